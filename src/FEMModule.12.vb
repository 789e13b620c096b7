' Solves three shoring load cases and turns the results into per-node wall values and plot
' coordinates. It prepares the element and load data and adds soil springs when FEMShoring is set.
' It then copies displacements and element forces into InternalData and records bracing forces.
' The extremes found over all nodes set the scale factors that place each result as an x offset
' from the wall line, in columns 38 to 41.
Imports System.Data.OleDb
Imports WindowsApplication1.Module1
Imports WindowsApplication1.SRWModule


Partial Module FEMModule

    Public Sub Winkler2()  'Shoring Analysis ， ！！必须除以墙脚离地面的深度

        Dim Admixture(30, 16) As Double
        Dim TempB As Double

        Dim i As Integer

        Dim t4, t5, t6, t7 As Double
        Dim iCase, row, row2, row3, row4, row5 As Integer
        Dim temp1 As Double
        Dim Count As Integer

        Dim t As Double

        i = 0

        'initial settings
        MaxM = -1.0E+10
        ' Each maximum starts at -1e10 and each minimum at 1e10, so the first node value read
        ' replaces it in the scan below.
        MinM = 1.0E+10
        MinF = 1.0E+10
        MaxF = -1.0E+10
        MaxB = -1.0E+10
        MinB = 1.0E+10
        MaxD = -1.0E+10
        MinD = 1.0E+10
        NComb = 0
        iCom = 0
        Addition(32) = 1  'used to control the execution of CASE 33
        Data_Prep2_2()  'Element Force and Moment
        Data_Prep3_2()
        If FEMShoring = True Then
            SoiltoWall()
        End If
        Data_Prep4_2()  'only Reinforced Concrete Wall


        ' Each case runs ssm, BGS and MQN in that order; the readout below starts only after all
        ' three have run.
        For iCase = 1 To 3
            ssm()
            BGS(iCase)
            MQN(iCase)
        Next iCase

        For row = 0 To mRow
            ' Row r reads displacement index 1 + 3*r (for example, 4 for row 1), and column 35
            ' takes ElementForces column 2 with its sign flipped.
            InternalData(row, 37) = NodeDisplacement(1 + 3 * row, 0)
            InternalData(row, 35) = -ElementForces(row, 2)
            InternalData(row, 34) = ElementForces(row, 1)
        Next row
        'internal force at nodes

        Count = 0
        ' Elements from index mRow onward with type 8 and column 5 equal to 3 fill Bracing rows in
        ' order, and column 1 keeps the larger of the element force and column 16.
        For row2 = mRow To NE - 1
            If ElementInfo(row2, 0) = 8 Then
                If ElementInfo(row2, 5) = 3 Then
                    Bracing(Count, 1) = ElementForces(row2 + 1, 3)
                    If Bracing(Count, 1) < Bracing(Count, 16) Then
                        Bracing(Count, 1) = Bracing(Count, 16)
                    End If
                    Count = Count + 1
                End If
            End If
        Next row2

        For row4 = nRow To mRow
            InternalData(row4, 32) = ElementForces(row4 + mRow, 0) / InterDepth
        Next row4
        ' The last node copies the row above instead of keeping its own computed value.
        InternalData(mRow, 32) = InternalData((mRow - 1), 32)
        ' Every node, including row 0, is taken into the extremes.
        For row5 = 0 To mRow
            If MaxD < InternalData(row5, 37) Then
                MaxD = InternalData(row5, 37)
            End If
            If MinD > InternalData(row5, 37) Then
                MinD = InternalData(row5, 37)
            End If
            If MaxM < InternalData(row5, 35) Then
                MaxM = InternalData(row5, 35)
            End If
            If MinM > InternalData(row5, 35) Then
                MinM = InternalData(row5, 35)
            End If
            If MaxF < InternalData(row5, 34) Then
                MaxF = InternalData(row5, 34)
            End If
            If MinF > InternalData(row5, 34) Then
                MinF = InternalData(row5, 34)
            End If
            If MaxB < InternalData(row5, 32) Then
                MaxB = InternalData(row5, 32)
            End If
            If MinB > InternalData(row5, 32) Then
                MinB = InternalData(row5, 32)
            End If
        Next row5

        VSMain.ProgressBar1.Value = 90
        ' Each result range is scaled to half the wall height. Example: wall from 10 to 0 with a
        ' moment range of 200 gives t1 = 5 / 200 = 0.025. A zero range gives a zero scale.
        temp1 = (InternalData(0, 0) - InternalData(mRow, 0)) * 0.5
        t1 = If(MaxM = MinM, 0.0, temp1 / (MaxM - MinM))
        t2 = If(MaxF = MinF, 0.0, temp1 / (MaxF - MinF))
        t3 = If(MaxB = MinB, 0.0, temp1 / (MaxB - MinB))
        t4 = If(MaxD = MinD, 0.0, temp1 / (MaxD - MinD))

        t5 = WallLine(0, 1)   'X1
        t6 = WallLine(0, 3)  'X2
        t7 = WallLine(0, 2)   'Y1
        temp1 = WallLine(0, 4) 'Y2


        ' If Y1 equals Y2, there is no slope, and the sub ends without writing columns 38 to 41.
        If t7 <> temp1 Then
            t = (t6 - t5) / (temp1 - t7)

        Else
            Exit Sub
        End If

        For row3 = 0 To mRow
            t7 = temp1 - row3 * InterDepth
            ' With y = Y2 - row3*InterDepth, this is X2 - t*row3*InterDepth. Example: X1 0, X2 2,
            ' Y1 10 and Y2 0 give t = -0.2, so row 1 with InterDepth 1 gets 2.2.
            TempB = t6 - t * (temp1 - t7)
            ' Columns 38 to 41 hold columns 37, 32, 34 and 35 scaled and shifted onto the wall
            ' line.
            InternalData(row3, 38) = InternalData(row3, 37) * t4 + TempB
            InternalData(row3, 39) = InternalData(row3, 32) * t3 + TempB
            InternalData(row3, 40) = InternalData(row3, 34) * t2 + TempB
            InternalData(row3, 41) = InternalData(row3, 35) * t1 + TempB

        Next row3
    End Sub


End Module
