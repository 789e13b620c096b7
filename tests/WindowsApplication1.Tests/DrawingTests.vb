Imports System.Drawing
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
        MakeShapes()
        Initialization()
        ScaleFinder()
    End Sub

    ''' <summary>The main window's pools of shapes, made once as its Load makes them.</summary>
    Friend Shared Sub MakeShapes()
        If GeoLine(0) Is Nothing Then
            GetType(VSMain).GetMethod("AddNewGeoLines_Shapes", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(WindowsApplication1.My.MyProject.Forms.VSMain, Nothing)
        End If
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

    ''' <summary>
    ''' Presses, moves or releases a mouse button on the canvas at a point of the drawing, after
    ''' the cursor has come there (the canvas keeps the cursor's last position).
    ''' </summary>
    Private Shared Sub Mouse(ByVal handler As String, ByVal button As MouseButtons, ByVal x As Single, ByVal y As Single)
        Dim main = WindowsApplication1.My.MyProject.Forms.VSMain
        If handler <> "PanelP_MouseMove" Then Mouse("PanelP_MouseMove", If(handler = "PanelP_MouseUp", button, MouseButtons.None), x, y)
        GetType(VSMain).GetMethod(handler, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(main, New Object() {main.PanelP, New MouseEventArgs(button, 1, CInt(ScreenX(x)), CInt(ScreenY(y)), 0)})
    End Sub

    Private Shared Sub Click(ByVal form As Form, ByVal handler As String)
        form.GetType().GetMethod(handler, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form, New Object() {Nothing, EventArgs.Empty})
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

    <Fact>
    Public Sub RescaleSetsTheViewAndRefusesReversedLimits()
        OpenSample("sample1.slp")
        Dim dialog = WindowsApplication1.My.MyProject.Forms.ReScale
        dialog.TextBox1.Text = "50" : dialog.TextBox2.Text = "10" : dialog.TextBox3.Text = "0" : dialog.TextBox4.Text = "30"
        Dim before = X0
        ProjectFileTests.AnswerDialogs("", Sub() Click(dialog, "Button1_Click"))
        Assert.Equal(before, X0)
        dialog.TextBox1.Text = "10" : dialog.TextBox2.Text = "50"
        NScale = 3
        Click(dialog, "Button1_Click")
        ' The left and lower limits stay as typed; ScaleFinder widens the right or upper one to the
        ' canvas's proportions, and the view becomes the new base of the zoom history.
        Assert.Equal({10, 0}, {X0, Y0})
        Assert.Equal({10, 50, 0, 30}, Enumerable.Range(0, 4).Select(Function(i) CInt(ScaleXY(0, i))).ToArray())
        Assert.Equal(0, NScale)
    End Sub

    <Fact>
    Public Sub ZoomWindowThenZoomOutGoesBackToTheView()
        OpenSample("sample1.slp")
        NScale = 0
        ' As the program opens a file: the file's limits are the base of the zoom history, and the
        ' view is fitted to the canvas.
        ScaleXY(0, 0) = X0 : ScaleXY(0, 1) = X1 : ScaleXY(0, 2) = Y0 : ScaleXY(0, 3) = Y1
        ScaleFinder()
        Dim view = {X0, X1, Y0, Y1}
        LineType = 16
        Mouse("PanelP_MouseDown", MouseButtons.Left, 10, 15)
        Mouse("PanelP_MouseUp", MouseButtons.Left, 30, 5)
        Assert.Equal({10, 5, 1, 0}, {X0, Y0, NScale, LineType})
        ZoomOutPro()
        Assert.Equal(view, {X0, X1, Y0, Y1})
        Assert.Equal(0, NScale)
    End Sub

    <Fact>
    Public Sub PanAndWheelMoveTheView()
        OpenSample("sample1.slp")
        Dim x = X0, y = Y0
        LineType = 22
        Mouse("PanelP_MouseDown", MouseButtons.Left, 20, 10)
        Mouse("PanelP_MouseUp", MouseButtons.Left, 30, 15)
        ' The drawing follows the cursor, so the view's limits move back by the drag.
        Assert.Equal({x - 10, y - 5}, {X0, Y0})
        X0 = 0 : X1 = 200 : Y0 = 0 : Y1 = 100
        Dim main = WindowsApplication1.My.MyProject.Forms.VSMain
        GetType(VSMain).GetMethod("VSMain_MouseWheel", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(main, New Object() {main, New MouseEventArgs(MouseButtons.None, 0, 0, 0, 120)})
        Assert.Equal({10, 5, 10}, {X0, Y0, X00})
    End Sub

    <Fact>
    Public Sub CrossingLinesAreSplitOnlyWithAutoConnect()
        Dim main = WindowsApplication1.My.MyProject.Forms.VSMain
        For Each connect In {True, False}
            OpenMainWindow()
            If AutoConnect <> connect Then Click(main, "Button20_Click_1")
            LineType = 1 : LineStatus = 1
            TypePoint("10 20") : TypePoint("50 20")
            Mouse("PanelP_MouseUp", MouseButtons.Right, 50, 20)
            LineType = 1
            TypePoint("30 10") : TypePoint("30 30")
            Mouse("PanelP_MouseUp", MouseButtons.Right, 30, 30)
            Assert.Equal(If(connect, 4, 2), Control(1))
        Next
        Click(main, "Button20_Click_1")
    End Sub

    <Fact>
    Public Sub ForceDrawnUpwardsIsRefused()
        OpenMainWindow()
        LineType = 26 : LineStatus = 1
        TypePoint("30 20")
        ProjectFileTests.AnswerDialogs("", Sub() TypePoint("30 25"))
        Assert.Equal(0, Control2(16))
        ' The refused end is typed again, and the force points down to it.
        TypePoint("30 15")
        Assert.Equal(1, Control2(16))
        Assert.Equal(New Single() {26, 30, 20, 30, 15}, Enumerable.Range(0, 5).Select(Function(i) LineInfo(0, i)).ToArray())
        ' An end refused to the left keeps the first point as the start of the retried force, and
        ' no marker stays at a refused end.
        ProjectFileTests.AnswerDialogs("", Sub() TypePoint("20 10"))
        Assert.False(EndShape2(1).Visible)
        TypePoint("40 10")
        Assert.Equal(New Single() {26, 30, 15, 40, 10}, Enumerable.Range(0, 5).Select(Function(i) LineInfo(1, i)).ToArray())
    End Sub

    ' A sloped force gets the same arrowhead, pointing back along the line, when drawn as when
    ' the drawing is redrawn.
    <Fact>
    Public Sub SlopedForceArrowIsDrawnAsRedrawn()
        OpenMainWindow()
        LineType = 26 : LineStatus = 1
        TypePoint("30 20") : TypePoint("40 10")
        Dim drawn = {ForceLeft(1).X1, ForceLeft(1).Y1, ForceRight(1).X1, ForceRight(1).Y1}
        Arrange()
        Assert.Equal({ForceLeft(1).X1, ForceLeft(1).Y1, ForceRight(1).X1, ForceRight(1).Y1}.Select(Function(v) Math.Round(v)), drawn.Select(Function(v) Math.Round(v)))
    End Sub

    <Fact>
    Public Sub QuickBoundaryClosesAnOpenModel()
        OpenSample("sample1.slp")
        Boundary_Lines()
        Dim boundary = Enumerable.Range(0, Control(11)).Where(Function(i) LineInfo(i, 0) = 27).Select(Function(i) String.Join(",", Enumerable.Range(1, 4).Select(Function(j) LineInfo(i, j)))).OrderBy(Function(r) r).ToArray()
        ' The bottom lies a tenth of the way from the lowest soil line down to the view's lower limit.
        Assert.Equal({"0,0.5,80,0.5", "0,10,0,5", "0,5,0,0.5", "80,20,80,5", "80,5,80,0.5"}, boundary)
    End Sub

    <Fact>
    Public Sub DraggedPointMovesTheEndsOfItsLines()
        OpenSample("sample1.slp")
        LineType = 0
        Mouse("PanelP_MouseDown", MouseButtons.Left, 40, 20)
        Mouse("PanelP_MouseMove", MouseButtons.Left, 44, 22)
        Mouse("PanelP_MouseUp", MouseButtons.Left, 44, 22)
        ' Both lines that met at the crest now meet at the point it was dragged to.
        Dim ends = Enumerable.Range(0, Control(11)).Where(Function(i) LineInfo(i, 0) = 1).SelectMany(Function(i) {New PointF(LineInfo(i, 1), LineInfo(i, 2)), New PointF(LineInfo(i, 3), LineInfo(i, 4))})
        Assert.Equal(2, ends.Count(Function(p) Math.Abs(p.X - 44) < 0.2 And Math.Abs(p.Y - 22) < 0.2))
        Assert.DoesNotContain(ends, Function(p) p.X = 40 And p.Y = 20)
    End Sub

    <Fact>
    Public Sub GroupDeleteRemovesTheLinesInTheWindow()
        OpenSample("sample1.slp")
        LineType = 25 : NewSelection = True
        Mouse("PanelP_MouseDown", MouseButtons.Left, 45, 11)
        Mouse("PanelP_MouseUp", MouseButtons.Left, 75, 13)
        Assert.Equal(1, NSelected)
        ActiveOn = 1
        LineActions()
        ' Only the right half of the water table was in the window.
        Assert.Equal(1, Control(2))
        Assert.Equal(6, Control(11))
    End Sub

    ' A window dragged from bottom-left to top-right takes the two ends it covers, and the connect
    ' joins them at their mean.
    <Fact>
    Public Sub ConnectJoinsTheEndsInAWindowDraggedUpwards()
        OpenMainWindow()
        For Each row In {New Single() {1, 20, 100, 40, 100}, New Single() {1, 42, 101, 60, 100}}
            For i = 0 To 4 : LineInfo(Control(11), i) = row(i) : Next
            Control(11) += 1
        Next
        Arrange()
        LineType = 25 : NewSelection = True
        Mouse("PanelP_MouseDown", MouseButtons.Left, 39, 99)
        Mouse("PanelP_MouseUp", MouseButtons.Left, 43, 102)
        ActiveOn = 6
        LineActions()
        Dim rows = Enumerable.Range(0, Control(11)).Select(Function(i) String.Join(",", Enumerable.Range(1, 4).Select(Function(j) LineInfo(i, j))))
        Assert.Equal({"20,100,41,100.5", "41,100.5,60,100"}, rows.OrderBy(Function(r) r))
    End Sub

    <Fact>
    Public Sub RightClickShowsTheSoilOfTheLineAbove()
        OpenSample("sample1.slp")
        ' Side lines close the upper region, and soil 1 is put in it as a click with its button does.
        For Each side In {New Single() {1, 0, 5, 0, 10}, New Single() {1, 80, 5, 80, 20}}
            For i = 0 To 4 : LineInfo(Control(11), i) = side(i) : Next
            Control(11) += 1
        Next
        Arrange()
        LineType = 12 : SoilCurrent = 1
        Mouse("PanelP_MouseUp", MouseButtons.Left, 60, 15)
        Dim label = WindowsApplication1.My.MyProject.Forms.VSMain.Material_Label4
        LineType = 0 : IFlow = 0 : label.Text = ""
        Mouse("PanelP_MouseDown", MouseButtons.Right, 60, 30)
        Assert.Equal("", label.Text)
        Mouse("PanelP_MouseDown", MouseButtons.Right, 60, 15)
        Assert.StartsWith("Upper sand  D= 18  C= ", label.Text)
    End Sub

    ' A force keeps its direction when redrawn, so one whose lower end is dragged to the left is
    ' stored right to left. Crossing only the window's left and right sides, it is still selected
    ' by both group selections.
    <Fact>
    Public Sub LineStoredRightToLeftAcrossTheWindowIsSelected()
        OpenMainWindow()
        For i = 0 To 4 : LineInfo(0, i) = {26, 60, 60, 60, 50}(i) : Next
        Control(11) = 1
        Arrange()
        LineType = 0
        Mouse("PanelP_MouseDown", MouseButtons.Left, 60, 50)
        Mouse("PanelP_MouseMove", MouseButtons.Left, 20, 50)
        Mouse("PanelP_MouseUp", MouseButtons.Left, 20, 50)
        LineType = 25 : NewSelection = True
        Mouse("PanelP_MouseDown", MouseButtons.Left, 30, 49)
        Mouse("PanelP_MouseUp", MouseButtons.Left, 50, 59)
        Assert.Equal(1, NSelected)
        ActiveOn = 0
        ProjectFileTests.AnswerDialogs("", AddressOf GroupSelectPro)
        Assert.Equal(0, Control(11))
    End Sub

    ' Drawing is refused once a click could need more rows than LineInfo has: the line, the rest of
    ' a line split by its end, and the next start.
    <Fact>
    Public Sub DrawingStopsBeforeTheLinesRunOut()
        OpenMainWindow()
        For j = 0 To 298
            For i = 0 To 4 : LineInfo(j, i) = If(j = 0, {1, 10, 20, 50, 20}, {1, 60, j / 10, 70, j / 10})(i) : Next
        Next
        Control(11) = 299
        Arrange()
        LineType = 1 : LineStatus = 1
        ProjectFileTests.AnswerDialogs("", Sub()
                                               TypePoint("30 10")
                                               TypePoint("30 20")
                                           End Sub)
        Assert.Equal(299, LineNumber)
    End Sub

    ' A region's row holds 49 lines before its count and soil; a region walked along more lines is
    ' not taken, instead of overwriting those slots and running past the row.
    <Fact>
    Public Sub SoilGoesOnlyIntoRegionsItsRowCanHold()
        For Each n In {46, 55}
            OpenMainWindow()
            ' n lines along the top, then the bottom and the two sides.
            Dim rows = Enumerable.Range(0, n).Select(Function(j) New Integer() {1, j, 10, j + 1, 10}).Concat({New Integer() {1, 0, 0, n, 0}, New Integer() {1, 0, 0, 0, 10}, New Integer() {1, n, 0, n, 10}}).ToArray()
            For j = 0 To n + 2
                For i = 0 To 4 : LineInfo(j, i) = rows(j)(i) : Next
            Next
            Control(11) = n + 3
            Arrange()
            LineType = 12 : SoilCurrent = 1
            Mouse("PanelP_MouseUp", MouseButtons.Left, 20, 5)
            Assert.Equal(If(n + 3 <= 49, 1, 0), Control2(0))
        Next
    End Sub

    ' One window over a model of more than 201 lines lists every one of them.
    <Fact>
    Public Sub WindowOverAllOfALargeModelSelectsEveryLine()
        OpenMainWindow()
        For j = 0 To 249
            For i = 0 To 4 : LineInfo(j, i) = {1, 60, 1 + j / 10, 70, 1 + j / 10}(i) : Next
        Next
        Control(11) = 250
        Arrange()
        LineType = 25 : NewSelection = True
        Mouse("PanelP_MouseDown", MouseButtons.Left, 55, 0.5)
        Mouse("PanelP_MouseUp", MouseButtons.Left, 75, 30)
        Assert.Equal(250, NSelected)
    End Sub

    ''' <summary>
    ''' Selects the lines in the window from (x1, y1) to (x2, y2) and runs midpoint (LineActions) or
    ''' connect (GroupSelectPro, answered Yes) on them.
    ''' </summary>
    Private Shared Sub ConnectOrMidpoint(ByVal midpoint As Boolean, ByVal x1 As Single, ByVal y1 As Single, ByVal x2 As Single, ByVal y2 As Single)
        Arrange()
        LineType = 25 : NewSelection = True
        Mouse("PanelP_MouseDown", MouseButtons.Left, x1, y1)
        Mouse("PanelP_MouseUp", MouseButtons.Left, x2, y2)
        If midpoint Then
            ActiveOn = 6 : LineActions()
        Else
            ActiveOn = 3 : ProjectFileTests.AnswerDialogs("", AddressOf GroupSelectPro)
        End If
    End Sub

    ' A window over more than 41 line ends: connect and midpoint move every one of them to the mean.
    <Fact>
    Public Sub ConnectAndMidpointTakeMoreThan41Lines()
        For Each midpoint In {False, True}
            OpenMainWindow()
            For j = 0 To 44
                For i = 0 To 4 : LineInfo(j, i) = {1, 10, 10 + j / 10, 30, 10 + j / 10}(i) : Next
            Next
            Control(11) = 45
            ConnectOrMidpoint(midpoint, 25, 5, 35, 20)
            Assert.Equal(45, NSelected)
            Assert.Equal(45, Control(11))
            Assert.All(Enumerable.Range(0, 45), Sub(j) Assert.True(LineInfo(j, 3) = 30 And Math.Abs(LineInfo(j, 4) - 12.2) < 0.01))
        Next
    End Sub

    ' A line crossing the window with no end in it is split at the mean, and its second half is
    ' the next row, even when that row is the last LineInfo has.
    <Fact>
    Public Sub ConnectAndMidpointSplitACrossingLineIntoTheNextRow()
        For Each midpoint In {False, True}
            OpenMainWindow()
            For j = 0 To 299
                For i = 0 To 4 : LineInfo(j, i) = If(j = 0, New Single() {1, 20, 100, 40, 100}, If(j = 1, New Single() {1, 41, 90, 41, 110}, New Single() {1, 60, j / 10, 70, j / 10}))(i) : Next
            Next
            Control(11) = 300
            ConnectOrMidpoint(midpoint, 39, 99, 43, 102)
            Dim rows = Enumerable.Range(0, Control(11)).Select(Function(i) String.Join(",", Enumerable.Range(1, 4).Select(Function(j) LineInfo(i, j))))
            Assert.Equal(301, Control(11))
            Assert.Contains("40,100,41,90", rows)
            Assert.Contains("40,100,41,110", rows)
        Next
    End Sub

    ' Both halves of a split line keep its row's other columns: a load's number and an inactive
    ' line's saved type.
    <Fact>
    Public Sub ConnectAndMidpointSplitHalvesKeepTheLoadAndSavedType()
        For Each midpoint In {False, True}
            OpenMainWindow()
            For Each row In {New Single() {1, 20, 100, 40, 100, 0, 0}, New Single() {4, 30, 101, 50, 101, 1, 0}, New Single() {30, 41, 90, 41, 110, 0, 1}}
                For i = 0 To 6 : LineInfo(Control(11), i) = row(i) : Next
                Control(11) += 1
            Next
            ConnectOrMidpoint(midpoint, 39, 99, 43, 102)
            Dim kept = Enumerable.Range(0, Control(11)).Where(Function(i) LineInfo(i, 0) <> 1).Select(Function(i) LineInfo(i, 0) & "," & LineInfo(i, 5) & "," & LineInfo(i, 6))
            Assert.Equal({"30,0,1", "30,0,1", "4,1,0", "4,1,0"}, kept.OrderBy(Function(r) r))
        Next
    End Sub
End Class
