' Selects drawn lines with a rectangular window and applies one chosen action to them: delete,
' deactivate, reactivate, retype, or join their endpoints at a common point. Lines live as rows of
' the shared LineInfo table. Column 0 holds a type code, columns 1 to 4 the two endpoints, and the
' first Control(11) rows are in use. GroupSelectPro finds the lines the window touches and acts on
' them at once. GroupSelectPro2 only builds up the shared SelectedLines list and NSelected, which
' LineActions later reads. Deactivating sets type 30 and keeps the former type in column 6 so
' reactivation can restore it.
Imports System.Math
Imports Microsoft.VisualBasic.PowerPacks
Partial Module Module1
    '------------------------------------------------------------------------

    '----------------------------------------------------------
    '           Zoomak
    '--------------------------------------------------------
    '          Sel2 - motserot
    '------------------------------------
    '       Sel2 - Array


    '------------------------------------------------
    Public Sub GroupSelectPro()
        ' Takes the window from ZoomX, ZoomXX, ZoomY and ZoomYY, collects the lines it touches
        ' into SelectedLines, colours them red and then runs the action chosen by ActiveOn. Most
        ' paths finish with Arrange.
        Dim Slope As Single
        Dim I, Ans, N, Tag1 As Integer
        Dim X1, X2, Y1, Y2 As Single
        Dim YA, YC, XE, XX1, X3, Y3 As Single
        Dim Index As Integer
        Dim TArray(,) As Integer
        Dim ArrayR2 As Integer
        Dim ArrayC1 As Integer
        Dim XM1, YM1, T As Single
        ' TArray has as many rows as SelectedLines, so every line the window can select fits.
        ReDim TArray(300, 2)

        '----------------------------------
        ReDim SelectedLines(300, 0)
        UndoRec()
        ZoomLeft.Visible = False
        ZoomRight.Visible = False
        ZoomTop.Visible = False
        ZoomBottom.Visible = False
        ' Corners go through PPX/PPY and are then ordered so XE <= XX1 and YA <= YC. Every range
        ' test below depends on that order; for example, a window dragged from x 8 to x 3 becomes
        ' XE = 3, XX1 = 8.
        XE = PPX(ZoomX)
        XX1 = PPX(ZoomXX)
        YA = PPY(ZoomYY)
        YC = PPY(ZoomY)


        If XE > XX1 Then
            T = XX1
            XX1 = XE
            XE = T
        End If
        If YA > YC Then
            T = YC
            YC = YA
            YA = T
        End If

        N = 0

        ' Each line in use is tested until one test matches; its endpoints are (X1,Y1) and
        ' (X2,Y2).
        For I = 0 To Control(11) - 1

            X1 = LineInfo(I, 1)
            Y1 = LineInfo(I, 2)
            X2 = LineInfo(I, 3)
            Y2 = LineInfo(I, 4)

            ' A vertical line would divide by zero in the slope, so it takes the Else branch
            ' instead.
            If X1 <> X2 Then 'Not +INF

                ' Y3 is where the line's extension crosses the left edge x = XE. For (0,0)-(10,10)
                ' and a window x 2..4, y 0..3, Y3 = 2, which lies inside both ranges, so the line
                ' is selected.
                Slope = (Y2 - Y1) / (X2 - X1)
                'Test for X1 and X2
                Y3 = Slope * (XE - X1) + Y1
                ' The edge tests take either end order, as a force keeps its direction when
                ' redrawn and can be stored right to left.
                If (XE >= X1 And XE <= X2 Or (XE <= X1 And XE >= X2)) And Y3 >= YA And Y3 <= YC Then
                    ' Y3 must also fall within the segment's own Y span, so a hit on the extension
                    ' past an endpoint is not counted.
                    If (Y3 >= Y1 And Y3 <= Y2) Or (Y3 <= Y1 And Y3 >= Y2) Then
                        SelectedLines(N, 0) = I
                        N = N + 1
                        ' Jumping to gd skips the remaining tests, so a line is listed at most
                        ' once per pass.
                        GoTo gd
                    End If
                End If

                ' Same test on the right edge x = XX1.
                Y3 = Slope * (XX1 - X1) + Y1
                If (XX1 >= X1 And XX1 <= X2 Or (XX1 <= X1 And XX1 >= X2)) And Y3 >= YA And Y3 <= YC Then
                    If (Y3 >= Y1 And Y3 <= Y2) Or (Y3 <= Y1 And Y3 >= Y2) Then
                        SelectedLines(N, 0) = I
                        N = N + 1
                        GoTo gd
                    End If
                End If
                'Test on level Y1-Y2
                X3 = (YA - Y1) / Slope + X1
                ' X3 is where the line meets the bottom edge y = YA. For a horizontal line Slope
                ' is 0, the Single division gives infinity or NaN and both comparisons fail, so
                ' such a line is caught only by the side edges or its first endpoint.
                If (X3 >= X1 And X3 <= X2 Or (X3 <= X1 And X3 >= X2)) And (X3 >= XE And X3 <= XX1) Then
                    If YA >= Y1 And YA <= Y2 Or (YA <= Y1 And YA >= Y2) Then
                        SelectedLines(N, 0) = I
                        N = N + 1
                        GoTo gd
                    End If
                End If
                ' Same test on the top edge y = YC.
                X3 = (YC - Y1) / Slope + X1
                If (X3 >= X1 And X3 <= X2 Or (X3 <= X1 And X3 >= X2)) And (X3 >= XE And X3 <= XX1) Then

                    If YC >= Y1 And YC <= Y2 Or (YC <= Y1 And YC >= Y2) Then
                        SelectedLines(N, 0) = I
                        N = N + 1
                        GoTo gd

                    End If
                End If
                'Test for Y1 and Y2
                If X1 >= XE And X1 <= XX1 And (Y1 >= YA And Y1 <= YC) Then
                    ' A segment wholly inside the window crosses no edge, so it is caught by its
                    ' first endpoint. A segment with only its second endpoint inside must cross an
                    ' edge and was caught above.
                    SelectedLines(N, 0) = I
                    N = N + 1
                Else
                End If
            Else                'First point

                ' For a vertical line, X1 must lie within the window's X range and then either
                ' edge height must fall within the segment, or Y1 must lie between YA and YC.
                If X1 >= XE And X1 <= XX1 Then
                    If YA >= Y1 And YA <= Y2 Or (YA <= Y1 And YA >= Y2) Then
                        SelectedLines(N, 0) = I
                        N = N + 1
                    ElseIf YC >= Y1 And YC <= Y2 Or (YC <= Y1 And YC >= Y2) Then
                        SelectedLines(N, 0) = I
                        N = N + 1
                    ElseIf YC >= Y1 And YA <= Y1 Or (YC <= Y1 And YA >= Y1) Then
                        SelectedLines(N, 0) = I
                        N = N + 1
                    Else
                    End If
                Else
                End If
            End If

