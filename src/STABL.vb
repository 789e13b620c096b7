' Converts slope models between shared module arrays and two text formats: a keyword-based STABL
' data file and the ENTITIES section of a DXF drawing. The readers append segments to LineInfo,
' using Control(11) as the running row count and column 0 as the row kind (1 profile, 2 water, 4
' load, 5 limit). After parsing, they set the plot extent X1, Y1 and call Arrange. STABLFileExport
' calls Arrange and then walks LineInfo in the order profile, water, loads and limits, offsetting
' coordinates by X0 and Y0. Values pass through the shared CString array: Get_Text0 fills it for
' the readers, and exporters fill it for One_Line_String2 to join.
Imports System.IO
Module STABL
    Sub STABLFileReadPro()
        ' Any runtime error jumps to eHandler, whose Resume Next continues at the statement after
        ' the failing one, so a malformed line leaves partly filled arrays instead of ending the
        ' read.
        On Error GoTo eHandler
        'Open input file
        Dim objReader As New StreamReader(TempFilename), InputString, InputString2, TempID0, TempID1, TempString As String
        Dim I, J, K, num, LineNumber, J2 As Integer
        Dim XX, TempXP, TempYP As Single

        Initialization()
        ' X0 and Y0 are the origin that the extent computed after the loop measures its margin
        ' from.
        X0 = 0 : Y0 = 0

        ' Sections are recognised by the first six characters of a line, trimmed, so keywords such
        ' as PROFILE or EXECUTE match their six-letter cases; lines matching no case, including
        ' data lines a section did not consume, are ignored.
        While objReader.Peek() <> -1
            InputString = objReader.ReadLine()
            TempString = Microsoft.VisualBasic.Left(InputString, 6) : TempString = Trim(TempString)

            Select Case TempString
                Case "PROFIL"
                    InputString = objReader.ReadLine()
                    TempID0 = Mid(InputString, 1, 40)
                    TempID1 = Mid(InputString, 41, 40)
                    JobID(0) = Trim(TempID0) : JobID(1) = Trim(TempID1)

                    ' The count line gives the number of profile rows first and a line number
                    ' second; Control(0) keeps the second value, which InterceptY later uses as
                    ' how many rows to search.
                    InputString = objReader.ReadLine() : Get_Text0(InputString, 2)
                    num = Val(CString(0))
                    LineNumber = Val(CString(1))
                    Control(0) = LineNumber : Control(1) = num

                    ' Rows are appended after those Control(11) already counts, and each data line
                    ' fills columns 1 to 5: start x, start y, end x, end y, then a fifth value.
                    K = Control(11)

                    For I = 0 To num - 1
                        LineInfo(K + I, 0) = 1
                        InputString = objReader.ReadLine() : Get_Text0(InputString, 5)
                        For J = 1 To 5
                            LineInfo(K + I, J) = Val(CString(J - 1))
                        Next J
                    Next I
                    Control(11) = Control(11) + I
                Case "SOIL"
                    InputString2 = objReader.ReadLine()
                    ' Each soil line supplies seven values into SoilProp columns 0 to 6;
                    ' Control(18) records the soil count.
                    num = Val(InputString2)
                    For I = 0 To num - 1
                        InputString2 = objReader.ReadLine()
                        Get_Text0(InputString2, 7)
                        For J = 0 To 6
                            SoilProp(I, J) = Val(CString(J))
                        Next
                        ' Names are not on the data lines but on the SOIL header line, still held
                        ' in InputString, in 8-column slots from column 7, the layout
                        ' STABLFileExport writes. Example: the second soil's name comes from
                        ' columns 15 to 22, and a blank slot becomes "Soil 2".
                        SoilName(I) = Trim(Mid(InputString, 7 + I * 8, 8))
                        If SoilName(I) = "" Then
                            SoilName(I) = "Soil" & Str(I + 1)
                        End If
                    Next
                    Control(18) = num
                Case "LOADS"
                    ' Load rows take only x values from the file; their y values come from
                    ' InterceptY on the profile, so a PROFIL section must come earlier for
                    ' Control(0) and the profile rows to be set. Column 5 keeps a 1-based LoadInfo
                    ' index, and Control(4) counts loads.
                    J = Control(11)
                    InputString = objReader.ReadLine()
                    K = Val(InputString)
                    For I = J To J + K - 1
                        LineInfo(I, 0) = 4
                        InputString = objReader.ReadLine() : Get_Text0(InputString, 4)
                        LineInfo(I, 1) = Val(CString(0))
                        LineInfo(I, 3) = Val(CString(1))
                        LoadInfo(I - J, 0) = Val(CString(2))
                        LoadInfo(I - J, 2) = Val(CString(3))
                        LineInfo(I, 5) = I - J + 1
                        XX = LineInfo(I, 1)
                        LineInfo(I, 2) = InterceptY(XX)
                        XX = LineInfo(I, 3)
                        LineInfo(I, 4) = InterceptY(XX)

                        Control(11) = Control(11) + 1
                        Control(4) = Control(4) + 1
                    Next
                Case "WATER"
                    InputString2 = objReader.ReadLine() : Get_Text0(InputString2, 2)
                    K = Val(CString(0))

                    ' Each water line gives its point count and then its points. The first num-1
                    ' points become row starts, the last point is read separately, and ends are
                    ' then copied from the next row's start. Example: P1, P2, P3 at rows 10 and 11
                    ' give row 10 = P1 to P2 and row 11 = P2 to P3.
                    For I = 1 To K
                        InputString = objReader.ReadLine()
                        num = Val(InputString)
                        J = Control(11)
                        For J2 = J To num + J - 2
                            LineInfo(J2, 0) = 2
                            InputString = objReader.ReadLine() : Get_Text0(InputString, 2)
                            LineInfo(J2, 1) = Val(CString(0))
                            LineInfo(J2, 2) = Val(CString(1))
                            Control(11) = Control(11) + 1
                            Control(2) = Control(2) + 1
                        Next J2
                        InputString = objReader.ReadLine() : Get_Text0(InputString, 2)
                        TempXP = Val(CString(0)) : TempYP = Val(CString(1))
                        For J2 = J To num + J - 3
                            LineInfo(J2, 3) = LineInfo(J2 + 1, 1)
                            LineInfo(J2, 4) = LineInfo(J2 + 1, 2)
                        Next
                        ' On leaving the For loop J2 is one past its limit, num+J-2, which is this
                        ' line's last row; with two points the loop never runs and J2 stays at J.
                        LineInfo(J2, 3) = TempXP : LineInfo(J2, 4) = TempYP
                    Next I
                Case "EQUAKE"
                    InputString = objReader.ReadLine() : Get_Text0(InputString, 3)
                    ' The first two fields are stored crosswise, into SeismicInfo(1) and then
                    ' SeismicInfo(0); STABLFileExport writes them back in the same crossed order,
                    ' so a round trip keeps their positions.
                    SeismicInfo(1) = Val(CString(0))
                    SeismicInfo(0) = Val(CString(1))
                    SeismicInfo(2) = Val(CString(2))
                Case "CIRCL2"
                    InputString = objReader.ReadLine() : Get_Text0(InputString, 2)
                    I = Val(CString(0)) : J = Val(CString(1))
                    ' The two grid counts are kept only as their product in Circular(4), and
                    ' export writes its integer square root back for both. Example: 10 and 10
                    ' store 100 and return as 10 and 10, while 10 and 5 store 50 and return as 7
                    ' and 7.
                    Circular(4) = I * J
                    InputString = objReader.ReadLine() : Get_Text0(InputString, 4)
                    For I = 0 To 3
                        Circular(I) = Val(CString(I))
                    Next
                    ' The third line of the block is skipped; export fills it with values derived
                    ' from Circular(0) and Circular(3).
                    InputString = objReader.ReadLine()
                    ' Control(20) chooses the search section STABLFileExport writes: 1 CIRCL2, 5
                    ' RANDOM, 2 BLOCK, 3 SURBIS.
                    Control(20) = 1
                Case "RANDOM"
                    ' Same layout as CIRCL2; only the mode stored in Control(20) differs.
                    InputString = objReader.ReadLine() : Get_Text0(InputString, 2)
                    I = Val(CString(0)) : J = Val(CString(1))
                    Circular(4) = I * J
                    InputString = objReader.ReadLine() : Get_Text0(InputString, 4)
                    For I = 0 To 3
                        Circular(I) = Val(CString(I))
                    Next
                    InputString = objReader.ReadLine()
                    Control(20) = 5
                Case "BLOCK"
                    InputString = objReader.ReadLine() : Get_Text0(InputString, 3)
                    ' Control(16) takes the first field and Control(13) the box count, which sets
                    ' how many following lines are read, each giving five values into BlockInfo.
                    Control(16) = Val(CString(0)) : Control(13) = Val(CString(1)) : XX = Val(CString(2))
                    For I = 0 To Control(13) - 1
                        InputString = objReader.ReadLine() : Get_Text0(InputString, 5)
                        For J = 0 To 4
                            BlockInfo(I, J) = Val(CString(J))
                        Next
                    Next
                    Control(20) = 2

                Case "LIMITS"
                    InputString = objReader.ReadLine() : Get_Text0(InputString, 2)
                    num = Val(CString(0)) : LineNumber = Val(CString(1))
                    ' The limit count goes to Control(5), which export reads back as the number of
                    ' limit rows; each row carries four coordinates in columns 1 to 4.
                    Control(5) = num
                    K = Control(11)

                    For I = 0 To num - 1
                        LineInfo(K + I, 0) = 5
                        InputString = objReader.ReadLine() : Get_Text0(InputString, 4)
                        For J = 1 To 4
                            LineInfo(K + I, J) = Val(CString(J - 1))
                        Next J
                    Next I
                    Control(11) = Control(11) + I
                Case "SURBIS"
                    InputString = objReader.ReadLine()
                    ' Control2(5) holds the point count, and each point is an x,y pair in
                    ' Fsurface1.
                    Control2(5) = Val(InputString)
                    For I = 0 To Control2(5) - 1
                        InputString = objReader.ReadLine() : Get_Text0(InputString, 2)
                        Fsurface1(I, 0) = Val(CString(0))
                        Fsurface1(I, 1) = Val(CString(1))
                    Next
                    Control(20) = 3
                Case "SPENCR"
                    InputString = objReader.ReadLine()
                    ' The value on the next line is stored as read; export writes a SPENCR section
                    ' only when Control(19) is 1.
                    Control(19) = Val(InputString)
                Case "EXECUT"
                    ' Continue While only moves on to the next line, so reading carries on after
                    ' EXECUT until the end of the file.
                    Continue While
            End Select
        End While

        ' Bounds scan: TempYP collects the largest end x (column 3) and TempXP the largest y from
        ' columns 2 and 4, both starting from -999999.
        TempYP = -999999 : TempXP = -999999

        For I = 0 To Control(11) - 1
            If LineInfo(I, 3) > TempYP Then TempYP = LineInfo(I, 3)
            If LineInfo(I, 2) > TempXP Then TempXP = LineInfo(I, 2)
            If LineInfo(I, 4) > TempXP Then TempXP = LineInfo(I, 4)
        Next I
        ' The extent adds a 10% margin beyond the largest values, measured from the origin.
        ' Example: largest x 200 and largest y 50 with origin (0,0) give X1 = 220 and Y1 = 55.
        X1 = TempYP + (TempYP - X0) * 0.1 : Y1 = TempXP + (TempXP - Y0) * 0.1

        objReader.Close()
        FileType = 1
        Arrange()

