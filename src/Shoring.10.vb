' Builds analysis input files and result outputs for a staged shoring model from shared module
' state. FEMFile writes the mesh, supports and materials to CZS.DAT, and Staged_Excavation writes
' one case per stage to TEST1.DAT. Both fill the shared CString array and pass its highest filled
' index to One_Line_String to write a line. FindBracing2 rebuilds the Bracing elevations and
' NBracing, which Staged_Excavation and DeadMan read. Surface_Settlement fits a Gaussian
' settlement trough scaled to Ground_Loss, and the ImageRecord routines copy a rendered bitmap
' under a stage or stability name.
Imports System.Math
Partial Module Shoring


    Public Sub FEMFile()
        ' An error jumps to Err, whose Resume Next continues after the failing statement, so a
        ' failed write can leave a partial file instead of stopping.
        On Error GoTo Err
        Dim F As String, K As Integer, I As Integer

        F = VSPath & "CZS.DAT"
        System.IO.File.Delete(F)
        Dim K1 As New System.IO.StreamWriter(F, False)
        K1.WriteLine("1")
        K1.WriteLine("SHORING")

        ' The material count is one more than the soil types because a shoring material is
        ' appended after the soils.
        CString(0) = Str$(NNODE) 'Coords node
        CString(1) = Str$(NELE)   ' Element node
        CString(2) = Str$(NFix + NFix2)   'Fixed CString    '7
        CString(3) = Str$(Control(18) + 1)  'material num.
        CString(4) = Str$(7) ' for Shoring. All of them are in 2D. 
        CString(5) = Str$(0)
        CString(6) = Str$(0) : K1.WriteLine(One_Line_String(6))

        ' Each element line carries eleven Ele_Node columns, 0 to 10, so 10 is the highest index
        ' passed.
        For I = 1 To NELE   'Element
            For K = 0 To 10
                CString(K) = Str$(Ele_Node(I, K))
            Next K
            K1.WriteLine(One_Line_String(10))
        Next I

        For I = 1 To NNODE   'coodrs
            CString(0) = Str$(I)
            For K = 0 To 1
                CString(K + 1) = Str$(Coords(I, K))
            Next K
            K1.WriteLine(One_Line_String(2))
        Next I

        ' Support record: the node written twice, a 0, two flag columns and two values. The second
        ' fixed set uses the same layout, and the header counts both sets.
        For I = 1 To NFix   'Fixed Value
            CString(0) = Str$(FixedNode(I, 0))
            CString(1) = CString(0)
            CString(2) = Str$(0)

            For K = 1 To 2
                CString(K + 2) = Str$(FixedNode(I, K))
            Next K

            For K = 0 To 1
                CString(K + 5) = Str$(FixedValue(I, K))
            Next K
            K1.WriteLine(One_Line_String(6))
        Next I

        For I = 1 To NFix2   'Fixed Value
            CString(0) = Str$(FixedNode2(I, 0))
            CString(1) = CString(0)
            CString(2) = Str$(0)

            For K = 1 To 2
                CString(K + 2) = Str$(FixedNode2(I, K))
            Next K

            For K = 0 To 1
                CString(K + 5) = Str$(FixedValue2(I, K))
            Next K
            K1.WriteLine(One_Line_String(6))
        Next I

        For I = 1 To Control(18) 'soil num
            CString(0) = Str$(I)
            CString(1) = Str$(SoilProp(I - 1, 13)) 'E modulus of ele (kpa)   
            CString(2) = Str$(SoilProp(I - 1, 14))
            CString(3) = Str(SoilProp(I - 1, 1)) 'Poisson ratio
            CString(4) = 1 '  ID  (1 = Drained No Water Flow, 2=Drained W / Water Flow)
            CString(5) = 1 '  SID 1. Soil  2 Interface
            CString(6) = 2000 'RATIO Only For Interface
            CString(7) = 0.6 'Porosity only for intercace
            CString(8) = 0
            CString(9) = 0
            K1.WriteLine(One_Line_String(9))
        Next I
        'Last Material is shoring with r in cm.
        F = (dX_dY ^ 3) / 12
        CString(0) = Str$(Control(18) + 1)
        CString(1) = Str$(ShoringProp(0, 0) / F) 'E modulus of ele (kpa)     ' EA
        CString(2) = 0.2
        CString(3) = Str$(SoilProp(0, 1) * 2)  'Poisson ratio for brace is very high 
        CString(4) = 1
        CString(5) = 1       '  ID  (1 = Drained No Water Flow, 2=Drained W / Water Flow)
        CString(6) = 2000 'RATIO Only For Interface
        CString(7) = 0.6
        CString(8) = 0
        CString(9) = 0
        K1.WriteLine(One_Line_String(9))

        K1.WriteLine("0")
        K1.WriteLine("0")
        K1.WriteLine("INITIAL EARTH PREESSURE")
        K1.WriteLine("0,1,1,0")
        K1.WriteLine("0,1")

        CString(0) = Str$(IEdge)
        K1.WriteLine(One_Line_String(0))
        K1.Close()
