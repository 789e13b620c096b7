' Curve generator: adds an arc/curve as a chain of straight model lines.
Public Class frmLineGenerator

End Class