eHandler:
        Resume Next
    End Sub
    ''' <summary>
    ''' Returns the profile's y at XX by linear interpolation on the first of the first Control(0)
    ''' rows whose x range contains XX, which expects start x not above end x. Example: a row from
    ''' (0,0) to (10,5) gives 2 at XX = 4. When no row spans XX, the result is 0.
    ''' </summary>
    Function InterceptY(ByVal XX As Single) As Single
        Dim I As Integer, Xs, Xe, Ys, Ye, YY As Single

        For I = 0 To Control(0) - 1
            Xs = LineInfo(I, 1) : Xe = LineInfo(I, 3)
            ' Endpoints count as inside, so at a vertex shared by two rows the earlier row
            ' answers.
            If (Xs <= XX And Xe >= XX) Then
                Ys = LineInfo(I, 2) : Ye = LineInfo(I, 4)
                YY = (XX - Xs) * (Ye - Ys) / (Xe - Xs) + Ys
                Return YY
            End If
        Next

        Return 0

    End Function

    ''' <summary>
    ''' Every ENTITIES section found is handed to DXFLineReadPro, which consumes lines up to its
    ''' ENDSEC. Units are set to feet and pounds before parsing, and afterwards the same extent rule
    ''' as the STABL reader applies, with Arrange1 run before Arrange.
    ''' </summary>
    Sub DXFFileReadPro()
        'Open input file
        On Error GoTo eHandler

        Dim objReader As New StreamReader(TempFilename), I As Integer, InputString As String
        Units(0) = "ft" : Units(1) = "lb"
        Setting.Units_Setting()
        X0 = 0 : Y0 = 0

        While objReader.Peek() <> -1
            InputString = objReader.ReadLine() : InputString = Trim(InputString)
            If InputString = "ENTITIES" Then
                DXFLineReadPro(objReader)
            End If


        End While
        ' Same bounds scan as the STABL reader: TempVar1 tracks the largest end x and TempVar2 the
        ' largest y of either end.
        Dim TempVar1, TempVar2 As Single

        TempVar1 = -999999 : TempVar2 = -999999

        For I = 0 To Control(11) - 1
            If LineInfo(I, 3) > TempVar1 Then TempVar1 = LineInfo(I, 3)
            If LineInfo(I, 2) > TempVar2 Then TempVar2 = LineInfo(I, 2)
            If LineInfo(I, 4) > TempVar2 Then TempVar2 = LineInfo(I, 4)
        Next I
        X1 = TempVar1 + (TempVar1 - X0) * 0.1 : Y1 = TempVar2 + (TempVar2 - Y0) * 0.1

        objReader.Close()
        FileType = 1
        Arrange1()
        Arrange()

