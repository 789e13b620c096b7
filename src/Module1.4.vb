' Rebuilds the on-screen drawing of the model from shared arrays. Each LineInfo row holds a line
' type in column 0, model-space endpoints in columns 1 to 4 and a type-dependent index in column
' 5, and ScreenX/ScreenY turn those coordinates into pixel positions for fixed-size arrays of
' line, shape and label controls. Redrawing hides its line, end-marker, load and label controls,
' then shows only the lines that reach into the X00..X11, Y00..Y11 window, along with their
' markers, load symbols and arrows. ReDrawBox, WallDraw, ReLabel and ReLabel2 redraw blocks, wall
' units and material polygons in the same way. ReLabel fills the PolygonGroup cache that ReLabel2
' replays, so ReLabel must run first. Arrange1 normalizes line direction before the connection
' routines run.
Partial Module Module1

    Public Sub Redrawing()
        'redefine line content and draw all lines
        Dim i As Integer, k As Integer, t As Integer, NLN As Integer, N As Integer, NF As Integer
        Dim X1 As Single, X2 As Single, Y1 As Single, Y2 As Single
        Dim Xc1 As Single, Xc2 As Single, Yc1 As Single, Yc2 As Single
        Dim Q1 As Single, Q2 As Single, C1 As Single, C2 As Single, tangle As Single, dangle As Single

        ' Control(20) selects what is re-created before the lines are drawn. Cases 1, 5, 14 and 18
        ' rebuild the four initial points. Case 2 copies Control(13) into Control2(5), the point
        ' count SingleF reads, before redrawing the surface. Case 3 redraws the surface with the
        ' count already stored.
        Select Case Control(20)
            Case 1
                Call InitialPoint3()
            Case 5
                Call InitialPoint3()

            Case 2
                Control2(5) = Control(13)
                Call SingleF()
            Case 3
                Call SingleF()

            Case 14
                Call InitialPoint3()

            Case 18
                Call InitialPoint3()

        End Select

        ' Control2(16) counts the prescribed-displacement arrows drawn in this pass, so it must
        ' start at zero before the loop.
        Control2(16) = 0
        ' Every control is hidden first, so a line removed or culled since the last redraw does
        ' not stay on screen. Only controls for lines that are processed below are shown again.
        For i = 0 To 300
            GeoLine(i).Visible = False
            EndShape1(i).Visible = False
            EndShape2(i).Visible = False
        Next
        For i = 0 To 9
            LoadLeft(i).Visible = False
            LoadRight(i).Visible = False
            LoadTop(i).Visible = False
            ForceLeft(i).Visible = False
            ForceRight(i).Visible = False
        Next
        For i = 0 To 25
            VSMain.SoilLabel(i).Visible = False
            VSMain.SoilLabel(i).Enabled = False
        Next

        ' k counts soil-layer labels separately from the line index. The labels therefore fill
        ' SoilLabel(0), (1), ... with no gaps, whatever the line numbers.
        k = 0
        For i = 0 To LineNumber - 1
            X1 = LineInfo(i, 1)
            Y1 = LineInfo(i, 2)
            X2 = LineInfo(i, 3)
            Y2 = LineInfo(i, 4)

            ' The swap is written back to LineInfo, so redrawing also reorders the stored line.
            ' As in Arrange1, type 26 lines keep their direction.
            If X1 > X2 And LineInfo(i, 0) <> 26 Then
                LineInfo(i, 1) = X2
                LineInfo(i, 2) = Y2
                LineInfo(i, 3) = X1
                LineInfo(i, 4) = Y1
                X1 = LineInfo(i, 1)
                Y1 = LineInfo(i, 2)
                X2 = LineInfo(i, 3)
                Y2 = LineInfo(i, 4)

            End If
            ' A line is skipped only when both of its ends lie beyond the same edge of the view
            ' window. A line that crosses the window is still drawn, and a skipped line keeps the
            ' hidden state set above.
            If X1 < X00 And X2 < X00 Then GoTo 10
            If X1 > X11 And X2 > X11 Then GoTo 10
            If Y1 < Y00 And Y2 < Y00 Then GoTo 10
            If Y1 > Y11 And Y2 > Y11 Then GoTo 10

            LineType = LineInfo(i, 0)
            'store point information and draw line ends
            N = LineInfo(i, 5)
            ' ReLineDefine runs before the screen coordinates are read back from LineInfo, so the
            ' drawn position reflects the row as it stands after that call.
            Call ReLineDefine(LineType, i, N)
            GeoLine(i).X1 = ScreenX(LineInfo(i, 1))
            GeoLine(i).Y1 = ScreenY(LineInfo(i, 2))
            GeoLine(i).X2 = ScreenX(LineInfo(i, 3))
            GeoLine(i).Y2 = ScreenY(LineInfo(i, 4))
            GeoLine(i).Visible = True
            With EndShape1(i)
                .Visible = True
                .BackColor = Color.Blue
                .BorderColor = Color.Blue
                ' The marker is centred on the line end by moving it back half its Height on both
                ' axes, which assumes the marker is square.
                .Left = GeoLine(i).X1 - EndShape1(i).Height * 0.5
                .Top = GeoLine(i).Y1 - EndShape1(i).Height * 0.5
            End With
            With EndShape2(i)
                .Visible = True
                .BackColor = Color.Blue
                .BorderColor = Color.Blue
                .Left = GeoLine(i).X2 - EndShape2(i).Height * 0.5
                .Top = GeoLine(i).Y2 - EndShape2(i).Height * 0.5
            End With
            'if this is a soil layer
            If LineType = 2 Then
                ' The label is placed at the midpoint of the line. PanelP's Left and Top are added
                ' because GeoLine coordinates are relative to the panel, while SoilLabel is
                ' positioned on VSMain.
                Xc1 = (GeoLine(i).X1 + GeoLine(i).X2) / 2 - VSMain.SoilLabel(k).Width / 2 + VSMain.PanelP.Left
                Yc1 = (GeoLine(i).Y1 + GeoLine(i).Y2) / 2 - VSMain.SoilLabel(k).Height / 2 + VSMain.PanelP.Top
                VSMain.SoilLabel(k).Left = Xc1
                VSMain.SoilLabel(k).Top = Yc1
                VSMain.SoilLabel(k).ForeColor = Color.Blue
                VSMain.SoilLabel(k).Text = "W"
                VSMain.SoilLabel(k).Visible = True
                VSMain.SoilLabel(k).Enabled = True
                k = k + 1
            End If
            'if this is a surface load
            If LineType = 4 Then
                ' Column 5 of a load line is a one-based load number. LoadInfo is read at NLN - 1,
                ' while the LoadLeft/LoadRight/LoadTop controls are indexed by NLN itself.
                NLN = LineInfo(i, 5)
                ' When LoadInfo column 2 is zero, the symbol is a fixed box. Two 20-pixel vertical
                ' ticks rise from the line ends and a top line joins them, whatever the load
                ' values.
                If LoadInfo(NLN - 1, 2) = 0 Then
                    LoadLeft(NLN).Visible = True
                    LoadLeft(NLN).X1 = GeoLine(i).X1
                    LoadLeft(NLN).X2 = GeoLine(i).X1
                    LoadLeft(NLN).Y1 = GeoLine(i).Y1
                    LoadLeft(NLN).Y2 = GeoLine(i).Y1 - 20
                    LoadRight(NLN).Visible = True
                    LoadRight(NLN).X1 = GeoLine(i).X2
                    LoadRight(NLN).X2 = GeoLine(i).X2
                    LoadRight(NLN).Y1 = GeoLine(i).Y2
                    LoadRight(NLN).Y2 = GeoLine(i).Y2 - 20
                    LoadTop(NLN).Visible = True
                    LoadTop(NLN).X1 = LoadLeft(NLN).X2
                    LoadTop(NLN).X2 = LoadRight(NLN).X2
                    LoadTop(NLN).Y1 = LoadLeft(NLN).Y2
                    LoadTop(NLN).Y2 = LoadRight(NLN).Y2

                Else
                    Q1 = LoadInfo(NLN - 1, 0)
                    Q2 = LoadInfo(NLN - 1, 1)

                    ' The larger load magnitude is drawn 30 pixels long and the other is scaled in
                    ' proportion. For example, Q1 = 10 and Q2 = -5 give C1 = 30 and C2 = 15.
                    If Math.Abs(Q1) > Math.Abs(Q2) Then
                        C1 = 30
                        C2 = 30 * Math.Abs(Q2 / Q1)
                    Else
                        C2 = 30
                        C1 = 30 * Math.Abs(Q1 / Q2)
                    End If

                    X1 = GeoLine(i).X1
                    Y1 = GeoLine(i).Y1
                    X2 = GeoLine(i).X2
                    Y2 = GeoLine(i).Y2
                    ' Y1 - Y2 flips the screen's downward Y axis, so tangle is the line's angle in
                    ' ordinary math orientation. A vertical line is given pi/2 directly, which
                    ' avoids dividing by zero.
                    If X1 = X2 Then
                        tangle = 1.570796327
                    Else
                        tangle = Math.Atan((Y1 - Y2) / (X2 - X1))
                    End If

                    LoadLeft(NLN).Visible = True
                    LoadLeft(NLN).X1 = GeoLine(i).X1
                    LoadLeft(NLN).Y1 = GeoLine(i).Y1
                    ' Adding plus or minus pi/2 turns the tick perpendicular to the line, and the
                    ' sign of each load picks the side. On a horizontal line with Q1 > 0, dangle =
                    ' pi/2, so the tick goes straight up by C1 pixels. Sin is subtracted because
                    ' screen Y grows downward.
                    dangle = tangle + 1.570796327 * Delta_Sign(Q1)
                    LoadLeft(NLN).X2 = GeoLine(i).X1 + C1 * Math.Cos(dangle)
                    LoadLeft(NLN).Y2 = GeoLine(i).Y1 - C1 * Math.Sin(dangle)

                    LoadRight(NLN).Visible = True
                    LoadRight(NLN).X1 = GeoLine(i).X2
                    LoadRight(NLN).Y1 = GeoLine(i).Y2
                    dangle = tangle + 1.570796327 * Delta_Sign(Q2)
                    LoadRight(NLN).X2 = GeoLine(i).X2 + C2 * Math.Cos(dangle)
                    LoadRight(NLN).Y2 = GeoLine(i).Y2 - C2 * Math.Sin(dangle)

                    LoadTop(NLN).Visible = True
                    LoadTop(NLN).X1 = LoadLeft(NLN).X2
                    LoadTop(NLN).X2 = LoadRight(NLN).X2
                    LoadTop(NLN).Y1 = LoadLeft(NLN).Y2
                    LoadTop(NLN).Y2 = LoadRight(NLN).Y2

                End If

            End If

            'if this is a prescribed displacement line
            If LineType = 26 Then
                ' Arrow numbering starts at 1, because the slot number is the running count plus
                ' one. Both arrowhead strokes end at the line's second point.
                NF = Control2(16)
                NF = NF + 1
                ForceLeft(NF).Visible = True
                ForceLeft(NF).X2 = GeoLine(i).X2
                ForceLeft(NF).Y2 = GeoLine(i).Y2
                ForceRight(NF).Visible = True
                ForceRight(NF).X2 = GeoLine(i).X2
                ForceRight(NF).Y2 = GeoLine(i).Y2

                ' X2 and Xc2 hold the screen Y values of the first and second points here, despite
                ' their names. X1/X2 form the start point and Xc1/Xc2 the end point.
                X1 = GeoLine(i).X1
                X2 = GeoLine(i).Y1
                Xc1 = GeoLine(i).X2
                Xc2 = GeoLine(i).Y2

                C1 = Xc1 - X1
                ' For a vertical line, tangle is set to plus or minus pi/2 from the sign of the
                ' screen-Y change, so the direction is kept even though the x-difference is zero.
                If C1 = 0 Then
                    tangle = 1.570796327 * Delta_Sign(Xc2 - X2)
                Else
                    X2 = Xc2 - X2
                    tangle = Math.Atan(X2 / C1)
                End If

                ' Atan returns only angles between -pi/2 and pi/2, so it cannot tell a rightward
                ' line from a leftward one. Each stroke is therefore stepped 15 pixels back from
                ' the tip along tangle plus or minus 0.3 rad, subtracting when the line runs right
                ' or straight and adding when it runs left. Either way the two strokes sit behind
                ' the tip.
                If Xc1 >= X1 Then
                    Xc1 = Xc1 - 15 * Math.Cos(tangle + 0.3)
                    Yc1 = Xc2 - 15 * Math.Sin(tangle + 0.3)

                    ForceLeft(NF).X1 = Xc1
                    ForceLeft(NF).Y1 = Yc1

                    Xc1 = GeoLine(i).X2 - 15 * Math.Cos(tangle - 0.3)
                    Yc1 = Xc2 - 15 * Math.Sin(tangle - 0.3)

                    ForceRight(NF).X1 = Xc1
                    ForceRight(NF).Y1 = Yc1
                Else

                    Xc1 = Xc1 + 15 * Math.Cos(tangle + 0.3)
                    Yc1 = Xc2 + 15 * Math.Sin(tangle + 0.3)

                    ForceLeft(NF).X1 = Xc1
                    ForceLeft(NF).Y1 = Yc1

                    Xc1 = GeoLine(i).X2 + 15 * Math.Cos(tangle - 0.3)
                    Yc1 = Xc2 + 15 * Math.Sin(tangle - 0.3)

                    ForceRight(NF).X1 = Xc1
                    ForceRight(NF).Y1 = Yc1

                End If
                ' The count is raised after the arrow is drawn, so the next type 26 line uses the
                ' next slot.
                Control2(16) = Control2(16) + 1

            End If

