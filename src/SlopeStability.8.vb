' Searches log-spiral failure surfaces and ranks the ten with the lowest factor of safety. For the
' surface held in SURF, it also solves a slice method that balances both force and moment. It does
' this by iterating a trial factor of safety inside an outer iteration on an interslice force
' inclination. LogSpiral sweeps a grid of start and end points, builds a 31-point surface for each
' accepted pair, calls EXECUT and stores each result in the shared slots of FSs, SURFS, NSURFS,
' SUMBS, VARI, PILFOR, SPNTHT and FFSM. SORT orders slots 1 to 10, using slot 12 as scratch.
' FSPENC reads module state such as SURF, BNDS and the slice arrays, and writes FS, SSTHET and
' YTHR back.
Partial Module SlopeStability

    Public Sub FSPENC(ByVal KIIndex As Integer)
        Dim DEPA(200), DEPB(200), DEPC(200), FACTF(200) As Single

        Dim FSA(30), FSF(30), FSTEMP(30), FXSAF(200), FXSAC(200) As Single

        Dim FFXS(200) As Single
        Dim FNEC(200) As Single
        Dim GAP As Single
        Dim SMXS(200), SMSTA(200), SMOB(200) As Single
        Dim THT(200), GNEC(200) As Single
        Dim ThetaA(200) As Single
        Dim FM(200) As Single
        Dim FSTRY(30), SUMMO(30), FSMO(30), FSFRC(30), FSMOM(30), FSAVG(30), FSTAU(30) As Single
        Dim S As Single
        Dim ALPHAS, SINA, COSA, cosAB, cosAD, sinAB, sinAD, SINBA, SINDA, DFDL As Single
        Dim ZTHR, SLREF As Single
        Dim ITP As Integer
        Dim IFOUND As Integer
        Dim MBVF, IMOM, LSTART As Integer
        Dim ISLYI2 As Single
        Dim L As Integer
        Dim ND As Integer
        Dim DFS, DTHTA, SINPSI, HC, US As Single
        Dim IPT, JPT, IP, I, ISPIRAL, JJ As Integer

        'initialization
        FSTRY(1) = FS
        Dim SUM7 As Single = 0
        Dim SUM8 As Single = 0
        ' The next three loops sum length-weighted inclinations of the ground lying between the
        ' two ends of SURF. GoTo line10 leaves IPT on the segment whose x range holds the left
        ' end, so the second loop searches only from there.
        For IPT = 1 To NTOP
            If (BNDS(IPT, 1) <= SURF(1, 1)) And (BNDS(IPT, 3) >= SURF(1, 1)) Then

                Dim ARX As Single
                ARX = (SURF(1, 1) - BNDS(IPT, 3)) * (SURF(1, 1) - BNDS(IPT, 3))
                Dim ARY As Single
                ARY = (SURF(1, 2) - BNDS(IPT, 4)) * (SURF(1, 2) - BNDS(IPT, 4))
                S = Math.Sqrt(ARX + ARY)

                ' The piece from the surface start to this segment's right end lies on the
                ' segment, so its angle is the segment's slope.
                ALPHAS = Math.Atan((BNDS(IPT, 4) - SURF(1, 2)) / (BNDS(IPT, 3) - SURF(1, 1)))
                SUM7 = SUM7 + ALPHAS * S
                SUM8 = SUM8 + S
                GoTo line10
            End If
        Next IPT
line10:
        ' JPT stops on the segment holding the surface's right end; only the piece from that
        ' segment's left end to the surface end is counted.
        For JPT = IPT To NTOP
            If BNDS(JPT, 1) <= SURF(NSURF, 1) And BNDS(JPT, 3) >= SURF(NSURF, 1) Then

                Dim ARX As Single
                ARX = (SURF(NSURF, 1) - BNDS(JPT, 1)) * (SURF(NSURF, 1) - BNDS(JPT, 1))
                Dim ARY As Single
                ARY = (SURF(NSURF, 2) - BNDS(JPT, 2)) * (SURF(NSURF, 2) - BNDS(JPT, 2))
                S = Math.Sqrt(ARX + ARY)

                ALPHAS = Math.Atan((SURF(NSURF, 2) - BNDS(JPT, 2)) / (SURF(NSURF, 1) - BNDS(JPT, 1)))
                SUM7 = SUM7 + ALPHAS * S
                SUM8 = SUM8 + S
                GoTo line20
            End If
        Next JPT

