' Builds an e-mail for the outstanding report over myFromDate to myToDate: it briefly shows the
' wait forms, disables this form, then fills the mailer form with subject, message and the Excel
' file name before calling Get_email_id.
Imports System.Data.SqlClient
Imports MaterialSkin
Partial Public Class SchoolOutStandingEmiForm
    Inherits System.Windows.Forms.Form

    Private Sub Email_send()
        Me.Focus()
        My.Forms.WaitShadow.Close()
        ' The wait form is opened and closed again within this method, so the "Sending E-mail"
        ' text shows only briefly.
        My.Forms.WaitShadow.Show()
        My.Forms.WaitShadow.Refresh()
        My.Forms.WaitShadow.ShadoAlign(My.Forms.pleasewaitform)
        My.Forms.pleasewaitform.lblMsg1.Text = "Sending E-mail"
        My.Forms.pleasewaitform.lblMsg2.Text = "to "
        My.Forms.pleasewaitform.Refresh()
        My.Forms.pleasewaitform.Close()
        My.Forms.WaitShadow.Close()

        Dim Subject As String
        ' The dd-MMM-yyyy format gives a two-digit day, short month name and four-digit year.
        Subject = "OutStanding from " & Format(myFromDate, "dd-MMM-yyyy") & " To " & Format(myToDate, "dd-MMM-yyyy")

        Me.Enabled = False
        My.Forms.ShadowForm2.Close()
        My.Forms.ShadowForm2.Show()
        ' The mailer receives this form's name and txtDateFrom as the control to focus.
        My.Forms.WavesMailerForm.meLoadFrom = Me.Name
        My.Forms.WavesMailerForm.meFocusTo = txtDateFrom
        My.Forms.WavesMailerForm.txtTo.Text = ""
        My.Forms.WavesMailerForm.txtSubject.Text = Subject
        My.Forms.WavesMailerForm.txtMessage.Text = "Dear Sir," & vbNewLine & "Please find herewith OutStanding from " & Format(myFromDate, "dd-MMM-yyyy") & " To " & Format(myToDate, "dd-MMM-yyyy") & vbNewLine + vbNewLine + "Thanks"
        My.Forms.WavesMailerForm.DGV.Rows.Add()
        ' ExcelFilename goes into the note cell of the grid's first row.
        My.Forms.WavesMailerForm.DGV.Rows(0).Cells("note").Value = ExcelFilename
        My.Forms.ShadowForm2.ShadoAlign(My.Forms.WavesMailerForm)
        My.Forms.WavesMailerForm.txtTo.Focus()
        My.Forms.WavesMailerForm.Get_email_id()
    End Sub

End Class
