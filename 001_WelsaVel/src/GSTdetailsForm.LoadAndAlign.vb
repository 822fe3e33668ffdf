' Lays out a GST detail entry screen on top of the voucher form and loads its grid of tax lines.
' On load, AlignMe sizes the form below the voucher's txtCD box, then chains the header labels
' right-to-left from the form's right edge and places the entry boxes, total labels and column
' panels on those same positions. dgvAlign then builds grid columns whose widths copy the label
' widths, so it must run after AlignMe, which sets label widths and the account label's
' visibility. Shared state is read through newVchForm(VFindex), chiefly myBook, myType and dtGst.
' Invoice-number suggestions and the invoice date come from the mdis table through OleDb, filtered
' by party code and book.
Partial Public Class GSTdetailsForm
    Inherits System.Windows.Forms.Form

    Public WithEvents panelHsn As System.Windows.Forms.Panel
    Public WithEvents Panel1 As System.Windows.Forms.Panel

    Private Sub GSTdetailsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        AlignMe()
        dgvAlign()
        mySrno = 1

        ' The two nested checks mean Update_DGV runs only when the voucher's dtGst exists and
        ' holds at least one row.
        If newVchForm(VFindex).dtGst IsNot Nothing Then
            If newVchForm(VFindex).dtGst.Rows.Count > 0 Then
                Update_DGV(0)
            End If
        End If
    End Sub

    Sub AlignMe()
        'textbox alignment with  gridview 
        Me.Left = 0
        ' The form starts 30 pixels below the voucher's txtCD box and takes the rest of
        ' mainheight, so a lower txtCD gives a shorter form.
        Me.Top = newVchForm(VFindex).txtCD.Top + 30
        Me.Width = mainwidth
        Me.Height = mainheight - Me.Top

        ' Each panel is placed one pixel up so its edge overlaps the control above it.
        panelTop.Top = lblTitle.Height - 1
        panelTop.Left = 0
        panelTop.Width = Me.Width

        '        //Header Alignment 
        panelHeader.Top = panelTop.Top + panelTop.Height - 1
        panelHeader.Left = 0
        panelHeader.Width = Me.Width

        ' In CENTRAL mode the C-GST label shrinks to width 0 and the S-GST slot is relabelled
        ' I-GST, so a single tax column shows. Otherwise C-GST is restored to width 82.
        If txtType.Text = "CENTRAL" Then
            lblCgstHead.Text = ""
            lblCgstHead.Width = 0
            lblSgstHead.Text = "I-GST"
        Else
            lblCgstHead.Text = "C-GST"
            lblCgstHead.Width = 82
            lblSgstHead.Text = "S-GST"
        End If

        ' Each label's Left is its right neighbour's Left minus its own width. Example: form width
        ' 1000, C-GST width 82 gives C-GST at 918; an S-GST width of 82 then gives 836. In CENTRAL
        ' mode C-GST sits at 1000 and S-GST ends at the edge.
        lblCgstHead.Left = Me.Width - lblCgstHead.Width
        lblSgstHead.Left = lblCgstHead.Left - lblSgstHead.Width
        lblTaxableHead.Left = lblSgstHead.Left - lblTaxableHead.Width
        lblAmountHead.Left = lblTaxableHead.Left - lblAmountHead.Width

        lblUnitHead.Left = lblAmountHead.Left - lblUnitHead.Width
        lblQtyHead.Left = lblUnitHead.Left - lblQtyHead.Width
        lblGstPerHead.Left = lblQtyHead.Left - lblGstPerHead.Width
        lblHsnTypeHead.Left = lblGstPerHead.Left - lblHsnTypeHead.Width

        If newVchForm(VFindex).myBook = "I" Or newVchForm(VFindex).myBook = "O" Then
            If newVchForm(VFindex).myType = "K" Then
                lblHsnSacHead.Left = lblHsnTypeHead.Left - lblHsnSacHead.Width
                lblAccountHead.Left = 0
                lblAccountHead.Width = lblHsnSacHead.Left - lblAccountHead.Left
            Else
                lblHsnSacHead.Left = 0
                lblHsnSacHead.Width = lblHsnTypeHead.Left - lblHsnSacHead.Left

                lblAccountHead.Left = 0
                lblAccountHead.Width = 0
                lblAccountHead.Visible = False
            End If
        Else
            lblHsnSacHead.Left = 0
            lblHsnSacHead.Width = lblHsnTypeHead.Left - lblHsnSacHead.Left

            lblAccountHead.Left = 0
            lblAccountHead.Width = 0
            lblAccountHead.Visible = False
        End If

        txtCgst.ForeColor = Color.Purple
        txtSgst.ForeColor = Color.Purple
        txtTaxable.ForeColor = Color.Purple
        txtAmount.ForeColor = Color.Purple
        txtUnit.ForeColor = Color.Purple
        txtQty.ForeColor = Color.Purple
        txtTax.ForeColor = Color.Purple
        txtTaxType.ForeColor = Color.Purple
        txtHsnSac.ForeColor = Color.Purple
        txtAccount.ForeColor = Color.Purple

        ' Entry boxes take the label positions so typed values sit under their headers. Only the
        ' HSN and account boxes copy widths, since only those two labels were resized above.
        txtCgst.Left = lblCgstHead.Left
        txtSgst.Left = lblSgstHead.Left
        txtTaxable.Left = lblTaxableHead.Left
        txtAmount.Left = lblAmountHead.Left
        txtUnit.Left = lblUnitHead.Left
        txtQty.Left = lblQtyHead.Left
        txtTax.Left = lblGstPerHead.Left
        txtTaxType.Left = lblHsnTypeHead.Left
        txtHsnSac.Left = lblHsnSacHead.Left
        txtHsnSac.Width = lblHsnSacHead.Width
        txtAccount.Left = lblAccountHead.Left
        txtAccount.Width = lblAccountHead.Width

        txtCgst.Top = 0
        txtSgst.Top = 0
        txtTaxable.Top = 0
        txtAmount.Top = 0
        txtUnit.Top = 0
        txtQty.Top = 0
        txtTax.Top = 0
        txtTaxType.Top = 0
        txtHsnSac.Top = 0
        txtAccount.Top = 0
        ' Once positioned, the entry boxes are emptied and hidden until VisibleText(True) shows
        ' them again.
        VisibleText(False)
    
        '        //Footer Alignment 


        panelFooter.Top = Me.Height - panelFooter.Height + 1
        panelFooter.Left = 0
        panelFooter.Width = Me.Width

        Panel1.Width = Me.Width
        lblNetAmount.Left = Me.Width - lblNetAmount.Width
        lblHedDOB.Left = lblNetAmount.Left - lblHedDOB.Width
        ' The party amount box keeps a 6-pixel gap from the right edge, and its caption label is
        ' chained to its left.
        txtPartyAmount.Left = Me.Width - txtPartyAmount.Width - 6
        lblHedMarStat.Left = txtPartyAmount.Left - lblHedMarStat.Width


        ' Totals exist only for C-GST, S-GST, taxable, amount and quantity, each placed under its
        ' header.
        txtTotalCgst.Left = lblCgstHead.Left
        lblTotalSgst.Left = lblSgstHead.Left
        lblTotalTaxable.Left = lblTaxableHead.Left
        lblTotalAmount.Left = lblAmountHead.Left
        lblTotalQty.Left = lblQtyHead.Left

        '        //Alignment Of Panels
        panelDGV.Top = panelHeader.Top + panelHeader.Height - 1
        panelDGV.Left = 0
        panelDGV.Width = Me.Width
        panelDGV.Height = panelFooter.Top - panelDGV.Top + 1

        ' Each column panel starts at the header's top and runs down to the footer. There is no
        ' panel for the account column.
        panelCgst.Left = lblCgstHead.Left
        panelSgst.Left = lblSgstHead.Left
        panelTaxable.Left = lblTaxableHead.Left
        panelAmount.Left = lblAmountHead.Left
        panelUnit.Left = lblUnitHead.Left

        panelQty.Left = lblQtyHead.Left
        panelGstPer.Left = lblGstPerHead.Left

        panelTaxType.Left = lblHsnTypeHead.Left
        panelHsn.Left = lblHsnSacHead.Left

        panelCgst.Top = panelHeader.Top
        panelSgst.Top = panelHeader.Top
        panelTaxable.Top = panelHeader.Top
        panelAmount.Top = panelHeader.Top
        panelUnit.Top = panelHeader.Top

        panelQty.Top = panelHeader.Top
        panelGstPer.Top = panelHeader.Top

        panelTaxType.Top = panelHeader.Top
        panelHsn.Top = panelHeader.Top


        panelCgst.Height = panelFooter.Top - panelCgst.Top
        panelSgst.Height = panelCgst.Height
        panelTaxable.Height = panelCgst.Height
        panelAmount.Height = panelCgst.Height
        panelUnit.Height = panelCgst.Height

        panelQty.Height = panelCgst.Height
        panelGstPer.Height = panelCgst.Height

        panelTaxType.Height = panelCgst.Height
        panelHsn.Height = panelCgst.Height

        DGV.Left = 0
        DGV.Top = 0
        DGV.Height = panelDGV.Height
        DGV.Width = Me.Width
        DGV.BorderStyle = BorderStyle.None
        DGV.BackgroundColor = Me.BackColor

        '        //Autoompletion of Units

        MasterUnits()
        txtUnit.AutoCompleteMode = AutoCompleteMode.Suggest
        txtUnit.AutoCompleteSource = AutoCompleteSource.CustomSource
        txtUnit.AutoCompleteCustomSource = autoCompleteUnits

        ' Debit/credit note books (DP, CP, DS, CS) get a new entry number built from the book and
        ' type. RC and RV books hide the entry and invoice fields and lock the party amount. Any
        ' other book leaves these fields as they are.
        If newVchForm(VFindex).myBook = "DP" Or newVchForm(VFindex).myBook = "CP" Or newVchForm(VFindex).myBook = "DS" Or newVchForm(VFindex).myBook = "CS" Then
            txtEntryNo.Text = getnewbillno_DebitCreditNoteGST(newVchForm(VFindex).myBook, newVchForm(VFindex).myType, "no", "")
        ElseIf newVchForm(VFindex).myBook = "RC" Or newVchForm(VFindex).myBook = "RV" Then 'View Only
            Label1.Visible = False
            txtEntryNo.Visible = False
            Label2.Visible = False
            txtInvNo.Visible = False
            Label3.Visible = False
            txtInvDate.Visible = False
            txtPartyAmount.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' False clears the entry boxes before hiding them. True only shows them, so their current text
    ''' is kept.
    ''' </summary>
    Sub VisibleText(tf As Boolean)
        '       /// blank the contents 
        If tf = False Then
            txtCgst.Text = String.Empty
            txtSgst.Text = String.Empty
            txtTaxable.Text = String.Empty
            txtAmount.Text = String.Empty
            txtUnit.Text = String.Empty
            txtQty.Text = String.Empty
            txtTax.Text = String.Empty
            txtTaxType.Text = String.Empty
            txtHsnSac.Text = String.Empty
            txtAccount.Text = String.Empty
        End If


        txtCgst.Visible = tf
        txtSgst.Visible = tf
        txtTaxable.Visible = tf
        txtAmount.Visible = tf
        txtUnit.Visible = tf

        txtQty.Visible = tf
        txtTax.Visible = tf

        txtTaxType.Visible = tf
        txtHsnSac.Visible = tf
        txtAccount.Visible = tf
    End Sub

    Sub dgvAlign()
        ' Clearing first lets the method run again without adding a second set of same-named
        ' columns.
        DGV.Columns.Clear()

        '                    '// Fixed Columns 
        DGV.Columns.Add("acode", "acode")
        DGV.Columns.Add("aname", "aname")
        DGV.Columns.Add("hsnid", "hsnid")
        DGV.Columns.Add("hsncode", "hsncode")
        DGV.Columns.Add("gsttype", "gsttype")
        DGV.Columns.Add("tax", "tax")
        DGV.Columns.Add("qty", "qty")
        DGV.Columns.Add("unit", "unit")

        DGV.Columns.Add("amount", "amount")
        DGV.Columns.Add("taxable", "taxable")
        DGV.Columns.Add("sgst", "sgst")
        DGV.Columns.Add("cgst", "cgst")

        Dim i As Integer

        ' Every column is hidden first, then only the displayed ones are turned back on, in header
        ' order.
        For i = 0 To DGV.Columns.Count - 1
            DGV.Columns(i).Visible = False
        Next

        ' The counter starts at -1 so the first shown column gets DisplayIndex 0. With the account
        ' column, aname is 0 and cgst is 9. Without it, hsncode is 0 and cgst is 8.
        i = -1

        If lblAccountHead.Visible = True Then
            i = i + 1
            DGV.Columns("aname").Visible = True
            DGV.Columns("aname").DisplayIndex = i
            ' Column widths copy the header labels sized in AlignMe, which keeps grid cells under
            ' their headings.
            DGV.Columns("aname").Width = (lblAccountHead.Width)
        End If

        i = i + 1
        DGV.Columns("hsncode").Visible = True
        DGV.Columns("hsncode").DisplayIndex = i
        DGV.Columns("hsncode").Width = lblHsnSacHead.Width

        i = i + 1
        DGV.Columns("gsttype").Visible = True
        DGV.Columns("gsttype").DisplayIndex = i
        DGV.Columns("gsttype").Width = lblHsnTypeHead.Width

        i = i + 1
        DGV.Columns("tax").Visible = True
        DGV.Columns("tax").DisplayIndex = i
        DGV.Columns("tax").Width = (lblGstPerHead.Width)
        DGV.Columns("tax").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        i = i + 1
        DGV.Columns("qty").Visible = True
        DGV.Columns("qty").DisplayIndex = i
        DGV.Columns("qty").Width = (lblQtyHead.Width)
        DGV.Columns("qty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        i = i + 1
        DGV.Columns("unit").Visible = True
        DGV.Columns("unit").DisplayIndex = i
        DGV.Columns("unit").Width = (lblUnitHead.Width)

        i = i + 1
        DGV.Columns("amount").Visible = True
        DGV.Columns("amount").DisplayIndex = i
        DGV.Columns("amount").Width = (lblAmountHead.Width)
        DGV.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        i = i + 1
        DGV.Columns("taxable").Visible = True
        DGV.Columns("taxable").DisplayIndex = i
        DGV.Columns("taxable").Width = (lblTaxableHead.Width)
        DGV.Columns("taxable").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        i = i + 1
        DGV.Columns("sgst").Visible = True
        DGV.Columns("sgst").DisplayIndex = i
        DGV.Columns("sgst").Width = (lblSgstHead.Width)
        DGV.Columns("sgst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        i = i + 1

        DGV.Columns("cgst").Visible = True
        DGV.Columns("cgst").DisplayIndex = i
        DGV.Columns("cgst").Width = (lblCgstHead.Width)
        DGV.Columns("cgst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        SharedFunctions.FormatDataGridView(DGV, SharedFunctions.StyleGrid.Regular, Me.BackColor, "Verdana", Color.Blue, Color.DarkGreen, Color.White, 1)
        ' Alternate rows use the form colour darkened by 10 on each channel. For example, a back
        ' colour of 240,240,240 gives 230,230,230.
        DGV.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(Me.BackColor.R - 10, Me.BackColor.G - 10, Me.BackColor.B - 10))
        DGV.RowTemplate.Height = 22

        ' Invoice-number suggestions are reloaded every time the grid layout is rebuilt.
        GetInvoiceNo()

    End Sub

    ''' <summary>
    ''' Columns are resized to the current label widths, and the ColumnCount test skips this before
    ''' dgvAlign has run. Any exception, such as a named column being absent, ends the method
    ''' without a message and leaves the remaining widths unchanged.
    ''' </summary>
    Sub DgvColumnWidth() 'Exception Handled
        Try
            If DGV.ColumnCount > 0 Then
                If lblAccountHead.Visible Then
                    DGV.Columns("aname").Width = (lblAccountHead.Width)
                End If
                DGV.Columns("hsncode").Width = lblHsnSacHead.Width
                DGV.Columns("gsttype").Width = lblHsnTypeHead.Width
                DGV.Columns("tax").Width = (lblGstPerHead.Width)
                DGV.Columns("qty").Width = (lblQtyHead.Width)
                DGV.Columns("unit").Width = (lblUnitHead.Width)
                DGV.Columns("amount").Width = (lblAmountHead.Width)
                DGV.Columns("taxable").Width = (lblTaxableHead.Width)
                DGV.Columns("sgst").Width = (lblSgstHead.Width)
                DGV.Columns("cgst").Width = (lblCgstHead.Width)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Sub GetInvoiceNo()
        '        ///Bill To Be Select
        Dim bConS As New OleDb.OleDbConnection
        bConS.ConnectionString = connectionString
        Dim bCmdS As New OleDb.OleDbCommand
        bCmdS.Connection = bConS
        ' OleDb matches ? placeholders by position, so the single parameter binds to codep. A
        ' Nothing party code is sent as an empty string. Blank invoice numbers are excluded.
        bCmdS.CommandText = "select vcn from mdis where codep=? and vcn<>'' "
        bCmdS.Parameters.AddWithValue("@codep", If(myPartyCodeFromVoucher, String.Empty))
        ' The type filter is literal text appended after the parameter, so the placeholder count
        ' is unchanged. Books other than DS, CS, DP and CP get no type filter.
        If newVchForm(VFindex).myBook = "DS" Or newVchForm(VFindex).myBook = "CS" Then
            bCmdS.CommandText = bCmdS.CommandText & " and [type]='S' "
        ElseIf newVchForm(VFindex).myBook = "DP" Or newVchForm(VFindex).myBook = "CP" Then
            bCmdS.CommandText = bCmdS.CommandText & " and [type]='P' "
        End If
        Dim bDts As New DataTable
        Dim bDas As New OleDb.OleDbDataAdapter(bCmdS)
        bConS.Open()
        bDas.Fill(bDts)
        bConS.Close()
        ' Every returned invoice number, including any repeats, goes into the suggestion list for
        ' txtInvNo.
        Dim autoCompleteDetails As New AutoCompleteStringCollection()
        For Each bRow As DataRow In bDts.Rows
            autoCompleteDetails.Add(CStr(bRow.Item("vcn")))
        Next

        '// Party where tocomplete property
        txtInvNo.AutoCompleteMode = AutoCompleteMode.Suggest
        txtInvNo.AutoCompleteSource = AutoCompleteSource.CustomSource
        txtInvNo.AutoCompleteCustomSource = autoCompleteDetails

    End Sub

    Sub GetInvDate()
        '        ///Bill To Be Select
        Dim bConS As New OleDb.OleDbConnection
        bConS.ConnectionString = connectionString
        Dim bCmdS As New OleDb.OleDbCommand
        bCmdS.Connection = bConS
        ' The parameters are added in placeholder order, party code then the typed invoice number,
        ' which the positional binding requires.
        bCmdS.CommandText = "select date from mdis where codep=? and vcn=? "
        bCmdS.Parameters.AddWithValue("@codep", If(myPartyCodeFromVoucher, String.Empty))
        bCmdS.Parameters.AddWithValue("@vcn", txtInvNo.Text)

        If newVchForm(VFindex).myBook = "DS" Or newVchForm(VFindex).myBook = "CS" Then
            bCmdS.CommandText = bCmdS.CommandText & " and [type]='S' "
        ElseIf newVchForm(VFindex).myBook = "DP" Or newVchForm(VFindex).myBook = "CP" Then
            bCmdS.CommandText = bCmdS.CommandText & " and [type]='P' "
        End If
        Dim bDts As New DataTable
        Dim bDas As New OleDb.OleDbDataAdapter(bCmdS)

        bConS.Open()
        bDas.Fill(bDts)
        bConS.Close()

        ' Each matching row overwrites the date, so the last row wins. With no match, txtInvDate
        ' keeps its previous text. Dates are shown as dd-MM-yyyy.
        For Each bRow As DataRow In bDts.Rows
            txtInvDate.Text = Format(bRow.Item("date"), "dd-MM-yyyy")
        Next
    End Sub


    ''' <summary>
    ''' The sender is typed as Object, so the colour properties are set through late binding.
    ''' Entering a box inverts it to white on purple.
    ''' </summary>
    Private Sub txtAll_Enter(sender As Object, e As EventArgs) Handles txtTaxable.Enter, txtUnit.Enter, txtTax.Enter, txtHsnSac.Enter, txtAmount.Enter, txtEntryNo.Enter, txtType.Enter, txtQty.Enter, txtTaxType.Enter, txtAccount.Enter, txtCgst.Enter, txtSgst.Enter, txtPartyAmount.Enter, txtInvDate.Enter, txtInvNo.Enter
        sender.BackColor = Color.Purple
        sender.ForeColor = Color.White
    End Sub

    ''' <summary>
    ''' Leaving a box restores the purple-on-white colours that AlignMe set.
    ''' </summary>
    Private Sub txtType_Leave(sender As Object, e As EventArgs) Handles txtTaxable.Leave, txtUnit.Leave, txtTax.Leave, txtHsnSac.Leave, txtAmount.Leave, txtEntryNo.Leave, txtType.Leave, txtQty.Leave, txtTaxType.Leave, txtAccount.Leave, txtCgst.Leave, txtSgst.Leave, txtPartyAmount.Leave, txtInvDate.Leave, txtInvNo.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Purple
    End Sub

    Private Sub txtType_KeyDown(sender As Object, e As KeyEventArgs) Handles txtEntryNo.KeyDown, txtType.KeyDown, txtInvDate.KeyDown, txtInvNo.KeyDown
        ' When modifyHeader is set, Escape only hands focus back to the grid. Otherwise it closes
        ' this form and restores the voucher form.
        If e.KeyCode = Keys.Escape Then
            If modifyHeader = True Then
                DGV.Enabled = True
                DGV.Focus()
            Else
                ' Close does not leave the Sub, so the clean-up below still runs on the voucher
                ' form. gIndex is decremented once per close.
                Me.Close()
                gIndex = gIndex - 1
                newVchForm(VFindex).Enabled = True
                newVchForm(VFindex).txtParty.Text = String.Empty
                newVchForm(VFindex).txtParty.Visible = False
                newVchForm(VFindex).txtDebit.Visible = False
                newVchForm(VFindex).txtCredit.Visible = False
                ' For a new voucher, the GST rows are cleared so nothing entered here carries
                ' over. A modified voucher keeps its rows.
                If newVchForm(VFindex).meNewModify = "new" Then
                    If newVchForm(VFindex).dtGst IsNot Nothing Then
                        newVchForm(VFindex).dtGst.Rows.Clear()
                    End If
                End If

                ' RC and RV books return focus to the voucher number box, and all other books
                ' return it to txtCD.
                If newVchForm(VFindex).myBook = "RC" Or newVchForm(VFindex).myBook = "RV" Then
                    newVchForm(VFindex).txtVchNo.Focus()
                Else
                    newVchForm(VFindex).txtCD.Focus()
                End If
            End If

        ElseIf e.KeyCode = Keys.Up Then
            ' The Up arrow sends Shift+Tab to move focus to the previous control, except in the RC
            ' and RV books.
            If newVchForm(VFindex).myBook <> "RC" And newVchForm(VFindex).myBook <> "RV" Then
                SendKeys.Send("+{Tab}")
            End If
        End If
    End Sub

End Class
