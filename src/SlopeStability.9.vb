' Searches for circular slip surfaces with a low factor of safety along the ground profile held in
' BNDS. FixedCircles steps over a grid of initiation and termination points and builds each circle
' through those two points and the point in FixedXY, using CircularEquation. It rejects circles
' that reach below YMIN or meet a type-5 line (tested by CircleLineIntsect), and turns each
' remaining circle into a 31-point surface for EXECUT. Bishop takes its start points from
' AINITIALPNT, derives angle limits from the ground slope at each one, and has RANSUF and ISCIRCLE
' supply random surfaces. Both routines pass the current surface to EXECUT through SURF and NSURF
' and read FS and its companion values back. They keep up to ten results in slots 1 to 10 of FSs,
' SURFS and the matching arrays, with slot 11 holding each newcomer.
Imports System.Math

Partial Module SlopeStability

    ''' <summary>
    ''' Runs the fixed-point circle search. Any invalid limit shows a message, sets IEXIT = 1 and
    ''' returns before FSs is touched.
    ''' </summary>
    Sub FixedCircles()

        Dim MCNT As Integer
        Dim i, CTrial As Integer
        Dim N, MMM, NNN, ST1, ST2, ST3 As Integer
        Dim XL As Single
        Dim msg As String
        Dim AA, BB As Single
        Dim DX, DY As Single
        Dim XA, YA, XBB As Single
        Dim YBB, TANO, TANP, DTANOP, XC, YC As Single
        Dim X2, Y2, X3, Y3, XCNTR, YCNTR As Single
        Dim R, T, XK, YK As Single
        Dim HX, HY, HK As Single
        Dim FSSMAL, A, B As Single
        Dim T2, BI, BG As Single
        Dim DELANG As Single
        Dim XC1, YC1 As Single
        Dim XC2, YC2, XC3, YC3 As Single
        Dim ANGS As Single
        Dim J As Integer
        Dim M1, N1, M3 As Integer
        Dim N4, N3 As Integer
        Dim TEMP10, TEMP11 As Single
        Dim INT As Integer
        MCNT = 0
        ISEARC = 1
        ISURF = 0
        IEXIT = 0
        MB = 1
        If Control(20) = 5 Then
            MB = 0
            ICIRC = 0
        End If

        ' At least ten trials must be planned. For example, NTrial = 3 and NIPT = 3 gives 9, which
        ' stops here.
        NTRIA = NTrial * NIPT
        If NTRIA < 10 Then
            msg = "MINIMUM OF FAILURE SURFACES MUST BE GREATER THAN 10"
            MsgBox(msg)
            IEXIT = 1
            Exit Sub
        End If
        ' The checks below require STARTL to be at least TOL right of the left ground end, ENDL at
        ' least TOL right of STARTL, both ENDL and EPT at least TOL short of the right ground end,
        ' BPT at least TOL left of EPT, and ENDL no further right than EPT.
        If STARTL - BNDS(1, 1) < TOL Then
            msg = "LEFTMOST INITIATION POINT LIES BEYOND LEFT END OF DEFINED GROUND SURFACE"
            MsgBox(msg)
            IEXIT = 1
            Exit Sub
        End If
        If ENDL - STARTL < TOL Then
            msg = "LEFTMOST INITIATION POINT MUST BE ON THE LEFT OF RIGHTMOST INITIATION POINT"
            MsgBox(msg)
            IEXIT = 1
            Exit Sub
        End If
        If BNDS(NTOP, 3) - ENDL < TOL Then
            msg = "RIGHTMOST INITIATION POINT LIES BEYOND RIGHT END OF DEFINED GROUND SURFACE"
            MsgBox(msg)
            IEXIT = 1
            Exit Sub
        End If
        If BNDS(NTOP, 3) - EPT < TOL Then
            msg = "RIGHT TERMINATION LIMIT LIES BEYOND RIGHT END OF DEFINED GROUND SURFACE"
            MsgBox(msg)
            IEXIT = 1
            Exit Sub
        End If
        If EPT - BPT < TOL Then
            msg = "FIRST TERMINATION LIMIT LIES ON THE RIGHT OF THE SECOND TERMINATION LIMIT"
            MsgBox(msg)
            IEXIT = 1
            Exit Sub
        End If
        If ENDL - EPT > 0.0 Then
            msg = "THE INITIAL POINT MUST BE ON THE LEFT OF THE TERMINATION LIMIT"
            MsgBox(msg)
            IEXIT = 1
            Exit Sub
        End If
        MMM = 0
        NNN = 0
        ' Slots 0 to 12 are cleared so the comparisons below start from an empty FSs.
        For N = 0 To 12
            FSs(N) = 0.0    ' INITIALIZES THE FACTOR OF SAFETY
        Next N

        ' Both ranges are split into NIPT steps, and each endpoint runs over N = 0 to NIPT - 1, so
        ' ENDL and EPT themselves are never used. Example: STARTL = 10, ENDL = 20, NIPT = 5 gives
        ' XK = 10, 12, 14, 16, 18.
        XL = (ENDL - STARTL) / NIPT
        DX = (EPT - BPT) / NIPT
        For N = 0 To NIPT - 1
            XK = STARTL + XL * N
            HK = FINDY(XK)
            For J = 0 To NIPT - 1
                ' MER is reset for each trial so that the MER = 2 rejection tested after EXECUT
                ' reflects only this trial.
                MER = 0

                XA = BPT + DX * J
                HX = FINDY(XA)
                'Center and radius
                Call CircularEquation(XK, HK, XA, HX, XCNTR, YCNTR)

                ' CircularEquation leaves the radius in the module-level RADIUS (Radius and RADIUS
                ' are one name in VB). The circle's lowest point is therefore YCNTR - RADIUS, and
                ' a circle reaching below YMIN is skipped.
                If YCNTR - RADIUS < YMIN Then
                    GoTo L7213
                End If

                ''Check if circle crosses the line
                N3 = Control(1) + Control(2) + Control(3) + Control(4)
                ' LineInfo entries N3 through N3 + Control(5) + 1 are scanned, where N3 is the sum
                ' of the first four Control counts.
                M3 = N3 + Control(5)
                For M1 = N3 To M3 + 1

                    ' Only entries tagged 5.0 are lines the circle must not meet. Columns 1 to 4
                    ' hold x1, y1, x2, y2, from which the slope A and intercept B are formed.
                    If LineInfo(M1, 0) = 5.0 Then

                        'Slope and intercept of line segments
                        A = (LineInfo(M1, 4) - LineInfo(M1, 2)) / (LineInfo(M1, 3) - LineInfo(M1, 1))
                        B = LineInfo(M1, 2) - A * LineInfo(M1, 1)

                        ' Touching or crossing the full line through the two points sets INT = 1
                        ' and drops the trial.
                        Call CircleLineIntsect(XCNTR, YCNTR, RADIUS, A, B, INT)

                        If INT = 1 Then
                            GoTo L7213
                        End If

                    End If

                Next M1

                'Calculate theta start and theta end

                A = (XK - XCNTR) / RADIUS
                B = (XA - XCNTR) / RADIUS
                A = Acos(A)
                B = Acos(B)
                T2 = (A - B) / 30
                T = XK

                ' Takes 30 equal angle steps from A toward B and drops the circle if x ever
                ' decreases. Because Acos lies in 0..π, x rises only when XK is left of XA.
                ' Example: XCNTR = 10, RADIUS = 5, XK = 6, XA = 14 gives A ≈ 2.498, B ≈ 0.644 and
                ' a positive step, so x climbs from 6 to 14.
                For M1 = 1 To 30

                    X2 = T
                    T = XCNTR + RADIUS * Cos(A - T2 * M1)

                    If X2 > T Then
                        GoTo L7213
                    End If

                Next M1

                ' The 31 points are evenly spaced in x. The two ends sit on the ground at XK and
                ' XA, and points 2 to 30 lie on the lower half of the circle. For example, XK = 0
                ' and XA = 30 gives x = 0, 1, ..., 30.
                BI = (XA - XK) / 30

                SURF(1, 1) = XK
                SURF(1, 2) = HK

                For M1 = 2 To 30
                    SURF(M1, 1) = XK + BI * (M1 - 1)
                    SURF(M1, 2) = YCNTR - Sqrt((RADIUS ^ 2) - ((SURF(M1, 1) - XCNTR) ^ 2))
                Next M1

                SURF(31, 1) = XA
                SURF(31, 2) = HX

                NSURF = 31
                ' EXECUT reads SURF and NSURF and reports back through FS, SUMB, STDV, SUMBH and
                ' SUMTH, plus SSTHET and FSM when ISPENC = 1.
                EXECUT()

                ' FS = 999, MER = 2 or an FS below 0.001 marks an unusable result, which is never
                ' stored.
                If FS = 999.0 Or MER = 2 Or FS < 0.001 Then
                    GoTo L7213
                End If

                CTrial = CTrial + 1

                ' MMM counts filled slots and stops at 11, so from the eleventh accepted surface
                ' onward every newcomer overwrites slot 11.
                If MMM >= 11 Then
                Else
                    MMM = MMM + 1
                End If

                'UPDATES FS SUMB SURFS PILFOR
                FSs(MMM) = FS
                SUMBS(MMM) = SUMB
                VARI(MMM) = STDV
                PILFOR(MMM, 1) = SUMBH
                PILFOR(MMM, 2) = SUMTH
                If ISPENC <> 1 Then
                Else
                    SPNTHT(MMM) = SSTHET
                End If
                If ISPENC = 1 And SLPANG = 0.0 Then
                    FFSM(MMM) = FSM
                End If

                NSURFS(MMM) = NSURF
                For M1 = 1 To NSURF
                    SURFS(M1, 1, MMM) = SURF(M1, 1)
                    SURFS(M1, 2, MMM) = SURF(M1, 2)
                Next M1

                'CHECK 10TH ANALYSIS STORED IN ARRAY
                'USED ONLY TO PREVENT STORAGE MORE THAN 10
                If MMM <= 10 Then
                    GoTo L7213
                End If

                ' Once all ten slots are full, SORT runs, and the newcomer in slot 11 replaces
                ' slot 10 only when its FS is lower; a tie keeps the existing entry.
                SORT()
                If FSs(11) >= FSs(10) Then
                Else
                    ' Slot 10 takes the newcomer's points and every companion value, so all arrays
                    ' stay aligned by slot index.
                    N4 = NSURFS(11)
                    For M1 = 1 To N4
                        SURFS(M1, 1, 10) = SURFS(M1, 1, 11)
                        SURFS(M1, 2, 10) = SURFS(M1, 2, 11)
                    Next M1
                    FSs(10) = FSs(11)
                    SUMBS(10) = SUMBS(11)
                    VARI(10) = VARI(11)
                    PILFOR(10, 1) = PILFOR(11, 1)
                    PILFOR(10, 2) = PILFOR(11, 2)
                    If ISPENC <> 1 Then
                    Else
                        SPNTHT(10) = SPNTHT(11)
                    End If
                    If ISPENC = 1 And SLPANG = 0.0 Then
                        FFSM(10) = FFSM(11)
                    End If
                    NSURFS(10) = NSURFS(11)
                    NNN = 0
                    GoTo L7213
                End If


                'Change in j
                NNN = 1


