' Edits the properties of the selected lines, or of one selected remark or joint, in a dialog that
' stages changes and writes them to the shared arrays only on Confirm. On load it fills ListBox1
' from SelectedLines, RemarkInfo or FreezeInfo, depending on LabelSelected and JointSelected, and
' copies line values into Templine1. Clicking an entry shows its values in the Text1 boxes and
' ComboBox1. Each text change re-stages the boxes into Templine1 or TempRainProp, and the combo
' rewrites the type code in SelectedLines. Confirm copies everything back into LineInfo, LoadInfo,
' Addition, RemarkInfo or FreezeInfo, while Cancel only restores the remark or joint status code.
Imports System.Math

Public Class LineEdit
    ''' <summary>
    ''' Working copy for row i of SelectedLines. Columns 0 to 4 mirror LineInfo columns 1 to 5. For
    ''' a Load line, columns 5 to 8 mirror LoadInfo row (column 4 value minus 1). For a Boundary
    ''' line, column 5 mirrors LineInfo column 6.
    ''' </summary>
    Dim Templine1(50, 8) As Single
    ''' <summary>
    ''' Position of the entry being edited: a SelectedLines row (the ListBox1 index) in line mode,
    ''' or a RemarkInfo or FreezeInfo row otherwise. Its default of 0 means Delete before any click
    ''' acts on entry 0.
    ''' </summary>
    Dim Iselected As Integer
    Dim AnalysisType As Integer
    ''' <summary>
    ''' Aliases the text boxes so code can address them by index; the order is not the designer
    ''' order, e.g. Text1(0) is TextBox3 and Text1(5) is TextBox1.
    ''' </summary>
    Dim Text1(7) As TextBox
    ''' <summary>
    ''' Staged rainfall values keyed by rainfall number m from 1 to 20. Column 0 holds m once that
    ''' number has been edited; columns 1 and 2 hold the two values Confirm writes to Addition.
    ''' </summary>
    Dim TempRainProp(20, 2) As Single
    ''' <summary>
    ''' Clears the mode flags on every close path, so handlers must read LabelSelected or
    ''' JointSelected before calling Me.Close().
    ''' </summary>
    Private Sub LineEdit_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        LabelSelected = False
        JointSelected = False
        Dispose()
    End Sub
    Private Sub LineEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Namestr(30) As String
        Dim i, j, k, m, n As Integer
        ' UndoRec runs before the form changes any shared array.
        UndoRec()
        Top = 0
        ' Places the form at the top right of the primary screen with a 20 pixel margin.
        Left = Screen.PrimaryScreen.Bounds.Width - Width - 20
        Delete.Enabled = True
        Text1(0) = TextBox3
        Text1(1) = TextBox4
        Text1(2) = TextBox5
        Text1(3) = TextBox6
        Text1(4) = TextBox7
        Text1(5) = TextBox1
        Text1(6) = TextBox2
        Text1(7) = TextBox8
        Text1(7).Visible = False
        Label10.Visible = False
        For i = 0 To 6
            Text1(i).Text = ""
        Next i
        ' Namestr is indexed by stored type code, so slots 15 to 26 stay empty; code 26 is listed
        ' through slot 14 below.
        Namestr(0) = "No Line"
        Namestr(1) = "GeoLine"
        Namestr(2) = "Water"
        Namestr(3) = "GeoGrid"
        Namestr(4) = "Load"
        Namestr(5) = "Limit"
        Namestr(6) = "Retaining Wall"
        Namestr(7) = "HLoad"
        Namestr(8) = "Unbond Nail"
        Namestr(9) = "Bond Nail"
        Namestr(10) = "Pile"
        Namestr(11) = "Remark"
        Namestr(12) = "Freeze Point"
        Namestr(13) = "Joint"
        Namestr(14) = "C-Force"
        Namestr(27) = "Boundary"
        Namestr(28) = "Rainfall"
        Namestr(29) = "Note Line"
        Namestr(30) = "Inactive Line"
        ' Items 0 to 10 share their index with the stored type code; items 11 to 18 map to other
        ' codes through ComboBox1_SelectedIndexChanged and ListBox1_Click.
        ComboBox1.Items.Add("No Line")
        ComboBox1.Items.Add("GeoLine")
        ComboBox1.Items.Add("Water")
        ComboBox1.Items.Add("GeoGrid")
        ComboBox1.Items.Add("Load")
        ComboBox1.Items.Add("Limit")
        ComboBox1.Items.Add("Retaining Wall")
        ComboBox1.Items.Add("HLoad")
        ComboBox1.Items.Add("Unbond Nail")
        ComboBox1.Items.Add("Bond Nail")
        ComboBox1.Items.Add("Pile")
        ComboBox1.Items.Add("Boundary")
        ComboBox1.Items.Add("Rainfall")
        ComboBox1.Items.Add("C-Force")
        ComboBox1.Items.Add("Remark")
        ComboBox1.Items.Add("Freeze Point")
        ComboBox1.Items.Add("Joint")
        ComboBox1.Items.Add("Note Line")
        ComboBox1.Items.Add("Inactive Line")
        ' Resets WallLine and the first ten Templine1 rows; any staging fired by clearing the
        ' boxes above happens before Templine1 is filled below.
        For k = 0 To 9
            For i = 0 To 35
                WallLine(k, i) = 0
            Next
        Next
        For j = 0 To 9
            For i = 0 To 8
                Templine1(j, i) = 0
            Next
        Next
        Label1.Text = "临时超载 (" & Units(1) & "/" & Units(0) & ")"
        Label2.Text = "永久超载 (" & Units(1) & "/" & Units(0) & ")"
        ListBox1.Items.Clear()
        ' Remark mode: the first RemarkInfo row with status above 1 is the one being edited and
        ' becomes the only list entry.
        If LabelSelected = True Then
            For i = 0 To Control(21) - 1
                If RemarkInfo(i, 0) > 1 Then
                    ListBox1.Items.Insert(0, Namestr(11))
                    Iselected = i
                    Exit Sub
                End If
            Next
        ElseIf JointSelected = True Then
            TextBox7.Text = Str(FreezeInfo(NowSelected, 3))
            For i = 0 To Control2(15) - 1
                If FreezeInfo(i, 0) = 21 Then
                    ListBox1.Items.Insert(0, Namestr(12))
                    Label7.Text = "Temp."
                    Iselected = i
                    Exit Sub
                ElseIf FreezeInfo(i, 0) = 22 Then
                    ListBox1.Items.Insert(0, Namestr(13))
                    Label7.Text = "EI 折减 0 - 1"
                    Iselected = i
                    Exit Sub
                End If
            Next
        Else
            ' Line mode: one entry per SelectedLines row 0 to NSelected, named by the type code in
            ' column 1, while column 0 is the LineInfo row.
            For i = 0 To NSelected
                k = SelectedLines(i, 1)
                If k = 26 Then
                    ListBox1.Items.Insert(i, Namestr(14))
                Else
                    ListBox1.Items.Insert(i, Namestr(k))
                End If
            Next
            For i = 0 To NSelected
                j = SelectedLines(i, 0)
                For k = 0 To 4
                    Templine1(i, k) = LineInfo(j, k + 1)
                Next
                k = SelectedLines(i, 1)
                ' LineInfo column 5 (Templine1 column 4) is a 1-based LoadInfo row, so a value of
                ' 3 reads LoadInfo row 2.
                If k = 4 Then 'Load
                    m = CInt(Templine1(i, 4))
                    For n = 0 To 3
                        Templine1(i, n + 5) = LoadInfo(m - 1, n)
                    Next n
                End If
                If k = 27 Then 'Boundary
                    Templine1(i, 5) = LineInfo(j, 6)
                End If
            Next i
        End If

    End Sub

    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        ' Nothing staged is written back. An edited remark returns to status 1, and an edited
        ' joint returns from 21 or 22 to 11 or 12. Abs also undoes a Delete: 22 negated to -22
        ' becomes 12.
        If LabelSelected = True Then RemarkInfo(NowSelected, 0) = 1
        If JointSelected = True Then FreezeInfo(NowSelected, 0) = Abs(FreezeInfo(NowSelected, 0)) - 10
        ActiveOn = 5
        Me.Close()
        LineActions()
    End Sub

    Private Sub Confirm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Confirm.Click
        Dim i, j, k, m As Integer
        ' A runtime error jumps to label 1, shows the message and leaves the form open, with any
        ' arrays written before the error already changed.
        On Error GoTo 1
        Saved = False
        If LabelSelected = True Then
            ' -1 is the status Delete sets, and it becomes 0 here. Otherwise the remark returns to
            ' status 1 with two numbers and the text from the boxes.
            If RemarkInfo(NowSelected, 0) = -1 Then
                RemarkInfo(NowSelected, 0) = 0
            Else
                RemarkInfo(NowSelected, 0) = 1
                RemarkInfo(NowSelected, 1) = Val(Text1(0).Text)
                RemarkInfo(NowSelected, 2) = Val(Text1(1).Text)
                Remarks(NowSelected) = Text1(4).Text
            End If
            ' Arrange1 and Arrange run before Me.Close(), so the mode flags are still set while
            ' they run.
            Arrange1()
            Arrange()
            Me.Close()
            Exit Sub
        End If
        If JointSelected = True Then
            ' A negative status comes from Delete and becomes 0; otherwise subtracting 10 turns 21
            ' or 22 into 11 or 12. Empty first two boxes leave columns 1 and 2 unchanged.
            If FreezeInfo(NowSelected, 0) < 0 Then
                FreezeInfo(NowSelected, 0) = 0
            Else
                FreezeInfo(NowSelected, 0) += -10
                If Text1(0).Text <> "" Then FreezeInfo(NowSelected, 1) = Val(Text1(0).Text)
                If Text1(1).Text <> "" Then FreezeInfo(NowSelected, 2) = Val(Text1(1).Text)
                FreezeInfo(NowSelected, 3) = Val(TextBox7.Text)
            End If
            Arrange1()
            Arrange()
            Me.Close()
            Exit Sub
        End If
        For i = 0 To NSelected
            j = SelectedLines(i, 0)
            ' Switching a line to code 30 first saves its old type code in LineInfo column 6,
            ' unless it was already 30, so the saved code is not overwritten by 30.
            If SelectedLines(i, 1) = 30 And LineInfo(j, 0) <> 30 Then
                LineInfo(j, 6) = LineInfo(j, 0)
                LineInfo(j, 0) = SelectedLines(i, 1)
            Else
                LineInfo(j, 0) = SelectedLines(i, 1)
            End If
            ' The combo stores 14 and 17 for these items, and they are written as 26 and 29, the
            ' codes Load and ListBox1_Click read. For example, combo index 13 gives SelectedLines
            ' 14, then LineInfo 26, listed through Namestr(14).
            If SelectedLines(i, 1) = 14 Then LineInfo(j, 0) = 26
            If SelectedLines(i, 1) = 17 Then LineInfo(j, 0) = 29
            For k = 0 To 4
                LineInfo(j, k + 1) = Templine1(i, k)
            Next k
            ' The LoadInfo row (Templine1 column 4 minus 1) gets columns 5 to 8, then column 2 is
            ' overwritten by the radio choice: 0 for RadioButton1, 1 for RadioButton2.
            If SelectedLines(i, 1) = 4 Then
                m = CInt(Templine1(i, 4))
                For k = 0 To 3
                    LoadInfo(m - 1, k) = Templine1(i, k + 5)
                Next k

                If RadioButton1.Checked = True Then
                    LoadInfo(m - 1, 2) = 0
                Else
                    LoadInfo(m - 1, 2) = 1
                End If
            End If
            If SelectedLines(i, 1) = 27 Then LineInfo(j, 6) = Templine1(i, 5) 'Boundary
        Next i

        ' Only rainfall numbers edited while the form was open (column 0 non-zero) are written.
        ' Number m uses Addition slot 100+(m-1)*5 and the next one, so m=3 gives slots 110 and
        ' 111.
        For i = 1 To 20
            m = CInt(TempRainProp(i, 0))
            If m > 0 Then
                Addition(100 + (m - 1) * 5) = TempRainProp(i, 1)
                Addition(100 + (m - 1) * 5 + 1) = TempRainProp(i, 2)
            End If
        Next i

        Arrange1()
        Arrange()
        Me.Close()
        Exit Sub
