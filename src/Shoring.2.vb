' Computes the lateral load and soil pressure profile for a retaining pile, then writes the
' results to a grid, a dataset table and summary labels. FindPress divides the wall into 121
' elevation rows in the shared InternalData array and picks the slope case whose pile force
' governs. It then fills per-row soil, water, vertical stress and pressure columns. The cantilever
' or braced analysis routines run only after those columns are set, and rows 0 to mRow are copied
' out afterwards. Early exits jump to a cleanup label that restores the cursor and hides the
' progress bar.
Imports System.Data.OleDb
Imports System.Math
Partial Module Shoring

    ''' <summary>
    ''' iCase 1 subtracts the downslope support force from the pile force, while iCase 2 uses the
    ''' upslope pile force alone; NNPile divides the applied load among piles.
    ''' </summary>
    Public Sub FindPress(ByVal iCase As Integer, ByVal NNPile As Integer)
        Dim i, j, i1, k, N As Integer
        Dim TempValue, AdjustP, ActiveP, UnitW, SupportForce As Single
        Dim Media As OleDb.OleDbCommandBuilder
        Dim newRow As DataRow
        Dim AChecked, SumForce, TempBottom As Single
        ' Without the pile module the routine stops before changing the cursor or any shared
        ' array.
        If NModule(2) = 0 Then
            MsgBox("Retaining pile is not available for this package")
            Exit Sub
        End If
        ' From here a runtime error jumps to label 100, which resumes at the statement after the
        ' one that failed.
        On Error GoTo 100
        Shore.Cursor = Cursors.WaitCursor
        NWallSection = 1
        '*****************************************************
        'Initialize data matrices
        'Init Data
        For j = 0 To 120
            ' All 121 rows by 46 columns are cleared, so columns left unset for rows above the
            ' dredge line read as zero; the vertical stress sum depends on this.
            For i = 0 To 45
                InternalData(j, i) = 0
            Next i
        Next j
        '*****************************************************
        'Retrieve Control variables
        For i = 1 To 3
            ' Control3(1..3) come from column 8 of table rows 1 to 3; Control3(3) later chooses
            ' between Winkler2 and ShearMoment.
            Control3(i) = Val(dsLRFD.Tables(dbName).Rows(i).Item(8))
        Next i
        '**************************************
        For i = 0 To 14
            ' PartialF1(0..14) are read from rows 4 to 18; PartialF1(0) scales pressure columns 26
            ' and 27.
            PartialF1(i) = Val(dsLRFD.Tables(dbName).Rows(i + 4).Item(8))
        Next i
        '**************************************
        'Get wall geometry and tieback location
        '   1.          Wall top elevation (ELWALT)
        '   2.          Retaining pile embedded elevation (Dredge)
        '   3.          Tieback(s) or strut(s) elevation (ELANCH(5))
        '***************************************
        '1 find lowest wall line
        TempValue = 999999
        ' TempValue ends as the lowest column 2 or column 4 value of any line, and the line of
        ' type 10 is taken as the wall.
        For j = 0 To Control(11) - 1
            If LineInfo(j, 2) < TempValue Then TempValue = LineInfo(j, 2)
            If LineInfo(j, 4) < TempValue Then TempValue = LineInfo(j, 4)
            If LineInfo(j, 0) = 10 Then
                WallLine(0, 6) = j
                ShoringTemp(4) = ShoringProp(LineInfo(j, 5) - 1, 0)
                WallLine(0, 16) = ShoringTemp(4)
                LineInfo(j, 1) = LineInfo(j, 3) - 0.01
                ' Columns 2 and 4 are swapped when needed so column 4 holds the higher end, which
                ' becomes TempBottom, the elevation of grid row 0.
                If LineInfo(j, 2) > LineInfo(j, 4) Then
                    AdjustP = LineInfo(j, 4)
                    LineInfo(j, 4) = LineInfo(j, 2)
                    LineInfo(j, 2) = AdjustP
                End If
                TempBottom = LineInfo(j, 4)
                For i = 0 To 5
                    WallLine(0, i) = LineInfo(j, i)
                Next i
            End If
        Next j
        ' The grid runs from TempBottom down to the lowest line elevation in 120 equal steps, so
        ' row j sits at TempBottom - j*InterDepth. Example: TempBottom 100 and lowest 40 give
        ' WHeight 60 and InterDepth 0.5.
        WHeight = TempBottom - TempValue
        InterDepth = WHeight / 120
        For j = 0 To 120
            InternalData(j, 0) = TempBottom - j * InterDepth
        Next j
        ' mRow is the grid row at the wall's lower end; with the numbers above, a lower end of 70
        ' gives (100-70)/0.5 = 60. Assigning to an Integer rounds the quotient.
        mRow = (TempBottom - WallLine(0, 2)) / InterDepth
        '**************************************************
        'find pile location
        Dim MaxP As Single
        MaxP = -99999
        ' Each of the ten slope cases is tried, and the one with the largest HForce times exposed
        ' height becomes Index1; with optimizing off, Index1 keeps its current value.
        If OptimizeYesNo = True Then
            For i = 0 To 9
                'locate resisting pile
                For k = 0 To NTenPoint(i) - 1
                    ' Dredge is the column 1 value of the first surface point whose column 0 value
                    ' reaches the wall's column 3 value.
                    If SURFC(k, 0, i) >= WallLine(0, 3) Then
                        Dredge = SURFC(k, 1, i)
                        Exit For
                    End If
                Next k
                '******************
                AChecked = SUMBS(i) - PILFOR(i, 0)
                SumForce = SUMBS(i) * FSs(i) - PILFOR(i, 1)
                Select Case iCase
                    Case 1
                        If DownslopeFS < 1 Then
                            MsgBox("Downslope FS cannot be less then 1")
                            GoTo 300
                        End If
                        ' Downslope support is SumForce divided by DownslopeFS, scaled by
                        ' PartialF(11), minus AChecked; a negative support counts as none.
                        SupportForce = SumForce / DownslopeFS * PartialF(11) - AChecked
                        If SupportForce <= 0 Then SupportForce = 0
                        ' The driving force is UpslopeFS times PILFOR column 0, divided by
                        ' PartialF(11), minus PILFOR column 1, and ActiveP keeps it before support
                        ' is taken off. Example: 1.5 × 100 / 1 − 120 = 30, and a support of 10
                        ' leaves HForce 20.
                        HForce = UpslopeFS * PILFOR(i, 0) / PartialF(11) - PILFOR(i, 1)
                        ActiveP = HForce
                        HForce = HForce - SupportForce
                        If HForce <= 0 Then
                            HForce = 0
                        End If
                    Case 2
                        HForce = UpslopeFS * PILFOR(i, 0) / PartialF(11) - PILFOR(i, 1)
                        ActiveP = HForce
                        If HForce <= 0 Then
                            HForce = 0
                        End If
                End Select
                'Locate pile location
                WHeight = TempBottom - Dredge
                If HForce * WHeight > MaxP Then
                    MaxP = HForce * WHeight
                    Index1 = i
                End If
            Next i
        Else

        End If