eHandler:
        Resume Next
    End Sub

    ''' <summary>
    ''' Parses DXF group-code and value line pairs until a line reads ENDSEC. Each LINE and each
    ''' LWPOLYLINE segment is appended as a kind-1 row at Control(11), and the counter is then
    ''' advanced.
    ''' </summary>
    Sub DXFLineReadPro(ByVal objReader As StreamReader)
        On Error GoTo eHandler
        Dim InputString, InputString2, InputString3, InputString4 As String, K As Integer
        Dim X1, A, B As Single

        InputString3 = ""
        While InputString3 <> "ENDSEC"
            InputString3 = objReader.ReadLine() : InputString3 = Trim(InputString3)

            If InputString3 = "LINE" Then
                K = Control(11)
                InputString2 = ""
                ' Lines are skipped up to group code 10. The reader then assumes the fixed order
                ' 10, 20, 30, 11, 21, 31, reading each value and discarding the code lines between
                ' them.
                While InputString2 <> "10"
                    InputString2 = objReader.ReadLine() : InputString2 = Trim(InputString2)
                End While
                InputString = objReader.ReadLine() : LineInfo(K, 1) = Val(InputString)
                InputString4 = objReader.ReadLine()
                InputString = objReader.ReadLine() : LineInfo(K, 2) = Val(InputString)
                InputString4 = objReader.ReadLine()
                ' The z values land in the local X1, which shadows the module's extent X1, so they
                ' are dropped without touching it.
                InputString = objReader.ReadLine() : X1 = Val(InputString)
                InputString4 = objReader.ReadLine()
                InputString = objReader.ReadLine() : LineInfo(K, 3) = Val(InputString)
                InputString4 = objReader.ReadLine()
                InputString = objReader.ReadLine() : LineInfo(K, 4) = Val(InputString)
                InputString4 = objReader.ReadLine()
                InputString = objReader.ReadLine() : X1 = Val(InputString)
                LineInfo(K, 0) = 1
                ' Rows are stored left to right: if start x exceeds end x the endpoints swap, so
                ' (5,2)-(1,7) becomes (1,7)-(5,2), the order InterceptY's range test relies on.
                If LineInfo(K, 1) > LineInfo(K, 3) Then
                    A = LineInfo(K, 1) : B = LineInfo(K, 2)
                    LineInfo(K, 1) = LineInfo(K, 3) : LineInfo(K, 2) = LineInfo(K, 4)
                    LineInfo(K, 3) = A : LineInfo(K, 4) = B
                End If
                Control(11) = Control(11) + 1
            End If
            If InputString3 = "LWPOLYLINE" Then
                K = Control(11)
                InputString2 = ""
                While InputString2 <> "10"
                    InputString2 = objReader.ReadLine() : InputString2 = Trim(InputString2)
                End While

                ' LWPOLYLINE vertices carry no z, so the first vertex needs only its x and the y
                ' after code 20; it becomes the first row's start.
                InputString = objReader.ReadLine() : LineInfo(K, 1) = Val(InputString)
                InputString4 = objReader.ReadLine()
                InputString = objReader.ReadLine() : LineInfo(K, 2) = Val(InputString)
                ' Each further code 10 is a new vertex. It closes the current row and seeds the
                ' next row's start with this vertex, before the row's ends are put left to right.
                ' The first line that is not code 10 ends the polyline, and the seeded start after
                ' the last vertex stays uncounted.
                While True
10:                 InputString2 = objReader.ReadLine() : InputString2 = Trim(InputString2)
                    If InputString2 = "10" Then
                        InputString = objReader.ReadLine() : LineInfo(K, 3) = Val(InputString)
                        InputString4 = objReader.ReadLine()
                        InputString = objReader.ReadLine() : LineInfo(K, 4) = Val(InputString)
                        LineInfo(K, 0) = 1
                        LineInfo(K + 1, 1) = LineInfo(K, 3)
                        LineInfo(K + 1, 2) = LineInfo(K, 4)
                        ' The seed is copied before this swap, so the next row starts at the
                        ' vertex just read and consecutive segments stay joined even when this one
                        ' is flipped.
                        If LineInfo(K, 1) > LineInfo(K, 3) Then
                            A = LineInfo(K, 1) : B = LineInfo(K, 2)
                            LineInfo(K, 1) = LineInfo(K, 3) : LineInfo(K, 2) = LineInfo(K, 4)
                            LineInfo(K, 3) = A : LineInfo(K, 4) = B
                        End If
                        Control(11) = Control(11) + 1
                        K = Control(11)
                        InputString2 = ""
                        ' GoTo 10 re-enters the loop at its read line; the surrounding While True
                        ' is left only through Exit While.
                        GoTo 10
                    Else
                        Exit While
                    End If
                End While
            End If
        End While

eHandler:
        Resume Next
    End Sub

    ''' <summary>
    ''' Writes the model as a STABL data file. It refuses, setting NStabl to 0, when Control(17),
    ''' Control(14) or Control2(2) is positive. Otherwise it calls Arrange and writes PROFILE, SOIL,
    ''' WATER, LOADS, LIMITS, EQUAKE and SPENCR, then one search section chosen by Control(20). The
    ''' Yes/No choice only affects BLOCK, where STABL5 gets an extra line.
    ''' </summary>
    Sub STABLFileExport()

        Dim Slope, y1, X1, Tempx2, Tempy2, Slope2, DeltaX As Single
        Dim I, J, K As Integer, TempString, TempString2, TempString3 As String
        Dim SI As Integer, SK As Integer

        Dim OutputFile As StreamWriter
        Dim retVal As Integer
        Dim Temp(10) As String
        Dim FileSTABL5 As Boolean, answer As Integer

        ' From here on, errors resume at the next statement, so a failed write continues with the
        ' following lines.
        On Error GoTo eHandler

        answer = MsgBox("Convert to STABL5, click (Yes), Convert to STABL6, click (No)", vbYesNo, "STABL")
        If answer = vbYes Then
            FileSTABL5 = True
        Else
            FileSTABL5 = False
        End If

        NStabl = 1
        If Control(17) > 0 Or Control(14) > 0 Or Control2(2) > 0 Then
            NStabl = 0
            MsgBox("This file cannot be transferred to STABL file")
            Exit Sub
        End If

        Arrange()

        With VSMain.SaveFD
        .InitialDirectory = "C:\Visual Slope"
        .Title = "Save Visual Slope File"
        .Filter = "STABL File (*.DAT)|*.DAT|StedWin File (*.si)|*.si"
        End With

        'Open for output.
        retVal = VSMain.SaveFD.ShowDialog()
        ' A ShowDialog result of 2 is DialogResult.Cancel, so cancelling writes nothing.
        If retVal = 2 Then Exit Sub
        Dim InputFile As String
        InputFile = VSMain.SaveFD.FileName
        ' The file is deleted and then reopened with append off, so none of its old content
        ' remains.
        File.Delete(InputFile)
        OutputFile = New StreamWriter(InputFile, False)

        ' First line: the PROFILE keyword padded to 14 columns, the file path fixed to 40 columns,
        ' a version tag, and the origin in 3- and 5-column fields.
        TempString = "PROFILE       "
        TempString2 = InputFile
        TempString2 = TextLength(TempString2, 40)
        TempString = TempString & TempString2
        TempString = TempString & "PCSTABL Version 6H /O("
        TempString2 = Format(X0, "##0.")
        TempString2 = TextLength(TempString2, 3)
        TempString = TempString & TempString2 & ","
        TempString2 = Format(Y0, "##0.##")
        TempString2 = TextLength(TempString2, 5)
        TempString = TempString & TempString2 & ")"
        ' Second line: JobID(0) in 40 columns followed by JobID(1), fixed to 84 columns, matching
        ' the two 40-column fields the reader takes with Mid.
        TempString2 = JobID(0)
        TempString2 = TextLength(TempString2, 40)
        TempString2 = TempString2 & JobID(1)
        TempString2 = TextLength(TempString2, 84)

        ' Soil names follow the 6-column keyword in 8-column slots, where the reader expects them;
        ' Temp holds indices 0 to 10.
        TempString3 = "SOIL  "

        For J = 0 To Control(18) - 1
            SoilName(J) = Trim(SoilName(J))
            Temp(J) = SoilName(J)
            Temp(J) = TextLength(Temp(J), 8)
            TempString3 = TempString3 & Temp(J)
        Next

        OutputFile.WriteLine(TempString)
        OutputFile.WriteLine(TempString2)

        ' The count line carries NL1 and Control(0); rows 0 to NL1-1 are then written relative to
        ' X0, Y0, with the fifth column as a number string.
        CString(0) = NL1 : CString(1) = Control(0)
        OutputFile.WriteLine(One_Line_String2(1))

        For I = 0 To NL1 - 1
            CString(0) = Format(LineInfo(I, 1) - X0, "0.#0")
            CString(1) = Format(LineInfo(I, 2) - Y0, "0.#0")
            CString(2) = Format(LineInfo(I, 3) - X0, "0.#0")
            CString(3) = Format(LineInfo(I, 4) - Y0, "0.#0")
            CString(4) = Str(LineInfo(I, 5))
            OutputFile.WriteLine(One_Line_String2(4))
        Next

        If Control(18) > 0 Then
            OutputFile.WriteLine(TempString3)
            CString(0) = Str(Control(18))
            OutputFile.WriteLine(One_Line_String2(0))


            For I = 0 To Control(18) - 1
                ' When Control2(1) is -1, soil values are scaled by partial factors: columns 0 and
                ' 1 by PartialF(3), column 2 by PartialF(5) and column 3 by PartialF(4), while
                ' columns 4 and 5 are written as stored.
                If Control2(1) = -1 Then
                    CString(0) = Format(SoilProp(I, 0) * PartialF(3), "0.#0")
                    CString(1) = Format(SoilProp(I, 1) * PartialF(3), "0.#0")
                    CString(2) = Format(SoilProp(I, 2) * PartialF(5), "0.#0")
                    CString(3) = Format(SoilProp(I, 3) * PartialF(4), "0.#0")
                    CString(4) = Format(SoilProp(I, 4), "0.#0")
                    CString(5) = Format(SoilProp(I, 5), "0.#0")
                Else
                    For K = 0 To 5
                        CString(K) = Format(SoilProp(I, K), "0.#0")
                    Next
                End If
                ' The seventh field is written as 1 for every soil, giving seven values per line
                ' as the reader expects.
                CString(6) = Str("1") 'cstring(6)=ru
                OutputFile.WriteLine(One_Line_String2(6))
            Next

        End If

        ' SI walks LineInfo. It starts after the NL1 profile rows and advances past the water
        ' rows, then Control(3) rows, then the loads, so each later section reads its rows from
        ' where the previous one stopped.
        SI = NL1
        If Control(2) > 0 Then
            SK = NWATER + 1

            OutputFile.WriteLine("WATER")
            CString(0) = SK
            CString(1) = Format(WNG(0), "0.#0")
            OutputFile.WriteLine(One_Line_String2(1))
            ' NWATER+1 water lines are written. Each line writes NWaterPoints(I)+1 points: the
            ' start of each of its rows, then the end of its last row. Example: rows 10 and 11
            ' write their two starts and row 11's end.
            For I = 0 To NWATER
                CString(0) = Str(NWaterPoints(I) + 1)
                OutputFile.WriteLine(One_Line_String2(0))
                If NWaterPoints(I) = 1 Then
                    CString(0) = Format(LineInfo(SI, 1) - X0, "0.#0")
                    CString(1) = Format(LineInfo(SI, 2) - Y0, "0.#0")
                    OutputFile.WriteLine(One_Line_String2(1))
                    CString(0) = Format(LineInfo(SI, 3) - X0, "0.#0")
                    CString(1) = Format(LineInfo(SI, 4) - Y0, "0.#0")
                    OutputFile.WriteLine(One_Line_String2(1))
                    SI = SI + 1
                Else
                    For J = 1 To NWaterPoints(I)
                        CString(0) = Format(LineInfo(SI, 1) - X0, "0.#0")
                        CString(1) = Format(LineInfo(SI, 2) - Y0, "0.#0")
                        OutputFile.WriteLine(One_Line_String2(1))
                        SI = SI + 1
                    Next
                    CString(0) = Format(LineInfo(SI - 1, 3) - X0, "0.#0")
                    CString(1) = Format(LineInfo(SI - 1, 4) - Y0, "0.#0")
                    OutputFile.WriteLine(One_Line_String2(1))
                End If
            Next I
        End If
        SI = SI + Control(3)

        If Control(4) > 0 Then

            OutputFile.WriteLine("LOADS")
            CString(0) = Str(Control(4))
            OutputFile.WriteLine(One_Line_String2(0))

            For I = SI To SI + Control(4) - 1

                ' Column 5 holds a 1-based LoadInfo index (the STABL reader stores I-J+1), so
                ' subtracting 1 gives the LoadInfo row.
                SK = LineInfo(I, 5) - 1
                CString(0) = Format(LineInfo(I, 1) - X0, "0.#0")
                CString(1) = Format(LineInfo(I, 3) - X0, "0.#0")
                ' With partial factors on, positive loads are scaled by PartialF(1) and the rest
                ' by PartialF(0); with them off, LoadInfo columns 0 and 1 are added. Each line
                ' holds start x, end x, the load and a fixed 0.00.
                If Control2(1) = -1 Then
                    If LoadInfo(SK, 0) > 0 Then
                        CString(2) = Format(LoadInfo(SK, 0) * PartialF(1), "0.#0")
                        CString(3) = "0.00"
                        OutputFile.WriteLine(One_Line_String2(3))
                    Else
                        CString(2) = Format(LoadInfo(SK, 0) * PartialF(0), "0.#0")
                        CString(3) = "0.00"
                        OutputFile.WriteLine(One_Line_String2(3))
                    End If
                Else
                    CString(2) = Format(LoadInfo(SK, 0) + LoadInfo(SK, 1), "0.#0")
                    CString(3) = "0.00"
                    OutputFile.WriteLine(One_Line_String2(3))
                End If
            Next

        End If

        SI = SI + Control(4)

        If (Control(5) + Control(10)) > 0 Then

            OutputFile.WriteLine("LIMITS")

            ' The second count field is the number of limit rows that rise from start to end; the
            ' first adds Control(10) to the Control(5) rows written.
            SK = 0
            For I = SI To SI + Control(5) - 1
                If LineInfo(I, 2) < LineInfo(I, 4) Then
                    SK = SK + 1
                End If
            Next
            CString(0) = Str(Control(5) + Control(10))
            CString(1) = Str(SK)
            OutputFile.WriteLine(One_Line_String2(1))

            For I = SI To SI + Control(5) - 1
                CString(0) = Format(LineInfo(I, 1) - X0, "0.#0")
                CString(1) = Format(LineInfo(I, 2) - Y0, "0.#0")
                CString(2) = Format(LineInfo(I, 3) - X0, "0.#0")
                CString(3) = Format(LineInfo(I, 4) - Y0, "0.#0")
                OutputFile.WriteLine(One_Line_String2(3))
            Next

        End If

        If Control(15) = 1 Then
            OutputFile.WriteLine("EQUAKE")
            ' With partial factors on, the first two seismic values are scaled by PartialF(2) and
            ' the third is written as stored.
            If Control2(1) = -1 Then

                CString(0) = Format(SeismicInfo(1) * PartialF(2), "0.#0")
                CString(1) = Format(SeismicInfo(0) * PartialF(2), "0.#0")
                CString(2) = Format(SeismicInfo(2), "0.#0")
                OutputFile.WriteLine(One_Line_String2(2))
            Else
                CString(0) = Format(SeismicInfo(1), "0.#0")
                CString(1) = Format(SeismicInfo(0), "0.#0")
                CString(2) = Format(SeismicInfo(2), "0.#0")
                OutputFile.WriteLine(One_Line_String2(2))
            End If

        End If

        If Control(19) = 1 Then
            OutputFile.WriteLine("SPENCR")
            ' The angle comes from a run, the last profile row's end x minus the first row's start
            ' x, and a rise, the sum of each profile row's rise, converted to degrees with 3.14.
            ' Example: rise 10 over run 20 gives atan(0.5) = 0.4636, about 26.58 degrees.
            X1 = LineInfo(Control(0) - 1, 3) - LineInfo(0, 1)
            y1 = 0
            For I = 0 To Control(0) - 1
                y1 = y1 + LineInfo(I, 4) - LineInfo(I, 2)
            Next
            Slope = System.Math.Atan(y1 / X1) * 180 / 3.14
            CString(0) = Format(Slope, "0.#0")
            OutputFile.WriteLine(One_Line_String2(0))
        End If

        Select Case Control(20)
            Case 1
                OutputFile.WriteLine("CIRCL2")
                ' Both grid counts are written as the integer square root of Circular(4), undoing
                ' the product the reader stored; all four Circular values are then offset by X0.
                I = Int(Math.Sqrt(Circular(4)))
                CString(0) = Str(I)
                CString(1) = Str(I)
                OutputFile.WriteLine(One_Line_String2(1))
                CString(0) = Format(Circular(0) - X0, "0.#0")
                CString(1) = Format(Circular(1) - X0, "0.#0")
                CString(2) = Format(Circular(2) - X0, "0.#0")
                CString(3) = Format(Circular(3) - X0, "0.#0")
                OutputFile.WriteLine(One_Line_String2(3))

                CString(0) = Format(0, "0.00")
                ' The last line holds (Circular(3) - Circular(0)) * 3.14 / 160 in its second
                ' field. Example: 10 and 90 give 80 * 3.14 / 160 = 1.57. The reader skips this
                ' line.
                X1 = Circular(0) : y1 = Circular(3) : DeltaX = y1 - X1
                Slope2 = DeltaX * 3.14 / 160
                CString(1) = Format(Slope2, "0.#0")
                CString(2) = Format(0, "0.00")
                CString(3) = Format(0, "0.00")
                OutputFile.WriteLine(One_Line_String2(3))
            Case 5

                ' Same output as CIRCL2 under the RANDOM keyword.
                OutputFile.WriteLine("RANDOM")
                I = Int(Math.Sqrt(Circular(4)))
                CString(0) = Str(I)
                CString(1) = Str(I)
                OutputFile.WriteLine(One_Line_String2(1))
                CString(0) = Format(Circular(0) - X0, "0.#0")
                CString(1) = Format(Circular(1) - X0, "0.#0")
                CString(2) = Format(Circular(2) - X0, "0.#0")
                CString(3) = Format(Circular(3) - X0, "0.#0")
                OutputFile.WriteLine(One_Line_String2(3))

                CString(0) = Format(0, "0.00")
                X1 = Circular(0) : y1 = Circular(3) : DeltaX = y1 - X1
                Slope2 = DeltaX * 3.14 / 160
                CString(1) = Format(Slope2, "0.#0")
                CString(2) = Format(0, "0.00")
                CString(3) = Format(0, "0.00")
                OutputFile.WriteLine(One_Line_String2(3))
            Case 2
                ' The third header field is the straight distance from the first box's first point
                ' to the last box's second point, times 3.14 / 120. Example: (0,0) to (72,96) is
                ' 120, which gives 3.14.
                Boxnum = Control(13)
                X1 = BlockInfo(0, 0) : y1 = BlockInfo(0, 1)
                Tempx2 = BlockInfo(Boxnum - 1, 2) : Tempy2 = BlockInfo(Boxnum - 1, 3)
                DeltaX = Math.Sqrt((X1 - Tempx2) ^ 2 + (y1 - Tempy2) ^ 2)
                Slope2 = DeltaX * 3.14 / 120
                OutputFile.WriteLine("BLOCK")

                If FileSTABL5 = True Then
                    CString(0) = "1"
                    CString(1) = "2"
                    OutputFile.WriteLine(One_Line_String2(1))
                End If

                CString(0) = Str(Control(16))
                CString(1) = Str(Boxnum)
                CString(2) = Format(Slope2, "0.#0")
                OutputFile.WriteLine(One_Line_String2(2))
                ' Each box row has two points offset by the origin and a fifth value written as
                ' stored.
                For I = 0 To Boxnum - 1
                    CString(0) = Format(BlockInfo(I, 0) - X0, "0.#0")
                    CString(1) = Format(BlockInfo(I, 1) - Y0, "0.#0")
                    CString(2) = Format(BlockInfo(I, 2) - X0, "0.#0")
                    CString(3) = Format(BlockInfo(I, 3) - Y0, "0.#0")
                    CString(4) = Format(BlockInfo(I, 4), "0.#0")
                    OutputFile.WriteLine(One_Line_String2(4))
                Next

            Case 3
                ' Interc works on the shared U1, W1, U2, W2. It runs on the first two points, with
                ' U1, W1 taken back as the new first point, and on the last two, with U2, W2 taken
                ' back as the new last point, so at least two points are needed.
                NFailedPoint = Control2(5)
                U1 = Fsurface1(0, 0) : W1 = Fsurface1(0, 1)
                U2 = Fsurface1(1, 0) : W2 = Fsurface1(1, 1)
                Interc(0)
                Fsurface1(0, 0) = U1 : Fsurface1(0, 1) = W1
                U1 = Fsurface1(NFailedPoint - 2, 0) : W1 = Fsurface1(NFailedPoint - 2, 1)
                U2 = Fsurface1(NFailedPoint - 1, 0) : W2 = Fsurface1(NFailedPoint - 1, 1)
                Interc(1)
                Fsurface1(NFailedPoint - 1, 0) = U2 : Fsurface1(NFailedPoint - 1, 1) = W2
                OutputFile.WriteLine("SURBIS")
                CString(0) = Str(NFailedPoint)
                OutputFile.WriteLine(One_Line_String2(0))
                For I = 0 To NFailedPoint - 1
                    CString(0) = Format(Fsurface1(I, 0) - X0, "0.#0")
                    CString(1) = Format(Fsurface1(I, 1) - Y0, "0.#0")
                    OutputFile.WriteLine(One_Line_String2(1))
                Next

                ' EXECUT is written only after a SURBIS section.
                OutputFile.WriteLine("EXECUT")
        End Select

        OutputFile.Close()

eHandler:
        Resume Next
    End Sub
    ''' <summary>
    ''' Joins CString(0) to CString(N), each trimmed, with single spaces, so N is the last index and
    ''' N+1 fields appear. Example: N = 1 with "3" and " 4" gives "3 4".
    ''' </summary>
    Function One_Line_String2(ByVal N As Integer) As String
        Dim LR As Integer

        One_Line_String2 = ""
        For LR = 0 To N
            If (LR < N) Then
                One_Line_String2 = One_Line_String2 & Trim(CString(LR)) & " "
            Else
                One_Line_String2 = One_Line_String2 & Trim(CString(LR))
            End If
        Next LR
    End Function

    ''' <summary>
    ''' Writes every LineInfo row, after Arrange, as a LINE on layer 0 with z = 0 inside one
    ''' ENTITIES section. The codes follow the order 10, 20, 30, 11, 21, 31 that DXFLineReadPro
    ''' reads.
    ''' </summary>
    Sub DXFFileExport()
        On Error GoTo eHandler

        Arrange()

        With VSMain.SaveFD
        .InitialDirectory = "C:\Visual Slope"
        .Title = "Save Visual Slope File"
        .Filter = "AutoCAD File (*.DXF)|*.DXF"
        End With

        'Open for output.
        Dim retVal As Integer = VSMain.SaveFD.ShowDialog()
        If retVal = 2 Then Exit Sub
        Dim InputFile As String
        Dim I As Integer
        InputFile = VSMain.SaveFD.FileName

        File.Delete(InputFile)
        Dim OutputFile As StreamWriter = New StreamWriter(InputFile, False)

        OutputFile.WriteLine("0")
        OutputFile.WriteLine("SECTION")
        OutputFile.WriteLine("2")
        OutputFile.WriteLine("ENTITIES")
        For I = 0 To Control(11) - 1
            OutputFile.WriteLine("0")
            OutputFile.WriteLine("LINE")
            OutputFile.WriteLine("8")
            OutputFile.WriteLine("0")
            OutputFile.WriteLine("10")
            OutputFile.WriteLine(Str(LineInfo(I, 1)))
            OutputFile.WriteLine("20")
            OutputFile.WriteLine(Str(LineInfo(I, 2)))
            OutputFile.WriteLine("30")
            OutputFile.WriteLine("0")
            OutputFile.WriteLine("11")
            OutputFile.WriteLine(Str(LineInfo(I, 3)))
            OutputFile.WriteLine("21")
            OutputFile.WriteLine(Str(LineInfo(I, 4)))
            OutputFile.WriteLine("31")
            OutputFile.WriteLine("0")
        Next
        OutputFile.WriteLine("0")
        OutputFile.WriteLine("ENDSEC")
        OutputFile.WriteLine("0")
        OutputFile.WriteLine("EOF")
        OutputFile.Close()

