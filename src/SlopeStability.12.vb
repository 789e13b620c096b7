' Runs a random search for the least safe block-shaped failure surface in a slope, checks a
' user-given trial surface, and builds design sliding surfaces along reinforcement layers, all
' through shared module-level arrays. Block validates the grid of boxes and the ground line. On
' each trial it calls BLKSUF to fill SURF and NSURF, then EXECUT to get FS, keeping the ten lowest
' results in slots 1 to 10 with slot 11 as a scratch slot. Specified sets MB and calls SURFAC,
' which snaps the end points onto the ground and may clear MB, before EXECUT runs. DSLIDING writes
' a 21-point surface into SURF, and IEXIT = 1 is the shared signal for rejected input or a failed
' search.
Partial Module SlopeStability

    Sub Block()
        IBLK = 1 : NIPT = 1 : M = 0
        ' FRTYFV is the upper limit of the random step angle that BLKSUF uses, 45 degrees scaled
        ' by RD.
        FRTYFV = 45.0 * RD
        ISEARC = 1 : ISURF = 0 : MB = 0 : IEXIT = 0
        Dim S1 As String
        ' Each check shows its message, sets IEXIT = 1 and returns before any trial runs, so a
        ' caller can test IEXIT.
        If NTrial < 10 Then
            S1 = "MINIMUM OF FAILURE SURFACES MUST BE GREATER THAN 10"
            MsgBox(S1) : IEXIT = 1
            Exit Sub
        ElseIf NGRID > 30 Then
            S1 = "TO MANY TURNING POINTS ON THE SPECIFIED FAILURE SURFACE"
            MsgBox(S1) : IEXIT = 1
            Exit Sub
        ElseIf TSURF < TOL Then
            S1 = "A LINE SECTION OF THE SPECIFIED FAILURE SURFACE IS TOO SHORT"
            MsgBox(S1) : IEXIT = 1
            Exit Sub
        End If
        'check data of specified failure surface
        Dim N, M1, I, IJB, KK, K, IY, L, M2, I3, I7, MU, MND, IJUNK As Integer
        Dim X, XEI, XE, YEASY, E As Single
        For N = 1 To NGRID
            If XR(N) - XL(N) < TOL Then
                S1 = "A LINE SECTION OF THE SPECIFIED FAILURE SURFACE IS TOO SHORT"
                MsgBox(S1)
                IEXIT = 1
                Exit Sub
            End If
        Next N
        ' Boxes must not touch or overlap: each box's right edge must lie strictly left of the
        ' next box's left edge.
        For N = 2 To NGRID
            If XR(N - 1) >= XL(N) Then
                S1 = "A LINE SECTION OF THE SPECIFIED FAILURE SURFACE IS NOT FROM LEFT TO RIGHT"
                MsgBox(S1)
                IEXIT = 1
                Exit Sub
            End If
        Next N
        ' MU starts the ground-segment scan for each box at the segment where the previous box's
        ' scan stopped, which relies on the boxes running left to right as checked above.
        MU = 1
        For N = 1 To NGRID
            M1 = MU
            For I = M1 To NTOP
                IJB = I
                Call INTSC2(BNDS(I, 1), BNDS(I, 2), BNDS(I, 3), BNDS(I, 4), 0, 0, 0, 0, XL(N), YEASY, KK)
                If KK = 1 Then Exit For
            Next I
            MU = IJB
            ' E is the top of box N at its left edge, and the ground elevation YEASY found at
            ' XL(N) must not be lower than it.
            E = YL(N) + WIDTH(N) / 2.0
            If YEASY < E Then
                S1 = "FAILURE SURFACE IS ABOVE THE DEFINED GROUND SURFACE"
                MsgBox(S1)
                IEXIT = 1
                Exit Sub
            End If
        Next N
        ' The last box must end no further right than the right end of the last ground segment,
        ' BNDS(NTOP, 3).
        If XR(NGRID) > BNDS(NTOP, 3) Then
            S1 = "THE SECOND LAST POINT OF THE FAILURE SURFACE IS TOO CLOSE TO GROUND SURFACE"
            MsgBox(S1)
            IEXIT = 1
            Exit Sub
        End If
        ' X is the horizontal distance from the start of the ground line to the first box, and a
        ' negative value means the box begins left of the ground.
        X = XL(1) - BNDS(1, 1)
        If X < 0 Then
            S1 = "THE SECOND POINT OF THE FAILURE SURFACE IS TOO CLOSE TO GROUND SURFACE"
            MsgBox(S1)
            IEXIT = 1
            Exit Sub
        End If
        ' XEI is the slope from the ground's first point to the bottom of the first box's left
        ' edge. For example, a ground start at (0, 10) and a box bottom at (4, 5) give (5 - 10) /
        ' 4 = -1.25, which is rejected.
        XEI = (YL(1) - WIDTH(1) / 2.0 - BNDS(1, 2)) / X
        If XEI < -1 Then
            S1 = "THE SECOND POINT OF THE FAILURE SURFACE IS TOO CLOSE TO GROUND SURFACE"
            MsgBox(S1)
            IEXIT = 1
            Exit Sub
        End If
        ' Same slope test, applied to the bottom of the first box's right edge.
        XE = (YR(1) - WIDTH(1) / 2.0 - BNDS(1, 2)) / (XR(1) - BNDS(1, 1))
        If XE < -1 Then
            S1 = "THE SECOND POINT OF THE FAILURE SURFACE IS TOO CLOSE TO GROUND SURFACE"
            MsgBox(S1)
            IEXIT = 1
            Exit Sub
        End If
        M2 = 0
        I3 = 0
        ' Slots 0 to 12 are cleared, and the trials below use slots 1 to 11.
        For I7 = 0 To 12
            FSs(I7) = 0
        Next I7
        MND = 0
        ' M2 grows to 11 and then stays there. The first ten stored surfaces fill slots 1 to 10,
        ' and each later one lands in slot 11 to compete with slot 10.
        For N = 1 To NTrial
            ' MER is cleared so that the value tested after EXECUT comes from this trial alone.
            MER = 0
            I3 = I3 + 1
            If M2 < 11 Then M2 = M2 + 1
            Call BLKSUF()
            ' BLKSUF gives up with IEXIT = 1 and its message when no surface reaches the ground.
            If IEXIT = 1 Then Exit Sub
            '-----Compute the factor of safety for the current surface
            Call EXECUT()
            '-----Save critical data in the location of least safe surfaces
            If FS = 999 Then
                ' FS = 999 hands back the slot just taken while slots are still filling, so the
                ' next trial reuses it. Once M2 is 11, slot 11 is simply overwritten next time.
                If M2 > 0 And M2 < 11 Then M2 = M2 - 1
            Else
                ' A result flagged by MER = 2, or a factor below 0.001, is stored as 100.
                If MER = 2 Or FS < 0.001 Then FS = 100
                FSs(M2) = FS
                SUMBS(M2) = SUMB
                VARI(M2) = STDV
                PILFOR(M2, 1) = SUMBH
                PILFOR(M2, 2) = SUMTH
                If ISPENC = 1 Then SPNTHT(M2) = SSTHET
                If ISPENC = 1 And SLPANG = 0 Then FFSM(M2) = FSM
                NSURFS(M2) = NSURF
                ' Surface points are copied into SURFS under slot M2, NSURF points in all.
                For IY = 1 To NSURF
                    SURFS(IY, 1, M2) = SURF(IY, 1)
                    SURFS(IY, 2, M2) = SURF(IY, 2)
                Next IY
                If M2 <= 10 Then
                Else
                    ' MND = 1 means the previous newcomer lost to slot 10, so slots 1 to 10 are
                    ' unchanged and SORT is skipped.
                    If MND = 1 Then
                    Else
                        Call SORT()
                    End If
                    ' A newcomer no smaller than slot 10 is dropped. A smaller one replaces slot
                    ' 10 field by field, and MND = 0 makes the next trial sort again. For example,
                    ' if slot 10 holds 1.40 and a new 1.25 arrives, 1.25 moves into slot 10.
                    If FSs(11) >= FSs(10) Then
                        MND = 1
                    Else
                        IJUNK = NSURFS(11)
                        For L = 1 To IJUNK
                            SURFS(L, 1, 10) = SURFS(L, 1, 11)
                            SURFS(L, 2, 10) = SURFS(L, 2, 11)
                        Next L
                        FSs(10) = FSs(11)
                        SUMBS(10) = SUMBS(11)
                        VARI(10) = VARI(11)
                        PILFOR(10, 1) = PILFOR(11, 1)
                        PILFOR(10, 2) = PILFOR(11, 2)
                        If ISPENC = 1 Then SPNTHT(10) = SPNTHT(11)
                        If ISPENC = 1 And SLPANG = 0 Then FFSM(10) = FFSM(11)
                        NSURFS(10) = NSURFS(11)
                        MND = 0
                    End If
                End If
            End If
        Next N
        ' A final SORT runs unless the last trial left slots 1 to 10 unchanged.
        If MND = 1 Then
        Else
            Call SORT()
            IY = NSURFS(K)
        End If
        ' Search flags and CBLK are reset only on this normal exit; the early returns above leave
        ' IBLK and ISEARC set to 1.
        ISEARC = 0 : ICIRC = 0 : IBLK = 0 : IBLK2 = 0
        CBLK = 0.0 : MB = 0 : IEXIT = 0
    End Sub
    ''' <summary>
    ''' Builds one random surface in SURF. It places one point per box, then extends toward the
    ''' ground on the left and on the right, and sets NSURF. If 200 extension tries fail, it sets
    ''' IEXIT = 1 instead. Points are stored right to left until label 14 reverses them.
    ''' </summary>
    Sub BLKSUF()
        Dim IQ As Integer
        Dim S As String
        Dim Xs(100, 2) As Single
        Dim THET As Single
        Dim N, M, L, IY, J, I, I6, M1, IL, IZ As Integer
        Dim X, Y, XE, YE As Single
        Randomize()
2:      Nr = 0
        '-----Generate random failure surface
100:    L = NGRID
        ' Boxes are written from index NGRID down to 1, so SURF(NGRID) is the leftmost point. One
        ' random fraction sets x and the centre-line y, then a vertical offset within half of
        ' WIDTH is added. For example, XL 10, XR 20, YL 5, YR 7 and a fraction of 0.5 give x 15
        ' and a base y of 6.
        For N = 1 To NGRID
            X = Random()
            SURF(L, 1) = XL(N) + (XR(N) - XL(N)) * X
            SURF(L, 2) = YL(N) + (YR(N) - YL(N)) * X + WIDTH(N) * (Random() - 0.5)
            L = L - 1
        Next N
        IY = NGRID
        ' If the leftmost box point lies exactly on a ground segment, no left extension is added.
        For J = 1 To NTOP
            Call INTSC2(BNDS(J, 1), BNDS(J, 2), BNDS(J, 3), BNDS(J, 4), 0, 0, 0, 0, SURF(IY, 1), Y, IQ)
            If IQ = 0 Then
            Else
                If Y = SURF(IY, 2) Then GoTo 14
            End If
        Next J
        ' M counts left-extension tries, and after 20 tries the box points are regenerated. Nr is
        ' reset only at label 2, so it caps the whole call at 200 tries.
        M = 0
6:      If Nr >= 200 Then
            S = "THE LAST POINT IS ON GROUND SURFACE"
            MsgBox(S)
            IEXIT = 1
            Exit Sub
        End If
        If M >= 20 Then GoTo 100
        Nr = Nr + 1
        M = M + 1
        ' Each try restarts the extension from the leftmost box point.
        IY = NGRID + 1
7:      THET = (1 - Random() ^ 2) * FRTYFV
        SURF(IY, 1) = SURF(IY - 1, 1) - TSURF * Math.Cos(THET)
        SURF(IY, 2) = SURF(IY - 1, 2) + TSURF * Math.Sin(THET)
        ' Ground segments are tried from the last one back to the first. A crossing clips the new
        ' point onto the ground. The surface is then accepted only if the point stays right of the
        ' ground start and, when ILIMIT is set, the step crosses no LIMIT line.
        For M1 = 1 To NTOP
            I6 = NTOP - M1 + 1
            Call INTSCT(BNDS(I6, 1), BNDS(I6, 2), BNDS(I6, 3), BNDS(I6, 4),
                    SURF(IY, 1), SURF(IY, 2), SURF(IY - 1, 1), SURF(IY - 1, 2), XE, YE, IQ)
            If IQ = 0 Then
            Else
                SURF(IY, 1) = XE
                SURF(IY, 2) = YE
                If SURF(IY, 1) < BNDS(1, 1) Then GoTo 6
                If ILIMIT = 0 Then GoTo 14
                For IL = 1 To NLIMIT
                    Call INTSCT(LIMIT(IL, 1), LIMIT(IL, 2), LIMIT(IL, 3), LIMIT(IL, 4),
                            SURF(IY, 1), SURF(IY, 2), SURF(IY - 1, 1), SURF(IY - 1, 2), XE, YE, IQ)
                    If IQ <> 0 Then GoTo 6
                Next IL
                GoTo 14
            End If
        Next M1
        ' If no ground segment is crossed, the same range and limit checks apply, and then another
        ' step is added.
        If SURF(IY, 1) < BNDS(1, 1) Then GoTo 6
        If ILIMIT = 0 Then
        Else
            For IL = 1 To NLIMIT
                Call INTSCT(LIMIT(IL, 1), LIMIT(IL, 2), LIMIT(IL, 3), LIMIT(IL, 4),
                        SURF(IY, 1), SURF(IY, 2), SURF(IY - 1, 1), SURF(IY - 1, 2), XE, YE, IQ)
                If IQ <> 0 Then GoTo 6
            Next IL
        End If
        ' Past 100 points, TSURF grows by 10 percent and the whole surface is rebuilt with Nr
        ' reset.
        IY = IY + 1
        If IY <= 100 Then GoTo 7
        TSURF = 1.1 * TSURF
        GoTo 2
14:     For I = 1 To IY
            Xs(I, 1) = SURF(I, 1)
            Xs(I, 2) = SURF(I, 2)
        Next I
        ' Reversing puts the surface in left-to-right order, so SURF(1) is the point on the
        ' ground.
        IZ = IY
        For L = 1 To IY
            SURF(L, 1) = Xs(IZ, 1)
            SURF(L, 2) = Xs(IZ, 2)
            IZ = IZ - 1
        Next L
        NSURF = IY
        ' The right end is checked the same way, and a box point already on the ground ends the
        ' surface.
        For J = 1 To NTOP
            Call INTSC2(BNDS(J, 1), BNDS(J, 2), BNDS(J, 3), BNDS(J, 4), 0, 0, 0, 0, SURF(IY, 1), Y, IQ)
            If IQ = 0 Then
            Else
                If Y = SURF(IY, 2) Then GoTo 28
            End If
        Next J
        ' Right-side tries share Nr with the left side and restart each time from point NSURF.
        M = 0
        '-----Points right of ground surface
21:     If Nr >= 200 Then
            S = "THE LAST POINT IS ON GROUND SURFACE"
            MsgBox(S)
            IEXIT = 1
            Exit Sub
        End If
        '-----Go back to beginning of 100 loop
        If M >= 20 Then GoTo 100
        Nr = Nr + 1
        M = M + 1
        IY = NSURF
22:     THET = (1 - Random() ^ 2) * FRTYFV
        IY = IY + 1
        If IY <= 100 Then
        Else
            TSURF = 1.1 * TSURF
            GoTo 2
        End If
        ' On this side THET is measured from vertical: the step goes right by TSURF sin(THET) and
        ' up by TSURF cos(THET), so it rises at least 45 degrees. For example, THET of 30 degrees
        ' with TSURF 2 gives 1 right and about 1.73 up.
        SURF(IY, 1) = SURF(IY - 1, 1) + TSURF * Math.Sin(THET)
        SURF(IY, 2) = SURF(IY - 1, 2) + TSURF * Math.Cos(THET)
        ' Ground segments are tried first to last. A clipped point beyond the ground's right end,
        ' or a step that crosses a LIMIT line, causes a retry.
        For J = 1 To NTOP
            Call INTSCT(BNDS(J, 1), BNDS(J, 2), BNDS(J, 3), BNDS(J, 4),
                    SURF(IY - 1, 1), SURF(IY - 1, 2), SURF(IY, 1), SURF(IY, 2), XE, YE, IQ)
            If IQ = 0 Then
            Else
                SURF(IY, 1) = XE
                SURF(IY, 2) = YE
                If SURF(IY, 1) > BNDS(NTOP, 3) Then GoTo 21
                If ILIMIT = 0 Then GoTo 28
                For IL = 1 To NLIMIT
                    Call INTSCT(LIMIT(IL, 1), LIMIT(IL, 2), LIMIT(IL, 3), LIMIT(IL, 4),
                            SURF(IY - 1, 1), SURF(IY - 1, 2), SURF(IY, 1), SURF(IY, 2), XE, YE, IQ)
                    If IQ <> 0 Then GoTo 21
                Next IL
                GoTo 28
            End If
        Next J
        If SURF(IY, 1) > BNDS(NTOP, 3) Then GoTo 21
        If ILIMIT = 0 Then GoTo 22
        For IL = 1 To NLIMIT
            Call INTSCT(LIMIT(IL, 1), LIMIT(IL, 2), LIMIT(IL, 3), LIMIT(IL, 4),
                    SURF(IY - 1, 1), SURF(IY - 1, 2), SURF(IY, 1), SURF(IY, 2), XE, YE, IQ)
            If IQ <> 0 Then GoTo 21
        Next IL
        GoTo 22
        '----- Finish failure surface definition
28:     NSURF = IY
    End Sub
    ''' <summary>
    ''' Validates a user-given surface in SURF and moves its first and last points vertically onto
    ''' the ground. When MB = 1 and there are at least four points, it compares circles fitted at
    ''' both ends and keeps MB = 1 only when their centres are close.
    ''' </summary>
    Sub SURFAC()
        ISURF = 1
        Dim S As String
        If NSURF > 80 Then
            S = "THE POINT ON THE TRIAL FAILURE SURFACE SHOULD BE LESS THAN 80"
            MsgBox(S) : IEXIT = 1
            Exit Sub
        ElseIf NSURF < 3 Then
            S = "THE POINT ON THE TRIAL FAILURE SURFACE SHOULD BE MORE THAN 3"
            MsgBox(S) : IEXIT = 1
            Exit Sub
        End If

        Dim XE, XB, YE As Single
        Dim I, I1, IY As Integer
        '-----Check data of trial failure surfaces
        For I = 1 To NSURF
            If I <> 1 Then
                If SURF(I, 1) <= SURF(I - 1, 1) Then
                    S = "THE POINTS ON THE TRIAL FAILURE SURFACE ARE NOT IN THE LEFT TO RIGHT ORDER"
                    MsgBox(S) : IEXIT = 1
                    Exit Sub
                End If
            End If
        Next I
        ' The first point must lie within the ground's x range, with TOL of slack on the left.
        If SURF(1, 1) > BNDS(NTOP, 3) Then
            S = "SOME POINTS ON THE TRIAL FAILURE SURFACE ARE ABOVE THE GROUND SURFACE"
            MsgBox(S) : IEXIT = 1
            Exit Sub
        ElseIf BNDS(1, 1) - SURF(1, 1) > TOL Then
            S = "SOME POINTS ON THE TRIAL FAILURE SURFACE ARE ABOVE THE GROUND SURFACE"
            MsgBox(S) : IEXIT = 1
            Exit Sub
        End If
        '-----Check whether first point is on a line
        For I = 1 To NTOP
            If BNDS(I, 3) < SURF(1, 1) Then
            Else
                XE = BNDS(I, 1) - BNDS(I, 3)
                If Math.Abs(XE) < TOL Then
                    GoTo 2
                End If
                XB = (BNDS(I, 2) - BNDS(I, 4)) / XE
                YE = BNDS(I, 2) - XB * BNDS(I, 1)
                SURF(1, 2) = YE + XB * SURF(1, 1)
                GoTo 2
            End If
        Next I
