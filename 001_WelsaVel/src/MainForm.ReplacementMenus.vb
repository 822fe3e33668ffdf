' Menu handlers on the main form that open entry and book (modify) windows for replacement issue
' and receive vouchers, their challan forms, and the waste purchase-return challan book. Each
' handler first checks shortClick. When it is 1, the click only records a caption and a handler
' name for Shortcut_ButtonForm. Otherwise the main form is disabled. Unless the company type or a
' UserPower flag refuses the request through StopForm, a new transactionform or
' modifyTransactionform is then created in the next slot of shared module-level arrays. New-entry
' handlers also place MultiSeriesForm over the entry form when their series setting is "Y".
Imports WelsaVel.CommonModule
Imports WelsaVel.transactionmodule
Imports WelsaVel.setupmodule
Imports WelsaVel.complianceModule
Imports TaxProEInvoice
Imports TaxProEWB
Imports WelsaVel.UserPowerModule
Partial Class mainform
    Inherits Form

    ''' <summary>
    ''' Opens the waste purchase-return challan book with list code "Q" and meChallan True; no
    ''' UserPower flag is consulted, so only the company type can refuse it.
    ''' </summary>
    Public Sub modifyPurchaseReturnWasteChallanMenu_Click(eventSender As Object, eventArgs As EventArgs) Handles modifyPurchaseReturnWasteChallanMenu.Click
        ' A shortClick of 1 means the click assigns a shortcut rather than opening anything: the
        ' caption goes into Shortcut_ButtonForm.Text1 and butpat receives a string equal to this
        ' handler's name apart from the case of its final word.
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Purch Ret.Chl(Waste) Book "
            butpat = "modifyPurchaseReturnWasteChallanMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            ' The main form is disabled before either branch runs, and no branch of this handler
            ' enables it again.
            Me.Enabled = False
            ' The company type "PERSONAL ACCOUNTENT", compared exactly as written, is refused.
            ' unloadframe runs, and StopForm gets the not-authorised text with this form as both
            ' meLoadFrom and meFocusTo. It is then handed to WaitShadow.ShadoAlign.
            If comptype = "PERSONAL ACCOUNTENT" Then
                unloadframe()
                ' WaitShadow is closed and then shown again, so each refusal starts from a freshly
                ' shown WaitShadow before StopForm is placed on it.
                WaitShadow.Close()
                WaitShadow.Show()
                With StopForm
                    .lblInfo1.Text = "Sorry!"
                    .lblMsg1.Text = "You are Not Authorised"
                    .lblMsg2.Text = "To Use This Option"
                    .meLoadFrom = Me
                    .meFocusTo = Me
                End With
                WaitShadow.ShadoAlign(StopForm)
            Else
                ' mTFind is a shared counter, and each click takes the next slot.
                ' modifyTranHeading, modMDIStype and modTranForm must all have room at the
                ' incremented index. The heading and type code are written into the slot before
                ' the form is built.
                mTFind = mTFind + 1
                modifyTranHeading(mTFind) = " PURHCASE RETURN BOOK(Waste) CHALLAN"
                modMDIStype(mTFind) = "Q"
                modTranForm(mTFind) = New modifyTransactionform
                modTranForm(mTFind).meChallan = True
                modTranForm(mTFind).Show()
                ' Focus is set only after Show because a control on a form that is not yet visible
                ' cannot take focus. SendKeys then sends Home to the now-focused txtDateFrom,
                ' moving its caret to the start.
                modTranForm(mTFind).txtDateFrom.Focus()
                SendKeys.Send("{Home}")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens a new replacement-issue entry as a debit note (MeAsChallan False). The challan handler
    ''' that follows differs only in captions, handler-name strings, the ReplaceIssueChallanNew
    ''' flag, MeAsChallan and the series code.
    ''' </summary>
    Public Sub newReplacementIssueMenu_Click(eventSender As Object, eventArgs As EventArgs) Handles newReplacementIssueMenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Replacement Issue"
            butpat = "newReplacementIssueMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            If comptype = "PERSONAL ACCOUNTENT" Then
                unloadframe()
                WaitShadow.Close()
                WaitShadow.Show()
                With StopForm
                    .lblInfo1.Text = "Sorry!"
                    .lblMsg1.Text = "You are Not Authorised"
                    .lblMsg2.Text = "To Use This Option"
                    .meLoadFrom = Me
                    .meFocusTo = Me
                End With
                WaitShadow.ShadoAlign(StopForm)
            Else
                ' A UserPower value of "N" or "H" blocks a new entry. Unlike the company-type
                ' branch, this branch does not call unloadframe and does not set StopForm's
                ' labels.
                If UserPower.TransactionMenu.ReplaceIssueNew = "N" Or UserPower.TransactionMenu.ReplaceIssueNew = "H" Then
                    WaitShadow.Close()
                    WaitShadow.Show()
                    With StopForm
                        .meLoadFrom = Me
                        .meFocusTo = Me
                    End With
                    WaitShadow.ShadoAlign(StopForm)
                Else
                    ' TFindex picks the next slot in the parallel arrays mdistype, disType1,
                    ' disType2, transactionType and newTranForm, so every one of them must be
                    ' large enough for the incremented index.
                    TFindex = TFindex + 1
                    mdistype(TFindex) = "O"
                    disType1(TFindex) = "O"
                    disType2(TFindex) = "9"
                    transactionType(TFindex) = " REPLACEMENT ISSUE(DEBIT NOTE)"
                    newTranForm(TFindex) = New transactionform
                    ' The form is marked as a new entry and given, as plain strings, the names of
                    ' the new-entry and modify handlers for this voucher type.
                    newTranForm(TFindex).MyCheckTransaction = "new"
                    newTranForm(TFindex).myMenuMainform = "newReplacementIssueMenu_click"
                    newTranForm(TFindex).myMenuMainFormModify = "modifyReplacementIssueMenu_click"
                    newTranForm(TFindex).MyTransTitle = " REPLACEMENT ISSUE(DEBIT NOTE) ENTRY"
                    newTranForm(TFindex).MeAsChallan = False
                    newTranForm(TFindex).Show()
                    ' When Series_RI is "Y", a series is chosen first: the entry form is shown,
                    ' then disabled, and MultiSeriesForm is laid over it through ShadowForm3.
                    ' meCallTo points at that form and meFocusTo at its txtBillDate. Any other
                    ' value leaves the entry form enabled with no series prompt.
                    If Setting.Series_RI = "Y" Then
                        newTranForm(TFindex).Enabled = False
                        ShadowForm3.Close()
                        ShadowForm3.Show()
                        With MultiSeriesForm
                            .meLoadAs = "transaction"
                            ' Across this file, the series code's first letter matches the
                            ' mdistype letter ("O" here). Its second letter is "B" for the
                            ' non-challan entry and "C" for the challan entry, giving OB, OC, CB
                            ' and CC.
                            .mySeriesFor = "OB"
                            .meCallTo = newTranForm(TFindex)
                            .meFocusTo = newTranForm(TFindex).txtBillDate
                        End With
                        ShadowForm3.ShadoAlign(MultiSeriesForm)
                        MultiSeriesForm.DGV.Focus()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Replacement-issue challan entry, following the same flow as the debit-note handler. Here
    ''' MeAsChallan is True, the permission flag is ReplaceIssueChallanNew and the series code is
    ''' "OC", while the series prompt still depends on Series_RI.
    ''' </summary>
    Public Sub newReplacementIssueChhalanMenu_Click(eventSender As Object, eventArgs As EventArgs) Handles newReplacementIssueChhalanMenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Replacement Issue Challan"
            butpat = "newReplacementIssueChhalanMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            If comptype = "PERSONAL ACCOUNTENT" Then
                unloadframe()
                WaitShadow.Close()
                WaitShadow.Show()
                With StopForm
                    .lblInfo1.Text = "Sorry!"
                    .lblMsg1.Text = "You are Not Authorised"
                    .lblMsg2.Text = "To Use This Option"
                    .meLoadFrom = Me
                    .meFocusTo = Me
                End With
                WaitShadow.ShadoAlign(StopForm)
            Else
                If UserPower.TransactionMenu.ReplaceIssueChallanNew = "N" Or UserPower.TransactionMenu.ReplaceIssueChallanNew = "H" Then
                    WaitShadow.Close()
                    WaitShadow.Show()
                    With StopForm
                        .meLoadFrom = Me
                        .meFocusTo = Me
                    End With
                    WaitShadow.ShadoAlign(StopForm)
                Else
                    TFindex = TFindex + 1
                    mdistype(TFindex) = "O"
                    disType1(TFindex) = "O"
                    disType2(TFindex) = "9"
                    transactionType(TFindex) = " REPLACEMENT ISSUE CHALLAN"
                    newTranForm(TFindex) = New transactionform
                    newTranForm(TFindex).MyCheckTransaction = "new"
                    newTranForm(TFindex).myMenuMainform = "newReplacementIssueChhalanMenu_click"
                    newTranForm(TFindex).myMenuMainFormModify = "modifyReplacementIssueChallanMenu_click"
                    newTranForm(TFindex).MyTransTitle = " REPLACEMENT ISSUE CHALLAN ENTRY"
                    newTranForm(TFindex).MeAsChallan = True
                    newTranForm(TFindex).Show()
                    If Setting.Series_RI = "Y" Then
                        newTranForm(TFindex).Enabled = False
                        ShadowForm3.Close()
                        ShadowForm3.Show()
                        With MultiSeriesForm
                            .meLoadAs = "transaction"
                            .mySeriesFor = "OC"
                            .meCallTo = newTranForm(TFindex)
                            .meFocusTo = newTranForm(TFindex).txtBillDate
                        End With
                        ShadowForm3.ShadoAlign(MultiSeriesForm)
                        MultiSeriesForm.DGV.Focus()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the replacement-issue book for modification with list code "O" and meChallan False;
    ''' only the company type can refuse it.
    ''' </summary>
    Public Sub modifyReplacementIssueMenu_Click(eventSender As Object, eventArgs As EventArgs) Handles modifyReplacementIssueMenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Repl Issue Book"
            butpat = "modifyReplacementIssueMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            If comptype = "PERSONAL ACCOUNTENT" Then
                unloadframe()
                WaitShadow.Close()
                WaitShadow.Show()
                With StopForm
                    .lblInfo1.Text = "Sorry!"
                    .lblMsg1.Text = "You are Not Authorised"
                    .lblMsg2.Text = "To Use This Option"
                    .meLoadFrom = Me
                    .meFocusTo = Me
                End With
                WaitShadow.ShadoAlign(StopForm)
            Else
                mTFind = mTFind + 1
                modifyTranHeading(mTFind) = " REPLCEMENT ISSUE BOOK"
                modMDIStype(mTFind) = "O"
                modTranForm(mTFind) = New modifyTransactionform
                modTranForm(mTFind).meChallan = False
                modTranForm(mTFind).Show()
                modTranForm(mTFind).txtDateFrom.Focus()
                SendKeys.Send("{Home}")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Challan counterpart of the issue book, keeping the same "O" code but setting meChallan True
    ''' and its own heading.
    ''' </summary>
    Public Sub modifyReplacementIssueChallanMenu_Click(eventSender As Object, eventArgs As EventArgs) Handles modifyReplacementIssueChallanMenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Repl Issue Challan Book"
            butpat = "modifyReplacementIssueChallanMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            If comptype = "PERSONAL ACCOUNTENT" Then
                unloadframe()
                WaitShadow.Close()
                WaitShadow.Show()
                With StopForm
                    .lblInfo1.Text = "Sorry!"
                    .lblMsg1.Text = "You are Not Authorised"
                    .lblMsg2.Text = "To Use This Option"
                    .meLoadFrom = Me
                    .meFocusTo = Me
                End With
                WaitShadow.ShadoAlign(StopForm)
            Else
                mTFind = mTFind + 1
                modifyTranHeading(mTFind) = " REPLCEMENT ISSUE BOOK CHALLAN"
                modMDIStype(mTFind) = "O"
                modTranForm(mTFind) = New modifyTransactionform
                modTranForm(mTFind).meChallan = True
                modTranForm(mTFind).Show()
                modTranForm(mTFind).txtDateFrom.Focus()
                SendKeys.Send("{Home}")
            End If
        End If
    End Sub

    ''' <summary>
    ''' New replacement-receive entry as a credit note. It mirrors the issue handler but uses the
    ''' ReplaceReceiveNew flag, Series_RR and series code "CB".
    ''' </summary>
    Public Sub newReplacementReceiveMenu_Click(eventSender As Object, eventArgs As EventArgs) Handles newReplacementReceiveMenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Replacement Receive"
            butpat = "newReplacementReceiveMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            If comptype = "PERSONAL ACCOUNTENT" Then
                unloadframe()
                WaitShadow.Close()
                WaitShadow.Show()
                With StopForm
                    .lblInfo1.Text = "Sorry!"
                    .lblMsg1.Text = "You are Not Authorised"
                    .lblMsg2.Text = "To Use This Option"
                    .meLoadFrom = Me
                    .meFocusTo = Me
                End With
                WaitShadow.ShadoAlign(StopForm)
            Else
                If UserPower.TransactionMenu.ReplaceReceiveNew = "N" Or UserPower.TransactionMenu.ReplaceReceiveNew = "H" Then
                    WaitShadow.Close()
                    WaitShadow.Show()
                    With StopForm
                        .meLoadFrom = Me
                        .meFocusTo = Me
                    End With
                    WaitShadow.ShadoAlign(StopForm)
                Else
                    TFindex = TFindex + 1
                    mdistype(TFindex) = "C"
                    disType1(TFindex) = "C"
                    ' Receive entries write "C", "C", "5" into the three type arrays, where issue
                    ' entries write "O", "O", "9".
                    disType2(TFindex) = "5"
                    transactionType(TFindex) = " REPLACEMENT RECEIVE(CREDIT NOTE)"
                    newTranForm(TFindex) = New transactionform
                    newTranForm(TFindex).MyCheckTransaction = "new"
                    newTranForm(TFindex).myMenuMainform = "newReplacementReceiveMenu_click"
                    newTranForm(TFindex).myMenuMainFormModify = "modifyReplacementReceiveMenu_click"
                    newTranForm(TFindex).MyTransTitle = " REPLACEMENT RECEIVE(CREDIT NOTE) ENTRY"
                    newTranForm(TFindex).MeAsChallan = False
                    newTranForm(TFindex).Show()
                    If Setting.Series_RR = "Y" Then
                        newTranForm(TFindex).Enabled = False
                        ShadowForm3.Close()
                        ShadowForm3.Show()
                        With MultiSeriesForm
                            .meLoadAs = "transaction"
                            .mySeriesFor = "CB"
                            .meCallTo = newTranForm(TFindex)
                            .meFocusTo = newTranForm(TFindex).txtBillDate
                        End With
                        ShadowForm3.ShadoAlign(MultiSeriesForm)
                        MultiSeriesForm.DGV.Focus()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Challan form of the receive entry: MeAsChallan True, flag ReplaceReceiveChallanNew and
    ''' series code "CC", with the series prompt still governed by Series_RR.
    ''' </summary>
    Public Sub newReplacementReceiveChallanMenu_Click(eventSender As Object, eventArgs As EventArgs) Handles newReplacementReceiveChallanMenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Replacement Receive Challan"
            butpat = "newReplacementReceiveChallanMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            If comptype = "PERSONAL ACCOUNTENT" Then
                unloadframe()
                WaitShadow.Close()
                WaitShadow.Show()
                With StopForm
                    .lblInfo1.Text = "Sorry!"
                    .lblMsg1.Text = "You are Not Authorised"
                    .lblMsg2.Text = "To Use This Option"
                    .meLoadFrom = Me
                    .meFocusTo = Me
                End With
                WaitShadow.ShadoAlign(StopForm)
            Else
                If UserPower.TransactionMenu.ReplaceReceiveChallanNew = "N" Or UserPower.TransactionMenu.ReplaceReceiveChallanNew = "H" Then
                    WaitShadow.Close()
                    WaitShadow.Show()
                    With StopForm
                        .meLoadFrom = Me
                        .meFocusTo = Me
                    End With
                    WaitShadow.ShadoAlign(StopForm)
                Else
                    TFindex = TFindex + 1
                    mdistype(TFindex) = "C"
                    disType1(TFindex) = "C"
                    disType2(TFindex) = "5"
                    transactionType(TFindex) = " REPLACEMENT RECEIVE CHALLAN"
                    newTranForm(TFindex) = New transactionform
                    newTranForm(TFindex).MyCheckTransaction = "new"
                    newTranForm(TFindex).myMenuMainform = "newReplacementReceiveChallanMenu_click"
                    newTranForm(TFindex).myMenuMainFormModify = "modifyReplacementReceiveChallanMenu_click"
                    newTranForm(TFindex).MyTransTitle = " REPLACEMENT RECEIVE CHALLAN ENTRY"
                    newTranForm(TFindex).MeAsChallan = True
                    newTranForm(TFindex).Show()
                    If Setting.Series_RR = "Y" Then
                        newTranForm(TFindex).Enabled = False
                        ShadowForm3.Close()
                        ShadowForm3.Show()
                        With MultiSeriesForm
                            .meLoadAs = "transaction"
                            .mySeriesFor = "CC"
                            .meCallTo = newTranForm(TFindex)
                            .meFocusTo = newTranForm(TFindex).txtBillDate
                        End With
                        ShadowForm3.ShadoAlign(MultiSeriesForm)
                        MultiSeriesForm.DGV.Focus()
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens the replacement-receive book with list code "C" and meChallan False.
    ''' </summary>
    Public Sub modifyReplacementReceiveMenu_Click(eventSender As Object, eventArgs As EventArgs) Handles modifyReplacementReceiveMenu.Click
        If shortClick = 1 Then
            Shortcut_ButtonForm.Text1.Text = "Repl Receive Book"
            butpat = "modifyReplacementReceiveMenu_click"
            Shortcut_ButtonForm.Activate()
            Shortcut_ButtonForm.Text1.Visible = True
        Else
            Me.Enabled = False
            ' The UserPower check is folded into the company-type test here. Only "H" in
            ' ReplaceReceiveModify blocks, not "N", and a block shows the full Sorry message and
            ' calls unloadframe.
            If comptype = "PERSONAL ACCOUNTENT" Or UserPower.TransactionMenu.ReplaceReceiveModify = "H" Then
                unloadframe()
                WaitShadow.Close()
                WaitShadow.Show()
                With StopForm
                    .lblInfo1.Text = "Sorry!"
                    .lblMsg1.Text = "You are Not Authorised"
                    .lblMsg2.Text = "To Use This Option"
                    .meLoadFrom = Me
                    .meFocusTo = Me
                End With
                WaitShadow.ShadoAlign(StopForm)
            Else
                ' Follows the same slot rule as the other book handlers, so the incremented mTFind
                ' must fit all three modify arrays.
                mTFind = mTFind + 1
                modifyTranHeading(mTFind) = " REPLCEMENT RECEIVE BOOK"
                modMDIStype(mTFind) = "C"
                modTranForm(mTFind) = New modifyTransactionform
                modTranForm(mTFind).meChallan = False
                modTranForm(mTFind).Show()
                modTranForm(mTFind).txtDateFrom.Focus()
                SendKeys.Send("{Home}")
            End If
        End If
    End Sub

End Class
