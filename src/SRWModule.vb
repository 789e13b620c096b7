Module SRWModule
    '20130802
    'MSE wall - NCMA -AASHTO
    'MSE wall module
    'NCMA NCMA_Cal 
    'AASHTO         AASHTO Cal 
    'PubModule AASHTOLRFD

    'MSEWM
    Public WalllineNumber(9) As Integer
    Public Nsurcharge As Integer
    Public NMSEWall As Integer
    Public IMSEWall As Integer
    'NMSEGrid Information
    Public InternalData(300, 45) As Single
    Public MT As Integer
    Public Xri, Xrb, Xqb, Ys1, Ys2, Ys3, Yq, hb, Cdeg, Mov1, e As Single
    'evaluate external stability
    Public Ydyn, Ywe, Mov, Cdsf, Cdsc, Xrb1, Xrb2, Xrb3 As Single
    'evalute pressurre
    Public Ps1h, Ps2h, Ps3h, Pqh, Pwe, Psh, Ph, Pir, Pis, Pdynh As Single
    'Pswh, Psyh Pswv 
    Public Wip, Wbp, Ww, Tv, En, Mr, Lqd, Wwn, Win, Wrn, Pirn, hzi, Pdynn As Single
    'evalute Ser
    Public FSNumber(1, 7) As Single
    Public t3, FSsln As Single
    'toppling
    Public Vu, Rsn, Mgrid, Phn, c1 As Single
    'pullout
    Public Fgrid, Zn, Ele As Single
    'facing
    Public dXz, Mrz, Ydynz, Moz As Single
    'SeismicWall
    Public Rsnp, Pwen, Pqhn, Xh1n, Xh2n, Xh3n, Xh4n, Xh5n, hn, dL As Single
    'NCMA
    '2)Base sliding stability
    Public Lsn1, Lsn2, Lbn, Fi, Fii, Gamai, Gamaisat, Fir, Gamar, Gamarsat, Fif, Cf, Gamaf, Gamafsat, Hu, Wu, _
           Gamaw, Au, Lu, Hwe, Hwi, Hwd, ql, qd, qdoffset, FPoint, Eqinfl, hoffset, h, Hemb, Almiga, Beta, Persa As Single
    'bearing capacity
    Public NCase As Integer
    Public Delta, Delta_e, Delta_i, Thita, Thita_e, Thita_i, Arlfa, Arlfa_e, Arlfa_i, Nc, Nr, Nq, VPress As Single
    'seismic
    Public Ka, Ke, dKe, Kh, Kah, dKeh, Kai, Kei, dKei, Kaih, Khi, QuakeA, Kaiv, Kav, dKev, dKeih, dKeiv As Single
    '3) overturning
    Public NcMinLength, Craid As Single
    Public MinLength As Single
    Public Deform As Single
    '4) Internal stability
    'a calculate internal WFS, grid maxdata
    'b) calculate internal stability
    Public Koi As Single
    Public LNumber As Integer
    Public LL1, t1, t2, Lp, Lpp, t6, Lb, H_p, Lan, t7, t8, LL, ZZ, h1, hs As Single
    'Initial calculate external stability
    Public Beta_ext, H_ext, Lpps, Boffset, Beta_int, Lbq, BoffsetD, hsD As Single
    'evaluate external stability
    Public Mbp, Wrp, hz, Wrb1, Wrb2, Wrb3, Wrb, Ws As Single
    'evalute pressurre
    Public Pae, Pav, Ps1hn, Ps2hn, Ps3hn, dPdynv, dPdynh, Pqdh, Pqlh, Pqdv, Pqlv, Psv As Single
    Public Wri As Single
    'evalute Ser
    'toppling
    'pullout

    'SRWText1 - FSFactor
    Public SRWText1(25) As TextBox

    'Internal Stability
    Public FSFactor(1, 7) As TextBox

    Public ExResult(23) As Label

    'AASHTOLRFD
    Public Surcharge(2, 6) As Single

    Sub MSE1()
        'AsshTo M2009LRTOD
        'Sub MSE1 Checking before the analysis
        Dim TX1, TX2 As Single
        Dim KS, I, J As Integer
        Dim ROmp, heigh As Single
        Dim SoilGamma As Single

        Dim LS00 As Integer

        VSMain.Cursor = Cursors.WaitCursor

        ' Cdeg here is degrees per radian, and Craid is its inverse.
        Cdeg = 180.0# / Math.PI
        Craid = 1.0# / Cdeg

        ' Stops before arranging any data; Flag2 is left False.
        If Control(3) = 0 And Control(9) = 0 Then
            MsgBox("没有加筋材料")
            Flag2 = False
            VSMain.Cursor = Cursors.Arrow
            Exit Sub
        End If
        'arrange data (line and sandp)
        Arrange()
        'Data check
        DataCheck2()
        ' DataCheck2 reports every failed check and sets ErInfo to 1.
        If ErInfo = 1 Then
            MsgBox("请修改错误")
            VSMain.Cursor = Cursors.Arrow
            Exit Sub
        End If
        'search wall lines
        NMSEWall = SearchWalls()
        'MSEWall Number=0
        If NMSEWall = 0 Then
            MsgBox("没有加筋挡墙")
            VSMain.Cursor = Cursors.Arrow
            Exit Sub
        End If
        'find wall soil and other information
        For I = 0 To NMSEWall - 1
            LS00 = WalllineNumber(I)
            For J = 1 To 5
                WallLine(I, J) = LineInfo(LS00, J)
            Next J
            WallNSoil2(I)
        Next I

        'find base length
        h = WallLine(0, 4) - WallLine(0, 2)
        ROmp = 2 * h
        ' FindBackSlope clears Flag2 only when a line spans TX2, so True afterwards means the
        ' ground does not reach 2h behind the wall top.
        Flag2 = True
        TX2 = WallLine(0, 3) + ROmp
        TX1 = FindBackSlope(TX2)
        If Flag2 = True Then
            MsgBox("背坡长度必须大于两倍的墙高")
            VSMain.Cursor = Cursors.Arrow
            Exit Sub
        End If
        heigh = TX1 - WallLine(0, 4)
        ' Mean back slope angle in degrees over a run of 2h; rise 2 over 10 gives 11.3. A falling
        ' slope is clamped to 0.
        Beta = Math.Atan(heigh / ROmp) * Cdeg
        WallLine(0, 42) = heigh
        If Beta < 0 Then Beta = 0
        WallLine(0, 17) = Beta
        '*_*_*_*_*_*_***********************************************************************
        'reset offsets
        '**********************************************************************************
        For I = 1 To NMSEWall - 1
            ' Only wall 0 keeps a back slope angle.
            WallLine(I, 17) = 0
        Next I

        ' Flag2 stays True when SurChargeSearch2 finds no surcharge line.
        Flag2 = True
        '来自linesurchargeinfo

        KS = SurChargeSearch2(0)

        If Flag2 = False Then

            ' A surcharge starting more than 2h behind the wall top is ignored.
            If qdoffset > 2 * h Then
                WallLine(0, 18) = 0
                WallLine(0, 24) = 0
                WallLine(0, 31) = 0
            Else
                ' Column 18 is read later as ql and column 24 as qd.
                WallLine(0, 18) = LoadInfo(KS, 0)
                WallLine(0, 24) = LoadInfo(KS, 1)
                WallLine(0, 31) = qdoffset
            End If

        Else
            WallLine(0, 18) = 0
            WallLine(0, 24) = 0
            WallLine(0, 31) = 0
        End If

        ' For upper walls, column 18 adds the weight of the wall below. Example: 10 plus 3 times
        ' 20 gives 70. Column 31 is the horizontal offset from the lower wall.
        For I = 1 To NMSEWall - 1
            h = WallLine(I - 1, 4) - WallLine(I - 1, 2)
            SoilGamma = SoilProp(WallLine(I - 1, 6) - 1, 0)
            WallLine(I, 18) = WallLine(I - 1, 18) + h * SoilGamma
            WallLine(I, 24) = WallLine(I - 1, 24)
            WallLine(I, 31) = WallLine(I - 1, 1) - WallLine(I, 3)
        Next I

        ' Columns 40 to 42 hold the crest geometry only when a slope exists.
        If Beta = 0 Then
            WallLine(0, 40) = 0
            WallLine(0, 41) = 0
            WallLine(0, 42) = 0
        Else
            FindBackSlope2()
        End If

        '2013-08 choose form for software (AASHTO or NCMA)
        SRW2.ShowDialog()

    End Sub
    Public Sub DataCheck2()
        'DataCheck2 
        'Description: Check data before model it/
        'Called by: MSE1
        Dim I As Integer
        Dim J As Integer
        Dim K As Integer

        Dim BX1 As Single
        Dim BY1 As Single
        Dim BX2 As Single
        Dim BY2 As Single
        Dim S1 As String
        Dim KP, KW As Single

        'ErInfo
        ErInfo = 0
        ' All Control(11) lines are checked and the errors accumulate; property numbers are
        ' 1-based, so 0 means none was assigned.
        For I = 0 To Control(11) - 1
            J = LineInfo(I, 0)
            Select Case J
                Case 1
                    If LineInfo(I, 1) > LineInfo(I, 3) Then
                        MsgBox("有一条线 X1>X2", , "Error Infomation")
                        ErInfo = 1
                    End If
                    If LineInfo(I, 5) = 0 Or LineInfo(I, 5) > Control(18) Then
                        BX1 = LineInfo(I, 1)
                        BY1 = LineInfo(I, 2)
                        BX2 = LineInfo(I, 3)
                        BY2 = LineInfo(I, 4)
                        S1 = "No soil properties assigned to line with X1= " & Str(BX1) & " Y1= " & Str(BY1) _
                        & " X2= " & Str(BX2) & " Y2= " & Str(BY2)
                        MsgBox(S1, , "Error Infomation")
                        ErInfo = 1
                    End If
                Case 3
                    If LineInfo(I, 1) >= LineInfo(I, 3) Then
                        MsgBox("有一条土工织物线 X1>X2", , "Error Infomation")
                        ErInfo = 1
                    End If
                    If LineInfo(I, 5) = 0 Or LineInfo(I, 5) > Control(17) Then
                        MsgBox("有一条土工织物线无土工织物参数", , "Error Infomation")
                        ErInfo = 1
                    End If
                Case 4
                    K = LineInfo(I, 5) - 1

                    If LoadInfo(K, 1) = 1 Then
                        MsgBox("荷载强度没设置", , "Error Infomation")
                        ErInfo = 1
                    End If

                Case 6
                    If LineInfo(I, 1) >= LineInfo(I, 3) Then
                        MsgBox("一条墙线X1>X2", , "Error Infomation")
                        ErInfo = 1
                    End If
                    If LineInfo(I, 5) = 0 Then
                        MsgBox("墙体参数没有设置", , "Error Infomation")
                        ErInfo = 1
                    End If
                Case 9
                    If LineInfo(I, 1) >= LineInfo(I, 3) Then
                        MsgBox("有一条土钉线 X1>X2", , "Error Infomation")
                        ErInfo = 1
                    End If
                    If LineInfo(I, 5) = 0 Or LineInfo(I, 5) > Control(14) Then
                        MsgBox("土钉参数设置", , "Error Infomation")
                        ErInfo = 1
                    End If

            End Select

        Next I
        'Check SlideLine
        If Control(20) = 4 Then
            ' Each reinforcement end lying below the right end of the last soil line is projected
            ' up by the height gap times Tan(0.8). Example gap 2 adds 2.06. The first overrun
            ' exits at once.
            BX1 = LineInfo(Control(0) - 1, 3)
            BY1 = LineInfo(Control(0) - 1, 4)
            For I = 0 To Control(11) - 1
                'Check that the top boundary extends beyond the reinforcement end

                If LineInfo(I, 0) = 3 Then
                    BX2 = LineInfo(I, 3)
                    BY2 = LineInfo(I, 4)
                    If BY1 > BY2 Then

                        KP = BY1 - BY2
                        KW = BX2 + KP * Math.Tan(0.8)
                        If KW > BX1 Then
                            MsgBox("请延长顶部边界以满足滑动分析之需要", , "Error Infomation")
                            ErInfo = 1
                            Exit Sub
                        End If
                    End If

                End If

            Next I
        End If

    End Sub
    Public Function SearchWalls() As Integer
        'Description: Search the wall lines in this region
        'Called by: MSE1
        'Calls: None
        Dim I As Integer
        Dim NW As Integer
        NW = 0

        For I = 0 To LineNumber - 1
            If LineInfo(I, 0) = 6 Then
                ' Indices of type 6 lines, in LineInfo order; WalllineNumber holds ten.
                WalllineNumber(NW) = I
                NW = NW + 1

            End If
        Next I
        'number of walls
        Return NW

    End Function
    Public Sub WallNSoil2(ByVal J As Integer)
        'WallNSoil Determine the soil properties, foundation sand type and
        'reinforced type in MSE structure.
        'Also, determine the reinforced soil type, GTW type, and nail type if
        'nail is used.

        Dim Uav As Single
        Dim I As Integer

        Dim BX1 As Single
        Dim BX2 As Single

        U1 = WallLine(J, 1)
        U2 = WallLine(J, 3)
        Uav = (U2 + U1) / 2

        For I = 0 To Control(0) - 1
            'determine the reinforcement soil number and index
            If LineInfo(I, 0) = 1 Then
                BX1 = LineInfo(I, 1)
                BX2 = LineInfo(I, 3)
                'certificate the soil line is in the wall line
                If BX1 <= Uav And BX2 >= Uav Then
                    ' Uses the first soil line whose X range holds the face midpoint; with none,
                    ' columns 0 and 6 are left unchanged.
                    WallLine(J, 6) = LineInfo(I, 5)
                    WallLine(J, 0) = I

                    Exit Sub
                End If
            End If
        Next I

    End Sub

    ''' <summary>
    ''' IMSEWall is 1-based. Reinforcement_Data sets MT and AVGLength, which WaterTable and
    ''' FindConnection2 need.
    ''' </summary>
    Public Sub MSE2()
        'Main MSE wall analysis sequence
        Reinforcement_Data()
        'Initial load data
        Data_Load2(IMSEWall - 1)
        WaterTable()
        FindConnection2()
    End Sub
    Private Sub Reinforcement_Data()
        'Reinforcement_Data
        'Description: Load the reinforcement and nail information
        'Called by: MSE2
        'Calls:
        Dim I As Integer
        Dim J As Integer
        Dim ti As Integer
        Dim SV1 As Single
        Dim SV2 As Single
        FindGrid(IMSEWall - 1)

        'Initialize SRW2.SRW2Grid
        MinLength = 10000
        ' MinLength starts at 10000 so the first layer lowers it.
        AVGLength = 0
        SRW2.DataGridView1.Rows.Clear()


        For I = 0 To NGeoGrid - 1

            ti = Templineinfo(I, 5) - 1
            SRW2.DataGridView1.Rows.Add()
            SRW2.DataGridView1.Rows.Item(SRW2.DataGridView1.NewRowIndex - 1).Cells(0).Value = I + 1

            ' Nail values are per nail spacing, NailProp column 2, which must not be zero.
            If Templineinfo(I, 0) = 9 Then
                'Nail analysis
                SRW2.DataGridView1.Rows.Item(SRW2.DataGridView1.NewRowIndex - 1).Cells(1).Value = NailName(ti)
                SRW2.DataGridView1.Rows.Item(SRW2.DataGridView1.NewRowIndex - 1).Cells(4).Value = _
                Format(NailProp(ti, 3) / NailProp(ti, 2), "0.00")
                SRW2.DataGridView1.Rows.Item(SRW2.DataGridView1.NewRowIndex - 1).Cells(5).Value = _
                    Format(NailProp(ti, 4) / NailProp(ti, 2), "0.00")
            Else
                'Reinforcement Analysis
                SRW2.DataGridView1.Rows.Item(SRW2.DataGridView1.NewRowIndex - 1).Cells(1).Value = GridName(ti)

                ' Types 0 and 3 are per unit width; others are divided by their spacing, e.g. 50
                ' at 0.5 gives 100. A zero spacing stops here with MT and AVGLength unset.
                If GridProp(ti, 10) = 0 Or GridProp(ti, 10) = 3 Then
                    SV2 = 1
                Else
                    If GridProp(ti, 5) > 0 Then
                        SV2 = GridProp(ti, 5)
                    Else
                        MsgBox("Metal Strap Spacing=0")
                        Exit Sub
                    End If
                End If

                SRW2.DataGridView1.Rows.Item(SRW2.DataGridView1.NewRowIndex - 1).Cells(4).Value = _
                Format(GridProp(ti, 0) / SV2, "0.0")
                SRW2.DataGridView1.Rows.Item(SRW2.DataGridView1.NewRowIndex - 1).Cells(5).Value = _
                Format(GridProp(ti, 0) / SV2 * GridProp(ti, 3), "0.0")

            End If
            'Find the Grid horizontal Spacing SV1 & Vertical
            SRW2.DataGridView1.Rows.Item(SRW2.DataGridView1.NewRowIndex - 1).Cells(2).Value = _
                Format(Templineinfo(I, 2), "0.00")

            SV1 = Templineinfo(I, 3) - Templineinfo(I, 1)

            'Format all values to watch
            SRW2.DataGridView1.Rows.Item(SRW2.DataGridView1.NewRowIndex - 1).Cells(3).Value = _
            Format(SV1, "0.00")

            ' MinLength takes the two-decimal value read back from the cell.
            If SRW2.DataGridView1.Rows.Item(SRW2.DataGridView1.NewRowIndex - 1).Cells(3).Value < MinLength Then MinLength = SRW2.DataGridView1.Rows.Item(SRW2.DataGridView1.NewRowIndex - 1).Cells(3).Value
            ' The average uses unrounded lengths.
            AVGLength = AVGLength + Templineinfo(I, 3) - Templineinfo(I, 1)
            'SRW2.SRW2Grid
            SRW2.DataGridView1.Rows.Item(SRW2.DataGridView1.NewRowIndex - 1).Cells(16).Value = ti

        Next I
        'Calculate MT - 1 - Strip; 0 - Geogrid
        If Templineinfo(0, 0) = 9 Then
            ' MT follows the first layer only: nails or GridProp column 10 other than 0 and 4 give
            ' 1.
            MT = 1
        Else
            J = SRW2.DataGridView1.Rows.Item(0).Cells(16).Value
            If GridProp(J, 10) = 0 Or GridProp(J, 10) = 4 Then
                MT = 0
            Else
                MT = 1
            End If
        End If
        ' No layers leave AVGLength at 0 instead of dividing by zero.
        If NGeoGrid = 0 Then Exit Sub
        'Find AverageLenghth
        AVGLength = AVGLength / NGeoGrid

        'Initial point in Coord.
        SRW2.DataGridView1.Rows.Item(0).Cells(0).Selected = True

    End Sub
    Public Sub FindGrid(ByVal K As Integer)
        'FindGrid
        'Calculate the grid information sequence
        'Calculate the total number of the grid in the MSE wall
        'Find the endpoint coord and wall name

        Dim TempE As Single
        Dim I As Integer
        Dim J As Integer
        Dim WX1 As Single
        Dim WX2 As Single
        Dim WY1 As Single
        Dim WY2 As Single

        Dim XX1 As Single
        Dim YY1 As Single
        Dim D As Single

        For I = 0 To 300
            For J = 0 To 5
                Templineinfo(I, J) = 0
            Next J
        Next I
        NGeoGrid = 0

        ' The tolerance is one twentieth of the wall height; h = 6 gives 0.3.
        TempE = (WallLine(K, 4) - WallLine(K, 2)) / 20
        WX1 = WallLine(K, 1)
        WX2 = WallLine(K, 3)
        WY1 = WallLine(K, 2)
        WY2 = WallLine(K, 4)
        'Find all grids starting at the wall face, save them to Templineinfo and count them
        For I = 0 To LineNumber
            ' Keeps type 3 and 9 lines whose start lies in the wall's box, widened by 0.01, and
            ' within the tolerance of the face. Rows follow LineInfo order.
            If LineInfo(I, 0) = 3 Or LineInfo(I, 0) = 9 Then
                If (WX1 - 0.01 <= LineInfo(I, 1)) And (WX2 + 0.01 >= LineInfo(I, 1)) Then
                    If (WY1 - 0.01 <= LineInfo(I, 2)) And (WY2 + 0.01 >= LineInfo(I, 2)) Then
                        XX1 = LineInfo(I, 1)
                        YY1 = LineInfo(I, 2)
                        D = Point2Line(WX1, WX2, WY1, WY2, XX1, YY1)
                        If D < TempE Then
                            For J = 0 To 5
                                Templineinfo(NGeoGrid, J) = LineInfo(I, J)
                            Next J
                            NGeoGrid = NGeoGrid + 1
                        End If
                    End If
                End If
            End If
        Next I

    End Sub
    Public Function Point2Line(ByVal A1 As Single, ByVal A2 As Single, ByVal b1 As Single, ByVal b2 As Single, ByVal c1 As Single, ByVal c2 As Single)
        'Point2Line find distance from the point (C1,C2) to the line (B1,B2)-(A1,A2) in the iterface.
        'The equation of the line is (B2-B1)X+(A1-A2)Y+B1A2-B2A1=0
        'Point2Line=|(C1(B2-B1)+C2(A1-A2)+B1A2-B2A1)/((B2-B1)^2+(A1-A2)^2)^0.5|
        Dim A = b2 - b1
        Dim B = A1 - A2
        Dim D = b1 * A2 - b2 * A1
        Dim C0 As Single
        C0 = Math.Sqrt(System.Math.Pow(A, 2) + System.Math.Pow(B, 2))
        ' Example: face (0,0) to (0,6), point (0.2,3) gives 0.2. A zero-length face gives a
        ' non-finite value, which fails the tolerance test.
        Point2Line = Math.Abs((c1 * A + c2 * B + D) / C0)

    End Function
    ''' <summary>
    ''' On Error with Resume Next at L0 continues after any failing statement, so later fields may
    ''' keep old values.
    ''' </summary>
    Private Sub Data_Load2(ByVal K As Integer)
        'Data_Load
        'Called by: MSE2
        'Calls:
        On Error GoTo L0
        Dim DEGK As Single
        Dim BACKSLOPE As Single
        Dim L As Integer

        Dim CId As Single
        Dim BC2 As Single
        Dim BC1 As Single
        Dim DBF As Single
        Dim SlopeLengthAdd As Single
        Dim BDeff As Single
        Dim Ib As Integer
        Dim I As Integer
        Dim J As Integer
        Dim M As Integer


        'Show wall information on the screen, from Line Object
        SRW2.Label23.Text = "(" & Units(1) & "/" & Units(0) & "^3)"
        SRW2.Label24.Text = "(" & Units(1) & "/" & Units(0) & ")"
        SRW2.Label21.Text = Format(WallLine(K, 4), "0.0")
        SRW2.Label22.Text = Format(WallLine(K, 2), "0.0")


        'Show Wall Type
        L = WallLine(K, 5)
        SRWText1(25).Text = WallName(L - 1)

        'Show SRWText1(3) Batter Angle
        DEGK = (WallLine(K, 3) - WallLine(K, 1)) / (WallLine(K, 4) - WallLine(K, 2))
        ' Batter from vertical, run over rise: 0.5 over 5 gives 5.7 degrees.
        DEGK = Math.Atan(DEGK) * Cdeg
        SRWText1(3).Text = Format(DEGK, "0.0")

        'Show SRWText1(1) -WallProp(L -1,1)
        SRWText1(1).Text = Format(WallProp(L - 1, 1), "0.0")

        'Show SRWText1(0) -WallProp(L -1,0)
        SRWText1(0).Text = Format(WallProp(L - 1, 0), "0.0")

        'Show SRWText1(2)-WallProp(L -1,2)
        SRWText1(2).Text = Format(WallProp(L - 1, 2), "0.0")

        'Show SRWText1(4)-WallProp(L -1,3)
        SRWText1(4).Text = Format(WallProp(L - 1, 3), "0.0")

        'Show SRWText1(5)-WallProp(L -1,4)
        SRWText1(5).Text = Format(WallProp(L - 1, 4), "0.0")

        'Show SRWText1(12) - the wall height ,H=WallLine(K,4)-WallLine(K,2)
        h = WallLine(K, 4) - WallLine(K, 2)
        SRWText1(12).Text = Format(h, "0.0")

        'Show SRWText1(8) - SoilProp(WallLine(K,6)-1,3)
        'Show SRWText1(9) - SoilProp(WallLine(K,6)-1,0)
        SRWText1(8).Text = Format(Soilprop(WallLine(K, 6) - 1, 3), "0.0")
        SRWText1(9).Text = Format(Soilprop(WallLine(K, 6) - 1, 0), "0.0")

        Gamaisat = Soilprop(WallLine(K, 6) - 1, 1)
        Beta = WallLine(K, 17)
        'Show SRWText1(10) - Back Slope Angle
        SRWText1(10).Text = Format(Beta, "0.0")

        'Find the line number containing the point two wall heights behind the wall
        SlopeLengthAdd = WallLine(K, 3) + 2 * h

        ' LNumber keeps its earlier value if no line spans the point 2h behind.
        For Ib = 0 To Control(0) - 1
            If LineInfo(Ib, 1) <= SlopeLengthAdd And LineInfo(Ib, 3) >= SlopeLengthAdd Then
                LNumber = Ib
                Exit For
            End If
        Next Ib

        Ib = LineInfo(LNumber, 5) - 1
        'Show SRWText1(18), SRWText1(19) - Slope soil unit weights
        SRWText1(18).Text = Format(Soilprop(Ib, 3), "0.0")
        SRWText1(19).Text = Format(Soilprop(Ib, 0), "0.0")
        Gamarsat = Soilprop(Ib, 1)


        'Find the front slope point 0.7 wall heights in front of the wall
        BC1 = WallLine(K, 1) - 0.7 * h

        ' Ground elevation 0.7h in front of the toe; Flag2 True means no line covers it.
        Flag2 = True
        BACKSLOPE = FindBackSlope(BC1)
        If Flag2 = True Then MsgBox("前坡必须大于0.7倍墙高") : Exit Sub

        'Show SRWText1(23),Persa -the front slope angle
        Flag2 = True
        ' A front ground lower than the toe gives a positive angle; a drop of 0.7 with h = 5 gives
        ' 11.3 degrees.
        DBF = WallLine(K, 2) - BACKSLOPE
        Persa = Math.Atan(DBF / (0.7 * h)) * Cdeg
        If Persa < 0 Then Persa = 0
        SRWText1(23).Text = Format(Persa, "0.0")

        'Show SRWText1(11), SRWText1(17), SRWText1(24) - surcharge loads and offset
        SRWText1(11).Text = Format(WallLine(K, 18), "0.0")
        SRWText1(17).Text = Format(WallLine(K, 24), "0.0")
        SRWText1(24).Text = Format(WallLine(K, 31), "0.0")

        'Show SRWText1(7) - embedment depth
        If Persa > 26 Then Hemb = h / 7
        ' Over 26 degrees h/7, 18 to 26 h/10, below 18 h/20. The minimum is 0.5 in feet and 0.15
        ' otherwise; h = 6 at 20 degrees gives 0.6.
        If Persa <= 26 And Persa >= 18 Then Hemb = h / 10
        If Persa < 18 Then Hemb = h / 20
        If Units(0) = "ft" Then
            If Hemb < 0.5 Then Hemb = 0.5
        Else
            If Hemb < 0.15 Then Hemb = 0.15
        End If
        SRWText1(7).Text = Format(Hemb, "0.0")

        'calculate reference elevation datum -Y0, Equivalent to PROP(48,1)
        '
        U1 = WallLine(K, 1)
        ' U1, U2, W1 and W2 are globals read by Interc3 and Interc5.
        U2 = WallLine(K, 3)
        W1 = WallLine(K, 2)
        W2 = WallLine(K, 4)

        LNumber = Interc3()
        M = LineInfo(LNumber, 5)

        'Show SRWText1(13), SRWText1(14), SRWText1(15) - Foundation soil properties
        SRWText1(13).Text = Format(Soilprop(M - 1, 3), "0.0")
        SRWText1(14).Text = Format(Soilprop(M - 1, 2), "0.0")
        SRWText1(15).Text = Format(Soilprop(M - 1, 0), "0.0")
        Gamafsat = Soilprop(M - 1, 1)

        'Foundation soil layers for the settlement analysis
        For I = 0 To 10
            For J = 0 To 2
                Settle1(I, J) = 0
            Next J
        Next I
        ' Row 0 is the foundation soil from the base elevation; Interc5 appends deeper layers.
        Settle1(0, 0) = M
        Settle1(0, 1) = W1

        LNumber = Interc5()
        '0-----interface line
        Settle1(LNumber, 2) = Y0
        ' The last layer ends at the reference elevation Y0.
        Nstruta = LNumber