' Rejected trials jump here and continue with the next termination point.
L7213:      Next J
        Next N

        ' Rebuilds the circle through the first three stored points of each slot with the same
        ' centre formula as CircularEquation, leaving XCNTR, YCNTR and RADIUS set from slot 10.
        For j = 1 To 10

            X3 = SURFS(1, 1, j)
            BB = SURFS(1, 2, j)
            XA = SURFS(2, 1, j)
            YA = SURFS(2, 2, j)
            XBB = SURFS(3, 1, j)
            YBB = SURFS(3, 2, j)

            'Mid point
            X2 = (XA + XBB) / 2
            Y2 = (YA + YBB) / 2

            XCNTR = (((X3 ^ 2 - XA ^ 2) * (YBB - YA)) - ((XA ^ 2 - XBB ^ 2) * (YA - BB)) + ((YBB - BB) * (YA - BB) * (YBB - YA))) / (2 * ((X3 - XA) * (YBB - YA) - (XA - XBB) * (YA - BB)))
            YCNTR = ((XA - XBB) / (YBB - YA)) * (XCNTR - X2) + Y2
            RADIUS = Sqrt((XCNTR - XA) ^ 2 + (YCNTR - YA) ^ 2)
            'Store the number of the surface
            N4 = NSURFS(j)

        Next j

        ' Flag2 is cleared here even when no trial was stored.
        Flag2 = False

    End Sub
    ''' <summary>
    ''' Finds the centre of the circle through (X1, Y1), the point (FixedXY(0), FixedXY(1)) and (X3,
    ''' Y3), and writes the radius to the module-level Radius. Collinear points make the XCNTR
    ''' denominator zero.
    ''' </summary>
    Sub CircularEquation(ByVal X1 As Single, ByVal Y1 As Single, ByVal X3 As Single, ByVal Y3 As Single, ByRef XCNTR As Single, ByRef YCNTR As Single)

        Dim X4, Y4, XC, YC, X2, Y2 As Single
        Dim X1f, Y1f As Single

        X1f = FixedXY(0)
        Y1f = FixedXY(1)
        'Mid point of point A and point B
        X2 = (X1f + X3) / 2
        Y2 = (Y1f + Y3) / 2

        'Center of the circle
        XCNTR = (((X1 ^ 2 - X1f ^ 2) * (Y3 - Y1f)) - ((X1f ^ 2 - X3 ^ 2) * (Y1f - Y1)) + ((Y3 - Y1) * (Y1f - Y1) * (Y3 - Y1f))) / (2 * ((X1 - X1f) * (Y3 - Y1f) - (X1f - X3) * (Y1f - Y1)))
        ' The centre lies on the perpendicular bisector of the fixed point and (X3, Y3), whose
        ' slope is (X1f - X3) / (Y3 - Y1f). A Y3 equal to the fixed y therefore zeroes this
        ' denominator.
        YCNTR = ((X1f - X3) / (Y3 - Y1f)) * (XCNTR - X2) + Y2

        ' Example: (0, 10), fixed (10, 0) and (20, 10) give XCNTR = -4000 / -400 = 10, YCNTR =
        ' (-10 / 10) * (10 - 15) + 5 = 10 and Radius = 10.
        Radius = Sqrt((XCNTR - X1f) ^ 2 + (YCNTR - Y1f) ^ 2)

    End Sub
    ''' <summary>
    ''' Substituting y = a·x + b into the circle equation gives AA·x² + BB·x + CC = 0, and a
    ''' non-negative discriminant means the line meets or touches the circle. Example: centre (0,
    ''' 0), R = 5 and line y = 3 give AA = 1, BB = 0, CC = -16, DELT = 64, so INT = 1.
    ''' </summary>
    Sub CircleLineIntsect(ByVal XCenter As Single, ByVal YCenter As Single, ByVal R As Single, ByVal a As Single, ByVal b As Single, ByRef INT As Integer)

        Dim AA, BB, CC, DELT As Single

        INT = 0

        AA = 1 + a * a
        BB = 2 * a * (b - YCenter) - 2 * XCenter
        CC = (b - YCenter) ^ 2 - R * R + XCenter * XCenter
        DELT = BB * BB - 4 * AA * CC

        If DELT >= 0 Then
            INT = 1
        End If

    End Sub
    ''' <summary>
    ''' Runs the random search. It checks the same limits as FixedCircles, then for each of NIPT
    ''' start points sets angle limits and runs NTrial random surfaces, storing results in the same
    ''' eleven-slot scheme.
    ''' </summary>
    Sub Bishop()

        Dim SLOPE, INTRCPT, XA18, YA18, XB18, YB18 As Single
        Dim X2, Y2, XC, YC, X4, Y4 As Single
        Dim DELTAX, DELTAY, D, XCNTR, YCNTR, RADIUS1 As Single
        Dim A, DD, DC, DCK, DDK, HH, BB, YBB As Single
        Dim msg As String
        Dim DELANG, BI, TSTRT, ANG1, ANG2, XC1, YC1 As Single
        Dim XL, DX, DY, XK, YK, HX, HY As Single
        Dim HK, ANDEG, ANGS, T, T2, BINC, XBAR, YBAR As Single
        Dim T1, T5, TEMP, TX4, TY4, TEMP10, TEMP11, XX3, YY3 As Single
        Dim N4, F, M1, M2, MMM, J, N3, M3, CTrial As Integer
        Dim N, L, LL, KFLAG As Integer
        Dim INT As Integer
        ' CTrial counts analysed surfaces. Trials rejected after EXECUT are subtracted again, and
        ' CTrial decides Flag2 at the end.
        CTrial = 0

        ' PERPEN, DELANG and FRTYFV are 90, 5 and 45 times RD. PERPEN takes the place of
        ' Atan(slope) on vertical faces below.
        PERPEN = 90 * RD
        DELANG = 5 * RD
        IANGL = 0
        IBLK = 0
        FRTYFV = 45 * RD
        ISEARC = 1
        ISURF = 0
        IEXIT = 0
        MB = 1
        If Control(20) = 5 Then
            MB = 0
            ICIRC = 0
        End If

        NTRIA = NTrial * NIPT


        If NTRIA >= 10 Then
        Else
            msg = "MINIMUM OF FAILURE SURFACES MUST BE GREATER THAN 10"
            MsgBox(msg)
            IEXIT = 1
            Exit Sub
        End If

        If STARTL - BNDS(1, 1) < TOL Then
            msg = "LEFTMOST INITIATION POINT LIES BEYOND LEFT END OF DEFINED GROUND SURFACE"
            MsgBox(msg)
            IEXIT = 1
            Exit Sub
        End If

        If ENDL - STARTL < TOL Then
            msg = "LEFTMOST INITIATION POINT MUST BE ON THE LEFT OF RIGHTMOST INITIATION POINT"
            MsgBox(msg)
            IEXIT = 1
            Exit Sub
        End If

        If BNDS(NTOP, 3) - ENDL < TOL Then
            msg = "RIGHTMOST INITIATION POINT LIES BEYOND RIGHT END OF DEFINED GROUND SURFACE"
            MsgBox(msg)
            IEXIT = 1
            Exit Sub
        End If

        If BNDS(NTOP, 3) - EPT < TOL Then
            msg = "RIGHT TERMINATION LIMIT LIES BEYOND RIGHT END OF DEFINED GROUND SURFACE"
            MsgBox(msg)
            IEXIT = 1
            Exit Sub
        End If

        If EPT - BPT < TOL Then
            msg = "FIRST TERMINATION LIMIT LIES ON THE RIGHT OF THE SECOND TERMINATION LIMIT"
            MsgBox(msg)
            IEXIT = 1
            Exit Sub
        End If

        If ENDL - EPT > 0.0 Then
            msg = "THE INITIAL POINT MUST BE ON THE LEFT OF THE TERMINATION LIMIT"
            MsgBox(msg)
            IEXIT = 1
            Exit Sub
        End If

        'Initialize
        MMM = 0
        M2 = 0
        J = 0

        For N = 0 To 12
            'INITIALIZES THE FACTOR OF SAFETY
            FSs(N) = 0.0
        Next N
        ' JJ is the segment where the search for the next start point resumes. INITIALPOINTS is
        ' called before AINITIALPNT is read below.
        JJ = 1
        Call INITIALPOINTS()
        ' Finds the segment with BNDS(N,1) <= BPT < BNDS(N,3), where columns 1 to 4 are x and y of
        ' its left and right ends, and interpolates YBPT on it. If nothing matches, M1 ends at
        ' NTOP.
        For N = 1 To NTOP

            M1 = N
            If Not (BPT < BNDS(N, 1) Or BPT >= BNDS(N, 3)) Then
                SLOPE = (BNDS(N, 2) - BNDS(N, 4)) / (BNDS(N, 1) - BNDS(N, 3))
                INTRCPT = BNDS(N, 2) - SLOPE * BNDS(N, 1)
                YBPT = SLOPE * BPT + INTRCPT
                GoTo 200
            End If

        Next N

200:
        ' The EPT search starts at BPT's segment, since the checks above put EPT to its right, and
        ' matches BNDS(L,1) < EPT <= BNDS(L,3).
        For L = M1 To NTOP
            If Not (EPT <= BNDS(L, 1) Or EPT > BNDS(L, 3)) Then
                SLOPE = (BNDS(L, 2) - BNDS(L, 4)) / (BNDS(L, 1) - BNDS(L, 3))
                INTRCPT = BNDS(L, 2) - SLOPE * BNDS(L, 1)
                YEPT = SLOPE * EPT + INTRCPT
                GoTo 400
            End If

        Next L

400:
        ' N counts start points. Jumping to 5103 enters the test that sends control to 500 while N
        ' < NIPT.
        N = 0
        GoTo 5103

500:    N = N + 1
        'DEFINE A CIRCULAR SURFACE TO BE USED IN THE ANALYSIS
        SURF(1, 1) = AINITIALPNT(N)
        'MUST LOCATE THE PROPER SEGMENT ALONG THE BOUNDING LINE
        'NO ITERATION NECCESSARY IF BEGINNING AND TERMINATING
        'POINTS OF THE CIRCLE ARE ON A VERTICAL BOUNDARY
        For LL = JJ To NTOP
            M1 = LL
            ' A start point on a vertical segment goes to 501; segments not covering the start x
            ' are skipped through 504.
            If BNDS(LL, 1) = BNDS(LL, 3) And Abs(BNDS(LL, 1) - SURF(1, 1)) < TOL Then GoTo 501
            If SURF(1, 1) < BNDS(LL, 1) Or SURF(1, 1) >= BNDS(LL, 3) Then GoTo 504
            SLOPE = (BNDS(LL, 2) - BNDS(LL, 4)) / (BNDS(LL, 1) - BNDS(LL, 3))
            INTRCPT = BNDS(LL, 2) - SLOPE * BNDS(LL, 1)
            SURF(1, 2) = SLOPE * SURF(1, 1) + INTRCPT
            ' A start point below YMIN aborts the whole search with IEXIT = 1.
            If SURF(1, 2) >= YMIN Then
            Else
                msg = "THE FAILURE SURFACE IS BELOW THE BOTTOM LINE"
                MsgBox(msg)
                IEXIT = 1
                Exit Sub
            End If
            If IANGL = 1 Then GoTo 900
            ' ANG1 lies DELANG below the ground angle, and ANG2 lies halfway between the ground
            ' angle and about -90 degrees (1.57). Flat ground gives ANG1 = -DELANG and ANG2 ≈
            ' -0.785.
            XB18 = Atan(SLOPE)
502:        ANG1 = XB18 - DELANG
            ANG2 = 0.5 * (XB18 - 1.57)
            GoTo 900
501:        SURF(1, 2) = BNDS(LL, 2)
            ' On a vertical face the start takes the lower end. When the face descends, BNDS(LL,4)
            ' is used and the angle comes from the next segment. A vertical next segment keeps
            ' PERPEN only if it rises (503); otherwise the scan continues.
            XB18 = PERPEN
            If BNDS(LL, 4) > BNDS(LL, 2) Then
            Else
                SURF(1, 2) = BNDS(LL, 4)
                DD = BNDS(LL + 1, 1) - BNDS(LL + 1, 3)
                If DD = 0 Then GoTo 503
                XB18 = Atan((BNDS(LL + 1, 2) - BNDS(LL + 1, 4)) / DD)
            End If
505:        If IANGL = 1 Then GoTo 900
            GoTo 502
503:        If BNDS(LL + 1, 2) < BNDS(LL + 1, 4) Then GoTo 505
504:    Next LL

900:    JJ = M1

        ' ANGS1 and ANGS2 hand this point's limits to the trials below. With IANGL = 1 the angle
        ' steps are skipped, so ANG1 and ANG2 keep their earlier values.
        ANGS1 = ANG1
        ANGS2 = ANG2

        For L = 1 To NTrial
            MER = 0
            ' An IEXIT = 2 left by RANSUF on the previous trial ends this start point: control
            ' moves to the next one or, after the last, sorts and goes to 4999.
            If IEXIT <> 2 Then
                GoTo 5101
            Else
                IEXIT = 0
                If N < NIPT Then GoTo 500
                If N = NIPT Then SORT() : GoTo 4999
            End If

5101:       M2 = M2 + 1
            ' M2 counts every attempted trial. MMM reserves a slot that is released whenever the
            ' trial is rejected, except at 11, the overflow slot that every later trial reuses.
            If MMM >= 11 Then
            Else
                MMM = MMM + 1
            End If

            'GENERATE RANDOM SURFACES AND CALL ANALYSE IF FOUND TO BE APPROPRIATE
            'ISCIRCLE DETERMINES IF THE SELECTED POINTS LIE ON A CIRCLE, AND
            'IF SO WHETHER THE CIRCLE SATISFIES THE REQUIREMENTS OF THE GIVEN SLIP SURFACE.
            'IF NOT KFLAG IS SET EQUAL TO ZERO.

            RANSUF()
            ' When RANSUF sets IEXIT = 2, this trial is dropped, and at the next pass the current
            ' start point ends.
            If IEXIT <> 2 Then
                GoTo 5201

            Else
                If MMM > 0 Then
                    If MMM < 11 Then MMM = MMM - 1
                End If

                GoTo 5102
            End If

5201:       KFLAG = 0

            ISCIRCLE(KFLAG)

            If KFLAG = 0 Then
                ' This ends with going to the next trial
                If MMM > 0 Then
                    If MMM < 11 Then MMM = MMM - 1
                End If

                GoTo 5102
            End If

            CTrial = CTrial + 1
            EXECUT()

            ' Rejected analyses are subtracted from CTrial, and their slot is released as above.
            If FS = 999.0 Then
                CTrial = CTrial - 1
                If MMM > 0 Then
                    If MMM < 11 Then MMM = MMM - 1
                End If
                GoTo 5102
            End If
            If MER = 2 Or FS < 0.001 Then
                CTrial = CTrial - 1
                If MMM > 0 Then
                    If MMM < 11 Then MMM = MMM - 1
                End If
                GoTo 5102

            End If

            'UPDATES FS SUMB SURFS PILFOR
            FSs(MMM) = FS
            SUMBS(MMM) = SUMB
            VARI(MMM) = STDV
            PILFOR(MMM, 1) = SUMBH
            PILFOR(MMM, 2) = SUMTH

            If ISPENC <> 1 Then
            Else
                SPNTHT(MMM) = SSTHET
            End If

            If ISPENC = 1 And SLPANG = 0.0 Then
                FFSM(MMM) = FSM
            End If

            NSURFS(MMM) = NSURF
            For M1 = 1 To NSURF
                SURFS(M1, 1, MMM) = SURF(M1, 1)
                SURFS(M1, 2, MMM) = SURF(M1, 2)
            Next M1

            'CHECK THE PRESENT ARRAY TO SEE IF A SLIDING BLOCK ANALYSIS
            'WAS DONE LAST TIME - IF SO NO SORTING IS NECESSARY.
            'CHECK 10TH ANALYSIS STORED IN ARRAY
            'USED ONLY TO PREVENT STORAGE MORE THAN 10

            If MMM <= 10 Then GoTo 5102

            ' J = 1 records that the last overflow left slots 1 to 10 unchanged, so SORT is
            ' skipped. A replacement resets J to 0 so the next overflow sorts again.
            If J = 1 Then
            Else
                SORT()
            End If

            If FSs(11) >= FSs(10) Then
            Else
                N4 = NSURFS(11)
                For M1 = 1 To N4
                    SURFS(M1, 1, 10) = SURFS(M1, 1, 11)
                    SURFS(M1, 2, 10) = SURFS(M1, 2, 11)
                Next M1
                FSs(10) = FSs(11)
                SUMBS(10) = SUMBS(11)
                VARI(10) = VARI(11)
                PILFOR(10, 1) = PILFOR(11, 1)
                PILFOR(10, 2) = PILFOR(11, 2)
                If ISPENC <> 1 Then
                Else
                    SPNTHT(10) = SPNTHT(11)
                End If
                If ISPENC = 1 And SLPANG = 0.0 Then
                    FFSM(10) = FFSM(11)
                End If
                NSURFS(10) = NSURFS(11)
                J = 0
                GoTo 5102
            End If
            J = 1
5102:   Next L


5103:   If N < NIPT Then GoTo 500
        ' After the last start point, the final SORT is skipped when J shows slots 1 to 10
        ' unchanged since the previous sort.
        If J = 1 Then GoTo 5513
        SORT()
4999:   If M2 > 10 Then
        Else
            ' With ten or fewer trials attempted (M2 <= 10) and start points left, the search
            ' continues at 500; IEIXT records which case applied.
            If N < NIPT Then
                IEIXT = 0
                GoTo 500
            End If
            IEIXT = 1
        End If

5513:
        ' Rebuilds each stored surface's circle from its first three points with the same centre
        ' formula, leaving XCNTR, YCNTR and RADIUS set from slot 10.
        For N = 1 To 10
            M3 = N / 2 * 2
            HH = SURFS(1, 1, N)
            YY3 = SURFS(1, 2, N)
            XX3 = SURFS(2, 1, N)
            YC = SURFS(2, 2, N)
            BB = SURFS(3, 1, N)
            YBB = SURFS(3, 2, N)
            XC = (XX3 + BB) / 2
            YC1 = (YC + YBB) / 2
            XCNTR = (((HH ^ 2 - XX3 ^ 2) * (YBB - YC)) - ((XX3 ^ 2 - BB ^ 2) * (YC - YY3)) + ((YBB - YY3) * (YC - YY3) * (YBB - YC))) / (2 * ((HH - XX3) * (YBB - YC) - (XX3 - BB) * (YC - YY3)))
            YCNTR = ((XX3 - BB) / (YBB - YC)) * (XCNTR - XC) + YC1
            RADIUS = Sqrt((XCNTR - XX3) ^ 2 + (YCNTR - YC) ^ 2)
            N4 = NSURFS(N)

        Next N

        ISEARC = 0
        Flag2 = False
        ' Flag2 is set only when no surface survived analysis.
        If CTrial < 1 Then Flag2 = True

    End Sub

End Module
