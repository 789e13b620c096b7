' Background image tracing: shows a base image behind the drawing to trace over.
Public Class frmImageTrace

End Class
