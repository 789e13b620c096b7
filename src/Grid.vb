' Grid: edit one geogrid / geotextile / metal strip (GridName/GridProp row Jselected).
Public Class Grid

End Class
