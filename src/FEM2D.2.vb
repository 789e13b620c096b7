' Builds a two-dimensional finite-element model of six-node triangles from mesh files on disk,
' draws it, and turns the stresses of excavated elements into nodal loads on a wall or tunnel
' boundary. FEMInitial2 and FEMInitial3 set the element constants, read the element and node
' files, and only then size the global arrays from NELEM and NPOIN, so the readers must run before
' those ReDim statements. Module-level arrays carry data between routines: LNODS, COORD, PROPS,
' ASTRE, VPoint/HPoint and VElement/HElement. ElementSearch fills VElement, which SoiltoWall2 and
' SoiltoTunnel2 integrate over seven Gauss points per element to fill ReleasLoad.
Option Explicit On

Imports System.Math
Imports System.IO
Imports System
Imports Microsoft.VisualBasic
Partial Module FEM2D
    Public Sub FEMInitial2(ByVal IInedx As Integer, ByVal line1 As Integer, ByVal line2 As Integer)
        ' With Resume Next, a failing step such as a missing file is passed over and every later
        ' step runs on whatever state is left.
        On Error Resume Next
        Dim i, j As Integer
        FEM2DOn = True
        ICalculation = 0
        ' The combo index is zero-based, so FEMTYPE runs from 1; only FEMTYPE 3 gives four stress
        ' components, and the other branch gives three.
        FEMTYPE = VSMain.ToolStripComboBox3.SelectedIndex + 1
        ROOT3 = Sqrt(3.0!)
        TWOPI = 2 * PI
        ' DTOR is pi/180 and RTOD is 180/pi, for degree and radian conversion.
        DTOR = 0.01745329!
        RTOD = 57.29578!
        ' Control(3) is also the first bound of GeoReinf below, and Control(18) sets the number of
        ' PROPS rows.
        If Control(3) > 0 Then GeoReinfOn = True Else GeoReinfOn = False
        NMATS = Control(18)
        If FEMTYPE = 3 Then
            NNODE = 6
            NEVAB = 12
            NSTRE = 4
            NDOFN = 2
            NODEG = 3
            NDIME = 2
            NGAUS2 = 2
        Else
            NNODE = 6
            NEVAB = 12
            NSTRE = 3
            NDOFN = 2
            NODEG = 3
            NDIME = 2
            NGAUS2 = 2
        End If
        NBODY = 1
        IStage = 0
        ' The mesh must be on disk and read in before any counts below are derived, because NELEM
        ' and NPOIN are set only by ReadEleFile and ReadNodeFile.
        POREP()
        PolyWriter(IInedx, line1, line2)
        ReadEleFile()
        ReadNodeFile()
        Renumber_Element()
        ' For example, NPOIN = 100 gives NEQNS = 200, and NEVAB is recomputed as 2 * 6 = 12.
        NEQNS = NPOIN * NDIME
        NEVAB = NDOFN * NNODE
        NSTR1 = NSTRE + 1
        If FEMTYPE = 3 Then NSTR1 = NSTRE
        ' The seven-point triangle rule sets NTOTG: 50 elements give 350 Gauss-point columns in
        ' STRSGEP.
        NGAUS = 7
        NTOTV = NPOIN * NDOFN
        NTOTG = NELEM * NGAUS
        ReDim ASDIS(NEQNS), TREAC(NVFIX), TDISP(NEQNS), REACT(NEQNS)
        ReDim Stifffactor(NELEM)
        ReDim STRSGEP(NSTR1, NTOTG), TLOAD(NELEM, NEVAB), SESTI(NELEM, 78)
        ' PROPS gets 18 columns here but 8 in FEMInitial3; VSTRE is sized only on this path.
        ReDim PROPS(Control(18), 18), ASTRE(NELEM, 7, 11), VSTRE(NELEM, 7, 1), ELOAD(NELEM, NEVAB)
        ReDim GeoReinf(Control(3), 1000)
        ReDim DMATX(NSTRE, NSTRE), CARTD(2, NNODE), DBMAT(NSTRE, NEVAB)
        ReDim BMATX(NSTRE, NEVAB)
        If PileOn = True Then
            If Control(10) > 0 Then PILEELEM()
        End If
        If Control(9) > 0 Then NAILELEM()
        ' VSMComboBox5 is True only while the selected item's text gets "-MESH" appended, and is
        ' cleared right after.
        If VSMain.ToolStripComboBox5.SelectedIndex >= 0 Then
            VSMComboBox5 = True
            VSMain.ToolStripComboBox5.Items(VSMain.ToolStripComboBox5.SelectedIndex) += "-MESH"
        End If
        VSMComboBox5 = False

        MeshDraw()
        BandWidth()
        MaterialSetup()
        BoundaryConditions()
        ' Every element index from 0 to NELEM starts with a stiffness factor of 1.
        For i = 0 To NELEM
            Stifffactor(i) = 1
        Next
        VSMain.ToolStripComboBox1.Enabled = False
        VSMain.ToolStripButton9.Enabled = False
    End Sub
    ''' <summary>
    ''' Unlike FEMInitial2, this always uses FEMTYPE 1 with reinforcement off and skips pile and
    ''' nail elements. It also runs ElementMaterial, InactPoint, DistributeLoad(0) and PointLoad
    ''' after the arrays are sized.
    ''' </summary>
    Public Sub FEMInitial3(ByVal IInedx As Integer, ByVal line1 As Integer, ByVal line2 As Integer)
        On Error Resume Next
        Dim i, j As Integer
        FEM2DOn = True
        GeoReinfOn = False
        NNODE = 6
        NEVAB = 12
        NSTRE = 3
        NDOFN = 2
        NODEG = 3
        NDIME = 2
        NGAUS2 = 2
        FEMTYPE = 1
        NBODY = 1
        POREP()
        PolyWriter(IInedx, line1, line2)
        ReadEleFile()
        ReadNodeFile()
        Renumber_Element()
        NEQNS = NPOIN * NDIME
        NEVAB = NDOFN * NNODE
        NSTR1 = NSTRE + 1
        ' FEMTYPE is always 1 here, so NSTR1 is always 4.
        If FEMTYPE = 3 Then NSTR1 = NSTRE
        NGAUS = 7
        NTOTV = NPOIN * NDOFN
        NTOTG = NELEM * NGAUS
        ReDim ASDIS(NEQNS), TREAC(NVFIX), TDISP(NEQNS), REACT(NEQNS)
        ReDim Stifffactor(NELEM)
        ReDim STRSGEP(NSTR1, NTOTG), TLOAD(NELEM, NEVAB), SESTI(NELEM, 78)
        ReDim PROPS(Control(18), 8), ASTRE(NELEM, 7, 11), ELOAD(NELEM, NEVAB)
        ReDim DMATX(NSTRE, NSTRE), CARTD(2, NNODE), DBMAT(NSTRE, NEVAB)
        ReDim BMATX(NSTRE, NEVAB)
        ElementMaterial()
        InactPoint()
        MeshDraw()
        BandWidth()
        MaterialSetup()
        BoundaryConditions()
        DistributeLoad(0)
        PointLoad()
        For i = 0 To NELEM
            Stifffactor(i) = 1
        Next
        VSMain.ToolStripComboBox1.Enabled = False
        VSMain.ToolStripButton9.Enabled = False
    End Sub
    ''' <summary>
    ''' Copies each soil row i into PROPS row i + 1, so PROPS is 1-based by material. Column 3 is
    ''' fixed at 1 and is read later as THICK in the wall and tunnel load routines.
    ''' </summary>
    Public Sub MaterialSetup()
        Dim i As Integer
        For i = 0 To Control(18) - 1
            PROPS(i + 1, 1) = SoilProp(i, 13)
            PROPS(i + 1, 2) = SoilProp(i, 14)
            PROPS(i + 1, 3) = 1.0!
            PROPS(i + 1, 4) = SoilProp(i, 0)
            PROPS(i + 1, 5) = SoilProp(i, 2)
            PROPS(i + 1, 6) = SoilProp(i, 16)
            PROPS(i + 1, 7) = SoilProp(i, 3)
            PROPS(i + 1, 8) = SoilProp(i, 1)
        Next
    End Sub
    ''' <summary>
    ''' The header's first token is the element count, and each following line gives the six node
    ''' numbers in tokens 1 to 6; only LNODS columns 1 to 6 are filled here. Any error jumps to L0
    ''' and keeps whatever was read so far.
    ''' </summary>
    Public Sub ReadEleFile()
        On Error GoTo L0
        Dim testline, strNode As String
        Dim TNODE, EL As Integer
        Dim myreader As StreamReader = New StreamReader("section.1.ele")
        Dim nodeFile As StreamWriter
        testline = myreader.ReadLine
        Call Get_Text2(testline, 3)
        NELEM = (Val(CString(0)))
        ReDim LNODS(NELEM, 8)
        EL = NELEM
        ' Assigning EL / 2 to an Integer rounds half to even, so 7 elements give 4 and 5 give 2;
        ' this sizes HElement and VElement.
        TNODE = EL / 2
        ReDim NInactEle(EL), HElement(TNODE), VElement(TNODE)
        Array.Clear(LNODS, NELEM, 7)
        For EL = 1 To NELEM
            testline = myreader.ReadLine
            Call Get_Text2(testline, 7)
            For TNODE = 1 To 6
                LNODS(EL, TNODE) = (Val(CString(TNODE)))
            Next
        Next
        myreader.Close()
