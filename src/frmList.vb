' Values along a section line drawn on the FEM results (filled by FindValue).
Public Class frmList

    Private Sub frmList_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        DataGridView1.Rows.Clear()
    End Sub
End Class