1:
        MsgBox(Err.Description, MsgBoxStyle.Critical, "Warning")
    End Sub


    ''' <summary>
    ''' Delete only marks entries; nothing changes in the shared line data until Confirm. A remark's
    ''' status becomes -1, a joint's status is negated, and a line's type code in SelectedLines
    ''' becomes 0, which Confirm writes to LineInfo.
    ''' </summary>
    Private Sub Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Delete.Click
        ' On any error, Resume Next at label 1 continues with the statement after the failing one.
        On Error GoTo 1
        If LabelSelected = True Then
            ListBox1.Items.RemoveAt(0)
            ListBox1.Items.Insert(0, "Deleted")
            RemarkInfo(NowSelected, 0) = -1
            Delete.Enabled = False
            Exit Sub
        ElseIf JointSelected = True Then
            ListBox1.Items.RemoveAt(0)
            ListBox1.Items.Insert(0, "Deleted")
            FreezeInfo(NowSelected, 0) = -FreezeInfo(NowSelected, 0)
            Delete.Enabled = False
            Exit Sub
        Else
            If Iselected >= 0 Then
                ListBox1.Items.RemoveAt(Iselected)
                ListBox1.Items.Insert(Iselected, "Deleted")
                If NSelected >= 0 Then SelectedLines(Iselected, 1) = 0
            End If
            Delete.Enabled = Not ListBox1.Items.Count = -1
        End If
1:
        Resume Next
    End Sub

    ''' <summary>
    ''' A line's LineInfo columns 1 to 6 go into Text1(0) to Text1(5), then type-specific branches
    ''' relabel boxes and overwrite Text1(5) and Text1(6) for Load and Rainfall. An error jumps to
    ''' the end, leaving the display as far as it got.
    ''' </summary>
    Private Sub ListBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.Click
        Dim i, j, m As Integer
        On Error GoTo 1
        ' Remark and joint entries use the row Iselected got during Load, not the list index.
        If ListBox1.Text = "Remark" Then
            For i = 0 To 1
                Text1(i).Enabled = True
                Text1(i).Text = RemarkInfo(Iselected, i + 1)
            Next i
            Text1(4).Enabled = True
            Text1(4).Text = Remarks(Iselected)
            Label7.Text = "Remark"
            Exit Sub
        ElseIf ListBox1.Text = "Freeze Point" Or ListBox1.Text = "Joint" Then
            For i = 0 To 1
                Text1(i).Enabled = True
                Text1(i).Text = FreezeInfo(Iselected, i + 1)
            Next i
            Exit Sub
        End If

        For i = 0 To 4
            Text1(i).Enabled = True
        Next i

        Iselected = ListBox1.SelectedIndex
        ' A Deleted entry shows nothing, but Iselected already points at it.
        If ListBox1.Text = "Deleted" Then Exit Sub
        j = SelectedLines(Iselected, 0)
        For i = 1 To 6
            Text1(i - 1).Text = LineInfo(j, i)
        Next
        m = LineInfo(j, 0)
        ' Reverse of ComboBox1_SelectedIndexChanged: codes 27, 28, 26, 11, 12, 13, 29 and 30 map
        ' to items 11 to 18, and any other code is used as the item index.
        Select Case m
            Case 27 'Boundary
                ComboBox1.SelectedIndex = 11
            Case 28 'Rainfall
                ComboBox1.SelectedIndex = 12
            Case Is = 26 'C-Force
                ComboBox1.SelectedIndex = 13
            Case 11 'HLoad
                ComboBox1.SelectedIndex = 14
            Case 12 'Unbond
                ComboBox1.SelectedIndex = 15
            Case 13 'Bond
                ComboBox1.SelectedIndex = 16
            Case 29 'Note Line
                ComboBox1.SelectedIndex = 17
            Case 30 'Inactive
                ComboBox1.SelectedIndex = 18
            Case Else
                ComboBox1.SelectedIndex = m
        End Select

        If ListBox1.Text = "GeoLine" Then
            Label7.Text = "材料号"
        End If
        If ListBox1.Text = "GeoGrid" Then
            Label7.Text = "材料号"
        End If
        If ListBox1.Text = "Limit" Then
            Label7.Text = "折减系数"
        End If
        If ListBox1.Text = "Unbond Nail" Then
            Label7.Text = "预加载"
        End If
        If ListBox1.Text = "Bond Nail" Then
            Label7.Text = "材料号"
        End If
        If ListBox1.Text = "Boundary" Then
            Label7.Text = "材料号"
            Label10.Visible = True
            Text1(7).Visible = True
            Text1(7).Text = LineInfo(j, 6)
        End If
        ' LoadInfo column 2 of the line's load row picks the label pair and which radio button is
        ' checked.
        If ListBox1.Text = "Load" Then
            m = LineInfo(j, 5)
            If LoadInfo(m - 1, 2) = 0 Then
                Label1.Text = "临时超载 (" & Units(1) & "/" & Units(0) & ")"
                Label2.Text = "永久超载 (" & Units(1) & "/" & Units(0) & ")"
                RadioButton1.Checked = True
            Else
                Label1.Text = "始点荷载 (" & Units(1) & "/" & Units(0) & ")"
                Label2.Text = "终点荷载 (" & Units(1) & "/" & Units(0) & ")"
                RadioButton2.Checked = True
            End If
            GroupBox1.Enabled = True
            Text1(5).Enabled = True
            Text1(6).Enabled = True
            ' Setting these boxes fires their TextChanged handlers, which stage the shown values
            ' into Templine1 at once.
            Text1(5).Text = LoadInfo(m - 1, 0)
            Text1(6).Text = LoadInfo(m - 1, 1)
            Text1(4).Visible = False
            Label7.Visible = False
        Else
            GroupBox1.Enabled = False
            Text1(4).Visible = True
            Label7.Visible = True
        End If
        If ListBox1.Text = "C-Force" Then
            Text1(4).Visible = True
            Label7.Visible = True
            Label7.Text = "集中力"
        End If
        ' Rainfall number m from LineInfo column 5 selects Addition slots 100+(m-1)*5 and the next
        ' one, the same slots Confirm writes.
        If ListBox1.Text = "Rainfall" Then
            m = LineInfo(j, 5)
            Label1.Text = "渗入深度 (" & Units(0) & ")"
            Label2.Text = "孔隙水压 (" & Units(2) & ")"
            GroupBox1.Enabled = True
            Text1(5).Enabled = True
            Text1(6).Enabled = True
            Text1(4).Visible = True
            Label7.Visible = True
            Text1(5).Text = Addition(100 + (m - 1) * 5)
            Text1(6).Text = Addition(100 + (m - 1) * 5 + 1)
            Label7.Text = "Rainfall#"
        End If
