' Rainfall infiltration (TRIGRS) input; TextBox1/TextBox2 hold the strip's left/right X (picked on the drawing).
Public Class frmRainfall

End Class
