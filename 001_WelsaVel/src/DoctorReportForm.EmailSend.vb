' Builds an email of the party statement for the report date range and hands it to
' WavesMailerForm. It flashes a "Sending E-mail" wait message, then disables this form and shows
' ShadowForm2 behind the mailer. It fills the mailer's subject and body from repDateFrom and
' repDateTo, and puts ExcelFilename in the mailer grid's first row. Finally it calls Get_email_id.
Imports System.Data.SqlClient


Imports System.SystemException
Imports System.Math
Imports System.Drawing.Printing
Imports System.Net.Mail
Imports Newtonsoft.Json

Imports Newtonsoft.Json.Linq
Imports System.Net.Http
Imports TaxProEWB.API.Models
Imports TaxProEWB.API
Imports TaxProEInvoice.API.Models
Imports TaxProEInvoice.API

Partial Public Class DoctorReportForm
    Inherits System.Windows.Forms.Form

    Private Sub Email_send()

        Me.Focus()

        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Sending E-mail"
        pleasewaitform.lblMsg2.Text = "to "
        pleasewaitform.Refresh()
        pleasewaitform.Close()
        WaitShadow.Close()
        Dim Subject As String
        Subject = "Party Statement from " + Format(repDateFrom, "dd-MMM-yyyy") + " To " + Format(repDateTo, "dd-MMM-yyyy")
        ' This form stays disabled while the mailer is open, so the user cannot change the report
        ' underneath it.
        Me.Enabled = False
        ShadowForm2.Close()
        ShadowForm2.Show()
        WavesMailerForm.meLoadFrom = Me.Name
        WavesMailerForm.meFocusTo = txtDateFrom

        WavesMailerForm.txtTo.Text = ""
        WavesMailerForm.txtSubject.Text = Subject

        WavesMailerForm.txtMessage.Text = "Dear Sir," + vbCrLf + "Please find herewith your Party Statement from " + Format(repDateFrom, "dd-MMM-yyyy") + " To " + Format(repDateTo, "dd-MMM-yyyy") + vbCrLf + vbCrLf + "Thanks"
        WavesMailerForm.DGV.Rows.Add()
        ' Row 0 is the row just added only when the grid was empty before the Add call.
        WavesMailerForm.DGV.Rows(0).Cells("note").Value = ExcelFilename

        ShadowForm2.ShadoAlign(WavesMailerForm)

        WavesMailerForm.txtTo.Focus()
        WavesMailerForm.Get_email_id()
    End Sub


End Class
