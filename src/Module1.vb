' Holds the program's shared state as module-level fields, along with routines that load a drawing
' file, fill datasets from two Access databases, list recent files and convert between drawing and
' panel coordinates. Opening a file copies it to a working temp file, resets state and reads it
' according to its type. It then records the range as read, fits the range and ruler scale to the
' panel with ScaleFinder, and redraws. ScaleFinder must run before the four coordinate functions,
' because they scale by the Division/DivisionTwip ratio it sets, by X0/Y0 and by the panel height.
' DataConnection must fill dsFileName before FillRecentFiles reads it.
Imports System.IO
Imports Microsoft.VisualBasic.PowerPacks
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb

Partial Module Module1
    Public JobID(1) As String, Units(9) As String, ProgramName As String
    ''' <summary>
    ''' Division is the ruler step in drawing units and DivisionTwip is its length in panel pixels,
    ''' both set by ScaleFinder. Their ratio is the drawing units per pixel used by PPX, PPY,
    ''' ScreenX and ScreenY, so both must be nonzero before those run.
    ''' </summary>
    Public SelectedLineType As Integer, BW_Color As Integer, Division As Integer, DivisionTwip As Integer, CodeName As String
    Public Version As Integer, Boxnum As Integer, NScale As Integer
    Public X0 As Integer = 0, X1 As Integer = 200 'Range of X axis
    Public Y0 As Integer = 0, Y1 As Integer = 100 'Range of Y axis
    Public ZoomX As Single, ZoomY As Single, ZoomXX As Single, ZoomYY As Single, Rd As Single, Nlabel As Integer, NLanguage As Integer, NStabl As Integer
    ''' <summary>
    ''' VSPath is joined directly to "VSPF.accdb" in DataConnection2, so it needs a trailing
    ''' backslash like the one CheckPath adds. SysFileName is the full database path that
    ''' DataConnection opens.
    ''' </summary>
    Public VSPath As String, DecimalNumber As String, TrialOn As Boolean, PDFStatus1 As Integer, PDFStatus2 As Integer
    Public SysFileName As String, ImageFileName As String, NRent As Integer, FileType As Integer, PanelColor As Integer, NowSelected As Integer
    Public StartDraw As Integer, NWater As Integer, NCurve As Integer, BottomTile As String, BottomSubTitle As String
    Public LineStatus As Integer, LineType As Integer, Xn As Integer, Yn As Integer, NFailedPoint As Integer, NL1 As Integer
    Public NTL1 As Integer, NL2 As Integer, NL3 As Integer, NL4 As Integer, NL5 As Integer, NL6 As Integer, NL7 As Integer
    Public NRight As Integer, NLeft As Integer, Nlineinfo As Integer
    ''' <summary>
    ''' OpenFilePro2 deletes TempFilename and recreates it as a copy of FileName each time it runs,
    ''' and replaces it with a desktop path if that copy fails.
    ''' </summary>
    Public PathName As String, FileName As String, TempFilename As String
    Public PrWT As Single, PrHT As Single, PrX0 As Single, PrY0 As Single
    Public U1 As Single, W1 As Single, U2 As Single, W2 As Single
    Public PX0 As Integer, PX1 As Integer, PY0 As Integer, PY1 As Integer
    Public PratioX As Single, PratioY As Single
    Public Import_S As Integer, ErInfo As Integer, Nsurface As Integer
    Public Surface(,,) As Single, MinFS As Single, MaxFS As Single, MinFS1 As Single, MaxFS1 As Single
    Public NFSs() As Single, SurfPoint() As Integer
    Public MLayer As Integer, Mlayers As Integer 'For STABL Purpose #Selected Layer on the Display
    Public CurveMode As Integer, FlowLineYesNo As Integer
    Public MaxReinf As Single, MinReinf As Single, Tol As Single
    Public WNG(1) As Single 'Water Unit Weight
    ''' <summary>
    ''' After a file is read, Control(11) becomes LineNumber and Control2(21) gives the number of
    ''' stage entries listed in ToolStripComboBox5.
    ''' </summary>
    Public Control(30) As Integer, Control2(30) As Integer
    Public LabelInfo(100, 3) As Single, LineInfo(300, 6) As Single, Templineinfo(300, 6) As Single
    Public LoadInfo(9, 3) As Object, TieInfo(19, 2) As Object, LinePoly(300, 1) As Integer
    Public WallLine(9, 50) As Object, Remarks(30) As String, RemarkInfo(30, 3) As Single
    Public ConnectName(3) As String, ConnectProp(3, 5) As Single
    Public WFs(1, 8) As Single, UControl(4, 30) As Integer, UControl2(4, 30) As Integer, ULineInfo(4, 300, 6) As Object, ULoadInfo(4, 9, 3) As Object
    Public MaterialinUse(20) As Integer, DischargeLine As LineShape, MaterialTable(4) As Integer
    Public ULabelInfo(4, 100, 3) As Object, UTieInfo(4, 19, 2) As Object, UFreezInfo(4, 200, 4) As Object
    Public SoilName(14) As String, Csoil(15) As Single, SoilProp(14, 19) As Single, PolyCB(30, 1) As Single, PolyXY(30, 1) As Single
    Public GridName(9) As String, GridProp(9, 19) As Single, NailName(9) As String, NailProp(9, 19) As Single
    Public NailInfo(30, 8) As Object, CNail(5) As Single, ColorCode(14) As System.Drawing.Color
    Public WallName(3) As String, WallProp(3, 19) As Single, Circular(4) As Single, TempCircular(4) As Single, CWall(6) As Single
    Public ShoringName(5) As String, ShoringProp(5, 19) As Single
    Public BlockInfo(30, 4) As Single, BoundLine(30) As Integer
    Public Fsurface(300, 1) As Single, Fsurface1(300, 1) As Single, SeismicInfo(2) As Single
    Public PartialF(25) As Single, Residual(1) As Single, SURFC(99, 1, 9) As Single, PartialF1(25) As Single
    Public FSs(12) As Single, SUMBS(12) As Single, PILFOR(12, 2) As Single, NTenPoint(12) As Integer
    Public Nx As Long, Ny As Long, Nx2 As Long, Ny2 As Long
    ''' <summary>
    ''' Row 0 of ScaleXY gets the range read from the file, before ScaleFinder widens it, and NScale
    ''' is reset to 0 at the same time.
    ''' </summary>
    Public ScaleXY(10, 3) As Object, NeverSaved As Boolean = True, Saved As Boolean = False
    Public NModule(6) As Integer, NWaterPoints(9) As Integer, ErMSG(5) As String
    Public LayerENF(200, 1) As Single, LayerSurf(21, 1, 200) As Single, Addition(200) As Single, AdditionName(100) As String
    Public GridForce(300, 30, 2) As Single, NailForce(300, 40, 2) As Single, GridRein(9, 300, 3) As Single, NailRein(9, 300, 3) As Single
    Public XPoint(150) As Single, YPoint(150) As Single, CompareXPoint(100) As Single, CompareYPoint(100) As Single
    Public daFileName As OleDb.OleDbDataAdapter, daAnalysis2 As OleDb.OleDbDataAdapter, daAnalysis3 As OleDb.OleDbDataAdapter, daWRConnection As OleDb.OleDbDataAdapter, daLRFD As OleDb.OleDbDataAdapter
    Public dsFileName As New DataSet, dsAnalysis2 As New DataSet, dsAnalysis3 As New DataSet, dsWRConnection As New DataSet, dsLRFD As New DataSet
    ''' <summary>
    ''' dbName and dbName2 are the DataTable names that Fill gives inside each DataSet: dbName for
    ''' tables from SysFileName, dbName2 for tables from VSPF.accdb.
    ''' </summary>
    Public conAccess As New OleDb.OleDbConnection, conAccess2 As New OleDb.OleDbConnection, dbName As String = "VS5PF", dbName2 As String = "VSPF"
    Public daGeogridInfo As OleDb.OleDbDataAdapter, daNailInfo As OleDb.OleDbDataAdapter, daSoilInfo As OleDb.OleDbDataAdapter, daWallInfo As OleDb.OleDbDataAdapter
    Public dsGeogridInfo As New DataSet, dsNailInfo As New DataSet, dsSoilInfo As New DataSet, dsWallInfo As New DataSet
    Public daGeogridBank As OleDb.OleDbDataAdapter, daNailBank As OleDb.OleDbDataAdapter, daShoreInfo As OleDb.OleDbDataAdapter, daShoreBank As OleDb.OleDbDataAdapter
    Public dsGeogridBank As New DataSet, dsNailBank As New DataSet, dsShoreInfo As New DataSet, dsShoreBank As New DataSet
    Public daReinforcement As OleDb.OleDbDataAdapter, daSoilbank As OleDb.OleDbDataAdapter, daShoreInfo2 As OleDb.OleDbDataAdapter, daTemp As OleDb.OleDbDataAdapter
    Public dsReinforcement As New DataSet, dsSoilbank As New DataSet, dsShoreInfo2 As New DataSet, dsTemp As New DataSet
    Public daWallInfo2 As OleDb.OleDbDataAdapter, daWallBank As OleDb.OleDbDataAdapter, daProjectInfo As OleDb.OleDbDataAdapter, daLicense As OleDb.OleDbDataAdapter
    Public dsWallInfo2 As New DataSet, dsWallBank As New DataSet, dsProjectInfo As New DataSet, dsLicense As New DataSet
    Private NStoreFileName As Integer = 0
    Public FXmax As Single, FXmin As Single, FYmax As Single, FYmin As Single, dX_dY As Single
    Public dX_dY2 As Single, NDivider As Integer, ProgreValue As Integer
    ''' <summary>
    ''' Flag2 is cleared at the start of OpenFilePro2 and set True only when the input file is
    ''' missing, so callers can tell the load was abandoned.
    ''' </summary>
    Public Flag2 As Boolean, NButton As Integer, Jselected As Integer, Kselected As Integer
    Public Text_To_Draw As String, chosen_font As Font
    Public solid_brush As System.Drawing.SolidBrush, string_format As System.Drawing.StringFormat
    Public PaintIndex As Boolean, ImageTraceOn As Boolean = False
    Public GeoLine(300) As LineShape, LoadTop(10) As LineShape, LoadLeft(10) As LineShape, LoadRight(10) As LineShape
    Public ForceLine(9) As LineShape, ForceLeft(9) As LineShape, ForceRight(9) As LineShape
    Public EndShape1(300) As OvalShape, EndShape2(300) As OvalShape, BoxTop(10) As LineShape, BoxLeft(10) As LineShape
    Public BoxRight(10) As LineShape, BoxBottom(10) As LineShape, ShapeX(4) As OvalShape, LineEnd(1) As OvalShape
    Public WallUnit(300) As RectangleShape, FailureLine(100) As LineShape, Dischargeend(1) As RectangleShape
    Public SnapOnBox As RectangleShape, ZoomBottom As LineShape, ZoomTop As LineShape, ZoomLeft As LineShape, ZoomRight As LineShape, HHairL As LineShape, VHairL As LineShape
    Public FreezingPoint(200) As OvalShape
    Public NumberofMaterial As Integer, ActiveOn As Integer, NewSelection As Boolean
    Public SelectedLines(,) As Object, LineNumber As Integer, LoadNumber As Integer, TieNumber As Integer
    Public X00 As Integer, X11 As Integer, Y00 As Integer, Y11 As Integer, NSelected As Integer, NConnect As Integer
    Public LabelSelected As Boolean, JointSelected As Boolean, NUndoAv As Integer, NUndo As Integer
    Public PenColor As Drawing.Color, PenThick As Integer, Pen_One As Drawing.Pen, XS As Single, YS As Single, NGeoGrid As Integer, AVGLength As Single
    Public PanelpX As Single, PanelpY As Single, X_1 As Single, X_2 As Single, Y_1 As Single, Y_2 As Single, GridLength As Integer
    Public SoilCurrent As Integer, PolygonPoints0 As Integer, PolygonPoints1 As Integer, BoxWidth As Single, Npoint As Integer, AutoConnect As Boolean
    Public PolygonGroup(,) As Integer, PolyCurrent() As Integer, SoilColor(15) As Drawing.Color, GridColor(10) As Drawing.Color, NailColor(10) As Drawing.Color, WallColor(5) As Drawing.Color, ShoreColor(10) As Drawing.Color
    Public SoilMaterial(15) As ToolStripButton, GridMaterial(9) As ToolStripButton, NailMaterial(9) As ToolStripButton, WallMaterial(9) As ToolStripButton, ShoringMaterial(9) As ToolStripButton
    Public SoilUnitTable(6, 4) As String, PrintSoilLabel As Boolean = False, CString(30) As String

    ''' <summary>
    ''' Loads FileName in several steps: it makes a working copy, resets state with Initialization
    ''' and reads by FileType, then rebuilds the scale, rulers, stage list and shapes. The order
    ''' matters, because the reader sets X0..Y1 and the Control values that ScaleFinder, LineNumber
    ''' and the stage list read afterwards.
    ''' </summary>
    Sub OpenFilePro2()
        Flag2 = False
        Try
            ' Any failure to delete the old temp file, such as the file not existing, is ignored.
            System.IO.File.Delete(TempFilename)
        Catch
        End Try
        If System.IO.File.Exists(FileName) = False Then
            MsgBox("Input file cannot be found", vbOKOnly, "Open File")
            Flag2 = True
            Exit Sub
        Else
            Try
                ' File.Copy does not overwrite, so a leftover or locked temp file sends control to
                ' the fallback. The fallback copy has no handler, so a failure there leaves the
                ' method with an exception.
                System.IO.File.Copy(FileName, TempFilename)
            Catch
                Dim deskTopPath As String = My.Computer.FileSystem.SpecialDirectories.Desktop
                TempFilename = deskTopPath + "\NewFile.szz"
                System.IO.File.Copy(FileName, TempFilename)
            End Try
            Initialization()

            VSMain.Text = ProgramName & "-" & Str(iVersion) & "-" & FileName
            ' Types 2 and 3 go to the STABL and DXF readers. Type 1 also recolors and clears
            ' NeverSaved, while any other value is read as type 1 without those two steps.
            Select Case FileType
                Case 1
                    FileReadPro()
                    Change_Color2()
                    NeverSaved = False
                Case 2
                    STABLFileReadPro()
                Case 3
                    DXFFileReadPro()
                Case Else
                    FileReadPro()
            End Select
            Saved = False
            ' Stores the range as read, before ScaleFinder stretches X1 or Y1 to the panel's
            ' shape, as entry 0 with NScale reset to 0.
            ScaleXY(0, 0) = X0
            ScaleXY(0, 1) = X1
            ScaleXY(0, 2) = Y0
            ScaleXY(0, 3) = Y1
            NScale = 0
            VSMain.PanelP.Visible = True
            VSMain.PanelP.Enabled = True
            ScaleFinder()
            VSMain.RulerDraw()
            LineNumber = Control(11)
            VSMain.Timer2.Enabled = True
            VSMain.ToolStripComboBox5.Items.Clear()
            ' Str puts a leading space before a positive number, so Control2(21) = 3 lists "Stage
            ' 1" through "Stage  3". A count of zero or less lists nothing.
            For i = 0 To Control2(21) - 1
                VSMain.ToolStripComboBox5.Items.Add("Stage " + Str(i + 1))
            Next

            Redrawing()
            ReLabel() 'Must put in Redrawing
            ReRemarks() 'Must put in Redrawing
            WallDraw()
            FreezeDraw()
            LineType = 0
            VSMain.PanelP.Cursor = System.Windows.Forms.Cursors.Arrow
        End If
    End Sub
    ''' <summary>
    ''' Ignores the incoming value and returns the application folder, always ending in a backslash
    ''' so a file name can be appended directly.
    ''' </summary>
    Sub CheckPath(ByRef MyPath As String)
        MyPath = My.Application.Info.DirectoryPath
        If Right(MyPath, 1) <> "\" Then
            MyPath = MyPath & "\"
        End If
    End Sub

    ''' <summary>
    ''' Opens the database named by SysFileName with the ACE OLE DB provider and fills one DataSet
    ''' per table, each under the table name dbName, through adapters held in module fields.
    ''' </summary>
    Public Sub DataConnection()
        ' With Resume Next, any failing step, such as a missing table or a failed open, is skipped
        ' and the rest still runs. A dataset can therefore end up with no dbName table while no
        ' error is reported.
        On Error GoTo ErrHandler
        Dim strProviderJet As String = "Provider=Microsoft.ACE.OLEDB.12.0;"
        Dim strSettingsName As String = "Data Source = " + SysFileName
        conAccess.ConnectionString = strProviderJet & strSettingsName
        conAccess.Open()
        Dim selectStringFileName As String = "SELECT * FROM FileName"
        daFileName = New OleDb.OleDbDataAdapter(selectStringFileName, conAccess)
        daFileName.Fill(dsFileName, dbName)
        selectStringFileName = "SELECT * FROM Analysis2"
        daAnalysis2 = New OleDb.OleDbDataAdapter(selectStringFileName, conAccess)
        daAnalysis2.Fill(dsAnalysis2, dbName)
        selectStringFileName = "SELECT * FROM Analysis3"
        daAnalysis3 = New OleDb.OleDbDataAdapter(selectStringFileName, conAccess)
        daAnalysis3.Fill(dsAnalysis3, dbName)
        selectStringFileName = "SELECT * FROM WRConnection"
        daWRConnection = New OleDb.OleDbDataAdapter(selectStringFileName, conAccess)
        daWRConnection.Fill(dsWRConnection, dbName)
        selectStringFileName = "SELECT * FROM GeogridBank"
        daGeogridBank = New OleDb.OleDbDataAdapter(selectStringFileName, conAccess)
        daGeogridBank.Fill(dsGeogridBank, dbName)
        selectStringFileName = "SELECT * FROM License"
        daLicense = New OleDb.OleDbDataAdapter(selectStringFileName, conAccess)
        daLicense.Fill(dsLicense, dbName)
        selectStringFileName = "SELECT * FROM LRFD"
        daLRFD = New OleDb.OleDbDataAdapter(selectStringFileName, conAccess)
        daLRFD.Fill(dsLRFD, dbName)
        selectStringFileName = "SELECT * FROM NailBank"
        daNailBank = New OleDb.OleDbDataAdapter(selectStringFileName, conAccess)
        daNailBank.Fill(dsNailBank, dbName)
        selectStringFileName = "SELECT * FROM Reinforcement"
        daReinforcement = New OleDb.OleDbDataAdapter(selectStringFileName, conAccess)
        daReinforcement.Fill(dsReinforcement, dbName)
        selectStringFileName = "SELECT * FROM Soilbank"
        daSoilbank = New OleDb.OleDbDataAdapter(selectStringFileName, conAccess)
        daSoilbank.Fill(dsSoilbank, dbName)
        selectStringFileName = "SELECT * FROM ShoreBank"
        daShoreBank = New OleDb.OleDbDataAdapter(selectStringFileName, conAccess)
        daShoreBank.Fill(dsShoreBank, dbName)
        selectStringFileName = "SELECT * FROM ShoreInfo"
        ' ShoreInfo and WallInfo from this database go into the adapters and datasets ending in 2.
        ' DataConnection2 uses the unsuffixed ones for its own tables of the same names.
        daShoreInfo2 = New OleDb.OleDbDataAdapter(selectStringFileName, conAccess)
        daShoreInfo2.Fill(dsShoreInfo2, dbName)
        selectStringFileName = "SELECT * FROM Temp"
        ' daTemp is shared with DataConnection2, so it points at whichever routine ran last.
        ' dsTemp keeps both tables apart, under dbName and dbName2.
        daTemp = New OleDb.OleDbDataAdapter(selectStringFileName, conAccess)
        daTemp.Fill(dsTemp, dbName)
        selectStringFileName = "SELECT * FROM WallInfo"
        daWallInfo2 = New OleDb.OleDbDataAdapter(selectStringFileName, conAccess)
        daWallInfo2.Fill(dsWallInfo2, dbName)
        selectStringFileName = "SELECT * FROM WallBank"
        daWallBank = New OleDb.OleDbDataAdapter(selectStringFileName, conAccess)
        daWallBank.Fill(dsWallBank, dbName)

        conAccess.Close()

        Exit Sub
