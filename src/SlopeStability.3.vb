' Finds heights along piecewise-linear profiles and lays out starting x-positions for trial
' surfaces. Each height function scans a table of segment rows holding x1, y1, x2, y2 in columns 1
' to 4, takes the first row whose x-range holds the input and interpolates along it. The tables
' are BNDS with NTOP rows, LIMIT with NLIMIT rows, and LineInfo split into ranges by Control
' counts. INITIALPOINTS uses FINDY, FINDI and BLENGTH on BNDS to fill AINITIALPNT between STARTL
' and ENDL.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module SlopeStability

	''' <summary>
	''' Returns 0 when no row covers X1; a row matches only if column 1 is not above column 3, and
	''' at a shared vertex the lower-numbered row wins.
	''' </summary>
	Public Function FINDY(ByVal X1 As Single) As Single 'RETURNS HEIGHT OF THE SLOPE FOR A GIVEN INPUT OF X
		Dim I As Integer
		Dim B1 As Single
		Dim C As Single
		Dim A1 As Single
		C = 0
		For I = 1 To NTOP
			If (X1 >= BNDS(I, 1) And X1 <= BNDS(I, 3)) Then
				B1 = (BNDS(I, 2) - BNDS(I, 4)) / (BNDS(I, 1) - BNDS(I, 3))
				A1 = BNDS(I, 2) - B1 * BNDS(I, 1)
				C = B1 * X1 + A1
				Exit For
			End If
		Next I
		FINDY = C
	End Function

	Public Function FINDY2(ByVal X1 As Single) As Single 'FLAT
		Dim I As Integer
		Dim B1 As Single
		Dim C As Single
		Dim A1 As Single
		C = 0
		For I = 1 To NLIMIT
			If (X1 >= LIMIT(I, 1) And X1 <= LIMIT(I, 3)) Then
				B1 = (LIMIT(I, 2) - LIMIT(I, 4)) / (LIMIT(I, 1) - LIMIT(I, 3))
				A1 = LIMIT(I, 2) - B1 * LIMIT(I, 1)
				C = B1 * X1 + A1
				Exit For
			End If
		Next I
		FINDY2 = C
	End Function

	''' <summary>
	''' Gives the BNDS row FINDY would use for the same X1, or 0 when none covers it.
	''' </summary>
	Public Function FINDI(ByVal X1 As Single) As Integer 'FLAT
		Dim C, I As Integer
		C = 0
		For I = 1 To NTOP
			If (X1 >= BNDS(I, 1) And X1 <= BNDS(I, 3)) Then
				C = I
				Exit For
			End If
		Next I
		FINDI = C
	End Function

	Public Function FINDY3(ByVal X1 As Single) As Single 'FLAT
		Dim I As Integer
		Dim B1 As Single
		Dim C As Single
		Dim A1 As Single
		C = 0
		' Reads LineInfo rows 0 to Control(0)-1, the same rows FINDY4 treats as the dry slope.
		For I = 0 To Control(0) - 1
			If (X1 >= LineInfo(I, 1) And X1 <= LineInfo(I, 3)) Then
				B1 = (LineInfo(I, 2) - LineInfo(I, 4)) / (LineInfo(I, 1) - LineInfo(I, 3))
				A1 = LineInfo(I, 2) - B1 * LineInfo(I, 1)
				C = B1 * X1 + A1
				Exit For
			End If
		Next I
		FINDY3 = C
	End Function

	Public Function FINDY4(ByVal X1 As Single) As Single 'FINDY MODIFIED FOR USE WITH PIEZOMETRIC WATER TABLES
		Dim YT, YB As Single
		Dim I As Integer
		Dim B1 As Single
		Dim A1 As Single

		'COMPUTE HEIGHT OF DRY SLOPE PORTION
		For I = 0 To Control(0) - 1

			If (X1 >= LineInfo(I, 1) And X1 <= LineInfo(I, 3)) Then
				B1 = (LineInfo(I, 2) - LineInfo(I, 4)) / (LineInfo(I, 1) - LineInfo(I, 3))
				A1 = LineInfo(I, 2) - B1 * LineInfo(I, 1)
				YT = B1 * X1 + A1
				Exit For
			End If
		Next I

		' Starting YB at YT makes the result fall back to the slope height when no piezometric row
		' covers X1; YT stays 0 if no slope row matched.
		YB = YT
		'COMPUTE HEIGHT OF PIEZOMETRIC SLOPE PORTION
		For I = Control(1) To Control(1) + Control(2) - 1
			If (X1 >= LineInfo(I, 1) And X1 <= LineInfo(I, 3)) Then
				B1 = (LineInfo(I, 2) - LineInfo(I, 4)) / (LineInfo(I, 1) - LineInfo(I, 3))
				A1 = LineInfo(I, 2) - B1 * LineInfo(I, 1)
				YB = B1 * X1 + A1
				Exit For
			End If
		Next I

		FINDY4 = YT
		'FOR IP=30 DON'T CHOOSE YB EVEN IF IT IS LOWER  (THIS ELIMINATES PROBLEMS AT EDGES OF PIEZOMETRIC TABLE WHERE IF YB IS USED THE STEP IN THE PIEZOMETRIC DATA CAN CAUSE PROBLEMS)
		If Control(20) = 30 Or Control(20) = 29 Then Exit Function
		' Otherwise the lower height wins, e.g. slope 12 and water 9 gives 9.
		If YB < YT Then FINDY4 = YB
	End Function

	Public Function FINDY5(ByVal X1 As Single) As Single 'RETURNS HEIGHT OF THE SLOPE FOR A GIVEN INPUT OF X
		Dim I As Integer
		Dim B1 As Single
		Dim C As Single
		Dim A1 As Single
		' With no covering piezometric row, FYmax is returned rather than 0.
		C = FYmax
		
		For I = Control(1) To Control(1) + Control(2) - 1
			If (X1 >= LineInfo(I, 1) And X1 <= LineInfo(I, 3)) Then
				B1 = (LineInfo(I, 2) - LineInfo(I, 4)) / (LineInfo(I, 1) - LineInfo(I, 3))
				A1 = LineInfo(I, 2) - B1 * LineInfo(I, 1)
				C = B1 * X1 + A1
				Exit For
			End If
		Next I
		FINDY5 = C
	End Function
	Public Sub INITIALPOINTS()
		Dim X1, X2, XINC As Single
		Dim TOTLEN, L(20) As Single
		Dim K, M, I, NUMPTS, SEGCOUNT, J, L2 As Integer
		X1 = FINDY(STARTL)
		X2 = FINDY(ENDL)
		M = FINDI(STARTL)
		I = FINDI(ENDL)
		' With both ends on one segment, spacing is uniform and the ends move in by a tenth of a
		' step, e.g. STARTL 0, ENDL 10, NIPT 6 gives XINC 2 and points 0.2, 2.2, 4.2, 6.2, 8.2,
		' 9.8.
		If M = I Then
			If NIPT - 1 <> 0 Then XINC = (ENDL - STARTL) / (NIPT - 1)
			AINITIALPNT(1) = STARTL + XINC / 10.0
			AINITIALPNT(NIPT) = ENDL - XINC / 10.0
			For K = 2 To NIPT - 1
				AINITIALPNT(K) = AINITIALPNT(K - 1) + XINC
			Next K
		ElseIf (I - M = 1) Then
			L(1) = BLENGTH(STARTL, BNDS(M, 3), X1, BNDS(M, 4))
			L(2) = BLENGTH(ENDL, BNDS(I, 1), X2, BNDS(I, 2))
			' Points are shared by sloped length, truncated; e.g. L(1)=3, L(2)=7, NIPT 10 puts 3
			' points on the first segment.
			NUMPTS = CInt(System.Math.Truncate(L(1) / (L(1) + L(2)) * NIPT))
			If (NUMPTS - 1) <> 0 Then XINC = (BNDS(M, 3) - STARTL) / (NUMPTS - 1)
			AINITIALPNT(1) = STARTL
			AINITIALPNT(NIPT) = ENDL
			For K = 2 To NUMPTS
				AINITIALPNT(K) = AINITIALPNT(K - 1) + XINC
			Next K
			NUMPTS = NIPT - NUMPTS
			If (NUMPTS - 1) <> 0 Then XINC = (ENDL - BNDS(I, 1)) / NUMPTS
			' After the loop K is one past NUMPTS, so filling resumes at the next unused slot.
			NUMPTS = K
			For K = NUMPTS To NIPT - 1
				AINITIALPNT(K) = AINITIALPNT(K - 1) + XINC
			Next K
		Else
			SEGCOUNT = I - M + 1
			L(1) = BLENGTH(STARTL, BNDS(M, 3), X1, BNDS(M, 4))
			L(SEGCOUNT) = BLENGTH(ENDL, BNDS(I, 1), X2, BNDS(I, 2))
			TOTLEN = L(1) + L(SEGCOUNT)
			J = 1
			For K = M + 1 To I - 1
				J = J + 1
				L(J) = BLENGTH(BNDS(K, 1), BNDS(K, 3), BNDS(K, 2), BNDS(K, 4))
				TOTLEN = TOTLEN + L(J)
			Next K
			' CInt rounds here rather than truncating, so the per-segment counts need not sum to
			' NIPT; the final loop fills the remaining slots up to NIPT-1.
			NUMPTS = CInt(L(1) / TOTLEN * NIPT)
			If NUMPTS <> 0 Then XINC = (BNDS(M, 3) - STARTL) / NUMPTS
			AINITIALPNT(1) = STARTL
			AINITIALPNT(NIPT) = ENDL
			For K = 2 To NUMPTS + 1
				AINITIALPNT(K) = AINITIALPNT(K - 1) + XINC
			Next K
			NUMPTS = K
			J = 1
			For L2 = M + 1 To I - 1
				J = J + 1
				SEGCOUNT = CInt(L(J) / TOTLEN * NIPT)
				If SEGCOUNT <> 0 Then XINC = (BNDS(L2, 3) - BNDS(L2, 1)) / SEGCOUNT
				For K = NUMPTS To NUMPTS + SEGCOUNT - 1
					AINITIALPNT(K) = AINITIALPNT(K - 1) + XINC
				Next K
				NUMPTS = K
			Next L2
			SEGCOUNT = NIPT - NUMPTS + 1
			If SEGCOUNT <> 0 Then XINC = (ENDL - BNDS(I, 1)) / SEGCOUNT
			For K = NUMPTS To NIPT - 1
				AINITIALPNT(K) = AINITIALPNT(K - 1) + XINC
			Next K
		End If

	End Sub
	 
	''' <summary>
	''' Straight-line distance; both x values come first, then both y values.
	''' </summary>
	Public Function BLENGTH(ByVal X1 As Single, ByVal X2 As Single, ByVal Y1 As Single, ByVal Y2 As Single) As Single
		BLENGTH = System.Math.Sqrt((X1 - X2) * (X1 - X2) + (Y1 - Y2) * (Y1 - Y2))
	End Function
End Module
