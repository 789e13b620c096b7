' Ground-freezing pipes: points picked on the drawing go into DataGridView1 (X, Y, pipe temperature).
Public Class frmFreezing

End Class
