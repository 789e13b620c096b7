Imports System.Reflection
Imports System.Windows.Forms
Imports WindowsApplication1.Module1

<FreshState>
Public Class DrawingTests
    ''' <summary>
    ''' What the main window's Load does before any file opens: its pools of shapes, then the
    ''' program's initial state.
    ''' </summary>
    Friend Shared Sub OpenMainWindow()
        If GeoLine(0) Is Nothing Then
            GetType(VSMain).GetMethod("AddNewGeoLines_Shapes", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(WindowsApplication1.My.MyProject.Forms.VSMain, Nothing)
        End If
        Initialization()
        ScaleFinder()
    End Sub

    Private Shared Sub OpenSample(ByVal name As String)
        OpenMainWindow()
        ProjectFileTests.ReadSample(name)
        Arrange()
    End Sub

    ''' <summary>
    ''' Types a point into the status-bar box and presses Enter, as the keyboard entry does.
    ''' </summary>
    Private Shared Sub TypePoint(ByVal text As String)
        Dim main = WindowsApplication1.My.MyProject.Forms.VSMain
        main.CoordinateT.Text = text
        GetType(VSMain).GetMethod("CoordinateT_KeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(main, New Object() {main.CoordinateT, New KeyEventArgs(Keys.Enter)})
    End Sub

    <Fact>
    Public Sub TypedPointsBecomeLines()
        OpenMainWindow()
        LineType = 1 : LineStatus = 1
        TypePoint("40 30")
        TypePoint("10 20")
        TypePoint("20 <0")
        ' Lines are stored left end first and the chain goes on from the right-hand end, while the
        ' polar entry measures from the last typed point, (10, 20).
        Assert.Equal(New Single() {1, 10, 20, 40, 30}, Enumerable.Range(0, 5).Select(Function(i) LineInfo(0, i)).ToArray())
        Assert.Equal(New Single() {30, 20, 40, 30}, Enumerable.Range(1, 4).Select(Function(i) LineInfo(1, i)).ToArray())
        TypePoint("x 5")
        Assert.Equal("Please Input Numbers", WindowsApplication1.My.MyProject.Forms.VSMain.Label3.Text)
        Assert.Equal(2, LineNumber)
    End Sub

    <Fact>
    Public Sub FlipMirrorsAndUndoRestores()
        OpenSample("sample1.slp")
        Dim before = Enumerable.Range(0, Control(11)).Select(Function(i) LineInfo(i, 1)).ToArray()
        Flip()
        ' Mirrored about the middle of X0..X1: the toe line from 0 to 20 now ends at X1 + X0.
        Assert.Contains(Enumerable.Range(0, Control(11)), Function(i) LineInfo(i, 0) = 1 And LineInfo(i, 1) = X1 + X0 - 20 And LineInfo(i, 3) = X1 + X0)
        Undo()
        Assert.Equal(before, Enumerable.Range(0, Control(11)).Select(Function(i) LineInfo(i, 1)).ToArray())
    End Sub

    <Fact>
    Public Sub ModelCheckRemovesAVeryShortLine()
        OpenSample("sample1.slp")
        Dim count = Control(11)
        Dim shortLine = New Single() {1, 30, 15, 30.0005, 15, 1}
        For i = 0 To 5 : LineInfo(count, i) = shortLine(i) : Next
        Control(11) = count + 1
        DeletVeryShortLines()
        Assert.Equal(count, Control(11))
    End Sub
End Class
