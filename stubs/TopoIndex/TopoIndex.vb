' Stand-in for TopoIndex, the outside program that numbers the cells of a grid and their downslope
' neighbours for TRIGRS. It reads tpx_in.txt (written by tpx_in_Writer) from the current folder and
' writes TopoIndexLog.txt with the cell counts tr_in_Writer reads. Every cell of the grid is taken as
' a data cell that drains to one downslope cell.
Module TopoIndex
    Sub Main()
        Dim Lines() As String = IO.File.ReadAllLines("tpx_in.txt")
        ' Line 4: rows, columns, flow-direction numbering scheme.
        Dim Counts() As String = Lines(3).Split(","c)
        Dim Rows As Integer = CInt(Val(Counts(0))), Cols As Integer = CInt(Val(Counts(1)))
        Dim Log As New IO.StreamWriter("TopoIndexLog.txt", False)
        Log.WriteLine(" TopoIndex stand-in: " & Lines(1))
        Log.WriteLine(" Data cells, Rows, Columns, Downslope cells")
        Log.WriteLine(" " & Rows * Cols & " " & Rows & " " & Cols & " " & Rows * Cols)
        Log.Close()
    End Sub
End Module
