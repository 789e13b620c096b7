' Maps finite-element results onto a rectangular grid of cells for contour plots, draws the
' contour legend, works out water pressures along element sides below phreatic lines, checks input
' before analysis, and builds nail bar elements and their stiffness. The fill routines shown write
' a value into a FlowCell layer at each of an element's seven stress points and flag that cell
' with 2 in layer 0. The FILLCELL pipelines then call a fill routine, FillCell2, Smoother, MValue
' and a contour drawer, in that order, and share the NET setting with Smoother. NAILELEM builds
' LNODB, which STIFNAIL reads to form ESTIF through the shared TRANS and DMATB arrays.
' FEM2DWaterPressure appends side records to NEASS, NOPRS and PRESS, counted by NEDGE.
Option Explicit On
Partial Module FEM2D

    ''' <summary>
    ''' Fills layer 3 with a per-point value built from the two stress components in VSTRE and the
    ''' soil's properties. It then turns those values, going down each column, into a running total.
    ''' </summary>
    Public Sub FillCell0S(ByVal IItem As Integer)
        ' Any runtime error jumps to the end of the routine, so FlowCell may be left only partly
        ' filled.
        On Error GoTo 300
        Dim NP1 As Integer, NJ1 As Integer, Down_NJ1 As Integer, ND As Integer, IS1 As Integer
        Dim NM As Integer, NP As Integer, NJ As Integer
        ' Only rows 1..Ny and columns 1..Nx are cleared; row 0 and column 0 keep whatever they
        ' held before.
        For NJ1 = 1 To Ny
            For NP1 = 1 To Nx
                FlowCell(NJ1, NP1, 3) = 0.0
            Next
        Next
        Dim SY As Double
        Dim XX As Double
        For NM = 1 To NELEM
            ' Only elements whose LNODS column 7 is zero or negative add values.
            If LNODS(NM, 7) <= 0 Then
                IS1 = LNODS(NM, 0)
                For ND = 1 To 7
                    XX = ASTRE(NM, ND, 0)
                    SY = ASTRE(NM, ND, 1)
                    ' Several stress points can fall in the same cell, and the last one written
                    ' wins.
                    NP1 = Cell_I(XX)
                    NJ1 = Cell_J(SY)

                    Dim X1 As Single, Y1 As Single
                    X1 = Math.Abs(VSTRE(NM, ND, 0))
                    Y1 = Math.Abs(VSTRE(NM, ND, 1))
                    ' When soil property 9 is zero, the value is linear in Y1, divided by property
                    ' 13. Otherwise one of three logarithmic cases is used.
                    If SoilProp(IS1 - 1, 9) = 0 Then
                        FlowCell(NJ1, NP1, 3) = Y1 / SoilProp(IS1 - 1, 13) * dX_dY
                    Else
                        Dim YPoten As Single
                        YPoten = SoilProp(IS1 - 1, 7)
                        ' If property 7 is zero, X1 itself is used as the threshold, so X1 >=
                        ' YPoten always holds and case 1 applies unless Y1 is 0.
                        If YPoten = 0 Then YPoten = X1
                        ' The case is chosen against the threshold YPoten. Case 1 when X1 is at or
                        ' above it, case 2 when X1+Y1 stays at or below it, and case 3 when it
                        ' lies between them. Case 2 is tested last, so it wins when both tests
                        ' hold; that only happens when Y1 = 0 and X1 = YPoten.
                        ICase = 3
                        If X1 >= YPoten Then ICase = 1
                        If X1 + Y1 <= YPoten Then ICase = 2
                        Select Case ICase
                            Case 1
                                If X1 = 0 Then
                                    FlowCell(NJ1, NP1, 3) = SoilProp(IS1 - 1, 9) * Math.Log10(Y1) * dX_dY
                                Else
                                    FlowCell(NJ1, NP1, 3) = SoilProp(IS1 - 1, 9) * Math.Log10((X1 + Y1) / X1) * dX_dY
                                End If
                            Case 2
                                If X1 = 0 Then
                                    FlowCell(NJ1, NP1, 3) = SoilProp(IS1 - 1, 8) * Math.Log10(Y1) * dX_dY
                                Else
                                    FlowCell(NJ1, NP1, 3) = SoilProp(IS1 - 1, 8) * Math.Log10((X1 + Y1) / X1) * dX_dY
                                End If
                            Case 3
                                ' Otherwise
                                If X1 <> 0 And YPoten <> 0 Then
                                    ' The log range is split at YPoten, with property 8 below it
                                    ' and property 9 above. Example: X1=10, Y1=90, YPoten=50 gives
                                    ' prop8*log10(5) + prop9*log10(2).
                                    FlowCell(NJ1, NP1, 3) = SoilProp(IS1 - 1, 8) * _
                                                            Math.Log10((YPoten) / X1) * dX_dY + _
                                                            SoilProp(IS1 - 1, 9) * Math.Log10((Y1 + X1) / YPoten) * dX_dY
                                Else
                                    If YPoten <> 0 Then
                                        FlowCell(NJ1, NP1, 3) = SoilProp(IS1 - 1, 9) * Math.Log10((Y1 + X1) / YPoten) * dX_dY
                                    Else
                                        FlowCell(NJ1, NP1, 3) = SoilProp(IS1 - 1, 8) * Math.Log10(Y1) * dX_dY
                                    End If
                                End If
                        End Select
                    End If
                    ' The flag 2 marks the cell as holding data for the later FillCell2 and the
                    ' running total below.
                    FlowCell(NJ1, NP1, 0) = 2
                Next
            End If