200:    If Control(20) = 3 Then Index1 = 0
        'Locate resisting pile
        For k = 0 To NTenPoint(Index1) - 1
            ' Control(20) = 3 forces case 0 whatever the search chose. The chosen case is then
            ' recomputed with messages, because the loop's variables hold the last case tried.
            If SURFC(k, 0, Index1) >= WallLine(0, 3) Then
                Dredge = SURFC(k, 1, Index1)
                Exit For
            End If
        Next k
        '**************************
        AChecked = SUMBS(Index1) - PILFOR(Index1, 0)
        SumForce = SUMBS(Index1) * FSs(Index1) - PILFOR(Index1, 1)
        Select Case iCase
            Case 1
                If DownslopeFS < 1 Then
                    MsgBox("Downslope FS cannot be less then 1")
                    GoTo 300
                End If
                SupportForce = SumForce / DownslopeFS * PartialF(11) - AChecked
                If SupportForce <= 0 Then
                    SupportForce = 0
                    MsgBox("Downslope cannot provide supporting force")
                End If
                HForce = UpslopeFS * PILFOR(Index1, 0) / PartialF(11) - PILFOR(Index1, 1)
                ActiveP = HForce
                HForce = HForce - SupportForce
                If HForce <= 0 Then
                    HForce = 0
                    MsgBox("Resisting pile is not needed")
                    ' A zero net force means no pile is needed, so the routine goes straight to
                    ' cleanup.
                    GoTo 300
                End If
            Case 2
                HForce = UpslopeFS * PILFOR(Index1, 0) / PartialF(11) - PILFOR(Index1, 1)
                ActiveP = HForce
                If HForce <= 0 Then
                    HForce = 0
                    MsgBox("Resisting pile is not needed")
                    GoTo 300
                End If
        End Select
        'Locate pile location
        WHeight = TempBottom - Dredge
        ' nRow is the grid row of the dredge elevation; rows 0 to nRow-1 form the exposed height
        ' that receives the applied load.
        nRow = WHeight / InterDepth


        FindSoil((WallLine(0, 1) - 2), 2)
        FindWater((WallLine(0, 1) - 2), 2)
        ' NWater and Control2(18) restart so the row loop below walks the front soil layers from
        ' the top.
        NWater = 0
        Control2(18) = 0

        For j = 0 To 120
            ' Control2(18) counts layers passed: it advances once per row when the row elevation
            ' drops below the next layer's column 1 value, so layer Control2(18)-1 is the one
            ' containing the row.
            If InternalData(j, 0) < CDbl(FrontSoil(Control2(18), 1)) And Control2(18) <= NFrontline - 1 Then Control2(18) = Control2(18) + 1
            If InternalData(j, 0) <= Dredge Then InternalData(j, 9) = CSng(FrontSoil(Control2(18) - 1, 2))
            ' Column 10 marks rows below both the front water elevation and the dredge line as
            ' submerged.
            If InternalData(j, 0) < FWaterEle And InternalData(j, 0) <= Dredge Then
                NWater = 1
                InternalData(j, 10) = NWater
            End If
            ' Rows above the dredge line, or above the first front layer, get no soil properties.
            If Control2(18) = 0 Or InternalData(j, 0) > Dredge Then
                For i = 11 To 17
                    InternalData(j, i) = 0
                Next i
            Else
                '****************************************
                For i = 11 To 16
                    ' Columns 11 to 16 copy the layer's FrontSoil columns 3 to 8.
                    InternalData(j, i) = CSng(FrontSoil(Control2(18) - 1, i - 8))
                Next i

                TempValue = SoilProp(CDbl(FrontSoil(Control2(18) - 1, 2)) - 1, 12)
                ' When SoilProp column 12 is zero, the value is column 13 divided by InterDepth
                ' times one minus the square of column 14; column 17 then scales it by
                ' WallLine(0,11) and the row spacing.
                If TempValue = 0 Then
                    TempValue = 1 - (SoilProp(CDbl(FrontSoil(Control2(18) - 1, 2)) - 1, 14) ^ 2)
                    TempValue = SoilProp(CDbl(FrontSoil(Control2(18) - 1, 2)) - 1, 13) / (InterDepth * TempValue)
                End If
                InternalData(j, 17) = TempValue * WallLine(0, 11) * InterDepth
            End If
        Next j
        '********************************************
        'Calculate lateral pressure from soil and water (active pressure)
        InternalData(0, 24) = 0
        For j = 1 To 120
            ' i1 is the zero-based soil index, and rows with no soil add no weight.
            i1 = InternalData(j, 9) - 1
            If i1 < 0 Then
                UnitW = 0
            Else
                If InternalData(j, 10) = 0 Then
                    UnitW = InternalData(j, 11)
                Else
                    ' Submerged rows use column 12 less WNG(0). A soil whose SoilProp column 3 is
                    ' zero keeps column 12 in full and has its water flag cleared, and a negative
                    ' result counts as zero.
                    UnitW = InternalData(j, 12) - WNG(0)
                    If SoilProp(i1, 3) = 0 Then
                        UnitW = InternalData(j, 12)
                        InternalData(j, 10) = 0
                    End If
                    If UnitW < 0 Then UnitW = 0
                End If
            End If
            If InternalData(j, 0) <= Dredge Then
                ' Column 24 sums unit weight times row thickness from the dredge line down,
                ' starting from the zero left above it; 0.5 spacing and unit weight 0.12 add 0.06
                ' per row. Column 26 adds column 24 times column 15 to twice column 13 times the
                ' root of column 14, scaled by PartialF1(0).
                AdjustP = InternalData(j - 1, 0) - InternalData(j, 0)
                '     Psion
                InternalData(j, 24) = InternalData(j - 1, 24) + AdjustP * UnitW
                '     Pacitive
                InternalData(j, 26) = (InternalData(j, 24) * InternalData(j, 15) + 2 * InternalData(j, 13) * Sqrt(InternalData(j, 14))) * PartialF1(0)
                ' Column 27 is column 24 times column 16, also scaled by PartialF1(0).
                InternalData(j, 27) = InternalData(j, 24) * InternalData(j, 16) * PartialF1(0)
            End If
        Next j
        '*******************************************************
        'Create shoring internal data registry
        If TriangleYesNo = True Then
            ' The triangular load rises from zero at row 0 to AdjustP at row nRow-1, and its area
            ' equals HForce/NNPile. Example: HForce 30, nRow 20, spacing 0.5 and one pile give a
            ' peak of 6, and ½ × 6 × 10 = 30.
            AdjustP = 2 * HForce / nRow / InterDepth / NNPile
            For j = 0 To nRow - 1
                InternalData(j, 19) = j / (nRow - 1) * AdjustP
            Next j
        Else
            ' The uniform load spreads HForce/NNPile evenly; the same numbers give 3 per unit
            ' height over 10.
            AdjustP = HForce / nRow / InterDepth / NNPile
            For j = 0 To nRow - 1
                InternalData(j, 19) = AdjustP
            Next j
        End If
        '*******************************************************
        'Find tieback configuration & material
        FindBracing2()
        ' With no bracing found, the wall is analysed as a cantilever; otherwise the braced
        ' sequence runs with ShoringCase 2.
        If NBracing = 0 Then
            ShoringCase = 0
            LateralPressure12()
            '***********************************************
            ' Analyze cantilever case
            If Multi = 1 Then
                MomenttoBottomAndFX()
                MomenttoBottomAndFX2(0)
            Else
                MomenttoBottomAndFX2(1)
            End If
            ' Flag2 set by the embedment routines stops the analysis before results are written.
            If Flag2 = True Then GoTo 300
            'Calculate lateral pressure caused by tieback
            LateralPressure6()
            'Find lateral pressure & moment (not iterantive)
            If Control3(3) = 1 Then
                ' Control3(3) = 1 selects Winkler2, and any other value selects ShearMoment.
                Winkler2()
            Else
                ShearMoment()
            End If
        Else
            ShoringCase = 2
            BracingType = 1
            LateralPressure12()
            MomenttoTie2()
            LateralPressure13()
            FX2()
            If Control3(3) = 1 Then
                Winkler2()
                Tieback4()

            Else
                ShearMoment()
            End If
        End If
        '****************************
        VSMain.ProgressBar1.Value = 95
        ' A command builder on daTemp lets the later daTemp.Update generate the delete and insert
        ' commands; Media is not used otherwise.
        Media = New OleDb.OleDbCommandBuilder(daTemp)

        N = dsTemp.Tables(dbName2).Rows.Count
        ' Existing rows are only marked deleted here, and Update removes them from the database
        ' when it adds the new rows.
        For j = 0 To N - 1
            dsTemp.Tables(dbName2).Rows(j).Delete()
        Next j
        For j = 0 To mRow
            Shoring_Results.DataGridView1.Rows.Add()
            ' NewRowIndex - 1 is the row just added, since the grid's placeholder row stays last.
            ' Only rows 0 to mRow, from TempBottom down to the wall's lower end, are shown and
            ' saved.
            Shoring_Results.DataGridView1.Rows(Shoring_Results.DataGridView1.NewRowIndex - 1).Cells(0).Value = Format(InternalData(j, 0), "#.#0") 'Bottom elevation
            Shoring_Results.DataGridView1.Rows(Shoring_Results.DataGridView1.NewRowIndex - 1).Cells(1).Value = Format(InternalData(j, 32), "#.#0") 'Shear
            Shoring_Results.DataGridView1.Rows(Shoring_Results.DataGridView1.NewRowIndex - 1).Cells(2).Value = Format(InternalData(j, 34), "#.#0") 'Moment
            Shoring_Results.DataGridView1.Rows(Shoring_Results.DataGridView1.NewRowIndex - 1).Cells(3).Value = Format(InternalData(j, 35), "#.#0") 'Deflection
            Shoring_Results.DataGridView1.Rows(Shoring_Results.DataGridView1.NewRowIndex - 1).Cells(4).Value = Format(InternalData(j, 37), "Scientific") 'M3
            Shoring_Results.DataGridView1.Rows(Shoring_Results.DataGridView1.NewRowIndex - 1).Cells(5).Value = " " 'M4
            Shoring_Results.DataGridView1.Rows(Shoring_Results.DataGridView1.NewRowIndex - 1).Cells(6).Value = " " 'M5
            newRow = dsTemp.Tables(dbName2).NewRow
            ' Columns 0 to 41 are written with two decimals, then columns 37 and 42 are rewritten
            ' in scientific form; column 44 holds WallLine(0,1) plus j steps.
            For i = 0 To 41
                newRow(i) = Format(InternalData(j, i), "0.00")
            Next i
            newRow(37) = Format(InternalData(j, 37), "Scientific")
            newRow(42) = Format(InternalData(j, 42), "Scientific")
            newRow(44) = Format(WallLine(0, 1) + InterDepth * j, "#.#0")
            dsTemp.Tables(dbName2).Rows.Add(newRow)
        Next j
        '*****************************
        frmAnalysis.Label20.Text = Format(AChecked, "##")
        frmAnalysis.Label21.Text = Format(SumForce, "##")
        frmAnalysis.Label22.Text = Format(PILFOR(Index1, 0), "##")
        frmAnalysis.Label23.Text = Format(PILFOR(Index1, 1), "##")
        frmAnalysis.Label27.Text = Format(HForce, "##")
        frmAnalysis.Label26.Text = Format(SupportForce, "##")
        frmAnalysis.Label25.Text = Format(PILFOR(Index1, 1) + ActiveP, "##")
        ' Label24 shows (PILFOR column 1 + ActiveP) / PILFOR column 0, and when Control2(1) is -1
        ' it is multiplied by PartialF(11).
        frmAnalysis.Label24.Text = Format((PILFOR(Index1, 1) + ActiveP) / PILFOR(Index1, 0), "#.##")
        If Control2(1) = -1 Then frmAnalysis.Label24.Text = Format(Val(frmAnalysis.Label24.Text) * PartialF(11), "#.##")
        '*********************************
        'Save data to database
        daTemp.Update(dsTemp, dbName2)
        'Select real minimum row
        If mRow > 120 Then mRow = 120
        ' mRow is capped at the last grid row before its elevation is read.
        TempValue = InternalData(mRow, 0)
        'WallLine(0, 1) = wall top elevation
        'WallLine(0, 2) = excavation elevation
        'WHeight = excavation depth
        'Embedment = Embedment depth
        WHeight = TempBottom - TempValue
        ' Embedment becomes the distance from the dredge line down to the wall's lower end. Dredge
        ' is turned from an elevation into a depth below TempBottom, so later readers see the
        ' depth.
        Embedment = Dredge - TempValue
        Dredge = TempBottom - Dredge
        '*********************************
        Shore.Cursor = Cursors.Arrow


        '**************************************
        j = WallLine(0, 6)
        ' The wall line's column 2 is reset to the elevation at row mRow.
        LineInfo(j, 2) = TempValue
        '************************************
        Arrange()
100:
        Resume Next
300:
        ' Each GoTo 300 lands here to restore the cursor and to reset and hide the progress bar.
        Shore.Cursor = Cursors.Arrow
        VSMain.ProgressBar1.Value = 0
        VSMain.ProgressBar1.Visible = False

    End Sub




End Module
