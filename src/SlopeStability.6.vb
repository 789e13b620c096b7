Imports Microsoft.VisualBasic.PowerPacks
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Imports System.Drawing.Drawing2D
Imports Microsoft.Reporting.WinForms
Partial Module SlopeStability

    Sub TRANS()
        Dim C As Integer
        Dim XINT As Single
        Dim YINT As Single
        Dim i As Integer
        Dim J As Integer
        Dim K As Integer
        Dim ICHECK As Integer
        ICHECK = 0
        Dim PI As Single
        PI = 3.1415926
        'Set up mobilization calculations without internal water forces
        PERPEN = 90.0 * RD

        For i = 1 To NSLICE
            '1) Initialize Normal and Tangential Forces to Zero
            TNORM(i) = 0
            TTAN(i) = 0
        Next i
        'For all forces (Tieback,Earthquake,and Gravity loads) down the slope
        'starting with the top

        For K = 1 To NTIES
            'Without a tieback length, skip the slip surface intercept check
            If LENGTH(K) = 0 Then GoTo 13

            ' A tie with a length is spread only if its line meets some slip surface segment;
            ' otherwise it is skipped.
            For i = 2 To NSURF
                INTSCT(XTIE(K), YTIE(K), XEND(K), YEND(K), SURF(i - 1, 1), SURF(i - 1, 2), SURF(i, 1), SURF(i, 2), XINT, YINT, C)
                If C = 1 Then GoTo 13
            Next i

            GoTo 321
13:         PSUM(K) = 0
            'Compute Reference X Co-ord (intercept with ground surf) & BP Reference Height (YB)
            '(for each gravity slice -- assumed ref height = intercept with ground surface)
            'Reference Angle and distance for each gravity slice from BP Reference Height
            'Then find radial load from each gravity slice, CORRection by load/PSUM and
            'find normal and tangential components of radial force and sum for that load (TTAN, TNORM)

            For i = 1 To NSLICE
                ' YB is found only while spreading the first tie that gets past the crossing
                ' check. ICHECK is set after that, so every later tie reuses those heights.
                If ICHECK = 1 Then GoTo 14
                For J = 2 To NSURF
                    INTSC2(SURF(J - 1, 1), SURF(J - 1, 2), SURF(J, 1), SURF(J, 2), 0, 0, 0, 0, X(i), YB(i), C)
                    If C = 1 Then GoTo 14
                Next J
14:

                ' A slice whose line to the tie point crosses any top boundary other than the
                ' tie's own BN(K) jumps to 312 and adds nothing to PSUM. The point with the
                ' smaller X is always passed to INTSCT first.
                For J = 1 To NTOP
                    'Find intercept of influence line extended to top boundary and compare with slice X value
                    If J = BN(K) Then GoTo 16
                    If XTIE(K) >= X(i) Then GoTo 15
                    INTSCT(XTIE(K), YTIE(K), X(i), YB(i), BNDS(J, 1), BNDS(J, 2), BNDS(J, 3), BNDS(J, 4), XINT, YINT, C)
                    GoTo 17
15:                 INTSCT(X(i), YB(i), XTIE(K), YTIE(K), BNDS(J, 1), BNDS(J, 2), BNDS(J, 3), BNDS(J, 4), XINT, YINT, C)
17:                 If C = 1 Then PRAD(i) = 0 : GoTo 312
16:             Next J

                ' DEV runs from 0 to PI. Slices right of the tie use the plain angle, and slices
                ' left of it or level with it use PI minus that angle. At X(i) = XTIE with the tie
                ' above, the division gives infinity and DEV is a right angle.
                If X(i) - XTIE(K) > 0 Then GoTo 21
                DEV(i) = PI - Math.Atan((YTIE(K) - YB(i)) / (XTIE(K) - X(i)))
                GoTo 22
