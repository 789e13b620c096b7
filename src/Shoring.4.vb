Partial Module Shoring
    Sub FindPress3(ByVal iCase As Integer)
        'This code calculates all the E1,E2, MaxMoment, Maxshear, critical Depth, required embedment, and prepare for 
        'internal structural design
        If Module1.NModule(2) = 0 Then
            MsgBox("Retaining pile is not available for this package")
            Exit Sub
        End If

        On Error GoTo eeror
        Shore.Cursor = Cursors.WaitCursor
        Dim DBack As Single, DeltaY As Single, Sd As Single, Beton As Single, Qd As Single, DredgeLevel As Single
        NWallSection = 1
        Dim r As Integer, ip As Integer, iq As Integer, Deff1 As Single, iq1 As Integer
        'Initialize matrix
        For r = 0 To 120
            ' Every cell must start at zero: column 24 stays 0 above dredge and is read as the
            ' previous row's running sum, and FindSurcharge routines add into column 22 with +=.
            For ip = 0 To 45
                InternalData(r, ip) = 0
            Next

        Next


        ' Control3(3) = 1 later selects Winkler2 instead of ShearMoment.
        For r = 1 To 3
            Control3(r) = Val(dsLRFD.Tables(dbName).Rows(r).Item(8))
        Next
        For r = 0 To 14
            PartialF1(r) = Val(dsLRFD.Tables(dbName).Rows(r + 4).Item(8))
        Next
        ' Starts high so the first elevation read replaces it.
        Dim DFront As Single = 999999, i As Integer, j As Integer
        For iq = 0 To Control(11) - 1
            If LineInfo(iq, 2) < DFront Then DFront = LineInfo(iq, 2)
            If LineInfo(iq, 4) < DFront Then DFront = LineInfo(iq, 4)
            ' A type 10 line is the wall. If several exist, the last one wins; if none, DBack
            ' stays 0.
            If LineInfo(iq, 0) = 10 Then
                WallLine(0, 6) = iq
                ShoringTemp(4) = ShoringProp(LineInfo(iq, 5) - 1, 0)
                LineInfo(iq, 1) = LineInfo(iq, 3) - 0.01
                ' Orders the ends so column 2 is the lower elevation and column 4 the top.
                If LineInfo(iq, 2) > LineInfo(iq, 4) Then
                    Deff1 = LineInfo(iq, 4)
                    LineInfo(iq, 4) = LineInfo(iq, 2)
                    LineInfo(iq, 2) = Deff1
                End If
                DBack = LineInfo(iq, 4)

                For iq1 = 0 To 5
                    WallLine(0, iq1) = LineInfo(iq, iq1)
                Next

            End If
        Next
        WHeight = DBack - WallLine(0, 2)
        ' Splits the wall into 120 steps, giving rows 0..120. For example, a 12 high wall gives
        ' 0.1 per row, and row 120 sits at the wall bottom.
        InterDepth = WHeight / 120 'calculates the increment for soil influence line

        'Initialize the Depth of the Wall into IF array
        InternalData(0, 0) = DBack
        For iq = 1 To 120
            InternalData(iq, 0) = DBack - iq * InterDepth
        Next


        'Find the range of soil layer information
        mRow = (DBack - WallLine(0, 2)) / InterDepth
        'Retaining pile only apply when backfill is head with frontfill
        'Find the range of the Sheetpile
        'Finds the EGP of the Frontfill side to determine the Dredging depth


        FindSoil(WallLine(0, 1) - 2, 2)

        'Find the Dredging EGP and Individual Force------------------------------------------------

        Dredge = FrontSoil(0, 1)
        'Find the Height of the Sheetpile
        WHeight = DBack - Dredge
        ' nRow counts the rows above dredge. For example, DBack 10, Dredge 4 and InterDepth 0.1
        ' give 60.
        nRow = WHeight / InterDepth


        'Apply Saturated Land Weight------------------------------------------------------

        '******************** G L O B A L   W A T E R   S U R F A C E     ********************
        NWater = 0
        Control2(18) = 0
        Dim DeEGP As Single = DFront
        For r = 0 To 120

            ' Control2(18) counts the front layers whose top lies above this depth. It advances at
            ' most one layer per row and stops at NFrontline.
            If InternalData(r, 0) < FrontSoil(Control2(18), 1) And Control2(18) <= NFrontline - 1 Then

                Control2(18) = Control2(18) + 1
            End If
            'Update new InterData(,9)
            If InternalData(r, 0) <= Dredge Then InternalData(r, 9) = FrontSoil(Control2(18) - 1, 2)
            'energy grade line
            If Control2(18) = 0 Or InternalData(r, 0) > Dredge Then
                For i = 11 To 17
                    InternalData(r, i) = 0
                Next
            Else
                For i = 11 To 16
                    InternalData(r, i) = FrontSoil(Control2(18) - 1, i - 8)
                Next i
                DeEGP = SoilProp(FrontSoil(Control2(18) - 1, 2) - 1, 12)

                ' When SoilProp column 12 is zero, it is derived from column 13 / (InterDepth * (1
                ' - col14^2)). For example, col14 0.3, col13 5000 and InterDepth 0.1 give 5000 /
                ' 0.091 ≈ 54945.
                If DeEGP = 0 Then

                    DeEGP = 1 - (SoilProp(FrontSoil(Control2(18) - 1, 2) - 1, 14)) ^ 2   '1-((Coefficient of Lat E)^2)

                    DeEGP = SoilProp(FrontSoil(Control2(18) - 1, 2) - 1, 13) / (InterDepth * DeEGP)

                End If

                InternalData(r, 17) = DeEGP * WallLine(0, 11) * InterDepth

            End If

        Next r

        'Now phreantic surface is updated According to GL = FrontSoil(,1),finds unit weight, coeff EGP Layer for ground soil if this is ground water

        '****************  END OF SATURDATED EARTH PRESSURE **************
        '*********************************
        '******************* FORCE EQUILIBRIUM *************************
        Dim unitW As Single, EGP As Single, HF As Single
        InternalData(0, 24) = 0
        For r = 1 To 120
            j = InternalData(r, 9) - 1
            'EGP when GWS is not available
            If j < 0 Then
                ' A row with no soil layer adds no weight but still jumps to the dredge check, so
                ' the running sum carries through unchanged.
                unitW = 0
                GoTo 99
            ElseIf InternalData(r, 10) = 0 Then
                unitW = InternalData(r, 11)
            Else
                ' Effective weight is column 12 less WNG(0), floored at zero. When SoilProp(j, 6)
                ' is zero, the full column 12 is used and the column 10 flag is cleared for that
                ' row.
                EGP = InternalData(r, 12) - WNG(0)
                'If No line load and hydrostatic force then consider Ka = 1
                If SoilProp(j, 6) = 0 Then ' this value shows backfill weight + surcharge
                    EGP = InternalData(r, 12)
                    InternalData(r, 10) = 0
                End If
                If EGP < 0 Then EGP = 0
                unitW = EGP
            End If
