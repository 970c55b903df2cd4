Namespace CustomControl

    ''' <summary>
    ''' 入力欄用テキストボックス
    ''' フォーカス中は clrGotFocus の背景色、BlackList・WhiteList による入力文字の制限、
    ''' 制限外の文字を含むときはフォーカス喪失時に clrError の背景色にする。
    ''' </summary>
    Public Class cctTextBox
        Inherits System.Windows.Forms.TextBox

        ''' <summary>
        ''' 入力モード
        ''' </summary>
        Public Enum genm_StyleMode
            '文字列
            StringCharacter
        End Enum

        'フォーカス取得前の背景色
        Private m_clrBackColor As Color

        '入力不可の文字
        Public Property BlackList As String = ""

        '入力可能な文字(空の場合は全て可)
        Public Property WhiteList As String = ""

        'エラー時の背景色
        Public Property clrError As Color = Color.Pink

        'フォーカス中の背景色
        Public Property clrGotFocus As Color = Color.Yellow

        ''' <summary>
        ''' Restricts what can be typed into a text box and colours the box by focus and validity.
        ''' OnKeyPress rejects any typed non-control character that mfnc_blnAllowChar refuses.
        ''' OnLostFocus rechecks the whole Text, so characters that arrived by pasting or by
        ''' assigning Text still turn the box clrError. OnGotFocus saves the current BackColor in
        ''' m_clrBackColor before switching to clrGotFocus, and OnLostFocus puts it back, so the two
        ''' overrides work as a pair.
        ''' </summary>
        Public Property StyleMode As genm_StyleMode = genm_StyleMode.StringCharacter

        '以下は文字列モードでは使用しない
        Public Property FormatString As String = ""
        Public Property MaxDate As Date
        Public Property MinDate As Date
        Public Property MaxTime As Date
        Public Property MinTime As Date
        Public Property MaxValue As Decimal
        Public Property MinValue As Decimal
        Public Property MaxFigure As Integer

        ''' <summary>
        ''' 値(入力された文字列)
        ''' </summary>
        Public Property Value As String
            Get
                Return Me.Text
            End Get
            Set(ByVal value As String)
                Me.Text = value
            End Set
        End Property

        ''' <summary>
        ''' 入力可能な文字か判定
        ''' </summary>
        ''' <param name="chrValue">文字</param>
        ''' <returns>True(可)/False(不可)</returns>
        Private Function mfnc_blnAllowChar(ByVal chrValue As Char) As Boolean
            ' BlackList is checked first and wins over WhiteList. With BlackList "#" and WhiteList
            ' "abc#", "#" is refused, "z" is refused because the WhiteList is not empty and lacks
            ' it, and "a" is allowed. An empty WhiteList lets through anything not blacklisted.
            If BlackList.IndexOf(chrValue) >= 0 Then Return False
            If WhiteList.Length > 0 AndAlso WhiteList.IndexOf(chrValue) < 0 Then Return False
            Return True
        End Function

        Protected Overrides Sub OnGotFocus(ByVal e As System.EventArgs)
            ' The colour must be saved before it is replaced; saving afterwards would store
            ' clrGotFocus and OnLostFocus would restore yellow.
            m_clrBackColor = Me.BackColor
            Me.BackColor = clrGotFocus
            MyBase.OnGotFocus(e)
        End Sub

        Protected Overrides Sub OnLostFocus(ByVal e As System.EventArgs)
            Me.BackColor = m_clrBackColor
            For Each chrValue As Char In Me.Text
                ' The saved colour is restored first, then overridden by clrError if any character
                ' fails. For example "ab#" ends up Pink even though it was never typed.
                If Not mfnc_blnAllowChar(chrValue) Then Me.BackColor = clrError
            Next
            MyBase.OnLostFocus(e)
        End Sub

        Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
            '制御文字(BackSpace 等)は制限しない
            If Not Char.IsControl(e.KeyChar) AndAlso Not mfnc_blnAllowChar(e.KeyChar) Then e.Handled = True
            ' Setting Handled before the base call is what suppresses the key; BackSpace (ChrW(8))
            ' passes because control characters skip the check.
            MyBase.OnKeyPress(e)
        End Sub

    End Class

End Namespace
