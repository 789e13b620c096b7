' Builds and reads a depth table, InternalData, whose 121 rows run down from the top (row 0), with
' each row's elevation in column 0 and pressures, running sums and plot coordinates in later
' columns. Water pressure is written first. The pressure columns are then factored below a cut-off
' level and combined into columns 28 to 30. The moment and force routines integrate those columns
' downward to pick the row indices nrow and mrow, where the ratios FSembm and FSembx reach
' PartialF1(7) and PartialF1(6), and ShearMoment then integrates columns 32 and 33 down to mrow
' and scales the results for drawing. Several routines expect an earlier one to have set nrow or
' mrow, or to have left the module-level MaxF and MaxB partly summed.
Imports System.Data.OleDb
Imports System.Math
Partial Module Shoring
    ''' <summary>
    ''' Writes net water pressure, back side minus front side, to column 23 for rows 1 to M. Row 0
    ''' and rows past M stay 0, and an N other than 1 or 2 leaves the whole column at 0. Each side's
    ''' head is measured from its water elevation until a row whose factor column (2 for back, 10
    ''' for front) is zero; from then on it is measured from that row.
    ''' </summary>
    Public Sub Waterpressure(ByVal M As Integer, ByVal N As Integer)
        Dim Dw1 As Single, Count As Integer, Dw As Single
        Dim Dw2 As Single, tDw1 As Single, Count2 As Integer
        Dim i As Integer, j As Integer, k As Integer
        For i = 0 To 120
            InternalData(i, 23) = 0
        Next i
        Dw1 = BWaterEle
        Dw2 = FWaterEle
        ' Rows between the front soil level and row M; the Single result is rounded on assignment,
        ' e.g. (10 - 8) / 0.5 = 4.
        Count2 = (FrontSoil(0, 1) - InternalData(M, 0)) / InterDepth
        For j = 1 To M
            Select Case N
                Case 1
                    If InternalData(j, 2) = 0 Then Dw1 = InternalData(j, 0)
                    If InternalData(j, 10) = 0 Then Dw2 = InternalData(j, 0)
                    ' With WNG(0) = 10, Dw1 = 10, elevation 8, column 2 = 1 and column 10 = 0, the
                    ' row gets 10 × 2 × 1 = 20.
                    InternalData(j, 23) = WNG(0) * (Dw1 - InternalData(j, 0)) * InternalData(j, 2) - WNG(0) * (Dw2 - InternalData(j, 0)) * InternalData(j, 10)
                Case 2
                    If InternalData(j, 0) > FrontSoil(0, 1) Then
                        If InternalData(j, 2) = 0 Then Dw1 = InternalData(j, 0)
                        If InternalData(j, 10) = 0 Then Dw2 = InternalData(j, 0)
                        InternalData(j, 23) = WNG(0) * (Dw1 - InternalData(j, 0)) * InternalData(j, 2) - WNG(0) * (Dw2 - InternalData(j, 0)) * InternalData(j, 10)
                        Tdw1 = InternalData(j, 23)
                        Dw = Tdw1
                    Else
                        ' Below the front soil level each row takes the row above, before
                        ' factoring, minus Tdw1/Count2, where Tdw1 is the last value above that
                        ' level before factoring. With both factors at 1, Tdw1 = 20 and Count2 = 4
                        ' give 15, 10, 5, 0.
                        Dw = Dw - Tdw1 / Count2
                        InternalData(j, 23) = Dw
                    End If
            End Select
            InternalData(j, 23) = InternalData(j, 23) * PartialF1(2)
            ' PartialF1(2) applies to every row, and rows at or below the front soil level also
            ' take WallLine(0,10), so 15 with factors 1.2 and 0.5 becomes 9. Dw keeps the value
            ' before factoring, so the ramp is not compounded.
            If InternalData(j, 0) <= FrontSoil(0, 1) Then InternalData(j, 23) = InternalData(j, 23) * WallLine(0, 10)
        Next j
    End Sub

    ''' <summary>
    ''' Skipped when FEMShoring is set. Factoring is done in place, so a second call would apply
    ''' WallLine(0,10) again. Column 23 is left out because Waterpressure already factored it.
    ''' </summary>
    Public Sub LateralPressure()
        Dim i As Integer, j As Integer
        If FEMShoring Then Exit Sub
        For j = 0 To 120
            If InternalData(j, 0) <= FrontSoil(0, 1) Then
                InternalData(j, 19) = InternalData(j, 19) * WallLine(0, 10)
                InternalData(j, 20) = InternalData(j, 20) * WallLine(0, 10)
                InternalData(j, 21) = InternalData(j, 21) * WallLine(0, 10)
                InternalData(j, 22) = InternalData(j, 22) * WallLine(0, 10)
                InternalData(j, 25) = InternalData(j, 25) * WallLine(0, 10)
                InternalData(j, 26) = InternalData(j, 26) * WallLine(0, 10)
                InternalData(j, 27) = InternalData(j, 27) * WallLine(0, 10)
            End If
            If NPressure = 1 Then
                InternalData(j, 28) = InternalData(j, 21) + InternalData(j, 22) + InternalData(j, 23)
            Else
                InternalData(j, 28) = InternalData(j, 19) + InternalData(j, 22) + InternalData(j, 23)
            End If
            ' Column 30 is column 28 less column 26, and column 28 takes column 21 only when
            ' NPressure is 1.
            InternalData(j, 29) = InternalData(j, 20) + InternalData(j, 22) + InternalData(j, 23) - InternalData(j, 25)
            InternalData(j, 30) = InternalData(j, 28) - InternalData(j, 26)
        Next j
    End Sub

    ''' <summary>
    ''' Same combination as LateralPressure, except that the cut-off is Dredge and column 28 always
    ''' uses column 19.
    ''' </summary>
    Public Sub LateralPressure12()
        Dim i As Integer, j As Integer
        If FEMShoring Then Exit Sub
        For j = 0 To 120
            If InternalData(j, 0) <= Dredge Then
                InternalData(j, 19) = InternalData(j, 19) * WallLine(0, 10)
                InternalData(j, 20) = InternalData(j, 20) * WallLine(0, 10)
                InternalData(j, 21) = InternalData(j, 21) * WallLine(0, 10)
                InternalData(j, 22) = InternalData(j, 22) * WallLine(0, 10)
                InternalData(j, 25) = InternalData(j, 25) * WallLine(0, 10)
                InternalData(j, 26) = InternalData(j, 26) * WallLine(0, 10)
                InternalData(j, 27) = InternalData(j, 27) * WallLine(0, 10)
            End If
            InternalData(j, 28) = InternalData(j, 19) + InternalData(j, 22) + InternalData(j, 23)
            InternalData(j, 29) = InternalData(j, 20) + InternalData(j, 22) + InternalData(j, 23) - InternalData(j, 25)
            InternalData(j, 30) = InternalData(j, 28) - InternalData(j, 26)
        Next j
    End Sub

    ''' <summary>
    ''' Walks down from row 1 and stores in nrow the first row where |SumY / SumX| exceeds
    ''' PartialF1(7). Column 31 holds the running moment of column 30 down to that row.
    ''' </summary>
    Public Sub MomenttoTop()
        Dim dx As Single
        Dim i As Integer, j As Integer
        Dim MaxMF As Single, MaxMB As Single
        Dim SumX As Single, SumY As Single
        ' FX keeps adding to these totals from row nrow + 1, so this routine must run before FX.
        MaxF = 0
        MaxB = 0
        SumY = 0
        SumX = 0
        Dim Interx As Single = 0.5 * InterDepth
        InternalData(0, 31) = 0
        For j = 1 To 120
            ' Forces are summed by rectangles. Moments use each interval's trapezoid average times
            ' dx, the depth of its midpoint below the top. If no row pushes the ratio past
            ' PartialF1(7), nRow keeps its previous value.
            MaxB = MaxB + InternalData(j, 28) * InterDepth
            MaxF = MaxF + InternalData(j, 26) * InterDepth
            dx = InternalData(0, 0) - InternalData(j, 0) - Interx
            InternalData(j, 31) = dx * Interx * (InternalData(j, 30) + InternalData(j - 1, 30)) + InternalData(j - 1, 31)
            SumY = SumY + dx * Interx * (InternalData(j, 26) + InternalData(j - 1, 26))
            SumX = SumX + dx * Interx * (InternalData(j, 28) + InternalData(j - 1, 28))
            FSembm = Abs(SumY / SumX)
            If FSembm > PartialF1(7) Then
                nrow = j
                Exit For
            End If
        Next j
    End Sub

    ''' <summary>
    ''' Runs a trial-depth calculation 11 times. Each pass rescales DL by PartialF1(7) / FSembm from
    ''' the pass before, so DL grows while the ratio is too small and shrinks while it is too large;
    ''' e.g. 1.5 / 1.2 = 1.25 raises DL by 25%.
    ''' </summary>
    Public Sub MomenttoBottom()
        Dim dx As Single
        Dim i As Integer, j As Integer, m As Integer, Co As Single, DL As Single, Embedment As Single
        Dim SumX As Single, SumY As Single
        Dim Interx As Single = 0.5 * InterDepth
        DL = 1.4 * Dredge
        ' Seeding FSembm with PartialF1(7) makes Co equal 1 on the first pass, so the first trial
        ' uses DL = 1.4 × Dredge unchanged.
        FSembm = PartialF1(7)
        m = 0
        j = 0
        Do
            Co = PartialF1(7) / FSembm
            m = m + 1
            DL = Co * DL
            ' Embedment is local, so only nrow, MaxF, MaxB, FSembm and column 31 carry results
            ' out. nrow works out as (Dredge + DL) / InterDepth, rounded.
            Embedment = InternalData(0, 0) - Dredge - DL
            nrow = (InternalData(0, 0) - Embedment) / InterDepth
            InternalData(0, 31) = 0
            MaxF = 0
            MaxB = 0
            SumY = 0
            SumX = 0
            For i = 1 To nrow - 1
                MaxB = MaxB + InterDepth * InternalData(i, 28)
                MaxF = MaxF + InterDepth * InternalData(i, 26)
                ' Lever arms here run from each row to row nrow, not to the top as in MomenttoTop.
                dx = InternalData(i, 0) - InternalData(nrow, 0)
                InternalData(i, 31) = dx * Interx * (InternalData(i, 30) + InternalData(i - 1, 30)) + InternalData(i - 1, 31)
                SumY = SumY + dx * Interx * (InternalData(i, 26) + InternalData(i - 1, 26))
                SumX = SumX + dx * Interx * (InternalData(i, 28) + InternalData(i - 1, 28))
                FSembm = Abs(SumY / SumX)
            Next i
            ' Only the first pass can stop early: if even the starting depth gives a ratio below
            ' PartialF1(7), the loop ends after a message.
            If m = 1 Then
                If FSembm < PartialF1(7) Then
                    MsgBox("Embedment is too deep")
                    Exit Do
                End If
            End If
            j = j + 1
        Loop Until j > 10
    End Sub

    ''' <summary>
    ''' Uses the nrow set earlier as the pivot row and sums rows 1 to 119. MaxB, MaxF and
    ''' InternalData(0,31) are not reset, so they carry on from an earlier routine.
    ''' </summary>
    Public Sub MomenttoBottom2()
        Dim dx As Single, DL As Single, SumX As Single, SumY As Single
        Dim i As Integer
        Dim Interx As Single = 0.5 * InterDepth
        mrow = 120
        DL = WallLine(0, 4) - Dredge
        For i = 1 To mrow - 1
            MaxB = MaxB + InterDepth * InternalData(i, 28)
            MaxF = MaxF + InterDepth * InternalData(i, 26)
            dx = InternalData(i, 0) - InternalData(nrow, 0)
            InternalData(i, 31) = dx * Interx * (InternalData(i, 30) + InternalData(i - 1, 30)) + InternalData(i - 1, 31)
            SumY = SumY + dx * Interx * (InternalData(i, 26) + InternalData(i - 1, 26))
            SumX = SumX + dx * Interx * (InternalData(i, 28) + InternalData(i - 1, 28))
            FSembm = Abs(SumY / SumX)
        Next i
    End Sub

    ''' <summary>
    ''' Searches for mrow by lengthening a trial depth by 10% per try, for up to 31 tries, until
    ''' FSembm reaches PartialF1(7) and FSembx exceeds PartialF1(6). If no try passes, it shows a
    ''' message and sets Flag2. nrow must be at least 1, since row j - 1 is read.
    ''' </summary>
    Public Sub MomenttoBottomAndFX()
        Dim dx As Single, SumX As Single, SumY As Single
        Dim i As Integer, j As Integer, DL As Single, DL1 As Single, ck As Single, jj As Integer
        Flag2 = False
        Dim Interx As Single = 0.5 * InterDepth
        DL = 0.4 * (InternalData(0, 0) - Dredge)
        DL1 = Dredge - DL
        ' Example: InternalData(0,0) = 10, Dredge = 4 and InterDepth = 0.1 give DL = 2.4, DL1 =
        ' 1.6 and mrow = 84; the next try uses DL = 2.64 and mrow = 86.
        mrow = (InternalData(0, 0) - DL1) / InterDepth
        InternalData(0, 31) = 0
        ck = (InternalData(0, 0) - Dredge) / 3
        For i = 0 To 30
            ' HForce seeds both sums: MaxB starts at HForce, and SumX starts at HForce times a
            ' lever arm equal to the distance from row nrow to row mrow plus a third of
            ' (InternalData(0,0) - Dredge).
            dx = InternalData(nrow, 0) - InternalData(mrow, 0) + ck
            MaxF = 0
            MaxB = HForce
            SumY = 0
            SumX = HForce * dx
            For j = nrow To mrow - 1
                MaxF = MaxF + InterDepth * InternalData(j, 26)
                dx = InternalData(j, 0) - InternalData(mrow, 0)
                InternalData(j, 31) = dx * Interx * (InternalData(j, 30) + InternalData(j - 1, 30)) + InternalData(j - 1, 31)
                SumY = SumY + dx * Interx * (InternalData(j, 26) + InternalData(j - 1, 26))
                FSembm = Abs(SumY / SumX)
                FSembx = Abs(MaxF / MaxB)
            Next j
            If FSembm >= PartialF1(7) And FSembx > PartialF1(6) Then GoTo 100
            DL = 1.1 * DL
            DL1 = Dredge - DL
            mrow = (InternalData(0, 0) - DL1) / InterDepth
            If mrow >= 120 Then Exit For
        Next i
        MsgBox("Embedment is too deep")
        Flag2 = True
        Exit Sub
100:
        ' On success, mrow is raised to 1.2 × jj (rounded) when that is at least the mrow found;
        ' e.g. jj = 75 gives 90 against a found 84.
        jj = (InternalData(0, 0) - Minemb) / InterDepth
        If 1.2 * jj >= mrow Then mrow = 1.2 * jj
    End Sub

    ''' <summary>
    ''' Runs one pass of the MomenttoBottomAndFX check with no search. When II is 1, mrow comes from
    ''' WallLine(0,2) and WallLine(0,4); otherwise the existing mrow is used. Flag2 is cleared and
    ''' never set here.
    ''' </summary>
    Public Sub MomenttoBottomAndFX2(ByVal II As Integer)
        Dim dx As Single, SumX As Single, SumY As Single
        Dim i As Integer, ck As Single
        Flag2 = False
        Dim Interx As Single = 0.5 * InterDepth
        If II = 1 Then mrow = Abs(WallLine(0, 2) - WallLine(0, 4)) / InterDepth
        InternalData(0, 31) = 0
        ck = (InternalData(0, 0) - Dredge) / 3
        dx = InternalData(nrow, 0) - InternalData(mrow, 0) + ck
        MaxF = 0
        MaxB = HForce
        SumY = 0
        SumX = HForce * dx
        For i = nrow To mrow - 1
            MaxF = MaxF + InterDepth * InternalData(i, 26)
            dx = InternalData(i, 0) - InternalData(mrow, 0)
            InternalData(i, 31) = dx * Interx * (InternalData(i, 30) + InternalData(i - 1, 30)) + InternalData(i - 1, 31)
            SumY = SumY + dx * Interx * (InternalData(i, 26) + InternalData(i - 1, 26))
            FSembm = Abs(SumY / SumX)
            FSembx = Abs(MaxF / MaxB)
        Next i
    End Sub

    ''' <summary>
    ''' Continues the MaxB and MaxF totals left by MomenttoTop, moves nrow down to the first row
    ''' where MaxF / MaxB exceeds PartialF1(6), then sets mrow from an embedment length.
    ''' </summary>
    Public Sub FX()
        Dim i As Integer
        For i = nrow + 1 To 120
            MaxB = MaxB + InternalData(i, 28) * InterDepth
            MaxF = MaxF + InternalData(i, 26) * InterDepth
            FSembx = Abs(MaxF / MaxB)
            If FSembx > PartialF1(6) Then
                nrow = i
                Exit For
            End If
        Next i
        ' Example: Dredge = 6 and InterDepth = 0.5 give mrow = 12. An embedment of 3 is raised to
        ' 4.2, so mrow becomes (4.2 + 6) / 0.5 = 20.4, rounded to 20.
        mrow = Dredge / InterDepth
        Embedment = InternalData(mrow, 0) - InternalData(nrow, 0)
        If Embedment < 0.7 * Dredge Then Embedment = 0.7 * Dredge
        mrow = (Embedment + Dredge) / InterDepth
        For i = nrow + 1 To mrow
            MaxB = MaxB + InternalData(i, 28) * InterDepth
            MaxF = MaxF + InternalData(i, 26) * InterDepth
        Next i
        FSembx = Abs(MaxF / MaxB)
        ' Walks back up from mrow, taking columns 26 and 29 off MaxF without multiplying by
        ' InterDepth, until MaxF no longer exceeds MaxB; that row becomes nrow.
        For i = mrow To 0 Step -1
            MaxF = MaxF - InternalData(i, 26) - InternalData(i, 29)
            If MaxF <= MaxB Then
                nrow = i
                Exit For
            End If
        Next i
        WHeight = InternalData(0, 0) - InternalData(mrow, 0)
    End Sub

    ''' <summary>
    ''' Adds rows 0 to mrow onto the current MaxB and MaxF without resetting them, then derives
    ''' FSembx, Embedment and WHeight from the existing mrow.
    ''' </summary>
    Public Sub FX2()
        Dim i As Integer
        Embedment = InternalData(mrow, 0) - Dredge
        For i = 0 To mrow
            MaxB = MaxB + InternalData(i, 28) * InterDepth
            MaxF = MaxF + InternalData(i, 26) * InterDepth
        Next i
        FSembx = Abs(MaxF / MaxB)
        WHeight = InternalData(0, 0) - InternalData(mrow, 0)
    End Sub

    ''' <summary>
    ''' Integrates column 32 into column 34 by trapezoids, adding the point values of column 33, and
    ''' then column 34 into column 35; row 0 of each is taken as given. Column 35 is integrated
    ''' twice more, into columns 36 and 37, and every series is scaled for drawing.
    ''' </summary>
    Public Sub ShearMoment()
        Dim Istart As Integer, i As Integer
        Dim eamax As Single, RatioX As Single, RatioY As Single, ck As Single
        Dim RatioF As Single, RatioM As Single, RatioD As Single, depth As Single, RatioB As Single
        Dim ck1 As Single
        MaxM = 0
        MinM = 0
        MinF = 0
        MaxF = 0
        MaxB = 0
        MinB = 0
        MaxD = 0
        MinD = 0
        eamax = 0
        ck = 0.5 * InterDepth
        For i = 1 To mrow
            InternalData(i, 34) = InternalData(i - 1, 34) + (InternalData(i - 1, 32) + InternalData(i, 32)) * ck + InternalData(i, 33)
            InternalData(i, 35) = InternalData(i - 1, 35) + (InternalData(i - 1, 34) + InternalData(i, 34)) * ck
        Next i
        ' With fewer than two bracings, bottom rows whose column 35 is negative are zeroed in
        ' columns 34 and 35, stopping at the first non-negative row.
        If NBracing >= 2 Then GoTo 201

        For i = mrow To 1 Step -1
            If InternalData(i, 35) < 0 Then
                InternalData(i, 35) = 0
                InternalData(i, 34) = 0
            Else
                Exit For
            End If
        Next i
201:
        ck1 = 1 / (ShoringTemp(4) / ShoringProp(0, 4))
        ' Without bracing, columns 36 and 37 are fixed at zero at row mrow and integrated upward.
        ' Column 36 is scaled by ck1 = ShoringProp(0,4) / ShoringTemp(4), and column 37 takes the
        ' negative of the integral.
        If NBracing = 0 Then
            InternalData(mrow, 36) = 0
            InternalData(mrow, 37) = 0
            For i = mrow - 1 To 0 Step -1
                InternalData(i, 36) = InternalData(i + 1, 36) + (InternalData(i + 1, 35) + InternalData(i, 35)) * ck * ck1
                InternalData(i, 37) = InternalData(i + 1, 37) - (InternalData(i + 1, 36) + InternalData(i, 36)) * ck
            Next i
        Else
            ' With bracing, Istart is the first row at or below the elevation of the last bracing
            ' entry, and it is stored in that entry's column 13.
            RatioY = Bracing(NBracing - 1, 0)
            For i = 0 To mrow
                If InternalData(i, 0) <= RatioY Then Exit For
            Next i
            Bracing(NBracing - 1, 13) = i
            Istart = i
            ' RatioF holds a row index here: the row of largest |column 35|. If every value is
            ' zero, it stays 0.
            For i = 1 To mrow
                If eamax < Abs(InternalData(i, 35)) Then
                    eamax = Abs(InternalData(i, 35))
                    RatioF = i
                End If
            Next i
            InternalData(0, 36) = 0
            InternalData(0, 37) = 0

            For i = 1 To mrow
                InternalData(i, 36) = InternalData(i - 1, 36) + (InternalData(i - 1, 35) + InternalData(i, 35)) * ck * ck1
            Next i
            ' Column 36 is shifted to be zero at that row, and column 37 to be zero at Istart.
            RatioM = InternalData(RatioF, 36)
            For i = 0 To mrow
                InternalData(i, 36) = InternalData(i, 36) - RatioM
            Next i
            For i = 1 To mrow
                InternalData(i, 37) = InternalData(i - 1, 37) - (InternalData(i - 1, 36) + InternalData(i, 36)) * ck
            Next i
            RatioM = InternalData(Istart, 37)
            For i = 0 To mrow
                InternalData(i, 37) = InternalData(i, 37) - RatioM
            Next i
        End If
        ' The extremes start at zero, so each maximum is never below 0 and each minimum never
        ' above 0. Every row, including row 0, is scanned.
        For i = 0 To mrow
            If MaxD < InternalData(i, 37) Then MaxD = InternalData(i, 37)
            If MinD > InternalData(i, 37) Then MinD = InternalData(i, 37)
            If MaxM < InternalData(i, 35) Then MaxM = InternalData(i, 35)
            If MinM > InternalData(i, 35) Then MinM = InternalData(i, 35)
            If MaxF < InternalData(i, 34) Then MaxF = InternalData(i, 34)
            If MinF > InternalData(i, 34) Then MinF = InternalData(i, 34)
            If MaxB < InternalData(i, 32) Then MaxB = InternalData(i, 32)
            If MinB > InternalData(i, 32) Then MinB = InternalData(i, 32)
        Next i
        ' Each series is scaled so its range spans a third of the wall height, then offset by
        ' WallLine(0,1); a series with zero range plots at the offset. Example: a height of 12
        ' gives ck = 4, and MaxM = 50 with MinM = -30 gives RatioM = 0.05, so 50 plots 2.5 past
        ' the offset.
        ck = (InternalData(0, 0) - InternalData(mrow, 0)) / 3
        RatioM = If(MaxM = MinM, 0.0, ck / (MaxM - MinM))
        RatioF = If(MaxF = MinF, 0.0, ck / (MaxF - MinF))
        RatioB = If(MaxB = MinB, 0.0, ck / (MaxB - MinB))
        RatioD = If(MaxD = MinD, 0.0, ck / (MaxD - MinD))
        ck = WallLine(0, 1)
        For i = 0 To mrow
            InternalData(i, 38) = InternalData(i, 37) * RatioD + ck
            InternalData(i, 39) = InternalData(i, 32) * RatioB + ck
            InternalData(i, 40) = InternalData(i, 34) * RatioF + ck
            InternalData(i, 41) = InternalData(i, 35) * RatioM + ck
        Next i

    End Sub
End Module
