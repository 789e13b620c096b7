' First-run disclaimer shown at start-up.
Public Class Disclaimer
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Accepted: License row 0 column 2 keeps the flag, so later starts skip this dialog.
        Dim MyCommandBuilder As New OleDb.OleDbCommandBuilder(daLicense)
        dsLicense.Tables(dbName).Rows(0).Item(2) = 1
        daLicense.Update(dsLicense, dbName)
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        End
    End Sub
End Class
