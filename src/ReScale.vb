' Drawing scale dialog: visible X and Y range of the drawing.
Public Class ReScale
    Private Sub ReScale_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox1.Text = X0
        TextBox2.Text = X1
        TextBox3.Text = Y0
        TextBox4.Text = Y1
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' All four boxes are tested before any is read, since Val would otherwise turn non-numeric
        ' text into 0 without a message.
        If Not (IsNumeric(TextBox1.Text) And IsNumeric(TextBox2.Text) And IsNumeric(TextBox3.Text) And IsNumeric(TextBox4.Text)) Then
            MsgBox("Dimension inputs must be numbers", MsgBoxStyle.Exclamation, "Data Check Warning")
            Exit Sub
        End If
        ' Equal ends pass both range checks; only a reversed pair is refused.
        If Val(TextBox1.Text) > Val(TextBox2.Text) Then
            MsgBox("右端必須大於左端")
            Exit Sub
        End If
        If Val(TextBox4.Text) < Val(TextBox3.Text) Then
            MsgBox("上端必須鬚大於下端")
            Exit Sub
        End If
        X0 = Val(TextBox1.Text)
        X1 = Val(TextBox2.Text)
        Y0 = Val(TextBox3.Text)
        Y1 = Val(TextBox4.Text)
        ' The new range goes into row 0 of ScaleXY with NScale reset to 0 before ScaleFinder, the
        ' ruler and Arrange3 redraw.
        NScale = 0
        ScaleXY(0, 0) = X0 : ScaleXY(0, 1) = X1
        ScaleXY(0, 2) = Y0 : ScaleXY(0, 3) = Y1
        ScaleFinder()
        VSMain.RulerDraw()
        Arrange3()
        Me.Close()
    End Sub
End Class
