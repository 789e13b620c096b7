' Finds the triangle edges that lie on each pressure line of type 4 and fills the edge load tables
' NEASS, NOPRS and PRESS, with NEDGE counting their rows. Each of the three Distribute routines
' resets NEDGE to zero and rebuilds these tables from LineInfo, LoadInfo, LNODS and COORD, so the
' routine that runs last decides the loads. A line's pressure comes from LoadInfo in load case 0,
' or else from the change in Stage surcharge between the current and the previous stage. That
' pressure is either split into two components by the line's angle or interpolated between two end
' values. An edge is taken when two corners of an element lie within 0.01 of the line.
' DistributeLoad4 then keeps elements on one side only, DistributeLoad signs linear loads through
' LoadDirection, and DistributeLoad3 negates them.
Partial Module FEM2D
    '======================================================================



    'DISTRIBUTEs the water/earth pressure

    '-------------------------------------------------------------------------------

    '''------------  DISTRIBUTE LOADS --------------------------------------------
    Public Sub DistributeLoad4(ByVal LoadCase As Integer)

        ' For each type-4 line, scans the elements and appends the edge of each element that has
        ' two corners within 0.01 of the line to NEASS, NOPRS and PRESS. The edge is skipped when
        ' the element's third corner lies above a shallow line or left of a steep one. Nodes are
        ' matched by position only, so the line must pass through mesh nodes. An edge shared by
        ' elements on both sides is loaded by the element on the kept side.
        Dim i, idi, side, k, ielem, KONT As Integer
        Dim angle, sinalfa, cosalfa As Double
        Dim N1, N2, N3, N4, N5, N6 As Integer
        Dim N As Integer
        Dim NUMTR() As Integer
        Dim SL1, SL2, SL3, SL4, SR1, SR2, PR1, PR2, P1, tD, SLA As Double
        Dim y1, y2, x1, x2, xs, ys, xe, ye, a1, b1, c1, d As Double
        Dim DIST(,) As Double
        Dim SL As Double ' Each slope

        Dim KPRES As Integer
        Dim distance2 As Double
        Dim ip, IlsFirstPoint As Integer
        Dim ilinea, NODEC1, NODEC2 As Integer


        ReDim DIST(NPOIN, 3)

        ' Slots 1 and 2 first hold the two corners to test against the first corner found. Later,
        ' NUMTR(1) to NUMTR(3) hold the edge's local nodes in order and NUMTR(0) holds the
        ' element's remaining corner.
        ReDim NUMTR(3)
        ' Rows are counted from 1, because NEDGE is raised before each row is written; setting it
        ' to 0 drops the rows of any earlier run.
        NEDGE = 0
        '           sea el ultimo nodo
        If Control(4) > 0 Then
            '            sea el primer nodo
            IlsFirstPoint = Control(1)
            '            limite de entrada
            For ilinea = IlsFirstPoint To Control(11) - 1
                ' Reset for every line, so each line scans the elements from the first one.
                ip = 1
                ' Only lines whose column 0 holds 4 are loaded; every other line is passed over.
                If LineInfo(ilinea, 0) = 4 Then
                    '                definicion de una linea
                    SL1 = LineInfo(ilinea, 1)
                    ' The line runs from (SL1, SL2) to (SL3, SL4): the x values are compared with
                    ' node x and the y values with node y below.
                    SL3 = LineInfo(ilinea, 3)
                    SL2 = LineInfo(ilinea, 2)
                    SL4 = LineInfo(ilinea, 4)
                    If SL1 = SL3 Then
                        ' A vertical line gets the sentinel slope 1e8, while the tests below use
                        ' 1e7 as the limit, so a drawn slope above 1e7 is also handled as
                        ' vertical.
                        SL = 100000000.0
                    Else
                        ' For example, (0, 0) to (10, 5) gives SL = 0.5.
                        SL = (SL4 - SL2) / (SL3 - SL1)

                    End If
                    If LoadCase = 0 Then
                        ' Column 5 holds the load number; LoadInfo is read at row KPRES - 1, so
                        ' the number counts from 1.
                        KPRES = LineInfo(ilinea, 5)
                        ' Column 2 of the load chooses its form: 0 means one pressure split into
                        ' PR1 and PR2 by the line's angle, and any other value means a linear load
                        ' whose values at the start and end of the line are PR1 and PR2.
                        If LoadInfo(KPRES - 1, 2) = 0 Then
                            'direcciones perpendiculares
                            P1 = LoadInfo(KPRES - 1, 0) + LoadInfo(KPRES - 1, 1)
                            ' The two LoadInfo values are added into P1 and split as P1 times the
                            ' cosine and sine of the line angle. A slope of 1 with P1 = 10 gives
                            ' PR1 = PR2 ≈ 7.07, and a vertical line puts all of P1 in PR2.
                            If SL < 10000000.0 Then
                                angle = Math.Atan(SL)
                                PR1 = P1 * Math.Cos(angle)
                                PR2 = P1 * Math.Sin(angle)
                            Else
                                PR1 = 0.0
                                PR2 = P1
                            End If
                        Else
                            ' Columns 0 and 1 are the pressures at (SL1, SL2) and at (SL3, SL4).
                            PR1 = LoadInfo(KPRES - 1, 0)
                            PR2 = LoadInfo(KPRES - 1, 1)
                        End If
                    Else
                        ' Outside load case 0 the line carries the stage's change of surcharge P1,
                        ' uniform along it and in the form of the line's own load: split by the
                        ' line angle as above, or as equal end pressures of a linear load.
                        KPRES = LineInfo(ilinea, 5)
                        ' Reading row IStage - 1 needs IStage of at least 1; surcharges of 30 and
                        ' then 50 give P1 = 20.
                        P1 = Stage(IStage, 3) - Stage(IStage - 1, 3)
                        'In this stage we only have external load
                        If LoadInfo(KPRES - 1, 2) <> 0 Then
                            PR1 = P1
                            PR2 = P1
                        ElseIf SL < 10000000.0 Then
                            angle = Math.Atan(SL)
                            PR1 = P1 * Math.Cos(angle)
                            PR2 = P1 * Math.Sin(angle)
                        Else
                            PR1 = 0.0
                            PR2 = P1
                        End If
                    End If
                    ' Lines wider than they are tall take this branch, whichever way they were
                    ' drawn.
                    If Math.Abs(SL3 - SL1) > Math.Abs(SL4 - SL2) Then

                        ' The For reads ip once, when it starts, so the whole mesh from element 1
                        ' is scanned for this line.
                        For ielem = ip To NELEM
                            xs = 0.0
                            ys = 0.0

                            ' Only corners 1 to 3 are tested; the nodes numbered 4 to 6 are picked
                            ' up through the edge ordering below.
                            For i = 1 To 3
                                N1 = LNODS(ielem, i)
                                xs = COORD(N1, 1)
                                ys = COORD(N1, 2)
                                'reject points outside the interval
                                If xs >= Math.Min(SL1, SL3) And xs <= Math.Max(SL1, SL3) Then
                                    'Line of reference
                                    tD = SL4 - SL * (SL3 - xs)

                                    ' d is the line's y at the node's x minus the node's y. With
                                    ' SL = 0.5 through (10, 5), a node at (4, 2.005) gives tD = 2
                                    ' and d = -0.005, which is within 0.01, so the node counts as
                                    ' on the line.
                                    d = tD - ys
                                    If Math.Abs(d) < 0.01 Then
                                        ' side is the local number of the first corner found on
                                        ' the line.
                                        side = i

                                        'Now we look for the node
                                        Select Case side - 1
                                            ' The other two corners are tried next, in the cyclic
                                            ' order after side.
                                            Case 0
                                                NUMTR(1) = 2
                                                NUMTR(2) = 3
                                            Case 1
                                                NUMTR(1) = 3
                                                NUMTR(2) = 1
                                            Case 2
                                                NUMTR(1) = 1
                                                NUMTR(2) = 2
                                        End Select

                                        ' When a second corner is on the line, the loop exits with
                                        ' idi set to it and k at 1 or 2; otherwise the For
                                        ' finishes with k = 3.
                                        For k = 1 To 2
                                            idi = NUMTR(k)
                                            N2 = LNODS(ielem, idi)
                                            xe = COORD(N2, 1)
                                            ye = COORD(N2, 2)
                                            ys = SL4 - SL * (SL3 - xe)

                                            d = ys - ye
                                            If Math.Abs(d) < 0.01 Then
                                                Exit For
                                            End If
                                        Next k
                                        'No exist a line that pass through these two points
                                        If k = 3 Then
                                            ' A lone corner on the line means no edge of this
                                            ' element follows the line, so the rest of its corners
                                            ' are skipped.
                                            Exit For
                                        End If

                                        ' Whichever corner was found first, each edge is stored in
                                        ' the element's cyclic order: corners 1-2 as 1, 4, 2 with
                                        ' corner 3 left over; 2-3 as 2, 5, 3 with corner 1; and
                                        ' 3-1 as 3, 6, 1 with corner 2. NUMTR(2) is the local node
                                        ' 4, 5 or 6 paired with that edge, and NUMTR(0) is the
                                        ' corner off the line.
                                        If side = 1 And idi = 2 Then
                                            NUMTR(1) = 1
                                            NUMTR(2) = 4
                                            NUMTR(3) = 2
                                            NUMTR(0) = 3
                                        End If
                                        If side = 1 And idi = 3 Then
                                            NUMTR(1) = 3
                                            NUMTR(2) = 6
                                            NUMTR(3) = 1
                                            NUMTR(0) = 2
                                        End If
                                        If side = 2 And idi = 3 Then
                                            NUMTR(1) = 2
                                            NUMTR(2) = 5
                                            NUMTR(3) = 3
                                            NUMTR(0) = 1
                                        End If
                                        If side = 2 And idi = 1 Then
                                            NUMTR(1) = 1
                                            NUMTR(2) = 4
                                            NUMTR(3) = 2
                                            NUMTR(0) = 3
                                        End If
                                        If side = 3 And idi = 1 Then
                                            NUMTR(1) = 3
                                            NUMTR(2) = 6
                                            NUMTR(3) = 1
                                            NUMTR(0) = 2
                                        End If
                                        If side = 3 And idi = 2 Then
                                            NUMTR(1) = 2
                                            NUMTR(2) = 5
                                            NUMTR(3) = 3
                                            NUMTR(0) = 1
                                        End If
                                        ' y1 is the height of the corner off the line.
                                        N6 = LNODS(ielem, NUMTR(0))
                                        y1 = COORD(N6, 2)

                                        'point two left
                                        N6 = LNODS(ielem, NUMTR(1))
                                        y2 = COORD(N6, 2)

                                        'point two right
                                        N6 = LNODS(ielem, NUMTR(3))
                                        y2 = y2 + COORD(N6, 2)

                                        ' y2 is the mean height of the edge's two corners.
                                        y2 = y2 / 2
                                        ' An element whose third corner is higher than its edge
                                        ' lies above the line and is left out. With the edge at y
                                        ' = 5, a third corner at y = 8 is skipped and one at y = 2
                                        ' is loaded.
                                        If y1 > y2 Then Exit For

                                        ' The row number is raised first, so this edge fills row
                                        ' NEDGE of NEASS, NOPRS and PRESS.
                                        NEDGE = NEDGE + 1
                                        NEASS(NEDGE) = ielem
                                        N = ielem

                                        ip = ielem + 1
                                        For KONT = 1 To 3
                                            N2 = LNODS(N, NUMTR(KONT))

                                            ' Columns 1 to 3 take the global nodes and columns 4
                                            ' to 6 their local numbers, in the order start corner,
                                            ' paired node, end corner.
                                            NOPRS(NEDGE, KONT) = N2
                                            NOPRS(NEDGE, KONT + 3) = NUMTR(KONT)

                                            'Calculation of distance

                                            If LoadInfo(KPRES - 1, 2) = 0 Then
                                                ' A split pressure puts the same two components at
                                                ' all three nodes of the edge.
                                                PRESS(NEDGE, KONT, 1) = PR1
                                                PRESS(NEDGE, KONT, 2) = PR2
                                            Else
                                                PRESS(NEDGE, KONT, 2) = 0.0
                                                xs = COORD(N2, 1)
                                                ' The linear load is interpolated by the node's x
                                                ' from the line's start. With SL1 = 0, SL3 = 10, PR1
                                                ' = 20 and PR2 = 40, a node at x = 2.5 gives d =
                                                ' 0.25 and a pressure of 25. Only component 1 gets
                                                ' the value; component 2 is set to zero.
                                                d = (xs - SL1) / (SL3 - SL1)
                                                P1 = PR1 + (PR2 - PR1) * d
                                                PRESS(NEDGE, KONT, 1) = P1
                                            End If
                                        Next KONT
                                        ' After one edge the corner loop ends, so an element takes
                                        ' at most one edge from each line.
                                        Exit For
                                    End If
                                End If
                            Next i

                        Next ielem

                    Else
                        ' For steep lines the node test is done in x at the node's y, because x
                        ' changes little along the line.
                        For ielem = ip To NELEM

                            xs = 0.0
                            ys = 0.0
                            ' The steep branch repeats the shallow one with the roles of x and y
                            ' exchanged in the tests.
                            For i = 1 To 3
                                N1 = LNODS(ielem, i)
                                xs = COORD(N1, 1)
                                ys = COORD(N1, 2)
                                'we reject poits outside the interval
                                If ys >= Math.Min(SL2, SL4) And ys <= Math.Max(SL2, SL4) Then

                                    ' xe is the line's x at the node's height. For a vertical line
                                    ' it is SL1; otherwise it comes from the slope, so SL = 2
                                    ' through (0, 0) gives xe = 3 at y = 6.
                                    If SL > 10000000.0 Then

                                        xe = SL1
                                    Else

                                        xe = (ys - SL2) / SL + SL1

                                    End If

                                    ' The node is on the line when its x is within 0.01 of xe.
                                    d = xe - xs
                                    If Math.Abs(d) < 0.01 Then

                                        side = i

                                        'Now we look for the node
                                        Select Case side - 1
                                            Case 0
                                                NUMTR(1) = 2
                                                NUMTR(2) = 3
                                            Case 1
                                                NUMTR(1) = 3
                                                NUMTR(2) = 1
                                            Case 2
                                                NUMTR(1) = 1
                                                NUMTR(2) = 2
                                        End Select

                                        ' As above, k ends at 3 only when neither other corner
                                        ' lies on the line.
                                        For k = 1 To 2
                                            idi = NUMTR(k)
                                            N2 = LNODS(ielem, idi)
                                            xs = COORD(N2, 1)
                                            ys = COORD(N2, 2)
                                            If SL > 10000000.0 Then
                                                xe = SL1
                                            Else
                                                xe = (ys - SL2) / SL + SL1
                                            End If

                                            d = xe - xs
                                            If Math.Abs(d) < 0.01 Then
                                                Exit For
                                            End If
                                        Next k
                                        'No exist a line that pass through these two points
                                        If k = 3 Then Exit For

                                        ' The same cyclic ordering of the edge as in the shallow
                                        ' branch.
                                        If side = 1 And idi = 2 Then
                                            NUMTR(1) = 1
                                            NUMTR(2) = 4
                                            NUMTR(3) = 2
                                            NUMTR(0) = 3
                                        End If
                                        If side = 1 And idi = 3 Then
                                            NUMTR(1) = 3
                                            NUMTR(2) = 6
                                            NUMTR(3) = 1
                                            NUMTR(0) = 2
                                        End If
                                        If side = 2 And idi = 3 Then
                                            NUMTR(1) = 2
                                            NUMTR(2) = 5
                                            NUMTR(3) = 3
                                            NUMTR(0) = 1
                                        End If
                                        If side = 2 And idi = 1 Then
                                            NUMTR(1) = 1
                                            NUMTR(2) = 4
                                            NUMTR(3) = 2
                                            NUMTR(0) = 3
                                        End If
                                        If side = 3 And idi = 1 Then
                                            NUMTR(1) = 3
                                            NUMTR(2) = 6
                                            NUMTR(3) = 1
                                            NUMTR(0) = 2
                                        End If
                                        If side = 3 And idi = 2 Then
                                            NUMTR(1) = 2
                                            NUMTR(2) = 5
                                            NUMTR(3) = 3
                                            NUMTR(0) = 1
                                        End If
                                        N6 = LNODS(ielem, NUMTR(0))
                                        ' xs now holds the x of the corner off the line.
                                        xs = COORD(N6, 1)

                                        'point two left
                                        N6 = LNODS(ielem, NUMTR(1))
                                        X_2 = COORD(N6, 1)

                                        'point two right
                                        N6 = LNODS(ielem, NUMTR(3))
                                        X_2 = X_2 + COORD(N6, 1)

                                        ' X_2 is the mean x of the edge's two corners.
                                        X_2 = X_2 / 2

                                        ' Elements whose third corner lies left of the edge are
                                        ' left out, so only elements right of a steep line are
                                        ' loaded. With the edge at x = 4, a third corner at x = 3
                                        ' is skipped and one at x = 6 is loaded.
                                        If xs < X_2 Then Exit For
                                        NEDGE = NEDGE + 1
                                        NEASS(NEDGE) = ielem

                                        N = ielem
                                        ip = ielem + 1


                                        For KONT = 1 To 3
                                            N2 = LNODS(N, NUMTR(KONT))
                                            ' The rows are filled as in the shallow branch.
                                            NOPRS(NEDGE, KONT) = N2
                                            NOPRS(NEDGE, KONT + 3) = NUMTR(KONT)
                                            If LoadInfo(KPRES - 1, 2) = 0 Then
                                                PRESS(NEDGE, KONT, 1) = PR1
                                                PRESS(NEDGE, KONT, 2) = PR2
                                            Else
                                                PRESS(NEDGE, KONT, 2) = 0.0
                                                ys = COORD(N2, 2)
                                                ' Here the linear load is interpolated by the node's
                                                ' y from the start height SL2. With SL2 = 0, SL4 =
                                                ' 8, PR1 = 10 and PR2 = 30, a node at y = 2 gives d
                                                ' = 0.25 and a pressure of 15.
                                                d = (ys - SL2) / (SL4 - SL2)
                                                P1 = PR1 + (PR2 - PR1) * d
                                                PRESS(NEDGE, KONT, 1) = P1
                                            End If

                                        Next KONT
                                        ' One edge per element per line, as in the shallow branch.
                                        Exit For
                                    End If
                                End If
                            Next i
                        Next ielem

                    End If
                End If
            Next ilinea

        End If

    End Sub
    '   It determines if a line intersect the Triangel
    Sub DistributeLoad(ByVal LoadCase As Integer)
        ' Finds loaded edges as DistributeLoad4 does, but with one scan for every slope, and it
        ' drops no element for lying on one side of the line. It keeps a list of accepted edges so
        ' that each edge is loaded once per call. For linear loads, it sets the sign of each
        ' node's pressure with a geometric test against LoadTop(ILoad).
        Dim i, idi, side, k, ielem, KONT, J As Integer
        Dim angle, sinalfa, cosalfa As Double
        Dim N1, N2, N3, N4, N5, N6 As Integer
        Dim N As Integer
        Dim NUMTR() As Integer
        Dim SL1, SL2, SL3, SL4, SR1, SR2, PR1, PR2, P1, tD, SLA As Double
        Dim y1, y2, xs, ys, xe, ye, a1, b1, c1, d As Double
        Dim DIST(,) As Double
        Dim SL As Double ' Each slope
        Dim direction As Integer
        Dim dx2, dy2, Theta, length_Aux, Diff_Y, Diff_X, XPoint1, XPoint2, Interc1_X, Interc1_Y, x1, x2, YTemp As Single
        Dim slope1, slope2 As Double
        Dim nodSurfCloset As Integer
        Dim KPRES, ILoad As Integer
        Dim distance2 As Double
        Dim ip, IlsFirstPoint As Integer
        Dim ilinea, NODEC1, NODEC2 As Integer
        Dim JJ As Integer
        Dim Point1(,) As Integer

        ReDim DIST(NPOIN, 3)

        ReDim NUMTR(3)
        ' Point1 holds the two end corners of each accepted edge, one row per edge from 0, with
        ' room for Control(4) * 100 + 1 rows. It is not cleared between lines, so an edge met
        ' again in a neighbouring element or under another line is not loaded a second time.
        ReDim Point1(Control(4) * 100, 1)
        NEDGE = 0
        '           sea el ultimo nodo
        If Control(4) > 0 Then
            '            sea el primer nodo
            IlsFirstPoint = Control(1)
            '            limite de entrada
            For ilinea = IlsFirstPoint To Control(11) - 1
                ip = 1
                If LineInfo(ilinea, 0) = 4 Then

                    ' ILoad is the same column 5 value as KPRES; it indexes LoadTop as read, while
                    ' LoadInfo is read at KPRES - 1.
                    ILoad = LineInfo(ilinea, 5)
                    '                definicion de una linea
                    SL1 = LineInfo(ilinea, 1)
                    SL3 = LineInfo(ilinea, 3)
                    SL2 = LineInfo(ilinea, 2)
                    SL4 = LineInfo(ilinea, 4)
                    ' A line counts as vertical when its x ends differ by less than 0.001. Its y
                    ' ends are then put in rising order, because the range tests below use SL2 as
                    ' the lower bound and SL4 as the upper bound; ends at y = 10 and 2 become 2
                    ' and 10.
                    If Math.Abs(SL1 - SL3) < 0.001 Then
                        SL = 100000000.0
                        If SL2 > SL4 Then
                            YTemp = SL2
                            SL2 = SL4
                            SL4 = YTemp
                        End If
                    Else
                        SL = (SL4 - SL2) / (SL3 - SL1)

                    End If
                    If LoadCase = 0 Then
                        KPRES = LineInfo(ilinea, 5)
                        If LoadInfo(KPRES - 1, 2) = 0 Then
                            'direcciones perpendiculares
                            If Control2(1) = -1 Then   'For Sloped Cut
                                ' With Control2(1) = -1, the two values are weighted by PartialF
                                ' instead of added: column 1 by PartialF(0) and column 0 by
                                ' PartialF(1). Values 10 and 5 with factors 1.3 and 1.5 give 5 ×
                                ' 1.3 + 10 × 1.5 = 21.5.
                                P1 = LoadInfo(KPRES - 1, 1) * PartialF(0) + LoadInfo(KPRES - 1, 0) * PartialF(1)
                            Else
                                P1 = LoadInfo(KPRES - 1, 0) + LoadInfo(KPRES - 1, 1)
                            End If

                            If SL < 10000000.0 Then
                                angle = Math.Atan(SL)
                                PR1 = P1 * Math.Cos(angle)
                                PR2 = P1 * Math.Sin(angle)
                            Else
                                PR1 = 0.0
                                PR2 = P1
                            End If
                        Else
                            PR1 = LoadInfo(KPRES - 1, 0)
                            PR2 = LoadInfo(KPRES - 1, 1)
                        End If
                    Else
                        ' Outside load case 0 the line carries the stage's change of surcharge P1,
                        ' uniform along it and in the form of the line's own load: split by the
                        ' line angle as above, or as equal end pressures of a linear load.
                        KPRES = LineInfo(ilinea, 5)
                        P1 = Stage(IStage, 3) - Stage(IStage - 1, 3)
                        'In this stage we only have external load
                        If LoadInfo(KPRES - 1, 2) <> 0 Then
                            PR1 = P1
                            PR2 = P1
                        ElseIf SL < 10000000.0 Then
                            angle = Math.Atan(SL)
                            PR1 = P1 * Math.Cos(angle)
                            PR2 = P1 * Math.Sin(angle)
                        Else
                            PR1 = 0.0
                            PR2 = P1
                        End If
                    End If
                    ' Every element is tested in one pass. Nodes within 0.01 of the line's x range
                    ' count, so end nodes that sit slightly outside it are still taken.
                    For ielem = ip To NELEM


                        nodSurfCloset = 0
                        xs = 0.0
                        ys = 0.0
                        'burcamos los dos nodos según el A1 y el A2.
                        For i = 1 To 3
                            N1 = LNODS(ielem, i)
                            xs = COORD(N1, 1)
                            ys = COORD(N1, 2)
                            'rechazamos puntos que estan dntro del intervalo
                            If xs >= Math.Min(SL1, SL3) - 0.01 And xs <= Math.Max(SL1, SL3) + 0.01 Then

                                ' The exact sentinel marks a vertical line. A node in its y range
                                ' (plus 0.01) is measured by its x offset, and a node outside the
                                ' range gets d = 100 so it can never match.
                                If SL = 100000000.0 Then
                                    If ys >= SL2 - 0.01 And ys <= SL4 + 0.01 Then
                                        d = SL1 - xs
                                    Else
                                        d = 100.0
                                    End If

                                Else
                                    ' Punto que corta la linea
                                    tD = SL4 - SL * (SL3 - xs)

                                    ' For any other line, d is the line's height at the node's x
                                    ' minus the node's height.
                                    d = tD - ys
                                End If

                                If Math.Abs(d) < 0.01 Then

                                    side = i

                                    'Buscamos el segundo nodo
                                    Select Case side - 1
                                        Case 0
                                            NUMTR(1) = 2
                                            NUMTR(2) = 3
                                        Case 1
                                            NUMTR(1) = 3
                                            NUMTR(2) = 1
                                        Case 2
                                            NUMTR(1) = 1
                                            NUMTR(2) = 2
                                    End Select

                                    ' The second corner is tested the same way. k is 3 after the
                                    ' loop only when neither other corner is on the line, and GoTo
                                    ' 101 then moves to the next element.
                                    For k = 1 To 2
                                        idi = NUMTR(k)
                                        N2 = LNODS(ielem, idi)
                                        xe = COORD(N2, 1)
                                        ye = COORD(N2, 2)
                                        If SL = 100000000.0 Then

                                            If ye >= SL2 - 0.01 And ye <= SL4 + 0.01 Then
                                                d = SL1 - xe
                                            Else
                                                d = 100.0
                                            End If

                                        Else 'It finds the point that cuts the line
                                            tD = SL4 - SL * (SL3 - xe)

                                            d = tD - ye
                                        End If

                                        If Math.Abs(d) < 0.01 Then
                                            Exit For
                                        End If

                                    Next k
                                    'No exist a line that pass through these two points
                                    If k = 3 Then GoTo 101

                                    'Check if there exist a duplicate side of the one taken into account the side's vector of nodes
                                    For J = 0 To NEDGE
                                        ' Both orders of the two corners are compared with every
                                        ' stored pair, because a neighbouring element that shares
                                        ' the edge may have found its corners in the other order.
                                        ' A match jumps to the next element, so the edge keeps the
                                        ' load it was given first.
                                        N1 = LNODS(ielem, side)
                                        If N1 = Point1(J, 0) Then
                                            N2 = LNODS(ielem, idi)
                                            If N2 = Point1(J, 1) Then
                                                GoTo 101
                                            End If
                                        End If
                                    Next J
                                    'Check if there exist a duplicate side  taken into account the side's vector of nodes
                                    For J = 0 To NEDGE
                                        N1 = LNODS(ielem, idi)
                                        If N1 = Point1(J, 0) Then
                                            N2 = LNODS(ielem, side)
                                            If N2 = Point1(J, 1) Then
                                                GoTo 101
                                            End If
                                        End If
                                    Next J

                                    ' The same cyclic ordering of the edge as in DistributeLoad4.
                                    If side = 1 And idi = 2 Then
                                        NUMTR(1) = 1
                                        NUMTR(2) = 4
                                        NUMTR(3) = 2
                                        NUMTR(0) = 3
                                    End If
                                    If side = 1 And idi = 3 Then
                                        NUMTR(1) = 3
                                        NUMTR(2) = 6
                                        NUMTR(3) = 1
                                        NUMTR(0) = 2
                                    End If
                                    If side = 2 And idi = 3 Then
                                        NUMTR(1) = 2
                                        NUMTR(2) = 5
                                        NUMTR(3) = 3
                                        NUMTR(0) = 1
                                    End If
                                    If side = 2 And idi = 1 Then
                                        NUMTR(1) = 1
                                        NUMTR(2) = 4
                                        NUMTR(3) = 2
                                        NUMTR(0) = 3
                                    End If
                                    If side = 3 And idi = 1 Then
                                        NUMTR(1) = 3
                                        NUMTR(2) = 6
                                        NUMTR(3) = 1
                                        NUMTR(0) = 2
                                    End If
                                    If side = 3 And idi = 2 Then
                                        NUMTR(1) = 2
                                        NUMTR(2) = 5
                                        NUMTR(3) = 3
                                        NUMTR(0) = 1
                                    End If
                                    'Point one
                                    N1 = LNODS(ielem, NUMTR(1))

                                    'point two
                                    N2 = LNODS(ielem, NUMTR(3))

                                    'Used in the function getElemArea
                                    Point1(NEDGE, 0) = N1
                                    ' The pair goes to row NEDGE before the count is raised, so
                                    ' Point1 rows run from 0 while the NEASS, NOPRS and PRESS rows
                                    ' run from 1.
                                    Point1(NEDGE, 1) = N2

                                    NEDGE = NEDGE + 1
                                    NEASS(NEDGE) = ielem
                                    N = ielem

                                    ip = ielem + 1
                                    For KONT = 1 To 3
                                        N2 = LNODS(N, NUMTR(KONT))

                                        NOPRS(NEDGE, KONT) = N2
                                        NOPRS(NEDGE, KONT + 3) = NUMTR(KONT)

                                        If LoadInfo(KPRES - 1, 2) = 0 Then
                                            PRESS(NEDGE, KONT, 1) = PR1
                                            PRESS(NEDGE, KONT, 2) = PR2
                                        Else
                                            PRESS(NEDGE, KONT, 2) = 0.0

                                            ' A vertical line interpolates along y and any other
                                            ' line along x, so the divisor is never the zero
                                            ' extent. The y ends are taken as drawn, as SL2 and SL4
                                            ' may have been swapped, so PR1 stays at the start.
                                            If SL = 100000000.0 Then
                                                ys = COORD(N2, 2)
                                                d = (ys - LineInfo(ilinea, 2)) / (LineInfo(ilinea, 4) - LineInfo(ilinea, 2))
                                            Else
                                                xs = COORD(N2, 1)
                                                d = (xs - SL1) / (SL3 - SL1)

                                            End If

                                            ' P1 here is the linear pressure at this node, before
                                            ' its sign is set.
                                            P1 = PR1 + (PR2 - PR1) * d
                                            ' The edge's start and end corners are fetched again,
                                            ' because N1 and N2 were overwritten above.
                                            N1 = LNODS(ielem, NUMTR(1))
                                            N2 = LNODS(ielem, NUMTR(3))
                                            'Calculo del area 0ptimo
                                            XPoint1 = COORD(N1, 1)
                                            ' XPoint1 and Diff_Y take the start corner's x and y,
                                            ' and x1 and Diff_X take the end corner's x and y.
                                            Diff_Y = COORD(N1, 2)
                                            x1 = COORD(N2, 1)
                                            Diff_X = COORD(N2, 2)

                                            ' dx2 and dy2 keep the start corner, because XPoint1
                                            ' and Diff_Y are reused for the current node below.
                                            dx2 = XPoint1
                                            dy2 = Diff_Y
                                            If XPoint1 = x1 Then
                                                Theta = Math.PI / 2
                                            Else
                                                ' Theta is the edge's angle from start corner to end
                                                ' corner; a vertical edge gets π/2 to avoid dividing
                                                ' by zero. An edge from (0, 0) to (4, 4) gives π/4.
                                                Theta = Math.Atan((Diff_X - Diff_Y) / (x1 - XPoint1))
                                            End If
                                            'Slope of the perpendicular line of the parallel slope line
                                            If Diff_X = Diff_Y Then
                                                slope2 = 0.0
                                            Else
                                                ' slope2 is the negative reciprocal of the edge's
                                                ' slope, which is the slope of a line across the
                                                ' edge. An edge slope of 0.5 gives -2, and a level
                                                ' edge gives 0.
                                                slope2 = -(x1 - XPoint1) / (Diff_X - Diff_Y)
                                            End If
                                            'Slope Line
                                            x2 = PPX(LoadTop(ILoad).X1)
                                            ' x2, Interc1_X, XPoint2 and Interc1_Y are, in that
                                            ' order, the X1, Y1, X2 and Y2 ends of LoadTop(ILoad)
                                            ' passed through PPX and PPY.
                                            Interc1_X = PPY(LoadTop(ILoad).Y1)
                                            XPoint2 = PPX(LoadTop(ILoad).X2)
                                            Interc1_Y = PPY(LoadTop(ILoad).Y2)

                                            If SL = 100000000.0 Then
                                                N1 = LNODS(ielem, NUMTR(0))
                                                XPoint1 = COORD(N1, 1)
                                                ' For a vertical line, the sign compares distances
                                                ' in x from x2. When the corner off the line is
                                                ' farther from x2 than the edge is, the pressure is
                                                ' positive; otherwise it is negative. With x2 = 0
                                                ' and the edge at x = 5, a third corner at x = 7
                                                ' gives +|P1| and one at x = 3 gives -|P1|.
                                                distance2 = Math.Abs(x2 - XPoint1)


                                                length_Aux = Math.Abs(x2 - x1)
                                                If distance2 > length_Aux Then
                                                    PRESS(NEDGE, KONT, 1) = Math.Abs(P1)
                                                Else
                                                    PRESS(NEDGE, KONT, 1) = -Math.Abs(P1)
                                                End If
                                            Else
                                                ' For other lines, the current node's position goes
                                                ' to Interc11 together with the LoadTop ends, slope2
                                                ' and the end corner. LoadDirection then gives +1 or
                                                ' -1 from where (x1, Diff_X), as they stand after
                                                ' that call, lies against the edge through the start
                                                ' corner at angle Theta.
                                                N1 = LNODS(ielem, NUMTR(KONT))
                                                XPoint1 = COORD(N1, 1)
                                                Diff_Y = COORD(N1, 2)
                                                Interc11(x2, XPoint2, Interc1_X, Interc1_Y, slope2, XPoint1, Diff_Y, x1, Diff_X)
                                                direction = LoadDirection(dx2, dy2, Theta, x1, Diff_X)
                                                PRESS(NEDGE, KONT, 1) = P1 * direction
                                            End If


                                        End If
                                    Next KONT
                                    ' One edge per element per line, as in DistributeLoad4.
                                    Exit For
                                End If
                            End If
                        Next i
                        ' The counter starts at 0 for every element, so it is 1 here. It ends the
                        ' element scan only when NELEM is below 4: NELEM = 3 gives 1 > 0.75 and
                        ' stops after the first element, while NELEM = 8 gives 1 > 2, which is
                        ' false. A GoTo 101 skips this test.
                        nodSurfCloset = nodSurfCloset + 1
                        If nodSurfCloset > (NELEM / 4) Then Exit For
101:
                    Next ielem

                End If
            Next ilinea

        End If

    End Sub
    ''' <summary>
    ''' Distributes the loads
    ''' </summary>
    ''' <param name="LoadCase">Gets the load case</param>
    ''' <remarks></remarks>
    Sub DistributeLoad3(ByVal LoadCase As Integer)

        ' Like DistributeLoad, but linear pressures are stored with their sign reversed and no
        ' side test is made.
        Dim i, idi, side, k, ielem, KONT, J As Integer
        ' Here a line is vertical only when its x ends are exactly equal, and its y ends are not
        ' reordered, so the vertical range tests use Min and Max of SL2 and SL4.
        Dim angle, sinalfa, cosalfa As Double
        Dim N1, N2, N3, N4, N5, N6 As Integer
        Dim N As Integer
        Dim NUMTR() As Integer
        Dim SL1, SL2, SL3, SL4, SR1, SR2, PR1, PR2, P1, tD, SLA As Double
        Dim y1, y2, x1, x2, xs, ys, xe, ye, a1, b1, c1, d As Double
        Dim DIST(,) As Double
        Dim SL As Double ' Each slope
        Dim Point1(,) As Integer
        Dim zimenj, KOUNT As Integer
        Dim KPRES As Integer
        Dim distance2, YMin As Double
        Dim ip, IlsFirstPoint As Integer
        Dim ilinea, NODEC1, NODEC2 As Integer

        ReDim DIST(NPOIN, 3)

        ReDim NUMTR(3)

        ' Point1 serves the same duplicate test as in DistributeLoad, here with room for
        ' Control(4) * 10 + 1 edges.
        ReDim Point1(Control(4) * 10, 1)
        NEDGE = 0
        ' KOUNT counts the type-4 lines from 0; nothing else here reads it.
        KOUNT = -1
        '           sea el ultimo nodo
        If Control(4) > 0 Then
            '            sea el primer nodo
            IlsFirstPoint = Control(1)
            '            limite de entrada
            For ilinea = IlsFirstPoint To Control(11) - 1
                ip = 1
                If LineInfo(ilinea, 0) = 4 Then
                    KOUNT = KOUNT + 1
                    '                definicion de una linea
                    SL1 = LineInfo(ilinea, 1)
                    SL3 = LineInfo(ilinea, 3)
                    SL2 = LineInfo(ilinea, 2)
                    SL4 = LineInfo(ilinea, 4)
                    If SL1 = SL3 Then
                        SL = 100000000.0
                    Else
                        SL = (SL4 - SL2) / (SL3 - SL1)

                    End If
                    If LoadCase = 0 Then
                        KPRES = LineInfo(ilinea, 5)
                        If LoadInfo(KPRES - 1, 2) = 0 Then
                            'direcciones perpendiculares
                            P1 = LoadInfo(KPRES - 1, 0) + LoadInfo(KPRES - 1, 1)

                            If SL < 10000000.0 Then
                                angle = Math.Atan(SL)
                                PR1 = P1 * Math.Cos(angle)
                                PR2 = P1 * Math.Sin(angle)
                            Else
                                PR1 = 0.0
                                PR2 = P1
                            End If
                        Else
                            PR1 = LoadInfo(KPRES - 1, 0)
                            PR2 = LoadInfo(KPRES - 1, 1)
                        End If
                    Else
                        ' Outside load case 0 the line carries the stage's change of surcharge P1,
                        ' uniform along it and in the form of the line's own load: split by the
                        ' line angle as above, or as equal end pressures of a linear load.
                        KPRES = LineInfo(ilinea, 5)
                        P1 = Stage(IStage, 3) - Stage(IStage - 1, 3)
                        'In this stage we only have external load
                        If LoadInfo(KPRES - 1, 2) <> 0 Then
                            PR1 = P1
                            PR2 = P1
                        ElseIf SL < 10000000.0 Then
                            angle = Math.Atan(SL)
                            PR1 = P1 * Math.Cos(angle)
                            PR2 = P1 * Math.Sin(angle)
                        Else
                            PR1 = 0.0
                            PR2 = P1
                        End If
                    End If

                    ' The scan, the corner tests and the duplicate test follow DistributeLoad.
                    For ielem = ip To NELEM
                        zimenj = 0
                        xs = 0.0
                        ys = 0.0
                        'burcamos los dos nodos según el A1 y el A2.
                        For i = 1 To 3
                            N1 = LNODS(ielem, i)
                            xs = COORD(N1, 1)
                            ys = COORD(N1, 2)
                            'Here we reject the points outside of the interval
                            If xs >= Math.Min(SL1, SL3) - 0.01 And xs <= Math.Max(SL1, SL3) + 0.01 Then
                                'Find the intersection point
                                If SL = 100000000.0 Then

                                    ' As in DistributeLoad, a vertical line keeps only nodes
                                    ' within its y range (plus 0.01) and within 0.01 of its x.
                                    If ys >= Math.Min(SL2, SL4) - 0.01 And ys <= Math.Max(SL2, SL4) + 0.01 Then
                                        d = SL1 - xs
                                    Else
                                        d = 100.0
                                    End If
                                Else
                                    ' Punto que corta la linea
                                    tD = SL4 - SL * (SL3 - xs)

                                    d = tD - ys
                                End If

                                If Math.Abs(d) < 0.01 Then

                                    side = i

                                    'Buscamos el segundo nodo
                                    Select Case side - 1
                                        Case 0
                                            NUMTR(1) = 2
                                            NUMTR(2) = 3
                                        Case 1
                                            NUMTR(1) = 3
                                            NUMTR(2) = 1
                                        Case 2
                                            NUMTR(1) = 1
                                            NUMTR(2) = 2
                                    End Select

                                    For k = 1 To 2
                                        idi = NUMTR(k)
                                        N2 = LNODS(ielem, idi)
                                        xe = COORD(N2, 1)
                                        ye = COORD(N2, 2)
                                        If SL = 100000000.0 Then
                                            If ye >= Math.Min(SL2, SL4) - 0.01 And ye <= Math.Max(SL2, SL4) + 0.01 Then
                                                d = SL1 - xe
                                            Else
                                                d = 100.0
                                            End If
                                        Else 'It finds the point that cuts the line
                                            tD = SL4 - SL * (SL3 - xe)
                                            d = tD - ye
                                        End If

                                        If Math.Abs(d) < 0.01 Then
                                            Exit For
                                        End If

                                    Next k
                                    'No exist a line that pass through these two points
                                    If k = 3 Then GoTo 101

                                    'Check if there exist a duplicate side of the one taken into account the side's vector of nodes
                                    For J = 0 To NEDGE
                                        ' A pair already stored in either order sends the scan on
                                        ' to the next element.
                                        N1 = LNODS(ielem, side)
                                        If N1 = Point1(J, 0) Then
                                            N2 = LNODS(ielem, idi)
                                            If N2 = Point1(J, 1) Then
                                                GoTo 101
                                            End If
                                        End If
                                    Next J
                                    'Check if there exist a duplicate side  taken into account the side's vector of nodes
                                    For J = 0 To NEDGE
                                        N1 = LNODS(ielem, idi)
                                        If N1 = Point1(J, 0) Then
                                            N2 = LNODS(ielem, side)
                                            If N2 = Point1(J, 1) Then
                                                GoTo 101
                                            End If
                                        End If
                                    Next J

                                    ' The edge is put in cyclic order as before. NUMTR(0) is not
                                    ' set, because nothing in this routine reads the corner off
                                    ' the line.
                                    If side = 1 And idi = 2 Then
                                        NUMTR(1) = 1
                                        NUMTR(2) = 4
                                        NUMTR(3) = 2
                                    End If
                                    If side = 1 And idi = 3 Then
                                        NUMTR(1) = 3
                                        NUMTR(2) = 6
                                        NUMTR(3) = 1
                                    End If
                                    If side = 2 And idi = 3 Then
                                        NUMTR(1) = 2
                                        NUMTR(2) = 5
                                        NUMTR(3) = 3
                                    End If
                                    If side = 2 And idi = 1 Then
                                        NUMTR(1) = 1
                                        NUMTR(2) = 4
                                        NUMTR(3) = 2
                                    End If
                                    If side = 3 And idi = 1 Then
                                        NUMTR(1) = 3
                                        NUMTR(2) = 6
                                        NUMTR(3) = 1
                                    End If
                                    If side = 3 And idi = 2 Then
                                        NUMTR(1) = 2
                                        NUMTR(2) = 5
                                        NUMTR(3) = 3
                                    End If
                                    'Point one
                                    N1 = LNODS(ielem, NUMTR(1))

                                    'point two
                                    N2 = LNODS(ielem, NUMTR(3))

                                    'Used in the function getElemArea > FailureAnalysys
                                    Point1(NEDGE, 0) = N1
                                    ' Stored at row NEDGE before the count rises, as in
                                    ' DistributeLoad.
                                    Point1(NEDGE, 1) = N2

                                    NEDGE = NEDGE + 1
                                    NEASS(NEDGE) = ielem
                                    N = ielem

                                    ip = ielem + 1
                                    For KONT = 1 To 3
                                        N2 = LNODS(N, NUMTR(KONT))
                                        NOPRS(NEDGE, KONT) = N2
                                        NOPRS(NEDGE, KONT + 3) = NUMTR(KONT)
                                        If LoadInfo(KPRES - 1, 2) = 0 Then
                                            PRESS(NEDGE, KONT, 1) = PR1
                                            PRESS(NEDGE, KONT, 2) = PR2
                                        Else
                                            PRESS(NEDGE, KONT, 2) = 0.0
                                            If SL = 100000000.0 Then
                                                ys = COORD(N2, 2)
                                                ' SL2 and SL4 are in drawn order here, so d is 0 at
                                                ' the line's start. For a line from y = 8 down to y
                                                ' = 0, a node at y = 6 gives d = 0.25.
                                                d = (ys - SL2) / (SL4 - SL2)
                                            Else
                                                xs = COORD(N2, 1)
                                                d = (xs - SL1) / (SL3 - SL1)
                                            End If
                                            P1 = PR1 + (PR2 - PR1) * d
                                            ' The linear pressure is interpolated in y along a
                                            ' vertical line and in x along any other, and stored
                                            ' negated. PRESS(...,2) stays zero.
                                            PRESS(NEDGE, KONT, 1) = -P1
                                        End If
                                    Next KONT
                                    Exit For
                                End If
                            End If
                        Next i
                        zimenj = zimenj + 1
                        ' As in DistributeLoad, zimenj is 1 at this point, so the scan stops early
                        ' only when NELEM is below 4.
                        If zimenj > (NELEM / 4) Then Exit For
101:
                    Next ielem

                End If
            Next ilinea

        End If

    End Sub
    ''' <summary>
    ''' Returns +1 when the point (X, Y) lies on or to the left of the line through (dx, dy) at
    ''' angle Theta, looking along Theta, and -1 when it lies to the right.
    ''' </summary>
    Public Function LoadDirection(ByVal dx As Single, ByVal dy As Single, ByVal Theta As Single, ByVal X As Single, ByVal Y As Single) As Integer
        Dim dx2, dy2 As Single
        Dim direction As Integer
        dx2 = X - dx
        dy2 = Y - dy
        ' The offset is turned by -Theta, keeping only the coordinate across the line. With Theta
        ' = 0 this is the plain y offset; with Theta = π/2 it is minus the x offset, so a point 3
        ' to the right of an upward vertical line gives -3.
        dy2 = -dx2 * Math.Sin(Theta) + dy2 * Math.Cos(Theta)
        direction = 1

        ' A point on the line, with dy2 = 0, counts as +1.
        If dy2 < 0 Then
            direction = -1
        End If

        LoadDirection = direction
    End Function


End Module
