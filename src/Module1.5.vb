' Rebuilds the shared line table after edits and redraws it. Arrange and Arrange4 regroup the rows
' of LineInfo by the type code in column 0, passing them through the scratch table Templineinfo;
' they refresh the per-type counts in Control and Control2, compact FreezeInfo and, in Arrange,
' LabelInfo. Arrange2 copies the lines into the Temp arrays and skews the copies slightly when one
' of the first Control(0) lines has little or no rightward run, leaving LineInfo unchanged.
' ReLineDefine turns a type code into the pen of the matching GeoLine shape, and the remaining
' routines show or hide fixed sets of shapes or drop a point marker onto a type-1 line. All of
' them work on module-level arrays that Redrawing and the other draw routines read, so counts and
' rows are rebuilt before those are called.
Imports System.Drawing.Drawing2D
Imports Microsoft.VisualBasic.PowerPacks
Partial Module Module1

    '9 pier center x,10 piery ,11:theta,12:R,13:left preload,14:right preload,15:left condition,16:right condition,17:original

    Public Sub Arrange2()  'Arrange the lines for failure surface test
        ' Copies the current lines and Circular values into Templineinfo and TempCircular. When
        ' any of the first Control(0) lines ends no more than Tol to the right of where it starts,
        ' every copied point is skewed by factor 0.005 around (X0, Y0); LineInfo and Circular
        ' themselves are never written.
        Dim i, j As Integer
        Dim kx, ky, l, m As Single
        Dim XX1, XX2, YY1, YY2, sx, sy As Single
        Dim xx, yy, ax, ay, az, factor As Single
        ' With AutoConnect off nothing is copied, so the Temp arrays keep whatever they held
        ' before the call.
        If AutoConnect = False Then
            Exit Sub
        End If
        factor = 0.005
        YY2 = Y0
        XX2 = X0
        Flag2 = False
        On Error GoTo x0

        ' Only rows 0 to LineNumber-1 are copied, columns 0 to 6; later rows keep their old Temp
        ' contents.
        For i = 0 To LineNumber - 1
            For j = 0 To 6
                Templineinfo(i, j) = LineInfo(i, j)
            Next j
        Next i
        For i = 0 To 4
            TempCircular(i) = Circular(i)
        Next i

        ' Flag2 is module-level and stays set after the call, recording whether the shift below
        ' was applied.
        For i = 0 To Control(0) - 1
            If Templineinfo(i, 3) - Templineinfo(i, 1) < Tol Then
                Flag2 = True
                Exit For
            End If
        Next i
        If Flag2 = True Then
            For j = 0 To LineNumber - 1
                ' The original ends are read into locals first, so both shifts of an end use
                ' unshifted values. The x shift grows with height above Y0 and the y shift with
                ' distance from X0. Example: an end at (X0+100, Y0+200) gets kx = 200*0.005 = 1
                ' and ky = 100*0.005 = 0.5, moving it to (X0+101, Y0+200.5).
                XX1 = Templineinfo(j, 1)      'original line
                XX2 = Templineinfo(j, 3)
                YY1 = Templineinfo(j, 2)
                YY2 = Templineinfo(j, 4)
                ay = YY1 - Y0
                kx = ay * factor
                az = XX1 - X0
                ky = az * factor
                Templineinfo(j, 1) = Templineinfo(j, 1) + kx
                Templineinfo(j, 2) = Templineinfo(j, 2) + ky
                ay = YY2 - Y0
                kx = ay * factor
                az = XX2 - X0
                ky = az * factor
                Templineinfo(j, 3) = Templineinfo(j, 3) + kx
                Templineinfo(j, 4) = Templineinfo(j, 4) + ky
            Next j
            ' Only the first four TempCircular entries move, each by (Addition(11+i) - Y0) *
            ' 0.005; TempCircular(4) keeps its copied value.
            For i = 0 To 3
                ay = Addition(11 + i) - Y0
                kx = ay * factor
                TempCircular(i) = TempCircular(i) + kx
            Next i
        End If
