''' <summary>
''' Lets the user choose which five soil parameters appear as columns of a material table, and
''' prepares shared state when the form closes. On load, the five tool-strip combo boxes get default
''' selections. On closing, each selected index is saved into MaterialTable and used as a row number
''' into a local catalogue of parameter headings, unit text, a numeric code and a display format.
''' The chosen rows fill SoilUnitTable after two fixed Color and Soil Type rows. The handler also
''' collects the material numbers referenced by LineInfo and saves the label-printing checkbox
''' state.
''' </summary>
Public Class FrmMaterialTable

    Private Sub FrmMaterialTable_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Catalogue of selectable parameters: column 0 and 1 are two heading lines, 2 is unit
        ' text, 3 is a numeric code and 4 is a format string. Rows 0 to 16 are filled, and rows 17
        ' to 19 stay Nothing.
        Dim TempTable(19, 4) As String
        Dim i, j, q As Integer

        MaterialTable(0) = ToolStripComboBox1.SelectedIndex
        MaterialTable(1) = ToolStripComboBox2.SelectedIndex
        MaterialTable(2) = ToolStripComboBox3.SelectedIndex
        MaterialTable(3) = ToolStripComboBox4.SelectedIndex
        MaterialTable(4) = ToolStripComboBox5.SelectedIndex

        TempTable(0, 0) = "Unit"
        TempTable(0, 1) = "Weight"
        ' Unit strings are built from the current Units entries, so they match whatever units are
        ' active when the form closes.
        TempTable(0, 2) = Units(1) & "/" & Units(0) & "^3"
        TempTable(0, 3) = 0
        TempTable(0, 4) = "###0.0"
        
        TempTable(1, 0) = "Sat. Unit"
        TempTable(1, 1) = "Weight"
        TempTable(1, 2) = Units(1) & "/" & Units(0) & "^3"
        TempTable(1, 3) = 1
        TempTable(1, 4) = "###0.0"

        TempTable(2, 0) = "Cohesion"
        TempTable(2, 2) = Units(1) & "/" & Units(0) & "^2"
        TempTable(2, 3) = 2
        TempTable(2, 4) = "###0.0"

        TempTable(3, 0) = "Friction"
        TempTable(3, 1) = "Angle"
        TempTable(3, 2) = "deg"
        TempTable(3, 3) = 3
        TempTable(3, 4) = "###0.0"

        TempTable(4, 0) = "Cv"
        TempTable(4, 1) = "Cohesion"
        TempTable(4, 2) = "0~1"
        TempTable(4, 3) = 6
        TempTable(4, 4) = "###0.00"

        TempTable(5, 0) = "Cv"
        TempTable(5, 1) = "Friction"
        TempTable(5, 2) = "0~1"
        TempTable(5, 3) = 15
        TempTable(5, 4) = "###0.00"

        TempTable(6, 0) = "Pore-Pres"
        TempTable(6, 1) = "Constant"
        TempTable(6, 3) = 4
        TempTable(6, 4) = "###0.0"

        TempTable(7, 0) = "Pore"
        TempTable(7, 1) = "Pressure"
        TempTable(7, 2) = Units(1) & "/" & Units(0) & "^2"
        TempTable(7, 3) = 5
        TempTable(7, 4) = "###0.0"

        TempTable(8, 0) = "OCR"
        TempTable(8, 3) = 7
        TempTable(8, 4) = "###0.0"

        TempTable(9, 0) = "Cc/(1+e)"
        TempTable(9, 3) = 8
        TempTable(9, 4) = "###0.000"

        TempTable(10, 0) = "Cr/(1+e)"
        TempTable(10, 3) = 9
        TempTable(10, 4) = "###0.000"

        TempTable(11, 0) = "Kx"
        TempTable(11, 2) = Units(0) & "/s"
        TempTable(11, 3) = 10
        TempTable(11, 4) = "Scientific"

        TempTable(12, 0) = "Ky"
        TempTable(12, 2) = Units(0) & "/s"
        TempTable(12, 3) = 11
        TempTable(12, 4) = "Scientific"

        TempTable(13, 0) = "Subgrade"
        TempTable(13, 1) = "Modulus"
        TempTable(13, 2) = Units(1) & "/" & Units(0) & "^3"
        TempTable(13, 3) = 12
        TempTable(13, 4) = "Scientific"

        TempTable(14, 0) = "Elastic"
        TempTable(14, 1) = "Modulus"
        TempTable(14, 2) = Units(1) & "/" & Units(0) & "^2"
        TempTable(14, 3) = 13
        TempTable(14, 4) = "Scientific"

        TempTable(15, 0) = "Poisson's"
        TempTable(15, 1) = "Ratio"
        TempTable(15, 3) = 14
        TempTable(15, 4) = "###0.00"

        TempTable(16, 0) = "Hardening"
        TempTable(16, 3) = 16
        TempTable(16, 4) = "###0.00"


        SoilUnitTable(0, 0) = "Color"
        SoilUnitTable(1, 0) = "Soil"
        SoilUnitTable(1, 1) = "Type"

        ' Combo box i fills SoilUnitTable row i + 2. For example, a selected index of 3 copies the
        ' Friction Angle row into row 5 for the fourth combo box.
        For i = 0 To 4 'read parameters

            q = MaterialTable(i)
            SoilUnitTable(i + 2, 0) = TempTable(q, 0)
            SoilUnitTable(i + 2, 1) = TempTable(q, 1)
            SoilUnitTable(i + 2, 2) = TempTable(q, 2)
            SoilUnitTable(i + 2, 3) = TempTable(q, 3)
            SoilUnitTable(i + 2, 4) = TempTable(q, 4)
        Next

        ' Lists each material number from 1 to Control(18) + 1 that at least one of the Control(1)
        ' + 1 LineInfo rows uses in column 5. Exit For stops the inner scan at the first match, so
        ' each material is recorded once. If only materials 1 and 3 appear, MaterialinUse starts
        ' with 1, 3 and NumberofMaterial is 2.
        NumberofMaterial = 0
        For i = 1 To Control(18) + 1
            For j = 1 To Control(1) + 1
                If i = LineInfo(j, 5) Then
                    MaterialinUse(NumberofMaterial) = i
                    NumberofMaterial += 1
                    Exit For

                End If
            Next
        Next

        If CheckBox1.Checked = True Then
            PrintSoilLabel = True
        Else
            PrintSoilLabel = False

        End If
    End Sub

    Private Sub FrmMaterialTable_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Each index picks the TempTable row of the same number on closing. These defaults
        ' therefore select Unit Weight, Cohesion, Friction Angle, Poisson's Ratio and Hardening.
        ToolStripComboBox1.SelectedIndex = 0
        ToolStripComboBox2.SelectedIndex = 2
        ToolStripComboBox3.SelectedIndex = 3

        ToolStripComboBox4.SelectedIndex = 14
        ToolStripComboBox5.SelectedIndex = 15
    End Sub
End Class
