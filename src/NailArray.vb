' Dialog that lays out a vertical array of soil nails / anchors (read by NailArrayPro).
Public Class NailArray
    ' Line the nails start from when the dialog is opened on a group selection; 0 lays them from
    ' the ground surface.
    Public GuideLine As Integer

    Private Sub NailArray_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim I As Integer
        ComboBox1.Items.Clear()
        For I = 0 To Control(14) - 1
            ComboBox1.Items.Add(NailName(I))
        Next
        If ComboBox1.Items.Count > 0 Then ComboBox1.SelectedIndex = 0
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        NailArrayPro(ComboBox1.SelectedIndex + 1, GuideLine)
        Saved = False
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub NailArray_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        GuideLine = 0
    End Sub
End Class
