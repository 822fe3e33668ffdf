''' <summary>
''' Shows a small confirmation prompt and, when the typed text matches pwdText, runs the operation
''' chosen by meLoadFor; in OTP mode it only sets the shared otpValidation flag. Callers set the
''' public fields before the form loads, because AlignMe reads them on Load and the key handler
''' reads them on each key press. Enter hides the form, then All_Function dispatches and closes this
''' form together with ShadowForm. Escape acts only when the prompt came from mainform or the
''' rate-copy path.
''' </summary>
Public Class WavesSureForm
    Public PasswordChr As Boolean
    Public meLoadFor As String
    Public meLoadAs As String
    Public meLoadFrom As String
    Public meLoadFromForm As Object
    Public meFocusTo As Object
    Public pwdText As String
    Public textToDisplay As String
    Public CompidForRateCopy As String
    ''' <summary>
    ''' Counts wrong OTP entries for this form instance; the third mismatch closes the prompt.
    ''' </summary>
    Dim cnt As Integer = 0

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub WavesSureForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call AlignMe()
    End Sub

    Public Sub AlignMe()
        Me.Width = 580
        Me.Height = 160
        ' Centres the form in the main area, e.g. mainwidth 1280 gives Left = (1280 - 580) / 2 =
        ' 350.
        Me.Left = ((mainwidth - Me.Width) / 2)
        Me.Top = (mainheight2 - Me.Height) / 2
        panelMain.Left = 0
        panelMain.Top = lblTitle.Height
        panelMain.Width = Me.Width
        panelMain.Height = Me.Height - panelMain.Top
        ' True masks the input with asterisks; NullChar shows plain text.
        If PasswordChr = True Then
            txtSure.PasswordChar = "*"c
        Else
            txtSure.PasswordChar = ControlChars.NullChar
        End If
        ' A null or empty textToDisplay leaves the label text as it was.
        If textToDisplay IsNot Nothing AndAlso textToDisplay.Length > 0 Then
            Me.lblCommand.Text = textToDisplay
        End If
        txtSure.BackColor = panelMain.BackColor
    End Sub

    Private Sub txtSure_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSure.Enter
        ' sender is late-bound, so these colour swaps work on whichever control raised the event.
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub txtSure_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSure.Leave
        sender.BackColor = panelMain.BackColor
        sender.ForeColor = Color.Blue
    End Sub

    Private Sub txtSure_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSure.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' For any other source Escape does nothing and the prompt stays open.
            If meLoadFrom = "mainform" Or meLoadFrom = "CopyRatesFromOtherBranch" Then
                loadframe()
                mainform.Enabled = True
                mainform.Activate()
                meFocusTo.focus()
                Me.Close()
                ShadowForm.Close()
            End If

        ElseIf e.KeyCode = Keys.Enter Then
            If meLoadFor <> "OtpVerification" Then
                ' Hidden and disabled before dispatch so the chosen operation runs with the prompt
                ' out of view.
                Me.Enabled = False
                Me.Visible = False
                ShadowForm.Visible = False
                Call All_Function()
                ' Afterwards the calling screen is re-enabled and focus goes back to meFocusTo.
                If meLoadFrom = "mainform" Or meLoadFrom = "CopyRatesFromOtherBranch" Then
                    loadframe()
                    mainform.Enabled = True
                    mainform.Activate()
                    meFocusTo.focus()
                ElseIf meLoadFrom = "ledgeropeningbalanceform" Then
                    Me.Close()
                    ShadowForm.Close()
                End If
            Else
                ' Compares trimmed text, so " 1234 " passes against "1234" here, unlike the
                ' untrimmed check in All_Function.
                If txtSure.Text.Trim.Length > 0 AndAlso pwdText = txtSure.Text.Trim Then
                    otpValidation = True
                    Me.Close()
                    ShadowForm.Close()
                ElseIf txtSure.Text.Trim.Length > 0 AndAlso pwdText <> txtSure.Text.Trim Then
                    otpValidation = False
                    ' With cnt at 1 or 2 the user may retry; at 3 the form closes with
                    ' otpValidation False.
                    Me.cnt += 1
                    If Me.cnt < 3 Then
                        MsgBox("Wrong Input, Please Try Again")
                    Else
                        MsgBox("Wrong Input, Please Try Again after 15 min")
                        Me.Close()
                        ShadowForm.Close()
                    End If
                Else
                    ' An empty entry acts as a cancel: otpValidation becomes False and cnt is not
                    ' incremented.
                    otpValidation = False
                    Me.Close()
                    ShadowForm.Close()
                End If
            End If
        End If
    End Sub


    Sub All_Function()
        ' On a mismatch or an unknown meLoadFor nothing runs, but both forms still close.
        If txtSure.Text = pwdText Then
            Select Case meLoadFor
                Case "ReUpdateRateFromBatch"
                    Call _ReUpdateRateFromBatch()
                Case "CostRepostforGP"
                    Call _CostRePostforGP()
                Case "LedgerOpeningOutstanding"
                    ledgeropeningbalanceform.StartAutoSave_OutStanding()
                Case "CopyRatesFromOtherBranch"
                    ' Not awaited, so the forms close while the rate copy continues in the
                    ' background.
                    CopyRatesFromOtherCompany()
            End Select
        End If
        Me.Close()
        ShadowForm.Close()
    End Sub

    Public Async Sub CopyRatesFromOtherCompany()
        ' Closing first resets any WaitShadow already showing before pleasewaitform is aligned
        ' over it.
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Changing Rates"
        pleasewaitform.lblMsg2.Text = "to " & compshort
        pleasewaitform.Refresh()
        Me.Enabled = False
        Try
            ' The Excel export runs only after a successful copy; errors from either step are
            ' shown, and the wait forms close in every case.
            If Await RateListModule.CopyRatesFromOthreBranchAsync(Me.CompidForRateCopy) = True Then
                pleasewaitform.lblMsg2.Text = "Generating Excel"
                Await RateListModule.ExportPendingToExcelAsync()
            End If
        Catch ex As Exception
            MessageBox.Show("Unexpected Error: " & ex.Message)
        End Try
        pleasewaitform.Close()
        WaitShadow.Close()
    End Sub

End Class