L0:
    End Sub
    ''' <summary>
    ''' The header gives NPOIN in token 0 and NODEG in token 3, replacing the NODEG set earlier.
    ''' Each node line gives x and y in tokens 1 and 2, and token 4 goes to COORD column 3.
    ''' </summary>
    Public Sub ReadNodeFile()
        On Error GoTo L0
        Dim TNODE, J, EL As Integer
        Dim strNode, testline As String
        Dim myreader As StreamReader = New StreamReader("section.1.node")
        Dim nodeFile As StreamWriter
        Dim Z, CORD As Double
        ' Coordinates are divided by MeshScale, so MeshScale 100 turns a file value of 2500 into
        ' 25.
        CORD = 1 / MeshScale
        testline = myreader.ReadLine
        Call Get_Text2(testline, 4)
        NPOIN = (Val(CString(0)))
        NODEG = Val(CString(3))
        ReDim COORD(NPOIN, 3), DEFRM(NPOIN, 2)
        Array.Clear(COORD, NPOIN, 2)
        For TNODE = 1 To NPOIN
            testline = myreader.ReadLine
            Call Get_Text2(testline, 5)
            For J = 1 To 2
                COORD(TNODE, J) = Val(CString(J)) * CORD
            Next
            COORD(TNODE, 3) = Val(CString(4))
        Next
        myreader.Close()
