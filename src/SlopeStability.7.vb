' Computes a slope's factor of safety and the spread of its resisting terms from module-level
' slice arrays (geometry, soil indices, loads, pore pressures, nail and reinforcement forces).
' FACTR forms per-slice resisting and driving terms for the method chosen by AnalysisMethod. FEM
' and the transfer coefficient method then take FS as a direct ratio, and the limit-equilibrium
' methods solve for FS by fixed-point iteration. Variation rebuilds the same resisting terms with
' variances in place of strength values, sums them into STDV and takes the square root. Spencer
' and Morgenstern-Price reuse the Janbu (or, in FACTR, Bishop) slice formulas. Pile runs split the
' sums at slice NXSLICE into SUMBH and SUMTH.
Partial Module SlopeStability

    ''' <summary>
    ''' Leaves FS, SUMB and, for piles, SUMBH and SUMTH in module state. FS becomes 999 if the
    ''' iteration never settles, and 500 when ISPENC is not 1 and the result does not exceed TOP.
    ''' </summary>
    Sub FACTR()
        '     Calculation of factor of safety
        Dim ATANF As Single
        Dim S As Single
        ' Per-slice work arrays indexed 1 to NSLICE, so at most 200 slices fit. Their roles depend
        ' on the method: in Janbu, BXMW is the resisting numerator, HX the driving term and GX the
        ' tanα·tanφ denominator term; in Bishop, HX holds tanα·tanφ and GX the weight moment.
        Dim BXMW(0 To 200), HX(0 To 200), GX(0 To 200) As Single
        Dim COSN As Single, CX As Single, ESX As Single, ESY As Single
        Dim EX As Single
        Dim TOP As Single, RRX As Single, PM As Single
        Dim SNAIL As Single
        Dim Fxmws As String, SAM As Single
        Dim PFOP As Single
        Dim SUMB0, PM0 As Single
        Dim TAUB, SIGB As Double
        Dim J, jj, K, L, I1 As Integer
        Dim SVV As Single, MT As Integer, OVV As Single
        Dim SOB As Single

        ' PM collects resisting terms, SUMB driving terms and TOP the largest -tanα·tanφ seen.
        ' PFOP is the running product of transfer coefficients, so it must start at 1.
        PM = 0
        SUMB = 0
        TOP = 0
        PFOP = 1

        ' Spencer and Morgenstern-Price have no Case of their own. They use Janbu's slice
        ' formulas, or Bishop's when Control(20) is 1, while AnalysisMethod keeps the original
        ' name for the final branch.
        Fxmws = AnalysisMethod

        If AnalysisMethod = "Spencer Method" Then
            Fxmws = "Janbu Method"
            If Module1.Control(20) = 1 Then
                Fxmws = "Bishop Method"
            End If
        ElseIf AnalysisMethod = "Morgenstern-Price Method" Then
            Fxmws = "Janbu Method"
            If Module1.Control(20) = 1 Then
                Fxmws = "Bishop Method"
            End If
        End If


        ' Each pass reads only slice J, except the transfer coefficient method, which also reads
        ' ALPHA(J-1) and carries PFOP forward.
        For J = 1 To NSLICE
            '     Calculation of forces
            Dim SINABE As Single, COSB As Single, SINM As Single, PP2 As Single, WQ2 As Single, sinv As Single
            Dim cosv As Single, Csnail As Single, COSNAIL As Single, COSN2 As Single
            Dim TANPQ As Single, TANS As Single
            Dim EQ1 As Single, EQ2 As Single

            ' Math.Sin and Math.Cos take radians, so DELT, BETA and ALPHA must already be in
            ' radians.
            SINABE = Math.Sin(DELT(J))
            COSB = Math.Cos(DELT(J))
            SINM = Math.Sin(BETA(J))
            PP2 = Math.Cos(BETA(J))
            WQ2 = Math.Sin(ALPHA(J))
            CosN = Math.Cos(ALPHA(J))
            SINM = Math.Sin(BETA(J))
            PP2 = Math.Cos(BETA(J))
            ' The double-angle values are used only in the FEM branch to rotate cell stresses onto
            ' the slice base.
            sinv = Math.Sin(2 * ALPHA(J))
            cosv = Math.Cos(2 * ALPHA(J))
            WQ2 = Math.Sin(ALPHA(J))
            CosN = Math.Cos(ALPHA(J))

            ' TANPQ is tanα; a base angle of exactly ±90° would make CosN zero and this division
            ' unbounded.
            TANPQ = WQ2 / CosN
            '     CALCULATION OF NAIL FORCE
            Csnail = -Math.Sin(SNAILT(J) * 1.570796 - (ALPHA(J) + SNAILA(J)))
            COSNAIL = Math.Cos(SNAILT(J) * 1.570796 - (ALPHA(J) + SNAILA(J)))
            COSN2 = Math.Cos(SNAILT(J) * 1.570796 - SNAILA(J))
            '      C, PHI UNITS ARE KN/M2
            I1 = SLTP(J)
            TANS = Math.Tan(PHI(I1) * RD)
            CX = C(I1)
            EQ1 = 1
            EQ2 = 1
            '      REINFORCE SOIL

            If ISLIDE = 1 And ALPHA(J) = 0.0 Then
                ' On a horizontal base with ISLIDE set, the RFPROP row for layer JLAYER scales
                ' friction (column 2) and cohesion (column 3) as interface coefficients.
                LL = NREPRO(JLAYER)
                EQ1 = RFPROP(LL, 2)
                EQ2 = RFPROP(LL, 3)
                TANS = TANS * EQ1
                CX = CX * EQ2
            End If


            ' With Control(20) 14, slices inside the composite span take the factor LIMIT(jj,0) on
            ' both c and tanφ from the first LIMIT range that holds X(J). Exit For stops later
            ' ranges from stacking.
            If Module1.Control(20) = 14 Then
                If X(J) >= CompositeStartX And X(J) <= CompositeEndX Then
                    For jj = 1 To NLIMIT
                        If X(J) >= LIMIT(jj, 1) And X(J) <= LIMIT(jj, 3) Then
                            TANS = TANS * LIMIT(jj, 0)
                            CX = CX * LIMIT(jj, 0)

                            Exit For
                        End If
                    Next jj
                End If
            End If

            ' With ISTR 0 no angle-dependent strength is applied and the values above stand.
            If ISTR = 0 Then GoTo 101
            '      REINFORCE SOIL
            For L = 1 To NSAL
                ' Only entries whose soil type matches the slice apply. Bases below DIREC(L,1)
                ' take set 1, and a base in [DIREC(L,i-1), DIREC(L,i)) takes set i. The first
                ' match jumps out, so later entries are never checked, and an angle past the last
                ' bound keeps the earlier strength.
                If SLTP(J) <> ITPA(L) Then GoTo 304
                K = NDIREC(L)
                If ALPHA(J) >= DIREC(L, 1) Then GoTo 302
                TANS = Math.Tan(PHIA(L, 1) * RD)
                CX = CSA(L, 1)
                GoTo 101
