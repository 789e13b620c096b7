' Flow-result tools (contours, stream lines, discharge across a line); configured by Flow_Main*/Freezing_Main before Show.
Public Class frmFlow

    ' Contours of the solved field at the interval in TextBox1, with their colour legend.
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ContourDraw3()
        MValue(2)
        LegendDraw(1)
    End Sub

    ' StreamDraw draws over the picture kept in sourceBitmap.bmp, here the one on the drawing now.
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        CType(thmb, Bitmap).Save(VSPath & "sourceBitmap.bmp")
        StreamDraw()
    End Sub

    ' The section line is picked with two clicks on the drawing; VSMain then calls Discharge, which
    ' fills TextBox4 and TextBox5.
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        LineType = 21
        LineStatus = 1
        Dischargeend(0).Visible = False
        Dischargeend(1).Visible = False
        DischargeLine.Visible = False
        VSMain.PanelP.Cursor = Cursors.Cross
    End Sub

    ' The phreatic line ContourDraw2 takes from the solved heads, drawn over the picture.
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim I As Integer, G As Graphics
        ContourDraw2()
        G = Graphics.FromImage(CType(thmb, Image))
        For I = 0 To PhreaticPoints - 2
            G.DrawLine(Pens.Blue, ScreenX(PhreaticLine(I, 0)), ScreenY(PhreaticLine(I, 1)), ScreenX(PhreaticLine(I + 1, 0)), ScreenY(PhreaticLine(I + 1, 1)))
        Next
        VSMain.PanelP.Image = CType(thmb, Image)
        VSMain.PanelP.Refresh()
        VSMain.Cursor = Cursors.Default
    End Sub
End Class
