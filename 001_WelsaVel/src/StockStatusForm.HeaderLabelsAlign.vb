' Lays out the column header labels of a stock-status grid form and fits the grid between the
' header panel and a bottom panel, all driven by the report mode in myLoadList and by setup flags.
' alignLabelofItemHeader picks the text and width of each column for the mode, spreads the
' leftover form width over chosen columns, chains each label's Left to the end of the one before,
' and sizes DGV to a whole number of 28-px rows. alignLabelofGROUPHeader does the same for a group
' listing and always shows the group footer. Widths persist on the labels between calls, so a mode
' matched by neither chain keeps the previous layout. Event handlers recolour the filter text
' boxes on focus and handle Escape and Up keys inside the filter panel.
Imports Newtonsoft.Json

Partial Public Class StockStatusForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads Me.Width and Me.Height, so it must run after the form has its final size. The toolbar
    ''' is placed first because the grid's height and Top are later computed from the toolbar's Top.
    ''' </summary>
    Public Sub alignLabelofItemHeader()
        panelSerchToolBar.Left = -1
        panelSerchToolBar.Width = mainwidth + 5
        ' Docks the search toolbar to the bottom edge; the grid is later fitted into the space
        ' above its Top.
        panelSerchToolBar.Top = Me.Height - panelSerchToolBar.Height
        panelSerchToolBar.BackColor = colorMybaseBack
        TabControl1.Left = -5
        ' The tab control overhangs both form edges by 5 px, and its height follows the toolbar's
        ' height plus 10.
        TabControl1.Width = Me.Width + 10
        TabControl1.Height = panelSerchToolBar.Height + 10
        panelItemHeader.Left = 0
        panelItemHeader.Width = Me.Width + 20
        ' dd is extra batch-column width: 70 px when AskExp is "Y", added in the value_batch,
        ' whole_batch, available_batch and Evsano layouts.
        Dim dd As Double = 0
        If Setting.AskExp = "Y" Then dd = 70

        ' The code column is shown only when the trimmed Itmcode is "A" or "S". Otherwise its
        ' width is 0, and because every Left is chained from the previous label's right edge, a
        ' zero-width column takes no space.
        If Trim(setupmodule.Setting.Itmcode) = "A" Or Trim(setupmodule.Setting.Itmcode) = "S" Then
            lblItemCode.Text = "CODE"
            lblItemCode.Width = 150
            lblProductName.Text = "Product Name"
            lblProductName.Width = 200
        Else
            lblItemCode.Text = ""
            lblItemCode.Width = 0
            lblProductName.Text = "Product Name"
            lblProductName.Width = 300
        End If


        ' There are two separate If chains. This one handles minimum/maximum and the value_*
        ' lists, and the chain further down handles whole_*, available_* and Evsano. If myLoadList
        ' matches neither, every column except code and name keeps the text and width from the
        ' previous call.
        If myLoadList = "minimum" Or myLoadList = "maximum" Then
            ' WithItem other than "N" shows a 70-px Pack column. In the minimum/maximum modes the
            ' batch heading gets text but width 0 in both sub-branches, so it stays hidden.
            If setupmodule.Setting.WithItem <> "N" Then
                lblPacking.Text = "Pack"
                lblPacking.Width = 70
                ' For an OPTICAL company type the heading joins four heading settings with "/".
                ' VB's IIf evaluates both arguments before choosing.
                lblBatch.Text = IIf(InStr(CompanyModule.comptype, "OPTICAL") > 0, Setting.HeadSph & "/" & Setting.HeadCyl & "/" & Setting.HeadAxis & "/" & setupmodule.Setting.HeadAddd, setupmodule.Setting.BatchHeading)
                lblBatch.Width = 0
                lblStock.Text = "Stock"
                lblStock.Width = 100
                lblUnit.Text = "Unit"
                lblUnit.Width = 65
                ' In these two modes the Rate and Amount columns are relabelled to show the limit
                ' and the shortfall or excess quantity.
                If myLoadList = "minimum" Then

                    lblRate.Text = "Minimum"
                    lblRate.Width = 120
                    lblAmount.Text = "Required"
                    lblAmount.Width = 150
                ElseIf myLoadList = "maximum" Then
                    lblRate.Text = "Maximum"
                    lblRate.Width = 120
                    lblAmount.Text = "Access"
                    lblAmount.Width = 150
                End If
            Else
                lblPacking.Text = ""
                lblPacking.Width = 0
                ' Maps the trimmed Withitemintransaction code to a heading. Most results are
                ' padded to eight characters, and an unknown code yields eight spaces.
                lblBatch.Text = IIf(Trim(setupmodule.Setting.Withitemintransaction) = "S", "Size    ", IIf(Trim(setupmodule.Setting.Withitemintransaction) = "M", "     MRP", IIf(Trim(setupmodule.Setting.Withitemintransaction) = "B", "Batch   ", IIf(Trim(setupmodule.Setting.Withitemintransaction) = "R", "Ref.    ", IIf(Trim(setupmodule.Setting.Withitemintransaction) = "C", "Company ", IIf(Trim(setupmodule.Setting.Withitemintransaction) = "P", "Sph/Cyl/Axis/Add", Space(8)))))))
                lblBatch.Width = 0
                lblStock.Text = "Stock"
                lblStock.Width = 100
                lblUnit.Text = "Unit"
                lblUnit.Width = 65
                If myLoadList = "minimum" Then
                    lblRate.Text = "Minimum"
                    lblRate.Width = 120
                    lblAmount.Text = "Required"
                    lblAmount.Width = 150
                ElseIf myLoadList = "maximum" Then
                    lblRate.Text = "Maximum"
                    lblRate.Width = 120
                    lblAmount.Text = "Access"
                    lblAmount.Width = 150
                End If
            End If

        ElseIf myLoadList = "value_batch" Then

            If setupmodule.Setting.WithItem <> "N" Then
                lblPacking.Text = "Pack"

                lblPacking.Width = 70

                lblBatch.Text = IIf(InStr(CompanyModule.comptype, "OPTICAL") > 0, Setting.HeadSph & "/" & Setting.HeadCyl & "/" & Setting.HeadAxis & "/" & Setting.HeadAddd, setupmodule.Setting.BatchHeading)
                ' With a Pack column the batch column is 195+dd. Without one (below) it is 265+dd,
                ' taking the 70 px Pack would have used.
                lblBatch.Width = 195 + dd
                lblStock.Text = "Stock"
                lblStock.Width = 100
                lblUnit.Text = "Unit"
                lblUnit.Width = 65
                lblRate.Text = "Rate"
                lblRate.Width = 120
                lblAmount.Text = "Amount"
                lblAmount.Width = 150
            Else
                lblPacking.Text = ""
                lblPacking.Width = 0

                lblBatch.Text = IIf(Trim(setupmodule.Setting.Withitemintransaction) = "S", "Size    ", IIf(Trim(setupmodule.Setting.Withitemintransaction) = "M", "     MRP", IIf(Trim(setupmodule.Setting.Withitemintransaction) = "B", "Batch   ", IIf(Trim(setupmodule.Setting.Withitemintransaction) = "R", "Ref.    ", IIf(Trim(setupmodule.Setting.Withitemintransaction) = "C", "Company ", IIf(Trim(setupmodule.Setting.Withitemintransaction) = "P", "Sph/Cyl/Axis/Add", Space(8)))))))
                lblBatch.Width = 265 + dd
                lblStock.Text = "Stock"
                lblStock.Width = 100
                lblUnit.Text = "Unit"
                lblUnit.Width = 65
                lblRate.Text = "Rate"
                lblRate.Width = 120
                lblAmount.Text = "Amount"
                lblAmount.Width = 150
            End If



        ElseIf myLoadList = "value_total" Or myLoadList = "value_group" Then

            ' value_total and value_group have no batch column. Without Pack, Stock and Rate widen
            ' to 250 and 170 instead.
            If setupmodule.Setting.WithItem <> "N" Then
                lblPacking.Text = "Pack"
                lblPacking.Width = 70
                lblBatch.Text = ""
                lblBatch.Width = 0
                lblStock.Text = "Stock"
                lblStock.Width = 200
                lblUnit.Text = "Unit"
                lblUnit.Width = 80
                lblRate.Text = "Rate"
                lblRate.Width = 150
                lblAmount.Text = "Amount"
                lblAmount.Width = 200
            Else
                lblPacking.Text = ""
                lblPacking.Width = 0
                lblBatch.Text = ""
                lblBatch.Width = 0
                lblStock.Text = "Stock"
                lblStock.Width = 250
                lblUnit.Text = "Unit"
                lblUnit.Width = 80
                lblRate.Text = "Rate"
                lblRate.Width = 170
                lblAmount.Text = "Amount"
                lblAmount.Width = 200
            End If

        ElseIf myLoadList = "value_tax" Then
            ' value_tax ignores WithItem and overrides the code and name set above: the code is
            ' hidden and the name column becomes the tax-type column.
            lblItemCode.Text = ""
            lblItemCode.Width = 0

            lblProductName.Text = "Tax Type"

            lblPacking.Text = "Total Items"
            lblPacking.Width = 100

            lblBatch.Text = ""
            lblBatch.Width = 0
            lblStock.Text = "Stock"
            lblStock.Width = 250
            lblUnit.Text = ""
            lblUnit.Width = 0
            lblRate.Text = ""
            lblRate.Width = 0
            lblAmount.Text = "Amount"
            lblAmount.Width = 200
        End If



        ' Second chain. The whole_*, available_* and Evsano modes match nothing in the first
        ' chain, so they start from the code and name widths set at the top.
        If myLoadList = "whole_batch" Or myLoadList = "available_batch" Or myLoadList = "Evsano" Then
            If setupmodule.Setting.WithItem <> "N" Then
                lblPacking.Text = "Pack"
                lblPacking.Width = 85
                lblBatch.Text = IIf(InStr(CompanyModule.comptype, "OPTICAL") > 0, Setting.HeadSph & "/" & Setting.HeadCyl & "/" & Setting.HeadAxis & "/" & Setting.HeadAddd, setupmodule.Setting.BatchHeading)
                ' TextAlign is set only here and never reset by this method, so the right
                ' alignment stays on the label for later modes.
                If Setting.BatchHeading = "M.R.P" Then lblBatch.TextAlign = ContentAlignment.MiddleRight
                lblBatch.Width = 195 + dd
                lblStock.Text = "Stock"
                lblStock.Width = 200
                lblUnit.Text = "Unit"
                lblUnit.Width = 80
                lblRate.Text = ""
                lblRate.Width = 0
                lblAmount.Text = ""
                lblAmount.Width = 0
                ' Evsano reuses the whole_batch layout but restores Rate and Amount as a second
                ' stock figure and its difference.
                If myLoadList = "Evsano" Then
                    lblRate.Text = "IEMS Stock"
                    lblRate.Width = 120
                    lblAmount.Text = "Diff"
                    lblAmount.Width = 150
                End If
            Else
                lblPacking.Text = ""
                lblPacking.Width = 0
                lblBatch.Text = IIf(InStr(CompanyModule.comptype, "OPTICAL") > 0, Setting.HeadSph & "/" & Setting.HeadCyl & "/" & Setting.HeadAxis & "/" & Setting.HeadAddd, setupmodule.Setting.BatchHeading)
                lblBatch.Width = 195 + dd
                lblStock.Text = "Stock"
                lblStock.Width = 200
                lblUnit.Text = "Unit"
                lblUnit.Width = 80
                lblRate.Text = ""
                lblRate.Width = 0
                lblAmount.Text = ""
                lblAmount.Width = 0
                If myLoadList = "Evsano" Then
                    lblRate.Text = "IEMS Stock"
                    lblRate.Width = 120
                    lblAmount.Text = "Diff"
                    lblAmount.Width = 150
                End If
            End If
        ElseIf myLoadList = "whole_total" Or myLoadList = "available_total" Or myLoadList = "whole_group" Or myLoadList = "available_group" Then

            If setupmodule.Setting.WithItem <> "N" Then
                lblPacking.Text = "Pack"
                lblPacking.Width = 85
                lblBatch.Text = ""
                lblBatch.Width = 0
                lblStock.Text = "Stock"
                lblStock.Width = 300
                lblUnit.Text = "Unit"
                lblUnit.Width = 80
                lblRate.Text = ""
                lblRate.Width = 0
                lblAmount.Text = ""
                lblAmount.Width = 0
            Else
                lblPacking.Text = ""
                lblPacking.Width = 0
                lblBatch.Text = ""
                lblBatch.Width = 0
                lblStock.Text = "Stock"
                lblStock.Width = 300
                lblUnit.Text = "Unit"
                lblUnit.Width = 80
                lblRate.Text = ""
                lblRate.Width = 0
                lblAmount.Text = ""
                lblAmount.Width = 0
            End If
        End If


        ' Leftover width after the eight columns, less 10 px. Example: a 1200-px form, code shown,
        ' value_batch, WithItem not "N", dd=0: 150+200+70+195+100+65+120+150=1050, so extraWidth =
        ' 1200-1050-10 = 140.
        Dim extraWidth As Integer = Me.Width - (lblItemCode.Width + lblProductName.Width + lblPacking.Width + lblBatch.Width + lblStock.Width + lblUnit.Width + lblRate.Width + lblAmount.Width) - 10
        'move all label width according to form width in panel header
        If extraWidth <= 25 Then
            'ADD MORE EXTRA WIDTH TO PRODUCT NAME
            'POINT 1
            If myLoadList = "value_batch" Then

                ' POINT 1 (extraWidth of 25 or less) can be negative and then shrinks the column.
                ' This is the only branch without the 60-px code widening.
                lblStock.Width = lblStock.Width + extraWidth
            Else

                lblProductName.Width = lblProductName.Width + extraWidth
            End If


            ' Left positions start at 5, and each label begins at the previous label's Left plus
            ' Width. This block is repeated at the end of every branch, so it must follow all
            ' width changes.
            lblItemCode.Left = 5
            lblProductName.Left = lblItemCode.Left + lblItemCode.Width
            lblPacking.Left = lblProductName.Left + lblProductName.Width
            lblBatch.Left = lblPacking.Left + lblPacking.Width
            lblStock.Left = lblBatch.Left + lblBatch.Width
            lblUnit.Left = lblStock.Left + lblStock.Width
            lblRate.Left = lblUnit.Left + lblUnit.Width
            lblAmount.Left = lblRate.Left + lblRate.Width
        ElseIf extraWidth > 80 And extraWidth < 170 And Setting.Askbatch = "Y" Then
            'Transfer the extra width to Batch column
            'POINT 2
            If myLoadList = "value_batch" Then
                ' With extraWidth 140 from the example: Stock 100→180 and Batch 195→255. The two
                ' columns together gain exactly extraWidth.
                lblStock.Width = lblStock.Width + 80
                lblBatch.Width = lblBatch.Width + extraWidth - 80
            Else

                lblProductName.Width = lblProductName.Width + extraWidth - 80
                lblPacking.Width = lblPacking.Width + 80
            End If

            ' Moves 60 px from product name to item code, so the total width is unchanged. It is
            ' skipped for value_tax, whose code column is hidden. Continuing the example: code
            ' 150→210 and name 200→140.
            If (Trim(setupmodule.Setting.Itmcode) = "A" Or Trim(setupmodule.Setting.Itmcode) = "S") And myLoadList <> "value_tax" Then
                lblItemCode.Width = lblItemCode.Width + 60
                lblProductName.Width = lblProductName.Width - 60
            End If
            lblItemCode.Left = 5
            lblProductName.Left = lblItemCode.Left + lblItemCode.Width
            lblPacking.Left = lblProductName.Left + lblProductName.Width
            lblBatch.Left = lblPacking.Left + lblPacking.Width
            lblStock.Left = lblBatch.Left + lblBatch.Width
            lblUnit.Left = lblStock.Left + lblStock.Width
            lblRate.Left = lblUnit.Left + lblUnit.Width
            lblAmount.Left = lblRate.Left + lblRate.Width

        ElseIf extraWidth > 170 And Setting.Askbatch = "Y" Then
            'Transfer the extra width to Batch column
            'POINT 3
            If myLoadList = "value_batch" Then
                lblStock.Width = lblStock.Width + 50
                ' In total this branch adds 50 + 120 + (extraWidth - 170) = extraWidth px across
                ' the three columns.
                lblBatch.Width = lblBatch.Width + 120
                ' extraWidth is above 170 here, so the product name grows by at least 1 px.
                lblProductName.Width = lblProductName.Width + extraWidth - 170
            Else

                ' Other modes split the surplus as in POINT 2: Pack gets 80 and the product name
                ' gets the rest.
                lblProductName.Width = lblProductName.Width + extraWidth - 80
                lblPacking.Width = lblPacking.Width + 80
            End If


            If (Trim(setupmodule.Setting.Itmcode) = "A" Or Trim(setupmodule.Setting.Itmcode) = "S") And myLoadList <> "value_tax" Then
                lblItemCode.Width = lblItemCode.Width + 60
                lblProductName.Width = lblProductName.Width - 60
            End If
            lblItemCode.Left = 5
            lblProductName.Left = lblItemCode.Left + lblItemCode.Width
            lblPacking.Left = lblProductName.Left + lblProductName.Width
            lblBatch.Left = lblPacking.Left + lblPacking.Width
            lblStock.Left = lblBatch.Left + lblBatch.Width
            lblUnit.Left = lblStock.Left + lblStock.Width
            lblRate.Left = lblUnit.Left + lblUnit.Width
            lblAmount.Left = lblRate.Left + lblRate.Width

        Else
            'POINT 4
            If myLoadList = "value_batch" Then
                ' Stock and batch together gain extraWidth px. Product name is left unchanged
                ' for value_batch.
                lblStock.Width = lblStock.Width + extraWidth - 20
                lblBatch.Width = lblBatch.Width + 20
            Else

                ' POINT 4 is reached for extraWidth from 26 to 80 inclusive, exactly 170, or any
                ' value above 25 when Askbatch is not "Y". Pack gains 20 and the product name
                ' gains the rest.
                lblProductName.Width = lblProductName.Width + extraWidth - 20
                lblPacking.Width = lblPacking.Width + 20
            End If

            If (Trim(setupmodule.Setting.Itmcode) = "A" Or Trim(setupmodule.Setting.Itmcode) = "S") And myLoadList <> "value_tax" Then
                lblItemCode.Width = lblItemCode.Width + 60
                lblProductName.Width = lblProductName.Width - 60
            End If
            lblItemCode.Left = 5
            lblProductName.Left = lblItemCode.Left + lblItemCode.Width
            lblPacking.Left = lblProductName.Left + lblProductName.Width
            lblBatch.Left = lblPacking.Left + lblPacking.Width
            lblStock.Left = lblBatch.Left + lblBatch.Width
            lblUnit.Left = lblStock.Left + lblStock.Width
            lblRate.Left = lblUnit.Left + lblUnit.Width
            lblAmount.Left = lblRate.Left + lblRate.Width

        End If

        ' The hidden stock text box is kept aligned with the Stock column's final position and
        ' width.
        txtStock.Width = lblStock.Width
        txtStock.Left = lblStock.Left
        txtStock.Visible = False


        Dim NoOfRows As Integer
        ' Only value_tax swaps the search toolbar for the group-total footer and fits the grid
        ' above the footer.
        If myLoadList = "value_tax" Then
            lblItemCode.Text = ""
            lblItemCode.Width = 0
            panelGroupFooter.Visible = True
            panelGroupFooter.Left = -1
            panelGroupFooter.Width = Me.Width + 5
            panelGroupFooter.Top = Me.Height - panelGroupFooter.Height
            panelSerchToolBar.Visible = False
            ' Footer totals sit under the Amount column (offset 10 px) and the Stock column, with
            ' matching widths.
            lblGroupTotalAmount.Width = lblAmount.Width
            lblGroupTotalQty.Width = lblStock.Width
            lblGroupTotalAmount.Left = lblAmount.Left + 10
            lblGroupTotalQty.Left = lblStock.Left

            lblGroupTotalQty.TextAlign = ContentAlignment.MiddleRight
            ' Places the totals caption to the left of the quantity total with a 20-px gap.
            lblGroupTotalHead.Left = lblGroupTotalQty.Left - lblGroupTotalHead.Width - 20

            ' Whole rows that fit between the header bottom plus 5 px and the footer top,
            ' converted back to pixels. Example: header Top 0, Height 40, footer Top 600:
            ' (600-45)/28 = 19.8, Int gives 19, and 19×28 = 532 px.
            NoOfRows = Int((panelGroupFooter.Top - (panelItemHeader.Top + panelItemHeader.Height + 5)) / 28)
            NoOfRows = NoOfRows * 28
            With DGV
                .Left = 5
                ' Centres the grid in the gap. Continuing the example: Top = 40 + (600-40-532)/2 =
                ' 54.
                .Top = panelItemHeader.Top + panelItemHeader.Height + ((panelGroupFooter.Top) - (panelItemHeader.Top + panelItemHeader.Height) - NoOfRows) / 2
                .Height = NoOfRows
                .Width = Me.Width - 10
                ' Must match the 28 used as the divisor above, or the grid height will not hold a
                ' whole number of rows.
                .RowTemplate.Height = 28
            End With
        Else
            panelGroupFooter.Visible = False
            panelSerchToolBar.Visible = True

            ' Same fitting as above, but against the search toolbar's Top.
            NoOfRows = Int((panelSerchToolBar.Top - (panelItemHeader.Top + panelItemHeader.Height + 5)) / 28)
            NoOfRows = NoOfRows * 28
            With DGV
                .Left = 5
                .Top = panelItemHeader.Top + panelItemHeader.Height + ((panelSerchToolBar.Top) - (panelItemHeader.Top + panelItemHeader.Height) - NoOfRows) / 2
                .Height = NoOfRows
                .Width = Me.Width - 10
                .RowTemplate.Height = 28
            End With
        End If

    End Sub

    ''' <summary>
    ''' Group-listing header: the code column is hidden and the name column is 300 wide. BALANCE
    ''' (330) always shows, and AMOUNT (370) only for the value_* modes. The footer total labels get
    ''' the same widths as the columns above them.
    ''' </summary>
    Public Sub alignLabelofGROUPHeader()
        panelItemHeader.Left = 0
        panelItemHeader.Width = Me.Width + 20
        lblItemCode.Text = ""
        lblItemCode.Width = 0
        lblProductName.Text = "GROUP NAME"
        lblProductName.Width = 300
        If myLoadList = "value_total" Or myLoadList = "value_group" Or myLoadList = "value_batch" Then
            lblPacking.Text = ""
            lblPacking.Width = 0
            lblBatch.Text = ""
            lblBatch.Width = 0
            lblStock.Text = "BALANCE"
            lblStock.Width = 330
            lblGroupTotalQty.Width = 330
            lblUnit.Text = ""
            lblUnit.Width = 0
            lblRate.Text = ""
            lblRate.Width = 0
            lblAmount.Text = "AMOUNT"
            lblAmount.Width = 370
            lblGroupTotalAmount.Width = 370
        Else
            lblPacking.Text = ""
            lblPacking.Width = 0
            lblBatch.Text = ""
            lblBatch.Width = 0
            lblStock.Text = "BALANCE"
            lblStock.Width = 330
            lblGroupTotalQty.Width = 330
            lblUnit.Text = ""
            lblUnit.Width = 0
            lblRate.Text = ""
            lblRate.Width = 0
            lblAmount.Text = ""
            lblAmount.Width = 0
            lblGroupTotalAmount.Width = 0
        End If


        ' The whole surplus, which can be negative, goes to the name column. Example: on a 1200-px
        ' form in a value mode the widths sum to 300+330+370=1000, so extraWidth = 190 and the
        ' name column becomes 490 wide. Stock then starts at 495 and Amount at 825.
        Dim extraWidth As Integer = Me.Width - (lblItemCode.Width + lblProductName.Width + lblPacking.Width + lblBatch.Width + lblStock.Width + lblUnit.Width + lblRate.Width + lblAmount.Width) - 10
        lblProductName.Width = lblProductName.Width + extraWidth
        lblItemCode.Left = 5
        lblProductName.Left = lblItemCode.Left + lblItemCode.Width
        lblPacking.Left = lblProductName.Left + lblProductName.Width
        lblBatch.Left = lblPacking.Left + lblPacking.Width
        lblStock.Left = lblBatch.Left + lblBatch.Width

        lblUnit.Left = lblStock.Left + lblStock.Width
        lblRate.Left = lblUnit.Left + lblUnit.Width
        lblAmount.Left = lblRate.Left + lblRate.Width

        txtStock.Width = lblStock.Width
        txtStock.Left = lblStock.Left
        txtStock.Visible = False

        ' Unlike the item header, this layout always uses the group footer and hides the search
        ' toolbar.
        panelGroupFooter.Visible = True
        panelGroupFooter.Left = -1
        panelGroupFooter.Width = Me.Width + 5
        panelGroupFooter.Top = Me.Height - panelGroupFooter.Height
        panelSerchToolBar.Visible = False

        ' No 10-px offset here, unlike the value_tax footer in the item header.
        lblGroupTotalAmount.Left = lblAmount.Left
        lblGroupTotalQty.Left = lblStock.Left
        lblGroupTotalHead.Left = lblGroupTotalQty.Left - lblGroupTotalHead.Width - 20
        Dim NoOfRows As Integer
        NoOfRows = Int((panelGroupFooter.Top - (panelItemHeader.Top + panelItemHeader.Height + 5)) / 28)
        NoOfRows = NoOfRows * 28
        With DGV
            .Left = 5
            .Top = panelItemHeader.Top + panelItemHeader.Height + ((panelGroupFooter.Top) - (panelItemHeader.Top + panelItemHeader.Height) - NoOfRows) / 2
            .Height = NoOfRows
            .Width = Me.Width - 10
            .RowTemplate.Height = 28
        End With
    End Sub

    ''' <summary>
    ''' Shared Enter handler for eight filter text boxes. sender is typed Object, so BackColor and
    ''' ForeColor are set by late binding. The RGB value is converted through
    ''' ColorTranslator.FromOle into a dark green.
    ''' </summary>
    Private Sub cmbValueOn_Enter(sender As Object, e As EventArgs) Handles txtBatchAt.Enter, txtStockType.Enter, txtStockValueOn.Enter, txtStockWithTax.Enter, TxtStockSign.Enter, txtBatchEquel.Enter, txtBatchNot.Enter, txtMrp.Enter
        sender.BackColor = ColorTranslator.FromOle(RGB(0, 60, 0))
        sender.ForeColor = Color.White
    End Sub

    ''' <summary>
    ''' Restores the light grey background and black text when focus leaves.
    ''' </summary>
    Private Sub cmbValueOn_Leave(sender As Object, e As EventArgs) Handles txtBatchAt.Leave, txtStockType.Leave, txtStockValueOn.Leave, txtStockWithTax.Leave, TxtStockSign.Leave, txtBatchEquel.Leave, txtBatchNot.Leave, txtMrp.Leave
        sender.BackColor = ColorTranslator.FromOle(RGB(240, 240, 240))
        sender.ForeColor = Color.Black
    End Sub

    Private Sub cmbValueAll_KeyDown(sender As Object, e As KeyEventArgs) Handles txtBatchAt.KeyDown, txtStockType.KeyDown, txtStockValueOn.KeyDown, txtStockWithTax.KeyDown, TxtStockSign.KeyDown, txtBatchEquel.KeyDown, txtBatchNot.KeyDown, txtMrp.KeyDown
        ' Escape closes the filter panel and its shadow, calls updateAlllist, then re-enables the
        ' grid and gives it focus.
        If e.KeyCode = Keys.Escape Then
            panelFilter.Visible = False
            panelShadow.Visible = False
            updateAlllist()
            DGV.Enabled = True
            DGV.Focus()
        ElseIf (e.KeyCode = Keys.Up) AndAlso sender.TabIndex = 2 AndAlso txtStockWithTax.Visible = False Then
        ElseIf e.KeyCode = Keys.Up AndAlso sender.TabIndex > 0 Then
            ' Up sends Shift+Tab to move focus to the previous control. It does nothing for
            ' TabIndex 0, and the empty branch above also swallows Up on TabIndex 2 while
            ' txtStockWithTax is hidden.
            SendKeys.Send("+{Tab}")
        End If
    End Sub



End Class
