' Nail: edit one soil nail / anchor / strut (NailName/NailProp row Jselected).
Public Class Nail
    Dim T(5) As TextBox

    ''' <summary>
    ''' NButton = 1 edits nail Jselected; any other value is a new one at Jselected = Control(14).
    ''' The text boxes are columns 0-4 and 7; the check boxes set the 1/0 flags of columns 5
    ''' (uniform pull-out resistance) and 6 (not a bracing level).
    ''' </summary>
    Private Sub Nail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        T = New TextBox() {TextBox2, TextBox3, TextBox4, TextBox5, TextBox6, TextBox7}
        ' Units as the report prints them.
        Label8.Text = Units(0)
        Label9.Text = Units(2)
        Label10.Text = Units(0)
        Label11.Text = Units(1)
        Label12.Text = Units(1)
        Label13.Text = Units(1)
        Me.Text = "土钉/锚杆参数 " & CStr(Jselected + 1)
        If NButton = 1 Then
            TextBox1.Text = NailName(Jselected)
            For i = 0 To 4
                T(i).Text = CStr(NailProp(Jselected, i))
            Next
            T(5).Text = CStr(NailProp(Jselected, 7))
            CheckBox1.Checked = (NailProp(Jselected, 5) = 1)
            CheckBox2.Checked = (NailProp(Jselected, 6) = 1)
        Else
            TextBox1.Text = ""
            For i = 0 To 5
                T(i).Text = "0"
            Next
            CheckBox1.Checked = False
            CheckBox2.Checked = False
        End If
        Button3.BackColor = NailColor(Jselected)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim i As Integer
        If Not Material.InputsAccepted(TextBox1, T, "Nail") Then Exit Sub
        NailName(Jselected) = Trim(TextBox1.Text)
        For i = 0 To 4
            NailProp(Jselected, i) = Val(T(i).Text)
        Next
        NailProp(Jselected, 7) = Val(T(5).Text)
        If CheckBox1.Checked Then NailProp(Jselected, 5) = 1 Else NailProp(Jselected, 5) = 0
        If CheckBox2.Checked Then NailProp(Jselected, 6) = 1 Else NailProp(Jselected, 6) = 0
        NailColor(Jselected) = Button3.BackColor
        NailProp(Jselected, 19) = ColorTranslator.ToWin32(Button3.BackColor)
        If NButton <> 1 Then Control(14) = Jselected + 1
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
