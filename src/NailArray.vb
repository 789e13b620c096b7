' Dialog that lays out a vertical array of soil nails / anchors (read by NailArrayPro).
Public Class NailArray

End Class
