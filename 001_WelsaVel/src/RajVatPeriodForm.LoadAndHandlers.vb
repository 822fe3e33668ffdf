' A period-selection dialog for a VAT report. On load it sizes itself, places itself beside
' VatAndSTListForm, fills the three date boxes with today's date and locks the output buttons.
' Enter walks focus through a fixed chain of fields, Up steps back, PageDown generates and Escape
' returns to the list. Generating stores the parsed period and runs a report routine chosen by
' myForm behind a wait overlay. Only after that do the output buttons unlock, each passing its
' mode to the same print routine.
Partial Public Class RajVatPeriodForm
    Inherits System.Windows.Forms.Form

    Private Sub RajVatPeriodForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        AlignMe()
    End Sub
    Public Sub AlignMe()


        Me.Width = 613
        Me.Height = 440

        ' Centres the form in the space right of the list form; e.g. mainwidth 1613, list Left 0
        ' and Width 800 give 800 + (1613 - 800 - 0 - 613) / 2 = 900.
        Me.Left = VatAndSTListForm.Left + VatAndSTListForm.Width + ((mainwidth - VatAndSTListForm.Width - VatAndSTListForm.Left - Me.Width) / 2)
        Me.Top = (mainheight2 - Me.Height) / 2
        ' The dd-MM-yyyy text is what _DoReport later parses with Convert.ToDateTime.
        txtFromD.Text = Format(Today.Date(), "dd-MM-yyyy")
        txtToD.Text = Format(Today.Date(), "dd-MM-yyyy")
        txtDate.Text = Format(Today.Date(), "dd-MM-yyyy")

        ' Stays disabled until btnGenerate_Click enables it, so output cannot be requested before
        ' a report is generated.
        panelButton.Enabled = False
    End Sub

    Private Sub All_Enter(sender As Object, e As EventArgs) Handles txtToD.Enter, txtFromD.Enter, txtDate.Enter, txtPlace.Enter, txtStatus.Enter, txtName.Enter, txtTin.Enter, txtGoods.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub All_Leave(sender As Object, e As EventArgs) Handles txtToD.Leave, txtFromD.Leave, txtDate.Leave, txtPlace.Leave, txtStatus.Leave, txtName.Leave, txtTin.Leave, txtGoods.Leave
        sender.BackColor = Color.NavajoWhite
        sender.ForeColor = Color.Blue
    End Sub

    ''' <summary>
    ''' Runs alongside the per-field KeyDown handlers for the same key. Escape does the same as the
    ''' cancel button, and Keys.Next is PageDown.
    ''' </summary>
    Private Sub all_KeyDown(sender As Object, e As KeyEventArgs) Handles txtToD.KeyDown, txtFromD.KeyDown, txtDate.KeyDown, _
       txtPlace.KeyDown, txtStatus.KeyDown, txtName.KeyDown, txtTin.KeyDown, txtGoods.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            ShadowForm1.Close()
            VatAndSTListForm.Enabled = True
            VatAndSTListForm.DGV.Focus()
        ElseIf (e.KeyCode = Keys.Up) Then
            ' Shift+Tab moves focus back one control in tab order.
            SendKeys.Send("+{Tab}")
        ElseIf (e.KeyCode = Keys.Next) Then
            btnGenerate_Click(btnGenerate, New System.EventArgs())
        End If
    End Sub

    Private Sub txtFromD_KeyDown(sender As Object, e As KeyEventArgs) Handles txtFromD.KeyDown
        If (e.KeyCode = Keys.Return) Then
            txtToD.Focus()
            ' Puts the caret at the start of the date text.
            SendKeys.Send("{HOME}")
        End If
    End Sub

    Private Sub txtToD_KeyDown(sender As Object, e As KeyEventArgs) Handles txtToD.KeyDown
        If (e.KeyCode = Keys.Return) Then
            txtTin.Focus()
        End If
    End Sub
    Private Sub txtTin_KeyDown(sender As Object, e As KeyEventArgs) Handles txtTin.KeyDown
        ' The key and a comma-separated option list go to ChangeTextForAll before the Enter check.
        ChangeTextForAll(Me, e.KeyCode, txtTin, "BOTH,WITH TIN ONLY,WITHOUT TIN ONLY")
        If (e.KeyCode = Keys.Return) Then
            txtGoods.Focus()
        End If
    End Sub
    Private Sub txtGoods_KeyDown(sender As Object, e As KeyEventArgs) Handles txtGoods.KeyDown
        ChangeTextForAll(Me, e.KeyCode, txtGoods, "OTHER THEN CAPITAL,CAPITAL GOODS,BOTH")
        If (e.KeyCode = Keys.Return) Then
            txtName.Focus()
        End If
    End Sub
    Private Sub txtName_KeyDown(sender As Object, e As KeyEventArgs) Handles txtName.KeyDown
        If (e.KeyCode = Keys.Return) Then
            txtPlace.Focus()
        End If
    End Sub
    Private Sub txtPlace_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPlace.KeyDown
        If (e.KeyCode = Keys.Return) Then
            txtDate.Focus()
            SendKeys.Send("{HOME}")
        End If
    End Sub

    Private Sub txtDate_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDate.KeyDown
        If (e.KeyCode = Keys.Return) Then
            btnGenerate.Focus()
        End If

    End Sub

    Private Sub btnPreviewReport_Enter(sender As Object, e As EventArgs) Handles btnPreviewReport.Enter, btnPrintReport.Enter, btnExport.Enter, btnEmail.Enter, btnCancelReort.Enter, btnSMS.Enter, btnGenerate.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub btnPreviewReport_Leave(sender As Object, e As EventArgs) Handles btnPreviewReport.Leave, btnPrintReport.Leave, btnExport.Leave, btnEmail.Leave, btnCancelReort.Leave, btnSMS.Leave, btnGenerate.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub

    Private Sub btnPreviewReport_KeyDown(sender As Object, e As KeyEventArgs) Handles btnPreviewReport.KeyDown, btnPrintReport.KeyDown, btnExport.KeyDown, btnEmail.KeyDown, btnCancelReort.KeyDown, btnGenerate.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnCancelReport_Click(btnCancelReort, New System.EventArgs())
        End If
    End Sub

    ''' <summary>
    ''' Generates in view mode, then locks Panel1 so the period cannot change while the output
    ''' buttons are active.
    ''' </summary>
    Private Sub btnGenerate_Click(sender As Object, e As EventArgs) Handles btnGenerate.Click
        print = "view"
        _DoReport(print)
        Panel1.Enabled = False
        panelButton.Enabled = True
        btnPreviewReport.Focus()

    End Sub
    ''' <summary>
    ''' Each output button stores its mode in the shared print field and calls the same print
    ''' routine.
    ''' </summary>
    Private Sub btnPreviewReport_Click(sender As Object, e As EventArgs) Handles btnPreviewReport.Click
        print = "view"
        Report_RajVat_7A_8A_NEW_Print(print)
    End Sub
    Private Sub btnPrintReport_Click(sender As Object, e As EventArgs) Handles btnPrintReport.Click
        print = "print"
        Report_RajVat_7A_8A_NEW_Print(print)
    End Sub
    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
        print = "excel"
        Report_RajVat_7A_8A_NEW_Print(print)
    End Sub
    Private Sub btnEmail_Click(sender As Object, e As EventArgs) Handles btnEmail.Click
        print = "email"
        Report_RajVat_7A_8A_NEW_Print(print)
    End Sub
    Private Sub btnSMS_Click(sender As Object, e As EventArgs) Handles btnSMS.Click
        print = "sms"
        Report_RajVat_7A_8A_NEW_Print(print)
    End Sub
    ''' <summary>
    ''' Closes the shadow overlay as well and re-enables the list form, which stays disabled while
    ''' this dialog is open.
    ''' </summary>
    Private Sub btnCancelReport_Click(sender As Object, e As EventArgs) Handles btnCancelReort.Click
        Me.Close()
        ShadowForm1.Close()
        VatAndSTListForm.Enabled = True
        VatAndSTListForm.DGV.Focus()
    End Sub
    Sub _DoReport(ByVal pp As String)
        ' The form is disabled and repainted before the long-running work. The Refresh calls force
        ' the overlay and message to draw, because the report runs on the UI thread.
        Me.Enabled = False
        Me.Refresh()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        WaitShadow.Refresh()
        Me.Refresh()
        pleasewaitform.lblMsg1.Text = "Generating Report"
        pleasewaitform.Refresh()

        ' The parsed period is stored in repDateFrom and repDateTo before the report routine runs.
        repDateFrom = Convert.ToDateTime(txtFromD.Text)
        repDateTo = Convert.ToDateTime(txtToD.Text)

        ' If myForm matches none of the four names, no report is built, but the overlay is still
        ' closed and the form re-enabled.
        If myForm = "VAT Form 07 A" Or myForm = "VAT Form 08 A" Then
            Report_RajVat(pp)
        ElseIf myForm = "VAT Form 07 A NEW" Or myForm = "VAT Form 08 A NEW" Then
            Report_RajVat_7A_8A_NEW(pp)
        End If
        pleasewaitform.Close()
        WaitShadow.Close()
        Me.Focus()
        ' The form is re-enabled only after the wait forms close, so the preview button can take
        ' focus.
        Me.Enabled = True
        btnPreviewReport.Focus()
    End Sub


End Class
