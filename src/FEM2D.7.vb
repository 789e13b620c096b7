Partial Module FEM2D

    'Constants for FEM Analysis

#Region "Stress Computation for Plane Elements"

    'This version contains only those Elements dropped out in FORM frm_MAT
    Public Sub STREPS()
        'TO AVOID NUMBERING IN DISPLACEMENT VECTOR
        Dim BIG As Double
        ' For every element and Gauss point this computes interpolated displacement, stresses,
        ' principal stresses and their angle from ASLOD, and adds them to ASTRE. Gauss point
        ' coordinates and the flow value are overwritten.
        Dim VOLUM As Double
        Dim D(2, 6) As Double 'nodal displacements for an element
        Dim DERIV(,) As Double
        Dim TEMP As Double
        Dim STGP(4) As Double 'stress components at GP
        Dim PROPER(3) As Double 'for principal stresses
        Dim SA, SB, SC, SE As Double
        Dim PXY, PXZ, PYZ As Double
        Dim i, J, m, ir, k, iCrd, IDIME, INODE As Integer
        ' The seven-point rule is forced here, whatever NGAUS held before. DERIV, and the second
        ' dimension of ASTRE and VSTRE, must hold seven points.
        NGAUS = 7 'NGAUS=6 Sometimes gives negative principal stresses at some GPs
        ReDim DERIV(2, NGAUS)
        Dim Skip As Integer = 0
        Dim iEqNod As Integer
        Dim iMat As Integer
        Dim iGlNod As Integer
        Dim iEqDOF As Integer
        Dim iGlDOF As Integer
        Dim iDOF As Integer
        Dim iGp As Integer

        For iEqNod = 1 To NELEM 'Loop of Elements
            iMat = LNODS(iEqNod, 0)
            TEMP = PROPS(iMat, 2)
            ' D is sized for 2 DOFs and 6 nodes, so NNODE must not exceed 6 and NDOFN must not
            ' exceed 2. LNODS column 0 holds the material and column 7 the above-soil flag, so
            ' nodes occupy columns 1 to NNODE.
            For iEqDOF = 1 To Shoring.NNODE
                iGlNod = LNODS(iEqNod, iEqDOF)
                ' The stride is fixed at 2, so ASLOD must hold two values per node in node order;
                ' node 5 reads entries 9 and 10.
                iGlDOF = (iGlNod - 1) * 2
                For iDOF = 1 To NDOFN
                    iGlDOF = iGlDOF + 1
                    D(iDOF, iEqDOF) = ASLOD(iGlDOF)
                Next iDOF
                'INITIALISATION FOR THE ELEMENT CONNECTIVITY ARRAY
                For iCrd = 1 To 2
                    ELCOD(iCrd, iEqDOF) = COORD(iGlNod, iCrd)
                Next iCrd
            Next iEqDOF

            'MODELS RETURNS A LOT OF STUFF FROM SECTION 'BEHAVE'. IT IS USED IN .8125 SLOPE MODULES AND BELOW FOR THICKNESS ONLY

            MODPS((iMat))

            ' THICK is reloaded for every element because the axisymmetric branch below overwrites
            ' it at each Gauss point.
            THICK = PROPS(iMat, 3)

            'START THE STRESS/STRAIN CALCULATION
            For iGp = 1 To NGAUS

                ' Skip counts Gauss points over all elements, (iEqNod-1)*NGAUS + iGp; element 3,
                ' point 2 gives 16. It also advances for water elements, which write no STRSGEP
                ' column, so each column stays tied to one element and point.
                Skip = Skip + 1

                ' This must run before POSGP is read, because it overwrites POSGP and WEIGP for
                ' this point.
                TrigGaussRuleInfo(iGp)

                'JACOBS RETURNS Cartesian derivatives (usually shape functions derivatives) for one element at the Centre
                PXY = POSGP(1)
                PXZ = POSGP(2)
                PYZ = POSGP(3)

                ' GPCOD and SHAPE are read only after this call, so it must stay ahead of the
                ' thickness and displacement steps.
                SFR2((PXY), (PXZ), (PYZ))

                'THICKNESS MULTIPLIED BY 2*PI*R FOR AXI-SYMMETRIC
                If FEMTYPE = 3 Then
                    ' GPCOD(1) is taken as the radius, and TWOPI must be set before this runs.
                    THICK = TWOPI * GPCOD(1)
                End If

                'CALCULATE DERIV
                For IDIME = 1 To NDIME
                    DERIV(IDIME, iGp) = 0.0

                    For INODE = 1 To Shoring.NNODE
                        ' Each node's displacement is weighted by SHAPE(INODE), giving
                        ' displacement component IDIME at the Gauss point; no derivative is taken.
                        DERIV(IDIME, iGp) = DERIV(IDIME, iGp) + D(IDIME, INODE) * SHAPE(INODE)
                    Next INODE
                Next IDIME


                'LNODS(iEqNod, 7) is ==0 when the element centroid is below soil (soil is 1 below)
                'LNODS(iEqNod, 7) is >0 when the element centroid is above soil (soil is 1 above)
                If LNODS(iEqNod, 7) > 0 Then 'water
                    STGP(1) = 0.0
                    STGP(2) = 0.0
                    STGP(3) = 0.0
                    STGP(4) = 0.0
                    PROPER(1) = 0.0
                    PROPER(2) = 0.0
                    PROPER(3) = 0.0
                Else
                    ' The extra parentheses pass copies, so the callee cannot change the loop
                    ' counter or the area coordinates. BIG is passed as a variable.
                    JACOB2((iEqNod), BIG, (PXY), (PXZ), (PYZ))
                    VOLUM = BIG * WEIGP * THICK / 2.0
                    BMATPS()
                    DBE()

                    'CALCULATE STRAINS AND STRESSES
                    For i = 1 To NSTRE 'Loops No. Of Stress Components
                        STGP(i) = 0.0
                        J = 0
                        For m = 1 To Shoring.NNODE 'Dimension of elem connectivity array
                            For ir = 1 To NDOFN 'Loop Nodal DoFs
                                J = J + 1
                                ' J runs node by node, J = (m-1)*NDOFN + ir, so DBMAT columns must
                                ' follow the same order as ASLOD. With NDOFN=2, node 3's second
                                ' DOF is column 6.
                                STGP(i) = STGP(i) + DBMAT(i, J) * D(ir, m)
                            Next ir
                        Next m
                    Next i

                    Select Case FEMTYPE
                        Case 1 'Plane Strain

                            ' Plane strain (as in MODPS) sets the fourth component to TEMP, the
                            ' Poisson's ratio in PROPS column 2, times sig11+sig22. Plane stress
                            ' sets it to 0, and case 3 leaves what the loop above gave.
                            STGP(4) = TEMP * (STGP(1) + STGP(2))

                        Case 2 'Plane Stress

                            STGP(4) = 0.0

                        Case 3 'Axi-symmetric

                            'nothing yet

                    End Select 'FEMTYPE

                    'GET STRESSES
                    For k = 1 To NSTR1
                        ' STGP has indices 0 to 4, so NSTR1 must not exceed 4.
                        STRSGEP(k, Skip) = STGP((k))
                    Next k

                    'GET PRINCIPAL STRESSES AND DIRECTION OF SIGMA 1
                    SA = (STGP(1) + STGP(2)) * 0.5
                    SB = (STGP(1) - STGP(2)) * 0.5
                    SC = STGP(3)
                    SE = Math.Sqrt(SB * SB + SC * SC)
                    PROPER(1) = SA + SE
                    PROPER(2) = SA - SE
                    ' SB is changed only after both principal stresses are set, so this guard
                    ' affects just the angle. With SB zero the angle becomes +45 or -45 by the
                    ' sign of SC, or 0 when SC is also zero.
                    If SB = 0.0 Then SB = 0.000000000000000000001
                    ' Atan2(SC, SB) is twice the angle of sigma I in radians, and 90/PI both
                    ' halves it and turns it into degrees, so the result lies between -90 and 90;
                    ' with sig22 above sig11 it is beyond 45 either way.
                    ' Example: sig11=10, sig22=4, sig12=3 gives SA=7, SB=3, SE=4.243, principal
                    ' stresses 11.243 and 2.757, and an angle of 22.5 degrees.
                    PROPER(3) = Math.Atan2(SC, SB) * 28.647889757 '90/PI
                End If

                ' This must run before the sig22 update below. VSTRE slot 0 keeps the sig22 summed
                ' by earlier calls, and slot 1 keeps this call's increment.
                VSTRE(iEqNod, iGp, 0) = ASTRE(iEqNod, iGp, 3)
                VSTRE(iEqNod, iGp, 1) = STGP(2)
                ASTRE(iEqNod, iGp, 0) = GPCOD(1)
                ASTRE(iEqNod, iGp, 1) = GPCOD(2)
                ' Slots 2 to 7 add to what earlier calls left, so ASTRE must be zeroed before the
                ' first call. Slot 8 is overwritten and holds the angle of this call's increment
                ' only, not of the summed stresses.
                ASTRE(iEqNod, iGp, 2) = ASTRE(iEqNod, iGp, 2) + STGP(1) 'sig11
                ASTRE(iEqNod, iGp, 3) = ASTRE(iEqNod, iGp, 3) + STGP(2) 'sig22
                ASTRE(iEqNod, iGp, 4) = ASTRE(iEqNod, iGp, 4) + STGP(3) 'sig12 SL
                ASTRE(iEqNod, iGp, 5) = ASTRE(iEqNod, iGp, 5) + STGP(4) 'sig23 Sigma Z

                ASTRE(iEqNod, iGp, 6) = ASTRE(iEqNod, iGp, 6) + PROPER(1) 'Sigma I is Major Principal Stress
                ASTRE(iEqNod, iGp, 7) = ASTRE(iEqNod, iGp, 7) + PROPER(2) 'Sigma II is Minor Principal Stress
                ASTRE(iEqNod, iGp, 8) = PROPER(3) 'Angle of Major Principal Stress measured from horizontal axis
                Dim ci, cj As Integer
                ci = Flow.Cell_I(GPCOD(1))
                cj = Flow.Cell_J(GPCOD(2))
                ' The flow grid row comes from the y coordinate and its column from x.
                ASTRE(iEqNod, iGp, 9) = Flow.FlowCell(cj, ci, 2) 'Flow function value

                'Strain
                If ResetOn = True Then
                    ' With ResetOn the two values replace earlier ones; otherwise they add to
                    ' them. No scaling by 100 is applied here.
                    ASTRE(iEqNod, iGp, 10) = DERIV(1, iGp) 'Strain_22 *100 ie. in % (verticle normal strain)
                    ASTRE(iEqNod, iGp, 11) = DERIV(2, iGp) 'Strain_11 *100 ie. in % (horizontal normal strain)
                Else
                    ASTRE(iEqNod, iGp, 10) = ASTRE(iEqNod, iGp, 10) + DERIV(1, iGp) 'Strain_22 *100 ie. in % (verticle normal strain)
                    ASTRE(iEqNod, iGp, 11) = ASTRE(iEqNod, iGp, 11) + DERIV(2, iGp) 'Strain_11 *100 ie. in % (horizontal normal strain)
                End If


            Next iGp
        Next iEqNod

    End Sub

    'STREPS3L IS LIKE STREPS BUT WITHOUT ELEMENT WOBNLY.
    'ICase= 3 CALCS STRAIN ONLY
    'ICase= 2 CALCS STRESS ONLY
    'ICase= 0 CALSS STRESS, STRAIN, GEP, VSTRE
    Public Sub STREPS3(ByVal ICase As Integer)
        'STREPS3 -> Uses 3p FEMdll (Init in modPS)
        'TO AVOID NUMBERING IN DISPLACEMENT VECTOR
        Dim BIG As Double
        ' Same steps as STREPS, split by ICase: 0 does both parts, 2 does stresses only and 3 does
        ' displacement values only. Any other value writes only the Gauss point coordinates.
        Dim VOLUM As Double
        Dim D(2, 6) As Double 'nodal displacements for an element
        Dim DERIV(,) As Double
        Dim TEMP As Double
        Dim STGP(4) As Double 'stress components at GP
        Dim PROPER(3) As Double 'for principal stresses
        Dim SA, SB, SC, SE As Double
        Dim PXY, PXZ, PYZ As Double
        Dim i, J, m, ir, k, iCrd, IDIME, INODE As Integer
        NGAUS = 7 'NGAUS=6 Sometimes gives negative principal stresses at some GPs
        ReDim DERIV(2, NGAUS)
        Dim Skip As Integer = 0
        Dim iEqNod As Integer
        Dim iMat As Integer
        Dim iGlNod As Integer
        Dim iEqDOF As Integer
        Dim iGlDOF As Integer
        Dim iDOF As Integer
        Dim iGp As Integer

        For iEqNod = 1 To NELEM 'Loop of Elements 
            iMat = LNODS(iEqNod, 0)
            TEMP = PROPS(iMat, 2)
            For iEqDOF = 1 To Shoring.NNODE
                iGlNod = LNODS(iEqNod, iEqDOF)
                iGlDOF = (iGlNod - 1) * 2
                For iDOF = 1 To NDOFN
                    iGlDOF = iGlDOF + 1
                    D(iDOF, iEqDOF) = ASLOD(iGlDOF)
                Next iDOF
                'INITIALISATION FOR THE ELEMENT CONNECTIVITY ARRAY
                For iCrd = 1 To 2
                    ELCOD(iCrd, iEqDOF) = COORD(iGlNod, iCrd)
                Next iCrd
            Next iEqDOF

            'MODELS RETURNS A LOT OF STUFF FROM SECTION 'BEHAVE'. IT IS USED IN .8125 SLOPE MODULES AND BELOW FOR THICKNESS ONLY

            MODPS((iMat))

            THICK = PROPS(iMat, 3)

            'START THE STRESS/STRAIN CALCULATION
            For iGp = 1 To NGAUS

                Skip = Skip + 1

                TrigGaussRuleInfo(iGp)

                'JACOBS RETURNS Cartesian derivatives (usually shape functions derivatives) for one element at the Centre
                PXY = POSGP(1)
                PXZ = POSGP(2)
                PYZ = POSGP(3)

                SFR2((PXY), (PXZ), (PYZ))

                'THICKNESS MULTIPLIED BY 2*PI*R FOR AXI-SYMMETRIC
                If FEMTYPE = 3 Then
                    THICK = TWOPI * GPCOD(1)
                End If

                If ICase = 0 Or ICase = 3 Then
                    'CALCULATE DERIV
                    For IDIME = 1 To NDIME
                        DERIV(IDIME, iGp) = 0.0


                        For INODE = 1 To Shoring.NNODE
                            DERIV(IDIME, iGp) = DERIV(IDIME, iGp) + D(IDIME, INODE) * SHAPE(INODE)
                        Next INODE
                    Next IDIME

                    'Strain
                    If ResetOn = True Then
                        ASTRE(iEqNod, iGp, 10) = DERIV(1, iGp) 'Strain_22 *100 ie. in % (verticle normal strain)
                        ASTRE(iEqNod, iGp, 11) = DERIV(2, iGp) 'Strain_11 *100 ie. in % (horizontal normal strain)
                    Else
                        ASTRE(iEqNod, iGp, 10) = ASTRE(iEqNod, iGp, 10) + DERIV(1, iGp) 'Strain_22 *100 ie. in % (verticle normal strain)
                        ASTRE(iEqNod, iGp, 11) = ASTRE(iEqNod, iGp, 11) + DERIV(2, iGp) 'Strain_11 *100 ie. in % (horizontal normal strain)
                    End If
                End If

                ASTRE(iEqNod, iGp, 0) = GPCOD(1)
                ASTRE(iEqNod, iGp, 1) = GPCOD(2)

                ' Here VSTRE and the flow value are written only for elements not flagged above
                ' soil.
                If ICase = 0 Or ICase = 2 Then

                    'LNODS(iEqNod, 7) is ==0 when the element centroid is below soil (soil is 1 below)
                    'LNODS(iEqNod, 7) is >0 when the element centroid is above soil (soil is 1 above)
                    If LNODS(iEqNod, 7) > 0 Then 'Water
                        STGP(1) = 0.0
                        STGP(2) = 0.0
                        STGP(3) = 0.0
                        STGP(4) = 0.0
                        PROPER(1) = 0.0
                        PROPER(2) = 0.0
                        PROPER(3) = 0.0
                    Else
                        JACOB2((iEqNod), BIG, (PXY), (PXZ), (PYZ))
                        VOLUM = BIG * WEIGP * THICK / 2.0
                        BMATPS()
                        DBE()

                        'CALCULATE STRAINS AND STRESSES
                        For i = 1 To NSTRE 'Loops No. Of Stress Components
                            STGP(i) = 0.0
                            J = 0
                            For m = 1 To Shoring.NNODE 'Dimension of elem connectivity array
                                For ir = 1 To NDOFN 'Loop Nodal DoFs
                                    J = J + 1
                                    STGP(i) = STGP(i) + DBMAT(i, J) * D(ir, m)
                                Next ir
                            Next m
                        Next i

                        Select Case FEMTYPE
                            Case 1 'Plane Strain

                                STGP(4) = TEMP * (STGP(1) + STGP(2))

                            Case 2 'Plane Stress

                                STGP(4) = 0.0

                            Case 3 'Axi-symmetric

                                'nothing yet

                        End Select 'FEMTYPE

                        'GET STRESSES
                        For k = 1 To NSTR1
                            STRSGEP(k, Skip) = STGP((k))
                        Next k

                        'GET PRINCIPAL STRESSES AND DIRECTION OF SIGMA 1
                        SA = (STGP(1) + STGP(2)) * 0.5
                        SB = (STGP(1) - STGP(2)) * 0.5
                        SC = STGP(3)
                        SE = Math.Sqrt(SB * SB + SC * SC)
                        PROPER(1) = SA + SE
                        PROPER(2) = SA - SE
                        If SB = 0.0 Then SB = 0.000000000000000000001
                        PROPER(3) = Math.Atan2(SC, SB) * 28.647889757 '90/PI

                        ' Slot 3 must be read before it is updated two lines below.
                        VSTRE(iEqNod, iGp, 0) = ASTRE(iEqNod, iGp, 3)
                        VSTRE(iEqNod, iGp, 1) = STGP(2)
                        ASTRE(iEqNod, iGp, 2) = ASTRE(iEqNod, iGp, 2) + STGP(1) 'sig11
                        ASTRE(iEqNod, iGp, 3) = ASTRE(iEqNod, iGp, 3) + STGP(2) 'sig22
                        ASTRE(iEqNod, iGp, 4) = ASTRE(iEqNod, iGp, 4) + STGP(3) 'sig12 SL
                        ASTRE(iEqNod, iGp, 5) = ASTRE(iEqNod, iGp, 5) + STGP(4) 'sig23 Sigma Z

                        ASTRE(iEqNod, iGp, 6) = ASTRE(iEqNod, iGp, 6) + PROPER(1) 'Sigma I is Major Principal Stress
                        ASTRE(iEqNod, iGp, 7) = ASTRE(iEqNod, iGp, 7) + PROPER(2) 'Sigma II is Minor Principal Stress
                        ASTRE(iEqNod, iGp, 8) = PROPER(3) 'Angle of Major Principal Stress measured from horizontal axis
                        Dim ci, cj As Integer
                        ci = Flow.Cell_I(GPCOD(1))
                        cj = Flow.Cell_J(GPCOD(2))
                        ASTRE(iEqNod, iGp, 9) = Flow.FlowCell(cj, ci, 2) 'Flow function value

                    End If
                End If

            Next iGp
        Next iEqNod

    End Sub

    'This replaces the old STREPS !! FASTEr
    'This version contains only those Elements dropped out in FORM frm_MAT
    'Stresses are not refined 8/27/2002 IgprefSlopeV.bas
    Public Sub STREPSC()
        'STREPSC -> Uses Split FEMdll (Init in modPE)

        Dim BIG As Double
        ' This computes the same stresses as STREPS but keeps them only in STRSGEP. ASTRE gets
        ' just the Gauss point coordinates, and VSTRE is also set.
        Dim VOLUM As Double
        Dim D(2, 6) As Double 'nodal displacements for an element
        Dim DERIV(,) As Double
        Dim TEMP As Double
        Dim STGP(4) As Double 'stress components at GP
        Dim PROPER(3) As Double 'for principal stresses
        Dim SA, SB, SC, SE As Double
        Dim PXY, PXZ, PYZ As Double
        Dim i, J, m, ir, k, iCrd As Integer
        NGAUS = 7 'NGAUS=6 Sometimes gives negative principal stresses at some GPs
        ReDim DERIV(2, NGAUS)
        Dim Skip As Integer = 0
        Dim iEqNod As Integer
        Dim iMat As Integer
        Dim iGlNod As Integer
        Dim iEqDOF As Integer
        Dim iGlDOF As Integer
        Dim iDOF As Integer
        Dim iGp As Integer

        For iEqNod = 1 To NELEM 'Loop of Elements
            iMat = LNODS(iEqNod, 0)
            TEMP = PROPS(iMat, 2)
            For iEqDOF = 1 To Shoring.NNODE
                iGlNod = LNODS(iEqNod, iEqDOF)
                iGlDOF = (iGlNod - 1) * 2
                For iDOF = 1 To NDOFN
                    iGlDOF = iGlDOF + 1
                    D(iDOF, iEqDOF) = ASLOD(iGlDOF)
                Next iDOF
                'INITIALISATION FOR THE ELEMENT CONNECTIVITY ARRAY
                For iCrd = 1 To 2
                    ELCOD(iCrd, iEqDOF) = COORD(iGlNod, iCrd)
                Next iCrd
            Next iEqDOF

            'MODELS RETURNS A LOT OF STUFF FROM SECTION 'BEHAVE'. IT IS USED IN .8125 SLOPE MODULES AND BELOW FOR THICKNESS ONLY

            MODPS((iMat))

            THICK = PROPS(iMat, 3)

            'START THE STRESS/STRAIN CALCULATION
            For iGp = 1 To NGAUS

                Skip = Skip + 1

                TrigGaussRuleInfo(iGp)

                'JACOBS RETURNS Cartesian derivatives (usually shape functions derivatives) for one element at the Centre
                PXY = POSGP(1)
                PXZ = POSGP(2)
                PYZ = POSGP(3)

                SFR2((PXY), (PXZ), (PYZ))

                'THICKNESS MULTIPLIED BY 2*PI*R FOR AXI-SYMMETRIC
                If FEMTYPE = 3 Then
                    THICK = TWOPI * GPCOD(1)
                End If

                If LNODS(iEqNod, 7) > 0 Then
                    STGP(1) = 0.0
                    STGP(2) = 0.0
                    STGP(3) = 0.0
                    STGP(4) = 0.0
                    PROPER(1) = 0.0
                    PROPER(2) = 0.0
                    PROPER(3) = 0.0

                Else

                    JACOB2((iEqNod), BIG, (PXY), (PXZ), (PYZ))
                    VOLUM = BIG * WEIGP * THICK / 2.0
                    BMATPS()
                    DBE()

                    'CALCULATE STRAINS AND STRESSES
                    For i = 1 To NSTRE 'Loops No. Of Stress Components
                        STGP(i) = 0.0
                        J = 0
                        For m = 1 To Shoring.NNODE 'Dimension of elem connectivity array
                            For ir = 1 To NDOFN 'Loop Nodal DoFs
                                J = J + 1
                                STGP(i) = STGP(i) + DBMAT(i, J) * D(ir, m)
                            Next ir
                        Next m
                    Next i

                    Select Case FEMTYPE
                        Case 1 'Plane Strain

                            STGP(4) = TEMP * (STGP(1) + STGP(2))

                        Case 2 'Plane Stress

                            STGP(4) = 0.0

                        Case 3 'Axi-symmetric

                            'nothing yet

                    End Select 'FEMTYPE

                    'GET STRESSES
                    For k = 1 To NSTR1
                        STRSGEP(k, Skip) = STGP((k))
                    Next k

                    'GET PRINCIPAL STRESSES AND DIRECTION OF SIGMA 1
                    SA = (STGP(1) + STGP(2)) * 0.5
                    SB = (STGP(1) - STGP(2)) * 0.5
                    SC = STGP(3)
                    SE = Math.Sqrt(SB * SB + SC * SC)
                    PROPER(1) = SA + SE
                    PROPER(2) = SA - SE
                    If SB = 0.0 Then SB = 0.000000000000000000001
                    PROPER(3) = Math.Atan2(SC, SB) * 28.647889757 '90/PI
                End If

                ' ASTRE slot 3 is not updated in this routine, so VSTRE slot 0 gets whatever an
                ' earlier STREPS or STREPS3 call left.
                VSTRE(iEqNod, iGp, 0) = ASTRE(iEqNod, iGp, 3)
                VSTRE(iEqNod, iGp, 1) = STGP(2)
                ASTRE(iEqNod, iGp, 0) = GPCOD(1) 'X
                ASTRE(iEqNod, iGp, 1) = GPCOD(2) 'Y


            Next iGp

        Next iEqNod

    End Sub


    ''' <summary>
    ''' Sets POSGP(1..3), the area coordinates of Gauss point "point", and its weight WEIGP for the
    ''' rule chosen by NGAUS; point must be 1 to NGAUS. Each rule's weights sum to 1, and each
    ''' point's coordinates sum to 1. For NGAUS other than 1, 3, 6 or 7 nothing is written and the
    ''' previous values stay.
    ''' </summary>
    Public Sub TrigGaussRuleInfo(ByVal point As Integer)
        Dim TA, TB As Double

        Select Case NGAUS
            Case 1
                POSGP(1) = 1.0 / 3.0
                POSGP(2) = 1.0 / 3.0
                POSGP(3) = 1.0 / 3.0
                WEIGP = 1.0
            Case 3
                POSGP(1) = 1.0 / 6.0
                POSGP(2) = 1.0 / 6.0
                POSGP(3) = 1.0 / 6.0
                WEIGP = 1.0 / 3.0
                ' Each point puts 2/3 on its own coordinate and 1/6 on the other two.
                POSGP(point) = 2.0 / 3.0
            Case 6
                ' TA is about 0.4459 and TB about 0.0916. The weights come to about 0.2234 for
                ' points 1 to 3 and 0.1100 for points 4 to 6.
                TA = (8.0 - Math.Sqrt(10.0) + Math.Sqrt(38.0 - 44.0 * Math.Sqrt(2.0 / 5.0))) / 18.0
                TB = (8.0 - Math.Sqrt(10.0) - Math.Sqrt(38.0 - 44.0 * Math.Sqrt(2.0 / 5.0))) / 18.0
                If point < 4 Then
                    POSGP(1) = TA
                    POSGP(2) = TA
                    POSGP(3) = TA
                    WEIGP = (620.0 + Math.Sqrt(213125 - 53320 * Math.Sqrt(10.0))) / 3720.0
                    POSGP(point) = 1.0 - 2.0 * TA
                End If
                If point > 3 Then
                    POSGP(1) = TB
                    POSGP(2) = TB
                    POSGP(3) = TB
                    WEIGP = (620.0 - Math.Sqrt(213125 - 53320 * Math.Sqrt(10.0))) / 3720.0
                    POSGP(point - 3) = 1.0 - 2.0 * TB
                End If
            Case 7
                ' TA is about 0.1013 and TB about 0.4701, so points 1 to 3 sit near the vertices
                ' (0.7974 on their own coordinate) and points 4 to 6 near the edge midpoints.
                ' Weights are about 0.1259 and 0.1324, plus 0.225 for the centroid: 3*0.1259 +
                ' 3*0.1324 + 0.225 = 1.
                TA = (6.0 - Math.Sqrt(15.0)) / 21.0 'Computation of Gaussian weights
                TB = (6.0 + Math.Sqrt(15.0)) / 21.0 'and abscissa
                If point < 4 Then
                    POSGP(1) = TA
                    POSGP(2) = TA
                    POSGP(3) = TA
                    WEIGP = (155.0 - Math.Sqrt(15.0)) / 1200.0
                    POSGP(point) = 1.0 - 2.0 * TA
                End If
                If point > 3 And point < 7 Then
                    POSGP(1) = TB
                    POSGP(2) = TB
                    POSGP(3) = TB
                    WEIGP = (155.0 + Math.Sqrt(15.0)) / 1200.0
                    POSGP(point - 3) = 1.0 - 2.0 * TB
                End If
                If point = 7 Then
                    POSGP(1) = 1.0 / 3.0
                    POSGP(2) = 1.0 / 3.0
                    POSGP(3) = 1.0 / 3.0
                    WEIGP = 0.225
                End If
        End Select

    End Sub

#End Region

End Module
