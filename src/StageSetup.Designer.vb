<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StageSetup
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.SColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SColumn2 = New System.Windows.Forms.DataGridViewComboBoxColumn()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.BColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.DataGridView3 = New System.Windows.Forms.DataGridView()
        Me.TColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "土层（墙体处）"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = True
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.SColumn1, Me.SColumn2})
        Me.DataGridView1.Location = New System.Drawing.Point(12, 27)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.Size = New System.Drawing.Size(220, 170)
        Me.DataGridView1.TabIndex = 1
        '
        'SColumn1
        '
        Me.SColumn1.HeaderText = "顶标高"
        Me.SColumn1.Name = "SColumn1"
        '
        'SColumn2
        '
        Me.SColumn2.HeaderText = "土层"
        Me.SColumn2.Name = "SColumn2"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(244, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "支撑"
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = True
        Me.DataGridView2.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.BColumn1, Me.BColumn2, Me.BColumn3, Me.BColumn4})
        Me.DataGridView2.Location = New System.Drawing.Point(244, 27)
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.Size = New System.Drawing.Size(384, 170)
        Me.DataGridView2.TabIndex = 3
        '
        'BColumn1
        '
        Me.BColumn1.HeaderText = "标高"
        Me.BColumn1.Name = "BColumn1"
        '
        'BColumn2
        '
        Me.BColumn2.HeaderText = "刚度"
        Me.BColumn2.Name = "BColumn2"
        '
        'BColumn3
        '
        Me.BColumn3.HeaderText = "预加力"
        Me.BColumn3.Name = "BColumn3"
        '
        'BColumn4
        '
        Me.BColumn4.HeaderText = "间距"
        Me.BColumn4.Name = "BColumn4"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 209)
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "开挖阶段"
        '
        'DataGridView3
        '
        Me.DataGridView3.AllowUserToAddRows = True
        Me.DataGridView3.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridView3.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView3.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.TColumn1, Me.TColumn2, Me.TColumn3, Me.TColumn4, Me.TColumn5})
        Me.DataGridView3.Location = New System.Drawing.Point(12, 227)
        Me.DataGridView3.Name = "DataGridView3"
        Me.DataGridView3.Size = New System.Drawing.Size(616, 200)
        Me.DataGridView3.TabIndex = 5
        '
        'TColumn1
        '
        Me.TColumn1.HeaderText = "开挖标高"
        Me.TColumn1.Name = "TColumn1"
        '
        'TColumn2
        '
        Me.TColumn2.HeaderText = "备用1"
        Me.TColumn2.Name = "TColumn2"
        '
        'TColumn3
        '
        Me.TColumn3.HeaderText = "备用2"
        Me.TColumn3.Name = "TColumn3"
        '
        'TColumn4
        '
        Me.TColumn4.HeaderText = "附加荷载"
        Me.TColumn4.Name = "TColumn4"
        '
        'TColumn5
        '
        Me.TColumn5.HeaderText = "已安装支撑（如 1,2）"
        Me.TColumn5.Name = "TColumn5"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 444)
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "墙体位置 X"
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(90, 441)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(80, 20)
        Me.TextBox1.TabIndex = 7
        Me.TextBox1.Text = ""
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(438, 440)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(90, 25)
        Me.Button1.TabIndex = 8
        Me.Button1.Text = "确定"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(538, 440)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(90, 25)
        Me.Button2.TabIndex = 9
        Me.Button2.Text = "取消"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'StageSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 480)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.DataGridView3)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.DataGridView2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.Name = "StageSetup"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "分阶段开挖"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents SColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SColumn2 As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents BColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents DataGridView3 As System.Windows.Forms.DataGridView
    Friend WithEvents TColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
End Class