Err:
        Resume Next
    End Sub


    Public Sub Staged_Excavation()  ' for Shoring
        On Error GoTo FileErr
        Dim F$
        F = VSPath & "TEST1.DAT"
        System.IO.File.Delete(F)
        Dim I%, J%, K%
        Dim K1 As New System.IO.StreamWriter(F, False)

        ' Stage 0 comes before any brace, and there is one further stage after each brace, giving
        ' NBracing + 1 cases.
        K = NBracing + 1
        K1.WriteLine(Trim(Str(K)))
        For I = 0 To NBracing
            K1.WriteLine(";Case")
            CString(0) = mRow * InterDepth 'Dredge
            CString(1) = 1
            CString(2) = 0
            CString(3) = I
            CString(4) = 0
            CString(5) = ShoringProp(0, 0)   'EA value
            CString(6) = 1
            K1.WriteLine(One_Line_String(6))


            'Dead Load
            If I < NBracing Then        'Dead Soil

                CString(0) = I + 2
            Else : CString(0) = I + 1
            End If
            CString(1) = InterDepth
            CString(2) = 0
            CString(3) = NBackline - 1
            K1.WriteLine(One_Line_String(3))
            For J = 0 To NBackline - 2
                ' Each layer takes its soil type from BackSoil column 2. Its lower boundary comes
                ' from the next row's column 1, measured down from the wall top WallLine(0, 4).
                K = BackSoil(J, 2)
                CString(0) = SoilProp(K - 1, 2) 'Bulk unit
                CString(1) = SoilProp(K - 1, 3)
                CString(2) = SoilProp(K - 1, 0)
                CString(3) = Format(WallLine(0, 4) - BackSoil(J + 1, 1), "#.0")   'Line  1 is Dy in cm
                CString(4) = SoilProp(K - 1, 13)
                CString(5) = SoilProp(K - 1, 12)
                K1.WriteLine(One_Line_String(5))
            Next J


            'NBracing
            For J = 0 To I - 1
                ' Braces from earlier stages (J below I) get one line each, and stage 0 writes
                ' none.
                CString(0) = Format(WallLine(0, 4) - Bracing(J, 0), "#.0")   'Line  1 is Dy in cm
                CString(1) = 10
                CString(2) = ShoringTemp(5) * CString(1)
                CString(3) = 1
                K1.WriteLine(One_Line_String(3))
            Next J


            If I < NBracing - 1 Then
                For J = 0 To I
                    CString(J) = Format(WallLine(0, 4) - Bracing(J, 0), "#.0")   'Line  1 is Dy in cm
                Next J
                CString(J) = Format(WallLine(0, 4) - (Bracing(J - 1, 0) + Bracing(J, 0)) / 2, "#.0")   'Line  1 is Dy in cm
                K1.WriteLine(One_Line_String(J))
            End If

            ' In the stage after the last brace, the intermediate level lies midway between that
            ' brace and FrontSoil(0, 1).
            If I = NBracing - 1 Then
                For J = 0 To I
                    CString(J) = Format(WallLine(0, 4) - Bracing(J, 0), "#.0")   'Line  1 is Dy in cm
                Next J
                CString(J) = Format(WallLine(0, 4) - (Bracing(J - 1, 0) + FrontSoil(0, 1)) / 2, "#.0")   'Line  1 is Dy in cm
                K1.WriteLine(One_Line_String(J))
            End If

            ' With NBracing = 0 the loop is skipped and J is 1, so the line holds only the front
            ' soil depth.
            If I = NBracing Then
                For J = 1 To I
                    CString(J - 1) = Format(WallLine(0, 4) - Bracing(J - 1, 0), "#.0")   'Line  1 is Dy in cm
                Next J
                CString(J - 1) = Format(WallLine(0, 4) - FrontSoil(0, 1), "#.0")   'Line  1 is Dy in cm
                K1.WriteLine(One_Line_String(J - 1))
            End If
        Next I
        K1.Close()
