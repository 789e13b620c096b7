' LRFDMSE: LRFD load and resistance factors for MSE walls (WFactors rows 1 and 2).
Public Class LRFDMSE

    ''' <summary>
    ''' Meaning of WFactors columns 0 to 15 as the AASHTO routines use them; row 1 is the strength
    ''' case and row 2 the extreme (seismic) case, the two rows the project file keeps.
    ''' </summary>
    Private FactorName() As String = {"恒载超载 qd", "活载超载 ql", "地震力 EQ", "竖向土重 EV (最大)", _
        "竖向土重 EV (最小)", "水平土压力 EH", "抗拉抗力 (土工合成材料)", "抗拉抗力 (金属条带)", "(未用)", _
        "抗拔抗力", "承载抗力", "抗滑抗力", "连接抗力", "(未用)", "(未用)", "(未用)"}

    Private Sub LRFDMSE_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        Dim i As Integer
        If Not Me.Visible Then Exit Sub
        DataGridView1.Rows.Clear()
        For i = 0 To 15
            DataGridView1.Rows.Add(FactorName(i), CStr(WFactors(1, i)), CStr(WFactors(2, i)))
        Next i
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim i, j As Integer
        DataGridView1.EndEdit()
        For i = 0 To 15
            For j = 1 To 2
                If Not IsNumeric(DataGridView1.Rows(i).Cells(j).Value) Then
                    MsgBox("请输入数字: " & FactorName(i))
                    DataGridView1.CurrentCell = DataGridView1.Rows(i).Cells(j)
                    Exit Sub
                End If
            Next j
        Next i
        For i = 0 To 15
            WFactors(1, i) = Val(DataGridView1.Rows(i).Cells(1).Value)
            WFactors(2, i) = Val(DataGridView1.Rows(i).Cells(2).Value)
        Next i
        Saved = False
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

End Class
