' First-run disclaimer shown at start-up.
Public Class Disclaimer
End Class
