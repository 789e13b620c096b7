' Shoring / resisting-pile results window (filled by the Shoring module).
Public Class Shoring_Results
    Public SHButton(4) As Button

    Public Sub New()
        InitializeComponent()
        SHButton(0) = SHButton0 : SHButton(1) = SHButton1 : SHButton(2) = SHButton2 : SHButton(3) = SHButton3 : SHButton(4) = SHButton4
    End Sub

    Private Sub Shoring_Results_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        DataGridView1.Rows.Clear()
        DataGridView2.Rows.Clear()
        Clear() : ReLabel()
    End Sub

    ''' <summary>
    ''' Draws one diagram of the last run along the wall in the button's colour, as PSMDraw draws
    ''' the first: 0 moment, 1 shear, 2 earth pressure, 3 deflection (InternalData columns 41 to
    ''' 38), 4 surface settlement behind the wall (column 43 at the stations of this stage).
    ''' </summary>
    Private Sub SHButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SHButton0.Click, SHButton1.Click, SHButton2.Click, SHButton3.Click, SHButton4.Click
        Dim I As Integer, K As Integer = Array.IndexOf(SHButton, sender)
        CurveMode = 2 : Shoring.PrintIndex = K
        For I = 0 To Shoring.mRow
            If K = 4 Then
                Fsurface(I, 0) = Shoring.Accumulated1(Shoring.IStage, I, 6) : Fsurface(I, 1) = InternalData(I, 43)
            Else
                Fsurface(I, 0) = InternalData(I, 41 - K) : Fsurface(I, 1) = InternalData(I, 0)
            End If
        Next
        Shoring.NPrint = Shoring.mRow - 2 : Npoint = Shoring.mRow + 1
        PenColor = SHButton(K).BackColor
        PenThick = 2 : Pen_One = New Pen(PenColor, PenThick)
        VSMain.SFDraw2()
    End Sub
End Class
