' Ground-freezing pipes: points picked on the drawing go into DataGridView1 (X, Y, pipe temperature).
Public Class frmFreezing

    Private Sub frmFreezing_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim I As Integer
        ' Pipes are code 11, or 21 while selected on the drawing.
        For I = 0 To Control2(15) - 1
            If FreezeInfo(I, 0) = 11 Or FreezeInfo(I, 0) = 21 Then
                DataGridView1.Rows.Add(FreezeInfo(I, 1), FreezeInfo(I, 2), FreezeInfo(I, 3))
            End If
        Next
        TextBox2.Text = Addition(31)
        TextBox3.Text = Addition(33)
        TextBox4.Text = Addition(34)
    End Sub

    ' A new pipe picked on the drawing: VSMain fills its row and hides Button13 after each click.
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        IFreeze = DataGridView1.Rows.Count - 1
        LineType = 11
        VSMain.PanelP.Cursor = Cursors.Cross
        Button13.Visible = True
    End Sub

    ' VSMain leaves LineType at 11 after a pick, so picking goes on with the next new pipe until
    ' Button13 is clicked.
    Private Sub Button13_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.VisibleChanged
        If Button13.Visible = False And LineType = 11 Then
            IFreeze = DataGridView1.Rows.Count - 1
            Button13.Visible = True
        End If
    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        LineType = 0
        Button13.Visible = False
        VSMain.PanelP.Cursor = Cursors.Arrow
    End Sub

    ' Pipes into FreezeInfo (code 11, X, Y, temperature) and the ground parameters Freezing_Main
    ' reads: initial temperature, thermal conductivity, freezing time.
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim I As Integer
        For I = 0 To 200
            FreezeInfo(I, 0) = 0
        Next
        For I = 0 To DataGridView1.Rows.Count - 2
            FreezeInfo(I, 0) = 11
            FreezeInfo(I, 1) = Val(DataGridView1.Rows(I).Cells(0).Value)
            FreezeInfo(I, 2) = Val(DataGridView1.Rows(I).Cells(1).Value)
            FreezeInfo(I, 3) = Val(DataGridView1.Rows(I).Cells(2).Value)
            FreezeInfo(I, 4) = 0
        Next
        Control2(15) = DataGridView1.Rows.Count - 1
        Addition(31) = Val(TextBox2.Text)
        Addition(33) = Val(TextBox3.Text)
        Addition(34) = Val(TextBox4.Text)
        FreezeDraw()
        Saved = False
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Button2_Click(sender, e)
        Control(20) = 8
        IFlow = 0
        Freezing_Main()
    End Sub

    Private Sub frmFreezing_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        If LineType = 11 Then Button13_Click(sender, e)
    End Sub
End Class
