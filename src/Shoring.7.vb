Partial Module Shoring


    Sub BracingForce2()
        Dim k, n, t As Integer
        Dim dArea, dArea2, p, dp As Single
        Dim up As Single
        Dim t2 As Single

        ' Half a slice is taken off each lever arm so that a slice's load acts at its mid-depth
        ' rather than at its top.
        up = 0.5 * InterDepth
        '*** the tip of the wall
        mRow = (Dredge / InterDepth)
        t = 0
        t2 = 0.0#


        ' Two braces act as a simple span. The load above dredge is split by taking moments about
        ' the lower brace.
        If NBracing = 2 Then
            p = Bracing(1, 0)
            dArea = 0
            dArea2 = 0

            ' Sums every slice from the top down to the dredge row. dArea is the moment about the
            ' lower brace and dArea2 is the total load.
            While t <> mRow
                dp = InternalData(t, 0) - p - up
                dArea = dArea + InternalData(t, 30) * InterDepth * dp
                dArea2 = dArea2 + InternalData(t, 30) * InterDepth
                t = t + 1
            End While

            ' Upper share = moment / brace spacing, and the lower brace takes the rest. For
            ' example, a load of 100 with a moment of 300 over a spacing of 5 gives 60 and 40.
            dp = Bracing(0, 0) - p
            Bracing(0, 1) = dArea / dp
            Bracing(1, 1) = dArea2 - Bracing(0, 1)
        Else

            ' Each span between brace k and k+1 is closed in turn. t is not reset, so a slice is
            ' never counted in two spans.
            For k = 0 To NBracing - 3
                p = Bracing(k + 1, 0)
                dArea = 0
                dArea2 = 0

                While InternalData(t, 0) > p
                    dp = InternalData(t, 0) - p - up
                    dArea = dArea + InternalData(t, 30) * InterDepth * dp
                    dArea2 = dArea2 + InternalData(t, 30) * InterDepth
                    t2 = t2 + InternalData(t, 30) * InterDepth
                    t = t + 1
                End While

                dp = Bracing(k, 0) - p
                ' Adds to the share already given to this brace by the span above it. This is why
                ' row k+1 is written before the next pass reads it.
                Bracing(k, 1) = Bracing(k, 1) + dArea / dp
                Bracing(k + 1, 1) = dArea2 - dArea / dp
            Next
            '***  time after bracing =NBracing-1

            p = Bracing(NBracing - 2, 0)

            dArea = 0
            ' The last span is summed upward from dredge, and its moment is taken about the brace
            ' above it.
            t = mRow
            dArea2 = 0

            While InternalData(t, 0) < p
                dp = p - InternalData(t, 0) - up
                dArea = dArea + InternalData(t, 30) * InterDepth * dp
                dArea2 = dArea2 + InternalData(t, 30) * InterDepth
                t = t - 1
            End While

            ' The lowest brace gets moment / spacing. The brace above it keeps the remainder in
            ' addition to its earlier share.
            dp = p - Bracing(NBracing - 1, 0)
            Bracing(NBracing - 1, 1) = dArea / dp
            Bracing(NBracing - 2, 1) = Bracing(NBracing - 2, 1) + dArea2 - dArea / dp
        End If

        '*******************************************************************************
        '***  when the tip of wall elevation is above bracing level, bracing force maybe
        '***  heavy so that the cantilever of wall will produce defection =2.2-2.3)
        '***  Where does maximum defection occur?

        kRow = (Math.Abs(WallLine(0, 2) - WallLine(0, 4)) / InterDepth)
        ' Load on the wall between dredge and the tip rows is carried by the lowest brace.
        dArea2 = 0
        For t = mRow To kRow
            dArea2 = dArea2 + InternalData(t, 30) * InterDepth
        Next t
        Bracing(NBracing - 1, 1) = Bracing(NBracing - 1, 1) + dArea2
        '******************************************************************************
        '***  compute bracing force
        t = 0
        For k = 0 To NBracing - 1
            ' Stops at the first row whose elevation lies strictly below the brace level.
            While InternalData(t, 0) >= Bracing(k, 0)
                t = t + 1
            End While
            Bracing(k, 13) = t
            ' The brace force is entered as a negative point load on that row of the pressure
            ' table.
            InternalData(t, 33) = -Bracing(k, 1)

            If BracingType = 1 Then
                n = Bracing(k, 14)
                ' Waler moment w·L²/8 with L as the nail spacing. A force of 50 with a spacing of
                ' 3 gives 50·9/8 = 56.25.
                Bracing(k, 2) = (Bracing(k, 1) * NailProp(n, 2) ^ 2) / 8
            Else
                Bracing(k, 2) = Bracing(k, 1) * WallLine(0, 12) ^ 2 / 8
            End If

        Next
        mRow = kRow
        ' Needs Bracing to hold a row at index NBracing.
        Bracing(NBracing, 13) = mRow
        Exit Sub
    End Sub
    Sub BracingForce3()
        Dim saterrow, k, t, n As Integer
        Dim hf As Single
        Dim dArea, dArea2, p, dp As Single
        Dim up As Single
        Dim t2 As Single

        ' Row of the front soil surface, counted down from the wall top. FrontSoil holds strings
        ' that are converted here.
        nRow = (WallLine(0, 4) - FrontSoil(0, 1)) / InterDepth
        saterrow = nRow

        ' Walks down to the first row where net pressure turns negative. The last non-negative row
        ' is where pressure changes sign.
        While InternalData(saterrow, 30) >= 0
            saterrow = saterrow + 1
        End While
        '***************************************************************************
        '***  there is two situations for multiply line wall
        '***  (1) form 2D wall (2) form 3D wall
        If Multi = 1 Then
            hf = InternalData(saterrow - 1, 0)
            kRow = saterrow - 1
        Else ' Multi>1  generate wall is different
            ' With several wall lines the support point is never taken below the wall tip
            ' elevation.
            If InternalData(saterrow - 1, 0) >= WallLine(0, 2) Then
                hf = InternalData(saterrow - 1, 0)
                kRow = saterrow - 1
            Else
                hf = WallLine(0, 2)
                kRow = (WallLine(0, 4) - WallLine(0, 2)) / InterDepth
            End If
        End If

        '***************************************************************************
        '***    bracing force is computed
        '   the bracing level must be from the tip of cantilever wall to down
        up = (0.5 * InterDepth)
        mRow = (Dredge / InterDepth)
        t = 0
        t2 = 0.0#

        For k = 0 To NBracing - 1
            ' Reads Bracing(NBracing, 0) on the last pass before replacing it with hf, so Bracing
            ' needs NBracing + 1 rows.
            p = Bracing(k + 1, 0)
            If k = NBracing - 1 Then p = hf
            dArea = 0
            dArea2 = 0

            While InternalData(t, 0) > p
                dp = InternalData(t, 0) - p - up
                dArea = dArea + InternalData(t, 30) * InterDepth * dp
                dArea2 = dArea2 + InternalData(t, 30) * InterDepth
                t2 = t2 + InternalData(t, 30) * InterDepth
                t = t + 1
            End While

            dp = Bracing(k, 0) - p
            Bracing(k, 1) = Bracing(k, 1) + dArea / dp
            Bracing(k + 1, 1) = dArea2 - dArea / dp
            ' Stores the row where each span ended. The last pass writes the reaction at hf into
            ' row NBracing.
            Bracing(k + 1, 13) = t
        Next

        '***********************************************************
        '***  find moment at place where is y:=-M/Fy
        ' From row 1: the factors and the shear and moment do not read the top row, so a brace at
        ' the wall top is loaded on the row below it.
        t = 1
        For k = 0 To NBracing - 1
            While InternalData(t, 0) > Bracing(k, 0)
                t = t + 1
            End While
            InternalData(t, 33) = -Bracing(k, 1)

            If BracingType = 1 Then
                n = Bracing(k, 14)
                Bracing(k, 2) = (Bracing(k, 1) * NailProp(n, 2) ^ 2) / 8
            Else
                Bracing(k, 2) = Bracing(k, 1) * WallLine(0, 12) ^ 2 / 8
            End If
        Next

        InternalData(kRow, 33) = -Bracing(NBracing, 1)

        If Multi > 1 Then
            '***  Top of relaxed soil
            mRow = (WallLine(0, 4) - WallLine(0, 2)) / InterDepth

        Else

            ' Embedment is found by adding passive (negative) pressure below the zero-pressure row
            ' until it exceeds the lowest brace force times PartialF1(7).
            dArea = 0
            t = kRow + 1
            While dArea > -Bracing(NBracing - 1, 1) AndAlso t <= 120
                dArea = dArea + InternalData(t, 30) * InterDepth
                t = t + 1
            End While


            While dArea > -Bracing(NBracing - 1, 1) * PartialF1(7) AndAlso t <= 120 '1.2
                dArea = dArea + InternalData(t, 30) * InterDepth
                t = t + 1
            End While

            mRow = t - 1
            ' Embedment is limited to 120 rows.
            If t > 120 Then
                MsgBox("Embedment is too deep, result is mislead")
                mRow = 120
            End If

            Embedment = InternalData(nRow, 0) - InternalData(mRow, 0)

            ' Minimum embedment is 3 when Units(0) is "ft" and 1 otherwise.
            If Units(0) = "ft" Then
                If Embedment < 3 Then Embedment = 3
            Else
                If Embedment < 1 Then Embedment = 1
            End If
            ' The row is recomputed so that any raised minimum embedment also moves mRow. For
            ' example, 3 ft at 0.5 per row gives nRow + 6.
            mRow = Embedment / InterDepth + nRow

        End If
    End Sub


    Sub LateralPressure4()
        Dim t As Integer

        ' Runs through row mRow inclusive, so mRow must already be set.
        For t = 0 To mRow
            If NPressure = 1 Then
                InternalData(t, 28) = InternalData(t, 21) + InternalData(t, 22) + InternalData(t, 23)
            Else
                InternalData(t, 28) = InternalData(t, 19) + InternalData(t, 22) + InternalData(t, 23)
            End If
            ' '  active pressure acting on the wall
            InternalData(t, 32) = InternalData(t, 28) - InternalData(t, 26)
        Next
    End Sub

    '** criteria use in common practice for clean sand
    Sub Piping()
        Dim incr As Single
        Dim Soilcf As Single

        Fif = FrontSoil(0, 9)

        Cf = FrontSoil(0, 5)
        Soilcf = FrontSoil(0, 4)

        incr = Dredge / 2

        Hemb = FrontSoil(0, 1) - InternalData(mRow, 0)

        ' Front soil below the water level uses the unit weight reduced by WNG(0).
        If FrontSoil(0, 1) < FWaterEle Then
            Soilcf = Soilcf - WNG(0)

        End If

        ' Bearing capacity factors of Prandtl–Reissner form, with Fif in radians. Nc has no value
        ' at zero friction, so its limit of 5.14 is used.
        Nq = ((Math.Tan(0.7853981635 + Fif / 2)) ^ 2) * Math.Exp(3.141592654 * Math.Tan(Fif))
        If Fif = 0 Then
            Nc = 5.14
        Else
            Nc = (Nq - 1) / Math.Tan(Fif)
        End If
        ' Nγ = 2(Nq + 1)tanφ.
        Nr = 2 * (Nq + 1) * Math.Tan(Fif)

        Dim FSh As Single

        ' Ultimate capacity c·Nc + ½γ·B·Nγ + γ·D·Nq, with half the dredge depth as B and Hemb as
        ' D.
        FSh = Cf * Nc + 0.5 * Soilcf * incr * Nr + Soilcf * Hemb * Nq
        FShv = FSh / InternalData(mRow, 18)

        ' Embedment grows by 10 % per pass (4 → 4.4 → 4.84) until the factor exceeds PartialF1(8).
        ' Only the Nq term changes with Hemb.
        Do While FShv <= PartialF1(8) '1.5
            Hemb = 1.1 * Hemb
            FSh = Cf * Nc + 0.5 * Soilcf * incr * Nr + Soilcf * Hemb * Nq
            FShv = FSh / InternalData(mRow, 18)

        Loop
        mRow = (Dredge + Hemb) / InterDepth

        ' Moves the wall tip to the depth that gives the required factor.
        WallLine(0, 2) = WallLine(0, 4) - (Dredge + Hemb)

    End Sub

    Sub Tieback()
        Dim i, l, k As Integer
        Dim tun1, tun2, tunTemp, Tu2 As Single
        Dim C2, M2, xtemp, ytemp, slope, FrontLine As Single
        Dim Interscet As Integer

        SoilNail()


        For i = 0 To Control(9) - 1
            ' Only tiebacks whose end at (U1, W1) lies above the front soil elevation are
            ' processed.
            If NailInfo(i, 1) > FrontSoil(0, 1) Then
                U1 = NailInfo(i, 0)
                W1 = NailInfo(i, 1)            '' Point the right end of tie-back (anchor)
                U2 = NailInfo(i, 4)
                W2 = NailInfo(i, 5)
                C2 = NailInfo(i, 2)
                M2 = NailInfo(i, 3)
                '' Point the left end of tie-back (Center of wall)
                Bracing(i, 6) = Math.Sqrt((C2 - U1) ^ 2 + (M2 - W1) ^ 2)
                Bracing(i, 7) = Math.Sqrt((C2 - U2) ^ 2 + (M2 - W2) ^ 2)


                l = NailInfo(i, 6) - 1  ' Type of nail is stored in NailInfo

                slope = Math.Atan((W2 - W1) / (U2 - U1))
                ' Angle in degrees with the sign reversed from Atan's.
                Bracing(i, 8) = -slope * 180 / 3.14159

                Bracing(i, 14) = l
                '''' UC1 to UC6
                Bracing(i, 17) = NailProp(l, 7) / (Bracing(i, 6) + Bracing(i, 7) * 0.5)  'UC5 in CBBTS

                ''' Length of nail inside failure line
                ''' In Bracing array:: column 4 ->Diameter column7- > bearing capacity
                For k = 0 To NLayer - 2

                    xtemp = Failure1(k, 0)
                    ytemp = Failure1(k, 1)
                    FrontLine = Failure1(k + 1, 0)
                    tun1 = Failure1(k + 1, 1)
                    ' On a crossing, FrontLine and tun1 are then used as the point where the
                    ' failure line cuts the nail.
                    Call Intercept7(FrontLine, xtemp, tun1, ytemp, Interscet)


                    If Interscet = 1 Then
                        '   find the point that the failure lines cut through the nail
                        Bracing(i, 11) = Math.Sqrt((FrontLine - U1) ^ 2 + (tun1 - W1) ^ 2)

                        ' When the crossing lies at or before C2, the whole length from (C2, M2)
                        ' to (U2, W2) counts as bond.
                        If FrontLine <= NailInfo(i, 2) Then
                            tunTemp = Math.Sqrt((C2 - U2) ^ 2 + (M2 - W2) ^ 2)

                            ' Pull-out = bond length · NailProp(l, 0) · 3.14 · NailProp(l, 1). For
                            ' example, 5 · 0.1 · 3.14 · 100 = 157.
                            tun2 = tunTemp * NailProp(l, 0) * 3.14 * NailProp(l, 1)
                            Tu2 = NailProp(l, 4)

                            Bracing(i, 4) = NailProp(l, 0)
                            Bracing(i, 5) = NailProp(l, 1)
                            Bracing(i, 9) = tunTemp

                            ' Ratio of tendon capacity to pull-out, written before tun2 is capped
                            ' at the tendon capacity.
                            If tun2 > 0 Then Bracing(i, 10) = Tu2 / tun2
                            If tun2 > Tu2 Then tun2 = Tu2

                        Else
                            tunTemp = Math.Sqrt((FrontLine - U2) ^ 2 + (tun1 - W2) ^ 2)

                            tun2 = tunTemp * NailProp(l, 0) * 3.14 * NailProp(l, 1)
                            Bracing(i, 9) = tunTemp

                            tunTemp = Math.Sqrt((C2 - FrontLine) ^ 2 + (M2 - tun1) ^ 2)

                            ' Resistance on the wall side is the bond from C2 to the crossing plus
                            ' the tendon capacity.
                            Tu2 = tunTemp * NailProp(l, 0) * 3.14 * NailProp(l, 1) + NailProp(l, 4)

                            Bracing(i, 4) = NailProp(l, 0)
                            Bracing(i, 5) = NailProp(l, 1)

                            If tun2 > 0 Then Bracing(i, 10) = Tu2 / tun2
                            If tun2 > Tu2 Then tun2 = Tu2

                        End If
                        Bracing(i, 3) = tun2 * Math.Cos(slope)
                        ' Divides by the spacing to give a force per unit width.
                        If WallLine(0, 12) > 0 Then Bracing(i, 3) = Bracing(i, 3) / NailProp(l, 2)
                        ' Only the first failure segment the nail crosses is used.
                        Exit For

                    End If

                Next

            End If
        Next
    End Sub

    ' Calculate for only applied total tension
    ' It is used for 2D analysis
    Sub Tieback2()
        Dim i, l, k As Integer
        Dim tun1, tun2, tunTemp, Tu2 As Single
        Dim C2, M2, xtemp, ytemp, slope, FrontLine As Single
        Dim j, k1 As Integer
        Dim N As Integer
        Dim Interscet As Integer

        N = 0

        SoilNail()

        For i = 0 To Control(9) - 1

            j = NailInfo(i, 6)
            k1 = NailProp(j - 1, 6)

            ' Nail types whose NailProp column 6 equals 1 are skipped. N packs the remaining nails
            ' into consecutive Bracing rows.
            If k1 = 1 Then
            Else
                Interscet = 0
                If NailInfo(i, 1) > FrontSoil(0, 1) Then
                    U1 = NailInfo(i, 0)
                    W1 = NailInfo(i, 1)            '' Point the right end of tie-back (anchor)
                    U2 = NailInfo(i, 4)
                    W2 = NailInfo(i, 5)
                    C2 = NailInfo(i, 2)
                    M2 = NailInfo(i, 3)
                    '' Point the left end of tie-back (Center of wall)
                    Bracing(N, 6) = Math.Sqrt((C2 - U1) ^ 2 + (M2 - W1) ^ 2)
                    Bracing(N, 7) = Math.Sqrt((C2 - U2) ^ 2 + (M2 - W2) ^ 2)


                    l = NailInfo(i, 6) - 1  ' Type of nail is stored in NailInfo

                    slope = Math.Atan((W2 - W1) / (U2 - U1))
                    Bracing(N, 8) = -slope * 180 / 3.14159

                    Bracing(N, 14) = l
                    ''' Length of nail inside failure line
                    ''' In Bracing array:: column 4 ->Diameter column7- > bearing capacity
                    For k = 0 To NLayer - 2

                        xtemp = Failure1(k, 0)
                        ytemp = Failure1(k, 1)
                        FrontLine = Failure1(k + 1, 0)
                        tun1 = Failure1(k + 1, 1)
                        Call Intercept8(FrontLine, xtemp, tun1, ytemp, Interscet)


                        If Interscet = 1 Then
                            '             Find the point that the failure lines cut through the nail
                            Bracing(N, 11) = Math.Sqrt((FrontLine - U1) ^ 2 + (tun1 - W1) ^ 2)
                            ' Required tension = horizontal force / cos(slope) · PartialF1(10) ·
                            ' spacing. Dividing by the bond per unit length then gives the length
                            ' needed.
                            tun2 = (Bracing(N, 1) / Math.Cos(slope)) * PartialF1(10) * NailProp(l, 2)
                            tunTemp = tun2 / (NailProp(l, 0) * 3.14 * NailProp(l, 1))
                            Tu2 = NailProp(l, 4)
                            Bracing(N, 4) = NailProp(l, 0)
                            Bracing(N, 5) = NailProp(l, 1)
                            If tun2 > 0 Then Bracing(N, 10) = Tu2 / tun2
                            If tun2 > Tu2 Then tun2 = Tu2

                            Bracing(N, 9) = tunTemp
                            Bracing(N, 3) = tun2 * Math.Cos(slope)
                            If WallLine(0, 12) > 0 Then Bracing(N, 3) = Bracing(N, 3) / NailProp(l, 2)
                            ' Columns 6 and 7 are replaced by the free length to the crossing and
                            ' the required bond length.
                            Bracing(N, 6) = Bracing(N, 11)
                            Bracing(N, 7) = Bracing(N, 9)
                            Exit For
                        End If
                    Next

                End If

                If Interscet = 1 Then
                    '*** assume the anchor point is intercept with failure line
                    k = NailInfo(i, 8)
                    ' Finds the type-8 line whose end meets the start of line k.
                    For j = 0 To Control(11) - 1
                        If LineInfo(j, 0) = 8 And LineInfo(j, 3) = LineInfo(k, 1) And LineInfo(j, 4) = LineInfo(k, 2) Then
                            Exit For
                        End If
                    Next

                    ' Moves that end along the slope by the free length. Line k then starts there and
                    ' runs on for the bond length.
                    LineInfo(j, 3) = LineInfo(j, 1) + Bracing(N, 11) * Math.Cos(slope)
                    LineInfo(j, 4) = LineInfo(j, 2) + Bracing(N, 11) * Math.Sin(slope)
                    LineInfo(k, 1) = LineInfo(j, 3)
                    LineInfo(k, 2) = LineInfo(j, 4)
                    LineInfo(k, 3) = LineInfo(k, 1) + Bracing(N, 9) * Math.Cos(slope)
                    LineInfo(k, 4) = LineInfo(k, 2) + Bracing(N, 9) * Math.Sin(slope)
                End If

                N = N + 1

            End If

        Next

    End Sub
    '' Calculate for only applied total tension
    '' It is used for 3D analysis mainly
    Sub Tieback4()
        Dim i, j As Integer
        Dim i0, j0 As Integer
        Dim x1, x2, w1, w2, length, CosBeta, VLoad As Single
        Dim pi As Double
        '##########################################################
        '***    for the 3D program there is no need which tieback
        '***    is failed, so the pre-load tieback cannot crossing
        '***    the failure line
        '
        Shoring_Results.DataGridView2.Columns(4).Visible = True
        Shoring_Results.DataGridView2.Columns(5).Visible = True

        Dim i1, Irow As Integer

        i = 0
        j = 0

        pi = 3.141592654

        j0 = Shoring_Results.DataGridView2.Rows.Count

        For Irow = 0 To j0 - 1

            Shoring_Results.DataGridView2.Rows.Clear()

        Next

        ' Preload values replace the computed forces for rows 0 through NPreload.
        If NPreload > 0 Then
            For Irow = 0 To NPreload
                Bracing(Irow, 1) = PreLoad(Irow, 2)

            Next

        End If

        '################################################################################
        For Irow = Control(1) To Control(11)

            ' Type-8 lines and type-9 lines are counted separately by j and i, so rows pair up by
            ' their order.
            If LineInfo(Irow, 0) = 8 Then ''for type 8

                x1 = LineInfo(Irow, 1) '' this point is the center of wall
                x2 = LineInfo(Irow, 3) '' this point is the anchor of tieback SW
                w1 = LineInfo(Irow, 2)
                w2 = LineInfo(Irow, 4)

                Bracing(j, 0) = w1
                length = Math.Sqrt((x1 - x2) ^ 2 + (w1 - w2) ^ 2)
                Bracing(j, 6) = length   '' the length of tieback(SW)
                j = j + 1

            End If

            If LineInfo(Irow, 0) = 9 Then ''for tieback

                i0 = LineInfo(Irow, 5) - 1 '' the material index

                x1 = LineInfo(Irow, 1) '' this point is the center of well
                x2 = LineInfo(Irow, 3) '' this point is the anchor of tieback

                w1 = LineInfo(Irow, 2)
                w2 = LineInfo(Irow, 4)

                length = Math.Sqrt((x1 - x2) ^ 2 + (w1 - w2) ^ 2)

                CosBeta = (x2 - x1) / length

                Bracing(i, 2) = Bracing(i, 1) * ShoringProp(i0, 4) ^ 2 / 8
                ' Horizontal force is turned into tendon tension only when no preload was given.
                If NPreload = 0 Then Bracing(i, 1) = Bracing(i, 1) / CosBeta '' tension force

                VLoad = length * NailProp(i0, 0) * pi * NailProp(i0, 1)

                ' Bond capacity is capped by NailProp columns 3 and 4, then divided by spacing.
                If VLoad > NailProp(i0, 3) Then VLoad = NailProp(i0, 3)
                If VLoad > NailProp(i0, 4) Then VLoad = NailProp(i0, 4)

                Bracing(i, 3) = VLoad / NailProp(i0, 2)
                ' Ratio of capacity to force.
                Bracing(i, 4) = Bracing(i, 3) / Bracing(i, 1)
                Bracing(i, 7) = length
                Bracing(i, 8) = Math.Acos(CosBeta) * 180 / pi

                Shoring_Results.DataGridView2.Rows.Add()
                ' NewRowIndex − 1 is the row just added only while the grid shows its new-row
                ' line. Otherwise NewRowIndex is −1.
                Shoring_Results.DataGridView2.Rows(Shoring_Results.DataGridView2.NewRowIndex - 1).Cells(0).Value = Format((i + 1), "##")
                For i1 = 1 To 5
                    Shoring_Results.DataGridView2.Rows(Shoring_Results.DataGridView2.NewRowIndex - 1).Cells(i1).Value = Format(Bracing(i, i1 - 1), "##0.0")
                Next
                i = i + 1

            End If

        Next
        '################################################################################
        '**** wall is anchored by tieback and one line rectangular, then all of dimensions are known *****
    End Sub

    Sub Tieback3()

        Dim x1, x2, w1, w2, length, CosBeta, VLoad As Single

        Dim pi As Double
        Dim i As Integer
        '##########################################################
        '*** for the 3D program there is no need which tieback
        '*** is failed, so the pre-load tieback cannot crossing
        '*** the failure line
        pi = 3.141592654

        ' Only the first type-9 line is read, and it always uses nail type 0 and Bracing row 0.
        For i = 0 To Control(11)

            If LineInfo(i, 0) = 8 Then ''for type 8

                x1 = LineInfo(i, 1) '' this point is the center of wall
                x2 = LineInfo(i, 3) '' this point is the anchor of tieback SW
                w1 = LineInfo(i, 2)
                w2 = LineInfo(i, 4)

                length = Math.Sqrt((x1 - x2) ^ 2 + (w1 - w2) ^ 2)
                Bracing(0, 6) = length
                '' the length of tieback(SW)
            End If

            If LineInfo(i, 0) = 9 Then ''for tieback

                x1 = LineInfo(i, 1) '' this point is the center of well
                x2 = LineInfo(i, 3) '' this point is the anchor of tieback

                w1 = LineInfo(i, 2)

                w2 = LineInfo(i, 4)

                length = Math.Sqrt((x1 - x2) ^ 2 + (w1 - w2) ^ 2)
                CosBeta = (x2 - x1) / length

                VLoad = length * NailProp(0, 0) * pi * NailProp(0, 1)

                If VLoad > NailProp(0, 3) Then VLoad = NailProp(0, 3)

                If VLoad > NailProp(0, 4) Then VLoad = NailProp(0, 4)

                ' Unlike the multi-tieback version, the horizontal component is taken here.
                Bracing(0, 3) = VLoad * CosBeta / NailProp(0, 2)
                Bracing(0, 4) = Bracing(0, 3) / Bracing(0, 1)
                Bracing(0, 7) = length
                Bracing(0, 8) = Math.Acos(CosBeta) * 180 / pi

                Exit For
            End If

        Next
        '**** wall is anchored by tieback and one line rectangular, then all of dimensions are known *****
    End Sub

End Module