1:
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        Text1_Change(5)
    End Sub
    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged
        Text1_Change(6)
    End Sub
    Private Sub TextBox3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox3.TextChanged
        Text1_Change(0)
    End Sub
    Private Sub TextBox4_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox4.TextChanged
        Text1_Change(1)
    End Sub
    Private Sub TextBox5_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox5.TextChanged
        Text1_Change(2)
    End Sub
    Private Sub TextBox6_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox6.TextChanged
        Text1_Change(3)
    End Sub
    Private Sub TextBox7_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox7.TextChanged
        Text1_Change(4)
    End Sub

    ''' <summary>
    ''' Re-stages all the boxes after any edit, whichever box changed; Index only decides whether
    ''' box 4 is checked against a limit from Control or against 1. Rejected input is cleared, which
    ''' fires the handler again with a value of 0.
    ''' </summary>
    Sub Text1_Change(ByVal Index As Integer)
        Dim Infostr As String
        Dim Temp As Integer
        Dim m, i As Integer

        If Index = 4 Then
            Select Case ListBox1.Text
                Case "GeoLine"
                    If Val(Text1(4).Text) > Control(18) Then
                        Text1(4).Text = ""
                        Infostr = "Soil type number must be less then " & Str(Control(18) + 1)
                        MsgBox(Infostr, MsgBoxStyle.Critical, "Warning")
                        Text1(4).Focus()
                        Exit Sub
                    End If
                Case "GeoGrid"
                    If Val(Text1(4).Text) > Control(17) Then
                        Text1(4).Text = ""
                        Infostr = "Geogrid type number must be less then " & Str(Control(17) + 1)
                        MsgBox(Infostr, MsgBoxStyle.Critical, "Warning")
                        Text1(4).Focus()
                        Exit Sub
                    End If
                Case "Bond Nail"
                    If Val(Text1(4).Text) > Control(14) Then
                        Text1(4).Text = ""
                        Infostr = "Soil Nail type number must be less then " & Str(Control(14) + 1)
                        MsgBox(Infostr, MsgBoxStyle.Critical, "Warning")
                        Text1(4).Focus()
                        Exit Sub
                    End If
                Case "Limit"
                    If Val(Text1(4).Text) > 1 Then
                        Text1(4).Text = ""
                        Infostr = "Reduction factor should not be greater then 1"
                        MsgBox(Infostr, MsgBoxStyle.Critical, "Warning")
                        Text1(4).Focus()
                        Exit Sub
                    End If
            End Select
        End If

        ' Rainfall values are staged by rainfall number, not list position, so two lines with the
        ' same number share one staged pair.
        If ListBox1.Text = "Rainfall" Then
            Temp = SelectedLines(Iselected, 0)
            m = LineInfo(Temp, 5)
            TempRainProp(m, 0) = m
            TempRainProp(m, 1) = Val(Text1(5).Text)
            TempRainProp(m, 2) = Val(Text1(6).Text)
        End If

        ' For a Load, Text1(5) and Text1(6) land in Templine1 columns 5 and 6, which Confirm
        ' copies to LoadInfo columns 0 and 1.
        If ListBox1.Text = "Load" Then
            For i = 0 To 6
                Templine1(Iselected, i) = Val(Text1(i).Text)
            Next i
        End If

        For i = 0 To 4
            Templine1(Iselected, i) = Val(Text1(i).Text)
        Next i

        ' For a Boundary, Text1(7) goes to column 5, which Confirm writes to LineInfo column 6.
        If ListBox1.Text = "Boundary" Then
            Templine1(Iselected, 5) = Val(Text1(7).Text)
        End If
    End Sub
    ''' <summary>
    ''' Items 11 to 16 and 18 become codes 27, 28, 14, 11, 12, 13 and 30. Other items, including 17,
    ''' keep their index, and Confirm later turns 14 and 17 into 26 and 29.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged

        Select Case ComboBox1.SelectedIndex
            Case 11
                SelectedLines(Iselected, 1) = 27 'Boundary
            Case 12
                SelectedLines(Iselected, 1) = 28 'Rainfall
            Case 13
                SelectedLines(Iselected, 1) = 14 'C-Force
            Case 14
                SelectedLines(Iselected, 1) = 11 'HLoad
            Case 15
                SelectedLines(Iselected, 1) = 12 'Unbond Nail
            Case 16
                SelectedLines(Iselected, 1) = 13 'Bond Nail
            Case 18
                SelectedLines(Iselected, 1) = 30 'Inactive
            Case Else
                SelectedLines(Iselected, 1) = ComboBox1.SelectedIndex
        End Select
    End Sub

    ''' <summary>
    ''' Only relabels the two load boxes; Confirm reads which button is checked when it writes
    ''' LoadInfo column 2.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        If RadioButton1.Checked = True Then
            Label1.Text = "临时超载 (" & Units(1) & "/" & Units(0) & ")"
            Label2.Text = "永久超载 (" & Units(1) & "/" & Units(0) & ")"
        Else
            Label1.Text = "始点荷载 (" & Units(1) & "/" & Units(0) & ")"
            Label2.Text = "终点荷载 (" & Units(1) & "/" & Units(0) & ")"
        End If
    End Sub

    Private Sub TextBox8_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox8.TextChanged
        Text1_Change(3)
    End Sub
End Class
