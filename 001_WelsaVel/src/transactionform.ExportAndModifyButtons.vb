' Handles the bottom action bar and the print/export panel of the transaction form. The email,
' PDF, Word and HTML handlers all send the print to Print_Transaction, Print_Estimate,
' Print_BankLetter or Print_CoverNote, chosen by printWhat, with a format string and 1.
' buttonnames lays out the action bar from the user's delete permission and the challan conversion
' state. The key handlers route PageUp/PageDown and Escape by MyCheckTransaction, which names the
' screen that opened this form. ModifyButtons_ExitFunction closes the current entry in
' newTranForm, steps TFindex back and restores that calling screen, reloading it when a change was
' made.
Imports System.Data.OleDb
Imports WavesAPI = TaxProEWB.API
Imports Newtonsoft.Json
Imports Newtonsoft
Partial Class transactionform
    Inherits System.Windows.Forms.Form
#Region "MAIN DECLARATION OF VARIABLE"

#End Region

#Region "Every Sub/Function Defination"
    ''' <summary>
    ''' Email print is refused only when all three hold: mePrintOneTime is already 1, a day limit
    ''' below 999 is set, and the bill date lies at least that many days before the latest inventory
    ''' transaction date. Otherwise mePrintOneTime is set to 1 and the print goes out with "email".
    ''' A zero limit also disables But_Print and But_View at the end.
    ''' </summary>
    Private Sub btnPrintEmail_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnPrintEmail.Click
        ' 999 means no day limit, and a blank SalesPrintUptoDays keeps it. Val turns text that is
        ' not a number into 0, which the code below treats as no permission at all.
        Dim mynewRatio As Integer = 999
        If Trim(UserPower.SalesPrintUptoDays & String.Empty).Length > 0 Then
            mynewRatio = Val(UserPower.SalesPrintUptoDays & String.Empty)
        End If
        Dim MytransactionCheckForLessPrintDay As Boolean = False
        ' Takes the later of the bill and challan dates. When they are equal, the bills date is
        ' used, with the same result.
        Dim myLastTransactionDate As Date = myLastTransactionDateInventoryChallan
        If myLastTransactionDateInventoryBills >= myLastTransactionDateInventoryChallan Then
            myLastTransactionDate = myLastTransactionDateInventoryBills
        End If
        If Val(mynewRatio) < 999 Then
            ' DateDiff counts days from the bill date to the latest transaction date. For example,
            ' with a limit of 5, a bill dated the 1st and a latest date of the 6th, the difference
            ' is 5, and 5 <= 5 blocks the print. Convert.ToDateTime throws if txtBillDate is not a
            ' valid date in DateCulture.
            If (Val(mynewRatio) <= DateDiff(DateInterval.Day, Convert.ToDateTime(txtBillDate.Text, DateCulture), myLastTransactionDate)) = True Then
                MytransactionCheckForLessPrintDay = True

            End If
        End If
        ' The plain And evaluates every operand. In this handler, mePrintOneTime becomes 1 only in
        ' the Else branch, so a block can only follow an earlier print that set it.
        If mePrintOneTime = 1 And Val(mynewRatio) < 999 And MytransactionCheckForLessPrintDay = True Then

            ' Disables this form and puts up the shadow with StopForm. The labels and focus target
            ' are set before ShadoAlign positions StopForm. WaitShadow is closed before it is
            ' shown so that it starts from a fresh state.
            panelModify.Visible = True
            Me.Enabled = False
            Me.Focus()
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.meLoadFrom = Me
            If Val(mynewRatio) = 0 Then
                StopForm.lblMsg1.Text = "You Dont have permission"
            Else
                ' Shows the earliest bill date that may still be printed, which is the latest date
                ' minus (limit - 1) days. With a limit of 5 and a latest date of the 10th it shows
                ' the 6th: a bill of the 6th gives DateDiff 4, so 5 <= 4 fails and printing is
                ' allowed.
                StopForm.lblMsg1.Text = "Allowed upto " & DateAdd(DateInterval.Day, ((Val(mynewRatio)) - 1) * -1, myLastTransactionDate)

            End If
            StopForm.lblMsg2.Text = "You can't Print"
            StopForm.meFocusTo = btnPrintTransation
            WaitShadow.ShadoAlign(StopForm)
        Else

            mePrintOneTime = 1
            If printWhat = "invoice" Then
                Print_Transaction("email", 1)
            ElseIf printWhat = "estimate" Then
                Print_Estimate("email", 1)
            ElseIf printWhat = "bankletter" Then
                Print_BankLetter("email", 1)
            ElseIf printWhat = "covernote" Then
                Print_CoverNote("email", 1)
            End If

        End If
        ' Runs after either branch, so a zero limit always disables the print and view buttons.
        If Val(mynewRatio) = 0 Then
            But_Print.Enabled = False
            But_View.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Shared Enter/Leave pair for the export buttons. It swaps to white on blue while a button has
    ''' focus and back to blue on white when focus leaves. Sender is late-bound, so only controls
    ''' with ForeColor and BackColor can be attached.
    ''' </summary>
    Private Sub PrintExport_Enter(ByVal Sender As Object, ByVal eventArgs As EventArgs) Handles btnExport_Word.Enter, btnExport_Html.Enter, btnExport_PDF.Enter, btnExport_Quit.Enter
        Sender.ForeColor = Color.White
        Sender.BackColor = Color.Blue
    End Sub

    Private Sub PrintExport_Leave(ByVal Sender As Object, ByVal eventArgs As EventArgs) Handles btnExport_Word.Leave, btnExport_Html.Leave, btnExport_PDF.Leave, btnExport_Quit.Leave
        Sender.ForeColor = Color.Blue
        Sender.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' Export uses the same printWhat dispatch as email. Unlike email, it applies no day-limit
    ''' check and does not touch mePrintOneTime. A printWhat value outside the four known ones does
    ''' nothing.
    ''' </summary>
    Private Sub btnExport_PDF_Click(sender As Object, e As EventArgs) Handles btnExport_PDF.Click
        If printWhat = "invoice" Then
            Print_Transaction("pdf", 1)
        ElseIf printWhat = "estimate" Then
            Print_Estimate("pdf", 1)
        ElseIf printWhat = "bankletter" Then
            Print_BankLetter("pdf", 1)
        ElseIf printWhat = "covernote" Then
            Print_CoverNote("pdf", 1)
        End If
    End Sub
    Private Sub btnExport_Word_Click(sender As Object, e As EventArgs) Handles btnExport_Word.Click
        If printWhat = "invoice" Then
            Print_Transaction("word", 1)
        ElseIf printWhat = "estimate" Then
            Print_Estimate("word", 1)
        ElseIf printWhat = "bankletter" Then
            Print_BankLetter("word", 1)
        ElseIf printWhat = "covernote" Then
            Print_CoverNote("word", 1)
        End If
    End Sub
    Private Sub btnExport_Html_Click(sender As Object, e As EventArgs) Handles btnExport_Html.Click
        If printWhat = "invoice" Then
            Print_Transaction("html", 1)
        ElseIf printWhat = "estimate" Then
            Print_Estimate("html", 1)
        ElseIf printWhat = "bankletter" Then
            Print_BankLetter("html", 1)

        ElseIf printWhat = "covernote" Then
            Print_CoverNote("html", 1)
        End If
    End Sub

    ''' <summary>
    ''' Hides the shadow and export panels first, then runs the form's own quit handler with new,
    ''' empty EventArgs.
    ''' </summary>
    Private Sub btnExport_Quit_Click(sender As Object, e As EventArgs) Handles btnExport_Quit.Click
        panelShadow.Visible = False
        panelPrintEport.Visible = False
        But_Quit_Click(But_Quit, New EventArgs)
    End Sub
    ''' <summary>
    ''' The delete permission is read from UserPower.TransactionMenu, chosen by the type code
    ''' mdistype(TFindex) and by whether the form is a challan. Codes L, D, V and X are looked up
    ''' only in challan mode. An unmatched code leaves meMenuCheck empty, so the delete button
    ''' stays. "H" hides delete and divides the width into 10 slots instead of 11.
    ''' </summary>
    Private Sub buttonnames()
        Dim meMenuCheck As String
        meMenuCheck = String.Empty
        If MeAsChallan = False Then
            If mdistype(TFindex) = "S" Then
                meMenuCheck = UserPower.TransactionMenu.SaleBillDelete
            ElseIf mdistype(TFindex) = "P" Then
                meMenuCheck = UserPower.TransactionMenu.PurchaseBillDelete
            ElseIf mdistype(TFindex) = "R" Then
                meMenuCheck = UserPower.TransactionMenu.SrBillDelete
            ElseIf mdistype(TFindex) = "B" Then
                meMenuCheck = UserPower.TransactionMenu.PrBillDelete
            ElseIf mdistype(TFindex) = "W" Then
                meMenuCheck = UserPower.TransactionMenu.SrWsBillDelete
            ElseIf mdistype(TFindex) = "Q" Then
                meMenuCheck = UserPower.TransactionMenu.PrWsBillDelete
            ElseIf mdistype(TFindex) = "O" Then
                meMenuCheck = UserPower.TransactionMenu.RpIsBillDelete
            ElseIf mdistype(TFindex) = "C" Then
                meMenuCheck = UserPower.TransactionMenu.RpRcBillDelete

            End If
        ElseIf MeAsChallan = True Then
            If mdistype(TFindex) = "S" Then
                meMenuCheck = UserPower.TransactionMenu.SaleChallaDelete
            ElseIf mdistype(TFindex) = "P" Then
                meMenuCheck = UserPower.TransactionMenu.PurchaseChallanDelete
            ElseIf mdistype(TFindex) = "R" Then
                meMenuCheck = UserPower.TransactionMenu.SrChallanDelete
            ElseIf mdistype(TFindex) = "B" Then
                meMenuCheck = UserPower.TransactionMenu.PrChallanDelete
            ElseIf mdistype(TFindex) = "W" Then
                meMenuCheck = UserPower.TransactionMenu.SrWsChallanDelete
            ElseIf mdistype(TFindex) = "Q" Then
                meMenuCheck = UserPower.TransactionMenu.PrWsChallanDelete
            ElseIf mdistype(TFindex) = "O" Then
                meMenuCheck = UserPower.TransactionMenu.RpIsChallanDelete
            ElseIf mdistype(TFindex) = "C" Then
                meMenuCheck = UserPower.TransactionMenu.RpRcChallanDelete

            ElseIf mdistype(TFindex) = "L" Then
                meMenuCheck = UserPower.TransactionMenu.OtherIssueDelete

            ElseIf mdistype(TFindex) = "D" Then
                meMenuCheck = UserPower.TransactionMenu.OtherReceiveDelete

            ElseIf mdistype(TFindex) = "V" Then
                meMenuCheck = UserPower.TransactionMenu.SaleOrderDelete

            ElseIf mdistype(TFindex) = "X" Then
                meMenuCheck = UserPower.TransactionMenu.PurchaseOrderDelete

            End If
        End If
        ' Docks a 25-pixel bar along the bottom edge of the form, 20 pixels wider than mainwidth,
        ' and brings it in front of the grid.
        panelModify.BackColor = ColorTranslator.FromOle(RGB(0, 0, 150))
        panelModify.Width = mainwidth + 20
        panelModify.Height = 25
        panelModify.Left = 0
        panelModify.Top = (Me.Height) - (panelModify.Height)
        panelModify.BringToFront()
        ' myLeft is used as every button's Top, so each button sits 2 pixels above the top of the
        ' panel.
        Dim myLeft As Integer = -2
        Dim mywidth As Integer
        Dim myheight As Integer = 25
        If meMenuCheck = "H" Then
            ' The Double result is rounded when it is assigned to the Integer. For example, a form
            ' 1018 wide gives 1000/10 = 100 with "H", or 1000/11 ≈ 90.9, which rounds to 91,
            ' without it.
            mywidth = (Me.Width - 18) / 10
        Else
            mywidth = (Me.Width - 18) / 11
        End If


        ' For a challan already converted ("C") or taken by another user ("S"), only PRINT and
        ' EXIT are laid out. Every editing button is hidden, and lblConverted fills the rest of
        ' the bar with the reason.
        If meChallanConverted = "C" Or meChallanConverted = "S" Then  ' 'when Converted into challan then for show System
            btnPrintTransation.Text = "&PRINT"
            btnPrintTransation.Width = mywidth
            btnPrintTransation.Height = myheight
            btnPrintTransation.Top = myLeft
            btnPrintTransation.Left = 5


            btnModifyExitTransaction.Text = "&EXIT"
            btnModifyExitTransaction.Width = mywidth
            btnModifyExitTransaction.Height = myheight
            btnModifyExitTransaction.Top = myLeft
            btnModifyExitTransaction.Left = btnPrintTransation.Left + btnPrintTransation.Width + 2

            btnModifyTransaction.Visible = False
            btnCancelTransaction.Visible = False
            btnDeleteTransaction.Visible = False
            btnDetailTransaction.Visible = False
            btnModifyBillNoTransaction.Visible = False
            btnModifyDateTransaction.Visible = False
            btnModifyPartyTransaction.Visible = False
            btnModifyStatusTransaction.Visible = False
            BtnViewTransaction.Visible = False

            lblConverted.Visible = True
            lblConverted.Top = 0
            lblConverted.Left = btnModifyExitTransaction.Left + btnModifyExitTransaction.Width + 5
            lblConverted.Width = panelModify.Width - lblConverted.Left
            If meChallanConverted = "C" Then
                ' Shows the bill number and the date formatted as dd-MM-yyyy that the challan was
                ' converted into.
                lblConverted.Text = "CHALLAN CONVERTED INTO BILL NO.-> " & meChallanConvertedInToNO & "  Date -> " & Format(meChallanConvertedInToDT, "dd-MM-yyyy")
            Else
                lblConverted.Text = "OTHER USER LOAD THIS CHALLAN IN BILL"
            End If
        Else


            ' In the normal layout the exit button becomes NEXT at the far left. Each following
            ' button is chained with Left = previous Left + Width + 2, in the order MODIFY, PRINT,
            ' VIEW, CANCEL, DELETE, DETAIL, NUMBER, DATE, PARTY, STATUS.
            btnModifyExitTransaction.Text = "&NEXT"
            btnModifyExitTransaction.Width = mywidth
            btnModifyExitTransaction.Height = myheight
            btnModifyExitTransaction.Top = myLeft
            btnModifyExitTransaction.Left = 0

            btnModifyTransaction.Text = "&MODIFY"
            btnModifyTransaction.Width = mywidth
            btnModifyTransaction.Height = myheight
            btnModifyTransaction.Top = myLeft
            btnModifyTransaction.Left = btnModifyExitTransaction.Left + btnModifyExitTransaction.Width + 2

            btnPrintTransation.Text = "&PRINT"
            btnPrintTransation.Width = mywidth
            btnPrintTransation.Height = myheight
            btnPrintTransation.Top = myLeft
            btnPrintTransation.Left = btnModifyTransaction.Left + btnModifyTransaction.Width + 2

            BtnViewTransaction.Text = "&VIEW"
            BtnViewTransaction.Width = mywidth
            BtnViewTransaction.Height = myheight
            BtnViewTransaction.Top = myLeft
            BtnViewTransaction.Left = btnPrintTransation.Left + btnPrintTransation.Width + 2

            btnCancelTransaction.Text = "&CANCEL"
            btnCancelTransaction.Width = mywidth
            btnCancelTransaction.Height = myheight
            btnCancelTransaction.Top = myLeft
            btnCancelTransaction.Left = BtnViewTransaction.Left + BtnViewTransaction.Width + 2

            btnDeleteTransaction.Text = "&DELETE"
            If meMenuCheck = "H" Then
                ' A zero width keeps the chain going without a slot: DETAIL starts 2 pixels after
                ' the hidden DELETE's Left, which leaves a 4-pixel gap after CANCEL.
                btnDeleteTransaction.Width = 0
                btnDeleteTransaction.Visible = False
            Else
                btnDeleteTransaction.Width = mywidth
            End If

            btnDeleteTransaction.Height = myheight
            btnDeleteTransaction.Top = myLeft
            btnDeleteTransaction.Left = btnCancelTransaction.Left + btnCancelTransaction.Width + 2

            btnDetailTransaction.Text = "DE&TAIL"
            btnDetailTransaction.Width = mywidth
            btnDetailTransaction.Height = myheight
            btnDetailTransaction.Top = myLeft
            btnDetailTransaction.Left = btnDeleteTransaction.Left + btnDeleteTransaction.Width + 2

            btnModifyBillNoTransaction.Text = "&NUMBER"
            btnModifyBillNoTransaction.Width = mywidth
            btnModifyBillNoTransaction.Height = myheight
            btnModifyBillNoTransaction.Top = myLeft
            btnModifyBillNoTransaction.Left = btnDetailTransaction.Left + btnDetailTransaction.Width + 2

            btnModifyDateTransaction.Text = "&DATE"
            btnModifyDateTransaction.Width = mywidth
            btnModifyDateTransaction.Height = myheight
            btnModifyDateTransaction.Top = myLeft
            btnModifyDateTransaction.Left = btnModifyBillNoTransaction.Left + btnModifyBillNoTransaction.Width + 2

            btnModifyPartyTransaction.Text = "&PARTY"
            btnModifyPartyTransaction.Width = mywidth
            btnModifyPartyTransaction.Height = myheight
            btnModifyPartyTransaction.Top = myLeft
            btnModifyPartyTransaction.Left = btnModifyDateTransaction.Left + btnModifyDateTransaction.Width + 2

            btnModifyStatusTransaction.Text = "&STATUS"
            btnModifyStatusTransaction.Width = mywidth
            btnModifyStatusTransaction.Height = myheight
            btnModifyStatusTransaction.Top = myLeft
            btnModifyStatusTransaction.Left = btnModifyPartyTransaction.Left + btnModifyPartyTransaction.Width + 2


        End If


    End Sub
    ''' <summary>
    ''' Highlights the focused bar button in the golden color and puts the PageUp/PageDown hint in
    ''' the main status bar. The Leave handler restores blue on white.
    ''' </summary>
    Private Sub ModifyButtons_Enter(ByVal Sender As Object, ByVal eventArgs As EventArgs) Handles btnDeleteTransaction.Enter, btnCancelTransaction.Enter, btnPrintTransation.Enter, btnModifyTransaction.Enter, btnModifyExitTransaction.Enter, btnModifyBillNoTransaction.Enter, btnModifyStatusTransaction.Enter, btnModifyPartyTransaction.Enter, btnModifyDateTransaction.Enter, btnDetailTransaction.Enter, BtnViewTransaction.Enter
        Sender.ForeColor = Color.Black
        Sender.BackColor = myGoldenColor
        MainMdi.ssCommand.Text = "Page Up=Go To Previous ,   Page Down= Go To Next"
    End Sub
    Private Sub ModifyButtons_Leave(ByVal Sender As Object, ByVal eventArgs As EventArgs) Handles btnDeleteTransaction.Leave, btnCancelTransaction.Leave, btnPrintTransation.Leave, btnModifyTransaction.Leave, btnModifyExitTransaction.Leave, btnModifyBillNoTransaction.Leave, btnModifyStatusTransaction.Leave, btnModifyPartyTransaction.Leave, btnModifyDateTransaction.Leave, btnDetailTransaction.Leave, BtnViewTransaction.Leave
        Sender.ForeColor = Color.Blue
        Sender.BackColor = Color.White
    End Sub

    ''' <summary>
    ''' Every key first goes to JetLoad_KeyDown. Then only PageUp and PageDown are routed, by
    ''' MyCheckTransaction: the ledger view moves its own entry, and the modify modes step through
    ''' transactions. BtnViewTransaction is not attached to this handler.
    ''' </summary>
    Private Sub btnModifyExitTransaction_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles btnDeleteTransaction.KeyDown, btnCancelTransaction.KeyDown, btnPrintTransation.KeyDown, btnModifyTransaction.KeyDown, btnModifyExitTransaction.KeyDown, btnModifyBillNoTransaction.KeyDown, btnModifyStatusTransaction.KeyDown, btnModifyPartyTransaction.KeyDown, btnModifyDateTransaction.KeyDown, btnDetailTransaction.KeyDown
        JetLoad_KeyDown(e.KeyCode, sender, Me)
        If MyCheckTransaction = "Ledger" And e.KeyCode = Keys.PageUp Then

            ' In ledger mode, paging is handed back to the ledger display form at slIndex, which
            ' moves to its previous or next entry.
            newSingleLedgerDisplayForm(slIndex).GoTo_NextPreviousEntry("pgup")
        ElseIf MyCheckTransaction = "Ledger" And e.KeyCode = Keys.PageDown Then
            newSingleLedgerDisplayForm(slIndex).GoTo_NextPreviousEntry("pgdn")
        ElseIf MyCheckTransaction = "modify_fromNew" And e.KeyCode = Keys.PageUp Then

            ' In the mode opened from a new entry, paging passes "no" as the second argument. The
            ' "modify" branches below pass "yes".
            GoTo_PreviousTransaction("pgup", "no")

        ElseIf MyCheckTransaction = "modify_fromNew" And e.KeyCode = Keys.PageDown Then
            GoTo_PreviousTransaction("pgdn", "no")
        ElseIf MyCheckTransaction = "modify" And e.KeyCode = Keys.PageUp Then
            If MyCheckTransaction_Old Is Nothing Then
                ' Records the mode only the first time it is still Nothing. The modify_fromNew
                ' branch of ModifyButtons_ExitFunction later restores MyCheckTransaction from this
                ' value.
                MyCheckTransaction_Old = MyCheckTransaction
            End If
            GoTo_PreviousTransaction("pgup", "yes")

        ElseIf MyCheckTransaction = "modify" And e.KeyCode = Keys.PageDown Then
            If MyCheckTransaction_Old Is Nothing Then
                MyCheckTransaction_Old = MyCheckTransaction
            End If
            GoTo_PreviousTransaction("pgdn", "yes")


        End If
    End Sub

    Private Sub ModifyButtons_KeyPress(ByVal Sender As Object, ByVal eventArgs As KeyPressEventArgs) Handles btnDeleteTransaction.KeyPress, btnCancelTransaction.KeyPress, btnPrintTransation.KeyPress, btnModifyTransaction.KeyPress, btnModifyExitTransaction.KeyPress, btnModifyBillNoTransaction.KeyPress, btnModifyStatusTransaction.KeyPress, btnModifyPartyTransaction.KeyPress, btnModifyDateTransaction.KeyPress, btnDetailTransaction.KeyPress
        ' Character code 27 is Escape. It takes the same return path as leaving the form through
        ' its exit.
        If Asc(eventArgs.KeyChar) = 27 Then
            ModifyButtons_ExitFunction()
        End If

    End Sub
    ''' <summary>
    ''' Each branch closes newTranForm(TFindex) before decrementing TFindex, so the index again
    ''' points at the previous form in the stack. The calling screen is then shown, realigned and
    ''' focused. Most branches reload the caller's data only when meModifyOrNot is True, but
    ''' GrossProfit checks meChanged instead. A MyCheckTransaction that matches no branch leaves
    ''' this form open.
    ''' </summary>
    Sub ModifyButtons_ExitFunction()
        If MyCheckTransaction = "Ledger" Then
            newTranForm(TFindex).Close()
            TFindex = TFindex - 1
            newSingleLedgerDisplayForm(slIndex).Visible = True
            newSingleLedgerDisplayForm(slIndex).LoadColor = False
            newSingleLedgerDisplayForm(slIndex).align()
            If meModifyOrNot = True Then
                newSingleLedgerDisplayForm(slIndex).meChanged = True
                newSingleLedgerDisplayForm(slIndex).loadVoucherOf_Single_ledger()
            End If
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
            If meModifyOrNot = True Then
                ' After a change, the modify list is refilled for its current series. Otherwise
                ' only its grid columns are realigned.
                modTranForm(mTFind).Fill(modTranForm(mTFind).MySeries.Series)
            Else
                modTranForm(mTFind).Align_DGV_column()
            End If

            ' Focus returns, the search panel is re-enabled and the bill detail is fetched only
            ' when mTFind is above 0.
            If mTFind > 0 Then
                modTranForm(mTFind).Focus()
                modTranForm(mTFind).panelSearch.Enabled = True
                modTranForm(mTFind).GetBillDetail()
            End If

        ElseIf MyCheckTransaction = "modify_fromNew" Then
            newTranForm(TFindex).Close()
            TFindex = TFindex - 1
            ' The previous transaction form, now at the decremented TFindex, is re-enabled, and
            ' the mode saved by the KeyDown handler is restored.
            MyCheckTransaction = MyCheckTransaction_Old
            newTranForm(TFindex).Enabled = True
            newTranForm(TFindex).Focus()

        ElseIf MyCheckTransaction = "DayBook" Then
            newTranForm(TFindex).Close()
            TFindex = TFindex - 1
            Entrybookform.Visible = True
            Entrybookform.AlignMe()
            If meModifyOrNot = True Then
                Entrybookform.loadlistOf_entrybooks()
            End If

            Entrybookform.DGV.Focus()
        ElseIf MyCheckTransaction = "ItemLedger" Then
            newTranForm(TFindex).Close()
            TFindex = TFindex - 1
            newSingleItemLedgerForm(silIndex).Visible = True
            If meModifyOrNot = True Then
                newSingleItemLedgerForm(silIndex).loadVoucherOf_Single_ledgerItem()
            Else
                newSingleItemLedgerForm(silIndex).align()
                newSingleItemLedgerForm(silIndex).SetDefaultsControlStates()
                ' Expects the item ledger grid to have at least one row, because Rows(0) throws on
                ' an empty grid.
                newSingleItemLedgerForm(silIndex).DGV.CurrentCell = newSingleItemLedgerForm(silIndex).DGV.Rows(0).Cells("lName")
            End If
            newSingleItemLedgerForm(silIndex).DGV.Focus()

        ElseIf MyCheckTransaction = "GrossProfit" Then
            newTranForm(TFindex).Close()
            TFindex = TFindex - 1
            GPreportForm.Visible = True
            GPreportForm.Enabled = True
            GPreportForm.AlignMe()
            ' The gross profit report reloads in its month or company bill-wise layout, chosen by
            ' meLoadAs. Any other meLoadAs value is only realigned.
            If meChanged And GPreportForm.meLoadAs = "month" Then
                GPreportForm.FillDGV_BillWise()
            ElseIf meChanged And GPreportForm.meLoadAs = "company" Then
                GPreportForm.FillDGV_BillWise_COMPANY()
            End If

            GPreportForm.DGV.Focus()
        ElseIf MyCheckTransaction = "OutStanding" Then

            newTranForm(TFindex).Close()
            TFindex = TFindex - 1
            ' The outstanding form is enabled and focused before it is refilled or has its columns
            ' realigned.
            newOutStandingForm(OutIndex).Enabled = True
            newOutStandingForm(OutIndex).Focus()
            newOutStandingForm(OutIndex).AlignMe()
            If meModifyOrNot = True Then
                newOutStandingForm(OutIndex).Fill()
            Else
                newOutStandingForm(OutIndex).Align_DGV_column()
            End If
            newOutStandingForm(OutIndex).DGV.Focus()
        End If


    End Sub
#End Region
End Class
