' Runs a plane-frame finite element analysis by the direct stiffness method and records member end
' forces and joint displacements for each load combination. SCL or SCL2, CTM, ESM and EJC each
' leave their result in shared module fields (BL, SI, CO, T, KD, JC), so they must run in that
' order for one element before its stiffness or forces are used. ssm assembles the upper half-band
' of the global stiffness into KB, BGS solves KB against the load vector P in place, and MQN turns
' the resulting displacements back into member end forces. Frame_Main repeats this cycle three
' times per combination, because MQN can change Stifffactor and so alter the next assembly.
Partial Module FEMModule
    Dim N, NW, NPJ, NPF, J1, J2, I1, IND, JJ, LN As Integer
    Public NE, NJ As Integer
    Dim BL, SI, CO, S, C, G, G1, G2, G3, DX, DY, A, B, Q As Double
    Public JE(,), JN(,) As Integer, ELSC(,), EA(), EI(), X(), Y(), P(), P0(), Stifffactor() As Double
    Dim JC(6) As Integer
    ''' <summary>
    ''' Accumulated displacement of every equation from earlier construction stages; BGS adds it to
    ''' the current solution and then stores the new total back here.
    ''' </summary>
    Public PPre(400) As Double
    ''' <summary>
    ''' The 6x6 and 6-long arrays are used from index 1 to 6 only, for the three freedoms of the
    ''' start joint followed by the three of the end joint; index 0 stays unused.
    ''' </summary>
    Dim KE(6, 6), KD(6, 6), T(6, 6), F(6), F0(6), D(6) As Double, JointInfo(50, 6) As Double, TempLineinfo2(200, 7) As Double
    Dim PJ(,), PF(,), KB(,) As Double
    Dim LStart, LEnd, q1, q2, R, te, El, Eg, vl, vg As Double, VP, HP, K0, CS, Ae, FS As Double
    Dim a0S, a2S, be, b2S, a2Sn As Double, Lf, Jf, Nf As Double, Lnr, Jnr, Nnr As Double
    Public X_11, Y_11 As Double
    Public LTunnel, ITunnelLoad, ITunnel, TunnelLoad1Count, TunnelLoad2Count, TunnelLoad3Count, IMaterial As Integer
    Public ICase, NCase, IForce, iCom, NComb, NSegment As Integer
    Public ElementInfo(,) As Double
    Public TunnelLoad1(1, 9), TunnelLoad2(1, 9), TunnelLoad3(1, 9) As Double
    Public TLoadName1(9), TLoadName2(9), TLoadName3(9) As String
    Public CX, CY, MaxX, MinX, MaxY, MinY, ElementLength, LWidth, SpringLength As Double
    Public End_Release As Integer, FirstElelement As Integer
    ''' <summary>
    ''' In each DistLoads row, column 0 is the offset of the load from the member start, columns 1
    ''' and 2 are the start and end intensities, and column 3 is the loaded length.
    ''' </summary>
    Public DistLoads(4, 3), MMM(4, 2), NMM(4, 2), QMM(4, 2), DMM(4, 2), XMM(4, 2), YMM(4, 2), RMM(4, 2) As Double
    Public ElementForces(,), NodeDisplacement(,), ElementStrain() As Double
    Public TunnelCalMethod As Integer, CrownStiff, FirstX, FirstY As Double, IFix As Integer
    Public OldAngle, OldAngle1 As Single
    Public Segments(10, 6) As Double
    ''' <summary>
    ''' Builds fixed-end moments (slots 3 and 6) and shears (slots 2 and 5) for DistLoads rows 0 to
    ''' Numloads on a member of length L. It adds them to the member's Templineinfo row and to P at
    ''' the member's equation numbers, so JC must already hold this element's numbers. It also uses
    ''' the SI and CO left by the last SCL or SCL2 call.
    ''' </summary>
    Sub FEMact(ByVal L As Double, ByVal Numloads As Integer, ByVal IICase As Integer, ByVal IElement As Integer)
        Dim L1, P0(), F1(), TempValue, TempValue2 As Double
        Dim D1(,) As Double
        Dim I, J As Integer
        ReDim D1(6, 1), P0(2), F1(2)

        ' L1 is the unloaded fraction before the load and Beta is the unloaded fraction after it.
        ' A load covering the whole member gives L1 = 0 and Beta = 0.
        For I = 0 To Numloads
            L1 = DistLoads(I, 0) / L
            Beta = (L - (DistLoads(I, 0) + DistLoads(I, 3))) / L
            TempValue = DistLoads(I, 1) * DistLoads(I, 3)
            If DistLoads(I, 1) = DistLoads(I, 2) Then
                ' With equal end intensities the load is uniform. Full cover (L1 = Beta = 0) gives
                ' P0(1) = w*L*L/12, and the equal-gap branch below mirrors it to -w*L*L/12.
                P0(1) = TempValue * L * (1 / 12 + (L1 ^ 3) / 4 - (L1 ^ 2) * 5 / 12 + L1 / 12 - (L1 ^ 2) * Beta / 4 + L1 * Beta / 6 + L1 * (Beta ^ 2) / 4 + Beta / 12 + (Beta ^ 2) / 12 - (Beta ^ 3) / 4)
                If L1 = Beta Then
                    P0(2) = -P0(1)
                Else
                    P0(2) = -TempValue * L * (1 / 12 + (Beta ^ 3) / 4 - (Beta ^ 2) * 5 / 12 + Beta / 12 - (Beta ^ 2) * L1 / 4 + Beta * L1 / 6 + Beta * (L1 ^ 2) / 4 + L1 / 12 + (L1 ^ 2) / 12 - (L1 ^ 3) / 4)
                End If
            Else
                ' Unequal intensities split the trapezoid into two triangles, each with half of
                ' intensity times length as its resultant. Each triangle adds its own moment to
                ' both ends.
                TempValue = TempValue / 2
                TempValue2 = DistLoads(I, 2) * DistLoads(I, 3) / 2

                P0(1) = TempValue * L * (1 / 10 + (L1 ^ 3) * 2 / 5 - (L1 ^ 2) * 7 / 10 + L1 / 5 - (L1 ^ 2) * Beta * 3 / 10 + L1 * Beta * 4 / 15 + L1 * (Beta ^ 2) / 5 + Beta / 30 - (Beta ^ 2) / 30 - (Beta ^ 3) / 10)
                P0(2) = -TempValue * L * (1 / 15 - (L1 ^ 3) * 2 / 5 + (L1 ^ 2) / 5 + L1 * 2 / 15 + (L1 ^ 2) * Beta * 3 / 10 + L1 * Beta * 1 / 15 - L1 * (Beta ^ 2) / 5 - Beta / 30 - (Beta ^ 2) * 2 / 15 + (Beta ^ 3) / 10)
                P0(2) = P0(2) - TempValue2 * L * (1 / 10 + (Beta ^ 3) * 2 / 5 - (Beta ^ 2) * 7 / 10 + Beta / 5 - (Beta ^ 2) * L1 * 3 / 10 + Beta * L1 * 4 / 15 + Beta * (L1 ^ 2) / 5 + L1 / 30 - (L1 ^ 2) / 30 - (L1 ^ 3) / 10)
                P0(1) = P0(1) + TempValue2 * L * (1 / 15 - (Beta ^ 3) * 2 / 5 + (Beta ^ 2) / 5 + Beta * 2 / 15 + (Beta ^ 2) * L1 * 3 / 10 + Beta * L1 * 1 / 15 - Beta * (L1 ^ 2) / 5 - L1 / 30 - (L1 ^ 2) * 2 / 15 + (L1 ^ 3) / 10)
            End If
            D1(3, 1) = P0(1) + D1(3, 1)
            D1(6, 1) = P0(2) + D1(6, 1)
        Next I
        ' The moments are only scaled by CO when the member is inclined (SI nonzero). A horizontal
        ' member keeps them unchanged.
        If SI <> 0 Then
            D1(3, 1) = D1(3, 1) * CO
            D1(6, 1) = D1(6, 1) * CO
        End If

        For I = 0 To Numloads
            L1 = DistLoads(I, 0) / L
            Beta = (L - (DistLoads(I, 0) + DistLoads(I, 3))) / L
            TempValue = DistLoads(I, 1) * DistLoads(I, 3)
            If DistLoads(I, 1) = DistLoads(I, 2) Then
                ' For a uniform full-length load, F1(1) = w*L*(1 - 0 + 0)/2 = w*L/2, and F1(2)
                ' takes the rest, so both ends carry half.
                F1(1) = TempValue * (1 - L1 + Beta) / 2
                F1(2) = TempValue - F1(1)
            Else
                TempValue = TempValue / 2
                TempValue2 = DistLoads(I, 2) * DistLoads(I, 3) / 2
                ' For a full-length triangle peaking at the start, F1(1) = (w1*L/2)*(2/3) =
                ' w1*L/3. The second triangle adds its share in the same way, and F1(2) takes what
                ' remains of the total.
                F1(1) = TempValue * (2 - 2 * L1 + Beta) / 3
                F1(1) = F1(1) + TempValue2 * (1 + 2 * Beta - L1) / 3
                F1(2) = TempValue + TempValue2 - F1(1)
            End If
            D1(2, 1) = F1(1) + D1(2, 1)
            D1(5, 1) = F1(2) + D1(5, 1)
        Next I
        If SI <> 0 Then
            ' The couple from the summed end moments, (M1 + M2)/L, is split into global x and y
            ' parts by SI and CO. It is added at one end and subtracted at the other, so the pair
            ' of forces balances the moments.
            D1(1, 1) = D1(1, 1) - (D1(3, 1) + D1(6, 1)) * SI / L
            D1(4, 1) = D1(4, 1) + (D1(3, 1) + D1(6, 1)) * SI / L
        End If
        If CO <> 0 Then
            D1(2, 1) = D1(2, 1) + (D1(3, 1) + D1(6, 1)) * CO / L
            D1(5, 1) = D1(5, 1) - (D1(3, 1) + D1(6, 1)) * CO / L
        End If
        ' Load case 2 swaps the first two force slots at each end.
        If IICase = 2 Then
            TempValue = D1(1, 1)
            D1(1, 1) = D1(2, 1)
            D1(2, 1) = TempValue
            TempValue = D1(4, 1)
            D1(4, 1) = D1(5, 1)
            D1(5, 1) = TempValue
        End If
        F0(1) = D1(1, 1)
        F0(2) = D1(2, 1)
        F0(3) = D1(3, 1)
        F0(4) = D1(4, 1)
        F0(5) = D1(5, 1)
        F0(6) = D1(6, 1)
        ' L is reused here as the global equation number of slot J. A value of 0 means the freedom
        ' has no equation, and nothing is added to P for it.
        For J = 1 To 6
            Templineinfo(IElement, J - 1) = Templineinfo(IElement, J - 1) + F0(J)
            L = JC(J)
            If L <> 0 Then
                P(L) = P(L) + F0(J)
            End If
        Next J
    End Sub
    ''' <summary>
    ''' Prepares the data, then for each combination 0 to NComb runs three assemble–solve–recover
    ''' passes. BGS and MQN store results only on the third pass, and each combination is written to
    ''' its own block of rows. The form controls are enabled and the results drawn only after every
    ''' combination has run.
    ''' </summary>
    Public Sub Frame_Main()
        Dim IComb, I As Integer
        Data_Prep2()
        Data_Prep3()
        If TunnelCalMethod = 6 Then Call FEM2D.SoiltoTunnel()  'From Soil to Tunnel calculate for New Structural Method

        '==============Do finite Element analysis================
        For IComb = 0 To NComb   'NComb=1 in normal binary data, more than 1 when loading cases are combined
            iCom = IComb 'For normal binary data file
            Data_Prep4()
            ' Three passes let the Stifffactor values set by MQN on one pass take effect in the
            ' next assembly. ssm must run before every BGS, because BGS overwrites KB during
            ' elimination.
            For I = 1 To 3
                ssm()
                BGS(I)
                MQN(I)
            Next I
            Call GetAverage()
        Next IComb

        '===================OutPut display============================
        IForce = 3
        iCom = 0  'Show combination results (or single load case
        NCurve = 15
        frmTunnelCals.ToolStripComboBox1.Enabled = True
        frmTunnelCals.PrintToolStripMenuItem.Enabled = True
        frmTunnelCals.ScreenToolStripMenuItem.Enabled = True
        frmTunnelCals.OtherToolStripMenuItem.Enabled = True
        frmTunnelCals.ToolStripComboBox1.SelectedIndex = 0
        Call TunnelForceDraw(1)
        Call GridFill()

    End Sub
    ''' <summary>
    ''' Takes direction cosines and length from stored tables instead of joint coordinates. ELSC is
    ''' indexed by M, while ElementInfo rows start at 0, hence M - 1.
    ''' </summary>
    Public Sub SCL2(ByVal M As Integer)  'Get Sin and cos from Element Table directly
        CO = ELSC(2, M)
        SI = ELSC(1, M)
        BL = ElementInfo(M - 1, 11)  'Element length in Elementinfo(I,11)
    End Sub
    Public Sub SCL(ByVal M As Integer) 'Subroutine SCL
        J1 = JE(1, M)
        J2 = JE(2, M)
        DX = X(J2) - X(J1)
        DY = Y(J2) - Y(J1)
        BL = Math.Sqrt(DX * DX + DY * DY)
        ' If the two joints coincide, BL is 0 and SI and CO become NaN.
        SI = DY / BL
        CO = DX / BL
    End Sub

    ''' <summary>
    ''' Collects the global equation numbers of the three freedoms at each end joint into JC(1..3)
    ''' and JC(4..6). A zero means that freedom is not assembled.
    ''' </summary>
    Public Sub EJC(ByVal M As Integer) 'Subroutine EJC
        Dim I As Integer
        J1 = JE(1, M)
        J2 = JE(2, M)
        For I = 1 To 3
            JC(I) = JN(I, J1)
            JC(I + 3) = JN(I, J2)
        Next I
    End Sub

    ''' <summary>
    ''' Fills T with the rotation from global to local axes for both joints. The rotation term is
    ''' unchanged, and all other entries are cleared so values from the previous element do not
    ''' remain.
    ''' </summary>
    Public Sub CTM() 'Subroutine CTM
        Dim I, J As Integer

        For I = 0 To 6
            For J = 0 To 6
                T(I, J) = 0
            Next J
        Next I

        T(1, 1) = CO
        T(1, 2) = SI
        T(2, 1) = -SI
        T(2, 2) = CO
        T(3, 3) = 1
        For I = 1 To 3
            For J = 1 To 3
                T(I + 3, J + 3) = T(I, J)
            Next J
        Next I
    End Sub


    ''' <summary>
    ''' Builds the local element stiffness KD from EA, EI and the BL set by SCL. G = EA/L, G1 =
    ''' 2EI/L, G2 = 6EI/L² and G3 = 12EI/L³; for example, EI = 1 and L = 2 give G1 = 1, G2 = 1.5 and
    ''' G3 = 1.5.
    ''' </summary>
    Public Sub ESM(ByVal M As Integer) 'Subroutine ESM
        Dim I, J As Integer
        G = EA(M) / BL
        G1 = 2 * EI(M) / BL
        G2 = 3 * G1 / BL
        G3 = 2 * G2 / BL

        For I = 1 To 6
            I1 = I + 1
            For J = 1 To 6
                KD(J, I) = 0
            Next J
        Next I
        KD(1, 1) = G
        KD(1, 4) = -G
        KD(4, 4) = G
        KD(2, 2) = G3
        KD(2, 3) = -G2
        KD(5, 5) = G3
        KD(2, 5) = -G3
        KD(2, 6) = -G2
        KD(3, 3) = 2 * G1
        KD(3, 5) = G2
        KD(3, 6) = G1
        KD(5, 6) = G2
        KD(6, 6) = 2 * G1

        ' Only the upper triangle is set above, so it is mirrored here to make KD symmetric.
        For I = 1 To 5
            I1 = I + 1
            For J = I1 To 6
                KD(J, I) = KD(I, J)
            Next J
        Next I
    End Sub
    ''' <summary>
    ''' Assembles the global stiffness as KE = Tᵀ·KD·T for each element, scaled by Stifffactor, into
    ''' half-band storage. Column 1 of KB is the diagonal, and entry (NI, NJ) lands in KB(NI, NJ -
    ''' NI + 1); for example, (5, 7) goes to KB(5, 3).
    ''' </summary>
    Public Sub ssm() 'Subroutine SSM
        Dim I, J, NI, NJ, NE1 As Integer
        Dim TransT(,), KDT(,) As Double
        ReDim TransT(6, 6), KDT(6, 6)
        For I = 0 To N - 0
            For J = 0 To NW - 0
                KB(I, J) = 0
            Next J
        Next I
        For NE1 = 1 To NE
            SCL(NE1)
            CTM()
            ESM(NE1)
            EJC(NE1)
            Call transposeMatrix1(T, TransT) 'Transpose of T
            Call multiplyMatrix1(KD, T, KDT)    'KD*T
            Call multiplyMatrix1(TransT, KDT, KE)   'Transpose(T)*KD*T
            For I = 1 To 6
                NI = JC(I)
                If NI <> 0 Then
                    For J = 1 To 6
                        NJ = JC(J)
                        ' Only the upper triangle (NJ >= NI) is stored, because BGS uses symmetry
                        ' to recover the lower half. NW must be at least the largest NJ - NI + 1,
                        ' or the index runs outside KB.
                        If NJ <> 0 And NJ >= NI Then
                            JJ = NJ - NI + 1
                            KB(NI, JJ) = KB(NI, JJ) + KE(I, J) * Stifffactor(NE1)
                        End If
                    Next J
                End If
            Next I
        Next NE1
    End Sub
    ''' <summary>
    ''' Forms P from joint loads, then adds member loads converted to global axes. Joint loads are
    ''' assigned rather than summed, so if two PJ entries name the same equation, the last one wins.
    ''' </summary>
    Public Sub nlv() 'Subroutine NLV
        Dim M, I, I1, NI, NC As Integer
        For I = 0 To N
            P(I) = 0
        Next I
        If NPJ <> 0 Then
            For I = 1 To NPJ
                M = Int(PJ(1, I))
                P(M) = PJ(2, I)
            Next I
        End If
        If NPF <> 0 Then
            For I = 1 To NPF
                I1 = Int(PF(1, I))
                SCL(I1)
                EFX(I)
                CTM()
                EJC(I1)
                For NI = 1 To 6
                    S = 0
                    For NC = 1 To 6
                        ' The fixed-end forces from EFX are rotated back to global axes by Tᵀ and
                        ' negated, turning member reactions into equivalent joint loads.
                        S = S - T(NC, NI) * F0(NC)
                    Next NC
                    F(NI) = S
                Next NI
                For NC = 1 To 6
                    NI = JC(NC)
                    If NI <> 0 Then
                        P(NI) = P(NI) + F(NC)
                    End If
                Next NC
            Next I
        End If
    End Sub
    ''' <summary>
    ''' Solves the banded symmetric system by Gaussian elimination without pivoting, then back
    ''' substitution. P goes in as loads and comes out as displacements, and KB is destroyed. A zero
    ''' diagonal term leads to division by zero.
    ''' </summary>
    Public Sub BGS(ByVal iIteration As Integer)
        Dim N1, I, J, K, MI, KK As Integer

        For I = 1 To N - 1
            MI = I + NW - 1
            If N < MI Then MI = N
            I1 = I + 1
            For J = I1 To MI
                KK = J - I + 1
                ' Because only the upper band is stored, the multiplier for row J uses KB(I, KK),
                ' the symmetric partner of the lower entry that would be eliminated.
                C = KB(I, KK) / KB(I, 1)
                N1 = NW - KK + 1
                For K = 1 To N1
                    JJ = K + J - I
                    KB(J, K) = KB(J, K) - C * KB(I, JJ)
                Next K
                P(J) = P(J) - C * P(I)
            Next J
        Next I
        ' The last equation needs no further elimination. Each earlier equation then subtracts
        ' known displacements only within the band width NW.
        P(N) = P(N) / KB(N, 1)
        For I = 1 To N - 1
            J = N - I
            N1 = I + 1
            If NW < N1 Then N1 = NW
            For K = 2 To N1
                KK = K + J - 1
                P(J) = P(J) - KB(J, K) * P(KK)
            Next K
            P(J) = P(J) / KB(J, 1)
        Next I
        ' When staging is on, the third pass adds the displacements accumulated in PPre from
        ' previous stages and saves the new totals back into PPre for the next stage.
        If Shoring.StageON = True And iIteration = 3 Then  'For previous stage joint displacement
            For I = 0 To Shoring.mRow
                InternalData(I, 44) = P(I * 2 + 1)
            Next I
            For I = 1 To N    'For current stage
                P(I) = P(I) + PPre(I)
                PPre(I) = P(I)
            Next I
            For I = 0 To Shoring.nRow
                InternalData(I, 45) = InternalData(I, 28)
            Next I
        End If
        If Shoring.StageON = False And iIteration = 3 Then  'For previous stage joint displacement
            For I = 0 To Shoring.mRow
                InternalData(I, 44) = P(I * 2 + 1)
            Next I
        End If
        ' Gathers each joint's three displacements, using 0 for freedoms without an equation.
        ' Joint J of combination iCom is stored at row NJ*iCom + J.
        For J = 1 To NJ
            For I = 1 To 3
                D(I) = 0
                K = JN(I, J)
                If K <> 0 Then
                    D(I) = P(K)
                End If
            Next I
            If iIteration = 3 Then 'Calculation of joint final displacement only used for last iteration
                For I = 1 To 3
                    NodeDisplacement(NJ * iCom + J, I - 1) = D(I)
                Next I
            End If
        Next J
    End Sub
    ''' <summary>
    ''' Like MQN but without fixed-end forces, and it stores results on every call. ElementStrain is
    ''' the end-joint axial force divided by EA, times 100.
    ''' </summary>
    Public Sub MQN2(ByVal Iiteration As Integer)
        'Calculation of element force for normal beam
        Dim M, I, J, K, NE1 As Integer
        For NE1 = 1 To NE ' Calculate the memer forces and joint displacement
            SCL(NE1)
            CTM()
            ESM(NE1)
            EJC(NE1)
            For I = 1 To 6
                M = JC(I)
                D(I) = 0
                If M <> 0 Then D(I) = P(M)
            Next I
            For I = 1 To 6
                F(I) = 0
                For J = 1 To 6
                    For K = 1 To 6
                        F(I) = F(I) + KD(I, J) * T(J, K) * D(K)
                    Next K
                Next J
            Next I
            For I = 1 To 6
                ElementForces(NE * iCom + NE1, I - 1) = F(I)
            Next I
            ElementStrain(NE1) = F(4) / EA(NE1) * 100
        Next NE1
    End Sub
    ''' <summary>
    ''' Recovers local end forces as KD·T·D, then adds the element's Templineinfo fixed-end forces
    ''' rotated into local axes. Finally P is restored from P0, because BGS left displacements in it
    ''' and the next pass needs loads again.
    ''' </summary>
    Public Sub MQN(ByVal Iiteration As Integer)
        'Calculation of element force
        Dim M, I, J, K, NE1 As Integer
        For NE1 = 1 To NE ' Calculate the memer forces and joint displacement
            SCL(NE1)
            CTM()
            ESM(NE1)
            EJC(NE1)
            For I = 1 To 6
                M = JC(I)
                D(I) = 0
                If M <> 0 Then
                    D(I) = P(M)
                End If
            Next I
            For I = 1 To 6
                F(I) = 0 : F0(I) = 0
                For J = 1 To 6
                    F0(I) = F0(I) + T(I, J) * Templineinfo(NE1, J - 1)
                    For K = 1 To 6
                        F(I) = F(I) + KD(I, J) * T(J, K) * D(K)
                    Next K
                Next J
                F(I) = F(I) + F0(I)  'F0 end fixed force + member applied
            Next I
            ' Elements flagged 8 in ElementInfo column 0 and 1 in column 5 have their stiffness
            ' scaled by 1/EA for the next pass, with axial forces zeroed, when Addition(32) is 1
            ' and the start axial force is below EA·1e-7. For example, EA = 2e7 gives a limit of
            ' 2.
            Stifffactor(NE1) = 1
            If Addition(32) = 1 Then
                If ElementInfo(NE1 - 1, 0) = 8 And ElementInfo(NE1 - 1, 5) = 1 Then
                    If F(1) < (EA(NE1) * 0.0000001) Then
                        Stifffactor(NE1) = 1 / EA(NE1)
                        F(1) = 0
                        F(4) = 0
                    End If
                End If
            End If
            If Iiteration = 3 Then  'Calculation of final element force
                For I = 1 To 6
                    ElementForces(NE * iCom + NE1, I - 1) = F(I)
                Next I
            End If
        Next NE1
        For I = 1 To N
            P(I) = P0(I)
        Next I
    End Sub


    ''' <summary>
    ''' Computes local fixed-end forces for member load row w of PF into F0. Row 1 gives the
    ''' element, row 2 the load type, row 3 the position or index A, and row 4 the magnitude Q. A
    ''' type not listed leaves F0 all zero.
    ''' </summary>
    Public Sub EFX(ByVal w As Integer) 'Subroutine EFX
        Dim I, NE1 As Integer
        NE1 = Int(PF(1, w))
        IND = Int(PF(2, w))
        A = PF(3, w)
        Q = PF(4, w)
        C = A / BL
        G = C * C
        B = BL - A
        For I = 0 To 6
            F0(I) = 0
        Next I
        Select Case IND
            Case 1
                S = Q * A * 0.5
                F0(2) = -S * (2 - 2 * G + C * G)
                F0(5) = -S * G * (2 - C)
                S = S * A / 6
                F0(3) = S * (6 - 8 * C + 3 * G)
                F0(6) = -S * C * (4 - 3 * C)
            Case 2
                ' A point load Q at distance A: a load at midspan gives C = S = 0.5, so F0(2) =
                ' -Q/2 and F0(3) = Q*BL/8.
                S = B / BL
                F0(2) = -Q * S * S * (1 + 2 * C)
                F0(5) = -Q * G * (1 + 2 * S)
                F0(3) = Q * S * S * A
                F0(6) = -Q * B * G
            Case 3
                S = B / BL
                F0(2) = -6 * Q * C * S / BL
                F0(5) = -F0(2)
                F0(3) = Q * S * (2 - 3 * S)
                F0(6) = Q * C * (2 - 3 * C)
            Case 4
                S = Q * A * 0.25
                F0(2) = -S * (2 - 3 * G + 1.6 * C * G)
                F0(5) = -S * G * (3 - 1.6 * C)
                S = S * A
                F0(3) = S * (2 - 3 * C + 1.2 * G) / 1.5
                F0(6) = -S * C * (1 - 0.8 * C)
            Case 5
                F0(1) = -Q * A * (1 - 0.5 * C)
                F0(4) = -0.5 * Q * C * A
            Case 6
                F0(1) = -Q * B / BL
                F0(4) = -Q * C
            Case 7
                S = B / BL
                F0(2) = -Q * G * (3 * S + C)
                F0(5) = -F0(2)
                S = S * B / BL
                F0(3) = -Q * S * A
                F0(6) = Q * G * B
            Case 8
                ' Types 8 to 10 treat the integer part of A as a local slot number. They place an
                ' axial, transverse or rotational stiffness term times Q there, with matching
                ' terms at the other end.
                I = Int(A)
                S = Q * EA(NE1) / BL
                F0(I) = S
                If I = 1 Then F0(4) = -S
                If I = 4 Then F0(1) = -S
            Case 9
                I = Int(A)
                F0(I) = 12 * EI(NE1) * Q / (BL * BL * BL)
                If I = 2 Then F0(5) = -F0(2)
                If I = 5 Then F0(2) = -F0(5)
                F0(3) = 0.5 * BL * F0(5)
                F0(6) = F0(3)
            Case 10
                I = Int(A)
                S = 2 * EI(NE1) * Q / BL
                F0(I) = 2 * S
                If I = 3 Then F0(6) = S
                If I = 6 Then F0(3) = S
                F0(5) = 3 * S / BL
                F0(2) = -F0(5)
        End Select
    End Sub
End Module
