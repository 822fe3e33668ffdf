' Opens the sales-side screens from the main form's menus: the optical job list, pending challan
' billing, POS billing, new sale bills and challans, and the modify lists for bills and challans.
' Every handler first checks shortClick. When it is 1, the click only records the handler's name
' in butpat and puts a caption into Shortcut_ButtonForm. Otherwise the main form is disabled, and
' a refused user gets StopForm over WaitShadow, with meLoadFrom and meFocusTo pointing back here.
' Allowed clicks advance a shared index (pcbIndex, TFindex or mTFind) and store a new form in the
' matching array at that index, filling any parallel arrays at the same index.
Partial Friend Class mainform
    Inherits System.Windows.Forms.Form

#Region "OPTICAL MENU CODE"

    ''' <summary>
    ''' Opens the optical job list in "Tool" mode. The main form stays disabled while the list is up
    ''' and is re-enabled here only when the list comes back empty.
    ''' </summary>
    Sub MenuToolCalculationOptical_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MenuToolCalculationOptical.Click
        ' With shortClick at 1, this click is being bound to a shortcut button rather than run, so
        ' only the caption and the handler name are stored before leaving.
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "New Job "
            butpat = "MenuToolCalculationOptical_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        ' Disabling comes before the branch, so both the refusal and the job list start with the
        ' main form locked; StopForm is handed Me as meFocusTo for the way back.
        Me.Enabled = False
        If comptype = "PERSONAL ACCOUNTENT" Then
            ' In this handler unloadframe runs only on the refused path, while the allowed path
            ' calls loadframe only when the list turns out empty.
            unloadframe()
            ' WaitShadow is closed and shown again so it is up before ShadoAlign places StopForm
            ' over it.
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.lblInfo1.Text = "Sorry!"
            StopForm.lblMsg1.Text = "You are Not Authorised"
            StopForm.lblMsg2.Text = "To Use This Option"
            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = Me
            WaitShadow.ShadoAlign(StopForm)
        Else
            With OpticalJobListForm
                ' meLoadFrom and meLoadAs are set before Show, so they are already in place when
                ' the form's Load event runs; the title is set after.
                .meLoadFrom = Me
                .meLoadAs = "Tool"
                .Show()
                .lblTitle.Text = "JOB LIST"
                ' Rows are counted right after Show; with none, the user is told, the list is
                ' closed and the main form is re-enabled, reframed and refocused.
                If (.DGV.Rows.Count > 0) Then
                    .DGV.Focus()
                Else
                    MsgBox("RECORD NOT FOUND")
                    .Close()
                    Me.Enabled = True
                    loadframe()
                    Me.Focus()
                End If
            End With
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Bound to three menu items, so menuRestaurentBilling, menuPendingChallan and
    ''' menuChallanToBill all open the same pending challan bill screen, and the shortcut caption is
    ''' "Restaurent Billing" whichever one was clicked.
    ''' </summary>
    Private Sub menuRestaurentBilling_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles menuRestaurentBilling.Click, menuPendingChallan.Click, menuChallanToBill.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Restaurent Billing"
            butpat = "menuRestaurentBilling_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        ' Here unloadframe runs before the company-type check, so it happens for allowed clicks
        ' too.
        unloadframe()
        Me.Enabled = False
        If comptype = "PERSONAL ACCOUNTENT" Then
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.lblInfo1.Text = "Sorry!"
            StopForm.lblMsg1.Text = "You are Not Authorised"
            StopForm.lblMsg2.Text = "To Use This Option"
            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = Me
            WaitShadow.ShadoAlign(StopForm)
        Else
            ' Each click advances pcbIndex and stores a fresh instance at that index, so earlier
            ' instances keep their own slots.
            pcbIndex = pcbIndex + 1
            newPendingChallanBillForm(pcbIndex) = New PendingChallanBillForm
            newPendingChallanBillForm(pcbIndex).meLoadAs = Me.Name
            newPendingChallanBillForm(pcbIndex).meFocusTo = Me
            newPendingChallanBillForm(pcbIndex).Show()
            newPendingChallanBillForm(pcbIndex).Enabled = True
            ' Only the challan grid is usable at first; DGV_BILL stays disabled.
            newPendingChallanBillForm(pcbIndex).DGV_CHALLAN.Enabled = True
            newPendingChallanBillForm(pcbIndex).DGV_BILL.Enabled = False
            newPendingChallanBillForm(pcbIndex).ReAlignMe()
            newPendingChallanBillForm(pcbIndex).DGV_CHALLAN.Focus()
            ' The grid's selection handler is called by hand, with DGV_CHALLAN as sender, so its
            ' work for the current row runs once without waiting for the user to move the
            ' selection.
            Call newPendingChallanBillForm(pcbIndex).DGV_CHALLAN_SelectionChanged(newPendingChallanBillForm(pcbIndex).DGV_CHALLAN, New System.EventArgs)
            newPendingChallanBillForm(pcbIndex).BringToFront()
        End If
    End Sub

#Region "POS BILLINGS (RESTAURENT BILLING)"

    ''' <summary>
    ''' Opens a sale invoice entry in POS touch mode. It loads ledger "2001" as the party, then
    ''' queues Enter keys to step past the salesman and customer fields, depending on the settings.
    ''' </summary>
    Sub menuPOSbilling_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles menuPOSbilling.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "POS Billing"
            butpat = "menuPOSbilling_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        ' The main form is locked before any check; on refusal StopForm takes over the return of
        ' focus through meFocusTo.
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
        Else
            ' A SaleBillNew right of "N" or "H" refuses the click; only ownership and focus are
            ' passed, and StopForm's labels are not set in this branch.
            If UserPower.TransactionMenu.SaleBillNew = "N" Or UserPower.TransactionMenu.SaleBillNew = "H" Then
                WaitShadow.Close()
                WaitShadow.Show()
                StopForm.meLoadFrom = Me
                StopForm.meFocusTo = Me
                WaitShadow.ShadoAlign(StopForm)
            Else
                ' TFindex is advanced first, and mdistype, disType1, disType2 and transactionType
                ' are filled at that same index, keeping these parallel arrays aligned with
                ' newTranForm.
                TFindex = TFindex + 1
                mdistype(TFindex) = "S"
                disType1(TFindex) = "G"
                disType2(TFindex) = "9"
                transactionType(TFindex) = "SALE INVOICE ENTRY"
                newTranForm(TFindex) = New transactionform
                newTranForm(TFindex).MyCheckTransaction = "new"
                ' Handler names are stored as strings, and both new bill paths point to
                ' newsalesmenu_click and modifysalesmenu_click.
                newTranForm(TFindex).myMenuMainform = "newsalesmenu_click"
                newTranForm(TFindex).myMenuMainFormModify = "modifysalesmenu_click"
                newTranForm(TFindex).MyTransTitle = "SALE INVOICE ENTRY"
                newTranForm(TFindex).MeAsChallan = False
                newTranForm(TFindex).meAsPosTouch = True
                ' A UserWiseSeries of "00" means no fixed series. Any other code is looked up with
                ' GetSeriesByCode for "SB" and applied before Show.
                If UserPower.UserWiseSeries <> "00" Then
                    newTranForm(TFindex).MySeries = GetSeriesByCode(UserPower.UserWiseSeries, "", "SB")
                    newTranForm(TFindex).SetSeriesDetails()
                End If
                newTranForm(TFindex).Show()
                ' The party is loaded after Show, and myPartyStatus and MyPartyOrdno are checked
                ' only after that load.
                newTranForm(TFindex).Get_LedgerDetail("2001")
                newTranForm(TFindex).MyParty_LoadInTransaction()
                ' SendKeys queues Enter presses for whatever control has focus. Example: a
                ' non-default party, salesman field visible, both wait settings "N", and
                ' txtGeneral1 visible gives Enters from the inner salesman block and its customer
                ' check, then a third from the customer check below, three in all.
                If newTranForm(TFindex).myPartyStatus <> "Default" Or newTranForm(TFindex).MyPartyOrdno = "C2" Then
                    If newTranForm(TFindex).txtSalesMan.Visible = True Then
                        If Setting.RetailBillingBillWaitSalesMan = "N" Then
                            SendKeys.Send("{Enter}")
                            If newTranForm(TFindex).txtGeneral1.Visible = True Then
                                If Setting.RetailBillingBillWaitCustomer = "N" Then
                                    SendKeys.Send("{Enter}")
                                End If
                            End If
                        End If
                    End If
                    If newTranForm(TFindex).txtGeneral1.Visible = True Then
                        If Setting.RetailBillingBillWaitCustomer = "N" Then
                            SendKeys.Send("{Enter}")
                        End If
                    End If
                Else
                    ' Default party path: a visible salesman field with wait "N" gets two Enters
                    ' before the customer checks. A hidden salesman field gets one Enter
                    ' regardless of settings. Example: hidden salesman, visible txtGeneral1,
                    ' customer wait "N" gives two Enters.
                    If newTranForm(TFindex).txtSalesMan.Visible = True Then
                        If Setting.RetailBillingBillWaitSalesMan = "N" Then
                            SendKeys.Send("{Enter}")
                            SendKeys.Send("{Enter}")
                            If newTranForm(TFindex).txtGeneral1.Visible = True Then
                                If Setting.RetailBillingBillWaitCustomer = "N" Then
                                    SendKeys.Send("{Enter}")
                                End If
                            End If
                        End If
                    Else
                        SendKeys.Send("{Enter}")
                    End If
                    If newTranForm(TFindex).txtGeneral1.Visible = True Then
                        If Setting.RetailBillingBillWaitCustomer = "N" Then
                            SendKeys.Send("{Enter}")
                        End If
                    End If
                End If
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Opens a normal sale invoice entry. Whichever branch runs at the end, the new form is left
    ''' disabled and LastYearMessage is called with a form and a focus target.
    ''' </summary>
    Sub newsalesmenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles newsalesmenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "New Bill"
            butpat = "newsalesmenu_click"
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
        Else
            If UserPower.TransactionMenu.SaleBillNew = "N" Or UserPower.TransactionMenu.SaleBillNew = "H" Then
                WaitShadow.Close()
                WaitShadow.Show()
                StopForm.meLoadFrom = Me
                StopForm.meFocusTo = Me
                WaitShadow.ShadoAlign(StopForm)
            Else
                TFindex = TFindex + 1
                mdistype(TFindex) = "S"
                disType1(TFindex) = "G"
                disType2(TFindex) = "9"
                transactionType(TFindex) = "SALE INVOICE ENTRY"
                newTranForm(TFindex) = New transactionform
                newTranForm(TFindex).MyCheckTransaction = "new"
                newTranForm(TFindex).myMenuMainform = "newsalesmenu_click"
                newTranForm(TFindex).myMenuMainFormModify = "modifysalesmenu_click"
                newTranForm(TFindex).MyTransTitle = "SALE INVOICE ENTRY"
                newTranForm(TFindex).MeAsChallan = False
                ' Same series rule as POS billing: only a user code other than "00" is resolved
                ' for "SB" before Show.
                If UserPower.UserWiseSeries <> "00" Then
                    newTranForm(TFindex).MySeries = GetSeriesByCode(UserPower.UserWiseSeries, "", "SB")
                    newTranForm(TFindex).SetSeriesDetails()
                End If
                newTranForm(TFindex).Show()
                ' InStr greater than 0 means any comptype that contains "PETROL PUMP" starts on
                ' txtGeneral1; all others start on the bill date.
                If InStr(comptype, "PETROL PUMP") > 0 Then
                    newTranForm(TFindex).txtGeneral1.Focus()
                Else
                    newTranForm(TFindex).txtBillDate.Focus()
                End If
                ' Concatenating vbNullString makes a Nothing setting into "", which Val reads as
                ' 0. So an empty setting or any value but 1020 resizes the form to mainwidth, for
                ' example "1020" keeps the width and "" changes it.
                If Val(Setting.WidthTransactionForm & vbNullString) <> 1020 Then
                    newTranForm(TFindex).Width = mainwidth
                End If
                ' The series picker opens only when sale series are on and the user has no fixed
                ' series. MultiSeriesForm is given the new form as meCallTo and txtBillDate as the
                ' place to return focus.
                If Setting.Series_Sale = "Y" And UserPower.UserWiseSeries = "00" Then
                    newTranForm(TFindex).Enabled = False
                    ShadowForm3.Close()
                    ShadowForm3.Show()
                    MultiSeriesForm.meLoadAs = "transaction"
                    MultiSeriesForm.mySeriesFor = "SB"
                    MultiSeriesForm.meCallTo = newTranForm(TFindex)
                    MultiSeriesForm.meFocusTo = newTranForm(TFindex).txtBillDate
                    ShadowForm3.ShadoAlign(MultiSeriesForm)
                    MultiSeriesForm.DGV.Focus()
                    LastYearMessage(MultiSeriesForm, MultiSeriesForm.DGV)
                Else
                    newTranForm(TFindex).Enabled = False
                    LastYearMessage(newTranForm(TFindex), newTranForm(TFindex))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens a sale challan entry (MeAsChallan True), titled "K.O.T. ENTRY" for RESTAURANTS.
    ''' transactionType is stored with its leading space as written.
    ''' </summary>
    Sub newSaleChallanMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles newSaleChallanMenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Sale Challan"
            butpat = "newSaleChallanMenu_click"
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
        Else
            ' Gated on SaleChallanNew rather than SaleBillNew; "N" or "H" refuses, as for bills.
            If UserPower.TransactionMenu.SaleChallanNew = "N" Or UserPower.TransactionMenu.SaleChallanNew = "H" Then
                WaitShadow.Close()
                WaitShadow.Show()
                StopForm.meLoadFrom = Me
                StopForm.meFocusTo = Me
                WaitShadow.ShadoAlign(StopForm)
            Else
                TFindex = TFindex + 1
                mdistype(TFindex) = "S"
                disType1(TFindex) = "G"
                disType2(TFindex) = "9"
                transactionType(TFindex) = " SALE CHALLAN"
                newTranForm(TFindex) = New transactionform
                newTranForm(TFindex).MyCheckTransaction = "new"
                newTranForm(TFindex).myMenuMainform = "newSaleChallanMenu_click"
                newTranForm(TFindex).myMenuMainFormModify = "ModifySaleChallanMenu_click"
                If comptype = "RESTAURANTS" Then
                    newTranForm(TFindex).MyTransTitle = "K.O.T. ENTRY"
                Else
                    newTranForm(TFindex).MyTransTitle = "SALE CHALLAN ENTRY"
                End If
                newTranForm(TFindex).MeAsChallan = True
                newTranForm(TFindex).Show()
                newTranForm(TFindex).txtBillDate.Focus()
                ' Same width rule as for bills: anything Val reads as other than 1020 sets
                ' mainwidth.
                If Val(Setting.WidthTransactionForm & vbNullString) <> 1020 Then
                    newTranForm(TFindex).Width = mainwidth
                End If
                ' There is no user-series check here, so "Y" always opens the picker with series
                ' "SC". When Series_Sale is not "Y", the form stays enabled and LastYearMessage is
                ' not called.
                If Setting.Series_Sale = "Y" Then
                    newTranForm(TFindex).Enabled = False
                    ShadowForm3.Close()
                    ShadowForm3.Show()
                    MultiSeriesForm.meLoadAs = "transaction"
                    MultiSeriesForm.mySeriesFor = "SC"
                    MultiSeriesForm.meCallTo = newTranForm(TFindex)
                    MultiSeriesForm.meFocusTo = newTranForm(TFindex).txtBillDate
                    ShadowForm3.ShadoAlign(MultiSeriesForm)
                    MultiSeriesForm.DGV.Focus()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the modify list for sale bills. Refusal covers the company type or a SaleBillModify
    ''' right of exactly "H"; an "N" right does not refuse here.
    ''' </summary>
    Sub modifysalesmenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles modifysalesmenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Sale Modify"
            butpat = "modifysalesmenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
            Exit Sub
        End If
        Me.Enabled = False
        If comptype = "PERSONAL ACCOUNTENT" Or UserPower.TransactionMenu.SaleBillModify = "H" Then
            unloadframe()
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.lblInfo1.Text = "Sorry!"
            StopForm.lblMsg1.Text = "You are Not Authorised"
            StopForm.lblMsg2.Text = "To Use This Option"
            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = Me
            WaitShadow.ShadoAlign(StopForm)
        Else
            ' mTFind is advanced, and modifyTranHeading and modMDIStype are filled at the same
            ' index as the new modifyTransactionform.
            mTFind = mTFind + 1
            modifyTranHeading(mTFind) = " SALES BOOK"
            modMDIStype(mTFind) = "S"
            modTranForm(mTFind) = New modifyTransactionform
            modTranForm(mTFind).meChallan = False
            modTranForm(mTFind).Show()
            modTranForm(mTFind).txtDateFrom.Focus()
            ' "{Home}" is queued after focus moves to txtDateFrom, so it is meant to land in that
            ' field and put the caret at its start.
            SendKeys.Send("{Home}")
        End If
    End Sub

    ''' <summary>
    ''' Opens the modify list for sale challans (meChallan True). Only the company type refuses, and
    ''' RESTAURANTS gets a K.O.T. heading.
    ''' </summary>
    Sub ModifySaleChallanMenu_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles ModifySaleChallanMenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Challan Modify"
            butpat = "ModifySaleChallanMenu_click"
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
        Else
            mTFind = mTFind + 1
            ' The heading string, kept with its leading space, is chosen before the form is
            ' created at the same mTFind index.
            If comptype = "RESTAURANTS" Then
                modifyTranHeading(mTFind) = " SALES BOOK K.O.T."
            Else
                modifyTranHeading(mTFind) = " SALES BOOK CHALLAN"
            End If
            modMDIStype(mTFind) = "S"
            modTranForm(mTFind) = New modifyTransactionform
            modTranForm(mTFind).meChallan = True
            modTranForm(mTFind).Show()
            modTranForm(mTFind).txtDateFrom.Focus()
            ' As with bill modify, the queued Home key is meant for txtDateFrom, which has just
            ' been focused.
            SendKeys.Send("{Home}")
        End If
    End Sub
End Class
