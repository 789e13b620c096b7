' Builds a 2D tunnel lining in the shared ElementInfo table: chains of type-10 segments tracing
' one half of the cross-section, plus short type-8 offsets at their nodes. In the branches written
' out here, material 1 offsets point outward from the lining, and when Addition(45) is 1, material
' 2 offsets run along it. Lining_Generator reads shape or segment data from the shared Addition
' array, picks a builder branch, and fills the half outline, partly through CurveMaker, LineMaker
' and LineMaker2. It then mirrors every row about the vertical line x = CX. With IG = 1 the result
' replaces the lining rows of LineInfo, and Arrange runs at the end either way.
Partial Module FEMModule

    ''' <summary>
    ''' Regenerates the lining from the current Addition settings. ElementInfo rows hold the type in
    ''' column 0, start x,y in 1–2 and end x,y in 3–4; column 5 holds IMaterial for type-10 rows and
    ''' 1 or 2 for type-8 rows. The steps must run in this order: read parameters, size ElementInfo,
    ''' build the half shape, count rows, mirror, then publish to LineInfo.
    ''' </summary>
    Public Sub Lining_Generator(ByVal IG As Integer)
        '[1 liningflag0, 2 liningflag1, 3 liningflag2, 4MinX, 5MaxX, 8HL, 9HR, 10R, 11LiningRatio, 12VaultRatio, 13Flag1, 14Flag2, 33Tunnel,34Offset=0,35CX,36CY, 37IMode,38,43 Lining paramters, 44 IMaterial, 80
        'Chr2 for 10R (Lining Option), Chr 3 Segments(0) from IF
        'Lining=1: no lining; Lining=2: A tunnel; Lining=3 B tunnel; Lining=4: D tunnel; Lining=5: half A tunnel; Lining=6: half B tunnel; Lining=7: half D tunnel
        'Lining=8: full face arch; Lining=9: arch with inverse bottom; Lining=10: nature shape tunnel (selected from segments);
        'elementtemp stores all elements information; elementin stores the elements used in the analysis
        Dim i, IRun, LN1, LN2, LN3, LNB, ICl, L6 As Integer
        Dim R1, T1, R2, H1, W1, AL, T, RP, D, D1, CL, DX As Double
        Dim X0, Y0, X1, Y1, X2, Y2, X3, Y3, X4, Y4, X21, Y21, X22, Y22 As Double
        Dim CA, CB, L1, L2, L3, L4, m1, m2, RC, C1, C2, RA, CX1, CY1 As Double
        ' Any runtime exception below, such as an index past the bounds of ElementInfo or the
        ' temporary line arrays, jumps to label 100, shows the dimension message and keeps
        ' whatever rows were already written.
        On Error GoTo 100
        Call Clear()
        Call ReLabel() 'Index the points to be used in the Liningpoints() matrix
        ' Addition(33) chooses the shape; values above 5 mean the outline comes from the segment
        ' list instead of radii and heights. IMaterial is Addition(44) plus one and is written to
        ' every type-10 row the branches here create.
        ITunnel = Addition(33)
        IMaterial = Addition(44) + 1

        If ITunnel > 5 Then 'Segments option
            ' Segment mode: Addition(146) is the segment count, and 147 to 149 hold IFix and the
            ' start point; the start x also becomes the mirror line CX.
            IFix = Addition(147)
            FirstX = Addition(148)
            FirstY = Addition(149)
            CX = FirstX
            CY = FirstY
            NSegment = Addition(146)
            For i = 0 To NSegment - 1 Step 1
                For j As Integer = 0 To 4 Step 1
                    ' Each segment takes five consecutive Addition slots from 150, so segment 2,
                    ' column 3 reads Addition(2*5+150+3) = Addition(163). Only columns 0 to 4 are
                    ' loaded here; columns 5 and 6 are read later as radius and length.
                    Segments(i, j) = Addition(i * 5 + 150 + j)
                Next j
            Next i
        Else 'Geometrical option
            ' Geometric mode, by how the branches use them: R1 is the top arc radius, T1 the
            ' bottom circle radius, R2 the corner circle radius, H1 the depth of the bottom below
            ' CY, W1 the bottom width and AL the chord width where the top arc ends.
            CX = Addition(35)
            CY = Addition(36)
            R1 = Addition(38)
            T1 = Addition(39)
            R2 = Addition(40)
            H1 = Addition(41)
            W1 = Addition(42)
            AL = Addition(43)
            ' Branches 5 and 6 take Asin(AL/(2*R1)), which has no real result once AL exceeds
            ' 2*R1, so the run stops here. Shape 1 skips the check.
            If AL > 2 * R1 And ITunnel <> 1 Then
                MsgBox("Please make T less than 2XR")
                Exit Sub
            End If
        End If

        ' Only the circular shape with Addition(11) = 1 goes through Element_Optimizer. Every
        ' other run splits the half outline into LN = 24 pieces, and LN also sizes ElementInfo
        ' just below.
        If Addition(11) = 1 And ITunnel = 1 Then
            Call Element_Optimizer()
        Else
            LN = 24
        End If

        ' Sizes ElementInfo to 6*LN+7 rows by 14 columns (151 rows when LN = 24). Every branch
        ' below writes into it from row 0.
        ReDim ElementInfo(6 * LN + 6, 13)
        Dim E As Integer
        E = 0 'Element loop
        IRun = E
        ' Clears rows 0 to 6*LN, columns 0 to 12, so the empty-row search after the Select finds
        ' type 0 right after the last written row.
        For i = 0 To 6 * LN
            For j As Integer = 0 To 12 Step 1
                ElementInfo(i, j) = 0
            Next j
        Next i

        '***************Tunnel A-G**************************
        LTunnel = ITunnel
        ' Maps the requested shape to a builder: 1 and 2 keep their own branches, and 5 stays 5.
        ' Shapes 3 and 4 use their own branches only when W1 equals AL and otherwise fall to
        ' branch 6. Any value above 5 uses the segment branch 7. LTunnel keeps this value for the
        ' LineInfo step at the end.
        If (ITunnel = 3 Or ITunnel = 4) And W1 <> AL Then LTunnel = 6
        If ITunnel > 5 Then LTunnel = 7
        Select Case LTunnel '*** A tunnel ***

            Case 1
                ' Circle: LN chords on radius R1, running clockwise from angle pi/2 to -pi/2,
                ' which is the right semicircle. With LN = 24, D is 7.5 degrees and ElementLength
                ' is the arc length D*R1.
                T = Math.PI / 2
                RP = R1 * 1.1
                D = Math.PI / LN
                ElementLength = D * R1
                For i = 0 To LN - 1
                    ElementInfo(E, 0) = 10
                    ElementInfo(E, 1) = CX + R1 * Math.Cos(T - i * D)
                    ElementInfo(E, 2) = CY + R1 * Math.Sin(T - i * D)
                    ElementInfo(E, 3) = CX + R1 * Math.Cos(T - (i + 1) * D)
                    ElementInfo(E, 4) = CY + R1 * Math.Sin(T - (i + 1) * D)
                    ElementInfo(E, 5) = IMaterial
                    E = E + 1
                Next i

                ' LN+1 offsets, one per node including both ends, running radially from R1 to
                ' 1.1*R1 (0.5 long when R1 = 5), material 1.
                For i = 0 To LN
                    ElementInfo(E, 0) = 8
                    ElementInfo(E, 1) = CX + R1 * Math.Cos(T - i * D)
                    ElementInfo(E, 2) = CY + R1 * Math.Sin(T - i * D)
                    ElementInfo(E, 3) = CX + RP * Math.Cos(T - i * D)
                    ElementInfo(E, 4) = CY + RP * Math.Sin(T - i * D)
                    ElementInfo(E, 5) = 1
                    E = E + 1
                Next

                ' With Addition(45) = 1, each node also gets a material-2 offset of length 0.1*R1
                ' along (sin t, -cos t), the clockwise tangent. At the top, where t = pi/2, it
                ' points in +x.
                If Addition(45) = 1 Then
                    For i = 0 To LN
                        ElementInfo(E, 0) = 8
                        ElementInfo(E, 1) = CX + R1 * Math.Cos(T - i * D)
                        ElementInfo(E, 2) = CY + R1 * Math.Sin(T - i * D)
                        ElementInfo(E, 3) = ElementInfo(E, 1) + 0.1 * R1 * Math.Sin(T - i * D)
                        ElementInfo(E, 4) = ElementInfo(E, 2) - 0.1 * R1 * Math.Cos(T - i * D)
                        ElementInfo(E, 5) = 2
                        E = E + 1
                    Next
                End If

            Case 2 '*** B tunnel *** 

                T = Math.PI / 2
                ' Arc, wall and half floor: the quarter arc, H1 and R1 make up CL, which is split
                ' into LN average lengths. D reduces to ElementLength/R1, and LN1 rounds to whole
                ' elements, so the arc ends at LN1*D rather than exactly pi/2. Example with R1 =
                ' 5, H1 = 3, LN = 24: CL = 15.85, ElementLength = 0.661, LN1 = 11.89 rounds to 12,
                ' and the arc stops at 1.585 rad.
                CL = (R1 * Math.PI / 2 + H1 + R1)
                ElementLength = CL / LN 'Average element length
                D = Math.PI / 2 * ElementLength / (R1 * Math.PI / 2)
                LN1 = (R1 * Math.PI / 2) / ElementLength

                For i = 0 To LN1 - 1
                    ElementInfo(E, 0) = 10
                    ElementInfo(E, 1) = CX + R1 * Math.Cos(T - i * D)
                    ElementInfo(E, 2) = CY + R1 * Math.Sin(T - i * D)
                    ElementInfo(E, 3) = CX + R1 * Math.Cos(T - (i + 1) * D)
                    ElementInfo(E, 4) = CY + R1 * Math.Sin(T - (i + 1) * D)
                    ElementInfo(E, 5) = IMaterial
                    E = E + 1
                Next i

                ' X1,Y1 and X2,Y2 both take the arc's last end point, the top of the wall. The
                ' offsets below start from X1,Y1, and the floor starts from X2 once Y2 moves to
                ' the wall foot.
                X1 = ElementInfo(E - 1, 3)
                Y1 = ElementInfo(E - 1, 4)
                ' The wall takes round(H1/ElementLength) full-length steps, so it is
                ' LN2*ElementLength tall: 5 steps giving 3.30 rather than 3 in the example above.
                LN2 = H1 / ElementLength
                X2 = ElementInfo(E - 1, 3)
                Y2 = ElementInfo(E - 1, 4)

                For i = 0 To LN2 - 1
                    ElementInfo(E, 0) = 10
                    ElementInfo(E, 1) = X2
                    ElementInfo(E, 2) = Y2 - i * ElementLength
                    ElementInfo(E, 3) = X2
                    ElementInfo(E, 4) = Y2 - (i + 1) * ElementLength
                    ElementInfo(E, 5) = IMaterial
                    E = E + 1
                Next i
                X3 = ElementInfo(E - 1, 3)
                Y3 = ElementInfo(E - 1, 4)
                ' The floor runs from the wall foot toward -x. DX = R1/LN3 makes it exactly R1
                ' long whatever the rounding, e.g. 8 steps of 0.625 for R1 = 5.
                LN3 = R1 / ElementLength
                Y2 = ElementInfo(E - 1, 4)
                DX = R1 / LN3

                For i = 0 To LN3 - 1
                    ElementInfo(E, 0) = 10
                    ElementInfo(E, 1) = X2 - i * DX
                    ElementInfo(E, 2) = Y2
                    ElementInfo(E, 3) = X2 - (i + 1) * DX
                    ElementInfo(E, 4) = Y2
                    ElementInfo(E, 5) = IMaterial
                    E = E + 1
                Next i
                ' D, LN1 and RP are recomputed to the same values to lay the radial offsets on arc
                ' nodes 0 to LN1.
                D = Math.PI / 2 * ElementLength / (R1 * Math.PI / 2)
                LN1 = (R1 * Math.PI / 2) / ElementLength
                RP = 1.1 * R1
                For i = 0 To LN1
                    ElementInfo(E, 0) = 8
                    ElementInfo(E, 1) = CX + R1 * Math.Cos(T - i * D)
                    ElementInfo(E, 2) = CY + R1 * Math.Sin(T - i * D)
                    ElementInfo(E, 3) = CX + RP * Math.Cos(T - i * D)
                    ElementInfo(E, 4) = CY + RP * Math.Sin(T - i * D)
                    ElementInfo(E, 5) = 1
                    E = E + 1
                Next
                LN2 = H1 / ElementLength
                ' Outward horizontal offsets at wall nodes 1 to LN2-2, skipping the top node,
                ' which the arc loop already covered.
                For i = 1 To LN2 - 2
                    ElementInfo(E, 0) = 8
                    ElementInfo(E, 1) = X1
                    ElementInfo(E, 2) = Y1 - i * ElementLength
                    ElementInfo(E, 3) = X1 + (RP - R1)
                    ElementInfo(E, 4) = Y1 - i * ElementLength
                    ElementInfo(E, 5) = 1
                    E = E + 1
                Next
                ' After the loop, i holds LN2-1 (or 1 if the body never ran), so this offset sits
                ' on the wall node one step above the foot. It points down and outward at 45
                ' degrees, 0.707 being about cos 45 degrees, and keeps the length RP-R1.
                ElementInfo(E, 0) = 8
                ElementInfo(E, 1) = X1
                ElementInfo(E, 2) = Y1 - i * ElementLength
                ElementInfo(E, 3) = X1 + (RP - R1) * 0.707
                ElementInfo(E, 4) = Y1 - i * ElementLength - (RP - R1) * 0.707
                ElementInfo(E, 5) = 1

                E = E + 1

                LN3 = R1 / ElementLength
                DX = R1 / LN3
                ' Downward offsets at the floor nodes strictly between its two ends.
                For i = 1 To LN3 - 1
                    ElementInfo(E, 0) = 8
                    ElementInfo(E, 1) = X2 - i * DX
                    ElementInfo(E, 2) = Y2
                    ElementInfo(E, 3) = X2 - i * DX
                    ElementInfo(E, 4) = Y2 - (RP - R1)
                    ElementInfo(E, 5) = 1
                    E = E + 1
                Next
                ' Second set, material 2, at the same nodes but along the outline: tangents on the
                ' arc, straight down on the wall, a 45-degree diagonal toward -x, and -x on the
                ' floor.
                If Addition(45) = 1 Then
                    D = Math.PI / 2 * ElementLength / (R1 * Math.PI / 2)
                    LN1 = (R1 * Math.PI / 2) / ElementLength
                    RP = 1.1 * R1
                    For i = 0 To LN1
                        ElementInfo(E, 0) = 8
                        ElementInfo(E, 1) = CX + R1 * Math.Cos(T - i * D)
                        ElementInfo(E, 2) = CY + R1 * Math.Sin(T - i * D)
                        ElementInfo(E, 3) = ElementInfo(E, 1) + 0.1 * R1 * Math.Sin(T - i * D)
                        ElementInfo(E, 4) = ElementInfo(E, 2) - 0.1 * R1 * Math.Cos(T - i * D)
                        ElementInfo(E, 5) = 2
                        E = E + 1
                    Next
                    LN2 = H1 / ElementLength
                    For i = 1 To LN2 - 2
                        ElementInfo(E, 0) = 8
                        ElementInfo(E, 1) = X1
                        ElementInfo(E, 2) = Y1 - i * ElementLength
                        ElementInfo(E, 3) = X1
                        ElementInfo(E, 4) = ElementInfo(E, 2) - (RP - R1)
                        ElementInfo(E, 5) = 2
                        E = E + 1
                    Next

                    ElementInfo(E, 0) = 8
                    ElementInfo(E, 1) = X1
                    ElementInfo(E, 2) = Y1 - i * ElementLength
                    ElementInfo(E, 3) = X1 - (RP - R1) * 0.707
                    ElementInfo(E, 4) = ElementInfo(E, 2) - (RP - R1) * 0.707
                    ElementInfo(E, 5) = 2
                    E = E + 1

                    LN3 = R1 / ElementLength
                    DX = R1 / LN3
                    For i = 1 To LN3 - 1
                        ElementInfo(E, 0) = 8
                        ElementInfo(E, 1) = X2 - i * DX
                        ElementInfo(E, 2) = Y2
                        ElementInfo(E, 3) = ElementInfo(E, 1) - (RP - R1)
                        ElementInfo(E, 4) = Y2
                        ElementInfo(E, 5) = 2
                        E = E + 1
                    Next
                End If


            Case 3 '*** C tunnel ***

                T = Math.PI / 2
                ' Reached for shape 3 when W1 equals AL: an arc and a straight wall with no floor.
                ' The arc gets round(arc/ElementLength) elements and the wall gets the rest of LN,
                ' with ElementLength reset to H1/LN1 so the wall ends exactly H1 below its top.
                ' Example with R1 = 5, H1 = 3: 17 arc elements, then 7 wall elements of 0.429.
                CL = R1 * Math.PI / 2 + H1
                ElementLength = CL / LN 'Average element length
                D = Math.PI / 2 * ElementLength / (R1 * Math.PI / 2)
                LN1 = R1 * Math.PI / 2 / ElementLength
                For i = 0 To LN1 - 1
                    ElementInfo(E, 0) = 10
                    ElementInfo(E, 1) = CX + R1 * Math.Cos(T - i * D)
                    ElementInfo(E, 2) = CY + R1 * Math.Sin(T - i * D)
                    ElementInfo(E, 3) = CX + R1 * Math.Cos(T - (i + 1) * D)
                    ElementInfo(E, 4) = CY + R1 * Math.Sin(T - (i + 1) * D)
                    ElementInfo(E, 5) = IMaterial
                    E = E + 1
                Next i
                ' LN1 is reused as the wall count: whatever is left of LN after the arc.
                LN1 = LN - LN1
                X1 = ElementInfo(E - 1, 3)
                Y1 = ElementInfo(E - 1, 4)
                ElementLength = H1 / LN1
                For i = 0 To LN1 - 1
                    ElementInfo(E, 0) = 10
                    ElementInfo(E, 1) = X1
                    ElementInfo(E, 2) = Y1 - i * ElementLength
                    ElementInfo(E, 3) = X1
                    ElementInfo(E, 4) = Y1 - (i + 1) * ElementLength
                    ElementInfo(E, 5) = IMaterial
                    E = E + 1
                Next i
                '-------------------------------------------------------
                T = Math.PI / 2
                ' ElementLength, D and LN1 were overwritten by the wall pass, so they are rebuilt
                ' for the arc offsets.
                CL = R1 * Math.PI / 2 + H1 'Curve length
                ElementLength = CL / LN 'Average element length
                D = Math.PI / 2 * ElementLength / (R1 * Math.PI / 2)
                LN1 = R1 * Math.PI / 2 / ElementLength

                RP = 1.1 * R1
                For i = 0 To LN1
                    ElementInfo(E, 0) = 8
                    ElementInfo(E, 1) = CX + R1 * Math.Cos(T - i * D)
                    ElementInfo(E, 2) = CY + R1 * Math.Sin(T - i * D)
                    ElementInfo(E, 3) = CX + RP * Math.Cos(T - i * D)
                    ElementInfo(E, 4) = CY + RP * Math.Sin(T - i * D)
                    ElementInfo(E, 5) = 1
                    E = E + 1
                Next
                ' Outward +x offsets at wall nodes 1 to LN1-2; the top node and the two lowest
                ' nodes get none.
                LN1 = LN - LN1
                ElementLength = H1 / LN1
                For i = 1 To LN1 - 2
                    ElementInfo(E, 0) = 8
                    ElementInfo(E, 1) = X1
                    ElementInfo(E, 2) = Y1 - i * ElementLength
                    ElementInfo(E, 3) = X1 + (RP - R1)
                    ElementInfo(E, 4) = Y1 - i * ElementLength
                    ElementInfo(E, 5) = 1
                    E = E + 1
                Next
                ' Material-2 set at the same nodes, pointing straight down along the wall. This
                ' branch leaves ElementLength at the wall step, and that value later sets the
                ' mirror tolerance.
                If Addition(45) = 1 Then
                    T = Math.PI / 2
                    CL = R1 * Math.PI / 2 + H1 'Curve length
                    ElementLength = CL / LN 'Average element length
                    D = Math.PI / 2 * ElementLength / (R1 * Math.PI / 2)
                    LN1 = R1 * Math.PI / 2 / ElementLength
                    For i = 0 To LN1
                        ElementInfo(E, 0) = 8
                        ElementInfo(E, 1) = CX + R1 * Math.Cos(T - i * D)
                        ElementInfo(E, 2) = CY + R1 * Math.Sin(T - i * D)
                        ElementInfo(E, 3) = ElementInfo(E, 1) + 0.1 * R1 * Math.Sin(T - i * D)
                        ElementInfo(E, 4) = ElementInfo(E, 2) - 0.1 * R1 * Math.Cos(T - i * D)
                        ElementInfo(E, 5) = 2
                        E = E + 1
                    Next
                    LN1 = LN - LN1
                    ElementLength = H1 / LN1
                    For i = 1 To LN1 - 2
                        ElementInfo(E, 0) = 8
                        ElementInfo(E, 1) = X1
                        ElementInfo(E, 2) = Y1 - i * ElementLength
                        ElementInfo(E, 3) = X1
                        ElementInfo(E, 4) = ElementInfo(E, 2) - (RP - R1)
                        ElementInfo(E, 5) = 2
                        E = E + 1
                    Next
                End If

            ' Same steps as the branch above, line for line; reached when ITunnel is 4 and W1
            ' equals AL.
            Case 4

                T = Math.PI / 2
                CL = R1 * Math.PI / 2 + H1
                ElementLength = CL / LN 'Average element length
                D = Math.PI / 2 * ElementLength / (R1 * Math.PI / 2)
                LN1 = R1 * Math.PI / 2 / ElementLength
                For i = 0 To LN1 - 1
                    ElementInfo(E, 0) = 10
                    ElementInfo(E, 1) = CX + R1 * Math.Cos(T - i * D)
                    ElementInfo(E, 2) = CY + R1 * Math.Sin(T - i * D)
                    ElementInfo(E, 3) = CX + R1 * Math.Cos(T - (i + 1) * D)
                    ElementInfo(E, 4) = CY + R1 * Math.Sin(T - (i + 1) * D)
                    ElementInfo(E, 5) = IMaterial
                    E = E + 1
                Next i
                LN1 = LN - LN1
                X1 = ElementInfo(E - 1, 3)
                Y1 = ElementInfo(E - 1, 4)
                ElementLength = H1 / LN1
                For i = 0 To LN1 - 1
                    ElementInfo(E, 0) = 10
                    ElementInfo(E, 1) = X1
                    ElementInfo(E, 2) = Y1 - i * ElementLength
                    ElementInfo(E, 3) = X1
                    ElementInfo(E, 4) = Y1 - (i + 1) * ElementLength
                    ElementInfo(E, 5) = IMaterial
                    E = E + 1
                Next i
                '-------------------------------------------------------
                T = Math.PI / 2
                CL = R1 * Math.PI / 2 + H1 'Curve length
                ElementLength = CL / LN 'Average element length
                D = Math.PI / 2 * ElementLength / (R1 * Math.PI / 2)
                LN1 = R1 * Math.PI / 2 / ElementLength

                RP = 1.1 * R1
                For i = 0 To LN1
                    ElementInfo(E, 0) = 8
                    ElementInfo(E, 1) = CX + R1 * Math.Cos(T - i * D)
                    ElementInfo(E, 2) = CY + R1 * Math.Sin(T - i * D)
                    ElementInfo(E, 3) = CX + RP * Math.Cos(T - i * D)
                    ElementInfo(E, 4) = CY + RP * Math.Sin(T - i * D)
                    ElementInfo(E, 5) = 1
                    E = E + 1
                Next
                LN1 = LN - LN1
                ElementLength = H1 / LN1
                For i = 1 To LN1 - 2
                    ElementInfo(E, 0) = 8
                    ElementInfo(E, 1) = X1
                    ElementInfo(E, 2) = Y1 - i * ElementLength
                    ElementInfo(E, 3) = X1 + (RP - R1)
                    ElementInfo(E, 4) = Y1 - i * ElementLength
                    ElementInfo(E, 5) = 1
                    E = E + 1
                Next
                If Addition(45) = 1 Then
                    T = Math.PI / 2
                    CL = R1 * Math.PI / 2 + H1 'Curve length
                    ElementLength = CL / LN 'Average element length
                    D = Math.PI / 2 * ElementLength / (R1 * Math.PI / 2)
                    LN1 = R1 * Math.PI / 2 / ElementLength
                    For i = 0 To LN1
                        ElementInfo(E, 0) = 8
                        ElementInfo(E, 1) = CX + R1 * Math.Cos(T - i * D)
                        ElementInfo(E, 2) = CY + R1 * Math.Sin(T - i * D)
                        ElementInfo(E, 3) = ElementInfo(E, 1) + 0.1 * R1 * Math.Sin(T - i * D)
                        ElementInfo(E, 4) = ElementInfo(E, 2) - 0.1 * R1 * Math.Cos(T - i * D)
                        ElementInfo(E, 5) = 2
                        E = E + 1
                    Next
                    LN1 = LN - LN1
                    ElementLength = H1 / LN1
                    For i = 1 To LN1 - 2
                        ElementInfo(E, 0) = 8
                        ElementInfo(E, 1) = X1
                        ElementInfo(E, 2) = Y1 - i * ElementLength
                        ElementInfo(E, 3) = X1
                        ElementInfo(E, 4) = ElementInfo(E, 2) - (RP - R1)
                        ElementInfo(E, 5) = 2
                        E = E + 1
                    Next
                End If

            Case 5 '*** D tunnel ***

                ' CA is the half-angle of a chord of width AL on the top circle, so the top arc
                ' ends at (CX+AL/2, CY+R1*cos CA) after arc length L2 = CA*R1. Example with R1 =
                ' 5, AL = 8: CA = 0.927 rad, L2 = 4.64, and the end point is (CX+4, CY+3).
                CA = Math.Asin(AL / (2 * R1))
                L2 = CA * R1
                X2 = CX
                ' X2,Y2 is the bottom circle's centre, T1 above the line CY-H1, so its lowest
                ' point lies on that line.
                Y2 = CY - H1 + T1

                ' X22,Y22 is where the bottom circle meets the side, W1/2 from the centre line.
                ' With T1 = 0 the bottom is a flat floor at CY-H1, and L3 is just W1/2.
                CB = Math.Asin((W1) / (2 * T1))
                L3 = CB * T1
                X21 = CX + AL / 2
                Y21 = CY + R1 * Math.Cos(CA)
                X22 = CX + W1 / 2
                If T1 = 0 Then
                    Y22 = CY - H1
                    L3 = W1 / 2
                Else
                    Y22 = Y2 - T1 * Math.Cos(CB)
                    L3 = CurveLength(X22, Y22, CX, CY - H1, T1)
                End If

                ' The side arc's centre is where two lines cross. One is the top radius through
                ' the joint X21,Y21 (slope m1), so the side arc meets the top arc without a kink.
                ' The other is the perpendicular bisector of the chord from X21,Y21 to X22,Y22
                ' (slope m2, through the chord midpoint X0,Y0). RC is the distance from that
                ' centre to the joint.
                X0 = (X21 + X22) * 0.5
                Y0 = (Y21 + Y22) * 0.5

                m1 = (CY - Y21) / (CX - X21)
                m2 = (X22 - X21) / (Y21 - Y22)

                ' Solves m1*(x-X21)+Y21 = m2*(x-X0)+Y0 for x. For the divisions to be finite, m1
                ' and m2 must differ and X21 must differ from CX.
                X0 = (m1 * X21 - m2 * X0 + Y0 - Y21) / (m1 - m2)
                Y0 = m1 * (X0 - X21) + Y21

                RC = Math.Sqrt((X0 - X21) ^ 2 + (Y0 - Y21) ^ 2) 'Lining curve radius

                L1 = CurveLength(X21, Y21, X22, Y22, RC)
                L4 = 0

                ' A positive R2 rounds the corner between the side arc and the bottom with a
                ' circle of radius R2 centred at C1,C2. X4,Y4 is where that circle meets the side
                ' arc and X3,Y3 where it meets the bottom, and L1 and L3 are recomputed to end at
                ' those points.
                If R2 > 0 Then

                    If T1 = 0 Then

                        ' Flat floor: the corner centre sits R2 above the floor, so it touches the
                        ' floor at (C1, Y22), and RC-R2 from the side arc centre, so it touches
                        ' the side arc from inside. C1 takes the root to the right of X0, and the
                        ' floor left for L3 runs from C1 to the centre line.
                        C2 = Y22 + R2          'Y-coordinate of center of inner circle
                        C1 = Math.Sqrt((RC - R2) ^ 2 - (C2 - Y0) ^ 2) + X0
                        Circle_Interception2(X0, Y0, C1, C2, RC, R2, X4, Y4)
                        X3 = C1
                        Y3 = Y22
                        L4 = CurveLength(X4, Y4, X3, Y3, R2)
                        L1 = CurveLength(X4, Y4, X21, Y21, RC)
                        L3 = C1 - CX
                    Else

                        ' Curved bottom: the corner centre is T1-R2 from the bottom circle's
                        ' centre and RC-R2 from the side arc centre, so it touches both circles
                        ' from inside.
                        Circle_Interception(X2, Y2, X0, Y0, T1 - R2, RC - R2, C1, C2)
                        Circle_Interception2(X0, Y0, C1, C2, RC, R2, X4, Y4)

                        Circle_Interception2(X2, Y2, C1, C2, T1, R2, X3, Y3)
                        L4 = CurveLength(X4, Y4, X3, Y3, R2)
                        L1 = CurveLength(X4, Y4, X21, Y21, RC)
                        L3 = CurveLength(X3, Y3, CX, CY - H1, T1)
                    End If

                End If

                ' CL is the half outline length plus NL5. The top arc then gets LN2 =
                ' round(L2/ElementLength) elements, and ElementLength is reset to L2/LN2, so LN2*D
                ' equals CA exactly and the arc ends on the joint. The later pieces are cut with
                ' that reset step.
                CL = L2 + L3 + L1 + L4 + NL5
                ElementLength = CL / LN 'Average element length
                T = Math.PI / 2
                LN2 = L2 / ElementLength '90 rotation, LN2 segments
                ElementLength = L2 / LN2

                D = ElementLength / R1 'Arc length = R*D
                RP = 1.1 * R1
                ' E starts at 0 here, so temporary row i matches element row i. Templineinfo gets
                ' the radial material-1 offsets and TempLineinfo2 the tangential material-2 ones,
                ' both at each element's start node.
                For i = 0 To LN2 - 1
                    ElementInfo(E, 0) = 10
                    ElementInfo(E, 1) = CX + R1 * Math.Cos(T - i * D)
                    ElementInfo(E, 2) = CY + R1 * Math.Sin(T - i * D)
                    ElementInfo(E, 3) = CX + R1 * Math.Cos(T - (i + 1) * D)
                    ElementInfo(E, 4) = CY + R1 * Math.Sin(T - (i + 1) * D)
                    ElementInfo(E, 5) = IMaterial
                    Templineinfo(i, 0) = 8
                    Templineinfo(i, 1) = CX + R1 * Math.Cos(T - (i) * D)
                    Templineinfo(i, 2) = CY + R1 * Math.Sin(T - (i) * D)
                    Templineinfo(i, 3) = CX + RP * Math.Cos(T - (i) * D)
                    Templineinfo(i, 4) = CY + RP * Math.Sin(T - (i) * D)
                    Templineinfo(i, 5) = 1
                    TempLineinfo2(i, 0) = 8
                    TempLineinfo2(i, 1) = CX + R1 * Math.Cos(T - (i) * D)
                    TempLineinfo2(i, 2) = CY + R1 * Math.Sin(T - (i) * D)
                    TempLineinfo2(i, 3) = ElementInfo(E, 1) + 0.1 * R1 * Math.Sin(T - i * D)
                    TempLineinfo2(i, 4) = ElementInfo(E, 2) - 0.1 * R1 * Math.Cos(T - i * D)
                    TempLineinfo2(i, 5) = 2
                    E = E + 1
                Next i
                ' The side arc, then the corner circle if any, then the flat floor or bottom arc
                ' are appended by the helpers, each given ElementLength and an offset length of
                ' 0.1*R1. The code after them reads E-1 as the last element written.
                CurveMaker(RC, ElementLength, L1, X0, Y0, 0.1 * R1, E, 0)

                If R2 > 0 Then CurveMaker(R2, ElementLength, L4, C1, C2, 0.1 * R1, E, 0)
                If T1 = 0 Then
                    LineMaker(ElementLength, L3, 0.1 * R1, E)
                Else
                    CurveMaker(T1, ElementLength, L3, X2, Y2, 0.1 * R1, E, 0)
                End If

                ' Snaps the last element's end onto the centre line, then adds a closing offset
                ' pair there at temporary row E: straight down (material 1) and toward -x
                ' (material 2).
                ElementInfo(E - 1, 3) = CX
                Templineinfo(E, 0) = 8
                Templineinfo(E, 1) = ElementInfo(E - 1, 3)
                Templineinfo(E, 2) = ElementInfo(E - 1, 4)
                Templineinfo(E, 3) = ElementInfo(E - 1, 3)
                Templineinfo(E, 4) = ElementInfo(E - 1, 4) - 0.1 * R1
                Templineinfo(E, 5) = 1

                TempLineinfo2(E, 0) = 8
                TempLineinfo2(E, 1) = ElementInfo(E - 1, 3)
                TempLineinfo2(E, 2) = ElementInfo(E - 1, 4)
                TempLineinfo2(E, 3) = ElementInfo(E - 1, 3) - 0.1 * R1
                TempLineinfo2(E, 4) = ElementInfo(E - 1, 4)
                TempLineinfo2(E, 5) = 2

                ' Copies the offsets after the lining: rows 0..LNB of Templineinfo go to rows
                ' LNB..2*LNB, and with Addition(45) = 1, TempLineinfo2 goes to 2*LNB+1..3*LNB+1.
                ' Example with LNB = 30: lining rows 0–29, radial offsets 30–60, tangential
                ' offsets 61–91. Temporary rows are zeroed as they are copied.
                LNB = E
                For i = 0 To LNB
                    For j As Integer = 0 To 5 Step 1
                        ElementInfo(i + LNB, j) = Templineinfo(i, j)
                        Templineinfo(i, j) = 0
                        If Addition(45) = 1 Then
                            ElementInfo(i + 2 * LNB + 1, j) = TempLineinfo2(i, j)
                            TempLineinfo2(i, j) = 0
                        End If
                    Next j
                Next i

            Case 6  '*** half A tunnel ***
                ' Same top arc and side arc construction as branch 5, except that the side arc
                ' runs straight to the corner (CX+W1/2, CY-H1), with no bottom circle, corner
                ' circle or closing offset. Reached for shapes 3 and 4 when W1 differs from AL.
                CA = Math.Asin(AL / (2 * R1))
                L2 = CA * R1
                X21 = CX + AL / 2
                Y21 = CY + R1 * Math.Cos(CA)
                X22 = CX + W1 / 2
                Y22 = CY - H1
                X0 = (X21 + X22) * 0.5
                Y0 = (Y21 + Y22) * 0.5

                m1 = (CY - Y21) / (CX - X21)
                m2 = (X22 - X21) / (Y21 - Y22)

                X0 = (m1 * X21 - m2 * X0 + Y0 - Y21) / (m1 - m2)
                Y0 = m1 * (X0 - X21) + Y21

                RC = Math.Sqrt((X0 - X21) ^ 2 + (Y0 - Y21) ^ 2) 'Lining curve radius
                L1 = CurveLength(X21, Y21, X22, Y22, RC)
                CL = L2 + L1 'Curve length
                ElementLength = CL / LN 'Average element length
                T = Math.PI / 2
                LN2 = L2 / ElementLength
                ElementLength = L2 / LN2

                D = ElementLength / R1 'Arc length = R*D
                RP = 1.1 * R1
                For i = 0 To LN2 - 1
                    ElementInfo(E, 0) = 10
                    ElementInfo(E, 1) = CX + R1 * Math.Cos(T - i * D)
                    ElementInfo(E, 2) = CY + R1 * Math.Sin(T - i * D)
                    ElementInfo(E, 3) = CX + R1 * Math.Cos(T - (i + 1) * D)
                    ElementInfo(E, 4) = CY + R1 * Math.Sin(T - (i + 1) * D)
                    ElementInfo(E, 5) = IMaterial
                    Templineinfo(i, 0) = 8
                    Templineinfo(i, 1) = CX + R1 * Math.Cos(T - (i) * D)
                    Templineinfo(i, 2) = CY + R1 * Math.Sin(T - (i) * D)
                    Templineinfo(i, 3) = CX + RP * Math.Cos(T - (i) * D)
                    Templineinfo(i, 4) = CY + RP * Math.Sin(T - (i) * D)
                    Templineinfo(i, 5) = 1
                    TempLineinfo2(i, 0) = 8
                    TempLineinfo2(i, 1) = CX + R1 * Math.Cos(T - (i) * D)
                    TempLineinfo2(i, 2) = CY + R1 * Math.Sin(T - (i) * D)
                    TempLineinfo2(i, 3) = ElementInfo(E, 1) + 0.1 * R1 * Math.Sin(T - i * D)
                    TempLineinfo2(i, 4) = ElementInfo(E, 2) - 0.1 * R1 * Math.Cos(T - i * D)
                    TempLineinfo2(i, 5) = 2

                    E = E + 1
                Next i

                CurveMaker(RC, ElementLength, L1, X0, Y0, 0.1 * R1, E, 0)
                ' Without a closing offset, only rows 0..LNB-1 are copied, so tangential offsets
                ' start at 2*LNB rather than 2*LNB+1.
                LNB = E
                For i = 0 To LNB - 1
                    For j As Integer = 0 To 5 Step 1
                        ElementInfo(i + LNB, j) = Templineinfo(i, j)
                        Templineinfo(i, j) = 0
                        If Addition(45) = 1 Then
                            ElementInfo(i + LNB * 2, j) = TempLineinfo2(i, j)
                            TempLineinfo2(i, j) = 0
                        End If
                    Next j
                Next i

            Case 7
                ' *** half B tunnel ***
                If Math.Abs(FirstX - Segments(NSegment - 1, 1)) < 0.01 Then
                    ICl = 1
                Else
                    ICl = 0
                End If
                ' CL is the outline length that Total_Length fills; segment mode has no R1 of its
                ' own, so one is derived from it below.
                Call Total_Length(CL)     'Get CL 
                ElementLength = CL / LN 'Average element length 
                Dim TL As Double
                ' CL/3.14 when ICl = 1, otherwise 1.25*CL/3.14. For CL = 15.7 that gives 5 or
                ' 6.25, and offsets of 0.5 or 0.625. The value is also stored back into
                ' Addition(38).
                If ICl = 0 Then
                    'Default Confined Boundary condition
                    R1 = CL * 1.25 / 3.14
                Else
                    R1 = CL / 3.14
                End If
                Addition(38) = R1
                ' Column 0 picks the builder: 1 for a straight piece through LineMaker2, and 2 for
                ' an arc with its radius in column 5 and centre in columns 3 and 4. Column 6 is
                ' the length for both, and any other code adds nothing.
                For i = 0 To NSegment - 1
                    Select Case CInt(Segments(i, 0))
                        Case 1
                            TL = Segments(i, 6)
                            Call LineMaker2(ElementLength, TL, 0.1 * R1, E, i)
                        Case 2

                            RA = Segments(i, 5)
                            TL = Segments(i, 6)
                            CX1 = Segments(i, 3)
                            CY1 = Segments(i, 4)
                            Call CurveMaker(RA, ElementLength, TL, CX1, CY1, 0.1 * R1, E, i)
                    End Select
                Next i
                LNB = E 'LNB is the last element before adding the ILB plate

                ' Closing case: same closing offset pair and copy layout as branch 5, with
                ' tangential rows from 2*LNB+1. Writing 6 into Addition(33) keeps it above 5, so
                ' the next run still reads segments.
                If ICl = 1 Then 'Confined boundary plate
                    Templineinfo(E, 0) = 8
                    Templineinfo(E, 1) = ElementInfo(E - 1, 3)
                    Templineinfo(E, 2) = ElementInfo(E - 1, 4)
                    Templineinfo(E, 3) = ElementInfo(E - 1, 3)
                    Templineinfo(E, 4) = ElementInfo(E - 1, 4) - 0.1 * R1
                    Templineinfo(E, 5) = 1

                    TempLineinfo2(E, 0) = 8
                    TempLineinfo2(E, 1) = ElementInfo(E - 1, 3)
                    TempLineinfo2(E, 2) = ElementInfo(E - 1, 4)
                    TempLineinfo2(E, 3) = ElementInfo(E - 1, 3) - 0.1 * R1
                    TempLineinfo2(E, 4) = ElementInfo(E - 1, 4)
                    TempLineinfo2(E, 5) = 2
                    Addition(33) = 6 'Will put the half B back if GWT is lower than tunnel
                    ITunnel = 6

                    For i = 0 To LNB 'LNB = E
                        For j As Integer = 0 To 5
                            ElementInfo(i + LNB, j) = Templineinfo(i, j)
                            Templineinfo(i, j) = 0
                            If Addition(45) = 1 Then
                                ElementInfo(i + 2 * LNB + 1, j) = TempLineinfo2(i, j)
                                TempLineinfo2(i, j) = 0
                            End If
                        Next j
                    Next i
                Else
                    ' Open case: IFix values 0, 1 and 2 write shape codes 8, 7 and 9 into
                    ' Addition(33) and ITunnel, and any other IFix leaves both unchanged. All of
                    ' these stay above 5, so the segment input is read again next time.
                    Select Case IFix
                        Case 0 'Convert to FA tunnel and Artificial ITunnel=8, Addition(33) = 8
                            Addition(33) = 8
                            ITunnel = 8
                        Case 1 'Convert to FB tunnel and Artificial ITunnel=7, Addition(33) = 7
                            Addition(33) = 7
                            ITunnel = 7
                        Case 2 'Convert to FD tunnel and Artificial ITunnel=9, Addition(33) = 9
                            Addition(33) = 9
                            ITunnel = 9
                    End Select
                    ' No closing offset here, so the copy layout matches branch 6: offsets from
                    ' LNB and tangential ones from 2*LNB.
                    For i = 0 To LNB - 1
                        For j As Integer = 0 To 5
                            ElementInfo(i + LNB, j) = Templineinfo(i, j)
                            Templineinfo(i, j) = 0
                            If Addition(45) = 1 Then
                                ElementInfo(i + 2 * LNB, j) = TempLineinfo2(i, j)
                                TempLineinfo2(i, j) = 0
                            End If
                        Next j
                    Next i
                End If
        End Select

        '**********************************************

        For E = 0 To 100
            ' Stops at the first row whose type is 0, leaving E at that index as the row count.
            ' Only rows 0 to 100 are searched; if none is empty, E ends at 101.
            If ElementInfo(E, 0) = 0 Then Exit For
        Next E
        ' SCElement gets the last row index. MinX then mirrors MaxX about CX, so the left extent
        ' matches the right.
        Call SCElement(E - 1)
        MinX = 2 * CX - MaxX

        ' Mirror pass: each of the L6 rows is copied with x replaced by 2*CX - x (x = 3 becomes -3
        ' when CX = 0). Type-8 rows whose start lies within half an element length of the centre
        ' line are skipped, since their copies would sit on the originals. D1 uses whatever
        ' ElementLength the branch left last, e.g. the wall step in branches 3 and 4.
        L6 = E 'L6=Elements before reflection
        D1 = ElementLength * 0.5
        For i = L6 To 2 * L6 - 1
            If ElementInfo(i - L6, 0) = 8 And Math.Abs(ElementInfo(i - L6, 1) - CX) < D1 Then

            Else

                ElementInfo(E, 0) = ElementInfo(i - L6, 0)
                ElementInfo(E, 1) = 2 * CX - ElementInfo(i - L6, 1)
                ElementInfo(E, 2) = ElementInfo(i - L6, 2)
                ElementInfo(E, 3) = 2 * CX - ElementInfo(i - L6, 3)
                ElementInfo(E, 4) = ElementInfo(i - L6, 4)
                ElementInfo(E, 5) = ElementInfo(i - L6, 5)
                ElementInfo(E, 9) = ElementInfo(i - L6, 9)
                ' Column 10 changes sign in the mirror copy, while columns 9, 11 and 12 are copied
                ' unchanged and columns 6 to 8 are not carried over.
                ElementInfo(E, 10) = -ElementInfo(i - L6, 10)
                ElementInfo(E, 11) = ElementInfo(i - L6, 11)
                ElementInfo(E, 12) = ElementInfo(i - L6, 12)


                E = E + 1
            End If
        Next i

        ' Only the optimised circle gets Coordinates_Adjust, applied over all E rows.
        If ITunnel = 1 And Addition(11) = 1 Then Call Coordinates_Adjust(E)

        ' IG = 1 publishes the lining: every LineInfo row 0 to 300 of type 10, 8 or 5 is cleared
        ' and Arrange runs. Then the E rows are copied, columns 0 to 5 only, starting at row
        ' Control(11).
        If IG = 1 Then
            For i = 0 To 300
                If LineInfo(i, 0) = 10 Or LineInfo(i, 0) = 8 Or LineInfo(i, 0) = 5 Then LineInfo(i, 0) = 0
            Next i
            Call Arrange()

            For i = Control(11) To Control(11) + E - 1
                For j As Integer = 0 To 5
                    LineInfo(i, j) = ElementInfo(i - Control(11), j)
                Next j
            Next i
            ' After the copy, i equals Control(11)+E, so this type-5 line lands one row further
            ' on. It joins the point X_11,Y_11 to its mirror image across x = CX.
            If LTunnel = 6 Then
                LineInfo(i + 1, 0) = 5
                LineInfo(i + 1, 1) = 2 * CX - X_11
                LineInfo(i + 1, 2) = Y_11
                LineInfo(i + 1, 3) = X_11
                LineInfo(i + 1, 4) = Y_11
            End If
        End If
        ' Arrange runs again whether or not LineInfo was touched.
        Call Arrange()
        Exit Sub
100:
        ' Reached from any runtime error after the On Error line. The routine then ends without
        ' the steps that followed the failing line.
        MsgBox("Sorry, cannot form this shape. Please check the dimensions.")
    End Sub

End Module
