' Handles interactive drawing of geometry lines, turning clicks or typed coordinates into rows of
' the shared LineInfo array (type, world ends, attribute in columns 0 to 5) and GeoLine shapes
' (screen ends), both indexed by LineNumber. LineDraw is a two-step machine on LineStatus: the
' first point opens a line, and every later point closes it and opens the next at the same spot,
' so lines chain until Escape resets LineStatus to 1. SnapOn moves a point onto nearby geometry
' and returns its world position through XX and YY, plus a split-off remainder through TempLine
' and Flag2. Type-specific graphics take their next free slot from counters in Control and
' Control2, and clicks on labels or joints record the selection and open LineEdit.
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Math

Partial Public Class VSMain
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Adds one point at screen position PX, PY, taking its world coordinates from XX and YY, which
    ''' SnapOn may replace.
    ''' </summary>
    Public Sub LineDraw(ByVal PX As Single, ByVal PY As Single)
        Dim I As Integer
        Dim temp1, temp2 As Single
        Dim TempShape As OvalShape, Swapped As Boolean

        ' A call can use up to three slots (split remainder, new line, next start), so it is
        ' refused unless LineNumber + 2 is still within the 300 of LineInfo and GeoLine.
        If LineNumber + 2 > 300 Then
            MsgBox("Too many lines, please delete some.", , "Warning !")
            Exit Sub
        End If
        Call UndoRec()

        ' Cleared so that only a split made by this call's SnapOn is acted on.
        Flag2 = False
        Select Case LineStatus
            Case 1
                Call SnapOn(PX, PY)
                ' The point landed on an existing line's body, and SnapOn has already cut that
                ' line there. The remainder in TempLine becomes a new line in the current slot, so
                ' the line being started moves up one slot.
                If Flag2 = True Then
                    For I = 0 To 5
                        LineInfo(LineNumber, I) = TempLine(I)
                    Next I
                    Call Single_Line_Draw(LineNumber)
                    Flag2 = False
                    LineNumber += 1
                End If

                ' Only the start is stored now; column 0 and the end columns are filled by the
                ' next point.
                GeoLine(LineNumber).X1 = PX
                GeoLine(LineNumber).Y1 = PY
                LineInfo(LineNumber, 1) = XX
                LineInfo(LineNumber, 2) = YY
                LineStatus = 2

            Case 2
                Call SnapOn(PX, PY)
                GeoLine(LineNumber).X2 = PX
                GeoLine(LineNumber).Y2 = PY
                TempShape = EndShape1(LineNumber)
                TempShape.Visible = True
                ' The start marker is centred by shifting half its height, and it appears only
                ' once the second point arrives.
                TempShape.Left = GeoLine(LineNumber).X1 - (EndShape1(LineNumber).Height * 0.5)
                TempShape.Top = GeoLine(LineNumber).Y1 - (EndShape1(LineNumber).Height * 0.5)
                TempShape = Nothing
                LineInfo(LineNumber, 0) = LineType


                ' Orders every line so the smaller world X is the start, swapping both the world
                ' and the screen ends. Example: points (10, 5) then (2, 7) store start (2, 7) and
                ' end (10, 5). XX, YY then hold the first point, so the next chained line also
                ' starts there.
                If XX < LineInfo(LineNumber, 1) Then
                    Swapped = True
                    temp1 = LineInfo(LineNumber, 1)
                    temp2 = LineInfo(LineNumber, 2)
                    LineInfo(LineNumber, 1) = XX
                    LineInfo(LineNumber, 2) = YY
                    XX = temp1
                    YY = temp2

                    temp1 = GeoLine(LineNumber).X1
                    temp2 = GeoLine(LineNumber).Y1
                    GeoLine(LineNumber).X1 = GeoLine(LineNumber).X2
                    GeoLine(LineNumber).Y1 = GeoLine(LineNumber).Y2
                    GeoLine(LineNumber).X2 = temp1
                    GeoLine(LineNumber).Y2 = temp2

                End If

                LineInfo(LineNumber, 3) = XX
                LineInfo(LineNumber, 4) = YY

                ' Type 5 always gets attribute 1, while type 28 gets a running number from
                ' Control2(19), starting at 1.
                If LineType = 5 Then LineInfo(LineNumber, 5) = 1

                If LineType = 28 Then
                    Control2(19) += 1
                    LineInfo(LineNumber, 5) = Control2(19)
                End If

                ' Control(2) is the next free SoilLabel. The "W" is placed at the average of the
                ' stored start's screen position and PX, PY, shifted by XS, YS and centred by half
                ' the label's size.
                If LineType = 2 Then 'water line
                    SoilLabel(Control(2)).Visible = True
                    SoilLabel(Control(2)).Enabled = True
                    SoilLabel(Control(2)).ForeColor = Color.Blue
                    SoilLabel(Control(2)).Text = "W"
                    PX1 = LineInfo(LineNumber, 1)
                    PY1 = LineInfo(LineNumber, 2)
                    PX1 = ScreenX(PX1)
                    PY1 = ScreenY(PY1)
                    PX1 = (PX1 + PX) / 2
                    PY1 = (PY1 + PY) / 2
                    SoilLabel(Control(2)).Top = PY1 + (YS - SoilLabel(Control(2)).Height / 2)
                    SoilLabel(Control(2)).Left = PX1 + (XS - SoilLabel(Control(2)).Width / 2)
                    Control(2) += 1
                End If

                TempShape = EndShape2(LineNumber)
                TempShape.Visible = True
                TempShape.Left = GeoLine(LineNumber).X2 - (EndShape2(LineNumber).Height * 0.5)
                TempShape.Top = GeoLine(LineNumber).Y2 - (EndShape2(LineNumber).Height * 0.5)
                TempShape = Nothing

                ' LoadDraw and CForceDraw read GeoLine(LineNumber), so they must run after both
                ' ends and any swap are settled.
                If LineType = 4 Then
                    Call LoadDraw()
                End If

                If LineType = 26 Then
                    ' Runs after the swap, so this compares the right end with the left end.
                    ' Exiting here leaves LineStatus at 2 and LineNumber unchanged, so the next
                    ' point redoes this line's second end: a swap is undone so the first point is
                    ' the start again, and the refused end's marker is hidden.
                    If YY > LineInfo(LineNumber, 2) Then
                        MsgBox("Y1 must be greater than Y2")
                        If Swapped Then
                            LineInfo(LineNumber, 1) = XX
                            LineInfo(LineNumber, 2) = YY
                            GeoLine(LineNumber).X1 = GeoLine(LineNumber).X2
                            GeoLine(LineNumber).Y1 = GeoLine(LineNumber).Y2
                        End If
                        EndShape2(LineNumber).Visible = False
                        Exit Sub
                    End If
                    Call CForceDraw()
                End If

                If LineType = 6 Then
                    TieInfo(TieNumber, 0) = TieNumber
                    TieNumber += 1
                End If

                ' The end is saved before any slot shift so the next line can start from it.
                temp1 = GeoLine(LineNumber).X2
                temp2 = GeoLine(LineNumber).Y2
                ' The second point split another line, so the remainder takes the slot after the
                ' finished line. Example: with LineNumber 7, the line stays in 7, the remainder
                ' goes to 8 and the next line opens in 9.
                If Flag2 = True Then
                    LineNumber += 1

                    For I = 0 To 5
                        LineInfo(LineNumber, I) = TempLine(I)
                    Next I
                    Call Single_Line_Draw(LineNumber)
                    Flag2 = False
                End If

                ' Opens the next line at this end. LineStatus stays 2, so the chain continues.
                LineNumber += 1
                GeoLine(LineNumber).X1 = temp1
                GeoLine(LineNumber).Y1 = temp2
                LineInfo(LineNumber, 1) = XX
                LineInfo(LineNumber, 2) = YY

        End Select
    End Sub
    ''' <summary>
    ''' When AutoConnect is on, checks earlier lines in index order and stops at the first match:
    ''' start within 10 pixels, then end within 10 pixels, then (for LineType 1, 27, 4, 9, 8 or 10)
    ''' the line's body. An endpoint match leaves PX, PY unchanged and reports the endpoint in
    ''' PanelpX, PanelpY and in XX, YY. A body match moves the point onto the line, cuts the line
    ''' there and sets Flag2. With no match, nothing changes.
    ''' </summary>
    Public Sub SnapOn(ByRef PX As Single, ByRef PY As Single)
        Dim JX1, JY1, JX2, JY2, JA, JB, Dist, K As Single, J As Integer
        Dim IsOn As Boolean, TempShape As OvalShape

        If AutoConnect = False Then Exit Sub
        For J = 0 To LineNumber - 1
            JX1 = ScreenX(LineInfo(J, 1))
            JY1 = ScreenY(LineInfo(J, 2))
            Dist = Sqrt((JX1 - PX) * (JX1 - PX) + (JY1 - PY) * (JY1 - PY))

            If Dist < 10 Then
                PanelpX = JX1
                PanelpY = JY1
                XX = LineInfo(J, 1)
                YY = LineInfo(J, 2)
                Exit Sub
            End If
            JX2 = ScreenX(LineInfo(J, 3))
            JY2 = ScreenY(LineInfo(J, 4))
            Dist = Sqrt((JX2 - PX) * (JX2 - PX) + (JY2 - PY) * (JY2 - PY))
            If Dist < 10 Then
                PanelpX = JX2
                PanelpY = JY2
                XX = LineInfo(J, 3)
                YY = LineInfo(J, 4)
                Exit Sub
            End If


            ' For a vertical line, Y must lie strictly between the ends in either order. Otherwise
            ' X must lie strictly between JX1 and JX2, which can only hold when the start has the
            ' smaller screen X.
            IsOn = False
            If LineType = 1 Or LineType = 27 Or LineType = 4 Or LineType = 9 Or LineType = 8 Or LineType = 10 Then
                If JX1 = JX2 Then
                    If JY1 > JY2 Then
                        If JY1 > PY And JY2 < PY Then IsOn = True
                    Else
                        If JY1 < PY And JY2 > PY Then IsOn = True
                    End If
                Else
                    If JX1 < PX And JX2 > PX Then IsOn = True
                End If

                ' This is the distance to the line JA*x + JB*y + K = 0 through both ends. Example:
                ' ends (0, 0) and (100, 0) give JA = 0, JB = -100, K = 0, and the point (50, 6)
                ' gives |6 * -100| / 100 = 6, which is within the limit.
                If IsOn = True Then
                    JA = JY2 - JY1
                    JB = JX1 - JX2
                    K = JY1 * JX2 - JY2 * JX1
                    Dist = Sqrt(JA * JA + JB * JB)
                    Dist = Math.Abs((PX * JA + PY * JB + K) / Dist)
                    If Dist < 10 Then

                        ' Moves the point vertically, not perpendicularly: X is kept and Y is
                        ' recomputed from the slope -JA/JB. A vertical line sets X instead. In the
                        ' example, (50, 6) becomes (50, 0).
                        If JB = 0 Then
                            PX = JX1
                        Else
                            K = -JA / JB
                            PY = K * (PX - JX2) + JY2
                        End If
                        ' TempLine takes the remainder from the snap point to the old end, keeping
                        ' type and column 5. Line J is then cut to end at the snap point.
                        TempLine(0) = LineInfo(J, 0)

                        TempLine(3) = LineInfo(J, 3)
                        TempLine(4) = LineInfo(J, 4)
                        TempLine(5) = LineInfo(J, 5)

                        TempLine(1) = PPX(PX)
                        TempLine(2) = PPY(PY)

                        Flag2 = True
                        LineInfo(J, 3) = PPX(PX)
                        LineInfo(J, 4) = PPY(PY)
                        GeoLine(J).X2 = PX
                        GeoLine(J).Y2 = PY
                        TempShape = EndShape2(J)
                        TempShape.Visible = True
                        TempShape.Left = GeoLine(J).X2 - 3.5
                        TempShape.Top = GeoLine(J).Y2 - 3.3
                        TempShape = Nothing
                        XX = PPX(PX)
                        YY = PPY(PY)
                        Exit Sub
                    End If
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' When AutoConnect is on, finds the first type 10 end or type 8 end point within 10 pixels and
    ''' calls AddJoint with 1 for a start or 2 for an end. No hit does nothing.
    ''' </summary>
    Public Sub SnapOn2(ByVal PX As Single, ByVal PY As Single)
        Dim JX1, JY1, Dist As Single
        Dim K As Integer
        If AutoConnect = False Then Exit Sub

        For K = 0 To LineNumber - 1

            If LineInfo(K, 0) = 10 Then
                JX1 = ScreenX(LineInfo(K, 1))
                JY1 = ScreenY(LineInfo(K, 2))
                Dist = Sqrt((JX1 - PX) * (JX1 - PX) + (JY1 - PY) * (JY1 - PY))
                If Dist < 10 Then
                    AddJoint(JX1, JY1, K, 1)
                    Exit Sub
                End If

                JX1 = ScreenX(LineInfo(K, 3))
                JY1 = ScreenY(LineInfo(K, 4))
                Dist = Sqrt((JX1 - PX) * (JX1 - PX) + (JY1 - PY) * (JY1 - PY))
                If Dist < 10 Then
                    AddJoint(JX1, JY1, K, 2)
                    Exit Sub
                End If
            End If

            If LineInfo(K, 0) = 8 Then
                JX1 = ScreenX(LineInfo(K, 3))
                JY1 = ScreenY(LineInfo(K, 4))
                Dist = Sqrt((JX1 - PX) * (JX1 - PX) + (JY1 - PY) * (JY1 - PY))
                If Dist < 10 Then
                    AddJoint(JX1, JY1, K, 2)
                    Exit Sub
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Places a joint at end J (1 = start, otherwise end) of line I. The end's world coordinates go
    ''' to XX, YY and into FreezeInfo with kind 12, and a red 10 by 10 marker is centred on A2, b2.
    ''' Control2(15) is the next free joint slot.
    ''' </summary>
    Public Sub AddJoint(ByVal A2 As Single, ByVal b2 As Single, ByVal I As Integer, ByVal J As Integer)


        PanelpX = A2
        PanelpY = b2

        If J = 1 Then
            XX = LineInfo(I, 1)
            YY = LineInfo(I, 2)
        Else
            XX = LineInfo(I, 3)
            YY = LineInfo(I, 4)
        End If

        IFreeze = Control2(15)

        FreezingPoint(IFreeze).Height = 10
        FreezingPoint(IFreeze).Width = 10
        FreezingPoint(IFreeze).Left = PanelpX - (FreezingPoint(IFreeze).Height * 0.5)
        FreezingPoint(IFreeze).Top = PanelpY - (FreezingPoint(IFreeze).Height * 0.5)
        FreezingPoint(IFreeze).BorderWidth = 4
        FreezingPoint(IFreeze).BorderColor = Color.Red
        FreezingPoint(IFreeze).Visible = True

        FreezeInfo(IFreeze, 0) = 12
        FreezeInfo(IFreeze, 1) = XX
        FreezeInfo(IFreeze, 2) = YY

        Control2(15) += 1
    End Sub

    ''' <summary>
    ''' Draws a box of two 20-pixel uprights above the line's ends, joined by a parallel top.
    ''' Control(4) counts load lines up to 9, and the graphics use the 1-based I = count + 1, saved
    ''' in column 5, while LoadInfo uses I - 1. Example: the first load uses LoadLeft(1) and
    ''' LoadInfo(0, ...).
    ''' </summary>
    Public Sub LoadDraw()
        Dim I As Integer

        If Control(4) = 9 Then
            MsgBox("Too many load lines, please delete some.", , "Warning !")
            Exit Sub
        End If

        I = Control(4)
        I += 1
        LineInfo(LineNumber, 5) = I

        LoadLeft(I).Visible = True
        LoadLeft(I).X1 = GeoLine(LineNumber).X1
        LoadLeft(I).X2 = GeoLine(LineNumber).X1
        LoadLeft(I).Y1 = GeoLine(LineNumber).Y1


        LoadLeft(I).Y2 = GeoLine(LineNumber).Y1 - 20


        LoadRight(I).Visible = True
        LoadRight(I).X1 = GeoLine(LineNumber).X2
        LoadRight(I).X2 = GeoLine(LineNumber).X2
        LoadRight(I).Y1 = GeoLine(LineNumber).Y2
        LoadRight(I).Y2 = GeoLine(LineNumber).Y2 - 20


        LoadTop(I).Visible = True
        LoadTop(I).X1 = GeoLine(LineNumber).X1
        LoadTop(I).X2 = GeoLine(LineNumber).X2
        LoadTop(I).Y1 = GeoLine(LineNumber).Y1 - 20
        LoadTop(I).Y2 = GeoLine(LineNumber).Y2 - 20


        LoadInfo(I - 1, 0) = 1
        LoadInfo(I - 1, 1) = 0

        Control(4) += 1
    End Sub

    ''' <summary>
    ''' Draws an arrowhead at the line's end from two 15-pixel strokes at 0.3 radians either side of
    ''' its direction. Control2(16) counts these up to 9, and column 5 is set to 1, not to the slot.
    ''' </summary>
    Public Sub CForceDraw()
        Dim I As Integer
        Dim X1, Y1, X2, Y2, D As Single
        Dim M1, M2 As Single

        If Control2(16) = 9 Then
            MsgBox("Too many load lines, please delete some.", , "Warning !")
            Exit Sub
        End If
        I = Control2(16)
        I += 1
        LineInfo(LineNumber, 5) = 1

        ForceLeft(I).Visible = True

        ForceLeft(I).X2 = GeoLine(LineNumber).X2
        ForceLeft(I).Y2 = GeoLine(LineNumber).Y2

        ForceRight(I).Visible = True

        ForceRight(I).X2 = GeoLine(LineNumber).X2
        ForceRight(I).Y2 = GeoLine(LineNumber).Y2

        X1 = GeoLine(LineNumber).X1
        Y1 = GeoLine(LineNumber).Y1
        X2 = GeoLine(LineNumber).X2
        Y2 = GeoLine(LineNumber).Y2

        ' Atan returns angles only between -pi/2 and pi/2, so the strokes point back along the
        ' line only when the end has the larger screen X. A vertical line uses pi/2. Example: ends
        ' (0, 0) and (100, 0) give stroke tips near (85.7, -4.4) and (85.7, 4.4).
        X1 = X2 - X1
        If X1 = 0 Then
            D = (Math.PI * 0.5)
        Else
            Y1 = Y2 - Y1
            D = Math.Atan(Y1 / X1)
        End If

        M1 = X2 - 15 * Math.Cos(D + 0.3)
        M2 = Y2 - 15 * Math.Sin(D + 0.3)

        ForceLeft(I).X1 = M1
        ForceLeft(I).Y1 = M2

        M1 = X2 - 15 * Math.Cos(D - 0.3)
        M2 = Y2 - 15 * Math.Sin(D - 0.3)

        ForceRight(I).X1 = M1
        ForceRight(I).Y1 = M2

        Control2(16) += 1
    End Sub
    ''' <summary>
    ''' Enter accepts "X Y" in world units or, while a line is open, "L &lt;A" (length and degrees
    ''' from the last accepted point). Any runtime error jumps to L0 and ends the handler.
    ''' </summary>
    Private Sub CoordinateT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CoordinateT.KeyDown
        On Error GoTo L0

        Dim Temp As Single
        Dim I, J As Integer
        Dim ANGLE As Single
        Dim SX, SY As String
        Dim Temp1, Temp2, Temp3 As String, J1 As Integer
        Dim KEY1 As Integer

        KEY1 = 0

        Select Case e.KeyCode
            ' The abandoned slot at LineNumber is reused by the next line.
            Case System.Windows.Forms.Keys.Escape
                LineStatus = 1
                LineEnd(0).Visible = False
                LineEnd(1).Visible = False
                GeoLine(LineNumber).Visible = False
                Exit Sub

            Case System.Windows.Forms.Keys.Enter
                Temp1 = CoordinateT.Text
                Temp1 = LTrim(Temp1)
                Temp1 = RTrim(Temp1)
                Temp2 = ""
                Temp3 = ""
                J1 = Len(Temp1)
                If J1 = 0 Then Exit Sub
                J = 0
                For I = 1 To J1
                    If Mid(Temp1, I, 1) <> " " And J = 0 Then
                        Temp2 += Mid(Temp1, I, 1)
                    Else
                        J = 1
                        Exit For
                    End If
                Next I
                ' The polar form needs "<" directly after the first space. Example: "5 <30" gives
                ' Temp3 = "30", and "3 4" gives "4". LTrim drops extra spaces.
                If Mid(Temp1, I + 1, 1) = "<" And LineStatus = 2 Then
                    Temp3 = Mid(Temp1, I + 2, J1 - I - 1)
                    KEY1 = 1
                Else
                    Temp3 = Mid(Temp1, I + 1, J1 - I)
                End If
                Temp3 = LTrim(Temp3)

                If IsNumeric(Temp2) And IsNumeric(Temp3) Then
                Else
                    Label3.Text = "Please Input Numbers"
                    Exit Sub
                End If

                XX = Val(Temp2)
                YY = Val(Temp3)

                ' 0.017453292 is pi/180, converting degrees to radians. Example: "5 <30" from (1,
                ' 2) gives about (5.33, 4.5).
                If KEY1 = 1 Then
                    Temp = XX
                    ANGLE = YY * 0.017453292
                    XX = LastX + Temp * Math.Cos(ANGLE)
                    YY = LastY + Temp * Math.Sin(ANGLE)
                End If

                ' A point outside the area is refused before LastX, LastY change, so the next
                ' polar entry still starts from the last accepted point.
                If XX > X1 Or XX < X0 Then
                    Label3.Text = "X is out of range"
                    Exit Sub
                End If
                If YY > Y1 Or YY < Y0 Then
                    Label3.Text = "Y is out of range"
                    Exit Sub
                End If
                LastX = XX
                LastY = YY
                CoordinateT.Text = ""

                SX = ScreenX(XX)
                SY = ScreenY(YY)

                ' With LineType 0 the point only updates LastX, LastY.
                Select Case LineType
                    Case 0
                        Exit Sub
                    Case Else
                        Call LineDefine(SX, SY)
                End Select
        End Select
L0:

    End Sub
    ''' <summary>
    ''' Tag is the label's LabelInfo index. It is marked 2, recorded in NowSelected and passed to
    ''' the modal LineEdit.
    ''' </summary>
    Private Sub Label_SingleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim TempShape As Label

        TempShape = CType(sender, Label)

        LabelInfo(CInt(TempShape.Tag), 0) = 2


        NowSelected = CInt(TempShape.Tag)
        LabelSelected = True
        LineEdit.ShowDialog()


    End Sub

    ''' <summary>
    ''' Works like Label_SingleClick but uses RemarkInfo, and it sets the same LabelSelected flag.
    ''' </summary>
    Private Sub RemarkLabel_SingleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim TempShape As Label

        TempShape = CType(sender, Label)

        RemarkInfo(CInt(TempShape.Tag), 0) = 2


        NowSelected = CInt(TempShape.Tag)
        LabelSelected = True
        LineEdit.ShowDialog()


    End Sub
    ''' <summary>
    ''' Adds 10 to the joint's kind, so a joint from AddJoint goes from 12 to 22, then opens
    ''' LineEdit with JointSelected set.
    ''' </summary>
    Private Sub FreezingPoint_SingleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim TempShape As OvalShape
        TempShape = CType(sender, OvalShape)

        FreezeInfo(TempShape.Tag, 0) += 10
        NowSelected = TempShape.Tag
        JointSelected = True
        LineEdit.ShowDialog()

    End Sub

    Private Sub mnuBishopC_Click(sender As System.Object, e As System.EventArgs)
        frmAnalysis.Show()
    End Sub

End Class
