''' <summary>
''' Builds a layered excavation slope from a small form. ComClose_Click reads the toe point, slope
''' angle, bracing settings and a grid of layer-top elevations with soil names into fields and the
''' shared Fsurface1 table. DataCheck3 validates these and sets ErroFlag, and Slope_Generator runs
''' only when that flag stays 0. The generator fills the Templineinfo scratch table, then emits
''' boundary, slope-face, brace and label records. Line records go through SlopeLineMaker, which
''' reads the SX, SY, EX and EY fields as endpoints, so each call site sets those four fields first.
''' </summary>
Public Class QuickSlope

    ''' <summary>
    ''' Index of the last layer row, so loops run 0 To NSlopeSoil inclusive; it is -1 when the grid
    ''' has no layer rows.
    ''' </summary>
    Private NSlopeSoil As Integer
    Private WX As Single
    Private WY As Single
    Private SlopeAngle As Single
    ''' <summary>
    ''' TBE and BBE bound the evenly spaced horizontal lines drawn when Check2 is checked; NB is how
    ''' many are drawn, accepted from 1 to 20.
    ''' </summary>
    Private TBE As Single
    Private BBE As Single
    Private NB As Integer
    ''' <summary>
    ''' DataCheck3 sets this to 1 on the first failed check, and ComClose_Click then stops before
    ''' anything is generated.
    ''' </summary>
    Private ErroFlag As Integer

    ''' <summary>
    ''' Left and right x limits of the model, each inset 10% of the X0..X1 width.
    ''' </summary>
    Private SX0 As Single
    Private EX0 As Single

    ''' <summary>
    ''' Scratch endpoints read by SlopeLineMaker.
    ''' </summary>
    Private SX As Single
    Private EX As Single
    Private SY As Single
    Private EY As Single


    Private Declare Function ShellExecute _
    Lib "shell32.dll" Alias "ShellExecuteA" ( _
        ByVal hWnd As Long, _
        ByVal lpOperation As String, _
        ByVal lpFile As String, _
        ByVal lpParameters As String, _
        ByVal lpDirectory As String, _
        ByVal nShowCmd As Long) As Long

    Private Sub QuickSlope_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.Top = 0
        Me.Left = Screen.PrimaryScreen.Bounds.Width - Me.Width

        ' A row's soil index is its position in this list of Control(18) names.
        Dim sc As DataGridViewComboBoxColumn = DataGridView1.Columns(1)
        sc.Items.Clear()

        For I As Integer = 0 To Control(18) - 1
            sc.Items.Add(SoilName(I))
        Next I
    End Sub


    Private Sub Delet_Click(sender As System.Object, e As System.EventArgs) Handles Delet.Click
        ' The placeholder new row is not a stored row and cannot be removed.
        If DataGridView1.CurrentRow.IsNewRow = False Then
            DataGridView1.Rows.RemoveAt(DataGridView1.CurrentRow.Index)
        End If
    End Sub

    Private Sub ComHelp_Click(sender As System.Object, e As System.EventArgs) Handles ComHelp.Click
        ' A failure to open the manual is ignored by jumping past the call.
        On Error GoTo line
        System.Diagnostics.Process.Start(VSPath & "UsersManual-V7-CN.pdf")