L0:
        Resume Next

    End Sub
    Public Function FindBackSlope(ByVal BX As Single)
        'FindBackSlope Find the backslope interface line

        Dim TEMPE As Single
        Dim J As Integer
        Dim X1 As Single
        Dim Y1 As Single
        Dim X2 As Single
        Dim Y2 As Single


        'LineInfo ()   0-line code
        '1-X1  2-Y1  3-x2  4-y1
        TEMPE = 0
        ' Takes the first of the Control(0) lines whose X range holds BX, ends included. It
        ' returns 0, with Flag2 True, when none does; callers set Flag2 True first in case the
        ' loop never runs.
        For J = 0 To Control(0) - 1
            If LineInfo(J, 1) <= BX And LineInfo(J, 3) >= BX Then
                X1 = LineInfo(J, 1)
                Y1 = LineInfo(J, 2)
                X2 = LineInfo(J, 3)
                Y2 = LineInfo(J, 4)
                ' c1 and LNumber are globals and are overwritten here. Example: line (0,0) to
                ' (10,2) at BX = 5 gives 1.
                c1 = (Y2 - Y1) / (X2 - X1)
                TEMPE = c1 * (BX - X1) + Y1
                'the flag is open when the line be founded
                Flag2 = False
                LNumber = J
                Exit For
            Else
                'The flag is close when the line is not founded
                Flag2 = True
            End If

        Next J

        Return TEMPE

    End Function
    Public Sub FindBackSlope2()
        'FindBackSlope2  Find the back slope interface line for NCMA method
        Dim J As Integer
        Dim D1 As Single
        Dim D2 As Single
        Dim D3 As Single
        Dim D4 As Single

        'D sum of Four elevations, if D sum <0.01, then it is the same line.
        Tol = 0.01

        For J = 0 To Control(0) - 1
            D1 = Math.Abs(WallLine(0, 1) - LineInfo(J, 1))
            D2 = Math.Abs(WallLine(0, 2) - LineInfo(J, 2))
            D3 = Math.Abs(WallLine(0, 3) - LineInfo(J, 3))
            D4 = Math.Abs(WallLine(0, 4) - LineInfo(J, 4))
            If D1 + D2 + D3 + D4 < Tol Then Exit For

        Next J

        ' Up to two flat lines after the wall are summed into column 40. Column 41 is the angle,
        ' in radians, of the next sloping line; flat 2 then a rise of 1 in 2 gives 2 and 0.464.
        If Math.Abs(LineInfo(J + 1, 2) - LineInfo(J + 1, 4)) < Tol Then
            WallLine(0, 40) = LineInfo(J + 1, 3) - LineInfo(J + 1, 1)
            If Math.Abs(LineInfo(J + 2, 2) - LineInfo(J + 2, 4)) < Tol Then
                WallLine(0, 40) = WallLine(0, 40) + LineInfo(J + 2, 3) - LineInfo(J + 2, 1)
                WallLine(0, 41) = Math.Atan((LineInfo(J + 3, 4) - LineInfo(J + 3, 2)) / _
                (LineInfo(J + 3, 3) - LineInfo(J + 3, 1)))
            Else
                WallLine(0, 41) = Math.Atan((LineInfo(J + 2, 4) - LineInfo(J + 2, 2)) / _
                (LineInfo(J + 2, 3) - LineInfo(J + 2, 1)))

            End If

        Else
            WallLine(0, 40) = 0
            WallLine(0, 41) = Math.Atan((LineInfo(J + 1, 4) - LineInfo(J + 1, 2)) / _
                (LineInfo(J + 1, 3) - LineInfo(J + 1, 1)))

        End If

    End Sub
    Public Function SurChargeSearch2(ByVal K As Integer) As Integer
        'SurchargeSearch
        Dim X As Integer
        Dim BX As Integer
        ' X is a whole number, so the wall X is rounded.
        X = WallLine(K, 1)
        'Linetype 4=Surcharge
        For BX = Control(0) To Control(11) - 1

            If LineInfo(BX, 0) = 4 Then
                If LineInfo(BX, 3) >= X Then
                    ' The first type 4 line ending at or beyond X is used; offsets run from the
                    ' wall top.
                    qdoffset = LineInfo(BX, 1) - WallLine(K, 3)
                    hoffset = LineInfo(BX, 2) - WallLine(K, 4)
                    Flag2 = False
                    Exit For
                End If
            End If

        Next BX

        ' Callers check Flag2 before using this 0-based index.
        Return (LineInfo(BX, 5) - 1)

    End Function
    Public Function Interc3() As Integer
        ' Interc3 Searches for the lowest interface line intersecting the foundation
        '         sand line.
        'Called By: Data_Load2
        'Calls:

        'Local variables declaration
        Dim SlopeI As Single
        Dim SlopeF As Single
        Dim J As Integer
        Dim X1 As Single
        Dim X2 As Single
        Dim TEMPM As Single
        Dim TEMPL As Single
        Dim TEMPE As Single
        Dim Y1 As Single
        Dim Y2 As Single

        TEMPE = 1000000
        ' Returns the first soil line from Control(0)-1 on that crosses the face within both
        ' spans. Near-parallel lines, slope difference 0.001 or less, are skipped.
        SlopeF = (W2 - W1) / (U2 - U1)
        For J = Control(0) - 1 To Control(11) - 1
            If LineInfo(J, 0) = 1 Then
                X1 = LineInfo(J, 1)
                Y1 = LineInfo(J, 2)
                X2 = LineInfo(J, 3)
                Y2 = LineInfo(J, 4)
                SlopeI = (Y2 - Y1) / (X2 - X1)
                If Math.Abs(SlopeI - SlopeF) > 0.001 Then
                    'Intersection Point
                    TEMPM = (SlopeI * X1 - SlopeF * U1 - Y1 + W1) / (SlopeI - SlopeF)
                    TEMPL = SlopeI * (TEMPM - X1) + Y1
                    If TEMPM >= U1 And TEMPM <= U2 And _
                        TEMPM >= X1 And TEMPM <= X2 Then
                        If TEMPL < TEMPE Then
                            TEMPE = TEMPL
                            Exit For
                        End If
                    End If
                End If
            End If
        Next J
        ' With no crossing, J ends at Control(11).
        Return J
    End Function
    Public Function Interc5() As Integer
        'Interval line intersects the face

        Dim SlopeI As Single
        Dim SlopeF As Single
        Dim J As Integer
        Dim K As Integer
        Dim X1 As Single
        Dim X2 As Single
        Dim TEMPM As Single
        Dim TEMPE As Single
        Dim Y1 As Single
        Dim Y2 As Single

        K = 0
        TEMPE = W1
        SlopeF = (W2 - W1) / (U2 - U1)
        For J = 0 To Control(11) - 1
            If LineInfo(J, 0) = 1 Then
                X1 = LineInfo(J, 1)
                Y1 = LineInfo(J, 2)
                X2 = LineInfo(J, 3)
                Y2 = LineInfo(J, 4)

                If X1 <= U1 And U1 <= X2 Then
                    SlopeI = (Y2 - Y1) / (X2 - X1)
                    If Math.Abs(SlopeI - SlopeF) > 0.001 Then
                        TEMPM = SlopeI * (U1 - X1) + Y1
                        ' TEMPE stays at the toe, so every soil line more than 0.005 below it
                        ' opens a layer. Soil lines must therefore be listed top to bottom.
                        If TEMPM < TEMPE - 0.005 Then
                            Settle1(K, 2) = TEMPM
                            Settle1(K + 1, 0) = LineInfo(J, 5)
                            Settle1(K + 1, 1) = TEMPM
                            K = K + 1
                        End If
                    End If
                End If
            End If
        Next J
        Return K
    End Function

    Private Sub WaterTable()
        ' WaterTable finds the water table in the region

        'local variables declaration
        Dim I As Integer
        Dim WaterLevel As Single

        'SRWText1(20)= water level at the wall face
        'SRWText1(22)= water level behind the reinforced zone
        WaterLevel = WallLine(IMSEWall - 1, 1)
        ' The result is relative to the wall base; with no water line it is -h.
        WaterLevel = FindWaterTable(WaterLevel)
        SRWText1(20).Text = Format(WaterLevel, "0.0")

        'calculate the water line at the center of gravity of the MSE block.
        U1 = WallLine(IMSEWall - 1, 1) + AVGLength / 2
        ' Samples half the average reinforcement length behind the face.
        U2 = WallLine(IMSEWall - 1, 3) + AVGLength / 2
        W1 = WallLine(IMSEWall - 1, 2)
        W2 = WallLine(IMSEWall - 1, 4)

        'This function Searches for the interface line intersecting the general
        'water table at point U1.

        I = Interc4(2, 11)
        ' Interc4 leaves W1 at the crossing; an index of 0 counts as no crossing.
        If I = 0 Then
            WaterLevel = 0
        Else
            WaterLevel = W1 - WallLine(IMSEWall - 1, 2)
        End If

        SRWText1(21).Text = Format(WaterLevel, "0.0")

        'water line at the elevation of the base of the MSE block, which is equal
        'to the bottom of the reinforced backfill and backslope elevation at the
        'back of MSE block.
        WaterLevel = WallLine(IMSEWall - 1, 3) + (WallLine(IMSEWall - 1, 4) - WallLine(IMSEWall - 1, 2)) / 2 + AVGLength
        WaterLevel = FindWaterTable(WaterLevel)
        ' Example: top X 10, h 6, AVGLength 4 samples X = 17; no water gives 0.
        If WaterLevel < 0 Then WaterLevel = 0
        SRWText1(22).Text = Format(WaterLevel, "0.0")

    End Sub
    Public Function FindWaterTable(ByVal XX3 As Single) As Single
        'FindWaterTable finds the water table in the region
        Dim GW As Integer
        Dim I As Integer
        Dim X1 As Single
        Dim Y1 As Single
        Dim X2 As Single
        Dim Y2 As Single
        Dim YZ As Single
        GW = 0

        For I = 0 To LineNumber
            If LineInfo(I, 0) = 2 Then
                'If X1 < XX3 < X2
                If LineInfo(I, 1) <= XX3 And LineInfo(I, 3) >= XX3 Then
                    X1 = LineInfo(I, 1)
                    Y1 = LineInfo(I, 2)
                    X2 = LineInfo(I, 3)
                    Y2 = LineInfo(I, 4)
                    ' The result is the water elevation minus the wall base.
                    YZ = (Y2 - Y1) / (X2 - X1) * (XX3 - X1) + Y1
                    XX3 = YZ - WallLine(IMSEWall - 1, 2)
                    GW = 1
                    Exit For
                End If
            End If
        Next I

        If GW = 0 Then XX3 = WallLine(IMSEWall - 1, 2) - WallLine(IMSEWall - 1, 4)

        Return XX3

    End Function
    Public Function Interc4(ByVal II As Integer, ByVal JJ As Integer) As Integer
        'AS INTEGER, This function Searches for the interface line intersecting
        'the general water table at point U1.


        ' A Dimension for Line
        Dim TEMPE As Single
        Dim TEMPL As Single
        Dim SlopeF As Single
        Dim J As Integer
        Dim X1 As Single
        Dim X2 As Single
        Dim TEMPM As Single
        Dim Y1 As Single
        Dim Y2 As Single

        TEMPE = 1000000
        Interc4 = 0
        SlopeF = (W2 - W1) / (U2 - U1)
        For J = 0 To Control(JJ) - 1

            If LineInfo(J, 0) = II Then
                X1 = LineInfo(J, 1)
                Y1 = LineInfo(J, 2)
                X2 = LineInfo(J, 3)
                Y2 = LineInfo(J, 4)
                c1 = (Y2 - Y1) / (X2 - X1)
                If Not c1 = SlopeF Then
                    TEMPM = (c1 * X1 - SlopeF * U1 - Y1 + W1) / (c1 - SlopeF)
                    TEMPL = c1 * (TEMPM - X1) + Y1
                End If

                'Beginning of a condition statement

                If TEMPM >= U1 And TEMPM <= U2 And TEMPM >= X1 And TEMPM <= X2 Then

                    ' Each hit narrows U1 and W1 to the crossing; the lowest crossing is kept.
                    U1 = TEMPM
                    W1 = TEMPL
                    'end of a condition statement
                    If TEMPL < TEMPE Then
                        TEMPE = TEMPL
                        Interc4 = J
                    End If

                End If

            End If

        Next J

    End Function
    Private Sub FindConnection2()
        ' FindConnection
        'Local variables declaration
        Dim S1 As String
        Dim I As Integer
        Dim J As Integer
        Dim K As Integer
        Dim JK As Integer
        Dim JD As Integer
        Dim ChangeConValue As Single
        Dim FLa As Integer
        Dim CVAL(2) As Single
        Dim FF As Integer

        On Error GoTo L0

        'Setup the connection data array vale
        For I = 0 To 3
            ConnectName(I) = ""
            For J = 0 To 2
                ConnectProp(I, J) = 0
            Next J
        Next I
        NConnect = 0

        'Set up the connection values for each grid
        For I = 0 To NGeoGrid - 1
            ' Nail connection equals NailProp column 4 over column 2 for both capacities.
            If MT = 1 And Control(3) = 0 Then
                JK = SRW2.DataGridView1.Rows.Item(I).Cells(16).Value
                ChangeConValue = NailProp(JK, 2)
                ChangeConValue = NailProp(JK, 4) / ChangeConValue
                SRW2.DataGridView1.Rows.Item(I).Cells(5).Value = _
                Format(ChangeConValue, "0.0")
                SRW2.DataGridView1.Rows.Item(I).Cells(6).Value = 0
                SRW2.DataGridView1.Rows.Item(I).Cells(7).Value = _
                Format(ChangeConValue, "0.0")
                Flag2 = True
                FLa = 1
            Else
                Flag2 = False
                ' The lookup key is the wall name, a dash, then the reinforcement name. It is
                ' checked first against the connections already loaded in this run, then against
                ' the connection table.
                S1 = SRWText1(25).Text + "-" + SRW2.DataGridView1.Rows.Item(I).Cells(1).Value
                For J = 0 To NConnect - 1
                    'please use connection sysbol
                    If S1 = ConnectName(J) Then

                        Flag2 = True
                        For K = 0 To 2
                            SRW2.DataGridView1.Rows.Item(I).Cells(K + 5).Value = _
                            Format(ConnectProp(J, K), "0.0")
                        Next K
                        Exit For
                    End If
                Next J
                'Search the connection table
                If Flag2 = 0 Then
                    JD = dsWRConnection.Tables(dbName).Rows.Count
                    For J = 0 To JD - 1
                        If dsWRConnection.Tables(dbName).Rows(J).Item(1) = S1 Then
                            'Connection Name
                            ConnectName(NConnect) = S1
                            'Connection Value
                            If Units(0) = "ft" Then
                                For K = 0 To 2
                                    SRW2.DataGridView1.Rows.Item(I).Cells(K + 5).Value = _
            Format(dsWRConnection.Tables(dbName).Rows(J).Item(2 + K), "0.0")
                                    ConnectProp(NConnect, K) = dsWRConnection.Tables(dbName).Rows(J).Item(2 + K)
                                Next K
                            Else
                                ' For non-foot units, table columns 2 and 4 are divided by
                                ' 74.61809 and column 3 is kept as is.
                                CVAL(0) = 74.61809
                                CVAL(1) = 1
                                CVAL(2) = 74.61809
                                For K = 0 To 2
                                    SRW2.DataGridView1.Rows.Item(I).Cells(K + 5).Value = _
                                    Format(dsWRConnection.Tables(dbName).Rows(J).Item(2 + K) / CVAL(K), "0.0")
                                    ConnectProp(NConnect, K) = Format(dsWRConnection.Tables(dbName).Rows(J).Item(2 + K) / CVAL(K), "0.0")
                                Next K

                            End If
                            NConnect = NConnect + 1
                            Flag2 = True
                            FLa = 1
                            Exit For
                        End If
                    Next J

                End If
                'No connexion info

                If Flag2 = 0 Then
                    ' With no table entry, the value already in cell 5 is used for both capacities
                    ' and the middle value is zero.
                    ConnectName(NConnect) = S1
                    ConnectProp(NConnect, 0) = SRW2.DataGridView1.Rows.Item(I).Cells(5).Value
                    ConnectProp(NConnect, 1) = 0
                    ConnectProp(NConnect, 2) = SRW2.DataGridView1.Rows.Item(I).Cells(5).Value

                    For K = 0 To 2
                        SRW2.DataGridView1.Rows.Item(I).Cells(K + 5).Value = _
                        Format(ConnectProp(NConnect, K), "0.0")
                    Next K

                    NConnect = NConnect + 1
                    FLa = 0
                    Flag2 = True
                End If


            End If

        Next I

        ' FLa comes from the last row that was a nail, a table match or a fallback; rows served
        ' from the cache leave it unchanged. Only a fallback there leads to the prompt.
        If FLa = 0 Then Flag2 = False

        If Flag2 = 0 Then
            FF = MsgBox("Connection data has not been setup.  If you want to setup yourself, click (Yes).  If you want to use the default data, click (No)",
                        vbYesNo, "Wall-Reinforcement Connection")

            If FF = vbYes Then
                SRW2.Close()
                VSMain.Enabled = True
            Else
                Flag2 = True
            End If
        End If

