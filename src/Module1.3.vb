' Reads a saved slope model from a text file into the module's shared arrays, and supplies the
' string splitters that reading depends on. FileReadPro checks the header line, then reads fixed
' sections in a set order. The Control and Control2 rows, read early, give the counts and flags
' that decide whether each later section is present and how many lines it takes, so the sections
' must stay in this order. The comma, space and dash splitters clear the shared CString array and
' refill it, so each line's fields must be used before the next split. Get_Text6 and Get_Text4
' instead cut fixed-position digits into ByRef integers.
Partial Module Module1
    '******************************************************************************************

    Public Sub FileReadPro()
        ' Any runtime error resumes at the statement after the one that failed, so a short or
        ' malformed file does not stop the read. It leaves later arrays partly filled with
        ' whatever was parsed.
        On Error GoTo ErrHandler

        Dim linedata, s As String
        Dim i, J, Y As Integer  ' Looping variables.
        Dim N As Integer  ' Loading variables.

        ' Open file.
        Dim TextInput As New System.IO.StreamReader(TempFilename)
        linedata = TextInput.ReadLine         ' Read line of data.
        ' The header is stored in double quotes, so they are stripped before it is matched.
        linedata = linedata.Trim(Chr(34))
        ' N is the index of the last soil property in this format. V3 files carry properties 0 to
        ' 9 and later versions carry 0 to 19, which sets how many fields each soil line has. The
        ' 5.5, 6.0 and current headers all map to Version 6.
        Select Case linedata
            Case "Visual Slope V3"
                Version = 3
                N = 9
            Case "Visual Slope V4"
                Version = 4
                N = 19
            Case "Visual Slope V5"
                Version = 5
                N = 19
            Case "Visual Slope V5.5"
                Version = 6
                N = 19
            Case "Visual Slope V6.0"
                Version = 6
                N = 19
            Case ProgramName
                Version = 6
                N = 19
            Case Else
                MsgBox("This is not a Visual Slope file")
                TextInput.Close()
                Exit Sub
        End Select

        JobID(0) = TextInput.ReadLine         ' Read line of data.
        JobID(1) = TextInput.ReadLine         ' Read line of data.
        JobID(0) = JobID(0).Trim(Chr(34))
        JobID(1) = JobID(1).Trim(Chr(34))

        ' Read Units.
        linedata = TextInput.ReadLine        ' Read line of data.
        ' The units line holds three quoted fields, and the third is the count of decimal places
        ' used for display.
        Call Get_Text(linedata, 3)
        CString(0) = CString(0).Trim(Chr(34))
        CString(1) = CString(1).Trim(Chr(34))
        CString(2) = CString(2).Trim(Chr(34))
        Units(0) = CString(0)
        Units(1) = CString(1)
        Units(9) = CString(2)
        ' A missing decimal count defaults to 2.
        If Units(9) = "" Then Units(9) = 2
        Setting.Units_Setting()

        'set decimal pointed number
        DecimalNumber = "#0."
        ' One "0" is appended per decimal place, so a count of 3 gives "#0.000" and a count of 0
        ' leaves "#0.".
        For i = 1 To Val(Units(9))
            DecimalNumber = DecimalNumber + "0"
        Next i
        linedata = TextInput.ReadLine
        Call Get_Text(linedata, 4)
        X0 = Val(CString(0))
        X1 = Val(CString(1))
        Y0 = Val(CString(2))
        Y1 = Val(CString(3))
        ' Read water depth.  
        linedata = TextInput.ReadLine
        Call Get_Text(linedata, 2)
        WNG(0) = Val(CString(0))
        WNG(1) = Val(CString(1))
        ' A second copy of the four values from the bounds line is kept in X00, X11, Y00 and Y11.
        X00 = X0
        X11 = X1
        Y00 = Y0
        Y11 = Y1

        ' Read model control count.
        linedata = TextInput.ReadLine
        ' Control and Control2 are each one line of 31 numbers, and their entries drive the rest
        ' of the read. Control(11) counts lines, (18) soils, (17) grids, (14) nails, (4) UDLs,
        ' (15) is the seismic flag, (20) the surface kind and (21) remarks. Control2(2) counts
        ' walls, (12) shoring, (0) labels, (14) is the shoring flag, (15) counts freezing and (21)
        ' counts stages.
        Call Get_Text(linedata, 31)
        For i = 0 To 30
            Control(i) = Val(CString(i))
        Next i

        linedata = TextInput.ReadLine
        Call Get_Text(linedata, 31)
        For i = 0 To 30
            Control2(i) = Val(CString(i))
        Next i

        ' Read line data.
        Y = Control(11)
        ' Each line record is seven numbers stored in one row of LineInfo.
        If Y > 0 Then
            For i = 0 To Y - 1
                linedata = TextInput.ReadLine()    ' Read line of data.
                Call Get_Text(linedata, 7)
                For J = 0 To 6
                    LineInfo(i, J) = Val(CString(J))
                Next J
            Next i
        End If

        'For mohr-coulumb soil type in version 3,4,5,5.5
        If KeyModule.Keynumber = 1 Then
            ' When Keynumber is 1, line type codes 3, 6, 8, 9 and 10 in column 0 are reset to 0. Y
            ' still holds Control(11) here, so only the rows just read are touched.
            For i = 0 To Y - 1
                If LineInfo(i, 0) = 6 Then LineInfo(i, 0) = 0
                If LineInfo(i, 0) = 3 Then LineInfo(i, 0) = 0
                If LineInfo(i, 0) = 8 Then LineInfo(i, 0) = 0
                If LineInfo(i, 0) = 9 Then LineInfo(i, 0) = 0
                If LineInfo(i, 0) = 10 Then LineInfo(i, 0) = 0

            Next i
        End If
     

        ' Read soil material properties.
        Y = Control(18)
        If Y > 0 Then
            For i = 0 To Y - 1
                'SoilProp(m,n): m is the specific soil, n is defferent property of a soil
                'n: 0=soiltype; 1=waterConten(%); 2=Angle;3=c1;4=c2;5=c2,D/B;6=Beta
                'n: 7=qu;8=su0;9=gammasat;10=gamma_a;11=Kae;12=Kpe;13=Se,Sv;14=0.0
                'n: 15=gamma1;16=qu1;17=su01;18=gammasat1;19=gammap1
                'n: 20=gamma2;21=qu2;22=su02;23=gammasat2;24=gammap2

                linedata = TextInput.ReadLine
                ' A soil line is a quoted name followed by N+1 values. For V3 that is 11 fields
                ' with properties 0 to 9, and for later versions 21 fields with properties 0 to
                ' 19.
                Call Get_Text(linedata, N + 2)
                SoilName(i) = CString(0)
                SoilName(i) = SoilName(i).Trim(Chr(34))
                For J = 0 To N
                    SoilProp(i, J) = Val(CString(J + 1))
                Next J
            Next i
        End If

        ' Read grid(material) data.
        Y = Control(17)
        If Y > 0 Then
            For i = 0 To Y - 1
                linedata = TextInput.ReadLine
                ' Grid, nail, wall and shoring lines share one layout, a quoted name then 20
                ' values, and differ only in which count selects them and which arrays receive
                ' them.
                Call Get_Text(linedata, 21)
                GridName(i) = CString(0)
                GridName(i) = GridName(i).Trim(Chr(34))
                For J = 0 To 19
                    GridProp(i, J) = Val(CString(J + 1))
                Next J
            Next i
        End If

        ' Read nail (material) data.
        Y = Control(14)
        If Y > 0 Then
            For i = 0 To Y - 1
                linedata = TextInput.ReadLine
                Call Get_Text(linedata, 21)
                NailName(i) = CString(0)
                NailName(i) = NailName(i).Trim(Chr(34))
                For J = 0 To 19
                    NailProp(i, J) = Val(CString(J + 1))
                Next J
            Next i
        End If

        ' Read wall (material) data.
        Y = Control2(2)
        If Y > 0 Then
            For i = 0 To Y - 1
                linedata = TextInput.ReadLine
                Call Get_Text(linedata, 21)
                WallName(i) = CString(0)
                WallName(i) = WallName(i).Trim(Chr(34))
                For J = 0 To 19
                    WallProp(i, J) = Val(CString(J + 1))
                Next J
            Next i
        End If
        ' Read shoring (material) data.
        Y = Control2(12)
        If Y > 0 Then
            For i = 0 To Y - 1
                linedata = TextInput.ReadLine
                Call Get_Text(linedata, 21)
                ShoringName(i) = CString(0)
                ShoringName(i) = ShoringName(i).Trim(Chr(34))
                For J = 0 To 19
                    ShoringProp(i, J) = Val(CString(J + 1))
                Next J
            Next i
        End If

        ' Read UDL data.
        Y = Control(4)
        If Y > 0 Then
            For i = 0 To Y - 1
                linedata = TextInput.ReadLine
                Call Get_Text(linedata, 3)
                LoadInfo(i, 0) = Val(CString(0))
                LoadInfo(i, 1) = Val(CString(1))
                LoadInfo(i, 2) = Val(CString(2))
            Next i
        End If
        ' Read seismic line.
        If Control(15) = 1 Then
            ' The seismic line exists only when Control(15) is exactly 1, and it holds three
            ' values.
            linedata = TextInput.ReadLine
            Call Get_Text(linedata, 3)
            SeismicInfo(0) = Val(CString(0))
            SeismicInfo(1) = Val(CString(1))
            SeismicInfo(2) = Val(CString(2))
        End If

        ' Read label data.
        Nlabel = Control2(0)
        ' Nlabel keeps the count read from the file even if Control2(0) is cleared below.
        Y = Control2(0)
        If Y > 0 Then
            For i = 0 To Y - 1
                linedata = TextInput.ReadLine
                ' Only Version 6 files store four label values per line. For older files each
                ' label line is still read so the file position stays right, but Control2(0) is
                ' set to 0.
                If Version = 6 Then
                    Call Get_Text(linedata, 4)
                    For J = 0 To 3
                        LabelInfo(i, J) = Val(CString(J))
                    Next J
                Else
                    Control2(0) = 0
                End If
            Next i
        End If

        ' Read circular and non-circular surface data.
        Select Case Control(20)
            ' Kinds 1, 5, 14 and 18 read a single line of five circle values. Kind 2 reads
            ' Control(13) point pairs and kind 3 reads Control2(5) pairs into Fsurface1. Any other
            ' kind reads nothing at this point.
            Case 1
                linedata = TextInput.ReadLine
                Call Get_Text(linedata, 5)
                For i = 0 To 4
                    Circular(i) = Val(CString(i))
                Next i
            Case 5
                linedata = TextInput.ReadLine
                Call Get_Text(linedata, 5)
                For i = 0 To 4
                    Circular(i) = Val(CString(i))
                Next i
            Case 2
                Y = Control(13)
                For i = 0 To Y - 1
                    linedata = TextInput.ReadLine
                    Call Get_Text(linedata, 2)
                    Fsurface1(i, 0) = Val(CString(0))
                    Fsurface1(i, 1) = Val(CString(1))
                Next i
            Case 3
                Y = Control2(5)
                For i = 0 To Y - 1
                    linedata = TextInput.ReadLine
                    Call Get_Text(linedata, 2)
                    Fsurface1(i, 0) = Val(CString(0))
                    Fsurface1(i, 1) = Val(CString(1))
                Next i
            Case 14  'follow the sequence
                linedata = TextInput.ReadLine
                Call Get_Text(linedata, 5)
                For i = 0 To 4
                    Circular(i) = Val(CString(i))
                Next i
            Case 18  'follow the sequence 
                linedata = TextInput.ReadLine
                Call Get_Text(linedata, 5)
                For i = 0 To 4
                    Circular(i) = Val(CString(i))
                Next i
        End Select

        ' Read partial safety factors.
        linedata = TextInput.ReadLine
        ' The partial safety factors are one line of 16 values.
        Call Get_Text(linedata, 16)
        For i = 0 To 15
            PartialF(i) = Val(CString(i))
        Next i
        ' Read STR-IB 1.25
       
        linedata = TextInput.ReadLine
        ' Only rows 1 and 2 of WFactors are loaded from the file.
        Call Get_Text(linedata, 16)
        For i = 0 To 15
            AASHTOLRFD.WFactors(1, i) = Val(CString(i))
        Next i
        ' Read EXT-IIA 1.5 no live.
        linedata = TextInput.ReadLine
        Call Get_Text(linedata, 16)
        For i = 0 To 15
            AASHTOLRFD.WFactors(2, i) = Val(CString(i))
        Next i

        ' Read Water factor.

        linedata = TextInput.ReadLine
        ' Water factors are two lines of nine values, one line per row of WFs.
        Call Get_Text(linedata, 9)
        For i = 0 To 8
            WFs(0, i) = Val(CString(i))
        Next i
        linedata = TextInput.ReadLine
        Call Get_Text(linedata, 9)
        For i = 0 To 8
            WFs(1, i) = Val(CString(i))
        Next i
        'Read addition factors
        For N = 0 To 19
            linedata = TextInput.ReadLine
            Call Get_Text(linedata, 10)
            For J = 0 To 9
                Addition(N * 10 + J) = Val(CString(J))
            Next J
        Next N

        ' Version 3, 4 and 5 files end after the addition factors. Headers from 5.5 onward were
        ' mapped to 6 and so carry on.
        If Version < 5.5 Then TextInput.Close() : Exit Sub
        ' Ten lines of ten names fill AdditionName(0) to AdditionName(99). These fields are kept
        ' as read, without stripping quotes.
        For N = 0 To 9
            linedata = TextInput.ReadLine
            Call Get_Text(linedata, 10)
            For J = 0 To 9
                AdditionName(N * 10 + J) = CString(J)
            Next J
        Next N

        ' The shoring block is read only when Control2(14) is exactly 1. It is a counts line, then
        ' two elevation lines of NSoilLayer fields each, NSupport bracing lines, NStage stage
        ' lines, and 31 lines of 31 table values.
        If Control2(14) = 1 Then
            linedata = TextInput.ReadLine
            Call Get_Text(linedata, 4)
            Shoring.NSoilLayer = Val(CString(0))
            Shoring.NSupport = Val(CString(1))
            Shoring.NStage = Val(CString(2))
            Shoring.WX = Val(CString(3))
            Shoring.IStage = Addition(107)
            ' Staging is switched on only when more than one stage is defined.
            Shoring.StageON = Shoring.NStage > 1
            linedata = TextInput.ReadLine
            ' The field count for the elevation lines comes from the counts line just read, not
            ' from a fixed width.
            Call Get_Text(linedata, Shoring.NSoilLayer)
            For J = 0 To Shoring.NSoilLayer - 1
                Shoring.SoilEle0(J) = Val(CString(J))
            Next J
            linedata = TextInput.ReadLine
            Call Get_Text(linedata, Shoring.NSoilLayer)
            For J = 0 To Shoring.NSoilLayer - 1
                Shoring.SoilEle1(J) = Val(CString(J))
            Next J

            ' Read the global bracing list
            For i = 0 To Shoring.NSupport - 1
                linedata = TextInput.ReadLine
                Call Get_Text(linedata, 4)
                For J = 0 To 3
                    Shoring.BracingList(i, J) = Val(CString(J))
                Next J
            Next i

            ' Read the stage list
            For i = 0 To Shoring.NStage - 1
                linedata = TextInput.ReadLine
                Call Get_Text(linedata, 4)
                For J = 0 To 3
                    Shoring.Stage(i, J) = Val(CString(J))
                Next J
            Next i

            ' Read Excavation information
            For J = 0 To 30
                linedata = TextInput.ReadLine
                Call Get_Text(linedata, 31)
                ' Y is reused here as the column index into the 31 by 31 table.
                For Y = 0 To 30
                    Shoring.StageBracingTable(J, Y, 0) = Val(CString(Y))
                Next Y
            Next J
        End If

        'read the level 0 
        If Control(20) = 10 Then
            ' Surface kind 10 adds a 31 by 31 block that goes to the same level 0 slice. If the
            ' shoring block was also present, these values overwrite it.
            For J = 0 To 30
                linedata = TextInput.ReadLine
                Call Get_Text(linedata, 31)
                For Y = 0 To 30
                    Shoring.StageBracingTable(J, Y, 0) = Val(CString(Y))
                Next Y
            Next J
        End If

        ' Read freezing information
        If Control2(15) > 0 Then
            ' Each freezing record is five values.
            For i = 0 To Control2(15) - 1
                linedata = TextInput.ReadLine
                Call Get_Text(linedata, 5)
                For J = 0 To 4
                    Freezing.FreezeInfo(i, J) = Val(CString(J))
                Next J
            Next i
        End If

        ' Read the remark information
        If Control(21) > 0 Then
            ' All numeric remark rows come first, then the text lines in the same order, so
            ' Remarks(i) pairs with row i of RemarkInfo.
            For i = 0 To Control(21) - 1
                linedata = TextInput.ReadLine
                Call Get_Text(linedata, 4)
                For J = 0 To 3
                    RemarkInfo(i, J) = Val(CString(J))
                Next J
            Next i
            For i = 0 To Control(21) - 1
                linedata = TextInput.ReadLine
                linedata = Trim(linedata)
                Remarks(i) = linedata
            Next i
        End If
        ' If Control2 (21) = 1, it is a multiple-step solution
        If Control2(21) > 0 Then

            ' StageLineinfo is reallocated to 2001 rows of 7 before filling, and RedimOn records
            ' that this was done.
            ReDim FEM2D.StageLineinfo(2000, 6)
            FEM2D.RedimOn = True
            For J = 0 To Control2(21) - 1
                For i = 0 To Control(11) - 1
                    Y = J * Control(11) + i
                    linedata = TextInput.ReadLine()    ' Read line of data.
                    Call Get_Text(linedata, 7)
                    For N = 0 To 6
                        FEM2D.StageLineinfo(Y, N) = Val(CString(N))
                    Next N
                Next i
            Next J
        End If

        TextInput.Close()  ' Close file.
        Exit Sub

