' Lets the user remap grouped item or ledger attributes in bulk: tax structures, VAT to GST, GST
' structures, rate formulas, ledger states, packing and unit. The mode in meLoadAs, set before the
' form loads, drives layout, loading, editing and saving. AlignMe lays out the header labels, and
' CreateCol_DGV sizes grid columns to those labels. Load_TaxStructure then reads each distinct
' value combination into one grid row, with old values beside editable new ones. Enter on a row
' opens a strip of text boxes over it, and committing copies them back into the row and sets
' meChanges. Save_Format then issues one UPDATE per row, matching items or ledgers by the row's
' old values and the caller's optional code lists.
Imports System.Data.OleDb
Imports System.Math
Public Class CompanyWiseTaxEditForm
    ''' <summary>
    ''' Mode selector compared throughout the form: "tax", "vat", "gst", "rate", "state", "packing"
    ''' or "unit". It must be set before the form loads, because the Load handler reads it for
    ''' layout and loading; with any other value no mode branch runs and only an untagged SALES
    ''' heading row is added.
    ''' </summary>
    Public meLoadAs As String
    ''' <summary>
    ''' Compared with itemform.Name and ledgerform.Name on closing, to decide which calling list
    ''' form is re-enabled and refocused.
    ''' </summary>
    Public meLoadFrom As String
    Public myFormatName As String
    Public myFormatCode As String
    ''' <summary>
    ''' These code lists are spliced as-is into SQL IN (...) clauses, so each must already be
    ''' comma-separated SQL literal text; Nothing or an empty string skips its clause. Loading
    ''' filters only by myGroupCodeList, while Save_Format narrows every update by all four (gcode,
    ''' gcode2, gcode3 and hsn).
    ''' </summary>
    Public myGroupCodeList As String
    Public myCategCodeList As String
    Public mySaltCodeList As String
    Public myHsnCodeList As String
    ''' <summary>
    ''' Hold the HSN row id and its GST rate for the row being edited in vat mode. SelectionChanged
    ''' seeds them from the hsn and hsngst cells, and Enter in txtHSN writes them back to the row
    ''' along with the code text.
    ''' </summary>
    Public myHsnCode As String
    Public myHsnGST As Double
    Dim myModify As Boolean = False
    Dim myColor As Colors
    ''' <summary>
    ''' Set when a row edit is committed, and in state mode when loading already matched a state
    ''' name. While it is set, Escape on the grid goes to the save prompt instead of closing
    ''' straight away.
    ''' </summary>
    Dim meChanges As Boolean = False
    ''' <summary>
    ''' Attaches the form to the MDI parent MainMdi right after designer setup, then shows mainform.
    ''' </summary>
    Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub
    ''' <summary>
    ''' Sizes the form and lays out header labels and editor boxes for each mode. It must run before
    ''' CreateCol_DGV, because column widths are copied from these labels. Tax, state, packing and
    ''' unit use a 414-pixel-high form centred on the main area, so mainwidth 1024 with Width 600
    ''' gives Left 212. Vat, gst and rate fill the whole main area from 0,0.
    ''' </summary>
    Private Sub AlignMe()
        If meLoadAs = "tax" Then
            Me.Height = 414
            Me.Left = (mainwidth - Me.Width) / 2
            Me.Top = (mainheight - Me.Height) / 2
        ElseIf meLoadAs = "vat" Or meLoadAs = "gst" Then
            Me.Height = mainheight
            Me.Width = mainwidth
            Me.Left = 0
            Me.Top = 0
            If meLoadAs = "vat" Then
                lblTitle.Text = "CHANGE GST STRUCTURE USING VAT STRUCTURE"
            Else
                lblTitle.Text = "CHANGE GST STRUCTURE"
            End If
        ElseIf meLoadAs = "rate" Then
            Me.Height = mainheight
            Me.Width = mainwidth
            Me.Left = 0
            Me.Top = 0
            lblTitle.Text = "CHANGE RATES USING GST"
        ElseIf meLoadAs = "state" Then
            Me.Height = 414
            Me.Left = (mainwidth - Me.Width) / 2
            Me.Top = (mainheight - Me.Height) / 2
        ElseIf meLoadAs = "packing" Or meLoadAs = "unit" Then
            Me.Height = 414
            Me.Left = (mainwidth - Me.Width) / 2
            Me.Top = (mainheight - Me.Height) / 2
        End If
        ' Loads the Window1 palette and snapshots the resulting global colours into myColor. The
        ' grid and text-box focus handlers switch between these saved values later, so they must
        ' be filled before any focus event.
        myColor = New Colors
        Load_Color_From_ColorMenu(ColorMenu.Window1)


        myColor.colorMybaseBack = ColorFormBack
        myColor.colorMybaseLabelFore = ColorLableFore
        myColor.colorMybaseTextFore = ColorTextFore
        myColor.colorMybaseSelectedBack = ColorSelectedBack
        myColor.colorMybaseSelectedFore = ColorSelectedFore
        myColor.ColorMybaseSelectedForeDGV = ColorSelectedForeDGV
        Me.BackColor = myColor.colorMybaseBack

        FormatDataGridView(Me.DGV, StyleGrid.Regular, _
        myColor.colorMybaseBack, "Verdana", _
        myColor.colorMybaseTextFore, myColor.colorMybaseSelectedBack, _
        myColor.colorMybaseSelectedFore, 2)
        ' Alternate rows use the base back colour darkened by 10 on each channel, so (240,240,240)
        ' becomes (230,230,230). RGB packs an OLE colour, which FromOle turns back into a Color.
        DGV.AlternatingRowsDefaultCellStyle.BackColor = _
            System.Drawing.ColorTranslator.FromOle( _
            RGB(myColor.colorMybaseBack.R - 10, myColor.colorMybaseBack.G - 10, myColor.colorMybaseBack.B - 10))
        ' Row height 28 is also the step SelectionChanged uses to place the editor boxes over the
        ' current row, so the two values must stay equal or the boxes drift off their row.
        DGV.RowTemplate.Height = 28


        ' The purchase inc/exc and HSN headings and editors start hidden. The mode branches below
        ' re-show only the ones they use.
        lblInexCg.Visible = False
        lblHsn.Visible = False
        txtInexCg.Visible = False
        txtHSN.Visible = False

        ' The grid fills the form below the header panel, less a 20-pixel margin.
        DGV.Height = Me.Height - panelHeader.Height - 20
        ' In vat mode the existing headings stay in place for the old VAT columns. New PUR.INC/EXC
        ' and HSN/SAC headings are chained to the right, each with Left equal to the previous
        ' heading's Left plus Width so they abut. The matching text boxes take the same Left
        ' values so they sit under their headings.
        If meLoadAs = "vat" Then
            DGV.Width = Me.Width - 10
            lblTaxC.Text = "GST%"

            panelHeader.Left = 0
            panelHeader.Width = Me.Width
            panelLeft.Left = 0
            panelLeft.Top = panelHeader.Top + panelHeader.Height - 1
            panelLeft.Width = Me.Width
            panelLeft.Height = Me.Height - panelLeft.Top
            panelSplit.Top = panelHeader.Top
            panelSplit.Height = panelLeft.Height + panelHeader.Height

            lblInexC.Text = "SAL.INC/EXC"
            lblInexCg.Left = lblInexC.Left + lblInexC.Width
            lblInexCg.Text = "PUR.INC/EXC"
            lblInexCg.Visible = True
            lblHsn.Left = lblInexCg.Left + lblInexCg.Width
            lblHsn.Text = "HSN/SAC CODE"
            lblHsn.Visible = True

            txtInexCg.Left = lblInexCg.Left
            txtHSN.Left = lblHsn.Left
        ElseIf meLoadAs = "gst" Then
            ' Gst mode relabels the old side: lblInexO heads the old sales inc/exc column and
            ' lblHsn heads the old purchase inc/exc column (inexOp). The new-value headings then
            ' follow it in the order type, GST%, sales inc/exc, purchase inc/exc, which is also
            ' the order focus moves through the editors.
            DGV.Width = Me.Width - 10
            lblTaxC.Text = "GST%"
            panelHeader.Left = 0
            panelHeader.Width = Me.Width
            panelLeft.Left = 0
            panelLeft.Top = panelHeader.Top + panelHeader.Height - 1
            panelLeft.Width = Me.Width
            panelLeft.Height = Me.Height - panelLeft.Top
            panelSplit.Top = panelHeader.Top
            panelSplit.Height = panelLeft.Height + panelHeader.Height

            lblHsn.Left = lblInexO.Left + lblInexO.Width
            lblTypeC.Left = lblHsn.Left + lblHsn.Width
            lblTaxC.Left = lblTypeC.Left + lblTypeC.Width
            lblInexC.Left = lblTaxC.Left + lblTaxC.Width
            lblInexC.Text = "SAL.INC/EXC"

            lblInexCg.Left = lblInexC.Left + lblInexC.Width
            lblInexCg.Text = "PUR.INC/EXC"
            lblInexCg.Visible = True
            lblInexO.Text = "SAL.INC/EXC"
            lblHsn.Text = "PUR.INC/EXC"
            lblHsn.Visible = True

            txtType.Left = lblTypeC.Left
            txtTax.Left = lblTaxC.Left
            txtInex.Left = lblInexC.Left
            txtInexCg.Left = lblInexCg.Left
            txtHSN.Left = lblHsn.Left

            ' The split panel marks the boundary between old and new columns and is placed right
            ' after the last old-value heading.
            panelSplit.Left = lblHsn.Left + lblHsn.Width

        ElseIf meLoadAs = "rate" Then
            ' Rate mode reuses the editors: txtType picks the rate column to set, txtInex picks
            ' the source-rate formula, and txtTax holds the X percentage. txtHSN becomes an
            ' editable DECIMAL box that defaults to 2. The new-side headings run type, formula, X
            ' %, decimals, matching that entry order.
            DGV.Width = Me.Width - 10
            lblTypeC.Text = "CHANGE RATE"
            lblInexC.Text = "WITH RATE"
            lblTaxC.Text = "X %"
            panelHeader.Left = 0
            panelHeader.Width = Me.Width
            panelLeft.Left = 0
            panelLeft.Top = panelHeader.Top + panelHeader.Height - 1
            panelLeft.Width = Me.Width
            panelLeft.Height = Me.Height - panelLeft.Top
            panelSplit.Top = panelHeader.Top
            panelSplit.Height = panelLeft.Height + panelHeader.Height

            lblHsn.Left = lblInexO.Left + lblInexO.Width
            lblTypeC.Width = 200
            lblTypeC.Left = lblHsn.Left + lblHsn.Width
            lblInexC.Left = lblTypeC.Left + lblTypeC.Width
            lblTaxC.Left = lblInexC.Left + lblInexC.Width

            lblInexC.Visible = True
            lblInexCg.Left = lblTaxC.Left + lblTaxC.Width
            lblInexCg.Text = "DECIMAL"
            lblInexCg.TextAlign = ContentAlignment.MiddleRight
            lblInexCg.Visible = True
            lblHsn.Visible = True

            txtType.Width = lblTypeC.Width
            txtType.Left = lblTypeC.Left
            txtTax.Left = lblTaxC.Left
            txtInex.Left = lblInexC.Left
            txtHSN.Left = lblInexCg.Left
            txtHSN.Text = "2"
            txtHSN.Width = lblInexCg.Width
            txtHSN.TextAlign = HorizontalAlignment.Right
            txtHSN.ReadOnly = False


            panelSplit.Left = lblHsn.Left + lblHsn.Width
        ElseIf meLoadAs = "state" Then
            ' State mode shows the two-character GSTIN prefix and the stored state in the left
            ' quarters. A half-width editable state box sits on the right, and the tax and inc/exc
            ' editors are hidden.
            lblTitle.Text = "CHANGE STATES"
            DGV.Width = Me.Width - 10

            lblTaxC.Text = "X %"
            panelHeader.Left = 0
            panelHeader.Width = Me.Width
            panelLeft.Left = 0
            panelLeft.Top = panelHeader.Top + panelHeader.Height - 1
            panelLeft.Width = Me.Width
            panelLeft.Height = Me.Height - panelLeft.Top
            panelSplit.Top = panelHeader.Top
            panelSplit.Height = panelLeft.Height + panelHeader.Height

            panelSplit.Left = lblTypeC.Left

            lblHsn.Visible = False
            lblTypeO.Width = Me.Width / 4
            lblTypeO.Text = "GSTIN 2 DIGIT"
            lblTaxO.Width = Me.Width / 4
            lblTaxO.Left = lblTypeO.Left + lblTypeO.Width
            lblTaxO.Text = "STATE"
            lblTaxO.TextAlign = ContentAlignment.MiddleLeft
            lblInexO.Visible = (fsIndex <> 0)

            lblTypeC.Width = Me.Width / 2
            lblTypeC.Left = Me.Width - lblTypeC.Width
            panelSplit.Left = lblTypeC.Left
            panelSplit.Visible = True
            lblTaxC.Visible = False
            lblInexC.Visible = False
            lblTypeC.Text = "STATE (with suggestion)"
            lblInexC.Visible = False
            lblInexCg.Visible = False
            lblHsn.Visible = True

            txtType.Width = lblTypeC.Width
            txtType.Left = lblTypeC.Left
            txtTax.Visible = False
            txtInex.Visible = False
            txtType.ReadOnly = False
        ElseIf meLoadAs = "packing" Then
            ' Packing mode, and unit mode below it, share one layout. The old value is on the left
            ' half and the new value is typed into a half-width txtType on the right, with the tax
            ' and inc/exc editors hidden.
            lblTitle.Text = "CHANGE PACKING"
            DGV.Width = Me.Width - 10

            lblTaxC.Text = "X %"
            panelHeader.Left = 0
            panelHeader.Width = Me.Width
            panelLeft.Left = 0
            panelLeft.Top = panelHeader.Top + panelHeader.Height - 1
            panelLeft.Width = Me.Width
            panelLeft.Height = Me.Height - panelLeft.Top
            panelSplit.Top = panelHeader.Top
            panelSplit.Height = panelLeft.Height + panelHeader.Height

            panelSplit.Left = lblTypeC.Left

            lblHsn.Visible = False
            lblTypeO.Width = Me.Width / 2
            lblTypeO.Text = "OLD PACKING"
            lblInexO.Visible = False

            lblTypeC.Width = Me.Width / 2
            lblTypeC.Left = Me.Width - lblTypeC.Width
            panelSplit.Left = lblTypeC.Left
            panelSplit.Visible = True
            lblTaxC.Visible = False
            lblInexC.Visible = False
            lblTypeC.Text = "NEW PACKING"
            lblInexC.Visible = False
            lblInexCg.Visible = False
            lblHsn.Visible = False

            txtType.Width = lblTypeC.Width
            txtType.Left = lblTypeC.Left
            txtTax.Visible = False
            txtInex.Visible = False
            txtType.ReadOnly = False

        ElseIf meLoadAs = "unit" Then
            lblTitle.Text = "CHANGE UNIT"
            DGV.Width = Me.Width - 10

            lblTaxC.Text = "X %"
            panelHeader.Left = 0
            panelHeader.Width = Me.Width
            panelLeft.Left = 0
            panelLeft.Top = panelHeader.Top + panelHeader.Height - 1
            panelLeft.Width = Me.Width
            panelLeft.Height = Me.Height - panelLeft.Top
            panelSplit.Top = panelHeader.Top
            panelSplit.Height = panelLeft.Height + panelHeader.Height

            panelSplit.Left = lblTypeC.Left

            lblHsn.Visible = False
            lblTypeO.Width = Me.Width / 2
            lblTypeO.Text = "OLD UNIT"
            lblInexO.Visible = False

            lblTypeC.Width = Me.Width / 2
            lblTypeC.Left = Me.Width - lblTypeC.Width
            panelSplit.Left = lblTypeC.Left
            panelSplit.Visible = True
            lblTaxC.Visible = False
            lblInexC.Visible = False
            lblTypeC.Text = "NEW UNIT"
            lblInexC.Visible = False
            lblInexCg.Visible = False
            lblHsn.Visible = False

            txtType.Width = lblTypeC.Width
            txtType.Left = lblTypeC.Left
            txtTax.Visible = False
            txtInex.Visible = False
            txtType.ReadOnly = False
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds all sixteen columns, hides them all, then shows only those the mode uses. Each
    ''' shown column is as wide as its heading label, so cells line up under AlignMe's headings.
    ''' Hidden columns still carry values for editing and saving, such as typeSP, which tags each
    ''' row for Save_Format.
    ''' </summary>
    Private Sub CreateCol_DGV()
        DGV.Columns.Clear()
        DGV.Columns.Add("typeO", "")
        DGV.Columns.Add("taxO", "")
        DGV.Columns.Add("inexO", "")
        DGV.Columns.Add("inexOp", "")
        DGV.Columns.Add("typeC", "")
        DGV.Columns.Add("taxC", "")
        DGV.Columns.Add("inexC", "")
        DGV.Columns.Add("typeSP", "")
        DGV.Columns.Add("typeGST", "")
        ' Rate mode adds inexCgs before taxI so the formula column comes before X %, matching the
        ' heading order set in AlignMe. The other modes keep GST% before sales inc/exc.
        If meLoadAs = "rate" Then
            DGV.Columns.Add("inexCgs", "")
            DGV.Columns.Add("taxI", "")
        Else
            DGV.Columns.Add("taxI", "")
            DGV.Columns.Add("inexCgs", "")
        End If
        DGV.Columns.Add("inexCgp", "")
        DGV.Columns.Add("hsn", "")
        DGV.Columns.Add("hsngst", "")
        DGV.Columns.Add("hsncode", "")
        DGV.Columns.Add("error", "")

        For n As Integer = 0 To DGV.Columns.Count - 1
            DGV.Columns(n).Visible = False
        Next
        If meLoadAs = "tax" Then
            DGV.Columns("typeO").Visible = True
            DGV.Columns("typeO").Width = lblTypeO.Width
            DGV.Columns("taxO").Visible = True
            DGV.Columns("taxO").Width = lblTaxO.Width
            DGV.Columns("taxO").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV.Columns("inexO").Visible = True
            DGV.Columns("inexO").Width = lblInexO.Width
            DGV.Columns("typeC").Visible = True
            DGV.Columns("typeC").Width = lblTypeC.Width
            DGV.Columns("taxC").Visible = True
            DGV.Columns("taxC").Width = lblTaxC.Width
            DGV.Columns("taxC").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV.Columns("inexC").Visible = True
            DGV.Columns("inexC").Width = lblInexC.Width
        ElseIf meLoadAs = "vat" Then
            DGV.Columns("typeO").Visible = True
            DGV.Columns("typeO").Width = lblTypeO.Width
            DGV.Columns("taxO").Visible = True
            DGV.Columns("taxO").Width = lblTaxO.Width
            DGV.Columns("taxO").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV.Columns("inexO").Visible = True
            DGV.Columns("inexO").Width = lblInexO.Width
            DGV.Columns("typeGST").Visible = True
            DGV.Columns("typeGST").Width = lblTypeC.Width
            DGV.Columns("taxI").Visible = True
            DGV.Columns("taxI").Width = lblTaxC.Width
            DGV.Columns("taxI").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV.Columns("inexCgs").Visible = True
            DGV.Columns("inexCgs").Width = lblInexC.Width
            DGV.Columns("inexCgp").Visible = True
            DGV.Columns("inexCgp").Width = lblInexCg.Width
            DGV.Columns("hsncode").Visible = True
            DGV.Columns("hsncode").Width = lblHsn.Width
            DGV.Columns("error").Visible = True
            ' The error column takes whatever width is left after the HSN heading and shows the
            ' mismatch text that RowPostPaint writes.
            DGV.Columns("error").Width = DGV.Width - (lblHsn.Left + lblHsn.Width)
            DGV.Columns("error").DefaultCellStyle.ForeColor = Color.Red
            DGV.Columns("error").DefaultCellStyle.Font = New Font("Arial Narrow", 8)
        ElseIf meLoadAs = "gst" Then
            DGV.Columns("typeO").Visible = True
            DGV.Columns("typeO").Width = lblTypeO.Width
            DGV.Columns("taxO").Visible = True
            DGV.Columns("taxO").Width = lblTaxO.Width
            DGV.Columns("taxO").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV.Columns("inexO").Visible = True
            DGV.Columns("inexO").Width = lblInexO.Width
            DGV.Columns("inexOp").Visible = True
            DGV.Columns("inexOp").Width = lblHsn.Width
            DGV.Columns("typeGST").Visible = True
            DGV.Columns("typeGST").Width = lblTypeC.Width
            DGV.Columns("taxI").Visible = True
            DGV.Columns("taxI").Width = lblTaxC.Width
            DGV.Columns("taxI").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV.Columns("inexCgs").Visible = True
            DGV.Columns("inexCgs").Width = lblInexC.Width
            DGV.Columns("inexCgp").Visible = True
            DGV.Columns("inexCgp").Width = lblInexCg.Width
        ElseIf meLoadAs = "rate" Then
            DGV.Columns("typeO").Visible = True
            DGV.Columns("typeO").Width = lblTypeO.Width
            DGV.Columns("taxO").Visible = True
            DGV.Columns("taxO").Width = lblTaxO.Width
            DGV.Columns("taxO").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV.Columns("inexO").Visible = True
            DGV.Columns("inexO").Width = lblInexO.Width
            DGV.Columns("inexOp").Visible = True
            DGV.Columns("inexOp").Width = lblHsn.Width
            DGV.Columns("typeGST").Visible = True
            DGV.Columns("typeGST").Width = lblTypeC.Width
            DGV.Columns("inexCgs").Visible = True
            DGV.Columns("inexCgs").Width = lblInexC.Width
            DGV.Columns("taxI").Visible = True
            DGV.Columns("taxI").Width = lblTaxC.Width
            DGV.Columns("taxI").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV.Columns("hsn").Visible = True
            DGV.Columns("hsn").Width = lblInexCg.Width
            DGV.Columns("hsn").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ElseIf meLoadAs = "state" Then
            DGV.Columns("typeO").Visible = True
            DGV.Columns("typeO").Width = lblTypeO.Width
            DGV.Columns("taxO").Visible = True
            DGV.Columns("taxO").Width = lblTaxO.Width
            DGV.Columns("typeC").Visible = True
            DGV.Columns("typeC").Width = lblTypeC.Width

        ElseIf meLoadAs = "packing" Or meLoadAs = "unit" Then
            DGV.Columns("typeO").Visible = True
            DGV.Columns("typeO").Width = lblTypeO.Width
            DGV.Columns("typeC").Visible = True
            DGV.Columns("typeC").Width = lblTypeC.Width


        End If

    End Sub
    ''' <summary>
    ''' Reads each distinct combination of the mode's fields with GROUP BY, so one grid row stands
    ''' for every item or ledger that shares it, then builds the grid. Only myGroupCodeList filters
    ''' the read. The connection is closed before rows are added, and CreateCol_DGV runs first so
    ''' that the named columns exist.
    ''' </summary>
    Private Sub Load_TaxStructure()
        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Dim cmd As New OleDbCommand
        cmd = New OleDbCommand
        cmd.Connection = cn
        If meLoadAs = "tax" Or meLoadAs = "vat" Then
            ' Vat also groups by the current GST fields. Items that share a VAT triple but differ
            ' in GST values therefore appear as separate rows, and each still saves by the shared
            ' VAT triple.
            cmd.CommandText = "select taxl,saltax,salinex" & IIf(meLoadAs = "vat", ",gsttype,igst,sgstinex,pgstinex,hsn", "") & _
                " from items "
            If myGroupCodeList IsNot Nothing AndAlso myGroupCodeList.Length > 0 Then
                cmd.CommandText = cmd.CommandText & " where gcode in(" & myGroupCodeList & ") "
            End If

            cmd.CommandText = cmd.CommandText & _
            " group by taxl,saltax,salinex" & IIf(meLoadAs = "vat", ",gsttype,igst,sgstinex,pgstinex,hsn", "") & " ORDER by saltax,taxl"
        ElseIf meLoadAs = "gst" Then
            cmd.CommandText = "select gsttype,igst,sgstinex,pgstinex from items "
            If myGroupCodeList IsNot Nothing AndAlso myGroupCodeList.Length > 0 Then
                cmd.CommandText = cmd.CommandText & " where gcode in(" & myGroupCodeList & ") "
            End If

            cmd.CommandText = cmd.CommandText & _
                " group by gsttype,igst,sgstinex,pgstinex ORDER by gsttype,igst,sgstinex,pgstinex"
        ElseIf meLoadAs = "rate" Then
            cmd.CommandText = "select gsttype,igst,sgstinex,pgstinex from items "
            If myGroupCodeList IsNot Nothing AndAlso myGroupCodeList.Length > 0 Then
                cmd.CommandText = cmd.CommandText & " where gcode in(" & myGroupCodeList & ") "
            End If

            cmd.CommandText = cmd.CommandText & _
                " group by gsttype,igst,sgstinex,pgstinex ORDER by gsttype,igst,sgstinex,pgstinex"
        ElseIf meLoadAs = "state" Then
            ' State mode reads ledgers whose first two ordno characters are one of three fixed
            ' codes, grouped by GSTIN prefix and stored state. SubstringCmd supplies the name of
            ' the substring function used in this query.
            cmd.CommandText = "select " & SubstringCmd & "(gstno,1,2)as gstno,paradd from ledgername where (" & SubstringCmd & _
            "(ordno,1,2)='C6' or " & SubstringCmd & "(ordno,1,2)='D3' or " & SubstringCmd & "(ordno,1,2)='C2') group by " & _
            SubstringCmd & "(gstno,1,2),paradd order by paradd," & SubstringCmd & "(gstno,1,2)"
        ElseIf meLoadAs = "packing" Then
            ' Blank packings are excluded, so only existing non-empty values appear and can be
            ' renamed. Unit mode below does the same.
            cmd.CommandText = "select packing from items where packing<>'' "
            If myGroupCodeList IsNot Nothing AndAlso myGroupCodeList.Length > 0 Then
                cmd.CommandText = cmd.CommandText & " and gcode in(" & myGroupCodeList & ") "
            End If

            cmd.CommandText = cmd.CommandText & _
                " group by packing order by packing"
        ElseIf meLoadAs = "unit" Then
            cmd.CommandText = "select unit from items where unit<>'' "
            If myGroupCodeList IsNot Nothing AndAlso myGroupCodeList.Length > 0 Then
                cmd.CommandText = cmd.CommandText & " and gcode in(" & myGroupCodeList & ") "
            End If

            cmd.CommandText = cmd.CommandText & _
                " group by unit order by unit"
        End If


        Dim da As New OleDbDataAdapter(cmd)
        Dim dt As New DataTable
        da.Fill(dt)
        ' dt1 stays empty outside tax mode, which skips the PURCHASE block at the end.
        Dim dt1 As New DataTable
        If meLoadAs = "tax" Then
            cmd = New OleDbCommand
            cmd.Connection = cn
            cmd.CommandText = "select taxc,purtax,purinex from items "
            If myGroupCodeList IsNot Nothing AndAlso myGroupCodeList.Length > 0 Then
                cmd.CommandText = cmd.CommandText & " where gcode in(" & myGroupCodeList & ") "
            End If

            cmd.CommandText = cmd.CommandText & _
                " group by taxc,purtax,purinex order by purtax,taxc"
            Dim da1 As New OleDbDataAdapter(cmd)
            da1.Fill(dt1)
        End If
        cn.Close()
        CreateCol_DGV()
        ' Tax, vat, gst and rate grids start with a red SALES heading row. It has no typeSP, so
        ' Save_Format passes over it, and Enter on the grid does not open editors on it.
        If meLoadAs <> "state" And meLoadAs <> "packing" And meLoadAs <> "unit" Then
            DGV.Rows.Add()
            With DGV.Rows(DGV.Rows.Count - 1)
                .Cells("typeO").Value = "SALES"
                .DefaultCellStyle.ForeColor = Color.Red
            End With
        ElseIf meLoadAs = "state" Then
            ' StatesCode runs before the row loop, which looks up dtStates. The state editor then
            ' suggests names from autoCompleteState.
            StatesCode()
            txtType.AutoCompleteMode = AutoCompleteMode.Suggest
            txtType.AutoCompleteSource = AutoCompleteSource.CustomSource
            txtType.AutoCompleteCustomSource = autoCompleteState
        End If
        ' Each result row becomes one grid row with the old values in the O columns. The starting
        ' new values are copied from the old ones in tax mode, taken from the current GST fields
        ' in vat and gst, defaulted in rate, matched in state, and left blank in packing and unit.
        For Each r As DataRow In dt.Rows
            DGV.Rows.Add()
            With DGV.Rows(DGV.Rows.Count - 1)
                If meLoadAs = "tax" Then
                    .Cells("typeO").Value = r("taxl")
                    .Cells("taxO").Value = r("saltax")
                    .Cells("inexO").Value = r("salinex")
                    .Cells("typeC").Value = r("taxl")
                    .Cells("taxC").Value = r("saltax")
                    .Cells("inexC").Value = r("salinex")
                    .Cells("typeSP").Value = "SALES"
                ElseIf meLoadAs = "vat" Then
                    .Cells("typeO").Value = r("taxl")
                    .Cells("taxO").Value = r("saltax")
                    .Cells("inexO").Value = r("salinex")
                    ' A blank or null gsttype is shown as Taxable. Appending String.Empty turns
                    ' DBNull into an empty string before trimming.
                    If Trim(r("gsttype") & String.Empty).Length > 0 Then
                        .Cells("typeGST").Value = r("gsttype")
                    Else
                        .Cells("typeGST").Value = "Taxable"
                    End If
                    .Cells("taxI").Value = Val(r("igst") & String.Empty)
                    .Cells("inexCgs").Value = r("sgstinex") & String.Empty
                    .Cells("inexCgp").Value = r("pgstinex") & String.Empty
                    .Cells("hsn").Value = r("hsn") & String.Empty
                    ' Looks up the item's hsn id in hsnDt by nid to show its code and keep its GST
                    ' rate for the mismatch check. A null hsn becomes 0 through Val. If several
                    ' rows match, the last one wins; with no match both cells stay empty.
                    Dim drH() As DataRow = hsnDt.Select("nid=" & Val(r("hsn") & String.Empty))
                    For Each rh As DataRow In drH
                        .Cells("hsncode").Value = rh("code")
                        .Cells("hsngst").Value = rh("gst")
                    Next
                    .Cells("typeSP").Value = "SALES"
                ElseIf meLoadAs = "gst" Then
                    .Cells("taxO").Value = r("igst")
                    .Cells("inexO").Value = r("sgstinex")
                    .Cells("inexOp").Value = r("pgstinex")
                    If Trim(r("gsttype") & String.Empty).Length > 0 Then
                        .Cells("typeO").Value = r("gsttype")
                        .Cells("typeGST").Value = r("gsttype")
                    Else
                        .Cells("typeO").Value = "Taxable"
                        .Cells("typeGST").Value = "Taxable"
                    End If
                    .Cells("taxI").Value = Val(r("igst") & String.Empty)
                    .Cells("inexCgs").Value = r("sgstinex") & String.Empty
                    .Cells("inexCgp").Value = r("pgstinex") & String.Empty
                    .Cells("typeSP").Value = "SALES"

                ElseIf meLoadAs = "rate" Then
                    .Cells("taxO").Value = r("igst")
                    .Cells("inexO").Value = r("sgstinex")
                    .Cells("inexOp").Value = r("pgstinex")
                    If Trim(r("gsttype") & String.Empty).Length > 0 Then
                        .Cells("typeO").Value = r("gsttype")
                    Else
                        .Cells("typeO").Value = "Taxable"
                    End If
                    ' Rate rows default to setting A-Rate from A-Rate plus 0% with 2 decimals.
                    ' Save_Format skips rows whose X is 0, so rows the user never edits change
                    ' nothing.
                    .Cells("typeGST").Value = "A-Rate"
                    .Cells("taxI").Value = 0
                    .Cells("inexCgs").Value = "A-Rate + X %"
                    .Cells("typeSP").Value = "SALES"
                    .Cells("hsn").Value = 2
                ElseIf meLoadAs = "state" Then
                    .Cells("typeSP").Value = "STATES"
                    .Cells("typeO").Value = r("gstno") & String.Empty
                    .Cells("taxO").Value = r("paradd") & String.Empty
                    ' A stored state that exactly matches a known name becomes the new state.
                    ' Otherwise a non-empty GSTIN prefix is matched as a substring of the state
                    ' names, keeping the last match. Either match sets meChanges, so Escape offers
                    ' to save these filled-in states.
                    If Trim(r("paradd") & String.Empty).Length > 0 Then
                        Dim drs1() As DataRow = dtStates.Select("sname='" & r("paradd") & "'")
                        For Each rs As DataRow In drs1
                            .Cells("typeC").Value = rs("sname")
                            meChanges = True
                        Next

                    ElseIf Trim(r("gstno") & String.Empty).Length > 0 Then
                        Dim drs() As DataRow = dtStates.Select("sname like '%" & r("gstno") & "%'")
                        For Each rs As DataRow In drs
                            .Cells("typeC").Value = rs("sname")
                            meChanges = True
                        Next

                    End If

                ElseIf meLoadAs = "packing" Then
                    .Cells("typeSP").Value = "packing"
                    .Cells("typeO").Value = r("packing") & String.Empty
                    .Cells("typeC").Value = ""
                ElseIf meLoadAs = "unit" Then
                    .Cells("typeSP").Value = "unit"
                    .Cells("typeO").Value = r("unit") & String.Empty
                    .Cells("typeC").Value = ""
                End If

            End With
        Next
        ' Tax mode appends a red PURCHASE heading row, then the purchase combinations, each tagged
        ' PURCHASE for Save_Format.
        If dt1.Rows.Count > 0 Then
            DGV.Rows.Add()
            With DGV.Rows(DGV.Rows.Count - 1)
                .Cells("typeO").Value = "PURCHASE"
                .DefaultCellStyle.ForeColor = Color.Red
            End With
            For Each r As DataRow In dt1.Rows
                DGV.Rows.Add()
                With DGV.Rows(DGV.Rows.Count - 1)
                    .Cells("typeO").Value = r("taxc")
                    .Cells("taxO").Value = r("purtax")
                    .Cells("inexO").Value = r("purinex")
                    .Cells("typeC").Value = r("taxc")
                    .Cells("taxC").Value = r("purtax")
                    .Cells("inexC").Value = r("purinex")
                    .Cells("typeSP").Value = "PURCHASE"
                End With
            Next
        End If
    End Sub

    ''' <summary>
    ''' Layout must come before loading, because the CreateCol_DGV call inside Load_TaxStructure
    ''' reads label widths set by AlignMe. Unit mode adds unit suggestions to txtType after the grid
    ''' is filled.
    ''' </summary>
    Private Sub CompanyWiseTaxEditForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        AlignMe()
        Load_TaxStructure()
        If meLoadAs = "unit" Then
            MasterUnits()
            txtType.AutoCompleteMode = AutoCompleteMode.Suggest
            txtType.AutoCompleteSource = AutoCompleteSource.CustomSource
            txtType.AutoCompleteCustomSource = autoCompleteUnits
        End If
    End Sub
    ''' <summary>
    ''' While the grid has focus the selected row uses the highlight colours. On Leave the selection
    ''' colours are set equal to the normal ones, so no row looks selected while the editors have
    ''' focus.
    ''' </summary>
    Private Sub DGV_LEFT_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV.Enter
        DGV.DefaultCellStyle.SelectionBackColor = myColor.colorMybaseSelectedBack
        DGV.DefaultCellStyle.SelectionForeColor = myColor.colorMybaseSelectedFore
    End Sub
    Private Sub DGV_LEFT_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV.Leave
        DGV.DefaultCellStyle.SelectionBackColor = myColor.colorMybaseBack
        DGV.DefaultCellStyle.SelectionForeColor = myColor.colorMybaseTextFore
    End Sub
    ''' <summary>
    ''' Escape with unsaved edits goes to the save prompt. Without edits it re-enables the calling
    ''' list form and closes this form. For tax, state, packing and unit it also closes the topmost
    ''' shadow form and decrements IndexShadow, and packing and unit additionally call loadframe and
    ''' return focus to mainform.
    ''' </summary>
    Private Sub DGV_LEFT_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Escape Then
            If meChanges Then
                saveChanges()
            Else
                If meLoadFrom = itemform.Name Then
                    newItemListForm(ifIndex).Enabled = True
                    newItemListForm(ifIndex).DGV.Focus()
                ElseIf meLoadFrom = ledgerform.Name Then
                    newLedgerForm(ledIndex).Enabled = True
                    newLedgerForm(ledIndex).DGV.Focus()
                End If
                Me.Close()
                If meLoadAs = "tax" Or meLoadAs = "state" Then
                    newShadowForm(IndexShadow).Close()
                    IndexShadow -= 1
                ElseIf meLoadAs = "packing" Or meLoadAs = "unit" Then
                    newShadowForm(IndexShadow).Close()
                    IndexShadow -= 1

                    loadframe()

                    mainform.Enabled = True
                    mainform.Activate()
                    mainform.Buttons.Button0.Focus()
                End If
            End If
        ElseIf e.KeyCode = Keys.Enter Then
            ' Enter opens the editors only on data rows, not on the SALES or PURCHASE headings.
            ' SelectionChanged runs first to place the boxes over the row and load its values; it
            ' also hides them, so the mode's boxes are shown after it returns.
            If DGV("typeO", DGV.CurrentRow.Index).Value <> "SALES" And DGV("typeO", DGV.CurrentRow.Index).Value <> "PURCHASE" Then
                DGV_LEFT_SelectionChanged(DGV, New System.EventArgs())
                txtType.Visible = True
                txtTax.Visible = True
                If meLoadAs = "vat" Then
                    txtInex.Visible = True
                    txtInexCg.Visible = True
                    txtHSN.Visible = True
                ElseIf meLoadAs = "gst" Then
                    txtInex.Visible = True
                    txtInexCg.Visible = True
                ElseIf meLoadAs = "rate" Then
                    txtInex.Visible = True
                    txtHSN.Visible = True
                ElseIf meLoadAs = "state" Then
                    txtTax.Visible = False
                    txtInex.Visible = False
                ElseIf meLoadAs = "packing" Or meLoadAs = "unit" Then
                    ' SelectionChanged has no packing or unit branch, so the row's current new
                    ' value is loaded into txtType here.
                    txtType.Text = DGV("typeC", DGV.CurrentRow.Index).Value
                    txtTax.Visible = False
                    txtInex.Visible = False
                End If
                txtType.Focus()
                ' Disabling the grid keeps keys from moving the selection while a row is being
                ' edited. Every commit path and Escape in an editor re-enable it.
                DGV.Enabled = False
                e.Handled = True
            End If

        End If
    End Sub
    ''' <summary>
    ''' Character code 19 (Ctrl+S) in the grid goes straight to the save prompt, whether or not
    ''' anything has changed.
    ''' </summary>
    Private Sub DGV_LEFT_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DGV.KeyPress
        If Asc(e.KeyChar) = 19 Then
            saveChanges()
        End If
    End Sub

    ''' <summary>
    ''' Asks Yes/No/Cancel when the grid has any rows. Yes saves, closes and refreshes the caller:
    ''' the main form for packing and unit, the ledger list for state, and the item list for the
    ''' other modes. Cancel closes without saving. No does nothing, so the form stays open for more
    ''' edits.
    ''' </summary>
    Sub saveChanges()
        If DGV.Rows.Count >= 1 Then
            reply = MsgBox("Save Changes", MsgBoxStyle.YesNoCancel)
            If reply = vbYes Then

                Save_Format()
                Me.Close()
                If meLoadFrom = itemform.Name Then
                    newItemListForm(ifIndex).Enabled = True
                    newItemListForm(ifIndex).DGV.Focus()
                ElseIf meLoadFrom = ledgerform.Name Then
                    newLedgerForm(ledIndex).Enabled = True
                    newLedgerForm(ledIndex).DGV.Focus()
                End If
                ' This If and the next one are separate blocks. In state mode the shadow form is
                ' closed here and the ledger refresh below also runs.
                If meLoadAs = "tax" Or meLoadAs = "state" Then
                    newShadowForm(IndexShadow).Close()
                    IndexShadow -= 1
                End If
                If meLoadAs = "packing" Or meLoadAs = "unit" Then
                    newShadowForm(IndexShadow).Close()
                    IndexShadow -= 1

                    loadframe()

                    mainform.Enabled = True
                    mainform.Activate()
                    mainform.Buttons.Button0.Focus()
                ElseIf meLoadAs = "state" Then
                    newLedgerForm(ledIndex).Enabled = True
                    dataTable_Ledgers()
                    newLedgerForm(ledIndex).saveformload("All")
                    newLedgerForm(ledIndex).DGV.Focus()
                Else
                    newItemListForm(ifIndex).Enabled = True
                    DataTable_Items(0, "")
                    newItemListForm(ifIndex).ItemList_grid()
                    newItemListForm(ifIndex).DGV.Focus()
                End If

            ElseIf reply = vbCancel Then

                If meLoadFrom = itemform.Name Then
                    newItemListForm(ifIndex).Enabled = True
                    newItemListForm(ifIndex).DGV.Focus()
                ElseIf meLoadFrom = ledgerform.Name Then
                    newLedgerForm(ledIndex).Enabled = True
                    newLedgerForm(ledIndex).DGV.Focus()
                End If
                Me.Close()
                If meLoadAs = "tax" Or meLoadAs = "state" Then
                    newShadowForm(IndexShadow).Close()
                    IndexShadow -= 1
                ElseIf meLoadAs = "packing" Or meLoadAs = "unit" Then
                    newShadowForm(IndexShadow).Close()
                    IndexShadow -= 1

                    loadframe()

                    mainform.Enabled = True
                    mainform.Activate()
                    mainform.Buttons.Button0.Focus()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Moves the editor strip to the selected row and loads that row's new-side values into the
    ''' boxes, then hides every box. Callers that want editing, such as the grid's Enter handler,
    ''' show the needed boxes afterwards.
    ''' </summary>
    Private Sub DGV_LEFT_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV.SelectionChanged
        ' Closing the form clears the selection, leaving no current row to read.
        If DGV.CurrentRow Is Nothing Then Exit Sub
        ' Top is (row index − first visible row index) × 28 + grid Top. For example, row 7 with
        ' row 3 at the top gives 4 × 28 = 112 pixels below the grid's top edge.
        txtType.Top = ((DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 28) + DGV.Top
        txtTax.Top = txtType.Top
        txtInex.Top = txtType.Top
        txtInexCg.Top = txtType.Top
        txtHSN.Top = txtType.Top
        If meLoadAs = "tax" Then
            txtType.Text = DGV("typeC", DGV.CurrentRow.Index).Value
            txtTax.Text = DGV("taxC", DGV.CurrentRow.Index).Value
            txtInex.Text = DGV("inexC", DGV.CurrentRow.Index).Value
        ElseIf meLoadAs = "vat" Then
            txtType.Text = DGV("typeGST", DGV.CurrentRow.Index).Value
            txtTax.Text = DGV("taxI", DGV.CurrentRow.Index).Value
            txtInex.Text = DGV("inexCgs", DGV.CurrentRow.Index).Value
            txtInexCg.Text = DGV("inexCgp", DGV.CurrentRow.Index).Value
            txtHSN.Text = DGV("hsncode", DGV.CurrentRow.Index).Value
            ' Vat also keeps the row's HSN id and GST rate, so committing without picking a new
            ' HSN writes the same values back.
            myHsnCode = Val(DGV("hsn", DGV.CurrentRow.Index).Value & String.Empty)
            myHsnGST = Val(DGV("hsngst", DGV.CurrentRow.Index).Value & String.Empty)
        ElseIf meLoadAs = "gst" Then
            txtType.Text = DGV("typeGST", DGV.CurrentRow.Index).Value
            txtTax.Text = DGV("taxI", DGV.CurrentRow.Index).Value
            txtInex.Text = DGV("inexCgs", DGV.CurrentRow.Index).Value
            txtInexCg.Text = DGV("inexCgp", DGV.CurrentRow.Index).Value
        ElseIf meLoadAs = "rate" Then
            txtType.Text = DGV("typeGST", DGV.CurrentRow.Index).Value
            txtTax.Text = DGV("taxI", DGV.CurrentRow.Index).Value
            txtInex.Text = DGV("inexCgs", DGV.CurrentRow.Index).Value
            txtHSN.Text = DGV("hsn", DGV.CurrentRow.Index).Value
        ElseIf meLoadAs = "state" Then
            txtType.Text = DGV("typeC", DGV.CurrentRow.Index).Value
        End If
        txtType.Visible = False
        txtTax.Visible = False
        txtInex.Visible = False
        txtInexCg.Visible = False
        txtHSN.Visible = False
    End Sub
    ''' <summary>
    ''' Shared by all five editors; sender is late-bound, so any of them gets the highlight colours
    ''' while focused and the normal ones on Leave.
    ''' </summary>
    Private Sub txtVari_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtType.Enter, _
    txtTax.Enter, txtInex.Enter, txtInexCg.Enter, txtHSN.Enter
        sender.BackColor = myColor.colorMybaseSelectedBack
        sender.ForeColor = myColor.colorMybaseSelectedFore
    End Sub
    Private Sub txtVari_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtType.Leave, _
    txtTax.Leave, txtInex.Leave, txtInexCg.Leave, txtHSN.Leave
        sender.BackColor = myColor.colorMybaseBack
        sender.ForeColor = myColor.colorMybaseTextFore

    End Sub
    ''' <summary>
    ''' Escape from any editor discards what was typed: the boxes are hidden and the grid is
    ''' re-enabled without touching the row.
    ''' </summary>
    Private Sub txtAll_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtType.KeyDown, _
    txtTax.KeyDown, txtInex.KeyDown, txtInexCg.KeyDown, txtHSN.KeyDown
        If e.KeyCode = Keys.Escape Then
            txtType.Visible = False
            txtTax.Visible = False
            txtInex.Visible = False
            txtInexCg.Visible = False
            txtHSN.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Passes each key and the mode's list of allowed choices to ChangeTextForAll: the rate columns
    ''' in rate mode, and the three GST types in tax, vat and gst. State, packing and unit keep
    ''' txtType as free text.
    ''' </summary>
    Private Sub txtType_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtType.KeyPress
        Dim asci As Integer = Asc(e.KeyChar)
        If meLoadAs <> "packing" And meLoadAs <> "unit" And meLoadAs <> "state" Then
            If meLoadAs = "rate" Then
                ChangeTextForAll(Me, asci, txtType, "A-Rate,B-Rate,C-Rate,D-Rate,E-Rate,F-Rate,G-Rate,H-Rate,I-Rate,Pur.Rate")
            Else
                ChangeTextForAll(Me, asci, txtType, "Taxable,Exempted,Taxpaid")
            End If
        End If
    End Sub
    ''' <summary>
    ''' Enter in txtType either moves on (to the formula box in rate, to txtTax in tax, vat and gst)
    ''' or commits. In state, packing and unit it commits the single value to typeC, moves to the
    ''' next row and sets meChanges.
    ''' </summary>
    Private Sub txtType_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtType.KeyDown
        If e.KeyCode = Keys.Enter Then
            If meLoadAs = "rate" Then
                txtInex.Focus()
            Else
                If meLoadAs = "state" Then
                    DGV("typeC", DGV.CurrentRow.Index).Value = txtType.Text
                    ' The selection moves down only when a row exists below, so committing the
                    ' last row leaves it selected.
                    If DGV.Rows.Count - 1 > DGV.CurrentRow.Index Then
                        DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("typeO")
                    End If
                    txtType.Visible = False
                    DGV.Enabled = True
                    DGV.Focus()
                    meChanges = True
                ElseIf meLoadAs = "packing" Or meLoadAs = "unit" Then
                    DGV("typeC", DGV.CurrentRow.Index).Value = txtType.Text
                    If DGV.Rows.Count - 1 > DGV.CurrentRow.Index Then
                        DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("typeO")
                    End If
                    txtType.Text = String.Empty
                    txtType.Visible = False
                    DGV.Enabled = True
                    DGV.Focus()
                    meChanges = True
                Else
                    txtTax.Focus()
                End If
            End If

        End If
    End Sub
    ''' <summary>
    ''' Enter moves from X % to the decimals box in rate mode, and from the tax box to the inc/exc
    ''' box in the other modes.
    ''' </summary>
    Private Sub txtTax_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTax.KeyPress
        Dim asci As Integer = Asc(e.KeyChar)
        If asci = 13 Then
            If meLoadAs = "rate" Then
                txtHSN.Focus()
            Else
                txtInex.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' The inc/exc choices include the MRP variants only when Setting.AskMrpTax is "Y". Rate mode
    ''' instead offers source-rate formulas, each adding or subtracting X % from one of the rate
    ''' columns or the MRP.
    ''' </summary>
    Private Sub txtInex_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtInex.KeyPress
        Dim asci As Integer = Asc(e.KeyChar)
        If meLoadAs = "rate" Then
            ChangeTextForAll(Me, asci, txtInex, "A-Rate + X %,B-Rate + X %,C-Rate + X %,D-Rate + X %,E-Rate + X %,F-Rate + X %,G-Rate + X %,H-Rate + X %,I-Rate + X %,A-Rate - X %,B-Rate - X %,C-Rate - X %,D-Rate - X %,E-Rate - X %,F-Rate - X %,G-Rate - X %,H-Rate - X %,I-Rate - X %,M.R.P. - X %,Pur.Rate + X %")
        ElseIf Setting.AskMrpTax = "Y" Then
            ChangeTextForAll(Me, asci, txtInex, "Inclusive S/R,Inclusive MRP,Exclusive S/R,Exclusive MRP")
        Else
            ChangeTextForAll(Me, asci, txtInex, "Inclusive S/R,Exclusive S/R")
        End If
        ' On Enter, rate moves on to X %. When the purchase inc/exc box is hidden, as in tax mode,
        ' the type, tax and inc/exc values commit to typeC, taxC and inexC. In vat and gst focus
        ' moves on to txtInexCg.
        If asci = 13 Then

            If meLoadAs = "rate" Then
                txtTax.Focus()
            Else
                If txtInexCg.Visible = False Then
                    txtType.Visible = False
                    txtTax.Visible = False
                    txtInex.Visible = False
                    txtInexCg.Visible = False
                    txtHSN.Visible = False
                    If meLoadAs = "rate" Then
                        DGV("typeGST", DGV.CurrentRow.Index).Value = txtType.Text
                        DGV("taxI", DGV.CurrentRow.Index).Value = txtTax.Text
                        DGV("inexCgs", DGV.CurrentRow.Index).Value = txtInex.Text
                    Else
                        DGV("typeC", DGV.CurrentRow.Index).Value = txtType.Text
                        DGV("taxC", DGV.CurrentRow.Index).Value = txtTax.Text
                        DGV("inexC", DGV.CurrentRow.Index).Value = txtInex.Text
                    End If
                    If DGV.Rows.Count - 1 > DGV.CurrentRow.Index Then
                        DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("typeO")
                    End If
                    DGV.Enabled = True
                    DGV.Focus()
                    meChanges = True
                Else
                    txtInexCg.Focus()
                End If

            End If

        End If
    End Sub
    ''' <summary>
    ''' In gst mode this is the last box: Enter writes type, GST%, sales and purchase inc/exc into
    ''' the new GST columns and advances. In vat mode Enter goes to the HSN box if it already holds
    ''' a code, or opens the HSN list if the box is empty.
    ''' </summary>
    Private Sub txtInexCg_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtInexCg.KeyPress
        Dim asci As Integer = Asc(e.KeyChar)
        If Setting.AskMrpTax = "Y" Then
            ChangeTextForAll(Me, asci, sender, "Inclusive S/R,Inclusive MRP,Exclusive S/R,Exclusive MRP")
        Else
            ChangeTextForAll(Me, asci, sender, "Inclusive S/R,Exclusive S/R")
        End If
        If asci = 13 Then
            If txtHSN.Visible Then
                If txtHSN.Text.Trim.Length > 0 Then
                    txtHSN.Focus()
                Else
                    callHsnList()
                End If
            Else
                txtType.Visible = False
                txtTax.Visible = False
                txtInex.Visible = False
                txtInexCg.Visible = False
                txtHSN.Visible = False

                DGV("typeGST", DGV.CurrentRow.Index).Value = txtType.Text
                DGV("taxI", DGV.CurrentRow.Index).Value = txtTax.Text
                DGV("inexCgs", DGV.CurrentRow.Index).Value = txtInex.Text
                DGV("inexCgp", DGV.CurrentRow.Index).Value = txtInexCg.Text
                If DGV.Rows.Count - 1 > DGV.CurrentRow.Index Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("typeO")
                End If
                DGV.Enabled = True
                DGV.Focus()
                meChanges = True
            End If

        End If
    End Sub
    ''' <summary>
    ''' In rate mode Enter commits type, formula, X % and decimals to their columns. In vat mode
    ''' Enter commits all GST fields plus myHsnCode, myHsnGST and the code text, or opens the HSN
    ''' list if the box is empty. Outside rate mode any other key except Escape (27) opens the list,
    ''' so an HSN code is picked from the list rather than typed.
    ''' </summary>
    Private Sub txtHSN_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtHSN.KeyPress
        Dim asci As Integer = Asc(e.KeyChar)
        If asci = 13 Then
            If meLoadAs = "rate" Then
                txtType.Visible = False
                txtTax.Visible = False
                txtInex.Visible = False
                txtInexCg.Visible = False
                txtHSN.Visible = False
                If meLoadAs = "rate" Then
                    DGV("typeGST", DGV.CurrentRow.Index).Value = txtType.Text
                    DGV("taxI", DGV.CurrentRow.Index).Value = txtTax.Text
                    DGV("inexCgs", DGV.CurrentRow.Index).Value = txtInex.Text
                    DGV("hsn", DGV.CurrentRow.Index).Value = txtHSN.Text
                Else
                    DGV("typeC", DGV.CurrentRow.Index).Value = txtType.Text
                    DGV("taxC", DGV.CurrentRow.Index).Value = txtTax.Text
                    DGV("inexC", DGV.CurrentRow.Index).Value = txtInex.Text
                End If
                If DGV.Rows.Count - 1 > DGV.CurrentRow.Index Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("typeO")
                End If
                DGV.Enabled = True
                DGV.Focus()
                meChanges = True
            Else
                If txtHSN.Text.Trim.Length > 0 Then

                    txtType.Visible = False
                    txtTax.Visible = False
                    txtInex.Visible = False
                    txtInexCg.Visible = False
                    txtHSN.Visible = False

                    DGV("typeGST", DGV.CurrentRow.Index).Value = txtType.Text
                    DGV("taxI", DGV.CurrentRow.Index).Value = txtTax.Text
                    DGV("inexCgs", DGV.CurrentRow.Index).Value = txtInex.Text
                    DGV("inexCgp", DGV.CurrentRow.Index).Value = txtInexCg.Text
                    DGV("hsn", DGV.CurrentRow.Index).Value = myHsnCode
                    DGV("hsngst", DGV.CurrentRow.Index).Value = myHsnGST
                    DGV("hsncode", DGV.CurrentRow.Index).Value = txtHSN.Text
                    If DGV.Rows.Count - 1 > DGV.CurrentRow.Index Then
                        DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("typeO")
                    End If

                    DGV.Enabled = True
                    DGV.Focus()
                    meChanges = True
                Else
                    callHsnList()
                End If
            End If
        ElseIf asci <> 27 Then
            If meLoadAs <> "rate" Then
                callHsnList()
            End If

        End If
    End Sub
    ''' <summary>
    ''' Disables this form and opens a new HsnSacListForm in select mode, with a new shadow form
    ''' aligned to it. Both hsnIndex and IndexShadow advance by one, and meCallFrom gives the list
    ''' this form's name.
    ''' </summary>
    Sub callHsnList()
        Me.Enabled = False
        hsnIndex += 1
        newHSNSACList(hsnIndex) = New HsnSacListForm()
        newHSNSACList(hsnIndex).meCallFrom = Me.Name
        newHSNSACList(hsnIndex).loadFor = "select"
        IndexShadow += 1
        newShadowForm(IndexShadow) = New ShadowForm()
        newShadowForm(IndexShadow).Show()
        newShadowForm(IndexShadow).ShadoAlign(newHSNSACList(hsnIndex))
        newHSNSACList(hsnIndex).Show()
        newHSNSACList(hsnIndex).load_HSNLIST()
        newHSNSACList(hsnIndex).DGV.Focus()
    End Sub
    ''' <summary>
    ''' Issues one UPDATE per grid row over a single connection, choosing the statement by the
    ''' hidden typeSP tag. Each statement finds its target rows by the row's old values and narrows
    ''' them by any non-empty code list. OleDb binds ? placeholders by position, so parameters are
    ''' added in placeholder order and their names are only labels.
    ''' </summary>
    Private Sub Save_Format()
        Dim cmd As New OleDbCommand
        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        For n As Integer = 0 To DGV.Rows.Count - 1
            If DGV("typeSP", n).Value = "SALES" Then
                cmd = New OleDbCommand
                cmd.Connection = cn
                ' Tax rows are written whether or not they were edited; an unedited row sets its
                ' fields to the values they already hold.
                If meLoadAs = "tax" Then
                    cmd.CommandText = "update items set taxl=?,saltax=?,salinex=? where taxl=? and saltax=? and salinex=? "
                    If myGroupCodeList IsNot Nothing AndAlso myGroupCodeList.Length > 0 Then
                        cmd.CommandText = cmd.CommandText & " and gcode in(" & myGroupCodeList & ") "
                    End If
                    If myCategCodeList IsNot Nothing AndAlso myCategCodeList.Length > 0 Then
                        cmd.CommandText = cmd.CommandText & " and gcode2 in(" & myCategCodeList & ") "
                    End If
                    If mySaltCodeList IsNot Nothing AndAlso mySaltCodeList.Length > 0 Then
                        cmd.CommandText = cmd.CommandText & " and gcode3 in(" & mySaltCodeList & ") "
                    End If
                    If myHsnCodeList IsNot Nothing AndAlso myHsnCodeList.Length > 0 Then
                        cmd.CommandText = cmd.CommandText & " and hsn in(" & myHsnCodeList & ") "
                    End If
                    cmd.Parameters.AddWithValue("@taxl", DGV("typeC", n).Value)
                    cmd.Parameters.AddWithValue("@saltax", DGV("taxC", n).Value)
                    cmd.Parameters.AddWithValue("@salinex", DGV("inexC", n).Value)
                    cmd.Parameters.AddWithValue("@taxla", DGV("typeO", n).Value)
                    cmd.Parameters.AddWithValue("@saltaxa", DGV("taxO", n).Value)
                    cmd.Parameters.AddWithValue("@salinexa", DGV("inexO", n).Value)
                    cmd.ExecuteNonQuery()
                ElseIf meLoadAs = "vat" Then
                    ' Vat matches items by their old VAT triple and writes the new GST fields.
                    ' CGST and SGST are each half of IGST, so 18 gives 9 and 9. hsn stores the HSN
                    ' id from the hsn column, not the code text shown to the user.
                    cmd.CommandText = "update items set gsttype=?,igst=?,cgst=?,sgst=?,sgstinex=?,pgstinex=?,hsn=? where taxl=? and saltax=? and salinex=? "
                    If myGroupCodeList IsNot Nothing AndAlso myGroupCodeList.Length > 0 Then
                        cmd.CommandText = cmd.CommandText & " and gcode in(" & myGroupCodeList & ") "
                    End If
                    If myCategCodeList IsNot Nothing AndAlso myCategCodeList.Length > 0 Then
                        cmd.CommandText = cmd.CommandText & " and gcode2 in(" & myCategCodeList & ") "
                    End If
                    If mySaltCodeList IsNot Nothing AndAlso mySaltCodeList.Length > 0 Then
                        cmd.CommandText = cmd.CommandText & " and gcode3 in(" & mySaltCodeList & ") "
                    End If
                    If myHsnCodeList IsNot Nothing AndAlso myHsnCodeList.Length > 0 Then
                        cmd.CommandText = cmd.CommandText & " and hsn in(" & myHsnCodeList & ") "
                    End If
                    cmd.Parameters.AddWithValue("@gsttype", DGV("typeGST", n).Value)
                    cmd.Parameters.AddWithValue("@igst", DGV("taxI", n).Value)
                    cmd.Parameters.AddWithValue("@cgst", Val(DGV("taxI", n).Value) / 2)
                    cmd.Parameters.AddWithValue("@sgst", Val(DGV("taxI", n).Value) / 2)
                    cmd.Parameters.AddWithValue("@sgstinex", DGV("inexCgs", n).Value)
                    cmd.Parameters.AddWithValue("@pgstinex", DGV("inexCgp", n).Value)
                    cmd.Parameters.AddWithValue("@hsn", DGV("hsn", n).Value)

                    cmd.Parameters.AddWithValue("@taxla", DGV("typeO", n).Value)
                    cmd.Parameters.AddWithValue("@saltaxa", DGV("taxO", n).Value)
                    cmd.Parameters.AddWithValue("@salinexa", DGV("inexO", n).Value)
                    cmd.ExecuteNonQuery()
                ElseIf meLoadAs = "gst" Then
                    ' gst mode picks items by the four old GST values from typeO, taxO, inexO and
                    ' inexOp. It writes the four new ones plus the derived CGST and SGST. An old
                    ' type of Taxable also picks items whose gsttype is blank or null, which the
                    ' load shows as Taxable; the rate mode below does the same.
                    cmd.CommandText = "update items set gsttype=?,igst=?,cgst=?,sgst=?,sgstinex=?,pgstinex=? where " & IIf(DGV("typeO", n).Value = "Taxable", "(gsttype=? or gsttype is null or gsttype='')", "gsttype=?") & " AND igst=? AND sgstinex=? AND pgstinex=? "
                    If myGroupCodeList IsNot Nothing AndAlso myGroupCodeList.Length > 0 Then
                        cmd.CommandText = cmd.CommandText & " and gcode in(" & myGroupCodeList & ") "
                    End If
                    If myCategCodeList IsNot Nothing AndAlso myCategCodeList.Length > 0 Then
                        cmd.CommandText = cmd.CommandText & " and gcode2 in(" & myCategCodeList & ") "
                    End If
                    If mySaltCodeList IsNot Nothing AndAlso mySaltCodeList.Length > 0 Then
                        cmd.CommandText = cmd.CommandText & " and gcode3 in(" & mySaltCodeList & ") "
                    End If
                    If myHsnCodeList IsNot Nothing AndAlso myHsnCodeList.Length > 0 Then
                        cmd.CommandText = cmd.CommandText & " and hsn in(" & myHsnCodeList & ") "
                    End If
                    ' Gst mode uses the same CGST/SGST split as vat. The four old values bind
                    ' last, in the order of their WHERE placeholders.
                    cmd.Parameters.AddWithValue("@gsttype", DGV("typeGST", n).Value)
                    cmd.Parameters.AddWithValue("@igst", DGV("taxI", n).Value)
                    cmd.Parameters.AddWithValue("@cgst", Val(DGV("taxI", n).Value) / 2)
                    cmd.Parameters.AddWithValue("@sgst", Val(DGV("taxI", n).Value) / 2)
                    cmd.Parameters.AddWithValue("@sgstinex", DGV("inexCgs", n).Value)
                    cmd.Parameters.AddWithValue("@pgstinex", DGV("inexCgp", n).Value)
                    cmd.Parameters.AddWithValue("@gsttypeo", DGV("typeO", n).Value)
                    cmd.Parameters.AddWithValue("@igsto", DGV("taxO", n).Value)
                    cmd.Parameters.AddWithValue("@sgstinexa", DGV("inexO", n).Value)
                    cmd.Parameters.AddWithValue("@psgstinexa", DGV("inexOp", n).Value)
                    cmd.ExecuteNonQuery()
                ElseIf meLoadAs = "rate" Then
                    ' Maps the chosen target label to its column name: A-Rate to ratea, on through
                    ' I-Rate to ratei, and Pur.Rate to prate.
                    Dim rateA As String = IIf(DGV("typeGST", n).Value = "A-Rate", "ratea", IIf(DGV("typeGST", n).Value = "B-Rate", "rateb", IIf(DGV("typeGST", n).Value = "C-Rate", "ratec", IIf(DGV("typeGST", n).Value = "D-Rate", "rated", IIf(DGV("typeGST", n).Value = "E-Rate", "ratee", IIf(DGV("typeGST", n).Value = "F-Rate", "ratef", IIf(DGV("typeGST", n).Value = "G-Rate", "rateg", IIf(DGV("typeGST", n).Value = "H-Rate", "rateh", IIf(DGV("typeGST", n).Value = "I-Rate", "ratei", IIf(DGV("typeGST", n).Value = "Pur.Rate", "prate", ""))))))))))
                    Dim rateB As String = IIf(InStr(DGV("inexCgs", n).Value, "A-Rate") > 0, "ratea", IIf(InStr(DGV("inexCgs", n).Value, "B-Rate") > 0, "rateb", IIf(InStr(DGV("inexCgs", n).Value, "C-Rate") > 0, "ratec", IIf(InStr(DGV("inexCgs", n).Value, "D-Rate") > 0, "rated", IIf(InStr(DGV("inexCgs", n).Value, "E-Rate") > 0, "ratee", IIf(InStr(DGV("inexCgs", n).Value, "F-Rate") > 0, "ratef", IIf(InStr(DGV("inexCgs", n).Value, "G-Rate") > 0, "rateg", IIf(InStr(DGV("inexCgs", n).Value, "H-Rate") > 0, "rateh", IIf(InStr(DGV("inexCgs", n).Value, "I-Rate") > 0, "ratei", IIf(InStr(DGV("inexCgs", n).Value, "M.R.P.") > 0, "mrp", IIf(InStr(DGV("inexCgs", n).Value, "Pur.Rate") > 0, "prate", "")))))))))))
                    Dim MOperator As String = IIf(InStr(DGV("inexCgs", n).Value, "- X %") > 0, "-", IIf(InStr(DGV("inexCgs", n).Value, "+ X %") > 0, "+", ""))
                    ' The number of decimal places comes from txtHSN's current text, which all
                    ' rows share, not from each row's hsn cell.
                    Dim decPlace As Double = Val(txtHSN.Text)
                    ' With Setting.RatesFrom "B", both column names get a p. prefix, so the
                    ' formula runs against the probat alias joined to items by code.
                    If Setting.RatesFrom = "B" Then
                        rateA = "p." & rateA
                        rateB = "p." & rateB
                    End If
                    Dim myTax As Double = Val(DGV("taxI", n).Value & String.Empty)
                    Dim cmdText As String = String.Empty
                    If MOperator = "-" Or MOperator = "+" Then
                        If myTax > 0 Then
                            ' For example, target B-Rate with formula "A-Rate + X %", X 10 and 2
                            ' decimals gives rateb=round(ratea+((ratea*10)/100),2), so ratea 200
                            ' sets rateb to 220. Rows with X at 0 or no operator send no update.
                            cmdText = rateA & "=round(" & rateB & MOperator & "((" & rateB & "*" & myTax & ")/100)," & decPlace & ")"
                            If Setting.RatesFrom = "B" Then
                                ' The server branch uses UPDATE … FROM with the join condition in
                                ' WHERE; the other branch names both tables directly after UPDATE
                                ' and then uses SET.
                                If DataFrom = "server" Then
                                    cmd.CommandText = "update p set " & cmdText & " from probat as p, items as i where p.code=i.code and " & IIf(DGV("typeO", n).Value = "Taxable", "(i.gsttype=? or i.gsttype is null or i.gsttype='')", "i.gsttype=?") & " AND i.igst=? AND i.sgstinex=? AND i.pgstinex=? "

                                Else
                                    cmd.CommandText = "update probat as p,items as i set " & cmdText & " where p.code=i.code and " & IIf(DGV("typeO", n).Value = "Taxable", "(i.gsttype=? or i.gsttype is null or i.gsttype='')", "i.gsttype=?") & " AND i.igst=? AND i.sgstinex=? AND i.pgstinex=? "


                                End If

                                If myGroupCodeList IsNot Nothing AndAlso myGroupCodeList.Length > 0 Then
                                    cmd.CommandText = cmd.CommandText & " and i.gcode in(" & myGroupCodeList & ") "
                                End If
                                If myCategCodeList IsNot Nothing AndAlso myCategCodeList.Length > 0 Then
                                    cmd.CommandText = cmd.CommandText & " and i.gcode2 in(" & myCategCodeList & ") "
                                End If
                                If mySaltCodeList IsNot Nothing AndAlso mySaltCodeList.Length > 0 Then
                                    cmd.CommandText = cmd.CommandText & " and i.gcode3 in(" & mySaltCodeList & ") "
                                End If
                                If myHsnCodeList IsNot Nothing AndAlso myHsnCodeList.Length > 0 Then
                                    cmd.CommandText = cmd.CommandText & " and i.hsn in(" & myHsnCodeList & ") "
                                End If

                            Else
                                ' Without RatesFrom "B", the formula updates the item's own rate
                                ' columns directly.
                                cmd.CommandText = "update items set " & cmdText & " where " & IIf(DGV("typeO", n).Value = "Taxable", "(gsttype=? or gsttype is null or gsttype='')", "gsttype=?") & " AND igst=? AND sgstinex=? AND pgstinex=? "
                                If myGroupCodeList IsNot Nothing AndAlso myGroupCodeList.Length > 0 Then
                                    cmd.CommandText = cmd.CommandText & " and gcode in(" & myGroupCodeList & ") "
                                End If
                                If myCategCodeList IsNot Nothing AndAlso myCategCodeList.Length > 0 Then
                                    cmd.CommandText = cmd.CommandText & " and gcode2 in(" & myCategCodeList & ") "
                                End If
                                If mySaltCodeList IsNot Nothing AndAlso mySaltCodeList.Length > 0 Then
                                    cmd.CommandText = cmd.CommandText & " and gcode3 in(" & mySaltCodeList & ") "
                                End If
                                If myHsnCodeList IsNot Nothing AndAlso myHsnCodeList.Length > 0 Then
                                    cmd.CommandText = cmd.CommandText & " and hsn in(" & myHsnCodeList & ") "
                                End If

                            End If
                            ' Only the four old GST filter values are parameters; the rate
                            ' expression is inline text. The Taxable variant still contains a
                            ' single gsttype placeholder, so these four bind in the same order in
                            ' every variant.
                            cmd.Parameters.AddWithValue("@gsttypeo", DGV("typeO", n).Value)
                            cmd.Parameters.AddWithValue("@igsto", DGV("taxO", n).Value)
                            cmd.Parameters.AddWithValue("@sgstinexa", DGV("inexO", n).Value)
                            cmd.Parameters.AddWithValue("@psgstinexa", DGV("inexOp", n).Value)
                            cmd.ExecuteNonQuery()
                        End If
                    End If


                End If
            ElseIf DGV("typeSP", n).Value = "STATES" And (Trim(DGV("typeC", n).Value & String.Empty)).Length > 0 Then
                ' A state row saves only when a new state was chosen. A blank old GSTIN prefix or
                ' a blank stored state also matches ledgers whose value is null or empty. Each
                ' such clause still holds exactly one placeholder.
                If meLoadAs = "state" Then
                    cmd = New OleDbCommand
                    cmd.Connection = cn
                    If DataFrom = "server" Then
                        cmd.CommandText = "update ledgername set paradd=? where (substring(ordno,1,2)='C6' or substring(ordno,1,2)='D3' or substring(ordno,1,2)='C2') "
                        If (Trim(DGV("typeO", n).Value & String.Empty)).Length = 0 Then
                            cmd.CommandText = cmd.CommandText & " and (substring(gstno,1,2)=? or gstno is null OR gstno='')"
                        Else
                            cmd.CommandText = cmd.CommandText & " and substring(gstno,1,2)=? "
                        End If
                    Else
                        cmd.CommandText = "update ledgername set paradd=? where (mid(ordno,1,2)='C6' or mid(ordno,1,2)='D3' or mid(ordno,1,2)='C2')"
                        If (Trim(DGV("typeO", n).Value & String.Empty)).Length = 0 Then
                            cmd.CommandText = cmd.CommandText & " and (mid(gstno,1,2)=? or gstno is null OR gstno='')"
                        Else
                            cmd.CommandText = cmd.CommandText & " and mid(gstno,1,2)=? "
                        End If
                    End If
                    If (Trim(DGV("taxO", n).Value & String.Empty)).Length = 0 Then
                        cmd.CommandText = cmd.CommandText & " and (paradd=? or paradd is null or paradd='')"
                    Else
                        cmd.CommandText = cmd.CommandText & " and paradd=? "
                    End If
                    ' Parameters bind by position: the new state for SET, then the GSTIN prefix,
                    ' then the old state, in the order their placeholders appear in the text.
                    cmd.Parameters.AddWithValue("@paradd", DGV("typeC", n).Value & String.Empty)
                    cmd.Parameters.AddWithValue("@gstno", DGV("typeO", n).Value)
                    cmd.Parameters.AddWithValue("@paradd", DGV("taxO", n).Value)
                    cmd.ExecuteNonQuery()
                End If
            ElseIf DGV("typeSP", n).Value = "PURCHASE" Then
                ' Purchase rows follow the tax-mode pattern on taxc, purtax and purinex, matched
                ' by the old triple and narrowed by the same code lists.
                cmd = New OleDbCommand
                cmd.Connection = cn
                cmd.CommandText = "update items set taxC=?,purtax=?,purinex=? where taxc=? and purtax=? and purinex=? "
                If myGroupCodeList IsNot Nothing AndAlso myGroupCodeList.Length > 0 Then
                    cmd.CommandText = cmd.CommandText & " and gcode in(" & myGroupCodeList & ") "
                End If
                If myCategCodeList IsNot Nothing AndAlso myCategCodeList.Length > 0 Then
                    cmd.CommandText = cmd.CommandText & " and gcode2 in(" & myCategCodeList & ") "
                End If
                If mySaltCodeList IsNot Nothing AndAlso mySaltCodeList.Length > 0 Then
                    cmd.CommandText = cmd.CommandText & " and gcode3 in(" & mySaltCodeList & ") "
                End If
                If myHsnCodeList IsNot Nothing AndAlso myHsnCodeList.Length > 0 Then
                    cmd.CommandText = cmd.CommandText & " and hsn in(" & myHsnCodeList & ") "
                End If

                cmd.Parameters.AddWithValue("@taxc", DGV("typeC", n).Value)
                cmd.Parameters.AddWithValue("@purtax", DGV("taxC", n).Value)
                cmd.Parameters.AddWithValue("@purinex", DGV("inexC", n).Value)
                cmd.Parameters.AddWithValue("@taxca", DGV("typeO", n).Value)
                cmd.Parameters.AddWithValue("@purtaxa", DGV("taxO", n).Value)
                cmd.Parameters.AddWithValue("@purinexa", DGV("inexO", n).Value)
                cmd.ExecuteNonQuery()
            ElseIf DGV("typeSP", n).Value = "packing" And (Trim(DGV("typeC", n).Value & String.Empty)).Length > 0 Then
                If meLoadAs = "packing" Then
                    cmd = New OleDbCommand
                    cmd.Connection = cn
                    cmd.CommandText = "update items set packing=? where packing=?"
                    If myGroupCodeList IsNot Nothing AndAlso myGroupCodeList.Length > 0 Then
                        cmd.CommandText = cmd.CommandText & " and gcode in(" & myGroupCodeList & ") "
                    End If
                    If myCategCodeList IsNot Nothing AndAlso myCategCodeList.Length > 0 Then
                        cmd.CommandText = cmd.CommandText & " and gcode2 in(" & myCategCodeList & ") "
                    End If
                    If mySaltCodeList IsNot Nothing AndAlso mySaltCodeList.Length > 0 Then
                        cmd.CommandText = cmd.CommandText & " and gcode3 in(" & mySaltCodeList & ") "
                    End If
                    If myHsnCodeList IsNot Nothing AndAlso myHsnCodeList.Length > 0 Then
                        cmd.CommandText = cmd.CommandText & " and hsn in(" & myHsnCodeList & ") "
                    End If
                    cmd.Parameters.AddWithValue("@a", DGV("typeC", n).Value & String.Empty)
                    cmd.Parameters.AddWithValue("@b", DGV("typeO", n).Value)
                    cmd.ExecuteNonQuery()
                End If
            ElseIf DGV("typeSP", n).Value = "unit" And (Trim(DGV("typeC", n).Value & String.Empty)).Length > 0 Then
                If meLoadAs = "unit" Then
                    cmd = New OleDbCommand
                    cmd.Connection = cn
                    cmd.CommandText = "update items set unit=? where unit=?"
                    If myGroupCodeList IsNot Nothing AndAlso myGroupCodeList.Length > 0 Then
                        cmd.CommandText = cmd.CommandText & " and gcode in(" & myGroupCodeList & ") "
                    End If
                    If myCategCodeList IsNot Nothing AndAlso myCategCodeList.Length > 0 Then
                        cmd.CommandText = cmd.CommandText & " and gcode2 in(" & myCategCodeList & ") "
                    End If
                    If mySaltCodeList IsNot Nothing AndAlso mySaltCodeList.Length > 0 Then
                        cmd.CommandText = cmd.CommandText & " and gcode3 in(" & mySaltCodeList & ") "
                    End If
                    If myHsnCodeList IsNot Nothing AndAlso myHsnCodeList.Length > 0 Then
                        cmd.CommandText = cmd.CommandText & " and hsn in(" & myHsnCodeList & ") "
                    End If
                    cmd.Parameters.AddWithValue("@a", DGV("typeC", n).Value & String.Empty)
                    cmd.Parameters.AddWithValue("@b", DGV("typeO", n).Value)
                    cmd.ExecuteNonQuery()
                End If
            End If
        Next
        cn.Close()
    End Sub

    ''' <summary>
    ''' In vat mode each repaint compares the row's GST% with its HSN GST. A mismatch colours the
    ''' row red with an error message, and a match colours it blue and clears the error. For
    ''' example, taxI 12 against hsngst 18 reports that the HSN/SAC GST is 18%. The SALES heading
    ''' row compares 0 with 0 and so turns blue, replacing its red colour.
    ''' </summary>
    Private Sub DGV_RowPostPaint(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowPostPaintEventArgs) Handles DGV.RowPostPaint
        If meLoadAs = "vat" Then
            If Val(DGV.Rows(e.RowIndex).Cells("taxI").Value & String.Empty) <> Val(DGV.Rows(e.RowIndex).Cells("hsngst").Value & String.Empty) Then
                DGV.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.Red
                DGV.Rows(e.RowIndex).Cells("error").Value = "TAX missmatch, HSN/SAC GST is " & Val(DGV.Rows(e.RowIndex).Cells("hsngst").Value & String.Empty) & "%"
            Else
                DGV.Rows(e.RowIndex).DefaultCellStyle.ForeColor = Color.Blue
                DGV.Rows(e.RowIndex).Cells("error").Value = String.Empty
            End If
        End If
    End Sub
End Class
