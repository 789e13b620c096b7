''' <summary>
''' Edits rows kept in the Addition array, where slot 179 holds the row count and each row takes
''' three slots from 180. Loading fills the grid from them; Button1 writes them back and closes,
''' Button2 closes unsaved.
''' </summary>
Public Class frmTunnelGrout

    Private Sub frmTunnelGrout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '数据载入
        For i As Integer = 0 To Addition(179) - 1
            DataGridView1.Rows.Add()
            ' Row i uses slots 180+3i to 182+3i, so row 2 uses 186, 187 and 188.
            DataGridView1.Rows(i).Cells(0).Value = Addition(180 + 3 * i)
            DataGridView1.Rows(i).Cells(1).Value = Addition(180 + 3 * i + 1)
            DataGridView1.Rows(i).Cells(2).Value = Addition(180 + 3 * i + 2)
        Next
    End Sub
    Private Sub DataSave()
        Dim i As Integer = 0
        ' Copying stops at the first row whose third cell is not numeric, and that row's index
        ' becomes the new count.
        While (IsNumeric(DataGridView1.Rows(i).Cells(2).Value))
            Addition(180 + 3 * i) = DataGridView1.Rows(i).Cells(0).Value
            Addition(180 + 3 * i + 1) = DataGridView1.Rows(i).Cells(1).Value
            Addition(180 + 3 * i + 2) = DataGridView1.Rows(i).Cells(2).Value
            i = i + 1
        End While
        Addition(179) = i
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        DataSave()
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
