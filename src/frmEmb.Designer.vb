<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEmb
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEmb))
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.筋材拉力ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.筋材应变ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.桩顶面沉降ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.桩身内力ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.打印ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.报告ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.筋材拉力ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.筋材应变ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.桩顶面沉降ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.桩身内力ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.土拱ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.土拱ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column10, Me.Column5, Me.Column6, Me.Column7, Me.Column11, Me.Column12, Me.Column8, Me.Column9})
        Me.DataGridView1.Location = New System.Drawing.Point(10, 62)
        Me.DataGridView1.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(1964, 262)
        Me.DataGridView1.TabIndex = 0
        '
        'Column1
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Column1.DefaultCellStyle = DataGridViewCellStyle1
        Me.Column1.HeaderText = "桩号"
        Me.Column1.Name = "Column1"
        '
        'Column2
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Column2.DefaultCellStyle = DataGridViewCellStyle2
        Me.Column2.HeaderText = "X 坐标 (M)"
        Me.Column2.Name = "Column2"
        '
        'Column3
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Column3.DefaultCellStyle = DataGridViewCellStyle3
        Me.Column3.HeaderText = "桩顶压力(KN)"
        Me.Column3.Name = "Column3"
        '
        'Column4
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Column4.DefaultCellStyle = DataGridViewCellStyle4
        Me.Column4.HeaderText = "桩间最大压力(KN)"
        Me.Column4.Name = "Column4"
        '
        'Column10
        '
        Me.Column10.HeaderText = "桩顶沉降(M)"
        Me.Column10.Name = "Column10"
        '
        'Column5
        '
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Column5.DefaultCellStyle = DataGridViewCellStyle5
        Me.Column5.HeaderText = "桩间最大沉降(M)"
        Me.Column5.Name = "Column5"
        '
        'Column6
        '
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Column6.DefaultCellStyle = DataGridViewCellStyle6
        Me.Column6.HeaderText = "筋材拉力 Trp (KN)"
        Me.Column6.Name = "Column6"
        '
        'Column7
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Column7.DefaultCellStyle = DataGridViewCellStyle7
        Me.Column7.HeaderText = "筋材应变(%)"
        Me.Column7.Name = "Column7"
        '
        'Column11
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Column11.DefaultCellStyle = DataGridViewCellStyle8
        Me.Column11.HeaderText = "筋材拉力 Tbs (KN)"
        Me.Column11.Name = "Column11"
        '
        'Column12
        '
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Column12.DefaultCellStyle = DataGridViewCellStyle9
        Me.Column12.HeaderText = "筋材总拉力 T (KN)"
        Me.Column12.Name = "Column12"
        '
        'Column8
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Column8.DefaultCellStyle = DataGridViewCellStyle10
        Me.Column8.HeaderText = "桩身安全系数"
        Me.Column8.Name = "Column8"
        '
        'Column9
        '
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.Column9.DefaultCellStyle = DataGridViewCellStyle11
        Me.Column9.HeaderText = "筋材安全系数"
        Me.Column9.Name = "Column9"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.筋材拉力ToolStripMenuItem, Me.筋材应变ToolStripMenuItem, Me.桩顶面沉降ToolStripMenuItem, Me.桩身内力ToolStripMenuItem, Me.土拱ToolStripMenuItem, Me.打印ToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Padding = New System.Windows.Forms.Padding(12, 4, 0, 4)
        Me.MenuStrip1.Size = New System.Drawing.Size(1978, 44)
        Me.MenuStrip1.TabIndex = 1
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        '筋材拉力ToolStripMenuItem
        '
        Me.筋材拉力ToolStripMenuItem.Name = "筋材拉力ToolStripMenuItem"
        Me.筋材拉力ToolStripMenuItem.Size = New System.Drawing.Size(123, 36)
        Me.筋材拉力ToolStripMenuItem.Text = "筋材拉力"
        '
        '筋材应变ToolStripMenuItem
        '
        Me.筋材应变ToolStripMenuItem.Name = "筋材应变ToolStripMenuItem"
        Me.筋材应变ToolStripMenuItem.Size = New System.Drawing.Size(125, 36)
        Me.筋材应变ToolStripMenuItem.Text = "筋材应变"
        '
        '桩顶面沉降ToolStripMenuItem
        '
        Me.桩顶面沉降ToolStripMenuItem.Name = "桩顶面沉降ToolStripMenuItem"
        Me.桩顶面沉降ToolStripMenuItem.Size = New System.Drawing.Size(149, 36)
        Me.桩顶面沉降ToolStripMenuItem.Text = "桩顶面沉降"
        '
        '桩身内力ToolStripMenuItem
        '
        Me.桩身内力ToolStripMenuItem.Name = "桩身内力ToolStripMenuItem"
        Me.桩身内力ToolStripMenuItem.Size = New System.Drawing.Size(124, 36)
        Me.桩身内力ToolStripMenuItem.Text = "桩身内力"
        '
        '打印ToolStripMenuItem
        '
        Me.打印ToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.报告ToolStripMenuItem, Me.筋材拉力ToolStripMenuItem1, Me.筋材应变ToolStripMenuItem1, Me.桩顶面沉降ToolStripMenuItem1, Me.桩身内力ToolStripMenuItem1, Me.土拱ToolStripMenuItem1})
        Me.打印ToolStripMenuItem.Name = "打印ToolStripMenuItem"
        Me.打印ToolStripMenuItem.Size = New System.Drawing.Size(75, 36)
        Me.打印ToolStripMenuItem.Text = "打印"
        '
        '报告ToolStripMenuItem
        '
        Me.报告ToolStripMenuItem.Name = "报告ToolStripMenuItem"
        Me.报告ToolStripMenuItem.Size = New System.Drawing.Size(212, 36)
        Me.报告ToolStripMenuItem.Text = "报告"
        '
        '筋材拉力ToolStripMenuItem1
        '
        Me.筋材拉力ToolStripMenuItem1.Name = "筋材拉力ToolStripMenuItem1"
        Me.筋材拉力ToolStripMenuItem1.Size = New System.Drawing.Size(212, 36)
        Me.筋材拉力ToolStripMenuItem1.Text = "筋材拉力"
        '
        '筋材应变ToolStripMenuItem1
        '
        Me.筋材应变ToolStripMenuItem1.Name = "筋材应变ToolStripMenuItem1"
        Me.筋材应变ToolStripMenuItem1.Size = New System.Drawing.Size(212, 36)
        Me.筋材应变ToolStripMenuItem1.Text = "筋材应变"
        '
        '桩顶面沉降ToolStripMenuItem1
        '
        Me.桩顶面沉降ToolStripMenuItem1.Name = "桩顶面沉降ToolStripMenuItem1"
        Me.桩顶面沉降ToolStripMenuItem1.Size = New System.Drawing.Size(212, 36)
        Me.桩顶面沉降ToolStripMenuItem1.Text = "桩顶面沉降"
        '
        '桩身内力ToolStripMenuItem1
        '
        Me.桩身内力ToolStripMenuItem1.Name = "桩身内力ToolStripMenuItem1"
        Me.桩身内力ToolStripMenuItem1.Size = New System.Drawing.Size(212, 36)
        Me.桩身内力ToolStripMenuItem1.Text = "桩身内力"
        '
        '土拱ToolStripMenuItem
        '
        Me.土拱ToolStripMenuItem.Name = "土拱ToolStripMenuItem"
        Me.土拱ToolStripMenuItem.Size = New System.Drawing.Size(75, 36)
        Me.土拱ToolStripMenuItem.Text = "土拱"
        '
        '土拱ToolStripMenuItem1
        '
        Me.土拱ToolStripMenuItem1.Name = "土拱ToolStripMenuItem1"
        Me.土拱ToolStripMenuItem1.Size = New System.Drawing.Size(212, 36)
        Me.土拱ToolStripMenuItem1.Text = "土拱"
        '
        'frmEmb
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1978, 335)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.Name = "frmEmb"
        Me.Text = "Pile Supported Embankment"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents 筋材拉力ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 筋材应变ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 桩顶面沉降ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 桩身内力ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 打印ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 报告ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 筋材拉力ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 筋材应变ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 桩顶面沉降ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 桩身内力ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents 土拱ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents 土拱ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
End Class