L0:
    End Sub
    ''' <summary>
    ''' The edge count is on the second line, and each edge line gives its two end points in tokens
    ''' 1 and 2, stored zero-based in EdgeEndPoint.
    ''' </summary>
    Public Sub ReadPolyFile()
        On Error GoTo L0
        Dim TNODE, J As Integer
        Dim strNode, testline As String
        Dim Z, CORD As Double
        Dim myreader As StreamReader = New StreamReader("section.1.poly")
        testline = myreader.ReadLine()
        testline = myreader.ReadLine()
        Call Get_Text2(testline, 2)
        NEDGE = (Val(CString(0)))
        ReDim EdgeEndPoint(NEDGE - 1, 1)
        For TNODE = 0 To NEDGE - 1
            testline = myreader.ReadLine
            Call Get_Text2(testline, 4)
            For J = 0 To 1
                EdgeEndPoint(TNODE, J) = Val(CString(J + 1))
            Next
        Next
        myreader.Close()
L0:
    End Sub
    ''' <summary>
    ''' Draws only elements whose LNODS column 7 is not positive, and only their corner edges 1-2,
    ''' 2-3 and 3-1; midside nodes 4 to 6 are not drawn. Pen, font and brush are disposed and
    ''' rebuilt on each call.
    ''' </summary>
    Public Sub MeshDraw()
        Dim NEL, I1, I2, J1, J2, K, K1 As Integer
        Dim X1, Y1, X2, Y2 As Single
        Dim graphicsImage As Graphics = Graphics.FromImage(Thmb)
        graphicsImage.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        graphicsImage.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        PenThick = 1
        PenColor = Color.Red
        If Pen_One IsNot Nothing Then Pen_One.Dispose()
        If chosen_font IsNot Nothing Then chosen_font.Dispose()
        If solid_brush IsNot Nothing Then solid_brush.Dispose()
        Pen_One = New Pen(PenColor, Convert.ToSingle(PenThick))
        chosen_font = New Font("Arial", 3 * 2.0, FontStyle.Regular)
        solid_brush = New SolidBrush(Color.Black)
        string_format = New StringFormat
        For NEL = 1 To NELEM
            If LNODS(NEL, 7) > 0 Then
            Else
                For J1 = 1 To 3
                    I1 = LNODS(NEL, J1)
                    X1 = COORD(I1, 1)
                    Y1 = COORD(I1, 2)
                    If J1 = 3 Then K = 1 Else K = J1 + 1
                    I2 = LNODS(NEL, K)
                    X2 = COORD(I2, 1)
                    Y2 = COORD(I2, 2)
                    X1 = ScreenX(X1)
                    Y1 = ScreenY(Y1)
                    X2 = ScreenX(X2)
                    Y2 = ScreenY(Y2)
                    graphicsImage.DrawLine(Pen_One, X1, Y1, X2, Y2)
                Next
            End If
        Next
        graphicsImage.Dispose()
        ' When ImageTraceOn is set, the lines stay in Thmb and the panel is not updated.
        If ImageTraceOn = True Then Exit Sub
        VSMain.PanelP.Image = Thmb
        VSMain.PanelP.Refresh()
    End Sub
    ''' <summary>
    ''' Only the first two thirds of the node numbers are scanned (NPOIN 300 gives 200). VPoint
    ''' collects nodes on the vertical line x = WX at or above the current stage level. HPoint
    ''' collects nodes on the stage level with x up to WX + Tol.
    ''' </summary>
    Public Sub ElementSearch()
        Dim I1, I2, K, J1, L, N, N1 As Integer
        Dim Tempnode As Integer
        Dim Xc, Yc As Single
        Tol = 0.1!
        L = 0
        N1 = 0
        N = 0
        For I1 = 1 To NPOIN * 2 / 3
            If COORD(I1, 2) >= Stage(IStage, 0) - Tol Then
                If System.Math.Abs(COORD(I1, 1) - WX) < 0.01 Then
                    VPoint(L) = I1
                    L = L + 1
                End If
            End If
            If COORD(I1, 1) <= WX + Tol Then
                If System.Math.Abs(COORD(I1, 2) - Stage(IStage, 0)) < Tol Then
                    HPoint(N1) = I1
                    N1 = N1 + 1
                End If
            End If
        Next I1
        ' Each inactive element that has any node in VPoint is appended once to VElement, starting
        ' at index 1; the GoTo stops at the first match.
        NVElement = 0
        For K = 0 To NInact - 1
            J1 = NInactEle(K)
            For I1 = 0 To L - 1
                Tempnode = VPoint(I1)
                For I2 = 1 To 6
                    If LNODS(J1, I2) = Tempnode Then
                        NVElement = NVElement + 1
                        VElement(NVElement) = J1
                        GoTo 10
                    End If
                Next I2
            Next I1
