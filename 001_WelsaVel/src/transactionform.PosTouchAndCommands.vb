' Hosts transaction-form handlers for bulk issuing of stock, touch-screen paging, clickable
' command labels, quitting, permission checks and grid mouse gestures. IssueAll reads in-stock
' rows for chosen groups and feeds each one through the same item-entry steps that manual entry
' uses (getItemDetail, update_itemdetail, SaveItemInDis), advancing RowIndex once per saved row.
' The touch handlers share the offsets myPosTouchCateStart and myPosTouchItemsStart and the view
' dvPosItems, which the item loader reads. The quit and close handlers step the shared TFindex
' counter down as forms close, so that newTranForm(TFindex) names the form that should take focus
' next.
Imports System.Data.OleDb

Partial Class transactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes a comma-separated list of group codes and enters every in-stock item or batch of those
    ''' groups as bill rows, each at its full balance and at its MRP.
    ''' </summary>
    Public Sub IssueAll(ByVal grpList As String)
        ShadowForm2.Close()
        ItemGroupListForm.Close()
        WaitShadow.Close()
        WaitShadow.Show()
        pleasewaitform.lblMsg1.Text = "Issueing Items"
        WaitShadow.ShadoAlign(pleasewaitform)
        WaitShadow.Refresh()
        pleasewaitform.Refresh()
        Refresh()
        ' The connection stays open only for the query and is closed before any row is processed.
        Dim oleDbConnection = New OleDbConnection With {
            .ConnectionString = connectionString
        }
        oleDbConnection.Open()
        Dim oleDbCommand = New OleDbCommand With {
            .Connection = oleDbConnection
        }
        Dim grpMarks As New List(Of String)
        ' Each code is trimmed of spaces and single quotes and converted with Val, and one
        ' positional ? is added per code. For example "'3', '7'" yields in(?,?) with values 3 and
        ' 7, and an empty list yields in(?) with value 0. OleDb matches parameters by position, so
        ' the "@gcode" names only need to differ.
        For Each grpCode As String In grpList.Split(","c)
            grpMarks.Add("?")
            oleDbCommand.Parameters.AddWithValue("@gcode" & grpMarks.Count, Val(grpCode.Trim.Trim("'"c)))
        Next
        ' With batch entry on, the rows come from probat joined to items, so a row is added for
        ' each batch that has a positive balance. Otherwise there is one row per item.
        If Setting.Askbatch = "Y" Then
            oleDbCommand.CommandText = "select b.* from probat as b,items as i where i.gcode in(" & String.Join(",", grpMarks) & ") and b.code=i.code and b.balance>0 "
        Else
            oleDbCommand.CommandText = "select * from items where gcode in(" & String.Join(",", grpMarks) & ") and balance>0 "
        End If
        Dim oleDbDataAdapter = New OleDbDataAdapter(oleDbCommand)
        Dim dataTable = New DataTable
        oleDbDataAdapter.Fill(dataTable)
        oleDbConnection.Close()
        For Each dataRow As DataRow In dataTable.Rows
            MyItemCode = dataRow("code")
            ' Marking the batch "old" and filling the batch box before getItemDetail lets the
            ' detail lookup use this existing batch instead of asking for one.
            MyBatch = "old"
            If Setting.Askbatch = "Y" Then
                txtItemBatch.Text = dataRow("batchno") & String.Empty
                myItemBatch = txtItemBatch.Text
            End If
            getItemDetail(MyItemCode)
            update_itemdetail(False)
            ' Under multi-unit billing the balance is put in the second quantity box and the first
            ' is zeroed. Otherwise it is the reverse, so only one quantity box holds the balance.
            If Setting.MultiUnitBill = "Y" Then
                txtItemQty1.Text = Val(dataRow("balance") & String.Empty)
                txtItemQty.Text = 0
            Else
                txtItemQty.Text = Val(dataRow("balance") & String.Empty)
                txtItemQty1.Text = 0
            End If
            txtItemQtyFree.Text = 0
            txtItemRate.Text = dataRow("MRP")
            SaveItemInDis(False)
            ' SaveItemInDis(False) writes the row at RowIndex, so the index is advanced to place
            ' the next row after it.
            RowIndex += 1
            Refresh()
        Next
        pleasewaitform.Close()
        WaitShadow.Close()
        Enabled = True
        DGV.Enabled = True
        DGV.Focus()
    End Sub
    ''' <summary>
    ''' Deletes every grid row whose misc1 is -1, then puts the cursor on the last row, in the
    ''' remembered column if possible and otherwise in "rate".
    ''' </summary>
    Public Sub RemoveRemarkLine()
        isCancel = False
        ' The upper bound is fixed when the loop starts. After a removal, i is decremented so the
        ' row that moved into that index is checked next. Indexes past the shrunken row count
        ' throw, and the empty Catch ignores them.
        For i = 0 To DGV.Rows.Count - 1
            Try
                If DGV.Rows.Item(i).Cells("misc1").Value = -1 Then
                    DGV.Rows.RemoveAt(i)
                    i = i - 1
                End If
            Catch ex As Exception
            End Try
        Next i
        Try
            ' If myDgvCurrentCellName is not a usable column, the fallback uses "rate". With no
            ' rows left, both attempts index row -1 and the exception from the Catch is not
            ' handled.
            DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
        Catch ex As Exception
            DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells("rate")
        End Try

    End Sub
    Public Sub myPosTouchAlign()

    End Sub
    Public Sub POSTouchCategaryLoad()

    End Sub
    Public Sub POSTouchItemsLoad()

    End Sub
    ''' <summary>
    ''' Categories are paged ten at a time. Going back is allowed only when at least one full page
    ''' precedes the current offset.
    ''' </summary>
    Private Sub btnPrevCategTouch_Click(sender As Object, e As EventArgs)
        If myPosTouchCateStart >= 10 Then
            myPosTouchCateStart -= 10
            POSTouchCategaryLoad()
        End If

    End Sub
    Private Sub btnNextCategTouch_Click(sender As Object, e As EventArgs)
        ' The offset advances only when the next page would start inside the view. For example,
        ' with 25 categories and offset 20, 30 is not below 25, so the offset stays at 20.
        If myPosTouchCateStart + 10 < dvPosCateg.Count Then
            myPosTouchCateStart += 10
            POSTouchCategaryLoad()
        End If

    End Sub
    Private Sub btnCategTouch1_Click(sender As Object, e As EventArgs)
        ' Each category button N filters itemDt to the gcode stored at myPosTouchCateCode(N-1),
        ' sorted by billname, and the item loader then reads from dvPosItems.
        dvPosItems = New DataView(itemDt, "gcode=" & myPosTouchCateCode(0), "billname", DataViewRowState.CurrentRows)
        POSTouchItemsLoad()

    End Sub
    Private Sub btnCategTouch2_Click(sender As Object, e As EventArgs)
        dvPosItems = New DataView(itemDt, "gcode=" & myPosTouchCateCode(1), "billname", DataViewRowState.CurrentRows)
        POSTouchItemsLoad()
    End Sub
    Private Sub btnCategTouch3_Click(sender As Object, e As EventArgs)
        dvPosItems = New DataView(itemDt, "gcode=" & myPosTouchCateCode(2), "billname", DataViewRowState.CurrentRows)
        POSTouchItemsLoad()
    End Sub
    Private Sub btnCategTouch4_Click(sender As Object, e As EventArgs)
        dvPosItems = New DataView(itemDt, "gcode=" & myPosTouchCateCode(3), "billname", DataViewRowState.CurrentRows)
        POSTouchItemsLoad()
    End Sub
    Private Sub btnCategTouch5_Click(sender As Object, e As EventArgs)
        dvPosItems = New DataView(itemDt, "gcode=" & myPosTouchCateCode(4), "billname", DataViewRowState.CurrentRows)
        POSTouchItemsLoad()
    End Sub
    Private Sub btnCategTouch6_Click(sender As Object, e As EventArgs)
        dvPosItems = New DataView(itemDt, "gcode=" & myPosTouchCateCode(5), "billname", DataViewRowState.CurrentRows)
        POSTouchItemsLoad()
    End Sub
    Private Sub btnCategTouch7_Click(sender As Object, e As EventArgs)
        dvPosItems = New DataView(itemDt, "gcode=" & myPosTouchCateCode(6), "billname", DataViewRowState.CurrentRows)
        POSTouchItemsLoad()
    End Sub
    Private Sub btnCategTouch8_Click(sender As Object, e As EventArgs)
        dvPosItems = New DataView(itemDt, "gcode=" & myPosTouchCateCode(7), "billname", DataViewRowState.CurrentRows)
        POSTouchItemsLoad()
    End Sub
    Private Sub btnCategTouch9_Click(sender As Object, e As EventArgs)
        dvPosItems = New DataView(itemDt, "gcode=" & myPosTouchCateCode(8), "billname", DataViewRowState.CurrentRows)
        POSTouchItemsLoad()
    End Sub
    Private Sub btnCategTouch10_Click(sender As Object, e As EventArgs)
        dvPosItems = New DataView(itemDt, "gcode=" & myPosTouchCateCode(9), "billname", DataViewRowState.CurrentRows)
        POSTouchItemsLoad()
    End Sub
    ''' <summary>
    ''' Items are paged 14 at a time, using the same bounds rules as the category pages.
    ''' </summary>
    Private Sub btnItemsTouchPrev_Click(sender As Object, e As EventArgs)
        If myPosTouchItemsStart >= 14 Then
            myPosTouchItemsStart -= 14
            POSTouchItemsLoad()
        End If

    End Sub
    Private Sub btnItemsTouchNext_Click(sender As Object, e As EventArgs)
        If myPosTouchItemsStart + 14 < dvPosItems.Count Then
            myPosTouchItemsStart += 14
            POSTouchItemsLoad()
        End If

    End Sub
    Private Sub btnTouchNum1_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub btnTouchNum2_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub btnTouchNum3_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub btnTouchNum4_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub btnTouchNum5_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub btnTouchNum6_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub btnTouchNum7_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub btnTouchNum8_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub btnTouchNum9_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub btnTouchNum0_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub btnTouchNumDecimal_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub btnTouchNumEnter_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub btnTouchNumBack_Click(sender As Object, e As EventArgs)

    End Sub
    Private Sub btnTouchKeyboard_Click(sender As Object, e As EventArgs)

    End Sub
    ''' <summary>
    ''' With ModifyDirectType "date", the bill date reverts and control returns to the modify panel.
    ''' With "all", the date reverts, the grid of the form at TFindex is re-enabled on its last row,
    ''' and the mode is cleared. Otherwise the action depends on whether a bill number is asked for
    ''' and on which screen opened this form.
    ''' </summary>
    Private Sub btnQuit_Click(sender As Object, e As EventArgs)
        If ModifyDirectType = "date" Then
            txtBillDate.Text = Format(oldBillDate, "dd-MM-yyyy")
            panelHeader.Enabled = False
            panelModify.Enabled = True
            btnModifyDateTransaction.Focus()
        ElseIf ModifyDirectType = "all" Then
            txtBillDate.Text = Format(oldBillDate, "dd-MM-yyyy")
            newTranForm(TFindex).DGV.Enabled = True
            newTranForm(TFindex).panelHeader.Enabled = False
            ' The cursor goes to the last row in the column remembered in myDgvCurrentCellName.
            newTranForm(TFindex).DGV.CurrentCell = newTranForm(TFindex).DGV.Rows(newTranForm(TFindex).DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
            newTranForm(TFindex).DGV.Focus()
            ModifyDirectType = ""
        Else
            If Setting.AskBillno = "Y" Then
                txtBillNo.Focus()
            Else
                ' When the form was opened from the pending challan screen, this form is removed
                ' from the counter and closed, and both pending lists are reloaded so they show
                ' what was billed.
                If meLoadFrom = "PendingChallanBillForm" Then
                    TFindex = TFindex - 1
                    checksalesnew = 0
                    checknewbatch = 0
                    Me.Close()
                    newPendingChallanBillForm(pcbIndex).Enabled = True
                    newPendingChallanBillForm(pcbIndex).DGV_CHALLAN.Enabled = True
                    newPendingChallanBillForm(pcbIndex).LoadPending_Challan()
                    newPendingChallanBillForm(pcbIndex).LoadPending_Bill()
                    newPendingChallanBillForm(pcbIndex).DGV_CHALLAN.Focus()

                ElseIf TableZoomInList.Rows.Count > 0 Then
                    newTranForm(TFindex).Close()
                    TFindex = TFindex - 1

                    Get_TfIndex()

                    ZoomInListForm.meLoadAs = "new"
                    ZoomInListForm.meLoadFrom = newTranForm(TFindex).Name
                    ZoomInListForm.meLoadFromForm = newTranForm(TFindex)
                    ZoomInListForm.meFocusTo = newTranForm(TFindex).DGV
                    ZoomInListForm.myMenuCommand = newTranForm(TFindex).myMenuMainform
                    ZoomInListForm.Show()
                Else
                    ' Otherwise no transaction form remains open, so the counter goes back to zero
                    ' and focus returns to the first main-form button.
                    TFindex = 0
                    checksalesnew = 0
                    checknewbatch = 0
                    Me.Close()
                    loadframe()
                    mainform.Enabled = True
                    mainform.Activate()
                    mainform.Buttons.Button0.Focus()
                    mainform.Buttons.Button0.Focus()
                End If
            End If

        End If
    End Sub
    Private Sub lblPartyAddress_Click(sender As Object, e As EventArgs) Handles lblPartyAddress.Click
        ' Shows whether the address label is enabled, as True or False.
        MsgBox(lblPartyAddress.Enabled)
    End Sub
    Private Sub txtItemBatchMRP_TextChanged(sender As Object, e As EventArgs) Handles txtItemBatchMRP.TextChanged
        ' Keeps the item detail MRP box equal to the batch MRP box as it is typed.
        txtItemDetailMrp.Text = txtItemBatchMRP.Text
    End Sub
    Private Sub txtItemBatch_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtItemBatch.Validating
        ' Any batch passes outside a wine store. In a wine store, the batch passes when fixed
        ' batches are on and it is Q, P, N, M or CAN. When fixed batches are off, focus is pulled
        ' back but the change is not cancelled. When they are on, an unlisted batch such as "X"
        ' cancels validation.
        If (comptype <> "WINE STORE") Or ((comptype = "WINE STORE") AndAlso Setting.FixedBatchForWineStore = "Y" AndAlso (txtItemBatch.Text = "Q" Or txtItemBatch.Text = "P" Or txtItemBatch.Text = "N" Or txtItemBatch.Text = "M" Or txtItemBatch.Text = "CAN")) Then

        Else
            If Setting.FixedBatchForWineStore = "Y" Then e.Cancel = True
            txtItemBatch.Focus()
        End If
    End Sub
    ''' <summary>
    ''' These labels send function keys so that a click goes through the same key handling as the
    ''' keyboard shortcut.
    ''' </summary>
    Private Sub LblNewCmd_Click(sender As Object, e As EventArgs) Handles LblNewCmd.Click
        SendKeys.Send("{F2}")
    End Sub
    Private Sub LblModifyCmd_Click(sender As Object, e As EventArgs) Handles LblModifyCmd.Click
        SendKeys.Send("{F3}")
    End Sub
    Private Sub LblLedgerCmd_Click(sender As Object, e As EventArgs) Handles LblLedgerCmd.Click
        SendKeys.Send("{F4}")
    End Sub
    Private Sub LblVoucherCmd_Click(sender As Object, e As EventArgs) Handles LblVoucherCmd.Click
        ' Both the receipt-new and payment-new rights are needed. Without them the stop form is
        ' shown over a wait shadow.
        If UserPower.AccountsMenu.ReceiptNew = "Y" AndAlso UserPower.AccountsMenu.PaymentNew = "Y" Then
            Me.Enabled = False
            SEindex = SEindex + 1
            ' A new single-entry voucher form is stacked at the next SEindex and left disabled. A
            ' ledger form for the "CB" list is then opened above it, so a ledger is picked before
            ' the voucher can be edited.
            newAcSEForm(SEindex) = New AccountSingleEntryForm
            newAcSEForm(SEindex).meCallFrom = Me
            newAcSEForm(SEindex).meFocusTo = Me
            newAcSEForm(SEindex).meNewModify = "new"
            newAcSEForm(SEindex).meLoadAs = "MainForm"
            newAcSEForm(SEindex).meAsPDC = "NO"
            newAcSEForm(SEindex).meVoucherBook = ""
            newAcSEForm(SEindex).Show()
            newAcSEForm(SEindex).Enabled = False
            newAcSEForm(SEindex).Focus()
            real = "CB"
            ledIndex = ledIndex + 1
            newLedgerForm(ledIndex) = New ledgerform
            newLedgerForm(ledIndex).meLoadAs = "acsingleentry_CB"
            newLedgerForm(ledIndex).meLoadFrom = Me.Name
            ShadowForm.Close()
            ShadowForm.Show()
            ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
            newLedgerForm(ledIndex).saveformload(Trim(real))
            newLedgerForm(ledIndex).DGV.Focus()
            Play_SwitchSound()
        Else
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = Me
            WaitShadow.ShadoAlign(StopForm)
        End If
    End Sub
    Private Sub LblSummaryCmd_Click(sender As Object, e As EventArgs) Handles LblSummaryCmd.Click
        SendKeys.Send("{F10}")
    End Sub
    Private Sub LblSave_Click(sender As Object, e As EventArgs) Handles LblSave.Click
        SendKeys.Send("{Esc}")
    End Sub
    Private Sub LblDiscountBtn_Click(sender As Object, e As EventArgs) Handles LblDiscountBtn.Click
        ' This acts only when the grid is enabled and has more than one row.
        If DGV.Enabled = True Then
            If DGV.Rows.Count > 1 Then
                ' End is sent to the grid first. An on-screen keypad 274 pixels high is then
                ' centred horizontally against the bottom edge, and focus goes to the first bill
                ' discount percent box. With OnEnterClose False, pressing Enter does not close the
                ' keypad.
                SendKeys.Send("{End}")
                KeyBoardNumber = New KeyBoardNumbersUC
                KeyBoardNumber.OnEnterClose = False
                KeyBoardNumber.Height = 274
                KeyBoardNumber.Left = (Me.Width - KeyBoardNumber.Width) / 2
                KeyBoardNumber.Top = Me.Height - KeyBoardNumber.Height
                Me.Controls.Add(KeyBoardNumber)
                KeyBoardNumber.Show()
                KeyBoardNumber.BringToFront()
                txtBillDis1Per.Focus()
            End If
        End If
    End Sub
    Private Sub LblResume_Click(sender As Object, e As EventArgs) Handles LblResume.Click
        ' Runs the confirm-exit-without-saving handler, then sends Enter, and a second Enter when
        ' the general input box is visible, to step past the prompts that follow.
        btnExitWOsaveYES_Click(btnExitWOsaveYES, New System.EventArgs)

        SendKeys.Send("{Enter}")
        If txtGeneral1.Visible Then
            SendKeys.Send("{Enter}")
        End If
    End Sub
    Private Sub LblDelete_Click(sender As Object, e As EventArgs) Handles LblDelete.Click
        SendKeys.Send("{Del}")
    End Sub
    ''' <summary>
    ''' Runs on a background worker thread. e.Argument must hold an ArgumentType, and any failure is
    ''' reported in a message box rather than passed to the worker's completion event.
    ''' </summary>
    Public Sub BgUpdateStockTemp_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Try
            Dim arr As ArgumentType
            arr = e.Argument
            update_StockTempDis(arr._DisDt, arr._Misc1, arr._Chk)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' This handler does the same work as the one above, so a second worker can run it.
    ''' </summary>
    Public Sub BgUpdateStockTemp1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Try
            Dim arr As ArgumentType
            arr = e.Argument
            update_StockTempDis(arr._DisDt, arr._Misc1, arr._Chk)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Private Sub cmbFormat_Enter(sender As Object, e As EventArgs) Handles cmbFormat.Enter
        ' Clears the command hint in the MDI status strip when the format list gets focus.
        MainMdi.ssCommand.Text = ""
    End Sub
    ''' <summary>
    ''' Sends the request as JSON to the permission service. Any reply except "NO" counts as
    ''' approval, and the reply is passed to the OTP dialog as its id. An exception leaves approval
    ''' False, so no dialog appears.
    ''' </summary>
    Private Sub VerifyFromAndroidApp(ByVal data As Object, ByVal MyUser As String)
        Dim json, pwdText As String
        otpValidation = False
        Dim Vresult As Boolean = False
        pwdText = "Yes"
        Dim serviceResult As String = String.Empty
        json = String.Empty
        Dim ser As New System.Web.Script.Serialization.JavaScriptSerializer()
        Try

            json = ser.Serialize(data)
            Dim service As New appLoginSer.appLoginSer1
            Dim myMsg As String = String.Empty
            serviceResult = service.WOTPVerifyPermission(json)
            If serviceResult = "NO" Then
                Vresult = False
            Else
                Vresult = True
            End If
        Catch ex As Exception
            otpValidation = False

        End Try

        If Vresult = True Then
            Dim user As UserModels.UserClass = New UserModels.UserClass()
            ' MyUser must be JSON for a UserClass, because the user's name is used in the
            ' notification message.
            user = ser.Deserialize(Of UserModels.UserClass)(MyUser)
            Dim otpAuth As OtpValidationForm = New OtpValidationForm()
            otpAuth.MdiParent = Nothing
            otpAuth.meLoadFor = "vouchermodify"
            otpAuth.meLoadAs = "vouchermodify"
            otpAuth.meLoadFrom = Me.Name
            otpAuth.meLoadFromForm = Me
            otpAuth.meFocusTo = mainform
            otpAuth.myDriverSerial = ""
            otpAuth.myJson = json
            otpAuth.pwdText = pwdText

            otpAuth.Label2.Text = pwdText
            otpAuth.unid = serviceResult
            otpAuth.lblTitle.Text = "VERIFICATION"
            otpAuth.Label3.Text = "Permission Required"
            otpAuth.LblMessage.Text = "Please click on Notification or" & vbCrLf & "Ask your senior to Verify"
            otpAuth.LblMessage.Text += vbCrLf & "Notification sent to " + user.Name

            ' The mobile number is masked as its first three characters, then "XX X", then
            ' characters 7 to 10, so "1234567890" shows as "123XX X7890". The company number, with
            ' its "Mobile :" prefix removed, is used only when the customer mobile is Nothing, not
            ' when it is empty.
            If CuInfo.phone.Mobile IsNot Nothing AndAlso CuInfo.phone.Mobile.Length > 0 Then
                otpAuth.textToDisplay += Mid(CuInfo.phone.Mobile, 1, 3) + "XX" & " " + "X" & Mid(CuInfo.phone.Mobile, 7, 4)
            ElseIf CuInfo.phone.Mobile Is Nothing AndAlso Replace(compMobile, "Mobile :", "").Trim.Length > 0 Then
                otpAuth.textToDisplay += Mid(Replace(compMobile, "Mobile :", "").Trim, 1, 3) + "XX" & " " + "X" & Mid(Replace(compMobile, "Mobile :", "").Trim, 7, 4)
            End If
            otpAuth.Label1.Text = "Type OTP   :"
            otpAuth.ShowDialog()
        End If
    End Sub
    ''' <summary>
    ''' Applies the selected series to the form: the print format, the calculation mode (defaulting
    ''' to "P", which is also written back into the series), the cash or credit status, and a fresh
    ''' bill number.
    ''' </summary>
    Public Sub SetSeriesDetails()

        myInvoiceFormat = MySeries.PrintFormat
        If Trim(MySeries.Calculation & String.Empty).Length > 0 Then
            txtCalculation.Text = MySeries.Calculation
        Else
            txtCalculation.Text = "P"
            MySeries.Calculation = "P"
        End If
        ' The status is copied only for sales-bill ("SB") series whose status is fixed rather than
        ' "BOTH", and only when the setting allows it.
        If Setting.StatusfromSeries = "Y" And MySeries.SeriesUsedFor = "SB" And MySeries.CashCreditStatus <> "BOTH" Then
            txtStatus.Text = MySeries.CashCreditStatus
        End If

        ' The number is stored on this form but is read back from newTranForm(TFindex), so the two
        ' agree when this form is the one at TFindex.
        MyTransNo = GetNewBillNo(mdistype(TFindex), newTranForm(TFindex).MeAsChallan, "no", MySeries.Series)
        txtBillNo.Text = newTranForm(TFindex).MyTransNo
    End Sub
    Private Sub DGV_DoubleClick(sender As Object, e As EventArgs) Handles DGV.DoubleClick
        ' A row with misc1 above zero opens for editing through Insert and the keypad, if the user
        ' may edit entries and the form is not view-only. A row with misc1 of 0 gets Enter. Rows
        ' with a negative misc1, such as remark lines, are ignored.
        If DGV.Enabled = True AndAlso Val(DGV.Item("misc1", DGV.CurrentRow.Index).Value) > 0 AndAlso UserPower.EditItemAfterEntry = "Y" AndAlso MeAsViewOnly = False Then
            PressInsert = True
            SendKeys.Send("{Insert}")
            KeyBoardNumber = New KeyBoardNumbersUC
            KeyBoardNumber.Height = 274
            KeyBoardNumber.Left = (Me.Width - KeyBoardNumber.Width) / 2
            KeyBoardNumber.Top = Me.Height - KeyBoardNumber.Height
            Me.Controls.Add(KeyBoardNumber)
            KeyBoardNumber.Show()
            KeyBoardNumber.BringToFront()

        ElseIf DGV.Enabled = True AndAlso Val(DGV.Item("misc1", DGV.CurrentRow.Index).Value) = 0 AndAlso MeAsViewOnly = False Then
            SendKeys.Send("{Enter}")
        End If
    End Sub
    Private Sub txtItemCode_DoubleClick(sender As Object, e As EventArgs) Handles txtItemCode.DoubleClick
        SendKeys.Send("{Enter}")
    End Sub
    Private Sub DGV_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGV.CellMouseDown
        If e.Button = MouseButtons.Right Then
            ' A header click gives index -1 and is skipped. Otherwise the clicked cell becomes
            ' current and its row is selected before the menu opens.
            If e.RowIndex >= 0 AndAlso e.ColumnIndex >= 0 Then
                DGV.CurrentCell = DGV.Rows(e.RowIndex).Cells(e.ColumnIndex)
                DGV.Rows(e.RowIndex).Selected = True

                Dim workingArea As Rectangle = Screen.PrimaryScreen.WorkingArea
                Dim buttonSize As Size = gridContextMenu.GetPreferredSize(Size.Empty)
                ' The menu is centred in the primary screen's working area. For example, a
                ' 1920x1040 area at 0,0 and a 200x300 menu give the point 860,370.
                Dim x As Integer = CType(workingArea.Left + (workingArea.Width - buttonSize.Width) / 2, Integer)
                Dim y As Integer = CType(workingArea.Top + (workingArea.Height - buttonSize.Height) / 2, Integer)
                gridContextMenu.Show(New Point(x, y))
                gridContextMenu.BringToFront()

            End If
        End If
    End Sub
    Private Sub LblClose_Click(sender As Object, e As EventArgs) Handles LblClose.Click
        ' The exit-without-saving handler runs first, with the save-quit button as sender. The
        ' counter is then stepped back, this form closes, and the main form is re-enabled and
        ' takes focus.
        btnExitWOsaveYES_Click(btnSaveQuit, New System.EventArgs)
        TFindex -= 1
        Me.Close()
        mainform.Enabled = True
        loadframe()
        mainform.Buttons.Button0.Focus()

    End Sub

End Class
