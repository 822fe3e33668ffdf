Imports System.Drawing.Printing

Partial Public Class WineReportsForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prints the parcha grid as it stands: the company and title on top, the column groups
    ''' (the header labels' texts) and the size captions of grid row 0, then rowPerPage grid rows a
    ''' page from curRow (1-based, so 2 is the first row after the captions). Only visible
    ''' columns print, their grid widths scaled to the page.
    ''' </summary>
    Public Sub report_SummaryPrint(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        Dim groups As New Dictionary(Of String, String) From {{"opq", lblOpening.Text}, {"rpq", lblReceipt.Text}, {"tpq", lblTotal.Text},
            {"cpq", lblClosing.Text}, {"spq", lblSale.Text}, {"rtpq", lblRateH.Text}, {"apq", lblAmountH.Text}, {"amount", Label8.Text}}
        PrintParchaPage(e, DGV, lblTitle.Text & "  " & Format(myDateFrom, "dd-MM-yyyy") & " To " & Format(myDateTo, "dd-MM-yyyy"), groups, curRow, curPage, rowPerPage)
    End Sub

    ''' <summary>
    ''' One page of a parcha grid (the report's, or the parcha's own, whose columns are the same):
    ''' the title, the group captions over their first size column, the captions row, then the
    ''' rows from curRow; curRow and curPage are the caller's.
    ''' </summary>
    Friend Shared Sub PrintParchaPage(e As PrintPageEventArgs, DGV As DataGridView, title As String, groups As Dictionary(Of String, String), ByRef curRow As Double, ByRef curPage As Integer, rowPerPage As Integer)
        Dim g As Graphics = e.Graphics
        Dim left As Single = e.MarginBounds.Left - 60, width As Single = e.MarginBounds.Width + 120
        Dim y As Single = e.MarginBounds.Top - 60
        Dim fHead As New Font("Arial", 12, FontStyle.Bold)
        Dim fText As New Font("Arial", 8)
        Dim fBold As New Font("Arial", 8, FontStyle.Bold)
        Dim lineH As Single = fText.GetHeight(g) + 6

        Dim cols As New List(Of DataGridViewColumn)
        Dim gridW As Single = 0
        For Each c As DataGridViewColumn In DGV.Columns
            If c.Visible Then cols.Add(c) : gridW += c.Width
        Next
        If cols.Count = 0 OrElse gridW = 0 Then Exit Sub
        Dim scale As Single = width / gridW
        Dim x(cols.Count) As Single
        x(0) = left
        For i As Integer = 0 To cols.Count - 1
            x(i + 1) = x(i) + cols(i).Width * scale
        Next

        g.DrawString(compname, fHead, Brushes.Black, left, y)
        y += fHead.GetHeight(g) + 2
        g.DrawString(title & "   Page " & curPage & " of " & totalPage, fBold, Brushes.Black, left, y)
        y += lineH + 4

        ' Group captions over their first size column.
        For i As Integer = 0 To cols.Count - 1
            Dim key As String = cols(i).Name.ToLower
            If groups.ContainsKey(key) Then g.DrawString(groups(key), fBold, Brushes.Black, x(i) + 2, y)
        Next
        y += lineH
        g.DrawLine(Pens.Black, left, y, left + width, y)
        PrintGridRow(g, DGV.Rows(0), cols, x, y, fBold)
        y += lineH
        g.DrawLine(Pens.Black, left, y, left + width, y)

        Dim printed As Integer = 0
        While curRow <= DGV.Rows.Count And printed < rowPerPage
            PrintGridRow(g, DGV.Rows(CInt(curRow) - 1), cols, x, y, fText)
            y += lineH
            curRow += 1
            printed += 1
        End While
        g.DrawLine(Pens.Black, left, y, left + width, y)

        If curRow <= DGV.Rows.Count Then
            curPage += 1
            e.HasMorePages = True
        Else
            ' Ready for the next rendering of the same document (preview, then print).
            e.HasMorePages = False
            curRow = 2
            curPage = 1
        End If
    End Sub

    Private Shared Sub PrintGridRow(g As Graphics, row As DataGridViewRow, cols As List(Of DataGridViewColumn), x() As Single, y As Single, f As Font)
        For i As Integer = 0 To cols.Count - 1
            Dim s As String = row.Cells(cols(i).Index).Value & String.Empty
            If s.Length = 0 Then Continue For
            Dim w As Single = g.MeasureString(s, f).Width
            If i < 2 Then
                g.DrawString(s, f, Brushes.Black, New RectangleF(x(i) + 2, y, x(i + 1) - x(i) - 2, f.GetHeight(g) + 2))
            Else
                g.DrawString(s, f, Brushes.Black, x(i + 1) - w - 2, y)
            End If
        Next
    End Sub
End Class