line20:
        ' Whole segments strictly between the two end segments are added; when IPT = JPT this loop
        ' runs zero times.
        For IP = IPT + 1 To JPT - 1

            Dim ARX As Single
            ARX = (BNDS(IP, 1) - BNDS(IP, 3)) * (BNDS(IP, 1) - BNDS(IP, 3))
            Dim ARY As Single
            ARY = (BNDS(IP, 2) - BNDS(IP, 4)) * (BNDS(IP, 2) - BNDS(IP, 4))
            S = Math.Sqrt(ARX + ARY)

            ALPHAS = Math.Atan((BNDS(IP, 4) - BNDS(IP, 2)) / (BNDS(IP, 3) - BNDS(IP, 1)))
            SUM7 = SUM7 + ALPHAS * S
            SUM8 = SUM8 + S
        Next


        ' The starting inclination is half the length-weighted ground slope. For example, two
        ' pieces of length 10 at 0.2 and 0.4 give SUM7/SUM8 = 0.3 and FSA(1) = 0.15.
        FSA(1) = SUM7 / SUM8 * 0.5
        ' The outer loop adjusts the inclination FSA for at most ten passes. Each pass seeks a
        ' force-balance FS (FSFRC) and a moment-balance FS (FSMOM) and ends the routine when they
        ' agree.
        For ISPIRAL = 1 To 10
            MBVF = 0
            IMOM = 0

            For I = 1 To NSLICE


                SINA = Math.Sin(ALPHA(I))
                COSA = Math.Cos(ALPHA(I))


                ' ISLYI2 scales the inclination. It is 1 over the first 80% of slices and then
                ' falls linearly to 0 at the last slice; for example, NSLICE = 10 gives 0.5 at
                ' slice 9 and 0 at slice 10. KIIndex = 1 keeps it 1 everywhere.
                If I <= 0.8 * NSLICE Then ISLYI2 = 1
                If I > 0.8 * NSLICE Then ISLYI2 = (NSLICE - I) / (0.2 * NSLICE)
                If KIIndex = 1 Then ISLYI2 = 1

                ThetaA(I) = Math.Atan(ISLYI2 * Math.Tan(FSA(ISPIRAL)))


                ' The sine, cosine and tangent of each slice's inclination are kept for the
                ' thrust-line step in the trial loop.
                FNEC(I) = Math.Sin(ThetaA(I))
                FM(I) = Math.Cos(ThetaA(I))
                GNEC(I) = FNEC(I) / FM(I)


                cosAB = Math.Cos(ALPHA(I) - BETA(I))
                cosAD = Math.Cos(ALPHA(I) - DELT(I))

                sinAB = Math.Sin(BETA(I) - ALPHA(I))
                sinAD = Math.Sin(DELT(I) - ALPHA(I))

                FXSAF(I) = Math.Sin(ALPHA(I) - ThetaA(I))

                FACTF(I) = Math.Cos(ALPHA(I) - ThetaA(I))
                DFDL = Math.Tan(ALPHA(I) - ThetaA(I))


                ' With t = SNAILT·1.570796 − (ALPHA + SNAILA), −sin(t) and cos(t) project SNAILF
                ' into the normal and tangential sums below.
                SINDA = -Math.Sin(SNAILT(I) * 1.570796 - (ALPHA(I) + SNAILA(I)))
                SINBA = Math.Cos(SNAILT(I) * 1.570796 - (ALPHA(I) + SNAILA(I)))

                SLREF = SLCREF(I)

                ITP = SLTP(I)
                ' The default strength comes from the slice's soil type: tan of PHI scaled by RD,
                ' and cohesion C.
                THT(I) = Math.Tan(PHI(ITP) * RD)
                ZTHR = C(ITP)

                ' When ISTR is nonzero, a soil type listed in ITPA takes direction-dependent
                ' strength. Below DIREC(L,1) its first entry applies; otherwise the entry JJ with
                ' DIREC(L,JJ-1) <= ALPHA < DIREC(L,JJ) applies. If no interval matches, the search
                ' moves to the next L, and the default stays when none match.
                If ISTR = 0 Then GoTo line50
                For L = 1 To NSAL
                    If SLTP(I) <> ITPA(L) Then GoTo line40
                    ND = NDIREC(L)
                    If ALPHA(I) < DIREC(L, 1) Then GoTo line35
                    GoTo line42
line35:
                    THT(I) = Math.Tan(PHIA(L, 1) * RD)
                    ZTHR = CSA(L, 1)
                    Exit For
