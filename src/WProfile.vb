''' <summary>
''' Builds a geometric profile of a reinforced-soil retaining wall from form input and appends it to
''' the shared line and label tables. The load handler fills the soil, block and grid lists from
''' shared name arrays. The user picks soils and a block type, or builds a stack of mixed blocks in
''' DataGridView1. Button1_Click then validates the input in DataCheck3, derives the wall batter,
''' and calls Profile_Generator to emit ground, wall and zone boundary lines through LineMaker.
''' GridArray optionally adds reinforcement layers, and Arrange follows. All steps share the class
''' fields, so WallHeight, WallBatter and the soil types must be set before Profile_Generator runs.
''' </summary>
Public Class WProfile

#Region "参数定义"
    ''' <summary>
    ''' Input boxes by index: 0 and 1 give WX and WY, 2 the wall height, 3 and 4 the front and back
    ''' slope angles in degrees, 5 the slope height, 6 ZoneDepth, 7 to 9 the grid start, spacing and
    ''' length, and 10 BSlopeDistance.
    ''' </summary>
    Private Text1(10) As TextBox
    '这是以土工格栅挡墙的参数
    Dim ReinforcedType As Integer
    Dim RetainedType As Integer
    Dim FoundationType As Integer
    ''' <summary>
    ''' Holds 10 for the "Mixed-Units" entry; otherwise it holds the CBWall index, so WallType - 1
    ''' is the WallProp row of the chosen block.
    ''' </summary>
    Dim WallType As Integer
    Dim WX As Single
    Dim WY As Single
    Dim WallHeight As Single
    Dim FrontSlope As Single
    Dim BackSlope As Single
    Dim SlopeHeight As Single
    Dim WallBatter As Single
    ''' <summary>
    ''' Button1_Click sets this to 1 before calling DataCheck3, and any rejected check sets it to 0
    ''' to stop the build.
    ''' </summary>
    Dim ErroFlag As Integer
    Dim ZoneDepth As Single
    Dim SX As Single
    Dim EX As Single
    Dim SY As Single
    Dim EY As Single
    Dim WallTop As Single
    Dim BSlopeDistance As Single
    Dim GridType As Integer
#End Region

    Private Sub WProfile_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
#Region "表单和初始化"
        Dim i As Integer

        Me.Top = 0
        Me.Left = Screen.PrimaryScreen.Bounds.Width - Me.Width



        Text1(0) = TextBox1
        Text1(1) = TextBox2
        Text1(2) = TextBox3
        Text1(3) = TextBox4
        Text1(4) = TextBox5
        Text1(5) = TextBox6
        Text1(6) = TextBox7
        Text1(7) = TextBox8
        Text1(8) = TextBox9
        Text1(9) = TextBox10
        Text1(10) = TextBox11
        CBReinforced.Items.Clear()
        CBRetained.Items.Clear()
        CBFoundation.Items.Clear()
        GeogridCombo1.Items.Clear()
        CBWall.Items.Clear()
        MWList1.Items.Clear()

        '用于临时储存被选砌块名称和序号
        For i = 0 To 200
            ' Clears entries 0 to 200; Button1_Click later stores the chosen mixed block indexes
            ' from entry 40 upward.
            Addition(i) = 0
        Next

        ' Control(18), Control2(2) and Control(17) serve as the counts of soil, block and grid
        ' names to list.
        For i = 0 To Control(18) - 1
            CBReinforced.Items.Add(SoilName(i))
            CBRetained.Items.Add(SoilName(i))
            CBFoundation.Items.Add(SoilName(i))
        Next
        CBWall.Items.Add("Mixed-Units")
        For i = 0 To Control2(2) - 1
            CBWall.Items.Add(WallName(i))
            MWList1.Items.Add(WallName(i))
        Next

        For i = 0 To Control(17) - 1
            GeogridCombo1.Items.Add(GridName(i))
        Next
