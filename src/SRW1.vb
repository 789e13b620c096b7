' SRW1: unreinforced segmental retaining wall analysis window, opened by MSE1_1.
Public Class SRW1

    ''' <summary>
    ''' Runs each time MSE1_1 shows the window: SRWText1 and ExResult are shared with SRW2, so they
    ''' point to this window's boxes again, then the walls MSE1_1 found are listed and the first
    ''' one is loaded.
    ''' </summary>
    Private Sub SRW1_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        Dim i As Integer
        If Not Me.Visible Then Exit Sub
        Dim T() As TextBox = {TextBox1, TextBox2, TextBox3, TextBox4, TextBox5, TextBox6, TextBox7, TextBox8, TextBox9, _
            TextBox10, TextBox11, TextBox12, TextBox13, TextBox14, TextBox15, TextBox16, TextBox17, TextBox18, TextBox19, _
            TextBox20, TextBox21, TextBox22}
        Dim R() As Label = {Label25, Label26, Label27, Label28, Label29, Label30, Label31, Label32, Label33, Label34, _
            Label35, Label36, Label37}
        T.CopyTo(SRWText1, 0)
        R.CopyTo(ExResult, 0)
        ComboBox1.Items.Clear()
        For i = 1 To NMSEWall
            ComboBox1.Items.Add("墙 " & Format(i, "#") & " 从 " & Format(WallLine(i - 1, 2), "0.0") & " 到 " & Format(WallLine(i - 1, 4), "0.0"))
        Next i
        ' Selecting the first wall loads it through MSE2_1.
        ComboBox1.SelectedIndex = -1
        ComboBox1.SelectedIndex = 0
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Dim i As Integer
        If ComboBox1.SelectedIndex < 0 Then Exit Sub
        IMSEWall = ComboBox1.SelectedIndex + 1
        For i = 0 To 12
            ExResult(i).Text = ""
        Next i
        ' MSE2_1 fills and enables the seismic boxes only for a seismic model.
        SRWText1(18).Text = "0" : SRWText1(18).Enabled = False
        SRWText1(21).Text = "0" : SRWText1(21).Enabled = False
        MSE2_1()
    End Sub

    ''' <summary>
    ''' Checks the boxes, copies them into the wall's WallLine columns 7 to 28 (box 16 is the block
    ''' name) and runs SRW1Cal; box 21 is the allowable deformation SeismicInfo(2).
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim i As Integer
        check_data()
        If Flag2 Then Exit Sub
        For i = 0 To 21
            If i <> 16 Then WallLine(IMSEWall - 1, i + 7) = Val(SRWText1(i).Text)
        Next i
        If SRWText1(21).Enabled Then SeismicInfo(2) = Val(SRWText1(21).Text)
        SRW1Cal()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        MSEReportGenerator2()
        strReport = "SRWReport"
        frmReport.ShowDialog()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    Private Sub SRW1_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' MSE1_1 leaves the wait cursor on.
        VSMain.Cursor = Cursors.Arrow
    End Sub

End Class
