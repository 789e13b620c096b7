' Forms per-element stiffness and load vectors for the triangular elements, assembles them into
' banded global storage and solves for displacement increments and reactions. Call STIFAX first to
' fill SESTI. READESTIF unpacks one element from SESTI into ESTIF for ASSEMB, which also adds
' line, beam and geogrid stiffness. LOADPS writes the element loads into ELOAD, which ASSEMB sums
' into ASLOD. GELIMBS then reduces ASTIF and ASLOD in place, and the displacements it returns in
' ASLOD feed ASDIS and the reactions feed TLOAD.
Imports System.Math
Partial Module FEM2D
    'Variables related to Distributed Forces
    'Variables related to Element Information
    'Variables for Force Calc
    ''' <summary>
    ''' Builds each element stiffness with a 3-point triangle rule and packs its upper triangle row
    ''' by row into SESTI. The packed order must match READESTIF. For example, NEVAB = 12 gives 78
    ''' entries.
    ''' </summary>
    Public Sub STIFAX()
        Dim JACVL As Double, XJACM As Double
        Dim IGAUS, INODE, JNODE, KEVAB As Integer
        Dim LMATS As Integer, PXX, PYY, PXY As Double
        'GENERATE STIFFNESS
        For IELEM = 1 To NELEM
            ' Column 0 of LNODS holds the material number, and columns 1 to NNODE hold the global
            ' node numbers whose coordinates are copied into ELCOD.
            LMATS = LNODS(IELEM, 0)
            For INODE = 1 To Shoring.NNODE
                JNODE = LNODS(IELEM, INODE)
                For KDIME = 1 To 2
                    ELCOD(KDIME, INODE) = COORD(JNODE, KDIME)
                Next KDIME
            Next INODE
            ' MODPS runs once per element with that material before the Gauss loop, so everything
            ' computed inside the loop uses the material of this element.
            MODPS(LMATS)
            THICK = PROPS(LMATS, 3)
            'INITIALISE STIFFNESS MATRIX
            For IEVAB = 1 To NEVAB
                For JEVAB = 1 To NEVAB
                    ESTIF(IEVAB, JEVAB) = 0.0
                Next JEVAB
            Next IEVAB
            NGAUS = 3
            For IGAUS = 1 To NGAUS
                TrigGaussRuleInfo(IGAUS)
                PXX = POSGP(1)
                PYY = POSGP(2)
                PXY = POSGP(3)
                JACOB2(IELEM, JACVL, PXX, PYY, PXY)
                ' The weight for this point combines the Jacobian determinant, the rule weight and
                ' the thickness. The division by two is repeated in LOADPS, so stiffness and body
                ' loads are integrated over the same area.
                XJACM = JACVL * WEIGP * THICK / 2
                BMATPS()
                DBE()
                'FIND [K] = [B]*D*[B]
                For IEVAB = 1 To NEVAB
                    ' JEVAB starts at IEVAB, so only the upper triangle is summed. The lower half
                    ' stays zero here and is rebuilt by mirroring in READESTIF.
                    For JEVAB = IEVAB To NEVAB
                        For ISTRE = 1 To NSTRE
                            ESTIF(IEVAB, JEVAB) = ESTIF(IEVAB, JEVAB) + BMATX(ISTRE, IEVAB) * DBMAT(ISTRE, JEVAB) * XJACM
                        Next ISTRE
                    Next JEVAB
                Next IEVAB
            Next IGAUS
            'STORE ESTIF IN SESTI
            KEVAB = 1
            For IEVAB = 1 To NEVAB
                For JEVAB = IEVAB To NEVAB
                    SESTI(IELEM, KEVAB) = ESTIF(IEVAB, JEVAB)
                    KEVAB = KEVAB + 1
                Next JEVAB
            Next IEVAB
        Next IELEM
    End Sub
    ''' <summary>
    ''' Rebuilds the full symmetric ESTIF of one element by reading SESTI in the same row-by-row
    ''' upper-triangle order STIFAX used. Each entry is scaled by Stifffactor(IELEM), so that factor
    ''' changes the stiffness at assembly without recomputing it.
    ''' </summary>
    Public Sub READESTIF(ByVal IELEM As Integer)
        Dim I, J, K As Integer
        ' The whole matrix is cleared first so the lower half holds no values from the previous
        ' element before mirroring.
        For IEVAB = 1 To NEVAB
            For JEVAB = 1 To NEVAB
                ESTIF(IEVAB, JEVAB) = 0.0
            Next JEVAB
        Next IEVAB
        K = 1
        For IEVAB = 1 To NEVAB
            For JEVAB = IEVAB To NEVAB
                ' K walks the packed vector exactly as KEVAB did in STIFAX. For example, with
                ' NEVAB = 12, entry (2,2) is K = 13, because row 1 used 12 slots.
                ESTIF(IEVAB, JEVAB) = SESTI(IELEM, K) * Stifffactor(IELEM)
                K = K + 1
            Next JEVAB
        Next IEVAB
        'FILL LOWER HALF OF STIFFNESS MATRIX
        For I = 1 To NEVAB
            For J = I + 1 To NEVAB
                ESTIF(J, I) = ESTIF(I, J)
            Next J
        Next I
    End Sub
    ''' <summary>
    ''' Fills ELOAD in three stages, in this order: point loads, then self-weight and seismic body
    ''' forces, then edge pressures. Each later stage adds onto what the earlier stages left.
    ''' </summary>
    Public Sub LOADPS()
        Dim EPOINT(2) As Double
        Dim PX, PY, CJACB, DOMEG, WEIGH, XJACM As Double
        Dim DINOR, DTANG, XPRES(2), XDERI(2), CONST1 As Double, CORDF(2) As Double
        Dim DIMEN, IGAUS, INODE, JNODE, KNODE, IBODY, IEDGE, IELEM, LMATS As Integer
        Dim IPOIN, JPOIN, KODPS, IDOFN, IPOSN, JPOSN, KPOSN As Integer
        Dim IGAUB, KEVAB, L1, L2, L3, LNODP(3) As Integer
        Dim AKINE, XSUME, BKINE, DSUMN, DSUMT, ACELE(3), APRES(3), EXXNO As Double
        Dim XNODG, YNODG, PMAGN, PDIRN, PDIRT As Double, IINCI, JINCI, LMATI As Integer
        Dim OMEGA, DENTE As Double, XBODY As Double, YBODY As Double, ZFACT As Double, BEARI As Double
        '****************************************************************************************
        'APPLY KNOWN POINT LOADS
        If NLODP > 0 Then
            For ILPOI = 1 To NLODP
                ' Each point load is written into the first element found that contains its node,
                ' by the local node position. The GoTo leaves the search at once, so an element
                ' shared by several nodes does not receive the load more than once.
                KNODE = LODPT(ILPOI)
                For IELEM = 1 To NELEM
                    For INODE = 1 To Shoring.NNODE
                        If KNODE = LNODS(IELEM, INODE) Then
                            For IDOFN = 1 To NDOFN
                                ' Element load slots are laid out two per node: x at 2*(INODE-1)+1
                                ' and y at 2*(INODE-1)+2. This assignment replaces, not adds to,
                                ' the slot value.
                                IPOSN = (INODE - 1) * 2 + IDOFN
                                ELOAD(IELEM, IPOSN) = POINT(ILPOI, IDOFN)
                            Next IDOFN
                            GoTo 100
                        End If
                    Next INODE
                Next IELEM
