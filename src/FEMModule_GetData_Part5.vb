' Computes summary statistics of element end forces and node displacements for load case iCom, and
' draws tunnel force, displacement and freeze-point diagrams onto a print page. All routines share
' module state: the result arrays, the model size NE/NJ, the Fsurface point list, and the scratch
' pen Pen_One with coordinates X_1..Y_2. The print routines map model coordinates through PrX/PrY.
' Fsurface must already hold the diagram points, in the layout each print routine expects.
Partial Module FEMModule

    ''' <summary>
    ''' Each stat table row holds max (column 0), min (column 1) and mean (column 2) of magnitudes.
    ''' Rows iCom through 3 of all seven tables are reset, but only row iCom is refilled here. The
    ''' max seed of -1e-8 lets any magnitude, even 0, replace it; the min seed of 1e12 is replaced
    ''' by the first smaller value.
    ''' </summary>
    Public Sub GetAverage1()
        Dim i As Integer
        For i = iCom To 3
            DMM(i, 0) = -0.00000001
            DMM(i, 1) = 1000000000000.0#
            DMM(i, 2) = 0
            XMM(i, 0) = -0.00000001
            XMM(i, 1) = 1000000000000.0#
            XMM(i, 2) = 0
            YMM(i, 0) = -0.00000001
            YMM(i, 1) = 1000000000000.0#
            YMM(i, 2) = 0
            RMM(i, 0) = -0.00000001
            RMM(i, 1) = 1000000000000.0#
            RMM(i, 2) = 0
            MMM(i, 0) = -0.00000001
            MMM(i, 1) = 1000000000000.0#
            MMM(i, 2) = 0
            NMM(i, 0) = -0.00000001
            NMM(i, 1) = 1000000000000.0#
            NMM(i, 2) = 0
            QMM(i, 0) = -0.00000001
            QMM(i, 1) = 1000000000000.0#
            QMM(i, 2) = 0

        Next
        ' Scans a fixed 48 elements of load case iCom, which start at row NE*iCom. Columns 0/3,
        ' 1/4 and 2/5 pair the two end values of each element into NMM, QMM and MMM. Each element
        ' adds the mean of its two end magnitudes; for example, ends of -4 and 6 add 5.
        For i = 1 To 48
            If Math.Abs(ElementForces(NE * iCom + i, 0)) > NMM(iCom, 0) Then NMM(iCom, 0) = Math.Abs(ElementForces(NE * iCom + i, 0))
            If Math.Abs(ElementForces(NE * iCom + i, 3)) > NMM(iCom, 0) Then NMM(iCom, 0) = Math.Abs(ElementForces(NE * iCom + i, 3))
            If Math.Abs(ElementForces(NE * iCom + i, 0)) < NMM(iCom, 1) Then NMM(iCom, 1) = Math.Abs(ElementForces(NE * iCom + i, 0))
            If Math.Abs(ElementForces(NE * iCom + i, 3)) < NMM(iCom, 1) Then NMM(iCom, 1) = Math.Abs(ElementForces(NE * iCom + i, 3))
            NMM(iCom, 2) = NMM(iCom, 2) + (Math.Abs(ElementForces(NE * iCom + i, 0)) + Math.Abs(ElementForces(NE * iCom + i, 3))) / 2
            If Math.Abs(ElementForces(NE * iCom + i, 1)) > QMM(iCom, 0) Then QMM(iCom, 0) = Math.Abs(ElementForces(NE * iCom + i, 1))
            If Math.Abs(ElementForces(NE * iCom + i, 4)) > QMM(iCom, 0) Then QMM(iCom, 0) = Math.Abs(ElementForces(NE * iCom + i, 4))
            If Math.Abs(ElementForces(NE * iCom + i, 1)) < QMM(iCom, 1) Then QMM(iCom, 1) = Math.Abs(ElementForces(NE * iCom + i, 1))
            If Math.Abs(ElementForces(NE * iCom + i, 4)) < QMM(iCom, 1) Then QMM(iCom, 1) = Math.Abs(ElementForces(NE * iCom + i, 4))
            QMM(iCom, 2) = QMM(iCom, 2) + (Math.Abs(ElementForces(NE * iCom + i, 1)) + Math.Abs(ElementForces(NE * iCom + i, 4))) / 2
            If Math.Abs(ElementForces(NE * iCom + i, 2)) > MMM(iCom, 0) Then MMM(iCom, 0) = Math.Abs(ElementForces(NE * iCom + i, 2))
            If Math.Abs(ElementForces(NE * iCom + i, 5)) > MMM(iCom, 0) Then MMM(iCom, 0) = Math.Abs(ElementForces(NE * iCom + i, 5))
            If Math.Abs(ElementForces(NE * iCom + i, 2)) < MMM(iCom, 1) Then MMM(iCom, 1) = Math.Abs(ElementForces(NE * iCom + i, 2))
            If Math.Abs(ElementForces(NE * iCom + i, 5)) < MMM(iCom, 1) Then MMM(iCom, 1) = Math.Abs(ElementForces(NE * iCom + i, 5))
            MMM(iCom, 2) = MMM(iCom, 2) + (Math.Abs(ElementForces(NE * iCom + i, 2)) + Math.Abs(ElementForces(NE * iCom + i, 5))) / 2
        Next
        ' The divisor is the fixed count of 48, not NE.
        NMM(iCom, 2) = NMM(iCom, 2) / 48
        QMM(iCom, 2) = QMM(iCom, 2) / 48
        MMM(iCom, 2) = MMM(iCom, 2) / 48
        ' Only the maximum of displacement column 3 is gathered, over 48 nodes starting at row
        ' NJ*iCom. DMM's min and mean keep their seed values.
        For i = 1 To 48
            If Math.Abs(NodeDisplacement(NJ * iCom + i, 3)) > DMM(iCom, 0) Then DMM(iCom, 0) = Math.Abs(NodeDisplacement(NJ * iCom + i, 3))
        Next
    End Sub

    Public Sub TunnelForcePrint(ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim Jp, j As Integer
        ' If IForce is not 1 to 3, PenColor keeps whatever value it had from an earlier call.
        Select Case IForce
            Case 1
                PenColor = Color.Purple
            Case 2
                PenColor = Color.Orange
            Case 3
                PenColor = Color.Red
        End Select
        PenThick = 1
        Pen_One = New System.Drawing.Pen(PenColor, PenThick)
        Jp = 0
        ' Each element of type 10 is drawn as a three-segment path: its start point (columns 1 and
        ' 2), two Fsurface points, and its end point (columns 3 and 4). Jp counts only type-10
        ' elements, so Fsurface must store two consecutive points per such element, in element
        ' order.
        For j = 1 To NE
            If ElementInfo(j - 1, 0) = 10 Then
                X_1 = PrX(ElementInfo(j - 1, 1))
                Y_1 = PrY(ElementInfo(j - 1, 2))
                X_2 = PrX(Fsurface(2 * Jp, 0))
                Y_2 = PrY(Fsurface(2 * Jp, 1))
                e.Graphics.DrawLine(Pen_One, X_1, Y_1, X_2, Y_2)
                X_1 = PrX(Fsurface(2 * Jp, 0))
                Y_1 = PrY(Fsurface(2 * Jp, 1))
                X_2 = PrX(Fsurface(2 * Jp + 1, 0))
                Y_2 = PrY(Fsurface(2 * Jp + 1, 1))
                e.Graphics.DrawLine(Pen_One, X_1, Y_1, X_2, Y_2)
                X_1 = PrX(Fsurface(2 * Jp + 1, 0))
                Y_1 = PrY(Fsurface(2 * Jp + 1, 1))
                X_2 = PrX(ElementInfo(j - 1, 3))
                Y_2 = PrY(ElementInfo(j - 1, 4))
                e.Graphics.DrawLine(Pen_One, X_1, Y_1, X_2, Y_2)
                Jp = Jp + 1

            End If
        Next j
        Pen_One.Dispose()
    End Sub
    Public Sub TunnelForcePrint1(ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim j As Integer
        Dim O As Double
        Select Case IForce
            Case 1
                PenColor = Color.Purple
            Case 2
                PenColor = Color.Orange
            Case 3
                PenColor = Color.Red
        End Select
        O = 0.1308996938995747
        PenThick = 1
        Pen_One = New System.Drawing.Pen(PenColor, PenThick)
        ' Fsurface is read as 49 consecutive points, indices 0 to 48, and joined into one
        ' polyline.
        For j = 0 To 47
            X_1 = PrX(Fsurface(j, 0))
            Y_1 = PrY(Fsurface(j, 1))
            X_2 = PrX(Fsurface(j + 1, 0))
            Y_2 = PrY(Fsurface(j + 1, 1))
            e.Graphics.DrawLine(Pen_One, X_1, Y_1, X_2, Y_2)
            ' Also links the circle point at angle (j+1)*O radians, on the circle of centre (CX,
            ' CY) and radius R, to Fsurface(j+1). This gives a tick from the circle to each curve
            ' point.
            X_1 = PrX(CX + R * Math.Cos((j + 1) * O))
            Y_1 = PrY(CY + R * Math.Sin((j + 1) * O))
            e.Graphics.DrawLine(Pen_One, X_1, Y_1, X_2, Y_2)
        Next
        Pen_One.Dispose()
    End Sub
    Public Sub TunnelDisplacementPrint(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim i, k1, k2 As Integer
        PenColor = Color.LimeGreen
        PenThick = 1
        Pen_One = New System.Drawing.Pen(PenColor, PenThick)
        ' Columns 7 and 8 of a type-10 element hold the Fsurface indices of its two ends. Each
        ' segment k1 to k2 is drawn, then node k2 is linked to Fsurface(k2), so Fsurface indices
        ' line up with node indices.
        For i = 0 To NE
            If ElementInfo(i, 0) = 10 Then
                k1 = CInt(ElementInfo(i, 7))
                k2 = CInt(ElementInfo(i, 8))
                X_1 = PrX(Fsurface(k1, 0))
                Y_1 = PrY(Fsurface(k1, 1))
                X_2 = PrX(Fsurface(k2, 0))
                Y_2 = PrY(Fsurface(k2, 1))
                e.Graphics.DrawLine(Pen_One, X_1, Y_1, X_2, Y_2)
                X_1 = PrX(X(k2))
                Y_1 = PrY(Y(k2))
                e.Graphics.DrawLine(Pen_One, X_1, Y_1, X_2, Y_2)
            End If
        Next i
        ' Adds the link from node 1 to Fsurface(1). The loop draws that link only if some element
        ' has k2 equal to 1.
        X_1 = PrX(X(1))
        Y_1 = PrY(Y(1))
        X_2 = PrX(Fsurface(1, 0))
        Y_2 = PrY(Fsurface(1, 1))
        e.Graphics.DrawLine(Pen_One, X_1, Y_1, X_2, Y_2)
        Pen_One.Dispose()

    End Sub

    Public Sub TunnelDisplacementPrint1(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim i As Integer
        Dim O As Double
        O = 0.1308996938995747
        PenColor = Color.LimeGreen
        PenThick = 1
        Pen_One = New System.Drawing.Pen(PenColor, PenThick)
        ' Has the same layout as TunnelForcePrint1: a 49-point polyline plus ticks from the
        ' circle. It differs only in its fixed green pen.
        For i = 0 To 47
            X_1 = PrX(Fsurface(i, 0))
            Y_1 = PrY(Fsurface(i, 1))
            X_2 = PrX(Fsurface(i + 1, 0))
            Y_2 = PrY(Fsurface(i + 1, 1))
            e.Graphics.DrawLine(Pen_One, X_1, Y_1, X_2, Y_2)
            X_1 = PrX(CX + R * Math.Cos((i + 1) * O))
            Y_1 = PrY(CY + R * Math.Sin((i + 1) * O))
            e.Graphics.DrawLine(Pen_One, X_1, Y_1, X_2, Y_2)

        Next
        Pen_One.Dispose()
    End Sub


    Public Sub FreezePrint(ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim i As Integer
        Dim FRX, FRY As Single
        ' When Control(20) is 10, markers are thick red circles of size 10; otherwise they are
        ' thinner blue circles of size 8.
        If Control(20) = 10 Then
            PenColor = Color.Red
            PenThick = 4
            Pen_One = New System.Drawing.Pen(PenColor, PenThick)
            FRY = 10
            FRX = 10
        Else
            PenColor = Color.Blue
            PenThick = 2
            Pen_One = New System.Drawing.Pen(PenColor, PenThick)
            FRY = 8
            FRX = 8
        End If
        ' Control2(15) gives the number of freeze points, and columns 1 and 2 of FreezeInfo hold
        ' their coordinates. A count of 0 draws nothing.
        For i = 0 To Control2(15) - 1
            X_1 = PrX(FreezeInfo(i, 1))
            Y_1 = PrY(FreezeInfo(i, 2))
            ' DrawEllipse takes a top-left corner, so subtracting half the size centres the circle
            ' on the point.
            e.Graphics.DrawEllipse(Pen_One, X_1 - FRY / 2, Y_1 - FRX / 2, FRY, FRX)
        Next
        ' Pen_One is a shared field, so each routine creates a new pen and disposes it before
        ' returning.
        Pen_One.Dispose()
    End Sub

End Module
