' Stand-in for TRIGRS, the outside program for rainfall infiltration and slope stability on a grid.
' It reads tr_in.txt (written by tr_in_Writer) from the current folder and the slope, zone, depth and
' water-table grids it names, and writes the listing Read_Z_fs reads: for every cell, in row order, a
' line with the cell number and the output time, then nzs + 1 lines of depth, pressure head, initial
' pressure head, pore pressure, slope angle and factor of safety. Rainfall is not modelled: the
' values are those of a steady infinite slope with the initial water table at depth d, pressure head
' (Z - d) cos^2(slope) and FS = tan(phi) / tan(slope) + (c - p uww tan(phi)) / (uws Z sin(slope)
' cos(slope)), at most 10 as in TRIGRS.
Module TRIGRS
    Dim Lines() As String

    Sub Main()
        Lines = IO.File.ReadAllLines("tr_in.txt")
        ' Line 6: nzs, mmax, nper, zmin, uww, t, zones. Each zone then takes three lines: its number,
        ' a caption, and cohesion, phi, unit weight, ...
        Dim V() As String = Lines(5).Split(","c)
        Dim Nzs As Integer = CInt(Val(V(0))), Uww As Double = Val(V(4)), T As String = Trim(V(5))
        Dim Zones As Integer = CInt(Val(V(6)))
        Dim C(Zones), Phi(Zones), Uws(Zones) As Double
        Dim Z As Integer
        For Z = 1 To Zones
            V = Lines(10 + 3 * (Z - 1)).Split(","c)
            C(Z) = Val(V(0))
            Phi(Z) = Val(V(1)) * Math.PI / 180
            Uws(Z) = Val(V(2))
        Next
        Dim Slope(,) As Double = ReadGrid(After("(slofil)")), Zone(,) As Double = ReadGrid(After("(zonfil)"))
        Dim Zmax(,) As Double = ReadGrid(After("(zfil)")), Depth(,) As Double = ReadGrid(After("(depfil)"))

        Dim Out As New IO.StreamWriter(LocalPath(After("(folder)") & "TRlist_z_p_fs_" & After("(suffix)") & ".txt"), False)
        Out.WriteLine("TRIGRS stand-in: steady infinite slope, initial water table")
        Out.WriteLine(Lines(1))
        Out.WriteLine("Cell, time; then Z, p, p0, u, slope, FS")
        Out.WriteLine("Z p p0 u slope FS")
        Dim R, K, I, Cell As Integer, B, Zi, P, Fs As Double
        For R = 0 To Slope.GetLength(0) - 1
            For K = 0 To Slope.GetLength(1) - 1
                Cell = Cell + 1
                Out.WriteLine(Cell & " " & T)
                Z = CInt(Zone(R, K))
                B = Slope(R, K) * Math.PI / 180
                For I = 0 To Nzs
                    Zi = Zmax(R, K) * I / Nzs
                    P = (Zi - Depth(R, K)) * Math.Cos(B) ^ 2
                    Fs = 10
                    If Z >= 1 And Z <= Zones And B > 0 And Zi > 0 Then
                        Fs = Math.Min(10, Math.Tan(Phi(Z)) / Math.Tan(B) + (C(Z) - P * Uww * Math.Tan(Phi(Z))) / (Uws(Z) * Zi * Math.Sin(B) * Math.Cos(B)))
                    End If
                    Out.WriteLine(Num(Zi) & " " & Num(P) & " " & Num(P) & " " & Num(P * Uww) & " " & Num(Slope(R, K)) & " " & Num(Fs))
                Next
            Next
        Next
        Out.Close()
    End Sub

    ' The line after the first caption that contains Key.
    Function After(ByVal Key As String) As String
        Dim I As Integer
        For I = 0 To Lines.Length - 2
            If Lines(I).Contains(Key) Then Return Trim(Lines(I + 1))
        Next
        Return ""
    End Function

    ' An ASCII grid: six header lines (ncols, nrows, corner, cell size, no-data value), then nrows rows.
    Function ReadGrid(ByVal Name As String) As Double(,)
        Dim G() As String = IO.File.ReadAllLines(LocalPath(Name))
        Dim Cols As Integer = CInt(Val(G(0).Substring(5))), Rows As Integer = CInt(Val(G(1).Substring(5)))
        Dim Grid(Rows - 1, Cols - 1) As Double, R, K As Integer
        For R = 0 To Rows - 1
            Dim F() As String = G(6 + R).Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            For K = 0 To Cols - 1
                Grid(R, K) = Val(F(K))
            Next
        Next
        Return Grid
    End Function

    ' The names in tr_in.txt use "\" between folders.
    Function LocalPath(ByVal Name As String) As String
        Return Name.Replace("\"c, IO.Path.DirectorySeparatorChar)
    End Function

    Function Num(ByVal X As Double) As String
        Return X.ToString("0.00000E+00", Globalization.CultureInfo.InvariantCulture)
    End Function
End Module