99:         If InternalData(r, 0) <= Dredge Then
                ' Column 24 is a running sum from the top, so each row needs the row above already
                ' done. HF here is just the row spacing, InterDepth.
                HF = InternalData(r - 1, 0) - InternalData(r, 0)
                'Find the Earth Pressure Average at the middle of slab
                InternalData(r, 24) = InternalData(r - 1, 24) + HF * unitW
                ' Column 26 is (sigma*col15 + 2*col13*Sqrt(col14)) * PartialF1(0). For example,
                ' sigma 20, col15 3, col13 5 and col14 4 give 80 before the factor.
                InternalData(r, 26) = (InternalData(r, 24) * InternalData(r, 15) + 2 * InternalData(r, 13) * InternalData(r, 14) ^ 0.5) * PartialF1(0)
                InternalData(r, 27) = InternalData(r, 24) * InternalData(r, 16) * PartialF1(0)
            End If
        Next
        'Update InternalData(r,19 ), unfactor horizontal force for Channel program Apply Partial Factor (Lateral force = 1.3)
        'Update the total
        If TriangleYesNo = True Then

            ' The peak is doubled so the linear ramp over nRow rows has the same total as the
            ' uniform case. For example, HForce 30, nRow 60 and InterDepth 0.1 give a uniform 5 or
            ' a triangular peak of 10; both sum to 30 over the rows.
            HF = 2 * HForce / nRow / InterDepth
            For r = 0 To nRow - 1
                InternalData(r, 19) = r / (nRow - 1) * HF
            Next

        Else
            HF = HForce / nRow / InterDepth
            For r = 0 To nRow - 1
                InternalData(r, 19) = HF
            Next
        End If

        '***************** TEST IF BRACINGS ARE USED **************
        FindBracing2()

        ' Without bracing, the wall is solved as cantilever case 0. Flag2, set during the moment
        ' routines, stops before any results are written.
        If NBracing = 0 Then
            ShoringCase = 0
            LateralPressure12()
            If Multi = 1 Then
                MomenttoBottomAndFX()
                MomenttoBottomAndFX2(0)
            Else
                MomenttoBottomAndFX2(1)
            End If
            If Flag2 = True Then
                Shore.Cursor = Cursors.Arrow
                VSMain.ProgressBar1.Value = 0
                VSMain.ProgressBar1.Visible = False
                Exit Sub
            End If
            LateralPressure6()
            If Control3(3) = 1 Then Winkler2() Else ShearMoment()
        Else
            ' Any number of bracings is handled as the tieback case with BracingType 1.
            ShoringCase = 2   '2=RESTRAINED()
            BracingType = 1
            LateralPressure12()
            MomenttoTie2()
            LateralPressure13()
            If Control3(3) = 1 Then
                Winkler2()
                Tieback4()
            Else
                ShearMoment()
            End If
        End If
        'Final Step Input result into table------------------
        'Prepare for database form
        VSMain.ProgressBar1.Value = 95
        ' The command builder lets daTemp.Update generate the delete and insert commands. Old rows
        ' are marked deleted before new rows are added.
        Dim daBuilder As OleDb.OleDbCommandBuilder = New OleDb.OleDbCommandBuilder(daTemp)
        Dim dATableRowCount = dsTemp.Tables(dbName2).Rows.Count

        For r = 0 To dATableRowCount - 1
            dsTemp.Tables(dbName2).Rows(r).Delete()

        Next

        'move answer to solutionsheet

        Dim Qrow As DataRow

        ' Writes mRow+1 rows, normally all 121 depth points.
        For r = 0 To mRow
            Shoring_Results.DataGridView1.Rows.Add()
            Shoring_Results.DataGridView1.Rows(Shoring_Results.DataGridView1.NewRowIndex - 1).Cells(0).Value = Format(InternalData(r, 0), "#.#0")
            Shoring_Results.DataGridView1.Rows(Shoring_Results.DataGridView1.NewRowIndex - 1).Cells(1).Value = Format(InternalData(r, 32), "#.#0")
            Shoring_Results.DataGridView1.Rows(Shoring_Results.DataGridView1.NewRowIndex - 1).Cells(2).Value = Format(InternalData(r, 34), "#.#0")
            Shoring_Results.DataGridView1.Rows(Shoring_Results.DataGridView1.NewRowIndex - 1).Cells(3).Value = Format(InternalData(r, 35), "#.#0")
            Shoring_Results.DataGridView1.Rows(Shoring_Results.DataGridView1.NewRowIndex - 1).Cells(4).Value = Format(InternalData(r, 37), "Scientific")
            Shoring_Results.DataGridView1.Rows(Shoring_Results.DataGridView1.NewRowIndex - 1).Cells(5).Value = " "
            Shoring_Results.DataGridView1.Rows(Shoring_Results.DataGridView1.NewRowIndex - 1).Cells(6).Value = " "
            Qrow = dsTemp.Tables(dbName2).NewRow
            ' Columns 0..41 are written as "0.00" text, then 37 and 42 are overwritten in
            ' scientific form.
            For i = 0 To 41
                Qrow.Item(i) = Format(InternalData(r, i), "0.00")
            Next i
            Qrow.Item(37) = Format((InternalData(r, 37)), "Scientific")
            Qrow.Item(42) = Format(InternalData(r, 42), "Scientific")
            Qrow.Item(44) = Format(WallLine(0, 1) + InterDepth * r, "#.#0")
            dsTemp.Tables(dbName2).Rows.Add(Qrow)
        Next
        ' The slope's forces at the pile, as FindPress works them out: downslope driving and
        ' resisting, upslope force the pile needs, and with iCase 1 the downslope support.
        Sd = SUMBS(Index1) - PILFOR(Index1, 0)
        Beton = SUMBS(Index1) * FSs(Index1) - PILFOR(Index1, 1)
        DredgeLevel = UpslopeFS * PILFOR(Index1, 0) / PartialF(11) - PILFOR(Index1, 1)
        If iCase = 1 Then Qd = Beton / DownslopeFS * PartialF(11) - Sd
        If Qd < 0 Then Qd = 0
        frmAnalysis.Label20.Text = Format(Sd, "##")
        frmAnalysis.Label21.Text = Format(Beton, "##")
        frmAnalysis.Label22.Text = Format(PILFOR(Index1, 0), "##")
        frmAnalysis.Label23.Text = Format(PILFOR(Index1, 1), "##")
        frmAnalysis.Label27.Text = Format(HForce, "##")
        frmAnalysis.Label26.Text = Format(Qd, "##")

        frmAnalysis.Label25.Text = Format(PILFOR(Index1, 1) + DredgeLevel, "##")
        frmAnalysis.Label24.Text = Format((PILFOR(Index1, 1) + DredgeLevel) / PILFOR(Index1, 0), "#.##")
        ' With control2(1) = -1, the displayed ratio is scaled by PartialF(11).
        If control2(1) = -1 Then
            frmAnalysis.Label24.Text = Val(frmAnalysis.Label24.Text) * PartialF(11)
        End If

        daTemp.Update(dsTemp, dbName2)

        ' InternalData has rows 0..120 only.
        If mRow > 120 Then mRow = 120
        DeltaY = InternalData(mRow, 0)
        WHeight = DBack - DeltaY
        Embedment = Dredge - DeltaY
        Shore.Cursor = Cursors.Arrow
        'make sure we are writing back to a valid line at VSMain
        r = WallLine(0, 6)
        ' The pile bottom is written back into the wall line's lower end, whose index was stored
        ' in WallLine(0,6).
        LineInfo(r, 2) = DeltaY
        Arrange()
