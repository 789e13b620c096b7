' SSInput copies the analysis input from the shared arrays (Control, Control2, LineInfo, SoilProp,
' GridProp, NailProp, LoadInfo, NailInfo, BlockInfo, Circular) into the 1-based working arrays,
' counts and flags that the rest of the slope analysis reads. When Control2(1) is -1, the Visual
' Basic value of True, LRFD partial factors from PartialF scale loads and strengths. IRisk shifts
' cohesion and friction by their coefficients of variation. LineInfo rows are consumed in a fixed
' order through the cursor L: boundaries first, then water lines, reinforcements, surcharges and
' limits. The routine calls REINFORCE, SoilNail1, SNFORCE or SNFORCE2, and TIES as each group is
' read, and it ends by sizing the Surface arrays for the surface type in Control(20).
Partial Module SlopeStability
    Public Sub SSInput(ByVal IRisk As Integer)
        Dim Symb2 As String
        Dim X1, Y1, C1, TOL5 As Single
        Dim I, J, K, L, Temp As Integer
        Dim N As Integer
        LTH = Units(0)
        FRC = Units(1)
        ' FR becomes the LRFD partial factor PartialF(10) only in LRFD mode. Otherwise it is 1.0,
        ' so it has no effect.
        LRFD = Control2(1)
        Dim I1 As Integer
        If (Control2(1) = -1) Then
            FR = PartialF(10)
        Else
            FR = 1.0
        End If
        If (Control(18) > 0) Then
            NSOIL = Control(18)
            For I = 0 To Control(18) - 1
                SoilName(I) = Trim(SoilName(I))
                Temp = Len(SoilName(I))
                L = 0
                ' Only the first inner space is replaced, after Trim. "Soft Clay" (length 9, space
                ' at 5) gives Left 4 = "Soft" and Right 4 = "Clay", so "Soft-Clay". "A B C" gives
                ' "A-B C".
                L = InStr(SoilName(I), " ")
                If (L <> 0) Then
                    Symb2 = Left(SoilName(I), L - 1)
                    Symb2 = Symb2 & "-" & Right(SoilName(I), Temp - L)
                Else
                    Symb2 = SoilName(I)
                End If
                SNAME(I + 1) = Symb2
            Next I
        End If
        NBND = Control(1)
        NTOP = Control(0)
        ' Boundary rows are the first NL1 rows of LineInfo. Columns 1 to 4 hold the end
        ' coordinates and column 5 is copied to ITP. Both targets are 1-based.
        ReDim BNDS(NBND, 4), ITP(NBND)
        For I = 0 To NL1 - 1
            For J = 1 To 4
                BNDS(I + 1, J) = LineInfo(I, J)
            Next J
            ITP(I + 1) = LineInfo(I, 5)
        Next I
        ' FYmax, the top of the ground and boundary lines, gives the nail depths in SNFORCE.
        FYmax = -99999
        ' The search starts at -99999 so that the first matching row sets the value. If no row has
        ' type 1 or 27, FYmax stays -99999. FYmax must be set before SNFORCE runs further down.
        For I = 0 To Control(11) - 1
            If LineInfo(I, 0) = 1 Or LineInfo(I, 0) = 27 Then
                If LineInfo(I, 2) > FYmax Then FYmax = LineInfo(I, 2)
                If LineInfo(I, 4) > FYmax Then FYmax = LineInfo(I, 4)
            End If
        Next I
        If (Control(18) > 0) Then
            J = Control(18)
            ReDim GAMMA(J), GSAT(J), C(J), PHI(J), RU(J), CU(J), NP(J), Vcc(J), VcTan(J)
            For I = 0 To Control(18) - 1
                ' IRisk 0 leaves strengths at their mean. IRisk 1 lowers them and IRisk 2 raises
                ' them by one coefficient of variation. Any other IRisk value keeps whatever I1
                ' held before.
                Select Case IRisk
                    Case 0
                        I1 = 0
                    Case 1
                        I1 = -1
                    Case 2
                        I1 = 1
                End Select
                If (Control2(1) = -1) Then
                    GAMMA(I + 1) = SoilProp(I, 0) * PartialF(3)
                    GSAT(I + 1) = SoilProp(I, 1) * PartialF(3)
                    ' Cohesion uses column 6 and friction uses column 15 as the variation. For
                    ' example, c = 10 with SoilProp(I, 6) = 0.2 and IRisk = 1 gives 10 × 0.8 = 8
                    ' before the partial factors are applied.
                    C(I + 1) = SoilProp(I, 2) * PartialF(5) * (1 + I1 * SoilProp(I, 6)) * PartialF(24)
                    PHI(I + 1) = SoilProp(I, 3) * PartialF(4) * (1 + I1 * SoilProp(I, 15)) * PartialF(25)
                    RU(I + 1) = SoilProp(I, 4)
                    CU(I + 1) = SoilProp(I, 5)
                    NP(I + 1) = 1.0
                    Vcc(I + 1) = SoilProp(I, 8)
                    ' VcTan is filled only when CheckBox6 is ticked and NRisk is 0. Otherwise its
                    ' elements keep the zeros that the ReDim above gave them.
                    If (frmAnalysis.CheckBox6.Checked = True And NRisk = 0) Then VcTan(I + 1) = CoeffVariationTan(SoilProp(I, 3), SoilProp(I, 15))
                Else
                    GAMMA(I + 1) = SoilProp(I, 0)
                    GSAT(I + 1) = SoilProp(I, 1)
                    ' Outside LRFD mode, PartialF(24) and PartialF(25) still scale cohesion and
                    ' friction. The weights and the other factors are left unscaled.
                    C(I + 1) = SoilProp(I, 2) * PartialF(24) * (1 + I1 * SoilProp(I, 6))
                    PHI(I + 1) = SoilProp(I, 3) * PartialF(25) * (1 + I1 * SoilProp(I, 15))
                    RU(I + 1) = SoilProp(I, 4)
                    CU(I + 1) = SoilProp(I, 5)
                    NP(I + 1) = 1.0
                    Vcc(I + 1) = SoilProp(I, 8)
                    If (frmAnalysis.CheckBox6.Checked = True And NRisk = 0) Then VcTan(I + 1) = CoeffVariationTan(SoilProp(I, 3), SoilProp(I, 15))
                End If
            Next I
        End If
        If (Control(17) > 0) Then
            J = Control(17)
            ReDim RFPROP(J, 8)
            For I = 0 To Control(17) - 1
                GridName(I) = Trim(GridName(I))
                Temp = Len(GridName(I))
                L = 0
                L = InStr(GridName(I), " ")
                If (L <> 0) Then
                    Symb2 = Left(GridName(I), L - 1)
                    Symb2 = Symb2 & "-" & Right(GridName(I), Temp - L)
                Else
                    Symb2 = GridName(I)
                End If
                GNAME(I + 1) = Symb2
                ' Grid types 0 and 3 use unit factors. Any other type is treated as discrete
                ' straps: strength is divided by the horizontal spacing GridProp(I, 5), and X1 =
                ' GridProp(I, 4) / spacing. For example, spacing 2 and width 0.5 give C1 = 0.5 and
                ' X1 = 0.25.
                If (GridProp(I, 10) = 0 Or GridProp(I, 10) = 3) Then
                    X1 = 1.0
                    C1 = 1.0
                Else
                    If (GridProp(I, 5) > 0) Then
                        C1 = 1.0 / GridProp(I, 5)
                        X1 = GridProp(I, 4) * C1
                    Else
                        ' A zero or negative spacing stops the whole routine here. Every input
                        ' after this point (nails, water, surcharges, seismic, surfaces) is left
                        ' as it was before the call.
                        MsgBox("Strap horizontal spacing =0")
                        Exit Sub
                    End If
                End If
                If (Control2(1) = -1) Then
                    ' Column 1 is divided by the strap spacing through C1, and column 7 is zeroed
                    ' for every grid.
                    RFPROP(I + 1, 1) = GridProp(I, 0) * PartialF(6) * C1
                    RFPROP(I + 1, 2) = GridProp(I, 1) * PartialF(7)
                    RFPROP(I + 1, 3) = GridProp(I, 2) * PartialF(7)
                    RFPROP(I + 1, 4) = GridProp(I, 10)
                    RFPROP(I + 1, 5) = 1.0
                    RFPROP(I + 1, 6) = GridProp(I, 3)
                    RFPROP(I + 1, 8) = X1
                Else
                    RFPROP(I + 1, 1) = GridProp(I, 0) * C1
                    RFPROP(I + 1, 2) = GridProp(I, 1)
                    RFPROP(I + 1, 3) = GridProp(I, 2)
                    RFPROP(I + 1, 4) = GridProp(I, 10)
                    RFPROP(I + 1, 5) = 1.0
                    RFPROP(I + 1, 6) = GridProp(I, 3)
                    RFPROP(I + 1, 8) = X1
                End If
                RFPROP(I + 1, 7) = 0.0
            Next I
        End If
        If (Control(14) > 0) Then
            NSNPRO = Control(14)
            For I = 0 To Control(14) - 1
                NailName(I) = Trim(NailName(I))
                Temp = Len(NailName(I))
                L = 0
                L = InStr(NailName(I), " ")
                If (L <> 0) Then
                    Symb2 = Left(NailName(I), L - 1)
                    Symb2 = Symb2 & "-" & Right(NailName(I), Temp - L)
                Else
                    Symb2 = NailName(I)
                End If
                NNAME(I + 1) = Symb2

                ' In LRFD mode only columns 2 and 4 get the factors PartialF(9) and PartialF(8).
                ' Columns 1 and 3 are copied as they stand.
                If (Control2(1) = -1) Then
                    SNPROP(I + 1, 1) = NailProp(I, 0)
                    SNPROP(I + 1, 2) = NailProp(I, 1) * PartialF(9)
                    SNPROP(I + 1, 3) = NailProp(I, 2)
                    SNPROP(I + 1, 4) = NailProp(I, 3) * PartialF(8)
                Else
                    For J = 0 To 3
                        SNPROP(I + 1, J + 1) = NailProp(I, J)
                    Next J
                End If
                SNPROP(I + 1, 5) = NailProp(I, 4)
                SNPROP(I + 1, 6) = NailProp(I, 5)
            Next I
            For I = 1 To NSNPRO    ' only used in FHWA method
                ' Each value here is divided by nail column 3, so the three per-nail strengths are
                ' all expressed per unit of that column.
                BNDST(I) = SNPROP(I, 1) * 3.14 * SNPROP(I, 2) / SNPROP(I, 3)
                TENDONS(I) = SNPROP(I, 4) / SNPROP(I, 3)
                HEADST(I) = SNPROP(I, 5) / SNPROP(I, 3)
            Next I
        End If
        IWAT = 0
        ' L is the running LineInfo row cursor. Water lines start right after the NL1 boundary
        ' rows, and each later group starts where the previous group ended.
        L = NL1
        ' ISeep cases 0 and 2 read the water lines the same way. Case 2 also sizes an analysis
        ' grid, and case 3 merges all lines into a single sorted line.
        Select Case ISeep
            Case 0
                If (Control(2) > 0) Then
                    IWAT = 1
                    NPZ = CInt(Control(2))
                    UWAT = WNG(0)
                    ' A water line made of n rows yields n + 1 points: the start point of each
                    ' row, then the end point of its last row.
                    For J = 0 To NWater
                        If (NWaterPoints(J) = 1) Then
                            NPIEZ(J + 1) = NWaterPoints(J) + 1
                            XPIEZ(J + 1, 1) = LineInfo(L, 1)
                            YPIEZ(J + 1, 1) = LineInfo(L, 2)
                            XPIEZ(J + 1, 2) = LineInfo(L, 3)
                            YPIEZ(J + 1, 2) = LineInfo(L, 4)
                            L = L + 1
                        Else
                            NPIEZ(J + 1) = NWaterPoints(J) + 1
                            For I = 1 To NWaterPoints(J)
                                XPIEZ(J + 1, I) = LineInfo(L, 1)
                                YPIEZ(J + 1, I) = LineInfo(L, 2)
                                L = L + 1
                            Next I
                            XPIEZ(J + 1, I) = LineInfo(L - 1, 3)
                            YPIEZ(J + 1, I) = LineInfo(L - 1, 4)
                        End If
                    Next J
                End If
            Case 2
                If (Control(2) > 0) Then
                    IWAT = 1
                    NPZ = CInt(Control(2))
                    UWAT = WNG(0)
                    For J = 0 To NWater
                        If (NWaterPoints(J) = 1) Then
                            NPIEZ(J + 1) = NWaterPoints(J) + 1
                            XPIEZ(J + 1, 1) = LineInfo(L, 1)
                            YPIEZ(J + 1, 1) = LineInfo(L, 2)
                            XPIEZ(J + 1, 2) = LineInfo(L, 3)
                            YPIEZ(J + 1, 2) = LineInfo(L, 4)
                            L = L + 1
                        Else
                            NPIEZ(J + 1) = NWaterPoints(J) + 1
                            For I = 1 To NWaterPoints(J)
                                XPIEZ(J + 1, I) = LineInfo(L, 1)
                                YPIEZ(J + 1, I) = LineInfo(L, 2)
                                L = L + 1
                            Next I
                            XPIEZ(J + 1, I) = LineInfo(L - 1, 3)
                            YPIEZ(J + 1, I) = LineInfo(L - 1, 4)
                        End If
                    Next J
                End If
                '******** For Analysis Part *********

                If ((FXmax - FXmin) > (FYmax - FYmin)) Then
                    ' The larger extent is split into 200 steps of dX_dY, with 2 extra cells. For
                    ' example, an X range of 100 and a Y range of 40 give dX_dY = 0.5, Nx = 202
                    ' and Ny = 40 / 0.5 + 2 = 82.
                    dX_dY = (FXmax - FXmin) / 200
                    Nx = 202
                    Ny = (FYmax - FYmin) / dX_dY + 2
                Else
                    dX_dY = (FYmax - FYmin) / 200
                    Ny = 202
                    Nx = (FXmax - FXmin) / dX_dY + 2
                End If

            Case 3
                K = 1
                IWAT = 0
                UWAT = WNG(0)
                For J = 0 To NWater
                    For I = 1 To NWaterPoints(J)
                        XPIEZ(1, K) = LineInfo(L, 1)
                        YPIEZ(1, K) = LineInfo(L, 2)
                        L = L + 1
                        K = K + 1
                    Next I
                    XPIEZ(1, K) = LineInfo(L - 1, 3)
                    YPIEZ(1, K) = LineInfo(L - 1, 4)
                    K = K + 1
                Next J
                K = K - 1
                ' Bubble sort by X, carrying Y with it. K passes over the K - 1 adjacent pairs are
                ' enough to put all K points in ascending X order.
                For J = 1 To K
                    For I = 2 To K
                        If (XPIEZ(1, I - 1) <= XPIEZ(1, I)) Then
                        Else
                            X1 = XPIEZ(1, I)
                            Y1 = YPIEZ(1, I)
                            XPIEZ(1, I) = XPIEZ(1, I - 1)
                            YPIEZ(1, I) = YPIEZ(1, I - 1)
                            XPIEZ(1, I - 1) = X1
                            YPIEZ(1, I - 1) = Y1
                        End If
                    Next I
                Next J
                I = 2
                Do
                    If (Math.Abs(XPIEZ(1, I - 1) - XPIEZ(1, I)) >= TOL) Then
                        I = I + 1
                    Else
                        For J = I To K
                            XPIEZ(1, J - 1) = XPIEZ(1, J)
                            YPIEZ(1, J - 1) = YPIEZ(1, J)
                        Next J
                        K = K - 1
                    End If
                Loop While (I <= K)
                ' The merged result is stored as a single water line: NPIEZ(1) holds the point
                ' count and NPZ is one less.
                NPZ = K - 1
                NWater = 0
                NPIEZ(1) = K
        End Select
        IREINF = 0
        ' Reinforcement rows follow the water rows. If RightYesNo is set, the column 3 and 4 end
        ' goes to slot 1; otherwise the column 1 and 2 end goes to slot 1. The other end goes to
        ' slot 31.
        If (Control(3) > 0) Then
            IREINF = 1
            NREINF = CInt(Control(3))
            ReDim NREPRO(NREINF), XREINF(NREINF, 32), YREINF(NREINF, 32), RFORCE(NREINF, 32), RINCLF(NREINF, 32)
            J = 1
            For I = L To L + Control(3) - 1
                NREPRO(J) = CInt(LineInfo(I, 5))
                If (RightYesNo = True) Then
                    XREINF(J, 1) = LineInfo(I, 3)
                    YREINF(J, 1) = LineInfo(I, 4)
                    XREINF(J, 31) = LineInfo(I, 1)
                    YREINF(J, 31) = LineInfo(I, 2)
                Else
                    XREINF(J, 1) = LineInfo(I, 1)
                    YREINF(J, 1) = LineInfo(I, 2)
                    XREINF(J, 31) = LineInfo(I, 3)
                    YREINF(J, 31) = LineInfo(I, 4)
                End If
                ' REINFORCE is called per layer, only after both end slots of layer J have been
                ' set.
                REINFORCE(J)
                J = J + 1
            Next I
        End If
        ' The cursor moves past the reinforcement rows even when there are none, because
        ' Control(3) is then 0.
        L = L + Control(3)
        ISURC = 0
        If (Control(4) > 0) Then
            NSURC = Control(4)
            ISURC = 1
            J = 1
            For I = L To L + Control(4) - 1
                ' Column 5 holds a 1-based load number, and subtracting 1 gives the LoadInfo row.
                ' In LRFD mode, LoadInfo column 1 is factored by PartialF(0) and column 0 by
                ' PartialF(1) before they are added.
                N = CInt(LineInfo(I, 5) - 1)
                SURC(J, 1) = LineInfo(I, 1)
                SURC(J, 2) = LineInfo(I, 3)
                If (Control2(1) = -1) Then
                    LOAD(J) = (LoadInfo(N, 1) * PartialF(0)) + (LoadInfo(N, 0) * PartialF(1))
                    DELTA(J) = 0.0
                Else
                    LOAD(J) = LoadInfo(N, 0) + LoadInfo(N, 1)
                    DELTA(J) = 0.0
                End If
                If (RightYesNo = True) Then DELTA(J) = -DELTA(J)
                J = J + 1
            Next I
        End If
        L = L + Control(4)
        ILIMIT = 0
        If (Control(5) > 0) Then
            ILIMIT = 1
            ' NLIMIT also counts Control(10) entries, but only the Control(5) limit rows are
            ' copied here. Column 5 goes into LIMIT(K, 0) and the coordinates go into columns 1 to
            ' 4.
            NLIMIT = Control(5) + Control(10)
            NLMT = 0
            K = 1
            For I = L To L + Control(5) - 1
                For J = 0 To 3
                    LIMIT(K, J + 1) = LineInfo(I, J + 1)
                Next J
                LIMIT(K, 0) = LineInfo(I, 5)
                K = K + 1
            Next I
        End If
        L = L + Control(5)
        ' When ICase is set, the rows after the top lines are searched for the first row of type
        ' 10. Its column 3 becomes XPILE; if no such row exists, XPILE keeps its earlier value.
        If (FEMModule.ICase > 0) Then
            For J = CInt(Control(0)) To CInt(Control(11)) - 1
                If (LineInfo(J, 0) = 10) Then
                    XPILE = LineInfo(J, 3)
                    Exit For
                End If
            Next J
            NSLPILE = 1
        End If
        ISNAIL = 0
        If (Control(9) > 0) Then
            ISNAIL = 1
            Call SoilNail1()
            NSNAIL = Control(9)
            ' I1 is reused here and holds the message box result. A Yes answer (value 6) sends
            ' each nail to SNFORCE; any other answer sends it to SNFORCE2. SoilNail1 runs before
            ' the nail rows are copied.
            I1 = MsgBox("Do you want to use FHWA method?", MsgBoxStyle.YesNo, "Nail")
            For I = 0 To Control(9) - 1
                For J = 0 To 5
                    SNAIL(I + 1, J + 1) = NailInfo(I, J)
                Next J
                NAILTYP(I + 1) = NailInfo(I, 6)
                If (I1 = 6) Then
                    SNFORCE(I + 1)
                Else
                    SNFORCE2(I + 1)
                End If
            Next I
        End If
        KCOEF = 0
        VKCOEF = 0
        CAVT = 0
        ' Seismic coefficients are read only when Control(15) is 1. In LRFD mode both are scaled
        ' by PartialF(2). Otherwise all three stay 0.
        If (Control(15) = 1) Then
            If (Control2(1) = -1) Then
                KCOEF = SeismicInfo(1) * PartialF(2) : VKCOEF = SeismicInfo(0) * PartialF(2)
            Else
                KCOEF = SeismicInfo(1) : VKCOEF = SeismicInfo(0)
            End If
            CAVT = SeismicInfo(2)
        End If
        ITIES = 0
        If (Control2(16) > 0) Then
            ITIES = 1
            I1 = 0
            NTIES = Control2(16)
            ' I1 counts the tie rows, which have type 26, and numbers them from 1. The tie point
            ' is the row's column 3 and 4 end. BN holds the 1-based index of the top line found,
            ' or 0 if no top line contains the point.
            For J = 0 To Control(11) - 1
                If (LineInfo(J, 0) = 26) Then
                    I1 = I1 + 1
                    X1 = LineInfo(J, 3)
                    Y1 = LineInfo(J, 4)
                    K = 0
                    For I = 0 To Control(0) - 1
                        ' Takes the first top line whose Y range or X range strictly contains the
                        ' tie point. If none matches, the ranges are checked again with their
                        ' ends included.
                        If ((LineInfo(I, 2) < Y1 And LineInfo(I, 4) > Y1) Or (LineInfo(I, 1) < X1 And LineInfo(I, 3) > X1)) Then
                            K = I + 1
                            Exit For
                        End If
                    Next I
                    If (K = 0) Then
                        For I = 0 To Control(0) - 1
                            If ((LineInfo(I, 2) <= Y1 And LineInfo(I, 4) >= Y1) Or (LineInfo(I, 1) <= X1 And LineInfo(I, 3) >= X1)) Then
                                K = I + 1
                                Exit For
                            End If
                        Next I
                    End If
                    BN(I1) = K
                    XTIE(I1) = 0.0
                    YTIE(I1) = LineInfo(J, 4)
                    PLOAD(I1) = LineInfo(J, 5)
                    SPACE(I1) = 1.0
                    ' The inclination uses the start X minus the end X against the end Y minus the
                    ' start Y, and Atan times 57.3 turns radians into degrees. For example, start
                    ' (0, 0) and end (4, 3) give Atan(3 / -4) ≈ -36.9. An X difference of zero
                    ' gives 90.
                    X1 = LineInfo(J, 1) - X1
                    TOL5 = LineInfo(J, 2)
                    Y1 = Y1 - TOL5
                    If (X1 = 0.0) Then
                        INCLIN(I1) = 90.0
                    Else
                        TOL5 = Atan(Y1 / X1) * 57.3
                        INCLIN(I1) = TOL5
                    End If
                    LENGTH(I1) = 0.0
                End If
            Next J
            Call TIES()
        End If
        ISPENC = 0
        SLPANG = 0.0
        ' ISPENC and SLPANG are set to 1 only for the Morgenstern-Price and Spencer methods.
        If (AnalysisMethod = "Morgenstern-Price Method" Or AnalysisMethod = "Spencer Method") Then
            ISPENC = 1
            SLPANG = 1.0
        End If
        Select Case Control(20)
            Case 1 'Grid Surface
                ' Trial counts are rounded up to a square grid. For example, Circular(4) = 100
                ' gives Temp = 11, so the Surface arrays get 121 entries.
                Temp = Int(Math.Sqrt(Circular(4))) + 1
                NIPT = Temp
                NTrial = Temp
                NTRIA = Circular(4)
                STARTL = Circular(0)
                ENDL = Circular(1)
                BPT = Circular(2)
                EPT = Circular(3)
                X1 = Circular(0)
                C1 = Circular(3)
                Symb2 = C1 - X1
                ' TSURF is the span from Circular(0) to Circular(3), carried through the String
                ' Symb2, times 3.14 / 120. For example, 10 to 70 gives 60 × 3.14 / 120 = 1.57.
                X1 = Symb2 * 3.14 / 120.0
                YMIN = FYmin
                TSURF = X1
                ANGS1 = 0.0
                ANGS2 = 0.0
                Temp = Temp * Temp
                ReDim Surface(200, 1, Temp), SurfPoint(Temp), NFSs(Temp)
            Case 5          'Circular Surface
                Temp = Int(Math.Sqrt(Circular(4))) + 1
                NIPT = Temp
                NTrial = Temp
                NTRIA = Circular(4)
                ' The start range begins 1/20 of its width in from Circular(0), and the end range
                ' stops 1/20 short of Circular(3). For example, Circular(0) = 0 and Circular(1) =
                ' 40 give STARTL = 2. Here TSURF uses 40 in place of 120.
                X1 = (Circular(1) - Circular(0)) / 20
                STARTL = Circular(0) + X1
                ENDL = Circular(1)
                X1 = (Circular(3) - Circular(2)) / 20
                BPT = Circular(2)
                EPT = Circular(3) - X1
                X1 = Circular(0)
                C1 = Circular(3)
                Symb2 = C1 - X1
                X1 = Symb2 * 3.14 / 40
                YMIN = FYmin
                TSURF = X1
                ANGS1 = 0.0
                ANGS2 = 0.0
                Temp = Temp * Temp
                ReDim Surface(200, 1, Temp), SurfPoint(Temp), NFSs(Temp)
            Case 2          'Block Surface
                Boxnum = Control(13)
                X1 = BlockInfo(0, 0)
                Y1 = BlockInfo(0, 1)
                C1 = BlockInfo(Boxnum - 1, 2)
                TOL5 = BlockInfo(Boxnum - 1, 3)
                ' TSURF is the straight distance from the first box's left point to the last box's
                ' right point, times 3.14 / 60. For example, (0, 0) to (30, 40) gives 50 × 3.14 /
                ' 60 ≈ 2.62. Control(13) must be at least 1.
                Symb2 = Math.Sqrt((X1 - C1) ^ 2 + (Y1 - TOL5) ^ 2)
                TOL5 = Symb2 * 3.14 / 60.0
                NTrial = Control(16)
                NGRID = Boxnum
                TSURF = TOL5
                For I = 0 To Boxnum - 1
                    XL(I + 1) = BlockInfo(I, 0)
                    YL(I + 1) = BlockInfo(I, 1)
                    XR(I + 1) = BlockInfo(I, 2)
                    YR(I + 1) = BlockInfo(I, 3)
                    WIDTH(I + 1) = BlockInfo(I, 4)
                Next I
                ReDim Surface(200, 1, NTrial), SurfPoint(NTrial), NFSs(NTrial)
            Case 3           'Data file: Searching failure surfaces from the failed surfaces of the *.txt file(could be FS or LRFD Condition)
                ' Stored failure surface points are copied as they are. No Surface arrays are
                ' resized in this case.
                NFailedPoint = Control2(5)
                NSURF = NFailedPoint
                For I = 0 To NFailedPoint - 1
                    SURF(I + 1, 1) = Fsurface1(I, 0)
                    SURF(I + 1, 2) = Fsurface1(I, 1)
                Next I
            Case 4
                ' Sixty trials are allowed per reinforcement layer. NREINF is set above only when
                ' Control(3) > 0.
                NTrial = NREINF * 60
                ReDim Surface(200, 1, NTrial), SurfPoint(NTrial), NFSs(NTrial)
            Case 14
                Temp = Int(Math.Sqrt(Circular(4))) + 1
                NIPT = Temp
                NTrial = Temp
                NTRIA = Circular(4)
                STARTL = Circular(0)
                ENDL = Circular(1)
                BPT = Circular(2)
                EPT = Circular(3)
                X1 = Circular(0)
                C1 = Circular(3)
                Symb2 = C1 - X1
                X1 = Symb2 * 3.14 / 120.0
                YMIN = FYmin
                TSURF = X1
                ANGS1 = 0.0
                ANGS2 = 0.0
                Temp = Temp * Temp
                ReDim Surface(200, 1, Temp), SurfPoint(Temp), NFSs(Temp)
            Case 15
                Temp = Int(Math.Sqrt(Circular(4))) + 1
                NIPT = Temp
                NTrial = Temp
                NTRIA = Circular(4)
                STARTL = Circular(0)
                ENDL = Circular(1)
                BPT = Circular(2)
                EPT = Circular(3)
                X1 = Circular(0)
                C1 = Circular(3)
                Symb2 = C1 - X1
                X1 = Symb2 * 3.14 / 120.0
                YMIN = FYmin
                TSURF = X1
                ANGS1 = 0.0
                ANGS2 = 0.0
                Temp = Temp * Temp
                ReDim Surface(200, 1, Temp), SurfPoint(Temp), NFSs(Temp)
            Case 18
                ' This case sizes the arrays like the grid case, but leaves TSURF, YMIN and the
                ' angles as they were.
                Temp = Int(Math.Sqrt(Circular(4))) + 1
                NIPT = Temp
                NTrial = Temp
                NTRIA = Circular(4)
                STARTL = Circular(0)
                ENDL = Circular(1)
                BPT = Circular(2)
                EPT = Circular(3)
                Temp = Temp * Temp
                ReDim Surface(200, 1, Temp), SurfPoint(Temp), NFSs(Temp)
        End Select
    End Sub
End Module
