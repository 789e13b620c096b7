' Slope-stability analysis window: search settings, FS legend, reinforcement tables, resisting-pile results.
Imports System.Drawing.Imaging
Imports System.Drawing.Printing

Public Class frmAnalysis
    Public FSButton(5) As Button
    Public FSLabel(5) As Label
    ' AnalysisMethod spelt exactly as SlopeStability reads it, in the order of ComboBox1's items.
    Private Methods() As String = {"Bishop Method", "Janbu Method", "Spencer Method", "Morgenstern-Price Method", "FEM", "Transfer Coefficiet Method"}
    ' Control(20) of each item of ComboBox2.
    Private SurfaceTypes() As Integer = {1, 5, 2, 3, 4, 14, 15, 18}

    Public Sub New()
        InitializeComponent()
        Dim FSColor() As Color = {Color.Red, Color.DarkOrange, Color.Gold, Color.LimeGreen, Color.DodgerBlue, Color.Purple}
        For I As Integer = 0 To 5
            FSButton(I) = New Button With {.Name = "FSButton" & I, .BackColor = FSColor(I), .UseVisualStyleBackColor = False, .Location = New Point(15, 25 + 30 * I), .Size = New Size(40, 23), .TabIndex = 2 + 2 * I}
            FSLabel(I) = New Label With {.Name = "FSLabel" & I, .AutoSize = True, .Location = New Point(65, 30 + 30 * I), .TabIndex = 3 + 2 * I}
            Result1.Controls.Add(FSButton(I))
            Result1.Controls.Add(FSLabel(I))
            AddHandler FSButton(I).Click, AddressOf FSButton_Click
        Next
    End Sub

    ''' <summary>
    ''' Shows the settings the model holds; CheckBox3, 4 and 5 are left as the opener set them.
    ''' </summary>
    Private Sub frmAnalysis_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Dim I As Integer
        ComboBox1.SelectedIndex = Math.Max(Array.IndexOf(Methods, AnalysisMethod), 0)
        ComboBox2.SelectedIndex = Math.Max(Array.IndexOf(SurfaceTypes, Control(20)), 0)
        Xcoord_0.Text = Circular(0)
        Xcoord_1.Text = Circular(1)
        Xcoord_2.Text = Circular(2)
        Xcoord_3.Text = Circular(3)
        TextBox1.Text = Circular(4)
        CheckBox1.Checked = FixYesNo
        TextBox12.Text = FixedXY(0)
        TextBox5.Text = FixedXY(1)
        CheckBox7.Checked = RightYesNo
        CheckBox2.Checked = (Control(15) = 1)
        TextBox2.Text = SeismicInfo(1)
        TextBox3.Text = SeismicInfo(0)
        TextBox4.Text = SeismicInfo(2)
        CheckBox8.Checked = (Control2(1) = -1)
        TextBox8.Text = Control(16)
        For I = 0 To Control(13) - 1
            DataGridView1.Rows.Add(BlockInfo(I, 0), BlockInfo(I, 1), BlockInfo(I, 2), BlockInfo(I, 3), BlockInfo(I, 4))
        Next
        If Control(20) = 3 Then
            For I = 0 To Control2(5) - 1
                DataGridView2.Rows.Add(I + 1, Fsurface1(I, 0), Fsurface1(I, 1))
            Next
        End If
    End Sub

    Private Sub frmAnalysis_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Clear()
        ReLabel()
        LineType = 0
    End Sub

    ''' <summary>
    ''' Run: writes the window's settings into the module state, runs the seepage solve first for a
    ''' slope under seepage, then Calculation and PostProcess1.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        Dim I, J, N As Integer
        AnalysisMethod = Methods(ComboBox1.SelectedIndex)
        Control(20) = SurfaceTypes(ComboBox2.SelectedIndex)
        Circular(0) = Val(Xcoord_0.Text)
        Circular(1) = Val(Xcoord_1.Text)
        Circular(2) = Val(Xcoord_2.Text)
        Circular(3) = Val(Xcoord_3.Text)
        Circular(4) = Val(TextBox1.Text)
        FixYesNo = CheckBox1.Checked
        FixedXY(0) = Val(TextBox12.Text)
        FixedXY(1) = Val(TextBox5.Text)
        RightYesNo = CheckBox7.Checked
        If Control(20) = 2 Then
            Control(16) = Val(TextBox8.Text)
            N = 0
            For I = 0 To DataGridView1.Rows.Count - 1
                If Not DataGridView1.Rows(I).IsNewRow Then
                    For J = 0 To 4
                        BlockInfo(N, J) = Val(DataGridView1.Rows(I).Cells(J).Value & "")
                    Next
                    N = N + 1
                End If
            Next
            Control(13) = N
        End If
        If Control(20) = 3 Then
            N = 0
            For I = 0 To DataGridView2.Rows.Count - 1
                If Not DataGridView2.Rows(I).IsNewRow Then
                    Fsurface1(N, 0) = Val(DataGridView2.Rows(I).Cells(1).Value & "")
                    Fsurface1(N, 1) = Val(DataGridView2.Rows(I).Cells(2).Value & "")
                    N = N + 1
                End If
            Next
            Control2(5) = N
        End If
        ' Resisting pile: 1 with downslope support, 2 without.
        If CheckBox3.Checked Then
            ICase = IIf(CheckBox4.Checked, 1, 2)
        Else
            ICase = 0
        End If
        UpslopeFS = Val(TextBox6.Text)
        DownslopeFS = Val(TextBox7.Text)
        Control(15) = IIf(CheckBox2.Checked, 1, 0)
        SeismicInfo(1) = Val(TextBox2.Text)
        SeismicInfo(0) = Val(TextBox3.Text)
        SeismicInfo(2) = Val(TextBox4.Text)
        Control2(1) = IIf(CheckBox8.Checked, -1, 0)
        ' Strength factors on c and phi; the window offers no reduction, so both stay 1.
        PartialF(24) = 1
        PartialF(25) = 1
        Saved = False

        If CheckBox5.Checked Then
            ' Pressure heads from the seepage solve; with CheckBox5 checked it returns without
            ' showing frmFlow.
            ReDim FlowCell(203, 203, 6), FlowCell2(53, 53), Flowcell4(1616, 1616, 1), ContourLine(10000, 1)
            IFlow = 1
            NET = 6000
            Flow_Main(2)
            If Flag2 Then Exit Sub
            ISeep = 2
        Else
            If ISeep = 2 Then ISeep = 0
            Arrange()
        End If
        Calculation()
        PostProcess1()
        Button16.Enabled = Control(3) > 0 Or Control(9) > 0
        Button17.Enabled = Control(9) > 0
        If CheckBox3.Checked Then PileDesign()
    End Sub

    ''' <summary>
    ''' Resisting pile: the force the pile must take for the expected upslope FS (less the downslope
    ''' support when CheckBox4 is checked) into Label20-27, and the pile's load, shear, moment and
    ''' deflection down its length in Shoring_Results.
    ''' </summary>
    Private Sub PileDesign()
        Dim L As Label
        For Each L In New Label() {Label20, Label21, Label22, Label23, Label24, Label25, Label26, Label27}
            L.Text = ""
        Next
        OptimizeYesNo = CheckBox9.Checked
        TriangleYesNo = CheckBox10.Checked
        Minemb = 999999
        MinimumEmd()
        Shoring_Results.DataGridView1.Rows.Clear()
        FindPress(ICase, 1)
        If Label27.Text <> "" Then Shoring_Results.Show()
    End Sub

    ' Reinforcement forces in colour over the drawing; the legend title opens Min_Max_Force.
    Private Sub Button16_Click(sender As System.Object, e As System.EventArgs) Handles Button16.Click
        VSMain.PanelP.Refresh()
        ReinforceDraw()
    End Sub

    ' Facing design of the nails in DataGridView4.
    Private Sub Button17_Click(sender As System.Object, e As System.EventArgs) Handles Button17.Click
        frmNailFacing.Show()
    End Sub

    ''' <summary>
    ''' Draws critical surface I in its button's colour; once FS_Adjustor has shaded the surfaces by
    ''' FS band, draws the surfaces of band I instead.
    ''' </summary>
    Private Sub FSButton_Click(sender As System.Object, e As System.EventArgs)
        Dim I As Integer
        I = Array.IndexOf(FSButton, sender)
        If PDFStatus1 = 2 Then
            Shading(I + 1, MinFS1, MaxFS1)
            Exit Sub
        End If
        VSMain.PanelP.Refresh()
        SFOne(I)
        If Control(3) > 0 Or Control(9) > 0 Then GetReinf_Data(I)
    End Sub

    Private Sub SFOne(ByVal I As Integer)
        Dim J As Integer
        NFailedPoint = NTenPoint(I)
        For J = 0 To NTenPoint(I) - 1
            Fsurface(J, 0) = SURFC(J, 0, I)
            Fsurface(J, 1) = SURFC(J, 1, I)
        Next J
        Npoint = NTenPoint(I)
        Pen_One = New Pen(FSButton(I).BackColor, 2)
        VSMain.SFDraw2()
    End Sub

    ' All critical surfaces together.
    Private Sub Button7_Click(sender As System.Object, e As System.EventArgs) Handles Button7.Click
        Dim I As Integer
        VSMain.PanelP.Refresh()
        For I = 0 To 5
            If FSButton(I).Enabled And FSButton(I).Visible Then SFOne(I)
        Next
    End Sub

    Private Sub Button8_Click(sender As System.Object, e As System.EventArgs) Handles Button8.Click
        FS_Adjustor.ShowDialog()
        ' The panel repaints where the dialog stood once it closes, so the shaded bands are drawn
        ' again after that.
        If PDFStatus1 = 2 Then
            Application.DoEvents()
            Shading(8, MinFS1, MaxFS1)
        End If
    End Sub

    ' Pick a search limit (Xn = 0..3) or the fixed point (Xn = 4) on the drawing.
    Private Sub Button9_Click(sender As System.Object, e As System.EventArgs) Handles Button9.Click, Button10.Click, Button11.Click, Button12.Click, Button14.Click
        Xn = Array.IndexOf(New Button() {Button9, Button10, Button11, Button12, Button14}, sender)
        LineType = 14
        VSMain.PanelP.Cursor = Cursors.Cross
    End Sub

    ' Pick the point of the selected row of the specified surface.
    Private Sub Button15_Click(sender As System.Object, e As System.EventArgs) Handles Button15.Click
        If DataGridView2.CurrentRow Is Nothing OrElse DataGridView2.CurrentRow.IsNewRow Then
            DataGridView2.Rows.Add()
            DataGridView2.CurrentCell = DataGridView2.Rows(DataGridView2.NewRowIndex - 1).Cells(0)
        End If
        Yn = DataGridView2.CurrentRow.Index
        DataGridView2.CurrentRow.Cells(0).Value = Yn + 1
        LineType = 17
        Button13.Visible = True
        VSMain.PanelP.Cursor = Cursors.Cross
    End Sub

    ' Cancel the point pick.
    Private Sub Button13_Click(sender As System.Object, e As System.EventArgs) Handles Button13.Click
        LineType = 0
        Button13.Visible = False
        VSMain.PanelP.Cursor = Cursors.Arrow
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        BW_Color = 1
        CurveMode = 2
        PrintIndex = 6
        NCurve = 0
        PrintingPro()
        If Flag2 Then
            Flag2 = False
            Exit Sub
        End If
        strReport = "GraphReport"
        frmReport.ShowDialog()
    End Sub

    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        ReportGenerator1()
        If CheckBox3.Checked Then
            SlopeReportDataBaseFill1()
        Else
            SlopeReportDataBaseFill()
        End If
        strReport = "SlopeReport"
        frmReport.ShowDialog()
    End Sub

    ''' <summary>
    ''' Draws the picture NCurve names over the main panel's own image (soils, colour maps) with
    ''' the title and the material table FrmMaterialTable chose, and saves it as Test1.bmp in the
    ''' program folder. Sets the print coordinates PrX and PrY use. Flag2 = True when no picture was
    ''' made.
    ''' </summary>
    Public Sub PrintingPro()
        Dim I, J, K, M As Integer
        Dim R, TableHeight As Single
        Dim bmp, Img As Bitmap
        Dim G As Graphics
        Dim e As PrintPageEventArgs
        On Error GoTo L0
        Flag2 = False
        bmp = New Bitmap(1400, 1000)
        G = Graphics.FromImage(bmp)
        G.Clear(Color.White)
        e = New PrintPageEventArgs(G, New Rectangle(0, 0, bmp.Width, bmp.Height), New Rectangle(0, 0, bmp.Width, bmp.Height), Nothing)
        G.DrawString(JobID(0), New Font("Arial", 14, FontStyle.Bold), Brushes.Black, 40, 10)
        G.DrawString(JobID(1), New Font("Arial", 10), Brushes.Black, 40, 38)

        ' The panel's view scaled to the plot area; the material table takes a row per soil below it.
        TableHeight = 0
        If NumberofMaterial > 0 Then TableHeight = 70 + 18 * NumberofMaterial
        R = Math.Min((bmp.Width - 80) / VSMain.PanelP.Width, (bmp.Height - 90 - TableHeight) / VSMain.PanelP.Height)
        PrWT = VSMain.PanelP.Width * R
        PrHT = VSMain.PanelP.Height * R
        PrX0 = 40
        PrY0 = 70 + PrHT
        PX0 = X0
        PY0 = Y0
        PratioX = R * DivisionTwip / Division
        PratioY = PratioX
        Img = New Bitmap(CType(thmb, Image))
        Img.MakeTransparent(VSMain.PanelP.BackColor)
        G.DrawImage(Img, PrX0, PrY0 - PrHT, PrWT, PrHT)
        G.DrawRectangle(Pens.Black, PrX0, PrY0 - PrHT, PrWT, PrHT)
        G.SetClip(New RectangleF(PrX0, PrY0 - PrHT, PrWT, PrHT))

        ' Lines as the screen shows them; white ones black on paper.
        For I = 0 To Control(11) - 1
            PenColor = GeoLine(I).BorderColor
            If PenColor.ToArgb = Color.White.ToArgb Then PenColor = Color.Black
            Pen_One = New Pen(PenColor, Math.Max(GeoLine(I).BorderWidth, 1))
            Pen_One.DashStyle = GeoLine(I).BorderStyle
            X_1 = PrX(LineInfo(I, 1))
            Y_1 = PrY(LineInfo(I, 2))
            X_2 = PrX(LineInfo(I, 3))
            Y_2 = PrY(LineInfo(I, 4))
            G.DrawLine(Pen_One, X_1, Y_1, X_2, Y_2)
        Next
        If PrintSoilLabel Then
            For I = 0 To Control2(0) - 1
                If LabelInfo(I, 0) = 1 Then
                    X_1 = PrX(LabelInfo(I, 1))
                    Y_1 = PrY(LabelInfo(I, 2))
                    G.DrawString(SoilName(LabelInfo(I, 3) - 1), New Font("Arial", 9), Brushes.Black, X_1, Y_1)
                End If
            Next
        End If

        ' Slope results on display: the critical surfaces in their legend colours.
        If NCurve <= 1 And Result1.Visible Then
            For I = 0 To 5
                If FSButton(I).Enabled And FSButton(I).Visible Then
                    Pen_One = New Pen(FSButton(I).BackColor, 2)
                    For J = 0 To NTenPoint(I) - 2
                        X_1 = PrX(SURFC(J, 0, I))
                        Y_1 = PrY(SURFC(J, 1, I))
                        X_2 = PrX(SURFC(J + 1, 0, I))
                        Y_2 = PrY(SURFC(J + 1, 1, I))
                        G.DrawLine(Pen_One, X_1, Y_1, X_2, Y_2)
                    Next
                End If
            Next
        End If
        ' Tunnel lining: the closed-form methods (2 to 5) draw on 48 points; IForce 0 is the
        ' displacement view, 1 to 3 the forces N, Q, M.
        If NCurve = 15 Then
            If TunnelCalMethod >= 2 And TunnelCalMethod <= 5 Then
                If IForce = 0 Then TunnelDisplacementPrint1(e) Else TunnelForcePrint1(e)
            Else
                If IForce = 0 Then TunnelDisplacementPrint(e) Else TunnelForcePrint(e)
            End If
        End If
        If NCurve >= 19 And NCurve <= 23 Then Emb_ReinforcePrint(NCurve - 19, e, PrWT, PrHT)
        If Control2(15) > 0 Then FreezePrint(e)
        G.ResetClip()

        ' FS legend to the right of the title.
        If NCurve <= 1 And Result1.Visible Then
            G.DrawString(Result1.Text, New Font("Arial", 10, FontStyle.Bold), Brushes.Black, PrX0 + PrWT - 560, 10)
            For I = 0 To 5
                If FSLabel(I).Text <> "" Then
                    If FSButton(I).Visible Then G.FillRectangle(New SolidBrush(FSButton(I).BackColor), PrX0 + PrWT - 440 + 75 * I, 12, 14, 14)
                    G.DrawString(FSLabel(I).Text, New Font("Arial", 9), Brushes.Black, PrX0 + PrWT - 424 + 75 * I, 12)
                End If
            Next
        End If

        ' Material table: colour, soil name and the five parameters chosen in FrmMaterialTable
        ' (SoilUnitTable rows 2 to 6: two header lines, unit, SoilProp column, number format).
        If NumberofMaterial > 0 Then
            For J = 0 To 6
                G.DrawString(SoilUnitTable(J, 0) & vbCrLf & SoilUnitTable(J, 1) & vbCrLf & SoilUnitTable(J, 2), New Font("Arial", 9, FontStyle.Bold), Brushes.Black, PrX0 + 150 * J, PrY0 + 15)
            Next
            For K = 0 To NumberofMaterial - 1
                M = MaterialinUse(K) - 1
                Y_1 = PrY0 + 70 + 18 * K
                G.FillRectangle(New SolidBrush(SoilColor(M)), PrX0, Y_1, 40, 14)
                G.DrawString(SoilName(M), New Font("Arial", 9), Brushes.Black, PrX0 + 150, Y_1)
                For J = 2 To 6
                    G.DrawString(Format(SoilProp(M, Val(SoilUnitTable(J, 3))), SoilUnitTable(J, 4)), New Font("Arial", 9), Brushes.Black, PrX0 + 150 * J, Y_1)
                Next
            Next
        End If

        ' Saved through a stream: the file name is handed to the runtime's own file access.
        Dim Output As New IO.FileStream(VSPath & "Test1.bmp", IO.FileMode.Create)
        bmp.Save(Output, ImageFormat.Bmp)
        Output.Close()
        G.Dispose()
        Exit Sub
L0:     Flag2 = True
    End Sub
End Class
