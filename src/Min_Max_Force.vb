' Legend range dialog: minimum and maximum of the reinforcement force legend.
Public Class Min_Max_Force

    Private Sub Min_Max_Force_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        TextBox1.Text = Format(MinReinf, "0.0")
        TextBox2.Text = Format(MaxReinf, "0.0")
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        If Val(TextBox2.Text) <= Val(TextBox1.Text) Then
            MsgBox("设置的最大值小于最小值")
            Exit Sub
        End If
        MinReinf = Val(TextBox1.Text)
        MaxReinf = Val(TextBox2.Text)
        Me.Close()
        ' The panel repaints once the dialog has gone, so the forces are drawn after that.
        VSMain.BeginInvoke(New MethodInvoker(AddressOf Redraw))
    End Sub

    Private Sub Redraw()
        Application.DoEvents()
        VSMain.PanelP.Refresh()
        ReinforceDraw()
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