eeror:
        Resume Next
        VSMain.ProgressBar1.Value = 0
        VSMain.ProgressBar1.Visible = False


        Exit Sub
    End Sub
    ''' <summary>
    ''' Among type 5 lines spanning height GSY, this picks the smallest x at that height. With none,
    ''' it uses the wall x.
    ''' </summary>
    Sub XFinder(ByRef GSX As Single, ByVal GSY As Single)
        Dim iXY1(20) As Integer, iXY2(20) As Object, c As Object, JJ As Integer, W As Integer, u As Object, v As Object, vx As Object, WW As Object, kk As Integer, i As Integer
        'Find the nearest crossection by taking the sum of the shortest distences
        For i = 0 To 20
            iXY1(i) = 0
            iXY2(i) = 0#
        Next
        JJ = 0
        For W = 0 To LineNumber - 1
            If LineInfo(W, 0) = 5 Then
                u = LineInfo(W, 1)
                vx = LineInfo(W, 2)
                v = LineInfo(W, 3)
                WW = LineInfo(W, 4)

                If GSY >= WW And GSY <= vx Or GSY <= WW And GSY >= vx Then
                    ' Lines with equal end heights are skipped to avoid dividing by zero.
                    If WW - vx <> 0 Then
                        iXY1(JJ) = W
                        ' Linear interpolation. For example, x 0..10 over y 0..5 at GSY 2 gives x
                        ' 4.
                        c = (v - u) / (WW - vx)
                        iXY2(JJ) = c * (GSY - vx) + u
                        JJ = JJ + 1
                    End If
                End If
            End If
        Next

        If JJ = 0 Then
            GSX = WallLine(0, 1)
        Else
            c = 99999999999.0#
            For i = 0 To JJ - 1
                If iXY2(i) < c Then
                    c = iXY2(i)
                    kk = i
                End If
            Next
            GSX = iXY2(kk)
        End If

    End Sub


    Sub FindSurcharge()
        'Uniform load
        Dim b0 As Single, B1 As Single, L1 As Single
        Dim Load As Single
        Dim Height1 As Single
        Height1 = (WallLine(0, 4) - WallLine(0, 2))
        Dim K As Integer, W As Integer, [iS] As Integer, z0 As Single, z As Single, SurchargeY As Single, pi As Single
        pi = 4 * Math.Atan(1)
        For K = 0 To LineNumber
            If LineInfo(K, 0) = 4 Then
                [iS] = LineInfo(K, 5)
                Load = LoadInfo([iS] - 1, 0) * PartialF1(4) + LoadInfo([iS] - 1, 1) * PartialF1(3)
                If WallLine(0, 3) < LineInfo(K, 3) Then
                    z0 = LineInfo(K, 3) - LineInfo(K, 1)  'Width
                    z = LineInfo(K, 1) - WallLine(0, 3)  ' Distance from wall
                    ' A wide strip (over half the height) or one close to the wall (under a
                    ' twentieth of it) is spread uniformly below the load level. Otherwise the
                    ' strip expression in angles is used. For height 10, the limits are width 5
                    ' and distance 0.5.
                    If z0 > Height1 / 2 Or z < Height1 / 20 Then
                        For W = 0 To 120
                            If LineInfo(K, 2) >= InternalData(W, 0) Then InternalData(W, 22) += Load * InternalData(W, 6)
                        Next W
                    Else
                        L1 = z + z0
                        For W = 0 To 120
                            SurchargeY = LineInfo(K, 2) - InternalData(W, 0) 'Height2
                            ' Rows above the load elevation get nothing from this strip.
                            If SurchargeY < 0 Then GoTo 333

                            b0 = Math.Atan(z / SurchargeY)
                            B1 = Math.Atan(L1 / SurchargeY)
                            B1 = B1 - b0
                            b0 = b0 + B1 / 2
                            InternalData(W, 22) += 2 * Load / pi * (B1 - Math.Sin(B1) * Math.Cos(2 * b0))
