' Tallies how many remark lines the grid rows from curRow onward would take, counting two for long
' colName text and one for shorter non-blank text.
Imports System.Data.SqlClient
Imports System.Net.NetworkInformation
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Net.Http.Headers
Imports System.IO.Compression
Imports WavesWhatsApp
Partial Friend Class singleledgerform
    Inherits System.Windows.Forms.Form

    Public Function Count_RemarkRows() As Double
        Dim RemarkRowCount As Double = 0.0
        For i = curRow To DGV.Rows.Count - 1
            ' When txtStar reads "Yes", hidden rows are counted too; when it reads "No", only
            ' visible rows are.
            If (DGV.Rows(i).Visible = True And txtStar.Text = "No") Or txtStar.Text = "Yes" Then
                ' Example: trimmed lengths of 150, 20 and 0 give 2 + 1 + 0 = 3.
                If Trim(DGV.Item("colName", i).Value).Length > 100 Then
                    RemarkRowCount = RemarkRowCount + 2.0
                ElseIf Trim(DGV.Item("colName", i).Value).Length > 0 Then
                    RemarkRowCount = RemarkRowCount + 1
                End If
            End If
        Next
        Return RemarkRowCount
    End Function
End Class
