''' <summary>
''' Runs an incremental, iterative elasto-plastic finite element analysis of a 2D or axisymmetric
''' body. FEM2DEP_MAIN applies the loads that LOADPS2 builds in shrinking increments through INCREM.
''' Within each increment it repeats stiffness assembly, solution, stress recovery in RESIDU and the
''' residual check in CONVER until the residual ratio meets the tolerance or MITER runs out. The
''' plasticity routines pass results through module fields, so INVAR must run before YIELDF and
''' YIELDF before FLOWPL. Gauss-point history in STRSGEP, EPSTN and EFFST persists across
''' iterations, and OUTPUT copies results into ASTRE after each increment.
''' </summary>
Module FEM2DEP
    ''' <summary>
    ''' RLOAD holds the full equivalent nodal load per element row and element DOF, as LOADPS2
    ''' builds it; TLOAD accumulates the applied share of it, FACTO at a time. STFOR and TOFOR are
    ''' the global vectors CONVER fills from ELOAD and TLOAD.
    ''' </summary>
    Public STFOR(), TOFOR() As Single, RLOAD(,), TLOAD(,) As Single
    ''' <summary>
    ''' STRSGEP stores total stress per component (rows) and Gauss point (columns), and EPSTN the
    ''' accumulated equivalent plastic strain per Gauss point; RESIDU updates both and they carry
    ''' over between iterations and increments.
    ''' </summary>
    Public STRSGEP(,) As Single, EPSTN() As Single, TREAC() As Single
    ''' <summary>
    ''' EFFST keeps each Gauss point's last yield-function value, which RESIDU compares with the
    ''' current yield stress to tell first yield from continued loading; YDRATIO is set to 10 at
    ''' plastic points and 0 at elastic ones.
    ''' </summary>
    Public EFFST() As Single, YDRATIO() As Single
    ''' <summary>
    ''' RESID and RETOT end up as Euclidean norms of the residual and total force vectors; REMAX is
    ''' the largest absolute residual component, shown on the form.
    ''' </summary>
    Public TFACT, FACTO, RESID, RETOT As Double, REMAX As Double, TDISP() As Single
    Public NLOCA, NDOEN, NTOTV As Integer, ABETA As Double
    Private MATNO, MTOTV As Integer
    Public NCHEK, NITER As Integer
    ''' <summary>
    ''' Written by INVAR and read by YIELDF and RESIDU: the Lode angle in radians, the deviatoric
    ''' invariants J2 and J3, the square root of J2, and the yield-function value for the criterion
    ''' NCRIT selects.
    ''' </summary>
    Private THETAEP, VARJ2, VARJ3, YIELD, STEFF As Double
    ''' <summary>
    ''' ALGOR sets KRESL, and only the value 1 makes FEM2DEP_MAIN rebuild the element stiffness.
    ''' </summary>
    Public NCRIT, NTOTG, NINCS, KRESL, NALGO, IINCS, IITER, MITER As Integer
    ''' <summary>
    ''' Scratch vectors shared by LINEAR, INVAR, YIELDF, FLOWPL, RESIDU and STIFPS2; entries 1 and 2
    ''' are the in-plane normal components, 3 the shear and 4 the out-of-plane (hoop) normal
    ''' component.
    ''' </summary>
    Private STRAN(4), STRES(4), ELDIS(2, 6), AVECT(4), DEVIA(4), DVECT(4), DESIG(4), SIGMA(4), SGTOT(4) As Single
    ''' <summary>
    ''' Later tests override earlier ones. NALGO 1 rebuilds stiffness only at the first iteration of
    ''' the first increment, and NALGO 4 does so there and at the second iteration of every
    ''' increment. Since FEM2DEP_MAIN sets NALGO to 1, STIFPS2 runs once per analysis and later
    ''' increments reuse that stiffness.
    ''' </summary>
    Public Sub ALGOR()
        KRESL = 2
        If NALGO = 1 And IINCS = 1 And IITER = 1 Then KRESL = 1
        If NALGO = 2 Then KRESL = 1                             ' Always form stiffness
        If NALGO = 3 And IITER = 1 Then KRESL = 1               ' Form only at first iteration
        If NALGO = 4 And IINCS = 1 And IITER = 1 Then KRESL = 1
        If NALGO = 4 And IITER = 2 Then KRESL = 1
        If NCRIT = 5 And IITER = 2 Then KRESL = 3
        ' ReDim without Preserve zeroes FIXED, so only the first iteration of an increment sees
        ' the prescribed values INCREM scaled by FACTO, and later iterations see zeros there.
        If IITER <> 1 Then ReDim FIXED(NEQNS)
    End Sub
    ''' <summary>
    ''' Advances the load factor by FACTO and adds that fraction of RLOAD both to ELOAD, which after
    ''' the first increment holds the residual CONVER left, and to the running total TLOAD. With
    ''' FACTO 0.625 and an RLOAD entry of 8, TLOAD grows by 5 and ELOAD becomes the old residual
    ''' plus 5.
    ''' </summary>
    Public Sub INCREM()
        TFACT = TFACT + FACTO
        frmFEMCal.Label16.Text = Format(TFACT, "0.00")
        For I = 1 To NELEM
            For J = 1 To NEVAB
                ELOAD(I, J) = ELOAD(I, J) + RLOAD(I, J) * FACTO
                TLOAD(I, J) = TLOAD(I, J) + RLOAD(I, J) * FACTO
            Next J
        Next I
        ' Prescribed values are scaled from FIXED1 and not accumulated, so each increment imposes
        ' only its own share.
        For I = 1 To NEQNS
            FIXED(I) = FIXED1(I) * FACTO
        Next
    End Sub
    Public Sub CONVER()
        ' The local NELEM hides the shared element count, so the loop bounds name FEM2D.NELEM
        ' explicitly.
        Dim NELEM, L, N, I As Integer
        Dim TJUNK, AREMAX As Single
        NCHEK = 0 : RESID = 0.0 : RETOT = 0.0
        REMAX = 0.0
        ' ReDim restarts both global vectors at zero on each call, and a node shared by several
        ' elements receives the sum of their contributions.
        ReDim STFOR(NTOTV), TOFOR(NTOTV)
        For NELEM = 1 To FEM2D.NELEM
            L = 0
            For II = 1 To Shoring.NNODE
                ' The absolute value lets a negative node entry still map to its node; the global
                ' index is (N-1)*NDOFN+J, so node 3 with two DOFs fills entries 5 and 6.
                N = Math.Abs((LNODS(NELEM, II)))
                For J = 1 To NDOFN
                    L = L + 1
                    I = (N - 1) * NDOFN + J
                    STFOR(I) = STFOR(I) + ELOAD(NELEM, L)
                    TOFOR(I) = TOFOR(I) + TLOAD(NELEM, L)
                Next
            Next II
        Next NELEM
        For I = 1 To NTOTV
            TJUNK = TOFOR(I) - STFOR(I)
            RESID = RESID + TJUNK * TJUNK
            RETOT = RETOT + TOFOR(I) * TOFOR(I)
            AREMAX = Math.Abs(TJUNK)
            If (AREMAX > REMAX) Then
                REMAX = AREMAX
            End If
        Next I
        ' Each element's internal forces are replaced by applied minus internal, so the next
        ' INCREM and assembly act on the out-of-balance load.
        For NELEM = 1 To FEM2D.NELEM
            For J = 1 To NEVAB
                ELOAD(NELEM, J) = TLOAD(NELEM, J) - ELOAD(NELEM, J)
            Next J
        Next NELEM
        RESID = Math.Sqrt(RESID)
        RETOT = Math.Sqrt(RETOT)
        RATIO = 100.0 * RESID / RETOT
        ' The residual is a percentage of the total-force norm: RESID 2 against RETOT 100 gives
        ' RATIO 2, under the default tolerance of 10 set on the form. From the second iteration a
        ' ratio above the previous one sets 999, which FEM2DEP_MAIN treats like any nonzero NCHEK.
        If RATIO > TOLER Then NCHEK = 1
        If IITER <> 1 Then
            If RATIO > PVALU Then NCHEK = 999
        End If
        ' PVALU keeps this ratio for the comparison at the next call.
        PVALU = RATIO
    End Sub
    Public Sub INVAR(ByVal LPROP As Integer, ByVal STEMP() As Single)
        Dim SINT3 As Single
        Dim SMEAN As Single
        SMEAN = (STEMP(1) + STEMP(2) + STEMP(4)) / 3.0
        DEVIA(1) = STEMP(1) - SMEAN
        DEVIA(2) = STEMP(2) - SMEAN
        ' The shear component has no mean part to remove.
        DEVIA(3) = STEMP(3)
        DEVIA(4) = STEMP(4) - SMEAN
        ' Shear counts fully and the normal deviators by half, giving J2 for a stress state with
        ' one shear component.
        VARJ2 = DEVIA(3) * DEVIA(3) + 0.5 * (DEVIA(1) * DEVIA(1) + DEVIA(2) * DEVIA(2) + DEVIA(4) * DEVIA(4))
        ' Because the deviator's normal parts sum to zero, this equals DEVIA(4)*(DEVIA(1)*DEVIA(2)
        ' - DEVIA(3)^2), the determinant of the deviator.
        VARJ3 = DEVIA(4) * (DEVIA(4) * DEVIA(4) - VARJ2)
        STEFF = Math.Sqrt(VARJ2)
        ' A purely hydrostatic state, with all normal stresses equal and no shear, gives zero J2;
        ' the Lode angle is then taken as zero instead of dividing by zero.
        If STEFF * VARJ2 = 0.0 Then
            SINT3 = 0.0
        Else
            SINT3 = -3.0 * ROOT3 * VARJ3 / (2.0 * VARJ2 * STEFF)
            ' Clamping keeps Asin defined under rounding, so THETAEP stays between minus and plus
            ' 30 degrees.
            If SINT3 > 1.0 Then SINT3 = 1.0
            If SINT3 < -1.0 Then SINT3 = -1.0
        End If
        THETAEP = Math.Asin(SINT3) / 3.0
        Select Case NCRIT
            ' Cases 1 to 4 are the Tresca, von Mises, Mohr-Coulomb and Drucker-Prager forms; an
            ' NCRIT outside 1 to 4 leaves YIELD at its previous value.
            Case 1
                YIELD = 2.0 * Math.Cos(THETAEP) * STEFF
            Case 2
                YIELD = ROOT3 * STEFF
            Case 3
                PHIRA = PROPS(LPROP, 7) * DTOR
                SNPHI = Math.Sin(PHIRA)
                YIELD = SMEAN * SNPHI + STEFF * (Math.Cos(THETAEP) - Math.Sin(THETAEP) * SNPHI / ROOT3)
            Case 4
                PHIRA = PROPS(LPROP, 7) * DTOR
                SNPHI = Math.Sin(PHIRA)
                YIELD = 6.0 * SMEAN * SNPHI / (ROOT3 * (3.0 - SNPHI)) + STEFF
        End Select
    End Sub
    ''' <summary>
    ''' Builds the flow vector AVECT, the stress gradient of the chosen yield function, as
    ''' CONS1*VECA1 + CONS2*VECA2 + CONS3*VECA3. VECA1 is the gradient of the first stress
    ''' invariant, VECA2 that of the square root of J2 and VECA3 that of J3. It reads DEVIA, VARJ2,
    ''' STEFF and THETAEP from the last INVAR call. When STEFF is zero the whole body is skipped and
    ''' AVECT keeps its previous contents.
    ''' </summary>
    Public Sub YIELDF(ByVal LPROP As Single)
        Dim CONS1, CONS2, CONS3 As Single
        Dim ABTHE, COS3T, COSTH, FRICT As Single
        Dim ISTR1 As Integer
        Dim PLUMI, SINTH, TANT3, TANTH As Single
        Dim VECA1(4), VECA2(4), VECA3(4) As Single
        If STEFF <> 0.0 Then
            FRICT = PROPS(LPROP, 7)
            TANTH = Math.Tan(THETAEP)
            TANT3 = Math.Tan(3.0 * THETAEP)
            SINTH = Math.Sin(THETAEP)
            COSTH = Math.Cos(THETAEP)
            COS3T = Math.Cos(3.0 * THETAEP)
            VECA1(1) = 1.0
            VECA1(2) = 1.0
            VECA1(3) = 0.0
            VECA1(4) = 1.0
            If STEFF = 0.0 Then STEFF = 0.1
            For ISTR1 = 1 To NSTR1
                VECA2(ISTR1) = DEVIA(ISTR1) / (2.0 * STEFF)
            Next
            ' The shear entry is twice what the loop gave, matching engineering shear strain
            ' against a single shear stress component.
            VECA2(3) = DEVIA(3) / STEFF
            VECA3(1) = DEVIA(2) * DEVIA(4) + VARJ2 / 3.0
            VECA3(2) = DEVIA(1) * DEVIA(4) + VARJ2 / 3.0
            VECA3(3) = -2.0 * DEVIA(3) * DEVIA(4)
            VECA3(4) = DEVIA(1) * DEVIA(2) - DEVIA(3) * DEVIA(3) + VARJ2 / 3.0
            Select Case NCRIT
                Case 1
                    CONS1 = 0.0
                    ABTHE = Math.Abs(THETAEP * RTOD)
                    ' Near the Tresca corners, where the angle reaches 29 degrees against a limit
                    ' of 30, TANT3 and 1/COS3T grow without bound, so the smooth von Mises
                    ' gradient is used instead.
                    If ABTHE < 29.0 Then
                        CONS2 = 2.0 * (COSTH + SINTH * TANT3)
                        CONS3 = ROOT3 * SINTH / (VARJ2 * COS3T)
                    Else
                        CONS2 = ROOT3
                        CONS3 = 0.0
                    End If
                Case 2
                    CONS1 = 0.0
                    CONS2 = ROOT3
                    CONS3 = 0.0
                Case 3
                    CONS1 = Math.Sin(FRICT * DTOR) / 3.0
                    ABTHE = Math.Abs(THETAEP * RTOD)
                    If ABTHE < 29.0 Then
                        CONS2 = COSTH * (1.0 + TANTH * TANT3 + CONS1 * (TANT3 - TANTH) * ROOT3)
                        CONS3 = (ROOT3 * SINTH + 3.0 * CONS1 * COSTH) / (2.0 * VARJ2 * COS3T)
                    Else
                        CONS3 = 0.0
                        PLUMI = 1.0
                        ' At the Mohr-Coulomb corners the side is chosen by the sign of THETAEP,
                        ' and positive angles take the minus branch.
                        If THETAEP > 0.0 Then PLUMI = -1.0
                        CONS2 = 0.5 * (ROOT3 + PLUMI * CONS1 * ROOT3)
                    End If
                Case 4
                    SNPHI = Math.Sin(FRICT * DTOR)
                    ' Drucker-Prager has no Lode-angle term, so only the pressure and J2 parts
                    ' remain.
                    CONS1 = 2.0 * SNPHI / (ROOT3 * (3.0 - SNPHI))
                    CONS2 = 1.0
                    CONS3 = 0.0
            End Select
            For ISTR1 = 1 To NSTR1
                AVECT(ISTR1) = CONS1 * VECA1(ISTR1) + CONS2 * VECA2(ISTR1) + CONS3 * VECA3(ISTR1)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Computes DVECT as the isotropic elastic matrix times AVECT from PROPS columns 1 (YOUNG) and
    ''' 2 (POISS), and ABETA as 1/(H + AVECT·DVECT) with H from column 6. RESIDU uses them to size
    ''' the plastic multiplier, and STIFPS2 uses them to reduce DMATX by ABETA·DVECT·DVECTᵀ.
    ''' </summary>
    Public Sub FLOWPL(ByVal LPROP As Object)
        Dim DENOM, FMUL1, FMUL2, FMUL3, HARDS As Single
        Dim ISTR1 As Integer
        Dim POISS As Single
        Dim YOUNG As Single = PROPS(LPROP, 1)
        POISS = PROPS(LPROP, 2)
        HARDS = PROPS(LPROP, 6)
        ' FMUL1 is twice the shear modulus: YOUNG 200 and POISS 0.25 give 160, and FMUL2 then adds
        ' 80 times the sum of the normal components.
        FMUL1 = YOUNG / (1.0 + POISS)
        ' FEMTYPE 2 uses the plane-stress elastic coefficients, and every other type uses the
        ' three-dimensional ones that couple the out-of-plane component.
        If FEMTYPE <> 2 Then
            FMUL2 = YOUNG * POISS * (AVECT(1) + AVECT(2) + AVECT(4)) / ((1.0 + POISS) * (1.0 - 2.0 * POISS))
            DVECT(1) = FMUL1 * AVECT(1) + FMUL2
            DVECT(2) = FMUL1 * AVECT(2) + FMUL2
            ' The shear term uses half of FMUL1, the shear modulus.
            DVECT(3) = 0.5 * AVECT(3) * YOUNG / (1.0 + POISS)
            DVECT(4) = FMUL1 * AVECT(4) + FMUL2
        Else
            FMUL3 = YOUNG * POISS * (AVECT(1) + AVECT(2)) / (1.0 - POISS * POISS)
            DVECT(1) = FMUL1 * AVECT(1) + FMUL3
            DVECT(2) = FMUL1 * AVECT(2) + FMUL3
            DVECT(3) = 0.5 * AVECT(3) * YOUNG / (1.0 + POISS)
            DVECT(4) = FMUL1 * AVECT(4) + FMUL3
        End If
        DENOM = HARDS
        For ISTR1 = 1 To NSTR1
            DENOM = DENOM + AVECT(ISTR1) * DVECT(ISTR1)
        Next
        ' A zero denominator gives ABETA 0, which removes the plastic correction in both callers
        ' instead of dividing by zero.
        If DENOM = 0.0 Then
            ABETA = 0.0
        Else
            ABETA = 1.0 / DENOM
        End If
    End Sub
    ''' <summary>
    ''' For each Gauss point, forms strain from the displacements in ASLOD (read after GELIMBS),
    ''' gets the elastic stress increment from LINEAR, and decides from the old and trial
    ''' yield-function values whether the point stays elastic, first yields or keeps yielding.
    ''' Plastic points are integrated in sub-steps and scaled back onto the hardened surface. It
    ''' then rebuilds ELOAD as the integral of Bᵀσ, the internal force CONVER compares with TLOAD.
    ''' </summary>
    Public Sub RESIDU()
        Dim DJACB, DVOLU As Double
        Dim EXISP, ETASP, ZETASP As Double
        Dim AGASH, ASTEP, BGASH, BRING, CURYS, DLAMD, ESCUR, ESPRE, FRICT, HARDS, PREYS, REDUC, RFACT, UNIAX As Single
        Dim LPROP As Single
        Dim STATE As String
        Dim IDOFN, IELEM, IGAUS, INODE, ISTEP, ISTR1, JSTRE, KGAUS, LNODE, MGASH, MSTEP, NPOSN As Integer
        ' ELOAD is cleared here and refilled with internal forces, so whatever CONVER left in it
        ' is discarded.
        ReDim ELOAD(NELEM, NEVAB)
        Diverge = False
        KGAUS = 0
        For IELEM = 1 To NELEM
            LPROP = LNODS(IELEM, 0)
            UNIAX = PROPS(LPROP, 5)
            HARDS = PROPS(LPROP, 6)
            FRICT = PROPS(LPROP, 7)
            ' For Mohr-Coulomb and Drucker-Prager the column-5 value is rescaled to the same form
            ' as INVAR's YIELD; at zero friction angle the Mohr-Coulomb factor is 1.
            If NCRIT = 3 Then UNIAX = PROPS(LPROP, 5) * Math.Cos(FRICT * DTOR)
            If NCRIT = 4 Then UNIAX = 6.0 * PROPS(LPROP, 5) * Math.Cos(FRICT * DTOR) / (ROOT3 * (3.0 - Math.Sin(FRICT * DTOR)))
            For INODE = 1 To Shoring.NNODE
                LNODE = Math.Abs(LNODS(IELEM, INODE))
                NPOSN = (LNODE - 1) * NDOFN
                For IDOFN = 1 To NDOFN
                    NPOSN = NPOSN + 1
                    ELCOD(IDOFN, INODE) = COORD(LNODE, IDOFN)
                    ' A displacement magnitude above 1e10 sets Diverge and leaves at once with
                    ' ELOAD only partly rebuilt; STIFPS2 shows a message when it finds Diverge
                    ' set.
                    If Math.Abs(ASLOD(NPOSN)) > 10000000000.0 Then
                        Diverge = True
                        Exit Sub
                    End If
                    ELDIS(IDOFN, INODE) = ASLOD(NPOSN)
                Next
            Next
            MODPS(LPROP)
            THICK = PROPS(LPROP, 3)
            For IGAUS = 1 To NGAUS
                TrigGaussRuleInfo(IGAUS)
                EXISP = POSGP(1) : ETASP = POSGP(2) : ZETASP = POSGP(3)
                ' KGAUS counts across all elements, so point n of element e is entry (e-1)*NGAUS+n
                ' of the history arrays, matching NTOTG = NELEM*NGAUS.
                KGAUS = KGAUS + 1
                SFR2(EXISP, ETASP, ZETASP)
                If FEMTYPE = 3 Then THICK = TWOPI * GPCOD(1)
                JACOB2(IELEM, DJACB, EXISP, ETASP, ZETASP)
                ' DVOLU is the Jacobian determinant times weight, thickness and one half; for
                ' FEMTYPE 3 THICK becomes TWOPI times the point's first coordinate.
                DVOLU = DJACB * WEIGP * THICK / 2.0
                BMATPS()
                LINEAR(LPROP)
                ' PREYS is the yield stress reached so far under linear hardening: column 5 plus
                ' column 6 times the accumulated plastic strain.
                PREYS = UNIAX + EPSTN(KGAUS) * HARDS
                For ISTR1 = 1 To NSTR1
                    DESIG(ISTR1) = STRES(ISTR1)
                    SIGMA(ISTR1) = STRSGEP(ISTR1, KGAUS) + STRES(ISTR1)
                Next
                INVAR(LPROP, SIGMA)
                ' A negative ESPRE means the point was inside the surface before this iteration.
                ' With EFFST 80, PREYS 100 and trial YIELD 120, ESCUR is 20 and REDUC is 20/40 =
                ' 0.5, so half the increment is elastic and half plastic.
                ESPRE = EFFST(KGAUS) - PREYS
                If ESPRE < 0.0 Then
                    ESCUR = YIELD - PREYS
                    If ESCUR <= 0.0 Then
                        STATE = "ELASTIC"
                    Else
                        STATE = "PLASTIC"
                        REDUC = ESCUR / (YIELD - EFFST(KGAUS))
                    End If
                Else
                    ' A point already on the surface yields again only if its trial value exceeds
                    ' the old one; otherwise it is unloading and is treated as elastic.
                    ESCUR = YIELD - EFFST(KGAUS)
                    If ESCUR <= 0.0 Then
                        STATE = "ELASTIC"
                    Else
                        STATE = "PLASTIC"
                        REDUC = 1.0
                    End If
                End If
                Select Case STATE
                    Case "PLASTIC"
                        YDRATIO(KGAUS) = 10.0
                        If UNIAX = 0.0 Then UNIAX = 0.1
                        ' Sub-steps grow with the overshoot relative to UNIAX: ESCUR 20 with UNIAX
                        ' 100 gives 2.6, which assignment to the Integer MSTEP rounds to 3, capped
                        ' at 100. ASTEP is then set back to that whole count so the plastic part
                        ' divides evenly.
                        ASTEP = ESCUR * 8.0 / UNIAX + 1.0
                        If ASTEP > 100.0 Then ASTEP = 100.0
                        MSTEP = ASTEP
                        ASTEP = MSTEP
                        RFACT = 1.0 - REDUC
                        For ISTR1 = 1 To NSTR1
                            ' SGTOT starts at the old stress plus the elastic fraction 1-REDUC of
                            ' the increment, and STRES becomes the plastic fraction split into
                            ' ASTEP equal pieces.
                            SGTOT(ISTR1) = STRSGEP(ISTR1, KGAUS) + RFACT * STRES(ISTR1)
                            STRES(ISTR1) = REDUC * STRES(ISTR1) / ASTEP
                        Next
                        For ISTEP = 1 To MSTEP
                            INVAR(LPROP, SGTOT)
                            YIELDF(LPROP)
                            FLOWPL(LPROP)
                            AGASH = 0.0
                            For ISTR1 = 1 To NSTR1
                                AGASH = AGASH + AVECT(ISTR1) * STRES(ISTR1)
                            Next
                            ' The plastic multiplier is ABETA times AVECT·dσ; a negative value is
                            ' cut to zero so a sub-step never lowers plastic strain.
                            DLAMD = AGASH * ABETA
                            If DLAMD < 0.0 Then DLAMD = 0.0
                            BGASH = 0.0
                            For ISTR1 = 1 To NSTR1
                                ' BGASH takes each component before it is updated in the same
                                ' pass, so the plastic-work term uses the stress at the start of
                                ' the sub-step.
                                BGASH = BGASH + AVECT(ISTR1) * SGTOT(ISTR1)
                                SGTOT(ISTR1) = SGTOT(ISTR1) + STRES(ISTR1) - DLAMD * DVECT(ISTR1)
                            Next
                            ' Equivalent plastic strain grows by the plastic work DLAMD·(AVECT·σ)
                            ' divided by the current YIELD.
                            EPSTN(KGAUS) = EPSTN(KGAUS) + DLAMD * BGASH / YIELD
                        Next
                        INVAR(LPROP, SGTOT)
                        CURYS = UNIAX + EPSTN(KGAUS) * HARDS
                        BRING = 1.0
                        ' Stress that drifted outside the hardened surface is scaled down
                        ' uniformly: YIELD 105 against CURYS 100 gives BRING about 0.952, while
                        ' stress inside is left as is.
                        If YIELD > CURYS Then BRING = CURYS / YIELD
                        For ISTR1 = 1 To NSTR1
                            STRSGEP(ISTR1, KGAUS) = BRING * SGTOT(ISTR1)
                        Next
                        EFFST(KGAUS) = BRING * YIELD
                    Case "ELASTIC"
                        YDRATIO(KGAUS) = 0.0
                        For ISTR1 = 1 To NSTR1
                            ' Elastic points keep the trial stress and record its yield-function
                            ' value as EFFST.
                            STRSGEP(ISTR1, KGAUS) = STRSGEP(ISTR1, KGAUS) + DESIG(ISTR1)
                        Next
                        EFFST(KGAUS) = YIELD
                End Select
                ' Internal force per element DOF is the sum over points of Bᵀσ·DVOLU, using the
                ' updated total stress.
                MGASH = 0
                For INODE = 1 To Shoring.NNODE
                    For IDOFN = 1 To NDOFN
                        MGASH = MGASH + 1
                        For JSTRE = 1 To NSTRE
                            ELOAD(IELEM, MGASH) = ELOAD(IELEM, MGASH) + BMATX(JSTRE, MGASH) * STRSGEP(JSTRE, KGAUS) * DVOLU
                        Next
                    Next
                Next
            Next
        Next
    End Sub
    ''' <summary>
    ''' Builds each element's tangent stiffness as the sum over Gauss points of Bᵀ·DBMAT·DVOLU,
    ''' where DBE forms DBMAT after MODPS has set DMATX and the plastic reduction may have been
    ''' applied. Only the upper triangle is integrated, and it is packed row by row into SESTI.
    ''' </summary>
    Public Sub STIFPS2()
        Dim DJACB, DVOLU As Double
        Dim EXISP, ETASP, ZETASP As Double
        Dim KOUNT, IDIME, IELEM, IEVAB, IGAUS, INODE, ISTRE, JEVAB, KGAUS, LNODE, LPROP As Integer
        Dim ISTR1, JSTRE As Integer
        ' 78 is 12*13/2, the size of the upper triangle of a 12 by 12 element matrix.
        ReDim SESTI(NELEM, 78)
        KGAUS = 0
        For IELEM = 1 To NELEM
            LPROP = LNODS(IELEM, 0)
            For INODE = 1 To Shoring.NNODE
                LNODE = LNODS(IELEM, INODE)
                For IDIME = 1 To 2
                    ELCOD(IDIME, INODE) = COORD(LNODE, IDIME)
                Next
            Next
            MODPS(LPROP)
            THICK = PROPS(LPROP, 3)
            For IEVAB = 1 To NEVAB
                For JEVAB = 1 To NEVAB
                    ESTIF(IEVAB, JEVAB) = 0.0
                Next
            Next
            For IGAUS = 1 To NGAUS
                TrigGaussRuleInfo(IGAUS)
                EXISP = POSGP(1) : ETASP = POSGP(2) : ZETASP = POSGP(3)
                KGAUS = KGAUS + 1
                ' Shape functions are evaluated here only for FEMTYPE 3, where the radius GPCOD(1)
                ' sets the thickness.
                If FEMTYPE = 3 Then
                    SFR2(EXISP, ETASP, ZETASP)
                    THICK = TWOPI * GPCOD(1)
                End If
                JACOB2(IELEM, DJACB, EXISP, ETASP, ZETASP)
                DVOLU = DJACB * WEIGP * THICK / 2.0
                BMATPS()
                If Not Diverge Then
                    ' The reduction applies only after the first increment and only at points with
                    ' plastic strain; it starts from the stored stress, and INVAR, YIELDF and
                    ' FLOWPL must run in that order.
                    If IINCS <> 1 And EPSTN(KGAUS) <> 0.0 Then
                        For ISTR1 = 1 To NSTR1
                            STRES(ISTR1) = STRSGEP(ISTR1, KGAUS)
                        Next
                        INVAR(LPROP, STRES)
                        YIELDF(LPROP)
                        FLOWPL(LPROP)
                        For ISTRE = 1 To NSTRE
                            For JSTRE = 1 To NSTRE
                                DMATX(ISTRE, JSTRE) = DMATX(ISTRE, JSTRE) - ABETA * DVECT(ISTRE) * DVECT(JSTRE)
                            Next
                        Next
                    End If
                Else
                    ' When RESIDU has flagged divergence, a message box appears for each Gauss
                    ' point and the unreduced DMATX is used.
                    MsgBox("Diverge")
                End If
                DBE()
                For IEVAB = 1 To NEVAB
                    For JEVAB = IEVAB To NEVAB
                        For ISTRE = 1 To NSTRE
                            ESTIF(IEVAB, JEVAB) = ESTIF(IEVAB, JEVAB) + BMATX(ISTRE, IEVAB) * DBMAT(ISTRE, JEVAB) * DVOLU
                        Next
                    Next
                Next
            Next
            ' KOUNT walks the packed triangle, storing (1,1) to (1,NEVAB) first and then (2,2)
            ' onward.
            KOUNT = 1
            For IEVAB = 1 To NEVAB
                For JEVAB = IEVAB To NEVAB
                    SESTI(IELEM, KOUNT) = ESTIF(IEVAB, JEVAB)
                    KOUNT = KOUNT + 1
                Next
            Next
        Next
    End Sub
    ''' <summary>
    ''' Forms the strain at the current point from ELDIS and CARTD, where AGASH(i,j) is the
    ''' derivative of displacement i along coordinate j, with engineering shear and a hoop term. It
    ''' multiplies by DMATX to get STRES. For FEMTYPE 2 the out-of-plane stress is then zero, and
    ''' for FEMTYPE 1 it is POISS times the in-plane sum.
    ''' </summary>
    Public Sub LINEAR(ByVal LPROP As Object)
        Dim AGASH(2, 2) As Single
        Dim BGASH As Single
        Dim IDOFN, INODE, ISTR1, JDOFN, JSTR1 As Integer
        Dim POISS As Single = PROPS(LPROP, 2)
        For IDOFN = 1 To NDOFN
            For JDOFN = 1 To NDOFN
                BGASH = 0.0
                For INODE = 1 To Shoring.NNODE
                    BGASH = BGASH + CARTD(JDOFN, INODE) * ELDIS(IDOFN, INODE)
                Next
                AGASH(IDOFN, JDOFN) = BGASH
            Next
        Next
        STRAN(1) = AGASH(1, 1)
        STRAN(2) = AGASH(2, 2)
        STRAN(3) = AGASH(1, 2) + AGASH(2, 1)
        STRAN(4) = 0.0
        For INODE = 1 To Shoring.NNODE
            ' The hoop strain is the interpolated first displacement over GPCOD(1); it is formed
            ' for every FEMTYPE but enters STRES only when NSTRE reaches 4.
            STRAN(4) = STRAN(4) + ELDIS(1, INODE) * SHAPE(INODE) / GPCOD(1)
        Next
        For ISTR1 = 1 To NSTRE
            STRES(ISTR1) = 0.0
            For JSTR1 = 1 To NSTRE
                STRES(ISTR1) = STRES(ISTR1) + DMATX(ISTR1, JSTR1) * STRAN(JSTR1)
            Next
        Next
        If FEMTYPE = 2 Then STRES(4) = 0.0
        If FEMTYPE = 1 Then STRES(4) = POISS * (STRES(1) + STRES(2))
    End Sub
    ''' <summary>
    ''' Rebuilds RLOAD, the full equivalent nodal load per element, from point loads, gravity with
    ''' optional seismic terms, and distributed edge loads, in that order. Body and edge terms add
    ''' to RLOAD, while a point load overwrites its slots.
    ''' </summary>
    Public Sub LOADPS2()
        Dim DJACB, DVOLU, GRAVY, GXCOM, GYCOM, PXCOM, PYCOM, RADUS, THETA As Double
        Dim EXISP, ETASP, ZETASP As Double
        Dim EDGPT(2), EDGWT(2), PGASH(2), DGASH(2) As Double
        Dim IDIME, IDOFN, IEDGE, IELEM, IGAUS, ILOAD, INODE, INODEG, JNODEG, KNODE, KNODEG As Integer
        Dim LNODE, LPOIN, LPROP, MGASH, NGASH, NODEP As Integer
        ReDim RLOAD(NELEM, NEVAB)
        If NLODP > 0 Then
            For ILOAD = 1 To NLODP
                LPOIN = LODPT(ILOAD)
                For IELEM = 1 To NELEM
                    For INODE = 1 To Shoring.NNODE
                        ' A point load goes to the first element found that contains its node; the
                        ' jump to NextLoad keeps neighbouring elements from receiving it again.
                        If LPOIN = LNODS(IELEM, INODE) Then
                            For IDOFN = 1 To NDOFN
                                ' The element DOF index assumes two DOFs per node, so local node 3
                                ' and DOF 2 give 6.
                                MGASH = (INODE - 1) * 2 + IDOFN
                                RLOAD(IELEM, MGASH) = FEM2D.POINT(ILOAD, IDOFN)
                            Next
                            GoTo NextLoad
                        End If
                    Next
                Next
