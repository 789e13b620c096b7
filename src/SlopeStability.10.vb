' Composite1 runs a random search over circular failure surfaces. It checks the initiation and
' termination limits, finds ground elevations at those limits and at each initiation point, then
' calls RANSUF1 NTrial times per point and evaluates each accepted trial through EXECUT. Trial
' results go into numbered slots of FSs, SUMBS, SURFS and related arrays; slot 11 is a scratch
' slot that replaces slot 10 after SORT when its factor is lower. EXECUT computes the factor of
' safety for the surface in SURF and, unless Control(20) is 3, appends it through NPointInput1.
' TenPointInput1 and Nail_Grid_Input1 copy 1-based result and reinforcement arrays into 0-based
' ones.
Option Strict Off
Option Explicit On
Partial Module SlopeStability
    Sub Composite1()
        Dim JSTART As Integer = 0
        Dim STR1 As String
        Dim ANGLE1, ANGLE2, Sum, A, B As Single
        Dim Xmin, Ymin1 As Single
        Dim XMID, XCEN, YCEN As Single
        Dim INDEX1, INDEX2 As Integer
        Dim I, J, K, L, M, N, JD As Integer
        Dim NCOUNT As Integer = 0
        ' PERPEN stands in for an Atan result on vertical segments, so RD must bring degrees into
        ' the same unit that Math.Atan returns.
        PERPEN = 90 * RD
        Dim CNST As Single = 5 * RD
        IANGL = 0
        IBLK = 0
        FRTYFV = 45 * RD
        ISEARC = 1 'circular
        ISURF = 0
        IEXIT = 0
        MB = 1
        If Control(20) = 5 Then 'Freedom of circle by defining the center
            MB = 0
            ICIRC = 0
        End If
        ' NTRIA is the total number of trials: 3 trials at 4 points gives 12 and passes, while 4
        ' trials at 2 points gives 8 and aborts.
        NTRIA = NTrial * NIPT
        If NTRIA < 10 Then
            STR1 = "MINIMUM OF FAILURE SURFACES MUST BE GREATER THAN 10"
            MsgBox(STR1)
            IEXIT = 1
        ElseIf STARTL - BNDS(1, 1) < TOL Then
            STR1 = "LEFTMOST INITIATION POINT LIES BEYOND LEFT END OF DEFINED GROUND SURFACE"
            MsgBox(STR1)
            IEXIT = 1
        ElseIf ENDL - STARTL < TOL Then
            STR1 = "LEFTMOST INITIATION POINT MUST BE ON THE LEFT OF RIGHTMOST INITIATION POINT"
            MsgBox(STR1)
            IEXIT = 1
        ElseIf BNDS(NTOP, 3) - ENDL < TOL Then
            STR1 = "RIGHTMOST INITIATION POINT LIES BEYOND RIGHT END OF DEFINED GROUND SURFACE"
            MsgBox(STR1)
            IEXIT = 1
        ElseIf BNDS(NTOP, 3) - EPT < TOL Then
            STR1 = "RIGHT TERMINATION LIMIT LIES BEYOND RIGHT END OF DEFINED GROUND SURFACE"
            MsgBox(STR1)
            IEXIT = 1
        ElseIf EPT - BPT < TOL Then
            STR1 = "FIRST TERMINATION LIMIT LIES ON THE RIGHT OF THE SECOND TERMINATION LIMIT"
            MsgBox(STR1)
            IEXIT = 1
        ElseIf ENDL - EPT > 0 Then
            STR1 = "THE INITIAL POINT MUST BE ON THE LEFT OF THE TERMINATION LIMIT"
            MsgBox(STR1)
            IEXIT = 1
        Else
            L = 0
            INDEX1 = 0
            N = 0
            I = 0
            ' Clears factor slots 0 to 12, so slots not refilled by this search hold zero.
            Do While I <= 12
                FSs(I) = 0
                I = I + 1
            Loop
            JJ = 1
            ' JJ is the segment where each boundary scan starts. INITIALPOINTS fills AINITIALPNT,
            ' which the loop below reads.
            INITIALPOINTS()
            ' Finds the segment with x1 <= BPT < x2 and interpolates along it. For the segment
            ' (0,10)-(10,5) and BPT = 4: A = -0.5, B = 10, YBPT = 8. JSTART keeps that segment, so
            ' the EPT scan starts there.
            For JD = 1 To NTOP
                JSTART = JD
                If BPT >= BNDS(JD, 1) Then
                    If BPT < BNDS(JD, 3) Then
                        A = (BNDS(JD, 2) - BNDS(JD, 4)) / (BNDS(JD, 1) - BNDS(JD, 3))
                        B = BNDS(JD, 2) - A * BNDS(JD, 1)
                        YBPT = A * BPT + B
                        Exit For
                    End If
                End If
            Next
            ' Here the test is x1 < EPT <= x2, so an EPT that falls on a joint takes the segment
            ' to its left.
            For JD = JSTART To NTOP
                If EPT > BNDS(JD, 1) Then
                    If EPT <= BNDS(JD, 3) Then
                        A = (BNDS(JD, 2) - BNDS(JD, 4)) / (BNDS(JD, 1) - BNDS(JD, 3))
                        B = BNDS(JD, 2) - A * BNDS(JD, 1)
                        YEPT = A * EPT + B
                        Exit For
                    End If
                End If
            Next
            I = 0
            ' Label130 is the re-entry point that the trial loop and the sort step jump to in
            ' order to move on to the next initiation point.
            Do While I < NIPT
