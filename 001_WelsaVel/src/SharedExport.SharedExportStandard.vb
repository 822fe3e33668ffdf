Option Strict Off

Partial Public Module SharedExport

    ''' <summary>
    ''' Writes the standard title of an export into row <paramref name="row"/>, <paramref name="col"/>
    ''' columns on from the caller's column X: the company name, followed by the report detail when one
    ''' is given, as a bold heading. Returns the column written, so the caller goes on from there.
    ''' </summary>
    Public Function SharedExportStandard(ByVal col As Integer, ByVal X As Integer, ByVal row As Integer, ByVal sheet As Object,
                                         ByVal repDetail As String) As Integer
        Dim title As String = compname
        If repDetail IsNot Nothing AndAlso repDetail.Trim.Length > 0 Then title &= " - " & repDetail.Trim
        Dim c As Integer = X + col
        sheet.Cells(row, c).Value = title
        FormatRow(row, c, sheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Navy, Color.White, 3)
        Return c
    End Function

End Module
