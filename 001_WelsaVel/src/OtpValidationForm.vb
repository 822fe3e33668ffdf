' Verifies a device through one of two channels: a server notification ("wotp" mode), whose status
' is polled, or an SMS code that the user types into txtSure. BackgroundWorker1 runs ValidateOTP,
' which creates a random code, serializes the request to JSON and calls the appLoginSer service.
' Its completion handler then chooses a panel from validateWOTPorSMS and myServiceStatus. In wotp
' mode, Timer1 starts BackgroundWorker2 to poll GetOTPStatusNorriRel with the server-issued unid,
' and a matching reply leads to set_StatusToServer. Each success path sets the shared
' otpValidation flag to True and closes both this form and ShadowForm.
Imports System.ComponentModel
Imports System.Web.Script.Serialization
Imports System.IO

Public Class OtpValidationForm
    ''' <summary>
    ''' Only the value "OtpVerification" gives the full-size layout and turns on code checking with
    ''' the Enter key.
    ''' </summary>
    Public meLoadFor As String
    Public meLoadAs As String
    ''' <summary>
    ''' Escape closes the form only when this equals "mainform", and meFocusTo must then hold a
    ''' control, because focus is called on it late-bound.
    ''' </summary>
    Public meLoadFrom As String
    Public meLoadFromForm As Object
    Public meFocusTo As Object
    Public myDriverSerial As String
    ''' <summary>
    ''' Holds the last request serialized by ValidateOTP. set_StatusToServer sends it again, so
    ''' ValidateOTP must run before any verification succeeds.
    ''' </summary>
    Public myJson As String = String.Empty
    ''' <summary>
    ''' The expected code. ValidateOTP clears it first and assigns it only after the service calls
    ''' finish without an exception.
    ''' </summary>
    Public pwdText As String
    Public textToDisplay As String

    Private validateWOTPorSMS As String = String.Empty
    ''' <summary>
    ''' Reply from WOTPVerifyDevice; "NO" means the request failed, and any other value is the key
    ''' used when polling for status.
    ''' </summary>
    Public unid As String = String.Empty

    ''' <summary>
    ''' Gates polling so only one BackgroundWorker2 request runs at a time: a tick that starts a
    ''' poll clears it, and an empty poll reply or a missing network sets it again.
    ''' </summary>
    Dim activateTimer As Boolean = False


    Private myServiceStatus As Boolean = False
    ''' <summary>
    ''' The next poll is allowed once Date.Now reaches myLastTime plus Interval seconds; Interval is
    ''' 0 at first and becomes 5 after the first poll attempt.
    ''' </summary>
    Private myLastTime As Date = Date.Now
    Private Interval As Integer = 0
    ''' <summary>
    ''' Countdown shown on the resend-notification button; it drops by one on each tick that does
    ''' not start a poll.
    ''' </summary>
    Private IntervalSeconds As Integer = 120
    ''' <summary>
    ''' Starts at creation time, so every resend button stays blocked for the first two minutes the
    ''' form exists.
    ''' </summary>
    Private myLastClickTime As Date = Date.Now

    ''' <summary>
    ''' Number of wrong non-empty codes entered.
    ''' </summary>
    Dim cnt As Integer
    ''' <summary>
    ''' Opens as an MDI child of MainMdi and shows mainform behind it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        MdiParent = MainMdi
        mainform.Show()
    End Sub
    ''' <summary>
    ''' Sizes and places the form, then starts in wotp mode with polling on. Load does not call
    ''' ValidateOTP itself.
    ''' </summary>
    Private Sub OtpValidationForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If meLoadFor = "OtpVerification" Then
            Me.Width = mainwidth
            Me.Height = mainheight2
            Me.Left = 2
            Me.Top = MainMdi.PanelHeader.Height + 2
        Else
            Me.Width = 500
            Me.Height = 500
            ' Centers the form; for example, a mainwidth of 1000 gives Left = (1000 - 500) / 2 =
            ' 250.
            Me.Left = (mainwidth - Me.Width) / 2
            Me.Top = (mainheight - Me.Height) / 2

            lblComputerName.Visible = False
            BtnTryAnotherNotification.Visible = False
        End If
        If (Not (textToDisplay Is Nothing) AndAlso textToDisplay.Length > 0) Then
            lblCommand.Text = textToDisplay
        End If
        validateWOTPorSMS = "wotp"
        myServiceStatus = True
        activateTimer = True
        Timer1.Enabled = True
        ' Uses the drive letter of the application folder; for example, "C" gives a label such as
        ' "NAME  (C-Fixed)".
        Dim dd As New System.IO.DriveInfo(Mid(My.Application.Info.DirectoryPath, 1, 1))
        lblComputerName.Text = My.Computer.Name & "  (" & Mid(My.Application.Info.DirectoryPath, 1, 1) & "-" & dd.DriveType.ToString & ")"
    End Sub

    Private Sub txtSure_Enter(sender As Object, e As EventArgs) Handles txtSure.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub
    Private Sub txtSure_Leave(sender As Object, e As EventArgs) Handles txtSure.Leave
        sender.BackColor = panelMain.BackColor
        sender.ForeColor = Color.Blue
    End Sub


    Private Sub txtSure_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSure.KeyDown

        ' Escape does nothing unless the form was opened from mainform; in that case mainform is
        ' enabled again before both forms close.
        If (e.KeyCode = Keys.Escape) Then
            If meLoadFrom = "mainform" Then
                loadframe()
                mainform.Enabled = (True)
                mainform.Activate()
                meFocusTo.focus()

                Me.Close()
                ShadowForm.Close()
            End If

        ElseIf (e.KeyCode = Keys.Enter) Then
            If meLoadFor = "OtpVerification" Then
                If txtSure.Text.Trim.Length > 0 AndAlso pwdText = txtSure.Text.Trim Then
                    Dim DriverAly As Boolean = set_StatusToServer()
                    If DriverAly Then
                        otpValidation = True
                        Me.Close()
                        ShadowForm.Close()
                    End If
                Else

                    ' Wrong entries one and two show a retry message; the third wrong entry closes
                    ' the form with otpValidation False.
                    If txtSure.Text.Trim.Length > 0 AndAlso Not pwdText = txtSure.Text.Trim Then
                        otpValidation = False
                        cnt += 1
                        If cnt < 3 Then
                            MsgBox("Wrong Input, Please Try Again", , )
                        Else
                            MsgBox("Wrong Input, Please Try Again after 15 min", , )
                            Me.Close()
                            ShadowForm.Close()

                        End If

                    Else
                        ' An empty entry on Enter ends verification as a failure.
                        otpValidation = False
                        Me.Close()
                        ShadowForm.Close()
                    End If

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs on BackgroundWorker1. In wotp mode the random number goes only into the message text,
    ''' while txt, and therefore pwdText and Label2, become "Yes".
    ''' </summary>
    Public Sub ValidateOTP()
        pwdText = String.Empty
        Dim txt As String = String.Empty
        If validateWOTPorSMS = "wotp" Then
            ' The random range excludes maxValue: wotp gives 1 + (n Mod 998), so 1 to 998, and SMS
            ' gives 100001 + (n Mod 899998), so 100001 to 999998.
            txt = NextSecureNumber(1, 999)
        Else
            txt = NextSecureNumber(100001, 999999)
        End If
        Try
            ' For example, code 42 produces "42 for <first 35 chars of compname>,<5 of city>,<5 of
            ' short>(compid)".
            Dim message As String = txt & " for " & Mid(compname, 1, 35) & "," & Mid(compcity, 1, 5) & "," & Mid(compshort, 1, 5) & "(" & compid & ")"

            Dim myMobileNo As String = String.Empty
            If (CuInfo.phone.Mobile IsNot Nothing AndAlso CuInfo.phone.Mobile.Length > 0) Then
                myMobileNo = CuInfo.phone.Mobile
            ElseIf (CuInfo.phone.Mobile Is Nothing AndAlso Replace(compMobile, "Mobile :", "").Trim.Length > 0) Then
                myMobileNo = Replace(compMobile, "Mobile :", "").Trim
            End If

            If validateWOTPorSMS = "wotp" Then
                txt = "Yes"
                Dim FlInfo = New With {.eKyc = New With {.mobileno = myMobileNo, .kot = message, .mcode = txt, .licenseName = CuInfo.Name, .loginid = CuInfo.licNo, .branch = compid, .compname = compname, .macaddress = myDriverSerial, .computername = My.Computer.Name, .username = currentuserNAME, .task = "devicechange", .branchname = compshort, .selectedyear = Year(financialyearfrom) & "-" & Year(financialyearto)}}
                Dim js As New JavaScriptSerializer
                js = New JavaScriptSerializer
                myJson = js.Serialize(FlInfo)
                Dim wotp As New appLoginSer.appLoginSer1
                unid = wotp.WOTPVerifyDevice(myJson)
                ' When unid is "NO", RunWorkerCompleted closes the form because myServiceStatus is
                ' False.
                If unid = "NO" Then
                    myServiceStatus = False
                Else
                    myServiceStatus = True
                    activateTimer = True
                    Timer1.Enabled = True
                End If

            Else
                Dim FlInfo = New With {.eKyc = New With {.mobileno = myMobileNo, .kot = message, .mcode = txt, .licenseName = CuInfo.Name, .loginid = CuInfo.licNo, .branch = compid, .compname = compname, .macaddress = myDriverSerial, .computername = My.Computer.Name, .username = currentuserNAME, .task = "devicechange", .branchname = compshort, .selectedyear = Year(financialyearfrom) & "-" & Year(financialyearto)}}
                Dim js As New JavaScriptSerializer
                js = New JavaScriptSerializer
                myJson = js.Serialize(FlInfo)

                Dim smsValidate As New appLoginSer.appLoginSer1
                Dim serverResponse As String = String.Empty
                serverResponse = smsValidate.SmsSendNorriRel(myJson)
                If serverResponse = "NO" Then
                    myServiceStatus = False
                Else
                    myServiceStatus = True
                End If
                ' SMS mode turns off polling, so success can only come from the typed code.
                activateTimer = False
            End If
            pwdText = txt
        Catch ex As Exception
            otpValidation = False
        End Try
    End Sub

    ''' <summary>
    ''' Turns four random bytes into a UInt32 and reduces it modulo (max - min); for example, min 1
    ''' and max 999 with n = 2000 gives 1 + 2000 Mod 998 = 5.
    ''' </summary>
    Private Function NextSecureNumber(minValue As Integer, maxValue As Integer) As Integer
        Dim bytes(3) As Byte
        Using rng As New System.Security.Cryptography.RNGCryptoServiceProvider()
            rng.GetBytes(bytes)
        End Using
        Return minValue + CInt(BitConverter.ToUInt32(bytes, 0) Mod CUInt(maxValue - minValue))
    End Function

    Public Sub BackgroundWorker1_DoWork(sender As Object, e As DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        ValidateOTP()
    End Sub
    ''' <summary>
    ''' Runs on the UI thread after ValidateOTP. wotp mode shows Label2 and waits for polling, while
    ''' SMS mode shows the input panel and focuses txtSure.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        If (myServiceStatus) Then
            If validateWOTPorSMS = "wotp" Then
                PanelProgress.Visible = False
                panelMain.Visible = False
                panelWOTP.Visible = True
                Label2.Text = pwdText
                panelWOTP.BringToFront()
            Else
                PanelProgress.Visible = False
                panelMain.Visible = True
                panelWOTP.Visible = False
                panelMain.BringToFront()
                txtSure.Focus()
            End If
        Else
            ' A failed service call closes only this form; ShadowForm stays open and otpValidation
            ' is not changed.
            Me.Close()
        End If
    End Sub

    Private Sub BtnTryAnotherSMS_Click(sender As Object, e As EventArgs) Handles BtnTryAnotherSMS.Click
        ' Throttles resends: after a click at 10:00:00, the next one is accepted from 10:02:00.
        If (Date.Now >= DateAdd(DateInterval.Minute, 2, myLastClickTime)) Then
            PanelProgress.Visible = True
            panelMain.Visible = False
            panelWOTP.Visible = False
            validateWOTPorSMS = "sms"
            BackgroundWorker1.RunWorkerAsync()
            myLastClickTime = Date.Now
        Else
            MsgBox("Please Relaxe" & Chr(13) & Chr(10) & "and Check Notification on your Android Phone" & Chr(13) & Chr(10), , )
        End If
    End Sub
    Private Sub BtnResendNotification_Click(sender As Object, e As EventArgs) Handles BtnResendNotification.Click
        If (Date.Now >= DateAdd(DateInterval.Minute, 2, myLastClickTime)) Then
            PanelProgress.Visible = True
            panelMain.Visible = False
            panelWOTP.Visible = False
            validateWOTPorSMS = "wotp"
            BackgroundWorker1.RunWorkerAsync()
            myLastClickTime = Date.Now
            ' Restarts the two-minute countdown shown on this button.
            IntervalSeconds = 120
        Else
            MsgBox("Please Relaxe" & Chr(13) & Chr(10) & "and Check Notification on your Android Phone" & Chr(13) & Chr(10), , )
        End If
    End Sub
    ''' <summary>
    ''' Polls the notification status once on demand; an empty reply means the user has not acted on
    ''' the notification yet.
    ''' </summary>
    Private Sub BtnNotificationContinue_Click(sender As Object, e As EventArgs) Handles BtnNotificationContinue.Click
        Dim Flinfo = New With {.eKyc = New With {.unid = unid}}
        Dim js As New JavaScriptSerializer
        js = New JavaScriptSerializer
        Dim myJson = js.Serialize(Flinfo)
        Dim wotp As New appLoginSer.appLoginSer1
        Dim serverResponse As String = String.Empty
        serverResponse = wotp.GetOTPStatusNorriRel(myJson)
        If serverResponse.Length = 0 Then
            otpValidation = False
            MsgBox("Please click on notification")
        Else
            ' In wotp mode Label2 holds "Yes", so the server reply must be exactly that; a
            ' different reply sets otpValidation False but leaves the form open.
            If Label2.Text.Trim.Length > 0 AndAlso serverResponse = Label2.Text.Trim Then
                Dim DriverAly As Boolean = set_StatusToServer()
                If DriverAly Then
                    otpValidation = True
                    Me.Close()
                    ShadowForm.Close()
                End If


            ElseIf Label2.Text.Trim.Length > 0 AndAlso Not serverResponse = Label2.Text.Trim Then
                otpValidation = False
            End If
        End If

    End Sub
    Private Sub BtnTryAnotherNotification_Click(sender As Object, e As EventArgs) Handles BtnTryAnotherNotification.Click
        If (Date.Now >= DateAdd(DateInterval.Minute, 2, myLastClickTime)) Then
            PanelProgress.Visible = True
            panelMain.Visible = False
            panelWOTP.Visible = False
            validateWOTPorSMS = "wotp"
            BackgroundWorker1.RunWorkerAsync()
            myLastClickTime = Date.Now
        Else
            MsgBox("Please Relaxe" & Chr(13) & Chr(10) & "and wait for OTP" & Chr(13) & Chr(10), , )
        End If
    End Sub
    Private Sub BtnResendSMS_Click(sender As Object, e As EventArgs) Handles BtnResendSMS.Click
        If (Date.Now >= DateAdd(DateInterval.Minute, 2, myLastClickTime)) Then
            PanelProgress.Visible = True
            panelMain.Visible = False
            panelWOTP.Visible = False
            validateWOTPorSMS = "sms"
            BackgroundWorker1.RunWorkerAsync()
            myLastClickTime = Date.Now
        Else
            MsgBox("Please Relaxe" & Chr(13) & Chr(10) & "and wait for OTP" & Chr(13) & Chr(10), , )
        End If
    End Sub
    ''' <summary>
    ''' Unlike the Enter path, wrong codes here increase cnt but never close the form; empty input
    ''' closes it as a failure.
    ''' </summary>
    Private Sub BtnSMSContinue_Click(sender As Object, e As EventArgs) Handles BtnSMSContinue.Click
        If txtSure.Text.Trim.Length > 0 AndAlso pwdText = txtSure.Text.Trim Then
            Dim DriverAly As Boolean = set_StatusToServer()
            If DriverAly Then
                otpValidation = True
                Me.Close()
                ShadowForm.Close()
            End If
        ElseIf CuInfo.licType = "DEMO" AndAlso txtSure.Text.Trim = "0000-0000" Then
        ElseIf txtSure.Text.Trim.Length > 0 AndAlso Not pwdText = txtSure.Text.Trim Then
            otpValidation = False
            cnt += 1

            MsgBox("Wrong Input, Please Try Again")
        Else
            otpValidation = False
            Me.Close()
            ShadowForm.Close()
        End If

    End Sub
    Private Sub BtnCLose_Click(sender As Object, e As EventArgs) Handles BtnCLoseNotifi.Click
        otpValidation = False
        Me.Close()
        ShadowForm.Close()
    End Sub
    Private Sub BtnCloseSMS_Click(sender As Object, e As EventArgs) Handles BtnCloseSMS.Click
        otpValidation = False
        Me.Close()
        ShadowForm.Close()
    End Sub
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

        ' On the first tick Interval is 0, so a poll starts at once; later polls start at least 5
        ' seconds after the previous one and only when none is running.
        If (Date.Now >= DateAdd(DateInterval.Second, Interval, myLastTime) And activateTimer) Then
            activateTimer = False
            myLastTime = Date.Now
            If My.Computer.Network.IsAvailable Then
                BackgroundWorker2.RunWorkerAsync()
            Else
                ' With no network the gate is set again, and because myLastTime was already
                ' updated, the retry happens about 5 seconds later.
                activateTimer = True
            End If
            Interval = 5
        ElseIf (IntervalSeconds > 0) Then
            IntervalSeconds -= 1
            BtnResendNotification.Text = "Resend (" & IntervalSeconds & ")"
        End If

    End Sub
    Dim autoRcode As String = String.Empty
    ''' <summary>
    ''' Stores the reply in the autoRcode field, because RunWorkerCompleted reads it on the UI
    ''' thread.
    ''' </summary>
    Private Sub BackgroundWorker2_DoWork(sender As Object, e As ComponentModel.DoWorkEventArgs) Handles BackgroundWorker2.DoWork
        Dim Flinfo = New With {.eKyc = New With {.unid = unid}}
        Dim js As New JavaScriptSerializer
        js = New JavaScriptSerializer
        Dim myJson = js.Serialize(Flinfo)
        Dim wotp As New appLoginSer.appLoginSer1
        Dim serverResponse As String = String.Empty
        autoRcode = wotp.GetOTPStatusNorriRel(myJson)
    End Sub
    Private Sub BackgroundWorker2_RunWorkerCompleted(sender As Object, e As ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker2.RunWorkerCompleted
        ' A reply equal to Label2 verifies the device; any other non-empty reply counts as a
        ' rejection and closes the form; an empty reply sets polling again. If set_StatusToServer
        ' returns False, activateTimer stays False and polling stops.
        If autoRcode = Label2.Text.Trim Then
            Dim DriverAly As Boolean = set_StatusToServer()
            If DriverAly Then
                otpValidation = True
                Me.Close()
                ShadowForm.Close()
            End If
        ElseIf autoRcode.Length > 0 Then
            otpValidation = False
            Me.Close()
            ShadowForm.Close()
        Else
            activateTimer = True
        End If
    End Sub

    ''' <summary>
    ''' Sends the stored myJson to Set_WavesMacAdd; only the exact reply "YES" counts as success.
    ''' </summary>
    Function set_StatusToServer() As Boolean
        Dim serverStatus As Boolean = False
        Dim regMac As New appLoginSer.appLoginSer1
        Dim serverResponse As String = String.Empty
        serverResponse = regMac.Set_WavesMacAdd(myJson)
        If serverResponse = "YES" Then serverStatus = True
        Return serverStatus
    End Function

End Class