eHandler:
        Resume Next
    End Sub

    ''' <summary>
    ''' Writes the same lines as DXFFileExport but without calling Arrange, plus the surface in
    ''' slice 0 of SURFC. Its first NTenPoint(0) points are copied to Fsurface and joined by
    ''' Npoint-1 LINE entities, so fewer than two points add no surface lines.
    ''' </summary>
    Sub DXFFileExport2()
        On Error GoTo eHandler

        With VSMain.SaveFD
        .InitialDirectory = "C:\Visual Slope"
        .Title = "Save Visual Slope File"
        .Filter = "AutoCAD File (*.DXF)|*.DXF"
        End With

        'Open for output.
        Dim retVal As Integer = VSMain.SaveFD.ShowDialog()
        If retVal = 2 Then Exit Sub
        Dim InputFile As String
        InputFile = VSMain.SaveFD.FileName

        File.Delete(InputFile)
        Dim OutputFile As StreamWriter = New StreamWriter(InputFile, False), I, K As Integer

        OutputFile.WriteLine("0")
        OutputFile.WriteLine("SECTION")
        OutputFile.WriteLine("2")
        OutputFile.WriteLine("ENTITIES")
        For I = 0 To Control(11) - 1
            OutputFile.WriteLine("0")
            OutputFile.WriteLine("LINE")
            OutputFile.WriteLine("8")
            OutputFile.WriteLine("0")
            OutputFile.WriteLine("10")
            OutputFile.WriteLine(Str(LineInfo(I, 1)))
            OutputFile.WriteLine("20")
            OutputFile.WriteLine(Str(LineInfo(I, 2)))
            OutputFile.WriteLine("30")
            OutputFile.WriteLine("0")
            OutputFile.WriteLine("11")
            OutputFile.WriteLine(Str(LineInfo(I, 3)))
            OutputFile.WriteLine("21")
            OutputFile.WriteLine(Str(LineInfo(I, 4)))
            OutputFile.WriteLine("31")
            OutputFile.WriteLine("0")
        Next

        For K = 0 To NTenPoint(0) - 1
            Fsurface(K, 0) = SURFC(K, 0, 0) : Fsurface(K, 1) = SURFC(K, 1, 0)
        Next
        Npoint = NTenPoint(0)
        For I = 0 To Npoint - 2
            OutputFile.WriteLine("0")
            OutputFile.WriteLine("LINE")
            OutputFile.WriteLine("8")
            OutputFile.WriteLine("0")
            OutputFile.WriteLine("10")
            OutputFile.WriteLine(Str(Fsurface(I, 0)))
            OutputFile.WriteLine("20")
            OutputFile.WriteLine(Str(Fsurface(I, 1)))
            OutputFile.WriteLine("30")
            OutputFile.WriteLine("0")
            OutputFile.WriteLine("11")
            OutputFile.WriteLine(Str(Fsurface(I + 1, 0)))
            OutputFile.WriteLine("21")
            OutputFile.WriteLine(Str(Fsurface(I + 1, 1)))
            OutputFile.WriteLine("31")
            OutputFile.WriteLine("0")
        Next
        OutputFile.WriteLine("0")
        OutputFile.WriteLine("ENDSEC")
        OutputFile.WriteLine("0")
        OutputFile.WriteLine("EOF")
        OutputFile.Close()

eHandler:
        Resume Next
    End Sub

    Function TextLength(ByVal C As String, ByVal I As Integer) As String
        Dim lI, K, J As Integer
        lI = Len(C)
        If lI < I Then
            K = I - lI
            For J = 1 To K
                C = C & " "
            Next
        Else
            C = Microsoft.VisualBasic.Left(C, I)
        End If

        Return C
    End Function


End Module