21:             DEV(i) = Math.Atan((YTIE(K) - YB(i)) / (X(i) - XTIE(K)))
22:             TTHETA(i) = DEV(i) - INCLIN(K)
                DIST(i) = Math.Sqrt(Math.Pow(YTIE(K) - YB(i), 2) + Math.Pow(X(i) - XTIE(K), 2))
                ' Radial force on a slice follows the line-load form 2P·cosθ/(π·r), times the base
                ' length DX/cos(ALPHA). Example: TLOAD 100, DX 1, TTHETA 0, DIST 5, ALPHA 0 gives
                ' 200/(5π) ≈ 12.73.
                PRAD(i) = 2 * TLOAD(K) * DX(i) * Math.Cos(TTHETA(i)) / (DIST(i) * PI * Math.Cos(ALPHA(i)))
                If TTHETA(i) > PERPEN Or TTHETA(i) < -PERPEN Then PRAD(i) = 0
                PSUM(K) = PSUM(K) + PRAD(i) * Math.Cos(TTHETA(i))
312:        Next i
            ICHECK = 1
            ' CORR rescales the forces so their load-direction parts add up to TLOAD exactly. PSUM
            ' 80 with TLOAD 100 gives 1.25. If every slice was skipped or outside ±PERPEN, PSUM is
            ' 0 and the Single division gives infinity or NaN, not an error.
            CORR(K) = TLOAD(K) / PSUM(K)
            For i = 1 To NSLICE
                PRAD(i) = PRAD(i) * CORR(K)
                ALPHA1(i) = PERPEN - ALPHA(i) - DEV(i)
                PNORM(i) = PRAD(i) * Math.Cos(ALPHA1(i))
                PTAN(i) = PRAD(i) * Math.Sin(ALPHA1(i))
                TNORM(i) = TNORM(i) + PNORM(i)
                TTAN(i) = TTAN(i) + PTAN(i)
            Next i

321:    Next K
    End Sub
    Sub REINF2()
        Dim LPC As Integer
        Dim SURFX As Single
        For LPC = 1 To NREINF
            If ISLIDE = 1 And YREINF(LPC, 2) = SURF(2, 2) Then
                'Don't include in SLIDE analysis if top tie is in the first segment
                GoTo 83
            End If
            Dim I, J, K, M As Integer
            Dim ZRATIO, GPR, GPRI As Single
            Dim XINT, YINT As Single
            Dim C As Integer
            For I = NRPTS(LPC) To 2 Step -1
                J = I - 1
                For K = NSURF To 2 Step -1
                    M = K - 1
                    INTSCT(XREINF(LPC, J), YREINF(LPC, J), XREINF(LPC, I), YREINF(LPC, I), SURF(M, 1), SURF(M, 2), SURF(K, 1), SURF(K, 2), XINT, YINT, C)
                    If C = 1 Then GoTo 17
                Next K

            Next I
            GoTo 83
17:         ZRATIO = (XREINF(LPC, J) - XINT) / (XREINF(LPC, J) - XREINF(LPC, I))
            GPR = RFORCE(LPC, J) + ZRATIO * (RFORCE(LPC, I) - RFORCE(LPC, J))
            GPRI = RINCLF(LPC, J) + ZRATIO * (RINCLF(LPC, I) - RINCLF(LPC, J))
            ' RFORS is not cleared here, so it sums over all bars and calls.
            RFORS = RFORS + GPR * (1 - GPRI)
            For K = 1 To NSLICE
                ' An intercept exactly on a slice boundary X falls in no slice, but it still
                ' counts in RFORS.
                If XINT > X(K) And XINT < X(K + 1) Then SLCREF(K) = SLCREF(K) + GPR : GoTo 83
            Next K