302:                For I1 = 2 To K
                    If ALPHA(J) >= DIREC(L, I1 - 1) And ALPHA(J) < DIREC(L, I1) Then
                        TANS = Math.Tan(PHIA(L, I1) * RD)
                        CX = CSA(L, I1)
                        GoTo 101
                    End If
                Next I1
304:
            Next L
101:
            ' If tanα·tanφ is negative, the Janbu/Bishop denominator 1 + tanα·tanφ/F is positive
            ' only for F above -tanα·tanφ, and TOP keeps the largest such bound. For example, α =
            ' -30° and φ = 30° give S ≈ 0.333, so any FS at or below that is rejected later.
            S = -TANPQ * TANS
            If S > TOP Then TOP = S
            ' Reset each slice so one slice's nail terms do not leak into the next.
            SNAIL = 0
            ATANF = 0
            Select Case Fxmws
                Case "Janbu Method"
                    ' Reinforcement SLCREF splits into a normal part (sinα) and a tangential part
                    ' (cosα). A nail with SNAILT 0 adds both parts, while other nails add only the
                    ' tangential part, taken as a magnitude.
                    If IREINF = 1 Then
                        'CALCULATION OF REINFORCE FORCE
                        SNAIL = SLCREF(J) * WQ2
                        ATANF = SLCREF(J) * CosN
                    End If
                    If SNAILT(J) = 0 Then
                        SNAIL = SNAIL + SNAILF(J) * Csnail
                        ATANF = ATANF + Math.Abs(SNAILF(J) * COSNAIL)
                    Else
                        ATANF = ATANF + Math.Abs(SNAILF(J) * COSNAIL)
                        SNAIL = SNAIL + 0
                    End If

                    ' SAM is c·width plus tanφ times the net normal-side force: weight less
                    ' vertical seismic, plus TNORM, less pore force, plus nail normal, water and
                    ' surcharge. Dividing by cos²α gives the Janbu numerator, and pile shear is
                    ' then added to resistance.
                    SAM = CX * DX(J) + TANS * (WTT(J) * (1.0 - VKCOEF) + (TNORM(J) - UALPHA(J) + SNAIL) * CosN + UBETA(J) * PP2 + P(J) * COSB)
                    'EQ A1.16

                    BXMW(J) = SAM / (CosN ^ 2)
                    'EQ A1.18 include pile
                    If Module1.Control(10) > 0 And NSLPILE <> 1 Then BXMW(J) = BXMW(J) + PILESHEARFORCE(J)

                    ' Driving term: weight along the base including horizontal seismic KCOEF,
                    ' water and surcharge components, less the tangential load TTAN and the
                    ' restraint ATANF over cosα.
                    HX(J) = WTT(J) * (TANPQ + KCOEF - VKCOEF * TANPQ) + UBETA(J) * (PP2 * TANPQ - SINM) + P(J) * (COSB * TANPQ - SINABE) - (TTAN(J) + ATANF) / CosN 'eq.A1.17 Nov2004
                    ' Becomes the denominator term 1 + GX/F in the iteration below.
                    GX(J) = TANPQ * TANS
                    SUMB = SUMB + HX(J)
                    'CALCULATION OF Fs FOR PILE SLOPE CHECK 8/14/2003
                    If NSLPILE > 0 And J = NXSLICE Then SUMB0 = SUMB '06/19/03
                ' The same spelling is tested again after the loop, so the two strings must stay
                ' identical.
                Case "Transfer Coefficiet Method"
                    If SNAILT(J) = 0 Then
                        'CALCULATION OF REINFORCE FORCE
                        SNAIL = SNAILF(J) * Csnail
                        ATANF = Math.Abs(SNAILF(J) * COSNAIL)
                    Else
                        ATANF = Math.Abs(SNAILF(J) * COSNAIL)
                        SNAIL = 0
                    End If
                    ' Unlike Janbu and Bishop, pile shear here reduces the driving side instead of
                    ' being added to resistance.
                    If Module1.Control(10) > 0 And NSLPILE <> 1 Then ATANF = ATANF + PILESHEARFORCE(J)

                    ' Forces act along the base without the 1/cos²α factor used by Janbu.
                    BXMW(J) = CX * DX(J) + TANS * (WTT(J) * (1.0 - VKCOEF) * CosN + TNORM(J) - UALPHA(J) + SNAIL + (UBETA(J) * PP2 + P(J) * COSB) * CosN)
                    'include pile
                    HX(J) = WTT(J) * (WQ2 + KCOEF - VKCOEF * WQ2) + UBETA(J) * (PP2 * WQ2 - SINM) + P(J) * (COSB * WQ2 - SINABE) - (TTAN(J) + ATANF)
                    ' The transfer coefficient is cos(Δα) - sin(Δα)·tanφ, carried from the
                    ' previous slice. The first slice has no predecessor and takes 1.
                    If J = 1 Then
                        GX(J) = 1
                    Else
                        GX(J) = Math.Cos(ALPHA(J) - ALPHA(J - 1)) - Math.Sin(ALPHA(J) - ALPHA(J - 1)) * TANS
                    End If

                    ' Each slice's terms are weighted by the product of all coefficients so far.
                    ' For example, GX(2) = 0.9 and GX(3) = 0.8 weight slice 3 by 0.72.
                    PFOP = PFOP * GX(J)
                    SUMB = SUMB + HX(J) * PFOP

                    PM = PM + BXMW(J) * PFOP
                    ' Snapshots taken at the slice in front of the pile let the totals be split
                    ' later into the parts beyond it.
                    If NSLPILE > 0 Then
                        If J = NXSLICE Then
                            '06/19/03
                            SUMB0 = SUMB
                            PM0 = PM 'CALCULATION OF Fs refers to the slice just in front of the pile
                        End If
                    End If

                ' Bishop's BXMW is the m-alpha numerator, and HX = tanφ·tanα feeds 1 + HX/F. SUMB
                ' collects weight moment, minus water/surcharge and tangential terms, plus
                ' seismic, minus nail and reinforcement restraint.
                Case "Bishop Method"

                    'include pile
                    BXMW(J) = CX * DX(J) / CosN + TANS / CosN * (WTT(J) * (1.0 - VKCOEF) - TTAN(J) * WQ2 + P(J) * COSB + UBETA(J) * PP2 + (TNORM(J) - UALPHA(J)) * CosN)
                    If Module1.Control(10) > 0 And NSLPILE <> 1 Then BXMW(J) = BXMW(J) + PILESHEARFORCE(J)
                    HX(J) = TANS * TANPQ
                    GX(J) = (WTT(J) * (1.0 - VKCOEF) + UBETA(J) * PP2 + P(J) * COSB) * WQ2
                    ' Lever-arm corrections use the offsets HIGHT and HGHTEQ relative to RADIUS.
                    EX = (UBETA(J) * SINM + P(J) * SINABE) * (CosN - HIGHT(J) / RADIUS)
                    ESX = KCOEF * WTT(J) * (CosN - HGHTEQ(J) / RADIUS)
                    ESY = TTAN(J)
                    SNAIL = Math.Abs(SNAILF(J) * COSNAIL + SLCREF(J) * CosN)
                    SUMB = SUMB + GX(J) - EX + ESX - ESY - SNAIL
                    'CALCULATION OF Fs FOR PILE SLOPE CHECK
                    If NSLPILE > 0 Then
                        If J = NXSLICE Then
                            '06/19/03
                            SUMB0 = SUMB
                        End If
                    End If
                ' Stresses come from the Flow cell containing the slice base point (X, YBS).
                ' Components 3 to 5 are rotated onto the base with the double-angle values.
                Case "FEM"
                    'F.E.M Solution
                    Dim NI As Integer, NJ As Integer
                    Dim Fxmw, FXMY As Double, SXSY As Double
                    NI = Flow.Cell_I(X(J))
                    NJ = Flow.Cell_J(YBS(J))
                    Fxmw = Flow.FlowCell(NJ, NI, 3)
                    FXMY = Flow.FlowCell(NJ, NI, 4)
                    SXSY = Flow.FlowCell(NJ, NI, 5)
                    ' TAUB is the resolved shear less component 2 scaled by sinα, and SIGB the
                    ' resolved normal. RightYesNo flips the normal's sign, and a negative normal
                    ' is clipped to zero so it adds no friction.
                    TAUB = (-SXSY * cosv + 0.5 * (Fxmw - FXMY) * sinv - Flow.FlowCell(NJ, NI, 2) * WQ2)
                    NJ = Flow.Cell_J(YTS(J))
                    'ignore suction in tension zone
                    SIGB = -(Fxmw + FXMY) * 0.5 + 0.5 * (Fxmw - FXMY) * cosv + SXSY * sinv
                    If RightYesNo = True Then
                        SIGB = -SIGB
                    End If
                    If SIGB < 0.0 Then SIGB = 0.0
                    If IREINF = 1 Then
                        'CALCULATION OF REINFORCE FORCE
                        SNAIL = SLCREF(J) * WQ2
                        ATANF = SLCREF(J) * CosN
                    End If

                    If SNAILT(J) = 0 Then
                        SNAIL = SNAIL + SNAILF(J) * Csnail
                        ATANF = ATANF + Math.Abs(SNAILF(J) * COSNAIL)
                    Else
                        ATANF = ATANF + Math.Abs(SNAILF(J) * COSNAIL)
                        SNAIL = SNAIL + 0
                    End If

                    ' Each term is a stress times base length DX/cosα. A vertical base is skipped
                    ' entirely, and ATANF comes off the driving sum.
                    If CosN <> 0 Then
                        PM = PM + (CX + (SIGB + SNAIL) * TANS) * DX(J) / CosN
                        If Module1.Control(10) > 0 And NSLPILE <> 1 Then PM = PM + PILESHEARFORCE(J)
                        SUMB = SUMB + TAUB * DX(J) / CosN - ATANF
                    End If
                    'CALCULATION OF Fs FOR PILE SLOPE CHECK
                    If NSLPILE > 0 Then
                        If J = NXSLICE Then
                            '06/19/03
                            SUMB0 = SUMB
                            PM0 = PM
                        End If
                    End If
            End Select

        Next J
        '  ....calculation for pile analysis
        If NSLPILE > 0 Then
            ' SUMBH and SUMTH hold the driving and resisting totals from slices after NXSLICE.
            SUMBH = SUMB - SUMB0
            SUMTH = PM - PM0
        End If


        ' FEM sets FS only when the driving sum is positive; otherwise FS keeps whatever value it
        ' already held.
        If AnalysisMethod = "FEM" Then
            If SUMB > 0 Then
                FS = PM / SUMB
            End If
        ElseIf (AnalysisMethod = "Transfer Coefficiet Method") Then
            FS = PM / SUMB
            If NSLPILE > 0 Then
                SUMTH = PM - PM0
            End If
        Else
            ' Fixed-point iteration starts from F = 1.5 and allows at most 30 passes.
            SVV = 1.5
            For MT = 1 To 30
                PM = 0
                For J = 1 To NSLICE
                    ' Negative numerators are clipped in the array itself, so every later pass
                    ' sees zero for them.
                    If BXMW(J) < 0.0 Then BXMW(J) = 0

                    ' Bishop keeps its tanα·tanφ term in HX, and Janbu keeps it in GX.
                    If Fxmws = "Bishop Method" Then
                        PM = PM + BXMW(J) / (1.0 + HX(J) / SVV)
                        If NSLPILE > 0 Then
                            If J = NXSLICE Then
                                PM0 = PM
                            End If
                        End If
                    Else

                        PM = BXMW(J) / (1.0 + GX(J) / SVV) + PM
                        If NSLPILE > 0 Then
                            If J = NXSLICE Then
                                PM0 = PM
                            End If
                        End If

                    End If
                Next J
                If NSLPILE > 0 Then
                    SUMTH = PM - PM0
                End If
                ' With reinforcement or nails, the driving sum is reduced by RFORS (not when MB is
                ' 1), and the new estimate is averaged with the old one. A non-positive driving
                ' sum doubles F instead. For example, SVV 1.5 and a ratio of 1.3 give 1.4.
                If IREINF = 1 Or ISNAIL = 1 Then
                    RRX = SUMB - RFORS
                    If MB = 1 Then RRX = SUMB
                    If RRX > 0.0 Then
                        OVV = PM / RRX
                        OVV = (SVV + OVV) / 2.0
                    Else
                        OVV = 2.0 * SVV
                    End If
                Else
                    OVV = PM / SUMB
                End If
                ' Convergence requires successive estimates to differ by less than 0.05.
                If Math.Abs(OVV - SVV) < 0.05 Then Exit For
                SOB = SVV
                SVV = OVV
            Next MT

            ' A For loop that finishes without Exit For leaves MT at 31, so 999 marks
            ' non-convergence.
            If MT = 31 Then
                FS = 999
                Exit Sub
            End If
            FS = OVV
            ' Only when ISPENC is not 1 is FS checked against TOP and replaced by 500 if the
            ' m-alpha bound is not cleared.
            If ISPENC = 1 Then
                Exit Sub
            Else
                RMOMS = 0

                If FS > TOP Then
                    Exit Sub
                End If

                FS = 500
            End If
        End If
    End Sub

    ''' <summary>
    ''' STDV is the square root of the summed per-slice variances, so slices are treated as
    ''' independent. The transfer coefficient method has no Case here and adds zero.
    ''' </summary>
    Sub Variation()
        '     Calculation of variation of FS
        Dim BHRD, Da As Single, DMK As Single, dels As Double, delm As Double
        Dim DSD(0 To 200), DSDE(0 To 200) As Single
        Dim R2 As Single, COSN As Single
        Dim SINABE As Single, COSB As Single, SINM As Single, COSM2m As Single, sinv As Single
        Dim cosv As Single, SINNAIL As Single, COSNAIL As Single, COSN2 As Single
        Dim TANPQ As Single, Vc, TTnC As Single
        Dim EQ1 As Single, EQ2 As Single
        Dim L1, J As Integer

        'calculation of variation
        Dim Fxmws As String

        Dim I1 As Integer
        STDV = 0
        Fxmws = AnalysisMethod
        ' Unlike FACTR, Control(20) is not consulted, so Spencer and Morgenstern-Price always take
        ' the Janbu terms.
        If AnalysisMethod = "Spencer Method" Then
            Fxmws = "Janbu Method"
        ElseIf AnalysisMethod = "Morgenstern-Price Method" Then
            Fxmws = "Janbu Method"
        End If
        For J = 1 To NSLICE
            If AnalysisMethod <> "FEM" Then
                SINABE = Math.Sin(DELT(J))
                COSB = Math.Cos(DELT(J))
                SINM = Math.Sin(BETA(J))
                COSM2m = Math.Cos(BETA(J))
                R2 = Math.Sin(ALPHA(J))
                COSN = Math.Cos(ALPHA(J))

                TANPQ = R2 / COSN
            Else
                SINABE = Math.Sin(DELT(J))
                COSB = Math.Cos(DELT(J))
                SINM = Math.Sin(BETA(J))
                COSM2m = Math.Cos(BETA(J))
                R2 = Math.Sin(ALPHA(J))
                COSN = Math.Cos(ALPHA(J))
                SINM = Math.Sin(BETA(J))
                COSM2m = Math.Cos(BETA(J))
                sinv = Math.Sin(2 * ALPHA(J))
                cosv = Math.Cos(2 * ALPHA(J))
                R2 = Math.Sin(ALPHA(J))
                COSN = Math.Cos(ALPHA(J))
                TANPQ = R2 / COSN
            End If
            '     CALCULATION OF NAIL FORCE
            SINNAIL = -Math.Sin(SNAILT(J) * 1.570796 - (ALPHA(J) + SNAILA(J)))
            COSNAIL = Math.Cos(SNAILT(J) * 1.570796 - (ALPHA(J) + SNAILA(J)))
            COSN2 = Math.Cos(SNAILT(J) * 1.570796 - SNAILA(J))
            '      C, PHI UNITS ARE KN/M2
            I1 = SLTP(J)
            ' Vcc and VcTan per soil type stand in for c and tanφ in the variance formulas.
            Vc = Vcc(I1)
            TTnC = VcTan(I1)

            '      REINFORCE SOIL

            If ISLIDE = 1 And ALPHA(J) = 0.0 Then
                ' Scaling a variable by k scales its variance by k², so the interface factors are
                ' applied squared.
                LL = NREPRO(JLAYER)
                EQ1 = RFPROP(LL, 2)
                EQ2 = RFPROP(LL, 3)
                TTnC = TTnC * EQ1 * EQ1
                Vc = Vc * EQ2 * EQ2
            End If


            ' The composite factor is squared for the same reason.
            If Module1.Control(20) = 14 Then
                If X(J) >= CompositeStartX And X(J) <= CompositeEndX Then
                    For L1 = 1 To NLIMIT
                        If X(J) >= LIMIT(L1, 1) And X(J) <= LIMIT(L1, 3) Then
                            TTnC = TTnC * LIMIT(L1, 0) * LIMIT(L1, 0)
                            Vc = Vc * LIMIT(L1, 0) * LIMIT(L1, 0)

                            Exit For
                        End If
                    Next L1
                End If
            End If

            'CALCULATION OF ITEMS FOR D(FS)**2
            BHRD = 0
            DMK = 0
            ' Each Case mirrors FACTR's resisting term for the same method, with every
            ' strength-weighted part squared.
            Select Case Fxmws
                Case "Janbu Method"
                    If IREINF = 1 Then
                        'CALCULATION OF REINFORCE FORCE
                        BHRD = SLCREF(J) * R2
                        DMK = SLCREF(J) * COSN
                    End If

                    If SNAILT(J) = 0 Then
                        BHRD = BHRD + SNAILF(J) * SINNAIL
                        DMK = DMK + Math.Abs(SNAILF(J) * COSN2)
                    Else
                        DMK = DMK + Math.Abs(SNAILF(J) * COSN2)
                        BHRD = BHRD + 0
                    End If

                    ' Variance of c·width + tanφ·N is Vc·width² + TTnC·N², where N matches FACTR's
                    ' Janbu normal-side force.
                    Da = Vc * DX(J) * DX(J) + TTnC * (WTT(J) * (1.0 - VKCOEF) + (TNORM(J) - UALPHA(J) + BHRD) * COSN + UBETA(J) * COSM2m + P(J) * COSB) ^ 2  'EQ A2.36 &A2.37

                    ' FACTR divides by cos²α, so the variance divides by cos⁴α; at α = 0 the
                    ' factor is 1.
                    DSD(J) = Da / COSN ^ 4
                    'EQ A2.35 or D(Fs)**2/dweight**2

                Case "Bishop Method"
                    ' The same squaring is applied to Bishop's numerator, with its 1/cosα factors.
                    DSD(J) = Vc * (DX(J) / COSN) ^ 2 + TTnC / COSN ^ 2 * (WTT(J) * (1.0 - VKCOEF) - TTAN(J) * R2 + P(J) * COSB + UBETA(J) * COSM2m + (TNORM(J) - UALPHA(J)) * COSN) ^ 2
                    DSDE(J) = TTnC * TANPQ * TANPQ
                ' Same stress rotation as FACTR, with a negative normal clipped to zero.
                Case "FEM"
                    Dim NI As Integer, NJ As Integer
                    Dim Fxmw, FXMY As Double, SXSY As Double
                    NI = Flow.Cell_I(X(J))
                    NJ = Flow.Cell_J(YBS(J))
                    Fxmw = Flow.FlowCell(NJ, NI, 3)
                    FXMY = Flow.FlowCell(NJ, NI, 4)
                    SXSY = Flow.FlowCell(NJ, NI, 5)
                    delm = (-(Fxmw + FXMY) * 0.5 + 0.5 * (Fxmw - FXMY) * cosv + SXSY * sinv)
                    dels = (-SXSY * cosv + 0.5 * (Fxmw - FXMY) * sinv)
                    If delm < 0 Then
                        delm = 0
                    End If
                    If IREINF = 1 Then
                        'CALCULATION OF REINFORCE FORCE
                        BHRD = SLCREF(J) * R2
                        DMK = SLCREF(J) * COSN
                    End If

                    If SNAILT(J) = 0 Then
                        BHRD = BHRD + SNAILF(J) * SINNAIL
                        DMK = DMK + Math.Abs(SNAILF(J) * COSN2)
                    Else
                        DMK = DMK + Math.Abs(SNAILF(J) * COSN2)
                        BHRD = BHRD + 0
                    End If

                    If COSN <> 0 Then
                        ' (Vc + (σn + nail normal)²·TTnC) times the squared base length DX/cosα.
                        DSD(J) = (Vc + (delm + BHRD) ^ 2 * TTnC) * (DX(J) / COSN) ^ 2
                    End If
            End Select
            ' A vertical FEM base leaves DSD(J) at zero, so it adds nothing.
            STDV = STDV + DSD(J)
        Next J
        ' Square root of the summed variance gives the standard deviation.
        STDV = Math.Sqrt(STDV)
    End Sub



#Region "Global Variable"

#End Region
End Module
