Imports System.Drawing
Imports WindowsApplication1.Module1

''' <summary>
''' Retaining walls on data/wall1.slp: a 6 m block wall (batter 5°, units 0.2 x 0.3, 20 kN/m³)
''' with three 4.5 m geogrid layers, reinforced soil φ 34°, retained soil φ 30° γ 18, foundation
''' φ 28° c 10 γ 19, a surcharge of 10 live + 5 dead. The windows open as the main window opens
''' them (MSE1, MSE1_1, the generator buttons) and are driven from their Shown event.
''' </summary>
<FreshState>
Public Class WallTests

    Private Shared Function Forms() As WindowsApplication1.My.MyProject.MyForms
        Return WindowsApplication1.My.MyProject.Forms
    End Function

    Private Shared Sub OpenWall()
        ' What the main window's Load makes first: its pools of shapes, through which Arrange
        ' redraws the model and gives each boundary line its soil.
        DrawingTests.OpenMainWindow()
        ProjectFileTests.ReadSample("wall1.slp")
        TrialOn = False
        ' The wall-reinforcement connection row FindConnection2 looks up in the settings database.
        Dim t As New DataTable(dbName)
        t.Columns.Add("ID", GetType(Integer))
        t.Columns.Add("Name", GetType(String))
        t.Columns.Add("Intercept", GetType(Double))
        t.Columns.Add("Angle", GetType(Double))
        t.Columns.Add("MaxCapacity", GetType(Double))
        t.Rows.Add(1, "Block A-Geogrid A", 800, 20, 2000)
        dsWRConnection.Tables.Clear()
        dsWRConnection.Tables.Add(t)
    End Sub

    ''' <summary>
    ''' Opens SRW2 through MSE1, picks the method (Control2(13)) and LRFD, lets setup change the
    ''' boxes, runs it and returns the external results ExResult(0..14).
    ''' </summary>
    Private Shared Function RunMse(ByVal method As Integer, ByVal lrfd As Boolean, Optional ByVal setup As Action(Of SRW2) = Nothing) As String()
        Dim r(14) As String
        Forms.SRW2 = Nothing
        Dim w = Forms.SRW2
        AddHandler w.Shown, Sub()
                                w.ComboBox2.SelectedIndex = method - 1
                                w.CheckBox1.Checked = lrfd
                                If setup IsNot Nothing Then setup(w)
                                w.Button1.PerformClick()
                                For i = 0 To 14
                                    r(i) = ExResult(i).Text
                                Next
                                w.Close()
                            End Sub
        MSE1()
        Return r
    End Function

    Private Shared Sub WithSrw1(ByVal steps As Action(Of SRW1))
        Forms.SRW1 = Nothing
        Dim w = Forms.SRW1
        AddHandler w.Shown, Sub()
                                steps(w)
                                w.Close()
                            End Sub
        MSE1_1()
    End Sub

    ''' <summary>
    ''' FHWA (AASHTO), railway code and guide share the external check: Rankine Ka for φ 30°,
    ''' sliding force 0.5·Ka·18·6² + Ka·(10 + 5)·6 = 138, resistance (19·4.5·6 + 5·4.5)·tan 28°
    ''' + 10·4.5 = 329.7, overturning moment 108·6/3 + 30·6/2 = 306.
    ''' </summary>
    <Theory>
    <InlineData(1)>
    <InlineData(3)>
    <InlineData(4)>
    Public Sub MseWallExternalStabilityByAashtoFamily(ByVal method As Integer)
        OpenWall()
        Dim r = RunMse(method, False)
        Assert.Equal(method, Control2(13))
        Assert.Equal({"0.33", "138.0", "329.7", "2.39", "306.0"}, {r(0), r(4), r(5), r(6), r(7)})
        Assert.NotEqual("", Forms.SRW2.DataGridView1.Rows(2).Cells(9).Value)
    End Sub

    ''' <summary>
    ''' NCMA: Coulomb Ka with δ = φ = 30° on the 5° batter is 0.260; inside the reinforced zone
    ''' φ 34° and δ = 2φ/3 give 0.221.
    ''' </summary>
    <Fact>
    Public Sub MseWallExternalStabilityByNcma()
        OpenWall()
        Dim r = RunMse(2, False)
        Assert.Equal({"0.260", "0.221", "97.7", "345.7", "3.54"}, {r(0), r(3), r(4), r(5), r(6)})
    End Sub

    ''' <summary>
    ''' LRFD picks WFactors row 1 (strength) when the model is not seismic: an earth-pressure
    ''' factor of 1.5 raises the sliding force to 1.5·108 + 30.
    ''' </summary>
    <Fact>
    Public Sub LrfdUsesTheStrengthRow()
        OpenWall()
        WindowsApplication1.AASHTOLRFD.WFactors(1, 5) = 1.5
        Try
            Assert.Equal("192.0", RunMse(1, True)(4))
            Assert.Equal(1, Control2(4))
        Finally
            WindowsApplication1.AASHTOLRFD.WFactors(1, 5) = 1
        End Try
    End Sub

    ''' <summary>
    ''' With 1 m reinforcement the resultant leaves the base: the bearing factor is 0 and the
    ''' overturning factor keeps its own value.
    ''' </summary>
    <Fact>
    Public Sub ResultantOutsideTheBaseZeroesOnlyTheBearingFactor()
        OpenWall()
        For i = 0 To Control(11) - 1
            If LineInfo(i, 0) = 3 Then LineInfo(i, 3) = LineInfo(i, 1) + 1
        Next
        Dim r = RunMse(2, False)
        Assert.Equal("0.57", r(9))
        Assert.Equal("0.00", r(12))
    End Sub

    ''' <summary>
    ''' A sliding resistance factor of 0.8 takes 0.8 of 329.7 = 263.8 in each of the family, and the
    ''' ratio to 138 is 1.91.
    ''' </summary>
    <Theory>
    <InlineData(1)>
    <InlineData(3)>
    <InlineData(4)>
    Public Sub LrfdFactorsSlidingResistanceOnce(ByVal method As Integer)
        OpenWall()
        WindowsApplication1.AASHTOLRFD.WFactors(1, 11) = 0.8
        Try
            Dim r = RunMse(method, True)
            Assert.Equal({"263.8", "1.91"}, {r(5), r(6)})
        Finally
            WindowsApplication1.AASHTOLRFD.WFactors(1, 11) = 1
        End Try
    End Sub

    ''' <summary>
    ''' The ground behind the wall rises from the wall top (10.525, 11) to 12.5 over the 4.5 m of
    ''' reinforcement and is level beyond, so the back slope breaks within the reinforced length.
    ''' </summary>
    Private Shared Sub OpenWallWithRisingCrest()
        OpenWall()
        For i = 0 To Control(11) - 1
            If LineInfo(i, 0) = 1 And LineInfo(i, 1) = 10.525! And LineInfo(i, 2) = 11 Then LineInfo(i, 4) = 12.5
            If LineInfo(i, 0) = 1 And LineInfo(i, 1) = 15.025! Then LineInfo(i, 2) = 12.5 : LineInfo(i, 4) = 12.5
            If LineInfo(i, 0) = 1 And LineInfo(i, 1) = 14.5 And LineInfo(i, 4) = 11 Then LineInfo(i, 4) = 12.5
            If LineInfo(i, 0) = 27 And LineInfo(i, 4) = 11 Then LineInfo(i, 4) = 12.5
        Next
    End Sub

    ''' <summary>
    ''' Railway code: the crest rises hb = 1.5 from the wall top (back slope 7.1°, Rankine Ka 0.341),
    ''' so Ph over H_p = 7.5 is 209.5, and the 1.5 m of back soil, 19·1.5·4.5 = 128.3, weighs on the
    ''' reinforced zone: (513 + 128.3 + 21.4 + 22.5)·tan 28° + 45 = 409.3.
    ''' </summary>
    <Fact>
    Public Sub RailwayCountsTheBackSoil()
        OpenWallWithRisingCrest()
        Dim r = RunMse(3, False)
        Assert.Equal({"209.5", "409.3"}, {r(4), r(5)})
    End Sub

    ''' <summary>
    ''' NCMA, seismic (A 0.2, Kh 0.1): the slope breaks 1.5 up, above H_p = 0.34, so the slope soil
    ''' over the inertia block, 2.7·19·0.34/2 = 8.7 at 6 + 0.34/3, adds Kh times its moment, 5.3, to
    ''' the overturning moment.
    ''' </summary>
    <Fact>
    Public Sub NcmaSeismicOverturningCountsTheSlopeSoil()
        OpenWallWithRisingCrest()
        Control(15) = 1 : SeismicInfo(1) = 0.2 : SeismicInfo(2) = 0
        Try
            Dim r = RunMse(2, False)
            Assert.Equal({"408.5", "4.02"}, {r(7), r(9)})
        Finally
            Control(15) = 0 : SeismicInfo(1) = 0
        End Try
    End Sub

    ''' <summary>
    ''' NCMA with the water outside at 3 above the base: the two lower grids (0.4 and 2.4 up) take
    ''' the retained soil under the water at its submerged weight 19 − 9.81; the top grid is dry.
    ''' </summary>
    <Fact>
    Public Sub NcmaInternalSlidingUnderWater()
        OpenWall()
        RunMse(2, False, Sub(w) w.TextBox7.Text = "3")
        Dim g = Forms.SRW2.DataGridView1
        Assert.Equal({"8.61", "4.88", "3.76"}, {g.Rows(0).Cells(12).Value, g.Rows(1).Cells(12).Value, g.Rows(2).Cells(12).Value})
    End Sub

    ''' <summary>
    ''' NCMA with the retained soil at φ 36°, above the reinforced 34° and the foundation 28°: the
    ''' base slides on the weaker foundation, 10·4.5 + tan 28° times the vertical load, 563.8
    ''' statically (45 + 299.8) and 569.1 in the seismic run with A 0.2 (45 + 302.6).
    ''' </summary>
    <Theory>
    <InlineData(0, "344.8")>
    <InlineData(1, "347.6")>
    Public Sub NcmaBaseSlidesOnTheWeakerFoundation(ByVal seismic As Integer, ByVal resistance As String)
        OpenWall()
        SoilProp(1, 3) = 36
        Control(15) = seismic : SeismicInfo(1) = 0.2 * seismic : SeismicInfo(2) = 0
        Try
            Assert.Equal(resistance, RunMse(2, False)(5))
        Finally
            Control(15) = 0 : SeismicInfo(1) = 0
        End Try
    End Sub

    ''' <summary>
    ''' The same wall with the retained soil listed first, so the reinforced soil is soil 2 while
    ''' the wall face is still line 1: the internal failure plane from the wall top (10.525, 11)
    ''' meets the rising crest behind it at its start.
    ''' </summary>
    <Fact>
    Public Sub NcmaFailurePlaneMeetsTheCrestBehindTheWall()
        OpenWallWithRisingCrest()
        For j = 0 To 19
            Dim p = SoilProp(0, j) : SoilProp(0, j) = SoilProp(1, j) : SoilProp(1, j) = p
        Next
        Dim n = SoilName(0) : SoilName(0) = SoilName(1) : SoilName(1) = n
        ' The soil labels give the lines their soils when MSE1 arranges them.
        For i = 0 To Control2(0) - 1
            LabelInfo(i, 3) = {0, 2, 1, 3}(CInt(LabelInfo(i, 3)))
        Next
        FPoint = 0
        RunMse(2, False)
        Assert.Equal(2, WallLine(0, 6))
        Assert.Equal(10.525!, FPoint, 3)
    End Sub

    ''' <summary>
    ''' NCMA seismic (A 0.2): each grid's sliding resistance is the reinforced soil's friction,
    ''' tan 34°, as in the static run, plus the facing shear. Top grid: 95.8 over 17.2; with the
    ''' retained soil's tan 30° it would be 83.9.
    ''' </summary>
    <Fact>
    Public Sub NcmaSeismicInternalSlidingUsesTheReinforcedSoil()
        OpenWall()
        Control(15) = 1 : SeismicInfo(1) = 0.2 : SeismicInfo(2) = 0
        Try
            RunMse(2, False)
            Dim g = Forms.SRW2.DataGridView1
            Assert.Equal({"5.56", "3.49", "2.63"}, {g.Rows(0).Cells(12).Value, g.Rows(1).Cells(12).Value, g.Rows(2).Cells(12).Value})
        Finally
            Control(15) = 0 : SeismicInfo(1) = 0
        End Try
    End Sub

    ''' <summary>
    ''' A peak acceleration of 0.4 gives Kh = 1.05·0.4 = 0.42, over tan(30° − 10°) on a 10° back
    ''' slope: each of the family says so and shows no results.
    ''' </summary>
    <Theory>
    <InlineData(1)>
    <InlineData(3)>
    <InlineData(4)>
    Public Sub AashtoFamilyStopsWhenThePeakAccelerationIsTooHigh(ByVal method As Integer)
        OpenWall()
        Dim shown = 0
        Dim t As New Windows.Forms.Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each f In Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form)().Where(Function(x) x.GetType().Name = "MessageBoxForm").ToArray()
                                   f.Close() : shown += 1
                               Next
                           End Sub
        SeismicInfo(1) = 0.4
        t.Start()
        Try
            Dim r = RunMse(method, False, Sub(w) w.TextBox16.Text = "10")
            Assert.Equal({"", "", ""}, {r(0), r(4), r(6)})
            Assert.Equal(1, shown)
        Finally
            t.Stop()
            SeismicInfo(1) = 0
        End Try
    End Sub

    <Fact>
    Public Sub LrfdFactorWindowWritesBothRows()
        OpenWall()
        Saved = True
        Forms.LRFDMSE = Nothing
        Dim w = Forms.LRFDMSE
        AddHandler w.Shown, Sub()
                                w.DataGridView1.Rows(5).Cells(1).Value = "1.5"
                                w.DataGridView1.Rows(11).Cells(2).Value = "0.9"
                                w.Button1.PerformClick()
                            End Sub
        Try
            w.ShowDialog()
            Assert.Equal(1.5!, WindowsApplication1.AASHTOLRFD.WFactors(1, 5))
            Assert.Equal(0.9!, WindowsApplication1.AASHTOLRFD.WFactors(2, 11))
            Assert.Equal(1.0!, WindowsApplication1.AASHTOLRFD.WFactors(1, 11))
            Assert.False(Saved)
        Finally
            WindowsApplication1.AASHTOLRFD.WFactors(1, 5) = 1
            WindowsApplication1.AASHTOLRFD.WFactors(2, 11) = 1
        End Try
    End Sub

    ''' <summary>
    ''' check_data colours an empty box red and the calculation does not run.
    ''' </summary>
    <Fact>
    Public Sub UnreinforcedWallRefusesAnEmptyBox()
        OpenWall()
        Dim red As Color, ka As String = Nothing
        WithSrw1(Sub(w)
                     w.TextBox7.Text = ""
                     w.Button1.PerformClick()
                     red = w.TextBox7.BackColor
                     ka = w.Label25.Text
                 End Sub)
        Assert.Equal(Color.Red, red)
        Assert.Equal("", ka)
    End Sub

    ''' <summary>
    ''' The backfill box shows the wall's soil, φ 34°: Coulomb Ka 0.22 with δ = 2φ/3 on the 5° batter.
    ''' Ww = 6·20·0.3 = 36 with its arm 0.15 + 0.5·5.8·tan 5°; the 15 kN/m² surcharge adds its
    ''' vertical part Ka·sin(δ - 5°)·15·6 = 6.03 at 0.3 + 3·tan 5°: resisting moment 17.92.
    ''' </summary>
    <Fact>
    Public Sub UnreinforcedWallResults()
        OpenWall()
        Dim r(12) As String
        WithSrw1(Sub(w)
                     w.TextBox7.Text = "0.3"
                     w.TextBox21.Text = "30"
                     w.Button1.PerformClick()
                     For i = 0 To 12
                         r(i) = ExResult(i).Text
                     Next
                 End Sub)
        Assert.Equal({"0.22", "17.92"}, {r(0), r(8)})
    End Sub

    ''' <summary>
    ''' H 4, top 0.6, base 2.4, 23 kN/m³; backfill φ 30° γ 18 with q 10; foundation φ 30°:
    ''' W = 138, Ph = 48 + 13.3, FS sliding 138·tan 30°/61.3, moments 215.3/90.7, e 0.30,
    ''' bearing 559.2 on 76.4.
    ''' </summary>
    <Fact>
    Public Sub GravityWallFactorsOfSafety()
        Dim w As New frmGravityWall
        w.TextBox1.Text = "4" : w.TextBox2.Text = "0.6" : w.TextBox3.Text = "2.4" : w.TextBox4.Text = "23" : w.TextBox5.Text = "0.5"
        w.TextBox6.Text = "30" : w.TextBox7.Text = "18" : w.TextBox8.Text = "0" : w.TextBox9.Text = "10" : w.TextBox10.Text = "0"
        w.TextBox11.Text = "30" : w.TextBox12.Text = "0" : w.TextBox13.Text = "19"
        w.GravityCal()
        Assert.Equal({"0.333", "1.30", "2.37", "0.30", "7.32"}, {w.Label30.Text, w.Label33.Text, w.Label36.Text, w.Label37.Text, w.Label40.Text})
    End Sub

    <Fact>
    Public Sub WallProfileGeneratorAddsWallAndThreeGrids()
        OpenWall()
        Array.Clear(LineInfo, 0, LineInfo.Length)
        LineNumber = 0 : Control(11) = 0 : Control2(0) = 0
        Forms.WProfile = Nothing
        Dim w = Forms.WProfile
        AddHandler w.Shown, Sub()
                                w.TextBox1.Text = "10" : w.TextBox2.Text = "7" : w.TextBox3.Text = "6"
                                w.TextBox4.Text = "0" : w.TextBox5.Text = "0" : w.TextBox6.Text = "0"
                                w.TextBox7.Text = "4.5" : w.TextBox11.Text = "0"
                                w.CBReinforced.SelectedIndex = 0 : w.CBRetained.SelectedIndex = 1
                                w.CBFoundation.SelectedIndex = 2 : w.CBWall.SelectedIndex = 1
                                w.Check1.Checked = True : w.GeogridCombo1.SelectedIndex = 0
                                w.TextBox8.Text = "2" : w.TextBox9.Text = "10" : w.TextBox10.Text = "4.5"
                                w.Button1.PerformClick()
                            End Sub
        w.ShowDialog()
        Assert.Equal(1, Control(6))
        Assert.Equal(3, Control(3))
    End Sub

    ''' <summary>Quick Slope on an empty model: toe (15, 8), 45°, the given layer rows.</summary>
    Private Shared Sub BuildQuickSlope(ParamArray layers As Object()())
        OpenWall()
        Array.Clear(LineInfo, 0, LineInfo.Length)
        LineNumber = 0 : Control(11) = 0 : Control2(0) = 0
        Forms.QuickSlope = Nothing
        Dim w = Forms.QuickSlope
        AddHandler w.Shown, Sub()
                                w._Text1_0.Text = "15" : w._Text1_1.Text = "8" : w._Text1_2.Text = "45"
                                For Each layer In layers
                                    w.DataGridView1.Rows.Add(layer)
                                Next
                                w.ComClose.PerformClick()
                            End Sub
        w.ShowDialog()
    End Sub

    <Fact>
    Public Sub QuickSlopeBuildsTheSlope()
        BuildQuickSlope({14, "Retained"}, {5, "Foundation"})
        ' The face rises at 45° from the toe (15, 8) to the crest (21, 14), in the upper soil (2);
        ' the pit floor and the lower layer run to the 10% margins of the 0..40 extent.
        Assert.Contains(Enumerable.Range(0, Control(11)), Function(i) LineInfo(i, 0) = 1 And LineInfo(i, 1) = 15 And LineInfo(i, 2) = 8 And Math.Round(LineInfo(i, 3), 3) = 21 And LineInfo(i, 4) = 14 And LineInfo(i, 5) = 2)
        Assert.Contains(Enumerable.Range(0, Control(11)), Function(i) LineInfo(i, 0) = 1 And LineInfo(i, 1) = 4 And LineInfo(i, 2) = 5 And LineInfo(i, 3) = 36 And LineInfo(i, 5) = 3)
    End Sub

    ''' <summary>
    ''' One layer, its top at 14 above the toe (15, 8): the right edge runs from 14 down to the
    ''' bottom boundary at 3.5 in that layer's soil (2).
    ''' </summary>
    <Fact>
    Public Sub QuickSlopeBuildsASingleLayerSlope()
        BuildQuickSlope({14, "Retained"})
        Assert.Contains(Enumerable.Range(0, Control(11)), Function(i) LineInfo(i, 0) = 27 And LineInfo(i, 1) = 36 And LineInfo(i, 2) = 14 And LineInfo(i, 4) = 3.5 And LineInfo(i, 5) = 2)
    End Sub

End Class
