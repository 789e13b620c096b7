' Dewatering wells (plan view): points picked on the drawing go into DataGridView1 (X, Y, two per-well values).
Public Class frmDewatering

End Class