100:        Next ILPOI
        End If
        '****************************************************************************************
        'CALCULATE LOADS DUE TO BODY FORCES
        If NBODY > 0 Then
            NGAUS = 3
            OMEGA = 0.0                     'PUT EQUAL TO ANGLE OF EQUATION - NOTE: IN DEGREES
            DENTE = 1.0
            ' OMEGA is zero, so XBODY below is zero and YBODY is minus the density, giving purely
            ' downward gravity.
            OMEGA = OMEGA / 57.295779514   'OMEGA IN RADIANS
            For IELEM = 1 To NELEM
                ' A negative stage marker in column 7 is reset to zero, and that element is
                ' loaded. Otherwise the element is skipped unless column 7 is zero and also equals
                ' IStage.
                If LNODS(IELEM, 7) < 0 Then
                    LNODS(IELEM, 7) = 0
                ElseIf LNODS(IELEM, 7) > 0 Or LNODS(IELEM, 7) <> IStage Then
                    GoTo 300
                End If
                LMATS = LNODS(IELEM, 0)
                For INODE = 1 To Shoring.NNODE
                    KNODE = LNODS(IELEM, INODE)
                    For IDIME = 1 To 2
                        ELCOD(IDIME, INODE) = COORD(KNODE, IDIME)
                    Next IDIME
                Next INODE
                THICK = PROPS(LMATS, 3)
                ' Column 8 of LNODS selects the density. When it is zero, PROPS column 4 is used.
                ' Otherwise PROPS column 8 is used, reduced by WNG(0) when DrainOn is set.
                If LNODS(IELEM, 8) = 0 Then
                    DENSE = PROPS(LMATS, 4)
                Else
                    If DrainOn = True Then
                        DENSE = PROPS(LMATS, 8) - WNG(0)
                    Else
                        DENSE = PROPS(LMATS, 8)
                    End If

                End If
                'APPLY FORCES DUE TO WEIGHT OF MATERIAL
                If DENSE > 0 Then
                    XBODY = DENSE * DENTE * Sin(OMEGA)
                    YBODY = -DENSE * DENTE * Cos(OMEGA)
                    ' The seismic terms scale the undrained density from PROPS column 4 or 8 by
                    ' SeismicInfo(1) horizontally and SeismicInfo(0) vertically. WNG(0) is not
                    ' subtracted here.
                    If Control(15) = 1 Then
                        If LNODS(IELEM, 8) = 0 Then             'add seismic load when soil
                            XBODY = XBODY - DENTE * PROPS(LMATS, 4) * SeismicInfo(1)
                            YBODY = YBODY + DENTE * PROPS(LMATS, 4) * SeismicInfo(0)
                        Else
                            XBODY = XBODY - DENTE * PROPS(LMATS, 8) * SeismicInfo(1)
                            YBODY = YBODY + DENTE * PROPS(LMATS, 8) * SeismicInfo(0)
                        End If
                    End If
                    '*****************************************************************************
                    For IGAUS = 1 To NGAUS
                        TrigGaussRuleInfo(IGAUS)
                        PX = POSGP(1)
                        PY = POSGP(2)
                        CJACB = POSGP(3)
                        SFR2(PX, PY, CJACB)
                        '!!! NOTE CORRECTION FOR AXIAL EFFECTS
                        If FEMTYPE = 3 Then
                            ' For FEMTYPE 3, the thickness is replaced at each Gauss point by
                            ' TWOPI times GPCOD(1). The section then acts as a ring of that
                            ' radius, so THICK changes from point to point.
                            THICK = TWOPI * GPCOD(1)
                        End If
                        JACOB2(IELEM, XJACM, PX, PY, CJACB)
                        DOMEG = XJACM * WEIGP * THICK / 2.0   'DOMAIN
                        For INODE = 1 To Shoring.NNODE
                            IPOSN = (INODE - 1) * 2 + 1
                            JPOSN = (INODE - 1) * 2 + 2
                            ' The body force per unit volume is spread to the nodes through the
                            ' shape functions. At each point, the nodal shares sum to the point
                            ' force times DOMEG.
                            ELOAD(IELEM, IPOSN) = ELOAD(IELEM, IPOSN) + XBODY * SHAPE(INODE) * DOMEG
                            ELOAD(IELEM, JPOSN) = ELOAD(IELEM, JPOSN) + YBODY * SHAPE(INODE) * DOMEG
                        Next INODE
                    Next IGAUS
                End If