L0:
        Resume Next

    End Sub

    Public Sub NCMA_Cal2()
        On Error GoTo L0
        '20130710 Change Total Module
        '                NCMA_Cal2
        '
        'Changes - error arising from use of Boussineq - H22
        'Code changes in this module -
        'NCMA_Cal2.BaseSlide, NCMA_Cal2.Overtuning, NCMA_Cal2.Bearing


        Dim msgText As String

        ' Metal strips and nails stop here.
        If MT = 1 Then
            msgText = "Since metal strips ear used, please use AASHTO method."
            MsgBox(msgText)
            Exit Sub
        End If
        'clear temptable
        ClearTable(dsTemp)

        Flag2 = False
        'Give case information
        If IMSEWall = 1 Then
            'Find the Backslope case information
            BackSlope_Case()
            If Flag2 = True Then Exit Sub
        Else
            '2013-08-02
            BoffsetD = 0
            Boffset = 0
            Beta = 0
            ' Upper walls are treated as level-backed with no offsets.
            NCase = 3
        End If

        'Step 1 External Stability-Initial_Data Calculation. Calculate the
        '       common paramaters for bearing capacity, base sliding stability,
        '       overturning stability
        Flag2 = False
        NCMAInitialData()
        If Flag2 = True Then Exit Sub

        'Step 2 Analyze Bearing capacity, base sliding stability and overturning
        '       stability
        'Step 2-1 Find the Loading case
        If IMSEWall = 1 Then
            LoadCase()
            If Flag2 = True Then Exit Sub
        Else
            ' For upper walls the load point is the wall top X plus the column 31 offset.
            FPoint = WallLine(IMSEWall - 1, 3) + WallLine(IMSEWall - 1, 31)
        End If

        'Step 2-2 Find the load values
        BaseSliding()
        ' The order matters. BaseSliding sets Wri, Wrb, Psv and Ww for OverTurning, and
        ' OverTurning sets Mr and Mov for Bearing. InternalSlide stores Wwn in column 21, which
        ' Connection reads. InternalSlide writes 1 into columns 32 to 34, which Toppling then
        ' overwrites for row 0.
        OverTurning()
        Bearing()

        'Step 3 Internal Stability - Repare the geogrid information
        FindEqinfl()
        Intervals()
        InternalForces()
        'Step 4 Internal Stability - Evalute the wall reinforcement forces and FS
        'Step 4-1  Anchorage capacity and tensile load distribution
        Anchorage()
        'Step 4-2  Sliding resistance for stability evaluation
        InternalSlide()
        'Step 4-3  Resisting Force along each line
        Toppling()

        'Step 5.  Rupture Connections
        Connection()

        WFSs()
