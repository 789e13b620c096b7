' Lets the user delete or move every line endpoint that sits on the selected point (U1, W1), or
' copy typed coordinates to the main window's toolbar. Both edit handlers call UndoRec first, then
' scan the shared LineInfo table, close the form and redraw. In LineInfo, column 0 > 0 marks an
' active line, columns 1–2 hold one endpoint and columns 3–4 the other.
Imports System.Math

Public Class PointEdit
    Private Sub PointEdit_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Whichever button closes the form, the two end markers at index NSelected are set blue
        ' here.
        EndShape1(NSelected).BackColor = Color.Blue
        EndShape1(NSelected).BorderColor = Color.Blue
        EndShape2(NSelected).BackColor = Color.Blue
        EndShape2(NSelected).BorderColor = Color.Blue
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim K As Integer
        Dim Ua, Ub, Wa, Wb, RR As Single
        UndoRec()
        ' Any active line with either endpoint within 0.5 of (U1, W1) gets its flag cleared to 0,
        ' so loops testing > 0 skip it. For example, an endpoint at (3.3, 4) against (3, 4) gives
        ' RR = 0.3 and is removed.
        Tol = 0.5
        For K = 0 To LineNumber - 1
            If LineInfo(K, 0) > 0 Then
                Ua = LineInfo(K, 1) : Wa = LineInfo(K, 2)
                Ub = LineInfo(K, 3) : Wb = LineInfo(K, 4)
                RR = Sqrt((Ua - U1) * (Ua - U1) + (Wa - W1) * (Wa - W1))
                If RR < Tol Then LineInfo(K, 0) = 0
                RR = Sqrt((Ub - U1) * (Ub - U1) + (Wb - W1) * (Wb - W1))
                If RR < Tol Then LineInfo(K, 0) = 0
            End If
        Next K
        Me.Close()
        Arrange1()
        Arrange()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim K As Integer
        Dim Ua, Ub, Wa, Wb, RR As Single
        Dim Un, Wn As Single
        ' Empty or non-numeric text ends the handler here, before anything is recorded or moved.
        If Not Single.TryParse(TextBox1.Text, Un) OrElse Not Single.TryParse(TextBox2.Text, Wn) Then Exit Sub
        UndoRec()
        ' With the tighter 0.05 tolerance, only endpoints that coincide with the selected point
        ' move, and both ends of one line move if both match.
        Tol = 0.05
        U2 = Un : W2 = Wn
        For K = 0 To LineNumber - 1
            If LineInfo(K, 0) > 0 Then
                Ua = LineInfo(K, 1) : Wa = LineInfo(K, 2)
                Ub = LineInfo(K, 3) : Wb = LineInfo(K, 4)
                RR = Sqrt((Ua - U1) * (Ua - U1) + (Wa - W1) * (Wa - W1))
                If RR < Tol Then
                    LineInfo(K, 1) = U2
                    LineInfo(K, 2) = W2
                End If
                RR = Sqrt((Ub - U1) * (Ub - U1) + (Wb - W1) * (Wb - W1))
                If RR < Tol Then
                    LineInfo(K, 3) = U2
                    LineInfo(K, 4) = W2
                End If
            End If
        Next K
        Me.Close()
        ' Control(20) = 10 takes the lighter Redrawing/ReLabel path instead of rearranging.
        If Control(20) <> 10 Then
            Arrange1()
            Arrange()
        Else
            Redrawing()
            ReLabel()
        End If
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        ' The raw, unvalidated box text is copied as "(u, w)".
        VSMain.ToolStripTextBox1.Text = "(" & TextBox1.Text & ", " & TextBox2.Text & ")"
    End Sub
End Class
