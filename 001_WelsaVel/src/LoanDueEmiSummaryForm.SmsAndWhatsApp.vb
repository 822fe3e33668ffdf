' Both click handlers hand this form's DGV to the shared WavesSMSForm with a closing-balance
' message, using template 36 in place of the default text when that template is non-empty. Each
' one disables this form, closes and reshows ShadowForm2, fills the SMS form's fields, then calls
' ShadoAlign with it. The WhatsApp handler also sets meLoadAs and runs the SMS form's view button
' handler, then focuses viewDGV instead of txtTo.
Partial Public Class LoanDueEmiSummaryForm
    Inherits Form

    Private Sub pbSMS_Click(sender As Object, e As EventArgs) Handles pbSMS.Click

        Me.Enabled = False

        Dim BALANCE_STR As String = "Namstey! Your Closing balance is Rs. [BH_LEDBALCUR] upto "

        Dim retStr As String = Get_SmsTemplate(36)
        ' An empty result from Get_SmsTemplate keeps the default text, and any other result is
        ' reshaped by Design_Template.
        If retStr.Length > 0 Then BALANCE_STR = Design_Template(retStr)

        My.Forms.ShadowForm2.Close()
        My.Forms.ShadowForm2.Show()

        My.Forms.WavesSMSForm.meLoadFrom = Me.Name
        My.Forms.WavesSMSForm.meFocusTo = DGV

        My.Forms.WavesSMSForm.myMobileName = "Mobile"
        My.Forms.WavesSMSForm.txtTo.Text = "SELECTED"
        My.Forms.WavesSMSForm.txtTo.ReadOnly = True
        My.Forms.WavesSMSForm.myDGV = DGV
        My.Forms.WavesSMSForm.txtMessage.Text = BALANCE_STR
        My.Forms.ShadowForm2.ShadoAlign(My.Forms.WavesSMSForm)
        My.Forms.WavesSMSForm.txtTo.Focus()

    End Sub

    Private Sub PbWhatsApp_Click(sender As Object, e As EventArgs) Handles PbWhatsApp.Click

        Me.Enabled = False

        Dim BALANCE_STR As String = "Namstey! Your Closing balance is Rs. [BH_LEDBALCUR] upto "

        Dim retStr As String = Get_SmsTemplate(36)
        If retStr.Length > 0 Then BALANCE_STR = Design_Template(retStr)

        My.Forms.ShadowForm2.Close()
        My.Forms.ShadowForm2.Show()

        My.Forms.WavesSMSForm.meLoadAs = "WhatsApp"


        My.Forms.WavesSMSForm.meLoadFrom = Me.Name
        My.Forms.WavesSMSForm.meFocusTo = DGV

        My.Forms.WavesSMSForm.myMobileName = "Mobile"
        My.Forms.WavesSMSForm.txtTo.Text = "SELECTED"
        My.Forms.WavesSMSForm.txtTo.ReadOnly = True
        My.Forms.WavesSMSForm.myDGV = DGV
        My.Forms.WavesSMSForm.txtMessage.Text = BALANCE_STR
        My.Forms.ShadowForm2.ShadoAlign(My.Forms.WavesSMSForm)
        ' The handler is called directly, so the view step runs without the user pressing btnView.
        My.Forms.WavesSMSForm.btnView_Click(My.Forms.WavesSMSForm.btnView, New EventArgs)

        My.Forms.WavesSMSForm.viewDGV.Focus()

    End Sub
    Private Function Design_Template(ByVal sms As String) As String
        Dim msg1 As String = String.Empty
        Dim msg2 As String = String.Empty
        Dim msg3 As String = String.Empty
        Dim bl As String = String.Empty
        Dim lb As String = String.Empty
        Dim msg4 As String = String.Empty

        ' Each segment is read in its own Try, so a template with fewer than three parts leaves
        ' the missing segments empty instead of throwing.
        Try
            msg1 = Split(sms, ";;;;")(0)
        Catch ex As Exception

        End Try
        Try
            msg2 = Split(sms, ";;;;")(1)
        Catch ex As Exception

        End Try
        Try
            msg3 = Split(sms, ";;;;")(2)
        Catch ex As Exception

        End Try
        Dim message As String = ""
        message = msg1
        msg4 = msg3
        ' The result joins only the first and third segments because lb is empty. For example,
        ' "A;;;;B;;;;C" gives "AC", and a template with no ";;;;" comes back unchanged.
        sms = message & lb & msg4
        Return sms
    End Function
End Class