line42:
                    For JJ = 2 To ND

                        If ALPHA(I) < DIREC(L, JJ - 1) Or ALPHA(I) >= DIREC(L, JJ) Then GoTo line45
                        THT(I) = Math.Tan(PHIA(L, JJ) * RD)
                        ZTHR = CSA(L, JJ)
                        GoTo line50
line45:
                    Next JJ
line40:
                Next L
line50:
                '  calculation

                FFXS(I) = ZTHR * DX(I) / COSA
                ' FXSAC gathers the normal-direction terms and SMSTA the driving tangential ones.
                ' SMXS adds friction on FXSAC plus cohesion, nail and pile shear, forming the
                ' resisting sum that the trial FS later divides.
                FXSAC(I) = TNORM(I) - UALPHA(I) + WTT(I) * ((1 - VKCOEF) * COSA - KCOEF * SINA) + UBETA(I) * cosAB + P(I) * cosAD + SLREF * SINA + SNAILF(I) * SINDA

                SMXS(I) = FFXS(I) + THT(I) * FXSAC(I) + SLREF * COSA + SNAILF(I) * SINBA + PILESHEARFORCE(I)
                SMSTA(I) = TTAN(I) - WTT(I) * ((1 - VKCOEF) * SINA + KCOEF * COSA) + UBETA(I) * sinAB + P(I) * sinAD + SLREF * COSA + SNAILF(I) * SINBA

                DEPB(I) = THT(I) * DFDL
            Next I

