' Menu handlers on the main form that open entry and modify windows for other issue, other
' receive, sale order and price-difference credit note transactions, plus two import windows. Each
' handler first checks shortClick: when it is 1, it only records a caption and its own handler
' name in butpat for the shortcut-button form. Otherwise it disables the main form and runs
' permission checks, showing StopForm over WaitShadow when access is refused. When access is
' allowed, a new-entry handler increments the shared TFindex and fills the parallel arrays at that
' slot before creating a transactionform. A modify handler does the same with mTFind and
' modTranForm.
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Web
Imports MaterialSkin
Imports System.CodeDom.Compiler
Imports WavesControlsLib
Imports System.Data.OleDb
Partial Friend Class mainform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opens the price-difference credit note book for modification, or registers that book as a
    ''' shortcut button when shortcut mode is on.
    ''' </summary>
    Public Sub menuPriceDiffPurchaseCreditNoteModify_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuPriceDiffPurchaseCreditNoteModify.Click

        ' In shortcut mode nothing is opened; the string in butpat matches this handler's name so
        ' the choice can be tied back to this menu.
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Credit Note Book"
            butpat = "menuPriceDiffPurchaseCreditNoteModify_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        Else
            ' The main form is disabled before any check, so it stays disabled on both the refused
            ' and the opened path; this handler never re-enables it.
            Me.Enabled = False
            ' VB's Or evaluates both sides, and either one blocks access: the company type alone
            ' is enough, and so is an "H" permission for this option whatever the company type.
            If comptype = "PERSONAL ACCOUNTENT" Or UserPower.TransactionMenu.PriceDiffPurchCreditNoteModify = "H" Then
                ' WaitShadow is closed and then shown again, so a shadow that is already open is
                ' reopened before StopForm is passed to ShadoAlign.
                unloadframe()
                WaitShadow.Close()
                WaitShadow.Show()
                StopForm.lblInfo1.Text = "Sorry!"
                StopForm.lblMsg1.Text = "You are Not Authorised"
                StopForm.lblMsg2.Text = "To Use This Option"
                ' Both the load-from and focus-to references point back to this main form.
                StopForm.meLoadFrom = Me
                StopForm.meFocusTo = Me
                WaitShadow.ShadoAlign(StopForm)
                Exit Sub
            End If

            ' mTFind is a running slot counter shared by all modify handlers; if it is 2, this
            ' book goes in slot 3 of modifyTranHeading, modMDIStype and modTranForm.
            mTFind = mTFind + 1
            modifyTranHeading(mTFind) = " PRICE DIFF.(CREDIT NOTE) BOOK"
            modMDIStype(mTFind) = "CP"
            modTranForm(mTFind) = New modifyTransactionform
            ' This is the only modify handler here that sets meChallan to False; the issue,
            ' receive and sale order books set it to True.
            modTranForm(mTFind).meChallan = False
            modTranForm(mTFind).Show()
            ' Focus must land on txtDateFrom before SendKeys, because the Home key goes to
            ' whichever control has focus.
            modTranForm(mTFind).txtDateFrom.Focus()
            SendKeys.Send("{Home}")
        End If

    End Sub
    ''' <summary>
    ''' Opens a new Other Issue entry, after the company-type check and the OtherIssueNew permission
    ''' check.
    ''' </summary>
    Public Sub newIssueMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles newIssueMenu.Click

        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Other Issue"
            butpat = "newIssueMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        Else
            Me.Enabled = False
            ' The company-type check comes first, so that user type is refused before the specific
            ' permission is read.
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
            End If


            ' An OtherIssueNew value of "N" or "H" refuses access. This path does not call
            ' unloadframe and does not set StopForm's label text, so StopForm shows whatever text
            ' it already holds.
            If UserPower.TransactionMenu.OtherIssueNew = "N" Or UserPower.TransactionMenu.OtherIssueNew = "H" Then

                WaitShadow.Close()
                WaitShadow.Show()
                StopForm.meLoadFrom = Me
                StopForm.meFocusTo = Me
                WaitShadow.ShadoAlign(StopForm)
                Exit Sub
            End If

            ' TFindex is shared by every new-entry handler; if it is 4, this entry fills slot 5 of
            ' mdistype, disType1, disType2, transactionType and newTranForm, and the arrays must
            ' stay aligned on that index.
            TFindex = TFindex + 1
            mdistype(TFindex) = "L"
            disType1(TFindex) = "L"
            disType2(TFindex) = "9"
            transactionType(TFindex) = " OTHER ISSUE"
            newTranForm(TFindex) = New transactionform
            ' The form is given the names of both the new and the modify handler for this
            ' transaction kind, as plain strings.
            newTranForm(TFindex).MyCheckTransaction = "new"
            newTranForm(TFindex).myMenuMainform = "newIssueMenu_click"
            newTranForm(TFindex).myMenuMainFormModify = "modifyIssueMenu_click"
            newTranForm(TFindex).MyTransTitle = " OTHER ISSUE ENTRY"
            ' MeAsChallan is True for Other Issue, Other Receive and Sale Order entries.
            newTranForm(TFindex).MeAsChallan = True
            newTranForm(TFindex).Show()

            ' The series chooser appears only when the Other Issue series setting is exactly "Y";
            ' any other value leaves the new form enabled and ready for input.
            If Setting.Series_OI = "Y" Then
                ' The new entry form is disabled while the series chooser is open, so input has to
                ' go through MultiSeriesForm first.
                newTranForm(TFindex).Enabled = False

                ShadowForm3.Close()
                ShadowForm3.Show()

                ' MultiSeriesForm is pointed at the form just created, and focus is directed to
                ' that form's bill date field.
                MultiSeriesForm.meLoadAs = "transaction"
                MultiSeriesForm.mySeriesFor = "LC"
                MultiSeriesForm.meCallTo = newTranForm(TFindex)
                MultiSeriesForm.meFocusTo = newTranForm(TFindex).txtBillDate

                ShadowForm3.ShadoAlign(MultiSeriesForm)

                ' Focus goes to the series grid only after ShadoAlign, so the grid is focused once
                ' the chooser is displayed.
                MultiSeriesForm.DGV.Focus()

            End If
        End If

    End Sub
    ''' <summary>
    ''' Opens the Other Issue book for modification. Only the company-type check applies here; no
    ''' UserPower field is read.
    ''' </summary>
    Public Sub modifyIssueMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles modifyIssueMenu.Click

        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Other Issue Modify"
            butpat = "modifyIssueMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        Else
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
            End If

            mTFind = mTFind + 1
            ' The heading, the type code in modMDIStype and the form all go into the same mTFind
            ' slot just reserved.
            modifyTranHeading(mTFind) = " OTHER ISSUE BOOK"
            modMDIStype(mTFind) = "L"
            modTranForm(mTFind) = New modifyTransactionform
            modTranForm(mTFind).meChallan = True
            modTranForm(mTFind).Show()
            modTranForm(mTFind).txtDateFrom.Focus()
            SendKeys.Send("{Home}")
        End If

    End Sub

    ''' <summary>
    ''' Opens a new Other Receive entry; it follows the same order of steps as the Other Issue
    ''' handler but uses OtherReceiveNew, Series_OR and different type codes.
    ''' </summary>
    Public Sub newReceiveMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles newReceiveMenu.Click

        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Other Receive"
            butpat = "newReceiveMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        Else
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
            End If


            ' The permission check covers "N" and "H"; any other value of OtherReceiveNew lets the
            ' entry open.
            If UserPower.TransactionMenu.OtherReceiveNew = "N" Or UserPower.TransactionMenu.OtherReceiveNew = "H" Then

                WaitShadow.Close()
                WaitShadow.Show()
                StopForm.meLoadFrom = Me
                StopForm.meFocusTo = Me
                WaitShadow.ShadoAlign(StopForm)
                Exit Sub
            End If

            ' The new form takes the next TFindex slot, so several entry windows can be open at
            ' the same time, each with its own slot.
            TFindex = TFindex + 1
            ' mdistype and disType1 carry the same letter for each new-entry handler here, while
            ' disType2 differs between handlers.
            mdistype(TFindex) = "D"
            disType1(TFindex) = "D"
            disType2(TFindex) = "5"     'for other receive
            transactionType(TFindex) = " OTHER RECEIVE"
            newTranForm(TFindex) = New transactionform
            newTranForm(TFindex).MyCheckTransaction = "new"
            newTranForm(TFindex).MyTransTitle = " OTHER RECEIVE"
            newTranForm(TFindex).myMenuMainform = "newReceiveMenu_click"
            newTranForm(TFindex).myMenuMainFormModify = "modifyReceiveMenu_click"
            newTranForm(TFindex).MeAsChallan = True
            newTranForm(TFindex).Show()

            If Setting.Series_OR = "Y" Then
                newTranForm(TFindex).Enabled = False

                ShadowForm3.Close()
                ShadowForm3.Show()

                MultiSeriesForm.meLoadAs = "transaction"
                ' The series code passed to MultiSeriesForm is the letter used in mdistype for
                ' this transaction, followed by "C"; the same pattern appears in the issue and
                ' sale order handlers.
                MultiSeriesForm.mySeriesFor = "DC"
                MultiSeriesForm.meCallTo = newTranForm(TFindex)
                MultiSeriesForm.meFocusTo = newTranForm(TFindex).txtBillDate

                ShadowForm3.ShadoAlign(MultiSeriesForm)

                MultiSeriesForm.DGV.Focus()

            End If
        End If

    End Sub
    ''' <summary>
    ''' Opens the Other Receive book for modification, with meChallan set to True and modMDIStype
    ''' set to the same letter as the new-entry handler.
    ''' </summary>
    Public Sub modifyReceiveMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles modifyReceiveMenu.Click

        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Other Receive Modify"
            butpat = "modifyReceiveMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        Else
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
            End If

            mTFind = mTFind + 1
            modifyTranHeading(mTFind) = " OTHER RECEIVE BOOK"
            modMDIStype(mTFind) = "D"
            modTranForm(mTFind) = New modifyTransactionform
            modTranForm(mTFind).meChallan = True
            modTranForm(mTFind).Show()
            modTranForm(mTFind).txtDateFrom.Focus()
            ' Home is sent right after focusing the date field, so the key acts on that field.
            SendKeys.Send("{Home}")
        End If

    End Sub
    ''' <summary>
    ''' Opens a new Sale Order entry, gated by the company-type check and then by SaleOrderNew.
    ''' </summary>
    Public Sub newSalOrdermenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles newSalOrdermenu.Click

        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Sale Order"
            butpat = "newSalOrdermenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        Else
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
            End If


            ' The user-specific permission is checked only after the company-type check has
            ' passed.
            If UserPower.TransactionMenu.SaleOrderNew = "N" Or UserPower.TransactionMenu.SaleOrderNew = "H" Then

                WaitShadow.Close()
                WaitShadow.Show()
                StopForm.meLoadFrom = Me
                StopForm.meFocusTo = Me
                WaitShadow.ShadoAlign(StopForm)
                Exit Sub
            End If

            TFindex = TFindex + 1
            mdistype(TFindex) = "V"
            disType1(TFindex) = "V"
            ' disType2 here uses the same value as Other Receive, while mdistype and disType1 use
            ' a different letter.
            disType2(TFindex) = "5"
            transactionType(TFindex) = " SALE ORDER"
            newTranForm(TFindex) = New transactionform
            newTranForm(TFindex).MyCheckTransaction = "new"
            newTranForm(TFindex).myMenuMainform = "newSalOrdermenu_click"
            newTranForm(TFindex).myMenuMainFormModify = "modifySalOrdermenu_click"
            newTranForm(TFindex).MyTransTitle = " SALE ORDER"
            newTranForm(TFindex).MeAsChallan = True
            newTranForm(TFindex).Show()

            ' Series_SO set to "Y" sends the new sale order through MultiSeriesForm with the
            ' series code "VC" before data can be entered.
            If Setting.Series_SO = "Y" Then
                newTranForm(TFindex).Enabled = False

                ShadowForm3.Close()
                ShadowForm3.Show()

                MultiSeriesForm.meLoadAs = "transaction"
                MultiSeriesForm.mySeriesFor = "VC"
                MultiSeriesForm.meCallTo = newTranForm(TFindex)
                MultiSeriesForm.meFocusTo = newTranForm(TFindex).txtBillDate

                ShadowForm3.ShadoAlign(MultiSeriesForm)

                MultiSeriesForm.DGV.Focus()

            End If
        End If

    End Sub
    ''' <summary>
    ''' Opens the Sale Order book for modification; its shortcut caption is the same as the new sale
    ''' order handler's, and only butpat tells the two apart.
    ''' </summary>
    Public Sub modifySalOrdermenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles modifySalOrdermenu.Click

        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Sale Order"
            butpat = "modifySalOrdermenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        Else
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
            End If

            ' The modify slot counter is separate from TFindex, so opening a book does not shift
            ' the indices of open new-entry forms.
            mTFind = mTFind + 1
            modifyTranHeading(mTFind) = " SALE ORDER BOOK"
            modMDIStype(mTFind) = "V"
            modTranForm(mTFind) = New modifyTransactionform
            modTranForm(mTFind).meChallan = True
            modTranForm(mTFind).Show()
            modTranForm(mTFind).txtDateFrom.Focus()
            SendKeys.Send("{Home}")
        End If

    End Sub

    ''' <summary>
    ''' Opens the sale order import window, or registers it as a shortcut; refused only for the
    ''' company-type check.
    ''' </summary>
    Private Sub menuSaleOrderImport_Click(sender As Object, e As EventArgs) Handles menuSaleOrderImport.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Import Sale Order"
            butpat = "menuSaleOrderImport_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        Else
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
            Else
                ' unloadframe is called on both branches, before the refusal message and before
                ' the import window opens.
                unloadframe()
                ' meLoadAs is set before Show and before the grid is loaded, so the import form
                ' already has its mode when the data is filled.
                AndroidOrderImportForm.meLoadAs = "order"
                AndroidOrderImportForm.Show()
                ' Refresh repaints the window before Load_DGV_Order runs, so the form is drawn
                ' before the grid is filled.
                AndroidOrderImportForm.Refresh()
                AndroidOrderImportForm.Load_DGV_Order()
                AndroidOrderImportForm.DGV.Focus()
            End If
        End If
    End Sub


    ''' <summary>
    ''' Opens the accounts import window through ImportOrderForm, or registers it as a shortcut; the
    ''' structure matches the sale order import handler.
    ''' </summary>
    Private Sub menuGeneralAccounts_Click(sender As Object, e As EventArgs) Handles menuGeneralAccounts.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "General Accounts"
            butpat = "menuGeneralAccounts_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        Else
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
            Else
                unloadframe()
                ' The "accounts" mode is paired with Load_DGV_Accounts and focus on DGV_Accounts,
                ' not the DGV grid used by the order import form.
                ImportOrderForm.meLoadAs = "accounts"
                ImportOrderForm.Show()
                ImportOrderForm.Refresh()
                ImportOrderForm.Load_DGV_Accounts()
                ImportOrderForm.DGV_Accounts.Focus()
            End If
        End If
    End Sub
End Class