NextLoad:
            Next
        End If
        If NBODY > 0 Then
            THETA = 0.0
            ' With THETA 0 and GRAVY 1, gravity acts straight down with magnitude DENSE.
            GRAVY = 1.0
            THETA = THETA * DTOR
            For IELEM = 1 To NELEM
                ' Column 7 of LNODS gates elements. A negative value is reset to 0 and the element
                ' is loaded now, a positive value always skips it, and zero is loaded only while
                ' Shoring.IStage is 0.
                If LNODS(IELEM, 7) < 0 Then
                    LNODS(IELEM, 7) = 0
                ElseIf LNODS(IELEM, 7) > 0 Or LNODS(IELEM, 7) <> Shoring.IStage Then
                    Continue For
                End If
                LPROP = LNODS(IELEM, 0)
                For INODE = 1 To Shoring.NNODE
                    LNODE = LNODS(IELEM, INODE)
                    For IDIME = 1 To 2
                        ELCOD(IDIME, INODE) = COORD(LNODE, IDIME)
                    Next
                Next
                THICK = PROPS(LPROP, 3)
                ' Column 8 of LNODS picks the unit weight: zero takes PROPS column 4, and nonzero
                ' takes column 8, less WNG(0) when DrainOn is set.
                If LNODS(IELEM, 8) = 0 Then
                    DENSE = PROPS(LPROP, 4)
                ElseIf DrainOn Then
                    DENSE = PROPS(LPROP, 8) - WNG(0)
                Else
                    DENSE = PROPS(LPROP, 8)
                End If
                If DENSE > 0.0 Then
                    GXCOM = DENSE * GRAVY * Math.Sin(THETA)
                    GYCOM = -DENSE * GRAVY * Math.Cos(THETA)
                    ' With Control(15) equal to 1, the seismic coefficients add DENSE times
                    ' SeismicInfo(1) in the negative x direction and DENSE times SeismicInfo(0)
                    ' upward; DENSE 18 with SeismicInfo(1) 0.1 adds -1.8.
                    If Module1.Control(15) = 1 Then
                        GXCOM = GXCOM - GRAVY * DENSE * SeismicInfo(1)
                        GYCOM = GYCOM + GRAVY * DENSE * SeismicInfo(0)
                    End If
                    For IGAUS = 1 To NGAUS
                        TrigGaussRuleInfo(IGAUS)
                        EXISP = POSGP(1) : ETASP = POSGP(2) : ZETASP = POSGP(3)
                        SFR2(EXISP, ETASP, ZETASP)
                        If FEMTYPE = 3 Then THICK = TWOPI * GPCOD(1)
                        JACOB2(IELEM, DJACB, EXISP, ETASP, ZETASP)
                        DVOLU = DJACB * WEIGP * THICK / 2.0
                        For INODE = 1 To Shoring.NNODE
                            MGASH = (INODE - 1) * 2 + 1
                            NGASH = (INODE - 1) * 2 + 2
                            ' Consistent body load: each node receives the point force times its
                            ' shape-function value and DVOLU.
                            RLOAD(IELEM, MGASH) = RLOAD(IELEM, MGASH) + GXCOM * SHAPE(INODE) * DVOLU
                            RLOAD(IELEM, NGASH) = RLOAD(IELEM, NGASH) + GYCOM * SHAPE(INODE) * DVOLU
                        Next
                    Next
                End If
            Next
        End If
        If NEDGE > 0 Then
            NODEG = 3
            ' A two-point Gauss rule on each three-node edge, with abscissae of plus and minus one
            ' over the square root of 3 and unit weights.
            EDGPT(1) = -0.577350269
            EDGPT(2) = -EDGPT(1)
            EDGWT(1) = 1.0
            EDGWT(2) = 1.0
            For IEDGE = 1 To NEDGE
                IELEM = NEASS(IEDGE)
                For INODEG = 1 To NODEG
                    LNODE = NOPRS(IEDGE, INODEG)
                    For IDIME = 1 To NDIME
                        ELCOD(IDIME, INODEG) = COORD(LNODE, IDIME)
                    Next
                Next
                For IGAUS = 1 To NGAUS2
                    EXISP = EDGPT(IGAUS)
                    SFR1(EXISP)
                    For IDOFN = 1 To NDOFN
                        PGASH(IDOFN) = 0.0
                        DGASH(IDOFN) = 0.0
                        For KNODEG = 1 To NODEG
                            PGASH(IDOFN) = PGASH(IDOFN) + PRESS(IEDGE, KNODEG, IDOFN) * SHAPE(KNODEG)
                            DGASH(IDOFN) = DGASH(IDOFN) + ELCOD(IDOFN, KNODEG) * DERIV(1, KNODEG)
                        Next
                    Next
                    DVOLU = EDGWT(IGAUS)
                    ' DGASH is the unscaled edge tangent, so its length supplies the edge
                    ' Jacobian; PRESS component 1 acts along (-dy, dx), normal to the edge, and
                    ' component 2 along the tangent.
                    PXCOM = DGASH(1) * PGASH(2) - DGASH(2) * PGASH(1)
                    PYCOM = DGASH(1) * PGASH(1) + DGASH(2) * PGASH(2)
                    If FEMTYPE = 3 Then
                        RADUS = 0.0
                        For JNODEG = 1 To NODEG
                            RADUS = RADUS + SHAPE(JNODEG) * ELCOD(1, JNODEG)
                        Next
                        ' For FEMTYPE 3 the edge load is also integrated around the circumference
                        ' at the interpolated radius.
                        DVOLU = DVOLU * TWOPI * RADUS
                    End If
                    For KNODE = 1 To 3
                        ' NOPRS columns 4 to 6 give the element-local node numbers of the edge's
                        ' nodes, which place the forces in the element's RLOAD row.
                        NODEP = NOPRS(IEDGE, KNODE + 3)
                        MGASH = (NODEP - 1) * 2 + 1
                        NGASH = (NODEP - 1) * 2 + 2
                        RLOAD(IELEM, MGASH) = RLOAD(IELEM, MGASH) + SHAPE(KNODE) * PXCOM * DVOLU
                        RLOAD(IELEM, NGASH) = RLOAD(IELEM, NGASH) + SHAPE(KNODE) * PYCOM * DVOLU
                    Next
                Next
            Next
        End If
    End Sub
    ''' <summary>
    ''' RESIDU clears this at the start of each call and sets it on displacement blow-up; STIFPS2
    ''' reads it.
    ''' </summary>
    Public Diverge As Boolean = False
    ''' <summary>
    ''' Drives a whole analysis. It copies soil properties into PROPS, validates, reads the
    ''' increment count, iteration limit and tolerance from frmFEMCal, and builds loads. It then
    ''' runs the increment and iteration loops, refreshing the form after each iteration, and stops
    ''' early when an increment ends unconverged.
    ''' </summary>
    Public Sub FEM2DEP_MAIN()
        VSMain.Cursor = Cursors.WaitCursor
        NCRIT = VSMain.ToolStripComboBox7.SelectedIndex
        NALGO = 1
        ICalculation = ICalculation + 1
        For IMAT = 0 To Module1.Control(18) - 1
            ' PROPS columns 1 and 2 are the elastic constants LINEAR and FLOWPL use, 3 is
            ' thickness fixed at 1, 4 and 8 are unit weights chosen in LOADPS2, 5 is the base
            ' yield value, 6 the hardening slope and 7 the friction angle.
            PROPS(IMAT + 1, 1) = SoilProp(IMAT, 13)
            PROPS(IMAT + 1, 2) = SoilProp(IMAT, 14)
            PROPS(IMAT + 1, 3) = 1.0
            PROPS(IMAT + 1, 4) = SoilProp(IMAT, 0)
            PROPS(IMAT + 1, 5) = SoilProp(IMAT, 2)
            PROPS(IMAT + 1, 6) = SoilProp(IMAT, 16)
            PROPS(IMAT + 1, 7) = SoilProp(IMAT, 3)
            PROPS(IMAT + 1, 8) = SoilProp(IMAT, 1)
        Next
        Flag2 = False
        FEM2D_Check()
        ' FEM2D_Check reports a problem through Flag2, and the run is abandoned with the cursor
        ' restored.
        If Flag2 = True Then
            VSMain.Cursor = Cursors.Arrow
            Exit Sub
        End If
        NINCS = Val(frmFEMCal.TextBox1.Text)
        MITER = Val(frmFEMCal.TextBox2.Text)
        TOLER = Val(frmFEMCal.TextBox3.Text)
        NEVAB = NDOFN * Shoring.NNODE
        ' NSTR1 counts stress components in the plasticity routines, and for FEMTYPE 3 it equals
        ' NSTRE.
        NSTR1 = NSTRE + 1
        If FEMTYPE = 3 Then NSTR1 = NSTRE
        NGAUS = 7
        NTOTV = NPOIN * NDOFN
        NTOTG = NELEM * NGAUS
        DistributeLoad(0)
        PointLoad()
        Dim FINC As Single
        ' Increments shrink by a factor of 0.6 and FINC makes them sum to 1: NINCS 2 gives 0.625
        ' then 0.375, so TFACT ends at 1.
        FINC = .4 / (1 - (0.6 ^ NINCS))
        ElementMaterial2()
        InactPoint()
        ' Loads are built once, before ZERO clears the history and before any increment applies a
        ' share of them.
        LOADPS2()
        ZERO()
        For IINCS = 1 To NINCS
            FACTO = FINC * (0.6 ^ (IINCS - 1))
            frmFEMCal.Label10.Text = Format(IINCS, "#")
            frmFEMCal.Label11.Text = Format(FACTO, "0.00")
            INCREM()
            For IITER = 1 To MITER
                frmFEMCal.Label12.Text = Format(IITER, "#")
                ALGOR()
                ' Order matters: stiffness, assembly with the current ELOAD, solve, stress
                ' recovery from the solution, then the convergence check on the new internal
                ' forces.
                If (KRESL = 1) Then STIFPS2()
                ASSEMBEP(0)
                GELIMBS()
                RESIDU()
                CONVER()
                If NCHEK > 0 Then
                    frmFEMCal.Label13.Text = "No"
                Else
                    frmFEMCal.Label13.Text = "Yes"
                End If
                frmFEMCal.Label14.Text = Format(RATIO, "0.###")
                frmFEMCal.Label15.Text = Format(REMAX, "SCIENTIFIC")
                frmFEMCal.Update()
                ' Convergence ends the iteration loop; otherwise all MITER iterations run.
                If (NCHEK = 0) Then Exit For
            Next IITER
            OUTPUT()
            ' An unconverged increment stops the analysis after OUTPUT has stored its results.
            If NCHEK > 0 Then Exit For
        Next IINCS
        StoreDisplace(ResetOn)
        If VSMain.ToolStripComboBox5.SelectedIndex >= 0 Then
            VSMComboBox5 = True
            ' VSMComboBox5 is true only while the selected item is renamed with a -FEM suffix.
            VSMain.ToolStripComboBox5.Items.Item(VSMain.ToolStripComboBox5.SelectedIndex) = VSMain.ToolStripComboBox5.SelectedItem + "-FEM"
        End If
        VSMComboBox5 = False
        frmFEMCal.Button1.Enabled = False
        DEFORMDRAW(0)
        IStage = IStage + 1
        VSMain.ToolStripComboBox1.Enabled = True
        VSMain.ToolStripButton9.Enabled = True
        VSMain.Cursor = Cursors.Arrow
    End Sub
    ''' <summary>
    ''' TOLER is the percentage CONVER compares RATIO with, and PVALU holds the previous iteration's
    ''' ratio.
    ''' </summary>
    Public TOLER, PVALU, SNPHI, PHIRA, ROOT3, DTOR, RTOD, RATIO As Single, NSTR1 As Integer
    ''' <summary>
    ''' Clears per-Gauss-point history, the displacement store ASDIS and the load factor before the
    ''' increments start; STRSGEP is not reset here, so stresses from earlier runs remain as the
    ''' starting state.
    ''' </summary>
    Public Sub ZERO()

        ReDim EPSTN(NTOTG), EFFST(NTOTG), YDRATIO(NTOTG)
        ReDim ASDIS(NEQNS)
        TFACT = 0.0
    End Sub
    ''' <summary>
    ''' For every element and Gauss point, interpolates displacement from ASDIS, derives principal
    ''' stresses and their angle from STRSGEP, and writes twelve values into ASTRE. These are the
    ''' coordinates, four stresses, two principal values, the angle, a FlowCell value for the
    ''' point's cell and two displacements.
    ''' </summary>
    Public Sub OUTPUT()
        ' This local ELDIS hides the module field, so the array LINEAR reads is left untouched.
        Dim ELDIS(2, 6), GPVAL(2, NGAUS), gft(3) As Double
        Dim GS, GT, gr, SSDE, s11, s12, S1_3 As Double
        Dim flowvar As Integer
        Dim ie, KK As Integer
        Dim NODE, InDis As Integer
        Dim NELEM As Integer
        KK = 0
        For NELEM = 1 To FEM2D.NELEM
            For i = 1 To Shoring.NNODE
                NODE = LNODS(NELEM, i)
                InDis = (NODE - 1) * 2
                For J = 1 To NDOFN
                    InDis = InDis + 1
                    ELDIS(J, i) = ASDIS(InDis)
                Next J
                For J = 1 To 2
                    ELCOD(J, i) = COORD(NODE, J)
                Next
            Next
            For n = 1 To NGAUS
                KK = KK + 1
                TrigGaussRuleInfo(n)
                GS = POSGP(1) : GT = POSGP(2) : gr = POSGP(3)
                SFR2(GS, GT, gr)
                For j = 1 To NDIME
                    GPVAL(j, n) = 0.0
                    For i = 1 To Shoring.NNODE
                        GPVAL(j, n) = GPVAL(j, n) + ELDIS(j, i) * SHAPE(i)
                    Next
                Next
                ' Mohr's circle with centre SSDE and radius S1_3: σx 10, σy 0 and no shear give
                ' principal stresses 10 and 0.
                SSDE = (STRSGEP(1, KK) + STRSGEP(2, KK)) * 0.5
                s11 = (STRSGEP(1, KK) - STRSGEP(2, KK)) * 0.5
                s12 = STRSGEP(3, KK)
                S1_3 = Math.Sqrt(s11 * s11 + s12 * s12)
                gft(1) = SSDE + S1_3
                gft(2) = SSDE - S1_3
                If s11 = 0.0 Then s11 = 0.000000000000000000001
                ' s11 = s12 gives atan2(1, 1) × 28.648 ≈ 22.5, the angle of gft(1). Results lie
                ' between −90 and 90.
                gft(3) = Math.Atan2(s12, s11) * 28.647889757


                ASTRE(NELEM, n, 0) = GPCOD(1)
                ASTRE(NELEM, n, 1) = GPCOD(2)
                ASTRE(NELEM, n, 2) = STRSGEP(1, KK)
                ASTRE(NELEM, n, 3) = STRSGEP(2, KK)
                ASTRE(NELEM, n, 4) = STRSGEP(3, KK)
                ASTRE(NELEM, n, 5) = STRSGEP(4, KK)
                ASTRE(NELEM, n, 6) = gft(1)
                ASTRE(NELEM, n, 7) = gft(2)
                ASTRE(NELEM, n, 8) = gft(3)
                ' The point's coordinates are mapped to cell indices to read FlowCell layer 2 at
                ' that location.
                ie = Cell_I(CSng(GPCOD(1)))
                flowvar = Cell_J(CSng(GPCOD(2)))
                ASTRE(NELEM, n, 9) = FlowCell(flowvar, ie, 2)
                ' With ResetOn, slots 10 and 11 still hold what was stored before, and the new
                ' value becomes the change since then.
                If ResetOn = True Then
                    ASTRE(NELEM, n, 10) = GPVAL(1, n) - ASTRE(NELEM, n, 10)
                    ASTRE(NELEM, n, 11) = GPVAL(2, n) - ASTRE(NELEM, n, 11)
                Else
                    ASTRE(NELEM, n, 10) = GPVAL(1, n)
                    ASTRE(NELEM, n, 11) = GPVAL(2, n)
                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' Assembles the global load vector ASLOD and the banded stiffness ASTIF from each element's
    ''' ESTIF, loaded by READESTIF, and its ELOAD row. ICase 0 also adds loads, while other values
    ''' assemble stiffness only.
    ''' </summary>
    Public Sub ASSEMBEP(ICase As Integer)

        '    assembles system equations


        Dim NELM, JJ, NC, LS, LV, INDEX As Integer
        Dim NODE, L As Integer

        Dim LM(NDOFN * Shoring.NNODE) As Integer

        ' ReDim zeroes both global arrays, so each call assembles from scratch.
        ReDim ASLOD(NEQNS), ASTIF(NEQNS, BANDW)

        For NELM = 1 To NELEM
            'GET NEXT ELEMENT STIFFNESS MATRIX
            READESTIF(NELM)

            'SET LOCATION ARRAY
            For i = 1 To Shoring.NNODE
                NODE = LNODS(NELM, i)
                ' The location array assumes two DOFs per node: element node 2 on global node 5
                ' maps local DOFs 3 and 4 to equations 9 and 10.
                JJ = (NODE - 1) * NDOFN + 1
                NC = JJ + 1
                L = (i - 1) * NDOFN + 1
                LV = L + 1
                LM(L) = JJ
                LM(LV) = NC
            Next

            'ADD ELEMENT LOAD INTO GLOBAL LOAD VECTOR
            For j = 1 To NEVAB
                LS = LM(j)
                If (ICase = 0) Then ASLOD(LS) = ASLOD(LS) + ELOAD(NELM, j)
                ' ADD ELEMENT STIFFNESS TO GLOBAL STIFFNESS MATRIX
                For k = 1 To NEVAB
                    L = LM(k)
                    ' Only terms on or above the diagonal are kept, and INDEX is the offset from
                    ' the diagonal plus one, so equation 9 coupled to 12 goes to ASTIF(9, 4);
                    ' BANDW must cover the largest such offset.
                    If (L < LS) Then Continue For
                    INDEX = L - LS + 1
                    ASTIF(LS, INDEX) = ASTIF(LS, INDEX) + ESTIF(j, k)
                Next
            Next
        Next
    End Sub
End Module