83:     Next LPC
    End Sub
    Sub REINFORCE(I As Integer)

        Dim LENGTH1 As Single
        Dim XSEP, YSEP As Single
        ' Points 1 and 31 must be set beforehand. Points 2 to 30 are refilled as 30 equal steps,
        ' each LENGTH1 long.
        XSEP = (XREINF(I, 31) - XREINF(I, 1)) / 30
        YSEP = (YREINF(I, 31) - YREINF(I, 1)) / 30
        LENGTH1 = Math.Sqrt(XSEP * XSEP + YSEP * YSEP)
        Dim IR, J, ICALL As Integer
        'subdivide nail into smaller segments as calculations will be made on each segment
        'DIVIDE EACH REINFORCEMENT SEGMENT INTO 30 SMALLER SEGMENTS
        Dim FRICR As Single
        For J = 2 To 30
            XREINF(I, J) = XREINF(I, J - 1) + XSEP
            YREINF(I, J) = YREINF(I, J - 1) + YSEP
        Next J
        ' This replaces the shared NSURF, NSLICE, SURF and X with the bar itself. Whatever slip
        ' surface they held is overwritten.
        NSURF = 30
        NSLICE = 30

        For J = 1 To 31
            SURF(J, 1) = XREINF(I, J)
            SURF(J, 2) = YREINF(I, J)
            X(J) = XREINF(I, J)
        Next J
        NRPTS(I) = 31
        'Find weighting factor (WTT) for each point
        WEIGHT()
        IR = NREPRO(I)
        For J = 1 To 31
            RFORCE(I, J) = RFPROP(IR, 1)
            RINCLF(I, J) = RFPROP(IR, 7)
        Next J
        ' GridProp is 0-based and RFPROP is 1-based for the same set IR. A 1 in column 9 skips
        ' friction, so every point keeps the full RFPROP(IR, 1).
        If GridProp(IR - 1, 9) = 1 Then GoTo 75
        'Assign friction forces to reinf. bars
        RFORCE(I, 31) = 0
        ' Working back from the free end, the force grows from 0 at point 31 by friction on two
        ' faces plus adhesion over LENGTH1, capped at the full value. Once the cap is reached,
        ' points nearer the head keep the full value.
        For J = 30 To 4 Step -1
            'slice reference
            ICALL = SLTP(J)
            FRICR = Friction_Factor(IR - 1, PHI(ICALL) * RD, YREINF(I, 1))
            RFORCE(I, J) = RFORCE(I, J + 1) + 2 * WTT(J) * PartialF(7) * FRICR * RFPROP(IR, 5) * RFPROP(IR, 8) + 2 * LENGTH1 * PartialF(7) * C(ICALL) * RFPROP(IR, 5) * RFPROP(IR, 8)
            If RFORCE(I, J) > RFPROP(IR, 1) Then RFORCE(I, J) = RFPROP(IR, 1) : Exit For
        Next J

        RFORCE(I, 1) = RFPROP(IR, 1) * RFPROP(IR, 6)

        'This loop assumes the value of the friction factor at all reinforcement points
        'to be the value at the first point in each slice (i.e., at the load line)
        For J = 2 To 30
            ICALL = SLTP(J)
            FRICR = Friction_Factor(IR - 1, PHI(ICALL) * RD, YREINF(I, 1))
            RFORCE(I, J) = RFORCE(I, J - 1) + 2 * WTT(J) * PartialF(7) * FRICR * RFPROP(IR, 5) + 2 * LENGTH1 * PartialF(7) * C(ICALL) * RFPROP(IR, 5)
            If RFORCE(I, J) > RFORCE(I, J + 1) Then RFORCE(I, J) = RFORCE(I, J + 1) : Exit For
        Next J
        Shoring.MinF = 0
        ICALL = 1
        For J = 1 To 31
            If RFORCE(I, J) > Shoring.MinF Then Shoring.MinF = RFORCE(I, J) : ICALL = J
        Next J
        CREF(I, 1) = XREINF(I, ICALL)
