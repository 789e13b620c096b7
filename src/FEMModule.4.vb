' Draws the deformed shape and the internal-force diagrams of the tunnel support onto the main
' panel, and computes the extreme and average values that scale those drawings. GetAverage fills
' the max/min/average tables (DMM, XMM, YMM, RMM, NMM, QMM, MMM) for load case iCom. The drawing
' routines divide by those values, so the largest displacement or force maps to one eighth of the
' model's X extent before the user scale is applied. Each drawing routine clears the view, zeroes
' the shared Fsurface buffer, builds offset points in it, then maps them with ScreenX/ScreenY and
' draws lines on a Graphics from VSMain.PanelP. Results for case iCom sit at row offset NJ*iCom in
' NodeDisplacement and NE*iCom in ElementForces, and only elements whose ElementInfo type column
' equals 10 are drawn or measured.
Imports System.Math
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports Microsoft.VisualBasic.PowerPacks.Printing


Partial Module FEMModule
#Region "有限元分析模块变量定义"
#End Region
#Region "拱正坐标系支护内力与位移绘图"
    ''' <summary>
    ''' Draws a circular ring of 48 points at 7.5° spacing, centred at (Addition(35), Addition(36))
    ''' with radius Addition(38), each point shifted by its node's displacement. The shift is the
    ''' displacement divided by the largest resultant displacement DMM(iCom,0), times DScale, so no
    ''' component moves more than DScale model units.
    ''' </summary>
    Public Sub TunnelDisplacementDraw1(ByVal DScale As Double)
        Dim Radio, X_All As Double
        Dim I, JJ, S As Int32, RX, RY, RC As Double
        ''清图，画隧洞轮廓，计算图上点的坐标
        Call Clear()
        S = 0
        ' Zeroes rows 0..NJ so that no points from a previous drawing survive in the shared
        ' buffer.
        For I = S To NJ
            For J = 0 To 1
                Fsurface(I, J) = 0.0
            Next J
        Next I
        'from centre to RC
        Radio = 7.5 / 180.0 * Math.PI
        X_All = (MaxX - MinX) / 8.0
        RX = Addition(35)
        RY = Addition(36)
        RC = Addition(38) '隧洞内径
        '------------隧洞内轮廓
        Dim XX As Double
        XX = DMM(iCom, 0)
        PenColor = Color.LimeGreen
        PenThick = 1
        Pen_One = New Pen(PenColor, PenThick)
        '画结构轮廓点坐标计算
        With VSMain.PanelP
            Dim graphicsObj As Graphics
            graphicsObj = VSMain.PanelP.CreateGraphics
            For I = 0 To 47
                Fsurface(I, 0) = RX + RC * Math.Cos(I * Radio) + NodeDisplacement(NJ * iCom + I + 1, 0) / XX * DScale
                Fsurface(I, 1) = RY + RC * Math.Sin(I * Radio) + NodeDisplacement(NJ * iCom + I + 1, 1) / XX * DScale
            Next I
            Fsurface(I, 0) = RX + RC + NodeDisplacement(NJ * iCom + 1, 0) / XX * DScale
            Fsurface(I, 1) = RY
            For I = 0 To 47
                X_1 = ScreenX(Fsurface(I, 0))
                Y_1 = ScreenY(Fsurface(I, 1))
                X_2 = ScreenX(Fsurface(I + 1, 0))
                Y_2 = ScreenY(Fsurface(I + 1, 1))
                graphicsObj.DrawLine(Pen_One, X_1, Y_1, X_2, Y_2)
                ' X_2/Y_2 still hold deformed point I+1, so this second line joins it to the
                ' undeformed ring point at the same angle, showing each node's movement.
                X_1 = ScreenX(RX + RC * Math.Cos((I + 1) * Radio))
                Y_1 = ScreenY(RY + RC * Math.Sin((I + 1) * Radio))
                graphicsObj.DrawLine(Pen_One, X_1, Y_1, X_2, Y_2)
            Next I
        End With
    End Sub
    ''' <summary>
    ''' Draws the deformed mesh of type-10 elements from the node coordinates X(I), Y(I). XX becomes
    ''' maxDisplacement/((MaxX-MinX)/8). For example, with a width of 16 and a maximum of 0.004,
    ''' XX=0.002, so a node moving 0.004 shifts 2 units (one eighth of the width) at DScale 1.
    ''' </summary>
    Public Sub TunnelDisplacementDraw(ByVal DScale As Double)
        Dim Radio As Double, I, JJ, RX, RY, RC, S As Int32
        Dim XX As Double
        ''清图，画隧洞轮廓，计算图上点的坐标
        Call Clear()
        S = 0
        For I = S To NJ
            For J = 0 To 1
                Fsurface(I, J) = 0.0
            Next J
        Next I
        'from centre to RC
        Radio = (MaxX - MinX) / 8.0
        XX = DMM(iCom, 0)
        XX = XX / Radio
        '------------隧洞内轮廓
        PenColor = Color.LimeGreen
        PenThick = 1
        Pen_One = New Pen(PenColor, PenThick)
        With VSMain.PanelP
            '画结构轮廓点坐标计算
            Dim graphicsObj As Graphics
            graphicsObj = VSMain.PanelP.CreateGraphics    ''
            ' Nodes are numbered from 1, so row 0 of Fsurface stays zero.
            For I = 1 To NJ
                Fsurface(I, 0) = X(I) + NodeDisplacement(NJ * iCom + I, 0) / XX * DScale
                Fsurface(I, 1) = Y(I) + NodeDisplacement(NJ * iCom + I, 1) / XX * DScale
            Next I
            For I = 0 To NE
                If ElementInfo(I, 0) = 10 Then
                    ' Columns 7 and 8 of ElementInfo hold the element's two node numbers, which
                    ' index both Fsurface and X/Y; RX is reused here as an integer node index.
                    JJ = ElementInfo(I, 7)
                    RX = ElementInfo(I, 8)
                    X_1 = ScreenX(Fsurface(JJ, 0))
                    Y_1 = ScreenY(Fsurface(JJ, 1))
                    X_2 = ScreenX(Fsurface(RX, 0))
                    Y_2 = ScreenY(Fsurface(RX, 1))
                    ' Deformed element segment between its two displaced end nodes.
                    graphicsObj.DrawLine(Pen_One, X_1, Y_1, X_2, Y_2)
                    X_1 = ScreenX(X(RX))
                    Y_1 = ScreenY(Y(RX))
                    ' Links the undeformed second node to its displaced position.
                    graphicsObj.DrawLine(Pen_One, X_1, Y_1, X_2, Y_2)
                End If
            Next I
            ' Adds the undeformed-to-deformed link for node 1, which the loop draws only as an
            ' element's second node.
            X_1 = ScreenX(X(1))
            Y_1 = ScreenY(Y(1))
            X_2 = ScreenX(Fsurface(1, 0))
            Y_2 = ScreenY(Fsurface(1, 1))
            graphicsObj.DrawLine(Pen_One, X_1, Y_1, X_2, Y_2)
        End With
    End Sub
    ''' <summary>
    ''' Draws N, Q or M as a diagram beside each type-10 element: each end is offset from its
    ''' coordinates (ElementInfo columns 1-2 for the start, 3-4 for the end) by the force value
    ''' times the direction components in columns 9 and 10. The end forces are read from
    ''' ElementForces columns IForce-1 (start) and IForce+2 (end), so N uses 0/3, Q uses 1/4 and M
    ''' uses 2/5.
    ''' </summary>
    Public Sub TunnelForceDraw(ByVal MScale As Double)
        'iCom:当前工况
        'Force=1=N
        'Force=2=Q
        'Force=3=M
        Dim I, J, JJ As Int32, X_All, Y_All, XX, XF, YF As Double, K As Int32
        Dim YK As Double
        ''清图，画隧洞轮廓，计算图上点的坐标
        Call Clear()
        For I = 0 To NJ
            For J = 0 To 1
                Fsurface(I, J) = 0.0
            Next J
        Next I
        'from centre to RC
        Y_All = (MaxX - MinX) / 8.0
        Select Case IForce
            Case 1
                PenColor = Color.Purple
                X_All = NMM(iCom, 2)
                ' X_All*XX reduces to the case maximum, so X_All ends as max/(width/8). For
                ' example, a maximum of 200 and a width of 16 give X_All=100, and a force of 200
                ' plots 2 units out at MScale 1.
                XX = NMM(iCom, 0) / X_All
                X_All = X_All * XX / Y_All
            Case 2
                PenColor = Color.Orange
                X_All = QMM(iCom, 2)
                XX = QMM(iCom, 0) / X_All
                X_All = X_All * XX / Y_All
            Case 3
                PenColor = Color.Red
                X_All = MMM(iCom, 2)
                XX = MMM(iCom, 0) / X_All
                X_All = X_All * XX / Y_All
        End Select
        PenThick = 1
        Pen_One = New Pen(PenColor, PenThick)
        With VSMain.PanelP
            Dim graphicsObj As Graphics
            graphicsObj = VSMain.PanelP.CreateGraphics()
            Select Case IForce
                Case 1
                    J = 0
                    YK = 1.0
                    For I = 1 To NE
                        ' YK starts at 1 and switches to -1 from element FirstElelement onward; it
                        ' is never reset, so every later element is flipped.
                        If I >= FirstElelement Then YK = -1.0
                        If ElementInfo(I - 1, 0) = 10 Then
                            XF = ElementForces(NE * iCom + I, IForce - 1) / X_All * MScale * YK
                            ' The end axial force enters with the opposite sign to the start
                            ' force.
                            YF = -ElementForces(NE * iCom + I, IForce + 2) / X_All * MScale * YK
                            Fsurface(2 * J, 0) = ElementInfo(I - 1, 1) + XF * ElementInfo(I - 1, 9)
                            Fsurface(2 * J, 1) = ElementInfo(I - 1, 2) - XF * ElementInfo(I - 1, 10)
                            Fsurface(2 * J + 1, 0) = ElementInfo(I - 1, 3) + YF * ElementInfo(I - 1, 9)
                            Fsurface(2 * J + 1, 1) = ElementInfo(I - 1, 4) - YF * ElementInfo(I - 1, 10)
                            J = J + 1
                        End If
                    Next I
                Case 2
                    J = 0
                    For I = 1 To NE
                        If ElementInfo(I - 1, 0) = 10 Then
                            XF = -ElementForces(NE * iCom + I, IForce + 2) / X_All * MScale
                            YF = ElementForces(NE * iCom + I, IForce - 1) / X_All * MScale
                            ' When the start offset is non-negative and the end offset
                            ' non-positive, both are flipped. The direction components are taken
                            ' as absolute values, so YK alone sets the side.
                            If XF >= 0.0# And YF <= 0.0# Then YK = -1.0# Else YK = 1.0#
                            Fsurface(2 * J, 0) = ElementInfo(I - 1, 1) + XF * Math.Abs(ElementInfo(I - 1, 9)) * YK
                            Fsurface(2 * J, 1) = ElementInfo(I - 1, 2) - XF * Math.Abs(ElementInfo(I - 1, 10)) * YK
                            Fsurface(2 * J + 1, 0) = ElementInfo(I - 1, 3) + YF * Math.Abs(ElementInfo(I - 1, 9)) * YK
                            Fsurface(2 * J + 1, 1) = ElementInfo(I - 1, 4) - YF * Math.Abs(ElementInfo(I - 1, 10)) * YK
                            J = J + 1
                        End If
                    Next I
                Case 3
                    J = 0
                    For I = 1 To NE
                        If ElementInfo(I - 1, 0) = 10 Then
                            XF = ElementForces(NE * iCom + I, IForce - 1) / X_All * MScale
                            YF = ElementForces(NE * iCom + I, IForce + 2) / X_All * MScale
                            Fsurface(2 * J, 0) = ElementInfo(I - 1, 1) + XF * ElementInfo(I - 1, 9)
                            Fsurface(2 * J, 1) = ElementInfo(I - 1, 2) - XF * ElementInfo(I - 1, 10)
                            ' For moments the end offset is subtracted along the direction where
                            ' the start offset is added, so end moments plot with reversed sign.
                            Fsurface(2 * J + 1, 0) = ElementInfo(I - 1, 3) - YF * ElementInfo(I - 1, 9)
                            Fsurface(2 * J + 1, 1) = ElementInfo(I - 1, 4) + YF * ElementInfo(I - 1, 10)
                            J = J + 1
                        End If
                    Next I
            End Select
            ' Each element uses rows 2J (start) and 2J+1 (end), so Fsurface needs two rows per
            ' type-10 element. The three lines outline the diagram: start node to start offset,
            ' start offset to end offset, and end offset to end node.
            J = 0
            For I = 1 To NE
                If ElementInfo(I - 1, 0) = 10 Then
                    X_1 = ScreenX(ElementInfo(I - 1, 1))
                    Y_1 = ScreenY(ElementInfo(I - 1, 2))
                    X_2 = ScreenX(Fsurface(2 * J, 0))
                    Y_2 = ScreenY(Fsurface(2 * J, 1))
                    graphicsObj.DrawLine(Pen_One, X_1, Y_1, X_2, Y_2)
                    X_1 = ScreenX(Fsurface(2 * J, 0))
                    Y_1 = ScreenY(Fsurface(2 * J, 1))
                    X_2 = ScreenX(Fsurface(2 * J + 1, 0))
                    Y_2 = ScreenY(Fsurface(2 * J + 1, 1))
                    graphicsObj.DrawLine(Pen_One, X_1, Y_1, X_2, Y_2)
                    X_1 = ScreenX(Fsurface(2 * J + 1, 0))
                    Y_1 = ScreenY(Fsurface(2 * J + 1, 1))
                    X_2 = ScreenX(ElementInfo(I - 1, 3))
                    Y_2 = ScreenY(ElementInfo(I - 1, 4))
                    graphicsObj.DrawLine(Pen_One, X_1, Y_1, X_2, Y_2)
                    J = J + 1
                End If
            Next I
        End With
    End Sub
    ''' <summary>
    ''' Uses the same scaling as TunnelForceDraw but joins all the offset points into one polyline
    ''' instead of separate per-element outlines.
    ''' </summary>
    Public Sub TunnelForceDraw2(ByVal MScale As Double)
        'iCom:当前工况
        'Force=1=N
        'Force=2=Q
        'Force=3=M
        Dim I, J, JJ As Int32, X_All, Y_All, XX, XF, YF As Double, K As Int32
        Dim YK As Double
        ''清图，画隧洞轮廓，计算图上点的坐标
        Call Clear()
        For I = 0 To NJ
            For J = 0 To 1
                Fsurface(I, J) = 0.0
            Next J
        Next I
        'from centre to RC
        Y_All = (MaxX - MinX) / 8.0
        Select Case IForce
            Case 1
                PenColor = Color.Purple
                X_All = NMM(iCom, 2)
                XX = NMM(iCom, 0) / X_All
                X_All = X_All * XX / Y_All
            Case 2
                PenColor = Color.Orange
                X_All = QMM(iCom, 2)
                XX = QMM(iCom, 0) / X_All
                X_All = X_All * XX / Y_All
            Case 3
                PenColor = Color.Red
                X_All = MMM(iCom, 2)
                XX = MMM(iCom, 0) / X_All
                X_All = X_All * XX / Y_All
        End Select
        YK = 1.0
        PenThick = 1
        Pen_One = New Pen(PenColor, PenThick)
        With VSMain.PanelP
            Dim graphicsObj As Graphics
            graphicsObj = VSMain.PanelP.CreateGraphics()
            ITunnel = Addition(33)
            J = 0
            For I = 1 To NE
                If ElementInfo(I - 1, 0) = 10 Then
                    XF = ElementForces(NE * iCom + I, IForce - 1) / X_All * MScale
                    YF = ElementForces(NE * iCom + I, IForce + 2) / X_All * MScale
                    Fsurface(2 * J, 0) = ElementInfo(I - 1, 1) + XF * ElementInfo(I - 1, 9)
                    Fsurface(2 * J, 1) = ElementInfo(I - 1, 2) - XF * ElementInfo(I - 1, 10)
                    ' Writing the end point into row 2(J+1) means the next element's start point
                    ' overwrites it. Only the last element's end point survives, in row 2J after
                    ' the loop.
                    Fsurface(2 * (J + 1), 0) = ElementInfo(I - 1, 3) - YF * ElementInfo(I - 1, 9)
                    Fsurface(2 * (J + 1), 1) = ElementInfo(I - 1, 4) + YF * ElementInfo(I - 1, 10)
                    J = J + 1
                End If
            Next I
            ' Connects even rows 0, 2, …, 2J in order, so with J elements the curve has J
            ' segments.
            For I = 0 To J - 1
                X_1 = ScreenX(Fsurface(2 * I, 0))
                Y_1 = ScreenY(Fsurface(2 * I, 1))
                X_2 = ScreenX(Fsurface(2 * (I + 1), 0))
                Y_2 = ScreenY(Fsurface(2 * (I + 1), 1))
                graphicsObj.DrawLine(Pen_One, X_1, Y_1, X_2, Y_2)
            Next I
        End With
    End Sub
    Public Sub TunnelForceDraw1(ByVal DScale As Double)
        'Iforce: The integration of F and N
        '     ElementForces(NE * iCom + NJ - 2, 1 or 4)
        'iCom:current Load Condition
        'Force=1=N
        'Force=2=Q
        'Force=3=M
        Dim Radio, YK As Double, I, JJ, RX, RY, RC, S As Int32
        Dim Xs, X_All, Scale As Double
        ''清图，画隧洞轮廓，计算图上点的坐标
        Call Clear()
        S = 0
        For I = S To NJ
            For J = 0 To 1
                Fsurface(I, J) = 0.0
            Next J
        Next I
        'from centre to RC
        Radio = 7.5 / 180.0 * Math.PI
        X_All = (MaxX - MinX) / 8.0
        Select Case IForce
            Case 1
                PenColor = Color.Purple
                Xs = NMM(iCom, 2)
                Scale = NMM(iCom, 0) / Xs
                Xs = Xs * Scale / X_All
                YK = 1.0
            Case 2
                PenColor = Color.Orange
                Xs = QMM(iCom, 2)
                Scale = QMM(iCom, 0) / Xs
                Xs = Xs * Scale / X_All
                YK = 1.0
            Case 3
                PenColor = Color.Red
                Xs = MMM(iCom, 2)
                Scale = MMM(iCom, 0) / Xs
                Xs = Xs * Scale / X_All
                YK = -1.0
        End Select
        PenThick = 1
        Pen_One = New Pen(PenColor, PenThick)
        With VSMain.PanelP
            Dim graphicsObj As Graphics
            graphicsObj = VSMain.PanelP.CreateGraphics()
            ITunnel = Addition(33)
            For I = 0 To 47
                ' For example, I=12 gives 90°, so the point lies straight above the centre at
                ' CY+R+offset, with x=CX.
                Fsurface(I, 0) = CX + Math.Cos(I * Radio) * (R + YK * ElementForces(NE * iCom + I + 1, IForce - 1) / Xs * DScale)
                Fsurface(I, 1) = CY + Math.Sin(I * Radio) * (R + YK * ElementForces(NE * iCom + I + 1, IForce - 1) / Xs * DScale)
            Next I
            'Updata to First
            Fsurface(I, 0) = CX + (R + YK * ElementForces(NE * iCom + 0 + 1, IForce - 1) / Xs * DScale)
            Fsurface(I, 1) = CY
            For I = 0 To 47
                X_1 = ScreenX(Fsurface(I, 0))
                Y_1 = ScreenY(Fsurface(I, 1))
                X_2 = ScreenX(Fsurface(I + 1, 0))
                Y_2 = ScreenY(Fsurface(I + 1, 1))
                graphicsObj.DrawLine(Pen_One, X_1, Y_1, X_2, Y_2)
                ' Radial link from the plain circle at angle (I+1)·7.5° to diagram point I+1,
                ' still held in X_2/Y_2.
                X_1 = ScreenX(CX + R * Math.Cos((I + 1) * Radio))
                Y_1 = ScreenY(CY + R * Math.Sin((I + 1) * Radio))
                graphicsObj.DrawLine(Pen_One, X_1, Y_1, X_2, Y_2)
            Next I
        End With
    End Sub
