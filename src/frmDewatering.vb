' Dewatering wells (plan view): points picked on the drawing go into DataGridView1 (X, Y, two per-well values).
Public Class frmDewatering

    Private Sub frmDewatering_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim I As Integer
        For I = 0 To Control2(15) - 1
            If FreezeInfo(I, 0) = 11 Or FreezeInfo(I, 0) = 21 Then
                DataGridView1.Rows.Add(FreezeInfo(I, 1), FreezeInfo(I, 2), FreezeInfo(I, 3), FreezeInfo(I, 4))
            End If
        Next
        ' The parameters Dewater_Boundary_Initial reads, Addition(31) to Addition(37).
        TextBox1.Text = Addition(31)
        TextBox2.Text = Addition(32)
        TextBox3.Text = Addition(33)
        TextBox4.Text = Addition(34)
        TextBox5.Text = Addition(35)
        TextBox6.Text = Addition(36)
        TextBox7.Text = Addition(37)
    End Sub

    ' One new well per pick: VSMain fills its row, hides Button13 and ends the pick.
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        IFreeze = DataGridView1.Rows.Count - 1
        LineType = 31
        VSMain.PanelP.Cursor = Cursors.Cross
        Button13.Visible = True
    End Sub

    Private Sub Button13_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.VisibleChanged
        If Button13.Visible = False Then VSMain.PanelP.Cursor = Cursors.Arrow
    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        LineType = 0
        Button13.Visible = False
    End Sub

    ' Wells into FreezeInfo (code 11, X, Y and the two per-well values); Button18 on the main
    ' window runs the plan-view analysis.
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
            FreezeInfo(I, 4) = Val(DataGridView1.Rows(I).Cells(3).Value)
        Next
        Control2(15) = DataGridView1.Rows.Count - 1
        Addition(31) = Val(TextBox1.Text)
        Addition(32) = Val(TextBox2.Text)
        Addition(33) = Val(TextBox3.Text)
        Addition(34) = Val(TextBox4.Text)
        Addition(35) = Val(TextBox5.Text)
        Addition(36) = Val(TextBox6.Text)
        Addition(37) = Val(TextBox7.Text)
        FreezeDraw()
        Saved = False
    End Sub

    Private Sub frmDewatering_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        If LineType = 31 Then Button13_Click(sender, e)
    End Sub
End Class
