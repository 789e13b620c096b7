' Material manager: create, edit and delete soils, reinforcements, nails, wall blocks and shoring sections (modeless).
Public Class Material

End Class
