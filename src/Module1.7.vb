' Writes the current slope model to a comma-separated text file, keeps a recent-files table, draws
' a single geometry line, mirrors the model left to right, and records and restores undo
' snapshots. FileSavePro builds each record by filling the shared CString buffer and calling
' One_Line_String, so the buffer only needs to be valid up to the index passed. The number and
' order of lines are fixed by section counts and flags stored in Control and Control2. Flip calls
' UndoRec before changing anything, so Undo can bring back the state from before the mirror.
Imports System.Data.OleDb
Imports System.IO
Imports System.Math
Partial Module Module1


    ''' <summary>
    ''' Does nothing in trial mode. On any error, control goes to L10, where Resume Next continues
    ''' at the statement after the one that failed, so the remaining sections are still attempted.
    ''' Each record passes the last CString index to One_Line_String, not a field count.
    ''' </summary>
    Public Sub FileSavePro()
        If TrialOn = True Then Exit Sub
        On Error GoTo L10

        File.Delete(TempFilename)
        Dim I, J, Number, K As Integer
        Dim W As StreamWriter = New StreamWriter(TempFilename, False)
        W.WriteLine("Visual Slope V6.0")
        W.WriteLine(JobID(0))
        W.WriteLine(JobID(1))

        CString(0) = Units(0)
        CString(1) = Units(1)
        CString(2) = Units(9)
        W.WriteLine(One_Line_String(2))
        ' Str puts a leading space before non-negative numbers, and One_Line_String trims it, so
        ' Str(5) is written as "5".
        CString(0) = Str(X00)
        CString(1) = Str(X11)
        CString(2) = Str(Y00)
        CString(3) = Str(Y11)
        W.WriteLine(One_Line_String(3))
        CString(0) = Str(WNG(0))
        CString(1) = Str(WNG(1))
        W.WriteLine(One_Line_String(1))

        ' Both control lines hold 31 values. Later sections take their row counts from them:
        ' Control(11) lines, Control(18) soils, Control(17) grids, Control(14) nails, Control2(2)
        ' walls and Control2(12) shoring.
        For I = 0 To 30
            CString(I) = Str(Control(I))
        Next
        W.WriteLine(One_Line_String(30))

        ' Changes the live value as well as the saved one. Whenever more than one shoring stage
        ' exists, the shoring block further down is written.
        If Shoring.NStage > 1 Then Control2(14) = 1
        For I = 0 To 30
            CString(I) = Str(Control2(I))
        Next
        W.WriteLine(One_Line_String(30))

        Number = Control(11)
        If Number > 0 Then
            For I = 0 To Number - 1
                For J = 0 To 6
                    CString(J) = Str(LineInfo(I, J))
                Next
                W.WriteLine(One_Line_String(6))
            Next
        End If

        Number = Control(18)
        If Number > 0 Then
            For I = 0 To Number - 1
                For J = 0 To 19
                    CString(J) = Str(SoilProp(I, J))
                Next
                ' Each named row is written as the name followed by 20 properties, giving 21
                ' comma-separated fields.
                W.WriteLine(SoilName(I) & "," & One_Line_String(19))
            Next
        End If

        Number = Control(17)
        If Number > 0 Then
            For I = 0 To Number - 1
                For J = 0 To 19
                    CString(J) = Str(GridProp(I, J))
                Next
                W.WriteLine(GridName(I) & "," & One_Line_String(19))
            Next
        End If

        Number = Control(14)
        If Number > 0 Then
            For I = 0 To Number - 1
                For J = 0 To 19
                    CString(J) = Str(NailProp(I, J))
                Next
                W.WriteLine(NailName(I) & "," & One_Line_String(19))
            Next
        End If

        Number = Control2(2)
        If Number > 0 Then
            For I = 0 To Number - 1
                For J = 0 To 19
                    CString(J) = Str(WallProp(I, J))
                Next
                W.WriteLine(WallName(I) & "," & One_Line_String(19))
            Next
        End If

        Number = Control2(12)
        If Number > 0 Then
            For I = 0 To Number - 1
                For J = 0 To 19
                    CString(J) = Str(ShoringProp(I, J))
                Next
                W.WriteLine(ShoringName(I) & "," & One_Line_String(19))
            Next
        End If

        Number = Control(4)
        If Number > 0 Then
            For I = 0 To Number - 1
                CString(0) = Str(LoadInfo(I, 0))
                CString(1) = Str(LoadInfo(I, 1))
                CString(2) = Str(LoadInfo(I, 2))
                W.WriteLine(One_Line_String(2))
            Next
        End If

        If Control(15) = 1 Then
            CString(0) = Str(SeismicInfo(0))
            CString(1) = Str(SeismicInfo(1))
            CString(2) = Str(SeismicInfo(2))
            W.WriteLine(One_Line_String(2))
        End If

        Number = Control2(0)
        If Number > 0 Then
            For I = 0 To Number - 1
                For J = 0 To 3
                    CString(J) = Str(LabelInfo(I, J))
                Next
                W.WriteLine(One_Line_String(3))
            Next
        End If


        ' The surface record depends on Control(20). Cases 1, 5, 14 and 18 write five Circular
        ' values on one line. Case 2 writes Control(13) x,y rows from Fsurface1, and case 3 writes
        ' Control2(5) rows from the same array. Any other value writes nothing here.
        Select Case Control(20)
            Case 1
                For J = 0 To 4
                    CString(J) = Str(Circular(J))
                Next
                W.WriteLine(One_Line_String(4))
            Case 5
                For J = 0 To 4
                    CString(J) = Str(Circular(J))
                Next
                W.WriteLine(One_Line_String(4))
            Case 2
                Number = Control(13)
                For I = 0 To Number - 1
                    CString(0) = Str(Fsurface1(I, 0))
                    CString(1) = Str(Fsurface1(I, 1))
                    W.WriteLine(One_Line_String(1))
                Next
            Case 3
                Number = Control2(5)
                For I = 0 To Number - 1
                    CString(0) = Str(Fsurface1(I, 0))
                    CString(1) = Str(Fsurface1(I, 1))
                    W.WriteLine(One_Line_String(1))
                Next
            Case 14
                For J = 0 To 4
                    CString(J) = Str(Circular(J))
                Next
                W.WriteLine(One_Line_String(4))
            Case 18
                For J = 0 To 4
                    CString(J) = Str(Circular(J))
                Next
                W.WriteLine(One_Line_String(4))
        End Select

        For J = 0 To 15
            CString(J) = Str(PartialF(J))
        Next
        W.WriteLine(One_Line_String(15))
        For J = 0 To 15
            CString(J) = Str(AASHTOLRFD.WFactors(1, J))
        Next
        W.WriteLine(One_Line_String(15))
        For J = 0 To 15
            CString(J) = Str(AASHTOLRFD.WFactors(2, J))
        Next
        W.WriteLine(One_Line_String(15))
        For J = 0 To 8
            CString(J) = Str(WFs(0, J))
        Next
        W.WriteLine(One_Line_String(8))
        For J = 0 To 8
            CString(J) = Str(WFs(1, J))
        Next
        W.WriteLine(One_Line_String(8))
        ' Addition is written as 20 lines of 10 values, taken from flat index I*10+J; for example,
        ' I=3 and J=4 give index 34. AdditionName writes only its first 100 entries, as 10 lines.
        For I = 0 To 19
            For J = 0 To 9
                CString(J) = Str(Addition(I * 10 + J))
            Next
            W.WriteLine(One_Line_String(9))
        Next
        For I = 0 To 9
            For J = 0 To 9
                CString(J) = AdditionName(I * 10 + J)
            Next
            W.WriteLine(One_Line_String(9))
        Next
        ' When NSoilLayer is 0, One_Line_String(-1) returns an empty string, so each elevation
        ' line is still written, but blank.
        If Control2(14) = 1 Then
            CString(0) = Shoring.NSoilLayer
            CString(1) = Shoring.NSupport
            CString(2) = Shoring.NStage
            CString(3) = Shoring.WX
            W.WriteLine(One_Line_String(3))

            For I = 0 To Shoring.NSoilLayer - 1
                CString(I) = Str(Shoring.SoilEle0(I))
            Next
            W.WriteLine(One_Line_String(Shoring.NSoilLayer - 1))
            For I = 0 To Shoring.NSoilLayer - 1
                CString(I) = Str(Shoring.SoilEle1(I))
            Next
            W.WriteLine(One_Line_String(Shoring.NSoilLayer - 1))

            For I = 0 To Shoring.NSupport - 1
                For J = 0 To 3
                    CString(J) = Str(Shoring.BracingList(I, J))
                Next
                W.WriteLine(One_Line_String(3))
            Next
            For I = 0 To Shoring.NStage - 1
                For J = 0 To 3
                    CString(J) = Str(Shoring.Stage(I, J))
                Next
                W.WriteLine(One_Line_String(3))
            Next
            ' Always writes the full 31 by 31 slice at third index 0, whatever NStage is.
            For I = 0 To 30
                For J = 0 To 30
                    CString(J) = Str(Shoring.StageBracingTable(I, J, 0))
                Next
                W.WriteLine(One_Line_String(30))
            Next
        End If

        ' Writes the same table again; when both this condition and the shoring flag hold, the
        ' table appears twice in the file.
        If Control(20) = 10 Then
            For I = 0 To 30
                For J = 0 To 30
                    CString(J) = Str(Shoring.StageBracingTable(I, J, 0))
                Next
                W.WriteLine(One_Line_String(30))
            Next
        End If

        If Control2(15) > 0 Then
            For I = 0 To Control2(15) - 1
                For J = 0 To 4
                    CString(J) = Freezing.FreezeInfo(I, J)
                Next
                W.WriteLine(One_Line_String(4))
            Next
        End If

        ' Control(21) governs both remark sections: first the four-field RemarkInfo rows, then one
        ' line of Remarks text per remark.
        If Control(21) > 0 Then
            For I = 0 To Control(21) - 1
                For J = 0 To 3
                    CString(J) = RemarkInfo(I, J)
                Next
                W.WriteLine(One_Line_String(3))
            Next
        End If

        If Control(21) > 0 Then
            For I = 0 To Control(21) - 1
                CString(0) = Remarks(I)
                W.WriteLine(One_Line_String(0))
            Next
        End If

        If Control2(21) > 0 Then
            For I = 0 To Control2(21) - 1
                For J = 0 To Control(11) - 1
                    K = I * Control(11) + J
                    For Number = 0 To 6
                        CString(Number) = FEM2D.StageLineinfo(K, Number)
                    Next
                    W.WriteLine(One_Line_String(6))
                Next
            Next
        End If
        W.Close()
L10:
        Resume Next
    End Sub

    ''' <summary>
    ''' Only names ending in lower-case "slp" are stored. The list is rebuilt with the current file
    ''' first, followed by up to 20 existing entries that differ from it, so reopening a file moves
    ''' it to the top without creating a duplicate. The local CString hides the module buffer.
    ''' </summary>
    Public Sub StoreFileName()
        Dim CString(20) As String
        On Error Resume Next
        If Right(FileName, 3) <> "slp" Then Exit Sub
        Dim NN, I, J, K As Integer
        Dim ROWI As DataRow
        CString(0) = FileName

        K = dsFileName.Tables(dbName).Rows.Count()
        NN = K
        If K > 20 Then
            NN = 20
        End If
        I = 1
        For J = 0 To NN - 1
            If Not CString(0) = dsFileName.Tables(dbName).Rows.Item(J).Item(1) Then
                CString(I) = dsFileName.Tables(dbName).Rows.Item(J).Item(1)
                I = I + 1
            End If
        Next

        ' A command builder is attached to daFileName only on the first call, so that Update can
        ' generate its commands. NStoreFileName is set afterwards to prevent doing this again.
        If NStoreFileName = 0 Then
            Dim CB As OleDbCommandBuilder
            CB = New OleDbCommandBuilder(daFileName)
        End If

        ' Existing rows are rewritten in place, and any growth is appended. For example, with rows
        ' A, B, C and the file D, the list becomes D, A, B, C with I=4: rows 0–2 become D, A, B
        ' and a new row C is added. Reopening B gives B, A, C, and no row is added.
        For J = 0 To K - 1
            dsFileName.Tables(dbName).Rows.Item(J).Item(1) = CString(J)
        Next

        For J = K To I - 1
            ROWI = dsFileName.Tables(dbName).NewRow()
            ROWI.Item(1) = CString(J)
            dsFileName.Tables(dbName).Rows.Add(ROWI)
        Next

        daFileName.Update(dsFileName, dbName)
        FillRecentFiles()
        NStoreFileName = 1
    End Sub

    ''' <summary>
    ''' Starts at index 1, so the first row is kept and every later row is deleted.
    ''' </summary>
    Public Sub ClearTable(ByVal ds As DataSet)
        Dim J, K As Integer

        K = ds.Tables(dbName).Rows.Count()
        For J = 1 To K - 1
            ds.Tables(dbName).Rows.Item(J).Delete()
        Next
    End Sub

    ''' <summary>
    ''' Joins trimmed CString(0) through CString(N) with commas and no trailing comma. N=2 gives
    ''' "a,b,c", N=0 gives a single field, and a negative N gives "".
    ''' </summary>
    Public Function One_Line_String(ByVal N As Integer) As String
        One_Line_String = ""
        Dim I As Integer
        For I = 0 To N
            If I < N Then
                One_Line_String = One_Line_String & Trim(CString(I)) & ","
            Else
                One_Line_String = One_Line_String & Trim(CString(I))
            End If
        Next
    End Function

    ''' <summary>
    ''' Reads the line type and kind from columns 0 and 5 for ReLineDefine. It then maps the
    ''' endpoint coordinates in columns 1–4 to screen positions and centres the two end markers on
    ''' them using fixed offsets.
    ''' </summary>
    Public Sub Single_Line_Draw(ByVal I As Integer)
        Dim M, TP As Integer
        M = LineInfo(I, 0)
        TP = LineInfo(I, 5)
        ReLineDefine(M, I, TP)
        GeoLine(I).X1 = ScreenX(LineInfo(I, 1))
        GeoLine(I).Y1 = ScreenY(LineInfo(I, 2))
        GeoLine(I).X2 = ScreenX(LineInfo(I, 3))
        GeoLine(I).Y2 = ScreenY(LineInfo(I, 4))

        GeoLine(I).Visible = True
        With EndShape1(I)
            .Visible = True
            .Left = GeoLine(I).X1 - 3.5
            .Top = GeoLine(I).Y1 - 3.3
        End With
        With EndShape2(I)
            .Visible = True
            .Left = GeoLine(I).X2 - 3.5
            .Top = GeoLine(I).Y2 - 3.3
        End With
    End Sub

    ''' <summary>
    ''' Mirrors about the vertical line halfway between X0 and X1, so each x becomes X0+X1-x. The
    ''' endpoints swap along with their y values; with X0=0 and X1=100, the line (10,5)-(40,8)
    ''' becomes (60,8)-(90,5). All 301 line rows and all 101 labels are processed whatever the
    ''' counts, and remarks run to Control(21)+1.
    ''' </summary>
    Public Sub Flip()
        UndoRec()
        Dim K, M As Single
        Dim I, J, L As Integer
        K = X1 + X0
        For I = 0 To 300
            M = LineInfo(I, 3)
            LineInfo(I, 3) = K - LineInfo(I, 1)
            LineInfo(I, 1) = K - M
            M = LineInfo(I, 2)
            LineInfo(I, 2) = LineInfo(I, 4)
            LineInfo(I, 4) = M
        Next

        For J = 0 To 100
            LabelInfo(J, 1) = K - LabelInfo(J, 1)
        Next

        For L = 0 To Control(21) + 1
            RemarkInfo(L, 1) = K - RemarkInfo(L, 1)
        Next
        Arrange()
    End Sub

    ''' <summary>
    ''' Saves into a five-slot ring (0–4) indexed by NUndo, with NUndoAv counting the snapshots
    ''' available. Below the limit, both counters advance; at slot 4, NUndo wraps to 0; once NUndoAv
    ''' reaches 4, only NUndo advances. If no case matches, ProgramUndo stays 0 and the current slot
    ''' is overwritten. Starting from -1 and -1, the first call uses slot 0.
    ''' </summary>
    Public Sub UndoRec()
        Dim I, J, K, L, LineStart, LineEnd, ProgramUndo As Integer
        If NUndoAv < 4 And NUndo < 4 Then ProgramUndo = 1
        If NUndo = 4 Then ProgramUndo = 2
        If NUndoAv = 4 And NUndo < 4 Then ProgramUndo = 3
        Select Case ProgramUndo
            Case 1
                NUndoAv = NUndoAv + 1
                NUndo = NUndo + 1
            Case 2
                NUndo = 0
            Case 3
                NUndo = NUndo + 1
        End Select
        ' Only entries 0–20 of Control and Control2 are captured, although the file writes 0–30,
        ' so Undo leaves entries 21–30 as they are.
        For I = 0 To 20
            UControl(NUndo, I) = Control(I)
            UControl2(NUndo, I) = Control2(I)
        Next
        For I = 0 To 300
            For J = 0 To 6
                ULineInfo(NUndo, I, J) = LineInfo(I, J)
            Next
        Next
        For I = 0 To 9
            For J = 0 To 3
                ULoadInfo(NUndo, I, J) = LoadInfo(I, J)
            Next
        Next
        For I = 0 To 19
            For J = 0 To 2
                UTieInfo(NUndo, I, J) = TieInfo(I, J)
            Next
        Next
        For I = 0 To 100
            For J = 0 To 3
                ULabelInfo(NUndo, I, J) = LabelInfo(I, J)
            Next
        Next
        For I = 0 To 200
            For J = 0 To 4
                UFreezInfo(NUndo, I, J) = Freezing.FreezeInfo(I, J)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Copies slot NUndo back into the live arrays and redraws, then steps the ring back. NUndoAv
    ''' drops by one; at -1, NUndo becomes -1, meaning nothing is left to undo. Otherwise NUndo
    ''' wraps from 0 to 4 or decreases by one. If NUndo is -1 on entry, the first array access
    ''' raises an error and the handler jumps to L10, so nothing is restored and the counters stay
    ''' unchanged.
    ''' </summary>
    Public Sub Undo()
        Dim I, K, K1, ProgramUndo As Integer
        On Error GoTo L10
        For I = 0 To 20
            Control(I) = UControl(NUndo, I)
            Control2(I) = UControl2(NUndo, I)
        Next
        For K = 0 To 300
            For K1 = 0 To 6
                LineInfo(K, K1) = ULineInfo(NUndo, K, K1)
            Next
        Next
        For K = 0 To 9
            For K1 = 0 To 3
                LoadInfo(K, K1) = ULoadInfo(NUndo, K, K1)
            Next
        Next
        For K = 0 To 19
            For K1 = 0 To 2
                TieInfo(K, K1) = UTieInfo(NUndo, K, K1)
            Next
        Next
        For K = 0 To 100
            For K1 = 0 To 3
                LabelInfo(K, K1) = ULabelInfo(NUndo, K, K1)
            Next
        Next
        For K = 0 To 200
            For K1 = 0 To 4
                Freezing.FreezeInfo(K, K1) = UFreezInfo(NUndo, K, K1)
            Next
        Next
        Arrange()
        NUndoAv = NUndoAv - 1
        If NUndoAv = -1 Then ProgramUndo = 1
        If NUndoAv > -1 And NUndo = 0 Then ProgramUndo = 2
        If NUndoAv > -1 And NUndo <> 0 Then ProgramUndo = 3
        Select Case ProgramUndo
            Case 1
                NUndo = -1
            Case 2
                NUndo = 4
            Case 3
                NUndo = NUndo - 1
        End Select
L10:
    End Sub
End Module
