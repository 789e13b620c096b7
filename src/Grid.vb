' Grid: edit one geogrid / geotextile / metal strip (GridName/GridProp row Jselected).
Public Class Grid
    ''' <summary>
    ''' T lists the seven value boxes in column order, so T(i) is GridProp column i both when
    ''' loading and when saving, and Material.InputsAccepted checks them all.
    ''' </summary>
    Dim T(6) As TextBox

    ''' <summary>
    ''' NButton = 1 edits geogrid Jselected; any other value is a new one at Jselected = Control(17).
    ''' Columns 0-6 are the text boxes, column 9 the check box and column 10 the type
    ''' (Friction_Factor cases 0-4).
    ''' </summary>
    Private Sub Grid_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        T = New TextBox() {TextBox2, TextBox3, TextBox4, TextBox5, TextBox6, TextBox7, TextBox8}
        Label9.Text = Units(5)
        Label14.Text = Units(0)
        Label15.Text = Units(0)
        Me.Text = "加筋材料参数 " & CStr(Jselected + 1)
        If NButton = 1 Then
            TextBox1.Text = GridName(Jselected)
            For i = 0 To 6
                T(i).Text = CStr(GridProp(Jselected, i))
            Next
            ' A stored type outside 0 to 4 leaves the combo unselected; SelectedIndex then stays
            ' -1 and Button1_Click keeps the stored column 10.
            If GridProp(Jselected, 10) >= 0 And GridProp(Jselected, 10) <= 4 Then ComboBox1.SelectedIndex = GridProp(Jselected, 10)
            CheckBox1.Checked = (GridProp(Jselected, 9) = 1)
        Else
            TextBox1.Text = ""
            For i = 0 To 6
                T(i).Text = "0"
            Next
            ComboBox1.SelectedIndex = 0
            CheckBox1.Checked = False
        End If
        ' A new grid starts with the colour already in slot Jselected, such as the one
        ' Material.Remove leaves in a freed place.
        Button3.BackColor = GridColor(Jselected)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim i As Integer
        If Not Material.InputsAccepted(TextBox1, T, "Geogrid") Then Exit Sub
        GridName(Jselected) = Trim(TextBox1.Text)
        For i = 0 To 6
            ' InputsAccepted has already required each box to be numeric, so Val reads the whole
            ' entry.
            GridProp(Jselected, i) = Val(T(i).Text)
        Next
        If ComboBox1.SelectedIndex >= 0 Then GridProp(Jselected, 10) = ComboBox1.SelectedIndex
        If CheckBox1.Checked Then GridProp(Jselected, 9) = 1 Else GridProp(Jselected, 9) = 0
        GridColor(Jselected) = Button3.BackColor
        ' Column 19 keeps the same colour as a Win32 integer beside GridColor.
        GridProp(Jselected, 19) = ColorTranslator.ToWin32(Button3.BackColor)
        ' A new grid is written at Jselected = Control(17), so the count grows by one: with 3
        ' grids, row 3 is filled and Control(17) becomes 4.
        If NButton <> 1 Then Control(17) = Jselected + 1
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
