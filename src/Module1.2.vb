' Resets the shared module state to a blank project, clears the undo history, and starts opening a
' project file. Initialization sets basic values, zeroes the tables for geometry, materials,
' loads, ties and reinforcement forces, hides the shapes and labels drawn on the main form, and
' sets colour palettes according to PanelColor. It then shrinks the analysis arrays and calls the
' cleanup routines. UndoInitial sets the undo counters to -1 and zeroes five snapshot slots.
' OpenFilePro1 asks about unsaved changes, sets the dialog filter from FileType, stores the chosen
' path in FileName, and passes control to OpenFilePro2 and then StoreFileName.
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Math
Imports Region = Microsoft.VisualBasic.PowerPacks.RectangleShape
Partial Module Module1
    'This portion of the module contains most of the declaration of variables and arrays
    'Basic Information

    Public Sub Initialization()
        ' Any statement that fails is skipped and the routine carries on. A failing index or
        ' control therefore leaves that one item unchanged instead of stopping the whole reset.
        On Error Resume Next
        ' ProgramName has to be set before it is copied into the main form's caption a few lines
        ' below.
        ProgramName = "Visual Slope V7"
        Call GetUserName()

        'gueset value for the basic information
        VSMain.Text = ProgramName
        ' The counters go back to zero before their tables are emptied, so no routine sees
        ' leftover rows as live entries.
        LineNumber = 0 'number of lines
        LineStatus = 1 'one line
        LoadNumber = 0
        TieNumber = 0
        FEM2DOn = False
        ImageTraceOn = False
        ' Multiplying degrees by Rd gives radians, for example 30 * 0.017453292 ≈ 0.5236.
        Rd = 0.017453292 'pi/180
        Tol = 0.001 'for position calculation
        JobID(0) = ""
        JobID(1) = ""


        Units(0) = "m" 'm
        Units(1) = "kn" 'kn
        X00 = 0
        X11 = 200
        Y00 = 0
        Y11 = 100
        WNG(0) = 10
        WNG(1) = 9.8

        ' Units(9) holds the number of decimal places as text and is not cleared here. A value
        ' from an earlier project survives, and only an empty entry falls back to "2".
        If Units(9) = "" Then
            Units(9) = "2"
        End If

        ' The display format is built by adding one "0" per decimal place. With Units(9) = "2" the
        ' loop runs twice and gives "#0.00". A "0" or non-numeric entry makes Val return 0, so the
        ' loop does not run and the format stays "#0.".
        DecimalNumber = "#0."
        For i = 1 To CInt(Val(Units(9))) Step 1
            DecimalNumber = DecimalNumber & "0"
        Next
        '-------------------------------------------------------
        ReDim StageBracingTable(30, 30, 0)
        '-------------------------------------------------------

        Call Clear()  ' only clear all

        ' Both flag arrays are zeroed over 0 to 30. Single entries such as Control(18),
        ' Control(17), Control(14), Control2(2) and Control2(12) are zeroed again below, next to
        ' the table they go with.
        For ii = 0 To 30
            Control(ii) = 0
        Next ii

        For ii = 0 To 30
            Control2(ii) = 0
        Next ii

        ' Covers up to 301 lines. Each line's data rows are zeroed, and its drawn segment and two
        ' end ovals are hidden so nothing from the previous project stays on screen.
        For i = 0 To 300 Step 1
            For j = 0 To 5 Step 1
                LineInfo(i, j) = 0
            Next

            For j = 0 To 1 Step 1
                LinePoly(i, j) = 0
            Next

            'Line & Ovals (for line connection)
            GeoLine(i).Visible = False
            EndShape1(i).Visible = False
            EndShape2(i).Visible = False
        Next

        'for soil type
        For i = 0 To 100 Step 1
            For j = 0 To 3 Step 1
                LabelInfo(i, j) = 0
            Next
            ' Hidden and also disabled, so an old label can neither be seen nor clicked until it
            ' is placed again.
            VSMain.SoilLabel(i).Visible = False  'soil type
            VSMain.SoilLabel(i).Enabled = False
        Next

        'for remark
        For i = 0 To 30 Step 1
            For j = 0 To 3 Step 1
                RemarkInfo(i, j) = 0
            Next
            ' Remark labels are hidden and disabled in the same way as the soil labels, and their
            ' text is emptied.
            VSMain.RemarkLabel(i).Visible = False 'remarks
            VSMain.RemarkLabel(i).Enabled = False
            Remarks(i) = ""
        Next

        'for soil
        Control(18) = 0
        ' Fifteen soil slots with twenty property columns each. The grid, nail, wall and shoring
        ' tables that follow are cleared the same way, each paired with its name list.
        For i = 0 To 14
            SoilName(i) = ""
            For j = 0 To 19
                SoilProp(i, j) = 0
            Next
        Next

        'for number of total soil types
        Nlabel = 0

        'for grids
        Control(17) = 0
        For i = 0 To 9
            GridName(i) = ""
            For j = 0 To 10
                GridProp(i, j) = 0
            Next
        Next

        'for nails
        Control(14) = 0
        For i = 0 To 4
            NailName(i) = ""
            For j = 0 To 6
                NailProp(i, j) = 0
            Next
        Next

        'for fixed end wall
        Control2(2) = 0
        For i = 0 To 3
            WallName(i) = ""
            For j = 0 To 5
                WallProp(i, j) = 0
            Next
        Next


        'for shoring system
        Control2(12) = 0
        For i = 0 To 5
            ShoringName(i) = ""
            For j = 0 To 4
                ShoringProp(i, j) = 0
            Next
        Next

        ' Only the swatch controls are hidden here. Their colours are assigned further down.
        For i = 0 To 8
            SoilMaterial(i).Visible = False
        Next

        For i = 0 To 2
            GridMaterial(i).Visible = False
        Next

        For i = 0 To 2
            NailMaterial(i).Visible = False
        Next

        For i = 0 To 2
            WallMaterial(i).Visible = False
        Next

        For i = 0 To 2
            ShoringMaterial(i).Visible = False
        Next

        For i = 0 To 4
            Circular(i) = 0
        Next

        For i = 0 To 4
            ShapeX(i).Visible = False
        Next

        ' Ten rows of five values are zeroed, matching the eleven box outlines hidden in the next
        ' loop only by index, not by size.
        For i = 0 To 9
            For ii = 0 To 4
                BlockInfo(i, ii) = 0
            Next
        Next

        For i = 0 To 10
            BoxTop(i).Visible = False
            BoxLeft(i).Visible = False
            BoxRight(i).Visible = False
            BoxBottom(i).Visible = False
        Next

        ' Both two-column point tables are emptied together over the same 301 rows.
        For i = 0 To 300 Step 1
            Fsurface(i, 0) = 0
            Fsurface(i, 1) = 0

            Fsurface1(i, 0) = 0
            Fsurface1(i, 1) = 0
        Next

        'Seismic
        For i = 0 To 2 Step 1
            SeismicInfo(i) = 0
        Next


        For i = 0 To 9 Step 1
            For ii = 0 To 3
                LoadInfo(i, ii) = 0
            Next
        Next

        For i = 0 To 10 Step 1
            LoadTop(i).Visible = False
            LoadLeft(i).Visible = False
            LoadRight(i).Visible = False
        Next

        'tie back
        For i = 0 To 19
            For ii = 0 To 2
                TieInfo(i, ii) = 0
            Next
        Next

        ' These factor tables are filled with 1 instead of 0, so an untouched entry has no effect
        ' when it is used as a multiplier.
        For i = 0 To 15
            PartialF(i) = 1
        Next


        For i = 0 To 3
            For ii = 0 To 15
                WFactors(i, ii) = 1
            Next
        Next

        For i = 0 To 1
            For ii = 0 To 8
                WFs(i, ii) = 1 'For WFs, 1=own weight is included,2=not included
            Next
        Next


        'for Shoring system
        IStage = 0 : NStage = 0 : NSupport = 0 : NSoilLayer = 0 : StageON = False
        ' Default shoring settings for a new project. Unlike the other tables, these start with
        ' non-zero values.
        ShoringTemp(0) = 1
        ShoringTemp(1) = 1 'for wall friction angle (soil/wall interface)
        ShoringTemp(2) = 1 'water table location
        ShoringTemp(3) = 1.5 'FS=1.5
        ShoringTemp(4) = 1 'strip
        ShoringTemp(5) = 1 'grid

        For i = 0 To 200
            Addition(i) = 0
        Next

        'printing

        PDFStatus1 = 0 '1=pdf has been close(stop printing pdf)
        ' Both print flags start at 0, so a new print run begins as neither closed nor finished.
        PDFStatus2 = 0 '1=printing has finished
        '------------------------------------------------------

        For j1 = 0 To 99
            ' The result arrays are zeroed with their full fixed bounds written out. Because
            ' errors are resumed, these bounds and the declared sizes have to agree for every cell
            ' to be cleared.
            For j2 = 0 To 30
                For j3 = 0 To 2
                    GridForce(j1, j2, j3) = 0
                Next j3
            Next j2
        Next j1

        For j1 = 0 To 300
            For j2 = 0 To 40
                For j3 = 0 To 2
                    NailForce(j1, j2, j3) = 0
                Next j3
            Next j2
        Next j1

        For j1 = 0 To 9
            For j2 = 0 To 99
                For j3 = 0 To 3
                    GridRein(j1, j2, j3) = 0
                Next j3
            Next j2
        Next j1

        For j1 = 0 To 9
            For j2 = 0 To 29
                For j3 = 0 To 3
                    NailRein(j1, j2, j3) = 0
                Next j3
            Next j2
        Next j1

        For i = 0 To 200
            FreezingPoint(i).Visible = False
            For ii = 0 To 4
                FreezeInfo(i, ii) = 0
            Next
        Next

        ' The sixteen soil colours are the same whichever panel colour is in use.
        SoilColor(0) = Drawing.Color.LightGreen
        SoilColor(1) = Drawing.Color.LightSalmon
        SoilColor(2) = Drawing.Color.LightSkyBlue
        SoilColor(3) = Drawing.Color.LightPink
        SoilColor(4) = Drawing.Color.HotPink
        SoilColor(5) = Drawing.Color.Fuchsia
        SoilColor(6) = Drawing.Color.DodgerBlue
        SoilColor(7) = Drawing.Color.Yellow
        SoilColor(8) = Drawing.Color.Green
        SoilColor(9) = Drawing.Color.Firebrick
        SoilColor(10) = Drawing.Color.Khaki
        SoilColor(11) = Drawing.Color.Gold
        SoilColor(12) = Drawing.Color.Magenta
        SoilColor(13) = Drawing.Color.Orange
        SoilColor(14) = Drawing.Color.OrangeRed
        SoilColor(15) = Drawing.Color.Beige


        ' The two palettes differ only in GridColor(10), GridColor(9), NailColor(6) and
        ' NailColor(10). The wall and shoring colours are identical in both branches.
        If PanelColor = 0 Then

            GridColor(10) = Drawing.Color.HotPink
            GridColor(9) = Drawing.Color.Fuchsia
            GridColor(8) = Drawing.Color.DodgerBlue
            GridColor(7) = Drawing.Color.Yellow
            GridColor(6) = Drawing.Color.Green
            GridColor(5) = Drawing.Color.Firebrick
            GridColor(4) = Drawing.Color.Khaki
            GridColor(3) = Drawing.Color.Gold
            GridColor(2) = Drawing.Color.Magenta
            GridColor(1) = Drawing.Color.Orange
            GridColor(0) = Drawing.Color.OrangeRed

            NailColor(5) = Drawing.Color.Fuchsia
            NailColor(4) = Drawing.Color.DodgerBlue
            NailColor(3) = Drawing.Color.Yellow
            NailColor(2) = Drawing.Color.Green
            NailColor(1) = Drawing.Color.Firebrick
            NailColor(0) = Drawing.Color.Indigo
            NailColor(6) = Drawing.Color.Gold
            NailColor(7) = Drawing.Color.Magenta
            NailColor(8) = Drawing.Color.Orange
            NailColor(9) = Drawing.Color.OrangeRed
            NailColor(10) = Drawing.Color.LightPink

            WallColor(0) = Drawing.Color.Coral
            WallColor(1) = Drawing.Color.Cyan
            WallColor(2) = Drawing.Color.Chartreuse
            WallColor(3) = Drawing.Color.MediumOrchid
            WallColor(4) = Drawing.Color.MediumSeaGreen
            WallColor(5) = Drawing.Color.MediumVioletRed

            ShoreColor(6) = Drawing.Color.OldLace
            ShoreColor(5) = Drawing.Color.Coral
            ShoreColor(4) = Drawing.Color.Cyan
            ShoreColor(3) = Drawing.Color.Chartreuse
            ShoreColor(2) = Drawing.Color.MediumOrchid
            ShoreColor(1) = Drawing.Color.MediumSeaGreen
            ShoreColor(0) = Drawing.Color.MediumVioletRed

        Else
            GridColor(10) = Drawing.Color.DarkViolet
            GridColor(9) = Drawing.Color.ForestGreen
            GridColor(8) = Drawing.Color.DodgerBlue
            GridColor(7) = Drawing.Color.Yellow
            GridColor(6) = Drawing.Color.Green
            GridColor(5) = Drawing.Color.Firebrick
            GridColor(4) = Drawing.Color.Khaki
            GridColor(3) = Drawing.Color.Gold
            GridColor(2) = Drawing.Color.Magenta
            GridColor(1) = Drawing.Color.Orange
            GridColor(0) = Drawing.Color.OrangeRed

            NailColor(5) = Drawing.Color.Fuchsia
            NailColor(4) = Drawing.Color.DodgerBlue
            NailColor(3) = Drawing.Color.Yellow
            NailColor(2) = Drawing.Color.Green
            NailColor(1) = Drawing.Color.Firebrick
            NailColor(0) = Drawing.Color.Indigo
            NailColor(6) = Drawing.Color.Goldenrod
            NailColor(7) = Drawing.Color.Magenta
            NailColor(8) = Drawing.Color.Orange
            NailColor(9) = Drawing.Color.OrangeRed
            NailColor(10) = Drawing.Color.DeepPink

            WallColor(0) = Drawing.Color.Coral
            WallColor(1) = Drawing.Color.Cyan
            WallColor(2) = Drawing.Color.Chartreuse
            WallColor(3) = Drawing.Color.MediumOrchid
            WallColor(4) = Drawing.Color.MediumSeaGreen
            WallColor(5) = Drawing.Color.MediumVioletRed

            ShoreColor(6) = Drawing.Color.OldLace 'shoringmaterial(6)
            ShoreColor(5) = Drawing.Color.Coral 'shoringmaterial(5)
            ShoreColor(4) = Drawing.Color.Cyan  'shoringmaterial(4)
            ShoreColor(3) = Drawing.Color.Chartreuse 'shoringmaterial(3)
            ShoreColor(2) = Drawing.Color.MediumOrchid 'shoringmaterial(2)
            ShoreColor(1) = Drawing.Color.MediumSeaGreen 'shoringmaterial(1)
            ShoreColor(0) = Drawing.Color.MediumVioletRed 'shoringmaterial(0)
        End If
        '-------------------------------------------------------
        ColorCode(0) = Drawing.Color.Red
        ' The fifteen entries run in order from red (index 0) through yellow and cyan to navy
        ' (index 14), so a higher index gives a cooler colour.
        ColorCode(1) = Drawing.Color.OrangeRed
        ColorCode(2) = Drawing.Color.Tomato
        ColorCode(3) = Drawing.Color.DarkOrange
        ColorCode(4) = Drawing.Color.Orange
        ColorCode(5) = Drawing.Color.Gold
        ColorCode(6) = Drawing.Color.Yellow
        ColorCode(7) = Drawing.Color.GreenYellow
        ColorCode(8) = Drawing.Color.Aquamarine
        ColorCode(9) = Drawing.Color.Cyan
        ColorCode(10) = Drawing.Color.DeepSkyBlue
        ColorCode(11) = Drawing.Color.DodgerBlue
        ColorCode(12) = Drawing.Color.RoyalBlue
        ColorCode(13) = Drawing.Color.Blue
        ColorCode(14) = Drawing.Color.Navy
        '-------------------------------------------------------

        'For Dynamics arrays (1) Stability----------------------------------------

        ReDim TDISP(0)
        ' ReDim without Preserve throws away the previous analysis arrays and leaves
        ' single-element arrays, freeing their memory until a new analysis sizes them again.
        ReDim REACT(0)
        ReDim Stifffactor(0)

        ReDim SESTI(0, 0)
        ReDim PROPS(0, 0)
        ReDim ASTRE(0, 0, 0)
        ReDim ELOAD(0, 0)

        ReDim ASLOD(0)
        ReDim ASTIF(0, 0)
        For j = 0 To 20
            ' Marks all twenty-one stages, 0 to 20, as not yet calculated.
            Shoring.StagedCal(j) = False
        Next j

        'Last solution
        For j = 0 To 120
            For ii = 0 To 45
                ' The stored solution is zeroed over 121 rows and 46 columns.
                SRWModule.InternalData(j, ii) = 0
            Next
        Next

        For j = 0 To 400
            PPre(j) = 0
        Next
        ' Connection to nearby points is switched on by default for a new project.
        AutoConnect = True

        ' The FEM button gets its normal colour back.
        VSMain.Button20.BackColor = Drawing.Color.SteelBlue 'FEM

        ' The three cleanup calls run after the tables are reset and before the panel is painted.
        Call CleanSF() 'circle

        Call CleanBox()

        Call CleanPoint()

        ' The panel is painted once with its own background colour. This drawing is not kept, so
        ' the next repaint draws whatever the shared state then holds.
        VSMain.PanelP.CreateGraphics.Clear(VSMain.PanelP.BackColor)

    End Sub
    '***********************************************************************************************
    '*    undo Initialization                                                                      *
    '*                                                                                             *
    '***********************************************************************************************
    Sub UndoInitial()



        'Initial the number of undo
        NUndoAv = -1
        ' A value of -1 for both counters means no undo snapshot is stored.
        NUndo = -1

        ' Five snapshot slots, 0 to 4, are cleared. Each slot holds copies of the flags, lines,
        ' loads, ties, labels and freeze points. The line copy is cleared over seven columns (0 to
        ' 6).
        For i = 0 To 4
            For j = 0 To 20
                UControl(i, j) = 0
                UControl2(i, j) = 0
            Next j

            For j = 0 To 300
                For k = 0 To 6
                    ULineInfo(i, j, k) = 0
                Next k
            Next j

            For j = 0 To 9
                For k = 0 To 3
                    ULoadInfo(i, j, k) = 0
                Next k
            Next j

            For j = 0 To 19
                For k = 0 To 2
                    UTieInfo(i, j, k) = 0
                Next k
            Next j

            For j = 0 To 100
                For k = 0 To 3
                    ULabelInfo(i, j, k) = 0
                Next k
            Next j

            For j = 0 To 200
                For k = 0 To 3
                    UFreezInfo(i, j, k) = 0
                Next k
            Next j
        Next i
    End Sub
    '***********************************************************************************************
    '*     Load information from a file                                                            *
    '*                                                                                             *
    '***********************************************************************************************
    Sub OpenFilePro1()


        'Confirm save
        If Saved = False Then
            ' The prompt appears only when Saved is False. Otherwise the dialog opens straight
            ' away.
            Dim response2 As Integer
            response2 = MsgBox("Do you want to save the change?", MsgBoxStyle.YesNoCancel, "Open")
            ' Only No goes on to the file dialog. Cancel and Yes both return without opening
            ' anything.
            If response2 = vbCancel Then
                Exit Sub
            ElseIf response2 = vbNo Then

                ' Jumps to the label that comes right after the If block.
                GoTo OpenF
            ElseIf response2 = vbYes Then
                Exit Sub
            End If
        End If


