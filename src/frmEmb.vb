''' <summary>
''' Lets the user chart calculation results or print them to a report from menu items. The viewing
''' items pass an AxisType value to Emb_ReinforceDraw. The print items share one sequence. They set
''' the shared BW_Color and NCurve values and call frmAnalysis.PrintingPro. Then they check the
''' shared Flag2 and open frmReport modally, with strReport naming the report. Closing the form
''' calls Clear and then ReLabel.
''' </summary>
Public Class frmEmb

    Private Sub 筋材拉力ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 筋材拉力ToolStripMenuItem.Click
        Call Emb_ReinforceDraw(AxisType.Rp)
    End Sub
    Private Sub 筋材应变ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 筋材应变ToolStripMenuItem.Click
        Call Emb_ReinforceDraw(AxisType.StrainR)
    End Sub
    Private Sub 桩顶面沉降ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 桩顶面沉降ToolStripMenuItem.Click
        Call Emb_ReinforceDraw(AxisType.Sb)
    End Sub
    Private Sub 桩身内力ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 桩身内力ToolStripMenuItem.Click
        Call Emb_ReinforceDraw(AxisType.BendM)
    End Sub
    Private Sub frmEmb_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Clear runs before ReLabel each time the form closes, whether the user closed it or code
        ' did.
        Clear()
        ReLabel()
    End Sub
    Private Sub frmEmb_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Top = 0
        ' Places the form flush with the top-right corner of the primary screen. For example, a
        ' screen 1920 wide and a form 400 wide give Left = 1520.
        Me.Left = Screen.PrimaryScreen.Bounds.Width - Me.Width

    End Sub
    Private Sub 筋材拉力ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 筋材拉力ToolStripMenuItem1.Click
        ' BW_Color is always set to 1 and NCurve is set before PrintingPro runs. The print items
        ' use curve numbers 19 through 23, one per item, with 19 belonging to the 土拱 item.
        BW_Color = 1
        NCurve = 20
        frmAnalysis.PrintingPro()
        ' If PrintingPro leaves Flag2 True, it is cleared here and the report dialog is skipped.
        ' The next print then starts with the flag False.
        If Flag2 Then
            Flag2 = False
            Exit Sub
        End If
        strReport = "GraphReport"
        frmReport.ShowDialog()
    End Sub
    Private Sub 筋材应变ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 筋材应变ToolStripMenuItem1.Click
        BW_Color = 1
        NCurve = 21
        frmAnalysis.PrintingPro()
        If Flag2 Then
            Flag2 = False
            Exit Sub
        End If
        strReport = "GraphReport"
        frmReport.ShowDialog()
    End Sub
    Private Sub 桩顶面沉降ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 桩顶面沉降ToolStripMenuItem1.Click
        BW_Color = 1
        NCurve = 22
        frmAnalysis.PrintingPro()
        If Flag2 Then
            Flag2 = False
            Exit Sub
        End If
        strReport = "GraphReport"
        frmReport.ShowDialog()
    End Sub
    Private Sub 桩身内力ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 桩身内力ToolStripMenuItem1.Click
        BW_Color = 1
        NCurve = 23
        frmAnalysis.PrintingPro()
        If Flag2 Then
            Flag2 = False
            Exit Sub
        End If
        strReport = "GraphReport"
        frmReport.ShowDialog()
    End Sub

    Private Sub 报告ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 报告ToolStripMenuItem.Click
        ' The embankment data is filled before strReport is set and the modal dialog opens.
        EmbankmentReportDataBaseFill1()
        strReport = "EmbankmentReport"
        frmReport.ShowDialog()
    End Sub
    Private Sub 打印ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 打印ToolStripMenuItem.Click

    End Sub
    Private Sub 土拱ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 土拱ToolStripMenuItem.Click
        ' Reaches the same drawing routine as the other view items, qualified through Embankment.
        Call Embankment.Emb_ReinforceDraw(AxisType.SoilArch)
    End Sub
    Private Sub 土拱ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 土拱ToolStripMenuItem1.Click
        BW_Color = 1
        NCurve = 19
        frmAnalysis.PrintingPro()
        If Flag2 Then
            Flag2 = False
            Exit Sub
        End If
        strReport = "GraphReport"
        frmReport.ShowDialog()
    End Sub
End Class