line:
    End Sub

    Private Sub ComCancel_Click(sender As System.Object, e As System.EventArgs) Handles ComCancel.Click
        Me.Close()
    End Sub

    Private Sub ComClose_Click(sender As System.Object, e As System.EventArgs) Handles ComClose.Click
        WX = Val(_Text1_0.Text)
        WY = Val(_Text1_1.Text)
        SlopeAngle = Val(_Text1_2.Text)
        TBE = Val(_Text1_3.Text)
        BBE = Val(_Text1_4.Text)
        NB = Val(_Text1_5.Text)

        ' With X0=0 and X1=100, SX0 ends as 10 and EX0 as 90.
        SX0 = (X1 - X0) * 0.1
        EX0 = X1 - SX0
        SX0 = X0 + SX0

        Dim I As Integer
        Dim J As Integer

        ' The last grid row is the empty new-entry row, so only the first TR rows are layers.
        Dim TR As Integer = DataGridView1.Rows.Count - 1
        For I = 0 To TR - 1
            Fsurface1(I, 0) = DataGridView1.Rows(I).Cells(0).Value
            For J = 0 To Control(18) - 1
                ' Soil is stored 1-based; a name with no match leaves the earlier Fsurface1(I, 1)
                ' value in place.
                If DataGridView1.Rows(I).Cells(1).Value = SoilName(J) Then
                    Fsurface1(I, 1) = J + 1
                    Exit For
                End If
            Next J
        Next I

        NSlopeSoil = TR - 1

        ErroFlag = 0

        Call DataCheck3()
        If ErroFlag = 1 Then Exit Sub
        Call Slope_Generator()
        Me.Close()
    End Sub

    Private Sub DataCheck3()

        Dim I As Object
        Dim K As Single

        K = 3.14159 / 180

        ' The toe must lie inside the same 10% margins that give SX0 and EX0.
        If WX < X0 + (X1 - X0) * 0.1 Then
            MsgBox("Ｘ　太小")
            ErroFlag = 1
            Exit Sub
        End If

        If WX > X1 - (X1 - X0) * 0.1 Then
            MsgBox("Ｘ　太大")
            ErroFlag = 1
            Exit Sub
        End If

        If WY < Y0 Then
            MsgBox("Ｙ　太小")
            ErroFlag = 1
            Exit Sub
        End If

        If WY > Y1 Then
            MsgBox("Ｙ　太大")
            ErroFlag = 1
            Exit Sub
        End If


        If SlopeAngle <= 0 Then
            MsgBox("坡角必须大与０度")
            ErroFlag = 1
            Exit Sub
        End If

        If SlopeAngle > 90 Then
            MsgBox("坡角必须小与９０度")
            ErroFlag = 1
            Exit Sub
        End If


        ' Layer tops must lie within Y0..Y1 and run from highest down, equal values allowed.
        ' Slope_Generator relies on this order, so layers at or above the toe come before those
        ' below it.
        For I = 0 To NSlopeSoil Step 1
            If Fsurface1(I, 0) < Y0 Or Fsurface1(I, 0) > Y1 Then
                MsgBox("Please change elevation: " & Str(Fsurface1(I, 0)))
                ErroFlag = 1
                Exit Sub
            End If
            If I < NSlopeSoil Then
                If Fsurface1(I, 0) < Fsurface1(I + 1, 0) Then
                    MsgBox("Elevation " & Str(Fsurface1(I, 0)) & " is not in a right order")
                    ErroFlag = 1
                    Exit Sub
                End If
            End If
        Next I

        If Check2.CheckState <> 0 Then
            ' Bracing must fit between the toe and the top layer surface, with BBE no higher than
            ' TBE.
            If TBE > Fsurface1(0, 0) Or TBE < WY Then
                MsgBox("顶部支撑高程不对")
                ErroFlag = 1
                Exit Sub
            End If
            If BBE > TBE Or BBE < WY Then
                MsgBox("底部支撑高程不对")
                ErroFlag = 1
                Exit Sub
            End If
            If NB > 20 Or NB <= 0 Then
                MsgBox("支撑道数不对")
                ErroFlag = 1
                Exit Sub
            End If
        End If

    End Sub


    Private Sub Slope_Generator()

        Dim I As Integer
        Dim J As Integer
        Dim I1 As Single
        Dim I2 As Single
        Dim I3 As Integer
        Dim I4 As Integer
        Dim I5 As Integer
        Dim TBS As Single
        Dim TY As Single
        Dim TY1 As Single

        Call UndoRec()

        If SlopeAngle = 90 Then SlopeAngle = 89.9# 'just in case SlopeAngle is 90, which will cause an error

        ' The field stays in radians; ComClose_Click re-reads it in degrees before each run.
        SlopeAngle = SlopeAngle * 3.14159 / 180 'change it to radian

        ' Clearing rows 0 to 300 keeps entries from an earlier run from being read.
        For I5 = 0 To 300 Step 1
            For J = 0 To 5 Step 1
                Templineinfo(I5, J) = 0
            Next J
        Next I5

        I3 = 0
        I = 0
        I4 = 0
        For I5 = 0 To NSlopeSoil Step 1
            I2 = Fsurface1(I5, 0)
            If I2 >= WY Then
                I1 = I2 - WY
                TY = I1 / Math.Tan(SlopeAngle)

                SX = WX + TY
                EX = EX0
                SY = I2
                EY = SY
                J = Fsurface1(I5, 1)
                Call SlopeLineMaker(J, 1)
                Templineinfo(I, 0) = 1
                Templineinfo(I, 5) = J
                Templineinfo(I, 3) = SX
                Templineinfo(I, 4) = SY
                I = I + 1
                I4 = I4 + 1
            End If

            If I2 < WY Then
                EX = EX0
                SX = SX0
                EY = I2
                SY = I2
                J = Fsurface1(I5, 1)
                Call SlopeLineMaker(J, 1)
                Templineinfo(I4, 0) = 1
                Templineinfo(I4, 5) = J
                Templineinfo(I4, 3) = SX
                Templineinfo(I4, 4) = SY
                I4 = I4 + 1
            End If

        Next I5



        ' I3 is 0 here, so the pit floor from SX0 to the toe is drawn each run, in the soil of the
        ' lowest layer whose top is at or above WY.
        If I3 = 0 Then

            I5 = 0
            ' This stops at the first layer top below the toe, or past the lowest layer, so I5 - 1
            ' is the layer holding the pit floor.
            Do Until I5 > NSlopeSoil OrElse WY > Fsurface1(I5, 0)
                I5 = I5 + 1
            Loop

            SX = SX0
            EX = WX
            SY = WY
            EY = WY
            I5 = I5 - 1

            J = Fsurface1(I5, 1)
            Call SlopeLineMaker(J, 1)
        End If

        SX = SX0
        EX = EX0
        ' The bottom boundary sits a quarter of the way from Y00 up to the lowest layer top; e.g.
        ' top -10 and Y00 -30 give -25.
        SY = (Fsurface1(NSlopeSoil, 0) + 3 * Y00) / 4
        EY = SY
        J = Fsurface1(NSlopeSoil, 1)

        Call SlopeLineMaker(J, 27)

        TY1 = EY

        I = I - 1
        Templineinfo(I, 1) = WX
        Templineinfo(I, 2) = WY

        ' Each face segment starts where the next lower one ends, chaining the face from the toe
        ' to the top layer.
        For I5 = I - 1 To 0 Step -1
            Templineinfo(I5, 1) = Templineinfo(I5 + 1, 3)
            Templineinfo(I5, 2) = Templineinfo(I5 + 1, 4)
        Next I5

        For I5 = 0 To I Step 1
            SX = Templineinfo(I5, 1)
            SY = Templineinfo(I5, 2)
            EX = Templineinfo(I5, 3)
            EY = Templineinfo(I5, 4)
            J = Templineinfo(I5, 5)
            Call SlopeLineMaker(J, 1)
        Next I5

        ' Right-edge pieces between consecutive layer tops, in the upper layer's soil. The loop
        ' leaves I5 at I4 - 1, the last layer, which the closing segments use.
        For I5 = 0 To I4 - 2 Step 1
            SX = EX0
            EX = EX0
            SY = Templineinfo(I5, 4)
            EY = Templineinfo(I5 + 1, 4)
            J = Templineinfo(I5, 5)
            Call SlopeLineMaker(J, 27)
        Next I5

        ' When layers lie below the toe, the left edge runs from the pit floor to the first such
        ' top, then between lower tops; I5 again ends at I4 - 1.
        If I4 > I + 1 Then
            SX = SX0
            EX = SX0
            SY = WY
            EY = Templineinfo(I + 1, 4)
            J = Templineinfo(I, 5)
            Call SlopeLineMaker(J, 27)
            For I5 = I + 1 To I4 - 2 Step 1
                SY = Templineinfo(I5, 4)
                EY = Templineinfo(I5 + 1, 4)
                J = Templineinfo(I5, 5)
                Call SlopeLineMaker(J, 27)
            Next I5
        End If

        SX = EX0
        EX = EX0
        SY = Templineinfo(I5, 4)
        EY = TY1
        J = Templineinfo(I5, 5)
        Call SlopeLineMaker(J, 27)

        SX = SX0
        EX = SX0

        ' If the lowest layer top is above the toe, the left edge starts at the pit floor instead.
        If SY > WY Then
            SY = WY
        End If

        Call SlopeLineMaker(J, 27)

        ' Labels sit halfway between the right edge and the top face point, at each layer's
        ' mid-depth, the last one midway to TY1.
        Nlabel = Control2(0)
        EX = (EX0 + Templineinfo(0, 3)) * 0.5
        For I5 = 0 To NSlopeSoil Step 1

            If I5 < NSlopeSoil Then
                EY = (Fsurface1(I5, 0) + Fsurface1(I5 + 1, 0)) * 0.5
            Else
                EY = (Fsurface1(I5, 0) + TY1) * 0.5
            End If
            LabelInfo(Nlabel, 0) = 1
            LabelInfo(Nlabel, 1) = EX
            LabelInfo(Nlabel, 2) = EY
            LabelInfo(Nlabel, 3) = Fsurface1(I5, 1)
            Nlabel = Nlabel + 1
        Next I5

        Control2(0) = Nlabel


        If Check1.Checked = True Then
            SX = WX
            SY = WY
            EX = Templineinfo(0, 3)
            EY = Templineinfo(0, 4)
            Call SlopeLineMaker(0, 10)
        End If

        If Check2.Checked = True Then
            SX = SX0
            EX = WX + 0.5

            If NB = 1 Then
                TBS = 0
            Else
                ' E.g. BBE=4, TBE=10, NB=4 gives spacing 2 and lines at 4, 6, 8 and 10; NB=1 gives
                ' one line at BBE. Each runs from the left edge to just past the toe.
                TBS = (TBE - BBE) / (NB - 1)
            End If

            For I5 = 1 To NB Step 1
                SY = BBE + TBS * (I5 - 1)
                EY = SY
                Call SlopeLineMaker(0, 8)
            Next I5
        End If

        Call Arrange()

    End Sub

    ''' <summary>
    ''' Appends one LineInfo row with type K and soil J, then advances LineNumber and mirrors it
    ''' into Control(11).
    ''' </summary>
    Private Sub SlopeLineMaker(ByVal J As Integer, ByVal K As Integer)
        LineInfo(LineNumber, 0) = K
        LineInfo(LineNumber, 1) = SX
        LineInfo(LineNumber, 2) = SY
        LineInfo(LineNumber, 3) = EX
        LineInfo(LineNumber, 4) = EY
        LineInfo(LineNumber, 5) = J
        LineNumber = LineNumber + 1
        Control(11) = LineNumber

    End Sub

End Class