10:     Next K
        ' The same search against HPoint fills HElement, again once per element.
        NHElement = 0
        For K = 0 To NInact - 1
            J1 = NInactEle(K)
            For I1 = 0 To N1 - 1
                Tempnode = HPoint(I1)
                For I2 = 1 To 6
                    If LNODS(J1, I2) = Tempnode Then
                        NHElement = NHElement + 1
                        HElement(NHElement) = J1
                        GoTo 20
                    End If
                Next I2
            Next I1
20:     Next K
    End Sub
    Public Sub ElementSearch2()
        Dim I1, I2, K, J1, L, N As Integer
        Dim Tempnode As Integer
        Dim Xc, Yc As Single, X1, X2 As Double
        Tol = 0.1!
        L = 0
        N = 0
        ' The x band is mirrored about CX: CX = 10 and X_11 = 15 give nodes from x = 5 to 15 that
        ' lie within Tol of Y_11.
        X1 = 2 * CX - X_11
        X2 = X_11
        For I1 = 1 To NPOIN
            If COORD(I1, 1) >= X1 And COORD(I1, 1) <= X2 Then
                If Math.Abs(COORD(I1, 2) - Y_11) < Tol Then
                    HPoint(N) = I1
                    N = N + 1
                End If
            End If
        Next I1
        NHElement = 0
        ' K starts at 1, so NInactEle(0) is not searched here.
        For K = 1 To NInact - 1
            J1 = NInactEle(K)
            For I1 = 0 To N - 1
                Tempnode = HPoint(I1)
                For I2 = 1 To 6
                    If LNODS(J1, I2) = Tempnode Then
                        NHElement = NHElement + 1
                        HElement(NHElement) = J1
                        GoTo 20
                    End If
                Next I2
            Next I1
