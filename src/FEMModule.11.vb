' Builds and loads a finite-element model of a wall supported by springs. Data_Prep2_2 lays out
' the wall elements along the wall line, adds one horizontal spring per wall node below the top,
' numbers the degrees of freedom and sizes the banded stiffness array. Data_Prep3_1 and
' Data_Prep3_2 then copy the connectivity into JE and ELSC and set each element's EA and EI.
' Data_Prep4_1 and Data_Prep4_2 then assemble the load vector P and keep a copy in P0. The calls
' must run in that order, because each step reads arrays that the step before it ReDims or fills,
' all through shared module state. Winkler runs one full sequence with the solver passes and turns
' the node results into extreme ranges and plot positions.
Imports VB = Microsoft.VisualBasic
Imports Microsoft.VisualBasic
Imports System.Math
Partial Module FEMModule

    Public Sub Data_Prep2_2()
        ' On the first stage, the stage-relief column 45 is cleared. The load steps subtract that
        ' column, so the first stage then receives the full pressure.
        If StageON And IStage = 0 Then
            For k = 0 To 400
                PPre(k) = 0
            Next
            For i = 0 To 120
                InternalData(i, 45) = 0
            Next

        End If
        ' Elements 0 to mRow-1 are wall segments and mRow to 2*mRow-1 are springs. Wall node J is
        ' node 1+3J, and its spring uses nodes 3J-1 and 3J. Each wall node has two active degrees
        ' of freedom, which gives N = 2*mRow+2.
        NE = 2 * mRow
        NPJ = NPreload
        NPF = 0
        NJ = 3 * mRow + 1
        N = 2 * mRow + 2

        ReDim JE(2, NE), JN(3, NJ), P(N), P0(N), Stifffactor(NE), ElementInfo(NE, 12), PJ(2, NPJ), EA(NE), EI(NE), X(NJ), Y(NJ)
        ReDim ElementForces(NE, 5), NodeDisplacement(NJ, 3)

        Dim LastElementNo As Integer
        Dim kkk As Double
        Dim Dredge_depth As Double
        Dim slope As Double
        Dim ii_First_Node As Integer = 1
        Dim ii_Second_Node As Integer = 2
        ' Node 1 gets degrees of freedom 1 and 2, with its middle slot set to 0 (not numbered).
        ' Each lower wall node continues the count, so wall node J gets 2J+1 and 2J+2.
        JN(1, 1) = 1
        JN(2, 1) = 0
        JN(3, 1) = 2

        Dim J As Integer
        Dim x_1 As Double
        Dim y_1 As Double
        Dim x_2 As Double
        Dim y_2 As Double
        Dredge_depth = WallLine(0, 4)
        LastElementNo = 0
        x_1 = WallLine(0, 1)
        y_1 = WallLine(0, 3)
        x_2 = WallLine(0, 2)
        y_2 = WallLine(0, 4)
        If x_2 = y_2 Then Exit Sub
        ' This is the inverse slope in x per unit of elevation between the points (WallLine 1, 2)
        ' and (WallLine 3, 4). The guard above returns early when both points share an elevation.
        ' For example, (0,-10) and (1,10) give 0.05, so elevation 0 lies at x = 1 - 0.05*10 = 0.5.
        slope = (y_1 - x_1) / (y_2 - x_2)

        For J = 0 To mRow - 1
            ElementInfo(J, 0) = 10
            ElementInfo(J, 2) = Dredge_depth - J * InterDepth
            ' x_2 holds an elevation here, counted down from WallLine(0,4) one InterDepth per row.
            ' x_1 is the wall-line x at that elevation.
            x_2 = Dredge_depth - J * InterDepth
            kkk = x_2
            x_1 = y_1 - slope * (y_2 - x_2)
            ElementInfo(J, 1) = x_1
            ElementInfo(J, 4) = Dredge_depth - (J + 1) * InterDepth
            x_2 = Dredge_depth - (J + 1) * InterDepth
            ' kkk is set to the mid-elevation of the segment but is not read after this.
            kkk = (kkk + x_2) * 0.5
            x_1 = y_1 - slope * (y_2 - x_2)

            ElementInfo(J, 3) = x_1
            ElementInfo(J, 5) = WallLine(0, 5)
            ElementInfo(J, 6) = 0
            ElementInfo(J, 7) = 1 + 3 * J
            ElementInfo(J, 8) = 1 + 3 * (J + 1)
            ' Columns 9 and 10 become the direction terms ELSC. Wall segments get (-1, 0) and
            ' springs get (0, 1).
            ElementInfo(J, 9) = -1
            ElementInfo(J, 10) = 0
            ElementInfo(J, 11) = InterDepth
            X(1 + 3 * J) = ElementInfo(J, 1)
            Y(1 + 3 * J) = ElementInfo(J, 2)
            X(1 + 3 * (J + 1)) = ElementInfo(J, 3)
            Y(1 + 3 * (J + 1)) = ElementInfo(J, 4)
            JN(1, 1 + 3 * (J + 1)) = JN(3, 1 + 3 * J) + 1
            JN(2, 1 + 3 * (J + 1)) = 0
            JN(3, 1 + 3 * (J + 1)) = JN(3, 1 + 3 * J) + 2
        Next J
        For J = 1 To mRow
            ElementInfo(J + mRow - 1, 0) = 8
            ElementInfo(J + mRow - 1, 2) = Dredge_depth - J * InterDepth
            x_2 = Dredge_depth - J * InterDepth
            x_1 = y_1 - slope * (y_2 - x_2)
            ElementInfo(J + mRow - 1, 1) = x_1

            ElementInfo(J + mRow - 1, 4) = Dredge_depth - J * InterDepth
            ' A spring runs one unit in x from its wall node, at the same elevation, and has
            ' length 1 (column 11).
            ElementInfo(J + mRow - 1, 3) = x_1 + 1
            ' A spring at or below the dredge elevation is type 2, otherwise type 1. Bracing
            ' later overrides this with type 3.
            If ElementInfo(J + mRow - 1, 4) <= Dredge Then
                ElementInfo(J + mRow - 1, 5) = 2
            Else
                ElementInfo(J + mRow - 1, 5) = 1
            End If
            ElementInfo(J + mRow - 1, 6) = 0
            ElementInfo(J + mRow - 1, 7) = 3 * J - 1
            ElementInfo(J + mRow - 1, 8) = 3 * J
            ElementInfo(J + mRow - 1, 9) = 0
            ElementInfo(J + mRow - 1, 10) = 1
            ElementInfo(J + mRow - 1, 11) = 1
            X(3 * J - 1) = ElementInfo(J + mRow - 1, 1)
            Y(3 * J - 1) = ElementInfo(J + mRow - 1, 2)
            X(3 * J) = ElementInfo(J + mRow - 1, 3)
            Y(3 * J) = ElementInfo(J + mRow - 1, 4)
            ' The spring's first node shares the horizontal degree of freedom of wall node 1+3J.
            ' Its far node has every slot set to 0.
            JN(1, 3 * J - 1) = JN(1, ElementInfo(J - 1, 8))
            JN(2, 3 * J - 1) = 0
            JN(3, 3 * J - 1) = 0
            JN(1, 3 * J) = 0
            JN(2, 3 * J) = 0
            JN(3, 3 * J) = 0
        Next J

        Dim iii As Integer
        Dim ii As Integer
        For iii = 0 To NBracing - 1
            ' Assigning to an Integer rounds the bracing depth to the nearest row. The spring of
            ' node J is row J + mRow - 1; the top node has none, so a bracing there takes row mRow.
            J = (Dredge_depth - Bracing(iii, 0)) / InterDepth
            ' Example: with Dredge_depth 10, a bracing at 7.6 and InterDepth 0.5, J = 4.8 rounds
            ' to 5, giving row mRow+4.
            ElementInfo(Math.Max(J, 1) + mRow - 1, 5) = 3
        Next

        Dim i1 As Integer
        Dim i2 As Integer
        Dim J1 As Integer
        Dim Id As Integer
        Dim ik As Integer
        Dim IIJ As Integer
        Dim MaxBandElement As Integer
        MaxBandElement = 0
        NW = 0
        ' NW ends as the largest gap between the first numbered degree of freedom of an element's
        ' first node and any numbered one of its second node. The extra 1 makes it the
        ' half-bandwidth that KB is sized with.
        For ii = 0 To NE
            i1 = ElementInfo(ii, 7)
            i2 = ElementInfo(ii, 8)
            For IIJ = 1 To 3
                J1 = JN(IIJ, i1)
                If J1 > 0 Then Exit For
            Next
            For ik = 1 To 3

                LL = JN(ik, i2)
                If LL > 0 Then
                    Id = Abs(LL - J1)
                    If Id > NW Then
                        NW = Id
                        MaxBandElement = ii
                    End If
                End If
            Next
        Next
        NW = NW + 1
        ReDim KB(N, NW)

    End Sub

    Public Sub Data_Prep3_1()
        ReDim ELSC(2, NE)
        ' CrownStiff defaults to 0.1 and is computed from Addition(28) and Addition(29) only when
        ' Addition(28) is positive.
        CrownStiff = 0.1
        If Addition(28) > 0 Then CrownStiff = (Addition(29) / Addition(28) ^ 4) * 76.8

        Dim i As Integer
        Dim J As Integer
        Dim J1 As Integer
        Dim J2 As Integer

        ' JE and ELSC are 1-based by element, while ElementInfo is 0-based. That is why element i
        ' reads row i-1.
        For i = 1 To NE
            Stifffactor(i) = 1
            J1 = ElementInfo(i - 1, 7)
            J2 = ElementInfo(i - 1, 8)
            JE(1, i) = J1
            JE(2, i) = J2
            ELSC(1, i) = ElementInfo(i - 1, 9)
            ELSC(2, i) = ElementInfo(i - 1, 10)

        Next i

        For i = 0 To mRow - 1
            J = ElementInfo(i, 5)
            ' Wall EI comes from the ShoringProp row selected by the wall's property type in
            ' column 5, which must be at least 1. EA is set very large, so the wall barely
            ' stretches axially.
            EI(i + 1) = ShoringProp(J - 1, 0) / ShoringProp(J - 1, 4)
            EA(i + 1) = 1000000000

        Next i

        ' This finds the first spring of type 2. k becomes the count of springs from it to the
        ' last element and is used to ramp the soil stiffness.
        For i = mRow To NE - 1
            If ElementInfo(i, 5) = 2 Then Exit For
        Next

        Dim k As Single
        Dim sin2alfa As Single
        Dim Sina4alfa As Single
        Dim frombracing As Integer
        Dim fromsoil As Integer
        frombracing = 0
        k = NE - i
        sin2alfa = Addition(97)
        fromsoil = 0

        For i = mRow To NE - 1
            If ElementInfo(i, 0) = 8 Then
                EA(i + 1) = 1
                ' Each type-3 spring consumes the next Bracing row in top-down order. The Bracing
                ' rows must therefore be listed in that order, one per braced row. A stiffness of
                ' 100 or less falls back to ShoringTemp(5).
                If ElementInfo(i, 5) = 3 Then
                    EA(i + 1) = Bracing(frombracing, 15)
                    If EA(i + 1) <= 100 Then EA(i + 1) = ShoringTemp(5)
                    frombracing = frombracing + 1
                End If
                ' The top spring, if it is not a bracing, becomes type 4 and takes CrownStiff
                ' instead.
                If i = mRow Then
                    If ElementInfo(i, 5) <> 3 Then
                        ElementInfo(i, 5) = 4
                        EA(i + 1) = CrownStiff
                    End If
                End If
                If ElementInfo(i, 5) = 1 Then
                    EA(i + 1) = InternalData(i - mRow, 17)
                End If
                If ElementInfo(i, 5) = 2 Then
                    ' The soil factor rises linearly from Addition(97) at the first type-2 spring
                    ' toward 1. For example, with 0.5 and k = 4, the factors are 0.5, 0.625, 0.75
                    ' and 0.875.
                    Sina4alfa = sin2alfa + (1 - sin2alfa) * fromsoil / k
                    fromsoil = fromsoil + 1
                    EA(i + 1) = InternalData(i - mRow, 17) * Sina4alfa
                End If
            End If
            ' Springs carry only axial stiffness, so their EI is a placeholder of 1.
            EI(i + 1) = 1
        Next i
    End Sub

    Public Sub Data_Prep3_2()
        ReDim ELSC(2, NE)
        CrownStiff = 0.1
        If Addition(28) > 0 Then CrownStiff = (Addition(29) / Addition(28) ^ 4) * 76.8
        Dim i As Integer
        Dim J As Integer
        Dim J1 As Integer
        Dim J2 As Integer

        For i = 1 To NE
            Stifffactor(i) = 1
            J1 = ElementInfo(i - 1, 7)
            J2 = ElementInfo(i - 1, 8)
            JE(1, i) = J1
            JE(2, i) = J2
            ELSC(1, i) = ElementInfo(i - 1, 9)
            ELSC(2, i) = ElementInfo(i - 1, 10)

        Next i

        For i = 0 To mRow - 1
            J = ElementInfo(i, 5)
            EI(i + 1) = ShoringProp(J - 1, 0) / ShoringProp(J - 1, 4)
            EA(i + 1) = 1000000000
        Next i

        Dim frombracing As Integer
        frombracing = 0

        For i = mRow To NE - 1
            If ElementInfo(i, 0) = 8 Then
                EA(i + 1) = 1
                ' When preloads exist, bracings keep EA = 1, and their effect enters through the
                ' preload forces added in Data_Prep4_2.
                If ElementInfo(i, 5) = 3 And NPreload = 0 Then
                    EA(i + 1) = Bracing(frombracing, 17)
                    frombracing = frombracing + 1
                End If
                If i = mRow Then
                    If ElementInfo(i, 5) <> 3 Then
                        ElementInfo(i, 5) = 4
                        EA(i + 1) = CrownStiff
                    End If
                End If
                ' Types 1 and 2 both take column 17 without the ramp. A zero value is raised to 1
                ' so that the spring keeps some stiffness.
                If ElementInfo(i, 5) = 2 Or ElementInfo(i, 5) = 1 Then
                    EA(i + 1) = InternalData(i - mRow, 17)
                    If EA(i + 1) = 0 Then EA(i + 1) = 1
                End If

            End If
            EI(i + 1) = 1
        Next i
    End Sub

    Public Sub Data_Prep4_1()
        Dim F As Double
        Dim T As Double
        Dim ii As Integer
        Dim P_2 As Double
        Dim A1 As Double
        Dim K As Integer
        Dim i As Integer
        Dim J As Integer

        For i = 0 To 300
            For J = 0 To 5
                Templineinfo(i, J) = 0
            Next
        Next

        'Initialize loads
        For i = 0 To N
            P(i) = 0
            P0(i) = 0
        Next i

        ' Each release row adds two forces, each at the degree of freedom given in the same row.
        ' An index of 0 lands in P(0), which the copy into P0 below skips.
        If FEMShoring Then 'Process release loads

            For i = 1 To NVPoint
                J = ReleasLoad(i, 0)
                P(J) = P(J) + ReleasLoad(i, 2)
                J = ReleasLoad(i, 1)
                P(J) = P(J) + ReleasLoad(i, 3)
            Next i

        Else
            ' Only the wall rows above the dredge level get distributed earth pressure, one
            ' trapezoid per element running from row i-1 to row i of column 28.
            nRow = Dredge / InterDepth - 1
            'Calculate backfill design force
            For i = 1 To nRow
                F = ElementInfo(i - 1, 1)
                A1 = ElementInfo(i - 1, 3)
                T = ElementInfo(i - 1, 2)
                P_2 = ElementInfo(i - 1, 4)
                ' CO and SI carry the element direction into EJC and FEMact, which read them from
                ' module state.
                CO = -ELSC(1, i)
                SI = ELSC(2, i)
                EJC(i)

                If Not FEMShoring Then

                    DistLoads(0, 0) = 0
                    If StageON Then
                        ' In a staged run, pressure already recorded in column 45 is removed, so
                        ' only the increment is loaded.
                        DistLoads(0, 1) = -(InternalData(i - 1, 28) - InternalData(i - 1, 45)) * CO
                        DistLoads(0, 2) = -(InternalData(i, 28) - InternalData(i, 45)) * CO
                    Else
                        DistLoads(0, 1) = -InternalData(i - 1, 28) * CO
                        DistLoads(0, 2) = -InternalData(i, 28) * CO
                    End If

                    DistLoads(0, 3) = InterDepth
                    FEMact(InterDepth, 0, 2, i)
                End If

            Next i
        End If
        For ii = 0 To NPreload - 1
            For J = 0 To mRow - 1
                ' A preload goes to the top node of the first element whose span contains its
                ' elevation, or to its bottom node when it sits there (within 0.001). A preload
                ' at a node elevation lands on that node, and one outside the wall is dropped.
                If PreLoad(ii, 0) <= Y(1 + 3 * J) And PreLoad(ii, 0) >= Y(1 + 3 * (J + 1)) Then
                    K = JN(1, 1 + 3 * J)
                    If Abs(PreLoad(ii, 0) - Y(1 + 3 * (J + 1))) < 0.001 Then K = JN(1, 1 + 3 * (J + 1))
                    P(K) = P(K) + PreLoad(ii, 1)
                    Exit For
                End If
            Next J

        Next ii


        ' P0 keeps the assembled loads before solving, from degree of freedom 1 upward.
        For i = 1 To N
            P0(i) = P(i)
        Next i
        FEMOutput(NE, NJ, N)

    End Sub
    Public Sub Data_Prep4_2()
        Dim F As Double
        Dim T As Double
        Dim ii As Integer
        Dim P_2 As Double
        Dim A1 As Double
        Dim K As Integer
        Dim i As Integer
        Dim J As Integer

        For i = 0 To 300
            For J = 0 To 5
                Templineinfo(i, J) = 0
            Next
        Next

        'Initialize loads
        For i = 0 To N
            P(i) = 0
            P0(i) = 0
        Next i

        If FEMShoring Then 'Process release loads

            For i = 1 To NVPoint
                J = ReleasLoad(i, 0)
                P(J) = P(J) + ReleasLoad(i, 2)
                J = ReleasLoad(i, 1)
                P(J) = P(J) + ReleasLoad(i, 3)
            Next i

        Else
            ' Here the loaded rows are counted from the top of the wall line down to the dredge
            ' level. For example, a top of 20, a dredge of 8 and InterDepth 0.5 give 23 elements.
            nRow = (WallLine(0, 4) - Dredge) / InterDepth - 1
            'Calculate backfill design force
            For i = 1 To nRow
                F = ElementInfo(i - 1, 1)
                A1 = ElementInfo(i - 1, 3)
                T = ElementInfo(i - 1, 2)
                P_2 = ElementInfo(i - 1, 4)
                CO = -ELSC(1, i)
                SI = ELSC(2, i)
                EJC(i)

                If Not FEMShoring Then

                    DistLoads(0, 0) = 0
                    If StageON Then
                        DistLoads(0, 1) = -(InternalData(i - 1, 28) - InternalData(i - 1, 45)) * CO
                        DistLoads(0, 2) = -(InternalData(i, 28) - InternalData(i, 45)) * CO
                    Else
                        DistLoads(0, 1) = -InternalData(i - 1, 28) * CO
                        DistLoads(0, 2) = -InternalData(i, 28) * CO
                    End If

                    DistLoads(0, 3) = InterDepth
                    FEMact(InterDepth, 0, 2, i)
                End If

            Next i
        End If


        For ii = 0 To NPreload - 1
            For J = 0 To mRow - 1
                ' The same placement rule as in Data_Prep4_1 applies: the top node of the first
                ' containing segment, or its bottom node within 0.001.
                If PreLoad(ii, 0) <= Y(1 + 3 * J) And PreLoad(ii, 0) >= Y(1 + 3 * (J + 1)) Then
                    K = JN(1, 1 + 3 * J)
                    If Abs(PreLoad(ii, 0) - Y(1 + 3 * (J + 1))) < 0.001 Then K = JN(1, 1 + 3 * (J + 1))
                    P(K) = P(K) + PreLoad(ii, 1)
                    Exit For
                End If
            Next J

        Next ii

        'Store original loads
        For i = 1 To N
            P0(i) = P(i)
        Next i
        FEMOutput(NE, NJ, N)

    End Sub
    Public Sub Winkler()
        Dim IP As Integer
        Dim i As Integer
        Dim J As Integer
        Dim t4 As Double
        Dim DfromY As Double
        Dim SLOPEfromY As Double
        Dim X1 As Double
        Dim Y1 As Double
        Dim X2 As Double
        Dim Y2 As Double
        Dim temp(30, 16) As Double

        IP = 0

        ' The extremes start at opposite large sentinels, so the first node always replaces them.
        MaxM = -10000000000.0!
        MinM = 10000000000.0!
        MinF = 10000000000.0!
        MaxF = -10000000000.0!
        MaxB = -10000000000.0!
        MinB = 10000000000.0!
        MaxD = -10000000000.0!
        MinD = 10000000000.0!
        NComb = 0
        iCom = 0
        ' Winkler always runs the Data_Prep2_1, Data_Prep3_1 and Data_Prep4_1 variants, with
        ' SoiltoWall between steps 3 and 4 for a shoring run.
        Addition(32) = 1

        Data_Prep2_1()
        Data_Prep3_1()
        If FEMShoring Then SoiltoWall()
        Data_Prep4_1()

        ' The solver sequence ssm, BGS and MQN runs three times, each with its pass number.
        For i = 1 To 3
            ssm()
            BGS(i)
            MQN(i)
        Next i

        ' Per row, column 37 takes the horizontal displacement of wall node 1+3i, column 35 the
        ' negated end moment of element i, and column 34 its shear.
        For i = 0 To mRow
            InternalData(i, 37) = CSng(NodeDisplacement(1 + 3 * i, 0))
            InternalData(i, 35) = CSng(-ElementForces(i, 2))
            InternalData(i, 34) = CSng(ElementForces(i, 1))

        Next i

        ' Every node, including row 0, is taken into the extreme ranges.
        For i = 0 To mRow
            If MaxD < InternalData(i, 37) Then MaxD = InternalData(i, 37)
            If MinD > InternalData(i, 37) Then MinD = InternalData(i, 37)
            If MaxM < InternalData(i, 35) Then MaxM = InternalData(i, 35)
            If MinM > InternalData(i, 35) Then MinM = InternalData(i, 35)
            If MaxF < InternalData(i, 34) Then MaxF = InternalData(i, 34)
            If MinF > InternalData(i, 34) Then MinF = InternalData(i, 34)
            If MaxB < InternalData(i, 32) Then MaxB = InternalData(i, 32)
            If MinB > InternalData(i, 32) Then MinB = InternalData(i, 32)

        Next i
        ' The progress bar is set to 90 once the results are collected.
        VSMain.ProgressBar1.Value = 90
        ' Each result is scaled so that its full range spans half the wall height, then drawn
        ' offset from the wall line. For example, a height of 20 and a moment range of -50 to 150
        ' give t1 = 10 / 200 = 0.05. A zero range gives a zero scale.
        t4 = (InternalData(0, 0) - InternalData(mRow, 0)) * 0.5
        t1 = If(MaxM = MinM, 0.0, t4 / (MaxM - MinM))
        t2 = If(MaxF = MinF, 0.0, t4 / (MaxF - MinF))
        t3 = If(MaxB = MinB, 0.0, t4 / (MaxB - MinB))
        DfromY = If(MaxD = MinD, 0.0, t4 / (MaxD - MinD))
        ' The same two-point wall line and slope as in Data_Prep2_2 give the wall x at each node
        ' elevation. The guard returns before any plot column is written.
        X1 = WallLine(0, 1)
        Y1 = WallLine(0, 3)
        X2 = WallLine(0, 2)
        Y2 = WallLine(0, 4)
        If X2 = Y2 Then Exit Sub
        SLOPEfromY = (Y1 - X1) / (Y2 - X2)
        For J = 0 To mRow
            X2 = Y2 - J * InterDepth
            t4 = Y1 - SLOPEfromY * (Y2 - X2)
            ' Columns 38 to 41 hold plot x positions: each scaled result added to the wall-line x
            ' at that row.
            InternalData(J, 38) = InternalData(J, 37) * DfromY + t4
            InternalData(J, 39) = InternalData(J, 32) * t3 + t4
            InternalData(J, 40) = InternalData(J, 34) * t2 + t4
            InternalData(J, 41) = InternalData(J, 35) * t1 + t4
        Next
    End Sub

End Module
