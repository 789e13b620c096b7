' Builds 2D beam element stiffness, writes beam, truss and grid result rows into frmList2's grid,
' keeps construction stages as stacked copies of LineInfo, and sets a stiffness factor for each
' soil element from its averaged stresses. For beams, STIFBEAM runs SCL2D, CTM2D and ESM2D to fill
' BL, T and KD, and BeamForce reuses those shared arrays to turn the TDISP displacements into
' local end forces. The stage routines share StageLineinfo, the stage count in Control2(21), the
' lines-per-stage count in Control(11), CurrentStage and the RedimOn flag. Stage n (0-based)
' occupies rows n*Control(11) to n*Control(11)+Control(11)-1, and the first stage action after a
' reset allocates 2001 rows.
Partial Module FEM2D


    ''' <summary>
    ''' Fills the 6x6 local stiffness KD for element M from row MTYP-1 of ShoringProp and the length
    ''' BL. Degrees of freedom are ordered axial, transverse and rotation, with 1-3 for the first
    ''' node and 4-6 for the second.
    ''' </summary>
    Sub ESM2D(ByVal M As Integer)
        Dim L, MTYP As Integer
        Dim A As Double
        Dim B, C, D, BL2, BL3 As Double
        MTYP = LNODP(M, 0)
        ' When column 18 is -1, column 0 is treated as the area of a square section: side =
        ' sqrt(area) and inertia = side^4/12. For example, area 0.04 gives side 0.2 and inertia
        ' 0.0016/12, about 1.33e-4. Otherwise columns 0 and 1 are divided directly by column 4.
        If (ShoringProp(MTYP - 1, 18) = -1) Then
            A = Math.Sqrt(ShoringProp(MTYP - 1, 0))
            A = A * A * A * A / 12.0
            B = ShoringProp(MTYP - 1, 2) * A / ShoringProp(MTYP - 1, 4)
            C = ShoringProp(MTYP - 1, 0) * ShoringProp(MTYP - 1, 2) / ShoringProp(MTYP - 1, 4)
        Else
            B = ShoringProp(MTYP - 1, 0) / ShoringProp(MTYP - 1, 4)
            C = ShoringProp(MTYP - 1, 1) / ShoringProp(MTYP - 1, 4)
        End If
        ' A zero BL makes every term infinite. Worked example with BL=2 and B=4: D=4, BL2=3*4/2=6
        ' (=6B/L^2) and BL3=2*6/2=6 (=12B/L^3).
        A = C / BL ' A: EA/L
        D = 2.0 * B / BL ' D: 2EI/L, (B: EI/L) 
        BL2 = 3.0 * D / BL ' E: 6EI/L^2
        BL3 = 2.0 * BL2 / BL ' F: 12EI/L^3
        ' Clearing is needed because only the upper triangle is assigned below and the mirror step
        ' copies from it.
        For L = 1 To 6
            For K = 1 To 6
                KD(K, L) = 0.0
            Next K
        Next L
        KD(1, 1) = A ' a  0   0  -a   0   0
        KD(1, 4) = -A ' 0  f   e   0  -f   e
        KD(4, 4) = A ' 0  e 2*d   0  -e   d
        KD(2, 2) = BL3 '-a  0   0   a   0   0
        KD(2, 3) = -BL2 ' 0 -f  -e   0   f  -e
        KD(5, 5) = BL3 ' 0  e   d   0  -e 2*d
        KD(2, 5) = -BL3
        KD(2, 6) = -BL2
        KD(3, 3) = 2.0 * D
        KD(3, 5) = BL2
        KD(3, 6) = D
        KD(5, 6) = BL2
        KD(6, 6) = 2.0 * D
        ' Copies each upper entry KD(L,K) to KD(K,L), so KD comes out symmetric.
        For L = 1 To 5
            For K = L + 1 To 6
                KD(K, L) = KD(L, K)
            Next K
        Next L
    End Sub

    ''' <summary>
    ''' With ICondition=2 only the local quantities are built (KD and T through the three calls).
    ''' Any other value also forms KE = T^T*KD*T and reduces it into ESTIF.
    ''' </summary>
    Sub STIFBEAM(ByVal M As Integer, ByVal ICondition As Integer)
        Dim I, J As Integer
        Dim DB(6, 6), MBTM(6, 6) As Double
        ' ESM2D divides by BL and KE is built from T, so these three calls must finish before the
        ' transform. The order of SCL2D and CTM2D ahead of ESM2D is kept.
        SCL2D(M)
        CTM2D()
        ESM2D(M)
        If (ICondition = 2) Then
            Exit Sub
        End If
        transposeMatrix1(T, DB)
        multiplyMatrix1(KD, T, MBTM)
        multiplyMatrix1(DB, MBTM, KE)
        ' ESTIF is cleared over the full 12x12 so that only the 4x4 block set below is nonzero.
        For I = 1 To 12
            For J = 1 To 12
                ESTIF(I, J) = 0.0
            Next J
        Next I
        ' Keeps only the two translational DOFs of each node and drops the rotations. KE rows and
        ' columns 1,2,4,5 map to ESTIF 1,2,3,4; for example, I=1, J=2 puts KE(1,5) into
        ' ESTIF(1,4).
        For I = 1 To 2
            For J = 1 To 2
                ESTIF(I, J) = KE(I, J)
                ESTIF(I, J + 2) = KE(I, J + 3)
                ESTIF(I + 2, J) = KE(I + 3, J)
                ESTIF(I + 2, J + 2) = KE(I + 3, J + 3)
            Next J
        Next I
    End Sub

    ''' <summary>
    ''' For every beam element whose LNODP column 3 equals ILine, writes one result row. A header
    ''' row "Beam#" is written before the first match only, and nothing at all is written if no
    ''' element matches.
    ''' </summary>
    Sub BeamForce(ByVal ILine As Integer)
        Dim ND(6), ND1(6), F(6) As Double
        Dim JTEM(50) As Integer
        Dim KONT, ITEM, N1, N2, N2NOD, NNOD, JREF, JLREF, IINCL As Integer
        Dim R1, R2, L1, L2, L3, L4 As Single
        Dim J, K, JJ, JK, IDOFN, NODN, KREF As Integer
        Dim JGTYP As Integer
        KONT = 0
        For ITEM = 1 To NELEP ' loop for every beam element
            JGTYP = LNODP(ITEM, 3)
            If (JGTYP = ILine) Then
                If (KONT = 0) Then
                    frmList2.DataGridView1.Rows.Add()
                    frmList2.DataGridView1.Rows(frmList2.DataGridView1.NewRowIndex - 1).Cells(0).Value = "Beam# "
                    frmList2.DataGridView1.Rows(frmList2.DataGridView1.NewRowIndex - 1).Cells(1).Value = Format(ILine, "#")
                    KONT = 1

                End If

                For J = 1 To 6
                    ND(J) = 0.0
                    ND1(J) = 0.0
                    F(J) = 0.0
                Next J
                ' Condition 2 stops after KD and T are rebuilt for this element, which is all the
                ' force recovery below needs.
                STIFBEAM(ITEM, 2) ' used for stress calculation

                ' TDISP holds 2 DOFs per node, so node n uses entries 2n-1 and 2n. These fill
                ' slots 1,2 (first node) and 4,5 (second node); the rotation slots 3 and 6 stay
                ' zero. Example: node 7 reads TDISP(13) and TDISP(14).
                For K = 1 To 2 ' 2 node element
                    NODN = LNODP(ITEM, K)
                    IDOFN = (NODN - 1) * 2
                    For J = 1 To 2 ' 2 DOF per node
                        JJ = J + (K - 1) * 3
                        IDOFN = IDOFN + 1
                        ND(JJ) = TDISP(IDOFN)
                    Next J

                Next K

                ' ND1 = T*ND gives the local displacements, and then F = KD*ND1 gives the local
                ' end forces.
                For J = 1 To 6
                    For K = 1 To 6
                        ND1(J) = ND1(J) + T(J, K) * ND(K)
                    Next
                Next
                For J = 1 To 6
                    For K = 1 To 6
                        F(J) = F(J) + KD(J, K) * ND1(K)
                    Next K
                Next J

                NODN = LNODP(ITEM, 1) ' extract coordinate for first node

                R1 = COORD(NODN, 1)
                R2 = COORD(NODN, 2)
                NODN = LNODP(ITEM, 2)

                L1 = COORD(NODN, 1)
                L2 = COORD(NODN, 2)


                ' The row shows the element midpoint, the averaged global displacements, and the
                ' mean of end moments F(3) and F(6). It also shows half the difference of the end
                ' shears F(2)-F(5) and the first-node axial force F(1).
                frmList2.DataGridView1.Rows.Add()
                frmList2.DataGridView1.Rows(frmList2.DataGridView1.NewRowIndex - 1).Cells(0).Value = Format(((R1 + L1) * 0.5), "#.#0")
                frmList2.DataGridView1.Rows(frmList2.DataGridView1.NewRowIndex - 1).Cells(1).Value = Format(((R2 + L2) * 0.5), "#.#0")
                frmList2.DataGridView1.Rows(frmList2.DataGridView1.NewRowIndex - 1).Cells(2).Value = Format(((ND(1) + ND(4)) * 0.5), "Scientific")
                frmList2.DataGridView1.Rows(frmList2.DataGridView1.NewRowIndex - 1).Cells(3).Value = Format(((ND(2) + ND(5)) * 0.5), "Scientific")
                frmList2.DataGridView1.Rows(frmList2.DataGridView1.NewRowIndex - 1).Cells(4).Value = Format(((F(3) + F(6)) * 0.5), "Scientific")
                frmList2.DataGridView1.Rows(frmList2.DataGridView1.NewRowIndex - 1).Cells(5).Value = Format(((F(2) - F(5)) * 0.5), "Scientific")
                frmList2.DataGridView1.Rows(frmList2.DataGridView1.NewRowIndex - 1).Cells(6).Value = Format(F(1), "Scientific")


            End If

        Next ITEM
    End Sub

    ''' <summary>
    ''' Same reporting pattern as BeamForce, applied to truss elements in LNODB/NELEB with 4 DOFs. F
    ''' = TRANS*ND, then BMF = DMATB*F. Each row reports only the first node's coordinates and
    ''' displacements and BMF(1).
    ''' </summary>
    Sub TrussForce(ByVal ILine As Integer)
        Dim ND(6), F(6), BMF(6) As Double
        Dim KONT, ITEM, N1, N2, N2NOD, NNOD, JREF, JLREF, IINCL As Integer
        Dim R1, R2, L1, L2, L3, L4 As Single
        Dim J, K, JJ, JK, IDOFN, NODN, KREF As Integer
        Dim JGTYP As Integer
        KONT = 0
        For ITEM = 1 To NELEB ' loop for every truss element
            JGTYP = LNODB(ITEM, 3)
            If (JGTYP = ILine) Then
                If (KONT = 0) Then
                    frmList2.DataGridView1.Rows.Add()
                    frmList2.DataGridView1.Rows(frmList2.DataGridView1.NewRowIndex - 1).Cells(0).Value = "Truss# "
                    frmList2.DataGridView1.Rows(frmList2.DataGridView1.NewRowIndex - 1).Cells(1).Value = Format(ILine, "#")
                    KONT = 1
                End If

                ' Only slots 1 to 4 are used for a 2-node, 2-DOF element, so clearing stops at 4.
                For J = 1 To 4
                    ND(J) = 0.0
                    F(J) = 0.0
                    BMF(J) = 0.0
                Next J
                STIFNAIL(ITEM, 2)

                ' Here the slots are contiguous (JJ = J+(K-1)*2), filling 1,2 for the first node
                ' and 3,4 for the second, with no rotation gaps.
                For K = 1 To 2 ' 2 node element
                    NODN = LNODB(ITEM, K)
                    IDOFN = (NODN - 1) * 2
                    For J = 1 To 2 ' 2 DOF per node
                        JJ = J + (K - 1) * 2
                        IDOFN = IDOFN + 1
                        ND(JJ) = TDISP(IDOFN)
                    Next J

                Next K
                For J = 1 To 4
                    For K = 1 To 4
                        F(J) = F(J) + TRANS(J, K) * ND(K)
                    Next K
                Next J
                'BMOMENT calculations
                For J = 1 To 4
                    For K = 1 To 4
                        BMF(J) = BMF(J) + DMATB(J, K) * F(K)
                    Next K
                Next J

                NODN = LNODB(ITEM, 1) ' extract coordinate for first node
                R1 = COORD(NODN, 1)
                R2 = COORD(NODN, 2)

                frmList2.DataGridView1.Rows.Add()
                frmList2.DataGridView1.Rows(frmList2.DataGridView1.NewRowIndex - 1).Cells(0).Value = Format(R1, "#.#0")
                frmList2.DataGridView1.Rows(frmList2.DataGridView1.NewRowIndex - 1).Cells(1).Value = Format(R2, "#.#0")
                frmList2.DataGridView1.Rows(frmList2.DataGridView1.NewRowIndex - 1).Cells(2).Value = Format(ND(1), "Scientific")
                frmList2.DataGridView1.Rows(frmList2.DataGridView1.NewRowIndex - 1).Cells(3).Value = Format(ND(2), "Scientific")
                frmList2.DataGridView1.Rows(frmList2.DataGridView1.NewRowIndex - 1).Cells(6).Value = Format(BMF(1), "Scientific")

            End If
        Next ITEM
    End Sub

    ''' <summary>
    ''' Walks GeoReinf rows 0 to Control(3)-1. Column 0 holds the line number, column 100 the node
    ''' count, and columns 1 to NNOD the node numbers in order. A row is written for each
    ''' consecutive node pair.
    ''' </summary>
    Sub GeoGridForce(ByVal ILine As Integer)
        Dim DELU, U1, U2, D, FF As Double
        Dim KONT As Integer
        Dim JGTYP, JLREF, WL, LGTYP, JREIN, MREIN, INOD, J, JJ, ISJ, NNOD As Integer
        Dim DISG, R1, R2, EA As Single
        KONT = 0
        Dim nNumEnhanceGrids As Integer = Control(3) - 1
        For JGTYP = 0 To nNumEnhanceGrids 'loop for every boundary lines (grid)

            JLREF = GeoReinf(JGTYP, 0) 'extract line number
            If (JLREF = ILine) Then
                If (KONT = 0) Then
                    frmList2.DataGridView1.Rows.Add()
                    frmList2.DataGridView1.Rows(frmList2.DataGridView1.NewRowIndex - 1).Cells(0).Value = "Grid# "
                    frmList2.DataGridView1.Rows(frmList2.DataGridView1.NewRowIndex - 1).Cells(1).Value = Format(ILine, "#")
                    KONT = 1
                End If

                WL = CInt(LineInfo(JLREF, 5))
                ' NNOD below 2 leaves the segment loop empty, so only the header appears.
                NNOD = GeoReinf(JGTYP, 100)

                'FIND SPACING

                D = GridProp(WL - 1, 0) * 10 ' Line spacing changed into cm unit
                ' BL is not declared here, so assigning it replaces the shared value that ESM2D
                ' divides by.
                For J = 1 To NNOD - 1
                    Dim INOD1 As Integer = GeoReinf(JGTYP, J)
                    Dim INOD2 As Integer = GeoReinf(JGTYP, J + 1)
                    ' Segment length uses only the horizontal coordinate difference, so two nodes
                    ' stacked vertically give BL=0.
                    BL = Math.Abs(COORD(INOD1, 1) - COORD(INOD2, 1)) ' SECTION LENGTH
                    R1 = COORD(INOD1, 1)
                    R2 = LineInfo(JLREF, 2)

                    ' Continue For skips only this segment; later segments and grids are still shown.
                    If (BL = 0) Then ' Pin connected-can not carry axial load
                        Continue For
                    End If

                    ' The horizontal DOF of node n is TDISP((n-1)*2+1).
                    JJ = (INOD1 - 1) * 2 + 1
                    U1 = TDISP(JJ)
                    JJ = (INOD2 - 1) * 2 + 1
                    U2 = TDISP(JJ)
                    DELU = U2 - U1
                    ' Only extension produces force; compression yields 0. Example: D=50,
                    ' DELU=0.002, BL=0.5 gives FF=50*0.002/0.5=0.2.
                    If (DELU > 0) Then
                        FF = D * DELU / BL ' GRID FORCE
                    Else
                        FF = 0.0
                    End If

                    frmList2.DataGridView1.Rows.Add()
                    frmList2.DataGridView1.Rows(frmList2.DataGridView1.NewRowIndex - 1).Cells(0).Value = Format(R1, "#.#0")
                    frmList2.DataGridView1.Rows(frmList2.DataGridView1.NewRowIndex - 1).Cells(1).Value = Format(R2, "#.#0")
                    frmList2.DataGridView1.Rows(frmList2.DataGridView1.NewRowIndex - 1).Cells(2).Value = Format(U1, "Scientific")
                    frmList2.DataGridView1.Rows(frmList2.DataGridView1.NewRowIndex - 1).Cells(6).Value = Format(FF, "Scientific")

                Next J
            End If
        Next JGTYP
    End Sub

    Sub Delete_All_Stages()

        Dim yesno As Integer = MsgBox("Are you sure to delete all stages?", MsgBoxStyle.YesNo, "Stage")
        ' A value of 6 is the Yes result of MsgBox; any other answer leaves everything unchanged.
        If yesno <> 6 Then
            Exit Sub
        End If

        Control2(21) = 0
        VSMain.ToolStripComboBox5.Items.Clear()

        ' Shrinks the buffer and clears RedimOn, so the next stage action reallocates 2001 rows.
        ReDim StageLineinfo(0, 0)
        RedimOn = False

    End Sub

    Sub Add_Next_Stage()

        Dim yesno As Integer = MsgBox("Do you want to set this stage", MsgBoxStyle.YesNo, "Stage")
        If yesno <> 6 Then
            Exit Sub
        End If

        If (RedimOn = False) Then
            ReDim StageLineinfo(2000, 6)
            RedimOn = True
        End If

        ' The new stage would occupy rows Control2(21)*Control(11) to +Control(11)-1. With
        ' Control(11)=100 and rows 0 to 2000, a 20th stage ends at row 1999 and fits, while a 21st
        ' would end at 2099 and is refused.
        If (Control2(21) * Control(11) + Control(11) - 1 > StageLineinfo.GetUpperBound(0)) Then
            MsgBox("No room for another stage.", MsgBoxStyle.OkOnly, "Stage")
            Exit Sub
        End If

        Control2(21) = Control2(21) + 1
        VSMain.ToolStripComboBox5.Items.Add("Stage " & Str(Control2(21)))

        ' The 1-based stage number n starts at row (n-1)*Control(11). All 7 columns of every
        ' current line are copied in.
        Dim kstart As Integer = (Control2(21) - 1) * Control(11)
        For i = 0 To Control(11) - 1

            For j = 0 To 6
                StageLineinfo(kstart + i, j) = LineInfo(i, j)
            Next

        Next i


    End Sub
    Sub Save_Change_Stage()
        ' CurrentStage is 0-based, and -1 means no stage is selected.
        If (CurrentStage = -1) Then
            Exit Sub
        End If

        Dim yesno As Integer = MsgBox("Do you want to save the changes?", MsgBoxStyle.YesNo, "Stage")
        If yesno <> 6 Then
            Exit Sub
        End If
        If (RedimOn = False) Then
            ReDim StageLineinfo(2000, 6)
            RedimOn = True
        End If


        ' Overwrites the selected stage's block in place; the stage count and the combo list are
        ' unchanged.
        Dim kstart As Integer = (CurrentStage) * Control(11)
        For i = 0 To Control(11) - 1

            For j = 0 To 6
                StageLineinfo(kstart + i, j) = LineInfo(i, j)
            Next

        Next i


    End Sub
    Sub Delete_This_Stage()

        If (CurrentStage = -1) Then
            Exit Sub
        End If

        Dim yesno As Integer = MsgBox("Do you want to delete this stage?", MsgBoxStyle.YesNo, "Stage")
        If yesno <> 6 Then
            Exit Sub
        End If

        If (RedimOn = False) Then
            ReDim StageLineinfo(2000, 6)
            RedimOn = True
        End If

        ' Moves every later stage down one block. Example: 5 stages with CurrentStage=1 gives
        ' nstage=3, so blocks 2, 3 and 4 copy into 1, 2 and 3. The old last block stays in the
        ' array but lies beyond the new count.
        Dim nstage = Control2(21) - (CurrentStage + 1)
        For j = 0 To nstage - 1
            Dim kstart As Integer = (CurrentStage + j) * Control(11)
            Dim kstart1 As Integer = kstart + Control(11)
            For i = 0 To Control(11) - 1

                For k = 0 To 6
                    StageLineinfo(kstart + i, k) = StageLineinfo(kstart1 + i, k)
                Next k

            Next i
        Next j

        Control2(21) -= 1
        VSMComboBox5 = True
        VSMain.ToolStripComboBox5.Items.Clear()

        ' The combo list is rebuilt from 1 to the new count so the labels stay consecutive after
        ' the removal.
        For i = 1 To Control2(21)
            VSMain.ToolStripComboBox5.Items.Add("Stage " & Str(i))
        Next

        VSMComboBox5 = False
    End Sub
    Sub Insert_This_Stage()

        If (CurrentStage = -1) Then
            Exit Sub
        End If
        Dim yesno As Integer = MsgBox("Do you want to insert this stage before stage" & Str(CurrentStage + 1) & "?", MsgBoxStyle.YesNo, "Stage")
        If yesno <> 6 Then
            Exit Sub
        End If
        If (RedimOn = False) Then
            ReDim StageLineinfo(2000, 6)
            RedimOn = True
        End If


        ' This counts the stages from the current one to the end, taken before the count is
        ' increased.
        Dim nStage = Control2(21) - (CurrentStage)
        Dim kcurr As Integer

        If (Control2(21) * Control(11) + Control(11) - 1 > StageLineinfo.GetUpperBound(0)) Then
            MsgBox("No room for another stage.", MsgBoxStyle.OkOnly, "Stage")
            Exit Sub
        End If

        Control2(21) += 1


        ' Copies from the top down so no block is overwritten before it moves. Example: 4 stages
        ' with CurrentStage=1 raise the count to 5, and then blocks 3→4, 2→3 and 1→2 are moved.
        ' That frees block 1 for LineInfo.
        For j = 0 To nStage - 1
            kcurr = Control2(21) - j

            Dim currentStageSecond As Integer = (kcurr - 1) * Control(11)
            Dim posiFirst As Integer = (kcurr - 2) * Control(11)

            For i = 0 To Control(11) - 1
                For k = 0 To 6
                    StageLineinfo(currentStageSecond + i, k) = StageLineinfo(posiFirst + i, k)
                Next k
            Next i
        Next j

        Dim kstart As Integer = (CurrentStage) * Control(11)
        For i = 0 To Control(11) - 1
            For j = 0 To 6
                StageLineinfo(kstart + i, j) = LineInfo(i, j)
            Next
        Next i

        VSMComboBox5 = True
        VSMain.ToolStripComboBox5.Items.Clear()
        For i = 1 To Control2(21)
            VSMain.ToolStripComboBox5.Items.Add("Stage " & Str(i))
        Next
        VSMComboBox5 = False

    End Sub

    ''' <summary>
    ''' For each element whose group has a nonzero PROPS column 10, averages VSTRE columns 0 and 1
    ''' over the 7 Gauss points. It negates the averages, picks one of three moduli, and stores its
    ''' absolute value divided by PROPS column 1 in Stifffactor(M). Elements that are skipped keep
    ''' their earlier Stifffactor.
    ''' </summary>
    Sub Consolidation_Modulus()
        NGAUS = 7 ' Number of Gauss points/dimension ' used for computing of compression

        Dim CPS, CFA, CFR, DS, ES01, ES12, ES23 As Single
        Dim SCVM, SCVP, COMPJ, SMB1 As Single
        Dim N1, INDE As Integer
        Dim KMOD1, KMOD2, KMOD3 As Integer
        KMOD1 = 0
        KMOD2 = 0
        KMOD3 = 0
        For M = 1 To NELEM
            N1 = LNODS(M, 0) 'Get elegroup # of Mth element
            If (PROPS(N1, 10) = 0) Then Continue For

            SCVM = 0.0
            SCVP = 0.0
            COMPJ = PROPS(N1, 1)
            CFA = PROPS(N1, 9)
            CFR = PROPS(N1, 10)
            CPS = PROPS(N1, 11)

            For I = 1 To NGAUS

                SCVM = SCVM + VSTRE(M, I, 0) ' sigma x
                SCVP = SCVP + VSTRE(M, I, 1) ' sigma y

            Next I

            SCVM = -SCVM / NGAUS ' sigma x 
            SCVP = -SCVP / NGAUS ' sigma y

            ' SMB1 is computed before the substitutions below, so it uses the raw averaged stress.
            SMB1 = CFA * SCVM ' if p< b1 then (re-loading modulus) DS<0 CSI=0
            INDE = 3 ' initial modulus (loading modulus)

            ' Case selection: 3 by default, 1 when SCVM >= CFA*SCVM, and 2 whenever SCVM+SCVP <=
            ' SMB1, which overrides 1.
            If (SCVM >= SMB1) Then
                INDE = 1 ' secondary modulus
            End If

            If (SCVM + SCVP <= SMB1) Then ' plastic modulus
                INDE = 2
            End If

            ' Nonpositive or zero values are replaced by PROPS column 4 divided by 10, so the
            ' logarithms below receive positive arguments.
            If (SCVM <= 0.0) Then
                SCVM = PROPS(N1, 4) / 10.0 ' p_int
            End If

            If (SCVP < 0.0) Then
                SCVP = -SCVP
            End If

            If (SCVP = 0.0) Then
                SCVP = PROPS(N1, 4) / 10.0
            End If

            Select Case INDE

                Case 1 ' secondary loading modulus
                    ' Worked example: SCVM=100, SCVP=100 and CFR=0.1 give
                    ' DS=log10(200)-log10(100)=0.301 and ES23=100/(0.1*0.301), about 3322.
                    DS = Math.Log10(SCVM + SCVP) - Math.Log10(SCVM)
                    ES23 = SCVP / (CFR * DS)
                    Stifffactor(M) = Math.Abs(ES23) / COMPJ
                    KMOD1 += 1
                Case 2 ' plastic loading modulus
                    DS = Math.Log10(SCVM + SCVP) - Math.Log10(SCVM)
                    ES12 = SCVP / (CPS * DS)
                    Stifffactor(M) = Math.Abs(ES12) / COMPJ
                    KMOD2 += 1
                Case 3 ' initial loading modulus
                    ' Compressibility is split at SMB1: CPS applies from SCVM up to SMB1, and CFR
                    ' applies from SMB1 up to SCVM+SCVP.
                    DS = CPS * Math.Log10(SMB1 / SCVM) + CFR * Math.Log10((SCVM + SCVP) / SMB1)
                    ES01 = SCVP / DS
                    Stifffactor(M) = Math.Abs(ES01) / COMPJ
                    KMOD3 += 1

            End Select

        Next M
    End Sub
End Module
