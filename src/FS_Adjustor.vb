''' <summary>
''' Lets the user choose a safety-factor range within the shared MinFS and MaxFS bounds; on
''' acceptance it stores the range in MinFS1 and MaxFS1, sets PDFStatus1 to 2 and calls Shading with
''' 8 before closing.
''' </summary>
Public Class FS_Adjustor

    Private Sub FS_Adjustor_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        If MaxFS > 10 Then MaxFS = 10
        ' A MinFS above the cap of 10, for example 12, lifts MaxFS to 22.
        If MinFS > MaxFS Then MaxFS = MinFS + 10
        Label3.Text = Format(MinFS, "#.###")
        Label4.Text = Format(MaxFS, "#.###")
        TextBox1.Text = Format(MinFS, "#.###")
        TextBox2.Text = Format(MaxFS, "#.###")
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub


    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        MinFS1 = Val(TextBox1.Text)
        MaxFS1 = Val(TextBox2.Text)
        ' Each bound tolerates 0.2 of slack, so with MinFS at 1.3 an entry of 1.1 still passes.
        If MinFS1 + 0.2 < MinFS Then
            MsgBox("设置的安全系数太小")
            Exit Sub
        End If
        If MaxFS1 - 0.2 > MaxFS Then
            MsgBox("设置的安全系数太大")
            Exit Sub
        End If
        If MaxFS1 < MinFS1 Then
            MsgBox("设置的最大FS小于最小FS")
            Exit Sub
        End If
        PDFStatus1 = 2
        Call Shading(8, MinFS1, MaxFS1)
        Me.Close()

    End Sub
End Class
