' Orders and chains profile line segments kept in Templineinfo, then appends them to LineInfo at
' Nlineinfo and advances that counter; it also runs the new, save and save-as commands. In
' Templineinfo, column 0 holds a line type that is reset to 0 once a line is written, and columns
' 1–2 and 3–4 hold the x,y of a line's start and end. LineOrderPro2 reorders lines whose x-spans
' overlap before writing them, and LTORPro insertion-sorts a range of rows by one column.
' FindTopLine and FindTopLine2 start from the highest line of a type and walk connected lines to
' each side, so each chain is written left to right. The save routines call Arrange and
' FileSavePro, copy TempFilename to FileName, and update Saved, NeverSaved and the window title.
Partial Module Module1

    ''' <summary>
    ''' Lines NTL1 to NL1-2 are handled in order. A later line that shares part of line i's x-span
    ''' and should come before it is swapped into position i, and the checks restart. Once no swap
    ''' is needed, line i is appended to LineInfo and its type is cleared.
    ''' </summary>
    Sub LineOrderPro2()
        ' Ensures the slopes of all the lines go from bottom left to top right
        ' And sorts the lines order from right to left for the purpose of easy searching. 
        Dim LineNum, i, j, k, sortcheck As Integer
        Dim Slope, Slope2, x1, x2, x3, x4 As Single
        Dim y3, y4 As Single
        Dim MinX, MaxX As Single
        Dim tempv(5) As Single
        ' Nothing is reordered or written to LineInfo unless AutoConnect is set.
        If AutoConnect = False Then Exit Sub
        LineNum = 0
        For i = NTL1 To NL1 - 2
            j = i + 1
SwitchCheck:
            ' LineNum counts every arrival here, from the outer loop and from each restart after a
            ' swap. After 10000 in total the sub stops and leaves LineInfo partly filled.
            LineNum = LineNum + 1
            If LineNum > 10000 Then
                MsgBox("Please check the profile.")
                Exit Sub
            End If

            ' Find the sorting range 
            MinX = Templineinfo(i, 1)
            MaxX = Templineinfo(i, 3)
            sortcheck = 0

            ' The sorting sould be conducted before the lines are confirmed 
            For k = j To NL1 - 1
                x3 = Templineinfo(k, 1)
                x4 = Templineinfo(k, 3)
                ' A later line whose x-span misses line i's span is not compared.
                If x4 < MinX Or x3 > MaxX Then GoTo skipsort

                x1 = MinX - MaxX
                x2 = x3 - x4
                ' Each line is written as y = slope·x + intercept, and y3 and y4 hold the
                ' intercepts of lines i and k.
                Slope = (Templineinfo(i, 2) - Templineinfo(i, 4)) / x1
                Slope2 = (Templineinfo(k, 2) - Templineinfo(k, 4)) / x2
                y3 = Templineinfo(i, 2) - Slope * Templineinfo(i, 1)
                y4 = Templineinfo(k, 2) - Slope2 * Templineinfo(k, 1)

                ' When the lines are parallel, the larger intercept lies above, and a higher line
                ' k is moved ahead of line i.
                If Slope = Slope2 Then
                    If y3 < y4 Then
                        ' All six columns are swapped, and the jump back rechecks the new line i
                        ' against every later line, including the old line i, which now sits at k.
                        For m = 0 To 5
                            tempv(m) = Templineinfo(i, m)
                            Templineinfo(i, m) = Templineinfo(k, m)
                            Templineinfo(k, m) = tempv(m)
                        Next
                        sortcheck = 1
                        GoTo SwitchCheck
                    End If
                Else
                    Dim b, c, d As Single
                    ' b is the x where the two lines cross. c and d widen it by 0.05 each way, so
                    ' lines that only meet near an end still count as being on one side.
                    b = (y3 - y4) / (Slope2 - Slope)
                    d = b + 0.05
                    c = b - 0.05
                    ' Right of the crossing the steeper line is higher, and left of it the flatter
                    ' one is. Line i keeps its place when the shared span starts or ends on the
                    ' side where i is above. For example, i from (6,6) to (10,10) and k from (0,5)
                    ' to (10,5) cross at b=5; MinX=6 exceeds c=4.95 and i is steeper, so no swap
                    ' happens.
                    If x3 > c And Slope > Slope2 Or x4 < d And Slope2 > Slope Or MinX > c And Slope > Slope2 Or MaxX < d And Slope2 > Slope Then
                    Else
                        For m = 0 To 5
                            tempv(m) = Templineinfo(i, m)
                            Templineinfo(i, m) = Templineinfo(k, m)
                            Templineinfo(k, m) = tempv(m)
                        Next
                        sortcheck = 1
                        GoTo SwitchCheck
                    End If
                End If
skipsort:
            Next

            ' No later overlapping line needs to come first, so line i is final; it is written and
            ' its type is cleared.
            For k = 0 To 5
                LineInfo(Nlineinfo, k) = Templineinfo(i, k)
            Next
            Nlineinfo = Nlineinfo + 1
            Templineinfo(i, 0) = 0
        Next
        ' The last line has nothing after it to compare, so it is appended as it is, even when the
        ' loop above did not run.
        For k = 0 To 5
            LineInfo(Nlineinfo, k) = Templineinfo(NL1 - 1, k)
        Next
        Nlineinfo = Nlineinfo + 1
        Templineinfo(NL1 - 1, 0) = 0
    End Sub
    ''' <summary>
    ''' Repeats until no line of type LT remains between LN1 and LN2. Each pass picks a top line,
    ''' follows connected lines to its right and left, and writes that chain. Clearing each written
    ''' line's type lets the next pass start from the lines that remain.
    ''' </summary>
    Sub FindTopLine(ByVal LT As Integer, ByVal LN1 As Integer, ByVal LN2 As Integer)
        Dim i, j, k, m, n, array7(20), x(100), y(100), LoopTime As Integer
        Dim y1, y2, y3, y4, Distance, Slope, Aslope, ySlope As Single
        LoopTime = 0
        ' An empty range returns at once.
        If LN1 > LN2 Then Exit Sub

