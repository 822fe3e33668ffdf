' Runs the main form's inventory-book menu items, each in one of two modes chosen by the shared
' shortClick flag. When shortClick is 1, a handler only labels Text1 on Shortcut_ButtonForm and
' stores its own name in butpat, and opens nothing. Otherwise it disables the main form and
' advances the shared counter mTFind. It then fills that slot of modifyTranHeading, modMDIStype
' and modTranForm with a heading, a one-letter book code and a new modifyTransactionform. The new
' window is shown, given the financial-year range as its dates, and has its accept handler invoked
' directly so it loads at once.
Imports Microsoft.Win32

Partial Class mainform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Purchase challan book, code P, meChallan True. Every handler below has the same two-branch
    ''' shape and differs only in caption, butpat name, heading, code and meChallan flag, so a
    ''' change to the shared steps must be repeated in each of them.
    ''' </summary>
    Private Sub PurchaseChallanInventoryMenu_Click(sender As Object, e As EventArgs) Handles PurchaseChallanInventoryMenu.Click
        ' Only the exact value 1 selects shortcut mode; any other value, including 0, takes the
        ' Else branch and opens a window.
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Pur.Challan Modify"
            ' butpat receives this handler's own name with a lowercase _click suffix, so the
            ' shared state records which menu item was picked in shortcut mode.
            butpat = "PurchaseChallanInventoryMenu_click"
            Shortcut_ButtonForm.Activate()
            ' The caption is written before Text1 is made visible, so the box appears already
            ' showing the new text.
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            ' The main form is disabled before the new window opens. While it stays disabled its
            ' menus take no clicks, so no second book can be started from here.
            Me.Enabled = False
            ' Incrementing first gives the new window a fresh slot. With mTFind at 0, this click
            ' fills slot 1 and the next fills slot 2, leaving earlier slots untouched. The value
            ' must stay within the bounds of all three indexed collections, or the assignments
            ' below raise an out-of-range exception.
            mTFind += 1
            ' Heading, code and form are all stored at the same index mTFind, so in these handlers
            ' the three entries for one window line up.
            modifyTranHeading(mTFind) = " PURCHASE BOOK CHALLAN"
            modMDIStype(mTFind) = "P"
            modTranForm(mTFind) = New modifyTransactionform
            ' meChallan is set before Show, so the flag is already in place when the form's Load
            ' event runs on first display.
            modTranForm(mTFind).meChallan = True
            ' Show comes before the dates are assigned, so the values below are written after the
            ' form has loaded.
            modTranForm(mTFind).Show()
            ' Dates go in as text with the day first; uppercase MM is the month, whereas lowercase
            ' mm would be minutes.
            modTranForm(mTFind).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
            modTranForm(mTFind).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
            ' Calling the accept handler directly, with the real button as sender, runs the same
            ' code a click would. It runs only after both dates are filled, so it works on the
            ' whole financial-year range.
            modTranForm(mTFind).btnAccept_Click(modTranForm(mTFind).btnAccept, New System.EventArgs())
        End If
    End Sub

    ''' <summary>
    ''' Sale return book, code R, meChallan False. Its challan twin below keeps the same code R and
    ''' differs only by setting meChallan True.
    ''' </summary>
    Private Sub SalesCreditNoteInventoryMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalesCreditNoteInventoryMenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Sale Return Book"
            butpat = "SalesCreditNoteInventoryMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            ' Same sequence as above: disable, take the next slot, fill the three entries, show,
            ' set dates, then accept.
            Me.Enabled = False
            mTFind += 1
            modifyTranHeading(mTFind) = " SALE RETURN BOOK"
            modMDIStype(mTFind) = "R"
            modTranForm(mTFind) = New modifyTransactionform
            modTranForm(mTFind).meChallan = False
            modTranForm(mTFind).Show()
            modTranForm(mTFind).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
            modTranForm(mTFind).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
            ' The accept step must stay last, after the dates it depends on.
            modTranForm(mTFind).btnAccept_Click(modTranForm(mTFind).btnAccept, New System.EventArgs())
        End If
    End Sub
    ''' <summary>
    ''' Sale return challan book. It shares code R with the sale return book, so meChallan alone
    ''' tells the two windows apart.
    ''' </summary>
    Private Sub SalesCreditNoteChallanInventoryMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalesCreditNoteChallanInventoryMenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Sale Ret.Chl Book "
            butpat = "SalesCreditNoteChallanInventoryMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            mTFind += 1
            modifyTranHeading(mTFind) = " SALE RETURN BOOK CHALLAN"
            modMDIStype(mTFind) = "R"
            modTranForm(mTFind) = New modifyTransactionform
            ' True here is the only difference from the non-challan sale return window besides its
            ' heading and captions.
            modTranForm(mTFind).meChallan = True
            modTranForm(mTFind).Show()
            modTranForm(mTFind).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
            modTranForm(mTFind).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
            modTranForm(mTFind).btnAccept_Click(modTranForm(mTFind).btnAccept, New System.EventArgs())
        End If
    End Sub
    ''' <summary>
    ''' Purchase return book, code B, meChallan False; paired with the challan handler that follows.
    ''' </summary>
    Private Sub PurchaseDebitNoteInventoryMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PurchaseDebitNoteInventoryMenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Purchase Return Book"
            butpat = "PurchaseDebitNoteInventoryMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            mTFind += 1
            modifyTranHeading(mTFind) = " PURCHASE RETURN BOOK"
            ' Code B is shared by both purchase return handlers.
            modMDIStype(mTFind) = "B"
            modTranForm(mTFind) = New modifyTransactionform
            modTranForm(mTFind).meChallan = False
            modTranForm(mTFind).Show()
            modTranForm(mTFind).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
            modTranForm(mTFind).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
            modTranForm(mTFind).btnAccept_Click(modTranForm(mTFind).btnAccept, New System.EventArgs())
        End If
    End Sub
    ''' <summary>
    ''' Purchase return challan book, code B with meChallan True.
    ''' </summary>
    Private Sub PurchaseDebitNoteChallanInventoryMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PurchaseDebitNoteChallanInventoryMenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Purchase Ret.Chl Book "
            butpat = "PurchaseDebitNoteChallanInventoryMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            ' Each click opens another window in a new slot, even if a window for this book is
            ' already open.
            mTFind += 1
            modifyTranHeading(mTFind) = " PURHCASE RETURN BOOK CHALLAN"
            modMDIStype(mTFind) = "B"
            modTranForm(mTFind) = New modifyTransactionform
            modTranForm(mTFind).meChallan = True
            modTranForm(mTFind).Show()
            modTranForm(mTFind).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
            modTranForm(mTFind).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
            modTranForm(mTFind).btnAccept_Click(modTranForm(mTFind).btnAccept, New System.EventArgs())
        End If
    End Sub
    ''' <summary>
    ''' Sale return waste book, code W, meChallan False; paired with the challan handler below.
    ''' </summary>
    Private Sub SalesWasteInventoryMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalesWasteInventoryMenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Sale Return(Waste) Book"
            butpat = "SalesWasteInventoryMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            mTFind += 1
            modifyTranHeading(mTFind) = " SALE RETURN(Waste) BOOK"
            ' Code W is shared by both sale waste handlers; meChallan separates them.
            modMDIStype(mTFind) = "W"
            modTranForm(mTFind) = New modifyTransactionform
            modTranForm(mTFind).meChallan = False
            modTranForm(mTFind).Show()
            modTranForm(mTFind).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
            modTranForm(mTFind).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
            modTranForm(mTFind).btnAccept_Click(modTranForm(mTFind).btnAccept, New System.EventArgs())
        End If
    End Sub
    ''' <summary>
    ''' Sale return waste challan book, code W with meChallan True.
    ''' </summary>
    Private Sub SalesWasteChallanInventoryMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SalesWasteChallanInventoryMenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Sale Ret.Chl(Waste) Book "
            butpat = "SalesWasteChallanInventoryMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            mTFind += 1
            ' The heading is stored by slot, so each open window keeps its own title regardless of
            ' later clicks.
            modifyTranHeading(mTFind) = " SALE RETURN(Waste) BOOK CHALLAN"
            modMDIStype(mTFind) = "W"
            modTranForm(mTFind) = New modifyTransactionform
            modTranForm(mTFind).meChallan = True
            modTranForm(mTFind).Show()
            modTranForm(mTFind).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
            modTranForm(mTFind).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
            modTranForm(mTFind).btnAccept_Click(modTranForm(mTFind).btnAccept, New System.EventArgs())
        End If
    End Sub
    ''' <summary>
    ''' Purchase return waste book, code Q, meChallan False; paired with the challan handler below.
    ''' </summary>
    Private Sub PurchaseWasteInventoryMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PurchaseWasteInventoryMenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Purchase Ret(Waste) Book"
            butpat = "PurchaseWasteInventoryMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            mTFind += 1
            modifyTranHeading(mTFind) = " PURCHASE RETURN(Waste) BOOK"
            ' Code Q is shared by both purchase waste handlers.
            modMDIStype(mTFind) = "Q"
            modTranForm(mTFind) = New modifyTransactionform
            modTranForm(mTFind).meChallan = False
            modTranForm(mTFind).Show()
            modTranForm(mTFind).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
            modTranForm(mTFind).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
            modTranForm(mTFind).btnAccept_Click(modTranForm(mTFind).btnAccept, New System.EventArgs())
        End If
    End Sub
    ''' <summary>
    ''' Purchase return waste challan book, code Q with meChallan True.
    ''' </summary>
    Private Sub PurchaseWasteChallanInventoryMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PurchaseWasteChallanInventoryMenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Purch Ret.Chl(Waste) Book "
            butpat = "PurchaseWasteChallanInventoryMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            mTFind += 1
            modifyTranHeading(mTFind) = " PURHCASE RETURN BOOK(Waste) CHALLAN"
            modMDIStype(mTFind) = "Q"
            modTranForm(mTFind) = New modifyTransactionform
            modTranForm(mTFind).meChallan = True
            modTranForm(mTFind).Show()
            modTranForm(mTFind).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
            modTranForm(mTFind).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
            modTranForm(mTFind).btnAccept_Click(modTranForm(mTFind).btnAccept, New System.EventArgs())
        End If
    End Sub
    ''' <summary>
    ''' Replacement issue book, code O, meChallan False; paired with the challan handler below.
    ''' </summary>
    Private Sub ReplaceIssueInventoryMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReplaceIssueInventoryMenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Repl Issue Book"
            butpat = "ReplaceIssueInventoryMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            mTFind += 1
            modifyTranHeading(mTFind) = " REPLCEMENT ISSUE BOOK"
            ' Code O is shared by both replacement issue handlers.
            modMDIStype(mTFind) = "O"
            modTranForm(mTFind) = New modifyTransactionform
            modTranForm(mTFind).meChallan = False
            modTranForm(mTFind).Show()
            modTranForm(mTFind).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
            modTranForm(mTFind).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
            modTranForm(mTFind).btnAccept_Click(modTranForm(mTFind).btnAccept, New System.EventArgs())
        End If
    End Sub
    ''' <summary>
    ''' Replacement issue challan book, code O with meChallan True.
    ''' </summary>
    Private Sub ReplaceIssueChallanInventoryMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReplaceIssueChallanInventoryMenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Repl Issue Challan Book"
            butpat = "ReplaceIssueChallanInventoryMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            mTFind += 1
            modifyTranHeading(mTFind) = " REPLCEMENT ISSUE BOOK CHALLAN"
            modMDIStype(mTFind) = "O"
            modTranForm(mTFind) = New modifyTransactionform
            modTranForm(mTFind).meChallan = True
            modTranForm(mTFind).Show()
            modTranForm(mTFind).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
            modTranForm(mTFind).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
            modTranForm(mTFind).btnAccept_Click(modTranForm(mTFind).btnAccept, New System.EventArgs())
        End If
    End Sub
    ''' <summary>
    ''' Replacement receive book, code C, meChallan False; paired with the challan handler below.
    ''' </summary>
    Private Sub ReplaceReceiveInventoryMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReplaceReceiveInventoryMenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Repl Receive Book"
            butpat = "ReplaceReceiveInventoryMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            mTFind += 1
            modifyTranHeading(mTFind) = " REPLCEMENT RECEIVE BOOK"
            ' Code C is shared by both replacement receive handlers.
            modMDIStype(mTFind) = "C"
            modTranForm(mTFind) = New modifyTransactionform
            modTranForm(mTFind).meChallan = False
            modTranForm(mTFind).Show()
            modTranForm(mTFind).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
            modTranForm(mTFind).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
            modTranForm(mTFind).btnAccept_Click(modTranForm(mTFind).btnAccept, New System.EventArgs())
        End If
    End Sub
    ''' <summary>
    ''' Replacement receive challan book, code C with meChallan True.
    ''' </summary>
    Private Sub ReplaceReceiveChallanInventoryMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReplaceReceiveChallanInventoryMenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Repl Receive Challan Book"
            butpat = "ReplaceReceiveChallanInventoryMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            mTFind += 1
            modifyTranHeading(mTFind) = " REPLCEMENT RECEIVE BOOK CHALLAN"
            modMDIStype(mTFind) = "C"
            modTranForm(mTFind) = New modifyTransactionform
            modTranForm(mTFind).meChallan = True
            modTranForm(mTFind).Show()
            modTranForm(mTFind).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
            modTranForm(mTFind).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
            modTranForm(mTFind).btnAccept_Click(modTranForm(mTFind).btnAccept, New System.EventArgs())
        End If
    End Sub
    ''' <summary>
    ''' Other issue book, code L. It has no non-challan twin in this file, and its single handler
    ''' sets meChallan True.
    ''' </summary>
    Private Sub OtherIssueInventoryMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OtherIssueInventoryMenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Other Issue Modify"
            butpat = "OtherIssueInventoryMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            mTFind += 1
            modifyTranHeading(mTFind) = " OTHER ISSUE BOOK"
            modMDIStype(mTFind) = "L"
            modTranForm(mTFind) = New modifyTransactionform
            ' Unlike the paired books, this non-challan-titled book still opens with meChallan
            ' True.
            modTranForm(mTFind).meChallan = True
            modTranForm(mTFind).Show()
            modTranForm(mTFind).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
            modTranForm(mTFind).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
            modTranForm(mTFind).btnAccept_Click(modTranForm(mTFind).btnAccept, New System.EventArgs())
        End If
    End Sub
    ''' <summary>
    ''' Other receive book, code D. Like other issue, it has a single handler, and that handler sets
    ''' meChallan True.
    ''' </summary>
    Private Sub OtherReceiveInventoryMenu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OtherReceiveInventoryMenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Other Receive Modify"
            butpat = "OtherReceiveInventoryMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            mTFind += 1
            modifyTranHeading(mTFind) = " OTHER RECEIVE BOOK"
            modMDIStype(mTFind) = "D"
            modTranForm(mTFind) = New modifyTransactionform
            modTranForm(mTFind).meChallan = True
            modTranForm(mTFind).Show()
            modTranForm(mTFind).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
            modTranForm(mTFind).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
            ' As in every handler, the window loads its entries immediately, and the main form
            ' stays disabled when this handler returns.
            modTranForm(mTFind).btnAccept_Click(modTranForm(mTFind).btnAccept, New System.EventArgs())
        End If

    End Sub
End Class
