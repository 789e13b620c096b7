<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Setting
    Inherits System.Windows.Forms.Form

    'Form 重写 Dispose，以清理组件列表。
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

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Setting))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.SettingText1 = New System.Windows.Forms.TextBox()
        Me.settingText0 = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.ComboBox2 = New System.Windows.Forms.ComboBox()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.DimensionText3 = New System.Windows.Forms.TextBox()
        Me.DimensionText1 = New System.Windows.Forms.TextBox()
        Me.DimensionText2 = New System.Windows.Forms.TextBox()
        Me.DimensionText0 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Gravity = New System.Windows.Forms.TextBox()
        Me.Water = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Settingbtn0 = New System.Windows.Forms.Button()
        Me.Settingbtn1 = New System.Windows.Forms.Button()
        Me.Settingbtn2 = New System.Windows.Forms.Button()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.SettingText1)
        Me.GroupBox1.Controls.Add(Me.settingText0)
        Me.GroupBox1.Location = New System.Drawing.Point(36, 23)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.GroupBox1.Size = New System.Drawing.Size(888, 192)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "专案标题"
        '
        'SettingText1
        '
        Me.SettingText1.Location = New System.Drawing.Point(24, 125)
        Me.SettingText1.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.SettingText1.Name = "SettingText1"
        Me.SettingText1.Size = New System.Drawing.Size(836, 31)
        Me.SettingText1.TabIndex = 1
        '
        'settingText0
        '
        Me.settingText0.Location = New System.Drawing.Point(24, 50)
        Me.settingText0.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.settingText0.Name = "settingText0"
        Me.settingText0.Size = New System.Drawing.Size(836, 31)
        Me.settingText0.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.ComboBox2)
        Me.GroupBox2.Controls.Add(Me.ComboBox1)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(36, 227)
        Me.GroupBox2.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.GroupBox2.Size = New System.Drawing.Size(888, 137)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "单位"
        '
        'ComboBox2
        '
        Me.ComboBox2.FormattingEnabled = True
        Me.ComboBox2.Location = New System.Drawing.Point(534, 58)
        Me.ComboBox2.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.ComboBox2.Name = "ComboBox2"
        Me.ComboBox2.Size = New System.Drawing.Size(242, 33)
        Me.ComboBox2.TabIndex = 9
        '
        'ComboBox1
        '
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(110, 58)
        Me.ComboBox1.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(242, 33)
        Me.ComboBox1.TabIndex = 8
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(462, 65)
        Me.Label2.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 25)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "力:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(22, 65)
        Me.Label1.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 25)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "长度:"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.DimensionText3)
        Me.GroupBox3.Controls.Add(Me.DimensionText1)
        Me.GroupBox3.Controls.Add(Me.DimensionText2)
        Me.GroupBox3.Controls.Add(Me.DimensionText0)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Location = New System.Drawing.Point(40, 381)
        Me.GroupBox3.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.GroupBox3.Size = New System.Drawing.Size(882, 183)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "图形尺寸"
        '
        'DimensionText3
        '
        Me.DimensionText3.Location = New System.Drawing.Point(624, 119)
        Me.DimensionText3.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.DimensionText3.Name = "DimensionText3"
        Me.DimensionText3.Size = New System.Drawing.Size(106, 31)
        Me.DimensionText3.TabIndex = 7
        '
        'DimensionText1
        '
        Me.DimensionText1.Location = New System.Drawing.Point(624, 35)
        Me.DimensionText1.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.DimensionText1.Name = "DimensionText1"
        Me.DimensionText1.Size = New System.Drawing.Size(106, 31)
        Me.DimensionText1.TabIndex = 6
        '
        'DimensionText2
        '
        Me.DimensionText2.Location = New System.Drawing.Point(208, 119)
        Me.DimensionText2.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.DimensionText2.Name = "DimensionText2"
        Me.DimensionText2.Size = New System.Drawing.Size(106, 31)
        Me.DimensionText2.TabIndex = 5
        '
        'DimensionText0
        '
        Me.DimensionText0.Location = New System.Drawing.Point(208, 35)
        Me.DimensionText0.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.DimensionText0.Name = "DimensionText0"
        Me.DimensionText0.Size = New System.Drawing.Size(106, 31)
        Me.DimensionText0.TabIndex = 4
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(462, 133)
        Me.Label6.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(33, 25)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "上"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(52, 133)
        Me.Label5.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(33, 25)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "下"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(462, 48)
        Me.Label4.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(33, 25)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "右"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(52, 48)
        Me.Label3.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(33, 25)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "左"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.TextBox2)
        Me.GroupBox4.Controls.Add(Me.Label13)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.TextBox1)
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.Gravity)
        Me.GroupBox4.Controls.Add(Me.Water)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Location = New System.Drawing.Point(46, 583)
        Me.GroupBox4.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Padding = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.GroupBox4.Size = New System.Drawing.Size(876, 135)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "其他"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(646, 92)
        Me.Label11.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(0, 25)
        Me.Label11.TabIndex = 8
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(764, 96)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(76, 31)
        Me.TextBox1.TabIndex = 7
        Me.TextBox1.Text = "1"
        Me.TextBox1.Visible = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(596, 101)
        Me.Label12.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(138, 25)
        Me.Label12.TabIndex = 6
        Me.Label12.Text = "网格捕捉长度"
        Me.Label12.Visible = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(342, 87)
        Me.Label10.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(0, 25)
        Me.Label10.TabIndex = 5
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(40, 87)
        Me.Label9.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(0, 25)
        Me.Label9.TabIndex = 4
        '
        'Gravity
        '
        Me.Gravity.Location = New System.Drawing.Point(490, 34)
        Me.Gravity.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.Gravity.Name = "Gravity"
        Me.Gravity.Size = New System.Drawing.Size(76, 31)
        Me.Gravity.TabIndex = 3
        '
        'Water
        '
        Me.Water.Location = New System.Drawing.Point(200, 34)
        Me.Water.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.Water.Name = "Water"
        Me.Water.Size = New System.Drawing.Size(78, 31)
        Me.Water.TabIndex = 2
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(326, 37)
        Me.Label8.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(135, 25)
        Me.Label8.TabIndex = 1
        Me.Label8.Text = "重力加速度 g"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(28, 37)
        Me.Label7.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(138, 25)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "水的单位重量"
        '
        'Settingbtn0
        '
        Me.Settingbtn0.Location = New System.Drawing.Point(98, 750)
        Me.Settingbtn0.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.Settingbtn0.Name = "Settingbtn0"
        Me.Settingbtn0.Size = New System.Drawing.Size(170, 52)
        Me.Settingbtn0.TabIndex = 4
        Me.Settingbtn0.Text = "确定"
        Me.Settingbtn0.UseVisualStyleBackColor = True
        '
        'Settingbtn1
        '
        Me.Settingbtn1.Location = New System.Drawing.Point(390, 750)
        Me.Settingbtn1.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.Settingbtn1.Name = "Settingbtn1"
        Me.Settingbtn1.Size = New System.Drawing.Size(170, 52)
        Me.Settingbtn1.TabIndex = 5
        Me.Settingbtn1.Text = "取消"
        Me.Settingbtn1.UseVisualStyleBackColor = True
        '
        'Settingbtn2
        '
        Me.Settingbtn2.Location = New System.Drawing.Point(682, 750)
        Me.Settingbtn2.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.Settingbtn2.Name = "Settingbtn2"
        Me.Settingbtn2.Size = New System.Drawing.Size(170, 52)
        Me.Settingbtn2.TabIndex = 6
        Me.Settingbtn2.Text = "帮助"
        Me.Settingbtn2.UseVisualStyleBackColor = True
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(782, 34)
        Me.TextBox2.Margin = New System.Windows.Forms.Padding(6)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(76, 31)
        Me.TextBox2.TabIndex = 10
        Me.TextBox2.Text = "2"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(614, 37)
        Me.Label13.Margin = New System.Windows.Forms.Padding(6, 0, 6, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(150, 25)
        Me.Label13.TabIndex = 9
        Me.Label13.Text = "FS 小数点数位"
        '
        'Setting
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(12.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(962, 823)
        Me.Controls.Add(Me.Settingbtn2)
        Me.Controls.Add(Me.Settingbtn1)
        Me.Controls.Add(Me.Settingbtn0)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Setting"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "设置"
        Me.TopMost = True
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents SettingText1 As System.Windows.Forms.TextBox
    Friend WithEvents settingText0 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents DimensionText3 As System.Windows.Forms.TextBox
    Friend WithEvents DimensionText1 As System.Windows.Forms.TextBox
    Friend WithEvents DimensionText2 As System.Windows.Forms.TextBox
    Friend WithEvents DimensionText0 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Gravity As System.Windows.Forms.TextBox
    Friend WithEvents Water As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Settingbtn0 As System.Windows.Forms.Button
    Friend WithEvents Settingbtn1 As System.Windows.Forms.Button
    Friend WithEvents Settingbtn2 As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ComboBox2 As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
End Class
