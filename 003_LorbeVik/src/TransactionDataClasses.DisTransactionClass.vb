Partial Module TransactionDataClasses

    Partial Public Class DisTransactionClass
        ''' <summary>
        ''' A saved bill's pay modes, item lines and account vouchers, set together after the
        ''' header and lines are written (BillingForm.Update_mainbillfile_New).
        ''' </summary>
        Public Property Payment As List(Of PayModesClass) = New List(Of PayModesClass)
        Public Property Dis As List(Of DisTransactionClass) = New List(Of DisTransactionClass)
        Public Property Mdis As List(Of AccountVoucherClass) = New List(Of AccountVoucherClass)

        ''' <summary>
        ''' Writes the bill's pay modes (Payment) to paymodes; False when the insert rolled back.
        ''' </summary>
        Public Function writePragati() As Boolean
            Return Transactionfunctions.InsertPayModes(Payment)
        End Function

        ''' <summary>
        ''' Texts the bill to the party's mobile through the SMS gateway template of the company
        ''' (SMSAPI{CompId}.TXT, read by Get_SmsApi). party is "name,mobile". Without a gateway
        ''' file or a mobile number nothing is sent and False is returned.
        ''' </summary>
        Public Function sendSms(ByVal status As String, ByVal tranNo As String, ByVal mdisType As String, ByVal amount As String, ByVal party As String, ByVal voucher As Double, ByVal billDate As Date) As Boolean
            Dim parts() As String = Split(party & String.Empty, ",")
            Dim mobile As String = If(parts.Length > 1, Trim(parts(1)), String.Empty)
            If Not mySmsApiFound OrElse mobile.Length = 0 Then Return False
            Dim msg As String = "Dear " & Trim(parts(0)) & ", your " & Trim(status) & " bill no. " & tranNo & " dated " & Format(billDate, "dd-MM-yyyy") & " for Rs. " & amount & " is generated. Thanks from " & compname
            Dim url As String = mySmsApi.Replace("[MOBILENO]", mobile).Replace("[MYMESSAGE]", Uri.EscapeDataString(msg))
            Try
                Using wc As New Net.WebClient
                    wc.DownloadString(url)
                End Using
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function
    End Class
End Module