10:     Next i
        ' LineType is a shared variable that was set for each line during the loop. It is reset to
        ' 0 after the material labels are refreshed.
        Call Material_Label()
        LineType = 0
    End Sub
    ''' <summary>
    ''' Treats zero as positive. It returns 1 for A &gt;= 0 and -1 only for negative A, so a zero
    ''' load still turns its tick to one side.
    ''' </summary>
    Public Function Delta_Sign(ByVal A As Single) As Integer
        Delta_Sign = 1
        If A < 0 Then Delta_Sign = -1
    End Function
    Public Sub InitialPoint3()
        'used after removing initial points or loading database
        Dim Xp As Single, Yp As Single
        Dim i As Integer

        ' The surface, boxes and points are cleared before the four points are rebuilt. X values
        ' are read from Circular(0..3) and Y values from Addition(11..14), paired by index.
        Call CleanSF()
        Call CleanBox()
        Call CleanPoint()
        For i = 0 To 3
            Xp = Circular(i)
            Yp = Addition(11 + i)
            Call InitialPoints2(Xp, Yp, i)
        Next i

    End Sub

    Public Sub ReDrawBox()

        Dim SX As Single, SY As Single, X1 As Single, X2 As Single
        Dim Y1 As Single, Y2 As Single, Y3 As Single, Y4 As Single, i As Integer
        Call CleanSF()
        Call CleanBox()
        Call CleanPoint()
        ' Each block becomes a four-sided outline. The left edge is a vertical segment at X1
        ' spanning column 1 plus or minus half of column 4, and the right edge does the same at X2
        ' around column 3. For example, row (0, 5, 10, 3, 2) gives a left edge from y = 4 to 6 and
        ' a right edge from y = 2 to 4. The top and bottom lines join the matching corners.
        For i = 0 To Control(13) - 1
            SX = BlockInfo(i, 4) / 2
            X1 = BlockInfo(i, 0)
            Y1 = BlockInfo(i, 1) - SX
            Y2 = BlockInfo(i, 1) + SX
            X2 = BlockInfo(i, 2)
            Y3 = BlockInfo(i, 3) - SX
            Y4 = BlockInfo(i, 3) + SX

            X1 = ScreenX(X1)
            X2 = ScreenX(X2)
            Y1 = ScreenY(Y1)
            Y2 = ScreenY(Y2)
            Y3 = ScreenY(Y3)
            Y4 = ScreenY(Y4)

            With BoxLeft(i)
                .X1 = X1
                .X2 = X1
                .Y1 = Y1
                .Y2 = Y2
                .Visible = True
            End With
            With BoxRight(i)
                .X1 = X2
                .X2 = X2
                .Y1 = Y3
                .Y2 = Y4
                .Visible = True
            End With
            With BoxTop(i)
                .X1 = X1
                .X2 = X2
                .Y1 = Y1
                .Y2 = Y3
                .Visible = True
            End With
            With BoxBottom(i)
                .X1 = X1
                .X2 = X2
                .Y1 = Y2
                .Y2 = Y4
                .Visible = True
            End With
        Next i

    End Sub


    Public Sub SingleF()
        Dim i As Integer
        ' Copies rows 0 through Npoint inclusive, which is Npoint + 1 points, from Fsurface1 into
        ' Fsurface. It sets Pen_One to a 2-pixel red pen before asking VSMain to draw.
        Npoint = Control2(5)
        Pen_One = New Pen(Color.Red, 2)

        For i = 0 To Npoint
            Fsurface(i, 0) = Fsurface1(i, 0)
            Fsurface(i, 1) = Fsurface1(i, 1)
        Next

        VSMain.SFDraw()

    End Sub
    Public Sub ReLabel()
        Dim i As Integer, j As Integer, k As Integer, N As Integer
        Dim XS As Single, YS As Single, X1 As Single, X2 As Single
        Dim Y1 As Single, Y2 As Single
        ' ReDim without Preserve clears the polygon cache. A label whose polygon has fewer than
        ' three points is left with an all-zero row.
        ReDim PolygonGroup(30, 50)
        Clear()

        For i = 0 To Control2(0) - 1

            ' MaterialAssign3 receives its input through shared variables rather than arguments.
            ' These are the label position converted to screen coordinates and the material number
            ' from column 3.
            PanelpX = ScreenX(LabelInfo(i, 1))
            PanelpY = ScreenY(LabelInfo(i, 2))
            N = LabelInfo(i, 3)
            SoilCurrent = N
            Call VSMain.MaterialAssign3()
            If PolygonPoints0 >= 3 Then
                Call VSMain.PolygonDraw2(PolygonPoints0 - 1)
                ' All 51 entries of PolyCurrent are cached for this label. ReLabel2 reads entry 49
                ' as the point count, entry 50 as the material and the others as line numbers.
                For j = 0 To 50
                    PolygonGroup(i, j) = PolyCurrent(j)
                Next j
            End If

