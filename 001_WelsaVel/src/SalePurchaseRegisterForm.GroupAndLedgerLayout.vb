' Lays out two grids on the register form and fills the first one with per-ledger debit, credit
' and balance figures read from an OLE DB database. Align_DGV_Group builds the DGV columns and
' places the header and total labels over them; fill_Ledger then writes rows into those columns by
' name, so it needs the layout to have run first. fill_Ledger first stores voucher totals for the
' chosen period into each ledger's debitd and creditd fields, then reads them back for display.
' The meLoadAs setting decides both the debit and credit column order and which total label
' receives which sum. Align_DGV_NewFormat sets up the separate DGVN grid and its six value headers
' for the computation views.
Imports System.Data.OleDb
Imports Newtonsoft.Json
Imports System.Drawing.Drawing2D
Imports System.Net.Http
Imports TaxProEWB.API.Auth
Imports TaxProEWB.API.EWayBill
Imports TaxProEInvoice.API.Auth
Imports TaxProEInvoice.API.EInvoice
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Management
Imports System.Text.RegularExpressions

Partial Friend Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds DGV from scratch with a name column, two amount columns and a balance column. Each
    ''' column's width is taken from the header label placed above it, so the labels must be
    ''' positioned before the columns are added.
    ''' </summary>
    Public Sub Align_DGV_Group()
        DGV.Columns.Clear()
        Dim d = 0
        '        align header label
        lblMonth.Visible = True

        lblDebit.Visible = True


        lblCredit.Visible = True


        lblMonthly.Visible = False

        lblBalance.Visible = True

        lblMonth.Width = 213
        lblDebit.Width = 200
        lblCredit.Width = 200
        lblBalance.Width = 240


        lblMonth.Text = "PARTICULARS"


        ' Headers are placed from the form's right edge leftwards, and the name header takes
        ' whatever space is left. For example, with Me.Width = 1000 the balance header starts at
        ' 750, credit at 550 and debit at 350, and the name header spans 10 to 350, a width of
        ' 340.
        lblBalance.Left = Me.Width - lblBalance.Width - 10
        lblCredit.Left = lblBalance.Left - lblCredit.Width

        lblDebit.Left = lblCredit.Left - lblDebit.Width
        lblMonth.Left = 10
        lblMonth.Width = lblDebit.Left - lblMonth.Left


        ' Each total label copies the left edge and width of the header above it, so the totals
        ' line up under the grid columns; lblTotMonth sits under the balance column.
        lblTotDebit.Width = lblDebit.Width
        lblTotDebit.Left = lblDebit.Left
        lblTotCredit.Width = lblCredit.Width
        lblTotCredit.Left = lblCredit.Left
        lblTotMonth.Width = lblBalance.Width
        lblTotMonth.Left = lblBalance.Left


        'panel all value

        panelMonth.Visible = True


        panelDebit.Visible = True

        panelCredit.Visible = True

        panelMonthly.Visible = False


        ' Each panel sits 10 pixels to the right of the left edge of the header that follows it.
        panelMonth.Left = lblDebit.Left + 10


        panelDebit.Left = lblCredit.Left + 10
        panelCredit.Left = lblBalance.Left + 10


        'align header label
        DGV.RowTemplate.Height = 28
        SharedFunctions.FormatDataGridView(DGV, SharedFunctions.StyleGrid.Bold, colorMybaseBack, "Courier New", ColorMenuModule.ColorTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 6)
        ' Alternating rows use the base back colour reduced by 10 on each of the R, G and B
        ' channels.
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))


        ' d is the running DisplayIndex, so the visible columns appear in the order they are added
        ' here.
        DGV.Columns.Add("NAME", "NAME")
        DGV.Columns("NAME").DisplayIndex = d
        ' Columns are 2 pixels wider than their header labels.
        DGV.Columns("NAME").Width = lblMonth.Width + 2
        DGV.Columns("NAME").Visible = True
        DGV.Columns("NAME").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        ' For sales the credit column is shown in the slot under lblDebit and the debit column in
        ' the slot under lblCredit; for purchases the order is reversed. fill_Ledger follows the
        ' same swap when it fills the total labels.
        If meLoadAs = "sale" Then
            lblBalance.Text = "NET SALES"
            d += 1
            DGV.Columns.Add("credit", "credit")
            DGV.Columns("credit").DisplayIndex = d
            DGV.Columns("credit").Width = lblCredit.Width + 2
            DGV.Columns("credit").Visible = True
            DGV.Columns("credit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            d += 1
            DGV.Columns.Add("debit", "debit")
            DGV.Columns("debit").DisplayIndex = d
            DGV.Columns("debit").Width = lblDebit.Width + 2
            DGV.Columns("debit").Visible = True
            DGV.Columns("debit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Else
            lblBalance.Text = "NET PURCHASE"
            d += 1
            DGV.Columns.Add("debit", "debit")
            DGV.Columns("debit").DisplayIndex = d
            DGV.Columns("debit").Width = lblDebit.Width + 2
            DGV.Columns("debit").Visible = True
            DGV.Columns("debit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


            d += 1
            DGV.Columns.Add("credit", "credit")
            DGV.Columns("credit").DisplayIndex = d
            DGV.Columns("credit").Width = lblCredit.Width + 2
            DGV.Columns("credit").Visible = True
            DGV.Columns("credit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        End If


        d += 1
        DGV.Columns.Add("balance", "balance")
        DGV.Columns("balance").DisplayIndex = d
        DGV.Columns("balance").Width = lblBalance.Width + 2
        DGV.Columns("balance").Visible = True
        DGV.Columns("balance").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' Hidden columns carry data for each row: fill_Ledger puts the ledger id in ORDNO, the
        ' parent group name in grpName and the text "ledger" in typ.
        DGV.Columns.Add("ORDNO", "ORDNO")
        DGV.Columns("ORDNO").Visible = False

        DGV.Columns.Add("grpName", "grpName")
        DGV.Columns("grpName").Visible = False

        DGV.Columns.Add("typ", "typ")
        DGV.Columns("typ").Visible = False

        'show info on label
        lblInfo1.Visible = False
        lblInfo2.Visible = False
        lblInfo3.Visible = False

        lblInfo4.Visible = False

        lblInfo5.Visible = False
    End Sub


    ''' <summary>
    ''' Shows every ledger whose ordno matches the argument, with its debit and credit totals for
    ''' the selected period. A Nothing ordno is sent to the database as an empty string. The method
    ''' updates the debitd and creditd columns of ledgername as a side effect.
    ''' </summary>
    Public Sub fill_Ledger(ByVal ordno As String)
        DGV.Rows.Clear()

        Dim trsq, acgrp As String
        acgrp = String.Empty
        Dim dtds As DataSet

        Dim odcon As New OleDbConnection
        Dim odcom As OleDbCommand
        Dim odda As OleDbDataAdapter
        odcon.ConnectionString = connectionString
        odcon.Open()
        Try
        ' Totals are zeroed first, so a ledger with no vouchers in the period keeps 0 rather than
        ' an old figure, because the loop below writes only ledgers that return a voucher row.
        trsq = "update ledgername set debitd=0,creditd=0  where ordno=?"
        odcom = New OleDbCommand(trsq, odcon)
        odcom.Parameters.AddWithValue("@ordno", If(ordno, String.Empty))
        odcom.ExecuteNonQuery()
        trsq = "select id from Ledgername where ordno=?"
        odda = New OleDbDataAdapter(trsq, odcon)
        odda.SelectCommand.Parameters.AddWithValue("@ordno", If(ordno, String.Empty))
        dtds = New DataSet
        odda.Fill(dtds, "led")
        odcom = New OleDbCommand
        ' Runs one aggregate voucher query per ledger id, matched on vouchers.pcode.
        For Each drc As DataRow In dtds.Tables("led").Rows
            odcom = New OleDbCommand
            odcom.Connection = odcon
            odcom.CommandText = "select sum(debit) as db,sum(credit) as cr from vouchers where pcode=? "
            odcom.Parameters.AddWithValue("@pcode", drc("id").ToString)
            ' When meAsDaily is set the period is the fromDate to toDate range, both ends
            ' included; otherwise it is the calendar month given by myMonth and myYear.
            If meAsDaily = True Then
                odcom.CommandText = odcom.CommandText + " AND e_date>=? and e_date<=? group by pcode"
                odcom.Parameters.AddWithValue("@a", fromDate)
                odcom.Parameters.AddWithValue("@b", toDate)
            Else
                ' The month and year are written into the SQL text itself rather than passed as
                ' parameters.
                odcom.CommandText = odcom.CommandText & " AND month(e_date)=" & myMonth & " and year(e_date)=" & myYear & " group by pcode"
            End If
            Dim odds As New OleDb.OleDbDataAdapter(odcom)
            dtds = New DataSet
            odds.Fill(dtds, "vch")
            ' Because of the group by, a ledger with no vouchers in the period returns no row at
            ' all. Val turns an empty or null sum into 0 before it is written back.
            If dtds.Tables("vch").Rows.Count > 0 Then
                trsq = "update ledgername set debitd=" & Val(dtds.Tables("vch").Rows(0).Item("db").ToString) & " ,creditd=" & Val(dtds.Tables("vch").Rows(0).Item("cr").ToString) & " where id=?"
                odcom = New OleDbCommand(trsq, odcon)
                odcom.Parameters.AddWithValue("@id", drc("id").ToString)
                odcom.ExecuteNonQuery()

            End If

        Next
        ' Both queries look up the parent group name from the acgroup row that has the same ordno
        ' as the ledger. The non-server form uses strcomp with mode 0, which is a binary,
        ' case-sensitive comparison.
        If DataFrom = "server" Then
            trsq = "select id,lname,debitd,creditd,ordno ,(select parnam FROM acgroup where (case when acgroup.ordno=ledgername.ordno then 0 else 1 end)=0) AS parnam from ledgername where ordno=?"
        Else
            trsq = "select id,lname,debitd,creditd,ordno ,(select parnam FROM acgroup where strcomp(acgroup.ordno,ledgername.ordno,0)=0) AS parnam from ledgername where ordno=?"
        End If


        odda = New OleDbDataAdapter(trsq, odcon)
        odda.SelectCommand.Parameters.AddWithValue("@ordno", If(ordno, String.Empty))
        dtds = New DataSet
        odda.Fill(dtds, "led")
        If dtds.Tables("led").Rows.Count > 0 Then

            Dim deb, cred, bal As Double
            Dim rw As DataGridViewRow

            ' One grid row is added per ledger. deb and cred add up the non-null debitd and
            ' creditd values over all rows for the totals shown below the grid.
            For Each drc As DataRow In dtds.Tables("led").Rows
                bal = 0
                DGV.Rows.Add()
                rw = DGV.Rows(DGV.Rows.Count - 1)
                ' The hidden ORDNO cell receives the ledger id, not the ordno passed in.
                rw.Cells("ORDNO").Value = drc("id")
                rw.Cells("NAME").Value = drc("lname")


                '              debit credit
                If Not IsDBNull(drc("debitd")) Then
                    ' Positive amounts are formatted with Setting.Deci decimals, for example 1500
                    ' with Deci = 2 gives "1500.00". Zero or negative amounts show as "- ".
                    rw.Cells("debit").Value = IIf(drc("debitd") > 0, Format(drc("debitd"), "0." & New String("0", Setting.Deci)), "- ")
                    deb += drc("debitd")
                Else
                    rw.Cells("debit").Value = "- "
                End If


                If Not IsDBNull(drc("creditd")) Then
                    rw.Cells("credit").Value = IIf(drc("creditd") > 0, Format(drc("creditd"), "0." & New String("0", Setting.Deci)), "- ")
                    cred += drc("creditd")
                Else
                    rw.Cells("credit").Value = "- "
                End If
                'balance
                If Not IsDBNull(drc("debitd")) Then
                    If Not IsDBNull(drc("creditd")) Then
                        bal = drc("debitd") - drc("creditd")
                    Else
                        bal = drc("debitd")
                    End If

                Else
                    bal = -drc("creditd")
                End If


                ' The balance is debit minus credit, shown as an absolute value with a side
                ' marker. For example, debit 1500 and credit 2000 give -500, shown as "500.00 Cr".
                ' A zero balance is shown as "0.00 Dr".
                rw.Cells("balance").Value = Format(Math.Abs(bal), "0." & New String("0", Setting.Deci)) & IIf(bal < 0, " Cr", " Dr")

                rw.Cells("grpName").Value = drc("parnam")
                rw.Cells("typ").Value = "ledger"
                rw = Nothing

            Next

            ' Each total goes to the label over the column that holds that amount. In sale mode
            ' the credit column sits under lblTotDebit, so lblTotDebit receives cred and
            ' lblTotCredit receives deb.
            If meLoadAs = "sale" Then
                lblTotCredit.Text = IIf(deb > 0, Format(deb, "0." & New String("0", Setting.Deci)), "- ")
                lblTotDebit.Text = IIf(cred > 0, Format(cred, "0." & New String("0", Setting.Deci)), "- ")

            Else
                lblTotDebit.Text = IIf(deb > 0, Format(deb, "0." & New String("0", Setting.Deci)), "- ")
                lblTotCredit.Text = IIf(cred > 0, Format(cred, "0." & New String("0", Setting.Deci)), "- ")
            End If
            ' The balance column has no total, so its label is blanked.
            lblTotMonth.Text = ""

        End If
        Finally
            ' The connection is opened before the Try, so it is closed here whether the queries
            ' succeed or throw; a failure in Open itself never reaches this block.
            odcon.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Builds DGVN with a particulars column and six right-aligned value columns, each sized from a
    ''' header label. It also sets the title from meLoadAs and meAs.
    ''' </summary>
    Public Sub Align_DGV_NewFormat()

        ' In GST mode, meAs picks the monthly or quarterly title; any other value falls through to
        ' the yearly title.
        If meLoadAs = "gst" Then
            If meAs = "gstMonthly" Then
                lblTitle.Text = "A. GST COMPUTATION MONTHLY"
            ElseIf meAs = "gstQuaterly" Then
                lblTitle.Text = "B. GST COMPUTATION QUARTERLY"
            Else
                lblTitle.Text = "C. GST COMPUTATION YEARLY"
            End If
        Else
            lblTitle.Text = "1. COMPUTATION"

        End If
        DGVN.Columns.Clear()
        Dim d As Integer = 0
        Panel6.Top = 0
        Panel6.Left = 0
        Panel6.Width = Me.Width
        lblMonth.Text = "PARTICULARS"

        ' The r3b layout relabels the headers as the three GST parts, total and cess, and gives
        ' two of them lblTaxVal's width. The GST layout also fixes every width. If neither case
        ' applies, the labels keep their existing text and widths.
        If myFormName = "r3b" Then
            lblTaxVal.Text = "I-GST"
            lblRAssVal.Text = "C-GST"
            lblRAssVal.Width = lblTaxVal.Width
            lblRTaxVal.Text = "S-GST"
            lblRTaxVal.Width = lblTaxVal.Width
            lblNVal.Text = "Total GST"
            lblNTaxVal.Text = "CESS"
        ElseIf meLoadAs = "gst" Then
            lblAssVal.Text = "ASSESSABLE VALUE"
            lblAssVal.Width = 153
            lblTaxVal.Width = 143
            lblTaxVal.Text = "S-GST"
            lblRAssVal.Text = "C-GST"
            lblRAssVal.Width = lblTaxVal.Width
            lblRTaxVal.Text = "I-GST"
            lblRTaxVal.Width = lblTaxVal.Width
            lblNVal.Text = "Total GST"
            lblNVal.Width = 140
            lblNTaxVal.Text = "CESS"
            lblNTaxVal.Width = 140
        End If

        '        align header label
        lblNTaxVal.Left = Me.Width - lblNTaxVal.Width - 10
        ' Headers are chained leftwards from the form's right edge. For example, in GST mode with
        ' Me.Width = 1000 the left edges are 850, 710, 567, 424, 281 and 128, which leaves the
        ' particulars header 118 pixels wide.
        lblNVal.Left = lblNTaxVal.Left - lblNVal.Width
        lblRTaxVal.Left = lblNVal.Left - lblRTaxVal.Width
        lblRAssVal.Left = lblRTaxVal.Left - lblRAssVal.Width
        lblTaxVal.Left = lblRAssVal.Left - lblTaxVal.Width
        lblAssVal.Left = lblTaxVal.Left - lblAssVal.Width
        lblMonth.Left = 10
        lblMonth.Width = lblAssVal.Left - lblMonth.Left


        'show info on label
        panelInfo1.Visible = False
        panelInfo2.Visible = False
        panelInfo3.Visible = False
        panelInfo4.Visible = False
        panelInfo5.Visible = False

        panelRvalue.Visible = True
        panelAssValue.Visible = True
        panelTaxValue.Visible = True


        ' Each panel is placed 10 pixels right of the left edge of the header that follows it;
        ' panelName sits exactly at the assessable-value header.
        panelNValue.Left = lblNTaxVal.Left + 10
        panelRTax.Left = lblNVal.Left + 10
        panelRvalue.Left = lblRTaxVal.Left + 10
        panelTaxValue.Left = lblRAssVal.Left + 10
        panelAssValue.Left = lblTaxVal.Left + 10
        panelName.Left = lblAssVal.Left


        ' Every panel starts at the header's top and is as tall as the form, so it runs the full
        ' height of the grid area.
        panelNValue.Top = panelHeader.Top
        panelRTax.Top = panelNValue.Top

        panelRvalue.Top = panelNValue.Top
        panelTaxValue.Top = panelNValue.Top
        panelAssValue.Top = panelNValue.Top
        panelName.Top = panelNValue.Top


        panelNValue.Height = Me.Height
        panelRTax.Height = panelNValue.Height

        panelRvalue.Height = panelNValue.Height
        panelTaxValue.Height = panelNValue.Height
        panelAssValue.Height = panelNValue.Height
        panelName.Height = panelNValue.Height

        ' The grid height is rounded down to a multiple of the 20-pixel row height, so only whole
        ' rows show. For example, 475 minus a 60-pixel Panel6 at top 0 gives 415, which becomes
        ' 400.
        DGVN.Height = Int((panelMain.Height - Panel6.Height - Panel6.Top) / 20) * 20
        DGVN.Left = 10

        DGVN.RowTemplate.Height = 20
        DGVN.BackgroundColor = colorMybaseBack
        SharedFunctions.FormatDataGridView(DGVN, SharedFunctions.StyleGrid.Regular, colorMybaseBack, "Verdana", ColorMenuModule.ColorTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 2)
        DGVN.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))


        ' Column widths copy the header widths computed above, so the columns stay under their
        ' labels; only ntax gets 2 extra pixels.
        DGVN.Columns.Add("NAME", "NAME")
        DGVN.Columns("NAME").DisplayIndex = d
        DGVN.Columns("NAME").Width = lblMonth.Width
        DGVN.Columns("NAME").Visible = True
        DGVN.Columns("NAME").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        d += 1
        DGVN.Columns.Add("amount", "amount")
        DGVN.Columns("amount").DisplayIndex = d
        DGVN.Columns("amount").Width = lblAssVal.Width
        DGVN.Columns("amount").Visible = True
        DGVN.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        d += 1
        DGVN.Columns.Add("tax", "tax")
        DGVN.Columns("tax").DisplayIndex = d
        DGVN.Columns("tax").Width = lblTaxVal.Width
        DGVN.Columns("tax").Visible = True
        DGVN.Columns("tax").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        d += 1
        DGVN.Columns.Add("ramount", "ramount")
        DGVN.Columns("ramount").DisplayIndex = d
        DGVN.Columns("ramount").Width = lblRAssVal.Width
        DGVN.Columns("ramount").Visible = True
        DGVN.Columns("ramount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' Both "r" columns are drawn in dark blue so they stand apart from the other amounts.
        DGVN.Columns("ramount").DefaultCellStyle.ForeColor = Color.DarkBlue

        d += 1
        DGVN.Columns.Add("rtax", "rtax")
        DGVN.Columns("rtax").DisplayIndex = d
        DGVN.Columns("rtax").Width = lblRTaxVal.Width
        DGVN.Columns("rtax").Visible = True
        DGVN.Columns("rtax").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGVN.Columns("rtax").DefaultCellStyle.ForeColor = Color.DarkBlue

        d += 1
        DGVN.Columns.Add("namount", "namount")
        DGVN.Columns("namount").DisplayIndex = d
        DGVN.Columns("namount").Width = lblNVal.Width
        DGVN.Columns("namount").Visible = True
        DGVN.Columns("namount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        d += 1
        DGVN.Columns.Add("ntax", "ntax")
        DGVN.Columns("ntax").DisplayIndex = d
        DGVN.Columns("ntax").Width = lblNTaxVal.Width + 2
        DGVN.Columns("ntax").Visible = True
        DGVN.Columns("ntax").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' Hidden columns hold the row's key, group, parent group name, row type, month and year
        ' for use by code that reads rows from DGVN.
        DGVN.Columns.Add("ORDNO", "ORDNO")
        DGVN.Columns("ORDNO").Visible = False

        DGVN.Columns.Add("acgrp", "acgrp")
        DGVN.Columns("acgrp").Visible = False

        DGVN.Columns.Add("grpName", "grpName")
        DGVN.Columns("grpName").Visible = False

        DGVN.Columns.Add("typ", "typ")
        DGVN.Columns("typ").Visible = False

        DGVN.Columns.Add("mth", "mth")
        DGVN.Columns("mth").Visible = False

        DGVN.Columns.Add("yr", "yr")
        DGVN.Columns("yr").Visible = False

        'show info on label
        lblInfo1.Visible = False
        lblInfo2.Visible = False
        lblInfo3.Visible = False
        lblInfo4.Visible = False
        lblInfo5.Visible = False

        panelInfo1.Visible = False
        panelInfo2.Visible = False
        panelInfo3.Visible = False
        panelInfo4.Visible = False
        panelInfo5.Visible = False

    End Sub


End Class
