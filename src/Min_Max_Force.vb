' Legend range dialog: minimum and maximum of the force/contour legend.
Public Class Min_Max_Force

    ''' <summary>
    ''' The legend's title tells whose legend was clicked: ReinforceDraw's reinforcement forces
    ''' (MinReinf, MaxReinf) or a finite-element contour plot of ContourDraw6 (Valuemin, Valuemax).
    ''' </summary>
    Private Function ReinforceLegend() As Boolean
        Return VSMain.Force_Label.Text.StartsWith("Reinforcement")
    End Function

    Private Sub Min_Max_Force_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If ReinforceLegend() Then
            TextBox1.Text = MinReinf
            TextBox2.Text = MaxReinf
        Else
            TextBox1.Text = Valuemin
            TextBox2.Text = Valuemax
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If Val(TextBox1.Text) >= Val(TextBox2.Text) Then
            MsgBox("最小值必须小于最大值")
            Exit Sub
        End If
        ' The legend is drawn again over the new range by the routine that drew it.
        If ReinforceLegend() Then
            MinReinf = Val(TextBox1.Text)
            MaxReinf = Val(TextBox2.Text)
            Clear()
            ReLabel()
            ReinforceDraw()
        Else
            Valuemin = Val(TextBox1.Text)
            Valuemax = Val(TextBox2.Text)
            Clear()
            ReLabel()
            ' A legend titled with the length unit is a displacement plot (unit code 1); the others are stresses.
            If VSMain.Force_Label.Text = Units(0) Then ContourDraw6(PageNo, 1) Else ContourDraw6(PageNo, 2)
        End If
        Close()
    End Sub
End Class
