Imports Microsoft.VisualBasic.PowerPacks
Imports System.Drawing.Printing

Partial Public Class VSMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Runs as the form closes and, only when IDownload is False, shows a status message and
    ''' downloads the file named by UpdateFileName into the current user's Downloads folder before
    ''' the window goes away.
    ''' </summary>
    Private Sub VSMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Dim path As String

        ' A True IDownload skips the whole update step, so closing proceeds with no download.
        If IDownload Then

        Else

            Label5.Visible = True
            Label5.Enabled = True
            Label5.BackColor = Color.White
            Label5.Text = "Visual Slope is downloading a update..."
            Cursor = Cursors.WaitCursor
            ' The local target keeps only the file-name part of UpdateFileName, so any folder
            ' prefix in it is dropped; for example "Updates\setup.exe" becomes
            ' "C:\Users\<name>\Downloads\setup.exe".
            path = "C:\Users\" & GetUserName() & "\Downloads\" & System.IO.Path.GetFileName(UpdateFileName)

            ' An earlier copy is removed first so the new download replaces it; File.Delete does
            ' nothing when the file is absent, but it throws if the Downloads folder itself does
            ' not exist.
            System.IO.File.Delete(path)
            Dim movepath As String = "https://www.downloads.example//ftp/Updates/ICNR/" & UpdateFileName

            ' The cached entry for the remote address is cleared before downloading so that a
            ' stale cached copy is not handed back instead of the current file.
            KeyModule.DeleteUrlCacheEntry(movepath)
            KeyModule.DownloadFile(movepath, path)

            ' Key_Reader runs after the download, and only while KeyYesNo is still False.
            If KeyYesNo = False Then
                KeyModule.Key_Reader()
            End If

        End If

    End Sub


    ''' <summary>
    ''' Builds the working state in a fixed order: file paths, then the license data set, then
    ''' drawing setup, then the opening dialog or the file from the command line, then the toolbar
    ''' button tables and their handlers, and last the passcode prompt.
    ''' </summary>
    Private Sub VSMaiwn_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        TempName = "NewFile.szz"
        FileName = "VS5PF.dll"
        ' VSPath is checked before it is joined to the file names below, since SysFileName and
        ' TempFilename are built directly from it.
        CheckPath(VSPath)
        SysFileName = VSPath & FileName
        TempFilename = VSPath & TempName
        ' Both data connections must be opened here, because dsLicense is read immediately
        ' afterwards.
        DataConnection()
        DataConnection2()


        ' LicenseData has to be filled before Key0 runs.
        LicenseData(0) = dsLicense.Tables(dbName).Rows(2).Item(4)
        LicenseData(1) = dsLicense.Tables(dbName).Rows(2).Item(5)
        Key0()
        Dim PicHeight, PicWidth As Integer

        ' The picture width and height come from column 4 of rows 0 and 1, and they are passed to
        ' PicturesDimensions once PanelColor is also set.
        PicWidth = dsLicense.Tables(dbName).Rows(0).Item(4)
        PicHeight = dsLicense.Tables(dbName).Rows(1).Item(4)
        iVersion = dsLicense.Tables(dbName).Rows(1).Item(2)

        PanelColor = dsLicense.Tables(dbName).Rows(0).Item(5)
        PicturesDimensions(PicWidth, PicHeight)

        AddNewGeoLines_Shapes()
        Initialization()
        RandomInitial()
        FillRecentFiles()
        ScaleFinder()
        Cursor.Current = System.Windows.Forms.Cursors.Arrow
        ' These defaults are set after the setup calls above, so they override anything those
        ' calls left in place.
        FileType = 1
        Orth = False
        Button16.BackColor = Color.LightGray


        ' When row 0, column 2 equals 0, the disclaimer is shown and neither a command-line file
        ' nor the file selection dialog is opened.
        If dsLicense.Tables(dbName).Rows(0).Item(2) = 0 Then
            Disclaimer.ShowDialog()

        Else

            ' Argument 0 is the program path, so a length above 1 means a file path was passed,
            ' for example by opening a document with this program.
            Dim ks() As String = System.Environment.GetCommandLineArgs()

            If ks.Length > 1 Then
                FileName = System.Environment.GetCommandLineArgs()(1)
                FileType = 1
                ' OpenFilePro2 is tried first; if it raises Flag2, the flag is cleared and
                ' OpenFilePro1 is used instead.
                OpenFilePro2()
                If Flag2 Then
                    Flag2 = False
                    OpenFilePro1()
                End If
            Else
                FILE_SELECTION.ShowDialog()

            End If


        End If


        ' The indices map toolbar buttons by position; 10 and 31 to 34 are not assigned in this
        ' method.
        ToolButtons(0) = ToolStripNew
        ToolButtons(1) = ToolStripOpen
        ToolButtons(2) = ToolStripSave
        ToolButtons(3) = ToolStripSaveAs

        ToolButtons(4) = ToolStripPrint
        ToolButtons(5) = ToolStripSetting
        ToolButtons(6) = ToolStripScale
        ToolButtons(7) = ToolStripDXFIn
        ToolButtons(8) = ToolStripDFXOut

        ToolButtons(9) = ToolStripReport
        ToolButtons(11) = ToolStripMaterial
        ToolButtons(12) = ToolStripSelect
        ToolButtons(13) = ToolStripZoomIn
        ToolButtons(14) = ToolStripZoomOut

        ToolButtons(15) = ToolStripMove
        ToolButtons(16) = ToolStripUndo
        ToolButtons(17) = ToolStripFlip
        ToolButtons(18) = ToolStripGroupDelete
        ToolButtons(19) = ToolStripLine

        ToolButtons(20) = ToolStripWater
        ToolButtons(21) = ToolStripSurcharge
        ToolButtons(22) = ToolStripConcentratedLoad
        ToolButtons(23) = ToolStripGeogrid
        ToolButtons(24) = ToolStripUnbondedNail

        ToolButtons(25) = ToolStripBondedNail
        ToolButtons(26) = ToolStripMSE
        ToolButtons(27) = ToolStripPileBeam
        ToolButtons(28) = ToolStripLimit
        ToolButtons(29) = ToolStripBoundary
        ToolButtons(30) = ToolStripRainfall

        ToolButtons(35) = ToolStripGridGenerator
        ToolButtons(36) = ToolStripNailGenerator
        ToolButtons(37) = ToolStripMSEGenerator
        ToolButtons(38) = ToolStripStagedExcavation
        ToolButtons(39) = ToolStripFreezingConstructionSetup

        ToolButtons(40) = ToolStripTunnelGenerator
        ' Slot 0 keeps the normal button colour, and slot 1 holds light blue.
        ButtonColor(0) = ToolStripNew.BackColor
        ButtonColor(1) = Color.LightBlue

        '############ assign soil material buttons #############
        SoilMaterial(0) = ToolStripSoil1
        SoilMaterial(1) = ToolStripsoil2
        SoilMaterial(2) = ToolStripSoil3
        SoilMaterial(3) = ToolStripSoil4
        SoilMaterial(4) = ToolStripSoil5
        SoilMaterial(5) = ToolStripSoil6
        SoilMaterial(6) = ToolStripSoil7
        SoilMaterial(7) = ToolStripSoil8
        SoilMaterial(8) = ToolStripSoil9
        SoilMaterial(9) = ToolStripSoil10
        SoilMaterial(10) = ToolStripSoil11
        SoilMaterial(11) = ToolStripSoil12
        SoilMaterial(12) = ToolStripSoil13
        SoilMaterial(13) = ToolStripSoil14
        SoilMaterial(14) = ToolStripSoil15
        SoilMaterial(15) = ToolStripSoil16

        ' The loop bounds must match the 16 soil buttons assigned above, and each index also reads
        ' SoilColor at the same position.
        For i = 0 To 15
            ' The Tag stores the index, which lets the shared SoilAssign and SoilEdit handlers
            ' tell which soil button raised the event.
            SoilMaterial(i).Tag = i
            SoilMaterial(i).BackColor = SoilColor(i)
            SoilMaterial(i).Visible = False
            AddHandler SoilMaterial(i).Click, AddressOf SoilAssign
            ' A ToolStripItem raises DoubleClick only when DoubleClickEnabled is True, so without
            ' this SoilEdit would never run.
            SoilMaterial(i).DoubleClickEnabled = True
            AddHandler SoilMaterial(i).DoubleClick, AddressOf SoilEdit

        Next
        '############ assign grid reinforcement material buttons #############
        GridMaterial(0) = ToolStripGrid1
        GridMaterial(1) = ToolStripGrid2
        GridMaterial(2) = ToolStripGrid3
        GridMaterial(3) = ToolStripGrid4
        GridMaterial(4) = ToolStripGrid5
        GridMaterial(5) = ToolStripGrid6
        GridMaterial(6) = ToolStripGrid7
        GridMaterial(7) = ToolStripGrid8

        ' The grid, nail, wall and shoring loops follow the soil pattern, with bounds of 8, 8, 3
        ' and 7 buttons and their own colour arrays and handlers.
        For i = 0 To 7
            GridMaterial(i).Tag = i
            GridMaterial(i).BackColor = GridColor(i)
            GridMaterial(i).Visible = False
            AddHandler GridMaterial(i).Click, AddressOf GridAssign
            GridMaterial(i).DoubleClickEnabled = True
            AddHandler GridMaterial(i).DoubleClick, AddressOf GridEdit
        Next

        '############ assign nail material buttons #############
        NailMaterial(0) = ToolStripNail1
        NailMaterial(1) = ToolStripNail2
        NailMaterial(2) = ToolStripNail3
        NailMaterial(3) = ToolStripNail4
        NailMaterial(4) = ToolStripNail5
        NailMaterial(5) = ToolStripNail6
        NailMaterial(6) = ToolStripNail7
        NailMaterial(7) = ToolStripNail8
        For i = 0 To 7
            NailMaterial(i).Tag = i
            NailMaterial(i).BackColor = NailColor(i)
            NailMaterial(i).Visible = False
            AddHandler NailMaterial(i).Click, AddressOf NailAssign
            NailMaterial(i).DoubleClickEnabled = True
            AddHandler NailMaterial(i).DoubleClick, AddressOf NailEdit
        Next
        '############ assign wall material buttons #############
        WallMaterial(0) = ToolStripMSE1
        WallMaterial(1) = ToolStripMSE2
        WallMaterial(2) = ToolStripMSE3

        For i = 0 To 2
            WallMaterial(i).Tag = i
            WallMaterial(i).BackColor = WallColor(i)
            WallMaterial(i).Visible = False
            AddHandler WallMaterial(i).Click, AddressOf WallAssign
            WallMaterial(i).DoubleClickEnabled = True
            AddHandler WallMaterial(i).DoubleClick, AddressOf WallEdit
        Next

        '############ assign Shoring material buttons #############
        ShoringMaterial(0) = ToolStripShoring1
        ShoringMaterial(1) = ToolStripShoring2
        ShoringMaterial(2) = ToolStripShoring3
        ShoringMaterial(3) = ToolStripShoring4
        ShoringMaterial(4) = ToolStripShoring5
        ShoringMaterial(5) = ToolStripShoring6
        ShoringMaterial(6) = ToolStripShoring7

        For i = 0 To 6
            ShoringMaterial(i).Tag = i
            ShoringMaterial(i).BackColor = ShoreColor(i)
            ShoringMaterial(i).Visible = False
            AddHandler ShoringMaterial(i).Click, AddressOf ShoringAssign
            ShoringMaterial(i).DoubleClickEnabled = True
            AddHandler ShoringMaterial(i).DoubleClick, AddressOf ShoringEdit
        Next
        ToolStripComboBox3.SelectedIndex = 0

        LineType = 0

        ' Label5 is also the status label used while closing, so here it is reset to the panel
        ' colour and hidden until then.
        Label5.BackColor = PanelP.BackColor
        Label5.Visible = False
        Label5.Enabled = False

        Material_Label()
        Button_Assign1()
        Button_Assign2()

        ' With Keynumber at 0, a passcode prompt is laid out over the top-left corner of PanelP:
        ' Label42, then Label43 under it, then TextBox1 and Button70 side by side, with Button21
        ' to their right.
        If Keynumber = 0 Then
            Label42.Top = PanelP.Top
            Label42.Left = PanelP.Left
            Label43.Top = Label42.Top + Label42.Height
            Label43.Left = Label42.Left
            Label42.Visible = True
            Label43.Visible = True
            Label43.Text = "Please type in the passcode and click the Enter key"
            ' Each control is placed from the edges of the previous one; for example, if
            ' Label42.Left is 10 and TextBox1.Width is 100, Button70.Left becomes 110.
            Button70.Top = Label43.Top + Label43.Height
            TextBox1.Top = Button70.Top
            TextBox1.Left = Label42.Left
            Button70.Left = Label42.Left + TextBox1.Width
            Button21.Top = Button70.Top
            Button21.Left = Button70.Left + Button70.Width
            Button70.Enabled = True
            Button70.Visible = True
            Button21.Enabled = True
            Button21.Visible = True
            TextBox1.Enabled = True
            TextBox1.Visible = True
        End If
        ' Update_Reader is the final step of loading and runs whether or not the passcode prompt
        ' was shown.
        Update_Reader()

    End Sub

End Class
