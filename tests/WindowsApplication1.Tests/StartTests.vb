Imports WindowsApplication1.Module1

<FreshState>
Public Class StartTests
    ''' <summary>
    ''' The start's own path: the program folder (ending in a backslash, as CheckPath gives it),
    ''' the settings and report databases made from their SQL text, then the licence check with no
    ''' key present.
    ''' </summary>
    <Fact>
    Public Sub StartReadsFreshDatabasesAndStaysInTrial()
        VSPath = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c) & "\"
        File.Delete(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "VS5PF.dll"))
        SysFileName = VSPath & "VS5PF.dll"
        dsLicense.Clear() : dsFileName.Clear()
        DataConnection()
        DataConnection2()

        Dim license = dsLicense.Tables(dbName)
        Assert.Equal(4, license.Rows.Count)
        Assert.Equal(0, CInt(license.Rows(0).Item(2)))
        Assert.Equal(0, CInt(license.Rows(3).Item(4)))
        Assert.Equal(0, dsFileName.Tables(dbName).Rows.Count)
        Assert.NotNull(dsTemp.Tables(dbName2))

        KeyModule.Key0()
        Assert.True(TrialOn)
        Assert.Equal(0, KeyModule.Keynumber)

        TempFilename = Path.GetTempFileName()
        File.Delete(TempFilename)
        FileSavePro()
        Assert.False(File.Exists(TempFilename))
    End Sub
End Class
