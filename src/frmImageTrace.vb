' Background image tracing: shows a base image behind the drawing to trace over.
Public Class frmImageTrace

    Private Sub frmImageTrace_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        TextBox5.Text = ImageFileName
        TextBox1.Text = X0
        TextBox2.Text = X1
        TextBox3.Text = Y0
        TextBox4.Text = Y1
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            ImageFileName = OpenFileDialog1.FileName
            TextBox5.Text = ImageFileName
        End If
    End Sub

    ''' <summary>
    ''' The view takes the image's extent, as the Setting dialog sets it, and the image is stretched
    ''' over that extent as the panel's picture. While ImageTraceOn is set, Clear keeps it and the
    ''' drawing routines leave the panel's picture alone, so the lines are drawn over the image.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim XL, XR, YB, YT As Single
        XL = Val(TextBox1.Text)
        XR = Val(TextBox2.Text)
        YB = Val(TextBox3.Text)
        YT = Val(TextBox4.Text)
        If ImageFileName = "" Or XR <= XL Or YT <= YB Then
            MsgBox("Error is found in your input, please check", MsgBoxStyle.Exclamation, "Data Check Warning")
            Exit Sub
        End If
        X0 = XL : X1 = XR : Y0 = YB : Y1 = YT
        ScaleXY(0, 0) = X0
        ScaleXY(0, 1) = X1
        ScaleXY(0, 2) = Y0
        ScaleXY(0, 3) = Y1
        NScale = 0
        ScaleFinder()
        VSMain.RulerDraw()
        Dim picture As New Bitmap(VSMain.PanelP.Width, VSMain.PanelP.Height)
        Dim g As Graphics = Graphics.FromImage(picture)
        g.Clear(VSMain.PanelP.BackColor)
        Using source As Image = Image.FromFile(ImageFileName)
            g.DrawImage(source, ScreenX(XL), ScreenY(YT), ScreenX(XR) - ScreenX(XL), ScreenY(YB) - ScreenY(YT))
        End Using
        VSMain.PanelP.Image = picture
        ImageTraceOn = True
        Arrange()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Stopping, or closing the window, takes the image away and draws the model again.
    ''' </summary>
    Private Sub frmImageTrace_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If ImageTraceOn = False Then Exit Sub
        ImageTraceOn = False
        VSMain.PanelP.Image = thmb
        Arrange()
    End Sub
End Class
