' Dialog that defines the staged excavation (soil layers, supports, stages).
Public Class StageSetup

End Class
