' Shoring / resisting-pile results window (filled by the Shoring module).
Public Class Shoring_Results
    Public SHButton(4) As Button

    Public Sub New()
        InitializeComponent()
        SHButton(0) = SHButton0 : SHButton(1) = SHButton1 : SHButton(2) = SHButton2 : SHButton(3) = SHButton3 : SHButton(4) = SHButton4
    End Sub

    Private Sub Shoring_Results_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        DataGridView1.Rows.Clear()
        DataGridView2.Rows.Clear()
    End Sub
End Class
