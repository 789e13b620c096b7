' Internal forces of beam / truss / geogrid elements (filled by BeamForce, TrussForce, GeoGridForce).
Public Class frmList2

    Private Sub frmList2_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        DataGridView1.Rows.Clear()
    End Sub
End Class