333:
                        Next W
                    End If
                End If
            End If
        Next K

        'Back Slope
        If ShoreBackSlope > 0 Then
            ' Back slope load is BackSoil(0,3)*Dredge*Tan(slope), applied through column 6 to
            ' every row.
            b0 = Dredge * Math.Tan(ShoreBackSlope)  ' Horizontal distance from z at Dredging level
            Load = BackSoil(0, 3) * b0
            For W = 0 To 120
                InternalData(W, 22) += Load * InternalData(W, 6)
            Next W
        End If
    End Sub
    Sub FindSurcharge2()
        'Uniform load
        Dim b0 As Single, B1 As Single, L1 As Single
        Dim Load As Single
        Dim Height1 As Single
        Height1 = (WallLine(0, 4) - WallLine(0, 2))
        Dim u As Single, K As Integer, W As Integer, [iS] As Integer, z0 As Single, z As Single, SurchargeY As Single, pi As Single
        Dim x1 As Single, y1 As Single, m As Single, m0 As Integer, m1 As Single, m2 As Single, m3 As Single, m4 As Single
        pi = 4 * Math.Atan(1)
        ' Addition(105) is given in degrees.
        B1 = (Addition(105) * pi) / 180 'angle of the tiltedbackfill
        If B1 > 0 Then
            z = Addition(104) - WallLine(0, 3) 'Distance from the short wall
            SurchargeY = SoilEle0(0) - InternalData(0, 0)  ' Height
            m0 = SoilEle1(0)
            Load = SoilProp(m0, 0)
            Height1 = z * Math.Tan(B1)  'Horizontal projection of the search line between live node and failer surface line
            m0 = Height1 / InterDepth
            ' This finds the first row where the scaled column 18 rise reaches column 19. If no
            ' row qualifies, W ends at 121 and the next loop adds nothing.
            For W = m0 To 120
                m1 = (InternalData(W, 18) - InternalData(m0, 18)) * Addition(106)
                m2 = InternalData(W, 19)
                If m1 >= m2 Then Exit For
            Next W

            [iS] = W
            For W = [iS] To 120
                m1 = (InternalData(W, 18) - InternalData(m0, 18)) * Addition(106)
                m3 = SurchargeY * Load * InternalData(W, 6)
                m4 = InternalData(W, 19) + m3
                ' The increase is capped at m3, the uniform slope surcharge for the row.
                If m1 < m4 Then InternalData(W, 22) = InternalData(W, 22) + m1 - InternalData(W, 19) Else InternalData(W, 22) += m3
            Next W
        Else

            'Back Slope
            If ShoreBackSlope > 0 Then
                u = Dredge * Math.Tan(ShoreBackSlope)  ' Horizontal distance from z at Dredging level
                m1 = BackSoil(0, 3) * u
                For W = 0 To 120
                    InternalData(W, 22) += m1 * InternalData(W, 6)
                Next W
            End If
        End If
        Height1 = (WallLine(0, 4) - WallLine(0, 2))
        For K = 0 To LineNumber
            If LineInfo(K, 0) = 4 Then
                [iS] = LineInfo(K, 5)
                m1 = LoadInfo([iS] - 1, 0) * PartialF1(4) + LoadInfo([iS] - 1, 1) * PartialF1(3)
                If WallLine(0, 3) < LineInfo(K, 3) Then
                    z0 = LineInfo(K, 3) - LineInfo(K, 1)  'Width
                    z = LineInfo(K, 1) - WallLine(0, 3)  ' Distance from wall
                    ' Height1 holds the wall height here, reset after the tilted-backfill branch,
                    ' so these width and distance thresholds use the wall height.
                    If z0 > Height1 / 2 Or z < Height1 / 20 Then
                        For W = 0 To 120
                            If LineInfo(K, 2) >= InternalData(W, 0) Then InternalData(W, 22) += m1 * InternalData(W, 6)
                        Next W
                    Else
                        L1 = z + z0
                        For W = 0 To 120
                            SurchargeY = LineInfo(K, 2) - InternalData(W, 0) 'Height2
                            If SurchargeY < 0 Then GoTo 333

                            b0 = Math.Atan(z / SurchargeY)
                            B1 = Math.Atan(L1 / SurchargeY)
                            B1 = B1 - b0
                            b0 = b0 + B1 / 2
                            InternalData(W, 22) += 2 * m1 / pi * (B1 - Math.Sin(B1) * Math.Cos(2 * b0))
