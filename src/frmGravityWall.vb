' frmGravityWall: gravity retaining wall design dialog.
Public Class frmGravityWall

End Class
