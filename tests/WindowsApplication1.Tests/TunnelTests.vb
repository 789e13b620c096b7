Imports System.Windows.Forms
Imports WindowsApplication1.Module1
Imports WindowsApplication1.FEMModule

Public Class TunnelTests
    Const P As Double = 100.0#

    ''' <summary>
    ''' The sample's two soils (boundary at y = 5) with one lining section, and a circular tunnel of
    ''' radius 3 at (60, 6) across the boundary, as frmTunnel records it. The soil numbers of the
    ''' boundary lines are marked as the label assignment leaves them.
    ''' </summary>
    Private Shared Sub LoadModel()
        Initialization()
        ProjectFileTests.ReadSample("sample1.slp")
        TrialOn = False
        ScaleFinder()
        For I As Integer = 0 To 3
            LinePoly(I, 0) = 1
        Next
        ShoringName(0) = "C30"
        ShoringProp(0, 0) = 67500 : ShoringProp(0, 1) = 9000000 : ShoringProp(0, 2) = 0.2 : ShoringProp(0, 3) = 7.5
        Control2(12) = 1
        Addition(33) = 1 : Addition(35) = 60 : Addition(36) = 6 : Addition(38) = 3
        Addition(30) = 1 : Addition(44) = 0 : Addition(45) = 1
    End Sub

    ''' <summary>The program's own instance of a form (the one module code fills).</summary>
    Private Shared Function DefaultForm(ByVal name As String) As Form
        Dim MyProject As Type = GetType(VSMain).Assembly.GetType("WindowsApplication1.My.MyProject")
        Dim Forms As Object = MyProject.GetProperty("Forms", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing)
        Return Forms.GetType().GetProperty(name).GetValue(Forms)
    End Function

    Private Shared Function Find(Of T As Control)(ByVal frm As Form, ByVal name As String) As T
        Return frm.Controls.Find(name, True)(0)
    End Function

    ''' <summary>
    ''' Enters the loads on frmTunnelCals and runs the chosen method. Each load row is name, q1, q2,
    ''' a, b, then the factors of combinations 1 to 4.
    ''' </summary>
    Private Shared Function RunCalculation(ByVal method As Integer, ByVal vertical() As Object, ByVal horizontal() As Object) As Form
        Dim frm As Form = DefaultForm("frmTunnelCals")
        frm.Show()
        Find(Of ComboBox)(frm, "ComboBox1").SelectedIndex = method - 1
        Find(Of DataGridView)(frm, "DataGridView3").Rows.Add(vertical)
        Find(Of DataGridView)(frm, "DataGridView4").Rows.Add(horizontal)
        Find(Of Button)(frm, "Button2").PerformClick()
        Return frm
    End Function

    Private Shared Sub CloseForms()
        DefaultForm("frmTunnelCals").Close()
    End Sub

    <Fact>
    Public Sub GeneratorMakesClosedCircularLiningWithSprings()
        LoadModel()
        Addition(33) = 0 : Addition(45) = 0
        Dim frm As New frmTunnel()
        frm.Show()
        Find(Of ComboBox)(frm, "ComboBox1").SelectedIndex = 0
        Find(Of TextBox)(frm, "TextBox1").Text = "60"
        Find(Of TextBox)(frm, "TextBox2").Text = "6"
        Find(Of TextBox)(frm, "TextBox3").Text = "3"
        Find(Of CheckBox)(frm, "CheckBox1").Checked = True
        Find(Of Button)(frm, "Button1").PerformClick()

        Assert.Equal(1.0!, Addition(45))
        Assert.Equal(48, Control(10))
        ' Radial and tangential springs on both halves; those on the centre line only once.
        Assert.Equal(96, Control(8))
        Dim Ends As New Dictionary(Of String, Integer)
        For I As Integer = 0 To Control(11) - 1
            If LineInfo(I, 0) = 10 Then
                For K As Integer = 1 To 3 Step 2
                    Assert.Equal(3.0, Math.Sqrt((LineInfo(I, K) - 60) ^ 2 + (LineInfo(I, K + 1) - 6) ^ 2), 3)
                    Dim Key As String = Format(LineInfo(I, K), "0.000") & "," & Format(LineInfo(I, K + 1), "0.000")
                    Ends(Key) = If(Ends.ContainsKey(Key), Ends(Key), 0) + 1
                Next
                Assert.Equal(1.0!, LineInfo(I, 5))
            End If
        Next
        ' A closed ring: 48 nodes, each shared by two elements.
        Assert.Equal(48, Ends.Count)
        Assert.All(Ends.Values, Sub(n) Assert.Equal(2, n))
    End Sub

    <Fact>
    Public Sub FrameMethodGivesRingThrustUnderUniformPressure()
        LoadModel()
        Lining_Generator(1)
        ' Near-zero user springs leave the ring alone; equal vertical and horizontal pressure on
        ' every element is a uniform pressure, whose ring thrust is p·R and moment 0 (here the
        ' fixed-end moment of one chord, p·L²/12).
        Addition(1) = 1 : Addition(2) = 0.001 : Addition(3) = 0.001
        Dim frm As Form = RunCalculation(1, {"V", P, P, 0, 0, 1}, {"H", P, P, 0, 0, 1})
        Try
            Dim Grid As DataGridView = Find(Of DataGridView)(frm, "DataGridView1")
            Assert.Equal(49, Grid.Rows.Count - 1)
            For I As Integer = 0 To Grid.Rows.Count - 2
                Assert.InRange(Math.Abs(CDbl(Grid.Rows(I).Cells(2).Value)), 0.99 * P * 3, 1.01 * P * 3)
                Assert.InRange(Math.Abs(CDbl(Grid.Rows(I).Cells(4).Value)), 0.0, 0.005 * P * 3 * 3)
            Next
            Assert.Equal(0, NComb)
            Assert.True(frm.MainMenuStrip.Items("PrintToolStripMenuItem").Enabled)
        Finally
            CloseForms()
        End Try
    End Sub

    <Fact>
    Public Sub GroutSectorLoadsOnlyTheLiningInsideIt()
        LoadModel()
        Lining_Generator(1)
        Dim Grout As New frmTunnelGrout()
        Grout.Show()
        Dim Grid As DataGridView = Find(Of DataGridView)(Grout, "DataGridView1")
        Grid.Rows.Add(0, 90, -P)
        ' Rows after the first one without a pressure are not kept.
        Grid.Rows.Add(90, 180, "")
        Grid.Rows.Add(180, 270, -P)
        Find(Of Button)(Grout, "Button1").PerformClick()
        Assert.Equal(1.0!, Addition(179))

        Shoring.StageBracingTable(0, 2, 0) = 1
        TunnelCalMethod = 1
        NComb = 0
        Frame_Main()
        Dim Loaded As Integer = 0
        For I As Integer = 1 To NE
            If ElementInfo(I - 1, 0) = 10 Then
                ' Bearing of the first end from the centre, clockwise from straight up.
                Dim Bearing As Double = (Math.Atan2(ElementInfo(I - 1, 1) - 60, ElementInfo(I - 1, 2) - 6) * 180 / Math.PI + 360) Mod 360
                Dim Load As Double = Math.Abs(Templineinfo(I, 0)) + Math.Abs(Templineinfo(I, 1))
                If Bearing > 1 And Bearing < 89 Then Assert.True(Load > 0, "element at " & Bearing)
                If Bearing > 91 And Bearing < 359 Then Assert.Equal(0.0, Load)
                If Load > 0 Then Loaded += 1
            End If
        Next
        Assert.InRange(Loaded, 12, 14)
    End Sub

    <Fact>
    Public Sub ClosedFormShearIsTheSlopeOfTheMoment()
        ' Unequal vertical and horizontal load gives moments varying as cos 2θ; on the ring
        ' V = dM/ds, so at 45° |V| = |M(0°) - M(90°)| / R.
        For Method As Integer = 2 To 5
            LoadModel()
            Lining_Generator(1)
            Dim frm As Form = RunCalculation(Method, {"V", P, P, 0, 0, 1}, {"H", P / 2, P / 2, 0, 0, 1})
            Try
                Dim Rows As DataGridViewRowCollection = Find(Of DataGridView)(frm, "DataGridView1").Rows
                Dim M0 As Double = Rows(0).Cells(4).Value, M90 As Double = Rows(12).Cells(4).Value
                Assert.InRange(Math.Abs(CDbl(Rows(6).Cells(3).Value)), 0.98 * Math.Abs(M0 - M90) / 3, 1.02 * Math.Abs(M0 - M90) / 3)
                ' Shear goes with sin 2θ: at 135° and 315° it is opposite to that at 45°, at 225° the same.
                Dim V45 As Double = Rows(6).Cells(3).Value
                Assert.Equal(-V45, CDbl(Rows(18).Cells(3).Value))
                Assert.Equal(V45, CDbl(Rows(30).Cells(3).Value))
                Assert.Equal(-V45, CDbl(Rows(42).Cells(3).Value))
            Finally
                CloseForms()
            End Try
        Next
    End Sub

    <Fact>
    Public Sub ClosedFormKeepsEachCombinationAroundTheRing()
        LoadModel()
        Lining_Generator(1)
        Dim frm As Form = RunCalculation(4, {"V", P, P, 0, 0, 1, 1.5}, {"H", P / 2, P / 2, 0, 0, 1, 1})
        Try
            Assert.Equal(1, NComb)
            Dim Forces As DataGridView = Find(Of DataGridView)(frm, "DataGridView1")
            Dim Moves As DataGridView = Find(Of DataGridView)(frm, "DataGridView2")
            For Each Combination As Integer In {0, 1}
                CType(frm.MainMenuStrip.Items("ToolStripComboBox2"), ToolStripComboBox).SelectedIndex = Combination
                ' Row 48 closes the ring at 0° again.
                Assert.Equal(Forces.Rows(0).Cells(2).Value, Forces.Rows(48).Cells(2).Value)
                ' By symmetry the springline does not move vertically nor the crown sideways.
                Assert.Equal(0.0, CDbl(Moves.Rows(0).Cells(3).Value), 12)
                Assert.Equal(0.0, CDbl(Moves.Rows(12).Cells(2).Value), 12)
            Next
        Finally
            CloseForms()
        End Try
    End Sub

    ' The closed form's displaced ring of the second combination is drawn about the tunnel's own
    ' centre and radius, not whole-number ones: the crown only moves up and down (the second
    ' combination's own nodes, not the first's) and the springline only sideways.
    <Fact>
    Public Sub ClosedFormDisplacedRingIsDrawnAroundTheTunnel()
        LoadModel()
        Addition(35) = 60.4 : Addition(36) = 6.3 : Addition(38) = 2.6
        Lining_Generator(1)
        RunCalculation(2, {"V", P, P, 0, 0, 1, 1.5}, {"H", P / 2, P / 2, 0, 0, 1, 1})
        Try
            iCom = 1
            TunnelDisplacementDraw1(1)
            Assert.Equal(60.4, Fsurface(12, 0), 4)
            Assert.Equal(6.3, Fsurface(0, 1), 4)
            Assert.Equal(6.3 + 2.6 + NodeDisplacement(NJ + 13, 1) / DMM(1, 0), Fsurface(12, 1), 4)
        Finally
            CloseForms()
        End Try
    End Sub

    ' The soil boundary takes the ring displacement of the combination being run: a boundary node
    ' at ring point 0 gets node 1 of the second combination's block.
    <Fact>
    Public Sub SoilBoundaryTakesTheRingDisplacementOfItsCombination()
        LoadModel()
        Lining_Generator(1)
        RunCalculation(2, {"V", P, P, 0, 0, 1, 1.5}, {"H", P / 2, P / 2, 0, 0, 1, 1})
        Try
            iCom = 1 : CX = 60 : CY = 6
            FEM2D.NDOFN = 2 : FEM2D.Contraction = 0
            ReDim FEM2D.COORD(1, 2), FEM2D.IFPRE(2), FEM2D.FIXED(2)
            FEM2D.COORD(1, 1) = 63 : FEM2D.COORD(1, 2) = 6
            FEM2D.NVPoint = 1 : FEM2D.VPoint(1) = 1
            FEM2D.TunnelToSoil3()
            Assert.Equal(NodeDisplacement(NJ + 1, 0), FEM2D.FIXED(1))
            Assert.Equal(NodeDisplacement(NJ + 1, 1), FEM2D.FIXED(2))
        Finally
            CloseForms()
        End Try
    End Sub

    <Fact>
    Public Sub ReportListsEachLoadWithItsOwnFactor()
        LoadModel()
        ' A section beyond the count, left from an earlier one, is not listed.
        ShoringName(1) = "Spare"
        Lining_Generator(1)
        ' The report tables, made from vspf.sql beside the tests.
        VSPath = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c) & "/"
        DataConnection2()
        RunCalculation(1, {"V", P, P, 0, 0, 2}, {"H", P, P, 0, 0, 3})
        CloseForms()
        TunnelReportDataBaseFill()
        Dim Factor As New Dictionary(Of String, String)
        For Each Row As DataRow In dsTemp.Tables(dbName2).Rows
            If Row.RowState <> DataRowState.Deleted AndAlso Row(3) IsNot DBNull.Value Then Factor(Row(2).ToString()) = Row(3).ToString()
        Next
        Assert.Equal("2", Factor("V"))
        Assert.Equal("3", Factor("H"))
        Assert.True(Factor.ContainsKey("C30"))
        Assert.False(Factor.ContainsKey("Spare"))
    End Sub

    ''' <summary>
    ''' TunnelForceDraw2 draws the frame method's diagram as one line through the offset first end
    ''' of each lining element (even Fsurface rows) and the offset second end of the last; each
    ''' offset is square to its own element.
    ''' </summary>
    <Fact>
    Public Sub FrameDiagramOfTunnelForceDraw2IsSquareToTheLining()
        LoadModel()
        Lining_Generator(1)
        Addition(1) = 1 : Addition(2) = 0.001 : Addition(3) = 0.001
        RunCalculation(1, {"V", P, P, 0, 0, 1}, {"H", P / 2, P / 2, 0, 0, 1})
        Try
            Dim Along = Function(R As Integer, I As Integer, C As Integer) (Fsurface(R, 0) - ElementInfo(I, C)) * ElementInfo(I, 10) + (Fsurface(R, 1) - ElementInfo(I, C + 1)) * ElementInfo(I, 9)
            Dim J, Last As Integer
            IForce = 1 : iCom = 0
            TunnelForceDraw2(1)
            For I As Integer = 0 To NE - 1
                If ElementInfo(I, 0) = 10 Then
                    Assert.Equal(0.0, Along(2 * J, I, 1), 3)
                    J += 1 : Last = I
                End If
            Next
            Assert.Equal(0.0, Along(2 * J, Last, 3), 3)
        Finally
            CloseForms()
        End Try
    End Sub
End Class