#End Region
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub CBWall_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBWall.SelectedIndexChanged

        Dim i As Integer

        ' Index 0 is the "Mixed-Units" entry added first in the load handler, so real blocks start
        ' at index 1.
        If CBWall.SelectedIndex = 0 Then
            WallType = 10
            MsgBox("混合砌块只能用于无加筋挡墙", , "Warning")
        Else
            WallType = CBWall.SelectedIndex
        End If

        If WallType = 10 Then
            GroupBox1.Visible = True
            GroupBox1.Enabled = True
            i = 0
            ' Adds 21 rows whose first cell is a single space; that marker is what the summing
            ' loops and Button1_Click treat as the end of the stack.
            Do
                DataGridView1.Rows.Add()
                DataGridView1.Rows(DataGridView1.NewRowIndex - 1).Cells(0).Value = " "
                i = i + 1
            Loop Until i > 20
            DataGridView1.Rows(0).Cells(0).Selected = True
        Else
            GroupBox1.Visible = False
            GroupBox1.Enabled = False
        End If

    End Sub

    Private Sub DataGridView1_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles DataGridView1.CellClick
        ' Places MWList1 beside the first cell of the current row so a block can be picked for
        ' that row.
        Dim cellRectangle As Rectangle = _
           DataGridView1.GetCellDisplayRectangle( _
               0, DataGridView1.CurrentRow.Index, True)
        MWList1.Visible = True
        MWList1.Left = cellRectangle.X + 25
        MWList1.Top = cellRectangle.Y + 40
        MWList1.Width = DataGridView1.Columns(0).Width

    End Sub

    Private Sub MWList1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MWList1.Click
        Dim id2 As Integer
        Dim i As Integer
        Dim s2 As Single

        ' Column 1 keeps the MWList1 index, which is already a zero-based WallProp row because
        ' MWList1 has no "Mixed-Units" entry.
        DataGridView1.CurrentRow.Cells(0).Value = MWList1.SelectedItem
        DataGridView1.CurrentRow.Cells(1).Value = MWList1.SelectedIndex
        s2 = 0
        i = 0
        ' Sums WallProp column 0 over the filled rows. Label21 then holds the total stack height,
        ' which DataCheck3 uses as WallHeight for mixed walls.
        Do While DataGridView1.Rows(i).Cells(0).Value <> " "
            id2 = CInt(DataGridView1.Rows(i).Cells(1).Value)
            s2 = WallProp(id2, 0) + s2
            i = i + 1
        Loop
        Label21.Text = CStr(s2)
        MWList1.Visible = False

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim i As Integer
        Dim s2 As Single
        Dim bk As Integer
        Dim Rd As Single = Math.PI / 180

        ErroFlag = 1
        DataCheck3()

        If ErroFlag = 0 Then Exit Sub
        ' Copies each row's block index into Addition(40 + i) until the first blank row, so i ends
        ' as the number of filled rows.
        If WallType = 10 Then '这里是锯齿墙的数据收集，
            i = 0
            Do
                Addition(40 + i) = DataGridView1.Rows(i).Cells(1).Value
                If DataGridView1.Rows(i).Cells(0).Value = " " Then Exit Do
                i = i + 1
            Loop Until i > 30
            Control2(7) = i - 1
        End If

        ' Mixed walls use the mean of WallProp column 5 over the stacked blocks; for example,
        ' batters of 6 and 8 give 7 degrees.
        If WallType = 10 Then
            s2 = 0
            For bk = 0 To i - 1
                s2 = s2 + WallProp(Addition(40 + bk), 5)
            Next
            If i > 0 Then WallBatter = s2 / i Else WallBatter = 0
        Else
            WallBatter = WallProp(WallType - 1, 5)
        End If

        ' The batter is converted to radians before Profile_Generator, which needs it for the face
        ' and zone geometry.
        WallBatter = WallBatter * Rd
        Profile_Generator()

        If Check1.Checked = True Then
            GridArray()
        End If

        Arrange()
        Me.Close()
    End Sub
    Private Sub DataCheck3()
        Dim i As Integer
        Dim h As Single


        If ReinforcedType = 0 Then
            MsgBox("请定义加筋土")
            ErroFlag = 0
            Exit Sub
        End If
        If RetainedType = 0 Then
            MsgBox("请定义被挡土")
            ErroFlag = 0
            Exit Sub
        End If
        If FoundationType = 0 Then
            MsgBox("请定义基础土")
            ErroFlag = 0
            Exit Sub
        End If
        If WallType = 0 Then
            MsgBox("请定义块体")
            ErroFlag = 0
            Exit Sub
        End If

        WallHeight = Val(Text1(2).Text)
        If WallHeight <= 0 Then
            MsgBox("请检查墙高")
            ErroFlag = 0
            Exit Sub
        End If

        If WallType = 10 Then
            WallHeight = CSng(Label21.Text)
        Else
            ' Rounds the height to a whole number of block heights, where WallProp column 0 is the
            ' block height: 3.1 with 0.2-high blocks gives 15.5 courses, and since the fraction is
            ' 0.5 the height becomes 16 × 0.2 = 3.2.
            i = CInt(Int(WallHeight / WallProp(WallType - 1, 0)))
            h = WallHeight / WallProp(WallType - 1, 0)
            If (h - i) >= 0.5 Then
                WallHeight = (i + 1) * WallProp(WallType - 1, 0)
            Else
                WallHeight = i * WallProp(WallType - 1, 0)
            End If
        End If

        FrontSlope = Val(Text1(3).Text)
        FrontSlope = FrontSlope * Rd
        If FrontSlope < 0 Then
            MsgBox("前坡角必须大于零")
            ErroFlag = 0
            Exit Sub
        End If

        BackSlope = Val(Text1(4).Text)
        BackSlope = BackSlope * Rd
        If BackSlope < 0 Then
            MsgBox("后坡角必须大于零")
            ErroFlag = 0
            Exit Sub
        End If

        SlopeHeight = Val(Text1(5).Text)
        If SlopeHeight < 0 Then
            MsgBox("坡高必须大于零")
            ErroFlag = 0 : Exit Sub
        End If

        BSlopeDistance = Val(Text1(10).Text)
        If BSlopeDistance < 0 Then
            MsgBox("坡距不能小于零")
            ErroFlag = 0 : Exit Sub
        End If

        WX = Val(Text1(0).Text)
        ' The wall toe must leave at least one wall height on its left and two on its right within
        ' the bounds X00 and X11.
        If WX - WallHeight < X00 Then
            MsgBox("墙角距左边界至少一墙高")
            ErroFlag = 0
            Exit Sub
        End If

        If WX + 2 * WallHeight > X11 Then
            MsgBox("墙角距右边界至少两墙高")
            ErroFlag = 0
            Exit Sub
        End If

        WY = Val(Text1(1).Text)
        If WY - WallHeight < Y00 Then
            ' Answering Yes to these "too low" or "too high" prompts cancels the build; answering
            ' No keeps the value.
            i = MsgBox("墙角是否太低？", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton1, Title:="MSE")
            If i = vbYes Then
                ErroFlag = 0 : Exit Sub
            End If
        End If

        If WY + WallHeight + 2 * WallHeight * Math.Tan(BackSlope) > Y11 Then
            i = MsgBox("墙角是否太高？", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton1, Title:="MSE")
            If i = vbYes Then
                ErroFlag = 0 : Exit Sub
            End If
        End If

        ZoneDepth = Val(Text1(6).Text)
        ' The zone depth is queried when it lies outside 0.4 to 1.5 wall heights, for example 1.6
        ' to 6.0 for a 4-high wall; any answer but Yes cancels.
        If ZoneDepth < 0.4 * WallHeight Or ZoneDepth > 1.5 * WallHeight Then
            i = MsgBox("加筋厚度够吗？", MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton1, Title:="MSE")
            If i <> vbYes Then
                ErroFlag = 0 : Exit Sub
            End If
        Else

        End If

    End Sub

    Private Sub Profile_Generator()
        Dim SectorDepth0 As Integer
        Dim A As Single
        Dim C As Single
        Dim TX1(2) As Single
        Dim TY1(2) As Single
        Dim ItemNumber As Integer
        Dim TX2 As Single
        Dim TY2 As Single
        Dim TX3 As Single
        Dim TY3 As Single

        ' UndoRec is called before any LineMaker call so the profile can be undone as one step.
        UndoRec() '这是记录下数据。
        'TX1(0), TY1(0) bottom left. TX1(2), TY1(2) top right of selected area
        'TX2, TY2  bottom left and TX3, TY3 top right of the base soil to be added
        If CheckBox1.Checked = False Then
            ' Unless CheckBox1 is checked, draws the front ground from one wall height left of the
            ' toe, dropping by the front slope, up to the toe. When it is checked, TX1(0) takes
            ' whatever SX and SY already hold.
            SX = WX - WallHeight
            EX = WX
            SY = WY - WallHeight * Math.Tan(FrontSlope)
            EY = WY
            LineMaker(FoundationType, 1)
        End If

        TX1(0) = SX : TY1(0) = SY
        '----------------------------------------------------------------------------------
        '      REINFORCED SOIL
        '-----------------------------------------------------------------------------------
        SX = WX
        SY = WY
        EY = WY + WallHeight
        ' A zero batter still gets a face 0.1 wide, drawn once with the reinforced soil type and
        ' once with the wall type.
        If WallBatter = 0 Then
            EX = SX + 0.1
        Else
            EX = SX + WallHeight * Math.Tan(WallBatter)
        End If

        LineMaker(ReinforcedType, 1)
        LineMaker(WallType, 6)

        '1, additional Zone HEIGHT/ZONE DEPTH +WALl HEIGHT < Tan(Bslope/2)
        '2,             Zone HEIGHT/Zone DEPTH +WALl HEIGHT > Tan(Bslope/2)
        SX = EX
        SY = EY
        ' Chooses the top geometry. With ZoneDepth 3, WallHeight 4 and BackSlope 20° (tan ≈
        ' 0.364), (3 + 8) × 0.364 ≈ 4.0. A SlopeHeight of 5 gives case 1 and 2 gives case 2. A
        ' SlopeHeight of 1 gives case 3 because 1.09 > 1, then case 4 because |1.09 − 1| < 3/20.
        If (ZoneDepth + 2 * WallHeight) * Math.Tan(BackSlope) < SlopeHeight Or BackSlope = 0 Then
            SectorDepth0 = 1
        Else
            SectorDepth0 = 2
        End If
        If ZoneDepth * Math.Tan(BackSlope) > SlopeHeight Then SectorDepth0 = 3
        If Math.Abs(ZoneDepth * Math.Tan(BackSlope) - SlopeHeight) < (ZoneDepth / 20) Then SectorDepth0 = 4
        Select Case (SectorDepth0)
            Case 1 '这是没有坡，有前碎石面。

                ' Law of sines in the triangle above the zone: A =
                ' ZoneDepth·sin(BackSlope)/sin(90° − BackSlope − batter); with zero batter this is
                ' ZoneDepth·tan(BackSlope), the rise over the zone width.
                C = Math.PI / 2 - BackSlope - WallBatter
                A = ZoneDepth / Math.Sin(C) * Math.Sin(BackSlope)
                EY = SY + A * Math.Cos(WallBatter) '墙的地面的基础角点座标
                EX = SX + ZoneDepth + A * Math.Sin(WallBatter)
                TX3 = EX
                TY3 = EY
                LineMaker(ReinforcedType, 1)
                SX = EX
                SY = EY
                EX = SX + 2 * WallHeight
                EY = SY + 2 * WallHeight * Math.Tan(BackSlope)
                LineMaker(RetainedType, 1)


            Case 2

                C = Math.PI / 2 - BackSlope - WallBatter
                A = ZoneDepth / Math.Sin(C) * Math.Sin(BackSlope)
                EY = SY + A * Math.Cos(WallBatter) '墙的地面的基础角点座标
                EX = SX + ZoneDepth + A * Math.Sin(WallBatter)
                TX3 = EX
                TY3 = EY
                LineMaker(ReinforcedType, 1)
                SX = EX
                SY = EY
                ' In case 2 the slope continues to its crest at WY + WallHeight + SlopeHeight,
                ' then runs flat to two wall heights beyond the zone.
                EX = SX + SlopeHeight / Math.Tan(BackSlope) - ZoneDepth - A * Math.Sin(WallBatter)
                EY = WY + WallHeight + SlopeHeight
                LineMaker(RetainedType, 1)
                SX = EX
                SY = EY
                EX = WX + ZoneDepth + 2 * WallHeight + WallHeight * Math.Tan(WallBatter)
                EY = SY
                LineMaker(RetainedType, 1)

            Case 3
                ' In case 3 the crest lies inside the zone width, so the slope ends before the
                ' zone's back edge and the rest of the top is flat.
                EX = SX + SlopeHeight / Math.Tan(BackSlope)
                EY = SY + SlopeHeight
                LineMaker(ReinforcedType, 1)
                SX = EX
                SY = EY
                EX = WX + ZoneDepth + (WallHeight + SlopeHeight) * Math.Tan(WallBatter)
                EY = SY
                TX3 = EX
                TY3 = EY
                LineMaker(ReinforcedType, 1)
                SX = EX
                SY = EY
                EX = SX + 2 * WallHeight
                EY = SY
                LineMaker(RetainedType, 1)

            Case 4
                C = Math.PI / 2 - BackSlope - WallBatter
                A = ZoneDepth / Math.Sin(C) * Math.Sin(BackSlope)
                EY = SY + A * Math.Cos(WallBatter) '墙的地面的基础角点座标
                EX = SX + ZoneDepth + A * Math.Sin(WallBatter)
                TX3 = EX : TY3 = EY
                LineMaker(ReinforcedType, 1)
                SX = EX
                SY = EY
                EX = SX + 2 * WallHeight
                EY = SY
                LineMaker(RetainedType, 1)
        End Select

        ' TX1(2) records the far end of the top surface; the base line below runs from the toe to
        ' that x so the profile closes.
        TX1(2) = EX : TY1(2) = EY
        SX = WX
        SY = WY
        EX = SX + ZoneDepth
        EY = SY
        TX2 = EX : TY2 = EY
        LineMaker(FoundationType, 1)
        SX = EX
        SY = EY
        EX = TX1(2)
        LineMaker(FoundationType, 1)
        '----------------------------------------------------------------------------------
        TX1(1) = EX : TY1(1) = EY
        ' A vertical-ish line from the base of the reinforced zone (TX2) to its top (TX3)
        ' separates the reinforced and retained soils.
        SX = TX2 : SY = TY2 : EX = TX3 : EY = TY3
        LineMaker(RetainedType, 1)

        '---------------------Grid Soil------------------------------------
        SX = TX1(0)
        ' The bottom boundary sits three quarters of the way down from WY to Y00; with WY = 10 and
        ' Y00 = 0 it lies at 2.5.
        SY = (TY1(1) + 3 * Y00) / 4
        EX = TX1(1)
        EY = SY
        If CheckBox1.Checked = False Then
            LineMaker(FoundationType, 27)
        End If
        EX = SX
        EY = TY1(0)
        If CheckBox1.Checked = False Then
            LineMaker(FoundationType, 27)
        End If
        SX = TX1(1)
        SY = TY1(1)
        EX = SX
        EY = (TY1(1) + 3 * Y00) / 4
        If CheckBox1.Checked = False Then
            LineMaker(FoundationType, 27)
        End If
        SX = TX1(2)
        SY = TY1(2)
        EX = SX
        EY = TY1(1)
        If CheckBox1.Checked = False Then
            LineMaker(RetainedType, 27)
        End If

        ' Adds three soil labels, for the foundation, reinforced and retained zones. Nlabel ends
        ' on the last one, so Control2(0) is set to Nlabel + 1.
        LabelInfo(Nlabel, 0) = 1
        LabelInfo(Nlabel, 1) = WX + ZoneDepth
        LabelInfo(Nlabel, 2) = (Y00 + WY) / 2
        LabelInfo(Nlabel, 3) = FoundationType
        Nlabel = Nlabel + 1
        LabelInfo(Nlabel, 0) = 1
        LabelInfo(Nlabel, 1) = WX + ZoneDepth / 2
        LabelInfo(Nlabel, 2) = WY + WallHeight / 2
        LabelInfo(Nlabel, 3) = ReinforcedType
        Nlabel = Nlabel + 1
        LabelInfo(Nlabel, 0) = 1
        LabelInfo(Nlabel, 1) = WX + ZoneDepth + WallHeight
        LabelInfo(Nlabel, 2) = WY + WallHeight / 2
        LabelInfo(Nlabel, 3) = RetainedType
        Control2(0) = Nlabel + 1

    End Sub

    ''' <summary>
    ''' Appends one row to LineInfo from the current SX, SY, EX and EY, with K in column 0 and J in
    ''' column 5. It advances LineNumber and mirrors it into Control(11), so every caller must set
    ''' the four coordinates first.
    ''' </summary>
    Private Sub LineMaker(ByVal J As Integer, ByVal K As Integer)
        LineInfo(LineNumber, 0) = K
        LineInfo(LineNumber, 1) = SX
        LineInfo(LineNumber, 2) = SY
        LineInfo(LineNumber, 3) = EX
        LineInfo(LineNumber, 4) = EY
        LineInfo(LineNumber, 5) = J
        LineNumber = LineNumber + 1
        Control(11) = LineNumber
    End Sub

    Sub GridArray()
        Dim I As Integer
        Dim J As Single
        Dim K As Single
        Dim X1 As Single
        Dim Y1 As Single
        Dim X2 As Single
        Dim Y2 As Single
        Dim h As Single
        Dim Y0 As Single
        Dim H0 As Single
        Dim L0 As Single
        Dim L As Single
        Dim JJK As Integer
        ' Any runtime error jumps to the label at the end and leaves quietly, keeping whatever
        ' layers were already added.
        On Error GoTo L0
        h = WallProp(WallType - 1, 0)
        ' The start height and spacing are given in block heights: with WY = 0, block height 0.2,
        ' start 1, spacing 3 and wall height 3, layers fall at 0.2, 0.8, 1.4, 2.0 and 2.6.
        Y0 = WY + Val(Text1(7).Text) * h 'Start a bit higher
        Y1 = WY + WallHeight
        H0 = Val(Text1(8).Text) * h
        L0 = Val(Text1(9).Text)
        GridType = GeogridCombo1.SelectedIndex + 1
        If Y0 > Y1 Then K = Y0 : Y0 = Y1 : Y1 = K
        I = 1
        J = Y0
        ' Each layer starts at the x returned by GSXFinder for its height and runs L0 to the
        ' right; a spacing of 0 or less yields a single layer.
        Do
            X1 = GSXFinder(J)
            X2 = X1 + L0
            Y2 = J
            LineInfo(LineNumber, 0) = 3 'Activated
            LineInfo(LineNumber, 1) = X1
            LineInfo(LineNumber, 2) = J
            LineInfo(LineNumber, 3) = X2
            LineInfo(LineNumber, 4) = Y2
            LineInfo(LineNumber, 5) = GridType
            J = J + H0
            LineNumber = LineNumber + 1
        Loop Until J > Y1 Or H0 <= 0
L0:


    End Sub


#Region "下拉列表选择已有土中的参数"

    Private Sub CBReinforced_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBReinforced.SelectedIndexChanged
        ReinforcedType = 0
        ' The index plus one leaves 0 for no selection, and 0 also results when SelectedIndex is
        ' −1.
        ReinforcedType = CBReinforced.SelectedIndex + 1
    End Sub

    Private Sub CBRetained_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBRetained.SelectedIndexChanged
        RetainedType = 0
        RetainedType = CBRetained.SelectedIndex + 1
    End Sub

    Private Sub CBFoundation_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CBFoundation.SelectedIndexChanged
        FoundationType = 0
        FoundationType = CBFoundation.SelectedIndex + 1
    End Sub

#End Region

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim id2 As Integer
        Dim i As Integer
        Dim s2 As Single

        ' The uncommitted new row cannot be removed, so only a real row is deleted before the
        ' stack height in Label21 is recomputed.
        If DataGridView1.CurrentRow.IsNewRow = False Then
            DataGridView1.Rows.RemoveAt(DataGridView1.CurrentRow.Index)
        End If
        s2 = 0
        i = 0
        Do While DataGridView1.Rows(i).Cells(0).Value <> " "
            id2 = CInt(DataGridView1.Rows(i).Cells(1).Value)
            s2 = WallProp(id2, 0) + s2
            i = i + 1
        Loop
        Label21.Text = CStr(s2)
    End Sub
End Class
