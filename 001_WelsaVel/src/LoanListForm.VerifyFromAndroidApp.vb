' Serializes the given data to JSON and asks the appLoginSer web service for a permission id. On
' any answer other than "NO" it opens a modal OTP form set up for voucher modification, passing it
' the JSON, the returned id and a masked mobile number. The shared otpValidation flag is reset to
' False first.
Imports System.Web.Script.Serialization
Imports System.Data.SqlClient
Imports WelsaVel.appLoginSer
Partial Public Class LoanListForm
    Inherits System.Windows.Forms.Form

    Private Sub VerifyFromAndroidApp(ByVal data As Object)
        ' Resetting the flag before the call means a refused or failed request leaves it False.
        otpValidation = False
        Dim isSuccess As Boolean = False
        Dim pwdText As String = "Yes"
        Dim unid As String = String.Empty
        Dim jsonString As String = String.Empty
        Try

            Dim js As New JavaScriptSerializer
            Dim sr1 As New JavaScriptSerializer
            js = sr1
            jsonString = js.Serialize(data)

            Dim sobj As appLoginSer.appLoginSer1 = New appLoginSer.appLoginSer1
            Dim returnMsg As String = String.Empty
            ' The service signals refusal with "NO"; any other string, even empty, counts as
            ' success and is handed to the OTP form as unid.
            unid = sobj.WOTPVerifyPermission(jsonString)
            If unid = "NO" Then
                isSuccess = False
            Else
                isSuccess = True
            End If


        Catch ex As Exception
            otpValidation = False
        End Try

        If isSuccess = True Then

            Dim otpForm As OtpValidationForm = New OtpValidationForm()
            otpForm.MdiParent = Nothing
            otpForm.meLoadFor = "vouchermodify"
            otpForm.meLoadAs = "vouchermodify"
            otpForm.meLoadFrom = Me.Name
            otpForm.meLoadFromForm = Me
            otpForm.meFocusTo = mainform
            otpForm.myDriverSerial = ""
            otpForm.myJson = jsonString
            otpForm.pwdText = pwdText
            otpForm.Label2.Text = pwdText
            otpForm.unid = unid
            otpForm.lblTitle.Text = "VERIFICATION"
            otpForm.Label3.Text = "Permission Required"
            otpForm.LblMessage.Text = "Please click on Notification or" & vbCrLf & "Ask your senior to Verify"

            ' The mask keeps characters 1–3 and 7–10 and appends them to any existing text, e.g.
            ' "9876543210" adds "987XX X3210". compMobile, with its "Mobile :" prefix removed, is
            ' used only when the customer mobile is Nothing.
            If Not (CuInfo.phone.Mobile Is Nothing) AndAlso CuInfo.phone.Mobile.Length > 0 Then
                otpForm.textToDisplay = otpForm.textToDisplay + Mid(CuInfo.phone.Mobile, 1, 3) & "XX X" & Mid(CuInfo.phone.Mobile, 7, 4)
            ElseIf (CuInfo.phone.Mobile Is Nothing) AndAlso Replace(compMobile, "Mobile :", "").Trim.Length > 0 Then
                otpForm.textToDisplay = otpForm.textToDisplay + Mid(Replace(compMobile, "Mobile :", "").Trim, 1, 3) & "XX X" & Mid(Replace(compMobile, "Mobile :", "").Trim, 7, 4)
            End If

            otpForm.Label1.Text = "Type OTP   :"
            ' ShowDialog blocks until the OTP form closes.
            otpForm.ShowDialog()
        End If


    End Sub
End Class
