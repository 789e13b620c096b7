''' <summary>
''' Runs a pile-supported embankment check. It reads the pile, soil, reinforcement and surcharge
''' lines from the shared LineInfo geometry. It computes soil arching between neighbouring piles,
''' the load each pile carries, the tension and strain in the basal reinforcement, and the
''' settlements, then shows, plots, prints or stores the results. Pile_Supported_Embankment sets the
''' call order: Emb_Data1 sorts the piles and fills their geometry, Emb_Data2 applies the arching
''' formulas, Emb_Data3 loads the curve tables, and Emb_Data4 and PileSettel turn these into strain,
''' tension and settlement. The stages pass data through columns of the shared InternalData array,
''' one row per pile in order of increasing x, and span results are kept in the row of the span's
''' left pile.
''' </summary>
Module Embankment
    '===The short control of the piles under the embankment.

    Public EA_Grid As Single '===Tensile strength of reinforcement
    ''' <summary>
    ''' Weighted sum of the first three such layers (weights 1, 2/3, 1/3) times the spacing;
    ''' Emb_Data4 divides it by the total load on the span to get the reinforcement factor of
    ''' safety.
    ''' </summary>
    Public Strength_Grid As Single '=Tensile strength of Reinf * s
    Dim Strain_Cal(13, 3) As Single '===Cal.Strain  Itype, #order
    ''' <summary>
    ''' Rankine passive coefficient tan²(45 + φ/2) of the fill at the second sorted pile; Emb_Data2
    ''' uses Kp - 1 in the arching exponent.
    ''' </summary>
    Public Kp As Single
    ''' <summary>
    ''' Top elevation of the second sorted pile; the plots hang settlements and arches from this
    ''' level.
    ''' </summary>
    Public Top_Elev As Single

    ''' <summary>
    ''' The 14 curve levels in ascending order, matched against InternalData column 22 to choose the
    ''' two Strain_Cal curves to interpolate between.
    ''' </summary>
    Dim StrainOrder(13) As Single
    ''' <summary>
    ''' Longitudinal spacing of the second sorted pile's type; it scales the reinforcement totals
    ''' and the lateral load and appears in the form title and the report.
    ''' </summary>
    Public ZSpacing As Single
    ''' <summary>
    ''' Plot ranges set by Max_Min_Reinf_Strain2 and read by the drawing and printing routines.
    ''' </summary>
    Public MaxStrain, MinStrain As Single
    Public MaxSettle, MinSettle As Single
    Public MaxArchH, MinArchH As Single

    ''' <summary>
    ''' Outline points of the settlement plot, resized to (pile count - 1) * 6 + 2 entries each time
    ''' a plot is drawn or printed.
    ''' </summary>
    Public Emb_X() As Single
    Public Emb_Y() As Single
    ''' <summary>
    ''' The quantity Emb_ReinforceDraw plots (its IDraw argument).
    ''' </summary>
    Public Enum AxisType
        SoilArch = 0
        Rp = 1
        StrainR = 2
        Sb = 3
        BendM = 4
    End Enum

    ''' <summary>
    ''' EffectArea = 0 makes PileSettel spread the pile force over the tributary area in column 8;
    ''' otherwise it uses the pile section area in column 31.
    ''' </summary>
    Dim LayoutType, EffectArea As Integer 'LayoutType=0: triangle; otherwise 1=rectangle.
    Dim Deflect_Cal(7, 4) As Single
    ''' <summary>
    ''' The eight settlement-ratio levels that Emb_Data4 interpolates between neighbouring
    ''' Deflect_Cal curves.
    ''' </summary>
    Dim DeflectOrder(7) As Single
    ''' <summary>
    ''' Entry point: asks the two layout questions, runs the calculation stages in the order their
    ''' data needs, and shows the result form. Flag2 is cleared first so that a failure from an
    ''' earlier run does not abort this one.
    ''' </summary>
    Public Sub Pile_Supported_Embankment()
        Dim Ans As Integer
        Ans = MsgBox("Click (Yes) for triangle pile layout, or Click (No) for rectangle pile layout.", MsgBoxStyle.YesNo, "Pile Layout")
        If Ans = vbYes Then
            LayoutType = 0
        Else
            LayoutType = 1
        End If

        ' Yes keeps EffectArea at 0 (tributary area); No selects the pile's own section area for
        ' the settlement pressure.
        Ans = MsgBox("Pile tip area for calculation, click (Yes) for effective area, click (No) for actual pile cross area", MsgBoxStyle.YesNo, "Pile Tip Area for Calculation")
        If Ans = vbYes Then
            EffectArea = 0
        Else
            EffectArea = 1
        End If

        ' Emb_Data1 must run first because it sorts the piles and sets Kp, Ka, Gamaf, EA_Grid and
        ' the geometry columns that Emb_Data2 reads.
        Emb_Data1()
        Flag2 = False
        Emb_Data2()
        ' Flag2 is set only when Emb_Data2 meets a pile with non-positive area or modulus; the
        ' rest of the run is then skipped and no form is shown.
        If Flag2 Then Exit Sub
        Emb_Data3()
        Emb_Data4()
        ' PileSettel runs after Emb_Data4 because it adds each pile's settlement onto the span
        ' settlement that Emb_Data4 writes in column 28.
        PileSettel()

        Emb_PostProcess()

        ' Sets the value ranges that the plot routines use to choose colour bands.
        Max_Min_Reinf_Strain2()
        frmEmb.Text = "Calculation Depth " & Str(ZSpacing) & Units(0)
        frmEmb.ShowDialog()
    End Sub

    ''' <summary>
    ''' Collects the pile lines, sorts them by x and writes per-pile geometry into InternalData:
    ''' column 0 pile x, 1 height above the pile top, 2 surcharge, 3 pile type, 4 equivalent
    ''' diameter ST, 5 pile length, 6 arching span, 7 arch height, 8 tributary area, and 21 centre
    ''' spacing to the next pile. It then picks the fill soil and adds up the reinforcement layers
    ''' lying near the pile top.
    ''' </summary>
    Sub Emb_Data1()
        '===Finding Key input data and control data.===
        Dim I As Integer
        Dim QQ(2), TempU, TempW As Single, NP1, NP2, LNR As Integer
        Dim TempX, TempY1, TempY2 As Single
        Dim J, K, LoadType, AL, iCentr As Integer
        Dim Xtemp, TempY As Single

        ' Reduction weights for the reinforcement layers, applied in the order the layers are
        ' found. First layer full, second 2/3, third 1/3; later layers add no strength.
        QQ(0) = 1.0!
        QQ(1) = 0.6666667!
        QQ(2) = 0.3333333!
        NP1 = 0
        NP2 = 0

        '===Sort points in the order of increasing U,Shift all Piles to be the first line found===
        For I = 0 To Control(11) - 1
            If LineInfo(I, 0) = 10 Then
                If NP1 = 0 Then NP1 = I
                For LNR = 0 To 5
                    TempLineInfo(NP2, LNR) = LineInfo(I, LNR)
                Next
                NP2 = NP2 + 1
            End If
        Next
        ' Bubble sort on column 1 (the pile's x) that swaps whole six-column rows; NP2 passes of
        ' adjacent swaps are enough to order NP2 rows, e.g. x values 6, 2, 4 become 2, 4, 6.
        For I = 0 To NP2 - 1
            For J = 1 To NP2 - 1
                If TempLineInfo(J - 1, 1) > TempLineInfo(J, 1) Then
                    For K = 0 To 5
                        TempU = TempLineInfo(J, K)
                        TempLineInfo(J, K) = TempLineInfo(J - 1, K)
                        TempLineInfo(J - 1, K) = TempU
                    Next K
                End If
            Next J
        Next I
        '====
        For I = NP1 To NP1 + NP2 - 1
            For J = 0 To 5
                LineInfo(I, J) = TempLineInfo(I - NP1, J)
            Next
            InternalData(I - NP1, 0) = TempLineInfo(I - NP1, 1)
        Next I

        '===Find arching shape and ST for each pile===
        For I = NP1 To NP1 + NP2 - 1
            ' Column 1 is InterceptY at the pile's x minus the pile-top elevation in column 4.
            TempX = InterceptY(InternalData(I - NP1, 0)) - TempLineInfo(I - NP1, 4)
            InternalData(I - NP1, 1) = TempX
            ' Surcharge at the pile's x from qc, which is 0 when no load line covers it.
            InternalData(I - NP1, 2) = qc(InternalData(I - NP1, 0))
            LoadType = TempLineInfo(I - NP1, 5)
            TempU = ShoringProp(LoadType - 1, 1)
            ' Equivalent diameter from the cap area: A = πD²/4 gives D = 2·sqrt(A/π), so A = 0.785
            ' gives D ≈ 1.0.
            TempU = Math.Sqrt(TempU / 3.1415) * 2.0!
            InternalData(I - NP1, 3) = LoadType
            InternalData(I - NP1, 4) = TempU  ' ST
            ' Column 5 is the top elevation minus the tip elevation, the pile length used for
            ' elastic shortening and for the pile-force plot.
            InternalData(I - NP1, 5) = TempLineInfo(I - NP1, 4) - TempLineInfo(I - NP1, 2)

            '===line spacing is not more than 2x of ST;
            TempU = ShoringProp(LoadType - 1, 4)
            TempW = InternalData(I - NP1 + 1, 0) - InternalData(I - NP1, 0)
            InternalData(I - NP1, 21) = TempW
            ' Rectangle layout: the span is the diagonal and the area is s·w, so s = 2, w = 1.5
            ' gives 2.5 and 3.0. Triangle layout: the span is max(w, 2s) and the area is s² +
            ' w²/4, so the same inputs give 4.0 and 4.5625.
            If LayoutType = 1 Then
                InternalData(I - NP1, 6) = Math.Sqrt((TempU * TempU) + (TempW * TempW))
                InternalData(I - NP1, 8) = TempU * TempW
            Else
                If TempW < 2.0! * TempU Then
                    InternalData(I - NP1, 6) = 2.0! * TempU
                Else
                    InternalData(I - NP1, 6) = TempW
                End If
                InternalData(I - NP1, 8) = TempU * TempU + TempW * TempW * 0.25
            End If
            ' The last pile has no right neighbour, so its span and area are copied from the
            ' previous pile; this needs at least two piles.
            If I = NP1 + NP2 - 1 Then
                InternalData(I - NP1, 6) = InternalData(I - NP1 - 1, 6)    'Last line estimated.
                InternalData(I - NP1, 8) = InternalData(I - NP1 - 1, 8)
            End If
            ' The arch height is capped at half the span, so a span of 4 with a height of 3 above
            ' the top gives 2; a smaller height above the top is kept unchanged.
            If InternalData(I - NP1, 1) > InternalData(I - NP1, 6) * 0.5 Then
                InternalData(I - NP1, 7) = InternalData(I - NP1, 6) * 0.5
            Else
                InternalData(I - NP1, 7) = InternalData(I - NP1, 1)
            End If

        Next I

        '===SOil information at the center of the pile.===
        Xtemp = Templineinfo(1, 1)
        TempY = Templineinfo(1, 4)
        TempY2 = Templineinfo(1, 2)
        Top_Elev = TempY  'Top_Elev is the elevation at the center of the pile.
        For LNR = 0 To Control(0) - 1
            If LineInfo(LNR, 1) <= Xtemp And LineInfo(LNR, 3) >= Xtemp Then
                AL = LineInfo(LNR, 5)
                Exit For
            End If
        Next
        Fii = SoilProp(AL - 1, 3)
        Gamaf = SoilProp(AL - 1, 0)
        Kp = Math.Pow(Math.Tan((45.0! + Fii / 2.0!) * 0.017453292), 2)
        Ka = Math.Pow(Math.Tan((45.0! - Fii / 2.0!) * 0.017453292), 2)

        '===Reinforcement elevation in the center of the pile===
        iCentr = Control(10) / 2
        TempU = InternalData(iCentr, 7)
        EA_Grid = 0
        Strength_Grid = 0.0!
        NP2 = 0
        ' Type 3 lines are reinforcement, and a layer counts when its left-end elevation lies
        ' within the arch height of Top_Elev. Three layers of strength 100 give Strength_Grid =
        ' 100 + 66.67 + 33.33 = 200 and EA_Grid = 600, which become 400 and 1200 for a spacing of
        ' 2.
        For I = Control(1) To Control(11) - 1
            If LineInfo(I, 0) = 3 Then
                If Math.Abs(LineInfo(I, 2) - TempY) < TempU Then
                    J = LineInfo(I, 5)
                    If NP2 < 3 Then Strength_Grid = Strength_Grid + GridProp(J - 1, 0) * QQ(NP2)
                    EA_Grid = EA_Grid + GridProp(J - 1, 0) * 2
                    NP2 = NP2 + 1
                End If
            End If
        Next

        ' Both totals are per unit width until multiplied by the spacing of the second pile's
        ' type, and that spacing also becomes ZSpacing.
        J = Templineinfo(1, 5)
        TempU = ShoringProp(J - 1, 4)
        Strength_Grid = TempU * Strength_Grid
        EA_Grid = TempU * EA_Grid
        ZSpacing = TempU
    End Sub
    ''' <summary>
    ''' For each pile, applies the arching expressions to get the stress left on the ground between
    ''' piles (column 9). From it come the pile-cap stress, pile force and efficacy (10-12), the
    ''' span loads (13, 14), stiffness per depth (15), soil stiffness and elastic shortening (16,
    ''' 17), and the pile factor of safety (18). It also fills the reinforcement load and stiffness
    ''' terms (19-22, 27) that Emb_Data4 feeds into the strain curves.
    ''' </summary>
    Sub Emb_Data2()
        Dim I, J, NP1, SoilNo As Integer
        Dim Y1, Y2, Y3, Y4, Y5, Y6, Y7, Xa, Xb, H, a, b, c As Single
        Dim TempU, TempV, TempW, TempX As Single
        '===Arching calculation====
        For I = 0 To Control(10) - 1
            Y1 = InternalData(I, 1)
            Xa = InternalData(I, 7)
            Xb = InternalData(I, 6)
            H = InternalData(I, 4)
            Y2 = InternalData(I, 2)
            ' a, b and c depend only on the span Xb, the diameter H and Kp. c = H(Kp - 1)/(b·Xb)
            ' is the exponent of the profile, so Kp = 1 makes every power term equal to 1.
            a = (Xb - H) ^ 2 / 8.0!
            b = ((Xb ^ 2) + 2.0! * H * Xb - H ^ 2) / (2.0! * Xb ^ 2)
            c = H * (Kp - 1.0!) / (b * Xb)
            TempU = a ^ c
            ' TempV is the unit weight plus the surcharge spread over the height above the pile
            ' top, so TempV·Y1 = γY1 + q.
            TempV = Gamaf + Y2 / Y1
            TempW = (a + Xa ^ 2 * b) ^ (-c)
            TempX = (a + Xa ^ 2 * b * 0.25) ^ (-c)
            ' Y3 weights the profile at the arch height Xa, using a + Xa²·b and the quarter term a
            ' + Xa²·b/4. With c = 0 it reduces to γY1 + q, the full overburden.
            Y3 = TempU * (TempV * (Y1 * TempW + Xa * (TempX - TempW)))
            InternalData(I, 9) = Y3
            J = InternalData(I, 3)
            TempU = ShoringProp(J - 1, 1)
            TempV = InternalData(I, 8)
            ' Cap stress: the load the ground between piles does not carry, (γY1 + q - Y3) over
            ' the tributary area, is concentrated on the cap area and Y3 is added. For example,
            ' γY1 + q = 100, Y3 = 20, tributary area 4 and cap area 0.25 give 1300, a pile force
            ' of 325 and an efficacy of 325/400 = 0.8125.
            TempW = ((Gamaf * Y1) + Y2 - Y3) * TempV / TempU + Y3
            InternalData(I, 10) = TempW
            TempX = TempU * TempW
            Y4 = TempX / ((Gamaf * Y1 + Y2) * TempV)
            InternalData(I, 11) = TempX
            InternalData(I, 12) = Y4
            '===Find how much Soil Weight acted on grid at point of this distance===
            TempU = ShoringProp(J - 1, 4)
            ' NP1 is never set in this routine, so this is simply row I + 1 minus row I; for the
            ' last pile it reads the row after it.
            TempV = InternalData(I - NP1 + 1, 0) - InternalData(I - NP1, 0)
            ' Area term s·w/2 minus 0.5·H²·atan, where Y4 uses atan(s/w) and Y5 uses atan(w/s).
            ' With s = w = 2 and H = 0.5 both give 2 - 0.098 = 1.902, and both are multiplied by
            ' Y3.
            Y4 = 0.5 * TempU * TempV - 0.5 * H ^ 2 * Math.Atan(TempU / TempV)
            Y5 = 0.5 * TempU * TempV - 0.5 * H ^ 2 * Math.Atan(TempV / TempU)
            Y6 = Y3 * Y4
            Y7 = Y3 * Y5
            InternalData(I, 13) = Y6     'All load
            InternalData(I, 14) = Y7     'Top load
            '===Unit surface soil===
            Emb_FindSoil(I, TempV, SoilNo)
            InternalData(I, 15) = TempV / InternalData(I, 25)
            '===Internal force gradient of pile, internal data 17===
            TempU = ShoringProp(J - 1, 2)
            TempV = InternalData(I, 5)
            TempW = ShoringProp(J - 1, 0)
            InternalData(I, 31) = TempW
            ' Column 16 is the tip soil's SoilProp column 13, which PileSettel uses as the divisor
            ' that turns stress into settlement.
            InternalData(I, 16) = SoilProp(SoilNo - 1, 13)   'KR
            ' On bad pile data the routine stops and Flag2 tells the caller to stop too.
            If TempW > 0.0! And TempU > 0.0! Then
                InternalData(I, 17) = TempX * TempV / (TempW * TempU)
            Else
                MsgBox("Cross section and modulus of the pile must be greater than zero.")
                Flag2 = True
                Exit Sub
            End If

            ' Column 18 is pile strength divided by pile force, the pile factor of safety shown in
            ' the results.
            TempU = ShoringProp(J - 1, 3)
            InternalData(I, 18) = TempU / TempX  'Lo

            '===Find amount of load on each reinforcement===
            TempU = Math.Sqrt(0.785 * InternalData(I, 4) * InternalData(I, 4)) 'Transforming pile cross area to circle.
            InternalData(I, 19) = TempU
            InternalData(I, 20) = Y6 / TempU / EA_Grid

            '   ===We use internaldata(I,27) temporarily
            TempV = InternalData(I, 21) - TempU
            InternalData(I, 27) = TempV

            '===Find the shoring curve for each pile===
            InternalData(I, 22) = InternalData(I, 15) * TempV ^ 2 / EA_Grid
        Next I


    End Sub
    ''' <summary>
    ''' Fills the fixed curve tables. The StrainOrder and DeflectOrder levels must stay ascending
    ''' because Emb_Data4 searches them in order, and each row of Strain_Cal and Deflect_Cal belongs
    ''' to the level with the same index.
    ''' </summary>
    Sub Emb_Data3()
        '=== Load Reinforcement strain correlation
        StrainOrder(0) = 0.0!
        StrainOrder(1) = 0.2!
        StrainOrder(2) = 0.4!
        StrainOrder(3) = 0.6!
        StrainOrder(4) = 0.8!
        StrainOrder(5) = 1.0!
        StrainOrder(6) = 1.5!
        StrainOrder(7) = 2.0!
        StrainOrder(8) = 2.5!
        StrainOrder(9) = 3.0!
        StrainOrder(10) = 3.5!
        StrainOrder(11) = 4.0!
        StrainOrder(12) = 5.0!
        StrainOrder(13) = 10.0!

        ' Columns 0-3 hold the x^4, x^3, x^2 and x coefficients for each StrainOrder level; there
        ' is no constant column.
        Strain_Cal(0, 0) = -725432.0!
        Strain_Cal(1, 0) = 88949.0!
        Strain_Cal(2, 0) = 175417.0!
        Strain_Cal(3, 0) = 50383.0!
        Strain_Cal(4, 0) = 26610.0!
        Strain_Cal(5, 0) = 11865.0!
        Strain_Cal(6, 0) = -404.63!
        Strain_Cal(7, 0) = 679.95!
        Strain_Cal(8, 0) = 368.66!
        Strain_Cal(9, 0) = -533.33!
        Strain_Cal(10, 0) = 480.56!
        Strain_Cal(11, 0) = 133.86!
        Strain_Cal(12, 0) = -336.25!
        Strain_Cal(13, 0) = 66.932!
        Strain_Cal(0, 1) = 109960.0!
        Strain_Cal(1, 1) = -16239.0!
        Strain_Cal(2, 1) = -32244.0!
        Strain_Cal(3, 1) = -13365.0!
        Strain_Cal(4, 1) = -8465.1!
        Strain_Cal(5, 1) = -4481.3!
        Strain_Cal(6, 1) = -440.73!
        Strain_Cal(7, 1) = -578.49!
        Strain_Cal(8, 1) = -333.44!
        Strain_Cal(9, 1) = 146.67!
        Strain_Cal(10, 1) = -266.39!
        Strain_Cal(11, 1) = -121.81!
        Strain_Cal(12, 1) = 143.27!
        Strain_Cal(13, 1) = -27.57!
        Strain_Cal(0, 2) = -5970.3!
        Strain_Cal(1, 2) = 785.17!
        Strain_Cal(2, 2) = 1942.3!
        Strain_Cal(3, 2) = 1235.6!
        Strain_Cal(4, 2) = 969.43!
        Strain_Cal(5, 2) = 639.99!
        Strain_Cal(6, 2) = 227.1!
        Strain_Cal(7, 2) = 198.94!
        Strain_Cal(8, 2) = 137.17!
        Strain_Cal(9, 2) = 49.333!
        Strain_Cal(10, 2) = 84.609!
        Strain_Cal(11, 2) = 63.291!
        Strain_Cal(12, 2) = 5.9004!
        Strain_Cal(13, 2) = 10.645!
        Strain_Cal(0, 3) = 230.33!
        Strain_Cal(1, 3) = 76.989!
        Strain_Cal(2, 3) = 25.16!
        Strain_Cal(3, 3) = 11.959!
        Strain_Cal(4, 3) = 3.7737!
        Strain_Cal(5, 3) = 4.094!
        Strain_Cal(6, 3) = 4.0675!
        Strain_Cal(7, 3) = -0.1873!
        Strain_Cal(8, 3) = -0.8114!
        Strain_Cal(9, 3) = 1.2333!
        Strain_Cal(10, 3) = -0.4346!
        Strain_Cal(11, 3) = -0.8608!
        Strain_Cal(12, 3) = 1.3012!
        Strain_Cal(13, 3) = -0.0637!

        '   Mmax needs more check value transferring, So deter Mmax From Settlement is used.
        DeflectOrder(0) = 0.02!
        DeflectOrder(1) = 0.04!
        DeflectOrder(2) = 0.06!
        DeflectOrder(3) = 0.08!
        DeflectOrder(4) = 0.1!
        DeflectOrder(5) = 0.12!
        DeflectOrder(6) = 0.14!
        DeflectOrder(7) = 0.16!

        ' Columns 0-4 of Deflect_Cal hold the x^4 to x coefficients and a constant for rows 0-7,
        ' matching DeflectOrder(0) to (7).
        Deflect_Cal(0, 0) = 0.0!
        Deflect_Cal(1, 0) = 363.83!
        Deflect_Cal(2, 0) = 584.63!
        Deflect_Cal(3, 0) = 69.6!
        Deflect_Cal(4, 0) = 370.33!
        Deflect_Cal(5, 0) = 746.18!
        Deflect_Cal(6, 0) = 181.32!
        Deflect_Cal(7, 0) = -33.856!
        Deflect_Cal(0, 1) = 0.0!
        Deflect_Cal(1, 1) = -185.52!
        Deflect_Cal(2, 1) = -298.98!
        Deflect_Cal(3, 1) = -71.895!
        Deflect_Cal(4, 1) = -235.78!
        Deflect_Cal(5, 1) = -429.51!
        Deflect_Cal(6, 1) = -123.94!
        Deflect_Cal(7, 1) = 50.366!
        Deflect_Cal(0, 2) = 0.0!
        Deflect_Cal(1, 2) = 33.715!
        Deflect_Cal(2, 2) = 53.955!
        Deflect_Cal(3, 2) = 24.968!
        Deflect_Cal(4, 2) = 55.271!
        Deflect_Cal(5, 2) = 88.946!
        Deflect_Cal(6, 2) = 34.861!
        Deflect_Cal(7, 2) = -10.009!
        Deflect_Cal(0, 3) = 0.0!
        Deflect_Cal(1, 3) = -2.5929!
        Deflect_Cal(2, 3) = -4.0573!
        Deflect_Cal(3, 3) = -3.7183!
        Deflect_Cal(4, 3) = -6.2643!
        Deflect_Cal(5, 3) = -9.0703!
        Deflect_Cal(6, 3) = -5.9019!
        Deflect_Cal(7, 3) = -1.8149!
        Deflect_Cal(0, 4) = 0.1!
        Deflect_Cal(1, 4) = 0.8063!
        Deflect_Cal(2, 4) = 0.8517!
        Deflect_Cal(3, 4) = 1.5303!
        Deflect_Cal(4, 4) = 2.4286!
        Deflect_Cal(5, 4) = 3.5454!
        Deflect_Cal(6, 4) = 4.6937!
        Deflect_Cal(7, 4) = 5.9246!

    End Sub
    Public Function StrainFx(ByVal I As Integer, ByVal X As Single) As Single
        Dim AA, BB, CC, DD As Single
        AA = Strain_Cal(I, 0)
        BB = Strain_Cal(I, 1)
        CC = Strain_Cal(I, 2)
        DD = Strain_Cal(I, 3)
        StrainFx = AA * X ^ 4 + BB * X ^ 3 + CC * X ^ 2 + DD * X
    End Function
    Public Function DeflectFx(ByVal I As Integer, ByVal X As Single) As Single
        Dim AA, BB, CC, DD, EE As Single
        AA = Deflect_Cal(I, 0)
        BB = Deflect_Cal(I, 1)
        CC = Deflect_Cal(I, 2)
        DD = Deflect_Cal(I, 3)
        EE = Deflect_Cal(I, 4)
        DeflectFx = AA * X ^ 4 + BB * X ^ 3 + CC * X ^ 2 + DD * X + EE
    End Function
    ''' <summary>
    ''' For each span between neighbouring piles, stored in the left pile's row, interpolates the
    ''' reinforcement strain from the strain curves and converts it to tension. It then interpolates
    ''' a settlement ratio from the settlement curves and forms the reinforcement factor of safety
    ''' against lateral load plus membrane tension.
    ''' </summary>
    Sub Emb_Data4()
        '=== Correct Mmax.
        Dim X1, X2 As Single
        Dim I, J As Integer
        Dim Yt1, Yt2, TempU, TempV, TempW As Single
        For I = 0 To Control(10) - 2  'because it is piles.
            X2 = InternalData(I, 22)
            X1 = InternalData(I, 20)
            ' J becomes the first level with StrainOrder(J) >= X2, so X2 must be above 0 and at
            ' most 10 for rows J - 1 and J to exist. The strain is a linear blend of curves J - 1
            ' and J at X1, so X2 = 0.5 picks levels 0.4 and 0.6 with a weight of 0.5 each.
            J = 0
            Do While X2 > StrainOrder(J)
                J = J + 1
            Loop
            Yt1 = StrainFx(J - 1, X1)
            Yt2 = StrainFx(J, X1)
            TempV = StrainOrder(J - 1)
            TempW = StrainOrder(J)
            TempU = Yt2 + (Yt1 - Yt2) * (TempW - X2) / (TempW - TempV)
            InternalData(I, 23) = TempU
            ' Strain is in percent, hence the 0.01: a strain of 2 with EA_Grid 1200 gives a
            ' tension of 24.
            InternalData(I, 24) = TempU * EA_Grid * 0.01  'This is real tension.
            ' J becomes the first settlement curve whose value at X1 exceeds the strain, stopping
            ' at 7. The ratio is interpolated between DeflectOrder(J - 1) and DeflectOrder(J) by
            ' where the strain falls between the two curve values, so the strain must not lie
            ' below curve 0 at X1.
            J = 0
            Do Until TempU < DeflectFx(J, X1) Or J > 6
                J = J + 1
            Loop
            Yt1 = DeflectFx(J - 1, X1)
            Yt2 = DeflectFx(J, X1)
            TempW = DeflectOrder(J - 1)
            TempV = DeflectOrder(J)
            InternalData(I, 26) = TempW + (TempV - TempW) * (TempU - Yt1) / (Yt2 - Yt1) 'Lo/a
            InternalData(I, 28) = InternalData(I, 26) * InternalData(I, 27)  'Lo/La=settlement.
            '   Maximum reinforcement is at the bottom of the pile.
            ' The distribution is the same as Shoring, say triangle.
            ' This is pile-support case
            ' Total shoring load = total Reinf load.
            InternalData(I, 32) = 0.5 * Ka * (Gamaf * InternalData(I, 1) + 2.0! * InternalData(I, 2)) * InternalData(I, 1) * ZSpacing
            InternalData(I, 33) = InternalData(I, 32) + InternalData(I, 24) 'THE TOTAL LOAD ON A PILE.
            ' Factor of safety = Strength_Grid / (lateral thrust + membrane tension), e.g. 400 /
            ' (74 + 24) ≈ 4.08.
            InternalData(I, 30) = Strength_Grid / InternalData(I, 33) 'FS
        Next I

    End Sub

    ''' <summary>
    ''' Settlement of each pile: the pile force is spread as a uniform pressure over a square, and
    ''' its vertical stress below the centre is found with Newmark at ten depths. That stress is
    ''' integrated over depth, divided by the soil stiffness in column 16, and the elastic
    ''' shortening from column 17 is added. The result goes to column 29 and is then added to each
    ''' span's settlement in column 28.
    ''' </summary>
    Sub PileSettel()
        Dim Settel(10) As Single
        Dim T, I As Integer
        Dim Fs, Rd, Rs, DZ, Z, FC As Single
        For T = 0 To Control(10) - 1
            InternalData(T, 29) = 0.0! 'Cumulated settlement
            If EffectArea = 0 Then ' Using effective area
                ' Pressure is the pile force divided by the chosen area, and the square's side Rd
                ' is the root of that area, so an area of 4 gives Rd = 2 and depth steps of 1.
                Fs = InternalData(T, 11) / InternalData(T, 8)   'Kg/cm2
                Rd = Math.Sqrt(InternalData(T, 8))
                Rs = Rd
            Else
                Fs = InternalData(T, 11) / InternalData(T, 31)   'Kg/cm2
                Rd = Math.Sqrt(InternalData(T, 31))
                Rs = Rd
            End If
            DZ = Rd * 0.5
            Settel(0) = Fs
            Z = 0.0!

            ' Ten steps of Rd/2 reach a depth of 5·Rd. Each slice adds DZ times the mean of the
            ' stresses at its two ends (trapezoidal rule), starting from the full pressure in
            ' Settel(0). At Z = Rd/2 the factor is about 0.70, so the first slice adds DZ·0.85·Fs
            ' divided by the stiffness.
            For I = 1 To 10
                Z = Z + DZ
                FC = Newmark(Z, Rd / 2.0!, Rs / 2.0!)
                Settel(I) = Fs * FC
                InternalData(T, 29) = InternalData(T, 29) + DZ * (Settel(I) + Settel(I - 1)) / 2.0! / InternalData(T, 16)
            Next I
            ' Elastic shortening from Emb_Data2 is added last, so column 29 is the compression
            ' below the tip plus the pile's own shortening.
            InternalData(T, 29) = InternalData(T, 29) + InternalData(T, 17)
        Next T
        ' Only spans (rows 0 to Control(10) - 2) get the left pile's settlement added. This must
        ' run after Emb_Data4 writes column 28 and only once, since a second pass would add it
        ' again.
        For T = 0 To Control(10) - 2
            InternalData(T, 28) = InternalData(T, 28) + InternalData(T, 29)
        Next T
    End Sub

    ''' <summary>
    ''' Stress factor under the corner of a B × L rectangle at depth Z, scaled by 1/π instead of
    ''' 1/(4π), which equals the factor under the centre of a 2B × 2L rectangle; PileSettel passes
    ''' half sides for that reason. With m = n = 1: A2 = 3, B1 = 1, Beta = atan(√3) = 1.047, first
    ''' term 1.155, giving 2.202/π ≈ 0.70.
    ''' </summary>
    Function Newmark(ByVal Z As Single, ByVal B As Single, ByVal L As Single) As Single
        Dim A2, B1, Beta As Single
        Dim Z1, Z2 As Single
        Dim AA, BB As Single
        ' m = B/Z and n = L/Z; Z must be positive, which PileSettel ensures by starting at DZ.
        Z1 = B / Z
        Z2 = L / Z
        A2 = Z1 * Z1 + Z2 * Z2 + 1.0!
        B1 = Z1 * Z1 * Z2 * Z2
        AA = A2 - B1
        BB = 2.0! * Z1 * Z2 * Math.Sqrt(A2)
        If AA > 0.0! Then
            Beta = Math.Atan(BB / AA)
        Else
            Beta = Math.Atan(BB / AA + 3.14159654)
        End If
        ' AA is reused for the term 2mn√A2/(A2 + B1)·(A2 + 1)/A2, which is added to the angle
        ' term.
        AA = BB / (A2 + B1) * (A2 + 1.0!) / A2
        Newmark = (AA + Beta) / 3.14159654
    End Function
    ''' <summary>
    ''' Surcharge at X: the first type 4 line from Control(1) to Control(11) whose x range covers X,
    ''' ends included, gives the sum of its LoadInfo columns 0 and 1 (printed in the report as dead
    ''' and live load). The result is 0 when no line covers X.
    ''' </summary>
    Function qc(ByVal X As Single) As Single
        Dim I As Integer, NP As Integer
        qc = 0.0!
        For I = Control(1) To Control(11)
            If LineInfo(I, 0) = 4 Then
                If LineInfo(I, 1) <= X And LineInfo(I, 3) >= X Then
                    NP = LineInfo(I, 5)
                    qc = LoadInfo(NP - 1, 0) + LoadInfo(NP - 1, 1)
                    Exit For
                End If
            End If
        Next
    End Function
    ''' <summary>
    ''' For pile I1, finds the soil layer lines crossing the pile's x, the boundary nearest the pile
    ''' tip and the thickness-weighted stiffness from the top boundary down to it. I3 returns that
    ''' boundary's soil type, Ep the weighted value and InternalData(I1, 25) the depth; Ktemp holds
    ''' up to 11 crossing lines.
    ''' </summary>
    Sub Emb_FindSoil(ByRef I1 As Integer, ByRef Ep As Single, ByRef I3 As Integer)
        '===Links code ;  I3 = output parameter of soil.===
        Dim Ktemp(10) As Integer
        Dim UN(10), SF As Single
        Dim I, J, K, NP1, KI As Integer
        Dim TempX1, TempY1, TempY2, A1, A2 As Single
        TempX1 = Templineinfo(I1, 1)
        TempY1 = Templineinfo(I1, 4)
        TempY2 = Templineinfo(I1, 2)
        NP1 = 0
        ' Lines Control(0) to Control(1) - 1 are treated as soil layer lines, and a line whose x
        ' range includes the pile's x at either end counts as crossing.
        For I = Control(0) To Control(1) - 1
            If LineInfo(I, 1) <= TempX1 And LineInfo(I, 3) >= TempX1 Then
                Ktemp(NP1) = I
                NP1 = NP1 + 1
            End If
        Next I
        For I = 0 To NP1 - 1
            J = Ktemp(I)
            U1 = LineInfo(J, 1)
            U2 = LineInfo(J, 3)
            W1 = LineInfo(J, 2)
            W2 = LineInfo(J, 4)
            ' Elevation of each line at the pile's x by linear interpolation; a nearly vertical
            ' line gets a very large slope instead of a division by almost zero.
            If Math.Abs(U1 - U2) > Tol Then
                A1 = (W2 - W1) / (U2 - U1)
            Else
                A1 = 9999999.0!
            End If
            UN(I) = A1 * (TempX1 - U1) + W1
        Next I
        ' The line nearest in elevation to the pile tip (column 2) wins, and ties keep the earlier
        ' line.
        A1 = 999999.0!
        For I = 0 To NP1 - 1
            A2 = Math.Abs(UN(I) - TempY2)
            If A2 < A1 Then
                A1 = A2
                I3 = Ktemp(I)
                KI = I
            End If
        Next I
        ' I3 changes meaning here, from a line index to the soil type stored in that line's column
        ' 5.
        I3 = LineInfo(I3, 5)
        A1 = 0.0! 'Check Ep also = Y1-yi
        For I = 0 To KI - 1
            J = Ktemp(I)
            K = LineInfo(J, 5)
            A2 = SoilProp(K - 1, 13)
            A1 = A1 + A2 * (UN(I) - UN(I + 1))
        Next I
        Ep = A1 / (UN(0) - UN(KI))  'Internal data 25=(Y1-yi).
        InternalData(I1, 25) = UN(0) - UN(KI)   'Internal data 25 (Y1-Yi)
    End Sub
    ''' <summary>
    ''' Finds plot ranges over the spans (rows 0 to Control(10) - 2) for tension, strain, arch
    ''' height and settlement, and over all piles for pile force. The ±999999 starting values are
    ''' replaced by the first row compared.
    ''' </summary>
    Sub Max_Min_Reinf_Strain2() 'The case of embankment and grid embedment only
        Dim I As Integer
        '===Find all min/max values of all types===
        MaxReinf = -999999.0!
        MinReinf = 999999.0!
        MaxStrain = -999999.0!
        MinStrain = 999999.0!
        MaxSettle = -999999.0!
        MinSettle = 999999.0!
        MaxArchH = -999999.0!
        MinArchH = 999999.0!
        MaxF = -999999.0!
        MinF = 999999.0!
        For I = 0 To Control(10) - 2
            If InternalData(I, 24) > MaxReinf Then MaxReinf = InternalData(I, 24)
            If InternalData(I, 24) < MinReinf Then MinReinf = InternalData(I, 24)
            If InternalData(I, 23) > MaxStrain Then MaxStrain = InternalData(I, 23)
            If InternalData(I, 23) < MinStrain Then MinStrain = InternalData(I, 23)
            If InternalData(I, 7) > MaxArchH Then MaxArchH = InternalData(I, 7)
            If InternalData(I, 7) < MinArchH Then MinArchH = InternalData(I, 7)
            ' The maximum comes from span settlement (28) and the minimum from pile settlement
            ' (29); the settlement plot draws both, so its range covers both.
            If InternalData(I, 28) > MaxSettle Then MaxSettle = InternalData(I, 28)
            If InternalData(I, 29) < MinSettle Then MinSettle = InternalData(I, 29)
        Next I

        For I = 0 To Control(10) - 1
            ' The reinforcement
            If InternalData(I, 11) > MaxF Then MaxF = InternalData(I, 11)
            If InternalData(I, 11) < MinF Then MinF = InternalData(I, 11)
        Next I
    End Sub

    ''' <summary>
    ''' Draws the chosen result on the main panel as coloured lines, each value in one of 15 colour
    ''' bands, followed by a legend of band values. IDraw 0 draws arches, 1 reinforcement tension, 2
    ''' strain, 3 settlement and 4 pile force. Max_Min_Reinf_Strain2 must have run first.
    ''' </summary>
    Sub Emb_ReinforceDraw(ByVal IDraw As Integer)
        Dim TL, TM, TN, TS, DX, X1, X2, Y1, Y2, Y3, Y4 As Single
        Dim I, LNR, CAT As Integer 'CAT is color code
        Dim N1, LNR1, NP As Integer
        Dim X3, Ay, Bx, Cx, XT1, YT1, XT2, YT2 As Single
        Dim R3 As Rectangle

        ' The settlement outline takes six points per span plus two for the last pile, filling
        ' indices 0 to N1.
        N1 = (Control(10) - 1) * 6 + 1
        ReDim Emb_X(N1)
        ReDim Emb_Y(N1)
        Clear()
        ReLabel()

        Dim G As Graphics
        G = VSMain.PanelP.CreateGraphics

        Select Case IDraw
            Case 1
                TL = MaxReinf
                TM = MinReinf
            Case 2
                TL = MaxStrain
                TM = MinStrain

            Case 3
                TL = MaxSettle
                TM = MinSettle
                ' TS scales settlements so the largest is drawn at a quarter of the span in row 1,
                ' column 6; a span of 4 and a maximum of 0.02 give TS = 50.
                TS = InternalData(1, 6) / TL / 4.0!
            Case 4
                TL = MaxF
                TM = MinF
            ' Arch colours are measured from 0, not from the smallest arch height.
            Case 0   ' Arching
                TL = MaxArchH
                TM = 0.0!
        End Select

        PenThick = 3 ' this is reinforce.

        ' An empty range is widened around its value, so 10 becomes 5 to 15 and the band width is
        ' not zero.
        If TL = TM Then
            TM = TM * 0.5
            TL = TL * 1.5
        End If
        ' Fifteen equal bands. CAT = 15 - Int((v - TM)/TN), clamped to 0..14: with TM = 0 and TN =
        ' 2, v = 7 gives band 12, v = TL gives 0 and v = TM gives 15, clamped to 14, so higher
        ' values use lower ColorCode entries.
        TN = (TL - TM) / 15.0!

        Select Case IDraw
            Case 3 'Case settlement.
                ' For each span: the two cap edges of the left pile at its own settlement, then
                ' four points at 1/5 to 4/5 of the clear span at 2/3, 1, 1 and 2/3 of the span
                ' settlement. Column 27 is the centre spacing minus the cap width, so these points
                ' stay between the two caps.
                For LNR = 0 To Control(10) - 2
                    LNR1 = LNR * 6
                    Emb_X(LNR1) = InternalData(LNR, 0) - (InternalData(LNR, 19) / 2.0!)
                    Emb_Y(LNR1) = InternalData(LNR, 29)
                    Emb_X(LNR1 + 1) = InternalData(LNR, 0) + (InternalData(LNR, 19) / 2.0!)
                    Emb_Y(LNR1 + 1) = InternalData(LNR, 29)
                    Emb_X(LNR1 + 2) = Emb_X(LNR1 + 1) + (InternalData(LNR, 27) / 5.0!)
                    Emb_Y(LNR1 + 2) = InternalData(LNR, 28) * 2.0! / 3.0!
                    Emb_X(LNR1 + 3) = Emb_X(LNR1 + 1) + (InternalData(LNR, 27) * 2.0! / 5.0!)
                    Emb_Y(LNR1 + 3) = InternalData(LNR, 28)
                    Emb_X(LNR1 + 4) = Emb_X(LNR1 + 1) + (InternalData(LNR, 27) * 3.0! / 5.0!)
                    Emb_Y(LNR1 + 4) = InternalData(LNR, 28)
                    Emb_X(LNR1 + 5) = Emb_X(LNR1 + 1) + (InternalData(LNR, 27) * 4.0! / 5.0!)
                    Emb_Y(LNR1 + 5) = InternalData(LNR, 28) * 2.0! / 3.0!
                Next LNR
                ' After the loop LNR is Control(10) - 1, the last pile, whose cap edges close the
                ' outline.
                Emb_X(N1 - 1) = InternalData(LNR, 0) - (InternalData(LNR, 19) / 2.0!)
                Emb_Y(N1 - 1) = InternalData(LNR, 29)
                Emb_X(N1) = InternalData(LNR, 0) + (InternalData(LNR, 19) / 2.0!)
                Emb_Y(N1) = InternalData(LNR, 29)

                ' Each segment hangs below Top_Elev by settlement × TS and is coloured by the mean
                ' of its two ends.
                For LNR = 0 To N1 - 2
                    Y3 = (Emb_Y(LNR) + Emb_Y(LNR + 1)) / 2.0!
                    Y1 = ScreenY(Top_Elev - Emb_Y(LNR) * TS)
                    Y2 = ScreenY(Top_Elev - Emb_Y(LNR + 1) * TS)
                    X1 = ScreenX(Emb_X(LNR))
                    X2 = ScreenX(Emb_X(LNR + 1))
                    CAT = 15.0! - Int((Y3 - TM) / TN)
                    If CAT > 14 Then CAT = 14
                    If CAT < 0 Then CAT = 0
                    PenColor = ColorCode(CAT)
                    Pen_One = New System.Drawing.Pen(PenColor, PenThick)
                    G.DrawLine(Pen_One, X1, Y1, X2, Y2)
                Next LNR

            Case 0 'Arching...Peform at piles finding: Perform the best curve finding...
                ' Finds the index of the first pile line in LineInfo; after the sort in Emb_Data1,
                ' pile NP - LNR is at LineInfo row NP.
                For LNR = 0 To Control(11) - 1  'Use control(1)may fail.
                    If LineInfo(LNR, 0) = 10 Then Exit For
                Next
                For NP = LNR To Control(10) + LNR - 2  'End Line
                    X1 = LineInfo(NP, 1)
                    Y1 = Top_Elev
                    X3 = LineInfo(NP + 1, 1)
                    Y3 = Top_Elev
                    ' Parabola with its apex at the midpoint, raised by the arch height, passing
                    ' through both piles at Top_Elev, with Ay = (Y1 - Y2)/(X1 - X2)². Piles at 0
                    ' and 2 with an arch height of 1 give Ay = -1, a height of 1 at x = 1 and 0 at
                    ' both piles. It is drawn as seven chords coloured by height above Top_Elev.
                    X2 = (X1 + X3) * 0.5
                    Y2 = Y1 + InternalData(NP - LNR, 7)
                    Ay = (Y1 - Y2) / (X1 - X2) ^ 2
                    Bx = -X2
                    Cx = Y2
                    DX = (X3 - X1) / 7.0!
                    XT1 = X1
                    YT1 = Y1
                    For I = 1 To 7
                        XT2 = XT1 + DX
                        YT2 = HybolicY(XT2, Ay, Bx, Cx)
                        Y3 = YT2 - Top_Elev
                        CAT = 15.0! - Int((Y3 - TM) / TN)
                        If CAT > 14 Then CAT = 14
                        If CAT < 0 Then CAT = 0
                        PenColor = ColorCode(CAT)
                        Pen_One = New System.Drawing.Pen(PenColor, PenThick)
                        Y1 = ScreenY(YT1)
                        Y2 = ScreenY(YT2)
                        X1 = ScreenX(XT1)
                        X2 = ScreenX(XT2)
                        G.DrawLine(Pen_One, X1, Y1, X2, Y2)
                        XT1 = XT2
                        YT1 = YT2
                    Next I
                Next NP
            Case Else
                ' Tension and strain draw one horizontal line per span at Top_Elev. Pile force
                ' draws a vertical line down each pile's length (column 5), so its loop also
                ' includes the last pile.
                N1 = 2
                If IDraw = 4 Then N1 = 1
                For LNR = 0 To Control(10) - N1
                    Select Case IDraw
                        Case 1
                            Y3 = InternalData(LNR, 24)
                            Y1 = ScreenY(Top_Elev)
                            Y2 = Y1
                            X1 = ScreenX(InternalData(LNR, 0))
                            X2 = ScreenX(InternalData(LNR + 1, 0))
                        Case 2
                            Y3 = InternalData(LNR, 23)
                            Y1 = ScreenY(Top_Elev)
                            Y2 = Y1
                            X1 = ScreenX(InternalData(LNR, 0))
                            X2 = ScreenX(InternalData(LNR + 1, 0))
                        Case 4
                            Y3 = InternalData(LNR, 11)
                            Y1 = ScreenY(Top_Elev)
                            Y2 = ScreenY(Top_Elev - InternalData(LNR, 5))
                            X1 = ScreenX(InternalData(LNR, 0))
                            X2 = X1
                    End Select
                    CAT = 15.0! - Int((Y3 - TM) / TN)
                    If CAT > 14 Then CAT = 14
                    If CAT < 0 Then CAT = 0
                    PenColor = ColorCode(CAT)
                    Pen_One = New System.Drawing.Pen(PenColor, PenThick)
                    G.DrawLine(Pen_One, X1, Y1, X2, Y2)
                Next LNR
        End Select

        R3 = Nothing


        PenColor = Color.White
        PenThick = 1
        Pen_One = New System.Drawing.Pen(PenColor, PenThick)

        chosen_font = New Font("Arial", 12, FontStyle.Bold)
        solid_brush = New SolidBrush(Color.Blue)
        string_format = New StringFormat()
        Select Case IDraw
            Case 1
                Text_To_Draw = "筋材内力 (" & Units(1) & ")"
            Case 2
                Text_To_Draw = "筋材应变 (%)"
            Case 3
                Text_To_Draw = "沉降 (" & Units(0) & ")"
            Case 4
                Text_To_Draw = "桩内压力 (" & Units(1) & ")"
            Case 0
                Text_To_Draw = "土拱高度 (" & Units(0) & ")"
        End Select

        X1 = 30.0! : Y1 = 20
        ' The title is a label placed 30 to the right of and 20 below the panel's corner, not
        ' drawn on the panel.
        VSMain.Force_Label.Visible = True
        VSMain.Force_Label.Top = VSMain.PanelP.Top + Y1
        VSMain.Force_Label.Left = VSMain.PanelP.Left + X1
        VSMain.Force_Label.Text = Text_To_Draw

        chosen_font = New Font("Arial", 8, FontStyle.Regular)
        X1 = 50.0! : Y1 = 30.0!
        Dim My_Brush As Brush
        My_Brush = New SolidBrush(Color.Black)
        For I = 0 To 14
            solid_brush = New SolidBrush(ColorCode(I))
            TL = TM + (15 - I) * TN
            Text_To_Draw = Format(Math.Abs(TL), "0.000")
            Y1 = Y1 + 30
            G.DrawString(Text_To_Draw, chosen_font, My_Brush, X1, Y1, string_format)
            R3 = New System.Drawing.Rectangle(15, Y1 - 7.5, 20, 30)
            G.FillRectangle(solid_brush, R3)
        Next I

    End Sub

    ''' <summary>
    ''' Fills frmEmb's grid with one row per pile: number, x, pile force, pile settlement and pile
    ''' factor of safety. It then writes span results into the row of each span's left pile: load,
    ''' settlement, tension, strain, lateral load, total load and reinforcement factor of safety.
    ''' </summary>
    Sub Emb_PostProcess()
        Dim I As Integer
        frmEmb.DataGridView1.Rows.Clear()
        For I = 0 To Control(10) - 1
            frmEmb.DataGridView1.Rows.Add()
            ' With the new-row placeholder at the end of the grid, NewRowIndex - 1 is the row just
            ' added.
            With frmEmb.DataGridView1.Rows(frmEmb.DataGridView1.NewRowIndex - 1)
                .Cells(0).Value = Format(I + 1, "#")            '===The Right sequence===
                .Cells(1).Value = Format(InternalData(I, 0), "#.#0")
                .Cells(2).Value = Format(InternalData(I, 11), "#.#0")
                .Cells(4).Value = Format(InternalData(I, 29), "Scientific")
                .Cells(10).Value = Format(InternalData(I, 18), "#.#0")
            End With
        Next I

        ' This pass covers spans only, so the last pile's span columns stay empty.
        For I = 0 To Control(10) - 2
            With frmEmb.DataGridView1.Rows(I)
                .Cells(3).Value = Format(InternalData(I, 13), "#.#0")   '=== All.
                .Cells(5).Value = Format(InternalData(I, 28), "Scientific") '===Settlement
                .Cells(6).Value = Format(InternalData(I, 24), "#.#0")   'Tension Trp
                .Cells(7).Value = Format(InternalData(I, 23), "#.#0")   'Tension  Tbs
                .Cells(8).Value = Format(InternalData(I, 32), "#.#0")   'Tension
                .Cells(9).Value = Format(InternalData(I, 33), "#.#0")
                .Cells(11).Value = Format(InternalData(I, 30), "#.#0")  'fs.
            End With
        Next I
    End Sub

    ''' <summary>
    ''' Rewrites report table dbName2 in dsTemp from the current input and results: one DataRow per
    ''' printed line, with a four-digit line number in column 0 and text in columns 1-7. It then
    ''' sends the changes back through daTemp. Because of On Error Resume Next, any failing
    ''' statement is skipped and the report continues.
    ''' </summary>
    Sub EmbankmentReportDataBaseFill1()
        '===Fill the database===
        On Error Resume Next


        Dim Drtemp As DataRow
        ' The command builder supplies daTemp with the insert, update and delete commands used by
        ' the final Update.
        Dim CommandBuilt As New OleDb.OleDbCommandBuilder(daTemp)
        Dim NR, LineN, I, J, LNR, NOW, NPS, NWS, JP As Integer

        '===Clear the database file===
        NR = dsTemp.Tables(dbName2).Rows.Count
        For I = 0 To NR - 1
            dsTemp.Tables(dbName2).Rows(I).Delete()
        Next

        LineN = 0

        Drtemp = dsTemp.Tables(dbName2).NewRow

        Drtemp.Item(0) = Format(LineN, "0000")

        Drtemp.Item(2) = "User Name："
        Drtemp.Item(3) = GetUserName()
        dsTemp.Tables(dbName2).Rows.Add(Drtemp)
        'now input line Info.
        LineN = AddLine(1, LineN)
        LineN = LineN + 1
        Drtemp = dsTemp.Tables(dbName2).NewRow
        Drtemp.Item(0) = Format(LineN, "0000")      'Line 5....Input Data
        Drtemp.Item(1) = "Input Data"
        dsTemp.Tables(dbName2).Rows.Add(Drtemp)
        LineN = AddLine(1, LineN)
        LineN = LineN + 1
        Drtemp = dsTemp.Tables(dbName2).NewRow
        Drtemp.Item(0) = Format(LineN, "0000")
        Drtemp.Item(1) = "Soil Data"
        dsTemp.Tables(dbName2).Rows.Add(Drtemp)
        LineN = AddLine(1, LineN)
        LineN = LineN + 1
        Drtemp = dsTemp.Tables(dbName2).NewRow
        Drtemp.Item(0) = Format(LineN, "0000")  'Line 8..
        Drtemp.Item(2) = "Soil"
        Drtemp.Item(3) = "Unsat"
        Drtemp.Item(4) = "Saturated"
        Drtemp.Item(5) = "Cohesion"
        Drtemp.Item(6) = "Friction"
        Drtemp.Item(7) = "Compression"
        dsTemp.Tables(dbName2).Rows.Add(Drtemp) ' 3 line
        LineN = LineN + 1
        Drtemp.Item(0) = Format(LineN, "0000") ' line 9..input
        Drtemp.Item(2) = "Name"
        Drtemp.Item(3) = "Unit WT."
        Drtemp.Item(4) = "Unit WT."
        Drtemp.Item(5) = "Intercept"
        Drtemp.Item(6) = "Angle"
        Drtemp.Item(7) = "Pressure"
        dsTemp.Tables(dbName2).Rows.Add(Drtemp)
        LineN = LineN + 1
        Drtemp = dsTemp.Tables(dbName2).NewRow  ' line 10
        Drtemp.Item(0) = Format(LineN, "0000")
        Drtemp.Item(3) = Units(8)
        Drtemp.Item(4) = Units(8)
        Drtemp.Item(5) = Units(2)
        Drtemp.Item(6) = "dge"
        Drtemp.Item(7) = Units(2)
        dsTemp.Tables(dbName2).Rows.Add(Drtemp)
        ' One row per soil type (Control(18) of them), with SoilProp columns 0-3 and column 13
        ' under the headings above.
        For I = 0 To Control(18) - 1
            LineN = LineN + 1
            Drtemp = dsTemp.Tables(dbName2).NewRow
            Drtemp.Item(0) = Format(LineN, "0000")
            Drtemp.Item(2) = SoilName(I)     'Line 11 .. Input
            For J = 0 To 3
                Drtemp.Item(J + 3) = SoilProp(I, J)
            Next J
            Drtemp.Item(7) = SoilProp(I, 13) 'Compression Pressure
            dsTemp.Tables(dbName2).Rows.Add(Drtemp)
        Next I

        'Now Soil Info
        LineN = AddLine(1, LineN)
        LineN = LineN + 1
        Drtemp = dsTemp.Tables(dbName2).NewRow
        Drtemp.Item(0) = Format(LineN, "0000")
        Drtemp.Item(1) = "Pile Data"
        dsTemp.Tables(dbName2).Rows.Add(Drtemp)
        LineN = AddLine(1, LineN)
        LineN = LineN + 1
        Drtemp = dsTemp.Tables(dbName2).NewRow
        Drtemp.Item(0) = Format(LineN, "0000")
        Drtemp.Item(1) = "Pile Name"        'Line20 : piles
        Drtemp.Item(2) = "Pile Section"
        Drtemp.Item(3) = "Pile Cap"
        Drtemp.Item(4) = "Pile"
        Drtemp.Item(5) = "Pile"
        Drtemp.Item(6) = "Loangitudinal"
        Drtemp.Item(7) = "Pile Layout"
        dsTemp.Tables(dbName2).Rows.Add(Drtemp)
        LineN = LineN + 1
        Drtemp = dsTemp.Tables(dbName2).NewRow ' Line 21 : pile 2
        Drtemp.Item(0) = Format(LineN, "0000")
        Drtemp.Item(2) = "Area"
        Drtemp.Item(3) = "Area"
        Drtemp.Item(4) = "Modulus"
        Drtemp.Item(5) = "Strength"
        Drtemp.Item(6) = "Spacing"
        dsTemp.Tables(dbName2).Rows.Add(Drtemp)

        LineN = LineN + 1
        Drtemp = dsTemp.Tables(dbName2).NewRow ' line 22: pile 3
        Drtemp.Item(0) = Format(LineN, "0000")
        Drtemp.Item(2) = Units(3)
        Drtemp.Item(3) = Units(3)
        Drtemp.Item(4) = Units(2)
        Drtemp.Item(5) = Units(1)
        Drtemp.Item(6) = Units(0)
        dsTemp.Tables(dbName2).Rows.Add(Drtemp)

        ' One row per pile type (Control2(12)): ShoringProp columns 0-4 are section area, cap
        ' area, modulus, strength and spacing, as headed. The layout text comes from the first
        ' MsgBox choice.
        For I = 0 To Control2(12) - 1
            LineN = LineN + 1
            Drtemp = dsTemp.Tables(dbName2).NewRow  'pile input
            Drtemp.Item(0) = Format(LineN, "0000")
            Drtemp.Item(1) = ShoringName(I)
            For J = 0 To 4
                Drtemp.Item(J + 2) = ShoringProp(I, J)
            Next J
            If LayoutType = 1 Then
                Drtemp.Item(7) = "Rectangle"
            Else
                Drtemp.Item(7) = "Triangle"
            End If
            dsTemp.Tables(dbName2).Rows.Add(Drtemp)
        Next I

        ' Reinforcement types (Control(17)) print GridProp columns 0, 6, 1, 2 and 3 under
        ' strength, tension modulus and the three reductions.
        If Control(17) > 0 Then    'Reinforcement exist for pile support
            LineN = AddLine(1, LineN)
            LineN = LineN + 1
            Drtemp = dsTemp.Tables(dbName2).NewRow
            Drtemp.Item(0) = Format(LineN, "0000")
            Drtemp.Item(1) = "Reinforcement"
            Drtemp.Item(2) = " DatA"
            dsTemp.Tables(dbName2).Rows.Add(Drtemp)
            LineN = AddLine(1, LineN)
            LineN = LineN + 1
            Drtemp = dsTemp.Tables(dbName2).NewRow
            Drtemp.Item(0) = Format(LineN, "0000")
            Drtemp.Item(2) = "Reinforcement"
            Drtemp.Item(3) = "Strength"
            Drtemp.Item(4) = "Tension"
            Drtemp.Item(5) = "Friction"
            Drtemp.Item(6) = "Cohesion"
            Drtemp.Item(7) = "Front End"
            dsTemp.Tables(dbName2).Rows.Add(Drtemp)

            LineN = LineN + 1
            Drtemp.Item(0) = Format(LineN, "0000")
            Drtemp.Item(2) = "Name"
            Drtemp.Item(4) = "Modulus"
            Drtemp.Item(5) = "Reduction"
            Drtemp.Item(6) = "Reduction"
            Drtemp.Item(7) = "Reduction"
            dsTemp.Tables(dbName2).Rows.Add(Drtemp)
            LineN = LineN + 1
            Drtemp = dsTemp.Tables(dbName2).NewRow ' line 22
            Drtemp.Item(0) = Format(LineN, "0000")
            Drtemp.Item(3) = Units(5)
            Drtemp.Item(4) = Units(5)
            dsTemp.Tables(dbName2).Rows.Add(Drtemp)

            For I = 0 To Control(17) - 1
                LineN = LineN + 1
                Drtemp = dsTemp.Tables(dbName2).NewRow  'gridinputs
                Drtemp.Item(0) = Format(LineN, "0000")
                Drtemp.Item(2) = GridName(I)
                Drtemp.Item(3) = GridProp(I, 0)
                Drtemp.Item(4) = GridProp(I, 6)
                Drtemp.Item(5) = GridProp(I, 1)
                Drtemp.Item(6) = GridProp(I, 2)
                Drtemp.Item(7) = GridProp(I, 3)
                dsTemp.Tables(dbName2).Rows.Add(Drtemp)
            Next I
        End If

        ' Nail types (Control(14)) print NailProp columns 0-4 under the headings above.
        If Control(14) > 0 Then
            LineN = AddLine(1, LineN)
            LineN = LineN + 1
            Drtemp = dsTemp.Tables(dbName2).NewRow  'Nailinput
            Drtemp.Item(0) = Format(LineN, "0000")
            Drtemp.Item(1) = "Nail Data"
            dsTemp.Tables(dbName2).Rows.Add(Drtemp)
            LineN = AddLine(1, LineN)
            LineN = LineN + 1
            Drtemp = dsTemp.Tables(dbName2).NewRow
            Drtemp.Item(0) = Format(LineN, "0000")
            Drtemp.Item(2) = "Nail Name"
            Drtemp.Item(3) = "Hole"
            Drtemp.Item(4) = "Bond"
            Drtemp.Item(5) = "Horizontal"
            Drtemp.Item(6) = "Tendon"
            Drtemp.Item(7) = "Front End"
            dsTemp.Tables(dbName2).Rows.Add(Drtemp)

            LineN = LineN + 1
            Drtemp.Item(0) = Format(LineN, "0000")
            Drtemp.Item(3) = "Diameter"
            Drtemp.Item(4) = "Strength"
            Drtemp.Item(5) = "Spacing"
            Drtemp.Item(6) = "Strength"
            Drtemp.Item(7) = "Strength"
            dsTemp.Tables(dbName2).Rows.Add(Drtemp)

            LineN = LineN + 1
            Drtemp = dsTemp.Tables(dbName2).NewRow  ' line 25.Units.
            Drtemp.Item(0) = Format(LineN, "0000")
            Drtemp.Item(3) = Units(0)
            Drtemp.Item(4) = Units(2)
            Drtemp.Item(5) = Units(0)
            Drtemp.Item(6) = Units(1)
            Drtemp.Item(7) = Units(1)
            dsTemp.Tables(dbName2).Rows.Add(Drtemp)

            For I = 0 To Control(14) - 1
                LineN = LineN + 1
                Drtemp = dsTemp.Tables(dbName2).NewRow  'nailinputs
                Drtemp.Item(0) = Format(LineN, "0000")
                Drtemp.Item(2) = NailName(I)
                For J = 0 To 4
                    Drtemp.Item(J + 3) = NailProp(I, J)
                Next J
                dsTemp.Tables(dbName2).Rows.Add(Drtemp)
            Next I
        End If

        'Now the Holes.
        LineN = AddLine(1, LineN) ' line 26
        LineN = LineN + 1
        Drtemp = dsTemp.Tables(dbName2).NewRow
        Drtemp.Item(0) = Format(LineN, "0000")
        Drtemp.Item(2) = "Line #"
        Drtemp.Item(3) = "Left X"
        Drtemp.Item(4) = "Left Y"
        Drtemp.Item(5) = "Right X"
        Drtemp.Item(6) = "Right Y"
        Drtemp.Item(7) = "Soil Name"
        dsTemp.Tables(dbName2).Rows.Add(Drtemp)

        LineN = LineN + 1
        Drtemp = dsTemp.Tables(dbName2).NewRow ' line 27
        Drtemp.Item(0) = Format(LineN, "0000")
        For J = 3 To 6
            Drtemp.Item(J) = Units(0)
        Next J
        dsTemp.Tables(dbName2).Rows.Add(Drtemp)

        ' The first Control(1) lines, with their end coordinates (LineInfo columns 1-4) and the
        ' soil name from column 5.
        For I = 0 To Control(1) - 1 'embankment condition
            LineN = LineN + 1
            Drtemp = dsTemp.Tables(dbName2).NewRow
            Drtemp.Item(0) = Format(LineN, "0000")
            For J = 3 To 6
                Drtemp.Item(J) = Format(LineInfo(I, J - 2), "##0.00")
            Next J
            Drtemp.Item(2) = Str(I + 1)
            Drtemp.Item(7) = SoilName(LineInfo(I, 5) - 1)
            dsTemp.Tables(dbName2).Rows.Add(Drtemp)
        Next I

        If Control(3) > 0 Then  'Grid exist.
            LineN = AddLine(1, LineN) '====line
            LineN = LineN + 1
            Drtemp = dsTemp.Tables(dbName2).NewRow
            Drtemp.Item(0) = Format(LineN, "0000")
            Drtemp.Item(2) = "Line #"
            Drtemp.Item(3) = "Left X"
            Drtemp.Item(4) = "Left Y"
            Drtemp.Item(5) = "Right X"
            Drtemp.Item(6) = "Right Y"
            Drtemp.Item(7) = "Reinforcement"
            dsTemp.Tables(dbName2).Rows.Add(Drtemp)

            LineN = LineN + 1
            Drtemp = dsTemp.Tables(dbName2).NewRow ' line 27
            Drtemp.Item(0) = Format(LineN, "0000")
            For J = 3 To 6
                Drtemp.Item(J) = Units(0)
            Next J
            dsTemp.Tables(dbName2).Rows.Add(Drtemp)

            ' Every type 3 line is printed with its end coordinates and the reinforcement name
            ' from column 5.
            For I = 0 To Control(11) - 1
                If LineInfo(I, 0) = 3 Then
                    LNR = LineInfo(I, 5)
                    LineN = LineN + 1
                    Drtemp = dsTemp.Tables(dbName2).NewRow
                    Drtemp.Item(0) = Format(LineN, "0000")
                    For J = 3 To 6
                        Drtemp.Item(J) = Format(LineInfo(I, J - 2), "##0.00")
                    Next J
                    Drtemp.Item(2) = Str(I + 1)
                    Drtemp.Item(7) = GridName(LNR - 1)
                    dsTemp.Tables(dbName2).Rows.Add(Drtemp)
                End If
            Next I
        End If

        LineN = AddLine(1, LineN) '====line
        LineN = LineN + 1
        Drtemp = dsTemp.Tables(dbName2).NewRow
        Drtemp.Item(0) = Format(LineN, "0000")
        Drtemp.Item(2) = "Line #"
        Drtemp.Item(3) = "Pile Top X"
        Drtemp.Item(4) = "Pile Tip Y"
        Drtemp.Item(5) = "Pile Top X"
        Drtemp.Item(6) = "Pile Length"
        Drtemp.Item(7) = "Pile Name"
        dsTemp.Tables(dbName2).Rows.Add(Drtemp)
        LineN = LineN + 1
        Drtemp = dsTemp.Tables(dbName2).NewRow ' line 27
        Drtemp.Item(0) = Format(LineN, "0000")
        For J = 3 To 6
            Drtemp.Item(J) = Units(0)
        Next J
        dsTemp.Tables(dbName2).Rows.Add(Drtemp)

        ' Pile lines in LineInfo order, sorted by x after Emb_Data1: top x (column 1), tip
        ' elevation (2), top elevation (4) and length (4 minus 2).
        For I = 0 To Control(11) - 1 ' shoring condition
            If LineInfo(I, 0) = 10 Then
                LNR = LineInfo(I, 5)
                LineN = LineN + 1
                Drtemp = dsTemp.Tables(dbName2).NewRow
                Drtemp.Item(0) = Format(LineN, "0000")
                Drtemp.Item(3) = Format(LineInfo(I, 1), "##0.00")
                Drtemp.Item(4) = Format(LineInfo(I, 2), "##0.00")
                Drtemp.Item(5) = Format(LineInfo(I, 4), "##0.00")
                Drtemp.Item(6) = Format(LineInfo(I, 4) - LineInfo(I, 2), "##0.00")
                Drtemp.Item(2) = Str(I + 1)
                Drtemp.Item(7) = ShoringName(LNR - 1)
                dsTemp.Tables(dbName2).Rows.Add(Drtemp)
            End If
        Next I

        LineN = AddLine(1, LineN)
        LineN = LineN + 1
        If Control(12) > 0 Then
            LineN = AddLine(1, LineN)  ' Default scale
            ' Water-table points are read in sequence from LineInfo row Control(1). Each water
            ' line of NWaterPoints(NPS) segments prints the start of each segment and then the end
            ' of its last one, NWS + 1 points in all, and NOW carries on into the next water line.
            NOW = Control(1)
            LineN = LineN + 1
            Drtemp = dsTemp.Tables(dbName2).NewRow
            Drtemp.Item(0) = Format(LineN, "0000")
            Drtemp.Item(4) = Control(12)
            Drtemp.Item(5) = "Groundwater"
            dsTemp.Tables(dbName2).Rows.Add(Drtemp)
            LineN = AddLine(1, LineN) '=====
            LineN = LineN + 1
            Drtemp = dsTemp.Tables(dbName2).NewRow
            Drtemp.Item(0) = Format(LineN, "0000")
            Drtemp.Item(4) = "Density"
            Drtemp.Item(5) = WNG(0)
            Drtemp.Item(6) = Units(8)
            dsTemp.Tables(dbName2).Rows.Add(Drtemp)
            For NPS = 0 To Control(12) - 1
                LineN = LineN + 1
                Drtemp = dsTemp.Tables(dbName2).NewRow
                Drtemp.Item(0) = Format(LineN, "0000")
                NWS = NWaterPoints(NPS)
                Drtemp.Item(3) = "Ground Water"
                Drtemp.Item(4) = NPS + 1
                Drtemp.Item(5) = "Consists of"
                Drtemp.Item(6) = NWS + 1
                Drtemp.Item(7) = "Points"
                dsTemp.Tables(dbName2).Rows.Add(Drtemp)
                LineN = LineN + 1
                Drtemp = dsTemp.Tables(dbName2).NewRow
                Drtemp.Item(0) = Format(LineN, "0000")
                Drtemp.Item(4) = "X"
                Drtemp.Item(6) = "Y"
                dsTemp.Tables(dbName2).Rows.Add(Drtemp)
                For JP = 0 To NWS - 1
                    LineN = LineN + 1
                    Drtemp = dsTemp.Tables(dbName2).NewRow
                    Drtemp.Item(0) = Format(LineN, "0000")
                    Drtemp.Item(4) = Format(LineInfo(NOW, 1), "#0.00")
                    Drtemp.Item(6) = Format(LineInfo(NOW, 2), "#0.00")
                    dsTemp.Tables(dbName2).Rows.Add(Drtemp)
                    NOW = NOW + 1
                Next JP
                LineN = LineN + 1
                Drtemp = dsTemp.Tables(dbName2).NewRow
                Drtemp.Item(0) = Format(LineN, "0000")
                Drtemp.Item(4) = Format(LineInfo(NOW - 1, 3), "#0.00")
                Drtemp.Item(6) = Format(LineInfo(NOW - 1, 4), "#0.00")
                dsTemp.Tables(dbName2).Rows.Add(Drtemp)
            Next NPS
        End If
        LineN = AddLine(1, LineN)  ' Default scale
        '================================================================
        If Control(4) > 0 Then  'Surcharge exist
            LineN = LineN + 1
            Drtemp = dsTemp.Tables(dbName2).NewRow
            Drtemp.Item(0) = Format(LineN, "0000")
            Drtemp.Item(4) = Control(4)
            Drtemp.Item(5) = "Surcharge"
            dsTemp.Tables(dbName2).Rows.Add(Drtemp)
            LineN = AddLine(1, LineN)
            LineN = LineN + 1
            Drtemp = dsTemp.Tables(dbName2).NewRow
            Drtemp.Item(0) = Format(LineN, "0000")
            Drtemp.Item(3) = "Load #"
            Drtemp.Item(4) = "Left X"
            Drtemp.Item(5) = "Right X"
            Drtemp.Item(6) = "Life Load"
            Drtemp.Item(7) = "Dead Load"
            dsTemp.Tables(dbName2).Rows.Add(Drtemp)
            LineN = LineN + 1
            Drtemp = dsTemp.Tables(dbName2).NewRow ' line 27
            Drtemp.Item(0) = Format(LineN, "0000")
            Drtemp.Item(4) = Units(0)
            Drtemp.Item(5) = Units(0)
            Drtemp.Item(6) = Units(4)
            Drtemp.Item(7) = Units(4)
            dsTemp.Tables(dbName2).Rows.Add(Drtemp)

            ' Surcharge lines start after Control(1) + Control(2) + Control(3) rows; LoadInfo
            ' column 1 is printed as live load and column 0 as dead load.
            NOW = Control(1) + Control(2) + Control(3)
            For NPS = 0 To Control(4) - 1
                LineN = LineN + 1
                Drtemp = dsTemp.Tables(dbName2).NewRow
                Drtemp.Item(0) = Format(LineN, "0000")
                Drtemp.Item(3) = NPS + 1
                Drtemp.Item(4) = LineInfo(NOW, 1)
                Drtemp.Item(5) = LineInfo(NOW, 3)
                NWS = LineInfo(NOW, 5) - 1
                Drtemp.Item(6) = LoadInfo(NWS, 1)
                Drtemp.Item(7) = LoadInfo(NWS, 0)
                NOW = NOW + 1
                dsTemp.Tables(dbName2).Rows.Add(Drtemp)
            Next NPS
        End If
        '===================
        '===Result display 2 of embankment pile.

        LineN = AddLine(1, LineN) '====line
        LineN = LineN + 1
        Drtemp = dsTemp.Tables(dbName2).NewRow
        Drtemp.Item(0) = Format(LineN, "0000")
        Drtemp.Item(2) = "Result-"
        Drtemp.Item(3) = "Longitudinal "
        Drtemp.Item(4) = "Spacing"
        Drtemp.Item(5) = Str(ZSpacing) & "m"
        dsTemp.Tables(dbName2).Rows.Add(Drtemp)

        LineN = AddLine(1, LineN) '====line
        LineN = LineN + 1
        Drtemp = dsTemp.Tables(dbName2).NewRow
        Drtemp.Item(0) = Format(LineN, "0000")
        Drtemp.Item(1) = "Pile #"        ' line 34+ Result 1
        Drtemp.Item(2) = "Center"
        Drtemp.Item(3) = "Soil Arch"
        Drtemp.Item(4) = "Pile Effect"
        Drtemp.Item(5) = "Pile Top"
        Drtemp.Item(6) = "Pile Top"
        Drtemp.Item(7) = "Pile"
        dsTemp.Tables(dbName2).Rows.Add(Drtemp)
        LineN = LineN + 1
        Drtemp = dsTemp.Tables(dbName2).NewRow ' line 27
        Drtemp.Item(0) = Format(LineN, "0000")
        Drtemp.Item(2) = "Spacing"
        Drtemp.Item(3) = "Height"
        Drtemp.Item(4) = "Area"
        Drtemp.Item(5) = "Force"
        Drtemp.Item(6) = "Settlement"
        Drtemp.Item(7) = "FS"
        dsTemp.Tables(dbName2).Rows.Add(Drtemp)

        LineN = LineN + 1
        Drtemp = dsTemp.Tables(dbName2).NewRow ' line 28
        Drtemp.Item(0) = Format(LineN, "0000")
        Drtemp.Item(2) = Units(0)
        Drtemp.Item(3) = Units(0)
        Drtemp.Item(4) = Units(3)
        Drtemp.Item(5) = Units(1)
        Drtemp.Item(6) = Units(0)
        dsTemp.Tables(dbName2).Rows.Add(Drtemp)

        ' For each pile: span (6), arch height (7), tributary area (8), force (11), pile
        ' settlement (29) and factor of safety (18).
        For I = 0 To Control(10) - 1
            LineN = LineN + 1
            Drtemp = dsTemp.Tables(dbName2).NewRow ' line 29
            Drtemp.Item(0) = Format(LineN, "0000")
            Drtemp.Item(1) = I + 1
            Drtemp.Item(2) = Format(InternalData(I, 6), "#0.0#")
            Drtemp.Item(3) = Format(InternalData(I, 7), "#0.0#")
            Drtemp.Item(4) = Format(InternalData(I, 8), "#0.0#")
            Drtemp.Item(5) = Format(InternalData(I, 11), "#0.0#")
            Drtemp.Item(6) = Format(InternalData(I, 29), "Scientific") 'Cumulated settlement
            Drtemp.Item(7) = Format(InternalData(I, 18), "#0.0#")
            dsTemp.Tables(dbName2).Rows.Add(Drtemp)
        Next I

        LineN = AddLine(1, LineN)
        LineN = LineN + 1        'Start of pile#~tip settel
        Drtemp = dsTemp.Tables(dbName2).NewRow
        Drtemp.Item(0) = Format(LineN, "0000")
        Drtemp.Item(1) = "Pile #"
        Drtemp.Item(2) = "Force"
        Drtemp.Item(3) = "Settlement"
        Drtemp.Item(4) = "Tension Trp"
        Drtemp.Item(5) = "Strain"
        Drtemp.Item(6) = "Tension Tbs"
        Drtemp.Item(7) = "Reinforcement"
        dsTemp.Tables(dbName2).Rows.Add(Drtemp)

        LineN = LineN + 1
        Drtemp = dsTemp.Tables(dbName2).NewRow ' line 27
        Drtemp.Item(0) = Format(LineN, "0000")
        Drtemp.Item(2) = "BTW Piles"
        Drtemp.Item(3) = "BTW Piles"
        Drtemp.Item(7) = "FS"
        dsTemp.Tables(dbName2).Rows.Add(Drtemp)

        LineN = LineN + 1
        Drtemp = dsTemp.Tables(dbName2).NewRow ' line 28
        Drtemp.Item(0) = Format(LineN, "0000")
        Drtemp.Item(2) = Units(1)
        Drtemp.Item(3) = Units(0)
        Drtemp.Item(4) = Units(1)
        Drtemp.Item(5) = "%"
        Drtemp.Item(6) = Units(1)
        dsTemp.Tables(dbName2).Rows.Add(Drtemp)

        ' For each span, labelled by its two pile numbers: load (13), span settlement (28),
        ' tension (24), strain (23), lateral load (32) and reinforcement factor of safety (30).
        For I = 0 To Control(10) - 2 'Output the Embankment pile(cross section)
            LineN = LineN + 1
            Drtemp = dsTemp.Tables(dbName2).NewRow ' line 29
            Drtemp.Item(0) = Format(LineN, "0000")
            Drtemp.Item(1) = Str(I + 1) & "-" & Str(I + 2)
            Drtemp.Item(2) = Format(InternalData(I, 13), "#0.0#")
            Drtemp.Item(3) = Format(InternalData(I, 28), "Scientific")
            Drtemp.Item(4) = Format(InternalData(I, 24), "#0.0#")
            Drtemp.Item(5) = Format(InternalData(I, 23), "#0.0#")
            Drtemp.Item(6) = Format(InternalData(I, 32), "#0.0#")
            Drtemp.Item(7) = Format(InternalData(I, 30), "#0.0#")
            dsTemp.Tables(dbName2).Rows.Add(Drtemp)
        Next I

        ' Sends the deletions and the added rows to the database; under On Error Resume Next a
        ' failure here also passes without notice.
        daTemp.Update(dsTemp, dbName2)
    End Sub
    ''' <summary>
    ''' Prints the same plot as Emb_ReinforceDraw onto a page through e.Graphics, mapping
    ''' coordinates with PrX and PrY, and draws the title and legend near the top right of the area
    ''' given by PrX0, PrY0, PrWT and PrHT. The band and scale rules are the same as on screen, so
    ''' the two routines must change together. At the end it sets the progress bar to 100 and
    ''' restores the arrow cursor.
    ''' </summary>
    Sub Emb_ReinforcePrint(ByVal IDraw As Integer, ByVal e As System.Drawing.Printing.PrintPageEventArgs, ByVal PrWT As Single, ByVal PrHT As Single)
        Dim TL As Single, TM As Single, TN As Single, TS As Single, DX As Single, X1 As Single, X2 As Single, Y1 As Single, Y2 As Single, Y3 As Single, Y4 As Single
        Dim I As Integer, LNR As Integer, CAT As Integer, N As Integer
        Dim N1, LNR1, NP As Integer
        Dim X3, Ay, Bx, Cx, XT1, YT1, XT2, YT2 As Single

        N1 = (Control(10) - 1) * 6 + 1
        ReDim Emb_X(N1)
        ReDim Emb_Y(N1)

        Dim R3 As Rectangle
        Select Case IDraw
            Case 1
                TL = MaxReinf
                TM = MinReinf
            Case 2
                TL = MaxStrain
                TM = MinStrain
            Case 3
                TL = MaxSettle
                TM = MinSettle
                TS = InternalData(1, 6) / TL / 4.0!
            Case 4
                TL = MaxF
                TM = MinF
            Case 0   ' Arching
                TL = MaxArchH
                TM = 0.0!
        End Select

        PenThick = 3 ' this is reinforce.

        If TL = TM Then
            TM = TM * 0.5
            TL = TL * 1.5
        End If
        TN = (TL - TM) / 15.0!

        Select Case IDraw
            Case 3 'Case settlement.
                For LNR = 0 To Control(10) - 2
                    LNR1 = LNR * 6
                    Emb_X(LNR1) = InternalData(LNR, 0) - (InternalData(LNR, 19) / 2.0!)
                    Emb_Y(LNR1) = InternalData(LNR, 29)
                    Emb_X(LNR1 + 1) = InternalData(LNR, 0) + (InternalData(LNR, 19) / 2.0!)
                    Emb_Y(LNR1 + 1) = InternalData(LNR, 29)
                    Emb_X(LNR1 + 2) = Emb_X(LNR1 + 1) + (InternalData(LNR, 27) / 5.0!)
                    Emb_Y(LNR1 + 2) = InternalData(LNR, 28) * 2.0! / 3.0!
                    Emb_X(LNR1 + 3) = Emb_X(LNR1 + 1) + (InternalData(LNR, 27) * 2.0! / 5.0!)
                    Emb_Y(LNR1 + 3) = InternalData(LNR, 28)
                    Emb_X(LNR1 + 4) = Emb_X(LNR1 + 1) + (InternalData(LNR, 27) * 3.0! / 5.0!)
                    Emb_Y(LNR1 + 4) = InternalData(LNR, 28)
                    Emb_X(LNR1 + 5) = Emb_X(LNR1 + 1) + (InternalData(LNR, 27) * 4.0! / 5.0!)
                    Emb_Y(LNR1 + 5) = InternalData(LNR, 28) * 2.0! / 3.0!
                Next LNR
                Emb_X(N1 - 1) = InternalData(LNR, 0) - (InternalData(LNR, 19) / 2.0!)
                Emb_Y(N1 - 1) = InternalData(LNR, 29)
                Emb_X(N1) = InternalData(LNR, 0) + (InternalData(LNR, 19) / 2.0!)
                Emb_Y(N1) = InternalData(LNR, 29)

                For LNR = 0 To N1 - 2
                    Y3 = (Emb_Y(LNR) + Emb_Y(LNR + 1)) / 2.0!
                    Y1 = PrY(Top_Elev - Emb_Y(LNR) * TS)
                    Y2 = PrY(Top_Elev - Emb_Y(LNR + 1) * TS)
                    X1 = PrX(Emb_X(LNR))
                    X2 = PrX(Emb_X(LNR + 1))

                    CAT = 15.0! - Int((Y3 - TM) / TN)
                    If CAT > 14 Then CAT = 14
                    If CAT < 0 Then CAT = 0
                    PenColor = ColorCode(CAT)
                    Pen_One = New System.Drawing.Pen(PenColor, PenThick)
                    e.Graphics.DrawLine(Pen_One, X1, Y1, X2, Y2)
                Next LNR

            Case 0 'Arching...Perform at piles finding: Perform the best curve finding...
                For LNR = 0 To Control(11) - 1  'Use control(1)may fail.
                    If LineInfo(LNR, 0) = 10 Then Exit For
                Next
                For NP = LNR To Control(10) + LNR - 2  'End Line
                    X1 = LineInfo(NP, 1)
                    Y1 = Top_Elev
                    X3 = LineInfo(NP + 1, 1)
                    Y3 = Top_Elev
                    X2 = (X1 + X3) * 0.5
                    Y2 = Y1 + InternalData(NP - LNR, 7)
                    Ay = (Y1 - Y2) / (X1 - X2) ^ 2
                    Bx = -X2
                    Cx = Y2
                    DX = (X3 - X1) / 7.0!
                    XT1 = X1
                    YT1 = Y1
                    For I = 1 To 7
                        XT2 = XT1 + DX
                        YT2 = HybolicY(XT2, Ay, Bx, Cx)
                        Y3 = YT2 - Top_Elev
                        CAT = 15.0! - Int((Y3 - TM) / TN)
                        If CAT > 14 Then CAT = 14
                        If CAT < 0 Then CAT = 0
                        PenColor = ColorCode(CAT)
                        Pen_One = New System.Drawing.Pen(PenColor, PenThick)
                        Y1 = PrY(YT1)
                        Y2 = PrY(YT2)
                        X1 = PrX(XT1)
                        X2 = PrX(XT2)
                        e.Graphics.DrawLine(Pen_One, X1, Y1, X2, Y2)
                        XT1 = XT2
                        YT1 = YT2
                    Next I
                Next NP
            Case Else
                N1 = 2
                If IDraw = 4 Then N1 = 1
                For LNR = 0 To Control(10) - N1
                    Select Case IDraw
                        Case 1
                            Y3 = InternalData(LNR, 24)
                            Y1 = PrY(Top_Elev)
                            Y2 = Y1
                            X1 = PrX(InternalData(LNR, 0))
                            X2 = PrX(InternalData(LNR + 1, 0))
                        Case 2
                            Y3 = InternalData(LNR, 23)
                            Y1 = PrY(Top_Elev)
                            Y2 = Y1
                            X1 = PrX(InternalData(LNR, 0))
                            X2 = PrX(InternalData(LNR + 1, 0))
                        Case 4
                            Y3 = InternalData(LNR, 11)
                            Y1 = PrY(Top_Elev)
                            Y2 = PrY(Top_Elev - InternalData(LNR, 5))
                            X1 = PrX(InternalData(LNR, 0))
                            X2 = X1
                    End Select
                    CAT = 15.0! - Int((Y3 - TM) / TN)
                    If CAT > 14 Then CAT = 14
                    If CAT < 0 Then CAT = 0
                    PenColor = ColorCode(CAT)
                    Pen_One = New System.Drawing.Pen(PenColor, PenThick)
                    e.Graphics.DrawLine(Pen_One, X1, Y1, X2, Y2)
                Next LNR
        End Select

        R3 = Nothing
        PenColor = Color.White
        PenThick = 1
        Pen_One = New System.Drawing.Pen(PenColor, PenThick)

        chosen_font = New Font("Arial", 12, FontStyle.Bold)
        solid_brush = New SolidBrush(Color.Blue)
        string_format = New StringFormat()
        Select Case IDraw
            Case 1
                Text_To_Draw = "筋材内力 (" & Units(1) & ")"
            Case 2
                Text_To_Draw = "筋材应变 (%)"
            Case 3
                Text_To_Draw = "沉降 (" & Units(0) & ")"
            Case 4
                Text_To_Draw = "桩内压力 (" & Units(1) & ")"
            Case 0
                Text_To_Draw = "土拱高度 (" & Units(0) & ")"
        End Select

        ' The legend is anchored 80 units left of the right edge and 100 below the top; each
        ' swatch sits 50 units to the right of its value text.
        X1 = PrX0 + PrWT - 80.0! : Y1 = PrY0 - PrHT + 100.0!
        chosen_font = New Font("Arial", 8, FontStyle.Regular)

        e.Graphics.DrawString(Text_To_Draw, chosen_font, solid_brush, X1, Y1, string_format)
        Y1 = Y1 + 10.0!

        For I = 0 To 14
            solid_brush = New SolidBrush(ColorCode(I))
            TL = TM + (15 - I) * TN
            Text_To_Draw = Format(Math.Abs(TL), "0.000")

            Y1 = Y1 + 30
            e.Graphics.DrawString(Text_To_Draw, chosen_font, solid_brush, X1, Y1, string_format)
            R3 = New System.Drawing.Rectangle(X1 + 50.0!, Y1 - 7.5, 20, 30)
            e.Graphics.FillRectangle(solid_brush, R3)
        Next I

        VSMain.ProgressBar1.Value = 100
        VSMain.Cursor = System.Windows.Forms.Cursors.Arrow

    End Sub
    ''' <summary>
    ''' Quadratic in vertex form a·(X + b)² + c; with b = -X2 and c equal to the apex height, it
    ''' traces the arch parabola.
    ''' </summary>
    Function HybolicY(ByVal X As Single, ByVal a As Single, ByVal b As Single, ByVal c As Single) As Single
        HybolicY = a * (X + b) * (X + b) + c
    End Function

End Module
