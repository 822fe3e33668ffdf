Imports OfficeOpenXml
Imports OfficeOpenXml.Style

''' <summary>
''' Writes the heading of an EPPlus report sheet (the outstanding export): title lines merged
''' across ColumnCount columns, one under the other from RowIndex, and label/value boxes on the
''' current row.
''' </summary>
Public Class SheetBuilder
    Public Property Sheet As ExcelWorksheet
    Public Property RowIndex As Integer = 1
    Public Property ColumnCount As Integer = 1

    ''' <summary>Writes one centred title line across the report's width and moves to the next row.</summary>
    Public Sub AddTitleLine(ByVal text As String, ByVal fontSize As Single, ByVal bold As Boolean)
        Dim rng = Sheet.Cells(RowIndex, 1, RowIndex, ColumnCount)
        rng.Merge = True
        Sheet.Cells(RowIndex, 1).Value = text
        rng.Style.Font.Size = fontSize
        rng.Style.Font.Bold = bold
        rng.Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
        RowIndex += 1
    End Sub

    ''' <summary>
    ''' Writes a box in column col of the current row: the label in small type, then the value
    ''' (bold when asked), centred on one line, as the row is kept low. The caller merges the
    ''' box's columns first.
    ''' </summary>
    Public Sub AddInfoBox(ByVal col As Integer, ByVal label As String, ByVal value As String, ByVal bold As Boolean)
        Dim cell = Sheet.Cells(RowIndex, col)
        cell.RichText.Clear()
        Dim caption = cell.RichText.Add(label & "  ")
        caption.Size = 8
        caption.Bold = False
        Dim amount = cell.RichText.Add(value)
        amount.Size = 11
        amount.Bold = bold
        cell.Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
        cell.Style.VerticalAlignment = ExcelVerticalAlignment.Center
    End Sub
End Class
