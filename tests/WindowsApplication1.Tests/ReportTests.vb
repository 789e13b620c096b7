Imports System.Drawing
Imports System.Drawing.Printing
Imports WindowsApplication1.Module1

''' <summary>
''' Tests that drive the report fill routines and the report window over samples read into the
''' shared Module1 state; every test starts from OpenSample, so each one rereads its sample before
''' it changes anything.
''' </summary>
Public Class ReportTests
    ''' <summary>
    ''' The report database the start opens from the program folder, and sample1 (or the named
    ''' sample) read into the model.
    ''' </summary>
    Private Shared Sub OpenSample(Optional ByVal name As String = "sample1.slp")
        ' Later code appends bare file names to VSPath (the graph test writes VSPath &
        ' "Test1.bmp"), so the folder must end in a backslash.
        VSPath = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c) & "\"
        ' The report database is connected only when dsTemp has no dbName2 table yet, so a later
        ' test reuses the connection the first one made.
        If dsTemp.Tables(dbName2) Is Nothing Then DataConnection2()
        DrawingTests.OpenMainWindow()
        ProjectFileTests.ReadSample(name)
        ' Arrange with TrialOn set disables the report window (see TrialDisablesTheReportWindow),
        ' so trial mode is turned off before the layout runs.
        TrialOn = False
        Arrange()
    End Sub

    ''' <summary>Opens a report window on the named report and checks it while it is shown.</summary>
    Private Shared Sub ShowReport(ByVal name As String, ByVal check As Action(Of frmReport))
        ' The report name is set before the window is built and shown, and the checks rely on it:
        ' a "GraphReport" window shows a picture and a "SlopeReport" window shows the grid.
        Reports.strReport = name
        Dim report As New frmReport()
        report.Show()
        Try
            check(report)
        Finally
            ' The window is closed even when a check throws, so a failed assertion leaves no
            ' report open for the next test.
            report.Close()
        End Try
    End Sub

    <Fact>
    Public Sub SlopeReportFillsTheTempTableTheViewerShows()
        OpenSample()
        Reports.SlopeReportDataBaseFill()
        Dim stored As New DataSet()
        ' The rows are read back through daTemp into a fresh DataSet, so the checks see what the
        ' fill stored in the database, not a table held in memory.
        daTemp.Fill(stored, dbName2)
        Dim rows = stored.Tables(dbName2).Rows.Cast(Of DataRow)().ToList()
        ' Lines numbered in print order: the user and the method first, then the input, with the
        ' fourth soil boundary among the lines.
        Dim numbers = rows.Select(Function(r) CStr(r(0))).ToList()
        Assert.Equal("0000", numbers(0))
        ' The line numbers are zero-padded text, so ordinal string order must equal print order,
        ' starting from "0000".
        Assert.Equal(numbers.OrderBy(Function(n) n, StringComparer.Ordinal), numbers)
        Assert.Equal("用户名", rows(0)(2))
        ' The fourth boundary is found by its label " 4" followed by 0.00, 5.00 and 80.00 in the
        ' next three columns, each written to two decimals.
        Assert.Contains(rows, Function(r) r(2).Equals(" 4") And r(3).Equals("0.00") And r(4).Equals("5.00") And r(5).Equals("80.00"))
        ShowReport("SlopeReport", Sub(report)
                                      Dim temp = report.VSPFDataSet1.Temp
                                      ' The viewer's Temp table has the same row count as the
                                      ' stored table, so the window loads every stored line.
                                      Assert.Equal(rows.Count, temp.Rows.Count)
                                      Assert.Equal("用户名", CType(temp.Rows(0), VSPFDataSet.TempRow).P3)
                                      ' The line numbers and the columns no line uses stay hidden.
                                      Assert.Equal({"P2", "P3", "P4", "P5", "P6", "P7", "P8", "P9"}, report.DataGridView1.Columns.Cast(Of Windows.Forms.DataGridViewColumn)().Where(Function(c) c.Visible).Select(Function(c) c.DataPropertyName))
                                  End Sub)
    End Sub

    ' After a search of circles through (30, 4) on sample4_materials.slp with one geogrid laid 19
    ' high, each surface is listed under its own header: the sliding force beside its label, its
    ' own points, and the geogrid force stored for it.
    <Fact>
    Public Sub SlopeReportListsEachSurfaceWithItsOwnResults()
        OpenSample("sample4_materials.slp")
        ' This adds a type-3 line at index 12 from (38, 19) to (62, 19), and LineNumber 13 makes
        ' the run count it.
        LineInfo(12, 0) = 3 : LineInfo(12, 1) = 38 : LineInfo(12, 2) = 19 : LineInfo(12, 3) = 62 : LineInfo(12, 4) = 19 : LineInfo(12, 5) = 1
        LineNumber = 13
        Dim analysis = ReinforcementTests.OpenWindow()
        ' An empty name makes AnswerDialogs press only the default buttons of whatever dialogs the
        ' search opens.
        ProjectFileTests.AnswerDialogs("", AddressOf analysis.Button1.PerformClick)
        analysis.Close()
        Reports.SlopeReportDataBaseFill()
        Dim stored As New DataSet()
        daTemp.Fill(stored, dbName2)
        Dim rows = stored.Tables(dbName2).Rows.Cast(Of DataRow)().ToList()
        ' Rows whose column 1 holds the surface heading mark where each surface's block starts;
        ' six blocks are expected.
        Dim heads = Enumerable.Range(0, rows.Count).Where(Function(i) rows(i)(1).Equals("破坏面由")).ToList()
        Assert.Equal(6, heads.Count)
        Assert.Equal("水平滑动力", rows(heads(0))(6))
        Assert.Equal(Format(SUMBS(0), "#"), rows(heads(0))(8))
        ' The search for the coordinate heading starts at the first surface's heading, and its
        ' points begin two rows below that heading.
        Dim first = rows.FindIndex(heads(0), Function(r) r(4).Equals("X 坐标")) + 2
        ' Each listed point must match the stored surface point in "#0.0#" format, X in column 4
        ' and Y in column 6.
        Assert.Equal(Enumerable.Range(0, NTenPoint(0)).Select(Function(i) Format(SURFC(i, 0, 0), "#0.0#") & "," & Format(SURFC(i, 1, 0), "#0.0#")),
                     rows.Skip(first).Take(NTenPoint(0)).Select(Function(r) CStr(r(4)) & "," & CStr(r(6))))
        ' This guards that the search gave the geogrid a positive force, so the layer check below
        ' compares a real value.
        Assert.True(GridRein(0, 0, 2) > 0)
        ' The search starts at the second surface's heading, so the force read belongs to that
        ' surface and not to the first.
        Dim layer = rows.FindIndex(heads(1), Function(r) r(2).Equals("土工织物高度")) + 2
        Assert.Equal(Format(GridRein(1, 0, 2), "##0.0"), rows(layer)(4))
    End Sub

    ' sample1's water table runs (0, 6), (40, 12), (80, 12); with the control line counting one
    ' water table, the embankment and slope reports list its three points, the last the end of its
    ' second segment.
    <Fact>
    Public Sub ReportsListTheWaterTableToItsEnd()
        OpenSample()
        Control(12) = 1
        Dim points = {"0.00,6.00", "40.00,12.00", "80.00,12.00"}
        ' Each fill overwrites the stored table, so each report is read back and checked right
        ' after its own fill.
        For Each fill As Action In New Action() {AddressOf Embankment.EmbankmentReportDataBaseFill1, AddressOf Reports.SlopeReportDataBaseFill, AddressOf Reports.SlopeReportDataBaseFill1}
            fill()
            Dim stored As New DataSet()
            daTemp.Fill(stored, dbName2)
            Dim rows = stored.Tables(dbName2).Rows.Cast(Of DataRow)().ToList()
            ' One report labels the block in English in column 3, the others in Chinese in column
            ' 5; whichever matches first is the heading row.
            Dim head = rows.FindIndex(Function(r) r(3).Equals("Ground Water") Or r(5).Equals("地下水位有"))
            Assert.Equal("3", CStr(rows(head)(6)))
            ' The three points start two rows below the heading.
            Assert.Equal(points, rows.Skip(head + 2).Take(3).Select(Function(r) CStr(r(4)) & "," & CStr(r(6))))
        Next
    End Sub

    <Fact>
    Public Sub WallReportBindsTheProjectAndSoilTablesTyped()
        OpenSample()
        Reports.ReportGenerator1()
        Reports.MSEReportGenerator()
        ShowReport("MSEReport", Sub(report)
                                    Assert.Equal({"ProjectInfo", "soilInfo", "WallInfo", "GeogridInfo", "Temp"}, report.ToolStripComboBox1.Items.Cast(Of String)())
                                    Assert.Equal("Sample slope", report.VSPFDataSet1.ProjectInfo.Rows(0)(0))
                                    ' The soil table's numbers are written as text and read back as numbers.
                                    Dim clay = CType(report.VSPFDataSet1.soilInfo.Rows(1), VSPFDataSet.soilInfoRow)
                                    Assert.Equal("Lower clay", clay.Label)
                                    Assert.Equal(20.0F, clay.C)
                                    ' Picking the second table in the combo box rebinds the grid's
                                    ' binding source to soilInfo.
                                    report.ToolStripComboBox1.SelectedIndex = 1
                                    Assert.Equal("soilInfo", report.BindingSource1.DataMember)
                                End Sub)
    End Sub

    <Fact>
    Public Sub ASecondPrintStartsAgainFromTheFirstLine()
        OpenSample()
        Reports.SlopeReportDataBaseFill()
        ShowReport("SlopeReport", Sub(report)
                                      ' Each call prints into a new preview controller and counts
                                      ' the pages it made, so both runs are measured the same way.
                                      Dim pages = Function()
                                                      Dim preview As New PreviewPrintController()
                                                      report.PrintDocument1.PrintController = preview
                                                      report.PrintDocument1.Print()
                                                      Return preview.GetPreviewPageInfo().Length
                                                  End Function
                                      Dim first = pages()
                                      ' The document must span more than one page, or a second
                                      ' print that did not restart from the first line could not
                                      ' show a different count.
                                      Assert.True(first > 1)
                                      Assert.Equal(first, pages())
                                  End Sub)
    End Sub

    <Fact>
    Public Sub GraphReportShowsThePicturePrintingSaved()
        OpenSample()
        ' The Using block closes the stream before the report opens, so the report can read the
        ' bitmap file.
        Using picture As New Bitmap(40, 20), file As New IO.FileStream(VSPath & "Test1.bmp", IO.FileMode.Create)
            picture.Save(file, Imaging.ImageFormat.Bmp)
        End Using
        ShowReport("GraphReport", Sub(report)
                                      Assert.True(report.PictureBox1.Visible)
                                      Assert.False(report.DataGridView1.Visible)
                                      Assert.Equal(New Size(40, 20), report.PictureBox1.Image.Size)
                                  End Sub)
    End Sub

    <Fact>
    Public Sub TrialDisablesTheReportWindow()
        OpenSample()
        TrialOn = True
        ' Arrange with trial mode on disables the default report window; the window stays disabled
        ' after the flag is cleared.
        Arrange()
        TrialOn = False
        Assert.False(WindowsApplication1.My.MyProject.Forms.frmReport.Enabled)
        ' A report asked for then gets the trial message, which is closed here, and no window.
        Dim closer As New Windows.Forms.Timer With {.Interval = 50}
        ' This timer ticks inside the modal loop of ShowDialog, so it can close the trial message
        ' while the call below is still blocked.
        Dim told As Boolean
        AddHandler closer.Tick, Sub()
                                    For Each f In Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form)().Where(Function(x) x.GetType().Name = "MessageBoxForm").ToArray()
                                        told = True
                                        f.Close()
                                    Next
                                End Sub
        closer.Start()
        ' The message closes and the dialog returns Cancel without showing a report.
        Assert.Equal(Windows.Forms.DialogResult.Cancel, WindowsApplication1.My.MyProject.Forms.frmReport.ShowDialog())
        closer.Stop()
        Assert.True(told)
        ' Clearing the default instance lets later tests get a new, enabled report window.
        WindowsApplication1.My.MyProject.Forms.frmReport = Nothing
    End Sub

    ''' <summary>Fills the curve generator's boxes and presses OK, answering any message.</summary>
    Private Shared Sub GenerateArc(ByVal ParamArray values() As String)
        Dim generator As New frmLineGenerator()
        generator.Show()
        ' The values are given in box order: centre X, centre Y, radius, start angle, end angle
        ' and segment count.
        Dim boxes = {generator.TextBox1, generator.TextBox2, generator.TextBox3, generator.TextBox4, generator.TextBox5, generator.TextBox6}
        For i = 0 To 5
            boxes(i).Text = values(i)
        Next
        ProjectFileTests.AnswerDialogs("", AddressOf generator.Button1.PerformClick)
        generator.Dispose()
    End Sub

    <Fact>
    Public Sub ArcBecomesSegmentsOfTheChosenTypeAndMaterial()
        OpenSample()
        Dim count = Control(11)
        GenerateArc("60", "20", "8", "180", "360", "4")
        Assert.Equal(count + 4, Control(11))
        ' The lower half circle round (60, 20) as soil boundaries, each segment left end first and
        ' both ends on the circle.
        Dim arc = Enumerable.Range(0, Control(11)).Where(Function(i) LineInfo(i, 1) >= 51.9 And LineInfo(i, 2) < 20.1 And LineInfo(i, 0) = 1 And LineInfo(i, 4) < 20.1 And LineInfo(i, 3) <= 68.1 And LineInfo(i, 1) < 68).ToList()
        Assert.Equal(4, arc.Count)
        For Each i In arc
            Assert.True(LineInfo(i, 1) < LineInfo(i, 3))
            ' Both ends of each segment lie 8 from (60, 20), to three decimals.
            Assert.Equal(8, Math.Sqrt((LineInfo(i, 1) - 60) ^ 2 + (LineInfo(i, 2) - 20) ^ 2), 3)
            Assert.Equal(8, Math.Sqrt((LineInfo(i, 3) - 60) ^ 2 + (LineInfo(i, 4) - 20) ^ 2), 3)
        Next
        ' 180° to 360° in 4 steps is 45° each, so the left ends are 60 + 8·cos θ for θ = 180, 225,
        ' 270 and 315: 52, 54.34, 60 and 65.66.
        Assert.Equal({52.0F, 54.34F, 60.0F, 65.66F}, arc.Select(Function(i) CSng(Math.Round(LineInfo(i, 1), 2))).OrderBy(Function(x) x))
    End Sub

    <Fact>
    Public Sub ArcOverTheLineLimitAddsNothing()
        OpenSample()
        Dim count = Control(11)
        GenerateArc("60", "20", "8", "180", "360", "300")
        ' 300 segments would go past the line limit, so no line is added, not even part of the
        ' arc.
        Assert.Equal(count, Control(11))
    End Sub
End Class