line15:
            ' GoTo line15 re-enters here once force balance has converged. LSTART = 3 then reuses
            ' FSTRY(3), seeded from FSMO(2), and only the moment residual is tracked.
            If IMOM = 0 Then LSTART = 1
            If IMOM = 1 Then LSTART = 3
            ' Each L is one trial FS. L = 1 brackets the root; from L = 2, INTSC3 is fed the last
            ' two (trial, residual) pairs. Ten trials are the limit.
            For L = LSTART To 10

                FSTEMP(L) = 0.0
                SUMMO(L) = 0.0

                For I = 1 To NSLICE
                    ' DEPA is the slice's own force at trial F: (SMXS/F + SMSTA) / (cos(α−θ)·(1 +
                    ' tanφ·tan(α−θ)/F)).
                    DEPA(I) = (SMXS(I) / FSTRY(L) + SMSTA(I)) / (FACTF(I) * (1.0 + DEPB(I) / FSTRY(L)))
                    GAP = (FFXS(I) + THT(I) * (FXSAC(I) - DEPA(I) * FXSAF(I))) / FSTRY(L)

                    ' A negative mobilized resistance sets SMXS to zero. SMXS is not rebuilt until
                    ' the next outer pass, so this holds for later trials in the pass.
                    If GAP < 0.0 Then
                        SMXS(I) = 0.0
                        DEPA(I) = SMSTA(I) / (FACTF(I) * (1.0 + DEPB(I) / FSTRY(L)))
                    End If

                    If I = 1 Then
                        DEPC(I) = DEPA(I)
                        ' During force-only iteration (MBVF = 1), DFS, SMOB and YTHR are not
                        ' updated.
                        If MBVF = 1 Then GoTo line60
                        DFS = GNEC(I) * DX(I) / 2
                    Else
                        DTHTA = YTHR(I - 1) - YBS(I)
                        ' DEPC accumulates the interslice force: the previous DEPC is rotated by
                        ' the angle between this base and the previous inclination, scaled like
                        ' DEPA, and added.
                        DEPC(I) = DEPA(I) + DEPC(I - 1) * (Math.Cos(ALPHA(I) - ThetaA(I - 1)) * (1.0 + THT(I) * Math.Tan(ALPHA(I) - ThetaA(I - 1)) / FSTRY(L))) / (FACTF(I) * (1.0 + DEPB(I) / FSTRY(L)))
                        If MBVF = 1 Then GoTo line60
                        If DEPC(I) = 0.0 Then GoTo line57
                        ' DFS, the thrust-line height above YBS, balances the moments of both
                        ' interslice forces using the lever arms DTHTA and DX/2. A zero DEPC skips
                        ' the division and DFS becomes 0.
                        DFS = (DEPC(I - 1) * (FM(I - 1) * DTHTA + FNEC(I - 1) * DX(I) / 2) + DEPC(I) * FNEC(I) * DX(I) / 2) / (DEPC(I) * FM(I))
line57:
                    End If

                    If DEPC(I) = 0.0 Then DFS = 0.0
                    If I = NSLICE Then
                        ' Only the last slice writes SMOB, and SMOB is local and starts at zero,
                        ' so SUMMO collects just this term.
                        SMOB(I) = DEPC(I - 1) * (FM(I - 1) * DTHTA + FNEC(I - 1) * DX(I) / 2)
                    End If

                    YTHR(I) = YBS(I) + DFS
line60:

                    If I = NSLICE Then
                        ' SINPSI is the sine of atan(tanφ/F). HC rises with cohesion, falls as F
                        ' grows and is capped at HIGHT of the last slice; US = 62.4·HC²/2 is
                        ' subtracted from both residuals.
                        SINPSI = Math.Sin(Math.Atan(THT(I) / FSTRY(L)))


                        HC = 2.0 * ZTHR / (GAMMA(ITP) * FSTRY(L) * (1.0 - RU(ITP))) * Math.Sqrt((1.0 + SINPSI) / (1.0 - SINPSI))

                        If HC > HIGHT(I) Then HC = HIGHT(I)

                        US = 62.4 * HC ^ 2 / 2.0
                    End If

                    ' FSTEMP is the force residual at the right end, the last DEPC less US. It is
                    ' kept at L <= 2 and during force iteration.
                    If L <= 2 Or MBVF = 1 Then
                        If I = NSLICE Then FSTEMP(L) = DEPC(I) - US
                    End If

                    ' SUMMO is the moment residual: SMOB less US times its arm HIGHT − 2·HC/3.
                    If L <= 2 Or IMOM = 1 Then
                        SUMMO(L) = SUMMO(L) + SMOB(I)

                        If I = NSLICE Then
                            DFS = HIGHT(I) - 2.0 / 3.0 * HC
                            SUMMO(L) = SUMMO(L) - US * DFS

                        End If

                    End If
                Next I

                ' The first trial steps by the signs of both residuals. For example, FS = 1.5
                ' becomes 1.575 when both are >= 0, 1.425 when both are < 0, and 1.47 or 1.53 when
                ' they are mixed.
                If L = 1 Then
                    If FSTEMP(L) >= 0.0 And SUMMO(L) >= 0.0 Then FSTRY(L + 1) = FSTRY(L) * 1.05
                    If FSTEMP(L) < 0.0 And SUMMO(L) < 0.0 Then FSTRY(L + 1) = FSTRY(L) * 0.95
                    If FSTEMP(L) >= 0.0 And SUMMO(L) < 0.0 Then FSTRY(L + 1) = FSTRY(L) * 0.98
                    If FSTEMP(L) < 0.0 And SUMMO(L) >= 0.0 Then FSTRY(L + 1) = FSTRY(L) * 1.02

                Else
                    If L = 2 Or MBVF = 1 Then
                        INTSC3(FSTRY(L - 1), FSTEMP(L - 1), FSTRY(L), FSTEMP(L), 0.0, 0.0, 0.0, 0.0, FSF(L), 0.0, IFOUND)
                    End If
                    ' A result below 0.1 falls back to the current trial.
                    If FSF(L) < 0.1 Then FSF(L) = FSTRY(L)

                    If L = 2 Or IMOM = 1 Then
                        INTSC3(FSTRY(L - 1), SUMMO(L - 1), FSTRY(L), SUMMO(L), 0.0, 0.0, 0.0, 0.0, FSMO(L), 0.0, IFOUND)
                    End If
                    If FSMO(L) < 0.1 Then FSMO(L) = FSTRY(L)

                    If IMOM = 1 Then GoTo line105

                    ' From L = 2 on, force-only iteration runs. At L = 2 the next trial is FSF(2)
                    ' directly; later trials stop once FSF changes by less than 0.002.
                    MBVF = 1
                    If L = 2 Then GoTo line120
                    If Math.Abs(FSF(L) - FSF(L - 1)) < 0.002 Then
                        FSFRC(ISPIRAL) = FSF(L)
                        IMOM = 1
                        GoTo line105
                    End If
line120:
                    FSTRY(L + 1) = FSF(L)
                    GoTo line130
line105:
                    ' When switching phases, MBVF is cleared and the loop restarts at L = 3 from
                    ' FSMO(2), so moment iteration starts from the L = 2 estimate rather than the
                    ' force result.
                    If MBVF = 1 Then
                        MBVF = 0
                        FSTRY(3) = FSMO(2)
                        GoTo line15
                    End If
                    ' Moment FS converges at a change below 0.002 and ends this pass. If L reaches
                    ' 10 first, control falls to line140 with this pass's unset FSMOM or FSFRC
                    ' still zero.
                    If Math.Abs(FSMO(L) - FSMO(L - 1)) < 0.002 Then
                        FSMOM(ISPIRAL) = FSMO(L)
                        IMOM = 0
                        GoTo line140
                    End If
                    FSTRY(L + 1) = FSMO(L)
                End If
line130:
            Next L
line140:

            ' Agreement within 0.001 ends the routine. FS takes the average only when it is
            ' positive and within 50% of the incoming FS; for example, incoming 1.2 and average
            ' 1.25 is accepted. SSTHET is the inclination divided by RD.
            If Math.Abs(FSMOM(ISPIRAL) - FSFRC(ISPIRAL)) < 0.001 Then
                FSAVG(ISPIRAL) = (FSMOM(ISPIRAL) + FSFRC(ISPIRAL)) / 2.0
                FSTAU(ISPIRAL) = FSA(ISPIRAL)

                If FSAVG(ISPIRAL) > 0.0 And (Math.Abs(FSAVG(ISPIRAL) - FS) / FS) < 0.5 Then FS = FSAVG(ISPIRAL)
                SSTHET = FSTAU(ISPIRAL) / RD
                Exit Sub
            End If

            ' The second pass tries a 10% larger inclination, giving the two points needed for the
            ' line crossing below.
            If ISPIRAL = 1 Then
                FSA(ISPIRAL + 1) = 1.1 * FSA(ISPIRAL)
            Else
                ' INTSCT crosses the line through (FSA, FSMOM) of the last two passes with the
                ' line through (FSA, FSFRC). The crossing gives FSTAU, clamped to 0–1.57 with
                ' values below 0.1 set to 0, and its FS as FSAVG.
                INTSCT(FSA(ISPIRAL - 1), FSMOM(ISPIRAL - 1), FSA(ISPIRAL), FSMOM(ISPIRAL), FSA(ISPIRAL - 1), FSFRC(ISPIRAL - 1), FSA(ISPIRAL), FSFRC(ISPIRAL), FSTAU(ISPIRAL), FSAVG(ISPIRAL), IFOUND)
                If FSTAU(ISPIRAL) < 0.1 Then FSTAU(ISPIRAL) = 0.0
                If FSTAU(ISPIRAL) > 1.57 Then FSTAU(ISPIRAL) = 1.57

                ' changing FSA
                If ISPIRAL < 3 Then GoTo line128
                ' From the third pass, a stall of both FSAVG and FSTAU within 0.001 also ends the
                ' routine, with the same FS acceptance rule.
                If (Math.Abs(FSAVG(ISPIRAL) - FSAVG(ISPIRAL - 1)) < 0.001) And (Math.Abs(FSTAU(ISPIRAL) - FSTAU(ISPIRAL - 1)) < 0.001) Then
                    If FSAVG(ISPIRAL) > 0.0 And (Math.Abs(FSAVG(ISPIRAL) - FS) / FS < 0.5) Then FS = FSAVG(ISPIRAL)
                    SSTHET = FSTAU(ISPIRAL) / RD
                    Exit Sub
                End If
line128:
                ' The next inclination moves a fifth of the way toward FSTAU when FSTAU lies
                ' outside the last two values. When it lies between them, the next value sits a
                ' third of the nearer gap past FSTAU. For example, FSA 0.20 then 0.22 with FSTAU
                ' 0.30 gives 0.236.
                If FSTAU(ISPIRAL) >= FSA(ISPIRAL) Then FSA(ISPIRAL + 1) = FSA(ISPIRAL) + (FSTAU(ISPIRAL) - FSA(ISPIRAL)) / 5.0
                If FSTAU(ISPIRAL) <= FSA(ISPIRAL - 1) Then FSA(ISPIRAL + 1) = FSA(ISPIRAL - 1) - (FSA(ISPIRAL - 1) - FSTAU(ISPIRAL)) / 5.0
                If FSA(ISPIRAL + 1) < 0.0 Then FSA(ISPIRAL + 1) = 0.0
                If FSTAU(ISPIRAL) <= FSA(ISPIRAL) And FSTAU(ISPIRAL) >= FSA(ISPIRAL - 1) Then

                    If (FSA(ISPIRAL) - FSTAU(ISPIRAL)) < (FSTAU(ISPIRAL) - FSA(ISPIRAL - 1)) Then
                        FSA(ISPIRAL + 1) = FSTAU(ISPIRAL) - (FSA(ISPIRAL) - FSTAU(ISPIRAL)) / 3.0
                    Else
                        FSA(ISPIRAL + 1) = FSTAU(ISPIRAL) + (FSTAU(ISPIRAL) - FSA(ISPIRAL - 1)) / 3.0
                    End If
                End If

                ' The next pass starts its trials at FSAVG, or at the mean of the last two passes'
                ' four FS values when FSAVG is not positive.
                If FSAVG(ISPIRAL) > 0 Then
                    FSTRY(1) = FSAVG(ISPIRAL)
                Else
                    FSTRY(1) = (FSMOM(ISPIRAL - 1) + FSMOM(ISPIRAL) + FSFRC(ISPIRAL - 1) + FSFRC(ISPIRAL)) / 4
                End If
            End If
        Next ISPIRAL
        ' Ten passes without agreement leave FS unchanged and report the starting average
        ' inclination divided by RD.
        SSTHET = SUM7 / SUM8 * 0.5 / RD
    End Sub

    ''' <summary>
    ''' Sorts slots 1 to 10 by FSs in ascending order with ten passes of nine adjacent comparisons.
    ''' Each swap moves a whole surface record through slot 12, and slot 11 is never touched.
    ''' </summary>
    Public Sub SORT()

        'SUBROUTINE PURPOSE - PLACE THE 10 FAILURE SURFACES IN
        '                     ASCENDING ORDER OF MAGNITUDE
        'FSs(I) - FACTOR OF SAFETY
        'NSURFS(I) - NUMBER OF POINTS IN THE FAILURE SURFACE
        '
        Dim I, J, K, N2 As Integer

        For I = 1 To 10
            For J = 2 To 10
                If FSs(J - 1) > FSs(J) Then
                    ' Only the first NSURFS points of a slot are copied; rows above that count
                    ' stay as they were.
                    N2 = NSURFS(J)

                    For K = 1 To N2
                        SURFS(K, 1, 12) = SURFS(K, 1, J)
                        SURFS(K, 2, 12) = SURFS(K, 2, J)
                    Next K

                    NSURFS(12) = NSURFS(J)
                    FSs(12) = FSs(J)
                    SUMBS(12) = SUMBS(J)
                    VARI(12) = VARI(J)
                    PILFOR(12, 1) = PILFOR(J, 1)
                    PILFOR(12, 2) = PILFOR(J, 2)
                    ' SPNTHT and FFSM move under the same ISPENC and SLPANG conditions under which
                    ' LogSpiral fills them.
                    If ISPENC = 1 Then SPNTHT(12) = SPNTHT(J)
                    If ISPENC = 1 And SLPANG = 0.0 Then FFSM(12) = FFSM(J)
                    N2 = NSURFS(J - 1)

                    For K = 1 To N2
                        SURFS(K, 1, J) = SURFS(K, 1, J - 1)
                        SURFS(K, 2, J) = SURFS(K, 2, J - 1)
                    Next K

                    FSs(J) = FSs(J - 1)
                    SUMBS(J) = SUMBS(J - 1)
                    VARI(J) = VARI(J - 1)
                    PILFOR(J, 1) = PILFOR(J - 1, 1)
                    PILFOR(J, 2) = PILFOR(J - 1, 2)
                    If ISPENC = 1 Then SPNTHT(J) = SPNTHT(J - 1)
                    If ISPENC = 1 And SLPANG = 0.0 Then FFSM(J) = FFSM(J - 1)
                    NSURFS(J) = NSURFS(J - 1)
                    N2 = NSURFS(12)

                    For K = 1 To N2
                        SURFS(K, 1, J - 1) = SURFS(K, 1, 12)
                        SURFS(K, 2, J - 1) = SURFS(K, 2, 12)
                    Next K

                    FSs(J - 1) = FSs(12)
                    SUMBS(J - 1) = SUMBS(12)
                    VARI(J - 1) = VARI(12)
                    PILFOR(J - 1, 1) = PILFOR(12, 1)
                    PILFOR(J - 1, 2) = PILFOR(12, 2)
                    If ISPENC = 1 Then SPNTHT(J - 1) = SPNTHT(12)
                    If ISPENC = 1 And SLPANG = 0.0 Then FFSM(J - 1) = FFSM(12)
                    NSURFS(J - 1) = NSURFS(12)
                End If
            Next J
        Next I

    End Sub

    ''' <summary>
    ''' Validates the search limits, then for each pair of start and end points builds a 31-point
    ''' spiral surface. It evaluates each surface with EXECUT and keeps the ten with the lowest FS.
    ''' </summary>
    Public Sub LogSpiral()
        Dim XS, YSA, XSB, YSB As Single
        Dim STKERR As String
        Dim N2 As Integer
        Dim LINT As Integer
        Dim LSPIR As Boolean
        Dim XINT, YINT As Single
        Dim X, X1, X2, X3, Y, Y1, Y2, Y3, ALPHAS As Single
        Dim XMID, YMID As Single
        Dim L, M As Integer
        Dim DW As Single
        Dim Y1C As Single
        Dim DS As Single
        Dim I, jj, K, KP As Integer

        ISEARC = 1
        ISURF = 0
        IEXIT = 0
        MB = 1
        ' Each check below shows a message, sets IEXIT = 1 and returns before any surface is
        ' built.
        NTRIA = NTrial * NIPT
        If NTRIA < 10 Then

            STKERR = "MINIMUM OF FAILURE SURFACES MUST BE GREATER THAN 10"
            MsgBox(STKERR)
            IEXIT = 1
            Exit Sub
        End If
        If STARTL - BNDS(1, 1) < TOL Then

            STKERR = "LEFTMOST INITIATION POINT LIES BEYOND LEFT END OF DEFINED GROUND SURFACE"
            MsgBox(STKERR)
            IEXIT = 1
            Exit Sub
        End If

        If ENDL - STARTL < TOL Then

            STKERR = "LEFTMOST INITIATION POINT MUST BE ON THE LEFT OF RIGHTMOST INITIATION POINT"
            MsgBox(STKERR)
            IEXIT = 1
            Exit Sub
        End If
        If BNDS(NTOP, 3) - ENDL < TOL Then

            STKERR = "RIGHTMOST INITIATION POINT LIES BEYOND RIGHT END OF DEFINED GROUND SURFACE"
            MsgBox(STKERR)
            IEXIT = 1
            Exit Sub
        End If

        If BNDS(NTOP, 3) - EPT < TOL Then
            STKERR = "RIGHT TERMINATION LIMIT LIES BEYOND RIGHT END OF DEFINED GROUND SURFACE"
            MsgBox(STKERR)
            IEXIT = 1
            Exit Sub
        End If
        If EPT - BPT < TOL Then

            STKERR = "FIRST TERMINATION LIMIT LIES ON THE RIGHT OF THE SECOND TERMINATION LIMIT"
            MsgBox(STKERR)
            IEXIT = 1
            Exit Sub
        End If
        If ENDL - EPT > 0 Then

            STKERR = "THE INITIAL POINT MUST BE ON THE LEFT OF THE TERMINATION LIMIT"
            MsgBox(STKERR)
            IEXIT = 1
            Exit Sub
        End If
        Dim KK As Integer = 0

        ' Slots 1 to 10 hold ranked results, slot 11 holds the newest surface past the tenth, and
        ' slot 12 is SORT's scratch.
        For I = 0 To 12
            FSs(I) = 0.0
        Next I
        ' Start x runs from STARTL in NIPT steps of DS, so ENDL itself is never tried; end x runs
        ' likewise from BPT. YSB holds the end x and XSB its ground height from FINDY.
        DS = (ENDL - STARTL) / NIPT
        Dim DSTART As Single = (EPT - BPT) / NIPT
        For I = 0 To NIPT - 1
            XS = STARTL + DS * I
            YSA = FINDY(XS)
            For jj = 0 To NIPT - 1
                MER = 0
                YSB = BPT + DSTART * jj
                XSB = FINDY(YSB)
                ' LogarithmicSpiralEquation returns the base ALPHAS and LSPIR; when LSPIR is
                ' false, the pair is skipped.
                LogarithmicSpiralEquation(XS, YSA, YSB, XSB, ALPHAS, LSPIR)
                If Not LSPIR Then
                    GoTo Line80
                End If
                ' Points 1 to 30 are spaced DW apart from XS with y = ALPHAS^(x−XS) − 1 + YSA, so
                ' point 1 lies at (XS, YSA); point 31 is the end point on the ground.
                DW = (YSB - XS) / 30
                SURF(1, 1) = XS
                SURF(1, 2) = YSA
                For L = 2 To 30
                    SURF(L, 1) = XS + DW * (L - 1)
                    SURF(L, 2) = ALPHAS ^ (SURF(L, 1) - XS) - 1 + YSA
                    ' Any segment that crosses a LIMIT line, or whose midpoint lies above the
                    ' ground, rejects the whole surface.
                    For M = 1 To NLIMIT
                        INTSCT(LIMIT(M, 1), LIMIT(M, 2), LIMIT(M, 3), LIMIT(M, 4), SURF(L - 1, 1), SURF(L - 1, 2), SURF(L, 1), SURF(L, 2), XINT, YINT, LINT)

                        If LINT = 1 Then
                            GoTo Line80
                        End If
                    Next M
                    XMID = (SURF(L - 1, 1) + SURF(L, 1)) * 0.5
                    YMID = (SURF(L - 1, 2) + SURF(L, 2)) * 0.5
                    If YMID > FINDY(XMID) Then GoTo Line80
                Next L
                SURF(31, 1) = YSB
                SURF(31, 2) = XSB
                NSURF = 31

                ' KK stops at 11, so the first ten surfaces fill slots 1 to 10 and each later one
                ' overwrites slot 11.
                Call EXECUT()
                If KK < 11 Then
                    KK = KK + 1
                End If
                FSs(KK) = FS
                SUMBS(KK) = SUMB
                VARI(KK) = STDV
                PILFOR(KK, 1) = SUMBH
                PILFOR(KK, 2) = SUMTH
                If ISPENC = 1 Then SPNTHT(KK) = SSTHET
                If ISPENC = 1 And SLPANG = 0.0 Then FFSM(KK) = FSM
                NSURFS(KK) = NSURF

                For K = 1 To NSURF
                    SURFS(K, 1, KK) = SURF(K, 1)
                    SURFS(K, 2, KK) = SURF(K, 2)
                Next K


                ' Once eleven surfaces exist, slots 1 to 10 are sorted and the newcomer replaces
                ' slot 10 only if its FS is lower; for example, a new 1.6 replaces a stored 1.8.
                If KK <= 10 Then GoTo Line80

                ' PLACE THE 10 FAILURE SURFACES WITH LOWEST FACTOR OF SAFETY IN
                ' ASCENDING ORDER
                Call SORT()
                If FSs(11) >= FSs(10) Then GoTo Line80
                'INSERT NEW SURFACE INTO STACK
                N2 = NSURFS(11)
                For L = 1 To N2
                    SURFS(L, 1, 10) = SURFS(L, 1, 11)
                    SURFS(L, 2, 10) = SURFS(L, 2, 11)
                Next L
                FSs(10) = FSs(11)
                SUMBS(10) = SUMBS(11)
                VARI(10) = VARI(11)
                PILFOR(10, 1) = PILFOR(11, 1)
                PILFOR(10, 2) = PILFOR(11, 2)
                If ISPENC = 1 Then SPNTHT(10) = SPNTHT(11)
                If ISPENC = 1 And SLPANG = 0.0 Then FFSM(10) = FFSM(11)
                NSURFS(10) = NSURFS(11)
Line80:
            Next jj
        Next I

        ' For each ranked surface, the circle through its first three points is found. Y1C is the
        ' centre's x, Y the centre's y on the perpendicular bisector of points 2 and 3, and RADIUS
        ' the distance to point 2. Each pass overwrites RADIUS, so the tenth surface's value
        ' remains.
        For KP = 1 To 10
            X1 = SURFS(1, 1, KP)
            Y1 = SURFS(1, 2, KP)
            X2 = SURFS(2, 1, KP)
            Y2 = SURFS(2, 2, KP)
            X3 = SURFS(3, 1, KP)
            Y3 = SURFS(3, 2, KP)
            X = (X2 + X3) / 2.0
            Y = (Y2 + Y3) / 2.0
            Y1C = ((X1 ^ 2 - X2 ^ 2) * (Y3 - Y2) - (X2 ^ 2 - X3 ^ 2) * (Y2 - Y1) + (Y3 - Y1) * (Y2 - Y1) * (Y3 - Y2)) / (2.0 * ((X1 - X2) * (Y3 - Y2) - (X2 - X3) * (Y2 - Y1)))
            Y = (X2 - X3) / (Y3 - Y2) * (Y1C - X) + Y
            RADIUS = Math.Sqrt((Y1C - X2) ^ 2 + (Y - Y2) ^ 2)
        Next KP
        Flag2 = False

    End Sub
End Module
