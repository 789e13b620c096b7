' Divides a slip surface into vertical slices and works out each slice's geometry, weight and
' boundary forces. SLICES gathers candidate slice sides in X from the slip surface SURF, the soil
' boundaries BNDS, the piezometric lines and the surcharges. It then pads, sorts and de-duplicates
' them and sets NSLICE. SLICE2, WEIGHT or SLICE3 then turns each X(I) into a slice midpoint, fills
' the per-slice arrays, and replaces SURF with a polyline through the base midpoints. INTSC2 and
' SOILWT are shared helpers: one reads a height off a segment, the other weighs a soil column.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module SlopeStability

    Sub SLICES()

        'THIS SUBROUTINE PLACES VERTICAL SIDES OF THE SLICES AT ALL THE
        '     GEOMETRIC BREAKS IN THE SURFACE AND BOUNDARY REGIONS, AT
        '     ALL OF THE PILEZ(X) BREAKS, AND AT INTERSECTIONS WITH THE
        '     PHREATIC SURFACE AND SURCHARGE

        Dim I, J, K As Integer
        Dim KK, NUM, L, M, IES, NPP, JK, NAA, NBA As Integer
        Dim SPACE, YB, XC, YC As Single
        Dim pileslice As Boolean
        ' K counts the entries written to X. When a pile is present, its x goes first so that it
        ' becomes a slice side.
        K = 0
        pileslice = NSLPILE > 0
        If (pileslice) Then
            X(1) = XPILE
            K = K + 1
        End If

        For I = 1 To NSURF
            K = K + 1
            X(K) = SURF(I, 1)
        Next I
        ' With the FEM method, only the pile and the slip surface vertices are collected before
        ' padding.
        If (AnalysisMethod = "FEM") Then
        Else
            ' Right endpoints of the top boundary segments count only when strictly inside the
            ' slip surface's x-range. The scan stops at the first endpoint that reaches the
            ' surface's right end.
            For I = 1 To NTOP
                If (BNDS(I, 3) > SURF(1, 1)) Then
                    If (BNDS(I, 3) >= SURF(NSURF, 1)) Then Exit For
                    K = K + 1
                    X(K) = BNDS(I, 3)
                End If
            Next I
            If (NTOP <> NBND) Then
                NUM = NTOP + 1
                For I = NUM To NBND
                    If (BNDS(I, 3) <= SURF(1, 1)) Then
                    Else
                        If (BNDS(I, 1) >= SURF(NSURF, 1)) Then
                            Continue For
                        End If
                        ' A lower segment's left end is tested only when it doesn't coincide with
                        ' the previous segment's right end, because a shared point was already
                        ' tested as that right end.
                        If (BNDS(I - 1, 3) = BNDS(I, 1)) Then
                        Else
                            If (BNDS(I, 1) > SURF(1, 1)) Then
                                ' M = 1 tests the left end (columns 1-2) first. Jumping to 200 and
                                ' later back to 300 with M = 3 then tests the right end (columns
                                ' 3-4) without resetting J, so the search resumes at the same
                                ' surface segment.
                                M = 1
                                GoTo 200
                            End If
                        End If
                        If (BNDS(I, 3) >= SURF(NSURF, 1)) Then
                            Continue For
                        End If
                        M = 3
