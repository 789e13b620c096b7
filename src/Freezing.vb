' Runs two grid-based relaxation solves, one for freezing and one for dewatering, over the
' rectangle bounding the model's type 1 and 27 lines, and places on-screen markers for the freeze
' points. Each solve builds a coarse 50-division grid, sets fixed boundary and point cells,
' relaxes once, calls ReCal1, then rebuilds a 200-division grid and relaxes up to a sweep cap
' before MValue(2) and frmFlow show the result. The routines share global state: FlowCell holds
' the cell type in layer 0, the material in 1, the solved value in 2 and four neighbour
' coefficients in 3 to 6, while Nx, Ny and dX_dY describe the current grid. Define_Range4 must run
' before the boundary setup, and each Cal routine fills its coefficients before it sweeps.
Imports VB = Microsoft.VisualBasic
Module Freezing
    ''' <summary>
    ''' One row per freeze point: column 0 above zero marks it for drawing, columns 1 and 2 are its
    ''' model X and Y, and column 3 is the value the freezing solve pins at its cell. Rows are read
    ''' from 0 to Control2(15) - 1.
    ''' </summary>
    Public FreezeInfo(200, 5) As Object
    Public IFreeze As Integer  'No of freeze point
    ''' <summary>
    ''' Moves the FreezingPoint markers so they match the current FreezeInfo rows.
    ''' </summary>
    Public Sub FreezeDraw()
        Dim I As Integer

        ' Hides all 201 markers first, so a point that is no longer active does not stay on
        ' screen.
        For I = 0 To 200
            FreezingPoint(I).Visible = False
        Next I

        For I = 0 To Control2(15) - 1
            If FreezeInfo(I, 0) > 0 Then
                ' Control(20) = 10 selects the larger red marker, and any other value gives the
                ' smaller blue one.
                If Control(20) = 10 Then
                    FreezingPoint(I).Height = 10
                    FreezingPoint(I).Width = 10
                    FreezingPoint(I).BorderWidth = 4
                    FreezingPoint(I).BorderColor = Color.Red
                Else
                    FreezingPoint(I).Height = 8
                    FreezingPoint(I).Width = 8
                    FreezingPoint(I).BorderWidth = 1
                    FreezingPoint(I).BorderColor = Color.Blue
                End If

                ' Centres the marker on the point's screen position by subtracting half its size.
                ' Height serves both axes because width and height are set equal above. For a
                ' 10-pixel marker at screen X 300, Left becomes 295.
                FreezingPoint(I).Left = CInt(ScreenX(CSng(FreezeInfo(I, 1))) - FreezingPoint(I).Height * 0.5)
                FreezingPoint(I).Top = CInt(ScreenY(CSng(FreezeInfo(I, 2))) - FreezingPoint(I).Height * 0.5)
                FreezingPoint(I).Visible = True
            End If
        Next I
    End Sub
    Public Sub Freezing_Main()

        Cursor.Current = Cursors.WaitCursor
        Arrange()

        ' Coarse grid: the longer side of the bounding box is split into 50 cells.
        Define_Range4(50)
        Boundary_Initial(1)
        ' With NET = 0 the loop still runs one sweep, because the exit test sees KeyK > 0 only
        ' after the first pass.
        Freezing_Cal(0)
        ReCal1()   'Equal Velocity

        ' Fine grid: 200 divisions gives at most 202 cells per side, which stays inside the 0 to
        ' 203 range that Boundary_Initial clears.
        Define_Range4(200)
        ' Stage 2 seeds each fine cell from FlowCell2 instead of from the uniform starting value.
        Boundary_Initial(2)
        ' Addition(33) is the divisor of the sweep cap below, so a zero or negative value stops
        ' the run here before that division.
        If Addition(33) <= 0 Then
            MsgBox("Please check Thermal Conductivity")
            Exit Sub
        End If

        Dim NET As Integer
        ' The sweep cap scales with Addition(34) over Addition(33). For example, 1.8 * 1000 / 2
        ' gives NET = 900, which allows up to 901 sweeps. CInt rounds to the nearest integer.
        NET = CInt(1.8 * Addition(34) / Addition(33))

        Freezing_Cal(NET)
        MValue(2)


        frmFlow.Text = "Freezing"
        frmFlow.GroupBox1.Text = "Equal Temperature"
        frmFlow.GroupBox2.Visible = False
        frmFlow.GroupBox3.Visible = False

        Cursor.Current = Cursors.Arrow
        frmFlow.Show()
    End Sub
    ''' <summary>
    ''' Sizes the grid the same way as Define_Range4, but over the fixed extents X0 to X1 and Y0 to
    ''' Y1. The longer side gets Ndivision cells of size dX_dY, the shorter side gets its length
    ''' over dX_dY rounded, and both counts add 2. For width 100, height 40 and 50 divisions, this
    ''' gives dX_dY = 2, Nx = 52 and Ny = 22.
    ''' </summary>
    Public Sub Define_Range5(ByVal Ndivision As Integer)
        FXmin = X0
        FXmax = X1

        FYmin = Y0
        FYmax = Y1

        If FXmax - FXmin > FYmax - FYmin Then
            dX_dY = (FXmax - FXmin) / Ndivision

            Nx = Ndivision + 2
            Ny = CLng((FYmax - FYmin) / dX_dY + 2)
        Else
            dX_dY = (FYmax - FYmin) / Ndivision

            Ny = Ndivision + 2
            Nx = CLng((FXmax - FXmin) / dX_dY + 2)
        End If

    End Sub
    ''' <summary>
    ''' Takes the bounding box of the endpoints (columns 1 to 4) of every line of type 1 or 27, then
    ''' sizes the grid as in Define_Range5. The ±99999 starting values are sentinels, so at least
    ''' one such line is needed for a real box.
    ''' </summary>
    Public Sub Define_Range4(ByVal Ndivision As Integer)
        Dim I As Integer

        FXmin = 99999
        FXmax = -99999
        FYmin = 99999
        FYmax = -99999

        For I = 0 To Control(11) - 1
            If LineInfo(I, 0) = 1 Or LineInfo(I, 0) = 27 Then
                If LineInfo(I, 1) < FXmin Then FXmin = LineInfo(I, 1)
                If LineInfo(I, 3) < FXmin Then FXmin = LineInfo(I, 3)
                If LineInfo(I, 2) < FYmin Then FYmin = LineInfo(I, 2)
                If LineInfo(I, 4) < FYmin Then FYmin = LineInfo(I, 4)

                If LineInfo(I, 1) > FXmax Then FXmax = LineInfo(I, 1)
                If LineInfo(I, 3) > FXmax Then FXmax = LineInfo(I, 3)
                If LineInfo(I, 2) > FYmax Then FYmax = LineInfo(I, 2)
                If LineInfo(I, 4) > FYmax Then FYmax = LineInfo(I, 4)
            End If
        Next I

        ' When width equals height the Y branch is taken, but Nx and Ny come out the same either
        ' way.
        If FXmax - FXmin > FYmax - FYmin Then
            dX_dY = (FXmax - FXmin) / Ndivision

            Nx = Ndivision + 2
            Ny = CLng((FYmax - FYmin) / dX_dY + 2)
        Else
            dX_dY = (FYmax - FYmin) / Ndivision

            Ny = Ndivision + 2
            Nx = CLng((FXmax - FXmin) / dX_dY + 2)
        End If

    End Sub
    ''' <summary>
    ''' Resets FlowCell and builds the freezing cell map. Every cell in 0..Ny by 0..Nx starts as
    ''' type 1 with its starting value, the outer ring becomes fixed type 2, Line_Generator marks
    ''' further cells, and the freeze point cells are pinned last so they override anything set
    ''' before.
    ''' </summary>
    Public Sub Boundary_Initial(ByVal IStage As Integer)
        Dim I As Integer, J As Integer, IK As Integer
        Dim IT As Integer
        ' Clears all seven layers over 0..203, including indices beyond Nx and Ny, so no values
        ' from an earlier, larger grid remain.
        For I = 0 To 203
            For J = 0 To 203
                For IK = 0 To 6
                    FlowCell(I, J, IK) = 0
                Next
            Next
        Next

        For I = 0 To Ny
            For J = 0 To Nx
                FlowCell(I, J, 0) = 1
                Freezing_Inital(I, J, IStage)
            Next J
        Next I

        ' Rows 0 and Ny and columns 0 and Nx become type 2, which the sweeps never update, so
        ' these cells keep their starting values.
        For J = 0 To Nx
            FlowCell(0, J, 0) = 2
            FlowCell(Ny, J, 0) = 2
        Next J

        For I = 0 To Ny
            FlowCell(I, 0, 0) = 2
            FlowCell(I, Nx, 0) = 2
        Next I

        Call Line_Generator(3)
        Call Line_Generator(5)

        ' Cell_J maps Y to the row index and Cell_I maps X to the column index. Every entry below
        ' Control2(15) is pinned here, without the FreezeInfo(IT, 0) test that FreezeDraw applies.
        For IT = 0 To Control2(15) - 1
            I = Cell_J(CSng(FreezeInfo(IT, 2)))
            J = Cell_I(CSng(FreezeInfo(IT, 1)))
            FlowCell(I, J, 0) = 2
            FlowCell(I, J, 2) = FreezeInfo(IT, 3)
        Next
    End Sub
    ''' <summary>
    ''' Fills in the neighbour coefficients first. It then repeats full-grid sweeps that overwrite
    ''' layer 2 in place with F0, until the largest change in a sweep falls below 0.00005 or more
    ''' than NET sweeps have run, giving at most NET + 1 sweeps.
    ''' </summary>
    Private Sub Freezing_Cal(ByVal NET As Integer)
        Dim FP, FG, F_Bar As Single
        Dim I, J As Integer
        Dim kxy(3) As Single
        Dim KeyK As Integer
        Dim MyMaterial, MyDirectID, ElemID, PropID As Integer
        Dim Error1, MError As Single
        For I = 1 To Ny
            For J = 1 To Nx
                ' For type 1 cells, Kxy1 on each neighbour's type gives the coefficient: left
                ' (J-1), right (J+1), up (I-1) and down (I+1) are stored in layers 3 to 6 in that
                ' order.
                If FlowCell(I, J, 0) = 1 Then
                    MyMaterial = FlowCell(I, J, 1)
                    MyDirectID = 1

                    ElemID = FlowCell(I, J - 1, 0)
                    PropID = FlowCell(I, J - 1, 1)
                    kxy(0) = Kxy1(ElemID, PropID, MyMaterial, MyDirectID)


                    ElemID = FlowCell(I, J + 1, 0)
                    PropID = FlowCell(I, J + 1, 1)
                    kxy(1) = Kxy1(ElemID, PropID, MyMaterial, MyDirectID)

                    MyDirectID = 2
                    ElemID = FlowCell(I - 1, J, 0)
                    PropID = FlowCell(I - 1, J, 1)
                    kxy(2) = Kxy1(ElemID, PropID, MyMaterial, MyDirectID)


                    ElemID = FlowCell(I + 1, J, 0)
                    PropID = FlowCell(I + 1, J, 1)
                    kxy(3) = Kxy1(ElemID, PropID, MyMaterial, MyDirectID)

                    FlowCell(I, J, 3) = kxy(0)
                    FlowCell(I, J, 4) = kxy(1)
                    FlowCell(I, J, 5) = kxy(2)
                    FlowCell(I, J, 6) = kxy(3)
                End If
                ' Type 3 cells couple only with neighbours of type 1 or 3, through LimitKxy1, and
                ' every other neighbour gets 0.
                If FlowCell(I, J, 0) = 3 Then
                    MyDirectID = 1

                    ElemID = FlowCell(I, J - 1, 0)
                    PropID = FlowCell(I, J - 1, 1)
                    kxy(0) = LimitKxy1(ElemID, PropID, MyDirectID)


                    ElemID = FlowCell(I, J + 1, 0)
                    PropID = FlowCell(I, J + 1, 1)
                    kxy(1) = LimitKxy1(ElemID, PropID, MyDirectID)

                    MyDirectID = 2
                    ElemID = FlowCell(I - 1, J, 0)
                    PropID = FlowCell(I - 1, J, 1)
                    kxy(2) = LimitKxy1(ElemID, PropID, MyDirectID)


                    ElemID = FlowCell(I + 1, J, 0)
                    PropID = FlowCell(I + 1, J, 1)
                    kxy(3) = LimitKxy1(ElemID, PropID, MyDirectID)

                    FlowCell(I, J, 3) = kxy(0)
                    FlowCell(I, J, 4) = kxy(1)
                    FlowCell(I, J, 5) = kxy(2)
                    FlowCell(I, J, 6) = kxy(3)
                End If
            Next J
        Next I

        Error1 = 0.00005
        FG = 1
        F_Bar = 1

        ' The test runs before each sweep, and FG starts at 1, so at least one sweep happens
        ' whenever NET is 0 or more.
        Do Until FG < Error1 Or KeyK > NET
            FG = 0
            KeyK = KeyK + 1
            For I = 1 To Ny
                For J = 1 To Nx
                    FP = CSng(FlowCell(I, J, 2)) 'Head
                    ' Only cells of type 1 and 3 are recomputed; all other cells keep their value
                    ' and add zero change to FG.
                    If FlowCell(I, J, 0) = 1 Or FlowCell(I, J, 0) = 3 Then
                        kxy(0) = CSng(FlowCell(I, J, 3))
                        kxy(1) = CSng(FlowCell(I, J, 4))
                        kxy(2) = CSng(FlowCell(I, J, 5))
                        kxy(3) = CSng(FlowCell(I, J, 6))

                        FlowCell(I, J, 2) = F0(I, J, kxy(0), kxy(1), kxy(2), kxy(3))
                    End If
                    ' By the end of each sweep, FG holds the largest absolute change at any cell.
                    MError = Math.Abs(FP - FlowCell(I, J, 2))
                    If MError > FG Then FG = MError
                Next J
            Next I
        Loop

    End Sub
    ''' <summary>
    ''' Stage 1 sets every cell to the uniform value Addition(31). Any other stage copies the
    ''' FlowCell2 cell containing this cell's coordinates, with Cell_I2 on X giving the column and
    ''' Cell_J2 on Y giving the row.
    ''' </summary>
    Public Sub Freezing_Inital(ByVal I As Integer, ByVal J As Integer, ByVal Istage As Integer)
        If Istage = 1 Then
            FlowCell(I, J, 2) = Addition(31)
        Else
            Dim II, JJ As Integer
            II = Cell_I2(Coord_X(J))
            JJ = Cell_J2(Coord_Y(I))
            FlowCell(I, J, 2) = FlowCell2(JJ, II)
        End If
    End Sub
    ''' <summary>
    ''' Returns 1 for neighbour types 1 and 3 and 0 for any other type; PropID and DirectID do not
    ''' affect the result.
    ''' </summary>
    Private Function LimitKxy1(ByVal ElemID As Integer, ByVal PropID As Integer, ByVal DirectID As Integer)
        Select Case ElemID
            Case 1 '   'DB
                LimitKxy1 = 1
            Case 3
                LimitKxy1 = 1
            Case Else
                LimitKxy1 = 0
        End Select
    End Function
    ''' <summary>
    ''' Neighbour types 0, 1, 2 and 5 give 1 and type 3 gives 0. Any other type leaves the result
    ''' unset, and that becomes 0 once stored in the Single array. Material and direction are
    ''' ignored, so the freezing coefficients are uniform.
    ''' </summary>
    Private Function Kxy1(ByVal ElemID As Integer, ByVal PropID As Integer, ByVal MyPropID As Integer, ByVal DirectID As Integer)
        Dim K As Integer = 0
        Select Case ElemID
            Case 1 '   'DB
                Kxy1 = 1
            Case 0
                Kxy1 = 1
            Case 2
                Kxy1 = 1
            Case 5
                Kxy1 = 1
            Case 3
                Kxy1 = 0
        End Select
    End Function
    ''' <summary>
    ''' Follows the same two-stage flow as Freezing_Main using the dewatering routines, after
    ''' setting IFlow = 1. Both passes use stage 1, so the fine grid starts from the uniform stage 1
    ''' values rather than from FlowCell2, and it runs at most 4001 sweeps.
    ''' </summary>
    Public Sub Dewatering_Overview_Main()
        Cursor.Current = Cursors.WaitCursor


        Arrange()
        IFlow = 1

        Define_Range4(50)
        Dewater_Boundary_Initial(1)
        ' NET = 0 gives a single sweep on the coarse grid.
        Dewatering_Cal(0)
        ReCal1()   'Equal Velocity

        Define_Range4(200)
        Dewater_Boundary_Initial(1)
        Dim NET As Integer
        NET = 4000

        Dewatering_Cal(NET)
        MValue(2)


        frmFlow.Text = "Dewatering"
        frmFlow.GroupBox1.Text = "Equal Temperature"
        frmFlow.GroupBox2.Visible = False
        frmFlow.GroupBox3.Visible = False

        Cursor.Current = Cursors.Arrow
        frmFlow.Show()

    End Sub
    ''' <summary>
    ''' Every neighbour gets column 10 of SoilProp for soil type Addition(37), which is stored
    ''' one-based and hence the - 1. The exception is type 5 neighbours, which give 0. PropID,
    ''' MyPropID and DirectID do not change the result.
    ''' </summary>
    Private Function Kxy2(ByVal ElemID As Integer, ByVal PropID As Integer, ByVal MyPropID As Integer, ByVal DirectID As Integer)
        Kxy2 = SoilProp(Addition(37) - 1, 10)
        If ElemID = 5 Then  'Inernal
            Kxy2 = 0
        End If
    End Function
    ''' <summary>
    ''' Used for type 5 cells: a neighbour of type 1 or 5 contributes column 10 for its own soil
    ''' type PropID, which therefore must be 1 or more. Any other neighbour gives 0.
    ''' </summary>
    Private Function LimitKxy2(ByVal ElemID As Integer, ByVal PropID As Integer, ByVal DirectID As Integer)
        If ElemID = 1 Or ElemID = 5 Then
            LimitKxy2 = SoilProp(PropID - 1, 10)
        Else
            LimitKxy2 = 0
        End If
    End Function
    ''' <summary>
    ''' Runs the same coefficient pass and sweep loop as Freezing_Cal, but with type 5 in place of
    ''' type 3 and with coefficients from Kxy2 and LimitKxy2.
    ''' </summary>
    Private Sub Dewatering_Cal(ByVal NET As Integer)
        Dim FP, FG, F_Bar As Single
        Dim I, J As Integer
        Dim kxy(3) As Single
        Dim KeyK As Integer
        Dim MyMaterial, MyDirectID, ElemID, PropID As Integer
        Dim Error1, MError As Single
        For I = 1 To Ny
            For J = 1 To Nx
                If FlowCell(I, J, 0) = 1 Then
                    MyMaterial = FlowCell(I, J, 1)
                    MyDirectID = 1

                    ElemID = FlowCell(I, J - 1, 0)
                    PropID = FlowCell(I, J - 1, 1)
                    kxy(0) = Kxy2(ElemID, PropID, MyMaterial, MyDirectID)


                    ElemID = FlowCell(I, J + 1, 0)
                    PropID = FlowCell(I, J + 1, 1)
                    kxy(1) = Kxy2(ElemID, PropID, MyMaterial, MyDirectID)

                    MyDirectID = 2
                    ElemID = FlowCell(I - 1, J, 0)
                    PropID = FlowCell(I - 1, J, 1)
                    kxy(2) = Kxy2(ElemID, PropID, MyMaterial, MyDirectID)


                    ElemID = FlowCell(I + 1, J, 0)
                    PropID = FlowCell(I + 1, J, 1)
                    kxy(3) = Kxy2(ElemID, PropID, MyMaterial, MyDirectID)

                    FlowCell(I, J, 3) = kxy(0)
                    FlowCell(I, J, 4) = kxy(1)
                    FlowCell(I, J, 5) = kxy(2)
                    FlowCell(I, J, 6) = kxy(3)
                End If
                ' Type 5 cells couple only to type 1 and type 5 neighbours, each weighted by that
                ' neighbour's own soil value.
                If FlowCell(I, J, 0) = 5 Then
                    MyDirectID = 1

                    ElemID = FlowCell(I, J - 1, 0)
                    PropID = FlowCell(I, J - 1, 1)
                    kxy(0) = LimitKxy2(ElemID, PropID, MyDirectID)


                    ElemID = FlowCell(I, J + 1, 0)
                    PropID = FlowCell(I, J + 1, 1)
                    kxy(1) = LimitKxy2(ElemID, PropID, MyDirectID)

                    MyDirectID = 2
                    ElemID = FlowCell(I - 1, J, 0)
                    PropID = FlowCell(I - 1, J, 1)
                    kxy(2) = LimitKxy2(ElemID, PropID, MyDirectID)


                    ElemID = FlowCell(I + 1, J, 0)
                    PropID = FlowCell(I + 1, J, 1)
                    kxy(3) = LimitKxy2(ElemID, PropID, MyDirectID)

                    FlowCell(I, J, 3) = kxy(0)
                    FlowCell(I, J, 4) = kxy(1)
                    FlowCell(I, J, 5) = kxy(2)
                    FlowCell(I, J, 6) = kxy(3)
                End If
            Next J
        Next I

        Error1 = 0.00005
        FG = 1
        F_Bar = 1

        ' Stops when the largest change drops below 0.00005 or after NET + 1 sweeps.
        Do Until FG < Error1 Or KeyK > NET
            FG = 0
            KeyK = KeyK + 1
            For I = 1 To Ny
                For J = 1 To Nx
                    FP = CSng(FlowCell(I, J, 2)) 'Head
                    If FlowCell(I, J, 0) = 1 Or FlowCell(I, J, 0) = 5 Then
                        kxy(0) = CSng(FlowCell(I, J, 3))
                        kxy(1) = CSng(FlowCell(I, J, 4))
                        kxy(2) = CSng(FlowCell(I, J, 5))
                        kxy(3) = CSng(FlowCell(I, J, 6))
                        FlowCell(I, J, 2) = F0(I, J, kxy(0), kxy(1), kxy(2), kxy(3))
                    End If
                    MError = Math.Abs(FP - FlowCell(I, J, 2))
                    If MError > FG Then FG = MError
                Next J
            Next I
        Loop

    End Sub


    ''' <summary>
    ''' Builds the same cell map as Boundary_Initial, but pins the freeze point cells to -WL1
    ''' instead of to FreezeInfo(IT, 3).
    ''' </summary>
    Public Sub Dewater_Boundary_Initial(ByVal IStage As Integer)
        Dim I As Integer, J As Integer, IK As Integer
        Dim IT As Integer
        For I = 0 To 203
            For J = 0 To 203
                For IK = 0 To 6
                    FlowCell(I, J, IK) = 0
                Next
            Next
        Next

        For I = 0 To Ny
            For J = 0 To Nx
                FlowCell(I, J, 0) = 1

                Dewater_Inital(I, J, IStage)
            Next J
        Next I

        For J = 0 To Nx
            FlowCell(0, J, 0) = 2
            FlowCell(Ny, J, 0) = 2
        Next J

        For I = 0 To Ny
            FlowCell(I, 0, 0) = 2
            FlowCell(I, Nx, 0) = 2
        Next I

        Call Line_Generator(3)
        Call Line_Generator(5)

        ' WL1 is nonzero only when Addition(32) reaches Addition(34) + RU. For example,
        ' Addition(36) = 2 and Addition(35) = 1 give EM = 2, and Addition(33) = 10 and
        ' Addition(34) = 4 give RU = 2. With Addition(32) >= 6, WNG(0) = 1 and WNG(1) = 10, WL1 =
        ' 1 * (4 / 20 + 2) = 2.2, so each point is pinned at -2.2.
        Dim WL1, EM, RU As Single
        EM = Addition(36) / Addition(35)
        RU = (Addition(33) - Addition(34)) / 3
        If Addition(32) >= Addition(34) + RU Then
            WL1 = WNG(0) * (EM * EM / (2 * WNG(1)) + RU)
        Else
            WL1 = 0
        End If
        ' Uses the freeze point coordinates as the pinned locations, again for every entry below
        ' Control2(15).
        For IT = 0 To Control2(15) - 1
            I = Cell_J(CSng(FreezeInfo(IT, 2)))
            J = Cell_I(CSng(FreezeInfo(IT, 1)))
            FlowCell(I, J, 0) = 2
            FlowCell(I, J, 2) = -WL1
        Next
    End Sub
    ''' <summary>
    ''' Stage 1 sets the value to (Addition(31) - Addition(32)) * WNG(0) and the material layer to
    ''' soil type Addition(37), which Kxy2 and LimitKxy2 read. Other stages copy the containing
    ''' FlowCell2 value and leave the material layer as cleared.
    ''' </summary>
    Public Sub Dewater_Inital(ByVal I As Integer, ByVal J As Integer, ByVal Istage As Integer)
        If Istage = 1 Then
            FlowCell(I, J, 2) = (Addition(31) - Addition(32)) * WNG(0)
            FlowCell(I, J, 1) = Addition(37) 'Soil Type
        Else
            Dim II, JJ As Integer
            II = Cell_I2(Coord_X(J))
            JJ = Cell_J2(Coord_Y(I))
            FlowCell(I, J, 2) = FlowCell2(JJ, II)
        End If
    End Sub

End Module
