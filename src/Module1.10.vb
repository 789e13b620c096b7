' Builds soil-nail and preload records from the line table LineInfo, supplies the
' line-intersection helpers those builders use, and after an analysis reads result files and fills
' the analysis form. Column 0 of a LineInfo row holds a type code: SoilNail, SoilNail1 and
' SoilNail2 act only on rows coded 8, 9 or 10, and columns 1–4 hold the two end points. The
' module-level U1, W1, U2, W2 act as a shared scratch segment. SoilNail loads them before calling
' Interc6, which edits them in place, and Interc7 and Interc12 overwrite them with their first
' segment. PostProcess1 is run once the analysis output is available, and it drives the readers
' and grid fillers below.
Imports System.IO
Imports System.Drawing.Printing

Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D.Matrix
Imports System.Math
Imports System.Drawing.Drawing2D


Partial Module Module1

#Region "Variable Declarations"

#End Region

#Region "Locate Soil Nail With their End Points"

    ''' <summary>
    ''' For each nail row (type 9), records a head point and the nail's two ends in the next
    ''' NailInfo row, with rows filled in the order the nails appear in LineInfo.
    ''' </summary>
    Public Sub SoilNail1()
        Dim N1, I As Integer
        Dim K As Integer
        Dim U0, W0 As Single
        N1 = 0
        For I = 0 To Control(11) - 1
            If LineInfo(I, 0) = 9 Then
                U0 = LineInfo(I, 1)
                W0 = LineInfo(I, 2)
                U1 = LineInfo(I, 1)
                W1 = LineInfo(I, 2)
                U2 = LineInfo(I, 3)
                W2 = LineInfo(I, 4)
                ' Looks for the first type-8 row whose end point (columns 3, 4) lies within Tol of
                ' the nail's start; the GoTo leaves the search at that first match, and the
                ' matched row's start becomes the head point (U0, W0). With no match the head
                ' stays at the nail's own start.
                For K = 0 To Control(11) - 1
                    If LineInfo(K, 0) = 8 Then
                        If Abs(LineInfo(K, 3) - U1) < Tol And Abs(LineInfo(K, 4) - W1) < Tol Then
                            U0 = LineInfo(K, 1)
                            W0 = LineInfo(K, 2)
                            GoTo 15
                        End If
                    End If
                Next K
15:             NailInfo(N1, 0) = U0
                NailInfo(N1, 1) = W0
                NailInfo(N1, 2) = U1
                NailInfo(N1, 3) = W1
                NailInfo(N1, 4) = U2
                NailInfo(N1, 5) = W2
                ' Column 6 copies column 5 of the nail row, column 7 is set to zero, and column 8
                ' keeps the LineInfo index so the record can be traced back to its source row.
                NailInfo(N1, 6) = LineInfo(I, 5)
                NailInfo(N1, 7) = 0
                NailInfo(N1, 8) = I
                N1 = N1 + 1
            End If
        Next I
    End Sub
    ''' <summary>
    ''' Like SoilNail1, but the head point is where the nail's line first meets one of the first
    ''' Control(0) LineInfo rows, as found by Interc6, rather than a matching type-8 end point.
    ''' </summary>
    Public Sub SoilNail()
        Dim I, N1 As Integer
        N1 = 0
        For I = 0 To Control(11) - 1
            If LineInfo(I, 0) = 9 Then
                U1 = LineInfo(I, 1)
                W1 = LineInfo(I, 2)
                U2 = LineInfo(I, 3)
                W2 = LineInfo(I, 4)
                ' IEND 0 tells Interc6 to replace the start point (U1, W1) with the intersection;
                ' U2, W2 are left as the nail end.
                Interc6(0)
                ' Rounds the intersection to three decimals by formatting and parsing it back, so
                ' the comparison below and the stored points use the rounded values.
                U1 = CSng(Format(U1, "#####0.###"))
                W1 = CSng(Format(W1, "#####0.###"))
                ' If the intersection lies right of the nail's original start, all four start
                ' columns take the intersection; otherwise the original start is kept in columns
                ' 2, 3.
                If U1 > LineInfo(I, 1) Then
                    NailInfo(N1, 0) = U1
                    NailInfo(N1, 1) = W1
                    NailInfo(N1, 2) = U1
                    NailInfo(N1, 3) = W1
                    NailInfo(N1, 4) = U2
                    NailInfo(N1, 5) = W2
                    NailInfo(N1, 6) = LineInfo(I, 5)
                    NailInfo(N1, 7) = 0
                    NailInfo(N1, 8) = I
                Else
                    NailInfo(N1, 0) = U1
                    NailInfo(N1, 1) = W1
                    NailInfo(N1, 2) = LineInfo(I, 1)
                    NailInfo(N1, 3) = LineInfo(I, 2)
                    NailInfo(N1, 4) = U2
                    NailInfo(N1, 5) = W2
                    NailInfo(N1, 6) = LineInfo(I, 5)
                    NailInfo(N1, 7) = 0
                    NailInfo(N1, 8) = I
                End If
                N1 = N1 + 1
            End If
        Next
    End Sub
    ''' <summary>
    ''' Counts and fills PreLoad rows for every type-8 line that crosses the first type-10 line;
    ''' NPreload ends as the number of rows written.
    ''' </summary>
    Public Sub SoilNail2()
        Dim I, L, M, IEND As Integer
        Dim JX1, JY1, JX2, JY2, JX3, JY3, LCH, NL As Single

        NPreload = 0
        ' The GoTo stops at the first type-10 row; if there is none, L keeps its default of 0.
        For I = 0 To Control(11) - 1
            If LineInfo(I, 0) = 10 Then
                L = I
                GoTo 15
            End If
        Next I
