''' <summary>
''' Lists the fields of the table named in f_strTableName and saves a field's comment when it is
''' edited in the grid. Load runs mfnc_blnGetFields, which reads the field definitions from
''' INFORMATION_SCHEMA.COLUMNS into m_objDataTable and shows only name and comment, with the name
''' column read only. CellBeginEdit saves the old comment in m_strBeforeComment. When CellEndEdit
''' sees a change, mfnc_blnCommentEdit runs the statement from mfnc_sqlCommentEdit inside a
''' transaction and the list is then reloaded. Grid row i must stay aligned with m_objDataTable row
''' i, because that index is how an edited row finds its field definition.
''' </summary>
Public Class frmFiledCommentEditor

    '設定変更前のコメント
    Private m_strBeforeComment As String = ""

    'フィールド定義(INFORMATION_SCHEMA.COLUMNS)
    Private m_objDataTable As DataTable


    ''' <summary>
    ''' フィールド一覧取得SQL文取得処理
    ''' </summary>
    ''' <returns>フィールド一覧取得SQL文(テーブル名は ? で渡す)</returns>
    Private Function mfnc_sqlGetFields() As String

        'SQL文格納
        Dim strSQL As String = ""

        ' These columns are exactly the ones mfnc_sqlCommentEdit reads back. DATABASE() limits the
        ' search to the connected schema, and ORDER BY ORDINAL_POSITION keeps the rows in
        ' table-definition order.
        strSQL = strSQL & "SELECT COLUMN_NAME, COLUMN_COMMENT, COLUMN_TYPE, CHARACTER_SET_NAME, COLLATION_NAME," & vbNewLine
        strSQL = strSQL & "       IS_NULLABLE, COLUMN_DEFAULT, EXTRA" & vbNewLine
        strSQL = strSQL & "  FROM INFORMATION_SCHEMA.COLUMNS" & vbNewLine
        strSQL = strSQL & " WHERE TABLE_SCHEMA = DATABASE() AND TABLE_NAME = ?" & vbNewLine
        strSQL = strSQL & " ORDER BY ORDINAL_POSITION" & vbNewLine

        Return strSQL

    End Function

    ''' <summary>
    ''' ロード処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub frmFiledCommentEditor_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'テーブル名、コメント表示
        Me.lblTableName.Text = f_strTableName
        Me.lblTableComment.Text = f_strTableComment

        'フィールド一覧取得
        mfnc_blnGetFields()

    End Sub

    ''' <summary>
    ''' フィールド一覧取得
    ''' </summary>
    ''' <returns>True(成功)/False(失敗)</returns>
    ''' <remarks></remarks>
    Private Function mfnc_blnGetFields() As Boolean

        '戻り値格納
        Dim blnReturn As Boolean = False

        ' Any exception leaves blnReturn False; the grid may then be partly built.
        Try
            'クリア
            DataGridView1.Columns.Clear()
            ' Clearing both the columns and the source makes a reload start from an empty grid
            ' instead of adding to the old one.
            DataGridView1.DataSource = Nothing

            'フィールド定義取得
            m_objDataTable = f_objOdbcConnector.gfnc_objDataTable(Me.mfnc_sqlGetFields, f_strTableName)
            ' A query failure returns False with the grid empty, while an unknown table name gives
            ' zero rows and an empty list.
            If (m_objDataTable Is Nothing) Then Return blnReturn 'Nothingの場合はFalseで戻す

            'View用データテーブル作成(列0:フィールド名、列1:コメント)
            Dim objDataTableView As New DataTable
            ' Only the name and the comment are copied, as text, and row i here corresponds to row
            ' i of m_objDataTable.
            objDataTableView.Columns.Add("フィールド名", GetType(String))
            objDataTableView.Columns.Add("コメント", GetType(String))
            For i As Integer = 0 To m_objDataTable.Rows.Count - 1
                ' A null COMMENT value becomes "" through ToString.
                objDataTableView.Rows.Add(m_objDataTable.Rows(i)("COLUMN_NAME").ToString, _
                                          m_objDataTable.Rows(i)("COLUMN_COMMENT").ToString)
            Next

            'ユーザーによる行追加・削除禁止(Mono ではバインド前に設定しないと自動サイズ調整で例外になる)
            DataGridView1.AllowUserToAddRows = False
            ' With no new-row placeholder, the grid rows match the data rows one for one, which
            ' keeps the index alignment.
            DataGridView1.AllowUserToDeleteRows = False

            'View用データテーブルをソースとして設定
            DataGridView1.DataSource = objDataTableView

            '背景色デフォルト設定
            DataGridView1.AlternatingRowsDefaultCellStyle.BackColor = Color.LightYellow

            'デフォルトフォント設定
            DataGridView1.DefaultCellStyle.Font = New Font("ＭＳ ゴシック", 10, FontStyle.Regular)

            'マルチセレクト禁止
            DataGridView1.MultiSelect = False

            'リードオンリー設定
            DataGridView1.Columns(0).ReadOnly = True

            '列幅をこのフォントの内容に合わせる
            DataGridView1.AutoResizeColumns()

            ' Reached only after every grid setting has been applied.
            blnReturn = True

        Catch ex As Exception

        End Try

        ' The Load handler ignores this result.
        Return blnReturn

    End Function

    ''' <summary>
    ''' セル編集開始時処理： 変更前のコメント退避
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DataGridView1_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles DataGridView1.CellBeginEdit
        ' Column 0 is read only, so edits begin only in column 1, and this saves that row's
        ' comment for the comparison in CellEndEdit.
        m_strBeforeComment = DataGridView1.Rows(e.RowIndex).Cells(1).Value.ToString
    End Sub

    ''' <summary>
    ''' セル編集中終了時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DataGridView1_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellEndEdit

        'コメントが変更されていなければ何もしない
        If e.ColumnIndex <> 1 Then Return
        ' An edit that leaves the text as it was writes nothing, so a comment changed elsewhere
        ' since loading survives.
        If m_strBeforeComment = DataGridView1.Rows(e.RowIndex).Cells(1).Value.ToString Then Return

        ' The reload is posted with BeginInvoke and not run here, so the grid is rebuilt only
        ' after the end-edit handling finishes.
        If mfnc_blnCommentEdit(e.RowIndex) Then
            '保存後はデータベースから再取得して表示(編集終了処理の途中で作り直さないよう後で行う)
            Me.BeginInvoke(New MethodInvoker(Sub() mfnc_blnGetFields()))
        Else
            ' Tests find this message box by its title.
            MsgBox("コメントの付加に失敗しました。", vbCritical, "Comment Editor for MySQL")
        End If

    End Sub

    ''' <summary>
    ''' コメント付加処理
    ''' </summary>
    ''' <param name="intRow">行番号</param>
    ''' <returns>True(成功)/False(失敗)</returns>
    Private Function mfnc_blnCommentEdit(ByVal intRow As Integer) As Boolean

        'デフォルトFALSE
        Dim blnResult As Boolean = False

        ' If the transaction cannot begin, nothing is executed and blnResult stays False.
        Try
            If f_objOdbcConnector.gfnc_blnBeginTransaction Then
                '登録実行
                blnResult = f_objOdbcConnector.gfnc_blnExecute(Me.mfnc_sqlCommentEdit(intRow))
            End If

            ' blnResult selects commit or rollback, and a failed commit or rollback also turns the
            ' result False.
            If f_objOdbcConnector.gfnc_blnEndTransaction(blnResult) = False Then blnResult = False

        Catch ex As Exception
        End Try

        Return blnResult

    End Function

    ''' <summary>
    ''' フィールドコメント編集SQL文生成
    ''' コメントだけを変える文は無いため、フィールド定義(型、文字セット・照合順序、NULL、
    ''' DEFAULT、ON UPDATE・AUTO_INCREMENT)をそのまま付けて MODIFY する。
    ''' </summary>
    ''' <param name="intRow">行番号</param>
    ''' <returns>更新SQL文</returns>
    Private Function mfnc_sqlCommentEdit(ByVal intRow As Integer) As String

        ' The definition row is found by the grid row index, which relies on both tables keeping
        ' the same order.
        Dim objRow As DataRow = m_objDataTable.Rows(intRow)
        ' The grid cell already holds the new text when CellEndEdit runs.
        Dim strComment As String = DataGridView1.Rows(intRow).Cells(1).Value.ToString

        'SQL文格納
        Dim strSQL As String = "ALTER TABLE `" & f_strTableName.Replace("`", "``") & "` MODIFY COLUMN `" & _
                               objRow("COLUMN_NAME").ToString.Replace("`", "``") & "` " & objRow("COLUMN_TYPE").ToString

        ' CHARACTER_SET_NAME is null for non-character types such as INT or DECIMAL, so the clause
        ' is added only for character columns; for example CHAR(5) in latin1 gets " CHARACTER SET
        ' latin1 COLLATE latin1_bin".
        If Not IsDBNull(objRow("CHARACTER_SET_NAME")) Then
            strSQL = strSQL & " CHARACTER SET " & objRow("CHARACTER_SET_NAME").ToString & " COLLATE " & objRow("COLLATION_NAME").ToString
        End If

        ' Any IS_NULLABLE value other than "NO" gives NULL.
        strSQL = strSQL & If(objRow("IS_NULLABLE").ToString = "NO", " NOT NULL", " NULL")

        'DEFAULT はサーバーが返す式(文字列は引用符付き)のまま付ける
        If Not IsDBNull(objRow("COLUMN_DEFAULT")) Then strSQL = strSQL & " DEFAULT " & objRow("COLUMN_DEFAULT").ToString

        'auto_increment、on update current_timestamp()
        strSQL = strSQL & " " & objRow("EXTRA").ToString

        ' MySQL string literals treat a backslash as an escape by default, so it is doubled; the
        ' quote is then doubled. Typing c'\ gives COMMENT 'c''\\'.
        strSQL = strSQL & " COMMENT '" & strComment.Replace("\", "\\").Replace("'", "''") & "'"

        ' For a nullable decimal column with default 1.50, the result has the form "ALTER TABLE
        ' `t` MODIFY COLUMN `price` decimal(7,2) NULL DEFAULT 1.50  COMMENT 'x'", where the extra
        ' space comes from an empty EXTRA.
        Return strSQL

    End Function

End Class
