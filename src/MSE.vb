' MSE: edit one segmental wall block (WallName/WallProp row Jselected).
Public Class MSE
    Dim T(5) As TextBox

    ''' <summary>
    ''' NButton = 1 edits block Jselected; any other value is a new one at Jselected = Control2(2).
    ''' Columns 0-5: unit height, unit width, unit weight, interface shear capacity, interface
    ''' friction angle and batter angle, as SRW2 shows them.
    ''' </summary>
    Private Sub MSE_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        T = New TextBox() {TextBox2, TextBox3, TextBox4, TextBox5, TextBox6, TextBox7}
        Label8.Text = Units(0)
        Label9.Text = Units(0)
        Label10.Text = Units(8)
        Label11.Text = Units(5)
        Label12.Text = "deg"
        Label13.Text = "deg"
        Me.Text = "挡墙块体参数 " & CStr(Jselected + 1)
        If NButton = 1 Then
            TextBox1.Text = WallName(Jselected)
            For i = 0 To 5
                T(i).Text = CStr(WallProp(Jselected, i))
            Next
        Else
            TextBox1.Text = ""
            For i = 0 To 5
                T(i).Text = "0"
            Next
        End If
        Button3.BackColor = WallColor(Jselected)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim i As Integer
        If Not Material.InputsAccepted(TextBox1, T, "Block") Then Exit Sub
        WallName(Jselected) = Trim(TextBox1.Text)
        For i = 0 To 5
            WallProp(Jselected, i) = Val(T(i).Text)
        Next
        WallColor(Jselected) = Button3.BackColor
        WallProp(Jselected, 19) = ColorTranslator.ToWin32(Button3.BackColor)
        If NButton <> 1 Then Control2(2) = Jselected + 1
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
