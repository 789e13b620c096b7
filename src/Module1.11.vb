' Draws slip surfaces, reinforcement forces and material palettes on the main forms, and edits the
' shared LineInfo line table in place. Everything works through module-level arrays and form
' controls rather than parameters. Shading clears the drawing, refreshes the reinforcement grids
' through GetReinf_Data and then draws surfaces coloured by the band their NFSs value falls in,
' while ReinforceDraw colours each reinforcement segment by its force and adds a legend. The
' line-tidying routines snap near endpoints together, orient vertical lines, split lines where
' they cross and drop duplicates; in LineInfo, column 0 is a type code, columns 1–4 hold the start
' and end coordinates, and column 5 is carried unchanged into split pieces. PointInPolygon and
' GetAngle give a winding-angle test for a point against a polygon.
Option Explicit On
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Drawing.Image
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

Partial Module Module1

    ''' <summary>
    ''' Fills DataGridView3 with one row per geogrid layer and DataGridView4 with one row per nail,
    ''' taking values from case IC of GridRein/NailRein. The first column shows element (I,0,1) of
    ''' the force arrays, the same slot that ReinforceDraw passes to ScreenY, so it is the height of
    ''' the layer's first point.
    ''' </summary>
    Public Sub GetReinf_Data(ByVal IC As Integer)
        Dim Layer As String
        'Data input for Geogrid Reinforcements
        If Control(3) > 0 Then
            frmAnalysis.DataGridView3.Columns(0).HeaderText = "Layer"
            frmAnalysis.DataGridView3.Columns(1).HeaderText = "Force"
            frmAnalysis.DataGridView3.Columns(2).HeaderText = "Control"
            frmAnalysis.DataGridView3.Rows.Clear()
            For I = 0 To Control(3) - 1
                Layer = "Not Defined"
                frmAnalysis.DataGridView3.Rows.Add()
                ' NewRowIndex - 1 is the row just added, because it sits directly above the grid's
                ' empty new-row placeholder; this depends on the grid showing that placeholder.
                frmAnalysis.DataGridView3.Rows.Item(frmAnalysis.DataGridView3.NewRowIndex - 1).Cells(0).Value = Format(GridForce(I, 0, 1), "##0.00")
                frmAnalysis.DataGridView3.Rows.Item(frmAnalysis.DataGridView3.NewRowIndex - 1).Cells(1).Value = Format(GridRein(IC, I, 2), "##0.0")
                ' Status codes 0 to 3 become text; any other value keeps "Not Defined".
                If GridRein(IC, I, 3) = 0 Then Layer = "No Pullout Length"
                If GridRein(IC, I, 3) = 1 Then Layer = "Pullout"
                If GridRein(IC, I, 3) = 2 Then Layer = "Facing"
                If GridRein(IC, I, 3) = 3 Then Layer = "Max. Tension"
                frmAnalysis.DataGridView3.Rows.Item(frmAnalysis.DataGridView3.NewRowIndex - 1).Cells(2).Value = Layer
            Next I
        End If
        'Data input for Nail Reinforcements
        If Control(9) > 0 Then
            frmAnalysis.DataGridView4.Rows.Clear()
            For I = 0 To Control(9) - 1
                Layer = "Not Defined"
                frmAnalysis.DataGridView4.Rows.Add()
                frmAnalysis.DataGridView4.Rows.Item(frmAnalysis.DataGridView4.NewRowIndex - 1).Cells(0).Value = Format(NailForce(I, 0, 1), "##0.00")
                frmAnalysis.DataGridView4.Rows.Item(frmAnalysis.DataGridView4.NewRowIndex - 1).Cells(1).Value = Format(NailRein(IC, I, 2), "##0.0")
                If NailRein(IC, I, 3) = 0 Then Layer = "No Pullout Length"
                If NailRein(IC, I, 3) = 1 Then Layer = "Pullout"
                If NailRein(IC, I, 3) = 2 Then Layer = "Facing"
                If NailRein(IC, I, 3) = 3 Then Layer = "Max. Tension"
                frmAnalysis.DataGridView4.Rows.Item(frmAnalysis.DataGridView4.NewRowIndex - 1).Cells(2).Value = Layer
            Next I
        End If
    End Sub
    ''' <summary>
    ''' Wipes the Flow.thmb bitmap with the panel's back colour, hides the force legend label and
    ''' repaints the panel. While an image trace is on it does nothing at all.
    ''' </summary>
    Public Sub Clear()
        Dim canvas As Graphics
        If ImageTraceOn Then ' Image_Trace_And_Display :: Loading map. Not hide label as new map may not need to draw label.
        Else
            canvas = Graphics.FromImage(Flow.thmb)
            VSMain.Force_Label.Visible = False
            canvas.Clear(VSMain.PanelP.BackColor)
            canvas.Dispose()
            VSMain.PanelP.Refresh() 'Refresh the screen
        End If
    End Sub
    ''' <summary>
    ''' Lowers Minemb to the lowest ground height met at the pile position. It only ever decreases
    ''' Minemb, so the caller must set it beforehand.
    ''' </summary>
    Public Sub MinimumEmd()
        'This subroutine find the minimum embedment donte for piles
        Dim I, J, Ntot As Integer
        Ntot = Nsurface
        For I = 0 To Ntot - 1
            ' Only surfaces whose NFSs value is at or below Shoring.UpslopeFS are considered.
            If NFSs(I) <= Shoring.UpslopeFS Then
                For J = 0 To SurfPoint(I) - 1
                    ' The first point at or beyond XPILE is taken as the crossing, which assumes
                    ' the points run in increasing x; for example, with points at x = 2, 5, 8 and
                    ' XPILE = 4, the point at x = 5 is used.
                    If Surface(J, 0, I) >= XPILE Then
                        If Surface(J, 1, I) < Minemb Then Minemb = Surface(J, 1, I)
                        Exit For
                    End If
                Next J
            End If
        Next I
    End Sub


    'This subroutine was re-coded in Version 3.01 (2007) becase it was too difficult to debug !             
    Public Sub Shading(ByVal N As Integer, ByVal MiF As Single, ByVal MaF As Single)
        ' Splits the range MiF..MaF into six equal bands, labels them and draws the surfaces that
        ' fall in band N (1–6), or in every band when N = 8.
        Dim I, J, K As Integer
        Dim FSi(7) As Single
        Dim DFS As Single
        ' Any error jumps to the end so the wait cursor is always replaced by the arrow.
        On Error GoTo ending
        VSMain.Cursor = Cursors.WaitCursor
        ' For example, MiF = 1.0 and MaF = 2.2 give a band width of 0.2, with bands 1.00–1.20 up
        ' to 2.00–2.20.
        DFS = (MaF - MiF) / 6
        For I = 0 To 5
            FSi(I) = MiF + I * DFS
            frmAnalysis.FSLabel(I).Text = Format(FSi(I), "##0.00") & "-" & Format(MiF + (I + 1) * DFS, "##0.00")
        Next I
        ' Each band test uses a strict upper bound, so the last bound is raised by 0.001 to keep a
        ' surface whose value equals MaF inside band 6. If MaF equals MiF, bands 1 to 5 are empty
        ' and only band 6 can match.
        FSi(6) = MiF + 6 * DFS + 0.001
        Clear()
        ReLabel()
        If Control(20) = 2 Then
            Call ReDrawBox()
        End If

        For I = 0 To 5
            If Control(3) > 0 Or Control(9) > 0 Then Call GetReinf_Data(I)
            NFailedPoint = NTenPoint(I)
            For J = 0 To NTenPoint(I) - 1
                Fsurface(J, 0) = SURFC(J, 0, I)
                Fsurface(J, 1) = SURFC(J, 1, I)
            Next J
            PenThick = 2
        Next I

        If N = 8 Then 'Display critical or highlighted slip surfaces on the screen
            For K = 0 To Nsurface - 1
                For I = 1 To 6
                    ' A surface is coloured by the first band that holds its value; Exit For stops
                    ' it being drawn again. Values outside MiF..MaF are not drawn.
                    If NFSs(K) >= FSi(I - 1) And NFSs(K) < FSi(I) Then
                        For J = 0 To SurfPoint(K) - 1
                            Fsurface(J, 0) = Surface(J, 0, K)
                            Fsurface(J, 1) = Surface(J, 1, K)
                        Next J
                        PenColor = frmAnalysis.FSButton(I - 1).BackColor       ' The back color is changed appropriately
                        Pen_One = New Pen(PenColor, PenThick)                  ' Creates new pen using the color and width of the pen
                        Npoint = SurfPoint(K)
                        ' SFDraw2 reads Fsurface, Npoint and Pen_One, so all three must be set
                        ' before the call.
                        Call VSMain.SFDraw2
                        Exit For
                    End If
                Next I
            Next K
        Else
            For K = 0 To Nsurface - 1
                If NFSs(K) >= FSi(N - 1) And NFSs(K) < FSi(N) Then
                    For J = 0 To SurfPoint(K) - 1
                        Fsurface(J, 0) = Surface(J, 0, K)
                        Fsurface(J, 1) = Surface(J, 1, K)
                    Next J
                    PenColor = frmAnalysis.FSButton(N - 1).BackColor       'The back color is changed appropriately
                    Pen_One = New Pen(PenColor, PenThick)                  ' Creates new pen using the color and width of the pen
                    Npoint = SurfPoint(K)
                    Call VSMain.SFDraw2
                End If
            Next K
        End If

