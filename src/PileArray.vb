' Dialog that lays out a row of piles (read by PileArrayPro).
Public Class PileArray

    Private Sub PileArray_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim I As Integer
        ComboBox1.Items.Clear()
        For I = 0 To Control2(12) - 1
            ComboBox1.Items.Add(ShoringName(I))
        Next
        If ComboBox1.Items.Count > 0 Then ComboBox1.SelectedIndex = 0
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        ' The combo index is 0-based and the section number passed on is 1-based; with no sections
        ' listed SelectedIndex is -1, so 0 is passed.
        PileArrayPro(ComboBox1.SelectedIndex + 1)
        Saved = False
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
