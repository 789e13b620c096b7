' Flow-result tools (contours, stream lines, discharge across a line); configured by Flow_Main*/Freezing_Main before Show.
Public Class frmFlow

End Class
