' Generates random trial slip surfaces as chains of chords of length TSURF in SURF. Each chain
' starts from the point already in SURF(1,·) and ends where a chord meets the ground segments BNDS
' between BPT and EPT. RANSUF and RANSUF1 both drive RandomSurface, which picks a first chord
' direction and then builds either a constant-turn (circular) chain or, when Control(20) is 15, a
' chain with a freshly drawn angle per chord. Every intersection test in RandomSurface goes
' through INTSCT, which also resets the shared TOL. A failed trial jumps back to label 2, often
' after narrowing the shared start-angle range ANGS1/ANGS2 for later trials; results leave through
' NSURF, RADIUS, CompositeStartX/EndX, or IEXIT = 2 on failure.
Partial Module SlopeStability
    'Common variables for slope stability analysis


    '*** RANDOM SEARCH PROCEDURE

    Public Sub RANSUF1()
        RandomSurface(True)
    End Sub

    ''' <summary>
    ''' The random search for circular (MB = 1) and irregular surfaces: limiting lines are barriers.
    ''' </summary>
    Public Sub RANSUF()
        RandomSurface(False)
    End Sub

    ''' <summary>
    ''' Composite: the surface must cross the limiting lines twice and follows them between the
    ''' crossings. Otherwise a crossing rejects the trial surface.
    ''' </summary>
    Private Sub RandomSurface(ByVal Composite As Boolean)
        ' NLIMYX keeps the chord indices of the first two limit-line crossings and L counts
        ' crossings; both matter only for composite surfaces.
        Dim J As Integer, M As Integer, NLIMYX(2) As Integer
        Dim I As Integer, ITD As Integer, IP As Integer, IL As Integer
        Dim NP1 As Integer, NP2 As Integer, NP3 As Integer
        Dim JJJ As Integer, MM As Integer, K As Integer, N As Integer
        Dim XINT As Single, YINT As Single, PSI1 As Single
        Dim PSI As Single, XCL As Single, YCL As Single
        Dim XCR As Single, YCR As Single, XLC As Single
        Dim XRC As Single, YRC As Single
        Dim A1 As Single, B1 As Single, A2 As Single
        Dim C2 As Single, XCEN As Single, YCEN As Single
        Dim SLCHD As Single, A3 As Single, B3 As Single
        Dim PSI2 As Single, PSI3 As Single
        Dim RAN As Single, DELMAX As Single
        Dim PSIMIN As Single, PSIMAX As Single
        Dim SLEXIT As Single
        Dim DEL_Renamed As Single, DEL_X As Single
        Dim SMAX As Single, SMIN As Single
        Dim L As Integer
        Dim L0 As Integer

        Dim UPEXITIND As Single
        Dim SLPEXITIND As Single

        '* INITIALIZE AND GENERATE RANDOM SURFACE

1:      ITD = 0
        ' DEL_Renamed is the lowest chord angle the irregular path may draw; when IANGL is 1, a
        ' lower ANGS2 lowers it further.
        DEL_Renamed = -FRTYFV
        If (IANGL = 1) And (ANGS2 < DEL_Renamed) Then DEL_Renamed = ANGS2
2:      If (ITD >= 200) Then
            IEXIT = 2
            Exit Sub
        End If
        ITD = ITD + 1
        L = 0

        ' With r = Random(), r = 0 gives ANGS2 and r = 1 gives ANGS1; for example ANGS1 = -0.2,
        ' ANGS2 = -0.8, r = 0.5 gives -0.2 - 0.6 * 0.75 = -0.65.
        PSI = ANGS1 - (ANGS1 - ANGS2) * (1 - Random() ^ 2)
        SURF(2, 1) = SURF(1, 1) + TSURF * Math.Cos(PSI)
        SURF(2, 2) = SURF(1, 2) + TSURF * Math.Sin(PSI)

        ' Later hits overwrite earlier ones. A segment starting within TOL of the start point is
        ' skipped so the start's own segment is not counted. An exit outside BPT..EPT narrows the
        ' angle range from that side before the retry.
        For I = JJ To NTOP
            INTSCT(BNDS(I, 1), BNDS(I, 2), BNDS(I, 3), BNDS(I, 4), SURF(1, 1), SURF(1, 2), SURF(2, 1), SURF(2, 2), XINT, YINT, IL)
            If (IL = 0) Then Continue For
            If (BNDS(I, 1) - SURF(1, 1) <= TOL) Then Continue For
            SURF(2, 1) = XINT
            If (SURF(2, 1) <= BPT) Then
                ANGS1 = PSI
                GoTo 2
            End If
            If (SURF(2, 1) >= EPT) Then
                ANGS2 = PSI
                GoTo 2
            End If
            SURF(2, 2) = YINT
            IP = 2
        Next I

        ' The first chord must end above YMIN, otherwise its angle becomes the new ANGS2.
        If (SURF(2, 2) > YMIN) Then GoTo 4
        ANGS2 = PSI
        GoTo 2
4:      If (ILIMIT = 0) Then GoTo 7
        ' A limit-line crossing rejects a non-composite trial outright; a composite trial records
        ' the chord index instead.
        For I = 1 To NLIMIT
            INTSCT(LIMIT(I, 1), LIMIT(I, 2), LIMIT(I, 3), LIMIT(I, 4), SURF(1, 1), SURF(1, 2), SURF(2, 1), SURF(2, 2), XINT, YINT, IL)
            If (IL = 0) Then Continue For
            If (IP <= 0) Then Continue For
            If Not Composite Then GoTo 2
            L = L + 1
            If (L <= 2) Then NLIMYX(L) = IP
        Next I

7:      IP = 3
        If (Module1.Control(20) = 15) Then GoTo 30

        ' PSI3 keeps the start angle, PSI2..PSI1 bounds the turn per chord, and SLCHD starts at
        ' 1000 (TOL is 0.001 after INTSCT) so the test after label 10 passes when no EPT circle is
        ' built.
        PSI3 = PSI
        PSI1 = FRTYFV
        PSI2 = TOL
        SLCHD = 1 / TOL
        XCEN = (SURF(1, 1) + SURF(2, 1)) / 2
        YCEN = (SURF(1, 2) + SURF(2, 2)) / 2
        ' Every circle through both ends of the first chord has its center on that chord's
        ' perpendicular bisector, line A3/B3.
        SLEXIT = Math.Tan(PSI)
        A3 = -1 / SLEXIT
        B3 = YCEN - A3 * XCEN
        SLPEXITIND = (YEPT - SURF(2, 2)) / (EPT - SURF(2, 1))
        ' A line to (EPT, YEPT) no steeper than the first chord yields no EPT circle, and PSI2
        ' keeps its default.
        If (SLPEXITIND <= SLEXIT) Then GoTo 1008

        XCL = (SURF(2, 1) + EPT) / 2
        YCL = (SURF(2, 2) + YEPT) / 2
        A1 = -1 / SLPEXITIND
        B1 = YCL - A1 * XCL
        ' This center is equidistant from SURF(1), SURF(2) and (EPT, YEPT), and SLCHD now holds
        ' its y.
        XLC = (B3 - B1) / (A1 - A3)
        SLCHD = B3 + A3 * XLC
        SMAX = Math.Sqrt((XLC - XCEN) ^ 2 + (SLCHD - YCEN) ^ 2)
        ' A chord of length TSURF at distance SMAX from the center turns the direction by
        ' 2·atan(TSURF/2/SMAX); TSURF = 2, SMAX = 10 gives about 0.199.
        PSI2 = Math.Atan(TSURF / SMAX / 2) * 2
1008:   If (BPT <= SURF(1, 1)) Then GoTo 1009
        UPEXITIND = (YBPT - SURF(2, 2)) / (BPT - SURF(2, 1))
        ' If the line to (BPT, YBPT) is not steeper than the first chord, ANGS1 is reset to the
        ' start-to-BPT direction and the trial restarts.
        If (UPEXITIND > SLEXIT) Then GoTo 1012
        ANGS1 = Math.Atan((YBPT - SURF(1, 2)) / (BPT - SURF(1, 1)))
        GoTo 2
1012:   XCR = (SURF(2, 1) + BPT) / 2
        YCR = (SURF(2, 2) + YBPT) / 2
        A2 = -1 / UPEXITIND
        C2 = YCR - A2 * XCR
        XRC = (B3 - C2) / (A2 - A3)
        YRC = B3 + A3 * XRC
        SMIN = Math.Sqrt((XRC - XCEN) ^ 2 + (YRC - YCEN) ^ 2)
        PSI1 = Math.Atan(TSURF / SMIN / 2) * 2
        If (PSI1 > FRTYFV) Then PSI1 = FRTYFV
1009:   SLCHD = SLCHD - TSURF / 2 - TOL

        NP1 = 0
        ' L0 restores the first chord's crossing count for each new turn angle.
        L0 = L

9:      DEL_X = PSI2 + (PSI1 - PSI2) * Random() ^ 2
        L = L0
        If (MB = 1) Then
            ' Chord/radius relation, e.g. TSURF = 2 and DEL_X = 0.2 give 1 / sin(0.1) ≈ 10.02.
            RADIUS = (TSURF / 2) / Math.Sin(DEL_X / 2)
        End If
        PSI = PSI3
        NP1 = NP1 + 1
        ' After 20 turn angles without success, the whole trial is abandoned.
        If (NP1 > 20) Then GoTo 2
        NP2 = JJ

        IP = 3
10:     PSI = PSI + DEL_X
        ' Once the direction reaches PERPEN, DEL_X becomes the new upper bound if SLCHD > YEPT;
        ' otherwise ANGS2 moves to the start angle.
        If (PSI + TOL < PERPEN) Then GoTo 12
        If (SLCHD > YEPT) Then GoTo 11
        ANGS2 = PSI3
        GoTo 2
11:     PSI1 = DEL_X
        GoTo 9
12:     SURF(IP, 2) = SURF(IP - 1, 2) + TSURF * Math.Sin(PSI)
        ' Replays the curve with the largest turn PSI1 until the direction passes 0. If that also
        ' dips below YMIN, no turn works; otherwise DEL_X becomes the lower bound PSI2.
        If (SURF(IP, 2) > YMIN) Then GoTo 16
        PSI = PSI3
        I = 3
        Do
            PSI = PSI + PSI1
            If (PSI > 0) Then Exit Do
            SURF(I, 2) = SURF(I - 1, 2) + TSURF * Math.Sin(PSI)
            If (SURF(I, 2) > YMIN) Then GoTo 2
            I = I + 1
        Loop
        PSI2 = DEL_X
        GoTo 9

16:     SURF(IP, 1) = SURF(IP - 1, 1) + TSURF * Math.Cos(PSI)

        ' The scan resumes at NP2, skips segments ending left of the previous point, and stops
        ' once the new point lies left of the next segment's start, so BNDS must be ordered by x.
        For I = NP2 To NTOP
            M = I
            If (SURF(IP - 1, 1) > BNDS(I, 3)) Then Continue For
            INTSCT(BNDS(I, 1), BNDS(I, 2), BNDS(I, 3), BNDS(I, 4), SURF(IP - 1, 1), SURF(IP - 1, 2), SURF(IP, 1), SURF(IP, 2), XINT, YINT, IL)
            If (IL <> 0) Then
                SURF(IP, 1) = XINT
                SURF(IP, 2) = YINT
                ' An exit at or before BPT triggers a replay with the smallest turn PSI2. An exit
                ' past BPT makes DEL_X the upper bound; an exit not past BPT resets ANGS1; 100
                ' chords with no exit grow TSURF by 10%.
                If (SURF(IP, 1) <= BPT) Then
                    PSI = PSI3
                    NP3 = NP2
                    For JJJ = 3 To 100
                        PSI = PSI + PSI2
                        SURF(JJJ, 1) = SURF(JJJ - 1, 1) + TSURF * Math.Cos(PSI)
                        SURF(JJJ, 2) = SURF(JJJ - 1, 2) + TSURF * Math.Sin(PSI)
                        For J = NP3 To NTOP
                            MM = J
                            If (SURF(JJJ - 1, 1) > BNDS(J, 3)) Then Continue For
                            INTSCT(BNDS(J, 1), BNDS(J, 2), BNDS(J, 3), BNDS(J, 4), SURF(JJJ - 1, 1), SURF(JJJ - 1, 2), SURF(JJJ, 1), SURF(JJJ, 2), XINT, YINT, IL)
                            If (IL <> 0) Then
                                If (XINT > BPT) Then
                                    PSI1 = DEL_X
                                    GoTo 9
                                End If
                                ANGS1 = PSI3
                                GoTo 2
                            End If
                            If (J < NTOP) Then
                                If (SURF(JJJ, 1) < BNDS(J + 1, 1)) Then Exit For
                            End If
                        Next J
                        NP3 = MM
                    Next JJJ
                    TSURF = 1.1 * TSURF
                    GoTo 1
                End If
                ' An exit past BPT ends the surface; a composite surface still counts a limit
                ' crossing on this chord.
                If (ILIMIT = 0) Then GoTo 40
                For J = 1 To NLIMIT
                    INTSCT(LIMIT(J, 1), LIMIT(J, 2), LIMIT(J, 3), LIMIT(J, 4), SURF(IP - 1, 1), SURF(IP - 1, 2), SURF(IP, 1), SURF(IP, 2), XINT, YINT, IL)
                    If (IL = 1) Then
                        If Not Composite Then GoTo 2
                        L = L + 1
                        If (L <= 2) Then NLIMYX(L) = IP
                        GoTo 40
                    End If
                Next J
                GoTo 40
            End If
            If (I < NTOP) Then
                If (SURF(IP, 1) < BNDS(I + 1, 1)) Then Exit For
            End If
        Next I

        ' The next chord's scan starts at the last examined segment.
        NP2 = M
        If (ILIMIT <> 0) Then
            For J = 1 To NLIMIT
                INTSCT(LIMIT(J, 1), LIMIT(J, 2), LIMIT(J, 3), LIMIT(J, 4), SURF(IP - 1, 1), SURF(IP - 1, 2), SURF(IP, 1), SURF(IP, 2), XINT, YINT, IL)
                If (IL = 1) Then
                    If Not Composite Then GoTo 2
                    L = L + 1
                    If (L <= 2) Then NLIMYX(L) = IP
                    Exit For
                End If
            Next J
        End If
        ' Surfaces hold at most 100 points; if that is exceeded, the chord length grows by 10% and
        ' the search restarts.
        IP = IP + 1
        If (IP <= 100) Then GoTo 10
        TSURF = 1.1 * TSURF
        GoTo 1

30:     RAN = FRTYFV * Random() ^ 2
        DELMAX = RAN + FRTYFV
31:     PSIMAX = PSI + FRTYFV
        PSIMIN = PSIMAX - DELMAX
        If (PSIMAX + TOL > PERPEN) Then PSIMAX = PERPEN - TOL
        If (PSIMIN < DEL_Renamed) Then PSIMIN = DEL_Renamed
32:     PSI = PSIMIN + (PSIMAX - PSIMIN) * Random() ^ (1.0 + Random())
        SURF(IP, 1) = SURF(IP - 1, 1) + TSURF * Math.Cos(PSI)
        SURF(IP, 2) = SURF(IP - 1, 2) + TSURF * Math.Sin(PSI)
        ' If even PSIMAX cannot keep the point above YMIN, the trial fails; otherwise the failed
        ' angle becomes PSIMIN and another is drawn.
        If (SURF(IP, 2) > YMIN) Then GoTo 33
        SURF(IP, 2) = SURF(IP - 1, 2) + TSURF * Math.Sin(PSIMAX)
        If (SURF(IP, 2) < YMIN) Then GoTo 2
        PSIMIN = PSI
        GoTo 32
33:     For I = JJ To NTOP
            INTSCT(BNDS(I, 1), BNDS(I, 2), BNDS(I, 3), BNDS(I, 4), SURF(IP - 1, 1), SURF(IP - 1, 2), SURF(IP, 1), SURF(IP, 2), XINT, YINT, IL)
            If (IL = 0) Then Continue For
            SURF(IP, 1) = XINT
            If (SURF(IP, 1) >= EPT) Then
                SURF(IP, 1) = SURF(IP - 1, 1) + TSURF * Math.Cos(PSIMAX)
                If (SURF(IP, 1) > EPT) Then GoTo 2
                PSIMIN = PSI
                GoTo 32
            End If
            If (SURF(IP, 1) < BPT) Then GoTo 2
            SURF(IP, 2) = YINT
            If (ILIMIT = 0) Then GoTo 40
            For J = 1 To NLIMIT
                INTSCT(LIMIT(J, 1), LIMIT(J, 2), LIMIT(J, 3), LIMIT(J, 4), SURF(IP - 1, 1), SURF(IP - 1, 2), SURF(IP, 1), SURF(IP, 2), XINT, YINT, IL)
                If (IL <> 0) Then
                    If Not Composite Then GoTo 2
                    L = L + 1
                    If (L <= 2) Then NLIMYX(L) = IP
                    Exit For
                End If
            Next J
            GoTo 40
        Next I

        If (SURF(IP, 1) > EPT) Then GoTo 2
        If (ILIMIT = 0) Then GoTo 36
        For I = 1 To NLIMIT
            INTSCT(LIMIT(I, 1), LIMIT(I, 2), LIMIT(I, 3), LIMIT(I, 4), SURF(IP - 1, 1), SURF(IP - 1, 2), SURF(IP, 1), SURF(IP, 2), XINT, YINT, IL)
            If (IL = 0) Then Continue For
            If (I <= NLMT) Then PSIMIN = PSI
            If (I > NLMT) Then PSIMAX = PSI
            PSI = PSIMIN + (PSIMAX - PSIMIN) * Random() ^ (1 + Random())
            SURF(IP, 1) = SURF(IP - 1, 1) + TSURF * Math.Cos(PSI)
            SURF(IP, 2) = SURF(IP - 1, 2) + TSURF * Math.Sin(PSI)
            For J = 1 To NLIMIT
                INTSCT(LIMIT(J, 1), LIMIT(J, 2), LIMIT(J, 3), LIMIT(J, 4), SURF(IP - 1, 1), SURF(IP - 1, 2), SURF(IP, 1), SURF(IP, 2), XINT, YINT, IL)
                If (IL = 0) Then Continue For
                If (J <= NLMT) Then PSI = PSIMAX
                If (J > NLMT) Then PSI = PSIMIN
                SURF(IP, 1) = SURF(IP - 1, 1) + TSURF * Math.Cos(PSI)
                SURF(IP, 2) = SURF(IP - 1, 2) + TSURF * Math.Sin(PSI)
                For K = 1 To NLIMIT
                    INTSCT(LIMIT(K, 1), LIMIT(K, 2), LIMIT(K, 3), LIMIT(K, 4), SURF(IP - 1, 1), SURF(IP - 1, 2), SURF(IP, 1), SURF(IP, 2), XINT, YINT, IL)
                    If (IL = 1) Then GoTo 2
                Next K
                Exit For
            Next J
            ' The steered chord may now reach the ground, and its exit must lie between BPT and
            ' EPT.
            For N = JJ To NTOP
                INTSCT(BNDS(N, 1), BNDS(N, 2), BNDS(N, 3), BNDS(N, 4), SURF(IP - 1, 1), SURF(IP - 1, 2), SURF(IP, 1), SURF(IP, 2), XINT, YINT, IL)
                If (IL = 0) Then Continue For
                SURF(IP, 1) = XINT
                SURF(IP, 2) = YINT
                If (SURF(IP, 1) > EPT) Then GoTo 2
                If (SURF(IP, 1) < BPT) Then GoTo 2
                GoTo 40
            Next N
            GoTo 36
        Next I

36:     If (SURF(IP, 1) > EPT) Then GoTo 2
        If (SURF(IP, 2) < YMIN) Then GoTo 2
        IP = IP + 1
        If (IP <= 100) Then GoTo 31
        TSURF = 1.1 * TSURF
        GoTo 1

40:     If Not Composite Then
            NSURF = IP
        ElseIf (L = 2) Then
            NSURF = IP
            IP = NLIMYX(1)
            For J = 1 To NLIMIT
                INTSCT(LIMIT(J, 1), LIMIT(J, 2), LIMIT(J, 3), LIMIT(J, 4), SURF(IP - 1, 1), SURF(IP - 1, 2), SURF(IP, 1), SURF(IP, 2), XINT, YINT, IL)
                If (IL = 1) Then
                    SURF(IP, 1) = XINT
                    SURF(IP, 2) = YINT
                    CompositeStartX = XINT
                    Exit For
                End If
            Next J
            IP = NLIMYX(2)
            For J = 1 To NLIMIT
                INTSCT(LIMIT(J, 1), LIMIT(J, 2), LIMIT(J, 3), LIMIT(J, 4), SURF(IP - 1, 1), SURF(IP - 1, 2), SURF(IP, 1), SURF(IP, 2), XINT, YINT, IL)
                If (IL = 1) Then
                    SURF(IP - 1, 1) = XINT
                    SURF(IP - 1, 2) = YINT
                    CompositeEndX = XINT
                    Exit For
                End If
            Next J
            For I = NLIMYX(1) + 1 To NLIMYX(2) - 2
                SURF(I, 2) = FINDY2(SURF(I, 1))
            Next I
        Else
            ' A composite surface with other than two crossings reports IEXIT = 2.
            IEXIT = 2
        End If
    End Sub

    ''' <summary>
    ''' Expects each segment to be given left to right (X1 &lt;= X2, X3 &lt;= X4), and resets the
    ''' shared TOL to 0.001. For (0,0)-(2,2) and (0,2)-(2,0): C = 1, D = -1, X = (0-2)/(-1-1) = 1, Y
    ''' = 1, INTS = 1.
    ''' </summary>
    Private Sub INTSCT(ByVal X1 As Single, ByVal Y1 As Single, ByVal X2 As Single, ByVal Y2 As Single, ByVal X3 As Single, ByVal Y3 As Single, ByVal X4 As Single, ByVal Y4 As Single, ByRef X As Single, ByRef Y As Single, ByRef INTS As Integer)
        INTS = 0
        TOL = 0.001F
        Dim A As Single, B As Single, C As Single, D As Single
        ' Two vertical segments never report an intersection.
        If (Math.Abs(X1 - X2) < TOL And Math.Abs(X3 - X4) < TOL) Then Exit Sub
        If (Math.Abs(X1 - X2) < TOL) Then GoTo 10
        If (Math.Abs(X3 - X4) < TOL) Then GoTo 20
        C = (Y1 - Y2) / (X1 - X2)
        A = Y1 - C * X1
        D = (Y3 - Y4) / (X3 - X4)
        B = Y3 - D * X3
        ' Slopes within TOL count as parallel.
        If (Math.Abs(C - D) < TOL) Then Exit Sub
        X = (A - B) / (D - C)
        Y = A + C * X
        ' The point must lie inside both x ranges, with TOL slack.
        If (X1 - X < TOL And X3 - X < TOL And X - X2 < TOL And X - X4 < TOL) Then INTS = 1
        Exit Sub

