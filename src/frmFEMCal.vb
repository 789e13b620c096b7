Public Class frmFEMCal

    Private Sub frmFEMCal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Defaults: 2 increments, 5 iterations each, 10 percent tolerance.
        Me.TextBox1.Text = 2
        Me.TextBox2.Text = 5
        Me.TextBox3.Text = 10
        Label20.Visible = False

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Runs the elasto-plastic analysis with the boxes above; FEM2D_MAIN4 reads them and disables this button when done.
        Label20.Visible = True
        Me.Update()
        FEM2D_MAIN4()
        Label20.Visible = False
    End Sub
End Class
