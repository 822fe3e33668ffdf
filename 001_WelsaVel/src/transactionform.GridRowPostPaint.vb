' Flags the sstatax cell of each grid row as it paints, comparing the row's tax code with the
' percentage shown in that cell. Mismatched rows get a red background, and all other rows take the
' rate cell's colours.
Imports WelsaVel.loadactivity
Imports WindowsApplication1.sharedClass
Imports System.Windows.Forms.DataVisualization.Charting
Imports Newtonsoft.Json
Imports TaxProEInvoice.API
Imports WavesWhatsApp
Imports TaxProEWB.API

Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form

    Private Sub DGV_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles DGV.RowPostPaint
        ' Only rows with a positive sno are restyled.
        If Val(DGV("sno", e.RowIndex).Value) > 0 Then
            ' The percentage is the second space-separated word of sstatax with "%" removed, so
            ' "GST 18%" gives 18. A TIS or TES code with 0% is flagged.
            If (DGV("tax", e.RowIndex).Value = "TIS" Or DGV("tax", e.RowIndex).Value = "TES") AndAlso Val(Replace(Split(DGV("sstatax", e.RowIndex).Value, " ")(1), "%", "")) = 0 Then
                DGV.Rows(e.RowIndex).Cells("sstatax").Style.ForeColor = Color.White
                DGV.Rows(e.RowIndex).Cells("sstatax").Style.BackColor = Color.Red
            ElseIf (DGV("tax", e.RowIndex).Value = "EIS" Or DGV("tax", e.RowIndex).Value = "EES") AndAlso Val(Replace(Split(DGV("sstatax", e.RowIndex).Value, " ")(1), "%", "")) > 0 Then
                ' Same white-on-red flag for an EIS or EES code with a rate above zero.
                DGV.Rows(e.RowIndex).Cells("sstatax").Style.ForeColor = Color.White
                DGV.Rows(e.RowIndex).Cells("sstatax").Style.BackColor = Color.Red
            ElseIf Mid(DGV("tax", e.RowIndex).Value, 1, 1) = "P" AndAlso meAsGst = "yes" Then
                ' Codes starting with "P" are flagged in yellow on red only while meAsGst is
                ' "yes".
                DGV.Rows(e.RowIndex).Cells("sstatax").Style.ForeColor = Color.Yellow
                DGV.Rows(e.RowIndex).Cells("sstatax").Style.BackColor = Color.Red
            Else
                ' Cell styles persist between paints, so copying the rate cell's colours clears an
                ' earlier flag once the row no longer matches.
                DGV.Rows(e.RowIndex).Cells("sstatax").Style.ForeColor = DGV.Rows(e.RowIndex).Cells("rate").Style.ForeColor
                DGV.Rows(e.RowIndex).Cells("sstatax").Style.BackColor = DGV.Rows(e.RowIndex).Cells("rate").Style.BackColor
            End If
        End If
    End Sub

End Class