ending:
        VSMain.Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Draws every geogrid and nail as a chain of short segments coloured by force, straight onto
    ''' the panel's surface, and then draws a 15-step legend. What is drawn is not kept when the
    ''' panel repaints.
    ''' </summary>
    Public Sub ReinforceDraw()
        Dim NumColor, I, J As Integer
        Dim N2 As Long
        Dim x1, x2, y1, y2 As Single
        Dim DF, ForceV As Single
        Dim G As Graphics
        Dim Rectangle1 As New Rectangle
        Dim My_Brush As Brush
        Dim x As Single
        Dim y As Single

        G = VSMain.PanelP.CreateGraphics
        PenThick = 2

        ' A zero range is widened to 50–150 % of the single value, so the band width is not zero.
        ' When both values are 0 the width stays 0 and the next check sets it to 1. This changes
        ' the shared MinReinf and MaxReinf.
        If MaxReinf = MinReinf Then
            MinReinf = MinReinf * 0.5
            MaxReinf = MaxReinf * 1.5
        End If
        DF = (MaxReinf - MinReinf) / 15.0
        If DF = 0 Then DF = 1

        If Control(3) > 0 Then
            For I = 0 To Control(3) - 1
                ' Each geogrid has 31 points, 0 to 30, so 30 segments; each nail below has 41
                ' points, so 40 segments.
                For J = 0 To 29
                    ForceV = GridForce(I, J, 2)
                    ' Larger forces get lower colour indices. With a band width of 2, a force of 7
                    ' gives Int(3.5) = 3, so colour 12; a force of 30 gives 0; a force of 0 gives
                    ' 15, which is clamped to 14. Negative forces also end up at 14.
                    NumColor = 15 - Int(ForceV / DF)
                    If NumColor > 14 Then NumColor = 14
                    If NumColor < 0 Then NumColor = 0
                    PenColor = ColorCode(NumColor)
                    Pen_One = New Pen(PenColor, PenThick)
                    x1 = ScreenX(GridForce(I, J, 0))
                    y1 = ScreenY(GridForce(I, J, 1))
                    x2 = ScreenX(GridForce(I, J + 1, 0))
                    y2 = ScreenY(GridForce(I, J + 1, 1))
                    G.DrawLine(Pen_One, x1, y1, x2, y2)
                    Pen_One.Dispose()
                Next J
            Next I
        End If
        If Control(9) > 0 Then
            For I = 0 To Control(9) - 1
                For J = 0 To 39
                    ForceV = NailForce(I, J, 2)
                    NumColor = 15 - Int(ForceV / DF)
                    If NumColor > 14 Then NumColor = 14
                    If NumColor < 0 Then NumColor = 0
                    PenColor = ColorCode(NumColor)
                    Pen_One = New Pen(PenColor, PenThick)
                    x1 = ScreenX(NailForce(I, J, 0))
                    y1 = ScreenY(NailForce(I, J, 1))
                    x2 = ScreenX(NailForce(I, J + 1, 0))
                    y2 = ScreenY(NailForce(I, J + 1, 1))
                    G.DrawLine(Pen_One, x1, y1, x2, y2)
                    Pen_One.Dispose()
                Next J
            Next I
        End If

        Rectangle1 = New Rectangle ' Creates a rectangle and assign default values to it.

        PenColor = Color.White
        PenThick = 1
        Pen_One = New Pen(PenColor, PenThick)
        chosen_font = New Font("Arial", 12.0!, FontStyle.Bold)
        solid_brush = New SolidBrush(Color.Blue)
        string_format = New StringFormat()

        ' The caption shows the force-per-length units, and the label is placed relative to the
        ' panel's position on the form.
        Text_To_Draw = "Reinforcement (" & Units(1) & "/" & Units(0) & ")"
        x = 30
        y = 20

        VSMain.Force_Label.Visible = True
        VSMain.Force_Label.Top = VSMain.PanelP.Top + y
        VSMain.Force_Label.Left = VSMain.PanelP.Left + x
        VSMain.Force_Label.Text = Text_To_Draw

        chosen_font = New Font("Arial", 8.0!, FontStyle.Regular)
        x = 50
        y = 30
        My_Brush = New SolidBrush(Color.Black)
        ' Swatch N2 uses ColorCode(N2) and shows (15 - N2) times the band width. That is the
        ' lowest force mapped to that colour, because colour N2 covers forces from (15 - N2) to
        ' (16 - N2) band widths.
        For N2 = 0 To 14
            solid_brush.Dispose()
            solid_brush = New SolidBrush(ColorCode(N2))
            ForceV = (15 - N2) * DF
            Text_To_Draw = Format(Math.Abs(ForceV), "0.0")
            ' Rows are 30 pixels apart, starting at y = 60; each 30-pixel swatch starts 7.5 pixels
            ' above its text.
            y = y + 30
            G.DrawString(Text_To_Draw, chosen_font, My_Brush, x, y, string_format)
            Rectangle1 = New Rectangle(15, CInt(y - 7.5), 20, 30)
            G.FillRectangle(solid_brush, Rectangle1)
        Next N2
        solid_brush.Dispose()
        My_Brush.Dispose()
        G.Dispose()
    End Sub
    ''' <summary>
    ''' Maps a model x to panel x linearly; for example, PX0 = 0, PratioX = 2 and PrX0 = 10 map x =
    ''' 5 to 20.
    ''' </summary>
    Public Function PrX(ByVal x As Single)
        Return ((x - PX0) * PratioX + PrX0) ' Convert actual distance to screen distance
    End Function
    Public Function PrY(ByVal y As Single)
        ' Subtracts from PrY0 because screen y grows downwards while model y grows upwards.
        Return (PrY0 - (y - PY0) * PratioY)
    End Function
    ''' <summary>
    ''' Hides every palette button for soil (16), geogrid (8), nail (8), wall (3) and shoring (7),
    ''' then shows and colours the first count of each. Each count comes from Control or Control2
    ''' and is capped at the number of buttons.
    ''' </summary>
    Public Sub Material_Label()
        'This subroutine carries out data input
        Dim B, J As Integer

        ' An error ends the routine without any message, leaving the buttons not yet processed
        ' hidden.
        On Error GoTo ending

        For J = 0 To 15
            SoilMaterial(J).Visible = False
        Next J

        For J = 0 To 7
            GridMaterial(J).Visible = False
        Next J

        For J = 0 To 7
            NailMaterial(J).Visible = False
        Next J

        For J = 0 To 2
            WallMaterial(J).Visible = False
        Next J

        For J = 0 To 6
            ShoringMaterial(J).Visible = False
        Next J

        ' A count of 0 gives B = -1, so that loop does not run and none of those buttons is shown.
        B = Control(18) - 1
        If Control(18) - 1 > 15 Then B = 15
        For J = 0 To B
            SoilMaterial(J).ToolTipText = SoilName(J)
            SoilMaterial(J).Visible = True
            SoilMaterial(J).Enabled = True
            SoilMaterial(J).BackColor = SoilColor(J)
        Next J

        B = Control(17) - 1
        If Control(17) - 1 > 7 Then B = 7
        For J = 0 To B
            GridMaterial(J).ToolTipText = GridName(J)
            GridMaterial(J).Visible = True
            GridMaterial(J).Enabled = True
            GridMaterial(J).BackColor = GridColor(J)
        Next J

        B = Control(14) - 1
        If Control(14) - 1 > 7 Then B = 7
        For J = 0 To B
            NailMaterial(J).ToolTipText = NailName(J)
            NailMaterial(J).Visible = True
            NailMaterial(J).Enabled = True
            NailMaterial(J).BackColor = NailColor(J)
        Next J

        B = Control2(2) - 1
        If Control2(2) - 1 > 2 Then B = 2
        For J = 0 To B
            WallMaterial(J).ToolTipText = WallName(J)
            WallMaterial(J).Visible = True
            WallMaterial(J).Enabled = True
            WallMaterial(J).BackColor = WallColor(J)
        Next J

        B = Control2(12) - 1
        If Control2(12) - 1 > 6 Then B = 6
        For J = 0 To B
            ShoringMaterial(J).ToolTipText = ShoringName(J)
            ShoringMaterial(J).Visible = True
            ShoringMaterial(J).Enabled = True
            ShoringMaterial(J).BackColor = ShoreColor(J)
        Next J

