' Drawing scale dialog: visible X and Y range of the drawing.
Public Class ReScale
End Class
