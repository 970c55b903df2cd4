''' <summary>
''' テーブル一覧：抽出条件、テーブルコメントの保存
''' </summary>
<TestFixture>
Public Class frmTableCommentEditorTests

    ''' <summary>
    ''' Tests the table list form on three tables created freshly before each test, with the form
    ''' shown in SetUp and closed in TearDown. The filter tests set txtWhere and raise OnLostFocus,
    ''' then read the listed names in grid order. The comment test expects a changed comment to be
    ''' saved and shown again, an unchanged edit to write nothing, and a failed save to show the
    ''' error message box.
    ''' </summary>
    Private m_objEditor As frmTableCommentEditor

    <SetUp>
    Public Sub SetUp()
        gsub_DropTables()
        gsub_Execute("CREATE TABLE orders (id INT) COMMENT='受注'",
                     "CREATE TABLE order_items (id INT) COMMENT='受注明細'",
                     "CREATE TABLE product (id INT) COMMENT='商品'")
        f_objOdbcConnector = New OdbcController(gcst_strConnectString, False)
        m_objEditor = New frmTableCommentEditor
        m_objEditor.Show()
    End Sub

    <TearDown>
    Public Sub TearDown()
        m_objEditor.Close()
    End Sub

    Private Function mfnc_strNames() As String
        Return String.Join(",", m_objEditor.DataGridView1.Rows.Cast(Of DataGridViewRow).Select(Function(objRow) objRow.Cells(0).Value.ToString))
    End Function

    Private Sub msub_Filter(ByVal strWhere As String)
        m_objEditor.txtWhere.Text = strWhere
        ' The filter is applied on focus loss, so raising OnLostFocus stands in for leaving the
        ' box.
        gsub_Raise(m_objEditor.txtWhere, "OnLostFocus", EventArgs.Empty)
    End Sub

    <Test>
    Public Sub Filter_ListsMatchingTables_BlankListsAll_QuoteListsNone()
        ' Names are expected in alphabetical order, which puts order_items before orders.
        Assert.AreEqual("order_items,orders,product", mfnc_strNames())
        Assert.AreEqual("編集", m_objEditor.DataGridView1.Rows(0).Cells("FIELD").FormattedValue)

        msub_Filter("ord")
        Assert.AreEqual("order_items,orders", mfnc_strNames())

        ' A quote in the filter is expected to match no table.
        msub_Filter("o'r")
        Assert.AreEqual("", mfnc_strNames())

        ' A blank filter is expected to list every table.
        msub_Filter(" ")
        Assert.AreEqual("order_items,orders,product", mfnc_strNames())
    End Sub

    <Test>
    Public Sub CommentEdit_SavesAndReloads_UnchangedWritesNothing_FailureShowsMessage()
        Dim strSQL As String = "SELECT TABLE_COMMENT FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_SCHEMA = DATABASE() AND TABLE_NAME = ?"

        ' Row 1 is orders, and the quote and backslash check that the comment is escaped when
        ' saved.
        gsub_EditCell(m_objEditor.DataGridView1, 1, "受注's\")
        Assert.AreEqual("受注's\", gfnc_objScalar(strSQL, "orders"))
        Assert.AreEqual("受注's\", m_objEditor.DataGridView1.Rows(1).Cells(1).Value)

        '変更なしで編集を終えた場合は書き込まない(画面の表示より新しいコメントが残る)
        gsub_Execute("ALTER TABLE orders COMMENT = '別の画面で変更'")
        gsub_EditCell(m_objEditor.DataGridView1, 1, "受注's\")
        ' Re-entering the same text counts as no change, so the comment set elsewhere remains.
        Assert.AreEqual("別の画面で変更", gfnc_objScalar(strSQL, "orders"))

        gsub_Execute("DROP TABLE product")
        ' Row 2 is product, dropped above, so saving fails and the error message box appears.
        Assert.AreEqual("Comment Editor for MySQL", gfnc_strModal(Sub() gsub_EditCell(m_objEditor.DataGridView1, 2, "商品マスタ")))
    End Sub

End Class
