''' <summary>
''' Sets up and runs a stability check for a retaining wall, using wall lines taken from the shared
''' model arrays. MSE1_1 runs first. It validates the model, copies each wall's line into WallLine,
''' and derives each wall's back-slope angle (column 17) and surcharge (column 18) before opening
''' the SRW1 dialog. MSE2_1 fills that dialog for wall IMSEWall and check_data marks bad entries.
''' SRW1Cal calls Initial1 to load WallLine values into module variables, then computes pressures
''' and sliding, overturning, bearing and course-shear factors into ExResult and WallLine columns 29
''' to 46. Flag2 is the shared abort signal between these routines and their helpers.
''' </summary>
Module SRW1Module
    ''' <summary>
    ''' Surcharge loaded by Initial1 from WallLine column 18. It is multiplied by Kah, Kav or Kaeh
    ''' and by h to give the surcharge thrusts.
    ''' </summary>
    Private q As Single
    ''' <summary>
    ''' Loaded from WallLine column 13 and added to Wu to form Fin, the width reduced by
    ''' eccentricity in the bearing check.
    ''' </summary>
    Private t As Single
    ''' <summary>
    ''' Horizontal component of Ke, equal to Ke times cos(Delta - Almiga). It is used in Pe1 to Pe3
    ''' and Pqae.
    ''' </summary>
    Private Kaeh As Single
    ''' <summary>
    ''' Au and Lu come from WallLine columns 11 and 12, with Lu in radians. For mixed walls the
    ''' course loop overwrites them with each course's values, and they feed Vu = Au + dWt*tan(Lu).
    ''' </summary>
    Private Au As Single
    Private Lu As Single
    ''' <summary>
    ''' Angle in radians that selects the FSS reduction factor and supplies tan(Fid) in the sliding
    ''' resistance.
    ''' </summary>
    Private Fid As Single
    ''' <summary>
    ''' MSE1_1 and MSE2_1 set this to degrees per radian, but Initial1 sets it to radians per
    ''' degree. Its meaning therefore depends on which routine ran last.
    ''' </summary>
    Private Cdeg As Single

    Public Sub MSE1_1()
        Dim U1n, Ln, delta_U, delta_h As Single
        Dim i, h1, k, j As Integer
        Dim soilunitweight As Single

        ' Every early exit below restores the arrow cursor.
        VSMain.Cursor = Cursors.WaitCursor
        Cdeg = 180.0 / Math.PI
        Craid = Math.PI / 180

        Arrange()
        DataCheck2()
        ' Arrange and DataCheck2 must run first; ErInfo = 1 from them stops the setup.
        If ErInfo = 1 Then
            MsgBox("请修改错误")
            VSMain.Cursor = Cursors.Arrow
            Exit Sub
        End If
        ' A count of zero aborts. Otherwise WalllineNumber(i) gives the LineInfo row for each
        ' wall.
        NMSEWall = SearchWalls()
        If NMSEWall = 0 Then
            MsgBox("没有加筋挡墙")
            VSMain.Cursor = Cursors.Arrow
            Exit Sub
        End If
        For i = 0 To NMSEWall - 1
            k = WalllineNumber(i)
            ' Columns 1 to 4 are the wall's end coordinates, read later as U1, W1, U2, W2, and
            ' column 5 is its type; 10 means mixed.
            For j = 1 To 5
                WallLine(i, j) = LineInfo(k, j)
            Next j
            WallNSoil2(i)
        Next i

        h = WallLine(0, 4) - WallLine(0, 2)
        ' The back slope is probed at a horizontal distance of 2h beyond column 3. Flag2 is set
        ' first and FindBackSlope has to clear it; if it is still True, no point was found and the
        ' setup stops.
        delta_h = 2 * h
        Flag2 = True
        U1n = WallLine(0, 3) + delta_h
        Ln = FindBackSlope(U1n)
        If Flag2 Then
            MsgBox("背坡长度必须大于两倍的墙高")
            VSMain.Cursor = Cursors.Arrow
            Exit Sub
        End If
        delta_U = Ln - WallLine(0, 4)
        ' Back-slope angle in degrees. For example, with h = 3 the probe is 6 away, and a rise Ln
        ' - W2 = 1.5 gives atan(0.25) = 14.04. A falling slope is clamped to 0.
        Beta = Math.Atan(delta_U / delta_h) * Cdeg
        If Beta < 0 Then Beta = 0
        WallLine(0, 17) = Beta
        ' Only the first wall gets a back-slope angle.
        For i = 1 To NMSEWall - 1
            WallLine(i, 17) = 0
        Next i

        Flag2 = True
        ' Same Flag2 protocol: when a surcharge is found, LoadInfo columns 0 and 1 are summed into
        ' column 18.
        h1 = SurChargeSearch2(0)
        If Flag2 = False Then
            WallLine(0, 18) = LoadInfo(h1, 0) + LoadInfo(h1, 1)
        Else
            WallLine(0, 18) = 0
        End If

        ' Each lower wall carries the wall above's surcharge plus that wall's soil weight; for
        ' example 10 + 2 * 18 = 46. Column 6 is a 1-based soil index. The carry is dropped to 0
        ' when the horizontal gap exceeds twice this wall's height.
        For i = 1 To NMSEWall - 1
            h = WallLine(i - 1, 4) - WallLine(i - 1, 2)
            soilunitweight = SoilProp(WallLine(i - 1, 6) - 1, 0)
            WallLine(i, 18) = WallLine(i - 1, 18) + h * soilunitweight
            If (WallLine(i - 1, 1) - WallLine(i, 3)) > (2 * (WallLine(i, 4) - WallLine(i, 2))) Then WallLine(i, 18) = 0
        Next i

        SRW1.ShowDialog()
    End Sub

    Public Sub MSE2_1()
        Dim uFront, M2, delta_u, c00, du2 As Single
        Dim tempS3, k, temp2 As Integer
        Dim wursat As Single

        Cdeg = 180.0 / Math.PI
        Craid = Math.PI / 180


        SRW1.Label38.Text = Units(0)
        SRW1.Label39.Text = Units(1)
        ' Batter angle in degrees from the horizontal offset over the height. For example, 0.3
        ' over 3 gives 5.71.
        delta_u = Math.Abs(WallLine(IMSEWall - 1, 3) - WallLine(IMSEWall - 1, 1))
        h = Math.Abs(WallLine(IMSEWall - 1, 4) - WallLine(IMSEWall - 1, 2))
        SRWText1(12).Text = Format(h, "0.00")
        Almiga = Math.Atan(delta_u / h) * Cdeg
        ' Backfill soil properties come from the soil whose 1-based index is in column 6; column 1
        ' is kept as the saturated unit weight Gamaisat.
        SRWText1(8).Text = SoilProp(WallLine(IMSEWall - 1, 6) - 1, 3)
        SRWText1(9).Text = SoilProp(WallLine(IMSEWall - 1, 6) - 1, 0)
        Gamaisat = SoilProp(WallLine(IMSEWall - 1, 6) - 1, 1)


        temp2 = WallLine(IMSEWall - 1, 5)
        ' Mixed walls have no single WallProp row, so the unit boxes show "Mixed" and the batter
        ' box shows the computed Almiga.
        If temp2 = 10 Then
            SRWText1(16).Text = "Mixed"
            SRWText1(3).Text = Format(Almiga, "##.##")
            SRWText1(1).Text = "Mixed"
            SRWText1(0).Text = "Mixed"
            SRWText1(2).Text = "Mixed"
            SRWText1(4).Text = "Mixed"
            SRWText1(5).Text = "Mixed"
        Else
            SRWText1(16).Text = WallName(temp2 - 1)
            SRWText1(3).Text = WallProp(temp2 - 1, 5)
            SRWText1(1).Text = WallProp(temp2 - 1, 1)
            SRWText1(0).Text = WallProp(temp2 - 1, 0)
            SRWText1(2).Text = WallProp(temp2 - 1, 2)
            SRWText1(4).Text = WallProp(temp2 - 1, 3)
            SRWText1(5).Text = WallProp(temp2 - 1, 4)
        End If

        SRWText1(10).Text = WallLine(IMSEWall - 1, 17)
        SRWText1(11).Text = WallLine(IMSEWall - 1, 18)


        ' These shared coordinates feed Interc3, whose returned LineInfo row gives the foundation
        ' soil through column 5.
        U1 = WallLine(IMSEWall - 1, 1)
        U2 = WallLine(IMSEWall - 1, 3)
        W1 = WallLine(IMSEWall - 1, 2)
        W2 = WallLine(IMSEWall - 1, 4)
        k = Interc3()
        tempS3 = LineInfo(k, 5)
        SRWText1(13).Text = SoilProp(tempS3 - 1, 3)
        SRWText1(14).Text = SoilProp(tempS3 - 1, 2)
        SRWText1(15).Text = SoilProp(tempS3 - 1, 0)
        Gamafsat = SoilProp(tempS3 - 1, 1)

        ' The water table is looked up near the midpoint of the wall's columns 1 and 3.
        wursat = (WallLine(IMSEWall - 1, 1) + WallLine(IMSEWall - 1, 3)) / 2 + c00 / 2
        wursat = FindWaterTable(wursat)
        SRWText1(17).Text = Format(wursat, "0.0")

        du2 = 0.7 * h
        ' The front slope is probed 0.7h in front of column 1, using the same Flag2 protocol as
        ' the back slope.
        uFront = WallLine(IMSEWall - 1, 1) - du2
        Flag2 = True
        M2 = FindBackSlope(uFront)
        If Flag2 Then
            MsgBox("前坡必须大于0.7倍墙高")
            Exit Sub
        End If
        Flag2 = True
        c00 = WallLine(IMSEWall - 1, 2) - M2
        ' For example, h = 3 gives du2 = 2.1, and a drop of 0.5 gives atan(0.238) = 13.4 degrees.
        Persa = Math.Atan(c00 / du2) * Cdeg
        If Persa < 0 Then Persa = 0
        SRWText1(19).Text = Format(Persa, "0.0")
        ' The seismic boxes are enabled only when Control(15) = 1 and Control2(3) = -1.
        If Control(15) = 1 And Control2(3) = -1 Then
            SRWText1(18).Enabled = True
            SRWText1(18).Text = SeismicInfo(1)
            SRWText1(21).Enabled = True
            SRWText1(21).Text = SeismicInfo(2)
        End If
        ' Embedment is h/7 above 26 degrees, h/10 from 18 to 26 and h/20 below 18. It has a floor
        ' of 0.5 in ft units or 0.15 otherwise. For example, h = 3 m at 13.4 degrees gives 0.15.
        If (Persa > 26) Then Hemb = h / 7
        If (Persa <= 26 And Persa >= 18) Then Hemb = h / 10
        If (Persa < 18) Then Hemb = h / 20
        If Units(0) = "ft" Then
            If Hemb < 0.5 Then Hemb = 0.5
        Else
            If Hemb < 0.15 Then Hemb = 0.15
        End If

        SRWText1(7).Text = Hemb

    End Sub


    Public Sub check_data()
        Dim j As Integer

        ' Any negative or non-numeric box turns red and leaves Flag2 True. Mixed walls skip boxes
        ' 0 to 5, which show "Mixed", and also check box 20.
        Flag2 = False

        If WallLine(IMSEWall - 1, 5) = 10 Then
            For j = 6 To 15

                SRWText1(j).BackColor = Color.White
                If Val(SRWText1(j).Text) < 0 Or Not IsNumeric(SRWText1(j).Text) Then
                    SRWText1(j).BackColor = Color.Red
                    Flag2 = True
                End If
            Next j
            For j = 18 To 20
                SRWText1(j).BackColor = Color.White
                If Val(SRWText1(j).Text) < 0 Or Not IsNumeric(SRWText1(j).Text) Then
                    SRWText1(j).BackColor = Color.Red
                    Flag2 = True
                End If
            Next j
        Else
            For j = 0 To 15

                SRWText1(j).BackColor = Color.White
                If Val(SRWText1(j).Text) < 0 Or Not IsNumeric(SRWText1(j).Text) Then
                    SRWText1(j).BackColor = Color.Red
                    Flag2 = True
                End If
            Next j
            For j = 18 To 19
                SRWText1(j).BackColor = Color.White
                If Val(SRWText1(j).Text) < 0 Or Not IsNumeric(SRWText1(j).Text) Then
                    SRWText1(j).BackColor = Color.Red
                    Flag2 = True
                End If
            Next j
        End If

    End Sub

    Public Sub SRW1Cal()
        Dim HW, Qu1 As Single
        Dim Fin, Eod, st1, dPh, dP, B, M4, FSb, MFSB, FSO2, FSO, FSS2, H31, H32, H3 As Single
        Dim ji, tempind As Integer
        Dim Keav, zz, FSS, Pae1, Pai, Pqae, Pai2, Pqv As Single
        Dim Ps1, Pe1, dPae1, Pa1, Pv1 As Single
        Dim Ps2, Pe2, dPae2, Pa2, Pv2 As Single
        Dim Ps3, Pe3, dPae3, Pa3, Pv3 As Single
        Dim Ps4, Pe4, Pa4, Pv4 As Single
        Dim Pe, dPae, Pai1, Qa, FSS1, dWt, r1, Mz1, Mz2, Mz3, Mzw As Single

        Flag2 = False

        ' Initial1 may set Flag2 if the acceleration is too large or the user declines the Delta
        ' check.
        Initial1()

        If Flag2 Then Exit Sub


        Fi = Fii
        ' Kae is called first with Thita = 0 to give the static Ka, then with Thita = atan(Kh) to
        ' give Ke. For example, Kh = 0.1 gives Thita = 0.0997 rad.
        Thita = 0

        Ka = Kae(Beta)
        ExResult(0).Text = Format(Ka, "0.000")
        Thita = Math.Atan(Kh)
        Ke = Kae(Beta)
        ExResult(1).Text = Format(Ke, "0.000")
        ' Coefficients are resolved by the wall-friction direction Delta - Almiga into horizontal
        ' and vertical parts. dKeih and dKeiv are the seismic increments.
        c1 = Math.Cos(Delta - Almiga)
        st1 = Math.Sin(Delta - Almiga)
        dKeih = (Ke - Ka) * c1
        dKeiv = (Ke - Ka) * st1
        Kah = Ka * c1
        Kaeh = Ke * c1
        Kav = Ka * st1
        Keav = Ke * st1

        WallLine(IMSEWall - 1, 29) = Ka
        WallLine(IMSEWall - 1, 30) = Ke

        ' A mixed wall's weight sums every course: WWeight(Control2(7)+1) starts its loop at index
        ' 0.
        If WallLine(IMSEWall - 1, 5) = 10 Then
            Ww = WWeight(Control2(7) + 1)
        Else
            Ww = h * Gamaw * Wu
        End If

        WallLine(IMSEWall - 1, 31) = Ww

        ' H3 is the submerged depth at the base, clamped to be non-negative.
        If Hwd < 0 Then
            H3 = 0
        Else
            H3 = Hwd
        End If
        ' The dynamic thrust is split into four parts: the dry layer above H3, the buoyant layer
        ' below it, the dry layer's weight acting on the buoyant layer, and water pressure scaled
        ' by 1 + Kh. For example, h = 3 and H3 = 1 give (h - H3)² = 4 and (h - H3) * H3 = 2.
        Pe1 = 0.5 * Kaeh * Gamai * (h - H3) * (h - H3)
        Pe2 = 0.5 * Kaeh * (Gamaisat - WNG(0)) * H3 * H3
        Pe3 = Kaeh * Gamai * (h - H3) * H3
        Pe4 = 0.5 * (Kh + 1) * WNG(0) * H3 * H3
        Pe = Pe1 + Pe2 + Pe3 + Pe4
        dPae1 = 0.5 * Keav * Gamai * (h - H3) * (h - H3)
        dPae2 = 0.5 * Keav * (Gamaisat - WNG(0)) * H3 * H3
        dPae3 = Keav * Gamai * (h - H3) * H3
        dPae = dPae1 + dPae2 + dPae3
        ' The static thrust uses the same split with Kah and unscaled water. Psv is its vertical
        ' counterpart.
        Ps1 = 0.5 * Kah * Gamai * (h - H3) * (h - H3)
        Ps2 = 0.5 * Kah * (Gamaisat - WNG(0)) * H3 * H3
        Ps3 = Kah * Gamai * (h - H3) * H3
        Ps4 = 0.5 * WNG(0) * H3 * H3
        Psh = Ps1 + Ps2 + Ps3 + Ps4
        Pv1 = 0.5 * Kav * Gamai * (h - H3) * (h - H3)
        Pv2 = 0.5 * Kav * (Gamaisat - WNG(0)) * H3 * H3
        Pv3 = Kav * Gamai * (h - H3) * H3
        Pv4 = 0.5 * WNG(0) * H3 * H3
        Psv = Pv1 + Pv2 + Pv3 + Pv4

        dPh = Pe - Psh
        dPdynv = dPae - Psv
        Pqh = Kah * q * h
        Pqv = Kav * q * h
        Pqae = Kaeh * q * h

        Pae = Pe + Pqh
        Pae1 = Psh + Pqh

        WallLine(IMSEWall - 1, 32) = Pae
        WallLine(IMSEWall - 1, 33) = Pae1
        ' Column 34 is the sliding driving force: static plus surcharge thrust, half the dynamic
        ' increment, and wall inertia Kh*Ww.
        WallLine(IMSEWall - 1, 34) = Psh + Pqh + 0.5 * dPh + Kh * Ww

        ' Lever arms are measured from the base: the centroid of the dry triangle above H3,
        ' mid-depth and third-depth of the water zone, and mid-height.
        Mz1 = H3 + (h - H3) / 3.0
        Mz2 = H3 / 2.0
        Mz3 = H3 / 3.0
        Mzw = h / 2.0
        ExResult(0).Text = Format(Ka, "0.00")
        ExResult(1).Text = Format(Ke, "0.00")
        ' Thresholds are in radians. For example, Fid of 30 degrees is 0.524 rad and gives FSS =
        ' 0.6.
        FSS = 0.55
        If Fid > 0.436 Then FSS = 0.55
        If Fid > 0.489 Then FSS = 0.6
        If Fid > 0.576 Then FSS = 0.65
        If Fid > 0.646 Then FSS = 0.7
        FSS1 = FSS * (Ww + Pqv + 0.5 * dPdynv) * Math.Tan(Fid)
        FSS2 = FSS1 / (Psh + Pqh + 0.5 * dPh + Kh * Ww)
        WallLine(IMSEWall - 1, 35) = FSS1
        WallLine(IMSEWall - 1, 36) = FSS2
        ExResult(4).Text = Format(Psh + Pqh + 0.5 * dPh + Kh * Ww, "0.00")
        ExResult(5).Text = Format(FSS1, "0.00")
        ExResult(6).Text = Format(FSS2, "0.00")

        ' The weight's lever arm is half the width plus half the batter offset over h - Hu.
        ' Surcharge and dynamic vertical forces act at Wu plus the offset at mid-height.
        r1 = Wu / 2 + 0.5 * ((h - Hu) * Math.Tan(Almiga))
        Mr = Ww * r1 + Pqv * (Wu + h / 2 * Math.Tan(Almiga))
        Mr = Mr + 0.5 * dPdynv * (Wu + h / 2 * Math.Tan(Almiga))
        ' The term dPh * 0.25 * h equals half the dynamic increment acting at mid-height.
        zz = (Ps1 * Mz1) + (Ps2 * Mz2) + (Ps3 * Mz3) + (Ps4 * Mz3) + (Pqh + Kh * Ww) * Mzw + dPh * 0.25 * h
        FSO = Mr / zz
        WallLine(IMSEWall - 1, 37) = zz
        WallLine(IMSEWall - 1, 38) = Mr
        WallLine(IMSEWall - 1, 39) = FSO
        ExResult(7).Text = Format(zz, "0.00")
        ExResult(8).Text = Format(Mr, "0.00")
        ExResult(9).Text = Format(FSO, "0.00")

        M4 = r1 - 0.5 * Wu
        ' B is the net moment per unit weight. Eod = Fin - 2B is the effective width, and a
        ' non-positive width gives FSb = 0.
        If Control(15) = 1 Then B = (zz - Ww * r1) / Ww Else B = (zz - Ww * M4) / Ww
        Fin = Wu + t

        Eod = Fin - 2 * B
        Qa = BearingCapacity(Eod)
        WallLine(IMSEWall - 1, 40) = B
        WallLine(IMSEWall - 1, 41) = Eod
        WallLine(IMSEWall - 1, 42) = Qa
        If Eod > 0 Then
            Qu1 = (Ww + Pqv + 0.5 * dPdynv) / Eod
            FSb = Qa / Qu1
        Else
            FSb = 0
        End If
        WallLine(IMSEWall - 1, 43) = Qu1
        WallLine(IMSEWall - 1, 44) = FSb
        ExResult(10).Text = Format(Qu1, "0.00")
        ExResult(11).Text = Format(Qa, "0.00")
        ExResult(12).Text = Format(FSb, "0.00")

        MFSB = 1000000
        ji = 1
        ' The loop checks course-interface heights from the top until HW reaches h - Hemb; the
        ' check runs before each pass. For example, Hu = 0.2, h = 3 and Hemb = 0.15 evaluate 15
        ' heights, the last at 3.0.
        Do Until HW >= h - Hemb
            If WallLine(IMSEWall - 1, 5) = 10 Then
                ' Mixed walls accumulate the ji courses read from the end of the Addition list and
                ' take that course's unit weight, Au and Lu. Lu is converted to radians because
                ' Initial1 left Cdeg as PI/180.
                HW = WHeight(ji)
                dWt = WWeight(ji)
                tempind = Control2(7) - ji + 1
                tempind = Addition(tempind + 40)
                Gamaw = WallProp(tempind, 2)
                Au = WallProp(tempind, 3)
                Lu = WallProp(tempind, 4) * Cdeg
            Else
                HW = ji * Hu
                dWt = HW * Gamaw * Wu
            End If
            Vu = Au + dWt * Math.Tan(Lu)
            ' Above the water zone only the dry wedge and the surcharge act. Below it, the same
            ' four-part split as the full-height thrust is used.
            If HW < h - H3 Then
                Pai1 = 0.5 * Kah * Gamai * HW * HW
                Pai2 = Kah * q * HW
                Pai = Pai1 + Pai2
            Else
                H31 = h - H3
                H32 = HW - (h - H3)

                Pa1 = 0.5 * Kah * Gamai * H31 * H31
                Pa2 = 0.5 * Kah * (Gamaisat - WNG(0)) * H32 * H32
                Pa3 = Kah * Gamai * H31 * H32
                Pa4 = 0.5 * WNG(0) * H32 * H32
                Pai1 = Pa1 + Pa2 + Pa3 + Pa4
                Pai2 = Kah * q * HW
                Pai = Pai1 + Pai2
            End If
            dP = 0.5 * dKeih * Gamai * (HW ^ 2)
            FSO2 = Vu / (Pai + dP + Kh * dWt)
            ' The smallest course-shear factor and the height where it occurs are kept.
            If FSO2 < MFSB Then
                MFSB = FSO2
                hs = HW
            End If
            ji = ji + 1
        Loop
        WallLine(IMSEWall - 1, 45) = MFSB
        WallLine(IMSEWall - 1, 46) = hs
        ExResult(2).Text = Format(MFSB, "0.00")
        ExResult(3).Text = "(" + Format(hs, "0.0") + " " + Units(0) + " from the top)"
    End Sub
    Public Sub Initial1()
        Dim Kh0 As Single
        Dim Ans As Integer

        ' Radians per degree, so every angle column read below becomes radians.
        Cdeg = Math.PI / 180


        Fii = WallLine(IMSEWall - 1, 15) * Cdeg
        Beta = WallLine(IMSEWall - 1, 17) * Cdeg
        Almiga = WallLine(IMSEWall - 1, 10) * Cdeg
        h = WallLine(IMSEWall - 1, 19)
        q = WallLine(IMSEWall - 1, 18)
        Gamai = WallLine(IMSEWall - 1, 16)
        Wu = WallLine(IMSEWall - 1, 8)
        ' Mixed walls take width and height from the first course in Addition(40).
        If WallLine(IMSEWall - 1, 5) = 10 Then Wu = WallProp(Addition(40), 1)
        Gamaw = WallLine(IMSEWall - 1, 9)
        Gamaf = WallLine(IMSEWall - 1, 22)
        Cf = WallLine(IMSEWall - 1, 21)
        Fif = WallLine(IMSEWall - 1, 20) * Cdeg
        Hu = WallLine(IMSEWall - 1, 7)
        If WallLine(IMSEWall - 1, 5) = 10 Then Hu = WallProp(Addition(40), 0)
        Hemb = WallLine(IMSEWall - 1, 14)

        t = WallLine(IMSEWall - 1, 13)
        Au = WallLine(IMSEWall - 1, 11)
        Lu = WallLine(IMSEWall - 1, 12) * Cdeg
        Hwd = WallLine(IMSEWall - 1, 24)
        Kh0 = WallLine(IMSEWall - 1, 25)
        Persa = WallLine(IMSEWall - 1, 26)
        Fid = WallLine(IMSEWall - 1, 27) * Cdeg

        Deform = SeismicInfo(2)
        ' For metric units, the deformation is divided by 25.4 before use in the formula.
        If Units(0) = "m" Then Deform = Deform / 25.4
        If Deform = 0 Then
            Kh = 0.5 * Kh0
        Else
            ' For example, Kh0 = 0.3 and Deform = 2 give 0.74 * 0.3 * 0.15^0.25 = 0.138.
            Kh = 0.74 * Kh0 * (Kh0 / Deform) ^ 0.25
        End If
        ' An acceleration beyond tan(Fii - Beta) aborts the calculation through Flag2.
        If Kh > Math.Tan(Fii - Beta) Then
            MsgBox("加速度太大")
            Flag2 = True
        End If

        Delta = Fii * 2 / 3
        ' When Delta = 2/3 Fii is below the batter angle, the user decides: Yes aborts, No
        ' continues.
        If Delta < Almiga And Not Flag2 Then
            Ans = MsgBox("背坡太短嗎？ 太短, 按 (Yes).  不短, 按 (No)", vbYesNo, "MSE")
            If Ans = vbYes Then
                Flag2 = True
            Else
                Flag2 = False
            End If
        End If


    End Sub
    Function WHeight(ByVal N As Integer)
        Dim i, ind As Integer
        WHeight = 0.0
        ' The loop sums WallProp column 0 over the last N entries of Addition(41 onward). For
        ' example, Control2(7) = 5 and N = 2 read Addition(44) and Addition(45); N = 0 gives 0.
        N = Control2(7) - N + 1
        For i = N To Control2(7)
            ind = Addition(i + 40)
            WHeight = WHeight + WallProp(ind, 0)
        Next i
    End Function
    Function WWeight(ByVal N As Integer)
        Dim i, ind As Integer
        WWeight = 0.0
        ' Same index range as WHeight. Each course adds the product of WallProp columns 0, 1 and
        ' 2, the columns Initial1 and SRW1Cal use as height, width and unit weight.
        N = Control2(7) - N + 1
        For i = N To Control2(7)
            ind = Addition(i + 40)
            WWeight = WWeight + WallProp(ind, 0) * WallProp(ind, 1) * WallProp(ind, 2)
        Next i
    End Function
End Module
