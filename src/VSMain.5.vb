' Draws the horizontal and vertical rulers into bitmaps for two picture boxes, handles mouse
' presses and moves on the drawing panel PanelP, and draws the failure surface either as line
' shapes or straight onto the panel. The mouse handlers branch on the shared mode LineType and the
' drawing state LineStatus. MouseMove keeps PanelpX and PanelpY at the latest cursor position, and
' MouseDown's right-click branch reads them. ScreenX/ScreenY convert model coordinates to panel
' pixels and PPX/PPY convert back. The form-level fields X_1..Y_2 and Pen_One are scratch values
' shared by every drawing routine here, and SFDraw2 and SFDraw4 draw with the pen RulerDraw sets.
Option Explicit On

Imports Microsoft.VisualBasic.PowerPacks
Imports System.Drawing.Drawing2D


Partial Public Class VSMain
    Inherits System.Windows.Forms.Form


    Public Sub RulerDraw()
        ' Draw the ruler and grids 

        On Error GoTo BadHandel
        ' Both rulers are built in offscreen bitmaps the size of their picture boxes, then swapped
        ' in at the end, so the boxes never show a half-drawn ruler.
        Dim Graph As Graphics
        Dim Graph1 As Graphics
        Dim BMP As New Bitmap(Picture3.Width, Picture3.Height)
        Dim BMP1 As New Bitmap(Picture4.Width, Picture4.Height)
        Dim XX As Single, YY As Single
        Dim XN As Single, YN As Single
        Dim i As Integer
        Dim ColumnNX As Integer, RowNY As Integer

        Graph = Graphics.FromImage(BMP)
        Graph1 = Graphics.FromImage(BMP1)

        Graph.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Graph.SmoothingMode = Drawing2D.SmoothingMode.HighQuality

        Graph1.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Graph1.SmoothingMode = Drawing2D.SmoothingMode.HighQuality

        Graph.Clear(Picture3.BackColor)
        Graph1.Clear(Picture4.BackColor)

        ' Pen_One, chosen_font, solid_brush and string_format are form fields, so the black
        ' one-pixel pen set here is also the pen SFDraw2 and SFDraw4 draw with.
        PenColor = Color.Black
        PenThick = 1

        Pen_One = New Pen(PenColor, PenThick)
        chosen_font = New Font("Arial", 8, FontStyle.Regular)
        solid_brush = New SolidBrush(Color.Black)

        string_format = New StringFormat()

        XStart = 0
        YStart = 0
        ' ColumnNX is the label spacing in model units, one tenth of the visible width measured in
        ' divisions; e.g. X1-X0 = 200 and Division = 1 give Int(200/10) = 20, so labels fall every
        ' 20 units with half ticks every 10.
        ColumnNX = Int((X1 - X0) / (Division * 10))
#If 1 Then
        ' X_2 starts far off to the left so the loop condition holds on the first pass; the loop
        ' then steps one Division at a time from X0 until a tick lands past the panel's right
        ' edge.
        X_2 = -1000.0!
        i = 0
        Do While X_2 < PanelP.Width
            XX = X0 + Division * i
            X_2 = ScreenX(XX)
            X_1 = X_2
            ' Every tick first gets a short stroke from y 24 up to 19; the second DrawLine below
            ' redraws it longer if the tick is a half or labelled mark. With spacing 20, XX = 10
            ' reaches y 10 and XX = 20 reaches y 5 and gets the label "20".
            Y_1 = 24
            Y_2 = 19
            Graph.DrawLine(Pen_One, X_1, Y_1, X_2, Y_2)

            If XX Mod ((Int(ColumnNX / 2))) = 0 Then
                Y_2 = 10
            End If

            ' The i > 0 test keeps the first tick, at X0, unlabelled.
            If i > 0 And XX Mod (ColumnNX) = 0 Then
                Y_2 = 5
                Text_To_Draw = Format(XX, "###0")
                PaintIndex = True
            End If

            i = i + 1
            Graph.DrawLine(Pen_One, X_1, Y_1, X_2, Y_2)

            If PaintIndex Then
                ' The label text starts one pixel right of its tick, near the top of the ruler.
                Graph.DrawString(Text_To_Draw, chosen_font, solid_brush, X_1 + 1, 2, string_format)
                PaintIndex = False
            End If
        Loop
        ' The ruler baseline runs at y 24 from X0's pixel to the last tick, which lies past the
        ' panel edge.
        X_1 = ScreenX(X0)
        Y_1 = 24
        Y_2 = 24
        Graph.DrawLine(Pen_One, X_1, Y_1, X_2, Y_2)
