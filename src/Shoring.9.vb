' Computes and reports shoring results through module-level globals rather than arguments.
' SafetyFactor1 raises the column-33 values in InternalData until two embedment ratios pass their
' limits. PSMDraw plots a curve and writes those ratios and other extremes into Shoring_Results,
' and the two bracing routines fill its DataGridView2. Center_Radius fits a circle through three
' points. FEM chains the mesh steps; within it, Element_Node numbers 8-node cells over the
' FlowCell grid, flags fixed nodes from each edge cell's empty neighbours and lists elements for
' an edge load. StageFS and StageBracing are written at IStage, so IStage must name the current
' stage before the reporting routines run.
Option Explicit On


Imports System.Math
Imports WindowsApplication1.Module1
Partial Module Shoring


    ''' <summary>
    ''' Repeats until both ratios exceed their PartialF1 limits. Each pass raises column 33 by 10%
    ''' for every row and works the four sums out afresh. There is no other exit.
    ''' </summary>
    Public Sub SafetyFactor1()
        ' MaxF and MaxB keep their last-pass values after the loop; PSMDraw later prints them.
        MaxF = 0 : MaxB = 0
        Dim dY As Single, Sum1 As Single, Sum2 As Single
        Sum1 = 0 : Sum2 = 0
        ' dY is half a row depth. Multiplying it by the sum of two neighbouring rows' values gives
        ' a trapezoid area for that strip.
        dY = 0.5 * InterDepth
        Dim dX As Single
        ' Both ratios start at zero, so the Do Until test fails on entry and the body runs at
        ' least once whenever either PartialF1 limit is zero or more.
        FSembm = 0 : FSembx = 0
        Do Until FSembm > PartialF1(7) And FSembx > PartialF1(6)
            ' Every sum restarts on each pass; only column 33 carries over from one pass to the
            ' next.
            MaxF = 0 : MaxB = 0 : Sum1 = 0 : Sum2 = 0
            For I = 1 To mRow
                ' The raise is stored back into InternalData, so it compounds across passes: 10
                ' becomes 11, then 12.1.
                InternalData(I, 33) = InternalData(I, 33) + InternalData(I, 33) * 0.1
                MaxB = MaxB + InternalData(I, 28) * InterDepth
                MaxF = MaxF + InternalData(I, 26) * InterDepth - InternalData(I, 33)
                ' The lever arm is measured from the last row's column-0 value, shifted by half a
                ' row. A row at 2.0 with the last row at 5.0 and dY 0.5 gives -2.5.
                dX = InternalData(I, 0) - InternalData(mRow, 0) + dY
                ' The loop starts at I = 1 and pairs each row with row I - 1, so row 0 only ever
                ' acts as the lower neighbour.
                Sum1 = Sum1 + dX * dY * (InternalData(I, 26) + InternalData(I - 1, 26))
                Sum1 = Sum1 - dX * InternalData(I, 33)
                Sum2 = Sum2 + dX * dY * (InternalData(I, 28) + InternalData(I - 1, 28))
            Next I
            ' Single division does not throw on a zero divisor; it yields infinity or NaN, and the
            ' Until test then sees that value.
            FSembm = Sum1 / Sum2
            FSembx = MaxF / MaxB
        Loop
    End Sub
    Public Sub Center_Radius()
        Dim A1, A2 As Single
        ' A1 and A2 are the slopes of the chords P0–P1 and P1–P2. Equal x values in a pair make
        ' the divisor zero.
        A1 = (Points_4(1, 1) - Points_4(0, 1)) / (Points_4(1, 0) - Points_4(0, 0))
        A2 = (Points_4(2, 1) - Points_4(1, 1)) / (Points_4(2, 0) - Points_4(1, 0))
        ' The centre x is where the two chords' perpendicular bisectors meet. For (0,0), (1,1),
        ' (2,0): A1 = 1, A2 = -1, and x = (0 - 1 - 3) / -4 = 1.
        Points_4(3, 0) = (A1 * A2 * (Points_4(0, 1) - Points_4(2, 1)) + A2 * (Points_4(0, 0) + Points_4(1, 0)) - A1 * (Points_4(1, 0) + Points_4(2, 0))) / (2 * (A2 - A1))
        ' Centre y comes from the first chord's bisector through its midpoint. In the example,
        ' (0.5 - 1) / 1 + 0.5 = 0, giving centre (1,0).
        Points_4(3, 1) = ((Points_4(0, 0) + Points_4(1, 0)) / 2 - Points_4(3, 0)) / A1 + (Points_4(0, 1) + Points_4(1, 1)) / 2
        ' The radius is the distance from the centre to P1, here 1. Points_4(3) holds the centre
        ' for later use.
        Radius1 = System.Math.Sqrt((Points_4(3, 0) - Points_4(1, 0)) ^ 2 + (Points_4(3, 1) - Points_4(1, 1)) ^ 2)
    End Sub
    Public Sub PSMDraw()
        ' Any runtime error jumps to L0, where Resume Next carries on at the statement after the
        ' failing one, so a single bad value does not stop the rest of the display.
        On Error GoTo L0
        CurveMode = 2 : PrintIndex = 0
        Dim I As Integer
        ' Column 41 supplies the plotted value and column 0 the depth for each row from 0 to mRow.
        ' SFDraw2 then reads Fsurface together with the Npoint, NPrint and pen globals set next.
        For I = 0 To mRow
            Fsurface(I, 0) = InternalData(I, 41) : Fsurface(I, 1) = InternalData(I, 0)
        Next
        NPrint = mRow - 2 : Npoint = mRow + 1 : PenColor = Shoring_Results.SHButton(0).BackColor
        PenThick = 2 : Pen_One = New Pen(PenColor, PenThick)
        VSMain.SFDraw2()
        Shoring_Results.Label41.Text = Units(2) : Shoring_Results.Label40.Text = Units(5) : Shoring_Results.Label39.Text = Units(7)
        Shoring_Results.Label38.Text = Units(0) : Shoring_Results.Label37.Text = Units(0) : Shoring_Results.Label42.Text = Units(0)
        Shoring_Results.Label4.Text = Format(MaxB, "#0.0") : Shoring_Results.Label5.Text = Format(MaxF, "#0.0")
        Shoring_Results.Label6.Text = Format(MaxM, "#0.0") : Shoring_Results.Label7.Text = Format(MaxD, "Scientific")
        Shoring_Results.Label8.Text = Format(MinB, "#0.0") : Shoring_Results.Label9.Text = Format(MinF, "#0.0")
        Shoring_Results.Label10.Text = Format(MinM, "#0.0") : Shoring_Results.Label11.Text = Format(MinD, "Scientific")
        Shoring_Results.Label12.Text = "   Embedment  " & Units(0) : Shoring_Results.Label13.Text = Format(Embedment, "0#.0")

        ' UpslopeFS is added to the global ratios themselves. Calling this twice without rerunning
        ' the calculation adds it twice.
        FSembm = FSembm + UpslopeFS : FSembx = FSembx + UpslopeFS
        Shoring_Results.Label17.Text = Format(FSembm, "#0.0") : Shoring_Results.Label15.Text = Format(FSembx, "#0.0")
        Shoring_Results.Label19.Text = Format(FShv, "#0.0") : Shoring_Results.Label29.Text = Format(SettleMax, "Scientific")
        ' The text shows FSpip only when YNAquifer is 1, yet StageFS column 4 stores FSpip either
        ' way.
        If YNAquifer = 1 Then
            Shoring_Results.Label20.Text = Format(FSpip, "#0.00")
        Else
            Shoring_Results.Label20.Text = "N/P"
        End If
        ' One StageFS row per stage records embedment and the four factors, indexed by IStage.
        StageFS(IStage, 0) = Embedment : StageFS(IStage, 1) = FSembm : StageFS(IStage, 2) = FSembx : StageFS(IStage, 3) = FShv
        StageFS(IStage, 4) = FSpip
