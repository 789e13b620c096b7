' Edits and checks the shared line table LineInfo, which holds one row per drawn line: column 0 is
' a type or state code, columns 1 to 4 are the X1, Y1, X2, Y2 end points, column 5 is a property
' index and column 6 keeps a saved type. The editing routines add rows at index LineNumber and
' then call Arrange, or change column 0 in place. The zoom routines keep a stack of view extents
' in ScaleXY indexed by NScale. The reading routines load ERRFILE.OUT and SURFACE.OUT from VSPath
' into ErMSG, Surface and NFSs, and SortLayer groups those surfaces. DataCheck sets ErInfo to 1
' when the input fails a check.
Imports System.Math
Imports System.Drawing.Color
Imports System.IO
Imports Microsoft.VisualBasic.PowerPacks
Partial Module Module1

    ''' <summary>
    ''' Marks a chain of connected type-1 lines as state 30, starting from the line nearest above
    ''' the clicked point. It first walks right through end points, then walks left through start
    ''' points from that same line. The old type of each marked line is kept in column 6.
    ''' </summary>
    Public Sub SectorDeactivate()
        Dim LineFound(20) As Integer
        Dim LineFoundCoordinate(20) As Object
        Dim NLineFound, NLine, NLine1 As Integer
        Dim G1, G2, Gt As Single
        Dim LineTemp As Integer
        Dim X3, Y3 As Single
        Dim X1, X2, Y1, Y2, W1, W2, G As Single
        Dim I, J, NLine2 As Integer

        UndoRec()

        For I = 0 To 20
            LineFound(I) = 0
            LineFoundCoordinate(I) = 0.0
        Next

        ' Converts the clicked point to drawing coordinates. Only its X picks candidate lines, and
        ' its Y sets the lower limit.
        X1 = PPX(ZoomXX)
        Y1 = PPY(ZoomYY)

        '   Detect all the lines across the pressed horizontal line and find the lowest G.
        NLineFound = 0
        For NLine = 0 To LineNumber - 1
            If (LineInfo(NLine, 0) = 1) Then
                W1 = LineInfo(NLine, 1) : W2 = LineInfo(NLine, 2)
                X2 = LineInfo(NLine, 3) : Y2 = LineInfo(NLine, 4)
                ' Assumes each type-1 line runs left to right (X1 <= X2). For example, a click at
                ' (5, 2) on a line from (0, 0) to (10, 10) gives a line height of 5 at X = 5, so 3
                ' is stored as the height above the click. Lines that pass below the click are
                ' skipped.
                If (X1 >= W1 And X1 <= X2) Then
                    LineFound(NLineFound) = NLine
                    G1 = (Y2 - W2) / (X2 - W1)
                    G = G1 * (X1 - W1) + W2
                    If (G >= Y1) Then
                        G = G - Y1
                        LineFoundCoordinate(NLineFound) = G
                        NLineFound = NLineFound + 1
                    End If
                End If
            End If
        Next NLine

        ' When no active line lies above the click, nothing is marked.
        If (NLineFound = 0) Then Exit Sub

        '   FIND THE LOWEST LINE (WITHOUT BELOW LINES)
        G2 = 1000000000
        ' Picks the smallest height above the click, which is the nearest line. Because the test
        ' uses <=, a tie goes to the later row.
        For NLine = 0 To NLineFound - 1
            If (LineFoundCoordinate(NLine) >= 0 And LineFoundCoordinate(NLine) <= G2) Then
                G2 = LineFoundCoordinate(NLine) : LineTemp = LineFound(NLine)
            End If
        Next NLine

        ' Column 6 keeps the previous type so it can be restored, and type 30 takes the line out
        ' of every type-1 search below.
        LineInfo(LineTemp, 6) = LineInfo(LineTemp, 0)
        LineInfo(LineTemp, 0) = 30

        NLine1 = LineTemp
        NLineFound = 1


        ' FIND ALL THE LINES CONNECTED TO THE BOTTOM LINE TO FORM A SECTOR

        Do While (NLineFound <> 0)

            For I = 0 To 20
                LineFound(I) = 0
                LineFoundCoordinate(I) = 0.0
            Next

            ' Stop test for the rightward walk. The walk ends when any other row, whatever its
            ' type, ends at the same point as the current line and has a steeper slope. The walk
            ' also ends when no line continues it.
            For NLine = 0 To LineNumber - 1
                If (NLine1 <> NLine) Then

                    If (LineInfo(NLine1, 3) = LineInfo(NLine, 3) And LineInfo(NLine1, 4) = LineInfo(NLine, 4)) Then
                        W1 = LineInfo(NLine, 1) : W2 = LineInfo(NLine, 2)
                        X2 = LineInfo(NLine, 3) : Y2 = LineInfo(NLine, 4)
                        G1 = (Y2 - W2) / (X2 - W1)

                        W1 = LineInfo(NLine1, 1) : W2 = LineInfo(NLine1, 2)
                        X2 = LineInfo(NLine1, 3) : Y2 = LineInfo(NLine1, 4)
                        G2 = (Y2 - W2) / (X2 - W1)
                        If (G1 > G2) Then GoTo exit1

                    End If
                End If
            Next NLine

            NLineFound = 0
            ' Collects the still-active type-1 lines that start exactly where the current line
            ' ends. The match needs exact floating-point equality of the coordinates.
            For NLine = 0 To LineNumber - 1
                If (LineInfo(NLine, 0) = 1) Then
                    If (LineInfo(NLine1, 3) = LineInfo(NLine, 1) And LineInfo(NLine1, 4) = LineInfo(NLine, 2)) Then
                        LineFound(NLineFound) = NLine
                        NLineFound = NLineFound + 1
                    End If
                End If
            Next NLine

            ' Of those continuing lines, follows the one with the smallest slope, with ties going
            ' to the later row. It then becomes the current line for the next pass.
            G2 = 1000000000
            For NLine = 0 To NLineFound - 1
                NLine2 = LineFound(NLine)
                W1 = LineInfo(NLine2, 1) : W2 = LineInfo(NLine2, 2)
                X2 = LineInfo(NLine2, 3) : Y2 = LineInfo(NLine2, 4)

                G1 = (Y2 - W2) / (X2 - W1)
                If (G1 <= G2) Then
                    G2 = G1 : NLine1 = LineFound(NLine)
                End If
            Next NLine
            ' The loop ends on the pass that finds no continuation, so NLine1 is left at the last
            ' line that was marked.
            If (NLineFound <> 0) Then
                LineInfo(NLine1, 6) = LineInfo(NLine1, 0)
                LineInfo(NLine1, 0) = 30
            End If
        Loop
exit1:

        ' FIND THE NEXT UPPER SLOPE LINE

        NLine1 = LineTemp
        ' The leftward walk starts again from the first marked line, because only the rightward
        ' chain was followed so far.
        NLineFound = 1
        Do While (NLineFound <> 0)

            For I = 0 To 20
                LineFound(I) = 0
                LineFoundCoordinate(I) = 0.0
            Next

            ' Mirror of the rightward stop test. The walk stops when another row starts at the
            ' current start point and has a smaller slope than the current line.
            For NLine = 0 To LineNumber - 1
                If (NLine1 <> NLine) Then
                    If (LineInfo(NLine1, 1) = LineInfo(NLine, 1) And LineInfo(NLine1, 2) = LineInfo(NLine, 2)) Then
                        W1 = LineInfo(NLine, 1) : W2 = LineInfo(NLine, 2)
                        X2 = LineInfo(NLine, 3) : Y2 = LineInfo(NLine, 4)
                        G1 = (Y2 - W2) / (X2 - W1)

                        W1 = LineInfo(NLine1, 1) : W2 = LineInfo(NLine1, 2)
                        X2 = LineInfo(NLine1, 3) : Y2 = LineInfo(NLine1, 4)
                        G2 = (Y2 - W2) / (X2 - W1)
                        If (G1 < G2) Then GoTo exit2

                    End If
                End If
            Next NLine

            NLineFound = 0
            ' Looks for active type-1 lines whose end point meets the current line's start point.
            For NLine = 0 To LineNumber - 1
                If (LineInfo(NLine, 0) = 1) Then
                    If (LineInfo(NLine1, 1) = LineInfo(NLine, 3) And LineInfo(NLine1, 2) = LineInfo(NLine, 4)) Then
                        LineFound(NLineFound) = NLine
                        NLineFound = NLineFound + 1
                    End If
                End If
            Next NLine

            ' Here the largest slope wins, with the search starting from a very negative value,
            ' which is the opposite of the rightward choice.
            G2 = -1000000000
            For NLine = 0 To NLineFound - 1
                NLine2 = LineFound(NLine)
                W1 = LineInfo(NLine2, 1) : W2 = LineInfo(NLine2, 2)
                X2 = LineInfo(NLine2, 3) : Y2 = LineInfo(NLine2, 4)

                G1 = (Y2 - W2) / (X2 - W1)
                If (G1 >= G2) Then
                    G2 = G1 : NLine1 = LineFound(NLine)
                End If
            Next NLine
            If (NLineFound <> 0) Then
                LineInfo(NLine1, 6) = LineInfo(NLine1, 0)
                LineInfo(NLine1, 0) = 30
            End If
        Loop
exit2:
        Exit Sub
    End Sub
    ''' <summary>
    ''' Zooms in to the rectangle between the two stored zoom corners and pushes its extents onto
    ''' ScaleXY at the next level. At most 10 levels are allowed.
    ''' </summary>
    Public Sub ZoomInPro()
        Dim U1, U2, W1, W2, W3 As Single
        ZoomLeft.Visible = False : ZoomRight.Visible = False
        ZoomTop.Visible = False : ZoomBottom.Visible = False
        ' At level 10 the call returns before the markers are used, though they have already been
        ' hidden.
        If (NScale = 10) Then
            Exit Sub
        End If
        NScale = NScale + 1
        U1 = PPX(ZoomX) : U2 = PPX(ZoomXX)
        W2 = PPY(ZoomYY) : W1 = PPY(ZoomY)
        ' The single-line If makes all three swap statements conditional, so afterwards U1 <= U2
        ' and W2 <= W1.
        If (U1 > U2) Then W3 = U2 : U2 = U1 : U1 = W3
        If (W2 > W1) Then W3 = W1 : W1 = W2 : W2 = W3

        X0 = U1 : X1 = U2 : Y0 = W2 : Y1 = W1
        ' Saves the new extents at this level so that ZoomOutPro can return to them. Level 0 is
        ' never written here.
        ScaleXY(NScale, 0) = X0 : ScaleXY(NScale, 1) = X1
        ScaleXY(NScale, 2) = Y0 : ScaleXY(NScale, 3) = Y1
        ScaleFinder()
        VSMain.RulerDraw()
        Call Arrange3()
    End Sub

    ''' <summary>
    ''' Steps back one zoom level and restores the extents that were saved for it. At level 0 it
    ''' does nothing.
    ''' </summary>
    Public Sub ZoomOutPro()

        If (NScale = 0) Then
            Exit Sub
        End If
        NScale = NScale - 1
        X0 = ScaleXY(NScale, 0)
        X1 = ScaleXY(NScale, 1)
        Y0 = ScaleXY(NScale, 2)
        Y1 = ScaleXY(NScale, 3)


        ScaleFinder()
        VSMain.RulerDraw()
        Arrange3()
    End Sub

    ''' <summary>
    ''' Sets IEND to 1 when the foot of the perpendicular from (XXc, YYc) to the line through the
    ''' two points lies within the segment, and to 0 otherwise.
    ''' </summary>
    Public Sub Interc2(ByVal XX1 As Single, ByVal YY1 As Single, ByVal XX2 As Single, ByVal YY2 As Single, ByVal XXc As Single, ByVal YYc As Single, ByRef IEND As Integer)


        Dim G1, G2 As Single
        Dim Xa, Ya As Single

        'XXC & yyc outside the line

        IEND = 0
        ' The X range test below assumes XX1 <= XX2.
        G1 = (YY2 - YY1) / (XX2 - XX1)

        If (G1 <> 0) Then

            G2 = -1 / G1
            ' Intersects the segment's line with the perpendicular through the point. For example,
            ' segment (0,0)-(4,4) and point (0,4) give G1 = 1, G2 = -1 and a foot at (2,2), so
            ' IEND = 1.
            Xa = (G1 * XX1 - G2 * XXc - YY1 + YYc) / (G1 - G2)
            Ya = G1 * (Xa - XX1) + YY1
        Else
            Xa = XXc : Ya = YY1
        End If

        ' The Y test accepts a segment that rises or falls, but the X test does not accept a
        ' reversed segment.
        If (Xa >= XX1 And Xa <= XX2) Then
            If ((Ya >= YY1 And Ya <= YY2) Or (Ya <= YY1 And Ya >= YY2)) Then IEND = 1
        End If

    End Sub

    ''' <summary>
    ''' Adds Ia type-10 vertical lines, one per pile, with GridType as the property index. Their X
    ''' positions run from the second box in steps of the third box, and each spans from the first
    ''' box's level down by the fourth box's distance.
    ''' </summary>
    Public Sub PileArrayPro(ByVal GridType As Integer)

        ' On any error the routine returns at L1 without calling Arrange, though rows added before
        ' the error stay in place.
        On Error GoTo L1
        Dim XLenght, XSpacing, DistanceL As Single
        Dim IX, Ia As Integer
        Dim XL, YL, XR, YR As Single


        XL = System.Convert.ToSingle(Val(PileArray.TextBox1.Text))
        XLenght = System.Convert.ToSingle(Val(PileArray.TextBox2.Text))
        XSpacing = System.Convert.ToSingle(Val(PileArray.TextBox3.Text))
        DistanceL = System.Convert.ToSingle(Val(PileArray.TextBox4.Text))
        Ia = Val(PileArray.TextBox5.Text)

        ' The first box holds the top Y, so YL is the top level and YR the bottom. For example, a
        ' top of 10 and a distance of 6 give lines from Y = 4 to Y = 10.
        YL = XL
        YR = YL - DistanceL
        For IX = 1 To Ia
            XR = XLenght + (IX - 1) * XSpacing
            ' The top end is shifted 0.01 right, so X2 > X1 and the line is not exactly vertical,
            ' which keeps slope divisions by X2 - X1 finite.
            XL = XR + +System.Convert.ToSingle(0.01)
            LineInfo(LineNumber, 0) = 10
            LineInfo(LineNumber, 1) = XR : LineInfo(LineNumber, 2) = YR
            LineInfo(LineNumber, 3) = XL : LineInfo(LineNumber, 4) = YL
            LineInfo(LineNumber, 5) = GridType
            LineNumber = LineNumber + 1
        Next IX
        Arrange()
        Exit Sub
