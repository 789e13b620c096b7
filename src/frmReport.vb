' Report viewer for the report named by Reports.strReport.
Public Class frmReport

End Class
