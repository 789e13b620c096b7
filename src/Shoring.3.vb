' Computes one stage of the wall analysis: it splits the wall height into 121 nodes in
' InternalData and fills each node with the back and front soil layer, water flag and layer
' values. It then accumulates vertical stress on both sides and derives pressure columns from it.
' The stage-specific routines chosen by ShoringCase all read and extend the same module-level
' InternalData columns, so they must run after these columns are filled. The results then go to
' the Accumulated1 stage arrays, the results grid and the dbName2 table.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Imports System.Math
Imports VB = Microsoft.VisualBasic
Partial Module Shoring
	
	''' <summary>
	''' With the active error handler, any runtime error skips the failing statement and carries on,
	''' so a stage can finish with some columns left at their earlier values.
	''' </summary>
	Public Sub FindPress2()
		Dim i As Integer
		
		Dim Dbox As DataRow
		Dim updatecb As OleDbCommandBuilder
		Dim BackHope As Single
		Dim Cu As Integer
		Dim D As Integer
		Dim D2 As Integer
		Dim TempN As Single
		Dim Temp1 As Single
		Dim j As Integer
		Dim Cj1 As Single
		
		On Error GoTo Err_Renamed
		
		Shore.Cursor = System.Windows.Forms.Cursors.WaitCursor
		' Every column starts at zero because the later steps add onto existing values, such as
		' column 18 and column 42.
		For i = 0 To 120
			For j = 0 To 44
				InternalData(i, j) = 0
			Next 
		Next 
		
		'save some information to database
		Cj1 = WallLine(0, 4) 'Top Wall line
		If Multi = 1 Then
			WHeight = Cj1 - Y00
		Else
			WHeight = Cj1 - WallLine(0, 2)
		End If
		
		' Splits the height into 120 equal steps, so for a height of 30 each step is 0.25 and node
		' 120 sits at Cj1 - 30.
		InterDepth = WHeight / 120
		
		InternalData(0, 0) = Cj1
		For i = 1 To 120
			InternalData(i, 0) = Cj1 - i * InterDepth
		Next i
		
		Dredge = Cj1 - FrontSoil(0, 1)
		
		' With no dredge depth nothing is computed: the cursor is restored and the stored results
		' are left unchanged.
		If Dredge = 0 Then
			Shore.Cursor = System.Windows.Forms.Cursors.Arrow
			Exit Sub
		End If
		
		NWater = 0
		Control2(18) = 0
		For i = 0 To 120
			' The layer index moves down at most one layer per node and ends as one past the
			' current layer, which is why reads use Control2(18) - 1; a node exactly on a back
			' boundary already counts in the lower layer.
			If InternalData(i, 0) <= CDbl(BackSoil(Control2(18), 1)) And Control2(18) <= NBackline - 1 Then Control2(18) = Control2(18) + 1
			' Once a node is below the water level NWater stays 1, so every deeper node is flagged
			' as well.
			If InternalData(i, 0) < BWaterEle Then NWater = 1
			InternalData(i, 2) = NWater
			InternalData(i, 1) = CSng(BackSoil(Control2(18) - 1, 2))
			If Control2(18) = 0 Then
				For j = 3 To 8
					InternalData(i, j) = 0
				Next 
			Else
				InternalData(i, 1) = CSng(BackSoil(Control2(18) - 1, 2))
				For j = 3 To 8
					InternalData(i, j) = CSng(BackSoil(Control2(18) - 1, j))
				Next 
			End If
			
			' When column 12 of the soil row is zero, the value is derived from columns 13 and 14
			' as col13 / (InterDepth * (1 - col14^2)).
			Temp1 = SoilProp(CInt((CDbl(BackSoil(Control2(18) - 1, 2)) - 1)), 12)
			If Temp1 = 0 Then
				Temp1 = 1 - SoilProp(CInt((CDbl(BackSoil(Control2(18) - 1, 2)) - 1)), 14) ^ 2
				Temp1 = SoilProp(CInt((CDbl(BackSoil(Control2(18) - 1, 2)) - 1)), 13) / (InterDepth * Temp1)
			End If
			InternalData(i, 17) = Temp1 * WallLine(0, 11) * InterDepth
		Next i
		
		NWater = 0
		Control2(18) = 0
		For i = 0 To 120
			' Uses a strict comparison, so a front node lying exactly on a layer boundary stays in
			' the upper layer.
			If InternalData(i, 0) < CDbl(FrontSoil(Control2(18), 1)) And Control2(18) <= NFrontline - 1 Then Control2(18) = Control2(18) + 1
			' Nodes above the first front layer get layer 0, which later gives D2 = -1 and no
			' front stress.
			If InternalData(i, 0) < CDbl(FrontSoil(0, 1)) Then
				InternalData(i, 9) = CSng(FrontSoil(Control2(18) - 1, 2))
			Else
				InternalData(i, 9) = 0
			End If
			' Column 10 is written only below the water level; above it the column keeps its reset
			' zero.
			If InternalData(i, 0) < FWaterEle Then
				NWater = 1
				InternalData(i, 10) = NWater
			End If
			If Control2(18) = 0 Then
				For j = 11 To 16
					InternalData(i, j) = 0
				Next 
			Else
				For j = 11 To 16
					InternalData(i, j) = CSng(FrontSoil(Control2(18) - 1, j - 8))
				Next 
			End If
		Next i
		
		' This loop runs to 120, so node 120 gets back-side stress like every other node.
		For i = 0 To 120
			D = CInt(CSng(InternalData(i, 1) - 1))
			If InternalData(i, 2) = 0 Then
				TempN = InternalData(i, 3)
			Else
				TempN = InternalData(i, 4) - WNG(0)
				' When column 3 of the soil row is zero, the full column 4 value is used and the
				' node's water flag is cleared.
				If SoilProp(D, 3) = 0 Then
					TempN = InternalData(i, 4)
					InternalData(i, 2) = 0
				End If
				If TempN < 0 Then
					TempN = 0
				End If
			End If
			
			If i > 0 Then
				' Column 18 was reset to zero, so this is a running sum down the wall; three nodes
				' of 0.25 at a unit value of 20 give 5, 10 and 15.
				InternalData(i, 18) = InternalData(i - 1, 18) + InternalData(i, 18) + InterDepth * TempN
			Else
				InternalData(i, 18) = InternalData(i, 18) + InterDepth * TempN
			End If
			
			' Stress times column 6 less twice column 5 times the square root of column 6; with
			' stress 10, column 6 0.25 and column 5 2 this gives 2.5 - 2 = 0.5 before scaling.
			' Negative results are clamped to zero.
			InternalData(i, 19) = (InternalData(i, 18) * InternalData(i, 6) - 2 * InternalData(i, 5) * Sqrt(InternalData(i, 6))) * PartialF1(1)
			If InternalData(i, 19) < 0 Then
				InternalData(i, 19) = 0
			End If
			InternalData(i, 20) = (InternalData(i, 18) * InternalData(i, 7) + 2 * InternalData(i, 5) * Sqrt(InternalData(i, 6))) * PartialF1(1)
			InternalData(i, 21) = InternalData(i, 18) * InternalData(i, 8) * PartialF1(1)
		Next i
		' User pressure written to column 42 is added onto columns 19 and 21.
		If Control2(11) = 1 Then
			UserPressure()
			For i = 0 To 120
				InternalData(i, 19) = InternalData(i, 19) + InternalData(i, 42)
				InternalData(i, 21) = InternalData(i, 21) + InternalData(i, 42)
			Next 
		End If
		InternalData(0, 24) = 0
		' The front sum starts at node 1 because each step uses the elevation difference to the
		' node above it.
		For i = 1 To 120
			D2 = CInt(CSng(InternalData(i, 9) - 1))
			If D2 < 0 Then
				TempN = 0
			Else
				If InternalData(i, 10) = 0 Then
					TempN = InternalData(i, 11)
				Else
					TempN = InternalData(i, 12) - WNG(0)
					If SoilProp(D2, 3) = 0 Then
						TempN = InternalData(i, 12)
						InternalData(i, 10) = 0
					End If
					If TempN < 0 Then
						TempN = 0
					End If
				End If
			End If
			BackHope = InternalData(i - 1, 0) - InternalData(i, 0)
			InternalData(i, 24) = InternalData(i - 1, 24) + BackHope * TempN
			InternalData(i, 25) = (InternalData(i, 24) * InternalData(i, 14) - 2 * InternalData(i, 13) * Sqrt(InternalData(i, 14))) * PartialF1(0)
			InternalData(i, 26) = (InternalData(i, 24) * InternalData(i, 15) + 2 * InternalData(i, 13) * Sqrt(InternalData(i, 14))) * PartialF1(0)
			InternalData(i, 27) = InternalData(i, 24) * InternalData(i, 16) * PartialF1(0)
		Next i
		
		FindSurcharge2()
		
		FindFailure(Control3(2))
		
		Waterpressure(120, Control3(1))
		
		' Each case runs its own fixed sequence of routines over the filled columns, and
		' Control3(3) picks Winkler over the shear-moment routine.
		Select Case ShoringCase
			Case 0 'Discrete Case
				LateralPressure()
				If Multi = 1 Then
					MomenttoBottom()
					FX()
				Else
					MomenttoBottom2()
					FX2()
				End If
				Piping()
				Piping2()
				LateralPressure2()
				If Control3(3) = 1 Then
					Winkler()
				Else
					ShearMoment()
				End If
			Case 1 'Excavating Case1
				LateralPressure()
				MomenttoTie()
				Piping()
				Piping2()
				SafetyFactor1()
				LateralPressure2()
				If Control3(3) = 1 Then
					Winkler()
				Else
					ShearMoment()
				End If
				BracingTable()
			Case 2 'Excavating Case2
				LateralPressure()
				MomenttoTie()
				Piping()
				Piping2()
				SafetyFactor1()
				LateralPressure2()
				If Control3(3) = 1 Then
					Winkler()
				Else
					ShearMoment()
				End If
				If AutoLength = 1 Then
					Tieback2()
				Else
					Tieback()
				End If
				
				BracingTable()
				
			Case 3 'Bracing
				
				If NPressure = 3 Then 'User Lateral Pressure
					UserPressure()
					BracingForce3()
					SafetyFactor1()
					Piping()
					Piping2()
					If Control3(3) = 1 Then
						Winkler()
					Else
						ShearMoment2()
					End If
					If BracingType = 1 Then
						If AutoLength = 1 Then
							Tieback2()
							
						Else
							Tieback()
						End If
					End If
					
					BracingTable()
				Else 'NPressure = 1 or 2
					If NPressure = 2 Then
						SoilType()
						LateralPressure3()
					End If
					LateralPressure()
					If Multi = 1 Then
						BracingForce3()
						SafetyFactor1()
					Else
						BracingForce3()
					End If
					Piping()
					Piping2()
					LateralPressure4()
					If Control3(3) = 1 Then
						Winkler()
					Else
						ShearMoment2()
					End If
					
					BracingTable()
				End If
			Case 4
				'Bracing behined Excavation
				
				If NPressure = 3 Then 'User Lateral Pressure
					UserPressure()
					BracingForce3()
					SafetyFactor1()
					Piping()
					Piping2()
					If Control3(3) = 1 Then
						Winkler()
					Else
						ShearMoment2()
					End If
					If AutoLength = 1 Then
						Tieback2()
						
					Else
						Tieback()
					End If
					BracingTable()
				Else 'other merthod
					If NPressure = 2 Then
						SoilType()
						LateralPressure3()
					End If
					LateralPressure()
					BracingForce3()
					SafetyFactor1()
					Piping()
					Piping2()
					LateralPressure4()
					If Control3(3) = 1 Then
						Winkler()
					Else
						ShearMoment2()
					End If
					If AutoLength = 1 Then
						Tieback2()
						
					Else
						Tieback()
					End If
					BracingTable()
				End If
		End Select
		
		If WallLine(0, 8) = 1 Then 'Dead Man
			DeadMan()
		End If
		
		Ground_Loss = 0 'Surface Settlement
		Hdis = 0
		BackHope = 100000000.0#
		' Ground_Loss sums -column 37 times the step over rows 1 to mRow, and Hdis keeps the
		' elevation of the smallest column 37 value.
		For i = 1 To mRow
			Ground_Loss = Ground_Loss - InternalData(i, 37) * InterDepth
			If BackHope > InternalData(i, 37) Then
				BackHope = InternalData(i, 37)
				Hdis = InternalData(i, 0)
			End If
		Next i
		
		' Turns that elevation into a depth below the top wall line.
		Hdis = WallLine(0, 4) - Hdis
		
		Surface_Settlement()
		
		BackHope = (InternalData(0, 0) - InternalData(mRow, 0)) / 3
		' Scales column 42 so that twice SettleMax maps to one third of the computed wall span in
		' column 43.
		Temp1 = BackHope / (SettleMax * 2)
		BackHope = WallLine(0, 1)
		For i = 0 To mRow
			InternalData(i, 43) = WallLine(0, 4) - InternalData(i, 42) * Temp1
		Next i
		VSMain.ProgressBar1.Value = 95
		' The command builder lets daTemp.Update generate the delete and insert commands, so the
		' old rows are marked deleted and replaced in a single update.
		updatecb = New OleDbCommandBuilder(daTemp)
		Cu = dsTemp.Tables(dbName2).Rows.Count
		For i = 0 To Cu - 1
			dsTemp.Tables(dbName2).Rows(i).Delete()
		Next i
		
		'Set up station
		Temp1 = 2 * Dredge / mRow
		For i = 0 To mRow
			Accumulated1(IStage, i, 0) = InternalData(i, 0)
			Accumulated1(IStage, i, 1) = InternalData(i, 32)
			Accumulated1(IStage, i, 2) = InternalData(i, 34)
			Accumulated1(IStage, i, 3) = InternalData(i, 35)
			Accumulated1(IStage, i, 4) = InternalData(i, 37)
			Accumulated1(IStage, i, 5) = InternalData(i, 42)
			Accumulated1(IStage, i, 6) = WallLine(0, 1) + Temp1 * i
			
			Shoring_Results.DataGridView1.Rows.Add()
			Shoring_Results.DataGridView1.Rows.Item(Shoring_Results.DataGridView1.NewRowIndex - 1).Cells(0).Value = Format(InternalData(i, 0), "#.#0")
			Shoring_Results.DataGridView1.Rows.Item(Shoring_Results.DataGridView1.NewRowIndex - 1).Cells(1).Value = Format(InternalData(i, 32), "#.#0")
			Shoring_Results.DataGridView1.Rows.Item(Shoring_Results.DataGridView1.NewRowIndex - 1).Cells(2).Value = Format(InternalData(i, 34), "#.#0")
			Shoring_Results.DataGridView1.Rows.Item(Shoring_Results.DataGridView1.NewRowIndex - 1).Cells(3).Value = Format(InternalData(i, 35), "#.#0")
			Shoring_Results.DataGridView1.Rows.Item(Shoring_Results.DataGridView1.NewRowIndex - 1).Cells(4).Value = Format(InternalData(i, 37), "Scientific")
			Shoring_Results.DataGridView1.Rows.Item(Shoring_Results.DataGridView1.NewRowIndex - 1).Cells(5).Value = Format(InternalData(i, 42), "Scientific")
			Shoring_Results.DataGridView1.Rows.Item(Shoring_Results.DataGridView1.NewRowIndex - 1).Cells(6).Value = Format(WallLine(0, 1) + Temp1 * i, "#.#0")
			
			Dbox = dsTemp.Tables(dbName2).NewRow
			' Columns 0 to 41 are stored with two decimals, then 37, 42 and 44 are set in their
			' own formats.
			For D = 0 To 41
				Dbox.Item(D) = Format(InternalData(i, D), "0.00")
			Next D
			Dbox.Item(37) = Format(InternalData(i, 37), "Scientific")
			Dbox.Item(42) = Format(InternalData(i, 42), "Scientific")
			Dbox.Item(44) = Format(WallLine(0, 1) + Temp1 * i, "#.#0")
			dsTemp.Tables(dbName2).Rows.Add(Dbox)
		Next i
		
		daTemp.Update(dsTemp, dbName2)
		
		' Height and embedment are recomputed from the last result row, so they reflect the length
		' reached by the called routines.
		Temp1 = InternalData(mRow, 0)
		WHeight = Cj1 - Temp1
		Embedment = WHeight - Dredge
		
		Shore.Cursor = System.Windows.Forms.Cursors.Arrow
		i = CInt(WallLine(0, 6))
		D = CInt(WallLine(1, 6))
		LineInfo(i, D) = Temp1
		StageCount(IStage, 0) = 1
		StageCount(IStage, 1) = mRow
		StageCount(IStage, 2) = NBracing
		Arrange()
		PSMDraw()
' Reached either through the error handler or by falling through after PSMDraw.
Err_Renamed: 
		Resume Next
		VSMain.ProgressBar1.Value = 0
		VSMain.ProgressBar1.Visible = False
	End Sub
End Module