x0:
        Resume Next
    End Sub
    ''' <summary>
    ''' Rebuilds LineInfo with rows grouped by type code: types 1 to 10 in ascending order, then 26,
    ''' 27, 28, 29, 30 and 34, each group keeping its old relative order. z is the running output
    ''' row, so the groups are packed from row 0 with no gaps.
    ''' </summary>
    Public Sub Arrange()
        Dim i, j, m, k, n, z, w As Integer
        Dim Info(100, 4) As Single
        On Error GoTo x0

        ' Trial is called while LineInfo still holds the unsorted rows.
        If TrialOn = True Then
            Call Trial()
        End If
        Call Clear()

        ' All 301 rows are zeroed, so nothing from an earlier call is left among the regrouped
        ' rows.
        For j = 0 To 300     'Clear infomation of all lines
            For i = 0 To 6
                Templineinfo(j, i) = 0
            Next i
        Next j

        z = 0
        For i = 0 To 10 'NO.#Line
            Control(i) = 0
        Next i
        ' Control(n) ends as the count of type-n lines. Control(0) is reset to 0 above and is not
        ' recounted here.
        For n = 1 To 10
            For j = 0 To 300
                If LineInfo(j, 0) = n Then
                    Control(n) = Control(n) + 1
                    For i = 0 To 6
                        Templineinfo(z, i) = LineInfo(j, i)
                    Next i
                    z = z + 1
                End If
            Next j
        Next n

        ' The other types keep their counts at fixed Control2 slots: 26 in 16, 27 in 17, 28 in 19,
        ' 29 in 20, 30 in 18 and 34 in 22.
        Control2(16) = 0 'No.# line
        For j = 0 To 300
            If LineInfo(j, 0) = 26 Then
                Control2(16) = Control2(16) + 1
                For i = 0 To 6
                    Templineinfo(z, i) = LineInfo(j, i)
                Next i
                z = z + 1
            End If
        Next j

        Control2(17) = 0 'No. # line
        For j = 0 To 300
            If LineInfo(j, 0) = 27 Then
                Control2(17) = Control2(17) + 1
                For i = 0 To 6
                    Templineinfo(z, i) = LineInfo(j, i)
                Next i
                z = z + 1
            End If
        Next j

        Control2(19) = 0 'No. # line dash line
        For j = 0 To 300
            If LineInfo(j, 0) = 28 Then
                Control2(19) = Control2(19) + 1
                ' Each type-28 line gets its 1-based ordinal among type-28 lines in column 5
                ' before the copy, so the new number travels into Templineinfo. Arrange4 does not
                ' renumber.
                LineInfo(j, 5) = Control2(19)  'Record number
                For i = 0 To 6
                    Templineinfo(z, i) = LineInfo(j, i)
                Next i
                z = z + 1
            End If
        Next j

        Control2(20) = 0 'Joint 29
        For j = 0 To 300
            If LineInfo(j, 0) = 29 Then
                Control2(20) = Control2(20) + 1
                For i = 0 To 6
                    Templineinfo(z, i) = LineInfo(j, i)
                Next i
                z = z + 1
            End If
        Next j

        Control2(18) = 0  'No.# line insert
        For j = 0 To 300
            If LineInfo(j, 0) = 30 Then
                Control2(18) = Control2(18) + 1
                For i = 0 To 6
                    Templineinfo(z, i) = LineInfo(j, i)
                Next i
                z = z + 1
            End If
        Next j

        Control2(22) = 0  'joint
        For j = 0 To 300
            If LineInfo(j, 0) = 34 Then
                Control2(22) = Control2(22) + 1
                For i = 0 To 6
                    Templineinfo(z, i) = LineInfo(j, i)
                Next i
                z = z + 1
            End If
        Next j

        ' LineInfo is cleared only after every group has been copied out; from here Templineinfo
        ' holds the only copy of the lines.
        For j = 0 To 300     'Clear infomation of all lines
            For i = 0 To 6
                LineInfo(j, i) = 0
            Next i
        Next j

        Control(11) = z
        m = 0
        ' FreezeInfo is compacted. Rows with a positive column 0 move to the front through Info,
        ' in order, and every scanned row is zeroed. Example: live rows 0, 5 and 9 become rows 0,
        ' 1 and 2, and Control2(15) becomes 3.
        For j = 0 To 200
            If FreezeInfo(j, 0) > 0 Then
                For i = 0 To 4
                    Info(m, i) = FreezeInfo(j, i)
                Next i
                m = m + 1
            End If
            For k = 0 To 4
                FreezeInfo(j, k) = 0
            Next k
        Next j
        For j = 0 To m - 1
            For i = 0 To 4
                FreezeInfo(j, i) = Info(j, i)
            Next i
        Next j
        Control2(15) = m  ' freeze node
        ' When no line has a listed type, LineInfo stays all zero and only the canvas and freeze
        ' marks are redrawn; labels are not pruned.
        If z = 0 Then
            Call Redrawing()
            Call FreezeDraw()
            Exit Sub
        End If
        ' LoadNumber, TieNumber and NL1 are taken from the type-4, type-6 and type-1 counts just
        ' rebuilt.
        LineNumber = z
        LoadNumber = Control(4)
        TieNumber = Control(6)
        NL1 = Control(1)
        ' Nlineinfo starts at 0 and is passed to FindTopLine once for each type 1 to 10, together
        ' with the last row index. The copy below starts at whatever value Nlineinfo has
        ' afterwards, so rows before it are not copied from Templineinfo here.
        Nlineinfo = 0
        For n = 1 To 10
            Call FindTopLine(n, Nlineinfo, LineNumber - 1)
        Next n
100:
        VSMain.Label3.Text = LineNumber
        Control(11) = LineNumber
        For j = Nlineinfo To LineNumber - 1
            For i = 0 To 6
                LineInfo(j, i) = Templineinfo(j, i)
            Next i
        Next j
200:    Call Redrawing()
        'Re Label
        For j = 0 To Control2(0) - 1
            ' Each label's stored position (columns 1 and 2) is converted to screen coordinates
            ' and tested with VSMain.PolyCheck. When PolygonPoints1 is below 1, column 0 is
            ' zeroed, which marks the label for removal.
            PanelpX = ScreenX(LabelInfo(j, 1))
            PanelpY = ScreenY(LabelInfo(j, 2))
            Call VSMain.PolyCheck()
            If PolygonPoints1 < 1 Then
                LabelInfo(j, 0) = 0
            End If
        Next j
        ' Labels still marked nonzero among rows 0 to 100 are packed to the front through Info,
        ' and Info is zeroed after the copy back; Control2(0) and Nlabel both take the new count.
        m = 0
        For j = 0 To 100  'Label Boh 100
            If LabelInfo(j, 0) <> 0 Then
                For i = 0 To 3
                    Info(m, i) = LabelInfo(j, i)
                    LabelInfo(j, i) = 0
                Next i
                m = m + 1
            End If
        Next j
        Control2(0) = m
        Nlabel = m
        For j = 0 To Nlabel - 1        ' Label number
            For i = 0 To 3
                LabelInfo(j, i) = Info(j, i)
                Info(j, i) = 0
            Next i
        Next j
        Call ReLabel()
        Call ReRemarks()
        Call WallDraw()
        Call FreezeDraw()
        VSMain.PanelP.Cursor = Cursors.Arrow

        ' LineType is reset to 0 together with the Select caption on Label4.
        LineType = 0
        VSMain.Label4.Text = "Select"
x0:
        Resume Next
    End Sub
    ''' <summary>
    ''' Redraws from the current tables without regrouping lines or pruning labels, using ReLabel2
    ''' in place of ReLabel.
    ''' </summary>
    Public Sub Arrange3()
        Call Redrawing()
        Call ReLabel2()
        Call ReRemarks()
        Call WallDraw()
        Call FreezeDraw()
    End Sub
    ''' <summary>
    ''' Regroups lines as Arrange does, with these differences: Clear is not called, type-28 lines
    ''' are not renumbered, FindTopLine is not run and NL1 is not set. Every regrouped row is copied
    ''' back from row 0, and only Redrawing runs afterwards.
    ''' </summary>
    Public Sub Arrange4()
        Dim i, j, m, k, n As Integer
        Dim Info(100, 4) As Single
        On Error GoTo x0

        If TrialOn = True Then
            Call Trial()
        End If
        For j = 0 To 300     'Clear infomation of all lines
            For i = 0 To 6
                Templineinfo(j, i) = 0
            Next i
        Next j

        m = 0
        For n = 0 To 10
            Control(n) = 0
        Next n
        ' As in Arrange, type 34 is collected too, after type 30, and counted in Control2(22).
        For n = 1 To 10
            For j = 0 To 300
                If LineInfo(j, 0) = n Then
                    Control(n) = Control(n) + 1
                    For i = 0 To 6
                        Templineinfo(m, i) = LineInfo(j, i)
                    Next i
                    m = m + 1
                End If
            Next j
        Next n

        Control2(16) = 0 'No.# line
        For j = 0 To 300
            If LineInfo(j, 0) = 26 Then
                Control2(16) = Control2(16) + 1
                For i = 0 To 6
                    Templineinfo(m, i) = LineInfo(j, i)
                Next i
                m = m + 1
            End If
        Next j

        Control2(17) = 0 'No. # line
        For j = 0 To 300
            If LineInfo(j, 0) = 27 Then
                Control2(17) = Control2(17) + 1
                For i = 0 To 6
                    Templineinfo(m, i) = LineInfo(j, i)
                Next i
                m = m + 1
            End If
        Next j


        Control2(19) = 0 'No. # line dash line
        For j = 0 To 300
            If LineInfo(j, 0) = 28 Then
                Control2(19) = Control2(19) + 1
                For i = 0 To 6
                    Templineinfo(m, i) = LineInfo(j, i)
                Next i
                m = m + 1
            End If
        Next j
        Control2(20) = 0 'joint
        For j = 0 To 300
            If LineInfo(j, 0) = 29 Then
                Control2(20) = Control2(20) + 1
                For i = 0 To 6
                    Templineinfo(m, i) = LineInfo(j, i)
                Next i
                m = m + 1
            End If
        Next j

        Control2(18) = 0 'No.# line insert
        For j = 0 To 300
            If LineInfo(j, 0) = 30 Then
                Control2(18) = Control2(18) + 1
                For i = 0 To 6
                    Templineinfo(m, i) = LineInfo(j, i)
                Next i
                m = m + 1
            End If
        Next j
        Control2(22) = 0  'joint
        For j = 0 To 300
            If LineInfo(j, 0) = 34 Then
                Control2(22) = Control2(22) + 1
                For i = 0 To 6
                    Templineinfo(m, i) = LineInfo(j, i)
                Next i
                m = m + 1
            End If
        Next j
        'clear line information
        For j = 0 To 300     'Clear infomation of all lines
            For i = 0 To 6
                LineInfo(j, i) = 0
            Next i
        Next j

        Control(11) = m
        k = 0
        For j = 0 To 200
            If FreezeInfo(j, 0) > 0 Then
                For i = 0 To 4
                    Info(k, i) = FreezeInfo(j, i)
                Next i
                k = k + 1
            End If
            For n = 0 To 4
                FreezeInfo(j, n) = 0
            Next n
        Next j
        For j = 0 To k - 1
            For i = 0 To 4
                FreezeInfo(j, i) = Info(j, i)
            Next i
        Next j
        Control2(15) = k  ' freeze node
        If m = 0 Then
            Call Redrawing()
            Call FreezeDraw()
            Exit Sub
        End If
        LineNumber = m
        LoadNumber = Control(4)
        TieNumber = Control(6)

        VSMain.Label3.Text = LineNumber
        Control(11) = LineNumber
        ' All m rows return to LineInfo in grouped order, since no top-line pass runs here.
        For j = 0 To LineNumber - 1
            For i = 0 To 6
                LineInfo(j, i) = Templineinfo(j, i)
            Next i
        Next j

        Call Redrawing()
        LineType = 0
        VSMain.Label4.Text = "Select"
