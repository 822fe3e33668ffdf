' Lays out and resets the transaction form before an entry starts. It sizes the window from the
' screen globals mainwidth and mainheight, and may dock it beside a PendingChallanBillForm or add
' a side panel of ledger, credit-sales and product-summary grids; it then colours the controls of
' each panel from the shared colorMybase colours. The header rows, item-entry fields, totals strip
' and bottom bar are placed from the top and the bottom of the form inward, and most Left, Top and
' Width values are computed from a control placed earlier, so the order of the steps matters.
' mdistype(TFindex), MeAsChallan, comptype and the Setting flags decide which labels, fields and
' popups appear, and they also set captions, decimal places and the default status. The popup
' panels are centred and hidden, the entry fields get zero texts, and a new MyTranOtherDetails is
' created; any exception stops the layout, is reported through ErrorInfoForm, and hides the
' top-level panels other than panelHeader.
Partial Class transactionform
    Inherits Form

    ''' <summary>
    ''' Works entirely on shared state. The screen size comes from mainwidth, mainheight and
    ''' mainheight2, the transaction kind from mdistype(TFindex), and the business kind from
    ''' comptype. pcbIndex and the newPendingChallanBillForm array are read and written here too, so
    ''' those globals must be set before this runs.
    ''' </summary>
    Private Sub alignlabeltextbox()
        Try
            ' Hidden first; only the side-panel branch below shows it again, so every other layout
            ' leaves the detail panel off screen.
            panelTransactionDetail.Visible = False
            ' When opened from a PendingChallanBillForm, this form takes the full height. For
            ' restaurant types it sits to the right of that form's challan panel, so pcbIndex must
            ' still point at the calling form.
            If meLoadFrom = "PendingChallanBillForm" Then
                Me.Top = 0
                Me.Height = mainheight
                If InStr(comptype, "RESTAURANT") > 0 Then
                    ' The extra pixel keeps the two forms from overlapping. For example, a challan
                    ' panel 300 wide puts this form's Left at 301.
                    Me.Left = newPendingChallanBillForm(pcbIndex).panelChallan.Width + 1
                    ' On narrow screens the form fills the rest of the screen width; otherwise it
                    ' stops one pixel past the left edge of the calling form's bill panel. For
                    ' example, mainwidth 1024 with Left 301 gives a width of 723.
                    If mainwidth < 1100 Then
                        Me.Width = mainwidth - Me.Left
                    Else
                        Me.Width = newPendingChallanBillForm(pcbIndex).panelBILL.Left - Me.Left + 1
                    End If
                Else
                    Me.Left = 0
                    Me.Width = mainwidth
                End If
            Else
                Me.Left = 0
                Me.Top = 0
                Me.Height = mainheight
                ' Only an exact comptype of "RESTAURANTSS" on a new "S" entry takes this path. It
                ' leaves 315 pixels on the right and opens a new PendingChallanBillForm in the
                ' next pcbIndex slot. That form is shown but disabled, so it can only be looked at
                ' while this entry is in progress.
                If comptype = "RESTAURANTSS" And mdistype(TFindex) = "S" And MyCheckTransaction = "new" Then
                    Me.Width = mainwidth - 315
                    pcbIndex = pcbIndex + 1
                    newPendingChallanBillForm(pcbIndex) = New PendingChallanBillForm
                    newPendingChallanBillForm(pcbIndex).Show()
                    newPendingChallanBillForm(pcbIndex).Enabled = False
                Else
                    ' Appending String.Empty turns a Nothing setting into an empty string before
                    ' Val reads it. Any width other than 1020 on an "S" entry gets the side detail
                    ' panel.
                    If Val(Setting.WidthTransactionForm & String.Empty) <> 1020 And mdistype(TFindex) = "S" Then
                        Me.Width = Val(Setting.WidthTransactionForm)
                        panelTransactionDetail.Visible = True
                        ' The panel fills the space to the right of the form and overlaps it by
                        ' one pixel. For example, mainwidth 1366 and a form width of 900 give a
                        ' panel 467 wide placed at Left 899.
                        panelTransactionDetail.Width = mainwidth - Me.Width + 1
                        panelTransactionDetail.Height = mainheight
                        panelTransactionDetail.Top = 0
                        panelTransactionDetail.Left = Me.Width - 1

                        ' The ledger grid takes half of the height below its own top, less 80. For
                        ' example, a form height of 768 and a grid Top of 30 give (738 / 2) - 80 =
                        ' 289.
                        DGVLedger.Height = ((Me.Height - DGVLedger.Top) / 2) - 80
                        DGVLedger.Left = 0
                        DGVLedger.Width = panelTransactionDetail.Width
                        DGVLedger.Enabled = False
                        DGVLedger.BackgroundColor = panelTransactionDetail.BackColor

                        DGVitem.Height = 120
                        ' The item grid is pinned to the bottom of the form at a fixed height of
                        ' 120. Its Top therefore has to be set before the product-summary label
                        ' and the sales grid, which are stacked above it.
                        DGVitem.Top = Me.Height - DGVitem.Height
                        DGVitem.Left = 0
                        DGVitem.Width = panelTransactionDetail.Width
                        DGVitem.Enabled = False
                        DGVitem.BackgroundColor = panelTransactionDetail.BackColor

                        ' The middle section is worked out from both ends: the summary label sits
                        ' just above the item grid, and the credit-sales label sits 5 pixels under
                        ' the ledger grid. The sales grid then takes whatever height is left
                        ' between the two, less a 5-pixel gap.
                        lblProductSummary.Top = DGVitem.Top - lblProductSummary.Height
                        lblCreditSales.Top = DGVLedger.Top + DGVLedger.Height + 5
                        DGVsales.Top = lblCreditSales.Top + lblCreditSales.Height
                        DGVsales.Height = lblProductSummary.Top - 5 - DGVsales.Top
                        DGVsales.Left = 0
                        DGVsales.Width = panelTransactionDetail.Width
                        DGVsales.Enabled = False
                        DGVsales.BackgroundColor = panelTransactionDetail.BackColor

                        ' The side grids are filled with data only for petrol-pump types; for
                        ' other types they stay empty but are still laid out.
                        If InStr(comptype, "PETROL PUMP") > 0 Then
                            Load_SideDetail_CreditSales()
                            Load_SideDetail_ProductSummary()
                        End If
                    Else
                        Me.Width = mainwidth
                    End If
                End If
            End If

            BackColor = ColorFormBack

            ' The title strip colour shows the entry kind: one colour each for "S" and "P",
            ' changed again when the entry is a challan. Any other type code gets the same blue as
            ' an "S" bill.
            If mdistype(TFindex) = "S" And MeAsChallan = False Then
                lblStore.BackColor = Color.Blue
                lblTitle.BackColor = Color.Blue
                lblTitle.ForeColor = Color.White
            ElseIf mdistype(TFindex) = "S" And MeAsChallan = True Then
                lblStore.BackColor = Color.DarkKhaki
                lblTitle.BackColor = Color.DarkKhaki
                lblTitle.ForeColor = Color.White
            ElseIf mdistype(TFindex) = "P" And MeAsChallan = False Then
                lblStore.BackColor = Color.DarkCyan
                lblTitle.BackColor = Color.DarkCyan
                lblTitle.ForeColor = Color.White
            ElseIf mdistype(TFindex) = "P" And MeAsChallan = True Then
                lblStore.BackColor = Color.DarkGoldenrod
                lblTitle.BackColor = Color.DarkGoldenrod
                lblTitle.ForeColor = Color.White

            Else
                lblStore.BackColor = Color.Blue
                lblTitle.BackColor = Color.Blue
                lblTitle.ForeColor = Color.White
            End If

            ' The return heading takes the title colour that was just chosen, and it starts blank
            ' and hidden.
            lblReturnHead.BackColor = lblTitle.BackColor
            lblReturnHead.Text = String.Empty
            lblReturnHead.Visible = False

            ' Sets the number of decimal places used for the discount fields. The sales group of
            ' types reads the sales setting, the purchase group reads the purchase setting, and
            ' any other type uses 2. The value is used later to build the "0.00"-style discount
            ' texts.
            If mdistype(TFindex) = "S" Or mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L" Then
                myDecimalDiscount = Val(Setting.DecimalDiscountSales)
            ElseIf mdistype(TFindex) = "P" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D" Then
                myDecimalDiscount = Val(Setting.DecimalDiscountPurchase)
            Else
                myDecimalDiscount = 2
            End If

            ' Colours the header controls. Text boxes get a background 10 steps darker than
            ' colorMybaseBack in each channel, and labels get the base colour itself. Controls of
            ' any other type are left as they are.
            For Each ctrl1 In panelHeader.Controls
                With ctrl1
                    If TypeOf ctrl1 Is TextBox Then
                        ctrl1.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
                    End If
                    If TypeOf ctrl1 Is TextBox Then
                        ctrl1.ForeColor = colorMybaseTextFore
                    End If
                    If TypeOf ctrl1 Is Label Then
                        ctrl1.BackColor = colorMybaseBack
                    End If
                    If TypeOf ctrl1 Is Label Then
                        ctrl1.ForeColor = colorMybaseLabelFore
                    End If
                End With
            Next
            ' In the item detail panel only the text boxes are recoloured; its labels keep their
            ' designer colours.
            For Each ctrl2 In panelItemDetail.Controls
                With ctrl2
                    If TypeOf ctrl2 Is TextBox Then
                        ctrl2.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
                    End If
                    If TypeOf ctrl2 Is TextBox Then
                        ctrl2.ForeColor = colorMybaseTextFore
                    End If
                End With
            Next
            For Each ctrl3 In panelBottom.Controls
                With ctrl3
                    If TypeOf ctrl3 Is TextBox Then
                        ctrl3.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
                    End If
                    If TypeOf ctrl3 Is TextBox Then
                        ctrl3.ForeColor = colorMybaseTextFore
                    End If
                    If TypeOf ctrl3 Is Label Then
                        ctrl3.BackColor = colorMybaseBack
                    End If
                    If TypeOf ctrl3 Is Label Then
                        ctrl3.ForeColor = colorMybaseLabelFore
                    End If
                End With
            Next
            For Each ctrl4 In panelBottomCentre.Controls
                With ctrl4
                    If TypeOf ctrl4 Is TextBox Then
                        ctrl4.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
                    End If
                    If TypeOf ctrl4 Is TextBox Then
                        ctrl4.ForeColor = colorMybaseTextFore
                    End If
                    If TypeOf ctrl4 Is Label Then
                        ctrl4.BackColor = colorMybaseBack
                    End If
                    If TypeOf ctrl4 Is Label Then
                        ctrl4.ForeColor = colorMybaseLabelFore
                    End If
                End With
            Next
            For Each ctrl5 In panelTotals.Controls
                With ctrl5
                    If TypeOf ctrl5 Is TextBox Then
                        ctrl5.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
                    End If
                    If TypeOf ctrl5 Is TextBox Then
                        ctrl5.ForeColor = colorMybaseTextFore
                    End If
                    If TypeOf ctrl5 Is Label Then
                        ctrl5.BackColor = colorMybaseBack
                    End If
                    If TypeOf ctrl5 Is Label Then
                        ctrl5.ForeColor = colorMybaseLabelFore
                    End If
                End With
            Next

            ' In the batch, optical and timber panels the text boxes get the plain base
            ' background, not the darker shade used in the panels above.
            For Each ctrl6 In panelItemBatchDetail.Controls
                With ctrl6
                    If TypeOf ctrl6 Is TextBox Then
                        ctrl6.BackColor = colorMybaseBack
                    End If
                    If TypeOf ctrl6 Is TextBox Then
                        ctrl6.ForeColor = colorMybaseTextFore
                    End If
                    If TypeOf ctrl6 Is Label Then
                        ctrl6.BackColor = colorMybaseBack
                    End If
                    If TypeOf ctrl6 Is Label Then
                        ctrl6.ForeColor = colorMybaseLabelFore
                    End If
                    ' This runs after the label colouring, so any control whose name contains
                    ' "lbl" ends up with the text colour, whatever its type.
                    If InStr(ctrl6.Name, "lbl") > 0 Then
                        ctrl6.ForeColor = colorMybaseTextFore
                    End If
                End With
            Next

            For Each ctrl7 In panelOptical.Controls
                With ctrl7
                    If TypeOf ctrl7 Is TextBox Then
                        ctrl7.BackColor = colorMybaseBack
                    End If
                    If TypeOf ctrl7 Is TextBox Then
                        ctrl7.ForeColor = colorMybaseTextFore
                    End If
                    If TypeOf ctrl7 Is Label Then
                        ctrl7.BackColor = colorMybaseBack
                    End If
                    If TypeOf ctrl7 Is Label Then
                        ctrl7.ForeColor = colorMybaseLabelFore
                    End If
                End With
            Next
            For Each ctrl8 In panelTimber.Controls
                With ctrl8
                    If TypeOf ctrl8 Is TextBox Then
                        ctrl8.BackColor = colorMybaseBack
                    End If
                    If TypeOf ctrl8 Is TextBox Then
                        ctrl8.ForeColor = colorMybaseTextFore
                    End If
                    If TypeOf ctrl8 Is Label Then
                        ctrl8.BackColor = colorMybaseBack
                    End If
                    If TypeOf ctrl8 Is Label Then
                        ctrl8.ForeColor = colorMybaseLabelFore
                    End If
                End With
            Next

            ' When sale auto-import is enabled, the footer shows the live automation state in
            ' green or red instead of the transaction title.
            If Setting.AutoImportAutomation = "Y" And mdistype(TFindex) = "S" Then
                If AutoImportSaleAutomation = "yes" Then
                    lblTransTitleFooter.Text = "Automation: ON"
                    lblTransTitleFooter.ForeColor = Color.Green
                Else
                    lblTransTitleFooter.Text = "Automation: OFF"
                    lblTransTitleFooter.ForeColor = Color.Red
                End If
            Else
                lblTransTitleFooter.Text = MyTransTitle
            End If
            panelCommand.Visible = False

            ' From the second window on, the title adds the window number. For example, TFindex 2
            ' gives MyTransTitle & "---> Window 2".
            lblTitle.Text = MyTransTitle & IIf(TFindex > 1, "---> Window " & TFindex, "")

            lblTitle.Left = 0
            lblTitle.Top = 0

            LblClose.Height = lblTitle.Height
            ' The close label is right-aligned with a 15-pixel margin and matches the title
            ' height; the store label is then placed just to its left.
            LblClose.Left = Me.Width - LblClose.Width - 15
            LblClose.Top = 0

            ' The company name is written only when the Store setting is 1 or less. Each "&" is
            ' doubled so the label shows it as a character instead of treating it as a mnemonic
            ' marker. The short name is added in parentheses only when it is not empty.
            If Val(Setting.Store) <= 1 Then lblStore.Text = Replace(compname, "&", "&&") & IIf(compshort.Length > 0, " (" & compshort & ")", "")

            lblStore.Left = LblClose.Left - lblStore.Width - 5

            MyTranOtherDetails.MyIssueTime = String.Empty
            MyTranOtherDetails.MyDispTime = String.Empty


            ' The header panel starts directly under the title strip and spans the form.
            ' Load_DGV_Header is called only after the panel has its final width.
            panelHeader.Left = 0
            panelHeader.Width = Me.Width
            panelHeader.BackColor = BackColor
            panelHeader.Top = lblTitle.Height
            Load_DGV_Header()

            lblBillDate.Top = 0
            lblBillDate.Left = 5
            ' Row one of the header is built left to right. Each colon label starts where the
            ' label before it ends, and each text box starts where its colon ends.
            LblColon11.Left = lblBillDate.Left + lblBillDate.Width
            LblColon11.Top = lblBillDate.Top

            txtBillDate.BackColor = BackColor
            ' The stock-receive date appears only for "P", "C" and "D" entries, and only when the
            ' StockReceiveDate setting is "Y".
            If (mdistype(TFindex) = "P" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D") And Setting.StockReceiveDate = "Y" Then
                txtStockRecDate.Visible = True
                txtStockRecDate.BackColor = BackColor
            Else
                txtStockRecDate.Visible = False
            End If

            txtBillDate.Top = lblBillDate.Top
            txtBillDate.Left = LblColon11.Left + LblColon11.Width
            ' The stock date box always gets a position right of the bill date, even when it is
            ' hidden.
            txtStockRecDate.Left = txtBillDate.Left + txtBillDate.Width + 10
            txtStockRecDate.Top = txtBillDate.Top

            If UserPower.BackDateBillingAllowed = "N" Then
                txtBillDate.ReadOnly = True
            Else
                txtBillDate.ReadOnly = False
            End If
            lblBillToName.Top = lblBillDate.Top
            ' For petrol pumps, and for restaurants opened from the pending form, "Bill To"
            ' follows the bill date directly. In every other case it is placed after the
            ' stock-receive date box, whether or not that box is visible.
            If InStr(comptype, "PETROL PUMP") > 0 Or (InStr(comptype, "RESTAURANT") > 0 AndAlso meLoadFrom = "PendingChallanBillForm") Then
                lblBillToName.Left = txtBillDate.Left + txtBillDate.Width + 20
            Else
                lblBillToName.Left = txtStockRecDate.Left + txtStockRecDate.Width + 20
            End If
            LblColon12.Left = lblBillToName.Left + lblBillToName.Width
            LblColon12.Top = LblColon11.Top
            ' "To" captions are used for the sale-side types and "From" captions for all other
            ' types; a challan uses "Challan" in place of "Bill".
            If mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L" Then
                If MeAsChallan = True Then
                    lblBillToName.Text = "Challan To"
                Else
                    lblBillToName.Text = "Bill To"
                End If
            Else
                If MeAsChallan = True Then
                    lblBillToName.Text = "Challan From"
                Else
                    lblBillToName.Text = "Bill From"
                End If
            End If

            txtBillToCode.Top = txtBillDate.Top
            txtBillToName.Top = txtBillDate.Top
            txtBillToCode.Left = LblColon12.Left + LblColon12.Width
            txtBillToCode.BackColor = BackColor
            txtBillToCode.Text = ""
            ' With BillToLedger "C", a code box is shown and the name box follows it. Otherwise
            ' the code box is hidden and the name box takes its place. In both cases the name box
            ' stretches to the right edge of the form and is read-only.
            If Setting.BillToLedger = "C" Then
                txtBillToName.Left = txtBillToCode.Left + txtBillToCode.Width + 5
            Else
                txtBillToCode.Visible = False
                txtBillToName.Left = txtBillToCode.Left
            End If
            txtBillToName.Visible = True
            txtBillToName.Width = Me.Width - txtBillToName.Left
            txtBillToName.BackColor = BackColor
            txtBillToName.ReadOnly = True
            txtBillToName.Text = ""

            If MeAsChallan = True Then
                lblBillNo.Text = "Challan No."
            Else
                lblBillNo.Text = "Bill No."
            End If
            ' Row two of the header is fixed at Top 28 and lines up under the bill date column.
            lblBillNo.Top = 28
            lblBillNo.Left = lblBillDate.Left
            LblColon21.Left = lblBillNo.Left + lblBillNo.Width
            LblColon21.Top = lblBillNo.Top

            ' An entry-number box goes before the bill number when EntryNoinBill is "P" on "P"
            ' entries, or "R" on "P", "B", "Q" or "C" entries. The bill number then stretches up
            ' to 5 pixels short of the salesman label.
            If (Setting.EntryNoinBill = "P" And mdistype(TFindex) = "P") Or (Setting.EntryNoinBill = "R" And (mdistype(TFindex) = "P" Or mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "C")) Then
                txtBillEntryNo.Left = LblColon21.Left + LblColon21.Width
                txtBillNo.Left = txtBillEntryNo.Left + txtBillEntryNo.Width + 2
                txtBillNo.Width = lblSalesMan.Left - txtBillNo.Left - 5
            Else
                ' For token-based numbering on a sale bill or an "L" challan, the entry number
                ' goes 10 pixels to the right of the bill number. In all other cases the entry
                ' number is hidden and the bill number runs up to the "Bill To" column.
                If Not Setting.TokenBases = "N" And ((mdistype(TFindex) = "S" And MeAsChallan = False) Or (mdistype(TFindex) = "L" And MeAsChallan = True)) Then
                    txtBillNo.Left = txtBillDate.Left
                    txtBillEntryNo.Left = txtBillNo.Width + txtBillNo.Left + 10
                Else
                    txtBillNo.Left = txtBillDate.Left
                    txtBillEntryNo.Visible = False
                    txtBillNo.Width = lblBillToName.Left - txtBillNo.Left
                End If
            End If
            txtBillNo.Top = lblBillNo.Top
            txtBillEntryNo.Top = txtBillNo.Top
            txtBillNo.BackColor = BackColor
            txtBillNo.Text = MyTransNo

            txtType.Top = lblBillNo.Top
            ' The type box is right-aligned with a 5-pixel margin, and its colon and label are
            ' placed to its left.
            txtType.Left = Me.Width - txtType.Width - 5
            LblColon24.Left = txtType.Left - LblColon24.Width
            LblColon24.Top = lblType.Top
            lblType.Top = lblBillNo.Top
            lblType.Left = LblColon24.Left - lblType.Width
            ' The type always starts as "LOCAL". It can be edited only when AskVatType is "Y" or
            ' equals the current type code.
            If Setting.AskVatType = "Y" Or Setting.AskVatType = mdistype(TFindex) Then
                txtType.Text = "LOCAL"
                txtType.Enabled = True
            Else
                txtType.Text = "LOCAL"
                txtType.Enabled = False
            End If

            txtStatus.Top = txtBillNo.Top
            ' The status box is placed to the left of the type label, and its own colon and label
            ' are placed to its left in turn, so the row is built from the right.
            txtStatus.Left = lblType.Left - txtStatus.Width - 5
            LblColon23.Left = txtStatus.Left - LblColon23.Width
            LblColon23.Top = lblBillNo.Top
            lblStatus.Top = lblBillNo.Top
            lblStatus.Left = LblColon23.Left - lblStatus.Width
            txtStatus.BackColor = BackColor
            txtStatus.ReadOnly = True
            If mdistype(TFindex) = "P" Or mdistype(TFindex) = "D" Then
                ' "C" gives CASH, "R" gives CREDIT, and any other value, including blank, gives
                ' SPLIT. "P" and "D" entries read the purchase setting; all others read the
                ' general one.
                txtStatus.Text = IIf(Setting.StatusforPurchase = "C", "CASH", IIf(Setting.StatusforPurchase = "R", "CREDIT", "SPLIT"))
            Else
                txtStatus.Text = IIf(Setting.Status = "C", "CASH", IIf(Setting.Status = "R", "CREDIT", "SPLIT"))
            End If

            txtSalesMan.Top = txtBillNo.Top
            lblSalesMan.Top = lblBillNo.Top
            lblSalesMan.Left = lblBillToName.Left
            LblColon22.Left = lblSalesMan.Left + lblSalesMan.Width
            LblColon22.Top = lblSalesMan.Top
            lblSalesMan.Text = Trim(Setting.SalManHeading)
            txtSalesMan.Left = LblColon22.Left + LblColon22.Width
            txtSalesMan.BackColor = BackColor
            txtSalesMan.Text = ""
            ' The salesman box runs from the "Bill To" column to 5 pixels short of the status
            ' label, so it depends on lblStatus having been placed just above.
            txtSalesMan.Width = lblStatus.Left - txtSalesMan.Left - 5

            ' The header height grows with each optional row: 58 for two rows, 83 with the patient
            ' row, and 110 with the doctor row. The party address block further down can replace
            ' this value again.
            panelHeader.Height = 58
            Dim myReturnCaption As String = String.Empty
            ' The extra customer rows apply to the sale-side types, and also to any type when
            ' CustomerDetailInReceive is "Y".
            If mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L" Or Setting.CustomerDetailInReceive = "Y" Then
                If Setting.AskPatient = "Y" Then
                    panelHeader.Height = 83
                    lblGeneralHed1.Top = 56
                    ' With CustomerMobileFirst "Y", the mobile field takes the bill-date column
                    ' and the name field takes the "Bill To" column; otherwise the two swap
                    ' places. The third field always sits under the status column.
                    If Setting.CustomerMobileFirst = "Y" Then
                        lblGeneralHed2.Left = lblBillDate.Left
                        lblGeneralHed2.Text = Trim(Setting.PatientMobileHed)
                        lblGeneralHed2.Width = lblBillDate.Width
                        LblColon32.Left = lblGeneralHed2.Left + lblGeneralHed2.Width
                        LblColon32.Top = lblGeneralHed2.Top
                        txtGeneral2.Left = txtBillDate.Left
                        txtGeneral2.BackColor = BackColor
                        txtGeneral2.Text = ""

                        lblGeneralHed1.Left = lblBillToName.Left
                        lblGeneralHed1.Text = Trim(Setting.PatientNameHed)
                        lblGeneralHed1.Width = lblBillToName.Width
                        LblColon31.Left = lblGeneralHed1.Left + lblGeneralHed1.Width
                        LblColon31.Top = lblGeneralHed1.Top
                        txtGeneral1.Left = txtBillToCode.Left
                        txtGeneral1.BackColor = BackColor
                        txtGeneral1.Text = ""

                        ' Each first field stretches up to 5 pixels short of the next label, and
                        ' the second field stretches to the status label.
                        txtGeneral2.Width = lblGeneralHed1.Left - txtGeneral2.Left - 5
                        txtGeneral1.Width = lblStatus.Left - txtGeneral1.Left - 5
                    Else
                        lblGeneralHed1.Left = lblBillDate.Left
                        lblGeneralHed1.Text = Trim(Setting.PatientNameHed)
                        LblColon31.Left = lblGeneralHed1.Left + lblGeneralHed1.Width
                        LblColon31.Top = lblGeneralHed1.Top
                        txtGeneral1.Left = txtBillDate.Left
                        txtGeneral1.BackColor = BackColor
                        txtGeneral1.Text = ""

                        lblGeneralHed2.Left = lblBillToName.Left
                        lblGeneralHed2.Text = Trim(Setting.PatientMobileHed)
                        LblColon32.Left = lblGeneralHed2.Left + lblGeneralHed2.Width
                        LblColon32.Top = lblGeneralHed2.Top
                        txtGeneral2.Left = txtBillToCode.Left
                        txtGeneral2.BackColor = BackColor
                        txtGeneral2.Text = ""

                        txtGeneral2.Width = lblStatus.Left - txtGeneral2.Left - 5
                        txtGeneral1.Width = lblGeneralHed2.Left - txtGeneral1.Left - 5
                    End If

                    lblGeneralHed3.Left = lblStatus.Left
                    lblGeneralHed3.Text = Trim(Setting.PatientAddHed)
                    LblColon33.Left = lblGeneralHed3.Left + lblGeneralHed3.Width
                    LblColon33.Top = lblGeneralHed3.Top
                    txtGeneral3.Left = txtStatus.Left
                    txtGeneral3.BackColor = BackColor
                    txtGeneral3.Text = ""

                    ' For petrol pumps the header is rearranged. The name field moves into row one
                    ' in the "Bill To" slot, the other two patient fields move up to row two, and
                    ' "Bill To", salesman, status and type move down to the row at Top 56. The
                    ' name field also gets autocomplete suggestions from autoCompleteVehileNo.
                    If InStr(comptype, "PETROL PUMP") > 0 Then
                        lblGeneralHed1.Top = lblBillDate.Top
                        lblGeneralHed1.Left = lblBillToName.Left
                        lblGeneralHed1.Width = lblBillToName.Width
                        LblColon31.Left = lblGeneralHed1.Left + lblGeneralHed1.Width
                        LblColon31.Top = lblGeneralHed1.Top
                        txtGeneral1.Top = lblGeneralHed1.Top
                        txtGeneral1.Left = txtBillToName.Left

                        lblGeneralHed2.Top = lblBillNo.Top
                        LblColon32.Top = lblGeneralHed2.Top
                        txtGeneral2.Top = lblGeneralHed2.Top

                        lblGeneralHed3.Top = lblGeneralHed2.Top
                        LblColon33.Top = lblGeneralHed3.Top
                        txtGeneral3.Top = lblGeneralHed2.Top

                        lblBillToName.Top = 56
                        lblBillToName.Left = lblBillDate.Left
                        lblBillToName.Width = lblBillDate.Width
                        LblColon12.Left = lblBillToName.Left + lblBillToName.Width
                        LblColon12.Top = lblBillToName.Top
                        txtBillToName.Top = lblBillToName.Top
                        txtBillToName.Left = LblColon12.Left + LblColon12.Width
                        ' In this layout the bill-to name box stops at the status label instead of
                        ' running to the form edge.
                        txtBillToName.Width = lblStatus.Left - txtBillToName.Left

                        txtType.Top = lblBillToName.Top
                        txtType.Left = Me.Width - txtType.Width - 5
                        LblColon24.Left = txtType.Left - LblColon24.Width
                        lblType.Top = lblBillToName.Top
                        LblColon24.Top = lblType.Top
                        lblType.Left = LblColon24.Left - lblType.Width

                        txtStatus.Top = txtBillToName.Top
                        txtStatus.Left = lblType.Left - txtStatus.Width - 5
                        LblColon23.Left = txtStatus.Left - LblColon23.Width
                        lblStatus.Top = lblBillToName.Top
                        LblColon23.Top = lblStatus.Top
                        lblStatus.Left = LblColon23.Left - lblStatus.Width

                        txtSalesMan.Top = txtBillToName.Top
                        lblSalesMan.Top = lblBillToName.Top
                        lblSalesMan.Left = lblGeneralHed1.Left
                        LblColon22.Left = lblSalesMan.Left + lblSalesMan.Width
                        LblColon22.Top = lblSalesMan.Top
                        txtSalesMan.Left = LblColon22.Left + LblColon22.Width

                        txtSalesMan.Width = lblStatus.Left - txtSalesMan.Left - 5
                        txtGeneral1.AutoCompleteMode = AutoCompleteMode.Suggest
                        txtGeneral1.AutoCompleteSource = AutoCompleteSource.CustomSource
                        txtGeneral1.AutoCompleteCustomSource = autoCompleteVehileNo

                    End If

                Else
                    lblGeneralHed1.Visible = False
                    txtGeneral1.Visible = False
                    lblGeneralHed2.Visible = False
                    txtGeneral2.Visible = False
                    lblGeneralHed3.Visible = False
                    txtGeneral3.Visible = False
                    LblColon31.Visible = False
                    LblColon32.Visible = False
                    LblColon33.Visible = False
                End If
                ' The doctor row uses the same three-column pattern as the patient row: date
                ' column, "Bill To" column and status column. Its second field stretches to the
                ' status label.
                If Setting.AskDoctor = "Y" Then
                    panelHeader.Height = 110
                    lblGeneralHed4.Left = lblBillDate.Left
                    lblGeneralHed4.Text = Trim(Setting.DoctorNameHed)
                    LblColon41.Left = lblGeneralHed4.Left + lblGeneralHed4.Width
                    LblColon41.Top = lblGeneralHed4.Top
                    txtGeneral4.Left = txtBillDate.Left
                    txtGeneral4.BackColor = BackColor
                    txtGeneral4.Text = ""

                    lblGeneralHed5.Left = lblBillToName.Left
                    lblGeneralHed5.Text = Trim(Setting.DoctorRefHed)
                    LblColon42.Left = lblGeneralHed5.Left + lblGeneralHed5.Width
                    LblColon42.Top = lblGeneralHed5.Top
                    txtGeneral5.Left = txtBillToCode.Left
                    txtGeneral5.BackColor = BackColor
                    txtGeneral5.Text = ""

                    lblGeneralHed6.Left = lblStatus.Left
                    lblGeneralHed6.Text = Trim(Setting.DoctorAddHed)
                    LblColon43.Left = lblGeneralHed6.Left + lblGeneralHed6.Width
                    LblColon43.Top = lblGeneralHed6.Top
                    txtGeneral6.Left = txtStatus.Left
                    txtGeneral6.BackColor = BackColor
                    txtGeneral6.Text = ""

                    txtGeneral5.Width = lblStatus.Left - txtGeneral5.Left - 5

                    myDoctor_LoadinTransactio(True)
                Else
                    lblGeneralHed4.Visible = False
                    txtGeneral4.Visible = False
                    lblGeneralHed5.Visible = False
                    txtGeneral5.Visible = False
                    lblGeneralHed6.Visible = False
                    txtGeneral6.Visible = False
                    LblColon41.Visible = False
                    LblColon42.Visible = False
                    LblColon43.Visible = False
                End If
                ' The return combo always gets four items, with the plain caption at index 0. The
                ' SelectedIndex = 0 call further down depends on this list having been filled
                ' first.
                myReturnCaption = "SALE"
                cmbReturn.Items.Clear()
                cmbReturn.Items.Add(myReturnCaption)
                cmbReturn.Items.Add(myReturnCaption & " RETURN")
                cmbReturn.Items.Add(myReturnCaption & " RETURN SCRAPE")
                cmbReturn.Items.Add("REPLACE ISSUE")
            Else
                ' For purchase-side types every patient and doctor field is hidden, because this
                ' branch does not lay them out.
                myReturnCaption = "PURCHASE"
                cmbReturn.Items.Clear()
                cmbReturn.Items.Add(myReturnCaption)
                cmbReturn.Items.Add(myReturnCaption & " RETURN")
                cmbReturn.Items.Add(myReturnCaption & " RETURN SCRAPE")
                cmbReturn.Items.Add("REPLACE RECEIVE")
                lblGeneralHed1.Visible = False
                txtGeneral1.Visible = False
                lblGeneralHed2.Visible = False
                txtGeneral2.Visible = False
                lblGeneralHed3.Visible = False
                txtGeneral3.Visible = False
                lblGeneralHed4.Visible = False
                txtGeneral4.Visible = False
                lblGeneralHed5.Visible = False
                txtGeneral5.Visible = False
                lblGeneralHed6.Visible = False
                txtGeneral6.Visible = False
                LblColon31.Visible = False
                LblColon32.Visible = False
                LblColon33.Visible = False
                LblColon41.Visible = False
                LblColon42.Visible = False
                LblColon43.Visible = False
            End If

            ' "A" shows only the party address, "O" only the outstanding balance, and "B" both;
            ' any other value hides both. The header height set here replaces the heights chosen
            ' above, using 110 when the patient row is shown and 80 otherwise.
            If Setting.PartyAddOutinBill = "A" Or Setting.PartyAddOutinBill = "O" Or Setting.PartyAddOutinBill = "B" Then

                If Setting.AskPatient = "Y" And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L" Or Setting.CustomerDetailInReceive = "Y") Then
                    panelHeader.Height = 110
                Else
                    panelHeader.Height = 80
                End If

                ' The address reuses lblGeneralHed4 and its colon with the caption "Address". The
                ' address text sits on the doctor row when patients are asked for, and on the
                ' patient row otherwise.
                If Setting.PartyAddOutinBill <> "O" Then
                    lblGeneralHed4.Visible = True
                    lblGeneralHed4.Left = lblBillDate.Left
                    LblColon41.Left = lblGeneralHed4.Left + lblGeneralHed4.Width
                    LblColon41.Top = lblGeneralHed4.Top
                    LblColon41.Visible = True

                    lblGeneralHed4.Text = "Address"
                    lblPartyAddress.Visible = True
                    lblPartyAddress.Left = txtBillDate.Left
                    lblPartyAddress.BackColor = BackColor
                    lblPartyAddress.Text = ""
                    ' At first the address leaves room for the outstanding label. When the
                    ' outstanding label is also shown, the width is set again below so the address
                    ' reaches 5 pixels from the right edge.
                    lblPartyAddress.Width = Me.Width - lblPartyAddress.Left - lblPartyOutStanding.Width

                    If Setting.AskPatient = "Y" Then
                        lblPartyAddress.Top = lblGeneralHed4.Top
                    Else
                        lblPartyAddress.Top = lblGeneralHed1.Top

                    End If
                Else
                    lblGeneralHed4.Visible = False
                    lblPartyAddress.Visible = False
                End If

                ' The outstanding balance is shown in red near the right edge, on the "Bill To"
                ' row. For petrol pumps it moves to the address row instead.
                If Setting.PartyAddOutinBill <> "A" Then
                    lblPartyOutStanding.Visible = True
                    lblPartyOutStanding.Left = Me.Width - lblPartyOutStanding.Width - 35
                    lblPartyOutStanding.BackColor = BackColor
                    lblPartyOutStanding.ForeColor = Color.Red
                    lblPartyOutStanding.Text = ""
                    lblPartyOutStanding.Top = lblBillToName.Top
                    lblPartyAddress.Width = Me.Width - lblPartyAddress.Left - 5
                Else
                    lblPartyOutStanding.Visible = False
                End If

                If InStr(comptype, "PETROL PUMP") > 0 Then
                    lblPartyOutStanding.Top = lblPartyAddress.Top
                End If

            Else
                lblPartyAddress.Visible = False
                lblPartyOutStanding.Visible = False

            End If

            ' Popups are centred horizontally on the form and vertically on mainheight2. For
            ' example, a form width of 1366 and a panel width of 400 give Left (1366 - 400) / 2 =
            ' 483.
            panelExciseDetail.Left = (Me.Width - panelExciseDetail.Width) / 2
            panelExciseDetail.Top = (mainheight2 - panelExciseDetail.Height) / 2
            panelExciseDetail.Visible = False
            txtExciseOn.Text = "Yes"
            ' The excise figures are shown with three decimals. Val turns a blank setting into
            ' 0.000.
            txtExciseMrp.Text = Format(Val(Setting.ExciseMrp), "0.000")
            txtBED.Text = Format(Val(Setting.ExciseBED), "0.000")
            txtEC.Text = Format(Val(Setting.ExciseEC), "0.000")
            txtHEC.Text = Format(Val(Setting.ExciseHEC), "0.000")
            ' When excise is on and the user is not asked, or during an automatic re-save, the
            ' default excise values and their fixed head codes are copied into the working fields
            ' right away.
            If Setting.Excise = "Y" And (Setting.ExciseAsk = "N" Or meAutoReSave = "yes") Then
                myExciseOn = txtExciseOn.Text
                myExciseMRP = Setting.ExciseMrp
                myExciseBEDHed = "162"
                myExciseBED = Setting.ExciseBED
                myExciseECHed = "163"
                myExciseEC = Setting.ExciseEC
                myExciseHECHed = "164"
                myExciseHEC = Setting.ExciseHEC
            End If
            ' The store and challan popups are centred across the form and start 10 pixels above
            ' the bottom of the header, so they overlap it.
            panelStore.Left = (Me.Width - panelStore.Width) / 2
            panelStore.Top = panelHeader.Top + panelHeader.Height - 10
            panelStore.Visible = False

            panelChallan.Left = (Me.Width - panelChallan.Width) / 2
            panelChallan.Top = panelHeader.Top + panelHeader.Height - 10
            panelChallan.Visible = False


            panelHeaderItem.Left = 0
            panelHeaderItem.Width = Me.Width
            ' The item heading strip starts one pixel inside the header's bottom edge. Its colour
            ' is the base colour darkened by 50 per channel and clamped at 0; for example, R 40
            ' gives 0 and R 200 gives 150.
            panelHeaderItem.Top = panelHeader.Top + panelHeader.Height - 1

            panelHeaderItem.BackColor = ColorTranslator.FromOle(RGB(IIf(colorMybaseBack.R >= 50, colorMybaseBack.R - 50, 0), IIf(colorMybaseBack.G >= 50, colorMybaseBack.G - 50, 0), IIf(colorMybaseBack.B >= 50, colorMybaseBack.B - 50, 0)))

            getHeading_Caption()
            panelItemDetail.Width = Me.Width
            panelItemDetail.BackColor = BackColor
            panelItemDetail.Left = 0
            ' The item detail panel follows the heading strip with a one-pixel overlap. Its height
            ' is set near the end, once the totals panel has its Top.
            panelItemDetail.Top = panelHeaderItem.Top + panelHeaderItem.Height - 1
            panelItemTaxDetail.Visible = False
            panelItemTaxDetail.Left = (Me.Width - panelItemTaxDetail.Width) / 2
            ' The tax popup is placed 5 pixels below a point that is DGV.Top below the top of the
            ' item detail panel.
            panelItemTaxDetail.Top = DGV.Top + panelItemDetail.Top + 5

            If Setting.LBT = "Y" Then
                lblLbtHead.Visible = True
                txtItemDetailLBT.Visible = True

            Else
                lblLbtHead.Visible = False
                txtItemDetailLBT.Visible = False

            End If
            ' Choosing index 0 sets the combo to the plain SALE or PURCHASE caption before it is
            ' hidden.
            cmbReturn.SelectedIndex = 0
            cmbReturn.Visible = False
            txtItemCode.Text = ""
            txtItemName.Text = ""
            txtItemPacking.Text = ""
            txtItemBatch.Text = ""
            txtItemQty1.Text = "0"
            ' The zero texts follow the decimal setting. For example, Deci 2 gives "0.00", and
            ' Deci 0 gives "0.".
            txtItemQty.Text = "0." & StrDup(Setting.Deci, "0")
            txtItemQtyFree.Text = "0." & StrDup(Setting.Deci, "0")
            If mdistype(TFindex) = "S" Then
                ' The rate's decimals depend on the entry group. For example, a DecimalSales of 3
                ' formats zero as "0.000". Types outside the four groups keep the rate text they
                ' already had, and the cost box copies whatever the rate shows.
                txtItemRate.Text = Format(0, "0." & StrDup(CInt(Val(Setting.DecimalSales)), "0"))
            ElseIf mdistype(TFindex) = "P" Then
                txtItemRate.Text = Format(0, "0." & StrDup(CInt(Val(Setting.DecimalPurchase)), "0"))
            ElseIf mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L" Or mdistype(TFindex) = "V" Then ' Issue Types

                txtItemRate.Text = Format(0, "0." & StrDup(CInt(Val(Setting.DecimalIssues)), "0"))
            ElseIf mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D" Or mdistype(TFindex) = "X" Then  'Recieve Types

                txtItemRate.Text = Format(0, "0." & StrDup(CInt(Val(Setting.DecimalReceives)), "0"))
            End If

            txtItemCost.Text = txtItemRate.Text
            txtItemDis1.Text = "0." & StrDup(myDecimalDiscount, "0")
            txtItemDis2.Text = "0." & StrDup(myDecimalDiscount, "0")
            txtItemAmount.Text = "0." & StrDup(Setting.Deci, "0")

            txtItemCode.BackColor = BackColor
            txtItemName.BackColor = BackColor
            txtItemPacking.BackColor = BackColor
            txtItemBatch.BackColor = BackColor
            txtItemExpMonth.BackColor = BackColor
            txtItemMfgMonth.BackColor = BackColor
            txtItemQty1.BackColor = BackColor
            txtItemQty.BackColor = BackColor
            txtItemQtyFree.BackColor = BackColor
            txtItemRate.BackColor = BackColor
            txtItemCost.BackColor = BackColor
            txtItemDis1.BackColor = BackColor
            txtItemDis2.BackColor = BackColor
            txtItemAmount.BackColor = BackColor

            ' "N" gives a month-year mask and "Y" a day-month-year mask; any other value leaves
            ' the existing mask.
            If Setting.ExpiryInDateFormat = "N" Then
                txtItemExpMonth.Mask = "00-0000"
            ElseIf Setting.ExpiryInDateFormat = "Y" Then
                txtItemExpMonth.Mask = "00-00-0000"

            End If
            If Setting.MfdInDateFormat = "N" Then
                txtItemMfgMonth.Mask = "00-0000"
            ElseIf Setting.MfdInDateFormat = "Y" Then
                txtItemMfgMonth.Mask = "00-00-0000"
            End If
            ' The bottom bar is built from the form's bottom edge upward: the command panel first,
            ' then the 80-high bottom panel, the zero-high hot-key strip and the totals panel,
            ' each overlapping the one below by a pixel. Every Top here reads the Top set just
            ' before it.
            panelCommand.Top = Me.Height - panelCommand.Height + 3
            panelCommand.Left = (Me.Width - panelCommand.Width) / 2

            panelBottom.Height = 80
            panelBottom.Left = 0
            panelBottom.Top = panelCommand.Top - panelBottom.Height + 1
            panelBottom.Width = Me.Width
            panelBottom.BackColor = colorMybaseBack
            lblNetAmount.Text = "0." & StrDup(Setting.Deci, "0")
            ' The net amount is right-aligned inside the bottom panel with a 5-pixel bottom
            ' margin. Its heading sits to its left, and the two old-bill labels are stacked to the
            ' left of the heading.
            lblNetAmount.Left = Me.Width - lblNetAmount.Width
            lblNetAmount.Top = panelBottom.Height - lblNetAmount.Height - 5

            lblNetAmount.ForeColor = colorMybaseTextFore
            lblBillAmountHeader.Left = lblNetAmount.Left - lblBillAmountHeader.Width
            lblBillAmountHeader.Top = panelBottom.Height - lblBillAmountHeader.Height - 5
            lblOldBillAmountHed.Left = lblBillAmountHeader.Left - lblOldBillAmountHed.Width - 5
            lblOldBillAmountAmt.Left = lblBillAmountHeader.Left - lblOldBillAmountAmt.Width - 5
            lblOldBillAmountAmt.Top = panelBottom.Height - lblOldBillAmountAmt.Height - 2
            lblOldBillAmountHed.Top = lblOldBillAmountAmt.Top - lblOldBillAmountHed.Height - 2
            lblOldBillAmountHed.Visible = False
            lblOldBillAmountAmt.Visible = False


            lblChallanMulit.Visible = False
            txtRoundOff.Enabled = False

            panelHotKeys.Height = 0
            panelHotKeys.Left = 0
            panelHotKeys.Top = panelBottom.Top - panelHotKeys.Height + 1
            panelHotKeys.Width = Me.Width
            panelHotKeys.BackColor = ColorTranslator.FromOle(RGB(IIf(colorMybaseBack.R >= 50, colorMybaseBack.R - 50, 0), IIf(colorMybaseBack.G >= 50, colorMybaseBack.G - 50, 0), IIf(colorMybaseBack.B >= 50, colorMybaseBack.B - 50, 0)))
            lblStoreItemWise.Left = 0
            lblStoreItemWise.ForeColor = colorMybaseTextFore
            If Setting.StoreAsk = "I" Then
                lblStoreItemWise.Visible = False
            End If

            OldDeal_DGV.Left = 0
            OldDeal_DGV.Top = panelBottom.Top + 1
            ' The old-deal grid covers the bottom panel except the net amount area, and it is 100
            ' pixels taller than that panel. It starts hidden and disabled.
            OldDeal_DGV.Width = panelBottom.Width - lblNetAmount.Width - lblBillAmountHeader.Width
            OldDeal_DGV.Height = panelBottom.Height + 100
            OldDeal_DGV.Enabled = False
            OldDeal_DGV.Visible = False

            panelTotals.Enabled = False
            ' The totals panel sits right-aligned above the hot-key strip. The centre and quantity
            ' panels are chained to its left, each 175 wide and overlapping by a pixel. For
            ' example, totals at Left 1000 put the centre panel at 826 and the quantity panel at
            ' 652.
            panelTotals.Top = panelHotKeys.Top - panelTotals.Height + 1
            panelTotals.Left = Me.Width - panelTotals.Width

            panelTotals.BackColor = BackColor

            panelBottomCentre.Width = 175
            panelBottomCentre.Left = panelTotals.Left - panelBottomCentre.Width + 1
            panelBottomCentre.Top = panelTotals.Top
            lblCentre.Text = ""

            panelTotalQtys.Width = 175
            panelTotalQtys.Left = panelBottomCentre.Left - panelTotalQtys.Width + 1
            panelTotalQtys.Top = panelBottomCentre.Top

            DGV_QTY.Rows.Clear()

            lblTotalSub.BackColor = BackColor
            lblTotalSub.Text = "0." & StrDup(Setting.Deci, "0")
            lblTotalSub.ForeColor = colorMybaseTextFore

            lblTotalItemDiscount.BackColor = BackColor
            lblTotalItemDiscount.Text = "0." & StrDup(Setting.Deci, "0")
            lblTotalItemDiscount.ForeColor = colorMybaseTextFore

            txtBillDis1Per.BackColor = BackColor
            txtBillDis1Per.Text = "0.000"
            txtBillDis1Amount.BackColor = BackColor
            txtBillDis1Amount.Text = "0." & StrDup(Setting.Deci, "0")
            txtBillDis2Amount.BackColor = BackColor
            txtBillDis2Amount.Text = "0." & StrDup(Setting.Deci, "0")
            txtBillDis2Per.BackColor = BackColor
            txtBillDis2Per.Text = "0.000"

            ' When BillDisHowMany is "2", the first discount pair is moved to start at 50, next to
            ' the "Dis:" heading. Otherwise the second pair is hidden.
            If Setting.BillDisHowMany = "2" Then
                lblBilldisHed.Text = "Dis:"
                txtBillDis1Per.Left = 50
                lblBillDisPerHed1.Left = txtBillDis1Per.Left + txtBillDis1Per.Width
                txtBillDis1Amount.Left = lblBillDisPerHed1.Left + lblBillDisPerHed1.Width
            Else

                txtBillDis2Per.Visible = False
                txtBillDis2Amount.Visible = False
            End If

            txtTotalVat.BackColor = BackColor
            txtTotalVat.Text = "0." & StrDup(Setting.Deci, "0")
            txtTotalVat.ReadOnly = True
            txtOther1Amount.BackColor = BackColor
            txtOther1Amount.Text = "0." & StrDup(Setting.Deci, "0")
            txtOther2Amount.BackColor = BackColor
            txtOther2Amount.Text = "0." & StrDup(Setting.Deci, "0")
            txtOther3Amount.BackColor = BackColor
            txtOther3Amount.Text = "0." & StrDup(Setting.Deci, "0")

            ' The first ledger row whose id matches the configured code supplies the code and the
            ' display name. If no row matches, the loop does not run and both values stay as they
            ' were. Any exception falls back to an empty code and the generic caption.
            If Setting.OtherAddLess1_LedgerCode.Length > 0 Then
                Try
                    For Each drLoad As DataRow In dtLedger.Select("id='" & Setting.OtherAddLess1_LedgerCode & "'")
                        MyOtherLedCode1 = drLoad("id")
                        txtOther1Name.Text = drLoad("lname")
                        Exit For
                    Next
                Catch ex As Exception
                    MyOtherLedCode1 = String.Empty
                    txtOther1Name.Text = "OTHER ADD/LESS"
                End Try
            Else
                MyOtherLedCode1 = String.Empty
                txtOther1Name.Text = "OTHER ADD/LESS"
            End If

            If Setting.OtherAddLess2_LedgerCode.Length > 0 Then
                Try

                    For Each drLoad As DataRow In dtLedger.Select("id='" & Setting.OtherAddLess2_LedgerCode & "'")
                        MyOtherLedCode2 = drLoad("id")
                        txtOther2Name.Text = drLoad("lname")
                        Exit For
                    Next
                Catch ex As Exception
                    MyOtherLedCode2 = String.Empty
                    txtOther2Name.Text = "OTHER ADD/LESS"
                End Try
            Else
                MyOtherLedCode2 = String.Empty
                txtOther2Name.Text = "OTHER ADD/LESS"
            End If

            If Setting.OtherAddLess3_LedgerCode.Length > 0 Then
                Try

                    For Each drLoad As DataRow In dtLedger.Select("id='" & Setting.OtherAddLess3_LedgerCode & "'")
                        MyOtherLedCode3 = drLoad("id")
                        txtOther3Name.Text = drLoad("lname")
                        Exit For
                    Next
                Catch ex As Exception
                    MyOtherLedCode3 = String.Empty
                    txtOther3Name.Text = "OTHER ADD/LESS"
                End Try
            Else
                MyOtherLedCode3 = String.Empty
                txtOther3Name.Text = "OTHER ADD/LESS"
            End If

            txtOtherAddLess1Per.Text = "0.000"
            txtOtherAddLess2Per.Text = "0.000"
            txtOtherAddLess3Per.Text = "0.00"
            ' A percent box, when shown, takes space from the front of its amount box: the amount
            ' moves right and narrows by the same width, so its right edge stays put. For example,
            ' Left 100, width 120 and a percent box 50 wide give Left 150 and width 70. This
            ' assumes the amount box still has its designer size when the method runs.
            If Setting.OtherAddLess1Per = "Y" Then
                txtOtherAddLess1Per.Visible = True
                txtOther1Amount.Width = txtOther1Amount.Width - txtOtherAddLess1Per.Width
                txtOther1Amount.Left = txtOther1Amount.Left + txtOtherAddLess1Per.Width
            Else
                txtOtherAddLess1Per.Visible = False
            End If
            If Setting.OtherAddLess2Per = "Y" Then
                txtOtherAddLess2Per.Visible = True
                txtOther2Amount.Width = txtOther2Amount.Width - txtOtherAddLess2Per.Width
                txtOther2Amount.Left = txtOther2Amount.Left + txtOtherAddLess2Per.Width
            Else
                txtOtherAddLess2Per.Visible = False
            End If
            If Setting.OtherAddLess3Per = "Y" Then
                txtOtherAddLess3Per.Visible = True
                txtOther3Amount.Width = txtOther3Amount.Width - txtOtherAddLess3Per.Width
                txtOther3Amount.Left = txtOther3Amount.Left + txtOtherAddLess3Per.Width
            Else
                txtOtherAddLess3Per.Visible = False
            End If
            ' Optical layouts match any comptype containing "OPTICALS", but timber needs an exact
            ' match. A comptype that matches neither hides both panels.
            If InStr(comptype, "OPTICALS") > 0 Then
                panelOptical.Left = 0
                panelOptical.BackColor = BackColor
                panelOptical.Visible = True
                panelTimber.Visible = False
            ElseIf comptype = "TIMBER MERCHANT" Then
                panelTimber.Left = 0
                panelTimber.BackColor = BackColor
                panelTimber.Visible = True

                ' "F" labels the timber height and length fields in feet; any other value labels
                ' them in inches.
                If uset_TimberHeightType = "F" Then
                    lblHeightHed.Text = "Hgt/Ft:"
                Else
                    lblHeightHed.Text = "Hgt/In:"
                End If
                If uset_TimberLengthType = "F" Then
                    lblLengthHed.Text = "Ln/Ft:"
                Else
                    lblLengthHed.Text = "Ln/In:"
                End If
                panelOptical.Visible = False
            Else
                panelTimber.Visible = False
                panelOptical.Visible = False
            End If
            panelItemBatchDetail.Visible = True
            ' The batch detail panel runs from the left edge to 5 pixels past the start of the
            ' quantity panel, and it has the same top and height as the totals.
            panelItemBatchDetail.Width = panelTotalQtys.Left + 5
            panelItemBatchDetail.Left = 0
            panelItemBatchDetail.Top = panelTotals.Top
            panelItemBatchDetail.BackColor = BackColor
            panelItemBatchDetail.Height = panelTotals.Height
            If InStr(comptype, "OPTICALS") > 0 Then
                panelOptical.Width = panelItemBatchDetail.Width
                ' The optical panel is split at its midpoint. The first and third columns take the
                ' left half and the second and fourth columns start at the middle. For example, a
                ' panel width of 600 puts the second column's heading at 300.
                lblHeadCyl.Left = panelOptical.Width / 2
                txtCyl.Left = lblHeadCyl.Left + lblHeadCyl.Width
                txtCyl.Width = panelOptical.Width - txtCyl.Left - 10
                txtSph.Width = lblHeadCyl.Left - txtSph.Left
                txtAxis.Width = txtSph.Width
                txtAdd.Left = txtCyl.Left
                txtAdd.Width = txtCyl.Width

                lblHeadAdd.Left = lblHeadCyl.Left
                lblSph.Width = txtSph.Width
                lblCyl.Width = txtCyl.Width
                lblCyl.Left = txtCyl.Left
                lblAxis.Width = txtAxis.Width
                lblAdd.Left = txtAdd.Left
                lblAdd.Width = txtAdd.Width
                ' For shoe distributors, the second and third optical boxes become read-only when
                ' their values come from the size or colour masters.
                If Setting.ShoeDistributorsWorking = "Y" Then
                    If Setting.SizeFromSizeMaster = "Y" Then

                        txtCyl.ReadOnly = True

                    End If
                    If Setting.ColorFromColorMaster = "Y" Then

                        txtAxis.ReadOnly = True
                    End If
                End If

            End If
            ' Each heading is cut to 5 or 4 characters, padded with spaces to that length,
            ' upper-cased, and followed by a colon. For example, "Sph" becomes "SPH  :" and
            ' "Sphere" becomes "SPHER:".
            lblHeadSph.Text = UCase(Mid(Setting.HeadSph, 1, 5) & New String(" ", 5 - Len(Mid(Setting.HeadSph, 1, 5))) & ":")
            lblHeadCyl.Text = UCase(Mid(Setting.HeadCyl, 1, 4) & New String(" ", 4 - Len(Mid(Setting.HeadCyl, 1, 4))) & ":")
            lblHeadAxis.Text = UCase(Mid(Setting.HeadAxis, 1, 5) & New String(" ", 5 - Len(Mid(Setting.HeadAxis, 1, 5))) & ":")
            lblHeadAdd.Text = UCase(Mid(Setting.HeadAddd, 1, 4) & New String(" ", 4 - Len(Mid(Setting.HeadAddd, 1, 4))) & ":")

            lblInfo1.BackColor = BackColor
            txtItemBatch.BackColor = BackColor
            txtItemExpMonth.BackColor = BackColor
            txtItemMfgMonth.BackColor = BackColor
            txtItemMrp.BackColor = BackColor
            txtItemBatchColor.BackColor = BackColor
            txtItemChallanNo.BackColor = BackColor
            ' The batch box is right-aligned when its heading is exactly "M.R.P".
            If Setting.BatchHeading = "M.R.P" Then
                txtItemBatch.TextAlign = HorizontalAlignment.Right
            End If
            lblItemTaxDetail.Left = 5
            lblItemTaxDetail.Width = panelItemBatchDetail.Width - 7

            ' Adds the totals panel's Left to the Left of the third amount box inside that panel.
            ' This lines the round-off box up with that amount box when the round-off box is
            ' measured from the form.
            txtRoundOff.Left = panelTotals.Left + txtOther3Amount.Left
            ' The item detail panel fills the space between its Top and the totals panel, so it
            ' can only be sized after the bottom bar is in place.
            panelItemDetail.Height = panelTotals.Top - panelItemDetail.Top + 1

            panelShadow.Visible = False
            ' The save popup is centred using a fixed width of 260 for challans and 180 otherwise,
            ' not the panel's own width.
            If MeAsChallan Then
                panelSave.Left = (Me.Width - 260) / 2
                panelSave.Top = (mainheight2 - panelSave.Height) / 2
                panelSave.Visible = False
            Else
                panelSave.Left = (Me.Width - 180) / 2
                panelSave.Top = (mainheight2 - panelSave.Height) / 2
                panelSave.Visible = False
            End If

            panelExit.Left = (Me.Width - panelExit.Width) / 2
            panelExit.Top = (mainheight2 - panelExit.Height) / 2
            panelExit.Visible = False

            panelDelete.Left = (Me.Width - panelDelete.Width) / 2
            panelDelete.Top = (mainheight2 - panelDelete.Height) / 2
            panelDelete.Visible = False

            panelCancel.Left = (Me.Width - panelCancel.Width) / 2
            panelCancel.Top = (mainheight2 - panelCancel.Height) / 2
            panelCancel.Visible = False

            panelWeldaLio.Left = (Me.Width - panelWeldaLio.Width) / 2
            panelWeldaLio.Top = (mainheight2 - panelWeldaLio.Height) / 2
            panelWeldaLio.Visible = False

            ' The print popup is widened to 525 to make room for the matrix button only on optical
            ' "X" entries with OpticalPowerMatrix "Y"; otherwise it is 459 wide.
            If InStr(comptype, "OPTICAL") > 0 And Setting.OpticalPowerMatrix = "Y" And mdistype(TFindex) = "X" Then
                panelPrint.Width = 525
                btnPrintMatrix.Visible = True
            Else
                panelPrint.Width = 459
                btnPrintMatrix.Visible = False
            End If

            panelPrint.Left = (Me.Width - panelPrint.Width) / 2
            panelPrint.Top = (mainheight2 - panelPrint.Height) / 2
            panelPrint.Visible = False

            ' The "F" format-change hint is added only when PrintFormatAsk is not "Y".
            If Setting.PrintFormatAsk = "Y" Then
                lblPrintQuotes.Text = "If you want more Copies Like 2,3,4,5" & vbNewLine & "Then Press Desired Number on PRINT"
            Else
                lblPrintQuotes.Text = "If you want more Copies Like 2,3,4,5" & vbNewLine & "Then Press Desired Number on PRINT" & vbNewLine & "Press 'F' for Change Format"
            End If

            panelModify.Visible = False
            panelPrintAll.Visible = False
            panelPrintAll.Left = (Me.Width - panelPrintAll.Width) / 2
            panelPrintAll.Top = (mainheight2 - panelPrintAll.Height) / 2


            panelLoadBillDetail.Visible = False
            panelLoadBillDetail.Left = (Me.Width - panelLoadBillDetail.Width) / 2
            panelLoadBillDetail.Top = (mainheight2 - panelLoadBillDetail.Height) / 2

            panelItemRegister.Left = (Me.Width - panelItemRegister.Width) / 2
            panelItemRegister.Top = panelHeaderItem.Top + panelHeaderItem.Height + 50
            panelItemRegister.Visible = False

            panelVolumeDis.Visible = False
            panelVolumeDis.Left = (Me.Width - panelVolumeDis.Width) / 2
            ' Volume discounts apply to every type with "Y", to the sale-side types with "S" and
            ' to the purchase-side types with "P". When none of these applies, the fields keep
            ' their designer visibility.
            If Setting.VolumeDisAsk = "Y" Or (Setting.VolumeDisAsk = "S" And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L")) Or (Setting.VolumeDisAsk = "P" And (mdistype(TFindex) = "P" Or mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D")) Then
                If Setting.VolumeDis1 <> "N" Then
                    txtVDis1.Visible = True
                    lblVDis1Hed.Visible = True
                    txtVDisType1.Visible = True
                    ' "L" shows LumSum, "U" shows UnitWise, and any other non-"N" value shows
                    ' "No".
                    txtVDisType1.Text = IIf(Setting.VolumeDis1 = "L", "LumSum", IIf(Setting.VolumeDis1 = "U", "UnitWise", "No"))
                Else
                    txtVDis1.Visible = False
                    lblVDis1Hed.Visible = False
                    txtVDisType1.Visible = False
                End If
                If Setting.VolumeDis2 <> "N" Then
                    txtVDis2.Visible = True
                    lblVDis2Hed.Visible = True
                    txtVDisType2.Visible = True
                    txtVDisType2.Text = IIf(Setting.VolumeDis2 = "L", "LumSum", IIf(Setting.VolumeDis2 = "U", "UnitWise", "No"))
                Else
                    txtVDis2.Visible = False
                    lblVDis2Hed.Visible = False
                    txtVDisType2.Visible = False
                End If
            End If

            panelItemWise.Left = (Me.Width - panelItemWise.Width) / 2
            panelItemWise.Top = (mainheight2 - panelItemWise.Height) / 2
            panelItemWise.Visible = False

            panelFormula.Left = (Me.Width - panelFormula.Width) / 2
            panelFormula.Top = (mainheight2 - panelFormula.Height) / 2
            panelFormula.Visible = False


            ' These popups are centred on the form's own height rather than on mainheight2. The
            ' import panel is placed 50 pixels higher than the exact centre.
            panelPrintEport.Left = (Me.Width - panelPrintEport.Width) / 2
            panelPrintEport.Top = (Me.Height - panelPrintEport.Height) / 2
            panelPrintEport.Visible = False

            panelImport.Left = (Me.Width - panelImport.Width) / 2
            panelImport.Top = (Me.Height - 100 - panelImport.Height) / 2
            panelImport.Visible = False

            ' With group-wise rate saving on, the rate-change popup is widened from 430 to 566 for
            ' the group button, and it is re-centred afterwards.
            If Setting.SaveRatesGroupWise = "Y" Then
                panelRateChange.Width = 566
                btnRateChangeGroup.Visible = True
            Else
                panelRateChange.Width = 430
                btnRateChangeGroup.Visible = False
            End If
            panelRateChange.Left = (Me.Width - panelRateChange.Width) / 2
            panelRateChange.Top = (Me.Height - panelRateChange.Height) / 2
            panelRateChange.Visible = False

            TxtPOMinimum.Text = "Minimum"
            TxtPOPendingPO.Text = "No"
            TxtPOPendingSO.Text = "No"
            panelPurOrder.Left = (Me.Width - panelPurOrder.Width) / 2
            panelPurOrder.Top = (Me.Height - panelPurOrder.Height) / 2
            panelPurOrder.Visible = False

            panelImportExport.Left = (Me.Width - panelImportExport.Width) / 2
            panelImportExport.Top = (Me.Height - panelImportExport.Height) / 2
            panelImportExport.Visible = False

            ' The search, rate-convert, net-rate and item-expense popups are centred across the
            ' form, with their bottom edges 100 pixels above the form's bottom.
            panelSearch.Left = (Me.Width - panelSearch.Width) / 2
            panelSearch.Top = Me.Height - panelSearch.Height - 100
            panelSearch.Visible = False

            panelRateConvert.Left = (Me.Width - panelRateConvert.Width) / 2
            panelRateConvert.Top = Me.Height - panelRateConvert.Height - 100
            panelRateConvert.Visible = False

            panelNetRate.Left = (Me.Width - panelNetRate.Width) / 2
            panelNetRate.Top = Me.Height - panelNetRate.Height - 100
            panelNetRate.Visible = False

            panelExpensesItemWise.Left = (Me.Width - panelExpensesItemWise.Width) / 2
            panelExpensesItemWise.Top = Me.Height - panelExpensesItemWise.Height - 100
            panelExpensesItemWise.Visible = False

            panelRateABC.Visible = False
            panelAdjustment.Visible = False

            txtLoadRate.Text = "No"
            txtRate.Text = "A-Rate"
            txtLoadTax.Text = "No"
            ' The grid starts disabled; entry is expected to start from the header fields.
            DGV.Enabled = False
            ' A new details object replaces the old one at the end, so nothing set on the previous
            ' object in this method carries into the new entry.
            MyTranOtherDetails = New TranOtherDetailsClass
            CashFromJob = 0
        Catch ex As Exception
            ' Reports "Loading Page" with the exception message in the error dialog, which shows
            ' modally before the message box.
            ErrorInfoForm.lblLineNo.Text = "0"
            ErrorInfoForm.lblOnPage.Text = "Transaction"
            ErrorInfoForm.lblDetail.Text = "Loading Page" & vbNewLine & ex.Message
            ErrorInfoForm.ShowDialog()

            MsgBox("Please Run Structure Varification then try Again. Thanks")
            ' Only the form's top-level panels are hidden, and panelHeader stays visible. Their
            ' child controls are hidden along with them, and the old-deal grid is hidden on its
            ' own.
            For Each lblval In Me.Controls
                If TypeOf lblval Is Panel And lblval.Name <> "panelHeader" Then
                    lblval.visible = False
                End If
            Next
            OldDeal_DGV.Visible = False
        End Try
    End Sub


End Class
