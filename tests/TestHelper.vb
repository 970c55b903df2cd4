Imports System.Reflection

<Assembly: Apartment(Threading.ApartmentState.STA)>

''' <summary>
''' テスト共通処理(setup.sh が作るデータベース zenvavex_test に接続する)
''' </summary>
Module TestHelper

    ''' <summary>
    ''' Shared test setup: runs SQL against the test database, reads results back, and drives forms
    ''' the way a user would. Each database helper builds its own OdbcController from
    ''' gcst_strConnectString, so helper calls never share a connection or a transaction with the
    ''' form under test. gsub_Raise reaches protected On… methods by reflection. gsub_EditCell and
    ''' gfnc_strModal use it to edit grid cells and to handle the modal windows opened while an
    ''' action runs.
    ''' </summary>
    Public Const gcst_strConnectString As String = "Driver={mySQL ODBC 5.1 Driver};Server=localhost;Port=3306;Option=131072;Stmt=SET CHARACTER SET SJIS;Database=zenvavex_test;Uid=zenvavex;Pwd=zenvavex;"

    ''' <summary>
    ''' テスト用の接続で SQL を実行する
    ''' </summary>
    Public Sub gsub_Execute(ByVal ParamArray strSQLs() As String)
        ' The connection opens lazily on the first statement, and each failing statement fails the
        ' test with that SQL as the message.
        Dim objConnector As New OdbcController(gcst_strConnectString, False)
        For Each strSQL As String In strSQLs
            Assert.IsTrue(objConnector.gfnc_blnExecute(strSQL), strSQL)
        Next
    End Sub

    ''' <summary>
    ''' テスト用データベースのテーブルを全て削除する
    ''' </summary>
    Public Sub gsub_DropTables()
        ' The first column of SHOW TABLES is the table name, and each table is dropped through
        ' gsub_Execute.
        For Each objRow As DataRow In New OdbcController(gcst_strConnectString, False).gfnc_objDataTable("SHOW TABLES").Rows
            gsub_Execute("DROP TABLE `" & objRow(0).ToString & "`")
        Next
    End Sub

    ''' <summary>
    ''' テスト用の接続で検索し、1行目1列目を返す
    ''' </summary>
    Public Function gfnc_objScalar(ByVal strSQL As String, ByVal ParamArray objParameters() As Object) As Object
        ' A query that fails returns Nothing and one with no rows has no Rows(0), so either throws
        ' here.
        Return New OdbcController(gcst_strConnectString, False).gfnc_objDataTable(strSQL, objParameters).Rows(0)(0)
    End Function

    ''' <summary>
    ''' SHOW CREATE TABLE の結果
    ''' </summary>
    Public Function gfnc_strCreateTable(ByVal strTableName As String) As String
        ' Column 1 of SHOW CREATE TABLE holds the full DDL text, and tests compare this text to
        ' check a whole table definition.
        Return New OdbcController(gcst_strConnectString, False).gfnc_objDataTable("SHOW CREATE TABLE `" & strTableName & "`").Rows(0)(1).ToString
    End Function

    ''' <summary>
    ''' コントロールの Protected な On～ メソッドを呼んでイベントを発生させる
    ''' </summary>
    Public Sub gsub_Raise(ByVal objTarget As Object, ByVal strMethod As String, ByVal e As EventArgs)
        ' The method is looked up by name and by the exact runtime type of e, so the right
        ' overload is chosen; NonPublic is needed for protected members.
        Dim objMethod As MethodInfo = objTarget.GetType.GetMethod(strMethod, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public, Nothing, New Type() {e.GetType}, Nothing)
        objMethod.Invoke(objTarget, New Object() {e})
    End Sub

    ''' <summary>
    ''' グリッドのセルを編集する(クリック、編集開始、入力、編集終了)
    ''' </summary>
    Public Sub gsub_EditCell(ByVal dgvGrid As DataGridView, ByVal intRow As Integer, ByVal strText As String)
        ' Setting CurrentCell first lets BeginEdit open the editor on column 1 of that row.
        dgvGrid.CurrentCell = dgvGrid.Rows(intRow).Cells(1)
        gsub_Raise(dgvGrid, "OnCellClick", New DataGridViewCellEventArgs(1, intRow))
        dgvGrid.BeginEdit(True)
        dgvGrid.EditingControl.Text = strText
        ' EndEdit raises CellEndEdit, which is where the forms save.
        dgvGrid.EndEdit()
        ' Runs work posted with BeginInvoke, such as a grid reload, before returning.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' 処理中に開いたモーダル画面(MsgBox など)を objHandler に渡してから閉じる
    ''' </summary>
    ''' <returns>開いた画面のタイトル(開かなかった場合は "")</returns>
    Public Function gfnc_strModal(ByVal objAction As Action, Optional ByVal objHandler As Action(Of Form) = Nothing) As String
        Dim strTitle As String = ""
        ' Forms already open are recorded so only windows opened by objAction count as new.
        Dim objOpenForms As New List(Of Form)(Application.OpenForms.Cast(Of Form))
        Using objTimer As New Timer With {.Interval = 200}
            ' A modal window runs its own message loop, so this Tick still fires while objAction
            ' is blocked inside it.
            AddHandler objTimer.Tick, Sub()
                                          For Each objForm As Form In Application.OpenForms.Cast(Of Form).ToList
                                              If objForm.Modal AndAlso Not objOpenForms.Contains(objForm) Then
                                                  ' Stopped first so the handler runs only once, even
                                                  ' while objHandler works inside the modal window.
                                                  objTimer.Stop()
                                                  strTitle = objForm.Text
                                                  If objHandler IsNot Nothing Then objHandler(objForm)
                                                  objForm.Close()
                                              End If
                                          Next
                                      End Sub
            objTimer.Start()
            objAction()
            objTimer.Stop()
        End Using
        ' Returns "" if no new modal window appeared before objAction returned.
        Return strTitle
    End Function

End Module
