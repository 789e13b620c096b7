' Curve generator: adds an arc/curve as a chain of straight model lines.
Public Class frmLineGenerator

    ' The line types of the drawing tools, in the order of ComboBox1.
    Private ReadOnly LineTypes() As Integer = {1, 2, 3, 8, 9, 6, 10, 5, 27}

    Private Sub frmLineGenerator_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ComboBox1.Items.Clear()
        ComboBox1.Items.AddRange(New String() {"线条", "水位", "土工织物", "土钉自由段", "土钉灌浆段", "块体挡墙", "挡墙/梁", "限制线", "边界线"})
        ComboBox1.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' The materials a line of the chosen type takes: geogrids, nails, walls or shoring. A soil
    ''' boundary's soil comes from the labels, as for a drawn one.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Dim i As Integer
        ComboBox2.Items.Clear()
        Select Case LineTypes(ComboBox1.SelectedIndex)
            Case 3
                For i = 0 To Control(17) - 1 : ComboBox2.Items.Add(GridName(i)) : Next
            Case 8, 9
                For i = 0 To Control(14) - 1 : ComboBox2.Items.Add(NailName(i)) : Next
            Case 6
                For i = 0 To Control2(2) - 1 : ComboBox2.Items.Add(WallName(i)) : Next
            Case 10
                For i = 0 To Control2(12) - 1 : ComboBox2.Items.Add(ShoringName(i)) : Next
        End Select
        If ComboBox2.Items.Count > 0 Then ComboBox2.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' The arc from the start angle to the end angle (degrees, anticlockwise from the X axis) as
    ''' equal straight segments, each stored left end first as the drawing tools store a line. A
    ''' limit line takes material 1, as drawn ones do.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim XC, YC, R, A1, A2, XA, YA, XB, YB As Single
        Dim i, N, LType, Mat As Integer
        XC = Val(TextBox1.Text)
        YC = Val(TextBox2.Text)
        R = Val(TextBox3.Text)
        A1 = Val(TextBox4.Text) * Rd
        A2 = Val(TextBox5.Text) * Rd
        N = Val(TextBox6.Text)
        If R <= 0 Or N < 1 Or A1 = A2 Then
            MsgBox("Error is found in your input, please check", MsgBoxStyle.Exclamation, "Data Check Warning")
            Exit Sub
        End If
        If LineNumber + N > 300 Then
            MsgBox("Too many lines, please delete some.", , "Warning !")
            Exit Sub
        End If
        LType = LineTypes(ComboBox1.SelectedIndex)
        Mat = ComboBox2.SelectedIndex + 1
        If LType = 5 Then Mat = 1
        Call UndoRec()
        XB = XC + R * Cos(A1)
        YB = YC + R * Sin(A1)
        For i = 1 To N
            XA = XB
            YA = YB
            XB = XC + R * Cos(A1 + (A2 - A1) * i / N)
            YB = YC + R * Sin(A1 + (A2 - A1) * i / N)
            LineInfo(LineNumber, 0) = LType
            If XA <= XB Then
                LineInfo(LineNumber, 1) = XA : LineInfo(LineNumber, 2) = YA
                LineInfo(LineNumber, 3) = XB : LineInfo(LineNumber, 4) = YB
            Else
                LineInfo(LineNumber, 1) = XB : LineInfo(LineNumber, 2) = YB
                LineInfo(LineNumber, 3) = XA : LineInfo(LineNumber, 4) = YA
            End If
            LineInfo(LineNumber, 5) = Mat
            LineNumber = LineNumber + 1
            Control(11) = LineNumber
        Next
        Arrange()
        Saved = False
        Me.Close()
    End Sub
End Class
