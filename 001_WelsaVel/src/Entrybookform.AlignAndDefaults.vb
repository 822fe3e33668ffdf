' Lays out the ledger-entry form's panels, header labels and grids to fit the screen, and colours
' them from the ledger display palette. AlignMe positions the header and footer panels and stores
' the palette in the colorMybase fields. SetDefaultsControlStates then reads those positions and
' colours to size the DGV grid and rebuild its columns so they line up under the header labels.
' AlignMe therefore needs to run before SetDefaultsControlStates.
Partial Class Entrybookform
    Inherits System.Windows.Forms.Form

    Public Sub AlignMe()
        ' Loads the ledger palette into the shared Color values, then copies them into this form's
        ' colorMybase fields, which both methods use for the rest of their styling.
        Load_Color_From_ColorMenu(ColorMenu.LedgerDisplay)
        colorMybaseBack = ColorFormBack
        colorMybaseLabelFore = ColorLableFore
        colorMybaseTextFore = ColorTextFore
        colorMybaseSelectedBack = ColorSelectedBack
        colorMybaseSelectedFore = ColorSelectedFore
        ColorMybaseSelectedForeDGV = ColorSelectedForeDGV
        panelPrintControl.Visible = False
        panelPrintShadow.Visible = False

        panelFilter.Visible = False
        Me.Left = 0
        Me.Top = 0
        Me.Height = mainheight2 - 1
        Me.Width = mainwidth

        Me.BackColor = colorMybaseBack
        cmbGraphStyle.Left = 5
        ' Pins the graph-style combo to the bottom-left corner with a 5-pixel margin.
        cmbGraphStyle.Top = Me.Height - cmbGraphStyle.Height - 5
        cmbGraphStyle.Visible = False
        cmbGraphStyle.SelectedIndex = 0

        lblComp.Width = Me.Width / 2
        lblComp.Left = Me.Width - lblComp.Width
        lblHedDate.ForeColor = colorMybaseLabelFore
        lblHedType.ForeColor = colorMybaseLabelFore
        lblHedVoucher.ForeColor = colorMybaseLabelFore
        lblHedName.ForeColor = colorMybaseLabelFore
        lblHedRemark.ForeColor = colorMybaseLabelFore
        lblHedDebit.ForeColor = colorMybaseLabelFore
        lblHedCredit.ForeColor = colorMybaseLabelFore

        panelHeader.Top = lblTitle.Height
        ' The header and footer start at -2 and are 5 pixels wider than the form, so they overhang
        ' the form's left and right edges.
        panelHeader.Width = Me.Width + 5
        panelHeader.Left = -2
        panelFooter.Width = Me.Width + 5
        panelFooter.Left = -2
        ' Places the footer directly above PanelCommand, overlapping it by one pixel.
        panelFooter.Top = Me.Height - PanelCommand.Height - panelFooter.Height + 1
        Chart1.BackColor = colorMybaseBack
        lblTotalCredit.ForeColor = colorMybaseTextFore
        ' The totals are right-aligned: credit sits at the form's right edge and debit just left
        ' of it, matching the header's debit-then-credit order.
        lblTotalCredit.Left = Me.Width - lblTotalCredit.Width
        lblTotalDebit.ForeColor = colorMybaseTextFore
        lblTotalDebit.Left = lblTotalCredit.Left - lblTotalDebit.Width
        frmType.Top = panelHeader.Top
        frmVoucher.Top = panelHeader.Top
        frmName.Top = panelHeader.Top
        frmRemark.Top = panelHeader.Top
        frmDebit.Top = panelHeader.Top
        frmCredit.Top = panelHeader.Top
        ' Each column frame runs from the header top down to the footer top; frmRemark.Top was
        ' just set to panelHeader.Top, so all six heights come out equal.
        frmType.Height = panelFooter.Top - frmRemark.Top
        frmVoucher.Height = panelFooter.Top - frmRemark.Top
        frmName.Height = panelFooter.Top - frmRemark.Top
        frmRemark.Height = panelFooter.Top - frmRemark.Top
        frmDebit.Height = panelFooter.Top - frmRemark.Top
        frmCredit.Height = panelFooter.Top - frmRemark.Top

        FormatDataGridView(DGV_PARTY, StyleGrid.Bold, BackColor, "Calibri", colorMybaseTextFore,
            BackColor, Color.Black, 0)
        ' Alternate rows are 10 darker in each channel, e.g. a back colour of (200,210,220) gives
        ' (190,200,210), converted from an OLE colour value.
        DGV_PARTY.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
        DGV_PARTY.Columns("PHead").DefaultCellStyle.Font = New Font("Calibri", 14, FontStyle.Regular)
        DGV_PARTY.Columns("PHead").DefaultCellStyle.ForeColor = Color.Black
        DGV_PARTY.Columns("PHead").DefaultCellStyle.SelectionForeColor = Color.Black
        DGV_PARTY.Columns("PHead").Width = 100

        DGV_PARTY.Columns("PValue").DefaultCellStyle.Font = New Font("Calibri", 14, FontStyle.Bold)
        DGV_PARTY.Columns("PValue").DefaultCellStyle.ForeColor = Color.Black
        ' The value column takes the grid width less 120, which leaves room for the 100-pixel head
        ' column plus 20.
        DGV_PARTY.Columns("PValue").Width = DGV_PARTY.Width - 120

        ' The template height only affects rows added after this point.
        DGV_PARTY.RowTemplate.Height = 23
    End Sub

    Public Sub SetDefaultsControlStates()
        Try
            DGV.Columns.Clear()
            ' Fits a whole number of 28-pixel steps into the gap between header and footer, less
            ' 20, then centres the grid in that gap; e.g. header bottom 60 and footer top 600 give
            ' (540-20)/28 = 18.57, truncated to 18, height 504, and DGV.Top = 60 + (540-504)/2 =
            ' 78.
            Dim iheight As Integer = Int((panelFooter.Top - (panelHeader.Top + panelHeader.Height) - CInt(20)) / CInt(28))
            iheight = iheight * 28
            DGV.Top = panelHeader.Top + panelHeader.Height + (panelFooter.Top - (panelHeader.Top + panelHeader.Height) - iheight) / 2
            DGV.Height = iheight
            DGV.Width = Me.Width

            If setting.AccVchAsk = "N" Then
                ' Collapsing the voucher header to zero width makes the name header start right
                ' after the type header.
                lblHedVoucher.Width = 0
                lblHedVoucher.Visible = False
                frmVoucher.Visible = False
            End If

            lblHedType.Width = 70

            lblHedDate.Left = 5
            lblHedType.Left = lblHedDate.Left + lblHedDate.Width
            lblHedVoucher.Left = lblHedType.Left + lblHedType.Width

            lblHedName.Left = lblHedVoucher.Left + lblHedVoucher.Width
            ' Credit, debit and remark are chained leftwards from the right edge, and the name
            ' header takes whatever width is left between the voucher and remark headers.
            lblHedCredit.Left = Me.Width - lblHedCredit.Width
            lblHedDebit.Left = lblHedCredit.Left - lblHedDebit.Width
            lblHedRemark.Left = lblHedDebit.Left - lblHedRemark.Width
            lblHedName.Width = lblHedRemark.Left - lblHedName.Left


            ' The frames are aligned to the header label positions just computed.
            frmType.Left = lblHedType.Left
            frmVoucher.Left = lblHedVoucher.Left
            frmName.Left = lblHedName.Left
            frmRemark.Left = lblHedRemark.Left
            frmDebit.Left = lblHedDebit.Left
            frmCredit.Left = lblHedCredit.Left


            DGV.Columns.Clear()
            ' colVchno exists in every case: it is added hidden at the front here, or added
            ' visible further down, so lookups by name always find it.
            If setting.AccVchAsk = "N" Then
                DGV.Columns.Add("colVchno", "colVchno")
                DGV.Columns("colVchno").Visible = False
            End If

            ' These hidden columns carry row data that is not displayed.
            DGV.Columns.Add("colID", "colID")
            DGV.Columns("colID").Visible = False

            DGV.Columns.Add("colRemark2", "colRemark2")
            DGV.Columns("colRemark2").Visible = False

            DGV.Columns.Add("colVoucher", "colVoucher")
            DGV.Columns("colVoucher").Visible = False

            DGV.Columns.Add("colbook", "colbook")
            DGV.Columns("colbook").Visible = False


            DGV.Columns.Add("colbookType", "colbookType")
            DGV.Columns("colbookType").Visible = False

            DGV.Columns.Add("add1", "add1")
            DGV.Columns("add1").Visible = False

            DGV.Columns.Add("add2", "add2")
            DGV.Columns("add2").Visible = False

            DGV.Columns.Add("city", "city")
            DGV.Columns("city").Visible = False

            DGV.Columns.Add("phone", "phone")
            DGV.Columns("phone").Visible = False

            DGV.Columns.Add("cont", "cont")
            DGV.Columns("cont").Visible = False

            DGV.Columns.Add("isPDC", "ispdc")
            DGV.Columns("isPDC").Visible = False

            DGV.Columns.Add("unid", "unid")
            DGV.Columns("unid").Visible = False

            DGV.Columns.Add("paradd", "paradd")
            DGV.Columns("paradd").Visible = False

            DGV.Columns.Add("gsthead", "gsthead")
            DGV.Columns("gsthead").Visible = False

            DGV.Columns.Add("gstno", "gstno")
            DGV.Columns("gstno").Visible = False

            FormatDataGridView(DGV, StyleGrid.Regular, Me.BackColor, "Calibri", Color.Blue, Color.DarkGreen, Color.White, 5)
            DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))

            ' Display order is tracked separately because the hidden columns come first in the
            ' column collection, so the visible columns' positions there do not match their
            ' on-screen order.
            Dim dispindex As Integer = 0

            Dim chkCol As New DataGridViewCheckBoxColumn
            chkCol.Name = "check"
            DGV.Columns.Add(chkCol)
            DGV.Columns("check").Visible = True
            DGV.Columns("check").Width = 20
            DGV.Columns("check").DisplayIndex = dispindex

            dispindex = dispindex + 1

            DGV.Columns.Add("colDate", "Date")
            DGV.Columns("colDate").Visible = True
            ' The check column is 20 wide and the date column 20 narrower than its label, so
            ' together they span the date header.
            DGV.Columns("colDate").Width = lblHedDate.Width - 20
            DGV.Columns("colDate").DisplayIndex = dispindex
            DGV.Columns("colDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            dispindex = dispindex + 1

            DGV.Columns.Add("colType", "colType")
            DGV.Columns("colType").Visible = True
            DGV.Columns("colType").Width = lblHedType.Width
            DGV.Columns("colType").DisplayIndex = dispindex
            DGV.Columns("colType").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            If setting.AccVchAsk <> "N" Then
                ' When vouchers are asked for, the voucher column takes the next display slot
                ' after type.
                DGV.Columns.Add("colVchno", "colVchno")
                DGV.Columns("colVchno").Width = lblHedVoucher.Width
                dispindex = dispindex + 1
                DGV.Columns("colVchno").DisplayIndex = dispindex
                DGV.Columns("colVchno").Visible = True
            End If

            dispindex = dispindex + 1
            DGV.Columns.Add("colName", "colName")
            DGV.Columns("colName").Visible = True
            DGV.Columns("colName").Width = lblHedName.Width
            DGV.Columns("colName").DisplayIndex = dispindex

            ' On a wide name column, the hidden city column is shown in 150 pixels taken from the
            ' name width; e.g. a 380-pixel name header gives name 230 and city 150.
            If lblHedName.Width > 200 Then
                DGV.Columns("city").Width = 150
                dispindex = dispindex + 1
                DGV.Columns("city").DisplayIndex = dispindex
                DGV.Columns("colName").Width = lblHedName.Width - 150
                DGV.Columns("city").Visible = True
            End If

            dispindex = dispindex + 1
            DGV.Columns.Add("colRemark1", "colRemark1")
            DGV.Columns("colRemark1").Visible = True
            DGV.Columns("colRemark1").Width = lblHedRemark.Width
            DGV.Columns("colRemark1").DisplayIndex = dispindex

            dispindex = dispindex + 1
            DGV.Columns.Add("colDebit", "colDebit")
            DGV.Columns("colDebit").Visible = True
            DGV.Columns("colDebit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV.Columns("colDebit").Width = lblHedDebit.Width
            DGV.Columns("colDebit").DisplayIndex = dispindex

            dispindex = dispindex + 1
            DGV.Columns.Add("colCredit", "colCredit")
            DGV.Columns("colCredit").Visible = True
            DGV.Columns("colCredit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV.Columns("colCredit").Width = lblHedCredit.Width
            DGV.Columns("colCredit").DisplayIndex = dispindex

        Catch ex As Exception
            ' Any exception is shown as full text in a message box, and the grid keeps whatever
            ' columns were added before the failure.
            MsgBox(ex.ToString)
        End Try
    End Sub
End Class