NxtLabel:
        Next i

        ' Only type 1 lines whose LinePoly column 0 is zero take LinePoly column 1 into column 5.
        ' The same pass redraws load arrows for type 4, rain arrows for type 28 and dimensions for
        ' type 34, all in screen coordinates.
        For i = 0 To Control(11) - 1
            If LineInfo(i, 0) = 1 Then
                If LinePoly(i, 0) = 0 Then LineInfo(i, 5) = LinePoly(i, 1)

            End If

            If LineInfo(i, 0) = 4 Then
                X1 = ScreenX(LineInfo(i, 1))
                X2 = ScreenX(LineInfo(i, 3))
                Y1 = ScreenY(LineInfo(i, 2))
                Y2 = ScreenY(LineInfo(i, 4))
                Call VSMain.Load_Arrow(i, X1, Y1, X2, Y2)

            End If

            If LineInfo(i, 0) = 28 Then
                X1 = ScreenX(LineInfo(i, 1))
                X2 = ScreenX(LineInfo(i, 3))
                Y1 = ScreenY(LineInfo(i, 2))
                Y2 = ScreenY(LineInfo(i, 4))
                Call VSMain.Rain_Arrow(X1, Y1, X2, Y2)

            End If
            If LineInfo(i, 0) = 34 Then
                X1 = ScreenX(LineInfo(i, 1))
                X2 = ScreenX(LineInfo(i, 3))
                Y1 = ScreenY(LineInfo(i, 2))
                Y2 = ScreenY(LineInfo(i, 4))
                Call VSMain.Dimension_Draw(i, X1, Y1, X2, Y2)

            End If
        Next i

    End Sub
    Public Sub ReLabel2()
        Dim i As Integer, j As Integer, k As Integer, N As Integer
        Dim XS As Single, YS As Single, X1 As Single, X2 As Single
        Dim Y1 As Single, Y2 As Single
        ' Redraws the polygons from the cache filled by ReLabel without calling MaterialAssign3
        ' again. The cache must therefore already match the current labels.
        Clear()

        For i = 0 To Control2(0) - 1
            PolygonPoints0 = PolygonGroup(i, 49)
            SoilCurrent = PolygonGroup(i, 50)
            N = PolygonGroup(i, 0)

            ' The first cached line supplies vertices 0 and 1 in stored order.
            XPoint(0) = LineInfo(N, 1)
            YPoint(0) = LineInfo(N, 2)
            XPoint(1) = LineInfo(N, 3)
            YPoint(1) = LineInfo(N, 4)
            ' Each later line shares one end with the previous vertex, and the other end becomes
            ' the next vertex. For example, after vertex (1,0), a line stored (1,1)-(1,0) does not
            ' start at (1,0), so its start (1,1) is taken. The match uses exact equality, so
            ' shared endpoints must be stored identically.
            For k = 2 To PolygonPoints0 - 1
                N = PolygonGroup(i, k - 1)
                If XPoint(k - 1) = LineInfo(N, 1) And YPoint(k - 1) = LineInfo(N, 2) Then
                    XPoint(k) = LineInfo(N, 3)
                    YPoint(k) = LineInfo(N, 4)
                Else
                    XPoint(k) = LineInfo(N, 1)
                    YPoint(k) = LineInfo(N, 2)
                End If
            Next k

            Call VSMain.PolygonDraw2(PolygonPoints0 - 1)

