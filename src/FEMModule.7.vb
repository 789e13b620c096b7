' Computes the thrust, shear, moment and radial deflection of a circular tunnel ring in elastic
' ground from closed-form expressions, for every load combination, and stores them in the shared
' NodeDisplacement and ElementForces tables. Schwartz_Einstein and Rabken each read the ring
' radius, an equivalent lining thickness and one lining and one soil property set. For each
' combination they call V_H_Load and derive stiffness ratios and coefficients into module-level
' variables, which the Thrust, Shear, Moment and Deflection functions then read. Only nodes from
' 0° to 90° are evaluated directly; the rest are filled by mirroring. After all combinations, the
' results are drawn, put in a grid and the tunnel form's menus are enabled.
Imports System.Math
Partial Module FEMModule
    Public Sub Schwartz_Einstein(Optional Slip As Boolean = True)

        Data_Prep2()
        Data_Prep3()

        ' 48 segments of 7.5° each; node 48 sits at 360°, on top of node 0, so 49 nodes close the
        ' ring.
        NE = 48
        NJ = NE + 1
        Dim Theta As Double
        ' MaxX and MinX lie R either side of Addition(35).
        R = Addition(38)
        MaxX = Addition(35) + Addition(38)
        MinX = Addition(35) - Addition(38)
        ' sqrt(12·EI/EA) is the thickness of a unit-width rectangle with the same EA and EI, and
        ' El = EA/te recovers its modulus. For EA = 1.2e6 and EI = 1000: te = sqrt(0.01) = 0.1 and
        ' El = 1.2e7.
        te = Thickness()
        Ae = te
        El = EA(1) / Ae
        Dim Mz, Qy, Nx, W As Double
        Dim iEl As Integer
        ' Row 0 of ElementInfo and of LineInfo holds a 1-based index into ShoringProp and
        ' SoilProp, hence the -1. The whole ring uses this single lining and single soil.
        iEl = ElementInfo(0, 5)
        vl = ShoringProp(iEl - 1, 2)
        iEl = LineInfo(0, 5)
        Eg = SoilProp(iEl - 1, 13)   'Try
        vg = SoilProp(iEl - 1, 14)   'Try
        ' iCom is module-level because V_H_Load reads it to pick the combination's factors.
        For iCom = 0 To NComb
            V_H_Load()
            ' Keeps K0 finite when there is only horizontal load. For example, HP = 10 and VP = 0
            ' give VP = 0.3 and K0 ≈ 33.3.
            If VP = 0 Then VP = 0.03 * HP
            K0 = Math.Abs(HP / VP)
            ' Both ratios scale soil stiffness Eg against the lining's axial (EA) and bending (EI)
            ' stiffness; they grow linearly with Eg.
            CS = Eg * R * (1 - vl ^ 2) / (EA(1) * (1 - vg ^ 2))
            FS = Eg * R ^ 3 * (1 - vl ^ 2) / (EI(1) * (1 - vg ^ 2))
            ' Order matters: be must exist before b2S, and b2S before a2Sn.
            a0S = (CS * FS * (1 - vg)) / (CS + FS + CS * FS * (1 - vg))
            a2S = (FS + 6) * (1 - vg) / (2 * FS * (1 - vg) + 6 * (5 - 6 * vg))
            be = ((6 + FS) * CS * (1 - vg) + 2 * FS * vg) / (3 * FS + 3 * CS + 2 * CS * FS * (1 - vg))
            b2S = CS * (1 - vg) / (2 * (CS * (1 - vg) + 4 * vg - 6 * be - 3 * be * CS * (1 - vg)))
            a2Sn = be * b2S

            ' 2π/48 is 7.5°, so iEl = 0 to 12 covers 0° to 90° exactly.
            Theta = 2 * Math.PI / (2 * 24)
            For iEl = 0 To 12
                ' The two branches use different coefficient sets: a2S for the ...S1 functions,
                ' a2Sn and b2S for the ...S2 functions.
                If Slip Then
                    Nx = ThrustS1(Theta * iEl)
                    Qy = ShearS1(Theta * iEl)
                    Mz = MomentS1(Theta * iEl)
                    W = DeflectionS1(Theta * iEl)
                Else
                    Nx = ThrustS2(Theta * iEl)
                    Qy = ShearS2(Theta * iEl)
                    Mz = MomentS2(Theta * iEl)
                    W = DeflectionS2(Theta * iEl)
                End If
                ' Each combination writes node rows NJ*iCom + 1 and force rows NE*iCom + 1 onward.
                ' Node columns are 3 = radial deflection, 0 = x component and 1 = y component.
                ' Force columns are 0 = thrust, 1 = shear and 2 = moment.
                NodeDisplacement(NJ * iCom + iEl + 1, 3) = W
                ' The radial deflection is resolved into x and y components with the node's angle.
                NodeDisplacement(NJ * iCom + iEl + 1, 0) = W * Cos(Theta * iEl)
                NodeDisplacement(NJ * iCom + iEl + 1, 1) = W * Sin(Theta * iEl)
                ElementForces(NE * iCom + iEl + 1, 0) = Nx
                ElementForces(NE * iCom + iEl + 1, 1) = Qy
                ElementForces(NE * iCom + iEl + 1, 2) = Mz
            Next iEl
            ' Node iEl copies node 24 - iEl, its mirror at 180° - θ. For example, node 13 (97.5°)
            ' copies row 12, which is node 11 (82.5°). Of the displacements only the x component
            ' changes sign, because cos(180° - θ) = -cos θ. Shear changes sign with sin 2θ.
            For iEl = 13 To 24

                NodeDisplacement(NJ * iCom + iEl + 1, 3) = NodeDisplacement(NJ * iCom + 25 - iEl, 3)
                NodeDisplacement(NJ * iCom + iEl + 1, 0) = -NodeDisplacement(NJ * iCom + 25 - iEl, 0)
                NodeDisplacement(NJ * iCom + iEl + 1, 1) = NodeDisplacement(NJ * iCom + 25 - iEl, 1)
                ElementForces(NE * iCom + iEl + 1, 0) = ElementForces(NE * iCom + 25 - iEl, 0)
                ElementForces(NE * iCom + iEl + 1, 1) = -ElementForces(NE * iCom + 25 - iEl, 1)
                ElementForces(NE * iCom + iEl + 1, 2) = ElementForces(NE * iCom + 25 - iEl, 2)
            Next iEl
            ' Node iEl copies node 48 - iEl, its mirror at 360° - θ. For example, node 25 (187.5°)
            ' copies row 24, which is node 23 (172.5°). The y component and shear change sign,
            ' since sin(360° - θ) = -sin θ and sin 2θ also flips.
            For iEl = 25 To 48

                NodeDisplacement(NJ * iCom + iEl + 1, 3) = NodeDisplacement(NJ * iCom + 49 - iEl, 3)
                NodeDisplacement(NJ * iCom + iEl + 1, 0) = NodeDisplacement(NJ * iCom + 49 - iEl, 0)
                NodeDisplacement(NJ * iCom + iEl + 1, 1) = -NodeDisplacement(NJ * iCom + 49 - iEl, 1)
                ElementForces(NE * iCom + iEl + 1, 0) = ElementForces(NE * iCom + 49 - iEl, 0)
                ElementForces(NE * iCom + iEl + 1, 1) = -ElementForces(NE * iCom + 49 - iEl, 1)
                ElementForces(NE * iCom + iEl + 1, 2) = ElementForces(NE * iCom + 49 - iEl, 2)
                CString(0) = Str(iEl + 1)   'centreline
                CString(1) = NodeDisplacement(NJ * iCom + iEl + 1, 3)
                CString(2) = NodeDisplacement(NJ * iCom + iEl + 1, 0)   'x
                CString(3) = NodeDisplacement(NJ * iCom + iEl + 1, 1)   'y
                CString(4) = ElementForces(NE * iCom + iEl + 1, 0)
                CString(5) = ElementForces(NE * iCom + iEl + 1, 1)
                CString(6) = ElementForces(NE * iCom + iEl + 1, 2)

            Next iEl
            ' Runs once the full ring for this combination is filled.
            GetAverage1()
        Next iCom

        ' iCom is reset after the loop so the drawing and grid start from the first combination.
        IForce = 3
        iCom = 0
        NCurve = 15
        TunnelForceDraw1(1)
        GridFill1()


        ' The result views are enabled only after every combination has been computed.
        frmTunnelCals.ToolStripComboBox1.Enabled = True
        frmTunnelCals.PrintToolStripMenuItem.Enabled = True
        frmTunnelCals.ScreenToolStripMenuItem.Enabled = True
        frmTunnelCals.OtherToolStripMenuItem.Enabled = True
        frmTunnelCals.ToolStripComboBox1.SelectedIndex = 0

    End Sub
    ''' <summary>
    ''' Same flow and mirroring as Schwartz_Einstein, but it builds its stiffness ratios from the
    ''' lining modulus El and the ratio R/te, and it uses the ...E1 and ...E2 functions.
    ''' </summary>
    Public Sub Rabken(Optional Slip As Boolean = True)

        Data_Prep2()
        Data_Prep3()

        NE = 48
        NJ = NE + 1
        R = Addition(38)
        MaxX = Addition(35) + Addition(38)
        MinX = Addition(35) - Addition(38)
        te = Thickness()
        Ae = te
        El = EA(1) / Ae
        Dim Theta, Mz, Qy, Nx, W As Double
        Dim iEl As Integer
        iEl = ElementInfo(0, 5)
        vl = ShoringProp(iEl - 1, 2)
        iEl = LineInfo(0, 5)
        Eg = SoilProp(iEl - 1, 13)   'Try
        vg = SoilProp(iEl - 1, 14)   'Try
        For iCom = 0 To NComb
            V_H_Load()
            If VP = 0 Then VP = 0.03 * HP
            K0 = Math.Abs(HP / VP)
            ' El and te come from Thickness, so these ratios rest on the same equivalent rectangle
            ' rather than on EA and EI directly.
            CS = Eg / El * (R / te) * (1 - vl ^ 2) / ((1 + vg) * (1 - 2 * vg))
            FS = Eg / El * (R / te) ^ 3 * 2 * (1 - vl ^ 2) / (1 + vg)
            ' Lf and Lnr use the same formula, so the uniform (1 + K0) parts of thrust and
            ' deflection agree between the two Slip settings.
            Lf = (1 - 2 * vg) * CS / (1 + (1 - 2 * vg) * CS)
            Jf = (FS + (1 - vg)) / (2 * FS + (5 - 6 * vg))
            Nf = (4 * FS + 1) / (2 * FS + (5 - 6 * vg))
            Lnr = (1 - 2 * vg) * CS / (1 + (1 - 2 * vg) * CS)
            ' Jnr and Nnr share one denominator.
            Jnr = ((2 * vg + (1 - 2 * vg) * CS) * FS + (1 - vg) * (1 - 2 * vg) * CS) / ((3 - 2 * vg + (1 - 2 * vg) * CS) * FS + 0.5 * (5 - 6 * vg) * (1 - 2 * vg) * CS + (6 - 8 * vg))
            Nnr = ((3 + 2 * (1 - 2 * vg) * CS) * FS + 0.5 * (1 - 2 * vg) * CS) / ((3 - 2 * vg + (1 - 2 * vg) * CS) * FS + 0.5 * (5 - 6 * vg) * (1 - 2 * vg) * CS + (6 - 8 * vg))

            Theta = 2 * Math.PI / (2 * 24)

            For iEl = 0 To 12

                If Slip Then
                    Nx = ThrustE1(Theta * iEl)
                    Qy = ShearE1(Theta * iEl)
                    Mz = MomentE1(Theta * iEl)
                    W = DeflectionE1(Theta * iEl)
                Else
                    Nx = ThrustE2(Theta * iEl)
                    Qy = ShearE2(Theta * iEl)
                    Mz = MomentE2(Theta * iEl)
                    W = DeflectionE2(Theta * iEl)
                End If
                NodeDisplacement(NJ * iCom + iEl + 1, 3) = W
                NodeDisplacement(NJ * iCom + iEl + 1, 0) = W * Cos(Theta * iEl)
                NodeDisplacement(NJ * iCom + iEl + 1, 1) = W * Sin(Theta * iEl)
                ElementForces(NE * iCom + iEl + 1, 0) = Nx
                ElementForces(NE * iCom + iEl + 1, 1) = Qy
                ElementForces(NE * iCom + iEl + 1, 2) = Mz

            Next iEl
            ' Unlike Schwartz_Einstein, this loop also fills CString for nodes 13 to 24.
            For iEl = 13 To 24

                NodeDisplacement(NJ * iCom + iEl + 1, 3) = NodeDisplacement(NJ * iCom + 25 - iEl, 3)
                NodeDisplacement(NJ * iCom + iEl + 1, 0) = -NodeDisplacement(NJ * iCom + 25 - iEl, 0)
                NodeDisplacement(NJ * iCom + iEl + 1, 1) = NodeDisplacement(NJ * iCom + 25 - iEl, 1)
                ElementForces(NE * iCom + iEl + 1, 0) = ElementForces(NE * iCom + 25 - iEl, 0)
                ElementForces(NE * iCom + iEl + 1, 1) = -ElementForces(NE * iCom + 25 - iEl, 1)
                ElementForces(NE * iCom + iEl + 1, 2) = ElementForces(NE * iCom + 25 - iEl, 2)
                CString(0) = Str(iEl + 1)   'centreline./point
                CString(1) = NodeDisplacement(NJ * iCom + iEl + 1, 3)
                CString(2) = NodeDisplacement(NJ * iCom + iEl + 1, 0)   'x
                CString(3) = NodeDisplacement(NJ * iCom + iEl + 1, 1)   'y
                CString(4) = ElementForces(NE * iCom + iEl + 1, 0)
                CString(5) = ElementForces(NE * iCom + iEl + 1, 1)
                CString(6) = ElementForces(NE * iCom + iEl + 1, 2)

            Next iEl
            For iEl = 25 To 48

                NodeDisplacement(NJ * iCom + iEl + 1, 3) = NodeDisplacement(NJ * iCom + 49 - iEl, 3)
                NodeDisplacement(NJ * iCom + iEl + 1, 0) = NodeDisplacement(NJ * iCom + 49 - iEl, 0)
                NodeDisplacement(NJ * iCom + iEl + 1, 1) = -NodeDisplacement(NJ * iCom + 49 - iEl, 1)
                ElementForces(NE * iCom + iEl + 1, 0) = ElementForces(NE * iCom + 49 - iEl, 0)
                ElementForces(NE * iCom + iEl + 1, 1) = -ElementForces(NE * iCom + 49 - iEl, 1)
                ElementForces(NE * iCom + iEl + 1, 2) = ElementForces(NE * iCom + 49 - iEl, 2)

                CString(0) = Str(iEl + 1)   'centreline
                CString(1) = NodeDisplacement(NJ * iCom + iEl + 1, 3)
                CString(2) = NodeDisplacement(NJ * iCom + iEl + 1, 0)   'x
                CString(3) = NodeDisplacement(NJ * iCom + iEl + 1, 1)   'y
                CString(4) = ElementForces(NE * iCom + iEl + 1, 0)
                CString(5) = ElementForces(NE * iCom + iEl + 1, 1)
                CString(6) = ElementForces(NE * iCom + iEl + 1, 2)

            Next iEl
            GetAverage1()
        Next iCom

        IForce = 3
        iCom = 0
        NCurve = 15
        TunnelForceDraw1(1)
        GridFill1()

        frmTunnelCals.ToolStripComboBox1.Enabled = True
        frmTunnelCals.PrintToolStripMenuItem.Enabled = True
        frmTunnelCals.ScreenToolStripMenuItem.Enabled = True
        frmTunnelCals.OtherToolStripMenuItem.Enabled = True
        frmTunnelCals.ToolStripComboBox1.SelectedIndex = 0

    End Sub
    ''' <summary>
    ''' Returns the thickness of the equivalent unit-width rectangular section described at
    ''' Schwartz_Einstein; EA(1) must be non-zero.
    ''' </summary>
    Public Function Thickness()
        Return Math.Sqrt(12 * EI(1) / (EA(1)))
    End Function
    ''' <summary>
    ''' Reads the module-level iCom, so the caller must set it first. It rebuilds VP and HP from
    ''' zero on each call.
    ''' </summary>
    Public Sub V_H_Load()
        Dim Fact As Double
        Dim i As Integer
        Dim P1, P2 As Double

        VP = 0
        HP = 0
        ' The Addition(4) term, scaled by the combination's column 1 factor, adds to both
        ' pressures.
        VP = VP + Addition(4) * StageBracingTable(iCom, 1, 0)
        HP = HP + Addition(4) * StageBracingTable(iCom, 1, 0)
        ' Each vertical load takes 5 Addition slots starting at 46, and its slots +1 and +2 are
        ' averaged. For i = 0 these are Addition(47) and Addition(48). A count of zero skips the
        ' loop.
        For i = 0 To Addition(141) - 1
            Fact = StageBracingTable(iCom, i + 3, 0)
            P1 = Addition(46 + i * 5 + 1) * Fact
            P2 = Addition(46 + i * 5 + 2) * Fact
            VP = VP + (P1 + P2) / 2
        Next

        For i = 0 To Addition(142) - 1
            ' Horizontal factors sit in the columns after the vertical ones. With 2 vertical
            ' loads, the first horizontal factor is column 5.
            Fact = StageBracingTable(iCom, i + Addition(141) + 3, 0)
            P1 = Addition(90 + i * 5 + 1) * Fact
            P2 = Addition(90 + i * 5 + 2) * Fact
            HP = HP + (P1 + P2) / 2
        Next
    End Sub
    ''' <summary>
    ''' For K0 = 0.5, a0S = 0.2 and a2S = 0.1, the uniform part is 0.6 and the cos 2θ part is 0.2.
    ''' This gives 0.8·VP·R at 0° and 0.4·VP·R at 90°.
    ''' </summary>
    Public Function ThrustS1(ByVal Theta As Double)
        Return VP * R * (0.5 * (1 + K0) * (1 - a0S) + 0.5 * (1 - K0) * (1 - 2 * a2S) * Cos(2 * Theta))
    End Function
    Public Function MomentS1(ByVal Theta As Double)
        ' With K0 = 1 (HP = VP), the cos 2θ term vanishes, so moment and shear are zero all round
        ' the ring.
        Return VP * (R ^ 2) * (0.5 * (1 - K0) * (1 - 2 * a2S) * Cos(2 * Theta))
    End Function
    Public Function ShearS1(ByVal Theta As Double)
        ' This is the θ-derivative of MomentS1 divided by R (dM/ds), so a change to one must be
        ' matched in the other.
        Return -2 * VP * R * (0.5 * (1 - K0) * (1 - 2 * a2S) * Sin(2 * Theta))
    End Function
    Public Function DeflectionS1(ByVal Theta As Double)
        ' The first term is the uniform deflection and the second varies as cos 2θ. Both scale
        ' with (1 + vg)/Eg, so stiffer ground gives smaller W.
        Return VP * R * (1 + vg) / Eg * (0.5 * (1 + K0) * a0S - (1 - K0) * ((5 - 6 * vg) * a2S - (1 - vg)) * Cos(2 * Theta))
    End Function
    Public Function ThrustS2(ByVal Theta As Double)
        ' Differs from ThrustS1 only in the cos 2θ coefficient, which uses +2·a2Sn.
        Return VP * R * (0.5 * (1 + K0) * (1 - a0S) + 0.5 * (1 - K0) * (1 + 2 * a2Sn) * Cos(2 * Theta))
    End Function
    Public Function MomentS2(ByVal Theta As Double)
        Return VP * (R ^ 2) * (0.25 * (1 - K0) * (1 - 2 * a2Sn + 2 * b2S) * Cos(2 * Theta))
    End Function
    Public Function ShearS2(ByVal Theta As Double)
        ' This is the θ-derivative of MomentS2 divided by R (dM/ds), so a change to one must be
        ' matched in the other.
        Return -2 * VP * R * (0.25 * (1 - K0) * (1 - 2 * a2Sn + 2 * b2S) * Sin(2 * Theta))
    End Function
    Public Function DeflectionS2(ByVal Theta As Double)
        Return VP * R * (1 + vg) / Eg * (0.5 * (1 + K0) * a0S + (1 - K0) * (2 * (1 - vg) * b2S - a2Sn) * Cos(2 * Theta))
    End Function
    ''' <summary>
    ''' Its structure matches ThrustS1, with Lf in the uniform part and Jf in the cos 2θ part.
    ''' </summary>
    Public Function ThrustE1(ByVal Theta As Double)
        Return 0.5 * VP * R * ((1 + K0) * (1 - Lf) + (1 - K0) * (1 - Jf) * Cos(2 * Theta))
    End Function
    Public Function ShearE1(ByVal Theta As Double)
        ' This is the θ-derivative of MomentE1 divided by R (dM/ds).
        Return -VP * R * (1 - K0) * (1 - 2 * Jf) * Sin(2 * Theta)
    End Function
    ''' <summary>
    ''' The uniform (1 + K0) term does not vary with θ, so it drops out of ShearE1.
    ''' </summary>
    Public Function MomentE1(ByVal Theta As Double)
        Return VP * (R ^ 2) * 0.5 * ((1 + K0) * (Lf / (6 * FS)) + (1 - K0) * (1 - 2 * Jf) * Cos(2 * Theta))
    End Function
    Public Function DeflectionE1(ByVal Theta As Double)
        Return 0.5 * (VP * R) * ((1 + vg) / Eg) * ((1 + K0) * Lf - (1 - K0) * (2 * FS) * (1 - 2 * Jf) * Cos(2 * Theta))
    End Function
    Public Function ThrustE2(ByVal Theta As Double)
        Return 0.5 * VP * R * ((1 + K0) * (1 - Lnr) + (1 - K0) * (1 - Jnr) * Cos(2 * Theta))
    End Function
    ''' <summary>
    ''' This is the θ-derivative of MomentE2 divided by R. The 0.5·0.5 factor in the moment, times
    ''' the 2 from differentiating cos 2θ, gives the 0.5 here.
    ''' </summary>
    Public Function ShearE2(ByVal Theta As Double)
        Return -VP * R * 0.5 * (1 - K0) * (1 + Jnr - Nnr) * Sin(2 * Theta)
    End Function
    Public Function MomentE2(ByVal Theta As Double)
        Return VP * (R ^ 2) * 0.5 * ((1 + K0) * Lnr / (6 * FS) + 0.5 * (1 - K0) * (1 + Jnr - Nnr) * Cos(2 * Theta))
    End Function
    ''' <summary>
    ''' FS multiplies the cos 2θ deflection term, so a more flexible lining deforms more under
    ''' unequal pressures.
    ''' </summary>
    Public Function DeflectionE2(ByVal Theta As Double)
        Return 0.5 * (VP * R) * (1 + vg) / Eg * ((1 + K0) * Lnr - (1 - K0) * FS * (1 + Jnr - Nnr) * Cos(2 * Theta))
    End Function
End Module
