' SaveBill is the save routine of the transaction form. It runs only when the payment and OTP
' flags are both set and a bill number is present, and it clears those flags so the same save does
' not run twice. Replace-type entries first delete the old voucher's records, then recalculate and
' write the bill through Update_mainbillfile. New entries are saved either as one bill or split
' into several bills, grouped by batch, group, category, tax character or company code, and each
' split gets its own voucher number. After each successful write, stock and accounts posting go to
' BackgroundWorkers that receive copied DataTables, and the save does not wait for them. At the
' end, a remaining outstanding amount is either sent to the adjust form or posted in the
' background; otherwise AfterSave_Do runs.
Imports System.Windows.Forms.ListView
Imports System.Text.RegularExpressions
Imports System.Drawing.Font
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports Newtonsoft.Json
Imports System.Net.Http
Imports System.Net.Http.Headers
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms
Imports ValreZa_GST.EInvoice
Imports ValreZa_GST
Imports TordeTor_GST.EWayBillGenerate
Imports TordeTor_GST
Imports CyvaVio.WavesApiFunctions
Imports System.Speech.Synthesis
Imports VelnoZa

Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' The Task result is True when the gate fails and on every path that reaches the end. When a
    ''' main-bill write fails, Exit Function leaves the function, so the Task carries the default
    ''' Boolean False.
    ''' </summary>
    Public Async Function SaveBill() As Task(Of Boolean)
        ' All three conditions must hold: PaymentStatus, OtpStatus and a bill number that is not
        ' blank after trimming. The three flags are cleared before any saving, so a later call
        ' skips the save until they are set again. mePrintOneTime is reset to 0 and the print and
        ' view buttons are enabled for the bill being saved.
        If PaymentStatus = True AndAlso OtpStatus = True AndAlso txtBillNo.Text.Trim.Length > 0 Then
            PaymentStatus = False
            OtpStatus = False
            OtpSentStatus = False
            mePrintOneTime = 0
            But_Print.Enabled = True
            But_View.Enabled = True
        Else
            ' When the gate fails, no records are touched. The caller still gets True, the same
            ' value a completed save returns.
            Return True
        End If


        ' meChanged is set before branching, so it is True whichever save path runs.
        meChanged = True
        ' An unset auto-resave flag is treated as "no". "no" is the interactive mode: it starts
        ' the stock worker in the replace path and closes the wait forms at its end.
        If meAutoReSave = Nothing Then meAutoReSave = "no"

        ' rslt holds the result of the most recent Update_mainbillfile call. A False value aborts
        ' the save at once, and the background postings that follow are started only after a True
        ' result.
        Dim rslt As Boolean = False
        ' Each of these caller contexts, including the Name of SalePurchaseRegisterForm, takes the
        ' path that replaces an existing voucher. Note that VB's Or evaluates every comparison.
        ' "new" is handled by the ElseIf below, and any other value skips straight to the
        ' outstanding check.
        If MyCheckTransaction = "modify" Or MyCheckTransaction = "modify_fromNew" Or
                              MyCheckTransaction = "Ledger" Or
                               MyCheckTransaction = "DayBook" Or
                               MyCheckTransaction = "ItemLedger" Or
                               MyCheckTransaction = "GrossProfit" Or
                           MyCheckTransaction = "OutStanding" Or
                            MyCheckTransaction = SalePurchaseRegisterForm.Name Then
            'VOUCHER MODIFIES
            Enabled = False
            ' The form is disabled and focused so no further edits or clicks reach it while
            ' records are deleted and rewritten.
            Focus()
            panelSave.Visible = False
            panelShadow.Visible = False
            ' The wait form receives the auto-resave flag before it is shown, so it can behave
            ' according to the mode this save runs in.
            pleasewaitform.meForAutoResave = meAutoReSave
            ' Closing WaitShadow before showing it again resets it. ShadoAlign then positions it
            ' relative to pleasewaitform, and Refresh paints it at once, because the UI thread
            ' stays busy with the save.
            WaitShadow.Close()
            WaitShadow.Show()
            WaitShadow.ShadoAlign(pleasewaitform)
            WaitShadow.Refresh()

            Me.Refresh()
            ' Status text and Refresh calls are made on the UI thread between the long steps.
            ' Without the forced repaint, the label would not update until the save finished.
            pleasewaitform.lblMsg1.Text = "Deleting Old Records"
            pleasewaitform.Refresh()
            ' The delete runs under the current MyVoucherNo and oldBillNo before any recalculation
            ' or write, so the rewritten bill is saved in place of the old one. The challan flag
            ' is passed so the delete works on the same kind of document.
            deleteOldTransaction(MyVoucherNo, oldBillNo, MeAsChallan, False, True) ' To delete older Transaction information.

            ' Bill_Calculations and then Update_Netamounts refresh lblNetAmount and txtRoundOff.
            ' Update_mainbillfile reads both controls, so these calls must come first or stale
            ' totals would be saved.
            Bill_Calculations()
            Update_Netamounts()

            pleasewaitform.lblMsg1.Text = "Saving Inventory"
            pleasewaitform.Refresh()
            ' Thousands separators are stripped before Val, because Val stops at the first
            ' character it cannot read. "1,234.50" becomes 1234.5 after Replace, but Val would
            ' give 1 without it. Here the bill date is passed as the raw text box string.
            rslt = Await Update_mainbillfile(mdistype(TFindex), Trim(txtBillNo.Text),
            txtBillDate.Text, Trim(txtStatus.Text),
                    Val(Replace(lblNetAmount.Text, ",", "")), Val(txtRoundOff.Text))

            ' On a failed write, both wait forms are closed, the form and grid are re-enabled and
            ' the grid gets focus, so the user can correct the entry and save again.
            If rslt = False Then
                pleasewaitform.Close()
                WaitShadow.Close()
                Enabled = True
                DGV.Enabled = True
                DGV.Focus()
                Exit Function
            End If

            'For Stock Updation
            If meAutoReSave = "no" Then
                ' Stock is updated in the background only in interactive mode. The worker gets its
                ' own Copy of dtDis, so later edits to the form's table do not change what it
                ' posts.
                If rslt = True Then
                    Dim ArgType As New ArgumentType
                    ArgType._DisDt = dtDis.Copy
                    ArgType._AutoResave = meAutoReSave
                    Dim oBackGroundWorker As New BackgroundWorker
                    ' The DoWork handler lives in MainMdi and runs off the UI thread. No
                    ' completion handler is attached here, so SaveBill continues without waiting
                    ' for the stock update.
                    AddHandler oBackGroundWorker.DoWork, AddressOf MainMdi.backgroundStock_DoWork
                    oBackGroundWorker.RunWorkerAsync(ArgType)
                End If
            End If



            'For Accounts Creation
            If rslt = True AndAlso (Not MeAsChallan Or (mdistype(TFindex) = "L" And Setting.OtherIssueInAccounts = "Y") Or (mdistype(TFindex) = "D" And Setting.OtherReceiveInAccounts = "Y")) Then


                ' Accounts are posted when the document is not a challan. A challan is posted only
                ' when it is type L with OtherIssueInAccounts "Y", or type D with
                ' OtherReceiveInAccounts "Y". For example, a type L challan with
                ' OtherIssueInAccounts "N" saves inventory only.
                pleasewaitform.lblMsg1.Text = "Saving Accounts"
                pleasewaitform.Refresh()
                'For Accounts Creation
                If Setting.SaveAccounts = "Y" Then
                    ' The accounts worker receives the voucher and transaction numbers, the type
                    ' code, LedgerCodesOf_DeletedVouchers and copies of the header, detail and
                    ' pay-mode tables. Copies keep the worker independent of the form's live
                    ' tables.
                    Dim ArgType As New ArgumentType
                    ArgType._Voucher = MyVoucherNo
                    ArgType._Vcn = MyTransNo
                    ArgType._MdisType = mdistype(TFindex)
                    ArgType._LedgerCodes = LedgerCodesOf_DeletedVouchers
                    ArgType._MdisDt = mydtMdis.Copy
                    ArgType._DisDt = dtDis.Copy
                    ArgType._PayModesDt = myDtPayModes.Copy
                    ArgType._AutoResave = meAutoReSave

                    Dim oBackGroundWorker As New BackgroundWorker
                    AddHandler oBackGroundWorker.DoWork, AddressOf MainMdi.BackGroundAccountsCreate_DoWork
                    oBackGroundWorker.RunWorkerAsync(ArgType)

                End If
            End If
            ' Electric-service companies get an extra update keyed by the voucher number and the
            ' bill number in the text box.
            If comptype = "ELECTRIC SERVICE" Then
                update_Electric(MyVoucherNo, txtBillNo.Text)
            End If
            ' The wait forms are closed here only in interactive mode. In auto-resave mode they
            ' stay open after this branch.
            If meAutoReSave = "no" Then pleasewaitform.Close() : WaitShadow.Close()
        ElseIf MyCheckTransaction = "new" Then
            ' A new entry is locked in the same way as a replacement, but nothing is deleted
            ' first.
            Enabled = False
            Focus()
            panelSave.Visible = False
            panelShadow.Visible = False
            WaitShadow.Close()
            WaitShadow.Show()
            WaitShadow.ShadoAlign(pleasewaitform)
            WaitShadow.Refresh()


            'For Different Bill on Same voucher No for same transction
            If (mdistype(TFindex) = "S" And ((Not MeAsChallan And Setting.AutoDiffBillorChallan = "B") Or (MeAsChallan And Setting.AutoDiffBillorChallan = "C"))) And
                    Setting.AutoDiffrentBill <> "N" Then
                ' Splitting applies only to type S: a bill when AutoDiffBillorChallan is "B", or a
                ' challan when it is "C", and AutoDiffrentBill must not be "N". Stock is started
                ' once here for the whole unsplit dtDis, so stock reflects every line even though
                ' the lines are saved as several bills.
                If meAutoReSave = "no" Then
                    'For Stock Updation
                    Dim ArgType As New ArgumentType
                    ArgType._DisDt = dtDis.Copy
                    ArgType._AutoResave = meAutoReSave
                    Dim oBackGroundWorker As New BackgroundWorker
                    AddHandler oBackGroundWorker.DoWork, AddressOf MainMdi.backgroundStock_DoWork
                    oBackGroundWorker.RunWorkerAsync(ArgType)
                End If

                ' Grouping keys are written into the sname column of this copy rather than into
                ' dtDis. Each split is built from dtDisWork and its key.
                Dim dtDisWork = dtDis.Copy
                ' Each pass through a split loop ends by fetching a fresh MyVoucherNo for the next
                ' group. lastSplitVoucherNo remembers the number of the last bill actually saved,
                ' so it can be restored after the loop.
                Dim lastSplitVoucherNo = MyVoucherNo
                If Setting.AutoDiffrentBill = "B" Then 'Batch wise
                    ' One bill is produced per distinct batch value. For example, detail rows with
                    ' batches A, A and B give two groups and therefore two saved bills.
                    Dim groups = From datarows In dtDisWork
                                        Group datarows By batch = datarows("batch") Into g = Group

                    For Each vch_rw In groups
                        Refresh()
                        pleasewaitform.lblMsg1.Text = "Saving Inventory"
                        pleasewaitform.Refresh()

                        ' This call receives the working copy, the column name and the current
                        ' key, and it prepares the form for just that group. In batch mode the
                        ' voucher number is captured after this call.
                        Auto_Generate_DifferentBills(dtDisWork, "batch", vch_rw.batch)
                        lastSplitVoucherNo = MyVoucherNo

                        ' Totals are recalculated for each group, so each bill's net amount and
                        ' round-off cover only its own lines.
                        Bill_Calculations()
                        Update_Netamounts()
                        rslt = Await Update_mainbillfile(mdistype(TFindex), Trim(txtBillNo.Text),
                                                    txtBillDate.Text, Trim(txtStatus.Text),
                                                            Val(Replace(lblNetAmount.Text, ",", "")), Val(txtRoundOff.Text))
                        ' A failure on any group stops the split at once. Groups saved earlier
                        ' keep their bills and background postings.
                        If rslt = False Then
                            pleasewaitform.Close()
                            WaitShadow.Close()
                            Enabled = True
                            DGV.Enabled = True
                            DGV.Focus()
                            Exit Function
                        End If

                        'For Accounts Creation
                        If (Not MeAsChallan Or (mdistype(TFindex) = "L" And Setting.OtherIssueInAccounts = "Y") Or (mdistype(TFindex) = "D" And Setting.OtherReceiveInAccounts = "Y")) Then


                            pleasewaitform.lblMsg1.Text = "Saving Accounts"
                            pleasewaitform.Refresh()
                            'For Accounts Creation
                            If Setting.SaveAccounts = "Y" Then
                                Dim ArgType As New ArgumentType
                                ArgType._Voucher = MyVoucherNo
                                ArgType._Vcn = MyTransNo
                                ArgType._MdisType = mdistype(TFindex)
                                ArgType._LedgerCodes = LedgerCodesOf_DeletedVouchers
                                ArgType._MdisDt = mydtMdis.Copy
                                ArgType._DisDt = dtDis.Copy
                                ArgType._PayModesDt = myDtPayModes.Copy
                                ArgType._AutoResave = meAutoReSave

                                Dim oBackGroundWorker As New BackgroundWorker
                                AddHandler oBackGroundWorker.DoWork, AddressOf MainMdi.BackGroundAccountsCreate_DoWork
                                oBackGroundWorker.RunWorkerAsync(ArgType)

                            End If
                        End If
                        ' With AutoDiffrentBillPrint "A", each split bill is printed right after
                        ' it is saved, while the form still shows that group's data.
                        If Setting.AutoDiffrentBillPrint = "A" Then printWhat = "invoice" : But_Print_Click(But_Print, New System.EventArgs)

                        ' A new voucher number and a new unique id are taken so the next group is
                        ' saved as a separate voucher. These calls also run after the last group,
                        ' which is why the saved number is restored after the loop.
                        MyVoucherNo = GetVoucherNo()
                        GetUniqueId = New UniqueRandomString
                        myUniqueId = GetUniqueId.Generate()

                    Next


                ElseIf Setting.AutoDiffrentBill = "C" Then 'Item Category Wise
                    ' Each detail line looks up its item by code, and the code is placed in the
                    ' filter without quotes. It then looks up the GROUP support rows whose code
                    ' matches the item's gcode and copies parnam into sname. If several rows
                    ' match, the last one wins; if none match, sname keeps its earlier value.
                    For Each dr As DataRow In dtDisWork.Rows
                        Dim drItems() As DataRow = itemDt.Select("code=" & dr("code"))
                        For Each dr1 As DataRow In drItems
                            Dim drGroupCateg() As DataRow = dtSupportAll.Select("sgcode='GROUP' and code='" & dr1("gcode") & "'")
                            For Each dr2 As DataRow In drGroupCateg
                                dr("sname") = dr2("parnam")
                            Next
                        Next
                    Next
                    ' One bill is produced for each distinct parnam found. Lines whose sname could
                    ' not be set are grouped by whatever value the column already held.
                    Dim groups = From datarows In dtDisWork
                                        Group datarows By sname = datarows("sname") Into g = Group

                    For Each vch_rw In groups
                        Refresh()
                        pleasewaitform.lblMsg1.Text = "Saving Inventory"
                        pleasewaitform.Refresh()

                        lastSplitVoucherNo = MyVoucherNo
                        ' With series enabled, the series is the first character of the group key
                        ' plus "-". For example, a key of "Grocery" gives "G-". GetNewBillNo
                        ' issues the number for that series, and it is written into txtBillNo
                        ' because Update_mainbillfile reads the bill number from there.
                        If Setting.AutoDiffrentBillSeries = "Y" Then
                            MySeries.Series = Mid(vch_rw.sname, 1, 1) & "-"
                            MyTransNo = GetNewBillNo(mdistype(TFindex), MeAsChallan, "no", MySeries.Series)
                            txtBillNo.Text = MyTransNo
                        End If

                        ' In this mode and the modes below, the voucher number is recorded before
                        ' the group is prepared, unlike the batch mode above.
                        Auto_Generate_DifferentBills(dtDisWork, "sname", vch_rw.sname)

                        Bill_Calculations()
                        Update_Netamounts()
                        rslt = Await Update_mainbillfile(mdistype(TFindex), Trim(txtBillNo.Text),
                                                    txtBillDate.Text, Trim(txtStatus.Text),
                                                                Val(Replace(lblNetAmount.Text, ",", "")), Val(txtRoundOff.Text))
                        If rslt = False Then
                            pleasewaitform.Close()
                            WaitShadow.Close()
                            Enabled = True
                            DGV.Enabled = True
                            DGV.Focus()
                            Exit Function
                        End If

                        'For Accounts Creation
                        If (Not MeAsChallan Or (mdistype(TFindex) = "L" And Setting.OtherIssueInAccounts = "Y") Or (mdistype(TFindex) = "D" And Setting.OtherReceiveInAccounts = "Y")) Then

                            pleasewaitform.lblMsg1.Text = "Saving Accounts"
                            pleasewaitform.Refresh()
                            'For Accounts Creation
                            If Setting.SaveAccounts = "Y" Then
                                Dim ArgType As New ArgumentType
                                ArgType._Voucher = MyVoucherNo
                                ArgType._Vcn = MyTransNo
                                ArgType._MdisType = mdistype(TFindex)
                                ArgType._LedgerCodes = LedgerCodesOf_DeletedVouchers
                                ArgType._MdisDt = mydtMdis.Copy
                                ArgType._DisDt = dtDis.Copy
                                ArgType._PayModesDt = myDtPayModes.Copy
                                ArgType._AutoResave = meAutoReSave

                                Dim oBackGroundWorker As New BackgroundWorker
                                AddHandler oBackGroundWorker.DoWork, AddressOf MainMdi.BackGroundAccountsCreate_DoWork
                                oBackGroundWorker.RunWorkerAsync(ArgType)

                            End If
                        End If
                        If Setting.AutoDiffrentBillPrint = "A" Then printWhat = "invoice" : But_Print_Click(But_Print, New System.EventArgs)

                        MyVoucherNo = GetVoucherNo()
                        GetUniqueId = New UniqueRandomString
                        myUniqueId = GetUniqueId.Generate()

                    Next

                ElseIf Setting.AutoDiffrentBill = "G" Then 'ITEM CATEGORY WISE
                    ' This mode works like the group mode above, but it matches CATEG support rows
                    ' against the item's gcode2.
                    For Each dr As DataRow In dtDisWork.Rows
                        Dim drItems() As DataRow = itemDt.Select("code=" & dr("code") & " ")
                        For Each dr1 As DataRow In drItems
                            Dim drGroupCateg() As DataRow = dtSupportAll.Select("sgcode='CATEG' and code='" & dr1("gcode2") & "'")
                            For Each dr2 As DataRow In drGroupCateg
                                dr("sname") = dr2("parnam")
                            Next
                        Next
                    Next
                    Dim groups = From datarows In dtDisWork
                                        Group datarows By sname = datarows("sname") Into g = Group

                    For Each vch_rw In groups
                        Refresh()
                        pleasewaitform.lblMsg1.Text = "Saving Inventory"
                        pleasewaitform.Refresh()

                        ' The last voucher number is recorded before the series and bill number
                        ' are changed for this group.
                        lastSplitVoucherNo = MyVoucherNo
                        If Setting.AutoDiffrentBillSeries = "Y" Then
                            MySeries.Series = Mid(vch_rw.sname, 1, 1) & "-"
                            MyTransNo = GetNewBillNo(mdistype(TFindex), MeAsChallan, "no", MySeries.Series)
                            txtBillNo.Text = MyTransNo
                        End If

                        ' The category group is then prepared, totalled and saved the same way as
                        ' the other split modes.
                        Auto_Generate_DifferentBills(dtDisWork, "sname", vch_rw.sname)

                        Bill_Calculations()
                        Update_Netamounts()
                        rslt = Await Update_mainbillfile(mdistype(TFindex), Trim(txtBillNo.Text),
                                                    txtBillDate.Text, Trim(txtStatus.Text),
                                                    Val(Replace(lblNetAmount.Text, ",", "")), Val(txtRoundOff.Text))
                        If rslt = False Then
                            pleasewaitform.Close()
                            WaitShadow.Close()
                            Enabled = True
                            DGV.Enabled = True
                            DGV.Focus()
                            Exit Function
                        End If

                        'For Accounts Creation
                        If (Not MeAsChallan Or (mdistype(TFindex) = "L" And Setting.OtherIssueInAccounts = "Y") Or (mdistype(TFindex) = "D" And Setting.OtherReceiveInAccounts = "Y")) Then

                            pleasewaitform.lblMsg1.Text = "Saving Accounts"
                            pleasewaitform.Refresh()
                            'For Accounts Creation
                            If Setting.SaveAccounts = "Y" Then
                                Dim ArgType As New ArgumentType
                                ArgType._Voucher = MyVoucherNo
                                ArgType._Vcn = MyTransNo
                                ArgType._MdisType = mdistype(TFindex)
                                ArgType._LedgerCodes = LedgerCodesOf_DeletedVouchers
                                ArgType._MdisDt = mydtMdis.Copy
                                ArgType._DisDt = dtDis.Copy
                                ArgType._PayModesDt = myDtPayModes.Copy
                                ArgType._AutoResave = meAutoReSave

                                Dim oBackGroundWorker As New BackgroundWorker
                                AddHandler oBackGroundWorker.DoWork, AddressOf MainMdi.BackGroundAccountsCreate_DoWork
                                oBackGroundWorker.RunWorkerAsync(ArgType)

                            End If
                        End If
                        If Setting.AutoDiffrentBillPrint = "A" Then printWhat = "invoice" : But_Print_Click(But_Print, New System.EventArgs)

                        MyVoucherNo = GetVoucherNo()
                        GetUniqueId = New UniqueRandomString
                        myUniqueId = GetUniqueId.Generate()

                    Next


                ElseIf Setting.AutoDiffrentBill = "M" Then 'MRP and VAT WISE
                    ' The key is the third character of the tax column, because Mid is 1-based.
                    ' For example, a tax value of "ABM" gives "M".
                    For Each dr As DataRow In dtDisWork.Rows
                        dr("sname") = Mid(dr("tax"), 3, 1)
                    Next
                    Dim groups = From datarows In dtDisWork
                                        Group datarows By mrpvat = datarows("sname") Into g = Group

                    For Each vch_rw In groups
                        Refresh()
                        pleasewaitform.lblMsg1.Text = "Saving Inventory"
                        pleasewaitform.Refresh()

                        lastSplitVoucherNo = MyVoucherNo
                        If Setting.AutoDiffrentBillSeries = "Y" Then
                            ' Key "M" uses series "M-"; every other key uses "V-".
                            If vch_rw.mrpvat = "M" Then MySeries.Series = "M-" Else MySeries.Series = "V-"
                            MyTransNo = GetNewBillNo(mdistype(TFindex), MeAsChallan, "no", MySeries.Series)
                            txtBillNo.Text = MyTransNo
                        End If

                        Auto_Generate_DifferentBills(dtDisWork, "sname", vch_rw.mrpvat)

                        Bill_Calculations()
                        Update_Netamounts()
                        rslt = Await Update_mainbillfile(mdistype(TFindex), Trim(txtBillNo.Text),
                                                    txtBillDate.Text, Trim(txtStatus.Text),
                                                    Val(Replace(lblNetAmount.Text, ",", "")), Val(txtRoundOff.Text))
                        If rslt = False Then
                            pleasewaitform.Close()
                            WaitShadow.Close()
                            Enabled = True
                            DGV.Enabled = True
                            DGV.Focus()
                            Exit Function
                        End If

                        'For Accounts Creation
                        If (Not MeAsChallan Or (mdistype(TFindex) = "L" And Setting.OtherIssueInAccounts = "Y") Or (mdistype(TFindex) = "D" And Setting.OtherReceiveInAccounts = "Y")) Then

                            pleasewaitform.lblMsg1.Text = "Saving Accounts"
                            pleasewaitform.Refresh()
                            'For Accounts Creation
                            If Setting.SaveAccounts = "Y" Then
                                Dim ArgType As New ArgumentType
                                ArgType._Voucher = MyVoucherNo
                                ArgType._Vcn = MyTransNo
                                ArgType._MdisType = mdistype(TFindex)
                                ArgType._LedgerCodes = LedgerCodesOf_DeletedVouchers
                                ArgType._MdisDt = mydtMdis.Copy
                                ArgType._DisDt = dtDis.Copy
                                ArgType._PayModesDt = myDtPayModes.Copy
                                ArgType._AutoResave = meAutoReSave

                                Dim oBackGroundWorker As New BackgroundWorker
                                AddHandler oBackGroundWorker.DoWork, AddressOf MainMdi.BackGroundAccountsCreate_DoWork
                                oBackGroundWorker.RunWorkerAsync(ArgType)

                            End If
                        End If
                        If Setting.AutoDiffrentBillPrint = "A" Then printWhat = "invoice" : But_Print_Click(But_Print, New System.EventArgs)

                        MyVoucherNo = GetVoucherNo()
                        GetUniqueId = New UniqueRandomString
                        myUniqueId = GetUniqueId.Generate()

                    Next
                ElseIf Setting.AutoDiffrentBill = "T" Then 'TAX WISE
                    ' The key is the first character of the tax column. With series enabled, that
                    ' character itself is used as the series, without a trailing "-".
                    For Each dr As DataRow In dtDisWork.Rows
                        dr("sname") = Mid(dr("tax"), 1, 1)
                    Next
                    Dim groups = From datarows In dtDisWork
                                        Group datarows By mrpvat = datarows("sname") Into g = Group

                    For Each vch_rw In groups
                        Refresh()
                        pleasewaitform.lblMsg1.Text = "Saving Inventory"
                        pleasewaitform.Refresh()

                        lastSplitVoucherNo = MyVoucherNo
                        If Setting.AutoDiffrentBillSeries = "Y" Then
                            MySeries.Series = vch_rw.mrpvat
                            MyTransNo = GetNewBillNo(mdistype(TFindex), MeAsChallan, "no", MySeries.Series)
                            txtBillNo.Text = MyTransNo
                        End If

                        ' Lines that share the same first tax character are saved together as one
                        ' bill.
                        Auto_Generate_DifferentBills(dtDisWork, "sname", vch_rw.mrpvat)

                        Bill_Calculations()
                        Update_Netamounts()
                        rslt = Await Update_mainbillfile(mdistype(TFindex), Trim(txtBillNo.Text),
                                                    txtBillDate.Text, Trim(txtStatus.Text),
                                                    Val(Replace(lblNetAmount.Text, ",", "")), Val(txtRoundOff.Text))
                        If rslt = False Then
                            pleasewaitform.Close()
                            WaitShadow.Close()
                            Enabled = True
                            DGV.Enabled = True
                            DGV.Focus()
                            Exit Function
                        End If

                        'For Accounts Creation
                        If (Not MeAsChallan Or (mdistype(TFindex) = "L" And Setting.OtherIssueInAccounts = "Y") Or (mdistype(TFindex) = "D" And Setting.OtherReceiveInAccounts = "Y")) Then

                            pleasewaitform.lblMsg1.Text = "Saving Accounts"
                            pleasewaitform.Refresh()
                            'For Accounts Creation
                            If Setting.SaveAccounts = "Y" Then
                                Dim ArgType As New ArgumentType
                                ArgType._Voucher = MyVoucherNo
                                ArgType._Vcn = MyTransNo
                                ArgType._MdisType = mdistype(TFindex)
                                ArgType._LedgerCodes = LedgerCodesOf_DeletedVouchers
                                ArgType._MdisDt = mydtMdis.Copy
                                ArgType._DisDt = dtDis.Copy
                                ArgType._PayModesDt = myDtPayModes.Copy
                                ArgType._AutoResave = meAutoReSave

                                Dim oBackGroundWorker As New BackgroundWorker
                                AddHandler oBackGroundWorker.DoWork, AddressOf MainMdi.BackGroundAccountsCreate_DoWork
                                oBackGroundWorker.RunWorkerAsync(ArgType)

                            End If
                        End If
                        If Setting.AutoDiffrentBillPrint = "A" Then printWhat = "invoice" : But_Print_Click(But_Print, New System.EventArgs)

                        MyVoucherNo = GetVoucherNo()
                        GetUniqueId = New UniqueRandomString
                        myUniqueId = GetUniqueId.Generate()

                    Next
                ElseIf Setting.AutoDiffrentBill = "M" Then 'MASTER FILES WISE for uniq company

                    ' Each line's sname takes the compcode of its item row. If several item rows
                    ' share the code, the last one wins.
                    For Each dr As DataRow In dtDisWork.Rows
                        Dim Its() As DataRow = itemDt.Select("code=" & dr("code") & "")
                        For Each d1 As DataRow In Its
                            dr("sname") = d1("compcode")
                        Next
                    Next
                    Dim groups = From datarows In dtDisWork
                                        Group datarows By compcode = datarows("sname") Into g = Group
                    ' Company codes are visited in ascending order, so bills are written one data
                    ' file after another in a fixed sequence.
                    Dim St_companyNames = From rw1 In groups
                                          Order By rw1.compcode Ascending
                                          Select compcode = rw1.compcode

                    For Each vch_rw In St_companyNames

                        Refresh()
                        pleasewaitform.lblMsg1.Text = "Saving Inventory"
                        pleasewaitform.Refresh()

                        ' connectionString is pointed at the data file built from this group's
                        ' compcode under the application's data folder, so the save below writes
                        ' into that file.
                        connectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " + My.Application.Info.DirectoryPath + "\data\hms-" & vch_rw.compcode & ".MDB;Jet OLEDB:Database Password=" & dbPass & ";"
                        lastSplitVoucherNo = MyVoucherNo

                        ' The company's lines are prepared and saved exactly as in the other split
                        ' modes.
                        Auto_Generate_DifferentBills(dtDisWork, "sname", vch_rw.compcode)

                        Bill_Calculations()
                        Update_Netamounts()
                        rslt = Await Update_mainbillfile(mdistype(TFindex), Trim(txtBillNo.Text),
                                                    txtBillDate.Text, Trim(txtStatus.Text),
                                                    Val(Replace(lblNetAmount.Text, ",", "")), Val(txtRoundOff.Text))
                        If rslt = False Then
                            pleasewaitform.Close()
                            WaitShadow.Close()
                            Enabled = True
                            DGV.Enabled = True
                            DGV.Focus()
                            Exit Function
                        End If

                        'For Accounts Creation
                        If (Not MeAsChallan Or (mdistype(TFindex) = "L") And Setting.OtherIssueInAccounts = "Y") Or (mdistype(TFindex) = "D" And Setting.OtherReceiveInAccounts = "Y") Then

                            pleasewaitform.lblMsg1.Text = "Saving Accounts"
                            pleasewaitform.Refresh()
                            'For Accounts Creation
                            If Setting.SaveAccounts = "Y" Then
                                Dim ArgType As New ArgumentType
                                ArgType._Voucher = MyVoucherNo
                                ArgType._Vcn = MyTransNo
                                ArgType._MdisType = mdistype(TFindex)
                                ArgType._LedgerCodes = LedgerCodesOf_DeletedVouchers
                                ArgType._MdisDt = mydtMdis.Copy
                                ArgType._DisDt = dtDis.Copy
                                ArgType._PayModesDt = myDtPayModes.Copy
                                ArgType._AutoResave = meAutoReSave

                                Dim oBackGroundWorker As New BackgroundWorker
                                AddHandler oBackGroundWorker.DoWork, AddressOf MainMdi.BackGroundAccountsCreate_DoWork
                                oBackGroundWorker.RunWorkerAsync(ArgType)

                            End If
                        End If

                        ' DataTable_MDOC is called before printing in this mode, so the print
                        ' reads the data for the bill just saved.
                        If Setting.AutoDiffrentBillPrint = "A" Then
                            DataTable_MDOC()
                            printWhat = "invoice" : But_Print_Click(But_Print, New System.EventArgs)
                        End If

                        ' Fresh identifiers are taken for the next company's bill.
                        MyVoucherNo = GetVoucherNo()
                        GetUniqueId = New UniqueRandomString
                        myUniqueId = GetUniqueId.Generate()

                    Next

                    ' After the loop, connectionString is set back to the file for compid, so
                    ' later database work uses the form's own company.
                    connectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " + My.Application.Info.DirectoryPath + "\data\hms-" & compid & ".MDB;Jet OLEDB:Database Password=" & dbPass & ";"
                End If
                ' MyVoucherNo is restored to the last voucher actually saved, so the outstanding
                ' step and AfterSave_Do refer to a real bill and not to the unused next number.
                MyVoucherNo = lastSplitVoucherNo

            Else

                ' This is the single-bill path for new entries. It uses the same order:
                ' recalculate, then write the main bill, then queue the postings.
                Refresh()
                pleasewaitform.lblMsg1.Text = "Saving Inventory"
                pleasewaitform.Refresh()

                Bill_Calculations()
                Update_Netamounts()

                ' Unlike the other calls, the date is converted with DateCulture first.
                ' Convert.ToDateTime throws a FormatException if the text cannot be parsed in that
                ' culture.
                rslt = Await Update_mainbillfile(mdistype(TFindex), Trim(txtBillNo.Text),
                                                 Convert.ToDateTime(txtBillDate.Text, DateCulture), Trim(txtStatus.Text),
                                                 Val(Replace(lblNetAmount.Text, ",", "")), Val(txtRoundOff.Text))


                ' A failed single save leaves the form editable, exactly as in the other paths.
                If rslt = False Then
                    pleasewaitform.Close()
                    WaitShadow.Close()
                    Enabled = True
                    DGV.Enabled = True
                    DGV.Focus()
                    Exit Function
                End If


                'For Stock Updation
                If rslt = True AndAlso (meAutoReSave = "no" Or meAutoReSave_WithAutoUpload = "yes") Then
                    ' In this path, stock is also posted during an auto-resave when
                    ' meAutoReSave_WithAutoUpload is "yes".
                    Dim ArgType As New ArgumentType
                    ArgType._DisDt = dtDis.Copy
                    ArgType._AutoResave = meAutoReSave
                    Dim oBackGroundWorker As New BackgroundWorker
                    AddHandler oBackGroundWorker.DoWork, AddressOf MainMdi.backgroundStock_DoWork
                    oBackGroundWorker.RunWorkerAsync(ArgType)
                End If


                'For Accounts Creation
                If (rslt = True AndAlso (Not MeAsChallan Or (mdistype(TFindex) = "L" And Setting.OtherIssueInAccounts = "Y") Or (mdistype(TFindex) = "D" And Setting.OtherReceiveInAccounts = "Y"))) _
                Then


                    ' The accounts condition is the same as in the replace path, and the same
                    ' copied tables are handed to MainMdi.
                    pleasewaitform.lblMsg1.Text = "Saving Accounts"
                    pleasewaitform.Refresh()
                    'For Accounts Creation
                    If Setting.SaveAccounts = "Y" Then
                        Dim ArgType As New ArgumentType
                        ArgType._Voucher = MyVoucherNo
                        ArgType._Vcn = MyTransNo
                        ArgType._MdisType = mdistype(TFindex)
                        ArgType._LedgerCodes = LedgerCodesOf_DeletedVouchers
                        ArgType._MdisDt = mydtMdis.Copy
                        ArgType._DisDt = dtDis.Copy
                        ArgType._PayModesDt = myDtPayModes.Copy
                        ArgType._AutoResave = meAutoReSave

                        Dim oBackGroundWorker As New BackgroundWorker
                        AddHandler oBackGroundWorker.DoWork, AddressOf MainMdi.BackGroundAccountsCreate_DoWork
                        oBackGroundWorker.RunWorkerAsync(ArgType)

                    End If
                End If
                ' The electric-service update uses the voucher just saved.
                If comptype = "ELECTRIC SERVICE" Then
                    update_Electric(MyVoucherNo, txtBillNo.Text)
                End If
            End If
            ' The wait forms close at the end of every new-entry path, whatever the auto-resave
            ' mode.
            pleasewaitform.Close()
            WaitShadow.Close()
        End If


        ' OutStandingAmountCheckInPayModesSplit is read after every branch above, including when
        ' the save was neither a replacement nor new. Only a positive amount leads to outstanding
        ' handling.
        If OutStandingAmountCheckInPayModesSplit > 0 Then

            ' Outstanding is handled only when MyPartyBalMethod is not "O", the document is not a
            ' challan, and the type code is one of the twelve listed. The inner parentheses do not
            ' change the result, because every term is joined by Or.
            If MyPartyBalMethod <> "O" AndAlso
               Not MeAsChallan AndAlso
            (mdistype(TFindex) = "S" Or
                mdistype(TFindex) = "R" Or
                mdistype(TFindex) = "W" Or
                mdistype(TFindex) = "O" Or
            mdistype(TFindex) = "DS" Or
            mdistype(TFindex) = "CS" Or (
            mdistype(TFindex) = "P" Or
                mdistype(TFindex) = "B" Or
                mdistype(TFindex) = "Q" Or
                mdistype(TFindex) = "C" Or
            mdistype(TFindex) = "DP" Or
            mdistype(TFindex) = "CP")) Then

                ' myOutDt starts as an empty Clone of the adjust table structure, so rows from an
                ' earlier save cannot carry into this one.
                myOutDt = Outstanding_Adjust_TableStructure.Clone()

                ' Types R, W, C, P, CS and CP query the party's "Cr" side. Types B, Q, O, S, DS
                ' and DP query the "Dr" side. The row count checked below decides which of the two
                ' follow-up paths runs.
                If (mdistype(TFindex) = "R" Or
                        mdistype(TFindex) = "W" Or
                        mdistype(TFindex) = "C" Or
                        mdistype(TFindex) = "P" Or
                    mdistype(TFindex) = "CS" Or
                    mdistype(TFindex) = "CP") Then
                    Get_OutStanding(MyPartyCode, "Cr")
                ElseIf (mdistype(TFindex) = "B" Or
                            mdistype(TFindex) = "Q" Or
                            mdistype(TFindex) = "O" Or
                                mdistype(TFindex) = "S" Or
                            mdistype(TFindex) = "DS" Or
                            mdistype(TFindex) = "DP") Then
                    Get_OutStanding(MyPartyCode, "Dr")
                End If

                'FOR ADD OUTSTANDING DETAIL PURCHASE FORM IN BACKGROUND 
                If meAutoReSave = "no" AndAlso
                             myOutDt.Rows.Count > 0 Then

                    ' In interactive mode with rows to adjust, OutstandingAdjustForm is shown with
                    ' the party details, this voucher and the amount. AfterSave_Do is not called
                    ' on this path, and SaveBill returns True while that form is still open.
                    Enabled = False
                    ShadowForm3.Close()
                    ShadowForm3.Show()
                    OutstandingAdjustForm.meLoadAs = "adj"
                    OutstandingAdjustForm.meLoadFrom = Name
                    OutstandingAdjustForm.myPartyCode = MyPartyCode
                    OutstandingAdjustForm.myPartyGroup = MyPartyOrdno
                    OutstandingAdjustForm.myPartyMr = MyPartyMr
                    OutstandingAdjustForm.myPartyArea = MyPartyArea
                    OutstandingAdjustForm.myPartyRout = MyPartyRout
                    OutstandingAdjustForm.entVch = MyVoucherNo

                    ' The same type lists as the query above set myDrCr, so the adjust form works
                    ' on the same side that was queried.
                    If mdistype(TFindex) = "R" Or
                            mdistype(TFindex) = "W" Or
                            mdistype(TFindex) = "C" Or
                            mdistype(TFindex) = "P" Or
                        mdistype(TFindex) = "CS" Or
                        mdistype(TFindex) = "CP" Then
                        OutstandingAdjustForm.myDrCr = "Cr"
                    ElseIf mdistype(TFindex) = "B" Or
                            mdistype(TFindex) = "Q" Or
                            mdistype(TFindex) = "O" Or
                            mdistype(TFindex) = "S" Or
                            mdistype(TFindex) = "DS" Or
                            mdistype(TFindex) = "DP" Then
                        OutstandingAdjustForm.myDrCr = "Dr"
                    End If

                    OutstandingAdjustForm.lblPartyName.Text = MyPartyName
                    OutstandingAdjustForm.lblAdd.Text = MyPartyAdd & "," & MyPartyCity
                    OutstandingAdjustForm.lblContact.Text = ""
                    OutstandingAdjustForm.lblPhone.Text = myPartyMobileNo
                    ' The numeric amount is converted implicitly to the label's text.
                    OutstandingAdjustForm.lblAmount.Text = OutStandingAmountCheckInPayModesSplit

                    ' The shadow is aligned to the adjust form and the grid is focused, so the
                    ' user can start adjusting at once.
                    ShadowForm3.ShadoAlign(OutstandingAdjustForm)
                    OutstandingAdjustForm.DGV.Focus()

                Else

                    ' When the save is an auto-resave or no rows were returned, the outstanding
                    ' entry is created in the background by CreateOutstanding_DoWork. The worker
                    ' gets the voucher, party, transaction number, a header copy and the amount,
                    ' and AfterSave_Do runs without waiting for it.
                    Dim ArgType As New ArgumentType
                    ArgType._Voucher = MyVoucherNo
                    ArgType._PartyCode = MyPartyCode
                    ArgType._Vcn = MyTransNo
                    ArgType._MdisDt = mydtMdis.Copy
                    ArgType._OutStandingAmount = OutStandingAmountCheckInPayModesSplit
                    Dim oBackGroundWorker As New BackgroundWorker
                    AddHandler oBackGroundWorker.DoWork, AddressOf CreateOutstanding_DoWork
                    oBackGroundWorker.RunWorkerAsync(ArgType)

                    AfterSave_Do()

                End If

            Else

                ' Types or settings outside the outstanding rules go straight to the after-save
                ' step.
                AfterSave_Do()

            End If

        Else

            ' With no outstanding amount, the after-save step runs directly.
            AfterSave_Do()

        End If

        ' True is returned once control reaches here, even though stock, accounts or outstanding
        ' workers may still be running.
        Return True
    End Function


End Class
