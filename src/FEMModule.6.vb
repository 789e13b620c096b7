' Rebuilds the tunnel-lining report table in dsTemp and writes it back to the database through
' daTemp. It clears the table's rows, then appends new rows in a fixed order. First come a header
' with the user and method, then the input data: tunnel geometry, soils, linings, both load groups
' and each combination's load values. Next, for each combination, it adds displacement and
' internal-force tables at 48 points 7.5 degrees apart, and it ends with an envelope over the
' stored extremes. It reads shared model state that the analysis must already have filled
' (Addition, Units, SoilProp, ShoringProp, NodeDisplacement, ElementForces and the extreme
' arrays), and it overwrites iCom and row 4 of the extreme arrays.
Imports System.Data.OleDb

Partial Module FEMModule
    Public Sub TunnelReportDataBaseFill1()
        ' A failing statement raises its error to the caller, so Update at the end does not run
        ' for an incomplete report.
        On Error GoTo 0
        Dim StrTmp As String
        Dim cmdbr As OleDbCommandBuilder
        Dim dTheta As Double
        Dim DTheta1 As Double
        Dim nRow As DataRow
        Dim i, j, m, n, kk As Integer
        Dim ITemp As Integer

        ' The ring is reported as 48 points spaced 7.5 degrees apart, so 48 steps cover the full
        ' 360 degrees. dTheta is the step in radians for Cos and Sin, and DTheta1 is the same step
        ' in degrees for the printed angle.
        dTheta = 7.5 * Math.PI / 180
        DTheta1 = 7.5

        ' The command builder attaches itself to daTemp and generates the insert and delete
        ' commands that daTemp.Update needs at the end. cmdbr is not read again, but the builder
        ' must exist before Update runs.
        cmdbr = New OleDbCommandBuilder(daTemp)
        ' ITunnel is a shared value set from Addition(33); nothing below reads it.
        ITunnel = CInt(Addition(33))

        ' Rows loaded from the database are only marked Deleted and stay in the collection, so the
        ' index loop reaches each one. The final Update then removes them from the database table.
        For i = 0 To dsTemp.Tables(dbName2).Rows.Count - 1
            dsTemp.Tables(dbName2).Rows(i).Delete()
        Next

        ' ITemp is the running line number, and column 0 of every row gets it as four digits, so 7
        ' becomes 0007. Where Reports.AddLine(1, ITemp) is called, its return value replaces the
        ' counter before the next increment.
        ITemp = 0
        nRow = dsTemp.Tables(dbName2).NewRow
        nRow(0) = Format(ITemp, "0000")
        nRow(2) = "User Name："
        nRow(3) = Module5.GetUserName()
        nRow(5) = "Method："
        StrTmp = " "
        ' Only TunnelCalMethod values 2 to 5 have a label; any other value leaves the single space
        ' set above.
        Select Case TunnelCalMethod
            Case 2
                StrTmp = "Ranken-Slip"
            Case 3
                StrTmp = "Ranken-无滑动Non-Slip"
            Case 4
                StrTmp = "Schwartz & Einstein-Slip"
            Case 5
                StrTmp = "Schwartz & Einstein-Non Slip"
        End Select
        nRow(6) = StrTmp
        dsTemp.Tables(dbName2).Rows.Add(nRow)

        ' Top-level titles such as this one go in column 4, section titles in column 1, and table
        ' headings start in column 2.
        ITemp = Reports.AddLine(1, ITemp)
        ITemp += 1
        nRow = dsTemp.Tables(dbName2).NewRow
        nRow(0) = Format(ITemp, "0000")
        nRow(4) = "Input Data"
        dsTemp.Tables(dbName2).Rows.Add(nRow)

        ITemp = Reports.AddLine(1, ITemp)
        ITemp += 1
        nRow = dsTemp.Tables(dbName2).NewRow
        nRow(0) = Format(ITemp, "0000")
        nRow(1) = "Tunnel Data"
        dsTemp.Tables(dbName2).Rows.Add(nRow)

        ITemp = Reports.AddLine(1, ITemp)
        ITemp += 1
        nRow = dsTemp.Tables(dbName2).NewRow
        nRow(0) = Format(ITemp, "0000")
        nRow(1) = "Center-X="
        ' Centre X, centre Y and the radius come from Addition(35), Addition(36) and Addition(38),
        ' all labelled with the length unit Units(0).
        nRow(2) = Addition(35)
        nRow(3) = Units(0)
        nRow(4) = " "
        nRow(5) = "Center-Y="
        nRow(6) = Addition(36)
        nRow(7) = Units(0)
        dsTemp.Tables(dbName2).Rows.Add(nRow)

        ITemp += 1
        nRow = dsTemp.Tables(dbName2).NewRow
        nRow(0) = Format(ITemp, "0000")
        nRow(1) = "Tunnel-R="
        nRow(2) = Addition(38)
        nRow(3) = Units(0)
        nRow(4) = " "
        nRow(5) = "Thickness＝"
        ' The thickness is written as the constant 1 whatever the model holds.
        nRow(6) = "1"
        nRow(7) = Units(0)
        dsTemp.Tables(dbName2).Rows.Add(nRow)

        ITemp = Reports.AddLine(1, ITemp)
        ITemp += 1
        nRow = dsTemp.Tables(dbName2).NewRow
        nRow(0) = Format(ITemp, "0000")
        nRow(1) = "Ground and"
        nRow(2) = "Lining Data"
        dsTemp.Tables(dbName2).Rows.Add(nRow)

        ITemp = Reports.AddLine(1, ITemp)
        ITemp += 1
        nRow = dsTemp.Tables(dbName2).NewRow
        nRow(0) = Format(ITemp, "0000")
        nRow(1) = "Soil Data"
        dsTemp.Tables(dbName2).Rows.Add(nRow)

        ITemp = Reports.AddLine(1, ITemp)
        ITemp += 1
        nRow = dsTemp.Tables(dbName2).NewRow
        nRow(0) = Format(ITemp, "0000")
        nRow(2) = "Soil"
        nRow(3) = "Unit"
        nRow(4) = "Cohesion"
        nRow(5) = "Friction"
        nRow(6) = "Elastic"
        nRow(7) = "Poisson's"
        dsTemp.Tables(dbName2).Rows.Add(nRow)

        ITemp += 1
        nRow = dsTemp.Tables(dbName2).NewRow
        nRow(0) = Format(ITemp, "0000")
        nRow(2) = "Name"
        nRow(3) = "Weight"
        nRow(5) = "Angle"
        nRow(6) = "Modulus"
        nRow(7) = "Ratio"
        dsTemp.Tables(dbName2).Rows.Add(nRow)

        ITemp += 1
        nRow = dsTemp.Tables(dbName2).NewRow
        nRow(0) = Format(ITemp, "0000")
        nRow(2) = ""
        nRow(3) = Units(8)
        nRow(4) = Units(2)
        nRow(5) = "deg"
        nRow(6) = Units(2)
        nRow(7) = ""
        dsTemp.Tables(dbName2).Rows.Add(nRow)

        ' Writes one row per soil, Module1.Control(18) of them. SoilProp columns 0, 2, 3, 13 and
        ' 14 fill the unit weight, cohesion, friction angle, elastic modulus and Poisson's ratio
        ' columns in that order. A count of zero leaves only the headings.
        For i = 0 To Module1.Control(18) - 1
            ITemp += 1
            nRow = dsTemp.Tables(dbName2).NewRow
            nRow(0) = Format(ITemp, "0000")
            nRow(2) = SoilName(i)
            nRow(3) = SoilProp(i, 0)
            nRow(4) = SoilProp(i, 2)
            nRow(5) = SoilProp(i, 3)
            nRow(6) = SoilProp(i, 13)
            nRow(7) = SoilProp(i, 14)
            dsTemp.Tables(dbName2).Rows.Add(nRow)
        Next

        ITemp = Reports.AddLine(1, ITemp)
        ITemp += 1
        nRow = dsTemp.Tables(dbName2).NewRow
        nRow(0) = Format(ITemp, "0000")
        nRow(1) = "Lining Data"
        dsTemp.Tables(dbName2).Rows.Add(nRow)

        ITemp = Reports.AddLine(1, ITemp)
        ITemp += 1
        nRow = dsTemp.Tables(dbName2).NewRow
        nRow(0) = Format(ITemp, "0000")
        nRow(2) = "Lining"
        nRow(3) = "EI"
        nRow(4) = "EA"
        nRow(5) = "Poisson's"
        dsTemp.Tables(dbName2).Rows.Add(nRow)

        ITemp += 1
        nRow = dsTemp.Tables(dbName2).NewRow
        nRow(0) = Format(ITemp, "0000")
        nRow(2) = "Name"
        nRow(5) = "Ratio"
        dsTemp.Tables(dbName2).Rows.Add(nRow)

        ITemp += 1
        nRow = dsTemp.Tables(dbName2).NewRow
        nRow(0) = Format(ITemp, "0000")
        nRow(2) = ""
        nRow(3) = Units(1)
        nRow(4) = Units(9)
        dsTemp.Tables(dbName2).Rows.Add(nRow)

        ' Lining rows are counted by Module1.Control2(12). ShoringProp columns 0 to 2 are
        ' written as EI, EA and Poisson's ratio.
        For i = 0 To Module1.Control2(12) - 1
            ITemp += 1
            nRow = dsTemp.Tables(dbName2).NewRow
            nRow(0) = Format(ITemp, "0000")
            nRow(2) = ShoringName(i)
            nRow(3) = ShoringProp(i, 0)
            nRow(4) = ShoringProp(i, 1)
            nRow(5) = ShoringProp(i, 2)
            dsTemp.Tables(dbName2).Rows.Add(nRow)
        Next

        ITemp = Reports.AddLine(1, ITemp)
        ITemp += 1
        nRow = dsTemp.Tables(dbName2).NewRow
        nRow(0) = Format(ITemp, "0000")
        nRow(1) = "Load"
        dsTemp.Tables(dbName2).Rows.Add(nRow)

        ITemp = Reports.AddLine(1, ITemp)
        ITemp += 1
        nRow = dsTemp.Tables(dbName2).NewRow
        nRow(0) = Format(ITemp, "0000")
        nRow(2) = "Load"
        nRow(3) = "Combination"
        dsTemp.Tables(dbName2).Rows.Add(nRow)

        ITemp += 1
        nRow = dsTemp.Tables(dbName2).NewRow
        nRow(0) = Format(ITemp, "0000")
        nRow(2) = "Load #"
        nRow(3) = "Load"
        nRow(4) = "q1"
        nRow(5) = "q2"
        nRow(6) = "a"
        nRow(7) = "b"
        dsTemp.Tables(dbName2).Rows.Add(nRow)

        ' q1 and q2 take Units(5), and the distances a and b take Units(0), the same length unit
        ' used for the coordinates.
        ITemp += 1
        nRow = dsTemp.Tables(dbName2).NewRow
        nRow(0) = Format(ITemp, "0000")
        nRow(4) = Units(5)
        nRow(5) = Units(5)
        nRow(6) = Units(0)
        nRow(7) = Units(0)
        dsTemp.Tables(dbName2).Rows.Add(nRow)

        ' Addition(141) is the number of loads in the first group; zero skips the loop, because 0
        ' To -1 is empty. Each load owns a block of five Addition slots starting at 46 + j*5, and
        ' the last four are printed as q1, q2, a and b. Its name is AdditionName(46 + j), so j = 1
        ' reads AdditionName(47) and Addition(52) to Addition(55).
        For j = 0 To CInt(Addition(141) - 1)
            ITemp += 1
            nRow = dsTemp.Tables(dbName2).NewRow
            nRow(0) = Format(ITemp, "0000")
            nRow(2) = j + 1
            nRow(3) = AdditionName(45 + j + 1)
            nRow(4) = Addition(46 + j * 5 + 1)
            nRow(5) = Addition(46 + j * 5 + 2)
            nRow(6) = Addition(46 + j * 5 + 3)
            nRow(7) = Addition(46 + j * 5 + 4)
            dsTemp.Tables(dbName2).Rows.Add(nRow)
        Next

        ITemp = Reports.AddLine(1, ITemp)
        ITemp += 1
        nRow = dsTemp.Tables(dbName2).NewRow
        nRow(0) = Format(ITemp, "0000")
        nRow(1) = "Horizontal"
        nRow(2) = "Load"
        dsTemp.Tables(dbName2).Rows.Add(nRow)

        ITemp += 1
        nRow = dsTemp.Tables(dbName2).NewRow
        nRow(0) = Format(ITemp, "0000")
        nRow(2) = "Load #"
        nRow(3) = "Load"
        nRow(4) = "q1"
        nRow(5) = "q2"
        nRow(6) = "a"
        nRow(7) = "b"
        dsTemp.Tables(dbName2).Rows.Add(nRow)

        ITemp += 1
        nRow = dsTemp.Tables(dbName2).NewRow
        nRow(0) = Format(ITemp, "0000")
        nRow(4) = Units(5)
        nRow(5) = Units(5)
        nRow(6) = Units(0)
        nRow(7) = Units(0)
        dsTemp.Tables(dbName2).Rows.Add(nRow)

        ' Horizontal loads use the same five-slot layout based at 90. The count is Addition(142),
        ' the name is AdditionName(90 + j), and the values are Addition(91 + j*5) to Addition(94 +
        ' j*5), so j = 0 reads Addition(91) to Addition(94).
        For j = 0 To CInt(Addition(142) - 1)
            ITemp += 1
            nRow = dsTemp.Tables(dbName2).NewRow
            nRow(0) = Format(ITemp, "0000")
            nRow(2) = j + 1
            nRow(3) = AdditionName(89 + j + 1)
            nRow(4) = Addition(90 + j * 5 + 1)
            nRow(5) = Addition(90 + j * 5 + 2)
            nRow(6) = Addition(90 + j * 5 + 3)
            nRow(7) = Addition(90 + j * 5 + 4)
            dsTemp.Tables(dbName2).Rows.Add(nRow)
        Next

        ITemp = Reports.AddLine(1, ITemp)
        ITemp += 1
        nRow = dsTemp.Tables(dbName2).NewRow
        nRow(0) = Format(ITemp, "0000")
        nRow(1) = "Load"
        nRow(2) = "Combination"
        dsTemp.Tables(dbName2).Rows.Add(nRow)

        ITemp = Reports.AddLine(1, ITemp)
        ITemp += 1

        ' NComb is the last combination index, so NComb + 1 combinations are listed, numbered from
        ' 1 in the report. The shared iCom is overwritten with each index.
        For n = 0 To NComb
            iCom = n
            ITemp = Reports.AddLine(1, ITemp)
            ITemp += 1
            nRow = dsTemp.Tables(dbName2).NewRow
            nRow(0) = Format(ITemp, "0000")
            nRow(2) = "Combination:"
            nRow(3) = iCom + 1
            dsTemp.Tables(dbName2).Rows.Add(nRow)

            ' Each combination block lists self-weight and then the loads of both groups, each
            ' with its StageBracingTable value (third index 0) in column 3.
            ITemp += 1
            nRow = dsTemp.Tables(dbName2).NewRow
            nRow(0) = Format(ITemp, "0000")
            nRow(2) = "Self-Weight"
            ' In StageBracingTable, column 0 is self-weight. As V_H_Load reads it, columns 3 to
            ' n1 + 2 are the loads counted by Addition(141), and the next n2 columns are the loads
            ' counted by Addition(142). With n1 = 2, the first horizontal load is column 5.
            nRow(3) = Shoring.StageBracingTable(iCom, 0, 0)
            dsTemp.Tables(dbName2).Rows.Add(nRow)

            For j = 0 To CInt(Addition(141) - 1)
                ITemp += 1
                nRow = dsTemp.Tables(dbName2).NewRow
                nRow(0) = Format(ITemp, "0000")
                nRow(2) = AdditionName(45 + j + 1)
                nRow(3) = Shoring.StageBracingTable(iCom, j + 3, 0)
                dsTemp.Tables(dbName2).Rows.Add(nRow)
            Next

            For j = 0 To CInt(Addition(142) - 1)
                ITemp += 1
                nRow = dsTemp.Tables(dbName2).NewRow
                nRow(0) = Format(ITemp, "0000")
                nRow(2) = AdditionName(89 + j + 1)
                nRow(3) = Shoring.StageBracingTable(iCom, CInt(j + Addition(141) + 3), 0)
                dsTemp.Tables(dbName2).Rows.Add(nRow)
            Next
        Next

        ' The envelope row 4 is seeded here, with -1E10 for the maximum and +1E10 for the minimum,
        ' so the first compared value replaces the seed.
        MMM(4, 0) = -10000000000.0
        MMM(4, 1) = 10000000000.0
        NMM(4, 0) = -10000000000.0
        NMM(4, 1) = 10000000000.0
        QMM(4, 0) = -10000000000.0
        QMM(4, 1) = 10000000000.0
        DMM(4, 0) = -10000000000.0
        DMM(4, 1) = 10000000000.0
        XMM(4, 0) = -10000000000.0
        XMM(4, 1) = 10000000000.0
        YMM(4, 0) = -10000000000.0
        YMM(4, 1) = 10000000000.0
        RMM(4, 0) = -10000000000.0
        RMM(4, 1) = 10000000000.0

        ' Only rows 0 to 3 are folded into row 4. For example, maxima of 5, -2, 8 and 1 in MMM(0
        ' to 3, 0) leave MMM(4, 0) at 8. Row 4 is filled here, before the result loops, because
        ' the envelope rows at the end print it.
        For j = 0 To 3
            If MMM(j, 0) > MMM(4, 0) Then MMM(4, 0) = MMM(j, 0)
            If NMM(j, 0) > NMM(4, 0) Then NMM(4, 0) = NMM(j, 0)
            If QMM(j, 0) > QMM(4, 0) Then QMM(4, 0) = QMM(j, 0)
            If XMM(j, 0) > XMM(4, 0) Then XMM(4, 0) = XMM(j, 0)
            If YMM(j, 0) > YMM(4, 0) Then YMM(4, 0) = YMM(j, 0)
            If RMM(j, 0) > RMM(4, 0) Then RMM(4, 0) = RMM(j, 0)
            If DMM(j, 0) > DMM(4, 0) Then DMM(4, 0) = DMM(j, 0)

            If MMM(j, 1) < MMM(4, 1) Then MMM(4, 1) = MMM(j, 1)
            If NMM(j, 1) < NMM(4, 1) Then NMM(4, 1) = NMM(j, 1)
            If QMM(j, 1) < QMM(4, 1) Then QMM(4, 1) = QMM(j, 1)
            If XMM(j, 1) < XMM(4, 1) Then XMM(4, 1) = XMM(j, 1)
            If YMM(j, 1) < YMM(4, 1) Then YMM(4, 1) = YMM(j, 1)
            If RMM(j, 1) < RMM(4, 1) Then RMM(4, 1) = RMM(j, 1)
            If DMM(j, 1) < DMM(4, 1) Then DMM(4, 1) = DMM(j, 1)
        Next

        ITemp = Reports.AddLine(1, ITemp)
        ITemp += 1
        nRow = dsTemp.Tables(dbName2).NewRow
        nRow(0) = Format(ITemp, "0000")
        nRow(4) = "Results"
        dsTemp.Tables(dbName2).Rows.Add(nRow)

        ITemp = Reports.AddLine(1, ITemp)
        ITemp += 1
        nRow = dsTemp.Tables(dbName2).NewRow
        nRow(0) = Format(ITemp, "0000")
        nRow(1) = "Displacement"
        dsTemp.Tables(dbName2).Rows.Add(nRow)

        ' A second pass over the same combinations prints the results. kk only sets iCom, which
        ' then indexes every result array.
        For kk = 0 To NComb
            iCom = kk
            ITemp = Reports.AddLine(1, ITemp)
            ITemp += 1
            nRow = dsTemp.Tables(dbName2).NewRow
            nRow(0) = Format(ITemp, "0000")
            nRow(1) = "Combination:"
            nRow(2) = iCom + 1
            dsTemp.Tables(dbName2).Rows.Add(nRow)

            ITemp = Reports.AddLine(1, ITemp)
            ITemp += 1
            nRow = dsTemp.Tables(dbName2).NewRow
            nRow(0) = Format(ITemp, "0000")
            nRow(1) = "Displacement"
            dsTemp.Tables(dbName2).Rows.Add(nRow)

            ITemp = Reports.AddLine(1, ITemp)
            ITemp += 1
            nRow = dsTemp.Tables(dbName2).NewRow
            nRow(0) = Format(ITemp, "0000")
            nRow(2) = "Angle to Hor"
            nRow(3) = "X-Coord"
            nRow(4) = "Y-Coord"
            nRow(5) = "X-Disp"
            nRow(6) = "Y-Disp"
            nRow(7) = "U-Disp"
            dsTemp.Tables(dbName2).Rows.Add(nRow)

            ITemp += 1
            nRow = dsTemp.Tables(dbName2).NewRow
            nRow(0) = Format(ITemp, "0000")
            nRow(2) = "deg"
            nRow(3) = Units(0)
            nRow(4) = Units(0)
            nRow(5) = Units(0)
            nRow(6) = Units(0)
            nRow(7) = Units(0)
            dsTemp.Tables(dbName2).Rows.Add(nRow)

            ' The 48 ring nodes run from 0 to 352.5 degrees, and their coordinates are computed
            ' from CX, CY and R. For i = 12 the angle is 90 degrees, which gives X = CX and Y = CY
            ' + R. Node results are one-based, in blocks of NJ per combination, so node i of
            ' combination iCom is row NJ*iCom + i + 1; if NJ were 48, i = 0 of the second
            ' combination would be row 49.
            For i = 0 To 47
                ITemp += 1
                nRow = dsTemp.Tables(dbName2).NewRow
                nRow(0) = Format(ITemp, "0000")
                ' Scientific is the named Visual Basic format with two decimals and an exponent,
                ' so 1234.5 prints as 1.23E+03.
                nRow(2) = Format(i * DTheta1, "Scientific")
                nRow(3) = Format(CX + R * Math.Cos(i * dTheta), "Scientific")
                nRow(4) = Format(CY + R * Math.Sin(i * dTheta), "Scientific")
                ' NodeDisplacement columns 0, 1 and 3 are printed as X, Y and U; column 2 is not
                ' shown.
                nRow(5) = Format(NodeDisplacement(NJ * iCom + i + 1, 0), "Scientific")
                nRow(6) = Format(NodeDisplacement(NJ * iCom + i + 1, 1), "Scientific")
                nRow(7) = Format(NodeDisplacement(NJ * iCom + i + 1, 3), "Scientific")
                dsTemp.Tables(dbName2).Rows.Add(nRow)
            Next

            ITemp = Reports.AddLine(1, ITemp)
            ITemp += 1
            nRow = dsTemp.Tables(dbName2).NewRow
            nRow(0) = Format(ITemp, "0000")
            ' The Max and Min rows are read from row iCom of XMM, YMM and DMM, not computed from
            ' the 48 rows above. They line up under the X, Y and U columns.
            nRow(2) = "Max"
            nRow(5) = Format(XMM(iCom, 0), "Scientific")
            nRow(6) = Format(YMM(iCom, 0), "Scientific")
            nRow(7) = Format(DMM(iCom, 0), "Scientific")
            dsTemp.Tables(dbName2).Rows.Add(nRow)

            ITemp += 1
            nRow = dsTemp.Tables(dbName2).NewRow
            nRow(0) = Format(ITemp, "0000")
            nRow(2) = "Min"
            nRow(5) = Format(XMM(iCom, 1), "Scientific")
            nRow(6) = Format(YMM(iCom, 1), "Scientific")
            nRow(7) = Format(DMM(iCom, 1), "Scientific")
            dsTemp.Tables(dbName2).Rows.Add(nRow)

            ITemp = Reports.AddLine(1, ITemp)
            ITemp += 1
            nRow = dsTemp.Tables(dbName2).NewRow
            nRow(0) = Format(ITemp, "0000")
            nRow(1) = "Internal"
            nRow(2) = "Forces"
            dsTemp.Tables(dbName2).Rows.Add(nRow)

            ITemp = Reports.AddLine(1, ITemp)
            ITemp += 1
            nRow = dsTemp.Tables(dbName2).NewRow
            nRow(0) = Format(ITemp, "0000")
            ' The force table starts one column further left than the displacement table: the
            ' angle goes in column 1 and Fx, Fy and Mz in columns 2 to 4.
            nRow(1) = "Angle to Hor"
            nRow(2) = "Axial"
            nRow(3) = "Shear"
            nRow(4) = "Moment"
            dsTemp.Tables(dbName2).Rows.Add(nRow)

            ITemp += 1
            nRow = dsTemp.Tables(dbName2).NewRow
            nRow(0) = Format(ITemp, "0000")
            nRow(2) = "Fx"
            nRow(3) = "Fy"
            nRow(4) = "Mz"
            dsTemp.Tables(dbName2).Rows.Add(nRow)

            ITemp += 1
            nRow = dsTemp.Tables(dbName2).NewRow
            nRow(0) = Format(ITemp, "0000")
            nRow(1) = "deg"
            nRow(2) = Units(1)
            nRow(3) = Units(1)
            nRow(4) = Units(6)
            dsTemp.Tables(dbName2).Rows.Add(nRow)

            ' Element results are one-based, in blocks of NE per combination, so element i of
            ' combination iCom is row NE*iCom + i. Its angle prints as (i - 1)*7.5, which gives 0
            ' for the first element and 352.5 for the 48th. ElementForces columns 0 to 2 go to the
            ' axial, shear and moment columns.
            For i = 1 To 48
                ITemp += 1
                nRow = dsTemp.Tables(dbName2).NewRow
                nRow(0) = Format(ITemp, "0000")
                nRow(1) = Format((i - 1) * DTheta1, "Scientific")
                For m = 0 To 2
                    nRow(m + 2) = Format(ElementForces(NE * iCom + i, m), "Scientific")
                Next
                dsTemp.Tables(dbName2).Rows.Add(nRow)
            Next

            ITemp = Reports.AddLine(1, ITemp)
            ITemp += 1
            nRow = dsTemp.Tables(dbName2).NewRow
            nRow(0) = Format(ITemp, "0000")
            ' The force extremes come from row iCom of NMM, QMM and MMM, under axial, shear and
            ' moment respectively.
            nRow(1) = "Max"
            nRow(2) = Format(NMM(iCom, 0), "Scientific")
            nRow(3) = Format(QMM(iCom, 0), "Scientific")
            nRow(4) = Format(MMM(iCom, 0), "Scientific")
            dsTemp.Tables(dbName2).Rows.Add(nRow)

            ITemp += 1
            nRow = dsTemp.Tables(dbName2).NewRow
            nRow(0) = Format(ITemp, "0000")
            nRow(1) = "Min"
            nRow(2) = Format(NMM(iCom, 1), "Scientific")
            nRow(3) = Format(QMM(iCom, 1), "Scientific")
            nRow(4) = Format(MMM(iCom, 1), "Scientific")
            dsTemp.Tables(dbName2).Rows.Add(nRow)
        Next

        ' The envelope section prints row 4 of the extreme arrays, which was filled before the
        ' result loop from rows 0 to 3.
        ITemp = Reports.AddLine(1, ITemp)
        ITemp += 1
        nRow = dsTemp.Tables(dbName2).NewRow
        nRow(0) = Format(ITemp, "0000")
        nRow(1) = "Envelope"
        dsTemp.Tables(dbName2).Rows.Add(nRow)

        ITemp = Reports.AddLine(1, ITemp)
        ITemp += 1
        nRow = dsTemp.Tables(dbName2).NewRow
        nRow(0) = Format(ITemp, "0000")
        nRow(2) = "X-Disp"
        nRow(3) = "Y-Disp"
        nRow(4) = "U-Disp"
        dsTemp.Tables(dbName2).Rows.Add(nRow)

        ITemp += 1
        nRow = dsTemp.Tables(dbName2).NewRow
        nRow(0) = Format(ITemp, "0000")
        nRow(2) = Units(0)
        nRow(3) = Units(0)
        nRow(4) = Units(0)
        dsTemp.Tables(dbName2).Rows.Add(nRow)

        ITemp += 1
        nRow = dsTemp.Tables(dbName2).NewRow
        nRow(0) = Format(ITemp, "0000")
        ' Max Disp is the largest stored maximum and Min Disp the smallest stored minimum. A value
        ' stays at the 1E10 seed only if no row from 0 to 3 passes it.
        nRow(1) = "Max Disp"
        nRow(2) = Format(XMM(4, 0), "Scientific")
        nRow(3) = Format(YMM(4, 0), "Scientific")
        nRow(4) = Format(DMM(4, 0), "Scientific")
        dsTemp.Tables(dbName2).Rows.Add(nRow)

        ITemp += 1
        nRow = dsTemp.Tables(dbName2).NewRow
        nRow(0) = Format(ITemp, "0000")
        nRow(1) = "Min Disp"
        nRow(2) = Format(XMM(4, 1), "Scientific")
        nRow(3) = Format(YMM(4, 1), "Scientific")
        nRow(4) = Format(DMM(4, 1), "Scientific")
        dsTemp.Tables(dbName2).Rows.Add(nRow)

        ITemp = Reports.AddLine(1, ITemp)
        ITemp += 1
        nRow = dsTemp.Tables(dbName2).NewRow
        nRow(0) = Format(ITemp, "0000")
        nRow(2) = "Fx"
        nRow(3) = "Fy"
        nRow(4) = "Mz"
        dsTemp.Tables(dbName2).Rows.Add(nRow)

        ITemp += 1
        nRow = dsTemp.Tables(dbName2).NewRow
        nRow(0) = Format(ITemp, "0000")
        nRow(2) = Units(1)
        nRow(3) = Units(1)
        nRow(4) = Units(6)
        dsTemp.Tables(dbName2).Rows.Add(nRow)

        ITemp += 1
        nRow = dsTemp.Tables(dbName2).NewRow
        nRow(0) = Format(ITemp, "0000")
        ' The force envelope uses the same row 4 and the same axial, shear, moment order as the
        ' per-combination tables.
        nRow(1) = "Max Forces"
        nRow(2) = Format(NMM(4, 0), "Scientific")
        nRow(3) = Format(QMM(4, 0), "Scientific")
        nRow(4) = Format(MMM(4, 0), "Scientific")
        dsTemp.Tables(dbName2).Rows.Add(nRow)

        ITemp += 1
        nRow = dsTemp.Tables(dbName2).NewRow
        nRow(0) = Format(ITemp, "0000")
        nRow(1) = "Min Forces"
        nRow(2) = Format(NMM(4, 1), "Scientific")
        nRow(3) = Format(QMM(4, 1), "Scientific")
        nRow(4) = Format(MMM(4, 1), "Scientific")
        dsTemp.Tables(dbName2).Rows.Add(nRow)

        ' Update sends both the deletions from the start and every appended row to the database
        ' table named by dbName2, using the builder's commands.
        daTemp.Update(dsTemp, dbName2)
    End Sub

End Module
