' Report viewer for the report named by Reports.strReport.
Imports System.Drawing.Printing

Public Class frmReport

    ' The report as lines of cells, in the order shown: what Print and Save write out.
    Private ReportLines As New List(Of String())
    Private PrintLine As Integer
    Private PrintX() As Single
    Private PrintFont As Font
    Private TextReport As Boolean

    ''' <summary>
    ''' Trial mode disables this window (Trial), and a disabled window cannot be shown modally, so
    ''' the callers' ShowDialog tells the user instead of failing.
    ''' </summary>
    Public Shadows Function ShowDialog() As DialogResult
        If Not Enabled Then
            MsgBox("The report is not available in the trial version.")
            Return DialogResult.Cancel
        End If
        Return MyBase.ShowDialog()
    End Function

    ''' <summary>
    ''' "GraphReport" shows the picture frmAnalysis.PrintingPro saved as Test1.bmp. The form-style
    ''' reports of the walls and the shoring (ProjectInfo with its soil, wall and geogrid tables and
    ''' the results in Temp) list their tables in the combo box; every other report is the text the
    ''' report routine wrote into Temp, one row per line, P1 holding the line number.
    ''' </summary>
    Private Sub frmReport_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        VSPFDataSet1.Clear()
        ReportLines.Clear()
        ToolStripComboBox1.Items.Clear()
        TextReport = False
        PictureBox1.Visible = strReport = "GraphReport"
        DataGridView1.Visible = Not PictureBox1.Visible
        If strReport = "GraphReport" Then
            ' A copy is shown, so that the file stays free for the next picture.
            Using stream As New IO.FileStream(VSPath & "Test1.bmp", IO.FileMode.Open, IO.FileAccess.Read)
                Using picture As Image = Image.FromStream(stream)
                    PictureBox1.Image = New Bitmap(picture)
                End Using
            End Using
        Else
            Select Case strReport
                Case "SRWReport"
                    ReportTable(dsProjectInfo, VSPFDataSet1.ProjectInfo)
                Case "MSEReport", "ShoringReport"
                    ReportTable(dsProjectInfo, VSPFDataSet1.ProjectInfo)
                    ReportTable(dsSoilInfo, VSPFDataSet1.soilInfo)
                    ReportTable(dsWallInfo, VSPFDataSet1.WallInfo)
                    ReportTable(dsGeogridInfo, VSPFDataSet1.GeogridInfo)
                    ReportTable(dsTemp, VSPFDataSet1.Temp)
                Case Else
                    TextReport = True
                    ReportTable(dsTemp, VSPFDataSet1.Temp)
            End Select
            ReportText()
            ToolStripComboBox1.SelectedIndex = 0
        End If
        ToolStripComboBox1.Visible = ToolStripComboBox1.Items.Count > 1
        DataGridView1.ColumnHeadersVisible = Not TextReport
    End Sub

    ''' <summary>
    ''' Copies the rows a report routine left in source (table dbName2) into the typed table, column
    ''' by column in the database's order. A value the typed column can't hold is left empty.
    ''' </summary>
    Private Sub ReportTable(ByVal source As DataSet, ByVal table As DataTable)
        On Error Resume Next
        Dim row As DataRow
        Dim i As Integer
        For Each sourceRow As DataRow In source.Tables(dbName2).Rows
            If sourceRow.RowState <> DataRowState.Deleted Then
                row = table.NewRow()
                For i = 0 To table.Columns.Count - 1
                    row(i) = sourceRow(i)
                Next
                table.Rows.Add(row)
            End If
        Next
        ToolStripComboBox1.Items.Add(table.TableName)
    End Sub

    ''' <summary>
    ''' The columns of a table that hold something. A text report's line number (P1 of Temp) is not
    ''' shown.
    ''' </summary>
    Private Function ReportColumns(ByVal table As DataTable) As List(Of DataColumn)
        Return table.Columns.Cast(Of DataColumn)().Where(Function(c) (Not TextReport Or c.Ordinal > 0) AndAlso
            table.Rows.Cast(Of DataRow)().Any(Function(r) Trim(r(c).ToString()) <> "")).ToList()
    End Function

    ''' <summary>
    ''' The report's lines for Print and Save: the project row one value a line, the other tables
    ''' one row a line, each table under its name when the report has several.
    ''' </summary>
    Private Sub ReportText()
        For Each name As String In ToolStripComboBox1.Items
            Dim table As DataTable = VSPFDataSet1.Tables(name)
            Dim columns = ReportColumns(table)
            If ToolStripComboBox1.Items.Count > 1 Then ReportLines.Add(New String() {name})
            If table Is VSPFDataSet1.ProjectInfo Then
                For Each c As DataColumn In columns
                    ReportLines.Add(New String() {c.ColumnName, table.Rows(0)(c).ToString()})
                Next
            Else
                If Not TextReport Then ReportLines.Add(columns.Select(Function(c) c.ColumnName).ToArray())
                For Each row As DataRow In table.Rows
                    ReportLines.Add(columns.Select(Function(c) row(c).ToString()).ToArray())
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' The grid shows the chosen table, only its columns that hold something.
    ''' </summary>
    Private Sub ToolStripComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox1.SelectedIndexChanged
        DataGridView1.DataSource = Nothing
        BindingSource1.DataMember = ToolStripComboBox1.Text
        DataGridView1.DataSource = BindingSource1
        Dim columns = ReportColumns(VSPFDataSet1.Tables(ToolStripComboBox1.Text)).Select(Function(c) c.ColumnName).ToList()
        For Each column As DataGridViewColumn In DataGridView1.Columns
            column.Visible = columns.Contains(column.DataPropertyName)
        Next
        DataGridView1.AutoResizeColumns()
    End Sub

    Private Sub ToolStripPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripPrint.Click
        If PrintDialog1.ShowDialog() = DialogResult.OK Then PrintDocument1.Print()
    End Sub

    Private Sub PrintDocument1_BeginPrint(ByVal sender As Object, ByVal e As PrintEventArgs) Handles PrintDocument1.BeginPrint
        PrintLine = 0
        PrintX = Nothing
    End Sub

    ''' <summary>
    ''' The picture fills the space inside the margins, keeping its proportions. Text goes in
    ''' columns as wide as their widest cell that another follows on its line, in a smaller print when they are wider than the page;
    ''' it is laid out in points (the margins come in hundredths of an inch), a line as high as a row
    ''' of the grid.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs) Handles PrintDocument1.PrintPage
        Dim m As Rectangle = e.MarginBounds
        Dim i As Integer
        If strReport = "GraphReport" Then
            Dim scale As Single = Min(m.Width / PictureBox1.Image.Width, m.Height / PictureBox1.Image.Height)
            e.Graphics.DrawImage(PictureBox1.Image, m.Left, m.Top, PictureBox1.Image.Width * scale, PictureBox1.Image.Height * scale)
            Exit Sub
        End If
        e.Graphics.PageUnit = GraphicsUnit.Point
        Dim pageLeft As Single = m.Left * 0.72F
        Dim pageBottom As Single = m.Bottom * 0.72F
        If PrintX Is Nothing Then
            Dim widths(ReportLines.Max(Function(l) l.Length)) As Single
            For Each line As String() In ReportLines
                For i = 0 To line.Length - 2
                    widths(i) = Max(widths(i), e.Graphics.MeasureString(line(i), DataGridView1.Font).Width + 10)
                Next
            Next
            Dim narrow As Single = Min(1, m.Width * 0.72F / widths.Sum())
            PrintFont = New Font(DataGridView1.Font.FontFamily, DataGridView1.Font.Size * narrow)
            ReDim PrintX(widths.Length)
            For i = 0 To widths.Length - 1
                PrintX(i + 1) = PrintX(i) + widths(i) * narrow
            Next
        End If
        Dim y As Single = m.Top * 0.72F
        Dim h As Single = DataGridView1.RowTemplate.Height * 0.75F * PrintFont.Size / DataGridView1.Font.Size
        Do While PrintLine < ReportLines.Count And y + h <= pageBottom
            For i = 0 To ReportLines(PrintLine).Length - 1
                e.Graphics.DrawString(ReportLines(PrintLine)(i), PrintFont, Brushes.Black, pageLeft + PrintX(i), y)
            Next
            y += h
            PrintLine += 1
        Loop
        e.HasMorePages = PrintLine < ReportLines.Count
    End Sub

    Private Sub ToolStripSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripSave.Click
        If strReport = "GraphReport" Then
            SaveFileDialog1.Filter = "位图 (*.bmp)|*.bmp"
        Else
            SaveFileDialog1.Filter = "文本文件 (*.txt)|*.txt"
        End If
        If SaveFileDialog1.ShowDialog() <> DialogResult.OK Then Exit Sub
        If strReport = "GraphReport" Then
            PictureBox1.Image.Save(SaveFileDialog1.FileName, Imaging.ImageFormat.Bmp)
        Else
            IO.File.WriteAllLines(SaveFileDialog1.FileName, ReportLines.Select(Function(l) String.Join(vbTab, l)))
        End If
    End Sub

    Private Sub ToolStripClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripClose.Click
        Me.Close()
    End Sub
End Class