L1:
    End Sub
    Public Sub GridArrayPro(ByVal GridType As Integer, ByVal I As Integer)

        On Error GoTo L1
        Dim GXS, GXE, GY, GXI, GL As Single
        Dim YY1, YY2, XX1, XX2, GT As Single
        Dim IY As Integer

        GXS = System.Convert.ToSingle(Val(GridArray.TextBox1.Text))
        GXE = System.Convert.ToSingle(Val(GridArray.TextBox2.Text))
        GY = System.Convert.ToSingle(Val(GridArray.TextBox3.Text))
        GL = System.Convert.ToSingle(Val(GridArray.TextBox4.Text))

        ' Swaps the two levels so the loop always climbs. For example, levels 1 to 4 with GY = 1.5
        ' give lines at 1, 2.5 and 4.
        If (GXS > GXE) Then
            GT = GXS : GXS = GXE : GXE = GT
        End If
        IY = 1
        YY1 = GXS

        ' The level only grows by GY, so the loop ends only when GY is positive.
        Do While YY1 <= GXE
            If (I = 0) Then
                XX1 = GSXFinder(YY1)
            Else
                XX1 = GSXFinder2(YY1, I)
            End If
            XX2 = XX1 + System.Convert.ToSingle(GL)
            YY2 = YY1
            LineInfo(LineNumber, 0) = 3
            LineInfo(LineNumber, 1) = XX1 : LineInfo(LineNumber, 2) = YY1
            LineInfo(LineNumber, 3) = XX2 : LineInfo(LineNumber, 4) = YY2
            LineInfo(LineNumber, 5) = GridType
            YY1 = YY1 + System.Convert.ToSingle(GY)
            LineNumber = LineNumber + 1
        Loop
        If (I > 0) Then
            LineInfo(I, 0) = 0
        End If

        Arrange()
        Exit Sub
