' Handles mouse releases on the drawing panel according to the current drawing mode in LineType,
' and provides the hit-testing and endpoint editing that the default mode relies on. A left
' release converts the panel pixel position through PPX and PPY into drawing coordinates (XX, YY),
' then does one of these: places a marker, label, remark or line, or pans, zooms or selects. A
' right release mostly ends the current mode and redraws. The selection routines fill the shared
' SelectedLines table and NSelected before LineEdit or PointEdit is opened. Moving an endpoint
' takes two steps: MovePoint moves only the on-screen shapes of the endpoints SelectPoint2
' collected, and MovePoint2, called on release, writes their positions back into LineInfo.
Imports VB = Microsoft.VisualBasic
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.Math

Partial Public Class VSMain
    Inherits System.Windows.Forms.Form

    Private Sub PanelP_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PanelP.MouseUp
        Dim PXX As Single, PYY As Single, PolyInside As Integer, ipoly As Integer, IFound As Boolean, i As Integer, j As Integer
        ' Tol is set here on every release, so after any mouse-up the endpoint pick radius Tol + 5
        ' used by SelectPoint and SelectPoint2 is 5.01 pixels.
        Tol = 0.01
        IMouseDown = False
        Select Case e.Button
            Case System.Windows.Forms.MouseButtons.Left
                ' Most modes below read XX and YY. PXXX and PYYY keep a copy of the click so that
                ' the mode-12 label uses this position whatever the called routines do to XX and
                ' YY.
                XX = PPX(PanelpX)
                YY = PPY(PanelpY)
                Dim PXXX As Single = XX, PYYY As Single = YY
                Select Case LineType
                    Case 0
                        ' In the default mode nothing happens while Fromcount() reports more than
                        ' one. Otherwise a pending drag is committed, or endpoint selection is
                        ' tried first and line selection runs only when no endpoint was hit (Flag2
                        ' stays False).
                        If Fromcount() > 1 Then Exit Sub
                        If IMove = True Then
                            IMove = False
                            MovePoint2()
                        Else
                            SelectPoint()
                            If Flag2 = True Then Exit Sub
                            SelectLine2()
                        End If
                    Case 11
                        FreezingPoint(IFreeze).Left = PanelpX
                        FreezingPoint(IFreeze).Top = PanelpY
                        FreezingPoint(IFreeze).Visible = True
                        ' When IFreeze equals the grid's last row index, a row is inserted there
                        ' for the new point; otherwise the values overwrite the grid's current
                        ' row. Coordinates are stored as text with one decimal through the "#.#"
                        ' format.
                        If IFreeze = frmFreezing.DataGridView1.Rows.Count - 1 Then
                            frmFreezing.DataGridView1.Rows.Insert(IFreeze)
                            frmFreezing.DataGridView1.Rows(IFreeze).Cells(0).Value = Format(XX, "#.#")
                            frmFreezing.DataGridView1.Rows(IFreeze).Cells(1).Value = Format(YY, "#.#")
                            frmFreezing.DataGridView1.Rows(IFreeze).Cells(2).Value = Val(frmFreezing.TextBox1.Text)
                            frmFreezing.Button13.Visible = False
                        Else
                            frmFreezing.DataGridView1.CurrentRow.Cells(0).Value = Format(XX, "#.#")
                            frmFreezing.DataGridView1.CurrentRow.Cells(1).Value = Format(YY, "#.#")
                            frmFreezing.DataGridView1.CurrentRow.Cells(2).Value = Val(frmFreezing.TextBox1.Text)
                            frmFreezing.Button13.Visible = False
                        End If
                    Case 12
                        ' PolyCheck2 reports through IFound and ipoly whether the click lies in an
                        ' existing polygon; if so, that polygon's label entry moves to the click
                        ' and takes the current soil.
                        PolyCheck2(XX, YY, IFound, ipoly)
                        If IFound = True Then
                            PolygonDraw2(PolygonPoints0 - 1)
                            LabelInfo(ipoly, 0) = 1
                            LabelInfo(ipoly, 1) = PXXX
                            LabelInfo(ipoly, 2) = PYYY
                            LabelInfo(ipoly, 3) = SoilCurrent
                        Else
                            ' Otherwise MaterialAssign3 builds the polygon. A new label entry is
                            ' created only when at least three points exist and a soil above 0 is
                            ' selected, and the 51 vertex slots (0–50) of PolyCurrent are copied
                            ' into row Nlabel of PolygonGroup before the counter advances.
                            MaterialAssign3()
                            If PolygonPoints0 >= 3 And SoilCurrent > 0 Then
                                LabelInfo(Nlabel, 0) = 1
                                LabelInfo(Nlabel, 1) = PXXX
                                LabelInfo(Nlabel, 2) = PYYY
                                LabelInfo(Nlabel, 3) = SoilCurrent
                                For i = 0 To 50
                                    PolygonGroup(Nlabel, i) = PolyCurrent(i)
                                Next
                                PolygonDraw2(PolygonPoints0 - 1)
                                Nlabel = Nlabel + 1
                                Control2(0) = Nlabel
                            End If
                        End If
                        Saved = False
                        Label5.Visible = False
                        Label5.Enabled = False
                        ' Placing a label is one-shot: whatever the outcome, the mode drops back
                        ' to 0.
                        LineType = 0
                    Case 13
                        MaterialAssign2()
                        Saved = False
                    Case 14
                        InitialPoints(1)
                    Case 16
                        ' The click pixel is handed to ZoomInPro through ZoomXX and ZoomYY, and
                        ' the mode and cursor are reset before it runs.
                        ZoomXX = e.X
                        ZoomYY = e.Y
                        LineType = 0
                        PanelP.Cursor = Cursors.Arrow
                        ZoomInPro()
                    Case 17
                        SPFailure()
                        Saved = False

                    Case 18
                        MaterialAssign2()
                        Saved = False

                    Case 23
                        MaterialAssign2()
                        Saved = False
                    Case 20
                        MaterialAssign2()
                        Saved = False
                    Case 21
                        ' Without image tracing, a discharge point is accepted only inside the
                        ' FXmin–FXmax by FYmin–FYmax extent and on a flow cell whose first value
                        ' is nonzero. Cell_J and Cell_I map the drawing coordinates to the grid
                        ' row and column.
                        If ImageTraceOn = False Then
                            PXX = PPX(PanelpX)
                            PYY = PPY(PanelpY)
                            If PXX < FXmin Then Exit Sub
                            If PXX > FXmax Then Exit Sub
                            If PYY < FYmin Then Exit Sub
                            If PYY > FYmax Then Exit Sub
                            j = Cell_J(PYY)
                            i = Cell_I(PXX)
                            If FlowCell(j, i, 0) = 0 Then Exit Sub
                        End If
                        Discharge(PanelpX, PanelpY)
                        ' Values are refreshed only when the FEM2D view is on and LineStatus is 1.
                        If FEM2DOn And LineStatus = 1 Then FindValue(PageNo)
                    Case 22
                        ' Pan: XStart and YStart are read as the drawing position where the drag
                        ' began and are turned into the drag displacement. The view window X0–X1,
                        ' Y0–Y1 then shifts the opposite way, so the drawing follows the mouse.
                        ' Example: a drag from x=10 to x=15 gives XStart=5 and lowers X0 and X1 by
                        ' 5, rounded by CInt.
                        XEnd = PPX(e.X)
                        YEnd = PPY(e.Y)
                        XStart = XEnd - XStart
                        YStart = YEnd - YStart
                        X0 = CInt(X0 - XStart)
                        X1 = CInt(X1 - XStart)
                        Y0 = CInt(Y0 - YStart)
                        Y1 = CInt(Y1 - YStart)
                        Call ScaleFinder()
                        Call RulerDraw()
                        Call Arrange3()
                        ' X00–Y11 keep the new view window; SelectLine2 sizes its pick box from
                        ' X00 and X11.
                        X00 = X0
                        X11 = X1
                        Y00 = Y0
                        Y11 = Y1
                    Case 24
                        SnapOn2(PanelpX, PanelpY)
                    Case 25
                        ' Group selection stays in mode 25 with a cross cursor; a right-click in
                        ' this mode opens frmSelection.
                        ZoomXX = e.X
                        ZoomYY = e.Y
                        PanelP.Cursor = Cursors.Cross
                        GroupSelectPro2()
                        NewSelection = False
                    Case 30
                        Saved = False
                        Label5.Visible = False
                        Label5.Enabled = False
                        ' Remark placement: slot Control(21) gets a label at Label5's screen
                        ' position showing the toolbar text. Its drawing position and text are
                        ' stored in RemarkInfo and Remarks, and the slot counter then advances.
                        RemarkLabel(Control(21)).BackColor = Color.White
                        RemarkLabel(Control(21)).ForeColor = Color.Black
                        RemarkLabel(Control(21)).Text = ToolStripTextBox1.Text
                        RemarkLabel(Control(21)).Visible = True
                        RemarkLabel(Control(21)).Enabled = True
                        RemarkLabel(Control(21)).Top = Label5.Top
                        RemarkLabel(Control(21)).Left = Label5.Left

                        RemarkInfo(Control(21), 0) = 1
                        RemarkInfo(Control(21), 1) = XX
                        RemarkInfo(Control(21), 2) = YY
                        Remarks(Control(21)) = ToolStripTextBox1.Text
                        Control(21) = Control(21) + 1
                        LineType = 0
                    Case 31
                        FreezingPoint(IFreeze).Left = PanelpX
                        FreezingPoint(IFreeze).Top = PanelpY
                        FreezingPoint(IFreeze).Visible = True
                        ' Same row logic as mode 11, but for the dewatering grid, which also
                        ' stores the values of TextBox13 and TextBox14.
                        If IFreeze = frmDewatering.DataGridView1.Rows.Count - 1 Then
                            frmDewatering.DataGridView1.Rows.Insert(IFreeze)
                            frmDewatering.DataGridView1.Rows(IFreeze).Cells(0).Value = Format(XX, "#.#")
                            frmDewatering.DataGridView1.Rows(IFreeze).Cells(1).Value = Format(YY, "#.#")
                            frmDewatering.DataGridView1.Rows(IFreeze).Cells(2).Value = Val(frmDewatering.TextBox13.Text)
                            frmDewatering.DataGridView1.Rows(IFreeze).Cells(3).Value = Val(frmDewatering.TextBox14.Text)
                            frmDewatering.Button13.Visible = False
                        Else
                            frmDewatering.DataGridView1.CurrentRow.Cells(0).Value = Format(XX, "#.#")
                            frmDewatering.DataGridView1.CurrentRow.Cells(1).Value = Format(YY, "#.#")
                            frmDewatering.DataGridView1.CurrentRow.Cells(2).Value = Val(frmDewatering.TextBox13.Text)
                            frmDewatering.DataGridView1.CurrentRow.Cells(3).Value = Val(frmDewatering.TextBox14.Text)
                            frmDewatering.Button13.Visible = False
                        End If
                        LineType = 0
                    Case Else
                        ' Any other mode adds to the line being drawn; LastX and LastY remember
                        ' this click.
                        Call LineDefine(PanelpX, PanelpY)
                        LastX = XX
                        LastY = YY
                        Saved = False
                End Select
            Case System.Windows.Forms.MouseButtons.Right
                Select Case LineType
                    ' A right-click finishes initial point input with InitialPoints(2), then
                    ' redraws.
                    Case 14
                        InitialPoints(2)
                        Arrange1()
                        Arrange()

                    Case 0
                        Material_Label4.Visible = False
                    Case 25
                        frmSelection.Show()
                    ' In drawing modes a right-click ends the current line. LineStatus becomes 1,
                    ' and the unfinished line at index LineNumber and both end markers are hidden
                    ' before redrawing.
                    Case Else
                        LineStatus = 1
                        LineEnd(0).Visible = False
                        LineEnd(1).Visible = False
                        GeoLine(LineNumber).Visible = False
                        Label11.Text = ""
                        Call Arrange1()
                        Call Arrange()
                End Select
        End Select
        ' The middle button pans in mode 22 with exactly the same steps as the left button.
        If e.Button = System.Windows.Forms.MouseButtons.Middle And LineType = 22 Then
            XEnd = PPX(e.X)
            YEnd = PPY(e.Y)
            XStart = XEnd - XStart
            YStart = YEnd - YStart
            X0 = CInt(X0 - XStart)
            X1 = CInt(X1 - XStart)
            Y0 = CInt(Y0 - YStart)
            Y1 = CInt(Y1 - YStart)
            Call ScaleFinder()
            Call RulerDraw()
            Call Arrange3()
            X00 = X0
            X11 = X1
            Y00 = Y0
            Y11 = Y1
        End If
    End Sub

    ''' <summary>
    ''' Selects lines lying within 10 screen pixels of the click and opens LineEdit for them.
    ''' </summary>
    Sub SelectLine()
        Dim X1 As Single, X2 As Single, Y1 As Single, Y2 As Single, A As Single, B As Single, C As Single, D As Single, Dist As Single, i As Integer
        ' ReDim gives SelectedLines 21 zeroed rows (0–20), the most hits it can hold. Column 0
        ' holds the line index and column 1 its LineInfo(i, 0) value.
        ReDim SelectedLines(20, 1)
        For i = 0 To 5
            SelectedLines(i, 0) = 0
            SelectedLines(i, 1) = 0
        Next
        NSelected = 0
        For i = 0 To LineNumber
            ' This prefilter is loose: the click need only lie within the segment's X range or its
            ' Y range. The loop runs to LineNumber inclusive, and only lines with LineInfo(i, 0) >
            ' 0 are measured.
            If (XX >= LineInfo(i, 1) And XX <= LineInfo(i, 3)) Or (XX <= LineInfo(i, 1) And XX >= LineInfo(i, 3)) Or (YY >= LineInfo(i, 2) And YY <= LineInfo(i, 4)) Or (YY <= LineInfo(i, 2) And YY >= LineInfo(i, 4)) Then
                If LineInfo(i, 0) > 0 Then


                    X1 = ScreenX(LineInfo(i, 1))
                    Y1 = ScreenY(LineInfo(i, 2))
                    X2 = ScreenX(LineInfo(i, 3))
                    Y2 = ScreenY(LineInfo(i, 4))

                    ' A, B and C describe the line A·x + B·y + C = 0 through both screen
                    ' endpoints, so Dist is the pixel distance to that infinite line. Example:
                    ' endpoints (0,0) and (10,0) give A=0, B=-10, C=0, D=10; a click at (5,3)
                    ' gives |−30|/10 = 3, which is selected.
                    A = Y2 - Y1
                    B = X1 - X2
                    C = Y1 * X2 - Y2 * X1
                    D = Sqrt(A * A + B * B)
                    Dist = Abs((PanelpX * A + PanelpY * B + C) / D)
                    If Dist < 10 Then
                        GeoLine(i).BorderColor = Color.Red
                        SelectedLines(NSelected, 0) = i
                        SelectedLines(NSelected, 1) = LineInfo(i, 0)
                        NSelected = NSelected + 1
                    End If
                End If
            End If
        Next

        ' NSelected is turned from a count into the last filled row index before LineEdit is
        ' shown.
        If NSelected > 0 Then
            NSelected = NSelected - 1
            LineEdit.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Selects lines crossing a small square around the click, in drawing coordinates, and opens
    ''' LineEdit.
    ''' </summary>
    Sub SelectLine2()
        Dim X1 As Single, Y1 As Single, X2 As Single, Y2 As Single, A As Single, B As Single, C As Single, D As Single
        Dim Dist As Single, i As Integer, k As Integer, x5 As Double, X3 As Single, X4 As Single, Y3 As Single, Y4 As Single, Z As Single
        ReDim SelectedLines(20, 1)
        For i = 0 To 20
            SelectedLines(i, 0) = 0
            SelectedLines(i, 1) = 0
        Next
        NSelected = 0
        ' The box half-size is 1/200 of the view width X11 − X00 and is used on both axes. A view
        ' from 0 to 400 gives XX−2..XX+2 and YY−2..YY+2. The swaps keep X3 ≤ X4 and Y3 ≤ Y4 when
        ' the width is negative.
        x5 = (X11 - X00) / 200
        X3 = XX - x5
        X4 = XX + x5
        Y3 = YY - x5
        Y4 = YY + x5
        If X3 > X4 Then
            Z = X4
            X4 = X3
            X3 = Z
        End If
        If Y3 > Y4 Then
            A = Y4
            Y4 = Y3
            Y3 = A
        End If
        ' Control(11) is taken as the number of LineInfo rows to scan.
        For i = 0 To Control(11) - 1
            X1 = LineInfo(i, 1)
            Y1 = LineInfo(i, 2)
            X2 = LineInfo(i, 3)
            Y2 = LineInfo(i, 4)
            ' A non-vertical segment is hit when it crosses one of the box edges inside both that
            ' edge and the segment, or when its first endpoint lies in the box. GoTo 1300 moves on
            ' after the first hit, so each line is listed once.
            If X1 <> X2 Then
                D = (Y2 - Y1) / (X2 - X1)
                A = D * (X3 - X1) + Y1
                If ((X3 >= X1 And X3 <= X2) Or (X3 <= X1 And X3 >= X2)) And (A >= Y3 And A <= Y4) Then
                    If (A >= Y1 And A <= Y2) Or (A <= Y1 And A >= Y2) Then
                        SelectedLines(NSelected, 0) = i
                        SelectedLines(NSelected, 1) = LineInfo(i, 0)
                        NSelected = NSelected + 1
                        GoTo 1300
                    End If
                End If
                A = D * (X4 - X1) + Y1
                If ((X4 >= X1 And X4 <= X2) Or (X4 <= X1 And X4 >= X2)) And (A >= Y3 And A <= Y4) Then
                    If (A >= Y1 And A <= Y2) Or (A <= Y1 And A >= Y2) Then
                        SelectedLines(NSelected, 0) = i
                        SelectedLines(NSelected, 1) = LineInfo(i, 0)
                        NSelected = NSelected + 1
                        GoTo 1300
                    End If
                End If
                ' For a horizontal segment D is 0, so Z becomes infinite or NaN and both of these
                ' tests fail. The left and right edge tests above catch such segments instead.
                Z = (Y3 - Y1) / D + X1
                If ((Z >= X1 And Z <= X2) Or (Z <= X1 And Z >= X2)) And (Z >= X3 And Z <= X4) Then
                    If ((Y3 >= Y1 And Y3 <= Y2) Or (Y3 <= Y1 And Y3 >= Y2)) Then
                        SelectedLines(NSelected, 0) = i
                        SelectedLines(NSelected, 1) = LineInfo(i, 0)
                        NSelected = NSelected + 1
                        GoTo 1300
                    End If
                End If
                Z = (Y4 - Y1) / D + X1
                If ((Z >= X1 And Z <= X2) Or (Z <= X1 And Z >= X2)) And (Z >= X3 And Z <= X4) Then
                    If ((Y4 >= Y1 And Y4 <= Y2) Or (Y4 <= Y1 And Y4 >= Y2)) Then
                        SelectedLines(NSelected, 0) = i
                        SelectedLines(NSelected, 1) = LineInfo(i, 0)
                        NSelected = NSelected + 1
                        GoTo 1300
                    End If
                End If
                ' This catches a segment lying wholly inside the box, which crosses no edge; only
                ' its first endpoint is checked.
                If X1 >= X3 And X1 <= X4 And (Y1 >= Y3 And Y1 <= Y4) Then
                    SelectedLines(NSelected, 0) = i
                    SelectedLines(NSelected, 1) = LineInfo(i, 0)
                    NSelected = NSelected + 1
                End If
            Else
                ' A vertical segment must lie between X3 and X4, and it must contain Y3 or Y4 or
                ' have its first endpoint between them.
                If X1 >= X3 And X1 <= X4 Then
                    If (Y3 >= Y1 And Y3 <= Y2) Or (Y3 <= Y1 And Y3 >= Y2) Then
                        SelectedLines(NSelected, 0) = i
                        SelectedLines(NSelected, 1) = LineInfo(i, 0)
                        NSelected = NSelected + 1
                    ElseIf (Y4 >= Y1 And Y4 <= Y2) Or (Y4 <= Y1 And Y4 >= Y2) Then
                        SelectedLines(NSelected, 0) = i
                        SelectedLines(NSelected, 1) = LineInfo(i, 0)
                        NSelected = NSelected + 1
                    ElseIf (Y4 >= Y1 And Y3 <= Y1) Or (Y4 <= Y1 And Y3 >= Y1) Then
                        SelectedLines(NSelected, 0) = i
                        SelectedLines(NSelected, 1) = LineInfo(i, 0)
                        NSelected = NSelected + 1
                    End If
                End If
            End If
1300:
        Next
        ' All hits are drawn red before NSelected becomes the last row index for LineEdit.
        For k = 0 To NSelected - 1
            i = SelectedLines(k, 0)
            GeoLine(i).BorderColor = Color.Red
        Next
        If NSelected > 0 Then
            NSelected = NSelected - 1
            LineEdit.ShowDialog()
        End If
    End Sub

    ''' <summary>
    ''' Opens PointEdit for the first active line, in index order, that has an endpoint within Tol +
    ''' 5 pixels of the click; the start point is checked before the end point.
    ''' </summary>
    Sub SelectPoint()
        Dim X1 As Single, X2 As Single, Y1 As Single, Y2 As Single, Dist As Single, i As Integer
        Flag2 = False
        For i = 0 To LineNumber - 1
            ' Column 0 of LineInfo is a type (only values above 0 count), columns 1–2 the start
            ' and 3–4 the end in drawing coordinates. ScreenX and ScreenY convert these to panel
            ' pixels for the comparison.
            If LineInfo(i, 0) > 0 Then
                X1 = ScreenX(LineInfo(i, 1))
                Y1 = ScreenY(LineInfo(i, 2))
                X2 = ScreenX(LineInfo(i, 3))
                Y2 = ScreenY(LineInfo(i, 4))
                Dist = Sqrt((X1 - PanelpX) * (X1 - PanelpX) + (Y1 - PanelpY) * (Y1 - PanelpY))
                ' On a hit the endpoint's drawing coordinates go to U1/W1 and PointEdit, and Flag2
                ' tells PanelP_MouseUp to skip line selection. NSelected holds the line index
                ' here, not a count.
                If Dist < Tol + 5 Then
                    U1 = LineInfo(i, 1)
                    W1 = LineInfo(i, 2)
                    PointEdit.TextBox1.Text = U1
                    PointEdit.TextBox2.Text = W1
                    Flag2 = True
                    EndShape1(i).BringToFront()
                    EndShape1(i).BackColor = Color.Red
                    EndShape1(i).BorderColor = Color.Red
                    NSelected = i
                    PointEdit.ShowDialog()
                    Exit Sub
                Else
                    Dist = Sqrt((X2 - PanelpX) * (X2 - PanelpX) + (Y2 - PanelpY) * (Y2 - PanelpY))
                    If Dist < Tol + 5 Then
                        U1 = LineInfo(i, 3)
                        W1 = LineInfo(i, 4)
                        PointEdit.TextBox1.Text = U1
                        PointEdit.TextBox2.Text = W1
                        Flag2 = True
                        EndShape2(i).BringToFront()
                        EndShape2(i).BackColor = Color.Red
                        EndShape2(i).BorderColor = Color.Red
                        NSelected = i
                        PointEdit.ShowDialog()
                        Exit Sub
                    End If
                End If
            End If
        Next i
    End Sub

    ''' <summary>
    ''' Collects every visible line endpoint within Tol + 5 of panel position (X, Y). Column 1 holds
    ''' 1 for a start point or 2 for an end point, each line adds at most one entry (start
    ''' preferred), and NSelected ends as the count.
    ''' </summary>
    Sub SelectPoint2(ByVal X As Double, ByVal Y As Double)
        Dim X1 As Single, X2 As Single, Y1 As Single, Y2 As Single, Dist As Single, i As Integer, ns As Integer
        ReDim SelectedLines(20, 1)
        Flag2 = False
        For ns = 0 To 20
            SelectedLines(ns, 0) = 0
            SelectedLines(ns, 1) = 0
        Next
        ns = 0

        For i = 0 To LineNumber - 1
            If GeoLine(i).Visible Then
                X1 = GeoLine(i).X1
                Y1 = GeoLine(i).Y1
                X2 = GeoLine(i).X2
                Y2 = GeoLine(i).Y2
                Dist = Sqrt((X1 - X) * (X1 - X) + (Y1 - Y) * (Y1 - Y))
                If Dist < Tol + 5 Then
                    SelectedLines(ns, 0) = i
                    SelectedLines(ns, 1) = 1
                    ns = ns + 1
                Else
                    Dist = Sqrt((X2 - X) * (X2 - X) + (Y2 - Y) * (Y2 - Y))
                    If Dist < Tol + 5 Then
                        SelectedLines(ns, 0) = i
                        SelectedLines(ns, 1) = 2
                        ns = ns + 1
                    End If
                End If
            End If
        Next
        NSelected = ns
    End Sub

    ''' <summary>
    ''' Moves the collected endpoints and their end markers to panel position (X, Y). Only the
    ''' screen shapes change; LineInfo keeps the old coordinates until MovePoint2 runs.
    ''' </summary>
    Sub MovePoint(ByVal X As Double, ByVal Y As Double)
        Dim i As Integer, j As Integer, k As Integer
        For i = 0 To NSelected - 1
            j = SelectedLines(i, 0)
            k = SelectedLines(i, 1)
            ' Any code other than 1 is treated as an end point.
            If k = 1 Then
                GeoLine(j).X1 = X
                GeoLine(j).Y1 = Y
                EndShape1(j).Left = X
                EndShape1(j).Top = Y
            Else
                GeoLine(j).X2 = X
                GeoLine(j).Y2 = Y
                EndShape2(j).Left = X
                EndShape2(j).Top = Y
            End If
        Next
    End Sub

    ''' <summary>
    ''' Commits a drag: each moved endpoint's screen position goes back through PPX/PPY into columns
    ''' 1–2 (start) or 3–4 (end) of LineInfo. Arrange3 then redraws from the updated data and the
    ''' snap box is hidden.
    ''' </summary>
    Sub MovePoint2()
        Dim i As Integer, j As Integer, k As Integer
        For i = 0 To NSelected - 1
            j = SelectedLines(i, 0)
            k = SelectedLines(i, 1)
            If k = 1 Then
                LineInfo(j, 1) = PPX(GeoLine(j).X1)
                LineInfo(j, 2) = PPY(GeoLine(j).Y1)
            Else
                LineInfo(j, 3) = PPX(GeoLine(j).X2)
                LineInfo(j, 4) = PPY(GeoLine(j).Y2)
            End If
        Next
        Arrange3()
        SnapOnBox.Visible = False
    End Sub

End Class
