' Handles clicks on the drawing panel and the toolbar, button and menu events of the main window.
' InitialPoints takes a panel click and finds where the stored lines cross it. It moves a marker
' to the highest crossing on the vertical through the click, or to the smallest-X crossing on the
' horizontal through it, then files the result by Xn. Most other handlers set shared state
' (LineType, ButtonColorCode, Control flags, IFlow, ISeep, FileType) before calling a routine or
' opening a form, so those assignments must come first. Assign handlers arm a material for placing
' on the panel, and Edit handlers set Jselected and NButton before opening the matching dialog.
Partial Public Class VSMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' IButton = 1 scans along X for the highest crossing, and any other value scans along Y. Xn
    ''' chooses which ShapeX marker moves and which slots receive the result. When Xn is 4, no
    ''' snapping happens: the marker is centred on the click and the raw coordinates are shown.
    ''' </summary>
    Sub InitialPoints(ByVal IButton As Integer)
        ' One slot per line (at least 21) so every crossing line can be collected per click.
        Dim ILine(Math.Max(20, LineNumber)) As Integer
        Dim Ylevel(Math.Max(20, LineNumber)), WW, XX1, YY1, XX2, YY2, Yvalue, Ylimit As Object
        Dim II, I, J, N1, N2 As Integer
        ' XX and YY are compared below with LineInfo endpoints, so PPX and PPY give them in the
        ' units of those endpoints. Both are shared fields, and the snap overwrites one of them.
        XX = PPX(PanelpX)
        YY = PPY(PanelpY)
        If Xn = 4 Then
            frmAnalysis.TextBox12.Text = Format(XX, "0.00")
            frmAnalysis.TextBox5.Text = Format(YY, "0.00")
            ' Half the marker height centres marker 4 on the click. For example, a height of 7
            ' gives CInt(3.5) = 4, since CInt rounds halves to even.
            I = CInt(ShapeX(4).Height / 2)
            ShapeX(4).Top = CSng(PanelpY - I)
            ShapeX(4).Left = CSng(PanelpX - I)
        Else
            ' Only slots 0 to 20 are cleared, but later reads cover only indexes 0 to N1-1, and
            ' each of those is written during the scan.
            For J = 0 To 20
                ILine(J) = 0
                Ylevel(J) = 0.0#
            Next
            N1 = 0
            If IButton = 1 Then
                For I = 0 To LineNumber - 1
                    ' Only lines whose type code in column 0 is 1 are tested for a crossing.
                    If LineInfo(I, 0) = 1 Then
                        XX1 = LineInfo(I, 1)
                        YY1 = LineInfo(I, 2)
                        XX2 = LineInfo(I, 3)
                        YY2 = LineInfo(I, 4)
                        ' The range test takes the line in either direction, so a line stored
                        ' right to left matches too.
                        If (XX >= XX1 And XX <= XX2) Or (XX <= XX1 And XX >= XX2) Then
                            ILine(N1) = I
                            ' Y is interpolated along the line at XX. For example, a line from
                            ' (0,10) to (20,0) gives WW = -0.5, and a click at XX = 5 gives Yvalue
                            ' = 7.5.
                            WW = (YY2 - YY1) / (XX2 - XX1)
                            Yvalue = WW * (XX - XX1) + YY1
                            Ylevel(N1) = Yvalue
                            N1 = N1 + 1
                        End If
                    End If
                Next I
                If N1 = 0 Then Exit Sub
                ' The start value lies below any expected level, so the first crossing always
                ' replaces it. Because the test is strict, ties keep the earlier line. For
                ' example, levels 7.5, 12, 12 give II = 1.
                Ylimit = -99999999999.0#
                For J = 0 To N1 - 1
                    If Ylevel(J) > Ylimit Then
                        Ylimit = Ylevel(J)
                        II = J
                    End If
                Next
                ' A click where no line spans XX has already left above, so II marks a real
                ' crossing.
                YY = CSng(Ylevel(II))
                ' Resetting LineType to 0 leaves any drawing mode once the point is snapped.
                LineType = 0
                ' The marker is offset by 3.5 pixels up and left of the snapped point, so its
                ' corner sits that far from the crossing.
                ShapeX(Xn).Top = CInt(ScreenY(YY) - 3.5)
                ShapeX(Xn).Left = CInt(PanelpX - 3.5)
            Else
                ' This mirrors the X scan, with Y as the running value and X interpolated.
                For I = 0 To LineNumber - 1
                    If LineInfo(I, 0) = 1 Then
                        XX1 = LineInfo(I, 1)
                        YY1 = LineInfo(I, 2)
                        XX2 = LineInfo(I, 3)
                        YY2 = LineInfo(I, 4)
                        ' Same test with Y as the running axis, again in either direction.
                        If (YY >= YY1 And YY <= YY2) Or (YY <= YY1 And YY >= YY2) Then
                            ILine(N1) = I
                            ' X is interpolated at YY using the inverse slope. For example, a line
                            ' from (0,0) to (10,20) gives WW = 0.5, and YY = 5 gives X = 2.5.
                            WW = (XX2 - XX1) / (YY2 - YY1)
                            Yvalue = WW * (YY - YY1) + XX1
                            Ylevel(N1) = Yvalue
                            N1 = N1 + 1
                        End If
                    End If
                Next I
                If N1 = 0 Then Exit Sub
                ' Here the smallest X wins, and ties again keep the earlier line.
                Ylimit = 99999999999.0#
                For J = 0 To N1 - 1
                    If Ylevel(J) < Ylimit Then
                        Ylimit = Ylevel(J)
                        II = J
                    End If
                Next
                XX = CSng(Ylevel(II))
                LineType = 0
                ShapeX(Xn).Top = CInt(PanelpY - 3.5)
                ShapeX(Xn).Left = CInt(ScreenX(XX) - 3.5)
            End If

            ' For Xn 0 to 3, X goes to the Xcoord box and to Circular(Xn), and Y goes to
            ' Addition(11 + Xn). Only Xn 0 and 3 also fill the frmRainfall boxes. Any other Xn
            ' moves the marker but stores nothing.
            Select Case Xn
                Case 0
                    frmRainfall.TextBox1.Text = XX
                    frmAnalysis.Xcoord_0.Text = XX
                    Circular(0) = XX
                    Addition(11) = YY
                Case 1
                    frmAnalysis.Xcoord_1.Text = XX
                    Circular(1) = XX
                    Addition(12) = YY
                Case 2
                    frmAnalysis.Xcoord_2.Text = XX
                    Circular(2) = XX
                    Addition(13) = YY
                Case 3
                    frmRainfall.TextBox2.Text = XX
                    frmAnalysis.Xcoord_3.Text = XX
                    Circular(3) = XX
                    Addition(14) = YY
            End Select

            ' The cursor is reset only after a successful snap. When no line spans the click, the
            ' sub exits earlier and the cursor stays as it was.
            PanelP.Cursor = Cursors.Arrow

        End If


    End Sub
    ''' <summary>
    ''' Draws a polyline through rows 0 to Npoint-1 of Fsurface, converting each point with ScreenX
    ''' and ScreenY. With fewer than two points the loop draws nothing. Drawing goes straight to the
    ''' panel's Graphics, so a later repaint of the panel will not redraw it.
    ''' </summary>
    Sub SFDraw3()
        Dim G As System.Drawing.Graphics
        Dim I As Integer
        G = PanelP.CreateGraphics
        For I = 0 To Npoint - 2
            X_1 = ScreenX(Fsurface(I, 0))
            Y_1 = ScreenY(Fsurface(I, 1))
            X_2 = ScreenX(Fsurface(I + 1, 0))
            Y_2 = ScreenY(Fsurface(I + 1, 1))
            G.DrawLine(Pen_One, X_1, Y_1, X_2, Y_2)
        Next I
        G.Dispose()
    End Sub
    Friend Sub MSE_LRFD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        LRFDMSE.ShowDialog()
    End Sub
    ''' <summary>
    ''' The button Tag picks the action. Tag 1 ticks CheckBox5. Tag 4 needs Control(10) to be
    ''' non-zero and re-codes lines. Any other tag only shows frmAnalysis.
    ''' </summary>
    Private Sub Stable_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim A As Button = CType(sender, Button)
        Dim II As Integer = CInt(A.Tag)
        Dim i, I1, I2 As Integer
        Select Case II
            Case 1
                frmAnalysis.CheckBox5.Checked = True
            Case 4
                If Control(10) = 0 Then
                    MsgBox("No resisting plie is found")
                    Exit Sub
                End If
                frmAnalysis.CheckBox3.Checked = True
                frmAnalysis.CheckBox4.Checked = True
                I1 = Control(1)
                I2 = Control(11)
                ' Lines from Control(1) to Control(11) inclusive with type 8 or 9 are re-coded to
                ' 30. Column 6 is written first so it holds the old type; copying after the
                ' overwrite would store 30 there.
                For i = I1 To I2
                    If LineInfo(i, 0) = 8 Or LineInfo(i, 0) = 9 Then
                        LineInfo(i, 6) = LineInfo(i, 0)
                        LineInfo(i, 0) = 30
                    End If
                Next i
        End Select
        frmAnalysis.Show()

    End Sub
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        MSE1()
    End Sub
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        frmGravityWall.ShowDialog()
    End Sub
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        MSE1_1()
    End Sub


    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        ' ReDim without Preserve reallocates these grids and clears them, so every seepage run
        ' starts from empty cells. Button13 leaves Control(20) unchanged and sets ISeep to 3,
        ' while Button14 sets Control(20) to 12 and ISeep to 1.
        ReDim FlowCell(203, 203, 6), FlowCell2(53, 53), Flowcell4(1616, 1616, 1), ContourLine(10000, 1)
        IFlow = 1
        ISeep = 3
        frmUnsaturated.Show()
    End Sub
    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click
        ReDim FlowCell(203, 203, 6), FlowCell2(53, 53), Flowcell4(1616, 1616, 1), ContourLine(10000, 1)
        ' Unlike the other two buttons, this one sets NET and runs Flow_Main6 directly instead of
        ' opening frmUnsaturated.
        Control(20) = 13
        IFlow = 3
        NET = 6000
        ISeep = 3
        Flow_Main6()
    End Sub
    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        ReDim FlowCell(203, 203, 6), FlowCell2(53, 53), Flowcell4(1616, 1616, 1), ContourLine(10000, 1)
        Control(20) = 12
        IFlow = 1
        ISeep = 1
        frmUnsaturated.Show()
    End Sub

    ''' <summary>
    ''' The timer acts as a one-shot: it runs the first draw pass and then disables itself. SingleF
    ''' runs only when Control(20) is 3, and WallDraw only when Control2(2) is positive.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        RulerDraw()
        If Control(20) = 3 Then SingleF()
        If Control2(2) > 0 Then WallDraw()
        Label13.Text = LicenseID
        Timer2.Enabled = False
    End Sub

    Private Sub NewToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' The ButtonColorCode slot is set before ButtonCol runs, so the highlight matches the
        ' action chosen.
        ButtonColorCode(0) = 1
        OpenNewPro()

        PanelP.Cursor = Cursors.Arrow
        Call ButtonCol()
        LineType = 0
    End Sub
    Private Sub OpenToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ButtonColorCode(1) = 1
        PanelP.Cursor = Cursors.Arrow
        Call ButtonCol()
        ' FileType is set before OpenFilePro1 is called. The import handler uses 2 for the other
        ' format.
        FileType = 1
        LineType = 0
        OpenFilePro1()

    End Sub
    Private Sub mnuSliding_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        ' DataCheck reports through ErInfo, and a value of 1 blocks the analysis form from
        ' opening.
        DataCheck()
        If ErInfo = 1 Then
            MsgBox("Please correct error(s)")
            Exit Sub
        End If
        frmAnalysis.Show()

    End Sub
    Private Sub UnreinforcedSRWallToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        MSE1_1()
    End Sub
    Private Sub MaterialMenuItem6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ButtonColorCode(24) = 1
        PanelP.Cursor = Cursors.Arrow
        Call ButtonCol()
        Label5.Visible = False

        LineType = 0
        Material.Show()
    End Sub
    Private Sub ReinforcedSRWallToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MSE1()
    End Sub
    Private Sub PrintChartToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' These print settings are set before PrintingPro runs. If Flag2 comes back True, the
        ' report is skipped and the flag is cleared so the next attempt is not blocked.
        BW_Color = 1
        CurveMode = 2
        PrintIndex = 6

        frmAnalysis.PrintingPro()
        If Flag2 Then
            Flag2 = False
            Exit Sub
        End If
        strReport = "GraphReport"
        frmReport.ShowDialog()

    End Sub
    Private Sub ImportSTABLFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        FileType = 2
        OpenFilePro1()

    End Sub
    Private Sub ExportSTABLFileToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' When Control(11) is zero, export stops with a message.
        If Control(11) = 0 Then
            MsgBox("No line to output")
            Exit Sub
        End If
        STABLFileExport()
    End Sub
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged

        FileName = CStr(ComboBox1.SelectedItem)
        FileType = 1
        ' OpenFilePro2 is tried first. If it raises Flag2, the flag is cleared and OpenFilePro1
        ' runs instead.
        OpenFilePro2()
        If Flag2 Then
            Flag2 = False
            OpenFilePro1()
        End If
    End Sub
    Private Sub SoilAssign(ByVal sender As Object, ByVal e As System.EventArgs)

        ' The Tag is a zero-based material index, but the label and SoilCurrent hold it one-based.
        ' For example, Tag 0 shows "1". Only soil assignment runs Point_Connector and
        ' Overlap_Remover before entering mode 12.
        Dim A As ToolStripButton = CType(sender, ToolStripButton)
        Dim II As Integer = CInt(A.Tag)
        LineType = 12
        Point_Connector()
        Overlap_Remover()

        PanelP.Cursor = Cursors.Arrow
        Label5.Visible = True
        Label5.Enabled = True
        Label5.Text = Str(II + 1)
        Label5.BackColor = SoilMaterial(II).BackColor
        SoilCurrent = II + 1
    End Sub
    Private Sub SoilEdit(ByVal sender As Object, ByVal e As System.EventArgs)
        ' NButton and Jselected are set before the modal dialog opens, so they already hold this
        ' material's values while it is shown. The other Edit handlers follow the same pattern.
        Dim A As ToolStripButton = CType(sender, ToolStripButton)
        Dim II As Integer = CInt(A.Tag)
        Label5.Visible = False
        Label5.Enabled = False
        NButton = 1
        Jselected = II
        Soil.ShowDialog()
    End Sub
    Private Sub GridAssign(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim A As ToolStripButton = CType(sender, ToolStripButton)
        Dim II As Integer = CInt(A.Tag)
        ' Grid, nail, wall and shoring assignment differ only in LineType (13, 18, 20, 23) and in
        ' the material array that supplies the label colour. None of them sets SoilCurrent.
        LineType = 13
        PanelP.Cursor = Cursors.Arrow
        Label5.Visible = True
        Label5.Enabled = True
        Label5.Text = CStr(II + 1)
        Label5.BackColor = GridMaterial(II).BackColor
    End Sub

    Private Sub GridEdit(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim A As ToolStripButton = CType(sender, ToolStripButton)
        Dim II As Integer = CInt(A.Tag)
        Label5.Visible = False
        Label5.Enabled = False
        NButton = 1
        Jselected = II
        Grid.ShowDialog()
    End Sub
    Private Sub NailAssign(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim A As ToolStripButton = CType(sender, ToolStripButton)
        Dim II As Integer = CInt(A.Tag)
        LineType = 18
        PanelP.Cursor = Cursors.Arrow
        Label5.Visible = True
        Label5.Enabled = True
        Label5.Text = CStr(II + 1)
        Label5.BackColor = NailMaterial(II).BackColor
    End Sub
    Private Sub NailEdit(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim A As ToolStripButton = CType(sender, ToolStripButton)
        Dim II As Integer = CInt(A.Tag)
        Label5.Visible = False
        Label5.Enabled = False
        NButton = 1
        Jselected = II
        Nail.ShowDialog()
    End Sub

    Private Sub WallAssign(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim A As ToolStripButton = CType(sender, ToolStripButton)
        Dim II As Integer = CInt(A.Tag)
        LineType = 20
        PanelP.Cursor = Cursors.Arrow
        Label5.Visible = True
        Label5.Enabled = True
        Label5.Text = CStr(II + 1)
        Label5.BackColor = WallMaterial(II).BackColor
    End Sub

    Private Sub WallEdit(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim A As ToolStripButton = CType(sender, ToolStripButton)
        Dim II As Integer = CInt(A.Tag)
        Label5.Visible = False
        Label5.Enabled = False
        NButton = 1
        Jselected = II
        MSE.ShowDialog()

    End Sub

    Private Sub ShoringAssign(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim A As ToolStripButton = CType(sender, ToolStripButton)
        Dim II As Integer = CInt(A.Tag)
        LineType = 23
        PanelP.Cursor = Cursors.Arrow
        Label5.Visible = True
        Label5.Enabled = True
        Label5.Text = CStr(II + 1)
        Label5.BackColor = ShoringMaterial(II).BackColor
    End Sub
    Private Sub ShoringEdit(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim A As ToolStripButton = CType(sender, ToolStripButton)
        Dim II As Integer = CInt(A.Tag)
        Label5.Visible = False
        Label5.Enabled = False
        NButton = 1
        Jselected = II
        Shore1.ShowDialog()
    End Sub

    Private Sub Button70_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button70.Click
        On Error GoTo L0
        ' The command builder lets daLicense produce the update command for dsLicense.
        ' Int(Val(...)) turns the text into a whole number: "12.7" gives 12, and non-numeric text
        ' gives 0. Any error jumps to L0 and exits without a message.
        Dim MyCommandBuilder As New OleDb.OleDbCommandBuilder(daLicense)
        dsLicense.Tables(dbName).Rows(3).Item(4) = Int(Val(TextBox1.Text))
        daLicense.Update(dsLicense, dbName)
        MsgBox("Please re-start Visual Slope")
        Stop
L0:     Exit Sub
    End Sub
    Private Sub TextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown
        ' Pressing Enter in the box runs the same save as Button70.
        If e.KeyCode = Keys.Enter Then Button70_Click(sender, e)
    End Sub
    Private Sub UsersManualToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' If the file cannot be opened, the error is ignored and nothing is shown.
        On Error GoTo L0
        Process.Start(VSPath & "User's Manual1.pdf")
L0:     Exit Sub
    End Sub
    Private Sub PhreaticLinesToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' IFlow selects the seepage mode before the flow routine runs. Phreatic and unconfined
        ' both call Flow_Main(2), differing only in IFlow 1 versus 2.
        IFlow = 1
        Flow_Main(2)
    End Sub
    Private Sub ConfinedSeepageToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        IFlow = 1
        Flow_Main2(2)
    End Sub
    Private Sub UnconfinedSeepageToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        IFlow = 2
        Flow_Main(2)
    End Sub

    Private Sub ToolFreezing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        frmFreezing.Show()
    End Sub

    Private Sub ToolStripFreeze_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        frmFreezing.Show()
    End Sub

    Private Sub Button16_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The button highlight and Label4 text are set before the checks, so they change even if a
        ' missing-property message then stops the handler. Control(18) and Control2(12) must both
        ' be non-zero.
        ButtonColorCode(23) = 1
        PanelP.Cursor = Cursors.Arrow
        Call ButtonCol()
        Label4.Text = "Staged Excavation"
        If Control(18) = 0 Then
            MsgBox("Please set soil properties first")
            Exit Sub
        End If
        If Control2(12) = 0 Then
            MsgBox("Please set shoring properties first")
            Exit Sub
        End If
        Label5.Visible = False
        PanelP.Cursor = Cursors.Arrow
        StageSetup.ShowDialog()
    End Sub

    Private Sub Button73_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        frmFreezing.Show()
    End Sub

    Private Sub Button74_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ButtonColorCode(23) = 1
        PanelP.Cursor = Cursors.Arrow
        Call ButtonCol()
        Label4.Text = "Tunnel"
        If Control(18) = 0 Then
            MsgBox("Please set up soil properties first")
            Exit Sub
        End If
        If Control2(12) = 0 Then
            MsgBox("Please set up lining properties first")
            Exit Sub
        End If
        Label5.Visible = False
        PanelP.Cursor = Cursors.Arrow
        frmTunnel.Show()
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        Dim ICheck As Integer
        If Control(20) <> 10 Then
            ' MsgBox returns 6 for Yes, so any other answer ends the handler. When Control(20) is
            ' already 10, the question is skipped.
            ICheck = MsgBox("Is this for tunnel lining design?", MsgBoxStyle.YesNo, "Warning")
            If ICheck <> 6 Then Exit Sub
        End If
        ' frmTunnelCals opens only when Control(10) is greater than 10.
        If Control(10) > 10 Then
            frmTunnelCals.Show()
        Else
            MsgBox("Please set up tunnel cross section first")
        End If
    End Sub

    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Button17, Button18 and Button23 share ButtonColorCode(4) and the cross cursor. Only the
        ' LineType they arm differs: 25, 26 or 27.
        ButtonColorCode(4) = 1
        PanelP.Cursor = Cursors.Cross
        Call ButtonCol()
        Label5.Visible = False
        LineType = 25
    End Sub

    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ButtonColorCode(4) = 1
        PanelP.Cursor = Cursors.Cross
        Call ButtonCol()
        Label5.Visible = False
        LineType = 26
    End Sub

    Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' This opens a web page. If the launch fails, the error is ignored; Button20 to Button22
        ' behave the same way.
        On Error GoTo L0
        Process.Start("http://www.product-site.example/Videos/Example-Dam/Example-Dam.htm")
L0:     Exit Sub
    End Sub

    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        On Error GoTo L0
        Process.Start("http://www.product-site.example/Videos/Example-RSS/Example-RSS.htm")
L0:     Exit Sub
    End Sub

    Private Sub Button21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        On Error GoTo L0
        Process.Start("http://www.product-site.example/Videos/Ground_Freezing/Ground_Freezing_Example.htm")
L0:     Exit Sub
    End Sub

    Private Sub Button22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        On Error GoTo L0
        Process.Start("http://www.product-site.example/Videos/Tunnel/Tunnel-Lining-Design.htm")
L0:     Exit Sub
    End Sub

    Private Sub Button23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ButtonColorCode(4) = 1
        PanelP.Cursor = Cursors.Cross
        Call ButtonCol()
        Label5.Visible = False
        LineType = 27
    End Sub
    Private Sub Button24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        FindPress(1, 1)
    End Sub
End Class
