Option Explicit On 
Option Strict On

Imports ZenvaVex.DataBase

''' <summary>
''' Login dialog. On success it opens the editor and closes itself.
''' </summary>
Public Class frmLogin

    ' ============================================================
    ' 関数名    : frmLogin_Load
    ' 概　要    : フォームロード時の処理
    ' 引　数    : sender    ：表示イベントの発生源となったオブジェクト
    '             ｅ         ：イベントにデータを渡すオブジェクト
    ' 戻り値    : 無し       
    ' 機  能    : 
    '　備  考    : 旧frmUserIDInputのFunction Class_open( ) As Integer
    '         　off から変換　
    '           frmUserIDInputのFunction Form_load( ) As Integer を含む
    ' ============================================================
    Private Sub frmLogin_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Text = "ログイン"
        ' These keys match those written after a successful login. The password field always
        ' starts empty.
        Me.txtUID.Text = f_objRegistry.gfnc_strRegistry(My.Application.Info.Title, "UID", False)
        Me.txtDBN.Text = f_objRegistry.gfnc_strRegistry(My.Application.Info.Title, "DBN", False)
        Me.txtSRV.Text = f_objRegistry.gfnc_strRegistry(My.Application.Info.Title, "SRV", False)

    End Sub

    ' ============================================================
    ' 関数名    : cmdLogin_Click
    ' 概　要    : ログインボタンのクリック
    ' 引　数    : sender    ：表示イベントの発生源となったオブジェクト
    '             ｅ         ：イベントにデータを渡すオブジェクト
    ' 戻り値    : 無し       
    ' 機  能    : 
    '　備  考    : 
    ' ============================================================
    Private Sub cmdLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLogin.Click

        '旧frmUserIDInput　ログインのFunction cmd_log_click() As Integer から変換

        Dim strDriver As String = "Driver={mySQL ODBC 5.1 Driver};Server=[SRV];Port=3306;Option=131072;Stmt=SET CHARACTER SET SJIS;Database=[DBN];Uid=[UID];Pwd=[PWD];"
        Dim strMessage As String = ""
        Dim strConnectString As String = ""

        '接続文字生成
        strConnectString = strDriver.Replace("[UID]", Me.txtUID.Text.Trim())
        ' Each field is trimmed and put into the string as is. For example, user "root " becomes
        ' "Uid=root;".
        strConnectString = strConnectString.Replace("[PWD]", Me.txtPWD.Text.Trim())
        strConnectString = strConnectString.Replace("[DBN]", Me.txtDBN.Text.Trim)
        strConnectString = strConnectString.Replace("[SRV]", Me.txtSRV.Text.Trim)

        '先にグローバルにオブジェクトを作っておく
        f_objOdbcConnector = New OdbcController(strConnectString, False)

        ' mfnc_blnConnectCheck queries through f_objOdbcConnector, so the connector must be built
        ' from this string before the check runs.
        If mfnc_blnConnectCheck(strConnectString) = True Then

            ' Only UID, DBN and SRV are saved, and only after a successful test. The password is
            ' never stored. Values are saved trimmed.
            f_objRegistry.gfnc_blnSetRegistry(My.Application.Info.Title, "UID", Me.txtUID.Text.Trim(), False)
            f_objRegistry.gfnc_blnSetRegistry(My.Application.Info.Title, "DBN", Me.txtDBN.Text.Trim, False)
            f_objRegistry.gfnc_blnSetRegistry(My.Application.Info.Title, "SRV", Me.txtSRV.Text.Trim, False)

            ' Shown as user @ server.database, for example "root @ localhost.test".
            f_strViewConnectString = Me.txtUID.Text.Trim() &
                    " @ " & Me.txtSRV.Text.Trim & "." & Me.txtDBN.Text.Trim
            'frmTableCommentEditorを開く
            frmTableCommentEditor.Show()

            'フォームを閉じる
            Me.Close()
        Else
            strMessage = "データベースへの接続に失敗しました。" & vbNewLine &
                        "指定した接続情報を確認してください"
            MsgBox(strMessage, MsgBoxStyle.Exclamation, "Comment Editor for MySQL")
        End If
        

    End Sub

    ' ============================================================
    ' 関数名    : cmdCancel_Click
    ' 概　要    : キャンセルボタンのクリック
    ' 引　数    : sender    ：表示イベントの発生源となったオブジェクト
    '             ｅ         ：イベントにデータを渡すオブジェクト
    ' 戻り値    : 無し       
    ' 機  能    : 
    '　備  考    : 
    ' ============================================================
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        'フォームを閉じる
        Me.Close()

    End Sub

    ' ============================================================
    ' 関数名    : mfnc_blnConnectCheck
    ' 概　要    : サーバーへの接続可能かチェック
    ' 引　数    : strConnectString    ：接続文字列
    ' 戻り値    : Boolean
    ' 機  能    : 
    '　備  考    : 
    ' ============================================================
    Private Function mfnc_blnConnectCheck(ByVal strConnectString As String) As Boolean

        Dim blnReturn As Boolean = False

        ' Any exception from the test query is swallowed and counts as a failed connection.
        Try
            'データを取れれば、テスト成功
            Dim objDtTest As DataTable = f_objOdbcConnector.gfnc_objDataTable("SELECT 1")

            ' A Nothing result or an empty table also counts as failure; "SELECT 1" must return at
            ' least one row.
            If objDtTest IsNot Nothing AndAlso objDtTest.Rows.Count > 0 Then
                blnReturn = True
            End If

        Catch ex As Exception
        End Try

        Return blnReturn

    End Function


End Class