10:     X = X1
        D = (Y3 - Y4) / (X3 - X4)
        B = Y3 - D * X3
        Y = B + X * D
        If (Y - Y2 < TOL And Y1 - Y < TOL Or Y - Y1 < TOL And Y2 - Y < TOL) Then INTS = 1
        If (X3 - X > TOL Or X - X4 > TOL) Then
            INTS = 0
            Exit Sub
        End If
        Exit Sub

20:     X = X3
        C = (Y1 - Y2) / (X1 - X2)
        A = Y1 - C * X1
        Y = A + X * C
        If (Y - Y4 < TOL And Y3 - Y < TOL Or Y - Y3 < TOL And Y4 - Y < TOL) Then INTS = 1
        If (X1 - X > TOL Or X - X2 > TOL) Then INTS = 0
    End Sub

    ''' <summary>
    ''' Intersects the segment with the line through (X3, Y3) of slope A2. For (0,0)-(4,4) and slope
    ''' 0 through (0,0): X = 0 / -1 = 0, Y = 0, INTS = 1.
    ''' </summary>
    Private Sub INTSCT12(ByVal X1 As Single, ByVal Y1 As Single, ByVal X2 As Single, ByVal Y2 As Single, ByVal X3 As Single, ByVal Y3 As Single, ByVal A2 As Single, ByRef X As Single, ByRef Y As Single, ByRef INTS As Integer)
        INTS = 0
        TOL = 0.001F
        Dim A1 As Single
        If (X1 = X2) Then
            A1 = 99999
        Else
            A1 = (Y2 - Y1) / (X2 - X1)
        End If
        If (A1 = A2) Then Exit Sub
        X = (Y1 - Y3 + A2 * X3 - A1 * X1) / (A2 - A1)
        Y = A2 * (X - X3) + Y3
        ' Only points at or above Y3 count, and X must lie inside X1..X2 with no tolerance.
        If (Y < Y3) Then Exit Sub
        If (X >= X1 And X <= X2) Then INTS = 1
    End Sub

End Module
