' Lays out this form when it loads and prepares it for entry. The form is sized to mainwidth by
' mainheight, and the footer, header, grid and header labels are placed relative to one another.
' When meLoadAs is "rate", the form switches to a rate-list layout. The next entry number is read
' from the parcha table, today's date is filled in, and DGV_Columns builds the grid. The print
' panel and its shadow are positioned but left hidden.
Imports System.Data.OleDb

Partial Public Class WineStoreParchaForm
    Inherits System.Windows.Forms.Form

    Private Sub WineStoreParchaForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Left = 0
        Me.Top = 0
        Me.Width = mainwidth
        Me.Height = mainheight
        Me.BackColor = Color.White

        panelFooter.Left = 0
        panelFooter.Width = mainwidth
        panelFooter.Top = mainheight - panelFooter.Height

        panelHeader.Left = 0
        panelHeader.Top = lblTitle.Height
        panelHeader.Width = Me.Width

        lblOpening.Width = 128
        lblReceipt.Width = 128
        lblTotal.Width = 128
        lblClosing.Width = 128
        lblSale.Width = 128
        lblRateH.Width = 200
        lblAmountH.Width = 200
        lblAmountTotalH.Width = 80

        ' In rate mode the five stock labels get zero width. This makes them take no space in the
        ' right-to-left chain below, and btnRate takes over as the save action.
        If meLoadAs = "rate" Then
            lblAmountTotalH.Width = 300
            lblAmountH.Width = 300
            lblRateH.Width = 300
            lblAmountTotalH.Text = "Sale Rate"
            lblAmountH.Text = "M.R.P."
            lblSale.Text = "Purch. Rate"

            lblOpening.Width = 0
            lblReceipt.Width = 0
            lblTotal.Width = 0
            lblClosing.Width = 0
            lblSale.Width = 0

            btnSave.Visible = False
            btnEmail.Visible = False
            btnRate.Text = "Save"


            lblEntryNo.Visible = False
            Label2.Visible = False
            txtDateFrom.Visible = False
            Label1.Visible = False
            lblTitle.Text = "RATE LIST"
            lblTotalamount.Visible = False
            Panel1.Visible = True
        End If

        lblOpening.BackColor = Color.HotPink
        lblTotal.BackColor = Color.HotPink
        lblSale.BackColor = Color.HotPink
        lblAmountH.BackColor = Color.HotPink
        ' Header labels are chained leftward from the form's right edge less 2. Each label's Left
        ' is its right neighbour's Left minus its own width. For example, with width 1000 in the
        ' default layout, AmountTotalH is at 918, AmountH at 718 and RateH at 518.
        lblAmountTotalH.Left = Me.Width - lblAmountTotalH.Width - 2
        lblAmountH.Left = lblAmountTotalH.Left - lblAmountH.Width
        lblRateH.Left = lblAmountH.Left - lblRateH.Width
        lblSale.Left = lblRateH.Left - lblSale.Width
        lblClosing.Left = lblSale.Left - lblClosing.Width
        lblTotal.Left = lblClosing.Left - lblTotal.Width
        lblReceipt.Left = lblTotal.Left - lblReceipt.Width
        lblOpening.Left = lblReceipt.Left - lblOpening.Width

        DGV.Left = 0
        ' The grid overlaps the header by one pixel and runs 2 pixels under the footer's top.
        DGV.Top = panelHeader.Top + panelHeader.Height - 1
        DGV.Width = Me.Width
        DGV.Height = panelFooter.Top - DGV.Top + 2

        Dim conn As New OleDbConnection
        conn.ConnectionString = connectionString
        conn.Open()

        Dim cmd As New OleDbCommand
        cmd.Connection = conn
        ' The entry number is the highest vchno plus one, so 41 gives 42. An empty table gives 1.
        cmd.CommandText = "select top 1 vchno from parcha order by vchno desc"
        Dim ad As New OleDbDataAdapter(cmd)
        Dim dt As New DataTable
        ad.Fill(dt)
        If dt.Rows.Count > 0 Then
            lblEntryNo.Text = dt.Rows(0)("vchno") + 1
        Else
            lblEntryNo.Text = "1"
        End If

        conn.Close()

        txtDateFrom.Text = Format(Today, "dd-MM-yyyy")

        DGV_Columns()

        btnEmail.Enabled = False

        panelPrint.Left = (Me.Width - panelPrint.Width) / 2
        panelPrint.Top = (Me.Height - panelPrint.Height) / 2

        ' The shadow matches the print panel's size and sits 10 pixels down and right of it.
        panelShadow.Height = panelPrint.Height
        panelShadow.Width = panelPrint.Width
        panelShadow.Left = panelPrint.Left + 10
        panelShadow.Top = panelPrint.Top + 10

        panelPrint.Visible = False
        panelShadow.Visible = False
    End Sub


End Class
