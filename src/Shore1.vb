' Dialog that edits one shoring / lining section (ShoringName, ShoringProp).
Public Class Shore1
    Dim T(5) As TextBox

    ''' <summary>
    ''' NButton = 1 edits section Jselected; any other value is a new one at Jselected =
    ''' Control2(12). Columns 0-5 are the text boxes; the check box sets column 18 to -1, which makes
    ''' column 0 the area of a square section and column 2 its modulus (FEM2D).
    ''' </summary>
    Private Sub Shore1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        T = New TextBox() {TextBox2, TextBox3, TextBox4, TextBox5, TextBox6, TextBox7}
        Label8.Text = Units(1) & "-" & Units(3)
        Label9.Text = Units(1)
        Label11.Text = Units(5)
        Label12.Text = Units(0)
        Label13.Text = Units(1)
        Me.Text = "支护/衬砌断面 " & CStr(Jselected + 1)
        If NButton = 1 Then
            TextBox1.Text = ShoringName(Jselected)
            For i = 0 To 5
                T(i).Text = CStr(ShoringProp(Jselected, i))
            Next
            CheckBox1.Checked = (ShoringProp(Jselected, 18) = -1)
        Else
            TextBox1.Text = ""
            For i = 0 To 5
                T(i).Text = "0"
            Next
            CheckBox1.Checked = False
        End If
        Button3.BackColor = ShoreColor(Jselected)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim i As Integer
        If Not Material.InputsAccepted(TextBox1, T, "Section") Then Exit Sub
        ShoringName(Jselected) = Trim(TextBox1.Text)
        For i = 0 To 5
            ShoringProp(Jselected, i) = Val(T(i).Text)
        Next
        If CheckBox1.Checked Then ShoringProp(Jselected, 18) = -1 Else ShoringProp(Jselected, 18) = 0
        ShoreColor(Jselected) = Button3.BackColor
        ShoringProp(Jselected, 19) = ColorTranslator.ToWin32(Button3.BackColor)
        If NButton <> 1 Then Control2(12) = Jselected + 1
        Saved = False
        Arrange()
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ColorDialog1.Color = Button3.BackColor
        If ColorDialog1.ShowDialog() = DialogResult.OK Then Button3.BackColor = ColorDialog1.Color
    End Sub
End Class
