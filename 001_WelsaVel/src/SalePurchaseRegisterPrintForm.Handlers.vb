' Validates the typed dates, drives keyboard navigation through the register options and sends the
' chosen output to one of five report routines. Enter on a box set to SELECTED disables this form
' and opens a multi-select list form. That list form is told this form's name and, for some boxes,
' which box to focus next. The report buttons and PageDown all go through btnReport_Click, which
' sets print, repDateFrom and repDateTo before calling the routine chosen by myReportType. Cancel
' and Escape close this form and hand control back to SalePurchaseRegisterMenuForm.
Partial Public Class SalePurchaseRegisterPrintForm

    ''' <summary>As txtDateFrom_Leave: a date outside the financial year takes that year's other end.</summary>
    Private Sub txtDateTo_Leave(sender As Object, e As EventArgs) Handles txtDateTo.Leave
        ' An invalid date keeps the cursor in the box, but the colours below are still reset.
        If IsDate(txtDateTo.Text) = False Then
            MsgBox("PLEASE FEED A VALID DATE")
            txtDateTo.Focus()
        ElseIf Convert.ToDateTime(txtDateTo.Text) < financialyearfrom Or Convert.ToDateTime(txtDateTo.Text) > financialyearto Then
            SwapDateIntoFinancialYear(txtDateTo)
        End If
        ' These members are reached by late binding through Object, so any control wired to this
        ' handler gets the leave colours whichever branch ran.
        sender.backColor = Color.LightCyan
        sender.forecolor = Color.Navy
    End Sub

    ''' <summary>
    ''' Every box: Escape leaves as Cancel does, PageDown previews, Up goes back a box. The date and
    ''' number boxes move on with Enter (an empty bill-from skips the bill-to); the choice boxes
    ''' step through their choices (ChangeTextForAll), and on SELECTED Enter opens the list to pick
    ''' from, whose return moves the cursor on.
    ''' </summary>
    Private Sub txtREPORT_KeyDown(sender As Object, e As KeyEventArgs) _
        Handles txtDateFrom.KeyDown, txtDateTo.KeyDown, txtNumberFrom.KeyDown, txtNumberTo.KeyDown, txtType.KeyDown, txtTinNo.KeyDown,
                txtLedger.KeyDown, txtVoucher.KeyDown, txtSeries.KeyDown, txtPartyReport.KeyDown, txtCityReport.KeyDown,
                txtAreaRerpot.KeyDown, txtRoutReport.KeyDown, txtMrReport.KeyDown, txtStatus.KeyDown
        Dim box As Control = CType(sender, Control)
        ' The same key code is passed to ChangeTextForAll and then tested for Enter.
        Dim keyascii As Integer = e.KeyCode
        If e.KeyCode = Keys.Escape Then
            ' Exit Sub stops any further handling once the form has been closed.
            btnCancelReort_Click(btnCancelReort, New System.EventArgs())
            Exit Sub
        End If
        If e.KeyCode = Keys.PageDown Then
            ' btnPreviewReport is passed as sender, so btnReport_Click falls through to "view".
            btnReport_Click(btnPreviewReport, New System.EventArgs())
            Exit Sub
        End If
        If e.KeyCode = Keys.Up Then
            ' Moving backward with wrap on means Up on the first tab stop goes to the last one.
            Me.SelectNextControl(box, False, True, True, True)
            Exit Sub
        End If
        ' An empty list marks a date or number box, and ChangeTextForAll is then skipped.
        Dim choices As String = String.Empty
        If box Is txtType Then
            choices = "LOCAL,CENTRAL,BOTH"
        ElseIf box Is txtTinNo Then
            choices = "BOTH,WITH TIN ONLY,WITHOUT TIN ONLY"
        ElseIf box Is txtVoucher Then
            choices = "BOTH,INVENTORY,ACCOUNTING"
        ElseIf box Is txtStatus Then
            choices = "ALL,SEPERATE,CONTINUE,CASH,CREDIT"
        ElseIf box Is txtLedger Or box Is txtSeries Or box Is txtPartyReport Or box Is txtCityReport Or box Is txtAreaRerpot Or box Is txtRoutReport Or box Is txtMrReport Then
            choices = "ALL,SELECTED"
        End If
        ' DirectCast needs every box that has choices to be a TextBox.
        If choices.Length > 0 Then ChangeTextForAll(Me, keyascii, DirectCast(box, TextBox), choices)
        If keyascii <> Keys.Enter Then Exit Sub

        If box.Text = "SELECTED" Then
            ' The form is disabled so that keys reach the list form opened below.
            Me.Enabled = False
            If box Is txtLedger Then
                ShadowForm3.Close() : ShadowForm3.Show()
                SalePurchaseLedgerListForm.meLoadFrom = Me.Name : SalePurchaseLedgerListForm.meLoadAs = "multiselect"
                ' Only the exact myType "purchase" loads purchase ledgers, and any other value
                ' loads sale.
                SalePurchaseLedgerListForm.meLoadFor = If(myType = "purchase", "purchase", "sale")
                ShadowForm3.ShadoAlign(SalePurchaseLedgerListForm) : SalePurchaseLedgerListForm.DGV.Focus()
            ElseIf box Is txtSeries Then
                ShadowForm3.Close() : ShadowForm3.Show()
                MultiSeriesForm.meLoadAs = Me.Name : MultiSeriesForm.meLoadFrom = Me.Name
                MultiSeriesForm.meCallTo = Me : MultiSeriesForm.meFocusTo = txtPartyReport
                ShadowForm3.ShadoAlign(MultiSeriesForm) : MultiSeriesForm.DGV.Focus()
            ElseIf box Is txtPartyReport Then
                ShadowForm.Close() : ShadowForm.Show()
                ' Each open makes a new ledgerform in the next slot of newLedgerForm, while the
                ' other lists reuse the form's default instance.
                ledIndex = ledIndex + 1 : newLedgerForm(ledIndex) = New ledgerform
                newLedgerForm(ledIndex).meLoadAs = "multiselect"
                newLedgerForm(ledIndex).meLoadFrom = Me.Name
                newLedgerForm(ledIndex).meFocusTo = txtCityReport
                ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
                newLedgerForm(ledIndex).saveformload("All")
                newLedgerForm(ledIndex).DGV.Focus()
            ElseIf box Is txtCityReport Then
                ShadowForm3.Close() : ShadowForm3.Show() : StationForm.meLoadAs = "multiselect"
                StationForm.meLoadFrom = Me.Name : StationForm.meFocusTo = txtAreaRerpot
                ShadowForm3.ShadoAlign(StationForm) : StationForm.DGV.Focus()
            ElseIf box Is txtAreaRerpot Then
                ShadowForm2.Close() : ShadowForm2.Show() : AreaListForm.meLoadAs = "multiselect"
                AreaListForm.meLoadFrom = Me.Name : ShadowForm2.ShadoAlign(AreaListForm) : AreaListForm.DGV.Focus()
            ElseIf box Is txtRoutReport Then
                ShadowForm2.Close() : ShadowForm2.Show() : RouteListForm.meLoadAs = "multiselect"
                RouteListForm.meLoadFrom = Me.Name : ShadowForm2.ShadoAlign(RouteListForm) : RouteListForm.DGV.Focus()
            Else
                ShadowForm3.Close() : ShadowForm3.Show() : SalesManForm.meLoadAs = "multiselect"
                SalesManForm.meLoadFrom = Me.Name : ShadowForm3.ShadoAlign(SalesManForm) : SalesManForm.DGV.Focus()
            End If
        ElseIf box Is txtNumberFrom AndAlso txtNumberFrom.Text.Trim.Length = 0 Then
            txtType.Focus()
        Else
            ' Enter moves forward with wrap, and this includes boxes left at ALL.
            Me.SelectNextControl(box, True, True, True, True)
        End If
    End Sub

    Private Sub btnReport_Enter(sender As Object, e As EventArgs) Handles btnPreviewReport.Enter, btnPrintReport.Enter, btnExport.Enter, btnEmail.Enter, btnCancelReort.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub btnReport_Leave(sender As Object, e As EventArgs) Handles btnPreviewReport.Leave, btnPrintReport.Leave, btnExport.Leave, btnEmail.Leave, btnCancelReort.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub

    ''' <summary>Escape on a button leaves as Cancel does.</summary>
    Private Sub btnReport_KeyDown(sender As Object, e As KeyEventArgs) Handles btnPreviewReport.KeyDown, btnPrintReport.KeyDown, btnExport.KeyDown, btnEmail.KeyDown, btnCancelReort.KeyDown
        ' Other keys pass through to the button's normal handling.
        If e.KeyCode = Keys.Escape Then btnCancelReort_Click(btnCancelReort, New System.EventArgs())
    End Sub

    ''' <summary>
    ''' View, Print, Export and e-Mail run the register the menu picked (myReportType, its heading)
    ''' for the typed period as "view", "print", "excel" or "email" (an export that is then mailed).
    ''' </summary>
    Private Sub btnReport_Click(sender As Object, e As EventArgs) Handles btnPreviewReport.Click, btnPrintReport.Click, btnExport.Click, btnEmail.Click
        ' If either date is bad, focus goes to the from-date box even when only the to-date is
        ' wrong.
        If Not IsDate(txtDateFrom.Text) OrElse Not IsDate(txtDateTo.Text) Then
            MsgBox("PLEASE FEED A VALID DATE")
            txtDateFrom.Focus()
            Exit Sub
        End If
        ' Any sender other than print, export or email, including the PageDown call, runs as
        ' "view".
        print = If(sender Is btnPrintReport, "print", If(sender Is btnExport, "excel", If(sender Is btnEmail, "email", "view")))
        ' These form fields are set before the dispatch because the report routines read them.
        repDateFrom = Convert.ToDateTime(txtDateFrom.Text)
        repDateTo = Convert.ToDateTime(txtDateTo.Text)
        ' An unmatched myReportType does nothing and shows no message.
        Select Case myReportType
            Case "DATE WISE REGISTER" : Report_DATEREGISTER(print)
            Case "DATE WISE SUMMARY" : Report_DATESUMMERY(print)
            Case "MONTH WISE SUMMARY" : Report_MONTHSUMMERY(print)
            Case "PARTY WISE REGISTER" : Report_PARTYREGISTER(print)
            Case "PARTY WISE SUMMARY" : Report_PARTYSUMMERY(print)
        End Select
    End Sub

    ''' <summary>Cancel goes back to the register menu that opened this form (it was disabled meanwhile).</summary>
    Private Sub btnCancelReort_Click(sender As Object, e As EventArgs) Handles btnCancelReort.Click
        Me.Close()
        ReportShadowForm.Close()
        ' The menu form was left disabled while this form was open, so it is re-enabled here
        ' before it takes focus.
        SalePurchaseRegisterMenuForm.Enabled = True
        SalePurchaseRegisterMenuForm.DGV.Focus()
    End Sub

End Class
