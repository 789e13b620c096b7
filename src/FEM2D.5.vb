' Prepares two-dimensional finite element input and element stiffness. PointLoad turns point-load
' rows of LineInfo into nodal loads on the nearest node. PolyWriter gathers outline and selected
' lines into de-duplicated vertices and segments, writes section.poly, runs the external mesher
' and redraws. The remaining routines share the module arrays ELCOD, SHAPE, DERIV, CARTD, GPCOD,
' BMATX, DMATX and DBMAT. STIFPS fills ELCOD per element and MODPS sets DMATX; then, per Gauss
' point, SFR2 (axisymmetric only), JACOB2, BMATPS and DBE run in that order. SFR1 fills the SHAPE
' and DERIV that JACOB1 reads, and BMATB reads JACOB1's CARTD.
Imports System.Math

Partial Module FEM2D


    ''' <summary>
    ''' Converts every type-26 row into a load on one node, filling LODPT and POINT and counting
    ''' them in NLODP.
    ''' </summary>
    Sub PointLoad()
        Dim KeyLoad As Integer
        Dim LLoadNumber As Integer
        Dim Dist, MinDist As Double
        Dim J1 As Integer
        Dim Xb, Yb As Double
        Dim Px, Py, P As Double
        Dim J As Integer
        Dim Ix, Iy As Double
        Dim Xn, Yn As Double

        ' NLODP is reset before the gate, so a call with point loads switched off leaves no loads
        ' rather than the previous list.
        NLODP = 0

        If Not Control2(16) > 0 Then Exit Sub

        LLoadNumber = 0
        For KeyLoad = 1 To 10
            LLoadNumber = LLoadNumber + Control(KeyLoad)
        Next KeyLoad
        ' Rows are searched from the sum of Control(1) to Control(10) up to Control(11) inclusive.
        For KeyLoad = LLoadNumber To Control(11)
            If LineInfo(KeyLoad, 0) = 26 Then
                MinDist = 999999
                Xb = LineInfo(KeyLoad, 1)
                Yb = LineInfo(KeyLoad, 3)

                Py = LineInfo(KeyLoad, 2)
                Px = LineInfo(KeyLoad, 4)
                P = LineInfo(KeyLoad, 5)
                ' With DISTANCE's argument order this is the length of the row's line, from
                ' (column 1, column 2) to (column 3, column 4).
                Dist = DISTANCE(Xb, Yb, Py, Px)

                ' P is split along the line direction: for a line from (0,0) to (3,4) with P = 10,
                ' Dist = 5, Ix = 6 and Iy = 8. The line must have nonzero length.
                Ix = P * (Yb - Xb) / Dist
                Iy = P * (Px - Py) / Dist
                For J = 1 To NPOIN
                    Xn = COORD(J, 1)
                    Yn = COORD(J, 2)
                    ' Distance from node J to the row's second point (column 3, column 4); the
                    ' strict test keeps the lower node index on ties.
                    Dist = DISTANCE(Xn, Yb, Yn, Px)
                    If Dist < MinDist Then
                        MinDist = Dist
                        J1 = J
                    End If
                Next J
                ' Loads are stored 1-based: LODPT holds the node, POINT its x and y components.
                NLODP = NLODP + 1
                LODPT(NLODP) = J1
                POINT(NLODP, 1) = Ix
                POINT(NLODP, 2) = Iy
            End If
        Next
    End Sub

    ''' <summary>
    ''' Euclidean distance between (X1, Y1) and (X2, Y2); the parameters run x, x, y, y, so callers
    ''' pass both x values first.
    ''' </summary>
    Function DISTANCE(ByVal X1 As Double, ByVal X2 As Double, ByVal Y1 As Double, ByVal Y2 As Double) As Double
        Dim Dx, Xy As Double
        Dx = X2 - X1
        Xy = Y2 - Y1
        DISTANCE = Math.Sqrt(Dx ^ 2 + Xy ^ 2)

    End Function

    ''' <summary>
    ''' Builds PolyInfo (scaled x, scaled y, source row) and NodeInfo (1-based start vertex, end
    ''' vertex, marker), writes them to section.poly and runs the mesher. Line1 and line2 are two
    ''' further LineInfo types admitted besides 27 and 9.
    ''' </summary>
    Sub PolyWriter(ByVal MeshIndex As Integer, ByVal Line1 As Integer, ByVal line2 As Integer)
        Dim NodeInfo(Control(11), 2) As Integer
        Dim SameNode As Boolean
        Dim NodeNo As Integer
        Dim HolesNo As Integer
        Dim AreaConstraint As Single
        Dim Xpoint, Ypoint As Integer
        Dim I, J, N, C, C1 As Integer
        Dim Xcode, Ycode As Single
        Dim FName As String
        Dim MyFile2 As IO.StreamWriter
        Dim PolyInfo(2 * Control(11), 2) As Double


        ' Runs only when KeyNumber is 4. After On Error Resume Next any failing statement, such as
        ' an out-of-range index or a locked file, is skipped and the routine carries on.
        If KeyNumber <> 4 Then Exit Sub
        On Error Resume Next
        Tol = 0.001
        AreaIndex = 300
        ' MeshIndex 1, 2 and 3 give AreaIndex 250, 450 and 750; any other value keeps 300. A
        ' larger AreaIndex makes AreaConstraint smaller.
        Select Case MeshIndex
            Case 1
                AreaIndex = AreaIndex / 1.2
            Case 2
                AreaIndex = AreaIndex * 1.5
            Case 3
                AreaIndex = AreaIndex * 2.5
        End Select

        AreaConstraint = (Fxmax - Fxmin) * (Fymax - Fymin) / AreaIndex
        MeshScale = 1
        ' At 1 or less, coordinates are scaled by powers of ten until the ratio reaches 1, and
        ' HolesNo becomes its square rounded to an integer: a 10 by 5 box with AreaIndex 300 gives
        ' 0.1667, one step gives 1.667 with MeshScale 10, so HolesNo = 3. The box needs positive
        ' area for the loop to end.
        If AreaConstraint > 1 Then
            HolesNo = AreaConstraint
        Else
            Do Until AreaConstraint >= 1
                MeshScale = MeshScale * 10
                AreaConstraint = AreaConstraint * 10
            Loop
            HolesNo = AreaConstraint * AreaConstraint
        End If

        For I = 0 To Control(0) - 1
            PolyInfo(I, 0) = LineInfo(I, 1) * MeshScale
            PolyInfo(I, 1) = LineInfo(I, 2) * MeshScale
            PolyInfo(I, 2) = I + 1
            NodeInfo(I, 0) = I + 1
            NodeInfo(I, 1) = I + 2
            NodeInfo(I, 2) = CInt(LineInfo(I, 5))
        Next
        PolyInfo(Control(0), 0) = LineInfo(I - 1, 3) * MeshScale
        PolyInfo(Control(0), 1) = LineInfo(I - 1, 4) * MeshScale
        PolyInfo(Control(0), 2) = (I - 1)
        NodeNo = Control(0) + 1

        ' Each endpoint is added only when no vertex lies within Tol in both x and y. Scaled
        ' coordinates are compared, so with MeshScale 10 the match distance is 0.0001 in model
        ' units. Column 2 records the source row I.
        For I = Control(0) To Control(1) - 1
            Xcode = LineInfo(I, 1) * MeshScale
            Ycode = LineInfo(I, 2) * MeshScale
            SameNode = False
            For J = 0 To NodeNo - 1
                If (Math.Abs(Xcode - PolyInfo(J, 0)) < Tol And Math.Abs(Ycode - PolyInfo(J, 1)) < Tol) Then
                    SameNode = True
                    Exit For
                End If

            Next J
            If Not SameNode Then
                PolyInfo(NodeNo, 0) = Xcode
                PolyInfo(NodeNo, 1) = Ycode
                PolyInfo(NodeNo, 2) = I
                NodeNo = NodeNo + 1
            End If
            Xcode = LineInfo(I, 3) * MeshScale
            Ycode = LineInfo(I, 4) * MeshScale
            SameNode = False
            For J = 0 To NodeNo - 1
                If (Math.Abs(Xcode - PolyInfo(J, 0)) < Tol And Math.Abs(Ycode - PolyInfo(J, 1)) < Tol) Then
                    SameNode = True
                    Exit For
                End If

            Next J
            If Not SameNode Then
                PolyInfo(NodeNo, 0) = Xcode
                PolyInfo(NodeNo, 1) = Ycode
                PolyInfo(NodeNo, 2) = I
                NodeNo = NodeNo + 1
            End If
        Next
        ' Rows from Control(1) up are admitted only for types 27, 9, Line1 or line2, with the same
        ' de-duplication.
        For I = Control(1) To Control(11) - 1
            If LineInfo(I, 0) = 27 Or LineInfo(I, 0) = 9 Or LineInfo(I, 0) = Line1 Or LineInfo(I, 0) = line2 Then

                Xcode = LineInfo(I, 1) * MeshScale
                Ycode = LineInfo(I, 2) * MeshScale
                SameNode = False
                For J = 0 To NodeNo - 1
                    If (Math.Abs(Xcode - PolyInfo(J, 0)) < Tol And Math.Abs(Ycode - PolyInfo(J, 1)) < Tol) Then
                        SameNode = True
                        Exit For
                    End If

                Next J
                If Not SameNode Then
                    PolyInfo(NodeNo, 0) = Xcode
                    PolyInfo(NodeNo, 1) = Ycode
                    PolyInfo(NodeNo, 2) = I
                    NodeNo = NodeNo + 1
                End If
                Xcode = LineInfo(I, 3) * MeshScale
                Ycode = LineInfo(I, 4) * MeshScale
                SameNode = False
                For J = 0 To NodeNo - 1
                    If (Math.Abs(Xcode - PolyInfo(J, 0)) < Tol And Math.Abs(Ycode - PolyInfo(J, 1)) < Tol) Then
                        SameNode = True
                        Exit For
                    End If

                Next J
                If Not SameNode Then
                    PolyInfo(NodeNo, 0) = Xcode
                    PolyInfo(NodeNo, 1) = Ycode
                    PolyInfo(NodeNo, 2) = I
                    NodeNo = NodeNo + 1
                End If
            End If
        Next
        ' Inner rows keep their own row index in NodeInfo; each endpoint maps to the first vertex
        ' within Tol, which may be a chain vertex, so shared points connect to the outline.
        For I = Control(0) To Control(1) - 1
            Xcode = LineInfo(I, 1) * MeshScale
            Ycode = LineInfo(I, 2) * MeshScale
            For J = 0 To NodeNo
                If (Math.Abs(Xcode - PolyInfo(J, 0)) < Tol And Math.Abs(Ycode - PolyInfo(J, 1)) < Tol) Then
                    NodeInfo(I, 0) = J + 1
                    Exit For
                End If
            Next J
            Xcode = LineInfo(I, 3) * MeshScale
            Ycode = LineInfo(I, 4) * MeshScale
            For J = 0 To NodeNo
                If (Math.Abs(Xcode - PolyInfo(J, 0)) < Tol And Math.Abs(Ycode - PolyInfo(J, 1)) < Tol) Then
                    NodeInfo(I, 1) = J + 1
                    Exit For
                End If
            Next J

            NodeInfo(I, 2) = CInt(LineInfo(I, 5))


        Next
        ' C is the next free segment row, so admitted rows are packed without gaps; their marker
        ' is the line type rather than column 5.
        C = Control(1)
        C1 = Control(1)
        For I = C1 To Control(11) - 1

            If LineInfo(I, 0) = 27 Or LineInfo(I, 0) = 9 Or LineInfo(I, 0) = Line1 Or LineInfo(I, 0) = line2 Then

                Xcode = LineInfo(I, 1) * MeshScale
                Ycode = LineInfo(I, 2) * MeshScale
                For J = 0 To NodeNo
                    If (Math.Abs(Xcode - PolyInfo(J, 0)) < Tol And Math.Abs(Ycode - PolyInfo(J, 1)) < Tol) Then

                        NodeInfo(C, 0) = J + 1
                        Exit For
                    End If
                Next J

                Xcode = LineInfo(I, 3) * MeshScale
                Ycode = LineInfo(I, 4) * MeshScale
                For J = 0 To NodeNo
                    If (Math.Abs(Xcode - PolyInfo(J, 0)) < Tol And Math.Abs(Ycode - PolyInfo(J, 1)) < Tol) Then

                        NodeInfo(C, 1) = J + 1
                        Exit For
                    End If
                Next J

                NodeInfo(C, 2) = CInt(LineInfo(I, 0))


                Ypoint = NodeInfo(C, 0)
                Xpoint = NodeInfo(C, 1)


                ' A segment with the same two vertices in either direction jumps to 100 without
                ' advancing C, so the next admitted row overwrites it; C ends as the segment
                ' count.
                For N = 0 To C - 1
                    If ((Ypoint = NodeInfo(N, 0) And Xpoint = NodeInfo(N, 1)) Or (Ypoint = NodeInfo(N, 1) And Xpoint = NodeInfo(N, 0))) Then
                        GoTo 100
                    End If
                Next N
                C = C + 1
            End If
100:
        Next I

        ' Old mesher output is removed first, so none from a previous run remains if the mesher
        ' writes nothing.
        IO.File.Delete("section.poly")
        IO.File.Delete("section.1.ele")
        IO.File.Delete("section.1.node")
        ' Records: a header with vertex count and HolesNo, one line per vertex (index, x, y,
        ' source row), a segment-count header, one line per segment (index, start, end, marker), a
        ' zero hole count and a final line of three zeros.
        MyFile2 = New IO.StreamWriter("section.poly", False)
        CString(0) = Str(NodeNo)
        CString(1) = Str(HolesNo)
        CString(2) = "1"
        CString(3) = "1"
        MyFile2.WriteLine(One_Line_String2(3))

        For I = 0 To NodeNo - 1
            CString(0) = Str(I + 1)
            CString(1) = Str(PolyInfo(I, 0))
            CString(2) = Str(PolyInfo(I, 1))
            CString(3) = Str(PolyInfo(I, 2))
            MyFile2.WriteLine(One_Line_String2(3))
        Next
        CString(0) = Str(C)
        CString(1) = "0"
        MyFile2.WriteLine(One_Line_String2(1))
        For I = 0 To C - 1
            CString(0) = Str(I + 1)
            CString(1) = Str(NodeInfo(I, 0))
            CString(2) = Str(NodeInfo(I, 1))
            CString(3) = Str(NodeInfo(I, 2))
            MyFile2.WriteLine(One_Line_String2(3))
        Next

        CString(0) = "0"
        MyFile2.WriteLine(One_Line_String2(0))
        CString(0) = "0"
        CString(1) = "0"
        CString(2) = "0"
        MyFile2.WriteLine(One_Line_String2(2))
        MyFile2.Close()
        ' The mesher is the program's setting Mesher (app.config): a path of its own or one taken from the program's folder.
        FName = IO.Path.Combine(VSPath, Configuration.ConfigurationManager.AppSettings("Mesher"))
        ' The redraw calls follow the mesher; when Flag2 is set, Triangle32.exe in VSPath runs
        ' after the configured one.
        ShellandWait(FName)
        If Flag2 Then
            FName = VSPath & "Triangle32.exe"
            ShellandWait(FName)
        End If

        Redrawing()

        ReLabel()
        ReRemarks()
        WallDraw()
        FreezeDraw()

    End Sub

    ''' <summary>
    ''' ZT1 to ZT3 are area coordinates summing to 1; nodes 1 to 3 are corners and 4, 5, 6 lie on
    ''' sides 1-2, 2-3, 3-1. At the centroid each corner function is -1/9 and each side function
    ''' 4/9, summing to 1.
    ''' </summary>
    Sub SFR2(ByVal ZT1 As Double, ByVal ZT2 As Double, ByVal ZT3 As Double)

        'TO CALCULATE SHAPE FUNCTIONS AND DERIVATIVES IN LOCAL COORDINATES
        'FOR A TRIANGULAR ELEMENT.

        Dim I, J As Integer


        SHAPE(1) = ZT1 * (2 * ZT1 - 1)
        SHAPE(2) = ZT2 * (2 * ZT2 - 1)
        SHAPE(3) = ZT3 * (2 * ZT3 - 1)
        SHAPE(4) = 4 * ZT1 * ZT2
        SHAPE(5) = 4 * ZT2 * ZT3
        SHAPE(6) = 4 * ZT3 * ZT1


        ' DERIV(i, j) is the derivative of SHAPE(j) with respect to ZTi, treating the three
        ' coordinates as independent.
        DERIV(1, 1) = 4 * ZT1 - 1
        DERIV(1, 2) = 0
        DERIV(1, 3) = 0
        DERIV(1, 4) = 4 * ZT2
        DERIV(1, 5) = 0
        DERIV(1, 6) = 4 * ZT3
        DERIV(2, 1) = 0
        DERIV(2, 2) = 4 * ZT2 - 1
        DERIV(2, 3) = 0
        DERIV(2, 4) = 4 * ZT1
        DERIV(2, 5) = 4 * ZT3
        DERIV(2, 6) = 0
        DERIV(3, 1) = 0
        DERIV(3, 2) = 0
        DERIV(3, 3) = 4 * ZT3 - 1
        DERIV(3, 4) = 0
        DERIV(3, 5) = 4 * ZT2
        DERIV(3, 6) = 4 * ZT1

        ' GPCOD is the point's x and y interpolated from ELCOD, which the caller must fill first;
        ' STIFPS uses GPCOD(1) as the radius in the axisymmetric case.
        For I = 1 To 2
            GPCOD(I) = 0
            For J = 1 To 6
                GPCOD(I) = GPCOD(I) + ELCOD(I, J) * SHAPE(J)
            Next J
        Next I
        Return
    End Sub

    ''' <summary>
    ''' Quadratic three-node line with nodes at S = -1, 0 and 1. At S = 0.5 the shapes are -0.125,
    ''' 0.75 and 0.375; DERIV(1, j) is dSHAPE(j)/dS.
    ''' </summary>
    Sub SFR1(ByVal S As Double)

        'TO CALCULATE SHAPE FUNCTIONS AND DERIVATIVES IN LOCAL COORDINATES

        Dim I, J As Integer
        Dim S1 As Double

        S1 = S * 2
        Dim S2 As Double
        S2 = S * S
        SHAPE(1) = (-S + S2) / 2
        SHAPE(2) = 1 - S2
        SHAPE(3) = (S + S2) / 2

        DERIV(1, 1) = (-1 + S1) / 2
        DERIV(1, 2) = -S1
        DERIV(1, 3) = (1 + S1) / 2

        ' Only the first three ELCOD columns enter GPCOD.
        For I = 1 To 2
            GPCOD(I) = 0
            For J = 1 To 3
                GPCOD(I) = GPCOD(I) + ELCOD(I, J) * SHAPE(J)
            Next J
        Next I
        Return
    End Sub


    ''' <summary>
    ''' GPCOD1(·, KGASP) is the point's position and DJACB the arc-length factor ds/dS. For a
    ''' straight edge (0,0), (1,0), (2,0), dx/dS = 1 and dy/dS = 0, so DJACB = 1, half the edge
    ''' length, and CARTD(1, j) = DERIV(1, j). DJACB is passed ByVal, so the factor stays local.
    ''' </summary>
    Sub JACOB1(ByVal IELEM As Integer, ByVal DJACB As Double, ByVal KGASP As Integer)

        Dim I, J As Integer
        Dim DYDS As Double = 0


        DJACB = 0
        ' GPCOD1 is cleared over NDIME rows but summed over NDIME1 rows and NNODE1 nodes.
        For I = 1 To NDIME
            GPCOD1(I, KGASP) = 0

        Next I

        For I = 1 To NDIME1
            For J = 1 To NNODE1
                GPCOD1(I, KGASP) = GPCOD1(I, KGASP) + SHAPE(J) * ELCOD(I, J)
            Next J
        Next I
        For J = 1 To NNODE1
            DJACB = DJACB + DERIV(1, J) * ELCOD(1, J)
            DYDS = DYDS + DERIV(1, J) * ELCOD(2, J)
        Next J
        DJACB = Sqrt(DJACB ^ 2 + DYDS ^ 2)

        ' A zero ds/dS leaves CARTD as the previous call set it.
        If DJACB <= 0 Then Exit Sub
        For J = 1 To NNODE1
            CARTD(1, J) = DERIV(1, J) / DJACB
        Next J
        Return
    End Sub

    ''' <summary>
    ''' Two-row BMATX from JACOB1's CARTD and SFR1's SHAPE, two columns per node: for node I, column
    ''' 2I-1 has 0 in row 1 and -dN/ds in row 2; column 2I has dN/ds in row 1 and N in row 2.
    ''' </summary>
    Sub BMATB()
        Dim I, J, K, L As Integer

        'ZERO THE [B] MATRIX PRIOR TO CALCULATION.
        For I = 1 To NSTRE1
            For J = 1 To NEVAB1
                BMATX(I, J) = 0
            Next J
        Next I

        L = 0
        For I = 1 To NNODE1

            K = L + 1
            BMATX(2, K) = -CARTD(1, I)
            L = K + 1
            BMATX(1, L) = CARTD(1, I)
            BMATX(2, L) = SHAPE(I)

        Next I
    End Sub

    ''' <summary>
    ''' Closed-form Jacobian for the six-node triangle with possibly curved sides. The XS and YS
    ''' terms measure how far each side node lies from its chord midpoint, zero for straight sides.
    ''' DJACB, returned ByRef, is twice the mapped area: corners (0,0), (1,0), (0,1) with midpoint
    ''' side nodes give DJACB = 1.
    ''' </summary>
    Sub JACOB2(ByVal IELEM As Integer, ByRef DJACB As Double, ByVal ZT1 As Double, ByVal ZT2 As Double, ByVal ZT3 As Double)

        Dim X12, X23, X31, Y12, Y23, Y31, XS23, XS31, XS12 As Double
        Dim YS23, YS31, YS12 As Double
        Dim X1G, X2G, X3G, X4G, X5G, X6G As Double
        Dim Y1G, Y2G, Y3G, Y4G, Y5G, Y6G As Double

        X1G = ELCOD(1, 1)
        X2G = ELCOD(1, 2)
        X3G = ELCOD(1, 3)
        X4G = ELCOD(1, 4)
        X5G = ELCOD(1, 5)
        X6G = ELCOD(1, 6)
        Y1G = ELCOD(2, 1)
        Y2G = ELCOD(2, 2)
        Y3G = ELCOD(2, 3)
        Y4G = ELCOD(2, 4)
        Y5G = ELCOD(2, 5)
        Y6G = ELCOD(2, 6)

        xs23 = X5G - (X2G + X3G) / 2
        xs31 = X6G - (X3G + X1G) / 2
        xs12 = X4G - (X1G + X2G) / 2
        ys23 = Y5G - (Y2G + Y3G) / 2
        ys31 = Y6G - (Y3G + Y1G) / 2
        ys12 = Y4G - (Y1G + Y2G) / 2
        x12 = X2G - X1G + 4.0 * (xs12 * (ZT1 - ZT2) + (xs23 - xs31) * ZT3)
        x23 = X3G - X2G + 4.0 * (xs23 * (ZT2 - ZT3) + (xs31 - xs12) * ZT1)
        x31 = X1G - X3G + 4.0 * (xs31 * (ZT3 - ZT1) + (xs12 - xs23) * ZT2)
        y12 = Y1G - Y2G + 4.0 * (ys12 * (ZT2 - ZT1) + (ys31 - ys23) * ZT3)
        y23 = Y2G - Y3G + 4.0 * (ys23 * (ZT3 - ZT2) + (ys12 - ys31) * ZT1)
        y31 = Y3G - Y1G + 4.0 * (ys31 * (ZT1 - ZT3) + (ys23 - ys12) * ZT2)
        DJACB = x12 * y31 - y12 * x31
        ' CARTD(1, j) is dSHAPE(j)/dx and CARTD(2, j) is dSHAPE(j)/dy; in that unit triangle at
        ' the centroid CARTD(1, 1) = (4/3 - 1)(-1)/1 = -1/3. DJACB must be nonzero, or every entry
        ' becomes infinite or NaN.
        CARTD(1, 1) = (4.0 * ZT1 - 1.0) * y23 / DJACB
        CARTD(1, 2) = (4.0 * ZT2 - 1.0) * y31 / DJACB
        CARTD(1, 3) = (4.0 * ZT3 - 1.0) * y12 / DJACB
        CARTD(1, 4) = 4.0 * (ZT2 * y23 + ZT1 * y31) / DJACB
        CARTD(1, 5) = 4.0 * (ZT3 * y31 + ZT2 * y12) / DJACB
        CARTD(1, 6) = 4.0 * (ZT1 * y12 + ZT3 * y23) / DJACB
        CARTD(2, 1) = (4.0 * ZT1 - 1.0) * x23 / DJACB
        CARTD(2, 2) = (4.0 * ZT2 - 1.0) * x31 / DJACB
        CARTD(2, 3) = (4.0 * ZT3 - 1.0) * x12 / DJACB
        CARTD(2, 4) = 4.0 * (ZT2 * x23 + ZT1 * x31) / DJACB
        CARTD(2, 5) = 4.0 * (ZT3 * x31 + ZT2 * x12) / DJACB
        CARTD(2, 6) = 4.0 * (ZT1 * x12 + ZT3 * x23) / DJACB
    End Sub
    ''' <summary>
    ''' Strain matrix from JACOB2's CARTD: column 2I-1 carries node I's x displacement and 2I its y
    ''' displacement; rows are x strain, y strain and shear. For FEMTYPE 3 row 4 holds hoop strain
    ''' SHAPE/r with r = GPCOD(1), so SFR2 must have run at the same point; otherwise row 4 is not
    ''' written.
    ''' </summary>
    Sub BMATPS()
        Dim NN, I, J As Integer
        NN = 0

        For I = 1 To Shoring.NNODE
            J = NN + 1
            NN = J + 1
            BMATX(1, J) = CARTD(1, I)
            BMATX(1, NN) = 0
            BMATX(2, J) = 0
            BMATX(2, NN) = CARTD(2, I)
            BMATX(3, J) = CARTD(2, I)
            BMATX(3, NN) = CARTD(1, I)

            If FEMTYPE = 3 Then

                BMATX(4, J) = SHAPE(I) / GPCOD(1)
                BMATX(4, NN) = 0
            End If

        Next I
    End Sub
    ''' <summary>
    ''' PROPS(LPROP,1) is the modulus and PROPS(LPROP,2) the Poisson ratio; FEMTYPE values other
    ''' than 1, 2 and 3 leave DMATX all zero. With 1 and 0.25, plane strain gives TEMP = 1.2,
    ''' off-diagonal 0.4 and shear 0.4, equal to E/(2(1+P)).
    ''' </summary>
    Sub MODPS(ByVal LPROP As Integer)
        Dim I, J As Integer
        Dim E1, P, P1, TEMP As Double

        E1 = PROPS(LPROP, 1)
        P = PROPS(LPROP, 2)
        For I = 1 To NSTRE
            For J = 1 To NSTRE
                DMATX(I, J) = 0

            Next J
        Next I

        Select Case FEMTYPE

            Case 1
                'PLANE STRAIN
                TEMP = E1 * (1 - P) / ((1 + P) * (1 - 2 * P))
                P1 = P / (1 - P)
                DMATX(1, 1) = TEMP
                DMATX(2, 2) = TEMP
                DMATX(1, 2) = TEMP * P1
                DMATX(2, 1) = TEMP * P1
                DMATX(3, 3) = TEMP * (1 - 2 * P) / (2 * (1 - P))

            ' Plane stress.
            Case 2
                TEMP = E1 / (1 - P * P)
                DMATX(1, 1) = TEMP
                DMATX(2, 2) = TEMP
                DMATX(1, 2) = TEMP * P
                DMATX(2, 1) = TEMP * P
                DMATX(3, 3) = TEMP * (1 - P) * 0.5


            ' Row and column 4 (hoop) couple with both direct strains but not shear. P must stay
            ' below 0.5 here and in case 1, where 1 - 2P divides.
            Case 3
                'AXI-SYMMETRY PROBLEM
                TEMP = E1 * (1 - P) / ((1 + P) * (1 - 2 * P))
                P1 = P / (1 - P)
                DMATX(1, 1) = TEMP
                DMATX(2, 2) = TEMP
                DMATX(3, 3) = TEMP * (1 - 2 * P) / (2 * (1 - P))
                DMATX(1, 2) = TEMP * P1
                DMATX(1, 4) = TEMP * P1
                DMATX(2, 1) = TEMP * P1
                DMATX(2, 4) = TEMP * P1
                DMATX(4, 1) = TEMP * P1
                DMATX(4, 2) = TEMP * P1
                DMATX(4, 4) = TEMP

        End Select

    End Sub
    ''' <summary>
    ''' Always 3 by 3. For FEMTYPE above 0 the plane-stress formula is fed E/(1 - P²) and P/(1 - P),
    ''' reproducing plane strain: 1 and 0.25 become 1.0667 and 1/3, giving TEMP = 1.2 as in MODPS
    ''' case 1.
    ''' </summary>
    Sub MODPS2(ByVal LPROP As Integer)
        Dim I, J As Integer
        Dim E1, P, TEMP As Double

        E1 = PROPS(LPROP, 1)
        P = PROPS(LPROP, 2)

        For I = 1 To 3
            For J = 1 To 3
                DMATX(I, J) = 0

            Next J
        Next I

        If FEMTYPE > 0 Then
            'PLANE STRAIN PROBLEM
            E1 = E1 / (1 - P * P)
            P = P / (1 - P)


        End If
        TEMP = E1 / (1 - P * P)
        DMATX(1, 1) = TEMP
        DMATX(2, 2) = TEMP
        DMATX(1, 2) = TEMP * P
        DMATX(2, 1) = TEMP * P
        DMATX(3, 3) = TEMP * (1 - P) * 0.5


    End Sub

    ''' <summary>
    ''' DBMAT = DMATX × BMATX over NSTRE rows; only the first 12 columns are formed, six nodes with
    ''' two displacements each.
    ''' </summary>
    Sub DBE()
        Dim I, J, K As Integer

        For I = 1 To NSTRE
            For J = 1 To 12
                DBMAT(I, J) = 0

                For K = 1 To NSTRE
                    DBMAT(I, J) = DBMAT(I, J) + DMATX(I, K) * BMATX(K, J)

                Next K
            Next J
        Next I
        Return
    End Sub

    ''' <summary>
    ''' Per point, SFR2 sets GPCOD before THICK uses it, JACOB2 sets CARTD and DJACB for BMATPS, and
    ''' DBE multiplies the fresh BMATX.
    ''' </summary>
    Sub STIFPS()

        Dim DJACB, Z1WEIP, ZT1, ZT2, ZT3 As Double
        Dim I, J, K, Ia, E, NY, NS, ITEMP As Integer

        ' **
        ' * FORMS LOCAL ELEMENT STIFFNESS MATRIX
        ' **
        For E = 1 To NELEM
            NY = LNODS(E, 0)

            For I = 1 To Shoring.NNODE

                NS = LNODS(E, I)

                For J = 1 To 2
                    ELCOD(J, I) = COORD(NS, J)

                Next J
            Next I
            MODPS(NY)
            ' Reset per element because the axisymmetric branch overwrites THICK with 2π r at each
            ' point.
            THICK = PROPS(NY, 3)
            For I = 1 To NEVAB
                For J = 1 To NEVAB
                    ESTIF(I, J) = 0

                Next J
            Next I
            NGAUS = 3
            For I = 1 To NGAUS
                ' POSGP and WEIGP are read right after TrigGaussRuleInfo(I) for point I.
                TrigGaussRuleInfo(I)
                ZT1 = POSGP(1)
                ZT2 = POSGP(2)
                ZT3 = POSGP(3)
                If FEMTYPE = 3 Then
                    SFR2(ZT1, ZT2, ZT3)
                    THICK = TWOPI * GPCOD(1)
                End If
                JACOB2(E, DJACB, ZT1, ZT2, ZT3)
                ' DJACB is twice the area, so it is halved to weight the point by element area.
                Z1WEIP = DJACB * WEIGP * THICK / 2
                BMATPS()
                DBE()

                ' Only the upper triangle K >= J is accumulated, since the product is symmetric.
                For J = 1 To NEVAB
                    For K = J To NEVAB
                        For Ia = 1 To NSTRE
                            ESTIF(J, K) = ESTIF(J, K) + BMATX(Ia, J) * DBMAT(Ia, K) * Z1WEIP


                        Next Ia
                    Next K
                Next J
            Next I

            ' Packs the upper triangle row by row into SESTI(E, ·): with NEVAB = 12 there are 78
            ' entries, (1,1) at 1, (1,12) at 12 and (2,2) at 13.
            ITEMP = 1
            For J = 1 To NEVAB
                For K = J To NEVAB
                    SESTI(E, ITEMP) = ESTIF(J, K)

                    ITEMP = ITEMP + 1
                Next K
            Next J

        Next E
    End Sub

End Module