#End Region
    ''' <summary>
    ''' Recomputes the scaling tables for load case iCom. Maxima are seeded at -1e-8, minima at 1e12
    ''' and sums at 0. Then both ends of every type-10 element update the N, Q and M extremes and
    ''' sums, and both nodes update the displacement extremes. A node shared by two elements is
    ''' visited twice, which does not change a max or min.
    ''' </summary>
    Public Sub GetAverage()
        Dim X As Int32
        ' Resets rows iCom through 3; for iCom=1, rows 1-3 are cleared and row 0 keeps its old
        ' values, and for iCom above 3 nothing is reset.
        For I = iCom To 3
            ' The -1e-8 seed keeps the maximum resultant displacement non-zero, since DMM(iCom,0)
            ' is later used as a divisor.
            DMM(I, 0) = -0.00000001
            DMM(I, 1) = 1.0E+12
            DMM(I, 2) = 0.0#
            XMM(I, 0) = -0.00000001
            XMM(I, 1) = 1.0E+12
            XMM(I, 2) = 0.0#
            YMM(I, 0) = -0.00000001
            YMM(I, 1) = 1.0E+12
            YMM(I, 2) = 0.0#
            RMM(I, 0) = -0.00000001
            RMM(I, 1) = 1.0E+12
            RMM(I, 2) = 0.0#
            MMM(I, 0) = -0.00000001
            MMM(I, 1) = 1.0E+12
            MMM(I, 2) = 0.0#
            NMM(I, 0) = -0.00000001
            NMM(I, 1) = 1.0E+12
            NMM(I, 2) = 0.0#
            QMM(I, 0) = -0.00000001
            QMM(I, 1) = 1.0E+12
            QMM(I, 2) = 0.0#
        Next I
        For I = 1 To NE
            If ElementInfo(I - 1, 0) = 10 Then
                If ElementForces(NE * iCom + I, 0) > NMM(iCom, 0) Then NMM(iCom, 0) = ElementForces(NE * iCom + I, 0)
                If ElementForces(NE * iCom + I, 3) > NMM(iCom, 0) Then NMM(iCom, 0) = ElementForces(NE * iCom + I, 3)
                If ElementForces(NE * iCom + I, 0) < NMM(iCom, 1) Then NMM(iCom, 1) = ElementForces(NE * iCom + I, 0)
                If ElementForces(NE * iCom + I, 3) < NMM(iCom, 1) Then NMM(iCom, 1) = ElementForces(NE * iCom + I, 3)
                ' The sum adds the mean of the two end magnitudes; for example, end forces 10 and
                ' -30 add (10+30)/2=20.
                NMM(iCom, 2) = NMM(iCom, 2) + (Abs(ElementForces(NE * iCom + I, 0)) + Abs(ElementForces(NE * iCom + I, 3))) / 2.0#
                If ElementForces(NE * iCom + I, 1) > QMM(iCom, 0) Then QMM(iCom, 0) = ElementForces(NE * iCom + I, 1)
                If ElementForces(NE * iCom + I, 4) > QMM(iCom, 0) Then QMM(iCom, 0) = ElementForces(NE * iCom + I, 4)
                If ElementForces(NE * iCom + I, 1) < QMM(iCom, 1) Then QMM(iCom, 1) = ElementForces(NE * iCom + I, 1)
                If ElementForces(NE * iCom + I, 4) < QMM(iCom, 1) Then QMM(iCom, 1) = ElementForces(NE * iCom + I, 4)
                QMM(iCom, 2) = QMM(iCom, 2) + (Abs(ElementForces(NE * iCom + I, 1)) + Abs(ElementForces(NE * iCom + I, 4))) / 2.0#
                If ElementForces(NE * iCom + I, 2) > MMM(iCom, 0) Then MMM(iCom, 0) = ElementForces(NE * iCom + I, 2)
                If ElementForces(NE * iCom + I, 5) > MMM(iCom, 0) Then MMM(iCom, 0) = ElementForces(NE * iCom + I, 5)
                If ElementForces(NE * iCom + I, 2) < MMM(iCom, 1) Then MMM(iCom, 1) = ElementForces(NE * iCom + I, 2)
                If ElementForces(NE * iCom + I, 5) < MMM(iCom, 1) Then MMM(iCom, 1) = ElementForces(NE * iCom + I, 5)
                MMM(iCom, 2) = MMM(iCom, 2) + (Abs(ElementForces(NE * iCom + I, 2)) + Abs(ElementForces(NE * iCom + I, 5))) / 2.0#
            End If
        Next I
        ' Dividing by Control(10) turns the sums into the averages that the force-drawing routines
        ' combine with the maxima.
        NMM(iCom, 2) = NMM(iCom, 2) / Control(10)
        QMM(iCom, 2) = QMM(iCom, 2) / Control(10)
        MMM(iCom, 2) = MMM(iCom, 2) / Control(10)
        For I = 1 To NE
            If ElementInfo(I - 1, 0) = 10 Then
                X = ElementInfo(I - 1, 7)
                ' Column 3 of NodeDisplacement is overwritten with the resultant sqrt(dx²+dy²),
                ' which DMM tracks. For example, dx=0.003 and dy=0.004 give 0.005.
                NodeDisplacement(NJ * iCom + X, 3) = Math.Sqrt(NodeDisplacement(NJ * iCom + X, 0) ^ 2.0 + NodeDisplacement(NJ * iCom + X, 1) ^ 2.0)
                If NodeDisplacement(NJ * iCom + X, 3) > DMM(iCom, 0) Then DMM(iCom, 0) = NodeDisplacement(NJ * iCom + X, 3)
                If NodeDisplacement(NJ * iCom + X, 3) < DMM(iCom, 1) Then DMM(iCom, 1) = NodeDisplacement(NJ * iCom + X, 3)
                If NodeDisplacement(NJ * iCom + X, 0) > XMM(iCom, 0) Then XMM(iCom, 0) = NodeDisplacement(NJ * iCom + X, 0)
                If NodeDisplacement(NJ * iCom + X, 0) < XMM(iCom, 1) Then XMM(iCom, 1) = NodeDisplacement(NJ * iCom + X, 0)
                If NodeDisplacement(NJ * iCom + X, 1) > YMM(iCom, 0) Then YMM(iCom, 0) = NodeDisplacement(NJ * iCom + X, 1)
                If NodeDisplacement(NJ * iCom + X, 1) < YMM(iCom, 1) Then YMM(iCom, 1) = NodeDisplacement(NJ * iCom + X, 1)
                ' RMM tracks column 2 of each node's displacement row.
                If NodeDisplacement(NJ * iCom + X, 2) > RMM(iCom, 0) Then RMM(iCom, 0) = NodeDisplacement(NJ * iCom + X, 2)
                If NodeDisplacement(NJ * iCom + X, 2) < RMM(iCom, 1) Then RMM(iCom, 1) = NodeDisplacement(NJ * iCom + X, 2)
                ' Repeats the same updates for the element's second node (column 8).
                X = ElementInfo(I - 1, 8)
                NodeDisplacement(NJ * iCom + X, 3) = Math.Sqrt(NodeDisplacement(NJ * iCom + X, 0) ^ 2.0 + NodeDisplacement(NJ * iCom + X, 1) ^ 2.0)
                If NodeDisplacement(NJ * iCom + X, 3) > DMM(iCom, 0) Then DMM(iCom, 0) = NodeDisplacement(NJ * iCom + X, 3)
                If NodeDisplacement(NJ * iCom + X, 3) < DMM(iCom, 1) Then DMM(iCom, 1) = NodeDisplacement(NJ * iCom + X, 3)
                If NodeDisplacement(NJ * iCom + X, 0) > XMM(iCom, 0) Then XMM(iCom, 0) = NodeDisplacement(NJ * iCom + X, 0)
                If NodeDisplacement(NJ * iCom + X, 0) < XMM(iCom, 1) Then XMM(iCom, 1) = NodeDisplacement(NJ * iCom + X, 0)
                If NodeDisplacement(NJ * iCom + X, 1) > YMM(iCom, 0) Then YMM(iCom, 0) = NodeDisplacement(NJ * iCom + X, 1)
                If NodeDisplacement(NJ * iCom + X, 1) < YMM(iCom, 1) Then YMM(iCom, 1) = NodeDisplacement(NJ * iCom + X, 1)
                If NodeDisplacement(NJ * iCom + X, 2) > RMM(iCom, 0) Then RMM(iCom, 0) = NodeDisplacement(NJ * iCom + X, 2)
                If NodeDisplacement(NJ * iCom + X, 2) < RMM(iCom, 1) Then RMM(iCom, 1) = NodeDisplacement(NJ * iCom + X, 2)
            End If
        Next I
    End Sub
End Module
