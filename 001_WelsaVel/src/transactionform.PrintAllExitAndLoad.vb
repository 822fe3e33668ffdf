' Drives the transaction form's print menu, its exit-without-saving prompt and its load and close
' handling. The print buttons hand off either to the barcode print form or to the form's own print
' panel, with printWhat naming the document to print. Quitting resets the bill, queues stock
' updates on background workers and returns focus to whichever screen opened this form, found from
' MyCheckTransaction and meLoadFrom. Load pushes an item list form onto newItemListForm and
' FormClosed pops it, so ifIndex stays paired with open transaction forms. The customer display is
' cleared with an empty JSON item list on first load and after a sale is quit.
Imports System.ComponentModel
Imports System.Web.Script.Serialization


Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form

#Region "Windows Form Designer generated code "
#End Region

    ''' <summary>
    ''' Disables this form and opens BarcodePrintForm with the transaction's table dtDis, this form
    ''' as the caller and btnPrintAllQuit as the control to focus. Focus goes to the grid and then
    ''' to txtPrint, so txtPrint ends up focused. The grid and search panel are then disabled,
    ''' leaving the print entry usable.
    ''' </summary>
    Private Sub btnPrintAllLabel_Click(sender As Object, e As EventArgs) Handles btnPrintAllLabel.Click
        Enabled = False
        Focus()
        BarcodePrintForm.LoadListFrom = "transaction"
        BarcodePrintForm.tranDtDis = dtDis
        BarcodePrintForm.CallFrom = Me
        BarcodePrintForm.FocusTo = btnPrintAllQuit
        BarcodePrintForm.Show()
        BarcodePrintForm.DGV.Focus()
        BarcodePrintForm.txtPrint.Focus()
        BarcodePrintForm.DGV.Enabled = False
        BarcodePrintForm.panelSearch.Enabled = False
    End Sub

    ''' <summary>
    ''' The estimate, bank letter and cover note handlers differ only in the printWhat value. Each
    ''' hides the print-all menu, re-enables the form and shows the print panel. When
    ''' Setting.PrintFormatAsk is "Y", the format combo is filled and focused first; otherwise focus
    ''' goes straight to But_Print.
    ''' </summary>
    Private Sub btnPrintAllEstimate_Click(sender As Object, e As EventArgs) Handles btnPrintAllEstimate.Click
        panelPrintAll.Visible = False
        Enabled = True
        printWhat = "estimate"
        shado("Print")
        panelPrint.Visible = True
        If Setting.PrintFormatAsk = "Y" Then
            getFormatName_Combo()
            cmbFormat.Visible = True
            cmbFormat.Focus()
        Else
            But_Print.Focus()
        End If
    End Sub

    Private Sub btnPrintAllBank_Click(sender As Object, e As EventArgs) Handles btnPrintAllBank.Click
        panelPrintAll.Visible = False
        Enabled = True
        printWhat = "bankletter"
        shado("Print")
        panelPrint.Visible = True
        If Setting.PrintFormatAsk = "Y" Then
            getFormatName_Combo()
            cmbFormat.Visible = True
            cmbFormat.Focus()
        Else
            But_Print.Focus()
        End If
    End Sub

    Private Sub btnPrintAllCoverNote_Click(sender As Object, e As EventArgs) Handles btnPrintAllCoverNote.Click
        panelPrintAll.Visible = False
        Enabled = True
        printWhat = "covernote"
        shado("Print")
        panelPrint.Visible = True
        If Setting.PrintFormatAsk = "Y" Then
            getFormatName_Combo()
            cmbFormat.Visible = True
            cmbFormat.Focus()
        Else
            But_Print.Focus()
        End If

    End Sub


    ''' <summary>
    ''' Any key press on any of the six print-all buttons runs the quit handler, whatever the key.
    ''' </summary>
    Private Sub btnPrintAllBank_KeyPress(sender As Object, e As KeyPressEventArgs) Handles btnPrintAllQuit.KeyPress, btnPrintAllEstimate.KeyPress, btnPrintAllBank.KeyPress, btnPrintAllLabel.KeyPress, btnPrintAllCoverNote.KeyPress, btnPrintAllTransaction.KeyPress
        btnPrintAllQuit_Click(sender, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' Sender is late-bound here, so ForeColor and BackColor resolve at run time on whichever
    ''' button raised Enter. The Leave handler restores the Navy on WhiteSmoke colours.
    ''' </summary>
    Private Sub btnPrintAll_Enter(Sender As Object, eventArgs As EventArgs) _
        Handles btnPrintAllQuit.Enter, btnPrintAllEstimate.Enter, btnPrintAllBank.Enter, btnPrintAllLabel.Enter,
            btnPrintAllCoverNote.Enter, btnPrintAllTransaction.Enter
        Sender.ForeColor = Color.White
        Sender.BackColor = Color.Green
    End Sub

    Private Sub btnPrintAll_Leave(Sender As Object, eventArgs As EventArgs) _
        Handles btnPrintAllQuit.Leave, btnPrintAllEstimate.Leave, btnPrintAllBank.Leave, btnPrintAllLabel.Leave,
            btnPrintAllCoverNote.Leave, btnPrintAllTransaction.Leave
        Sender.ForeColor = Color.Navy
        Sender.BackColor = Color.WhiteSmoke
    End Sub

    ''' <summary>
    ''' Same green highlight and Navy/WhiteSmoke restore as the print-all buttons, applied to the
    ''' exit and save-quit buttons.
    ''' </summary>
    Private Sub ExitWOSaveButtons_Enter(Sender As Object, eventArgs As EventArgs) _
        Handles btnSaveQuit.Enter, btnExitWOsaveNO.Enter, btnExitWOsaveYES.Enter
        Sender.ForeColor = Color.White
        Sender.BackColor = Color.Green
    End Sub

    Private Sub ExitWOSaveButtons_Leave(Sender As Object, eventArgs As EventArgs) _
        Handles btnSaveQuit.Leave, btnExitWOsaveNO.Leave, btnExitWOsaveYES.Leave
        Sender.ForeColor = Color.Navy
        Sender.BackColor = Color.WhiteSmoke
    End Sub

    ''' <summary>
    ''' Cancels the exit prompt and puts the cursor back in the grid, on the last row's cell in the
    ''' column named by myDgvCurrentCellName.
    ''' </summary>
    Private Sub btnExitWOsaveNO_Click(eventSender As Object, eventArgs As EventArgs) Handles btnExitWOsaveNO.Click
        panelExit.Visible = False
        panelShadow.Visible = False
        DGV.Enabled = True
        DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
        DGV.Focus()
    End Sub

    ''' <summary>
    ''' Shared by "exit without saving" and save-and-quit. It resets per-bill state and then
    ''' branches on MyCheckTransaction. Except for the "new" case, each branch closes
    ''' newTranForm(TFindex) before decrementing TFindex, so the slot that is closed is this form's
    ''' own. The caller screen is then re-shown, realigned and refocused.
    ''' </summary>
    Private Sub btnExitWOsaveYES_Click(eventSender As Object, eventArgs As EventArgs) Handles btnExitWOsaveYES.Click, btnSaveQuit.Click
        DGV_GSTS.Visible = False
        ' With MaintainStockItems on, each stock update runs on its own BackgroundWorker. Each
        ' worker gets dtDis.Copy(), a snapshot, because dtDis.Rows.Clear() further down empties
        ' the live table on the UI thread while the worker may still be reading.
        updatePendingStatus_Account(1)
        If Setting.MaintainStockItems = "Y" Then
            If MyCheckTransaction = "new" Then
                Dim argt = New ArgumentType
                argt._DisDt = dtDis.Copy
                argt._Chk = False
                argt._Misc1 = 0
                Dim newBGW = New BackgroundWorker
                AddHandler newBGW.DoWork, AddressOf BgUpdateStockTemp_DoWork
                newBGW.RunWorkerAsync(argt)
            Else
                ' For a modified bill, a second worker also receives a copy of dtDisOld with _Chk
                ' set to True, alongside the current rows with _Chk False. The two workers run
                ' concurrently, with no ordering between them.
                Dim argt = New ArgumentType
                argt._DisDt = dtDis.Copy
                argt._Chk = False
                argt._Misc1 = 0
                Dim newBGW = New BackgroundWorker
                AddHandler newBGW.DoWork, AddressOf BgUpdateStockTemp_DoWork
                newBGW.RunWorkerAsync(argt)

                Dim argt1 = New ArgumentType
                argt1._DisDt = dtDisOld.Copy
                argt1._Chk = True
                argt1._Misc1 = 0
                Dim newBGW1 = New BackgroundWorker
                AddHandler newBGW1.DoWork, AddressOf BgUpdateStockTemp_DoWork
                newBGW1.RunWorkerAsync(argt1)
            End If
        End If
        myPendingVoucher = "0"
        myListModify = False
        RowIndex = 0

        ' The two general text boxes are blanked only when a discount was applied; the discount
        ' card state is then reset unconditionally.
        If (WeldaLioDiscount <> 0 Or WeldaLioDiscountScotch <> 0) Then
            txtGeneral1.Text = String.Empty
            txtGeneral2.Text = String.Empty
        End If

        isWeldaLioInvoice = False
        WeldaLioCardno = String.Empty
        WeldaLioDiscount = 0
        WeldaLioDiscountScotch = 0

        ' A new bill is reset in place for the next entry unless it is a sale and the user has
        ' SaveOnlyBill set to "Y". A sale resets disType1/disType2 to "G"/"9" and a purchase to
        ' "P"/"5"; other types keep their values.
        If MyCheckTransaction = "new" Then
            If mdistype(TFindex) <> "S" Or (mdistype(TFindex) = "S" AndAlso UserPower.SaveOnlyBill <> "Y") Then
                If mdistype(TFindex) = "S" Then
                    disType1(TFindex) = "G"
                    disType2(TFindex) = "9"
                ElseIf mdistype(TFindex) = "P" Then
                    disType1(TFindex) = "P"
                    disType2(TFindex) = "5"
                End If

                panelSave.Visible = False
                panelShadow.Visible = False

                dtDis.Rows.Clear()
                DGV.Rows.Clear()
                panelHeader.Enabled = True
                If txtGeneral1.Visible = True Then
                    txtGeneral1.Text = ""
                    txtGeneral2.Text = ""
                    txtGeneral3.Text = ""
                End If
                If Setting.AskSalesman = "Y" Then
                    txtSalesMan.Focus()
                Else
                    txtStatus.Focus()
                End If

                ' Bill discount percentages are reset with three decimals, and amounts and other
                ' add/less fields with two, before cleartempDIS and Update_Netamounts recompute
                ' the totals from the now empty grid.
                txtBillDis1Per.Text = "0.000"
                txtBillDis1Amount.Text = "0.00"
                txtBillDis2Per.Text = "0.000"
                txtBillDis2Amount.Text = "0.00"
                txtOtherAddLess1Per.Text = "0.00"
                txtOther1Amount.Text = "0.00"
                txtOtherAddLess2Per.Text = "0.00"
                txtOther2Amount.Text = "0.00"
                txtOtherAddLess3Per.Text = "0.00"
                txtOther3Amount.Text = "0.00"
                lblInfo1.Text = ""
                lblInfo2.Text = ""
                lblInfo3.Text = ""
                lblInfo4.Text = ""
                lblInfo5.Text = ""
                lblInfo6.Text = ""
                cleartempDIS()
                Update_Netamounts()
                ' When opened from the pending challan screen, the index counters are zeroed and
                ' this form closes. That screen is then re-enabled and both its challan and bill
                ' lists reload, so the quit bill's status shows there.
                If meLoadFrom = "PendingChallanBillForm" Then
                    TFindex = 0
                    checksalesnew = 0
                    checknewbatch = 0
                    Me.Close()
                    newPendingChallanBillForm(pcbIndex).Enabled = True
                    newPendingChallanBillForm(pcbIndex).DGV_CHALLAN.Enabled = True
                    newPendingChallanBillForm(pcbIndex).LoadPending_Challan()
                    newPendingChallanBillForm(pcbIndex).LoadPending_Bill()
                    newPendingChallanBillForm(pcbIndex).DGV_CHALLAN.Focus()
                ElseIf meLoadFrom = singleledgerform.Name Then
                    newTranForm(TFindex).Close()
                    TFindex = TFindex - 1
                    newSingleLedgerDisplayForm(slIndex).Visible = True
                    If meChanged = True Then
                        newSingleLedgerDisplayForm(slIndex).loadVoucherOf_Single_ledger()
                    End If
                    newSingleLedgerDisplayForm(slIndex).LoadColor = False
                    newSingleLedgerDisplayForm(slIndex).align()
                    newSingleLedgerDisplayForm(slIndex).Enabled = True
                    newSingleLedgerDisplayForm(slIndex).DGV.Focus()
                End If

            Else
                MsgBox("You can quit, Please save this bill")
            End If
        ElseIf MyCheckTransaction = "Ledger" Then
            newTranForm(TFindex).Close()
            TFindex = TFindex - 1
            newSingleLedgerDisplayForm(slIndex).Visible = True
            newSingleLedgerDisplayForm(slIndex).loadVoucherOf_Single_ledger()
            newSingleLedgerDisplayForm(slIndex).LoadColor = False
            newSingleLedgerDisplayForm(slIndex).align()
            newSingleLedgerDisplayForm(slIndex).DGV.Focus()
        ElseIf MyCheckTransaction = SalePurchaseRegisterForm.Name Then
            newTranForm(TFindex).Close()
            TFindex = TFindex - 1
            SalePurchaseRegisterForm.Enabled = True
            If meModifyOrNot = True Then
                SalePurchaseRegisterForm.ComeFrom_Bill()
            End If
            SalePurchaseRegisterForm.DGVN.Focus()
        ElseIf MyCheckTransaction = "modify" Then
            newTranForm(TFindex).Close()
            TFindex = TFindex - 1
            modTranForm(mTFind).Visible = True
            modTranForm(mTFind).alignform()
            modTranForm(mTFind).Align_DGV_column()
            modTranForm(mTFind).Focus()
            modTranForm(mTFind).panelSearch.Enabled = True
            modTranForm(mTFind).GetBillDetail()
        ElseIf MyCheckTransaction = "modify_fromNew" Then
            newTranForm(TFindex).Close()
            TFindex = TFindex - 1
            MyCheckTransaction = MyCheckTransaction_Old
            newTranForm(TFindex).Enabled = True
            newTranForm(TFindex).Focus()
        ElseIf MyCheckTransaction = "DayBook" Then
            newTranForm(TFindex).Close()
            TFindex = TFindex - 1
            Entrybookform.Visible = True
            Entrybookform.AlignMe()
            Entrybookform.loadlistOf_entrybooks()
            Entrybookform.DGV.Focus()
        ElseIf MyCheckTransaction = "ItemLedger" Then
            newTranForm(TFindex).Close()
            TFindex = TFindex - 1
            newSingleItemLedgerForm(silIndex).Visible = True
            newSingleItemLedgerForm(silIndex).align()
            newSingleItemLedgerForm(silIndex).loadVoucherOf_Single_ledgerItem()
            newSingleItemLedgerForm(silIndex).align()
            newSingleItemLedgerForm(silIndex).DGV.Focus()
        ElseIf MyCheckTransaction = "GrossProfit" Then
            newTranForm(TFindex).Close()
            TFindex = TFindex - 1
            GPreportForm.Enabled = True
            GPreportForm.Visible = True
            GPreportForm.AlignMe()
            If meChanged = True And GPreportForm.meLoadAs = "month" Then
                GPreportForm.FillDGV_BillWise()
            ElseIf meChanged = True And GPreportForm.meLoadAs = "company" Then
                GPreportForm.FillDGV_BillWise_COMPANY()
            End If
            GPreportForm.DGV.Focus()
        ElseIf MyCheckTransaction = "OutStanding" Then
            newTranForm(TFindex).Close()
            TFindex = TFindex - 1
            newOutStandingForm(OutIndex).Enabled = True
            newOutStandingForm(OutIndex).Focus()
            newOutStandingForm(OutIndex).AlignMe()
            newOutStandingForm(OutIndex).Fill()
            newOutStandingForm(OutIndex).DGV.Focus()
        End If

        ' This runs after the branches above, so TFindex may already have been decremented. The
        ' check therefore reads this form's type from myTranTypeTemp and skips a closed form.
        If myTranTypeTemp = "S" AndAlso Not IsDisposed AndAlso Not MeAsChallan AndAlso CustomerDisplay AndAlso CustomerDisplayScreen > 0 Then
            ' An empty list serialises to "[]", which blanks the items shown on the customer
            ' display.
            CustomerDisplayItemList = New List(Of CustomerDisplayItemClass)()
            Dim js As New JavaScriptSerializer()
            MyCustomerDisplayForm.UpdateItems(js.Serialize(CustomerDisplayItemList), 0)
        End If
    End Sub
    ''' <summary>
    ''' Escape (code 27) behaves like the NO button and closes the prompt back to the grid. The key
    ''' code is written back unchanged, and the event is marked handled only when the code is zero.
    ''' </summary>
    Private Sub btnExitWOsaveYES_KeyPress(eventSender As Object, eventArgs As KeyPressEventArgs) _
        Handles btnExitWOsaveNO.KeyPress, btnExitWOsaveYES.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        If KeyAscii = Keys.Escape Then
            panelExit.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells(myDgvCurrentCellName)
            DGV.Focus()
        End If

        eventArgs.KeyChar = Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' In the RESTAURANTSS sale flow, a new bill not launched from the pending challan screen owns
    ''' a pending challan form at pcbIndex, which closes with it. The item list form pushed in Load
    ''' is closed and ifIndex decremented, keeping the two stacks aligned.
    ''' </summary>
    Private Sub transactionform_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If comptype = "RESTAURANTSS" And myTranTypeTemp = "S" And MyCheckTransaction = "new" And
                meLoadFrom <> "PendingChallanBillForm" Then
            newPendingChallanBillForm(pcbIndex).Close()
            pcbIndex -= 1
        End If
        dtDis.Rows.Clear()
        newItemListForm(ifIndex).Close()
        ifIndex = ifIndex - 1
        meEscFromBillNo = True
        ' Errors while closing the customer display are swallowed so the rest of the close is not
        ' interrupted.
        Try
            If CustomerDisplay AndAlso CustomerDisplayScreen > 0 Then MyCustomerDisplayForm.Close()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub transactionform_Load(eventSender As Object, eventArgs As EventArgs) _
        Handles MyBase.Load
        ' The bill type is captured once at load into myTranTypeTemp, because TFindex moves as
        ' other transaction forms open and close, while this form's type must stay readable later.
        myTranTypeTemp = mdistype(TFindex)
        ' The full layout setup in myBaseLoad runs only when myBaseLoadOrNot is False; otherwise
        ' the form is just placed at the origin and sized to mainwidth by mainheight.
        If myBaseLoadOrNot = False Then
            myBaseLoad()
        Else
            Me.Left = 0
            Me.Top = 0
            Me.Height = mainheight
            Me.Width = mainwidth
        End If
        ifIndex = ifIndex + 1
        newItemListForm(ifIndex) = New itemform
        ' The bill number is editable for purchases, and for other types only when AskBillno is
        ' "N" or "Y"; any other setting value makes it read-only.
        If mdistype(TFindex) = "P" Then
            newTranForm(TFindex).txtBillNo.ReadOnly = False
        Else
            If Setting.AskBillno = "N" Or Setting.AskBillno = "Y" Then
                newTranForm(TFindex).txtBillNo.ReadOnly = False
            Else
                newTranForm(TFindex).txtBillNo.ReadOnly = True
            End If
        End If
        ToolTip1.SetToolTip(But_Print, "If You Want More Copies, Like 2,3,4,5" & vbNewLine &
                             "Press Desired Number Only")
    End Sub


