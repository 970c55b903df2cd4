Imports ZenvaVex.CustomControl

''' <summary>
''' 入力欄：フォーカス中の背景色、BlackList・WhiteList による入力制限
''' </summary>
<TestFixture>
Public Class cctTextBoxTests

    ''' <summary>
    ''' Tests the focus colours and input restriction of cctTextBox, using this helper to raise
    ''' OnKeyPress directly and report whether the key was refused. The focus test moves focus
    ''' between the login form's boxes and expects yellow only on the focused one and each box's own
    ''' colour back after it leaves. The list test expects BlackList and WhiteList refusals for
    ''' typed keys, BackSpace always accepted, and Pink after focus is lost with "#" assigned
    ''' straight to Text, which skips the key check.
    ''' </summary>
    Private Function mfnc_blnRefused(ByVal txtBox As cctTextBox, ByVal chrKey As Char) As Boolean
        Dim e As New KeyPressEventArgs(chrKey)
        gsub_Raise(txtBox, "OnKeyPress", e)
        Return e.Handled
    End Function

    <Test>
    Public Sub FocusColour_YellowWhileFocused_OwnColourAfter()
        Using objLogin As New frmLogin
            objLogin.Show()
            Dim clrDBN As Color = objLogin.txtDBN.BackColor
            Dim clrPWD As Color = objLogin.txtPWD.BackColor
            objLogin.txtDBN.Focus()
            Assert.AreEqual({Color.Yellow, clrPWD}, {objLogin.txtDBN.BackColor, objLogin.txtPWD.BackColor})
            objLogin.txtPWD.Focus()
            Assert.AreEqual({clrDBN, Color.Yellow}, {objLogin.txtDBN.BackColor, objLogin.txtPWD.BackColor})
            objLogin.txtUID.Focus()
            Assert.AreEqual(clrPWD, objLogin.txtPWD.BackColor)
        End Using
    End Sub

    <Test>
    Public Sub Lists_RefuseTypedCharacter_AndMarkPastedOneOnLeave()
        Dim txtBox As New cctTextBox With {.BlackList = "#", .WhiteList = "abc#"}
        Assert.IsTrue(mfnc_blnRefused(txtBox, "#"c), "BlackList の文字")
        Assert.IsTrue(mfnc_blnRefused(txtBox, "z"c), "WhiteList に無い文字")
        Assert.IsFalse(mfnc_blnRefused(txtBox, "a"c))
        Assert.IsFalse(mfnc_blnRefused(txtBox, ChrW(8)), "BackSpace")

        txtBox.BackColor = Color.White
        gsub_Raise(txtBox, "OnGotFocus", EventArgs.Empty)
        txtBox.Text = "ab#"
        gsub_Raise(txtBox, "OnLostFocus", EventArgs.Empty)
        Assert.AreEqual(Color.Pink, txtBox.BackColor)
    End Sub

End Class
