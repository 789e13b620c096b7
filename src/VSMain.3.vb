' Sizes the main form to the primary screen's working area and lays out its toolstrips, toolbar
' items, picture boxes and panels in one of two size tiers, picked by whether the working area is
' taller than 1200 pixels. PicturesDimensions first fixes item and strip sizes for the chosen
' tier. It then places the controls top to bottom, each from the edges of controls already placed,
' so the order of its steps matters. Along the way it sets Module1.BoxWidth and the form fields XS
' and YS. It ends with ToolStrip4 as the one visible, enabled strip and ComboBox1 placed just
' right of the menu bar items.
Partial Public Class VSMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Index scales the width of AnalysisPanel to Index * 4.5 * Button1.Width, so Index 2 with an
    ''' 80-pixel Button1 gives 720 pixels, and Index 0 collapses the panel to zero width. Every
    ''' other size comes from the screen, the chosen tier and controls placed earlier in this
    ''' method.
    ''' </summary>
    Private Sub PicturesDimensions(ByVal Index As Integer, ByVal Index1 As Integer)
        With Me
            ' Pinning the form to 0,0 and then sizing it to the working area makes it cover the
            ' primary screen minus the taskbar, whatever size it had in the designer.
            .Top = 0
            .Left = 0
            ' The working area leaves out the taskbar. iWidth and iHeight are reused below, first
            ' as the form size and later as the size of PanelP.
            Dim iWidth As Int32 = Screen.PrimaryScreen.WorkingArea.Width
            Dim iHeight As Int32 = Screen.PrimaryScreen.WorkingArea.Height
            .Width = iWidth
            .Height = iHeight
            ' BoxWidth starts at 10 and both branches below write it again, so 20 holds only on
            ' tall screens and 10 otherwise.
            Module1.BoxWidth = 10
            ' The test is strictly greater, so a working area exactly 1200 high takes the small
            ' tier and one 1201 high takes the large one.
            If iHeight > 1200 Then
                Module1.BoxWidth = 20
                ' Picture4 is the strip beside PanelP and Picture2 the strip under it.
                ' Picture2.Height is subtracted later when PanelP's height is worked out, so
                ' changing it here resizes the drawing panel too.
                .Picture4.Width = 50
                .Picture2.Height = 60
                ' ToolStrip2 through ToolStrip7 all get the same size because they are stacked at
                ' one top edge further down, with only one shown at a time.
                .ToolStrip2.Size = New System.Drawing.Size(2500, 75)
                .ToolStrip3.Size = New System.Drawing.Size(2500, 75)
                .ToolStrip4.Size = New System.Drawing.Size(2500, 75)
                .ToolStrip5.Size = New System.Drawing.Size(2500, 75)
                .ToolStrip6.Size = New System.Drawing.Size(2500, 75)
                .ToolStrip7.Size = New System.Drawing.Size(2500, 75)
                ' 50-pixel images inside the 54-pixel buttons set below leave a 2-pixel margin on
                ' each side of every icon.
                .ToolStrip2.ImageScalingSize = New Size(50, 50)
                .ToolStrip3.ImageScalingSize = New Size(50, 50)
                .ToolStrip4.ImageScalingSize = New Size(50, 50)
                .ToolStrip5.ImageScalingSize = New Size(50, 50)
                .ToolStrip6.ImageScalingSize = New Size(50, 50)
                .ToolStrip7.ImageScalingSize = New Size(50, 50)
                ' Buttons take a fixed 54-pixel square in the large tier. Labels, the text box,
                ' the combo boxes and ToolStripButton12 get their own widths instead.
                ToolStripExit.Size = New System.Drawing.Size(54, 54)
                ToolStripNew.Size = New System.Drawing.Size(54, 54)
                ToolStripOpen.Size = New System.Drawing.Size(54, 54)
                ToolStripSave.Size = New System.Drawing.Size(54, 54)
                ToolStripSaveAs.Size = New System.Drawing.Size(54, 54)
                ToolStripPrint.Size = New System.Drawing.Size(54, 54)
                ToolStripSetting.Size = New System.Drawing.Size(54, 54)
                ToolStripScale.Size = New System.Drawing.Size(54, 54)
                ToolStripDXFIn.Size = New System.Drawing.Size(54, 54)
                ToolStripDFXOut.Size = New System.Drawing.Size(54, 54)
                OpenStablFile.Size = New System.Drawing.Size(54, 54)
                ToolStripButton3.Size = New System.Drawing.Size(54, 54)
                ToolStripReport.Size = New System.Drawing.Size(54, 54)
                ToolStripButton7.Size = New System.Drawing.Size(54, 54)
                ToolStripButton5.Size = New System.Drawing.Size(54, 54)
                ToolStripButton6.Size = New System.Drawing.Size(54, 54)
                ' The text box is 300 wide here, twice its 150-pixel width in the small tier.
                ToolStripTextBox1.Size = New System.Drawing.Size(300, 54)
                ToolStripMaterial.Size = New System.Drawing.Size(54, 54)
                ToolStripLabel1.Size = New System.Drawing.Size(26, 54)
                ToolStripSoil1.Size = New System.Drawing.Size(54, 54)
                ToolStripSoil2.Size = New System.Drawing.Size(54, 54)
                ToolStripSoil3.Size = New System.Drawing.Size(54, 54)
                ToolStripSoil4.Size = New System.Drawing.Size(54, 54)
                ToolStripSoil5.Size = New System.Drawing.Size(54, 54)
                ToolStripSoil6.Size = New System.Drawing.Size(54, 54)
                ToolStripSoil7.Size = New System.Drawing.Size(54, 54)
                ToolStripSoil8.Size = New System.Drawing.Size(54, 54)
                ToolStripSoil9.Size = New System.Drawing.Size(54, 54)
                ToolStripSoil10.Size = New System.Drawing.Size(54, 54)
                ToolStripSoil11.Size = New System.Drawing.Size(54, 54)
                ToolStripSoil12.Size = New System.Drawing.Size(54, 54)
                ToolStripSoil13.Size = New System.Drawing.Size(54, 54)
                ToolStripSoil14.Size = New System.Drawing.Size(54, 54)
                ToolStripSoil15.Size = New System.Drawing.Size(54, 54)
                ToolStripSoil16.Size = New System.Drawing.Size(54, 54)
                ToolStripLabel2.Size = New System.Drawing.Size(54, 54)
                ToolStripGrid1.Size = New System.Drawing.Size(54, 54)
                ToolStripGrid2.Size = New System.Drawing.Size(54, 54)
                ToolStripGrid3.Size = New System.Drawing.Size(54, 54)
                ToolStripGrid4.Size = New System.Drawing.Size(54, 54)
                ToolStripGrid5.Size = New System.Drawing.Size(54, 54)
                ToolStripGrid6.Size = New System.Drawing.Size(54, 54)
                ToolStripGrid7.Size = New System.Drawing.Size(54, 54)
                ToolStripGrid8.Size = New System.Drawing.Size(54, 54)
                ToolStripLabel3.Size = New System.Drawing.Size(50, 54)
                ToolStripNail2.Size = New System.Drawing.Size(54, 54)
                ToolStripNail3.Size = New System.Drawing.Size(54, 54)
                ToolStripNail4.Size = New System.Drawing.Size(54, 54)
                ToolStripNail5.Size = New System.Drawing.Size(54, 54)
                ToolStripNail6.Size = New System.Drawing.Size(54, 54)
                ToolStripNail7.Size = New System.Drawing.Size(54, 54)
                ToolStripNail8.Size = New System.Drawing.Size(54, 54)
                ToolStripLabel4.Size = New System.Drawing.Size(55, 54)
                ToolStripMSE1.Size = New System.Drawing.Size(54, 54)
                ToolStripMSE2.Size = New System.Drawing.Size(54, 54)
                ToolStripMSE3.Size = New System.Drawing.Size(54, 54)
                ToolStripLabel5.Size = New System.Drawing.Size(61, 54)
                ToolStripShoring1.Size = New System.Drawing.Size(54, 54)
                ToolStripShoring2.Size = New System.Drawing.Size(54, 54)
                ToolStripShoring3.Size = New System.Drawing.Size(54, 54)
                ToolStripShoring4.Size = New System.Drawing.Size(54, 54)
                ToolStripShoring5.Size = New System.Drawing.Size(54, 54)
                ToolStripShoring6.Size = New System.Drawing.Size(54, 54)
                ToolStripShoring7.Size = New System.Drawing.Size(54, 54)
                ToolStripSelect.Size = New System.Drawing.Size(54, 54)
                ToolStripZoomIn.Size = New System.Drawing.Size(54, 54)
                ToolStripZoomOut.Size = New System.Drawing.Size(54, 54)
                ToolStripMove.Size = New System.Drawing.Size(54, 54)
                ToolStripUndo.Size = New System.Drawing.Size(54, 54)
                ToolStripFlip.Size = New System.Drawing.Size(54, 54)
                ToolStripGroupDelete.Size = New System.Drawing.Size(54, 54)
                ToolStripButton13.Size = New System.Drawing.Size(54, 54)
                ToolStripButton14.Size = New System.Drawing.Size(54, 54)
                ToolStripLine.Size = New System.Drawing.Size(54, 54)
                ToolStripWater.Size = New System.Drawing.Size(54, 54)
                ToolStripSurcharge.Size = New System.Drawing.Size(54, 54)
                ToolStripConcentratedLoad.Size = New System.Drawing.Size(54, 54)
                ToolStripGeogrid.Size = New System.Drawing.Size(54, 54)
                ToolStripUnbondedNail.Size = New System.Drawing.Size(54, 54)
                ToolStripBondedNail.Size = New System.Drawing.Size(54, 54)
                ToolStripMSE.Size = New System.Drawing.Size(54, 54)
                ToolStripPileBeam.Size = New System.Drawing.Size(54, 54)
                ToolStripLimit.Size = New System.Drawing.Size(54, 54)
                ToolStripBoundary.Size = New System.Drawing.Size(54, 54)
                ToolStripButton4.Size = New System.Drawing.Size(54, 54)
                ToolStripRainfall.Size = New System.Drawing.Size(54, 54)
                ToolStripGridGenerator.Size = New System.Drawing.Size(54, 54)
                ToolStripNailGenerator.Size = New System.Drawing.Size(54, 54)
                ToolStripButton2.Size = New System.Drawing.Size(54, 54)
                ToolStripMSEGenerator.Size = New System.Drawing.Size(54, 54)
                ToolStripStagedExcavation.Size = New System.Drawing.Size(54, 54)
                ToolStripFreezingConstructionSetup.Size = New System.Drawing.Size(54, 54)
                ToolStripTunnelGenerator.Size = New System.Drawing.Size(54, 54)
                ToolStripButton1.Size = New System.Drawing.Size(54, 54)
                CurveLine.Size = New System.Drawing.Size(54, 54)
                ToolStripHelp.Size = New System.Drawing.Size(54, 54)
                ToolStripManual.Size = New System.Drawing.Size(54, 54)
                ToolStripSlopeStabilityVideo.Size = New System.Drawing.Size(54, 54)
                ToolStripSoilNailingVideo.Size = New System.Drawing.Size(54, 54)
                ToolStripMSEVideo.Size = New System.Drawing.Size(54, 54)
                ToolStripShoringVideo.Size = New System.Drawing.Size(54, 54)
                ToolStripSeepageVideo.Size = New System.Drawing.Size(54, 54)
                ToolStripReinforcedSlopeVideo.Size = New System.Drawing.Size(54, 54)
                ToolStripFreezingVideo.Size = New System.Drawing.Size(54, 54)
                ToolStripTunnelVideo.Size = New System.Drawing.Size(54, 54)
                ToolStripAbout.Size = New System.Drawing.Size(54, 54)
                ' Combo box heights stay at 39 in both tiers, and only their widths grow, so their
                ' rows do not match the 54-pixel buttons beside them.
                ToolStripComboBox1.Size = New System.Drawing.Size(350, 39)
                ToolStripComboBox2.Size = New System.Drawing.Size(240, 39)
                ToolStripComboBox3.Size = New System.Drawing.Size(240, 39)
                ToolStripButton8.Size = New System.Drawing.Size(54, 54)
                ToolStripButton9.Size = New System.Drawing.Size(54, 54)
                ' ToolStripButton12 keeps a width of 134 in both tiers, and only its height
                ' follows the tier.
                ToolStripButton12.Size = New System.Drawing.Size(134, 54)
            Else
                ' The small tier repeats the default BoxWidth of 10 and halves the Picture4 width
                ' and Picture2 height used in the large tier.
                Module1.BoxWidth = 10
                .Picture4.Width = 25
                .Picture2.Height = 30
                ' Strips become 1500 by 39 here, against 2500 by 75 in the large tier.
                .ToolStrip2.Size = New System.Drawing.Size(1500, 39)

                .ToolStrip3.Size = New System.Drawing.Size(1500, 39)
                .ToolStrip4.Size = New System.Drawing.Size(1500, 39)
                .ToolStrip5.Size = New System.Drawing.Size(1500, 39)
                .ToolStrip6.Size = New System.Drawing.Size(1500, 39)
                .ToolStrip7.Size = New System.Drawing.Size(1500, 39)
                ' 32-pixel images in 36-pixel buttons keep the same 2-pixel margin per side as the
                ' large tier.
                .ToolStrip2.ImageScalingSize = New Size(32, 32)
                .ToolStrip3.ImageScalingSize = New Size(32, 32)
                .ToolStrip4.ImageScalingSize = New Size(32, 32)
                .ToolStrip5.ImageScalingSize = New Size(32, 32)
                .ToolStrip6.ImageScalingSize = New Size(32, 32)
                .ToolStrip7.ImageScalingSize = New Size(32, 32)
                ToolStripExit.Size = New System.Drawing.Size(36, 36)
                ToolStripNew.Size = New System.Drawing.Size(36, 36)
                ToolStripOpen.Size = New System.Drawing.Size(36, 36)
                ToolStripSave.Size = New System.Drawing.Size(36, 36)
                ToolStripSaveAs.Size = New System.Drawing.Size(36, 36)
                ToolStripPrint.Size = New System.Drawing.Size(36, 36)
                ToolStripSetting.Size = New System.Drawing.Size(36, 36)
                ToolStripScale.Size = New System.Drawing.Size(36, 36)
                ToolStripDXFIn.Size = New System.Drawing.Size(36, 36)
                ToolStripDFXOut.Size = New System.Drawing.Size(36, 36)
                OpenStablFile.Size = New System.Drawing.Size(36, 36)
                ToolStripButton3.Size = New System.Drawing.Size(36, 36)
                ToolStripReport.Size = New System.Drawing.Size(36, 36)
                ToolStripButton7.Size = New System.Drawing.Size(36, 36)
                ToolStripButton5.Size = New System.Drawing.Size(36, 36)
                ToolStripButton6.Size = New System.Drawing.Size(36, 36)
                ' The text box is 150 wide in this tier.
                ToolStripTextBox1.Size = New System.Drawing.Size(150, 36)
                ToolStripMaterial.Size = New System.Drawing.Size(36, 36)
                ToolStripLabel1.Size = New System.Drawing.Size(26, 36)
                ToolStripSoil1.Size = New System.Drawing.Size(36, 36)
                ToolStripSoil2.Size = New System.Drawing.Size(36, 36)
                ToolStripSoil3.Size = New System.Drawing.Size(36, 36)
                ToolStripSoil4.Size = New System.Drawing.Size(36, 36)
                ToolStripSoil5.Size = New System.Drawing.Size(36, 36)
                ToolStripSoil6.Size = New System.Drawing.Size(36, 36)
                ToolStripSoil7.Size = New System.Drawing.Size(36, 36)
                ToolStripSoil8.Size = New System.Drawing.Size(36, 36)
                ToolStripSoil9.Size = New System.Drawing.Size(36, 36)
                ToolStripSoil10.Size = New System.Drawing.Size(36, 36)
                ToolStripSoil11.Size = New System.Drawing.Size(36, 36)
                ToolStripSoil12.Size = New System.Drawing.Size(36, 36)
                ToolStripSoil13.Size = New System.Drawing.Size(36, 36)
                ToolStripSoil14.Size = New System.Drawing.Size(36, 36)
                ToolStripSoil15.Size = New System.Drawing.Size(36, 36)
                ToolStripSoil16.Size = New System.Drawing.Size(36, 36)
                ToolStripLabel2.Size = New System.Drawing.Size(36, 36)
                ToolStripGrid1.Size = New System.Drawing.Size(36, 36)
                ToolStripGrid2.Size = New System.Drawing.Size(36, 36)
                ToolStripGrid3.Size = New System.Drawing.Size(36, 36)
                ToolStripGrid4.Size = New System.Drawing.Size(36, 36)
                ToolStripGrid5.Size = New System.Drawing.Size(36, 36)
                ToolStripGrid6.Size = New System.Drawing.Size(36, 36)
                ToolStripGrid7.Size = New System.Drawing.Size(36, 36)
                ToolStripGrid8.Size = New System.Drawing.Size(36, 36)
                ToolStripLabel3.Size = New System.Drawing.Size(50, 36)
                ToolStripNail2.Size = New System.Drawing.Size(36, 36)
                ToolStripNail3.Size = New System.Drawing.Size(36, 36)
                ToolStripNail4.Size = New System.Drawing.Size(36, 36)
                ToolStripNail5.Size = New System.Drawing.Size(36, 36)
                ToolStripNail6.Size = New System.Drawing.Size(36, 36)
                ToolStripNail7.Size = New System.Drawing.Size(36, 36)
                ToolStripNail8.Size = New System.Drawing.Size(36, 36)
                ToolStripLabel4.Size = New System.Drawing.Size(55, 36)
                ToolStripMSE1.Size = New System.Drawing.Size(36, 36)
                ToolStripMSE2.Size = New System.Drawing.Size(36, 36)
                ToolStripMSE3.Size = New System.Drawing.Size(36, 36)
                ToolStripLabel5.Size = New System.Drawing.Size(61, 36)
                ToolStripShoring1.Size = New System.Drawing.Size(36, 36)
                ToolStripShoring2.Size = New System.Drawing.Size(36, 36)
                ToolStripShoring3.Size = New System.Drawing.Size(36, 36)
                ToolStripShoring4.Size = New System.Drawing.Size(36, 36)
                ToolStripShoring5.Size = New System.Drawing.Size(36, 36)
                ToolStripShoring6.Size = New System.Drawing.Size(36, 36)
                ToolStripShoring7.Size = New System.Drawing.Size(36, 36)
                ToolStripSelect.Size = New System.Drawing.Size(36, 36)
                ToolStripZoomIn.Size = New System.Drawing.Size(36, 36)
                ToolStripZoomOut.Size = New System.Drawing.Size(36, 36)
                ToolStripMove.Size = New System.Drawing.Size(36, 36)
                ToolStripUndo.Size = New System.Drawing.Size(36, 36)
                ToolStripFlip.Size = New System.Drawing.Size(36, 36)
                ToolStripGroupDelete.Size = New System.Drawing.Size(36, 36)
                ToolStripButton13.Size = New System.Drawing.Size(36, 36)
                ToolStripButton14.Size = New System.Drawing.Size(36, 36)
                ToolStripLine.Size = New System.Drawing.Size(36, 36)
                ToolStripWater.Size = New System.Drawing.Size(36, 36)
                ToolStripSurcharge.Size = New System.Drawing.Size(36, 36)
                ToolStripConcentratedLoad.Size = New System.Drawing.Size(36, 36)
                ToolStripGeogrid.Size = New System.Drawing.Size(36, 36)
                ToolStripUnbondedNail.Size = New System.Drawing.Size(36, 36)
                ToolStripBondedNail.Size = New System.Drawing.Size(36, 36)
                ToolStripMSE.Size = New System.Drawing.Size(36, 36)
                ToolStripPileBeam.Size = New System.Drawing.Size(36, 36)
                ToolStripLimit.Size = New System.Drawing.Size(36, 36)
                ToolStripBoundary.Size = New System.Drawing.Size(36, 36)
                ToolStripButton4.Size = New System.Drawing.Size(36, 36)
                ToolStripRainfall.Size = New System.Drawing.Size(36, 36)
                ToolStripGridGenerator.Size = New System.Drawing.Size(36, 36)
                ToolStripNailGenerator.Size = New System.Drawing.Size(36, 36)
                ToolStripButton2.Size = New System.Drawing.Size(36, 36)
                ToolStripMSEGenerator.Size = New System.Drawing.Size(36, 36)
                ToolStripStagedExcavation.Size = New System.Drawing.Size(36, 36)
                ToolStripFreezingConstructionSetup.Size = New System.Drawing.Size(36, 36)
                ToolStripTunnelGenerator.Size = New System.Drawing.Size(36, 36)
                ToolStripButton1.Size = New System.Drawing.Size(36, 36)
                CurveLine.Size = New System.Drawing.Size(36, 36)
                ToolStripHelp.Size = New System.Drawing.Size(36, 36)
                ToolStripManual.Size = New System.Drawing.Size(36, 36)
                ToolStripSlopeStabilityVideo.Size = New System.Drawing.Size(36, 36)
                ToolStripSoilNailingVideo.Size = New System.Drawing.Size(36, 36)
                ToolStripMSEVideo.Size = New System.Drawing.Size(36, 36)
                ToolStripShoringVideo.Size = New System.Drawing.Size(36, 36)
                ToolStripSeepageVideo.Size = New System.Drawing.Size(36, 36)
                ToolStripReinforcedSlopeVideo.Size = New System.Drawing.Size(36, 36)
                ToolStripFreezingVideo.Size = New System.Drawing.Size(36, 36)
                ToolStripTunnelVideo.Size = New System.Drawing.Size(36, 36)
                ToolStripAbout.Size = New System.Drawing.Size(36, 36)
                ' Combo box widths drop to 200 and 120, from 350 and 240 in the large tier.
                ToolStripComboBox1.Size = New System.Drawing.Size(200, 39)
                ToolStripComboBox2.Size = New System.Drawing.Size(120, 39)
                ToolStripComboBox3.Size = New System.Drawing.Size(120, 39)
                ToolStripButton8.Size = New System.Drawing.Size(36, 36)
                ToolStripButton9.Size = New System.Drawing.Size(36, 36)
                ToolStripButton12.Size = New System.Drawing.Size(134, 36)
            End If
            ' Picture2 spans the form width less 20 pixels in both tiers, and its left edge is set
            ' to 5 further down.
            .Picture2.Width = iWidth - 20
            ' Only ToolStrip2 is placed under MenuStrip2. The other strips copy its Top, so all
            ' six share one row and overlap.
            .ToolStrip2.Top = MenuStrip2.Top + MenuStrip2.Height
            .ToolStrip3.Top = ToolStrip2.Top
            .ToolStrip4.Top = ToolStrip2.Top
            .ToolStrip5.Top = ToolStrip2.Top
            .ToolStrip6.Top = ToolStrip2.Top
            .ToolStrip7.Top = ToolStrip2.Top
            ' Of the six strips only ToolStrip4 is left visible, and it is also the only one left
            ' enabled. That keeps hidden strips from acting on input while they overlap it.
            .ToolStrip2.Visible = False
            .ToolStrip3.Visible = False
            .ToolStrip4.Visible = True
            .ToolStrip5.Visible = False
            .ToolStrip6.Visible = False
            .ToolStrip7.Visible = False
            .ToolStrip2.Enabled = False
            .ToolStrip3.Enabled = False
            .ToolStrip4.Enabled = True
            .ToolStrip5.Enabled = False
            .ToolStrip6.Enabled = False
            .ToolStrip7.Enabled = False
            ' ModelToolStripMenuItem alone gets ActiveCaption, and the other menu items set here
            ' get Control. This step pairs that highlight with ToolStrip4 being the strip shown.
            ' FEMToolStripMenuItem and AnalysisToolStripMenuItem keep whatever colour they already
            ' had.
            FileAndSettingToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
            MaterialToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
            ModelToolStripMenuItem.BackColor = System.Drawing.SystemColors.ActiveCaption
            GeneratorsToolStripMenuItem.BackColor = System.Drawing.SystemColors.Control
            HelpToolStripMenuItem1.BackColor = System.Drawing.SystemColors.Control
            ' Picture3 sits 5 pixels below the strip row. This uses ToolStrip2's Height even
            ' though that strip was just hidden, which works because all six strips were given the
            ' same size above.
            .Picture3.Top = ToolStrip2.Top + ToolStrip2.Height + 5
            ' Picture3 starts 10 pixels right of Picture4's right edge. Picture4.Left is not set
            ' anywhere in this method, so its existing value feeds every left edge that follows.
            .Picture3.Left = Picture4.Left + Picture4.Width + 10
            ' AnalysisPanel's width has to be known before Picture3's width, because Picture3
            ' takes the space left over. CInt rounds half to even, so 4.5 * 1 * 25 = 112.5 becomes
            ' 112.
            .AnalysisPanel.Width = CInt(Index * 4.5 * .Button1.Width)
            .AnalysisPanel.Top = .Picture3.Top
            ' Picture3 fills what is left of the form after its own left offset, AnalysisPanel and
            ' a 35-pixel allowance. With a form 1920 wide, Picture3.Left 40 and AnalysisPanel 720,
            ' this gives 1920 - 40 - 720 - 35 = 1125.
            .Picture3.Width = .Width - .Picture3.Left - .AnalysisPanel.Width - 35
            ' Picture3 has a fixed 25-pixel height, and that value is added back into
            ' AnalysisPanel's height below.
            .Picture3.Height = 25
            .PanelP.Left = .Picture3.Left
            ' PanelP starts 10 pixels under Picture3 and on the same left edge, so the two line up
            ' vertically.
            .PanelP.Top = .Picture3.Top + .Picture3.Height + 10
            ' iWidth switches from screen width to Picture3's width, which makes PanelP exactly as
            ' wide as Picture3.
            iWidth = .Picture3.Width
            ' iHeight becomes the height left for PanelP once its top, the Picture2 strip and a
            ' 60-pixel allowance are removed. For a 1040-high working area, PanelP.Top 120 and
            ' Picture2 at 30, that is 1040 - 120 - 30 - 60 = 830.
            iHeight = iHeight - .PanelP.Top - .Picture2.Height - 60
            .PanelP.Width = iWidth
            .PanelP.Height = iHeight
            ' A PanelColor of 0 gives a black background, and any other value gives white.
            If Module1.PanelColor = 0 Then
                .PanelP.BackColor = Color.Black
            Else
                .PanelP.BackColor = Color.White
            End If
            ' Picture4 matches PanelP's top and height, so it runs the full height of the panel
            ' beside it.
            .Picture4.Top = .PanelP.Top
            .Picture4.Height = .PanelP.Height
            .Picture2.Left = 5
            ' Picture2 goes 5 pixels under PanelP's bottom. That is why Picture2.Height had to be
            ' taken out of iHeight before PanelP was sized.
            .Picture2.Top = .PanelP.Top + .PanelP.Height + 5
            ' PanelP is as wide as Picture3, so AnalysisPanel lands at form width minus
            ' AnalysisPanel width minus 25. With the earlier numbers that is 1920 - 720 - 25 =
            ' 1175, and its right edge is always 25 pixels inside the form.
            .AnalysisPanel.Left = .PanelP.Left + .PanelP.Width + 10
            ' Adding Picture3's 25 pixels lets AnalysisPanel, which starts at Picture3's top,
            ' reach down past Picture3 beside PanelP. With iHeight 830 the panel is 855 high,
            ' ending 10 pixels above PanelP's bottom because of the 10-pixel gap above PanelP.
            iHeight = iHeight + .Picture3.Height
            .AnalysisPanel.Height = iHeight
            ' XS and YS record PanelP's top-left corner in form coordinates once PanelP has its
            ' final position, so they hold values only after this method has run.
            XS = .PanelP.Left
            YS = .PanelP.Top
        End With
        ' ComboBox1's x position is the sum of the menu items' current widths plus padding of 40
        ' after the Help item and 10 after the Analysis item. Six items 100 pixels wide each would
        ' put it at 600 + 50 = 650.
        Dim fwidth As Single = FileAndSettingToolStripMenuItem.Width
        fwidth += MaterialToolStripMenuItem.Width
        fwidth += ModelToolStripMenuItem.Width
        fwidth += GeneratorsToolStripMenuItem.Width
        fwidth += FEMToolStripMenuItem.Width
        fwidth += HelpToolStripMenuItem1.Width + 40
        fwidth += AnalysisToolStripMenuItem.Width + 10
        ' The sum is kept as a Single and rounded by CInt only here, and y 1 keeps the combo box
        ' at the top row beside the menu items.
        ComboBox1.Location = New Point(CInt(fwidth), 1)
    End Sub

End Class