gd:
        Next I
        ' Only the rows found in this pass are coloured red.
        For I = 0 To N - 1
            Index = SelectedLines(I, 0)
            GeoLine(Index).BorderColor = Color.Red
        Next I
        VSMain.PanelP.Cursor = Cursors.Arrow
        '---------------------------------
        LineType = 0
        ' ActiveOn picks the action. MsgBox returns 6 for Yes.
        Select Case ActiveOn
            Case 0
                Ans = MsgBox("Do you want to delete those lines?", vbYesNo, "Delete")
                If Ans = 6 Then
                    For I = 0 To N - 1
                        Tag1 = SelectedLines(I, 0)
                        ' Type 0 marks the line as deleted.
                        LineInfo(Tag1, 0) = 0
                    Next I
                Else
                End If

                '-------------------------------------------------------
            Case 1
                ' With nothing selected, the question and the action apply to the whole sector
                ' through SectorDeactivate.
                If N > 0 Then
                    Ans = MsgBox("Do you want to deactivate those lines?", vbYesNo, "Inactive")
                    If Ans = 6 Then
                        For I = 0 To N - 1
                            Tag1 = SelectedLines(I, 0)
                            ' Lines already at 30 are skipped so the saved type in column 6 is not
                            ' overwritten with 30.
                            If LineInfo(Tag1, 0) <> 30 Then
                                LineInfo(Tag1, 6) = LineInfo(Tag1, 0)
                                LineInfo(Tag1, 0) = 30
                            End If
                        Next I
                    Else
                        ' Answering No leaves the sub here, so Arrange is not called. The No
                        ' branches of cases 0, 2 and 3 still reach Arrange.
                        Exit Sub
                    End If
                Else
                    Ans = MsgBox("Do you want to deactivate this sector?", vbYesNo, "Inactive")
                    If Ans = 6 Then
                        SectorDeactivate()
                    Else : Exit Sub
                    End If
                End If

                '----------------------------------------------
            Case 2
                Ans = MsgBox("Do you want to activate those lines?", vbYesNo, "Active")
                If Ans = 6 Then
                    For I = 0 To N - 1
                        Tag1 = SelectedLines(I, 0)
                        If LineInfo(Tag1, 0) = 30 Then
                            ' The saved type returns to column 0 and column 6 is cleared.
                            LineInfo(Tag1, 0) = LineInfo(Tag1, 6)
                            LineInfo(Tag1, 6) = 0
                        End If
                    Next I
                Else
                End If
                '--------------------------------------------------------------------------
            Case 3

                Ans = MsgBox("Do you want to connect the points?", vbYesNo, "Active")

                If Ans = 6 Then

                    ArrayR2 = 0
                    ' Each selected line is tagged 1 if its first endpoint is strictly inside the
                    ' rectangle, or 2 if only its second is. Otherwise it is tagged 3 and counted
                    ' in ArrayC1. TArray has a row for each line the selection can hold.
                    ArrayC1 = 0
                    For I = 0 To N - 1
                        Tag1 = SelectedLines(I, 0)
                        X1 = LineInfo(Tag1, 1)
                        Y1 = LineInfo(Tag1, 2)
                        X2 = LineInfo(Tag1, 3)
                        Y2 = LineInfo(Tag1, 4)
                        If X1 > XE And X1 < XX1 And Y1 > YA And Y1 < YC Then
                            TArray(ArrayR2, 0) = Tag1
                            TArray(ArrayR2, 1) = 1
                        ElseIf X2 > XE And X2 < XX1 And Y2 > YA And Y2 < YC Then
                            TArray(ArrayR2, 0) = Tag1
                            TArray(ArrayR2, 1) = 2
                        Else
                            TArray(ArrayR2, 0) = Tag1
                            TArray(ArrayR2, 1) = 3
                            ArrayC1 = ArrayC1 + 1
                        End If
                        ArrayR2 = ArrayR2 + 1
                    Next I
                    ' Only endpoints tagged 1 or 2 add to the sums. For example, inside endpoints
                    ' (0,0) and (2,4) plus one line tagged 3 give ArrayR2 = 3, ArrayC1 = 1 and a
                    ' mean of (1,2).
                    XM1 = 0.0
                    YM1 = 0.0
                    For I = 0 To ArrayR2 - 1

                        Tag1 = TArray(I, 0)
                        If TArray(I, 1) = 1 Then
                            XM1 = XM1 + LineInfo(Tag1, 1)
                            YM1 = YM1 + LineInfo(Tag1, 2)

                        End If
                        If TArray(I, 1) = 2 Then
                            XM1 = XM1 + LineInfo(Tag1, 3)
                            YM1 = YM1 + LineInfo(Tag1, 4)

                        End If
                    Next I
                    ' With no endpoint inside, the division is skipped and both sums stay 0.
                    If ArrayR2 - ArrayC1 > 0 Then
                        XM1 = XM1 / (ArrayR2 - ArrayC1)
                        YM1 = YM1 / (ArrayR2 - ArrayC1)
                    End If

                    ' Each inside endpoint is moved onto the mean, so the selected lines meet at
                    ' one point.
                    For I = 0 To ArrayR2 - 1

                        Tag1 = TArray(I, 0)
                        If TArray(I, 1) = 1 Then
                            LineInfo(Tag1, 1) = XM1
                            LineInfo(Tag1, 2) = YM1

                        End If
                        If TArray(I, 1) = 2 Then
                            LineInfo(Tag1, 3) = XM1
                            LineInfo(Tag1, 4) = YM1

                        End If
                        ' A line tagged 3 is split. Its second endpoint moves to the mean, and a
                        ' new row at index Control(11) runs from the mean to the old second
                        ' endpoint, copying columns 0, 5 and 6.
                        If TArray(I, 1) = 3 Then
                            X1 = LineInfo(Tag1, 3)
                            Y1 = LineInfo(Tag1, 4)
                            LineInfo(Tag1, 3) = XM1
                            LineInfo(Tag1, 4) = YM1
                            ' N is free to reuse here, and the loop bound is ArrayR2, so the
                            ' appended rows are not visited again.
                            N = Control(11)
                            Control(11) = Control(11) + 1
                            LineInfo(N, 0) = LineInfo(Tag1, 0)
                            LineInfo(N, 1) = XM1
                            LineInfo(N, 2) = YM1
                            LineInfo(N, 3) = X1
                            LineInfo(N, 4) = Y1
                            LineInfo(N, 5) = LineInfo(Tag1, 5)
                            LineInfo(N, 6) = LineInfo(Tag1, 6)


                        End If

                    Next I

                End If

        End Select

        ' Lines are redrawn from the changed table.
        Arrange()
    End Sub
    Public Sub GroupSelectPro2()
        ' Adds the lines touched by the window to SelectedLines without acting on them. It calls
        ' neither UndoRec nor Arrange, so LineActions does the work later.
        Dim Slope As Single
        Dim I As Integer
        Dim X1, Y1, X2, Y2 As Single
        Dim YA, YC, XE, XX1, X3, Y3 As Single
        Dim Index As Integer
        Dim TArray(,) As Integer
        Dim T As Single
        Dim XE1 As Integer

        ReDim TArray(40, 2)

        '----------------------------------
        If NewSelection Then
            ' A new selection clears the list and the count; otherwise new hits are appended to
            ' the earlier ones.
            ReDim SelectedLines(300, 1)
            NSelected = 0
        End If

        ZoomLeft.Visible = False
        ZoomRight.Visible = False
        ZoomTop.Visible = False
        ZoomBottom.Visible = False
        XE = PPX(ZoomX)
        XX1 = PPX(ZoomXX)
        YA = PPY(ZoomYY)
        YC = PPY(ZoomY)

        If XE > XX1 Then
            T = XX1
            XX1 = XE
            XE = T
        End If
        If YA > YC Then
            T = YC
            YC = YA
            YA = T
        End If

        ' XE1 starts at the current count, so the entries found here follow the earlier ones. A
        ' line that was already listed is appended again if the window hits it again.
        XE1 = NSelected
        ' Uses the same edge and endpoint tests as GroupSelectPro.
        For I = 0 To Control(11) - 1

            X1 = LineInfo(I, 1)
            Y1 = LineInfo(I, 2)
            X2 = LineInfo(I, 3)
            Y2 = LineInfo(I, 4)

            If X1 <> X2 Then 'Not +INF

                Slope = (Y2 - Y1) / (X2 - X1)
                'Test for X1 and X2
                Y3 = Slope * (XE - X1) + Y1
                If (XE >= X1 And XE <= X2 Or (XE <= X1 And XE >= X2)) And Y3 >= YA And Y3 <= YC Then
                    If (Y3 >= Y1 And Y3 <= Y2) Or (Y3 <= Y1 And Y3 >= Y2) Then
                        SelectedLines(XE1, 0) = I
                        XE1 = XE1 + 1
                        GoTo gd
                    End If
                End If

                Y3 = Slope * (XX1 - X1) + Y1
                If (XX1 >= X1 And XX1 <= X2 Or (XX1 <= X1 And XX1 >= X2)) And Y3 >= YA And Y3 <= YC Then
                    If (Y3 >= Y1 And Y3 <= Y2) Or (Y3 <= Y1 And Y3 >= Y2) Then
                        SelectedLines(XE1, 0) = I
                        XE1 = XE1 + 1
                        GoTo gd
                    End If
                End If
                'Test on level Y1-Y2
                X3 = (YA - Y1) / Slope + X1
                If (X3 >= X1 And X3 <= X2 Or (X3 <= X1 And X3 >= X2)) And (X3 >= XE And X3 <= XX1) Then
                    If YA >= Y1 And YA <= Y2 Or (YA <= Y1 And YA >= Y2) Then
                        SelectedLines(XE1, 0) = I
                        XE1 = XE1 + 1
                        GoTo gd
                    End If
                End If
                X3 = (YC - Y1) / Slope + X1
                If (X3 >= X1 And X3 <= X2 Or (X3 <= X1 And X3 >= X2)) And (X3 >= XE And X3 <= XX1) Then

                    If YC >= Y1 And YC <= Y2 Or (YC <= Y1 And YC >= Y2) Then
                        SelectedLines(XE1, 0) = I
                        XE1 = XE1 + 1
                        GoTo gd

                    End If
                End If
                'Test for Y1 and Y2
                If X1 >= XE And X1 <= XX1 And (Y1 >= YA And Y1 <= YC) Then
                    SelectedLines(XE1, 0) = I
                    XE1 = XE1 + 1

                Else
                End If
            Else                'First point

                If X1 >= XE And X1 <= XX1 Then
                    If YA >= Y1 And YA <= Y2 Or (YA <= Y1 And YA >= Y2) Then
                        SelectedLines(XE1, 0) = I
                        XE1 = XE1 + 1
                    ElseIf YC >= Y1 And YC <= Y2 Or (YC <= Y1 And YC >= Y2) Then
                        SelectedLines(XE1, 0) = I
                        XE1 = XE1 + 1

                    ElseIf YC >= Y1 And YA <= Y1 Or (YC <= Y1 And YA >= Y1) Then
                        SelectedLines(XE1, 0) = I
                        XE1 = XE1 + 1
                    Else
                    End If
                Else
                End If
            End If
