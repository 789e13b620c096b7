' Legend range dialog: minimum and maximum of the force/contour legend.
Public Class Min_Max_Force
End Class
