' Lays out and colours the batch-selection form before it is shown. align first picks a colour set
' by how many MDI child windows are open, then sizes and places the window either under the
' transaction form's item header or centred in the main area. Next it resolves which rate column
' name (ratename) is used, chains the header labels from right to left, and stacks the footer,
' detail, search and border panels from the bottom up. Finally it fits the batch grid into whole
' 25-pixel rows, fills the date range and styles the three summary grids. Widths are always set
' before the Left values that depend on them, so steps cannot be reordered freely.
Partial Class Batchform
    Inherits System.Windows.Forms.Form

    Private Sub align()

        ' Colours are only reloaded while loadStatus is False; the palette depends on the count of
        ' open MDI children (0 gives Window1 up to 6 gives Window7), and with seven or more no
        ' palette is loaded and the Color* values stay as they were.
        If loadStatus = False Then
            Dim totalOpenForms As Integer = Application.OpenForms.Cast(Of Form)().Count(Function(openForm) openForm.IsMdiChild)
            If totalOpenForms = 0 Then
                Load_Color_From_ColorMenu(ColorMenu.Window1)
            ElseIf totalOpenForms = 1 Then
                Load_Color_From_ColorMenu(ColorMenu.Window2)
            ElseIf totalOpenForms = 2 Then
                Load_Color_From_ColorMenu(ColorMenu.Window3)
            ElseIf totalOpenForms = 3 Then
                Load_Color_From_ColorMenu(ColorMenu.Window4)
            ElseIf totalOpenForms = 4 Then
                Load_Color_From_ColorMenu(ColorMenu.Window5)
            ElseIf totalOpenForms = 5 Then
                Load_Color_From_ColorMenu(ColorMenu.Window6)
            ElseIf totalOpenForms = 6 Then
                Load_Color_From_ColorMenu(ColorMenu.Window7)
            End If

            ' The chosen palette is copied into the form's own colour fields, which the rest of
            ' this method and the grid styling read.
            colorMybaseBack = ColorFormBack
            colorMybaseLabelFore = ColorLableFore
            colorMybaseTextFore = ColorTextFore
            colorMybaseSelectedBack = ColorSelectedBack
            colorMybaseSelectedFore = ColorSelectedFore
            ColorMybaseSelectedForeDGV = ColorSelectedForeDGV
        End If


        ' A Nothing list is turned into an empty string so the Length checks below cannot fail.
        If myItemCodeList Is Nothing Then
            myItemCodeList = String.Empty
        End If
        ' The base width is 967; a non-empty item code list widens the form to the main area less
        ' 80 pixels, for the extra item name column.
        Me.Width = 967
        Dim formLoaded As Boolean = CheckFormLoaded(newTranForm(TFindex))
        If myItemCodeList.Length > 0 Then
            Me.Width = mainwidth - 80
        End If
        ' When the transaction form counts as loaded, this form sits directly under its item
        ' header panel, 530 high on screens taller than 768 and 470 otherwise.
        If formLoaded Then
            Me.Top = newTranForm(TFindex).panelHeaderItem.Top + newTranForm(TFindex).panelHeaderItem.Height

            If mainheight > 768 Then

                Me.Height = 530
            Else
                Me.Height = 470
            End If
        Else
            ' Otherwise the form is 560 high and centred vertically, e.g. mainheight 768 gives Top
            ' (768 - 560) / 2 = 104.
            Me.Height = 560
            unloadframe()
            Me.Top = (mainheight - Me.Height) / 2
        End If
        ' Dividing with "/" gives a Double that is rounded on assignment, e.g. mainwidth 1366 and
        ' width 967 give 199.5, stored as 200.
        Me.Left = (mainwidth - Me.Width) / 2

        keypre = 0

        Me.BackColor = colorMybaseBack

        lblTitle.Top = 0
        lblTitle.Left = 0
        lblTitle.Width = Me.Width
        lblTitle.Text = myItemName

        panelHeader.Left = 0
        panelHeader.Top = lblTitle.Top + lblTitle.Height

        panelHeader.Width = Me.Width

        ' From a transaction with an empty myLoadRate, ratename is left as it was. "Default" maps
        ' the Setting.BillRate letter (e.g. "C" gives "ratec"), and any other label maps by name,
        ' with unknown labels giving "lprate". Outside a transaction the BillRate mapping falls
        ' back to "ratea", so "S" also gives "ratea".
        If meLoadFrom = "transaction" Then
            If myLoadRate.Length > 0 Then
                If myLoadRate = "Default" Then
                    ratename = IIf(Setting.BillRate = "A", "ratea", _
                                    IIf(Setting.BillRate = "B", "rateb", _
                                        IIf(Setting.BillRate = "C", "ratec", _
                                            IIf(Setting.BillRate = "D", "rated", _
                                                IIf(Setting.BillRate = "E", "ratee", _
                                                   IIf(Setting.BillRate = "F", "ratef", _
                                                        IIf(Setting.BillRate = "G", "rateg", _
                                                            IIf(Setting.BillRate = "H", "rateh", _
                                                                IIf(Setting.BillRate = "I", "ratei", _
                                                                 IIf(Setting.BillRate = "M", "mrp", _
                                                                   IIf(Setting.BillRate = "P", "prate", "ratea")))))))))))
                Else
                    ratename = IIf(myLoadRate = "A-Rate", "ratea", _
                                    IIf(myLoadRate = "B-Rate", "rateb", _
                                        IIf(myLoadRate = "C-Rate", "ratec", _
                                            IIf(myLoadRate = "D-Rate", "rated", _
                                                IIf(myLoadRate = "E-Rate", "ratee", _
                                                   IIf(myLoadRate = "F-Rate", "ratef", _
                                                        IIf(myLoadRate = "G-Rate", "rateg", _
                                                            IIf(myLoadRate = "H-Rate", "rateh", _
                                                                IIf(myLoadRate = "I-Rate", "ratei", _
                                                                 IIf(myLoadRate = "M.R.P.", "mrp", _
                                                                   IIf(myLoadRate = "Pur.Rate", "prate", "lprate")))))))))))
                End If
            End If
        Else
            ratename = IIf(Setting.BillRate = "A", "ratea", _
                                   IIf(Setting.BillRate = "B", "rateb", _
                                       IIf(Setting.BillRate = "C", "ratec", _
                                           IIf(Setting.BillRate = "D", "rated", _
                                               IIf(Setting.BillRate = "E", "ratee", _
                                                  IIf(Setting.BillRate = "F", "ratef", _
                                                       IIf(Setting.BillRate = "G", "rateg", _
                                                           IIf(Setting.BillRate = "H", "rateh", _
                                                               IIf(Setting.BillRate = "I", "ratei", _
                                                                IIf(Setting.BillRate = "M", "mrp", _
                                                                  IIf(Setting.BillRate = "P", "prate", "ratea")))))))))))
        End If


        ' When the rate is MRP, the separate MRP column is folded into the packing column and
        ' collapsed to zero width.
        If ratename <> "mrp" Then
            lblPacking.Width = 120
        Else
            lblPacking.Width += lblMrp.Width
            lblMrp.Width = 0

        End If
        ' The Then branch is empty on purpose: the batch column is widened by 240 plus the expiry
        ' width only when none of these conditions hold.
        If InStr(comptype, "OPTICALS") > 0 OrElse comptype = "TIMBER MERCHANT" OrElse (Setting.AskExp = "Y" And (myItemSecondryDetail <> "YES" And Setting.AskExtraItemDetail <> "Y")) Then
        Else
            lblBatch.Width = 240 + lblExp.Width
            lblPacking.Left = lblBatch.Left + lblBatch.Width
            lblMrp.Left = lblPacking.Left + lblPacking.Width

        End If
        If Setting.AskExp = "N" Then
            lblExp.Visible = False
        End If

        If myItemCodeList.Length > 0 Then
            lblItemName.Visible = True
        Else
            lblItemName.Visible = False
        End If

        lblStock.Text = "STOCK"
        lblUnit.Text = "UNIT"
        ' With MRP billing, the rate column shows the MRP and the separate MRP heading is blanked.
        If Setting.BillRate = "M" Or myLoadRate = "M.R.P." Then

            lblMrp.Text = ""
            lblRate.Text = "M.R.P."

        ElseIf Setting.BillRate = "P" Then

            lblRate.Text = "PUR.RATE"
        ElseIf Setting.BillRate = "S" Then
            lblRate.Text = "COST"
        Else

            lblRate.Text = "RATE"

        End If
        lblMrp.TextAlign = ContentAlignment.MiddleRight
        lblSaleQty.Visible = False
        txtSaleQty.Visible = False
        ' Columns are chained right to left from here: rate sits 5 pixels from the right edge, and
        ' each label's Left is the Left of its right neighbour less its own width.
        lblRate.Left = Me.Width - lblRate.Width - 5

        ' The sale quantity column and its text box appear only for "A" batch selection inside a
        ' transaction; the box is nudged 5 pixels left and takes focus.
        If Setting.BatchSelectionAllOne = "A" And meLoadFrom = "transaction" Then
            lblSaleQty.Visible = True
            txtSaleQty.Visible = True
            lblSaleQty.Width = lblPacking.Width
            lblSaleQty.Left = lblRate.Left - lblSaleQty.Width
            txtSaleQty.Width = lblSaleQty.Width
            txtSaleQty.Left = lblSaleQty.Left - 5

            txtSaleQty.BringToFront()
            txtSaleQty.Focus()
            lblUnit.Left = lblSaleQty.Left - lblUnit.Width
        Else

            lblUnit.Left = lblRate.Left - lblUnit.Width
        End If
        lblStock.Left = lblUnit.Left - lblStock.Width

        lblMrp.Left = lblStock.Left - lblMrp.Width

        ' Optical layouts split the space left of the MRP column into four equal columns, e.g.
        ' lblMrp.Left 485 gives (485 - 5) / 4 = 120 each, and they force expiry visible.
        If InStr(comptype, "OPTICAL") > 0 Then
            lblItemName.Text = Setting.HeadSph
            lblBatch.Text = Setting.HeadCyl
            lblPacking.Text = Setting.HeadAxis
            lblExp.Text = Setting.HeadAddd
            Dim myWidth As Double = (lblMrp.Left - 5) / 4
            lblExp.Width = myWidth
            lblPacking.Width = myWidth
            lblBatch.Width = myWidth
            lblItemName.Width = myWidth
            lblExp.Visible = True
        End If
        lblExp.Left = lblMrp.Left - lblExp.Width

        lblPacking.Left = lblExp.Left - lblPacking.Width
        lblBatch.Left = lblPacking.Left - lblBatch.Width
        ' Whichever column is leftmost starts at 5 pixels and, except in optical mode, takes all
        ' width up to the next column.
        If InStr(comptype, "OPTICAL") > 0 Then
            lblItemName.Left = 5
            lblItemName.Visible = True

        ElseIf myItemCodeList.Length > 0 Then
            lblItemName.Left = 5
            lblItemName.Width = lblBatch.Left - lblItemName.Left
            lblItemName.Visible = True
        Else
            lblBatch.Left = 5
            lblBatch.Width = lblPacking.Left - lblBatch.Left
        End If
        ' With expiry off and its label hidden, packing grows by the expiry width so that it
        ' reaches the MRP column; optical mode skips this because it made expiry visible.
        If Setting.AskExp = "N" Then
            If lblExp.Visible = False Then
                lblPacking.Width += lblExp.Width
                lblExp.Width = 0
            End If
        End If
        panelFooter.Left = 0

        ' The footer sits 1 pixel above the bottom edge, and the panels above overlap their
        ' neighbours by 1 pixel so that borders merge.
        panelFooter.Top = Me.Height - panelFooter.Height - 1
        panelFooter.Width = Me.Width

        ' All three detail panels take panelDetail2's height; panelDetail3 fills the remaining
        ' width, plus 2 to cover the two overlaps.
        panelDetail1.Height = panelDetail2.Height
        panelDetail3.Height = panelDetail2.Height

        panelDetail1.Left = 0

        panelDetail1.Top = panelFooter.Top - panelDetail1.Height + 1
        panelDetail2.Left = panelDetail1.Left + panelDetail1.Width - 1
        panelDetail2.Top = panelFooter.Top - panelDetail2.Height + 1

        panelDetail3.Left = panelDetail2.Left + panelDetail2.Width - 1
        panelDetail3.Top = panelFooter.Top - panelDetail3.Height + 1
        panelDetail3.Width = Me.Width - panelDetail1.Width - panelDetail2.Width + 2


        ' The search panel is stacked directly above the detail row.
        panelSearch.Left = 0
        panelSearch.Top = panelDetail1.Top - panelSearch.Height + 1
        panelSearch.Width = Me.Width

        panelBorder.Left = 0
        panelBorder.Top = 0
        panelBorder.Height = Me.Height
        panelBorder.Width = Me.Width


        lblSearch.Text = ""
        lblSearch.Font = New Font("Courier New", 14, FontStyle.Bold)
        lblSearch.ForeColor = colorMybaseTextFore
        DGV.BackgroundColor = Me.BackColor

        ' Rows fit into the gap between header and search panel less 10. "/" rounds, so it can
        ' round up and the check below steps back one row, e.g. gap 290 gives 11.6 rounded to 12,
        ' 300 > 290, so 11 rows (275).
        Dim myPartsno As Integer = (panelSearch.Top - panelHeader.Top - panelHeader.Height - 10) / 25

        Dim myPartsHeigtTotal As Integer
        If (myPartsno * 25) > (panelSearch.Top - panelHeader.Top - panelHeader.Height - 10) Then
            myPartsno -= 1
            myPartsHeigtTotal = myPartsno * 25
        Else
            myPartsHeigtTotal = myPartsno * 25

        End If
        With DGV
            .Left = 5
            ' The grid is centred in the gap, e.g. gap 290 and 275 pixels of rows leave 7.5 above
            ' it.
            .Top = panelHeader.Top + panelHeader.Height + (panelSearch.Top - panelHeader.Top - panelHeader.Height - myPartsHeigtTotal) / 2
            .RowTemplate.Height = 25

            .Height = myPartsHeigtTotal
            .Width = Me.Width - 10

        End With

        ' These boxes start at the grid's top edge.
        txtSaleQty.Top = DGV.Top
        txtStock.Top = DGV.Top

        ' The period runs from the financial year start to the later of the last bill and last
        ' challan dates, with ties taking the bill date.
        txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
        If myLastTransactionDateInventoryBills >= myLastTransactionDateInventoryChallan Then
            txtDateTo.Text = Format(myLastTransactionDateInventoryBills, "dd-MM-yyyy")
        Else

            txtDateTo.Text = Format(myLastTransactionDateInventoryChallan, "dd-MM-yyyy")
        End If


        ' The rates panel is centred over the grid and hidden until needed.
        panelRates.Left = (Me.Width - panelRates.Width) / 2
        panelRates.Top = (DGV.Top + ((DGV.Height - panelRates.Height) / 2))
        panelRates.Visible = False

        ' The shadow is offset 15 pixels right and down from the period panel, whose Top is left
        ' unchanged here; both start hidden.
        panelSelectPeriod.Left = (Me.Width - panelSelectPeriod.Width) / 2
        panelShadow.Left = panelSelectPeriod.Left + 15
        panelShadow.Top = panelSelectPeriod.Top + 15
        panelSelectPeriod.Visible = False
        panelShadow.Visible = False

        ' The optical inputs are hidden unless the company type contains "OPTICAL", and always
        ' when shoe distributor mode is on.
        If InStr(comptype, "OPTICAL") = 0 Or Setting.ShoeDistributorsWorking = "Y" Then

            txtSph.Visible = False
            txtAdd.Visible = False
            txtCyl.Visible = False
            txtAxis.Visible = False
        End If

        FormatDataGridView(DGV_SALE, StyleGrid.Bold, Me.BackColor, "Calibri", colorMybaseTextFore, Me.BackColor, Color.Black, 0)


        ' Alternating rows are 10 darker in each channel than the form back colour, e.g. (240,
        ' 240, 240) becomes (230, 230, 230).
        DGV_SALE.AlternatingRowsDefaultCellStyle.BackColor = _
            ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))

        ' Set DefaultCellStyle Font and ForeColor
        DGV_SALE.Columns("colTotHed").DefaultCellStyle.Font = New Font("Calibri", 14, FontStyle.Regular)
        DGV_SALE.Columns("colTotHed").DefaultCellStyle.ForeColor = Color.Black
        DGV_SALE.Columns("colTotHed").DefaultCellStyle.SelectionForeColor = Color.Black ' Set SelectionForeColor
        DGV_SALE.Columns("colTotHed").Width = 130

        DGV_SALE.Columns("colTotValue").DefaultCellStyle.Font = New Font("Calibri", 14, FontStyle.Bold)
        DGV_SALE.Columns("colTotValue").DefaultCellStyle.ForeColor = Color.Black
        ' The value column takes the grid width less 150, beside the 130-pixel heading column.
        DGV_SALE.Columns("colTotValue").Width = DGV_SALE.Width - 150

        DGV_SALE.RowTemplate.Height = 23

        FormatDataGridView(DGV_PURCHASE, StyleGrid.Bold, Me.BackColor, "Calibri", colorMybaseTextFore, Me.BackColor, Color.Black, 0)
        DGV_PURCHASE.AlternatingRowsDefaultCellStyle.BackColor = _
ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))

        ' Set DefaultCellStyle Font and ForeColor
        DGV_PURCHASE.Columns("colHed").DefaultCellStyle.Font = New Font("Calibri", 14, FontStyle.Regular)
        DGV_PURCHASE.Columns("colHed").DefaultCellStyle.ForeColor = Color.Black
        DGV_PURCHASE.Columns("colHed").DefaultCellStyle.SelectionForeColor = Color.Black ' Set SelectionForeColor
        DGV_PURCHASE.Columns("colHed").Width = 150

        DGV_PURCHASE.Columns("colValue").DefaultCellStyle.Font = New Font("Calibri", 14, FontStyle.Bold)
        DGV_PURCHASE.Columns("colValue").DefaultCellStyle.ForeColor = Color.Black
        ' The width is based on DGV_SALE, not DGV_PURCHASE, less 170 beside the 150-pixel heading.
        DGV_PURCHASE.Columns("colValue").Width = DGV_SALE.Width - 170

        DGV_PURCHASE.RowTemplate.Height = 23

        FormatDataGridView(DGV_LASTPURCH, StyleGrid.Bold, Me.BackColor, "Calibri", colorMybaseTextFore, Me.BackColor, Color.Black, 0)
        DGV_LASTPURCH.AlternatingRowsDefaultCellStyle.BackColor = _
ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))

        ' Last-purchase rows are 20 pixels high, against 23 in the sale and purchase grids.
        DGV_LASTPURCH.RowTemplate.Height = 20

    End Sub

End Class
