' SRW2: reinforced segmental (MSE) wall analysis window, opened by MSE1.
Public Class SRW2

    Public Sub New()
        InitializeComponent()
        WireArrays()
        ' The LRFD factor button is the control of the main window's MSE_LRFD_Click.
        AddHandler MSE_LRFD.Click, AddressOf VSMain.MSE_LRFD_Click
    End Sub

    ''' <summary>
    ''' Runs each time MSE1 shows the window: SRW1 shares SRWText1 and ExResult, so they are wired
    ''' again, then the walls MSE1 found are listed and the first one is loaded.
    ''' </summary>
    Private Sub SRW2_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        Dim i As Integer
        If Not Me.Visible Then Exit Sub
        WireArrays()
        If Control2(13) < 1 Or Control2(13) > 4 Then Control2(13) = 1
        ComboBox2.SelectedIndex = Control2(13) - 1
        CheckBox1.Checked = (Control2(4) = 1)
        Method_Options()
        ComboBox1.Items.Clear()
        For i = 1 To NMSEWall
            ComboBox1.Items.Add("墙 " & Format(i, "#") & " 从 " & Format(WallLine(i - 1, 2), "0.0") & " 到 " & Format(WallLine(i - 1, 4), "0.0"))
        Next i
        ' Selecting the first wall loads it through MSE2.
        ComboBox1.SelectedIndex = -1
        ComboBox1.SelectedIndex = 0
    End Sub

    Private Sub WireArrays()
        Dim T() As TextBox = {TextBox1, TextBox2, TextBox5, TextBox4, TextBox6, TextBox17, TextBox9, TextBox10, TextBox14, _
            TextBox15, TextBox16, TextBox13, TextBox8, TextBox11, TextBox12, TextBox18, TextBox3, TextBox19, TextBox20, _
            TextBox21, TextBox22, TextBox23, TextBox7, TextBox24, TextBox26, TextBox25}
        Dim R() As Label = {Label35, Label36, Label37, Label38, Label39, Label40, Label41, Label42, Label43, Label44, _
            Label45, Label46, Label47, Label48, Label49}
        T.CopyTo(SRWText1, 0)
        R.CopyTo(ExResult, 0)
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Dim i As Integer
        If ComboBox1.SelectedIndex < 0 Then Exit Sub
        IMSEWall = ComboBox1.SelectedIndex + 1
        For i = 0 To 14
            ExResult(i).Text = ""
        Next i
        ' Data_Load2 shows the batter in degrees with MSE1's Cdeg; a run leaves Cdeg in radians per
        ' degree.
        Cdeg = 180.0# / Math.PI
        MSE2()
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        If Control2(13) <> ComboBox2.SelectedIndex + 1 Then Saved = False
        Control2(13) = ComboBox2.SelectedIndex + 1
        Method_Options()
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        Dim L As Integer
        If CheckBox1.Checked Then L = 1 Else L = 0
        If Control2(4) <> L Then Saved = False
        Control2(4) = L
        Method_Options()
    End Sub

    ''' <summary>
    ''' NCMA (method 2) has no load and resistance factors; the other methods read WFactors.
    ''' </summary>
    Private Sub Method_Options()
        CheckBox1.Enabled = (Control2(13) <> 2)
        MSE_LRFD.Enabled = (Control2(13) <> 2 And Control2(4) = 1)
    End Sub

    ''' <summary>
    ''' Copies the boxes into the wall's WallLine columns 7 to 31 and runs the chosen method.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim i As Integer
        For i = 0 To 24
            WallLine(IMSEWall - 1, i + 7) = Val(SRWText1(i).Text)
        Next i
        ' WFactors row: 0 all ones (ASD), 1 strength, 2 extreme event (seismic).
        WLRFD = 0
        If Control2(4) = 1 Then
            WLRFD = 1
            If Control(15) = 1 Then WLRFD = 2
        End If
        Flag2 = True
        Select Case Control2(13)
            Case 2
                NCMA_Cal2()
            Case 3
                RAIL_ROADC()
            Case 4
                GUIDE()
            Case Else
                AASHTO_LRFD()
        End Select
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ReportGenerator1()
        MSEReportGenerator()
        strReport = "MSEReport"
        frmReport.ShowDialog()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    Private Sub SRW2_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' MSE1 leaves the wait cursor on.
        VSMain.Cursor = Cursors.Arrow
    End Sub

End Class
