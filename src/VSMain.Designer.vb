Partial Class VSMain
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(VSMain))
        Me.Picture2 = New System.Windows.Forms.Panel
        Me.Button20 = New System.Windows.Forms.Button
        Me.Button16 = New System.Windows.Forms.Button
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.CoordinateL = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.CoordinateT = New System.Windows.Forms.TextBox
        Me.OpenFD = New System.Windows.Forms.OpenFileDialog
        Me.AnalysisPanel = New System.Windows.Forms.Panel
        Me.Button17 = New System.Windows.Forms.Button
        Me.Button18 = New System.Windows.Forms.Button
        Me.Button19 = New System.Windows.Forms.Button
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Button15 = New System.Windows.Forms.Button
        Me.Button14 = New System.Windows.Forms.Button
        Me.Button13 = New System.Windows.Forms.Button
        Me.Button12 = New System.Windows.Forms.Button
        Me.Button11 = New System.Windows.Forms.Button
        Me.Button10 = New System.Windows.Forms.Button
        Me.Button9 = New System.Windows.Forms.Button
        Me.Button8 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.SaveFD = New System.Windows.Forms.SaveFileDialog
        Me.Label5 = New System.Windows.Forms.Label
        Me.AxContourOCX1 = New AxCONTOUROCXLib.AxContourOCX
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.Label42 = New System.Windows.Forms.Label
        Me.Label43 = New System.Windows.Forms.Label
        Me.Button70 = New System.Windows.Forms.Button
        Me.LineShape5 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.LineShape4 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.LineShape3 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.LineShape2 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.LineShape1 = New Microsoft.VisualBasic.PowerPacks.LineShape
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.ToolTipMain = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button95 = New System.Windows.Forms.Button
        Me.Button100 = New System.Windows.Forms.Button
        Me.Button104 = New System.Windows.Forms.Button
        Me.Button107 = New System.Windows.Forms.Button
        Me.Button108 = New System.Windows.Forms.Button
        Me.Button109 = New System.Windows.Forms.Button
        Me.Button112 = New System.Windows.Forms.Button
        Me.MenuStrip2 = New System.Windows.Forms.MenuStrip
        Me.FileAndSettingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MaterialToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ModelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GeneratorsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FEMToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AnalysisToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.CircularFailureToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TranslationalFailureToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SlopeUnderSeepageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.SoilNailingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ReinforcedSlopeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RetainingPileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.UnreinforcedWallToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MSEWallToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GravityWallToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.FreezingConstructionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ShoringDesignToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TunnelLiningDesignToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.PhreaticLineAnalysisToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.UnconfinedSurfaceSeepageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ConfinedSurfaceSeepageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.PileSupportedEmbankmentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HelpToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip
        Me.ToolStripExit = New System.Windows.Forms.ToolStripButton
        Me.ToolStripNew = New System.Windows.Forms.ToolStripButton
        Me.ToolStripOpen = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSave = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSaveAs = New System.Windows.Forms.ToolStripButton
        Me.ToolStripPrint = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSetting = New System.Windows.Forms.ToolStripButton
        Me.ToolStripScale = New System.Windows.Forms.ToolStripButton
        Me.ToolStripDXFIn = New System.Windows.Forms.ToolStripButton
        Me.ToolStripDFXOut = New System.Windows.Forms.ToolStripButton
        Me.OpenStablFile = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton3 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripReport = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButton7 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButton5 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton6 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripTextBox1 = New System.Windows.Forms.ToolStripTextBox
        Me.ToolStripButton18 = New System.Windows.Forms.ToolStripButton
        Me.ToolStrip3 = New System.Windows.Forms.ToolStrip
        Me.ToolStripMaterial = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripSoil1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripsoil2 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSoil3 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSoil4 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSoil5 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSoil6 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSoil7 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSoil8 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSoil9 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSoil10 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSoil11 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSoil12 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSoil13 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSoil14 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSoil15 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSoil16 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripGrid1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripGrid2 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripGrid3 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripGrid4 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripGrid5 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripGrid6 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripGrid7 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripGrid8 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripLabel3 = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripNail1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripNail2 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripNail3 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripNail4 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripNail5 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripNail6 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripNail7 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripNail8 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripLabel4 = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripMSE1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripMSE2 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripMSE3 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripLabel5 = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripShoring1 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripShoring2 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripShoring3 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripShoring4 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripShoring5 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripShoring6 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripShoring7 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStrip4 = New System.Windows.Forms.ToolStrip
        Me.ToolStripSelect = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton17 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripZoomIn = New System.Windows.Forms.ToolStripButton
        Me.ToolStripZoomOut = New System.Windows.Forms.ToolStripButton
        Me.ToolStripMove = New System.Windows.Forms.ToolStripButton
        Me.ToolStripUndo = New System.Windows.Forms.ToolStripButton
        Me.ToolStripFlip = New System.Windows.Forms.ToolStripButton
        Me.ToolStripGroupDelete = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton13 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton14 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton11 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripLine = New System.Windows.Forms.ToolStripButton
        Me.ToolStripWater = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSurcharge = New System.Windows.Forms.ToolStripButton
        Me.ToolStripConcentratedLoad = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripGeogrid = New System.Windows.Forms.ToolStripButton
        Me.ToolStripUnbondedNail = New System.Windows.Forms.ToolStripButton
        Me.ToolStripBondedNail = New System.Windows.Forms.ToolStripButton
        Me.ToolStripMSE = New System.Windows.Forms.ToolStripButton
        Me.ToolStripPileBeam = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripLimit = New System.Windows.Forms.ToolStripButton
        Me.ToolStripBoundary = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton4 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripRainfall = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButton20 = New System.Windows.Forms.ToolStripButton
        Me.ToolStrip5 = New System.Windows.Forms.ToolStrip
        Me.ToolStripGridGenerator = New System.Windows.Forms.ToolStripButton
        Me.ToolStripNailGenerator = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripMSEGenerator = New System.Windows.Forms.ToolStripButton
        Me.ToolStripQuickSlope = New System.Windows.Forms.ToolStripButton
        Me.ToolStripStagedExcavation = New System.Windows.Forms.ToolStripButton
        Me.ToolStripFreezingConstructionSetup = New System.Windows.Forms.ToolStripButton
        Me.ToolStripTunnelGenerator = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton16 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton
        Me.CurveLine = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator22 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStrip6 = New System.Windows.Forms.ToolStrip
        Me.ToolStripHelp = New System.Windows.Forms.ToolStripButton
        Me.ToolStripManual = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSlopeStabilityVideo = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSoilNailingVideo = New System.Windows.Forms.ToolStripButton
        Me.ToolStripMSEVideo = New System.Windows.Forms.ToolStripButton
        Me.ToolStripShoringVideo = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeepageVideo = New System.Windows.Forms.ToolStripButton
        Me.ToolStripReinforcedSlopeVideo = New System.Windows.Forms.ToolStripButton
        Me.ToolStripResistingPileVideo = New System.Windows.Forms.ToolStripButton
        Me.ToolStripFreezingVideo = New System.Windows.Forms.ToolStripButton
        Me.ToolStripTunnelVideo = New System.Windows.Forms.ToolStripButton
        Me.ToolStripComboBox4 = New System.Windows.Forms.ToolStripComboBox
        Me.ToolStripAbout = New System.Windows.Forms.ToolStripButton
        Me.Material_Label4 = New System.Windows.Forms.Label
        Me.Force_Label = New System.Windows.Forms.Label
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.ToolStrip7 = New System.Windows.Forms.ToolStrip
        Me.ToolStripComboBox3 = New System.Windows.Forms.ToolStripComboBox
        Me.ToolStripComboBox2 = New System.Windows.Forms.ToolStripComboBox
        Me.ToolStripComboBox7 = New System.Windows.Forms.ToolStripComboBox
        Me.ToolStripButton8 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButton9 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripComboBox1 = New System.Windows.Forms.ToolStripComboBox
        Me.ToolStripButton19 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripButton10 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripButton12 = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripSeparator24 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripComboBox5 = New System.Windows.Forms.ToolStripComboBox
        Me.ToolStripSeparator23 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripComboBox6 = New System.Windows.Forms.ToolStripComboBox
        Me.ToolStripButton15 = New System.Windows.Forms.ToolStripButton
        Me.PrintForm1 = New Microsoft.VisualBasic.PowerPacks.Printing.PrintForm(Me.components)
        Me.Button21 = New System.Windows.Forms.Button
        Me.Picture4 = New System.Windows.Forms.PictureBox
        Me.Picture3 = New System.Windows.Forms.PictureBox
        Me.PanelP = New System.Windows.Forms.PictureBox
        Me.Picture2.SuspendLayout()
        Me.AnalysisPanel.SuspendLayout()
        CType(Me.AxContourOCX1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip2.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.ToolStrip3.SuspendLayout()
        Me.ToolStrip4.SuspendLayout()
        Me.ToolStrip5.SuspendLayout()
        Me.ToolStrip6.SuspendLayout()
        Me.ToolStrip7.SuspendLayout()
        CType(Me.Picture4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Picture3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PanelP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Picture2
        '
        Me.Picture2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Picture2.Controls.Add(Me.Button20)
        Me.Picture2.Controls.Add(Me.Button16)
        Me.Picture2.Controls.Add(Me.ProgressBar1)
        Me.Picture2.Controls.Add(Me.Label13)
        Me.Picture2.Controls.Add(Me.Label11)
        Me.Picture2.Controls.Add(Me.Label12)
        Me.Picture2.Controls.Add(Me.Label4)
        Me.Picture2.Controls.Add(Me.Label3)
        Me.Picture2.Controls.Add(Me.Label2)
        Me.Picture2.Controls.Add(Me.CoordinateL)
        Me.Picture2.Controls.Add(Me.Label1)
        Me.Picture2.Controls.Add(Me.CoordinateT)
        Me.Picture2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Picture2.Location = New System.Drawing.Point(0, 465)
        Me.Picture2.Name = "Picture2"
        Me.Picture2.Size = New System.Drawing.Size(1357, 30)
        Me.Picture2.TabIndex = 9
        '
        'Button20
        '
        Me.Button20.Image = CType(resources.GetObject("Button20.Image"), System.Drawing.Image)
        Me.Button20.Location = New System.Drawing.Point(713, -1)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(37, 30)
        Me.Button20.TabIndex = 18
        Me.ToolTipMain.SetToolTip(Me.Button20, "Connection")
        Me.Button20.UseVisualStyleBackColor = True
        '
        'Button16
        '
        Me.Button16.Image = CType(resources.GetObject("Button16.Image"), System.Drawing.Image)
        Me.Button16.Location = New System.Drawing.Point(679, -1)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(37, 30)
        Me.Button16.TabIndex = 17
        Me.ToolTipMain.SetToolTip(Me.Button16, "Orthogonal")
        Me.Button16.UseVisualStyleBackColor = True
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(957, 10)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(154, 12)
        Me.ProgressBar1.TabIndex = 16
        Me.ProgressBar1.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(866, 10)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(44, 13)
        Me.Label13.TabIndex = 16
        Me.Label13.Text = "License"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(309, 9)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(116, 14)
        Me.Label11.TabIndex = 15
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(228, 10)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(63, 13)
        Me.Label12.TabIndex = 14
        Me.Label12.Text = "线长/角度:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(781, 10)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(0, 13)
        Me.Label4.TabIndex = 13
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(788, 10)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 13)
        Me.Label3.TabIndex = 12
        Me.Label3.Text = "Lines"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(466, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(34, 13)
        Me.Label2.TabIndex = 11
        Me.Label2.Text = "输入:"
        '
        'CoordinateL
        '
        Me.CoordinateL.Location = New System.Drawing.Point(79, 9)
        Me.CoordinateL.Name = "CoordinateL"
        Me.CoordinateL.Size = New System.Drawing.Size(116, 14)
        Me.CoordinateL.TabIndex = 10
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "坐标:"
        '
        'CoordinateT
        '
        Me.CoordinateT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.CoordinateT.Location = New System.Drawing.Point(515, 6)
        Me.CoordinateT.Name = "CoordinateT"
        Me.CoordinateT.Size = New System.Drawing.Size(148, 20)
        Me.CoordinateT.TabIndex = 8
        '
        'OpenFD
        '
        Me.OpenFD.FileName = "OpenFileDialog1"
        '
        'AnalysisPanel
        '
        Me.AnalysisPanel.AutoScroll = True
        Me.AnalysisPanel.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.AnalysisPanel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.AnalysisPanel.Controls.Add(Me.Button17)
        Me.AnalysisPanel.Controls.Add(Me.Button18)
        Me.AnalysisPanel.Controls.Add(Me.Button19)
        Me.AnalysisPanel.Controls.Add(Me.Label14)
        Me.AnalysisPanel.Controls.Add(Me.Label10)
        Me.AnalysisPanel.Controls.Add(Me.Label9)
        Me.AnalysisPanel.Controls.Add(Me.Label8)
        Me.AnalysisPanel.Controls.Add(Me.Label7)
        Me.AnalysisPanel.Controls.Add(Me.Label6)
        Me.AnalysisPanel.Controls.Add(Me.Button15)
        Me.AnalysisPanel.Controls.Add(Me.Button14)
        Me.AnalysisPanel.Controls.Add(Me.Button13)
        Me.AnalysisPanel.Controls.Add(Me.Button12)
        Me.AnalysisPanel.Controls.Add(Me.Button11)
        Me.AnalysisPanel.Controls.Add(Me.Button10)
        Me.AnalysisPanel.Controls.Add(Me.Button9)
        Me.AnalysisPanel.Controls.Add(Me.Button8)
        Me.AnalysisPanel.Controls.Add(Me.Button7)
        Me.AnalysisPanel.Controls.Add(Me.Button6)
        Me.AnalysisPanel.Controls.Add(Me.Button5)
        Me.AnalysisPanel.Controls.Add(Me.Button4)
        Me.AnalysisPanel.Controls.Add(Me.Button3)
        Me.AnalysisPanel.Controls.Add(Me.Button2)
        Me.AnalysisPanel.Controls.Add(Me.Button1)
        Me.AnalysisPanel.Location = New System.Drawing.Point(1105, 23)
        Me.AnalysisPanel.Name = "AnalysisPanel"
        Me.AnalysisPanel.Size = New System.Drawing.Size(180, 685)
        Me.AnalysisPanel.TabIndex = 16
        '
        'Button17
        '
        Me.Button17.BackgroundImage = CType(resources.GetObject("Button17.BackgroundImage"), System.Drawing.Image)
        Me.Button17.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button17.Location = New System.Drawing.Point(121, 443)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(40, 40)
        Me.Button17.TabIndex = 23
        Me.ToolTipMain.SetToolTip(Me.Button17, "桩承式路堤")
        Me.Button17.UseVisualStyleBackColor = True
        '
        'Button18
        '
        Me.Button18.BackgroundImage = CType(resources.GetObject("Button18.BackgroundImage"), System.Drawing.Image)
        Me.Button18.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button18.Location = New System.Drawing.Point(68, 443)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(40, 40)
        Me.Button18.TabIndex = 22
        Me.ToolTipMain.SetToolTip(Me.Button18, "降水平面设计")
        Me.Button18.UseVisualStyleBackColor = True
        '
        'Button19
        '
        Me.Button19.BackgroundImage = CType(resources.GetObject("Button19.BackgroundImage"), System.Drawing.Image)
        Me.Button19.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button19.Location = New System.Drawing.Point(15, 443)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(40, 40)
        Me.Button19.TabIndex = 21
        Me.ToolTipMain.SetToolTip(Me.Button19, "降水立面设计")
        Me.Button19.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.ForeColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label14.Location = New System.Drawing.Point(49, 410)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(91, 15)
        Me.Label14.TabIndex = 21
        Me.Label14.Text = "加筋路堤及其他"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label10.Location = New System.Drawing.Point(65, 327)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(55, 15)
        Me.Label10.TabIndex = 20
        Me.Label10.Text = "渗流分析"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label9.Location = New System.Drawing.Point(57, 248)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(67, 15)
        Me.Label9.TabIndex = 19
        Me.Label9.Text = "基坑与隧道"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label8.Location = New System.Drawing.Point(49, 169)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(79, 15)
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "块体挡墙设计"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label7.Location = New System.Drawing.Point(49, 88)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(79, 15)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "加筋边坡设计"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label6.Location = New System.Drawing.Point(45, 7)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(79, 15)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "边坡稳定分析"
        '
        'Button15
        '
        Me.Button15.BackgroundImage = CType(resources.GetObject("Button15.BackgroundImage"), System.Drawing.Image)
        Me.Button15.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button15.Location = New System.Drawing.Point(121, 355)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(40, 40)
        Me.Button15.TabIndex = 14
        Me.ToolTipMain.SetToolTip(Me.Button15, "限制渗力分析")
        Me.Button15.UseVisualStyleBackColor = True
        '
        'Button14
        '
        Me.Button14.BackgroundImage = CType(resources.GetObject("Button14.BackgroundImage"), System.Drawing.Image)
        Me.Button14.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button14.Location = New System.Drawing.Point(68, 355)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(40, 40)
        Me.Button14.TabIndex = 13
        Me.ToolTipMain.SetToolTip(Me.Button14, "自由边界分析")
        Me.Button14.UseVisualStyleBackColor = True
        '
        'Button13
        '
        Me.Button13.BackgroundImage = CType(resources.GetObject("Button13.BackgroundImage"), System.Drawing.Image)
        Me.Button13.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button13.Location = New System.Drawing.Point(15, 355)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(40, 40)
        Me.Button13.TabIndex = 12
        Me.ToolTipMain.SetToolTip(Me.Button13, "浸润线分析")
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Me.Button12.BackgroundImage = CType(resources.GetObject("Button12.BackgroundImage"), System.Drawing.Image)
        Me.Button12.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button12.Location = New System.Drawing.Point(121, 275)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(40, 40)
        Me.Button12.TabIndex = 11
        Me.ToolTipMain.SetToolTip(Me.Button12, "隧道支护设计")
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.BackgroundImage = CType(resources.GetObject("Button11.BackgroundImage"), System.Drawing.Image)
        Me.Button11.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button11.Location = New System.Drawing.Point(68, 275)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(40, 40)
        Me.Button11.TabIndex = 10
        Me.ToolTipMain.SetToolTip(Me.Button11, "基坑支护设计")
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.BackgroundImage = CType(resources.GetObject("Button10.BackgroundImage"), System.Drawing.Image)
        Me.Button10.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button10.Location = New System.Drawing.Point(15, 275)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(40, 40)
        Me.Button10.TabIndex = 9
        Me.ToolTipMain.SetToolTip(Me.Button10, "冻结法施工")
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.BackgroundImage = CType(resources.GetObject("Button9.BackgroundImage"), System.Drawing.Image)
        Me.Button9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button9.Location = New System.Drawing.Point(121, 198)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(40, 40)
        Me.Button9.TabIndex = 8
        Me.ToolTipMain.SetToolTip(Me.Button9, "重力式挡土墙")
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.BackgroundImage = CType(resources.GetObject("Button8.BackgroundImage"), System.Drawing.Image)
        Me.Button8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button8.Location = New System.Drawing.Point(68, 197)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(40, 40)
        Me.Button8.TabIndex = 7
        Me.ToolTipMain.SetToolTip(Me.Button8, "块体加筋挡墙")
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.BackgroundImage = CType(resources.GetObject("Button7.BackgroundImage"), System.Drawing.Image)
        Me.Button7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button7.Location = New System.Drawing.Point(15, 197)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(40, 40)
        Me.Button7.TabIndex = 6
        Me.ToolTipMain.SetToolTip(Me.Button7, "无加筋挡墙")
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.BackgroundImage = CType(resources.GetObject("Button6.BackgroundImage"), System.Drawing.Image)
        Me.Button6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button6.Location = New System.Drawing.Point(121, 117)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(40, 40)
        Me.Button6.TabIndex = 5
        Me.ToolTipMain.SetToolTip(Me.Button6, "抗滑桩设计")
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.BackgroundImage = CType(resources.GetObject("Button5.BackgroundImage"), System.Drawing.Image)
        Me.Button5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button5.Location = New System.Drawing.Point(68, 117)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(40, 40)
        Me.Button5.TabIndex = 4
        Me.ToolTipMain.SetToolTip(Me.Button5, "加筋边坡")
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.BackgroundImage = CType(resources.GetObject("Button4.BackgroundImage"), System.Drawing.Image)
        Me.Button4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button4.Location = New System.Drawing.Point(15, 117)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(40, 40)
        Me.Button4.TabIndex = 3
        Me.ToolTipMain.SetToolTip(Me.Button4, "土钉/土锚")
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.BackgroundImage = CType(resources.GetObject("Button3.BackgroundImage"), System.Drawing.Image)
        Me.Button3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button3.Location = New System.Drawing.Point(121, 35)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(40, 40)
        Me.Button3.TabIndex = 2
        Me.ToolTipMain.SetToolTip(Me.Button3, "降雨（TRIGRS)")
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.BackgroundImage = CType(resources.GetObject("Button2.BackgroundImage"), System.Drawing.Image)
        Me.Button2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button2.Location = New System.Drawing.Point(68, 35)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(40, 40)
        Me.Button2.TabIndex = 1
        Me.ToolTipMain.SetToolTip(Me.Button2, "渗流/降水")
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.BackgroundImage = CType(resources.GetObject("Button1.BackgroundImage"), System.Drawing.Image)
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button1.Location = New System.Drawing.Point(15, 35)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(40, 40)
        Me.Button1.TabIndex = 0
        Me.ToolTipMain.SetToolTip(Me.Button1, "边坡稳定")
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(601, 254)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(13, 13)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "1"
        '
        'AxContourOCX1
        '
        Me.AxContourOCX1.Enabled = True
        Me.AxContourOCX1.Location = New System.Drawing.Point(807, 1125)
        Me.AxContourOCX1.Name = "AxContourOCX1"
        Me.AxContourOCX1.OcxState = CType(resources.GetObject("AxContourOCX1.OcxState"), System.Windows.Forms.AxHost.State)
        Me.AxContourOCX1.Size = New System.Drawing.Size(31193, 30875)
        Me.AxContourOCX1.TabIndex = 18
        Me.AxContourOCX1.Visible = False
        '
        'Timer2
        '
        Me.Timer2.Enabled = True
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(213, 234)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(243, 25)
        Me.Label42.TabIndex = 22
        Me.Label42.Text = "This is a Trial Version"
        Me.Label42.Visible = False
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.Location = New System.Drawing.Point(125, 185)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(47, 24)
        Me.Label43.TabIndex = 23
        Me.Label43.Text = "Text"
        Me.Label43.Visible = False
        '
        'Button70
        '
        Me.Button70.BackColor = System.Drawing.Color.Gainsboro
        Me.Button70.Enabled = False
        Me.Button70.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button70.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Button70.Location = New System.Drawing.Point(245, 228)
        Me.Button70.Name = "Button70"
        Me.Button70.Size = New System.Drawing.Size(67, 31)
        Me.Button70.TabIndex = 24
        Me.Button70.Text = "确认"
        Me.Button70.UseVisualStyleBackColor = False
        Me.Button70.Visible = False
        '
        'LineShape5
        '
        Me.LineShape5.BorderStyle = System.Drawing.Drawing2D.DashStyle.Custom
        Me.LineShape5.Name = "LineShape5"
        Me.LineShape5.X1 = 1065
        Me.LineShape5.X2 = 1065
        Me.LineShape5.Y1 = 6
        Me.LineShape5.Y2 = 67
        '
        'LineShape4
        '
        Me.LineShape4.BorderStyle = System.Drawing.Drawing2D.DashStyle.Custom
        Me.LineShape4.Name = "LineShape4"
        Me.LineShape4.X1 = 850
        Me.LineShape4.X2 = 850
        Me.LineShape4.Y1 = 6
        Me.LineShape4.Y2 = 67
        '
        'LineShape3
        '
        Me.LineShape3.BorderStyle = System.Drawing.Drawing2D.DashStyle.Custom
        Me.LineShape3.Name = "LineShape3"
        Me.LineShape3.X1 = 636
        Me.LineShape3.X2 = 636
        Me.LineShape3.Y1 = 6
        Me.LineShape3.Y2 = 67
        '
        'LineShape2
        '
        Me.LineShape2.BorderStyle = System.Drawing.Drawing2D.DashStyle.Custom
        Me.LineShape2.Name = "LineShape2"
        Me.LineShape2.X1 = 422
        Me.LineShape2.X2 = 422
        Me.LineShape2.Y1 = 6
        Me.LineShape2.Y2 = 67
        '
        'LineShape1
        '
        Me.LineShape1.BorderStyle = System.Drawing.Drawing2D.DashStyle.Custom
        Me.LineShape1.Name = "LineShape1"
        Me.LineShape1.X1 = 204
        Me.LineShape1.X2 = 204
        Me.LineShape1.Y1 = 6
        Me.LineShape1.Y2 = 67
        '
        'ComboBox1
        '
        Me.ComboBox1.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(424, 1)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(438, 21)
        Me.ComboBox1.TabIndex = 17
        Me.ComboBox1.Text = "近期文件"
        '
        'Button95
        '
        Me.Button95.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button95.Image = CType(resources.GetObject("Button95.Image"), System.Drawing.Image)
        Me.Button95.Location = New System.Drawing.Point(749, 28)
        Me.Button95.Name = "Button95"
        Me.Button95.Size = New System.Drawing.Size(35, 35)
        Me.Button95.TabIndex = 33
        Me.ToolTipMain.SetToolTip(Me.Button95, "Water")
        Me.Button95.UseVisualStyleBackColor = True
        '
        'Button100
        '
        Me.Button100.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button100.Image = CType(resources.GetObject("Button100.Image"), System.Drawing.Image)
        Me.Button100.Location = New System.Drawing.Point(749, 28)
        Me.Button100.Name = "Button100"
        Me.Button100.Size = New System.Drawing.Size(35, 35)
        Me.Button100.TabIndex = 33
        Me.ToolTipMain.SetToolTip(Me.Button100, "Water")
        Me.Button100.UseVisualStyleBackColor = True
        '
        'Button104
        '
        Me.Button104.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button104.Image = CType(resources.GetObject("Button104.Image"), System.Drawing.Image)
        Me.Button104.Location = New System.Drawing.Point(749, 28)
        Me.Button104.Name = "Button104"
        Me.Button104.Size = New System.Drawing.Size(35, 35)
        Me.Button104.TabIndex = 33
        Me.ToolTipMain.SetToolTip(Me.Button104, "Water")
        Me.Button104.UseVisualStyleBackColor = True
        '
        'Button107
        '
        Me.Button107.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button107.Image = CType(resources.GetObject("Button107.Image"), System.Drawing.Image)
        Me.Button107.Location = New System.Drawing.Point(749, 28)
        Me.Button107.Name = "Button107"
        Me.Button107.Size = New System.Drawing.Size(35, 35)
        Me.Button107.TabIndex = 33
        Me.ToolTipMain.SetToolTip(Me.Button107, "Water")
        Me.Button107.UseVisualStyleBackColor = True
        '
        'Button108
        '
        Me.Button108.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button108.Image = CType(resources.GetObject("Button108.Image"), System.Drawing.Image)
        Me.Button108.Location = New System.Drawing.Point(749, 28)
        Me.Button108.Name = "Button108"
        Me.Button108.Size = New System.Drawing.Size(35, 35)
        Me.Button108.TabIndex = 33
        Me.ToolTipMain.SetToolTip(Me.Button108, "Water")
        Me.Button108.UseVisualStyleBackColor = True
        '
        'Button109
        '
        Me.Button109.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button109.Image = CType(resources.GetObject("Button109.Image"), System.Drawing.Image)
        Me.Button109.Location = New System.Drawing.Point(748, 30)
        Me.Button109.Name = "Button109"
        Me.Button109.Size = New System.Drawing.Size(35, 35)
        Me.Button109.TabIndex = 33
        Me.ToolTipMain.SetToolTip(Me.Button109, "Water")
        Me.Button109.UseVisualStyleBackColor = True
        '
        'Button112
        '
        Me.Button112.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button112.Image = CType(resources.GetObject("Button112.Image"), System.Drawing.Image)
        Me.Button112.Location = New System.Drawing.Point(505, 28)
        Me.Button112.Name = "Button112"
        Me.Button112.Size = New System.Drawing.Size(35, 35)
        Me.Button112.TabIndex = 38
        Me.ToolTipMain.SetToolTip(Me.Button112, "Select")
        Me.Button112.UseVisualStyleBackColor = True
        '
        'MenuStrip2
        '
        Me.MenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileAndSettingToolStripMenuItem, Me.MaterialToolStripMenuItem, Me.ModelToolStripMenuItem, Me.GeneratorsToolStripMenuItem, Me.FEMToolStripMenuItem, Me.AnalysisToolStripMenuItem, Me.HelpToolStripMenuItem1})
        Me.MenuStrip2.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip2.Name = "MenuStrip2"
        Me.MenuStrip2.Size = New System.Drawing.Size(1357, 24)
        Me.MenuStrip2.TabIndex = 25
        Me.MenuStrip2.Text = "MenuStrip2"
        '
        'FileAndSettingToolStripMenuItem
        '
        Me.FileAndSettingToolStripMenuItem.Name = "FileAndSettingToolStripMenuItem"
        Me.FileAndSettingToolStripMenuItem.Size = New System.Drawing.Size(80, 20)
        Me.FileAndSettingToolStripMenuItem.Text = "文件与设置"
        '
        'MaterialToolStripMenuItem
        '
        Me.MaterialToolStripMenuItem.Name = "MaterialToolStripMenuItem"
        Me.MaterialToolStripMenuItem.Size = New System.Drawing.Size(67, 20)
        Me.MaterialToolStripMenuItem.Text = "材料参数"
        '
        'ModelToolStripMenuItem
        '
        Me.ModelToolStripMenuItem.Name = "ModelToolStripMenuItem"
        Me.ModelToolStripMenuItem.Size = New System.Drawing.Size(68, 20)
        Me.ModelToolStripMenuItem.Tag = "5"
        Me.ModelToolStripMenuItem.Text = "计算模型"
        '
        'GeneratorsToolStripMenuItem
        '
        Me.GeneratorsToolStripMenuItem.Name = "GeneratorsToolStripMenuItem"
        Me.GeneratorsToolStripMenuItem.Size = New System.Drawing.Size(67, 20)
        Me.GeneratorsToolStripMenuItem.Text = "生成工具"
        '
        'FEMToolStripMenuItem
        '
        Me.FEMToolStripMenuItem.Name = "FEMToolStripMenuItem"
        Me.FEMToolStripMenuItem.Size = New System.Drawing.Size(67, 20)
        Me.FEMToolStripMenuItem.Text = "有限元法"
        '
        'AnalysisToolStripMenuItem
        '
        Me.AnalysisToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CircularFailureToolStripMenuItem, Me.TranslationalFailureToolStripMenuItem, Me.SlopeUnderSeepageToolStripMenuItem, Me.ToolStripSeparator5, Me.SoilNailingToolStripMenuItem, Me.ReinforcedSlopeToolStripMenuItem, Me.RetainingPileToolStripMenuItem, Me.ToolStripSeparator6, Me.UnreinforcedWallToolStripMenuItem, Me.MSEWallToolStripMenuItem, Me.GravityWallToolStripMenuItem, Me.ToolStripSeparator7, Me.FreezingConstructionToolStripMenuItem, Me.ShoringDesignToolStripMenuItem, Me.TunnelLiningDesignToolStripMenuItem, Me.ToolStripSeparator8, Me.PhreaticLineAnalysisToolStripMenuItem, Me.UnconfinedSurfaceSeepageToolStripMenuItem, Me.ConfinedSurfaceSeepageToolStripMenuItem, Me.ToolStripSeparator9, Me.PileSupportedEmbankmentToolStripMenuItem})
        Me.AnalysisToolStripMenuItem.Name = "AnalysisToolStripMenuItem"
        Me.AnalysisToolStripMenuItem.Size = New System.Drawing.Size(62, 20)
        Me.AnalysisToolStripMenuItem.Text = "Analysis"
        Me.AnalysisToolStripMenuItem.Visible = False
        '
        'CircularFailureToolStripMenuItem
        '
        Me.CircularFailureToolStripMenuItem.Image = CType(resources.GetObject("CircularFailureToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CircularFailureToolStripMenuItem.Name = "CircularFailureToolStripMenuItem"
        Me.CircularFailureToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.CircularFailureToolStripMenuItem.Text = "Circular Failure"
        '
        'TranslationalFailureToolStripMenuItem
        '
        Me.TranslationalFailureToolStripMenuItem.Image = CType(resources.GetObject("TranslationalFailureToolStripMenuItem.Image"), System.Drawing.Image)
        Me.TranslationalFailureToolStripMenuItem.Name = "TranslationalFailureToolStripMenuItem"
        Me.TranslationalFailureToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.TranslationalFailureToolStripMenuItem.Text = "Translational Failure"
        '
        'SlopeUnderSeepageToolStripMenuItem
        '
        Me.SlopeUnderSeepageToolStripMenuItem.Image = CType(resources.GetObject("SlopeUnderSeepageToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SlopeUnderSeepageToolStripMenuItem.Name = "SlopeUnderSeepageToolStripMenuItem"
        Me.SlopeUnderSeepageToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.SlopeUnderSeepageToolStripMenuItem.Text = "Slope under Seepage"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(222, 6)
        '
        'SoilNailingToolStripMenuItem
        '
        Me.SoilNailingToolStripMenuItem.Image = CType(resources.GetObject("SoilNailingToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SoilNailingToolStripMenuItem.Name = "SoilNailingToolStripMenuItem"
        Me.SoilNailingToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.SoilNailingToolStripMenuItem.Text = "Soil Nailing"
        '
        'ReinforcedSlopeToolStripMenuItem
        '
        Me.ReinforcedSlopeToolStripMenuItem.Image = CType(resources.GetObject("ReinforcedSlopeToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ReinforcedSlopeToolStripMenuItem.Name = "ReinforcedSlopeToolStripMenuItem"
        Me.ReinforcedSlopeToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.ReinforcedSlopeToolStripMenuItem.Text = "Reinforced Slope"
        '
        'RetainingPileToolStripMenuItem
        '
        Me.RetainingPileToolStripMenuItem.Image = CType(resources.GetObject("RetainingPileToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RetainingPileToolStripMenuItem.Name = "RetainingPileToolStripMenuItem"
        Me.RetainingPileToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.RetainingPileToolStripMenuItem.Text = "Retaining Pile"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(222, 6)
        '
        'UnreinforcedWallToolStripMenuItem
        '
        Me.UnreinforcedWallToolStripMenuItem.Image = CType(resources.GetObject("UnreinforcedWallToolStripMenuItem.Image"), System.Drawing.Image)
        Me.UnreinforcedWallToolStripMenuItem.Name = "UnreinforcedWallToolStripMenuItem"
        Me.UnreinforcedWallToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.UnreinforcedWallToolStripMenuItem.Text = "Unreinforced Wall"
        '
        'MSEWallToolStripMenuItem
        '
        Me.MSEWallToolStripMenuItem.Image = CType(resources.GetObject("MSEWallToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MSEWallToolStripMenuItem.Name = "MSEWallToolStripMenuItem"
        Me.MSEWallToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.MSEWallToolStripMenuItem.Text = "MSE Wall"
        '
        'GravityWallToolStripMenuItem
        '
        Me.GravityWallToolStripMenuItem.Image = CType(resources.GetObject("GravityWallToolStripMenuItem.Image"), System.Drawing.Image)
        Me.GravityWallToolStripMenuItem.Name = "GravityWallToolStripMenuItem"
        Me.GravityWallToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.GravityWallToolStripMenuItem.Text = "Gravity Wall"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(222, 6)
        '
        'FreezingConstructionToolStripMenuItem
        '
        Me.FreezingConstructionToolStripMenuItem.Image = CType(resources.GetObject("FreezingConstructionToolStripMenuItem.Image"), System.Drawing.Image)
        Me.FreezingConstructionToolStripMenuItem.Name = "FreezingConstructionToolStripMenuItem"
        Me.FreezingConstructionToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.FreezingConstructionToolStripMenuItem.Text = "Freezing Construction"
        '
        'ShoringDesignToolStripMenuItem
        '
        Me.ShoringDesignToolStripMenuItem.Image = CType(resources.GetObject("ShoringDesignToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ShoringDesignToolStripMenuItem.Name = "ShoringDesignToolStripMenuItem"
        Me.ShoringDesignToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.ShoringDesignToolStripMenuItem.Text = "Shoring Design"
        '
        'TunnelLiningDesignToolStripMenuItem
        '
        Me.TunnelLiningDesignToolStripMenuItem.Image = CType(resources.GetObject("TunnelLiningDesignToolStripMenuItem.Image"), System.Drawing.Image)
        Me.TunnelLiningDesignToolStripMenuItem.Name = "TunnelLiningDesignToolStripMenuItem"
        Me.TunnelLiningDesignToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.TunnelLiningDesignToolStripMenuItem.Text = "Tunnel Lining Design"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(222, 6)
        '
        'PhreaticLineAnalysisToolStripMenuItem
        '
        Me.PhreaticLineAnalysisToolStripMenuItem.Image = CType(resources.GetObject("PhreaticLineAnalysisToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PhreaticLineAnalysisToolStripMenuItem.Name = "PhreaticLineAnalysisToolStripMenuItem"
        Me.PhreaticLineAnalysisToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.PhreaticLineAnalysisToolStripMenuItem.Text = "Phreatic Line Analysis"
        '
        'UnconfinedSurfaceSeepageToolStripMenuItem
        '
        Me.UnconfinedSurfaceSeepageToolStripMenuItem.Image = CType(resources.GetObject("UnconfinedSurfaceSeepageToolStripMenuItem.Image"), System.Drawing.Image)
        Me.UnconfinedSurfaceSeepageToolStripMenuItem.Name = "UnconfinedSurfaceSeepageToolStripMenuItem"
        Me.UnconfinedSurfaceSeepageToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.UnconfinedSurfaceSeepageToolStripMenuItem.Text = "Unconfined Surface Seepage"
        '
        'ConfinedSurfaceSeepageToolStripMenuItem
        '
        Me.ConfinedSurfaceSeepageToolStripMenuItem.Image = CType(resources.GetObject("ConfinedSurfaceSeepageToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ConfinedSurfaceSeepageToolStripMenuItem.Name = "ConfinedSurfaceSeepageToolStripMenuItem"
        Me.ConfinedSurfaceSeepageToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.ConfinedSurfaceSeepageToolStripMenuItem.Text = "Confined Surface Seepage"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(222, 6)
        '
        'PileSupportedEmbankmentToolStripMenuItem
        '
        Me.PileSupportedEmbankmentToolStripMenuItem.Image = CType(resources.GetObject("PileSupportedEmbankmentToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PileSupportedEmbankmentToolStripMenuItem.Name = "PileSupportedEmbankmentToolStripMenuItem"
        Me.PileSupportedEmbankmentToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
        Me.PileSupportedEmbankmentToolStripMenuItem.Text = "Pile Supported Embankment"
        '
        'HelpToolStripMenuItem1
        '
        Me.HelpToolStripMenuItem1.Name = "HelpToolStripMenuItem1"
        Me.HelpToolStripMenuItem1.Size = New System.Drawing.Size(43, 20)
        Me.HelpToolStripMenuItem1.Text = "求助"
        '
        'ToolStrip2
        '
        Me.ToolStrip2.AutoSize = False
        Me.ToolStrip2.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripExit, Me.ToolStripNew, Me.ToolStripOpen, Me.ToolStripSave, Me.ToolStripSaveAs, Me.ToolStripPrint, Me.ToolStripSetting, Me.ToolStripScale, Me.ToolStripDXFIn, Me.ToolStripDFXOut, Me.OpenStablFile, Me.ToolStripButton3, Me.ToolStripReport, Me.ToolStripSeparator4, Me.ToolStripButton7, Me.ToolStripSeparator17, Me.ToolStripButton5, Me.ToolStripButton6, Me.ToolStripTextBox1, Me.ToolStripButton18})
        Me.ToolStrip2.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip2.Name = "ToolStrip2"
        Me.ToolStrip2.Size = New System.Drawing.Size(1357, 39)
        Me.ToolStrip2.TabIndex = 26
        Me.ToolStrip2.Text = "ToolStrip2"
        '
        'ToolStripExit
        '
        Me.ToolStripExit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripExit.Image = CType(resources.GetObject("ToolStripExit.Image"), System.Drawing.Image)
        Me.ToolStripExit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripExit.Name = "ToolStripExit"
        Me.ToolStripExit.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripExit.Text = "关闭程序"
        '
        'ToolStripNew
        '
        Me.ToolStripNew.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripNew.Image = CType(resources.GetObject("ToolStripNew.Image"), System.Drawing.Image)
        Me.ToolStripNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripNew.Name = "ToolStripNew"
        Me.ToolStripNew.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripNew.Text = "新文件"
        '
        'ToolStripOpen
        '
        Me.ToolStripOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripOpen.Image = CType(resources.GetObject("ToolStripOpen.Image"), System.Drawing.Image)
        Me.ToolStripOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripOpen.Name = "ToolStripOpen"
        Me.ToolStripOpen.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripOpen.Text = "打开文件"
        '
        'ToolStripSave
        '
        Me.ToolStripSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripSave.Image = CType(resources.GetObject("ToolStripSave.Image"), System.Drawing.Image)
        Me.ToolStripSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSave.Name = "ToolStripSave"
        Me.ToolStripSave.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripSave.Text = "储存文件"
        '
        'ToolStripSaveAs
        '
        Me.ToolStripSaveAs.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripSaveAs.Image = CType(resources.GetObject("ToolStripSaveAs.Image"), System.Drawing.Image)
        Me.ToolStripSaveAs.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSaveAs.Name = "ToolStripSaveAs"
        Me.ToolStripSaveAs.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripSaveAs.Text = "另存为"
        '
        'ToolStripPrint
        '
        Me.ToolStripPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripPrint.Image = CType(resources.GetObject("ToolStripPrint.Image"), System.Drawing.Image)
        Me.ToolStripPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripPrint.Name = "ToolStripPrint"
        Me.ToolStripPrint.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripPrint.Text = "打印"
        '
        'ToolStripSetting
        '
        Me.ToolStripSetting.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripSetting.Image = CType(resources.GetObject("ToolStripSetting.Image"), System.Drawing.Image)
        Me.ToolStripSetting.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSetting.Name = "ToolStripSetting"
        Me.ToolStripSetting.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripSetting.Text = "项目设置"
        '
        'ToolStripScale
        '
        Me.ToolStripScale.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripScale.Image = CType(resources.GetObject("ToolStripScale.Image"), System.Drawing.Image)
        Me.ToolStripScale.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripScale.Name = "ToolStripScale"
        Me.ToolStripScale.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripScale.Text = "比例设置"
        '
        'ToolStripDXFIn
        '
        Me.ToolStripDXFIn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDXFIn.Image = CType(resources.GetObject("ToolStripDXFIn.Image"), System.Drawing.Image)
        Me.ToolStripDXFIn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDXFIn.Name = "ToolStripDXFIn"
        Me.ToolStripDXFIn.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripDXFIn.Text = "输入DXF"
        '
        'ToolStripDFXOut
        '
        Me.ToolStripDFXOut.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDFXOut.Image = CType(resources.GetObject("ToolStripDFXOut.Image"), System.Drawing.Image)
        Me.ToolStripDFXOut.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDFXOut.Name = "ToolStripDFXOut"
        Me.ToolStripDFXOut.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripDFXOut.Text = "输出DXF"
        '
        'OpenStablFile
        '
        Me.OpenStablFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.OpenStablFile.Image = CType(resources.GetObject("OpenStablFile.Image"), System.Drawing.Image)
        Me.OpenStablFile.ImageTransparentColor = System.Drawing.Color.White
        Me.OpenStablFile.Name = "OpenStablFile"
        Me.OpenStablFile.Size = New System.Drawing.Size(36, 36)
        Me.OpenStablFile.Text = "ToolStripButton2"
        Me.OpenStablFile.ToolTipText = "Open Stabl File"
        '
        'ToolStripButton3
        '
        Me.ToolStripButton3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton3.Image = CType(resources.GetObject("ToolStripButton3.Image"), System.Drawing.Image)
        Me.ToolStripButton3.ImageTransparentColor = System.Drawing.Color.White
        Me.ToolStripButton3.Name = "ToolStripButton3"
        Me.ToolStripButton3.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton3.Text = "ToolStripButton3"
        Me.ToolStripButton3.ToolTipText = "Export to Stable file"
        '
        'ToolStripReport
        '
        Me.ToolStripReport.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripReport.Image = CType(resources.GetObject("ToolStripReport.Image"), System.Drawing.Image)
        Me.ToolStripReport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripReport.Name = "ToolStripReport"
        Me.ToolStripReport.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripReport.Text = "Report"
        Me.ToolStripReport.Visible = False
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripButton7
        '
        Me.ToolStripButton7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton7.Image = CType(resources.GetObject("ToolStripButton7.Image"), System.Drawing.Image)
        Me.ToolStripButton7.ImageTransparentColor = System.Drawing.Color.White
        Me.ToolStripButton7.Name = "ToolStripButton7"
        Me.ToolStripButton7.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton7.Text = "ToolStripButton7"
        Me.ToolStripButton7.ToolTipText = "Menu Layout"
        Me.ToolStripButton7.Visible = False
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripButton5
        '
        Me.ToolStripButton5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton5.Image = CType(resources.GetObject("ToolStripButton5.Image"), System.Drawing.Image)
        Me.ToolStripButton5.ImageTransparentColor = System.Drawing.Color.White
        Me.ToolStripButton5.Name = "ToolStripButton5"
        Me.ToolStripButton5.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton5.Text = "标注线"
        '
        'ToolStripButton6
        '
        Me.ToolStripButton6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton6.Image = CType(resources.GetObject("ToolStripButton6.Image"), System.Drawing.Image)
        Me.ToolStripButton6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton6.Name = "ToolStripButton6"
        Me.ToolStripButton6.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton6.Text = "标注"
        '
        'ToolStripTextBox1
        '
        Me.ToolStripTextBox1.Name = "ToolStripTextBox1"
        Me.ToolStripTextBox1.Size = New System.Drawing.Size(52, 39)
        Me.ToolStripTextBox1.Text = "打入标注"
        Me.ToolStripTextBox1.ToolTipText = "打入标注"
        '
        'ToolStripButton18
        '
        Me.ToolStripButton18.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton18.Image = CType(resources.GetObject("ToolStripButton18.Image"), System.Drawing.Image)
        Me.ToolStripButton18.ImageTransparentColor = System.Drawing.Color.Transparent
        Me.ToolStripButton18.Name = "ToolStripButton18"
        Me.ToolStripButton18.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton18.Text = "ToolStripButton18"
        '
        'ToolStrip3
        '
        Me.ToolStrip3.AutoSize = False
        Me.ToolStrip3.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip3.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMaterial, Me.ToolStripSeparator11, Me.ToolStripLabel1, Me.ToolStripSoil1, Me.ToolStripsoil2, Me.ToolStripSoil3, Me.ToolStripSoil4, Me.ToolStripSoil5, Me.ToolStripSoil6, Me.ToolStripSoil7, Me.ToolStripSoil8, Me.ToolStripSoil9, Me.ToolStripSoil10, Me.ToolStripSoil11, Me.ToolStripSoil12, Me.ToolStripSoil13, Me.ToolStripSoil14, Me.ToolStripSoil15, Me.ToolStripSoil16, Me.ToolStripSeparator12, Me.ToolStripLabel2, Me.ToolStripGrid1, Me.ToolStripGrid2, Me.ToolStripGrid3, Me.ToolStripGrid4, Me.ToolStripGrid5, Me.ToolStripGrid6, Me.ToolStripGrid7, Me.ToolStripGrid8, Me.ToolStripSeparator13, Me.ToolStripLabel3, Me.ToolStripNail1, Me.ToolStripNail2, Me.ToolStripNail3, Me.ToolStripNail4, Me.ToolStripNail5, Me.ToolStripNail6, Me.ToolStripNail7, Me.ToolStripNail8, Me.ToolStripSeparator14, Me.ToolStripLabel4, Me.ToolStripMSE1, Me.ToolStripMSE2, Me.ToolStripMSE3, Me.ToolStripSeparator15, Me.ToolStripLabel5, Me.ToolStripShoring1, Me.ToolStripShoring2, Me.ToolStripShoring3, Me.ToolStripShoring4, Me.ToolStripShoring5, Me.ToolStripShoring6, Me.ToolStripShoring7, Me.ToolStripSeparator16})
        Me.ToolStrip3.Location = New System.Drawing.Point(0, 63)
        Me.ToolStrip3.Name = "ToolStrip3"
        Me.ToolStrip3.Size = New System.Drawing.Size(1357, 39)
        Me.ToolStrip3.TabIndex = 27
        Me.ToolStrip3.Text = "ToolStrip3"
        '
        'ToolStripMaterial
        '
        Me.ToolStripMaterial.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripMaterial.Image = CType(resources.GetObject("ToolStripMaterial.Image"), System.Drawing.Image)
        Me.ToolStripMaterial.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripMaterial.Name = "ToolStripMaterial"
        Me.ToolStripMaterial.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripMaterial.Text = "材料参数"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(37, 36)
        Me.ToolStripLabel1.Text = "土体："
        '
        'ToolStripSoil1
        '
        Me.ToolStripSoil1.BackColor = System.Drawing.Color.Lime
        Me.ToolStripSoil1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.ToolStripSoil1.Image = CType(resources.GetObject("ToolStripSoil1.Image"), System.Drawing.Image)
        Me.ToolStripSoil1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSoil1.Name = "ToolStripSoil1"
        Me.ToolStripSoil1.Size = New System.Drawing.Size(23, 36)
        Me.ToolStripSoil1.Text = "ToolStripButton1"
        '
        'ToolStripsoil2
        '
        Me.ToolStripsoil2.BackColor = System.Drawing.Color.Lime
        Me.ToolStripsoil2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.ToolStripsoil2.Image = CType(resources.GetObject("ToolStripsoil2.Image"), System.Drawing.Image)
        Me.ToolStripsoil2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripsoil2.Name = "ToolStripsoil2"
        Me.ToolStripsoil2.Size = New System.Drawing.Size(23, 36)
        Me.ToolStripsoil2.Text = "ToolStripButton1"
        '
        'ToolStripSoil3
        '
        Me.ToolStripSoil3.BackColor = System.Drawing.Color.Lime
        Me.ToolStripSoil3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.ToolStripSoil3.Image = CType(resources.GetObject("ToolStripSoil3.Image"), System.Drawing.Image)
        Me.ToolStripSoil3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSoil3.Name = "ToolStripSoil3"
        Me.ToolStripSoil3.Size = New System.Drawing.Size(23, 36)
        Me.ToolStripSoil3.Text = "ToolStripButton1"
        '
        'ToolStripSoil4
        '
        Me.ToolStripSoil4.BackColor = System.Drawing.Color.Lime
        Me.ToolStripSoil4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.ToolStripSoil4.Image = CType(resources.GetObject("ToolStripSoil4.Image"), System.Drawing.Image)
        Me.ToolStripSoil4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSoil4.Name = "ToolStripSoil4"
        Me.ToolStripSoil4.Size = New System.Drawing.Size(23, 36)
        Me.ToolStripSoil4.Text = "ToolStripButton1"
        '
        'ToolStripSoil5
        '
        Me.ToolStripSoil5.BackColor = System.Drawing.Color.Lime
        Me.ToolStripSoil5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.ToolStripSoil5.Image = CType(resources.GetObject("ToolStripSoil5.Image"), System.Drawing.Image)
        Me.ToolStripSoil5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSoil5.Name = "ToolStripSoil5"
        Me.ToolStripSoil5.Size = New System.Drawing.Size(23, 36)
        Me.ToolStripSoil5.Text = "ToolStripButton1"
        '
        'ToolStripSoil6
        '
        Me.ToolStripSoil6.BackColor = System.Drawing.Color.Lime
        Me.ToolStripSoil6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.ToolStripSoil6.Image = CType(resources.GetObject("ToolStripSoil6.Image"), System.Drawing.Image)
        Me.ToolStripSoil6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSoil6.Name = "ToolStripSoil6"
        Me.ToolStripSoil6.Size = New System.Drawing.Size(23, 36)
        Me.ToolStripSoil6.Text = "ToolStripButton1"
        '
        'ToolStripSoil7
        '
        Me.ToolStripSoil7.BackColor = System.Drawing.Color.Lime
        Me.ToolStripSoil7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.ToolStripSoil7.Image = CType(resources.GetObject("ToolStripSoil7.Image"), System.Drawing.Image)
        Me.ToolStripSoil7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSoil7.Name = "ToolStripSoil7"
        Me.ToolStripSoil7.Size = New System.Drawing.Size(23, 36)
        Me.ToolStripSoil7.Text = "ToolStripButton1"
        '
        'ToolStripSoil8
        '
        Me.ToolStripSoil8.BackColor = System.Drawing.Color.Lime
        Me.ToolStripSoil8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.ToolStripSoil8.Image = CType(resources.GetObject("ToolStripSoil8.Image"), System.Drawing.Image)
        Me.ToolStripSoil8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSoil8.Name = "ToolStripSoil8"
        Me.ToolStripSoil8.Size = New System.Drawing.Size(23, 36)
        Me.ToolStripSoil8.Text = "ToolStripButton1"
        '
        'ToolStripSoil9
        '
        Me.ToolStripSoil9.BackColor = System.Drawing.Color.Lime
        Me.ToolStripSoil9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.ToolStripSoil9.Image = CType(resources.GetObject("ToolStripSoil9.Image"), System.Drawing.Image)
        Me.ToolStripSoil9.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSoil9.Name = "ToolStripSoil9"
        Me.ToolStripSoil9.Size = New System.Drawing.Size(23, 36)
        Me.ToolStripSoil9.Text = "ToolStripButton1"
        '
        'ToolStripSoil10
        '
        Me.ToolStripSoil10.BackColor = System.Drawing.Color.Lime
        Me.ToolStripSoil10.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.ToolStripSoil10.Image = CType(resources.GetObject("ToolStripSoil10.Image"), System.Drawing.Image)
        Me.ToolStripSoil10.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSoil10.Name = "ToolStripSoil10"
        Me.ToolStripSoil10.Size = New System.Drawing.Size(23, 36)
        Me.ToolStripSoil10.Text = "ToolStripButton1"
        '
        'ToolStripSoil11
        '
        Me.ToolStripSoil11.BackColor = System.Drawing.Color.Lime
        Me.ToolStripSoil11.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.ToolStripSoil11.Image = CType(resources.GetObject("ToolStripSoil11.Image"), System.Drawing.Image)
        Me.ToolStripSoil11.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSoil11.Name = "ToolStripSoil11"
        Me.ToolStripSoil11.Size = New System.Drawing.Size(23, 36)
        Me.ToolStripSoil11.Text = "ToolStripButton1"
        '
        'ToolStripSoil12
        '
        Me.ToolStripSoil12.BackColor = System.Drawing.Color.Lime
        Me.ToolStripSoil12.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.ToolStripSoil12.Image = CType(resources.GetObject("ToolStripSoil12.Image"), System.Drawing.Image)
        Me.ToolStripSoil12.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSoil12.Name = "ToolStripSoil12"
        Me.ToolStripSoil12.Size = New System.Drawing.Size(23, 36)
        Me.ToolStripSoil12.Text = "ToolStripButton1"
        '
        'ToolStripSoil13
        '
        Me.ToolStripSoil13.BackColor = System.Drawing.Color.Lime
        Me.ToolStripSoil13.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.ToolStripSoil13.Image = CType(resources.GetObject("ToolStripSoil13.Image"), System.Drawing.Image)
        Me.ToolStripSoil13.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSoil13.Name = "ToolStripSoil13"
        Me.ToolStripSoil13.Size = New System.Drawing.Size(23, 36)
        Me.ToolStripSoil13.Text = "ToolStripButton1"
        '
        'ToolStripSoil14
        '
        Me.ToolStripSoil14.BackColor = System.Drawing.Color.Lime
        Me.ToolStripSoil14.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.ToolStripSoil14.Image = CType(resources.GetObject("ToolStripSoil14.Image"), System.Drawing.Image)
        Me.ToolStripSoil14.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSoil14.Name = "ToolStripSoil14"
        Me.ToolStripSoil14.Size = New System.Drawing.Size(23, 36)
        Me.ToolStripSoil14.Text = "ToolStripButton1"
        '
        'ToolStripSoil15
        '
        Me.ToolStripSoil15.BackColor = System.Drawing.Color.Lime
        Me.ToolStripSoil15.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.ToolStripSoil15.Image = CType(resources.GetObject("ToolStripSoil15.Image"), System.Drawing.Image)
        Me.ToolStripSoil15.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSoil15.Name = "ToolStripSoil15"
        Me.ToolStripSoil15.Size = New System.Drawing.Size(23, 36)
        Me.ToolStripSoil15.Text = "ToolStripButton1"
        '
        'ToolStripSoil16
        '
        Me.ToolStripSoil16.BackColor = System.Drawing.Color.Lime
        Me.ToolStripSoil16.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.ToolStripSoil16.Image = CType(resources.GetObject("ToolStripSoil16.Image"), System.Drawing.Image)
        Me.ToolStripSoil16.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSoil16.Name = "ToolStripSoil16"
        Me.ToolStripSoil16.Size = New System.Drawing.Size(23, 36)
        Me.ToolStripSoil16.Text = "ToolStripButton1"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(62, 36)
        Me.ToolStripLabel2.Text = "土工织物："
        '
        'ToolStripGrid1
        '
        Me.ToolStripGrid1.BackColor = System.Drawing.Color.Lime
        Me.ToolStripGrid1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.ToolStripGrid1.Image = CType(resources.GetObject("ToolStripGrid1.Image"), System.Drawing.Image)
        Me.ToolStripGrid1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripGrid1.Name = "ToolStripGrid1"
        Me.ToolStripGrid1.Size = New System.Drawing.Size(23, 36)
        Me.ToolStripGrid1.Text = "ToolStripButton1"
        '
        'ToolStripGrid2
        '
        Me.ToolStripGrid2.BackColor = System.Drawing.Color.Lime
        Me.ToolStripGrid2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.ToolStripGrid2.Image = CType(resources.GetObject("ToolStripGrid2.Image"), System.Drawing.Image)
        Me.ToolStripGrid2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripGrid2.Name = "ToolStripGrid2"
        Me.ToolStripGrid2.Size = New System.Drawing.Size(23, 36)
        Me.ToolStripGrid2.Text = "ToolStripButton1"
        '
        'ToolStripGrid3
        '
        Me.ToolStripGrid3.BackColor = System.Drawing.Color.Lime
        Me.ToolStripGrid3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.ToolStripGrid3.Image = CType(resources.GetObject("ToolStripGrid3.Image"), System.Drawing.Image)
        Me.ToolStripGrid3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripGrid3.Name = "ToolStripGrid3"
        Me.ToolStripGrid3.Size = New System.Drawing.Size(23, 36)
        Me.ToolStripGrid3.Text = "ToolStripButton1"
        '
        'ToolStripGrid4
        '
        Me.ToolStripGrid4.BackColor = System.Drawing.Color.Lime
        Me.ToolStripGrid4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.ToolStripGrid4.Image = CType(resources.GetObject("ToolStripGrid4.Image"), System.Drawing.Image)
        Me.ToolStripGrid4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripGrid4.Name = "ToolStripGrid4"
        Me.ToolStripGrid4.Size = New System.Drawing.Size(23, 36)
        Me.ToolStripGrid4.Text = "ToolStripButton1"
        '
        'ToolStripGrid5
        '
        Me.ToolStripGrid5.BackColor = System.Drawing.Color.Lime
        Me.ToolStripGrid5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.ToolStripGrid5.Image = CType(resources.GetObject("ToolStripGrid5.Image"), System.Drawing.Image)
        Me.ToolStripGrid5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripGrid5.Name = "ToolStripGrid5"
        Me.ToolStripGrid5.Size = New System.Drawing.Size(23, 36)
        Me.ToolStripGrid5.Text = "ToolStripButton1"
        '
        'ToolStripGrid6
        '
        Me.ToolStripGrid6.BackColor = System.Drawing.Color.Lime
        Me.ToolStripGrid6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.ToolStripGrid6.Image = CType(resources.GetObject("ToolStripGrid6.Image"), System.Drawing.Image)
        Me.ToolStripGrid6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripGrid6.Name = "ToolStripGrid6"
        Me.ToolStripGrid6.Size = New System.Drawing.Size(23, 36)
        Me.ToolStripGrid6.Text = "ToolStripButton1"
        '
        'ToolStripGrid7
        '
        Me.ToolStripGrid7.BackColor = System.Drawing.Color.Lime
        Me.ToolStripGrid7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.ToolStripGrid7.Image = CType(resources.GetObject("ToolStripGrid7.Image"), System.Drawing.Image)
        Me.ToolStripGrid7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripGrid7.Name = "ToolStripGrid7"
        Me.ToolStripGrid7.Size = New System.Drawing.Size(23, 36)
        Me.ToolStripGrid7.Text = "ToolStripButton1"
        '
        'ToolStripGrid8
        '
        Me.ToolStripGrid8.BackColor = System.Drawing.Color.Lime
        Me.ToolStripGrid8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.ToolStripGrid8.Image = CType(resources.GetObject("ToolStripGrid8.Image"), System.Drawing.Image)
        Me.ToolStripGrid8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripGrid8.Name = "ToolStripGrid8"
        Me.ToolStripGrid8.Size = New System.Drawing.Size(23, 36)
        Me.ToolStripGrid8.Text = "ToolStripButton1"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripLabel3
        '
        Me.ToolStripLabel3.Name = "ToolStripLabel3"
        Me.ToolStripLabel3.Size = New System.Drawing.Size(68, 36)
        Me.ToolStripLabel3.Text = "土钉/土锚："
        '
        'ToolStripNail1
        '
        Me.ToolStripNail1.BackColor = System.Drawing.Color.Lime
        Me.ToolStripNail1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.ToolStripNail1.Image = CType(resources.GetObject("ToolStripNail1.Image"), System.Drawing.Image)
        Me.ToolStripNail1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripNail1.Name = "ToolStripNail1"
        Me.ToolStripNail1.Size = New System.Drawing.Size(23, 36)
        Me.ToolStripNail1.Text = "ToolStripButton1"
        '
        'ToolStripNail2
        '
        Me.ToolStripNail2.BackColor = System.Drawing.Color.Lime
        Me.ToolStripNail2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.ToolStripNail2.Image = CType(resources.GetObject("ToolStripNail2.Image"), System.Drawing.Image)
        Me.ToolStripNail2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripNail2.Name = "ToolStripNail2"
        Me.ToolStripNail2.Size = New System.Drawing.Size(23, 36)
        Me.ToolStripNail2.Text = "ToolStripButton1"
        '
        'ToolStripNail3
        '
        Me.ToolStripNail3.BackColor = System.Drawing.Color.Lime
        Me.ToolStripNail3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.ToolStripNail3.Image = CType(resources.GetObject("ToolStripNail3.Image"), System.Drawing.Image)
        Me.ToolStripNail3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripNail3.Name = "ToolStripNail3"
        Me.ToolStripNail3.Size = New System.Drawing.Size(23, 36)
        Me.ToolStripNail3.Text = "ToolStripButton1"
        '
        'ToolStripNail4
        '
        Me.ToolStripNail4.BackColor = System.Drawing.Color.Lime
        Me.ToolStripNail4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.ToolStripNail4.Image = CType(resources.GetObject("ToolStripNail4.Image"), System.Drawing.Image)
        Me.ToolStripNail4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripNail4.Name = "ToolStripNail4"
        Me.ToolStripNail4.Size = New System.Drawing.Size(23, 36)
        Me.ToolStripNail4.Text = "ToolStripButton1"
        '
        'ToolStripNail5
        '
        Me.ToolStripNail5.BackColor = System.Drawing.Color.Lime
        Me.ToolStripNail5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.ToolStripNail5.Image = CType(resources.GetObject("ToolStripNail5.Image"), System.Drawing.Image)
        Me.ToolStripNail5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripNail5.Name = "ToolStripNail5"
        Me.ToolStripNail5.Size = New System.Drawing.Size(23, 36)
        Me.ToolStripNail5.Text = "ToolStripButton1"
        '
        'ToolStripNail6
        '
        Me.ToolStripNail6.BackColor = System.Drawing.Color.Lime
        Me.ToolStripNail6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.ToolStripNail6.Image = CType(resources.GetObject("ToolStripNail6.Image"), System.Drawing.Image)
        Me.ToolStripNail6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripNail6.Name = "ToolStripNail6"
        Me.ToolStripNail6.Size = New System.Drawing.Size(23, 36)
        Me.ToolStripNail6.Text = "ToolStripButton1"
        '
        'ToolStripNail7
        '
        Me.ToolStripNail7.BackColor = System.Drawing.Color.Lime
        Me.ToolStripNail7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.ToolStripNail7.Image = CType(resources.GetObject("ToolStripNail7.Image"), System.Drawing.Image)
        Me.ToolStripNail7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripNail7.Name = "ToolStripNail7"
        Me.ToolStripNail7.Size = New System.Drawing.Size(23, 36)
        Me.ToolStripNail7.Text = "ToolStripButton1"
        '
        'ToolStripNail8
        '
        Me.ToolStripNail8.BackColor = System.Drawing.Color.Lime
        Me.ToolStripNail8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.ToolStripNail8.Image = CType(resources.GetObject("ToolStripNail8.Image"), System.Drawing.Image)
        Me.ToolStripNail8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripNail8.Name = "ToolStripNail8"
        Me.ToolStripNail8.Size = New System.Drawing.Size(23, 36)
        Me.ToolStripNail8.Text = "ToolStripButton1"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripLabel4
        '
        Me.ToolStripLabel4.Name = "ToolStripLabel4"
        Me.ToolStripLabel4.Size = New System.Drawing.Size(55, 36)
        Me.ToolStripLabel4.Text = "MSE Unit"
        '
        'ToolStripMSE1
        '
        Me.ToolStripMSE1.BackColor = System.Drawing.Color.Lime
        Me.ToolStripMSE1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.ToolStripMSE1.Image = CType(resources.GetObject("ToolStripMSE1.Image"), System.Drawing.Image)
        Me.ToolStripMSE1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripMSE1.Name = "ToolStripMSE1"
        Me.ToolStripMSE1.Size = New System.Drawing.Size(23, 36)
        Me.ToolStripMSE1.Text = "ToolStripButton1"
        '
        'ToolStripMSE2
        '
        Me.ToolStripMSE2.BackColor = System.Drawing.Color.Lime
        Me.ToolStripMSE2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.ToolStripMSE2.Image = CType(resources.GetObject("ToolStripMSE2.Image"), System.Drawing.Image)
        Me.ToolStripMSE2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripMSE2.Name = "ToolStripMSE2"
        Me.ToolStripMSE2.Size = New System.Drawing.Size(23, 36)
        Me.ToolStripMSE2.Text = "ToolStripButton1"
        '
        'ToolStripMSE3
        '
        Me.ToolStripMSE3.BackColor = System.Drawing.Color.Lime
        Me.ToolStripMSE3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.ToolStripMSE3.Image = CType(resources.GetObject("ToolStripMSE3.Image"), System.Drawing.Image)
        Me.ToolStripMSE3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripMSE3.Name = "ToolStripMSE3"
        Me.ToolStripMSE3.Size = New System.Drawing.Size(23, 36)
        Me.ToolStripMSE3.Text = "ToolStripButton1"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripLabel5
        '
        Me.ToolStripLabel5.Name = "ToolStripLabel5"
        Me.ToolStripLabel5.Size = New System.Drawing.Size(38, 36)
        Me.ToolStripLabel5.Text = "支护："
        '
        'ToolStripShoring1
        '
        Me.ToolStripShoring1.BackColor = System.Drawing.Color.Lime
        Me.ToolStripShoring1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.ToolStripShoring1.Image = CType(resources.GetObject("ToolStripShoring1.Image"), System.Drawing.Image)
        Me.ToolStripShoring1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripShoring1.Name = "ToolStripShoring1"
        Me.ToolStripShoring1.Size = New System.Drawing.Size(23, 36)
        Me.ToolStripShoring1.Text = "ToolStripButton1"
        '
        'ToolStripShoring2
        '
        Me.ToolStripShoring2.BackColor = System.Drawing.Color.Lime
        Me.ToolStripShoring2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.ToolStripShoring2.Image = CType(resources.GetObject("ToolStripShoring2.Image"), System.Drawing.Image)
        Me.ToolStripShoring2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripShoring2.Name = "ToolStripShoring2"
        Me.ToolStripShoring2.Size = New System.Drawing.Size(23, 36)
        Me.ToolStripShoring2.Text = "ToolStripButton1"
        '
        'ToolStripShoring3
        '
        Me.ToolStripShoring3.BackColor = System.Drawing.Color.Lime
        Me.ToolStripShoring3.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.ToolStripShoring3.Image = CType(resources.GetObject("ToolStripShoring3.Image"), System.Drawing.Image)
        Me.ToolStripShoring3.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripShoring3.Name = "ToolStripShoring3"
        Me.ToolStripShoring3.Size = New System.Drawing.Size(23, 36)
        Me.ToolStripShoring3.Text = "ToolStripButton1"
        '
        'ToolStripShoring4
        '
        Me.ToolStripShoring4.BackColor = System.Drawing.Color.Lime
        Me.ToolStripShoring4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.ToolStripShoring4.Image = CType(resources.GetObject("ToolStripShoring4.Image"), System.Drawing.Image)
        Me.ToolStripShoring4.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripShoring4.Name = "ToolStripShoring4"
        Me.ToolStripShoring4.Size = New System.Drawing.Size(23, 36)
        Me.ToolStripShoring4.Text = "ToolStripButton1"
        '
        'ToolStripShoring5
        '
        Me.ToolStripShoring5.BackColor = System.Drawing.Color.Lime
        Me.ToolStripShoring5.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.ToolStripShoring5.Image = CType(resources.GetObject("ToolStripShoring5.Image"), System.Drawing.Image)
        Me.ToolStripShoring5.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripShoring5.Name = "ToolStripShoring5"
        Me.ToolStripShoring5.Size = New System.Drawing.Size(23, 36)
        Me.ToolStripShoring5.Text = "ToolStripButton1"
        '
        'ToolStripShoring6
        '
        Me.ToolStripShoring6.BackColor = System.Drawing.Color.Lime
        Me.ToolStripShoring6.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.ToolStripShoring6.Image = CType(resources.GetObject("ToolStripShoring6.Image"), System.Drawing.Image)
        Me.ToolStripShoring6.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripShoring6.Name = "ToolStripShoring6"
        Me.ToolStripShoring6.Size = New System.Drawing.Size(23, 36)
        Me.ToolStripShoring6.Text = "ToolStripButton1"
        '
        'ToolStripShoring7
        '
        Me.ToolStripShoring7.BackColor = System.Drawing.Color.Lime
        Me.ToolStripShoring7.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.None
        Me.ToolStripShoring7.Image = CType(resources.GetObject("ToolStripShoring7.Image"), System.Drawing.Image)
        Me.ToolStripShoring7.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripShoring7.Name = "ToolStripShoring7"
        Me.ToolStripShoring7.Size = New System.Drawing.Size(23, 36)
        Me.ToolStripShoring7.Text = "ToolStripButton1"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStrip4
        '
        Me.ToolStrip4.AutoSize = False
        Me.ToolStrip4.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip4.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSelect, Me.ToolStripButton17, Me.ToolStripZoomIn, Me.ToolStripZoomOut, Me.ToolStripMove, Me.ToolStripUndo, Me.ToolStripFlip, Me.ToolStripGroupDelete, Me.ToolStripButton13, Me.ToolStripButton14, Me.ToolStripButton11, Me.ToolStripSeparator18, Me.ToolStripLine, Me.ToolStripWater, Me.ToolStripSurcharge, Me.ToolStripConcentratedLoad, Me.ToolStripSeparator19, Me.ToolStripGeogrid, Me.ToolStripUnbondedNail, Me.ToolStripBondedNail, Me.ToolStripMSE, Me.ToolStripPileBeam, Me.ToolStripSeparator20, Me.ToolStripLimit, Me.ToolStripBoundary, Me.ToolStripButton4, Me.ToolStripRainfall, Me.ToolStripSeparator21, Me.ToolStripButton20})
        Me.ToolStrip4.Location = New System.Drawing.Point(0, 102)
        Me.ToolStrip4.Name = "ToolStrip4"
        Me.ToolStrip4.Size = New System.Drawing.Size(1357, 39)
        Me.ToolStrip4.TabIndex = 28
        Me.ToolStrip4.Text = "ToolStrip4"
        '
        'ToolStripSelect
        '
        Me.ToolStripSelect.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripSelect.Image = CType(resources.GetObject("ToolStripSelect.Image"), System.Drawing.Image)
        Me.ToolStripSelect.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSelect.Name = "ToolStripSelect"
        Me.ToolStripSelect.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripSelect.Text = "选择"
        '
        'ToolStripButton17
        '
        Me.ToolStripButton17.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton17.Image = CType(resources.GetObject("ToolStripButton17.Image"), System.Drawing.Image)
        Me.ToolStripButton17.ImageTransparentColor = System.Drawing.Color.White
        Me.ToolStripButton17.Name = "ToolStripButton17"
        Me.ToolStripButton17.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton17.Text = "ToolStripButton15"
        Me.ToolStripButton17.ToolTipText = "群选择"
        '
        'ToolStripZoomIn
        '
        Me.ToolStripZoomIn.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripZoomIn.Image = CType(resources.GetObject("ToolStripZoomIn.Image"), System.Drawing.Image)
        Me.ToolStripZoomIn.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripZoomIn.Name = "ToolStripZoomIn"
        Me.ToolStripZoomIn.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripZoomIn.Text = "放大"
        '
        'ToolStripZoomOut
        '
        Me.ToolStripZoomOut.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripZoomOut.Image = CType(resources.GetObject("ToolStripZoomOut.Image"), System.Drawing.Image)
        Me.ToolStripZoomOut.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripZoomOut.Name = "ToolStripZoomOut"
        Me.ToolStripZoomOut.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripZoomOut.Text = "缩小"
        '
        'ToolStripMove
        '
        Me.ToolStripMove.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripMove.Image = CType(resources.GetObject("ToolStripMove.Image"), System.Drawing.Image)
        Me.ToolStripMove.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripMove.Name = "ToolStripMove"
        Me.ToolStripMove.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripMove.Text = "平移"
        '
        'ToolStripUndo
        '
        Me.ToolStripUndo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripUndo.Image = CType(resources.GetObject("ToolStripUndo.Image"), System.Drawing.Image)
        Me.ToolStripUndo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripUndo.Name = "ToolStripUndo"
        Me.ToolStripUndo.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripUndo.Text = "还原"
        '
        'ToolStripFlip
        '
        Me.ToolStripFlip.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripFlip.Image = CType(resources.GetObject("ToolStripFlip.Image"), System.Drawing.Image)
        Me.ToolStripFlip.ImageTransparentColor = System.Drawing.Color.Silver
        Me.ToolStripFlip.Name = "ToolStripFlip"
        Me.ToolStripFlip.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripFlip.Text = "翻转"
        '
        'ToolStripGroupDelete
        '
        Me.ToolStripGroupDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripGroupDelete.Image = CType(resources.GetObject("ToolStripGroupDelete.Image"), System.Drawing.Image)
        Me.ToolStripGroupDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripGroupDelete.Name = "ToolStripGroupDelete"
        Me.ToolStripGroupDelete.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripGroupDelete.Text = "群删除"
        Me.ToolStripGroupDelete.Visible = False
        '
        'ToolStripButton13
        '
        Me.ToolStripButton13.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton13.Image = CType(resources.GetObject("ToolStripButton13.Image"), System.Drawing.Image)
        Me.ToolStripButton13.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton13.Name = "ToolStripButton13"
        Me.ToolStripButton13.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton13.Text = "关闭线条"
        Me.ToolStripButton13.Visible = False
        '
        'ToolStripButton14
        '
        Me.ToolStripButton14.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton14.Image = CType(resources.GetObject("ToolStripButton14.Image"), System.Drawing.Image)
        Me.ToolStripButton14.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton14.Name = "ToolStripButton14"
        Me.ToolStripButton14.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton14.Text = "开启线条"
        Me.ToolStripButton14.Visible = False
        '
        'ToolStripButton11
        '
        Me.ToolStripButton11.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton11.Image = CType(resources.GetObject("ToolStripButton11.Image"), System.Drawing.Image)
        Me.ToolStripButton11.ImageTransparentColor = System.Drawing.Color.White
        Me.ToolStripButton11.Name = "ToolStripButton11"
        Me.ToolStripButton11.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton11.Text = "ToolStripButton11"
        Me.ToolStripButton11.ToolTipText = "群选择"
        Me.ToolStripButton11.Visible = False
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripLine
        '
        Me.ToolStripLine.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripLine.Image = CType(resources.GetObject("ToolStripLine.Image"), System.Drawing.Image)
        Me.ToolStripLine.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripLine.Name = "ToolStripLine"
        Me.ToolStripLine.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripLine.Text = "线条"
        '
        'ToolStripWater
        '
        Me.ToolStripWater.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripWater.Image = CType(resources.GetObject("ToolStripWater.Image"), System.Drawing.Image)
        Me.ToolStripWater.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripWater.Name = "ToolStripWater"
        Me.ToolStripWater.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripWater.Text = "水位"
        '
        'ToolStripSurcharge
        '
        Me.ToolStripSurcharge.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripSurcharge.Image = CType(resources.GetObject("ToolStripSurcharge.Image"), System.Drawing.Image)
        Me.ToolStripSurcharge.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSurcharge.Name = "ToolStripSurcharge"
        Me.ToolStripSurcharge.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripSurcharge.Text = "超载"
        '
        'ToolStripConcentratedLoad
        '
        Me.ToolStripConcentratedLoad.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripConcentratedLoad.Image = CType(resources.GetObject("ToolStripConcentratedLoad.Image"), System.Drawing.Image)
        Me.ToolStripConcentratedLoad.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripConcentratedLoad.Name = "ToolStripConcentratedLoad"
        Me.ToolStripConcentratedLoad.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripConcentratedLoad.Text = "集中力"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripGeogrid
        '
        Me.ToolStripGeogrid.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripGeogrid.Image = CType(resources.GetObject("ToolStripGeogrid.Image"), System.Drawing.Image)
        Me.ToolStripGeogrid.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripGeogrid.Name = "ToolStripGeogrid"
        Me.ToolStripGeogrid.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripGeogrid.Text = "土工织物"
        '
        'ToolStripUnbondedNail
        '
        Me.ToolStripUnbondedNail.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripUnbondedNail.Image = CType(resources.GetObject("ToolStripUnbondedNail.Image"), System.Drawing.Image)
        Me.ToolStripUnbondedNail.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripUnbondedNail.Name = "ToolStripUnbondedNail"
        Me.ToolStripUnbondedNail.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripUnbondedNail.Text = "土钉自由段"
        '
        'ToolStripBondedNail
        '
        Me.ToolStripBondedNail.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripBondedNail.Image = CType(resources.GetObject("ToolStripBondedNail.Image"), System.Drawing.Image)
        Me.ToolStripBondedNail.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripBondedNail.Name = "ToolStripBondedNail"
        Me.ToolStripBondedNail.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripBondedNail.Text = "土钉灌浆段"
        '
        'ToolStripMSE
        '
        Me.ToolStripMSE.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripMSE.Image = CType(resources.GetObject("ToolStripMSE.Image"), System.Drawing.Image)
        Me.ToolStripMSE.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripMSE.Name = "ToolStripMSE"
        Me.ToolStripMSE.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripMSE.Text = "块体挡墙"
        '
        'ToolStripPileBeam
        '
        Me.ToolStripPileBeam.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripPileBeam.Image = CType(resources.GetObject("ToolStripPileBeam.Image"), System.Drawing.Image)
        Me.ToolStripPileBeam.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripPileBeam.Name = "ToolStripPileBeam"
        Me.ToolStripPileBeam.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripPileBeam.Text = "挡墙/梁"
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.ToolStripSeparator20.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripLimit
        '
        Me.ToolStripLimit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripLimit.Image = CType(resources.GetObject("ToolStripLimit.Image"), System.Drawing.Image)
        Me.ToolStripLimit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripLimit.Name = "ToolStripLimit"
        Me.ToolStripLimit.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripLimit.Text = "限制线"
        '
        'ToolStripBoundary
        '
        Me.ToolStripBoundary.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripBoundary.Image = CType(resources.GetObject("ToolStripBoundary.Image"), System.Drawing.Image)
        Me.ToolStripBoundary.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripBoundary.Name = "ToolStripBoundary"
        Me.ToolStripBoundary.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripBoundary.Text = "边界线"
        '
        'ToolStripButton4
        '
        Me.ToolStripButton4.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton4.Image = CType(resources.GetObject("ToolStripButton4.Image"), System.Drawing.Image)
        Me.ToolStripButton4.ImageTransparentColor = System.Drawing.Color.White
        Me.ToolStripButton4.Name = "ToolStripButton4"
        Me.ToolStripButton4.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton4.Text = "速成边界"
        '
        'ToolStripRainfall
        '
        Me.ToolStripRainfall.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripRainfall.Image = CType(resources.GetObject("ToolStripRainfall.Image"), System.Drawing.Image)
        Me.ToolStripRainfall.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripRainfall.Name = "ToolStripRainfall"
        Me.ToolStripRainfall.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripRainfall.Text = "降雨"
        '
        'ToolStripSeparator21
        '
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        Me.ToolStripSeparator21.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripButton20
        '
        Me.ToolStripButton20.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton20.Image = CType(resources.GetObject("ToolStripButton20.Image"), System.Drawing.Image)
        Me.ToolStripButton20.ImageTransparentColor = System.Drawing.Color.White
        Me.ToolStripButton20.Name = "ToolStripButton20"
        Me.ToolStripButton20.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton20.Text = "模型检查"
        '
        'ToolStrip5
        '
        Me.ToolStrip5.AutoSize = False
        Me.ToolStrip5.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip5.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripGridGenerator, Me.ToolStripNailGenerator, Me.ToolStripButton2, Me.ToolStripMSEGenerator, Me.ToolStripQuickSlope, Me.ToolStripStagedExcavation, Me.ToolStripFreezingConstructionSetup, Me.ToolStripTunnelGenerator, Me.ToolStripButton16, Me.ToolStripButton1, Me.CurveLine, Me.ToolStripSeparator22})
        Me.ToolStrip5.Location = New System.Drawing.Point(0, 141)
        Me.ToolStrip5.Name = "ToolStrip5"
        Me.ToolStrip5.Size = New System.Drawing.Size(1357, 39)
        Me.ToolStrip5.TabIndex = 29
        Me.ToolStrip5.Text = "ToolStrip5"
        '
        'ToolStripGridGenerator
        '
        Me.ToolStripGridGenerator.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripGridGenerator.Image = CType(resources.GetObject("ToolStripGridGenerator.Image"), System.Drawing.Image)
        Me.ToolStripGridGenerator.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripGridGenerator.Name = "ToolStripGridGenerator"
        Me.ToolStripGridGenerator.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripGridGenerator.Text = "织物生成"
        '
        'ToolStripNailGenerator
        '
        Me.ToolStripNailGenerator.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripNailGenerator.Image = CType(resources.GetObject("ToolStripNailGenerator.Image"), System.Drawing.Image)
        Me.ToolStripNailGenerator.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripNailGenerator.Name = "ToolStripNailGenerator"
        Me.ToolStripNailGenerator.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripNailGenerator.Text = "土钉生成"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton2.Image = CType(resources.GetObject("ToolStripButton2.Image"), System.Drawing.Image)
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton2.Text = "群桩生成"
        '
        'ToolStripMSEGenerator
        '
        Me.ToolStripMSEGenerator.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripMSEGenerator.Image = CType(resources.GetObject("ToolStripMSEGenerator.Image"), System.Drawing.Image)
        Me.ToolStripMSEGenerator.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripMSEGenerator.Name = "ToolStripMSEGenerator"
        Me.ToolStripMSEGenerator.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripMSEGenerator.Text = "块体挡墙"
        '
        'ToolStripQuickSlope
        '
        Me.ToolStripQuickSlope.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripQuickSlope.Name = "ToolStripQuickSlope"
        Me.ToolStripQuickSlope.Text = "快速边坡"
        '
        'ToolStripStagedExcavation
        '
        Me.ToolStripStagedExcavation.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripStagedExcavation.Image = CType(resources.GetObject("ToolStripStagedExcavation.Image"), System.Drawing.Image)
        Me.ToolStripStagedExcavation.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripStagedExcavation.Name = "ToolStripStagedExcavation"
        Me.ToolStripStagedExcavation.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripStagedExcavation.Text = "分步开挖"
        '
        'ToolStripFreezingConstructionSetup
        '
        Me.ToolStripFreezingConstructionSetup.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripFreezingConstructionSetup.Image = CType(resources.GetObject("ToolStripFreezingConstructionSetup.Image"), System.Drawing.Image)
        Me.ToolStripFreezingConstructionSetup.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripFreezingConstructionSetup.Name = "ToolStripFreezingConstructionSetup"
        Me.ToolStripFreezingConstructionSetup.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripFreezingConstructionSetup.Text = "冻结法设置"
        '
        'ToolStripTunnelGenerator
        '
        Me.ToolStripTunnelGenerator.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripTunnelGenerator.Image = CType(resources.GetObject("ToolStripTunnelGenerator.Image"), System.Drawing.Image)
        Me.ToolStripTunnelGenerator.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripTunnelGenerator.Name = "ToolStripTunnelGenerator"
        Me.ToolStripTunnelGenerator.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripTunnelGenerator.Text = "隧道模型"
        '
        'ToolStripButton16
        '
        Me.ToolStripButton16.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton16.Image = CType(resources.GetObject("ToolStripButton16.Image"), System.Drawing.Image)
        Me.ToolStripButton16.ImageTransparentColor = System.Drawing.Color.White
        Me.ToolStripButton16.Name = "ToolStripButton16"
        Me.ToolStripButton16.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton16.Text = "ToolStripButton16"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton1.Image = CType(resources.GetObject("ToolStripButton1.Image"), System.Drawing.Image)
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton1.Text = "剪力桩视频"
        Me.ToolStripButton1.ToolTipText = "底图描绘"
        '
        'CurveLine
        '
        Me.CurveLine.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.CurveLine.Image = CType(resources.GetObject("CurveLine.Image"), System.Drawing.Image)
        Me.CurveLine.ImageTransparentColor = System.Drawing.Color.White
        Me.CurveLine.Name = "CurveLine"
        Me.CurveLine.Size = New System.Drawing.Size(36, 36)
        Me.CurveLine.Text = "曲线生成"
        '
        'ToolStripSeparator22
        '
        Me.ToolStripSeparator22.Name = "ToolStripSeparator22"
        Me.ToolStripSeparator22.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStrip6
        '
        Me.ToolStrip6.AutoSize = False
        Me.ToolStrip6.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip6.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripHelp, Me.ToolStripManual, Me.ToolStripSlopeStabilityVideo, Me.ToolStripSoilNailingVideo, Me.ToolStripMSEVideo, Me.ToolStripShoringVideo, Me.ToolStripSeepageVideo, Me.ToolStripReinforcedSlopeVideo, Me.ToolStripResistingPileVideo, Me.ToolStripFreezingVideo, Me.ToolStripTunnelVideo, Me.ToolStripComboBox4, Me.ToolStripAbout})
        Me.ToolStrip6.Location = New System.Drawing.Point(0, 180)
        Me.ToolStrip6.Name = "ToolStrip6"
        Me.ToolStrip6.Size = New System.Drawing.Size(1357, 39)
        Me.ToolStrip6.TabIndex = 30
        Me.ToolStrip6.Text = "ToolStrip6"
        '
        'ToolStripHelp
        '
        Me.ToolStripHelp.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripHelp.Image = CType(resources.GetObject("ToolStripHelp.Image"), System.Drawing.Image)
        Me.ToolStripHelp.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripHelp.Name = "ToolStripHelp"
        Me.ToolStripHelp.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripHelp.Text = "Help"
        Me.ToolStripHelp.Visible = False
        '
        'ToolStripManual
        '
        Me.ToolStripManual.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripManual.Image = CType(resources.GetObject("ToolStripManual.Image"), System.Drawing.Image)
        Me.ToolStripManual.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripManual.Name = "ToolStripManual"
        Me.ToolStripManual.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripManual.Text = "说明书"
        '
        'ToolStripSlopeStabilityVideo
        '
        Me.ToolStripSlopeStabilityVideo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripSlopeStabilityVideo.Image = CType(resources.GetObject("ToolStripSlopeStabilityVideo.Image"), System.Drawing.Image)
        Me.ToolStripSlopeStabilityVideo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSlopeStabilityVideo.Name = "ToolStripSlopeStabilityVideo"
        Me.ToolStripSlopeStabilityVideo.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripSlopeStabilityVideo.Text = "边坡稳定视频"
        Me.ToolStripSlopeStabilityVideo.Visible = False
        '
        'ToolStripSoilNailingVideo
        '
        Me.ToolStripSoilNailingVideo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripSoilNailingVideo.Image = CType(resources.GetObject("ToolStripSoilNailingVideo.Image"), System.Drawing.Image)
        Me.ToolStripSoilNailingVideo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSoilNailingVideo.Name = "ToolStripSoilNailingVideo"
        Me.ToolStripSoilNailingVideo.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripSoilNailingVideo.Text = "土钉设计视频"
        Me.ToolStripSoilNailingVideo.Visible = False
        '
        'ToolStripMSEVideo
        '
        Me.ToolStripMSEVideo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripMSEVideo.Image = CType(resources.GetObject("ToolStripMSEVideo.Image"), System.Drawing.Image)
        Me.ToolStripMSEVideo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripMSEVideo.Name = "ToolStripMSEVideo"
        Me.ToolStripMSEVideo.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripMSEVideo.Text = "加筋挡墙设计视频"
        Me.ToolStripMSEVideo.Visible = False
        '
        'ToolStripShoringVideo
        '
        Me.ToolStripShoringVideo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripShoringVideo.Image = CType(resources.GetObject("ToolStripShoringVideo.Image"), System.Drawing.Image)
        Me.ToolStripShoringVideo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripShoringVideo.Name = "ToolStripShoringVideo"
        Me.ToolStripShoringVideo.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripShoringVideo.Text = "基坑支护设计视频"
        Me.ToolStripShoringVideo.Visible = False
        '
        'ToolStripSeepageVideo
        '
        Me.ToolStripSeepageVideo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripSeepageVideo.Image = CType(resources.GetObject("ToolStripSeepageVideo.Image"), System.Drawing.Image)
        Me.ToolStripSeepageVideo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripSeepageVideo.Name = "ToolStripSeepageVideo"
        Me.ToolStripSeepageVideo.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripSeepageVideo.Text = "渗流分析视频"
        Me.ToolStripSeepageVideo.Visible = False
        '
        'ToolStripReinforcedSlopeVideo
        '
        Me.ToolStripReinforcedSlopeVideo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripReinforcedSlopeVideo.Image = CType(resources.GetObject("ToolStripReinforcedSlopeVideo.Image"), System.Drawing.Image)
        Me.ToolStripReinforcedSlopeVideo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripReinforcedSlopeVideo.Name = "ToolStripReinforcedSlopeVideo"
        Me.ToolStripReinforcedSlopeVideo.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripReinforcedSlopeVideo.Text = "加筋边坡设计视频"
        Me.ToolStripReinforcedSlopeVideo.Visible = False
        '
        'ToolStripResistingPileVideo
        '
        Me.ToolStripResistingPileVideo.Name = "ToolStripResistingPileVideo"
        Me.ToolStripResistingPileVideo.Size = New System.Drawing.Size(23, 36)
        '
        'ToolStripFreezingVideo
        '
        Me.ToolStripFreezingVideo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripFreezingVideo.Image = CType(resources.GetObject("ToolStripFreezingVideo.Image"), System.Drawing.Image)
        Me.ToolStripFreezingVideo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripFreezingVideo.Name = "ToolStripFreezingVideo"
        Me.ToolStripFreezingVideo.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripFreezingVideo.Text = "冻结法设计视频"
        Me.ToolStripFreezingVideo.Visible = False
        '
        'ToolStripTunnelVideo
        '
        Me.ToolStripTunnelVideo.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripTunnelVideo.Image = CType(resources.GetObject("ToolStripTunnelVideo.Image"), System.Drawing.Image)
        Me.ToolStripTunnelVideo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripTunnelVideo.Name = "ToolStripTunnelVideo"
        Me.ToolStripTunnelVideo.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripTunnelVideo.Text = "隧道衬砌设计视频"
        Me.ToolStripTunnelVideo.Visible = False
        '
        'ToolStripComboBox4
        '
        Me.ToolStripComboBox4.Items.AddRange(New Object() {"0-绘图法建模", "1-底图描绘法建模", "2-AutoCad 建模", "3-边坡稳定分析", "4-组合形破坏面边坡稳定分析", "5-边坡稳定分析的风险评估", "6-带有隧道的边坡稳定分析", "7-土钉/土锚设计", "8-加筋边坡设计", "9-加筋挡墙设计", "10-抗滑桩设计", "11-基坑支护设计", "12-进行渗流设计", "13-隧道衬砌设计", "14-建立多心圆隧道截面模型", "15-冻结法施工设计", "16-二维有限元沉降计算"})
        Me.ToolStripComboBox4.Name = "ToolStripComboBox4"
        Me.ToolStripComboBox4.Size = New System.Drawing.Size(250, 39)
        Me.ToolStripComboBox4.Text = "教学视频"
        '
        'ToolStripAbout
        '
        Me.ToolStripAbout.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripAbout.Image = CType(resources.GetObject("ToolStripAbout.Image"), System.Drawing.Image)
        Me.ToolStripAbout.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripAbout.Name = "ToolStripAbout"
        Me.ToolStripAbout.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripAbout.Text = "有关Visual Slope"
        '
        'Material_Label4
        '
        Me.Material_Label4.AutoSize = True
        Me.Material_Label4.BackColor = System.Drawing.Color.Transparent
        Me.Material_Label4.Location = New System.Drawing.Point(418, 300)
        Me.Material_Label4.Name = "Material_Label4"
        Me.Material_Label4.Size = New System.Drawing.Size(45, 13)
        Me.Material_Label4.TabIndex = 31
        Me.Material_Label4.Text = "Label14"
        Me.Material_Label4.Visible = False
        '
        'Force_Label
        '
        Me.Force_Label.AutoSize = True
        Me.Force_Label.ForeColor = System.Drawing.Color.Blue
        Me.Force_Label.Location = New System.Drawing.Point(225, 305)
        Me.Force_Label.Name = "Force_Label"
        Me.Force_Label.Size = New System.Drawing.Size(45, 13)
        Me.Force_Label.TabIndex = 32
        Me.Force_Label.Text = "Label14"
        '
        'Timer1
        '
        Me.Timer1.Interval = 10000
        '
        'TextBox1
        '
        Me.TextBox1.Enabled = False
        Me.TextBox1.Location = New System.Drawing.Point(103, 270)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(129, 20)
        Me.TextBox1.TabIndex = 33
        Me.TextBox1.Visible = False
        '
        'ToolStrip7
        '
        Me.ToolStrip7.AutoSize = False
        Me.ToolStrip7.ImageScalingSize = New System.Drawing.Size(32, 32)
        Me.ToolStrip7.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripComboBox3, Me.ToolStripComboBox2, Me.ToolStripComboBox7, Me.ToolStripButton8, Me.ToolStripSeparator3, Me.ToolStripButton9, Me.ToolStripSeparator1, Me.ToolStripComboBox1, Me.ToolStripButton19, Me.ToolStripButton10, Me.ToolStripSeparator10, Me.ToolStripButton12, Me.ToolStripSeparator2, Me.ToolStripSeparator24, Me.ToolStripComboBox5, Me.ToolStripSeparator23, Me.ToolStripComboBox6, Me.ToolStripButton15})
        Me.ToolStrip7.Location = New System.Drawing.Point(0, 219)
        Me.ToolStrip7.Name = "ToolStrip7"
        Me.ToolStrip7.Size = New System.Drawing.Size(1357, 39)
        Me.ToolStrip7.TabIndex = 34
        Me.ToolStrip7.Text = "ToolStrip1"
        '
        'ToolStripComboBox3
        '
        Me.ToolStripComboBox3.Items.AddRange(New Object() {"平面应变", "平面应力", "轴对称"})
        Me.ToolStripComboBox3.Name = "ToolStripComboBox3"
        Me.ToolStripComboBox3.Size = New System.Drawing.Size(102, 39)
        Me.ToolStripComboBox3.Text = "选择分析方法"
        '
        'ToolStripComboBox2
        '
        Me.ToolStripComboBox2.Items.AddRange(New Object() {"基本网格", "较粗网格", "较细网格", "最细网格"})
        Me.ToolStripComboBox2.Name = "ToolStripComboBox2"
        Me.ToolStripComboBox2.Size = New System.Drawing.Size(152, 39)
        Me.ToolStripComboBox2.Text = "网格生成"
        '
        'ToolStripComboBox7
        '
        Me.ToolStripComboBox7.Items.AddRange(New Object() {"Elastic", "Tresca", "Von Mises", "Mohr-Coulomb", "Drucker-Prager", "Consolidation Settlement"})
        Me.ToolStripComboBox7.Name = "ToolStripComboBox7"
        Me.ToolStripComboBox7.Size = New System.Drawing.Size(121, 39)
        Me.ToolStripComboBox7.Text = "选择屈服准则"
        '
        'ToolStripButton8
        '
        Me.ToolStripButton8.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton8.Image = CType(resources.GetObject("ToolStripButton8.Image"), System.Drawing.Image)
        Me.ToolStripButton8.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton8.Name = "ToolStripButton8"
        Me.ToolStripButton8.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton8.Text = "FEM"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripButton9
        '
        Me.ToolStripButton9.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton9.Enabled = False
        Me.ToolStripButton9.Image = CType(resources.GetObject("ToolStripButton9.Image"), System.Drawing.Image)
        Me.ToolStripButton9.ImageTransparentColor = System.Drawing.Color.White
        Me.ToolStripButton9.Name = "ToolStripButton9"
        Me.ToolStripButton9.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton9.Text = "FEM 报告"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripComboBox1
        '
        Me.ToolStripComboBox1.Enabled = False
        Me.ToolStripComboBox1.Items.AddRange(New Object() {"网格", "变形后的网格", "总体变形", "水平变形", "垂直变形", "孔隙水压力", "总水平应力", "总垂直应力", "剪应力", "总最大主应力", "总最小主应力", "有效水平应力", "有效直应力", "有效最大主应力", "有效最小主应力", "最大剪应力", "塑性区域"})
        Me.ToolStripComboBox1.Name = "ToolStripComboBox1"
        Me.ToolStripComboBox1.Size = New System.Drawing.Size(100, 39)
        Me.ToolStripComboBox1.Text = "图形"
        '
        'ToolStripButton19
        '
        Me.ToolStripButton19.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton19.Image = CType(resources.GetObject("ToolStripButton19.Image"), System.Drawing.Image)
        Me.ToolStripButton19.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton19.Name = "ToolStripButton19"
        Me.ToolStripButton19.Size = New System.Drawing.Size(60, 36)
        Me.ToolStripButton19.Text = "清晰图形"
        '
        'ToolStripButton10
        '
        Me.ToolStripButton10.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton10.Image = CType(resources.GetObject("ToolStripButton10.Image"), System.Drawing.Image)
        Me.ToolStripButton10.ImageTransparentColor = System.Drawing.Color.Black
        Me.ToolStripButton10.Name = "ToolStripButton10"
        Me.ToolStripButton10.Size = New System.Drawing.Size(36, 36)
        Me.ToolStripButton10.Text = "ToolStripButton10"
        Me.ToolStripButton10.ToolTipText = "数据线"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripButton12
        '
        Me.ToolStripButton12.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton12.Image = CType(resources.GetObject("ToolStripButton12.Image"), System.Drawing.Image)
        Me.ToolStripButton12.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton12.Name = "ToolStripButton12"
        Me.ToolStripButton12.Size = New System.Drawing.Size(60, 36)
        Me.ToolStripButton12.Text = "累计位移"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripSeparator24
        '
        Me.ToolStripSeparator24.Name = "ToolStripSeparator24"
        Me.ToolStripSeparator24.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripComboBox5
        '
        Me.ToolStripComboBox5.Name = "ToolStripComboBox5"
        Me.ToolStripComboBox5.Size = New System.Drawing.Size(150, 39)
        Me.ToolStripComboBox5.Text = "选择共况"
        '
        'ToolStripSeparator23
        '
        Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
        Me.ToolStripSeparator23.Size = New System.Drawing.Size(6, 39)
        '
        'ToolStripComboBox6
        '
        Me.ToolStripComboBox6.Items.AddRange(New Object() {"加入该工况", "保存修改", "插入本工况", "删除本工况", "删除全部工况"})
        Me.ToolStripComboBox6.Name = "ToolStripComboBox6"
        Me.ToolStripComboBox6.Size = New System.Drawing.Size(75, 39)
        Me.ToolStripComboBox6.Text = "工况设置"
        '
        'ToolStripButton15
        '
        Me.ToolStripButton15.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripButton15.Image = CType(resources.GetObject("ToolStripButton15.Image"), System.Drawing.Image)
        Me.ToolStripButton15.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton15.Name = "ToolStripButton15"
        Me.ToolStripButton15.Size = New System.Drawing.Size(95, 36)
        Me.ToolStripButton15.Text = "Water Press. Off"
        '
        'PrintForm1
        '
        Me.PrintForm1.DocumentName = "document"
        Me.PrintForm1.Form = Me
        Me.PrintForm1.PrintAction = System.Drawing.Printing.PrintAction.PrintToPrinter
        Me.PrintForm1.PrinterSettings = CType(resources.GetObject("PrintForm1.PrinterSettings"), System.Drawing.Printing.PrinterSettings)
        Me.PrintForm1.PrintFileName = Nothing
        '
        'Button21
        '
        Me.Button21.BackColor = System.Drawing.Color.Red
        Me.Button21.Enabled = False
        Me.Button21.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button21.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.Button21.Location = New System.Drawing.Point(256, 265)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(104, 31)
        Me.Button21.TabIndex = 36
        Me.Button21.Text = "獲取開通碼"
        Me.Button21.UseVisualStyleBackColor = False
        Me.Button21.Visible = False
        '
        'Picture4
        '
        Me.Picture4.Location = New System.Drawing.Point(7, 115)
        Me.Picture4.Name = "Picture4"
        Me.Picture4.Size = New System.Drawing.Size(35, 241)
        Me.Picture4.TabIndex = 13
        Me.Picture4.TabStop = False
        '
        'Picture3
        '
        Me.Picture3.Location = New System.Drawing.Point(62, 76)
        Me.Picture3.Name = "Picture3"
        Me.Picture3.Size = New System.Drawing.Size(841, 25)
        Me.Picture3.TabIndex = 12
        Me.Picture3.TabStop = False
        '
        'PanelP
        '
        Me.PanelP.BackColor = System.Drawing.Color.Black
        Me.PanelP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PanelP.Location = New System.Drawing.Point(109, 211)
        Me.PanelP.Name = "PanelP"
        Me.PanelP.Size = New System.Drawing.Size(846, 239)
        Me.PanelP.TabIndex = 10
        Me.PanelP.TabStop = False
        '
        'VSMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(1357, 495)
        Me.Controls.Add(Me.Button21)
        Me.Controls.Add(Me.AnalysisPanel)
        Me.Controls.Add(Me.ToolStrip7)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Force_Label)
        Me.Controls.Add(Me.Material_Label4)
        Me.Controls.Add(Me.ToolStrip6)
        Me.Controls.Add(Me.ToolStrip5)
        Me.Controls.Add(Me.ToolStrip4)
        Me.Controls.Add(Me.ToolStrip3)
        Me.Controls.Add(Me.ToolStrip2)
        Me.Controls.Add(Me.Button70)
        Me.Controls.Add(Me.Label43)
        Me.Controls.Add(Me.ComboBox1)
        Me.Controls.Add(Me.Label42)
        Me.Controls.Add(Me.AxContourOCX1)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Picture4)
        Me.Controls.Add(Me.Picture3)
        Me.Controls.Add(Me.PanelP)
        Me.Controls.Add(Me.Picture2)
        Me.Controls.Add(Me.MenuStrip2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "VSMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Visual Slope V7.0"
        Me.Picture2.ResumeLayout(False)
        Me.Picture2.PerformLayout()
        Me.AnalysisPanel.ResumeLayout(False)
        Me.AnalysisPanel.PerformLayout()
        CType(Me.AxContourOCX1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip2.ResumeLayout(False)
        Me.MenuStrip2.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.ToolStrip3.ResumeLayout(False)
        Me.ToolStrip3.PerformLayout()
        Me.ToolStrip4.ResumeLayout(False)
        Me.ToolStrip4.PerformLayout()
        Me.ToolStrip5.ResumeLayout(False)
        Me.ToolStrip5.PerformLayout()
        Me.ToolStrip6.ResumeLayout(False)
        Me.ToolStrip6.PerformLayout()
        Me.ToolStrip7.ResumeLayout(False)
        Me.ToolStrip7.PerformLayout()
        CType(Me.Picture4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Picture3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PanelP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
