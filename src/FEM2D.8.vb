' Turns the solved finite element model held in this module's shared arrays into three kinds of
' output: a text report written to a database table, a drawing of the deformed mesh, and a grid of
' flow cells holding pore pressures and smoothed element values. FEM2DReport and DEFORMDRAW both
' read the solution arrays COORD, TDISP, REACT, LNODS and ASTRE, where, with two freedoms per
' node, equation 2n-1 is the X direction of node n and 2n its Y direction. POREP zeroes and
' rebuilds the FlowCell grid, then fills layer 2 with initial pore pressures. FillCell0 marks each
' cell holding an element sample point as type 2 and loads a value into layer 3. FillCell2 then
' repeatedly replaces every type 1 cell with the mean of its qualifying neighbours, computed by
' F2.
Imports System
Imports System.Math
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO
Imports Microsoft.Win32
Imports System.Data.OleDb
Imports System.Drawing
Imports System.Drawing.Graphics
Imports Microsoft

Partial Module FEM2D



    '--------------------------------------------------------------------------------------------------------------------------------
    'Variables used for the  drawing of Deformed shape
    'Variables used for creating the overlay mesh

    '--------------------------------------------------------------------------------------------------------------------------------

    'Variables used in Load_Dynamic_Data_Set Broken Do to backward recompatibility

    '---------------------------------------------------------------------------------------------------------------------------------

    'Variables used for the  drawing of the Analysisdomain and additional points
    'Variables used in PostProcessing


    '------------------------------------------------------------------------------------------------------------------------------------------------
    '-  This subroutine writes the report of the finite element             -
    '- program to the report table                                          -
    '------------------------------------------------------------------------------------------------------------------------------------------------
    Public Sub FEM2DReport()
        ' Rebuilds the report table from scratch: existing rows are deleted, then one DataRow is
        ' added per report line, each keyed in column 0 by a running INDEX. At the end
        ' daTemp.Update sends the deletions and additions to the database through the insert and
        ' delete commands that the OleDbCommandBuilder on daTemp supplies. Under On Error Resume
        ' Next a failing statement is skipped and execution continues with the next one, so an
        ' error leaves a cell or a row missing rather than stopping the report.
        On Error Resume Next

        'Declarations


        'Variables for exporting to the report datatset
        Dim cb As New OleDb.OleDbCommandBuilder(daTemp)
        Dim dtnew As DataRow

        Dim ROW As Integer
        Dim INDEX As Integer
        Dim I As Integer
        Dim J As Integer
        Dim K As Integer

        Dim IVARI As Integer
        Dim P1 As Integer
        Dim P2 As Integer
        Dim L1 As Integer
        Dim L2 As Integer
        Dim ILINE As Integer
        Dim III As Integer
        Dim L3 As Integer
        Dim FIN As Integer
        Dim Prep As String
        Dim Qix As Double
        Dim K1 As Integer
        Dim I_temp As Double
        Dim J_temp As Double
        Dim K_temp As Double
        Dim iRow As Integer
        Dim Flow1 As Double
        Dim MaxPwp As Double
        Dim IX As Integer
        Dim RowCount As Integer
        Dim ICount As Integer


        '/*-----------------------------------------------------------------------/
        '/-------------------Define input data needed by the FEM-program---------/
        '/-----------------------------------------------------------------------/
        RowCount = dsTemp.Tables(dbName2).Rows.Count
        ' For rows loaded from the database, Delete only marks them as deleted, so the indices
        ' stay valid through the loop and the database rows are removed when daTemp.Update runs.
        For L1 = 0 To RowCount - 1
            dsTemp.Tables(dbName2).Rows(L1).Delete()
        Next

        INDEX = 0

        ' --------------------------write to databae------------------------------

        dtnew = dsTemp.Tables(dbName2).NewRow
        ' Column 0 holds the running line number padded to four digits, so INDEX 7 is written as
        ' 0007 and 123 as 0123.
        dtnew.Item(0) = Format(INDEX, "0000")

        dtnew.Item(2) = "User Name：" ''Name of the User
        dtnew.Item(3) = GetUserName() ''Name of the User
        ' FEMTYPE values 1, 2 and 3 select the analysis label; any other value leaves column 5 of
        ' the header row empty.
        Select Case FEM2D.FEMTYPE
            Case Is = 2
                dtnew.Item(5) = "Plane Stress"
            Case Is = 1
                dtnew.Item(5) = "Plane Strain"
            Case Is = 3
                dtnew.Item(5) = "Axial Symmetric"
        End Select
        dsTemp.Tables(dbName2).Rows.Add(dtnew)
        ' Each section ends with AddLine(1, INDEX), whose result replaces INDEX, and the increment
        ' after it gives the next row its number.
        INDEX = AddLine(1, INDEX)
        INDEX = INDEX + 1
        '----------------------Read in control variables------------------------
        '// parameters in FEM2D shared variables
        dtnew = dsTemp.Tables(dbName2).NewRow
        dtnew.Item(0) = Format(INDEX, "0000")
        dtnew.Item(1) = "Input Data"
        dsTemp.Tables(dbName2).Rows.Add(dtnew)
        INDEX = AddLine(1, INDEX)

        INDEX = INDEX + 1

        '-----------------------global summary data----------------------------
        dtnew = dsTemp.Tables(dbName2).NewRow
        dtnew.Item(0) = Format(INDEX, "0000")

        dtnew.Item(1) = "POINTS"
        dtnew.Item(2) = "ELEMENTS"
        dtnew.Item(3) = "FIXITIES"
        dtnew.Item(4) = "NODES/EL"
        dtnew.Item(5) = "FREEDOM"
        dtnew.Item(6) = "GAUSS-PT"
        dtnew.Item(7) = "STRESSES"
        dsTemp.Tables(dbName2).Rows.Add(dtnew)
        INDEX = INDEX + 1
        dtnew = dsTemp.Tables(dbName2).NewRow
        dtnew.Item(0) = Format(INDEX, "0000")

        ' Str$ reserves a leading space for the sign of non-negative numbers, so a count of 12 is
        ' written as " 12".
        dtnew.Item(1) = Str$(NPOIN)
        dtnew.Item(2) = Str$(NELEM)
        dtnew.Item(3) = Str$(NFIXD)
        'This information is stored in the shoring module
        'The problem with reading in the data is that nnode has not yet been dimensioned
        'so when reading is was throwing an error.
        dtnew.Item(4) = Str$(Shoring.NNODE)
        dtnew.Item(5) = Str$(NDOFN)
        ' The Gauss point count is written as the fixed text 3, not taken from any variable.
        dtnew.Item(6) = "3"

        dtnew.Item(7) = Str$(NSTRE)
        dsTemp.Tables(dbName2).Rows.Add(dtnew)
        INDEX = AddLine(1, INDEX)
        INDEX = INDEX + 1
        dtnew = dsTemp.Tables(dbName2).NewRow
        dtnew.Item(0) = Format(INDEX, "0000")
        dtnew.Item(1) = "UNITS:"

        dtnew.Item(3) = "LENGTH="
        dtnew.Item(4) = Units(0)
        dtnew.Item(5) = "FORCE="

        dtnew.Item(6) = Units(1)
        dsTemp.Tables(dbName2).Rows.Add(dtnew)
        INDEX = AddLine(1, INDEX)

        INDEX = INDEX + 1
        '--------------------------print element group----------------------------


        dtnew = dsTemp.Tables(dbName2).NewRow
        dtnew.Item(0) = Format(INDEX, "0000")
        dtnew.Item(1) = "ELEMENT"

        dtnew.Item(2) = "PROPERTY"

        dtnew.Item(4) = "NODE"
        dtnew.Item(5) = "NUMBERS"

        dsTemp.Tables(dbName2).Rows.Add(dtnew)
        ' One row per element: column 1 is the element number and columns 2 to 8 take LNODS(III,
        ' 0) to LNODS(III, 6). Entry 0 therefore sits under the PROPERTY heading, and entries 1 to
        ' 6 follow under the node headings.
        For III = 1 To NELEM
            INDEX = INDEX + 1
            dtnew = dsTemp.Tables(dbName2).NewRow
            dtnew.Item(0) = Format(INDEX, "0000")

            dtnew.Item(1) = Str$(III)

            For J = 0 To 6

                dtnew.Item(J + 2) = Str$(LNODS(III, J))
            Next J


            dsTemp.Tables(dbName2).Rows.Add(dtnew)



        Next III


        '----------------------print modal deflections--------------------------

        INDEX = AddLine(1, INDEX)

        INDEX = INDEX + 1
        dtnew = dsTemp.Tables(dbName2).NewRow
        dtnew.Item(0) = Format(INDEX, "0000")
        dtnew.Item(1) = "NODAL"

        dtnew.Item(2) = "POINT"
        dtnew.Item(3) = "COORDIN."

        dsTemp.Tables(dbName2).Rows.Add(dtnew)


        INDEX = INDEX + 1
        dtnew = dsTemp.Tables(dbName2).NewRow
        dtnew.Item(0) = Format(INDEX, "0000")
        dtnew.Item(1) = "NODE"

        dtnew.Item(2) = "X"

        dtnew.Item(3) = "Y"

        dsTemp.Tables(dbName2).Rows.Add(dtnew)
        ' Nodes run from 1 to NPOIN; COORD columns 1 and 2 are X and Y and go to report columns 2
        ' and 3 with three decimals.
        For IVARI = 1 To NPOIN
            INDEX = INDEX + 1
            dtnew = dsTemp.Tables(dbName2).NewRow
            dtnew.Item(0) = Format(INDEX, "0000")
            dtnew.Item(1) = Str$(IVARI)

            For L1 = 1 To 2

                dtnew.Item(L1 + 1) = Format(COORD(IVARI, L1), "0.000")

            Next L1

            dsTemp.Tables(dbName2).Rows.Add(dtnew)

        Next IVARI
        INDEX = AddLine(1, INDEX)

        INDEX = INDEX + 1
        dtnew = dsTemp.Tables(dbName2).NewRow
        dtnew.Item(0) = Format(INDEX, "0000")
        dtnew.Item(1) = "FIXED"

        dtnew.Item(3) = "NODES"
        dsTemp.Tables(dbName2).Rows.Add(dtnew)

        INDEX = INDEX + 1
        dtnew = dsTemp.Tables(dbName2).NewRow
        dtnew.Item(0) = Format(INDEX, "0000")
        dtnew.Item(1) = "NODE"
        dtnew.Item(2) = "DIRECT."
        dtnew.Item(3) = "VALUE"
        dsTemp.Tables(dbName2).Rows.Add(dtnew)
        For L1 = 1 To NEQNS
            If (IFPRE(L1) = 1) Then

                ' Only equations flagged with IFPRE = 1 are listed. The equation number is split
                ' into a node and a direction assuming two freedoms per node: odd L1 is X of node
                ' (L1+1)/2, and even L1 is Y of node L1/2. For example, L1 = 5 gives node 3 X and
                ' L1 = 6 gives node 3 Y.
                P1 = L1 Mod 2

                If (P1 = 0) Then
                    P2 = L1 / 2
                    Prep = "Y"
                Else
                    P2 = ((L1 - 1) / 2) + 1
                    Prep = "X"
                End If
                INDEX = INDEX + 1
                dtnew = dsTemp.Tables(dbName2).NewRow
                dtnew.Item(0) = Format(INDEX, "0000")
                dtnew.Item(1) = Str$(P2)
                dtnew.Item(2) = Prep
                ' The prescribed value FIXED(L1) of that equation is written with two decimals.
                dtnew.Item(3) = Format(FIXED(L1), "0.00")

                dsTemp.Tables(dbName2).Rows.Add(dtnew)

            End If
        Next L1
        INDEX = AddLine(1, INDEX)

        INDEX = INDEX + 1
        dtnew = dsTemp.Tables(dbName2).NewRow
        dtnew.Item(0) = Format(INDEX, "0000")
        dtnew.Item(1) = "MATERIAL"

        dtnew.Item(3) = "PROPERTY"
        dsTemp.Tables(dbName2).Rows.Add(dtnew)

        INDEX = INDEX + 1
        dtnew = dsTemp.Tables(dbName2).NewRow
        dtnew.Item(0) = Format(INDEX, "0000")
        dtnew.Item(1) = "MATERIAL"

        dtnew.Item(2) = "MODULUS"
        dtnew.Item(3) = "POISSON"
        dtnew.Item(4) = "THICKNS"
        dtnew.Item(5) = "DENSITY"
        dtnew.Item(6) = "C"
        dtnew.Item(7) = "FI"
        dsTemp.Tables(dbName2).Rows.Add(dtnew)

        ' Control(18) is taken as the number of materials. Rows are labelled from 0, but their
        ' values come from PROPS row L1 + 1, so label 0 shows PROPS row 1. The six columns from
        ' MODULUS to FI are written rounded to one decimal.
        For L1 = 0 To Control(18) - 1
            INDEX = INDEX + 1
            dtnew = dsTemp.Tables(dbName2).NewRow
            dtnew.Item(0) = Format(INDEX, "0000")
            dtnew.Item(1) = Str$(L1)

            For L2 = 1 To 6

                dtnew.Item(L2 + 1) = Format(PROPS(L1 + 1, L2), "0.0")
            Next L2
            dsTemp.Tables(dbName2).Rows.Add(dtnew)

        Next L1

        '------------------------------------------------------------------
        INDEX = AddLine(1, INDEX)
        INDEX = INDEX + 1
        dtnew = dsTemp.Tables(dbName2).NewRow
        dtnew.Item(0) = Format(INDEX, "0000")
        dtnew.Item(1) = "OUTPUT"
        dsTemp.Tables(dbName2).Rows.Add(dtnew)
        INDEX = AddLine(1, INDEX)
        INDEX = INDEX + 1
        dtnew = dsTemp.Tables(dbName2).NewRow
        dtnew.Item(0) = Format(INDEX, "0000")
        dtnew.Item(1) = "EQUATIONS="
        dtnew.Item(3) = Str$(NEQNS)
        dtnew.Item(4) = "BAND"
        dtnew.Item(5) = "WIDTH="
        dtnew.Item(6) = Str$(BANDW)
        dsTemp.Tables(dbName2).Rows.Add(dtnew)
        INDEX = AddLine(1, INDEX)
        INDEX = INDEX + 1
        dtnew = dsTemp.Tables(dbName2).NewRow
        dtnew.Item(0) = Format(INDEX, "0000")
        dtnew.Item(1) = "DISPLACE."

        dsTemp.Tables(dbName2).Rows.Add(dtnew)
        INDEX = INDEX + 1
        dtnew = dsTemp.Tables(dbName2).NewRow
        dtnew.Item(0) = Format(INDEX, "0000")
        dtnew.Item(1) = "NODE"
        dtnew.Item(2) = "X-COORD"
        dtnew.Item(3) = "Y-COORD"
        dtnew.Item(4) = "X-DISP"
        dtnew.Item(5) = "Y-DISP"
        dtnew.Item(6) = "X-REACT"
        dtnew.Item(7) = "Y-REACT"
        dsTemp.Tables(dbName2).Rows.Add(dtnew)
        For IVARI = 1 To NPOIN
            ' With NDOFN 2, ILINE = IVARI * NDOFN - 1 is the node's first equation; node 3 gives
            ' 5. Nodes whose InactivePoints entry there is nonzero get no displacement row.
            ILINE = (IVARI * NDOFN) - 1
            If (InactivePoints(ILINE) = 0) Then

                INDEX = INDEX + 1
                dtnew = dsTemp.Tables(dbName2).NewRow
                dtnew.Item(0) = Format(INDEX, "0000")

                dtnew.Item(1) = Str$(IVARI)

                ' P1 and P2 are the node's X and Y equation numbers, which index both TDISP and
                ' REACT; node 3 with NDOFN 2 gives 5 and 6.
                P1 = ((IVARI - 1) * NDOFN) + 1
                P2 = P1 + 1

                dtnew.Item(2) = Format(COORD(IVARI, 1), "0.000")

                dtnew.Item(3) = Format(COORD(IVARI, 2), "0.000")

                ' The SCIENTIFIC named format writes exponent notation with two decimals, so
                ' 0.00123 becomes 1.23E-03.
                dtnew.Item(4) = Format(TDISP(P1), "SCIENTIFIC")


                dtnew.Item(5) = Format(TDISP(P2), "SCIENTIFIC")


                dtnew.Item(6) = Format(REACT(P1), "SCIENTIFIC")


                dtnew.Item(7) = Format(REACT(P2), "SCIENTIFIC")

                dsTemp.Tables(dbName2).Rows.Add(dtnew)
            End If

        Next IVARI
        INDEX = AddLine(1, INDEX)
        INDEX = INDEX + 1
        dtnew = dsTemp.Tables(dbName2).NewRow
        dtnew.Item(0) = Format(INDEX, "0000")
        dtnew.Item(1) = "TOTAL"

        dtnew.Item(2) = "STRESSES"
        dtnew.Item(3) = "AND"
        dtnew.Item(4) = "PORE"
        dtnew.Item(5) = "PRESSURE"
        dsTemp.Tables(dbName2).Rows.Add(dtnew)


        INDEX = INDEX + 1
        dtnew = dsTemp.Tables(dbName2).NewRow
        dtnew.Item(0) = Format(INDEX, "0000")
        dtnew.Item(1) = "ELEMENT"
        dtnew.Item(2) = "X-COORD"
        dtnew.Item(3) = "Y-COORD"
        dtnew.Item(4) = "SX"
        dtnew.Item(5) = "SY"
        dtnew.Item(6) = "SXY"
        dtnew.Item(7) = "SZ"

        dtnew.Item(8) = "POREPRS"
        dsTemp.Tables(dbName2).Rows.Add(dtnew)
        For III = 1 To NELEM
            ' Only elements with LNODS(III, 7) equal to 0 are listed, and each adds seven rows,
            ' one for each K from 1 to 7. ASTRE slots 0 and 1 hold the point's X and Y, slots 2 to
            ' 5 hold SX, SY, SXY and SZ as the headings name them, and slot 9 holds pore pressure.
            If LNODS(III, 7) = 0 Then
                For K = 1 To 7


                    INDEX = INDEX + 1
                    dtnew = dsTemp.Tables(dbName2).NewRow
                    dtnew.Item(0) = Format(INDEX, "0000")

                    dtnew.Item(1) = Str$(III)

                    dtnew.Item(2) = Format(ASTRE(III, K, 0), "0.000")

                    dtnew.Item(3) = Format(ASTRE(III, K, 1), "0.000")
                    dtnew.Item(4) = Format(ASTRE(III, K, 2), "SCIENTIFIC")
                    dtnew.Item(5) = Format(ASTRE(III, K, 3), "SCIENTIFIC")

                    dtnew.Item(6) = Format(ASTRE(III, K, 4), "SCIENTIFIC")
                    dtnew.Item(7) = Format(ASTRE(III, K, 5), "SCIENTIFIC")
                    ' Pore pressure uses a fixed three-decimal format, while the four stress
                    ' components use exponent notation.
                    dtnew.Item(8) = Format(ASTRE(III, K, 9), "0.000")

                    dsTemp.Tables(dbName2).Rows.Add(dtnew)

                Next K
            End If
        Next III
        '------------------------------------------------------------------
        daTemp.Update(dsTemp, dbName2)

    End Sub 'FEM2DReport

    ''' <summary>
    ''' Draws the mesh, moved by the solved displacements, onto the shared bitmap thmb. DeformIndex
    ''' 0 moves nodes in both directions, 1 only in X and 2 only in Y. The same index picks which
    ''' equations are scanned for the largest displacement, so the scale always comes from the
    ''' movement that is drawn.
    ''' </summary>
    Public Sub DEFORMDRAW(ByVal DeformIndex As Integer)
        ' InactPoint runs before the scans below, which skip every equation whose InactivePoints
        ' entry is nonzero.
        InactPoint()
        'Definitions
        Dim Scale2 As Single
        Dim IE As Integer
        Dim IPO As Integer
        Dim IPOINT As Integer
        Dim iGrph As Graphics
        Dim INDEX1 As Integer
        Dim INDEX2 As Integer
        Dim I As Integer
        Dim X11 As Single
        Dim Y11 As Single
        Dim X22 As Single
        Dim Y22 As Single
        Dim TDISPmax As Single
        Dim TDISP1X As Single
        Dim TDISP1Y As Single

        'initialises the values
        TDISPmax = -99999
        'Find max displacment

        Select Case DeformIndex
            'Find the max displacment for the fian deformed draw of the compleat failed body
            Case Is = 0
                ' Case 0 scans every equation, and the largest absolute displacement among active
                ' equations sets the drawing scale.
                For INDEX2 = 1 To NEQNS
                    If InactivePoints(INDEX2) = 0 Then
                        If Math.Abs(TDISP(INDEX2)) > TDISPmax Then
                            TDISPmax = Math.Abs(TDISP(INDEX2))
                        End If
                    End If
                Next INDEX2

            ' With two freedoms per node the odd equations are X freedoms, so this finds the
            ' largest active X displacement.
            Case Is = 1
                'Finds the max displacement for the fian deformed draw of the cross slip hinges
                For INDEX2 = 1 To NEQNS Step 2
                    If InactivePoints(INDEX2) = 0 Then
                        If Math.Abs(TDISP(INDEX2)) > TDISPmax Then
                            TDISPmax = Math.Abs(TDISP(INDEX2))
                        End If
                    End If
                Next INDEX2
            ' The even equations are Y freedoms, so this finds the largest active Y displacement.
            Case Is = 2

                'Finds the max displacement for the fian deformed draw of the cross slip hinges
                For INDEX2 = 2 To NEQNS Step 2
                    If InactivePoints(INDEX2) = 0 Then
                        If Math.Abs(TDISP(INDEX2)) > TDISPmax Then
                            TDISPmax = Math.Abs(TDISP(INDEX2))
                        End If
                    End If
                Next INDEX2

        End Select

        'Finds out the scale at which to draw the deformed draw for a failed area
        If TDISPmax <> 0 Then Scale2 = ((dX_dY / TDISPmax) * 6)

        'Draws a deformed draw of the finalfailed area
        Select Case DeformIndex
            ' Scale2 makes the largest displacement six times dX_dY. With dX_dY = 0.5 and TDISPmax
            ' = 0.01, Scale2 = 300 and a 0.01 shift draws as 3. A TDISPmax of 0 leaves Scale2 at
            ' 0, so the mesh draws undeformed. If no equation is active it stays
            ' -99999 and the scale turns negative.
            Case Is = 0
                ' DEFRM(I, 1) and DEFRM(I, 2) hold the drawn position of node I: its COORD plus
                ' the displacement times Scale2. For node 2 with NDOFN 2, IE is 3 and IPO is 4.
                For I = 1 To NPOIN
                    IE = (I - 1) * NDOFN + 1
                    IPO = IE + 1
                    DEFRM(I, 1) = COORD(I, 1) + TDISP(IE) * Scale2
                    DEFRM(I, 2) = COORD(I, 2) + TDISP(IPO) * Scale2
                Next

            ' Only X is moved; each node keeps its undeformed Y coordinate.
            Case Is = 1
                For I = 1 To NPOIN
                    IE = (I - 1) * NDOFN + 1
                    DEFRM(I, 1) = COORD(I, 1) + TDISP(IE) * Scale2
                    DEFRM(I, 2) = COORD(I, 2)
                Next

            ' Only Y is moved; each node keeps its undeformed X coordinate.
            Case Is = 2
                For I = 1 To NPOIN
                    IE = (I - 1) * NDOFN + 1
                    IPO = IE + 1
                    DEFRM(I, 1) = COORD(I, 1)
                    DEFRM(I, 2) = COORD(I, 2) + TDISP(IPO) * Scale2
                Next

        End Select

        'Draws the deformed draw
        iGrph = Graphics.FromImage(thmb)
        ' Of the two SmoothingMode assignments below, the second, HighQuality, is the one in force
        ' while drawing.
        With iGrph

            .SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
            .SmoothingMode = Drawing2D.SmoothingMode.HighQuality

            PenThick = 1
            PenColor = Color.Gray
            ' The previous Pen_One is disposed before the shared field is replaced, so the old
            ' pen's resources are released.
            If Pen_One IsNot Nothing Then Pen_One.Dispose()
            Pen_One = New Pen(PenColor, PenThick)


            For IE = 1 To NELEM
                ' Elements with LNODS(IE, 7) of zero or less are drawn. For each one, only the
                ' outline through its first three node entries is drawn: node 1 to 2, 2 to 3 and 3
                ' back to 1.
                If LNODS(IE, 7) <= 0 Then
                    ''Draw the first 3 sides of the element
                    For IPOINT = 1 To 3
                        INDEX1 = LNODS(IE, IPOINT)
                        X11 = DEFRM(INDEX1, 1)
                        Y11 = DEFRM(INDEX1, 2)

                        ' At IPOINT 3 the far end wraps back to entry 1, which closes the
                        ' triangle.
                        If IPOINT = 3 Then
                            INDEX2 = 1
                        Else
                            INDEX2 = IPOINT + 1
                        End If

                        INDEX2 = LNODS(IE, INDEX2)
                        X22 = DEFRM(INDEX2, 1)
                        Y22 = DEFRM(INDEX2, 2)
                        ''calculates the screenx and screeny coordinates
                        X11 = Module1.ScreenX(X11)
                        Y11 = Module1.ScreenY(Y11)
                        X22 = Module1.ScreenX(X22)
                        Y22 = Module1.ScreenY(Y22)
                        ' draw the line
                        .DrawLine(Pen_One, X11, Y11, X22, Y22)

                    Next

                End If
            Next

            ' The Graphics object is released once all lines are drawn; the lines remain in thmb.
            .Dispose()

            ' With ImageTraceOn the drawing stays only in thmb, and the panel is neither given the
            ' image nor refreshed.
            If ImageTraceOn Then Exit Sub
            VSMain.PanelP.Image = thmb
            VSMain.PanelP.Refresh()
        End With
    End Sub


    ''' <summary>
    ''' ReDim without Preserve gives fresh zero-filled FlowCell and Flowcell4 arrays on each call,
    ''' so nothing from an earlier run survives.
    ''' </summary>
    Public Sub POREP()
        'loops for calculating pore pressure.
        ReDim FlowCell(203, 203, 6)
        ReDim Flowcell4(1616, 1616, 1)

        ' Define_Range2 and Mesh_Generator2 run on the emptied grid before any initial condition
        ' is written into it.
        Define_Range2()
        Mesh_Generator2()

        ' When Control(2) is 0, only the grid is built. Otherwise Initial_Condition4 and
        ' Smoother(3, 2) run only if DrainOn is set; without it the sub returns with the grid
        ' built but no pressures.
        If Control(2) = 0 Then

        ElseIf Not DrainOn Then
            Exit Sub
        Else
            Initial_Condition4()
            Smoother(3, 2)

        End If


    End Sub
    ''' <summary>
    ''' Writes into layer 2 of FlowCell a pressure proportional to depth below a water line, for
    ''' every column that lies under such a line. Pmax and UWater(0 to 20) are reset first, so
    ''' afterwards Pmax reflects only this pass.
    ''' </summary>
    Public Sub Initial_Condition4()
        'One giant function for calculating the initial condition of the water
        'Couldn't use the existing function getz because there is some dependency on x which for some reason doesn't have a value
        'once this program has been called
        Pmax = 0
        Dim YWL As Single
        Dim I As Integer
        Dim J As Integer
        Dim F As Integer
        Dim FOUN2 As Integer
        Dim DELT As Single
        Dim ZW As Single
        Dim TempY As Single

        DELT = 0.001
        KLine = 0
        F = 0

        For J = 0 To 20
            UWater(J) = 0

        Next J

        For I = 0 To Nx 'the x must be able to run from 0 to Nx

            TempY = FXmin + (I * dX_dY)

            F = 0

            ' The first line of type 2 whose range from LineInfo(J, 1) to LineInfo(J, 3) contains
            ' the position is used, and FY gives its height YWL there. Both ends of the range
            ' count as inside. Columns with no such line keep whatever layer 2 already holds.
            For J = 0 To Control(11) - 1
                If LineInfo(J, 0) = 2 Then

                    If LineInfo(J, 1) <= TempY And LineInfo(J, 3) >= TempY Then

                        YWL = FY(J, TempY)
                        ' if the line information is standard

                        F = 1
                        Exit For
                    End If
                End If
            Next J

            If F = 1 Then
                ' check if point inside the flowcell array
                For J = Ny + 1 To 0 Step -1

                    ' Rows are scanned from Ny + 1 down to 0, and only cells whose layer 0 type is
                    ' 1 receive a value.
                    If FlowCell(J, I, 0) = 1 Then
                        ZW = Coord_Y(J)
                        ' Below the water line the pressure is minus the depth times WNG(0): YWL
                        ' 10, ZW 4 and WNG(0) 9.81 give -58.86. At or above the line it is 0. Pmax
                        ' keeps the largest depth, 6 here, without the WNG factor.
                        If YWL - ZW > 0 Then
                            FlowCell(J, I, 2) = -(YWL - ZW) * WNG(0)
                            If YWL - ZW > Pmax Then 'Used to set the scale on graphing the Pore Water Pressures. Other Wise You end up with a huge scale
                                Pmax = YWL - ZW
                            End If
                        Else
                            FlowCell(J, I, 2) = 0
                        End If
                    End If
                Next J
            End If
        Next I
    End Sub
    ''' <summary>
    ''' Computes the same water-line pressures as Initial_Condition4, with two differences: cells of
    ''' type 6 are filled as well as type 1, and the pressure is stored positive, so a depth of 6
    ''' with WNG(0) 9.81 gives 58.86.
    ''' </summary>
    Public Sub Initial_Condition5()
        Pmax = 0
        Dim YWL As Single
        Dim I As Integer
        Dim J As Integer
        Dim F As Integer
        Dim FOUN2 As Integer
        Dim DELT As Single
        Dim ZW As Single
        Dim TempY As Single

        DELT = 0.001
        KLine = 0
        F = 0

        For J = 0 To 20
            UWater(J) = 0

        Next J

        For I = 0 To Nx 'the x must be able to run from 0 to Nx

            TempY = FXmin + (I * dX_dY)

            F = 0


            For J = 0 To Control(11) - 1
                If LineInfo(J, 0) = 2 Then

                    If LineInfo(J, 1) <= TempY And LineInfo(J, 3) >= TempY Then
                        YWL = FY(J, TempY)
                        ' if the line information is standard

                        F = 1
                        Exit For
                    End If
                End If
            Next J

            If F = 1 Then
                ' check if point inside the flowcell array
                For J = Ny + 1 To 0 Step -1
                    If FlowCell(J, I, 0) = 1 Or FlowCell(J, I, 0) = 6 Then
                        ZW = Coord_Y(J)
                        If YWL - ZW > 0 Then
                            FlowCell(J, I, 2) = (YWL - ZW) * WNG(0)
                            If YWL - ZW > Pmax Then 'Used to set the scale on graphing the Pore Water Pressures. Other Wise You end up with a huge scale
                                Pmax = YWL - ZW
                            End If
                        Else
                            FlowCell(J, I, 2) = 0
                        End If
                    End If
                Next J
            End If
        Next I
    End Sub


    Public Function F2(ByVal iRow As Integer, ByVal iCol As Integer, ByVal I As Integer)
        Dim IType As Integer
        Dim N1, N2 As Single 'N1 X Coordinate, N2 Y Coordinate
        Dim W, E, S, N As Single
        Dim IsW, IsE, IsS, IsN As Single
        F2 = 0
        W = FlowCell(iRow, iCol - 1, I)
        IType = FlowCell(iRow, iCol - 1, 0)
        IsW = 0
        If IType = 1 Or IType = 2 Then IsW = 1
        E = FlowCell(iRow, iCol + 1, I)
        IType = FlowCell(iRow, iCol + 1, 0)
        IsE = 0
        If IType = 1 Or IType = 2 Then IsE = 1
        S = FlowCell(iRow - 1, iCol, I)
        IType = FlowCell(iRow - 1, iCol, 0)
        IsS = 0
        If IType = 1 Or IType = 2 Then IsS = 1
        N = FlowCell(iRow + 1, iCol, I)
        IType = FlowCell(iRow + 1, iCol, 0)
        IsN = 0
        If IType = 1 Or IType = 2 Then IsN = 1
        N1 = IsW + IsE + IsS + IsN
        F2 = (W * IsW + E * IsE + S * IsS + N * IsN) / N1

    End Function
    Public Sub FillCell2(ByVal I As Integer) 'needs to be executed after fillcell0

        Dim INET As Integer
        Dim iRow, iCol As Integer
        For INET = 1 To Flow.NET
            For iRow = 1 To Ny + 1
                For iCol = 1 To Nx + 1
                    If FlowCell(iRow, iCol, 0) = 1 Then FlowCell(iRow, iCol, I) = F2(iRow, iCol, I)
                Next iCol
            Next iRow
        Next INET

    End Sub
    ''' <summary>
    ''' Clears layer 3 for rows 1 to Ny and columns 1 to Nx. Then, for each element with
    ''' LNODS(iPoint, 7) of zero or less, it places the element's seven sample points into cells.
    ''' Cell_I of the point's ASTRE slot 0 gives the column and Cell_J of slot 1 gives the row; that
    ''' cell becomes type 2 and takes the point's value in layer 3. When two points fall in the same
    ''' cell, the later one overwrites the earlier.
    ''' </summary>
    Public Sub FillCell0(ByVal IItem As Integer)
        'Imported for the previous Flow module
        Dim iRow As Integer
        Dim iCol As Integer
        Dim iPoint As Integer
        Dim ICar As Integer
        Dim FlowV As Double
        Dim CarV As Double
        Dim ICar2 As Integer

        For iRow = 1 To Ny
            For iCol = 1 To Nx
                FlowCell(iRow, iCol, 3) = 0
            Next iCol
        Next iRow

        'clear the sourceterms
        If IItem = 0 Then
            For iPoint = 1 To NELEM

                If LNODS(iPoint, 7) <= 0 Then
                    'cels with velocity
                    'will always take funstion 3 and 4 to calculate the resultant
                    ICar2 = LNODS(iPoint, 0)
                    For ICar = 1 To 7
                        CarV = ASTRE(iPoint, ICar, 0)
                        FlowV = ASTRE(iPoint, ICar, 1)
                        iCol = Cell_I(CarV)
                        iRow = Cell_J(FlowV)
                        ' With IItem 0, the value is the length of the vector formed by ASTRE
                        ' slots 10 and 11; for example, 3 and 4 give 5.
                        FlowCell(iRow, iCol, 3) = Sqrt((ASTRE(iPoint, ICar, 10) ^ 2 + ASTRE(iPoint, ICar, 11) ^ 2))
                        FlowCell(iRow, iCol, 0) = 2
                    Next ICar
                End If
            Next iPoint
        Else
            For iPoint = 1 To NELEM
                If LNODS(iPoint, 7) <= 0 Then
                    'cels with velocity
                    ICar2 = LNODS(iPoint, 0)
                    For ICar = 1 To 7
                        CarV = ASTRE(iPoint, ICar, 0)
                        FlowV = ASTRE(iPoint, ICar, 1)
                        iCol = Cell_I(CarV)
                        iRow = Cell_J(FlowV)
                        ' For any other IItem, slot 9 + IItem is copied directly, so IItem 1 takes
                        ' slot 10 and IItem 2 takes slot 11.
                        FlowCell(iRow, iCol, 3) = ASTRE(iPoint, ICar, 9 + IItem)
                        FlowCell(iRow, iCol, 0) = 2
                    Next ICar
                End If
            Next iPoint
        End If
    End Sub

End Module