15:
        For M = 0 To Control(11) - 1
            If LineInfo(M, 0) = 8 Then
                ' Interc7 also overwrites U1, W1, U2, W2 with line M's end points; any IEND above
                ' 0 means the intersection lies within both segments.
                Interc7(IEND, M, L, JX3, JY3)
                If IEND > 0 Then
                    PreLoad(NPreload, 0) = JY3
                    JX1 = LineInfo(M, 1)
                    JY1 = LineInfo(M, 2)
                    JX2 = LineInfo(M, 3)
                    JY2 = LineInfo(M, 4)
                    ' Column 1 scales the row's value by the cosine of the line's inclination: for
                    ' (0,0)–(3,4) the length is 5, the horizontal span 3, so a value of 10 gives
                    ' 6.
                    LCH = Sqrt((JX1 - JX2) ^ 2 + (JY1 - JY2) ^ 2)
                    NL = Abs(JX2 - JX1)
                    LCH = NL / LCH
                    PreLoad(NPreload, 1) = LineInfo(M, 5) * LCH
                    PreLoad(NPreload, 2) = LineInfo(M, 5)
                    NPreload = NPreload + 1
                End If
            End If
        Next M

    End Sub
#End Region

#Region "Interection Calculated Subroutines"

    ''' <summary>
    ''' Moves one end of the shared segment U1,W1–U2,W2 to its first intersection with any of the
    ''' first Control(0) LineInfo rows, then stops; with no hit the segment is unchanged.
    ''' </summary>
    Public Sub Interc6(ByVal IEND As Integer)
        Dim X, Y As Single
        Dim X1, Y1, X2, Y2 As Single
        Dim S1, S2 As Single
        Dim I As Integer
        S1 = (W2 - W1) / (U2 - U1)
        For I = 0 To Control(0) - 1
            ' Here Y1 and Y2 hold horizontal coordinates and X1 and X2 hold elevations, so S2 is
            ' the row's rise over run, like S1.
            Y1 = LineInfo(I, 1)
            X1 = LineInfo(I, 2)
            Y2 = LineInfo(I, 3)
            X2 = LineInfo(I, 4)
            S2 = (X2 - X1) / (Y2 - Y1)
            If S2 <> S1 Then
                ' Solves W1 + S1(u − U1) = X1 + S2(u − Y1): segment (0,10)–(10,5) has S1 = −0.5,
                ' and row (0,0)–(10,10) has S2 = 1, so X = 10/1.5 ≈ 6.667 and Y ≈ 6.667.
                X = (S2 * Y1 - S1 * U1 - X1 + W1) / (S2 - S1)
                Y = S2 * (X - Y1) + X1
            Else
                Continue For
            End If
            ' The hit may lie anywhere up to U2, including left of U1, but it must fall within the
            ' row's horizontal range Y1..Y2, taken as ordered left to right.
            If (X >= U1 And X <= U2) Or X <= U1 Then
                If X >= Y1 And X <= Y2 Then
                    If IEND = 0 Then
                        U1 = X
                        W1 = Y
                    Else
                        U2 = X
                        W2 = Y
                    End If
                    Exit Sub
                End If
            End If
        Next I
    End Sub
    Public Sub Interc7(ByRef IEND As Integer, ByVal I As Integer, ByVal J As Integer, ByRef X As Single, ByRef Y As Single)
        Dim X1, Y1, X2, Y2 As Single
        Dim S1, S2, small As Single

        IEND = 0
        small = 0.0005          'used to separate two points
        'I: line segment number
        'J:line segment number
        'I must surface
        U1 = LineInfo(I, 1)
        U2 = LineInfo(I, 3)
        W1 = LineInfo(I, 2)
        W2 = LineInfo(I, 4)
        ' A segment whose horizontal span is within small is treated as vertical with a slope of
        ' 9999999.
        If Math.Abs(U1 - U2) > small Then
            S1 = (W2 - W1) / (U2 - U1)
        Else
            S1 = 9999999
        End If
        'J must Nail
        X1 = LineInfo(J, 1)
        Y1 = LineInfo(J, 2)
        X2 = LineInfo(J, 3)
        Y2 = LineInfo(J, 4)

        If Math.Abs(X1 - X2) > small Then
            S2 = (Y2 - Y1) / (X2 - X1)
        Else
            S2 = 9999999
        End If

        ' Slopes within small of each other count as parallel, and IEND stays 0.
        If Math.Abs(S2 - S1) > small Then
            X = (S2 * X1 - S1 * U1 - Y1 + W1) / (S2 - S1) 'intersection point;X and Y
            If X1 <> X2 Then
                Y = S2 * (X - X1) + Y1
            Else
                Y = S1 * (X - U1) + W1
            End If
            If Math.Abs(U1 - U2) > small Then
                If X >= U1 And X <= U2 Then
                    If Math.Abs(X - U1) > small And Math.Abs(X - U2) > small Then
                        IEND = 1
                    Else
                        IEND = 4
                    End If
                End If
            Else
                X = U1
                If Y >= W1 And Y <= W2 Then
                    If Math.Abs(Y - W1) > small And Math.Abs(Y - W2) > small Then
                        IEND = 1
                    Else
                        IEND = 4
                    End If
                End If
                If Y >= W2 And Y <= W1 Then
                    If Math.Abs(Y - W1) > small And Math.Abs(Y - W2) > small Then
                        IEND = 1
                    Else
                        IEND = 4
                    End If
                End If

            End If
            ' Then tests J: outside J resets IEND to 0; strictly inside J turns 4 into 2 and 1
            ' into 3 (the 4→2 step runs first, so no value is converted twice); at an end of J,
            ' IEND is left as it is.
            If Math.Abs(X1 - X2) > small Then

                If X >= X1 And X <= X2 Then
                    If Math.Abs(X - X1) > small And Math.Abs(X - X2) > small Then
                        If IEND = 4 Then IEND = 2
                        If IEND = 1 Then IEND = 3
                    End If

                Else
                    IEND = 0
                End If
            Else
                X = X1
                If Y >= Y1 And Y <= Y2 Or Y >= Y2 And Y <= Y1 Then
                    If Math.Abs(Y - Y1) > small And Math.Abs(Y - Y2) > small Then
                        If IEND = 4 Then IEND = 2
                        If IEND = 1 Then IEND = 3
                    End If
                Else
                    IEND = 0
                End If
            End If
        End If
    End Sub
    Public Sub Interc8(ByVal I As Integer, ByVal LR As Integer, ByVal X As Single)
        Dim X1, Y1, X2, Y2 As Single
        Dim Y, S As Single
        X1 = LineInfo(I, 1)
        Y1 = LineInfo(I, 2)
        X2 = LineInfo(I, 3)
        Y2 = LineInfo(I, 4)
        S = (Y2 - Y1) / (X2 - X1)
        Y = Y2 - S * (X2 - X) 'New elev.
        If LR = 1 Then
            LineInfo(I, 1) = X  'New x-value
            LineInfo(I, 2) = Y  'New y-value
        Else
            LineInfo(I, 3) = X
            LineInfo(I, 4) = Y
        End If
    End Sub
    ''' <summary>
    ''' Returns the abscissa on line I's extension at elevation Y, or 9999999 for a horizontal line.
    ''' For (0,0)–(10,5) and Y = 2, S = 2 and X = 10 − 2·3 = 4.
    ''' </summary>
    Public Function Interc9(ByVal I As Integer, ByVal Y As Single) As Double
        Dim X1, Y1, X2, Y2 As Single
        Dim X, S, DX As Single
        X1 = LineInfo(I, 1)
        Y1 = LineInfo(I, 2)
        X2 = LineInfo(I, 3)
        Y2 = LineInfo(I, 4)
        DX = Y2 - Y1
        If DX = 0.0 Then Return 9999999
        S = (X2 - X1) / (Y2 - Y1)
        X = X2 - S * (Y2 - Y)
        Return X
    End Function
    Public Function Interc10(ByVal I As Integer, ByVal X As Single) As Double
        Dim X1, Y1, X2, Y2 As Single
        Dim Y, S As Single
        X1 = Templineinfo(I, 1)
        Y1 = Templineinfo(I, 2)
        X2 = Templineinfo(I, 3)
        Y2 = Templineinfo(I, 4)
        ' The range test assumes X1 ≤ X2; a row stored right to left returns 9999999 for every X.
        If (X < X1) Or (X > X2) Then Return 9999999
        If X2 - X1 = 0.0 Then Return 9999999
        S = (Y2 - Y1) / (X2 - X1)
        Y = Y2 - S * (X2 - X)
        Return Y
    End Function
    ''' <summary>
    ''' Intersects the line through (X1,Y1)–(X2,Y2) with the line of slope A2 through (X_1,Y_1),
    ''' returning the point in X and Y.
    ''' </summary>
    Public Sub Interc11(ByVal X1 As Single, ByVal X2 As Single, ByVal Y1 As Single, ByVal Y2 As Single, ByVal A2 As Single, ByVal X_1 As Single, ByVal Y_1 As Single, ByRef X As Single, ByRef Y As Single)
        Dim A1 As Single
        ' For a horizontal first line, Y is Y1, and X is X_1 shifted by (Y1 − Y_1)/A2, unless A2
        ' is 0 or above 1e8, in which case X stays X_1.
        If Y1 = Y2 Then
            X = X_1
            If A2 <> 0 And A2 <= 100000000.0 Then X = X_1 + (Y1 - Y_1) / A2
            Y = Y1
            Exit Sub
        End If
        If X2 = X1 Then A1 = 1000000000.0 Else A1 = (Y2 - Y1) / (X2 - X1)
        ' Only a positive A2 above 1e8 is taken as a vertical second line; X is then X_1 and Y is
        ' read from the first line.
        If A2 > 100000000.0 Then
            X = X_1
            Y = A1 * (X - X2) + Y2
            Exit Sub
        End If
        ' Example: (0,0)–(10,10) gives A1 = 1; with A2 = −1 through (0,4), X = (4 − 10 + 0 + 10)/2
        ' = 2 and Y = 2.
        X = (Y_1 - Y2 - A2 * X_1 + A1 * X2) / (A1 - A2)
        Y = A2 * (X - X_1) + Y_1
    End Sub
    Public Sub Interc12(ByRef IEND As Integer, ByVal I As Integer, ByVal J As Integer, ByRef X As Single, ByRef Y As Single)
        ' Any run-time error jumps to the end and leaves IEND at the value set so far.
        On Error GoTo 1000
        Dim X1, Y1, X2, Y2 As Single
        Dim S1, S2, small As Single

        IEND = 0
        small = 0.0005          'used to separate two points
        'I: line segment number
        'J:line segment number
        'I must surface
        U1 = LineInfo(I, 1)
        U2 = LineInfo(I, 3)
        W1 = LineInfo(I, 2)
        W2 = LineInfo(I, 4)
        If Math.Abs(U1 - U2) > small Then
            S1 = (W2 - W1) / (U2 - U1)
        Else
            S1 = 9999999
        End If
        'J must Nail
        X1 = LineInfo(J, 1)
        Y1 = LineInfo(J, 2)
        X2 = LineInfo(J, 3)
        Y2 = LineInfo(J, 4)

        If Math.Abs(X1 - X2) > small Then
            S2 = (Y2 - Y1) / (X2 - X1)
        Else
            S2 = 9999999
        End If

        If Math.Abs(S2 - S1) > small Then
            X = (S2 * X1 - S1 * U1 - Y1 + W1) / (S2 - S1) 'intersection point;X and Y
            If X1 <> X2 Then
                Y = S2 * (X - X1) + Y1
            Else
                Y = S1 * (X - U1) + W1
            End If

            ' Assumes X1 ≤ X2. For a near-vertical J, where S2 was set to 9999999, the elevation
            ' test below can also set IEND.
            If X >= X1 And X <= X2 Then
                IEND = 1
            End If
            If S2 = 9999999 Then
                If Y >= Y1 And Y <= Y2 Or Y >= Y2 And Y <= Y1 Then
                    IEND = 1
                End If
            End If
        End If
