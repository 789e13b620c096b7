' Slope-stability analysis window: search settings, FS legend, reinforcement tables, resisting-pile results.
Public Class frmAnalysis
    Public FSButton(5) As Button
    Public FSLabel(5) As Label

    Public Sub New()
        InitializeComponent()
        Dim FSColor() As Color = {Color.Red, Color.DarkOrange, Color.Gold, Color.LimeGreen, Color.DodgerBlue, Color.Purple}
        For I As Integer = 0 To 5
            FSButton(I) = New Button With {.Name = "FSButton" & I, .BackColor = FSColor(I), .UseVisualStyleBackColor = False, .Location = New Point(15, 25 + 30 * I), .Size = New Size(40, 23), .TabIndex = 2 + 2 * I}
            FSLabel(I) = New Label With {.Name = "FSLabel" & I, .AutoSize = True, .Location = New Point(65, 30 + 30 * I), .TabIndex = 3 + 2 * I}
            Result1.Controls.Add(FSButton(I))
            Result1.Controls.Add(FSLabel(I))
        Next
    End Sub

    Public Sub PrintingPro()
        Flag2 = True
    End Sub
End Class
