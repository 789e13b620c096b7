' Lets the user start a new project or open one by name from dsFileName's dbName table, or browse
' for a file through a fixed first list entry. Both option handlers and both open paths set shared
' module flags and file settings before calling OpenFilePro1 or OpenFilePro2.
Imports System.Data.OleDb

Public Class FILE_SELECTION

    Private Sub FILE_SELECTION_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any error during load is shown, and Resume Next then continues from the statement after
        ' the one that failed.
        On Error GoTo L0
        ExitProjectOpt.Checked = True
        FillFileList()
        Exit Sub
L0:
        MsgBox(Err.Description, MsgBoxStyle.Exclamation)
        Resume Next
    End Sub
    Sub FillFileList()
        Dim TempStr As String
        Dim MyIndex As Integer

        ' Names come from column 1 of each row. Inserting at i + 1 keeps table order behind the
        ' fixed entry at index 0, and an empty table leaves only that entry.
        MyIndex = dsFileName.Tables(dbName).Rows.Count
        List1.Items.Insert(0, "<<浏览其他文件>>")
        For i = 0 To MyIndex - 1
            TempStr = dsFileName.Tables(dbName).Rows(i).Item(1)
            List1.Items.Insert(i + 1, TempStr)
        Next
    End Sub

    Private Sub NewProjectOpt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewProjectOpt.CheckedChanged
        ' The two options clear each other, and only the open-existing option enables the list.
        If NewProjectOpt.Checked = True Then
            List1.Enabled = False
            ExitProjectOpt.Checked = False
        End If
    End Sub

    Private Sub ExitProjectOpt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitProjectOpt.CheckedChanged
        If ExitProjectOpt.Checked = True Then
            List1.Enabled = True
            NewProjectOpt.Checked = False
        End If
    End Sub

    Private Sub CancelBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBtn.Click
        VSMain.Show()
        Me.Close()
    End Sub

    Private Sub OKBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKBtn.Click
        If NewProjectOpt.Checked = True Then
            Setting.ShowDialog()
        Else
            ' The fixed entry sets Saved and NeverSaved before calling OpenFilePro1. A named entry
            ' opens through OpenFilePro2 as FileType 1, and if Flag2 is left set, it is cleared
            ' and OpenFilePro1 runs instead.
            If List1.Text = "<<浏览其他文件>>" Then
                Saved = True
                NeverSaved = False
                OpenFilePro1()
            Else
                FileName = List1.Text
                FileType = 1
                OpenFilePro2()
                If Flag2 = True Then
                    Flag2 = False
                    OpenFilePro1()
                End If
            End If
        End If
        Me.Close()
    End Sub

    Private Sub List1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles List1.DoubleClick
        ' Repeats the open-existing branch of OKBtn_Click without checking which option is
        ' selected.
        If List1.Text = "<<浏览其他文件>>" Then
            Saved = True
            NeverSaved = False
            OpenFilePro1()
        Else
            FileName = List1.Text
            FileType = 1
            OpenFilePro2()
            If Flag2 = True Then
                Flag2 = False
                OpenFilePro1()
            End If
        End If
        Me.Close()
    End Sub
End Class
