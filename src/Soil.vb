' Soil: edit one soil (SoilName/SoilProp row Jselected).
Public Class Soil

End Class
