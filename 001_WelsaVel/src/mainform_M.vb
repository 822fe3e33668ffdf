' Menu handlers that each open a date-range selection window for one accounting book, or, while
' shortcut assignment is on, record the menu choice on a shortcut-button form and open nothing. On
' the normal path every handler disables this form and creates a new Selectperiodform in the next
' slot of newSelectPeriodForm. It tags that form with a book code, a Cr or Dr side, a display
' name, load mode "single", work "entrybook" and a reference back to this form, then shows a new
' ShadowForm aligned to it. The two forms sit in arrays indexed by the shared counters spIndex and
' IndexShadow, and these handlers only ever increment those counters. The date boxes always start
' at financialyearfrom and financialyearto, and focus ends in the from-date box.
Partial Friend Class mainform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the Receipt Book selection with code "R" on the Cr side. When shortClick is 1, it only
    ''' labels Shortcut_ButtonForm and stores its own handler name in butpat.
    ''' </summary>
    Public Sub receiptbook_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles receiptbook.Click
        ' The shortcut branch exits before anything is created, so spIndex and IndexShadow are
        ' unchanged and this form stays enabled.
        If shortClick = 1 Then
            ' The caption is set before Activate, so the label already reads correctly when the
            ' shortcut form comes forward and Text1 is made visible.
            Shortcut_ButtonForm.Text1.Text = "Receipt Book"
            butpat = "receiptbook_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        ' Disabling this form stops further menu clicks while the period window is open. Nothing
        ' in this handler enables it again; the period form gets this form through meCallFrom
        ' below.
        Me.Enabled = False
        ' The counter is incremented before use, so each click gets a fresh slot. For example, if
        ' spIndex is 0 beforehand, the new form lands in newSelectPeriodForm(1), and the form from
        ' an earlier click stays in its own slot.
        spIndex += 1
        newSelectPeriodForm(spIndex) = New Selectperiodform

        ' The book code and the Cr/Dr side are the two settings that differ between these
        ' handlers, apart from the display name. meLoadAs "single" and myWork "entrybook" are
        ' identical in every handler here.
        newSelectPeriodForm(spIndex).TypeOfBook = "R"
        newSelectPeriodForm(spIndex).TypeofCD = "Cr"
        newSelectPeriodForm(spIndex).BookName = "RECEIPT BOOK"
        newSelectPeriodForm(spIndex).meLoadAs = "single"
        newSelectPeriodForm(spIndex).myWork = "entrybook"
        newSelectPeriodForm(spIndex).meCallFrom = Me
        ' The shadow form has its own counter. Every handler here increments both counters once
        ' per click, so both advance by one on each click.
        IndexShadow += 1
        newShadowForm(IndexShadow) = New ShadowForm
        ' Show runs before ShadoAlign, so the shadow is already on screen when it is positioned
        ' against the period form.
        newShadowForm(IndexShadow).Show()
        ' Format with "dd-MM-yyyy" writes a two-digit day, a two-digit month and a four-digit year
        ' joined by hyphens. The default range is therefore the financial year bounds in that text
        ' form.
        newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
        newSelectPeriodForm(spIndex).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
        ' ShadoAlign receives the period form only after both date boxes are filled, so alignment
        ' happens with the form fully set up.
        newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))

        ' Focus is set last, after both forms exist and are aligned, so the user's first
        ' keystrokes go to the from-date box.
        newSelectPeriodForm(spIndex).txtDateFrom.Focus()

    End Sub

    ''' <summary>
    ''' Payment Book variant, code "P" on the Dr side. The shortcut branch and the rest of the setup
    ''' follow the same steps as the receipt handler.
    ''' </summary>
    Public Sub paymentbook_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles paymentbook.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Payment Book"
            butpat = "paymentbook_Click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        ' Same sequence as every handler: disable, take a new slot, configure, show the shadow,
        ' fill the dates, align, focus.
        Me.Enabled = False
        spIndex += 1
        newSelectPeriodForm(spIndex) = New Selectperiodform

        newSelectPeriodForm(spIndex).TypeOfBook = "P"
        newSelectPeriodForm(spIndex).TypeofCD = "Dr"
        newSelectPeriodForm(spIndex).BookName = "Payment Book"
        newSelectPeriodForm(spIndex).meLoadAs = "single"
        newSelectPeriodForm(spIndex).myWork = "entrybook"
        newSelectPeriodForm(spIndex).meCallFrom = Me
        IndexShadow += 1
        newShadowForm(IndexShadow) = New ShadowForm
        newShadowForm(IndexShadow).Show()
        newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
        newSelectPeriodForm(spIndex).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
        newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
        newSelectPeriodForm(spIndex).txtDateFrom.Focus()

    End Sub

    ''' <summary>
    ''' Contra Book variant: code "C" on the Cr side.
    ''' </summary>
    Public Sub contraBook_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles contraBook.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Contra Book"
            butpat = "contraBook_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        ' A new slot is taken on every click, even if a contra period form was opened before.
        spIndex += 1
        newSelectPeriodForm(spIndex) = New Selectperiodform

        newSelectPeriodForm(spIndex).TypeOfBook = "C"
        newSelectPeriodForm(spIndex).TypeofCD = "Cr"
        newSelectPeriodForm(spIndex).BookName = "Contra Book"
        newSelectPeriodForm(spIndex).meLoadAs = "single"
        newSelectPeriodForm(spIndex).myWork = "entrybook"
        newSelectPeriodForm(spIndex).meCallFrom = Me
        IndexShadow += 1
        newShadowForm(IndexShadow) = New ShadowForm
        newShadowForm(IndexShadow).Show()
        newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
        newSelectPeriodForm(spIndex).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
        newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
        newSelectPeriodForm(spIndex).txtDateFrom.Focus()

    End Sub

    ''' <summary>
    ''' Credit Note Book variant: code "E" on the Dr side.
    ''' </summary>
    Public Sub creditNoteBook_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles creditNoteBook.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Credit Note Book"
            butpat = "creditNoteBook_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        spIndex += 1
        newSelectPeriodForm(spIndex) = New Selectperiodform

        ' The code here is "E" rather than the name's initial; "D" belongs to the debit note
        ' handler below, which uses the Cr side.
        newSelectPeriodForm(spIndex).TypeOfBook = "E"
        newSelectPeriodForm(spIndex).TypeofCD = "Dr"
        newSelectPeriodForm(spIndex).BookName = "Credit Note Book"
        newSelectPeriodForm(spIndex).meLoadAs = "single"
        newSelectPeriodForm(spIndex).myWork = "entrybook"
        newSelectPeriodForm(spIndex).meCallFrom = Me
        IndexShadow += 1
        newShadowForm(IndexShadow) = New ShadowForm
        newShadowForm(IndexShadow).Show()
        newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
        newSelectPeriodForm(spIndex).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
        newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
        newSelectPeriodForm(spIndex).txtDateFrom.Focus()

    End Sub

    ''' <summary>
    ''' Debit Note Book variant: code "D" on the Cr side, the opposite side to the credit note
    ''' handler.
    ''' </summary>
    Public Sub debitNoteBook_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles debitNoteBook.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Debit Note Book"
            butpat = "debitNoteBook_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        spIndex += 1
        newSelectPeriodForm(spIndex) = New Selectperiodform

        newSelectPeriodForm(spIndex).TypeOfBook = "D"
        newSelectPeriodForm(spIndex).TypeofCD = "Cr"
        newSelectPeriodForm(spIndex).BookName = "Debit Note Book"
        newSelectPeriodForm(spIndex).meLoadAs = "single"
        newSelectPeriodForm(spIndex).myWork = "entrybook"
        newSelectPeriodForm(spIndex).meCallFrom = Me
        ' The shadow form is created and shown before the period form's dates are filled, matching
        ' the order in the other handlers.
        IndexShadow += 1
        newShadowForm(IndexShadow) = New ShadowForm
        newShadowForm(IndexShadow).Show()
        newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
        newSelectPeriodForm(spIndex).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
        newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
        newSelectPeriodForm(spIndex).txtDateFrom.Focus()

    End Sub

    ''' <summary>
    ''' Fees Book variant: code "F" on the Cr side.
    ''' </summary>
    Public Sub feesbook_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles feesbook.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Fees Book"
            butpat = "feesbook_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        spIndex += 1
        newSelectPeriodForm(spIndex) = New Selectperiodform

        ' The shortcut branch above stores "feesbook_click" in butpat, and the period form here is
        ' tagged "F".
        newSelectPeriodForm(spIndex).TypeOfBook = "F"
        newSelectPeriodForm(spIndex).TypeofCD = "Cr"
        newSelectPeriodForm(spIndex).BookName = "Fees Book"
        newSelectPeriodForm(spIndex).meLoadAs = "single"
        newSelectPeriodForm(spIndex).myWork = "entrybook"
        newSelectPeriodForm(spIndex).meCallFrom = Me
        IndexShadow += 1
        newShadowForm(IndexShadow) = New ShadowForm
        newShadowForm(IndexShadow).Show()
        newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
        newSelectPeriodForm(spIndex).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
        newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
        newSelectPeriodForm(spIndex).txtDateFrom.Focus()

    End Sub

    ''' <summary>
    ''' Purchase Book variant: code "A" on the Cr side.
    ''' </summary>
    Public Sub purchaseBook_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles purchaseBook.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Purchase Book"
            butpat = "purchaseBook_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        spIndex += 1
        newSelectPeriodForm(spIndex) = New Selectperiodform

        ' "A" is used because "P" is already the payment handler's code. Each of the first eight
        ' handlers has a distinct single-letter code.
        newSelectPeriodForm(spIndex).TypeOfBook = "A"
        newSelectPeriodForm(spIndex).TypeofCD = "Cr"
        newSelectPeriodForm(spIndex).BookName = "Purchase Book"
        newSelectPeriodForm(spIndex).meLoadAs = "single"
        newSelectPeriodForm(spIndex).myWork = "entrybook"
        newSelectPeriodForm(spIndex).meCallFrom = Me
        IndexShadow += 1
        newShadowForm(IndexShadow) = New ShadowForm
        newShadowForm(IndexShadow).Show()
        newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
        newSelectPeriodForm(spIndex).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
        newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
        newSelectPeriodForm(spIndex).txtDateFrom.Focus()

    End Sub

    ''' <summary>
    ''' Sales Book variant: code "S" on the Dr side.
    ''' </summary>
    Public Sub salesBook_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles salesBook.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Sales Book"
            butpat = "salesBook_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        spIndex += 1
        newSelectPeriodForm(spIndex) = New Selectperiodform

        ' Sales and payment both use Dr. Receipt, contra, fees and purchase use Cr.
        newSelectPeriodForm(spIndex).TypeOfBook = "S"
        newSelectPeriodForm(spIndex).TypeofCD = "Dr"
        newSelectPeriodForm(spIndex).BookName = "Sales Book"
        newSelectPeriodForm(spIndex).meLoadAs = "single"
        newSelectPeriodForm(spIndex).myWork = "entrybook"
        newSelectPeriodForm(spIndex).meCallFrom = Me
        IndexShadow += 1
        newShadowForm(IndexShadow) = New ShadowForm
        newShadowForm(IndexShadow).Show()
        newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
        newSelectPeriodForm(spIndex).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
        newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
        newSelectPeriodForm(spIndex).txtDateFrom.Focus()

    End Sub

    ''GST working
    Public Sub menuGSTInputBook_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuGSTInputBook.Click
        ' GST Input Book handler. In shortcut mode it stores "menuGSTInputBook_click" in butpat;
        ' otherwise it opens a period form with code "I" on the Cr side.
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "GST Input Book"
            butpat = "menuGSTInputBook_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        spIndex += 1
        newSelectPeriodForm(spIndex) = New Selectperiodform

        ' The GST handlers reuse the same period form and shadow form arrays as the books above,
        ' so they share one pair of counters.
        newSelectPeriodForm(spIndex).TypeOfBook = "I"
        newSelectPeriodForm(spIndex).TypeofCD = "Cr"
        newSelectPeriodForm(spIndex).BookName = "GST Input Book"
        newSelectPeriodForm(spIndex).meLoadAs = "single"
        newSelectPeriodForm(spIndex).myWork = "entrybook"
        newSelectPeriodForm(spIndex).meCallFrom = Me
        IndexShadow += 1
        newShadowForm(IndexShadow) = New ShadowForm
        newShadowForm(IndexShadow).Show()
        newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
        newSelectPeriodForm(spIndex).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
        newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
        newSelectPeriodForm(spIndex).txtDateFrom.Focus()

    End Sub

    ''' <summary>
    ''' GST output handler. In shortcut mode it writes its caption and its handler name to the
    ''' shortcut form; otherwise it opens a period form with code "O" on the Dr side.
    ''' </summary>
    Public Sub menuGSTOutputBook_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuGSTOutputBook.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Sales Book"
            butpat = "menuGSTOutputBook_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        spIndex += 1
        newSelectPeriodForm(spIndex) = New Selectperiodform

        ' Code "O" with Dr mirrors the input handler's "I" with Cr.
        newSelectPeriodForm(spIndex).TypeOfBook = "O"
        newSelectPeriodForm(spIndex).TypeofCD = "Dr"
        newSelectPeriodForm(spIndex).BookName = "GST Output Book"
        newSelectPeriodForm(spIndex).meLoadAs = "single"
        newSelectPeriodForm(spIndex).myWork = "entrybook"
        newSelectPeriodForm(spIndex).meCallFrom = Me
        IndexShadow += 1
        newShadowForm(IndexShadow) = New ShadowForm
        newShadowForm(IndexShadow).Show()
        newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
        newSelectPeriodForm(spIndex).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
        newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
        newSelectPeriodForm(spIndex).txtDateFrom.Focus()

    End Sub

    ''' <summary>
    ''' GST reverse charge handler. In shortcut mode its caption is "GST Rev. Book"; otherwise it
    ''' opens a period form named "GST Reverse Charge Book" on the Cr side.
    ''' </summary>
    Public Sub menuGSTreverseChargeBook_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuGSTreverseChargeBook.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "GST Rev. Book"
            butpat = "menuGSTreverseChargeBook_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        spIndex += 1
        newSelectPeriodForm(spIndex) = New Selectperiodform

        ' "RC" is the only two-character book code among these handlers. Anything that reads
        ' TypeOfBook sees a longer value here than for the other books.
        newSelectPeriodForm(spIndex).TypeOfBook = "RC"
        newSelectPeriodForm(spIndex).TypeofCD = "Cr"
        newSelectPeriodForm(spIndex).BookName = "GST Reverse Charge Book"
        newSelectPeriodForm(spIndex).meLoadAs = "single"
        newSelectPeriodForm(spIndex).myWork = "entrybook"
        newSelectPeriodForm(spIndex).meCallFrom = Me
        IndexShadow += 1
        newShadowForm(IndexShadow) = New ShadowForm
        newShadowForm(IndexShadow).Show()
        newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
        newSelectPeriodForm(spIndex).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
        newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
        newSelectPeriodForm(spIndex).txtDateFrom.Focus()

    End Sub

    ''' <summary>
    ''' The shortcut branch records "menuGSTreversalbook_click" in butpat. The normal branch opens a
    ''' period form with code "O", the Dr side and the display name "GST Output Book".
    ''' </summary>
    Public Sub menuGSTreversalbook_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuGSTreversalbook.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Sales Book"
            butpat = "menuGSTreversalbook_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        ' As in every handler, this form is disabled before the new period window exists, so it
        ' stays disabled while that window is set up and shown.
        Me.Enabled = False
        spIndex += 1
        newSelectPeriodForm(spIndex) = New Selectperiodform

        newSelectPeriodForm(spIndex).TypeOfBook = "O"
        newSelectPeriodForm(spIndex).TypeofCD = "Dr"
        newSelectPeriodForm(spIndex).BookName = "GST Output Book"
        newSelectPeriodForm(spIndex).meLoadAs = "single"
        newSelectPeriodForm(spIndex).myWork = "entrybook"
        newSelectPeriodForm(spIndex).meCallFrom = Me
        ' Both counters advance once more here, so each click on this menu item adds one period
        ' form and one shadow form to the arrays.
        IndexShadow += 1
        newShadowForm(IndexShadow) = New ShadowForm
        newShadowForm(IndexShadow).Show()
        newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
        newSelectPeriodForm(spIndex).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
        newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
        newSelectPeriodForm(spIndex).txtDateFrom.Focus()

    End Sub

End Class
