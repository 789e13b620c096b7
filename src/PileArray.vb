' Dialog that lays out a row of piles (read by PileArrayPro).
Public Class PileArray

End Class
