' Runs the direct sliding-block search and keeps the ten best results. It also supplies helpers
' used around the slope analysis: reinforcement force at the slip surface, a test of whether a
' slip surface is close to a circle, a cyclic table of random numbers, checks on concentrated
' loads, and probability and spiral formulas. DirectSliding drives DSLIDING and EXECUT and copies
' each result from shared globals such as FS, SURF and SUMB into slot arrays indexed by scount.
' Random reads RandomArry through the shared IRandom cursor, so RandomInitial must fill the table
' before CoeffVariationTan draws from it. TRIGRS_FILES builds a 30-cell profile of the slope and
' writes it as grid files through Title_Writer, and tpx_in_Writer writes the matching control
' file.
Imports WindowsApplication1.STABL
Imports System.IO

Partial Module SlopeStability

    ''' <summary>
    ''' Tries every combination of bcount (1 to NREINF), optbcount (2 to 11) and vpos (0 to 5), so
    ''' NREINF = 2 gives 2 × 10 × 6 = 120 calls to DSLIDING. Slots 1 to 10 of FSs, SURFS, SUMBS,
    ''' PILFOR, SPNTHT, FFSM and NSURFS hold the kept surfaces. Once ten are filled, slot 11
    ''' receives each new candidate.
    ''' </summary>
    Public Sub DirectSliding()
        'This program does a direct sliding block analysis

        Dim F_ATMost As Int32
        Dim IPASS As Int32
        'IBLK defines the number of block slip surfaces when IBLK>0, reset to
        'IBLK=1 when IBLK=0
        IBLK = 1
        NIPT = 1
        M = 0
        ' 45 degrees converted with RD, the same factor TIES uses to turn degrees into radians.
        FRTYFV = 45 * RD
        ISEARC = 1
        ISLIDE = 1
        ISURF = 0
        MB = 0
        Dim SORT_Flag As Int32 = 0
        Dim scount As Int32
        Dim NF As Int32
        JLAYER = 0
        'reset number of acceptable slip surfaces
        scount = 0
        Dim optbcount As Int32
        Dim speaks As Int32 = 0
        Dim vpos, bcount As Int32
        Dim optx2, topset As Int32
        optx2 = 1
        topset = NREINF

        For bcount = optx2 To topset
            For optbcount = 2 To 11
                For vpos = 0 To 5
                    ISEARC = 1
                    speaks = speaks + 1
                    ' scount is capped at 11, so after the first ten accepted surfaces every new
                    ' one is written into slot 11 and competes there.
                    If scount < 11 Then
                        scount = scount + 1
                    End If
                    DSLIDING(bcount, optbcount, vpos, F_ATMost)
                    ' DSLIDING reports through F_ATMost; zero means no usable block, and the
                    ' increment above is undone so the next candidate reuses the slot.
                    If (F_ATMost = 0) Then
                        scount = scount - 1
                    Else
                        ' EXECUT computes FS and the other globals that are copied into slot
                        ' scount below.
                        EXECUT()
                        FSs(scount) = FS
                        If bcount >= 10 Then
                            IBLK = 1
                        End If

                        SUMBS(scount) = SUMB
                        PILFOR(scount, 1) = SUMBH
                        PILFOR(scount, 2) = SUMTH
                        If ISPENC = 1 Then SPNTHT(scount) = SSTHET
                        If ISPENC = 1 And SLPANG = 0 Then
                            FFSM(scount) = FSM
                        End If
                        NSURFS(scount) = NSURF
                        For IPASS = 1 To NSURF
                            SURFS(IPASS, 1, scount) = SURF(IPASS, 1)
                            SURFS(IPASS, 2, scount) = SURF(IPASS, 2)
                        Next IPASS
                        'call the subroutine to sort these to get the best
                        'future code will have the ability to override the
                        'FS criterion using sbcount
                        'Call subroutine to sort FSs and put the best one
                        If scount > 10 Then
                            ' SORT_Flag = 1 means the previous candidate did not beat slot 10, so
                            ' slots 1 to 10 are unchanged since the last SORT and sorting again is
                            ' skipped.
                            If SORT_Flag = 1 Then
                            Else
                                SORT()
                            End If
                            ' A candidate with a lower FS than slot 10 overwrites slot 10 field by
                            ' field, including its surface points; otherwise it is dropped and the
                            ' next candidate overwrites slot 11. Example: FSs(10) = 1.40 and a new
                            ' FS of 1.25 makes slot 10 hold 1.25, and clearing SORT_Flag makes
                            ' SORT run on the next pass.
                            If FSs(11) < FSs(10) Then
                                NF = NSURFS(11)
                                For IPASS = 1 To NF
                                    SURFS(IPASS, 1, 10) = SURFS(IPASS, 1, 11)
                                    SURFS(IPASS, 2, 10) = SURFS(IPASS, 2, 11)
                                Next IPASS
                                FSs(10) = FSs(11)
                                SUMBS(10) = SUMBS(11)
                                PILFOR(10, 1) = PILFOR(11, 1)
                                PILFOR(10, 2) = PILFOR(11, 2)
                                If ISPENC = 1 Then SPNTHT(10) = SPNTHT(11)
                                If ISPENC = 1 And SLPANG = 0 Then
                                    FFSM(10) = FFSM(11)
                                End If
                                NSURFS(10) = NSURFS(11)
                                SORT_Flag = 0
                            Else
                                SORT_Flag = 1
                            End If
                        End If
                    End If
                Next vpos
            Next optbcount
        Next bcount
        'Call subroutine to sort FSs and put the best one
        If SORT_Flag = 1 Then
        Else
            ' Final SORT after all combinations, skipped when the slots have not changed since the
            ' last one.
            SORT()
        End If
    End Sub
    ''' <summary>
    ''' Fills CREF for each reinforcement: column 1 an x position, column 2 the crossing with the
    ''' slip surface, column 3 the force there and column 4 a code from 0 to 3. JK = 2 takes the
    ''' slip surface stored in slot IK of SURFS; any other value uses the current SURF.
    ''' </summary>
    Public Sub REINF3(ByVal IK As Int32, ByVal JK As Int32)
        Dim I As Int32
        Dim KFL As Int32
        Dim X2 As Int32
        Dim Y2 As Single
        ' SmallY receives the crossing returned by INTSCT and is compared with XREINF x values
        ' below.
        Dim SmallY As Single = 999999
        Dim JW As Int32
        Dim KW As Int32
        Dim IP As Int32
        Dim ISet As Int32
        Dim MaxForce As Single
        'List for the reinforcement
        If JK = 2 Then
            KW = NSURFS(IK)
        Else
            KW = NSURF
        End If
        For IP = 1 To NREINF
            ISet = NREPRO(IP)
            CREF(IP, 1) = XREINF(IP, 30)
            ' When Control(20) is 4 and the reinforcement's second point has the same y as the
            ' second slip surface point, the force is zeroed and no crossing or code is worked
            ' out.
            If Control(20) = 4 And YREINF(IP, 2) = SURF(2, 2) Then
                CREF(IP, 3) = 0
            Else
                If JK = 2 Then
                    ' Segments are tested from the last point back to the first, so the crossing
                    ' found is on the segment nearest the end of the surface; KFL = 1 jumps to
                    ' label 14.
                    For JW = KW To 2 Step -1
                        I = JW - 1
                        INTSCT(XREINF(IP, 1), YREINF(IP, 1), XREINF(IP, 30), YREINF(IP, 30), SURFS(I, 1, IK), SURFS(I, 2, IK), SURFS(JW, 1, IK), SURFS(JW, 2, IK), SmallY, Y2, KFL)
                        If KFL = 1 Then GoTo 14
                    Next JW
                Else
                    For JW = KW To 2 Step -1
                        I = JW - 1
                        INTSCT(XREINF(IP, 1), YREINF(IP, 1), XREINF(IP, 30), YREINF(IP, 30), SURF(I, 1), SURF(I, 2), SURF(JW, 1), SURF(JW, 2), SmallY, Y2, KFL)
                        If KFL = 1 Then GoTo 14
                    Next JW
                End If
                ' No crossing: the force is set to zero and the code step at label 25 follows.
                CREF(IP, 3) = 0
                GoTo 25
14:             CREF(IP, 3) = 0
                ' Scans the 30 points in order and takes the force at the first point whose x
                ' reaches the crossing; if none reaches it, the force stays zero.
                X2 = 1
                Do
                    If XREINF(IP, X2) >= SmallY Then
                        CREF(IP, 3) = RFORCE(IP, X2)
                        CREF(IP, 2) = SmallY
                        Exit Do
                    End If
                    X2 = X2 + 1
                Loop Until X2 > 30
                ' Finds the point of largest RFORCE. The strict comparison keeps the first of
                ' equal maxima, and CREF(IP,1) stays at the point-30 x if no force exceeds -100.
                MaxForce = -100
                X2 = 1
                Do
                    If RFORCE(IP, X2) > MaxForce Then
                        MaxForce = RFORCE(IP, X2)
                        CREF(IP, 1) = XREINF(IP, X2)
                    End If
                    X2 = X2 + 1
                Loop Until X2 > 30
25:             If CREF(IP, 1) > CREF(IP, 2) Then
                    CREF(IP, 4) = 2
                Else
                    'new code to check above code
                    CREF(IP, 4) = 1
                End If
                If CREF(IP, 3) = 0 Then CREF(IP, 4) = 0
                If Math.Abs(CREF(IP, 3) - RFPROP(ISet, 1)) < 2 Then CREF(IP, 4) = 3
            End If
        Next IP
    End Sub
    ''' <summary>
    ''' Sets IEQUAL to 1 when the current SURF looks circular. The circle through the first, middle
    ''' and last points and the circle through the two quarter points and the middle point must have
    ''' centres closer than 10% of the sum of their radii. Surfaces with fewer than 4 points give 0.
    ''' </summary>
    Public Sub ISCIRCLE(ByRef IEQUAL As Int32)
        Dim SMALEN As Single
        Dim FSURLN As Single
        Dim LSURLN As Single
        Dim MIDSURF As Int32
        Dim A1 As Single
        Dim A2 As Single
        Dim B1 As Single
        Dim B2 As Single
        Dim C1 As Single
        Dim C2 As Single
        Dim D2 As Single
        Dim DXC1 As Single
        Dim DXD1 As Single
        Dim DYC1 As Single
        Dim DYD1 As Single
        Dim FSURMD As Int32
        Dim FSURXC As Single
        Dim FSURYC As Single
        Dim LSURMD As Int32
        Dim LSURXC As Single
        Dim LSURYC As Single
        Dim XCEN1 As Single
        Dim XINT As Single
        Dim YINT As Single
        Dim YCEN1 As Single
        If NSURF < 4 Then
            IEQUAL = 0
        Else
            ' The divisions produce doubles that are rounded to Int32 on assignment, with halves
            ' going to the even integer. Example: NSURF = 5 gives MIDSURF 3, FSURMD 2 and LSURMD
            ' 4; NSURF = 4 gives 2.5, so MIDSURF is 2.
            MIDSURF = (1 + NSURF) / 2
            FSURMD = (1 + MIDSURF) / 2
            LSURMD = (MIDSURF + NSURF) / 2
            A1 = SURF(1, 1)
            A2 = SURF(1, 2)
            B1 = SURF(MIDSURF, 1)
            B2 = SURF(MIDSURF, 2)
            C1 = SURF(NSURF, 1)
            C2 = SURF(NSURF, 2)
            DXC1 = (B1 + C1) / 2
            DYC1 = (B2 + C2) / 2
            ' Circumcentre of points A, B and C; YINT comes from the perpendicular bisector of B
            ' and C through their midpoint (DXC1, DYC1).
            XINT = ((A1 ^ 2 - B1 ^ 2) * (C2 - B2) - (B1 ^ 2 - C1 ^ 2) * (B2 - A2) + (C2 - A2) * (B2 - A2) * (C2 - B2)) / (2 * ((A1 - B1) * (C2 - B2) - (B1 - C1) * (B2 - A2)))
            YINT = (B1 - C1) / (C2 - B2) * (XINT - DXC1) + DYC1
            ' Radius of the first circle, measured to the middle point.
            LSURLN = Math.Sqrt((XINT - B1) ^ 2 + (YINT - B2) ^ 2)
            FSURXC = SURF(FSURMD, 1)
            FSURYC = SURF(FSURMD, 2)
            LSURXC = SURF(LSURMD, 1)
            LSURYC = SURF(LSURMD, 2)
            DXD1 = (B1 + LSURXC) / 2
            DYD1 = (B2 + LSURYC) / 2
            ' Same construction for the quarter point, the middle point and the three-quarter
            ' point.
            XCEN1 = ((FSURXC ^ 2 - B1 ^ 2) * (LSURYC - B2) - (B1 ^ 2 - LSURXC ^ 2) * (B2 - FSURYC) + (LSURYC - FSURYC) * (B2 - FSURYC) * (LSURYC - B2)) / (2 * ((FSURXC - B1) * (LSURYC - B2) - (B1 - LSURXC) * (B2 - FSURYC)))
            YCEN1 = (B1 - LSURXC) / (LSURYC - B2) * (XCEN1 - DXD1) + DYD1
            FSURLN = Math.Sqrt((XCEN1 - B1) ^ 2 + (YCEN1 - B2) ^ 2)
            ' Tolerance is a tenth of the two radii added together: radii 20 and 22 allow centres
            ' up to 4.2 apart.
            SMALEN = (LSURLN + FSURLN) * 0.1
            D2 = Math.Sqrt((XINT - XCEN1) ^ 2 + (YINT - YCEN1) ^ 2)
            IEQUAL = 1
            If D2 > SMALEN Then IEQUAL = 0
        End If
    End Sub
    ''' <summary>
    ''' Returns entries 0 to 10000 of RandomArry in turn and then starts again at 0, so 10001 values
    ''' repeat in a fixed cycle; IRandom is the shared cursor.
    ''' </summary>
    Public Function Random() As Single

        If IRandom > 10000 Then
            IRandom = 0
        End If

        Random = RandomArry(IRandom)
        IRandom = IRandom + 1
    End Function
    ''' <summary>
    ''' Writes 10002 lines, one per call to Random, so it advances IRandom through a full cycle and
    ''' the last line repeats the first.
    ''' </summary>
    Public Sub RandomWrtie()
        Dim objWriter As IO.StreamWriter
        Dim k As Int32
        Dim FILEPATH As String
        On Error GoTo L0
        FILEPATH = VSPath & "Vislope.DAT"
        ' Any existing file is deleted first and the writer opens in overwrite mode; with On
        ' Error, a failing line is skipped and execution continues at the next one.
        File.Delete(FILEPATH)
        'Open a file for writing before starting analysis
        objWriter = New IO.StreamWriter(FILEPATH, False)
        For k = 0 To 10001
            objWriter.WriteLine(Str(Random()))
        Next k
        objWriter.Close()
