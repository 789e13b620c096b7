' Writes the TRIGRS control file tr_in.txt from the grid counts in TopoIndexLog.txt and the
' module's soil, zone and rainfall settings, then reads a listing file from the same Data\ folder
' with the same VSRain suffix into Z_fs. Both routines pass values through the shared CString
' array: Get_Text7 fills it from a text line, and One_Line_String is called with the highest slot
' just filled. tr_in_Writer sets the working directory to VSPath, and Read_Z_fs opens its file by
' a relative path, so it depends on that directory being current.
Imports System.Math
Partial Module SlopeStability


    Public Sub tr_in_Writer()
        ' Any failing statement is skipped and the next one runs, but if the count line cannot be
        ' read from the log, an exception is raised and tr_in.txt is not written.
        On Error Resume Next
        ChDir(VSPath)

        My.Computer.FileSystem.CopyFile("TopoIndexLog.txt", "TopoIndexLog-1.txt")
        Dim mystreamreader As New System.IO.StreamReader("TopoIndexLog-1.txt")
        Dim TempText As String
        Dim ncol, nrow, imax, txmax, zone, soil, i As Integer
        Dim found As Boolean = False
        ' If the copy could not be opened, Resume Next leaves the reader Nothing; the IsNot
        ' Nothing test then skips the loop, found stays False and the throw below is reached.
        Do While mystreamreader IsNot Nothing AndAlso mystreamreader.Peek <> -1

            TempText = mystreamreader.ReadLine()
            ' The header must match exactly, leading space included; the next line holds data
            ' cells, rows, columns and downslope cells in that order.
            If TempText = " Data cells, Rows, Columns, Downslope cells" Then
                TempText = mystreamreader.ReadLine()
                Get_Text7(TempText)
                imax = Val(CString(0))
                nrow = Val(CString(1))
                ncol = Val(CString(2))
                txmax = Val(CString(3))
                found = True
                Exit Do
            End If
        Loop
        mystreamreader.Close()
        My.Computer.FileSystem.DeleteFile("TopoIndexLog-1.txt")
        If Not found Then
            ' Error handling is switched back on first, otherwise Resume Next would swallow the
            ' Throw and an incomplete tr_in.txt would be written.
            On Error GoTo 0
            Throw New System.IO.IOException("Data cell counts not found in TopoIndexLog.txt")
        End If

        Dim TRIN As New System.IO.StreamWriter("tr_in.txt", False)
        TRIN.WriteLine("Name of project (up to 255 characters)")
        TRIN.WriteLine("TRIGRS, version 2, Visual Slope")

        TRIN.WriteLine("imax, row, col, nwf, tx, nmax")
        ' The four counts from the log are written unchanged; nwf is fixed at 1 and nmax at 30.
        CString(0) = imax
        CString(1) = nrow
        CString(2) = ncol
        CString(3) = txmax
        CString(4) = 1
        CString(5) = 30
        TRIN.WriteLine(One_Line_String(5))

        TRIN.WriteLine("nzs, mmax, nper,  zmin,  uww,     t, zones")

        zmin = 0.001
        uww = WNG(0)
        ' For example, Valuemax 3 and dX_dY 0.1 give nzs = 30.
        nzs = Valuemax / dX_dY
        ' mmax, zmax, Waterdepth and rizero are all set negative, so the If blocks near the end
        ' always add the depth, water table and infiltration grid file names.
        mmax = -1000
        CString(0) = nzs
        CString(1) = mmax
        CString(2) = nper
        CString(3) = zmin
        CString(4) = uww
        CString(5) = t_second
        CString(6) = zones
        TRIN.WriteLine(One_Line_String(6))
        TRIN.WriteLine("zmax,   depth,   rizero,  Min_Slope_Angle (degrees)")
        zmax = -3.001
        Waterdepth = -2.4
        rizero = -0.000000001
        CString(0) = zmax
        CString(1) = Waterdepth
        CString(2) = rizero
        CString(3) = 0 ' Min_Slope_Angle
        TRIN.WriteLine(One_Line_String(3))

        For zone = 1 To zones
            CString(0) = "zone"
            CString(1) = zone
            TRIN.WriteLine(One_Line_String(1))
            TRIN.WriteLine("cohesion,phi,  uws,   diffus,   K-sat, Theta-sat,Theta-res,Alpha")
            ' SoilZone returns a 1-based soil number, while SoilProp rows start at 0, hence soil -
            ' 1.
            soil = SoilZone(zone)
            CString(0) = SoilProp(soil - 1, 2)
            CString(1) = SoilProp(soil - 1, 3)
            CString(2) = SoilProp(soil - 1, 0)
            ' Diffusivity is taken as ten times K-sat, so K-sat 1E-05 gives diffus 1E-04.
            CString(3) = SoilProp(soil - 1, 11) * 10
            CString(4) = SoilProp(soil - 1, 11) ' K-sat
            CString(5) = 0.45   ' Theta-sat
            CString(6) = 0.055  ' Theta-res
            ' For example, Valuemax 2 gives alpha 5.
            CString(7) = 10 / Valuemax   'alpha
            TRIN.WriteLine(One_Line_String(7))
        Next zone
        TRIN.WriteLine("cri(1), cri(2), ..., cri(nper)")
        ' One rainfall intensity per period fills slots 0 to nper - 1, so the line is written with
        ' index nper - 1.
        For i = 0 To nper - 1

            CString(i) = precipitation(i, 0)
        Next
        TRIN.WriteLine(One_Line_String(nper - 1))
        TRIN.WriteLine("capt(1), capt(2), ..., capt(n), capt(n+1)")
        ' capt has nper + 1 entries starting at 0; with nper = 3 it is 0, precipitation(0,1),
        ' precipitation(1,1), precipitation(2,1).
        CString(0) = 0
        For i = 1 To nper

            CString(i) = precipitation(i - 1, 1)
        Next
        TRIN.WriteLine(One_Line_String(nper))
        TRIN.WriteLine("File name of slope angle grid (slofil)")
        TRIN.WriteLine("Data\slope.txt")
        TRIN.WriteLine("File name of property zone grid (zonfil)")
        TRIN.WriteLine("Data\zones.txt")
        If mmax < 0 Then
            TRIN.WriteLine("File name of depth grid (zfil)")
            TRIN.WriteLine("Data\zmax.txt")
        End If
        If Waterdepth < 0 Then
            TRIN.WriteLine("File name of initial depth of water table grid   (depfil)")
            TRIN.WriteLine("Data\depthwt.txt")
        End If

        If rizero < 0 Then
            TRIN.WriteLine("File name of initial infiltration rate grid   (rizerofil)")
            TRIN.WriteLine("Data\rizero.txt")
        End If

        TRIN.WriteLine("List of file name(s) of rainfall intensity for each period, (rifil())")
        For i = 1 To nper
            ' Str puts a leading space before positive numbers; Trim removes it, giving ri1.txt,
            ' ri2.txt and so on.
            TempText = "ri" + Trim(Str(i)) + ".txt"
            TRIN.WriteLine(TempText)
        Next

        TRIN.WriteLine("File name of grid of D8 runoff receptor cell numbers (nxtfil)")
        TRIN.WriteLine("Data\TIdscelGrid_VSRain.txt")
        TRIN.WriteLine("File name of list of defining runoff computation order (ndxfil)")
        TRIN.WriteLine("Data\TIcelindxList_VSRain.txt")
        TRIN.WriteLine("File name of list of all runoff receptor cells  (dscfil)")
        TRIN.WriteLine("Data\TIdscelList_VSRain.txt")

        TRIN.WriteLine("File name of list of runoff weighting factors  (wffil)")
        TRIN.WriteLine("Data\TIwfactorList_VSRain.txt")
        TRIN.WriteLine("Folder where output grid files will be stored  (folder)")
        TRIN.WriteLine("Data\")
        TRIN.WriteLine("Identification code to be added to names of output files (suffix)")
        TRIN.WriteLine("VSRain")
        TRIN.WriteLine("Save grid files of runoff? Enter T (.true.) or F (.false.)")
        TRIN.WriteLine("T")
        TRIN.WriteLine("Save grid of minimum factor of safety? Enter Enter T (.true.) or F (.false.)")
        TRIN.WriteLine("T")
        TRIN.WriteLine("Save grid of depth of minimum factor of safety? Enter Enter T (.true.) or F (.false.)")
        TRIN.WriteLine("T")
        TRIN.WriteLine("Save grid of pore pressure at depth of minimum factor of safety? Enter Enter T (.true.) or F (.false.)")
        TRIN.WriteLine("T")
        TRIN.WriteLine("Save grid files of actual infiltration rate? Enter T (.true.) or F (.false.)")
        TRIN.WriteLine("T")
        TRIN.WriteLine("Save grid files of unsaturated zone basal flux? Enter T (.true.) or F (.false.)")
        TRIN.WriteLine("F")
        TRIN.WriteLine("Save listing of pressure head and factor of safety ('flag'? (Enter -2 detailed, -1 normal, 0 none)")
        TRIN.WriteLine("-2")
        TRIN.WriteLine("Number of times to save output grids")
        TRIN.WriteLine("1")
        TRIN.WriteLine("Times of output grids")
        ' The single output time is t_second, the same value written as t above.
        TRIN.WriteLine(Trim(Str(t_second)))
        TRIN.WriteLine("Skip other timesteps? Enter T (.true.) or F (.false.)")
        TRIN.WriteLine("F")
        TRIN.WriteLine("Use analytic solution for fillable porosity?  Enter T (.true.) or F (.false.)")
        TRIN.WriteLine("T")
        TRIN.WriteLine("Estimate positive pressure head in rising water table zone (i.e. in lower part of unsat zone)?  Enter T (.true.) or F (.false.)")
        TRIN.WriteLine("T")
        TRIN.WriteLine("Use psi0=-1/alpha? Enter T (.true.) or F (.false.) (False selects the default value, psi0=0)")
        TRIN.WriteLine("F")
        TRIN.WriteLine("Log mass balance results?   Enter T (.true.) or F (.false.)")
        TRIN.WriteLine("T")
        TRIN.WriteLine("Flow direction (enter 'gener', 'slope', or 'hydro')")
        TRIN.WriteLine("gener")
        TRIN.WriteLine("Add steady background flux to transient infiltration rate to prevent drying beyond the initial conditions during periods of zero infiltration?")
        TRIN.WriteLine("T")
        TRIN.Close()

    End Sub
    ''' <summary>
    ''' Reads the listing in fixed-size blocks of one header line plus nzs + 1 data lines and keeps
    ''' three columns of the last block in each of the final 30 groups.
    ''' </summary>
    Public Sub Read_Z_fs()
        Dim strbuf As String
        Dim i, j As Integer
        Dim k, chord, ptint As Integer

        Dim mystreamreader As New System.IO.StreamReader("Data\TRlist_z_p_fs_VSRain.txt")
        ' The first four lines are file headers and are discarded.
        For j = 1 To 4
            strbuf = mystreamreader.ReadLine
        Next j
        Dim k2 As Integer = 1
        chord = 0
        ' Counts the blocks whose header begins with 1 into chord; the loop stops on the first
        ' header beginning with 2, which has then already been consumed.
        Do While CInt(k2) = 1
            strbuf = mystreamreader.ReadLine
            strbuf = Trim(strbuf)
            Get_Text7(strbuf)
            k2 = Val(CString(0))
            If CInt(k2) = 2 Then Exit Do
            For i = 0 To nzs

                strbuf = mystreamreader.ReadLine
            Next i
            chord = chord + 1
        Loop

        ' emp stops the first block below from reading a header again, since the counting loop
        ' already read it.
        Dim emp As Integer = 0

        ' Skips groups 2 to 30, assuming each holds chord blocks like the first; if chord is 0,
        ' nothing is skipped or stored and Z_fs stays all zero.
        For k = 2 To 30
            For ptint = 1 To chord
                If emp > 0 Then
                    strbuf = mystreamreader.ReadLine
                End If
                emp = 1
                For i = 0 To nzs
                    strbuf = mystreamreader.ReadLine
                Next i
            Next ptint
        Next k

        ' Sized for depth index 0 to nzs, 30 groups and three values; ReDim without Preserve
        ' clears earlier contents.
        ReDim Z_fs(nzs, 0 To 29, 0 To 2)

        For k = 0 To 29
            For ptint = 1 To chord
                strbuf = mystreamreader.ReadLine
                For i = 0 To nzs
                    strbuf = mystreamreader.ReadLine

                    ' Only the last block of each group is stored, although every block must still
                    ' be read to advance the file.
                    If ptint = chord Then
                        Get_Text7(strbuf)
                        Z_fs(i, k, 0) = Val(CString(0))
                        Z_fs(i, k, 1) = Val(CString(1))
                        ' Fields 0, 1 and 5 of each data line go into slots 0, 1 and 2.
                        Z_fs(i, k, 2) = Val(CString(5))
                    End If
                Next i


            Next ptint
        Next k
        ' Keeps Valuemin below Valuemax; Valuemin 3.5 with Valuemax 3 becomes 2.9.
        If Valuemin > Valuemax Then Valuemin = Valuemax - 0.1
        mystreamreader.Close()

    End Sub
End Module
