<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Shoring_Results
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
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.BColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.BColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.SHButton0 = New System.Windows.Forms.Button()
        Me.SHButton1 = New System.Windows.Forms.Button()
        Me.SHButton2 = New System.Windows.Forms.Button()
        Me.SHButton3 = New System.Windows.Forms.Button()
        Me.SHButton4 = New System.Windows.Forms.Button()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = True
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Column6, Me.Column7})
        Me.DataGridView1.Location = New System.Drawing.Point(12, 12)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.Size = New System.Drawing.Size(736, 266)
        Me.DataGridView1.TabIndex = 0
        '
        'Column1
        '
        Me.Column1.HeaderText = "高程"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        '
        'Column2
        '
        Me.Column2.HeaderText = "土压力"
        Me.Column2.Name = "Column2"
        Me.Column2.ReadOnly = True
        '
        'Column3
        '
        Me.Column3.HeaderText = "剪力"
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        '
        'Column4
        '
        Me.Column4.HeaderText = "弯矩"
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        '
        'Column5
        '
        Me.Column5.HeaderText = "墙体变形"
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        '
        'Column6
        '
        Me.Column6.HeaderText = "地表沉降"
        Me.Column6.Name = "Column6"
        Me.Column6.ReadOnly = True
        '
        'Column7
        '
        Me.Column7.HeaderText = "距墙距离"
        Me.Column7.Name = "Column7"
        Me.Column7.ReadOnly = True
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = True
        Me.DataGridView2.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.BColumn1, Me.BColumn2, Me.BColumn3, Me.BColumn4, Me.BColumn5, Me.BColumn6})
        Me.DataGridView2.Location = New System.Drawing.Point(12, 304)
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.RowHeadersVisible = False
        Me.DataGridView2.Size = New System.Drawing.Size(330, 230)
        Me.DataGridView2.TabIndex = 1
        '
        'BColumn1
        '
        Me.BColumn1.HeaderText = "支撑号"
        Me.BColumn1.Name = "BColumn1"
        Me.BColumn1.ReadOnly = True
        '
        'BColumn2
        '
        Me.BColumn2.HeaderText = "高程"
        Me.BColumn2.Name = "BColumn2"
        Me.BColumn2.ReadOnly = True
        '
        'BColumn3
        '
        Me.BColumn3.HeaderText = "支撑力"
        Me.BColumn3.Name = "BColumn3"
        Me.BColumn3.ReadOnly = True
        '
        'BColumn4
        '
        Me.BColumn4.HeaderText = "围檩弯矩"
        Me.BColumn4.Name = "BColumn4"
        Me.BColumn4.ReadOnly = True
        '
        'BColumn5
        '
        Me.BColumn5.HeaderText = "承载力"
        Me.BColumn5.Name = "BColumn5"
        Me.BColumn5.ReadOnly = True
        Me.BColumn5.Visible = False
        '
        'BColumn6
        '
        Me.BColumn6.HeaderText = "安全系数"
        Me.BColumn6.Name = "BColumn6"
        Me.BColumn6.ReadOnly = True
        Me.BColumn6.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(460, 308)
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "-"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(560, 308)
        Me.Label8.Name = "Label8"
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "-"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(660, 308)
        Me.Label41.Name = "Label41"
        Me.Label41.TabIndex = 4
        Me.Label41.Text = "-"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(460, 331)
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "-"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(560, 331)
        Me.Label9.Name = "Label9"
        Me.Label9.TabIndex = 6
        Me.Label9.Text = "-"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(660, 331)
        Me.Label40.Name = "Label40"
        Me.Label40.TabIndex = 7
        Me.Label40.Text = "-"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(460, 354)
        Me.Label6.Name = "Label6"
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "-"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(560, 354)
        Me.Label10.Name = "Label10"
        Me.Label10.TabIndex = 9
        Me.Label10.Text = "-"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(660, 354)
        Me.Label39.Name = "Label39"
        Me.Label39.TabIndex = 10
        Me.Label39.Text = "-"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(460, 377)
        Me.Label7.Name = "Label7"
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "-"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(560, 377)
        Me.Label11.Name = "Label11"
        Me.Label11.TabIndex = 12
        Me.Label11.Text = "-"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(660, 377)
        Me.Label42.Name = "Label42"
        Me.Label42.TabIndex = 13
        Me.Label42.Text = "-"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(460, 400)
        Me.Label12.Name = "Label12"
        Me.Label12.TabIndex = 14
        Me.Label12.Text = "   Embedment"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(560, 400)
        Me.Label13.Name = "Label13"
        Me.Label13.TabIndex = 15
        Me.Label13.Text = "-"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(660, 400)
        Me.Label37.Name = "Label37"
        Me.Label37.TabIndex = 16
        Me.Label37.Text = "-"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(460, 423)
        Me.Label15.Name = "Label15"
        Me.Label15.TabIndex = 17
        Me.Label15.Text = "-"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(560, 423)
        Me.Label17.Name = "Label17"
        Me.Label17.TabIndex = 18
        Me.Label17.Text = "-"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(460, 446)
        Me.Label19.Name = "Label19"
        Me.Label19.TabIndex = 19
        Me.Label19.Text = "-"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(560, 446)
        Me.Label20.Name = "Label20"
        Me.Label20.TabIndex = 20
        Me.Label20.Text = "-"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(460, 469)
        Me.Label29.Name = "Label29"
        Me.Label29.TabIndex = 21
        Me.Label29.Text = "-"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(560, 469)
        Me.Label38.Name = "Label38"
        Me.Label38.TabIndex = 22
        Me.Label38.Text = "-"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(460, 492)
        Me.Label51.Name = "Label51"
        Me.Label51.TabIndex = 23
        Me.Label51.Text = "锚碇长度"
        Me.Label51.Visible = False
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(560, 492)
        Me.Label49.Name = "Label49"
        Me.Label49.TabIndex = 24
        Me.Label49.Text = "-"
        Me.Label49.Visible = False
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(460, 515)
        Me.Label52.Name = "Label52"
        Me.Label52.TabIndex = 25
        Me.Label52.Text = "拉杆总长"
        Me.Label52.Visible = False
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(560, 515)
        Me.Label50.Name = "Label50"
        Me.Label50.TabIndex = 26
        Me.Label50.Text = "-"
        Me.Label50.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(460, 284)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 32
        Me.Label1.Text = "最大值"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(560, 284)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 33
        Me.Label2.Text = "最小值"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(350, 308)
        Me.Label21.Name = "Label21"
        Me.Label21.TabIndex = 34
        Me.Label21.Text = "土压力"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(350, 331)
        Me.Label22.Name = "Label22"
        Me.Label22.TabIndex = 35
        Me.Label22.Text = "剪力"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(350, 354)
        Me.Label23.Name = "Label23"
        Me.Label23.TabIndex = 36
        Me.Label23.Text = "弯矩"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(350, 377)
        Me.Label24.Name = "Label24"
        Me.Label24.TabIndex = 37
        Me.Label24.Text = "墙体变形"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(350, 423)
        Me.Label25.Name = "Label25"
        Me.Label25.TabIndex = 38
        Me.Label25.Text = "安全系数 力/矩"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(350, 446)
        Me.Label26.Name = "Label26"
        Me.Label26.TabIndex = 39
        Me.Label26.Text = "抗隆起/抗管涌"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(350, 469)
        Me.Label27.Name = "Label27"
        Me.Label27.TabIndex = 40
        Me.Label27.Text = "最大地表沉降"
        '
        'SHButton0
        '
        Me.SHButton0.BackColor = System.Drawing.Color.Red
        Me.SHButton0.ForeColor = System.Drawing.Color.White
        Me.SHButton0.Location = New System.Drawing.Point(12, 546)
        Me.SHButton0.Name = "SHButton0"
        Me.SHButton0.Size = New System.Drawing.Size(80, 25)
        Me.SHButton0.TabIndex = 27
        Me.SHButton0.Text = "弯矩"
        Me.SHButton0.UseVisualStyleBackColor = False
        '
        'SHButton1
        '
        Me.SHButton1.BackColor = System.Drawing.Color.Blue
        Me.SHButton1.ForeColor = System.Drawing.Color.White
        Me.SHButton1.Location = New System.Drawing.Point(102, 546)
        Me.SHButton1.Name = "SHButton1"
        Me.SHButton1.Size = New System.Drawing.Size(80, 25)
        Me.SHButton1.TabIndex = 28
        Me.SHButton1.Text = "剪力"
        Me.SHButton1.UseVisualStyleBackColor = False
        '
        'SHButton2
        '
        Me.SHButton2.BackColor = System.Drawing.Color.Green
        Me.SHButton2.ForeColor = System.Drawing.Color.White
        Me.SHButton2.Location = New System.Drawing.Point(192, 546)
        Me.SHButton2.Name = "SHButton2"
        Me.SHButton2.Size = New System.Drawing.Size(80, 25)
        Me.SHButton2.TabIndex = 29
        Me.SHButton2.Text = "土压力"
        Me.SHButton2.UseVisualStyleBackColor = False
        '
        'SHButton3
        '
        Me.SHButton3.BackColor = System.Drawing.Color.Magenta
        Me.SHButton3.ForeColor = System.Drawing.Color.White
        Me.SHButton3.Location = New System.Drawing.Point(282, 546)
        Me.SHButton3.Name = "SHButton3"
        Me.SHButton3.Size = New System.Drawing.Size(80, 25)
        Me.SHButton3.TabIndex = 30
        Me.SHButton3.Text = "变形"
        Me.SHButton3.UseVisualStyleBackColor = False
        '
        'SHButton4
        '
        Me.SHButton4.BackColor = System.Drawing.Color.DarkOrange
        Me.SHButton4.ForeColor = System.Drawing.Color.White
        Me.SHButton4.Location = New System.Drawing.Point(372, 546)
        Me.SHButton4.Name = "SHButton4"
        Me.SHButton4.Size = New System.Drawing.Size(80, 25)
        Me.SHButton4.TabIndex = 31
        Me.SHButton4.Text = "沉降"
        Me.SHButton4.UseVisualStyleBackColor = False
        '
        'Shoring_Results
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(760, 583)
        Me.Controls.Add(Me.Label27)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.SHButton4)
        Me.Controls.Add(Me.SHButton3)
        Me.Controls.Add(Me.SHButton2)
        Me.Controls.Add(Me.SHButton1)
        Me.Controls.Add(Me.SHButton0)
        Me.Controls.Add(Me.Label50)
        Me.Controls.Add(Me.Label52)
        Me.Controls.Add(Me.Label49)
        Me.Controls.Add(Me.Label51)
        Me.Controls.Add(Me.Label38)
        Me.Controls.Add(Me.Label29)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label37)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label42)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label39)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label40)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label41)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.DataGridView2)
        Me.Controls.Add(Me.DataGridView1)
        Me.Name = "Shoring_Results"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "支护结构计算结果"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridView2 As System.Windows.Forms.DataGridView
    Friend WithEvents BColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents BColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label49 As System.Windows.Forms.Label
    Friend WithEvents Label52 As System.Windows.Forms.Label
    Friend WithEvents Label50 As System.Windows.Forms.Label
    Friend WithEvents SHButton0 As System.Windows.Forms.Button
    Friend WithEvents SHButton1 As System.Windows.Forms.Button
    Friend WithEvents SHButton2 As System.Windows.Forms.Button
    Friend WithEvents SHButton3 As System.Windows.Forms.Button
    Friend WithEvents SHButton4 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
End Class