20:     Next K
    End Sub
    ''' <summary>
    ''' Prescribes the x displacement of each wall node at or above depth SRWYU, using InternalData
    ''' column 44 interpolated between the two rows whose column 0 brackets the node height.
    ''' </summary>
    Public Sub WalltoSoil()
        Dim Tempnode, L, I1, K, I2, K1 As Integer
        Dim SRWYU, SRW, SRW1, SRW2, SRM, SRY As Single
        Dim Xc, Yc As Single
        Tol = 0.1!
        WX = WallLine(0, 1)
        L = 0
        SRWYU = InternalData(mRow, 0)
        For I1 = 1 To NPOIN * 2 / 3
            If COORD(I1, 2) >= SRWYU - Tol Then
                If System.Math.Abs(COORD(I1, 1) - WX) < Tol Then
                    VPoint(L) = I1
                    L = L + 1
                End If
            End If
        Next I1
        For I1 = 0 To L - 1
            Tempnode = VPoint(I1)
            SRY = COORD(Tempnode, 2)
            For K = 0 To mRow
                If InternalData(K, 0) >= SRY And InternalData(K + 1, 0) <= SRY Then
                    ' SRM is the fraction of InterDepth below row K. With row values 10 and 9,
                    ' InterDepth 1 and SRY 9.4, SRM is 0.6; then SRW1 0.02 and SRW2 0.01 give
                    ' 0.014.
                    SRM = (InternalData(K, 0) - SRY) / InterDepth
                    SRW1 = InternalData(K, 44)
                    SRW2 = InternalData(K + 1, 44)
                    SRW = SRW1 - SRM * (SRW1 - SRW2)
                    ' NVFIX is reused as the x degree-of-freedom number of the node, 2n - 1 for
                    ' node n.
                    NVFIX = Tempnode * NDOFN - 1
                    IFPRE(NVFIX) = 1
                    FIXED(NVFIX) = SRW
                    GoTo 25
                End If
            Next K
25:     Next I1
    End Sub
    ''' <summary>
    ''' Gathers wall nodes as ElementSearch does, then handles only VElement entries whose LNODS
    ''' column 7 equals the current stage.
    ''' </summary>
    Public Sub SoiltoWall2()
        Dim ATEMP(3), SRW, SRW1, DD11(3), SRM, SRY, SRY1, SRY2, DistXX As Double
        Dim Xc, Yc As Double
        Dim X1, X2, Y1, Y2, Dist, Delta As Double
        Dim PHI, DVOL As Double
        Dim I1, K, I2, I3, I4, K3, I5, K1, I6 As Integer
        Dim Tempnode, EmNode, Neg, IC, J, N1, M1, N3, L As Integer
        ReDim DD11(12)
        Tol = 0.1!
        L = 0
        For I1 = 1 To NPOIN * 2 / 3
            If COORD(I1, 2) >= Stage(IStage, 0) - Tol Then
                If System.Math.Abs(COORD(I1, 1) - WX) < 0.01 Then
                    VPoint(L) = I1
                    L = L + 1
                End If
            End If
        Next I1
        ReDim ReleasLoad(3 * (L - 1), 3)
        NRElEAS = 0
        For I1 = 1 To NVElement
            M1 = VElement(I1)
            If LNODS(M1, 7) <> IStage Then GoTo 160
            ' DD11 is 1-based, with x at 2n - 1 and y at 2n for local node n; node 3 uses entries
            ' 5 and 6.
            For I2 = 1 To 12
                DD11(I2) = 0
            Next I2
            For I2 = 1 To NNODE
                N3 = LNODS(M1, I2)
                For I3 = 1 To 2
                    ELCOD(I3, I2) = COORD(N3, I3)
                Next I3
            Next I2
            N1 = LNODS(M1, 0)
            THICK = PROPS(N1, 3)
            NGAUS = 7
            For I4 = 1 To NGAUS
                Call TrigGaussRuleInfo(I4)
                Call SFR2(POSGP(1), POSGP(2), POSGP(3))
                Call JACOB2(M1, PHI, POSGP(1), POSGP(2), POSGP(3))
                DVOL = PHI * WEIGP * THICK / 2
                Call BMATPS()
                ' Columns 2 to 4 of ASTRE are the three stress components at this Gauss point.
                ' DD11 sums B transpose times stress, weighted by DVOL, over the seven points.
                For I6 = 1 To 3
                    ATEMP(I6) = ASTRE(M1, I4, I6 + 1)
                Next I6
                For I2 = 1 To NEVAB
                    For I6 = 1 To 3
                        DD11(I2) = DD11(I2) + BMATX(I6, I2) * ATEMP(I6) * DVOL
                    Next I6
                Next I2
            Next I4
            ' Each element node found on the wall adds one row with its coordinates and x and y
            ' forces, so a node shared by two wall elements gets two rows rather than a sum.
            For I2 = 1 To NNODE
                Neg = LNODS(M1, I2)
                For I6 = 0 To L - 1
                    If Neg = VPoint(I6) Then
                        ReleasLoad(NRElEAS, 0) = COORD(Neg, 1)
                        ReleasLoad(NRElEAS, 1) = COORD(Neg, 2)
                        ReleasLoad(NRElEAS, 2) = DD11(I2 * 2 - 1)
                        ReleasLoad(NRElEAS, 3) = DD11(I2 * 2)
                        NRElEAS = NRElEAS + 1
                        GoTo 560
                    End If
                Next I6
