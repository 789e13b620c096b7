Public Class frmFEMCal

    Private Sub frmFEMCal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Defaults: 2 increments, 5 iterations each, 10 percent tolerance.
        Me.TextBox1.Text = 2
        Me.TextBox2.Text = 5
        Me.TextBox3.Text = 10
        Label20.Visible = False

    End Sub
End Class