NxtLabel:
        Next i

        For i = 0 To Control(11) - 1
            If LineInfo(i, 0) = 1 Then
                If LinePoly(i, 0) = 0 Then LineInfo(i, 5) = LinePoly(i, 1)

            End If

            If LineInfo(i, 0) = 4 Then
                X1 = ScreenX(LineInfo(i, 1))
                X2 = ScreenX(LineInfo(i, 3))
                Y1 = ScreenY(LineInfo(i, 2))
                Y2 = ScreenY(LineInfo(i, 4))
                Call VSMain.Load_Arrow(i, X1, Y1, X2, Y2)

            End If

            If LineInfo(i, 0) = 28 Then
                X1 = ScreenX(LineInfo(i, 1))
                X2 = ScreenX(LineInfo(i, 3))
                Y1 = ScreenY(LineInfo(i, 2))
                Y2 = ScreenY(LineInfo(i, 4))
                Call VSMain.Rain_Arrow(X1, Y1, X2, Y2)

            End If
            If LineInfo(i, 0) = 34 Then
                X1 = ScreenX(LineInfo(i, 1))
                X2 = ScreenX(LineInfo(i, 3))
                Y1 = ScreenY(LineInfo(i, 2))
                Y2 = ScreenY(LineInfo(i, 4))
                Call VSMain.Dimension_Draw(i, X1, Y1, X2, Y2)

            End If
        Next i

    End Sub

    Public Sub WallDraw()
        Dim i As Integer, j As Integer, k As Integer, N As Integer
        Dim L As Single, M As Single, Ds As Single
        Dim Xs As Single, Ys As Single, X1 As Single, X2 As Single
        Dim Y1 As Single, Y2 As Single, Dx As Single, Dy As Single
        Dim W As Single, H As Single, theta As Single
        Dim X1s As Single, X2s As Single, Y1s As Single, Y2s As Single

        ' All 301 wall units are hidden first. Only units for type 6 lines with a positive column
        ' 5 are shown again.
        For i = 0 To 300
            WallUnit(i).Visible = False
        Next i

        k = 0
        For i = 0 To Control(11) - 1
            'first for straight walls
            If LineInfo(i, 0) = 6 And LineInfo(i, 5) > 0 Then
                ' A column 5 value of 10 marks a grid wall. Its units are stacked from the line's
                ' start point, with each unit's property row taken from Addition(40 + j), for
                ' Control2(7) + 1 units in all.
                If LineInfo(i, 5) = 10 Then
                    'grid walls
                    L = LineInfo(i, 1)
                    M = LineInfo(i, 2)
                    X1 = L
                    Y1 = M

                    k = k + 1
                    For j = 0 To Control2(7)
                        N = Addition(j + 40)
                        W = WallProp(N, 0)
                        H = WallProp(N, 1)
                        ' theta is column 5 of the wall properties, converted from degrees to
                        ' radians. Each unit is shifted right by W * tan(theta) per W of rise, and
                        ' H is the unit's horizontal width.
                        theta = WallProp(N, 5) * 3.141592654 / 180
                        Dx = X1 + H
                        Dy = Y1 + W
                        X1s = ScreenX(X1)
                        Y1s = ScreenY(Y1)
                        X2s = ScreenX(Dx)
                        Y2s = ScreenY(Dy)
                        Dx = X2s - X1s
                        ' Screen Y grows downward, so the height is the bottom's screen Y minus
                        ' the top's. The Top property uses the upper edge, Y2s.
                        Dy = Y1s - Y2s
                        WallUnit(j + k).Left = X1s
                        WallUnit(j + k).Top = Y2s
                        WallUnit(j + k).Width = Dx
                        WallUnit(j + k).Height = Dy
                        WallUnit(j + k).BackColor = WallColor(N)
                        WallUnit(j + k).BorderColor = WallColor(N)
                        WallUnit(j + k).Visible = True
                        X1 = X1 + W * Math.Tan(theta)
                        Y1 = Y1 + W
                    Next j
                    ' After a For loop, j is one past its limit, so k advances by exactly the
                    ' number of units drawn. With Control2(7) = 3 and k = 0: k becomes 1, units 1
                    ' to 4 are drawn, and k ends at 4.
                    k = k + j - 1
                Else

                    ' A plain wall fills the line's vertical extent with units of height W from
                    ' property row column 5 minus 1. N = Ds / W is converted to Integer by
                    ' rounding, so Ds = 3 and W = 0.5 give six units.
                    Ds = (LineInfo(i, 4) - LineInfo(i, 2))
                    L = LineInfo(i, 1)
                    M = LineInfo(i, 2)
                    W = WallProp(LineInfo(i, 5) - 1, 0)
                    H = WallProp(LineInfo(i, 5) - 1, 1)
                    theta = WallProp(LineInfo(i, 5) - 1, 5) * 3.141592654 / 180

                    N = Ds / W
                    For j = 1 To N
                        X1 = L + (j - 1) * W * Math.Tan(theta)
                        Y1 = M + j * W
                        Dx = X1 + H
                        Dy = Y1 + W
                        X1s = ScreenX(X1)
                        Y1s = ScreenY(Y1)
                        X2s = ScreenX(Dx)
                        Y2s = ScreenY(Dy)
                        Dx = X2s - X1s
                        Dy = Y1s - Y2s
                        WallUnit(j + k).Left = X1s
                        WallUnit(j + k).Top = Y1s
                        WallUnit(j + k).Width = Dx
                        WallUnit(j + k).Height = Dy
                        WallUnit(j + k).BackColor = WallColor(LineInfo(i, 5) - 1)
                        WallUnit(j + k).BorderColor = WallColor(LineInfo(i, 5) - 1)
                        WallUnit(j + k).Visible = True
                    Next j
                    ' As in the grid branch, k ends at the last unit index used, so the next wall
                    ' starts at the following slot.
                    k = k + j - 1
                End If
            End If
        Next i
        VSMain.Label3.Text = Control(11)
    End Sub

    Public Sub Trial()
        Dim i As Integer

        ' Resets every defined soil, grid, nail and shoring entry to fixed values. The counts come
        ' from Control(18), Control(17), Control(14) and Control2(12). frmReport is then disabled.
        For i = 0 To Control(18) - 1
            SoilProp(i, 2) = 0
            SoilProp(i, 3) = 30.0#
            SoilProp(i, 10) = 1

            SoilProp(i, 11) = 2

        Next i

        For i = 0 To Control(17) - 1
            GridProp(i, 0) = 1.0E+04
        Next i
        For i = 0 To Control(14) - 1
            NailProp(i, 1) = 100
        Next i

        For i = 0 To Control2(12) - 1
            ShoringProp(i, 0) = 1.0E+07
        Next i
        frmReport.Enabled = False
    End Sub

    Public Sub Arrange1()
        Dim X1 As Single, Y1 As Single
        Dim i As Integer, k As Integer, M1 As Single, M2 As Integer
        ' Does nothing unless AutoConnect is set.
        If AutoConnect = False Then Exit Sub
        Dim Lineinfo2(100, 4) As Single

        ' Any error jumps to label 10, where Resume Next continues from the statement after the
        ' one that failed.
        On Error GoTo 10
        Call Clear()
        Tol = 0.001
        ' Puts each line in a canonical direction, left end first, and for vertical lines lower
        ' end first. Type 26 lines keep their direction, as in Redrawing. A line shorter than Tol
        ' on both axes gets type 0.
        For i = 0 To LineNumber - 1
            If LineInfo(i, 1) > LineInfo(i, 3) And LineInfo(i, 0) <> 26 Then
                X1 = LineInfo(i, 1)
                Y1 = LineInfo(i, 2)
                LineInfo(i, 1) = LineInfo(i, 3)
                LineInfo(i, 2) = LineInfo(i, 4)

                LineInfo(i, 3) = X1
                LineInfo(i, 4) = Y1
            End If

            If LineInfo(i, 1) = LineInfo(i, 3) And LineInfo(i, 2) > LineInfo(i, 4) And LineInfo(i, 0) <> 26 Then

                Y1 = LineInfo(i, 2)
                LineInfo(i, 2) = LineInfo(i, 4)
                LineInfo(i, 4) = Y1
            End If
            If Math.Abs(LineInfo(i, 1) - LineInfo(i, 3)) < Tol And Math.Abs(LineInfo(i, 2) - LineInfo(i, 4)) < Tol Then

                LineInfo(i, 0) = 0
            End If

            ' Unless Control(20) is 10, type 10 lines are also ordered by Y ascending. This check
            ' comes after the X ordering, so for those lines Y order wins.
            If Control(20) <> 10 Then
                If LineInfo(i, 0) = 10 Then
                    If LineInfo(i, 2) > LineInfo(i, 4) Then
                        Y1 = LineInfo(i, 2)
                        LineInfo(i, 2) = LineInfo(i, 4)
                        LineInfo(i, 4) = Y1
                    End If
                End If
            End If
        Next i

        ' The three connection routines run in this order after every line has been normalized.
        Call LineToLine()
        Call Point_Connector()
        Call Overlap_Remover()

10:
        Resume Next
    End Sub

End Module
