' Dialog that lays out a vertical array of geogrids (read by GridArrayPro).
Public Class GridArray
    ' Line the grids start from when the dialog is opened on a group selection; 0 lays them from
    ' the ground surface.
    Public GuideLine As Integer

    Private Sub GridArray_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim I As Integer
        ComboBox1.Items.Clear()
        For I = 0 To Control(17) - 1
            ComboBox1.Items.Add(GridName(I))
        Next
        If ComboBox1.Items.Count > 0 Then ComboBox1.SelectedIndex = 0
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        GridArrayPro(ComboBox1.SelectedIndex + 1, GuideLine)
        Saved = False
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub GridArray_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        GuideLine = 0
    End Sub
End Class