75:
    End Sub
    Function Friction_Factor(ByVal IReinforce As Integer, ByVal FAngle As Single, ByVal Elevation As Single)
        'Function is written with the form of the original basic program.

        Dim IFF As Integer
        Dim K As Object
        Dim ZMAX, FYMAX, ZMIN, DUMMY, ZINV As Single
        K = Math.Tan(FAngle)
        If Units(0) = "m" Then ZMAX = 6 Else ZMAX = 20
        IFF = GridProp(IReinforce, 10)
        FYMAX = GridProp(IReinforce, 6)
        ' Any other IFF leaves K at tan(FAngle).
        Select Case IFF
            Case 0
                K = 0.67 * Math.Tan(FAngle)
            Case 1
                K = 0.4
            Case 2
                DUMMY = FYMAX - Elevation
                If DUMMY < ZMAX Then
                    ZMIN = 2
                    ' The factor varies linearly from 2 at depth 0 to tan(FAngle) at depth ZMAX.
                    ' Example: ZMAX 6, depth 3, tan 0.5 gives 1.25. A negative depth pushes the
                    ' factor above 2.
                    K = (ZMAX - DUMMY) * (ZMIN - K) / ZMAX + K
                End If
            Case 3

                ZINV = GridProp(IReinforce, 4) / GridProp(IReinforce, 5)
                DUMMY = FYMAX - Elevation
                K = 10 * ZINV
                ' The factor varies from 20·ZINV at the top to 10·ZINV at ZMAX and deeper. ZINV
                ' 0.1 gives 2.0 at the top and 1.0 at depth.
                If DUMMY < ZMAX Then K = (ZMAX - DUMMY) * (20 * ZINV - K) / ZMAX + K
            Case 4
                K = 0.67 * Math.Tan(FAngle)
        End Select
        Friction_Factor = K
    End Function
    Sub PileShear()
        Dim PC As Integer
        Dim C, J, i, K As Integer
        Dim XINT, YINT As Single
        For J = 0 To Module1.Control(11) - 1
            If LineInfo(J, 0) <> 10 Then GoTo 10
            For i = NSURF To 2 Step -1
                INTSCT(LineInfo(J, 1), LineInfo(J, 2), LineInfo(J, 3), LineInfo(J, 4), SURF(i - 1, 1), SURF(i - 1, 2), SURF(i, 1), SURF(i, 2), XINT, YINT, C)
                If C = 1 Then
                    If LineInfo(J, 2) > LineInfo(J, 4) Then
                        ' The crossing must lie strictly between the pile end elevations.
                        If YINT > LineInfo(J, 4) And YINT < LineInfo(J, 2) Then GoTo 13
                    Else
                        If YINT < LineInfo(J, 4) And YINT > LineInfo(J, 2) Then GoTo 13
                    End If
                End If
            Next i
            GoTo 10
13:         For K = 1 To NSLICE

                If XINT > X(K) And XINT < X(K + 1) Then
                    PC = LineInfo(J, 5)
                    ' Both values must be nonzero, and a pile adds to one slice at most.
                    If ShoringProp(PC - 1, 4) <> 0 And ShoringProp(PC - 1, 5) <> 0 Then
                        PILESHEARFORCE(K) = PILESHEARFORCE(K) + ShoringProp(PC - 1, 5) / ShoringProp(PC - 1, 4)
                        GoTo 10
                    End If
                End If
            Next K
10:     Next J
    End Sub
    Sub SNAIL2()
        Dim SA, SF(), SL, FRC As Single
        Dim ZRATIO, XINT, YINT As Single
        Dim C, KK, I, J, II As Integer
        For KK = 1 To NSNAIL
            'Find X,Y coordinates of slipsurface at the soil nail location
            For I = NSURF To 2 Step -1
                INTSCT(SNAIL(KK, 1), SNAIL(KK, 2), SNAIL(KK, 5), SNAIL(KK, 6), SURF(I - 1, 1), SURF(I - 1, 2), SURF(I, 1), SURF(I, 2), XINT, YINT, C)
                If C = 1 Then GoTo 13
            Next I
            GoTo 10
            'FIND SNAIL FORCES (SNTENS) AND ANGLES (ASNA) AT INTERSECTING SEGMENT

13:         For J = 1 To 40
                'Find nail segment where intercept occurs; Compare X with nail point X
                If XINT > XNAIL(KK, J) And XINT < XNAIL(KK, J + 1) Then Exit For
            Next J

            ' ZRATIO is 1 at point J and 0 at J+1. Points at X 4 and 5 with XINT 4.25 give 0.75.
            ZRATIO = (XNAIL(KK, J + 1) - XINT) / (XNAIL(KK, J + 1) - XNAIL(KK, J))
            FRC = SNTENS(KK, J + 1) + ZRATIO * (SNTENS(KK, J) - SNTENS(KK, J + 1))
            ' SA is positive for a nail dipping toward the drive end as X increases.
            SA = Math.Atan((SNAIL(KK, 2) - SNAIL(KK, 6)) / (SNAIL(KK, 5) - SNAIL(KK, 1)))
            For J = 1 To NSLICE
                If XINT > X(J) And XINT < X(J + 1) Then

                    ' Forces from several nails in one slice add up, but SNAILA and SNAILT keep
                    ' the last nail found.
                    SNAILF(J) = SNAILF(J) + FRC
                    SNAILA(J) = SA
                    II = NAILTYP(KK)
                    SNAILT(J) = SNPROP(II, 6)
                    GoTo 10
                End If
            Next J
