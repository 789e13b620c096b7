Partial Module SlopeStability


    'Variables to be shared



    'Shared variables for most stability methods

    'Shared varibles for Monte Carlo random surface generation

    ''' <summary>
    ''' Validates the search limits, runs NTrial random surfaces from each of NIPT initiation
    ''' points, keeps the ten lowest factors of safety and fits a circle to each. IEXIT = 1
    ''' tells the caller the input was rejected.
    ''' </summary>
    Public Sub Irrigular()

        Dim ANG1, ANG2, ANGX, XENT, SLOP1, YENT, dx As Single
        Dim X1, X2, X3, Y1, Y2, Y3, XC, YC, XP, YP As Single
        Dim I, J, NK, JJS, IEX, KK As Integer
        Dim EXTRADIF As Single 'Extra rotate out of moving average between INIT() ANG 1 and 2
        Dim msg1 As String

        PERPEN = 90 * RD
        EXTRADIF = 5 * RD

        IANGL = 0
        IBLK = 0
        FRTYFV = 45 * RD
        ISEARC = 1
        ISURF = 0
        IEXIT = 0
        MB = 0
        ICIRC = 0
        ' At least ten trials are needed to fill the ten result slots. For example, NTrial = 4
        ' with NIPT = 2 gives 8 and is rejected.
        NTRIA = NTrial * NIPT

        If NTRIA < 10 Then
            msg1 = "MINIMUM OF FAILURE SURFACES MUST BE GREATER THAN 10"
            MsgBox(msg1)
            IEXIT = 1
            Exit Sub
        End If

        ' Check that the initiation points fall with the established limits of BNDS() 
        If STARTL - BNDS(1, 1) < TOL Then
            msg1 = "LEFTMOST INITIATION POINT LIES BEYOND LEFT END OF DEFINED GROUND SURFACE"
            MsgBox(msg1)
            IEXIT = 1
            Exit Sub
        End If

        If ENDL - STARTL < TOL Then
            msg1 = "LEFTMOST INITIATION POINT MUST BE ON THE LEFT OF RIGHTMOST INITIATION POINT"
            MsgBox(msg1)
            IEXIT = 1
            Exit Sub
        End If

        If BNDS(NTOP, 3) - ENDL < TOL Then
            msg1 = "RIGHTMOST INITIATION POINT LIES BEYOND RIGHT END OF DEFINED GROUND SURFACE"
            MsgBox(msg1)
            IEXIT = 1
            Exit Sub
        End If

        'Check that the termination limits fall within the established limits of BNDS()
        If BNDS(NTOP, 3) - EPT < TOL Then
            msg1 = "RIGHT TERMINATION LIMIT LIES BEYOND RIGHT END OF DEFINED GROUND SURFACE"
            MsgBox(msg1)
            IEXIT = 1
            Exit Sub
        End If

        If EPT - BPT < TOL Then
            msg1 = "FIRST TERMINATION LIMIT LIES ON THE RIGHT OF THE SECOND TERMINATION LIMIT"
            MsgBox(msg1)
            IEXIT = 1
            Exit Sub
        End If

        ' Unlike the checks above, this one has no tolerance, so ENDL equal to EPT is
        ' accepted.
        If ENDL - EPT > 0 Then
            msg1 = "THE INITIAL POINT MUST BE ON THE LEFT OF THE TERMINATION LIMIT"
            MsgBox(msg1)
            IEXIT = 1
            Exit Sub
        End If

        Dim ML As Integer
        Dim MS As Integer
        Dim JF As Integer
        Dim K As Integer

        MS = 0
        ML = 0
        JF = 0
        ' Slots 0 to 12 are cleared so factors from an earlier run cannot rank against the new
        ' ones.
        For I = 0 To 12
            FSs(I) = 0.0
        Next I

        JJ = 1
        XENT = 0
        If NIPT - 1 <> 0 Then
            XENT = (ENDL - STARTL) / (NIPT - 1)
        End If
        INITIALPOINTS()

        '  check to see if the failure surface is below the bottom line 
        K = 0
        Do While K < NIPT
988:            K = K + 1
            SURF(1, 1) = AINITIALPNT(K)
            For I = JJ To NTOP

                'Check line points along bottom to determine points at which the failure  
                'surface will intersect these lines at the given initiation point.  
                NK = I
                ' A vertical segment must be caught before the range test below, because with
                ' x1 equal to x2 no x can satisfy both range conditions.
                If BNDS(I, 1) = BNDS(I, 3) And Math.Abs(BNDS(I, 1) - SURF(1, 1)) < TOL Then GoTo 990
                If SURF(1, 1) < BNDS(I, 1) Then GoTo 989
                If SURF(1, 1) >= BNDS(I, 3) Then GoTo 989
                ' Ground height at the entry point. For example, segment (0, 10)-(20, 20)
                ' gives slope 0.5, intercept 10 and y = 14 at x = 8.
                SLOP1 = (BNDS(I, 2) - BNDS(I, 4)) / (BNDS(I, 1) - BNDS(I, 3))
                YENT = BNDS(I, 2) - SLOP1 * BNDS(I, 1)
                SURF(1, 2) = SLOP1 * SURF(1, 1) + YENT


                'Check that failure surface is below bottom line and generate  
                'random circle for current I, if allowed. 
                If SURF(1, 2) >= YMIN Then GoTo 909
                msg1 = "THE FAILURE SURFACE IS BELOW THE BOTTOM LINE"
                MsgBox(msg1)
                IEXIT = 1
                Exit Sub

909:                If IANGL = 1 Then GoTo 911       'The angles were entered by the user
                ' Atan returns radians, so RD converts the degree values used for PERPEN,
                ' FRTYFV and EXTRADIF.
                ANG1 = Math.Atan(SLOP1)

910:                ANGX = ANG1 - EXTRADIF
                ' 1.57 approximates pi/2, so this is halfway between ANG1 and straight down.
                ' For example, 26.57 degrees gives about -31.7 degrees.
                ANG2 = 0.5 * (ANG1 - 1.57) 'Not used but must be defined
                GoTo 911

                '  A vertical slope exists, so set up vertical limits at end of each slope. 
990:                SURF(1, 2) = BNDS(I, 2)
                ' On a vertical face the entry sits at its lower end. A rising face keeps y1
                ' with a 90 degree angle; a falling one takes y2 and the slope of the next
                ' segment.
                ANG1 = PERPEN
                If BNDS(I, 4) > BNDS(I, 2) Then GoTo 991
                SURF(1, 2) = BNDS(I, 4)
                dx = BNDS(I + 1, 1) - BNDS(I + 1, 3)
                ' A second vertical segment has no slope to take. If it rises, the 90 degree
                ' angle is kept; otherwise the scan moves on to the next segment.
                If dx = 0 Then GoTo 994
                ANG1 = Math.Atan((BNDS(I + 1, 2) - BNDS(I + 1, 4)) / dx)
991:                If IANGL = 1 Then GoTo 911 Else GoTo 910

994:                If BNDS(I + 1, 2) < BNDS(I + 1, 4) Then GoTo 991
989:            Next I

            '  Save the value for the last NODE used with the current initiation point 
            '  Save the values of the slope entrance angles too 
911:            JJ = NK
            ' The next initiation point resumes the scan at this segment, so AINITIALPNT must
            ' be in ascending x or segments to its left are never searched.
            ANGS1 = ANGX
            ANGS2 = ANG2

            For J = 1 To NTrial
                MER = 0
                ' IEXIT = 2 abandons the remaining trials of this initiation point and moves
                ' to the next one, or to the final checks after the last.
                If IEXIT = 2 Then
                    IEXIT = 0
                    If K < NIPT Then GoTo 988
                    If K = NIPT Then SORT() : GoTo 995
                End If
                ML = ML + 1
                ' MS stops at 11. Once ten slots are filled, every new trial lands in slot 11
                ' and replaces slot 10 only if it is more critical.
                If MS < 11 Then MS = MS + 1
                RANSUF()
                EXECUT()

                ' A factor of 999 marks a rejected trial. While the slots are still filling,
                ' its slot is given back so the next trial reuses it.
                If FS = 999 Then
                    If MS > 0 And MS < 11 Then MS = MS - 1
                Else
                    'Save the parameters of the current failure surface
                    If MER = 2 Or FS < 0.001 Then FS = 100
                    FSs(MS) = FS
                    SUMBS(MS) = SUMB
                    VARI(MS) = STDV
                    PILFOR(MS, 1) = SUMBH
                    PILFOR(MS, 2) = SUMTH

                    If ISPENC = 1 Then SPNTHT(MS) = SSTHET
                    If ISPENC = 1 And SLPANG = 0 Then FFSM(MS) = FSM
                    NSURFS(MS) = NSURF
                    'SAVES COORDS. FOR WINNING CIRCLE
                    For I = 1 To NSURF
                        SURFS(I, 1, MS) = SURF(I, 1)
                        SURFS(I, 2, MS) = SURF(I, 2)
                    Next I
                    ' While fewer than eleven surfaces exist there is nothing to displace, so
                    ' ranking waits.
                    If MS <= 10 Then GoTo 980
                    ' JF = 1 means the last candidate did not enter the list, so the order
                    ' from the previous SORT still holds and resorting is skipped.
                    If JF = 1 Then GoTo 984
                    SORT()
984:                    If FSs(11) >= FSs(10) Then GoTo 972
                    JJS = NSURFS(11)
                    For I = 1 To JJS
                        SURFS(I, 1, 10) = SURFS(I, 1, 11)
                        SURFS(I, 2, 10) = SURFS(I, 2, 11)
                    Next I
                    FSs(10) = FSs(11)
                    SUMBS(10) = SUMBS(11)
                    PILFOR(10, 1) = PILFOR(11, 1)
                    PILFOR(10, 2) = PILFOR(11, 2)
                    If ISPENC = 1 Then SPNTHT(10) = SPNTHT(11)
                    If ISPENC = 1 And SLPANG = 0 Then FFSM(10) = FFSM(11)
                    VARI(10) = VARI(11)
                    NSURFS(10) = NSURFS(11)
                    ' Slot 10 has changed, so JF = 0 forces a SORT before the next comparison.
                    JF = 0
                    GoTo 980
972:                    JF = 1
                End If
980:            Next J

        Loop

        If JF = 1 Then GoTo 963
        SORT()
995:        If ML > 10 Then GoTo 601
        If K < NIPT Then GoTo 602
        ' IEIXT = 1 records that the search ended with ten or fewer trials attempted.
        IEIXT = 1
        GoTo 963
602:        IEIXT = 0

        ' Jumps back into the loop body to take the next initiation point.
        GoTo 988
601:        'END OF LOOP

963:        For IEX = 1 To 10
            KK = IEX / 2 * 2
            X1 = SURFS(1, 1, IEX)
            Y1 = SURFS(1, 2, IEX)
            X2 = SURFS(2, 1, IEX)
            Y2 = SURFS(2, 2, IEX)
            X3 = SURFS(3, 1, IEX)
            Y3 = SURFS(3, 2, IEX)
            XP = (X2 + X3) / 2
            YP = (Y2 + Y3) / 2
            ' Center of the circle through the first three points of the surface, from the
            ' perpendicular bisectors. For example, (0, 0), (1, 1), (2, 0) give XC = 1, YC = 0
            ' and RADIUS = 1. Collinear points, or Y2 equal to Y3, make the divisors zero.
            XC = ((X1 ^ 2 - X2 ^ 2) * (Y3 - Y2) - (X2 ^ 2 - X3 ^ 2) * (Y2 - Y1) + (Y3 - Y1) * (Y2 - Y1) * (Y3 - Y2)) / (2 * ((X1 - X2) * (Y3 - Y2) - (X2 - X3) * (Y2 - Y1)))
            YC = (X2 - X3) / (Y3 - Y2) * (XC - XP) + YP
            ' RADIUS is overwritten on each pass, so after the loop it holds the circle of
            ' slot 10.
            RADIUS = Math.Sqrt((XC - X2) ^ 2 + (YC - Y2) ^ 2)

            K = NSURFS(IEX)
            If ISPENC = 1 Then
                If SLPANG = 0 Then
                Else
                End If
            Else
            End If
        Next IEX

        ' Only a completed search resets ISEARC. The early Exit Sub paths above leave it at 1.
        ISEARC = 0

    End Sub 'Irrigular


    ''' <summary>
    ''' Same search and ranking as Irrigular, but trial surfaces come from RANSUF1 instead of
    ''' RANSUF. Keep the two in step when changing the shared logic.
    ''' </summary>
    Public Sub Composite2()

        Dim ANG1, ANG2, ANGX, XENT, SLOP1, YENT, dx As Single
        Dim X1, X2, X3, Y1, Y2, Y3, XC, YC, XP, YP As Single
        Dim I, J, NK, JJS, IEX, KK As Integer
        Dim EXTRADIF As Single 'Extra rotate out of moving average between INIT() ANG 1 and 2
        Dim msg1 As String

        PERPEN = 90 * RD
        EXTRADIF = 5 * RD

        IANGL = 0
        IBLK = 0
        FRTYFV = 45 * RD
        ISEARC = 1
        ISURF = 0
        IEXIT = 0
        MB = 0
        ICIRC = 0
        NTRIA = NTrial * NIPT

        If NTRIA < 10 Then
            msg1 = "MINIMUM OF FAILURE SURFACES MUST BE GREATER THAN 10"
            MsgBox(msg1)
            IEXIT = 1
            Exit Sub
        End If

        ' Check that the initiation points fall with the established limits of BNDS() 
        If STARTL - BNDS(1, 1) < TOL Then
            msg1 = "LEFTMOST INITIATION POINT LIES BEYOND LEFT END OF DEFINED GROUND SURFACE"
            MsgBox(msg1)
            IEXIT = 1
            Exit Sub
        End If

        If ENDL - STARTL < TOL Then
            msg1 = "LEFTMOST INITIATION POINT MUST BE ON THE LEFT OF RIGHTMOST INITIATION POINT"
            MsgBox(msg1)
            IEXIT = 1
            Exit Sub
        End If

        If BNDS(NTOP, 3) - ENDL < TOL Then
            msg1 = "RIGHTMOST INITIATION POINT LIES BEYOND RIGHT END OF DEFINED GROUND SURFACE"
            MsgBox(msg1)
            IEXIT = 1
            Exit Sub
        End If

        'Check that the termination limits fall within the established limits of BNDS()
        If BNDS(NTOP, 3) - EPT < TOL Then
            msg1 = "RIGHT TERMINATION LIMIT LIES BEYOND RIGHT END OF DEFINED GROUND SURFACE"
            MsgBox(msg1)
            IEXIT = 1
            Exit Sub
        End If

        If EPT - BPT < TOL Then
            msg1 = "FIRST TERMINATION LIMIT LIES ON THE RIGHT OF THE SECOND TERMINATION LIMIT"
            MsgBox(msg1)
            IEXIT = 1
            Exit Sub
        End If

        If ENDL - EPT > 0 Then
            msg1 = "THE INITIAL POINT MUST BE ON THE LEFT OF THE TERMINATION LIMIT"
            MsgBox(msg1)
            IEXIT = 1
            Exit Sub
        End If

        Dim ML As Integer
        Dim MS As Integer
        Dim JF As Integer
        Dim K As Integer

        MS = 0
        ML = 0
        JF = 0
        For I = 0 To 12
            FSs(I) = 0.0
        Next I

        JJ = 1
        XENT = 0
        If NIPT - 1 <> 0 Then
            XENT = (ENDL - STARTL) / (NIPT - 1)
        End If
        INITIALPOINTS()

        '  check to see if the failure surface is below the bottom line 
        K = 0
        Do While K < NIPT
988:            K = K + 1
            SURF(1, 1) = AINITIALPNT(K)
            For I = JJ To NTOP

                'Check line points along bottom to determine points at which the failure  
                'surface will intersect these lines at the given initiation point.  
                NK = I
                If BNDS(I, 1) = BNDS(I, 3) And Math.Abs(BNDS(I, 1) - SURF(1, 1)) < TOL Then GoTo 990
                If SURF(1, 1) < BNDS(I, 1) Then GoTo 989
                If SURF(1, 1) >= BNDS(I, 3) Then GoTo 989
                SLOP1 = (BNDS(I, 2) - BNDS(I, 4)) / (BNDS(I, 1) - BNDS(I, 3))
                YENT = BNDS(I, 2) - SLOP1 * BNDS(I, 1)
                SURF(1, 2) = SLOP1 * SURF(1, 1) + YENT


                'Check that failure surface is below bottom line and generate  
                'random circle for current I, if allowed. 
                If SURF(1, 2) >= YMIN Then GoTo 909
                msg1 = "THE FAILURE SURFACE IS BELOW THE BOTTOM LINE"
                MsgBox(msg1)
                IEXIT = 1
                Exit Sub

909:                If IANGL = 1 Then GoTo 911       'The angles were entered by the user
                ANG1 = Math.Atan(SLOP1)

910:                ANGX = ANG1 - EXTRADIF
                ANG2 = 0.5 * (ANG1 - 1.57) 'Not used but must be defined
                GoTo 911

                '  A vertical slope exists, so set up vertical limits at end of each slope. 
990:                SURF(1, 2) = BNDS(I, 2)
                ANG1 = PERPEN
                If BNDS(I, 4) > BNDS(I, 2) Then GoTo 991
                SURF(1, 2) = BNDS(I, 4)
                dx = BNDS(I + 1, 1) - BNDS(I + 1, 3)
                If dx = 0 Then GoTo 994
                ANG1 = Math.Atan((BNDS(I + 1, 2) - BNDS(I + 1, 4)) / dx)
991:                If IANGL = 1 Then GoTo 911 Else GoTo 910

994:                If BNDS(I + 1, 2) < BNDS(I + 1, 4) Then GoTo 991
989:            Next I

            '  Save the value for the last NODE used with the current initiation point 
            '  Save the values of the slope entrance angles too 
911:            JJ = NK
            ANGS1 = ANGX
            ANGS2 = ANG2

            For J = 1 To NTrial
                MER = 0
                If IEXIT = 2 Then
                    IEXIT = 0
                    If K < NIPT Then GoTo 988
                    If K = NIPT Then SORT() : GoTo 995
                End If
                ML = ML + 1
                If MS < 11 Then MS = MS + 1
                ' This call is the only step that differs from Irrigular.
                RANSUF1()
                EXECUT()

                If FS = 999 Then
                    If MS > 0 And MS < 11 Then MS = MS - 1
                Else
                    'Save the parameters of the current failure surface
                    If MER = 2 Or FS < 0.001 Then FS = 100
                    FSs(MS) = FS
                    SUMBS(MS) = SUMB
                    VARI(MS) = STDV
                    PILFOR(MS, 1) = SUMBH
                    PILFOR(MS, 2) = SUMTH

                    If ISPENC = 1 Then SPNTHT(MS) = SSTHET
                    If ISPENC = 1 And SLPANG = 0 Then FFSM(MS) = FSM
                    NSURFS(MS) = NSURF
                    'SAVES COORDS. FOR WINNING CIRCLE
                    For I = 1 To NSURF
                        SURFS(I, 1, MS) = SURF(I, 1)
                        SURFS(I, 2, MS) = SURF(I, 2)
                    Next I
                    If MS <= 10 Then GoTo 980
                    If JF = 1 Then GoTo 984
                    SORT()
984:                    If FSs(11) >= FSs(10) Then GoTo 972
                    JJS = NSURFS(11)
                    For I = 1 To JJS
                        SURFS(I, 1, 10) = SURFS(I, 1, 11)
                        SURFS(I, 2, 10) = SURFS(I, 2, 11)
                    Next I
                    FSs(10) = FSs(11)
                    SUMBS(10) = SUMBS(11)
                    PILFOR(10, 1) = PILFOR(11, 1)
                    PILFOR(10, 2) = PILFOR(11, 2)
                    If ISPENC = 1 Then SPNTHT(10) = SPNTHT(11)
                    If ISPENC = 1 And SLPANG = 0 Then FFSM(10) = FFSM(11)
                    VARI(10) = VARI(11)
                    NSURFS(10) = NSURFS(11)
                    JF = 0
                    GoTo 980
972:                    JF = 1
                End If
980:            Next J

        Loop

        If JF = 1 Then GoTo 963
        SORT()
995:        If ML > 10 Then GoTo 601
        If K < NIPT Then GoTo 602
        IEIXT = 1
        GoTo 963
602:        IEIXT = 0

        GoTo 988
601:        'END OF LOOP

963:        For IEX = 1 To 10
            KK = IEX / 2 * 2
            X1 = SURFS(1, 1, IEX)
            Y1 = SURFS(1, 2, IEX)
            X2 = SURFS(2, 1, IEX)
            Y2 = SURFS(2, 2, IEX)
            X3 = SURFS(3, 1, IEX)
            Y3 = SURFS(3, 2, IEX)
            XP = (X2 + X3) / 2
            YP = (Y2 + Y3) / 2
            XC = ((X1 ^ 2 - X2 ^ 2) * (Y3 - Y2) - (X2 ^ 2 - X3 ^ 2) * (Y2 - Y1) + (Y3 - Y1) * (Y2 - Y1) * (Y3 - Y2)) / (2 * ((X1 - X2) * (Y3 - Y2) - (X2 - X3) * (Y2 - Y1)))
            YC = (X2 - X3) / (Y3 - Y2) * (XC - XP) + YP
            RADIUS = Math.Sqrt((XC - X2) ^ 2 + (YC - Y2) ^ 2)

            K = NSURFS(IEX)
            If ISPENC = 1 Then
                If SLPANG = 0 Then
                Else
                End If
            Else
            End If
        Next IEX

        ISEARC = 0

    End Sub 'Composite2


End Module