ErrHandler:
        Resume Next
    End Sub
    ''' <summary>
    ''' Follows the same pattern as DataConnection for the VSPF.accdb database in VSPath, with
    ''' errors likewise skipped and tables named dbName2.
    ''' </summary>
    Public Sub DataConnection2()
        On Error GoTo ErrHandler
        Dim strProviderJet As String = "Provider=Microsoft.ACE.OLEDB.12.0;"
        Dim strSettingsName As String = "Data Source = " + VSPath + "VSPF.accdb"
        conAccess2.ConnectionString = strProviderJet & strSettingsName
        conAccess2.Open()
        Dim selectStringFileName As String = "SELECT * FROM GeogridInfo"
        daGeogridInfo = New OleDb.OleDbDataAdapter(selectStringFileName, conAccess2)
        daGeogridInfo.Fill(dsGeogridInfo, dbName2)
        selectStringFileName = "SELECT * FROM NailInfo"
        daNailInfo = New OleDb.OleDbDataAdapter(selectStringFileName, conAccess2)
        daNailInfo.Fill(dsNailInfo, dbName2)
        selectStringFileName = "SELECT * FROM SoilInfo"
        daSoilInfo = New OleDb.OleDbDataAdapter(selectStringFileName, conAccess2)
        daSoilInfo.Fill(dsSoilInfo, dbName2)
        selectStringFileName = "SELECT * FROM ShoreInfo"
        daShoreInfo = New OleDb.OleDbDataAdapter(selectStringFileName, conAccess2)
        daShoreInfo.Fill(dsShoreInfo, dbName2)
        selectStringFileName = "SELECT * FROM Temp"
        daTemp = New OleDb.OleDbDataAdapter(selectStringFileName, conAccess2)
        daTemp.Fill(dsTemp, dbName2)
        selectStringFileName = "SELECT * FROM WallInfo"
        daWallInfo = New OleDb.OleDbDataAdapter(selectStringFileName, conAccess2)
        daWallInfo.Fill(dsWallInfo, dbName2)
        selectStringFileName = "SELECT * FROM ProjectInfo"
        daProjectInfo = New OleDb.OleDbDataAdapter(selectStringFileName, conAccess2)
        daProjectInfo.Fill(dsProjectInfo, dbName2)
        conAccess2.Close()
        Exit Sub
