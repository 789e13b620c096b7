' SRW1: unreinforced segmental retaining wall analysis window, opened by MSE1_1.
Public Class SRW1

    Private Sub SRW1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim T() As TextBox = {TextBox1, TextBox2, TextBox3, TextBox4, TextBox5, TextBox6, TextBox7, TextBox8, TextBox9, _
            TextBox10, TextBox11, TextBox12, TextBox13, TextBox14, TextBox15, TextBox16, TextBox17, TextBox18, TextBox19, _
            TextBox20, TextBox21, TextBox22}
        Dim R() As Label = {Label25, Label26, Label27, Label28, Label29, Label30, Label31, Label32, Label33, Label34, _
            Label35, Label36, Label37}
        T.CopyTo(SRWText1, 0)
        R.CopyTo(ExResult, 0)
    End Sub

End Class
