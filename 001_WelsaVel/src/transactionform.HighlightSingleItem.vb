' Selects and scrolls to the grid row for a one-based serial number, then recolours it; any
' exception is ignored.
Partial Class transactionform
    Inherits System.Windows.Forms.Form

    Public Sub Highlight_SingleItem(ByVal srno As Double)
        Try

            ' Converts the one-based serial to a zero-based row index.
            srno -= 1
            DGV.CurrentCell = DGV.Rows(srno).Cells(myDgvCurrentCellName)
            DGV.Rows(srno).Selected = True
            ' With 10 rows visible, index 25 makes row 20 the first shown; indexes up to 10 scroll
            ' to the top.
            DGV.FirstDisplayedScrollingRowIndex = IIf(srno > DGV.DisplayedRowCount(True), srno - (DGV.DisplayedRowCount(True) / 2), 0)
            DGV.Rows(srno).DefaultCellStyle.ForeColor = Color.Black
            DGV.DefaultCellStyle.SelectionForeColor = Color.Magenta
        Catch ex As Exception

        End Try
    End Sub

End Class