L0:     Resume Next
    End Sub
    ''' <summary>
    ''' Loads the first 10001 lines of Vislope.DAT into RandomArry(0 to 10000), the range Random
    ''' cycles through; IRandom is left unchanged.
    ''' </summary>
    Public Sub RandomInitial()
        Dim objInput As IO.StreamReader
        Dim FILEPATH As String
        Dim k As Int32
        FILEPATH = VSPath & "Vislope.DAT"
        On Error GoTo L0
        objInput = New IO.StreamReader(FILEPATH)
        For k = 0 To 10000
            RandomArry(k) = Val(objInput.ReadLine)
        Next k
        objInput.Close()
        Exit Sub
L0:     Resume Next
    End Sub
    ''' <summary>
    ''' Checks each concentrated load and converts it for the analysis: load per unit width,
    ''' inclination in radians and the end point of its line. An inclination outside 0 to under 180
    ''' degrees stops at once without setting ITIES; the other failed checks set IEXIT but
    ''' processing continues. Nothing is done when AnalysisMethod is FEM.
    ''' </summary>
    Public Sub TIES()
        Dim VALUE As String
        Dim k As Int32
        Dim NAL As Int32
        Dim II As Int32
        Dim YINT As Single
        If AnalysisMethod = "FEM" Then
            Exit Sub
        End If

        'internal angular units are radians for calculations, degrees for input/output
        For k = 1 To NTIES
            ' INCLIN is overwritten in radians further down, so this range check relies on the
            ' array still holding degrees when TIES runs.
            If INCLIN(k) >= 0 And INCLIN(k) < 180 Then
            Else
                VALUE = "Incline should be between 0 and 180 degree."
                MsgBox(VALUE)
                IEXIT = 1
                Exit Sub
            End If
            II = 0
            NAL = BN(k)
            ' With both coordinates given, INTSC2 finds the ground y at XTIE on boundary BN(k),
            ' and the load counts as touching only if YTIE is within TOL of it.
            If XTIE(k) <> 0 And YTIE(k) <> 0 Then INTSC2(BNDS(NAL, 1), BNDS(NAL, 2), BNDS(NAL, 3), BNDS(NAL, 4), 0, 0, 0, 0, XTIE(k), YINT, II)
            If II = 1 And Math.Abs(YTIE(k) - YINT) > TOL Then II = 0
            ' A zero XTIE is passed to INTSC3 together with YTIE, and a zero YTIE lets INTSC2
            ' write the boundary y at XTIE into YTIE.
            If XTIE(k) = 0 Then INTSC3(BNDS(NAL, 1), BNDS(NAL, 2), BNDS(NAL, 3), BNDS(NAL, 4), 0, 0, 0, 0, XTIE(k), YTIE(k), II)
            If YTIE(k) = 0 Then INTSC2(BNDS(NAL, 1), BNDS(NAL, 2), BNDS(NAL, 3), BNDS(NAL, 4), 0, 0, 0, 0, XTIE(k), YTIE(k), II)
            If II = 1 Then
            Else
                VALUE = "Concentrated load does not touch the ground"
                MsgBox(VALUE)
                IEXIT = 1
            End If
            ' Spacing must be at least 1 because TLOAD divides the load by it: a load of 100 over
            ' a spacing of 4 gives 25 per unit width.
            If SPACE(k) >= 1 Then
            Else
                VALUE = "Concentrated load spacing should be greater than 1"
                MsgBox(VALUE)
                IEXIT = 1
            End If
            If LENGTH(k) >= 0 Then
            Else
                VALUE = "Concentrated load should be drawn from the left to the right"
                MsgBox(VALUE)
                IEXIT = 1
            End If
            'convert total load to load per unit foot (meter)
            TLOAD(k) = PLOAD(k) / SPACE(k)

            'convert angle of inclination into radians
            INCLIN(k) = INCLIN(k) * RD

            ' A zero length has no end point, and XEND and YEND are left as they were.
            If LENGTH(k) = 0 Then GoTo 100
            ' The sine is subtracted, so for inclinations between 0 and 180 degrees the end lies
            ' below the start: length 10 at 30 degrees gives XEND = XTIE + 8.66 and YEND = YTIE -
            ' 5.
            XEND(k) = XTIE(k) + LENGTH(k) * Math.Cos(INCLIN(k))
            YEND(k) = YTIE(k) - LENGTH(k) * Math.Sin(INCLIN(k))
