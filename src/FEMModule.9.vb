' Builds and adjusts the 2D element mesh of a ring made of arc and straight segments, then shows
' results in the grids of frmTunnelCals. Coordinates_Adjust turns the segment angles held in
' Addition into endpoint coordinates in Segments and moves the nearest ElementInfo nodes onto
' them. Total_Length and Element_Optimizer derive lengths and the module-level count LN from the
' same data. CurveMaker, LineMaker and LineMaker2 append elements to ElementInfo, each with two
' companion lines in Templineinfo and TempLineinfo2; they pass the running index N and the end
' angles OldAngle and OldAngle1 from one call to the next. SCElement then stores each element's
' direction cosines and length, and GridFill lists forces and displacements for load case iCom.
Imports System.Math
Imports WindowsApplication1.Module1

Partial Module FEMModule

    ''' <summary>
    ''' Places the segment endpoints on the ring whose centre is (Addition(35), Addition(36)) and
    ''' whose radius is Addition(38), then snaps the mesh nodes nearest each endpoint onto it. L is
    ''' the number of ElementInfo rows searched. Angles are in degrees, measured from the +Y axis
    ''' toward +X, because x uses Sin and y uses Cos.
    ''' </summary>
    Sub Coordinates_Adjust(ByVal L As Integer)
        Dim i As Integer
        Dim Tlength, x2, y2, Dist, deltaX, deltaY As Double
        ' Row 0 holds the nearest type-10 element and its offset to the endpoint. Row 1 holds the
        ' type-10 element ending at that node, and rows 2 and 3 hold the type-8 lines of kind 1
        ' and 2 starting there.
        Dim TindexT(3, 3) As Object
        Dim IndexT As Integer
        Dim IndexQ As Integer
        Dim Angle As Double
        Dim Angle1 As Double
        Dim vX As Double
        Dim vY As Double

        Tol = 0.001
        cx = Addition(35)
        cy = Addition(36)
        Tlength = Addition(38)
        Angle1 = Addition(151)
        ' 0.017453292 converts degrees to radians; FirstX, FirstY is the start of the first
        ' segment and the first node used by the element makers.
        FirstX = cx + Tlength * Sin(Angle1 * 0.017453292)
        FirstY = cy + Tlength * Cos(Angle1 * 0.017453292)
        'Determine the coordinates of the interceptions of 2D segment rings
        NSegment = Addition(146)
        For i = 0 To NSegment - 1
            ' Each segment owns five Addition slots from 151 on, the first being its start angle,
            ' so segment 2 reads Addition(161).
            Angle = Addition(i * 5 + 150 + 1)
            ' The last segment ends where the first begins, so its sweep wraps through 360. With
            ' radius 5 and start angles 0 and 90, the first segment's arc length is 5 × 90 ×
            ' 0.017453292 ≈ 7.854.
            If i = NSegment - 1 Then
                Angle1 = Addition(151)
                Segments(i, 5) = Tlength * (360 - Angle + Angle1) * 0.017453292
            Else
                Angle1 = Addition((i + 1) * 5 + 150 + 1)
                Segments(i, 5) = Tlength * (Angle1 - Angle) * 0.017453292
            End If
            ' Columns: 0 start angle, 1 and 2 end point, 3 and 4 ring centre, 5 arc length, 6
            ' radius; Total_Length later rewrites 5 and 6.
            Segments(i, 0) = Angle
            Segments(i, 1) = cx + Tlength * Sin(Angle1 * 0.017453292)
            Segments(i, 2) = cy + Tlength * Cos(Angle1 * 0.017453292)
            Segments(i, 3) = cx
            Segments(i, 4) = cy
            Segments(i, 6) = Tlength
        Next
        'Adjust element node coordinate to be intersected with segment rings
        For IndexQ = 0 To NSegment - 1
            ' Start above any expected distance so the first type-10 node tested becomes the
            ' candidate.
            Dist = 999999
            x2 = Segments(IndexQ, 1)
            y2 = Segments(IndexQ, 2)
            ' Find the type-10 element whose start node lies closest to this segment end; its
            ' offset to the end is kept to shift the type-8 lines.
            For IndexT = 0 To L - 1
                If ElementInfo(IndexT, 0) = 10 Then
                    deltaX = x2 - ElementInfo(IndexT, 1)
                    deltaY = y2 - ElementInfo(IndexT, 2)
                    Tlength = Sqrt(deltaX * deltaX + deltaY * deltaY)
                    If Tlength < Dist Then
                        Dist = Tlength
                        TindexT(0, 0) = IndexT
                        TindexT(0, 1) = 10
                        TindexT(0, 2) = deltaX
                        TindexT(0, 3) = deltaY
                        vX = ElementInfo(IndexT, 1)
                        vY = ElementInfo(IndexT, 2)
                    End If
                End If
            Next
            ' The type-10 element whose end node matches that start node within Tol shares the
            ' node and must move with it.
            For IndexT = 0 To L - 1
                If ElementInfo(IndexT, 0) = 10 Then
                    deltaX = Abs(vX - ElementInfo(IndexT, 3))
                    deltaY = Abs(vY - ElementInfo(IndexT, 4))
                    If deltaX < Tol And deltaY < Tol Then
                        TindexT(1, 0) = IndexT
                        TindexT(1, 1) = 10
                        Exit For
                    End If
                End If
            Next
            For IndexT = 0 To L - 1
                If ElementInfo(IndexT, 0) = 8 And ElementInfo(IndexT, 5) = 1 Then
                    deltaX = Abs(vX - ElementInfo(IndexT, 1))
                    deltaY = Abs(vY - ElementInfo(IndexT, 2))
                    If deltaX < Tol And deltaY < Tol Then
                        TindexT(2, 0) = IndexT
                        TindexT(2, 1) = 8
                        TindexT(2, 2) = 1
                        Exit For
                    End If
                End If
            Next
            ' Kind-2 lines are matched and moved only when Addition(45) is 1.
            If Addition(45) = 1 Then
                For IndexT = 0 To L - 1
                    If ElementInfo(IndexT, 0) = 8 And ElementInfo(IndexT, 5) = 2 Then
                        deltaX = Abs(vX - ElementInfo(IndexT, 1))
                        deltaY = Abs(vY - ElementInfo(IndexT, 2))
                        If deltaX < Tol And deltaY < Tol Then
                            TindexT(3, 0) = IndexT
                            TindexT(3, 1) = 8
                            TindexT(3, 2) = 1
                            Exit For
                        End If
                    End If
                Next
            End If
            ' Moving both the start node and the shared end node to the exact endpoint keeps
            ' neighbouring elements joined.
            IndexT = TindexT(0, 0)
            ElementInfo(IndexT, 1) = x2
            ElementInfo(IndexT, 2) = y2
            IndexT = TindexT(1, 0)
            ElementInfo(IndexT, 3) = x2
            ElementInfo(IndexT, 4) = y2
            IndexT = TindexT(2, 0)
            ElementInfo(IndexT, 1) = x2
            ElementInfo(IndexT, 2) = y2
            deltaX = TindexT(0, 2)
            deltaY = TindexT(0, 3)
            ' The kind-1 line's far end moves by 1.1 times the node's shift, so a shift of (0.2,
            ' 0) moves it by (0.22, 0); the kind-2 line below moves by the plain shift.
            ElementInfo(IndexT, 3) = ElementInfo(IndexT, 3) + 1.1 * deltaX
            ElementInfo(IndexT, 4) = ElementInfo(IndexT, 4) + 1.1 * deltaY
            If Addition(45) = 1 Then
                IndexT = TindexT(3, 0)
                ElementInfo(IndexT, 1) = x2
                ElementInfo(IndexT, 2) = y2
                ElementInfo(IndexT, 3) = ElementInfo(IndexT, 3) + deltaX
                ElementInfo(IndexT, 4) = ElementInfo(IndexT, 4) + deltaY
            End If
        Next
    End Sub
    ''' <summary>
    ''' Estimates the module-level element count LN from the segment start angles. They are split at
    ''' 180 degrees, and the smallest non-zero gap sets a step near 6 degrees that divides it
    ''' evenly. Each gap is counted in steps, and the total is capped at 90 and halved, rounding up.
    ''' Angles has 13 rows and uses NSegment + 3, so NSegment may be at most 10.
    ''' </summary>
    Sub Element_Optimizer()
        Dim Angles(12, 1), s, DeltaAngle As Double
        Dim i, j, N, k As Integer
        NSegment = Addition(146)
        Angles(0, 0) = 0
        ' Angles below 180 follow the leading 0; at the first angle of 180 or more, 180 is
        ' inserted before it and the loop stops.
        For i = 0 To NSegment - 1
            s = Addition(i * 5 + 150 + 1)
            If s < 180 Then
                Angles(i + 1, 0) = s
            Else
                Angles(i + 1, 0) = 180
                Angles(i + 2, 0) = s
                Exit For
            End If
        Next
        ' If every angle was below 180, the loop ran to the end, so 180 is appended after them.
        If i = NSegment Then Angles(i + 1, 0) = 180
        k = i + 1
        ' Remaining angles shift two slots to make room for 0 and 180.
        For i = k To NSegment - 1
            s = Addition(i * 5 + 150 + 1)
            Angles(i + 2, 0) = s
        Next
        Angles(NSegment + 2, 0) = 360
        N = NSegment + 1
        ' Column 1 gets the gap to the next angle; a first segment at 0 gives a zero gap, which
        ' the minimum search skips.
        For i = 0 To N
            Angles(i, 1) = Angles(i + 1, 0) - Angles(i, 0)
        Next
        DeltaAngle = 999999
        For i = 0 To N
            If Angles(i, 1) <> 0 And Angles(i, 1) < DeltaAngle Then DeltaAngle = Angles(i, 1)
        Next
        ' Assigning to an Integer rounds, so the step is the smallest gap divided by its nearest
        ' whole count of 6-degree parts. Example: angles 0, 90 and 240 give gaps 0, 90, 90, 60 and
        ' 120. The step is 60 / 10 = 6, the counts sum to 0+15+15+10+20 = 60, and LN = 30.
        i = DeltaAngle / 6
        DeltaAngle = DeltaAngle / i
        k = 0
        For i = 0 To N
            j = Angles(i, 1) / DeltaAngle
            k = k + j
        Next
        If k > 90 Then k = 90
        If k Mod 2 = 0 Then
            LN = k / 2
        Else
            LN = (k + 1) / 2
        End If
    End Sub

    ''' <summary>
    ''' Walks the segments from FirstX, FirstY and returns their summed length in Length1. A segment
    ''' whose column 0 is 1 counts its chord, stored in column 6. Any other segment is an arc about
    ''' the centre in columns 3 and 4; its radius goes to column 5 and its length to column 6.
    ''' </summary>
    Sub Total_Length(ByRef Length1 As Double)
        Dim Distance, x2, y2, x, y, Length2, LengthCurve, Angle As Double
        Dim i, SegmentType As Integer
        Dim x1, y1 As Double
        Length1 = 0
        x1 = FirstX
        y1 = FirstY
        For i = 0 To NSegment - 1
            SegmentType = Segments(i, 0)
            x2 = Segments(i, 1)
            y2 = Segments(i, 2)
            Distance = Sqrt((x1 - x2) ^ 2 + (y1 - y2) ^ 2)
            If SegmentType = 1 Then
                Segments(i, 6) = Distance
                LengthCurve = Distance
            Else
                x = Segments(i, 3)
                y = Segments(i, 4)
                Length2 = Sqrt((x - x2) ^ 2 + (y - y2) ^ 2)
                ' The central angle is 2 × Asin(chord / 2R): R = 5 with chord 7.071 gives 1.5708
                ' and an arc of 7.854. Asin returns at most 90 degrees, so an arc never exceeds
                ' half the circle, and a chord over 2R gives NaN.
                Angle = Asin(0.5 * Distance / Length2) * 2
                LengthCurve = Angle * Length2
                Segments(i, 5) = Length2
                Segments(i, 6) = LengthCurve
            End If
            Length1 = Length1 + LengthCurve
            x1 = x2
            y1 = y2
        Next
    End Sub

    ''' <summary>
    ''' r1 is the distance from (a, b) to the common chord along the line of centres. The result
    ''' sits on that chord, Sqrt(r² − r1²) from its foot, along the centre line turned 90 degrees
    ''' counterclockwise. It is therefore the intersection on the left, looking from (a, b) toward
    ''' (c, d).
    ''' </summary>
    Sub Circle_Interception(ByVal a, ByVal b, ByVal c, ByVal d, ByVal r, ByVal s, _
                                ByRef x, ByRef y)
        'a,b is the coordinate of the center of circle r. c,d is the coordinate of another point.
        'r is the radius of circle r.
        'We get the interception of these two circles, x,y is the centre of circle s, while s is its radius
        Dim deltaX, deltaY As Double
        Dim c1, d1, L, r1, ss As Double
        deltaX = c - a
        deltaY = d - b
        c1 = (deltaX ^ 2 + deltaY ^ 2)
        d1 = Sqrt(c1)
        r1 = ((d1 ^ 2) + (r ^ 2) - (s ^ 2)) / (2 * d1)
        L = deltaY / d1
        ss = deltaX / d1
        ' Example: centres (0, 0) and (2, 0), both radii 2, give d1 = 2, r1 = 1 and the point (1,
        ' 1.732). Circles that do not meet make the root negative and give NaN; coincident centres
        ' divide by zero.
        x = a + deltaX * r1 / d1 - L * Sqrt(r ^ 2 - (r1 ^ 2))
        y = b + deltaY * r1 / d1 + ss * Sqrt(r ^ 2 - (r1 ^ 2))

    End Sub
    ''' <summary>
    ''' Returns the point dividing the two centres externally in the ratio r : s, the external
    ''' centre of similitude. For (0, 0) with r = 2 and (3, 0) with s = 1 it gives (6, 0), which
    ''' lies 6 and 3 from the centres. Equal radii divide by zero.
    ''' </summary>
    Sub Circle_Interception2(ByVal a, ByVal b, ByVal c, ByVal d, ByVal r, ByVal s, _
                             ByRef x, ByRef y)
        'a,b is the coordinate of the center of circle2 r. c,d is the coordinate of another point.
        'r is the radius of circle2 r.
        'We get the interception of these two circles, x,y is the centre of circle s, while s is its radius
        x = (r * c - s * a) / (r - s)
        y = (r * d - s * b) / (r - s)
    End Sub
    ''' <summary>
    ''' Half the central angle is Asin(chord / 2r), so 2r times it is the minor-arc length between
    ''' the two points, as in Total_Length.
    ''' </summary>
    Function CurveLength(ByVal a, ByVal b, ByVal c, ByVal d, ByVal r) As Double
        Dim Distance, Angle As Double
        Distance = Sqrt((a - c) ^ 2 + (b - d) ^ 2)
        Angle = Asin(Distance / (2 * r))
        CurveLength = (2 * r) * Angle
    End Function

    ''' <summary>
    ''' Appends arc elements from index N about (cx, cy) at radius r, stepping to smaller angles. L
    ''' / ElementLength is rounded to a whole count and the length stretched so the elements span L
    ''' exactly. Each element gets a type-10 row plus kind-1 and kind-2 type-8 rows, all starting at
    ''' its start node. N returns as the next free index.
    ''' </summary>
    Sub CurveMaker(ByVal r As Double, ByVal ElementLength As Double, ByVal L As Double, ByVal cx As Double, _
            ByVal cy As Double, ByVal dr As Double, ByRef N As Integer, ByVal ISegment As Integer)
        'r is the radius from the center to the mid of the element
        'cx,cy is the coordinate of the center, L is the length in arc
        'dr is the radial height, N is the Global Element Sequence Number
        Dim IndexX As Double
        Dim N1, i, LN As Integer
        Dim AngleX As Double
        ' The start angle comes from the y offset of FirstY or of the previous end. Asin lies
        ' between −90 and 90 degrees, placing the node on the right half; the clamp, first element
        ' only, stops rounding past ±1 giving NaN.
        If N = 0 Then
            AngleX = (FirstY - cy) / r
            If Abs(AngleX) > 1 Then AngleX = Sign(AngleX)
            AngleX = Asin(AngleX)
        Else
            AngleX = Asin((ElementInfo(N - 1, 4) - cy) / r)
        End If
        ' Example: L = 10 and ElementLength = 3 give LN = 3 and a stretched length of 3.333; with
        ' r = 5 the angular step is 0.667 radians.
        LN = L / ElementLength
        ElementLength = L / LN
        IndexX = ElementLength / r
        i = 0
        For N1 = N To N + LN - 1
            ElementInfo(N1, 0) = 10
            If N1 = 0 Then
                ElementInfo(N1, 1) = FirstX
                ElementInfo(N1, 2) = FirstY
            Else
                ElementInfo(N1, 1) = ElementInfo(N1 - 1, 3)
                ElementInfo(N1, 2) = ElementInfo(N1 - 1, 4)
            End If
            ElementInfo(N1, 3) = cx + r * Cos(AngleX - (i + 1) * IndexX)
            ElementInfo(N1, 4) = cy + r * Sin(AngleX - (i + 1) * IndexX)
            ElementInfo(N1, 5) = IMaterial
            Templineinfo(N1, 0) = 8
            If N1 = 0 Then
                Templineinfo(N1, 1) = FirstX
                Templineinfo(N1, 2) = FirstY
            Else
                Templineinfo(N1, 1) = ElementInfo(N1 - 1, 3)
                Templineinfo(N1, 2) = ElementInfo(N1 - 1, 4)
            End If
            ' The kind-1 line ends on radius r + dr at the start node's angle, so it points
            ' radially outward by dr.
            Templineinfo(N1, 3) = cx + (r + dr) * Cos(AngleX - i * IndexX)
            Templineinfo(N1, 4) = cy + (r + dr) * Sin(AngleX - i * IndexX)
            Templineinfo(N1, 5) = 1
            TempLineinfo2(N1, 0) = 8
            If N1 = 0 Then
                TempLineinfo2(N1, 1) = FirstX
                TempLineinfo2(N1, 2) = FirstY
            Else
                TempLineinfo2(N1, 1) = ElementInfo(N1 - 1, 3)
                TempLineinfo2(N1, 2) = ElementInfo(N1 - 1, 4)
            End If
            ' The kind-2 line goes dr along (sin θ, −cos θ), the tangent at the start node in the
            ' direction of travel.
            TempLineinfo2(N1, 3) = TempLineinfo2(N1, 1) + dr * Sin(AngleX - i * IndexX)
            TempLineinfo2(N1, 4) = TempLineinfo2(N1, 2) - dr * Cos(AngleX - i * IndexX)
            TempLineinfo2(N1, 5) = 2
            i = i + 1
        Next
        If LTunnel = 6 Then
            ' After the loop N1 is one past the last element, so N1 − 1 is the last one made.
            X_11 = ElementInfo(N1 - 1, 3)
            Y_11 = ElementInfo(N1 - 1, 4)
        End If
        ' OldAngle is the final node's angle and OldAngle1 is 90 degrees less; LineMaker2 averages
        ' them with its own angles at the junction.
        OldAngle = AngleX - i * IndexX
        OldAngle1 = OldAngle - 1.5707963267948966
        ' For segments after the first, the last end node is snapped to the endpoint in Segments
        ' so angle rounding does not drift; segment 0 keeps its computed end.
        If ISegment > 0 Then
            ElementInfo(N1 - 1, 3) = Segments(ISegment, 1)
            ElementInfo(N1 - 1, 4) = Segments(ISegment, 2)
        End If
        N = N1
    End Sub

    ''' <summary>
    ''' Appends round(L / ElementLength) elements heading in −x, each L divided by that count. The
    ''' kind-1 line drops dr in y and the kind-2 line steps dr in −x. Row N − 1 is read, so an
    ''' element must already exist.
    ''' </summary>
    Sub LineMaker(ByVal ElementLength As Double, ByVal L As Double, ByVal dr As Double, ByRef N As Integer)
        'Make a Line Element, whose length is L. dr is the thickness of line.
        Dim N1, i, LN As Integer, Tl As Double
        LN = L / ElementLength
        Tl = L / LN
        i = 0
        For N1 = N To N + LN - 1
            ElementInfo(N1, 0) = 10
            ElementInfo(N1, 1) = ElementInfo(N1 - 1, 3)
            ElementInfo(N1, 2) = ElementInfo(N1 - 1, 4)
            ElementInfo(N1, 3) = ElementInfo(N1, 1) - Tl
            ElementInfo(N1, 4) = ElementInfo(N1, 2)
            ElementInfo(N1, 5) = IMaterial
            Templineinfo(N1, 0) = 8
            Templineinfo(N1, 1) = ElementInfo(N1 - 1, 3)
            Templineinfo(N1, 2) = ElementInfo(N1 - 1, 4)
            Templineinfo(N1, 3) = Templineinfo(N1, 1)
            Templineinfo(N1, 4) = Templineinfo(N1, 2) - dr
            Templineinfo(N1, 5) = 1
            TempLineinfo2(N1, 0) = 8
            TempLineinfo2(N1, 1) = ElementInfo(N1 - 1, 3)
            TempLineinfo2(N1, 2) = ElementInfo(N1 - 1, 4)
            TempLineinfo2(N1, 3) = TempLineinfo2(N1, 1) - dr
            TempLineinfo2(N1, 4) = TempLineinfo2(N1, 2)
            TempLineinfo2(N1, 5) = 2
            i = i + 1
        Next
        N = N1
    End Sub

    ''' <summary>
    ''' Appends a straight run from the end of segment ISegment − 1 (or FirstX, FirstY when N is 0)
    ''' to the end of segment ISegment.
    ''' </summary>
    Sub LineMaker2(ByVal ElementLength As Double, ByVal L As Double, ByVal dr As Double, ByRef N As Integer, ByVal ISegment As Integer)
        'Adjust with the ISegment of the Current Model
        'Make a Line Element, whose length is L. dr is the thickness of line.
        Dim N1, i, LN As Integer, Tl As Double
        Dim x1, y1, x2, y2, x, y, angle1, angle2 As Double
        If N = 0 Then
            x1 = FirstX
            y1 = FirstY
        Else
            x1 = Segments(ISegment - 1, 1)
            y1 = Segments(ISegment - 1, 2)
        End If
        x2 = Segments(ISegment, 1)
        y2 = Segments(ISegment, 2)
        x = x2 - x1
        y = y2 - y1
        ' angle1 is the chord's normal and angle2 the chord itself, both via Atan, so known only
        ' up to 180 degrees; a zero denominator becomes ±90 degrees. A chord of (3, 4) gives
        ' −0.6435 and 0.9273.
        If y = 0 Then
            angle1 = 1.5707963267948966 * Sign(x)
        Else
            angle1 = -x / y
            angle1 = Atan(angle1)
        End If
        If x = 0 Then
            angle2 = 1.5707963267948966 * Sign(y)
        Else
            angle2 = y / x
            angle2 = Atan(angle2)
        End If
        LN = L / ElementLength
        Tl = L / LN
        i = 0
        For N1 = N To N + LN - 1
            ElementInfo(N1, 0) = 10
            If N1 = 0 Then
                ElementInfo(N1, 1) = FirstX
                ElementInfo(N1, 2) = FirstY
            Else
                ElementInfo(N1, 1) = ElementInfo(N1 - 1, 3)
                ElementInfo(N1, 2) = ElementInfo(N1 - 1, 4)
            End If
            ' Interpolating from x1, y1 puts the last end exactly on x2, y2; with LN = 4 the ends
            ' sit at 1/4, 2/4, 3/4 and 4/4 of the chord.
            ElementInfo(N1, 3) = x1 + (x2 - x1) / LN * (N1 - N + 1)
            ElementInfo(N1, 4) = y1 + (y2 - y1) / LN * (N1 - N + 1)
            ElementInfo(N1, 5) = IMaterial
            Templineinfo(N1, 0) = 8
            If N1 = 0 Then
                Templineinfo(N1, 1) = FirstX
                Templineinfo(N1, 2) = FirstY
            Else
                Templineinfo(N1, 1) = ElementInfo(N1 - 1, 3)
                Templineinfo(N1, 2) = ElementInfo(N1 - 1, 4)
            End If
            ' At the junction with the previous run, directions are averaged with the previous
            ' maker's angle so the first node's lines bisect the corner.
            If N1 = N And N <> 0 Then
                Templineinfo(N1, 3) = Templineinfo(N1, 1) + dr * Cos((angle1 + OldAngle) / 2)
                Templineinfo(N1, 4) = Templineinfo(N1, 2) + dr * Sin((angle1 + OldAngle) / 2)
            Else
                Templineinfo(N1, 3) = Templineinfo(N1, 1) + dr * Cos(angle1)
                Templineinfo(N1, 4) = Templineinfo(N1, 2) + dr * Sin(angle1)
            End If
            Templineinfo(N1, 5) = 1
            TempLineinfo2(N1, 0) = 8
            If N1 = 0 Then
                TempLineinfo2(N1, 1) = FirstX
                TempLineinfo2(N1, 2) = FirstY
            Else
                TempLineinfo2(N1, 1) = ElementInfo(N1 - 1, 3)
                TempLineinfo2(N1, 2) = ElementInfo(N1 - 1, 4)
            End If
            If N1 = N And N <> 0 Then
                TempLineinfo2(N1, 3) = TempLineinfo2(N1, 1) + dr * Cos((angle2 + OldAngle1) / 2)
                TempLineinfo2(N1, 4) = TempLineinfo2(N1, 2) + dr * Sin((angle2 + OldAngle1) / 2)
            Else
                TempLineinfo2(N1, 3) = TempLineinfo2(N1, 1) + dr * Cos(angle2)
                TempLineinfo2(N1, 4) = TempLineinfo2(N1, 2) + dr * Sin(angle2)
            End If
            TempLineinfo2(N1, 5) = 2
            i = i + 1
        Next
        ' Hands this run's directions to the next maker's junction node.
        OldAngle = angle1
        OldAngle1 = angle2
        N = N1
    End Sub

    ''' <summary>
    ''' Columns 9 to 11 of rows 0 to IEnd get sine, cosine and length: (0, 0) to (3, 4) gives 0.8,
    ''' 0.6 and 5. Column 12 is 0 for type 8, 1 with x extent, 2 if vertical. Bounds start at the
    ''' ring centre; CX and CY are cx and cy, as names ignore case.
    ''' </summary>
    Sub SCElement(ByVal IEnd As Integer)
        Dim i As Integer
        Dim AA, BB, L, C1, S1, SS As Double
        MaxY = CY
        MinY = CY
        MaxX = CX
        For i = 0 To IEnd
            C1 = (ElementInfo(i, 3) - ElementInfo(i, 1))
            S1 = (ElementInfo(i, 4) - ElementInfo(i, 2))
            L = Sqrt(C1 * C1 + S1 * S1)
            SS = S1 / L
            AA = C1 / L
            If AA <> 0 Then
                BB = SS / AA
            End If
            ElementInfo(i, 9) = SS
            ElementInfo(i, 10) = AA
            ElementInfo(i, 11) = L
            If ElementInfo(i, 0) = 8 Then
                ElementInfo(i, 12) = 0
            Else
                If MaxX < ElementInfo(i, 3) And ElementInfo(i, 0) = 10 Then MaxX = ElementInfo(i, 3)
                If MaxY < ElementInfo(i, 2) And ElementInfo(i, 0) = 10 Then MaxY = ElementInfo(i, 2)
                If MinY > ElementInfo(i, 4) And ElementInfo(i, 0) = 10 Then MinY = ElementInfo(i, 4)
                If Math.Abs(C1) > 0 Then
                    ElementInfo(i, 12) = 1
                Else
                    ElementInfo(i, 12) = 2
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' ElementForces and NodeDisplacement hold one block per load case, so case iCom starts at rows
    ''' NE × iCom and NJ × iCom.
    ''' </summary>
    Sub GridFill()
        'Fill the DataGridView with the forces and displacement data
        Dim i, j As Integer
        frmTunnelCals.DataGridView1.Rows.Clear()
        frmTunnelCals.DataGridView2.Rows.Clear()
        'Fill the First rows
        i = ElementInfo(0, 7)
        frmTunnelCals.DataGridView1.Rows.Add()
        frmTunnelCals.DataGridView2.Rows.Add()
        ' NewRowIndex − 1 is the row just added, as long as the grid keeps its new-row placeholder
        ' last.
        Dim F1 As DataGridViewRow = frmTunnelCals.DataGridView1.Rows(frmTunnelCals.DataGridView1.NewRowIndex - 1)
        Dim F2 As DataGridViewRow = frmTunnelCals.DataGridView2.Rows(frmTunnelCals.DataGridView2.NewRowIndex - 1)
        ' "#.00" prints two decimals with no leading zero, so 0.5 shows as .50.
        F1.Cells(0).Value = Format(X(i), "#.00")
        F1.Cells(1).Value = Format(Y(i), "#.00")
        F1.Cells(2).Value = Format(-ElementForces(NE * iCom + 1, 0), "Scientific")
        F1.Cells(3).Value = Format(-ElementForces(NE * iCom + 1, 1), "Scientific")
        F1.Cells(4).Value = Format(-ElementForces(NE * iCom + 1, 2), "Scientific")
        F2.Cells(0).Value = Format(X(i), "#.00")
        F2.Cells(1).Value = Format(Y(i), "#.00")
        F2.Cells(2).Value = Format(NodeDisplacement(NJ * iCom + i, 0), "Scientific")
        F2.Cells(3).Value = Format(NodeDisplacement(NJ * iCom + i, 1), "Scientific")
        F2.Cells(4).Value = Format(NodeDisplacement(NJ * iCom + i, 3), "Scientific")
        ' ElementForces numbers elements from 1 and ElementInfo from 0; each type-10 element adds
        ' its end node (column 8) with force components 3 to 5, not negated.
        For j = 1 To NE
            If ElementInfo(j - 1, 0) = 10 Then
                i = ElementInfo(j - 1, 8)
                frmTunnelCals.DataGridView1.Rows.Add()
                frmTunnelCals.DataGridView2.Rows.Add()
                F1 = frmTunnelCals.DataGridView1.Rows(frmTunnelCals.DataGridView1.NewRowIndex - 1)
                F2 = frmTunnelCals.DataGridView2.Rows(frmTunnelCals.DataGridView2.NewRowIndex - 1)
                F1.Cells(0).Value = Format(X(i), "#.00")
                F1.Cells(1).Value = Format(Y(i), "#.00")
                F1.Cells(2).Value = Format(ElementForces(NE * iCom + j, 3), "Scientific")
                F1.Cells(3).Value = Format(ElementForces(NE * iCom + j, 4), "Scientific")
                F1.Cells(4).Value = Format(ElementForces(NE * iCom + j, 5), "Scientific")
                F2.Cells(0).Value = Format(X(i), "#.00")
                F2.Cells(1).Value = Format(Y(i), "#.00")
                F2.Cells(2).Value = Format(NodeDisplacement(NJ * iCom + i, 0), "Scientific")
                F2.Cells(3).Value = Format(NodeDisplacement(NJ * iCom + i, 1), "Scientific")
                F2.Cells(4).Value = Format(NodeDisplacement(NJ * iCom + i, 3), "Scientific")
            End If
        Next
        Call GetMaxMinVal()
    End Sub

End Module