L0:
        Resume Next
    End Sub
    Public Sub BracingTable()
        Dim I, J, K As Integer, BG(6) As String
        ' BracingType 1 shows four Bracing columns plus a ratio column; every other type shows
        ' three and leaves cells 4 and 5 empty.
        Select Case BracingType
            Case 1
                For I = 0 To NBracing - 1
                    With Shoring_Results.DataGridView2
                        ' Rows are only appended and nothing here clears earlier ones. NewRowIndex
                        ' - 1 is the row just added only while the grid keeps its new-row
                        ' placeholder at the end.
                        .Rows.Add()
                        .Rows(.NewRowIndex - 1).Cells(0).Value = Format(I + 1, "##")
                        ' Cell 5 holds Bracing column 3 divided by column 1 for that brace.
                        .Rows(.NewRowIndex - 1).Cells(5).Value = Format(Bracing(I, 3) / Bracing(I, 1), "##0.0")
                    End With
                    For J = 1 To 4
                        With Shoring_Results.DataGridView2
                            ' Grid cells 1 to 4 show Bracing columns 0 to 3, shifted by one
                            ' because cell 0 holds the brace number.
                            .Rows(.NewRowIndex - 1).Cells(J).Value = Format(Bracing(I, J - 1), "##0.0")
                        End With
                    Next
                Next
            Case Else
                For I = 0 To NBracing - 1
                    With Shoring_Results.DataGridView2
                        .Rows.Add()
                        .Rows(.NewRowIndex - 1).Cells(0).Value = Format(I + 1, "##")
                    End With
                    For J = 1 To 3
                        With Shoring_Results.DataGridView2
                            .Rows(.NewRowIndex - 1).Cells(J).Value = Format(Bracing(I, J - 1), "##0.0")
                        End With
                    Next
                Next
        End Select
        ' All 14 Bracing columns are saved for the stage, not only the ones shown.
        For I = 0 To NBracing - 1
            For J = 0 To 13
                StageBracing(IStage, I, J) = Bracing(I, J)
            Next
        Next
    End Sub
    Public Sub BracingTable2()
        Dim I, J, K As Integer, BG(6) As String
        ' Matches the BracingType 1 layout, but first makes columns 4 and 5 visible, since they
        ' may have been hidden.
        Shoring_Results.DataGridView2.Columns(4).Visible = True : Shoring_Results.DataGridView2.Columns(5).Visible = True
        For I = 0 To NBracing - 1
            With Shoring_Results.DataGridView2
                .Rows.Add()
                .Rows(.NewRowIndex - 1).Cells(0).Value = Format(I + 1, "##")
                .Rows(.NewRowIndex - 1).Cells(5).Value = Format(Bracing(I, 3) / Bracing(I, 1), "##0.0")
            End With
            For J = 1 To 4
                With Shoring_Results.DataGridView2
                    .Rows(.NewRowIndex - 1).Cells(J).Value = Format(Bracing(I, J - 1), "##0.0")
                End With
            Next
        Next
        For I = 0 To NBracing - 1
            For J = 0 To 13
                StageBracing(IStage, I, J) = Bracing(I, J)
            Next
        Next
    End Sub
    Public Sub FEM()
        ' Element_Node reads FlowCell, Nx, Ny, FXmin, FYmin and dX_dY, so whatever fills them must
        ' run before it, and FEMFile comes last.
        Define_Range()
        GetBoundary()
        Mesh_Generator2()
        Element_Node()
        FEMFile()
    End Sub
    Public Sub Element_Node()
        Dim NLR As Integer, Wallx As Single, Wally1 As Single, Wally2 As Single
        Dim iy, ix, Ycross, Crack_c As Integer
        ' NodeMat is a half-step index grid: odd row and column pairs are cell corners, and mixed
        ' even/odd pairs are edge midpoints. Cell (iy, ix) spans rows 2iy-1 to 2iy+1 and columns
        ' 2ix-1 to 2ix+1.
        Dim NodeMat(200, 200) As Integer, N1, N2, N3, N4, YNwall As Integer, Loadx As Single
        ' Node numbers start at 1. When numbering ends, NNODE is one past the last node.
        NELE = 0 : NNODE = 1
        For m = 0 To 200
            For n = 0 To 200 : NodeMat(n, m) = 0
            Next
        Next
        NLR = 0 : YNwall = 0
        ' Running to Nx + 1 lets the right-hand corner column of the last cells be numbered
        ' through the left-neighbour test (value above 1).
        For ix = 1 To Nx + 1
            NLR = 0
            For iy = 1 To Ny
                If FlowCell(iy, ix, 0) > 0 Or FlowCell(iy, ix - 1, 0) > 1 Then
                    ' All three assignments belong to the single-line If, so Ycross and N1 are
                    ' fixed once, at the first active cell met. That cell's lower-left corner
                    ' becomes (FXmin, FYmin).
                    If YNwall = 0 Then YNwall = 1 : Ycross = iy : N1 = ix
                    ' NLR marks that the cell below was active. Its top corner is then reused as
                    ' this cell's bottom corner, so a vertical run of cells shares nodes.
                    If NLR = 0 Then
                        NodeMat((iy * 2 - 1), (ix * 2 - 1)) = NNODE : Node(NNODE) = NNODE
                        ' Example: with the first active cell at ix = 3, iy = 2, the corner of
                        ' cell (4, 5) sits at FXmin + 2·dX_dY, FYmin + 2·dX_dY.
                        Coords(NNODE, 0) = FXmin + dX_dY * (ix - N1) : Coords(NNODE, 1) = FYmin + dX_dY * (iy - Ycross)
                        NNODE = NNODE + 1
                    End If

                    NodeMat(iy * 2, ix * 2 - 1) = NNODE : Node(NNODE) = NNODE
                    Coords(NNODE, 0) = FXmin + dX_dY * (ix - N1) : Coords(NNODE, 1) = FYmin + dX_dY * (iy - Ycross) + dX_dY / 2
                    NNODE = NNODE + 1

                    NodeMat((iy * 2 + 1), (ix * 2 - 1)) = NNODE : Node(NNODE) = NNODE
                    Coords(NNODE, 0) = FXmin + dX_dY * (ix - N1) : Coords(NNODE, 1) = FYmin + dX_dY * (iy - Ycross + 1)
                    NNODE = NNODE + 1
                    NLR = 1
                Else
                    NLR = 0
                End If
            Next
            NLR = 0
            ' This second pass numbers the midpoints of the bottom and top edges, in the column
            ' between the cell's two corner columns. There is no centre node, so each cell gets
            ' eight nodes.
            For iy = 1 To Ny
                If FlowCell(iy, ix, 0) > 0 Then
                    If NLR = 0 Then
                        NodeMat(iy * 2 - 1, (ix * 2)) = NNODE : Node(NNODE) = NNODE : Coords(NNODE, 0) = FXmin + dX_dY * (ix - N1) + dX_dY / 2
                        Coords(NNODE, 1) = FYmin + dX_dY * (iy - Ycross) : NNODE = NNODE + 1
                    End If
                    NodeMat(iy * 2 + 1, (ix * 2)) = NNODE : Node(NNODE) = NNODE
                    Coords(NNODE, 0) = FXmin + dX_dY * (ix - N1) + dX_dY / 2 : Coords(NNODE, 1) = FYmin + dX_dY * (iy - Ycross + 1)
                    NNODE = NNODE + 1
                    NLR = 1
                Else
                    NLR = 0
                End If
            Next
        Next
        NELE = 0
        For ix = 1 To Nx
            For iy = 1 To Ny
                ' Elements are numbered column by column in the same order as the loops below, so
                ' a running count of active cells equals the element number.
                If FlowCell(iy, ix, 0) > 0 Then
                    NELE = NELE + 1 : Ele_Node(NELE, 0) = NELE : Ele_Node(NELE, 1) = 1
                    ' Slot 1 is always 1. Slot 2 takes the cell's own material code, or
                    ' Control(18) + 1 when that code is zero.
                    If FlowCell(iy, ix, 1) = 0 Then Ele_Node(NELE, 2) = Control(18) + 1 Else Ele_Node(NELE, 2) = FlowCell(iy, ix, 1)
                    ' Slots 3–10 go round the cell starting at the corner with the lowest x and y:
                    ' up the left side, across the top, down the right side and back along the
                    ' bottom, alternating corners and midpoints.
                    Ele_Node(NELE, 3) = NodeMat(iy * 2 - 1, ix * 2 - 1)
                    Ele_Node(NELE, 4) = NodeMat(iy * 2, ix * 2 - 1)
                    Ele_Node(NELE, 5) = NodeMat(iy * 2 + 1, ix * 2 - 1)
                    Ele_Node(NELE, 6) = NodeMat(iy * 2 + 1, ix * 2)
                    Ele_Node(NELE, 7) = NodeMat(iy * 2 + 1, ix * 2 + 1)
                    Ele_Node(NELE, 8) = NodeMat(iy * 2, ix * 2 + 1)
                    Ele_Node(NELE, 9) = NodeMat(iy * 2 - 1, ix * 2 + 1)
                    Ele_Node(NELE, 10) = NodeMat(iy * 2 - 1, ix * 2)
                End If
            Next
        Next
        Dim Y0 As Single, X0 As Single, Y1, Y2 As Single, IElast As Integer
        NLR = 0
        ' Both lists are filled from index 1, because each counter is raised before writing; index
        ' 0 stays cleared.
        NFix = 0
        For iy = 0 To 1000
            FixedNode(iy, 0) = 0 : FixedNode(iy, 1) = 0 : FixedNode(iy, 2) = 0
            FixedValue(iy, 0) = 0 : FixedValue(iy, 1) = 0
        Next
        NFix2 = 0
        For iy = 0 To 100
            FixedNode2(iy, 0) = 0 : FixedNode2(iy, 1) = 0 : FixedNode2(iy, 2) = 0
            FixedValue2(iy, 0) = 0 : FixedValue2(iy, 1) = 0
        Next
        For ix = 1 To Nx
            For iy = 1 To Ny
                If FlowCell(iy, ix, 0) > 0 Then
                    ' NLR counts active cells in element order, so Ele_Node(NLR, …) is this cell's
                    ' element.
                    NLR = NLR + 1
                    If FlowCell(iy, ix, 0) = 5 Or FlowCell(iy, ix, 0) = 10 Then
                        ' Neighbour tests read index ± 1, so FlowCell needs valid entries one cell
                        ' beyond the active area on every side. Here an empty cell to the left and
                        ' below gives case 3.
                        If FlowCell(iy, ix - 1, 0) = 0 And FlowCell(iy - 1, ix, 0) = 0 Then
                            Crack_c = 3
                        ElseIf FlowCell(iy, ix + 1, 0) = 0 And FlowCell(iy - 1, ix, 0) = 0 Then
                            Crack_c = 5
                        Else
                            ' Inside this branch, later Ifs overwrite earlier ones. For example, a
                            ' code-10 cell with an empty left neighbour ends as case 8 even if it
                            ' also met case 2.
                            Crack_c = 0
                            If FlowCell(iy + 1, ix, 0) = 5 And FlowCell(iy, ix - 1, 0) = 0 Then Crack_c = 1
                            If FlowCell(iy + 1, ix, 0) = 0 And FlowCell(iy, ix - 1, 0) = 0 Then Crack_c = 2
                            If FlowCell(iy, ix + 1, 0) = 5 And FlowCell(iy - 1, ix, 0) = 0 Then Crack_c = 4
                            If FlowCell(iy + 1, ix, 0) = 5 And FlowCell(iy, ix + 1, 0) = 0 Then Crack_c = 6
                            If FlowCell(iy + 1, ix, 0) = 0 And FlowCell(iy, ix + 1, 0) = 0 Then Crack_c = 7
                            If FlowCell(iy, ix, 0) = 10 And FlowCell(iy, ix - 1, 0) = 0 Then Crack_c = 8
                        End If
                        ' Cases 1–7 add nodes to FixedNode with a flag in column 1, column 2 or
                        ' both. Case 8 puts its left corner and left midpoint into FixedNode2
                        ' instead.
                        Select Case Crack_c
                            Case 1
                                NFix = NFix + 1
                                FixedNode(NFix, 0) = Ele_Node(NLR, 3) : FixedNode(NFix, 1) = 1
                                NFix = NFix + 1
                                FixedNode(NFix, 0) = Ele_Node(NLR, 4) : FixedNode(NFix, 1) = 1

                            Case 2
                                NFix = NFix + 1
                                FixedNode(NFix, 0) = Ele_Node(NLR, 3) : FixedNode(NFix, 1) = 1
                                NFix = NFix + 1
                                FixedNode(NFix, 0) = Ele_Node(NLR, 4) : FixedNode(NFix, 1) = 1
                                NFix = NFix + 1
                                FixedNode(NFix, 0) = Ele_Node(NLR, 5) : FixedNode(NFix, 1) = 1

                            Case 3
                                NFix = NFix + 1
                                FixedNode(NFix, 0) = Ele_Node(NLR, 3) : FixedNode(NFix, 1) = 1 : FixedNode(NFix, 2) = 1
                                NFix = NFix + 1
                                FixedNode(NFix, 0) = Ele_Node(NLR, 4) : FixedNode(NFix, 1) = 1
                                NFix = NFix + 1
                                FixedNode(NFix, 0) = Ele_Node(NLR, 10) : FixedNode(NFix, 2) = 1
                            Case 4
                                NFix = NFix + 1
                                FixedNode(NFix, 0) = Ele_Node(NLR, 3) : FixedNode(NFix, 2) = 1
                                NFix = NFix + 1
                                FixedNode(NFix, 0) = Ele_Node(NLR, 10) : FixedNode(NFix, 2) = 1

                            Case 5
                                NFix = NFix + 1
                                FixedNode(NFix, 0) = Ele_Node(NLR, 9) : FixedNode(NFix, 1) = 1 : FixedNode(NFix, 2) = 1
                                NFix = NFix + 1
                                FixedNode(NFix, 0) = Ele_Node(NLR, 8) : FixedNode(NFix, 1) = 1
                                NFix = NFix + 1
                                FixedNode(NFix, 0) = Ele_Node(NLR, 10) : FixedNode(NFix, 2) = 1
                                NFix = NFix + 1
                                FixedNode(NFix, 0) = Ele_Node(NLR, 3) : FixedNode(NFix, 2) = 1
                            Case 6
                                NFix = NFix + 1
                                FixedNode(NFix, 0) = Ele_Node(NLR, 8) : FixedNode(NFix, 1) = 1
                                NFix = NFix + 1
                                FixedNode(NFix, 0) = Ele_Node(NLR, 9) : FixedNode(NFix, 1) = 1

                            Case 7
                                NFix = NFix + 1
                                FixedNode(NFix, 0) = Ele_Node(NLR, 7) : FixedNode(NFix, 1) = 1
                                NFix = NFix + 1
                                FixedNode(NFix, 0) = Ele_Node(NLR, 8) : FixedNode(NFix, 1) = 1
                                NFix = NFix + 1
                                FixedNode(NFix, 0) = Ele_Node(NLR, 9) : FixedNode(NFix, 1) = 1
                            Case 8
                                NFix2 = NFix2 + 1
                                FixedNode2(NFix2, 0) = Ele_Node(NLR, 3) : FixedNode2(NFix2, 1) = 1
                                NFix2 = NFix2 + 1
                                FixedNode2(NFix2, 0) = Ele_Node(NLR, 4) : FixedNode2(NFix2, 1) = 1
                        End Select
                    End If
                End If
            Next
        Next
        ' The first case-8 node sets the x limit. If no cell gave case 8, FixedNode2(1, 0) stays 0
        ' from the reset and Coords(0, 0) is used.
        IElast = FixedNode2(1, 0)
        Wallx = Coords(IElast, 0)
        IEdge = 0
        For Me_E = 1 To NELE
            N1 = Ele_Node(Me_E, 9)
            X0 = Coords(N1, 0)
            N2 = Ele_Node(Me_E, 3)
            Y0 = Coords(N2, 1)
            N3 = Ele_Node(Me_E, 5)
            Y1 = Coords(N3, 1)
            ' Elements run left to right by column, so once one element's lower-right corner
            ' passes Wallx, all later ones do too, and the whole Sub ends.
            If X0 > Wallx Then Exit Sub
            ' An element is listed when its left side, from node 3 up to node 5, spans
            ' FrontSoil(0, 1). IEdge ends as the number of entries.
            If Y0 <= FrontSoil(0, 1) And Y1 >= FrontSoil(0, 1) Then
                IEdge = IEdge + 1
                Edge_Load(IEdge, 0) = Me_E
                ' Each entry stores the lower-right corner, the bottom midpoint and slot 1, which
                ' Element_Node always sets to 1.
                Edge_Load(IEdge, 1) = Ele_Node(Me_E, 9)
                Edge_Load(IEdge, 2) = Ele_Node(Me_E, 10)
                Edge_Load(IEdge, 3) = Ele_Node(Me_E, 1)
            End If
        Next
    End Sub

End Module
