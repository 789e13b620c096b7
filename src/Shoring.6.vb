' Builds the net pressure, shear, moment and deflection profiles of a wall held by braces over
' InternalData, a table of depth rows whose column 0 holds an elevation that falls by InterDepth
' per row. SoilType averages the backfill layers above the front soil level into Gamai, Cohesion,
' Fi and NPressType, which LateralPressure3 reads to fill column 19. The other LateralPressure
' routines build the net pressure of column 32 from the pressure columns 19 to 29. MomenttoTie and
' MomenttoTie2 take moments about the first brace, reset nRow and mRow and put the brace load in
' column 33. ShearMoment2 integrates columns 32 and 33, so it relies on them being filled first;
' all routines share state through module-level variables.
Partial Module Shoring

    Sub ShearMoment2()
        Dim Arm As Single, i As Integer, j As Integer, k As Integer, nSkip As Integer
        Dim mSkip As Integer, Jump As Single, SR As Single, DF As Single, FC As Single
        Dim SL As Integer, McY As Single, MbY As Single, MdY As Single, MfY As Single
        Dim Dist As Single
        MaxM = 0 : MinM = 0 : MinF = 0 : MaxF = 0 : MaxB = 0 : MinB = 0 : MaxD = 0 : MinD = 0
        ' Half a row step, so each increment below is a trapezoid: the mean of two neighbouring
        ' rows times InterDepth.
        Arm = 0.5 * InterDepth
        'Integrate force vs. depth, get F = Integral F, Y = Integral F*Y
        For X86 = 1 To kRow
            ' Shear in column 34 is the running trapezoid integral of column 32 plus any point
            ' load held in column 33 at that row; pressures 2 and 4 with InterDepth 1 add 3. Row 0
            ' keeps whatever it already holds.
            InternalData(X86, 34) = InternalData(X86 - 1, 34) + _
            (InternalData(X86 - 1, 32) + InternalData(X86, 32)) * Arm + InternalData(X86, 33)
            ' Moment in column 35 integrates the shear the same way, so it must follow the line
            ' above for the same row.
            InternalData(X86, 35) = InternalData(X86 - 1, 35) + _
            (InternalData(X86 - 1, 34) + InternalData(X86, 34)) * Arm
        Next X86

        MbY = InternalData(0, 35)
        nSkip = 0
        ' Number of brace spans whose moment is shifted: NBracing when Multi is 1, otherwise two
        ' fewer.
        mSkip = NBracing - 2
        If Multi = 1 Then mSkip = NBracing
        'Correction to moment based on linear deflection curve between braces
        For X87 = 1 To mSkip
            ' Bracing(X87, 13) is read as a row index. MbY is taken before the inner loop changes
            ' that row, so the next span starts from the uncorrected moment.
            j = nSkip : nSkip = Bracing(X87, 13) : MfY = MbY : MbY = InternalData(nSkip, 35)
            For i = j + 1 To nSkip
                ' Straight line between the moments at the two brace rows; for rows 0 to 4 with
                ' moments 10 and 30, row 2 gets 20. The brace row itself drops to zero after the
                ' subtraction.
                McY = ((MbY - MfY) / (nSkip - j) * (i - j)) + MfY
                InternalData(i, 35) = InternalData(i, 35) - McY
            Next i
        Next X87

        'Electric Spreadsheet functions
        Jump = ShoringTemp(4) / ShoringProp(0, 4)
        Jump = 1 / (Jump)
        SR = Bracing(0, 0)
        ' Finds the first row strictly below the elevation Bracing(0, 0) and stores it as the
        ' first brace row; if no row qualifies, the old Bracing(0, 13) stays.
        For X9 = 0 To mRow
            If InternalData(X9, 0) < SR Then Bracing(0, 13) = X9 : Exit For
        Next X9
        j = Bracing(0, 13)
        FC = InternalData(0, 32)
        DF = InternalData(j, 32) - FC
        ' SL is an Integer, so the elevation span is rounded to a whole number, for example 7.5
        ' becomes 8, while Dist stays a Single.
        SL = InternalData(0, 0) - InternalData(j, 0)
        For i = 0 To j
            ' Dist runs from SL at row 0 down to about zero at the brace row.
            Dist = SL - (InternalData(0, 0) - InternalData(i, 0))
            ' Deflection1 receives the pressure change before the top pressure, the reverse of the
            ' order passed to Deflection below.
            InternalData(i, 37) = -Deflection1(SL, Dist, DF, FC) * Jump
        Next i
        'Back and front deflection for intermediate bracing locations
        For X7 = 1 To NBracing - 1
            ' Each interior span runs from one brace row to the next, with FC the pressure at the
            ' upper brace and DF its change to the lower one; a brace row shared by two spans
            ' keeps the later span's value.
            i = Bracing(X7 - 1, 13) : j = Bracing(X7, 13) : FC = InternalData(i, 32)
            DF = InternalData(j, 32) - FC
            SL = InternalData(i, 0) - InternalData(j, 0)
            For k = i To j
                Dist = InternalData(i, 0) - InternalData(k, 0)
                InternalData(k, 37) = -Deflection(SL, Dist, FC, DF) * Jump
            Next k
        Next X7
        ' When Multi is 2 the last span mirrors the top one: the loop climbs from mRow to the last
        ' brace with FC the pressure at mRow, so Dist is SL at mRow and near zero at the brace.
        If Multi = 2 Then
            j = Bracing(NBracing - 1, 13) : FC = InternalData(mRow, 32)
            DF = InternalData(j, 32) - FC
            SL = InternalData(j, 0) - InternalData(mRow, 0)
            For k = mRow To j Step -1
                Dist = SL - (InternalData(k, 0) - InternalData(mRow, 0))
                InternalData(k, 37) = -Deflection1(SL, Dist, DF, FC) * Jump
            Next k
        Else
            ' Otherwise the span between brace NBracing - 1 and brace NBracing uses a constant
            ' pressure, since DF is zero.
            i = Bracing(NBracing - 1, 13)
            j = Bracing(NBracing, 13) : FC = InternalData(i, 32)
            DF = 0
            SL = InternalData(i, 0) - InternalData(j, 0)
            For k = i To j
                Dist = InternalData(i, 0) - InternalData(k, 0)
                InternalData(k, 37) = -Deflection(SL, Dist, FC, DF) * Jump
            Next k
        End If

        ' The extremes start at zero, so a Max value is never negative and a Min value never
        ' positive. Every row, including row 0, is scanned.
        For j = 0 To mRow
            If MaxD < InternalData(j, 37) Then MaxD = InternalData(j, 37)
            If MinD > InternalData(j, 37) Then MinD = InternalData(j, 37)
            If MaxM < InternalData(j, 35) Then MaxM = InternalData(j, 35)
            If MinM > InternalData(j, 35) Then MinM = InternalData(j, 35)
            If MaxF < InternalData(j, 34) Then MaxF = InternalData(j, 34)
            If MinF > InternalData(j, 34) Then MinF = InternalData(j, 34)
            If MaxB < InternalData(j, 32) Then MaxB = InternalData(j, 32)
            If MinB > InternalData(j, 32) Then MinB = InternalData(j, 32)
        Next j
        'Scaling
        Arm = (InternalData(0, 0) - InternalData(mRow, 0)) / 3
        ' A flat curve gets factor zero, which avoids dividing by zero and draws it on the base
        ' line.
        McY = If(MaxM = MinM, 0.0, Arm / (MaxM - MinM))
        MfY = If(MaxF = MinF, 0.0, Arm / (MaxF - MinF))
        MbY = If(MaxB = MinB, 0.0, Arm / (MaxB - MinB))
        MdY = If(MaxD = MinD, 0.0, Arm / (MaxD - MinD))
        ' Each plot column is offset by WallLine(0, 1); columns 38 to 41 hold scaled deflection,
        ' pressure, shear and moment.
        Arm = WallLine(0, 1)
        For i = 0 To mRow
            InternalData(i, 38) = (InternalData(i, 37) * MdY) + Arm
            InternalData(i, 39) = (InternalData(i, 32) * MbY) + Arm
            InternalData(i, 40) = (InternalData(i, 34) * MfY) + Arm
            InternalData(i, 41) = (InternalData(i, 35) * McY) + Arm
        Next i

    End Sub

    Sub LateralPressure2()
        Dim i As Integer
        'Free-Earth Method only
        nRow = Dredge / InterDepth - 1

        For j As Integer = 0 To mRow
            If NPressure = 1 Then
                InternalData(j, 28) = InternalData(j, 21) + InternalData(j, 22) + InternalData(j, 23)
            Else
                InternalData(j, 28) = InternalData(j, 19) + InternalData(j, 22) + InternalData(j, 23)
            End If
            InternalData(j, 29) = InternalData(j, 20) + InternalData(j, 22) + InternalData(j, 23) - InternalData(j, 25)
            InternalData(j, 30) = InternalData(j, 28) - InternalData(j, 26)
        Next j
        ' Column 32 ends up equal to column 30 on every row up to mRow.
        For i = 0 To mRow
            InternalData(i, 32) = (InternalData(i, 28) - InternalData(i, 26))
        Next i

    End Sub

    ''' <summary>
    ''' Unlike LateralPressure2 this keeps the current nRow: rows above it get the net of columns 28
    ''' and 26, rows from it down take column 29 as it is.
    ''' </summary>
    Sub LateralPressure13()
        Dim i As Integer
        For j As Integer = 0 To mRow
            InternalData(j, 28) = InternalData(j, 19) + InternalData(j, 22) + InternalData(j, 23)
            InternalData(j, 29) = InternalData(j, 20) + InternalData(j, 22) + InternalData(j, 23) - InternalData(j, 25)
            InternalData(j, 30) = InternalData(j, 28) - InternalData(j, 26)
        Next j
        For i = 0 To nRow - 1
            InternalData(i, 32) = (InternalData(i, 28) - InternalData(i, 26))
        Next i

        For i = nRow To mRow
            InternalData(i, 32) = (InternalData(i, 29))
        Next i
    End Sub

    Sub LateralPressure5()
        Dim i As Integer

        'Fixed-Earth Method only
        nRow = Dredge / InterDepth - 1
        ' Above nRow the pressure is column 28 alone; from nRow down it is column 26 with its sign
        ' reversed.
        For i = 0 To nRow - 1
            InternalData(i, 32) = InternalData(i, 28)
        Next i
        For i = nRow To mRow
            InternalData(i, 32) = -InternalData(i, 26)
        Next i
    End Sub

    ''' <summary>
    ''' Same split as LateralPressure5 but with whatever nRow is already set.
    ''' </summary>
    Sub LateralPressure6()
        Dim i As Integer

        'Fixed-Earth Method only
        For i = 0 To nRow - 1
            InternalData(i, 32) = InternalData(i, 28)

        Next i
        For i = nRow To mRow
            InternalData(i, 32) = -InternalData(i, 26)
        Next i
    End Sub

    Sub MomenttoTie2()
        Dim skip As Single, i As Integer, MomentReduce As Single
        Dim Arm As Single, Jump As Single
        MaxF = 0 : MaxB = 0 : MomentReduce = 0 : skip = 0
        mRow = (WallLine(0, 4) - WallLine(0, 2)) / InterDepth

        Arm = 0.5 * InterDepth
        InternalData(0, 31) = 0
        ' Scans at most 120 row steps, so InternalData needs rows 0 to 120. MaxB and MaxF serve
        ' here as running trapezoid totals of columns 28 and 26.
        For j As Integer = 1 To 120
            MaxB = MaxB + (InternalData(j, 28) + InternalData(j - 1, 28)) * Arm
            MaxF = MaxF + (InternalData(j, 26) + InternalData(j - 1, 26)) * Arm

            ' Lever arm from the brace elevation to the midpoint between rows j - 1 and j.
            Jump = Bracing(0, 0) - InternalData(j, 0) - Arm
            InternalData(j, 31) = (Jump * Arm * (InternalData(j, 30) + InternalData(j - 1, 30))) + InternalData(j - 1, 31)
            'Calculate Moment to first bracing
            MomentReduce = MomentReduce + (Jump * Arm * (InternalData(j, 26) + InternalData(j - 1, 26)))
            skip = skip + (Jump * Arm * (InternalData(j, 28) + InternalData(j - 1, 28)))

            ' Ratio of the column-26 moment to the column-28 moment about the brace, both summed
            ' from row 1.
            FSembm = MomentReduce / skip
            If Multi = False And j >= mRow Then Exit For
            ' With a positive column-26 total, the first row whose ratio passes PartialF1(5)
            ' becomes nRow; if no row does, nRow keeps its earlier value.
            If MaxF > 0 And FSembm > PartialF1(5) Then nRow = j : Exit For
        Next j
        ' The difference of the totals at the stop row becomes a point load at the first row at or
        ' below the brace. The search starts at row 1, as the factors and the shear and moment read
        ' from there, so a brace at the wall top is loaded on the row below it. Bracing(0, 1) holds
        ' the load with the sign reversed.
        For j As Integer = 1 To 120
            If InternalData(j, 0) <= Bracing(0, 0) Then
                InternalData(j, 33) = MaxF - MaxB
                Bracing(0, 1) = -InternalData(j, 33)
                ' The load times ShoringProp(0, 4) squared, divided by 8.
                Bracing(0, 2) = Bracing(0, 1) * (ShoringProp(0, 4) ^ 2) / 8
                Exit For
            End If
        Next
        ' When Multi is 0 the routine ends here with mRow still the wall-bottom row.
        If Multi = False Then Exit Sub
        mRow = nRow + 1
        ' Embedment runs from the front soil elevation down to the row below the stop row, with a
        ' floor of 3 in feet or 1 otherwise.
        Embedment = FrontSoil(0, 1) - InternalData(mRow, 0)
        If Units(0) = "ft" Then
            If Embedment < 3 Then Embedment = 3
        Else
            If Embedment < 1 Then Embedment = 1
        End If
        ' Rows are rebuilt from the top: top 30, front soil 20, InterDepth 0.5 and embedment 4
        ' give nRow 20, mRow 28, then nRow 29.
        nRow = (InternalData(0, 0) - FrontSoil(0, 1)) / InterDepth
        mRow = Embedment / InterDepth + nRow
        nRow = mRow + 1
    End Sub

    ''' <summary>
    ''' Same scan as MomenttoTie2, except the mRow stop and early return apply when Multi exceeds 1
    ''' instead of when it is 0, and the load is scaled by WallLine(0, 12).
    ''' </summary>
    Sub MomenttoTie()
        Dim skip As Single, i As Integer, MomentReduce As Single, Beam As Single
        Dim Arm As Single

        MaxF = 0 : MaxB = 0 : MomentReduce = 0 : skip = 0
        mRow = (WallLine(0, 4) - WallLine(0, 2)) / InterDepth

        Arm = 0.5 * InterDepth
        InternalData(0, 31) = 0
        For j As Integer = 1 To 120
            MaxB = MaxB + (InternalData(j, 28) + InternalData(j - 1, 28)) * Arm
            MaxF = MaxF + (InternalData(j, 26) + InternalData(j - 1, 26)) * Arm

            Beam = Bracing(0, 0) - InternalData(j, 0) - Arm
            InternalData(j, 31) = (Beam * Arm * (InternalData(j, 30) + InternalData(j - 1, 30))) + InternalData(j - 1, 31)
            'Calculate Moment to first bracing
            MomentReduce = MomentReduce + (Beam * Arm * (InternalData(j, 26) + InternalData(j - 1, 26)))
            skip = skip + (Beam * Arm * (InternalData(j, 28) + InternalData(j - 1, 28)))

            FSembm = MomentReduce / skip
            If Multi > 1 And j >= mRow Then Exit For
            If MaxF > 0 And FSembm > PartialF1(5) Then nRow = j : Exit For
        Next j
        For j As Integer = 1 To 120
            If InternalData(j, 0) <= Bracing(0, 0) Then
                InternalData(j, 33) = MaxF - MaxB
                Bracing(0, 1) = -InternalData(j, 33)
                Bracing(0, 2) = Bracing(0, 1) * (WallLine(0, 12) ^ 2) / 8
                Exit For
            End If
        Next
        If Multi > 1 Then Exit Sub
        mRow = nRow + 1
        Embedment = FrontSoil(0, 1) - InternalData(mRow, 0)
        If Units(0) = "ft" Then
            If Embedment < 3 Then Embedment = 3
        Else
            If Embedment < 1 Then Embedment = 1
        End If
        nRow = (InternalData(0, 0) - FrontSoil(0, 1)) / InterDepth
        mRow = Embedment / InterDepth + nRow
        nRow = mRow + 1
    End Sub

    Sub SoilType()
        Dim i As Integer
        Dim ByArray(20) As Single
        Dim Unit As Single, sum As Single, ratio As Single
        sum = 0 : i = 0
        ' Walks the layers from the top while layer i lies above the front soil elevation,
        ' stopping at NBackline; ByArray has room for 21 layers.
        While Not (CDbl(BackSoil(i, 1)) <= CDbl(FrontSoil(0, 1)) Or i = NBackline)
            ' A layer whose successor is at or below the front level, or is the last, is cut at
            ' the front level; others use the gap to the next layer top.
            If CDbl(BackSoil(i + 1, 1)) <= CDbl(FrontSoil(0, 1)) Or i + 1 = NBackline Then
                ByArray(i) = BackSoil(i, 1) - FrontSoil(0, 1)
            Else
                ByArray(i) = BackSoil(i, 1) - BackSoil(i + 1, 1)
            End If
            If BackSoil(i, 5) > 0 Then sum = sum + ByArray(i)
            i = i + 1
        End While
        ratio = sum / Dredge

        Gamai = 0
        ' When more than 40 percent of Dredge is layers with a positive column 5, depth-weighted
        ' Cohesion and Gamai are formed; Math.Tan reads column 9 as radians.
        If ratio > 0.4 Then
            Cohesion = 0
            For ii = 0 To i - 1
                Fi = BackSoil(ii, 9) : Unit = BackSoil(ii, 6)
                sum = BackSoil(ii, 3) * Unit * ByArray(ii) * Math.Tan(Fi) * 0.5
                Cohesion = Cohesion + (ByArray(ii) / Dredge) * (BackSoil(ii, 5) + sum)
                Gamai = Gamai + (ByArray(ii) / Dredge) * BackSoil(ii, 3)
            Next
            NPressType = 2
            ' Gamai 0.12, Dredge 20 and Cohesion 0.8 give 3, so NPressType becomes 3; above 4 it
            ' stays 2.
            If Gamai * Dredge / Cohesion <= 4 Then NPressType = 3
        Else
            Fi = 0
            For ii = 0 To i - 1
                Cohesion = BackSoil(ii, 5)
                ' The routine leaves after the message with Fi and Gamai partly summed and
                ' NPressType unchanged.
                If BackSoil(ii, 3) = 0 Then MsgBox("Soil unit weight = 0.　Please correct.") : Exit Sub
                sum = (2 * Cohesion) / (Dredge * BackSoil(ii, 3))
                sum = Math.Atan(sum)
                Fi = Fi + (ByArray(ii) / Dredge) * (sum + BackSoil(ii, 9))

                Gamai = Gamai + (ByArray(ii) / Dredge) * BackSoil(ii, 3)
            Next
            NPressType = 1
        End If
    End Sub

    Sub LateralPressure3()
        Dim i As Integer, k As Integer
        Dim Press06 As Single, ii As Integer, Ticks As Single

        'Free-Earth Method only
        nRow = Dredge / InterDepth - 1

        Select Case NPressure
            Case 1
                Press06 = Rankine()
                For ii = 0 To nRow
                    InternalData(ii, 19) = InternalData(ii, 21)
                Next ii
            Case 2
                Select Case NPressType
                    Case 1
                        Press06 = Rankine()
                        ' A uniform pressure of 0.65 * Gamai * Dredge times the value from
                        ' Rankine; 0.12, 20 and 0.3 give 0.468.
                        Ticks = 0.65 * Gamai * Dredge * Press06
                        k = 0
                        For i = 0 To 0 + 120
                            If k <= nRow Then
                                ' Rows with zero in column 1 get zero and are not counted, so the
                                ' pressure covers nRow + 1 counted rows; later rows keep their old
                                ' column 19.
                                If InternalData(i, 1) = 0 Then
                                    InternalData(i, 19) = 0
                                Else
                                    InternalData(i, 19) = Ticks
                                    k = k + 1
                                End If
                            End If
                        Next i
                    Case 2
                        ' Peak is Gamai * Dredge - 4 * Cohesion. mRow is overwritten with the row
                        ' count of a quarter of Dredge, which later code will see.
                        Ticks = Gamai * Dredge * (1 - ((4 * Cohesion) / (Gamai * Dredge)))
                        mRow = (0.25 * Dredge) / InterDepth
                        ' Rise per counted row; a peak of 2 over 10 rows climbs 0.2 per row, then
                        ' holds.
                        Press06 = Ticks / mRow
                        k = 0 : InternalData(0, 19) = 0
                        For i = 1 To 0 + 120
                            If k <= nRow Then
                                If InternalData(i, 1) = 0 Then
                                    InternalData(i, 19) = 0
                                Else
                                    If k < mRow Then
                                        InternalData(i, 19) = InternalData(i - 1, 19) + Press06
                                    Else : InternalData(i, 19) = InternalData(i - 1, 19)
                                    End If
                                    k = k + 1
                                End If
                            End If
                        Next i
                    Case 3
                        ' A trapezoid: rising over the first quarter of Dredge, flat to three
                        ' quarters, then falling by the same step.
                        Ticks = 0.3 * Gamai * Dredge
                        mRow = (0.25 * Dredge) / InterDepth
                        Press06 = Ticks / mRow
                        k = 0
                        InternalData(0, 19) = 0
                        For i = 1 To 0 + 120
                            If k <= nRow Then
                                If InternalData(i, 1) = 0 Then
                                    InternalData(i, 19) = 0
                                Else
                                    If k < mRow Then InternalData(i, 19) = InternalData(i - 1, 19) + Press06
                                    If k >= mRow And k < 3 * mRow Then InternalData(i, 19) = InternalData(i - 1, 19)
                                    If k >= 3 * mRow Then InternalData(i, 19) = InternalData(i - 1, 19) - Press06

                                    k = k + 1
                                End If
                            End If
                        Next i
                End Select

        End Select

        ' When Control2(11) is 1, column 42 is added to column 19 on all 121 rows.
        If Control2(11) = 1 Then
            For i = 0 To 0 + 120
                InternalData(i, 19) = InternalData(i, 19) + InternalData(i, 42)
            Next i
        End If

    End Sub

End Module