FileErr:
        Resume Next
    End Sub

    Public Sub Surface_Settlement()
        Dim K%, I%, Peck_kmax!, SK!, SX!, D2R!, HDis1!, PeakDis!
        D2R = 3.14 / 180
        ' ON Settlement
        K = BackSoil(0, 2)   'Soil Type
        SK = SoilProp(K - 1, 3) * D2R   'phi

        ' The trough centre is Hdis times tan(45° - phi / 2), where phi comes from the first back
        ' soil's SoilProp column 3. For phi = 30° this is about 0.577 * Hdis.
        PeakDis = Hdis * Tan(45 * D2R - SK / 2)
        Peck_kmax = Dredge / 2
        ' Dredge / 2 is the spread given to NormalFX, and a spread of zero would divide by zero
        ' there.
        If Peck_kmax = 0 Then Exit Sub
        Dim SMax!, DX!

        ' The rectangle-rule integral of the unscaled curve over 0 to 2 * Dredge uses 101 samples
        ' spaced Dredge / 50 apart.
        DX = Dredge / 50
        SX = 0
        SMax = 0
        For I = 0 To 100
            SX = I * DX
            SMax = SMax + NormalFX(Peck_kmax, PeakDis, SX) * DX
        Next I


        ' Dividing Ground_Loss by that integral makes the trough area equal Ground_Loss.
        SMax = Ground_Loss / SMax
        ' The mRow + 1 points stored in InternalData column 42 span the same 0 to 2 * Dredge
        ' range.
        DX = 2 * Dredge / mRow
        HDis1 = 0
        For I = 0 To mRow
            SX = I * DX
            InternalData(I, 42) = SMax * NormalFX(Peck_kmax, PeakDis, SX)
        Next I
        SettleMax = SMax * NormalFX(Peck_kmax, PeakDis, PeakDis)
    End Sub

    ''' <summary>
    ''' This is a Gaussian density with spread A and centre B, evaluated at C, using 6.2832 for 2
    ''' pi. With A = 5 and C = B it gives about 0.0798.
    ''' </summary>
    Public Function NormalFX(ByVal A As Single, ByVal B As Single, ByVal C As Single)
        NormalFX = Exp(-((C - B) ^ 2) / (2 * A ^ 2)) / (Sqrt(6.2832) * A)
    End Function


    Public Sub DeadMan()
        'Find the angle of BD
        Dim I%, Temp1!, J%
        Dim Temp2 As Single = 0

        I = 0
        Temp1 = 0
        Do While (Bracing(0, 1) * PartialF1(6)) * WallLine(0, 12) >= Temp1
            Temp1 = Temp1 + InternalData(I, 20) / WallLine(0, 10) * InterDepth * WallLine(0, 7)
            I = I + 1
        Loop

        J = I
        DeadManL = InternalData(0, 0) - InternalData(J, 0)

        ' The loop steps J down and recomputes the moment about row J of all rows above it, until
        ' that moment exceeds the factored brace force times the lever arm Bracing(0, 0) -
        ' InternalData(J, 0).
        Do While Temp2 <= Bracing(0, 1) * (Bracing(0, 0) - InternalData(J, 0)) * PartialF1(7) * WallLine(0, 12)
            J = J + 1
            Temp2 = 0
            For I = 0 To J
                Temp2 = Temp2 + InternalData(I, 20) * InterDepth * WallLine(0, 7) * (InternalData(I, 0) - InternalData(J, 0))
            Next I
        Loop

        ' The larger of the two lengths is kept. DeadManL1 is then reused to hold that length plus
        ' Failure1(0, 0).
        DeadManL1 = (InternalData(0, 0) - InternalData(J, 0)) * PartialF1(10)
        If DeadManL < DeadManL1 Then DeadManL = DeadManL1
        DeadManL1 = Failure1(0, 0) + DeadManL

        Shoring_Results.Label49.Visible = True
        Shoring_Results.Label50.Visible = True
        Shoring_Results.Label51.Visible = True
        Shoring_Results.Label52.Visible = True
        ' The unit is appended to the existing label text, so every call adds another copy.
        Shoring_Results.Label51.Text = Shoring_Results.Label51.Text & " " & Units(0)
        Shoring_Results.Label52.Text = Shoring_Results.Label52.Text & " " & Units(0)

        Shoring_Results.Label49.Text = Format(DeadManL, "0")
        Shoring_Results.Label50.Text = Format(DeadManL1, "0")

        ' FindBracing2 matches type 8 lines by columns 3 and 4, so this update can change its
        ' pairing.
        For J = 0 To Control(11) - 1
            If LineInfo(J, 0) = 8 Then LineInfo(J, 3) = Failure1(0, 0) + DeadManL
        Next J
    End Sub


    Public Sub FindBracing2()
        Dim I% ' Left hand side
        ' Only column 0 is refilled below, so columns 1 to 3 stay zero.
        For I = 0 To 30
            Bracing(I, 0) = 0 '0=Top Elevation, 1Bracing stiffness 2Preload, 3 effect from stage
            Bracing(I, 1) = 0
            Bracing(I, 2) = 0
            Bracing(I, 3) = 0
        Next I
        NBracing = 0

        Dim J%, K%, TempE!, q1!, q2!, q3!, q4!
        TempE = 0.001
        For I = 0 To Control(11) - 1
            If LineInfo(I, 0) = 9 Then 'Bracing Line
                ' Every type 8 line whose columns 3 and 4 lie within 0.001 of this line's columns
                ' 1 and 2 adds a brace. Two matching lines therefore add two braces.
                K = LineInfo(I, 5)
                If NailProp(K - 1, 6) <> 1 Then
                    q1 = LineInfo(I, 1)
                    q2 = LineInfo(I, 2)
                    For J = 0 To Control(11) - 1
                        If LineInfo(J, 0) = 8 Then
                            q3 = LineInfo(J, 3)
                            q4 = LineInfo(J, 4)
                            If (Abs(q1 - q3) < TempE And Abs(q2 - q4) < TempE) Then
                                Bracing(NBracing, 0) = LineInfo(J, 2)
                                NBracing = NBracing + 1
                            End If
                        End If
                    Next J
                End If
            End If
        Next I
    End Sub


    Public Sub ImageRecord()
        Dim F$
        On Error Resume Next
        BW_Color = 1
        CurveMode = 2
        PrintIndex = 6
        frmAnalysis.PrintingPro()
        ' Trim strips the leading space that Str gives non-negative numbers, so IStage = 3 yields
        ' StageImage3.bmp. The old file is deleted because File.Copy without overwrite fails on an
        ' existing target.
        F = VSPath & "StageImage" & Trim(Str(IStage)) & ".bmp"
        System.IO.File.Delete(F)
        Dim F1$
        F1 = VSPath & "Test1.bmp"
        System.IO.File.Copy(F1, F)
    End Sub

    Public Sub ImageRecord2()
        Dim F$
        On Error Resume Next
        BW_Color = 1
        ' Unlike ImageRecord, this clears NCurve and always replaces StableImage.bmp.
        NCurve = 0
        frmAnalysis.PrintingPro()
        F = VSPath & "StableImage.bmp"
        System.IO.File.Delete(F)
        Dim F1$
        F1 = VSPath & "Test1.bmp"
        System.IO.File.Copy(F1, F)
    End Sub


End Module