560:        Next I2
160:    Next I1
    End Sub
    ''' <summary>
    ''' Fills flow cells, then walks ElementInfo rows between the previous and current stage depths.
    ''' For example, top depth 20, stages 18 and 15, and InterDepth 0.5 give rows 4 to 10. The
    ''' Integer assignments round, and IStage must be at least 1.
    ''' </summary>
    Public Sub SoiltoWall()

        ReDim ReleasLoad(120, 3)
        Dim NumCells As Integer
        NET = 45
        FillCell1(1)
        FillCell2(3)
        Smoother(3, 3)
        Dim X1, Y1, X2, Y2, Xc, Yc As Double
        Dim Dist, Factor, Wvalue As Double
        Dim HH1, HH2, HH3, I, K, K1 As Integer
        HH1 = ((InternalData(0, 0) - Stage(IStage - 1, 0)) / InterDepth)
        HH2 = ((InternalData(0, 0) - Stage(IStage, 0)) / InterDepth)
        For I = HH1 To HH2
            ' The walk stops at the first row whose type is not 10; NVPoint is then that row, or
            ' HH2 + 1 if every row matched.
            If ElementInfo(I, 0) = 10 Then
                X1 = ElementInfo(I, 1)
                Y1 = ElementInfo(I, 3)
                X2 = ElementInfo(I, 2)
                Y2 = ElementInfo(I, 4)
                ' Xc averages columns 1 and 3 and Yc averages columns 2 and 4 of ElementInfo. The
                ' segment length comes from columns 2 and 4, and half of length times cell value
                ' goes to each end.
                Xc = (X1 + Y1) / 2
                Yc = (X2 + Y2) / 2
                HH3 = Cell_I(Xc)
                K = Cell_J(Yc)
                Wvalue = FlowCell(K, HH3, 3)
                Dist = Abs(Y2 - X2)
                Factor = (Dist * Wvalue / 2)
                K1 = ElementInfo(I, 7)
                HH3 = JN(1, K1)
                ' Rows I + 1 and I + 2 get the JN numbers of the segment's two ends, and Factor
                ' accumulates in column 2, so neighbouring segments add into a shared row.
                ReleasLoad(I + 1, 0) = HH3
                ReleasLoad(I + 1, 2) = ReleasLoad(I + 1, 2) + Factor
                K1 = ElementInfo(I, 8)
                HH3 = JN(1, K1)
                ReleasLoad(I + 2, 0) = HH3
                ReleasLoad(I + 2, 2) = ReleasLoad(I + 2, 2) + Factor
            Else
                GoTo 234
            End If
        Next
234:    NVPoint = I
    End Sub
    ''' <summary>
    ''' Integrates the stress of every VElement into nodal forces, as SoiltoWall2 does. The forces
    ''' along the element edge lying on VPoint nodes then go into ReleasLoad rows indexed by
    ''' position in VPoint.
    ''' </summary>
    Public Sub SoiltoTunnel2()
        Dim ATEMP(3), SRW, SRW1, DD11(3), SRM, SRY, SRY1, SRY2, DistXX As Double
        Dim Xc, Yc As Double
        Dim X1, X2, Y1, Y2, Dist, Delta As Double
        Dim PHI, DVOL As Double
        Dim I1, K, I2, I3, I4, K3, I5, K1, I6 As Integer
        Dim Tempnode, EmNode, Neg, IC, J, N1, VNodeT(2), M1, NP1, NP2, VNode1T(1), N3, L As Integer
        Dim XV, YV, UX, UY, PHIX(3) As Double
        Dim IndexV() As Integer = New Integer(2) {}
        Dim LNODM, XS1, YS1, XS2, YS2, XS3, YS3 As Double
        Dim SAlpha As Double
        ReDim DD11(12)
        Tol = 0.1!
        L = 0
        ReDim ReleasLoad(NVPoint, 3)
        NRElEAS = 0
        For I1 = 1 To NVElement
            M1 = VElement(I1)
            For I2 = 1 To 12
                DD11(I2) = 0
            Next I2
            For I2 = 1 To NNODE
                N3 = LNODS(M1, I2)
                For I3 = 1 To 2
                    ELCOD(I3, I2) = COORD(N3, I3)
                Next I3
            Next I2
            N1 = LNODS(M1, 0)
            THICK = PROPS(N1, 3)
            NGAUS = 7
            For I4 = 1 To NGAUS
                Call TrigGaussRuleInfo(I4)
                Call SFR2(POSGP(1), POSGP(2), POSGP(3))
                Call JACOB2(M1, PHI, POSGP(1), POSGP(2), POSGP(3))
                DVOL = PHI * WEIGP * THICK / 2
                Call BMATPS()
                For I6 = 1 To 3
                    ATEMP(I6) = ASTRE(M1, I4, I6 + 1)
                Next I6
                For I2 = 1 To NEVAB
                    For I6 = 1 To 3
                        DD11(I2) = DD11(I2) + BMATX(I6, I2) * ATEMP(I6) * DVOL
                    Next I6
                Next I2
            Next I4
            ' I2 rises, so VNodeT(0) is below VNodeT(1); elements with fewer than two nodes on
            ' VPoint are skipped.
            NP1 = 0
            For I2 = 1 To NNODE
                Neg = LNODS(M1, I2)
                For I6 = 1 To NVPoint
                    If Neg = VPoint(I6) Then
                        VNodeT(NP1) = I2
                        VNode1T(NP1) = I6
                        NP1 = NP1 + 1
                        If NP1 = 2 Then GoTo 570
                        Exit For
                    End If
                Next I6