ErrHandler:
        Resume Next
    End Sub


    ''' <summary>
    ''' Lists column 1 of the first rows of dsFileName's dbName table in ComboBox1, at most nine of
    ''' them. DataConnection must have filled that table first.
    ''' </summary>
    Public Sub FillRecentFiles()
        Dim NGetRecentFiles As Integer
        VSMain.ComboBox1.Items.Clear()
        NGetRecentFiles = dsFileName.Tables(dbName).Rows.Count
        If NGetRecentFiles = 0 Then
        ElseIf NGetRecentFiles = 1 Then
            VSMain.ComboBox1.Items.Add(dsFileName.Tables(dbName).Rows(0).Item(1))
        ElseIf NGetRecentFiles = 2 Then
            VSMain.ComboBox1.Items.Add(dsFileName.Tables(dbName).Rows(0).Item(1))
            VSMain.ComboBox1.Items.Add(dsFileName.Tables(dbName).Rows(1).Item(1))
        ElseIf NGetRecentFiles >= 3 Then
            ' With 12 rows, the loop runs k = 0 to 8 and adds nine entries. The one- and two-row
            ' branches above add the same rows this loop would.
            For k As Integer = 0 To Math.Min(NGetRecentFiles, 9) - 1
                VSMain.ComboBox1.Items.Add(dsFileName.Tables(dbName).Rows(k).Item(1))
            Next
        End If
    End Sub


    ''' <summary>
    ''' Draws one line straight onto the PictureBox surface in pixel coordinates. The parameters
    ''' shadow the module fields of the same names, which are neither read nor changed. Output from
    ''' CreateGraphics is not kept, so the next repaint of the box erases the line.
    ''' </summary>
    Sub DrawLinePro(ByRef PanelXY As PictureBox, PenColor As Drawing.Color, PenThick As Single, X_1 As Single, X_2 As Single, Y_1 As Single, Y_2 As Single)
        Dim G As Drawing.Graphics = PanelXY.CreateGraphics
        Dim PenOne As New Pen(PenColor, PenThick)
        G.DrawLine(PenOne, X_1, Y_1, X_2, Y_2)
        PenOne.Dispose()
        G.Dispose()
    End Sub

    ''' <summary>
    ''' Fits the drawing range to the panel's shape, then picks a ruler step (Division, in drawing
    ''' units) and its length on screen (DivisionTwip, in pixels). Any run-time error, such as a
    ''' zero panel height or an overflow, jumps to the label at the end, so Division and
    ''' DivisionTwip keep their earlier values; a zero range in both axes fails only at
    ''' DivisionTwip, after Division is set to 1.
    ''' </summary>
    Sub ScaleFinder()
        'Find the value for Division
        On Error GoTo ErrHandler
        Dim NyPanelP As Integer, IRange As Integer, LargerPart As Single
        Dim LargerX As Single, RangeX As Integer, RangeY As Integer
        ' Panel width over height, computed as a floating result even though both sizes are
        ' integers.
        LargerX = VSMain.PanelP.Width / VSMain.PanelP.Height
        ' LargerPart holds the drawing's width-to-height ratio, unrounded, so it can be
        ' compared with the panel's ratio.
        LargerPart = (X1 - X0) / (Y1 - Y0)
        ' If the drawing is relatively wider than the panel, Y1 is raised; otherwise X1 is raised,
        ' so the range takes the panel's shape while X0 and Y0 stay fixed. For a 600x400 panel
        ' with 0..200 by 0..100: 2 > 1.5, so NyPanelP = 200/1.5 - 100 = 33.3, rounded to 33, and
        ' Y1 becomes 133.
        If LargerPart > LargerX Then
            NyPanelP = (X1 - X0) / LargerX - (Y1 - Y0)
            Y1 = Y1 + NyPanelP
        Else
            NyPanelP = (Y1 - Y0) * LargerX - (X1 - X0)
            X1 = X1 + NyPanelP
        End If

        RangeX = X1 - X0
        RangeY = Y1 - Y0
        Dim Optimum As Single
        ' Optimum is the drawing units spanned by 10 pixels, and RulerScale gives its count of
        ' integer digits. A width of 800 and a range of 200 give 2.5, which has one digit, so
        ' Division = 2. An Optimum of 10000 or more matches no case and leaves Division unchanged.
        Optimum = (RangeX / VSMain.PanelP.Width) * 10
        Select Case RulerScale(Optimum)
            Case 0
                Division = 1
            Case 1
                If Optimum < 5 Then
                    Division = 2
                Else
                    Division = 5
                End If
            Case 2
                ' Rounds up to the next multiple of ten, even when the value already is one: 23
                ' gives 30, and 20 also gives 30.
                Division = (Int(Optimum / 10) + 1) * 10
            Case 3
                Division = (Int(Optimum / 100) + 1) * 100
            Case 4
                Division = (Int(Optimum / 1000) + 1) * 1000
        End Select

        ' Width/RangeX times Division is rounded to an integer, which can shift the effective
        ' scale. With width 750, range 200 and Division 2, the result 7.5 rounds to 8, so
        ' conversions use 4 pixels per unit instead of 3.75.
        DivisionTwip = (VSMain.PanelP.Width / RangeX) * Division
