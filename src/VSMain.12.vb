' Handles the main window's buttons, menu items, tool strip controls, mouse wheel and timer, and
' routes each to a dialog, a form or an analysis routine. These routines share state through
' module-level fields such as Control, Control2, LineType, LineInfo and the view bounds X0, X1, Y0
' and Y1. Many handlers first test a Control or Control2 slot and stop with a message when it is
' zero or not the expected value, so the order in which a problem is set up matters.
' Button_Assign1 switches the command buttons off, and Button_Assign2 then turns groups back on
' from the NModule flags. Construction stages are kept as consecutive blocks of LineInfo rows in
' StageLineinfo: the stage button copies a block in, and the stage combo box copies it back out.
Imports System.IO
Partial Public Class VSMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the same sequence as ShoringDesignToolStripMenuItem_Click: confirm, validate, find wall
    ''' sections, then open the Shore form.
    ''' </summary>
    Private Sub Button11_Click(sender As System.Object, e As System.EventArgs) Handles Button11.Click


        ' When Control(20) is anything other than 9, the user must confirm. MsgBox style 4 shows
        ' Yes/No buttons and a return of 6 means Yes, so any other answer leaves without touching
        ' Control2 or Shoring.
        If Control(20) <> 9 Then
            Dim Answer2 As Integer
            Answer2 = MsgBox("Is this for shoring design?", 4, "Warning")
            If Answer2 <> 6 Then
                Exit Sub
            End If
        End If
        'Retaining Wall Downward
        SRWModule.DataCheck2()
        ' DataCheck2 reports problems through ErInfo; a value of 1 stops here, before any wall
        ' search runs.
        If ErInfo = 1 Then
            MsgBox("Please correct error(s)")
            Exit Sub
        End If


        Dim Nsection As Integer
        ' Nsection starts at 0 and is read after the call; if it is still 0, the user gets a
        ' message and nothing is opened.
        Call Shoring.SearchShoring(Nsection)
        If Nsection = 0 Then
            MsgBox("No retaining wall")
            Exit Sub
        End If
        ' Control2(6) and Shoring.NWallSection are set before Shore.Show, so they already hold
        ' this run's values when the form opens.
        Control2(6) = 1
        Shoring.NWallSection = Nsection
        Shore.Show()

    End Sub

    ''' <summary>
    ''' Puts the window into a state with the tool and command buttons switched off. On Error Resume
    ''' Next lets the loops continue past any slot of ToolButtons or StableButton that cannot be
    ''' reached, so the remaining buttons are still disabled. Buttons not named here, such as
    ''' Button1 to Button6 and Button16, keep their current state.
    ''' </summary>
    Public Sub Button_Assign1()
        On Error Resume Next

        Dim j As Integer
        ' ToolButtons 0 to 40 is 41 slots, the same range that Button_Assign2 draws from.
        For j = 0 To 40
            ToolButtons(j).Enabled = False
        Next j


        For j = 0 To 5
            StableButton(j).Enabled = False
        Next j

        Button7.Enabled = False
        Button8.Enabled = False
        Button9.Enabled = False
        Button10.Enabled = False
        Button11.Enabled = False
        Button12.Enabled = False
        Button13.Enabled = False
        Button14.Enabled = False
        Button15.Enabled = False
        Button17.Enabled = False
        Button18.Enabled = False
        Button19.Enabled = False


    End Sub


    ''' <summary>
    ''' Re-enables controls group by group from the NModule flags; a flag counts only when it equals
    ''' exactly 1. Groups can overlap: for example, Button10 is switched on by either NModule(2) or
    ''' NModule(3). Nothing here disables a control, so a control already enabled stays enabled;
    ''' calling Button_Assign1 first gives a state driven only by these flags.
    ''' </summary>
    Public Sub Button_Assign2()
        On Error Resume Next

        If NModule(0) = 1 Then
            Button1.Enabled = True
            Button2.Enabled = True
            Button3.Enabled = True
            Dim j As Integer
            ' This group is indices 0 to 22 plus 28 and 29. Indices 23 to 26 and 35 to 37 belong
            ' to NModule(1), indices 27, 38 and 39 to NModule(2), and indices 30 and 40 to
            ' NModule(3). No branch enables indices 31 to 34.
            For j = 0 To 22
                ToolButtons(j).Enabled = True
            Next j
            ToolButtons(28).Enabled = True
            ToolButtons(29).Enabled = True
        End If

        If NModule(1) = 1 Then
            Button4.Enabled = True
            Button5.Enabled = True
            Button7.Enabled = True
            Button8.Enabled = True
            Dim j As Integer
            For j = 23 To 26
                ToolButtons(j).Enabled = True
            Next j
            For j = 35 To 37
                ToolButtons(j).Enabled = True
            Next j
        End If

        If NModule(2) = 1 Then
            Button10.Enabled = True
            Button11.Enabled = True
            Button6.Enabled = True
            Button9.Enabled = True
            ToolButtons(27).Enabled = True
            ToolButtons(38).Enabled = True
            ToolButtons(39).Enabled = True

        End If

        If NModule(3) = 1 Then
            Button10.Enabled = True
            Button12.Enabled = True
            Button13.Enabled = True
            Button14.Enabled = True
            Button15.Enabled = True
            Button17.Enabled = True
            Button18.Enabled = True
            Button19.Enabled = True
            ToolButtons(30).Enabled = True
            ToolButtons(40).Enabled = True
        End If
        ' This check comes last, so in trial mode ToolButtons 2 and 3 stay off even after the
        ' NModule(0) branch has enabled them.
        If TrialOn = True Then
            ToolButtons(2).Enabled = False
            ToolButtons(3).Enabled = False
        End If


    End Sub


    ''' <summary>
    ''' Opens a video page in the default browser. On Error GoTo L0 sends any exception from
    ''' Process.Start to the empty label, so a failed launch shows no message; the four handlers
    ''' below work the same way.
    ''' </summary>
    Private Sub ToolStripSeepageVideo_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripSeepageVideo.Click
        On Error GoTo L0
        Dim dummy = System.Diagnostics.Process.Start("https://youtu.be/4sYd73GV-8E")
L0:
    End Sub

    Private Sub ToolStripReinforcedSlopeVideo_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripReinforcedSlopeVideo.Click
        On Error GoTo L0
        Dim dummy = System.Diagnostics.Process.Start("https://youtu.be/Y1KHkDaUxtM")
L0:
    End Sub

    Private Sub ToolStripResistingPileVideo_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripResistingPileVideo.Click
        On Error GoTo L0
        Dim dummy = System.Diagnostics.Process.Start("https://youtu.be/o0cfpLxnXw0")
L0:
    End Sub

    Private Sub ToolStripFreezingVideo_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripFreezingVideo.Click
        On Error GoTo L0
        Dim dummy = System.Diagnostics.Process.Start("https://youtu.be/Emtqr1sy7Vs")
L0:
    End Sub

    Private Sub ToolStripTunnelVideo_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripTunnelVideo.Click
        On Error GoTo L0
        Dim dummy = System.Diagnostics.Process.Start("https://youtu.be/HB_AqsxI7s0")
L0:
    End Sub

    ''' <summary>
    ''' ShowDialog blocks this window until Min_Max_Force is closed.
    ''' </summary>
    Private Sub Force_Label_Click(sender As System.Object, e As System.EventArgs) Handles Force_Label.Click
        Min_Max_Force.ShowDialog()
    End Sub

    ''' <summary>
    ''' Toggles the Orth flag; the button colour mirrors it, SteelBlue for on and LightGray for off.
    ''' </summary>
    Private Sub Button16_Click_3(sender As System.Object, e As System.EventArgs) Handles Button16.Click
        If Orth = True Then
            Orth = False
            Button16.BackColor = Color.LightGray
        Else
            Orth = True
            Button16.BackColor = Color.SteelBlue
        End If
    End Sub


    ''' <summary>
    ''' Flow_Main5 runs only when Control(3) is non-zero; a zero shows a message and returns.
    ''' </summary>
    Private Sub Button19_Click_1(sender As System.Object, e As System.EventArgs) Handles Button19.Click
        If Control(3) = 0 Then
            MsgBox("这不是降水直立面分析的問题")
            Exit Sub
        End If

        Flow_Main5()

    End Sub

    ''' <summary>
    ''' Uses the same guard pattern, this time on Control2(15), before Dewatering_Overview_Main.
    ''' </summary>
    Private Sub Button18_Click_2(sender As System.Object, e As System.EventArgs) Handles Button18.Click
        If Control2(15) = 0 Then
            MsgBox("这不是降水俯视分析的問题")
            Exit Sub
        End If

        Call Dewatering_Overview_Main()

    End Sub

    ''' <summary>
    ''' A Control(10) of 0 stops with the no-pile message. Otherwise Control(20) is set to 16 before
    ''' Pile_Supported_Embankment, the same value the pile-supported embankment menu item sets.
    ''' </summary>
    Private Sub Button17_Click_2(sender As System.Object, e As System.EventArgs) Handles Button17.Click
        If Control(10) = 0 Then
            MsgBox("No pile is found")
            Exit Sub
        End If

        Control(20) = 16

        Pile_Supported_Embankment()


    End Sub

    ''' <summary>
    ''' Each timer tick calls Key1, so it runs repeatedly for as long as Timer1 is enabled.
    ''' </summary>
    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick
        Key1()
    End Sub

    ''' <summary>
    ''' Zooms the view about its centre by moving each edge 5% of the current span. For example, X0
    ''' = 0 and X1 = 1000 give w = 50: a forward wheel turn (Delta &gt; 0) yields 50 and 950, and a
    ''' backward turn yields -50 and 1050. CInt rounds half-way values to the nearest even integer.
    ''' </summary>
    Private Sub VSMain_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
        Dim w As Single
        Dim h As Single
        w = CSng((X1 - X0) * 0.05)
        h = CSng((Y1 - Y0) * 0.05)

        If e.Delta > 0 Then
            X0 = CInt(X0 + w)
            X1 = CInt(X1 - w)

            Y0 = CInt(Y0 + h)
            Y1 = CInt(Y1 - h)

        Else
            X0 = CInt(X0 - w)
            X1 = CInt(X1 + w)

            Y0 = CInt(Y0 - h)
            Y1 = CInt(Y1 + h)

        End If

        ' The scale is recomputed from the new bounds before the ruler and drawing are refreshed.
        ' Only afterwards are the bounds copied into X00, X11, Y00 and Y11.
        ScaleFinder()
        RulerDraw()
        Arrange3()
        X00 = X0
        X11 = X1
        Y00 = Y0
        Y11 = Y1
    End Sub

    Private Sub ToolStripButton15_WaterPressure(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton15.Click
        ' FEM2D applies the water pressures only while the caption reads "Water Press. On".
        If ToolStripButton15.Text = "Water Press. On" Then ToolStripButton15.Text = "Water Press. Off" Else ToolStripButton15.Text = "Water Press. On"
    End Sub
    Private Sub ToolStripButton1_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton1.Click
        frmImageTrace.Show()
    End Sub

    ''' <summary>
    ''' Control(11) serves as the line count (the stage code copies that many LineInfo rows), so a
    ''' zero stops the export with a message.
    ''' </summary>
    Private Sub ToolStripButton3_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton3.Click
        If Control(11) = 0 Then
            MsgBox("No line to output")
            Exit Sub
        End If
        STABLFileExport()
    End Sub

    ''' <summary>
    ''' Flags ButtonColorCode(1) and repaints the buttons through ButtonCol. FileType 2 and LineType
    ''' 0 are set before OpenFilePro1 runs, so they already hold the STABL input choice when it
    ''' starts.
    ''' </summary>
    Private Sub OpenStablFile_Click(sender As System.Object, e As System.EventArgs) Handles OpenStablFile.Click
        ButtonColorCode(1) = 1
        PanelP.Cursor = Cursors.Arrow
        ButtonCol()
        FileType = 2  'Stbl5 Input File
        LineType = 0
        OpenFilePro1()

    End Sub

    Private Sub ToolStripButton2_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton2.Click
        Call PileArray.ShowDialog()
    End Sub

    Private Sub ToolStripButton4_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton4.Click
        Boundary_Lines()
    End Sub

    ''' <summary>
    ''' Arms a drawing tool for PanelP: a cross cursor, ButtonColorCode(10) flagged, and LineType
    ''' 29.
    ''' </summary>
    Private Sub ToolStripButton5_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton5.Click
        ButtonColorCode(10) = 1
        PanelP.Cursor = Cursors.Cross
        ButtonCol()

        LineType = 29
    End Sub

    ''' <summary>
    ''' Sets LineType 30 and shows Label5 with the text typed in ToolStripTextBox1 on a white
    ''' background.
    ''' </summary>
    Private Sub ToolStripButton6_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton6.Click
        LineType = 30

        PanelP.Cursor = Cursors.Arrow
        Label5.Visible = True
        Label5.Enabled = True
        Label5.Text = ToolStripTextBox1.Text
        Label5.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' PolyWriter runs first with the ToolStripComboBox2 index. Element and node data are then
    ''' read, renumbered, given materials and drawn, in that order, since each step works on the
    ''' data the previous one left.
    ''' </summary>
    Private Sub ToolStripComboBox1_SelectedIndexChanged(sender As System.Object, e As System.EventArgs)
        PolyWriter(ToolStripComboBox2.SelectedIndex, 9, 10)
        ReadEleFile()
        ReadNodeFile()
        Renumber_Element()
        ElementMaterial()
        MeshDraw()
    End Sub

    ''' <summary>
    ''' Shows the wait cursor around both FEM2DReport and the modal report. strReport is set after
    ''' the report is built and before frmReport opens.
    ''' </summary>
    Private Sub ToolStripButton7_Click(sender As System.Object, e As System.EventArgs)

        Me.Cursor = Cursors.WaitCursor

        FEM2DReport()
        strReport = "SlopeReport"

        frmReport.ShowDialog()

        Me.Cursor = Cursors.Arrow

    End Sub

    Private Sub ToolStripButton8_Click(sender As System.Object, e As System.EventArgs)
        DEFORMDRAW(0)
    End Sub

    ''' <summary>
    ''' Follows the same steps as the handler above, but with strReport set to "FEM2DReport".
    ''' </summary>
    Private Sub ToolStripButton9_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton9.Click
        Me.Cursor = Cursors.WaitCursor

        FEM2DReport()
        strReport = "FEM2DReport"

        frmReport.ShowDialog()

        Me.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Runs one staged finite element step. The set-up routines from POREP to RELEAS come first,
    ''' loads are rebuilt only when needed, and then ASSEMB, GELIMBS and STREPS run before the
    ''' deformed mesh is drawn.
    ''' </summary>
    Private Sub ToolStripButton7_Click_2(sender As System.Object, e As System.EventArgs)
        POREP()
        ElementMaterial()
        MeshDraw()
        ElementSearch()
        WalltoSoil()
        RELEAS()
        ' Compares column 3 of the current and previous stage rows, so IStage must be at least 1
        ' for the previous row to exist. A change of more than 0.1 either way, such as 5.0 to 5.2,
        ' clears NLODP and NBODY and rebuilds loads through DistributeLoad(1) and LOADPS; a change
        ' from 5.0 to 5.05 keeps the old loads.
        If Math.Abs(Stage(IStage, 3) - Stage(IStage - 1, 3)) > 0.1 Then
            DistributeLoad(1)
            NLODP = 0
            NBODY = 0
            LOADPS()

        End If
        ASSEMB()
        GELIMBS()
        STREPS()

        ' StoreDisplace gets False only for a stage after the first while StageON is True; the
        ' first stage, or StageON False, passes True.
        If IStage > 1 And StageON = True Then
            StoreDisplace(False)
        Else
            StoreDisplace(True)
        End If


        DEFORMDRAW(0)

    End Sub

    ''' <summary>
    ''' Starts a discharge line with LineType 21 and LineStatus 1. It hides the two end markers and
    ''' the line, sets all three purple for when they are next shown, and disables its own button.
    ''' </summary>
    Private Sub ToolStripButton10_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton10.Click
        LineType = 21
        LineStatus = 1

        Dischargeend(0).Visible = False
        Dischargeend(1).Visible = False
        DischargeLine.Visible = False
        DischargeLine.BorderColor = Color.Purple
        Dischargeend(0).BackColor = Color.Purple
        Dischargeend(1).BackColor = Color.Purple
        ToolStripButton10.Enabled = False

        PanelP.Cursor = Cursors.Cross



    End Sub

    ''' <summary>
    ''' Arms selection with LineType 25; ActiveOn picks the variant, here 1, as in
    ''' ToolStripButton13.
    ''' </summary>
    Private Sub ToolStripButton7_Click_3(sender As System.Object, e As System.EventArgs)
        PanelP.Cursor = Cursors.Cross
        ButtonCol()

        Label5.Visible = False

        LineType = 25
        ActiveOn = 1

    End Sub

    ''' <summary>
    ''' Toggles ResetOn by comparing the caption with a fixed string. If the designer caption
    ''' matches neither string, the first click takes the else branch and sets ResetOn to False.
    ''' </summary>
    Private Sub ToolStripButton12_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton12.Click
        If ToolStripButton12.Text = "累计位移" Then
            ToolStripButton12.Text = "位移归零"
            ResetOn = True
        Else
            ToolStripButton12.Text = "累计位移"
            ResetOn = False
        End If
    End Sub

    ''' <summary>
    ''' Sets up the same selection tool, but with ActiveOn 2.
    ''' </summary>
    Private Sub ToolStripButton14_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton14.Click

        PanelP.Cursor = Cursors.Cross
        ButtonCol()

        Label5.Visible = False

        LineType = 25
        ActiveOn = 2
    End Sub

    Private Sub ToolStripButton13_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton13.Click
        PanelP.Cursor = Cursors.Cross
        ButtonCol()

        Label5.Visible = False

        LineType = 25
        ActiveOn = 1
    End Sub

    ''' <summary>
    ''' Sets Control(20) to 29 before either path. NCRIT, chosen in ToolStripComboBox7, then
    ''' decides: 0 or 5 runs FEM2D_MAIN4 at once, and any other value opens frmFEMCal with its
    ''' Button1 enabled.
    ''' </summary>
    Private Sub ToolStripButton8_Click_1(sender As System.Object, e As System.EventArgs) Handles ToolStripButton8.Click


        Control(20) = 29

        If NCRIT = 0 Or NCRIT = 5 Then
            FEM2D_MAIN4()
        Else
            frmFEMCal.Button1.Enabled = True
            frmFEMCal.Show()
        End If
    End Sub

    Private Sub ToolStripButton7_Click_1(sender As System.Object, e As System.EventArgs)
        FILLCELL3(2)
    End Sub

    ''' <summary>
    ''' Picks the FEMInitial2 arguments. Only when Control(10) is above 0 and the user answers Yes
    ''' (6) is PileOn True and (9, 10) passed; every other case passes (27, 9) with PileOn False.
    ''' </summary>
    Private Sub ToolStripComboBox2_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ToolStripComboBox2.SelectedIndexChanged
        Dim AnswerI As Integer

        If Control(10) > 0 Then
            AnswerI = MsgBox("Do you want to include piles?", 4, "FEM")

            If AnswerI = 6 Then
                PileOn = True
                FEMInitial2(ToolStripComboBox2.SelectedIndex, 9, 10)
            Else
                PileOn = False
                FEMInitial2(ToolStripComboBox2.SelectedIndex, 27, 9)
            End If
        Else
            PileOn = False
            FEMInitial2(ToolStripComboBox2.SelectedIndex, 27, 9)
        End If
    End Sub

    ''' <summary>
    ''' Closes frmAnalysis, clears and relabels, sets PageNo to 3 and refills the flow cells before
    ''' drawing the result picked by index; case 5 overrides PageNo to 2. Indices 6 to 8 pass 1 to 3
    ''' to FILLCELL3 and indices 9 to 16 pass 5 to 12, so 4 is never passed from here. An index of
    ''' -1 or above 16 draws nothing after the reset.
    ''' </summary>
    Private Sub ToolStripComboBox1_SelectedIndexChanged1(sender As System.Object, e As System.EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
        frmAnalysis.Close()
        Clear()
        ReLabel()
        PageNo = 3
        FlowCell0Fill2()


        Select Case ToolStripComboBox1.SelectedIndex
            Case 0
                MeshDraw()
            Case 1
                DEFORMDRAW(0)
            Case 2
                FILLCELL5(0)

            Case 3
                FILLCELL5(1)

            Case 4
                FILLCELL5(2)

            Case 5
                PageNo = 2
                MValue(2)
                ContourDraw6(2, 2)

            Case 6
                FILLCELL3(1)
            Case 7
                FILLCELL3(2)
            Case 8
                FILLCELL3(3)
            Case 9
                FILLCELL3(5)
            Case 10
                FILLCELL3(6)
            Case 11
                FILLCELL3(7)
            Case 12
                FILLCELL3(8)
            Case 13
                FILLCELL3(9)
            Case 14
                FILLCELL3(10)
            Case 15
                FILLCELL3(11)
            Case 16
                FILLCELL3(12)

        End Select
    End Sub




    Private Sub CurveLine_Click(sender As System.Object, e As System.EventArgs) Handles CurveLine.Click

        frmLineGenerator.ShowDialog()

    End Sub

    ''' <summary>
    ''' Flips a stored display setting: column 4 of row 0 in the license table becomes 1 when it was
    ''' 0, and 0 for any other value. The new value is written back to the database, and then the
    ''' picture layout and scale are redone.
    ''' </summary>
    Private Sub ToolStripButton7_Click_4(sender As System.Object, e As System.EventArgs) Handles ToolStripButton7.Click
        Dim ICommand As System.Data.OleDb.OleDbCommandBuilder
        Dim NPicture As Integer
        Dim NScale2 As Integer
        Dim TwoScale As Boolean
        NScale2 = dsLicense.Tables(dbName).Rows(0)(4)
        NPicture = dsLicense.Tables(dbName).Rows(1)(4)    'Rows(1)(4) = Not used yet
        If NScale2 = 0 Then
            NScale2 = 1
        Else
            NScale2 = 0
        End If

        ' OleDbCommandBuilder generates the update command for daLicense. It must exist before
        ' Update, because the adapter needs that command to save the changed row.
        ICommand = New System.Data.OleDb.OleDbCommandBuilder(daLicense)
        dsLicense.Tables(dbName).Rows(0)(4) = NScale2

        daLicense.Update(dsLicense, dbName)

        ' NScale is set to 0 between PicturesDimensions and ScaleFinder; the ruler and drawing are
        ' then refreshed with Arrange.
        PicturesDimensions(NScale2, NPicture)
        NScale = 0
        ScaleFinder()
        RulerDraw()
        Arrange()

    End Sub


    ''' <summary>
    ''' Sets up the same selection tool, but with ActiveOn 6.
    ''' </summary>
    Private Sub ToolStripButton11_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton11.Click
        PanelP.Cursor = Cursors.Cross
        ButtonCol()

        Label5.Visible = False

        LineType = 25
        ActiveOn = 6
    End Sub

    Private Sub CircularFailureToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles CircularFailureToolStripMenuItem.Click
        frmAnalysis.Show()
    End Sub

    Private Sub TranslationalFailureToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles TranslationalFailureToolStripMenuItem.Click
        frmAnalysis.Show()
    End Sub

    ''' <summary>
    ''' Ticks CheckBox5 before showing frmAnalysis; the retaining pile item below ticks CheckBox3
    ''' and CheckBox4 instead.
    ''' </summary>
    Private Sub SlopeUnderSeepageToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SlopeUnderSeepageToolStripMenuItem.Click
        frmAnalysis.CheckBox5.Checked = True
        frmAnalysis.Show()
    End Sub

    Private Sub SoilNailingToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles SoilNailingToolStripMenuItem.Click
        frmAnalysis.Show()
    End Sub

    Private Sub ReinforcedSlopeToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ReinforcedSlopeToolStripMenuItem.Click
        frmAnalysis.Show()
    End Sub

    Private Sub RetainingPileToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles RetainingPileToolStripMenuItem.Click
        frmAnalysis.CheckBox3.Checked = True
        frmAnalysis.CheckBox4.Checked = True
        frmAnalysis.Show()
    End Sub

    Private Sub UnreinforcedWallToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles UnreinforcedWallToolStripMenuItem.Click

        MSE1_1()

    End Sub

    Private Sub MSEWallToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles MSEWallToolStripMenuItem.Click
        MSE1()
    End Sub

    Private Sub GravityWallToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles GravityWallToolStripMenuItem.Click
        frmGravityWall.ShowDialog()
    End Sub

    Private Sub FreezingConstructionToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles FreezingConstructionToolStripMenuItem.Click

        Control(20) = 8
        IFlow = 0
        Freezing_Main()
    End Sub

    ''' <summary>
    ''' Runs the same confirm, DataCheck2, SearchShoring and Shore steps as Button11_Click.
    ''' </summary>
    Private Sub ShoringDesignToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ShoringDesignToolStripMenuItem.Click

        If Control(20) <> 9 Then
            Dim Answer2 As Integer
            Answer2 = MsgBox("Is this for shoring design?", 4, "Warning")
            If Answer2 <> 6 Then
                Exit Sub
            End If
        End If
        'Retaining Wall Downward
        DataCheck2()
        If ErInfo = 1 Then
            MsgBox("Please correct error(s)")
            Exit Sub
        End If


        Dim Nsection As Integer
        Call Shoring.SearchShoring(Nsection)
        If Nsection = 0 Then
            MsgBox("No retaining wall")
            Exit Sub
        End If
        Control2(6) = 1
        Shoring.NWallSection = Nsection
        Shore.Show()
    End Sub

    ''' <summary>
    ''' Asks for confirmation unless Control(20) is 10. It then opens frmTunnelCals only when
    ''' Control(10) exceeds 10; a value of 10 or less shows the set-up message.
    ''' </summary>
    Private Sub TunnelLiningDesignToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles TunnelLiningDesignToolStripMenuItem.Click

        If Control(20) <> 10 Then
            Dim Answer3 As Integer
            Answer3 = MsgBox("Is this for tunnel lining design?", 4, "Warning")
            If Answer3 <> 6 Then
                Exit Sub
            End If
        End If

        If Control(10) > 10 Then
            frmTunnelCals.Show()
        Else
            MsgBox("Please set up tunnel cross section first")

        End If
    End Sub

    ''' <summary>
    ''' ReDim without Preserve replaces FlowCell, FlowCell2, Flowcell4 and ContourLine with fresh
    ''' arrays holding default values, so nothing from an earlier flow run carries over. Flowcell4
    ''' alone is 1617 by 1617 by 2 elements. IFlow, ISeep and NET are set before Flow_Main(2) runs
    ''' under a wait cursor.
    ''' </summary>
    Private Sub PhreaticLineAnalysisToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles PhreaticLineAnalysisToolStripMenuItem.Click
        ReDim FlowCell(203, 203, 6)
        ReDim FlowCell2(53, 53)
        ReDim Flowcell4(1616, 1616, 1)
        ReDim ContourLine(10000, 1)
        Me.Cursor = Cursors.WaitCursor
        IFlow = 1
        ISeep = 3
        NET = 6000
        Flow_Main(2)
        Me.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Creates the same fresh arrays, sets Control(20) to 12 and IFlow to 1, then calls
    ''' Flow_Main2(2). ISeep and NET are not set here and keep whatever values they already hold.
    ''' </summary>
    Private Sub UnconfinedSurfaceSeepageToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles UnconfinedSurfaceSeepageToolStripMenuItem.Click
        ReDim FlowCell(203, 203, 6)
        ReDim FlowCell2(53, 53)
        ReDim Flowcell4(1616, 1616, 1)
        ReDim ContourLine(10000, 1)
        Control(20) = 12
        IFlow = 1
        Flow_Main2(2)

    End Sub


    ''' <summary>
    ''' Does the same reset, with Control(20) 13, IFlow 3, NET 6000 and ISeep 3, before
    ''' Flow_Main(2).
    ''' </summary>
    Private Sub ConfinedSurfaceSeepageToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ConfinedSurfaceSeepageToolStripMenuItem.Click
        ReDim FlowCell(203, 203, 6)
        ReDim FlowCell2(53, 53)
        ReDim Flowcell4(1616, 1616, 1)
        ReDim ContourLine(10000, 1)
        Control(20) = 13
        IFlow = 3
        NET = 6000
        ISeep = 3
        Flow_Main(2)

    End Sub

    Private Sub PileSupportedEmbankmentToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles PileSupportedEmbankmentToolStripMenuItem.Click
        Control(20) = 16
        Pile_Supported_Embankment()
    End Sub

    ''' <summary>
    ''' Toggles AutoConnect, using the same colour scheme as the Orth button.
    ''' </summary>
    Private Sub Button20_Click_1(sender As System.Object, e As System.EventArgs) Handles Button20.Click
        If AutoConnect = True Then
            AutoConnect = False
            Button20.BackColor = Color.LightGray
        Else
            AutoConnect = True
            Button20.BackColor = Color.SteelBlue
        End If
    End Sub

    ''' <summary>
    ''' Starts a fresh selection (NewSelection True, LineType 25), the same set-up as
    ''' ToolStripButton17.
    ''' </summary>
    Private Sub ToolStripSelection_Click(sender As System.Object, e As System.EventArgs)
        ButtonColorCode(4) = 1
        PanelP.Cursor = Cursors.Cross
        ButtonCol()

        Label5.Visible = False

        NewSelection = True
        LineType = 25
    End Sub

    ''' <summary>
    ''' Opens the video page for the selected index 0 to 16; any other index does nothing, and any
    ''' exception from Process.Start jumps to L0.
    ''' </summary>
    Private Sub ToolStripComboBox4_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ToolStripComboBox4.SelectedIndexChanged
        On Error GoTo L0
        Select Case ToolStripComboBox4.SelectedIndex
            Case 0
                Dim dummy = System.Diagnostics.Process.Start("http://v.qq.com/x/page/n085366fwf3.html")
                'VisualSlope.MSE.ShoringModule 1: Initial Below Ground Level
            Case 1
                Dim dummy = System.Diagnostics.Process.Start("http://v.qq.com/x/page/y0853a5wd5t.html")
                'VisualSlope.MSE.ShoringModule 2: Modifing Walls
            Case 2
                Dim dummy = System.Diagnostics.Process.Start("http://v.qq.com/x/page/h0853xlwrf2.html")
                'VisualSlope.MSE.ShoringModule 3: Deep Walls
            Case 3
                Dim dummy = System.Diagnostics.Process.Start("http://v.qq.com/page/o/0/7/o0191mbwh07.html")
                'VisualSlope.MSE.ShoringModule 4: Assigning Bracings / Walls 
            Case 4
                Dim dummy = System.Diagnostics.Process.Start("http://v.qq.com/x/page/n0853llt7gn.html")
                'VisualSlope.MSE.ShoringModule 5: Bracing / Wall Inserting
            Case 5
                Dim dummy = System.Diagnostics.Process.Start("http://v.qq.com/x/page/f0853v8leib.html")
                'VisualSlope.MSE.ShoringModule 6: Soil Searching
            Case 6
                Dim dummy = System.Diagnostics.Process.Start("http://v.qq.com/x/page/k0815d87ydp.html")
                'VisualSlope.MSE.ShoringModule 7: Searching Parameters Setting
            Case 7
                Dim dummy = System.Diagnostics.Process.Start("http://v.qq.com/page/b/9/4/b0191epyh94.html")
                'VisualSlope.MSE.ShoringModule 8: Resistance
            Case 8
                Dim dummy = System.Diagnostics.Process.Start("http://v.qq.com/x/page/c06850tkoav.html")
                'VisualSlope.MSE.ShoringModule 9: Rigid Soil, Modifying Soil and Wall Type
            Case 9
                Dim dummy = System.Diagnostics.Process.Start("http://v.qq.com/page/a/6/7/a0191y2ql67.html")
                'VisualSlope.MSE.ShoringModule 10: Original Modulus Assigning
            Case 10
                Dim dummy = System.Diagnostics.Process.Start("http://v.qq.com/page/o/w/7/o01915f6yw7.html")
                'VisualSlope.MSE.ShoringModule 11: Recalculate Modulus
            Case 11
                Dim dummy = System.Diagnostics.Process.Start("http://v.qq.com/page/z/c/w/z01917rt3cw.html")
                'VisualSlope.MSE.ShoringModule 12: Einput Employment
            Case 12
                Dim dummy = System.Diagnostics.Process.Start("http://v.qq.com/page/t/g/q/t019164fagq.html")
                'VisualSlope.MSE.ShoringModule 13: Einput Modifying
            Case 13
                Dim dummy = System.Diagnostics.Process.Start("http://v.qq.com/page/x/t/d/x0192scyptd.html")
                'VisualSlope.MSE.ShoringModule 14: Groundwater Level Modifying
            Case 14
                Dim dummy = System.Diagnostics.Process.Start("http://v.qq.com/x/page/p08154roggl.html")
                'VisualSlope.MSE.ShoringModule 15: Searching and Apply
            Case 15
                Dim dummy = System.Diagnostics.Process.Start("http://v.qq.com/page/c/r/c/c01922mhkrc.html")
                'VisualSlope.MSE.ShoringModule 16: Review of Structure Critical State
            Case 16
                Dim dummy = System.Diagnostics.Process.Start("http://v.qq.com/x/page/s085364ji53.html")
                'VisualSlope.MSE.ShoringModule 17: Group Searching

        End Select
L0:
    End Sub

    ''' <summary>
    ''' Saves the current lines as a new stage after a Yes answer. StageLineinfo is allocated only
    ''' while RedimOn is False. Stage n, counting from 1, occupies rows (n - 1) * Control(11) to n *
    ''' Control(11) - 1, with seven columns each.
    ''' </summary>
    Private Sub ToolStripButton15_Click(sender As System.Object, e As System.EventArgs)

        Dim AnswerB As Integer
        Dim I1 As Integer
        Dim IStart As Integer
        Dim J1 As Integer
        AnswerB = MsgBox("Do you want to set this stage", 4, "Stage")
        If AnswerB = 6 Then
        Else
            Exit Sub
        End If
        ' The buffer holds 2001 rows, the most a project file's stages are read back into, so a
        ' stage that would not fit is refused below before it is counted.
        If RedimOn = True Then

        Else
            ReDim StageLineinfo(2000, 6)

            RedimOn = True
        End If

        ' Checks the new block's last row before the stage is counted. With Control(11) = 10 lines
        ' and 3 stages stored, the new block is rows 30 to 39, and 39 fits under 2000; with 200
        ' stages stored, the last row would be 2009 and the stage is refused.
        If Control2(21) * Control(11) + Control(11) - 1 > UBound(StageLineinfo, 1) Then
            MsgBox("No room for another stage.", MsgBoxStyle.OkOnly, "Stage")
            Exit Sub
        End If

        Control2(21) += 1

        ' Str puts a leading space before a positive number, so the item text has two spaces
        ' between "Stage" and the number.
        ToolStripComboBox5.Items.Add("Stage " + Str(Control2(21)))


        ' IStart uses the count after the increment, so stage 4 with 10 lines starts at row 30.
        IStart = (Control2(21) - 1) * Control(11)
        For I1 = 0 To Control(11) - 1
            For J1 = 0 To 6
                StageLineinfo(IStart + I1, J1) = LineInfo(I1, J1)
            Next J1
        Next I1
    End Sub

    ''' <summary>
    ''' Loads the chosen stage's block back into LineInfo and redraws. Index k reads rows from k *
    ''' Control(11) onward, so it relies on Control(11) matching the line count used when the stage
    ''' was saved.
    ''' </summary>
    Private Sub ToolStripComboBox5_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ToolStripComboBox5.SelectedIndexChanged
        Dim I1 As Integer
        Dim IStart As Integer
        Dim J1 As Integer

        ' While VSMComboBox5 is True the handler returns at once, so a selection change made under
        ' that flag leaves LineInfo and CurrentStage untouched.
        If VSMComboBox5 = True Then
            Exit Sub
        End If
        CurrentStage = ToolStripComboBox5.SelectedIndex

        IStart = CurrentStage * Control(11)
        For I1 = 0 To Control(11) - 1
            For J1 = 0 To 6
                LineInfo(I1, J1) = StageLineinfo(IStart + I1, J1)
            Next J1
        Next I1
        Arrange()


    End Sub

    ''' <summary>
    ''' Deletes all stages after a Yes answer: the count and combo list are cleared and
    ''' StageLineinfo shrinks to one element. Setting RedimOn to False makes the next saved stage
    ''' reallocate 2001 rows.
    ''' </summary>
    Private Sub ToolStripButton16_Click(sender As System.Object, e As System.EventArgs)
        Dim AnswerB As Integer

        AnswerB = MsgBox("Are you sure to delete all stages?", 4, "Stage")

        If AnswerB = 6 Then

        Else
            Exit Sub
        End If

        Control2(21) = 0
        ToolStripComboBox5.Items.Clear()
        ReDim StageLineinfo(0, 0)
        RedimOn = False
    End Sub

    Private Sub ToolStripButton17_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripButton17.Click
        ButtonColorCode(4) = 1
        PanelP.Cursor = Cursors.Cross
        ButtonCol()

        Label5.Visible = False

        NewSelection = True
        LineType = 25
    End Sub

    ''' <summary>
    ''' Dispatches the stage action chosen by index; indices outside 0 to 4 do nothing.
    ''' </summary>
    Private Sub ToolStripComboBox6_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ToolStripComboBox6.SelectedIndexChanged

        Select Case ToolStripComboBox6.SelectedIndex
            Case 0
                Call Add_Next_Stage()
            Case 1
                Call Save_Change_Stage()
            Case 2
                Call Insert_This_Stage()
            Case 3
                Call Delete_This_Stage()
            Case 4
                Call Delete_All_Stages()
        End Select
    End Sub

    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click

        frmRainfall.Show()

    End Sub

    Private Sub ToolStripButton16_Click_1(sender As System.Object, e As System.EventArgs) Handles ToolStripButton16.Click
        frmDewatering.Show()
    End Sub

    ''' <summary>
    ''' Calls GetKeyLocation1 before reading NetWorkAccount into the message, which shows that
    ''' number followed by "C".
    ''' </summary>
    Private Sub Button21_Click_1(sender As System.Object, e As System.EventArgs) Handles Button21.Click
        Dim S0 As String
        GetKeyLocation1()
        S0 = "如果你已經租用Visual Slope,請將你的電腦號: " + Str(NetWorkAccount) + "C"
        S0 = S0 + " 電郵給:info@support.example 以獲得開通碼。 如果你還沒有購買或租用"
        S0 = S0 + "Visual Slope, 你也可以電郵我們以獲取試用碼。"
        MsgBox(S0)
    End Sub

    ''' <summary>
    ''' Stores the selected index directly in NCRIT, which ToolStripButton8_Click_1 branches on.
    ''' </summary>
    Private Sub ToolStripComboBox7_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles ToolStripComboBox7.SelectedIndexChanged
        NCRIT = ToolStripComboBox7.SelectedIndex
    End Sub

End Class
