' Excavation shoring design window (earth pressure, supports, staged run, report).
Public Class Shore

    Private Sub Shore_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim I As Integer
        ' Wall X, top and toe are Addition(102), (103) and (108); until they are set, the drawn
        ' wall line gives them.
        TextBox1.Text = Addition(102) : TextBox2.Text = Addition(103) : TextBox3.Text = Addition(108)
        If Addition(103) = Addition(108) Then
            I = Shoring.ShoringLineNumber(0)
            TextBox1.Text = LineInfo(I, 1)
            TextBox2.Text = Math.Max(LineInfo(I, 2), LineInfo(I, 4))
            TextBox3.Text = Math.Min(LineInfo(I, 2), LineInfo(I, 4))
        End If
        TextBox9.Text = Addition(104) : TextBox10.Text = Addition(105) : TextBox11.Text = Addition(106)
        ComboBox1.Items.Clear()
        For I = 0 To Control2(12) - 1
            ComboBox1.Items.Add(ShoringName(I))
        Next I
        ComboBox1.SelectedIndex = LineInfo(Shoring.ShoringLineNumber(0), 5) - 1
        If Shoring.Multi = 2 Then ComboBox2.SelectedIndex = 1 Else ComboBox2.SelectedIndex = 0
        Select Case Shoring.NPressure
            Case 1 : RadioButton2.Checked = True
            Case 2 : RadioButton3.Checked = True
            Case 3 : RadioButton4.Checked = True
            Case Else : RadioButton1.Checked = True
        End Select
        If Shoring.BracingType = 1 Then RadioButton6.Checked = True Else RadioButton5.Checked = True
        CheckBox2.Checked = (Shoring.AutoLength = 1)
        StageList()
    End Sub

    ''' <summary>
    ''' Fills the stage list from the stages StageSetup keeps; the current stage is Shoring.IStage.
    ''' </summary>
    Private Sub StageList()
        Dim I As Integer
        ComboBox3.Items.Clear()
        For I = 0 To Shoring.NStage - 1
            ComboBox3.Items.Add("阶段 " & Str(I + 1) & "：开挖至 " & Str(Shoring.Stage(I, 0)))
        Next I
        ComboBox3.Enabled = Shoring.NStage > 0
        If Shoring.IStage < ComboBox3.Items.Count Then ComboBox3.SelectedIndex = Shoring.IStage
    End Sub

    Private Sub ComboBox3_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox3.SelectedIndexChanged
        Shoring.IStage = ComboBox3.SelectedIndex
        Addition(107) = Shoring.IStage
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        StageSetup.ShowDialog()
        StageList()
    End Sub

    ''' <summary>
    ''' Runs the classical shoring calculation (FindPress2) for the current stage: the wall, the
    ''' options and the LRFD factors go into the module variables it reads, the soils and water on
    ''' both sides of the wall and the supports are found in the model, then the results window
    ''' shows the outcome.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim I, J, K, N As Integer
        Addition(102) = Val(TextBox1.Text) : Addition(103) = Val(TextBox2.Text) : Addition(108) = Val(TextBox3.Text)
        Addition(104) = Val(TextBox9.Text) : Addition(105) = Val(TextBox10.Text) : Addition(106) = Val(TextBox11.Text)
        ' Again here, because each run's Arrange renumbers the lines (WallLine(0, 6) is the wall's).
        Shoring.SearchShoring(Shoring.NWallSection)
        WallLine(0, 5) = ComboBox1.SelectedIndex + 1
        WallLine(0, 10) = Val(TextBox4.Text) : WallLine(0, 11) = Val(TextBox5.Text)
        WallLine(0, 12) = Val(TextBox6.Text) : WallLine(0, 7) = Val(TextBox7.Text)
        If CheckBox1.Checked Then WallLine(0, 8) = 1 Else WallLine(0, 8) = 0
        Shoring.ShoreBackSlope = Val(TextBox8.Text) * Math.PI / 180
        Shoring.Multi = ComboBox2.SelectedIndex + 1
        If RadioButton2.Checked Then
            Shoring.NPressure = 1
        ElseIf RadioButton3.Checked Then
            Shoring.NPressure = 2
        ElseIf RadioButton4.Checked Then
            Shoring.NPressure = 3
        Else
            Shoring.NPressure = 0
        End If
        If RadioButton6.Checked Then Shoring.BracingType = 1 Else Shoring.BracingType = 0
        If CheckBox2.Checked Then Shoring.AutoLength = 1 Else Shoring.AutoLength = 0
        Shoring.UpslopeFS = 0
        Shoring.FEMShoring = False

        ' Switches and partial factors from the LRFD table of the settings database.
        For I = 1 To 3
            Shoring.Control3(I) = Val(dsLRFD.Tables(dbName).Rows(I).Item(8))
        Next I
        For I = 0 To 14
            PartialF1(I) = Val(dsLRFD.Tables(dbName).Rows(I + 4).Item(8))
        Next I
        If Shoring.Control3(3) = 1 Then Label7.Text = "弹性地基梁法" Else Label7.Text = "常规分析法"

        Shoring.ShoringTemp(4) = ShoringProp(WallLine(0, 5) - 1, 0)
        WallLine(0, 16) = Shoring.ShoringTemp(4)
        ' The retained soil lies right of the wall, the excavation left of it.
        Shoring.FindWater(WallLine(0, 1) + 2, 1)
        Shoring.FindSoil(WallLine(0, 1) + 2, 1)
        Shoring.FindWater(WallLine(0, 1) - 2, 2)
        Shoring.FindSoil(WallLine(0, 1) - 2, 2)
        Shoring.FindBracing(WallLine(0, 1))

        ' A staged excavation digs to the stage's level and keeps only the supports installed in
        ' that stage (StageBracingTable row IStage).
        If Shoring.StageON Then
            Shoring.FrontSoil(0, 1) = Shoring.Stage(Shoring.IStage, 0)
            N = 0
            For I = 0 To Shoring.NBracing - 1
                For K = 0 To Shoring.NSupport - 1
                    If Math.Abs(Shoring.Bracing(I, 0) - Shoring.BracingList(K, 0)) < 0.1 And Shoring.StageBracingTable(Shoring.IStage, K, 0) <> 0 Then
                        For J = 0 To 20
                            Shoring.Bracing(N, J) = Shoring.Bracing(I, J)
                        Next J
                        N = N + 1
                        Exit For
                    End If
                Next K
            Next I
            For I = N To Shoring.NBracing - 1
                For J = 0 To 3
                    Shoring.Bracing(I, J) = 0
                Next J
            Next I
            Shoring.NBracing = N
        End If

        ' 0 cantilever; one strut 1, one tie-back 2; several struts 3, several tie-backs 4.
        If Shoring.NBracing = 0 Then
            Shoring.ShoringCase = 0
        ElseIf Shoring.NBracing = 1 Then
            Shoring.ShoringCase = 1 + Shoring.BracingType
        Else
            Shoring.ShoringCase = 3 + Shoring.BracingType
        End If

        Shoring_Results.DataGridView1.Rows.Clear()
        Shoring_Results.DataGridView2.Rows.Clear()
        Shoring_Results.Label51.Text = "锚碇长度" : Shoring_Results.Label52.Text = "拉杆总长"
        Shoring.FindPress2()
        Shoring_Results.Show()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Shoring.ImageRecord()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Shoring.ImageRecord2()
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ShoringReportGenerator()
        strReport = "ShoringReport"
        frmReport.ShowDialog()
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Me.Close()
    End Sub
End Class
