' Hands the party statement for the report date range to the mail form, with the subject, message
' and Excel file already filled in.
Imports System.IO.Ports



Partial Public Class DailyPartyCashAnalysisForm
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
        ' The wait message is closed again, along with its shadow, before the mail form opens.
        pleasewaitform.Close()
        WaitShadow.Close()


        Dim mai_sub As String = "Party Statement from " & Format(repDateFrom, "dd-MMM-yyyy") & " To " & Format(repDateTo, "dd-MMM-yyyy")
        ' This form is disabled here, and the mail form is given this form's name and the date
        ' box.
        Me.Enabled = False
        ShadowForm2.Close()
        ShadowForm2.Show()
        WavesMailerForm.meLoadFrom = Me.Name
        WavesMailerForm.meFocusTo = txtDateFrom
        WavesMailerForm.txtTo.Text = ""
        WavesMailerForm.txtSubject.Text = mai_sub
        WavesMailerForm.txtMessage.Text = "Dear Sir," + vbCrLf + "Please find herewith your Party Statement from " & Format(repDateFrom, "dd-MMM-yyyy") & " To " & Format(repDateTo, "dd-MMM-yyyy") + vbCrLf + vbCrLf + "Thanks"

        ' The file name goes to row 0, which is the added row only when the grid was empty before.
        WavesMailerForm.DGV.Rows.Add()
        WavesMailerForm.DGV.Rows(0).Cells("note").Value = ExcelFilename
        ShadowForm2.ShadoAlign(WavesMailerForm)
        WavesMailerForm.txtTo.Focus()
        WavesMailerForm.Get_email_id()
    End Sub

End Class