ErrHandler:
        ' Execution resumes after the failing statement, which is why the reading code needs no
        ' per-line error checks.
        Resume Next

    End Sub
    '########################################################################################
    ' "Comma Delimited " form

    Public Sub Get_Text0(ByVal A As String, ByVal N As Integer)
        'This program is used to get text from a text string which

        Dim I, J, M As Integer
        Dim ct, s As String

        M = Len(A)
        ' Only the first 31 entries are cleared, so a field index of 31 or more is out of range
        ' for callers.
        Array.Clear(CString, 0, 31)      ' Resets CString to empty string.
        J = 0
        For I = 1 To N          ' Loops until all substrings are read.
            ct = ""
            ' Both commas and spaces end a field, so neighbouring separators give an empty field.
            ' For example, "1, 2" with N=3 gives "1", "" and "2".
            Do Until ct = "," Or ct = " " Or J = M
                ct = A.Substring(J, 1)
                If ct <> "," And ct <> " " Then CString(I - 1) = CString(I - 1) + ct
                J = J + 1
            Loop
        Next I
    End Sub
    ''' <summary>
    ''' Splits A on commas only into CString(0) to CString(N-1), keeping any spaces. For example,
    ''' "1, 2,3" with N=3 gives "1", " 2" and "3". Fields that run past the end of A stay cleared,
    ''' which Val reads as 0.
    ''' </summary>
    Public Sub Get_Text(ByVal A As String, ByVal N As Integer)
        'This program is used to get text from a text string which
        Dim I, J, M As Integer
        Dim ct, s As String

        M = Len(A)
        Array.Clear(CString, 0, 31)      ' Resets CString to empty string.
        J = 0
        For I = 1 To N          ' Loops until all substrings are read.
            ct = ""
            Do Until ct = "," Or J = M
                ct = A.Substring(J, 1)
                If ct <> "," Then CString(I - 1) = CString(I - 1) + ct
                J = J + 1
            Loop
        Next I
    End Sub
    Sub Get_Text6(ByVal A As String, ByRef NSecond As Integer, ByRef NMinute As Integer, ByRef NHour As Integer, ByRef Nmonth As Integer, ByRef Nday As Integer, ByRef Nkey As Integer, ByRef NCopy As Integer)
        A = Trim(A)
        ' The fields are fixed positions: chars 0-1, 2-3, 4-5, then one char, then 7-8, 9-10 and
        ' 11-13. Each substring is converted to an integer implicitly, so the trimmed text must be
        ' at least 14 characters long and all digits.
        NSecond = A.Substring(0, 2)
        NMinute = A.Substring(2, 2)
        NHour = A.Substring(4, 2)
        Nkey = A.Substring(6, 1)
        Nmonth = A.Substring(7, 2)
        Nday = A.Substring(9, 2)
        NCopy = A.Substring(11, 3)
    End Sub
    Sub Get_Text7(ByVal A As String)
        Dim I, J, M As Integer
        Dim F As Integer
        Dim ct, s As String

        A = Trim(A)
        M = Len(A)
        Array.Clear(CString, 0, 31)      ' Resets CString to empty string.
        J = 0
        I = 1
        ' A field ends at the first space after some text. F blocks further advances until a
        ' non-space appears, so a run of spaces counts once: "a  b c" gives "a", "b" and "c".
        While J <= M - 1
            ct = A.Substring(J, 1)
            If ct <> " " Then
                CString(I - 1) = CString(I - 1) + ct
                F = 1
            Else
                If F = 1 Then
                    F = 2
                    I = I + 1
                End If
            End If
            J = J + 1
        End While

    End Sub

    Sub Get_Text5(ByVal A As String, ByVal N As Integer)
        'This program is used to get text from a text string which
        Dim I, J, M As Integer
        Dim ct, s As String

        M = Len(A)
        Array.Clear(CString, 0, 31)      ' Resets CString to empty string.
        J = 0
        ' The first N-1 fields are split on commas as in Get_Text.
        For I = 1 To N - 1          ' Loops until all substrings are read.
            ct = ""
            Do Until ct = "," Or J = M
                ct = A.Substring(J, 1)
                If ct <> "," Then CString(I - 1) = CString(I - 1) + ct
                J = J + 1
            Loop
        Next I
        ct = ""

        ' Everything left is joined into the last field with its commas removed, so "a,b,c,d" with
        ' N=2 gives "a" and "bcd".
        Do Until J = M
            ct = A.Substring(J, 1)
            If ct <> "," Then CString(N - 1) = CString(N - 1) + ct
            J = J + 1
        Loop
    End Sub

    Sub Get_Text2(ByVal A As String, ByVal N As Integer)
        'A is the text string, N is the number of characters
        Dim I, J, M As Integer
        Dim ct, s As String

        Array.Clear(CString, 0, 31)      ' Resets CString to empty string.
        For I = 1 To N          ' Loops until all substrings are read.
            ' A is trimmed before each field, so runs of spaces between fields collapse.
            A = Trim(A)
            M = Len(A)
            J = 0
            ct = ""
            Do Until ct = " " Or J = M
                ct = A.Substring(J, 1)
                If ct <> " " Then CString(I - 1) = CString(I - 1) + ct
                J = J + 1
            Loop
            ' The characters already consumed are dropped, leaving the rest for the next field.
            ' For example, "  12   34 " with N=2 gives "12" and "34".
            A = Right(A, M - J)
        Next I

    End Sub
    Sub Get_Text4(ByVal A As String, ByRef N As Integer, ByRef Nyear As Integer, ByRef Nmonth As Integer, ByRef Nday As Integer, ByRef Nkey As Integer)
        'This subroutine only works for time input in tem file (not for VS4 input file)
        A = Trim(A)
        ' The layout is one char, then chars 1-2, 3-4, one char at 5, and 6-7. The trimmed text
        ' must be at least eight characters long and all digits.
        N = A.Substring(0, 1)
        Nday = A.Substring(1, 2)
        Nyear = A.Substring(3, 2)
        Nkey = A.Substring(5, 1)
        Nmonth = A.Substring(6, 2)
    End Sub
    Sub Get_Text3(ByVal A As String)
        Dim J As Integer
        Dim ct, s As String
        ' If no "-" appears, Substring runs past the end and raises an error. The handler jumps to
        ' Exit Sub and keeps the characters already collected.
        On Error GoTo 14
        Array.Clear(CString, 0, 31)      ' Resets CString to empty string.
        A = Trim(A)
    
        J = 0
        ct = ""
        ' Collects the characters before the first "-" into CString(0), so "12-5" gives "12".
        Do Until ct = "-"
            ct = A.Substring(J, 1)
            If ct <> "-" Then CString(0) = CString(0) + ct
            J = J + 1
        Loop
14:     Exit Sub
    End Sub
End Module
