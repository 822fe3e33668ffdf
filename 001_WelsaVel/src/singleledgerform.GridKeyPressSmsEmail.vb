' Handles keyboard, mouse-wheel and button input for the single-ledger grid DGV. Control-key
' chords act on the selected row or the whole ledger: printing, opening edit, period, import and
' voucher forms, restoring hidden rows, and copying the current entry into a new bill or voucher.
' Before opening most child forms it disables itself and passes itself (meCallFrom/meLoadFrom)
' with DGV as the focus target, so the child can hand control back. Counters such as spIndex,
' VFindex, TFindex and IndexShadow are incremented before each new form is stored, so each opening
' takes a fresh array slot. The SMS and e-mail buttons build text from the grid, the totals grid
' and the period dates, and only prefill the sender forms.
Partial Class singleledgerform
    Inherits System.Windows.Forms.Form

    Private Sub DGV_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DGV.KeyPress

        ' JetLoad_KeyPress sees every key first, before any grid-row check, so it runs even on an
        ' empty grid.
        JetLoadModule.JetLoad_KeyPress(Asc(e.KeyChar), sender, Me)

        ' Every shortcut inside this block needs at least one row; only Ctrl+T further down works
        ' on an empty grid.
        If DGV.Rows.Count > 0 Then
            ' Code 16 is Ctrl+P and reuses the print button's click handler.
            If Asc(e.KeyChar) = 16 Then
                pbPrint_Click(pbPrint, New System.EventArgs)
            ElseIf Asc(e.KeyChar) = 15 Then
                ' Code 15 (Ctrl+O): the shadow is closed and shown again before aligning the
                ' outstanding editor; the party code is wrapped in single quotes as a one-item
                ' list.
                ShadowForm1.Close()
                ShadowForm1.Show()
                OutStandingEditForm.meLoadAs = "selected"
                OutStandingEditForm.meLoadFrom = Me
                OutStandingEditForm.myPartyCodeList = "'" & MyPartyCode & "'"
                ShadowForm1.ShadoAlign(OutStandingEditForm)
                OutStandingEditForm.Enabled = True
                OutStandingEditForm.txtMethod.Focus()
                Me.Enabled = False
            ElseIf Asc(e.KeyChar) = 18 Then
                ' Code 18 (Ctrl+R) loads the summary view only when no position filter is set;
                ' myPosFilt is set first, so a second press does not reload.
                If myPosFilt = String.Empty Then
                    myPosFilt = "summary"
                    loadVoucherOf_Single_Summary()
                    DGV.Focus()
                End If
            ElseIf Asc(e.KeyChar) = 4 Then
                ' Code 4 (Ctrl+D) opens a fresh period selector in "hisabdate" mode for this
                ' ledger, with its From date prefilled from the current end date myToDate.
                Me.Enabled = False
                spIndex += 1
                newSelectPeriodForm(spIndex) = New Selectperiodform
                newSelectPeriodForm(spIndex).myWork = "hisabdate"
                newSelectPeriodForm(spIndex).meCallFrom = Me
                newSelectPeriodForm(spIndex).meFocusTo = DGV
                newSelectPeriodForm(spIndex).myLedgerId = MyPartyCode
                IndexShadow += 1
                newShadowForm(IndexShadow) = New ShadowForm
                newShadowForm(IndexShadow).Show()
                newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
                newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(myToDate, "dd-MM-yyyy")
                newSelectPeriodForm(spIndex).txtDateFrom.Focus()

            ElseIf Asc(e.KeyChar) = 9 Then
                Me.Enabled = False
                Dim frmImpLed As BankImportForm = New BankImportForm
                frmImpLed.MyLedgerId = MyPartyCode
                frmImpLed.MeLoadFrom = Me
                frmImpLed.Show()
                frmImpLed.BtnBoB.Focus()
            ElseIf Asc(e.KeyChar) = 22 Then
                ' Code 22 (Ctrl+V) opens a blank RECEIPT voucher in Ledger mode.
                Me.Enabled = False
                VFindex += 1
                newVchForm(VFindex) = New VoucherEntryForm
                newVchForm(VFindex).meCallFrom = Me
                newVchForm(VFindex).meFocusTo = DGV
                newVchForm(VFindex).meNewModify = "new"
                newVchForm(VFindex).meLoadAs = "Ledger"
                newVchForm(VFindex).meVoucherBook = "RECEIPT"
                newVchForm(VFindex).Show()
                newVchForm(VFindex).txtDate.Focus()

            ElseIf Asc(e.KeyChar) = 26 And rowUndoId > 0 Then
                ' Code 26 (Ctrl+Z) treats rowUndo as a stack filled at 1..rowUndoId. With
                ' rowUndoId = 2, row rowUndo(2) is shown and selected, and rowUndoId drops to 1,
                ' so the next press restores rowUndo(1). Balances are recalculated once the row
                ' reappears.
                DGV.Rows(rowUndo(rowUndoId)).Visible = True
                DGV.Rows(rowUndo(rowUndoId)).Selected = True
                DGV.CurrentCell = DGV.Rows(rowUndo(rowUndoId)).Cells("colDate")
                rowUndoId -= 1
                ReUpdate_Balances()
            ElseIf (Asc(e.KeyChar) = 3 Or Asc(e.KeyChar) = 24) And Trim(DGV.Item("colType", DGV.CurrentRow.Index).Value) <> "Opng" Then
                ledgermodule.VouchIDX = DGV.CurrentRow.Index
                checkBook = Trim(DGV.Item("colType", DGV.CurrentRow.Index).Value)
                CheckType = DGV.Item("colTyp", DGV.CurrentRow.Index).Value & ""
                ' VB's And binds tighter than Or, so each book/type pair is its own alternative.
                ' Bill rows, whose type codes start with "Y" or are "Y", go to the transaction
                ' form.
                If checkBook = "Sale" And (CheckType = "YA" Or CheckType = "Y") Or checkBook = "Purc" And CheckType = "YE" Or checkBook = "D/N" And CheckType = "YB" Or checkBook = "C/N" And CheckType = "YF" _
                     Or checkBook = "Issu" And (CheckType = "YA" Or CheckType = "Y") Or checkBook = "Recv" And (CheckType = "YA" Or CheckType = "Y") Then
                    TFindex += 1
                    newTranForm(TFindex) = New transactionform
                    ' Issue and receive rows are opened as challans; all other matching books open
                    ' as normal bills.
                    If checkBook = "Issu" Or checkBook = "Recv" Then newTranForm(TFindex).MeAsChallan = True Else newTranForm(TFindex).MeAsChallan = False
                    modifyBillVoucher = Val(DGV.Item("colVoucher", DGV.CurrentRow.Index).Value)
                    newTranForm(TFindex).getTransTypeDetailCopy(modifyBillVoucher, DGV.Item("colBillNo", DGV.CurrentRow.Index).Value, String.Empty, String.Empty)
                    newTranForm(TFindex).MyCheckTransaction = "new"

                    ' With sale series on, every SERIES entry whose name occurs inside the bill
                    ' number sets the series. The loop does not stop early, so when several match,
                    ' the last one wins.
                    If Setting.Series_Sale = "Y" Then
                        Dim mrowSup As DataRow
                        For Each mrowSup In dtSupportAll.Select("sgcode='SERIES'")
                            If Trim(mrowSup("parnam")).Length > 0 Then
                                If InStr(DGV.Item("colBillNo", DGV.CurrentRow.Index).Value, mrowSup("parnam")) > 0 Then
                                    newTranForm(TFindex).MySeries = GetSeriesByCode(mrowSup("parnam"), "", "SB")
                                    newTranForm(TFindex).SetSeriesDetails()
                                End If
                            End If
                        Next
                    End If

                    newTranForm(TFindex).meLoadFrom = Me.Name
                    newTranForm(TFindex).myBaseLoad()
                    newTranForm(TFindex).Show()
                    ' The copy is made only after myBaseLoad and Show. In daily mode the bill date
                    ' is then overwritten with myFromDate.
                    newTranForm(TFindex).CopyBill(modifyBillVoucher, DGV.Item("colBillNo", DGV.CurrentRow.Index).Value, Trim(DGV.Item("unid", DGV.CurrentRow.Index).Value & String.Empty), Nothing)
                    If meDate_Month = "daily" Then
                        newTranForm(TFindex).txtBillDate.Text = Format(myFromDate, "dd-MM-yyyy")
                    End If

                    ' The header is locked and the item grid focused, so editing starts on the
                    ' copied lines.
                    newTranForm(TFindex).RemoveRemarkLine()
                    newTranForm(TFindex).panelHeader.Enabled = False
                    newTranForm(TFindex).DGV.Enabled = True
                    newTranForm(TFindex).DGV.Focus()
                    Me.Enabled = False
                ElseIf checkBook = "Rcpt" And CheckType = " C" Or checkBook = "Pymt" And CheckType = " G" Or checkBook = "Jrnl" And CheckType = " Z" Or checkBook = "Cont" And CheckType = " D" Or checkBook = "D/N" And CheckType = " B" Or checkBook = "C/N" And CheckType = " F" _
                Or checkBook = "Sale" And CheckType = " A" Or checkBook = "Purc" And CheckType = " E" Or checkBook = "Brks" And CheckType = "B" Or checkBook = "InGST" And CheckType = "K" _
                Or checkBook = "OtGST" And CheckType = "K" Or checkBook = "D/N S" And CheckType = " S" Or checkBook = "C/N S" And CheckType = " S" Or checkBook = "D/N P" And CheckType = " P" Or checkBook = "C/N P" And CheckType = " P" Then
                    ' Voucher rows match padded type codes such as " C" for Rcpt, while Brks,
                    ' InGST and OtGST use unpadded ones, so the exact spacing decides the branch.
                    ' Rows matching neither list do nothing.
                    Me.Enabled = False
                    VFindex += 1
                    newVchForm(VFindex) = New VoucherEntryForm
                    newVchForm(VFindex).meCallFrom = Me
                    newVchForm(VFindex).meFocusTo = DGV
                    newVchForm(VFindex).meNewModify = "new"
                    newVchForm(VFindex).meLoadAs = "Ledger"
                    newVchForm(VFindex).meAsDuplicate = True
                    ' VoucherModify loads the source voucher before Show; the list and grid are
                    ' filled after it. The copy then hides txtCD and locks both remark boxes.
                    newVchForm(VFindex).VoucherModify(Val(DGV.Item("colVoucher", DGV.CurrentRow.Index).Value), DGV.Item("colbook", DGV.CurrentRow.Index).Value)
                    newVchForm(VFindex).Show()
                    newVchForm(VFindex).VoucherModify_LoadList(Val(DGV.Item("colVoucher", DGV.CurrentRow.Index).Value), DGV.Item("colbook", DGV.CurrentRow.Index).Value, "")
                    newVchForm(VFindex).VoucherModify_GridUpdate()
                    newVchForm(VFindex).txtCD.Visible = False
                    newVchForm(VFindex).txtRemark1.Enabled = False
                    newVchForm(VFindex).txtRemark2.Enabled = False
                    newVchForm(VFindex).txtDate.Focus()
                    ' HOME is sent once the date box has focus, putting the caret at its start.
                    SendKeys.Send("{HOME}")
                End If
            ElseIf Asc(e.KeyChar) >= 65 And Asc(e.KeyChar) <= 91 Then
                ' Letter search scans forward from the row after the current one, only over
                ' "dateWise" rows, comparing the first character of SearchCollumn with the key. It
                ' does not wrap, so matches above the current row are not found.
                For r = DGV.CurrentRow.Index + 1 To DGV.Rows.Count - 1
                    If DGV.Item("LedType", r).Value = "dateWise" Then
                        If Mid(DGV.Item(SearchCollumn, r).Value & String.Empty, 1, 1) = e.KeyChar Then
                            DGV.Rows(r).Selected = True
                            DGV.CurrentCell = DGV.Rows(r).Cells(SearchCollumn)
                            ' Keeps three rows of context above the match: r = 10 makes row 7 the
                            ' first shown, while r = 3 or less scrolls to the top.
                            DGV.FirstDisplayedScrollingRowIndex = IIf(r > 3, r - 3, 0)
                            Exit For
                        End If
                    End If
                Next
            End If
        End If

        ' Code 20 (Ctrl+T) loads the PDC view under the same one-time myPosFilt guard as the
        ' summary view.
        If Asc(e.KeyChar) = 20 Then
            If myPosFilt = String.Empty Then
                myPosFilt = "pdc"
                loadVoucherOf_Single_ledger_PDC()
                DGV.Focus()
            End If
        End If

        ' Every key is marked handled, so the grid's own key processing never runs, including for
        ' typed characters.
        e.Handled = True
    End Sub

    Private Sub DGV_SelectionChanged(sender As Object, e As System.EventArgs) Handles DGV.SelectionChanged
        ' getdetail refreshes the details for the new selection; the wheel handler also calls this
        ' directly.
        getdetail()
    End Sub
    Private Sub DGV_MouseWheel(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles DGV.MouseWheel
        If DGV.Rows.Count = 0 Then Exit Sub
        Dim firstRowIndex As Integer = DGV.FirstDisplayedScrollingRowIndex
        Dim scrollLines As Integer = System.Windows.Forms.SystemInformation.MouseWheelScrollLines

        ' Replaces default wheel scrolling. One notch (delta ±120) moves by the system
        ' scroll-lines setting, clamped to the grid. With the first row at 2 and 3 lines, wheel-up
        ' gives Max(0, -1) = 0. Any other delta leaves the position unchanged.
        Select Case e.Delta
            Case 120
                DGV.FirstDisplayedScrollingRowIndex = Math.Max(0, firstRowIndex - scrollLines)
            Case -120
                DGV.FirstDisplayedScrollingRowIndex = Math.Min(DGV.Rows.Count - 1, firstRowIndex + scrollLines)
        End Select

        ' Moves the current cell to the first visible row using colName, then newRem, then
        ' bankRem. A lookup of a column the grid lacks throws and falls through to the next name.
        Try
            DGV.CurrentCell = DGV.Rows(DGV.FirstDisplayedScrollingRowIndex).Cells("colName")
        Catch ex As Exception
            Try
                DGV.CurrentCell = DGV.Rows(DGV.FirstDisplayedScrollingRowIndex).Cells("newRem")
            Catch exx As Exception
                DGV.CurrentCell = DGV.Rows(DGV.FirstDisplayedScrollingRowIndex).Cells("bankRem")
            End Try
        End Try
        DGV.Focus()
        ' The selection handler is called explicitly, so the details refresh even if setting
        ' CurrentCell raised no selection change.
        DGV_SelectionChanged(DGV, New EventArgs)
    End Sub

    Private Sub pbSMS_Click(sender As Object, e As EventArgs) Handles pbSMS.Click
        Me.Enabled = False
        Me.Focus()

        ShadowForm2.Close()
        ShadowForm3.Show()
        Dim i As Int32
        ShadowForm3.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Sending SMS to"
        pleasewaitform.lblMsg2.Text = single_ledgerMobile
        pleasewaitform.Refresh()
        Me.Refresh()

        Dim myAppNo As String = single_ledgerMobile
        Dim mymessage As String = String.Empty

        For i = 0 To DGV.Rows.Count - 1
            ' Uses the debit when its comma-stripped value is positive, else the credit. A row
            ' with debit "1,200.00" adds "dd/MM/yy B.N.(name) Rs.(1,200.00), ", where the name
            ' comes from colName.
            Dim myAmount As String = IIf(Val(Replace(DGV.Item("colDebit", i).Value, ",", "")) > 0, DGV.Item("colDebit", i).Value, DGV.Item("colCredit", i).Value)
            mymessage = mymessage + Format(Convert.ToDateTime(DGV.Item("colDate", i).Value), "dd/MM/yy") + " B.N.(" & DGV.Item("colName", i).Value & ") Rs.(" & myAmount & "), "
        Next
        ' The closing balance is read from the fourth row (index 3) of DGV_TOTAL, and the company
        ' name closes the message.
        mymessage = mymessage + " Closing Balance " & DGV_TOTAL.Rows(3).Cells("colTotValue").Value & " From " & compname

        pleasewaitform.Refresh()
        ' The wait form and its shadows are closed before the SMS form is shown; nothing is sent
        ' here, only prefilled and focused.
        pleasewaitform.Close()
        WaitShadow.Close()
        ShadowForm3.Close()
        ShadowForm2.Close()
        ShadowForm2.Show()
        WavesSMSForm.meLoadFrom = Me.Name
        WavesSMSForm.meFocusTo = DGV
        WavesSMSForm.txtTo.Text = single_ledgerMobile
        WavesSMSForm.txtMessage.Text = mymessage
        ShadowForm2.ShadoAlign(WavesSMSForm)
        WavesSMSForm.txtTo.Focus()
    End Sub

    Private Sub pmEmail_Click(sender As Object, e As EventArgs) Handles pbEmail.Click
        Me.Focus()
        ' The wait messages show in sequence for feedback; the attachment row is filled with the
        ' current ExcelFilename.
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()

        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Generating File"
        pleasewaitform.lblMsg2.Text = "Excel"

        pleasewaitform.Refresh()

        pleasewaitform.lblMsg1.Text = "Sending E-mail"
        pleasewaitform.lblMsg2.Text = "to " & single_ledgerEmail
        pleasewaitform.Refresh()
        pleasewaitform.Close()
        WaitShadow.Close()
        ' A Nothing contact becomes empty so Length works; an empty contact falls back to "Sir" in
        ' the greeting.
        If MyPartyCont Is Nothing Then MyPartyCont = String.Empty
        Dim emailInfo As String = "Ledger Statement from " & Format(myFromDate, "dd-MMM-yyyy") & " To " & Format(myToDate, "dd-MMM-yyyy")

        Me.Enabled = False
        ShadowForm2.Close()
        ShadowForm2.Show()
        WavesMailerForm.meLoadFrom = Me.Name
        WavesMailerForm.meFocusTo = DGV
        WavesMailerForm.txtTo.Text = single_ledgerEmail
        WavesMailerForm.txtSubject.Text = emailInfo
        WavesMailerForm.txtMessage.Text = "Dear " & IIf(MyPartyCont.Length > 0, MyPartyCont, "Sir") & "," & vbCrLf &
                                                "Please find herewith your ledger statement from " & Format(myFromDate, "dd-MMM-yyyy") & " To " & Format(myToDate, "dd-MMM-yyyy") & vbCrLf & vbCrLf & "Thanks"
        WavesMailerForm.DGV.Rows.Add()
        WavesMailerForm.DGV.Rows(0).Cells("note").Value = ExcelFilename
        ShadowForm2.ShadoAlign(WavesMailerForm)
        WavesMailerForm.txtTo.Focus()

        ' Get_email_id is called last, after the mailer is aligned and focused.
        WavesMailerForm.Get_email_id()
    End Sub

    ''' <summary>
    ''' Sizes panelPrintShadow to the chosen panel and offsets it 15 px right and down as a drop
    ''' shadow, then brings the panel in front of it. Any other tp value does nothing; only "filter"
    ''' moves focus, to txtFiltLed.
    ''' </summary>
    Private Sub Shadow(ByVal tp As String)
        If tp = "print" Then
            panelPrintShadow.Width = panelPrintControl.Width
            panelPrintShadow.Height = panelPrintControl.Height
            panelPrintShadow.Left = panelPrintControl.Left + 15
            panelPrintShadow.Top = panelPrintControl.Top + 15
            panelPrintControl.Visible = True
            panelPrintShadow.Visible = True
            panelPrintControl.BringToFront()
        ElseIf tp = "others" Then
            panelPrintShadow.Width = panelOthers.Width
            panelPrintShadow.Height = panelOthers.Height
            panelPrintShadow.Left = panelOthers.Left + 15
            panelPrintShadow.Top = panelOthers.Top + 15
            panelOthers.Visible = True
            panelPrintShadow.Visible = True
            panelOthers.BringToFront()
        ElseIf tp = "filter" Then
            panelPrintShadow.Width = panelFilter.Width
            panelPrintShadow.Height = panelFilter.Height
            panelPrintShadow.Left = panelFilter.Left + 15
            panelPrintShadow.Top = panelFilter.Top + 15
            panelFilter.Visible = True
            panelPrintShadow.Visible = True
            txtFiltLed.Focus()
            panelFilter.BringToFront()
        End If
    End Sub
End Class