ending:
    End Sub
    Public Function PointInPolygon(ByVal points() As PointF, ByVal X As Single, ByVal Y As Single) As Boolean
        'Sums the angles seen from the point to every edge of the polygon
        Dim MaxPoint As Integer = points.Length - 1
        Dim TotalAngle As Single = GetAngle(points(MaxPoint).X, points(MaxPoint).Y, X, Y, points(0).X, points(0).Y)
        Dim I As Integer
        For I = 0 To MaxPoint - 1
            TotalAngle += GetAngle(points(I).X, points(I).Y, X, Y, points(I + 1).X, points(I + 1).Y)
        Next I
        ' The angles add up to about ±2π for a point inside and about 0 outside, so any total
        ' larger than π in size counts as inside. The sign only follows the order of the points.
        Return Math.Abs(TotalAngle) > Math.PI
    End Function
    ''' <summary>
    ''' Returns Atan2 of the cross value over the dot value: the signed turn at B from the arm
    ''' toward A to the arm toward C, within -π..π. PointInPolygon passes the test point as B.
    ''' </summary>
    Public Function GetAngle(ByVal Ax As Single, ByVal Ay As Single, ByVal Bx As Single, ByVal By As Single, ByVal Cx As Single, ByVal Cy As Single) As Single
        Dim CrossProduct As Single
        Dim DotProd As Single = DotProduct(Ax, Ay, Bx, By, Cx, Cy)
        CrossProduct = CrossProductLength(Ax, Ay, Bx, By, Cx, Cy)
        Return CSng(Math.Atan2(CrossProduct, DotProd))
    End Function
    ''' <summary>
    ''' Makes each vertical line of type 1 join head-to-tail with a neighbour at its top end. If
    ''' another line ends at that top point, the vertical line is turned to start there. Otherwise,
    ''' if another line starts there, it is turned to end there.
    ''' </summary>
    Public Sub VerticalLine()
        Dim Xv, Yv As Single
        Dim I, Flag, J As Integer
        For I = 0 To LineNumber - 1
            Flag = 0
            If LineInfo(I, 1) = LineInfo(I, 3) And LineInfo(I, 0) = 1 Then
                ' Flag records which end is the top: 1 for the start, 2 for the end.
                If LineInfo(I, 2) > LineInfo(I, 4) Then
                    Yv = LineInfo(I, 2)
                    Xv = LineInfo(I, 1)
                    Flag = 1
                Else
                    Yv = LineInfo(I, 4)
                    Xv = LineInfo(I, 3)
                    Flag = 2
                End If
                For J = 0 To LineNumber - 1
                    If J <> I And LineInfo(J, 0) = 1 Then
                        ' Endpoints must be exactly equal to match. The first match decides, and a
                        ' line ending at the top point is looked for before one starting there.
                        If LineInfo(J, 3) = Xv And LineInfo(J, 4) = Yv Then
                            If Flag <> 1 Then
                                ' Only the y values are swapped, since both ends share the same x;
                                ' Yv serves as the swap temporary.
                                Yv = LineInfo(I, 2)
                                LineInfo(I, 2) = LineInfo(I, 4)
                                LineInfo(I, 4) = Yv
                            End If
                            GoTo NextLine
                        End If
                    End If
                Next J
                For J = 0 To LineNumber - 1
                    If J <> I And LineInfo(J, 0) = 1 Then
                        If LineInfo(J, 1) = Xv And LineInfo(J, 2) = Yv Then
                            If Flag = 1 Then
                                Yv = LineInfo(I, 2)
                                LineInfo(I, 2) = LineInfo(I, 4)
                                LineInfo(I, 4) = Yv
                            End If
                            GoTo NextLine
                        End If
                    End If
                Next J
            End If
NextLine:
        Next I
    End Sub
    ''' <summary>
    ''' Control(11) is the number of lines. Column 0 of Connected flags a start point already
    ''' handled and column 1 an end point.
    ''' </summary>
    Public Sub Point_Connector()
        'Joins line end points that lie closer together than the snap distance
        Dim I, J As Integer
        Dim Connected(Control(11) - 1, 1) As Integer
        ' The snap test is a square of half-width 0.05 in each axis, not a circle. For example, an
        ' end at (1.03, 1.98) moves to an anchor at (1.00, 2.00).
        Dim Dist As Single = 0.05
        Dim Xp, Yp As Single
        For I = 0 To Control(11) - 1
            Connected(I, 0) = 0
            Connected(I, 1) = 0
        Next I
        For I = 0 To Control(11) - 1
            If Connected(I, 0) < 1 Then
                Xp = LineInfo(I, 1)
                Yp = LineInfo(I, 2)
                Connected(I, 0) = 1
                For J = I + 1 To Control(11) - 1
                    If Connected(J, 0) < 1 Then
                        If Math.Abs(Xp - LineInfo(J, 1)) < Dist And Math.Abs(Yp - LineInfo(J, 2)) < Dist Then
                            LineInfo(J, 1) = Xp
                            LineInfo(J, 2) = Yp
                            Connected(J, 0) = 1
                        End If
                    End If
                    If Connected(J, 1) < 1 Then
                        If Math.Abs(Xp - LineInfo(J, 3)) < Dist And Math.Abs(Yp - LineInfo(J, 4)) < Dist Then
                            LineInfo(J, 3) = Xp
                            LineInfo(J, 4) = Yp
                            Connected(J, 1) = 1
                        End If
                    End If
                Next J
            End If
            If Connected(I, 1) < 1 Then
                Xp = LineInfo(I, 3)
                Yp = LineInfo(I, 4)
                Connected(I, 0) = 1
                For J = I + 1 To Control(11) - 1
                    If Connected(J, 0) < 1 Then
                        If Math.Abs(Xp - LineInfo(J, 1)) < Dist And Math.Abs(Yp - LineInfo(J, 2)) < Dist Then
                            LineInfo(J, 1) = Xp
                            LineInfo(J, 2) = Yp
                            Connected(J, 0) = 1
                        End If
                    End If
                    If Connected(J, 1) < 1 Then
                        If Math.Abs(Xp - LineInfo(J, 3)) < Dist And Math.Abs(Yp - LineInfo(J, 4)) < Dist Then
                            LineInfo(J, 3) = Xp
                            LineInfo(J, 4) = Yp
                            Connected(J, 1) = 1
                        End If
                    End If
                Next J
            End If
        Next I
    End Sub
    ''' <summary>
    ''' Collects where lines of type 1 or 27 meet, as reported by Interc7, and replaces each crossed
    ''' line with its pieces. The split pieces are appended to the end of LineInfo.
    ''' </summary>
    Public Sub LineToLine()
        'Splits lines at the points where they intersect each other
        Dim K As Integer
        Dim Xi, Yi As Single
        Dim I, Valid, C, N As Integer
        ' Inter holds at most 31 intersections. Each has the line index, then x and y; when
        ' Interc7 returns 3 the point is recorded once for each line.
        Dim Inter(30, 2) As Single
        Dim J, Lnew, M, NInter As Integer
        Dim Tmp As Single
        Dim Temp(5) As Single

        NInter = 0
        For I = 0 To LineNumber - 1
            Valid = 0
            If LineInfo(I, 0) = 1 Then Valid = 1
            If LineInfo(I, 0) = 27 Then Valid = 1
            If Valid <> 0 Then
                For J = I + 1 To LineNumber - 1
                    Valid = 0
                    If LineInfo(J, 0) = 1 Then Valid = 1
                    If LineInfo(J, 0) = 27 Then Valid = 1
                    If Valid <> 0 Then
                        Call Interc7(K, I, J, Xi, Yi)
                        Select Case K
                            Case 1
                                Inter(NInter, 0) = I
                                Inter(NInter, 1) = Xi
                                Inter(NInter, 2) = Yi
                                NInter = NInter + 1
                            Case 2
                                Inter(NInter, 0) = J
                                Inter(NInter, 1) = Xi
                                Inter(NInter, 2) = Yi
                                NInter = NInter + 1
                            Case 3
                                Inter(NInter, 0) = I
                                Inter(NInter, 1) = Xi
                                Inter(NInter, 2) = Yi
                                Inter(NInter + 1, 0) = J
                                Inter(NInter + 1, 1) = Xi
                                Inter(NInter + 1, 2) = Yi
                                NInter = NInter + 2
                        End Select
                    End If
                Next J
            End If
        Next I

        'Sort the intersections by line number
        For I = 0 To NInter - 1
            ' Repeated adjacent swaps group the entries by line index. The two passes below then
            ' order each line's entries by x, and entries with equal x by y.
            For J = 1 To NInter - 1
                If Not (Inter(J - 1, 0) < Inter(J, 0)) Then
                    For K = 0 To 2
                        Tmp = Inter(J, K)
                        Inter(J, K) = Inter(J - 1, K)
                        Inter(J - 1, K) = Tmp
                    Next K
                End If
            Next J
        Next I

        'Sort the intersections of each line by x
        For I = 0 To NInter - 1
            For J = 1 To NInter - 1
                If Inter(J - 1, 0) = Inter(J, 0) Then
                    If Not (Inter(J - 1, 1) < Inter(J, 1)) Then
                        For K = 0 To 2
                            Tmp = Inter(J, K)
                            Inter(J, K) = Inter(J - 1, K)
                            Inter(J - 1, K) = Tmp
                        Next K
                    End If
                End If
            Next J
        Next I

        'Sort the intersections with the same x by y
        For I = 0 To NInter - 1
            For J = 1 To NInter - 1
                If Inter(J - 1, 0) = Inter(J, 0) Then
                    If Inter(J - 1, 1) = Inter(J, 1) Then
                        If Not (Inter(J - 1, 2) < Inter(J, 2)) Then
                            For K = 0 To 2
                                Tmp = Inter(J, K)
                                Inter(J, K) = Inter(J - 1, K)
                                Inter(J - 1, K) = Tmp
                            Next K
                        End If
                    End If
                End If
            Next J
        Next I

        'Replace each intersected line by its segments
        For I = 0 To NInter - 1
            K = CInt(Inter(I, 0))
            For J = 0 To 5
                Temp(J) = LineInfo(K, J)
            Next J
            N = 0
            ' N counts the entries that belong to line K, starting at entry I.
            Do While I + N < NInter AndAlso K = Inter(I + N, 0)
                N = N + 1
            Loop
            ' A line crossed N times becomes N + 1 pieces: original start to first point, point to
            ' point, then last point to original end. For example, (0,0)–(10,0) crossed at x = 3
            ' and 7 gives (0,0)–(3,0), (3,0)–(7,0) and (7,0)–(10,0).
            Lnew = LineNumber
            LineInfo(Lnew, 0) = Temp(0)
            LineInfo(Lnew, 1) = Temp(1)
            LineInfo(Lnew, 2) = Temp(2)
            LineInfo(Lnew, 3) = Inter(I, 1)
            LineInfo(Lnew, 4) = Inter(I, 2)
            LineInfo(Lnew, 5) = Temp(5)
            Temp(1) = Inter(I, 1)
            Temp(2) = Inter(I, 2)
            LineNumber = LineNumber + 1
            For M = 1 To N - 1
                Lnew = LineNumber
                C = I + M
                LineInfo(Lnew, 0) = Temp(0)
                LineInfo(Lnew, 1) = Temp(1)
                LineInfo(Lnew, 2) = Temp(2)
                LineInfo(Lnew, 3) = Inter(C, 1)
                LineInfo(Lnew, 4) = Inter(C, 2)
                LineInfo(Lnew, 5) = Temp(5)
                Temp(1) = Inter(C, 1)
                Temp(2) = Inter(C, 2)
                LineNumber = LineNumber + 1
            Next M
            Lnew = LineNumber
            LineInfo(Lnew, 0) = Temp(0)
            LineInfo(Lnew, 1) = Temp(1)
            LineInfo(Lnew, 2) = Temp(2)
            LineInfo(Lnew, 3) = Temp(3)
            LineInfo(Lnew, 4) = Temp(4)
            LineInfo(Lnew, 5) = Temp(5)
            LineNumber = LineNumber + 1
            ' Skips the rest of line K's entries; the Next then moves on to the next line.
            I = I + N - 1
            ' Type 0 takes the original line out of every type 1 or 27 test in this module.
            LineInfo(K, 0) = 0
        Next I
    End Sub
    ''' <summary>
    ''' A line whose type and both endpoints all lie within Tol of a later line is set to type 0, so
    ''' only the last copy stays. A copy with its ends swapped does not match.
    ''' </summary>
    Public Sub Overlap_Remover()
        'Removes lines that coincide with a later line
        Dim I, J As Integer
        For I = 0 To Control(11) - 2
            For J = I + 1 To Control(11) - 1
                If Math.Abs(LineInfo(I, 0) - LineInfo(J, 0)) > Tol Then GoTo NextJ
                If Math.Abs(LineInfo(I, 1) - LineInfo(J, 1)) > Tol Then GoTo NextJ
                If Math.Abs(LineInfo(I, 2) - LineInfo(J, 2)) > Tol Then GoTo NextJ
                If Math.Abs(LineInfo(I, 3) - LineInfo(J, 3)) > Tol Then GoTo NextJ
                If Math.Abs(LineInfo(I, 4) - LineInfo(J, 4)) > Tol Then GoTo NextJ
                LineInfo(I, 0) = 0
NextJ:
            Next J
        Next I
    End Sub
End Module
