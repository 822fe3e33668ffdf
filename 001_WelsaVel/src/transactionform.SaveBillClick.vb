' When a bill number is entered, the save-button handler hides the save panels, calls VerifyOTPs,
' then awaits SaveBill, showing any exception's full text in a message box.
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Web.Script.Serialization
Imports TaxProEInvoice.API
Imports WavesWhatsApp
Imports System.Data.Common
Imports System.Threading.Tasks
Imports CaldaTro
Partial Class transactionform
    Inherits System.Windows.Forms.Form

    Async Function btnSaveBill_Click(eventSender As Object, eventArgs As EventArgs) As Task(Of Boolean) Handles btnSaveBill.Click
        Try
            ' A bill number of only whitespace counts as empty, so nothing runs.
            If txtBillNo.Text.Trim.Length > 0 Then
                panelSave.Visible = False
                panelShadow.Visible = False
                VerifyOTPs()
                Await SaveBill()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
        Return True
    End Function

End Class