Label130:
                I = I + 1
                SURF(1, 1) = AINITIALPNT(I) 'CM
                'Distinguish horizontal (vertical) and other lines
                For JD = JJ To NTOP
                    JSTART = JD
                    ' On a vertical segment the elevation is the lower end of that segment. If the
                    ' next segment is also vertical and runs downward, the GoTo skips Exit For so
                    ' that segment is examined instead.
                    If BNDS(JD, 1) = BNDS(JD, 3) And Math.Abs(BNDS(JD, 1) - SURF(1, 1)) < TOL Then
                        SURF(1, 2) = BNDS(JD, 2)
                        ANGLE1 = PERPEN
                        If BNDS(JD, 4) <= BNDS(JD, 2) Then
                            SURF(1, 2) = BNDS(JD, 4)
                            'Handles repeated points which have a 90 (-90) degree angle
                            Sum = BNDS(JD + 1, 1) - BNDS(JD + 1, 3)
                            If Sum = 0 Then
                                If BNDS(JD + 1, 2) >= BNDS(JD + 1, 4) Then
                                    GoTo Label313
                                End If
                            Else
                                ANGLE1 = Math.Atan((BNDS(JD + 1, 2) - BNDS(JD + 1, 4)) / Sum)
                            End If
                        End If
                        If IANGL <> 1 Then
                            ANGLE2 = ANGLE1 - CNST
                            Xmin = 0.5 * (ANGLE1 - 1.57)
                        End If
                        Exit For
                    Else
                        ' On a sloping segment the elevation comes from the segment's line and
                        ' ANGLE1 is the arctangent of its slope. A point below YMIN aborts the
                        ' routine.
                        If SURF(1, 1) >= BNDS(JD, 1) Then
                            If SURF(1, 1) < BNDS(JD, 3) Then
                                A = (BNDS(JD, 2) - BNDS(JD, 4)) / (BNDS(JD, 1) - BNDS(JD, 3))
                                B = BNDS(JD, 2) - A * BNDS(JD, 1)
                                SURF(1, 2) = A * SURF(1, 1) + B
                                If SURF(1, 2) < YMIN Then
                                    STR1 = "THE FAILURE SURFACE IS BELOW THE BOTTOM LINE"
                                    MsgBox(STR1)
                                    IEXIT = 1
                                    Exit Sub
                                End If
                                ' IANGL is zeroed at the start, so the angles are recomputed
                                ' unless a called routine sets it to 1.
                                If IANGL <> 1 Then
                                    ANGLE1 = Math.Atan(A)
                                    ANGLE2 = ANGLE1 - CNST
                                    Xmin = 0.5 * (ANGLE1 - 1.57)
                                End If
                                Exit For
                            End If
                        End If
                    End If