x0:
        Resume Next
    End Sub
    ''' <summary>
    ''' Sets the colour, width and dash style of GeoLine(l) from a line type code; types not listed
    ''' leave the shape unchanged. For type 30, l also indexes LineInfo, so a shape and its table
    ''' row share one index. The LineType parameter hides the module-level LineType inside this
    ''' routine.
    ''' </summary>
    Public Sub ReLineDefine(ByVal LineType As Integer, ByVal l As Integer, ByVal LineColor As Integer)
        Dim m As Integer
        Select Case LineType

            Case 1
                ' Type 1 alone depends on PanelColor: 0 gives white lines and any other value
                ' gives black.
                If PanelColor = 0 Then
                    GeoLine(l).BorderColor = Color.White
                Else
                    GeoLine(l).BorderColor = Color.Black
                End If
                GeoLine(l).BorderWidth = 1
                GeoLine(l).BorderStyle = DashStyle.Solid
            Case 2
                GeoLine(l).BorderColor = Color.Blue
                GeoLine(l).BorderStyle = DashStyle.Dash
                GeoLine(l).BorderWidth = 1
            Case 3
                ' For types 3, 9 and 10, a nonzero LineColor picks the palette entry at
                ' LineColor-1 (LineColor 3 uses index 2); 0 keeps the fixed default colour.
                If LineColor = 0 Then
                    GeoLine(l).BorderColor = Color.Gold
                Else
                    m = LineColor - 1
                    GeoLine(l).BorderColor = GridColor(m)
                End If
                GeoLine(l).BorderWidth = 2
                GeoLine(l).BorderStyle = DashStyle.Solid
            Case 4
                GeoLine(l).BorderColor = Color.Green
                GeoLine(l).BorderWidth = 1
                GeoLine(l).BorderStyle = DashStyle.Solid
            Case 5
                GeoLine(l).BorderColor = Color.Red
                GeoLine(l).BorderStyle = DashStyle.DashDot
                GeoLine(l).BorderWidth = 3
            Case 6

                ' Type 6 also treats LineColor 10 as the free case, so 10 never reaches WallColor.
                If LineColor = 0 Or LineColor = 10 Then    'Free
                    GeoLine(l).BorderColor = Color.LightGreen
                Else
                    m = LineColor - 1
                    GeoLine(l).BorderColor = WallColor(m)
                End If
                GeoLine(l).BorderWidth = 4
                GeoLine(l).BorderStyle = DashStyle.Solid
            Case 7
                GeoLine(l).BorderColor = Color.Green
                GeoLine(l).BorderWidth = 1
                GeoLine(l).BorderStyle = DashStyle.Solid
            Case 8
                GeoLine(l).BorderColor = Color.Black
                GeoLine(l).BorderStyle = DashStyle.Solid
                GeoLine(l).BorderWidth = 1
            Case 9
                If LineColor = 0 Then
                    GeoLine(l).BorderColor = Color.Orange
                Else
                    m = LineColor - 1
                    GeoLine(l).BorderColor = NailColor(m)
                End If
                GeoLine(l).BorderWidth = 3
                GeoLine(l).BorderStyle = DashStyle.Solid
            Case 10
                If LineColor = 0 Then      'Free
                    GeoLine(l).BorderColor = Color.Gray
                Else
                    m = LineColor - 1
                    GeoLine(l).BorderColor = ShoreColor(m)
                End If
                GeoLine(l).BorderWidth = 4
                GeoLine(l).BorderStyle = DashStyle.Solid
            Case 26
                GeoLine(l).BorderColor = Color.Blue
                GeoLine(l).BorderStyle = DashStyle.Solid
                GeoLine(l).BorderWidth = 2
            Case 27
                GeoLine(l).BorderColor = Color.Blue
                GeoLine(l).BorderStyle = DashStyle.Dash
                GeoLine(l).BorderWidth = 2
            Case 28
                GeoLine(l).BorderColor = Color.Blue
                GeoLine(l).BorderStyle = DashStyle.Solid
                GeoLine(l).BorderWidth = 2
            Case 29
                GeoLine(l).BorderColor = Color.DarkGray
                GeoLine(l).BorderStyle = DashStyle.Dash
                GeoLine(l).BorderWidth = 1

            Case 30
                ' Type 30 is styled by the line's own flag in LineInfo column 6: 1 gives a thin
                ' grey dash and any other value a thick black dotted line.
                If LineInfo(l, 6) = 1 Then
                    GeoLine(l).BorderColor = Color.DarkGray
                    GeoLine(l).BorderStyle = DashStyle.Dash
                    GeoLine(l).BorderWidth = 1
                Else
                    GeoLine(l).BorderColor = Color.Black
                    GeoLine(l).BorderStyle = DashStyle.Dot
                    GeoLine(l).BorderWidth = 3
                End If

            Case 34
                GeoLine(l).BorderColor = Color.Black
                GeoLine(l).BorderWidth = 1
                GeoLine(l).BorderStyle = DashStyle.Solid
        End Select


    End Sub

    ''' <summary>
    ''' Hides all four sides of boxes 0 to 10; only Visible changes, so their positions and sizes
    ''' remain for a later show.
    ''' </summary>
    Public Sub CleanBox()
        Dim i, j As Integer
        For j = 0 To 10
            BoxLeft(j).Visible = False
            BoxRight(j).Visible = False
            BoxTop(j).Visible = False
            BoxBottom(j).Visible = False
        Next j
    End Sub
    Public Sub ReDrawPoint()
        Dim i As Integer
        For i = 0 To 4
            ShapeX(i).Visible = True
        Next i
    End Sub
    Public Sub CleanPoint()
        Dim i As Integer
        For i = 0 To 4
            ShapeX(i).Visible = False
        Next i
    End Sub
    Public Sub CleanSF() ' Clear the failure surface connection
        Dim i As Integer
        For i = 0 To 30
            FailureLine(i).Visible = False
        Next i
    End Sub
    ''' <summary>
    ''' Places marker ShapeX(Xn1) at the screen x of world point XX. When a type-1 line among the
    ''' first Control(0) rows spans that x, the marker goes to that line's screen height; otherwise
    ''' it goes to YY's. From here on, YY holds a screen coordinate.
    ''' </summary>
    Public Sub InitialPoints2(ByVal XX As Single, ByVal YY As Single, ByVal Xn1 As Integer)
        Dim i As Integer
        Dim alpha, x1, x2, y1, y2 As Single

        PanelpX = ScreenX(XX)
        PanelpY = ScreenY(YY)
        YY = PanelpY

        For i = 0 To Control(0) - 1
            If LineInfo(i, 0) = 1 Then
                x1 = ScreenX(LineInfo(i, 1))
                y1 = ScreenY(LineInfo(i, 2))
                x2 = ScreenX(LineInfo(i, 3))
                y2 = ScreenY(LineInfo(i, 4))
                ' Across a line with a positive screen run, y is interpolated. Example: ends
                ' (100,50) and (200,150) with PanelpX 150 give alpha 1 and YY 100. A type-1 line
                ' with a run under Tol resets YY to the point's own screen y, and a later matching
                ' line overrides an earlier one.
                If x2 - x1 > Tol Then
                    If PanelpX >= x1 And PanelpX <= x2 Then
                        alpha = (y2 - y1) / (x2 - x1)
                        YY = alpha * (PanelpX - x1) + y1
                    End If
                Else
                    YY = PanelpY
                End If
            End If
        Next i
        LineType = 0
        ShapeX(Xn1).Visible = True
        ' Top and Left give the marker's corner, so subtracting the offsets places the marker over
        ' the point rather than below and to the right of it.
        ShapeX(Xn1).Top = (YY - 3.5)
        ShapeX(Xn1).Left = (PanelpX - 3.3)

    End Sub

End Module
