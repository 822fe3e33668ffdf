' Handles main-menu clicks that open price-difference note entry forms, price-difference note
' books and a replacement receive challan book. Each handler first checks shortClick: when it is
' 1, the click only stores the handler's name in butpat and a caption on Shortcut_ButtonForm, then
' stops. Otherwise the main form is disabled, and the company type and UserPower flags decide
' between showing StopForm over WaitShadow and opening a form. New-entry handlers take the next
' TFindex slot in the shared arrays mdistype, disType1, disType2, transactionType and newTranForm;
' book handlers take the next mTFind slot in modifyTranHeading, modMDIStype and modTranForm. When
' Setting.Series_RR is "Y", a new entry form is disabled and MultiSeriesForm is opened over
' ShadowForm3 with that form as its call target.
Partial Class mainform
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Opens the book form in challan mode, with meChallan True and type "C". Unlike the
    ''' price-difference handlers below, it checks only the company type and reads no UserPower
    ''' flag.
    ''' </summary>
    Public Sub modifyReplacementReceiveChallanMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles modifyReplacementReceiveChallanMenu.Click
        ' shortClick = 1 makes the click define a shortcut instead of running it: the caption goes
        ' to Text1 and the handler's own name goes to butpat, spelled with a lowercase "_click",
        ' before the early exit.
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Repl Receive Challan Book"
            butpat = "modifyReplacementReceiveChallanMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        ' The main form is disabled before any check, so it is disabled on every path past this
        ' point. Nothing in this handler enables it again; on the refusal path StopForm receives
        ' Me as meLoadFrom and meFocusTo.
        Me.Enabled = False
        ' Compared exactly as written, spelling included, so only that stored company type is
        ' refused.
        If comptype = "PERSONAL ACCOUNTENT" Then
            unloadframe()
            ' Close comes before Show so the overlay is shown again even when one is already open
            ' from an earlier click.
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.lblInfo1.Text = "Sorry!"
            StopForm.lblMsg1.Text = "You are Not Authorised"
            StopForm.lblMsg2.Text = "To Use This Option"
            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = Me
            ' StopForm's labels and its return targets are all set before ShadoAlign is handed
            ' StopForm, so they are in place when it appears.
            WaitShadow.ShadoAlign(StopForm)
            Exit Sub
        Else
            ' Each click takes the next slot, and nothing here frees one. For example, mTFind 0
            ' becomes 1, and slot 1 gets this heading, type "C" and a new modifyTransactionform.
            mTFind = mTFind + 1
            modifyTranHeading(mTFind) = " REPLCEMENT RECEIVE BOOK CHALLAN"
            modMDIStype(mTFind) = "C"
            modTranForm(mTFind) = New modifyTransactionform
            modTranForm(mTFind).meChallan = True
            modTranForm(mTFind).Show()
            ' SendKeys sends to whichever control has focus, so txtDateFrom must take focus first
            ' for {Home} to reach it.
            modTranForm(mTFind).txtDateFrom.Focus()
            SendKeys.Send("{Home}")
        End If
    End Sub


    ''' <summary>
    ''' Opens a new price-difference debit note entry. The slot codes "DS", "V" and "9" set it apart
    ''' from the other three entry handlers here.
    ''' </summary>
    Public Sub menuPriceDiffSaleDebitNoteNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuPriceDiffSaleDebitNoteNew.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Sale Debit Note"
            butpat = "menuPriceDiffSaleDebitNoteNew_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If

        Me.Enabled = False
        If comptype = "PERSONAL ACCOUNTENT" Then
            unloadframe()
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.lblInfo1.Text = "Sorry!"
            StopForm.lblMsg1.Text = "You are Not Authorised"
            StopForm.lblMsg2.Text = "To Use This Option"
            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = Me
            WaitShadow.ShadoAlign(StopForm)
            Exit Sub
        ElseIf UserPower.TransactionMenu.PriceDiffSaleDebitNoteNew = "N" Or UserPower.TransactionMenu.PriceDiffSaleDebitNoteNew = "H" Then
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = Me
            WaitShadow.ShadoAlign(StopForm)
            Exit Sub
        Else
            ' TFindex is advanced before use, so every field for this window goes into the new
            ' slot. For example, TFindex 2 becomes 3, and slot 3 gets mdistype "DS", disType1 "V",
            ' disType2 "9". In this file disType1 is "V" for sale handlers and "X" for purchase
            ' handlers, and disType2 is "9" for debit and "5" for credit handlers.
            TFindex = TFindex + 1
            mdistype(TFindex) = "DS"
            disType1(TFindex) = "V"
            disType2(TFindex) = "9"
            transactionType(TFindex) = " PRICE DIFF.(DEBIT NOTE)"
            newTranForm(TFindex) = New transactionform
            ' MyCheckTransaction "new" and the two handler names are passed as text, spelled like
            ' the butpat values, so they must keep matching the handler names if those are
            ' renamed.
            newTranForm(TFindex).MyCheckTransaction = "new"
            newTranForm(TFindex).myMenuMainform = "menuPriceDiffSaleDebitNoteNew_click"
            newTranForm(TFindex).myMenuMainFormModify = "menuPriceDiffSaleDebitNoteModify_click"
            newTranForm(TFindex).MyTransTitle = " PRICE DIFF.(DEBIT NOTE) ENTRY"
            newTranForm(TFindex).MeAsChallan = False
            ' The form is shown before the series check, so when Series_RR is "Y" it is already
            ' visible and is then disabled while the series is chosen.
            newTranForm(TFindex).Show()
            ' With Series_RR "Y", MultiSeriesForm gets mySeriesFor equal to this slot's mdistype
            ' ("DS" here), the entry form as meCallTo and its txtBillDate as meFocusTo. For any
            ' other Series_RR value the entry form stays enabled with no series step.
            If Setting.Series_RR = "Y" Then
                newTranForm(TFindex).Enabled = False
                ShadowForm3.Close()
                ShadowForm3.Show()
                MultiSeriesForm.meLoadAs = "transaction"
                MultiSeriesForm.mySeriesFor = "DS"
                MultiSeriesForm.meCallTo = newTranForm(TFindex)
                MultiSeriesForm.meFocusTo = newTranForm(TFindex).txtBillDate
                ShadowForm3.ShadoAlign(MultiSeriesForm)
                ' DGV is focused only after ShadoAlign has been given MultiSeriesForm, so the grid
                ' is focused after the form is handed to the overlay.
                MultiSeriesForm.DGV.Focus()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Same flow as the sale debit note entry, with "CS" and disType2 "5". mySeriesFor below must
    ''' stay equal to this mdistype value.
    ''' </summary>
    Public Sub menuPriceDiffSaleCreditNoteNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuPriceDiffSaleCreditNoteNew.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Sale Credit Note"
            butpat = "menuPriceDiffSaleCreditNoteNew_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If

        Me.Enabled = False
        If comptype = "PERSONAL ACCOUNTENT" Then
            unloadframe()
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.lblInfo1.Text = "Sorry!"
            StopForm.lblMsg1.Text = "You are Not Authorised"
            StopForm.lblMsg2.Text = "To Use This Option"
            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = Me
            WaitShadow.ShadoAlign(StopForm)
            Exit Sub
        ElseIf UserPower.TransactionMenu.PriceDiffSaleCreditNoteNew = "N" Or UserPower.TransactionMenu.PriceDiffSaleCreditNoteNew = "H" Then
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = Me
            WaitShadow.ShadoAlign(StopForm)
            Exit Sub
        Else

            ' Example: TFindex 3 becomes 4, and slot 4 gets "CS", "V", "5" and the credit-note
            ' headings.
            TFindex = TFindex + 1
            mdistype(TFindex) = "CS"
            disType1(TFindex) = "V"
            disType2(TFindex) = "5"
            transactionType(TFindex) = " PRICE DIFF.(CREDIT NOTE)"
            newTranForm(TFindex) = New transactionform
            newTranForm(TFindex).MyCheckTransaction = "new"
            newTranForm(TFindex).myMenuMainform = "menuPriceDiffSaleCreditNoteNew_click"
            newTranForm(TFindex).myMenuMainFormModify = "menuPriceDiffSaleCreditNoteModify_click"
            newTranForm(TFindex).MyTransTitle = " PRICE DIFF.(CREDIT NOTE) ENTRY"
            newTranForm(TFindex).MeAsChallan = False
            newTranForm(TFindex).Show()
            If Setting.Series_RR = "Y" Then
                newTranForm(TFindex).Enabled = False
                ShadowForm3.Close()
                ShadowForm3.Show()
                MultiSeriesForm.meLoadAs = "transaction"
                MultiSeriesForm.mySeriesFor = "CS"
                MultiSeriesForm.meCallTo = newTranForm(TFindex)
                MultiSeriesForm.meFocusTo = newTranForm(TFindex).txtBillDate
                ShadowForm3.ShadoAlign(MultiSeriesForm)
                MultiSeriesForm.DGV.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the price-difference debit note book. One combined test refuses both the company type
    ''' and a UserPower flag of "H", and both show the full "Not Authorised" message. A flag of "N"
    ''' is not refused here, unlike the new-entry handlers.
    ''' </summary>
    Public Sub menuPriceDiffSaleDebitNoteModify_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuPriceDiffSaleDebitNoteModify.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Debit Note Book"
            butpat = "menuPriceDiffSaleDebitNoteModify_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If

        Me.Enabled = False
        If comptype = "PERSONAL ACCOUNTENT" Or UserPower.TransactionMenu.PriceDiffSaleDebitNoteModify = "H" Then
            unloadframe()
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.lblInfo1.Text = "Sorry!"
            StopForm.lblMsg1.Text = "You are Not Authorised"
            StopForm.lblMsg2.Text = "To Use This Option"
            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = Me
            WaitShadow.ShadoAlign(StopForm)
            Exit Sub
        Else
            ' The book slot uses the same type code as the matching entry handler ("DS"), with
            ' meChallan False so it is not opened in challan mode.
            mTFind = mTFind + 1
            modifyTranHeading(mTFind) = " PRICE DIFF.(DEBIT NOTE) BOOK"
            modMDIStype(mTFind) = "DS"
            modTranForm(mTFind) = New modifyTransactionform
            modTranForm(mTFind).meChallan = False
            modTranForm(mTFind).Show()
            modTranForm(mTFind).txtDateFrom.Focus()
            SendKeys.Send("{Home}")
        End If
    End Sub

    ''' <summary>
    ''' Credit note book, built like the debit note book but with type "CS" and the
    ''' PriceDiffSaleCreditNoteModify flag.
    ''' </summary>
    Public Sub menuPriceDiffSaleCreditNoteModify_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuPriceDiffSaleCreditNoteModify.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Debit Note Book"
            butpat = "menuPriceDiffSaleCreditNoteModify_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If

        Me.Enabled = False
        If comptype = "PERSONAL ACCOUNTENT" Or UserPower.TransactionMenu.PriceDiffSaleCreditNoteModify = "H" Then
            unloadframe()
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.lblInfo1.Text = "Sorry!"
            StopForm.lblMsg1.Text = "You are Not Authorised"
            StopForm.lblMsg2.Text = "To Use This Option"
            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = Me
            WaitShadow.ShadoAlign(StopForm)
            Exit Sub
        Else
            ' Example: mTFind 1 becomes 2, and slot 2 gets the credit note book heading and type
            ' "CS".
            mTFind = mTFind + 1
            modifyTranHeading(mTFind) = " PRICE DIFF.(CREDIT NOTE) BOOK"
            modMDIStype(mTFind) = "CS"
            modTranForm(mTFind) = New modifyTransactionform
            modTranForm(mTFind).meChallan = False
            modTranForm(mTFind).Show()
            modTranForm(mTFind).txtDateFrom.Focus()
            SendKeys.Send("{Home}")
        End If
    End Sub

    ''' <summary>
    ''' Purchase-side debit note entry: "DP", disType1 "X" and disType2 "9". It uses the
    ''' PriceDiffPurchDebitNoteNew flag, with the same refusal rules as the sale entries.
    ''' </summary>
    Public Sub menuPriceDiffPurchaseDebitNoteNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuPriceDiffPurchaseDebitNoteNew.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Purchase Debit Note"
            butpat = "menuPriceDiffPurchaseDebitNoteNew_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If

        Me.Enabled = False
        If comptype = "PERSONAL ACCOUNTENT" Then
            unloadframe()
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.lblInfo1.Text = "Sorry!"
            StopForm.lblMsg1.Text = "You are Not Authorised"
            StopForm.lblMsg2.Text = "To Use This Option"
            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = Me
            WaitShadow.ShadoAlign(StopForm)
            Exit Sub
        ElseIf UserPower.TransactionMenu.PriceDiffPurchDebitNoteNew = "N" Or UserPower.TransactionMenu.PriceDiffPurchDebitNoteNew = "H" Then
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = Me
            WaitShadow.ShadoAlign(StopForm)
            Exit Sub
        Else
            ' Example: TFindex 4 becomes 5, and slot 5 gets "DP", "X", "9". MultiSeriesForm below
            ' is given "DP" to match.
            TFindex = TFindex + 1
            mdistype(TFindex) = "DP"
            disType1(TFindex) = "X"
            disType2(TFindex) = "9"
            transactionType(TFindex) = " PRICE DIFF.(DEBIT NOTE)"
            newTranForm(TFindex) = New transactionform
            newTranForm(TFindex).MyCheckTransaction = "new"
            newTranForm(TFindex).myMenuMainform = "menuPriceDiffPurchaseDebitNoteNew_click"
            newTranForm(TFindex).myMenuMainFormModify = "menuPriceDiffPurchaseDebitNoteNew_click"
            newTranForm(TFindex).MyTransTitle = " PRICE DIFF.(DEBIT NOTE) ENTRY"
            newTranForm(TFindex).MeAsChallan = False
            newTranForm(TFindex).Show()
            If Setting.Series_RR = "Y" Then
                newTranForm(TFindex).Enabled = False
                ShadowForm3.Close()
                ShadowForm3.Show()
                MultiSeriesForm.meLoadAs = "transaction"
                MultiSeriesForm.mySeriesFor = "DP"
                MultiSeriesForm.meCallTo = newTranForm(TFindex)
                MultiSeriesForm.meFocusTo = newTranForm(TFindex).txtBillDate
                ShadowForm3.ShadoAlign(MultiSeriesForm)
                MultiSeriesForm.DGV.Focus()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Purchase-side credit note entry: "CP", "X" and "5". Refusal is decided by
    ''' PriceDiffPurchCreditNoteNew being "N" or "H".
    ''' </summary>
    Public Sub menuPriceDiffPurchaseCreditNoteNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuPriceDiffPurchaseCreditNoteNew.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Purchase Credit Note"
            butpat = "menuPriceDiffPurchaseCreditNoteNew_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If

        Me.Enabled = False
        If comptype = "PERSONAL ACCOUNTENT" Then
            unloadframe()
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.lblInfo1.Text = "Sorry!"
            StopForm.lblMsg1.Text = "You are Not Authorised"
            StopForm.lblMsg2.Text = "To Use This Option"
            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = Me
            WaitShadow.ShadoAlign(StopForm)
            Exit Sub
        ElseIf UserPower.TransactionMenu.PriceDiffPurchCreditNoteNew = "N" Or UserPower.TransactionMenu.PriceDiffPurchCreditNoteNew = "H" Then
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = Me
            WaitShadow.ShadoAlign(StopForm)
            Exit Sub
        Else
            ' Example: TFindex 5 becomes 6, and slot 6 gets "CP", "X", "5". The series step below
            ' uses "CP" as well.
            TFindex = TFindex + 1
            mdistype(TFindex) = "CP"
            disType1(TFindex) = "X"
            disType2(TFindex) = "5"
            transactionType(TFindex) = " PRICE DIFF.(CREDIT NOTE)"
            newTranForm(TFindex) = New transactionform
            newTranForm(TFindex).MyCheckTransaction = "new"
            newTranForm(TFindex).myMenuMainform = "menuPriceDiffPurchaseCreditNoteNew_click"
            newTranForm(TFindex).myMenuMainFormModify = "menuPriceDiffPurchaseCreditNoteNew_click"
            newTranForm(TFindex).MyTransTitle = " PRICE DIFF.(CREDIT NOTE) ENTRY"
            newTranForm(TFindex).MeAsChallan = False
            newTranForm(TFindex).Show()
            If Setting.Series_RR = "Y" Then
                newTranForm(TFindex).Enabled = False
                ShadowForm3.Close()
                ShadowForm3.Show()
                MultiSeriesForm.meLoadAs = "transaction"
                MultiSeriesForm.mySeriesFor = "CP"
                MultiSeriesForm.meCallTo = newTranForm(TFindex)
                MultiSeriesForm.meFocusTo = newTranForm(TFindex).txtBillDate
                ShadowForm3.ShadoAlign(MultiSeriesForm)
                MultiSeriesForm.DGV.Focus()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Purchase debit note book with type "DP". It refuses on the company type or a
    ''' PriceDiffPurchDebitNoteModify value of "H", and otherwise opens a modifyTransactionform in
    ''' the next mTFind slot.
    ''' </summary>
    Public Sub menuPriceDiffPurchaseDebitNoteModify_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuPriceDiffPurchaseDebitNoteModify.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Debit Note Book"
            butpat = "menuPriceDiffPurchaseDebitNoteModify_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If

        Me.Enabled = False
        If comptype = "PERSONAL ACCOUNTENT" Or UserPower.TransactionMenu.PriceDiffPurchDebitNoteModify = "H" Then
            unloadframe()
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.lblInfo1.Text = "Sorry!"
            StopForm.lblMsg1.Text = "You are Not Authorised"
            StopForm.lblMsg2.Text = "To Use This Option"
            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = Me
            WaitShadow.ShadoAlign(StopForm)
            Exit Sub
        Else
            ' Example: mTFind 2 becomes 3, and slot 3 gets the debit note book heading with type
            ' "DP", which sets it apart from the sale book that uses the same heading.
            mTFind = mTFind + 1
            modifyTranHeading(mTFind) = " PRICE DIFF.(DEBIT NOTE) BOOK"
            modMDIStype(mTFind) = "DP"
            modTranForm(mTFind) = New modifyTransactionform
            modTranForm(mTFind).meChallan = False
            modTranForm(mTFind).Show()
            modTranForm(mTFind).txtDateFrom.Focus()
            SendKeys.Send("{Home}")
        End If
    End Sub


End Class