Label313:
                Next
                JJ = JSTART
                ' ANGLE2 and Xmin reach the trial routines through the globals ANGS1 and ANGS2.
                ANGS1 = ANGLE2
                ANGS2 = Xmin
                For J = 1 To NTrial
                    MER = 0
                    ' If RANSUF1 left IEXIT at 2 on the previous trial, the remaining trials for
                    ' this point are abandoned. Control moves to the next point or, after the last
                    ' point, to SORT and Label140.
                    If IEXIT = 2 Then
                        IEXIT = 0
                        If I < NIPT Then GoTo Label130
                        If I = NIPT Then SORT() : GoTo Label140
                    End If
                    ' L counts attempted trials. N is the slot for this trial and is capped at 11,
                    ' so once ten slots are filled each new result lands in slot 11. N steps back
                    ' when a trial is rejected, so its slot is reused.
                    L = L + 1
                    If N < 11 Then N = N + 1
                    RANSUF1()
                    If IEXIT = 2 Then
                        If N > 0 And N < 11 Then N = N - 1
                    Else
                        NCOUNT = NCOUNT + 1
                        MB = 0
                        ' A trial is discarded when FS is 999, when MER is 2 or when FS is below
                        ' 0.001. NCOUNT counts only the kept trials.
                        EXECUT()
                        If FS = 999 Then
                            NCOUNT = NCOUNT - 1
                            If N > 0 And N < 11 Then N = N - 1
                        Else
                            If MER = 2 Or FS < 0.001 Then
                                NCOUNT = NCOUNT - 1
                                If N > 0 And N < 11 Then N = N - 1
                            Else
                                FSs(N) = FS
                                SUMBS(N) = SUMB
                                VARI(N) = STDV
                                PILFOR(N, 1) = SUMBH
                                PILFOR(N, 2) = SUMTH
                                If ISPENC = 1 Then SPNTHT(N) = SSTHET
                                If ISPENC = 1 And SLPANG = 0 Then FFSM(N) = FSM
                                NSURFS(N) = NSURF
                                For M = 1 To NSURF
                                    SURFS(M, 1, N) = SURF(M, 1)
                                    SURFS(M, 2, N) = SURF(M, 2)
                                Next
                                ' Until ten slots are filled nothing is compared. With FSs(10) =
                                ' 1.4 and a new FSs(11) = 1.2, slot 11 overwrites slot 10 and
                                ' INDEX1 becomes 0, so the next full trial sorts again. INDEX1 = 1
                                ' means slots 1 to 10 did not change, so SORT is skipped.
                                If N <= 10 Then GoTo Label135
                                If INDEX1 <> 1 Then SORT()
                                If FSs(11) < FSs(10) Then
                                    INDEX2 = NSURFS(11)
                                    For M = 1 To INDEX2
                                        SURFS(M, 1, 10) = SURFS(M, 1, 11)
                                        SURFS(M, 2, 10) = SURFS(M, 2, 11)
                                    Next
                                    FSs(10) = FSs(11)
                                    SUMBS(10) = SUMBS(11)
                                    VARI(10) = VARI(11)
                                    PILFOR(10, 1) = PILFOR(11, 1)
                                    PILFOR(10, 2) = PILFOR(11, 2)
                                    If ISPENC = 1 Then SPNTHT(10) = SPNTHT(11)
                                    If ISPENC = 1 And SLPANG = 0 Then FFSM(10) = FFSM(11)
                                    NSURFS(10) = NSURFS(11)
                                    INDEX1 = 0
                                Else
                                    INDEX1 = 1
                                End If
                            End If
                        End If
                    End If
Label135:
                Next
            Loop
            ' The final SORT is skipped when the last comparison left slots 1 to 10 unchanged.
            If INDEX1 = 1 Then GoTo Label150
            SORT()
Label140:
            ' With ten or fewer trials attempted and points remaining, the search goes back for
            ' another initiation point.
            If L > 10 Then GoTo Label150
            If I < NIPT Then
                IEIXT = 0
                GoTo Label130
            End If
            IEIXT = 1
