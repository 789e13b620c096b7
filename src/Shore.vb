' Excavation shoring design window (earth pressure, supports, staged run, report).
Public Class Shore

End Class
