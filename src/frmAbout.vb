' About box: program name, version and licence number.
Public Class frmAbout
End Class
