''' <summary>
''' トランザクション：True でコミット、False でロールバック
''' </summary>
<TestFixture>
Public Class OdbcControllerTests

    ''' <summary>
    ''' Checks that ending a transaction commits on True and rolls back on False through one
    ''' OdbcController, and that ending without a begun transaction returns False.
    ''' </summary>
    <Test>
    Public Sub EndTransaction_CommitsOnTrue_RollsBackOnFalse()
        gsub_DropTables()
        gsub_Execute("CREATE TABLE tx_test (id INT) ENGINE=InnoDB")
        Dim objConnector As New OdbcController(gcst_strConnectString, False)

        Assert.IsTrue(objConnector.gfnc_blnBeginTransaction())
        Assert.IsTrue(objConnector.gfnc_blnExecute("INSERT INTO tx_test VALUES (1)"))
        Assert.IsTrue(objConnector.gfnc_blnEndTransaction(False))
        Assert.AreEqual(0, CInt(gfnc_objScalar("SELECT COUNT(*) FROM tx_test")))

        Assert.IsTrue(objConnector.gfnc_blnBeginTransaction())
        Assert.IsTrue(objConnector.gfnc_blnExecute("INSERT INTO tx_test VALUES (2)"))
        Assert.IsTrue(objConnector.gfnc_blnEndTransaction(True))
        ' A sum of 2 shows that the rolled-back row 1 is absent and the committed row 2 is
        ' present.
        Assert.AreEqual(2, CInt(gfnc_objScalar("SELECT SUM(id) FROM tx_test")))

        '開始していないトランザクションの終了は失敗
        Assert.IsFalse(objConnector.gfnc_blnEndTransaction(True))
    End Sub

End Class