Label150:
            ' For each of the ten kept surfaces, a circle is fitted through its first three
            ' points. After the loop RADIUS holds only the value for K = 10.
            For K = 1 To 10
                M = CInt(K / 2 * 2)
                Xmin = SURFS(1, 1, K)
                Ymin1 = SURFS(1, 2, K)
                ANGLE1 = SURFS(2, 1, K)
                ANGLE2 = SURFS(2, 2, K)
                Sum = SURFS(3, 1, K)
                A = SURFS(3, 2, K)
                XMID = (ANGLE1 + Sum) / 2
                B = (ANGLE2 + A) / 2
                ' Centre of the circle through the first three surface points, with the local
                ' names reused as coordinates: P1 = (Xmin, Ymin1), P2 = (ANGLE1, ANGLE2), P3 =
                ' (Sum, A). For (0,0), (1,1), (2,0) this gives centre (1,0) and radius 1.
                ' Collinear points make the denominator zero.
                XCEN = ((Xmin ^ 2 - ANGLE1 ^ 2) * (A - ANGLE2) - (ANGLE1 ^ 2 - Sum ^ 2) * (ANGLE2 - Ymin1) + (A - Ymin1) * (ANGLE2 - Ymin1) * (A - ANGLE2)) / (2 * ((Xmin - ANGLE1) * (A - ANGLE2) - (ANGLE1 - Sum) * (ANGLE2 - Ymin1)))
                ' YCEN lies on the perpendicular bisector of P2 and P3, which passes through their
                ' midpoint (XMID, B).
                YCEN = (ANGLE1 - Sum) / (A - ANGLE2) * (XCEN - XMID) + B
                RADIUS = System.Math.Sqrt((XCEN - ANGLE1) ^ 2 + (YCEN - ANGLE2) ^ 2)
                I = NSURFS(K)
            Next
            ISEARC = 0
            Flag2 = False
            ' Flag2 reports that no trial produced a kept surface.
            If NCOUNT < 1 Then
                Flag2 = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' EXECUT builds the slices and their weights, using SLICE3 for FEM. It stops if MER is 2, then
    ''' adds the enabled pile, tie, reinforcement and nail contributions before FACTR sets FS. An FS
    ''' of 999 ends the evaluation before any Spencer or Morgenstern-Price refinement.
    ''' </summary>
    Sub EXECUT()
        SLICES()
        If AnalysisMethod = "FEM" Then
            SLICE3()
        Else
            WEIGHT()
        End If
        If MER = 2 Then Exit Sub
        RMOMS = 0
        RFORS = 0
        Dim I As Integer = 1
        ' The per-slice arrays 1 to 200 are cleared on every call so that contributions from the
        ' previous surface do not carry over.
        Do While I <= 200
            SNAILF(I) = 0
            SNAILA(I) = 0
            SNAILT(I) = 0
            SLCREF(I) = 0
            I = I + 1
        Loop
        If Control(10) > 0 And NSLPILE <> 1 Then PileShear()
        If ITIES = 1 Then TRANS()
        If IREINF = 1 Then REINF2()
        If ISNAIL = 1 Then SNAIL2()
        FACTR()
        If FS = 999 Then Exit Sub
        If frmAnalysis.CheckBox6.Checked = True And NRisk = 0 Then Variation()
        SSTHET = 0
        If AnalysisMethod = "Spencer Method" Then
            FSPENC(0)
        End If
        If AnalysisMethod = "Morgenstern-Price Method" Then
            FSPENC(1)
        End If
        ' With FS 1.5, PartialF(11) 1.2 and FR 1.0, the reported FS becomes 1.8.
        If Control2(1) = -1 Then
            FS = FS * PartialF(11) / FR
        End If
        If Control(20) <> 3 Then
            NPointInput1()
        End If
    End Sub
    ''' <summary>
    ''' With N = 0, only the current SURF is copied to entry 0. Otherwise slots 1 to N+1 shift down
    ''' to 0 to N; for N = 9 that moves slots 1 to 10 into 0 to 9. The ascending order reads each
    ''' source slot before a later step overwrites it.
    ''' </summary>
    Sub TenPointInput1(ByVal N As Integer)
        ' Any runtime error resumes at the statement after the one that failed.
        On Error GoTo L0
        Dim I, J As Integer
        If N = 0 Then
            NTenPoint(0) = NSURF
            NFailedPoint = NSURF
            For I = 0 To NSURF - 1
                SURFC(I, 0, 0) = SURF(I + 1, 1)
                SURFC(I, 1, 0) = SURF(I + 1, 2)
            Next I
            FSs(0) = FSs(1)
            Exit Sub
        End If
        For J = 0 To N
            NTenPoint(J) = NSURFS(J + 1)
            FSs(J) = FSs(J + 1)
            SUMBS(J) = SUMBS(J + 1)
            PILFOR(J, 0) = PILFOR(J + 1, 1)
            PILFOR(J, 1) = PILFOR(J + 1, 2)
            For I = 0 To NTenPoint(J) - 1
                SURFC(I, 0, J) = SURFS(I + 1, 1, J + 1)
                SURFC(I, 1, J) = SURFS(I + 1, 2, J + 1)
            Next I
        Next J