#End If
        Picture3.Enabled = False
#If 1 Then
        RowNY = Int((Y1 - Y0) / (Division * 10))
        ' Y_2 is primed positive so the loop starts; it then walks upward from Y0 until a tick's
        ' pixel row reaches the top edge (0 or less).
        Y_2 = 1000
        i = 0
        Do While Y_2 > 0
            YY = Y0 + Division * i
            Y_2 = ScreenY(YY)
            Y_1 = Y_2
            X_1 = 24
            X_2 = 19
            Graph1.DrawLine(Pen_One, X_1, Y_1, X_2, Y_2)
            ' Vertical ticks every 5 units are lengthened to x 10, and labels use the same
            ' ColumnNX spacing as the horizontal ruler.
            If YY Mod (5) = 0 Then X_2 = 10
            If i > 0 And YY Mod (ColumnNX) = 0 Then
                X_2 = 5
                Text_To_Draw = Format(YY, "####0")
                PaintIndex = True
            End If

            i = i + 1
            Graph1.DrawLine(Pen_One, X_1, Y_1, X_2, Y_2)

            If PaintIndex Then
                ' Vertical labels sit at the left edge, 14 pixels above their tick.
                Graph1.DrawString(Text_To_Draw, chosen_font, solid_brush, 0, Y_1 - 14, string_format)
                PaintIndex = False
            End If
        Loop
#End If
        X_1 = 24
        X_2 = 24
        Y_1 = ScreenY(Y0)

        ' X00..Y11 record the ruler extent, from the origin to the last tick drawn on each axis,
        ' which is the first one past the panel edge.
        X00 = X0
        X11 = XX
        Y00 = Y0
        Y11 = YY

        Graph1.DrawLine(Pen_One, X_1, Y_1, X_2, Y_2)


        ' The old images are disposed before the swap so their bitmaps are released; the new
        ' bitmaps now belong to the picture boxes and are not disposed here.
        If Picture3.Image IsNot Nothing Then Picture3.Image.Dispose()
        Picture3.Image = BMP
        If Picture4.Image IsNot Nothing Then Picture4.Image.Dispose()
        Picture4.Image = BMP1