200:                    For J = 2 To NSURF
300:                        If (BNDS(I, M) > SURF(J, 1)) Then Continue For
                            ' YC is the slip surface height at the endpoint's x. The endpoint
                            ' becomes a slice side only when its y is on or above YC, that is,
                            ' inside the sliding mass.
                            INTSC2(SURF(J - 1, 1), SURF(J - 1, 2), SURF(J, 1), SURF(J, 2), 0, 0, 0, 0, BNDS(I, M), YC, IES)
                            If (BNDS(I, M + 1) < YC) Then
                            Else
                                K = K + 1
                                X(K) = BNDS(I, M)
                            End If
                            If (M = 3) Then Exit For
                            M = 3
                            GoTo 300
                        Next J
                    End If
                Next I
            End If
            If (IWAT = 1) Then
                For L = 1 To NPZ
                    ' NPP makes the search for each piezometric point start at the surface segment
                    ' found for the previous point on the same line.
                    NPP = 2
                    NUM = NPIEZ(L)
                    For I = 1 To NUM
                        If (XPIEZ(L, I) < SURF(1, 1)) Then
                        Else
                            If (XPIEZ(L, I) >= SURF(NSURF, 1)) Then
                                Continue For
                            End If
                            For J = NPP To NSURF
                                KK = J
                                If (XPIEZ(L, I) > SURF(J, 1)) Then
                                Else
                                    INTSC2(SURF(J - 1, 1), SURF(J - 1, 2), SURF(J, 1), SURF(J, 2), 0, 0, 0, 0, XPIEZ(L, I), YC, IES)
                                    If (YPIEZ(L, I) < YC) Then
                                    Else
                                        K = K + 1
                                        X(K) = XPIEZ(L, I)
                                    End If
                                    Exit For
                                End If
                            Next J
                            NPP = KK
                        End If
                    Next I
                Next L
            End If

            ' For surcharges: both edges inside the surface range add two sides, a strip over the
            ' left end adds only its right edge, and a strip over the right end adds only its left
            ' edge. A strip wholly outside adds nothing.
            If (ISURC = 1) Then
                For I = 1 To NSURC
                    If (SURC(I, 2) <= SURF(1, 1)) Then
                    Else
                        If (SURC(I, 1) < SURF(NSURF, 1)) Then
                            If (SURC(I, 1) <= SURF(1, 1)) Then
                                K = K + 1
                                X(K) = SURC(I, 2)
                                Continue For
                            End If
                            If (SURC(I, 2) >= SURF(NSURF, 1)) Then
                                K = K + 1
                                X(K) = SURC(I, 1)
                                Continue For
                            End If
                            K = K + 1
                            X(K) = SURC(I, 1)
                            K = K + 1
                            X(K) = SURC(I, 2)
                        End If
                    End If
                Next I
            End If

            ' Crossings of lower boundaries with slip surface segments are added only when INTSCT
            ' reports IES = 1.
            If (NTOP <> NBND) Then
                NUM = NTOP + 1
                For I = NUM To NBND
                    For J = 2 To NSURF
                        INTSCT(BNDS(I, 1), BNDS(I, 2), BNDS(I, 3), BNDS(I, 4), SURF(J - 1, 1), SURF(J - 1, 2), SURF(J, 1), SURF(J, 2), XC, YB, IES)
                        If (IES <> 1) Then
                        Else
                            K = K + 1
                            X(K) = XC
                        End If
                    Next J

                    ' A crossing of a lower boundary with a piezometric segment is kept only if it
                    ' lies strictly inside the surface range and on or above the slip surface
                    ' there.
                    If (IWAT = 1) Then
                        For L = 1 To NPZ
                            NUM = NPIEZ(L)
                            For M = 2 To NUM
                                If (XPIEZ(L, M) <= SURF(1, 1)) Or (XPIEZ(L, M - 1) >= SURF(NSURF, 1)) Then
                                Else
                                    INTSCT(BNDS(I, 1), BNDS(I, 2), BNDS(I, 3), BNDS(I, 4), XPIEZ(L, M - 1), YPIEZ(L, M - 1), XPIEZ(L, M), YPIEZ(L, M), XC, YB, IES)
                                    If (IES <> 1) Then
                                    Else
                                        If (XC <= SURF(1, 1)) Or (XC >= SURF(NSURF, 1)) Then
                                        Else
                                            For J = 2 To NSURF
                                                If (XC > SURF(J, 1)) Then
                                                Else
                                                    INTSC2(SURF(J - 1, 1), SURF(J - 1, 2), SURF(J, 1), SURF(J, 2), 0, 0, 0, 0, XC, YC, IES)
                                                    If (YB < YC) Then
                                                    Else
                                                        K = K + 1
                                                        X(K) = XC
                                                    End If
                                                    Exit For
                                                End If
                                            Next J
                                        End If
                                    End If
                                End If
                            Next M
                        Next L
                    End If
                Next I
            End If

            ' Crossings of piezometric lines with the slip surface. NBA carries the starting
            ' piezometric segment over from one surface segment to the next.
            If (IWAT = 1) Then
                For L = 1 To NPZ
                    NAA = 2
                    NBA = 2
                    NUM = NPIEZ(L)

                    For I = 2 To NSURF
                        JK = NBA
                        For J = JK To NUM
                            If (XPIEZ(L, J) <= SURF(I - 1, 1)) Then
                            Else
                                If (XPIEZ(L, J - 1) >= SURF(I, 1)) Then
                                    Exit For
                                End If
                                INTSCT(XPIEZ(L, J - 1), YPIEZ(L, J - 1), XPIEZ(L, J), YPIEZ(L, J), SURF(I - 1, 1), SURF(I - 1, 2), SURF(I, 1), SURF(I, 2), XC, YC, IES)
                                If (IES = 0) Then Continue For
                                K = K + 1
                                X(K) = XC
                            End If
                            NAA = J
                        Next J
                        NBA = NAA
                    Next I
                Next L
            End If
        End If
        ' Fewer than 30 sides are topped up with evenly spaced points. For example, a surface from
        ' 0 to 100 with K = 10 gives NUM = 20 and SPACE = 5, so points are placed at 5, 10, …,
        ' 100. The last padded point equals the surface's right end, which is already in X, so
        ' setting K = 29 drops it.
        If (K >= 30) Then GoTo 1000
        NUM = 30 - K
        SPACE = (SURF(NSURF, 1) - SURF(1, 1)) / NUM
        For I = 1 To NUM
            X(I + K) = SURF(1, 1) + I * SPACE
        Next I
        K = 29
