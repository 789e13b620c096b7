' About box: program name, version and licence number.
Public Class frmAbout
    Private Sub frmAbout_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label1.Text = ProgramName
        Label2.Text = "版本: " & iVersion
        Label3.Text = "许可证号: " & LicenseID
    End Sub
End Class
