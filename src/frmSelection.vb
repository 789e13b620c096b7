''' <summary>
''' A popup menu of actions for the currently selected lines. Each label click or combo choice asks
''' a Yes/No question, then stores a numeric action code in the shared ActiveOn. It then closes the
''' form and calls LineActions, which acts on that code. ComboBox1 also sets the shared
''' SelectedLineType before asking. ComboBox2 adds 14 to its index, so its choices come after the
''' fixed codes 0 to 13. ActiveOn, and SelectedLineType for a type change, must be set before
''' LineActions is called.
''' </summary>
Public Class frmSelection

    Private Sub frmSelection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Opens the menu at the panel position held in the shared PanelpY and PanelpX.
        Me.Top = PanelpY
        Me.Left = PanelpX
        ' The order of these items fixes the SelectedIndex values that
        ' ComboBox1_SelectedIndexChanged maps to line type codes, so inserting or reordering items
        ' changes which type is applied.
        ComboBox1.Items.Add("No Line")
        ComboBox1.Items.Add("GeoLine")
        ComboBox1.Items.Add("Water")
        ComboBox1.Items.Add("GeoGrid")
        ComboBox1.Items.Add("Load")
        ComboBox1.Items.Add("Limit")
        ComboBox1.Items.Add("Retaining Wall")
        ComboBox1.Items.Add("Unbond Nail")
        ComboBox1.Items.Add("Bond Nail")
        ComboBox1.Items.Add("Pile")
        ComboBox1.Items.Add("Boundary")
        ComboBox1.Items.Add("Rainfall")
        ComboBox1.Items.Add("C-Force")
        ComboBox1.Items.Add("Note Line")
        ComboBox1.Items.Add("Inactive Line")
    End Sub
    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click
        Dim msgboxstyle As Integer
        ' Style 4 shows Yes and No buttons. Only No cancels; any other result carries on with the
        ' action.
        msgboxstyle = MsgBox("你要删除线条吗?", 4, "Delete")

        If msgboxstyle = MsgBoxResult.No Then
            Exit Sub
        Else
            ' Each handler writes its own code: edit 0, delete 1, soil-line inactive/active 2/3,
            ' type change 4, deselect 5, connect 6, internal forces 7, non-soil inactive/active
            ' 8/9, selected inactive/active 10/11, right/left end moves 12/13.
            ActiveOn = 1
            ' Closing first dismisses the menu, but the handler still goes on to call LineActions
            ' with the code just stored.
            Me.Close()
            Call LineActions()
        End If
    End Sub

    Private Sub Label3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label3.Click
        Dim msgboxstyle As Integer
        msgboxstyle = MsgBox("你要解除土体线条功能吗?", 4, "Inactive")

        If msgboxstyle = MsgBoxResult.No Then
            Exit Sub
        Else
            ActiveOn = 2
            Me.Close()
            Call LineActions()
        End If
    End Sub

    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        Dim msgboxstyle As Integer
        msgboxstyle = MsgBox("你要恢复土体线条功能吗？", 4, "Active")

        If msgboxstyle = MsgBoxResult.No Then
            Exit Sub
        Else
            ActiveOn = 3
            Me.Close()
            Call LineActions()
        End If
    End Sub

    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click

        Dim msgboxstyle As Integer

        msgboxstyle = MsgBox("你要编辑线条吗?", 4, "Edit")

        If msgboxstyle = MsgBoxResult.No Then
            Exit Sub
        Else
            ActiveOn = 0
            Me.Close()
            Call LineActions()
        End If

    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Dim msgboxstyle As Integer
        ' Indexes 0 to 6 pass through unchanged, while 7 to 14 map to codes that are not
        ' consecutive. For example, index 7 ("Unbond Nail") becomes 8, index 10 ("Boundary")
        ' becomes 27, and index 12 ("C-Force") becomes 26.
        SelectedLineType = ComboBox1.SelectedIndex
        If ComboBox1.SelectedIndex = 7 Then SelectedLineType = 8
        If ComboBox1.SelectedIndex = 8 Then SelectedLineType = 9
        If ComboBox1.SelectedIndex = 9 Then SelectedLineType = 10
        If ComboBox1.SelectedIndex = 10 Then SelectedLineType = 27
        If ComboBox1.SelectedIndex = 11 Then SelectedLineType = 28
        If ComboBox1.SelectedIndex = 12 Then SelectedLineType = 26
        If ComboBox1.SelectedIndex = 13 Then SelectedLineType = 29
        If ComboBox1.SelectedIndex = 14 Then SelectedLineType = 30

        msgboxstyle = MsgBox("你要改变线条种类吗?", 4, "Line Type")

        If msgboxstyle = MsgBoxResult.No Then
            Exit Sub
        Else
            ' Code 4 makes LineActions work with the SelectedLineType chosen above.
            ActiveOn = 4
            Me.Close()
            Call LineActions()
        End If
    End Sub

    Private Sub Label6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label6.Click
        Dim msgboxstyle As Integer
        msgboxstyle = MsgBox("你要放弃选择吗?", 4, "Deselect")

        If msgboxstyle = MsgBoxResult.No Then
            Exit Sub
        Else
            ActiveOn = 5
            Me.Close()
            Call LineActions()
        End If
    End Sub

    Private Sub Label5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label5.Click
        Dim msgboxstyle As Integer
        msgboxstyle = MsgBox("你要连接这些点或线吗？", 4, "Connection")

        If msgboxstyle = MsgBoxResult.No Then
            Exit Sub
        Else
            ActiveOn = 6
            Me.Close()
            Call LineActions()
        End If
    End Sub

    Private Sub Label7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label7.Click
        Dim msgboxstyle As Integer
        ' Code 7 asks LineActions for the internal forces of the selected structural elements.
        msgboxstyle = MsgBox("你要结构单元的内力吗？", 4, "Internal Forces")

        If msgboxstyle = MsgBoxResult.No Then
            Exit Sub
        Else
            ActiveOn = 7
            Me.Close()
            Call LineActions()
        End If
    End Sub

    Private Sub Label8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label8.Click
        Dim msgboxstyle As Integer
        msgboxstyle = MsgBox("你要解除非土体线条功能吗？", 4, "Inactive")

        If msgboxstyle = MsgBoxResult.No Then
            Exit Sub
        Else
            ActiveOn = 8
            Me.Close()
            Call LineActions()
        End If
    End Sub

    Private Sub Label9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label9.Click
        Dim msgboxstyle As Integer
        msgboxstyle = MsgBox("你要恢复非土体线条功能吗？", 4, "Active")

        If msgboxstyle = MsgBoxResult.No Then
            Exit Sub
        Else
            ActiveOn = 9
            Me.Close()
            Call LineActions()
        End If
    End Sub

    Private Sub Label11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label11.Click
        Dim msgboxstyle As Integer
        msgboxstyle = MsgBox("你要解除所选线条功能吗？", 4, "Inactive")

        If msgboxstyle = MsgBoxResult.No Then
            Exit Sub
        Else
            ActiveOn = 10
            Me.Close()
            Call LineActions()
        End If
    End Sub

    Private Sub Label10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label10.Click
        Dim msgboxstyle As Integer
        msgboxstyle = MsgBox("你要恢复所选线条功能吗？", 4, "Active")

        If msgboxstyle = MsgBoxResult.No Then
            Exit Sub
        Else
            ActiveOn = 11
            Me.Close()
            Call LineActions()
        End If
    End Sub

    Private Sub Label12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label12.Click
        Dim msgboxstyle As Integer
        ' Code 12 moves the right end of the line to a chosen line, and code 13 below moves the
        ' left end.
        msgboxstyle = MsgBox("将线条右端移至指定线条吗？", 4, "Active")

        If msgboxstyle = MsgBoxResult.No Then
            Exit Sub
        Else
            ActiveOn = 12
            Me.Close()
            Call LineActions()
        End If
    End Sub

    Private Sub Label13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label13.Click
        Dim msgboxstyle As Integer
        msgboxstyle = MsgBox("将线条左端移至指定线条吗？", 4, "Active")

        If msgboxstyle = MsgBoxResult.No Then
            Exit Sub
        Else
            ActiveOn = 13
            Me.Close()
            Call LineActions()
        End If
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        Dim msgboxstyle As Integer
        ' The prompt is the chosen item's own text followed by " ?". ComboBox2's items are not
        ' filled in this class.
        msgboxstyle = MsgBox(ComboBox2.Text + " ?", 4, "Generation")

        If msgboxstyle = MsgBoxResult.No Then
            Exit Sub
        Else
            ' The index is offset past the fixed codes, so index 0 gives 15 minus one, that is 14,
            ' and index 2 gives 16.
            ActiveOn = 14 + ComboBox2.SelectedIndex
            Me.Close()
            Call LineActions()
        End If
    End Sub

End Class
