' Builds pile elements from line records, turns stored stresses of released elements into
' equivalent nodal loads, flags inactive degrees of freedom, accumulates displacements and samples
' flow-cell values along a discharge line. The FEM2D_MAIN routines run whole analysis steps. Their
' order matters: they fill the load vector ELOAD, set prescribed displacements, assemble and solve
' with ASSEMB, GELIMBS and STREPS, and only then fold the result into TDISP through StoreDisplace.
' The tunnel step must run ElementsInsideTunnel before ReleaseEle_N_ReleasePoints, because that
' routine reads NInactEle and NInact. TunnelToSoil and ContractionCal then read VPoint, and
' TunnelToSoil2 or TunnelToSoil3 use what both produced.
Partial Module FEM2D

    ''' <summary>
    ''' Links mesh nodes lying on vertical lines of type 10 into two-node pile elements in LNODP.
    ''' NELEP keeps counting across all lines, so the elements of every line share one numbering.
    ''' </summary>
    Public Sub PILEELEM()
        Dim I, II, KK, k1, K, IELEM, JNODE, NED, J1, J2 As Integer
        ' equnum holds the node numbers collected for the current line from index 1 upward; it is
        ' reused for each line without clearing.
        Dim equnum(400) As Integer
        Dim XCORD, YCORD As Double
        Dim X1, X2, Y1, Y2 As Double

        ' ReDim drops earlier pile connectivity. Column 0 holds the material taken from
        ' LineInfo(I, 5), columns 1 and 2 the end nodes, and column 3 the source line index.
        ReDim LNODP(1000, 3)
        k1 = 0
        Tol = 0.01
        NELEP = 0
        ' k1 becomes the sum of Control(1..9), the first index of the tenth group. The loop runs
        ' from k1 to k1 + Control(10) inclusive; for example, sums of 5 and 2 visit records 5, 6
        ' and 7.
        For I = 1 To 9
            k1 = k1 + Control(I)
        Next
        NED = k1 + Control(10)
        For I = k1 To NED
            K = 1
            If LineInfo(I, 0) = 10 Then
                X1 = LineInfo(I, 1)
                Y1 = LineInfo(I, 3)
                X2 = LineInfo(I, 2)
                Y2 = LineInfo(I, 4)
                ' X2 ends as the larger of columns 2 and 4 and Y2 as the smaller. The filter below
                ' takes Y2 as the lower and X2 as the upper bound on a node's y. For example,
                ' values 3 and 10 give X2 = 10 and Y2 = 3, so nodes with y from 3 to 10 pass.
                If LineInfo(I, 2) > LineInfo(I, 4) Then
                    X2 = LineInfo(I, 2)
                    Y2 = LineInfo(I, 4)
                Else
                    X2 = LineInfo(I, 4)
                    Y2 = LineInfo(I, 2)
                End If
                For KK = 1 To NPOIN
                    XCORD = COORD(KK, 1)
                    YCORD = COORD(KK, 2)
                    If YCORD >= Y2 And YCORD <= X2 Then
                        ' A node must also sit within Tol (0.01) of X1 horizontally to be
                        ' collected.
                        If Math.Abs(XCORD - X1) < Tol Then
                            equnum(K) = KK
                            K = K + 1
                        End If
                    End If
                Next
                ' K was left one past the last stored slot, so after this step it is the number of
                ' nodes found.
                K = K - 1
                ' Nodes are ordered by x when X1 differs from Y1 and by y otherwise, using a
                ' bubble sort with K passes. With zero or one node the inner loop does not run.
                If X1 <> Y1 Then
                    For II = 1 To K
                        For KK = 2 To K
                            J1 = equnum(KK - 1)
                            J2 = equnum(KK)
                            If COORD(J1, 1) > COORD(J2, 1) Then
                                equnum(KK - 1) = J2
                                equnum(KK) = J1
                            End If
                        Next
                    Next
                Else
                    For II = 1 To K
                        For KK = 2 To K
                            J1 = equnum(KK - 1)
                            J2 = equnum(KK)
                            If COORD(J1, 2) > COORD(J2, 2) Then
                                equnum(KK - 1) = J2
                                equnum(KK) = J1
                            End If
                        Next
                    Next
                End If
                ' K sorted nodes yield K - 1 consecutive elements; with fewer than two nodes no
                ' element is made for the line.
                For JNODE = 1 To K - 1
                    IELEM = NELEP + 1
                    NELEP = IELEM
                    LNODP(IELEM, 1) = equnum(JNODE)
                    LNODP(IELEM, 2) = equnum(JNODE + 1)
                    LNODP(IELEM, 0) = CInt(LineInfo(I, 5))
                    LNODP(IELEM, 3) = I
                Next
            End If
        Next
    End Sub
    ''' <summary>
    ''' For each element listed in HElement, integrates B-transpose times the stored stress over the
    ''' triangle with a 7-point rule. The result is added to that element's row of ELOAD as
    ''' equivalent nodal forces.
    ''' </summary>
    Public Sub RELEAS()

        Dim ALD(3) As Double
        Dim DETJ, DVOL1, XCOD, YCOD, WGAUS As Double
        Dim K, IELEM, LPOIN, I, J, JGAUS, JNODE As Integer
        ' ReDim zeroes ELOAD, so only the elements handled in this call contribute.
        ReDim ELOAD(NELEM, NEVAB)
        For K = 1 To NHElement
            IELEM = HElement(K)
            For JNODE = 1 To NNODE
                LPOIN = LNODS(IELEM, JNODE)
                For J = 1 To 2
                    ELCOD(J, JNODE) = COORD(LPOIN, J)
                Next J
            Next JNODE
            NGAUS = 7
            For JGAUS = 1 To NGAUS
                ' TrigGaussRuleInfo fills POSGP with the point's two coordinates and its weight.
                Call TrigGaussRuleInfo(JGAUS)
                XCOD = POSGP(1)
                YCOD = POSGP(2)
                WGAUS = POSGP(3)
                Call SFR2(XCOD, YCOD, WGAUS)
                Call JACOB2(IELEM, DETJ, XCOD, YCOD, WGAUS)
                DVOL1 = DETJ * WEIGP * THICK * 0.5
                Call BMATPS()
                ' Stress components 2 to 4 of ASTRE at this Gauss point feed the product;
                ' component 1 is not used here.
                For J = 1 To 3
                    ALD(J) = ASTRE(IELEM, JGAUS, J + 1)
                Next J
                For I = 1 To NEVAB
                    For J = 1 To 3
                        ' Sums B^T·σ·dV over all seven points into the element's NEVAB load
                        ' entries.
                        ELOAD(IELEM, I) = ELOAD(IELEM, I) + BMATX(J, I) * ALD(J) * DVOL1
                    Next J
                Next I
            Next JGAUS
        Next K
    End Sub
    ''' <summary>
    ''' Same integration as RELEAS, but over the elements stored in NInactEle(1 .. NInact - 1) whose
    ''' stage marker LNODS(IELEM, 7) equals the next stage, IStage + 1.
    ''' </summary>
    Public Sub RELEAS2()
        Dim ALD(3) As Double
        Dim DETJ, DVOL1, XCOD, YCOD, WGAUS As Double
        Dim JNODE, K, IELEM, LPOIN, I, J, JGAUS As Integer
        ReDim ELOAD(NELEM, NEVAB)
        ' NInact is one past the last stored entry, because ElementsInsideTunnel stores first and
        ' increments afterwards.
        For K = 1 To NInact - 1
            IELEM = NInactEle(K)
            If LNODS(IELEM, 7) = IStage + 1 Then
                For JNODE = 1 To NNODE
                    LPOIN = LNODS(IELEM, JNODE)
                    For J = 1 To 2
                        ELCOD(J, JNODE) = COORD(LPOIN, J)
                    Next J
                Next JNODE
                NGAUS = 7
                For JGAUS = 1 To NGAUS
                    Call TrigGaussRuleInfo(JGAUS)
                    XCOD = POSGP(1)
                    YCOD = POSGP(2)
                    WGAUS = POSGP(3)
                    Call SFR2(XCOD, YCOD, WGAUS)
                    Call JACOB2(IELEM, DETJ, XCOD, YCOD, WGAUS)
                    DVOL1 = DETJ * WEIGP * THICK * 0.5
                    Call BMATPS()
                    For J = 1 To 3
                        ALD(J) = ASTRE(IELEM, JGAUS, J + 1)
                    Next J
                    For I = 1 To NEVAB
                        For J = 1 To 3
                            ELOAD(IELEM, I) = ELOAD(IELEM, I) + BMATX(J, I) * ALD(J) * DVOL1
                        Next J
                    Next I
                Next JGAUS
            End If
        Next K
    End Sub
    ''' <summary>
    ''' Folds the latest solution into TDISP, taken from ASDIS when NCRIT &gt; 0 and from ASLOD
    ''' otherwise. IReset replaces the totals; without it the totals are added to, so TDISP 0.02
    ''' plus ASLOD 0.005 gives 0.025 rather than 0.005.
    ''' </summary>
    Public Sub StoreDisplace(ByVal IReset As Boolean)
        Dim I As Integer

        For I = 1 To NEQNS
            ' Degrees of freedom still coded 1 by InactPoint are zeroed in the source array itself
            ' before being used.
            If InactivePoints(I) = 1 Then
                If NCRIT > 0 Then
                    ASDIS(I) = 0.0#
                Else
                    ASLOD(I) = 0.0#
                End If

            End If

            If IReset = True Then
                If NCRIT > 0 Then
                    TDISP(I) = ASDIS(I)
                Else
                    TDISP(I) = ASLOD(I)
                End If

            Else
                If NCRIT > 0 Then
                    TDISP(I) = TDISP(I) + ASDIS(I)
                Else
                    TDISP(I) = TDISP(I) + ASLOD(I)
                End If

            End If
        Next
    End Sub
    ''' <summary>
    ''' Codes each degree of freedom: 1 by default, 2 for nodes of boundary elements in LNODB, and 0
    ''' for nodes of elements whose LNODS(I, 7) is zero or negative. Node n owns DOFs 2n-1 and 2n,
    ''' so node 5 maps to 9 and 10.
    ''' </summary>
    Public Sub InactPoint()
        Dim I, J, KK, JNODE, IP As Integer
        ReDim InactivePoints(NEQNS)
        For I = 1 To NEQNS
            InactivePoints(I) = 1
        Next I
        If NELEB > 0 Then
            For KK = 1 To NELEB
                For J = 1 To 2
                    JNODE = LNODB(KK, J)
                    IP = JNODE * 2 - 1
                    InactivePoints(IP) = 2
                    InactivePoints(IP + 1) = 2
                Next J
            Next KK
        End If

        ' This loop runs after the LNODB loop, so code 0 overrides code 2 on shared nodes.
        For I = 1 To NELEM
            If LNODS(I, 7) <= 0 Then
                For J = 1 To NNODE
                    JNODE = LNODS(I, J)
                    IP = JNODE * 2 - 1
                    InactivePoints(IP) = 0
                    InactivePoints(IP + 1) = 0
                Next J
            End If
        Next I

    End Sub
    ''' <summary>
    ''' Samples FlowCell page IPage along DischargeLine in steps of dX_dY after mapping the
    ''' endpoints through PPX and PPY. Each sample lying in a cell flagged 1 in page 0 becomes a
    ''' grid row, and the list is then shown modally.
    ''' </summary>
    Public Sub FindValue(ByVal IPage As Integer)
        Dim COSX, COSY As Single
        Dim TPX1, TPY1, TPX2, TPY2 As Single
        Dim LENGTH As Single
        Dim ICX, JCY As Integer
        Dim X, Y As Single
        Dim i, NPoint As Integer

        TPX1 = DischargeLine.X1
        TPY1 = DischargeLine.Y1
        TPX2 = DischargeLine.X2
        TPY2 = DischargeLine.Y2


        TPX1 = PPX(TPX1)
        TPX2 = PPX(TPX2)
        TPY1 = PPY(TPY1)
        TPY2 = PPY(TPY2)

        LENGTH = Math.Sqrt((TPX2 - TPX1) ^ 2 + (TPY2 - TPY1) ^ 2)
        ' A zero-length line exits before any row is added or the dialog is shown.
        If LENGTH = 0 Then
            Exit Sub
        End If

        COSY = (TPY2 - TPY1) / LENGTH
        COSX = (TPX2 - TPX1) / LENGTH

        ' The Single quotient is rounded to an Integer, and the loop is inclusive. LENGTH 10 with
        ' dX_dY 2 gives samples at 0, 2, 4, 6, 8 and 10.
        NPoint = LENGTH / dX_dY
        For i = 0 To NPoint

            X = TPX1 + dX_dY * i * COSX
            Y = TPY1 + dX_dY * i * COSY
            ICX = Cell_I(X)
            JCY = Cell_J(Y)

            If FlowCell(JCY, ICX, 0) = 1 Then
                Dim value As Single
                value = FlowCell(JCY, ICX, IPage)
                frmList.DataGridView1.Rows.Add()
                ' Cells are written into the row at NewRowIndex - 1, the row just added while the
                ' grid keeps its trailing new-row entry. X and Y get two decimals and the value
                ' scientific notation.
                frmList.DataGridView1.Rows(frmList.DataGridView1.NewRowIndex - 1).Cells(0).Value = Format((X), "#.#0")
                frmList.DataGridView1.Rows(frmList.DataGridView1.NewRowIndex - 1).Cells(1).Value = Format((Y), "#.#0")
                frmList.DataGridView1.Rows(frmList.DataGridView1.NewRowIndex - 1).Cells(2).Value = Format((value), "Scientific")

            End If
        Next
        frmList.ShowDialog()
    End Sub

    ''' <summary>
    ''' Runs one construction stage. It sets up pore pressures, materials, mesh and wall contact,
    ''' then builds release loads from HElement stresses through RELEAS before solving.
    ''' </summary>
    Public Sub FEM2D_MAIN2()
        NCRIT = 0
        Call POREP()
        Call ElementMaterial()
        Call MeshDraw()
        Call ElementSearch()
        Call WalltoSoil()
        Call RELEAS()
        ' Stage(IStage - 1, 3) is read, so IStage must be at least 1. A change above 0.1 in column
        ' 3 redistributes load and rebuilds it through LOADPS with point and body loads cleared.
        If Math.Abs(Stage(IStage, 3) - Stage(IStage - 1, 3)) > 0.1 Then
            Call DistributeLoad(1)
            NLODP = 0
            NBODY = 0
            Call LOADPS()
        End If

        ' Displacements accumulate across stages only when IStage > 1 and StageON; otherwise TDISP
        ' is replaced.
        If IStage > 1 And StageON Then
            ResetOn = False
        Else
            ResetOn = True

        End If

        ' Assembly, solution and stress recovery must precede StoreDisplace, which reads the
        ' freshly solved ASDIS or ASLOD.
        Call ASSEMB()
        Call GELIMBS()
        Call STREPS()
        Call StoreDisplace(ResetOn)
        Call DEFORMDRAW(0)

    End Sub
    ''' <summary>
    ''' Runs the tunnel excavation step. ELOAD is cleared first because RELEAS refills it only when
    ''' LTunnel = 6.
    ''' </summary>
    Public Sub FEM2D_MAIN3()
        ReDim ELOAD(NELEM, NEVAB)
        NCRIT = 0
        ElementsInsideTunnel()
        ReleaseEle_N_ReleasePoints()
        MeshDraw()
        TunnelToSoil()
        ContractionCal()
        ' Method 1 prescribes tunnel-node displacements through the TunnelNode pairing; any other
        ' value matches nodes around a 48-point circle by nearest distance.
        If TunnelCalMethod = 1 Then

            TunnelToSoil2()
        Else
            TunnelToSoil3()

        End If

        ResetOn = True
        If LTunnel = 6 Then
            ElementSearch2()
            RELEAS()
        End If
        Call ASSEMB()
        Call GELIMBS()
        Call STREPS()
        Call StoreDisplace(ResetOn)
        Call DEFORMDRAW(0)
    End Sub

    Public Sub FEM2D_MAIN5()
        ' Any runtime error jumps to the end and skips the remaining steps, so FEM2DOn is set only
        ' after every call completes.
        On Error GoTo 100
        ReDim ELOAD(NELEM, NEVAB)
        NCRIT = 0
        Call POREP()
        Call ElementMaterial()
        Call MeshDraw()
        Call WalltoSoil()
        ResetOn = True
        Call ASSEMB()
        Call GELIMBS()
        Call STREPS()
        Call StoreDisplace(ResetOn)
        Call DEFORMDRAW(0)
        FEM2DOn = True