100:    Next k

        ' ITIES marks the loads as processed; it is set even when IEXIT was raised above.
        ITIES = 1
    End Sub
    ''' <summary>
    ''' Returns the y of the first LineInfo segment, among the first Control(0), whose x range
    ''' contains X, by linear interpolation. Example: segment (0,10)-(20,20) at X = 5 gives 12.5.
    ''' -99999 means no segment covers X.
    ''' </summary>
    Public Function InterceY(ByVal X As Single) As Single
        Dim A As Single
        Dim I As Int32
        Dim X1 As Single
        Dim Y1 As Single
        Dim X2 As Single
        Dim Y2 As Single
        InterceY = -99999
        For I = 0 To Control(0) - 1
            X1 = LineInfo(I, 1)
            Y1 = LineInfo(I, 2)
            X2 = LineInfo(I, 3)
            Y2 = LineInfo(I, 4)
            If X >= X1 And X <= X2 Then
                If X1 <> X2 Then
                    A = (Y2 - Y1) / (X2 - X1)
                    InterceY = A * (X - X1) + Y1
                    Exit For
                Else
                    ' A vertical segment gives -999999 but the loop goes on, so a later sloping
                    ' segment covering X replaces it.
                    InterceY = -999999
                End If
            End If
        Next I
    End Function
    ''' <summary>
    ''' Estimates the scatter of tan(phi) by sampling. It draws 1000 friction angles in degrees from
    ''' a normal distribution with mean MeanX and standard deviation MeanX × CVFi and takes the
    ''' tangent of each. The result is the square root of the tangents' sample coefficient of
    ''' variation times CVFi. A zero mean returns 0.
    ''' </summary>
    Public Function CoeffVariationTan(ByVal MeanX As Double, ByVal CVFi As Double) As Double
        Dim SumX2 As Double
        Dim solution As Double
        Dim Fi(1000) As Double
        Dim Norx_num As Double
        Dim i As Int32
        Dim SumX As Double
        Dim SDFi As Double
        If MeanX = 0 Then
            CoeffVariationTan = 0
        Else
            Norx_num = 3.14159265358979
            SumX = 0
            SDFi = MeanX * CVFi
            For i = 1 To 1000
                ' Box-Muller transform using two table values per sample, so each call consumes
                ' 2000 entries from Random; 0.017453292 converts degrees to radians.
                solution = SDFi * Math.Sqrt(-2 * Math.Log(Random())) * Math.Cos(2 * Norx_num * Random()) + MeanX
                solution = solution * 0.017453292
                Fi(i) = Math.Tan(solution)
                SumX = SumX + Fi(i)
            Next i
            SumX = SumX / 1000
            SumX2 = 0
            For i = 1 To 1000
                SumX2 = SumX2 + (Fi(i) - SumX) * (Fi(i) - SumX)
            Next i
            ' Dividing by 999 gives the sample standard deviation of the 1000 tangents.
            SumX2 = SumX2 / 999
            SumX2 = Math.Sqrt(SumX2)
            CoeffVariationTan = Math.Sqrt(SumX2 / SumX * CVFi)
        End If
    End Function
    ''' <summary>
    ''' Integrates the standard normal density from 0 to Z by the midpoint rule with 1000 steps,
    ''' giving about 0.3413 for Z = 1 and 0 for Z = 0. A negative Z makes the step negative, and so
    ''' the result is negative.
    ''' </summary>
    Public Function ProbalityFailure(ByVal Z As Double) As Double
        Dim OneOverSqrt2Pi As Double
        Dim interval As Double
        Dim sum As Double
        Dim Norx_num As Double
        Dim i As Int32
        Dim x1 As Double
        Dim fofx As Double
        Dim x2 As Double
        Dim xi As Double
        Norx_num = 3.14159265358979
        OneOverSqrt2Pi = 1 / Math.Sqrt(2 * Norx_num)
        interval = Z / 1000
        x1 = 0
        sum = 0
        For i = 1 To 1000
            x2 = x1 + interval
            xi = (x1 + x2) / 2
            fofx = Math.Exp(-0.5 * xi * xi)
            sum = sum + fofx * interval
            x1 = x2
        Next i
        ProbalityFailure = OneOverSqrt2Pi * sum
    End Function
    ''' <summary>
    ''' Finds A so that A raised to (X_E - X_S) equals (Y_E - Y_S) + 1: a rise of 3 over a run of 2
    ''' gives A = 4^(1/2) = 2. Success is false, and A is untouched, when the run is zero or the
    ''' rise plus one is zero.
    ''' </summary>
    Public Sub LogarithmicSpiralEquation(ByVal X_S As Single, ByVal Y_S As Single, ByVal X_E As Single, ByVal Y_E As Single, ByRef A As Single, ByRef Success As Boolean)
        Dim DeltaY As Single
        Dim DeltaX As Single
        Success = True
        DeltaX = X_E - X_S
        If DeltaX = 0 Then
            Success = False
        Else
            DeltaY = (Y_E - Y_S) + 1
            If DeltaY = 0 Then
                Success = False
            Else
                DeltaY = Math.Log(DeltaY)
                A = Math.Exp(DeltaY / DeltaX)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Samples the slope at the centres of 30 equal cells between the x limits typed in
    ''' frmRainfall. It writes one grid file per quantity into a fresh Data folder, plus one ri file
    ''' per rainfall period. Errors are skipped by On Error Resume Next.
    ''' </summary>
    Public Sub TRIGRS_FILES()
        Dim I As Int32
        Dim BETABAR1 As Single
        Dim FilePath1 As String
        Dim objWriter4 As System.IO.StreamWriter
        Dim NumberOf30MeterGrids As Int32
        Dim ZONEChartMatrix(31) As Single
        Dim FSmax(31) As Single
        Dim WaterZone(31) As Single
        Dim FSmin(31) As Single
        Dim XGrid, ydis, dissur As Single
        Dim IRatio As Int32
        Dim Seperation As Single
        Dim j, ksoil As Int32
        Dim jLayer1, jLayer2 As Int32
        ' ReDim clears both arrays, so every cell starts each call with zone 0, meaning
        ' unassigned.
        ReDim SoilZones(1, 31), SoilZone(5)
        Dim k, NP As Int32
        On Error Resume Next
        NumberOf30MeterGrids = 30
        X11CORNER = Val(frmRainfall.TextBox1.Text)
        Dim Xmax As Single = Val(frmRainfall.TextBox2.Text)
        ' Example: limits 0 and 60 give GRIDWIDTH 2, and the cells are sampled at x = 1, 3, ...,
        ' 59.
        GRIDWIDTH = (Xmax - X11CORNER) / NumberOf30MeterGrids
        Seperation = GRIDWIDTH * 0.5
        X(1) = X11CORNER
        Valuemax = 0
        'Calculate slope angle, 3 meters away from the toe, 3 meters away from the top
        'X(I) is the left corner
        For I = 2 To NumberOf30MeterGrids + 1
            X(I) = X(I - 1) + GRIDWIDTH
            XGrid = X(I - 1) + Seperation
            For NP = 1 To Control(0)
                INTSC2(BNDS(NP, 1), BNDS(NP, 2), BNDS(NP, 3), BNDS(NP, 4), 0, 0, 0, 0, XGrid, ydis, IRatio)
                'find the ground surface layer point, then find out it is on which line
                If IRatio = 1 Then GoTo 12
            Next NP
