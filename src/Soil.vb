' Soil: edit one soil (SoilName/SoilProp row Jselected).
Public Class Soil
    ''' <summary>
    ''' T holds the seventeen property boxes in SoilProp column order, so T(i) reads and writes
    ''' SoilProp(Jselected, i) for i = 0 to 16; reordering the array in Load changes which column
    ''' each box maps to.
    ''' </summary>
    Dim T(16) As TextBox

    ''' <summary>
    ''' NButton = 1 edits soil Jselected (double-click on its tool button, or Material); any other
    ''' value is a new soil at index Jselected = Control(18), added by the Material window.
    ''' </summary>
    Private Sub Soil_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer
        T = New TextBox() {TextBox2, TextBox3, TextBox4, TextBox5, TextBox6, TextBox7, TextBox8, TextBox9, TextBox10, TextBox11, TextBox12, TextBox13, TextBox14, TextBox15, TextBox16, TextBox17, TextBox18}
        ' Units as FrmMaterialTable gives them for columns 0-16.
        Label19.Text = Units(8)
        Label20.Text = Units(8)
        Label21.Text = Units(2)
        Label22.Text = "deg"
        Label24.Text = Units(2)
        Label25.Text = "0~1"
        Label29.Text = Units(0) & "/s"
        Label30.Text = Units(0) & "/s"
        Label31.Text = Units(8)
        Label32.Text = Units(2)
        Label34.Text = "0~1"
        ' Soils are numbered from 1 in the title while the arrays are 0-based, so Jselected 0
        ' shows as soil 1.
        Me.Text = "土体参数 " & CStr(Jselected + 1)
        If NButton = 1 Then
            TextBox1.Text = SoilName(Jselected)
            For i = 0 To 16
                T(i).Text = CStr(SoilProp(Jselected, i))
            Next
        Else
            ' A new soil starts with a blank name and every property at zero.
            TextBox1.Text = ""
            For i = 0 To 16
                T(i).Text = "0"
            Next
        End If
        ' The colour button takes SoilColor(Jselected) even for a new soil, so that slot's colour
        ' is offered as the default.
        Button3.BackColor = SoilColor(Jselected)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim i As Integer
        ' Nothing is written unless Material.InputsAccepted passes the name and the boxes; Val
        ' then keeps only each box's leading number.
        If Not Material.InputsAccepted(TextBox1, T, "Soil") Then Exit Sub
        SoilName(Jselected) = Trim(TextBox1.Text)
        For i = 0 To 16
            SoilProp(Jselected, i) = Val(T(i).Text)
        Next
        SoilColor(Jselected) = Button3.BackColor
        ' The colour is kept twice, as a Color in SoilColor and as a Win32 integer in SoilProp
        ' column 19; columns 17 and 18 are not touched here.
        SoilProp(Jselected, 19) = ColorTranslator.ToWin32(Button3.BackColor)
        ' Only a new soil raises the soil count, e.g. Jselected 4 gives Control(18) = 5; an edited
        ' soil leaves the count unchanged.
        If NButton <> 1 Then Control(18) = Jselected + 1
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