333:
                        Next W
                    End If
                End If
            End If
        Next K

        For K = 0 To LineNumber
            If LineInfo(K, 0) = 26 Then 'Sloped_Seepage
                If WallLine(0, 3) <= LineInfo(K, 1) Then 'wallInfo(0, 3) is Distance to the nearest Sheetpile wall
                    z = LineInfo(K, 1) - WallLine(0, 3) 'Horizontal distance between the wall and left corner of the top line load
                    ' The band lies between a 20° line and a 55° line drawn from the load. For z 2
                    ' and top 10, x1 ≈ 9.27, y1 ≈ 7.14 and the peak sits at m ≈ 8.21.
                    x1 = LineInfo(K, 4) - z * Math.Tan(20 * pi / 180)
                    y1 = LineInfo(K, 4) - z * Math.Tan(55.0 * pi / 180)
                    m = (x1 + y1) / 2
                    z0 = x1 - y1
                    m0 = (InternalData(0, 0) - m) / InterDepth 'Determine start line from the end value

                    ' The peak B1 is chosen so the triangle's area, B1*z0/2, equals
                    ' LineInfo(K,5)*PartialF1(3)*Sqrt(col6) at the band centre.
                    B1 = 2 * LineInfo(K, 5) * PartialF1(3) / z0 * Math.Sqrt(InternalData(m0, 6))
                    For W = 0 To 120
                        If InternalData(W, 0) <= x1 And InternalData(W, 0) >= y1 Then
                            If InternalData(W, 0) >= m Then
                                u = (x1 - InternalData(W, 0)) / (x1 - m) 'up triangle
                                InternalData(W, 22) += B1 * u
                            Else
                                u = (InternalData(W, 0) - y1) / (m - y1) 'down triangle
                                InternalData(W, 22) += B1 * u
                            End If
                            If InternalData(W, 0) < y1 Then Exit For
                        End If
                    Next
                End If
            End If
        Next K

    End Sub
End Module