L1:
    End Sub
    ''' <summary>
    ''' Returns the smallest X at which an active type-1 line crosses the level GSY. The function
    ''' returns 0 when no line crosses it.
    ''' </summary>
    Public Function GSXFinder(ByVal GSY As Single) As Single

        Dim RStore(20) As Single
        Dim LStore(20) As Integer
        Dim I, NLine, NLineFound, GI As Integer
        Dim X1, X2, Y1, Y2 As Single
        Dim W2, W1, GSX, GS, GSYT As Single

        For I = 0 To 20 : LStore(I) = 0 : RStore(I) = 0 : Next
        NLineFound = 0

        'Finding the retaining wall slope surface

        For NLine = 0 To LineNumber - 1
            If (LineInfo(NLine, 0) = 1) Then
                X1 = LineInfo(NLine, 1) : W1 = LineInfo(NLine, 2)
                X2 = LineInfo(NLine, 3) : W2 = LineInfo(NLine, 4)

                ' Needs W1 <= W2, so only lines whose Y rises from start to end are found, and
                ' horizontal lines are skipped. For example, the line (2,0)-(6,4) at GSY = 1 gives
                ' X = 3.
                If (GSY >= W1 And GSY <= W2) Then
                    If ((W2 - W1) <> 0) Then
                        LStore(NLineFound) = NLine
                        GS = (X2 - X1) / (W2 - W1)
                        GSX = GS * (GSY - W1) + X1
                        RStore(NLineFound) = GSX
                        NLineFound = NLineFound + 1
                    End If
                End If
            End If
        Next NLine
        ' Keeps the minimum of the crossings. RStore holds 21 entries.
        GSYT = 100000000000
        For GI = 0 To NLineFound - 1
            If (RStore(GI) < GSYT) Then GSYT = RStore(GI) : GSXFinder = RStore(GI)
        Next
    End Function
    Public Function GSXFinder2(ByVal GSY As Single, ByVal I As Integer) As Single

        Dim RStore(20) As Single
        Dim LStore(20) As Integer
        Dim GI, NLine, NI, NLineFound As Integer
        Dim X1, X2, Y1, Y2 As Single
        Dim W1, W2, GSX, GS, GSYT As Single

        For GI = 0 To 20 : LStore(GI) = 0 : RStore(GI) = 0 : Next
        NLineFound = 0

        X1 = LineInfo(I, 1) : W1 = LineInfo(I, 2)
        X2 = LineInfo(I, 3) : W2 = LineInfo(I, 4)

        If (GSY >= W1 And GSY <= W2) Then
            If ((W2 - W1) <> 0) Then
                LStore(NLineFound) = I
                GS = (X2 - X1) / (W2 - W1)
                GSX = GS * (GSY - W1) + X1
                RStore(NLineFound) = GSX
                NLineFound = NLineFound + 1
            End If
        End If
        GSYT = 100000000000
        For NI = 0 To NLineFound - 1
            If (RStore(NI) < GSYT) Then GSYT = RStore(NI) : GS = RStore(NI)
        Next
        GSXFinder2 = GS
    End Function
    ''' <summary>
    ''' Adds soil nails at levels taken from the first two boxes, stepping by the third box. Each
    ''' nail starts at the face X found by GSXFinder, or by GSXFinder2 on line I. A nail is an
    ''' optional type-8 part of length DD followed by a type-9 part of length DistU, both pointing
    ''' down at NAngle*Rd radians below horizontal.
    ''' </summary>
    Public Sub NailArrayPro(ByVal NailType As Integer, ByVal I As Integer)

        On Error GoTo L1
        Dim NailLenght, NailSpacing, NAngle, DistU, DistS As Single
        Dim IX, Ia As Integer
        Dim Xs, Ys, XE, YE, XL, YL, XR, YR As Single

        NailLenght = System.Convert.ToSingle(Val(NailArray.TextBox1.Text))
        NailSpacing = System.Convert.ToSingle(Val(NailArray.TextBox2.Text))
        Dim AA As Single = System.Convert.ToSingle(Val(NailArray.TextBox3.Text))
        NAngle = System.Convert.ToSingle(Val(NailArray.TextBox4.Text))
        Dim DD As Single = System.Convert.ToSingle(Val(NailArray.TextBox5.Text))
        DistU = System.Convert.ToSingle(Val(NailArray.TextBox6.Text))

        ' Orders the two levels so that XL climbs. XL carries the Y level and YL the face X found
        ' for it.
        If (NailLenght > NailSpacing) Then
            Xs = NailLenght : NailLenght = NailSpacing : NailSpacing = Xs
        End If
        Ia = 1
        XL = NailLenght

        ' The level grows by AA, so the loop ends only when AA is positive.
        Do While XL <= NailSpacing
            If (I = 0) Then
                YL = GSXFinder(XL)
            Else
                YL = GSXFinder2(XL, I)
            End If

            ' The type-8 part starts 0.05 left of the face, and the type-9 part starts exactly at
            ' its end. DataCheck matches type-8 ends to type-9 starts in this same way.
            If (DD > 0) Then
                XE = YL + DD * Cos(NAngle * Rd)
                YE = XL - DD * Sin(NAngle * Rd)
                LineInfo(LineNumber, 0) = 8
                LineInfo(LineNumber, 1) = YL - System.Convert.ToSingle(0.05) : LineInfo(LineNumber, 2) = XL
                LineInfo(LineNumber, 3) = XE : LineInfo(LineNumber, 4) = YE
                LineInfo(LineNumber, 5) = NailType
                LineNumber = LineNumber + 1
                Xs = XE
                Ys = YE
                XE = Xs + DistU * Cos(NAngle * Rd)
                YE = Ys - DistU * Sin(NAngle * Rd)
                LineInfo(LineNumber, 0) = 9
                LineInfo(LineNumber, 1) = Xs : LineInfo(LineNumber, 2) = Ys
                LineInfo(LineNumber, 3) = XE : LineInfo(LineNumber, 4) = YE
                LineInfo(LineNumber, 5) = NailType
                LineNumber = LineNumber + 1
            Else
                ' With no DD, a single type-9 part starts at the face. For example, DistU = 10 at
                ' an angle of 0 ends 10 to the right at the same level.
                XE = YL + DistU * Cos(NAngle * Rd)
                YE = XL - DistU * Sin(NAngle * Rd)
                LineInfo(LineNumber, 0) = 9
                LineInfo(LineNumber, 1) = YL : LineInfo(LineNumber, 2) = XL
                LineInfo(LineNumber, 3) = XE : LineInfo(LineNumber, 4) = YE
                LineInfo(LineNumber, 5) = NailType
                LineNumber = LineNumber + 1
            End If
            XL = XL + AA
        Loop
        Arrange()
        Exit Sub