ErrHandler:
    End Sub

    ''' <summary>
    ''' Counts the digits before the decimal point of a value of 1 or more by dividing by 1, 10, 100
    ''' and so on until the quotient drops below 1. Values below 1, including zero and negatives,
    ''' return 0. For example, 50 gives quotients 50, 5 and 0.5 and returns 2. The parameter shadows
    ''' the module's Division field.
    ''' </summary>
    Function RulerScale(ByVal Division As Single) As Integer
        Dim X As Single
        Dim N As Integer = -1, W As Integer = 1
        X = 1
        Do While X >= 1
            X = Division / W
            W = W * 10
            N = N + 1
        Loop
        Return N
    End Function


    ''' <summary>
    ''' Converts panel pixel X to drawing X as pixels times units per pixel plus the left edge X0.
    ''' With Division 2, DivisionTwip 8 and X0 0, pixel 400 gives 100.
    ''' </summary>
    Function PPX(ByVal PanelpX As Single) As Single
        Return PanelpX * Division / DivisionTwip + X0
    End Function

    ''' <summary>
    ''' Flips Y because panel pixel rows grow downward, so row Height maps to Y0 and row 0 maps to
    ''' the top of the range.
    ''' </summary>
    Function PPY(ByVal PanelpY As Single) As Single
        Return (VSMain.PanelP.Height - PanelpY) * Division / DivisionTwip + Y0
    End Function

    ''' <summary>
    ''' Inverse of PPX: converts drawing X to panel pixels from the left edge, so X0 gives 0.
    ''' </summary>
    Function ScreenX(ByVal x As Single) As Single
        Return ((x - X0) * DivisionTwip / Division)
    End Function

    ''' <summary>
    ''' Inverse of PPY: converts drawing Y to a pixel row measured down from the top, so Y0 lands on
    ''' the bottom edge.
    ''' </summary>
    Function ScreenY(ByVal y As Single) As Single
        Return (VSMain.PanelP.Height - ((y - Y0) * DivisionTwip / Division))
    End Function

End Module