L0:
        Resume Next
    End Sub
    ''' <summary>
    ''' Copies reinforcement grid points (31 per element, when Control(3) &gt; 0) and nail points
    ''' (41 per element, when Control(9) &gt; 0) into 0-based arrays. MaxReinf and MinReinf track
    ''' the force range across both sets. MinReinf starts at 1e7 so the first force read replaces
    ''' it; with neither set enabled, the two stay at 0 and 1e7.
    ''' </summary>
    Sub Nail_Grid_Input1()
        On Error GoTo L0
        Dim I, J, N As Integer
        MaxReinf = 0
        MinReinf = 10000000.0!
        If Control(3) > 0 Then
            N = NREINF
            For I = 1 To N
                For J = 1 To 31
                    GridForce(I - 1, J - 1, 0) = XREINF(I, J)
                    GridForce(I - 1, J - 1, 1) = YREINF(I, J)
                    GridForce(I - 1, J - 1, 2) = RFORCE(I, J)
                    If MaxReinf < GridForce(I - 1, J - 1, 2) Then MaxReinf = GridForce(I - 1, J - 1, 2)
                    If MinReinf > GridForce(I - 1, J - 1, 2) Then MinReinf = GridForce(I - 1, J - 1, 2)
                Next
            Next
        End If
        If Control(9) > 0 Then
            N = NSNAIL
            For I = 1 To N
                For J = 1 To 41
                    NailForce(I - 1, J - 1, 0) = XNAIL(I, J)
                    NailForce(I - 1, J - 1, 1) = YNAIL(I, J)
                    NailForce(I - 1, J - 1, 2) = SNTENS(I, J)
                    If MaxReinf < NailForce(I - 1, J - 1, 2) Then MaxReinf = NailForce(I - 1, J - 1, 2)
                    If MinReinf > NailForce(I - 1, J - 1, 2) Then MinReinf = NailForce(I - 1, J - 1, 2)
                Next
            Next
        End If
        ' The four CNAIL and CREF columns of each element go into row 0 of NailRein and GridRein.
        If Control(9) > 0 Then
            N = NSNAIL
            For J = 1 To N
                NailRein(0, J - 1, 0) = CNAIL(J, 1)
                NailRein(0, J - 1, 1) = CNAIL(J, 2)
                NailRein(0, J - 1, 2) = CNAIL(J, 3)
                NailRein(0, J - 1, 3) = CNAIL(J, 4)
            Next
        End If
        If Control(3) > 0 Then
            N = NREINF
            For J = 1 To N
                GridRein(0, J - 1, 0) = CREF(J, 1)
                GridRein(0, J - 1, 1) = CREF(J, 2)
                GridRein(0, J - 1, 2) = CREF(J, 3)
                GridRein(0, J - 1, 3) = CREF(J, 4)
            Next
        End If
L0:
        Resume Next
    End Sub
    ''' <summary>
    ''' Appends the current surface as entry Nsurface, counting from 1. MaxFS and MinFS are not
    ''' reset here, so their extremes accumulate across calls.
    ''' </summary>
    Sub NPointInput1()
        Dim I, J As Integer
        Nsurface = Nsurface + 1
        I = Nsurface
        SurfPoint(I) = NSURF
        NFSs(I) = FS
        If NFSs(I) > MaxFS Then
            MaxFS = NFSs(I)
        End If
        If NFSs(I) < MinFS Then
            MinFS = NFSs(I)
        End If
        For J = 0 To SurfPoint(I) - 1
            Surface(J, 0, I) = SURF(J + 1, 1)
            Surface(J, 1, I) = SURF(J + 1, 2)
        Next J
    End Sub
End Module