L1:
    End Sub
    ''' <summary>
    ''' Moves one end of the shared segment (U1,W1)-(U2,W2) to its first crossing with the first
    ''' Control(0) lines. IEND = 0 moves the start point, and any other value moves the end point.
    ''' </summary>
    Public Sub Interc(ByVal IEND As Integer)

        Dim NLine, NLineLast As Integer
        Dim SS1, SS2, X1, X2, Y1, Y2, YY, XX As Single

        ' A vertical segment is given a very large slope so that the intersection formula can
        ' still be used.
        If ((U2 - U1) <> 0) Then
            SS2 = (W2 - W1) / (U2 - U1)
        Else
            SS2 = 1000000000
        End If
        For NLine = 0 To Control(0) - 1
            X1 = LineInfo(NLine, 1) : Y1 = LineInfo(NLine, 2)
            X2 = LineInfo(NLine, 3) : Y2 = LineInfo(NLine, 4)
            SS1 = (Y2 - Y1) / (X2 - X1)

            If (SS1 <> SS2) Then

                ' Parallel lines are skipped, and otherwise the two infinite lines are
                ' intersected.
                XX = (SS1 * X1 - SS2 * U1 - Y1 + W1) / (SS1 - SS2)
                YY = SS1 * (XX - X1) + Y1
            Else
                Continue For
            End If
            ' The crossing must lie within the segment's X range in either direction, and within
            ' the table line's X range, which assumes X1 <= X2. The first such hit ends the
            ' search.
            If ((XX >= U1 And XX <= U2) Or (XX <= U1 And XX >= U2)) Then
                If ((XX >= X1 And XX <= X2)) Then
                    If (IEND = 0) Then U1 = XX : W1 = YY Else U2 = XX : W2 = YY
                    Exit Sub
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Runs SSMain with a wait cursor, then shows the result control.
    ''' </summary>
    Public Sub Calculation()

        VSMain.Cursor = Cursors.WaitCursor
        SSMain()
        MsgBox("Calculation is completed.", MsgBoxStyle.OkOnly, "Visual Slope")
        VSMain.Cursor = Cursors.Arrow
        frmAnalysis.Button8.Enabled = False
        frmAnalysis.Result1.Visible = True

        ' The extra button is enabled only for analysis types 1, 2, 5 and 18 in Control(20).
        If (Control(20) = 1 Or Control(20) = 2 Or Control(20) = 5 Or Control(20) = 18) Then
            frmAnalysis.Button8.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Loads up to six quoted lines from ERRFILE.OUT into ErMSG and sets ErInfo to the number of
    ''' lines read before the first blank one. ErInfo stays 0 when all six lines are filled.
    ''' </summary>
    Public Sub ErrReadPro()


        ' Resume Next carries on after each failing statement. At end of file ReadLine gives
        ' Nothing, Trim then fails, and ErMSG(J) receives Nothing, which VB's = treats as equal to
        ' "". This means the end of the file also stops the loop.
        On Error GoTo L1
        Dim J As Integer
        Dim ErInput As String
        Dim RInfoFile As StreamReader

        ErInput = VSPath + "ERRFILE.OUT"

        RInfoFile = New StreamReader(ErInput)
        ErInfo = 0
        For J = 0 To 5
            ErMSG(J) = ""
        Next
        For J = 0 To 5
            ErInput = RInfoFile.ReadLine
            ErInput = ErInput.Trim(Chr(34))
            ErMSG(J) = ErInput
            If (ErMSG(J) = "") Then
                RInfoFile.Close()
                ErInfo = J
                Exit For
            End If
        Next
        RInfoFile.Close()
        Exit Sub
L1:
        Resume Next
    End Sub

    ''' <summary>
    ''' Reads the records of SURFACE.OUT. Each record is a line that is skipped, a line with a point
    ''' count and a value stored in NFSs, and then that many coordinate lines. MinFS and MaxFS track
    ''' the range of the NFSs values.
    ''' </summary>
    Public Sub NPointInput()


        On Error GoTo L0
        Dim J As Integer
        Dim ErInput As String
        Dim RInfoFile As StreamReader

        ErInput = VSPath + "SURFACE.OUT"
        RInfoFile = New StreamReader(ErInput)

        MinFS = 1000
        MaxFS = -1000
        ' The records are numbered from 1, and the loop has no end-of-file test. An error, such as
        ' reading past the end, jumps to L0.
        For J = 1 To 10000

            ErInput = RInfoFile.ReadLine
            ErInput = RInfoFile.ReadLine
            Call Get_Text2(ErInput, 2)
            CString(0) = CString(0).Trim(Chr(34))
            CString(1) = CString(1).Trim(Chr(34))
            SurfPoint(J) = CString(0)
            NFSs(J) = CString(1)

            If (NFSs(J) > MaxFS) Then MaxFS = NFSs(J)
            If (NFSs(J) < MinFS) Then MinFS = NFSs(J)
            Dim I As Integer
            ' The points of each record go into Surface(point, 0 or 1, record).
            For I = 0 To SurfPoint(J) - 1
                ErInput = RInfoFile.ReadLine
                Call Get_Text2(ErInput, 2)
                CString(0) = CString(0).Trim(Chr(34))
                CString(1) = CString(1).Trim(Chr(34))
                Surface(I, 0, J) = CString(0)
                Surface(I, 1, J) = CString(1)
            Next I
        Next J
