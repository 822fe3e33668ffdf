' Holds the register form's export-only and cancel buttons, the jump into a bill for modification,
' the grid refill after returning from a bill, and the grid layout for the form-wise purchase
' view. The export-only button runs one Excel export routine chosen by meAs while a wait form is
' shown, then returns control to the grid. GoTo_Bill puts a new transactionform in the next
' newTranForm slot, checks the user's modify permission for that voucher type, and then either
' shows StopForm and frees the slot or loads and shows the bill while disabling this form.
' ComeFrom_Bill refills the grid for the current meAs. Align_DGV_PurchaseForms places header
' labels from the form's right edge leftwards and sizes each visible grid column from the label
' above it, so the label widths and the column widths must be changed together.
Partial Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

    Private Sub btnExpotOnly_Click(sender As Object, e As EventArgs) Handles btnExpotOnly.Click
        panelExpotAll.Visible = False
        panelShadow.Visible = False
        ' Refresh repaints now so the hidden panels disappear before the wait form appears,
        ' because the export below runs on this thread and no other repaint happens until it
        ' returns.
        Me.Refresh()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Generating Report"
        pleasewaitform.Refresh()
        WaitShadow.Refresh()
        Me.Refresh()

        ' meAs selects exactly one export, and each is asked for "excel". If meAs matches none of
        ' these values, nothing is exported, but the cleanup after End If still runs.
        If meAs = "gstr1" Then
            gstr1_NEW_Export("excel")
        ElseIf meAs = "gstr1B2CL" Then
            gstr1B2CL_NEW_Export("excel")
        ElseIf meAs = "gstr1B2CS" Then
            gstr1B2CS_NEW_Export("excel")
        ElseIf meAs = "gstr1cdnr" Then
            gstr1CDNR_NEW_Export("excel")
        ElseIf meAs = "gstr1cdnur" Then
            gstr1CDNUR_NEW_Export("excel")
        ElseIf meAs = "gstr1exmp" Then
            gstr1EXMP_NEW_Export("excel")
        ElseIf meAs = "gstr1HSN" Then
            gstr1HSN_NEW_Export("excel")
        ElseIf meAs = "gstr1DOC" Then
            gstr1DOC_NEW_Export("excel")
        ElseIf meAs = "gstr2" And btnExpotOnly.Text = "GSTR2 B2B Only" Then
            gstr2_B2B_Export("excel")
        ElseIf meAs = "gstr2" Then
            gstr2_PurchaseSummary_NEW_Export("excel")
        ElseIf meAs = "gstr2PR" Then
            gstr2_PurchaseReturnSummary_NEW_Export("excel")
        ElseIf meAs = "gstr2cdnr" Then
            gstr2CDNR_NEW_Export("excel")
        ElseIf meAs = "gstr2compare" Then
            gstr2_PurchaseSummary_NEW_Export_Compare("excel")
        ElseIf meAs = "gstr2HSN" Then
            gstr2HSN_NEW_Export("excel")
        ElseIf meAs = "gstr1ss" Then
            gstr1_SalesSummary_NEW_Export("excel")
        ElseIf meAs = "gstr1sRs" Then
            gstr1_SalesReturnSummary_NEW_Export("excel")
        ElseIf meAs = "gstr1ssdaywise" Then
            gstr1_SalesDayWiseSummary_NEW_Export("excel")
        ElseIf meAs = "cforms" Then
            Forms_PurchaseSummary_Export("excel")
        ElseIf meAs = "GstInputBook" Then
            Export_GST_InputBook("excel")
        ElseIf meAs = "GstOutputBook" Then
            Export_GST_OutputBook("excel")
        ElseIf meAs = "GstRCMBook" Then
            Export_GST_RCMBook("excel")
        ElseIf meAs = "GstReversalBook" Then
            Export_GST_ReversalBook("excel")

        End If
        ' Cleanup runs after every branch. It closes both wait forms and re-enables the grid and
        ' the main panel.
        pleasewaitform.Close()
        WaitShadow.Close()
        DGVN.Enabled = True
        panelMain.Enabled = True
        DGVN.Focus()
    End Sub

    ''' <summary>
    ''' Cancel only hides the export panel and shadow and gives focus back to the grid. Unlike
    ''' export-only, it does not set panelMain.Enabled.
    ''' </summary>
    Private Sub btnExportCancel_Click(sender As Object, e As EventArgs) Handles btnExportCancel.Click
        panelExpotAll.Visible = False
        panelShadow.Visible = False
        DGVN.Enabled = True
        DGVN.Focus()
    End Sub
    ''' <summary>
    ''' Only voucher types S, P, R, W, B and Q open a bill; any other vchType leaves this sub
    ''' without effect. TFindex is advanced before the new form is stored, so each opened bill takes
    ''' the next newTranForm slot.
    ''' </summary>
    Sub GoTo_Bill(voucher As Double, vcn As String, vchType As String, unid As String)
        Select Case vchType
            Case "S", "P", "R", "W", "B", "Q"

                TFindex = TFindex + 1
                newTranForm(TFindex) = New transactionform

                ' modifyBillVoucher is set here and read twice: by getTransTypeDetail now and by
                ' ModifyBill further down.
                modifyBillVoucher = voucher
                newTranForm(TFindex).MeAsChallan = False
                ' MeAsChallan is set to False before this call and tested after it. The permission
                ' lookup therefore runs only if it is still False once getTransTypeDetail has run.
                newTranForm(TFindex).getTransTypeDetail(modifyBillVoucher, vcn, String.Empty, String.Empty)
                Dim perMngPer As String = String.Empty
                If newTranForm(TFindex).MeAsChallan = False Then
                    ' The permission string comes from UserPower and depends on mdistype at this
                    ' slot. W, Q and any other type match no branch, and neither does a challan,
                    ' so perMngPer stays empty and the "H" block below cannot stop them.
                    If mdistype(TFindex) = "S" Then
                        Dim x As Integer = Val(UserPower.SaleBillModifyUptoDays)
                        perMngPer = UserPower.TransactionMenu.SaleBillModify
                    ElseIf mdistype(TFindex) = "P" Then
                        Dim x As Integer = Val(UserPower.PurchaseBillModifyUptoDays)
                        perMngPer = UserPower.TransactionMenu.PurchaseBillModify
                    ElseIf mdistype(TFindex) = "R" Then
                        Dim x As Integer = Val(UserPower.SaleRetBillModifyUptoDays)
                        perMngPer = UserPower.TransactionMenu.SRBillModify

                    ElseIf mdistype(TFindex) = "B" Then
                        Dim x As Integer = Val(UserPower.PurchaseRetBillModifyUptoDays)
                        perMngPer = UserPower.TransactionMenu.PRBillModify
                    End If
                End If

                ' "H" denies access. The new form is closed and TFindex is stepped back, so the
                ' next call reuses the same slot. This form is disabled and StopForm is shown over
                ' the shadow, with focus set to DGV.
                If perMngPer = "H" Then
                    newTranForm(TFindex).Close()
                    TFindex = TFindex - 1
                    Me.Enabled = False
                    Me.Focus()
                    WaitShadow.Close()
                    WaitShadow.Show()
                    StopForm.meLoadFrom = Me
                    StopForm.lblMsg1.Text = "You Dont have permission"
                    StopForm.lblMsg2.Text = "You can't View"
                    StopForm.meFocusTo = DGV
                    WaitShadow.ShadoAlign(StopForm)
                    Exit Sub
                End If

                ' The order matters: the caller name is set, myBaseLoad runs, and the voucher
                ' number is stored before ModifyBill loads the bill. After that
                ' MODIFY_BILL_BUTTONS runs and the form is shown. This form stays disabled while
                ' the bill form is open.
                newTranForm(TFindex).MyCheckTransaction = Name
                newTranForm(TFindex).myBaseLoad()
                newTranForm(TFindex).MyVoucherNo = voucher
                newTranForm(TFindex).ModifyBill(modifyBillVoucher, vcn, unid, Nothing)
                newTranForm(TFindex).MODIFY_BILL_BUTTONS()
                newTranForm(TFindex).Show()
                Me.Enabled = False
        End Select

    End Sub

    ''' <summary>
    ''' The grid is rebuilt with the fill routine that matches meAs. For values with no branch here,
    ''' such as gstr1cdnr, gstr2PR or the GST book reports, the grid is left as it was.
    ''' </summary>
    Sub ComeFrom_Bill()
        If meAs = "yearly" Then
            fill_Ledger_NewFormat_Yearly()
        ElseIf meAs = "gstr1" Then
            fill_Ledger_NewFormat_GSTR1_b2b()
        ElseIf meAs = "gstr1B2CL" Then
            fill_Ledger_NewFormat_GSTR1_B2CL()
        ElseIf meAs = "gstr1B2CS" Then
            fill_Ledger_NewFormat_GSTR1_B2CS()
        ElseIf meAs = "gstr1exmp" Then
            fill_Ledger_NewFormat_GSTR1_Exempted()

        ElseIf meAs = "gstr1HSN" Then
            fill_Ledger_NewFormat_GSTR1_HSN()
        ElseIf meAs = "gstr2" Then
            Fill_Ledger_NewFormat_GSTR2_Summery()
        ElseIf meAs = "gstr2HSN" Then
            fill_Ledger_NewFormat_GSTR2_HSN_Details()
        ElseIf meAs = "gstr1ss" Then
            Fill_Ledger_NewFormat_GSTR2_HSN_Details_BillWise()
        End If
    End Sub


    ''' <summary>
    ''' The columns are cleared first so the whole column set below can be rebuilt from scratch for
    ''' the form-wise view.
    ''' </summary>
    Sub Align_DGV_PurchaseForms()
        lblTitle.Text = "FORM WISE DETAILS"
        DGVN.Columns.Clear()
        Dim i As Integer = 0

        Panel6.Left = 0
        Panel6.Top = 0
        Panel6.Width = Me.Width
        lblInfo1.Visible = True
        lblInfo2.Visible = True
        lblInfo3.Visible = True
        lblInfo4.Visible = True
        lblInfo5.Visible = True

        panelInfo1.Visible = True
        panelInfo2.Visible = True
        panelInfo3.Visible = True
        panelInfo4.Visible = True
        panelInfo5.Visible = True

        panelRvalue.Visible = True
        panelAssValue.Visible = True
        panelTaxValue.Visible = True

        lblMonth.Text = "Name"
        lblInfo1.Text = "TIN"
        lblInfo1.Width = 170
        lblInfo1.TextAlign = ContentAlignment.MiddleLeft
        lblInfo2.Text = "Inv.No."
        lblInfo2.Width = 130
        lblInfo2.TextAlign = ContentAlignment.MiddleLeft
        lblInfo3.Text = "Inv.Date"
        lblInfo3.Width = 100
        lblInfo3.TextAlign = ContentAlignment.MiddleLeft
        lblInfo4.Text = "Bill Amount"
        lblInfo4.Width = 130
        lblInfo5.Text = "P.Tytpe"
        lblInfo5.Width = 100
        lblInfo5.TextAlign = ContentAlignment.MiddleLeft

        lblAssVal.Text = "Taxable Value"
        lblAssVal.Width = 120
        lblTaxVal.Text = "Tax"
        lblTaxVal.Width = 100
        lblRAssVal.Text = "Form"
        lblRAssVal.Width = 100
        lblRAssVal.TextAlign = ContentAlignment.MiddleLeft
        lblRTaxVal.Text = "Form No."
        lblRTaxVal.Width = 200
        lblRTaxVal.TextAlign = ContentAlignment.MiddleLeft

        ' A zero width takes these two labels out of the layout. lblRTaxVal then becomes the
        ' rightmost visible header.
        lblNVal.Text = ""
        lblNVal.Width = 0
        lblNTaxVal.Text = ""
        lblNTaxVal.Width = 0

        lblNTaxVal.Top = lblMonth.Top
        lblNVal.Top = lblMonth.Top
        lblRTaxVal.Top = lblMonth.Top
        lblRAssVal.Top = lblMonth.Top
        lblTaxVal.Top = lblMonth.Top
        lblAssVal.Top = lblMonth.Top
        lblInfo5.Top = lblMonth.Top
        lblInfo4.Top = lblMonth.Top
        lblInfo3.Top = lblMonth.Top
        lblInfo2.Top = lblMonth.Top
        lblInfo1.Top = lblMonth.Top

        ' Each label's Left is the Left of the label to its right minus its own width. Example:
        ' with Me.Width 1400, lblNTaxVal and lblNVal sit at 1390, lblRTaxVal at 1190, lblRAssVal
        ' 1090, lblTaxVal 990, lblAssVal 870, lblInfo5 770, lblInfo4 640, lblInfo3 540, lblInfo2
        ' 410 and lblInfo1 240, which leaves lblMonth 230 wide.
        lblNTaxVal.Left = Me.Width - lblNTaxVal.Width - 10
        lblNVal.Left = lblNTaxVal.Left - lblNVal.Width
        lblRTaxVal.Left = lblNVal.Left - lblRTaxVal.Width
        lblRAssVal.Left = lblRTaxVal.Left - lblRAssVal.Width
        lblTaxVal.Left = lblRAssVal.Left - lblTaxVal.Width

        lblAssVal.Left = lblTaxVal.Left - lblAssVal.Width
        lblInfo5.Left = lblAssVal.Left - lblInfo5.Width
        lblInfo4.Left = lblInfo5.Left - lblInfo4.Width
        lblInfo3.Left = lblInfo4.Left - lblInfo3.Width
        lblInfo2.Left = lblInfo3.Left - lblInfo2.Width
        lblInfo1.Left = lblInfo2.Left - lblInfo1.Width

        lblMonth.Left = 10
        lblMonth.Width = lblInfo1.Left - lblMonth.Left

        ' The background panels take their Left from the label chain, some shifted 3 pixels right.
        ' Their Top comes from panelHeader and their height from the form, so they run down behind
        ' the grid.
        panelNValue.Left = lblNTaxVal.Left + 3
        panelRTax.Left = lblNVal.Left + 3
        panelRvalue.Left = lblRTaxVal.Left
        panelTaxValue.Left = lblRAssVal.Left
        panelAssValue.Left = lblTaxVal.Left + 3
        panelName.Left = lblAssVal.Left
        panelInfo1.Left = lblInfo1.Left
        panelInfo2.Left = lblInfo2.Left
        panelInfo3.Left = lblInfo3.Left
        panelInfo4.Left = lblInfo4.Left
        panelInfo5.Left = lblInfo5.Left

        panelNValue.Top = panelHeader.Top
        panelRTax.Top = panelNValue.Top
        panelRvalue.Top = panelNValue.Top
        panelTaxValue.Top = panelNValue.Top
        panelAssValue.Top = panelNValue.Top
        panelName.Top = panelNValue.Top
        panelInfo1.Top = panelNValue.Top
        panelInfo2.Top = panelNValue.Top
        panelInfo3.Top = panelNValue.Top
        panelInfo4.Top = panelNValue.Top
        panelInfo5.Top = panelNValue.Top

        panelNValue.Height = Me.Height
        panelRTax.Height = panelNValue.Height
        panelRvalue.Height = panelNValue.Height
        panelTaxValue.Height = panelNValue.Height
        panelAssValue.Height = panelNValue.Height
        panelName.Height = panelNValue.Height
        panelInfo1.Height = panelNValue.Height
        panelInfo2.Height = panelNValue.Height
        panelInfo3.Height = panelNValue.Height
        panelInfo4.Height = panelNValue.Height
        panelInfo5.Height = panelNValue.Height

        ' The height is rounded down to a whole number of 25-pixel rows to match
        ' RowTemplate.Height, so no partial row shows. Example: 530 pixels of space gives
        ' Int(21.2)*25 = 525, and the Top line below splits the 5 spare pixels above and below the
        ' grid.
        DGVN.Height = Int((panelMain.Height - Panel6.Height - Panel6.Top) / 25) * 25
        DGVN.Left = 10
        DGVN.Top = Panel6.Height + (panelMain.Height - Panel6.Height - Panel6.Top - DGVN.Height) / 2
        DGVN.BackgroundColor = colorMybaseBack

        FormatDataGridView(DGVN, StyleGrid.Regular, colorMybaseBack, "Verdana", ColorMenuModule.ColorTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 0)

        ' Alternate rows use the base back colour made 10 darker in each of red, green and blue.
        DGVN.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
        DGVN.RowTemplate.Height = 25

        ' i tracks display order, so the visible columns appear as check, NAME, gstin, invno,
        ' invdate, amount, rate, taxable, igst, sgst, cgst.
        Dim cb As DataGridViewColumn = New DataGridViewCheckBoxColumn()
        cb.Name = "check"
        DGVN.Columns.Add(cb)
        DGVN.Columns("check").Visible = True
        DGVN.Columns("check").Width = 30
        DGVN.Columns("check").DisplayIndex = i
        i = i + 1

        ' The 30-pixel check column and NAME together fill lblMonth's width, since both the grid
        ' and lblMonth start at Left 10. That keeps gstin under lblInfo1. With Me.Width 1400, NAME
        ' gets 230 - 30 = 200, and it has a positive width only when the form is wider than 1220.
        DGVN.Columns.Add("NAME", "NAME")
        DGVN.Columns("NAME").DisplayIndex = i
        DGVN.Columns("NAME").Width = lblMonth.Width - 30
        DGVN.Columns("NAME").Visible = True
        DGVN.Columns("NAME").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        i = i + 1
        ' From here on, each visible column takes the width of one header label: gstin uses
        ' lblInfo1, invno lblInfo2, invdate lblInfo3, amount lblInfo4, rate lblInfo5, taxable
        ' lblAssVal, igst lblTaxVal, sgst lblRAssVal and cgst lblRTaxVal.
        DGVN.Columns.Add("gstin", "gstin")
        DGVN.Columns("gstin").DisplayIndex = i
        DGVN.Columns("gstin").Width = lblInfo1.Width
        DGVN.Columns("gstin").Visible = True
        i = i + 1
        DGVN.Columns.Add("invno", "invno")
        DGVN.Columns("invno").DisplayIndex = i
        DGVN.Columns("invno").Width = lblInfo2.Width
        DGVN.Columns("invno").Visible = True
        i = i + 1
        DGVN.Columns.Add("invdate", "invdate")
        DGVN.Columns("invdate").DisplayIndex = i
        DGVN.Columns("invdate").Width = lblInfo3.Width
        DGVN.Columns("invdate").Visible = True
        i = i + 1
        DGVN.Columns.Add("amount", "amount")
        DGVN.Columns("amount").DisplayIndex = i
        DGVN.Columns("amount").Width = lblInfo4.Width
        DGVN.Columns("amount").Visible = True
        DGVN.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        i = i + 1
        DGVN.Columns.Add("rate", "rate")
        DGVN.Columns("rate").DisplayIndex = i
        DGVN.Columns("rate").Width = lblInfo5.Width
        DGVN.Columns("rate").Visible = True
        DGVN.Columns("rate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        i = i + 1
        DGVN.Columns.Add("taxable", "taxable")
        DGVN.Columns("taxable").DisplayIndex = i
        DGVN.Columns("taxable").Width = lblAssVal.Width
        DGVN.Columns("taxable").Visible = True
        DGVN.Columns("taxable").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        i = i + 1
        DGVN.Columns.Add("igst", "igst")
        DGVN.Columns("igst").DisplayIndex = i
        DGVN.Columns("igst").Width = lblTaxVal.Width
        DGVN.Columns("igst").Visible = True
        DGVN.Columns("igst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        i = i + 1
        DGVN.Columns.Add("sgst", "sgst")
        DGVN.Columns("sgst").DisplayIndex = i
        DGVN.Columns("sgst").Width = lblRAssVal.Width
        DGVN.Columns("sgst").Visible = True
        DGVN.Columns("sgst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        i = i + 1

        DGVN.Columns.Add("cgst", "cgst")
        DGVN.Columns("cgst").DisplayIndex = i
        DGVN.Columns("cgst").Width = lblRTaxVal.Width
        DGVN.Columns("cgst").Visible = True
        DGVN.Columns("cgst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        DGVN.Columns("cgst").DefaultCellStyle.ForeColor = Color.DarkBlue
        ' The remaining columns are hidden and get no DisplayIndex. They hold row values that are
        ' never shown, including voucher, vchType and unid, whose names match GoTo_Bill's
        ' parameters.
        DGVN.Columns.Add("ORDNO", "ORDNO")
        DGVN.Columns("ORDNO").Visible = False

        DGVN.Columns.Add("grpName", "grpName")
        DGVN.Columns("grpName").Visible = False
        DGVN.Columns.Add("typ", "typ")
        DGVN.Columns("typ").Visible = False

        DGVN.Columns.Add("mth", "mth")
        DGVN.Columns("mth").Visible = False
        DGVN.Columns.Add("yr", "yr")
        DGVN.Columns("yr").Visible = False
        DGVN.Columns.Add("voucher", "voucher")
        DGVN.Columns("voucher").Visible = False
        DGVN.Columns.Add("vchType", "vchType")
        DGVN.Columns("vchType").Visible = False
        DGVN.Columns.Add("unid", "unid")
        DGVN.Columns("unid").Visible = False


    End Sub
End Class