1000:   For I = 1 To K
            For J = 2 To K
                If (X(J - 1) <= X(J)) Then
                Else
                    SPACE = X(J)
                    X(J) = X(J - 1)
                    X(J - 1) = SPACE
                End If
            Next J
        Next I
        ' Removes neighbours closer than TOL by shifting the tail left. After a removal J stays
        ' put, so the new neighbour is checked too.
        J = 2
2000:   If (System.Math.Abs(X(J - 1) - X(J)) < TOL) Then
            For III As Integer = J To K
                X(III - 1) = X(III)
            Next III
            K = K - 1
        Else
            J = J + 1
        End If

        If J <= K Then GoTo 2000
        pileslice = NSLPILE > 0
        ' NXSLICE is the number of slices left of the pile side, found by an exact match with
        ' XPILE. NSLICE is one less than the number of sides.
        If (pileslice) Then
            For I = 1 To K
                If (X(I) = XPILE) Then
                    NXSLICE = I - 1
                    GoTo 3100
                End If
            Next I
        End If
3100:   NSLICE = K - 1

    End Sub

    ''' <summary>
    ''' Returns in Y the height of the line through (X1,Y1)-(X2,Y2) at the given X. X3 to Y4 are not
    ''' read.
    ''' </summary>
    Private Sub INTSC2(ByVal X1 As Single, ByVal Y1 As Single, ByVal X2 As Single, ByVal Y2 As Single, ByVal X3 As Single, ByVal Y3 As Single, ByVal X4 As Single, ByVal Y4 As Single, ByRef X As Single, ByRef Y As Single, ByRef INTS As Integer)

        Dim At, BT As Single
        INTS = 0
        ' A vertical segment leaves Y unchanged and INTS = 0.
        If (System.Math.Abs(X1 - X2) < TOL) Then
        Else
            BT = (Y1 - Y2) / (X1 - X2)
            At = Y1 - BT * X1
            Y = At + X * BT
            ' INTS = 1 when X lies between X1 and X2, widened by TOL. For example, X1 = 0, Y1 = 0,
            ' X2 = 10, Y2 = 5 with X = 4 gives slope 0.5 and Y = 2 with INTS = 1.
            If ((X1 - X < TOL) And (X - X2 < TOL)) Then INTS = 1
        End If
    End Sub

    ''' <summary>
    ''' Inverse of INTSC2: from the given Y it returns in X the abscissa on the line through
    ''' (X1,Y1)-(X2,Y2). INTS = 1 when Y lies between Y1 and Y2 within TOL.
    ''' </summary>
    Private Sub INTSC3(ByVal X1 As Single, ByVal Y1 As Single, ByVal X2 As Single, ByVal Y2 As Single, ByVal X3 As Single, ByVal Y3 As Single, ByVal X4 As Single, ByVal Y4 As Single, ByRef X As Single, ByRef Y As Single, ByRef INTS As Integer)

        Dim At, BT As Single
        INTS = 0
        If (System.Math.Abs(X1 - X2) < TOL) Then
        Else
            BT = (Y1 - Y2) / (X1 - X2)
            At = Y1 - BT * X1
            ' A horizontal line scales the offset by a large factor instead of dividing by a zero
            ' slope.
            If (BT = 0) Then
                X = (Y - At) * 9999999
            Else
                X = (Y - At) / BT
            End If

            If ((Y1 - Y < TOL) And (Y - Y2 < TOL)) Then INTS = 1
        End If
    End Sub


    ''' <summary>
    ''' Converts the slice sides in X to midpoints. It records width DX, base height YBS and base
    ''' inclination ALPHA, then rebuilds SURF through the base midpoints.
    ''' </summary>
    Sub SLICE2()

        Dim X4, Y4, Y As Single
        Dim I, J, K0, KK As Integer
        Dim ALTWAT As Integer

        K0 = 2
        For I = 1 To NSLICE
            HIGHT(I) = 0
            HGHTEQ(I) = 0
            DX(I) = X(I + 1) - X(I)
            ' X(I) is overwritten in place. This is safe because later iterations read only X(I+1)
            ' onward, which still hold sides.
            X(I) = (X(I) + X(I + 1)) / 2
            For J = K0 To NSURF
                KK = J
                ' The search starts at the segment found for the previous slice, since midpoints
                ' increase left to right. If none matches, KK ends at NSURF.
                INTSC2(SURF(J - 1, 1), SURF(J - 1, 2), SURF(J, 1), SURF(J, 2), 0, 0, 0, 0, X(I), Y, ALTWAT)
                If (ALTWAT = 1) Then Exit For
            Next J
            YBS(I) = Y
            K0 = KK
            J = KK
            ' ALPHA is the arctangent of the slope of the base segment that holds the midpoint.
            ALPHA(I) = Math.Atan((SURF(J - 1, 2) - SURF(J, 2)) / (SURF(J - 1, 1) - SURF(J, 1)))
        Next I

        ' The right end is saved first because rewriting SURF rows 2..NSLICE+1 can overwrite the
        ' original last point.
        X4 = SURF(NSURF, 1)
        Y4 = SURF(NSURF, 2)

        ' SURF(1) is kept. Rows 2..NSLICE take the base midpoints of slices 2..NSLICE, and the
        ' saved right end closes the polyline.
        For I = 2 To NSLICE
            SURF(I, 1) = X(I)

            SURF(I, 2) = YBS(I)
        Next I
        NSURF = NSLICE + 1
        SURF(NSURF, 1) = X4
        SURF(NSURF, 2) = Y4

    End Sub

    Sub WEIGHT()

        Dim A As Single
        Dim X1, Y, YSB, STRESS As Single
        Dim I, I0, K, KIX, KG, KK As Integer
        Dim KOINT(20) As Integer
        Dim IP, II As Integer
        Dim J, NUM, NBA, NAA As Integer
        Dim IBS, ITPS, SLTPX As Integer
        Dim TERM, TXX, UOWTSL As Single
        Dim XPRIME(20), XINT(20) As Single
        Dim ALT(10) As Single
        Dim ALTWAT As Integer
        Dim TEMP(10) As Single
        'This subroutine determines the weight of each slice and the
        '     tangential effective stress and normal stress at the base
        '     of each slice, in the planar slip analysis, as well as
        '     subdividing each slice into its soil types to ensure the
        '     correct strength properties later
        I0 = 1
        ' I0, KG and KIX are resume points for the top-boundary, base and surcharge searches. They
        ' carry over from slice to slice.
        KG = 2
        KIX = 1
        MER = 0
        ' TEMP(II) keeps, per piezometric line, the segment where the previous slice's search
        ' ended. Each line starts at segment 2.
        ReDim TEMP(NPZ)
        If NPZ <> 0 Then
            For K = 1 To NPZ
                TEMP(K) = 2
            Next K
        End If

        NUM = NTOP + 1
        For I = 1 To NSLICE
            HIGHT(I) = 0
            HGHTEQ(I) = 0
            DX(I) = X(I + 1) - X(I)
            X(I) = (X(I) + X(I + 1)) / 2
            For K = 1 To NSOIL
                XPRIME(K) = 0
            Next K
            '   Find intersection of vertical ray through X(I) with upper surface (top of slice)
            For J = I0 To NTOP
                KK = J
                INTSC2(BNDS(J, 1), BNDS(J, 2), BNDS(J, 3), BNDS(J, 4), 0, 0, 0, 0, X(I), Y, ALTWAT)
                If ALTWAT = 1 Then Exit For
            Next J
            I0 = KK
            J = KK
            BETA(I) = Math.Atan((BNDS(J, 2) - BNDS(J, 4)) / (BNDS(J, 1) - BNDS(J, 3)))
            ' When RightYesNo is set, both BETA and ALPHA are negated.
            If RightYesNo Then BETA(I) = -BETA(I)
            '   Find intersection of vertical ray through X(I) with slice base
            For J = KG To NSURF
                KK = J
                INTSC2(SURF(J - 1, 1), SURF(J - 1, 2), SURF(J, 1), SURF(J, 2), 0, 0, 0, 0, X(I), YSB, ALTWAT)
                If ALTWAT = 1 Then Exit For
            Next J
            YBS(I) = YSB
            KG = KK
            J = KK
            ALPHA(I) = Math.Atan((SURF(J - 1, 2) - SURF(J, 2)) / (SURF(J - 1, 1) - SURF(J, 1)))
            If RightYesNo Then ALPHA(I) = -ALPHA(I)
            A = Math.Cos(ALPHA(I))

            ' A slice whose top is not above its base sets MER = 2 and is skipped unless ISLIDE =
            ' 1. Its weight and forces are then left unset.
            If Y > YSB Or ISLIDE = 1 Then
            Else
                MER = 2
                Continue For
            End If

            K = 1
            KOINT(1) = ITP(I0)
            If NTOP <> NBND Then
                ' Each lower boundary crossing the vertical above the base starts a new layer.
                ' XINT(1..K-1) hold the interface heights and KOINT(1..K) the soil types from top
                ' to base. The scan stops at the first crossing at or below the base.
                For J = NUM To NBND
                    '   Find intersection of vertical ray through X(I) with lower surface (bottom of slice)
                    INTSC2(BNDS(J, 1), BNDS(J, 2), BNDS(J, 3), BNDS(J, 4), 0, 0, 0, 0, X(I), XINT(K), ALTWAT)
                    If (ALTWAT <> 1) Then
                    Else
                        If XINT(K) <= YSB Then Exit For
                        K = K + 1
                        KOINT(K) = ITP(J)
                    End If

                Next J
            End If

            ' SLTP records the soil type at the slice base, which is the deepest layer.
            SLTP(I) = KOINT(K)
            SLTPX = SLTP(I)
            UALPHA(I) = 0
            UBETA(I) = 0
            '   If there is no water
            If IWAT = 0 And ISeep < 2 Then
            Else
                For II = 1 To NPZ
                    NBA = TEMP(II)
                    NAA = NPIEZ(II)
                    For J = NBA To NAA
                        KK = J
                        INTSC2(XPIEZ(II, J - 1), YPIEZ(II, J - 1), XPIEZ(II, J), YPIEZ(II, J), 0, 0, 0, 0, X(I), ALT(II), ALTWAT)
                        If ALTWAT = 1 Then Exit For
                    Next J
                    TEMP(II) = KK
                Next II

                For J = 1 To K
                    ' Each layer uses the water height of the piezometric line that NP assigns to
                    ' its soil type.
                    XPRIME(J) = ALT(CInt(NP(KOINT(J))))
                Next J
                ' ISeep = 3 reads the stress from the flow grid cell at the base and at the top.
                ' Dividing by the cosine turns the per-width value into a force over the inclined
                ' length DX/cos.
                If ISeep = 3 Then
                    ' With seepage forces
                    IBS = Cell_I(X(I))
                    ITPS = Cell_J(YSB)
                    STRESS = FlowCell(ITPS, IBS, 2) * WNG(0)
                    UALPHA(I) = UALPHA(I) + DX(I) * STRESS / A
                    ITPS = Cell_J(Y) - 1
                    STRESS = FlowCell(ITPS, IBS, 2) * WNG(0)
                    UBETA(I) = DX(I) * STRESS / Math.Cos(BETA(I))
                Else
                    ' Uplift on the base equals the water head above the base times UWAT times the
                    ' base length. For example, a head of 2, UWAT 9.81, DX 1 and ALPHA 0 give
                    ' 19.62.
                    If (XPRIME(K) > YSB) Then UALPHA(I) = ((XPRIME(K) - YSB) * UWAT * DX(I)) / A
                    '   find uplift on the top of the slice
                    If (XPRIME(1) < Y) Then
                    Else
                        ' Water standing above the top surface, measured with the top layer's
                        ' line, loads the top face.
                        UBETA(I) = DX(I) * (XPRIME(1) - Y) * UWAT / Math.Cos(BETA(I))
                    End If
                End If
            End If
            ' UOWTSL sums each layer's weight times its mid-height above the base. It changes only
            ' when MB = 1, so otherwise HGHTEQ comes out 0.
            If MB = 1 Then UOWTSL = 0
            ' A single-layer slice is weighed in one column. Otherwise the top layer, the middle
            ' layers and the base layer are weighed and summed into WTT(I).
            If K = 1 Then
                Call SOILWT(Y, YSB, ITP(I0), XPRIME(1), WTT(I), I)
                If MB = 1 Then UOWTSL = UOWTSL + (Y - YSB) / 2.0 * WTT(I)
            Else
                Call SOILWT(Y, XINT(1), ITP(I0), XPRIME(1), WTT(I), I)
                If MB = 1 Then UOWTSL = UOWTSL + ((Y + XINT(1)) / 2.0 - YSB) * WTT(I)
                If K <> 2 Then
                    IP = K - 1

                    For J = 2 To IP
                        Call SOILWT(XINT(J - 1), XINT(J), KOINT(J), XPRIME(J), TERM, I)
                        If MB = 1 Then UOWTSL = UOWTSL + ((XINT(J - 1) + XINT(J)) / 2.0 - YSB) * TERM
                        WTT(I) = WTT(I) + TERM
                    Next J
                End If
                Call SOILWT(XINT(K - 1), YSB, KOINT(K), XPRIME(K), TERM, I)
                If MB = 1 Then
                    UOWTSL = UOWTSL + (XINT(K - 1) - YSB) / 2.0 * TERM
                End If
                WTT(I) = WTT(I) + TERM
            End If
            ' The term is added only when RU or CU of the base soil is nonzero. It is RU times the
            ' slice weight plus CU times the width, spread over the base length.
            If XPRIME(K) < YSB And RU(SLTPX) = 0 And CU(SLTPX) = 0 Then
            Else
                If RU(SLTPX) = 0 And CU(SLTPX) = 0 Then
                Else
                    UALPHA(I) = UALPHA(I) + ((WTT(I) * RU(SLTPX) + DX(I) * CU(SLTPX))) / A
                End If
            End If
            '   With Seepage Force From Flow
            If ISeep = 2 Then
                ' ISeep = 2 adds the flow grid value at the base, over the base length and without
                ' the WNG(0) factor used for ISeep = 3.
                IBS = Cell_I(X(I))
                ITPS = Cell_J(YSB)
                TXX = FlowCell(ITPS, IBS, 2)
                UALPHA(I) = UALPHA(I) + DX(I) * TXX / A
            End If
            P(I) = 0
            DELT(I) = 0
            If ISURC = 0 Then
            Else
                ' Surcharges are scanned from KIX. The scan stops at the first strip that starts
                ' right of the midpoint. A strip covering the midpoint sets DELT and a load P of
                ' LOAD times the width.
                For J = KIX To NSURC
                    KK = J
                    If X(I) < SURC(J, 1) Then Exit For
                    If X(I) <= SURC(J, 2) Then
                        DELT(I) = DELTA(J)
                        P(I) = LOAD(J) * DX(I)
                        Exit For
                    End If
                Next J
                KIX = KK
            End If

            HIGHT(I) = Y - YSB
            ' HGHTEQ is the weight-averaged mid-height of the layers above the base. A single
            ' layer from 4 to 10 gives 3.
            HGHTEQ(I) = UOWTSL / WTT(I)

        Next I

        ' SURF is rebuilt through the base midpoints as in SLICE2.
        X1 = SURF(NSURF, 1)

        Y = SURF(NSURF, 2)
        For I = 2 To NSLICE
            SURF(I, 1) = X(I)

            SURF(I, 2) = YBS(I)
        Next I
        NSURF = NSLICE + 1
        SURF(NSURF, 1) = X1
        SURF(NSURF, 2) = Y

    End Sub

    ''' <summary>
    ''' Repeats WEIGHT's geometry pass, covering midpoints, widths, top height YTS, base height YBS,
    ''' BETA, ALPHA, layer search and base soil SLTP. It computes no water, weight or load, applies
    ''' no RightYesNo sign change, and then rebuilds SURF through the base midpoints.
    ''' </summary>
    Sub SLICE3()

        Dim A As Single
        Dim X1, Y1, Y As Single
        Dim I, K0, I0, KG, KPS, K, J, NUM, SLTPX As Integer
        Dim KOINT(20) As Integer
        Dim ALT(20) As Single

        Dim ALTWAT As Integer

        Dim XPRIME(20) As Single
        Dim TEMP(10) As Single
        I0 = 1
        K0 = 2
        KPS = 1
        MER = 0
        ReDim TEMP(NPZ)
        If NPZ <> 0 Then
            For K = 1 To NPZ
                TEMP(K) = 2
            Next K
        End If
        NUM = NTOP + 1

        For I = 1 To NSLICE
            HIGHT(I) = 0
            HGHTEQ(I) = 0
            DX(I) = X(I + 1) - X(I)
            X(I) = (X(I) + X(I + 1)) / 2
            For K = 1 To NSOIL
                XPRIME(K) = 0
            Next K
            '   Find intersection of ray through X(I) with upper surface (top)
            For J = I0 To NTOP
                KG = J
                INTSC2(BNDS(J, 1), BNDS(J, 2), BNDS(J, 3), BNDS(J, 4), 0, 0, 0, 0, X(I), Y1, ALTWAT)
                If ALTWAT = 1 Then Exit For
            Next J

            YTS(I) = Y1
            I0 = KG
            J = KG
            BETA(I) = Math.Atan((BNDS(J, 2) - BNDS(J, 4)) / (BNDS(J, 1) - BNDS(J, 3)))

            '   Find intersection of ray through X(I) with slice base
            For J = K0 To NSURF
                KG = J
                INTSC2(SURF(J - 1, 1), SURF(J - 1, 2), SURF(J, 1), SURF(J, 2), 0, 0, 0, 0, X(I), Y, ALTWAT)
                If ALTWAT = 1 Then Exit For
            Next J

            YBS(I) = Y

            K0 = KG
            J = KG
            ALPHA(I) = Math.Atan((SURF(J - 1, 2) - SURF(J, 2)) / (SURF(J - 1, 1) - SURF(J, 1)))

            A = Math.Cos(ALPHA(I))
            ' A slice whose top is not above its base sets MER = 2 and is skipped unless ISLIDE =
            ' 1.
            If Y1 > Y Or ISLIDE = 1 Then
            Else
                MER = 2
                Continue For
            End If
            K = 1
            KOINT(1) = ITP(I0)
            If NTOP <> NBND Then
                For J = NUM To NBND
                    '   Intersection with the lower surface (bottom)
                    INTSC2(BNDS(J, 1), BNDS(J, 2), BNDS(J, 3), BNDS(J, 4), 0, 0, 0, 0, X(I), ALT(K), ALTWAT)
                    If (ALTWAT <> 1) Then
                    Else
                        If ALT(K) <= Y Then Exit For
                        K = K + 1
                        KOINT(K) = ITP(J)
                    End If
                Next J
            End If
            SLTP(I) = KOINT(K)
            SLTPX = SLTP(I)
        Next I

        X1 = SURF(NSURF, 1)
        Y1 = SURF(NSURF, 2)


        For I = 2 To NSLICE
            SURF(I, 1) = X(I)
            SURF(I, 2) = YBS(I)
        Next I
        NSURF = NSLICE + 1
        SURF(NSURF, 1) = X1
        SURF(NSURF, 2) = Y1
    End Sub

    ''' <summary>
    ''' Returns in WT the weight of a soil column DX(I) wide between heights LB and UB. Above water
    ''' level YW it uses GAMMA(ST), below it GSAT(ST).
    ''' </summary>
    Sub SOILWT(ByVal UB As Single, ByVal LB As Single, ByVal ST As Integer, ByVal YW As Single, ByRef WT As Single, ByVal I As Integer)

        Dim HL, HU, H As Single

        ' Water strictly inside the column splits it. For example, DX = 2, UB = 10, LB = 4 and YW
        ' = 7 give 6·GAMMA + 6·GSAT.
        If YW < UB And YW > LB Then
            HL = DX(I) * (UB - YW)
            HU = DX(I) * (YW - LB)
            WT = HL * GAMMA(ST) + HU * GSAT(ST)
        Else
            H = DX(I) * (UB - LB)
            WT = H * GAMMA(ST)
            ' Otherwise water below UB means at or below LB, so the whole column uses GAMMA. Water
            ' at or above UB uses GSAT.
            If YW < UB Then Exit Sub
            WT = H * GSAT(ST)
        End If
    End Sub

End Module
