' Dialog that edits one shoring / lining section (ShoringName, ShoringProp).
Public Class Shore1

End Class
