' Builds a report panel that lists stock items and ledger accounts with no recent activity. On
' load, a BackgroundWorker runs GetData_MIS off the UI thread, which fills four DataTables from
' OleDb queries over day windows read from settings. When the worker completes, Design_MIS builds
' a clickable tile for each non-empty result in the FlMisMenu panel. Clicking a tile restyles all
' tiles through Disable_MisMenu and binds the matching list to DGV_MIS. It also writes a mode
' string into BtnMisExport.Tag, and the export button and the search box branch on that Tag, so a
' tile must be clicked before either does anything.
Imports System.ComponentModel
Imports System.Data.OleDb
Public Class MisAnalysisUserControl
    ''' <summary>
    ''' Items with a nonzero balance and no issue rows in the item non-moving window. GetData_MIS
    ''' replaces it with a new table on each run, so other code must read the field and never keep
    ''' an older reference.
    ''' </summary>
    Dim dtNonMoving As New DataTable
    ''' <summary>
    ''' Items sold at least once but no more than the configured count of times in the slow-moving
    ''' window, with their sale count and summed quantity.
    ''' </summary>
    Dim dtSlowMovingQty As New DataTable
    ''' <summary>
    ''' Ledger accounts with no type 'S' rows in the ledger window. Two tiles share this table, one
    ''' filtering it to balance&gt;0 and the other to balance=0.
    ''' </summary>
    Dim dtNonMovingParty As New DataTable
    ''' <summary>
    ''' Ledger accounts with a positive balance and no 'R' book voucher in the ledger window.
    ''' </summary>
    Dim dtNonReceiptParty As New DataTable
    ''' <summary>
    ''' The five tile fields start as detached instances, so Disable_MisMenu can restyle all five
    ''' without null checks even when Design_MIS skipped adding some of them to the panel.
    ''' </summary>
    Dim ProductNonMoving As New MovingListMenuControl
    Dim ProductSlowMoving As New MovingListMenuControl
    Dim PartyNonMoving1 As New MovingListMenuControl
    Dim PartyNonMoving2 As New MovingListMenuControl
    Dim PartyNonMoving3 As New MovingListMenuControl
    ''' <summary>
    ''' Data loading runs on a worker thread so the form shows at once. Building the controls waits
    ''' for RunWorkerCompleted, which runs back on the UI thread when the worker was started from
    ''' it.
    ''' </summary>
    Private Sub MisAnalysisUserControl_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim BgwDesigns As New BackgroundWorker()
        AddHandler BgwDesigns.DoWork, AddressOf BgwDesigns_DoWork
        AddHandler BgwDesigns.RunWorkerCompleted, AddressOf BgwDesigns_RunWorkerCompleted
        BgwDesigns.RunWorkerAsync()

    End Sub
    ''' <summary>
    ''' Runs on the worker thread and touches no controls, only the four table fields. It opens one
    ''' connection for all four queries, and the Using block closes it even if a query throws. An
    ''' exception here is not caught in this method, so the tables fetched before the failure stay
    ''' filled and the rest keep their previous contents.
    ''' </summary>
    Sub GetData_MIS()
        Using cnn As New OleDbConnection
        cnn.ConnectionString = connectionString
        cnn.Open()
        Dim dct As Date
        ' The window runs from N days ago through today, where N is the setting. With a setting of
        ' 30, the window starts 30 days before today and both ends are included by >= and <=. Val
        ' turns a non-numeric setting into 0, which leaves a window of today only.
        dct = DateAdd(DateInterval.Day, Val(tvstp_ItemNonMovingDays) * -1, Today.Date)
        Dim cmd As New OleDbCommand
        cmd = New OleDbCommand
        cmd.Connection = cnn
        ' The date and flag tests sit inside the LEFT JOIN's ON clause, so every item with a
        ' nonzero balance still yields a row. Grouping by d.code as well puts an item's unmatched
        ' case in its own group with a null d.code, and HAVING count(d.code)=0 keeps only items
        ' with no flag '9' row in the window.
        cmd.CommandText = "select i.code,i.billname,i.balance,i.unit,i.pack,count(d.code) as cnt from items as i left join dis as d on(d.code=i.code and d.flag='9' and d.date>=? and d.date<=?) where i.balance<>0 group by i.code,i.billname,i.balance,i.unit,i.pack,d.code having count(d.code)=0 ORDER by i.billname"
        ' OleDb binds '?' markers by position and ignores the names, so the from-date must be
        ' added before the to-date.
        cmd.Parameters.AddWithValue("@dtf", dct)
        cmd.Parameters.AddWithValue("@dtt", Today.Date)
        ' A fresh table is assigned before Fill, so rows from an earlier load are never merged
        ' into the new result.
        dtNonMoving = New DataTable
        Dim adp As New OleDbDataAdapter(cmd)
        adp.Fill(dtNonMoving)
        dct = DateAdd(DateInterval.Day, Val(tvstp_ItemSlowMovingDays) * -1, Today.Date)
        cmd = New OleDbCommand
        cmd.Connection = cnn
        ' Here the date and flag tests are in WHERE, so only items with at least one flag '9' row
        ' in the window survive, and cnt ranges from 1 up to the setting. With the trans-count
        ' setting at 3, an item sold twice in the window is listed with cnt 2, and one sold four
        ' times is dropped. Val keeps the concatenated limit numeric.
        cmd.CommandText = "select i.billname,count(d.code) as cnt,sum(d.qty) as qty,i.balance,I.unit,i.pack,i.code from items as i left join dis as d on(d.code=i.code) where i.balance<>0 and d.date>=? and d.date<=? and d.flag='9' group by i.billname,i.code,i.unit,i.pack,i.balance having count(d.code)<=" & Val(tvstp_ItemSlowMovingTransNo) & " ORDER by i.billname"
        cmd.Parameters.AddWithValue("@dtf", dct)
        cmd.Parameters.AddWithValue("@dtt", Today.Date)
        dtSlowMovingQty = New DataTable
        Dim adps As New OleDbDataAdapter(cmd)
        adps.Fill(dtSlowMovingQty)
        dct = DateAdd(DateInterval.Day, Val(tvstp_LedgerNonMovingDays) * -1, Today.Date)
        cmd = New OleDbCommand
        cmd.Connection = cnn
        ' DataFrom picks the SQL dialect. The server text takes the first two characters of ordno
        ' with SUBSTRING and the other text uses Mid; the two queries are otherwise identical.
        If DataFrom = "server" Then
            ' Lists ledger accounts whose ordno starts with 'C6' and whose name is not empty, and
            ' which have no mdis row of type 'S' in the window. The grouping and HAVING work the
            ' same way as the non-moving item query. Balance is not filtered, so negative balances
            ' come back too, but neither party tile counts them.
            cmd.CommandText = "select l.id,l.lname,l.[add],l.add1,l.city,l.balance,l.baltype,count(m.codep)as cnt from ledgername as l left join mdis as m on(m.codep=l.id and m.[type]='S' and m.date>=? and m.date<=?) where SUBSTRING(l.ordno,1,2)='C6' AND l.lname<>'' GROUP BY l.id,l.lname,l.[add],l.add1,l.city,l.balance,l.baltype,M.CODEP having count(m.codep)=0 ORDER by l.lname"
        Else
            cmd.CommandText = "select l.id,l.lname,l.[add],l.add1,l.city,l.balance,l.baltype,count(m.codep)as cnt from ledgername as l left join mdis as m on(m.codep=l.id and m.[type]='S' and m.date>=? and m.date<=?) where mid(l.ordno,1,2)='C6' AND l.lname<>'' GROUP BY l.id,l.lname,l.[add],l.add1,l.city,l.balance,l.baltype,M.CODEP having count(m.codep)=0 ORDER by l.lname"
        End If
        cmd.Parameters.AddWithValue("@dtf", dct)
        cmd.Parameters.AddWithValue("@dtt", Today.Date)
        dtNonMovingParty = New DataTable
        Dim adpp As New OleDbDataAdapter(cmd)
        adpp.Fill(dtNonMovingParty)
        ' The receipt check reuses the ledger non-moving day setting, so one setting drives both
        ' ledger windows.
        dct = DateAdd(DateInterval.Day, Val(tvstp_LedgerNonMovingDays) * -1, Today.Date)
        cmd = New OleDbCommand
        cmd.Connection = cnn
        If DataFrom = "server" Then
            ' Lists 'C6' accounts with a positive balance and no voucher in book 'R' dated inside
            ' the window, with the voucher tests kept in the ON clause so that accounts with no
            ' vouchers at all are included.
            cmd.CommandText = "select l.id,l.lname,l.[add],l.add1,l.city,l.balance,l.baltype,count(v.pcode)as cnt from ledgername as l left join vouchers as v on(v.pcode=l.id and v.[book]='R' and v.e_date>=? and v.e_date<=?) where SUBSTRING(l.ordno,1,2)='C6' AND l.lname<>'' AND l.balance>0 GROUP BY l.id,l.lname,l.[add],l.add1,l.city,l.balance,l.baltype,v.pCODE having count(v.pcode)=0 ORDER by l.lname"
        Else
            cmd.CommandText = "select l.id,l.lname,l.[add],l.add1,l.city,l.balance,l.baltype,count(v.pcode)as cnt from ledgername as l left join vouchers as v on(v.pcode=l.id and v.[book]='R' and v.e_date>=? and v.e_date<=?) where mid(l.ordno,1,2)='C6' AND l.lname<>'' AND l.balance>0 GROUP BY l.id,l.lname,l.[add],l.add1,l.city,l.balance,l.baltype,v.pCODE having count(v.pcode)=0 ORDER by l.lname"
        End If
        cmd.Parameters.AddWithValue("@dtf", dct)
        cmd.Parameters.AddWithValue("@dtt", Today.Date)
        dtNonReceiptParty = New DataTable
        Dim adpr As New OleDbDataAdapter(cmd)
        adpr.Fill(dtNonReceiptParty)
        End Using
    End Sub
    ''' <summary>
    ''' Runs on the UI thread after the data load and reads only the four table fields. It rebuilds
    ''' the menu from scratch: a section label, the product tiles, a second label, then the ledger
    ''' tiles. A tile is added only when its source has rows. Each tile's handlers are attached to
    ''' the tile and to all four of its labels, so a click anywhere on it selects the list.
    ''' </summary>
    Sub Design_MIS()
        ' These handlers are attached on every call, so running Design_MIS twice would run each
        ' search twice per keystroke.
        AddHandler SearchMIS.TxtSearch._TextChanged, AddressOf TxtSearch_TextChanged
        AddHandler SearchMIS.TxtSearch.KeyDown, AddressOf TxtSearch_KeyDown
        With FlMisMenu
            .VerticalScroll.Visible = 0
            .HorizontalScroll.Visible = 0
            FlMisMenu.Controls.Clear()
            ' Plain section heading for the product tiles. The width is set 25 pixels less than
            ' the panel to leave room for a scrollbar, which matches the unselected tile width.
            Dim lbl As New GalsaNo
            lbl.Text = "Products MIS "
            lbl.Font = New Font("Robot", 12, FontStyle.Regular)
            lbl.ForeColor = Color.Red
            lbl.BorderRadius = 0
            lbl.Width = FlMisMenu.Width - 25
            lbl.Height = 30
            lbl.TextAlign = ContentAlignment.BottomLeft
            FlMisMenu.Controls.Add(lbl)
            ' Any exception inside this block is caught and ignored, so tiles added before the
            ' failure stay in the panel and the later ones are skipped.
            Try
                Dim dct As Date
                ' The date is recomputed with the same formula GetData_MIS used, so the label
                ' shows the window the query ran with, as long as the setting has not changed in
                ' between.
                dct = DateAdd(DateInterval.Day, Val(tvstp_ItemNonMovingDays) * -1, Today.Date)
                If dtNonMoving.Rows.Count > 0 Then
                    ProductNonMoving = New MovingListMenuControl
                    ProductNonMoving.Width = FlMisMenu.Width - 25
                    AddHandler ProductNonMoving.Click, AddressOf NonMovingProductListMenuControl_Click
                    AddHandler ProductNonMoving.LblTitle.Click, AddressOf NonMovingProductListMenuControl_Click
                    AddHandler ProductNonMoving.LblDays.Click, AddressOf NonMovingProductListMenuControl_Click
                    AddHandler ProductNonMoving.LblDates.Click, AddressOf NonMovingProductListMenuControl_Click
                    AddHandler ProductNonMoving.LblCount.Click, AddressOf NonMovingProductListMenuControl_Click
                    ProductNonMoving.LblTitle.Text = "None Moving Product"
                    ProductNonMoving.LblDays.Text = "from Last " & tvstp_ItemNonMovingDays & " Days"
                    ProductNonMoving.LblDates.Text = "from " & Format(dct, "dd-MM-yyyy") & " to " & Format(Today.Date, "")
                    ProductNonMoving.LblCount.Text = dtNonMoving.Rows.Count
                    FlMisMenu.Controls.Add(ProductNonMoving)
                End If
                dct = DateAdd(DateInterval.Day, Val(tvstp_ItemSlowMovingDays) * -1, Today.Date)
                ' A row passes this filter whenever code is not null; a null code makes both tests
                ' fail. The same filter gates the tile, sets its count, feeds the grid and feeds
                ' the export.
                If dtSlowMovingQty.Select("code is not null or code<>'' ").Count > 0 Then
                    ProductSlowMoving = New MovingListMenuControl
                    AddHandler ProductSlowMoving.Click, AddressOf SlowMovingProductListMenuControl_Click
                    AddHandler ProductSlowMoving.LblTitle.Click, AddressOf SlowMovingProductListMenuControl_Click
                    AddHandler ProductSlowMoving.LblDays.Click, AddressOf SlowMovingProductListMenuControl_Click
                    AddHandler ProductSlowMoving.LblDates.Click, AddressOf SlowMovingProductListMenuControl_Click
                    AddHandler ProductSlowMoving.LblCount.Click, AddressOf SlowMovingProductListMenuControl_Click
                    ProductSlowMoving.Width = FlMisMenu.Width - 25
                    ProductSlowMoving.LblTitle.Text = "Slow Moving Product Qty Wise"
                    ProductSlowMoving.LblDays.Text = "from Last " & tvstp_ItemSlowMovingDays & " Days"
                    ProductSlowMoving.LblDates.Text = "from " & Format(dct, "dd-MM-yyyy") & " to " & Format(Today.Date, "")
                    ProductSlowMoving.LblCount.Text = dtSlowMovingQty.Select("code is not null or code<>'' ").Count
                    FlMisMenu.Controls.Add(ProductSlowMoving)
                End If
                Dim lblledger As New GalsaNo
                lblledger.Text = "Ledgers MIS "
                lblledger.Font = New Font("Robot", 12, FontStyle.Regular)
                lblledger.ForeColor = Color.Red
                lblledger.BorderRadius = 0
                lblledger.Width = FlMisMenu.Width - 25
                lblledger.Height = 30
                lblledger.TextAlign = ContentAlignment.BottomLeft
                FlMisMenu.Controls.Add(lblledger)
                dct = DateAdd(DateInterval.Day, Val(tvstp_LedgerNonMovingDays) * -1, Today.Date)
                ' Both party tiles are gated on the whole table having rows, so a tile can appear
                ' with a count of 0. For example, with balances 100, 0, -20 and 50, the first tile
                ' shows 2, the second shows 1, and the -20 row is in neither.
                If dtNonMovingParty.Rows.Count > 0 Then
                    PartyNonMoving1 = New MovingListMenuControl
                    PartyNonMoving1.Width = FlMisMenu.Width - 25
                    AddHandler PartyNonMoving1.Click, AddressOf NonMovingParty1ListMenuControl_Click
                    AddHandler PartyNonMoving1.LblTitle.Click, AddressOf NonMovingParty1ListMenuControl_Click
                    AddHandler PartyNonMoving1.LblDays.Click, AddressOf NonMovingParty1ListMenuControl_Click
                    AddHandler PartyNonMoving1.LblDates.Click, AddressOf NonMovingParty1ListMenuControl_Click
                    AddHandler PartyNonMoving1.LblCount.Click, AddressOf NonMovingParty1ListMenuControl_Click
                    PartyNonMoving1.LblTitle.Text = "None Moving Party with BALANCE>0"
                    PartyNonMoving1.LblDays.Text = "from Last " & tvstp_LedgerNonMovingDays & " Days"
                    PartyNonMoving1.LblDates.Text = "from " & Format(dct, "dd-MM-yyyy") & " to " & Format(Today.Date, "")
                    ' The count comes from the balance>0 subset and not from Rows.Count, because
                    ' the table also holds zero and negative balances.
                    PartyNonMoving1.LblCount.Text = dtNonMovingParty.Select("balance>0").Length
                    FlMisMenu.Controls.Add(PartyNonMoving1)
                End If
                dct = DateAdd(DateInterval.Day, Val(tvstp_LedgerNonMovingDays) * -1, Today.Date)
                If dtNonMovingParty.Rows.Count > 0 Then
                    PartyNonMoving2 = New MovingListMenuControl
                    PartyNonMoving2.Width = FlMisMenu.Width - 25
                    AddHandler PartyNonMoving2.Click, AddressOf NonMovingParty2ListMenuControl_Click
                    AddHandler PartyNonMoving2.LblTitle.Click, AddressOf NonMovingParty2ListMenuControl_Click
                    AddHandler PartyNonMoving2.LblDays.Click, AddressOf NonMovingParty2ListMenuControl_Click
                    AddHandler PartyNonMoving2.LblDates.Click, AddressOf NonMovingParty2ListMenuControl_Click
                    AddHandler PartyNonMoving2.LblCount.Click, AddressOf NonMovingParty2ListMenuControl_Click
                    PartyNonMoving2.LblTitle.Text = "None Moving Party with BALANCE=0"
                    PartyNonMoving2.LblDays.Text = "from Last " & tvstp_LedgerNonMovingDays & " Days"
                    PartyNonMoving2.LblDates.Text = "from " & Format(dct, "dd-MM-yyyy") & " to " & Format(Today.Date, "")
                    ' Counts only the zero-balance accounts out of the same shared table that the
                    ' first party tile uses.
                    PartyNonMoving2.LblCount.Text = dtNonMovingParty.Select("balance=0").Length
                    FlMisMenu.Controls.Add(PartyNonMoving2)
                End If
                dct = DateAdd(DateInterval.Day, Val(tvstp_LedgerNonMovingDays) * -1, Today.Date)
                If dtNonReceiptParty.Rows.Count > 0 Then
                    PartyNonMoving3 = New MovingListMenuControl
                    PartyNonMoving3.Width = FlMisMenu.Width - 25
                    AddHandler PartyNonMoving3.Click, AddressOf NonReceiptPartyListMenuControl_Click
                    AddHandler PartyNonMoving3.LblTitle.Click, AddressOf NonReceiptPartyListMenuControl_Click
                    AddHandler PartyNonMoving3.LblDays.Click, AddressOf NonReceiptPartyListMenuControl_Click
                    AddHandler PartyNonMoving3.LblDates.Click, AddressOf NonReceiptPartyListMenuControl_Click
                    AddHandler PartyNonMoving3.LblCount.Click, AddressOf NonReceiptPartyListMenuControl_Click
                    PartyNonMoving3.LblTitle.Text = "Debtors without Receipts"
                    PartyNonMoving3.LblDays.Text = "from Last " & tvstp_LedgerNonMovingDays & " Days"
                    PartyNonMoving3.LblDates.Text = "from " & Format(dct, "dd-MM-yyyy") & " to " & Format(Today.Date, "")
                    ' Rows.Count is used directly here because the receipt query already limits
                    ' rows to balance>0 and cnt 0.
                    PartyNonMoving3.LblCount.Text = dtNonReceiptParty.Rows.Count
                    FlMisMenu.Controls.Add(PartyNonMoving3)
                End If
            Catch ex As Exception

            End Try
        End With
    End Sub
    ''' <summary>
    ''' Resets every tile to the unselected look and hides the export panel. Each load routine shows
    ''' the panel again only when its grid ends up with rows. Call this before styling the newly
    ''' selected tile, or its highlight would be overwritten.
    ''' </summary>
    Private Sub Disable_MisMenu()
        PanelMisExport.Visible = False
        ProductNonMoving.Width = FlMisMenu.Width - 25
        ProductNonMoving.BackColor = Color.WhiteSmoke
        ProductNonMoving.PanelSelected.Visible = 0
        ProductSlowMoving.Width = FlMisMenu.Width - 25
        ProductSlowMoving.BackColor = Color.WhiteSmoke
        ProductSlowMoving.PanelSelected.Visible = 0
        PartyNonMoving1.Width = FlMisMenu.Width - 25
        PartyNonMoving1.BackColor = Color.WhiteSmoke
        PartyNonMoving1.PanelSelected.Visible = 0
        PartyNonMoving2.Width = FlMisMenu.Width - 25
        PartyNonMoving2.BackColor = Color.WhiteSmoke
        PartyNonMoving2.PanelSelected.Visible = 0
        PartyNonMoving3.Width = FlMisMenu.Width - 25
        PartyNonMoving3.BackColor = Color.WhiteSmoke
        PartyNonMoving3.PanelSelected.Visible = 0
        ProductNonMoving.LblTitle.ForeColor = Color.DimGray
        ProductNonMoving.LblDays.ForeColor = Color.DimGray
        ProductNonMoving.LblDates.ForeColor = Color.DimGray
        ProductNonMoving.LblCount.ForeColor = Color.DimGray
        ProductNonMoving.LblCount.BackColor = ProductNonMoving.BackColor
        ProductSlowMoving.LblTitle.ForeColor = Color.DimGray
        ProductSlowMoving.LblDays.ForeColor = Color.DimGray
        ProductSlowMoving.LblDates.ForeColor = Color.DimGray
        ProductSlowMoving.LblCount.ForeColor = Color.DimGray
        ProductSlowMoving.LblCount.BackColor = ProductSlowMoving.BackColor
        PartyNonMoving1.LblTitle.ForeColor = Color.DimGray
        PartyNonMoving1.LblDays.ForeColor = Color.Gray
        PartyNonMoving1.LblDates.ForeColor = Color.DimGray
        PartyNonMoving1.LblCount.ForeColor = Color.DimGray
        PartyNonMoving1.LblCount.BackColor = PartyNonMoving1.BackColor
        PartyNonMoving2.LblTitle.ForeColor = Color.DimGray
        PartyNonMoving2.LblDays.ForeColor = Color.DimGray
        PartyNonMoving2.LblDates.ForeColor = Color.DimGray
        PartyNonMoving2.LblCount.ForeColor = Color.DimGray
        PartyNonMoving2.LblCount.BackColor = PartyNonMoving2.BackColor
        PartyNonMoving3.LblTitle.ForeColor = Color.DimGray
        PartyNonMoving3.LblDays.ForeColor = Color.DimGray
        PartyNonMoving3.LblDates.ForeColor = Color.DimGray
        PartyNonMoving3.LblCount.ForeColor = Color.DimGray
        PartyNonMoving3.LblCount.BackColor = PartyNonMoving3.BackColor
    End Sub
    Private Sub NonMovingProductListMenuControl_Click(sender As Object, e As EventArgs)
        ' Layout is suspended on TlMis while the grid rebinds and the tiles restyle, and resumed
        ' at the end, so the panel lays out once.
        TlMis.SuspendLayout()
        Disable_MisMenu()
        ' The grid is loaded between the reset and the highlight. If the load throws, the tile
        ' stays in the unselected look.
        LoadListof_NonMovingProduct()
        ' The selected tile is drawn 19 pixels wider than the others, which use Width - 25, so it
        ' stands out from the menu.
        ProductNonMoving.Width = FlMisMenu.Width - 6
        ProductNonMoving.BackColor = Color.White
        ProductNonMoving.PanelSelected.Visible = True
        ProductNonMoving.LblTitle.ForeColor = Color.Blue
        ProductNonMoving.LblDays.ForeColor = Color.Blue
        ProductNonMoving.LblDates.ForeColor = Color.Blue
        ProductNonMoving.LblCount.BackColor = Color.WhiteSmoke
        TlMis.ResumeLayout()
    End Sub
    ''' <summary>
    ''' Binds the non-moving item list to the grid and sets Tag so that search and export act on
    ''' this list. CopyToDataTable throws on an empty selection. This method is only reached from a
    ''' tile that exists when dtNonMoving has rows, and every row the query returns has cnt 0.
    ''' </summary>
    Sub LoadListof_NonMovingProduct()
        DGV_MIS.BackgroundColor = Color.White
        FormatDataGridView(DGV_MIS, StyleGrid.Regular, DGV_MIS.BackgroundColor, "Roboto", Color.Blue, Color.DarkGoldenrod, Color.White, 2)
        ' Darkens the background by 10 on each channel for alternating rows. From White
        ' (255,255,255) this gives (245,245,245). RGB packs the color in OLE order, which is why
        ' FromOle reads it back.
        DGV_MIS.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(DGV_MIS.BackgroundColor.R - 10, DGV_MIS.BackgroundColor.G - 10, DGV_MIS.BackgroundColor.B - 10))
        Dim dtNew As New DataTable
        ' The cnt=0 filter repeats the query's HAVING clause, and the copy means the grid binds to
        ' a new table instead of dtNonMoving itself.
        dtNew = dtNonMoving.Select("CNT=0").CopyToDataTable
        Dim dv As New DataView
        ' The view sorts by billname, and TxtSearch_TextChanged later reads this sort back from
        ' the grid's sorted column.
        dv = New DataView(dtNew, "", "billname", DataViewRowState.CurrentRows)
        DGV_MIS.DataSource = dv
        ' The Tag set here selects which table and filter the search box and the export button use
        ' from now on.
        BtnMisExport.Tag = "NonMovingItems"
        Dim dct As Date
        dct = DateAdd(DateInterval.Day, Val(tvstp_ItemNonMovingDays) * -1, Today.Date)
        DGV_MIS.ColumnHeadersVisible = True
        DGV_MIS.ColumnHeadersDefaultCellStyle.Font = New Font("Arial", 13, FontStyle.Regular)
        DGV_MIS.ColumnHeadersHeight = 100
        ' Columns are looked up by the names the query returned. Renaming a column in the SQL
        ' would make these lookups throw.
        DGV_MIS.Columns("billname").DisplayIndex = 0
        DGV_MIS.Columns("billname").HeaderText = "Description"
        DGV_MIS.Columns("billname").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        DGV_MIS.Columns("balance").DisplayIndex = 1
        DGV_MIS.Columns("balance").HeaderText = "Balance"
        DGV_MIS.Columns("balance").Width = 200
        DGV_MIS.Columns("balance").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV_MIS.Columns("balance").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV_MIS.Columns("balance").DefaultCellStyle.Padding = New Padding(0, 0, 20, 0)
        DGV_MIS.Columns("unit").DisplayIndex = 2
        DGV_MIS.Columns("unit").HeaderText = "Unit"
        DGV_MIS.Columns("unit").Width = 80
        DGV_MIS.Columns("unit").DefaultCellStyle.Format = "@@@"
        ' Hidden columns are still in the bound table, and the export passes the whole table, so
        ' they still reach the file.
        DGV_MIS.Columns("code").Visible = False
        DGV_MIS.Columns("cnt").Visible = False
        DGV_MIS.Columns("pack").Visible = False
        ' The export panel is shown only when rows are bound; Disable_MisMenu hid it before this
        ' method ran.
        If DGV_MIS.Rows.Count > 0 Then
            PanelMisExport.Visible = 1
        End If
    End Sub
    ''' <summary>
    ''' Works the same way as the non-moving item click, but without suspending layout on TlMis.
    ''' </summary>
    Private Sub SlowMovingProductListMenuControl_Click(sender As Object, e As EventArgs)
        Disable_MisMenu()
        LoadListof_SlowMovingProduct()
        ProductSlowMoving.Width = FlMisMenu.Width - 6
        ProductSlowMoving.BackColor = Color.White
        ProductSlowMoving.PanelSelected.Visible = True
        ProductSlowMoving.LblTitle.ForeColor = Color.Blue
        ProductSlowMoving.LblDays.ForeColor = Color.Blue
        ProductSlowMoving.LblDates.ForeColor = Color.Blue
        ProductSlowMoving.LblCount.BackColor = Color.WhiteSmoke
    End Sub
    ''' <summary>
    ''' Binds the slow-moving list. It uses the same code filter the tile used for its count, so the
    ''' grid shows as many rows as the tile reported.
    ''' </summary>
    Sub LoadListof_SlowMovingProduct()
        DGV_MIS.BackgroundColor = Color.White
        FormatDataGridView(DGV_MIS, StyleGrid.Regular, DGV_MIS.BackgroundColor, "Roboto", Color.Blue, Color.DarkGoldenrod, Color.White, 2)
        DGV_MIS.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(DGV_MIS.BackgroundColor.R - 10, DGV_MIS.BackgroundColor.G - 10, DGV_MIS.BackgroundColor.B - 10))
        Dim dtNew As New DataTable
        ' Select already orders the rows by billname, and the DataView sorts by billname again so
        ' that the grid has a sort for the search handler to read back.
        dtNew = dtSlowMovingQty.Select("code is not null or code<>'' ", "billname").CopyToDataTable
        Dim dv As New DataView
        dv = New DataView(dtNew, "", "billname", DataViewRowState.CurrentRows)
        DGV_MIS.DataSource = dv
        BtnMisExport.Tag = "SlowMovingItems"
        Dim dct As Date
        dct = DateAdd(DateInterval.Day, Val(tvstp_ItemSlowMovingDays) * -1, Today.Date)
        DGV_MIS.ColumnHeadersVisible = True
        DGV_MIS.ColumnHeadersDefaultCellStyle.Font = New Font("Arial", 13, FontStyle.Regular)
        DGV_MIS.ColumnHeadersHeight = 100
        DGV_MIS.Columns("billname").DisplayIndex = 0
        DGV_MIS.Columns("billname").HeaderText = "Description"
        DGV_MIS.Columns("billname").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        ' cnt is the number of sales rows in the window and is shown as Nos; qty is the summed
        ' quantity of those rows and is shown as Sales.
        DGV_MIS.Columns("cnt").DisplayIndex = 1
        DGV_MIS.Columns("cnt").HeaderText = "Nos"
        DGV_MIS.Columns("cnt").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV_MIS.Columns("cnt").Width = 60
        DGV_MIS.Columns("cnt").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV_MIS.Columns("cnt").DefaultCellStyle.Padding = New Padding(0, 0, 20, 0)
        DGV_MIS.Columns("qty").DisplayIndex = 2
        DGV_MIS.Columns("qty").HeaderText = "Sales"
        DGV_MIS.Columns("qty").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV_MIS.Columns("qty").Width = 80
        DGV_MIS.Columns("qty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV_MIS.Columns("qty").DefaultCellStyle.Padding = New Padding(0, 0, 20, 0)
        DGV_MIS.Columns("balance").DisplayIndex = 3
        DGV_MIS.Columns("balance").HeaderText = "Balance"
        DGV_MIS.Columns("balance").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV_MIS.Columns("balance").Width = 120
        DGV_MIS.Columns("balance").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV_MIS.Columns("balance").DefaultCellStyle.Padding = New Padding(0, 0, 20, 0)
        DGV_MIS.Columns("unit").DisplayIndex = 4
        DGV_MIS.Columns("unit").HeaderText = "Unit"
        DGV_MIS.Columns("unit").Width = 80
        DGV_MIS.Columns("unit").DefaultCellStyle.Format = "@@@"
        DGV_MIS.Columns("code").Visible = False
        DGV_MIS.Columns("pack").Visible = False
        If DGV_MIS.Rows.Count > 0 Then
            PanelMisExport.Visible = 1
        End If
    End Sub
    ''' <summary>
    ''' Selects the positive-balance non-moving party tile and shows its list.
    ''' </summary>
    Private Sub NonMovingParty1ListMenuControl_Click(sender As Object, e As EventArgs)
        Disable_MisMenu()
        LoadListof_NonMovingPartyWithBalance()
        PartyNonMoving1.Width = FlMisMenu.Width - 6
        PartyNonMoving1.BackColor = Color.White
        PartyNonMoving1.PanelSelected.Visible = True
        PartyNonMoving1.LblTitle.ForeColor = Color.Blue
        PartyNonMoving1.LblDays.ForeColor = Color.Blue
        PartyNonMoving1.LblDates.ForeColor = Color.Blue
        PartyNonMoving1.LblCount.BackColor = Color.WhiteSmoke
    End Sub
    ''' <summary>
    ''' Binds the non-moving accounts with a positive balance, with the largest balance first.
    ''' Unlike the product loaders, it leaves the grid unchanged when no row matches.
    ''' </summary>
    Sub LoadListof_NonMovingPartyWithBalance()
        Dim dct As Date
        dct = DateAdd(DateInterval.Day, Val(tvstp_LedgerNonMovingDays) * -1, Today.Date)
        DGV_MIS.BackgroundColor = Color.White
        FormatDataGridView(DGV_MIS, StyleGrid.Regular, DGV_MIS.BackgroundColor, "Roboto", Color.Blue, Color.DarkGoldenrod, Color.White, 2)
        ' Party lists use a lighter alternating shade: 255 - 5 gives (250,250,250).
        DGV_MIS.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(DGV_MIS.BackgroundColor.R - 5, DGV_MIS.BackgroundColor.G - 5, DGV_MIS.BackgroundColor.B - 5))
        Dim dtNew As New DataTable
        ' The emptiness check comes first because CopyToDataTable throws when the selection has no
        ' rows, and this tile can show a count of 0.
        If dtNonMovingParty.Select("cnt=0 and balance>0", "balance desc").Count > 0 Then
            dtNew = dtNonMovingParty.Select("cnt=0 and balance>0", "balance desc").CopyToDataTable
            Dim dv As New DataView
            ' Sorts by balance descending and then by name, so accounts with equal balances appear
            ' alphabetically.
            dv = New DataView(dtNew, "", "balance desc,lname", DataViewRowState.CurrentRows)
            DGV_MIS.DataSource = dv
            BtnMisExport.Tag = "NonMovingPartyWithBalance"
            DGV_MIS.ColumnHeadersVisible = True
            DGV_MIS.ColumnHeadersDefaultCellStyle.Font = New Font("Robot", 13, FontStyle.Regular)
            DGV_MIS.ColumnHeadersHeight = 100
            DGV_MIS.Columns("lname").DisplayIndex = 0
            DGV_MIS.Columns("lname").HeaderText = "Description"
            DGV_MIS.Columns("lname").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            DGV_MIS.Columns("city").DisplayIndex = 1
            DGV_MIS.Columns("city").HeaderText = "City"
            DGV_MIS.Columns("city").Width = 200
            DGV_MIS.Columns("balance").DisplayIndex = 2
            DGV_MIS.Columns("balance").HeaderText = "Balance"
            DGV_MIS.Columns("balance").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV_MIS.Columns("balance").Width = 200
            DGV_MIS.Columns("balance").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV_MIS.Columns("balance").DefaultCellStyle.Padding = New Padding(0, 0, 20, 0)
            DGV_MIS.Columns("baltype").DisplayIndex = 3
            DGV_MIS.Columns("baltype").HeaderText = "   "
            DGV_MIS.Columns("baltype").Width = 50
            DGV_MIS.Columns("baltype").DefaultCellStyle.Format = "@@@"
            DGV_MIS.Columns("id").Visible = False
            DGV_MIS.Columns("cnt").Visible = False
            DGV_MIS.Columns("add").Visible = False
            DGV_MIS.Columns("add1").Visible = False
            If DGV_MIS.Rows.Count > 0 Then
                PanelMisExport.Visible = 1
            End If
        End If
    End Sub
    ''' <summary>
    ''' Selects the zero-balance non-moving party tile and shows its list.
    ''' </summary>
    Private Sub NonMovingParty2ListMenuControl_Click(sender As Object, e As EventArgs)
        Disable_MisMenu()
        LoadListof_NonMovingPartyWithoutBalance()
        PartyNonMoving2.Width = FlMisMenu.Width - 6
        PartyNonMoving2.BackColor = Color.White
        PartyNonMoving2.PanelSelected.Visible = True
        PartyNonMoving2.LblTitle.ForeColor = Color.Blue
        PartyNonMoving2.LblDays.ForeColor = Color.Blue
        PartyNonMoving2.LblDates.ForeColor = Color.Blue
        PartyNonMoving2.LblCount.BackColor = Color.WhiteSmoke
    End Sub
    ''' <summary>
    ''' Binds the zero-balance non-moving accounts in name order. Exceptions while binding or laying
    ''' out the columns are caught and ignored, so a failure leaves the grid partly set up.
    ''' </summary>
    Sub LoadListof_NonMovingPartyWithoutBalance()
        Dim dct As Date
        dct = DateAdd(DateInterval.Day, Val(tvstp_LedgerNonMovingDays) * -1, Today.Date)
        DGV_MIS.BackgroundColor = Color.White
        FormatDataGridView(DGV_MIS, StyleGrid.Regular, DGV_MIS.BackgroundColor, "Roboto", Color.Blue, Color.DarkGoldenrod, Color.White, 4)
        DGV_MIS.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(DGV_MIS.BackgroundColor.R - 5, DGV_MIS.BackgroundColor.G - 5, DGV_MIS.BackgroundColor.B - 5))
        Try
            ' Guards CopyToDataTable, since this tile is shown whenever the shared table has any
            ' rows, even when none of them has a zero balance.
            If dtNonMovingParty.Select("cnt=0 and balance=0", "Lname").Count > 0 Then
                Dim dtNew As New DataTable
                dtNew = dtNonMovingParty.Select("cnt=0 and balance=0", "Lname").CopyToDataTable
                Dim dv As New DataView
                dv = New DataView(dtNew, "", "lname", DataViewRowState.CurrentRows)
                DGV_MIS.DataSource = dv
                BtnMisExport.Tag = "NonMovingPartyWithoutBalance"
                DGV_MIS.ColumnHeadersVisible = True
                DGV_MIS.ColumnHeadersDefaultCellStyle.Font = New Font("Robot", 13, FontStyle.Regular)
                DGV_MIS.ColumnHeadersHeight = 100
                DGV_MIS.Columns("lname").DisplayIndex = 0
                DGV_MIS.Columns("lname").HeaderText = "Description"
                DGV_MIS.Columns("lname").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
                DGV_MIS.Columns("city").DisplayIndex = 1
                DGV_MIS.Columns("city").HeaderText = "City"
                DGV_MIS.Columns("city").Width = 200
                DGV_MIS.Columns("balance").DisplayIndex = 2
                DGV_MIS.Columns("balance").HeaderText = "Balance"
                DGV_MIS.Columns("balance").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                DGV_MIS.Columns("balance").Width = 200
                DGV_MIS.Columns("balance").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                DGV_MIS.Columns("balance").DefaultCellStyle.Padding = New Padding(0, 0, 20, 0)
                DGV_MIS.Columns("baltype").DisplayIndex = 3
                DGV_MIS.Columns("baltype").HeaderText = "   "
                DGV_MIS.Columns("baltype").Width = 50
                DGV_MIS.Columns("baltype").DefaultCellStyle.Format = "@@@"
                DGV_MIS.Columns("id").Visible = False
                DGV_MIS.Columns("cnt").Visible = False
                DGV_MIS.Columns("add").Visible = False
                DGV_MIS.Columns("add1").Visible = False
                If DGV_MIS.Rows.Count > 0 Then
                    PanelMisExport.Visible = 1
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Selects the no-receipt tile and shows its list.
    ''' </summary>
    Private Sub NonReceiptPartyListMenuControl_Click(sender As Object, e As EventArgs)
        Disable_MisMenu()
        LoadListof_NonReceiptPartyWithoutBalance()
        PartyNonMoving3.Width = FlMisMenu.Width - 6
        PartyNonMoving3.BackColor = Color.White
        PartyNonMoving3.PanelSelected.Visible = True
        PartyNonMoving3.LblTitle.ForeColor = Color.Blue
        PartyNonMoving3.LblDays.ForeColor = Color.Blue
        PartyNonMoving3.LblDates.ForeColor = Color.Blue
        PartyNonMoving3.LblCount.BackColor = Color.WhiteSmoke
    End Sub
    ''' <summary>
    ''' Binds the accounts with a positive balance and no receipt in name order. There is no
    ''' emptiness check before CopyToDataTable; this relies on the tile existing only when
    ''' dtNonReceiptParty has rows, and every such row already meets cnt=0 and balance&gt;0.
    ''' </summary>
    Sub LoadListof_NonReceiptPartyWithoutBalance()
        Dim dct As Date
        dct = DateAdd(DateInterval.Day, Val(tvstp_LedgerNonMovingDays) * -1, Today.Date)
        DGV_MIS.BackgroundColor = Color.White
        FormatDataGridView(DGV_MIS, StyleGrid.Regular, DGV_MIS.BackgroundColor, "Roboto", Color.Blue, Color.DarkGoldenrod, Color.White, 2)
        DGV_MIS.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(DGV_MIS.BackgroundColor.R - 5, DGV_MIS.BackgroundColor.G - 5, DGV_MIS.BackgroundColor.B - 5))
        Dim dtNew As New DataTable
        dtNew = dtNonReceiptParty.Select("cnt=0 and balance>0", "Lname").CopyToDataTable
        Dim dv As New DataView
        dv = New DataView(dtNew, "", "lname", DataViewRowState.CurrentRows)
        DGV_MIS.DataSource = dv
        BtnMisExport.Tag = "NonReceiptParty"
        DGV_MIS.ColumnHeadersVisible = True
        DGV_MIS.ColumnHeadersDefaultCellStyle.Font = New Font("Robot", 13, FontStyle.Regular)
        DGV_MIS.ColumnHeadersHeight = 100
        DGV_MIS.Columns("lname").DisplayIndex = 0
        DGV_MIS.Columns("lname").HeaderText = "Description"
        DGV_MIS.Columns("lname").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        DGV_MIS.Columns("city").DisplayIndex = 1
        DGV_MIS.Columns("city").HeaderText = "City"
        DGV_MIS.Columns("city").Width = 200
        DGV_MIS.Columns("balance").DisplayIndex = 2
        DGV_MIS.Columns("balance").HeaderText = "Balance"
        DGV_MIS.Columns("balance").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV_MIS.Columns("balance").Width = 200
        DGV_MIS.Columns("balance").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV_MIS.Columns("balance").DefaultCellStyle.Padding = New Padding(0, 0, 20, 0)
        ' This is the only list that formats balance with currencyFormat; the other lists show the
        ' raw value.
        DGV_MIS.Columns("balance").DefaultCellStyle.Format = currencyFormat
        DGV_MIS.Columns("baltype").DisplayIndex = 3
        DGV_MIS.Columns("baltype").HeaderText = "   "
        DGV_MIS.Columns("baltype").Width = 50
        DGV_MIS.Columns("baltype").DefaultCellStyle.Format = "@@@"
        DGV_MIS.Columns("id").Visible = False
        DGV_MIS.Columns("cnt").Visible = False
        DGV_MIS.Columns("add").Visible = False
        DGV_MIS.Columns("add1").Visible = False
        If DGV_MIS.Rows.Count > 0 Then
            PanelMisExport.Visible = 1
        End If
    End Sub
    ''' <summary>
    ''' Exports the list named by BtnMisExport.Tag to an .xlsx file under the reports folder next to
    ''' the executable. The writing is done by BackgroundWorker handlers that receive a
    ''' ReportExportArugumentType. Nothing happens unless UserPower.Desktop is "Y", and with no
    ''' matching Tag no worker starts.
    ''' </summary>
    Private Sub BtnMisExport_Click(sender As Object, e As EventArgs) Handles BtnMisExport.Click
        If UserPower.Desktop = "Y" Then
            Me.Focus()
            WaitShadow.Close()
            WaitShadow.Show()
            WaitShadow.Refresh()
            WaitShadow.ShadoAlign(pleasewaitform)
            pleasewaitform.lblMsg1.Text = "Exporting Ledger"
            pleasewaitform.lblMsg2.Text = "to Excel file"
            pleasewaitform.Refresh()
            ' The control is disabled while the export is set up and enabled again at the end of
            ' this handler.
            Me.Enabled = False
            Dim tt As New Toast_Notification("Exporting Data to Excel", "Please continue your work.." & vbNewLine & "When process finish i will notify you.", "", "")
            Dim A As New ReportExportArugumentType
            If BtnMisExport.Tag = "NonMovingItems" Then
                ' Exports the field's own table, with every column and row, not the filtered and
                ' sorted view bound to the grid.
                A._dt = dtNonMoving
                A._title = "NON MOVING ITEMS"
                A._open = "yes"
                A._msg = " Exported"
                A._text1 = ""
                Dim Rand As New Random
                ' The path combines the company name with spaces turned into underscores, the
                ' report name and a random non-negative integer, so repeated exports get different
                ' file names.
                A._filename = My.Application.Info.DirectoryPath & "\reports\" & Replace(ReplaceSpecialChar(compname), " ", "_") & "_NonMovingItems_" & Rand.Next & ".xlsx"
                Dim bgw As New BackgroundWorker()
                AddHandler bgw.DoWork, AddressOf NonMovingItemExport_DoWork
                AddHandler bgw.RunWorkerCompleted, AddressOf NonMovingItemExport_RunWorkerCompleted
                ' The argument object travels to the DoWork handler as e.Argument, and this
                ' handler returns at once.
                bgw.RunWorkerAsync(A)
            ElseIf BtnMisExport.Tag = "SlowMovingItems" Then
                ' DataView.ToTable builds a separate table holding only the filtered rows, so the
                ' worker does not read the shared field directly.
                A._dt = New DataView(dtSlowMovingQty, "CODE is not null or code<>'' ", "", DataViewRowState.CurrentRows).ToTable
                A._title = "SLOW MOVING ITEMS"
                A._open = "yes"
                A._msg = " Exported"
                A._text1 = ""
                Dim Rand As New Random
                A._filename = My.Application.Info.DirectoryPath & "\reports\" & Replace(ReplaceSpecialChar(compname), " ", "_") & "_SlowMovingItems_" & Rand.Next & ".xlsx"
                Dim bgw As New BackgroundWorker()
                AddHandler bgw.DoWork, AddressOf SlowMovingItemExport_DoWork
                AddHandler bgw.RunWorkerCompleted, AddressOf SlowMovingItemExport_RunWorkerCompleted
                bgw.RunWorkerAsync(A)
            ElseIf BtnMisExport.Tag = "NonMovingPartyWithBalance" Then
                ' Exported in name order, while the grid shows this list with the largest balance
                ' first.
                A._dt = New DataView(dtNonMovingParty, "cnt=0 and balance>0", "lname", DataViewRowState.CurrentRows).ToTable
                A._title = "NON MOVING LEDGER WITH BALANCE"
                A._open = "yes"
                A._msg = " Exported"
                A._text1 = ""
                Dim Rand As New Random
                A._filename = My.Application.Info.DirectoryPath & "\reports\" & Replace(ReplaceSpecialChar(compname), " ", "_") & "_NonMovingLedgerWithBalance_" & Rand.Next & ".xlsx"
                Dim bgw As New BackgroundWorker()
                AddHandler bgw.DoWork, AddressOf NonMovingLedgerExport_DoWork
                AddHandler bgw.RunWorkerCompleted, AddressOf NonMovingLedgerExport_RunWorkerCompleted
                bgw.RunWorkerAsync(A)
            ElseIf BtnMisExport.Tag = "NonMovingPartyWithoutBalance" Then
                A._dt = New DataView(dtNonMovingParty, "cnt=0 and balance=0", "lname", DataViewRowState.CurrentRows).ToTable
                A._title = "NON MOVING LEDGER WITHOUT BALANCE"
                A._open = "yes"
                A._msg = " Exported"
                A._text1 = ""
                Dim Rand As New Random
                A._filename = My.Application.Info.DirectoryPath & "\reports\" & Replace(ReplaceSpecialChar(compname), " ", "_") & "_NonMovingLedgerWithoutBalance_" & Rand.Next & ".xlsx"
                Dim bgw As New BackgroundWorker()
                ' The three ledger exports share the same DoWork and completion handlers and
                ' differ only in table, title and file name.
                AddHandler bgw.DoWork, AddressOf NonMovingLedgerExport_DoWork
                AddHandler bgw.RunWorkerCompleted, AddressOf NonMovingLedgerExport_RunWorkerCompleted
                bgw.RunWorkerAsync(A)
            ElseIf BtnMisExport.Tag = "NonReceiptParty" Then
                A._dt = New DataView(dtNonReceiptParty, "cnt=0 and balance>0", "lname", DataViewRowState.CurrentRows).ToTable
                A._title = "NON RECEIPT LEDGER"
                A._open = "yes"
                A._msg = " Exported"
                A._text1 = ""
                Dim Rand As New Random
                A._filename = My.Application.Info.DirectoryPath & "\reports\" & Replace(ReplaceSpecialChar(compname), " ", "_") & "_NonReceiptParty_" & Rand.Next & ".xlsx"
                Dim bgw As New BackgroundWorker()
                AddHandler bgw.DoWork, AddressOf NonMovingLedgerExport_DoWork
                AddHandler bgw.RunWorkerCompleted, AddressOf NonMovingLedgerExport_RunWorkerCompleted
                bgw.RunWorkerAsync(A)
            End If
            ' The wait form closes as soon as the worker has started, not when the file is
            ' finished, so its message is shown only while the export is being set up.
            pleasewaitform.Close()
            WaitShadow.Close()
            Me.Focus() : Me.Enabled = True : DGV_MIS.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the bound view from the source table for the current Tag. It adds a LIKE match on
    ''' the search text to the base filter of that list and keeps the grid's current sort column and
    ''' direction. For example, typing "ab" on the item list gives the filter "cnt=0  and (billname
    ''' like '%ab%' or unit like '%ab%')".
    ''' </summary>
    Private Sub TxtSearch_TextChanged(sender As Object, e As EventArgs)
        Dim FilterStringPlus As String = String.Empty
        Dim SortString As String = String.Empty
        Dim dv As New DataView
        ' Single quotes are doubled so the search text stays inside the RowFilter string literal,
        ' and [ ] * % are bracketed so LIKE reads them as plain characters.
        Dim SearchText As String = BankImportForm.EscapeLikeValue(SearchMIS.TxtSearch.Texts)
        If BtnMisExport.Tag = "NonMovingItems" Then
            ' A blank or all-space search adds no LIKE clause, which brings back the full list.
            If SearchMIS.TxtSearch.Texts.Trim.Length > 0 Then
                FilterStringPlus = " and (billname like '%" & SearchText & "%' or unit like '%" & SearchText & "%')"
            End If
            ' Builds the sort string from the grid's sorted column, for example "billname " for
            ' ascending or "balance desc", so the current ordering survives the refilter.
            SortString = DGV_MIS.SortedColumn.Name & " " & IIf(DGV_MIS.SortedColumn.HeaderCell.SortGlyphDirection = SortOrder.Descending, "desc", "")
            dv = New DataView(dtNonMoving, "cnt=0 " & FilterStringPlus, SortString, DataViewRowState.CurrentRows)
        ElseIf BtnMisExport.Tag = "SlowMovingItems" Then
            If SearchMIS.TxtSearch.Texts.Trim.Length > 0 Then
                FilterStringPlus = " and (billname like '%" & SearchText & "%' or unit like '%" & SearchText & "%')"
            End If
            SortString = DGV_MIS.SortedColumn.Name & " " & IIf(DGV_MIS.SortedColumn.HeaderCell.SortGlyphDirection = SortOrder.Descending, "desc", "")
            ' The code test is wrapped in parentheses so that the appended "and" applies to both
            ' of its alternatives.
            dv = New DataView(dtSlowMovingQty, "(CODE is not null or code<>'') " & FilterStringPlus, SortString, DataViewRowState.CurrentRows)
        ElseIf BtnMisExport.Tag = "NonMovingPartyWithBalance" Then
            If SearchMIS.TxtSearch.Texts.Trim.Length > 0 Then
                FilterStringPlus = " and (lname like '%" & SearchText & "%' or city like '%" & SearchText & "%')"
            End If
            ' This branch falls back to the sort of the currently bound DataView when no grid
            ' column is marked as sorted, so the balance-desc, name order from the loader is kept.
            SortString = If(DGV_MIS.SortedColumn Is Nothing, CType(DGV_MIS.DataSource, DataView).Sort, DGV_MIS.SortedColumn.Name & " " & IIf(DGV_MIS.SortedColumn.HeaderCell.SortGlyphDirection = SortOrder.Descending, "desc", ""))
            dv = New DataView(dtNonMovingParty, "cnt=0 and balance>0" & FilterStringPlus, SortString, DataViewRowState.CurrentRows)
        ElseIf BtnMisExport.Tag = "NonMovingPartyWithoutBalance" Then
            If SearchMIS.TxtSearch.Texts.Trim.Length > 0 Then
                FilterStringPlus = " and (lname like '%" & SearchText & "%' or city like '%" & SearchText & "%')"
            End If
            SortString = DGV_MIS.SortedColumn.Name & " " & IIf(DGV_MIS.SortedColumn.HeaderCell.SortGlyphDirection = SortOrder.Descending, "desc", "")
            dv = New DataView(dtNonMovingParty, "cnt=0 and balance=0" & FilterStringPlus, SortString, DataViewRowState.CurrentRows)
        ElseIf BtnMisExport.Tag = "NonReceiptParty" Then
            If SearchMIS.TxtSearch.Texts.Trim.Length > 0 Then
                FilterStringPlus = " and (lname like '%" & SearchText & "%' or city like '%" & SearchText & "%')"
            End If
            SortString = DGV_MIS.SortedColumn.Name & " " & IIf(DGV_MIS.SortedColumn.HeaderCell.SortGlyphDirection = SortOrder.Descending, "desc", "")
            dv = New DataView(dtNonReceiptParty, "cnt=0 and balance>0" & FilterStringPlus, SortString, DataViewRowState.CurrentRows)
        End If
        ' A search with no matches leaves the previous rows on screen instead of emptying the
        ' grid.
        If dv.Count > 0 Then
            DGV_MIS.DataSource = dv
        End If
    End Sub
    ''' <summary>
    ''' Down and Page Down in the search box move focus to the grid and replay the key there, so the
    ''' user can move from typing into the list.
    ''' </summary>
    Private Sub TxtSearch_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Down Then
            DGV_MIS.Focus()
            SendKeys.Send("{DOWN}")
        ElseIf e.KeyCode = Keys.PageDown Then
            DGV_MIS.Focus()
            SendKeys.Send("{PGDN}")
        End If
    End Sub
    ''' <summary>
    ''' Keys typed while the grid has focus are sent to the search box, which lets the user filter
    ''' without clicking back into it.
    ''' </summary>
    Private Sub DGV_MIS_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV_MIS.KeyPress
        Dim kascii As Integer, u5 As Integer
        kascii = Asc(e.KeyChar)
        u5 = 0
        ' Characters 1, 5, 6, 7, 19, 20 and 22 are the Ctrl+A, E, F, G, S, T and V control codes,
        ' and they are left alone instead of being added to the search text.
        If Not (kascii = 19 Or kascii = 1 Or
        kascii = 22 Or kascii = 5 Or kascii = 7 Or kascii = 6 Or kascii = 20 Or kascii = 5) Then
            ' Enter (13) and Esc (27) change nothing in the search text.
            If kascii = 13 Then
            ElseIf kascii = 27 Then
            ElseIf kascii = 8 Then
                ' Backspace (8) removes the last character of the search text. With empty text,
                ' nothing happens.
                u5 = Len(SearchMIS.TxtSearch.Texts)
                If u5 > 0 Then
                    SearchMIS.TxtSearch.Texts = Mid(SearchMIS.TxtSearch.Texts, 1, u5 - 1)
                Else
                    Exit Sub
                End If
            ElseIf Not (kascii = 27 Or kascii = 13 Or kascii = 18) Then
                SearchMIS.TxtSearch.Texts = SearchMIS.TxtSearch.Texts & Chr(kascii)
            Else
                Exit Sub
            End If
        End If
    End Sub
    ''' <summary>
    ''' Opens the settings form, which lists the day and count settings that the queries read the
    ''' next time the data loads.
    ''' </summary>
    Private Sub BtnSetings_Click(sender As Object, e As EventArgs) Handles BtnSetings.Click
        TreeViewUserSettingForm.Show()
        TreeViewUserSettingForm.Load_DGV()
        TreeViewUserSettingForm.DGV.Focus()
    End Sub
    ''' <summary>
    ''' Replaces the grid's own wheel scrolling. A single notch moves the top row by the system's
    ''' wheel-scroll line count, for example 3 rows. Any other delta, such as a double notch of 240,
    ''' matches neither case and does not scroll.
    ''' </summary>
    Private Sub DGV_MIS_MouseWheel(sender As Object, e As MouseEventArgs) Handles DGV_MIS.MouseWheel
        Dim currentTopRow As Integer = DGV_MIS.FirstDisplayedScrollingRowIndex
        Dim mouseWheelScrollLines As Integer = SystemInformation.MouseWheelScrollLines
        Try
            Select Case e.Delta
                Case -120
                    'DOWN 
                    DGV_MIS.FirstDisplayedScrollingRowIndex = currentTopRow + mouseWheelScrollLines
                ' Math.Max stops the upward scroll at row 0. Scrolling down past the last row
                ' makes the setter throw, and the empty Catch leaves the view where it was.
                Case 120
                    'UP
                    DGV_MIS.FirstDisplayedScrollingRowIndex = Math.Max(0, (currentTopRow - mouseWheelScrollLines))
            End Select
        Catch ex As Exception
        End Try
        ' The current cell moves to the new top row. Ledger lists have an lname column and item
        ' lists have a billname column, so in each list one of these two attempts fails and its
        ' Catch skips it.
        Try
            DGV_MIS.CurrentCell = DGV_MIS.Rows(DGV_MIS.FirstDisplayedScrollingRowIndex).Cells("lname")
        Catch ex As Exception
        End Try
        Try
            DGV_MIS.CurrentCell = DGV_MIS.Rows(DGV_MIS.FirstDisplayedScrollingRowIndex).Cells("billname")
        Catch ex As Exception
        End Try
        DGV_MIS.Focus()
    End Sub

    ''' <summary>
    ''' Runs on the worker thread. It must not touch controls, which is why the control building is
    ''' left to the completion handler.
    ''' </summary>
    Sub BgwDesigns_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        GetData_MIS()
    End Sub
    ''' <summary>
    ''' Runs whether or not GetData_MIS threw. The error in e is not checked, so Design_MIS builds
    ''' tiles from whatever the tables hold at that point.
    ''' </summary>
    Private Sub BgwDesigns_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        Design_MIS()
    End Sub
End Class
