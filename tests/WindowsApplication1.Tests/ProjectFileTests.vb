Imports WindowsApplication1.Module1

<FreshState>
Public Class ProjectFileTests
    Friend Shared Function DataFile(ByVal name As String) As String
        Return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", name)
    End Function

    ''' <summary>
    ''' Reads a sample project with the program's reader; the sample's header stands for the running
    ''' program's name, which the reader accepts.
    ''' </summary>
    Friend Shared Sub ReadSample(ByVal name As String)
        ProgramName = File.ReadAllLines(DataFile(name))(0)
        Tol = 0.001
        Rd = 0.017453292
        TempFilename = Path.GetTempFileName()
        File.Copy(DataFile(name), TempFilename, True)
        FileReadPro()
    End Sub

    ''' <summary>
    ''' Runs job while a timer presses the default button (Yes, OK, Save) of each dialog the program
    ''' opens, first typing fileName into a file dialog's name box.
    ''' </summary>
    Friend Shared Sub AnswerDialogs(ByVal fileName As String, ByVal job As Action)
        Dim t As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f As Windows.Forms.Form In Windows.Forms.Application.OpenForms
                                   If f.Modal AndAlso f.AcceptButton IsNot Nothing Then
                                       For Each box In f.Controls.OfType(Of Windows.Forms.ComboBox)().Where(Function(b) b.DropDownStyle = Windows.Forms.ComboBoxStyle.DropDown)
                                           box.Text = fileName
                                       Next
                                       f.AcceptButton.PerformClick()
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            job()
        Finally
            t.Stop()
        End Try
    End Sub

    ''' <summary>Reads a file into a cleared model, as the program's open routine does before it draws.</summary>
    Private Shared Sub ReadAs(ByVal name As String, ByVal reader As Action)
        TempFilename = name
        Initialization()
        reader()
    End Sub

    ''' <summary>The first count lines as "type,x1,y1,x2,y2", in sorted order.</summary>
    Private Shared Function Rows(ByVal count As Integer) As String()
        Return Enumerable.Range(0, count).Select(Function(i) String.Join(",", Enumerable.Range(0, 5).Select(Function(j) LineInfo(i, j)))).OrderBy(Function(r) r).ToArray()
    End Function

    <Fact>
    Public Sub SaveWritesBackTheModelItRead()
        ReadSample("sample1.slp")
        Dim before = File.ReadAllLines(DataFile("sample1.slp"))
        ' The second wall-factor row is saved from its own values.
        WFs(1, 0) = 2
        before(25) = "2" & before(25).Substring(1)
        TrialOn = False
        FileSavePro()
        Dim after = File.ReadAllLines(TempFilename)
        Assert.Equal(before.Skip(1), after.Skip(1))
        Assert.Equal(7, Control(11))
    End Sub

    ' A new project answered No to saving the change asks for its settings once, and keeps them.
    <Fact>
    Public Sub NewProjectAnsweredNoAsksForTheSettingsOnce()
        DrawingTests.OpenMainWindow()
        Saved = False
        Dim shown = 0
        Dim t As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               For Each f In Windows.Forms.Application.OpenForms.Cast(Of Windows.Forms.Form).ToList()
                                   If f.GetType().Name = "MessageBoxForm" Then
                                       f.Controls.OfType(Of Windows.Forms.Button).First(Function(b) b.Text.Replace("&", "") = "No").PerformClick()
                                   ElseIf TypeOf f Is Setting Then
                                       shown += 1
                                       CType(f, Setting).settingText0.Text = "Title " & shown
                                       CType(f, Setting).ComboBox1.SelectedIndex = 2
                                       CType(f, Setting).ComboBox2.SelectedIndex = 3
                                       CType(f, Setting).Settingbtn0.PerformClick()
                                   End If
                               Next
                           End Sub
        t.Start()
        OpenNewPro()
        t.Stop()
        Assert.Equal(1, shown)
        Assert.Equal("Title 1", JobID(0))
        ' Feet and pounds bring their gravity, 32.2 ft/s².
        Assert.Equal({"ft", "lb"}, {Units(0), Units(1)})
        Assert.Equal(32.2!, WNG(1))
    End Sub

    <Theory>
    <InlineData("V3", 3, 0)>
    <InlineData("V4", 4, 0)>
    <InlineData("V5", 5, 0)>
    <InlineData("V5.5", 6, 2)>
    <InlineData("V6.0", 6, 2)>
    <InlineData("V9", 0, -1)>
    Public Sub HeaderPicksTheFileVersion(ByVal version As String, ByVal expected As Integer, ByVal labels As Integer)
        ReadSample("sample1.slp")
        TrialOn = False
        FileSavePro()
        ' The header FileSavePro writes, with the version named in its place; files before V6 carry
        ' no soil labels, and an unknown header is refused with a message before anything is read.
        Dim lines = File.ReadAllLines(TempFilename)
        lines(0) = lines(0).Replace("V6.0", version)
        File.WriteAllLines(TempFilename, lines)
        Module1.Version = 0
        Control2(0) = -1
        AnswerDialogs("", AddressOf FileReadPro)
        Assert.Equal(expected, Module1.Version)
        Assert.Equal(labels, Control2(0))
    End Sub

    <Fact>
    Public Sub DxfExportReadsBackAsTheSameLines()
        Initialization()
        ReadSample("sample1.slp")
        Dim dxf = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() & ".DXF")
        AnswerDialogs(dxf, AddressOf STABL.DXFFileExport)
        Dim before = Rows(7)
        ReadAs(dxf, AddressOf STABL.DXFFileReadPro)
        ' Every DXF line comes back as a soil line with the same ends, in pounds and feet.
        Assert.Equal(7, Control(11))
        Assert.Equal(before.Select(Function(r) "1" & r.Substring(1)).OrderBy(Function(r) r), Rows(7))
        Assert.Equal("lb", Units(1))
    End Sub

    ' A polyline drawn from right to left comes in as the segments between its own vertices.
    <Fact>
    Public Sub DxfPolylineDrawnRightToLeftKeepsItsSegments()
        Dim dxf = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() & ".DXF")
        File.WriteAllLines(dxf, {"0", "SECTION", "2", "ENTITIES", "0", "LWPOLYLINE", "8", "0", "90", "4",
                                 "10", "30", "20", "10", "10", "20", "20", "10", "10", "10", "20", "5", "10", "0", "20", "5",
                                 "0", "ENDSEC", "0", "EOF"})
        ReadAs(dxf, AddressOf STABL.DXFFileReadPro)
        Assert.Equal(3, Control(11))
        Assert.Equal({"1,0,5,10,5", "1,10,5,20,10", "1,20,10,30,10"}, Rows(3))
    End Sub

    <Fact>
    Public Sub StablExportReadsBackTheSameModel()
        Initialization()
        ReadSample("sample1.slp")
        TrialOn = False
        ' A search limit and a seismic line, so every exported section is read back.
        Dim limit() As Single = {5, 2, 10, 18, 10, 0, 0}
        For j = 0 To 6
            LineInfo(7, j) = limit(j)
        Next
        Control(11) = 8
        Control(15) = 1
        SeismicInfo(0) = 0.05
        SeismicInfo(1) = 0.1
        Dim dat = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName() & ".DAT")
        AnswerDialogs(dat, AddressOf STABL.STABLFileExport)
        Dim before = Rows(8)
        ReadAs(dat, AddressOf STABL.STABLFileReadPro)
        ' Loads sit on the ground surface, the water line keeps its last point, kh and kv keep their
        ' places and the soil names survive cut to 8 characters.
        Assert.Equal(before, Rows(8))
        Assert.Equal({0.05F, 0.1F}, {SeismicInfo(0), SeismicInfo(1)})
        Assert.Equal({"Upper sa", "Lower cl"}, {SoilName(0), SoilName(1)})
        Assert.Equal({10.0F, 32.0F}, {CSng(LoadInfo(0, 0)), SoilProp(0, 3)})
    End Sub
End Class
