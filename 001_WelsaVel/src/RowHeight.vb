''' <summary>
''' Grid row sizes, given as the points FormatDataGridView adds to its 10-point font: s keeps the
''' plain size, m and l raise it for taller rows.
''' </summary>
Public Enum RowHeight
    s = 0
    m = 2
    l = 4
End Enum