200:
        Next

        ' Searching the Grid points on FS
        For NP = 0 To Nx
            ' Each flagged cell becomes the previous flagged cell's new value minus its own value,
            ' seeded from row 0. Example: row 0 holds 0, and flagged rows 2 and 5 hold 0.1 and
            ' 0.2; they become -0.1 and -0.3.
            Down_NJ1 = 0
            For NJ = 1 To Ny
                If FlowCell(NJ, NP, 0) = 2 Then
                    FlowCell(NJ, NP, 3) = FlowCell(Down_NJ1, NP, 3) - FlowCell(NJ, NP, 3)
                    Down_NJ1 = NJ
                End If
            Next
        Next
300:
    End Sub

    ''' <summary>
    ''' Fills layer 3 with one stress-point quantity chosen by IItem, for elements whose LNODS
    ''' column 7 is zero or negative.
    ''' </summary>
    Public Sub FillCell1(ByVal IItem As Integer)
        Dim XX As Double, SY As Double
        Dim X1 As Single, Y1 As Single
        Dim NILOC As Integer
        Dim NP1 As Integer
        Dim NJ1 As Integer
        Dim ND As Integer, IS1 As Integer
        Dim NM As Integer
        Dim [IN] As Integer

        For NJ1 = 1 To Ny
            For NP1 = 1 To Nx
                FlowCell(NJ1, NP1, 3) = 0
            Next
        Next

        [IN] = 0
        For NM = 1 To NELEM
            If LNODS(NM, 7) <= 0 Then
                IS1 = LNODS(NM, 0)
                X1 = PROPS(IS1, 5)
                Y1 = PROPS(IS1, 6) * 0.017453
                For ND = 1 To 7
                    NILOC = (ND - 1) * 10
                    XX = ASTRE(NM, ND, 0)
                    SY = ASTRE(NM, ND, 1)
                    NP1 = Cell_I(XX)
                    NJ1 = Cell_J(SY)
                    ' For IItem below 7, no Select case matches, so this sum of ASTRE column
                    ' IItem+1 and column 9 is the stored value.
                    If IItem < 7 Then
                        FlowCell(NJ1, NP1, 3) = ASTRE(NM, ND, IItem + 1) + ASTRE(NM, ND, 9)
                    End If
                    Select Case IItem
                        Case 7
                            FlowCell(NJ1, NP1, 3) = ASTRE(NM, ND, 2)
                        Case 8
                            FlowCell(NJ1, NP1, 3) = ASTRE(NM, ND, 3)
                        Case 9
                            FlowCell(NJ1, NP1, 3) = ASTRE(NM, ND, 6)
                        Case 10
                            FlowCell(NJ1, NP1, 3) = ASTRE(NM, ND, 7)
                        Case 11
                            FlowCell(NJ1, NP1, 3) = ASTRE(NM, ND, 4)
                        Case 12
                            ' YDRATIO is read by a running counter starting at 1, so its entries
                            ' must follow the same element and point order as these loops.
                            [IN] = [IN] + 1
                            FlowCell(NJ1, NP1, 3) = YDRATIO([IN])
                        Case 13
                            FlowCell(NJ1, NP1, 3) = VSTRE(NM, ND, 0)
                        Case 14
                            FlowCell(NJ1, NP1, 3) = VSTRE(NM, ND, 1)
                    End Select
                    FlowCell(NJ1, NP1, 0) = 2
                Next
            End If
        Next
    End Sub
    ''' <summary>
    ''' NET is reset to 45 first because Smoother loops NET times and then leaves NET at its Iterate
    ''' argument (3 here).
    ''' </summary>
    Public Sub FILLCELL3(ByVal IItem As Integer)
        NET = 45
        FillCell1(IItem)
        FillCell2(3)
        Smoother(3, 3)
        MValue(3)
        ' The second ContourDraw6 argument is 12 for the YDRATIO plot and 2 for every other item.
        If IItem = 12 Then
            ContourDraw6(3, 12)
        Else
            ContourDraw6(3, 2)
        End If
    End Sub
    Public Sub FILLCELL5(ByVal IItem As Integer)
        NET = 45
        FillCell0(IItem)
        FillCell2(3)
        Smoother(3, 3)
        MValue(3)
        ContourDraw6(3, 1)
    End Sub
    ''' <summary>
    ''' Same pipeline as FILLCELL5, but fed by FillCell0S.
    ''' </summary>
    Public Sub FILLCELL8(ByVal IItem As Integer)
        NET = 45
        FillCell0S(IItem)
        FillCell2(3)
        Smoother(3, 3)
        MValue(3)
        ContourDraw6(3, 1)
    End Sub

    Public Sub FILLCELL7(ByVal IItem As Integer)
        NET = 45
        FillCell0(IItem)
        FillCell2(3)
        Smoother(3, 3)
        MValue(3)
        ContourDraw7(3, 1)
    End Sub

    ''' <summary>
    ''' Fills layers 3, 4 and 5 with ASTRE columns 2, 3 and 4 and runs FillCell2 on each. It applies
    ''' no smoothing and draws nothing.
    ''' </summary>
    Public Sub FillCell4()
        Dim NJ1 As Integer, NP1 As Integer
        Dim NM As Integer, ND As Integer, NILOC As Integer
        Dim XX As Double, SY As Double
        For NJ1 = 1 To Ny
            For NP1 = 1 To Nx
                FlowCell(NJ1, NP1, 3) = 0
                FlowCell(NJ1, NP1, 4) = 0
                FlowCell(NJ1, NP1, 5) = 0
            Next
        Next
        ' Unlike FillCell1 and FillCell0S, every element is included here, whatever its LNODS
        ' column 7 holds.
        For NM = 1 To NELEM
            For ND = 1 To 7
                NILOC = (ND - 1) * 10
                XX = ASTRE(NM, ND, 0)
                SY = ASTRE(NM, ND, 1)
                NP1 = Cell_I(XX)
                NJ1 = Cell_J(SY)

                FlowCell(NJ1, NP1, 3) = ASTRE(NM, ND, 2)
                FlowCell(NJ1, NP1, 4) = ASTRE(NM, ND, 3)
                FlowCell(NJ1, NP1, 5) = ASTRE(NM, ND, 4)

                FlowCell(NJ1, NP1, 0) = 2
            Next
        Next
        NET = 45
        FillCell2(3)
        FillCell2(4)
        FillCell2(5)

    End Sub
    ''' <summary>
    ''' Fills layer 2 from the Z_fs profile table, sampled at points below the slope surface.
    ''' FillItem 1 stores the negated Z_fs column 1. FillItem 2 stores Z_fs column 2 only where
    ''' column 1 is negative. Any other FillItem writes nothing and leaves IFlow and the value range
    ''' unchanged.
    ''' </summary>
    Public Sub FillCell6(ByVal FillItem As Integer)
        Dim NP1 As Integer
        Dim NJ1 As Integer
        Dim X As Double, Y As Double, IZS As Integer
        Dim NP As Integer

        Select Case FillItem
            ' The extreme seed values make the first stored value replace both the minimum and the
            ' maximum.
            Case 1
                IFlow = 1
                Valuemax = -99999
                Valuemin = 999999.0
            Case 2
                IFlow = 2
                ' For FillItem 2 the maximum is held at 3, the same value the background cells are
                ' filled with, and only the minimum is tracked.
                Valuemax = 3
                Valuemin = 999999.0
        End Select

        For NJ1 = 1 To Ny
            For NP1 = 1 To Nx
                Select Case FillItem
                    Case 1
                        FlowCell(NJ1, NP1, 2) = 0
                    Case 2
                        FlowCell(NJ1, NP1, 2) = 3
                End Select
            Next
        Next

        ' Thirty columns are read, each GRIDWIDTH apart. Y is depth below the slope line. Example:
        ' SlopeY(1)=20 and Z_fs(0,0,0)=5 put the first point at Y=15 and X=X11CORNER.
        For NP = 0 To 29
            X = X11CORNER + NP * GRIDWIDTH
            For IZS = 0 To nzs
                Y = SlopeY(NP + 1) - Z_fs(IZS, NP, 0)
                NP1 = Cell_I(X)
                NJ1 = Cell_J(Y)
                Select Case FillItem
                    Case 1
                        FlowCell(NJ1, NP1, 2) = -Z_fs(IZS, NP, 1)
                        FlowCell(NJ1, NP1, 0) = 2
                        If Valuemin > (-Z_fs(IZS, NP, 1)) Then Valuemin = (-Z_fs(IZS, NP, 1))
                        If Valuemax < (-Z_fs(IZS, NP, 1)) Then Valuemax = (-Z_fs(IZS, NP, 1))
                    Case 2
                        ' Only points whose column-1 value is negative are stored.
                        If Z_fs(IZS, NP, 1) < 0 Then
                            FlowCell(NJ1, NP1, 2) = Z_fs(IZS, NP, 2)
                            FlowCell(NJ1, NP1, 0) = 2
                            If Valuemin > Z_fs(IZS, NP, 2) Then Valuemin = Z_fs(IZS, NP, 2)
                        End If
                End Select
            Next

        Next
    End Sub

    ''' <summary>
    ''' Lowers every data flag of 2 or more to 1, then runs FillCell2 again on layer Ipage. The
    ''' outer NET loop repeats the same lowering, which gives the same result after its first pass.
    ''' </summary>
    Public Sub Smoother(ByVal Iterate As Integer, ByVal Ipage As Integer)
        Dim NITER1 As Integer, NJ1 As Integer, NP1 As Integer
        For NITER1 = 1 To NET
            For NJ1 = 1 To Ny
                For NP1 = 1 To Nx
                    If FlowCell(NJ1, NP1, 0) > 1 Then FlowCell(NJ1, NP1, 0) = 1
                Next
            Next
        Next
        ' NET is left equal to Iterate after this call. Callers reset it before their next fill.
        NET = Iterate
        FillCell2(Ipage)
    End Sub

    ''' <summary>
    ''' Draws 15 colour swatches with labels that step down from Valuemax. Example: Valuemax=30 and
    ''' Valuemin=0 give an interval of 2 and labels 30, 28, ..., 2, so Valuemin itself is never
    ''' printed.
    ''' </summary>
    Public Sub LegendDraw(ByVal IUnit As Integer)
        Dim ContourInterval As Single = (Valuemax - Valuemin) / 15
        'Draw the legend now

        Dim g As System.Drawing.Graphics = VSMain.PanelP.CreateGraphics()
        Dim color_rec As Rectangle = New Rectangle()
        PenColor = Color.White
        PenThick = 1
        Pen_One = New System.Drawing.Pen(PenColor, PenThick)
        chosen_font = New Font("Arial", 12, FontStyle.Bold)
        solid_brush = New SolidBrush(Color.Blue)
        string_format = New System.Drawing.StringFormat()
        If IUnit = 1 Then
            Text_To_Draw = Units(0)
        Else
            ' The label for any IUnit other than 1 is Units(1) per Units(0) squared.
            Text_To_Draw = Units(1) & "/" & Units(0) & "^2"
        End If

        Dim ZZ1 As Single = 30
        Dim ZZ2 As Single = 20
        VSMain.Force_Label.Visible = True
        VSMain.Force_Label.Top = VSMain.PanelP.Top + ZZ2
        VSMain.Force_Label.Left = VSMain.PanelP.Left + ZZ1
        VSMain.Force_Label.Text = Text_To_Draw
        chosen_font = New Font("Arial", 8, FontStyle.Regular)
        ZZ1 = 50
        ZZ2 = 30
        Dim string_brush As Brush = New SolidBrush(Color.Black)
        Dim color_number As Long
        For color_number = 0 To 14
            ' Each swatch's brush replaces the previous one. The first disposal frees the blue
            ' brush created above.
            solid_brush.Dispose()
            solid_brush = New SolidBrush(ColorCode(color_number))
            Dim SHD As Single = Valuemax - color_number * ContourInterval
            Text_To_Draw = Format(SHD, "Scientific")
            ZZ2 = ZZ2 + 30
            g.DrawString(Text_To_Draw, chosen_font, string_brush, ZZ1, ZZ2, string_format)
            color_rec = New Rectangle(15, ZZ2 - 7.5, 20, 30)
            g.FillRectangle(solid_brush, color_rec)
        Next
        string_brush.Dispose()
        g.Dispose()
    End Sub

    ''' <summary>
    ''' For each pair of a water line (type 2) and a boundary edge below it, finds elements with a
    ''' side on that edge. It records, at the side's three nodes, the water head above each node
    ''' times WNG(0), with negative values set to zero.
    ''' </summary>
    Public Sub FEM2DWaterPressure()

        'THIS SUBROUTINE CALCULATES THE WATER PRESSURES AT ALL THE 
        'BOUNDARY NODES LOCATED ON THE PHREATIC SURFACE OR THE 
        'GROUND WATER TABLE.

        Dim KDGTD(,) As Integer = New Integer(20, 1) {} '!KDGTD = 20
        Dim Pressure, PRS(,) As Double
        Dim X, Y, XL, XR, YL, YR As Double
        Dim SLOPE As Double
        Dim YDIF As Double
        Dim N1 As Integer
        Dim N2 As Integer
        Dim IEDGE As Integer, NN As Integer
        Dim NOED(3) As Integer
        Dim NLE As Integer
        Dim N3 As Integer, NMID As Integer
        Dim N2P As Integer, JL As Integer, ICASE As Integer
        Dim KLINE1 As Integer, NB As Integer, NL As Integer, NLoc As Integer, NLine As Integer
        Dim BIG As Boolean

        ReDim PRS(NPOIN, 3)
        KLine = 0

        '* * * DETERMINING THE BOUNDARY EDGES ON THE WATER TABLE (IPHR)R
        '* * *  AND FINDING THE Y - VALUES AT THOSE NODES

        '  IF LINES ARE NOT DEFINED, RETURN

        If Control(2) < 1 Then Exit Sub
        ' Every water line can pair with each of the Control(0)+1 edges.
        ' Control(2)*(Control(0)+1)-1 is therefore the highest 0-based row needed, with at least
        ' 21 rows kept.
        ReDim KDGTD(Math.Max(20, Control(2) * (Control(0) + 1) - 1), 1)

        ' The first water line is stretched left of FXmin and the last right of FXmax, so edge
        ' points at the model's ends fall inside a line's span.
        LineInfo(Control(1), 1) = FXmin - 1
        LineInfo(Control(1) + Control(2) - 1, 3) = FXmax + 1

        For KLINE1 = Control(1) To Control(1) + Control(2) - 1
            ' Only line type 2 is a water line. An edge is kept when its left point lies within
            ' the line's x span and below the water level there.
            If LineInfo(KLINE1, 0) <> 2 Then Continue For
            For JL = 0 To Control(0)
                X = LineInfo(JL, 1)
                If X < LineInfo(KLINE1, 1) Or X > LineInfo(KLINE1, 3) Then Continue For
                YR = FY(KLINE1, X)
                YL = LineInfo(JL, 2)
                If (YR - YL) <= 0 Then Continue For
                ' KDGTD holds one row per line/edge pair.
                KDGTD(KLine, 0) = KLINE1
                KDGTD(KLine, 1) = JL
                KLine = KLine + 1
            Next

        Next
        If KLine < 1 Then Exit Sub
        '     DETERMINING THE X - VALUES AT THE BOUNDARY EDGES FOUND ABOVE
        For KLINE1 = 0 To KLine - 1
            N2P = 1
            IEDGE = KDGTD(KLINE1, 1)

            XL = LineInfo(IEDGE, 1)
            YL = LineInfo(IEDGE, 2)
            XR = LineInfo(IEDGE, 3)
            YR = LineInfo(IEDGE, 4)
            ' Vertical edges are skipped because the slope below would divide by zero.
            If XL = XR Then Continue For

            SLOPE = (YR - YL) / (XR - XL)
            For NB = N2P To NELEM
                X = 0
                Y = 0
                ' Corner nodes 1 to 3 are tested. A corner counts as on the edge when it is inside
                ' the edge's x range and within 0.01 of the edge line.
                For NL = 1 To 3
                    NLE = LNODS(NB, NL)
                    X = COORD(NLE, 1)
                    Y = COORD(NLE, 2)
                    If X < XL Or X > XR Then Continue For
                    YL = YR - SLOPE * (XR - X)
                    YDIF = YL - Y
                    If Math.Abs(YDIF) >= 0.01 Then Continue For
                    ICASE = NL
                    Select Case ICASE
                        Case 1
                            NOED(1) = 2
                            NOED(2) = 3
                        Case 2
                            NOED(1) = 3
                            NOED(2) = 1
                        Case 3
                            NOED(1) = 1
                            NOED(2) = 2
                    End Select

                    ' Looks for a second corner on the edge. If neither remaining corner
                    ' qualifies, NLoc ends at 3 and the element is dropped.
                    For NLoc = 1 To 2
                        N2 = NOED(NLoc)
                        NMID = LNODS(NB, N2)
                        X = COORD(NMID, 1)
                        Y = COORD(NMID, 2)
                        YL = YR - SLOPE * (XR - X)
                        YDIF = YL - Y
                        If Math.Abs(YDIF) >= 0.01 Then Continue For
                        Exit For
                    Next
                    If NLoc = 3 Then Exit For

                    ' The two corners on the edge fix the element side as an ordered corner,
                    ' mid-side, corner triple: 1-4-2, 2-5-3 or 3-6-1.
                    If ICASE = 1 And N2 = 2 Then
                        NOED(1) = 1
                        NOED(2) = 4
                        NOED(3) = 2
                    End If
                    If ICASE = 1 And N2 = 3 Then
                        NOED(1) = 3
                        NOED(2) = 6
                        NOED(3) = 1
                    End If
                    If ICASE = 2 And N2 = 3 Then
                        NOED(1) = 2
                        NOED(2) = 5
                        NOED(3) = 3
                    End If
                    If ICASE = 2 And N2 = 1 Then
                        NOED(1) = 1
                        NOED(2) = 4
                        NOED(3) = 2
                    End If
                    If ICASE = 3 And N2 = 1 Then
                        NOED(1) = 3
                        NOED(2) = 6
                        NOED(3) = 1
                    End If
                    If ICASE = 3 And N2 = 2 Then
                        NOED(1) = 2
                        NOED(2) = 5
                        NOED(3) = 3
                    End If
                    ' The side is kept only if at least one of its three nodes lies below the
                    ' water line.
                    BIG = False
                    NMID = LNODS(NB, NOED(3))
                    YL = COORD(NMID, 2)
                    X = COORD(NMID, 1)
                    NLine = KDGTD(KLINE1, 0)
                    Y = FY(NLine, X)
                    If Y > YL Then BIG = True
                    NMID = LNODS(NB, NOED(1))
                    YL = COORD(NMID, 2)
                    X = COORD(NMID, 1)
                    NLine = KDGTD(KLINE1, 0)
                    Y = FY(NLine, X)
                    If Y > YL Then BIG = True
                    NMID = LNODS(NB, NOED(2))
                    YL = COORD(NMID, 2)
                    X = COORD(NMID, 1)
                    NLine = KDGTD(KLINE1, 0)
                    Y = FY(NLine, X)
                    If Y > YL Then BIG = True
                    If BIG = False Then Exit For
                    ' NEDGE is not reset here, so each call appends after the entries already
                    ' stored.
                    NEDGE = NEDGE + 1
                    NEASS(NEDGE) = NB
                    N3 = NB
                    N2P = NB + 1
                    For NN = 1 To 3
                        N1 = NOED(NN)
                        NMID = LNODS(N3, N1)
                        YL = COORD(NMID, 2)
                        X = COORD(NMID, 1)
                        NLine = KDGTD(KLINE1, 0)
                        Y = FY(NLine, X)
                        NOPRS(NEDGE, NN) = NMID
                        NOPRS(NEDGE, NN + 3) = NOED(NN)
                        ' Example: water at y=10, node at y=7 and WNG(0)=9.81 give 29.43. A node
                        ' at y=11 gives -9.81, which is set to 0.
                        Pressure = (Y - YL) * WNG(0)
                        If Pressure < 0 Then Pressure = 0
                        PRESS(NEDGE, NN, 1) = Pressure
                        PRESS(NEDGE, NN, 2) = 0
                    Next
                    Exit For

                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' Sets Flag2 and stops when no mesh exists or the FEM module is not enabled (and trial mode is
    ''' off). Flag2 is only ever set True here, so a caller must clear it beforehand.
    ''' </summary>
    Public Sub FEM2D_Check()
        Dim [IS] As Integer
        If NELEM = 0 Then
            Flag2 = True
            MsgBox("Mesh has not been generated")
            Exit Sub
        End If
        If NModule(3) = 1 Or TrialOn Then
        Else
            MsgBox("FEM is not available for this package")
            Flag2 = True
            Exit Sub
        End If
        ' A missing elastic modulus does not stop the run. It is replaced by 10000, column 2 is
        ' set to 0.25, and one message appears for each such material.
        For [IS] = 0 To Control(18) - 1
            If PROPS([IS] + 1, 1) = 0 Then
                PROPS([IS] + 1, 1) = 10000
                PROPS([IS] + 1, 2) = 0.25
                MsgBox("Elastic modulus has not been provided. To continue calculation, Visual Slope has assignd a value for you.")
            End If
        Next
    End Sub

    '   Subroutine to constuct the element stiffness
    '   matrix 'ESTIF' for a nail element after transforming.
    Public Sub STIFNAIL(ByVal IELEB As Integer, ByVal ICondition As Integer)
        ' Builds the axial bar matrix DMATB and the rotation TRANS for nail IELEB. Unless
        ' ICondition is 2, it also forms ESTIF = TRANS transposed * DMATB * TRANS in the top-left
        ' 4x4 block.
        Dim B As Double
        Dim STIFO(4, 4) As Double
        Dim SLOPE As Double
        Dim I As Integer
        Dim J As Integer
        Dim K As Integer

        ' Runtime errors are passed over silently, so the shared matrices may be left only partly
        ' set.
        On Error Resume Next
        ' Getting the properties for a nail
        I = LNODB(IELEB, 0)
        ' The bar stiffness is NailProp 7 over NailProp 2, then divided by the length below.
        ' Example: 200000 / 2 over a length of 5 gives B = 20000.
        SLOPE = NailProp(I - 1, 7) / NailProp(I - 1, 2) 'AE/L

        For J = 1 To 4
            For K = 1 To 4
                TRANS(J, K) = 0
                DMATB(J, K) = 0
            Next
        Next
        ' NODI    = ! FIRST NODE NUMBER
        ' NODJ    = ! SECOND NODE NUMBER
        ' XI      = ! X - COORDINATE OF NODE I
        ' YI      = ! Y - COORDINATE OF NODE I
        ' XJ      = ! X - COORDINATE OF NODE J
        ' YJ      = ! Y - COORDINATE OF NODE J
        ' SSINE   = ! SINE OF THE TRANSFORM ANGLE
        ' CCOSINE = ! COSINE OF THE TRANSFORM ANGLE

        Dim NODI, NODJ As Integer
        Dim XI, XJ, YI, YJ As Double
        Dim SSINE, CCOSINE As Double
        NODI = LNODB(IELEB, 1)
        NODJ = LNODB(IELEB, 2)
        XI = COORD(NODI, 1)
        YI = COORD(NODI, 2)
        XJ = COORD(NODJ, 1)
        YJ = COORD(NODJ, 2)
        Dim HYPOT As Double
        HYPOT = Math.Sqrt((XI - XJ) * (XI - XJ) + (YI - YJ) * (YI - YJ))
        '  ASSIGNING COEFF.OF THE PRINCIPAL DIAGONAL FOR
        '   THE ELEMENT TYPE MATRIX 'DMATB' OF A TRUSS ELEMENT
        B = SLOPE / HYPOT
        DMATB(1, 1) = B
        DMATB(3, 3) = B
        DMATB(1, 3) = -B
        DMATB(3, 1) = -B

        ' The angle is taken along the direction from node J to node I.
        SSINE = (YI - YJ) / HYPOT
        CCOSINE = (XI - XJ) / HYPOT
        ' Forming the transformation matrix TRANS
        For I = 1 To 4
            TRANS(I, I) = CCOSINE
        Next
        TRANS(1, 2) = SSINE
        TRANS(3, 4) = SSINE
        TRANS(2, 1) = -SSINE
        TRANS(4, 3) = -SSINE
        ' With ICondition 2 only DMATB and TRANS are refreshed, and ESTIF keeps its previous
        ' contents.
        If ICondition = 2 Then Exit Sub ' NO NEED FOR FURTHER
        ' STORING TRANSPOSE OF 'DMATB' * 'TRANS' IN THE
        ' INITIALLISED ARRAY 'STIFO' FOR USE LATER.

        For J = 1 To 4
            For I = 1 To 4
                STIFO(I, J) = 0.0
                For K = 1 To 4
                    STIFO(I, J) = STIFO(I, J) + DMATB(I, K) * TRANS(K, J)
                Next
            Next
        Next
        'FORMING THE ELEMENT STIFFNESS
        'MATRIX BY SUBSTITUTING TRANSPOSE
        'OF 'TRANS' AND 'DMATB' * 'TRANS'

        For K = 1 To 12
            For J = 1 To 12
                ESTIF(K, J) = 0.0
            Next
        Next
        ' Entries 1 to 4 of the 12x12 ESTIF are filled, and the rest stay zero. For a horizontal
        ' nail, sine is 0, so ESTIF equals DMATB.
        For J = 1 To 4
            For I = 1 To 4
                For K = 1 To 4
                    ESTIF(I, J) = ESTIF(I, J) + STIFO(K, J) * TRANS(K, I)
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' For each nail line (type 9), collects the mesh nodes lying on it, sorts them along the line,
    ''' and joins each neighbouring pair into a bar element in LNODB.
    ''' </summary>
    Public Sub NAILELEM()

        'Constitute nail elements.
        Dim JS(0 To 400) As Integer
        Dim J As Integer
        Dim NP As Integer
        Dim N As Integer
        Dim N1 As Integer
        Dim N2 As Integer
        Dim NM As Integer
        Dim K As Integer
        Dim X1 As Double
        Dim X2 As Double
        Dim X3 As Double
        Dim y1 As Double
        Dim Y2 As Double
        Dim Y3 As Double
        Dim x As Double
        Dim y As Double

        ' LNODB is recreated, so elements from earlier calls are lost. Rows run up to 1000.
        ReDim LNODB(1000, 3)
        NP = 0
        Tol = 1.0E-02
        NELEB = 0
        ' The sum of Control(1) through Control(8) gives the first LineInfo row scanned for nail
        ' lines.
        For K = 1 To 8
            NP = NP + Control(K)
        Next


        For K = NP To NP + Control(9)
            J = 1
            If (LineInfo(K, 0) = 9) Then
                X2 = LineInfo(K, 1)
                X3 = LineInfo(K, 3)
                ' The line's endpoints, y values included, are swapped in LineInfo itself so that
                ' it always runs left to right.
                If X3 < X2 Then
                    x = X2
                    X2 = X3
                    X3 = x
                    y = LineInfo(K, 2)
                    Y3 = LineInfo(K, 4)
                    LineInfo(K, 1) = X2
                    LineInfo(K, 3) = X3
                    LineInfo(K, 2) = Y3
                    LineInfo(K, 4) = y
                End If
                For N = 1 To NPOIN
                    X1 = COORD(N, 1)
                    Y2 = COORD(N, 2)
                    ' A node is on the nail when it lies within the x span and within Tol (0.01)
                    ' of the line's y at that x. JS is filled from index 1, so J ends as the node
                    ' count.
                    If X1 < X2 Or X1 > X3 Then Continue For
                    y1 = FY(K, X1)
                    If (Math.Abs(Y2 - y1) >= Tol) Then Continue For
                    JS(J) = N
                    J = J + 1
                Next
                J = J - 1
                ' Bubble sort by x, or by y when the line is vertical; J passes are enough to
                ' order J nodes.
                If X2 <> X3 Then
                    For N1 = 1 To J
                        For N2 = 2 To J
                            N = JS(N2 - 1)
                            NM = JS(N2)
                            If (COORD(N, 1) > COORD(NM, 1)) Then
                                JS(N2 - 1) = NM
                                JS(N2) = N
                            End If
                        Next
                    Next
                Else
                    For N1 = 1 To J
                        For N2 = 2 To J
                            N = JS(N2 - 1)
                            NM = JS(N2)
                            If (COORD(N, 2) > COORD(NM, 2)) Then
                                JS(N2 - 1) = NM
                                JS(N2) = N
                            End If
                        Next
                    Next
                End If
                ' J sorted nodes give J-1 bars. Example: 4 nodes make 3 elements. Column 0 holds
                ' the nail property index that STIFNAIL reads, and column 3 holds the source line.
                For N1 = 1 To J - 1
                    NELEB = NELEB + 1
                    LNODB(NELEB, 1) = JS(N1)
                    LNODB(NELEB, 2) = JS(N1 + 1)
                    LNODB(NELEB, 0) = LineInfo(K, 5)
                    LNODB(NELEB, 3) = K
                Next
            End If
        Next

    End Sub

End Module
