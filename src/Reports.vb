Option Explicit On

Imports System
Imports System.Data.OleDb
Imports System.Math
Imports WindowsApplication1.SlopeStability
Imports WindowsApplication1.FEMModule

''' <summary>
''' Copies the program's global input and result arrays, plus some form controls, into the report
''' DataSets and writes them back through their adapters. Each table is emptied by marking its rows
''' deleted before new rows are added, so one Update sends both the deletions and the inserts.
''' </summary>
Module Reports

    Public strReport As String
    ''' <summary>
    ''' Column 0 is X and column 1 is Y. Rows 0 to 2 are the input points and row 3 receives the
    ''' centre.
    ''' </summary>
    Public Points_4(3, 1) As Single
    ''' <summary>
    ''' Written by Center_Radius as the distance from the fitted centre to point 1. The slope
    ''' reports read it right after each call, so it holds only the most recent circle.
    ''' </summary>
    Public Radius1 As Single

    ''' <summary>
    ''' Fits a circle through the three points in rows 0 to 2 of Points_4, then writes its centre
    ''' into row 3 and its radius into Radius1. Example: (0,0), (1,1) and (2,0) give slopes 1 and
    ''' -1, centre (1,0) and radius 1.
    ''' </summary>
    Public Sub Center_Radius()
        '4点算圆心圆半径  2012.01.30
        Dim dSlope1, dSlope2 As Single

        ' Points 0 and 1, and points 1 and 2, need different X values, and the three points must
        ' not lie on one line. Otherwise a Single division by zero yields Infinity or NaN instead
        ' of raising, and that value reaches the report.
        dSlope1 = (Points_4(1, 1) - Points_4(0, 1)) / (Points_4(1, 0) - Points_4(0, 0))
        ' With the summary's example, (1,1) to (2,0) gives (0 - 1) / (2 - 1) = -1. The centre
        ' formula below needs this slope to differ from dSlope1.
        dSlope2 = (Points_4(2, 1) - Points_4(1, 1)) / (Points_4(2, 0) - Points_4(1, 0))

        ' This is the X where the perpendicular bisectors of chords 0-1 and 1-2 meet. The
        ' denominator 2 * (dSlope2 - dSlope1) is zero for collinear points.
        Points_4(3, 0) = (dSlope1 * dSlope2 * (Points_4(0, 1) - Points_4(2, 1)) + dSlope2 * (Points_4(0, 0) + Points_4(1, 0)) - dSlope1 * (Points_4(1, 0) + Points_4(2, 0))) / (2 * (dSlope2 - dSlope1))
        ' Y is taken from the bisector of chord 0-1, so dSlope1 must not be zero. A horizontal
        ' first chord divides by zero here even though a circle exists.
        Points_4(3, 1) = ((Points_4(0, 0) + Points_4(1, 0)) / 2 - Points_4(3, 0)) / dSlope1 + (Points_4(0, 1) + Points_4(1, 1)) / 2
        ' All three points lie at the same distance from the centre, and point 1 is the one used.
        Radius1 = Math.Sqrt((Points_4(3, 0) - Points_4(1, 0)) ^ 2 + (Points_4(3, 1) - Points_4(1, 1)) ^ 2)

    End Sub
    ''' <summary>
    ''' ReportGenerator1 rewrites five report tables in a fixed order: soils, connections, geogrids,
    ''' nails and shoring. Each block binds a command builder, marks the old rows deleted, adds one
    ''' row per item and calls Update, so each table ends up holding only the current data. All five
    ''' DataSets use the same table name dbName2. The row counts come from Control(18), NConnect,
    ''' Control(17), Control(14) and Control2(12), and the matching name and property arrays need at
    ''' least that many rows.
    ''' </summary>
    Public Sub ReportGenerator1()




        ' Any error jumps to L0, where Resume Next continues after the failing statement. A bad
        ' value then leaves a cell or row unfilled, but the later tables are still written.
        On Error GoTo L0

        ' Holds the geogrid material label first and then the two 0/1 flag texts, so it is
        ' reassigned before each column it fills.
        Dim strTemp As String
        ' cb22 serves the wall table, cb0 the geogrid table and cb21 the nail table. Each one is
        ' created just before the block whose adapter it binds.
        Dim cb0, cb21, cb22 As OleDbCommandBuilder


        ' The command builder attaches to the adapter and supplies the INSERT and DELETE commands
        ' that Update needs. It has to exist before Update, even though the variable is never read
        ' again.
        Dim cb1 As New OleDbCommandBuilder(daSoilInfo)

        ' One DataRow variable is reused. Each NewRow gives a fresh row, and Rows.Add attaches it
        ' to the table before the variable is overwritten.
        Dim row As DataRow


        Dim j, i As Integer

        '刪除表格中原有資料
        For i = 0 To dsSoilInfo.Tables(dbName2).Rows.Count - 1
            ' Delete marks each row loaded from the database as deleted. The following Update then
            ' issues a DELETE for each of them.
            dsSoilInfo.Tables(dbName2).Rows(i).Delete()
        Next
        '填入表格
        For i = 0 To Control(18) - 1
            ' NewRow creates a row with the table's columns but outside the table. It counts for
            ' Update only once Rows.Add attaches it, and its state then becomes Added.
            row = dsSoilInfo.Tables(dbName2).NewRow()
            ' Column 0 is the soil name, matched by index i with the SoilProp row copied into the
            ' next columns.
            row.Item(0) = SoilName(i)
            For j = 1 To 14
                ' Columns 1 to 14 take SoilProp columns 0 to 13 as text with two decimals, e.g.
                ' 3.456 becomes "3.46".
                row.Item(j) = Format(SoilProp(i, j - 1), "0.00")
            Next
            dsSoilInfo.Tables(dbName2).Rows.Add(row)
        Next
        ' Update walks the rows in collection order, so the DELETE commands for the old rows run
        ' before the INSERT commands for the new ones. After a successful Update the deleted rows
        ' leave the table and the new rows become Unchanged, so the next run deletes exactly these
        ' rows.
        daSoilInfo.Update(dsSoilInfo, dbName2)


        ' Connection data goes to the wall table. The builder has to be bound here so that the
        ' wall adapter has its commands before the Update below.
        cb22 = New OleDbCommandBuilder(daWallInfo)
        '刪除表格中原有資料
        For i = 0 To dsWallInfo.Tables(dbName2).Rows.Count - 1
            ' Rows loaded from the database stay in the collection after Delete, marked Deleted.
            ' Rows.Count and the indexes in this loop therefore do not shift while it runs.
            dsWallInfo.Tables(dbName2).Rows(i).Delete()
        Next
        '填入表格


        For i = 0 To NConnect - 1
            row = dsWallInfo.Tables(dbName2).NewRow()
            ' Column 0 stays empty. The name goes in column 1, and ConnectProp columns 0 to 2 go
            ' in columns 2 to 4.
            row.Item(1) = ConnectName(i)
            For j = 2 To 4
                ' As in the soil block, values are stored as two-decimal text, e.g. 12 becomes
                ' "12.00".
                row.Item(j) = Format(ConnectProp(i, j - 2), "0.00")
            Next

            dsWallInfo.Tables(dbName2).Rows.Add(row)

        Next
        ' If this Update raises, the handler resumes at the next statement. The geogrid table is
        ' then still rewritten even though the wall table was not saved.
        daWallInfo.Update(dsWallInfo, dbName2)


        ' Geogrid rows need Control(17) entries in GridName and at least nine GridProp columns,
        ' because columns 0 to 8 are read below.
        cb0 = New OleDbCommandBuilder(daGeogridInfo)
        '刪除表格中原有資料
        For i = 0 To dsGeogridInfo.Tables(dbName2).Rows.Count - 1
            dsGeogridInfo.Tables(dbName2).Rows(i).Delete()
        Next
        '填入表格


        For i = 0 To Control(17) - 1
            row = dsGeogridInfo.Tables(dbName2).NewRow()
            row.Item(0) = GridName(i)
            For j = 1 To 4
                ' Str writes invariant-culture text with a leading space for non-negative values,
                ' e.g. " 50".
                row.Item(j) = Str(GridProp(i, j - 1))
            Next
            ' Column 5 takes GridProp column 5. Column 4 is not copied as a number, but chooses
            ' the material label below.
            row.Item(5) = Str(GridProp(i, 5))

            strTemp = "塑制材料"
            ' Any non-zero GridProp(i, 4) selects the metal label, and zero keeps the plastic one.
            If GridProp(i, 4) <> 0 Then
                strTemp = "金属材料"
            End If
            ' Column 6 receives the label text, not the number from GridProp column 4.
            row.Item(6) = strTemp


            ' Assigning 0 or 1 to a String stores "0" or "1".
            strTemp = 0
            ' GridProp column 8 acts as a switch for this row. It sets the 0/1 text in column 7
            ' and also decides below whether columns 8 and 9 take GridProp columns 6 and 7.
            If GridProp(i, 8) <> 0 Then
                strTemp = 1
            End If
            row.Item(7) = strTemp


            ' The defaults 1 and 0 stay when GridProp(i, 8) is zero. A non-zero flag replaces them
            ' with GridProp columns 6 and 7.
            row.Item(8) = 1
            row.Item(9) = 0

            If GridProp(i, 8) <> 0 Then
                ' These two values are assigned as plain numbers, without Str or Format, unlike
                ' the other numeric cells of this row.
                row.Item(8) = GridProp(i, 6)
                row.Item(9) = GridProp(i, 7)
            End If
            ' strTemp is reset to "0" so that the flag from column 7 does not carry into column
            ' 10.
            strTemp = 0
            If GridProp(i, 5) <> 0 Then
                strTemp = 1
            End If
            ' Column 10 is a 0/1 flag from the same GridProp column 5 whose value went into column
            ' 5. For example, 2.5 gives " 2.5" there and "1" here.
            row.Item(10) = strTemp

            dsGeogridInfo.Tables(dbName2).Rows.Add(row)

        Next
        daGeogridInfo.Update(dsGeogridInfo, dbName2)


        ' The nail table gets Control(14) rows, so NailName and NailProp need that many rows and
        ' NailProp at least six columns.
        cb21 = New OleDbCommandBuilder(daNailInfo)
        '刪除表格中原有資料
        For i = 0 To dsNailInfo.Tables(dbName2).Rows.Count - 1
            dsNailInfo.Tables(dbName2).Rows(i).Delete()
        Next
        '填入表格


        For i = 0 To Control(14) - 1
            row = dsNailInfo.Tables(dbName2).NewRow()
            row.Item(0) = NailName(i)
            For j = 2 To 7

                ' j runs from 2 to 7, so NailProp columns 0 to 5 land in report columns 1 to 6.
                row.Item(j - 1) = NailProp(i, j - 2)

            Next

            dsNailInfo.Tables(dbName2).Rows.Add(row)

        Next
        daNailInfo.Update(dsNailInfo, dbName2)
        ' cb1 is reused for the shoring adapter. The soil adapter's Update has already run by this
        ' point.
        cb1 = New OleDbCommandBuilder(daShoreInfo)
        '刪除表格中原有資料
        For i = 0 To dsShoreInfo.Tables(dbName2).Rows.Count - 1
            dsShoreInfo.Tables(dbName2).Rows(i).Delete()
        Next
        '填入表格


        For i = 0 To Control2(12) - 1
            ' Shoring rows are counted by Control2(12), not by an entry of Control, and
            ' ShoringName and ShoringProp need that many rows.
            row = dsShoreInfo.Tables(dbName2).NewRow()
            ' Column 0 stays empty, and ShoringProp columns 0 to 2 go into columns 2 to 4.
            row.Item(1) = ShoringName(i)
            For j = 2 To 4
                ' Shoring values go in as raw numbers, unlike the Format text used in the soil and
                ' wall tables.
                row.Item(j) = ShoringProp(i, j - 2)
            Next
            dsShoreInfo.Tables(dbName2).Rows.Add(row)
        Next
        daShoreInfo.Update(dsShoreInfo, dbName2)