gd:
        Next I
        ' Every listed line, earlier ones included, is coloured red.
        For I = 0 To XE1 - 1
            Index = SelectedLines(I, 0)
            GeoLine(Index).BorderColor = Color.Red
        Next I
        ' The new count is what LineActions reads as the selection size.
        NSelected = XE1

    End Sub
    Public Sub LineActions()
        '----------------------------------
        Dim X1, Y1 As Single
        ' Applies the action chosen by ActiveOn to the first NSelected entries of SelectedLines,
        ' which GroupSelectPro2 built. UndoRec runs before any change.
        Dim K, I, J, N1, Count As Integer
        Dim Index As Single
        Dim TArray(,) As Integer
        Dim X2, Y2 As Single
        Dim XX1, YA, YC, XE As Single
        Dim XMean, Xe1, Ze1 As Single
        Dim YMean As Single
        ReDim TArray(300, 2)

        UndoRec()




        VSMain.PanelP.Cursor = Cursors.Arrow

        '---------------------------------
        LineType = 0
        ' Count holds the selection size and is reused in case 6 once it is no longer needed.
        Count = NSelected
        Select Case ActiveOn
            '----------------------------
            '-    Show active points
            Case 0
                ' Each entry's column 1 receives that line's type, for the edit dialog to read.
                For I = 0 To Count - 1
                    N1 = SelectedLines(I, 0)
                    SelectedLines(I, 1) = LineInfo(N1, 0)
                Next I
                ' NSelected is lowered by one before the dialog opens.
                NSelected = NSelected - 1
                LineEdit.ShowDialog()
                ' Leaving here skips Arrange.
                Exit Sub

                '---------------------
                '-  Delete
            Case 1
                For I = 0 To Count - 1
                    N1 = SelectedLines(I, 0)
                    LineInfo(N1, 0) = 0
                Next I
                '----------------------------------------------
                '        Inactive
            Case 2
                ' Only lines of type 1 are deactivated here. With nothing selected,
                ' SectorDeactivate handles the whole sector.
                If Count > 0 Then

                    For I = 0 To Count - 1
                        N1 = SelectedLines(I, 0)
                        If LineInfo(N1, 0) = 1 Then
                            LineInfo(N1, 6) = LineInfo(N1, 0)
                            LineInfo(N1, 0) = 30
                        End If
                    Next I
                Else
                    SectorDeactivate()

                End If
                '--------------------------------------------
                '         Active
            Case 3
                For I = 0 To Count - 1

                    N1 = SelectedLines(I, 0)
                    ' Only lines whose saved type is 1 are restored. This pairs with case 2.
                    If LineInfo(N1, 0) = 30 And LineInfo(N1, 6) = 1 Then
                        LineInfo(N1, 0) = LineInfo(N1, 6)
                        LineInfo(N1, 6) = 0
                    End If
                Next I

                '------------------------------------
                '         Line edit
            Case 4
                For I = 0 To Count - 1
                    N1 = SelectedLines(I, 0)
                    ' Every selected line takes the type in SelectedLineType.
                    LineInfo(N1, 0) = SelectedLineType
                Next I

                '--------------------------------------------------------------------------
                '             Data
            Case 5
                ' Redrawing replaces the usual Arrange call.
                Redrawing()
                Exit Sub
                '--------------------------------------------------------------------------
                '             Midpoint
            Case 6
                '-------------------------------------
                ' The window's corners in order, whatever direction it was dragged.
                XE = Math.Min(PPX(ZoomX), PPX(ZoomXX))
                XX1 = Math.Max(PPX(ZoomX), PPX(ZoomXX))
                YA = Math.Min(PPY(ZoomYY), PPY(ZoomY))
                YC = Math.Max(PPY(ZoomYY), PPY(ZoomY))
                ' Works like the connect action in GroupSelectPro. K counts rows, J counts lines
                ' tagged 3 (neither endpoint strictly inside), and the tags are 1 for the first
                ' endpoint inside and 2 for the second.
                J = 0
                K = 0
                For I = 0 To Count - 1
                    N1 = SelectedLines(I, 0)
                    X1 = LineInfo(N1, 1)
                    Y1 = LineInfo(N1, 2)
                    X2 = LineInfo(N1, 3)
                    Y2 = LineInfo(N1, 4)
                    If X1 > XE And X1 < XX1 And Y1 > YA And Y1 < YC Then
                        TArray(K, 0) = N1
                        TArray(K, 1) = 1
                    ElseIf X2 > XE And X2 < XX1 And Y2 > YA And Y2 < YC Then
                        TArray(K, 0) = N1
                        TArray(K, 1) = 2
                    Else
                        TArray(K, 0) = N1
                        TArray(K, 1) = 3
                        J = J + 1
                    End If
                    K = K + 1
                Next I

                XMean = 0.0
                YMean = 0.0
                For I = 0 To K - 1

                    N1 = TArray(I, 0)
                    If TArray(I, 1) = 1 Then
                        XMean = XMean + LineInfo(N1, 1)
                        YMean = YMean + LineInfo(N1, 2)
                    End If
                    If TArray(I, 1) = 2 Then
                        XMean = XMean + LineInfo(N1, 3)
                        YMean = YMean + LineInfo(N1, 4)
                    End If
                Next I
                ' When no endpoint lies inside, the division is skipped and the mean stays at 0,0.
                If K - J > 0 Then
                    XMean = XMean / (K - J)
                    YMean = YMean / (K - J)
                End If


                For I = 0 To K - 1

                    N1 = TArray(I, 0)
                    If TArray(I, 1) = 1 Then
                        LineInfo(N1, 1) = XMean
                        LineInfo(N1, 2) = YMean
                    End If
                    If TArray(I, 1) = 2 Then
                        LineInfo(N1, 3) = XMean
                        LineInfo(N1, 4) = YMean
                    End If
                    If TArray(I, 1) = 3 Then
                        X1 = LineInfo(N1, 3)
                        Y1 = LineInfo(N1, 4)
                        LineInfo(N1, 3) = XMean
                        LineInfo(N1, 4) = YMean
                        ' The new row goes at index Control(11), which then grows by one. The loop
                        ' runs to K, so new rows are not revisited.
                        Count = Control(11)
                        Control(11) = Control(11) + 1
                        LineInfo(Count, 0) = LineInfo(N1, 0)
                        LineInfo(Count, 1) = XMean
                        LineInfo(Count, 2) = YMean
                        LineInfo(Count, 3) = X1
                        LineInfo(Count, 4) = Y1
                        LineInfo(Count, 5) = LineInfo(N1, 5)
                        LineInfo(Count, 6) = LineInfo(N1, 6)
                    End If
                Next I
                '----------------------------------------------------------------
            Case 7
                For I = 0 To Count - 1
                    N1 = SelectedLines(I, 0)
                    ' Type 9 lines go to TrussForce and type 10 lines to BeamForce; type 3 lines
                    ' are passed over. The list form then opens.
                    Index = LineInfo(N1, 0)
                    If Index = 3 Then
                    ElseIf Index = 9 Then

                        TrussForce(N1)

                    ElseIf Index = 10 Then
                        BeamForce(N1)
                    End If
                Next I


                frmList2.ShowDialog()
                '----------------------------------------------------------------

            Case 8          'not - active

                For I = 0 To Count - 1
                    N1 = SelectedLines(I, 0)

                    ' Cases 8 and 9 handle every type except 1, the complement of cases 2 and 3.
                    If LineInfo(N1, 0) <> 30 And LineInfo(N1, 0) <> 1 Then
                        LineInfo(N1, 6) = LineInfo(N1, 0)
                        LineInfo(N1, 0) = 30
                    End If
                Next I

                '--------------------------------------------------------------
            Case 9
                For I = 0 To Count - 1

                    N1 = SelectedLines(I, 0)
                    ' Restores only lines whose saved type is not 1.
                    If LineInfo(N1, 0) = 30 And LineInfo(N1, 6) <> 1 Then
                        LineInfo(N1, 0) = LineInfo(N1, 6)
                        LineInfo(N1, 6) = 0
                    End If
                Next I
                '------------------------------------------------------------------------------------
            Case 10    '------------             Section cut

                For I = 0 To Count - 1
                    N1 = SelectedLines(I, 0)
                    ' Deactivates every selected line not already at 30, whatever its type.
                    If LineInfo(N1, 0) <> 30 Then
                        LineInfo(N1, 6) = LineInfo(N1, 0)
                        LineInfo(N1, 0) = 30
                    End If
                Next I
                '------------------------------------------------------------------------------------------
            Case 11    '------        Section revers
                For I = 0 To Count - 1
                    N1 = SelectedLines(I, 0)
                    ' Restores every selected line at 30 from column 6.
                    If LineInfo(N1, 0) = 30 Then
                        LineInfo(N1, 0) = LineInfo(N1, 6)
                        LineInfo(N1, 6) = 0
                    End If
                Next I
                '---------------------------------------------
            Case 12
                ' The first selected line is the reference. Each other selected line is passed to
                ' Interc12 with it, and when J is non-zero afterwards, the point returned in Xe1,
                ' Ze1 replaces that line's second endpoint.
                N1 = SelectedLines(0, 0)
                For I = 1 To Count - 1
                    K = SelectedLines(I, 0)
                    Interc12(J, K, N1, Xe1, Ze1)
                    If J <> 0 Then
                        LineInfo(K, 3) = Xe1
                        LineInfo(K, 4) = Ze1
                    End If
                Next I
                ' A reference line of type 29 is set to type 0, the deleted code.
                If LineInfo(N1, 0) = 29 Then LineInfo(N1, 0) = 0
                '------------------------------------------------------------
            Case 13
                N1 = SelectedLines(0, 0)
                For I = 1 To Count - 1
                    K = SelectedLines(I, 0)
                    ' Same as case 12, but the first endpoint of each line is replaced.
                    Interc12(J, K, N1, Xe1, Ze1)
                    If J <> 0 Then
                        LineInfo(K, 1) = Xe1
                        LineInfo(K, 2) = Ze1
                    End If
                Next I
                If LineInfo(N1, 0) = 29 Then LineInfo(N1, 0) = 0
            Case 14
                ' The first selected line is handed to the dialog as its GuideLine.
                GridArray.GuideLine = SelectedLines(0, 0)
                GridArray.ShowDialog()
            Case 15
                NailArray.GuideLine = SelectedLines(0, 0)
                NailArray.ShowDialog()
            Case 16
                PileArray.ShowDialog()

        End Select
        ' Redraws after every case that did not leave early.
        Arrange()

    End Sub

End Module
