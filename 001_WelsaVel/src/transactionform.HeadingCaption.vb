' Lays out the item-entry header row of a transaction form and the matching input boxes beneath
' it. Column widths and on/off switches come from `setting`, the document kind from
' mdistype(TFindex), and the business kind from comptype. Each header label is sized and titled
' first, and a column is hidden by setting its width to zero. The headers are then chained right
' to left from the form's right edge, and the product name column fills whatever space is left.
' The text boxes copy those header widths and are chained the same way, so the headers must be
' settled before the boxes are placed.
Partial Class transactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every branch reads `setting`, comptype, mdistype and TFindex, so these must hold the current
    ''' document's values before the call.
    ''' </summary>
    Sub getHeading_Caption()

        headingcaption = ""
        cmbReturn.Left = 5
        cmbReturn.Width = 250

        lblItemName.Text = "PRODUCT NAME"
        ' These four labels are created on every call but are only added to panelHeaderItem in the
        ' optical and timber branches, and are only positioned at the end for those business
        ' kinds.
        Dim lblLblHeadItemSph As New Label
        Dim lblLblHeadItemcyl As New Label
        Dim lblLblHeadItemAxis As New Label
        Dim lblLblHeadItemAdd As New Label

        ' Val returns 0 for text that does not begin with a number, so such a width setting
        ' collapses its column just like a hidden one.
        lblItemCode.Width = Val(setting.WidthCodeInTransaction)
        lblItemPackingHead.Width = Val(setting.WidthPackingInTransaction)
        lblItemBatch.Width = Val(setting.WidthBatchInTransaction)
        lblItemQty1.Width = Val(setting.WidthQty1InTransaction)
        lblItemQty.Width = Val(setting.WidthQtyInTransaction)
        lblItemFreeQty.Width = Val(setting.WidthQtyFInTransaction)
        lblItemRate.Width = Val(setting.WidthRateInTransaction)
        ' The cost column has no width setting of its own and reuses the rate width.
        lblItemCost.Width = Val(setting.WidthRateInTransaction)
        lblItemAmount.Width = Val(setting.WidthAmountInTransaction)
        lblItemTaxHead.Width = Val(setting.WidthTaxInTransaction)

        myDgvCurrentCellName = "billname"

        ' When the code column is off in transactions (N), the code box takes the header width
        ' before the header is zeroed. Later that box width is subtracted from the name box, so
        ' the code box is carved out of the name column instead of having its own header.
        If Trim(setting.Itmcode) = "A" Or Trim(setting.Itmcode) = "S" Then
            If setting.ItmCodeInTransaction = "N" Then
                lblItemCode.Text = ""
                txtItemCode.Width = lblItemCode.Width
                lblItemCode.Width = 0
            Else
                lblItemCode.Text = "CODE"
                txtItemCode.Width = lblItemCode.Width
            End If
        Else
            lblItemCode.Text = ""
            lblItemCode.Width = 0
            txtItemCode.Width = 0
        End If

        ' VB's And binds tighter than Or, so this reads as (sales packing switch and a sales-side
        ' type) or (purchase packing switch and a purchase-side type).
        If setting.PackingColumnInSales = "Y" And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or
            mdistype(TFindex) = "O" Or mdistype(TFindex) = "L") Or setting.PackingColumnInPurchase = "Y" And (mdistype(TFindex) = "P" Or
             mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D") Then
            lblItemPackingHead.Visible = True
            txtItemPacking.Width = Val(lblItemPackingHead.Width)
        Else
            lblItemPackingHead.Visible = False
            txtItemPacking.Visible = False
            lblItemPackingHead.Width = 0
            txtItemPacking.Width = 0
        End If

        ' Types V, X and v get the batch column only when Askbatch is exactly Y and BatchInOrder
        ' is Y. Every other type needs only Askbatch not N. Both paths need items in the
        ' transaction.
        If Trim(setting.Withitemintransaction) <> "N" And setting.Askbatch <> "N" And
            (mdistype(TFindex) <> "V" And mdistype(TFindex) <> "X" And mdistype(TFindex) <> "v") Or
            (Trim(setting.Withitemintransaction) <> "N" And Trim(setting.Askbatch) = "Y" And setting.BatchInOrder = "Y" And
            (mdistype(TFindex) = "V" Or mdistype(TFindex) = "X" Or mdistype(TFindex) = "v")) Then


            ' Four power sub-headings share the batch width. With batch width 200 each gets 50 and
            ' together they cover the whole column. With the eye option each gets 40, which leaves
            ' the leftmost 40 for the EYE title, provided the MRP column is hidden and the batch
            ' width is not widened later.
            If InStr(comptype, "OPTICAL") > 0 Then
                Dim canvas As Double

                canvas = Val(setting.WidthBatchInTransaction) / 4
                If setting.EyeWithPowerInBillingOptical = "Y" Then
                    lblItemBatch.Text = "EYE"
                    canvas = Val(setting.WidthBatchInTransaction) / 5
                End If

                lblLblHeadItemSph.Name = "lblHeadItemSph"
                panelHeaderItem.Controls.Add(lblLblHeadItemSph)

                lblLblHeadItemSph.Text = UCase(setting.HeadSph)
                lblLblHeadItemSph.Width = canvas
                lblLblHeadItemSph.Visible = True
                lblLblHeadItemSph.Top = lblItemBatch.Top
                lblLblHeadItemSph.Height = lblItemBatch.Height
                lblLblHeadItemSph.Font = lblItemBatch.Font
                lblLblHeadItemSph.BackColor = Color.Transparent
                lblLblHeadItemSph.ForeColor = lblItemBatch.ForeColor
                lblLblHeadItemSph.BringToFront()

                lblLblHeadItemcyl.Name = "lblHeadItemCyl"
                panelHeaderItem.Controls.Add(lblLblHeadItemcyl)
                lblLblHeadItemcyl.Text = UCase(setting.HeadCyl)
                lblLblHeadItemcyl.Width = canvas
                lblLblHeadItemcyl.Visible = True
                lblLblHeadItemcyl.Top = lblItemBatch.Top
                lblLblHeadItemcyl.Height = lblItemBatch.Height
                lblLblHeadItemcyl.Font = lblItemBatch.Font
                lblLblHeadItemcyl.BackColor = Color.Transparent
                lblLblHeadItemcyl.ForeColor = lblItemBatch.ForeColor
                lblLblHeadItemcyl.BringToFront()

                lblLblHeadItemAxis.Name = "lblHeadItemAxis"
                panelHeaderItem.Controls.Add(lblLblHeadItemAxis)
                lblLblHeadItemAxis.Text = UCase(setting.HeadAxis)
                lblLblHeadItemAxis.Width = canvas
                lblLblHeadItemAxis.Visible = True
                lblLblHeadItemAxis.Top = lblItemBatch.Top
                lblLblHeadItemAxis.Height = lblItemBatch.Height
                lblLblHeadItemAxis.Font = lblItemBatch.Font
                lblLblHeadItemAxis.BackColor = Color.Transparent
                lblLblHeadItemAxis.ForeColor = lblItemBatch.ForeColor
                lblLblHeadItemAxis.BringToFront()

                lblLblHeadItemAdd.Name = "lblHeadItemCyl"
                panelHeaderItem.Controls.Add(lblLblHeadItemAdd)
                lblLblHeadItemAdd.Text = UCase(setting.HeadAddd)
                lblLblHeadItemAdd.Width = canvas
                lblLblHeadItemAdd.Visible = True
                lblLblHeadItemAdd.Top = lblItemBatch.Top
                lblLblHeadItemAdd.Height = lblItemBatch.Height
                lblLblHeadItemAdd.Font = lblItemBatch.Font
                lblLblHeadItemAdd.BackColor = Color.Transparent
                lblLblHeadItemAdd.ForeColor = lblItemBatch.ForeColor
                lblLblHeadItemAdd.BringToFront()
            ElseIf InStr(comptype, "TIMBER MERCHANT") > 0 Then
                lblItemBatch.Text = "WDT"

                lblLblHeadItemcyl.Name = "lblHeadItemHt"
                panelHeaderItem.Controls.Add(lblLblHeadItemcyl)
                lblLblHeadItemcyl.Text = "HGT"
                lblLblHeadItemcyl.Width = Val(setting.WidthBatchInTransaction) / 4
                lblLblHeadItemcyl.Visible = True
                lblLblHeadItemcyl.Top = lblItemBatch.Top
                lblLblHeadItemcyl.Height = lblItemBatch.Height
                lblLblHeadItemcyl.Font = lblItemBatch.Font
                lblLblHeadItemcyl.BackColor = Color.Transparent
                lblLblHeadItemcyl.ForeColor = lblItemBatch.ForeColor
                lblLblHeadItemcyl.BringToFront()

                lblLblHeadItemAxis.Name = "lblHeadItemLength"
                panelHeaderItem.Controls.Add(lblLblHeadItemAxis)
                lblLblHeadItemAxis.Text = "LGT"
                lblLblHeadItemAxis.Width = Val(setting.WidthBatchInTransaction) / 4
                lblLblHeadItemAxis.Visible = True
                lblLblHeadItemAxis.Top = lblItemBatch.Top
                lblLblHeadItemAxis.Height = lblItemBatch.Height
                lblLblHeadItemAxis.Font = lblItemBatch.Font
                lblLblHeadItemAxis.BackColor = Color.Transparent
                lblLblHeadItemAxis.ForeColor = lblItemBatch.ForeColor
                lblLblHeadItemAxis.BringToFront()

                lblLblHeadItemAdd.Name = "lblHeadItemPcs"
                panelHeaderItem.Controls.Add(lblLblHeadItemAdd)
                lblLblHeadItemAdd.Text = "PCS"
                lblLblHeadItemAdd.Width = Val(setting.WidthBatchInTransaction) / 4
                lblLblHeadItemAdd.Visible = True
                lblLblHeadItemAdd.Top = lblItemBatch.Top
                lblLblHeadItemAdd.Height = lblItemBatch.Height
                lblLblHeadItemAdd.Font = lblItemBatch.Font
                lblLblHeadItemAdd.BackColor = Color.Transparent
                lblLblHeadItemAdd.ForeColor = lblItemBatch.ForeColor
                lblLblHeadItemAdd.BringToFront()
            Else
                lblItemBatch.Text = UCase(setting.BatchHeading)
            End If
            ' Builds a five-character caption plus colon from the first five characters of
            ' BatchHeading, padding short text with spaces. For example "Batch No" gives "Batch:"
            ' and "Lot" gives "Lot  :".
            lblInfo2Hed.Text = Trim(Mid(setting.BatchHeading, 1, 5)) & Space(5 - Len(Trim(Mid(setting.BatchHeading, 1, 5)))) & ":"
        Else
            ' Zero width makes the batch column and its box take no space in the right-to-left
            ' chain below.
            lblItemBatch.Width = 0
            lblItemBatch.Text = ""
        End If

        ' Two quantity columns are shown. The second unit name goes on Qty1 (further left) and the
        ' first unit name on Qty. Precedence again groups each And-chain before the Or.
        If (mdistype(TFindex) = "S" Or (mdistype(TFindex) = "R") Or (mdistype(TFindex) = "W") Or (mdistype(TFindex) = "O") Or
            (mdistype(TFindex) = "L") Or setting.MultiUnitBillingIn_Purchase = "Y") And
            setting.MultiUnitBill = "Y" Or (mdistype(TFindex) = "B" Or (mdistype(TFindex) = "Q") Or (mdistype(TFindex) = "C") Or
            (mdistype(TFindex) = "D")) And setting.MultiUnitBill = "Y" And setting.MultiUnitBillingIn_Purchase = "N" Then
            lblItemQty1.Text = UCase(Trim(setting.Head2unit))
            lblItemQty1.Width = lblItemQty1.Width
            lblItemQty.Text = UCase(Trim(setting.Head1unit))
            lblItemQty.Width = lblItemQty.Width
        ElseIf mdistype(TFindex) = "P" And setting.MultiUnitBill = "Y" And
            (setting.MultiUnitBillingIn_Purchase = "N" Or setting.MultiUnitBillingIn_Purchase = "A") Or
            (mdistype(TFindex) = "B" Or (mdistype(TFindex) = "Q") Or (mdistype(TFindex) = "C") Or
            (mdistype(TFindex) = "D")) And setting.MultiUnitBill = "Y" And setting.MultiUnitBillingIn_Purchase = "A" Then
            lblItemQty.Text = UCase(Trim(setting.Head2unit))
            lblItemQty.Width = lblItemQty.Width
            lblItemQty1.Text = ""
            lblItemQty1.Width = 0
        Else
            ' A single column is headed with the first unit name and absorbs Qty1's width. For
            ' example, Qty 80 plus Qty1 60 gives one 140-wide column.
            lblItemQty.Text = UCase(Trim(setting.Head1unit))
            lblItemQty.Width += lblItemQty1.Width
            lblItemQty1.Text = ""
            lblItemQty1.Width = 0
        End If

        ' MRP borrows the rate width. When hidden, its zero width lets batch sit directly against
        ' the quantity columns.
        If setting.ShowMRPwithItemInTransaction = "Y" Then
            lblItemMrp.Visible = True
            lblItemMrp.Width = Val(setting.WidthRateInTransaction)
            txtItemBatchMRP.Width = lblItemMrp.Width
        Else
            lblItemMrp.Visible = False
            lblItemMrp.Width = 0
        End If

        ' Free quantity is shown when FreeQty is A (all) or equals the current document type
        ' letter.
        If setting.FreeQty = "A" Or setting.FreeQty = mdistype(TFindex) Then
            lblItemFreeQty.Text = "+ FREE"
            lblItemFreeQty.Width = lblItemFreeQty.Width
        Else
            lblItemFreeQty.Text = ""
            ' The freed width goes to batch so the right-hand columns keep their total span. For
            ' example, batch 200 and free 70 give batch 270. If batch is hidden, the space flows
            ' to the name column instead.
            If lblItemBatch.Width > 0 Then
                lblItemBatch.Width += lblItemFreeQty.Width
            End If
            lblItemFreeQty.Width = 0
        End If


        ' Only sales challans with the no-rate option hide pricing. Rate and amount boxes also end
        ' up zero-wide, because their widths are copied from these headers further down.
        If mdistype(TFindex) = "S" And MeAsChallan And setting.ChallanWithoutRate = "Y" Then
            lblItemRate.Width = 0
            lblItemDisc.Width = 0
            lblItemAmount.Width = 0

            txtItemRate.Visible = False
            txtItemDis1.Visible = False
            txtItemDis2.Visible = False
            txtItemAmount.Visible = False

            txtItemDis1.Width = 0
            txtItemDis2.Width = 0
            panelLineRate.Visible = False
            panelLineDis.Visible = False
            panelLineAmount.Visible = False
        Else

            If Not meAsGP Then
                lblItemRate.Text = "RATE"
                ' Option 1 gives one 100-wide discount box. Option 2 splits 153 into 76 + 77 so
                ' the two boxes exactly cover the header. Any other value removes the discount
                ' column.
                If Trim(setting.ItemDisc) = "1" Then
                    lblItemDisc.Text = "DISC %"
                    lblItemDisc.Width = 100
                    txtItemDis1.Width = 100
                    txtItemDis2.Width = 0

                ElseIf Trim(setting.ItemDisc) = "2" Then
                    lblItemDisc.Text = "DIS1%" & " " & "DIS2%"
                    lblItemDisc.Width = 153
                    txtItemDis1.Width = 76
                    txtItemDis2.Width = 77

                Else
                    lblItemDisc.Text = ""
                    lblItemDisc.Width = 0
                    txtItemDis1.Width = 0
                    txtItemDis2.Width = 0
                End If
            Else
                ' In this mode the free, rate, discount and amount columns are relabelled to show
                ' cost, average rate, profit and percentage. Batch and the second quantity column
                ' are removed.
                lblItemBatch.Width = 0
                lblItemBatch.Visible = False
                lblItemQty1.Width = 0

                lblItemQty1.Visible = False
                lblItemQty.Width = 150
                lblItemFreeQty.Text = "COST"
                lblItemFreeQty.TextAlign = ContentAlignment.MiddleRight
                lblItemFreeQty.Width = 150
                lblItemRate.Text = "AV.RATE"
                lblItemRate.Width = 150
                lblItemDisc.Text = "PROFIT"
                lblItemDisc.Width = 170
                lblItemAmount.Text = "{ % }"
                lblItemAmount.Width = 100
            End If
        End If

        ' The cost header appears only for tax on margin outside GP mode. Its box is kept hidden
        ' here even though it receives a width below.
        If setting.TaxOnMargin = "Y" AndAlso Not meAsGP Then
            lblItemCost.Visible = True
            txtItemCost.Width = lblItemCost.Width
            txtItemCost.Visible = False
        Else
            lblItemCost.Width = 0
            lblItemCost.Visible = False
            txtItemCost.Width = 0
            txtItemCost.Visible = False
        End If

        ' The serial column anchors the left side. Without it the code column starts 5 pixels in.
        If setting.SerialColumn = "Y" Then
            lblItemSno.Left = 0
            lblItemCode.Left = lblItemSno.Left + lblItemSno.Width
        Else
            lblItemSno.Width = 0
            lblItemCode.Left = 5
        End If
        ' The name column starts right after the code header. Its width is only known once the
        ' right-hand chain has placed packing.
        lblItemName.Left = lblItemCode.Left + lblItemCode.Width


        ' The margin header is the rightmost anchor. When hidden, its zero width puts its Left at
        ' the form width, so the tax column ends flush with the edge.
        If (setting.MarginColumnInReceive = "Y" And (mdistype(TFindex) = "P" Or mdistype(TFindex) = "D")) Or
            (setting.MarginColumnInSales = "Y" And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "L")) Then
            lblItemMarginHead.Left = Me.Width - lblItemMarginHead.Width - 5
        Else
            lblItemMarginHead.Width = 0
            lblItemMarginHead.Left = Me.Width - lblItemMarginHead.Width
        End If

        ' The tax column sits immediately left of the margin header whether shown or not. Hidden,
        ' it has zero width and shares the margin's Left.
        If (setting.TaxColumnInSales = "Y" And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or
            mdistype(TFindex) = "O" Or mdistype(TFindex) = "L" Or mdistype(TFindex) = "V")) Or
            (setting.TaxColumnInPurchase = "Y" And (mdistype(TFindex) = "P" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or
            mdistype(TFindex) = "C" Or mdistype(TFindex) = "D" Or mdistype(TFindex) = "X")) Then
            lblItemTaxHead.Visible = True
            lblItemTaxHead.Left = lblItemMarginHead.Left - lblItemTaxHead.Width
        Else
            lblItemTaxHead.Visible = False
            lblItemTaxHead.Width = 0
            lblItemTaxHead.Left = lblItemMarginHead.Left - lblItemTaxHead.Width
        End If

        ' Each header is placed left of the one to its right, so zero-width columns take no room
        ' and neighbours close up. For example, with form width 1000, margin hidden and tax 60,
        ' tax sits at 940, amount (100) at 835, and discount (100) at 735.
        lblItemAmount.Left = lblItemTaxHead.Left - lblItemAmount.Width - 5
        lblItemDisc.Left = lblItemAmount.Left - lblItemDisc.Width
        lblItemCost.Left = lblItemDisc.Left - lblItemCost.Width
        lblItemRate.Left = lblItemCost.Left - lblItemRate.Width
        lblItemFreeQty.Left = lblItemRate.Left - lblItemFreeQty.Width
        lblItemQty.Left = lblItemFreeQty.Left - lblItemQty.Width
        lblItemQty1.Left = lblItemQty.Left - lblItemQty1.Width
        lblItemMrp.Left = lblItemQty1.Left - lblItemMrp.Width
        lblItemBatch.Left = lblItemMrp.Left - lblItemBatch.Width

        ' The sub-headings stack right to left starting at the Qty1 header's left edge, i.e. the
        ' right edge of the MRP/batch area.
        If InStr(comptype, "OPTICAL") > 0 Or InStr(comptype, "TIMBER MERCHANT") > 0 Then
            lblLblHeadItemAdd.Left = lblItemQty1.Left - lblLblHeadItemAdd.Width
            lblLblHeadItemAxis.Left = lblLblHeadItemAdd.Left - lblLblHeadItemAxis.Width
            lblLblHeadItemcyl.Left = lblLblHeadItemAxis.Left - lblLblHeadItemcyl.Width
            lblLblHeadItemSph.Left = lblLblHeadItemcyl.Left - lblLblHeadItemSph.Width

        End If

        ' Packing closes the chain. The name column then stretches from its own Left to packing's
        ' Left, absorbing every width removed elsewhere.
        lblItemPackingHead.Left = lblItemBatch.Left - lblItemPackingHead.Width
        lblItemName.Width = lblItemPackingHead.Left - lblItemName.Left
        If setting.Withitemintransaction = "M" Then
            lblItemBatch.TextAlign = ContentAlignment.MiddleRight
        End If


        ' When the code header is zero-wide, the code box still has width from the earlier branch.
        ' That width is taken from the name box so both fit inside the name header. For example, a
        ' 400 name header and an 80 code box give a 320 name box.
        If lblItemCode.Width = 0 Then
            txtItemName.Width = lblItemName.Width - txtItemCode.Width
        Else
            txtItemName.Width = lblItemName.Width
        End If
        ' Boxes copy the final header widths. Discount boxes keep the widths set in the discount
        ' branch, which in options 1 and 2 add up to the discount header width.
        txtItemAmount.Width = lblItemAmount.Width
        txtItemRate.Width = lblItemRate.Width
        txtItemCost.Width = lblItemCost.Width
        txtItemQtyFree.Width = lblItemFreeQty.Width
        txtItemQty.Width = lblItemQty.Width
        txtItemQty1.Width = lblItemQty1.Width
        txtItemBatchMRP.Width = lblItemMrp.Width
        txtItemBatch.Width = lblItemBatch.Width
        txtItemPacking.Width = lblItemPackingHead.Width

        ' The code box mirrors the header's left anchor, and the name box follows directly after
        ' it, so the pair starts where the code header starts.
        If setting.SerialColumn = "Y" Then
            txtItemCode.Left = lblItemSno.Left + lblItemSno.Width
        Else
            txtItemCode.Left = 5
        End If
        txtItemName.Left = txtItemCode.Left + txtItemCode.Width
        ' The boxes are chained right to left from the amount header. The two discount boxes stand
        ' in for the discount header, so the remaining boxes line up with their headers when the
        ' discount widths match.
        txtItemAmount.Left = lblItemAmount.Left
        txtItemDis2.Left = txtItemAmount.Left - txtItemDis2.Width
        txtItemDis1.Left = txtItemDis2.Left - txtItemDis1.Width
        txtItemCost.Left = txtItemDis1.Left - txtItemCost.Width
        txtItemRate.Left = txtItemCost.Left - txtItemRate.Width
        txtItemQtyFree.Left = txtItemRate.Left - txtItemQtyFree.Width
        txtItemQty.Left = txtItemQtyFree.Left - txtItemQty.Width
        txtItemQty1.Left = txtItemQty.Left - txtItemQty1.Width
        txtItemBatchMRP.Left = txtItemQty1.Left - txtItemBatchMRP.Width
        txtItemBatch.Left = txtItemBatchMRP.Left - txtItemBatch.Width
        txtItemPacking.Left = txtItemBatch.Left - txtItemPacking.Width
        ' The batch detail panel depends only on Askbatch being Y, not on whether the batch column
        ' itself is shown.
        If Trim(setting.Askbatch) = "Y" Then
            panelItemBatchDetail.Visible = True
            panelItemBatchDetail.Enabled = True
        Else
            panelItemBatchDetail.Visible = False
        End If

        ' The info label beneath is matched to the manufacture box's size and position. When
        ' manufacture is off, the box and Label13 are hidden.
        If setting.AskMfd = "Y" Then
            txtItemMfgMonth.Visible = True
            txtItemMfgMonth.Text = ""
            lblInfo4.Width = txtItemMfgMonth.Width
            lblInfo4.Left = txtItemMfgMonth.Left
        Else
            txtItemMfgMonth.Visible = False
            Label13.Visible = False
        End If

        If setting.AskExp = "Y" Then
            txtItemExpMonth.Visible = True
            txtItemExpMonth.Text = ""
            lblInfo3.Width = txtItemExpMonth.Width
            ' With both dates asked, the expiry header is placed 20 pixels right of the
            ' manufacture box and the expiry box follows it. Otherwise the expiry box keeps its
            ' designed position.
            If setting.AskMfd = "Y" Then
                lblInfo3Hed.Left = txtItemMfgMonth.Left + txtItemMfgMonth.Width + 20
                txtItemExpMonth.Left = lblInfo3Hed.Left + lblInfo3Hed.Width
                lblInfo3.Left = txtItemExpMonth.Left
            End If

        Else
            txtItemExpMonth.Visible = False
            lblInfo3Hed.Visible = False
        End If

        ' The colour box is cleared whenever it is shown, so no value from a previous entry
        ' remains.
        If setting.AskColor = "Y" Then
            txtItemBatchColor.Visible = True
            txtItemBatchColor.Text = ""
        Else
            txtItemBatchColor.Visible = False

        End If

    End Sub
End Class
