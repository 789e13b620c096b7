' Rainfall infiltration (TRIGRS) input; TextBox1/TextBox2 hold the strip's left/right X (picked on the drawing).
Public Class frmRainfall

    Private Sub frmRainfall_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim I As Integer
        For I = 0 To nper - 1
            DataGridView1.Rows.Add(Addition(60 + 3 * I), Addition(61 + 3 * I), Addition(62 + 3 * I))
        Next
        TextBox3.Text = t_second
    End Sub

    ' Strip ends are picked like the analysis points 0 and 3: InitialPoints puts the X on the
    ' ground surface into TextBox1 or TextBox2.
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Xn = 0
        LineType = 14
        VSMain.PanelP.Cursor = Cursors.Cross
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Xn = 3
        LineType = 14
        VSMain.PanelP.Cursor = Cursors.Cross
    End Sub

    ' Periods: end time, rainfall intensity and infiltration ratio in Addition(60 + 3i) to
    ' Addition(62 + 3i). The grids are written, TopoIndex and TRIGRS run in the program's folder,
    ' and the pressure head or factor of safety along the strip is contoured.
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim I As Integer
        nper = DataGridView1.Rows.Count - 1
        For I = 0 To nper - 1
            Addition(60 + 3 * I) = Val(DataGridView1.Rows(I).Cells(0).Value)
            Addition(61 + 3 * I) = Val(DataGridView1.Rows(I).Cells(1).Value)
            Addition(62 + 3 * I) = Val(DataGridView1.Rows(I).Cells(2).Value)
        Next
        t_second = Val(TextBox3.Text)
        Arrange()
        ' Hydrostatic water lines, whatever seepage run came before.
        ISeep = 0
        SSInitial()
        SSInput(0)
        Define_Range2()
        Mesh_Generator()
        ' TRIGRS_FILES clears and writes the Data folder of the current directory.
        ChDir(VSPath)
        TRIGRS_FILES()
        tpx_in_Writer()
        ShellandWait(VSPath & My.Settings.TopoIndexProgram)
        If Flag2 Then
            MsgBox("Cannot run " & My.Settings.TopoIndexProgram)
            Exit Sub
        End If
        tr_in_Writer()
        ShellandWait(VSPath & My.Settings.TRIGRSProgram)
        If Flag2 Then
            MsgBox("Cannot run " & My.Settings.TRIGRSProgram)
            Exit Sub
        End If
        Read_Z_fs()
        If RadioButton1.Checked Then
            FillCell6(1)
        Else
            FillCell6(2)
        End If
        NET = 45
        FillCell2(2)
        ContourDraw6(2, 19)
        Saved = False
    End Sub
End Class
