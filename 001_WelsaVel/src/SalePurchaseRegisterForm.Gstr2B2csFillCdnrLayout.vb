' Builds two GST-R2 purchase views on the DataGridView DGVN. One method loads B2CS totals from the
' database; the other lays out the grid and header labels for credit/debit note rows. The B2CS
' filler first calls the B2CS layout routine, then reads two result sets into one DataTable. It
' merges those rows into one grid row per state and tax rate, under a frozen header row that
' carries the net taxable total. The CDNR layout places header labels inward from the form's right
' edge, then adds grid columns whose widths copy those labels so cells sit under their headings.
' Both methods rely on state declared outside them, such as connectionString, DataFrom,
' myDateFrom, myDateTo and currencyFormat.
Imports System.Data.OleDb
Imports System.Management
Imports System.Text.RegularExpressions
Imports WavesWhatsApp
Imports TaxProEWB.API
Imports TaxProEInvoice.API
Imports System.Security
Imports System.Web
Imports System.Web.UI
Imports CaldaTro
Imports NCalc
Imports MimeKit

Partial Friend Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The grid is rebuilt from scratch each time. Row 0 is the header row, whose namount ends up
    ''' holding the net taxable total, and each later row covers one state and tax rate. The form
    ''' stays disabled while the queries run and is re-enabled in the Finally block.
    ''' </summary>
    Sub fill_Ledger_NewFormat_GSTR2_B2CS()
        ' The layout set here must include every column written below (typ, ORDNO, NAME, mth, yr,
        ' states, rtax, namount, ntax), because cells are looked up by column name and an unknown
        ' name throws.
        Align_DGV_NewFormat_GSTR2_b2cs()
        meAs = "gstr2B2CS"
        btnExpotOnly.Text = "B2CS Only"

        pleasewaitform.lblMsg1.Text = "Generating Summary"
        WaitShadow.Close()
        WaitShadow.Show()

        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.Refresh()

        Me.Enabled = False
        DGVN.Rows.Clear()

        Dim sql, sql1 As String
        sql = ""
        sql1 = ""
        Dim connection As New OleDbConnection
        connection.ConnectionString = connectionString
        connection.Open()
        Try

        ' typ and ORDNO are both 'head' to mark the total row. It is row 0 because the grid was
        ' just cleared, and the total written after the loop depends on that.
        DGVN.Rows.Add()
        With DGVN.Rows(DGVN.Rows.Count - 1)
            .Cells("typ").Value = "head"
            .Cells("ORDNO").Value = "head"
            .Cells("NAME").Value = "B 2 C (S)  Total"
            .Cells("NAME").Style.ForeColor = Color.Red
        End With

        Dim I As Integer = 0
        Dim PAdd As String = String.Empty
        Dim NameTotal, mamount, amount As Double
        mamount = 0 : NameTotal = 0 : amount = 0
        ' Selects posted, non-cancelled purchase vouchers (type 'P') whose party has no GSTIN. The
        ' invoice total (cash, final, both cards and cheque) must be at most 250000 or, if higher,
        ' LOCAL. Amounts are summed per state (paradd), rates, flag and tax code. The two branches
        ' differ only in how the type column is bracketed.
        If DataFrom = "server" Then
            sql = "select 'NO' AS prt,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,d.igstp,d.cgstp,d.sgstp,sum(d.beda) as cess,sum(d.ssex) as adcess,m.[type],m.salun,d.flag,D.tax,l.paradd from dis as d,mdis as m,ledgername as l where l.id=m.codep AND d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' and d.voucher=m.voucher and d.vcn=m.vcn and m.date>=? and m.date<=? AND m.[type]='P' and m.account='Y' and m.canc<>'Y' and (l.gstno='' or l.gstno is null) and ((m.cash+m.final+m.amtCard1+m.amtCard2+m.amtCheque)<=250000 or ((m.cash+m.final+m.amtCard1+m.amtCard2+m.amtCheque)>=250000 and m.salun='LOCAL')) group by m.[type],m.salun,d.igstp,d.cgstp,d.sgstp,d.flag,d.tax,l.paradd order by L.paradd"
        Else
            sql = "select 'NO' AS prt,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,d.igstp,d.cgstp,d.sgstp,sum(d.beda) as cess,sum(d.ssex) as adcess,m.type,m.salun,d.flag,D.tax,l.paradd from dis as d,mdis as m,ledgername as l where l.id=m.codep AND d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' and d.voucher=m.voucher and d.vcn=m.vcn and m.date>=? and m.date<=? AND [m.type]='P' and m.account='Y' and m.canc<>'Y' and (l.gstno='' or l.gstno is null) and ((m.cash+m.final+m.amtCard1+m.amtCard2+m.amtCheque)<=250000 or ((m.cash+m.final+m.amtCard1+m.amtCard2+m.amtCheque)>=250000 and m.salun='LOCAL')) group by m.type,m.salun,d.igstp,d.cgstp,d.sgstp,d.flag,d.tax,l.paradd order by l.paradd"
        End If

        Dim cmd As New OleDbCommand
        cmd.Connection = connection
        cmd.CommandText = sql
        ' OLE DB binds the ? placeholders by position, so the from-date must be added before the
        ' to-date. The parameter names play no part in matching.
        cmd.Parameters.AddWithValue("@df", myDateFrom)
        cmd.Parameters.AddWithValue("@dt", myDateTo)
        Dim da As New OleDbDataAdapter(cmd)
        Dim ds As New DataSet
        da.Fill(ds, "led")

        ' A fresh command is used so the second query is bound to exactly two parameters instead
        ' of four.
        cmd = New OleDbCommand
        If DataFrom = "server" Then
            ' Reads GST detail entries in book 'I' that have a non-zero IGST or SGST amount and no
            ' party GSTIN. Here pamount must be at most 250000 or, above that, LOCAL. Each row
            ' gets flag '5' and zero cess, so the loop below always adds these rows. The party is
            ' found through the voucher entry with e_no 1.
            cmd.CommandText = "select 'NO' AS prt,'5' AS flag,0 as cess,0 as adcess,v.unid,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,d.pamount,d.igstp,d.cgstp,d.sgstp,d.[etype],d.[mybook],D.gsttype as tax,D.VCN,d.voucher,d.pdate,d.invno,d.invdate,l.lname,l.paradd,l.gstno,l.gsttype from (gstdetail as d left join vouchers as v on (v.voucher=d.voucher and v.e_no=1)) left join ledgername as l on (l.id=v.pcode ) where d.pdate>=? and d.pdate<=? and (d.mybook='I') and (d.igsta<>0 or d.sgsta<>0) and (l.gstno='' or l.gstno is null) and ((d.pamount)<=250000 OR ((d.pamount)>250000 AND d.etype='LOCAL')) group by d.vcn,d.pdate,l.lname,l.paradd,l.gstno,l.gsttype,d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook,d.gsttype,d.pamount,d.invno,d.invdate,d.voucher,v.unid order by d.pdate,d.vcn"
        Else
            cmd.CommandText = "select 'NO' AS prt,'5' AS flag,0 as cess,0 as adcess,v.unid,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,d.pamount,d.igstp,d.cgstp,d.sgstp,d.[etype],d.[mybook],D.gsttype as tax,D.VCN,d.voucher,d.pdate,d.invno,d.invdate,l.lname,l.paradd,l.gstno,l.gsttype from (gstdetail as d left join vouchers as v on (v.voucher=d.voucher and v.e_no=1)) left join ledgername as l on (l.id=v.pcode ) where d.pdate>=? and d.pdate<=? and (d.mybook='I') and (d.igsta<>0 or d.sgsta<>0) and (l.gstno='' or l.gstno is null) and ((d.pamount)<=250000 OR ((d.pamount)>250000 AND d.etype='LOCAL')) group by d.vcn,d.pdate,l.lname,l.paradd,l.gstno,l.gsttype,d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook,d.gsttype,d.pamount,d.invno,d.invdate,d.voucher,v.unid order by d.pdate,d.vcn"

        End If

        cmd.Connection = connection
        cmd.Parameters.AddWithValue("@df", myDateFrom)
        cmd.Parameters.AddWithValue("@dt", myDateTo)
        Dim dar As New OleDbDataAdapter(cmd)
        ' Filling the same table appends these rows to the first query's rows. With the adapter's
        ' default schema handling, columns the first query lacks (such as lname, invno or unid)
        ' are added and stay null for the first query's rows.
        dar.Fill(ds, "led")

        ' When a row has no IGST amount, its IGST rate is forced to 0. The row then sorts, groups
        ' and shows its rate by CGST plus SGST.
        For Each rowMst As DataRow In ds.Tables("led").Rows
            If Val(rowMst("igstamo")) = 0 Then
                rowMst("igstp") = 0
            End If
        Next

        Dim found As DataRow()
        ' Only rows whose tax code starts with 'T' are shown. They are sorted by state, then by
        ' rates, so rows sharing a state and rate sit next to each other and can merge into one
        ' grid row.
        found = ds.Tables("led").Select("substring(tax,1,1)='T'", "paradd,Igstp,cgstp")
        For Each row As DataRow In found
            ' A new grid row starts on the first row, or whenever the state or the IGST+SGST rate
            ' sum differs from the previous row. For example, two rows for one state at 0% IGST
            ' and 9%+9% share a grid row. If their taxable values are 1000 (flag '5') and 200
            ' (another flag), that row shows rate 18.00 and an amount of 800.
            If PAdd <> Trim(row("paradd") & String.Empty) Or amount <> Val(row("igstp") + row("sgstp")) Or I = 0 Then
                DGVN.Rows.Add()
                I = I + 1

            End If

            ' Flag '5' rows add their taxable value and cess to the current grid row, and any
            ' other flag subtracts them. Only the adding branch counts into mamount.
            If (row("flag") = "5") Then
                With DGVN.Rows(DGVN.Rows.Count - 1)
                    .Cells("ORDNO").Value = ""
                    .Cells("NAME").Value = "OE"
                    .Cells("mth").Value = myDateFrom
                    .Cells("yr").Value = myDateTo
                    .Cells("states").Value = row("paradd")
                    ' A positive IGST rate is shown as it is; otherwise the rate shown is the CGST
                    ' and SGST rates together.
                    .Cells("rtax").Value = IIf(row("igstp") > 0, Format(Val(row("igstp")), "0.00"), Format(Val(row("cgstp") + row("sgstp")), "0.00"))
                    ' The cell holds formatted text, so commas are stripped before Val. Val stops
                    ' at the first comma and would otherwise read 1,200 as 1.
                    .Cells("namount").Value = Format(Val(Replace((.Cells("namount").Value & String.Empty), ",", "")) + Val(row("taxable")), currencyFormat)
                    .Cells("ntax").Value = Format(Val(Replace((.Cells("ntax").Value & String.Empty), ",", "")) + Val(row("cess") + row("adcess")), currencyFormat)
                    If I Mod 2 <> 0 Then .DefaultCellStyle.ForeColor = Color.Purple

                    ' prt marks the source row as having gone into the output.
                    row("prt") = "YES"
                    .Cells("typ").Value = "b2cs"
                    ' NameTotal keeps the net taxable value over all shown rows and is written to
                    ' the header row after the loop.
                    NameTotal = NameTotal + Val(row("taxable"))
                    mamount = mamount + 1
                End With
            Else
                With DGVN.Rows(DGVN.Rows.Count - 1)
                    .Cells("ORDNO").Value = ""
                    .Cells("NAME").Value = "OE"
                    .Cells("mth").Value = myDateFrom
                    .Cells("yr").Value = myDateTo
                    .Cells("states").Value = row("paradd")
                    .Cells("rtax").Value = IIf(row("igstp") > 0, Format(Val(row("igstp")), "0.00"), Format(Val(row("cgstp") + row("sgstp")), "0.00"))
                    ' Same step as the adding branch but with the sign reversed, so a row's amount
                    ' can drop below zero if subtracted rows outweigh added ones.
                    .Cells("namount").Value = Format(Val(Replace((.Cells("namount").Value & String.Empty), ",", "")) - Val(row("taxable")), currencyFormat)
                    .Cells("ntax").Value = Format(Val(Replace((.Cells("ntax").Value & String.Empty), ",", "")) - Val(row("cess") + row("adcess")), currencyFormat)
                    If I Mod 2 <> 0 Then .DefaultCellStyle.ForeColor = Color.Purple

                    NameTotal = NameTotal - Val(row("taxable"))
                    row("prt") = "YES"
                    .Cells("typ").Value = "b2cs"
                End With
            End If

            ' This row's state and rate sum are kept for the change test at the top of the next
            ' pass.
            PAdd = Trim(row("paradd") & String.Empty)
            amount = Val(row("igstp") + row("sgstp"))
        Next
        ' Row 0 is the header row added before the queries ran.
        DGVN.Rows(0).Cells("namount").Value = Format(NameTotal, currencyFormat)

        ' Freezing row 0 keeps the total in view while the rows below scroll.
        DGVN.Rows(0).Frozen = True
        Finally
        ' Runs even when a query throws, so the connection is closed, the form is usable again and
        ' the wait forms go away.
        connection.Close()
        Me.Enabled = True

        pleasewaitform.Close() : WaitShadow.Close()
        End Try
        DGVN.Focus()
    End Sub

    ''' <summary>
    ''' Switches the screen to the credit/debit note layout. Header labels are placed right to left
    ''' from the form's right edge, and the panels and grid line up under them. Grid columns are
    ''' rebuilt at the same widths. Clearing the columns first drops whatever layout the grid had
    ''' before.
    ''' </summary>
    Sub Align_DGV_NewFormat_GSTR2_cdnr()
        lblTitle.Text = "GST-R2   (C D N R)"

        DGVN.Columns.Clear()
        Dim k As Integer = 0

        Panel6.Left = 0 : Panel6.Top = 0 : Panel6.Width = Me.Width
        lblInfo1.Visible = True : lblInfo2.Visible = True : lblInfo3.Visible = True : lblInfo4.Visible = True
        lblInfo5.Visible = True : lblInfo6.Visible = True : lblInfo7.Visible = True
        panelInfo1.Visible = True : panelInfo2.Visible = True : panelInfo3.Visible = True : panelInfo4.Visible = True
        panelInfo5.Visible = True : panelInfo6.Visible = True : panelInfo7.Visible = True
        panelRvalue.Visible = True
        panelAssValue.Visible = True
        panelTaxValue.Visible = True


        lblParticularsHed.Text = "Name"
        ' All headings share one top, taken from lblMonth once it is moved level with the Name
        ' heading.
        lblMonth.Top = lblParticularsHed.Top

        lblInfo1.Text = "GSTIN" : lblInfo1.Width = 170 : lblInfo1.TextAlign = ContentAlignment.MiddleLeft
        lblInfo2.Text = "Inv.No." : lblInfo2.Width = 130 : lblInfo2.TextAlign = ContentAlignment.MiddleLeft
        lblInfo3.Text = "Inv.Date" : lblInfo3.Width = 110 : lblInfo3.TextAlign = ContentAlignment.MiddleLeft
        lblInfo4.Text = "C/D Note No." : lblInfo4.Width = 130
        lblInfo5.Text = "C/D Note Date" : lblInfo5.Width = 110 : lblInfo5.TextAlign = ContentAlignment.MiddleLeft

        lblAssVal.Text = "Doc.Type" : lblAssVal.Width = 50
        lblTaxVal.Text = "Reason" : lblTaxVal.Width = 50
        lblRAssVal.Text = "Place Of Supply" : lblRAssVal.Width = 100
        lblRTaxVal.Text = "C/D Note Amount" : lblRTaxVal.Width = 100
        lblNVal.Text = "Rate" : lblNVal.Width = 50
        lblNTaxVal.Text = "Taxable Value" : lblNTaxVal.Width = 110

        lblInfo6.Text = "Cess Amount" : lblInfo6.Width = 100
        lblInfo7.Text = "Pre GST" : lblInfo7.Width = 50

        lblNTaxVal.Top = lblMonth.Top
        lblNVal.Top = lblMonth.Top
        lblRTaxVal.Top = lblMonth.Top
        lblRAssVal.Top = lblMonth.Top
        lblTaxVal.Top = lblMonth.Top
        lblAssVal.Top = lblMonth.Top
        lblInfo7.Top = lblMonth.Top
        lblInfo6.Top = lblMonth.Top
        lblInfo5.Top = lblMonth.Top
        lblInfo4.Top = lblMonth.Top
        lblInfo3.Top = lblMonth.Top
        lblInfo2.Top = lblMonth.Top
        lblInfo1.Top = lblMonth.Top

        ' Labels are laid out from the right. lblInfo7 ends 10 pixels inside the form's right
        ' edge, and each label sits directly left of the one before. For a form 1300 wide,
        ' lblInfo7 starts at 1240 (1300 - 50 - 10) and lblInfo6 at 1140.
        lblInfo7.Left = Me.Width - lblInfo7.Width - 10
        lblInfo6.Left = lblInfo7.Left - lblInfo6.Width
        lblNTaxVal.Left = lblInfo6.Left - lblNTaxVal.Width
        lblNVal.Left = lblNTaxVal.Left - lblNVal.Width
        lblRTaxVal.Left = lblNVal.Left - lblRTaxVal.Width
        lblRAssVal.Left = lblRTaxVal.Left - lblRAssVal.Width
        lblTaxVal.Left = lblRAssVal.Left - lblTaxVal.Width
        lblAssVal.Left = lblTaxVal.Left - lblAssVal.Width

        ' The invoice and note labels continue leftward from the doc type heading, ending with
        ' GSTIN as the leftmost info label.
        lblInfo5.Left = lblAssVal.Left - lblInfo5.Width
        lblInfo4.Left = lblInfo5.Left - lblInfo4.Width
        lblInfo3.Left = lblInfo4.Left - lblInfo3.Width
        lblInfo2.Left = lblInfo3.Left - lblInfo2.Width
        lblInfo1.Left = lblInfo2.Left - lblInfo1.Width

        ' The Name heading takes all the space between x=10 and the GSTIN heading, so it shrinks
        ' as the form gets narrower.
        lblParticularsHed.Left = 10
        lblParticularsHed.Width = lblInfo1.Left - lblParticularsHed.Left

        ' These panels start 3 pixels right of their labels. panelName and the first five info
        ' panels start at the label edge, and panelName lines up with the doc type heading.
        panelNValue.Left = lblNTaxVal.Left + 3
        panelRTax.Left = lblNVal.Left + 3
        panelRvalue.Left = lblRTaxVal.Left + 3
        panelTaxValue.Left = lblRAssVal.Left + 3
        panelAssValue.Left = lblTaxVal.Left + 3
        panelName.Left = lblAssVal.Left

        panelInfo1.Left = lblInfo1.Left : panelInfo2.Left = lblInfo2.Left
        panelInfo3.Left = lblInfo3.Left : panelInfo4.Left = lblInfo4.Left
        panelInfo5.Left = lblInfo5.Left : panelInfo6.Left = lblInfo6.Left + 3
        panelInfo7.Left = lblInfo7.Left + 3

        panelNValue.Top = panelHeader.Top
        panelRTax.Top = panelNValue.Top
        panelRvalue.Top = panelNValue.Top
        panelTaxValue.Top = panelNValue.Top
        panelAssValue.Top = panelNValue.Top
        panelName.Top = panelNValue.Top
        panelInfo1.Top = panelNValue.Top : panelInfo2.Top = panelNValue.Top
        panelInfo3.Top = panelNValue.Top : panelInfo4.Top = panelNValue.Top
        panelInfo5.Top = panelNValue.Top : panelInfo6.Top = panelNValue.Top
        panelInfo7.Top = panelNValue.Top


        ' Every column panel gets the same height, taken from the form.
        panelNValue.Height = Me.Height
        panelRTax.Height = panelNValue.Height
        panelRvalue.Height = panelNValue.Height
        panelTaxValue.Height = panelNValue.Height
        panelAssValue.Height = panelNValue.Height
        panelName.Height = panelNValue.Height
        panelInfo1.Height = panelNValue.Height : panelInfo2.Height = panelNValue.Height
        panelInfo3.Height = panelNValue.Height : panelInfo4.Height = panelNValue.Height
        panelInfo5.Height = panelNValue.Height : panelInfo6.Height = panelNValue.Height
        panelInfo7.Height = panelNValue.Height

        ' The grid height is rounded down to a multiple of 25, and the leftover space is split
        ' above and below. For example, with panelMain 610 high and Panel6 100 high at top 0, (610
        ' - 100) / 25 = 20.4. The height becomes 500 and the top 100 + 5.
        DGVN.Height = Int((panelMain.Height - Panel6.Height - Panel6.Top) / 25) * 25
        DGVN.Left = 10
        DGVN.Top = Panel6.Height + ((panelMain.Height - Panel6.Height - Panel6.Top - DGVN.Height) / 2)

        DGVN.BackgroundColor = colorMybaseBack
        FormatDataGridView(DGVN, StyleGrid.Regular, colorMybaseBack, "Verdana", ColorTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 0)
        ' Alternate rows are 10 units darker per colour channel than the base background.
        DGVN.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))

        DGVN.Top = Panel6.Height + ((panelMain.Height - Panel6.Height - Panel6.Top - DGVN.Height) / 2)


        ' Display order and widths follow the header labels from left to right, so each column
        ' lines up under its heading. On a screen too narrow for the labels the Name column is its
        ' minimum width (Mono throws below it).
        DGVN.Columns.Add("NAME", "NAME")
        DGVN.Columns("NAME").DisplayIndex = k
        DGVN.Columns("NAME").Width = Math.Max(lblParticularsHed.Width, DGVN.Columns("NAME").MinimumWidth)
        DGVN.Columns("NAME").Visible = True
        DGVN.Columns("NAME").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        k = k + 1
        DGVN.Columns.Add("gstin", "gstin")
        DGVN.Columns("gstin").DisplayIndex = k
        DGVN.Columns("gstin").Width = lblInfo1.Width
        DGVN.Columns("gstin").Visible = True
        k = k + 1
        DGVN.Columns.Add("invno", "invno")
        DGVN.Columns("invno").DisplayIndex = k
        DGVN.Columns("invno").Width = lblInfo2.Width
        DGVN.Columns("invno").Visible = True
        k = k + 1
        DGVN.Columns.Add("invdate", "invdate")
        DGVN.Columns("invdate").DisplayIndex = k
        DGVN.Columns("invdate").Width = lblInfo3.Width
        DGVN.Columns("invdate").Visible = True
        k = k + 1
        DGVN.Columns.Add("cdno", "cdno")
        DGVN.Columns("cdno").DisplayIndex = k
        DGVN.Columns("cdno").Width = lblInfo4.Width
        DGVN.Columns("cdno").Visible = True
        DGVN.Columns("cdno").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        k = k + 1
        DGVN.Columns.Add("cddate", "cddate")
        DGVN.Columns("cddate").DisplayIndex = k
        DGVN.Columns("cddate").Width = lblInfo5.Width
        DGVN.Columns("cddate").Visible = True
        k = k + 1
        DGVN.Columns.Add("doctype", "doctype")
        DGVN.Columns("doctype").DisplayIndex = k
        DGVN.Columns("doctype").Width = lblAssVal.Width
        DGVN.Columns("doctype").Visible = True
        k = k + 1
        DGVN.Columns.Add("reason", "reason")
        DGVN.Columns("reason").DisplayIndex = k
        DGVN.Columns("reason").Width = lblTaxVal.Width
        DGVN.Columns("reason").Visible = True
        k = k + 1
        DGVN.Columns.Add("states", "states")
        DGVN.Columns("states").DisplayIndex = k
        DGVN.Columns("states").Width = lblRAssVal.Width
        DGVN.Columns("states").Visible = True
        DGVN.Columns("states").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        k = k + 1
        DGVN.Columns.Add("cdamount", "cdamount")
        DGVN.Columns("cdamount").DisplayIndex = k
        DGVN.Columns("cdamount").Width = lblRTaxVal.Width
        DGVN.Columns("cdamount").Visible = True
        DGVN.Columns("cdamount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGVN.Columns("cdamount").DefaultCellStyle.ForeColor = Color.DarkBlue
        k = k + 1
        DGVN.Columns.Add("rate", "rate")
        DGVN.Columns("rate").DisplayIndex = k
        DGVN.Columns("rate").Width = lblNVal.Width
        DGVN.Columns("rate").Visible = True
        DGVN.Columns("rate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        k = k + 1
        DGVN.Columns.Add("taxable", "taxable")
        DGVN.Columns("taxable").DisplayIndex = k
        DGVN.Columns("taxable").Width = lblNTaxVal.Width + 2
        DGVN.Columns("taxable").Visible = True
        DGVN.Columns("taxable").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        k = k + 1
        DGVN.Columns.Add("cess", "cess")
        DGVN.Columns("cess").DisplayIndex = k
        DGVN.Columns("cess").Width = lblInfo6.Width + 2
        DGVN.Columns("cess").Visible = True
        DGVN.Columns("cess").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        k = k + 1
        DGVN.Columns.Add("pgst", "pgst")
        DGVN.Columns("pgst").DisplayIndex = k
        DGVN.Columns("pgst").Width = lblInfo7.Width + 2
        DGVN.Columns("pgst").Visible = True
        DGVN.Columns("pgst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        ' Hidden columns carry row data the user does not see. The B2CS filler above uses typ,
        ' ORDNO, mth and yr the same way, with typ 'head' marking the header row.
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