L0:
        Resume Next

    End Sub
    Public Sub BackSlope_Case()
        Dim BETA1 As Single
        Dim BETA2 As Single
        Dim BandL As Single
        Dim X As Single
        Dim Y1 As Single
        Dim X2 As Single
        Dim Y2 As Single

        NCase = 3
        X = LineInfo(WallLine(IMSEWall - 1, 0) + 1, 1)
        Y1 = LineInfo(WallLine(IMSEWall - 1, 0) + 1, 2)
        X2 = LineInfo(WallLine(IMSEWall - 1, 0) + 1, 3)
        Y2 = LineInfo(WallLine(IMSEWall - 1, 0) + 1, 4)
        ' BETA1 is the angle, in radians, of the line after the soil line under the wall. Secants
        ' to points 0.5h, MinLength and 2h behind its start are compared with it, and a drop over
        ' 0.05 rad marks a break.
        BETA1 = Math.Atan((Y2 - Y1) / (X2 - X))
        Beta = BETA1

        BandL = X + 0.5 * h
        Y2 = FindBackSlope(BandL)
        BETA2 = Math.Atan((Y2 - Y1) / (BandL - X))

        'Slope breaks within half the wall height
        If BETA1 - BETA2 > 0.05 Then
            'Case 1D
            hsD = Y2 - Y1
            ' Boffset and BoffsetD run from the wall top to the start of the line found by the
            ' last FindBackSlope call, through LNumber.
            BoffsetD = LineInfo(LNumber, 1) - WallLine(IMSEWall - 1, 3)
        End If

        'Slope breaks within the reinforcement length
        BandL = X + MinLength
        Y2 = FindBackSlope(BandL)
        BETA2 = Math.Atan((Y2 - Y1) / (BandL - X))
        If (BETA1 - BETA2) > 0.05 Then
            'Case 1
            NCase = 1
            hs = Y2 - Y1
            Boffset = LineInfo(LNumber, 1) - WallLine(IMSEWall - 1, 3)
        Else
            'Slope breaks within two wall heights
            BandL = X + 2 * h
            Y2 = FindBackSlope(BandL)
            BETA2 = Math.Atan((Y2 - Y1) / (BandL - X))
            ' Flag2 set True means no line covers the point 2h behind; NCma_Cal2 stops on it.
            If Flag2 = True Then MsgBox("Back slope length is not long enough") : Exit Sub
            If (BETA1 - BETA2) > 0.05 Then
                'Case 2
                NCase = 2
                hs = Y2 - Y1
                Boffset = LineInfo(LNumber, 1) - WallLine(IMSEWall - 1, 3)
            Else
                '2013-07-02
                '3) NCMA_Cal.BackSlope_Case
                Beta = (BETA1 + BETA2) / 2
                ' No break found, so Beta is the mean of the segment and secant angles.
                NCase = 3
            End If
        End If

    End Sub
    Public Sub NCMAInitialData()
        'NCMAInitialData
        Dim Acc As Single
        Dim CosI As Single
        Dim SinE As Single
        Dim SinI As Single
        ' Cdeg is reassigned here to radians per degree, the inverse of its value in MSE1. From
        ' this call on, degrees times Cdeg give radians, so Data_Load2 must run before NCMA_Cal2
        ' if it is to show degrees.
        Cdeg = Math.PI / 180.0#

        'FIR ---WallLine(IMSEWall -1,25)
        Fir = WallLine(IMSEWall - 1, 25) * Cdeg
        'Beta ---WallLine(IMSEWall -1,17)
        Beta = WallLine(IMSEWall - 1, 17) * Cdeg
        'Find If the backslope is too steep. Ie ensure tan_delta > 0
        If Beta > Fir Then
            MsgBox("The back slope is too steep")
            Flag2 = True
            Exit Sub
        End If

        'Almiga ---WallLine(IMSEWall -1,10)
        Almiga = WallLine(IMSEWall - 1, 10) * Cdeg

        Wu = WallLine(IMSEWall - 1, 8)
        Gamaw = WallLine(IMSEWall - 1, 9)
        Gamai = WallLine(IMSEWall - 1, 16)
        Gamar = WallLine(IMSEWall - 1, 26)
        'fi ------WallLine(IMSEWall -1,15)
        Fii = WallLine(IMSEWall - 1, 15) * Cdeg
        'wall height ----WallLine(IMSEWall -1,19)
        h = WallLine(IMSEWall - 1, 19)
        Hwi = WallLine(IMSEWall - 1, 28)
        If Hwi < 0 Then Hwi = 0

        Hwe = WallLine(IMSEWall - 1, 29)
        If Hwe < 0 Then Hwe = 0
        '2.  Sathe New Values of Surcharge Load
        '    If uniform = 0 ---WallLine(IMSEWall -1,18)
        ql = WallLine(IMSEWall - 1, 18)

        'Model Control, if control(15)=1 the live load is ignored
        If Control(15) = 1 Then ql = 0
        ' Control(15) = 1 selects the seismic case, and in that case ql has just been set to 0.
        qd = WallLine(IMSEWall - 1, 24)

        qdoffset = WallLine(IMSEWall - 1, 31)

        Hemb = WallLine(IMSEWall - 1, 14)
        '    Foundation soil angle of Shearing resistance(degree)
        '    change to radian ---WallLine(IMSEWall -1,20)
        Fif = WallLine(IMSEWall - 1, 20) * Cdeg
        'Foundation cohesion -----WallLine(IMSEWall -1,21)
        Cf = WallLine(IMSEWall - 1, 21)
        '10.  Foundation soil moist unit weight ---WallLine(IMSEWall - 1, 22)
        Gamaf = WallLine(IMSEWall - 1, 22)

        Persa = WallLine(IMSEWall - 1, 30)
        Hwd = WallLine(IMSEWall - 1, 27)

        '12.  ----WallLine(IMSEWall -1,11)
        Au = WallLine(IMSEWall - 1, 11)
        '13.  -----change to Radian ----WallLine(IMSEWall -1,12)
        Lu = WallLine(IMSEWall - 1, 12) * Cdeg
        '14.  ------WallLine(IMSEWall -1,7)
        Hu = WallLine(IMSEWall - 1, 7)
        'Reinforcement Length -- LL1
        LL1 = MinLength

        '2012-07-06
        'Allowable deformation
        Deform = SeismicInfo(2)
        ' Metric values are divided by 25.4 before use in the Kh formulas; 50 becomes 1.97.
        If Units(0) = "m" Then
            Deform = Deform / 25.4
        End If
        'Check 2 * Fir / 3 - Almiga < 0
        If (2 * Fir / 3 - Almiga) < 0.0# Then
            ' The batter may not exceed two thirds of Fir; with Fir at 30 degrees the limit is 20
            ' degrees.
            MsgBox("The wall batter is too large")
            Flag2 = True
            Exit Sub
        End If

        Fi = Fir

        '2012-07-18
        'Find the beta_int angle as a function of the location of the backslope failure surface.
        Delta_e = Fi
        Delta = Delta_e
        Thita = 0
        BetaNLength()

        ' Static external case: Fi = Delta = Fir and Thita = 0 at this point.
        Ka = Kae(Beta_ext)

        Arlfa_e = FAngle(Beta_ext)
        ExResult(0).Text = Format(Ka, "0.000")

        '3 Seismic Analysis
        Acc = SeismicInfo(1)
        ' With no allowable deformation Kh = 0.5 A, otherwise 0.74 A (A/d)^0.25. Example: A = 0.3
        ' and d = 2 give 0.138.
        If Deform = 0 Then
            Kh = 0.5 * Acc
        Else
            Kh = 0.74 * Acc * (Acc / Deform) ^ 0.25
        End If

        'Check Kh against the slope of the failure plane
        If Kh > Math.Tan(Fir - Beta) Then
            MsgBox("The Peak Acceleration is too high")
            Flag2 = True
            Exit Sub
        End If

        Thita_e = Math.Atan(Kh)
        Thita = Thita_e
        'Kae
        Ke = Kae(Beta_ext)
        ExResult(1).Text = Format(Ke, "0.000")
        dKe = Ke - Ka
        ExResult(2).Text = Format(dKe, "0.000")

        'Components of the seismic force in the horizontal and vertival directions
        c1 = Math.Cos(Delta_e - Almiga)
        Kah = Ka * c1
        dKeh = dKe * c1
        SinE = Math.Sin(Delta_e - Almiga)
        Kav = Ka * SinE
        dKev = dKe * SinE

        'Boundary Stress Components Acting on the Reinforced backfill

        'Between the wall Assume Delat =2/3 and neglect dKai
        Delta_i = (Fii * 2 / 3)
        Delta = Delta_i
        Fi = Fii
        Thita = 0
        'Kai
        Kai = Kae(Beta_int)
        CosI = Math.Cos(Delta_i - Almiga)
        Kaih = Kai * CosI
        SinI = Math.Sin(Delta_i - Almiga)
        Kaiv = Kai * SinI

        Arlfa_i = FAngle(Beta_int)


        '2012-07-09
        If Deform = 0 Then
            ' Internal coefficient without deformation is (1.45 - A) A; example A = 0.3 gives
            ' 0.345.
            Khi = (1.45 - Acc) * Acc
        Else
            Khi = 0.74 * Acc * (Acc / Deform) ^ 0.25
        End If
        Delta = Delta_i
        ' Thita stays at Atan(Khi) after this routine, and Kae and FAngle read it as a global.
        Thita = Math.Atan(Khi)
        'Kei

        Kei = Kae(Beta_int)
        dKei = Kei - Kai
        dKeih = (Kei - Kai) * CosI
        dKeiv = (Kei - Kai) * SinI
        ExResult(3).Text = Format(Kai, "0.000")

    End Sub
    Public Sub BetaNLength()
        'BetaNLength
        'Calculates the backslope length Lp h1 and also the
        'extended height due to presence of the backslope with an angle Beta.
        t1 = Math.Tan(Beta)
        t2 = Math.Tan(Almiga)
        ' Lp is the reinforcement length behind the facing unit. Lpp extends it where the batter
        ' meets the back slope; example Tan(Beta) = 0.5, Tan(Almiga) = 0.1, Lp = 4 gives Lpp =
        ' 0.21.
        Lp = LL1 - Wu
        Lpp = Lp * t1 * t2 / (1 - t1 * t2)
        Select Case NCase
            ' Case 1: the slope crest lies within the reinforcement, so the external wedge sees a
            ' level surface above height h + hs.
            Case 1
                Beta_ext = 0
                H_ext = h + hs
                '1)Lpp
                Lpps = hs * t2
                'SUM Lb  = Lp + Lpps
                Lb = Lp + Lpps
                '2)
                'Beta_int for Loading from the wall
                Beta_int = Math.Atan(hs / (2 * h))

            ' Case 2: the crest lies between the reinforcement end and 2h; Beta_ext is the angle
            ' from the heel to the top of the slope.
            Case 2
                h1 = (Lp + Lpp) * t1
                Beta_ext = Math.Atan((hs - h1) / (h + h1))
                H_ext = h + h1
                Lb = Lp + Lpp
                Beta_int = Math.Atan(hs / (2 * h))
            ' Case 3: an unbroken slope. An NCase outside 1 to 3 leaves the previous values in
            ' place.
            Case 3
                h1 = (Lp + Lpp) * t1
                Beta_ext = Beta
                H_ext = h + h1
                Lb = Lp + Lpp
                Beta_int = Beta
        End Select

        '20130802
        If BoffsetD > 0.5 * h Then
            ' H_p is set here only when the 0.5h break offset exceeds 0.5h; BaseSliding recomputes
            ' it in the seismic case.
            H_p = (0.5 * h - Wu + (0.5 * h - Wu) * t1 * t2 / (1 - t1 * t2)) * t1
        End If


    End Sub
    ''' <summary>
    ''' Active coefficient built from the globals Fi, Delta, Thita and Almiga, so callers set those
    ''' first; with Thita = 0 it is the static value. Example: Fi = Delta = 30 degrees and other
    ''' angles 0 give 0.297.
    ''' </summary>
    Public Function Kae(ByVal BetaF As Single)

        Dim D1 As Single
        Dim D12 As Single
        Dim D2 As Single
        Dim D22 As Single
        Dim DELTAA As Single
        Dim DBeta As Single
        Dim Thita_1 As Single

        D1 = (Math.Cos(Fi + Almiga - Thita) * Math.Cos(Fi + Almiga - Thita))


        D12 = (Math.Cos(Almiga) * Math.Cos(Almiga))
        D2 = Math.Cos(Delta - Almiga + Thita)

        D22 = Math.Cos(Almiga + BetaF)
        DBeta = Math.Cos(Thita)

        'd3 = wall friction + soil backfill - backslope
        'd4= backslope + internal seismic angle

        DELTAA = Math.Sin(Fi + Delta)

        ' When Fi - BetaF - Thita is not positive, the root term is taken as zero instead of the
        ' root of a negative number.
        If Fi - BetaF - Thita <= 0 Then
            Thita_1 = 0
        Else
            Thita_1 = Math.Sin(Fi - BetaF - Thita)
        End If
        Kae = D1 / (D12 * D2 * System.Math.Pow(1 + (Math.Sqrt(DELTAA * Thita_1 / (D2 * D22))), 2) * DBeta)

    End Function
    Public Function Kpe(ByVal BetaF As Double)


        Dim D1 As Double
        Dim D12 As Double
        Dim D2 As Double
        Dim D22 As Double
        Dim DELTAA As Double
        Dim DBeta As Double
        Dim Thita_1 As Double
        D1 = (Math.Cos(Fi + Almiga - Thita) * Math.Cos(Fi + Almiga - Thita))
        D12 = (Math.Cos(Almiga) * Math.Cos(Almiga))
        D2 = Math.Cos(Delta - Almiga + Thita)
        D22 = Math.Cos(Almiga + BetaF)
        DBeta = Math.Cos(Thita)
        DELTAA = Math.Sin(Fi + Delta)
        Thita_1 = Math.Sin(Fi + BetaF - Thita)
        Kpe = D1 / (D12 * D2 * (1 - (Math.Sqrt(DELTAA * Thita_1 / (D2 * D22)))) ^ 2 * DBeta)

    End Function
    ''' <summary>
    ''' Returns the failure plane angle in radians, built from the globals. Example: Fi = 30 degrees
    ''' with other angles 0 gives 60 degrees.
    ''' </summary>
    Public Function FAngle(ByVal BetaF As Single)
        '4)Find the failure angle
        Dim A1 As Single
        Dim A2 As Single
        Dim A3 As Single
        A1 = Math.Tan(Fi - BetaF)
        A2 = 1 / Math.Tan(Fi + Almiga)
        A3 = Math.Tan(Delta - Almiga)
        '---
        FAngle = -A1 + Math.Sqrt(A1 * (A1 + A2) * (1 + A3 * A2))
        FAngle = (FAngle) / (1 + A3 * (A1 + A2))
        'Take the inverse function
        FAngle = Math.Atan(FAngle)
        FAngle = FAngle + Fi

    End Function
    Public Sub LoadCase()
        'LoadCase
        'Find the point where the internal failure plane meets the backslope

        Dim UU As Single
        Dim WY As Single
        Dim DD2 As Single
        Dim DD1 As Single
        Dim TS As Single

        Dim XX2 As Single
        Dim XX2KA As Single
        Dim SlopeL As Single
        Dim XC As Single


        Dim JJ As Integer

        'UU, WY top point of the wall line ---- WallLine(IMSEWall -1,3), WallLine(IMSEWall -1,4)
        UU = WallLine(IMSEWall - 1, 3)
        WY = WallLine(IMSEWall - 1, 4)

        '        Take care only use Internal Seismic Coefficient
        TS = Math.Tan(Arlfa_i)

        'Find the line which is cut by the failure plane
        For JJ = WallLine(IMSEWall - 1, 0) + 1 To Control(0) - 1
            ' Searching starts at index WallLine column 0 + 1; with no crossing FPoint keeps its
            ' old value.
            DD1 = LineInfo(JJ, 1)
            DD2 = LineInfo(JJ, 2)
            XX2 = LineInfo(JJ, 3)
            XX2KA = LineInfo(JJ, 4)
            SlopeL = (DD2 - XX2KA) / (DD1 - XX2)
            If Not SlopeL = TS Then
                XC = (WY - DD2 + SlopeL * DD1 - TS * UU) / (SlopeL - TS)
                If XC >= DD1 And XC <= XX2 Then
                    FPoint = XC
                    Exit Sub
                End If
            End If

        Next JJ

    End Sub
    Public Sub BaseSliding()
        'BaseSliding Computes the Factor of Safety; Sliding

        'Local constants
        Dim DK As Single
        Dim MSEFS As Single
        Dim RS As Single

        Dim AA As Single
        Dim BB As Single
        Dim HpAdd As Single
        Dim Arm1 As Single
        Dim Arm3 As Single
        Dim Arm4 As Single
        Dim Arm5 As Single
        Dim LSS As Integer


        'Calculate Lateral Earth Pressure
        '20130710
        '                NCMA_Cal2.Basesiliding
        '
        'Changes - error arising from use of Boussineq - H22
        'Code changes - the stress state is determined from the seismic
        'coefficients

        'Computes of the Active Force Pae Due to Soil Weight and Kinematics
        'K = 1/2 * Kah * Gamar * (H_ext ^ 2)
        Psh = 0.5 * Kah * Gamar * H_ext ^ 2
        ' Psh = 0.5 Kah Gamar H_ext^2; 0.3, 18, 6 give 97.2.
        Psv = 0.5 * Kav * Gamar * H_ext ^ 2
        'qH = (QL + qd) * Kah * H_ext
        'QL live surcharge, qd dead surcharge
        Pqh = (ql + qd) * Kah * H_ext
        Pqdh = qd * Kah * H_ext
        Pqlh = ql * Kah * H_ext
        Pqdv = qd * Kav * H_ext
        Pqlv = ql * Kav * H_ext

        'Base Length - surcharge near field      footnote 13
        Lbq = Lb - qdoffset

        'Dead surcharge load on the reinforced zone
        Ws = qd * Lbq
        'Pwe = 1/2*Wng(0)* Hwe ^ 2 ,Wng(0) ---unit weight of water
        Pwe = 0.5 * Wng(0) * Hwe * Hwe

        'Find the interaction coefficients of the lowest grid

        DK = SRW2.DataGridView1.Rows.Item(NGeoGrid - 1).Cells(2).Value
        ' Exact match only: a lowest layer above the base slides soil on soil, with coefficients
        ' 1.
        If DK <> WallLine(IMSEWall - 1, 2) Then
            Cdsf = 1
            Cdsc = 1
        Else
            LSS = SRW2.DataGridView1.Rows.Item(NGeoGrid - 1).Cells(16).Value

            Cdsf = GridProp(LSS, 1)
            Cdsc = GridProp(LSS, 2)
        End If
        ' Missing coefficients default to 0.65.
        If Cdsf < 0.1 Then
            Cdsf = 0.65
            Cdsc = 0.65
        End If

        If (Hwi < 0) Then Hwi = 0
        Gamaf = WallLine(IMSEWall - 1, 22)
        'CF
        Cf = WallLine(IMSEWall - 1, 21)
        'Fif
        Fif = WallLine(IMSEWall - 1, 20) * Cdeg

        ' Example: 4 by 19 by 5 gives 380 per unit width.
        Wri = LL1 * Gamai * h

        'Calculate Base sliding FS
        'Calculate Active Earth Pressures Ph
        'Calculate the sliding resistance RS
        'Calculate Factor of Safety = RS/Ph

        '=0 no seismic analysis ,=1 for seismic analysis
        If Control(15) = 0 Then
            ' Case 1 splits the slope soil into a triangle, a rectangle and a batter triangle.
            If NCase = 1 Then
                Wrb1 = Boffset * hs * Gamai / 2.0#
                Wrb2 = (Lp - Boffset) * hs * Gamai
                Wrb3 = hs * hs * t2 * Gamai / 2.0#
                Wrb = Wrb1 + Wrb2 + Wrb3
            Else
                Wrb = Lp * Gamai * h1 / 2
            End If
            If Fii < Fif Then
                RS = Cdsf * (qd * Lbq + Wri + Wrb + Psv + Pqdv) * Math.Tan(Fii)
            Else
                RS = Cdsc * Cf * LL1 + Cdsf * (qd * Lbq + Wri + Wrb + Psv + Pqdv) * Math.Tan(Fif)
            End If
            ' The live load drives sliding but is never counted as resisting.
            Ph = Psh + Pqdh + Pqlh
        Else
            'calculate H_p and Wrb
            HpAdd = (0.5 * h - Wu) * Math.Tan(Beta) * Math.Tan(Almiga) / (1 - Math.Tan(Beta) * Math.Tan(Almiga))
            H_p = ((0.5 * h - Wu) + HpAdd) * Math.Tan(Beta)
            If hs < H_p Then
                Wrb1 = BoffsetD * hs * Gamai / 2
                Wrb2 = (0.5 * h - Wu - BoffsetD) * hs * Gamai
                Wrb3 = hs * hs * t2 * Gamai / 2
                Wrb = Wrb1 + Wrb2 + Wrb3
                Arm3 = h + hs / 3
                Arm4 = h + hs / 2
                Arm5 = h + 2 / 3 * hs
                Mbp = Wrb1 * Arm3 + Wrb2 * Arm4 + Wrb3 * Arm5
            Else

                Wrb = (0.5 * h - Wu) * Gamai * H_p / 2
                Arm1 = h + H_p / 3
                Mbp = Wrb * Arm1
            End If
            'Calculate Wip
            Wip = (0.5 * h - Wu) * h * Gamai


            Pdynh = 0.5 * Ke * Gamar * H_ext * H_ext
            dPdynv = 0.5 * dKev * Gamar * H_ext ^ 2
            dPdynh = 0.5 * dKeh * Gamar * H_ext ^ 2
            AA = Psh + Pqdh + 0.5 * dPdynh
            BB = Psv + Pqdv + 0.5 * dPdynv
            ' Only half of the dynamic increments is added.
            If Fii < Fif Then RS = Cdsf * (qd * Lbq + Wri + Wrb + (Psv + Pqdv + 0.5 * dPdynv)) * Math.Tan(Fii) _
            Else RS = Cdsc * Cf * LL1 + Cdsf * (qd * Lbq + Wri + Wrb + (Psv + Pqdv + 0.5 * dPdynv)) * Math.Tan(Fif)
            'Water Weight
            Ww = h * Wu * Gamaw
            'Equitation 41
            Pir = Kh * (Wip + Wrb + Ww)

            ' Pir is Kh times facing, inertia block and slope weights.
            Ph = Pir + Psh + Pqdh + 0.5 * dPdynh
        End If

        ' A zero Ph gives an infinite factor, not an error.
        MSEFS = RS / Ph

        'setup information for the print and plot
        ExResult(4).Text = Format(Ph, "0.0")
        ExResult(5).Text = Format(RS, "0.0")
        ExResult(6).Text = Format(MSEFS, "0.00")

    End Sub
    Public Sub OverTurning()
        'Computes the factor of safety against overturning about the toe of the wall.
        'Local Variables and constants

        Dim W11 As Single
        Dim W22 As Single
        Dim W33 As Single
        Dim W44 As Single
        Dim Mr2 As Single
        Dim MSEFS As Single
        Dim Xrq As Single
        Dim XLg As Single

        '4)Find the moment arms from the toe
        '2013-08-02
        Ys1 = H_ext / 3
        Yq = H_ext / 2
        Ywe = Hwe / 3
        Ydyn = 0.5 * h
        ' Example: 4, 5, 0.1 and Hu 0.2 give 2.24.
        Xri = (LL1 + h * t2) / 2 - Hu * t2 / 2

        '2013-08-02
        'Find the moment of the soil above the reinforced zone

        If NCase = 1 Then
            'footnote 17
            Xrb1 = h * t2 + Wu + 2 / 3 * Boffset
            Xrb2 = h * t2 + Wu + Boffset + (Lp - Boffset) / 2
            Xrb3 = h * t2 + Wu + Lp + hs * t2 / 3
            Mr2 = Wrb1 * Xrb1 + Wrb2 * Xrb2 + Wrb3 * Xrb3
        Else
            Xrb = h * t2 + Wu + 2 * Lp / 3
            Mr2 = Wrb * Xrb
        End If

        'Moment of soil weight in Reinforced Backfill zone,Moment about toe
        W22 = Wri * Xri


        'Moment arm of the surcharge load
        W44 = LL1 + H_ext * t2 - Lbq / 2
        'W11---Moment of surcharge load,footnote 19
        W11 = qd * Lbq * W44

        Xrq = LL1 + H_ext / 3 * t2
        XLg = LL1 + H_ext / 2 * t2
        W33 = Pqdv * XLg + Psv * Xrq

        'Resisting moment
        Mr = Mr2 + W22 + W11 + W33

        '2)Compute Factor of Safety Against Overturning.
        'Find the Mov with no water
        Mov = Psh * Ys1 + (Pqdh + Pqlh) * Yq

        ' The seismic Mov drops ql and adds Kh moments at h/2 plus Mbp.
        If Control(15) = 1 Then
            Mr = Mr + 0.5 * dPdynv * (LL1 + H_ext / 2 * t2)
            Mov = Psh * Ys1 + Pqdh * Yq + 0.5 * dPdynh * Yq + Kh * (Ww * h / 2 + Wip * h / 2 + Mbp)
        End If

        MSEFS = Mr / Mov
        ExResult(7).Text = Format(Mov, "0.0")
        ExResult(8).Text = Format(Mr, "0.0")
        ExResult(9).Text = Format(MSEFS, "0.00")

    End Sub
    Public Sub Bearing()
        '5)Calculate Eccentry (e)
        '2012-12-27
        'Find the sum of the vertical forces and the eccentricity

        Dim bb As Single
        Dim FSb As Single
        Dim Ebo As Single
        Dim Pres As Single
        Dim VP As Single
        Dim BC As Single

        Ebo = Wri * (Xri - LL1 / 2) + Wrb * (Xrb - LL1 / 2) + qd * Lb * (Xqb - LL1 / 2)

        ' Ws is reused here as the total vertical load.
        If Control(15) = 0 Then
            Ws = Wri + Wrb + qd * Lbq + Psv + Pqdv
        Else
            Ws = Wri + Wrb + qd * Lbq + Psv + Pqdv + 0.5 * dPdynv
        End If

        ' Example L 4, Mr 900, Mov 300, Ws 400: e = 0.5, width 3. A non-positive e keeps the full
        ' length.
        e = LL1 / 2 - (Mr - Mov) / Ws
        If e > 0 Then
            bb = LL1 - 2 * e
        Else
            bb = LL1
        End If

        ExResult(14).Text = Format(e, "0.00")

        '3)Check bearing capacity
        If bb < 0 Then
            FSb = 0
            ExResult(12).Text = Format(FSb, "0.00")
        Else
            If Control(15) = 0 Then
                Pres = (Wri + Wrb + (ql + qd) * Lb + Pav) / bb
            Else
                Pres = (Wri + Wrb + qd * Lb + Pav + Pqdv + 0.5 * dPdynv) / bb
            End If

            ' Settlement pressure excludes the live load and the half vertical increment.
            VP = Pres - ql - 0.5 * dPdynv

            'Find the bearing capacity

            BC = BearingCapacity(bb)

            FSb = BC / Pres
            'Setup information for the print and plot
            ExResult(10).Text = Format(Pres, "0.0")
            ExResult(11).Text = Format(BC, "0.0")
            ExResult(12).Text = Format(FSb, "0.00")

            'find the settlement
            Call Settlement(bb, VP)
            ExResult(13).Text = Format(TotalSettle, "0.00000")
        End If

    End Sub
    Public Function BearingCapacity(ByVal B As Single) As Single
        'Calculate the bearing capacity
        Dim DK As Single
        Dim AK As Single
        Dim BK As Single
        Dim CK As Single
        Dim FQ As Single
        Dim FR As Single

        ' With phi 30: Nq 18.4, Nc 30.1, Nr 22.4; phi 0 gives Nc 5.14.
        Nq = System.Math.Pow(Math.Tan(0.7853981635 + Fif / 2), 2) * Math.Exp(3.141592654 * Math.Tan(Fif))
        If Fif = 0 Then
            Nc = 5.14
        Else
            Nc = (Nq - 1) / Math.Tan(Fif)
        End If
        Nr = 2 * (Nq + 1) * Math.Tan(Fif)
        'Slope effects on the foundation
        DK = 1 - Persa / 147
        ' Persa is in degrees and multiplied by Cdeg for radians; 10 degrees gives 0.63.
        FQ = System.Math.Pow(1 - 0.5 * Math.Tan(Persa * Cdeg), 5)
        FR = FQ
        'Unit weights depending on the ground water level
        If Hwd >= 0 Then
            ' Hwd 0 or more: both terms buoyant; within 0.6h below: only CK buoyant; deeper: both
            ' moist.
            CK = Gamafsat - Wng(0)
            BK = Gamafsat - Wng(0)
        ElseIf Math.Abs(Hwd) <= 0.6 * h Then
            CK = Gamafsat - Wng(0)
            BK = Gamaf
        Else
            CK = Gamaf
            BK = Gamaf
        End If
        AK = Cf * Nc * DK + 0.5 * BK * B * Nr * FQ + CK * Hemb * Nq * FR
        ' With phi 0 the whole value is replaced by 10.28 Cf (1 - Persa/147).
        If Fif = 0 Then
            DK = Persa / 147
            AK = 10.28 * Cf * (1 - DK)
        End If

        BearingCapacity = AK

    End Function
    Public Sub Settlement(ByVal B As Single, ByVal Pres As Single)
        'Settlement Calculate the settlement of soil for different soil layers
        On Error GoTo L0

        Dim I As Integer
        Dim J As Integer
        Dim L1 As Integer
        Dim TOP As Single
        Dim YS2 As Single
        Dim DK As Single
        Dim ZK As Single
        Dim ZL As Single
        Dim BK As Single
        Dim DJ As Single
        Dim QS1 As Single
        Dim BETA1 As Single
        Dim ZS1 As Single
        TotalSettle = 0
        For J = 0 To 10
            Settle2(0, J) = 0
        Next J
        Settle2(0, 4) = 1
        Settle2(0, 5) = Pres

        'Divide the depth from the top of the foundation to the reference elevation
        'into a hundred intervals
        'YS2 - water level elevation in the foundation
        TOP = Settle1(0, 1)
        YS2 = WallLine(IMSEWall - 1, 2) + WallLine(IMSEWall - 1, 27)
        ' 100 slices from the base to Y0; a depth of 10 gives 0.1 each.
        DK = (TOP - Y0) / 100

        L1 = 0
        ' B is halved to the strip half width.
        B = B / 2

        For I = 1 To 100

            ZK = TOP - I * DK
            Settle2(I, 0) = ZK
            ZL = I * DK
            Settle2(I, 1) = ZL

            'Find code for the soil profile
            If ZK >= Settle1(L1, 2) Then

                ' Moves down at most one layer per slice.
                Settle2(I, 2) = Settle1(L1, 0)

            Else
                L1 = L1 + 1
                Settle2(I, 2) = Settle1(L1, 0)
            End If

            J = Settle2(I, 2) - 1
            'Effective overburden stress, above or below the water level
            If Settle2(I, 0) > YS2 Then
                ' Moist weight above the water elevation, base plus column 27; buoyant below.
                Settle2(I, 3) = Settle2(I - 1, 3) + DK * Soilprop(J, 0)
            Else
                Settle2(I, 3) = Settle2(I - 1, 3) + DK * (Soilprop(J, 1) - Wng(0))
            End If

            'Stress increase under the strip footing
            BK = B / ZL

            ' Strip influence; half width 1.5 at depth 1.5 gives 0.818 of Pres.
            BETA1 = 2 * System.Math.Atan(BK)
            Settle2(I, 4) = (BETA1 + Math.Sin(BETA1)) / 3.141592654
            Settle2(I, 5) = Settle2(I, 4) * Pres
            'Soil compression parameters
            Settle2(I, 6) = Soilprop(J, 7)
            Settle2(I, 7) = Soilprop(J, 8)
            Settle2(I, 8) = Soilprop(J, 9)


            ' A zero parameter stops the routine and keeps the partial total.
            If Settle2(I, 6) = 0 Then
                MsgBox("Parameters are not set.  Settlement analysis cannot be performed")
                Exit Sub
            End If
            If Settle2(I, 7) = 0 Then
                MsgBox("Parameters are not set.  Settlement analysis cannot be performed")
                Exit Sub
            End If
            If Settle2(I, 8) = 0 Then
                MsgBox("Parameters are not set.  Settlement analysis cannot be performed")
                Exit Sub
            End If

            'Average stress increase in the interval
            DJ = (Settle2(I - 1, 5) + Settle2(I, 5)) / 2
            ' Column 6 is the threshold stress; columns 8 and 7 apply below and above it.
            If Settle2(I, 3) + DJ < Settle2(I, 6) Then
                Settle2(I, 9) = DK * Settle2(I, 8) * Math.Log((Settle2(I, 3) + DJ) / Settle2(I, 3))

            Else

                If Settle2(I, 3) < Settle2(I, 6) Then

                    ZS1 = Settle2(I, 8) * Math.Log(Settle2(I, 6) / Settle2(I, 3))
                    QS1 = Settle2(I, 7) * Math.Log((Settle2(I, 3) + DJ) / Settle2(I, 6))
                    Settle2(I, 9) = DK * (ZS1 + QS1)

                Else

                    Settle2(I, 9) = DK * Settle2(I, 7) * Math.Log((Settle2(I, 3) + DJ) / Settle2(I, 3))

                End If

            End If

            'Sum of the interval settlements
            TotalSettle = TotalSettle + Settle2(I, 9)


        Next I

L0:
    End Sub
    Public Sub FindEqinfl()
        'Equivalent influence depth

        If NCase > 1 Then
            ' Eqinfl is the height over which surcharge counts.
            Eqinfl = h
        Else
            Eqinfl = h - (2 * qdoffset - hoffset) / (1 - 2 * Math.Tan(Almiga))
        End If

        ' Example h 6, offset 1, no batter gives 4.
        If Beta < 0.05 Then Eqinfl = h - 2 * qdoffset / (1 - 2 * Math.Tan(Almiga))

    End Sub
    ''' <summary>
    ''' Fills InternalData, one row per layer, 301 rows at most. Columns: 0 elevation, 1 length, 2
    ''' strength, 3 to 5 connection values, 6 height above the base, 7 tributary height, 8 depth, 9
    ''' overburden height, 10 and 11 inertia shares, 12 connection load, 13 total load, 14 Lan, 15
    ''' TSMax, 21 Wwn, 28 Phn, 31 Rsn, 32 to 34 toppling, 35 connection capacity, 45 property index.
    ''' </summary>
    Public Sub Intervals()
        'Intervals calculates the grid intervals and overburden pressures.

        Dim I As Integer
        Dim J As Integer
        For I = 0 To 300
            For J = 0 To 45
                InternalData(I, J) = 0
            Next J
        Next I

        For I = 0 To NGeoGrid - 1

            For J = 0 To 5
                InternalData(I, J) = SRW2.DataGridView1.Rows.Item(I).Cells(J + 2).Value
            Next J
            'StripNumber
            InternalData(I, 45) = SRW2.DataGridView1.Rows.Item(I).Cells(16).Value

            'Elevation of the grid above the wall base
            InternalData(I, 6) = InternalData(I, 0) - WallLine(IMSEWall - 1, 2)

        Next I

        'Find Grid interval
        If (NGeoGrid - 1) = 0 Then

            ' Row 0 must be the top layer and the last row the bottom one. Example with h = 6 and
            ' layers at 5, 3, 1: tributary heights are 2, 2, 2 and depths are 1, 3, 5.
            InternalData(0, 7) = h
            InternalData(0, 8) = h - h / 2

        Else

            ' For the bottom row, column 7 is the height of the midpoint between it and the layer
            ' above. Column 8 is the depth of the centre of that lowest zone.
            InternalData(NGeoGrid - 1, 7) = (InternalData(NGeoGrid - 1, 6) + InternalData(NGeoGrid - 2, 6)) / 2
            InternalData(NGeoGrid - 1, 8) = h - InternalData(NGeoGrid - 1, 7) / 2

            InternalData(0, 7) = h - (InternalData(1, 6) + InternalData(0, 6)) / 2
            InternalData(0, 8) = WallLine(IMSEWall - 1, 4) - InternalData(0, 0)

            ' Middle rows take half the elevation gap between their neighbours. Their depth is
            ' stacked upward from the row below.
            For I = NGeoGrid - 2 To 1 Step -1
                InternalData(I, 7) = (InternalData(I - 1, 6) - InternalData(I + 1, 6)) / 2
                InternalData(I, 8) = InternalData(I + 1, 8) - InternalData(I + 1, 7) / 2 - InternalData(I, 7) / 2
            Next I

        End If

    End Sub

    Public Sub Connection()
        'Connection calculates the connection capacity of each grid
        Dim I As Integer
        ' Pc is a whole number, so the capacity is rounded; example Wwn 10, angle 30, intercept 5
        ' gives 10.77, stored as 11.
        Dim Pc As Integer
        For I = 0 To NGeoGrid - 1
            ' Needs Wwn from InternalSlide in column 21 and Cdeg in radians per degree. The result
            ' is capped by column 5 and then by the strength in column 2.
            Pc = (InternalData(I, 21) * Math.Tan(InternalData(I, 4) * Cdeg) + InternalData(I, 3))

            If Pc > InternalData(I, 5) Then Pc = InternalData(I, 5)

            If Pc > InternalData(I, 2) Then Pc = InternalData(I, 2)

            InternalData(I, 35) = Pc

        Next I

    End Sub
    Public Sub WFSs()
        'Show the internal results in the grid

        Dim I As Integer
        Dim J As Integer
        Dim A

        On Error GoTo L0
        For I = 0 To NGeoGrid - 1

            A = InternalData(I, 14)
            SRW2.DataGridView1.Rows.Item(I).Cells(8).Value = _
            Format(A, "0.00")

            A = InternalData(I, 13)
            SRW2.DataGridView1.Rows.Item(I).Cells(9).Value = _
            Format(A, "0.00")

            If Control(15) = 1 Then
                J = InternalData(I, 45)
                ' Strength over total load, times 2.5 in the seismic case.
                A = InternalData(I, 2) / InternalData(I, 13) * 2.5
                SRW2.DataGridView1.Rows.Item(I).Cells(10).Value = _
                Format(A, "0.00")
            Else
                A = InternalData(I, 2) / InternalData(I, 13)
                SRW2.DataGridView1.Rows.Item(I).Cells(10).Value = _
                Format(A, "0.00")
            End If

            A = InternalData(I, 15) / InternalData(I, 13)
            SRW2.DataGridView1.Rows.Item(I).Cells(11).Value = _
            Format(A, "0.00")

            A = InternalData(I, 31) / InternalData(I, 28)
            SRW2.DataGridView1.Rows.Item(I).Cells(12).Value = _
            Format(A, "0.00")

            'Toppling - Only at the toe grid
            If I = 0 Then
                A = InternalData(I, 34)
                SRW2.DataGridView1.Rows.Item(I).Cells(13).Value = _
                Format(A, "0.00")
            Else
                SRW2.DataGridView1.Rows.Item(I).Cells(13).Value = " "
            End If

            ' Capacity over the connection load in column 12.
            A = InternalData(I, 35) / InternalData(I, 12)
            SRW2.DataGridView1.Rows.Item(I).Cells(14).Value = _
                Format(A, "0.00")

        Next I

L0:
        Resume Next

    End Sub
    Public Sub Toppling()
        'Toppling-Find the wall moment

        Dim ZSS1 As Single
        Dim ZS1 As Single
        Dim Ph3 As Single
        Dim XK1 As Single
        Dim W33 As Single
        Dim W44 As Single

        ' Checks the facing above the row 0 layer, of height h - En.
        En = InternalData(0, 6)

        '=h-En
        Zn = (h - En)

        Dim ZK2 As Single
        Dim ZK3 As Single
        Dim ZK5 As Single

        'Moment arms
        XK1 = (Wu / 2.0 + 1 / 2 * Math.Tan(Almiga) * (Zn - Hu))
        W44 = (Wu + Math.Tan(Almiga) * Zn / 3)
        W33 = (Wu + 1 / 2 * Math.Tan(Almiga) * Zn)

        'Wwn
        Wwn = (h - En) * Wu * Gamaw

        '2012-07-19
        ZK2 = 0.5 * Kaiv * Gamai * Zn ^ 2
        ZK3 = 0.5 * Kaih * Gamai * Zn ^ 2

        ' Surcharge acts only when En is below Eqinfl.
        If En < Eqinfl Then
            ZK5 = qd * Kaiv * Zn
            Ph3 = qd * Kaih * Zn
        Else
            ZK5 = 0
            Ph3 = 0
        End If

        ZSS1 = 0.5 * dKeiv * Gamai * Zn ^ 2
        ZS1 = 0.5 * dKeih * Gamai * Zn ^ 2
        Mrz = XK1 * Wwn + ZK2 * W44 + (ZK5 + 0.5 * ZSS1) * W33
        Moz = Kh * Wwn * Zn / 2 + ZK3 * Zn / 3 + Ph3 * Zn / 2 + 1 / 2 * ZS1 * Zn / 2

        InternalData(0, 32) = Mrz
        InternalData(0, 33) = Moz
        InternalData(0, 34) = Mrz / Moz

    End Sub
    ''' <summary>
    ''' Column 12 drops surcharge above the influence zone; column 13 always includes it.
    ''' </summary>
    Public Sub InternalForces()
        'This sub calculates the internal forces
        'InternalForces
        Dim Pis1n As Single

        Dim Kaih1 As Integer
        Dim Kaih2 As Integer

        Dim J As Integer, I As Integer
        Dim Ps2h1n As Single, ZSn As Single, PswhN As Single

        For J = 0 To NGeoGrid - 1
            Pis1n = Khi * InternalData(J, 7) * Wu * Gamaw
            InternalData(J, 10) = Pis1n
            Ps2h1n = 0.5 * dKeih * Gamai * h * InternalData(J, 7)
            InternalData(J, 11) = Ps2h1n

            'Horizontal pressure
            'Pawh =(Gamai * zi + ql + qd)*Kaih * Li
            If (InternalData(J, 8)) <= (h - Hwi) Then
                ' Example: 19, 2, 10, 0.3, 0.6 give 8.64.
                PswhN = (Gamai * InternalData(J, 8) + ql + qd) * Kaih * InternalData(J, 7)
            Else
                ' Below the water: buoyant stress times Kaih plus full water pressure.
                Kaih1 = CInt(Gamai * (h - Hwi))
                Kaih2 = CInt((Gamaisat - Wng(0)) * (InternalData(J, 8) - (h - Hwi)))
                I = CInt(Wng(0) * (InternalData(J, 8) - (h - Hwi)))

                'qs should be ql+qd---DW
                PswhN = (Kaih * (Kaih1 + Kaih2 + ql + qd) + I) * InternalData(J, 7)
            End If

            '2012-07-19
            If InternalData(J, 8) <= (h - Hwi) Then
                If InternalData(J, 8) <= (h - Eqinfl) Then
                    ZSn = Gamai * InternalData(J, 8) * Kaih * InternalData(J, 7)
                Else
                    ZSn = (Gamai * InternalData(J, 8) + ql + qd) * Kaih * InternalData(J, 7)
                End If

            Else
                Kaih1 = CInt(Gamai * (h - Hwi))
                Kaih2 = CInt((Gamaisat - Wng(0)) * (InternalData(J, 8) - (h - Hwi)))
                I = CInt(Wng(0) * (InternalData(J, 8) - (h - Hwi)))

                If InternalData(J, 8) <= (h - Eqinfl) And Control(15) = 0 Then
                    ZSn = (Kaih * (Kaih1 + Kaih2) + I) * InternalData(J, 7)
                Else
                    ZSn = (Kaih * (Kaih1 + Kaih2 + ql + qd) + I) * InternalData(J, 7)
                End If


            End If
            '2012-07-21
            InternalData(J, 12) = ZSn + Pis1n + Ps2h1n
            ' Pahref -- 2012-08-31, decide to changed and remained it here.
            InternalData(J, 13) = (PswhN + Pis1n + Ps2h1n)

        Next J
    End Sub
    Public Sub Anchorage()
        'Anchorage capacity and tensile load distribution
        'The subroutine calculates the MSEWall's Anchorage requrements.

        'Local variables and constants declaration

        Dim J As Integer
        Dim Zi As Single
        Dim BR1 As Single
        Dim TSMax As Single
        Dim GRK As Integer

        ' Tan of 90 degrees minus Arlfa_i is its cotangent.
        t6 = Math.Tan(1.570796327 - Arlfa_i)
        t7 = Math.Tan(Fii)
        t8 = Math.Tan(Arlfa_i)

        For J = 0 To NGeoGrid - 1

            ' Example: 4, 0.3, 2, 60 degrees, batter 0.1 give Lan 2.745.
            En = InternalData(J, 6)

            'depth of the grid
            Zi = InternalData(J, 8)

            'Anchorage length behind the failure plane
            Lan = InternalData(J, 1) - Wu - En * t6 + En * t2

            'Overburden height above the grid
            If NCase = 1 Then
                ' Case 1 uses full hs; others add the slope rise over half of Lan.
                InternalData(J, 9) = h - En + hs
            Else
                InternalData(J, 9) = h - En + (En / t8 - h * t2 + Lan / 2) * Math.Tan(Beta)
            End If

            Zn = InternalData(J, 9)

            GRK = CInt(InternalData(J, 45))
            Cdsf = GridProp(GRK, 1)
            Cdsc = GridProp(GRK, 2)

            'Step 1 Anchorage capacity

            If GridProp(GRK, 10) = 0 Or GridProp(GRK, 10) = 3 Then
                ' Types 0 and 3 cover the full width; others use the coverage ratio.
                BR1 = 1
            Else
                If GridProp(GRK, 5) > 0 Then
                    BR1 = GridProp(GRK, 4) / GridProp(GRK, 5)
                Else
                    ' Zero spacing leaves later rows unset.
                    MsgBox("Strap horizontal spacing =0")
                    Exit Sub
                End If

            End If
            'Step 2  Reinforcement Load Distribution of Tensile Load
            If Zn < (h - Hwi) Then
                ' Two faces. Example: 1, 2.745, 0.8, 67, tan 30 give 169.9.
                TSMax = BR1 * 2 * Lan * Cdsc * (Zn * Gamai + qd) * t7
            Else
                TSMax = BR1 * 2 * Lan * Cdsc * ((Gamai * (h - Hwi) + ((Gamaisat - Wng(0)) * (Hwi - En)) + qd)) * t7
            End If

            ' Column 9 set to 1 replaces the result with strength over spacing.
            If GridProp(GRK, 9) = 1 Then TSMax = GridProp(GRK, 0) / GridProp(GRK, 5)

            InternalData(J, 14) = Lan
            InternalData(J, 15) = TSMax

        Next J

    End Sub
    Public Sub InternalSlide()
        'InternalSlide calculates the internal sliding resistance and driving force at each grid
        Dim BK As Integer
        Dim J As Integer
        Dim QsPrN As Single
        Dim PsvN As Single
        Dim QH1N As Single
        Dim QH2N As Single
        Dim QF1N As Single
        Dim QF2N As Single
        Dim PhOthern As Single
        Dim PvOthern As Single
        Dim Husn As Single
        Dim PdynhN As Single
        Dim PdynvN As Single
        Dim WipN As Single
        Dim WwN2 As Single
        Dim PirI As Single

        For J = 0 To NGeoGrid - 1

            BK = CInt(InternalData(J, 45))
            Cdsf = GridProp(BK, 1)
            Cdsc = GridProp(BK, 2)
            En = InternalData(J, 6)
            'Active Earth Pressures above the grid
            If En < Hwe Then
                ' Under the water the soil pressure splits into three parts.
                Ps1hn = 0.5 * Kah * Gamar * (H_ext - Hwe) ^ 2
                Ps2hn = Kah * Gamar * (H_ext - Hwe) * (Hwe - En)
                Ps3hn = 0.5 * Kah * (Gamarsat - Wng(0)) * (Hwe - En) ^ 2
                'Water Pressure
                Pwen = 0.5 * Wng(0) * (Hwe - En) ^ 2
            Else
                Ps1hn = 0.5 * Kah * Gamar * (H_ext - En) ^ 2
                Ps2hn = 0
                Ps3hn = 0
                Pwen = 0
            End If

            QsPrN = Ps1hn + Ps2hn + Ps3hn
            '2012-08-31
            PsvN = 0.5 * Kav * Gamar * (H_ext - En) ^ 2
            'The surcharge forces
            QH1N = qd * Kah * (H_ext - En)
            QH2N = qd * Kav * (H_ext - En)
            QF1N = ql * Kah * (H_ext - En)
            QF2N = ql * Kav * (H_ext - En)

            'Total horizontal and vertical forces under normal loading
            PhOthern = QsPrN + QH1N + QF1N
            PvOthern = PsvN + QH2N + QF2N

            'Weights above the grid
            Win = Lp * (h - En) * Gamai
            ' Wwn is reused by Connection.
            Wwn = (h - En) * Wu * Gamaw
            'Facing shear capacity
            Husn = Au + Wwn * Math.Tan(Lu)

            If Control(15) = 1 Then
                'Seismic case
                PdynhN = 0.5 * dKeh * Gamar * (H_ext - En) ^ 2
                PdynvN = 0.5 * dKev * Gamar * (H_ext - En) ^ 2
                WipN = (0.5 * h - Wu) * (h - En) * Gamai
                WwN2 = (h - En) * Wu * Gamaw
                PirI = Kh * (WwN2 + WipN + Wrb)
                ' Seismic friction uses Tan(Fii) plus facing shear, as the static case does.
                Rsn = Cdsf * (Win + Wrb + qd * Lb + (PsvN + QH2N + 0.5 * PdynvN)) * Math.Tan(Fii) + Husn
                Phn = QsPrN + QH1N + 0.5 * PdynhN + PirI
            Else
                Rsn = Cdsf * (Win + Wrb + qd * Lb + PsvN + QH2N) * Math.Tan(Fii) + Husn
                Phn = PhOthern
            End If

            'save Wwn, Phn, Rsn
            InternalData(J, 21) = Wwn
            InternalData(J, 28) = Phn
            InternalData(J, 31) = Rsn
            ' Row 0 is overwritten later by Toppling.
            InternalData(J, 32) = 1
            InternalData(J, 33) = 1
            InternalData(J, 34) = 1


        Next J

    End Sub
End Module