560:        Next I2
570:
            If NP1 < 2 Then Continue For
            ' For a corner pair, VNodeT(2) becomes the midside node of that edge: 1-2 gives 4, 2-3
            ' gives 5, and 1-3 gives 6.
            If VNodeT(0) = 1 And VNodeT(1) = 2 Then VNodeT(2) = 4
            If VNodeT(0) = 2 And VNodeT(1) = 3 Then VNodeT(2) = 5
            If VNodeT(0) = 1 And VNodeT(1) = 3 Then VNodeT(2) = 6
            XS1 = DD11(VNodeT(0) * 2 - 1)
            XS2 = DD11(VNodeT(1) * 2 - 1)
            XS3 = DD11(VNodeT(2) * 2 - 1)
            YS1 = DD11(VNodeT(0) * 2)
            YS2 = DD11(VNodeT(1) * 2)
            YS3 = DD11(VNodeT(2) * 2)
            ' Half the edge's summed force goes to each corner node: x forces 2, 3 and 5 give XV =
            ' 5 at each end.
            XV = (XS1 + XS2 + XS3) / 2
            YV = (YS1 + YS2 + YS3) / 2
            For I2 = 0 To 1
                J = TunnelNode(VNode1T(I2))
                NP1 = JN(1, J)
                NP2 = JN(2, J)
                ' Columns 0 and 1 hold JN(1) and JN(2) of the matching tunnel node. The forces add
                ' up over every element sharing that node.
                ReleasLoad(VNode1T(I2), 0) = NP1
                ReleasLoad(VNode1T(I2), 1) = NP2
                ReleasLoad(VNode1T(I2), 2) = ReleasLoad(VNode1T(I2), 2) + XV
                ReleasLoad(VNode1T(I2), 3) = ReleasLoad(VNode1T(I2), 3) + YV
            Next I2
        Next I1

    End Sub

End Module
