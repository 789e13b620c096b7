' SRW2: reinforced segmental (MSE) wall analysis window, opened by MSE1.
Public Class SRW2

    Public Sub New()
        InitializeComponent()
        WireArrays()
    End Sub

    Private Sub SRW2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        WireArrays()
    End Sub

    Private Sub WireArrays()
        Dim T() As TextBox = {TextBox1, TextBox2, TextBox5, TextBox4, TextBox6, TextBox17, TextBox9, TextBox10, TextBox14, _
            TextBox15, TextBox16, TextBox13, TextBox8, TextBox11, TextBox12, TextBox18, TextBox3, TextBox19, TextBox20, _
            TextBox21, TextBox22, TextBox23, TextBox7, TextBox24, TextBox26, TextBox25}
        Dim R() As Label = {Label35, Label36, Label37, Label38, Label39, Label40, Label41, Label42, Label43, Label44, _
            Label45, Label46, Label47, Label48, Label49}
        T.CopyTo(SRWText1, 0)
        R.CopyTo(ExResult, 0)
    End Sub

End Class