' J is the record being read when the error occurred, so complete records are 1 to Nsurface - 1.
' If the file cannot be opened, J is 0 and the reader is Nothing.
L0:
        Nsurface = J
        If RInfoFile IsNot Nothing Then RInfoFile.Close()
    End Sub
    '============================================================================================
    Public Sub DataCheck()
        ' Checks the first Control(11) lines by type, and then the analysis settings. Each problem
        ' shows its own message and sets ErInfo to 1, so several problems can be reported in one
        ' run. The only early return is the final extension check.
        Dim Msg As String
        Dim SX1, SY1, SX2, SY2 As Single
        Dim Response, I, IT, ILL, NSect, ILT As Integer
        Dim UL, WL, U1, W1, U2, W2, UT, WT As Single
        ErInfo = 0
        For IT = 0 To Control(11) - 1
            ILT = LineInfo(IT, 0)
            Select Case ILT
                Case 1
                    If (LineInfo(IT, 1) > LineInfo(IT, 3)) Then
                        MsgBox("There is a line with X1>X2", MsgBoxStyle.OkOnly, "Error Infomation") : ErInfo = 1
                    End If
                    ' A property index of 0 or one above Control(18) means the line has no soil
                    ' assigned. Geogrid lines and nails use Control(17) and Control(14) in the
                    ' same way.
                    If (LineInfo(IT, 5) = 0 Or LineInfo(IT, 5) > Control(18)) Then
                        SX1 = LineInfo(IT, 1) : SY1 = LineInfo(IT, 2)
                        SX2 = LineInfo(IT, 3) : SY2 = LineInfo(IT, 4)
                        Msg = "No soil properties assigned to line with X1= " + Str(SX1) + " Y1= " + Str(SY1) + " X2= " + Str(SX2) + " Y2= " + Str(SY2)
                        MsgBox(Msg, MsgBoxStyle.OkOnly, "Error Infomation") : ErInfo = 1
                    End If
                Case 3
                    If (LineInfo(IT, 1) >= LineInfo(IT, 3)) Then
                        MsgBox("There is a geogrid line with X1>X2", MsgBoxStyle.OkOnly, "Error Infomation") : ErInfo = 1
                    End If
                    If (LineInfo(IT, 5) = 0 Or LineInfo(IT, 5) > Control(17)) Then
                        MsgBox("Parameters are not assigned to a geogrid line.", MsgBoxStyle.OkOnly, "Error Infomation") : ErInfo = 1
                    End If
                Case 4
                    ' The property index is one-based, so row ILL of LoadInfo belongs to this
                    ' load. A value of 1 in its column 1 is what is reported here as missing
                    ' intensity.
                    ILL = LineInfo(IT, 5) - 1
                    If (LoadInfo(ILL, 1) = 1) Then
                        MsgBox("Load intensity is not assigned.", MsgBoxStyle.OkOnly, "Error Infomation") : ErInfo = 1
                    End If
                Case 8
                    ' Counts the type-9 lines that start at this type-8 line's end. Answering Yes
                    ' to the warning counts it as an error.
                    NSect = 0
                    For I = 0 To Control(11) - 1
                        If (LineInfo(I, 0) = 9) Then
                            If (LineInfo(IT, 3) = LineInfo(I, 1) And LineInfo(IT, 4) = LineInfo(I, 2)) Then NSect = NSect + 1
                        End If
                    Next
                    If (NSect > 1) Then
                        Response = MsgBox("One unbonded section connected to more than one bonded sections, Do you want to make a change？", MsgBoxStyle.YesNo, "Warning")
                        If (Response = MsgBoxResult.Yes) Then ErInfo = 1
                    End If

                Case 9
                    If (LineInfo(IT, 1) >= LineInfo(IT, 3)) Then

                        MsgBox("Soil nail X1>X2", MsgBoxStyle.OkOnly, "Error Infomation") : ErInfo = 1
                    End If
                    If (LineInfo(IT, 5) = 0 Or LineInfo(IT, 5) > Control(14)) Then
                        MsgBox("Parameters are not assigned to a soil nail.", MsgBoxStyle.OkOnly, "Error Infomation") : ErInfo = 1
                    End If
            End Select
        Next
        '--------------------------------------------------------------------
        If (Control(20) = 0) Then
            ' Zero in Control(20) means no analysis type was chosen.
            MsgBox("No analysis type is given.", MsgBoxStyle.OkOnly, "Error Infomation") : ErInfo = 1
        End If
        '----------------------------------------------------------------------
        If (Control(20) = 4) Then
            ' For analysis type 4, the end of row Control(0) - 1 is the reference point (U1, W1).
            U1 = LineInfo(Control(0) - 1, 3) : W1 = LineInfo(Control(0) - 1, 4)
            For I = 0 To Control(11) - 1
                If (LineInfo(I, 0) = 3) Then
                    U2 = LineInfo(I, 3) : W2 = LineInfo(I, 4)
                    If (W1 > W2) Then
                        WL = W1 - W2
                        ' The reach is projected from each grid end below W1. For example, W1 = 10
                        ' and a grid end at (5, 4) give WL = 6 and UL of about 5 + 6 × 1.03 =
                        ' 11.2, which fails when U1 = 10.
                        UL = U2 + WL * System.Math.Tan(0.8)
                        If (UL > U1) Then
                            MsgBox("Further extend the top slope line to meet analysis requirements.", MsgBoxStyle.OkOnly, "Error Infomation") : ErInfo = 1
                            Exit Sub
                        End If
                    End If
                End If
            Next I
        End If
    End Sub
    ''' <summary>
    ''' Groups runs of adjacent surfaces that share the Y of their first point into layers, from 1
    ''' to Mlayers. Each layer stores its shared Y and the smallest NFSs in its run. A later run
    ''' with a Y already used starts a new layer.
    ''' </summary>
    Public Sub SortLayer()
        Dim SI, NSC, I, JS, J As Integer
        Dim SFS, SFF As Single
        JS = 1
        SFS = NFSs(1) : SFF = Surface(0, 1, 1)
        For I = 1 To Nsurface - 1
            ' SI ends at the last surface of the run, and that surface's 21 points are what get
            ' copied, not those of the lowest-value surface.
            If (SFF = Surface(0, 1, I)) Then
                SI = I
                If (NFSs(I) <= SFS) Then SFS = NFSs(I)
            Else
                ' For example, first-point Y values 5, 5, 7 with values 1.4, 1.2, 1.3 give layer 1
                ' = (5, 1.2) using surface 2. The run for 7 is stored after the loop.
                LayerENF(JS, 0) = SFF
                LayerENF(JS, 1) = SFS

                SFS = NFSs(I)
                SFF = Surface(0, 1, I)
                For J = 0 To 20
                    LayerSurf(J, 0, JS) = Surface(J, 0, SI)
                    LayerSurf(J, 1, JS) = Surface(J, 1, SI)
                Next J
                JS = JS + 1
                SI = I
            End If

        Next I

        ' Stores the last run, which the loop never closes itself.
        LayerENF(JS, 0) = SFF
        LayerENF(JS, 1) = SFS
        For J = 0 To 20
            LayerSurf(J, 0, JS) = Surface(J, 0, SI)
            LayerSurf(J, 1, JS) = Surface(J, 1, SI)
        Next J
        Mlayers = JS
    End Sub

End Module
