' Handles mouse-driven editing on the drawing panel: giving a material to the nearest line of a
' chosen kind, recording failure-surface points, styling a newly defined line by its type, and
' drawing dimension annotations into a bitmap. The methods share the LineInfo table and the
' GeoLine shapes; LineInfo column 0 is the line kind, columns 1 to 4 are the endpoints, column 5
' holds a material index or measured length, and column 6 is a flag. The cursor arrives as XX/YY,
' in the same coordinates as LineInfo, and as PanelpX/PanelpY in panel pixels; ScreenX/ScreenY map
' from the first to the second. Most actions end the current tool mode by setting LineType back to
' 0.
Imports System.Math

Partial Public Class VSMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Panel position of the last point recorded by SPFailure, kept between calls so the next point
    ''' can be joined to it.
    ''' </summary>
    Dim PreX, PreY As Object

    Sub MaterialAssign2()
        Dim II As Integer
        Dim LineWH As Object
        Dim tLine As Object
        Dim X_1, Y_1, X_2, Y_2 As Object
        Dim LH As Single
        Dim LX1, LY1 As Integer
        Dim LRX1, LRY1, LRX2, LRY2 As Single
        Dim MJn As Object
        Dim MJ As Integer

        Dim LAn, Wall_W As Object
        Dim LW, LT As Single

        Dim LLX1, LLX2, LLY1, LLY2 As Integer
        Dim NLA As Single
        Dim MJB As Integer
        Dim MMT As Integer

        ' Runs before any LineInfo or GeoLine change in this method.
        UndoRec()
        ' Maps the tool mode to the line kind it may edit; any other LineType leaves MMT at 0, so
        ' only lines of kind 0 can match.
        Select Case LineType
            Case 13
                MMT = 3
            Case 18
                MMT = 9
            Case 20
                MMT = 6
            Case 23
                MMT = 10
        End Select
        For II = 0 To 300
            ' A coarse filter: it passes if XX lies between the line's x ends or YY lies between
            ' its y ends, since And binds tighter than Or. For example, a vertical line at x=5
            ' from y=0 to 10 passes the point (7,4) on y alone; the distance test below decides.
            If XX >= LineInfo(II, 1) And XX <= LineInfo(II, 3) Or XX <= LineInfo(II, 1) And XX >= LineInfo(II, 3) Or YY >= LineInfo(II, 2) And YY <= LineInfo(II, 4) Or YY <= LineInfo(II, 2) And YY >= LineInfo(II, 4) Then
                If LineInfo(II, 0) = MMT Then
                    X_1 = ScreenX(LineInfo(II, 1))
                    Y_1 = ScreenY(LineInfo(II, 2))
                    X_2 = ScreenX(LineInfo(II, 3))
                    Y_2 = ScreenY(LineInfo(II, 4))
                    ' A segment under 0.1 px wide would give a huge or infinite slope, so the
                    ' horizontal gap to the cursor is used instead.
                    If Abs(X_2 - X_1) > 0.1 Then
                        LAn = (Y_2 - Y_1) / (X_2 - X_1)
                        MJn = -1
                        Wall_W = (Y_1 - LAn * X_1)

                        ' Point-to-line distance for LAn·x − y + Wall_W = 0. For a line through
                        ' (0,0) and (10,10), LAn=1 and Wall_W=0, so the point (10,0) gives |10 −
                        ' 0|/√2 ≈ 7.07 px, inside the 10 px pick radius.
                        LineWH = Abs(LAn * PanelpX + MJn * PanelpY + Wall_W) / Sqrt(LAn * LAn + 1)
                    Else
                        tLine = ScreenX(XX)
                        LineWH = Abs(tLine - X_1)
                    End If
                    ' Only the first line in index order within 10 px is changed, because both
                    ' branches end in Exit For.
                    If LineWH < 10 Then
                        GeoLine(II).BorderColor = Label5.BackColor
                        ' Column 5 takes the number shown on Label5; for kind 6 it is treated as
                        ' 1-based into WallName and WallProp, hence the −1 below.
                        LineInfo(II, 5) = Val(Label5.Text)

                        If MMT = 6 Then
                            ' A "Mixed-Units" entry replaces the index with 10 and colours the
                            ' line crimson, and it also ends the tool mode, which the normal path
                            ' leaves set.
                            If WallName(LineInfo(II, 5) - 1) = "Mixed-Units" Then
                                LineInfo(II, 5) = 10
                                GeoLine(II).BorderColor = Color.Crimson
                                Label5.Visible = False
                                LineType = 0
                                Exit For
                            Else
                                LH = LineInfo(II, 4) - LineInfo(II, 2)
                                LX1 = LineInfo(II, 1)
                                LY1 = LineInfo(II, 2)
                                LW = WallProp(LineInfo(II, 5) - 1, 0)
                                LT = WallProp(LineInfo(II, 5) - 1, 1)
                                NLA = WallProp(LineInfo(II, 5) - 1, 5)
                                NLA = NLA * 3.141592654 / 180
                                MJB = LH / LW
                                For MJ = 1 To MJB
                                    LRX1 = (LX1 + (MJ - 1) * LW * Tan(NLA))
                                    LRY1 = (LY1 + (MJ - 1) * LW)
                                    LRX2 = LRX1 + LT
                                    LRY2 = LRY1 + LW

                                    LLX1 = ScreenX(LRX1)
                                    LLY1 = ScreenY(LRY1)
                                    LLX2 = ScreenX(LRX2)
                                    LLY2 = ScreenY(LRY2)
                                Next
                            End If
                        End If
                        ' Hides the material label and stops scanning after the first hit.
                        Label5.Visible = False
                        Exit For
                    End If
                End If
            End If
        Next
    End Sub
    Sub SPFailure()
        ' "#.00" always gives two decimals and drops a leading zero, so 0.5 becomes ".50" and 12.3
        ' becomes "12.30".
        frmAnalysis.DataGridView2.Rows.Item(Yn).Cells(1).Value = Format(XX, "#.00")

        frmAnalysis.DataGridView2.Rows.Item(Yn).Cells(2).Value = Format(YY, "#.00")

        ' Point k is joined to the previous one by FailureLine(k − 1). The first point (Yn = 0)
        ' only places the LineEnd(0) marker, which is hidden again once the second point draws a
        ' segment. Yn is read here but not advanced, so the caller must step it between calls.
        If Yn > 0 Then
            FailureLine(Yn - 1).X1 = PreX
            FailureLine(Yn - 1).Y1 = PreY
            FailureLine(Yn - 1).X2 = PanelpX
            FailureLine(Yn - 1).Y2 = PanelpY

            FailureLine(Yn - 1).Visible = True
            LineEnd(0).Visible = False
        Else
            LineEnd(0).Visible = True

            LineEnd(0).Left = PanelpX
            LineEnd(0).Top = PanelpY

        End If

        ' Saved after drawing, so the next call starts its segment from this point.
        PreX = PanelpX
        PreY = PanelpY
        ' Each call records a single point and then leaves pick mode.
        LineType = 0
        PanelP.Cursor = Cursors.Arrow
        frmAnalysis.Button13.Visible = False

    End Sub
    ''' <summary>
    ''' Styles GeoLine(LineNumber) according to LineType, then hands the point to LineDraw; values
    ''' not listed leave the shape untouched and skip LineDraw.
    ''' </summary>
    Sub LineDefine(ByVal PX As Object, ByVal PY As Object)
        Select Case LineType
            Case 1
                ' The colour depends on the panel background, white when PanelColor is 0 and black
                ' otherwise, so the line stays visible.
                If PanelColor = 0 Then
                    GeoLine(LineNumber).BorderColor = Color.White
                Else
                    GeoLine(LineNumber).BorderColor = Color.Black
                End If
                GeoLine(LineNumber).BorderStyle = Drawing2D.DashStyle.Solid
                GeoLine(LineNumber).BorderWidth = 1
                LineDraw(PX, PY)
            Case 2
                GeoLine(LineNumber).BorderColor = Color.Blue
                GeoLine(LineNumber).BorderStyle = Drawing2D.DashStyle.Dash
                GeoLine(LineNumber).BorderWidth = 1
                LineDraw(PX, PY)
            Case 3
                GeoLine(LineNumber).BorderColor = Color.Gold
                GeoLine(LineNumber).BorderStyle = Drawing2D.DashStyle.Solid
                GeoLine(LineNumber).BorderWidth = 2
                LineDraw(PX, PY)
            Case 4
                GeoLine(LineNumber).BorderColor = Color.Green
                GeoLine(LineNumber).BorderStyle = Drawing2D.DashStyle.Solid
                GeoLine(LineNumber).BorderWidth = 1
                LineDraw(PX, PY)
            Case 5
                GeoLine(LineNumber).BorderColor = Color.Red
                GeoLine(LineNumber).BorderStyle = Drawing2D.DashStyle.DashDot
                GeoLine(LineNumber).BorderWidth = 3
                LineDraw(PX, PY)
            Case 6
                GeoLine(LineNumber).BorderColor = Color.LightGreen
                GeoLine(LineNumber).BorderStyle = Drawing2D.DashStyle.Solid
                GeoLine(LineNumber).BorderWidth = 4
                LineDraw(PX, PY)
            Case 7
                GeoLine(LineNumber).BorderColor = Color.Green
                GeoLine(LineNumber).BorderStyle = Drawing2D.DashStyle.Solid
                GeoLine(LineNumber).BorderWidth = 1
                LineDraw(PX, PY)
            Case 8
                GeoLine(LineNumber).BorderColor = Color.Black
                GeoLine(LineNumber).BorderStyle = Drawing2D.DashStyle.Solid
                GeoLine(LineNumber).BorderWidth = 1
                LineDraw(PX, PY)
            Case 9
                GeoLine(LineNumber).BorderColor = Color.Orange
                GeoLine(LineNumber).BorderStyle = Drawing2D.DashStyle.Solid
                GeoLine(LineNumber).BorderWidth = 3
                LineDraw(PX, PY)
            Case 10
                GeoLine(LineNumber).BorderColor = Color.Gray
                GeoLine(LineNumber).BorderStyle = Drawing2D.DashStyle.Solid
                GeoLine(LineNumber).BorderWidth = 4
                LineDraw(PX, PY)
            Case 11
                GeoLine(LineNumber).BorderColor = Color.Red
                GeoLine(LineNumber).BorderStyle = Drawing2D.DashStyle.Solid
                GeoLine(LineNumber).BorderWidth = 4
                LineDraw(PX, PY)
            Case 26
                GeoLine(LineNumber).BorderColor = Color.Blue
                GeoLine(LineNumber).BorderStyle = Drawing2D.DashStyle.Solid
                GeoLine(LineNumber).BorderWidth = 2
                LineDraw(PX, PY)
            Case 27
                GeoLine(LineNumber).BorderColor = Color.Blue
                GeoLine(LineNumber).BorderStyle = Drawing2D.DashStyle.Dash
                GeoLine(LineNumber).BorderWidth = 2
                LineDraw(PX, PY)
            Case 28
                GeoLine(LineNumber).BorderColor = Color.Blue
                GeoLine(LineNumber).BorderStyle = Drawing2D.DashStyle.Solid
                GeoLine(LineNumber).BorderWidth = 2
                LineDraw(PX, PY)
            Case 29
                GeoLine(LineNumber).BorderColor = Color.DarkGray
                GeoLine(LineNumber).BorderStyle = Drawing2D.DashStyle.Dash
                GeoLine(LineNumber).BorderWidth = 1
                LineDraw(PX, PY)
            Case 30
                ' The style depends on the flag in column 6 of the line being defined.
                If LineInfo(LineNumber, 6) = 1 Then
                    GeoLine(LineNumber).BorderColor = Color.DarkGray
                    GeoLine(LineNumber).BorderStyle = Drawing2D.DashStyle.Dash
                    GeoLine(LineNumber).BorderWidth = 1
                Else
                    GeoLine(LineNumber).BorderColor = Color.Black
                    GeoLine(LineNumber).BorderStyle = Drawing2D.DashStyle.Dot
                    GeoLine(LineNumber).BorderWidth = 3
                End If
                LineDraw(PX, PY)
            Case 34
                GeoLine(LineNumber).BorderColor = Color.Black
                GeoLine(LineNumber).BorderStyle = Drawing2D.DashStyle.Solid
                GeoLine(LineNumber).BorderWidth = 1
                LineDraw(PX, PY)
        End Select


    End Sub
    ''' <summary>
    ''' Draws the end ticks, arrowheads and length label of a dimension line between two pixel
    ''' points into the thmb bitmap. It also stores the measured length in LineInfo(II, 5).
    ''' </summary>
    Sub Dimension_Draw(ByVal II As Integer, ByVal X_1 As Single, ByVal Y_1 As Single, ByVal X_2 As Single, ByVal Y_2 As Single)

        Dim LineWH, BC, LineAngel, AAR, A1, TX, TY, LineT As Single
        Dim aGraphics As Graphics
        ' Drawing goes into the thmb bitmap, so the marks stay in it; the Graphics object is
        ' disposed after the label is drawn.
        aGraphics = Graphics.FromImage(thmb)
        aGraphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        aGraphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality

        PenThick = 1
        PenColor = Color.Black

        Pen_One = New Pen(PenColor, PenThick)
        LineWH = Sqrt(((X_2 - X_1) ^ 2 + (Y_2 - Y_1) ^ 2))
        ' LineT is measured between the PPX/PPY-converted ends, not in pixels, and it is both
        ' stored in column 5 and printed in the label.
        LineT = Sqrt(((PPX(X_1) - PPX(X_2)) ^ 2 + (PPY(Y_1) - PPY(Y_2)) ^ 2))
        LineInfo(II, 5) = LineT
        Dim X11, X33, Y11, Y33 As Single
        Dim MT As Byte

        ' MT is 1 for a vertical line, 2 for a horizontal one and 3 for a slanted one; when both
        ' ends coincide the horizontal case wins.
        If X_1 = X_2 Then MT = 1 Else MT = 3
        If Y_1 = Y_2 Then MT = 2

        ' 20 is both the half-length of each end tick and the length of each arrow barb.
        LineAngel = 20
        Select Case MT
            Case 1
                ' Vertical case: each end gets a horizontal tick 40 px wide, centred on the end's
                ' x.
                Y11 = Y_1 : Y33 = Y_1

                X11 = X_1 + LineAngel
                X33 = X_1 - LineAngel

                aGraphics.DrawLine(Pen_One, X11, Y11, X33, Y33)

                Y11 = Y_2 : Y33 = Y_2

                aGraphics.DrawLine(Pen_One, X11, Y11, X33, Y33)

                ' Each barb runs 20 px from an end toward the other end and is spread ±1 px
                ' sideways, so the arrow tips sit on the ends whichever end is lower.
                If Y_1 > Y_2 Then
                    X11 = X_1
                    X33 = X11 + 1
                    Y11 = Y_1
                    Y33 = Y_1 - LineAngel
                    aGraphics.DrawLine(Pen_One, X11, Y11, X33, Y33)

                    X33 = X11 - 1
                    aGraphics.DrawLine(Pen_One, X11, Y11, X33, Y33)

                    X11 = X_2
                    X33 = X11 + 1
                    Y11 = Y_2
                    Y33 = Y_2 + LineAngel
                    aGraphics.DrawLine(Pen_One, X11, Y11, X33, Y33)

                    X33 = X11 - 1
                    aGraphics.DrawLine(Pen_One, X11, Y11, X33, Y33)

                Else
                    X11 = X_1
                    X33 = X11 + 1
                    Y11 = Y_1
                    Y33 = Y_1 + LineAngel
                    aGraphics.DrawLine(Pen_One, X11, Y11, X33, Y33)

                    X33 = X11 - 1
                    aGraphics.DrawLine(Pen_One, X11, Y11, X33, Y33)

                    X11 = X_2
                    X33 = X11 + 1
                    Y11 = Y_2
                    Y33 = Y_2 - LineAngel
                    aGraphics.DrawLine(Pen_One, X11, Y11, X33, Y33)

                    X33 = X11 - 1
                    aGraphics.DrawLine(Pen_One, X11, Y11, X33, Y33)

                End If


            ' Horizontal case mirrors the vertical one: vertical end ticks, with barbs spread ±1
            ' px in y.
            Case 2
                Y11 = Y_1 + LineAngel
                Y33 = Y_1 - LineAngel
                X11 = X_1

                X33 = X_1
                aGraphics.DrawLine(Pen_One, X11, Y11, X33, Y33)
                X11 = X_2

                X33 = X_2
                aGraphics.DrawLine(Pen_One, X11, Y11, X33, Y33)

                If X_1 > X_2 Then
                    X11 = X_1
                    X33 = X_1 - LineAngel
                    Y11 = Y_1
                    Y33 = Y_1 + 1
                    aGraphics.DrawLine(Pen_One, X11, Y11, X33, Y33)
                    Y33 = Y_1 - 1
                    aGraphics.DrawLine(Pen_One, X11, Y11, X33, Y33)

                    X11 = X_2
                    X33 = X_2 + LineAngel
                    Y11 = Y_2
                    Y33 = Y_2 + 1
                    aGraphics.DrawLine(Pen_One, X11, Y11, X33, Y33)
                    Y33 = Y11 - 1
                    aGraphics.DrawLine(Pen_One, X11, Y11, X33, Y33)
                Else
                    X11 = X_1
                    X33 = X_1 + LineAngel
                    Y11 = Y_1
                    Y33 = Y_1 + 1
                    aGraphics.DrawLine(Pen_One, X11, Y11, X33, Y33)
                    Y33 = Y11 - 1
                    aGraphics.DrawLine(Pen_One, X11, Y11, X33, Y33)

                    X11 = X_2
                    X33 = X_2 - LineAngel
                    Y11 = Y_2
                    Y33 = Y_2 + 1
                    aGraphics.DrawLine(Pen_One, X11, Y11, X33, Y33)
                    Y33 = Y11 - 1
                    aGraphics.DrawLine(Pen_One, X11, Y11, X33, Y33)
                End If

            Case 3
                ' BC is −1/slope, the slope of the perpendicular. Case 3 guarantees that both Y_2
                ' − Y_1 and X_1 − X_2 are nonzero.
                BC = (X_1 - X_2) / (Y_2 - Y_1)
                ' Atan(-1 / BC) is the line's own angle, in the range -PI/2 to PI/2. Adding PI when
                ' X_1 > X_2 makes the head at end 1 point toward end 2.
                AAR = Atan(-1 / BC)
                If X_1 > X_2 Then AAR = AAR + PI

                A1 = BC * BC
                TX = LineAngel * LineAngel
                ' TY is the x offset that makes the tick 20 px long on each side along the
                ' perpendicular. For ends (0,0) and (10,10), BC = −1 and TY = 20/√2 ≈ 14.14,
                ' giving tick ends (14.14, −14.14) and (−14.14, 14.14) at end 1.
                TY = Sqrt(TX / (1 + A1))

                X11 = X_1 + TY
                X33 = X_1 - TY
                Y11 = Y_1 - BC * (X_1 - X11)
                Y33 = Y_1 - BC * (X_1 - X33)
                aGraphics.DrawLine(Pen_One, X11, Y11, X33, Y33)

                X11 = X_2 + TY
                X33 = X_2 - TY
                Y11 = Y_2 - BC * (X_2 - X11)
                Y33 = Y_2 - BC * (X_2 - X33)

                aGraphics.DrawLine(Pen_One, X11, Y11, X33, Y33)

                LineAngel = 20

                Dim L1 As Single

                ' A spread of ±0.05 rad at 20 px puts each barb tip about 1 px off the axis,
                ' matching the ±1 px spread of the straight cases.
                L1 = AAR + 0.05
                X33 = LineAngel * Cos(L1) + X_1
                Y33 = LineAngel * Sin(L1) + Y_1
                X11 = X_1
                Y11 = Y_1
                aGraphics.DrawLine(Pen_One, X11, Y11, X33, Y33)

                L1 = AAR - 0.05
                X33 = LineAngel * Cos(L1) + X_1
                Y33 = LineAngel * Sin(L1) + Y_1
                aGraphics.DrawLine(Pen_One, X11, Y11, X33, Y33)


                BC = (Y_1 - Y_2) / (X_1 - X_2)
                X11 = X_2
                Y11 = Y_2
                ' Since Sin(a + PI/2) = Cos(a), subtracting below sends the head at end 2 toward
                ' end 1, once PI is added when X_1 > X_2.
                AAR = Atan(BC) + PI / 2
                If X_1 > X_2 Then AAR = AAR + PI

                L1 = AAR + 0.05
                A1 = LineAngel * Sin(L1)
                X33 = X_2 - A1
                A1 = LineAngel * Cos(L1)
                Y33 = Y_2 + A1
                aGraphics.DrawLine(Pen_One, X11, Y11, X33, Y33)

                L1 = AAR - 0.05
                A1 = LineAngel * Sin(L1)
                X33 = X_2 - A1
                A1 = LineAngel * Cos(L1)
                Y33 = Y_2 + A1
                aGraphics.DrawLine(Pen_One, X11, Y11, X33, Y33)

        End Select


        ' "##0.0" keeps one decimal and at least one whole digit, so 3.46 becomes "3.5" and 0.04
        ' becomes "0.0", followed by Units(0).
        Text_To_Draw = Format(LineT, "##0.0") & " " & Units(0)

        ' Shifts the text 25 px left and 10 px up from the midpoint so it sits roughly centred
        ' over the line.
        TX = (X_1 + X_2) / 2 - 25
        TY = (Y_1 + Y_2) / 2 - 10
        chosen_font = New Font("Arial", 8, FontStyle.Bold)
        solid_brush = New System.Drawing.SolidBrush(Color.Black)
        string_format = New StringFormat
        aGraphics.DrawString(Text_To_Draw, chosen_font, solid_brush, TX, TY, string_format)
        aGraphics.Dispose()


        ' When ImageTraceOn is set, thmb still holds the new marks, but the panel image is neither
        ' reassigned nor refreshed.
        If ImageTraceOn = True Then Exit Sub
        PanelP.Image = thmb
        PanelP.Refresh()

    End Sub

End Class
