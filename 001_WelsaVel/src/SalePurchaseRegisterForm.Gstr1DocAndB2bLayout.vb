' Builds two GSTR-1 report views on the shared DGVN grid of SalePurchaseRegisterForm: a
' document-series summary and a B2B invoice layout. Each Align_ method clears the grid's columns
' and places the header labels right to left from the form's right edge. It then stretches the
' matching background panels and adds grid columns whose widths copy those labels, so cells sit
' under their headings. fill_Ledger_NewFormat_GSTR1_DOC calls its Align method first because it
' writes cells by column name. It then reads sale and credit-note vouchers from the mdis table
' between myDateFrom and myDateTo and collapses consecutive voucher numbers into one grid row per
' run. The B2B method only prepares columns and adds no rows.
Imports Ionic.Zip
Imports MaterialSkin
Imports WavesControlsLib
Imports WavesControlsLib.WavesChart
Imports System.Runtime.InteropServices
Imports System.Data.OleDb
Imports System.Net.Http.Headers
Partial Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prepares the document summary: nature of document, first and last number of each run, total
    ''' count and cancelled count, plus hidden columns. Header labels are sized and placed before
    ''' any column is added because each column's width is copied from its label.
    ''' </summary>
    Sub Align_DGV_NewFormat_GSTR1_DOC()
        lblTitle.Text = "GSTR-1  SUMMERY"


        ' With no columns left, the grid holds no rows either, so each layout switch starts from
        ' an empty grid.
        DGVN.Columns.Clear()

        Dim colIndex As Integer = 0
        Panel6.Left = 0
        Panel6.Top = 0
        Panel6.Width = Me.Width


        ' The info label and panel slots that the B2B layout uses are hidden here, along with the
        ' two rightmost value slots. Only the four summary columns keep their backgrounds.
        lblInfo1.Visible = False
        lblInfo2.Visible = False
        lblInfo3.Visible = False
        lblInfo4.Visible = False
        lblInfo5.Visible = False
        lblInfo6.Visible = False
        lblInfo7.Visible = False


        lblNVal.Visible = False
        lblNTaxVal.Visible = False

        panelInfo1.Visible = False
        panelInfo2.Visible = False
        panelInfo3.Visible = False
        panelInfo4.Visible = False
        panelInfo5.Visible = False
        panelInfo6.Visible = False
        panelInfo7.Visible = False

        panelNValue.Visible = False
        panelRTax.Visible = False

        panelRvalue.Visible = True
        panelAssValue.Visible = True
        panelTaxValue.Visible = True


        lblParticularsHed.Text = "Nature  of Document"


        ' lblMonth is first aligned with lblParticularsHed, and every heading is then moved to
        ' lblMonth's Top, so all headings share one row.
        lblMonth.Top = lblParticularsHed.Top


        lblAssVal.Text = "Sr. No. From"
        lblAssVal.Width = 150

        lblTaxVal.Text = "Sr. No. To"
        lblTaxVal.Width = 150

        lblRAssVal.Text = "Total Number"
        lblRAssVal.Width = 150

        lblRTaxVal.Text = "Cancelled"
        lblRTaxVal.Width = 100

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


        ' Headings are chained leftward from the right edge with a 10-pixel margin. With Me.Width
        ' = 1200, Cancelled starts at 1090, Total Number at 940, Sr. No. To at 790 and Sr. No.
        ' From at 640. The nature heading then spans from 10 to 640, a width of 630.
        lblRTaxVal.Left = Me.Width - lblRTaxVal.Width - 10
        lblRAssVal.Left = lblRTaxVal.Left - lblRAssVal.Width
        lblTaxVal.Left = lblRAssVal.Left - lblTaxVal.Width
        lblAssVal.Left = lblTaxVal.Left - lblAssVal.Width

        lblParticularsHed.Left = 10
        lblParticularsHed.Width = lblAssVal.Left - lblParticularsHed.Left


        ' Background panels start 3 pixels inside their label, except panelName, which sits flush
        ' on lblAssVal. panelNValue is hidden but still supplies the Top and Height that every
        ' panel copies.
        panelRvalue.Left = lblRTaxVal.Left + 3
        panelTaxValue.Left = lblRAssVal.Left + 3
        panelAssValue.Left = lblTaxVal.Left + 3
        panelName.Left = lblAssVal.Left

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

        ' Panels are as tall as the form, so the column shading covers the full height whatever
        ' the row count.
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

        ' Grid height is rounded down to a multiple of the 25-pixel row height so only whole rows
        ' show, and the leftover space is split above and below. For example, 612 pixels available
        ' gives Int(24.48) * 25 = 600, and the grid sits 6 pixels below Panel6.
        DGVN.Height = Int((panelMain.Height - Panel6.Height - Panel6.Top) / 25) * 25
        DGVN.Left = 10
        DGVN.Top = Panel6.Height + ((panelMain.Height - Panel6.Height - Panel6.Top - DGVN.Height) / 2)

        DGVN.BackgroundColor = colorMybaseBack


        FormatDataGridView(DGVN, StyleGrid.Regular, colorMybaseBack, "Verdana", ColorMenuModule.ColorTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 0)

        ' Alternate rows use the base background with 10 subtracted from each RGB channel.
        DGVN.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))

        DGVN.RowTemplate.Height = 25

        ' Visible columns are added in the same left-to-right order as the headings, each taking
        ' its heading label's width, so cells line up under the headers.
        DGVN.Columns.Add("NAME", "NAME")
        DGVN.Columns("NAME").DisplayIndex = colIndex
        DGVN.Columns("NAME").Width = lblParticularsHed.Width
        DGVN.Columns("NAME").Visible = True
        DGVN.Columns("NAME").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        colIndex += 1
        DGVN.Columns.Add("srfrom", "srfrom")
        DGVN.Columns("srfrom").DisplayIndex = colIndex
        DGVN.Columns("srfrom").Width = lblAssVal.Width
        DGVN.Columns("srfrom").Visible = True
        colIndex += 1
        DGVN.Columns.Add("srto", "srto")
        DGVN.Columns("srto").DisplayIndex = colIndex
        DGVN.Columns("srto").Width = lblTaxVal.Width
        DGVN.Columns("srto").Visible = True
        colIndex += 1
        DGVN.Columns.Add("totalcount", "totalcount")
        DGVN.Columns("totalcount").DisplayIndex = colIndex
        DGVN.Columns("totalcount").Width = lblRAssVal.Width
        DGVN.Columns("totalcount").Visible = True
        DGVN.Columns("totalcount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        colIndex += 1
        DGVN.Columns.Add("canc", "canc")
        DGVN.Columns("canc").DisplayIndex = colIndex
        DGVN.Columns("canc").Width = lblRTaxVal.Width
        DGVN.Columns("canc").Visible = True
        DGVN.Columns("canc").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        ' These hidden columns carry per-row data that is never displayed. Among them,
        ' fill_Ledger_NewFormat_GSTR1_DOC writes only typ.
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
    End Sub
    ''' <summary>
    ''' Fills the document summary for the sales and credit-note series of the period. Two queries
    ''' run in turn on one connection, each followed by the same run-building loop, so sale runs
    ''' always appear above credit-note runs.
    ''' </summary>
    Sub fill_Ledger_NewFormat_GSTR1_DOC()
        Dim theWhereClause As String = String.Empty
        Dim gr12 As String = String.Empty
        ' Must run first because it rebuilds the columns the loops below write into by name. The
        ' title it sets is replaced a few lines later.
        Align_DGV_NewFormat_GSTR1_DOC()
        ' meAs records which report the grid now shows, and the export button caption is switched
        ' to match it.
        meAs = "gstr1DOC"
        btnExpotOnly.Text = "DOCUMENTS"

        pleasewaitform.lblMsg1.Text = "Documents Summary"
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.Refresh()

        ' The form stays disabled while the wait window is up. The Finally block re-enables it and
        ' closes the wait windows even if a query throws, but the exception still reaches the
        ' caller, and the grid then does not get focus.
        Me.Enabled = False
        lblTitle.Text = "GSTR-1  DOCS"
        DGVN.Rows.Clear()
        theWhereClause = String.Empty
        gr12 = String.Empty

        Dim cnLedg As New OleDb.OleDbConnection
        cnLedg.ConnectionString = connectionString
        Try
        cnLedg.Open()
        ' Both DataFrom branches build the same SQL, selecting sale vouchers of type S with
        ' account Y, ordered by vcn. The ordering is what lets the loop find gaps by comparing
        ' each number with the one before it.
        If DataFrom = "server" Then
            theWhereClause = "select 'NO' AS prt,vcn,canc from mdis l where date>=? and date<=? AND [type]='S' and account='Y' order by vcn"
        Else
            theWhereClause = "select 'NO' AS prt,vcn,canc from mdis l where date>=? and date<=? AND [type]='S' and account='Y' order by vcn"
        End If

        Dim cmd As OleDbCommand = New OleDbCommand()
        cmd.Connection = cnLedg
        cmd.CommandText = theWhereClause

        ' OleDb binds ? placeholders by position, not by name, so the start date must be added
        ' before the end date.
        cmd.Parameters.AddWithValue("@df", myDateFrom)
        cmd.Parameters.AddWithValue("@dt", myDateTo)
        Dim da3 As OleDbDataAdapter = New OleDbDataAdapter(cmd)
        Dim ds3 As DataSet = New DataSet
        da3.Fill(ds3, "led")
        ' The guard matters because the closing block after the loop writes into the last grid
        ' row, which exists only if the loop added one.
        If ds3.Tables("led").Rows.Count > 0 Then


            Dim sln As Integer = 0

            Dim ed As String
            ed = String.Empty
            Dim tot As Double = 0
            Dim tcan As Double = 0
            ' A run breaks wherever Get_NextAlfaNumericValue of the previous vcn differs from the
            ' current vcn. tot and tcan already count the current voucher before that check, so
            ' closing a run subtracts it. For example, with numbers 1, 2, 3, 7 and 2 cancelled,
            ' tot is 4 and tcan is 1 when 7 arrives; the run closes as 1 to 3 with total 3 and
            ' cancelled 1.
            For Each dtr As DataRow In ds3.Tables("led").Rows

                tot += 1
                If dtr("canc") = "Y" Then tcan += 1
                ' The first voucher only opens a row. Its end number and counts are left blank
                ' until a break or the end of the data closes it.
                If sln = 0 Then
                    DGVN.Rows.Add()
                    With DGVN.Rows(DGVN.Rows.Count - 1)
                        .Cells("NAME").Value = "Invoices for outward supply"
                        .Cells("srfrom").Value = dtr("vcn")
                        .Cells("srto").Value = ""

                        .Cells("typ").Value = "docs"
                    End With
                    sln += 1
                Else

                    If Get_NextAlfaNumericValue(ed) <> dtr("vcn") Then
                        With DGVN.Rows(DGVN.Rows.Count - 1)
                            .Cells("srto").Value = ed
                            .Cells("totalcount").Value = tot - 1
                            .Cells("canc").Value = tcan
                            ' A cancelled current voucher was already added to tcan, so the run
                            ' being closed reports one fewer.
                            If dtr("canc") = "Y" Then .Cells("canc").Value = tcan - 1

                            .Cells("typ").Value = "docs"
                        End With
                        ' Counters restart and then recount the current voucher as the first
                        ' member of the new run.
                        tot = 0
                        tcan = 0
                        DGVN.Rows.Add()
                        With DGVN.Rows(DGVN.Rows.Count - 1)
                            .Cells("NAME").Value = "Invoices for outward supply"
                            .Cells("srfrom").Value = dtr("vcn")
                            .Cells("srto").Value = ""

                            .Cells("typ").Value = "docs"
                        End With
                        sln += 1
                        tot += 1
                        If dtr("canc") = "Y" Then tcan += 1
                    End If
                End If
                ' ed always holds the previous vcn for the next comparison. After the loop it
                ' holds the last number of the final run.
                ed = dtr("vcn")

            Next

            ' The final run has no following break, so its end number and full counts are written
            ' here without the minus-one correction.
            With DGVN.Rows(DGVN.Rows.Count - 1)
                .Cells("srto").Value = ed
                .Cells("totalcount").Value = tot
                .Cells("canc").Value = tcan

                .Cells("typ").Value = "docs"
            End With

        End If

        ' Same selection for credit notes of type R. cmd, da3 and ds3 are replaced while the
        ' connection stays open. sln, ed, tot and tcan are fresh locals inside this block, so the
        ' sale counters do not carry over.
        If DataFrom = "server" Then
            theWhereClause = "select 'NO' AS prt,vcn,canc from mdis l where date>=? and date<=? AND [type]='R' and account='Y' order by vcn"
        Else
            theWhereClause = "select 'NO' AS prt,vcn,canc from mdis l where date>=? and date<=? AND [type]='R' and account='Y' order by vcn"
        End If

        cmd = New OleDbCommand()
        cmd.Connection = cnLedg
        cmd.CommandText = theWhereClause

        cmd.Parameters.AddWithValue("@df", myDateFrom)
        cmd.Parameters.AddWithValue("@dt", myDateTo)
        da3 = New OleDbDataAdapter(cmd)
        ds3 = New DataSet
        da3.Fill(ds3, "led")
        If ds3.Tables("led").Rows.Count > 0 Then


            Dim sln As Integer = 0

            Dim ed As String
            ed = String.Empty
            Dim tot As Double = 0
            Dim tcan As Double = 0
            ' Same run-splitting rules as the sales loop, with rows labelled Credit Note.
            For Each dtr As DataRow In ds3.Tables("led").Rows

                tot += 1
                If dtr("canc") = "Y" Then tcan += 1
                If sln = 0 Then
                    DGVN.Rows.Add()
                    With DGVN.Rows(DGVN.Rows.Count - 1)
                        .Cells("NAME").Value = "Credit Note"
                        .Cells("srfrom").Value = dtr("vcn")
                        .Cells("srto").Value = ""

                        .Cells("typ").Value = "docs"
                    End With
                    sln += 1
                Else

                    If Get_NextAlfaNumericValue(ed) <> dtr("vcn") Then
                        With DGVN.Rows(DGVN.Rows.Count - 1)
                            .Cells("srto").Value = ed
                            .Cells("totalcount").Value = tot - 1
                            .Cells("canc").Value = tcan
                            If dtr("canc") = "Y" Then .Cells("canc").Value = tcan - 1

                            .Cells("typ").Value = "docs"
                        End With
                        tot = 0
                        tcan = 0
                        DGVN.Rows.Add()
                        With DGVN.Rows(DGVN.Rows.Count - 1)
                            .Cells("NAME").Value = "Credit Note"
                            .Cells("srfrom").Value = dtr("vcn")
                            .Cells("srto").Value = ""

                            .Cells("typ").Value = "docs"
                        End With
                        sln += 1
                        tot += 1
                        If dtr("canc") = "Y" Then tcan += 1
                    End If
                End If
                ed = dtr("vcn")

            Next

            ' Closes the last credit-note run with the untouched counters, as in the sales block.
            With DGVN.Rows(DGVN.Rows.Count - 1)
                .Cells("srto").Value = ed
                .Cells("totalcount").Value = tot
                .Cells("canc").Value = tcan

                .Cells("typ").Value = "docs"
            End With

        End If
        Finally
        ' Runs whether the queries succeeded or threw.
        cnLedg.Close()
        Me.Enabled = True

        pleasewaitform.Close()
        WaitShadow.Close()
        End Try
        DGVN.Focus()
    End Sub
    ''' <summary>
    ''' Prepares twelve visible B2B columns, from GSTIN through CESS, and eight hidden ones. Like
    ''' the document layout, it clears the columns and adds no rows.
    ''' </summary>
    Sub Align_DGV_NewFormat_GSTR1_b2b()
        lblTitle.Text = "GSTR-1   (B 2 B)"


        DGVN.Columns.Clear()

        Dim colIndex As Integer = 0
        Panel6.Left = 0
        Panel6.Top = 0
        Panel6.Width = Me.Width


        ' Info slots 1 to 5 and both rightmost value slots are shown here, while slots 6 and 7
        ' stay hidden.
        lblInfo1.Visible = True
        lblInfo2.Visible = True
        lblInfo3.Visible = True
        lblInfo4.Visible = True
        lblInfo5.Visible = True
        lblInfo6.Visible = False
        lblInfo7.Visible = False

        panelInfo1.Visible = True
        panelInfo2.Visible = True
        panelInfo3.Visible = True
        panelInfo4.Visible = True
        panelInfo5.Visible = True
        panelInfo6.Visible = False
        panelInfo7.Visible = False

        panelRvalue.Visible = True
        panelAssValue.Visible = True
        panelTaxValue.Visible = True
        panelNValue.Visible = True
        panelRTax.Visible = True
        lblNVal.Visible = True
        lblNTaxVal.Visible = True

        lblMonth.Top = lblParticularsHed.Top

        lblInfo1.Text = "GSTIN"
        lblInfo1.Width = 170
        lblInfo1.TextAlign = ContentAlignment.MiddleLeft

        lblParticularsHed.Text = "Receiver Name"

        lblInfo2.Text = "Inv.No."
        lblInfo2.Width = 130
        lblInfo2.TextAlign = ContentAlignment.MiddleLeft

        lblInfo3.Text = "Inv.Date"
        lblInfo3.Width = 100
        lblInfo3.TextAlign = ContentAlignment.MiddleLeft

        lblInfo4.Text = "Bill Amount"
        lblInfo4.Width = 130

        lblInfo5.Text = "State"
        lblInfo5.Width = 130
        lblInfo5.TextAlign = ContentAlignment.MiddleLeft

        lblAssVal.Text = "Reverse Charge"
        lblAssVal.Width = 50

        lblTaxVal.Text = "Inv. Type"
        lblTaxVal.Width = 50

        lblRAssVal.Text = "e-Commerce GSTIN"
        lblRAssVal.Width = 140

        lblRTaxVal.Text = "Rate"
        lblRTaxVal.Width = 70

        lblNVal.Text = "Taxable Value"
        lblNVal.Width = 110

        lblNTaxVal.Text = "CESS"
        lblNTaxVal.Width = 100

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


        ' Ten headings are chained leftward from the right margin. GSTIN is pinned at x = 10, and
        ' Receiver Name takes whatever space is left between GSTIN and Inv.No. With Me.Width =
        ' 1400, the right-hand widths total 1010, so Inv.No. starts at 380 and Receiver Name spans
        ' 180 to 380, 200 wide. A narrower form shrinks only the name column.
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
        lblInfo1.Left = 10
        lblParticularsHed.Left = lblInfo1.Left + lblInfo1.Width
        lblParticularsHed.Width = lblInfo2.Left - lblParticularsHed.Left


        ' Value panels keep the 3-pixel inset from their labels, while the info panels take their
        ' labels' left edges exactly.
        panelNValue.Left = lblNTaxVal.Left + 3
        panelRTax.Left = lblNVal.Left + 3
        panelRvalue.Left = lblRTaxVal.Left + 3
        panelTaxValue.Left = lblRAssVal.Left + 3
        panelAssValue.Left = lblTaxVal.Left + 3
        panelName.Left = lblAssVal.Left
        panelInfo1.Left = lblParticularsHed.Left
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

        ' Same whole-row sizing and vertical centring as the document layout.
        DGVN.Height = Int((panelMain.Height - Panel6.Height - Panel6.Top) / 25) * 25
        DGVN.Left = 10
        DGVN.Top = Panel6.Height + ((panelMain.Height - Panel6.Height - Panel6.Top - DGVN.Height) / 2)

        DGVN.BackgroundColor = colorMybaseBack


        FormatDataGridView(DGVN, StyleGrid.Regular, colorMybaseBack, "Verdana", ColorMenuModule.ColorTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 0)

        DGVN.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))

        DGVN.RowTemplate.Height = 25

        ' Columns follow the heading order from left to right, and each copies its heading label's
        ' width so cells sit under the right heading.
        DGVN.Columns.Add("gstin", "gstin")
        DGVN.Columns("gstin").DisplayIndex = colIndex
        DGVN.Columns("gstin").Width = lblInfo1.Width
        DGVN.Columns("gstin").Visible = True


        colIndex += 1

        DGVN.Columns.Add("NAME", "NAME")
        DGVN.Columns("NAME").DisplayIndex = colIndex
        DGVN.Columns("NAME").Width = lblParticularsHed.Width
        DGVN.Columns("NAME").Visible = True
        DGVN.Columns("NAME").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        colIndex += 1
        DGVN.Columns.Add("invno", "invno")
        DGVN.Columns("invno").DisplayIndex = colIndex
        DGVN.Columns("invno").Width = lblInfo2.Width
        DGVN.Columns("invno").Visible = True

        colIndex += 1
        DGVN.Columns.Add("invdate", "invdate")
        DGVN.Columns("invdate").DisplayIndex = colIndex
        DGVN.Columns("invdate").Width = lblInfo3.Width
        DGVN.Columns("invdate").Visible = True

        colIndex += 1
        DGVN.Columns.Add("amount", "amount")
        DGVN.Columns("amount").DisplayIndex = colIndex
        DGVN.Columns("amount").Width = lblInfo4.Width
        DGVN.Columns("amount").Visible = True
        DGVN.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        colIndex += 1
        DGVN.Columns.Add("states", "states")
        DGVN.Columns("states").DisplayIndex = colIndex
        DGVN.Columns("states").Width = lblInfo5.Width
        DGVN.Columns("states").Visible = True


        colIndex += 1
        DGVN.Columns.Add("reverse", "reverse")
        DGVN.Columns("reverse").DisplayIndex = colIndex
        DGVN.Columns("reverse").Width = lblAssVal.Width
        DGVN.Columns("reverse").Visible = True

        colIndex += 1
        DGVN.Columns.Add("invtype", "invtype")
        DGVN.Columns("invtype").DisplayIndex = colIndex
        DGVN.Columns("invtype").Width = lblTaxVal.Width
        DGVN.Columns("invtype").Visible = True

        colIndex += 1
        DGVN.Columns.Add("egstin", "egstin")
        DGVN.Columns("egstin").DisplayIndex = colIndex
        DGVN.Columns("egstin").Width = lblRAssVal.Width
        DGVN.Columns("egstin").Visible = True
        DGVN.Columns("egstin").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        colIndex += 1
        DGVN.Columns.Add("rtax", "rtax")
        DGVN.Columns("rtax").DisplayIndex = colIndex
        DGVN.Columns("rtax").Width = lblRTaxVal.Width
        DGVN.Columns("rtax").Visible = True
        DGVN.Columns("rtax").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGVN.Columns("rtax").DefaultCellStyle.ForeColor = Color.DarkBlue
        colIndex += 1
        DGVN.Columns.Add("namount", "namount")
        DGVN.Columns("namount").DisplayIndex = colIndex
        DGVN.Columns("namount").Width = lblNVal.Width
        DGVN.Columns("namount").Visible = True
        DGVN.Columns("namount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        colIndex += 1
        DGVN.Columns.Add("ntax", "ntax")
        DGVN.Columns("ntax").DisplayIndex = colIndex
        ' The CESS column is made 2 pixels wider than its heading.
        DGVN.Columns("ntax").Width = lblNTaxVal.Width + 2
        DGVN.Columns("ntax").Visible = True
        DGVN.Columns("ntax").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


        ' The same hidden columns as the document layout, plus unid, which only this layout adds.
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