2:      If SURF(NSURF, 1) < BNDS(1, 1) Then
            S = "SOME POINTS ON THE TRIAL FAILURE SURFACE ARE ABOVE THE GROUND SURFACE"
            MsgBox(S) : IEXIT = 1
            Exit Sub
        ElseIf SURF(NSURF, 1) - BNDS(NTOP, 3) > TOL Then
            S = "SOME POINTS ON THE TRIAL FAILURE SURFACE ARE ABOVE THE GROUND SURFACE"
            MsgBox(S) : IEXIT = 1
            Exit Sub
        End If
        ' The last point is placed on the last segment, scanning from the right, whose left end is
        ' at or left of that point.
        For I1 = 1 To NTOP
            IY = NTOP - I1 + 1
            If BNDS(IY, 1) > SURF(NSURF, 1) Then
            Else
                XE = BNDS(IY, 1) - BNDS(IY, 3)
                If Math.Abs(XE) < TOL Then
                    GoTo 6
                End If
                XB = (BNDS(IY, 2) - BNDS(IY, 4)) / XE
                YE = BNDS(IY, 2) - XB * BNDS(IY, 1)
                SURF(NSURF, 2) = YE + XB * SURF(NSURF, 1)
                GoTo 6
            End If
        Next I1
6:      If NSURF < 4 Then MB = 0
        ' The circle tests below read points NSURF - 3 to NSURF - 1, so fewer than four points
        ' clear MB.
        If MB <> 1 Then Exit Sub
        '-----Check circularity
        Dim X1, Y1, X2, Y2, X3, Y3, XM1, YM1, YM2, XE1, XE2, YE1, YE2, R2, GAP, D As Single
        X1 = SURF(1, 1) : Y1 = SURF(1, 2)
        X2 = SURF(2, 1) : Y2 = SURF(2, 2)
        X3 = SURF(3, 1) : Y3 = SURF(3, 2)
        ' XE1 is the circumcentre x of the first three points, and YE1 comes from the
        ' perpendicular bisector of points 2 and 3. For example, points (0, 1), (1, 0) and (2, 1)
        ' give centre (1, 1) and radius 1.
        XM1 = (X2 + X3) / 2
        YM1 = (Y2 + Y3) / 2
        XE1 = ((X1 ^ 2 - X2 ^ 2) * (Y3 - Y2) - (X2 ^ 2 - X3 ^ 2) * (Y2 - Y1) +
                (Y3 - Y1) * (Y2 - Y1) * (Y3 - Y2)) / (2 * ((X1 - X2) * (Y3 - Y2) - (X2 - X3) * (Y2 - Y1)))
        YE1 = (X2 - X3) / (Y3 - Y2) * (XE1 - XM1) + YM1
        RADIUS = Math.Sqrt((XE1 - X2) ^ 2 + (YE1 - Y2) ^ 2)
        ' The second circle uses the three points before the last one, not the last point itself.
        X1 = SURF(NSURF - 1, 1) : Y1 = SURF(NSURF - 1, 2)
        X2 = SURF(NSURF - 2, 1) : Y2 = SURF(NSURF - 2, 2)
        X3 = SURF(NSURF - 3, 1) : Y3 = SURF(NSURF - 3, 2)
        XM1 = (X2 + X3) / 2
        YM2 = (Y2 + Y3) / 2
        XE2 = ((X1 ^ 2 - X2 ^ 2) * (Y3 - Y2) - (X2 ^ 2 - X3 ^ 2) * (Y2 - Y1) +
                (Y3 - Y1) * (Y2 - Y1) * (Y3 - Y2)) / (2 * ((X1 - X2) * (Y3 - Y2) - (X2 - X3) * (Y2 - Y1)))
        YE2 = (X2 - X3) / (Y3 - Y2) * (XE2 - XM1) + YM2
        R2 = Math.Sqrt((XE2 - X2) ^ 2 + (YE2 - Y2) ^ 2)
        ' MB stays 1 only when the centres are within a tenth of the sum of the radii; radii of 1
        ' and 1 allow a gap of 0.2.
        GAP = (RADIUS + R2) * 0.1
        D = Math.Sqrt((XE1 - XE2) ^ 2 + (YE1 - YE2) ^ 2)
        MB = 0
        If D > GAP Then Exit Sub Else MB = 1
    End Sub
    ''' <summary>
    ''' Evaluates one user-given surface: SURFAC runs with MB set, then EXECUT. FS, SUMB, STDV,
    ''' SUMBH and SUMTH are stored in the fixed slots below.
    ''' </summary>
    Sub Specified()
        '----- Force MB to 1 so the surface is checked for circularity
        ISURBIS = 1
        MB = 1
        SURFAC()
        Call EXECUT()
        FSs(1) = FS
        PILFOR(0, 0) = SUMBH
        PILFOR(0, 1) = SUMTH
        SUMBS(0) = SUMB
        VARI(1) = STDV
    End Sub
    ''' <summary>
    ''' Writes a 21-point surface in two parts. First come ten equal horizontal steps along layer
    ''' ILAYER, then ten equal steps along a line at 35 + 5 ITRIAL degrees up to the ground. INTS
    ''' returns 1 when that line meets the ground; otherwise NSURF is left as it was.
    ''' </summary>
    Sub DSLIDING(ByVal ILAYER As Integer, ByVal IPOINT As Integer, ByVal ITRIAL As Integer, ByRef INTS As Integer)

        Dim XU, INTERV, XE, YB, THET, SLOPEP, DX, DY As Single
        Dim I, I1 As Integer
        '-----Define design sliding surface
        If ILAYER <> JLAYER Then
            JLAYER = ILAYER
            For I = 1 To NTOP
                Call INTSC3(BNDS(I, 1), BNDS(I, 2), BNDS(I, 3), BNDS(I, 4), 0, 0, 0, 0, XU, YREINF(ILAYER, 2), INTS)
                If INTS = 1 Then
                    SURF(1, 1) = XU
                    SURF(1, 2) = YREINF(ILAYER, 2)
                    Exit For
                End If
            Next I
        End If
        ' The horizontal run covers (IPOINT - 1) tenths of the distance to XREINF(ILAYER, 31). For
        ' example, a distance of 20 and IPOINT 6 give a run of 10 in steps of 1, while IPOINT 1
        ' stacks all 11 points on SURF(1).
        INTERV = XREINF(ILAYER, 31) - SURF(1, 1)
        INTERV = INTERV * (IPOINT - 1) / 10.0
        DX = INTERV / 10.0
        For I = 2 To 11
            SURF(I, 1) = SURF(I - 1, 1) + DX
            SURF(I, 2) = SURF(I - 1, 2)
        Next I
        '-----Define trial sliding surface
        THET = (35 + 5 * ITRIAL) * RD
        If 35 + 5 * ITRIAL = 90 Then
            SLOPEP = 99999
        Else
            SLOPEP = Math.Tan(THET)
        End If
        ' The first ground segment hit fixes SURF(21), and points 12 to 20 split the run from
        ' SURF(11) into ten equal steps.
        For I = 1 To NTOP
            Call INTSCT12(BNDS(I, 1), BNDS(I, 2), BNDS(I, 3), BNDS(I, 4),
                    SURF(11, 1), SURF(11, 2), SLOPEP, XE, YB, INTS)
            If INTS <> 1 Then
            Else
                DX = (XE - SURF(11, 1)) / 10
                DY = (YB - SURF(11, 2)) / 10
                SURF(21, 1) = XE
                SURF(21, 2) = YB
                For I1 = 12 To 20
                    SURF(I1, 1) = SURF(I1 - 1, 1) + DX
                    SURF(I1, 2) = SURF(I1 - 1, 2) + DY
                Next I1
                NSURF = 21
                Exit Sub
            End If
        Next I
    End Sub

End Module