300:        Next IELEM
        End If
        '****************************************************************************************
        'CALCULATE LOADS DUE TO TRACTION
        If NEDGE > 0 Then
            NODEG = 3
            ' Two-point Gauss rule along the edge at plus and minus one over root three, with unit
            ' weights in CORDF. The loop over NGAUS2 may therefore use at most two points.
            EPOINT(1) = -0.577350269
            EPOINT(2) = -EPOINT(1)
            CORDF(1) = 1.0
            CORDF(2) = 1.0
            For IEDGE = 1 To NEDGE
                IELEM = NEASS(IEDGE)
                For INODE = 1 To NODEG
                    ' NOPRS columns 1 to 3 hold the global nodes of the three-node edge, used for
                    ' its geometry. Columns 4 to 6 hold the matching local node numbers inside
                    ' element NEASS(IEDGE).
                    JNODE = NOPRS(IEDGE, INODE)
                    For IDIME = 1 To NDIME
                        ELCOD(IDIME, INODE) = COORD(JNODE, IDIME)
                    Next IDIME
                Next INODE
                '******************************
                For IGAUB = 1 To NGAUS2
                    PX = EPOINT(IGAUB)
                    SFR1(PX)
                    For IDIME = 1 To NDOFN
                        XPRES(IDIME) = 0.0                       'INITIALISE PRESSURE ...
                        XDERI(IDIME) = 0.0                       'INITIALISE DERIVATIVE etc
                        For INODE = 1 To NODEG
                            ' Both the pressure components and the edge tangent, the derivative of
                            ' the coordinates along the edge, are interpolated with the edge shape
                            ' functions from SFR1.
                            XPRES(IDIME) = XPRES(IDIME) + PRESS(IEDGE, INODE, IDIME) * SHAPE(INODE)
                            XDERI(IDIME) = XDERI(IDIME) + ELCOD(IDIME, INODE) * DERIV(1, INODE)
                        Next INODE
                    Next IDIME
                    DOMEG = CORDF(IGAUB)
                    ' The pressure is turned into x and y nodal forces through the tangent vector
                    ' (x', y'). The x load takes x'·p2 − y'·p1, and the y load takes x'·p1 +
                    ' y'·p2. The tangent length carries the edge Jacobian.
                    DTANG = XDERI(1) * XPRES(2) - XDERI(2) * XPRES(1)
                    DINOR = XDERI(1) * XPRES(1) + XDERI(2) * XPRES(2)
                    If FEMTYPE = 3 Then
                        XNODG = 0.0
                        For L = 1 To NODEG
                            XNODG = XNODG + SHAPE(L) * ELCOD(1, L)
                        Next L
                        DOMEG = DOMEG * TWOPI * XNODG               'TAKE INTO ACCOUNT EXTRA TERM IN RADIAL DIRECTION
                    End If
                    For INODS = 1 To 3                          'BASED ON PRESSURE
                        KNODE = NOPRS(IEDGE, INODS + 3)
                        ' KNODE is a local node number here, so IPOSN and JPOSN index ELOAD of the
                        ' owning element, not global equations.
                        IPOSN = (KNODE - 1) * 2 + 1
                        JPOSN = (KNODE - 1) * 2 + 2
                        ELOAD(IELEM, IPOSN) = ELOAD(IELEM, IPOSN) + SHAPE(INODS) * DTANG * DOMEG
                        ELOAD(IELEM, JPOSN) = ELOAD(IELEM, JPOSN) + SHAPE(INODS) * DINOR * DOMEG
                    Next INODS
                Next IGAUB
                '******************************
            Next IEDGE
        End If
    End Sub
    Public Sub ASSEMB()
        Dim KDOFN, JNODE, INODE, JCOLO, JPOSN, IPOSN, JEVAB, IEQ, LSCOL As Integer
        Dim KNODE, KPOSN, LPOSN, LMAT As Integer
        ' AN maps each local element DOF to its global equation number. For example, local node 3
        ' at global node 10 with NDOFN = 2 gives AN(5) = 19 and AN(6) = 20.
        Dim AN(NDOFN * Shoring.NNODE) As Integer
        Dim FACTM As Double
        'INITIALISE
        ReDim ASLOD(NEQNS)
        ReDim ASTIF(NEQNS, BANDW)
        '****************************************************************************************
        'ASSEMBLE STIFFNESS MATRIX AND LOAD VECTOR
        For IELEM = 1 To NELEM
            ' Elements whose column 7 marker is nonzero are still assembled but scaled by 1E-12.
            ' Their stiffness is almost removed without taking their equations out of the system.
            If LNODS(IELEM, 7) = 0 Then
                FACTM = 1.0
            Else
                FACTM = 0.000000000001
            End If
            READESTIF(IELEM)
            For INODE = 1 To Shoring.NNODE
                JNODE = LNODS(IELEM, INODE)
                IPOSN = (JNODE - 1) * NDOFN + 1
                JPOSN = IPOSN + 1
                KPOSN = (INODE - 1) * NDOFN + 1
                LPOSN = KPOSN + 1
                AN(KPOSN) = IPOSN : AN(LPOSN) = JPOSN
            Next INODE
            'ADD ELEMENT CONTRIBUTION OF LOAD VECTOR
            For IEVAB = 1 To NEVAB
                IPOSN = AN(IEVAB)
                ASLOD(IPOSN) = ASLOD(IPOSN) + ELOAD(IELEM, IEVAB)
            Next IEVAB
            'ADD ELEMENT CONTRIBUTION OF STIFFNESS MATRIX
            For IEVAB = 1 To NEVAB
                IPOSN = AN(IEVAB)
                For JEVAB = 1 To NEVAB
                    JPOSN = AN(JEVAB)
                    ' Only entries on or right of the diagonal are stored. For example, IPOSN = 5
                    ' and JPOSN = 8 go to column 8 − 5 + 1 = 4 of row 5.
                    If JPOSN < IPOSN Then GoTo 200
                    JCOLO = JPOSN - IPOSN + 1
                    ASTIF(IPOSN, JCOLO) = ASTIF(IPOSN, JCOLO) + ESTIF(IEVAB, JEVAB) * FACTM
