''' <summary>
''' フィールド一覧：テーブル一覧の「編集」から開き、フィールドのコメントを保存する
''' </summary>
<TestFixture>
Public Class frmFiledCommentEditorTests

    ''' <summary>
    ''' Tests the field list opened from the table list and the comments it saves. Each test
    ''' recreates tables through gsub_DropTables and gsub_Execute and points the shared
    ''' f_objOdbcConnector at the test database. A twin table is created with the target comments
    ''' already in place, so comparing SHOW CREATE TABLE output proves that only comments changed
    ''' and every other part of each field definition was kept.
    ''' </summary>
    Private Const mcst_strCustomer As String = "CREATE TABLE {0} (id INT NOT NULL AUTO_INCREMENT PRIMARY KEY COMMENT '顧客ID', name VARCHAR(50) NOT NULL DEFAULT '' COMMENT '{1}', created TIMESTAMP NOT NULL DEFAULT CURRENT_TIMESTAMP{2}, memo TEXT NULL{3}) COMMENT='顧客マスタ'"

    <SetUp>
    Public Sub SetUp()
        gsub_DropTables()
        ' The forms read the connection from the shared f_objOdbcConnector, so it is replaced
        ' before every test.
        f_objOdbcConnector = New OdbcController(gcst_strConnectString, False)
    End Sub

    ''' <summary>
    ''' 画面の全行(フィールド名=コメント)
    ''' </summary>
    Private Function mfnc_strRows(ByVal dgvGrid As DataGridView) As String
        Return String.Join(",", dgvGrid.Rows.Cast(Of DataGridViewRow).Select(Function(objRow) objRow.Cells(0).Value.ToString & "=" & objRow.Cells(1).Value.ToString))
    End Function

    <Test>
    Public Sub EditButton_OpensFieldList_SavesCommentsKeepingColumns()
        ' {0} is the table name, {1} the name comment, and {2} and {3} are extra clauses for
        ' created and memo.
        gsub_Execute(String.Format(mcst_strCustomer, "customer", "氏名", "", ""),
                     String.Format(mcst_strCustomer, "customer_twin", "お名前", " COMMENT 'it''s'", " COMMENT 'メモ'"))
        Dim strRows As String = ""
        Dim strTableName As String = ""

        Using objTableEditor As New frmTableCommentEditor
            objTableEditor.Show()
            Dim dgvTables As DataGridView = objTableEditor.DataGridView1
            dgvTables.CurrentCell = dgvTables.Rows(0).Cells("FIELD")
            ' Clicking the "編集" cell in column 2 of row 0 (customer, first by name) opens the
            ' field editor modally, and the handler edits it while it is open.
            gfnc_strModal(Sub() gsub_Raise(dgvTables, "OnCellContentClick", New DataGridViewCellEventArgs(2, 0)),
                          Sub(objForm)
                              Dim objEditor As frmFiledCommentEditor = DirectCast(objForm, frmFiledCommentEditor)
                              strTableName = objEditor.lblTableName.Text & " " & objEditor.lblTableComment.Text
                              ' Rows 1, 2 and 3 are name, created and memo, in table-definition
                              ' order.
                              gsub_EditCell(objEditor.DataGridView1, 1, "お名前")
                              gsub_EditCell(objEditor.DataGridView1, 2, "it's")
                              gsub_EditCell(objEditor.DataGridView1, 3, "メモ")
                              strRows = mfnc_strRows(objEditor.DataGridView1)
                          End Sub)
        End Using

        Assert.AreEqual("customer 顧客マスタ", strTableName)
        Assert.AreEqual("id=顧客ID,name=お名前,created=it's,memo=メモ", strRows)
        ' Equal DDL means every field kept its type, default and extra parts.
        Assert.AreEqual(gfnc_strCreateTable("customer_twin").Replace("customer_twin", "customer"), gfnc_strCreateTable("customer"))
    End Sub

    <Test>
    Public Sub CommentEdit_RestatesWholeColumnDefinition()
        Dim strDDL As String = "CREATE TABLE {0} (id BIGINT UNSIGNED NOT NULL AUTO_INCREMENT PRIMARY KEY{1}," &
                               " code CHAR(5) CHARACTER SET latin1 COLLATE latin1_bin NOT NULL DEFAULT 'it''s'{1}," &
                               " price DECIMAL(7,2) NULL DEFAULT 1.50{1}, kind ENUM('a','b') NOT NULL DEFAULT 'b'{1}," &
                               " updated TIMESTAMP NULL DEFAULT NULL ON UPDATE CURRENT_TIMESTAMP{1}, note VARCHAR(20) DEFAULT 'メモ'{1})"
        ' In the twin DDL the literal 'c''\\' stores c'\, the same text typed into every row
        ' below.
        gsub_Execute(String.Format(strDDL, "coldef", ""), String.Format(strDDL, "coldef_twin", " COMMENT 'c''\\'"))
        ' The editor reads f_strTableName during Load, so it must be set before Show.
        f_strTableName = "coldef"

        Using objEditor As New frmFiledCommentEditor
            objEditor.Show()
            ' Every row is edited, covering unsigned, character set, decimal, enum, on-update and
            ' default-less definitions.
            For i As Integer = 0 To objEditor.DataGridView1.Rows.Count - 1
                gsub_EditCell(objEditor.DataGridView1, i, "c'\")
            Next
        End Using

        Assert.AreEqual(gfnc_strCreateTable("coldef_twin").Replace("coldef_twin", "coldef"), gfnc_strCreateTable("coldef"))
    End Sub

    <Test>
    Public Sub CommentEdit_UnchangedWritesNothing_FailureShowsMessage()
        gsub_Execute(String.Format(mcst_strCustomer, "customer", "氏名", "", ""))
        f_strTableName = "customer"

        Using objEditor As New frmFiledCommentEditor
            objEditor.Show()
            '変更なしで編集を終えた場合は書き込まない(画面の表示より新しいコメントが残る)
            gsub_Execute("ALTER TABLE customer MODIFY name VARCHAR(50) NOT NULL DEFAULT '' COMMENT '別の画面で変更'")
            gsub_EditCell(objEditor.DataGridView1, 1, "氏名")
            StringAssert.Contains("COMMENT '別の画面で変更'", gfnc_strCreateTable("customer"))

            gsub_Execute("DROP TABLE customer")
            ' With the table gone the ALTER fails, and the error message box is identified by its
            ' title.
            Assert.AreEqual("Comment Editor for MySQL", gfnc_strModal(Sub() gsub_EditCell(objEditor.DataGridView1, 1, "お名前")))
        End Using
    End Sub

End Class
