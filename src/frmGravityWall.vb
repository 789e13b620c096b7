' frmGravityWall: gravity retaining wall design dialog.
Public Class frmGravityWall

    ''' <summary>
    ''' Each time the window opens: units, the model's soils for the two lists, the first
    ''' surcharge and, for a seismic model, the horizontal coefficient.
    ''' </summary>
    Private Sub frmGravityWall_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.VisibleChanged
        Dim i As Integer
        If Not Me.Visible Then Exit Sub
        Label2.Text = Units(0)
        Label4.Text = Units(1)
        ComboBox1.Items.Clear()
        ComboBox2.Items.Clear()
        For i = 0 To Control(18) - 1
            ComboBox1.Items.Add(SoilName(i))
            ComboBox2.Items.Add(SoilName(i))
        Next i
        If Control(4) > 0 Then TextBox9.Text = LoadInfo(0, 0) + LoadInfo(0, 1) Else TextBox9.Text = "0"
        If Control(15) = 1 Then TextBox10.Text = SeismicInfo(1) Else TextBox10.Text = "0"
    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        TextBox6.Text = SoilProp(ComboBox1.SelectedIndex, 3)
        TextBox7.Text = SoilProp(ComboBox1.SelectedIndex, 0)
    End Sub

    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        TextBox11.Text = SoilProp(ComboBox2.SelectedIndex, 3)
        TextBox12.Text = SoilProp(ComboBox2.SelectedIndex, 2)
        TextBox13.Text = SoilProp(ComboBox2.SelectedIndex, 0)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        GravityCal()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Gravity wall of height Hw, top width bt and base width B with a vertical back and a battered
    ''' face, per unit length, moments about the toe. The thrust on the back comes from Rankine
    ''' (Kae with Thita = atan(kh) when seismic, the increment acting at 0.6Hw), inclined at the
    ''' back slope angle. Sliding resists with (W + Pv) tan φf + cf B; bearing uses the effective
    ''' width B - 2e and BearingCapacity.
    ''' </summary>
    Friend Sub GravityCal()
        Dim Hw, bt, B, Gc, D, Gs, q, kh As Single
        Dim Wg1, Wg2, Xg1, Xg2, Ww1, Pa, Pq, dPe, Ph, Pv, Fd, Fr, Mo, Mrr, V, ee, Be, Qu, Qa As Single

        Hw = Val(TextBox1.Text)
        bt = Val(TextBox2.Text)
        B = Val(TextBox3.Text)
        Gc = Val(TextBox4.Text)
        D = Val(TextBox5.Text)
        Gs = Val(TextBox7.Text)
        q = Val(TextBox9.Text)
        kh = Val(TextBox10.Text)
        If Hw <= 0 Or bt <= 0 Or B < bt Then
            MsgBox("请检查墙的尺寸")
            Exit Sub
        End If

        Cdeg = Math.PI / 180
        Fi = Val(TextBox6.Text) * Cdeg
        Beta = Val(TextBox8.Text) * Cdeg
        If Beta >= Fi Then MsgBox("The back slope is too steep") : Exit Sub
        Almiga = 0
        Delta = Beta
        Thita = 0
        Ka = Rankine()
        Ke = Ka
        If kh > 0 Then
            If kh > Math.Tan(Fi - Beta) Then MsgBox("The Peak Acceleration is too high") : Exit Sub
            Thita = Math.Atan(kh)
            Ke = Kae(Beta)
            Thita = 0
        End If
        Label30.Text = Format(Ke, "0.000")

        ' Wall weight: rectangle under the top width at the back, triangle of the face batter.
        Wg1 = Gc * bt * Hw
        Wg2 = Gc * (B - bt) * Hw / 2
        Xg1 = B - bt / 2
        Xg2 = 2 * (B - bt) / 3
        Ww1 = Wg1 + Wg2

        Pa = 0.5 * Ka * Gs * Hw * Hw
        Pq = Ka * q * Hw
        dPe = 0.5 * (Ke - Ka) * Gs * Hw * Hw
        Ph = (Pa + Pq + dPe) * Math.Cos(Beta)
        Pv = (Pa + Pq + dPe) * Math.Sin(Beta)

        Fif = Val(TextBox11.Text) * Cdeg
        Cf = Val(TextBox12.Text)
        Gamaf = Val(TextBox13.Text)
        Fd = Ph + kh * Ww1
        Fr = (Ww1 + Pv) * Math.Tan(Fif) + Cf * B
        Label31.Text = Format(Fd, "0.0")
        Label32.Text = Format(Fr, "0.0")
        Label33.Text = Format(Fr / Fd, "0.00")

        Mo = (Pa * Hw / 3 + Pq * Hw / 2 + dPe * 0.6 * Hw) * Math.Cos(Beta) + kh * (Wg1 * Hw / 2 + Wg2 * Hw / 3)
        Mrr = Wg1 * Xg1 + Wg2 * Xg2 + Pv * B
        Label34.Text = Format(Mo, "0.0")
        Label35.Text = Format(Mrr, "0.0")
        Label36.Text = Format(Mrr / Mo, "0.00")

        V = Ww1 + Pv
        ee = B / 2 - (Mrr - Mo) / V
        If ee > 0 Then Be = B - 2 * ee Else Be = B
        Label37.Text = Format(ee, "0.00")

        ' BearingCapacity reads the foundation and toe data from the module: no water (Hwd = -Hw),
        ' level ground in front of the toe and the embedment D.
        Gamafsat = Gamaf
        Hwd = -Hw
        h = Hw
        Hemb = D
        Persa = 0
        If Be <= 0 Then
            Label38.Text = ""
            Label39.Text = ""
            Label40.Text = Format(0, "0.00")
        Else
            Qa = V / Be
            Qu = BearingCapacity(Be)
            Label38.Text = Format(Qa, "0.0")
            Label39.Text = Format(Qu, "0.0")
            Label40.Text = Format(Qu / Qa, "0.00")
        End If
    End Sub

End Class