10:     Next KK
    End Sub
    Sub SNAIL3(ByVal IK As Integer, ByVal JK As Integer)
        Dim CLA As Single
        Dim ZRATIO, FRC As Single
        Dim XINT, YINT As Single
        Dim C, MJJ, KK, J, I, JJ, II As Integer
        ' JK = 2 tests stored surface IK in SURFS; any other JK uses SURF.
        If JK = 2 Then MJJ = NSURFS(IK) Else MJJ = NSURF
        For KK = 1 To NSNAIL
            J = NAILTYP(KK)
            'Find X,Y coordinates of slipsurface at the soil nail location
            If JK = 2 Then
                For I = MJJ To 2 Step -1
                    INTSCT(SNAIL(KK, 1), SNAIL(KK, 2), SNAIL(KK, 5), SNAIL(KK, 6), SURFS(I - 1, 1, IK), SURFS(I - 1, 2, IK), SURFS(I, 1, IK), SURFS(I, 2, IK), XINT, YINT, C)
                    If C = 1 Then GoTo 13
                Next I
                GoTo 14
            Else
                For I = MJJ To 2 Step -1
                    INTSCT(SNAIL(KK, 1), SNAIL(KK, 2), SNAIL(KK, 5), SNAIL(KK, 6), SURF(I - 1, 1), SURF(I - 1, 2), SURF(I, 1), SURF(I, 2), XINT, YINT, C)
                    If C = 1 Then GoTo 13
                Next I
                GoTo 14
            End If
13:         For JJ = 1 To 40
                'Find nail segment where intercept occurs; Compare X with nail point X
                If XINT > XNAIL(KK, JJ) And XINT < XNAIL(KK, JJ + 1) Then Exit For
            Next JJ
            ZRATIO = (XNAIL(KK, JJ + 1) - XINT) / (XNAIL(KK, JJ + 1) - XNAIL(KK, JJ))
            FRC = SNTENS(KK, JJ + 1) + ZRATIO * (SNTENS(KK, JJ) - SNTENS(KK, JJ + 1))
            CNAIL(KK, 2) = XINT
            CNAIL(KK, 3) = FRC
            GoTo 17
14:         CNAIL(KK, 2) = XNAIL(KK, 41)
            CNAIL(KK, 3) = 0
            GoTo 15
17:         CLA = -100
            For II = 1 To 40
                If SNTENS(KK, II) > CLA Then
                    CLA = SNTENS(KK, II)
                    CNAIL(KK, 1) = XNAIL(KK, II)
                End If
            Next II
15:         If CNAIL(KK, 1) > CNAIL(KK, 2) Then CNAIL(KK, 4) = 2 Else CNAIL(KK, 4) = 1
            If CNAIL(KK, 3) = 0 Then CNAIL(KK, 4) = 0
            If Math.Abs(CNAIL(KK, 3) - SNPROP(J, 4) / SNPROP(J, 3)) < 2 Then CNAIL(KK, 4) = 3
        Next KK
    End Sub
    Sub SNFORCE2(ByVal I As Integer)
        Dim C, DSN As Single
        Dim J, M, MK, ICOUNT As Integer
        Dim K As Integer
        Dim DX, DY As Single
        K = NAILTYP(I)
        SNTENS(I, 41) = 0
        SNTENS(I, 1) = HEADST(K)
        ' If this match holds, the nail is 40 equal steps from point 1. Otherwise points 2 and 3
        ' are the midpoint and end of the first leg, and 38 steps follow from there.
        If SNAIL(I, 1) = SNAIL(1, 3) Then
            ICOUNT = 40
            M = 2
        Else
            ICOUNT = 38
            M = 4
            XNAIL(I, 3) = SNAIL(I, 3)
            XNAIL(I, 2) = (SNAIL(I, 1) + SNAIL(I, 3)) / 2
            YNAIL(I, 3) = SNAIL(I, 4)
            YNAIL(I, 2) = (SNAIL(I, 2) + SNAIL(I, 4)) / 2
            SNTENS(I, 2) = HEADST(K)
            SNTENS(I, 3) = HEADST(K)
        End If
        DX = (SNAIL(I, 5) - SNAIL(I, 3)) / ICOUNT
        DY = (SNAIL(I, 6) - SNAIL(I, 4)) / ICOUNT
        SRWModule.dL = Math.Sqrt(DX * DX + DY * DY)
        XNAIL(I, 1) = SNAIL(I, 1)
        XNAIL(I, 41) = SNAIL(I, 5)
        YNAIL(I, 1) = SNAIL(I, 2)
        YNAIL(I, 41) = SNAIL(I, 6)
        For J = 40 To M Step -1
            XNAIL(I, J) = XNAIL(I, J + 1) - DX
            YNAIL(I, J) = YNAIL(I, J + 1) - DY
        Next J
        For J = 40 To M Step -1
            SNTENS(I, J) = TENDONS(K)
        Next J
        'SNPROP(K, 6) shows if the nail is friombaser or end bearing
        '1 means that the nail is uniform resistance to pullout, SNPROP(K, 7)=1 then constance shear strength
        'in the edges and uniform resistanse to pullout.
        If SNPROP(K, 6) = 1 Then GoTo 51
        'Check backwards from the drive end the ability of the soil
        'adjacent to the drive end to mobilize greater loads due
        'to the soil-nail shear strength.
        For J = 40 To M Step -1
            ' From the drive end, where tension is 0, each step may add at most BNDST·dL. The pass
            ' stops at the first point the cap does not lower. Example: BNDST 5, dL 0.5 allow 2.5
            ' at point 40 and 5 at point 39.
            C = SNTENS(I, J + 1) + BNDST(K) * SRWModule.dL
            If C < SNTENS(I, J) Then SNTENS(I, J) = C Else GoTo 52
        Next J
