' Assigns soil types to geometry lines and traces the closed boundary walks that define soil
' polygons, all on the shared table LineInfo, where column 0 is the line type, columns 1 to 4 hold
' the start and end x and y, and column 5 holds the soil. The clicked point comes from
' PPX(PanelpX) and PPY(PanelpY), and the starting line is the one that spans its x with the
' smallest nonnegative gap, the line's y minus the point's y. MaterialAssign1 spreads the Label5
' soil along slope-chosen chains of connected lines. MaterialAssign3 and PolyCheck step at each
' vertex to the connected line with the smallest wrapped angle until they return to the first
' point; the first stores soil and line indices in PolyCurrent, and the second stores only points
' in CompareXPoint and CompareYPoint. PolyCheck2 rebuilds each stored polygon from PolygonGroup
' into XPoint and YPoint and updates the first one PointInPolygon reports as containing a point.
Option Explicit On
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Math
Imports Microsoft.VisualBasic.PowerPacks
Imports AxCONTOUROCXLib

Partial Public Class VSMain
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region

    ''' <summary>
    ''' Picks the type 1 line nearest at or above the clicked point, then extends the Label5 soil
    ''' forward from its end point and afterwards backward from its start point, one connected type
    ''' 1 line per step, matching endpoints by exact equality. UndoRec is called before any LineInfo
    ''' change.
    ''' </summary>
    Sub MaterialAssign1()
        'Assign soil type of the label to the line above the point and the lines connected to it
        Dim ZK(Math.Max(20, LineNumber)) As Integer
        Dim ZV(Math.Max(20, LineNumber)) As Object
        Dim N, L, K, K1, IN_Renamed As Integer
        Dim ZNOW, ZMIN, Z As Object
        Dim X3, Y3, X4, Y4 As Object

        UndoRec()
        For K = 0 To 20
            ZK(K) = 0
            ZV(K) = 0.0
        Next K

        XX = PPX(PanelpX)
        YY = PPY(PanelpY)
        N = 0
        For L = 0 To LineNumber - 1
            If LineInfo(L, 0) = 1 Then
                X3 = LineInfo(L, 1)
                Y3 = LineInfo(L, 2)
                X4 = LineInfo(L, 3)
                Y4 = LineInfo(L, 4)
                'Check of line crosses a horizontal line at XX
                If XX >= X3 And XX <= X4 Then
                    ' The gap is the line's y at XX minus YY; e.g. a line from (0,10) to (10,20)
                    ' with XX 4 and YY 12 gives slope 1, y 14 and gap 2, while a flat line at y 5
                    ' gives -7 and fails the nonnegative test below. The span test expects column
                    ' 1 x not to exceed column 3 x.
                    ZK(N) = L
                    ZNOW = (Y4 - Y3) / (X4 - X3)
                    Z = ZNOW * (XX - X3) + Y3 - YY
                    ZV(N) = Z
                    N = N + 1
                End If
            End If
        Next L
        ZMIN = 999999999.0#
        K1 = -1
        For K = 0 To N - 1
            ' The <= lets a later line with an equal gap replace an earlier one; K1 stays -1 when
            ' nothing lies at or above the point, and the method then returns without touching
            ' LineInfo.
            If ZV(K) >= 0 And ZV(K) <= ZMIN Then
                ZMIN = ZV(K)
                K1 = ZK(K)
            End If
        Next K
        If K1 < 0 Then Exit Sub

        ' The chosen line takes Label5's colour and Val of its text as the soil code in column 5.
        CType(GeoLine(K1), Shape).BorderColor = Label5.BackColor
        LineInfo(K1, 5) = Val(Label5.Text)
        IN_Renamed = K1
        N = 1
        ' Forward walk: N counts the type 1 lines that start where the current line ends, and the
        ' loop stops after a pass finds none, in which case the current line is just painted
        ' again.
        Do While N <> 0
            For K = 0 To 20
                ZK(K) = 0
                ZV(K) = 0.0
            Next K
            ' Before stepping, any other line of any type that ends at the same point with a
            ' larger slope than the current line stops the forward walk, leaving the current line
            ' as the last one painted in this direction.
            For L = 0 To LineNumber - 1
                If Not (IN_Renamed = L) Then
                    If LineInfo(IN_Renamed, 3) = LineInfo(L, 3) And LineInfo(IN_Renamed, 4) = LineInfo(L, 4) Then
                        X3 = LineInfo(L, 1)
                        Y3 = LineInfo(L, 2)
                        X4 = LineInfo(L, 3)
                        Y4 = LineInfo(L, 4)
                        ZNOW = (Y4 - Y3) / (X4 - X3)
                        X3 = LineInfo(IN_Renamed, 1)
                        Y3 = LineInfo(IN_Renamed, 2)
                        X4 = LineInfo(IN_Renamed, 3)
                        Y4 = LineInfo(IN_Renamed, 4)
                        ZMIN = (Y4 - Y3) / (X4 - X3)
                        If ZNOW > ZMIN Then Exit Do
                    End If
                End If
            Next L
            N = 0
            For L = 0 To LineNumber - 1
                If LineInfo(L, 0) = 1 Then
                    If LineInfo(IN_Renamed, 3) = LineInfo(L, 1) And LineInfo(IN_Renamed, 4) = LineInfo(L, 2) Then
                        ZK(N) = L
                        N = N + 1
                    End If
                End If
            Next L
            ' Among the lines leaving the current end, the smallest slope wins, later lines
            ' winning ties; e.g. slopes 0.5 and -2 pick -2.
            ZMIN = 999999999.0#
            For K = 0 To N - 1
                L = ZK(K)
                X3 = LineInfo(L, 1)
                Y3 = LineInfo(L, 2)
                X4 = LineInfo(L, 3)
                Y4 = LineInfo(L, 4)
                ZNOW = (Y4 - Y3) / (X4 - X3)
                If ZNOW <= ZMIN Then
                    ZMIN = ZNOW
                    IN_Renamed = ZK(K)
                End If
            Next K
            CType(GeoLine(IN_Renamed), Shape).BorderColor = Label5.BackColor
            LineInfo(IN_Renamed, 5) = Val(Label5.Text)
        Loop

        ' The backward walk from the first line's start mirrors the forward one: another line
        ' sharing the current start with a smaller slope ends the whole method, and each step
        ' takes the type 1 line ending at the current start with the largest slope.
        IN_Renamed = K1
        N = 1
        Do While N <> 0
            For K = 0 To 20
                ZK(K) = 0
                ZV(K) = 0.0
            Next K
            For L = 0 To LineNumber - 1
                If Not (IN_Renamed = L) Then
                    If LineInfo(IN_Renamed, 1) = LineInfo(L, 1) And LineInfo(IN_Renamed, 2) = LineInfo(L, 2) Then
                        X3 = LineInfo(L, 1)
                        Y3 = LineInfo(L, 2)
                        X4 = LineInfo(L, 3)
                        Y4 = LineInfo(L, 4)
                        ZNOW = (Y4 - Y3) / (X4 - X3)
                        X3 = LineInfo(IN_Renamed, 1)
                        Y3 = LineInfo(IN_Renamed, 2)
                        X4 = LineInfo(IN_Renamed, 3)
                        Y4 = LineInfo(IN_Renamed, 4)
                        ZMIN = (Y4 - Y3) / (X4 - X3)
                        If ZNOW < ZMIN Then Exit Sub
                    End If
                End If
            Next L
            N = 0
            For L = 0 To LineNumber - 1
                If LineInfo(L, 0) = 1 Then
                    If LineInfo(IN_Renamed, 1) = LineInfo(L, 3) And LineInfo(IN_Renamed, 2) = LineInfo(L, 4) Then
                        ZK(N) = L
                        N = N + 1
                    End If
                End If
            Next L
            ZMIN = -999999999.0#
            For K = 0 To N - 1
                L = ZK(K)
                X3 = LineInfo(L, 1)
                Y3 = LineInfo(L, 2)
                X4 = LineInfo(L, 3)
                Y4 = LineInfo(L, 4)
                ZNOW = (Y4 - Y3) / (X4 - X3)
                If ZNOW >= ZMIN Then
                    ZMIN = ZNOW
                    IN_Renamed = ZK(K)
                End If
            Next K
            CType(GeoLine(IN_Renamed), Shape).BorderColor = Label5.BackColor
            LineInfo(IN_Renamed, 5) = Val(Label5.Text)
        Loop
    End Sub
    ''' <summary>
    ''' Returns in l the number of type 1 or 27 lines, among the first Control(11), that span the
    ''' clicked x at or above the clicked point, and in Lselected the one with the smallest gap.
    ''' Lselected is left unchanged when l is 0, so callers test l first; the candidate arrays have
    ''' slots 0 to 100.
    ''' </summary>
    Sub FindLineAbove(ByRef l As Integer, ByRef Lselected As Integer)
        Dim zNOW, Zmin As Single
        Dim LINES(0 To 100) As Integer
        Dim Z(0 To 100) As Object
        Dim ynew, xnew, x3, y3, x4, y4 As Single
        Dim K, LL As Integer

        For K = 0 To 100
            LINES(K) = 0
            Z(K) = 0.0
        Next K

        xnew = PPX(PanelpX)
        ynew = PPY(PanelpY)
        l = 0
        For LL = 0 To Control(11) - 1
            If LineInfo(LL, 0) = 1 Or LineInfo(LL, 0) = 27 Then
                x3 = LineInfo(LL, 1)
                y3 = LineInfo(LL, 2)
                x4 = LineInfo(LL, 3)
                y4 = LineInfo(LL, 4)
                'Check of line crosses a horizontal line at xnew
                If xnew >= x3 And xnew <= x4 Then
                    ' Same gap as in MaterialAssign1, held in Single.
                    zNOW = (y4 - y3) / (x4 - x3)
                    zNOW = zNOW * (xnew - x3) + y3 - ynew
                    If zNOW >= 0 Then
                        LINES(l) = LL
                        Z(l) = zNOW
                        l = l + 1
                    End If
                End If
            End If

        Next LL

        Zmin = 1000000000.0
        For K = 0 To l - 1
            ' Every stored gap is already nonnegative; ties go to the later line, and a gap above
            ' 1e9 is never selected.
            If Z(K) >= 0 And Z(K) <= Zmin Then
                Zmin = Z(K)
                Lselected = LINES(K)
            End If
        Next K

    End Sub

    ''' <summary>
    ''' Same search as FindLineAbove, but it admits type 30 lines whose column 6 is 1 in place of
    ''' type 27 lines.
    ''' </summary>
    Sub FindLineAbove2(ByRef l As Integer, ByRef Lselected As Integer)
        Dim zNOW, Zmin As Single
        Dim LINES(0 To 100) As Integer
        Dim Z(0 To 100) As Object
        Dim ynew, xnew, x3, y3, x4, y4 As Single
        Dim K, LL As Integer

        For K = 0 To 100
            LINES(K) = 0
            Z(K) = 0.0
        Next K

        xnew = PPX(PanelpX)
        ynew = PPY(PanelpY)
        l = 0
        For LL = 0 To Control(11) - 1
            If LineInfo(LL, 0) = 1 Or (LineInfo(LL, 0) = 30 And LineInfo(LL, 6) = 1) Then
                x3 = LineInfo(LL, 1)
                y3 = LineInfo(LL, 2)
                x4 = LineInfo(LL, 3)
                y4 = LineInfo(LL, 4)
                'Check of line crosses a horizontal line at xnew
                If xnew >= x3 And xnew <= x4 Then
                    zNOW = (y4 - y3) / (x4 - x3)
                    zNOW = zNOW * (xnew - x3) + y3 - ynew
                    If zNOW >= 0 Then
                        LINES(l) = LL
                        Z(l) = zNOW
                        l = l + 1
                    End If
                End If
            End If

        Next LL

        Zmin = 1000000000.0
        For K = 0 To l - 1
            If Z(K) >= 0 And Z(K) <= Zmin Then
                Zmin = Z(K)
                Lselected = LINES(K)
            End If
        Next K

    End Sub

    ''' <summary>
    ''' Walks the closed boundary around the clicked point starting from the line above it, giving
    ''' lines on the way the soil SoilCurrent, and stores the visited line indices in PolyCurrent
    ''' from slot 0 with the count in slot 49 and the soil in slot 50. XPoint and YPoint receive the
    ''' vertex at which each line is entered, so XPoint(0) and YPoint(0) are the target that closes
    ''' the walk.
    ''' </summary>
    Sub MaterialAssign3()
        Dim IN_Renamed, LMIN, K1, K As Integer
        Dim XA, YA, XB, YB As Single
        Dim Ldir, Ldir1, AngleMin As Single
        Dim XO, YO As Single
        Dim tol As Single
        Dim Temp As Integer  'Emergency Temp variable

        ' PolyCurrent is recreated with 51 slots on every call; the early exit below leaves slots
        ' 49 and 50 unset.
        ReDim PolyCurrent(50)
        tol = 0.001
        PolygonPoints0 = 0

        FindLineAbove(IN_Renamed, LMIN)
        If IN_Renamed = 0 Then Exit Sub
        K1 = LMIN
        PolyCurrent(PolygonPoints0) = K1
        ' Lines walked forward, the first included, get the soil and LinePoly column 0 set to 1,
        ' and a line with that mark is not given a soil when a later step walks it in reverse.
        LineInfo(LMIN, 5) = SoilCurrent
        LinePoly(LMIN, 0) = 1
        LinePoly(LMIN, 1) = SoilCurrent
        XPoint(PolygonPoints0) = LineInfo(K1, 1)
        YPoint(PolygonPoints0) = LineInfo(K1, 2)
        PolygonPoints0 = PolygonPoints0 + 1
        ' Ldir points from the end back to the start, the direction the walk came from, and the
        ' end becomes the current vertex XO, YO.
        XA = LineInfo(K1, 1) - LineInfo(K1, 3)
        YA = LineInfo(K1, 2) - LineInfo(K1, 4)
        Ldir = Atan2(YA, XA)
        XO = LineInfo(K1, 3)
        YO = LineInfo(K1, 4)

        Do While Not (Abs(XO - XPoint(0)) < tol And Abs(YO - YPoint(0)) < tol)
            AngleMin = 10000000000000.0#
            IN_Renamed = 0
            For K = 0 To Control(11) - 1
                ' Candidates are lines other than the current one that are type 1 or 27 or have
                ' column 6 set to 1; those with column 6 set must also be type 1, 27 or 30, else
                ' the jump to InsideLevee skips them.
                If K <> K1 And (LineInfo(K, 0) = 1 Or LineInfo(K, 0) = 27 Or LineInfo(K, 6) = 1) Then
                    If LineInfo(K, 6) = 1 Then
                        If (LineInfo(K, 0) = 1) OrElse (LineInfo(K, 0) = 27) OrElse (LineInfo(K, 0) = 30) Then
                            'do nothing
                        Else : GoTo InsideLevee
                        End If
                    End If
                    If Abs(XO - LineInfo(K, 1)) < tol And Abs(YO - LineInfo(K, 2)) < tol Then
                        XB = LineInfo(K, 3) - LineInfo(K, 1)
                        YB = LineInfo(K, 4) - LineInfo(K, 2)
                        Ldir1 = Atan2(YB, XB)
                        ' Each candidate's outgoing direction is measured from Ldir and raised by
                        ' 6.28 when negative, and the smallest angle wins, the earliest line on
                        ' ties. Example: arriving along (0,0) to (1,0) gives Ldir about 3.1416;
                        ' leaving toward (1,-1) scores about 1.5676, toward (2,0) about 3.1384 and
                        ' toward (1,1) about 4.7092, so (1,-1) is taken.
                        Ldir1 = Ldir1 - Ldir
                        If Ldir1 < 0 Then Ldir1 = Ldir1 + 6.28
                        If Ldir1 < AngleMin Then
                            IN_Renamed = 1
                            AngleMin = Ldir1
                            Temp = K
                        End If
                    End If
                    If Abs(XO - LineInfo(K, 3)) < tol And Abs(YO - LineInfo(K, 4)) < tol Then
                        XB = LineInfo(K, 1) - LineInfo(K, 3)
                        YB = LineInfo(K, 2) - LineInfo(K, 4)
                        Ldir1 = Atan2(YB, XB)
                        Ldir1 = Ldir1 - Ldir
                        ' Here an angle of exactly zero also wraps to 6.28, so an end-matched line
                        ' pointing straight along Ldir ranks last, whereas a start-matched one in
                        ' that direction scores 0.
                        If Ldir1 <= 0 Then Ldir1 = Ldir1 + 6.28
                        If Ldir1 < AngleMin Then
                            IN_Renamed = 2
                            AngleMin = Ldir1
                            Temp = K
                        End If
                    End If
                End If
InsideLevee:
            Next K

            ' A walk that never returns to the first point within tol stops once PolyCurrent's 49
            ' line slots are full (slots 49 and 50 hold the count and the soil) and reports -1.
            If PolygonPoints0 > 48 Then
                PolygonPoints0 = -1 '  'it didn't work.  This is needed if you 
                ' click on a dead end and continue in both directions.
                Exit Do
            End If
            ' IN_Renamed 1 means the chosen line starts at the vertex and is walked forward, 2
            ' that it ends there and is walked in reverse, and 0 that no line continues, which
            ' makes the walk fail with -1.
            Select Case IN_Renamed
                Case 0              'Done
                    PolygonPoints0 = -1
                    Exit Do
                Case 1
                    K1 = Temp
                    XO = LineInfo(K1, 3)
                    YO = LineInfo(K1, 4)
                    XA = LineInfo(K1, 1) - LineInfo(K1, 3)
                    YA = LineInfo(K1, 2) - LineInfo(K1, 4)
                    Ldir = Atan2(YA, XA)

                    ' The recorded point is the current vertex, here the line's start.
                    XPoint(PolygonPoints0) = LineInfo(K1, 1)
                    YPoint(PolygonPoints0) = LineInfo(K1, 2)
                    LineInfo(K1, 5) = SoilCurrent
                    LinePoly(K1, 0) = 1
                    LinePoly(K1, 1) = SoilCurrent
                    PolyCurrent(PolygonPoints0) = K1
                    PolygonPoints0 = PolygonPoints0 + 1

                Case 2
                    K1 = Temp
                    XO = LineInfo(K1, 1)
                    YO = LineInfo(K1, 2)
                    XA = LineInfo(K1, 3) - LineInfo(K1, 1)
                    YA = LineInfo(K1, 4) - LineInfo(K1, 2)
                    Ldir = Atan2(YA, XA)

                    ' In reverse the recorded point is the line's end, again the current vertex;
                    ' the soil is written only if no forward walk has marked the line, and its
                    ' mark stays 0.
                    XPoint(PolygonPoints0) = LineInfo(K1, 3)
                    YPoint(PolygonPoints0) = LineInfo(K1, 4)
                    If LinePoly(K1, 0) = 0 Then
                        LineInfo(K1, 5) = SoilCurrent
                        LinePoly(K1, 0) = 0
                        LinePoly(K1, 1) = SoilCurrent
                    End If
                    PolyCurrent(PolygonPoints0) = K1
                    PolygonPoints0 = PolygonPoints0 + 1
            End Select
        Loop

        ' On a closed walk the count equals the number of lines and of points; after a failure
        ' slot 49 holds -1.
        PolyCurrent(49) = PolygonPoints0
        PolyCurrent(50) = SoilCurrent

    End Sub
    ''' <summary>
    ''' Finds the first stored polygon, in PolygonGroup order, whose outline PointInPolygon reports
    ''' as containing (xP, yP), and returns its row in ILabel with Inside True; ILabel is untouched
    ''' when none does. If that polygon's soil in column 50 differs from SoilCurrent, its lines
    ''' still carrying the old soil, its column 50 and its label position in LabelInfo take the new
    ''' values, while lines with another soil keep theirs.
    ''' </summary>
    Sub PolyCheck2(ByVal xP As Double, ByVal yP As Double, ByRef Inside As Boolean, ByRef ILabel As Integer)
        Dim IN_Renamed, K, K1 As Integer

        Inside = False
        For K = 0 To Control2(0) - 1
            ' Each row holds line indices from column 0, the count in column 49 and the soil in
            ' column 50; the shared XPoint, YPoint and PolygonPoints0 are overwritten for every
            ' row tested and hold the last tested outline on return.
            PolygonPoints0 = PolygonGroup(K, 49)
            IN_Renamed = PolygonGroup(K, 0)
            ' The first line gives two points, and each later line adds whichever endpoint does
            ' not exactly equal the previous point, so n lines yield n points and the last line is
            ' not read. E.g. lines (0,0)-(1,0) and (1,1)-(1,0) give (0,0), (1,0), then (1,1).
            XPoint(0) = LineInfo(IN_Renamed, 1)
            YPoint(0) = LineInfo(IN_Renamed, 2)
            XPoint(1) = LineInfo(IN_Renamed, 3)
            YPoint(1) = LineInfo(IN_Renamed, 4)
            For K1 = 2 To PolygonPoints0 - 1
                IN_Renamed = PolygonGroup(K, K1 - 1)
                If XPoint(K1 - 1) = LineInfo(IN_Renamed, 1) And YPoint(K1 - 1) = LineInfo(IN_Renamed, 2) Then
                    XPoint(K1) = LineInfo(IN_Renamed, 3)
                    YPoint(K1) = LineInfo(IN_Renamed, 4)
                Else
                    XPoint(K1) = LineInfo(IN_Renamed, 1)
                    YPoint(K1) = LineInfo(IN_Renamed, 2)
                End If
            Next K1

            If PointInPolygon(xP, yP) Then
                If Not (PolygonGroup(K, 50) = SoilCurrent) Then
                    For K1 = 0 To PolygonPoints0 - 1
                        IN_Renamed = PolygonGroup(K, K1)
                        If LineInfo(IN_Renamed, 5) = PolygonGroup(K, 50) Then LineInfo(IN_Renamed, 5) = SoilCurrent
                        '6-27-2006
                    Next
                    PolygonGroup(K, 50) = SoilCurrent
                    LabelInfo(K, 1) = xP
                    LabelInfo(K, 2) = yP

                End If

                Inside = True
                ILabel = K
                Exit Sub
            End If
        Next
    End Sub
    ''' <summary>
    ''' Traces the same closed walk as MaterialAssign3 into CompareXPoint and CompareYPoint without
    ''' changing any soil. It uses tol 0.0001, no column 6 filter, and wraps on below zero in both
    ''' branches. PolygonPoints1 ends as the point count: 0 when no type 1 line spans XX at or above
    ''' the point, and -1 on a dead end or after more than 100 points.
    ''' </summary>
    Sub PolyCheck()
        ' Sized from Control(11), the line count the loops below use, with at least 21 slots for
        ' the reset loop.
        Dim ZK(Math.Max(20, Control(11))) As Integer
        Dim ZV(Math.Max(20, Control(11))) As Object
        Dim ZNOW, Ldir, Ldir1, Zmin As Single
        Dim L, N, IN_Renamed, K1, K As Integer
        Dim XO, YO, XA, YA As Single
        Dim x3, x4, Y3, Y4 As Single
        Dim tol As Single = 0.0001
        Dim Temp As Integer

        For K = 0 To 20
            ZK(K) = 0
            ZV(K) = 0.0
        Next K
        ' XX and YY are shared fields, so the click position stays set after this method returns.
        XX = PPX(PanelpX)
        YY = PPY(PanelpY)
        PolygonPoints1 = 0

        N = 0
        For L = 0 To Control(11) - 1
            If LineInfo(L, 0) = 1 Then
                x3 = LineInfo(L, 1)
                Y3 = LineInfo(L, 2)
                x4 = LineInfo(L, 3)
                Y4 = LineInfo(L, 4)
                'Check of line crosses a horizontal line at XX
                If XX >= x3 And XX <= x4 Then
                    ZK(N) = L
                    ZNOW = (Y4 - Y3) / (x4 - x3)
                    ZNOW = ZNOW * (XX - x3) + Y3 - YY
                    ZV(N) = ZNOW
                    N = N + 1
                End If
            End If
        Next L
        Zmin = 1000000000.0
        IN_Renamed = -1
        For K = 0 To N - 1
            If ZV(K) >= 0 And ZV(K) <= Zmin Then
                Zmin = ZV(K)
                IN_Renamed = ZK(K)
            End If
        Next K

        ' PolygonPoints1 is still 0 on this exit, which tells a caller that no starting line was
        ' found.
        If N = 0 Or IN_Renamed < 0 Then Exit Sub
        K1 = IN_Renamed

        CompareXPoint(PolygonPoints1) = LineInfo(K1, 1)
        CompareYPoint(PolygonPoints1) = LineInfo(K1, 2)
        PolygonPoints1 = PolygonPoints1 + 1
        XA = LineInfo(K1, 1) - LineInfo(K1, 3)
        YA = LineInfo(K1, 2) - LineInfo(K1, 4)
        Ldir = Atan2(YA, XA)
        XO = LineInfo(K1, 3)
        YO = LineInfo(K1, 4)
        Do While Not (Abs(XO - CompareXPoint(0)) < tol And Abs(YO - CompareYPoint(0)) < tol)
            Zmin = 10000000000000.0#
            N = 0
            For L = 0 To Control(11) - 1
                ' Unlike the start search, the walk also accepts type 27 lines.
                If Not (K1 = L) And (LineInfo(L, 0) = 1 Or LineInfo(L, 0) = 27) Then
                    If (Abs(XO - LineInfo(L, 1)) < tol And Abs(YO - LineInfo(L, 2)) < tol) Then
                        x3 = LineInfo(L, 3) - LineInfo(L, 1)
                        Y3 = LineInfo(L, 4) - LineInfo(L, 2)
                        Ldir1 = Atan2(Y3, x3)
                        Ldir1 = Ldir1 - Ldir
                        If Ldir1 < 0 Then Ldir1 = Ldir1 + 6.28
                        If Ldir1 < Zmin Then
                            N = 1
                            Zmin = Ldir1
                            Temp = L
                        End If
                    End If
                    If (Abs(XO - LineInfo(L, 3)) < tol And Abs(YO - LineInfo(L, 4)) < tol) Then
                        x3 = LineInfo(L, 1) - LineInfo(L, 3)
                        Y3 = LineInfo(L, 2) - LineInfo(L, 4)
                        Ldir1 = Atan2(Y3, x3)
                        Ldir1 = Ldir1 - Ldir
                        If Ldir1 < 0 Then Ldir1 = Ldir1 + 6.28
                        If Ldir1 < Zmin Then
                            N = 2
                            Zmin = Ldir1
                            Temp = L
                        End If
                    End If
                End If
            Next L

            ' The limit is tested before each point is written, so writes reach index 100 and the
            ' compare arrays need at least 101 slots.
            If PolygonPoints1 > 100 Then
                PolygonPoints1 = -1
                Exit Sub
            End If
            Select Case N
                Case 0
                    PolygonPoints1 = -1
                    Exit Sub
                Case 1
                    K1 = Temp
                    XO = LineInfo(K1, 3)
                    YO = LineInfo(K1, 4)
                    XA = LineInfo(K1, 1) - LineInfo(K1, 3)
                    YA = LineInfo(K1, 2) - LineInfo(K1, 4)
                    Ldir = Atan2(YA, XA)

                    CompareXPoint(PolygonPoints1) = LineInfo(K1, 1)
                    CompareYPoint(PolygonPoints1) = LineInfo(K1, 2)
                    PolygonPoints1 = PolygonPoints1 + 1
                Case 2
                    K1 = Temp
                    XO = LineInfo(K1, 1)
                    YO = LineInfo(K1, 2)
                    XA = LineInfo(K1, 3) - LineInfo(K1, 1)
                    YA = LineInfo(K1, 4) - LineInfo(K1, 2)
                    Ldir = Atan2(YA, XA)

                    CompareXPoint(PolygonPoints1) = LineInfo(K1, 3)
                    CompareYPoint(PolygonPoints1) = LineInfo(K1, 4)
                    PolygonPoints1 = PolygonPoints1 + 1
            End Select
        Loop

    End Sub
End Class