1000: End Sub

#End Region

#Region "Post Process Slope Analysys"

    ' Resets the result flags and fills the analysis form's factor-of-safety labels, buttons and
    ' data grids for the current run mode Control(20).
    Public Sub PostProcess1()
        Dim I, J, M As Integer
        Dim Temp As Single

        PDFStatus1 = 1
        PDFStatus2 = 0
        CurveMode = 0
        ' In LRFD mode each displayed value is divided by PartialF(10): FSs 1.5 with PartialF(10)
        ' 1.25 shows 1.2. Otherwise the divisor is 1.
        If Control2(1) = -1 Then
            frmAnalysis.Result1.Text = "CDR for LRFD"
            Temp = PartialF(10)
        Else
            frmAnalysis.Result1.Text = "FS & LEGEND"
            Temp = 1
        End If
        If Control(3) > 0 Or Control(9) > 0 Then
            frmAnalysis.TabControl1.Visible = True
            Nail_Grid_Input1()
        End If
        For I = 0 To 5
            frmAnalysis.FSLabel(I).Text = ""
            frmAnalysis.FSButton(I).Enabled = True
            frmAnalysis.FSButton(I).Visible = True
        Next
        frmAnalysis.Button7.Enabled = True
        frmAnalysis.Button8.Enabled = True

        ' Mode 3 shows one surface and mode 4 shows six surfaces plus the layer grid; other modes
        ' show six surfaces, or three when CheckBox6 is checked.
        Select Case Control(20)
            Case 3
                For I = 1 To 5
                    frmAnalysis.FSButton(I).Enabled = False
                Next I
                frmAnalysis.Button7.Enabled = False
                frmAnalysis.Button8.Enabled = False
                TenPointInput1(0)
                frmAnalysis.FSLabel(0).Text = Format(FSs(0) / Temp, DecimalNumber)
                If Control(3) > 0 Or Control(9) > 0 Then GetReinf_Data(0)
            Case 4
                TenPointInput1(6)
                For I = 0 To 5
                    frmAnalysis.FSLabel(I).Text = Format(FSs(I) / Temp, DecimalNumber)
                Next I
                GetDS_Data()
            Case Else
                J = 5
                ' With CheckBox6 checked J is 2, so buttons 3–5 are disabled and only labels 0–2
                ' are set here.
                If frmAnalysis.CheckBox6.Checked = True Then J = 2
                For I = J + 1 To 5
                    frmAnalysis.FSButton(I).Enabled = False
                Next I
                TenPointInput1(J + 1)
                For I = 0 To J
                    frmAnalysis.FSLabel(I).Text = Format(FSs(I) / Temp, DecimalNumber)
                Next I
                If Control(3) > 0 Or Control(9) > 0 Then GetReinf_Data(0)
        End Select
        ' These assignments run after the loops above, so labels 4 and 5 end as the failure
        ' caption and ProbafFailure.
        If frmAnalysis.CheckBox6.Checked = True Then
            frmAnalysis.FSButton(3).Visible = False
            frmAnalysis.FSButton(4).Visible = False
            frmAnalysis.FSButton(5).Visible = False
            frmAnalysis.FSLabel(4).Text = "% of Failure:"
            frmAnalysis.FSLabel(5).Text = Format(ProbafFailure, "0.00")
        End If

    End Sub