52:     'Check forward from the free end to find conditions forming
        '"bottlenecks" and "cups" in the graph of tensile and shear
        'forces developed down the length of the soil-nail.
        For J = M To 40
            C = SNTENS(I, J - 1) + BNDST(K) * SRWModule.dL
            If C < SNTENS(I, J) Then SNTENS(I, J) = C Else GoTo 53
        Next J
53:     'Final check of SNAIL types 3&4 for force discontinuity
        If M = 4 Then
            If SNTENS(I, 1) > SNTENS(I, 4) Then SNTENS(I, 1) = SNTENS(I, 4) : SNTENS(I, 2) = SNTENS(I, 4) : SNTENS(I, 3) = SNTENS(I, 4)
        End If
        ' Shoring.MinF ends holding the largest tension.
        Shoring.MinF = 0
        MK = 1
        For J = 1 To 41
            If SNTENS(I, J) > Shoring.MinF Then Shoring.MinF = SNTENS(I, J) : MK = J
        Next J
51:
    End Sub

    Sub SNFORCE(ByVal I As Integer)
        Dim Y, TXF, VB As Single
        Dim J, JL, JJ, K, ICOUNT As Integer
        Dim SUC, CO, SI, FA, DX, DY As Single
        'Soil nail forces, graph of soil nail tension
        Y = FYmax - NailInfo(I - 1, 1)
        'VB is the definite (or always positive ) distance from the active/passive
        'slip surface at the nail head,above the nail location
        If I < Module1.Control(9) Then
            VB = NailInfo(I - 1, 1) - NailInfo(I, 1)
        ElseIf Module1.Control(9) = 1 Then
            VB = Y / 2
        Else
            VB = NailInfo(I - 2, 1) - NailInfo(I - 1, 1)
        End If


        JL = NailInfo(I - 1, 6)
        Dim SOILAC, FRICA, HW, QU1, TEMP As Single
        'TXF is the maximum vertical stress at the nail head,which
        '**we assume to be continuous down the nail to point at the end of the drive length
        '(JL+1).
        TXF = 1
        For J = 0 To Module1.Control(0) - 1
            If LineInfo(J, 1) <= NailInfo(I - 1, 0) And LineInfo(J, 3) >= NailInfo(I - 1, 0) Then GoTo 22
        Next J
