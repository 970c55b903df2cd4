''' <summary>
''' Shows the tables of the connected MySQL database and their comments in a grid, and lets the user
''' edit a table comment in place or open a field comment editor for a table. Loading the form and
''' leaving the filter box both rebuild the grid. The rebuild runs SHOW TABLE STATUS through the
''' shared ODBC connector and copies each table's name and comment into a two-column view table,
''' then appends an edit button column. CellClick records a comment before it is edited, and
''' CellEndEdit saves the comment with ALTER TABLE only when the text changed. After a successful
''' save, CellEndEdit queues a reload. The edit button passes the row's table name and comment to
''' the field editor through the shared fields f_strTableName and f_strTableComment.
''' </summary>
Public Class frmTableCommentEditor

    '設定変更前のコメント
    Private m_strBeforeComment As String = ""


    ''' <summary>　
    ''' テーブル一覧取得SQL文取得処理
    ''' </summary>
    ''' <returns>テーブル一覧取得SQL文</returns>
    ''' <remarks></remarks>
    Private Function mfnc_sqlGetTables() As String

        'SQL文格納
        Dim strSQL As String = ""

        ' With no filter, SHOW TABLE STATUS returns one row for every table in the current
        ' database.
        strSQL = strSQL & "SHOW TABLE STATUS" & vbNewLine

        ' A blank or whitespace-only filter adds no LIKE clause.
        If Not (txtWhere.Text.Trim.Length < 1) Then
            ' The filter is wrapped in % wildcards for a substring match. Backslashes are doubled
            ' before quotes, so the input ab'c becomes LIKE '%ab''c%'. A % or _ typed by the user
            ' still acts as a wildcard.
            strSQL = strSQL & " LIKE '%" & txtWhere.Text.Trim.Replace("\", "\\").Replace("'", "''") & "%'" & vbNewLine
        End If

        Return strSQL

    End Function

    ''' <summary>
    ''' ロード処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmTableCommentEditor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'データベース名表示
        Me.lblConnectString.Text = f_strViewConnectString

        '抽出条件入力欄の幅を保持(Mono は文字列に合わせて幅 0 にする)
        Me.txtWhere.TextBox.MinimumSize = New Size(200, 0)

        'テーブル一覧取得
        mfnc_blnGetTables()

    End Sub

    ''' <summary>
    ''' テーブル一覧取得
    ''' </summary>
    ''' <returns>True(成功)/False(失敗)</returns>
    ''' <remarks></remarks>
    Private Function mfnc_blnGetTables() As Boolean

        '戻り値格納
        Dim blnReturn As Boolean = False

        ' The grid is cleared before the query runs. A failed query, an exception or an unmatched
        ' filter therefore leaves an empty grid and returns False.
        Try
            'クリア
            DataGridView1.Columns.Clear()
            DataGridView1.DataSource = Nothing

            'View用データソース用データテーブル取得
            Dim objDataTable As DataTable = f_objOdbcConnector.gfnc_objDataTable(Me.mfnc_sqlGetTables)
            If (objDataTable Is Nothing) Then Return blnReturn 'Nothingの場合はFalseで戻す
            If objDataTable.Rows.Count < 1 Then Return blnReturn

            'View用データソーステーブル
            Dim objDataTableView As DataTable = mfnc_objViewDataTable()

            'View用データテーブル作成
            For i As Integer = 0 To objDataTable.Rows.Count - 1
                ' The columns are read by position: index 0 is Name and index 17 is Comment in
                ' MySQL's SHOW TABLE STATUS layout.
                objDataTableView.Rows.Add(objDataTable.Rows(i)(0).ToString, _
                                          objDataTable.Rows(i)(17).ToString)
            Next

            'ユーザーによる行追加禁止(Mono ではバインド前に設定しないと自動サイズ調整で例外になる)
            DataGridView1.AllowUserToAddRows = False

            'View用データテーブルをソースとして設定
            DataGridView1.DataSource = objDataTableView

            'ユーザーによる行削除禁止
            DataGridView1.AllowUserToDeleteRows = False

            '背景色デフォルト設定
            DataGridView1.AlternatingRowsDefaultCellStyle.BackColor = Color.LightYellow

            'デフォルトフォント設定
            DataGridView1.DefaultCellStyle.Font = New Font("ＭＳ ゴシック", 10, FontStyle.Regular)

            'マルチセレクト禁止
            DataGridView1.MultiSelect = False

            'リードオンリー設定
            DataGridView1.Columns(0).ReadOnly = True

            'コマンドボタン追加
            Dim btnCol As New DataGridViewButtonColumn
            ' CellContentClick uses this name to recognise the button column. The column is
            ' appended after the two data columns, so index 1 remains the comment column.
            btnCol.Name = "FIELD"
            btnCol.UseColumnTextForButtonValue = True 'ボタンの文字列に列のTextを使用する
            btnCol.Text = "編集"
            DataGridView1.Columns.Add(btnCol)

            blnReturn = True

        Catch ex As Exception

        End Try

        Return blnReturn

    End Function

    ''' <summary>
    ''' View用データテーブル生成
    ''' </summary>
    ''' <returns>View用データテーブル</returns>
    ''' <remarks></remarks>
    Private Function mfnc_objViewDataTable() As DataTable
        ' The column order must stay name then comment, because the other handlers read the cells
        ' by index 0 and index 1.
        Dim dt As New DataTable
        dt.Columns.Add("テーブル名", GetType(String))
        dt.Columns.Add("コメント", GetType(String))
        Return dt
    End Function

    ''' <summary>
    ''' フォーカスロスト (テーブル名SQL条件入力)
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub txtWhere_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWhere.LostFocus
        mfnc_blnGetTables()
    End Sub

    ''' <summary>
    ''' セルクリック： EndEdit発行前退避
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DataGridView1_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        ' Only the comment column gets a baseline for the later comparison. Clicking any other
        ' column resets the baseline to empty.
        If (DataGridView1.CurrentCell.ColumnIndex = 1) Then
            'コメント変更前のコメントを保持
            m_strBeforeComment = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(1).Value.ToString
        Else
            m_strBeforeComment = ""
        End If
    End Sub

    ''' <summary>
    ''' セルクリック： コマンドボタン押下時処理(編集)
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DataGridView1_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

        'セルの編集を開始
        DataGridView1.BeginEdit(True)

        ' BeginEdit runs for every content click, but the dialog opens only for the button column.
        Dim dgvSender As DataGridView = DirectCast(sender, DataGridView)

        ' The table name and comment reach the field editor only through the shared fields, so
        ' both must be set before ShowDialog.
        If dgvSender.Columns(e.ColumnIndex).Name = "FIELD" Then
            'テーブル名、コメント保持
            f_strTableName = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(0).Value.ToString
            f_strTableComment = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(1).Value.ToString

            'フィールドコメント編集画面起動
            Using objFiledCommentEditor As New frmFiledCommentEditor
                ' The dialog is modal, and Using disposes it once it closes.
                objFiledCommentEditor.ShowDialog()
            End Using

        End If

    End Sub

    ''' <summary>
    ''' セル編集中終了時処理　
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DataGridView1_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit

        ' A save happens only when the edited cell is a comment and its text differs from the
        ' baseline. For example, opening "abc" and leaving it as "abc" issues no ALTER.
        If (DataGridView1.CurrentCell.ColumnIndex = 1) Then
            If m_strBeforeComment <> DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(1).Value.ToString Then
                'エラーメッセージ定義
                Dim strMessage As String = ""

                If mfnc_blnCommentEdit() Then
                    ' After a save the grid is rebuilt from the database, so it shows the stored
                    ' comment. 編集終了処理の途中で列を作り直さないよう、再取得は後で行う。
                    Me.BeginInvoke(New MethodInvoker(Sub() mfnc_blnGetTables()))
                Else
                    'メッセージ設定
                    strMessage = "コメントの付加に失敗しました。"
                    MsgBox(strMessage, vbCritical, "Comment Editor for MySQL")
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' コメント付加処理
    ''' </summary>
    ''' <returns>True(成功)/False(失敗)</returns>
    ''' <remarks></remarks>
    Private Function mfnc_blnCommentEdit() As Boolean

        'デフォルトFALSE
        Dim blnResult As Boolean = False
        ' This flag first holds the result of starting the transaction and later the result of
        ' ending it.
        Dim blnTransaction As Boolean = False

        Try
            ' If the transaction cannot start, the ALTER is skipped and blnResult stays False. The
            ' end call below still runs with False.
            blnTransaction = f_objOdbcConnector.gfnc_blnBeginTransaction

            If blnTransaction = True Then

                '登録実行
                blnResult = f_objOdbcConnector.gfnc_blnExecute(Me.mfnc_sqlCommentEdit)

            End If

            ' The end call receives the execute result. If the end call fails, the method reports
            ' False even when the ALTER itself succeeded.
            blnTransaction = f_objOdbcConnector.gfnc_blnEndTransaction(blnResult)

            If (blnTransaction = False) Then blnResult = False

        Catch ex As Exception
        End Try

        Return blnResult

    End Function

    ''' <summary>
    ''' テーブルコメント編集SQL文生成
    ''' </summary>
    ''' <returns>更新SQL文</returns>
    Private Function mfnc_sqlCommentEdit() As String

        'SQL文格納
        Dim strSQL As String = ""
        Dim strTableName As String = ""
        Dim strComment As String = ""

        'テーブル名取得
        strTableName = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(0).Value.ToString

        'コメント取得
        strComment = DataGridView1.Rows(DataGridView1.CurrentCell.RowIndex).Cells(1).Value.ToString

        ' Backticks in the table name are doubled so the name stays inside its quoted identifier.
        ' In the comment, backslashes are doubled before quotes, so it's becomes COMMENT =
        ' 'it''s'.
        strSQL = strSQL & "ALTER TABLE `" & strTableName.Replace("`", "``") & "` COMMENT = '" & strComment.Replace("\", "\\").Replace("'", "''") & "'"

        Return strSQL

    End Function

    Private Sub txtWhere_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWhere.Click

    End Sub
End Class