#End Region

#Region "Read Ten Point Detail from VS Data File "

    ''' <summary>
    ''' Reads TENSURF.OUT into FSs, NTenPoint, SUMBS, PILFOR and SURFC for N+1 surfaces; the file
    ''' must match this layout line by line.
    ''' </summary>
    Public Sub TenPointInput(ByVal N As Integer)
        Dim I, J As Integer
        Dim X, Y As Single
        Dim Key As String
        On Error GoTo 1000
1:
        Key = VSPath & "TENSURF.OUT"
        Dim srd As System.IO.StreamReader = New System.IO.StreamReader(Key)
        With srd

            ' The first line sets FSs(0), but the header of surface 0 below overwrites it.
            Key = .ReadLine()
            FSs(0) = Val(Trim(Key))
            ' Each surface has a header of five fields (point count, factor of safety, SUMBS and
            ' two PILFOR values) followed by one x,y line per point, stored in SURFC(point, 0/1,
            ' surface).
            For I = 0 To N
                Key = .ReadLine()
                Get_Text2(Key, 5)
                CString(0) = CString(0).Trim(""""c)
                CString(1) = CString(1).Trim(""""c)
                CString(2) = CString(2).Trim(""""c)
                CString(3) = CString(3).Trim(""""c)
                CString(4) = CString(4).Trim(""""c)

                NTenPoint(I) = CString(0)
                FSs(I) = CString(1)
                SUMBS(I) = CString(2)
                PILFOR(I, 0) = CString(3)
                PILFOR(I, 1) = CString(4)
                For J = 0 To NTenPoint(I) - 1
                    Key = .ReadLine()
                    Get_Text2(Key, 2)
                    CString(0) = CString(0).Trim(""""c)
                    CString(1) = CString(1).Trim(""""c)
                    SURFC(J, 0, I) = CString(0)
                    SURFC(J, 1, I) = CString(1)
                Next J
            Next I
        End With
        ' Any read or conversion error skips to label 1000, which closes the reader if it was
        ' opened; if the file cannot be opened, srd stays Nothing.
        srd.Close()
1000:   If srd IsNot Nothing Then srd.Close()
        Exit Sub
    End Sub
    ''' <summary>
    ''' Reads REINFO.OUT into the grid and nail force tables and the per-block reinforcement tables,
    ''' and tracks the range of the third force column in MaxReinf and MinReinf.
    ''' </summary>
    Public Sub Nail_Grid_Input()

        Dim K7, I, J, N1 As Integer
        Dim Key As String
        On Error GoTo 1000
1:
        Key = VSPath & "REINFO.OUT"
        ' The first value read replaces the starting maximum and minimum, but a maximum starts at
        ' 0, so all-negative values leave MaxReinf at 0. Values 3, 7, −2 give Max 7 and Min −2.
        MaxReinf = 0
        MinReinf = 10000000
        Dim srd As System.IO.StreamReader = New System.IO.StreamReader(Key)
        With srd


            If Control(3) > 0 Then
                Key = .ReadLine()
                K7 = Val(Trim(Key))

                ' When Control(3) > 0, each grid block is exactly 31 lines of three fields.
                For I = 1 To K7
                    For J = 1 To 31
                        Key = .ReadLine()
                        Get_Text2(Key, 3)
                        CString(0) = CString(0).Trim(""""c)
                        CString(1) = CString(1).Trim(""""c)
                        CString(2) = CString(2).Trim(""""c)
                        GridForce(I - 1, J - 1, 0) = CString(0)
                        GridForce(I - 1, J - 1, 1) = CString(1)
                        GridForce(I - 1, J - 1, 2) = CString(2)
                        If MaxReinf < GridForce(I - 1, J - 1, 2) Then MaxReinf = GridForce(I - 1, J - 1, 2)
                        If MinReinf > GridForce(I - 1, J - 1, 2) Then MinReinf = GridForce(I - 1, J - 1, 2)
                    Next J
                Next I
            End If

            If Control(9) > 0 Then
                Key = .ReadLine()
                K7 = Val(Trim(Key))
                ' When Control(9) > 0, each nail block is exactly 41 lines of three fields, and
                ' they feed the same MaxReinf/MinReinf range.
                For I = 1 To K7
                    For J = 1 To 41
                        Key = .ReadLine()
                        Get_Text2(Key, 3)
                        CString(0) = CString(0).Trim(""""c)
                        CString(1) = CString(1).Trim(""""c)
                        CString(2) = CString(2).Trim(""""c)
                        NailForce(I - 1, J - 1, 0) = CString(0)
                        NailForce(I - 1, J - 1, 1) = CString(1)
                        NailForce(I - 1, J - 1, 2) = CString(2)
                        If MaxReinf < NailForce(I - 1, J - 1, 2) Then MaxReinf = NailForce(I - 1, J - 1, 2)
                        If MinReinf > NailForce(I - 1, J - 1, 2) Then MinReinf = NailForce(I - 1, J - 1, 2)
                    Next J
                Next I
            End If
            ' This count is always read; inside each block the nail list, when Control(9) > 0,
            ' comes before the grid list, when Control(3) > 0, and each list starts with its own
            ' line count.
            Key = .ReadLine()
            K7 = Val(Trim(Key))
            For I = 1 To K7
                If Control(9) > 0 Then
                    Key = .ReadLine()

                    N1 = Val(Trim(Key))
                    For J = 1 To N1
                        Key = .ReadLine()
                        Get_Text2(Key, 4)
                        CString(0) = CString(0).Trim(""""c)
                        CString(1) = CString(1).Trim(""""c)
                        CString(2) = CString(2).Trim(""""c)
                        CString(3) = CString(3).Trim(""""c)
                        NailRein(I - 1, J - 1, 0) = CString(0)
                        NailRein(I - 1, J - 1, 1) = CString(1)
                        NailRein(I - 1, J - 1, 2) = CString(2)
                        NailRein(I - 1, J - 1, 3) = CString(3)
                    Next

                End If

                If Control(3) > 0 Then
                    Key = .ReadLine()
                    N1 = Val(Trim(Key))

                    For J = 1 To N1
                        Key = .ReadLine()
                        Get_Text2(Key, 4)

                        CString(0) = CString(0).Trim(""""c)
                        CString(1) = CString(1).Trim(""""c)
                        CString(2) = CString(2).Trim(""""c)
                        CString(3) = CString(3).Trim(""""c)
                        GridRein(I - 1, J - 1, 0) = CString(0)
                        GridRein(I - 1, J - 1, 1) = CString(1)
                        GridRein(I - 1, J - 1, 2) = CString(2)
                        GridRein(I - 1, J - 1, 3) = CString(3)
                    Next J

                End If
            Next
        End With
        srd.Close()
1000:   If srd IsNot Nothing Then srd.Close()
        Exit Sub
    End Sub
    ''' <summary>
    ''' Fills DataGridView3 with one row per layer, 1 to Mlayers, from LayerENF; any error ends the
    ''' fill early.
    ''' </summary>
    Public Sub GetDS_Data()
        Dim I As Integer
        On Error GoTo 1000
        frmAnalysis.DataGridView3.Columns.Item(0).HeaderText = "Layer"
        frmAnalysis.DataGridView3.Columns.Item(1).HeaderText = "Elev."
        frmAnalysis.DataGridView3.Columns.Item(2).HeaderText = "FS"
        frmAnalysis.DataGridView3.Rows.Clear()
        For I = 1 To Mlayers
            frmAnalysis.DataGridView3.Rows.Add()
            ' Relies on the grid showing its new-row line, so the row just added sits at
            ' NewRowIndex − 1.
            frmAnalysis.DataGridView3.Rows(frmAnalysis.DataGridView3.NewRowIndex - 1).Cells(0).Value = I
            frmAnalysis.DataGridView3.Rows(frmAnalysis.DataGridView3.NewRowIndex - 1).Cells(1).Value = LayerENF(I, 0)
            frmAnalysis.DataGridView3.Rows(frmAnalysis.DataGridView3.NewRowIndex - 1).Cells(2).Value = LayerENF(I, 1)
        Next I
1000: Exit Sub
    End Sub

#End Region

End Module
