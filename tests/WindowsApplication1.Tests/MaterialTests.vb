Imports System.Drawing
Imports System.Windows.Forms
Imports WindowsApplication1.Module1

''' <summary>
''' The material manager and the item dialogs, driven as the program opens them: the dialogs are
''' modal, so a timer fills them in once they are up and closes the message boxes they raise.
''' </summary>
<FreshState>
Public Class MaterialTests
    ''' <summary>
    ''' Per-test count of message boxes that MessageCloser closed. xUnit builds a new instance for
    ''' each test, so it starts at 0 every time.
    ''' </summary>
    Private Messages As Integer

    ''' <summary>
    ''' Runs before each test. The model read here is sample1.slp, which has two soils: "Upper sand"
    ''' at index 0 and "Lower clay" at index 1. Saved is set True so each test can see whether a
    ''' dialog marks the project changed.
    ''' </summary>
    Public Sub New()
        ' As the program opens a file: a fresh project, then the file read into it.
        Initialization()
        ProjectFileTests.ReadSample("sample1.slp")
        ' The program's file open rebuilds the region table (ReLabel) after reading.
        ReDim PolygonGroup(30, 50)
        TrialOn = False
        Saved = True
    End Sub

    Private Shared Function Ctl(Of T As Control)(ByVal F As Form, ByVal Name As String) As T
        ' Find searches child containers too, so boxes inside panels or group boxes are found. No
        ' match throws on (0), and a control of another type throws on the cast.
        Return CType(F.Controls.Find(Name, True)(0), T)
    End Function

    Private Shared Sub Enter(ByVal F As Form, ByVal Name As String, ByVal Text As String)
        Ctl(Of TextBox)(F, Name).Text = Text
    End Sub

    Private Shared Sub Click(ByVal F As Form, ByVal Name As String)
        Ctl(Of Button)(F, Name).PerformClick()
    End Sub

    ''' <summary>
    ''' Closes the message boxes shown while it runs and counts them in Messages. It is a timer of
    ''' its own, because a timer does not tick again while its own Tick handler waits in a dialog.
    ''' </summary>
    Private Function MessageCloser() As Timer
        ' A Windows Forms timer ticks on the UI thread, and a modal dialog's message loop still
        ' dispatches those ticks. That is how this code runs while ShowDialog or MsgBox blocks the
        ' test.
        Dim Tm As New Timer With {.Interval = 50}
        AddHandler Tm.Tick, Sub()
                                ' The list is copied first, because closing a form changes
                                ' OpenForms during the loop.
                                For Each F As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                    ' Both statements belong to the Then part, so Messages only
                                    ' counts boxes that were closed.
                                    If F.GetType().Name = "MessageBoxForm" Then F.Close() : Messages += 1
                                Next
                            End Sub
        Tm.Start()
        Return Tm
    End Function

    ''' <summary>
    ''' Calls Start, which opens a dialog of type T modally, and runs Act on that dialog once it is
    ''' shown.
    ''' </summary>
    Private Sub OnDialog(Of T As Form)(ByVal Start As Action, ByVal Act As Action(Of T))
        ' The tick handler cannot throw into the test, so Failure carries any exception out. Ran
        ' makes Act run only on the first tick that finds the dialog.
        Dim Ran As Boolean, Failure As Exception = Nothing
        ' Started before Start, so message boxes raised from inside Act, such as a refused OK, are
        ' closed too.
        Dim Closer As Timer = MessageCloser()
        Dim Tm As New Timer With {.Interval = 50}
        AddHandler Tm.Tick, Sub()
                                Dim D As T = Application.OpenForms.OfType(Of T)().FirstOrDefault()
                                ' Ticks keep skipping until a visible T is open.
                                If Ran OrElse D Is Nothing OrElse Not D.Visible Then Exit Sub
                                Ran = True
                                Try
                                    Act(D)
                                Catch ex As Exception
                                    Failure = ex
                                    ' Closing the dialog makes the blocked Start return, so a
                                    ' failing Act ends the test instead of hanging it.
                                    D.Close()
                                End Try
                            End Sub
        Tm.Start()
        ' Start blocks until the modal dialog closes. Act must end with a click that closes it, or
        ' this call never returns.
        Start()
        ' Both timers are stopped so they cannot act on forms of later code.
        Tm.Stop()
        Closer.Stop()
        If Failure IsNot Nothing Then Throw New Exception("in the dialog", Failure)
        ' Fails if Start returned without ever showing a T dialog.
        Assert.True(Ran)
    End Sub

    <Fact>
    Public Sub ManagerAddsASoilOnTheNextIndex()
        Dim M As New Material()
        ' The manager is shown modelessly, so its Button1 can open the Soil dialog modally inside
        ' Start.
        M.Show()
        OnDialog(Of Soil)(Sub() Click(M, "Button1"),
                          Sub(D)
                              Enter(D, "TextBox1", "Gravel")
                              Enter(D, "TextBox2", "21")
                              Enter(D, "TextBox5", "38")
                              Click(D, "Button1")
                          End Sub)
        ' The two read soils occupy indexes 0 and 1, so the new soil lands at index 2 and the
        ' count becomes 3.
        Assert.Equal(3, Control(18))
        Assert.Equal("Gravel", SoilName(2))
        Assert.Equal(21.0F, SoilProp(2, 0))
        Assert.Equal(38.0F, SoilProp(2, 3))
        ' The soil's colour is also stored as a Win32 colour value in property slot 19.
        Assert.Equal(ColorTranslator.ToWin32(SoilColor(2)), CInt(SoilProp(2, 19)))
        Assert.Equal(3, Ctl(Of ListBox)(M, "ListBox1").Items.Count)
        Assert.False(Saved)
        M.Close()
    End Sub

    <Fact>
    Public Sub SoilOkWritesTheEditedSoil()
        ' With NButton 1, soil Jselected is edited rather than added: the box shows "Lower clay"
        ' and the count stays 2.
        NButton = 1
        Jselected = 1
        OnDialog(Of Soil)(Sub() Call New Soil().ShowDialog(),
                          Sub(D)
                              Assert.Equal("Lower clay", Ctl(Of TextBox)(D, "TextBox1").Text)
                              Enter(D, "TextBox4", "25")
                              ' Scientific notation is accepted and lands in slot 10.
                              Enter(D, "TextBox12", "1E-08")
                              Click(D, "Button1")
                          End Sub)
        Assert.Equal(2, Control(18))
        Assert.Equal(25.0F, SoilProp(1, 2))
        Assert.Equal(1.0E-08F, SoilProp(1, 10))
        ' A box not typed into keeps the value read from the file.
        Assert.Equal(22.0F, SoilProp(1, 3))
    End Sub

    <Fact>
    Public Sub SoilCancelLeavesTheArrays()
        NButton = 1
        Jselected = 0
        OnDialog(Of Soil)(Sub() Call New Soil().ShowDialog(),
                          Sub(D)
                              Enter(D, "TextBox1", "Changed")
                              Enter(D, "TextBox4", "99")
                              Click(D, "Button2")
                          End Sub)
        ' Button2 discards the typed name and value, and Saved stays True as the constructor left
        ' it.
        Assert.Equal("Upper sand", SoilName(0))
        Assert.Equal(5.0F, SoilProp(0, 2))
        Assert.True(Saved)
    End Sub

    <Fact>
    Public Sub EmptyNameIsRefusedAndNothingIsAdded()
        NButton = 0
        Jselected = 2
        OnDialog(Of Soil)(Sub() Call New Soil().ShowDialog(),
                          Sub(D)
                              ' A name of only spaces counts as empty.
                              Enter(D, "TextBox1", "  ")
                              Enter(D, "TextBox2", "18")
                              Click(D, "Button1")
                              ' The refusal leaves the dialog open, so Button2 is needed for
                              ' ShowDialog to return.
                              Assert.True(D.Visible)
                              Click(D, "Button2")
                          End Sub)
        Assert.Equal(1, Messages)
        Assert.Equal(2, Control(18))
        ' Slot 2 was not written and the count is still 2.
        Assert.Equal("", SoilName(2))
        Assert.Equal(0.0F, SoilProp(2, 0))
    End Sub

    <Fact>
    Public Sub NonNumberIsRefused()
        NButton = 1
        Jselected = 0
        OnDialog(Of Soil)(Sub() Call New Soil().ShowDialog(),
                          Sub(D)
                              Enter(D, "TextBox4", "7")
                              ' The letter o makes this box not a number.
                              Enter(D, "TextBox5", "3o")
                              Click(D, "Button1")
                              Assert.True(D.Visible)
                              Click(D, "Button2")
                          End Sub)
        Assert.Equal(1, Messages)
        ' TextBox4 was valid, but SoilProp(0, 2) still reads 5: the whole entry is refused, not
        ' just the bad field.
        Assert.Equal(5.0F, SoilProp(0, 2))
        Assert.Equal(32.0F, SoilProp(0, 3))
    End Sub

    <Fact>
    Public Sub GridOkWritesTheReinforcementRow()
        NButton = 0
        Jselected = 0
        OnDialog(Of Grid)(Sub() Call New Grid().ShowDialog(),
                          Sub(D)
                              Enter(D, "TextBox1", "Strip")
                              Enter(D, "TextBox2", "40")
                              Enter(D, "TextBox3", "0.8")
                              Enter(D, "TextBox7", "0.5")
                              Ctl(Of ComboBox)(D, "ComboBox1").SelectedIndex = 2
                              Ctl(Of CheckBox)(D, "CheckBox1").Checked = True
                              Click(D, "Button1")
                          End Sub)
        ' The sample has no geogrids, so the first one goes to row 0 and the count becomes 1.
        Assert.Equal(1, Control(17))
        Assert.Equal("Strip", GridName(0))
        Assert.Equal(40.0F, GridProp(0, 0))
        Assert.Equal(0.8F, GridProp(0, 1))
        Assert.Equal(0.5F, GridProp(0, 5))
        ' The ticked CheckBox1 is stored as 1, and combo index 2 is stored as 2.
        Assert.Equal(1.0F, GridProp(0, 9))
        Assert.Equal(2.0F, GridProp(0, 10))
        Assert.Equal(ColorTranslator.ToWin32(GridColor(0)), CInt(GridProp(0, 19)))
    End Sub

    <Fact>
    Public Sub NailOkWritesTheNailRow()
        NButton = 0
        Jselected = 0
        OnDialog(Of Nail)(Sub() Call New Nail().ShowDialog(),
                          Sub(D)
                              Enter(D, "TextBox1", "Nail 25")
                              Enter(D, "TextBox2", "0.1")
                              Enter(D, "TextBox4", "1.5")
                              Enter(D, "TextBox7", "200000")
                              Ctl(Of CheckBox)(D, "CheckBox2").Checked = True
                              Click(D, "Button1")
                          End Sub)
        Assert.Equal(1, Control(14))
        Assert.Equal("Nail 25", NailName(0))
        Assert.Equal(0.1F, NailProp(0, 0))
        Assert.Equal(1.5F, NailProp(0, 2))
        ' With only CheckBox2 ticked, slot 5 reads 0 and slot 6 reads 1.
        Assert.Equal(0.0F, NailProp(0, 5))
        Assert.Equal(1.0F, NailProp(0, 6))
        Assert.Equal(200000.0F, NailProp(0, 7))
    End Sub

    <Fact>
    Public Sub MseOkWritesTheBlockRow()
        NButton = 0
        Jselected = 0
        OnDialog(Of MSE)(Sub() Call New MSE().ShowDialog(),
                         Sub(D)
                             Enter(D, "TextBox1", "Block")
                             Enter(D, "TextBox2", "0.2")
                             Enter(D, "TextBox3", "0.3")
                             Enter(D, "TextBox7", "7")
                             Click(D, "Button1")
                         End Sub)
        ' Wall block counts live in Control2, not Control.
        Assert.Equal(1, Control2(2))
        Assert.Equal("Block", WallName(0))
        Assert.Equal(0.2F, WallProp(0, 0))
        Assert.Equal(0.3F, WallProp(0, 1))
        Assert.Equal(7.0F, WallProp(0, 5))
    End Sub

    <Fact>
    Public Sub ShoringOkWritesTheSectionRow()
        NButton = 0
        Jselected = 0
        OnDialog(Of Shore1)(Sub() Call New Shore1().ShowDialog(),
                            Sub(D)
                                Enter(D, "TextBox1", "Pile")
                                Enter(D, "TextBox2", "0.09")
                                Enter(D, "TextBox4", "30000000")
                                Enter(D, "TextBox6", "1.2")
                                Ctl(Of CheckBox)(D, "CheckBox1").Checked = True
                                Click(D, "Button1")
                            End Sub)
        Assert.Equal(1, Control2(12))
        Assert.Equal("Pile", ShoringName(0))
        Assert.Equal(0.09F, ShoringProp(0, 0))
        Assert.Equal(30000000.0F, ShoringProp(0, 2))
        Assert.Equal(1.2F, ShoringProp(0, 4))
        ' A ticked box here is stored as -1, unlike the 1 the grid dialog stores.
        Assert.Equal(-1.0F, ShoringProp(0, 18))
    End Sub

    ''' <summary>
    ''' Soil 1 is deleted: soil 2 becomes soil 1 in the lines and regions that use it, and what used
    ''' soil 1 is left without a soil.
    ''' </summary>
    <Fact>
    Public Sub DeleteMovesTheLaterSoilsUpInTheModel()
        ' Kept so the test can check that soil 2's colour moves up with it.
        Dim C As Color = SoilColor(1)
        Dim i As Integer
        ' The region tracing of the file open leaves each soil line's number in LinePoly as well.
        For i = 0 To Control(11) - 1
            ' Column 5 of LineInfo holds a soil number counted from 1.
            LinePoly(i, 1) = LineInfo(i, 5)
        Next
        Dim M As New Material()
        M.Show()
        Ctl(Of ListBox)(M, "ListBox1").SelectedIndex = 0
        ' Index 0 in the list is soil 1.
        Click(M, "Button3")
        Assert.Equal(1, Control(18))
        Assert.Equal("Lower clay", SoilName(0))
        Assert.Equal(19.0F, SoilProp(0, 0))
        Assert.Equal(C, SoilColor(0))
        ' Soil numbers are renumbered, not just the arrays. A line that used soil 1 now holds 0
        ' (no soil), and one that used soil 2 now holds 1. Column 3 of LabelInfo follows the same
        ' rule.
        Assert.Equal(0.0F, LineInfo(0, 5))
        Assert.Equal(1.0F, LineInfo(3, 5))
        Assert.Equal(0.0F, LabelInfo(0, 3))
        Assert.Equal(1.0F, LabelInfo(1, 3))
        Assert.Equal(1, Ctl(Of ListBox)(M, "ListBox1").Items.Count)
        M.Close()
    End Sub

    <Fact>
    Public Sub ManagerAddsNoMoreThanTheToolButtonsShow()
        ' 15 soils is the most the manager accepts.
        Control(18) = 15
        Dim M As New Material()
        M.Show()
        ' No dialog opens, so OnDialog is not used (its Ran check would fail). Only the refusal's
        ' message box has to be closed.
        Dim Closer As Timer = MessageCloser()
        ' PerformClick returns once Closer has closed the message box.
        Click(M, "Button1")
        Closer.Stop()
        Assert.Equal(1, Messages)
        Assert.Equal(15, Control(18))
        Assert.False(Application.OpenForms.OfType(Of Soil)().Any())
        M.Close()
    End Sub

    <Fact>
    Public Sub SavedFileKeepsTheMaterialsAndColours()
        NButton = 0
        Jselected = 2
        ' Set before the dialog so OK writes this colour into the soil's slot 19.
        SoilColor(2) = Color.Tan
        OnDialog(Of Soil)(Sub() Call New Soil().ShowDialog(),
                          Sub(D)
                              Enter(D, "TextBox1", "Fill")
                              Enter(D, "TextBox2", "17")
                              Click(D, "Button1")
                          End Sub)
        ' Writes to TempFilename, the copy that ReadSample made.
        FileSavePro()
        ' Cleared so only the saved file can bring the colour back.
        SoilColor(2) = Color.Empty
        FileReadPro()
        Change_Color2()
        Assert.Equal(3, Control(18))
        Assert.Equal("Fill", SoilName(2))
        Assert.Equal(17.0F, SoilProp(2, 0))
        ' Compared by ARGB value, because Color equality also compares the name, and a colour
        ' rebuilt from a number is not the named Color.Tan.
        Assert.Equal(Color.Tan.ToArgb(), SoilColor(2).ToArgb())
    End Sub
End Class