200:            Next JEVAB
            Next IEVAB
        Next IELEM
        '****************************************************************************************
        'SET LOAD VECTOR - SET STIFFNESS MATRIX (NO INACTIVE POINT)
        For JEQNS = 1 To NEQNS
            ' Equations flagged in InactivePoints get zero load. Their stiffness rows are left as
            ' assembled.
            If InactivePoints(JEQNS) > 0 Then ASLOD(JEQNS) = 0.0
        Next JEQNS
        '**************************************************************************
        'APPLY NATURAL BOUNDAIRES
        If NELEB > 0 Then
            For IELEM = 1 To NELEB
                ' The 4 by 4 block of ESTIF is read right after STIFNAIL, so that call must leave
                ' the two-node line element's stiffness there. That replaces the last solid
                ' element's matrix.
                STIFNAIL(IELEM, 1)
                For INODE = 1 To 2    'DO NODES OF ELEMENT
                    KNODE = LNODB(IELEM, INODE)
                    IPOSN = (KNODE - 1) * NDOFN + 1
                    JPOSN = IPOSN + 1
                    KPOSN = (INODE - 1) * NDOFN + 1
                    LPOSN = KPOSN + 1
                    AN(KPOSN) = IPOSN : AN(LPOSN) = JPOSN
                    ' LMAT depends only on the element, not on INODE, so FACTM ends the node loop
                    ' with the same value. Code 30 from LineInfo scales the element down to 1E-8.
                    LMAT = LNODB(IELEM, 3)
                    LMAT = LineInfo(LMAT, 0)
                    If LMAT = 30 Then
                        FACTM = 0.00000001
                    Else
                        FACTM = 1.0
                    End If
                Next INODE
                For IEVAB = 1 To 4
                    IPOSN = AN(IEVAB)
                    For JEVAB = 1 To 4
                        JPOSN = AN(JEVAB)
                        If JPOSN < IPOSN Then GoTo 400
                        JCOLO = JPOSN - IPOSN + 1
                        ASTIF(IPOSN, JCOLO) = ASTIF(IPOSN, JCOLO) + ESTIF(IEVAB, JEVAB) * FACTM
