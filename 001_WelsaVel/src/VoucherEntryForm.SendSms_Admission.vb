Partial Class VoucherEntryForm
    ''' <summary>
    ''' After a saved voucher, sends the party the "NEW ADMISSION EDUCATION" SMS (template setup
    ''' 27, filled by Design_Template) when the school-admission SMS setting is on. Send errors are
    ''' swallowed, as the other SMS senders do.
    ''' </summary>
    Private Sub SendSms_Admission()
        If Setting.SmsSchoolAdmission <> "Y" Then Exit Sub
        If dtVoucher Is Nothing OrElse dtVoucher.Rows.Count = 0 Then Exit Sub
        Dim mobile As String = dtVoucher.Rows(0)("mobile") & String.Empty
        If mobile.Trim.Length = 0 Then Exit Sub
        Dim SmsText As String = Get_SmsTemplate(27)
        If SmsText.Length = 0 Then Exit Sub
        Try
            SmsSend(Setting.SmsSenderid, mobile, Design_Template(SmsText), False, "")
        Catch ex As Exception
        End Try
    End Sub
End Class
