Imports WindowsApplication1.Module1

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

    <Fact>
    Public Sub SaveWritesBackTheModelItRead()
        ReadSample("sample1.slp")
        Dim before = File.ReadAllLines(DataFile("sample1.slp"))
        TrialOn = False
        FileSavePro()
        Dim after = File.ReadAllLines(TempFilename)
        Assert.Equal(before.Skip(1), after.Skip(1))
        Assert.Equal(7, Control(11))
    End Sub
End Class
