' MSE: edit one segmental wall block (WallName/WallProp row Jselected).
Public Class MSE

End Class