L0:
        Resume Next
    End Sub
    ''' <summary>
    ''' MSEReportGenerator writes the MSE wall report. It builds one project row from job data,
    ''' seismic settings, method name, wall label, SRW2 box texts and ExResult texts. It then writes
    ''' one temp-table row per geogrid, copied from SRW2.DataGridView1. The project table is saved
    ''' before the temp table is touched, so an error in the second part leaves the first part
    ''' saved.
    ''' </summary>
    Public Sub MSEReportGenerator()
        ' A failing statement is skipped, so the row is still added and saved with whichever cells
        ' were filled.
        On Error Resume Next
        ' Bound before the delete loop, so that the project adapter has INSERT and DELETE commands
        ' when its Update runs.
        Dim cb As New OleDbCommandBuilder(daProjectInfo)
        ' Assigned only when the temp table is rebuilt in the second part.
        Dim cbTemp As OleDbCommandBuilder
        Dim row As DataRow

        Dim strTemp As String
        Dim i, j As Integer


        '刪除表格中原有資料
        For i = 0 To dsProjectInfo.Tables(dbName2).Rows.Count - 1
            ' Each old project row is marked deleted, and the table is meant to end with the
            ' single row built below.
            dsProjectInfo.Tables(dbName2).Rows(i).Delete()
        Next

        ' Only one project row is built, so columns 0 to 44 of this row make up the whole project
        ' record.
        row = dsProjectInfo.Tables(dbName2).NewRow()
        row.Item(0) = JobID(0)
        row.Item(1) = JobID(1)
        ' Units(1) is shown in parentheses, e.g. "(kN)".
        row.Item(2) = "(" + Units(1) + ")"
        '判斷地震與否
        If Control(15) = 1 Then
            ' Only a Control(15) of exactly 1 prints ON, and 2 or -1 print OFF. The slope reports
            ' test Control(15) > 0 instead.
            row.Item(3) = "ON"
        Else
            row.Item(3) = "OFF"
        End If
        ' SeismicInfo(1) and SeismicInfo(2) go to columns 4 and 5 with two decimals, e.g. 0.1234
        ' becomes "0.12".
        row.Item(4) = Format(SeismicInfo(1), "0.00")
        row.Item(5) = Format(SeismicInfo(2), "0.00")
        '牆分析的計算法
        strTemp = " "
        ' Control2(13) values 1 to 4 pick the method name, and any other value leaves a single
        ' space. For FHWA, Control2(4) = 1 selects LRFD and anything else ASD.
        Select Case Control2(13)
            Case 1
                strTemp = "FHWA"
                If Control2(4) = 1 Then
                    strTemp = strTemp & " LRFD Method"
                Else
                    strTemp = strTemp & " ASD Method"
                End If
            Case 2
                strTemp = "NCMA Method"
            Case 3
                strTemp = "铁道部规范"
            Case 4
                strTemp = "土工合成材料协会法"
        End Select
        row.Item(6) = strTemp
        ' IMSEWall is 1-based, and the label shows WallLine columns 2 and 4 of that wall to one
        ' decimal. Format "#" prints a wall number of 0 as an empty string.
        strTemp = "墙 " & Format(IMSEWall, "#") & " 从 " & Format(WallLine(IMSEWall - 1, 2), "0.0") & " 到 " & Format(WallLine(IMSEWall - 1, 4), "0.0")
        ' For IMSEWall = 2 with WallLine(1, 2) = 0 and WallLine(1, 4) = 12.54, the label shows
        ' wall 2, then 0.0 and 12.5. An IMSEWall of 0 indexes row -1, so the statement fails, is
        ' skipped, and column 7 stays empty.
        row.Item(7) = strTemp
        ' Columns 8 to 29 follow this fixed list of SRW2 boxes, not the boxes' numeric order. The
        ' report layout depends on these positions.
        row.Item(8) = SRW2.TextBox1.Text
        row.Item(9) = SRW2.TextBox2.Text
        row.Item(10) = SRW2.TextBox5.Text
        row.Item(11) = SRW2.TextBox4.Text
        row.Item(12) = SRW2.TextBox6.Text
        row.Item(13) = SRW2.TextBox17.Text
        row.Item(14) = SRW2.TextBox9.Text
        row.Item(15) = SRW2.TextBox10.Text
        row.Item(16) = SRW2.TextBox14.Text
        row.Item(17) = SRW2.TextBox15.Text
        row.Item(18) = SRW2.TextBox16.Text
        row.Item(19) = SRW2.TextBox13.Text
        row.Item(20) = SRW2.TextBox8.Text
        row.Item(21) = SRW2.TextBox11.Text
        row.Item(22) = SRW2.TextBox12.Text

        ' The second group keeps the fixed order too, with TextBox25 placed between TextBox18 and
        ' TextBox19.
        row.Item(23) = SRW2.TextBox18.Text
        row.Item(24) = SRW2.TextBox25.Text
        row.Item(25) = SRW2.TextBox19.Text
        row.Item(26) = SRW2.TextBox20.Text
        row.Item(27) = SRW2.TextBox21.Text
        row.Item(28) = SRW2.TextBox22.Text
        row.Item(29) = SRW2.TextBox23.Text
        ' Columns 30 to 44 take ExResult(0) to ExResult(14).
        For i = 0 To 14
            ' ExResult is read as an array of controls through Text, so the report stores whatever
            ' is displayed. At least 15 entries are needed.
            row.Item(i + 30) = ExResult(i).Text
        Next
        ' The row is added even if some assignments above were skipped by On Error Resume Next.
        ' Those cells are then left empty.
        dsProjectInfo.Tables(dbName2).Rows.Add(row)
        ' This saves the project table only. The temp table below has its own builder and Update.
        daProjectInfo.Update(dsProjectInfo, dbName2)

        '刪除表格中原有資料

        cbTemp = New OleDbCommandBuilder(daTemp)

        ' The temp table is emptied the same way, so whatever an earlier report left in dsTemp is
        ' removed first.
        For i = 0 To dsTemp.Tables(dbName2).Rows.Count - 1
            dsTemp.Tables(dbName2).Rows(i).Delete()
        Next
        ' Adds one temp row per geogrid, copying grid columns 0 to 16 of row i. SRW2.DataGridView1
        ' needs at least NGeoGrid rows and 17 columns, or the missing cells are skipped.
        For i = 0 To NGeoGrid - 1
            row = dsTemp.Tables(dbName2).NewRow()
            For j = 0 To 16
                row.Item(j) = SRW2.DataGridView1.Rows(i).Cells(j).Value
            Next
            dsTemp.Tables(dbName2).Rows.Add(row)
        Next
        daTemp.Update(dsTemp, dbName2)
    End Sub
    ''' <summary>
    ''' Writes the same project row as MSEReportGenerator, but fills columns 8 onward from SRWText
    ''' and leaves the geogrid temp table untouched.
    ''' </summary>
    Public Sub MSEReportGenerator2()
        ' Errors are skipped statement by statement, as in MSEReportGenerator.
        On Error Resume Next
        Dim cb As New OleDbCommandBuilder(daProjectInfo)

        Dim row As DataRow
        Dim strTemp As String
        Dim i, j As Integer
        '刪除表格中原有資料
        For i = 0 To dsProjectInfo.Tables(dbName2).Rows.Count - 1
            dsProjectInfo.Tables(dbName2).Rows(i).Delete()
        Next
        '填入表格
        row = dsProjectInfo.Tables(dbName2).NewRow()
        row.Item(0) = JobID(0)
        row.Item(1) = JobID(1)
        row.Item(2) = "(" + Units(1) + ")"
        '判斷地震與否
        If Control(15) = 1 Then
            row.Item(3) = "ON"
        Else
            row.Item(3) = "OFF"
        End If
        row.Item(4) = Format(SeismicInfo(1), "0.00")
        row.Item(5) = Format(SeismicInfo(2), "0.00")
        '牆分析的計算法
        If Control2(13) = 2 Then
            ' Only 2 gives NCMA here. Every other value falls to the FHWA branch, including 3 and
            ' 4, which MSEReportGenerator names separately, and 0.
            strTemp = "NCMA Method"
        Else
            strTemp = "FHWA"
            ' Control2(4) = 1 picks LRFD here just as in MSEReportGenerator.
            If Control2(4) = 1 Then
                strTemp = strTemp & " LRFD Method"
            Else
                strTemp = strTemp & " ASD Method"
            End If
        End If
        row.Item(6) = strTemp
        ' This is the same wall label as in MSEReportGenerator, and IMSEWall likewise has to be at
        ' least 1 for WallLine to be read.
        strTemp = "墙 " & Format(IMSEWall, "#") & " 从 " & Format(WallLine(IMSEWall - 1, 2), "0.0") & " 到 " & Format(WallLine(IMSEWall - 1, 4), "0.0")
        row.Item(7) = strTemp
        ' SRWText(0) to SRWText(20) fill columns 8 to 28. Column 29 is left unset, and ExResult
        ' still starts at column 30.
        For i = 0 To 20
            row.Item(8 + i) = SRWText1(i).Text
        Next

        ' ExResult fills columns 30 to 44 in both MSE reports, so the result columns keep the same
        ' positions whichever method runs.
        For i = 0 To 14
            row.Item(i + 30) = ExResult(i).Text
        Next
        dsProjectInfo.Tables(dbName2).Rows.Add(row)
        daProjectInfo.Update(dsProjectInfo, dbName2)


    End Sub
    ''' <summary>
    ''' Builds the slope-stability report as numbered text rows in the temp table. Column 0 is the
    ''' line number and columns 1 to 8 hold labels and values. Rows are added in print order, and
    ''' blank spacer rows come from AddLine.
    ''' </summary>
    Public Sub SlopeReportDataBaseFill()
        ' A failing statement is skipped and the method carries on. A missing array entry leaves a
        ' blank cell, but the row is still added and numbered.
        On Error Resume Next
        ' Binds the temp adapter before any row changes, so that the single Update at the end can
        ' send all deletions and inserts of this report.
        Dim cb0 As New OleDbCommandBuilder(daTemp)

        Dim row As DataRow
        Dim strTemp As String
        Dim strTemp2 As String
        ' l is the running line number, m is the count of critical surfaces to list (0 until a
        ' case below sets it), myLines is the current LineInfo row and IWater is the point count
        ' of one water line.
        Dim i, j, k, l, m, myLines, IWater As Integer

        ' Old report rows are only marked deleted here. The final Update removes them and inserts
        ' everything built below in one call.
        For i = 0 To dsTemp.Tables(dbName2).Rows.Count - 1
            dsTemp.Tables(dbName2).Rows(i).Delete()
        Next
        'Line number = 0
        l = 0
        row = dsTemp.Tables(dbName2).NewRow()
        ' Column 0 carries the line number padded to four digits, e.g. 7 becomes "0007". From
        ' 10000 on, the number takes five digits.
        row.Item(0) = Format(l, "0000")
        ' Row 0 pairs labels with values across columns 2 to 6: the user name, then the stress
        ' mode and the method name.
        row.Item(2) = "用户名"
        row.Item(3) = GetUserName()
        row.Item(4) = "计算方法"
        ' Control2(1) = 0 selects the allowable-stress label, and any other value the limit-state
        ' label.
        If Control2(1) = 0 Then
            strTemp2 = "允许应力"
        Else
            strTemp2 = "极限状态"
        End If
        row.Item(5) = strTemp2
        ' Column 6 adds AnalysisMethod as text next to the stress-mode label.
        strTemp2 = AnalysisMethod
        row.Item(6) = strTemp2
        dsTemp.Tables(dbName2).Rows.Add(row)
        ' AddLine updates l through ByRef and also returns it, so assigning the result back to l
        ' leaves the same value.
        l = AddLine(1, l)
        ' line number =1
        l = l + 1
        ' Every content row follows the same pattern. Advance l, create the row, put the padded
        ' number in column 0, fill the cells and add the row. AddLine then inserts a blank
        ' numbered row.
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(l, "0000")
        ' Section headings go in column 1, one column left of the field labels used in most rows.
        row.Item(1) = "输入数据"
        dsTemp.Tables(dbName2).Rows.Add(row)
        l = AddLine(1, l)

        l = l + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(l, "0000")
        row.Item(1) = "破坏面强度"
        row.Item(2) = "0-全折减"
        row.Item(3) = "1-不折减"
        row.Item(4) = "摩擦角折减"
        ' "#0.#" shows at most one decimal, e.g. 0.66 becomes "0.7".
        row.Item(5) = Format(partialF(13), "#0.#")
        row.Item(6) = "粘聚力折减"
        ' The cohesion reduction uses the same one-decimal format, so a whole value such as 1
        ' prints as "1" with no decimal point.
        row.Item(7) = Format(partialF(14), "#0.#")
        dsTemp.Tables(dbName2).Rows.Add(row)
        l = AddLine(1, l)

        'soil lines
        l = l + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(l, "0000")
        ' Header of the soil-line table: line number, both end coordinates and soil name, across
        ' report columns 2 to 7.
        row.Item(2) = "线段号"
        row.Item(3) = "X-左端"
        row.Item(4) = "Y-左端"
        row.Item(5) = "X-右端"
        row.Item(6) = "Y-右端"
        row.Item(7) = "土体名称"
        dsTemp.Tables(dbName2).Rows.Add(row)

        l = l + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(l, "0000")
        For j = 3 To 6
            ' Each coordinate column gets the length unit Units(0).
            row.Item(j) = Units(0)
        Next
        dsTemp.Tables(dbName2).Rows.Add(row)


        ' LineInfo rows 0 to Control(1) - 1 are the soil lines. The water and load sections later
        ' read rows after them.
        For i = 0 To Control(1) - 1
            l = l + 1
            row = dsTemp.Tables(dbName2).NewRow()
            row.Item(0) = Format(l, "0000")
            For j = 3 To 6
                ' LineInfo columns 1 to 4 are left X, left Y, right X and right Y, matching the
                ' header row.
                row.Item(j) = Format(LineInfo(i, j - 2), "##0.00")
            Next
            ' Str gives the 1-based line number with a leading space, e.g. " 3" for i = 2.
            row.Item(2) = Str(i + 1)
            ' LineInfo column 5 holds a 1-based soil number. CInt rounds it to the nearest
            ' integer, halves to even, before the shift to 0-based.
            m = CInt(LineInfo(i, 5) - 1)
            ' With LineInfo(i, 5) = 2.0, m is 1 and the second soil's name is printed. An index
            ' outside SoilName fails, and the name cell stays empty.
            row.Item(7) = SoilName(m)
            dsTemp.Tables(dbName2).Rows.Add(row)
        Next
        l = AddLine(1, l)


        '土层参数
        l = l + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(l, "0000")
        ' Soil-parameter heading in column 1, followed by a blank line.
        row.Item(1) = "土体参数"
        dsTemp.Tables(dbName2).Rows.Add(row)
        l = AddLine(1, l)

        l = l + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(l, "0000")
        row.Item(1) = "土体名称"
        row.Item(2) = "自然密度"
        row.Item(3) = "饱和密度"
        row.Item(4) = "内聚力"
        row.Item(5) = "摩擦角"
        row.Item(6) = "衡压"
        row.Item(7) = "Cv-摩擦角"
        row.Item(8) = "Cv-内聚力"
        dsTemp.Tables(dbName2).Rows.Add(row)


        l = l + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(l, "0000")
        ' Densities use Units(8), cohesion and column 6 use Units(2), and the friction angle is
        ' labelled in degrees. The two Cv columns get no unit.
        row.Item(2) = Units(8)
        row.Item(3) = Units(8)
        row.Item(4) = Units(2)
        row.Item(5) = "度"
        row.Item(6) = Units(2)
        dsTemp.Tables(dbName2).Rows.Add(row)

        ' One row per soil, Control(18) in all, which is the same count ReportGenerator1 writes to
        ' the soil table.
        For i = 0 To Control(18) - 1
            l = l + 1
            row = dsTemp.Tables(dbName2).NewRow()
            row.Item(0) = Format(l, "0000")
            row.Item(1) = SoilName(i)
            For j = 0 To 4
                ' SoilProp columns 0 to 4 fill report columns 2 to 6. Columns 15 and 6 then go to
                ' the two Cv columns.
                row.Item(j + 2) = SoilProp(i, j)
            Next
            row.Item(7) = SoilProp(i, 15)
            row.Item(8) = SoilProp(i, 6)
            dsTemp.Tables(dbName2).Rows.Add(row)
        Next


        '土工格栅参数
        If Control(17) > 0 Then
            ' The geogrid section, including its leading blank line, appears only when there is at
            ' least one geogrid type.
            l = AddLine(1, l)
            l = l + 1
            row = dsTemp.Tables(dbName2).NewRow()
            row.Item(0) = Format(l, "0000")
            row.Item(1) = "土工织物参数"
            dsTemp.Tables(dbName2).Rows.Add(row)
            l = AddLine(1, l)


            l = l + 1
            row = dsTemp.Tables(dbName2).NewRow()
            row.Item(0) = Format(l, "0000")
            ' The name sits in column 2, one column right of the soil names, and the five value
            ' headers follow in columns 3 to 7.
            row.Item(2) = "土工织名称"
            row.Item(3) = "设计强度"
            row.Item(4) = "摩擦力折减"
            row.Item(5) = "内聚力折减"
            row.Item(6) = "前端强度系数"
            row.Item(7) = "面积折减"


            dsTemp.Tables(dbName2).Rows.Add(row)
            l = l + 1
            row = dsTemp.Tables(dbName2).NewRow()
            row.Item(0) = Format(l, "0000")


            row.Item(3) = Units(5)
            dsTemp.Tables(dbName2).Rows.Add(row)
            ' Loops over the same Control(17) entries that ReportGenerator1 writes to the geogrid
            ' table.
            For i = 0 To Control(17) - 1
                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(2) = GridName(i)
                For j = 0 To 4
                    ' GridProp columns 0 to 4 fill report columns 3 to 7, and only the strength
                    ' column gets a unit.
                    row.Item(j + 3) = GridProp(i, j)
                Next
                dsTemp.Tables(dbName2).Rows.Add(row)
            Next


        End If


        '土釘參數
        If Control(14) > 0 Then
            ' The nail section, with its leading blank line, is left out entirely when Control(14)
            ' is 0.
            l = AddLine(1, l)
            l = l + 1
            row = dsTemp.Tables(dbName2).NewRow()
            row.Item(0) = Format(l, "0000")
            row.Item(1) = "土钉参数"
            dsTemp.Tables(dbName2).Rows.Add(row)

            l = AddLine(1, l)


            l = l + 1
            row = dsTemp.Tables(dbName2).NewRow()
            row.Item(0) = Format(l, "0000")
            row.Item(2) = "土钉名称"
            row.Item(3) = "孔径"
            row.Item(4) = "握裹强度"
            row.Item(5) = "水平间距"
            row.Item(6) = "钢杆力度"
            row.Item(7) = "前端力度"

            dsTemp.Tables(dbName2).Rows.Add(row)
            l = l + 1
            row = dsTemp.Tables(dbName2).NewRow()
            row.Item(0) = Format(l, "0000")
            ' Units follow the header: hole diameter and horizontal spacing in Units(0), bond
            ' strength in Units(2), and the two force columns in Units(1).
            row.Item(3) = Units(0)
            row.Item(4) = Units(2)
            row.Item(5) = Units(0)
            row.Item(6) = Units(1)
            row.Item(7) = Units(1)
            dsTemp.Tables(dbName2).Rows.Add(row)
            For i = 0 To Control(14) - 1
                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(2) = NailName(i)
                For j = 0 To 4
                    ' NailProp columns 0 to 4 fill report columns 3 to 7, under the unit row
                    ' above.
                    row.Item(j + 3) = NailProp(i, j)
                Next
                dsTemp.Tables(dbName2).Rows.Add(row)
            Next
        End If

        ' Control(12) is the number of water lines, and the section is printed only when there is
        ' at least one.
        If Control(12) > 0 Then

            l = AddLine(1, l)
            ' Water-line points are read from LineInfo starting right after the Control(1) soil
            ' lines.
            myLines = Control(1)

            l = l + 1
            row = dsTemp.Tables(dbName2).NewRow()
            row.Item(0) = Format(l, "0000")
            ' The count is stored as a number in column 4, followed by the label text in column 5.
            row.Item(4) = Control(12)
            row.Item(5) = "条地下水位线"
            dsTemp.Tables(dbName2).Rows.Add(row)

            l = AddLine(1, l)
            l = l + 1
            row = dsTemp.Tables(dbName2).NewRow()
            row.Item(0) = Format(l, "0000")
            row.Item(4) = "水密度为"
            ' WNG(0) is printed unformatted, with Units(8), the same unit as the soil densities.
            row.Item(5) = WNG(0)
            row.Item(6) = Units(8)

            dsTemp.Tables(dbName2).Rows.Add(row)

            For i = 0 To Control(12) - 1
                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")

                ' The header reports IWater + 1 points: IWater rows each give a left end, and one
                ' closing right end follows.
                IWater = NWaterPoints(i)

                row.Item(3) = "第"
                row.Item(4) = i + 1
                row.Item(5) = "地下水位有"
                row.Item(6) = IWater + 1
                row.Item(7) = "点"
                dsTemp.Tables(dbName2).Rows.Add(row)


                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                ' The X and Y headers sit in columns 4 and 6, the same columns as the coordinates
                ' below.
                row.Item(4) = "X"
                row.Item(6) = "Y"
                dsTemp.Tables(dbName2).Rows.Add(row)

                For j = 0 To IWater - 1
                    l = l + 1
                    row = dsTemp.Tables(dbName2).NewRow()
                    row.Item(0) = Format(l, "0000")
                    ' Each row prints the left end, columns 1 and 2, of one LineInfo segment.
                    row.Item(4) = Format(LineInfo(myLines, 1), "#0.00")
                    row.Item(6) = Format(LineInfo(myLines, 2), "#0.00")
                    myLines = myLines + 1
                    dsTemp.Tables(dbName2).Rows.Add(row)
                Next j
                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                ' The closing point is the right end, columns 3 and 4, of the last segment read.
                ' If NWaterPoints(i) is 0, no segment is read, and this row repeats the right end
                ' of LineInfo row myLines - 1 as it stands.
                row.Item(4) = Format(LineInfo(myLines - 1, 3), "#0.00")
                row.Item(6) = Format(LineInfo(myLines - 1, 4), "#0.00")
                dsTemp.Tables(dbName2).Rows.Add(row)

            Next i
        End If


        ' Surface loads are printed only when Control(4) is positive.
        If Control(4) > 0 Then

            l = AddLine(1, l)
            l = l + 1
            row = dsTemp.Tables(dbName2).NewRow()
            row.Item(0) = Format(l, "0000")
            row.Item(4) = Control(4)
            row.Item(5) = "条地面荷载"
            dsTemp.Tables(dbName2).Rows.Add(row)

            l = AddLine(1, l)
            l = l + 1
            row = dsTemp.Tables(dbName2).NewRow()
            row.Item(0) = Format(l, "0000")
            row.Item(3) = "荷载号"

            row.Item(4) = "X-左端"
            row.Item(5) = "X-右端"
            row.Item(6) = "永久荷载"
            row.Item(7) = "活动荷载"


            dsTemp.Tables(dbName2).Rows.Add(row)

            l = l + 1
            row = dsTemp.Tables(dbName2).NewRow()
            row.Item(0) = Format(l, "0000")
            ' The two X columns use Units(0), and both load columns use Units(4).
            row.Item(4) = Units(0)
            row.Item(5) = Units(0)
            row.Item(6) = Units(4)
            row.Item(7) = Units(4)
            dsTemp.Tables(dbName2).Rows.Add(row)


            ' Load rows start in LineInfo after Control(1) + Control(2) + Control(3) other rows.
            ' For example, 5 + 2 + 3 puts the first load at index 10.
            myLines = Control(1) + Control(2) + Control(3)

            For i = 0 To Control(4) - 1
                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                ' The load number is stored as an integer. Only X positions are shown, taken from
                ' LineInfo columns 1 and 3.
                row.Item(3) = i + 1
                row.Item(4) = LineInfo(myLines, 1)
                row.Item(5) = LineInfo(myLines, 3)
                ' LineInfo column 5 is a 1-based LoadInfo index. LoadInfo column 1 goes under the
                ' permanent-load heading and column 0 under the live-load heading.
                j = CInt(LineInfo(myLines, 5) - 1)
                row.Item(6) = LoadInfo(j, 1)
                row.Item(7) = LoadInfo(j, 0)
                ' Advancing myLines walks through the Control(4) load rows, which lie one after
                ' another in LineInfo.
                myLines = myLines + 1
                dsTemp.Tables(dbName2).Rows.Add(row)
            Next i
        End If
        ' The seismic block prints for any positive Control(15), unlike the MSE reports' test for
        ' exactly 1.
        If Control(15) > 0 Then

            '地震加速度
            l = AddLine(1, l)
            l = l + 1
            row = dsTemp.Tables(dbName2).NewRow()
            row.Item(0) = Format(l, "0000")
            row.Item(2) = "地震加速度"
            dsTemp.Tables(dbName2).Rows.Add(row)

            l = l + 1
            row = dsTemp.Tables(dbName2).NewRow()
            row.Item(0) = Format(l, "0000")
            row.Item(4) = "水平峰值"
            row.Item(6) = "垂直峰值"
            dsTemp.Tables(dbName2).Rows.Add(row)

            l = l + 1
            row = dsTemp.Tables(dbName2).NewRow()
            row.Item(0) = Format(l, "0000")
            row.Item(4) = "G"
            row.Item(6) = "G"
            dsTemp.Tables(dbName2).Rows.Add(row)
            l = l + 1
            row = dsTemp.Tables(dbName2).NewRow()
            row.Item(0) = Format(l, "0000")
            ' The horizontal peak is SeismicInfo(1) and the vertical one SeismicInfo(0). "0.0##"
            ' keeps one to three decimals, e.g. 0.1 gives "0.1" and 0.12345 gives "0.123".
            row.Item(4) = Format(SeismicInfo(1), "0.0##")
            row.Item(6) = Format(SeismicInfo(0), "0.0##")
            dsTemp.Tables(dbName2).Rows.Add(row)
        End If
        '輸出結果
        l = AddLine(2, l)
        ' Two blank lines set the results apart from the input section.
        l = l + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(l, "0000")
        row.Item(2) = "计算结果"
        dsTemp.Tables(dbName2).Rows.Add(row)

        l = AddLine(1, l)
        ' No row takes this number. The first AddLine in the loop uses the next one, so a blank
        ' row numbered 0120 is followed by 0122.
        l = l + 1
        ' Control(3) is the number of geogrid layers whose force distribution is printed. It is
        ' the same count that offsets the load rows in LineInfo.
        For j = 0 To Control(3) - 1
            l = AddLine(1, l)
            l = l + 1
            row = dsTemp.Tables(dbName2).NewRow()
            row.Item(0) = Format(l, "0000")
            row.Item(4) = "第"
            ' The layer number is stored as an integer between the two label cells.
            row.Item(5) = j + 1
            row.Item(6) = "层土工织物"
            dsTemp.Tables(dbName2).Rows.Add(row)
            l = AddLine(1, l)
            l = l + 1
            row = dsTemp.Tables(dbName2).NewRow()
            row.Item(0) = Format(l, "0000")
            row.Item(2) = "点号"
            row.Item(4) = "X 坐标"
            row.Item(6) = "Y 坐标"
            row.Item(8) = "加固能力"
            dsTemp.Tables(dbName2).Rows.Add(row)

            l = l + 1
            row = dsTemp.Tables(dbName2).NewRow()
            row.Item(0) = Format(l, "0000")
            ' Coordinates use Units(0), and the reinforcing capacity uses Units(5).
            row.Item(4) = Units(0)
            row.Item(6) = Units(0)
            row.Item(8) = Units(5)
            dsTemp.Tables(dbName2).Rows.Add(row)

            ' Exactly 30 points per layer are printed, so GridForce's second dimension must hold
            ' at least 30 entries. Zero entries print as "0.0".
            For i = 0 To 29
                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                ' Point numbers 1 to 30 are stored as integers, unlike the padded text in column
                ' 0.
                row.Item(2) = i + 1
                ' "#0.0#" keeps one or two decimals: 3 gives "3.0" and 3.456 gives "3.46".
                row.Item(4) = Format(GridForce(j, i, 0), "#0.0#")
                row.Item(6) = Format(GridForce(j, i, 1), "#0.0#")
                row.Item(8) = Format(GridForce(j, i, 2), "#0.0#")
                dsTemp.Tables(dbName2).Rows.Add(row)
            Next i

        Next j
        l = AddLine(1, l)
        ' The same skipped number occurs here, before the nail tables.
        l = l + 1
        ' The nail force tables use Control(9) as their count, while the input section lists
        ' Control(14) nail types.
        For j = 0 To Control(9) - 1

            l = AddLine(1, l)
            l = l + 1
            row = dsTemp.Tables(dbName2).NewRow()
            row.Item(0) = Format(l, "0000")
            row.Item(4) = "第"
            row.Item(5) = j + 1
            row.Item(6) = "根土钉加固力"
            dsTemp.Tables(dbName2).Rows.Add(row)

            l = AddLine(1, l)
            l = l + 1
            row = dsTemp.Tables(dbName2).NewRow()
            row.Item(0) = Format(l, "0000")
            row.Item(2) = "点号"
            row.Item(4) = "X 坐标"
            row.Item(6) = "Y 坐标"
            row.Item(8) = "加固能力"
            dsTemp.Tables(dbName2).Rows.Add(row)


            l = l + 1
            row = dsTemp.Tables(dbName2).NewRow()
            row.Item(0) = Format(l, "0000")
            row.Item(4) = Units(0)
            row.Item(6) = Units(0)
            row.Item(8) = Units(5)
            dsTemp.Tables(dbName2).Rows.Add(row)


            ' Nails likewise print a fixed 30 points each from NailForce.
            For i = 0 To 29
                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(2) = i + 1
                row.Item(4) = Format(NailForce(j, i, 0), "#0.0#")
                row.Item(6) = Format(NailForce(j, i, 1), "#0.0#")
                row.Item(8) = Format(NailForce(j, i, 2), "#0.0#")
                dsTemp.Tables(dbName2).Rows.Add(row)
            Next i

        Next j

        ' Control(20) picks the failure-surface type: 1 circular, 5 irregular arc, 2 polygonal, 3
        ' user-defined, 4 sliding along geogrid and 18 log-spiral. Each case prints its heading
        ' and search data and sets m. Any other value prints no heading here.
        Select Case Control(20)
            Case 1
                '圆弧形破坏面

                l = AddLine(1, l)
                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(2) = "圆弧形破坏面"
                dsTemp.Tables(dbName2).Rows.Add(row)

                l = AddLine(1, l)
                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(4) = "分析方法"
                ' AnalysisMethod sits between the two label cells, so the row reads label, method
                ' name, suffix.
                row.Item(5) = AnalysisMethod
                row.Item(6) = "法"
                dsTemp.Tables(dbName2).Rows.Add(row)

                l = AddLine(1, l)
                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(2) = "搜索起点从"
                ' The search range runs from Circular(0) to Circular(1), and each bound is
                ' followed by the length unit.
                row.Item(3) = Format(Circular(0), "#0.0#")
                row.Item(4) = Units(0)
                row.Item(5) = "到"
                row.Item(6) = Format(Circular(1), "#0.0#")
                row.Item(7) = Units(0)
                dsTemp.Tables(dbName2).Rows.Add(row)

                l = AddLine(1, l)
                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(3) = "一共计算了"
                ' Format "#0" rounds the surface count to a whole number, so 150.4 prints "150".
                row.Item(4) = Format(Circular(4), "#0")
                row.Item(5) = "个破坏面，"

                '如果计算法为NCMA
                If NRisk = 2 Then
                    ' In risk mode the count and the closing text are replaced by column titles
                    ' for the statistics row written after the Select.
                    row.Item(4) = "平均值破坏"
                    row.Item(5) = "最低值破坏"
                    row.Item(6) = "最高值破坏"
                    row.Item(7) = "破坏百分比"
                Else
                    row.Item(6) = "以下是六個最"
                    row.Item(7) = "危险的破坏面"
                    ' m = 6 makes the listing loop after the Select print the six most critical
                    ' surfaces, SURFC pages 0 to 5.
                    m = 6
                End If
                dsTemp.Tables(dbName2).Rows.Add(row)
                l = AddLine(1, l)
                l = l + 1

            ' Case 5 repeats case 1's rows under the irregular-surface heading, and takes its
            ' search range and count from the same Circular entries.
            Case 5
                '用不規則弧形破壞線去搜尋危險破壞面
                l = AddLine(1, l)
                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(2) = "不规则破坏面"
                dsTemp.Tables(dbName2).Rows.Add(row)

                l = AddLine(1, l)
                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(4) = "分析方法"
                row.Item(5) = AnalysisMethod
                row.Item(6) = "法"
                dsTemp.Tables(dbName2).Rows.Add(row)

                l = AddLine(1, l)
                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(2) = "搜索起点从"
                row.Item(3) = Format(Circular(0), "#0.0#")
                row.Item(4) = Units(0)
                row.Item(5) = "到"
                row.Item(6) = Format(Circular(1), "#0.0#")
                row.Item(7) = Units(0)
                dsTemp.Tables(dbName2).Rows.Add(row)

                l = AddLine(1, l)
                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(3) = "一共计算了"
                row.Item(4) = Format(Circular(4), "#0")
                row.Item(5) = "个破坏面，"

                '如果计算法为NCMA
                If NRisk = 2 Then
                    row.Item(4) = "平均值破坏"
                    row.Item(5) = "最低值破坏"
                    row.Item(6) = "最高值破坏"
                    row.Item(7) = "破坏百分比"
                Else
                    row.Item(6) = "以下是六個最"
                    row.Item(7) = "危险的破坏面"
                    m = 6
                End If
                dsTemp.Tables(dbName2).Rows.Add(row)
                l = AddLine(1, l)
                l = l + 1

            ' The polygonal case puts the method in column 3 instead of 5, and describes the
            ' search by Control2(5) boxes instead of a range.
            Case 2
                '多边形破化面


                l = AddLine(1, l)
                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(2) = "多边形破坏面"
                dsTemp.Tables(dbName2).Rows.Add(row)

                l = AddLine(1, l)
                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(2) = "分析方法"
                row.Item(3) = AnalysisMethod


                ' Column 4 stays empty between the method name and the box-count text.
                row.Item(5) = "搜索由"
                row.Item(6) = Format(Control2(5), "#0")
                row.Item(7) = "个盒子来定义"

                dsTemp.Tables(dbName2).Rows.Add(row)
                l = AddLine(1, l)
                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(2) = "盒子号"

                row.Item(3) = "X-左边"
                row.Item(4) = "Y-左边"
                row.Item(5) = "X-右边"
                row.Item(6) = "Y-右边"
                row.Item(7) = "盒子高度"
                dsTemp.Tables(dbName2).Rows.Add(row)

                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")

                row.Item(3) = Units(0)
                row.Item(4) = Units(0)
                row.Item(5) = Units(0)
                row.Item(6) = Units(0)
                row.Item(7) = Units(0)
                dsTemp.Tables(dbName2).Rows.Add(row)

                ' One row per search box, so BlockInfo needs Control2(5) rows of five values.
                For i = 0 To Control2(5) - 1
                    l = l + 1
                    row = dsTemp.Tables(dbName2).NewRow()
                    row.Item(0) = Format(l, "0000")
                    row.Item(2) = i + 1
                    ' BlockInfo columns 0 to 4 fill report columns 3 to 7, in the order of the box
                    ' header above.
                    For j = 0 To 4
                        row.Item(j + 3) = BlockInfo(i, j)
                    Next
                    dsTemp.Tables(dbName2).Rows.Add(row)
                Next
                l = AddLine(1, l)
                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(3) = "一共计算了"
                ' The polygonal search takes its total from Control(16), not Circular(4).
                row.Item(4) = Format(Control(16), "#0")
                row.Item(5) = "个破坏面，"

                '如果计算法为NCMA
                If NRisk = 2 Then
                    row.Item(4) = "平均值破坏"
                    row.Item(5) = "最低值破坏"
                    row.Item(6) = "最高值破坏"
                    row.Item(7) = "破坏百分比"
                Else
                    row.Item(6) = "以下是六個最"
                    row.Item(7) = "危险的破坏面"
                    m = 6
                End If
                dsTemp.Tables(dbName2).Rows.Add(row)
                l = AddLine(1, l)
                l = l + 1

            ' The user-defined case prints only a heading. It has no count row and no trailing
            ' increment, and it sets m = 1.
            Case 3
                'User defined

                l = AddLine(1, l)
                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(1) = "用户定义的"
                row.Item(2) = "破坏面"
                dsTemp.Tables(dbName2).Rows.Add(row)

                m = 1

            Case 4
                '沿土工格栅表面滑动
                l = AddLine(1, l)
                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(2) = "沿土工织物表面"
                row.Item(3) = "滑动分析"
                dsTemp.Tables(dbName2).Rows.Add(row)
                l = AddLine(1, l)
                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(3) = "一共计算了"
                ' Sliding along geogrid counts 66 trial surfaces per layer, so 4 layers report
                ' 264.
                row.Item(4) = Format(Control(3) * 66, "#0")
                row.Item(5) = "个破坏面，"

                '如果计算法为NCMA
                If NRisk = 2 Then
                    row.Item(4) = "平均值破坏"
                    row.Item(5) = "最低值破坏"
                    row.Item(6) = "最高值破坏"
                    row.Item(7) = "破坏百分比"
                Else
                    row.Item(6) = "以下是六個最"
                    row.Item(7) = "危险的破坏面"
                    m = 6
                End If
                dsTemp.Tables(dbName2).Rows.Add(row)
                l = AddLine(1, l)
                l = l + 1
            ' The log-spiral case reuses case 1's layout, search range and Circular(4) count.
            Case 18
                'Shape
                l = AddLine(1, l)
                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(2) = "对数螺旋破坏面"
                dsTemp.Tables(dbName2).Rows.Add(row)

                l = AddLine(1, l)
                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(4) = "分析方法"
                row.Item(5) = AnalysisMethod
                row.Item(6) = "法"
                dsTemp.Tables(dbName2).Rows.Add(row)

                l = AddLine(1, l)
                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(2) = "搜索起点从"
                row.Item(3) = Format(Circular(0), "#0.0#")
                row.Item(4) = Units(0)
                row.Item(5) = "到"
                row.Item(6) = Format(Circular(1), "#0.0#")
                row.Item(7) = Units(0)
                dsTemp.Tables(dbName2).Rows.Add(row)

                l = AddLine(1, l)
                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(3) = "一共计算了"
                row.Item(4) = Format(Circular(4), "#0")
                row.Item(5) = "个破坏面，"

                '如果计算法为NCMA
                If NRisk = 2 Then
                    row.Item(4) = "平均值破坏"
                    row.Item(5) = "最低值破坏"
                    row.Item(6) = "最高值破坏"
                    row.Item(7) = "破坏百分比"
                Else
                    row.Item(6) = "以下是六個最"
                    row.Item(7) = "危险的破坏面"
                    m = 6
                End If
                dsTemp.Tables(dbName2).Rows.Add(row)
                l = AddLine(1, l)
                l = l + 1
        End Select

        ' Each case except 3 ends with l = l + 1, so this statistics row takes the number already
        ' reserved there.
        If NRisk = 2 Then
            row = dsTemp.Tables(dbName2).NewRow()

            row.Item(0) = Format(l, "0000")
            ' FSs(0) to FSs(2) sit under the mean, lowest and highest headings, and ProbafFailure
            ' sits under the failure-percentage heading, all with two decimals.
            row.Item(4) = Format(FSs(0), "#0.00")
            row.Item(5) = Format(FSs(1), "#0.00")
            row.Item(6) = Format(FSs(2), "#0.00")
            row.Item(7) = Format(ProbafFailure, "#0.00")
            dsTemp.Tables(dbName2).Rows.Add(row)
            ' In risk mode three surfaces are listed whatever the case set, including the 1 set by
            ' the user-defined case.
            m = 3
        End If
        ' m starts at 0. When Control(20) matches no case and NRisk is not 2, the loop body never
        ' runs and no surface is listed.
        For k = 1 To m
            ' m = 1 arises only from the user-defined case. Its single surface comes from Fsurface
            ' with NTenPoint(0) points and FSs(0), not from SURFC.
            If m = 1 Then
                ' The user-defined surface is listed straight after its heading, with no blank
                ' line between them.
                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(2) = "破坏面由"
                row.Item(3) = NTenPoint(0)
                row.Item(4) = "点定义"
                row.Item(5) = "FS="
                ' k is 1 in this branch, so this prints FSs(0) with one to three decimals.
                row.Item(6) = Format(FSs(k - 1), "#0.0##")
                dsTemp.Tables(dbName2).Rows.Add(row)
                l = AddLine(1, l)


                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(2) = "点号"
                row.Item(4) = "X 坐标"
                row.Item(6) = "Y 坐标"
                dsTemp.Tables(dbName2).Rows.Add(row)

                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(4) = Units(0)
                row.Item(6) = Units(0)
                dsTemp.Tables(dbName2).Rows.Add(row)

                l = AddLine(1, l)
                ' Fsurface needs NTenPoint(0) rows of X and Y, and each one becomes a numbered
                ' point row.
                For i = 0 To NTenPoint(0) - 1
                    l = l + 1
                    row = dsTemp.Tables(dbName2).NewRow()
                    row.Item(0) = Format(l, "0000")
                    row.Item(2) = i + 1
                    row.Item(4) = Format(Fsurface(i, 0), "#0.0#")
                    row.Item(6) = Format(Fsurface(i, 1), "#0.0#")
                    dsTemp.Tables(dbName2).Rows.Add(row)
                Next i

            Else
                ' Each surface from a search is preceded by a blank line and a summary row.
                l = AddLine(1, l)
                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                ' In this summary row the labels sit one column left of the user-defined surface
                ' row's layout, and column 8 adds the horizontal sliding force.
                row.Item(1) = "破坏面由"
                ' The header reports NTenPoint(k - 1) points for surface k, and SURFC's third index
                ' k - 1 lists them below.
                row.Item(2) = NTenPoint(k - 1)
                row.Item(3) = "点定义"
                row.Item(4) = "FS="
                row.Item(5) = Format(FSs(k - 1), "#0.0##")
                row.Item(6) = "水平滑动力"
                row.Item(7) = Units(5)
                ' Format "#" rounds to a whole number and turns 0 into an empty string.
                row.Item(8) = Format(SUMBS(k - 1), "#")
                dsTemp.Tables(dbName2).Rows.Add(row)


                l = AddLine(1, l)
                ' This number is reserved for the centre row of a circular surface. For the other
                ' types no row uses it.
                l = l + 1

                If Control(20) = 1 Then
                    ' For a surface of 11 points, i = 10 (the last point) and j = Int(5.5) = 5, so
                    ' the circle passes through the first, middle and last points.
                    i = NTenPoint(k - 1) - 1
                    ' For 10 points, 10 / 2 gives 5, so the middle point used is the sixth and the
                    ' last is index 9.
                    j = Int(NTenPoint(k - 1) / 2)

                    points_4(0, 0) = SURFC(0, 0, k - 1)
                    points_4(0, 1) = SURFC(0, 1, k - 1)
                    points_4(1, 0) = SURFC(j, 0, k - 1)
                    points_4(1, 1) = SURFC(j, 1, k - 1)


                    points_4(2, 0) = SURFC(i, 0, k - 1)
                    points_4(2, 1) = SURFC(i, 1, k - 1)

                    ' Center_Radius reads and writes the module-level Points_4 and Radius1. They
                    ' must be loaded just before this call and read right after it. points_4 names
                    ' the same array, because VB names ignore case.
                    Center_Radius()
                    ' The centre row takes the number l that was reserved before the If.
                    row = dsTemp.Tables(dbName2).NewRow()
                    row.Item(0) = Format(l, "0000")
                    row.Item(1) = "圆心位址"
                    row.Item(2) = "X 坐标"
                    ' Centre and radius use "#0.0##", so 12 prints "12.0" and 12.3456 prints
                    ' "12.346".
                    row.Item(3) = Format(points_4(3, 0), "#0.0##")
                    row.Item(4) = "Y 坐标"
                    row.Item(5) = Format(points_4(3, 1), "#0.0##")
                    row.Item(6) = "半径"
                    row.Item(7) = Format(Radius1, "#0.0##")
                    dsTemp.Tables(dbName2).Rows.Add(row)

                End If

                l = AddLine(1, l)
                l = l + 1

                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(2) = "点号"
                row.Item(4) = "X 坐标"
                row.Item(6) = "Y 坐标"
                dsTemp.Tables(dbName2).Rows.Add(row)

                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(4) = Units(0)
                row.Item(6) = Units(0)
                dsTemp.Tables(dbName2).Rows.Add(row)

                ' The point rows come from SURFC page k - 1, which needs NTenPoint(k - 1) rows.
                For i = 0 To NTenPoint(k - 1) - 1
                    l = l + 1
                    row = dsTemp.Tables(dbName2).NewRow()
                    row.Item(0) = Format(l, "0000")
                    row.Item(2) = i + 1
                    row.Item(4) = Format(SURFC(i, 0, k - 1), "#0.0#")
                    row.Item(6) = Format(SURFC(i, 1, k - 1), "#0.0#")
                    dsTemp.Tables(dbName2).Rows.Add(row)
                Next i
            End If
            '土工格栅
            If Control(3) > 0 Then
                ' The geogrid results block repeats for each listed surface when there are geogrid
                ' layers.
                l = AddLine(1, l)
                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(2) = "土工织物高度"
                row.Item(4) = "加固力"
                row.Item(6) = "破坏机理"
                dsTemp.Tables(dbName2).Rows.Add(row)


                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                ' Heights use Units(0) and forces use Units(1), not the Units(5) used for the
                ' capacities in the layer tables.
                row.Item(2) = Units(0)
                row.Item(4) = Units(1)
                dsTemp.Tables(dbName2).Rows.Add(row)

                ' A Control(20) of 18 fails this test, so the header and unit rows print with no
                ' layer rows under them.
                If Control(20) < 6 Then
                    For i = 0 To Control(3) - 1

                        l = l + 1
                        row = dsTemp.Tables(dbName2).NewRow()
                        row.Item(0) = Format(l, "0000")

                        ' The height is the Y of the first point of layer i in GridForce.
                        row.Item(2) = Format(GridForce(i, 0, 1), "##0.00")
                        ' GridRein page k - 1 holds the per-layer results for surface k: column 2
                        ' is the force and column 3 the failure code.
                        row.Item(4) = Format(GridRein(k - 1, i, 2), "##0.0")
                        ' Codes 0 to 3 pick the failure label. Any other code leaves strTemp as it
                        ' was, so the previous row's label repeats.
                        If GridRein(k - 1, i, 3) = 0 Then strTemp = "不相交"
                        If GridRein(k - 1, i, 3) = 1 Then strTemp = "后方拔出"
                        If GridRein(k - 1, i, 3) = 2 Then strTemp = "前方拔出"
                        If GridRein(k - 1, i, 3) = 3 Then strTemp = "土工织物强度"
                        row.Item(6) = strTemp
                        dsTemp.Tables(dbName2).Rows.Add(row)

                    Next i
                End If
            End If

            '土钉加固力
            If Control(9) <> 0 Then
                ' Nail results print for each listed surface whenever Control(9) is non-zero.
                l = AddLine(1, l)

                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(2) = "土钉号"
                row.Item(4) = "加固力"
                row.Item(6) = "破坏机理"
                dsTemp.Tables(dbName2).Rows.Add(row)
                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(4) = Units(1)

                dsTemp.Tables(dbName2).Rows.Add(row)
                For i = 0 To Control(9) - 1
                    l = l + 1
                    row = dsTemp.Tables(dbName2).NewRow()
                    row.Item(0) = Format(l, "0000")
                    ' The nail number is stored as a 1-based integer.
                    row.Item(2) = i + 1
                    row.Item(4) = Format(NailRein(k - 1, i, 2), "##0.0")

                    ' The codes mean the same as for geogrid layers, except that code 3 names the
                    ' nail strength.
                    If NailRein(k - 1, i, 3) = 0 Then strTemp = "不相交"
                    If NailRein(k - 1, i, 3) = 1 Then strTemp = "后方拔出"
                    If NailRein(k - 1, i, 3) = 2 Then strTemp = "前方拔出"
                    If NailRein(k - 1, i, 3) = 3 Then strTemp = "土钉强度"

                    ' strTemp is shared with the geogrid block above. A code outside 0 to 3
                    ' therefore repeats the last label set there or by an earlier nail.
                    row.Item(6) = strTemp
                    dsTemp.Tables(dbName2).Rows.Add(row)
                Next i

            End If


        Next k


        '=============
        daTemp.Update(dsTemp, dbName2)
        '=============
    End Sub
    Public Function AddLine(ByVal I As Integer, ByRef lRow As Integer) As Integer
        Dim j As Integer
        Dim row As DataRow
        For j = 0 To I - 1
            lRow = lRow + 1
            row = dsTemp.Tables(dbName2).NewRow()
            ' Only column 0 is filled, so the row prints as an empty line that still carries its
            ' number.
            row.Item(0) = Format(lRow, "0000")
            dsTemp.Tables(dbName2).Rows.Add(row)
        Next
        AddLine = lRow
    End Function

    ''' <summary>
    ''' Uses the same layout as SlopeReportDataBaseFill for the pile-stabilised slope. It adds pile
    ''' lines, pile stiffness, and the upslope and downslope force summary taken from frmAnalysis.
    ''' Only the first critical surface is listed.
    ''' </summary>
    Public Sub SlopeReportDataBaseFill1()
        ' Errors are skipped one statement at a time, as in SlopeReportDataBaseFill.
        On Error Resume Next
        Dim cb0 As New OleDbCommandBuilder(daTemp)

        Dim row As DataRow
        Dim strTemp As String
        Dim strTemp2 As String
        ' k first holds the shoring number from the pile-line loop and later serves as the surface
        ' counter. n is the point count of one water line.
        Dim i, j, k, l, m, n, myLines As Integer

        For i = 0 To dsTemp.Tables(dbName2).Rows.Count - 1
            dsTemp.Tables(dbName2).Rows(i).Delete()
        Next
        'Line number = 0
        l = 0
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(l, "0000")
        row.Item(2) = "用户名"
        row.Item(3) = GetUserName()
        row.Item(4) = "计算方法"
        If Control2(1) = 0 Then
            strTemp2 = "允许应力"
        Else
            strTemp2 = "极限状态"
        End If
        row.Item(5) = strTemp2
        strTemp2 = AnalysisMethod
        row.Item(6) = strTemp2
        dsTemp.Tables(dbName2).Rows.Add(row)
        l = AddLine(1, l)
        ' line number =1
        l = l + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(l, "0000")
        ' A pile-design title line comes before the input heading. From there the layout follows
        ' the plain slope report.
        row.Item(1) = "抗滑桩设计"
        dsTemp.Tables(dbName2).Rows.Add(row)

        l = AddLine(1, l)
        l = l + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(l, "0000")
        row.Item(1) = "输入数据"
        dsTemp.Tables(dbName2).Rows.Add(row)
        l = AddLine(1, l)


        l = l + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(l, "0000")
        row.Item(1) = "破坏面强度"
        row.Item(2) = "0-全折减"
        row.Item(3) = "1-不折减"
        row.Item(4) = "摩擦角折减"
        row.Item(5) = Format(partialF(13), "#0.#")
        row.Item(6) = "粘聚力折减"
        row.Item(7) = Format(partialF(14), "#0.#")
        dsTemp.Tables(dbName2).Rows.Add(row)
        l = AddLine(1, l)

        'soil lines
        l = l + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(l, "0000")
        row.Item(2) = "线段号"
        row.Item(3) = "X-左端"
        row.Item(4) = "Y-左端"
        row.Item(5) = "X-右端"
        row.Item(6) = "Y-右端"
        row.Item(7) = "土体名称"
        dsTemp.Tables(dbName2).Rows.Add(row)

        l = l + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(l, "0000")
        For j = 3 To 6
            row.Item(j) = Units(0)
        Next
        dsTemp.Tables(dbName2).Rows.Add(row)


        For i = 0 To Control(1) - 1
            l = l + 1
            row = dsTemp.Tables(dbName2).NewRow()
            row.Item(0) = Format(l, "0000")
            For j = 3 To 6
                row.Item(j) = Format(LineInfo(i, j - 2), "##0.00")
            Next
            row.Item(2) = Str(i + 1)
            m = CInt(LineInfo(i, 5) - 1)
            row.Item(7) = SoilName(m)
            dsTemp.Tables(dbName2).Rows.Add(row)
        Next
        l = AddLine(1, l)

        'shoring lines
        l = l + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(l, "0000")
        row.Item(2) = "线段号"
        row.Item(3) = "X-左端"
        row.Item(4) = "Y-左端"
        row.Item(5) = "X-右端"
        row.Item(6) = "Y-右端"
        ' The last column names the pile, taken from ShoringName instead of SoilName.
        row.Item(7) = "桩名称"
        dsTemp.Tables(dbName2).Rows.Add(row)

        l = l + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(l, "0000")
        For j = 3 To 6
            row.Item(j) = Units(0)
        Next
        dsTemp.Tables(dbName2).Rows.Add(row)


        ' Only LineInfo rows whose column 0 equals 10 are listed as pile lines, and only the first
        ' Control(11) rows are scanned.
        For i = 0 To Control(11) - 1
            ' Type code 10 in LineInfo column 0 marks a pile line. Other rows in the range add no
            ' row.
            If LineInfo(i, 0) = 10 Then
                ' Column 5 of a pile line is a 1-based index into ShoringName and ShoringProp.
                ' Assigning the Single to the Integer k rounds it to the nearest whole number.
                k = LineInfo(i, 5)
                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                For j = 3 To 6
                    row.Item(j) = Format(LineInfo(i, j - 2), "##0.00")
                Next
                ' The printed number is the LineInfo position, not a count of piles, so a pile in
                ' row 7 prints " 8".
                row.Item(2) = Str(i + 1)
                ' The 1-based shoring number becomes a 0-based index. k keeps its value after the
                ' loop for the stiffness block below.
                m = k - 1
                row.Item(7) = ShoringName(m)
                dsTemp.Tables(dbName2).Rows.Add(row)
            End If
        Next

        '土层参数
        l = AddLine(1, l)
        l = l + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(l, "0000")
        row.Item(1) = "土体参数"
        dsTemp.Tables(dbName2).Rows.Add(row)
        l = AddLine(1, l)

        l = l + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(l, "0000")
        row.Item(1) = "土体名称"
        row.Item(2) = "自然密度"
        row.Item(3) = "饱和密度"
        row.Item(4) = "内聚力"
        row.Item(5) = "摩擦角"
        row.Item(6) = "衡压"
        ' These two headers differ from the plain slope report, which shows the two Cv columns in
        ' these positions.
        row.Item(7) = "水头"
        row.Item(8) = "地下水位"
        dsTemp.Tables(dbName2).Rows.Add(row)


        l = l + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(l, "0000")
        row.Item(2) = Units(8)
        row.Item(3) = Units(8)
        row.Item(4) = Units(2)
        row.Item(5) = "度"
        row.Item(6) = Units(2)
        ' Column 7, the water-head column, gets the length unit Units(0).
        row.Item(7) = Units(0)
        dsTemp.Tables(dbName2).Rows.Add(row)

        ' Seven SoilProp columns, 0 to 6, are printed per soil here. The plain report prints
        ' columns 0 to 4 and then columns 15 and 6.
        For i = 0 To Control(18) - 1
            l = l + 1
            row = dsTemp.Tables(dbName2).NewRow()
            row.Item(0) = Format(l, "0000")
            row.Item(1) = SoilName(i)
            ' SoilProp columns 0 to 6 fill columns 2 to 8. The headers here name the last two as
            ' water head and water level.
            For j = 0 To 6
                row.Item(j + 2) = SoilProp(i, j)
            Next

            dsTemp.Tables(dbName2).Rows.Add(row)
        Next
        l = AddLine(1, l)

        l = l + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(l, "0000")
        row.Item(1) = "剪力桩数据"
        dsTemp.Tables(dbName2).Rows.Add(row)
        l = AddLine(1, l)

        l = l + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(l, "0000")
        row.Item(1) = "桩名"

        ' EI and EA sit in columns 3 and 5, and columns 2 and 4 stay empty.
        row.Item(3) = "EI"

        row.Item(5) = "EA"

        dsTemp.Tables(dbName2).Rows.Add(row)

        l = l + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(l, "0000")

        ' The EI unit joins the force unit and Units(3) with a hyphen.
        row.Item(3) = Units(1) + "-" + Units(3)

        row.Item(5) = Units(1)

        dsTemp.Tables(dbName2).Rows.Add(row)

        ' k still holds the shoring number of the last type-10 line found by the loop above, so
        ' this block shows only that pile's EI and EA. With no such line, k stays 0 and the index
        ' becomes -1; under On Error Resume Next the failing assignments are skipped and the row
        ' is added with those cells empty.
        l = l + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(l, "0000")
        row.Item(1) = ShoringName(k - 1)
        row.Item(3) = ShoringProp(k - 1, 0)
        row.Item(5) = ShoringProp(k - 1, 1)
        dsTemp.Tables(dbName2).Rows.Add(row)



        '土工格栅參數
        If Control(17) > 0 Then
            ' From here to the seismic block, the geogrid, nail, water and load sections follow
            ' SlopeReportDataBaseFill line for line.
            l = AddLine(1, l)
            l = l + 1
            row = dsTemp.Tables(dbName2).NewRow()
            row.Item(0) = Format(l, "0000")
            row.Item(1) = "土工织物参数"
            dsTemp.Tables(dbName2).Rows.Add(row)
            l = AddLine(1, l)


            l = l + 1
            row = dsTemp.Tables(dbName2).NewRow()
            row.Item(0) = Format(l, "0000")
            row.Item(2) = "土工织名称"
            row.Item(3) = "设计强度"
            row.Item(4) = "摩擦力折减"
            row.Item(5) = "内聚力折减"
            row.Item(6) = "前端强度系数"
            row.Item(7) = "面积折减"


            dsTemp.Tables(dbName2).Rows.Add(row)
            l = l + 1
            row = dsTemp.Tables(dbName2).NewRow()
            row.Item(0) = Format(l, "0000")


            row.Item(3) = Units(5)
            dsTemp.Tables(dbName2).Rows.Add(row)
            For i = 0 To Control(17) - 1
                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(2) = GridName(i)
                For j = 0 To 4
                    row.Item(j + 3) = GridProp(i, j)
                Next
                dsTemp.Tables(dbName2).Rows.Add(row)
            Next

        End If


        '土釘參數
        If Control(14) > 0 Then
            l = AddLine(1, l)
            l = l + 1
            row = dsTemp.Tables(dbName2).NewRow()
            row.Item(0) = Format(l, "0000")
            row.Item(1) = "土钉参数"
            dsTemp.Tables(dbName2).Rows.Add(row)

            l = AddLine(1, l)


            l = l + 1
            row = dsTemp.Tables(dbName2).NewRow()
            row.Item(0) = Format(l, "0000")
            row.Item(2) = "土钉名称"
            row.Item(3) = "孔径"
            row.Item(4) = "握裹强度"
            row.Item(5) = "水平间距"
            row.Item(6) = "钢杆力度"
            row.Item(7) = "前端力度"

            dsTemp.Tables(dbName2).Rows.Add(row)
            l = l + 1
            row = dsTemp.Tables(dbName2).NewRow()
            row.Item(0) = Format(l, "0000")
            row.Item(3) = Units(0)
            row.Item(4) = Units(2)
            row.Item(5) = Units(0)
            row.Item(6) = Units(1)
            row.Item(7) = Units(1)
            dsTemp.Tables(dbName2).Rows.Add(row)
            For i = 0 To Control(14) - 1
                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(2) = NailName(i)
                For j = 0 To 4
                    row.Item(j + 3) = NailProp(i, j)
                Next
                dsTemp.Tables(dbName2).Rows.Add(row)
            Next
        End If

        If Control(12) > 0 Then

            l = AddLine(1, l)
            myLines = Control(1)

            l = l + 1
            row = dsTemp.Tables(dbName2).NewRow()
            row.Item(0) = Format(l, "0000")
            row.Item(4) = Control(12)
            row.Item(5) = "条地下水位线"
            dsTemp.Tables(dbName2).Rows.Add(row)

            l = AddLine(1, l)
            l = l + 1
            row = dsTemp.Tables(dbName2).NewRow()
            row.Item(0) = Format(l, "0000")
            row.Item(4) = "水密度为"
            row.Item(5) = WNG(0)
            row.Item(6) = Units(8)

            dsTemp.Tables(dbName2).Rows.Add(row)

            For i = 0 To Control(12) - 1
                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")

                n = NWaterPoints(i)

                row.Item(3) = "第"
                row.Item(4) = i + 1
                row.Item(5) = "地下水位有"
                row.Item(6) = n + 1
                row.Item(7) = "点"
                dsTemp.Tables(dbName2).Rows.Add(row)


                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(4) = "X"
                row.Item(6) = "Y"
                dsTemp.Tables(dbName2).Rows.Add(row)

                For j = 0 To n - 1
                    l = l + 1
                    row = dsTemp.Tables(dbName2).NewRow()
                    row.Item(0) = Format(l, "0000")
                    row.Item(4) = Format(LineInfo(myLines, 1), "#0.00")
                    row.Item(6) = Format(LineInfo(myLines, 2), "#0.00")
                    myLines = myLines + 1
                    dsTemp.Tables(dbName2).Rows.Add(row)
                Next j
                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(4) = Format(LineInfo(myLines - 1, 3), "#0.00")
                row.Item(6) = Format(LineInfo(myLines - 1, 4), "#0.00")
                dsTemp.Tables(dbName2).Rows.Add(row)

            Next i
        End If


        If Control(4) > 0 Then

            l = AddLine(1, l)
            l = l + 1
            row = dsTemp.Tables(dbName2).NewRow()
            row.Item(0) = Format(l, "0000")
            row.Item(4) = Control(4)
            row.Item(5) = "条地面荷载"
            dsTemp.Tables(dbName2).Rows.Add(row)

            l = AddLine(1, l)
            l = l + 1
            row = dsTemp.Tables(dbName2).NewRow()
            row.Item(0) = Format(l, "0000")
            row.Item(3) = "荷载号"

            row.Item(4) = "X-左端"
            row.Item(5) = "X-右端"
            row.Item(6) = "永久荷载"
            row.Item(7) = "活动荷载"


            dsTemp.Tables(dbName2).Rows.Add(row)

            l = l + 1
            row = dsTemp.Tables(dbName2).NewRow()
            row.Item(0) = Format(l, "0000")
            row.Item(4) = Units(0)
            row.Item(5) = Units(0)
            row.Item(6) = Units(4)
            row.Item(7) = Units(4)
            dsTemp.Tables(dbName2).Rows.Add(row)


            ' The load rows use the same LineInfo offset as in the plain report.
            myLines = Control(1) + Control(2) + Control(3)

            For i = 0 To Control(4) - 1
                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(3) = i + 1
                row.Item(4) = LineInfo(myLines, 1)
                row.Item(5) = LineInfo(myLines, 3)
                j = CInt(LineInfo(myLines, 5) - 1)
                row.Item(6) = LoadInfo(j, 1)
                row.Item(7) = LoadInfo(j, 0)
                myLines = myLines + 1
                dsTemp.Tables(dbName2).Rows.Add(row)
            Next i
        End If
        If Control(15) > 0 Then

            '地震加速度
            l = AddLine(1, l)
            l = l + 1
            row = dsTemp.Tables(dbName2).NewRow()
            row.Item(0) = Format(l, "0000")
            row.Item(2) = "地震加速度"
            dsTemp.Tables(dbName2).Rows.Add(row)

            l = l + 1
            row = dsTemp.Tables(dbName2).NewRow()
            row.Item(0) = Format(l, "0000")
            row.Item(4) = "水平峰值"
            row.Item(6) = "垂直峰值"
            dsTemp.Tables(dbName2).Rows.Add(row)

            l = l + 1
            row = dsTemp.Tables(dbName2).NewRow()
            row.Item(0) = Format(l, "0000")
            row.Item(4) = "G"
            row.Item(6) = "G"
            dsTemp.Tables(dbName2).Rows.Add(row)
            l = l + 1
            row = dsTemp.Tables(dbName2).NewRow()
            row.Item(0) = Format(l, "0000")
            row.Item(4) = Format(SeismicInfo(1), "0.0##")
            row.Item(6) = Format(SeismicInfo(0), "0.0##")
            dsTemp.Tables(dbName2).Rows.Add(row)
        End If
        '輸出結果
        l = AddLine(2, l)
        l = l + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(l, "0000")
        row.Item(2) = "计算结果"
        dsTemp.Tables(dbName2).Rows.Add(row)

        l = AddLine(1, l)
        l = l + 1
        For j = 0 To Control(3) - 1
            l = AddLine(1, l)
            l = l + 1
            row = dsTemp.Tables(dbName2).NewRow()
            row.Item(0) = Format(l, "0000")
            row.Item(4) = "第"
            row.Item(5) = j + 1
            row.Item(6) = "层土工织物"
            dsTemp.Tables(dbName2).Rows.Add(row)
            l = AddLine(1, l)
            l = l + 1
            row = dsTemp.Tables(dbName2).NewRow()
            row.Item(0) = Format(l, "0000")
            row.Item(2) = "点号"
            row.Item(4) = "X 坐标"
            row.Item(6) = "Y 坐标"
            row.Item(8) = "加固能力"
            dsTemp.Tables(dbName2).Rows.Add(row)

            l = l + 1
            row = dsTemp.Tables(dbName2).NewRow()
            row.Item(0) = Format(l, "0000")
            row.Item(4) = Units(0)
            row.Item(6) = Units(0)
            row.Item(8) = Units(5)
            dsTemp.Tables(dbName2).Rows.Add(row)

            For i = 0 To 29
                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(2) = i + 1
                row.Item(4) = Format(GridForce(j, i, 0), "#0.0#")
                row.Item(6) = Format(GridForce(j, i, 1), "#0.0#")
                row.Item(8) = Format(GridForce(j, i, 2), "#0.0#")
                dsTemp.Tables(dbName2).Rows.Add(row)
            Next i

        Next j
        l = AddLine(1, l)
        l = l + 1
        For j = 0 To Control(9) - 1

            l = AddLine(1, l)
            l = l + 1
            row = dsTemp.Tables(dbName2).NewRow()
            row.Item(0) = Format(l, "0000")
            row.Item(4) = "第"
            row.Item(5) = j + 1
            row.Item(6) = "根土钉加固力"
            dsTemp.Tables(dbName2).Rows.Add(row)

            l = AddLine(1, l)
            l = l + 1
            row = dsTemp.Tables(dbName2).NewRow()
            row.Item(0) = Format(l, "0000")
            row.Item(2) = "点号"
            row.Item(4) = "X 坐标"
            row.Item(6) = "Y 坐标"
            row.Item(8) = "加固能力"
            dsTemp.Tables(dbName2).Rows.Add(row)


            l = l + 1
            row = dsTemp.Tables(dbName2).NewRow()
            row.Item(0) = Format(l, "0000")
            row.Item(4) = Units(0)
            row.Item(6) = Units(0)
            row.Item(8) = Units(5)
            dsTemp.Tables(dbName2).Rows.Add(row)


            For i = 0 To 29
                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(2) = i + 1
                row.Item(4) = Format(NailForce(j, i, 0), "#0.0#")
                row.Item(6) = Format(NailForce(j, i, 1), "#0.0#")
                row.Item(8) = Format(NailForce(j, i, 2), "#0.0#")
                dsTemp.Tables(dbName2).Rows.Add(row)
            Next i

        Next j

        ' This Select has no case 18 and no risk variant. Cases 1, 5, 2 and 4 always print the
        ' six-surface text and set m = 6, case 3 sets m = 1, and any other Control(20), including
        ' 18, leaves m at 0.
        Select Case Control(20)
            Case 1
                '圆弧形破坏面

                l = AddLine(1, l)
                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(2) = "圆弧形破坏面"
                dsTemp.Tables(dbName2).Rows.Add(row)

                l = AddLine(1, l)
                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(4) = "分析方法"
                row.Item(5) = AnalysisMethod
                row.Item(6) = "法"
                dsTemp.Tables(dbName2).Rows.Add(row)

                l = AddLine(1, l)
                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(2) = "搜索起点从"
                row.Item(3) = Format(Circular(0), "#0.0#")
                row.Item(4) = Units(0)
                row.Item(5) = "到"
                row.Item(6) = Format(Circular(1), "#0.0#")
                row.Item(7) = Units(0)
                dsTemp.Tables(dbName2).Rows.Add(row)

                l = AddLine(1, l)
                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(3) = "一共计算了"
                row.Item(4) = Format(Circular(4), "#0")
                row.Item(5) = "个破坏面，"
                row.Item(6) = "以下是六个最"
                row.Item(7) = "危险的破坏面"
                dsTemp.Tables(dbName2).Rows.Add(row)
                l = AddLine(1, l)
                l = l + 1

                ' m is set after the reserved increment. Below, only whether it equals 1 matters.
                m = 6

            Case 5
                '用不規則弧形破壞線去搜尋危險破壞面
                l = AddLine(1, l)
                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(2) = "不规则破坏面"
                dsTemp.Tables(dbName2).Rows.Add(row)

                l = AddLine(1, l)
                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(4) = "分析方法"
                row.Item(5) = AnalysisMethod
                row.Item(6) = "法"
                dsTemp.Tables(dbName2).Rows.Add(row)

                l = AddLine(1, l)
                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(2) = "搜索起点从"
                row.Item(3) = Format(Circular(0), "#0.0#")
                row.Item(4) = Units(0)
                row.Item(5) = "到"
                row.Item(6) = Format(Circular(1), "#0.0#")
                row.Item(7) = Units(0)
                dsTemp.Tables(dbName2).Rows.Add(row)

                l = AddLine(1, l)
                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(3) = "一共计算了"
                row.Item(4) = Format(Circular(4), "#0")
                row.Item(5) = "个破坏面，"
                row.Item(6) = "以下是六个最"
                row.Item(7) = "危险的破坏面"
                dsTemp.Tables(dbName2).Rows.Add(row)
                l = AddLine(1, l)
                l = l + 1

                m = 6
            Case 2
                '多边形破化面


                l = AddLine(1, l)
                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(2) = "多边形破坏面"
                dsTemp.Tables(dbName2).Rows.Add(row)

                l = AddLine(1, l)
                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(2) = "分析方法"
                row.Item(3) = AnalysisMethod


                row.Item(5) = "搜索由"
                row.Item(6) = Format(Control2(5), "#0")
                row.Item(7) = "个盒子来定义"

                dsTemp.Tables(dbName2).Rows.Add(row)
                l = AddLine(1, l)
                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(2) = "盒子号"

                ' The box headers here put the side before the coordinate, the reverse of the
                ' plain slope report's wording, over the same BlockInfo columns.
                row.Item(3) = "左边-X"
                row.Item(4) = "左边-Y"
                row.Item(5) = "右边-X"
                row.Item(6) = "右边-Y"
                row.Item(7) = "盒子高度"
                dsTemp.Tables(dbName2).Rows.Add(row)

                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")

                row.Item(3) = Units(0)
                row.Item(4) = Units(0)
                row.Item(5) = Units(0)
                row.Item(6) = Units(0)
                row.Item(7) = Units(0)
                dsTemp.Tables(dbName2).Rows.Add(row)

                For i = 0 To Control2(5) - 1
                    l = l + 1
                    row = dsTemp.Tables(dbName2).NewRow()
                    row.Item(0) = Format(l, "0000")
                    row.Item(2) = i + 1
                    For j = 0 To 4
                        row.Item(j + 3) = BlockInfo(i, j)
                    Next
                    dsTemp.Tables(dbName2).Rows.Add(row)
                Next
                l = AddLine(1, l)
                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(3) = "一共计算了"
                row.Item(4) = Format(Control(16), "#0")
                row.Item(5) = "个破坏面，"
                row.Item(6) = "以下是六个最"
                row.Item(7) = "危险的破坏面"


                dsTemp.Tables(dbName2).Rows.Add(row)
                l = AddLine(1, l)
                l = l + 1
                m = 6

            Case 3
                'User defined

                l = AddLine(1, l)
                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(1) = "用户定义的"
                row.Item(2) = "破坏面"
                dsTemp.Tables(dbName2).Rows.Add(row)

                m = 1

            Case 4
                '沿土工格栅表面滑动
                l = AddLine(1, l)
                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(2) = "沿土工织物表面"
                row.Item(3) = "滑动分析"
                dsTemp.Tables(dbName2).Rows.Add(row)
                l = AddLine(1, l)
                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(3) = "一共计算了"
                row.Item(4) = Format(Control(3) * 66, "#0")
                row.Item(5) = "个破坏面，"
                row.Item(6) = "以下是六个最"
                row.Item(7) = "危险的破坏面"

                dsTemp.Tables(dbName2).Rows.Add(row)
                l = AddLine(1, l)
                l = l + 1
                m = 6
        End Select

        ' The loop runs once, for surface 1, whatever m was set to.
        For k = 1 To 1
            ' Any m other than 1, including 0 from an unmatched Control(20), takes the
            ' search-surface branch for surface 1.
            If m = 1 Then
                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(2) = "破坏面由"
                row.Item(3) = NTenPoint(0)
                row.Item(4) = "点定义"
                row.Item(5) = "FS="
                row.Item(6) = Format(FSs(k - 1), "#0.0##")
                dsTemp.Tables(dbName2).Rows.Add(row)
                l = AddLine(1, l)


                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(2) = "点号"
                row.Item(4) = "X 坐标"
                row.Item(6) = "Y 坐标"
                dsTemp.Tables(dbName2).Rows.Add(row)

                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(4) = Units(0)
                row.Item(6) = Units(0)
                dsTemp.Tables(dbName2).Rows.Add(row)

                l = AddLine(1, l)
                ' As in the plain report, NTenPoint(0) rows of Fsurface are listed.
                For i = 0 To NTenPoint(0) - 1
                    l = l + 1
                    row = dsTemp.Tables(dbName2).NewRow()
                    row.Item(0) = Format(l, "0000")
                    row.Item(2) = i + 1
                    row.Item(4) = Format(Fsurface(i, 0), "#0.0#")
                    row.Item(6) = Format(Fsurface(i, 1), "#0.0#")
                    dsTemp.Tables(dbName2).Rows.Add(row)
                Next i


            Else
                l = AddLine(1, l)
                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(1) = "破坏面由"
                row.Item(2) = NTenPoint(k - 1)
                row.Item(3) = "点定义"
                row.Item(4) = "FS="
                row.Item(5) = Format(FSs(k - 1), "#0.0##")
                row.Item(6) = "水平滑动力"
                row.Item(7) = Units(5)
                row.Item(8) = Format(SUMBS(k - 1), "#")
                dsTemp.Tables(dbName2).Rows.Add(row)
                l = AddLine(1, l)


                ' Reserves the number for the centre row, as in the plain report.
                l = l + 1
                If Control(20) = 1 Then
                    i = NTenPoint(k - 1) - 1
                    j = Int(NTenPoint(k - 1) / 2)
                    points_4(0, 0) = SURFC(0, 0, k - 1)
                    points_4(0, 1) = SURFC(0, 1, k - 1)
                    points_4(1, 0) = SURFC(j, 0, k - 1)
                    points_4(1, 1) = SURFC(j, 1, k - 1)


                    points_4(2, 0) = SURFC(i, 0, k - 1)
                    points_4(2, 1) = SURFC(i, 1, k - 1)

                    ' Shares Points_4 and Radius1 with the plain report. The values printed below
                    ' belong to surface 1.
                    Center_Radius()
                    row = dsTemp.Tables(dbName2).NewRow()
                    row.Item(0) = Format(l, "0000")
                    row.Item(1) = "圆心位址"
                    row.Item(2) = "X 坐标"
                    row.Item(3) = Format(points_4(3, 0), "#0.0##")
                    row.Item(4) = "Y 坐标"
                    row.Item(5) = Format(points_4(3, 1), "#0.0##")
                    row.Item(6) = "半径"
                    row.Item(7) = Format(Radius1, "#0.0##")
                    dsTemp.Tables(dbName2).Rows.Add(row)

                End If

                l = AddLine(1, l)
                l = l + 1

                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(2) = "点号"
                row.Item(4) = "X 坐标"
                row.Item(6) = "Y 坐标"
                dsTemp.Tables(dbName2).Rows.Add(row)

                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(4) = Units(0)
                row.Item(6) = Units(0)
                dsTemp.Tables(dbName2).Rows.Add(row)

                For i = 0 To NTenPoint(k - 1) - 1
                    l = l + 1
                    row = dsTemp.Tables(dbName2).NewRow()
                    row.Item(0) = Format(l, "0000")
                    row.Item(2) = i + 1
                    row.Item(4) = Format(SURFC(i, 0, k - 1), "#0.0#")
                    row.Item(6) = Format(SURFC(i, 1, k - 1), "#0.0#")
                    dsTemp.Tables(dbName2).Rows.Add(row)
                Next i
            End If
            '土工格栅
            If Control(3) > 0 Then
                l = AddLine(1, l)
                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(2) = "土工织物高度"
                row.Item(4) = "加固力"
                row.Item(6) = "破坏机理"
                dsTemp.Tables(dbName2).Rows.Add(row)


                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(2) = Units(0)
                row.Item(4) = Units(1)
                dsTemp.Tables(dbName2).Rows.Add(row)

                If Control(20) < 6 Then
                    For i = 0 To Control(3) - 1

                        l = l + 1
                        row = dsTemp.Tables(dbName2).NewRow()
                        row.Item(0) = Format(l, "0000")

                        row.Item(2) = Format(GridForce(i, 0, 1), "##0.00")
                        row.Item(4) = Format(GridRein(k - 1, i, 2), "##0.0")
                        If GridRein(k - 1, i, 3) = 0 Then strTemp = "不相交"
                        If GridRein(k - 1, i, 3) = 1 Then strTemp = "后方拔出"
                        If GridRein(k - 1, i, 3) = 2 Then strTemp = "前方拔出"
                        If GridRein(k - 1, i, 3) = 3 Then strTemp = "土工织物强度"
                        row.Item(6) = strTemp
                        dsTemp.Tables(dbName2).Rows.Add(row)

                    Next i
                End If
            End If

            '土钉加固力
            If Control(9) <> 0 Then
                l = AddLine(1, l)

                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(2) = "土钉号"
                row.Item(4) = "加固力"
                row.Item(6) = "破坏机理"
                dsTemp.Tables(dbName2).Rows.Add(row)
                l = l + 1
                row = dsTemp.Tables(dbName2).NewRow()
                row.Item(0) = Format(l, "0000")
                row.Item(4) = Units(1)

                dsTemp.Tables(dbName2).Rows.Add(row)
                For i = 0 To Control(9) - 1
                    l = l + 1
                    row = dsTemp.Tables(dbName2).NewRow()
                    row.Item(0) = Format(l, "0000")
                    row.Item(2) = i + 1
                    row.Item(4) = Format(NailRein(k - 1, i, 2), "##0.0")

                    If NailRein(k - 1, i, 3) = 0 Then strTemp = "不相交"
                    If NailRein(k - 1, i, 3) = 1 Then strTemp = "后方拔出"
                    If NailRein(k - 1, i, 3) = 2 Then strTemp = "前方拔出"
                    If NailRein(k - 1, i, 3) = 3 Then strTemp = "土钉强度"

                    row.Item(6) = strTemp
                    dsTemp.Tables(dbName2).Rows.Add(row)
                Next i

            End If


        Next k


        '=============
        l = AddLine(1, l)
        ' The closing force summary comes after the single surface block and before the final
        ' Update.
        l = l + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(l, "0000")
        ' ICase = 1 selects the label that includes downslope support.
        If ICase = 1 Then
            row.Item(1) = "考虑下坡支持"
        Else
            row.Item(1) = "不考虑下坡支持"
        End If
        ' Column 3 labels the expected upslope factor of safety and column 5 the minimum downslope
        ' one. Their values come in the next row.
        row.Item(3) = "FS上坡期望值"
        row.Item(5) = "FS下坡最小值"
        dsTemp.Tables(dbName2).Rows.Add(row)
        l = l + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(l, "0000")

        ' These cells copy the strings shown on frmAnalysis, so the report matches the screen,
        ' formatting included.
        row.Item(3) = frmAnalysis.TextBox6.Text
        row.Item(5) = frmAnalysis.TextBox7.Text
        dsTemp.Tables(dbName2).Rows.Add(row)
        l = AddLine(1, l)
        l = l + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(l, "0000")
        ' An English header row sits above the Chinese one, so each force column has two heading
        ' lines.
        row.Item(1) = "Downslope"
        row.Item(2) = "Downslope"
        row.Item(3) = "Upslope"
        row.Item(4) = "Upslope"
        row.Item(5) = "Force on"

        row.Item(6) = "Upslope"
        row.Item(7) = "Upslope"
        row.Item(8) = "Upslope"
        dsTemp.Tables(dbName2).Rows.Add(row)
        l = l + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(l, "0000")
        row.Item(1) = "下坡滑动力"
        row.Item(2) = "下坡抗滑力"
        row.Item(3) = "上坡滑动力"
        row.Item(4) = "上坡抗滑力"
        row.Item(5) = "作用在桩上的力"
        row.Item(6) = "下坡支持力"
        row.Item(7) = "上坡抗滑力"
        row.Item(8) = "FS上坡"
        dsTemp.Tables(dbName2).Rows.Add(row)
        l = l + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(l, "0000")
        ' Units(5) labels the seven force columns. Column 8 holds a factor of safety and gets no
        ' unit.
        row.Item(1) = Units(5)
        row.Item(2) = Units(5)
        row.Item(3) = Units(5)
        row.Item(4) = Units(5)
        row.Item(5) = Units(5)
        row.Item(6) = Units(5)
        row.Item(7) = Units(5)
        dsTemp.Tables(dbName2).Rows.Add(row)
        l = l + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(l, "0000")
        ' The eight values are read from frmAnalysis labels in a fixed order, 20 to 23 and then 27
        ' down to 24, matching the headers above. Column 5, the force on the pile, takes Label27,
        ' and column 8, the upslope FS, takes Label24.
        row.Item(1) = frmAnalysis.Label20.Text
        row.Item(2) = frmAnalysis.Label21.Text
        row.Item(3) = frmAnalysis.Label22.Text
        row.Item(4) = frmAnalysis.Label23.Text
        row.Item(5) = frmAnalysis.Label27.Text
        row.Item(6) = frmAnalysis.Label26.Text
        row.Item(7) = frmAnalysis.Label25.Text
        row.Item(8) = frmAnalysis.Label24.Text
        dsTemp.Tables(dbName2).Rows.Add(row)
        '=============
        daTemp.Update(dsTemp, dbName2)
        '=============
    End Sub

    ''' <summary>
    ''' Shoring design report. It writes one project row with wall geometry, bracing type,
    ''' earth-pressure mode, LRFD values and stability results. Front soils then go to the soil
    ''' table, back soils to the wall table, and bracing to the geogrid table, with nails as well
    ''' for BracingType 1.
    ''' </summary>
    Public Sub ShoringReportGenerator()
        ' Each failing statement is skipped, so a missing value leaves a blank cell and the later
        ' tables are still rewritten.
        On Error Resume Next
        ' Binds the project adapter. The soil, wall, nail and geogrid builders are created just
        ' before their own blocks.
        Dim cb1 As New OleDbCommandBuilder(daProjectInfo)
        Dim cb21, cb22, cb3, cb4 As OleDbCommandBuilder
        Dim i, j As Integer
        Dim row As DataRow
        Dim strTemp As String
        '刪除表格中原有資料
        For i = 0 To dsProjectInfo.Tables(dbName2).Rows.Count - 1
            dsProjectInfo.Tables(dbName2).Rows(i).Delete()
        Next
        '填入表格
        row = dsProjectInfo.Tables(dbName2).NewRow()
        row.Item(0) = JobID(0)
        row.Item(1) = JobID(1)
        ' Units(1) goes in without parentheses here, unlike the MSE reports.
        row.Item(2) = Units(1)
        '估計尺寸為公尺還是呎吋
        If Units(0) = "M" Then Units(0) = "m"
        ' The test above changes the shared Units(0) entry itself, not just this cell, so anything
        ' that reads Units(0) later sees "m".
        row.Item(3) = Units(0)
        ' Column 4 is the ratio of WallLine columns 11 and 10 to one decimal, e.g. 12 / 4 gives
        ' "3.0".
        row.Item(4) = Format(WallLine(0, 11) / WallLine(0, 10), "0.0")
        ' Row 0 of WallLine, columns 11 to 16, fills report columns 5 to 10, e.g. i = 1 copies
        ' column 11 into column 5.
        For i = 1 To 6
            row.Item(4 + i) = WallLine(0, i + 10)
        Next
        row.Item(11) = Dredge
        ' The tieback label applies if either test holds. The NBracing = 0 test below overrides
        ' both labels.
        If BracingType > 0 Or WallLine(0, 8) = 1 Then
            strTemp = "背拉式"
        Else
            strTemp = "墙前支撑"
        End If
        If NBracing = 0 Then
            strTemp = "悬臂式"
        End If
        row.Item(12) = strTemp
        ' Column 13 copies the text shown in Shore.Label7.
        row.Item(13) = Shore.Label7.Text
        ' An NPressure outside 0 to 3 matches no case. strTemp then still holds the bracing label
        ' chosen above, and that label lands in column 14.
        Select Case NPressure
            Case 0 '主動土壓
                strTemp = "主动土压力"
            Case 1 '靜止土壓
                strTemp = "静止土压力"
            Case 2 '程式定義土壓
                strTemp = "程序定义土压力"
            Case 3 '使用者自行定義
                strTemp = "用户定义土压力"

        End Select
        row.Item(14) = strTemp

        For i = 0 To 14

            ' Columns 15 to 29 take column 8 of rows 4 to 18 of the LRFD table. That table needs
            ' at least 19 rows, or the failing copies are skipped and those cells stay empty.
            row.Item(15 + i) = dsLRFD.Tables(dbName).Rows(4 + i).Item(8)
        Next

        '有關安定分析的部分
        row.Item(30) = Format(Embedment, "#.0")
        ' "#.00" prints no digit before the point for values below 1, so 0.85 gives ".85" and 1.5
        ' gives "1.50". Embedment's "#.0" above works the same way.
        row.Item(31) = Format(FSembm, "#.00")
        row.Item(32) = Format(FSembx, "#.00")
        row.Item(33) = Format(FShv, "#.00")

        ' A zero FSpip prints as N/A instead of the ".00" the format would give.
        If FSpip = 0 Then
            row.Item(34) = "N/A"
        Else
            row.Item(34) = Format(FSpip, "#.00")
        End If

        ' "Scientific" prints a mantissa and exponent, e.g. 0.00123 becomes "1.23E-03".
        row.Item(35) = Format(MaxD, "Scientific")
        ' The maximum results are MaxD in scientific form and then MaxM, MaxF and MaxB to one
        ' decimal. The Min group below uses the same formats.
        row.Item(36) = Format(MaxM, "0.0")
        row.Item(37) = Format(MaxF, "0.0")
        row.Item(38) = Format(MaxB, "0.0")
        row.Item(39) = Format(MinD, "Scientific")
        row.Item(40) = Format(MinM, "0.0")
        row.Item(41) = Format(MinF, "0.0")
        row.Item(42) = Format(MinB, "0.0")
        row.Item(43) = Format(SettleMax, "Scientific")

        ' Three values are joined with slashes, each rounded to a whole number, e.g. 12, 8 and 6
        ' give "12/8/6".
        row.Item(44) = Format(WallLine(0, 7), "0") & "/" & Format(DeadManL, "0") & "/" & Format(DeadManL1, "0")

        dsProjectInfo.Tables(dbName2).Rows.Add(row)
        ' The project row is saved before the soil tables are touched.
        daProjectInfo.Update(dsProjectInfo, dbName2)
        ' cb21 first serves the soil adapter. The BracingType 1 branch later reuses the variable
        ' for the geogrid adapter.
        cb21 = New OleDbCommandBuilder(daSoilInfo)
        '刪除表格中原有資料
        For i = 0 To dsSoilInfo.Tables(dbName2).Rows.Count - 1
            dsSoilInfo.Tables(dbName2).Rows(i).Delete()
        Next
        '填入表格


        For i = 0 To NFrontline - 1
            ' One soil-table row per front soil, NFrontline in all, named from FrontName.
            row = dsSoilInfo.Tables(dbName2).NewRow()
            row.Item(0) = FrontName(i)
            For j = 1 To 5
                ' FrontSoil columns 1 to 5 are copied as Str text into columns 1 to 5.
                row.Item(j) = Str(FrontSoil(i, j))
            Next
            ' 57.296 is about 180/π, so this converts radians to degrees: 0.5236 gives about 30.0.
            row.Item(6) = Str((FrontSoil(i, 9)) * 57.296)
            ' FrontSoil column 2 is a 1-based soil number, used here to look up SoilProp column
            ' 12.
            row.Item(7) = Str(SoilProp(FrontSoil(i, 2) - 1, 12))
            dsSoilInfo.Tables(dbName2).Rows.Add(row)
        Next
        daSoilInfo.Update(dsSoilInfo, dbName2)
        ' Back soils go to the wall table, the same table that ReportGenerator1 fills with
        ' connection data.
        cb22 = New OleDbCommandBuilder(daWallInfo)
        '刪除表格中原有資料
        For i = 0 To dsWallInfo.Tables(dbName2).Rows.Count - 1
            dsWallInfo.Tables(dbName2).Rows(i).Delete()
        Next
        '填入表格


        For i = 0 To NBackline - 1
            row = dsWallInfo.Tables(dbName2).NewRow()
            row.Item(0) = BackName(i)
            For j = 1 To 5
                row.Item(j) = Str(BackSoil(i, j))
            Next
            ' Back soils get the same radians-to-degrees conversion, but no column 7.
            row.Item(6) = Str((BackSoil(i, 9)) * 57.296)
            dsWallInfo.Tables(dbName2).Rows.Add(row)

        Next
        daWallInfo.Update(dsWallInfo, dbName2)


        ' BracingType 1 rewrites both the nail table and the bracing rows. Any other value
        ' rewrites only the bracing rows, and those carry an extra column 12.
        Select Case BracingType
            Case 1
                ' The nail table is rewritten only in this branch. For other bracing types it
                ' keeps its previous rows.
                cb3 = New OleDbCommandBuilder(daNailInfo)
                '刪除表格中原有資料
                For i = 0 To dsNailInfo.Tables(dbName2).Rows.Count - 1
                    dsNailInfo.Tables(dbName2).Rows(i).Delete()
                Next
                '填入表格


                For i = 0 To Control(14) - 1
                    ' Control(14) nail rows, each with seven NailProp values as Str text.
                    row = dsNailInfo.Tables(dbName2).NewRow()
                    row.Item(0) = NailName(i)
                    For j = 0 To 6

                        ' NailProp columns 0 to 6 fill columns 1 to 7.
                        row.Item(j + 1) = Str(NailProp(i, j))

                    Next
                    dsNailInfo.Tables(dbName2).Rows.Add(row)


                Next
                daNailInfo.Update(dsNailInfo, dbName2)

                cb21 = New OleDbCommandBuilder(daGeogridInfo)
                '刪除表格中原有資料
                For i = 0 To dsGeogridInfo.Tables(dbName2).Rows.Count - 1
                    dsGeogridInfo.Tables(dbName2).Rows(i).Delete()
                Next
                '填入表格

                For i = 0 To NBracing - 1
                    ' Bracing needs NBracing rows of at least 11 values.
                    row = dsGeogridInfo.Tables(dbName2).NewRow()
                    ' Rows are numbered with Str, which puts a leading space before non-negative
                    ' numbers, e.g. " 1". Bracing columns 0 to 10 go into report columns 1 to 11.
                    row.Item(0) = Str(i + 1)
                    For j = 0 To 10

                        ' Str always writes a period as the decimal separator, so 2.5 is stored as
                        ' " 2.5" whatever the system's settings.
                        row.Item(j + 1) = Str(Bracing(i, j))

                    Next
                    dsGeogridInfo.Tables(dbName2).Rows.Add(row)
                Next
                daGeogridInfo.Update(dsGeogridInfo, dbName2)
            ' Every BracingType other than 1, including 0, lands here.
            Case Else
                cb4 = New OleDbCommandBuilder(daGeogridInfo)
                '刪除表格中原有資料
                For i = 0 To dsGeogridInfo.Tables(dbName2).Rows.Count - 1
                    dsGeogridInfo.Tables(dbName2).Rows(i).Delete()
                Next
                '填入表格

                For i = 0 To NBracing - 1
                    row = dsGeogridInfo.Tables(dbName2).NewRow()
                    row.Item(0) = Str(i + 1)
                    For j = 0 To 10

                        row.Item(j + 1) = Str(Bracing(i, j))

                    Next
                    ' Column 12 is ShoringTemp(5) scaled by WallLine(0, 12), written as Str text.
                    row.Item(12) = Str(ShoringTemp(5) * WallLine(0, 12))

                    dsGeogridInfo.Tables(dbName2).Rows.Add(row)

                Next
                daGeogridInfo.Update(dsGeogridInfo, dbName2)
        End Select


    End Sub

    ''' <summary>
    ''' Fixed-layout facing report. Every value is the text currently shown on frmNailFacing,
    ''' written in rows numbered like the slope report, and nothing is recomputed here.
    ''' </summary>
    Public Sub SoilNailFacingReport()
        ' Errors are skipped statement by statement, so a control read that fails leaves its cell
        ' empty.
        On Error Resume Next
        ' Binds the temp adapter, which this report shares with the slope and MSE reports, before
        ' any of its rows change.
        Dim cb0 As New OleDbCommandBuilder(daTemp)
        Dim row As DataRow
        ' I1 is only the delete-loop index. I3 is the running line number passed to AddLine.
        Dim I1, I3 As Integer
        '刪除表格中原有資料
        For I1 = 0 To dsTemp.Tables(dbName2).Rows.Count - 1
            dsTemp.Tables(dbName2).Rows(I1).Delete()
        Next

        I3 = 0
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(I3, "0000")
        ' The report opens with a units block of five rows. Each pairs a label in column 1 with
        ' the unit text shown on frmNailFacing in column 3.
        row.Item(1) = "Units："
        dsTemp.Tables(dbName2).Rows.Add(row)
        I3 = I3 + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(I3, "0000")
        row.Item(1) = "長度"
        row.Item(3) = frmNailFacing.Label47.Text
        dsTemp.Tables(dbName2).Rows.Add(row)
        I3 = I3 + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(I3, "0000")
        row.Item(1) = "力"
        row.Item(3) = frmNailFacing.Label49.Text
        dsTemp.Tables(dbName2).Rows.Add(row)
        I3 = I3 + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(I3, "0000")
        row.Item(1) = "鋼材強度"
        row.Item(3) = frmNailFacing.Label55.Text
        dsTemp.Tables(dbName2).Rows.Add(row)
        I3 = I3 + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(I3, "0000")
        row.Item(1) = "混凝土強度"
        row.Item(3) = frmNailFacing.Label57.Text
        dsTemp.Tables(dbName2).Rows.Add(row)
        I3 = I3 + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(I3, "0000")
        row.Item(1) = "地錨間距"
        row.Item(3) = frmNailFacing.Label45.Text
        dsTemp.Tables(dbName2).Rows.Add(row)

        I3 = AddLine(1, I3)
        I3 = I3 + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(I3, "0000")
        row.Item(1) = "輸入數據"
        dsTemp.Tables(dbName2).Rows.Add(row)

        I3 = AddLine(1, I3)

        I3 = I3 + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(I3, "0000")
        row.Item(1) = "地震"
        ' The seismic flag comes straight from the check box and is printed as lower-case on or
        ' off.
        If frmNailFacing.CheckBox1.Checked = True Then
            row.Item(2) = "on"
        Else
            row.Item(2) = "off"
        End If
        dsTemp.Tables(dbName2).Rows.Add(row)

        I3 = AddLine(1, I3)


        I3 = I3 + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(I3, "0000")
        row.Item(1) = "地錨"

        dsTemp.Tables(dbName2).Rows.Add(row)
        I3 = I3 + 1

        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(I3, "0000")
        row.Item(1) = "地錨"
        ' SelectedItem is the entry chosen in the list, and it is Nothing when no entry is
        ' selected.
        row.Item(2) = frmNailFacing.ComboBox1.SelectedItem
        row.Item(3) = "水平間距 "
        ' The spacings and anchor force are copied from TextBox1 to TextBox3 as typed, without
        ' parsing.
        row.Item(4) = frmNailFacing.TextBox1.Text

        row.Item(5) = "垂直間距"
        row.Item(6) = frmNailFacing.TextBox2.Text

        row.Item(7) = "錨拉力"
        row.Item(8) = frmNailFacing.TextBox3.Text
        dsTemp.Tables(dbName2).Rows.Add(row)
        I3 = AddLine(1, I3)

        I3 = I3 + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(I3, "0000")
        row.Item(1) = "錨拉板"
        dsTemp.Tables(dbName2).Rows.Add(row)
        I3 = I3 + 1

        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(I3, "0000")
        ' Width, height and thickness come from TextBox6, TextBox5 and TextBox4, in that reversed
        ' order.
        row.Item(2) = "寬度"
        row.Item(3) = frmNailFacing.TextBox6.Text

        row.Item(4) = "高度"
        row.Item(5) = frmNailFacing.TextBox5.Text
        row.Item(6) = "厚度"
        row.Item(7) = frmNailFacing.TextBox4.Text
        dsTemp.Tables(dbName2).Rows.Add(row)

        I3 = AddLine(1, I3)
        I3 = I3 + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(I3, "0000")
        row.Item(1) = "鉚釘"
        dsTemp.Tables(dbName2).Rows.Add(row)

        I3 = I3 + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(I3, "0000")
        row.Item(1) = "名称"
        ' Symbol headers for the nail row below. Each value sits in the same column as its symbol.
        row.Item(2) = "Ls"
        row.Item(3) = "Dsh"
        row.Item(4) = "Dsc"
        row.Item(5) = "tsh"
        row.Item(6) = "強度"
        row.Item(7) = "根數"
        row.Item(8) = "間距"
        dsTemp.Tables(dbName2).Rows.Add(row)

        I3 = I3 + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(I3, "0000")
        ' ComboBox2's selection fills the name column. TextBox7 to TextBox10 and TextBox29 to
        ' TextBox31 fill the rest.
        row.Item(1) = frmNailFacing.ComboBox2.SelectedItem
        row.Item(2) = frmNailFacing.TextBox7.Text
        row.Item(3) = frmNailFacing.TextBox8.Text
        row.Item(4) = frmNailFacing.TextBox9.Text
        row.Item(5) = frmNailFacing.TextBox10.Text
        row.Item(6) = frmNailFacing.TextBox29.Text
        row.Item(7) = frmNailFacing.TextBox30.Text
        row.Item(8) = frmNailFacing.TextBox31.Text

        dsTemp.Tables(dbName2).Rows.Add(row)
        I3 = AddLine(1, I3)
        I3 = I3 + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(I3, "0000")
        row.Item(1) = "內牆"
        dsTemp.Tables(dbName2).Rows.Add(row)

        I3 = AddLine(1, I3)


        I3 = I3 + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(I3, "0000")
        row.Item(1) = "噴混凝土"
        dsTemp.Tables(dbName2).Rows.Add(row)

        I3 = I3 + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(I3, "0000")
        row.Item(1) = "厚度"
        row.Item(3) = frmNailFacing.TextBox12.Text
        row.Item(4) = "強度"
        ' The strength of the sprayed concrete is a combo selection, placed in column 6, two
        ' columns after its label.
        row.Item(6) = frmNailFacing.ComboBox6.SelectedItem

        dsTemp.Tables(dbName2).Rows.Add(row)
        I3 = AddLine(1, I3)
        '鋼筋網

        I3 = I3 + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(I3, "0000")
        row.Item(1) = "鋼筋網"
        dsTemp.Tables(dbName2).Rows.Add(row)
        I3 = I3 + 1

        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(I3, "0000")
        ' In the mesh row the combo selection takes column 1 instead of a label.
        row.Item(1) = frmNailFacing.ComboBox3.SelectedItem
        row.Item(3) = "a/單位寬度"
        row.Item(4) = frmNailFacing.TextBox14.Text
        row.Item(5) = "強度"
        row.Item(6) = frmNailFacing.TextBox13.Text


        dsTemp.Tables(dbName2).Rows.Add(row)
        I3 = AddLine(1, I3)
        I3 = I3 + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(I3, "0000")
        row.Item(1) = "豎向鋼筋"
        dsTemp.Tables(dbName2).Rows.Add(row)

        I3 = I3 + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(I3, "0000")
        row.Item(1) = frmNailFacing.ComboBox4.SelectedItem
        row.Item(3) = "a/根"
        row.Item(4) = frmNailFacing.TextBox16.Text
        row.Item(5) = "強度"
        row.Item(6) = frmNailFacing.TextBox15.Text
        row.Item(7) = "根數"
        row.Item(8) = frmNailFacing.TextBox17.Text


        dsTemp.Tables(dbName2).Rows.Add(row)
        I3 = AddLine(1, I3)
        I3 = I3 + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(I3, "0000")
        row.Item(1) = "水平鋼筋"
        dsTemp.Tables(dbName2).Rows.Add(row)
        I3 = I3 + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(I3, "0000")
        row.Item(1) = frmNailFacing.ComboBox5.SelectedItem
        row.Item(3) = "a/根"
        row.Item(4) = frmNailFacing.TextBox20.Text
        row.Item(5) = "強度"
        row.Item(6) = frmNailFacing.TextBox19.Text
        row.Item(7) = "根數"
        row.Item(8) = frmNailFacing.TextBox18.Text


        dsTemp.Tables(dbName2).Rows.Add(row)
        I3 = AddLine(1, I3)

        I3 = I3 + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(I3, "0000")
        ' The outer-wall section repeats the inner-wall layout with its own set of controls.
        row.Item(1) = "外牆"
        dsTemp.Tables(dbName2).Rows.Add(row)
        I3 = AddLine(1, I3)


        I3 = I3 + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(I3, "0000")
        row.Item(1) = "牆面"
        dsTemp.Tables(dbName2).Rows.Add(row)
        I3 = I3 + 1

        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(I3, "0000")

        row.Item(1) = "厚度"
        row.Item(3) = frmNailFacing.TextBox28.Text
        row.Item(4) = "強度"
        row.Item(6) = frmNailFacing.ComboBox7.SelectedItem
        dsTemp.Tables(dbName2).Rows.Add(row)
        I3 = AddLine(1, I3)
        '鋼筋網
        I3 = I3 + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(I3, "0000")
        row.Item(1) = "鋼筋網"
        dsTemp.Tables(dbName2).Rows.Add(row)
        I3 = I3 + 1

        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(I3, "0000")
        row.Item(1) = frmNailFacing.ComboBox10.SelectedItem
        row.Item(3) = "a/單位寬度"
        row.Item(4) = frmNailFacing.TextBox27.Text
        row.Item(5) = "強度"
        row.Item(6) = frmNailFacing.TextBox26.Text
        dsTemp.Tables(dbName2).Rows.Add(row)
        I3 = AddLine(1, I3)
        I3 = I3 + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(I3, "0000")
        row.Item(1) = "豎向鋼筋"
        dsTemp.Tables(dbName2).Rows.Add(row)
        '================
        I3 = I3 + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(I3, "0000")
        row.Item(1) = frmNailFacing.ComboBox9.SelectedItem
        row.Item(3) = "a/根"
        row.Item(4) = frmNailFacing.TextBox25.Text
        row.Item(5) = "強度"
        row.Item(6) = frmNailFacing.TextBox24.Text
        ' Column 7 is labelled as spacing here, while the inner wall's vertical bars show a count
        ' in that column.
        row.Item(7) = "間距"
        row.Item(8) = frmNailFacing.TextBox23.Text

        dsTemp.Tables(dbName2).Rows.Add(row)
        I3 = AddLine(1, I3)
        I3 = I3 + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(I3, "0000")
        row.Item(1) = "水平鋼筋"
        dsTemp.Tables(dbName2).Rows.Add(row)
        I3 = I3 + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(I3, "0000")
        row.Item(1) = frmNailFacing.ComboBox8.SelectedItem
        row.Item(3) = "a/根"
        row.Item(4) = frmNailFacing.TextBox22.Text
        row.Item(5) = "強度"
        row.Item(6) = frmNailFacing.TextBox21.Text
        row.Item(7) = "間距"
        row.Item(8) = frmNailFacing.TextBox11.Text

        dsTemp.Tables(dbName2).Rows.Add(row)
        I3 = AddLine(1, I3)
        '===========結果=========
        I3 = I3 + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(I3, "0000")
        ' The results follow. Each group is a header row of symbols and a row of label texts from
        ' frmNailFacing.
        row.Item(1) = "分析結果"
        dsTemp.Tables(dbName2).Rows.Add(row)
        I3 = AddLine(1, I3)

        I3 = I3 + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(I3, "0000")
        ' Bending results come first, inner wall then outer wall, each with two pairs of header
        ' and value rows.
        row.Item(1) = "抗彎"
        dsTemp.Tables(dbName2).Rows.Add(row)
        I3 = AddLine(1, I3)

        '========================================
        I3 = I3 + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(I3, "0000")
        row.Item(1) = "內牆"
        dsTemp.Tables(dbName2).Rows.Add(row)

        I3 = I3 + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(I3, "0000")
        row.Item(2) = "a_vn"
        row.Item(3) = "a_vm"
        row.Item(4) = "a_hn"
        row.Item(5) = "a_hm"
        row.Item(6) = "R_ff"
        row.Item(7) = "CDR"
        dsTemp.Tables(dbName2).Rows.Add(row)

        '=============================

        I3 = I3 + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(I3, "0000")
        ' The six values come from Label70, 69, 196, 195, 68 and 63 in that order, matching the
        ' symbol headers above.
        row.Item(2) = frmNailFacing.Label70.Text
        row.Item(3) = frmNailFacing.Label69.Text
        row.Item(4) = frmNailFacing.Label196.Text
        row.Item(5) = frmNailFacing.Label195.Text
        row.Item(6) = frmNailFacing.Label68.Text
        row.Item(7) = frmNailFacing.Label63.Text

        dsTemp.Tables(dbName2).Rows.Add(row)
        I3 = AddLine(1, I3)
        I3 = I3 + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(I3, "0000")
        row.Item(2) = "p_min"
        row.Item(3) = "p_totv"
        row.Item(4) = "a_toth"
        row.Item(5) = "p_max"

        dsTemp.Tables(dbName2).Rows.Add(row)

        I3 = I3 + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(I3, "0000")
        row.Item(2) = frmNailFacing.Label67.Text
        row.Item(3) = frmNailFacing.Label66.Text
        row.Item(4) = frmNailFacing.Label65.Text
        row.Item(5) = frmNailFacing.Label64.Text

        dsTemp.Tables(dbName2).Rows.Add(row)
        I3 = AddLine(1, I3)

        I3 = I3 + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(I3, "0000")
        row.Item(1) = "外牆"
        dsTemp.Tables(dbName2).Rows.Add(row)

        I3 = I3 + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(I3, "0000")
        row.Item(2) = "a_vn"
        row.Item(3) = "a_vm"
        row.Item(4) = "a_hn"
        row.Item(5) = "a_hm"
        row.Item(6) = "R_ff"
        row.Item(7) = "CDR"
        dsTemp.Tables(dbName2).Rows.Add(row)

        I3 = I3 + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(I3, "0000")
        row.Item(2) = frmNailFacing.Label78.Text
        row.Item(3) = frmNailFacing.Label77.Text
        row.Item(4) = frmNailFacing.Label194.Text
        row.Item(5) = frmNailFacing.Label193.Text
        row.Item(6) = frmNailFacing.Label76.Text
        row.Item(7) = frmNailFacing.Label71.Text

        dsTemp.Tables(dbName2).Rows.Add(row)
        I3 = AddLine(1, I3)

        I3 = I3 + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(I3, "0000")
        row.Item(2) = "p_min"
        row.Item(3) = "p_totv"
        row.Item(4) = "a_toth"
        row.Item(5) = "p_max"

        dsTemp.Tables(dbName2).Rows.Add(row)

        I3 = I3 + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(I3, "0000")
        row.Item(2) = frmNailFacing.Label75.Text
        row.Item(3) = frmNailFacing.Label74.Text
        row.Item(4) = frmNailFacing.Label73.Text
        row.Item(5) = frmNailFacing.Label72.Text


        dsTemp.Tables(dbName2).Rows.Add(row)
        I3 = AddLine(1, I3)
        '沖切
        I3 = I3 + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(I3, "0000")
        row.Item(1) = "沖切"
        dsTemp.Tables(dbName2).Rows.Add(row)
        I3 = AddLine(1, I3)

        I3 = I3 + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(I3, "0000")
        row.Item(1) = "內牆"
        dsTemp.Tables(dbName2).Rows.Add(row)

        I3 = I3 + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(I3, "0000")
        row.Item(2) = "D'_c"
        row.Item(3) = "V_f"
        row.Item(4) = "R_fp"
        row.Item(5) = "CDR"
        dsTemp.Tables(dbName2).Rows.Add(row)

        I3 = I3 + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(I3, "0000")
        row.Item(2) = frmNailFacing.Label114.Text
        row.Item(3) = frmNailFacing.Label113.Text
        row.Item(4) = frmNailFacing.Label112.Text
        row.Item(5) = frmNailFacing.Label111.Text

        dsTemp.Tables(dbName2).Rows.Add(row)

        I3 = AddLine(1, I3)

        I3 = I3 + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(I3, "0000")
        row.Item(1) = "外牆"
        dsTemp.Tables(dbName2).Rows.Add(row)

        I3 = AddLine(1, I3)
        I3 = I3 + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(I3, "0000")
        ' The outer-wall punching block has an extra h_c column, so its values fill columns 2 to 6
        ' instead of 2 to 5.
        row.Item(2) = "h_c"
        row.Item(3) = "D'_c"
        row.Item(4) = "V_f"
        row.Item(5) = "R_ff"
        row.Item(6) = "CDR"

        dsTemp.Tables(dbName2).Rows.Add(row)

        I3 = I3 + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(I3, "0000")
        row.Item(2) = frmNailFacing.Label123.Text
        row.Item(3) = frmNailFacing.Label122.Text
        row.Item(4) = frmNailFacing.Label121.Text
        row.Item(5) = frmNailFacing.Label120.Text
        row.Item(6) = frmNailFacing.Label119.Text

        dsTemp.Tables(dbName2).Rows.Add(row)
        I3 = AddLine(1, I3)

        I3 = I3 + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(I3, "0000")
        row.Item(1) = "鉚釘"
        dsTemp.Tables(dbName2).Rows.Add(row)


        I3 = I3 + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(I3, "0000")
        ' The nail block reports three values, taken from Label131, Label130 and Label129.
        row.Item(2) = "A_s"
        row.Item(3) = "R_fh"
        row.Item(4) = "CDR"
        dsTemp.Tables(dbName2).Rows.Add(row)

        I3 = I3 + 1
        row = dsTemp.Tables(dbName2).NewRow()
        row.Item(0) = Format(I3, "0000")

        row.Item(2) = frmNailFacing.Label131.Text
        row.Item(3) = frmNailFacing.Label130.Text
        row.Item(4) = frmNailFacing.Label129.Text

        dsTemp.Tables(dbName2).Rows.Add(row)

100:
        ' One Update sends the deletions of the old rows together with every row added above.
        daTemp.Update(dsTemp, dbName2)
    End Sub

End Module
