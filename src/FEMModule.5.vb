' Rebuilds a tunnel analysis report as rows of table dbName2 in dataset dsTemp, then saves the
' table through adapter daTemp. The old rows are cleared first. New rows are then appended in a
' fixed order: run header, tunnel geometry and spring options, soil and lining properties,
' vertical and horizontal loads, and the per-combination load entries. After those come the lining
' and spring elements, the node displacements and element forces of each combination with their
' extremes, and finally an envelope of those extremes. Each row carries a running sequence number
' ma in column 0; AddLine takes and returns that counter, so numbering continues through it. The
' routine reads module state filled elsewhere and writes iCom and row 4 of the extreme arrays as
' it goes.
Imports System.Math

Partial Module FEMModule

    ''' <summary>
    ''' Writes into columns 0 through 7 of each new row, so the dbName2 table in dsTemp needs at
    ''' least eight columns. The analysis arrays it reads (ElementInfo, NodeDisplacement,
    ''' ElementForces and the extreme arrays) need to be filled before it is called.
    ''' </summary>
    Public Sub TunnelReportDataBaseFill()
        ' A failing statement raises its error to the caller, so Update at the end does not run
        ' for an incomplete report.
        On Error GoTo 0
        Dim i, k, j, sum As Integer, ma As Integer
        Dim MyRow As DataRow
        Dim cb As System.Data.OleDb.OleDbCommandBuilder
        Dim Metho As String

        ' Building an OleDbCommandBuilder on daTemp lets the adapter generate its insert, update
        ' and delete commands. The daTemp.Update call at the end relies on those generated
        ' commands to save the report.
        cb = New System.Data.OleDb.OleDbCommandBuilder(daTemp)

        ' ITunnel is the tunnel shape code. It decides which of the optional geometry rows below
        ' are printed.
        ITunnel = Addition(33)
        ' Count is read once, before the loop starts. The old rows are deleted here so that Update
        ' at the end removes them from the data source while it inserts the new report.
        sum = dsTemp.Tables(dbName2).Rows.Count()
        For i = 0 To sum - 1
            dsTemp.Tables(dbName2).Rows(i).Delete()
        Next
        ' Numbering starts at zero, so the header row is numbered 0000. Every later row first
        ' increments ma, or takes its new value from AddLine.
        ma = 0
        MyRow = dsTemp.Tables(dbName2).NewRow()
        ' Format pads the counter to four digits, so ma = 7 becomes "0007". Values of 10000 or
        ' more simply print with more digits.
        MyRow.Item(0) = Format(ma, "0000") '序号
        MyRow.Item(2) = "User Name："
        MyRow.Item(3) = GetUserName()
        MyRow.Item(5) = "Method："
        ' Only TunnelCalMethod = 1 is labelled as finite element. Any other value, including 0, is
        ' reported as the closed-form method.
        If TunnelCalMethod = 1 Then
            Metho = "Finite Element Method"
        Else
            Metho = "Close Form Solution"
        End If
        MyRow.Item(6) = Metho

        dsTemp.Tables(dbName2).Rows.Add(MyRow)
        ' 画一条线
        ma = AddLine(1, ma)

        ma = ma + 1
        MyRow = dsTemp.Tables(dbName2).NewRow()
        MyRow.Item(0) = Format(ma, "0000") '序号
        MyRow.Item(4) = "Input Data"
        dsTemp.Tables(dbName2).Rows.Add(MyRow)
        ' 画一条线
        ma = AddLine(1, ma)

        ma = ma + 1
        MyRow = dsTemp.Tables(dbName2).NewRow()
        MyRow.Item(0) = Format(ma, "0000") '序号
        MyRow.Item(1) = "Tunnel Data"
        dsTemp.Tables(dbName2).Rows.Add(MyRow)
        ' 画一条线
        ma = AddLine(1, ma)

        ma = ma + 1
        MyRow = dsTemp.Tables(dbName2).NewRow()
        MyRow.Item(0) = Format(ma, "0000") '序号
        MyRow.Item(1) = "Center-X="
        ' Input values are written to the row as stored, with no number format. The result
        ' sections further down format their values with "Scientific".
        MyRow.Item(2) = Addition(35)
        MyRow.Item(3) = Units(0)
        MyRow.Item(4) = " "
        MyRow.Item(5) = "Center-Y="
        MyRow.Item(6) = Addition(36)
        MyRow.Item(7) = Units(0)
        dsTemp.Tables(dbName2).Rows.Add(MyRow)
        ma = ma + 1
        MyRow = dsTemp.Tables(dbName2).NewRow()
        MyRow.Item(0) = Format(ma, "0000") '序号
        MyRow.Item(1) = "Tunnel-R="
        MyRow.Item(2) = Addition(38)
        MyRow.Item(3) = Units(0)
        MyRow.Item(4) = " "
        MyRow.Item(5) = "Thickness＝"
        MyRow.Item(6) = Addition(30)
        MyRow.Item(7) = Units(0)

        dsTemp.Tables(dbName2).Rows.Add(MyRow)

        ' Shapes above 1 add the wall height and bottom width row. Shape 1 prints only the center
        ' and radius rows above.
        If ITunnel > 1 Then
            ma = ma + 1
            MyRow = dsTemp.Tables(dbName2).NewRow()
            MyRow.Item(0) = Format(ma, "0000") '序号
            MyRow.Item(1) = "Wall-H="
            MyRow.Item(2) = Addition(41)
            MyRow.Item(3) = Units(0)
            MyRow.Item(4) = " "
            MyRow.Item(5) = "Bottom-B＝"
            MyRow.Item(6) = Addition(42)
            MyRow.Item(7) = Units(0)
            dsTemp.Tables(dbName2).Rows.Add(MyRow)
        End If

        ' Shape 5 adds two more rows on top of the wall row, for top width, R1 and R2. For
        ' example, ITunnel = 5 gives five geometry rows in all, while ITunnel = 3 gives three.
        If ITunnel = 5 Then
            ma = ma + 1
            MyRow = dsTemp.Tables(dbName2).NewRow()
            MyRow.Item(0) = Format(ma, "0000") '序号
            MyRow.Item(1) = "Top Width-T="
            MyRow.Item(2) = Addition(43)
            MyRow.Item(3) = Units(0)
            MyRow.Item(4) = " "
            MyRow.Item(5) = "R1="
            MyRow.Item(6) = Addition(39)
            MyRow.Item(7) = Units(0)
            dsTemp.Tables(dbName2).Rows.Add(MyRow)
            ma = ma + 1
            MyRow = dsTemp.Tables(dbName2).NewRow()
            MyRow.Item(0) = Format(ma, "0000") '序号
            MyRow.Item(1) = "R2"
            MyRow.Item(2) = Addition(40)
            MyRow.Item(3) = Units(0)
            dsTemp.Tables(dbName2).Rows.Add(MyRow)
        End If

        ma = ma + 1
        MyRow = dsTemp.Tables(dbName2).NewRow()
        MyRow.Item(0) = Format(ma, "0000") '序号
        MyRow.Item(1) = "User Specified Spring"
        ' Only a flag value of exactly 1 prints "Y". Any other value prints "N", and the same rule
        ' applies to Addition(45) and Addition(32) below.
        If Addition(1) = 1 Then
            MyRow.Item(2) = "Y"
        Else
            MyRow.Item(2) = "N"
        End If
        MyRow.Item(3) = "Tangential"
        MyRow.Item(4) = Addition(2)
        MyRow.Item(5) = "Radial"
        MyRow.Item(6) = Addition(3)
        MyRow.Item(7) = Units(5)
        dsTemp.Tables(dbName2).Rows.Add(MyRow)
        ma = ma + 1
        MyRow = dsTemp.Tables(dbName2).NewRow()
        MyRow.Item(0) = Format(ma, "0000") '序号
        MyRow.Item(1) = "Tangent Spring"
        If Addition(45) = 1 Then
            MyRow.Item(2) = "Y"
        Else
            MyRow.Item(2) = "N"
        End If
        MyRow.Item(5) = "Compress Only"
        MyRow.Item(6) = "Radial Spring"
        ' This row mixes labels and flags. The tangent flag goes in column 2, the two labels go in
        ' columns 5 and 6, and the radial flag from Addition(32) goes in column 7.
        If Addition(32) = 1 Then
            MyRow.Item(7) = "Y"
        Else
            MyRow.Item(7) = "N"
        End If

        dsTemp.Tables(dbName2).Rows.Add(MyRow)
        ' 画一条线
        ma = AddLine(1, ma)

        ma = ma + 1
        MyRow = dsTemp.Tables(dbName2).NewRow()
        MyRow.Item(0) = Format(ma, "0000") '序号
        MyRow.Item(1) = "Ground and"
        MyRow.Item(2) = "Lining Data"
        dsTemp.Tables(dbName2).Rows.Add(MyRow)
        ' 画一条线
        ma = AddLine(1, ma)

        ma = ma + 1
        MyRow = dsTemp.Tables(dbName2).NewRow()
        MyRow.Item(0) = Format(ma, "0000") '序号
        MyRow.Item(1) = "Soil Data"
        dsTemp.Tables(dbName2).Rows.Add(MyRow)
        ' 画一条线
        ma = AddLine(1, ma)

        ' The soil table uses three heading rows: column names, a second line of those names, and
        ' units. The data rows below use the same column positions.
        ma = ma + 1
        MyRow = dsTemp.Tables(dbName2).NewRow()
        MyRow.Item(0) = Format(ma, "0000") '序号
        MyRow.Item(2) = "Soil"
        MyRow.Item(3) = "Unit"
        MyRow.Item(4) = "Cohesion"
        MyRow.Item(5) = "Friction"
        MyRow.Item(6) = "Elastic"
        MyRow.Item(7) = "Poisson's"
        dsTemp.Tables(dbName2).Rows.Add(MyRow)
        ma = ma + 1
        MyRow = dsTemp.Tables(dbName2).NewRow()
        MyRow.Item(0) = Format(ma, "0000") '序号
        MyRow.Item(2) = "Name"
        MyRow.Item(3) = "Weight"
        MyRow.Item(5) = "Angle"
        MyRow.Item(6) = "Modulus"
        MyRow.Item(7) = "Ratio"
        dsTemp.Tables(dbName2).Rows.Add(MyRow)
        ma = ma + 1
        MyRow = dsTemp.Tables(dbName2).NewRow()
        MyRow.Item(0) = Format(ma, "0000") '序号
        MyRow.Item(2) = ""
        MyRow.Item(3) = Units(8)
        MyRow.Item(4) = Units(2)
        MyRow.Item(5) = "deg"
        MyRow.Item(6) = Units(2)
        MyRow.Item(7) = ""
        dsTemp.Tables(dbName2).Rows.Add(MyRow)

        ' Control(18) soil rows are printed; a count of 0 prints headings only. Only SoilProp
        ' columns 0, 2, 3, 13 and 14 appear, matching the Unit Weight, Cohesion, Friction Angle,
        ' Elastic Modulus and Poisson's Ratio headings in that order.
        For i = 0 To Control(18) - 1
            ma = ma + 1
            MyRow = dsTemp.Tables(dbName2).NewRow()
            MyRow.Item(0) = Format(ma, "0000") '序号
            MyRow.Item(2) = SoilName(i)
            MyRow.Item(3) = SoilProp(i, 0)
            MyRow.Item(4) = SoilProp(i, 2)
            MyRow.Item(5) = SoilProp(i, 3)
            MyRow.Item(6) = SoilProp(i, 13)
            MyRow.Item(7) = SoilProp(i, 14)
            dsTemp.Tables(dbName2).Rows.Add(MyRow)
        Next

        ma = AddLine(1, ma)

        ma = ma + 1
        MyRow = dsTemp.Tables(dbName2).NewRow()
        MyRow.Item(0) = Format(ma, "0000") '序号
        MyRow.Item(1) = "Lining Data"
        dsTemp.Tables(dbName2).Rows.Add(MyRow)
        ' 画一条线
        ma = AddLine(1, ma)

        ma = ma + 1
        MyRow = dsTemp.Tables(dbName2).NewRow()
        MyRow.Item(0) = Format(ma, "0000") '序号
        MyRow.Item(2) = "Lining"
        MyRow.Item(3) = "EI"
        MyRow.Item(4) = "EA"
        MyRow.Item(5) = "Poisson's"
        MyRow.Item(6) = "Self"
        dsTemp.Tables(dbName2).Rows.Add(MyRow)

        ma = ma + 1
        MyRow = dsTemp.Tables(dbName2).NewRow()
        MyRow.Item(0) = Format(ma, "0000") '序号
        MyRow.Item(2) = "Name"

        MyRow.Item(5) = "Ratio"
        MyRow.Item(6) = "Weight"
        dsTemp.Tables(dbName2).Rows.Add(MyRow)
        ma = ma + 1
        MyRow = dsTemp.Tables(dbName2).NewRow()
        MyRow.Item(0) = Format(ma, "0000") '序号
        MyRow.Item(2) = ""
        MyRow.Item(3) = Units(1)
        MyRow.Item(4) = Units(9)
        ' The self-weight unit is built by joining two unit strings.
        MyRow.Item(6) = Units(1) & Units(3)
        dsTemp.Tables(dbName2).Rows.Add(MyRow)

        ' Control2(12) is the number of lining rows printed.
        For i = 0 To Control2(12) - 1
            ma = ma + 1
            MyRow = dsTemp.Tables(dbName2).NewRow()
            MyRow.Item(0) = Format(ma, "0000") '序号
            ' ShoringProp columns 0 to 3 fill the EI, EA, Poisson's Ratio and Self Weight columns
            ' in order.
            MyRow.Item(2) = ShoringName(i)
            MyRow.Item(3) = ShoringProp(i, 0)
            MyRow.Item(4) = ShoringProp(i, 1)
            MyRow.Item(5) = ShoringProp(i, 2)
            MyRow.Item(6) = ShoringProp(i, 3)

            dsTemp.Tables(dbName2).Rows.Add(MyRow)
        Next

        ' 画一条线
        ma = AddLine(1, ma)

        ma = ma + 1
        MyRow = dsTemp.Tables(dbName2).NewRow()
        MyRow.Item(0) = Format(ma, "0000") '序号
        MyRow.Item(1) = "Load"
        dsTemp.Tables(dbName2).Rows.Add(MyRow)
        ' 画一条线
        ma = AddLine(1, ma)

        ma = ma + 1
        MyRow = dsTemp.Tables(dbName2).NewRow()
        MyRow.Item(0) = Format(ma, "0000") '序号
        MyRow.Item(2) = "Vertical"
        MyRow.Item(3) = "Load"
        dsTemp.Tables(dbName2).Rows.Add(MyRow)
        ma = ma + 1
        MyRow = dsTemp.Tables(dbName2).NewRow()
        MyRow.Item(0) = Format(ma, "0000") '序号
        MyRow.Item(2) = "Load #"
        MyRow.Item(3) = "Load Name"
        MyRow.Item(4) = "q1"
        MyRow.Item(5) = "q2"
        MyRow.Item(6) = "a"
        MyRow.Item(7) = "b"

        dsTemp.Tables(dbName2).Rows.Add(MyRow)

        ma = ma + 1
        MyRow = dsTemp.Tables(dbName2).NewRow()
        MyRow.Item(0) = Format(ma, "0000") '序号
        MyRow.Item(4) = Units(5)
        MyRow.Item(5) = Units(5)
        MyRow.Item(6) = Units(0)
        MyRow.Item(7) = Units(0)
        dsTemp.Tables(dbName2).Rows.Add(MyRow)
        ' Addition(141) is the vertical load count. Each load owns a block of five Addition
        ' entries starting at 47, and four of them are printed: for load j = 1, the name is
        ' AdditionName(47) and q1, q2, a, b come from Addition(52) to Addition(55).
        For j = 0 To Addition(141) - 1
            ma = ma + 1
            MyRow = dsTemp.Tables(dbName2).NewRow()
            MyRow.Item(0) = Format(ma, "0000") '序号
            MyRow.Item(2) = j + 1
            MyRow.Item(3) = AdditionName(45 + j + 1)
            MyRow.Item(4) = Addition(46 + j * 5 + 1)
            MyRow.Item(5) = Addition(46 + j * 5 + 2)
            MyRow.Item(6) = Addition(46 + j * 5 + 3)
            MyRow.Item(7) = Addition(46 + j * 5 + 4)
            dsTemp.Tables(dbName2).Rows.Add(MyRow)
        Next

        ' 画一条线
        ma = AddLine(1, ma)

        ma = ma + 1
        MyRow = dsTemp.Tables(dbName2).NewRow()
        MyRow.Item(0) = Format(ma, "0000") '序号
        MyRow.Item(2) = "Horizontal "
        MyRow.Item(3) = "Load"
        dsTemp.Tables(dbName2).Rows.Add(MyRow)

        ma = ma + 1
        MyRow = dsTemp.Tables(dbName2).NewRow()
        MyRow.Item(0) = Format(ma, "0000") '序号
        MyRow.Item(2) = "Load #"
        MyRow.Item(3) = "Load Name"
        MyRow.Item(4) = "q1"
        MyRow.Item(5) = "q2"
        MyRow.Item(6) = "a"
        MyRow.Item(7) = "b"

        dsTemp.Tables(dbName2).Rows.Add(MyRow)
        ma = ma + 1
        MyRow = dsTemp.Tables(dbName2).NewRow()
        MyRow.Item(0) = Format(ma, "0000") '序号
        MyRow.Item(4) = Units(5)
        MyRow.Item(5) = Units(5)
        MyRow.Item(6) = Units(0)
        MyRow.Item(7) = Units(0)
        dsTemp.Tables(dbName2).Rows.Add(MyRow)

        ' Horizontal loads use the same five-entry blocks, starting at 91 with their count in
        ' Addition(142). For load j = 0, the name is AdditionName(90) and the values come from
        ' Addition(91) to Addition(94).
        For j = 0 To Addition(142) - 1
            ma = ma + 1
            MyRow = dsTemp.Tables(dbName2).NewRow()
            MyRow.Item(0) = Format(ma, "0000") '序号
            MyRow.Item(2) = j + 1
            MyRow.Item(3) = AdditionName(89 + j + 1)
            MyRow.Item(4) = Addition(90 + j * 5 + 1)
            MyRow.Item(5) = Addition(90 + j * 5 + 2)
            MyRow.Item(6) = Addition(90 + j * 5 + 3)
            MyRow.Item(7) = Addition(90 + j * 5 + 4)
            dsTemp.Tables(dbName2).Rows.Add(MyRow)
        Next

        ma = AddLine(1, ma)

        ma = ma + 1
        MyRow = dsTemp.Tables(dbName2).NewRow()
        MyRow.Item(0) = Format(ma, "0000") '序号
        MyRow.Item(1) = "Load"
        MyRow.Item(2) = "Combination"
        dsTemp.Tables(dbName2).Rows.Add(MyRow)
        ' 画一条线
        ma = AddLine(1, ma)

        ma = ma + 1
        ' The bounds are inclusive, so NComb + 1 combinations are listed. iCom is shared module
        ' state; it is set from the loop variable here and holds NComb after the loop ends.
        For k = 0 To NComb
            iCom = k
            ma = AddLine(1, ma)

            ma = ma + 1
            MyRow = dsTemp.Tables(dbName2).NewRow()
            MyRow.Item(0) = Format(ma, "0000") '序号
            MyRow.Item(2) = "Combination:"
            ' Combinations are shown numbered from 1, so iCom = 0 prints as "Combination: 1".
            MyRow.Item(3) = iCom + 1
            dsTemp.Tables(dbName2).Rows.Add(MyRow)

            ma = ma + 1
            MyRow = dsTemp.Tables(dbName2).NewRow()
            MyRow.Item(0) = Format(ma, "0000") '序号
            MyRow.Item(2) = "Self Weight"
            ' The second index of StageBracingTable is a load slot, as Data_Prep4 reads it. Slot 0
            ' is self weight, slot 1 hydro pressure, slot 2 grout, slots 3 onward are vertical
            ' loads, and horizontal loads follow them.
            MyRow.Item(3) = StageBracingTable(iCom, 0, 0)
            dsTemp.Tables(dbName2).Rows.Add(MyRow)

            ma = ma + 1
            MyRow = dsTemp.Tables(dbName2).NewRow()
            MyRow.Item(0) = Format(ma, "0000") '序号
            MyRow.Item(2) = "Hydro-Press."
            MyRow.Item(3) = StageBracingTable(iCom, 1, 0)
            dsTemp.Tables(dbName2).Rows.Add(MyRow)

            ' Vertical load j reads slot j + 3 and reuses the vertical load names. For example,
            ' the first vertical load reads slot 3.
            For j = 0 To Addition(141) - 1
                ma = ma + 1
                MyRow = dsTemp.Tables(dbName2).NewRow()
                MyRow.Item(0) = Format(ma, "0000") '序号
                MyRow.Item(2) = AdditionName(45 + j + 1)
                MyRow.Item(3) = StageBracingTable(iCom, j + 3, 0)
                dsTemp.Tables(dbName2).Rows.Add(MyRow)
            Next
            For j = 0 To Addition(142) - 1
                ma = ma + 1
                MyRow = dsTemp.Tables(dbName2).NewRow()
                MyRow.Item(0) = Format(ma, "0000") '序号
                MyRow.Item(2) = AdditionName(89 + j + 1)
                ' Horizontal loads start after all vertical slots. With 3 vertical loads,
                ' horizontal load 0 is slot 6.
                MyRow.Item(3) = StageBracingTable(iCom, CInt(j + Addition(141) + 3), 0)
                dsTemp.Tables(dbName2).Rows.Add(MyRow)
            Next

        Next


        ' 画一条线
        ma = AddLine(1, ma)

        ma = ma + 1
        MyRow = dsTemp.Tables(dbName2).NewRow()

        MyRow.Item(0) = Format(ma, "0000") '序号
        MyRow.Item(1) = "Element and"
        MyRow.Item(2) = "Node Date"
        dsTemp.Tables(dbName2).Rows.Add(MyRow)
        ' 画一条线
        ma = AddLine(1, ma)

        ma = ma + 1
        MyRow = dsTemp.Tables(dbName2).NewRow()
        MyRow.Item(0) = Format(ma, "0000") '序号

        MyRow.Item(2) = "Element #"
        MyRow.Item(3) = "Node 1"
        MyRow.Item(4) = "Node 2"
        MyRow.Item(5) = "Type"
        MyRow.Item(6) = "Material"

        dsTemp.Tables(dbName2).Rows.Add(MyRow)

        ' Elements are listed in three passes, so the table is grouped by kind rather than by
        ' element number. The printed number j counts from 1, while ElementInfo rows count from 0.
        For j = 1 To NE
            ' Column 0 of ElementInfo is the element type: type 10 is printed as lining, with its
            ' two nodes from columns 7 and 8 and its material from column 5.
            If ElementInfo(j - 1, 0) = 10 Then
                ma = ma + 1
                MyRow = dsTemp.Tables(dbName2).NewRow()
                MyRow.Item(0) = Format(ma, "0000") '序号
                MyRow.Item(2) = j
                MyRow.Item(3) = ElementInfo(j - 1, 7)
                MyRow.Item(4) = ElementInfo(j - 1, 8)
                MyRow.Item(5) = "Lining"
                MyRow.Item(6) = ElementInfo(j - 1, 5)
                dsTemp.Tables(dbName2).Rows.Add(MyRow)
            End If
        Next

        For j = 1 To NE
            ' For type 8, column 5 selects the spring kind: 1 prints as R-Spring and 2 as
            ' T-Spring. Type 8 rows with any other value in column 5, and elements of other types,
            ' are not listed.
            If ElementInfo(j - 1, 0) = 8 And ElementInfo(j - 1, 5) = 1 Then
                ma = ma + 1
                MyRow = dsTemp.Tables(dbName2).NewRow()
                MyRow.Item(0) = Format(ma, "0000") '序号
                MyRow.Item(2) = j
                MyRow.Item(3) = ElementInfo(j - 1, 7)
                MyRow.Item(4) = ElementInfo(j - 1, 8)
                MyRow.Item(5) = "R-Spring"
                dsTemp.Tables(dbName2).Rows.Add(MyRow)
            End If
        Next
        For j = 1 To NE
            If ElementInfo(j - 1, 0) = 8 And ElementInfo(j - 1, 5) = 2 Then
                ma = ma + 1
                MyRow = dsTemp.Tables(dbName2).NewRow()
                MyRow.Item(0) = Format(ma, "0000") '序号
                MyRow.Item(2) = j
                MyRow.Item(3) = ElementInfo(j - 1, 7)
                MyRow.Item(4) = ElementInfo(j - 1, 8)
                MyRow.Item(5) = "T-Spring"
                dsTemp.Tables(dbName2).Rows.Add(MyRow)
            End If
        Next

        ' Row 4 of each extreme array holds the envelope and is overwritten on every call. Column
        ' 0 holds maxima and starts at -1e10; column 1 holds minima and starts at +1e10, so the
        ' first real value compared replaces each sentinel.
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
        ' The envelope folds rows 0 to 3 whatever NComb is. For example, if MMM(0..3, 0) are 5,
        ' -2, 7 and 3, then MMM(4, 0) ends as 7; if MMM(0..3, 1) are -4, 1, -9 and 0, then MMM(4,
        ' 1) ends as -9.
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


        ' Results and Study ****************************************************************************************************

        ma = AddLine(1, ma)

        ma = ma + 1
        MyRow = dsTemp.Tables(dbName2).NewRow()

        MyRow.Item(0) = Format(ma, "0000") '序号
        MyRow.Item(4) = "Results"
        dsTemp.Tables(dbName2).Rows.Add(MyRow)
        ' 画一条
        ma = AddLine(1, ma)
        ma = ma + 1
        MyRow = dsTemp.Tables(dbName2).NewRow()
        MyRow.Item(0) = Format(ma, "0000") '序号
        MyRow.Item(1) = "Displacement"
        dsTemp.Tables(dbName2).Rows.Add(MyRow)

        ' This loop covers the same NComb + 1 combinations as the load listing. It also sets the
        ' shared iCom, so each block below reads that combination's row of results.
        For J3 = 0 To NComb
            iCom = J3

            ma = AddLine(1, ma)

            ma = ma + 1
            MyRow = dsTemp.Tables(dbName2).NewRow()
            MyRow.Item(0) = Format(ma, "0000") '序号
            MyRow.Item(1) = "Combination:"
            MyRow.Item(2) = iCom + 1
            dsTemp.Tables(dbName2).Rows.Add(MyRow)

            ma = AddLine(1, ma)

            ma = ma + 1
            MyRow = dsTemp.Tables(dbName2).NewRow()
            MyRow.Item(0) = Format(ma, "0000") '序号
            MyRow.Item(1) = "Displacement"
            dsTemp.Tables(dbName2).Rows.Add(MyRow)

            ' 画一条线
            ma = AddLine(1, ma)

            ma = ma + 1
            MyRow = dsTemp.Tables(dbName2).NewRow()
            MyRow.Item(0) = Format(ma, "0000") '序号
            MyRow.Item(2) = "Node #"
            MyRow.Item(3) = "X-Coord"
            MyRow.Item(4) = "Y-Coord"
            MyRow.Item(5) = "X-Disp"
            MyRow.Item(6) = "Y-Disp"
            MyRow.Item(7) = "U-Disp"
            dsTemp.Tables(dbName2).Rows.Add(MyRow)

            ma = ma + 1
            MyRow = dsTemp.Tables(dbName2).NewRow()
            MyRow.Item(0) = Format(ma, "0000") '序号
            MyRow.Item(3) = Units(0)
            MyRow.Item(4) = Units(0)
            MyRow.Item(5) = Units(0)
            MyRow.Item(6) = Units(0)
            MyRow.Item(7) = Units(0)
            dsTemp.Tables(dbName2).Rows.Add(MyRow)

            ' Str puts a leading space before positive numbers, so node 5 prints as " 5". The
            ' coordinate arrays X and Y are indexed from 1 by node number.
            For j = 1 To NJ
                ma = ma + 1
                MyRow = dsTemp.Tables(dbName2).NewRow()
                MyRow.Item(0) = Format(ma, "0000") '序号
                MyRow.Item(2) = Str(j)
                MyRow.Item(3) = Format(X(j), "Scientific")
                MyRow.Item(4) = Format(Y(j), "Scientific")
                ' Each combination owns a block of NJ rows in NodeDisplacement. With NJ = 40, iCom
                ' = 2 and j = 1, the row read is 81.
                MyRow.Item(5) = Format(NodeDisplacement(NJ * iCom + j, 0), "Scientific")
                MyRow.Item(6) = Format(NodeDisplacement(NJ * iCom + j, 1), "Scientific")
                ' Column 3 of NodeDisplacement feeds the U-Disp column. Column 2 is not printed.
                MyRow.Item(7) = Format(NodeDisplacement(NJ * iCom + j, 3), "Scientific")
                dsTemp.Tables(dbName2).Rows.Add(MyRow)
            Next

            ma = AddLine(1, ma)

            ' Programmer Added Code Start
            ma = ma + 1
            MyRow = dsTemp.Tables(dbName2).NewRow()
            MyRow.Item(0) = Format(ma, "0000") '序号
            MyRow.Item(2) = "Max"
            ' Row iCom of XMM, YMM and DMM gives this combination's displacement extremes, with
            ' the maximum in column 0 and the minimum in column 1.
            MyRow.Item(5) = Format(XMM(iCom, 0), "Scientific")
            MyRow.Item(6) = Format(YMM(iCom, 0), "Scientific")
            MyRow.Item(7) = Format(DMM(iCom, 0), "Scientific")
            dsTemp.Tables(dbName2).Rows.Add(MyRow)
            ma = ma + 1
            MyRow = dsTemp.Tables(dbName2).NewRow()
            MyRow.Item(0) = Format(ma, "0000") '序号
            MyRow.Item(2) = "Min"
            MyRow.Item(5) = Format(XMM(iCom, 1), "Scientific")
            MyRow.Item(6) = Format(YMM(iCom, 1), "Scientific")
            MyRow.Item(7) = Format(DMM(iCom, 1), "Scientific")
            dsTemp.Tables(dbName2).Rows.Add(MyRow)
            ' Programmer Added Code End

            ma = AddLine(1, ma)

            ma = ma + 1
            MyRow = dsTemp.Tables(dbName2).NewRow()
            MyRow.Item(0) = Format(ma, "0000") '序号
            MyRow.Item(1) = "Element"
            MyRow.Item(2) = "Internal Forces"
            dsTemp.Tables(dbName2).Rows.Add(MyRow)

            ma = AddLine(1, ma)

            ma = ma + 1
            MyRow = dsTemp.Tables(dbName2).NewRow()
            MyRow.Item(0) = Format(ma, "0000") '序号

            MyRow.Item(1) = "Element #"
            MyRow.Item(2) = "Axial"
            MyRow.Item(3) = "Shear"
            MyRow.Item(4) = "Moment"
            MyRow.Item(5) = "Axial"
            MyRow.Item(6) = "Shear"
            MyRow.Item(7) = "Moment"


            dsTemp.Tables(dbName2).Rows.Add(MyRow)

            ma = ma + 1
            MyRow = dsTemp.Tables(dbName2).NewRow()
            MyRow.Item(0) = Format(ma, "0000") '序号


            MyRow.Item(2) = "Fx"
            MyRow.Item(3) = "Fy"
            MyRow.Item(4) = "Mz"
            MyRow.Item(5) = "Fx"
            MyRow.Item(6) = "Fy"
            MyRow.Item(7) = "Mz"


            dsTemp.Tables(dbName2).Rows.Add(MyRow)

            ma = ma + 1
            MyRow = dsTemp.Tables(dbName2).NewRow()
            MyRow.Item(0) = Format(ma, "0000") '序号


            MyRow.Item(2) = Units(1)
            MyRow.Item(3) = Units(1)

            MyRow.Item(4) = Units(6)
            MyRow.Item(5) = Units(1)
            MyRow.Item(6) = Units(1)

            MyRow.Item(7) = Units(6)
            dsTemp.Tables(dbName2).Rows.Add(MyRow)

            ' Forces are printed for every one of the NE elements, springs included, unlike the
            ' element table above, which filters by type.
            For k = 1 To NE


                ma = ma + 1
                MyRow = dsTemp.Tables(dbName2).NewRow()
                MyRow.Item(0) = Format(ma, "0000") '序号
                ' Str adds a leading space, so element 5 is labelled "Element  5" with two spaces.
                MyRow.Item(1) = "Element " & Str(k)
                For i = 0 To 5
                    ' ElementForces uses the same block layout, with NE rows per combination. With
                    ' NE = 30, iCom = 1 and k = 5, the row read is 35. Its six columns fill report
                    ' columns 2 to 7 under the two repeated Fx, Fy, Mz headings.
                    MyRow.Item(i + 2) = Format(ElementForces(NE * iCom + k, i), "Scientific")
                Next

                dsTemp.Tables(dbName2).Rows.Add(MyRow)
            Next

            ma = AddLine(1, ma)

            ma = ma + 1
            MyRow = dsTemp.Tables(dbName2).NewRow()
            MyRow.Item(0) = Format(ma, "0000") '序号
            MyRow.Item(1) = "Max"
            ' NMM, QMM and MMM give the axial, shear and moment extremes of this combination, in
            ' the same order as the Fx, Fy, Mz columns.
            MyRow.Item(2) = Format(NMM(iCom, 0), "Scientific")
            MyRow.Item(3) = Format(QMM(iCom, 0), "Scientific")
            MyRow.Item(4) = Format(MMM(iCom, 0), "Scientific")
            dsTemp.Tables(dbName2).Rows.Add(MyRow)
            ma = ma + 1
            MyRow = dsTemp.Tables(dbName2).NewRow()
            MyRow.Item(0) = Format(ma, "0000") '序号
            MyRow.Item(1) = "Min"
            MyRow.Item(2) = Format(NMM(iCom, 1), "Scientific")
            MyRow.Item(3) = Format(QMM(iCom, 1), "Scientific")
            MyRow.Item(4) = Format(MMM(iCom, 1), "Scientific")
            dsTemp.Tables(dbName2).Rows.Add(MyRow)
        Next

        ma = AddLine(1, ma)

        ma = ma + 1
        MyRow = dsTemp.Tables(dbName2).NewRow()
        MyRow.Item(0) = Format(ma, "0000") '序号
        ' The envelope section prints row 4 of the extreme arrays, which was filled by the fold
        ' before the results loop.
        MyRow.Item(1) = "Envelope"
        dsTemp.Tables(dbName2).Rows.Add(MyRow)
        ma = AddLine(1, ma)

        ma = ma + 1
        MyRow = dsTemp.Tables(dbName2).NewRow()
        MyRow.Item(0) = Format(ma, "0000") '序号
        MyRow.Item(2) = "X-Disp"
        MyRow.Item(3) = "Y-Disp"
        MyRow.Item(4) = "U-Disp"

        dsTemp.Tables(dbName2).Rows.Add(MyRow)

        ma = ma + 1

        MyRow = dsTemp.Tables(dbName2).NewRow()
        MyRow.Item(0) = Format(ma, "0000") '序号

        MyRow.Item(2) = Units(0)
        MyRow.Item(3) = Units(0)
        MyRow.Item(4) = Units(0)
        dsTemp.Tables(dbName2).Rows.Add(MyRow)

        ma = ma + 1
        MyRow = dsTemp.Tables(dbName2).NewRow()
        MyRow.Item(0) = Format(ma, "0000") '序号
        MyRow.Item(1) = "Max Disp"
        ' These cells are the maxima across rows 0 to 3 of XMM, YMM and DMM. The Min Disp row
        ' below prints the matching minima.
        MyRow.Item(2) = Format(XMM(4, 0), "Scientific")
        MyRow.Item(3) = Format(YMM(4, 0), "Scientific")
        MyRow.Item(4) = Format(DMM(4, 0), "Scientific")

        dsTemp.Tables(dbName2).Rows.Add(MyRow)

        ma = ma + 1
        MyRow = dsTemp.Tables(dbName2).NewRow()
        MyRow.Item(0) = Format(ma, "0000") '序号
        MyRow.Item(1) = "Min Disp"
        MyRow.Item(2) = Format(XMM(4, 1), "Scientific")
        MyRow.Item(3) = Format(YMM(4, 1), "Scientific")
        MyRow.Item(4) = Format(DMM(4, 1), "Scientific")

        dsTemp.Tables(dbName2).Rows.Add(MyRow)

        ma = AddLine(1, ma)

        ma = ma + 1

        MyRow = dsTemp.Tables(dbName2).NewRow()
        MyRow.Item(0) = Format(ma, "0000") '序号


        MyRow.Item(2) = "Fx"
        MyRow.Item(3) = "Fy"
        MyRow.Item(4) = "Mz"

        dsTemp.Tables(dbName2).Rows.Add(MyRow)

        ma = ma + 1
        MyRow = dsTemp.Tables(dbName2).NewRow()
        MyRow.Item(0) = Format(ma, "0000") '序号


        MyRow.Item(2) = Units(1)
        MyRow.Item(3) = Units(1)

        MyRow.Item(4) = Units(6)
        dsTemp.Tables(dbName2).Rows.Add(MyRow)

        ma = ma + 1
        MyRow = dsTemp.Tables(dbName2).NewRow()
        MyRow.Item(0) = Format(ma, "0000") '序号
        MyRow.Item(1) = "Max Forces"
        ' These cells are the force maxima from row 4, in axial, shear, moment order. The next row
        ' prints the matching minima.
        MyRow.Item(2) = Format(NMM(4, 0), "Scientific")
        MyRow.Item(3) = Format(QMM(4, 0), "Scientific")
        MyRow.Item(4) = Format(MMM(4, 0), "Scientific")
        dsTemp.Tables(dbName2).Rows.Add(MyRow)

        ma = ma + 1
        MyRow = dsTemp.Tables(dbName2).NewRow()
        MyRow.Item(0) = Format(ma, "0000") '序号
        MyRow.Item(1) = "Min Forces"
        MyRow.Item(2) = Format(NMM(4, 1), "Scientific")
        MyRow.Item(3) = Format(QMM(4, 1), "Scientific")
        MyRow.Item(4) = Format(MMM(4, 1), "Scientific")
        dsTemp.Tables(dbName2).Rows.Add(MyRow)

        ' This single call saves the earlier deletions and every added row to the data source,
        ' using the commands generated by the command builder.
        daTemp.Update(dsTemp, dbName2)
    End Sub

End Module
