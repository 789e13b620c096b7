' Tunnel cross-section (lining) generator.
Public Class frmTunnel

    ''' <summary>
    ''' Load reads back the same Addition slots that Button1_Click writes, so any slot moved in one
    ''' handler must be moved in the other as well.
    ''' </summary>
    Private Sub frmTunnel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim I As Integer
        Me.Top = 0
        ' Puts the window at the top right corner of the primary screen.
        Me.Left = Screen.PrimaryScreen.Bounds.Width - Me.Width

        ' Shapes 7 to 9 are the segment shape after Lining_Generator has recorded its closure.
        If Addition(33) > 5 Then
            ' Any stored shape above 5 opens as shape 6, the segment shape.
            ComboBox1.SelectedIndex = 5
        ElseIf Addition(33) < 1 Then
            ComboBox1.SelectedIndex = 0
        Else
            ' A stored shape number maps to the list index one below it; for example, Addition(33)
            ' = 3 selects index 2.
            ComboBox1.SelectedIndex = Addition(33) - 1
        End If
        TextBox1.Text = Addition(35)
        TextBox2.Text = Addition(36)
        TextBox3.Text = Addition(38)
        TextBox4.Text = Addition(39)
        TextBox5.Text = Addition(40)
        TextBox6.Text = Addition(41)
        TextBox7.Text = Addition(42)
        TextBox8.Text = Addition(43)
        TextBox9.Text = Addition(30)

        ComboBox2.Items.Clear()
        For I = 0 To Control2(12) - 1
            ComboBox2.Items.Add(ShoringName(I))
        Next I
        ' A stored shoring index beyond the current shoring list falls back to the first entry.
        If Addition(44) < Control2(12) Then ComboBox2.SelectedIndex = Addition(44) Else ComboBox2.SelectedIndex = 0
        CheckBox1.Checked = (Addition(45) = 1)

        ' Joint angles are listed only for a circular lining whose joints are flagged in
        ' Addition(11).
        CheckBox2.Checked = (Addition(33) = 1 And Addition(11) = 1)
        TextBox10.Text = ""
        If CheckBox2.Checked Then
            For I = 0 To Addition(146) - 1
                If I > 0 Then TextBox10.Text = TextBox10.Text & ","
                ' For example, Addition(146) = 3 shows the angles from slots 151, 156 and 161,
                ' separated by commas.
                TextBox10.Text = TextBox10.Text & Addition(I * 5 + 150 + 1)
            Next I
        End If

        TextBox11.Text = Addition(148)
        TextBox12.Text = Addition(149)
        ' A stored closure option outside 0 to 2 falls back to option 0.
        ComboBox3.SelectedIndex = IIf(Addition(147) >= 0 And Addition(147) <= 2, Addition(147), 0)
        DataGridView1.Rows.Clear()
        ' Each segment takes five slots starting at 150 + 5i; for example, segment 1 fills slots
        ' 155 to 159.
        If Addition(33) > 5 Then
            For I = 0 To Addition(146) - 1
                DataGridView1.Rows.Add(Addition(I * 5 + 150), Addition(I * 5 + 151), Addition(I * 5 + 152), Addition(I * 5 + 153), Addition(I * 5 + 154))
            Next I
        End If
    End Sub

    ''' <summary>
    ''' Load raises this handler when it sets the shape, so the enabled inputs match the stored
    ''' shape when the window opens.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        ' Only the inputs that Lining_Generator reads for the chosen shape are open.
        Dim ITunnel As Integer = ComboBox1.SelectedIndex + 1
        ' The shape number is the list index plus one; for example, index 4 is shape 5, which
        ' enables TextBox1 to TextBox8.
        TextBox1.Enabled = (ITunnel < 6)
        TextBox2.Enabled = (ITunnel < 6)
        TextBox3.Enabled = (ITunnel < 6)
        TextBox4.Enabled = (ITunnel = 5)
        TextBox5.Enabled = (ITunnel = 5)
        TextBox6.Enabled = (ITunnel > 1 And ITunnel < 6)
        TextBox7.Enabled = (ITunnel > 2 And ITunnel < 6)
        TextBox8.Enabled = (ITunnel > 2 And ITunnel < 6)
        CheckBox2.Enabled = (ITunnel = 1)
        TextBox10.Enabled = (ITunnel = 1)
        GroupBox2.Enabled = (ITunnel = 6)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim I, J As Integer
        Dim Angles() As String
        ' Stores the shape number as the list index plus one, the inverse of the mapping in Load.
        Addition(33) = ComboBox1.SelectedIndex + 1
        Addition(35) = Val(TextBox1.Text)
        Addition(36) = Val(TextBox2.Text)
        Addition(38) = Val(TextBox3.Text)
        Addition(39) = Val(TextBox4.Text)
        Addition(40) = Val(TextBox5.Text)
        Addition(41) = Val(TextBox6.Text)
        Addition(42) = Val(TextBox7.Text)
        Addition(43) = Val(TextBox8.Text)
        Addition(30) = Val(TextBox9.Text)
        Addition(44) = ComboBox2.SelectedIndex
        Addition(45) = IIf(CheckBox1.Checked, 1, 0)

        ' Circular lining: the segment joints go to the start angles at 151 + 5i.
        If Addition(33) = 1 Then
            Addition(11) = IIf(CheckBox2.Checked, 1, 0)
            If CheckBox2.Checked Then
                ' Each comma-separated angle goes to its own slot, five apart, and Addition(146)
                ' records how many there are.
                Angles = Split(TextBox10.Text, ",")
                Addition(146) = Angles.Length
                For I = 0 To Angles.Length - 1
                    Addition(I * 5 + 150 + 1) = Val(Angles(I))
                Next I
            End If
        End If

        ' Segment shape: type, end X, end Y, arc centre X, Y of each segment at 150 + 5i.
        If Addition(33) = 6 Then
            Addition(147) = ComboBox3.SelectedIndex
            Addition(148) = Val(TextBox11.Text)
            Addition(149) = Val(TextBox12.Text)
            I = 0
            For Each Row As DataGridViewRow In DataGridView1.Rows
                If Not Row.IsNewRow Then
                    For J = 0 To 4
                        Addition(I * 5 + 150 + J) = Val(Row.Cells(J).Value)
                    Next J
                    I = I + 1
                End If
            Next Row
            Addition(146) = I
        End If

        ' Lining_Generator reads the slots written above, so it must be called after all of them
        ' are set.
        Call Lining_Generator(1)
        Saved = False
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()
    End Sub
End Class