LoopStart:
        LoopTime = LoopTime + 1

        For m = LN1 To LN2
            ' When no line of type LT is left, the sub ends here; this is the only exit from the
            ' LoopStart loop.
            If Templineinfo(m, 0) = LT Then i = m : GoTo findp
        Next m
        Exit Sub
findp:

        If LT <> 1 Then
            ' For types other than 1, the start is the line with the highest mean y (columns 2 and
            ' 4); Slope holds that mean despite its name.
            Slope = (Templineinfo(m, 2) + Templineinfo(m, 4)) / 2
            For j = LN1 To LN2
                If j <> m And Templineinfo(j, 0) = LT Then
                    Aslope = (Templineinfo(j, 2) + Templineinfo(j, 4)) / 2
                    If Aslope > Slope Then
                        Slope = Aslope
                        i = j
                        ' Setting j to LN1-1 makes Next j restart the scan at LN1 each time a
                        ' higher line is found.
                        j = LN1 - 1
                    End If
                End If
            Next j
        Else
            ' For type 1, Interc10 is taken for each other type-1 line at the current line's mean
            ' x. A line replaces the current one when that value is above the current mean y and
            ' is not 9999999, and then the scan restarts from LN1.
            Slope = (Templineinfo(i, 2) + Templineinfo(i, 4)) / 2
            ySlope = (Templineinfo(i, 1) + Templineinfo(i, 3)) / 2
            For j = LN1 To LN2
                If j <> i And Templineinfo(j, 0) = 1 Then
                    If Slope < Interc10(j, ySlope) And Interc10(j, ySlope) <> 9999999 Then
                        i = j
                        j = LN1 - 1
                        Slope = (Templineinfo(i, 2) + Templineinfo(i, 4)) / 2
                        ySlope = (Templineinfo(i, 1) + Templineinfo(i, 3)) / 2
                    End If
                End If
            Next j
        End If

        '---------------------------Top Line on the Right--------------------------------------
        k = i
        ' NRight stays -1 when nothing continues to the right.
        NRight = -1
        j = 1
        Do
            For n = 0 To 20
                array7(n) = 0
            Next n
            j = 0
            For m = LN1 To LN2
                If Templineinfo(m, 0) = LT And m <> k Then
                    ' A vertical line (equal x values) may join by either end. When its end point
                    ' matches, its two y values are swapped in Templineinfo so its start sits at
                    ' the joint.
                    If Templineinfo(m, 1) = Templineinfo(m, 3) Then
                        If Math.Abs(Templineinfo(k, 3) - Templineinfo(m, 1)) < Tol And Math.Abs(Templineinfo(k, 4) - Templineinfo(m, 2)) < Tol Then
                            array7(j) = m
                            j = j + 1
                        End If
                        If Math.Abs(Templineinfo(k, 3) - Templineinfo(m, 3)) < Tol And Math.Abs(Templineinfo(k, 4) - Templineinfo(m, 4)) < Tol Then
                            array7(j) = m
                            j = j + 1
                            Dim temp As Single
                            temp = Templineinfo(m, 4)
                            Templineinfo(m, 4) = Templineinfo(m, 2)
                            Templineinfo(m, 2) = temp
                        End If
                    Else
                        ' Other lines join only when their start lies within Tol of the current
                        ' line's end, in both x and y.
                        If Math.Abs(Templineinfo(k, 3) - Templineinfo(m, 1)) < Tol And Math.Abs(Templineinfo(k, 4) - Templineinfo(m, 2)) < Tol Then
                            array7(j) = m
                            j = j + 1
                        End If
                    End If
                End If
            Next m
            If j > 0 Then
                NRight = NRight + 1
                k = array7(0)
                ' The steepest candidate continues the chain, and ties go to the later one. A
                ' vertical line's slope is its rise times 1000000000, so an upward vertical line
                ' beats any sloped line.
                Distance = -1000000000.0!
                For n = 0 To j - 1
                    m = array7(n)
                    y1 = Templineinfo(m, 1)
                    y2 = Templineinfo(m, 2)
                    y3 = Templineinfo(m, 3)
                    y4 = Templineinfo(m, 4)
                    If y3 - y1 <> 0 Then
                        Slope = (y4 - y2) / (y3 - y1)
                    Else
                        Slope = (y4 - y2) * 1000000000.0!
                    End If
                    If Slope >= Distance Then Distance = Slope : k = array7(n)
                Next n
                ' x() keeps the right chain in walking order, and the chosen line becomes k. The
                ' walk stops when no line meets k's end.
                x(NRight) = k
            End If
        Loop Until j = 0

        '-----------------------------Top Line on the left------------------------------------
        k = i
        ' The left walk mirrors the right one: candidates end where the current line starts, the
        ' smallest slope wins (ties go to the later candidate), and indexes go into y().
        NLeft = -1
        j = 1
        Do
            For n = 0 To 20
                array7(n) = 0
            Next n
            j = 0
            For m = LN1 To LN2
                If Templineinfo(m, 0) = LT And m <> k Then
                    If Templineinfo(m, 1) = Templineinfo(m, 3) Then
                        If Math.Abs(Templineinfo(k, 1) - Templineinfo(m, 3)) < Tol And Math.Abs(Templineinfo(k, 2) - Templineinfo(m, 4)) < Tol Then
                            array7(j) = m
                            j = j + 1
                        End If
                        If Math.Abs(Templineinfo(k, 1) - Templineinfo(m, 1)) < Tol And Math.Abs(Templineinfo(k, 2) - Templineinfo(m, 2)) < Tol Then
                            array7(j) = m
                            j = j + 1
                            Dim temp As Single
                            temp = Templineinfo(m, 4)
                            Templineinfo(m, 4) = Templineinfo(m, 2)
                            Templineinfo(m, 2) = temp
                        End If
                    Else
                        If Math.Abs(Templineinfo(k, 1) - Templineinfo(m, 3)) < Tol And Math.Abs(Templineinfo(k, 2) - Templineinfo(m, 4)) < Tol Then
                            array7(j) = m
                            j = j + 1
                        End If
                    End If
                End If
            Next m
            If j > 0 Then
                NLeft = NLeft + 1
                k = array7(0)
                Distance = 1000000000.0!
                For n = 0 To j - 1
                    m = array7(n)
                    y1 = Templineinfo(m, 1)
                    y2 = Templineinfo(m, 2)
                    y3 = Templineinfo(m, 3)
                    y4 = Templineinfo(m, 4)
                    If y3 - y1 <> 0 Then
                        Slope = (y4 - y2) / (y3 - y1)
                    Else
                        Slope = (y4 - y2) * 100000000.0!
                    End If
                    If Slope <= Distance Then Distance = Slope : k = array7(n)
                Next n
                y(NLeft) = k
            End If
        Loop Until j = 0

        ' Lines are written as the left chain reversed, then the top line, then the right chain,
        ' so the chain reads left to right; seven columns are copied per line.
        For m = NLeft To 0 Step -1
            For n = 0 To 6
                LineInfo(Nlineinfo, n) = Templineinfo(y(m), n)
            Next n
            Nlineinfo = Nlineinfo + 1
            Templineinfo(y(m), 0) = 0
        Next m

        For n = 0 To 6
            LineInfo(Nlineinfo, n) = Templineinfo(i, n)
        Next n
        Nlineinfo = Nlineinfo + 1
        Templineinfo(i, 0) = 0
        For m = 0 To NRight
            For n = 0 To 6
                LineInfo(Nlineinfo, n) = Templineinfo(x(m), n)
            Next n
            Nlineinfo = Nlineinfo + 1
            Templineinfo(x(m), 0) = 0
        Next m
        ' On the first type-1 pass, Control(0) records where LineInfo stands after that chain.
        If LT = 1 And LoopTime = 1 Then Control(0) = Nlineinfo
        ' For type 2, NWaterPoints gets this chain's line count, (NLeft+1)+1+(NRight+1). For
        ' example, one line on each side gives 0+0+3=3. NWater holds the zero-based pass number.
        If LT = 2 Then NWaterPoints(LoopTime - 1) = NLeft + NRight + 3 : NWater = LoopTime - 1
        ' Goes back to build the next chain from the lines still marked LT.
        GoTo LoopStart
    End Sub
    ''' <summary>
    ''' Builds a single chain from the highest line of type LT. Continuations are chosen by
    ''' direction angle, and lines that join backwards are reversed so each written line runs along
    ''' the chain. Six columns are copied per line.
    ''' </summary>
    Sub FindTopLine2(ByVal LT As Integer, ByVal LN1 As Integer, ByVal LN2 As Integer)
        Dim i, j, k, m, n, right(20, 1), x(100), y(100), LeftRecto As Integer
        Dim y1, Distance, Slope, Aslope As Single
        Dim Bslope, Cslope As Single
        Dim x1, XP, YP As Single
        If LN1 > LN2 Then Exit Sub
        For m = LN1 To LN2
            If Templineinfo(m, 0) = LT Then i = m : GoTo findp
        Next m
        Exit Sub
findp:
        ' The start is the line with the highest mean y, found as in FindTopLine.
        Slope = (Templineinfo(m, 2) + Templineinfo(m, 4)) / 2
        For j = LN1 To LN2
            If j <> m And Templineinfo(j, 0) = LT Then
                Aslope = (Templineinfo(j, 2) + Templineinfo(j, 4)) / 2
                If Aslope > Slope Then
                    Slope = Aslope
                    i = j
                    j = LN1 - 1
                End If
            End If
        Next j

        '----------------------------Top Line on the Right------------------------------------
        k = i
        NRight = -1
        j = 1
        Do
            ' Bslope is the angle of the vector from the current line's end back to its start;
            ' negative results get 6.28 added, which gives the range 0 to 6.28.
            XP = Templineinfo(k, 1) - Templineinfo(k, 3)
            YP = Templineinfo(k, 2) - Templineinfo(k, 4)
            Bslope = Math.Atan2(YP, XP)
            If Bslope < 0 Then Bslope = Bslope + 6.28
            For m = 0 To 20
                right(m, 0) = 0
                right(m, 1) = 0
            Next m
            j = 0
            For m = LN1 To LN2
                If Templineinfo(m, 0) = LT And m <> k Then

                    ' right(j,1) is 1 when a candidate's start meets the current end and 2 when
                    ' its end does; a line whose two ends both match is listed twice.
                    If Math.Abs(Templineinfo(k, 3) - Templineinfo(m, 1)) < Tol And Math.Abs(Templineinfo(k, 4) - Templineinfo(m, 2)) < Tol Then right(j, 0) = m : right(j, 1) = 1 : j = j + 1
                    If Math.Abs(Templineinfo(k, 3) - Templineinfo(m, 3)) < Tol And Math.Abs(Templineinfo(k, 4) - Templineinfo(m, 4)) < Tol Then right(j, 0) = m : right(j, 1) = 2 : j = j + 1
                End If
            Next m
            If j > 0 Then
                NRight = NRight + 1
                k = right(0, 0)
                Distance = 1000000000.0!
                For n = 0 To j - 1
                    m = right(n, 0)
                    x1 = Templineinfo(m, 1) - Templineinfo(m, 3)
                    y1 = Templineinfo(m, 2) - Templineinfo(m, 4)
                    ' A backward candidate's vector is negated, so its angle is taken as if the
                    ' line were already turned around.
                    If right(n, 1) = 2 Then x1 = -x1 : y1 = -y1
                    Cslope = Math.Atan2(y1, x1)
                    If Cslope < 0 Then Cslope = Cslope + 6.28
                    ' The smallest Bslope minus Cslope wins. On this side the difference is not
                    ' wrapped, so it can be negative.
                    Cslope = Bslope - Cslope
                    If Cslope < Distance Then Distance = Cslope : k = right(n, 0) : LeftRecto = right(n, 1)
                Next n
                x(NRight) = k
                ' A backward winner has its start and end swapped so its start sits at the joint
                ' for the next step.
                If LeftRecto = 2 Then x1 = Templineinfo(k, 3) : y1 = Templineinfo(k, 4) : Templineinfo(k, 3) = Templineinfo(k, 1) : Templineinfo(k, 4) = Templineinfo(k, 2) : Templineinfo(k, 1) = x1 : Templineinfo(k, 2) = y1
            End If
        Loop Until j = 0

        '---------------------------------Top Line on the left ------------------------------------
        k = i
        NLeft = -1
        j = 1
        Do
            ' On the left, the reference vector runs from start to end, and candidates meet the
            ' current start by their end (type 1) or by their start (type 2).
            XP = Templineinfo(k, 3) - Templineinfo(k, 1)
            YP = Templineinfo(k, 4) - Templineinfo(k, 2)
            Bslope = Math.Atan2(YP, XP)
            If Bslope < 0 Then Bslope = Bslope + 6.28
            For m = 0 To 20
                right(m, 0) = 0
                right(m, 1) = 0
            Next m
            j = 0
            For m = LN1 To LN2
                If Templineinfo(m, 0) = LT And m <> k Then

                    If Math.Abs(Templineinfo(k, 1) - Templineinfo(m, 3)) < Tol And Math.Abs(Templineinfo(k, 2) - Templineinfo(m, 4)) < Tol Then right(j, 0) = m : right(j, 1) = 1 : j = j + 1
                    If Math.Abs(Templineinfo(k, 1) - Templineinfo(m, 1)) < Tol And Math.Abs(Templineinfo(k, 2) - Templineinfo(m, 2)) < Tol Then right(j, 0) = m : right(j, 1) = 2 : j = j + 1
                End If
            Next m
            If j > 0 Then
                NLeft = NLeft + 1
                k = right(0, 0)
                Distance = 1000000000.0!
                For n = 0 To j - 1
                    m = right(n, 0)
                    x1 = Templineinfo(m, 1) - Templineinfo(m, 3)
                    y1 = Templineinfo(m, 2) - Templineinfo(m, 4)
                    If right(n, 1) = 2 Then x1 = -x1 : y1 = -y1
                    Cslope = Math.Atan2(y1, x1)
                    If Cslope < 0 Then Cslope = Cslope + 6.28
                    ' The difference is wrapped into 0 to 6.28 and the smallest wins. For example,
                    ' Bslope 0.5 and Cslope 0.3 give -0.2, which wraps to 6.08.
                    Cslope = Cslope - Bslope
                    If Cslope < 0 Then Cslope = Cslope + 6.28
                    If Cslope < Distance Then Distance = Cslope : k = right(n, 0) : LeftRecto = right(n, 1)
                Next n
                y(NLeft) = k
                ' A backward left winner is flipped so its end sits at the joint.
                If LeftRecto = 2 Then x1 = Templineinfo(k, 3) : y1 = Templineinfo(k, 4) : Templineinfo(k, 3) = Templineinfo(k, 1) : Templineinfo(k, 4) = Templineinfo(k, 2) : Templineinfo(k, 1) = x1 : Templineinfo(k, 2) = y1
            End If
        Loop Until j = 0

        ' Writes the left chain reversed, then the top line, then the right chain, and clears the
        ' type of each written line.
        For m = NLeft To 0 Step -1
            For n = 0 To 5
                LineInfo(Nlineinfo, n) = Templineinfo(y(m), n)
            Next n
            Nlineinfo = Nlineinfo + 1
            Templineinfo(y(m), 0) = 0
        Next m
        For n = 0 To 5
            LineInfo(Nlineinfo, n) = Templineinfo(i, n)
        Next n
        Nlineinfo = Nlineinfo + 1
        Templineinfo(i, 0) = 0
        For m = 0 To NRight
            For n = 0 To 5
                LineInfo(Nlineinfo, n) = Templineinfo(x(m), n)
            Next n
            Nlineinfo = Nlineinfo + 1
            Templineinfo(x(m), 0) = 0
        Next m
    End Sub
    ''' <summary>
    ''' Insertion-sorts rows L1 to L2 of Templineinfo in ascending order of column L3, moving all
    ''' six columns of each row. The strict &lt; keeps rows with equal keys in their existing order.
    ''' </summary>
    Sub LTORPro(ByVal L1 As Integer, ByVal L2 As Integer, ByVal L3 As Integer)
        Dim i, j, k, m As Integer
        Dim tempin(5) As Single
        For i = L1 + 1 To L2
            For k = 0 To 5
                tempin(k) = Templineinfo(i, k)
            Next k
            ' Rows with larger keys shift down one place until a row whose key is not above the
            ' held row is reached.
            For j = i - 1 To L1 Step -1
                If tempin(L3) < Templineinfo(j, L3) Then
                    For m = 0 To 5
                        Templineinfo(j + 1, m) = Templineinfo(j, m)
                    Next m
                Else
                    GoTo shift
                End If
            Next j

' When the scan passes L1 without jumping, j ends at L1-1, so the row lands at L1. For example,
' keys 5,3 become 3,5.
shift:      For m = 0 To 5
                Templineinfo(j + 1, m) = tempin(m)
            Next m
        Next i
    End Sub
    ''' <summary>
    ''' Starts a new project once pending changes are dealt with.
    ''' </summary>
    Sub OpenNewPro()
        Dim intResponse As Integer

        If Saved = False Then
            ' Style 3 gives Yes, No and Cancel buttons. Cancel keeps the current project, Yes
            ' saves it first, and No drops the changes.
            intResponse = MsgBox("Do you want to save the change？", 3, "New")
            Select Case intResponse
                Case vbCancel
                    Exit Sub
                Case vbYes
                    SaveFilePro()
            End Select
        End If
        ' An error from here on skips the remaining setup steps without a message.
        On Error GoTo nophaseplane
        ' A new project has no file yet, so the next save goes through SaveFileAsPro.
        NeverSaved = True
        Initialization()
        Setting.ShowDialog()
        LineType = 1
        VSMain.PanelP.Cursor = System.Windows.Forms.Cursors.WaitCursor
        VSMain.Label4.Text = "Line"
