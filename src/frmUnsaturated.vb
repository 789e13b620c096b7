' Transient / free-surface seepage run dialog; TimeStep() writes Label1 and enables Button2.
Public Class frmUnsaturated

    ' The duration and transient switch the solvers read, then the solve the opening button chose:
    ' free boundary (Button14 sets ISeep = 1) or phreatic line (Button13 sets ISeep = 3). The first
    ' pass gets the sweep cap the menu's phreatic run sets; with Ncount 1 the duration may cap it
    ' lower.
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Hours = Val(TextBox1.Text)
        Transient = CheckBox1.Checked
        NET = 6000
        If ISeep = 1 Then
            Flow_Main2(1)
        Else
            Flow_Main(1)
        End If
    End Sub

    ' After the time-step estimate, on to the results.
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        frmFlow.Show()
    End Sub
End Class
