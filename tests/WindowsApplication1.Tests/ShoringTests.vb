Imports WindowsApplication1.Module1

''' <summary>
''' Excavation shoring on shoring_staged.slp: a wall at X 20 from 20 down to 4, struts at 18 and
''' 14, sand over clay, three stages (dig to 17 with no strut, to 13 with strut 1, to 12 with both).
''' Message boxes are answered with OK and kept in Messages.
''' </summary>
<FreshState>
Public Class ShoringTests
    Implements IDisposable

    Private Messages As New List(Of String)
    Private WithEvents Answer As New System.Windows.Forms.Timer With {.Interval = 50}

    ''' <summary>
    ''' Reads the project as the program's open does: the stage table allocated as Initialization
    ''' does, the drawing shapes and scale, the line count.
    ''' </summary>
    Private Sub ReadProject()
        ReDim Shoring.StageBracingTable(30, 30, 0)
        ProjectFileTests.ReadSample("shoring_staged.slp")
        TrialOn = False
        VSPath = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c) & "\"
        DrawingTests.MakeShapes()
        ScaleFinder()
        LineNumber = Control(11)
        Answer.Start()
    End Sub

    Private Sub Answer_Tick(sender As Object, e As EventArgs) Handles Answer.Tick
        For Each box In System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form).Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
            Messages.Add(CStr(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box)))
            box.Close()
        Next
        For Each report In System.Windows.Forms.Application.OpenForms.OfType(Of frmReport).ToList()
            report.Close()
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Answer.Stop()
        Shoring.NStage = 0 : Shoring.NSupport = 0 : Shoring.NSoilLayer = 0 : Shoring.StageON = False
        Shoring.BracingType = 0 : Shoring.NPressure = 0
        For Each f In System.Windows.Forms.Application.OpenForms.Cast(Of System.Windows.Forms.Form).Where(Function(w) TypeOf w Is Shore Or TypeOf w Is Shoring_Results Or TypeOf w Is StageSetup).ToList()
            f.Close()
        Next
    End Sub

    ''' <summary>
    ''' The shoring window as the analysis panel's button opens it, then its Run for one stage (the
    ''' whole dig when the stages are off).
    ''' </summary>
    Private Function RunStage(ByVal stage As Integer, Optional ByVal tieBack As Boolean = False, Optional ByVal deadMan As Boolean = False) As Shore
        VSPath = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c) & "\"
        SysFileName = VSPath & "VS5PF.dll"
        dsLRFD.Clear() : dsTemp.Clear()
        DataConnection()
        DataConnection2()
        GetType(VSMain).GetMethod("Button11_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Global.WindowsApplication1.My.MyProject.Forms.VSMain, {Nothing, EventArgs.Empty})
        Dim window = Global.WindowsApplication1.My.MyProject.Forms.Shore
        If Shoring.StageON Then window.ComboBox3.SelectedIndex = stage
        If tieBack Then window.RadioButton6.Checked = True
        window.CheckBox1.Checked = deadMan
        window.Button2.PerformClick()
        Return window
    End Function

    ' The stage dialog edits the block the project file keeps: a changed stage reaches the file
    ' and comes back on reading, and the rest of the file is written back as it was read.
    <Fact>
    Public Sub StageTableGoesThroughTheProjectFile()
        ReadProject()
        Assert.True(Shoring.StageON)
        Dim dialog = Global.WindowsApplication1.My.MyProject.Forms.StageSetup
        dialog.Show()
        Assert.Equal("1,2", dialog.DataGridView3.Rows(2).Cells(4).Value)
        Assert.Equal("Clay", dialog.DataGridView1.Rows(1).Cells(1).Value)
        dialog.DataGridView3.Rows(2).Cells(0).Value = "11.5"
        dialog.DataGridView3.Rows(2).Cells(4).Value = "2"
        dialog.Button1.PerformClick()

        FileSavePro()
        Dim before = File.ReadAllLines(ProjectFileTests.DataFile("shoring_staged.slp"))
        Dim after = File.ReadAllLines(TempFilename)
        Assert.Equal(before.Length, after.Length)
        Dim changed = Enumerable.Range(1, before.Length - 1).Where(Function(i) before(i) <> after(i)).ToList()
        Assert.Equal(2, changed.Count)
        Assert.Equal("11.5,0,0,0", after(changed(0)))

        Shoring.NStage = 0
        FileReadPro()
        Assert.Equal(3, Shoring.NStage)
        Assert.Equal(11.5!, Shoring.Stage(2, 0))
        Assert.Equal(0!, Shoring.StageBracingTable(2, 0, 0))
        Assert.Equal(1!, Shoring.StageBracingTable(2, 1, 0))
        Assert.Equal(1, Shoring.SoilEle1(1))
    End Sub

    ' Last stage: both struts hold the wall; the results window shows their forces.
    <Fact>
    Public Sub ShoringRunGivesTheStrutForcesOfTheStage()
        ReadProject()
        RunStage(2)
        Assert.Equal(2, Shoring.NBracing)
        Assert.Equal(50.2, Shoring.Bracing(0, 1), 1)
        Assert.Equal(94.7, Shoring.Bracing(1, 1), 1)
        Assert.Equal(2.2, Shoring.Embedment, 1)
        Dim results = Global.WindowsApplication1.My.MyProject.Forms.Shoring_Results
        Assert.Equal("50.2", results.DataGridView2.Rows(0).Cells(2).Value)
        Assert.Equal("94.7", results.DataGridView2.Rows(1).Cells(2).Value)
        Assert.Equal(Shoring.mRow + 2, results.DataGridView1.Rows.Count)
        Assert.Empty(Messages)
    End Sub

    ' The report button fills the report tables from the run and opens the report window.
    <Fact>
    Public Sub ReportTakesTheRunIntoTheReportTables()
        ReadProject()
        RunStage(2).Button5.PerformClick()
        Assert.Equal("ShoringReport", strReport)
        Dim project = dsProjectInfo.Tables(dbName2).Rows.Cast(Of Data.DataRow).Last()
        Assert.Equal("墙前支撑", project.Item(12))
        Assert.Equal("常规分析法", project.Item(13))
        Assert.Equal("主动土压力", project.Item(14))
        Assert.Equal(Format(Shoring.Embedment, "#.0"), project.Item(30))
        Dim struts = dsGeogridInfo.Tables(dbName2).Rows.Cast(Of Data.DataRow).Where(Function(r) r.RowState <> Data.DataRowState.Deleted).ToList()
        Assert.Equal(2, struts.Count)
        Assert.Equal(Str(Shoring.Bracing(1, 1)), struts(1).Item(2))
    End Sub

    ' Earlier stages keep only the struts installed by then: none is a cantilever (case 0), the
    ' upper strut alone is the one-strut case (1).
    <Theory>
    <InlineData(0, 0, 0)>
    <InlineData(1, 1, 1)>
    Public Sub StageKeepsItsInstalledStruts(ByVal stage As Integer, ByVal struts As Integer, ByVal shoringCase As Integer)
        ReadProject()
        RunStage(stage)
        Assert.Equal(struts, Shoring.NBracing)
        Assert.Equal(shoringCase, Shoring.ShoringCase)
        Assert.Equal(18.0! * struts, Shoring.Bracing(0, 0))
        Assert.Equal(Shoring.Stage(stage, 0), CSng(Shoring.FrontSoil(0, 1)))
    End Sub

    ' A project without a wall stops at the program's own message; the shoring window stays shut.
    <Fact>
    Public Sub NoWallGivesTheProgramsMessage()
        ReadProject()
        LineInfo(3, 0) = 0
        Dim window = Global.WindowsApplication1.My.MyProject.Forms.VSMain
        GetType(VSMain).GetMethod("Button11_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(window, {Nothing, EventArgs.Empty})
        Assert.Equal({"No retaining wall"}, Messages)
        Assert.Empty(System.Windows.Forms.Application.OpenForms.OfType(Of Shore))
    End Sub

    ' The dig to 13 held by a tie-back from the upper support at (20, 18) down to (35, 13). Only the
    ' sand (30°) above the dig sets the failure plane, not the clay below it (top 8): the plane rises
    ' from (20, 13) at tan(0.785 - 0.2618) = 0.5768 to the wall top, so it cuts the tie-back at X =
    ' 20 + 5 × 0.5768 / (1 + 0.5768 / 3) = 22.419, Y = 17.194. The free length from the head is then
    ' 2.550 and the bond length beyond the cut 13.262 (of 15.811).
    <Fact>
    Public Sub TiebackIsCutWhereTheFailurePlaneCrossesIt()
        ReadProject()
        Control(9) = 1 : Control(11) = 7 : LineNumber = 7 : Control(14) = 1
        LineInfo(6, 0) = 9 : LineInfo(6, 1) = 20 : LineInfo(6, 2) = 18 : LineInfo(6, 3) = 35 : LineInfo(6, 4) = 13 : LineInfo(6, 5) = 1
        NailName(0) = "Anchor" : NailProp(0, 0) = 0.1 : NailProp(0, 1) = 100 : NailProp(0, 2) = 1 : NailProp(0, 4) = 500
        RunStage(1, tieBack:=True)
        Assert.Equal(2, Shoring.ShoringCase)
        Assert.Equal(2.55, Shoring.Bracing(0, 11), 2)
        Assert.Equal(13.26, Shoring.Bracing(0, 9), 2)
        Assert.Empty(Messages)
    End Sub

    ' With the program's own pressure, the struts' envelope takes the soil above the dig (to 12)
    ' only: the sand's unit weight of 18, not the clay below it (top 8).
    <Fact>
    Public Sub ProgramPressureAveragesTheSoilAboveTheDig()
        ReadProject()
        Shoring.NPressure = 2
        RunStage(2)
        Assert.Equal(18.0!, SRWModule.Gamai, 3)
        Assert.Empty(Messages)
    End Sub

    ' The dig to 13 with the upper strut (case 1) is short of the embedment factors at first: the
    ' strut's load on the wall is raised a tenth at a time and each raise is judged on its own
    ' sums, so the ninth (66.1 × 1.1^9 = 155.9) is the first to lift the force factor over 1.5.
    <Fact>
    Public Sub EmbedmentFactorsComeFromTheLastRaiseOfTheStrutLoad()
        ReadProject()
        RunStage(1)
        Dim strutRow = Enumerable.Range(0, 121).Single(Function(r) InternalData(r, 33) <> 0)
        Assert.Equal(-Shoring.Bracing(0, 1) * 1.1 ^ 9, InternalData(strutRow, 33), 1)
        Assert.Equal(1.53, Shoring.FSembx, 2)
        Assert.Equal(1.78, Shoring.FSembm, 2)
    End Sub

    ' A support at the wall top, the dead man's or a strut drawn there, is loaded on the first row
    ' below the top, the row the embedment factors and the shear and moment read: the dead man's
    ' raises of the load end, and the top strut of two counts.
    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub SupportAtTheWallTopIsLoadedBelowTheTopRow(ByVal deadMan As Boolean)
        ReadProject()
        Shoring.StageON = False
        If Not deadMan Then LineInfo(4, 2) = 20 : LineInfo(4, 4) = 20
        RunStage(0, deadMan:=deadMan)
        Assert.Equal(20.0!, Shoring.Bracing(0, 0))
        Assert.Equal(0.0, InternalData(0, 33))
        Assert.True(InternalData(1, 33) < 0)
        Assert.True(Shoring.FSembx > PartialF1(6))
        Assert.Empty(Messages)
    End Sub

    ' The pile run on the wall line shows the slope's forces at the pile in the analysis panel, as
    ' the pile design does: downslope 500 × 1.2 against 400 and 450, downslope FS 1.25, upslope 1.5.
    <Fact>
    Public Sub WallPileRunShowsTheSlopeForces()
        ReadProject()
        NModule(2) = 1
        SysFileName = VSPath & "VS5PF.dll"
        DataConnection()
        DataConnection2()
        Shoring.Index1 = 0 : SUMBS(0) = 500 : FSs(0) = 1.2 : PILFOR(0, 0) = 400 : PILFOR(0, 1) = 450
        Shoring.UpslopeFS = 1.5 : Shoring.DownslopeFS = 1.25 : PartialF(11) = 1 : Shoring.HForce = 130
        Shoring.FindPress3(1)
        Dim panel = Global.WindowsApplication1.My.MyProject.Forms.frmAnalysis
        Assert.Equal({"100", "150", "20", "600", "1.5"}, {panel.Label20.Text, panel.Label21.Text, panel.Label26.Text, panel.Label25.Text, panel.Label24.Text})
    End Sub
End Class
