' Lays out, clears and opens the item-entry row of the transaction form, and routes keys in the
' header fields. Line_Desing sizes and places the separator panels against the column heading
' labels, then hides them according to settings. disabletext hides and blanks the entry text boxes
' and re-enables the grid. VISIBLETEXT disables the grid and shows the boxes that suit the item,
' the company type and the transaction type. The transaction type is read from mdistype at
' TFindex, and setupmodule.Setting is read throughout. The header key handler and the Up-arrow
' share the KeyUpPress flag.
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices

Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Separator panels are arranged only when LineInTransaction is "Y". Otherwise the panels
    ''' listed in the Else branch are hidden and nothing is moved.
    ''' </summary>
    Public Sub Line_Desing()
        If setupmodule.Setting.LineInTransaction = "Y" Then
            ' Each separator is as tall as the heading and detail areas together, less one pixel.
            ' For example, a 20-pixel heading and a 300-pixel detail area give 319.
            panelLineCode.Height = panelItemDetail.Height + panelHeaderItem.Height - 1
            panelLinePacking.Height = panelLineCode.Height
            panelLineBatch.Height = panelLineCode.Height
            panelLineMRP.Height = panelLineCode.Height
            panelLineQty1.Height = panelLineCode.Height
            panelLineQty.Height = panelLineCode.Height
            panelLineRate.Height = panelLineCode.Height
            panelLineCost.Height = panelLineCode.Height
            panelLineDis.Height = panelLineCode.Height
            panelLineAmount.Height = panelLineCode.Height
            panelLineSerial.Height = panelLineCode.Height
            panelLineTax.Height = panelLineCode.Height
            panelLineMargin.Height = panelLineCode.Height

            ' Every separator starts at the heading's top, so it runs from the heading down
            ' through the item rows.
            panelLineCode.Top = panelHeaderItem.Top
            panelLineBatch.Top = panelLineCode.Top
            panelLineMRP.Top = panelLineCode.Top
            panelLinePacking.Top = panelLineCode.Top
            panelLineQty1.Top = panelLineCode.Top
            panelLineQty.Top = panelLineCode.Top
            panelLineRate.Top = panelLineCode.Top
            panelLineCost.Top = panelLineCode.Top
            panelLineDis.Top = panelLineCode.Top
            panelLineAmount.Top = panelLineCode.Top
            panelLineSerial.Top = panelLineCode.Top
            panelLineTax.Top = panelLineCode.Top
            panelLineMargin.Top = panelLineCode.Top

            ' Each separator sits at the left edge of its column's heading label. The code
            ' separator instead sits at the right edge of the code label (Left + Width), so a
            ' label at 10 with width 60 puts it at 70. The serial separator takes the code label's
            ' left edge.
            panelLineSerial.Left = lblItemCode.Left
            panelLineCode.Left = lblItemCode.Left + lblItemCode.Width
            panelLineBatch.Left = lblItemBatch.Left
            panelLineMRP.Left = lblItemMrp.Left
            panelLinePacking.Left = lblItemPackingHead.Left
            panelLineQty1.Left = lblItemQty1.Left
            panelLineQty.Left = lblItemQty.Left
            panelLineRate.Left = lblItemRate.Left
            panelLineCost.Left = lblItemCost.Left
            panelLineDis.Left = lblItemDisc.Left
            panelLineAmount.Left = lblItemAmount.Left
            ' The tax separator is shifted 3 pixels left of its heading label.
            panelLineTax.Left = lblItemTaxHead.Left - 3
            panelLineMargin.Left = lblItemMarginHead.Left

            ' Most checks below only hide a panel and never show it again. A panel hidden by an
            ' earlier call therefore stays hidden. Only Margin and Cost are set both ways.
            If setupmodule.Setting.SerialColumn = "N" Then
                panelLineSerial.Visible = False
            End If

            ' A heading label with zero width marks a collapsed column, so its separator is hidden
            ' too.
            If Me.lblItemPackingHead.Width = 0 Then
                panelLinePacking.Visible = False
            End If

            ' Margin is shown in types P and D when MarginColumnInReceive is "Y", and in types S
            ' and L when MarginColumnInSales is "Y". In every other case it is hidden.
            If (setupmodule.Setting.MarginColumnInReceive = "Y" And (mdistype(TFindex) = "P" Or mdistype(TFindex) = "D")) Or (setupmodule.Setting.MarginColumnInSales = "Y" And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "L")) Then
                panelLineMargin.Visible = True
            Else
                panelLineMargin.Visible = False
            End If

            If lblItemTaxHead.Width = 0 Then
                panelLineTax.Visible = False
            End If

            ' Columns whose heading text is empty are treated as absent, and their separator is
            ' hidden.
            If lblItemCode.Text = String.Empty Then
                panelLineCode.Visible = False
            End If
            If lblItemBatch.Text = String.Empty Then
                panelLineBatch.Visible = False
            End If
            If setupmodule.Setting.ShowMRPwithItemInTransaction = "N" Then
                panelLineMRP.Visible = False
            End If

            If lblItemQty1.Text = String.Empty Then
                panelLineQty1.Visible = False
            End If

            If lblItemDisc.Text = String.Empty Then
                panelLineDis.Visible = False
            End If
            If setupmodule.Setting.TaxOnMargin = "Y" Then
                panelLineCost.Visible = True
            Else
                panelLineCost.Visible = False
            End If

            ' The batch box is aligned to the batch separator. The packing box is then placed so
            ' that its right edge meets the batch box's left edge. This is why the batch box must
            ' be positioned first.
            txtItemBatch.Left = panelLineBatch.Left
            txtItemPacking.Left = txtItemBatch.Left - txtItemPacking.Width
            txtItemQty1.Left = lblItemQty1.Left
            txtItemQty.Left = lblItemQty.Left
            txtItemRate.Left = lblItemRate.Left

            ' For meAsGP the batch separator moves to the free-quantity heading. This happens
            ' after txtItemBatch was placed, so the text box keeps the original batch position.
            If meAsGP Then
                panelLineBatch.Left = lblItemFreeQty.Left
            End If
        Else
            panelLineCode.Visible = False
            panelLinePacking.Visible = False
            panelLineBatch.Visible = False
            panelLineMRP.Visible = False
            panelLineQty1.Visible = False
            panelLineQty.Visible = False
            panelLineRate.Visible = False
            panelLineDis.Visible = False
            panelLineAmount.Visible = False
            panelLineTax.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Returns the row to grid-browsing state, the counterpart of VISIBLETEXT. The grid is
    ''' re-enabled, SeleBRC and the info labels are cleared, and every entry box is hidden and reset
    ''' to its zero or blank default.
    ''' </summary>
    Public Sub disabletext()
        DGV.Enabled = True
        SeleBRC = ""
        lblInfo1.Text = ""
        lblInfo2.Text = ""
        lblInfo3.Text = ""
        lblInfo4.Text = ""
        lblInfo5.Text = ""
        lblInfo6.Text = ""
        panelVolumeDis.Visible = False
        panelShadow.Visible = False
        txtItemCode.Visible = False
        txtItemName.Visible = False
        txtItemPacking.Visible = False
        txtItemBatch.Visible = False
        txtItemBatchMRP.Visible = False
        txtItemQty1.Visible = False
        txtItemQty.Visible = False
        txtItemQtyFree.Visible = False
        txtItemRate.Visible = False
        txtItemCost.Visible = False
        txtItemDis1.Visible = False
        txtItemDis2.Visible = False
        txtItemAmount.Visible = False
        txtItemExpMonth.Visible = False
        txtItemMfgMonth.Visible = False
        txtItemBatchColor.Visible = False

        ' InStr matches any comptype that contains "OPTICALS", while timber needs an exact match.
        ' In either case the labels are shown and the matching input boxes are emptied and hidden.
        ' VISIBLETEXT later swaps them back.
        If InStr(comptype, "OPTICALS") > 0 Then
            ' optical 
            If setupmodule.Setting.OpticalPower = "Y" Then
                panelOptical.Enabled = True
                lblSph.Visible = True
                lblCyl.Visible = True
                lblAxis.Visible = True
                lblAdd.Visible = True

                txtSph.Text = ""
                txtSph.Visible = False
                txtCyl.Text = ""
                txtCyl.Visible = False
                txtAxis.Text = ""
                txtAxis.Visible = False
                txtAdd.Text = ""
                txtAdd.Visible = False
            Else
                panelOptical.Enabled = False
            End If
        ElseIf comptype = "TIMBER MERCHANT" Then
            ' timber
            panelTimber.Enabled = True
            lblWidth.Visible = True
            lblHeight.Visible = True
            lblLength.Visible = True
            lblPcs.Visible = True

            txtWidth.Text = "0"
            txtWidth.Visible = False
            txtHeight.Text = "0"
            txtHeight.Visible = False
            txtLength.Text = "0"
            txtLength.Visible = False
            txtPcs.Text = "0"
            txtPcs.Visible = False
        Else
            panelTimber.Enabled = False
        End If
        ' The defaults are written after the boxes are hidden, so the next VISIBLETEXT starts from
        ' zeros even when its own reset is skipped.
        txtItemBatchMRP.Text = "0.00"
        txtItemQty1.Text = "0"
        txtItemQty.Text = "0.00"
        txtItemQtyFree.Text = "0.00"
        txtItemRate.Text = "0.00"
        txtItemCost.Text = "0.00"
        ' The discount default is "0." followed by myDecimalDiscount zeros. A value of 2 gives
        ' "0.00".
        txtItemDis1.Text = "0." & New String("0", myDecimalDiscount)
        txtItemDis2.Text = "0." & New String("0", myDecimalDiscount)
        txtVDis1.Text = "0.00"
        txtVDis2.Text = "0.00"
        txtItemAmount.Text = "0.00"
        txtItemName.Text = ""
        txtItemCode.Text = ""
        txtItemPacking.Text = ""
        txtItemBatch.Text = ""

        ' lblInfo2 is only ever shown here, never hidden. When Askbatch is not "Y", the label
        ' keeps whatever state it already had.
        If setupmodule.Setting.Askbatch = "Y" Then lblInfo2.Visible = True
        If setupmodule.Setting.AskExp = "Y" Then
            lblInfo3.Visible = True
        Else
            lblInfo3.Visible = False
        End If
        If setupmodule.Setting.AskMfd = "Y" Then
            lblInfo4.Visible = True
        Else
            lblInfo4.Visible = False
        End If
        lblInfo6.Visible = True

        ' Inside the form, an unqualified BackColor is the form's own colour, so these boxes blend
        ' into the form background.
        txtItemCode.BackColor = BackColor
        txtItemName.BackColor = BackColor
        txtItemPacking.BackColor = BackColor
        txtItemBatch.BackColor = BackColor
        txtItemExpMonth.BackColor = BackColor
        txtItemMfgMonth.BackColor = BackColor
        txtItemBatchMRP.BackColor = BackColor
        txtItemQty1.BackColor = BackColor
        txtItemQty.BackColor = BackColor
        txtItemQtyFree.BackColor = BackColor
        txtItemRate.BackColor = BackColor
        txtItemDis1.BackColor = BackColor
        txtItemDis2.BackColor = BackColor
        txtItemAmount.BackColor = BackColor
    End Sub
    ''' <summary>
    ''' Opens the entry row for typing. The grid is disabled and sent behind so the boxes sit on
    ''' top. Values are reset only when myListModify is False; otherwise the current text is kept.
    ''' </summary>
    Public Sub VISIBLETEXT()
        DGV.Enabled = False
        DGV.SendToBack()

        If Not myListModify Then
            If setupmodule.Setting.MultiUnitBill = "Y" Then
                txtItemQty1.Text = "0"
            End If
            ' A positive BarcodeQty pre-fills the quantity. It goes into Qty1 when MultiUnitBill
            ' is "Y" and WaitOnUnit is "2", and into Qty otherwise. For decimal items it is
            ' formatted with DeciStock places, so "1" with DeciStock 3 becomes "1.000". Other
            ' items get the raw setting text.
            If Val(setupmodule.Setting.BarcodeQty) > 0 Then
                If setupmodule.Setting.MultiUnitBill = "Y" AndAlso setupmodule.Setting.WaitOnUnit = "2" Then
                    txtItemQty1.Text = IIf(myItemDecimal = "Yes", Format(Val(setupmodule.Setting.BarcodeQty), "0." & New String("0", setupmodule.Setting.DeciStock)), setupmodule.Setting.BarcodeQty)
                Else
                    txtItemQty.Text = IIf(myItemDecimal = "Yes", Format(Val(setupmodule.Setting.BarcodeQty), "0." & New String("0", setupmodule.Setting.DeciStock)), setupmodule.Setting.BarcodeQty)
                End If
            ElseIf setupmodule.Setting.MultiUnitBill = "Y" Then
                ' With no barcode quantity, multi-unit bills start the quantity at "0". Otherwise
                ' non-decimal items start blank and decimal items start at a zero with DeciStock
                ' places.
                txtItemQty.Text = IIf(myItemDecimal = "Yes", "0." & New String("0", setupmodule.Setting.DeciStock), "0")
            Else
                txtItemQty.Text = IIf(myItemDecimal = "Yes", "0." & New String("0", setupmodule.Setting.DeciStock), "")
            End If

            txtItemQtyFree.Text = IIf(myItemDecimal = "Yes", "0." & New String("0", setupmodule.Setting.DeciStock), "0")

            ' The zero rate uses the decimal count of its type group: sales, purchase, issue or
            ' receive. DecimalSales "2" gives "0.00". Only the sales group also resets the cost. A
            ' type letter in no group leaves the rate text unchanged.
            If mdistype(TFindex) = "S" Or mdistype(TFindex) = "DS" Or mdistype(TFindex) = "CS" Then
                txtItemRate.Text = Format(0, "0." & New String("0", CInt(setupmodule.Setting.DecimalSales)))
                txtItemCost.Text = Format(0, "0." & New String("0", CInt(setupmodule.Setting.DecimalSales)))
            ElseIf mdistype(TFindex) = "P" Or mdistype(TFindex) = "DP" Or mdistype(TFindex) = "CP" Then
                txtItemRate.Text = Format(0, "0." & New String("0", CInt(setupmodule.Setting.DecimalPurchase)))
            ElseIf mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L" Or mdistype(TFindex) = "V" Then
                txtItemRate.Text = Format(0, "0." & New String("0", CInt(setupmodule.Setting.DecimalIssues)))
            ElseIf mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D" Or mdistype(TFindex) = "X" Then
                txtItemRate.Text = Format(0, "0." & New String("0", CInt(setupmodule.Setting.DecimalReceives)))
            End If
            txtItemDis1.Text = "0." & New String("0", myDecimalDiscount)
            txtItemDis2.Text = "0." & New String("0", myDecimalDiscount)
            txtVDis1.Text = "0.00"
            txtVDis2.Text = "0.00"
            ' The expense type boxes are set to "UnitWise" only for ask type "U". For any other
            ' value they keep their earlier text.
            If setupmodule.Setting.ItemWiseExpensesAskType = "U" Then
                txtExpensesItemType1.Text = "UnitWise"
                txtExpensesItemType2.Text = "UnitWise"
                txtExpensesItemType3.Text = "UnitWise"
            End If

            txtExpensesItem1.Text = "0.00"
            txtExpensesItem2.Text = "0.00"
            txtExpensesItem3.Text = "0.00"
            txtItemAmount.Text = "0.00"
            txtItemName.Text = ""
            txtItemPacking.Text = ""
            txtItemBatch.Text = ""
            txtItemBatchMRP.Text = "0.00"
            txtItemMrp.Text = "0.00"
            txtItemExpMonth.Text = ""
            txtItemMfgMonth.Text = ""
        End If
        panelItemBatchDetail.Enabled = True
        ' Appending String.Empty turns a Nothing code into "" before Mid reads it. Codes that
        ' start with "$$$" get a quantity of 1 and only the name, packing, rate and amount boxes,
        ' skipping the other input rules below.
        If Mid(myItemCodeName & String.Empty, 1, 3) = "$$$" Then
            txtItemQty.Text = "1"
            txtItemName.Visible = True
            txtItemPacking.Visible = True
            txtItemRate.Visible = True
            txtItemAmount.Visible = True
        Else
            ' Power boxes replace their labels only when OpticalPower is "Y" and
            ' myItemSecondryDetail is "NO". Otherwise the optical panel is disabled.
            If InStr(comptype, "OPTICALS") > 0 Then
                ' optical
                If setupmodule.Setting.OpticalPower = "Y" AndAlso myItemSecondryDetail = "NO" Then
                    panelOptical.Enabled = True
                    lblSph.Visible = False
                    lblCyl.Visible = False
                    lblAxis.Visible = False
                    lblAdd.Visible = False

                    txtSph.Visible = True
                    txtCyl.Visible = True
                    txtAxis.Visible = True
                    txtAdd.Visible = True
                Else
                    panelOptical.Enabled = False
                End If

            ElseIf comptype = "TIMBER MERCHANT" Then
                ' timber
                panelOptical.Enabled = False
                ' For timber, the size and piece boxes take the place of their labels, which
                ' disabletext had shown and emptied to "0".
                panelTimber.Enabled = True
                lblWidth.Visible = False
                lblLength.Visible = False
                lblHeight.Visible = False
                lblPcs.Visible = False

                txtWidth.Visible = True
                txtHeight.Visible = True
                txtLength.Visible = True
                txtPcs.Visible = True
            Else
                ' Trim lets a padded "Y" still match. In types S and L with StockNegative "N", the
                ' batch box becomes read-only. Nothing in this file sets it back to editable.
                If Trim(setupmodule.Setting.Askbatch) = "Y" Then
                    ' batch ask yes /no in setup
                    If setupmodule.Setting.StockNegative = "N" And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "L") Then
                        txtItemBatch.ReadOnly = True
                    End If
                    txtItemBatch.Visible = True
                Else
                    txtItemBatch.Visible = False
                End If

                If setupmodule.Setting.ShowMRPwithItemInTransaction = "Y" Then
                    txtItemBatchMRP.Visible = True
                Else
                    txtItemBatchMRP.Visible = False
                End If

                ' The expiry and manufacture boxes take the place of lblInfo3 and lblInfo4. Those
                ' labels are hidden only when their box is shown.
                If setupmodule.Setting.AskExp = "Y" Then
                    lblInfo3.Visible = False
                    txtItemExpMonth.Visible = True
                Else
                    txtItemExpMonth.Visible = False
                End If
                If setupmodule.Setting.AskMfd = "Y" Then
                    lblInfo4.Visible = False
                    txtItemMfgMonth.Visible = True
                Else
                    txtItemMfgMonth.Visible = False
                End If

            End If
            ' The quantity box is shown for every item that reaches this branch.
            txtItemQty.Visible = True

            If setupmodule.Setting.MultiUnitBill = "Y" Then
                ' Under MultiUnitBill, Qty1 is shown except in two cases: type P with
                ' MultiUnitBillingIn_Purchase "N" or "A", and types B, Q, C or D with "A". For
                ' example, P with "Y" shows it and C with "N" shows it.
                If Not ((mdistype(TFindex) = "P" And setupmodule.Setting.MultiUnitBill = "Y" And (setupmodule.Setting.MultiUnitBillingIn_Purchase = "N" Or setupmodule.Setting.MultiUnitBillingIn_Purchase = "A")) Or ((mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D") And setupmodule.Setting.MultiUnitBill = "Y" And setupmodule.Setting.MultiUnitBillingIn_Purchase = "A")) Then
                    txtItemQty1.Visible = True

                End If
            End If


            ' Like the heading, free quantity is shown for FreeQty "A" or the current type letter.
            If setupmodule.Setting.FreeQty = "A" Or setupmodule.Setting.FreeQty = mdistype(TFindex) Then
                txtItemQtyFree.Visible = True
            Else
                txtItemQtyFree.Visible = False
            End If

            txtItemRate.Visible = True
            ' A "X" power makes the rate read-only. No branch here makes it editable again.
            If UserPowerModule.UserPower.UserCanDecreaseSalesRate = "X" Then
                txtItemRate.ReadOnly = True
            End If


            ' The cost box appears only when TaxOnMargin is "Y" and meAsGP is False.
            If setupmodule.Setting.TaxOnMargin = "Y" AndAlso Not meAsGP Then
                txtItemCost.Visible = True
            Else
                txtItemCost.Visible = False
            End If


            ' ItemDisc "1" shows one discount box and "2" shows both. Any other value hides both.
            If Trim(setupmodule.Setting.ItemDisc) = "1" Then
                txtItemDis1.Visible = True
                txtItemDis2.Visible = False
            ElseIf Trim(setupmodule.Setting.ItemDisc) = "2" Then
                txtItemDis1.Visible = True
                txtItemDis2.Visible = True
            Else
                txtItemDis1.Visible = False
                txtItemDis2.Visible = False
            End If

            ' Without discount rights, the item, volume and bill discount boxes all become
            ' read-only.
            If UserPowerModule.UserPower.UserCanChangeDiscountInBilling = "N" Then
                txtItemDis1.ReadOnly = True
                txtItemDis2.ReadOnly = True
                txtVDis1.ReadOnly = True
                txtVDis2.ReadOnly = True
                txtBillDis1Per.ReadOnly = True
                txtBillDis1Amount.ReadOnly = True
                txtBillDis2Per.ReadOnly = True
                txtBillDis2Amount.ReadOnly = True
            End If
            txtItemAmount.Visible = True
            txtItemName.Visible = True
            txtItemPacking.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Sets UserPowerMaximumDiscount from the limit of the group that matches the current type:
    ''' sales, purchase and receive, or other issues and receives. A match with a zero limit falls
    ''' through to the later lists. If no later list matches, the result is 0. For example, a
    ''' purchase-list match with a limit of 15 gives 15.
    ''' </summary>
    Public Sub Load_UserPowers()
        'Sales > 0 'Others 2
        If TransactionTypeCheck("S,B,Q,O,DS,CS,V", mdistype(TFindex)) And UserPowerModule.UserPower.MaximumDiscount > 0 Then
            UserPowerMaximumDiscount = UserPowerModule.UserPower.MaximumDiscount 'Sales Discount
        ElseIf TransactionTypeCheck("P,R,W,C,CP,DP,X", mdistype(TFindex)) And UserPowerModule.UserPower.MaximumDiscountPurchReceive > 0 Then
            UserPowerMaximumDiscount = UserPowerModule.UserPower.MaximumDiscountPurchReceive 'PurchaseDiscount
        ElseIf TransactionTypeCheck("L,D", mdistype(TFindex)) And UserPowerModule.UserPower.MaximumDiscountOtherIssueRec > 0 Then
            UserPowerMaximumDiscount = UserPowerModule.UserPower.MaximumDiscountOtherIssueRec 'Others
        Else
            UserPowerMaximumDiscount = 0
        End If
    End Sub
    Private Sub txtHeaderText_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBillNo.KeyDown, txtType.KeyDown, txtSalesMan.KeyDown, txtStatus.KeyDown, txtGeneral1.KeyDown, txtGeneral2.KeyDown, txtGeneral3.KeyDown, txtGeneral4.KeyDown, txtGeneral5.KeyDown, txtGeneral6.KeyDown, txtStockRecDate.KeyDown, txtBillDate.KeyDown, txtBillToName.KeyDown, txtBillToCode.KeyDown


    End Sub
    ''' <summary>
    ''' Makes Tab act as Enter in the header fields, and Up move back one field. Shift+Tab also
    ''' arrives with KeyCode Tab. The Up branch therefore sets KeyUpPress so that the Shift+Tab it
    ''' sends is let through once, and the flag is cleared, instead of becoming Enter.
    ''' </summary>
    Private Sub txtType_PreviewKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.PreviewKeyDownEventArgs) Handles txtBillNo.PreviewKeyDown, txtType.PreviewKeyDown, txtSalesMan.PreviewKeyDown, txtStatus.PreviewKeyDown, txtGeneral1.PreviewKeyDown, txtGeneral2.PreviewKeyDown, txtGeneral3.PreviewKeyDown, txtGeneral4.PreviewKeyDown, txtGeneral5.PreviewKeyDown, txtGeneral6.PreviewKeyDown, txtStockRecDate.PreviewKeyDown, txtBillDate.PreviewKeyDown, txtBillToName.PreviewKeyDown, txtBillToCode.PreviewKeyDown
        If e.KeyCode = Keys.Tab Then
            If Not KeyUpPress Then
                SendKeys.Send("{Enter}")
                ' Marking Tab as an input key keeps the form from moving focus on its own, so only
                ' the sent Enter acts.
                e.IsInputKey = True
            Else
                KeyUpPress = False
            End If
        ElseIf e.KeyCode = Keys.Up And sender.TabIndex > 0 Then
            KeyUpPress = True

            SendKeys.Send("+{Tab}")
        ElseIf e.KeyCode = Keys.PageUp Then



            ' The form is disabled before the call, and the current MyCheckTransaction is copied
            ' to MyCheckTransaction_Old first, so the value from before the move is kept.
            Me.Enabled = False
            MyCheckTransaction_Old = MyCheckTransaction
            GoTo_PreviousTransaction("pgup", "yes")

        ElseIf e.KeyCode = Keys.PageDown Then


            ' PageDown follows the same steps as PageUp, passing "pgdn" instead of "pgup".
            Me.Enabled = False
            MyCheckTransaction_Old = MyCheckTransaction
            GoTo_PreviousTransaction("pgdn", "yes")
        End If
    End Sub


End Class
