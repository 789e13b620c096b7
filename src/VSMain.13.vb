Imports System.Math
Partial Public Class VSMain
    Inherits System.Windows.Forms.Form

#Region "定义控件的颜色"
#End Region

#Region "点击绘制节点按钮下落形状应变化"
    Private Sub ToolStripButton18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton18.Click
        ButtonColorCode(10) = 1
        PanelP.Cursor = Cursors.Cross '光标变为十字
        ButtonCol()
        LineType = 34
    End Sub
#End Region

#Region "切换清晰图形和渐近图形"
    Private Sub ToolStripButton19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton19.Click
        ' The caption names the current mode: "清晰图形" goes with IClear True and "渐近图形" with False,
        ' and each click swaps both.
        If ToolStripButton19.Text = "清晰图形" Then
            ToolStripButton19.Text = "渐近图形"
            FEM2D.IClear = False
        Else
            ToolStripButton19.Text = "清晰图形"
            FEM2D.IClear = True
        End If
    End Sub

#End Region

#Region "修复边界"
    Private Sub ToolStripButton20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton20.Click
        ' Very short lines are deleted before the lines are connected, and the connection check
        ' runs last, on the repaired lines.
        DeletVeryShortLines()
        ConnectLines()
        Dim checkResult As Boolean
        LineConnectionCheck(checkResult)

    End Sub
#End Region

End Class