' Reached both after normal completion and on any error, so the two Graphics objects are always
' released; on an error the previous ruler images stay in place.
BadHandel:
        If Graph IsNot Nothing Then Graph.Dispose()
        If Graph1 IsNot Nothing Then Graph1.Dispose()


    End Sub


    Private Sub PanelP_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PanelP.MouseDown
        Dim Index As Integer
        Dim I As Integer
        Dim J As Integer
        Dim message As String
        Dim XX As Integer, YY As Integer
        Dim Colors As Color

        ' IMouseDown tells MouseMove that a button is held, which turns cursor movement in mode 0
        ' into point dragging.
        IMouseDown = True


        ' In Control(20) mode 8, IFlow is held at 1 only for this handler. Every exit path
        ' reachable in that mode resets it to 0, and right-click then always takes the flow-cell
        ' branch.
        If Module1.Control(20) = 8 Then IFlow = 1


        Select Case e.Button
            Case Windows.Forms.MouseButtons.Left
                Select Case LineType
                    Case 0
                        '--------------------------------------------------------------------------------
                        '   Drawing the lines
                        '--------------------------------------------------------------------------------
                        If Fromcount() > 1 Then
                            If Module1.Control(20) = 8 Then IFlow = 0
                            Exit Sub
                        End If
                        UndoRec()
                        Call SelectPoint2(e.X, e.Y)
                    Case 16
                        ' Modes 16 and 25 anchor all four zoom lines at the press point; MouseMove
                        ' moves their other ends to form the rubber-band rectangle.
                        ZoomX = e.X
                        ZoomY = e.Y
                        ZoomLeft.Visible = True
                        ZoomRight.Visible = True
                        ZoomTop.Visible = True
                        ZoomBottom.Visible = True
                        ZoomLeft.X1 = (ZoomX)
                        ZoomLeft.Y1 = (ZoomY)
                        ZoomLeft.X2 = (ZoomX)
                        ZoomTop.X1 = (ZoomX)
                        ZoomTop.Y1 = (ZoomY)
                        ZoomTop.Y2 = (ZoomY)
                        ZoomRight.Y1 = (ZoomY)
                        ZoomBottom.X1 = (ZoomX)
                    Case 25
                        ' zoom out
                        ZoomX = e.X
                        ZoomY = e.Y
                        ZoomLeft.Visible = True
                        ZoomRight.Visible = True
                        ZoomTop.Visible = True
                        ZoomBottom.Visible = True


                        ZoomLeft.X1 = (ZoomX)
                        ZoomLeft.Y1 = (ZoomY)
                        ZoomLeft.X2 = (ZoomX)
                        ZoomTop.X1 = (ZoomX)
                        ZoomTop.Y1 = (ZoomY)
                        ZoomTop.Y2 = (ZoomY)
                        ZoomRight.Y1 = (ZoomY)
                        ZoomBottom.X1 = (ZoomX)
                    Case 22
                        ' Mode 22 stores the press point in model units as the start of a pan.
                        XStart = PPX(e.X)
                        YStart = PPY(e.Y)
                    Case Else
                End Select

            Case Windows.Forms.MouseButtons.Right
                Select Case LineType
                    Case 0
                        If IFlow < 1 Then
                            '--------------------------------------------------------------
                            '   Find the line below the mouse curser and display the 
                            '   soil properties for it for all layers except water table
                            '---------------------------------------------------------------
                            FindLineAbove(Index, I)
                            If Index = 0 Then Exit Sub
                            J = LineInfo(I, 5)
                            If J = 0 Then Exit Sub
                            ' Soil numbers are one-based, so J-1 indexes SoilName, SoilProp and
                            ' SoilColor; property columns 0, 2 and 3 are shown as D, C and Fi.
                            message = SoilName(J - 1)
                            message = message & "  D= " & Format(SoilProp(J - 1, 0), "0.#")
                            message = message & "  C= " & Format(SoilProp(J - 1, 2), "0.#")
                            message = message & "  Fi= " & Format(SoilProp(J - 1, 3), "0.#")
                            Material_Label4.Text = message
                            Material_Label4.BackColor = SoilColor(J - 1)
                            Material_Label4.Visible = True
                            ' The label appears 20 pixels right of the cursor, offset by XS and
                            ' YS.
                            Material_Label4.Left = PanelpX + XS + 20
                            Material_Label4.Top = PanelpY + YS
                        Else

                            ' The cell lookup uses the last MouseMove position, not e.X and e.Y,
                            ' and accepts indices from 0 to Nx and 0 to Ny inclusive.
                            XStart = PPX(PanelpX)
                            YStart = PPY(PanelpY)
                            I = Cell_I(XStart)
                            J = Cell_J(YStart)
                            If I >= 0 And I <= Nx And J >= 0 And J <= Ny Then
                                message = "X= " & Format(XStart, "0.#")
                                message = message & "  Y= " & Format(YStart, "0.#")
                                ' The same value FlowCell(J, I, 2) is shown under a caption chosen
                                ' by mode: T for 8, P or FS for 19 depending on IFlow, P
                                ' otherwise.
                                Select Case Module1.Control(20)
                                    Case 8
                                        message = message & "  T= " & Format(FlowCell(J, I, 2), "0.#")
                                    Case 19
                                        If IFlow = 1 Then  'water
                                            message = message & "  P= " & Format(FlowCell(J, I, 2), "0.#")
                                        Else
                                            message = message & "  FS= " & Format(FlowCell(J, I, 2), "0.#")
                                        End If
                                    Case Else
                                        message = message & "  P= " & Format(FlowCell(J, I, 2), "0.#")
                                End Select
                                Material_Label4.Text = message
                                Material_Label4.BackColor = Color.White
                                Material_Label4.Visible = True
                                Material_Label4.Left = PanelpX + XS + 20
                                Material_Label4.Top = PanelpY + YS
                            Else
                                If Module1.Control(20) = 8 Then IFlow = 0
                                Exit Sub
                            End If
                        End If
                    Case Else
                End Select
        End Select
        If Module1.Control(20) = 8 Then
            IFlow = 0
        End If

        ' The middle button switches to pan mode 22 with a hand cursor and records the start point
        ' the same way a mode-22 left press does.
        If e.Button = Windows.Forms.MouseButtons.Middle Then
            ButtonColorCode(7) = 1
            PanelP.Cursor = Cursors.Hand
            ButtonCol()
            Label5.Visible = False
            LineType = 22
            XStart = PPX(e.X)
            YStart = PPY(e.Y)
        End If
    End Sub


    Private Sub PanelP_MouseMove(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles PanelP.MouseMove
        Dim X As Single
        Dim Y As Single
        Dim LineAngle As Single
        Dim SnapOnStatus As Boolean
        Dim Ycoor As Single
        Dim HalfBox As Single

        ' HalfBox centres SnapOnBox on the snapped point.
        HalfBox = BoxWidth * 0.5

        PanelpX = e.X
        PanelpY = e.Y
        ' Except in mode 12, every move gives keyboard focus to CoordinateT.
        If LineType <> 12 Then CoordinateT.Focus()
        ' The crosshair follows the cursor: HHairL takes the new X and VHairL the new Y, and
        ' CoordinateL shows the point in model units.
        HHairL.X1 = PanelpX
        HHairL.X2 = PanelpX
        VHairL.Y1 = PanelpY
        VHairL.Y2 = PanelpY
        CoordinateL.Text = Format(PPX(PanelpX), "####.00") & "  " & Format(PPY(PanelpY), "####.00")

        If LineType = 16 Or LineType = 25 Then
            ' zoom in out
            ZoomLeft.Y2 = e.Y
            ZoomRight.X1 = e.X
            ZoomRight.Y2 = e.Y
            ZoomRight.X2 = e.X
            ZoomTop.X2 = e.X
            ZoomBottom.X2 = e.X
            ZoomBottom.Y1 = e.Y
            ZoomBottom.Y2 = e.Y

        End If
        ' In modes 12, 13 and 30 Label5 floats centred just above the cursor.
        If LineType = 12 Or LineType = 13 Or LineType = 30 Then
            Label5.Top = PanelpY + YS - Label5.Height
            Label5.Left = PanelpX + XS - Label5.Width / 2
        End If

        ' Mode 21 drags the second discharge end marker and the discharge line's end with the
        ' cursor.
        If LineType = 21 Then
            Dischargeend(1).Left = PanelpX
            Dischargeend(1).Top = PanelpY
            DischargeLine.X2 = PanelpX
            DischargeLine.Y2 = PanelpY
        End If
        '----------------------------------------------------------------------
        '    Moving the points
        '----------------------------------------------------------------------
        ' does a mousedown command to activate
        If LineType = 0 Then
            If IMouseDown And e.Button = Windows.Forms.MouseButtons.Left Then
                IMove = True
                MovePoint(e.X, e.Y)
            Else
                GoTo CircleSnap
            End If
        End If


        If LineType >= 11 And LineType <= 25 Then GoTo CircleSnap

        '---------------------------------------------------------------------
        '   Display circled snap points
        '---------------------------------------------------------------------

        If LineStatus = 1 Then
            Distance1(X, Y, SnapOnStatus)
            If SnapOnStatus Then
                ' lines are snapped on
                PanelpX = X
                PanelpY = Y
                SnapOnBox.Visible = True
                SnapOnBox.Top = Y - HalfBox
                SnapOnBox.Left = X - HalfBox
            Else
                SnapOnBox.Visible = False
            End If
        End If

CircleSnap:
        ' LineStatus 2 means a line has a fixed start at LastX, LastY in model units, and
        ' GeoLine(LineNumber) is rubber-banded to the cursor.
        If LineStatus = 2 And Not (LineType = 21) And Not (LineType = 11) Then
            ' put the line on the screen not the end point of line
            With GeoLine(LineNumber)
                .Visible = True
            End With

            ' Atan yields the angle in degrees between -90 and 90, so left and right are not told
            ' apart; e.g. dx = 10 and dy = 10 give 45.
            LineAngle = (Math.Atan((PPY(PanelpY) - LastY) / (PPX(PanelpX) - LastX))) * 180 / Math.PI
            '
            '   Snap to the orthoganal angles
            '
            If Orth Then
                ' draw the horizontal line
                If LineAngle > -45 And LineAngle < 45 Then
                    PanelpY = ScreenY(LastY)
                    Ycoor = PPX(GeoLine(LineNumber).X2) - PPX(GeoLine(LineNumber).X1)
                    Label11.Text = Format((Ycoor), "0.0") & "  < " & Format((0), "0.0")
                Else
                    PanelpX = ScreenX(LastX)
                    Ycoor = Math.Abs(PPY(GeoLine(LineNumber).Y2) - PPY(GeoLine(LineNumber).Y1))
                    If LineAngle <= -45 Then
                        Label11.Text = Format((Ycoor), "0.0") & "  < " & Format((-90), "0.0")
                    Else
                        Label11.Text = Format((Ycoor), "0.0") & "  < " & Format((90), "0.0")
                    End If
                End If
            Else
                ' Free drawing shows the straight-line length from the start point to the cursor
                ' in model units.
                Ycoor = Math.Sqrt((LastX - PPX(PanelpX)) ^ 2 + (LastY - PPY(PanelpY)) ^ 2)
                Label11.Text = Format((Ycoor), "0.0") & "  < " & Format(LineAngle, "0.0")
            End If

            ' Snapping is tested after the orthogonal lock, so a snap point overrides it.
            Distance1(X, Y, SnapOnStatus)
            If SnapOnStatus Then
                ' lines are snapped on
                PanelpX = X
                PanelpY = Y
                SnapOnBox.Visible = True
                SnapOnBox.Top = Y - HalfBox
                SnapOnBox.Left = X - HalfBox
            Else
                SnapOnBox.Visible = False
            End If
            '
            '    Draw the line as you move the mouse
            '
            ' just draog the line to the cursor location
            With GeoLine(LineNumber)
                .X2 = PanelpX
                .Y2 = PanelpY
            End With
        End If
    End Sub


    Sub SFDraw()
        Dim I As Integer
        Dim J As Integer


        ' All 101 failure line shapes are hidden first so segments left over from a longer earlier
        ' surface disappear.
        For I = 0 To 100

            FailureLine(I).Visible = False

        Next I


        ' Draw the failure surface

        For J = 0 To Npoint - 2
            X_1 = ScreenX(Fsurface(J, 0))
            Y_1 = ScreenY(Fsurface(J, 1))
            X_2 = ScreenX(Fsurface(J + 1, 0))
            Y_2 = ScreenY(Fsurface(J + 1, 1))

            FailureLine(J).X1 = X_1
            FailureLine(J).X2 = X_2
            FailureLine(J).Y1 = Y_1
            FailureLine(J).Y2 = Y_2
            FailureLine(J).Visible = True
        Next J

    End Sub

    Sub SFDraw2()
        ' Drawing through CreateGraphics is not kept by the panel, so the next repaint of PanelP
        ' erases these lines.
        Dim Graph As Graphics = PanelP.CreateGraphics
        Dim I As Integer

        ' Draw the failure surface

        For I = 0 To Npoint - 2
            X_1 = ScreenX(Fsurface(I, 0))
            Y_1 = ScreenY(Fsurface(I, 1))
            X_2 = ScreenX(Fsurface(I + 1, 0))
            Y_2 = ScreenY(Fsurface(I + 1, 1))
            Graph.DrawLine(Pen_One, X_1, Y_1, X_2, Y_2)

        Next I
        Graph.Dispose()

    End Sub


    Sub SFDraw4()
        Dim Graph As Graphics = PanelP.CreateGraphics
        Dim I As Integer

        ' Draw the failure surface

        For I = 0 To Npoint - 2
            X_1 = ScreenX(Fsurface(I, 0))
            Y_1 = ScreenY(Fsurface(I, 1))
            X_2 = ScreenX(Fsurface(I + 1, 0))
            Y_2 = ScreenY(Fsurface(I + 1, 1))
            Graph.DrawLine(Pen_One, X_1, Y_1, X_2, Y_2)
        Next I
        Dim J As Integer

        ' Adds a vertical from each surface point to InterceptY at the same x; the loop stops at
        ' Npoint-2, so the last point gets no vertical.
        For J = 0 To Npoint - 2
            X_1 = ScreenX(Fsurface(J, 0))
            Y_1 = ScreenY(Fsurface(J, 1))
            X_2 = ScreenX(Fsurface(J, 0))
            Y_2 = ScreenY(InterceptY(Fsurface(J, 0)))
            Graph.DrawLine(Pen_One, X_1, Y_1, X_2, Y_2)
        Next J
        Graph.Dispose()


    End Sub

    Public Sub ButtonCol()

    End Sub


    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs)
        ' Raises canvas above the other controls in z-order.
        canvas.BringToFront()
    End Sub

End Class