400:                Next JEVAB
                Next IEVAB
            Next IELEM
        End If
        '****************************************************************************************
        'APPLY NATURAL BOUNDAIRES (FOR BEAMS)
        If NELEP > 0 Then
            For IELEM = 1 To NELEP
                ' Same treatment as the line elements, with the 4 by 4 stiffness taken from
                ' STIFBEAM, nodes from LNODP and the LineInfo code 30 scaling.
                STIFBEAM(IELEM, 1)
                For INODE = 1 To 2    'DO NODES OF ELEMENT
                    KNODE = LNODP(IELEM, INODE)
                    IPOSN = (KNODE - 1) * NDOFN + 1
                    JPOSN = IPOSN + 1
                    KPOSN = (INODE - 1) * NDOFN + 1
                    LPOSN = KPOSN + 1
                    AN(KPOSN) = IPOSN : AN(LPOSN) = JPOSN
                    LMAT = LNODP(IELEM, 3)
                    LMAT = LineInfo(LMAT, 0)
                    If LMAT = 30 Then
                        FACTM = 0.00000001
                    Else
                        FACTM = 1.0
                    End If
                Next INODE
                For IEVAB = 1 To 4
                    IPOSN = AN(IEVAB)
                    For JEVAB = 1 To 4
                        JPOSN = AN(JEVAB)
                        If JPOSN < IPOSN Then GoTo 500
                        JCOLO = JPOSN - IPOSN + 1
                        ASTIF(IPOSN, JCOLO) = ASTIF(IPOSN, JCOLO) + ESTIF(IEVAB, JEVAB) * FACTM
