<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FILE_SELECTION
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FILE_SELECTION))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ExitProjectOpt = New System.Windows.Forms.RadioButton()
        Me.NewProjectOpt = New System.Windows.Forms.RadioButton()
        Me.List1 = New System.Windows.Forms.ListBox()
        Me.OKBtn = New System.Windows.Forms.Button()
        Me.CancelBtn = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ExitProjectOpt)
        Me.GroupBox1.Controls.Add(Me.NewProjectOpt)
        Me.GroupBox1.Location = New System.Drawing.Point(27, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(307, 72)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "打开"
        '
        'ExitProjectOpt
        '
        Me.ExitProjectOpt.AutoSize = True
        Me.ExitProjectOpt.Checked = True
        Me.ExitProjectOpt.Location = New System.Drawing.Point(46, 42)
        Me.ExitProjectOpt.Name = "ExitProjectOpt"
        Me.ExitProjectOpt.Size = New System.Drawing.Size(73, 17)
        Me.ExitProjectOpt.TabIndex = 1
        Me.ExitProjectOpt.TabStop = True
        Me.ExitProjectOpt.Text = "已有文件"
        Me.ExitProjectOpt.UseVisualStyleBackColor = True
        '
        'NewProjectOpt
        '
        Me.NewProjectOpt.AutoSize = True
        Me.NewProjectOpt.Location = New System.Drawing.Point(46, 19)
        Me.NewProjectOpt.Name = "NewProjectOpt"
        Me.NewProjectOpt.Size = New System.Drawing.Size(61, 17)
        Me.NewProjectOpt.TabIndex = 0
        Me.NewProjectOpt.Text = "新文件"
        Me.NewProjectOpt.UseVisualStyleBackColor = True
        '
        'List1
        '
        Me.List1.FormattingEnabled = True
        Me.List1.Location = New System.Drawing.Point(27, 90)
        Me.List1.Name = "List1"
        Me.List1.Size = New System.Drawing.Size(634, 147)
        Me.List1.TabIndex = 1
        '
        'OKBtn
        '
        Me.OKBtn.Location = New System.Drawing.Point(203, 259)
        Me.OKBtn.Name = "OKBtn"
        Me.OKBtn.Size = New System.Drawing.Size(86, 31)
        Me.OKBtn.TabIndex = 2
        Me.OKBtn.Text = "确定"
        Me.OKBtn.UseVisualStyleBackColor = True
        '
        'CancelBtn
        '
        Me.CancelBtn.Location = New System.Drawing.Point(358, 259)
        Me.CancelBtn.Name = "CancelBtn"
        Me.CancelBtn.Size = New System.Drawing.Size(86, 31)
        Me.CancelBtn.TabIndex = 3
        Me.CancelBtn.Text = "取消"
        Me.CancelBtn.UseVisualStyleBackColor = True
        '
        'FILE_SELECTION
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(696, 309)
        Me.Controls.Add(Me.CancelBtn)
        Me.Controls.Add(Me.OKBtn)
        Me.Controls.Add(Me.List1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FILE_SELECTION"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "建立/打开文件"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ExitProjectOpt As System.Windows.Forms.RadioButton
    Friend WithEvents NewProjectOpt As System.Windows.Forms.RadioButton
    Friend WithEvents List1 As System.Windows.Forms.ListBox
    Friend WithEvents OKBtn As System.Windows.Forms.Button
    Friend WithEvents CancelBtn As System.Windows.Forms.Button
End Class
