' Sizes and centres the form on load, fills both date boxes with the later of the two
' last-transaction dates, and shows the report type as the title. Email_send briefly shows a wait
' message, builds a subject and body from that title and the report date range, and fills the
' mailer form with them and the Excel file name.
Imports Microsoft.VisualBasic.FileIO
Imports VB = Microsoft.VisualBasic
Partial Public Class SalePurchaseRegisterPrintForm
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
        ' The wait form closes right after its refresh, so the message only flashes.
        pleasewaitform.Close()
        WaitShadow.Close()
        Dim mySubject As String = lblTitle.Text & " from " & Format(repDateFrom, "dd-MMM-yyyy") & " To " & Format(repDateTo, "dd-MMM-yyyy")
        ' Email_send never re-enables this form.
        Me.Enabled = False
        ShadowForm2.Close()
        ShadowForm2.Show()
        ' Tells the mailer which form opened it and which control to focus afterwards.
        WavesMailerForm.meLoadFrom = Me.Name
        WavesMailerForm.meFocusTo = txtDateFrom
        WavesMailerForm.txtTo.Text = ""
        WavesMailerForm.txtSubject.Text = mySubject
        WavesMailerForm.txtMessage.Text = "Dear Sir," & vbCrLf & "Please find herewith " & lblTitle.Text & " from " & Format(repDateFrom, "dd-MMM-yyyy") & " To " & Format(repDateTo, "dd-MMM-yyyy") & vbCrLf & vbCrLf & "Thanks"
        WavesMailerForm.DGV.Rows.Add()
        ' Row 0 is the added row only if the grid started empty.
        WavesMailerForm.DGV.Rows.Item(0).Cells("note").Value = ExcelFilename
        ShadowForm2.ShadoAlign(WavesMailerForm)
        WavesMailerForm.txtTo.Focus()
        WavesMailerForm.Get_email_id()
    End Sub

    Private Sub SalePurchaseRegisterPrintForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Call unloadframe()
        Me.Width = 550
        Me.Height = 500
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight2 - Me.Height) / 2
        lblTitle.Text = myReportType
        ' A tie uses the bills date.
        If myLastTransactionDateInventoryBills >= myLastTransactionDateInventoryChallan Then
            txtDateFrom.Text = Format(myLastTransactionDateInventoryBills, "dd-MM-yyyy")
            txtDateTo.Text = Format(myLastTransactionDateInventoryBills, "dd-MM-yyyy")
        Else
            txtDateFrom.Text = Format(myLastTransactionDateInventoryChallan, "dd-MM-yyyy")
            txtDateTo.Text = Format(myLastTransactionDateInventoryChallan, "dd-MM-yyyy")
        End If
        ' Only the party-wise register presets the status to CONTINUE.
        If myReportType = "PARTY WISE REGISTER" Then
            txtStatus.Text = "CONTINUE"
        End If
    End Sub

End Class
