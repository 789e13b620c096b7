Imports WindowsApplication1.Module1
Imports WindowsApplication1.SlopeStability

''' <summary>
''' Slope-stability runs through the analysis window's own Run button on sample3_closed.slp (the
''' sample's two soils in closed regions, so Arrange keeps their numbers). Message boxes are
''' answered with OK and kept in Messages.
''' </summary>
<FreshState>
Public Class SlopeStabilityTests
    Implements IDisposable

    Private Messages As New List(Of String)
    Private WithEvents Answer As New System.Windows.Forms.Timer With {.Interval = 50}
    Private Window As frmAnalysis

    ''' <summary>
    ''' What the program's start and open do for a project: the random numbers file, the drawing
    ''' shapes, the scale; then the analysis window shown with the surface type and method items chosen.
    ''' </summary>
    Private Sub OpenWindow(ByVal surfaceType As Integer, Optional ByVal method As Integer = 0, Optional ByVal sample As String = "sample3_closed.slp")
        ProjectFileTests.ReadSample(sample)
        TrialOn = False
        VSPath = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c) & "\"
        RandomInitial()
        DrawingTests.MakeShapes()
        ScaleFinder()
        LineNumber = Control(11)
        Window = Global.WindowsApplication1.My.MyProject.Forms.frmAnalysis
        Window.Show()
        Window.ComboBox1.SelectedIndex = method
        Window.ComboBox2.SelectedIndex = surfaceType
        Answer.Start()
    End Sub

    Private Sub Run()
        Messages.Clear()
        Window.Button1.PerformClick()
    End Sub

    Private Sub Answer_Tick(sender As Object, e As EventArgs) Handles Answer.Tick
        For Each box In System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form).Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
            Messages.Add(CStr(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box)))
            box.Close()
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Answer.Stop()
        If Window IsNot Nothing Then Window.Close()
    End Sub

    ' Specified surface typed into the window (the points of sample2_specified.slp); reference
    ' results of formats.md 3.3.
    <Theory>
    <InlineData(0, 2.4453)>
    <InlineData(1, 2.2889)>
    <InlineData(2, 2.472)>
    <InlineData(3, 2.4673)>
    Public Sub SpecifiedSurfaceGivesTheMethodsFS(ByVal method As Integer, ByVal expected As Double)
        OpenWindow(3, method)
        TypeSpecifiedSurface()
        Run()
        Assert.Equal(6, Control2(5))
        Assert.Equal(expected, FSs(0), 3)
        Assert.Equal(Format(FSs(0), DecimalNumber), Window.FSLabel(0).Text)
        Assert.Contains("Calculation is completed.", Messages)
    End Sub

    ' The transfer coefficient method gives its own FS, not the one the previous surface left.
    <Fact>
    Public Sub TransferCoefficientMethodAssignsItsFS()
        OpenWindow(3, 5)
        TypeSpecifiedSurface()
        Run()
        Dim alone = FSs(0)
        Window.ComboBox1.SelectedIndex = 0
        Run()
        Window.ComboBox1.SelectedIndex = 5
        Run()
        Assert.Equal(alone, FSs(0))
        Assert.Equal(3.1046, FSs(0), 3)
    End Sub

    ' One run per search: circles through a fixed point (formats.md 3.3), random circles and
    ' irregular surfaces (RANSUF with the shipped random numbers), log spiral (3.3), blocks typed
    ' in the window, composite along a weak layer.
    <Theory>
    <InlineData(0, True, 2.1155)>
    <InlineData(0, False, 1.9758)>
    <InlineData(1, False, 1.969)>
    <InlineData(7, False, 1.9509)>
    <InlineData(2, False, 3.2501)>
    <InlineData(5, False, 1.7874)>
    Public Sub EachSearchFindsItsCriticalSurface(ByVal surfaceType As Integer, ByVal fixedPoint As Boolean, ByVal expected As Double)
        OpenWindow(surfaceType)
        Window.CheckBox1.Checked = fixedPoint
        Window.TextBox12.Text = "30"
        Window.TextBox5.Text = "4"
        If surfaceType = 7 Then
            Window.Xcoord_0.Text = "22"
            Window.Xcoord_1.Text = "38"
        End If
        If surfaceType = 2 Then
            Window.TextBox8.Text = "100"
            Window.DataGridView1.Rows.Add("10", "6", "20", "6", "2")
            Window.DataGridView1.Rows.Add("45", "8", "60", "8", "2")
        End If
        If surfaceType = 5 Then
            ' A weak layer (limit line, strength factor 0.5) for the composite surface to follow.
            LineInfo(12, 0) = 5 : LineInfo(12, 1) = 5 : LineInfo(12, 2) = 6.5 : LineInfo(12, 3) = 60 : LineInfo(12, 4) = 6.5 : LineInfo(12, 5) = 0.5
            Control(11) = 13
            LineNumber = 13
        End If
        Run()
        Assert.True(Nsurface > 0)
        Assert.Equal(expected, FSs(0), 3)
        For I As Integer = 1 To 5
            Assert.True(FSs(I - 1) <= FSs(I))
        Next
        Assert.True(Window.Result1.Visible And Window.Button7.Enabled)
        Assert.Equal(Format(FSs(0), DecimalNumber), Window.FSLabel(0).Text)
    End Sub

    ' A short deep block (step about 0.1, segment length / 19) needs over 80 points to climb 5 to
    ' the ground on the left; the search keeps them all and finds its surfaces.
    <Fact>
    Public Sub BlockWithALongLeftExtensionFindsItsSurfaces()
        OpenWindow(2, 1)
        Window.TextBox8.Text = "20"
        Window.DataGridView1.Rows.Add("22", "5", "24", "5", "0.2")
        Run()
        Assert.True(Nsurface > 0)
        Assert.Equal(3.0049, FSs(0), 3)
    End Sub

    ' A limit line at x = 2 stands between a block at x = 3 and the ground on its left, so no left
    ' extension reaches the ground: the search stops at the first trial with the message and keeps
    ' no unfinished surface. With the limit line moved out of the way the next run searches again.
    <Fact>
    Public Sub BlockThatCannotReachTheGroundStopsWithTheMessage()
        OpenWindow(2, 1)
        Window.TextBox8.Text = "20"
        Window.DataGridView1.Rows.Add("3", "7.2", "3.2", "7.2", "0.2")
        LineInfo(12, 0) = 5 : LineInfo(12, 1) = 2 : LineInfo(12, 2) = 0 : LineInfo(12, 3) = 2 : LineInfo(12, 4) = 10 : LineInfo(12, 5) = 1
        Control(11) = 13
        LineNumber = 13
        Run()
        Assert.Equal(1, Messages.Where(Function(m) m = "THE LAST POINT IS ON GROUND SURFACE").Count)
        Assert.Equal(0, Nsurface)
        LineInfo(12, 1) = 75 : LineInfo(12, 3) = 75
        Run()
        Assert.Equal(20, Nsurface)
    End Sub

    <Fact>
    Public Sub EmptySearchRangeGivesTheProgramsMessage()
        OpenWindow(0)
        Window.Xcoord_1.Text = Window.Xcoord_0.Text
        Run()
        Assert.Contains("LEFTMOST INITIATION POINT MUST BE ON THE LEFT OF RIGHTMOST INITIATION POINT", Messages)
        Assert.Equal(0, Nsurface)
    End Sub

    ' Slope under seepage: the seepage solve runs first without its result window, and the slope
    ' takes pore pressures from it.
    <Fact>
    Public Sub SeepageAssistedRunTakesPorePressuresFromTheSeepageSolve()
        OpenWindow(3)
        TypeSpecifiedSurface()
        Window.CheckBox5.Checked = True
        Run()
        Assert.Equal(2, Flow.ISeep)
        Assert.DoesNotContain(System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form), Function(f) f.Name = "frmFlow" And f.Visible)
        Assert.True(FSs(0) > 0 And FSs(0) < 2.4453)
        Window.CheckBox5.Checked = False
        Run()
        Assert.Equal(0, Flow.ISeep)
        Assert.Equal(2.4453, FSs(0), 3)
    End Sub

    <Fact>
    Public Sub SeismicCoefficientLowersTheFS()
        OpenWindow(3)
        TypeSpecifiedSurface()
        Window.CheckBox2.Checked = True
        Window.TextBox2.Text = "0.1"
        Run()
        Assert.Equal(1, Control(15))
        Assert.True(FSs(0) < 2.4453 - 0.1)
    End Sub

    ' Probabilistic: three passes (mean, lower and upper strengths) and the failure percentage in
    ' the last two labels.
    <Fact>
    Public Sub ProbabilisticRunShowsThreeFSAndTheFailurePercentage()
        OpenWindow(0)
        SoilProp(0, 6) = 0.5
        SoilProp(0, 15) = 0.4
        Window.CheckBox1.Checked = True
        Window.TextBox12.Text = "30"
        Window.TextBox5.Text = "4"
        Window.CheckBox6.Checked = True
        Run()
        Assert.Equal(2.1155, FSs(0), 3)
        Assert.True(FSs(1) < FSs(0) And FSs(0) < FSs(2))
        Assert.False(Window.FSButton(3).Visible)
        Assert.Equal("% of Failure:", Window.FSLabel(4).Text)
        Assert.Equal(Format(ProbafFailure, "0.00"), Window.FSLabel(5).Text)
        Assert.True(ProbafFailure > 0 And ProbafFailure < 50)
    End Sub

    ' The picture: model and critical surfaces, in the legend colours, saved as Test1.bmp.
    <Fact>
    Public Sub PrintingProSavesThePictureWithTheCriticalSurface()
        OpenWindow(3)
        TypeSpecifiedSurface()
        Run()
        Window.PrintingPro()
        Assert.False(Flag2)
        Dim Red As Integer = 0
        Using picture As New System.Drawing.Bitmap(New FileStream(VSPath & "Test1.bmp", FileMode.Open))
            For I As Integer = 0 To picture.Width - 1 Step 2
                For J As Integer = 0 To picture.Height - 1 Step 2
                    If picture.GetPixel(I, J).ToArgb = Window.FSButton(0).BackColor.ToArgb Then Red += 1
                Next
            Next
        End Using
        Assert.True(Red > 50)
        Assert.Equal(CSng(PrX0), CSng(PrX(X0)), 3)
    End Sub

    ' A geogrid of sample4_materials.slp (the closed sample with a geogrid section), its front
    ' strength factor 0.5, laid 19 high from the slope face back and crossed by the critical
    ' circle: its maximum force is placed where the force along it peaks, not at its front.
    <Fact>
    Public Sub GeogridMaximumForceIsPlacedWhereTheForcePeaks()
        OpenWindow(0, sample:="sample4_materials.slp")
        GridProp(0, 3) = 0.5
        LineInfo(12, 0) = 3 : LineInfo(12, 1) = 38 : LineInfo(12, 2) = 19 : LineInfo(12, 3) = 62 : LineInfo(12, 4) = 19 : LineInfo(12, 5) = 1
        Control(11) = 13
        LineNumber = 13
        Window.CheckBox1.Checked = True
        Window.TextBox12.Text = "30"
        Window.TextBox5.Text = "4"
        Run()
        Dim place = GridRein(0, 0, 0), tension = GridRein(0, 0, 2)
        ' The added grid moved the surcharge to line 12, past the next sample's lines: cleared as a
        ' new project clears the model.
        Initialization()
        Dim field = Function(name As String) CType(GetType(SlopeStability).GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing), Single(,))
        Dim force = field("RFORCE"), x = field("XREINF")
        Dim peak = Enumerable.Range(1, 30).OrderByDescending(Function(j) force(1, j)).ThenBy(Function(j) j).First()
        Assert.True(tension > 0)
        Assert.Equal(x(1, peak), place)
    End Sub

    ' The points of sample2_specified.slp.
    Private Sub TypeSpecifiedSurface()
        For Each xy As String In {"10,10", "20,6", "30,5.5", "40,7", "50,12", "60,20"}
            Window.DataGridView2.Rows.Add("", xy.Split(","c)(0), xy.Split(","c)(1))
        Next
    End Sub
End Class