#Region "Grid ContextMenuStrip "

    ''' <summary>
    ''' Adds a "Delete Row" item to the grid's context menu and hooks DGV.CellMouseDown.
    ''' </summary>
    Private Sub Dgv_ContextMenu()
        Dim DeleteMenuItem As New ToolStripMenuItem("Delete Row")
        gridContextMenu.Items.Add(DeleteMenuItem)
        AddHandler DeleteMenuItem.Click, AddressOf DeleteMenuItem_Click

        AddHandler DGV.CellMouseDown, AddressOf DGV_CellMouseDown
    End Sub


    ''' <summary>
    ''' Sends a Delete keystroke to the focused control, so a menu deletion goes through the same
    ''' path as pressing Delete in the grid.
    ''' </summary>
    Private Sub DeleteMenuItem_Click()
        SendKeys.Send("{Delete}")
    End Sub

#End Region

    ''' <summary>
    ''' Builds the form in order: totals object, user powers, base layout, colours, label alignment,
    ''' grid, settings and line design, then the POS touch layout when meAsPosTouch is set. A
    ''' non-challan sale with a customer display screen shows that display and sends it an empty
    ''' item list. Any exception is shown in a message box and closes the form.
    ''' </summary>
    Public Sub myBaseLoad()
        Try
            Dim MyWathc As New Stopwatch()
            MyWathc.Start()
            MyTranTotals = New TranTotals()
            Load_UserPowers()
            MyWathc.Restart()
            myBaseLoad_Loop()
            MyWathc.Restart()
            GetColorFromColorTheme()
            MyWathc.Restart()
            alignlabeltextbox()
            MyWathc.Restart()
            DGV_Load()
            MyWathc.Restart()
            Load_stpSettings()
            MyWathc.Restart()
            Line_Desing()
            MyWathc.Restart()
            If meAsPosTouch Then
                myPosTouchAlign()
                POSTouchCategaryLoad()
            End If

            If mdistype(TFindex) = "S" AndAlso Not MeAsChallan AndAlso CustomerDisplay AndAlso CustomerDisplayScreen > 0 Then
                MyCustomerDisplayForm.Show()

                CustomerDisplayItemList = New List(Of CustomerDisplayItemClass)()
                Dim js As New JavaScriptSerializer()
                MyCustomerDisplayForm.UpdateItems(js.Serialize(CustomerDisplayItemList), 0)
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Me.Close()
        End Try
    End Sub

End Class
