' Dialog that lays out a vertical array of geogrids (read by GridArrayPro).
Public Class GridArray

End Class
