' Material manager: create, edit and delete soils, reinforcements, nails, wall blocks and shoring sections (modeless).
Public Class Material

    ''' <summary>
    ''' One tab per material set: soils (Control(18)), geogrids (Control(17)), nails (Control(14)),
    ''' wall blocks (Control2(2)) and shoring sections (Control2(12)). The lists are refilled each
    ''' time the window is opened or activated, so edits made through the tool buttons show here too.
    ''' </summary>
    Private Sub Material_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load, MyBase.Activated
        Material_List()
    End Sub

    Private Sub Material_List()
        Fill(ListBox1, SoilName, Control(18))
        Fill(ListBox2, GridName, Control(17))
        Fill(ListBox3, NailName, Control(14))
        Fill(ListBox4, WallName, Control2(2))
        Fill(ListBox5, ShoringName, Control2(12))
    End Sub

    Private Sub Fill(ByVal L As ListBox, ByVal Names() As String, ByVal N As Integer)
        Dim i As Integer
        L.Items.Clear()
        For i = 0 To N - 1
            L.Items.Add(CStr(i + 1) & "   " & Names(i))
        Next
    End Sub

    Private Function Count() As Integer
        Select Case TabControl1.SelectedIndex
            Case 0 : Count = Control(18)
            Case 1 : Count = Control(17)
            Case 2 : Count = Control(14)
            Case 3 : Count = Control2(2)
            Case Else : Count = Control2(12)
        End Select
    End Function

    Private Function Selected() As Integer
        Selected = CType(TabControl1.SelectedTab.Controls(0), ListBox).SelectedIndex
    End Function

    ''' <summary>
    ''' Opens the item dialog of the current tab on Jselected; NButton tells it to edit (1) or add.
    ''' </summary>
    Private Sub ShowItem()
        Select Case TabControl1.SelectedIndex
            Case 0 : Soil.ShowDialog()
            Case 1 : Grid.ShowDialog()
            Case 2 : Nail.ShowDialog()
            Case 3 : MSE.ShowDialog()
            Case Else : Shore1.ShowDialog()
        End Select
        Material_List()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' A set holds no more items than both its arrays and its tool buttons have room for:
        ' 15 soils, 8 geogrids, 8 nails, 3 wall blocks and 6 shoring sections.
        Dim MaxN() As Integer = {15, 8, 8, 3, 6}
        If Count() >= MaxN(TabControl1.SelectedIndex) Then
            MsgBox("No more than " & CStr(MaxN(TabControl1.SelectedIndex)) & " materials of this kind", MsgBoxStyle.Exclamation, "Data Check Warning")
            Exit Sub
        End If
        NButton = 0
        Jselected = Count()
        ShowItem()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If Selected() < 0 Then Exit Sub
        NButton = 1
        Jselected = Selected()
        ShowItem()
    End Sub

    ''' <summary>
    ''' Deletes the selected item: the later items move up one place, and the 1-based material
    ''' numbers the model holds for that set follow them; references to the deleted item become 0.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim K As Integer = Selected()
        If K < 0 Then Exit Sub
        Select Case TabControl1.SelectedIndex
            Case 0
                Renumber(1, K + 1, Control(18))
                Remove(SoilName, SoilProp, SoilColor, Control(18), K)
            Case 1
                Renumber(3, K + 1, Control(17))
                Remove(GridName, GridProp, GridColor, Control(17), K)
            Case 2
                Renumber(9, K + 1, Control(14))
                Remove(NailName, NailProp, NailColor, Control(14), K)
            Case 3
                Renumber(6, K + 1, Control2(2))
                Remove(WallName, WallProp, WallColor, Control2(2), K)
            Case Else
                Renumber(10, K + 1, Control2(12))
                Remove(ShoringName, ShoringProp, ShoreColor, Control2(12), K)
        End Select
        Saved = False
        Arrange()
        Material_List()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Me.Close()
    End Sub

    Private Sub Remove(ByVal Names() As String, ByVal Props(,) As Single, ByVal Colors() As Color, ByRef N As Integer, ByVal K As Integer)
        Dim i, j As Integer
        Dim C As Color = Colors(K)
        For i = K To N - 2
            Names(i) = Names(i + 1)
            For j = 0 To 19
                Props(i, j) = Props(i + 1, j)
            Next
            Colors(i) = Colors(i + 1)
        Next
        Names(N - 1) = ""
        For j = 0 To 19
            Props(N - 1, j) = 0
        Next
        ' The deleted item's colour goes to the freed place, for the next item added.
        Colors(N - 1) = C
        N = N - 1
    End Sub

    ''' <summary>
    ''' Lines of type LType (soils: types 1 and 27, and the region tables) hold material K of N in
    ''' column 5.
    ''' </summary>
    Private Sub Renumber(ByVal LType As Integer, ByVal K As Integer, ByVal N As Integer)
        Dim i As Integer
        For i = 0 To Control(11) - 1
            If LineInfo(i, 0) = LType Or (LType = 1 And LineInfo(i, 0) = 27) Then LineInfo(i, 5) = NewNumber(LineInfo(i, 5), K, N)
            If LType = 1 Then LinePoly(i, 1) = NewNumber(LinePoly(i, 1), K, N)
        Next
        If LType <> 1 Then Exit Sub
        For i = 0 To Control2(0) - 1
            LabelInfo(i, 3) = NewNumber(LabelInfo(i, 3), K, N)
            PolygonGroup(i, 50) = NewNumber(PolygonGroup(i, 50), K, N)
        Next
    End Sub

    ' Numbers above N (a wall stored as 10 for mixed units) are not items of the set.
    Private Function NewNumber(ByVal V As Single, ByVal K As Integer, ByVal N As Integer) As Single
        NewNumber = V
        If V = K Then NewNumber = 0
        If V > K And V <= N Then NewNumber = V - 1
    End Function

    ''' <summary>
    ''' The item dialogs' OK check: a name, and a number in every value box. What names the item in
    ''' the message, as in "Soil inputs must be numbers"; the first box in error takes the focus.
    ''' </summary>
    Friend Shared Function InputsAccepted(ByVal Name As TextBox, ByVal Values() As TextBox, ByVal What As String) As Boolean
        If Trim(Name.Text) = "" Then
            MsgBox("Name must not be empty", MsgBoxStyle.Exclamation, "Data Check Warning")
            Return False
        End If
        For Each Box As TextBox In Values
            If Not IsNumeric(Box.Text) Then
                MsgBox(What & " inputs must be numbers", MsgBoxStyle.Exclamation, "Data Check Warning")
                Box.Focus()
                Return False
            End If
        Next
        Return True
    End Function
End Class