500:                Next JEVAB
                Next IEVAB
            Next IELEM
        End If
        '****************************************************************************************
        If GeoReinfOn = True Then
            GeoReinforcement()
            Dim x, MatPr, point1, point2 As Integer, tolerance As Double, DOF As Integer, K As Integer
            Dim A, E, Length, Area As Double
            ' Each geogrid line lists DOF points in GeoReinf columns 1 to DOF, with the count in
            ' column 100. Column 0 leads through LineInfo to the GridProp row giving the modulus.
            For Lines = 0 To Control(3) - 1
                MatPr = GeoReinf(Lines, 0)
                MatPr = LineInfo(MatPr, 5)
                DOF = GeoReinf(Lines, 100)
                point1 = GeoReinf(Lines, 1)
                point2 = GeoReinf(Lines, DOF)
                Length = Abs(COORD(point2, 1) - COORD(point1, 1))
                E = GridProp(MatPr - 1, 0) * 10

                For i = 1 To DOF - 1
                    K = GeoReinf(Lines, i)               'point1
                    x = GeoReinf(Lines, i + 1)           'point2
                    ' Each segment adds E divided by its horizontal length to the x diagonal of
                    ' its first point only. Segments of zero horizontal length are skipped before
                    ' the division.
                    Length = Abs(COORD(K, 1) - COORD(x, 1))
                    If Length = 0 Then GoTo 110
                    A = E / Length
                    K = (K - 1) * NDOFN + 1
                    ASTIF(K, 1) = ASTIF(K, 1) + A
