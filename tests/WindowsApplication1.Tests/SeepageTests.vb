Imports WindowsApplication1.Module1
Imports WindowsApplication1.Flow
Imports WindowsApplication1.Freezing
Imports WindowsApplication1.SlopeStability
Imports System.Windows.Forms

''' <summary>
''' Seepage, freezing, dewatering and rainfall jobs through the windows' own buttons and the main
''' window's handlers, on a 20 x 10 rectangle of one soil (k = 1e-5 m/s) under water lines, or on
''' sample1.slp. Message boxes are answered with OK and kept in Messages.
''' </summary>
<FreshState>
Public Class SeepageTests
    Implements IDisposable

    Private Messages As New List(Of String)
    Private WithEvents Answer As New Timer With {.Interval = 50}

    Private Shared ReadOnly Property Main As VSMain
        Get
            Return Global.WindowsApplication1.My.MyProject.Forms.VSMain
        End Get
    End Property

    Private Shared Function Forms() As Global.WindowsApplication1.My.MyProject.MyForms
        Return Global.WindowsApplication1.My.MyProject.Forms
    End Function

    ''' <summary>
    ''' What opening a project does (sample1.slp read, drawing shapes, scale), licensed unless told.
    ''' </summary>
    Private Sub Open(Optional ByVal trial As Boolean = False)
        ProjectFileTests.ReadSample("sample1.slp")
        For J As Integer = Control(11) To 300
            LineInfo(J, 0) = 0
        Next
        TrialOn = trial
        VSPath = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c) & "\"
        DrawingTests.MakeShapes()
        ScaleFinder()
        Messages.Clear()
        Answer.Start()
    End Sub

    ''' <summary>
    ''' The rectangle 0..20 x 0..10 with water lines at the given levels over x 0..10 and 10..20.
    ''' </summary>
    Private Sub Rectangle(ByVal leftLevel As Single, ByVal rightLevel As Single, Optional ByVal trial As Boolean = False)
        Open(trial)
        Dim L(,) As Single = {{1, 0, 10, 20, 10, 1, 0}, {1, 0, 0, 20, 0, 1, 0}, {1, 0, 0, 0, 10, 1, 0}, {1, 20, 0, 20, 10, 1, 0},
                              {2, 0, leftLevel, 10, leftLevel, 0, 0}, {2, 10, rightLevel, 20, rightLevel, 0, 0}}
        Dim J, K As Integer
        For J = 0 To 300
            For K = 0 To 6
                LineInfo(J, K) = If(J <= 5, L(J, K), 0)
            Next
        Next
        Control(11) = 6 : LineNumber = 6 : Control(4) = 0
        Control2(0) = 1 : LabelInfo(0, 0) = 1 : LabelInfo(0, 1) = 10 : LabelInfo(0, 2) = 5 : LabelInfo(0, 3) = 1
        SoilProp(0, 10) = 0.00001 : SoilProp(0, 11) = 0.00001
        Arrange()
    End Sub

    Private Shared Sub MainClick(ByVal handler As String)
        GetType(VSMain).GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Main, {Nothing, EventArgs.Empty})
    End Sub

    ''' <summary>A left click on the drawing at model point (x, y).</summary>
    Private Shared Sub ClickAt(ByVal x As Single, ByVal y As Single)
        PanelpX = ScreenX(x)
        PanelpY = ScreenY(y)
        GetType(VSMain).GetMethod("PanelP_MouseUp", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Main, {Main.PanelP, New MouseEventArgs(MouseButtons.Left, 1, CInt(PanelpX), CInt(PanelpY), 0)})
    End Sub

    Private Sub Answer_Tick(sender As Object, e As EventArgs) Handles Answer.Tick
        For Each box In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
            Messages.Add(CStr(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box)))
            box.Close()
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Answer.Stop()
        LineType = 0
        For Each f In Application.OpenForms.Cast(Of Form).Where(Function(w) Not TypeOf w Is VSMain).ToList()
            f.Close()
        Next
    End Sub

    ' Confined seepage (Button15) under one pool: still water, so every head is the pool level,
    ' within what the solver's stopping rule leaves (0.3 m here).
    <Fact>
    Public Sub ConfinedSeepageUnderOnePoolIsHydrostatic()
        Rectangle(15, 15)
        MainClick("Button15_Click")
        Dim I, J, Cells As Integer
        For J = 1 To Ny - 1
            For I = 1 To Nx - 1
                If FlowCell(J, I, 0) = 1 Then
                    Assert.InRange(FlowCell(J, I, 2), 14.7, 15.001)
                    Cells += 1
                End If
            Next
        Next
        Assert.True(Cells > 15000)
        Assert.True(Forms.frmFlow.Visible And Forms.frmFlow.Button3.Enabled And Forms.frmFlow.GroupBox3.Visible)
    End Sub

    ' Phreatic line (Button13, then the run in frmUnsaturated): given time the pressure head is the
    ' depth below the pool, within what the solver's stopping rule leaves (under 1 m here); a short
    ' time caps the sweeps and stops well short of it.
    <Fact>
    Public Sub PhreaticRunGivesHydrostaticPressureHead()
        Rectangle(15, 15)
        MainClick("Button13_Click")
        Forms.frmUnsaturated.TextBox1.Text = "1000"
        Forms.frmUnsaturated.Button1.PerformClick()
        Assert.Equal(1000, Hours)
        For Each Y As Single In {1, 5, 9}
            Assert.InRange(FlowCell(Cell_J(Y), Cell_I(10), 2), 14 - Y, 15.01 - Y)
        Next
        Assert.Equal(Str(Pmax / 50), Forms.frmFlow.TextBox1.Text)
        Assert.False(Forms.frmFlow.Button3.Enabled)
        Forms.frmUnsaturated.TextBox1.Text = "1"
        Forms.frmUnsaturated.Button1.PerformClick()
        Assert.True(FlowCell(Cell_J(5), Cell_I(10), 2) < 8)
    End Sub

    ' Free boundary (Button14): the run takes the transient switch and ends with Button3 enabled.
    <Fact>
    Public Sub FreeBoundaryRunTakesTheTransientSwitch()
        Rectangle(15, 12)
        MainClick("Button14_Click")
        Forms.frmUnsaturated.CheckBox1.Checked = True
        Forms.frmUnsaturated.Button1.PerformClick()
        Assert.True(Transient)
        Assert.Equal(2, IFlow)
        Assert.True(Forms.frmFlow.Visible And Forms.frmFlow.Button3.Enabled)
    End Sub

    ' Trial mode keeps its coarse net and says so.
    <Fact>
    Public Sub TrialRunKeepsTheCoarseNetAndItsMessage()
        Rectangle(15, 15, trial:=True)
        MainClick("Button15_Click")
        Assert.Contains("The result of the trial version is not acurate.", Messages)
        Assert.Equal(10, NET)
    End Sub

    ''' <summary>A grid of nx by ny active cells, one model unit apart, whose value is f(x, y).</summary>
    Private Shared Sub Field(ByVal nxCells As Integer, ByVal nyCells As Integer, ByVal f As Func(Of Single, Single, Single))
        ReDim FlowCell(203, 203, 6)
        Nx = nxCells : Ny = nyCells : dX_dY = 1
        FXmin = 0 : FYmin = 0 : FXmax = Nx - 2 : FYmax = Ny - 2
        Dim I, J As Integer
        For J = 0 To Ny - 1
            For I = 0 To Nx - 1
                FlowCell(J, I, 0) = 1
                FlowCell(J, I, 2) = f(Coord_X(I), Coord_Y(J))
            Next
        Next
    End Sub

    ' The contour component on a linear field: one straight line at each level, on the cells.
    <Fact>
    Public Sub ContoursOfALinearFieldLieOnTheirLevels()
        Open()
        Field(11, 6, Function(px, py) px)
        Flow_Net2(2)
        Dim N, P As Integer, X, Y, Z As Double
        Main.AxContourOCX1.GetLineCount(N)
        Assert.Equal(5, N)
        For Line As Integer = 0 To N - 1
            Main.AxContourOCX1.GetCtrlPointCount(Line, P)
            Dim Ys As New List(Of Double)
            For K As Integer = 0 To P - 1
                Main.AxContourOCX1.GetCtrlPoint(Line, K, X, Y, Z)
                Assert.Equal(2 * Line, Z, 6)
                Assert.Equal(Z, X, 4)
                Ys.Add(Math.Round(Y, 4))
            Next
            Ys.Sort()
            Assert.Equal({-1.0, 0, 1, 2, 3, 4}, Ys)
        Next
    End Sub

    ' An empty interval box draws no contours instead of looping.
    <Fact>
    Public Sub ContoursWithNoIntervalDrawNothing()
        Open()
        Field(11, 6, Function(px, py) px)
        Forms.frmFlow.Show()
        Forms.frmFlow.TextBox1.Text = ""
        Forms.frmFlow.Button1.PerformClick()
        Dim N As Integer = -1
        Main.AxContourOCX1.GetLineCount(N)
        Assert.Equal(0, N)
    End Sub

    ' The phreatic line from a contour of 89 points keeps every fifth one: 18 points, at most 20.
    <Fact>
    Public Sub PhreaticLineKeepsAtMostTwentyPoints()
        Open()
        Field(89, 6, Function(px, py) py)
        Forms.frmFlow.Show()
        Forms.frmFlow.Button3.Enabled = True
        Forms.frmFlow.Button3.PerformClick()
        Assert.Equal(18, PhreaticPoints)
        For K As Integer = 0 To 16
            Assert.Equal(5, Math.Abs(PhreaticLine(K + 1, 0) - PhreaticLine(K, 0)), 4)
            Assert.Equal(1.1, PhreaticLine(K, 1), 4)
        Next
    End Sub

    ' Discharge across a section line picked after the stream lines: uniform flow of 1e-6 m/s
    ' (1e4 as Flow_Line scales it) through a vertical line carries 1e-6 m3/s per metre of line.
    <Fact>
    Public Sub DischargeAcrossASectionOfUniformFlow()
        Open()
        Field(41, 21, Function(px, py) 0)
        Dim I, J As Integer
        For J = 0 To Ny - 1
            For I = 0 To Nx - 1
                FlowCell(J, I, 3) = 10000
                FlowCell(J, I, 6) = 0.5
            Next
        Next
        Forms.frmFlow.Show()
        Forms.frmFlow.Button2.PerformClick()
        Forms.frmFlow.Button4.PerformClick()
        Assert.Equal(21, LineType)
        ClickAt(20, 4)
        ClickAt(20, 14)
        Dim Length As Single = Math.Abs(PPY(DischargeLine.Y2) - PPY(DischargeLine.Y1))
        Assert.Equal(0.000001 * Length, Val(Forms.frmFlow.TextBox4.Text), 8)
        Assert.Equal("0.5", Forms.frmFlow.TextBox5.Text)
        Assert.Equal(0, LineType)
    End Sub

    ' Freezing setup: pipes picked one after another on the drawing, then written into FreezeInfo.
    <Fact>
    Public Sub FreezingPipesPickedOnTheDrawingGoIntoFreezeInfo()
        Open()
        Dim W As frmFreezing = Forms.frmFreezing
        W.Show()
        W.TextBox1.Text = "-25"
        W.Button1.PerformClick()
        ClickAt(30, 8)
        ClickAt(34, 8)
        Assert.Equal(11, LineType)
        Assert.True(W.Button13.Visible)
        W.Button13.PerformClick()
        Assert.Equal(0, LineType)
        W.TextBox2.Text = "12" : W.TextBox3.Text = "2" : W.TextBox4.Text = "100"
        W.Button2.PerformClick()
        Assert.Equal(2, Control2(15))
        For I As Integer = 0 To 1
            Assert.Equal(11, CInt(FreezeInfo(I, 0)))
            Assert.Equal(30 + 4 * I, CSng(FreezeInfo(I, 1)), 0)
            Assert.Equal(8, CSng(FreezeInfo(I, 2)), 0)
            Assert.Equal(-25, CSng(FreezeInfo(I, 3)))
        Next
        Assert.Equal(0, CInt(FreezeInfo(2, 0)))
        Assert.Equal({12.0F, 2.0F, 100.0F}, {Addition(31), Addition(33), Addition(34)})
    End Sub

    Private Shared Function FreezingWindow(ByVal conductivity As String) As frmFreezing
        Dim W As frmFreezing = Forms.frmFreezing
        W.Show()
        W.DataGridView1.Rows.Add("40", "10", "-30")
        W.TextBox2.Text = "15" : W.TextBox3.Text = conductivity : W.TextBox4.Text = "100"
        Return W
    End Function

    ' Freezing run: the pipe holds its temperature; the ground around lies between it and the
    ' initial ground temperature.
    <Fact>
    Public Sub FreezingRunHoldsThePipeAtItsTemperature()
        Open()
        FreezingWindow("2").Button3.PerformClick()
        Assert.Equal("Freezing", Forms.frmFlow.Text)
        Assert.Equal(-30.0, FlowCell(Cell_J(10), Cell_I(40), 2))
        Assert.InRange(FlowCell(Cell_J(10), Cell_I(42), 2), -30, 15)
        Assert.InRange(FlowCell(Cell_J(10), Cell_I(79), 2), 14, 15.001)
    End Sub

    <Fact>
    Public Sub FreezingRunStopsWithoutThermalConductivity()
        Open()
        FreezingWindow("0").Button3.PerformClick()
        Assert.Contains("Please check Thermal Conductivity", Messages)
        Assert.False(Forms.frmFlow.Visible)
    End Sub

    ''' <summary>
    ''' Dewatering window: one well picked, one typed; initial level 10, design level 4, well from
    ''' 10 down to 0 (RU = 10 / 3), flow 3 through area 1, soil 1.
    ''' </summary>
    Private Sub DewateringSetup()
        Open()
        Dim W As frmDewatering = Forms.frmDewatering
        W.Show()
        W.TextBox13.Text = "0.3" : W.TextBox14.Text = "2"
        W.Button1.PerformClick()
        ClickAt(30, 8)
        W.DataGridView1.Rows.Add("60", "8", "0.5", "3")
        Dim Values() As String = {"10", "4", "10", "0", "1", "3", "1"}
        Dim Boxes() As TextBox = {W.TextBox1, W.TextBox2, W.TextBox3, W.TextBox4, W.TextBox5, W.TextBox6, W.TextBox7}
        For I As Integer = 0 To 6
            Boxes(I).Text = Values(I)
        Next
        W.Button2.PerformClick()
    End Sub

    ' Dewatering setup: a pick takes one well and ends; wells and parameters go into FreezeInfo and Addition.
    <Fact>
    Public Sub DewateringWellsGoIntoFreezeInfo()
        DewateringSetup()
        Assert.Equal(0, LineType)
        Assert.Equal(2, Control2(15))
        Assert.Equal({11.0, 30, 8, 0.3, 2}, Enumerable.Range(0, 5).Select(Function(k) Math.Round(CDbl(FreezeInfo(0, k)), 1)))
        Assert.Equal({11.0, 60, 8, 0.5, 3}, Enumerable.Range(0, 5).Select(Function(k) CDbl(FreezeInfo(1, k))))
        Assert.Equal({10.0F, 4, 10, 0, 1, 3, 1}, Enumerable.Range(31, 7).Select(Function(k) Addition(k)))
    End Sub

    ' Plan-view dewatering (Button18): wells held at -uw (v^2 / 2g + RU), v = 3 / 1, RU = 10 / 3;
    ' the far ground stays near the initial (10 - 4) uw.
    <Fact>
    Public Sub DewateringPlanRunHoldsTheWells()
        DewateringSetup()
        MainClick("Button18_Click_2")
        Assert.Equal("Dewatering", Forms.frmFlow.Text)
        Dim WL1 As Single = WNG(0) * (9 / (2 * WNG(1)) + 10 / 3)
        Assert.Equal(-WL1, FlowCell(Cell_J(8), Cell_I(60), 2), 3)
        Assert.InRange(FlowCell(Cell_J(8), Cell_I(45), 2), -WL1, 6 * WNG(0))
    End Sub

    <Fact>
    Public Sub DewateringPlanRunNeedsWells()
        Open()
        MainClick("Button18_Click_2")
        Assert.Contains("这不是降水俯视分析的問题", Messages)
    End Sub

    ' Elevation dewatering (Button19) needs a well line (type 3); with one it shows the drawdown.
    <Fact>
    Public Sub DewateringElevationRunNeedsAWellLine()
        Rectangle(9, 9)
        MainClick("Button19_Click_1")
        Assert.Contains("这不是降水直立面分析的問题", Messages)
        LineInfo(6, 0) = 3 : LineInfo(6, 1) = 15 : LineInfo(6, 2) = 2 : LineInfo(6, 3) = 15 : LineInfo(6, 4) = 8 : LineInfo(6, 5) = 1
        Control(11) = 7 : LineNumber = 7
        Control(17) = 1 : GridProp(0, 9) = 1 : GridProp(0, 10) = 3
        Arrange()
        MainClick("Button19_Click_1")
        Assert.Equal("Dewatering", Forms.frmFlow.Text)
        Assert.True(FlowCell(Cell_J(7), Cell_I(15), 2) < 0)
    End Sub

    ''' <summary>
    ''' sample1.slp with a limit line at y = 6 under its slope (20,10)-(40,20), the strip 22..38 and
    ''' one hour of rain.
    ''' </summary>
    Private Function RainfallWindow() As frmRainfall
        Open()
        LineInfo(Control(11), 0) = 5 : LineInfo(Control(11), 1) = 0 : LineInfo(Control(11), 2) = 6
        LineInfo(Control(11), 3) = 80 : LineInfo(Control(11), 4) = 6 : LineInfo(Control(11), 5) = 1
        Control(11) += 1 : LineNumber = Control(11)
        ' As a free-boundary run leaves it; the run reads the water lines as lines all the same.
        ISeep = 1
        Dim W As frmRainfall = Forms.frmRainfall
        W.Show()
        W.TextBox1.Text = "22" : W.TextBox2.Text = "38"
        W.DataGridView1.Rows.Clear()
        W.DataGridView1.Rows.Add("3600", "1E-06", "1")
        W.TextBox3.Text = "3600"
        Return W
    End Function

    ' Rainfall (TRIGRS): the periods reach Addition and the grids; TopoIndex and TRIGRS run; the
    ' listing's middle row of cells fills Z_fs down to each column's depth, and the factor of
    ' safety is contoured.
    <Fact>
    Public Sub RainfallRunReadsTheStripBackFromTRIGRS()
        Dim W As frmRainfall = RainfallWindow()
        W.Button3.PerformClick()
        Assert.Empty(Messages)
        Assert.Equal(1, nper)
        Assert.Equal({3600.0F, 0.000001F, 1}, {Addition(60), Addition(61), Addition(62)})
        Assert.Equal(2, IFlow)
        Dim Depths() As String = File.ReadAllLines(VSPath.TrimEnd("\"c) & "/Data/zmax.txt")(7).Split(" "c)
        Assert.Equal(nzs, Z_fs.GetUpperBound(0))
        For K As Integer = 0 To 29
            Assert.Equal(Val(Depths(K)), Z_fs(nzs, K, 0), 3)
        Next
        Assert.Equal(2.0, FlowCell(Cell_J(SlopeY(16) - Z_fs(0, 15, 0)), Cell_I(X11CORNER + 15 * GRIDWIDTH), 0))
    End Sub

    <Fact>
    Public Sub RainfallRunNeedsTheTopographicIndexProgram()
        Dim W As frmRainfall = RainfallWindow()
        Dim Folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(Folder)
        VSPath = Folder & "\"
        W.Button3.PerformClick()
        Assert.Contains("Cannot run TopoIndex.exe", Messages)
        ChDir(AppDomain.CurrentDomain.BaseDirectory)
        Directory.Delete(Folder, True)
    End Sub
End Class
