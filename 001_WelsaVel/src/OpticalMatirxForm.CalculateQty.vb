Partial Public Class OpticalMatirxForm
    ''' <summary>
    ''' Totals the matrix: each power row's cells (read through sumString, so "L1+R1" counts 2)
    ''' go into its total column, each power column's cells into the total row, and the total
    ''' row's total is the whole quantity. Row 0 (the powers across) and the lead columns (the
    ''' powers down and the eye) are left out.
    ''' </summary>
    Private Sub CalculateQty()
        If DGV.Rows.Count < 3 OrElse Not DGV.Columns.Contains("total") Then Exit Sub
        Dim lead As Integer = IIf(DGV.Columns.Contains("cyl"), 3, 2)
        Dim lastRow As Integer = DGV.Rows.Count - 1
        Dim totalCol As Integer = DGV.Columns("total").Index
        Dim colSums(totalCol) As Double
        Dim grand As Double = 0
        For i As Integer = 1 To lastRow - 1
            Dim rowSum As Double = 0
            For j As Integer = lead To totalCol - 1
                Dim q As Double = sumString(DGV.Rows(i).Cells(j).Value & String.Empty)
                rowSum += q
                colSums(j) += q
            Next
            DGV.Rows(i).Cells(totalCol).Value = IIf(rowSum = 0, "", rowSum)
            grand += rowSum
        Next
        For j As Integer = lead To totalCol - 1
            DGV.Rows(lastRow).Cells(j).Value = IIf(colSums(j) = 0, "", colSums(j))
        Next
        DGV.Rows(lastRow).Cells(totalCol).Value = grand
    End Sub
End Class
