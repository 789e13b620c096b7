Partial Module Shoring
    Public Sub Intercept7(ByRef XX1 As Single, ByVal XX2 As Single, ByRef YY1 As Single, ByVal YY2 As Single, ByRef INTC As Integer)
        'This routine is to find the X and Y of the intercept point of two lines'
        'where U1,W1,U2,W2----Line one
        'XX1,YY1,XX2,YY2-----Line two
        'return X,Y,INTC (=1 existing; 0 failed to exist)
        Dim DW2, DW1, X, Y As Single
        DW1 = (W2 - W1) / (U2 - U1)
        DW2 = (YY2 - YY1) / (XX2 - XX1)
        INTC = 0
        If DW2 <> DW1 Then
            ' Equates W1 + DW1*(X - U1) with YY1 + DW2*(X - XX1). For example, (0,0)-(2,2) and
            ' (0,2)-(2,0) give DW1 = 1, DW2 = -1, X = 1, Y = 1.
            X = (DW2 * XX1 - DW1 * U1 - YY1 + W1) / (DW2 - DW1)
            Y = DW2 * (X - XX1) + YY1
            INTC = 1
            XX1 = X
            YY1 = Y
        Else
            Exit Sub
        End If
        If (X >= U1 And X <= U2) Or (X >= U2 And X <= U1) Then
            If (X >= XX1 And X <= XX2) Or (X >= XX2 And X <= XX1) Then
                If (Y >= W1 And Y <= W2) Or (Y >= W2 And Y <= W1) Then
                    If (Y >= YY1 And Y <= YY2) Or (Y >= YY2 And Y <= YY1) Then
                        INTC = 1
                        XX1 = X
                        YY1 = Y
                    End If
                End If
            End If
        End If
    End Sub
    Public Sub Intercept8(ByRef XX1 As Single, ByVal XX2 As Single, ByRef YY1 As Single, ByVal YY2 As Single, ByRef INTC As Integer)
        'This routine is to find the X and Y of the intercept point of two lines'
        'where U1,W1,U2,W2----Line one
        'XX1,YY1,XX2,YY2-----Line two
        'return X,Y,INTC (=1 existing; 0 failed to exist)
        Dim DW2, DW1, X, Y As Single
        DW1 = (W2 - W1) / (U2 - U1)
        DW2 = (YY2 - YY1) / (XX2 - XX1)
        INTC = 0
        ' Parallel lines leave INTC = 0 with XX1 and YY1 unchanged.
        If DW2 <> DW1 Then
            X = (DW2 * XX1 - DW1 * U1 - YY1 + W1) / (DW2 - DW1)
            Y = DW2 * (X - XX1) + YY1
            ' The Y test needs YY1 <= YY2; otherwise INTC stays 0. On success XX1 and YY1 are
            ' overwritten with the point.
            If Y >= YY1 And Y <= YY2 Then
                INTC = 1
                XX1 = X
                YY1 = Y
            End If
        Else
            Exit Sub
        End If
    End Sub
    Sub RetainSoilType()
        'Calculate the soil parameters behind the inserted wall.
        'Considers the pore pressure in the lower and under the water table
        'The soil parameters are calculated as the weight of the thickness of the retained soil.
        Dim H(20), Hu1 As Single
        Dim I, J As Integer, Tana As Single
        I = 0
        Hu1 = 0
        ' H has 21 slots, so at most 21 layers can be walked. The last layer is cut off at the
        ' front ground level FrontSoil(0, 1).
        Do Until RetainSoil(I, 1) <= WallLine(0, 2) Or I = NRetainline
            If RetainSoil(I + 1, 1) <= FrontSoil(0, 1) Or I + 1 = NRetainline Then
                H(I) = RetainSoil(I, 1) - FrontSoil(0, 1)
            Else
                H(I) = RetainSoil(I, 1) - RetainSoil(I + 1, 1)
            End If
            If RetainSoil(I, 5) > 0 Then
                Hu1 += H(I)
            End If
            I += 1
        Loop
        Gamar = 0
        Fi = 0
        For J = 0 To I - 1
            Cohesion = RetainSoil(J, 5)
            ' A zero unit weight would divide by zero above; leaving here keeps Fi and Gamar only
            ' partly summed.
            If RetainSoil(J, 3) = 0 Then
                MsgBox("Soil unit weight = 0, please correct.")
                Exit Sub
            End If
            ' Cohesion becomes an extra angle atan(2c/(Dredge*gamma)). For example, c = 10, Dredge
            ' = 5, gamma = 20 gives atan(0.2) = 0.197 rad.
            Tana = 2 * Cohesion / (Dredge * RetainSoil(J, 3))
            Tana = Math.Atan(Tana)
            ' Each layer is weighted by H/Dredge, so the result is an average only when the
            ' thicknesses add up to Dredge.
            Fi += H(J) / Dredge * (Tana + RetainSoil(J, 9))
            Gamar += H(J) / Dredge * RetainSoil(J, 3)
        Next
    End Sub
    Sub Get_Initial_Data2()
        'This subroutine calculate the initial data
        'Converts the angles to rad
        Cdeg = 0.017453292
        Fir = Fi * Cdeg                 '*Fi=Soil friction angle
        'Deduce wall direction
        Beta = 0
        Almiga = 0
        If Almiga < 10 Then Almiga = 0
        Almiga = Almiga * Cdeg
        Wu = WallLine(0, 8)
        Gamaw = WallLine(0, 9)
        Gamai = WallLine(0, 16)
        ' This replaces any Gamar left by RetainSoilType.
        Gamar = WallLine(0, 26)
        Fii = WallLine(0, 15) * Cdeg
        h = WallLine(0, 19)
        Hwi = 0
        Hwe = 0
        Hwd = -h
        ql = WallLine(0, 18)
        qd = WallLine(0, 24)
        Hemb = WallLine(0, 14)
        Fif = WallLine(0, 20) * Cdeg
        Cf = WallLine(0, 21)
        Gamaf = WallLine(0, 22)
        Persa = 0

        Cf = WallLine(0, 21)
        Fif = WallLine(0, 20) * Cdeg
        Au = WallLine(0, 11)
        Lu = WallLine(0, 12) * Cdeg
        Hu = WallLine(0, 7)
        'LL1 (the embedment depth)
        LL1 = MinLength
        LL = LL1 - h * Math.Tan(Almiga)
        ' Almiga is zero by here, so only a negative friction angle fails this test.
        If 2 * Fir / 3 - Almiga < 0 Then
            MsgBox("Wall angle is too large")
            Flag2 = False
            Exit Sub
        End If

        t1 = Math.Tan(Beta)
        t2 = Math.Tan(Almiga)
        hb = LL1 * t1
        H_p = h + hb
    End Sub
    Sub UserPressure()
        'Apply the user pressure on the shoring line from the input data
        Dim I, J, K, L As Integer, Slope As Single
        I = 0
        Do Until InternalData(I, 0) <= Fsurface1(0, 0)
            InternalData(I, 30) = 0
            InternalData(I, 32) = InternalData(I, 30)
            I += 1
        Loop
        For J = 0 To Control2(5) - 2
            InternalData(I, 30) = Fsurface1(J, 1)
            I += 1
            ' K is the number of InterDepth steps between two points and is rounded on assignment
            ' to Integer. For example, depths 10 and 8 with step 0.5 give K = 4. Values 2 and 7
            ' then give Slope = 5/5 = 1.
            K = (Fsurface1(J, 0) - Fsurface1(J + 1, 0)) / InterDepth
            Slope = (Fsurface1(J + 1, 1) - Fsurface1(J, 1)) / (K + 1)
            For L = I To 120
                ' The last segment keeps extrapolating down to row 120.
                If InternalData(L, 0) > Fsurface1(J + 1, 0) Or J = Control2(5) - 2 Then
                    InternalData(L, 30) = InternalData(L - 1, 30) + Slope
                    ' With Control2(11) = 1 the factored pressure goes to column 42; otherwise
                    ' column 32 gets it unfactored.
                    If Control2(11) = 1 Then InternalData(L, 42) = InternalData(L, 30) * PartialF1(5) Else InternalData(L, 32) = InternalData(L, 30)
                Else
                    I = L - 1
                    Exit For
                End If
            Next
        Next
    End Sub
    Function Deflection(ByVal l, ByVal x, ByVal P1, ByVal P2)
        ' Simply supported beam under two triangular loads, P2 peaking at x = l and P1 at x = 0
        ' (mirrored through l - x). The result is deflection times EI.
        Deflection = ((P2 * x * (7 * l ^ 4 - 10 * l * l * x * x + 3 * x ^ 4)) / (360 * l))
        Deflection = Deflection + P1 * (l - x) * (7 * l ^ 4 - 10 * l * l * (l - x) ^ 2 + 3 * (l - x) ^ 4) / (360 * l)
    End Function
    Function Deflection1(ByVal l, ByVal x, ByVal P1, ByVal P2)
        ' Cantilever deflection times EI: the uniform load P2 term plus a triangular load P1 that
        ' peaks at the fixed end. Deflection2 subtracts that triangular part instead.
        Deflection1 = P2 * x ^ 2 * (x ^ 2 + 6 * l ^ 2 - 4 * l * x) / 24
        Deflection1 = Deflection1 + P1 * x ^ 2 * (10 * l ^ 3 - 10 * l ^ 2 * x + 5 * l * x ^ 2 - x ^ 3) / (120 * l)
    End Function
    Function Deflection2(ByVal l, ByVal x, ByVal P1, ByVal P2)
        Deflection2 = P2 * x ^ 2 * (x ^ 2 + 6 * l ^ 2 - 4 * l * x) / 24
        Deflection2 = Deflection2 - P1 * x ^ 2 * (10 * l ^ 3 - 10 * l ^ 2 * x + 5 * l * x ^ 2 - x ^ 3) / (120 * l)
    End Function
    Sub Winkler_old()
        'Part of the original version for the shoring
        'Using the finite different to solve the differential equation
        'which is the second term of last equation in the Embedment depth
        'Check for convergence with rate 5 * 10 ^ -7
        Dim FF(124, 5) As Single, Fr3 As Single, EID As Single
        Dim SumYeil, Yiel As Single, Iteration As Long, YY, HH, RI As Single
        Dim I, II, JJ As Integer, KK As Single, K_e As Long
        'initialization
        '**********************old subroutine************
        'Reading the information to the front
        Dim Hemb1, ZZ, EO, XX, XX1, T4 As Single
        VSMain.ProgressBar1.Value = 0
        VSMain.ProgressBar1.Visible = True
        VSMain.ProgressBar1.Minimum = 0
        VSMain.ProgressBar1.Maximum = 100
        MaxM = 0
        MinM = 0
        MinF = 0
        MaxF = 0
        MaxB = 0
        MinB = 0
        MaxD = 0
        MinD = 0
        Iteration = 0
        If Staged Then
            ' Staged runs cut the brace stiffness by 100.
            EID = ShoringTemp(5) / 100
        Else
            EID = ShoringTemp(5)
        End If
        For II = 0 To 5
            For I = 0 To 124
                FF(I, II) = 0
            Next
        Next
        Hemb1 = InterDepth
        'Set up the loads
        Yiel = 0
        SumYeil = 0
        For I = 0 To mRow
            FF(I + 2, 1) = InternalData(I, 17)
            FF(I + 2, 2) = InternalData(I, 37) * 0.75
            FF(I + 2, 3) = WallLine(0, 14)
            FF(I + 2, 4) = -InternalData(I, 28)
            SumYeil = SumYeil + FF(I + 2, 3)
        Next
        For JJ = 0 To NBracing - 1
            I = (WallLine(0, 4) - Bracing(JJ, 0)) / Hemb1
            ' Each brace adds a spring at the node nearest its level. The index is rounded from
            ' the depth below WallLine(0, 4).
            FF(I + 2, 1) = FF(I + 2, 1) + EID / Hemb1
        Next
        ZZ = Hemb1 ^ 4
        K_e = 1
        Do While 1
            Iteration = Iteration + 1
            ' Iteration/1000 reaches 100 at the 100000-sweep cap, which keeps Value within
            ' Maximum.
            II = (Iteration / 1000)
            VSMain.ProgressBar1.Value = II
            ' Ghost nodes impose free-end conditions. Node 1 makes the second difference zero at
            ' node 2 (no moment), and node 0 makes the third difference zero (no shear). Rows
            ' mRow+3 and mRow+4 do the same at the toe.
            FF(0, 2) = 2 * FF(1, 2) - 2 * FF(3, 2) + FF(4, 2)
            FF(1, 2) = 2 * FF(2, 2) - FF(3, 2)
            FF(mRow + 3, 2) = 2 * FF(mRow + 2, 2) - FF(mRow + 1, 2)
            FF(mRow + 4, 2) = 2 * FF(mRow + 3, 2) - 2 * FF(mRow + 1, 2) + FF(mRow, 2)
            For I = 0 To mRow
                KK = FF(I + 2, 4)
                SumYeil = FF(I + 2, 3)
                RI = FF(I + 2, 1)
                EO = FF(I + 3, 2)
                Fr3 = FF(I + 4, 2)
                XX = FF(I, 2)
                XX1 = FF(I + 1, 2)
                ' Gauss-Seidel update from the fourth-order central difference of EI*y'''' + k*y =
                ' q, solved for y(i). SumYeil holds the EI of this node here, not a running sum.
                YY = (KK * ZZ / SumYeil - Fr3 + 4 * EO + 4 * XX1 - XX) / (6 + RI * ZZ / SumYeil)
                If Math.Abs(FF(I + 2, 2) - YY) > Yiel Then Yiel = Math.Abs(FF(I + 2, 2) - YY)
                FF(I + 2, 2) = YY
            Next

            If Yiel < 0.0000005 Then Exit Do
            K_e = K_e + 1
            If K_e > 100000 Then Exit Do

        Loop
        'Calculates the deflection and shear force using the FF calculated
        'using the Winkler theory
        For I = 0 To mRow
            InternalData(I, 17) = FF(I + 2, 1)
            InternalData(I, 37) = FF(I + 2, 2)
            ' Moment is -EI*y'' and the next line's shear is EI*y''' by central differences, so
            ' each node needs both ghost rows on either side.
            InternalData(I, 35) = -FF(I + 2, 3) * (FF(I + 1, 2) - (2 * FF(I + 2, 2)) + FF(I + 3, 2)) / (Hemb1 ^ 2)
            InternalData(I, 34) = FF(I + 2, 3) * (-FF(I, 2) + (2 * FF(I + 1, 2)) - (2 * FF(I + 3, 2)) + FF(I + 4, 2)) / (2 * Hemb1 ^ 3)
        Next
        ' Row 0 is left out of the extremes.
        For I = 1 To mRow
            If MaxD < InternalData(I, 37) Then MaxD = InternalData(I, 37)
            If MinD > InternalData(I, 37) Then MinD = InternalData(I, 37)
            If MaxM < InternalData(I, 35) Then MaxM = InternalData(I, 35)
            If MinM > InternalData(I, 35) Then MinM = InternalData(I, 35)
            If MaxF < InternalData(I, 34) Then MaxF = InternalData(I, 34)
            If MinF > InternalData(I, 34) Then MinF = InternalData(I, 34)
            If MaxB < InternalData(I, 32) Then MaxB = InternalData(I, 32)
            If MinB > InternalData(I, 32) Then MinB = InternalData(I, 32)
        Next

        'Convert to scaled dimension
        VSMain.ProgressBar1.Value = 90
        HH = (InternalData(0, 0) - InternalData(mRow, 0)) / 3
        ' Each curve's range is scaled to a third of the wall height. An equal max and min gives
        ' an infinite scale.
        t1 = HH / (MaxM - MinM)
        t2 = HH / (MaxF - MinF)
        t3 = HH / (MaxB - MinB)
        T4 = HH / (MaxD - MinD)
        HH = WallLine(0, 1)
        For I = 0 To mRow
            InternalData(I, 38) = InternalData(I, 37) * T4 + HH
            InternalData(I, 39) = InternalData(I, 32) * t3 + HH
            InternalData(I, 40) = InternalData(I, 34) * t2 + HH
            InternalData(I, 41) = InternalData(I, 35) * t1 + HH
        Next
    End Sub
    Sub Piping2()
        'Check the pipping failure
        'FSpip = Submerged weight of the soil particles / (Water pressure * area water flow)

        Dim Kaquifer As Single, I As Integer, J As Integer, K As Integer, GamaS As Single, l As Single
        Dim SumW As Single
        YNAquifer = 0
        For I = 0 To NFrontline - 1
            J = FrontSoil(I, 2)
            ' The first front layer with a positive column 4 is treated as the aquifer. Soil ids
            ' in FrontSoil are 1-based.
            If SoilProp(J - 1, 4) > 0 Then
                Kaquifer = SoilProp(J - 1, 4)
                YNAquifer = 1
                Exit For
            End If
        Next
        If YNAquifer = 0 Then Exit Sub
        ' An aquifer in the top front layer leaves no soil weight above it, so FSpip is 0.
        If I = 0 Then
            FSpip = 0
        Else
            SumW = 0
            For K = 0 To I - 1
                J = FrontSoil(K, 2)
                GamaS = SoilProp(J - 1, 0)
                l = FrontSoil(K, 1) - FrontSoil(K + 1, 1)
                SumW = SumW + GamaS * l
            Next
            FSpip = SumW / Kaquifer
        End If
    End Sub
    Sub FindFailure(ByVal N As Integer)
        'Using coullm earth pressure concept,
        'Deduc the failure plane coordinates from the inserted wall top
        'for two cases:
        ' --- One Layer
        ' --- Two Layers
        '**************
        Dim I As Integer, TH As Single
        For I = 0 To NBackline - 1
            If CDbl(BackSoil(I, 1)) <= CDbl(FrontSoil(0, 1)) Then Exit For
            TH += BackSoil(I, 9)
        Next
        TH = TH / I
        Select Case N
            Case 1
                '************case 1 : One Layer***************
                NLayer = 2
                Failure1(1, 0) = WallLine(0, 1)
                Failure1(1, 1) = FrontSoil(0, 1)
                ' 0.785 is close to pi/4, so this is 45 degrees minus half the angle; case 2 uses
                ' 45 degrees plus half.
                TH = (0.785 - TH / 2)
                Failure1(0, 1) = BackSoil(0, 1)
                Failure1(0, 0) = WallLine(0, 1) + Dredge * Math.Tan(TH)
            Case 2
                '************case 2 : two layers***************
                I = I - 1
                TH = (0.785 + TH / 2)
                NLayer = 3
                Failure1(2, 0) = WallLine(0, 1)
                Failure1(2, 1) = FrontSoil(0, 1)
                Failure1(1, 0) = 0.35 * Dredge + WallLine(0, 1)
                Failure1(1, 1) = Math.Tan(TH) * 0.35 * Dredge + FrontSoil(0, 1)
                ' Offsets the top point by 0.01 so the upper segment is not exactly vertical.
                Failure1(0, 0) = Failure1(1, 0) + 0.01
                Failure1(0, 1) = WallLine(0, 4)
        End Select
    End Sub
    Sub SafetyFactor()
        'Calculate 2 factors:
        'Factor of safety againest embedment
        'Factor of safety againest stability
        'assume there is a failure and if its about the acceptable value of 'the factor of safety you accept it.
        Dim HH As Single, L As Integer, XX As Single
        MaxF = 0
        MaxB = 0
        Dim FF As Single = 0
        Dim XX1 As Single = 0
        HH = 0.5 * InterDepth
        FSembm = 0
        FSembx = 0
        Do Until FSembm > PartialF1(7) And FSembx > PartialF1(6)
            MaxF = 0
            MaxB = 0
            FF = 0
            XX1 = 0
            For L = 1 To mRow
                MaxB += InternalData(L, 28) * InterDepth
                MaxF = MaxF + (InternalData(L, 26) * InterDepth) - (InternalData(L, 33))
                XX = InternalData(L, 0) - InternalData(mRow, 0) + HH
                ' Trapezoid-rule moments about the current bottom row, with lever arm XX measured
                ' from row mRow plus half a step.
                FF += XX * HH * (InternalData(L, 26) + InternalData(L - 1, 26))
                FF -= XX * (InternalData(L, 33))
                XX1 += XX * HH * (InternalData(L, 28) + InternalData(L - 1, 28))
            Next
            FSembm = FF / XX1
            FSembx = MaxF / MaxB
            ' Each pass deepens the wall by one row until both the moment factor and the force
            ' factor exceed their partial factors.
            mRow += 1
        Loop
    End Sub
End Module