110:            Next
            Next Lines
        End If
    End Sub
    ''' <summary>
    ''' Solves the banded system by forward elimination and back substitution, overwriting ASTIF and
    ''' ASLOD. On exit, ASLOD holds the displacement of every equation, and REACT holds reactions at
    ''' prescribed ones.
    ''' </summary>
    Public Sub GELIMBS()
        Dim LSCOL, LSROW, KDOFN As Integer, FACTM As Double, REMAI As Integer
        Dim IEQNS, JEQNS, JCOLO, KCOLO, ICOLO, LEQNS, JELEM As Integer, SUMA As Double
        '****************************************************************************************
        NFIXD = 0
        For IEQNS = 1 To NEQNS - 1
            If IFPRE(IEQNS) = 0 Then
                'ELIMINATE
                LSROW = IEQNS + BANDW - 1
                If NEQNS < LSROW Then LSROW = NEQNS
                For JEQNS = IEQNS + 1 To LSROW
                    JCOLO = JEQNS - IEQNS + 1
                    ' Row JEQNS's entry in column IEQNS is read from row IEQNS, because only the
                    ' upper band is stored and the matrix is symmetric. ASTIF(IEQNS,1) must be
                    ' nonzero for a free equation.
                    FACTM = ASTIF(IEQNS, JCOLO) / ASTIF(IEQNS, 1)
                    LSCOL = BANDW - JCOLO + 1
                    For ICOLO = 1 To LSCOL
                        ' Row JEQNS column ICOLO is global column JEQNS+ICOLO−1, the same as row
                        ' IEQNS column KCOLO. For example, IEQNS = 10, JEQNS = 12 gives LSCOL = 2,
                        ' and ICOLO = 1 pairs with KCOLO = 3.
                        KCOLO = ICOLO + JEQNS - IEQNS
                        ASTIF(JEQNS, ICOLO) = ASTIF(JEQNS, ICOLO) - FACTM * ASTIF(IEQNS, KCOLO)
                    Next ICOLO
                    ASLOD(JEQNS) = ASLOD(JEQNS) - FACTM * ASLOD(IEQNS)
                Next JEQNS
            Else
                'IF BOUNDARY CONDITION IS APPLIED THEN THE FOLLOWING IS CALLED
                NFIXD = NFIXD + 1
                ' For a prescribed equation, FIXED is moved to the right-hand side. Its diagonal
                ' product comes off its own load, and its coupling columns come off the loads of
                ' neighbouring rows in the band, above and below. This lets the free equations be
                ' solved without it.
                FACTM = FIXED(IEQNS)      'INITIAL DISP OF BOUNDARY CONDITIONS
                ASLOD(IEQNS) = ASLOD(IEQNS) - ASTIF(IEQNS, 1) * FACTM
                ASTIF(IEQNS, 1) = 0.0
                LSROW = IEQNS + BANDW - 1
                If NEQNS < LSROW Then LSROW = NEQNS
                If FACTM <> 0.0 Then
                    For JEQNS = IEQNS + 1 To LSROW
                        KCOLO = 1 + JEQNS - IEQNS
                        ASLOD(JEQNS) = ASLOD(JEQNS) - FACTM * ASTIF(IEQNS, KCOLO)
                    Next JEQNS
                End If
                ' The upward scan clears this equation's column from earlier rows. Once the
                ' distance exceeds BANDW, the GoTo leaves for the next equation, because no
                ' earlier row can reach it.
                For JEQNS = IEQNS - 1 To 1 Step -1
                    KCOLO = IEQNS - JEQNS + 1
                    If KCOLO <= BANDW Then
                        If FACTM <> 0.0 Then
                            ASLOD(JEQNS) = ASLOD(JEQNS) - FACTM * ASTIF(JEQNS, KCOLO)
                        End If
                        ASTIF(JEQNS, KCOLO) = 0.0
                    Else
                        GoTo 300
                    End If
                Next JEQNS
            End If
300:    Next IEQNS
        'BACK SUBSTITUTION
        If IFPRE(NEQNS) = 0 Then
            ASLOD(NEQNS) = ASLOD(NEQNS) / ASTIF(NEQNS, 1)
        Else
            REACT(NEQNS) = -(ASLOD(NEQNS) - ASTIF(NEQNS, 1) * FIXED(NEQNS))
            ASLOD(NEQNS) = FIXED(IEQNS)
        End If
        ' Back substitution runs from equation NEQNS−1 down to 1. REMAI caps the terms at the
        ' equations that exist. For example, JEQNS = NEQNS−1 uses only column 2.
        For IEQNS = 1 To NEQNS - 1
            JEQNS = NEQNS - IEQNS
            REMAI = IEQNS + 1
            If BANDW < REMAI Then REMAI = BANDW
            If IFPRE(JEQNS) = 0 Then
                For KCOLO = 2 To REMAI
                    LEQNS = KCOLO + JEQNS - 1
                    ASLOD(JEQNS) = ASLOD(JEQNS) - ASTIF(JEQNS, KCOLO) * ASLOD(LEQNS)
                Next KCOLO
                ASLOD(JEQNS) = ASLOD(JEQNS) / ASTIF(JEQNS, 1)
            Else
                ' For a prescribed equation, the coupling to the already solved equations to its
                ' right is combined with its remaining load to give the reaction. Its displacement
                ' is then set to FIXED.
                SUMA = 0.0
                For KCOLO = 2 To REMAI
                    LEQNS = KCOLO + JEQNS - 1
                    SUMA = SUMA - ASTIF(JEQNS, KCOLO) * ASLOD(LEQNS)
                Next KCOLO
                REACT(JEQNS) = -(SUMA + ASLOD(JEQNS))
                ASLOD(JEQNS) = FIXED(JEQNS)
            End If
        Next IEQNS
        '****************************************************************************************
        'SET DISPLACEMENTS or REACTIONS
        If NCRIT > 0 Then
            For JEQNS = 1 To NEQNS
                ' ASLOD now holds this solve's displacement increments, which are added to the
                ' running ASDIS.
                ASDIS(JEQNS) = ASDIS(JEQNS) + ASLOD(JEQNS)
            Next JEQNS
            Dim KNODE As Integer, KVALU As Integer, LPOSN1 As Integer, LPOSN2 As Integer
            For JPOIN = 1 To NPOIN
                ' Finds the first element and local node referencing point JPOIN and adds the
                ' point's reactions to that element's TLOAD slots. KNODE and JELEM keep the
                ' matched values after the GoTo.
                For JELEM = 1 To NELEM
                    For KNODE = 1 To Shoring.NNODE
                        KVALU = Abs(LNODS(JELEM, KNODE))
                        If JPOIN = KVALU Then GoTo 400
                    Next KNODE
                Next JELEM
400:            For KDOFN = 1 To NDOFN
                    LPOSN1 = (KNODE - 1) * NDOFN + KDOFN
                    LPOSN2 = (JPOIN - 1) * NDOFN + KDOFN
                    TLOAD(JELEM, LPOSN1) = TLOAD(JELEM, LPOSN1) + REACT(LPOSN2)
                Next KDOFN
            Next JPOIN
        End If
    End Sub
End Module
