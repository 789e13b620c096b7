''' <summary>
''' Edits the project settings (job name, unit pair, drawing extents, the two physical constants and
''' display precision) and writes them to shared program state. Load fills the unit lists and loads
''' the current values into the controls. The two unit lists' change handlers rewrite the constants
''' and labels for each supported length/force pair. The OK button validates the input, commits it,
''' recomputes scale and redraws the main window before closing. A and B carry the unit texts
''' between the change handlers and Load.
''' </summary>
Public Class Setting
    Dim A, B As String
    Private Sub Setting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Set default Units
        Dim lp As Integer
        Dim flag As Integer
        ComboBox1.Items.Clear()
        ComboBox2.Items.Clear()

        ComboBox1.Items.Add("m")
        ComboBox1.Items.Add("cm")
        ComboBox1.Items.Add("ft")
        ComboBox1.Items.Add("in")
        ComboBox2.Items.Add("kn")
        ComboBox2.Items.Add("kg")
        ComboBox2.Items.Add("t")
        ComboBox2.Items.Add("lb")
        ComboBox2.Items.Add("kip")

        flag = 0
        For lp = 0 To 3
            ComboBox1.SelectedIndex = lp
            ' Setting SelectedIndex raises ComboBox1_SelectedIndexChanged on each pass, so the
            ' scan can reassign A, B and WNG before this method goes on. The loop stops on the
            ' item equal to Units(0); with no match, flag stays 0.
            If ComboBox1.SelectedItem = Units(0) Then
                flag = 1
                Exit For
            End If
        Next lp

        ' A stored length unit not in the list falls back to the first item and is written back to
        ' Units(0).
        If flag = 0 Then
            ComboBox1.SelectedIndex = 0
            Units(0) = ComboBox1.SelectedItem
            A = Units(0)
        End If

        flag = 0
        For lp = 0 To 4
            ComboBox2.SelectedIndex = lp
            ' Both lists are now set, so each pass can run the change handlers and load default
            ' constants for the pair being tried.
            If ComboBox2.SelectedItem = Units(1) Then
                flag = 1
                Exit For
            End If
        Next lp

        If flag = 0 Then
            ComboBox2.SelectedIndex = 0
            Units(1) = ComboBox2.SelectedItem
            B = Units(1)
        End If

        'Set default project Name
        settingText0.Text = JobID(0)
        SettingText1.Text = JobID(1)
        'Set default dimesions
        DimensionText0.Text = X0
        DimensionText1.Text = X1
        DimensionText2.Text = Y0
        DimensionText3.Text = Y1
        'Set default world gravity value
        Water.Text = WNG(0)
        Gravity.Text = WNG(1)
        'Set default labels
        GroupBox3.Text = "图形尺寸 (" & Units(0) & ")"
        Label10.Text = "(" & Units(0) & "/s^2)"
        Label9.Text = " (" & Units(1) & "/" & Units(0) & "^3)"

        ' Copies A and B back into Units. They hold the units that the handlers or the fallback
        ' branches last recorded.
        Units(0) = A
        Units(1) = B
        ' An empty Units(9) means no precision has been stored, so two decimals is shown.
        If Units(9) = "" Then
            TextBox2.Text = "2"
        Else
            TextBox2.Text = Units(9)
        End If

    End Sub

    Private Sub Settingbtn0_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Settingbtn0.Click
        'Check if dimension input are numbers
        On Error GoTo ErrMsg
        ' Each of the four extents is checked separately, and the first non-numeric one stops the
        ' click with nothing committed.
        If IsNumeric(DimensionText0.Text) Then
        Else
            MsgBox("Dimension inputs must be numbers", MsgBoxStyle.Exclamation, "Data Check Warning")
            Exit Sub
        End If
        If IsNumeric(DimensionText1.Text) Then
        Else
            MsgBox("Dimension inputs must be numbers", MsgBoxStyle.Exclamation, "Data Check Warning")
            Exit Sub
        End If
        If IsNumeric(DimensionText2.Text) Then
        Else
            MsgBox("Dimension inputs must be numbers", MsgBoxStyle.Exclamation, "Data Check Warning")
            Exit Sub
        End If
        If IsNumeric(DimensionText3.Text) Then
        Else
            MsgBox("Dimension inputs must be numbers", MsgBoxStyle.Exclamation, "Data Check Warning")
            Exit Sub
        End If
        'Check if right end values is greater than left end values
        If Val(DimensionText0.Text) > Val(DimensionText1.Text) Then
            MsgBox("右端必須大於左端")
            Exit Sub
        End If
        If Val(DimensionText3.Text) < Val(DimensionText2.Text) Then
            MsgBox("上端必須鬚大於下端")
            Exit Sub
        End If
        ' Indexes 0 to 1 are m/cm and 3 to 4 are lb/kip. Metric lengths must pair with kn/kg/t (0
        ' to 2), and ft/in must pair with lb/kip. Either mismatch stops the click before anything
        ' is saved.
        If ComboBox1.SelectedIndex > 1 And ComboBox2.SelectedIndex < 3 Then
            MsgBox("Units are inconsistent")
            Exit Sub
        End If
        If ComboBox1.SelectedIndex < 2 And ComboBox2.SelectedIndex > 2 Then
            MsgBox("Units are inconsistent")
            Exit Sub
        End If
        'Scalar value and unit value transfer
        JobID(0) = settingText0.Text
        JobID(1) = SettingText1.Text
        Units(0) = ComboBox1.Text
        Units(1) = ComboBox2.Text
        ' Must follow the Units(0) and Units(1) assignments, since every derived unit is built
        ' from them.
        Units_Setting()

        X0 = Val(DimensionText0.Text)
        X1 = Val(DimensionText1.Text)
        Y0 = Val(DimensionText2.Text)
        Y1 = Val(DimensionText3.Text)

        'Modify to grid location, for our convenience
        X0 = X0 - X0 Mod 2
        Y0 = Y0 - Y0 Mod 2

        ScaleXY(0, 0) = X0
        ScaleXY(0, 1) = X1
        ScaleXY(0, 2) = Y0
        ScaleXY(0, 3) = Y1
        X00 = X0
        X11 = X1
        Y00 = Y0
        Y11 = Y1


        WNG(0) = Val(Water.Text)
        WNG(1) = Val(Gravity.Text)
        GridLength = Val(TextBox1.Text)
        ' Values below 1, including 0 or text that Val reads as 0, are clamped to 1.
        If GridLength < 1 Then
            GridLength = 1
        End If
        Units(9) = TextBox2.Text
        Dim lp As Integer
        ' Builds the format string from Units(9). "2" gives "#0.00", and "0" or non-numeric text
        ' leaves "#0." because the loop does not run.
        DecimalNumber = "#0."
        For lp = 1 To Val(Units(9))
            DecimalNumber = DecimalNumber & "0"
        Next

        ' NScale is reset before ScaleFinder. The ruler redraw and Arrange follow so they see the
        ' new extents and scale.
        NScale = 0
        Call ScaleFinder()
        VSMain.RulerDraw()
        Call Arrange()
        NeverSaved = True
        VSMain.Text = ProgramName & "-" & TempFilename
        Me.Close()
        Exit Sub
' Runtime errors anywhere after the checks, including in ScaleFinder, RulerDraw or Arrange, land
' here with a generic message. By then some shared values may already be updated, and the form
' stays open.
ErrMsg:
        MsgBox("Error is found in your input, please check", MsgBoxStyle.Exclamation, "Data Check Warning")
    End Sub

    Private Sub Settingbtn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Settingbtn1.Click
        Me.Close()
    End Sub

    Private Sub Settingbtn2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Settingbtn2.Click
        On Error GoTo line
        ' Any failure to open the manual, such as a missing file, is skipped without a message.
        System.Diagnostics.Process.Start(VSPath & "UsersManual-V7-CN.pdf")
line:
    End Sub

    ''' <summary>
    ''' Builds the compound unit strings from Units(0) and Units(1). With m and kn this gives
    ''' kn/m^2, m^2, kn/m^2/m, kn/m, kn-m, kn-m/m and kn/m^3 in slots 2 to 8.
    ''' </summary>
    Sub Units_Setting()
        Units(2) = Units(1) & "/" & Units(0) & "^2"
        Units(3) = Units(0) & "^2"
        Units(4) = Units(2) & "/" & Units(0)
        Units(5) = Units(1) & "/" & Units(0)
        Units(6) = Units(1) & "-" & Units(0)
        Units(7) = Units(6) & "/" & Units(0)
        Units(8) = Units(1) & "/" & Units(0) & "^3"
    End Sub


    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' A pair that mixes metric lengths with imperial forces, or the reverse, leaves A, B, WNG
        ' and the labels unchanged.
        If ComboBox1.SelectedIndex > 1 And ComboBox2.SelectedIndex < 3 Then Exit Sub
        If ComboBox1.SelectedIndex < 2 And ComboBox2.SelectedIndex > 2 Then Exit Sub
        A = ComboBox1.Text
        B = ComboBox2.Text
        ' Each force/length pair has its own fixed constants. For example kg with cm gives WNG(0)
        ' = 10^3 * 10^-6 = 0.001 and WNG(1) = 980. Any pair not matched here, such as one list
        ' unselected, keeps the previous WNG.
        If ComboBox2.SelectedIndex = 0 Then
            If ComboBox1.SelectedIndex = 0 Then
                WNG(0) = 10
                WNG(1) = 9.8
            End If
            If ComboBox1.SelectedIndex = 1 Then
                WNG(0) = 10 * (10 ^ -6)
                WNG(1) = 980
            End If
        End If

        If ComboBox2.SelectedIndex = 1 Then
            If ComboBox1.SelectedIndex = 0 Then
                WNG(0) = 10 ^ 3
                WNG(1) = 9.8
            End If
            If ComboBox1.SelectedIndex = 1 Then
                WNG(0) = 10 ^ 3 * (10 ^ -6)
                WNG(1) = 980
            End If
        End If

        If ComboBox2.SelectedIndex = 2 Then
            If ComboBox1.SelectedIndex = 0 Then
                WNG(0) = 1
                WNG(1) = 9.8
            End If
            If ComboBox1.SelectedIndex = 1 Then
                WNG(0) = 1 * (10 ^ -6)
                WNG(1) = 980
            End If
        End If

        If ComboBox2.SelectedIndex = 3 Then
            If ComboBox1.SelectedIndex = 2 Then
                WNG(0) = 62.4
                WNG(1) = 32.2
            End If
            If ComboBox1.SelectedIndex = 3 Then
                WNG(0) = 62.4 / (12 ^ 3)
                WNG(1) = 386.4
            End If
        End If

        If ComboBox2.SelectedIndex = 4 Then
            If ComboBox1.SelectedIndex = 2 Then
                WNG(0) = 62.4 * (10 ^ -3)
                WNG(1) = 32.2
            End If
            If ComboBox1.SelectedIndex = 3 Then
                WNG(0) = 62.4 * (10 ^ -3) / (12 ^ 3)
                WNG(1) = 386.4
            End If
        End If

        GroupBox3.Text = "图形尺寸 (" & A & ")"
        Label10.Text = "(" & A & "/s^2)"
        Label9.Text = " (" & B & "/" & A & "^3)"
        Label12.Text = "(" & A & ")"
        ' Str puts a leading space before non-negative numbers, so the field text begins with a
        ' space. Val in the OK handler reads it back unchanged.
        Water.Text = Str(WNG(0))
        Gravity.Text = Str(WNG(1))
        ' Units_Setting still reads Units(0) and Units(1), not A and B, so the derived strings
        ' change only if those were set elsewhere.
        Units_Setting()

    End Sub

    ''' <summary>
    ''' Mirrors ComboBox1_SelectedIndexChanged line for line, so either list changing re-derives the
    ''' constants from both selections. A change to one handler's table or guards has to be repeated
    ''' in the other.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        If ComboBox1.SelectedIndex > 1 And ComboBox2.SelectedIndex < 3 Then Exit Sub
        If ComboBox1.SelectedIndex < 2 And ComboBox2.SelectedIndex > 2 Then Exit Sub
        A = ComboBox1.Text
        B = ComboBox2.Text
        If ComboBox2.SelectedIndex = 0 Then
            If ComboBox1.SelectedIndex = 0 Then
                WNG(0) = 10
                WNG(1) = 9.8
            End If
            If ComboBox1.SelectedIndex = 1 Then
                WNG(0) = 10 * (10 ^ -6)
                WNG(1) = 980
            End If
        End If

        If ComboBox2.SelectedIndex = 1 Then
            If ComboBox1.SelectedIndex = 0 Then
                WNG(0) = 10 ^ 3
                WNG(1) = 9.8
            End If
            If ComboBox1.SelectedIndex = 1 Then
                WNG(0) = 10 ^ 3 * (10 ^ -6)
                WNG(1) = 980
            End If
        End If

        If ComboBox2.SelectedIndex = 2 Then
            If ComboBox1.SelectedIndex = 0 Then
                WNG(0) = 1
                WNG(1) = 9.8
            End If
            If ComboBox1.SelectedIndex = 1 Then
                WNG(0) = 1 * (10 ^ -6)
                WNG(1) = 980
            End If
        End If

        If ComboBox2.SelectedIndex = 3 Then
            If ComboBox1.SelectedIndex = 2 Then
                WNG(0) = 62.4
                WNG(1) = 32.2
            End If
            If ComboBox1.SelectedIndex = 3 Then
                WNG(0) = 62.4 / (12 ^ 3)
                WNG(1) = 386.4
            End If
        End If

        If ComboBox2.SelectedIndex = 4 Then
            If ComboBox1.SelectedIndex = 2 Then
                WNG(0) = 62.4 * (10 ^ -3)
                WNG(1) = 32.2
            End If
            If ComboBox1.SelectedIndex = 3 Then
                WNG(0) = 62.4 * (10 ^ -3) / (12 ^ 3)
                WNG(1) = 386.4
            End If
        End If

        GroupBox3.Text = "图形尺寸 (" & A & ")"
        Label10.Text = "(" & A & "/s^2)"
        Label9.Text = " (" & B & "/" & A & "^3)"
        Label12.Text = "(" & A & ")"
        Water.Text = Str(WNG(0))
        Gravity.Text = Str(WNG(1))
        Units_Setting()
    End Sub

End Class
