' Shows results for a ring of points around a circular opening in two grids with their extremes,
' builds the shared model arrays for three frame-and-spring layouts, and moves node coordinates by
' computed displacements. Each prep routine resets the counts NE, NJ, N, NPJ and NW and re-dims
' JE, JN, X, Y, PJ, EA, EI, ELSC, ElementInfo, KB and the result arrays, so whichever ran last
' defines the model. Node DOF numbers go in JN, with zero meaning no equation, and N is the count
' of numbers handed out. GridFill1 reads ElementForces and NodeDisplacement for combination iCom
' and then calls GetMaxMinVal, which reads back the grid text it wrote.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic.PowerPacks
Partial Module FEMModule

    ''' <summary>
    ''' Lists 49 points at 7.5 degree steps around the circle of centre (CX, CY) and radius R, so
    ''' point 48 closes the ring at the angle of point 0. Grid 1 gets force column 0 and the negated
    ''' columns 1 and 2; grid 2 gets displacement columns 0, 1 and 3. All values are stored as
    ''' Scientific text.
    ''' </summary>
    Public Sub GridFill1()
        Dim i As Integer
        Dim row1 As DataGridViewRow
        Dim row2 As DataGridViewRow

        Dim degreei, Row_Select As Double
        ' 2π/48 rad is 7.5 degrees; i = 12 gives π/2, the point (CX, CY + R).
        Degreei = 2 * System.Math.PI / 48
        With frmTunnelCals

            .DataGridView1.Rows.Clear()
            .DataGridView2.Rows.Clear()

            For i = 0 To 48

                .DataGridView1.Rows.Add()
                .DataGridView2.Rows.Add()

                ' Rows.Add inserts before the grid's new-row placeholder, so NewRowIndex - 1 is
                ' the row just added; this needs the placeholder row to be shown.
                row1 = .DataGridView1.Rows(.DataGridView1.NewRowIndex - 1)
                row2 = .DataGridView2.Rows(.DataGridView2.NewRowIndex - 1)
                ' Results for combination iCom sit in a block of NE rows (NJ rows for
                ' displacements) after the blocks of earlier combinations.
                ' Row 48 repeats node 0: the next combination's forces start at NE * iCom + 49.
                Row_Select = NE * iCom + (i Mod 48) + 1

                row1.Cells(0).Value = VB.Format(CX + Math.Cos(i * degreei) * R, "#.00")
                row1.Cells(1).Value = VB.Format(CY + Math.Sin(i * degreei) * R, "#.00")
                row1.Cells(2).Value = VB.Format(ElementForces(Row_Select, 0), "Scientific")
                row1.Cells(3).Value = VB.Format(-ElementForces(Row_Select, 1), "Scientific")
                row1.Cells(4).Value = VB.Format(-ElementForces(Row_Select, 2), "Scientific")


                row2.Cells(0).Value = VB.Format(CX + Math.Cos(i * degreei) * R, "#.00")
                row2.Cells(1).Value = VB.Format(CY + Math.Sin(i * degreei) * R, "#.00")
                ' This index is not wrapped with Mod 48, so i = 48 reads entry NJ * iCom + 49 and
                ' NodeDisplacement must have that many rows.
                Row_Select = NJ * iCom + i + 1
                row2.Cells(2).Value = VB.Format(NodeDisplacement(Row_Select, 0), "Scientific")
                row2.Cells(3).Value = VB.Format(NodeDisplacement(Row_Select, 1), "Scientific")
                row2.Cells(4).Value = VB.Format(NodeDisplacement(Row_Select, 3), "Scientific")

            Next i

            'Get max and min values
            GetMaxMinVal()

        End With

    End Sub

    ''' <summary>
    ''' Finds the largest and smallest value of columns 2 to 4 in each grid and writes them to six
    ''' labels per grid. Cells hold formatted strings; under Option Strict Off each comparison with
    ''' a Double converts the text back to a number, so every scanned cell must hold numeric text.
    ''' </summary>
    Sub GetMaxMinVal()
        Dim v1, v2, v3, v4, v5, v6 As Double
        Dim i As Integer
        Dim row1, row2 As DataGridViewRow

        ' Start values of ∓1e10: if every value in a column is below -1e10, its maximum label
        ' shows -1e10, and likewise for minima above 1e10.
        v1 = -10000000000
        v2 = -10000000000
        v3 = -10000000000
        v4 = 10000000000
        v5 = 10000000000
        v6 = 10000000000

        With frmTunnelCals

            ' Count - 2 stops before the trailing placeholder row, whose cells are empty.
            For i = 0 To .DataGridView1.Rows.Count - 2
                row1 = .DataGridView1.Rows(i)
                If row1.Cells(2).Value > v1 Then v1 = row1.Cells(2).Value
                If row1.Cells(3).Value > v2 Then v2 = row1.Cells(3).Value
                If row1.Cells(4).Value > v3 Then v3 = row1.Cells(4).Value
                If row1.Cells(2).Value < v4 Then v4 = row1.Cells(2).Value
                If row1.Cells(3).Value < v5 Then v5 = row1.Cells(3).Value
                If row1.Cells(4).Value < v6 Then v6 = row1.Cells(4).Value
            Next i

            .Label32.Text = VB.Format(v1, "Scientific")
            .Label31.Text = VB.Format(v2, "Scientific")
            .Label30.Text = VB.Format(v3, "Scientific")

            .Label28.Text = VB.Format(v4, "Scientific")
            .Label27.Text = VB.Format(v5, "Scientific")
            .Label23.Text = VB.Format(v6, "Scientific")

            ' Reset so the displacement grid's extremes don't mix with the force grid's.
            v1 = -10000000000
            v2 = -10000000000
            v3 = -10000000000
            v4 = 10000000000
            v5 = 10000000000
            v6 = 10000000000

            For i = 0 To .DataGridView2.Rows.Count - 2
                row1 = .DataGridView2.Rows(i)
                If row1.Cells(2).Value > v1 Then v1 = row1.Cells(2).Value
                If row1.Cells(3).Value > v2 Then v2 = row1.Cells(3).Value
                If row1.Cells(4).Value > v3 Then v3 = row1.Cells(4).Value
                If row1.Cells(2).Value < v4 Then v4 = row1.Cells(2).Value
                If row1.Cells(3).Value < v5 Then v5 = row1.Cells(3).Value
                If row1.Cells(4).Value < v6 Then v6 = row1.Cells(4).Value
            Next i

            .Label38.Text = VB.Format(v1, "Scientific")
            .Label37.Text = VB.Format(v2, "Scientific")
            .Label36.Text = VB.Format(v3, "Scientific")

            .Label35.Text = VB.Format(v4, "Scientific")
            .Label34.Text = VB.Format(v5, "Scientific")
            .Label33.Text = VB.Format(v6, "Scientific")
        End With
    End Sub

    ''' <summary>
    ''' Builds a layout of Control(10) strips in two rows of nodes: odd nodes on top at Top_Elev,
    ''' even nodes one unit below. With Control(10) = 2 the counts are NE 13, NPJ 7, NJ 14 and N 12.
    ''' </summary>
    Sub Emb_Data_Prep2_1()
        Dim i As Integer
        Dim a, n, j As Integer
        Dim Interval As Double

        NE = (Control(10) - 1) * 10 + 3
        NPJ = (Control(10) - 1) * 5 + 2
        NPF = 0
        NJ = (Control(10) - 1) * 10 + 4
        N = (Control(10) - 1) * 10 + 2
        NW = 4

        ReDim JE(2, NE)
        ReDim JN(3, NJ)
        ReDim P(N)
        ReDim P0(N)
        ReDim Stifffactor(NE)
        ReDim ElementInfo(NE, 12)
        ReDim PJ(2, NPJ)
        ReDim EA(NE)
        ReDim EI(NE)
        ReDim X(NJ)
        ReDim Y(NJ)
        ReDim ElementForces(NE, 5)
        ReDim NodeDisplacement(NJ, 3)
        ReDim ELSC(2, NE)
        ReDim KB(N, NW)
        ReDim ElementStrain(NE)


        ReDim Emb_X(NJ)
        'Set JN (Joint connective array): JN(1, i) is the first node #, JN(2, i)is the second
        For i = 2 To NJ Step 2
            ' Bottom-row nodes get no DOF numbers at all.
            JN(1, i) = 0
            JN(2, i) = 0
            JN(3, i) = 0
            Y(i) = Top_Elev - 1
        Next i

        ' Node 1 and node NJ - 1 get only a second DOF; each inner odd node i gets i - 1 and i.
        ' Numbers run 1 to NJ - 2 without gaps, which equals N. With NJ = 14: node 1 gets 1, node
        ' 3 gets 2 and 3, node 11 gets 10 and 11, node 13 gets 12.
        JN(1, 1) = 0
        JN(2, 1) = 1
        JN(3, 1) = 0
        Y(1) = Top_Elev

        For i = 3 To NJ - 3 Step 2
            JN(1, i) = i - 1
            JN(2, i) = i
            JN(3, i) = 0
            Y(i) = Top_Elev
        Next i

        JN(1, NJ - 1) = 0
        JN(2, NJ - 1) = NJ - 2
        JN(3, NJ - 1) = 0
        Y(NJ - 1) = Top_Elev

        For i = 1 To Control(10) - 1
            a = (i - 1) * 10
            ' Strip i starts at node (i - 1) * 10 + 1. Its left pair sits at centre minus half of
            ' column 4 and its right pair at centre plus half. Three more pairs follow, each a
            ' quarter of column 19 further right. The top and bottom node of a pair share X.
            ' Example: centre 10, width 2, column 19 of 8 gives X values 9, 11, 13, 15 and 17.
            X(a + 1) = InternalData(i - 1, 0) - InternalData(i - 1, 4) / 2
            X(a + 2) = X(a + 1)
            X(a + 3) = InternalData(i - 1, 0) + InternalData(i - 1, 4) / 2
            X(a + 4) = X(a + 3)
            Interval = InternalData(i - 1, 19) / 4
            For n = 1 To 3
                j = a + 3 + n * 2
                X(j) = X(j - 2) + Interval
                X(j + 1) = X(j)
            Next n
        Next i

        a = (Control(10) - 1) * 10
        ' The last strip has only its two edge pairs; its fourth node is NJ.
        X(a + 1) = InternalData(Control(10) - 1, 0) - InternalData(Control(10) - 1, 4) / 2
        X(a + 2) = X(a + 1)
        X(a + 3) = InternalData(Control(10) - 1, 0) + InternalData(Control(10) - 1, 4) / 2
        X(a + 4) = X(a + 3)

        For i = 1 To Control(10) - 1
            a = (i - 1) * 5
            For n = 1 To 5
                ' Each full strip gets five PJ entries for nodes 10(i - 1) + 2n - 1, its five top
                ' nodes, with values from columns 20 to 24.
                PJ(1, a + n) = a * 2 + (n - 1) * 2 + 1
                PJ(2, a + n) = InternalData(i - 1, 19 + n)
            Next n
        Next i

        a = (Control(10) - 1) * 5
        ' The last strip adds two entries, one from column 20 and one from half of column 11. That
        ' makes (Control(10) - 1) * 5 + 2 entries, matching NPJ.
        PJ(1, a + 1) = a * 2 + 1
        PJ(2, a + 1) = InternalData(Control(10) - 1, 20)
        PJ(1, a + 2) = a * 2 + 2
        PJ(2, a + 2) = InternalData(Control(10) - 1, 11) / 2

        'Set the node information for element
        a = (NJ - 2) / 2
        ' NJ is always even, so (NJ - 2) / 2 is exact. The first elements join consecutive top
        ' nodes 1-3, 3-5 and so on, with the X gap as length. ElementInfo rows are 0-based (i -
        ' 1), while JE, EA, EI and ELSC use i.
        For i = 1 To a
            JE(1, i) = (i - 1) * 2 + 1
            JE(2, i) = (i - 1) * 2 + 3
            EA(i) = EA_Grid
            EI(i) = 1
            'Local coordinate transfermatrix
            ELSC(1, i) = 0
            ELSC(2, i) = 1
            ElementInfo(i - 1, 11) = X(JE(2, i)) - X(JE(1, i))
        Next i

        For i = a + 1 To NE
            ' The remaining elements are vertical ties of length 1, matching the one-unit gap
            ' between the rows.
            ELSC(1, i) = -1
            ELSC(2, i) = 0
            ElementInfo(i - 1, 11) = 1
        Next i

        For i = 1 To Control(10)
            n = (i - 1) * 5

            ' In each strip the two edge ties take EA from column 16 and the three inner ties from
            ' column 15. The last strip stops after its edge ties. With Control(10) = 2, strip 1
            ' gets elements 7 to 11 and strip 2 gets 12 and 13.
            JE(1, a + n + 1) = n * 2 + 1
            JE(2, a + n + 1) = n * 2 + 2
            JE(1, a + n + 2) = n * 2 + 3
            JE(2, a + n + 2) = n * 2 + 4

            EA(a + n + 1) = InternalData(i - 1, 16)
            EI(a + n + 1) = 1
            EA(a + n + 2) = InternalData(i - 1, 16)
            EI(a + n + 2) = 1
            If i = Control(10) Then Exit For

            JE(1, a + n + 3) = n * 2 + 5
            JE(2, a + n + 3) = n * 2 + 6
            JE(1, a + n + 4) = n * 2 + 7
            JE(2, a + n + 4) = n * 2 + 8
            JE(1, a + n + 5) = n * 2 + 9
            JE(2, a + n + 5) = n * 2 + 10

            EA(a + n + 3) = InternalData(i - 1, 15)
            EI(a + n + 3) = 1
            EA(a + n + 4) = InternalData(i - 1, 15)
            EI(a + n + 4) = 1
            EA(a + n + 5) = InternalData(i - 1, 15)
            EI(a + n + 5) = 1
        Next i
        'Set boundary condition
        For i = 1 To NE
            Stifffactor(i) = 1
        Next i

        For i = 1 To NJ
            ' Emb_X keeps the starting X values, since Coordinate_Update later moves X itself.
            Emb_X(i) = X(i)
        Next i
    End Sub

    ''' <summary>
    ''' Sets up a fixed six-node case of the same two-row layout. Top nodes 1, 3 and 5 sit at y = 2
    ''' and x = 2, 4 and 6, each above a bottom node at y = 0 with no DOFs. Node 1 gets DOF 1, node
    ''' 3 gets 2 and 3, and node 5 gets 4, giving N = 4. A single load of -50 acts at node 3.
    ''' </summary>
    Sub Emb_Data_Prep2_2()
        Dim i As Integer

        NE = 5
        NPJ = 1
        NPF = 0
        NJ = 6
        N = 4
        NW = 4

        ReDim JE(2, NE)
        ReDim JN(3, NJ)
        ReDim P(N)
        ReDim P0(N)
        ReDim Stifffactor(NE)
        ReDim ElementInfo(NE, 12)
        ReDim PJ(2, NPJ)
        ReDim EA(NE)
        ReDim EI(NE)
        ReDim X(NJ)
        ReDim Y(NJ)
        ReDim ElementForces(NE, 5)
        ReDim NodeDisplacement(NJ, 3)
        ReDim ELSC(2, NE)
        ReDim KB(N, NW)

        'Set JN (Joint connective array): JN(1, i) is the first node #, JN(2, i)is the second
        JN(1, 1) = 0
        JN(2, 1) = 1
        JN(3, 1) = 0
        Y(1) = 2
        X(1) = 2

        JN(1, 2) = 0
        JN(2, 2) = 0
        JN(3, 2) = 0
        Y(2) = 0
        X(2) = 2

        JN(1, 3) = 2
        JN(2, 3) = 3
        JN(3, 3) = 0
        Y(3) = 2
        X(3) = 4

        JN(1, 4) = 0
        JN(2, 4) = 0
        JN(3, 4) = 0
        Y(4) = 0
        X(4) = 4

        JN(1, 5) = 0
        JN(2, 5) = 4
        JN(3, 5) = 0
        Y(5) = 2
        X(5) = 6

        JN(1, 6) = 0
        JN(2, 6) = 0
        JN(3, 6) = 0
        Y(6) = 0
        X(6) = 6

        'Set PJ(Y is positive downward), not equal to 0, indicates that spring is connected to ground
        PJ(1, 1) = 3
        PJ(2, 1) = -50

        'Set the node information for element
        JE(1, 1) = 1
        JE(2, 1) = 3
        ' Top elements 1-3 and 3-5 have length 2 and EA 5000. The three ties below take EA 1e6,
        ' 100 and 1e6.
        EA(1) = 5000
        EI(1) = 1
        'Local coordinate transfermatrix
        ELSC(1, 1) = 0
        ELSC(2, 1) = 1

        ElementInfo(0, 11) = 2

        JE(1, 2) = 3
        JE(2, 2) = 5
        EA(2) = 5000
        EI(2) = 1

        ELSC(1, 2) = 0
        ELSC(2, 2) = 1

        ElementInfo(1, 11) = 2

        JE(1, 3) = 1
        JE(2, 3) = 2
        EA(3) = 1000000
        EI(3) = 1

        ELSC(1, 3) = -1
        ELSC(2, 3) = 0

        ElementInfo(2, 11) = 2

        JE(1, 4) = 3
        JE(2, 4) = 4
        EA(4) = 100
        EI(4) = 1

        ELSC(1, 4) = -1
        ELSC(2, 4) = 0

        ElementInfo(3, 11) = 2

        JE(1, 5) = 5
        JE(2, 5) = 6
        EA(5) = 1000000
        EI(5) = 1

        ELSC(1, 5) = -1
        ELSC(2, 5) = 0

        ElementInfo(4, 11) = 2
        'Set boundary condition
        For i = 1 To NE
            Stifffactor(i) = 1
        Next i
    End Sub

    ''' <summary>
    ''' Adds displacement columns 0 and 1 to X and Y for nodes 1 to NJ, read from the first block of
    ''' NodeDisplacement. Each call adds again, so two calls with the same displacements move the
    ''' nodes twice.
    ''' </summary>
    Sub Coordinate_Update()
        Dim i As Integer

        For i = 1 To NJ
            X(i) = X(i) + NodeDisplacement(i, 0)
            Y(i) = Y(i) + NodeDisplacement(i, 1)
        Next i

    End Sub

    ''' <summary>
    ''' Builds a wall of mRow elements along a sloped line, with a ground spring at each wall node
    ''' below the top, and sizes KB from the widest DOF spread. With mRow = 2 the counts are NE 4,
    ''' NJ 7 and N 6.
    ''' </summary>
    Sub Data_Prep2_1()
        Dim i, n, n1, n2, J1, NumWallEle As Integer
        Dim Slope, xi, yi, yi1, xi1, yj, AvY As Double

        ' Clears PPre and InternalData column 45 only at the first stage of a staged run.
        If StageON And IStage = 0 Then
            For i = 0 To 400
                PPre(i) = 0
            Next i

            For i = 0 To 120
                InternalData(i, 45) = 0
            Next i
        End If

        NE = 2 * mRow
        NPJ = NPreload
        NPF = 0
        NJ = 3 * mRow + 1
        N = 2 * mRow + 2

        ReDim JE(2, NE)
        ReDim JN(3, NJ)
        ReDim P(N)
        ReDim P0(N)
        ReDim Stifffactor(NE)
        ReDim ElementInfo(NE, 12)
        ReDim PJ(2, NPJ)
        ReDim EA(NE)
        ReDim EI(NE)
        ReDim X(NJ)
        ReDim Y(NJ)
        ReDim ElementForces(NE, 5)
        ReDim NodeDisplacement(NJ, 3)

        'Set JN (Joint connective array): JN(1, i) is the first node #, JN(2, i)is the second
        n1 = 1
        n2 = 2
        ' Wall nodes are 1, 4, 7 and so on. Node 1 gets DOFs 1 and 2 in JN slots 1 and 3, with
        ' slot 2 left at 0. Each lower wall node takes the next two numbers, so the bottom one
        ' ends at 2 * mRow + 2 = N.
        JN(1, 1) = 1
        JN(2, 1) = 0
        JN(3, 1) = 2
        yi = WallLine(0, 4)
        n = 0
        xi = WallLine(0, 1)
        xi1 = WallLine(0, 3)
        yj = WallLine(0, 2)
        yi1 = WallLine(0, 4)
        ' Equal end elevations would make the slope divide by zero. The routine then returns with
        ' arrays sized but unfilled and KB not re-dimmed.
        If yj = yi1 Then
            Exit Sub
        Else
            ' Slope is the x change per unit of height, and x at elevation y is xi1 - Slope * (yi1
            ' - y). Example: ends (0, -10) and (1, 0) give Slope 0.1, so elevation -5 gives x 0.5.
            Slope = (xi1 - xi) / (yi1 - yj)
        End If

        For n = 0 To mRow - 1
            ' Wall element n drops one InterDepth from yi - n * InterDepth, joining node 1 + 3n to
            ' 1 + 3(n + 1).
            ElementInfo(n, 0) = 10
            ElementInfo(n, 2) = yi - n * InterDepth
            yj = yi - n * InterDepth
            AvY = yj
            xi = xi1 - Slope * (yi1 - yj)
            ElementInfo(n, 1) = xi
            ElementInfo(n, 4) = yi - (n + 1) * InterDepth
            yj = yi - (n + 1) * InterDepth
            AvY = (AvY + yj) * 0.5
            xi = xi1 - Slope * (yi1 - yj)
            ElementInfo(n, 3) = xi
            ' Addition is read in pairs from index 1: Addition(2i + 1) is a section's top
            ' elevation and Addition(2i + 2) its value. The element takes the first band
            ' [Addition(2i + 3), Addition(2i + 1)) that holds its bottom elevation, or else the
            ' last section. With Addition(1..4) = 0, A, -5, B, a bottom at -3 gets A and one at -7
            ' gets B.
            For i = 0 To NWallSection - 1
                If i < NWallSection - 1 Then
                    If ElementInfo(n, 4) < Addition(i * 2 + 1) And ElementInfo(n, 4) >= Addition(i * 2 + 3) Then
                        ElementInfo(n, 5) = Addition(i * 2 + 2)
                        Exit For
                    End If
                Else
                    ElementInfo(n, 5) = Addition(i * 2 + 2)
                    Exit For
                End If
            Next i

            ElementInfo(n, 6) = 0
            ElementInfo(n, 7) = 1 + 3 * n
            ElementInfo(n, 8) = 1 + 3 * (n + 1)
            ElementInfo(n, 9) = -1
            ElementInfo(n, 10) = 0
            ElementInfo(n, 11) = InterDepth

            X(1 + 3 * n) = ElementInfo(n, 1)
            Y(1 + 3 * n) = ElementInfo(n, 2)
            X(1 + 3 * (n + 1)) = ElementInfo(n, 3)
            Y(1 + 3 * (n + 1)) = ElementInfo(n, 4)

            ' Rows must be filled top-down, since each node's numbers follow from the node above.
            JN(1, 1 + 3 * (n + 1)) = JN(3, 1 + 3 * n) + 1
            JN(2, 1 + 3 * (n + 1)) = 0
            JN(3, 1 + 3 * (n + 1)) = JN(3, 1 + 3 * n) + 2
        Next n

        For n = 1 To mRow
            ' Spring n, in row n + mRow - 1, starts at node 3n - 1 at the position of wall node 3n
            ' + 1. It ends one unit to the right at node 3n, which has no DOFs. Column 5 is 2 at
            ' or below FrontSoil(0, 1) and 1 above it.
            ElementInfo(n + mRow - 1, 0) = 8
            ElementInfo(n + mRow - 1, 2) = yi - n * InterDepth
            yj = yi - n * InterDepth
            xi = xi1 - Slope * (yi1 - yj)
            ElementInfo(n + mRow - 1, 1) = xi
            ElementInfo(n + mRow - 1, 4) = yi - n * InterDepth
            ElementInfo(n + mRow - 1, 3) = xi + 1
            If ElementInfo(n + mRow - 1, 4) <= FrontSoil(0, 1) Then
                ElementInfo(n + mRow - 1, 5) = 2
            Else
                ElementInfo(n + mRow - 1, 5) = 1
            End If
            ElementInfo(n + mRow - 1, 6) = 0
            ElementInfo(n + mRow - 1, 7) = 3 * n - 1
            ElementInfo(n + mRow - 1, 8) = 3 * n
            ElementInfo(n + mRow - 1, 9) = 0
            ElementInfo(n + mRow - 1, 10) = 1
            ElementInfo(n + mRow - 1, 11) = 1

            X(3 * n - 1) = ElementInfo(n + mRow - 1, 1)
            Y(3 * n - 1) = ElementInfo(n + mRow - 1, 2)
            X(3 * n) = ElementInfo(n + mRow - 1, 3)
            Y(3 * n) = ElementInfo(n + mRow - 1, 4)

            ' The spring start node shares the first DOF of wall node 3n + 1, the end node of wall
            ' element n - 1.
            JN(1, 3 * n - 1) = JN(1, ElementInfo(n - 1, 8))
            JN(2, 3 * n - 1) = 0
            JN(3, 3 * n - 1) = 0
            JN(1, 3 * n) = 0
            JN(2, 3 * n) = 0
            JN(3, 3 * n) = 0
        Next n

        'NBracing difines the number of braceing
        For i = 0 To NBracing - 1
            ' CInt rounds to the nearest integer, with halves going to even. A bracing 3.2 below
            ' yi with InterDepth 0.5 gives 6.4, so the spring of node 6, row 6 + mRow - 1. The
            ' top node has no spring, so a bracing there goes to the top spring, row mRow.
            n = CInt((yi - Bracing(i, 0)) / InterDepth)
            'Set the bracing level to 3
            ElementInfo(Math.Max(n, 1) + mRow - 1, 5) = 3
        Next i

        NumWallEle = 0
        NW = 0

        ' For each element, takes the spread between the start node's first nonzero DOF and each
        ' nonzero DOF of the end node, and keeps the largest in NW. Row NE of ElementInfo stays
        ' zero, so its pass finds nothing. Wall element 0 joins DOFs 1 and 2 to 3 and 4, a spread
        ' of 3. Spring end nodes have no DOFs.
        For i = 0 To NE
            n1 = ElementInfo(i, 7)
            n2 = ElementInfo(i, 8)
            For n = 1 To 3
                J1 = JN(n, n1)
                If J1 > 0 Then Exit For
            Next n
            For n = 1 To 3
                LL = JN(n, n2)
                If LL > 0 Then
                    NumWallEle = Math.Abs(LL - J1)
                    If NumWallEle > NW Then
                        NW = NumWallEle
                        NumWallEle = i
                    End If
                End If
            Next n
        Next i

        ' One is added to the largest spread, 3 in the example above, so KB is re-dimmed N by 4.
        NW = NW + 1
        ReDim KB(N, NW)
    End Sub

End Module