100:
    End Sub

    ''' <summary>
    ''' Finds the elements whose centroid lies between two type-10 lines. Each one is stored in
    ''' NInactEle from index 1 and stage-marked with LNODS(JELEM, 7) = 1.
    ''' </summary>
    Public Sub ElementsInsideTunnel()
        Dim x1, y1, x2, y2 As Double
        Dim XMIN, XMAX As Double
        Dim XCORD, YCORD As Double
        Dim EDepth As Double
        Dim I, JELEM, JNODE, NODE As Integer

        Dim DepthA, DepthB As Double
        Dim KK As Integer
        Dim ValueA, ValueB As Double

        ' XMIN starts low and keeps the largest of columns 1 and 3, while XMAX keeps the smallest.
        ' The filter below therefore uses XMAX as the lower and XMIN as the upper x bound; YPmax
        ' and YPmin come from columns 2 and 4.
        XMIN = -999999
        XMAX = 999999
        Dim YPmax As Double = -999999, YPmin As Double = 999999
        For I = 0 To Control(11) - 1
            If LineInfo(I, 0) = 10 Then
                x1 = LineInfo(I, 1)
                y1 = LineInfo(I, 3)
                x2 = LineInfo(I, 2)
                y2 = LineInfo(I, 4)

                If x1 > XMIN Then XMIN = x1
                If y1 > XMIN Then XMIN = y1
                If x1 < XMAX Then XMAX = x1
                If y1 < XMAX Then XMAX = y1

                If x2 > YPmax Then YPmax = x2
                If y2 > YPmax Then YPmax = y2
                If x2 < YPmin Then YPmin = x2
                If y2 < YPmin Then YPmin = y2
            End If
        Next
        NInact = 1
        For JELEM = 1 To NELEM
            XCORD = 0.0#
            YCORD = 0.0#
            DepthA = 0.0#
            DepthB = 0.0#
            ValueA = 0.0#
            ValueB = 0.0#
            KK = 0
            ' The centroid uses the first three nodes of the element.
            For JNODE = 1 To 3
                NODE = LNODS(JELEM, JNODE)
                XCORD = XCORD + COORD(NODE, 1)
                YCORD = YCORD + COORD(NODE, 2)
            Next JNODE
            XCORD = XCORD / 3
            YCORD = YCORD / 3
            ' Centroids outside the box widened by dX_dY on each side are skipped without testing
            ' the lines.
            If XCORD < XMAX - dX_dY Then Continue For
            If XCORD > XMIN + dX_dY Then Continue For
            If YCORD < YPmin - dX_dY Then Continue For
            If YCORD > YPmax + dX_dY Then Continue For


            For I = 0 To Control(11) - 1
                If LineInfo(I, 0) = 10 Then
                    y1 = LineInfo(I, 2)
                    y2 = LineInfo(I, 4)
                    ' And binds tighter than Or, so either direction of span in y qualifies.
                    If y1 <= YCORD And y2 >= YCORD Or y1 >= YCORD And y2 <= YCORD Then
                        EDepth = Interc9(I, YCORD)
                        ' Interc9 results above 99999 are passed over and do not count as a
                        ' crossing.
                        If EDepth > 99999 Then Continue For
                        KK = KK + 1
                        If KK = 1 Then
                            DepthA = XCORD - EDepth
                        Else
                            DepthB = XCORD - EDepth
                            Exit For
                        End If
                    End If
                End If
            Next
            ' The product is negative only when two crossings were found with the centroid between
            ' them. With fewer crossings DepthB stays 0 and the element is left unmarked; DepthA
            ' 1.5 with DepthB -2 gives -3, which marks it.
            If DepthA * DepthB < 0 Then
                NInactEle(NInact) = JELEM
                LNODS(JELEM, 7) = 1
                NInact = NInact + 1
            End If
        Next

    End Sub

    ''' <summary>
    ''' Collects in VPoint the nodes within Tol (0.001) of an endpoint of a type-10 line, pairing
    ''' columns 1–2 and 3–4. Exit For adds each node at most once.
    ''' </summary>
    Public Sub ReleaseEle_N_ReleasePoints()
        Dim I, K, JELEM As Integer
        Dim XCORD, YCORD As Double
        Dim IELEM, JNODE, NPOINT As Integer
        Dim X1, X2, Y1, Y2 As Double
        Dim TOLX1, TOLY1, TOLX2, TOLY2 As Double
        Tol = 0.001

        NVPoint = 0
        For NPOINT = 1 To NPOIN
            XCORD = COORD(NPOINT, 1)
            YCORD = COORD(NPOINT, 2)
            For I = 0 To Control(11)
                If LineInfo(I, 0) = 10 Then
                    X1 = LineInfo(I, 1)
                    Y1 = LineInfo(I, 2)
                    X2 = LineInfo(I, 3)
                    Y2 = LineInfo(I, 4)
                    TOLX1 = Math.Abs(XCORD - X1)
                    TOLX2 = Math.Abs(XCORD - X2)
                    TOLY1 = Math.Abs(YCORD - Y1)
                    TOLY2 = Math.Abs(YCORD - Y2)
                    If TOLX1 < Tol And TOLY1 < Tol Or TOLX2 < Tol And TOLY2 < Tol Then
                        NVPoint = NVPoint + 1
                        VPoint(NVPoint) = NPOINT
                        Exit For
                    End If
                End If
            Next
        Next NPOINT

        NVElement = 0
        ' VElement gains the inactive element once for each of its corners found in VPoint, so an
        ' element with two such corners appears twice.
        For JELEM = 1 To NInact - 1
            IELEM = NInactEle(JELEM)
            For JNODE = 1 To 3
                NPOINT = LNODS(IELEM, JNODE)
                For I = 1 To NVPoint
                    K = VPoint(I)
                    If NPOINT = K Then
                        NVElement = NVElement + 1
                        VElement(NVElement) = IELEM
                        Exit For
                    End If
                Next I
            Next JNODE

        Next JELEM

    End Sub

    ''' <summary>
    ''' Clears ContractionArray (101 by 3). When Contraction is nonzero, it stores for each
    ''' qualifying ElementInfo record the VPoint node at its start and a shift of -Contraction along
    ''' the record's unit direction.
    ''' </summary>
    Public Sub ContractionCal()


        Dim X1, Y1, L, SX1, SY1, AA, BB, COSX, COSY As Double
        Dim I, J, NS, NPOINT, JPoint As Integer
        Tol = 0.001

        For I = 0 To 100
            For J = 0 To 2
                ContractionArray(I, J) = 0.0F
            Next
        Next

        ' With zero contraction the array stays zeroed, and TunnelToSoil2 and TunnelToSoil3 skip
        ' the lookup.
        If Contraction = 0.0# Then Exit Sub
        NS = 0
        For I = 18 To NE
            If ElementInfo(I, 0) = 8 And ElementInfo(I, 5) = 1 Then
                X1 = ElementInfo(I, 1)
                SX1 = ElementInfo(I, 2)
                Y1 = ElementInfo(I, 3)
                SY1 = ElementInfo(I, 4)

                For JPoint = 1 To NVPoint
                    NPOINT = VPoint(JPoint)
                    AA = COORD(NPOINT, 1)
                    BB = COORD(NPOINT, 2)
                    If Math.Abs(X1 - AA) < Tol And Math.Abs(SX1 - BB) < Tol Then
                        ContractionArray(NS, 0) = NPOINT
                        ' Start (0, 0) and end (3, 4) with Contraction 0.01 give L = 5 and a
                        ' stored shift of (-0.006, -0.008).
                        L = Math.Sqrt((Y1 - X1) ^ 2 + (SY1 - SX1) ^ 2)
                        COSY = (SY1 - SX1) / L
                        COSX = (Y1 - X1) / L
                        ContractionArray(NS, 1) = -Contraction * COSX
                        ContractionArray(NS, 2) = -Contraction * COSY
                        NS = NS + 1
                        ' Only the first matching node is stored per record; the jump moves on to
                        ' the next record.
                        GoTo 101
                    End If
                Next

            End If
101:
        Next

    End Sub

    ''' <summary>
    ''' Sets TunnelNode(K) to the tunnel point whose X and Y coincide with the K-th VPoint node.
    ''' That keeps both arrays on the same index for TunnelToSoil2; unmatched slots stay 0.
    ''' </summary>
    Public Sub TunnelToSoil()
        Dim I, NP, K, K1 As Integer
        Dim X1, X2, Y1, Y2 As Double
        Tol = 0.001

        For I = 0 To 100
            TunnelNode(I) = 0
        Next

        ' Record 0 contributes its column-7 point; afterwards each type-10 record contributes its
        ' column-8 point.
        If ElementInfo(0, 0) = 10 Then
            NP = ElementInfo(0, 7)
            X1 = X(NP)
            Y1 = Y(NP)

            For K = 1 To NVPoint
                K1 = VPoint(K)
                X2 = COORD(K1, 1)
                Y2 = COORD(K1, 2)
                If Math.Abs(X1 - X2) < Tol And Math.Abs(Y1 - Y2) < Tol Then
                    TunnelNode(K) = NP
                    Exit For
                End If
            Next

        End If
        For I = 1 To NE
            If ElementInfo(I - 1, 0) = 10 Then
                NP = ElementInfo(I - 1, 8)
                X1 = X(NP)
                Y1 = Y(NP)
                For K = 1 To NVPoint
                    K1 = VPoint(K)
                    X2 = COORD(K1, 1)
                    Y2 = COORD(K1, 2)
                    If Math.Abs(X1 - X2) < Tol And Math.Abs(Y1 - Y2) < Tol Then
                        TunnelNode(K) = NP
                        Exit For
                    End If
                Next
            End If
        Next


    End Sub
    ''' <summary>
    ''' For each VPoint node, prescribes both degrees of freedom as the paired tunnel node's
    ''' displacement, read from NodeDisplacement row NJ * iCom plus that node, plus any contraction
    ''' shift.
    ''' </summary>
    Public Sub TunnelToSoil2()
        Dim I, IPoint, fbc, NPOINT2, NPOINT1, I1 As Integer
        Dim DX, DY, AX, AY As Double
        For IPoint = 1 To NVPoint
            NPOINT1 = TunnelNode(IPoint)
            DX = NodeDisplacement(NJ * iCom + NPOINT1, 0)
            DY = NodeDisplacement(NJ * iCom + NPOINT1, 1)
            NPOINT2 = VPoint(IPoint)
            AX = 0.0#
            AY = 0.0#
            If Contraction <> 0.0# Then
                ' Unused ContractionArray rows hold 0, which cannot equal a positive node number.
                For I = 0 To NVPoint
                    fbc = ContractionArray(I, 0)
                    If fbc = NPOINT2 Then
                        AX = ContractionArray(I, 1)
                        AY = ContractionArray(I, 2)
                        Exit For
                    End If
                Next
            End If


            ' With NDOFN = 2, node 7 maps to equations 13 and 14; IFPRE = 1 flags each as
            ' prescribed with the value in FIXED.
            I1 = NPOINT2 * NDOFN - 1
            IFPRE(I1) = 1
            FIXED(I1) = DX + AX
            I1 = NPOINT2 * NDOFN
            IFPRE(I1) = 1
            FIXED(I1) = DY + AY
        Next
    End Sub

    ''' <summary>
    ''' Walks 48 points at 7.5° steps (a full circle) of radius Addition(38) around CX, CY. Each
    ''' point's displacement is assigned to the nearest unused VPoint node.
    ''' </summary>
    Public Sub TunnelToSoil3()
        Dim I, IPoint, NP, IFind, NCheck, AC, AI As Integer
        Dim AX, AY As Double
        Dim X, Y, X1, Y1, BR As Double
        Dim DX, DY, DT, TotalLength, Length As Double

        DT = 0.1308996938995747 ' 7.5 degrees in radians
        BR = Addition(38)

        For I = 0 To 47
            X = CX + BR * Math.Cos(DT * I)
            Y = CY + BR * Math.Sin(DT * I)
            DX = NodeDisplacement(NJ * iCom + I + 1, 0)
            DY = NodeDisplacement(NJ * iCom + I + 1, 1)

            TotalLength = 9999999999.0#
            IFind = 0
            For IPoint = 1 To NVPoint
                NP = VPoint(IPoint)
                If NP > 0 Then
                    X1 = COORD(NP, 1)
                    Y1 = COORD(NP, 2)
                    ' Squared distance is enough to rank candidates and avoids a square root.
                    Length = (X1 - X) ^ 2 + (Y1 - Y) ^ 2
                    If Length < TotalLength Then
                        TotalLength = Length
                        IFind = IPoint
                    End If
                End If
            Next
            ' When every VPoint entry is already used, the circle point is skipped.
            If IFind = 0 Then Continue For
            NP = VPoint(IFind)
            ' Negating the entry removes the node from later searches, since only positive entries
            ' are considered.
            VPoint(IFind) = 0 - VPoint(IFind)

            AX = 0.0#
            AY = 0.0#
            If Contraction <> 0.0# Then
                For AC = 0 To NVPoint
                    AI = ContractionArray(AC, 0)
                    If AI = NP Then
                        AX = ContractionArray(AC, 1)
                        AY = ContractionArray(AC, 2)
                        Exit For
                    End If
                Next
            End If


            NCheck = NP * NDOFN - 1
            IFPRE(NCheck) = 1
            FIXED(NCheck) = DX + AX
            NCheck = NP * NDOFN
            IFPRE(NCheck) = 1
            FIXED(NCheck) = DY + AY

        Next
        ' Restores the signs so VPoint is unchanged for later callers.
        For IPoint = 0 To NVPoint
            If VPoint(IPoint) < 0 Then VPoint(IPoint) = 0 - VPoint(IPoint)
        Next
    End Sub
End Module