22:     JL = LineInfo(J, 5)
        SRWModule.Fi = SoilProp(JL - 1, 3) * 0.017453
        SUC = SoilProp(JL - 1, 0)
        If SRWModule.Fi = 0 Then SRWModule.Fi = 0.262
        CO = Math.Cos(SRWModule.Fi)
        SI = Math.Sqrt(1 - CO * CO)
        ' FA is the Rankine active coefficient; φ = 30° gives 1/3.
        FA = (1 - SI) / (1 + SI)
        'Forces and tensile forces at the ends of the drive length
        'and top of drive length - ZMAX2
        Dim TZ1, TZ2 As Single
        ' Example: FA 1/3, SUC 18, Y 6, VB 1.5 give TZ1 = 54. The head gets 29.7, capped at
        ' HEADST, and the drive length gets 40.5, capped at TENDONS.
        TZ1 = FA * SUC * Y * VB * TXF
        TZ2 = 0.75 * TZ1
        QU1 = 0.55 * TZ1
        JJ = NAILTYP(I)
        SNTENS(I, 41) = 0
        If QU1 > HEADST(JJ) Then
            SNTENS(I, 1) = HEADST(JJ)
        Else
            SNTENS(I, 1) = QU1
        End If
        If SNAIL(I, 1) = SNAIL(1, 3) Then
            ICOUNT = 40
            J = 2
        Else
            ICOUNT = 38
            J = 4
            XNAIL(I, 3) = SNAIL(I, 3)
            XNAIL(I, 2) = (SNAIL(I, 1) + SNAIL(I, 3)) / 2
            YNAIL(I, 3) = SNAIL(I, 4)
            YNAIL(I, 2) = (SNAIL(I, 2) + SNAIL(I, 4)) / 2
            SNTENS(I, 2) = HEADST(JJ)
            SNTENS(I, 3) = HEADST(JJ)
        End If
        DX = (SNAIL(I, 5) - SNAIL(I, 3)) / ICOUNT
        DY = (SNAIL(I, 6) - SNAIL(I, 4)) / ICOUNT
        SRWModule.dL = Math.Sqrt(DX * DX + DY * DY)
        XNAIL(I, 1) = SNAIL(I, 1)
        XNAIL(I, 41) = SNAIL(I, 5)
        YNAIL(I, 1) = SNAIL(I, 2)
        YNAIL(I, 41) = SNAIL(I, 6)
        For JL = 40 To J Step -1
            XNAIL(I, JL) = XNAIL(I, JL + 1) - DX
            YNAIL(I, JL) = YNAIL(I, JL + 1) - DY
        Next JL

        If TZ2 > TENDONS(JJ) Then TZ2 = TENDONS(JJ)
        For JL = 40 To J Step -1
            SNTENS(I, JL) = TZ2
        Next JL
        If SNPROP(JJ, 6) = 1 Then GoTo 50
        'SNPROP(K, 6) shows if the nail is friombaser or end bearing
        '1 means that the nail is uniform resistance to pullout, SNPROP(K, 7)=1 then constance shear strength
        'in the edges and uniform resistanse to pullout.
        For JL = 40 To J Step -1
            TXF = SNTENS(I, JL + 1) + BNDST(JJ) * SRWModule.dL
            If TXF < SNTENS(I, JL) Then SNTENS(I, JL) = TXF Else GoTo 51
        Next JL
51:     For JL = J To 40
            TXF = SNTENS(I, JL - 1) + BNDST(JJ) * SRWModule.dL
            If TXF < SNTENS(I, JL) Then SNTENS(I, JL) = TXF Else GoTo 52
        Next JL
52:
        If J = 4 Then
            If SNTENS(I, 1) > SNTENS(I, 4) Then
                SNTENS(I, 1) = SNTENS(I, 4)
                SNTENS(I, 2) = SNTENS(I, 4)
                SNTENS(I, 3) = SNTENS(I, 4)
            Else
                SNTENS(I, 2) = SNTENS(I, 1)
                SNTENS(I, 3) = SNTENS(I, 1)
                JL = 4
                ' Points from 4 on are raised one BNDST·dL step over their predecessor while they
                ' sit below their successor.
                Do While SNTENS(I, JL) < SNTENS(I, JL + 1)
                    SNTENS(I, JL) = SNTENS(I, JL - 1) + BNDST(JJ) * SRWModule.dL
                    JL = JL + 1
                Loop
            End If
        End If
        Shoring.MinF = 0
        K = 1
        For JL = 1 To 41
            If SNTENS(I, JL) > Shoring.MinF Then Shoring.MinF = SNTENS(I, JL) : K = JL
        Next JL
50:
    End Sub
End Module