OpenF:
        'Open file dialog box
        VSMain.OpenFD.Title = "Open Visual Slope File"

        ' FileType picks the filter. Values 1, 2 and 3 give slope, STABL and DXF filters. Any
        ' other value keeps whatever filter the dialog already had.
        If FileType = 1 Then 'vslope file
            VSMain.OpenFD.Filter = "Visual Slope File (*.slp)|*.slp"

        ElseIf FileType = 2 Then  'stabl

            VSMain.OpenFD.Filter = "STABL File (*.*)|*.*"

        ElseIf FileType = 3 Then
            VSMain.OpenFD.Filter = "DXF File (*.DXF)|*.DXF"

        End If

        Dim response As Integer
        ' ShowDialog returns a DialogResult whose Cancel value is 2, the same as vbCancel.
        ' Cancelling leaves FileName unchanged and opens nothing.
        response = VSMain.OpenFD.ShowDialog
        If response = vbCancel Then
            Exit Sub
        End If
        ' The chosen path goes into the shared FileName before OpenFilePro2 and StoreFileName run,
        ' and neither call receives it as an argument.
        FileName = VSMain.OpenFD.FileName
        Call OpenFilePro2()  'continue open file

        ' Runs only after OpenFilePro2 has returned.
        Call StoreFileName()

    End Sub

End Module
