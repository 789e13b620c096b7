Imports System.Data
Imports System.Windows.Forms
Imports WindowsApplication1.Module1
Imports WindowsApplication1.SlopeStability

''' <summary>
''' Geogrids, nails and piles laid by the generator dialogs on sample4_materials.slp (the closed
''' sample with one geogrid, one nail and one pile section), then the analysis window's runs:
''' force tables, force picture and its legend range, resisting pile design, nail facing.
''' Message boxes are answered (the FHWA question with No unless AnswerYes) and kept in Messages.
''' </summary>
<FreshState>
Public Class ReinforcementTests
    Implements IDisposable

    Private Messages As New List(Of String)
    Private WithEvents Answer As New Timer With {.Interval = 50}
    Private Window As frmAnalysis
    ' Filled into the next generator dialog that opens modally, then its OK pressed.
    Private DialogValues() As String
    Private DialogSeen As String
    ' Set for the FHWA runs: the questions are answered Yes instead of No.
    Private AnswerYes As Boolean

    Private Shared ReadOnly Property Forms As WindowsApplication1.My.MyProject.MyForms
        Get
            Return WindowsApplication1.My.MyProject.Forms
        End Get
    End Property

    ''' <summary>What the program's open does for the project, as far as the tests need it.</summary>
    Private Sub OpenModel()
        DrawingTests.MakeShapes()
        Initialization()
        ProjectFileTests.ReadSample("sample4_materials.slp")
        TrialOn = False
        VSPath = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c) & "\"
        RandomInitial()
        ScaleFinder()
        LineNumber = Control(11)
        Answer.Start()
    End Sub

    ''' <summary>Types the values into a generator dialog's boxes in order and presses its OK.</summary>
    Private Shared Sub Generate(ByVal form As Form, ParamArray values() As String)
        form.Show()
        For I As Integer = 0 To values.Length - 1
            form.Controls("TextBox" & (I + 1)).Text = values(I)
        Next
        CType(form.Controls("Button1"), Button).PerformClick()
    End Sub

    ''' <summary>Rows of one line type as "x1,y1,x2,y2,material", lowest first.</summary>
    Private Shared Function Lines(ByVal type As Integer) As String()
        Return Enumerable.Range(0, Control(11)).Where(Function(i) LineInfo(i, 0) = type).
            Select(Function(i) String.Join(",", Enumerable.Range(1, 5).Select(Function(j) Format(LineInfo(i, j), "0.00")))).
            OrderBy(Function(r) Val(r.Split(","c)(1))).ToArray()
    End Function

    ''' <summary>The analysis window on circles through the fixed point (30, 4), Bishop.</summary>
    Friend Shared Function OpenWindow() As frmAnalysis
        Dim analysis = Forms.frmAnalysis
        analysis.Show()
        analysis.ComboBox1.SelectedIndex = 0
        analysis.ComboBox2.SelectedIndex = 0
        analysis.CheckBox1.Checked = True
        analysis.TextBox12.Text = "30"
        analysis.TextBox5.Text = "4"
        Return analysis
    End Function

    Private Sub Run()
        Messages.Clear()
        Window.Button1.PerformClick()
    End Sub

    ''' <summary>Grids from 11 to 19 every 2, 24 long; nails at 14 and 17, 15 degrees down, 20 bonded.</summary>
    Private Sub RunReinforcedSlope()
        OpenModel()
        Generate(Forms.GridArray, "11", "19", "2", "24")
        Generate(Forms.NailArray, "14", "17", "3", "15", "0", "20")
        Window = OpenWindow()
        Run()
    End Sub

    Private Sub Answer_Tick(sender As Object, e As EventArgs) Handles Answer.Tick
        For Each box In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
            Messages.Add(CStr(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box)))
            Dim yes = box.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.Text.Replace("&", "") = "Yes")
            If AnswerYes And yes IsNot Nothing Then yes.PerformClick() Else box.Close()
        Next
        If DialogValues IsNot Nothing Then
            For Each f In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal And x.Name.EndsWith("Array")).ToList()
                DialogSeen = f.Name
                For I As Integer = 0 To DialogValues.Length - 1
                    f.Controls("TextBox" & (I + 1)).Text = DialogValues(I)
                Next
                DialogValues = Nothing
                CType(f.Controls(If(DialogSeen = "PileArray", "Button2", "Button1")), Button).PerformClick()
            Next
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Answer.Stop()
        For Each f In Application.OpenForms.Cast(Of Form).Where(Function(x) Not TypeOf x Is VSMain).ToList()
            f.Close()
        Next
        Initialization()
    End Sub

    ' Entered top-down; the grids are laid bottom-up from the slope face (20,10)-(40,20).
    <Fact>
    Public Sub GridArrayLaysGridsFromTheSlopeFace()
        OpenModel()
        Generate(Forms.GridArray, "19", "11", "2", "24")
        Assert.Equal({"22.00,11.00,46.00,11.00,1.00", "26.00,13.00,50.00,13.00,1.00", "30.00,15.00,54.00,15.00,1.00", "34.00,17.00,58.00,17.00,1.00", "38.00,19.00,62.00,19.00,1.00"}, Lines(3))
        Assert.Equal(5, Control(3))
        Assert.False(Saved)
    End Sub

    ' With a free length, each nail is an unbonded part from just outside the face and a bonded
    ' part after it, both at 15 degrees down.
    <Fact>
    Public Sub NailArrayLaysUnbondedAndBondedParts()
        OpenModel()
        Generate(Forms.NailArray, "14", "17", "3", "15", "2", "10")
        Assert.Equal({"27.95,14.00,29.93,13.48,1.00", "33.95,17.00,35.93,16.48,1.00"}, Lines(8))
        Assert.Equal({"29.93,13.48,39.59,10.89,1.00", "35.93,16.48,45.59,13.89,1.00"}, Lines(9))
    End Sub

    <Fact>
    Public Sub PileArrayLaysARowOfPiles()
        OpenModel()
        Generate(Forms.PileArray, "15", "30", "2", "12", "3")
        Assert.Equal({"30.00,3.00,30.01,15.00,1.00", "32.00,3.00,32.01,15.00,1.00", "34.00,3.00,34.01,15.00,1.00"}.OrderBy(Function(r) r), Lines(10).OrderBy(Function(r) r))
        Assert.Equal(3, Control(10))
    End Sub

    ' From a group selection the grids start on the first selected line, which is then removed.
    <Fact>
    Public Sub GridArrayFromASelectionStartsOnTheSelectedLine()
        OpenModel()
        LineInfo(Control(11), 0) = 29 : LineInfo(Control(11), 1) = 50 : LineInfo(Control(11), 2) = 10 : LineInfo(Control(11), 3) = 60 : LineInfo(Control(11), 4) = 20
        LineNumber = Control(11) + 1
        Arrange()
        ReDim SelectedLines(300, 0)
        SelectedLines(0, 0) = Enumerable.Range(0, Control(11)).First(Function(i) LineInfo(i, 0) = 29)
        NSelected = 1
        ActiveOn = 14
        DialogValues = {"12", "18", "2", "5"}
        LineActions()
        Assert.Equal({"52.00,12.00,57.00,12.00,1.00", "54.00,14.00,59.00,14.00,1.00", "56.00,16.00,61.00,16.00,1.00", "58.00,18.00,63.00,18.00,1.00"}, Lines(3))
        Assert.Empty(Lines(29))
        ActiveOn = 16
        DialogValues = {}
        LineActions()
        Assert.Equal("PileArray", DialogSeen)
    End Sub

    ' Only the top grid reaches past the critical circle; the others end short of it.
    <Fact>
    Public Sub GeogridRunFillsTheGridForceTable()
        RunReinforcedSlope()
        Assert.Contains("Calculation is completed.", Messages)
        Assert.True(Window.TabControl1.Visible And Window.Button16.Enabled)
        Dim rows = Enumerable.Range(0, 5).Select(Function(i) Window.DataGridView3.Rows(i)).ToList()
        Assert.Equal({"19.00", "17.00", "15.00", "13.00", "11.00"}, rows.Select(Function(r) CStr(r.Cells(0).Value)))
        Assert.Equal(Format(GridRein(0, 0, 2), "##0.0"), rows(0).Cells(1).Value)
        Assert.True(GridRein(0, 0, 2) > 0)
        Assert.Equal({"Pullout", "No Pullout Length", "No Pullout Length", "No Pullout Length", "No Pullout Length"}, rows.Select(Function(r) CStr(r.Cells(2).Value)))
    End Sub

    ' The nail at 17 reaches the circle near its tip; the one at 14 ends short of it.
    <Fact>
    Public Sub NailRunFillsTheNailForceTable()
        RunReinforcedSlope()
        Assert.Contains("Do you want to use FHWA method?", Messages)
        Assert.True(Window.Button17.Enabled)
        Assert.Equal({"17.00", "14.00"}, {0, 1}.Select(Function(i) CStr(Window.DataGridView4.Rows(i).Cells(0).Value)))
        Assert.Equal(Format(NailRein(0, 0, 2), "##0.0"), Window.DataGridView4.Rows(0).Cells(1).Value)
        Assert.Equal({"Pullout", "No Pullout Length"}, {0, 1}.Select(Function(i) CStr(Window.DataGridView4.Rows(i).Cells(2).Value)))
    End Sub

    ' With the FHWA method each nail's depth is taken below the top of the model, so the nails
    ' that reach past the critical circle of a grid search carry tension.
    <Fact>
    Public Sub FhwaNailRunGivesNailForces()
        AnswerYes = True
        OpenModel()
        Generate(Forms.NailArray, "11", "19", "2", "15", "3", "9")
        Window = OpenWindow()
        Window.CheckBox1.Checked = False
        Run()
        Assert.Contains("Do you want to use FHWA method?", Messages)
        Dim rows = Enumerable.Range(0, 5).Select(Function(i) Window.DataGridView4.Rows(i)).ToList()
        Assert.Equal({"Pullout", "Pullout", "Pullout", "No Pullout Length", "Pullout"}, rows.Select(Function(r) CStr(r.Cells(2).Value)))
        Assert.All(rows.Where(Function(r) CStr(r.Cells(2).Value) = "Pullout"), Sub(r) Assert.True(Val(r.Cells(1).Value) > 0))
    End Sub

    ' The force picture's legend title opens the range dialog; a maximum below the minimum is refused.
    <Fact>
    Public Sub ForceLegendRangeIsSetInMinMaxForce()
        RunReinforcedSlope()
        ' The main window is up while the program runs; the redraw after the dialog goes through it.
        Dim main = Forms.VSMain.Handle
        Window.Button16.PerformClick()
        Assert.Equal("Reinforcement (kn/m)", Forms.VSMain.Force_Label.Text)
        Dim range = Forms.Min_Max_Force
        range.Show()
        Assert.Equal(CStr(MinReinf), range.TextBox1.Text)
        range.TextBox1.Text = "50"
        range.TextBox2.Text = "10"
        Messages.Clear()
        range.Button1.PerformClick()
        Assert.Contains("最小值必须小于最大值", Messages)
        Assert.NotEqual(50, MinReinf)
        range.TextBox1.Text = "0"
        range.TextBox2.Text = "40"
        range.Button1.PerformClick()
        Application.DoEvents()
        Assert.Equal(0, MinReinf)
        Assert.Equal(40, MaxReinf)
    End Sub

    ' Facing of the nails in the table: the nail's spacings, the studs of the shipped list, the checks.
    <Fact>
    Public Sub NailFacingDesignChecksTheSelectedNail()
        RunReinforcedSlope()
        Window.Button17.PerformClick()
        Dim facing = Forms.frmNailFacing
        Assert.Equal({"17.00", "14.00"}, facing.ComboBox1.Items.Cast(Of Object).Select(Function(o) CStr(o)))
        facing.ComboBox1.SelectedIndex = 0
        Assert.Equal("1.50", facing.TextBox1.Text)
        Assert.Equal("3.00", facing.TextBox2.Text)
        facing.ComboBox2.SelectedIndex = 1
        Assert.Equal("16", facing.TextBox9.Text)
        facing.ComboBox3.SelectedIndex = 0
        facing.ComboBox4.SelectedIndex = 2
        facing.ComboBox5.SelectedIndex = 2
        facing.ComboBox6.SelectedIndex = 0
        facing.ComboBox7.SelectedIndex = 1
        For Each box In {"TextBox3:50", "TextBox4:20", "TextBox5:200", "TextBox6:200", "TextBox12:100", "TextBox28:200", "TextBox29:400", "TextBox13:400", "TextBox15:400", "TextBox19:400"}
            facing.Controls.Find(box.Split(":"c)(0), True)(0).Text = box.Split(":"c)(1)
        Next
        Messages.Clear()
        facing.AnalysisToolStripMenuItem.PerformClick()
        Assert.Empty(Messages)
        Assert.True(Val(facing.Label63.Text) > 0)
        Assert.True(Val(facing.Label111.Text) > 0)
        ' In metric the factored punching capacities (φ 1) show the nominal ones in kN.
        Assert.Equal(facing.Label113.Text, facing.Label112.Text)
        Assert.Equal(facing.Label121.Text, facing.Label120.Text)
        ' The studs' capacity in kN over their area in mm² is their 400 MPa grade.
        Assert.InRange(Val(facing.Label130.Text) / Val(facing.Label131.Text), 0.39, 0.41)
    End Sub

    ' Pile without downslope support: the pile takes what the upslope part needs for FS 1.5, so
    ' the upslope FS with the pile comes out as 1.5.
    <Fact>
    Public Sub PileDesignGivesTheForcesForTheUpslopeFS()
        OpenModel()
        NModule(2) = 1
        If dsLRFD.Tables(dbName) Is Nothing Then SysFileName = VSPath & "VS5PF.dll" : DataConnection()
        Generate(Forms.PileArray, "15", "30", "2", "12", "1")
        Window = OpenWindow()
        Window.CheckBox3.Checked = True
        Window.TextBox6.Text = "1.5"
        Window.TextBox7.Text = "1.2"
        Run()
        Assert.Equal(2, FEMModule.ICase)
        Assert.True(PILFOR(0, 0) > 0 And PILFOR(0, 1) > 0)
        Assert.Equal(Format(PILFOR(0, 0), "##"), Window.Label22.Text)
        Assert.Equal(Format(PILFOR(0, 1), "##"), Window.Label23.Text)
        Assert.Equal(Format(1.5 * PILFOR(0, 0) - PILFOR(0, 1), "##"), Window.Label27.Text)
        Assert.Equal("1.5", Window.Label24.Text)
        Assert.True(Forms.Shoring_Results.Visible)
        Assert.Equal(Format(InternalData(0, 0), "#.#0"), Forms.Shoring_Results.DataGridView1.Rows(0).Cells(0).Value)
        Assert.Equal(Shoring.mRow + 1, Forms.Shoring_Results.DataGridView1.Rows.Count - 1)
    End Sub

    ' With downslope support the downslope FS must be at least 1; the design stops there.
    <Fact>
    Public Sub PileDesignRefusesADownslopeFSBelowOne()
        OpenModel()
        NModule(2) = 1
        If dsLRFD.Tables(dbName) Is Nothing Then SysFileName = VSPath & "VS5PF.dll" : DataConnection()
        Generate(Forms.PileArray, "15", "30", "2", "12", "1")
        Window = OpenWindow()
        Window.CheckBox3.Checked = True
        Window.CheckBox4.Checked = True
        Window.TextBox6.Text = "1.5"
        Window.TextBox7.Text = "0.8"
        Run()
        Assert.Equal(1, FEMModule.ICase)
        Assert.Contains("Downslope FS cannot be less then 1", Messages)
        Assert.Equal("", Window.Label27.Text)
        Assert.False(Forms.Shoring_Results.Visible)
    End Sub

    ' The report's shoring table has one row per shoring section, not per nail material.
    <Fact>
    Public Sub ReportListsEveryShoringSection()
        OpenModel()
        If dsShoreInfo.Tables(dbName2) Is Nothing Then DataConnection2()
        ShoringName(1) = "Pile B"
        Control2(12) = 2
        ReportGenerator1()
        Dim names = dsShoreInfo.Tables(dbName2).Rows.Cast(Of DataRow).Where(Function(r) r.RowState <> DataRowState.Deleted).Select(Function(r) CStr(r.Item(1)))
        Assert.Equal({"Pile A", "Pile B"}, names)
    End Sub
End Class
