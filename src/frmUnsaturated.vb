' Transient / free-surface seepage run dialog; TimeStep() writes Label1 and enables Button2.
Public Class frmUnsaturated

End Class
