' Nail: edit one soil nail / anchor / strut (NailName/NailProp row Jselected).
Public Class Nail

End Class
