Imports System.Windows.Forms
Imports WindowsApplication1.Module1
Imports WindowsApplication1.FEM2D
Imports WindowsApplication1.Flow

''' <summary>
''' Finite elements and the pile-supported embankment, run through the main window's FEM strip, the
''' iteration window and the embankment routine. fem_block.slp is a 60 m wide, 10 m deep clay block
''' (γ 20, E 10000, ν 0.3) on rollers with a fixed base; embankment.slp has nine piles under a 5 m
''' fill with a 20 kPa surcharge. The mesher is the program's setting Mesher (the stand-in in stubs/).
''' Message boxes are answered Yes where they ask, and kept in Messages; OnForm handles the other
''' windows a run opens.
''' </summary>
Public Class FemTests
    Implements IDisposable

    Private Messages As New List(Of String)
    Private OnForm As Func(Of Form, Boolean)
    Private WithEvents Answer As New Timer With {.Interval = 50}
    Private ReadOnly WorkDir As String = Path.Combine(Path.GetTempPath(), "femtests")
    Private ReadOnly Forms As Global.WindowsApplication1.My.MyProject.MyForms = Global.WindowsApplication1.My.MyProject.Forms
    Private ReadOnly Main As VSMain = Forms.VSMain

    Public Sub New()
        Directory.CreateDirectory(WorkDir)
        For Each f In Directory.GetFiles(WorkDir) : File.Delete(f) : Next
        Directory.SetCurrentDirectory(WorkDir)
        VSPath = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c) & "\"
        Answer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Answer.Stop()
        KeyModule.Keynumber = 0
        Array.Clear(NModule, 0, NModule.Length)
    End Sub

    Private InOnForm As Boolean

    Private Sub Answer_Tick(sender As Object, e As EventArgs) Handles Answer.Tick
        Dim forms = Application.OpenForms.Cast(Of Form).ToList()
        Dim boxes = forms.Where(Function(f) f.GetType().Name = "MessageBoxForm").ToList()
        For Each f In boxes
            Messages.Add(CStr(f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)))
            Dim yes = AllControls(f).OfType(Of Button).FirstOrDefault(Function(b) b.Text.Replace("&", "") = "Yes")
            If yes IsNot Nothing Then yes.PerformClick() Else f.Close()
        Next
        If boxes.Count > 0 OrElse InOnForm OrElse OnForm Is Nothing Then Return
        For Each f In forms.Where(Function(x) x.Visible)
            InOnForm = True
            Dim done = OnForm(f)
            InOnForm = False
            If done Then
                OnForm = Nothing
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Picks an entry of one of the FEM strip's lists; picking the entry it already shows runs the
    ''' list's handler as picking it anew would.
    ''' </summary>
    Private Sub Pick(ByVal list As ToolStripComboBox, ByVal index As Integer, ByVal handler As String)
        If list.SelectedIndex <> index Then
            list.SelectedIndex = index
        Else
            GetType(VSMain).GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Main, {list, EventArgs.Empty})
        End If
    End Sub

    Private Shared Function AllControls(ByVal c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control).SelectMany(Function(x) {x}.Concat(AllControls(x)))
    End Function

    ''' <summary>
    ''' Opens a project as the program does (read, scale) and meshes it with the FEM strip's mesh
    ''' list, the licence's KeyNumber 4 set for this test.
    ''' </summary>
    Private Sub Mesh(ByVal name As String, Optional ByVal analysisType As Integer = 0)
        ProjectFileTests.ReadSample(name)
        KeyModule.Keynumber = 4
        KeyModule.Key_Assign()
        ScaleFinder()
        LineNumber = Control(11)
        NELEM = 0
        Main.ToolStripComboBox3.SelectedIndex = analysisType
        Pick(Main.ToolStripComboBox2, 0, "ToolStripComboBox2_SelectedIndexChanged")
    End Sub

    ''' <summary>Runs the FEM strip's run button with the yield criterion chosen.</summary>
    Private Sub RunFem(ByVal criterion As Integer)
        Pick(Main.ToolStripComboBox7, criterion, "ToolStripComboBox7_SelectedIndexChanged")
        Main.ToolStripButton8.PerformClick()
    End Sub

    Private Function TopSettlement() As Double
        ' Vertical displacement of the node at the top middle of the block.
        Dim top = Enumerable.Range(1, NPOIN).Where(Function(n) Math.Abs(COORD(n, 2) - 10) < 0.001).OrderBy(Function(n) Math.Abs(COORD(n, 1) - 30)).First()
        Return TDISP((top - 1) * 2 + 2)
    End Function

    ''' <summary>
    ''' Adds a type 4 line with a uniform pressure q (load 1) from (x1, y1) to (x2, y2), drawn in
    ''' that order, to the model as the load dialog would.
    ''' </summary>
    Private Sub LoadLine(ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double, ByVal q As Double)
        Dim n = Control(11)
        LineInfo(n, 0) = 4 : LineInfo(n, 1) = x1 : LineInfo(n, 2) = y1 : LineInfo(n, 3) = x2 : LineInfo(n, 4) = y2 : LineInfo(n, 5) = 1
        LoadInfo(0, 0) = 0 : LoadInfo(0, 1) = q : LoadInfo(0, 2) = 0
        Control(11) = n + 1 : Control(4) = 1
    End Sub

    ' Hand value for the block: one-dimensional compression under its own weight, settlement
    ' γH²/(2M) with M = E(1-ν)/((1+ν)(1-2ν)) = 13461.5, so 20 × 10² / 26923 = 0.07429 m.
    Private Const HandSettlement As Double = 0.07429

    <Fact>
    Public Sub MeshIsReadBackFromTheMeshersFiles()
        Mesh("fem_block.slp")
        Dim header = File.ReadAllLines("section.1.ele")(0).Split(" "c)
        Assert.True(NELEM > 100)
        Assert.Equal(CInt(header(0)), NELEM)
        Dim area = 0.0
        For e = 1 To NELEM
            Dim n = Enumerable.Range(1, 6).Select(Function(k) LNODS(e, k)).ToArray()
            ' Mid-side nodes 4, 5, 6 sit half way along sides 1-2, 2-3 and 3-1.
            For Each s In {({0, 1, 3}), ({1, 2, 4}), ({2, 0, 5})}
                Assert.Equal((COORD(n(s(0)), 1) + COORD(n(s(1)), 1)) / 2, COORD(n(s(2)), 1), 6)
                Assert.Equal((COORD(n(s(0)), 2) + COORD(n(s(1)), 2)) / 2, COORD(n(s(2)), 2), 6)
            Next
            area += ((COORD(n(1), 1) - COORD(n(0), 1)) * (COORD(n(2), 2) - COORD(n(0), 2)) - (COORD(n(2), 1) - COORD(n(0), 1)) * (COORD(n(1), 2) - COORD(n(0), 2))) / 2
        Next
        Assert.Equal(600.0, area, 3)
        ' Nodes on the outline carry boundary marker 1, the ones inside 0.
        For i = 1 To NPOIN
            Dim onOutline = COORD(i, 2) < 0.001 Or COORD(i, 1) < 0.001 Or COORD(i, 1) > 59.999 Or COORD(i, 2) > 9.999
            Assert.Equal(If(onOutline, 1.0, 0.0), COORD(i, 3))
        Next
    End Sub

    <Fact>
    Public Sub MeshingNeedsTheLicenceKey()
        ProjectFileTests.ReadSample("fem_block.slp")
        KeyModule.Keynumber = 0
        ScaleFinder()
        Pick(Main.ToolStripComboBox2, 0, "ToolStripComboBox2_SelectedIndexChanged")
        Assert.False(File.Exists("section.poly"))
        Assert.False(File.Exists("section.1.ele"))
    End Sub

    <Fact>
    Public Sub ElasticBlockSettlesUnderItsOwnWeightAsTheHandValue()
        Mesh("fem_block.slp")
        RunFem(0)
        Assert.InRange(-TopSettlement(), HandSettlement * 0.98, HandSettlement * 1.02)
        Assert.True(Main.ToolStripComboBox1.Enabled)
    End Sub

    <Fact>
    Public Sub MohrCoulombRunStartsFromTheCalculateButton()
        Mesh("fem_block.slp")
        RunFem(3)
        Assert.True(Forms.frmFEMCal.Visible)
        Forms.frmFEMCal.Button1.PerformClick()
        ' At rest (K0 = ν/(1-ν) = 0.43 above Ka = 0.33 for φ 30°) the block does not yield, so the
        ' elasto-plastic run ends on the elastic answer.
        Assert.InRange(-TopSettlement(), HandSettlement * 0.98, HandSettlement * 1.02)
        Assert.Equal("Yes", Forms.frmFEMCal.Label13.Text)
        Assert.False(Forms.frmFEMCal.Button1.Enabled)
        Forms.frmFEMCal.Close()
    End Sub

    <Fact>
    Public Sub RunWithoutAMeshSaysSo()
        ProjectFileTests.ReadSample("fem_block.slp")
        NELEM = 0
        Messages.Clear()
        RunFem(0)
        Assert.Contains("Mesh has not been generated", Messages)
    End Sub

    <Fact>
    Public Sub LegendRangeIsRedrawnFromTheDialog()
        Mesh("fem_block.slp")
        RunFem(0)
        Pick(Main.ToolStripComboBox1, 2, "ToolStripComboBox1_SelectedIndexChanged1")
        Assert.Equal(Units(0), Main.Force_Label.Text)
        Messages.Clear()
        ' First a range with the minimum not below the maximum, refused with the program's
        ' message; then 0 to 0.05. The clicks are posted, as a click's own message box needs the
        ' answering timer free.
        Const refused = "最小值必须小于最大值"
        Dim clicked = False
        OnForm = Function(f)
                     If Not TypeOf f Is Min_Max_Force Then Return False
                     If clicked AndAlso Not Messages.Contains(refused) Then Return False
                     Dim d = DirectCast(f, Min_Max_Force)
                     Dim second = Messages.Contains(refused)
                     d.TextBox1.Text = If(second, "0", "0.05")
                     d.TextBox2.Text = "0.05"
                     clicked = True
                     d.BeginInvoke(New Action(AddressOf d.Button1.PerformClick))
                     Return second
                 End Function
        Forms.Min_Max_Force.ShowDialog()
        ' Disposed here, as the message box it owned would otherwise be finalized after the fonts.
        Forms.Min_Max_Force.Dispose()
        Assert.Contains(refused, Messages)
        Assert.Equal(0.0F, Valuemin)
        Assert.Equal(0.05F, Valuemax)
    End Sub

    <Fact>
    Public Sub DataLineListsTheValuesAlongIt()
        Mesh("fem_block.slp")
        RunFem(0)
        Pick(Main.ToolStripComboBox1, 2, "ToolStripComboBox1_SelectedIndexChanged1")
        ' The data line is one of the shapes the main window makes when it loads.
        DrawingTests.MakeShapes()
        DischargeLine.X1 = ScreenX(30) : DischargeLine.Y1 = ScreenY(1)
        DischargeLine.X2 = ScreenX(30) : DischargeLine.Y2 = ScreenY(9)
        Dim rows As New List(Of Double)
        OnForm = Function(f)
                     If Not TypeOf f Is frmList Then Return False
                     For Each r As DataGridViewRow In Forms.frmList.DataGridView1.Rows
                         If Not r.IsNewRow Then rows.Add(Val(CStr(r.Cells(2).Value)))
                     Next
                     f.Close()
                     Return True
                 End Function
        FindValue(PageNo)
        Assert.True(rows.Count > 3)
        ' Displacements grow from near the fixed base to near the top.
        Assert.True(rows.Last() > rows.First())
        Assert.Equal(0, Forms.frmList.DataGridView1.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow))
    End Sub

    <Fact>
    Public Sub ReportNamesThePlaneStressAnalysis()
        DataConnection2()
        Mesh("fem_block.slp", 1)
        RunFem(0)
        FEM2DReport()
        Assert.Equal("Plane Stress", CStr(dsTemp.Tables(dbName2).Rows.Cast(Of DataRow).First(Function(r) r.RowState <> DataRowState.Deleted).Item(5)))
    End Sub

    <Fact>
    Public Sub PileForcesAreListedElementByElement()
        Mesh("embankment.slp")
        Assert.Contains("Do you want to include piles?", Messages)
        RunFem(0)
        ' The pile at x = 20 picked with the group selection (a box dragged round it), then the
        ' selection's action 结构单元的内力.
        Dim pile = Enumerable.Range(0, Control(11)).First(Function(i) LineInfo(i, 0) = 10 AndAlso LineInfo(i, 1) = 20)
        DrawingTests.MakeShapes()
        NewSelection = True
        ZoomX = ScreenX(19.5) : ZoomY = ScreenY(18)
        ZoomXX = ScreenX(20.5) : ZoomYY = ScreenY(12)
        GroupSelectPro2()
        Assert.Equal(1, NSelected)
        ActiveOn = 7
        Dim rows As New List(Of Object())
        OnForm = Function(f)
                     If Not TypeOf f Is frmList2 Then Return False
                     For Each r As DataGridViewRow In Forms.frmList2.DataGridView1.Rows
                         If Not r.IsNewRow Then rows.Add(r.Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value).ToArray())
                     Next
                     f.Close()
                     Return True
                 End Function
        LineActions()
        Assert.Equal("Beam# ", rows(0)(0))
        Assert.Equal(CStr(pile), rows(0)(1))
        Dim elements = Enumerable.Range(1, NELEP).Count(Function(e) LNODP(e, 3) = pile)
        Assert.True(elements > 1)
        Assert.Equal(elements, rows.Count - 1)
        ' One row per element along the pile, each at its middle, sinking under the fill.
        For Each r In rows.Skip(1)
            Assert.Equal("20.00", r(0))
            Assert.InRange(Val(r(1)), 10.0, 20.0)
            Assert.True(Val(r(3)) < 0)
        Next
        ' The displacements listed are the means of the element's two nodes, x and y.
        Dim first = Enumerable.Range(1, NELEP).First(Function(e) LNODP(e, 3) = pile)
        Dim n1 = LNODP(first, 1), n2 = LNODP(first, 2)
        Assert.Equal(Format((CDbl(TDISP((n1 - 1) * 2 + 2)) + CDbl(TDISP((n2 - 1) * 2 + 2))) * 0.5, "Scientific"), rows(1)(3))
        Assert.Equal(Format((CDbl(TDISP((n1 - 1) * 2 + 1)) + CDbl(TDISP((n2 - 1) * 2 + 1))) * 0.5, "Scientific"), rows(1)(2))
    End Sub

    <Fact>
    Public Sub AddingAStageBeyondTheStoreIsRefused()
        ProjectFileTests.ReadSample("fem_block.slp")
        Delete_All_Stages()
        ' 300 lines, the most a model holds: the store's 2001 rows take six such stages.
        Control(11) = 300
        Messages.Clear()
        ' Each pick of the stage menu's first item adds the next stage.
        For i = 1 To 7
            Main.ToolStripComboBox6.SelectedIndex = -1
            Main.ToolStripComboBox6.SelectedIndex = 0
        Next
        Assert.Equal(6, Control2(21))
        Assert.Equal(6, Main.ToolStripComboBox5.Items.Count)
        Assert.Contains("No room for another stage.", Messages)
    End Sub

    ''' <summary>Runs the embankment with 16 piles and returns the pile-top force its window shows.</summary>
    Private Function RunEmbankment() As String
        Dim force As String = Nothing
        OnForm = Function(f)
                     If Not TypeOf f Is frmEmb Then Return False
                     force = CStr(Forms.frmEmb.DataGridView1.Rows(4).Cells(2).Value)
                     f.Close()
                     Return True
                 End Function
        Control(20) = 16
        Embankment.Pile_Supported_Embankment()
        Return force
    End Function

    ' Pile-top force of the arching method: σs = 72.21 kPa on the soil between caps (triangular
    ' layout, spacing 2.5 m, arch span 5 m, Kp = 3), the rest of (γH + q) = 120 kPa on the tributary
    ' area 7.8125 m² goes to the 1 m² cap: (120 - 72.21) × 7.8125 + 72.21 = 445.59 kN.
    <Fact>
    Public Sub EmbankmentGivesThePileTopForceOfTheArchingMethod()
        ProjectFileTests.ReadSample("embankment.slp")
        ScaleFinder()
        Assert.Equal("445.59", RunEmbankment())
        Assert.Equal(2, Messages.Count)
    End Sub

    <Fact>
    Public Sub EmbankmentRefusesAPileWithoutCrossSection()
        ProjectFileTests.ReadSample("embankment.slp")
        ScaleFinder()
        ShoringProp(0, 2) = 0
        Embankment.Pile_Supported_Embankment()
        Assert.Contains("Cross section and modulus of the pile must be greater than zero.", Messages)
        Assert.False(Forms.frmEmb.Visible)
    End Sub

    ' Four geogrid layers (strength 200) within the 2.5 m arch height of the pile tops: the first
    ' three count 1, 2/3 and 1/3, the fourth no more, so the strength over the 2.5 m spacing is
    ' 2.5 × 200 × 2 = 1000, and the run goes on to the same pile-top force.
    <Fact>
    Public Sub EmbankmentWithFourGridLayersOverThePiles()
        ProjectFileTests.ReadSample("embankment.slp")
        ScaleFinder()
        For Each level In {20.8!, 21.3!, 21.8!}
            LineInfo(Control(11), 0) = 3 : LineInfo(Control(11), 1) = 0 : LineInfo(Control(11), 2) = level
            LineInfo(Control(11), 3) = 40 : LineInfo(Control(11), 4) = level : LineInfo(Control(11), 5) = 1
            Control(11) += 1
        Next
        Assert.Equal("445.59", RunEmbankment())
        Assert.Equal(1000.0!, Embankment.Strength_Grid, 2)
    End Sub

    ' A 200 kPa strip on the block's top from x = 25 to 35 settles it the same however the load
    ' line was drawn.
    <Fact>
    Public Sub StripLoadDrawnRightToLeftSettlesTheBlockAsDrawnLeftToRight()
        Dim settlement As New List(Of Double)
        For Each start In {25, 35}
            Mesh("fem_block.slp")
            LoadLine(start, 10, 60 - start, 10, 200)
            RunFem(0)
            settlement.Add(TopSettlement())
        Next
        Assert.True(-settlement(0) > HandSettlement * 1.5)
        Assert.Equal(settlement(0), settlement(1), 6)
    End Sub

    ' DistributeLoad3 and DistributeLoad4, the other two ways of putting a load line on the mesh,
    ' find the same edges as the run's DistributeLoad, whichever way the line was drawn and when it
    ' is vertical: the strip on the top and the block's left side, each drawn both ways.
    <Fact>
    Public Sub EveryLoadDistributerFindsReversedAndVerticalLines()
        Mesh("fem_block.slp")
        LoadLine(25, 10, 35, 10, 200)
        Dim line = Control(11) - 1
        For Each ends In {({25.0, 10, 35, 10}), ({35.0, 10, 25, 10}), ({0.0, 0, 0, 10}), ({0.0, 10, 0, 0})}
            For k = 0 To 3 : LineInfo(line, k + 1) = ends(k) : Next
            Dim found As New List(Of Integer)
            For Each distribute In New Action(Of Integer)() {AddressOf DistributeLoad, AddressOf DistributeLoad3, AddressOf DistributeLoad4}
                distribute(0)
                found.Add(NEDGE)
            Next
            Assert.True(found(0) > 0)
            Assert.Equal({found(0), found(0)}, {found(1), found(2)})
        Next
    End Sub

    ' A later stage puts its change of surcharge (Stage column 3) on the load lines: 200 then 250
    ' kPa gives 50 kPa down on the strip, in each of the three distributers.
    <Fact>
    Public Sub StageSurchargeChangeLoadsTheLoadLines()
        Mesh("fem_block.slp")
        LoadLine(25, 10, 35, 10, 200)
        Shoring.IStage = 1 : Shoring.Stage(0, 3) = 200 : Shoring.Stage(1, 3) = 250
        Try
            For Each distribute In New Action(Of Integer)() {AddressOf DistributeLoad, AddressOf DistributeLoad3, AddressOf DistributeLoad4}
                distribute(1)
                Assert.True(NEDGE > 0)
                Assert.Equal({50.0, 0.0}, {PRESS(NEDGE, 2, 1), PRESS(NEDGE, 2, 2)})
            Next
        Finally
            Shoring.IStage = 0 : Shoring.Stage(0, 3) = 0 : Shoring.Stage(1, 3) = 0
        End Try
    End Sub

    ' Under a 200 kPa strip some Gauss points have sig22 above sig11. At every point the stored
    ' angle (slot 8) turns sig11, sig22 and sig12 into the major principal stress (slot 6).
    <Fact>
    Public Sub PrincipalAngleIsThatOfTheMajorStress()
        Mesh("fem_block.slp")
        LoadLine(25, 10, 35, 10, 200)
        RunFem(0)
        Dim points = From e In Enumerable.Range(1, NELEM) From g In Enumerable.Range(1, 7) Select e, g
        Assert.Contains(points, Function(pt) ASTRE(pt.e, pt.g, 3) > ASTRE(pt.e, pt.g, 2) + 1)
        For Each pt In points
            Dim a = ASTRE(pt.e, pt.g, 8) * Math.PI / 180
            Dim major = ASTRE(pt.e, pt.g, 2) * Math.Cos(a) ^ 2 + ASTRE(pt.e, pt.g, 3) * Math.Sin(a) ^ 2 + ASTRE(pt.e, pt.g, 4) * Math.Sin(2 * a)
            Assert.True(Math.Abs(major - ASTRE(pt.e, pt.g, 6)) < 0.001 * (Math.Abs(ASTRE(pt.e, pt.g, 6)) + 1))
        Next
    End Sub

    ' A linear load down the block's left side drawn from the top, 0 kPa there and 100 kPa at the
    ' base: the pressure on each loaded node is 100 × (10 - y) / 10.
    <Fact>
    Public Sub LinearLoadDownAVerticalLineStartsAtItsFirstEnd()
        DrawingTests.MakeShapes()
        Mesh("fem_block.slp")
        LoadLine(0, 10, 0, 0, 0)
        LoadInfo(0, 0) = 0 : LoadInfo(0, 1) = 100 : LoadInfo(0, 2) = 1
        RunFem(0)
        Assert.True(NEDGE > 0)
        For e = 1 To NEDGE
            For k = 1 To 3
                Assert.Equal(100 * (10 - COORD(NOPRS(e, k), 2)) / 10, Math.Abs(PRESS(e, k, 1)), 3)
            Next
        Next
    End Sub
End Class
