Imports Microsoft.Win32

''' <summary>
''' ログイン画面：保存されたログイン情報の表示、ログイン成功・失敗
''' </summary>
<TestFixture>
Public Class frmLoginTests

    ''' <summary>
    ''' Tests the login form against settings saved per user in the registry under the application
    ''' title. Each test first deletes that key so the form starts as on first run. A good login is
    ''' expected to close the form, open the table list with the connection text, and save the
    ''' trimmed user, database and server but not the password. A wrong password is expected to show
    ''' the error message box, keep the form open and create no key.
    ''' </summary>
    Private ReadOnly m_strAppName As String = ZenvaVex.My.MyProject.Application.Info.Title

    <SetUp>
    Public Sub SetUp()
        '初回起動の状態にする
        Registry.CurrentUser.DeleteSubKeyTree("Software\" & m_strAppName, False)
    End Sub

    Private Function mfnc_objLogin(ByVal strUID As String, ByVal strPWD As String, ByVal strSRV As String) As frmLogin
        Dim objLogin As New frmLogin
        objLogin.Show()
        objLogin.txtUID.Text = strUID
        objLogin.txtPWD.Text = strPWD
        ' Spaces around the database name check that saved values are trimmed.
        objLogin.txtDBN.Text = " zenvavex_test "
        objLogin.txtSRV.Text = strSRV
        Return objLogin
    End Function

    <Test>
    Public Sub FirstRun_AllFieldsEmpty()
        Using objLogin As New frmLogin
            objLogin.Show()
            Assert.AreEqual("ログイン", objLogin.Text)
            Assert.AreEqual({"", "", "", ""}, {objLogin.txtUID.Text, objLogin.txtPWD.Text, objLogin.txtDBN.Text, objLogin.txtSRV.Text})
        End Using
    End Sub

    <Test>
    Public Sub GoodLogin_OpensTableList_SavesTrimmedFieldsButNotPassword()
        Dim objLogin As frmLogin = mfnc_objLogin(" zenvavex ", "zenvavex", " localhost ")
        objLogin.cmdLogin.PerformClick()

        ' The table list is reached through its default instance, the one the login opens.
        Dim objEditor As frmTableCommentEditor = ZenvaVex.My.MyProject.Forms.frmTableCommentEditor
        Try
            Assert.IsTrue(objLogin.IsDisposed, "ログイン画面が閉じていない")
            Assert.IsTrue(objEditor.Visible)
            Assert.AreEqual("zenvavex @ localhost.zenvavex_test", objEditor.lblConnectString.Text)
        Finally
            objEditor.Close()
        End Try

        '次回起動時は保存した3項目が表示され、パスワードは空
        Using objNext As New frmLogin
            objNext.Show()
            Assert.AreEqual({"zenvavex", "", "zenvavex_test", "localhost"}, {objNext.txtUID.Text, objNext.txtPWD.Text, objNext.txtDBN.Text, objNext.txtSRV.Text})
        End Using
        ' The PWD value must not exist at all.
        Assert.IsNull(Registry.CurrentUser.OpenSubKey("Software\" & m_strAppName).GetValue("PWD"))
    End Sub

    <Test>
    Public Sub WrongPassword_ShowsMessage_StaysOpen_SavesNothing()
        Using objLogin As frmLogin = mfnc_objLogin("zenvavex", "wrong", "localhost")
            ' Clicking login opens a modal message box, so it runs inside gfnc_strModal.
            Dim strTitle As String = gfnc_strModal(Sub() objLogin.cmdLogin.PerformClick())

            Assert.AreEqual("Comment Editor for MySQL", strTitle)
            Assert.IsTrue(objLogin.Visible)
            ' A failed login must not even create the key.
            Assert.IsNull(Registry.CurrentUser.OpenSubKey("Software\" & m_strAppName))
        End Using
    End Sub

End Class
