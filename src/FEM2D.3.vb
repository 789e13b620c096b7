' Builds finite-element input from module-wide arrays. It turns a gridded field sampled at the
' midpoints of type-10 segments into nodal loads. It renumbers nodes strip by strip, measures the
' resulting band width, tags elements with material and stage values taken from lines, and marks
' degrees of freedom as prescribed along type-27 lines. No data is passed between the routines
' except through shared state: COORD, LNODS, ElementInfo, LineInfo, FlowCell and Control.
' Renumber_Element rewrites COORD and LNODS in place, so BandWidth and the element routines work
' on whichever numbering is current when they run.
Option Strict Off
Option Explicit On
Partial Module FEM2D

#Region "Variables"

    '**********************************************************************************

#End Region

    ''' <summary>
    ''' Fills ReleasLoad in two passes, each refreshing the grid first. The first pass writes a node
    ''' in column 0 and a load in column 2, using vertical segment lengths. The second writes a node
    ''' in column 1 and a load in column 3, using horizontal lengths. Each pass scans two runs of
    ''' type-10 rows in ElementInfo: one from row 0 and one from FEMModule.FirstElelement.
    ''' </summary>
    Public Sub SoiltoTunnel()
        ReDim ReleasLoad(Control(10) + 2, 3)
        Dim XA, YA, AREA As Double
        Dim XA1, XA2, YA1, YA2, DL, Surcharge, Resultant As Double
        Dim I, JI, JJ, NPT, NODJ, NV, SH As Integer
        NET = 45
        Call FillCell1(1)
        Call FillCell2(3)
        Call Smoother(3, 3)

        'gravity load
        For I = 0 To 50
            If ElementInfo(I, 0) = 10 Then
                XA1 = ElementInfo(I, 1)
                XA2 = ElementInfo(I, 3)
                YA1 = ElementInfo(I, 2)
                YA2 = ElementInfo(I, 4)

                XA = (XA1 + XA2) / 2
                YA = (YA1 + YA2) / 2

                JI = Cell_I(XA)
                JJ = Cell_J(YA)
                Surcharge = FlowCell(JJ, JI, 3)
                DL = Math.Abs(YA2 - YA1)
                AREA = DL * Surcharge / 2
                NPT = ElementInfo(I, 7)
                NODJ = JN(1, NPT)
                ReleasLoad(I + 1, 0) = NODJ
                ReleasLoad(I + 1, 2) += AREA
                NPT = ElementInfo(I, 8)
                NODJ = JN(1, NPT)
                ReleasLoad(I + 2, 0) = NODJ
                ReleasLoad(I + 2, 2) += AREA
            Else
                Exit For
            End If
        Next I
        ' The second run starts at the row after the first run's last row, so the two runs never
        ' share ReleasLoad rows. For example, if segments 0 to 3 match, rows 1 to 5 are used and
        ' this run starts at row 6.
        NV = I + 1
        For I = FEMModule.FirstElelement To FEMModule.FirstElelement + 50
            If ElementInfo(I, 0) = 10 Then
                XA1 = ElementInfo(I, 1)
                XA2 = ElementInfo(I, 3)
                YA1 = ElementInfo(I, 2)
                YA2 = ElementInfo(I, 4)

                XA = (XA1 + XA2) / 2
                YA = (YA1 + YA2) / 2

                JI = Cell_I(XA)
                JJ = Cell_J(YA)
                Surcharge = FlowCell(JJ, JI, 3)
                DL = Math.Abs(YA2 - YA1)
                AREA = DL * Surcharge / 2
                NPT = ElementInfo(I, 7)
                NODJ = JN(1, NPT)
                ReleasLoad(NV + 1, 0) = NODJ
                ' Loads from this run are subtracted, opposite in sign to the first run. NV
                ' advances by one per segment, which keeps the same shared-end overlap.
                ReleasLoad(NV + 1, 2) -= AREA
                NPT = ElementInfo(I, 8)
                NODJ = JN(1, NPT)
                ReleasLoad(NV + 2, 0) = NODJ
                ReleasLoad(NV + 2, 2) -= AREA
                NV = NV + 1
            Else
                Exit For
            End If
        Next I
        Call FillCell1(2)
        Call FillCell2(3)
        Call Smoother(3, 3)
        SH = 1
        For I = 0 To 50
            If ElementInfo(I, 0) = 10 Then
                XA1 = ElementInfo(I, 1)
                XA2 = ElementInfo(I, 3)
                YA1 = ElementInfo(I, 2)
                YA2 = ElementInfo(I, 4)

                XA = (XA1 + XA2) / 2
                YA = (YA1 + YA2) / 2

                JI = Cell_I(XA)
                JJ = Cell_J(YA)
                Resultant = FlowCell(JJ, JI, 3)
                DL = Math.Abs(XA2 - XA1)
                AREA = DL * Resultant / 2
                ' VB evaluates And before Or, so each side needs SH still 1. After a segment end
                ' reaches within 0.1 of MaxX, SH becomes -1 and stays -1, flipping the sign of
                ' this and all later loads in the run.
                If XA2 >= (MaxX - 0.1) And SH = 1 Or XA1 >= (MaxX - 0.1) And SH = 1 Then SH = -1
                NPT = ElementInfo(I, 7)
                NODJ = JN(2, NPT)
                ReleasLoad(I + 1, 1) = NODJ
                ReleasLoad(I + 1, 3) += AREA * SH
                NPT = ElementInfo(I, 8)
                NODJ = JN(2, NPT)
                ReleasLoad(I + 2, 1) = NODJ
                ReleasLoad(I + 2, 3) += AREA * SH
            Else
                Exit For
            End If
        Next I
        ' NV is rebuilt from this pass's exit index, and SH is reset so the second run starts
        ' positive again.
        NV = I + 1
        SH = 1
        For I = FEMModule.FirstElelement To FEMModule.FirstElelement + 50
            If ElementInfo(I, 0) = 10 Then
                XA1 = ElementInfo(I, 1)
                XA2 = ElementInfo(I, 3)
                YA1 = ElementInfo(I, 2)
                YA2 = ElementInfo(I, 4)

                XA = (XA1 + XA2) / 2
                YA = (YA1 + YA2) / 2

                JI = Cell_I(XA)
                JJ = Cell_J(YA)
                Resultant = FlowCell(JJ, JI, 3)
                DL = Math.Abs(XA2 - XA1)
                AREA = DL * Resultant / 2
                ' Mirrors the MaxX test, but flips the sign once a segment end comes within 0.1 of
                ' MinX.
                If XA2 <= (MinX + 0.1) And SH = 1 Or XA1 <= (MinX + 0.1) And SH = 1 Then SH = -1
                NPT = ElementInfo(I, 7)
                NODJ = JN(2, NPT)
                ReleasLoad(NV + 1, 1) = NODJ
                ReleasLoad(NV + 1, 3) += AREA * SH
                NPT = ElementInfo(I, 8)
                NODJ = JN(2, NPT)
                ReleasLoad(NV + 2, 1) = NODJ
                ReleasLoad(NV + 2, 3) += AREA * SH
                NV = NV + 1
            Else
                ' Exit Sub leaves the whole routine at the first non-type-10 row of the second
                ' run.
                Exit Sub
            End If
        Next I
    End Sub

    ''' <summary>
    ''' Gives nodes new numbers in the order they are met while sweeping vertical strips left to
    ''' right, and bottom to top within each strip. Efect maps each new number to its old number.
    ''' EFEC holds each element's connectivity in the new numbering and in the new element order.
    ''' </summary>
    Public Sub Renumber_Element()
        Dim NodeNum(400), k, n, j As Integer
        Dim line_pointer(400) As Single
        Dim measure1 As Double
        Dim FLAG As Boolean
        Dim Efect(), EFEC(,) As Integer
        Dim NODE(,) As Double
        Dim TEMP(3) As Integer
        Dim CenterLocaX(,) As Double
        Dim X1, Y1, X2, Y2 As Double
        Dim I, II, NI, NA, EA, NN, NODJ As Integer
        ReDim Efect(NPOIN), CenterLocaX(NELEM, 2), EFEC(NELEM, 6), NODE(NPOIN, 3)
        ' On any run-time error, control jumps to the end. If the error comes before the copy-back
        ' loops, COORD and LNODS keep their old contents.
        On Error GoTo 100
        For N = 1 To NELEM
            X1 = 0
            Y1 = 0
            For j = 1 To 3
                NODJ = LNODS(N, j)
                X1 += COORD(NODJ, 1)
                Y1 += COORD(NODJ, 2)
            Next j
            CenterLocaX(N, 1) = X1 / 3
            CenterLocaX(N, 2) = Y1 / 3
        Next N
        ' The strip width is the square root of the bounding-box area divided by AreaIndex. For
        ' example, a 100 by 50 box with AreaIndex 200 gives strips 5 wide.
        measure1 = (FXmax - FXmin) * (FYmax - FYmin) / AreaIndex

        measure1 = Math.Sqrt(measure1)
        X1 = FXmin
        K = 1
        J = 1
        Do While X1 < FXmax
            N = 1
            X2 = X1 + measure1
            For I = 0 To 100
                NodeNum(I) = 0
                line_pointer(I) = 0
            Next

            For I = 1 To NELEM
                ' Elements are put in a strip by the x of their centroid, computed from the first
                ' three node slots, in the half-open range [X1, X2).
                If CenterLocaX(I, 1) >= X1 And CenterLocaX(I, 1) < X2 Then
                    NodeNum(N) = I
                    line_pointer(N) = CenterLocaX(I, 2)
                    N = N + 1
                End If
            Next

            ' A bubble sort by centroid y, keeping NodeNum paired with line_pointer.
            For I = 1 To N - 1
                For II = 2 To N - 1
                    If line_pointer(II - 1) > line_pointer(II) Then
                        Y2 = line_pointer(II)
                        line_pointer(II) = line_pointer(II - 1)
                        line_pointer(II - 1) = Y2
                        NN = NodeNum(II)
                        NodeNum(II) = NodeNum(II - 1)
                        NodeNum(II - 1) = NN
                    End If
                Next
            Next


            ' J is the next unused new number. A node already in Efect reuses its number;
            ' otherwise it gets J. Slots are visited in the order 1, 2, 3, 4, 5, then 6.
            For I = 1 To N - 1
                NI = NodeNum(I)
                For II = 1 To 3
                    NA = LNODS(NI, II)
                    FLAG = True
                    For EA = 1 To J
                        If NA = Efect(EA) Then
                            EFEC(K, II) = EA
                            FLAG = False
                            Exit For
                        End If
                    Next
                    If FLAG = True Then
                        EFEC(K, II) = J
                        Efect(J) = NA
                        J = J + 1
                    End If
                Next

                ' This first lookup of slot 6 only records an existing number and assigns none.
                ' The assignment happens after slots 4 and 5.
                II = 6
                NA = LNODS(NI, II)
                FLAG = True
                For EA = 1 To J
                    If NA = Efect(EA) Then
                        EFEC(K, 4) = EA
                        FLAG = False
                        Exit For
                    End If
                Next
                ' Slot 4 and slot 5 numbers are written to columns 5 and 6, and slot 6 goes to
                ' column 4. For example, a first element with old nodes (10, 4, 7, 22, 23, 24)
                ' becomes (1, 2, 3, 6, 4, 5).
                For II = 4 To 5
                    NA = LNODS(NI, II)
                    FLAG = True
                    For EA = 1 To J
                        If NA = Efect(EA) Then
                            EFEC(K, II + 1) = EA
                            FLAG = False
                            Exit For
                        End If
                    Next
                    If FLAG = True Then
                        EFEC(K, II + 1) = J
                        Efect(J) = NA
                        J = J + 1
                    End If
                Next

                II = 6
                NA = LNODS(NI, II)
                FLAG = True
                For EA = 1 To J
                    If NA = Efect(EA) Then
                        EFEC(K, 4) = EA
                        FLAG = False
                        Exit For
                    End If
                Next
                If FLAG = True Then
                    EFEC(K, 4) = J
                    Efect(J) = NA
                    J = J + 1
                End If
                K = K + 1
            Next
            X1 = X2
        Loop

        ' Coordinates are gathered by new number through Efect into NODE, then copied back into
        ' COORD.
        For I = 1 To NPOIN
            K = Efect(I)
            NODE(I, 1) = COORD(K, 1)
            NODE(I, 2) = COORD(K, 2)
            NODE(I, 3) = COORD(K, 3)
        Next
        For I = 1 To NPOIN
            COORD(I, 1) = NODE(I, 1)
            COORD(I, 2) = NODE(I, 2)
            COORD(I, 3) = NODE(I, 3)
        Next
        ' Only columns 1 to 6 of LNODS are replaced; the other columns stay at their old row
        ' index.
        For I = 1 To NELEM
            For II = 1 To 6
                LNODS(I, II) = EFEC(I, II)
            Next II
        Next I
100:
    End Sub


    ''' <summary>
    ''' Finds the largest difference between any two node numbers in one element. For example, nodes
    ''' spanning 3 to 12 give MBAND 9, and with NDOFN 2 that gives BANDW 20.
    ''' </summary>
    Public Sub BandWidth()
        Dim MBAND As Integer
        Dim IELEM, NODE, NODJ, NBAND, POSNUM As Integer
        MBAND = -9999
        For IELEM = 1 To NELEM
            For NODE = 1 To 6
                For NODJ = NODE To 6
                    NBAND = System.Math.Abs(LNODS(IELEM, NODE) - LNODS(IELEM, NODJ))
                    If NBAND > MBAND Then
                        MBAND = NBAND
                        POSNUM = IELEM
                    End If
                Next NODJ
            Next NODE
        Next IELEM

        BANDW = (MBAND + 1) * NDOFN
    End Sub

    ''' <summary>
    ''' For each element, finds a line via VSMain.FindLineAbove2 and copies that line's column 5
    ''' value into LNODS column 0. The screen position of the centroid is stored in PanelpX and
    ''' PanelpY just before the lookup. NP holds the third corner node going in, and a value of 0
    ''' after the call is treated as not found.
    ''' </summary>
    Public Sub ElementMaterial()
        Dim IELEM, NODE, NP, yc, xc As Integer
        Dim LineCounter As Integer
        Dim Xcb, Ycb As Double
        NInact = 0
        For IELEM = 1 To NELEM
            Xcb = 0
            Ycb = 0
            For NODE = 1 To 3
                NP = LNODS(IELEM, NODE)
                Xcb = Xcb + COORD(NP, 1)
                Ycb = Ycb + COORD(NP, 2)
            Next
            PanelpX = ScreenX(Xcb / 3)
            PanelpY = ScreenY(Ycb / 3)
            ' GET VALUES FOR MATERIAL PROPERTIES
            VSMain.FindLineAbove2(NP, LineCounter)
            If NP = 0 Then
                MsgBox("Could not find material properties")
                ' Exits on the first failing element, so elements before it are already updated
                ' and NInact counts only those.
                Exit Sub
            ElseIf LineInfo(LineCounter, 5) = 0 Then
                MsgBox("Material properties have not been assigned")
                Exit Sub
            End If
            LNODS(IELEM, 0) = LineInfo(LineCounter, 5)
            ' UPDATE MATERIAL PROPERTIES
            If LineInfo(LineCounter, 0) = 30 Then
                If LNODS(IELEM, 7) = 0 Then
                    LNODS(IELEM, 7) = IStage
                    NInactEle(NInact) = IELEM
                    NInact = NInact + 1

                End If

            End If
            xc = Cell_I(Xcb / 3)
            yc = Cell_J(Ycb / 3)

            ' Column 8 flags elements whose centroid grid cell has a third-layer value below
            ' -0.02.
            If FlowCell(yc, xc, 2) < -0.02 Then
                LNODS(IELEM, 8) = 1
            Else
                LNODS(IELEM, 8) = 0
            End If
        Next
    End Sub


    ''' <summary>
    ''' Same lookup as ElementMaterial, but aimed at stage IStage+1, and NInactEle is filled from
    ''' index 1.
    ''' </summary>
    Public Sub ElementMaterial2()
        Dim IELEM, NODE, NP, yc, xc As Integer
        Dim LineCounter As Integer
        Dim Xcb, Ycb As Double
        NInact = 1
        For IELEM = 1 To NELEM
            Xcb = 0
            Ycb = 0
            For NODE = 1 To 3
                NP = LNODS(IELEM, NODE)
                Xcb = Xcb + COORD(NP, 1)
                Ycb = Ycb + COORD(NP, 2)
            Next
            PanelpX = ScreenX(Xcb / 3)
            PanelpY = ScreenY(Ycb / 3)
            ' GET VALUES FOR MATERIAL PROPERTIES
            VSMain.FindLineAbove2(NP, LineCounter)
            If NP = 0 Then
                MsgBox("Could not find material properties")
                Exit Sub
            ElseIf LineInfo(LineCounter, 5) = 0 Then
                MsgBox("Material properties have not been assigned")
                Exit Sub
            End If
            LNODS(IELEM, 0) = LineInfo(LineCounter, 5)
            ' UPDATE MATERIAL PROPERTIES
            If LineInfo(LineCounter, 0) = 1 And LNODS(IELEM, 7) > 0 Then
                LNODS(IELEM, 7) = -(IStage + 1)
            End If
            If LineInfo(LineCounter, 0) = 30 Then
                If LNODS(IELEM, 7) = 0 Then
                    LNODS(IELEM, 7) = IStage + 1
                    NInactEle(NInact) = IELEM
                    NInact = NInact + 1

                End If

            End If
            xc = Cell_I(Xcb / 3)
            yc = Cell_J(Ycb / 3)

            If FlowCell(yc, xc, 2) < -0.02 Then
                LNODS(IELEM, 8) = 1
            Else
                LNODS(IELEM, 8) = 0
            End If
        Next
    End Sub


    ''' <summary>
    ''' NEQNS is NPOIN times NDOFN. The ReDim clears IFPRE, FIXED, FIXED1, DISPL and REACT before
    ''' any flags are set.
    ''' </summary>
    Public Sub BoundaryConditions()
        ' This routine sets up the boundary conditions.
        '  IFPRE  - Array of prescribed degrees of freedom
        '  FIXED  - Array containing the prescribed boundary condition
        Dim FBound(NPOIN, 3), XLINE, YLINE, YN As Double
        Dim IDIR, NPV As Integer
        Dim I, II, J, NFBound As Integer
        NEQNS = NPOIN * NDOFN
        ReDim IFPRE(NEQNS), FIXED(NEQNS), FIXED1(NEQNS), DISPL(NEQNS), REACT(NEQNS)
        Tol = 0.001
        For I = 1 To NPOIN
            For II = 1 To 3
                FBound(I, II) = 0
            Next
        Next

        NFBound = 1


        ' Candidate nodes are those whose third COORD column equals 1.0. FBound column 0 keeps
        ' each one's node number.
        For I = 1 To NPOIN
            If COORD(I, 3) = 1.0 Then
                For II = 1 To 3
                    FBound(NFBound, II) = COORD(I, II)
                Next II
                FBound(NFBound, 0) = I
                NFBound = NFBound + 1
            End If
        Next

        For I = Control(1) To Control(11) - 1
            If LineInfo(I, 0) = 27 Then
                NPV = LineInfo(I, 6)
                ' A line with equal x ends gets direction 1, and one with equal y ends gets
                ' direction 2. If both ends match, the later test makes it 2; otherwise it is
                ' treated as inclined (direction 3).
                IDIR = 3
                If System.Math.Abs(LineInfo(I, 1) - LineInfo(I, 3)) < Tol Then IDIR = 1
                If System.Math.Abs(LineInfo(I, 2) - LineInfo(I, 4)) < Tol Then IDIR = 2
                Select Case IDIR
                    Case 1
                        XLINE = LineInfo(I, 1)
                        For J = 1 To NFBound - 1
                            ' Any candidate node with that x is matched, whatever its y. NPV 2
                            ' also fixes the second degree of freedom.
                            If System.Math.Abs(XLINE - FBound(J, 1)) < Tol Then
                                ' The first degree of freedom of node n is (n-1)*NDOFN+1. For
                                ' example, node 5 with NDOFN 2 gives 9 for the first and 10 for
                                ' the second.
                                NVFIX = (FBound(J, 0) - 1) * NDOFN + 1
                                IFPRE(NVFIX) = 1
                                FIXED(NVFIX) = 0.0
                                If NPV = 2 Then
                                    IFPRE(NVFIX + 1) = 1
                                    FIXED(NVFIX + 1) = 0.0
                                End If
                            End If
                        Next J
                    Case 2
                        YLINE = LineInfo(I, 2)
                        For J = 1 To NFBound - 1
                            If System.Math.Abs(YLINE - FBound(J, 2)) < Tol Then
                                NVFIX = (FBound(J, 0) - 1) * NDOFN + 2
                                IFPRE(NVFIX) = 1
                                FIXED(NVFIX) = 0.0
                                ' On a horizontal line, the second degree of freedom is always
                                ' fixed. The first is also fixed when NPV is 0 or 2.
                                If NPV = 0 Or NPV = 2 Then
                                    IFPRE(NVFIX - 1) = 1
                                    FIXED(NVFIX - 1) = 0.0
                                End If
                            End If
                        Next J
                    Case 3
                        For J = 1 To NFBound - 1
                            YN = (FBound(J, 2))
                            ' On an inclined line, a node matches when Interc9 for its y lies
                            ' within Tol of its x. Both degrees of freedom are then fixed.
                            If System.Math.Abs(Interc9(I, YN) - FBound(J, 1)) < Tol Then
                                NVFIX = (FBound(J, 0) - 1) * NDOFN + 1
                                IFPRE(NVFIX) = 1
                                FIXED(NVFIX) = 0.0
                                IFPRE(NVFIX + 1) = 1
                                FIXED(NVFIX + 1) = 0.0
                            End If
                        Next
                End Select
            End If
        Next

        ' FIXED1 receives a copy of the final prescribed values.
        For I = 1 To NEQNS
            FIXED1(I) = FIXED(I)
        Next
    End Sub

End Module
