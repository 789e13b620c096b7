' Builds the per-element stiffness data and the load vector for a plane frame model, writes the
' model to a text file, and supplies small matrix helpers. Data_Prep3 must run before Data_Prep4.
' It copies the ElementInfo table into the 1-based element arrays JE, ELSC, EA and EI, and sizes P
' and P0 from N. Data_Prep4 then fills P, either from release loads or from element loads handed
' to FEMact or summed directly, copies P into P0, and calls FEMOutput. The two preparation
' routines and q12 pass values through module-level state: q1, q2, LStart, LEnd, CO, SI, BL,
' DistLoads, F0, F and JC.
Option Strict Off
Option Explicit On

Imports System.IO


Partial Module FEMModule





    ''' <summary>
    ''' Writes the sections ElementInfo, COORDINATES, FREEDOM, "EA + EI + JE" and P, then a closing
    ''' "Load" header. ElementInfo rows are 0-based, while node arrays (X, Y, JN), element arrays
    ''' (EA, EI, JE) and P are 1-based. NP and NN set how many node and load rows are written.
    ''' </summary>
    Public Sub FEMOutput(ByVal NE As Integer, ByVal NP As Integer, ByVal NN As Integer)

        ' Any runtime error jumps to Err, where Resume Next continues with the statement after the
        ' failing one, so a bad value skips one write instead of stopping the file.
        On Error GoTo Err

        Dim ISTR8 As String
        ISTR8 = VSPath & "FEMDataA.OUT"
        ' The file is rebuilt from scratch on every call; File.Delete does not throw when the file
        ' is absent.
        File.Delete(ISTR8)

        Dim SW As New StreamWriter(ISTR8, False)

        Dim I, J As Integer

        SW.WriteLine("ElementInfo")
        For I = 0 To NE - 1

            ' In every section, slot 0 of CString holds the 1-based row label and the following
            ' slots hold the values; One_Line_String is given the index of the last slot filled.
            CString(0) = Str(I + 1) & "  "

            ' Columns 0 to 12 of each ElementInfo row go into slots 1 to 13, so 13 is passed to
            ' One_Line_String.
            For J = 0 To 12
                CString(J + 1) = Str(ElementInfo(I, J))
            Next J
            SW.WriteLine(One_Line_String(13))

        Next I

        SW.WriteLine("COORDINATES")
        For I = 1 To NP
            CString(0) = Str(I) & "  "
            CString(1) = Str(X(I))
            CString(2) = Str(Y(I))
            SW.WriteLine(One_Line_String(2))
        Next I

        SW.WriteLine("FREEDOM")
        For I = 1 To NP
            CString(0) = Str(I) & "  "
            ' Three JN entries are written per node.
            CString(1) = Str(JN(1, I))
            CString(2) = Str(JN(2, I))
            CString(3) = Str(JN(3, I))
            SW.WriteLine(One_Line_String(3))
        Next I

        SW.WriteLine("EA + EI + JE")
        For I = 1 To NE
            CString(0) = Str(I) & "  "
            CString(1) = Str(EA(I))
            CString(2) = Str(EI(I))
            ' JE(1, I) and JE(2, I) are the element's end nodes, as copied from ElementInfo
            ' columns 7 and 8 by Data_Prep3.
            CString(3) = Str(JE(1, I))
            CString(4) = Str(JE(2, I))
            SW.WriteLine(One_Line_String(4))
        Next I

        SW.WriteLine("P")
        For I = 1 To NN
            CString(0) = Str(I) & "  "
            CString(1) = Str(P(I))
            SW.WriteLine(One_Line_String(1))
        Next I

        SW.WriteLine("Load")
        SW.Close()
Err:
        Resume Next
    End Sub

    ''' <summary>
    ''' Turns each ElementInfo row into axial (EA) and bending (EI) stiffness, end nodes (JE) and
    ''' direction terms (ELSC), all indexed 1 to NE. The choice depends on the element type in
    ''' column 0 and the subtype or property number in column 5. It finishes by sizing P and P0 to
    ''' N.
    ''' </summary>
    Public Sub Data_Prep3()

        Dim I As Integer
        Dim K As Integer
        ' Tol is the coordinate tolerance used when matching an element's ends against LineInfo
        ' rows.
        Tol = 0.01

        ReDim ELSC(2, NE)

        FindSoil(CX, 1)
        ' The spring stiffness below is divided by SpringLength. For example, Addition(38) = 2
        ' gives SpringLength = 0.2.
        SpringLength = 0.1 * Addition(38)

        LWidth = Addition(30)

        Dim H2 As Double
        Dim H1 As Double

        ' H1 and H2 keep these input values unless Addition(1) is zero, in which case they are
        ' recomputed from soil properties.
        H1 = Addition(3)
        H2 = Addition(2)
        Dim J As Integer
        For I = 0 To Control(11) - 1
            If LineInfo(I, 0) = 10 Then Exit For
        Next I
        J = 0

        ' Type-10 elements take their column-5 value from consecutive LineInfo rows, starting at
        ' the first type-10 line and in element order. This assumes those lines are contiguous and
        ' at least as many as the type-10 elements.
        For K = 0 To NE - 1

            If ElementInfo(K, 0) = 10 Then
                ElementInfo(K, 5) = LineInfo(I + J, 5)
                J = J + 1
            End If

        Next K

        Dim JEStart As Integer
        Dim JEEnd As Integer
        For I = 1 To NE
            JEStart = ElementInfo(I - 1, 7)
            JEEnd = ElementInfo(I - 1, 8)
            JE(1, I) = JEStart
            JE(2, I) = JEEnd
            ' ELSC(1) and ELSC(2) come from ElementInfo columns 9 and 10. Data_Prep4 uses them as
            ' SI and CO respectively.
            ELSC(1, I) = ElementInfo(I - 1, 9)
            ELSC(2, I) = ElementInfo(I - 1, 10)
            ' JEEnd and JEStart are reused here: JEEnd now holds the element type, and JEStart
            ' holds the column-5 subtype or property number.
            JEEnd = ElementInfo(I - 1, 0)
            JEStart = ElementInfo(I - 1, 5)
            Select Case JEEnd
                Case 10
                    ' For type 10, column 5 is a 1-based ShoringProp row. Bending stiffness is
                    ' property column 0 scaled by ElementInfo column 13, and axial stiffness is
                    ' property column 1.
                    EI(I) = ShoringProp(JEStart - 1, 0) * ElementInfo(I - 1, 13)
                    EA(I) = ShoringProp(JEStart - 1, 1)
                Case 8
                    ' Scans BackSoil rows in order while the element's first Y lies at or below
                    ' row K's level, keeping the layer number from the last such row. If row 0
                    ' already fails, J keeps whatever value it held before.
                    For K = 0 To NBackline - 1
                        If ElementInfo(I - 1, 2) <= Val(BackSoil(K, 1)) Then
                            J = Val(BackSoil(K, 2))
                        Else
                            Exit For
                        End If

                    Next K
                    Select Case JEStart
                        Case 1
                            ' Spring subtype 1. With ElementLength = 1, LWidth = 1, SoilProp col
                            ' 13 = 10000, col 14 = 0.25 and Addition(38) = 2, H1 = 10000 / 1.25 /
                            ' 2 = 4000, and EA = 4000 / 0.2 = 20000.
                            If Addition(1) = 0.0# Then H1 = ElementLength * LWidth * SoilProp(J - 1, 13) / (1 + SoilProp(J - 1, 14)) / Addition(38)
                            EA(I) = H1 / SpringLength
                            EI(I) = 0
                        Case 2
                            If Addition(1) = 0.0# Then
                                H1 = ElementLength * LWidth * SoilProp(J - 1, 13) / (1 + SoilProp(J - 1, 14)) / Addition(38)
                                ' Subtype 2 derives H2 from H1. With the numbers above, H2 = 0.5 *
                                ' 4000 / 1.25 = 1600, giving EA = 8000.
                                H2 = 0.5 * H1 / (1 + SoilProp(J - 1, 14))
                            End If
                            EA(I) = H2 / SpringLength
                            EI(I) = 0
                        Case 3
                            ' Each subtype-3 element lowers N by one before P and P0 are sized at
                            ' the end.
                            N = N - 1

                            ' Searches LineInfo type-8 rows for a line whose two endpoints match
                            ' the element's within Tol. The first match supplies EA from LineInfo
                            ' column 5, with zero bending stiffness.
                            For J = 0 To Control(11) - 1

                                If LineInfo(J, 0) = 8 Then

                                    If Math.Abs(LineInfo(J, 1) - ElementInfo(I - 1, 1)) < Tol Then
                                        If Math.Abs(LineInfo(J, 2) - ElementInfo(I - 1, 2)) < Tol Then
                                            If Math.Abs(LineInfo(J, 3) - ElementInfo(I - 1, 3)) < Tol Then
                                                If Math.Abs(LineInfo(J, 4) - ElementInfo(I - 1, 4)) < Tol Then
                                                    EA(I) = LineInfo(J, 5)
                                                    EI(I) = 0.0
                                                    Exit For
                                                End If
                                            End If
                                        End If

                                    End If

                                    ' Same test with the line's endpoints swapped, so a line drawn
                                    ' in the opposite direction also matches.
                                    If Math.Abs(LineInfo(J, 3) - ElementInfo(I - 1, 1)) < Tol Then
                                        If Math.Abs(LineInfo(J, 4) - ElementInfo(I - 1, 2)) < Tol Then
                                            If Math.Abs(LineInfo(J, 1) - ElementInfo(I - 1, 3)) < Tol Then
                                                If Math.Abs(LineInfo(J, 2) - ElementInfo(I - 1, 4)) < Tol Then
                                                    EA(I) = LineInfo(J, 5)
                                                    EI(I) = 0.0
                                                    Exit For
                                                End If
                                            End If
                                        End If

                                    End If

                                End If

                            Next J

                    End Select

            End Select

        Next I

        ' P and P0 are sized here from the final N, and Data_Prep4 indexes them 0 to N.
        ReDim P(N)
        ReDim P0(N)

    End Sub

    ''' <summary>
    ''' Assembles the load vector P for the current stage iCom. StageBracingTable(iCom, row, 0)
    ''' supplies a multiplier for each load group: row 0 for type-10 property loads, row 1 for the
    ''' uniform load from Addition(4), row 2 for angular sectors, and rows 3 onward for horizontal
    ''' and then vertical pressure sets. Templineinfo collects the directly added end forces per
    ''' element.
    ''' </summary>
    Public Sub Data_Prep4()

        ' With Resume Next, a failing statement is skipped and the loop carries on, so bad table
        ' entries leave gaps in P rather than stopping assembly.
        On Error Resume Next

        Dim DeltaT As Double
        Dim BLoad As Double
        Dim DL1 As Double
        Dim DL2 As Double
        Dim I, J As Integer
        Dim K As Integer

        ' Clears a fixed 301 by 6 block of Templineinfo, because the uniform and sector loads
        ' below add into it.
        For I = 0 To 300

            For J = 0 To 5 Step 1
                Templineinfo(I, J) = 0
            Next J

        Next I

        Dim ELAngle1 As Double
        Dim ELAngle2 As Double
        Dim Angle1 As Double
        Dim Angle2 As Double
        Dim JEEnd As Integer
        Dim X1, Y1, X2, Y2 As Double
        Dim DX, DY As Double
        Dim N1, N2 As Double
        Dim Loc1 As Integer

        Dim Region As Integer

        ' Clears entries 0 to N, so P and P0 must already have been sized by Data_Prep3.
        For I = 0 To N
            P(I) = 0
            P0(I) = 0
        Next I

        If TunnelCalMethod = 6 Then
            ' In this method, each of the Control(10) + 2 release rows adds two loads: column 2 at
            ' equation column 0 and column 3 at equation column 1.
            For I = 1 To Control(10) + 2
                J = ReleasLoad(I, 0)
                P(J) = P(J) + ReleasLoad(I, 2)
                J = ReleasLoad(I, 1)
                P(J) = P(J) + ReleasLoad(I, 3)
            Next I
        Else
            For I = 1 To NE

                ' Column 12 selects the load class: 1 takes both horizontal and vertical pressure
                ' sets, 2 only vertical, and 0 neither. Column 11 is the element length BL.
                JEEnd = ElementInfo(I - 1, 12)
                X1 = ElementInfo(I - 1, 1)
                X2 = ElementInfo(I - 1, 3)
                Y1 = ElementInfo(I - 1, 2)
                Y2 = ElementInfo(I - 1, 4)
                BL = ElementInfo(I - 1, 11)
                Stifffactor(I) = 1
                ' N1 and N2 are the element's smaller and larger X, so the range tests work
                ' whichever way the element was drawn.
                If X1 > X2 Then
                    N1 = X2
                    N2 = X1
                Else
                    N1 = X1
                    N2 = X2
                End If
                Select Case JEEnd
                    Case 0

                    Case 1

                        CO = ELSC(2, I)
                        SI = ELSC(1, I)
                        EJC(I)

                        ' DeltaT sets the load sign from the side of CX the element lies on and
                        ' the sign of CO, when SI <= 0. Later tests override earlier ones, so an
                        ' element spanning CX takes the N1 < CX result. If SI > 0, DeltaT keeps
                        ' its previous value.
                        If N2 >= CX And CO >= 0 And SI <= 0 Then DeltaT = 1
                        If N2 >= CX And CO <= 0 And SI <= 0 Then DeltaT = -1
                        If N1 < CX And CO <= 0 And SI <= 0 Then DeltaT = 1
                        If N1 < CX And CO >= 0 And SI <= 0 Then DeltaT = -1
                        Loc1 = -1

                        ' Each horizontal set J uses five Addition slots from 46 + 5J. Offsets 1
                        ' and 2 are the intensities at LStart and LEnd, and offsets 3 and 4 are
                        ' the distances trimmed from MinX and MaxX.
                        For J = 0 To Addition(141) - 1
                            BLoad = StageBracingTable(iCom, J + 3, 0)

                            If BLoad <> 0 Then
                                ' The intensities are scaled by |CO|, so only the element's
                                ' projection carries the pressure.
                                q1 = Addition(46 + J * 5 + 1) * BLoad * Math.Abs(CO)
                                q2 = Addition(46 + J * 5 + 2) * BLoad * Math.Abs(CO)
                                DL1 = Addition(46 + J * 5 + 3)
                                DL2 = Addition(46 + J * 5 + 4)

                                LStart = MinX + DL1
                                LEnd = MaxX - DL2

                                ' Region classification: 1 inside [LStart, LEnd], 2 crossing LEnd,
                                ' 3 crossing LStart, 4 covering both ends, 5 wholly before LStart,
                                ' 6 wholly after LEnd. Regions 5 and 6 are tested last so they
                                ' override the overlap cases, and together these tests always
                                ' assign a region.
                                If N1 >= LStart And N2 <= LEnd Then
                                    Region = 1
                                End If
                                If N1 >= LStart And N2 > LEnd Then
                                    Region = 2
                                End If
                                If N1 < LStart And N2 <= LEnd Then
                                    Region = 3
                                End If
                                If N1 < LStart And N2 > LEnd Then
                                    Region = 4
                                End If
                                If N2 < LStart Then
                                    Region = 5
                                End If
                                If N1 > LEnd Then
                                    Region = 6
                                End If

                                Select Case Region

                                    Case 1
                                        Loc1 = Loc1 + 1
                                        ' Each DistLoads row holds the offset from the element
                                        ' start in column 0, the end intensities in columns 1 and
                                        ' 2, and the loaded length in column 3. Loc1 ends as the
                                        ' index of the last row filled.
                                        DistLoads(Loc1, 0) = 0
                                        DistLoads(Loc1, 3) = BL
                                        If q1 = q2 Then
                                            DistLoads(Loc1, 1) = q1 * DeltaT
                                            DistLoads(Loc1, 2) = q2 * DeltaT
                                        Else
                                            DistLoads(Loc1, 1) = q12(X1) * DeltaT
                                            DistLoads(Loc1, 2) = q12(X2) * DeltaT
                                        End If
                                    Case 2
                                        Loc1 = Loc1 + 1
                                        DistLoads(Loc1, 0) = 0
                                        ' The loaded part is the fraction of the X projection up
                                        ' to LEnd, scaled to the true length. With X1 = 2, X2 = 6,
                                        ' LEnd = 5 and BL = 5, this gives 3 / 4 * 5 = 3.75.
                                        DistLoads(Loc1, 3) = Math.Abs(((LEnd - X1) / (X2 - X1)) * BL)
                                        If q1 = q2 Then
                                            DistLoads(Loc1, 1) = q1 * DeltaT
                                            DistLoads(Loc1, 2) = q2 * DeltaT
                                        Else
                                            DistLoads(Loc1, 1) = q12(X1) * DeltaT
                                            DistLoads(Loc1, 2) = q12(X2) * DeltaT
                                        End If
                                    Case 3
                                        Loc1 = Loc1 + 1
                                        DistLoads(Loc1, 0) = LStart - X1
                                        DistLoads(Loc1, 3) = Math.Abs(((X2 - LStart) / (X2 - X1)) * BL)
                                        If q1 = q2 Then
                                            DistLoads(Loc1, 1) = q1 * DeltaT
                                            DistLoads(Loc1, 2) = q2 * DeltaT
                                        Else
                                            DistLoads(Loc1, 1) = q12(X1) * DeltaT
                                            DistLoads(Loc1, 2) = q12(X2) * DeltaT
                                        End If
                                    Case 4
                                        Loc1 = Loc1 + 1
                                        DistLoads(Loc1, 0) = LStart - X1
                                        DistLoads(Loc1, 3) = Math.Abs(((LEnd - LStart) / (X2 - X1)) * BL)
                                        If q1 = q2 Then
                                            DistLoads(Loc1, 1) = q1 * DeltaT
                                            DistLoads(Loc1, 2) = q2 * DeltaT
                                        Else
                                            DistLoads(Loc1, 1) = q12(X1) * DeltaT
                                            DistLoads(Loc1, 2) = q12(X2) * DeltaT
                                        End If
                                    Case 5

                                    Case 6

                                End Select

                            End If

                        Next J

                        ' FEMact is called only when at least one row was filled, with Loc1 as the
                        ' last row index and 1 marking the horizontal pass.
                        If Loc1 > -1 Then
                            FEMact(BL, Loc1, 1, I)
                        End If

                    Case 2

                End Select

                If JEEnd = 1 Or JEEnd = 2 Then

                    Dim Y11 As Double
                    Dim Y22 As Double


                    ' The vertical pass swaps the direction terms, CO = -ELSC(1) and SI = ELSC(2),
                    ' and scales by the signed CO instead of its absolute value.
                    CO = -ELSC(1, I)
                    SI = ELSC(2, I)
                    EJC(I)

                    Loc1 = -1

                    For J = 0 To Addition(142) - 1
                        ' Vertical sets take their stage multipliers from the rows after the
                        ' Addition(141) horizontal sets, and their five-slot blocks from 90 + 5J.
                        BLoad = StageBracingTable(iCom, J + Addition(141) + 3, 0)

                        If BLoad <> 0 Then

                            q1 = Addition(90 + J * 5 + 1) * BLoad * CO
                            q2 = Addition(90 + J * 5 + 2) * BLoad * CO
                            DL1 = Addition(90 + J * 5 + 3)
                            DL2 = Addition(90 + J * 5 + 4)

                            ' The vertical band is measured down from MaxY by DL1 and up from MinY
                            ' by DL2, so LStart is the upper limit and LEnd the lower one.
                            LStart = MaxY - DL1
                            LEnd = MinY + DL2

                            Y11 = Y1
                            Y22 = Y2

                            If Y11 <= LStart And Y22 >= LEnd Then Region = 1
                            If Y11 <= LStart And Y22 < LEnd Then Region = 2
                            If Y11 > LStart And Y22 >= LEnd Then Region = 3
                            If Y11 > LStart And Y22 < LEnd Then Region = 4
                            ' As in the horizontal pass, the "wholly outside" regions 5 and 6 are
                            ' tested last and override the others.
                            If Y22 >= LStart Then Region = 5
                            If Y11 <= LEnd Then Region = 6

                            Select Case Region

                                Case 1
                                    Loc1 = Loc1 + 1
                                    DistLoads(Loc1, 0) = 0
                                    DistLoads(Loc1, 3) = BL
                                    If q1 = q2 Then
                                        DistLoads(Loc1, 1) = q1
                                        DistLoads(Loc1, 2) = q2
                                    Else
                                        DistLoads(Loc1, 1) = q12(Y11)
                                        DistLoads(Loc1, 2) = q12(Y22)
                                    End If
                                Case 2
                                    Loc1 = Loc1 + 1
                                    DistLoads(Loc1, 0) = 0
                                    DistLoads(Loc1, 3) = Math.Abs(((Y11 - LEnd) / (Y22 - Y11)) * BL)
                                    If q1 = q2 Then
                                        DistLoads(Loc1, 1) = q1
                                        DistLoads(Loc1, 2) = q2
                                    Else
                                        DistLoads(Loc1, 1) = q12(Y11)
                                        DistLoads(Loc1, 2) = q12(Y22)
                                    End If
                                Case 3
                                    Loc1 = Loc1 + 1
                                    DistLoads(Loc1, 0) = LStart - Y11
                                    DistLoads(Loc1, 3) = Math.Abs(((Y22 - LStart) / (Y22 - Y11)) * BL)
                                    If q1 = q2 Then
                                        DistLoads(Loc1, 1) = q1
                                        DistLoads(Loc1, 2) = q2
                                    Else
                                        DistLoads(Loc1, 1) = q12(Y11)
                                        DistLoads(Loc1, 2) = q12(Y22)
                                    End If
                                Case 4
                                    Loc1 = Loc1 + 1
                                    DistLoads(Loc1, 0) = LStart - Y11
                                    DistLoads(Loc1, 3) = Math.Abs(((LEnd - LStart) / (Y22 - Y11)) * BL)
                                    If q1 = q2 Then
                                        DistLoads(Loc1, 1) = q1
                                        DistLoads(Loc1, 2) = q2
                                    Else
                                        DistLoads(Loc1, 1) = q12(Y11)
                                        DistLoads(Loc1, 2) = q12(Y22)
                                    End If
                                Case 5

                                Case 6

                            End Select

                        End If

                    Next J

                    ' For elements from FirstElelement onward, the vertical intensities are
                    ' negated before being passed on.
                    If I >= FirstElelement Then
                        For J = 0 To Loc1
                            DistLoads(J, 1) = -DistLoads(J, 1)
                            DistLoads(J, 2) = -DistLoads(J, 2)
                        Next J

                    End If
                    If Loc1 > -1 Then
                        FEMact(BL, Loc1, 2, I)
                    End If

                End If

                ' Row 0 of the stage table scales a uniform load for type-10 elements. Its
                ' intensity is the negated ShoringProp column 3 of the element's property, applied
                ' over the whole length.
                BLoad = StageBracingTable(iCom, 0, 0)

                If BLoad > 0 And ElementInfo(I - 1, 0) = 10 Then
                    CO = ELSC(2, I)
                    SI = ELSC(1, I)
                    EJC(I)
                    J = ElementInfo(I - 1, 5)
                    q1 = -ShoringProp(J - 1, 3) * BLoad
                    q2 = q1
                    DistLoads(0, 0) = 0
                    DistLoads(0, 1) = q1
                    DistLoads(0, 2) = q2
                    DistLoads(0, 3) = BL
                    FEMact(BL, 0, 3, I)
                End If
            Next I

            BLoad = StageBracingTable(iCom, 1, 0)

            ' Row 1 scales a uniform load of intensity Addition(4) on every type-10 element. The
            ' product test skips the loop when either factor is zero.
            If Math.Abs(BLoad * Addition(4)) > 0.0# Then

                For I = 1 To NE

                    If ElementInfo(I - 1, 0) = 10 Then

                        X1 = ElementInfo(I - 1, 1)
                        X2 = ElementInfo(I - 1, 3)
                        Y1 = ElementInfo(I - 1, 2)
                        Y2 = ElementInfo(I - 1, 4)

                        BL = ElementInfo(I - 1, 11)
                        Stifffactor(I) = 1

                        F0(1) = 0
                        ' These are the fixed-end shear wL/2 and moment wL²/12 of a uniform load.
                        ' With w = 2 and L = 6, both equal 6, and the far-end moment is -6.
                        F0(2) = Addition(4) * BL / 2 * BLoad
                        F0(3) = Addition(4) * BL * BL / 12 * BLoad
                        F0(4) = 0
                        F0(5) = F0(2)
                        F0(6) = -F0(3)

                        CO = ELSC(2, I)
                        SI = ELSC(1, I)

                        If X1 > X2 Then
                            N1 = X2
                            N2 = X1
                        Else
                            N1 = X1
                            N2 = X2
                        End If

                        ' Unlike the pressure pass, the sign here depends only on the side of CX:
                        ' +1 when N2 >= CX, and -1 when N1 < CX, which wins for an element
                        ' spanning CX. SI > 0 keeps the earlier DeltaT.
                        If N2 >= CX And CO >= 0 And SI <= 0 Then DeltaT = 1

                        If N2 >= CX And CO <= 0 And SI <= 0 Then DeltaT = 1

                        If N1 < CX And CO <= 0 And SI <= 0 Then DeltaT = -1

                        If N1 < CX And CO >= 0 And SI <= 0 Then DeltaT = -1

                        CTM()
                        EJC(I)

                        ' The shear is split into global components through SI and CO, and both
                        ' ends receive the same forces with opposite moments.
                        F(1) = F0(2) * SI * (-DeltaT)
                        F(2) = F0(2) * CO * (DeltaT)
                        F(3) = F0(3) * (DeltaT)
                        F(4) = F(1)
                        F(5) = F(2)
                        F(6) = -F(3)
                        For J = 1 To 6

                            Templineinfo(I, J - 1) = Templineinfo(I, J - 1) + F(J)

                            ' A zero JC entry adds nothing to P; any other entry is used as the P
                            ' index.
                            Loc1 = JC(J)
                            If (Loc1 <> 0) Then
                                P(Loc1) = P(Loc1) + F(J)
                            End If

                        Next J

                    End If

                Next I
            End If
            BLoad = StageBracingTable(iCom, 2, 0)

            If Math.Abs(BLoad * Addition(179)) > 0.0# Then

                ' Each sector J uses three Addition slots from 180 + 3J: start angle, end angle
                ' and intensity.
                For J = 0 To Addition(179) - 1

                    Angle1 = Addition(180 + 3 * J)
                    Angle2 = Addition(180 + 3 * J + 1)
                    DL2 = Addition(180 + 3 * J + 2)

                    For I = 1 To NE

                        If ElementInfo(I - 1, 0) = 10 Then

                            X1 = ElementInfo(I - 1, 1)
                            Y1 = ElementInfo(I - 1, 2)

                            ' End angles are measured clockwise from +Y about (CX, CY), using
                            ' 57.295 degrees per radian. DX = 1, DY = 0 gives 90; DX = 0, DY = -1
                            ' gives 180; DX = -1, DY = 1 gives 270 + 45 = 315.
                            DX = X1 - CX
                            DY = Y1 - CY
                            If DX = 0 Then
                                If DY > 0 Then
                                    ELAngle1 = 0
                                Else
                                    ELAngle1 = 180
                                End If
                            Else
                                If DX > 0 Then
                                    ELAngle1 = (90 - Math.Atan(DY / DX) * 57.295)
                                Else
                                    ELAngle1 = (270 - Math.Atan(DY / DX) * 57.295)
                                End If
                            End If

                            X2 = ElementInfo(I - 1, 3)
                            Y2 = ElementInfo(I - 1, 4)
                            DX = X2 - CX
                            DY = Y2 - CY

                            If DX = 0 Then
                                If DY > 0 Then
                                    ELAngle2 = 0
                                Else
                                    ELAngle2 = 180
                                End If
                            Else
                                If DX > 0 Then
                                    ELAngle2 = (90 - Math.Atan(DY / DX) * 57.295)
                                Else
                                    ELAngle2 = (270 - Math.Atan(DY / DX) * 57.295)
                                End If
                            End If


                            ' An element is loaded when either end's angle lies within [Angle1,
                            ' Angle2]. Angle1 must not exceed Angle2 for a sector to match, as
                            ' there is no wrap past 360.
                            If (ELAngle1 >= Angle1 And ELAngle1 <= Angle2) Or (ELAngle2 >= Angle1 And ELAngle2 <= Angle2) Then

                                BL = ElementInfo(I - 1, 11)
                                Stifffactor(I) = 1

                                F0(1) = 0
                                F0(2) = DL2 * BL / 2 * BLoad
                                F0(3) = DL2 * BL * BL / 12 * BLoad
                                F0(4) = 0
                                F0(5) = F0(2)
                                F0(6) = -F0(3)

                                CO = ELSC(2, I)
                                SI = ELSC(1, I)

                                If X1 > X2 Then
                                    N1 = X2
                                    N2 = X1
                                Else
                                    N1 = X1
                                    N2 = X2
                                End If

                                If N2 >= CX And CO >= 0 And SI <= 0 Then DeltaT = 1

                                If N2 >= CX And CO <= 0 And SI <= 0 Then DeltaT = 1

                                If N1 < CX And CO <= 0 And SI <= 0 Then DeltaT = -1

                                If N1 < CX And CO >= 0 And SI <= 0 Then DeltaT = -1

                                CTM()
                                EJC(I)

                                F(1) = F0(2) * SI * (-DeltaT)
                                F(2) = F0(2) * CO * (DeltaT)
                                F(3) = F0(3) * (DeltaT)
                                F(4) = F(1)
                                F(5) = F(2)
                                F(6) = -F(3)
                                ' Loc1 and K serve as the local-DOF and equation indices here,
                                ' because J is already taken by the sector loop.
                                For Loc1 = 1 To 6

                                    Templineinfo(I, Loc1 - 1) = Templineinfo(I, Loc1 - 1) + F(Loc1)

                                    K = JC(Loc1)
                                    If (K <> 0) Then
                                        P(K) = P(K) + F(Loc1)
                                    End If

                                Next Loc1

                            End If

                        End If


                    Next I

                Next J

            End If

        End If

100:

        ' P0 keeps a copy of the assembled loads in entries 1 to N.
        For I = 1 To N

            P0(I) = P(I)
        Next I

        ' NJ is passed as the node count written to the COORDINATES and FREEDOM sections.
        FEMOutput(NE, NJ, N)

    End Sub

    ''' <summary>
    ''' Linear interpolation between q1 at LStart and q2 at LEnd, read from module-level values set
    ''' by the caller. With q1 = 10, q2 = 20, LStart = 0, LEnd = 10 and X = 5, it returns 15.
    ''' </summary>
    Function q12(ByVal X As Double) As Double

        q12 = ((q2 - q1) / (LEnd - LStart) * (X - LStart)) + q1

    End Function

    ''' <summary>
    ''' Multiplies two 0-based matrices and sizes the result to rows of the first by columns of the
    ''' second.
    ''' </summary>
    Public Sub multiplyMatrix(ByVal firstMatrix(,) As Double, ByVal secondMatrix(,) As Double, ByRef matrixResult(,) As Double)

        ' If the inner upper bounds differ, it returns without touching matrixResult.
        If UBound(firstMatrix, 2) <> UBound(secondMatrix, 1) Then
            Exit Sub
        End If

        ' ReDim takes upper bounds, so a 2×3 times 3×2 product (bounds 1,2 and 2,1) yields bounds
        ' 1,1, a 2×2 result.
        ReDim matrixResult(UBound(firstMatrix, 1), UBound(secondMatrix, 2))

        Dim i As Integer = 0, j As Integer = 0, k As Integer = 0, tempSum As Double = 0

        For i = 0 To UBound(firstMatrix, 1)

            For j = 0 To UBound(secondMatrix, 2)
                tempSum = 0
                For k = 0 To UBound(firstMatrix, 2)

                    tempSum += firstMatrix(i, k) * secondMatrix(k, j)

                Next
                matrixResult(i, j) = tempSum
            Next

        Next

    End Sub

    ''' <summary>
    ''' The result is resized to the swapped upper bounds, then filled element by element.
    ''' </summary>
    Public Sub transposeMatrix(ByVal theMatrix(,) As Double, ByRef matrixResult(,) As Double)

        ReDim matrixResult(UBound(theMatrix, 2), UBound(theMatrix, 1))

        Dim i As Integer = 0, j As Integer = 0

        For i = 0 To UBound(theMatrix, 1)

            For j = 0 To UBound(theMatrix, 2)

                matrixResult(j, i) = theMatrix(i, j)

            Next

        Next

    End Sub

    ''' <summary>
    ''' Fixed-size 7×7 product over indices 0 to 6 with no ReDim or bounds check, so every array
    ''' passed must allow indices 0 to 6 in both dimensions.
    ''' </summary>
    Public Sub multiplyMatrix1(ByVal firstMatrix(,) As Double, ByVal secondMatrix(,) As Double, ByRef matrixResult(,) As Double)

        Dim i As Integer = 0, j As Integer = 0, k As Integer = 0, tempSum As Double = 0

        For i = 0 To 6

            For j = 0 To 6
                tempSum = 0
                For k = 0 To 6
                    tempSum = tempSum + firstMatrix(i, k) * secondMatrix(k, j)
                Next
                matrixResult(i, j) = tempSum
            Next

        Next

    End Sub

    ''' <summary>
    ''' Fixed 7×7 transpose over indices 0 to 6. matrixResult is not resized, so it must already
    ''' allow indices 0 to 6.
    ''' </summary>
    Public Sub transposeMatrix1(ByVal theMatrix(,) As Double, ByRef matrixResult(,) As Double)

        Dim i As Integer = 0, j As Integer = 0

        For i = 0 To 6

            For j = 0 To 6

                matrixResult(j, i) = theMatrix(i, j)
            Next
        Next

    End Sub

End Module
