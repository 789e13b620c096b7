<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMaterialTable
    Inherits System.Windows.Forms.Form

    'Form 覆寫 Dispose 以清除元件清單。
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

    '為 Windows Form 設計工具的必要項
    Private components As System.ComponentModel.IContainer

    '注意:  以下為 Windows Form 設計工具所需的程序
    '可以使用 Windows Form 設計工具進行修改。
    '請不要使用程式碼編輯器進行修改。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMaterialTable))
        Me.ToolStripComboBox1 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripComboBox2 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripComboBox3 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripComboBox4 = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripComboBox5 = New System.Windows.Forms.ToolStripComboBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStripComboBox1
        '
        Me.ToolStripComboBox1.Items.AddRange(New Object() {"Unit Weight", "Saturated Unit Weight", "Cohesion", "Friction Angle", "Cv-Cohesion", "Cv-Friction", "Porepressure Constant", "Porepressure", "OCR", "Cc/(1+eo)", "Cr/(1+eo)", "Kx", "Ky", "Subgrade Modulus", "Elastic Modulus", "Poisson’s Ratio", "Hardening"})
        Me.ToolStripComboBox1.Name = "ToolStripComboBox1"
        Me.ToolStripComboBox1.Size = New System.Drawing.Size(121, 25)
        Me.ToolStripComboBox1.Text = "Parameter 1"
        '
        'ToolStripComboBox2
        '
        Me.ToolStripComboBox2.Items.AddRange(New Object() {"Unit Weight", "Saturated Unit Weight", "Cohesion", "Friction Angle", "Cv-Cohesion", "Cv-Friction", "Porepressure Constant", "Porepressure", "OCR", "Cc/(1+eo)", "Cr/(1+eo)", "Kx", "Ky", "Subgrade Modulus", "Elastic Modulus", "Poisson’s Ratio", "Hardening"})
        Me.ToolStripComboBox2.Name = "ToolStripComboBox2"
        Me.ToolStripComboBox2.Size = New System.Drawing.Size(121, 25)
        Me.ToolStripComboBox2.Text = "Parameter 2"
        '
        'ToolStripComboBox3
        '
        Me.ToolStripComboBox3.Items.AddRange(New Object() {"Unit Weight", "Saturated Unit Weight", "Cohesion", "Friction Angle", "Cv-Cohesion", "Cv-Friction", "Porepressure Constant", "Porepressure", "OCR", "Cc/(1+eo)", "Cr/(1+eo)", "Kx", "Ky", "Subgrade Modulus", "Elastic Modulus", "Poisson’s Ratio", "Hardening"})
        Me.ToolStripComboBox3.Name = "ToolStripComboBox3"
        Me.ToolStripComboBox3.Size = New System.Drawing.Size(121, 25)
        Me.ToolStripComboBox3.Text = "Parameter 3"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripComboBox1, Me.ToolStripComboBox2, Me.ToolStripComboBox3, Me.ToolStripComboBox4, Me.ToolStripComboBox5})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(657, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'ToolStripComboBox4
        '
        Me.ToolStripComboBox4.Items.AddRange(New Object() {"Unit Weight", "Saturated Unit Weight", "Cohesion", "Friction Angle", "Cv-Cohesion", "Cv-Friction", "Porepressure Constant", "Porepressure", "OCR", "Cc/(1+eo)", "Cr/(1+eo)", "Kx", "Ky", "Subgrade Modulus", "Elastic Modulus", "Poisson’s Ratio", "Hardening"})
        Me.ToolStripComboBox4.Name = "ToolStripComboBox4"
        Me.ToolStripComboBox4.Size = New System.Drawing.Size(121, 25)
        Me.ToolStripComboBox4.Text = "Parameter 4"
        '
        'ToolStripComboBox5
        '
        Me.ToolStripComboBox5.Items.AddRange(New Object() {"Unit Weight", "Saturated Unit Weight", "Cohesion", "Friction Angle", "Cv-Cohesion", "Cv-Friction", "Porepressure Constant", "Porepressure", "OCR", "Cc/(1+eo)", "Cr/(1+eo)", "Kx", "Ky", "Subgrade Modulus", "Elastic Modulus", "Poisson’s Ratio", "Hardening"})
        Me.ToolStripComboBox5.Name = "ToolStripComboBox5"
        Me.ToolStripComboBox5.Size = New System.Drawing.Size(121, 25)
        Me.ToolStripComboBox5.Text = "Parameter 5"
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(12, 34)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(130, 17)
        Me.CheckBox1.TabIndex = 1
        Me.CheckBox1.Text = "Include Material Label"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'FrmMaterialTable
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(657, 63)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmMaterialTable"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Select Soil Parameters to Print"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStripComboBox1 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripComboBox2 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripComboBox3 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripComboBox4 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripComboBox5 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
End Class