nophaseplane:
        On Error GoTo 0
    End Sub
    Sub SaveFilePro()
        ' Any error ends the save with Saved left as it was, and a message is shown when the file
        ' is missing.
        On Error GoTo savepasswrong
        ' Key_Reader and Key_Assign run on every save, including the Save As path.
        Call Key_Reader()
        Call Key_Assign()
        ' Save As asks for a target and runs its own Arrange and FileSavePro.
        If NeverSaved = True Then SaveFileAsPro() : Exit Sub

        Arrange()
        FileSavePro()
        ' An error after this delete leaves no file, which is the case the handler reports. An
        ' error before it leaves the old file and ends silently.
        System.IO.File.Delete(FileName)
        System.IO.File.Copy(TempFilename, FileName)
        Saved = True
        NeverSaved = False
        ' Str$ puts a leading space before a non-negative number, so the title has a space after
        ' the first dash.
        VSMain.Text = ProgramName & "-" & Str$(iVersion) & "-" & FileName
        StoreFileName()
        UndoInitial()
        Exit Sub
savepasswrong:
        If Not System.IO.File.Exists(FileName) Then MsgBox("The file could not be saved.")
    End Sub
    ''' <summary>
    ''' Asks for a report path, stores it in FileName and deletes any file already there, ignoring a
    ''' failed delete. FileName keeps the report path afterwards.
    ''' </summary>
    Sub SaveFileAsPro2()
        Dim response As Integer

        VSMain.SaveFD.InitialDirectory = "C:\VisualSlope"
        VSMain.SaveFD.Title = "Save Visual Slope Report"
        VSMain.SaveFD.Filter = "Report File (*.*)|*.*"
        response = VSMain.SaveFD.ShowDialog
        ' ShowDialog returns a DialogResult whose Cancel value equals vbCancel, 2.
        If response = vbCancel Then Exit Sub
        FileName = VSMain.SaveFD.FileName

        Try
            System.IO.File.Delete(FileName)
        Catch ex As Exception
        End Try

    End Sub
    ''' <summary>
    ''' Works on the module's FileName: it drops the last four characters and any folder part, so
    ''' C:\Visual Slope\dam.slp gives dam. FileName needs at least four characters, or Substring
    ''' throws.
    ''' </summary>
    Function FileNameShort(ByVal T As String) As String
        Dim Ldot, Lname As Integer
        Dim Fname, Shortname As String

        Fname = FileName.Substring(0, FileName.Length - 4)
        Lname = Fname.Length

        Ldot = Fname.LastIndexOf("\")

        ' With no backslash, the trimmed name is returned whole.
        If Ldot = -1 Then Return Fname
        Shortname = Fname.Remove(0, Ldot + 1)
        Return Shortname
    End Function
    ''' <summary>
    ''' Arrange and FileSavePro run before the dialog opens, so they run even if the user cancels.
    ''' The chosen path then receives a copy of TempFilename, and the project is marked saved.
    ''' </summary>
    Sub SaveFileAsPro()
        Dim filter(3) As String
        Dim i, response As Integer

        Arrange()
        FileSavePro()

        VSMain.SaveFD.InitialDirectory = "C:\Visual Slope"
        VSMain.SaveFD.Title = "Save Visual Slope File"
        ' FileType 1 to 3 picks the filter; any other value leaves the dialog's previous filter.
        Select Case FileType
            Case 1
                VSMain.SaveFD.Filter = "Visual Slope File (*.slp)|*.slp"
            Case 2
                VSMain.SaveFD.Filter = "STABL File (*.*)|*.*"
            Case 3
                VSMain.SaveFD.Filter = "DXF File (*.DXF)|*.DXF"
        End Select

        ' The dialog suggests the current short name unless FileName is "VS5PF.dll".
        If FileName <> "VS5PF.dll" Then VSMain.SaveFD.FileName = FileNameShort(FileName)
        response = VSMain.SaveFD.ShowDialog
        ' Cancel leaves FileName, Saved and NeverSaved unchanged.
        If response = vbCancel Then Exit Sub
        FileName = VSMain.SaveFD.FileName

        ' File.Copy does not overwrite, so any existing file is deleted first, and a failed delete
        ' ends the save with a message.
        Try
            System.IO.File.Delete(FileName)
        Catch ex As Exception
            MsgBox("The file could not be saved.")
            Exit Sub
        End Try
        ' Saved and NeverSaved change only after the copy succeeds; a Copy error here is not
        ' caught in this sub.
        System.IO.File.Copy(TempFilename, FileName)
        Saved = True
        NeverSaved = False
        VSMain.Text = ProgramName & "-" & Str$(iVersion) & "-" & FileName
        StoreFileName()
        UndoInitial()
    End Sub
End Module