12:         BETA(I - 1) = Math.Atan((BNDS(NP, 2) - BNDS(NP, 4)) / (BNDS(NP, 1) - BNDS(NP, 3))) * 57.3
            ' Slope angle in degrees (57.3 per radian) of the ground segment that was hit;
            ' negative angles are set to 0.
            If (BETA(I - 1) < 0) Then BETA(I - 1) = 0
            SlopeY(I - 1) = ydis
            ' The soil id comes from LineInfo row NP - 1, one below the BNDS row that was hit.
            SoilZones(1, I - 1) = LineInfo(NP - 1, 5)
            ' Searches the Control-based index range for the first type-5 line under XGrid; its
            ' depth below ground becomes this cell's WaterZone value, and Valuemax keeps the
            ' largest.
            jLayer1 = Control(1) + Control(2) + Control(3) + Control(4)
            jLayer2 = Control(11) - Control(10) - Control(9) - Control(8) - Control(7) - Control(6)
            For NP = jLayer1 To jLayer2
                If LineInfo(NP, 0) = 5 Then
                    INTSC2(LineInfo(NP, 1), LineInfo(NP, 2), LineInfo(NP, 3), LineInfo(NP, 4), 0, 0, 0, 0, XGrid, dissur, IRatio)
                    If IRatio = 1 Then Exit For
                End If
            Next NP
            'Find Zmax on this slope
            WaterZone(I - 1) = ydis - dissur
            If (WaterZone(I - 1) > Valuemax) Then Valuemax = WaterZone(I - 1)
            'Find Depth to water table on this slopes
            jLayer1 = Control(1)
            'I don't think I need to search up to the last junk line
            jLayer2 = Control(11) - Control(10) - Control(9) - Control(8) - Control(7) - Control(6) - Control(3) - Control(4)
            For NP = jLayer1 To jLayer2
                If LineInfo(NP, 0) = 2 Then
                    INTSC2(LineInfo(NP, 1), LineInfo(NP, 2), LineInfo(NP, 3), LineInfo(NP, 4), 0, 0, 0, 0, XGrid, dissur, IRatio)
                    If IRatio = 1 Then Exit For
                End If
            Next NP
            ' Depth from ground to the first type-2 line found under XGrid. It is 0 when that line
            ' is above ground and never exceeds WaterZone. Example: ground 12, line at 9 and
            ' WaterZone 2 give 2.
            ZONEChartMatrix(I - 1) = ydis - dissur
            If dissur > ydis Then ZONEChartMatrix(I - 1) = 0
            If (ydis - dissur) > WaterZone(I - 1) Then ZONEChartMatrix(I - 1) = WaterZone(I - 1)
        Next I
        ' Old outputs and logs are removed relative to the current directory, then Data is
        ' recreated and made current, so every grid file below lands in Data until ChDir(VSPath)
        ' at the end.
        Directory.Delete("Data", True)
        File.Delete("TopoIndexLog.txt")
        'Use kill each time when restarting the Sub to clean the files out
        File.Delete("tpx_in.txt")
        File.Delete("tr_in.txt")
        File.Delete("TrigrsLog.txt")
        File.Delete("TrigrsLog-1.txt")

        Directory.CreateDirectory("Data")
        ChDir("Data")
        '***************************************************************
        '   Writing out files

        'Write out all the files

        objWriter4 = New IO.StreamWriter("dem.txt", False)
        ' Title_Writer closes the writer it is given.
        Title_Writer(objWriter4, X11CORNER, GRIDWIDTH, SlopeY)
        objWriter4.Close()

        objWriter4 = New IO.StreamWriter("directions.txt", False)
        'Slope direction is 90 degree  for all cells
        For I = 1 To 30
            FSmax(I) = 4
        Next I
        Title_Writer(objWriter4, X11CORNER, GRIDWIDTH, FSmax)
        objWriter4.Close()

        objWriter4 = New IO.StreamWriter("slope.txt", False)
        Title_Writer(objWriter4, X11CORNER, GRIDWIDTH, BETA)
        objWriter4.Close()

        'Find how many zones on this slope
        'Assume the minumu zone driver is 1 for everysoil depth

        zones = 1
        ' Numbers soil ids by first appearance along the slope: soils 3, 3, 5, 3 give zones 1, 1,
        ' 2, 1, with SoilZone(1) = 3 and SoilZone(2) = 5. zones ends one past the count and is
        ' decremented after zones.txt is written.
        For ksoil = 1 To 30
            If SoilZones(0, ksoil) = 0 Then
                SoilZones(0, ksoil) = zones
                j = SoilZones(1, ksoil)
                SoilZone(zones) = j         'This will probably accessed in the rainfall model form;
                zones = zones + 1
            End If
            For I = ksoil + 1 To 30
                If SoilZones(1, I) = j Then
                    If SoilZones(0, I) = 0 Then
                        SoilZones(0, I) = SoilZones(0, ksoil)
                    End If
                End If
            Next I
        Next ksoil
        'Assume all the soil properties have different number
        'Call out the soil zones
        For ksoil = 1 To 30
            FSmax(ksoil) = SoilZones(0, ksoil)
        Next ksoil
        objWriter4 = New IO.StreamWriter("zones.txt", False)
        Title_Writer(objWriter4, X11CORNER, GRIDWIDTH, FSmax)
        objWriter4.Close()
        zones = zones - 1

        objWriter4 = New IO.StreamWriter("zmax.txt", False)
        Title_Writer(objWriter4, X11CORNER, GRIDWIDTH, WaterZone)
        objWriter4.Close()

        objWriter4 = New IO.StreamWriter("depthwt.txt", False)
        Title_Writer(objWriter4, X11CORNER, GRIDWIDTH, ZONEChartMatrix)
        objWriter4.Close()

        For I = 1 To 30
            'seems trigrs requires depth to water table to be 0.1z
            'instead of zmax
            j = SoilZones(1, I)
            ' Each cell gets a tenth of SoilProp column 11 for its soil, negated where the depth
            ' written to depthwt.txt is 0; SoilProp rows start at 0, hence j - 1.
            If ZONEChartMatrix(I) = 0 Then
                FSmin(I) = -SoilProp(j - 1, 11) * 0.1
            Else
                FSmin(I) = SoilProp(j - 1, 11) * 0.1
            End If
        Next I
        objWriter4 = New IO.StreamWriter("rizero.txt", False)
        Title_Writer(objWriter4, X11CORNER, GRIDWIDTH, FSmin)
        objWriter4.Close()

        'Write out information by time
        ReDim precipitation(nper - 1, 1), ris(nper - 1)

        'begin with line 61 in intpt.DAT
        k = 60
        ' Addition holds three values per period starting at index 60: period 0 uses 60 to 62 and
        ' period 1 uses 63 to 65. The first value goes to column 1 and the second to column 0.
        For I = 0 To nper - 1
            precipitation(I, 0) = Addition(k + 1)
            precipitation(I, 1) = Addition(k)
            ris(I) = Addition(k + 2)
            k = k + 3
        Next I
        'Here assume a spatially constant Infiltration ratio

        For I = 1 To nper
            BETABAR1 = ris(I - 1)
            ' Each period writes a uniform grid to ri1.txt, ri2.txt and so on, with the ris value
            ' capped at 1.
            If BETABAR1 > 1 Then BETABAR1 = 1
            For k = 1 To 30
                FSmax(k) = BETABAR1
            Next k
            FilePath1 = "ri" & Trim(Str(I)) & ".txt"
            objWriter4 = New IO.StreamWriter(FilePath1, False)
            Title_Writer(objWriter4, X11CORNER, GRIDWIDTH, FSmax)
            objWriter4.Close()
        Next I

        ChDir(VSPath)
    End Sub
    ''' <summary>
    ''' Writes the control file, whose 24 lines alternate between a prompt and its answer. The file
    ''' is created in the directory that is current at call time, before ChDir(VSPath) runs. The row
    ''' and column counts 3 and 30 match the grids from Title_Writer, and the data paths point into
    ''' the Data folder that TRIGRS_FILES creates.
    ''' </summary>
    Public Sub tpx_in_Writer()
        Dim objWriter3 As System.IO.StreamWriter
        On Error Resume Next

        'Create tpx_in.txt to start entering information

        File.Delete("tpx_in.txt")
        objWriter3 = New IO.StreamWriter("tpx_in.txt", False)
        ChDir(VSPath)
        'Lines in tpx_in
        ' 1
        objWriter3.WriteLine("Name of project (up to 255 characters)")
        ' 2
        objWriter3.WriteLine("Visual Slope: Slope Stability Analysis for Rainfall")
        ' 3
        objWriter3.WriteLine("Rows, Columns, flow-direction numbering scheme (ESRI=1, TopoIndex=2)")
        ' 4
        objWriter3.WriteLine("3,     30,     2")
        ' 5
        objWriter3.WriteLine("Exponent, Number of iterations")
        Almiga = 25
        Niterations = 10
        ' CString(0) and CString(1) are set just before One_Line_String(1) produces the sixth line
        ' of the file.
        CString(0) = Val(Almiga)
        CString(1) = Val(Niterations)
        ' 6
        objWriter3.WriteLine(One_Line_String(1))
        ' 7
        objWriter3.WriteLine("Name of elevation grid file")
        ' 8
        objWriter3.WriteLine("data\dem.txt")
        ' 9
        objWriter3.WriteLine("Name of direction grid")
        ' 10
        objWriter3.WriteLine("data\directions.txt")
        ' 11
        objWriter3.WriteLine("Save listing of D8 downslope neighbor cells?  Enter T (.true.) or F (.false.)")
        ' 12
        objWriter3.WriteLine("T")
        ' 13
        objWriter3.WriteLine("Save grid of D8 downslope neighbor cells? Enter T (.true.) or F (.false.)")
        ' 14
        objWriter3.WriteLine("T")
        ' 15
        objWriter3.WriteLine("Save cell index number grid?  Enter T (.true.) or F (.false.)")
        ' 16
        objWriter3.WriteLine("T")
        ' 17
        objWriter3.WriteLine("Save list of cell number and corresponding index number? Enter T (.true.) or F (.false.)")
        ' 18
        objWriter3.WriteLine("T")
        ' 19
        objWriter3.WriteLine("Save flow-direction grid remapped from ESRI to TopoIndex? Enter T (.true.) or F (.false.)")
        ' 20
        objWriter3.WriteLine("T")
        ' 21
        objWriter3.WriteLine("Name of folder to store output?")
        ' 22
        objWriter3.WriteLine("data\")
        ' 23
        objWriter3.WriteLine("ID code for output files? (8 characters or less)")
        ' 24
        objWriter3.WriteLine("VSRain")
        'close tpx_in
        objWriter3.Close()
    End Sub
    ''' <summary>
    ''' Writes an ESRI ASCII grid. The six-line header gives 30 columns, 3 rows, the given x origin,
    ''' a y origin of minus one cell width and the cell size; the same row of C(1) to C(30) then
    ''' follows three times. It overwrites the shared CString entries 0 to 29 and closes the writer,
    ''' so callers cannot write after it.
    ''' </summary>
    Public Sub Title_Writer(ByVal objWriter As IO.StreamWriter, ByVal X11CORNER As Single, ByVal GRIDWIDTH As Single, ByVal C() As Single)
        'Can have title be written out in slope.bas
        'After obtaining the grid information

        CString(0) = "ncols"
        CString(1) = "30"
        objWriter.WriteLine(One_Line_String2(1))
        CString(0) = "nrows"
        CString(1) = "3"
        objWriter.WriteLine(One_Line_String2(1))
        CString(0) = "xllcorner"
        CString(1) = Str(X11CORNER)
        objWriter.WriteLine(One_Line_String2(1))
        CString(0) = "yllcorner"
        CString(1) = Str(-GRIDWIDTH)
        objWriter.WriteLine(One_Line_String2(1))
        CString(0) = "cellsize"
        CString(1) = Str(GRIDWIDTH)
        objWriter.WriteLine(One_Line_String2(1))
        objWriter.WriteLine("NODATA_value  -9999")
        Dim IW As Int32
        For IW = 1 To 3
            Dim IX As Int32
            For IX = 1 To 30
                CString(IX - 1) = C(IX)
            Next
            objWriter.WriteLine(One_Line_String2(29))
        Next IW
        objWriter.Close()
    End Sub

End Module
