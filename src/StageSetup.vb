' Dialog that defines the staged excavation (soil layers, supports, stages).
''' <summary>
''' Edits the staged-excavation block that FileReadPro and FileSavePro keep: soil layers at the wall
''' (SoilEle0 top elevation, SoilEle1 soil), supports (BracingList: elevation, stiffness, preload,
''' spacing), stages (Stage: excavation level, two spare values, surcharge) with the supports
''' installed in each stage (StageBracingTable(stage, support, 0) = 1), and the wall X (WX).
''' </summary>
Public Class StageSetup

    Private Sub StageSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim I, J As Integer, S As String
        ' The dropdown lists the first Control(18) soil names in order, so a list index equals the
        ' soil index stored in SoilEle1.
        SColumn2.Items.Clear()
        For I = 0 To Control(18) - 1
            SColumn2.Items.Add(SoilName(I))
        Next I
        DataGridView1.Rows.Clear() : DataGridView2.Rows.Clear() : DataGridView3.Rows.Clear()
        For I = 0 To Shoring.NSoilLayer - 1
            DataGridView1.Rows.Add()
            DataGridView1.Rows(I).Cells(0).Value = Shoring.SoilEle0(I)
            ' A layer whose soil index is not below the soil count gets a blank soil cell instead
            ' of indexing SoilName out of range.
            If Shoring.SoilEle1(I) < Control(18) Then DataGridView1.Rows(I).Cells(1).Value = SoilName(Shoring.SoilEle1(I))
        Next I
        For I = 0 To Shoring.NSupport - 1
            DataGridView2.Rows.Add()
            For J = 0 To 3
                DataGridView2.Rows(I).Cells(J).Value = Shoring.BracingList(I, J)
            Next J
        Next I
        For I = 0 To Shoring.NStage - 1
            DataGridView3.Rows.Add()
            For J = 0 To 3
                DataGridView3.Rows(I).Cells(J).Value = Shoring.Stage(I, J)
            Next J
            ' Supports installed in the stage become a 1-based comma list, e.g. flags on supports
            ' 0 and 2 give "1,3"; only support slots 0 to 30 are scanned.
            S = ""
            For J = 0 To 30
                If Shoring.StageBracingTable(I, J, 0) <> 0 Then S = S & IIf(S = "", "", ",") & Trim(Str(J + 1))
            Next J
            DataGridView3.Rows(I).Cells(4).Value = S
        Next I
        TextBox1.Text = Shoring.WX
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim I, J, K, N As Integer
        ' Each grid is compacted: the new-row placeholder is skipped and N, the count of stored
        ' rows, becomes the item count.
        N = 0
        For I = 0 To DataGridView1.Rows.Count - 1
            If Not DataGridView1.Rows(I).IsNewRow Then
                Shoring.SoilEle0(N) = Val(DataGridView1.Rows(I).Cells(0).Value)
                ' IndexOf gives -1 for an empty cell or a name not in the list, and that -1 is
                ' stored as the layer's soil.
                Shoring.SoilEle1(N) = SColumn2.Items.IndexOf(DataGridView1.Rows(I).Cells(1).Value)
                N = N + 1
            End If
        Next I
        Shoring.NSoilLayer = N
        N = 0
        For I = 0 To DataGridView2.Rows.Count - 1
            If Not DataGridView2.Rows(I).IsNewRow Then
                For J = 0 To 3
                    Shoring.BracingList(N, J) = Val(DataGridView2.Rows(I).Cells(J).Value)
                Next J
                N = N + 1
            End If
        Next I
        Shoring.NSupport = N
        N = 0
        For I = 0 To DataGridView3.Rows.Count - 1
            If Not DataGridView3.Rows(I).IsNewRow Then
                For J = 0 To 3
                    Shoring.Stage(N, J) = Val(DataGridView3.Rows(I).Cells(J).Value)
                Next J
                ' All 31 flags are cleared first so supports removed from the list no longer count
                ' as installed.
                For J = 0 To 30
                    Shoring.StageBracingTable(N, J, 0) = 0
                Next J
                ' Appending "" turns an empty cell into a string; its single blank entry gives Val
                ' 0, K = -1, and is skipped, while "2,4" flags supports 1 and 3.
                For Each S As String In Split(DataGridView3.Rows(I).Cells(4).Value & "", ",")
                    K = Val(S) - 1
                    If K >= 0 Then Shoring.StageBracingTable(N, K, 0) = 1
                Next S
                N = N + 1
            End If
        Next I
        Shoring.NStage = N
        Shoring.WX = Val(TextBox1.Text)
        ' StageON is set only when two or more stages were entered.
        Shoring.StageON = Shoring.NStage > 1
        Control2(14) = 1
        Saved = False
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
