' Shows a side panel of pending work from the mdis table: the upper grid lists ledgers, or areas
' first when area-wise billing is on, with their counts of open sale challans, and the lower grid
' lists pending bills and type L challans. A third grid shows the detail lines of whichever row is
' selected. Key handlers on both grids open new or modify transaction forms, the ledger view, the
' cash advisor control, or update token status in the database. Load must run AlignMe before any
' grid is formatted, because AlignMe builds myColor. The challan list must load before the bill
' list, because the bill grid's row height depends on how many challan rows there are.
Imports System.Data.OleDb
Imports System.Speech

Public Class PendingChallanBillForm
    ''' <summary>
    ''' Stays Nothing until GetColorFromColorTheme runs from AlignMe, and every grid formatting call
    ''' and the Enter and Leave handlers read it.
    ''' </summary>
    Dim myColor As Colors
    ''' <summary>
    ''' The value "multiselect" adds a check column to DGV_CHALLAN and turns on the +, -, *, / and
    ''' space marking keys in its KeyPress handler. The value "mainform" picks the
    ''' return-to-main-form path in btnExitWOsaveYES_Click.
    ''' </summary>
    Public meLoadAs As String
    ''' <summary>
    ''' Declared without a type, so the focus() call in the last branch of btnExitWOsaveYES_Click is
    ''' late-bound and resolves at run time.
    ''' </summary>
    Public meFocusTo

    ''' <summary>
    ''' Holds the pcode of the table whose pending challans Shift_KOT moves. Only the restaurant F4
    ''' key sets it, before it opens the ledger picker.
    ''' </summary>
    Dim shiftTable As String
    Dim myPcode As String
    ''' <summary>
    ''' Voucher of the current bill row. DGV_BILL_SelectionChanged concatenates it straight into its
    ''' item query text.
    ''' </summary>
    Dim myVoucher As Double
    ''' <summary>
    ''' Recomputed from scratch after every marking key on DGV_BILL: it is the sum of the amount
    ''' column over all checked rows.
    ''' </summary>
    Dim totalBillAmount As Double
    ''' <summary>
    ''' Holds the raw mdis rows behind DGV_BILL. CashAdvisor_Show filters it by voucher, and the
    ''' KeyDown handler tests its row count before acting on Enter or a marking key.
    ''' </summary>
    Dim myBillDt As DataTable
    ''' <summary>
    ''' Name prefix of the ledger to reselect after the list reloads. F2 and Enter set it before
    ''' opening a transaction, and DirectSearch consumes it and then clears it.
    ''' </summary>
    Dim myTableFindName As String
    ''' <summary>
    ''' Forces DGV_CHALLAN_SelectionChanged to load challan detail once when the user setting is
    ''' "R". F5 sets it, and the detail load clears it again.
    ''' </summary>
    Dim refreshChallan As Boolean
    ''' <summary>
    ''' Either "area" or "ledger", depending on what DGV_CHALLAN currently shows. In area-wise mode,
    ''' Escape on the ledger list uses it to go back to the area list instead of exiting.
    ''' </summary>
    Dim myDgvChallanLoaded As String
    ''' <summary>
    ''' Code of the area chosen with Enter on an area row. It stays Nothing until then, and
    ''' LoadPending_Challan turns Nothing into an empty string.
    ''' </summary>
    Dim area As String
    ''' <summary>
    ''' CashAdvisor_Show replaces this instance every time it runs, so the one created here is only
    ''' a placeholder until the first call.
    ''' </summary>
    Dim MyCashAdvisor As New CashAdvisorUserControl

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
        ' Makes the form a child of the MDI window as soon as it is constructed, so the window
        ' exists before Load runs.
        MdiParent = mainmdi
        mainform.Show()
    End Sub

    Private Sub PendingChallanBillForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Must come first, because AlignMe fills myColor, and the FormatDataGridView call below
        ' reads it.
        AlignMe()
        DGV_CHALLAN.Columns.Clear()
        FormatDataGridView(DGV_CHALLAN, StyleGrid.Bold, myColor.colorMybaseBack, "Courier New", myColor.colorMybaseTextFore, myColor.colorMybaseBack, myColor.colorMybaseTextFore, 3)
        ' Darkens each colour channel by 10 for alternate rows. For example, a back colour of
        ' (200,220,240) gives (190,210,230). RGB builds an OLE colour value, and FromOle turns it
        ' back into a Color.
        DGV_CHALLAN.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(CInt(myColor.colorMybaseBack.R) - 10, CInt(myColor.colorMybaseBack.G) - 10, CInt(myColor.colorMybaseBack.B) - 10))


        DGV_CHALLAN.Columns.Add("lname", "")
        DGV_CHALLAN.Columns("lname").Visible = True
        ' The visible name column takes whatever width the 90-pixel count column leaves, so
        ' together the two fill the grid.
        DGV_CHALLAN.Columns("lname").Width = DGV_CHALLAN.Width - 90
        DGV_CHALLAN.Columns("lname").DisplayIndex = 0

        DGV_CHALLAN.Columns.Add("cnt", "")
        DGV_CHALLAN.Columns("cnt").Visible = True
        DGV_CHALLAN.Columns("cnt").Width = 90
        DGV_CHALLAN.Columns("cnt").DisplayIndex = 1
        DGV_CHALLAN.Columns("cnt").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        ' The hidden columns carry row data for the key handlers: pcode holds a ledger id or an
        ' area code, tp holds "area" or "ledger", and amount holds the pending total.
        DGV_CHALLAN.Columns.Add("pcode", "")
        DGV_CHALLAN.Columns("pcode").Visible = False

        DGV_CHALLAN.Columns.Add("tp", "")
        DGV_CHALLAN.Columns("tp").Visible = False

        DGV_CHALLAN.Columns.Add("amount", "")
        DGV_CHALLAN.Columns("amount").Visible = False

        ' In multiselect mode a narrow check column is added after the data columns, and the
        ' KeyPress handler toggles it.
        If meLoadAs = "multiselect" Then
            Dim column As DataGridViewColumn = New DataGridViewCheckBoxColumn()
            column.Name = "check"
            DGV_CHALLAN.Columns.Add(column)
            DGV_CHALLAN.Columns("check").Width = 17
        End If

        ' When area-wise billing is "Y", the upper grid starts with the area list. Pressing Enter
        ' on an area then loads only the ledgers of that area.
        If setting.AreaWiseRestaurentBilling = "Y" Then
            LoadArea()
        Else
            LoadPending_Challan()
        End If
        ' Must come after the challan list, because LoadPending_Bill picks its row height from
        ' DGV_CHALLAN.Rows.Count.
        LoadPending_Bill()
        ' The item grid only displays data, so it never takes focus or keys.
        DGV_ITEM.Enabled = False
    End Sub

    ''' <summary>
    ''' Chooses one colour menu slot from the mdistype letter of the top transaction form, using one
    ''' slot per letter. With no transaction form open (TFindex 0) it uses Window1. An unlisted
    ''' letter loads nothing, so the global colours keep their last values. It then copies those
    ''' globals into a fresh Colors object.
    ''' </summary>
    Sub GetColorFromColorTheme()
        If TFindex > 0 Then
            If mdistype(TFindex) = "S" Then
                Load_Color_From_ColorMenu(ColorMenu.Window1)
            ElseIf mdistype(TFindex) = "P" Then
                Load_Color_From_ColorMenu(ColorMenu.Window2)
            ElseIf mdistype(TFindex) = "R" Then
                Load_Color_From_ColorMenu(ColorMenu.Window3)
            ElseIf mdistype(TFindex) = "B" Then
                Load_Color_From_ColorMenu(ColorMenu.Window4)
            ElseIf mdistype(TFindex) = "W" Then
                Load_Color_From_ColorMenu(ColorMenu.Window5)
            ElseIf mdistype(TFindex) = "Q" Then
                Load_Color_From_ColorMenu(ColorMenu.Window6)
            ElseIf mdistype(TFindex) = "O" Then
                Load_Color_From_ColorMenu(ColorMenu.Window7)
            ElseIf mdistype(TFindex) = "C" Then
                Load_Color_From_ColorMenu(ColorMenu.Window8)
            ElseIf mdistype(TFindex) = "L" Then
                Load_Color_From_ColorMenu(ColorMenu.Window9)
            ElseIf mdistype(TFindex) = "D" Then
                Load_Color_From_ColorMenu(ColorMenu.Window10)
            ElseIf mdistype(TFindex) = "V" Then
                Load_Color_From_ColorMenu(ColorMenu.Window11)
            ElseIf mdistype(TFindex) = "X" Then
                Load_Color_From_ColorMenu(ColorMenu.Window12)
            End If
        Else
            Load_Color_From_ColorMenu(ColorMenu.Window1)
        End If

        myColor = New Colors
        myColor.colorMybaseBack = ColorFormBack
        myColor.colorMybaseLabelFore = ColorLableFore
        myColor.colorMybaseTextFore = ColorTextFore
        myColor.colorMybaseSelectedBack = ColorSelectedBack
        myColor.colorMybaseSelectedFore = ColorSelectedFore
        myColor.ColorMybaseSelectedForeDGV = ColorSelectedForeDGV
    End Sub

    ''' <summary>
    ''' Lays the form out as a 300-pixel strip at the right edge, with challans on top and bills
    ''' below, each half the height. For example, with mainwidth 1366 and mainheight 699, the form
    ''' is at Left 1051 and 700 high, and each panel is 350 high.
    ''' </summary>
    Sub AlignMe()
        GetColorFromColorTheme()

        Me.Width = 300
        Me.Height = mainheight + 1
        Me.Top = 0
        Me.Left = mainwidth - Me.Width - 15
        Me.BackColor = myColor.colorMybaseBack

        panelChallan.Left = 0
        panelChallan.Top = 0
        panelChallan.Width = Me.Width
        panelChallan.Height = Me.Height / 2

        DGV_CHALLAN.Left = 0
        ' The grid starts just under its caption label, so the label stays visible above the rows.
        DGV_CHALLAN.Top = lblKot.Top + lblKot.Height
        DGV_CHALLAN.Width = panelChallan.Width
        DGV_CHALLAN.Height = panelChallan.Height

        panelBILL.Left = 0
        panelBILL.Top = panelChallan.Top + panelChallan.Height
        panelBILL.Width = Me.Width
        panelBILL.Height = Me.Height / 2

        DGV_BILL.Left = 0
        DGV_BILL.Top = lblBill.Top + lblBill.Height
        DGV_BILL.Width = panelBILL.Width
        DGV_BILL.Height = panelBILL.Height

        ' The narrow layout has no room for item detail, so that panel stays hidden.
        panelItem.Visible = False

        DGV_ITEM.Columns.Clear()
        ' The item grid is styled here even though it is hidden, so the SelectionChanged handlers
        ' can fill it without formatting it first.
        FormatDataGridView(DGV_ITEM, StyleGrid.Bold, myColor.colorMybaseBack, "Courier New", myColor.colorMybaseTextFore, myColor.colorMybaseBack, myColor.colorMybaseTextFore, 1)
        DGV_ITEM.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(CInt(myColor.colorMybaseBack.R) - 10, CInt(myColor.colorMybaseBack.G) - 10, CInt(myColor.colorMybaseBack.B) - 10))

        ' The exit confirmation and its shadow stay hidden until Shadow("exit") places them.
        panelExit.Visible = False
        panelShadow.Visible = False
    End Sub
    ''' <summary>
    ''' Switches to a full-window layout: the bill panel sits flush at the right, the challan panel
    ''' at the left, and the item panel fills the gap between them. For example, with a width of
    ''' 1366, a bill grid 300 wide and a challan panel 300 wide, the bill panel is at 1066, and the
    ''' item panel is at 299 and 768 wide.
    ''' </summary>
    Sub ReAlignMe()
        Me.Width = mainwidth
        Me.Height = mainheight - 1
        Me.Top = 0
        Me.Left = 0
        Me.BackColor = myColor.colorMybaseBack

        panelBILL.Height = Me.Height
        panelBILL.Left = Me.Width - DGV_BILL.Width
        panelBILL.Top = 0
        ' A 100-pixel label at the bottom of the bill panel holds the selected-bill total, and the
        ' bill grid is shortened to end where it starts.
        lblBillAmount.Height = 100
        lblBillAmount.Width = panelBILL.Width
        lblBillAmount.Left = 0
        lblBillAmount.Top = panelBILL.Height - lblBillAmount.Height
        DGV_BILL.Height = lblBillAmount.Top - DGV_BILL.Top

        panelChallan.Left = 0
        panelChallan.Top = 0
        panelChallan.Height = Me.Height
        lblSearch.Top = panelChallan.Height - lblSearch.Height
        Label1.Top = lblSearch.Top
        DGV_CHALLAN.Height = lblSearch.Top - DGV_BILL.Top - 5

        panelItem.Top = 0
        panelItem.Left = panelChallan.Left + panelChallan.Width - 1
        panelItem.Width = panelBILL.Left - panelItem.Left + 1
        panelItem.Height = Me.Height
        ' A zero-height item caption hides the caption, and the grid starts 30 pixels down.
        lblItem.Height = 0
        DGV_ITEM.Top = lblItem.Height + 30
        DGV_ITEM.Left = 0
        DGV_ITEM.Width = panelItem.Width
        DGV_ITEM.Height = panelItem.Height - lblItem.Height - 10
        panelItem.Visible = True

    End Sub

    ''' <summary>
    ''' Fills the upper grid with one row per area from supportAll. Each row shows the number of
    ''' pending sale challans of the ledgers in that area and the area's ledger count, as
    ''' "cnt/lcnt". For example, 3 pending challans among 8 ledgers shows "3/8".
    ''' </summary>
    Sub LoadArea()
        myDgvChallanLoaded = "area"
        DGV_CHALLAN.Rows.Clear()
        Try
            Dim cmd As OleDbConnection = New OleDbConnection
            cmd.ConnectionString = connectionString
            cmd.Open()
            Dim da As OleDbDataAdapter

            ' The subqueries count only mdis rows with account 'N', type 'S' and a non-empty
            ' challan whose ledger belongs to the area. A second count gives all ledgers in the
            ' area.
            da = New OleDbDataAdapter("SELECT s.sname,s.code,(SELECT COUNT(m.VOUCHER) AS CNT FROM MDIS m,ledgername l WHERE m.CODEP=L.ID and l.area=s.code AND m.CHALLAN<>'' AND m.account='N' and m.type='S')AS CNT,(select count(id) from ledgername where area=s.code) as lcnt from supportAll as s where S.sgcode='AREA' order by s.sname ", cmd)
            Dim ds As DataTable = New DataTable
            da.Fill(ds)
            cmd.Close()
            Dim salecnt As Double = 0
            Dim totledger As Double = 0
            If ds.Rows.Count > 0 Then


                ' Lists of more than 20 rows use 25-pixel rows so more of them fit. Shorter lists
                ' use 30-pixel rows.
                If ds.Rows.Count > 20 Then
                    DGV_CHALLAN.RowTemplate.Height = 25
                Else
                    DGV_CHALLAN.RowTemplate.Height = 30
                End If
                DGV_CHALLAN.Rows.Clear()
                ' An empty filter keeps every row, and the sort puts the busiest areas first, with
                ' ties ordered by name.
                For Each dr As DataRow In ds.Select("", "cnt DESC,sname")
                    DGV_CHALLAN.Rows.Add()
                    DGV_CHALLAN.Rows(DGV_CHALLAN.Rows.Count - 1).Cells("pcode").Value = dr("code")
                    DGV_CHALLAN.Rows(DGV_CHALLAN.Rows.Count - 1).Cells("lname").Value = dr("sname")
                    DGV_CHALLAN.Rows(DGV_CHALLAN.Rows.Count - 1).Cells("cnt").Value = dr("cnt") & "/" & dr("lcnt")
                    DGV_CHALLAN.Rows(DGV_CHALLAN.Rows.Count - 1).Cells("tp").Value = "area"
                    totledger += dr("lcnt")
                    ' Any area with pending challans turns red. salecnt adds up their challan
                    ' counts, so the restaurant header reads, for example, "AREA STATUS 5/20" for
                    ' 5 challans across 20 ledgers.
                    If Val(dr("cnt")) > 0 Then
                        DGV_CHALLAN.Rows(DGV_CHALLAN.Rows.Count - 1).DefaultCellStyle.ForeColor = ColorTranslator.FromOle(RGB(255, 0, 0))
                        DGV_CHALLAN.Rows(DGV_CHALLAN.Rows.Count - 1).DefaultCellStyle.SelectionForeColor = Color.Red
                        salecnt += dr("cnt")
                    End If
                Next dr
                ' Selects the first row, and then DirectSearch moves to the remembered name if one
                ' is set. The handler is called directly so the item panel refreshes even if the
                ' selection did not change.
                DGV_CHALLAN.CurrentCell = DGV_CHALLAN.Rows(0).Cells("lname")
                DirectSearch()
                DGV_CHALLAN_SelectionChanged(DGV_CHALLAN, New System.EventArgs())
            End If

            DGV_CHALLAN.Refresh()
            If InStr(comptype, "RESTAURANT") > 0 Then
                lblKot.Text = "AREA STATUS " & salecnt & "/" & totledger
            Else
                lblKot.Text = "LEDGERS"
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Fills the upper grid with one row per ledger of the allowed ordno, left-joined to its open,
    ''' uncancelled sale challans. This keeps ledgers with nothing pending in the list, with a count
    ''' of 0. amount is the sum of cash plus final over those challans.
    ''' </summary>
    Sub LoadPending_Challan()
        myDgvChallanLoaded = "ledger"
        ' Turning Nothing into an empty string lets the area.Length test below run before any area
        ' has been chosen.
        If area = Nothing Then
            area = String.Empty
        End If

        Try
            DGV_CHALLAN.Rows.Clear()
            Dim cmd As OleDbConnection = New OleDbConnection
            cmd.ConnectionString = connectionString
            cmd.Open()
            Dim da As OleDbDataAdapter

            da = New OleDbDataAdapter("SELECT l.id,l.lname,COUNT(m.codep) AS CNT,sum(m.cash+m.final) as amount from ledgername as l left join mdis as m on(M.CODEP=L.ID AND M.CHALLAN<>'' AND M.account='N' and M.type='S' AND M.canc<>'Y') where l.id<>'' ", cmd)

            ' Filters by area only when an area has been picked and area-wise billing is on. OleDb
            ' binds "?" by position, so the parameter name does not matter.
            If area.Length > 0 And setting.AreaWiseRestaurentBilling = "Y" Then
                da.SelectCommand.CommandText += " and l.area=? "
                da.SelectCommand.Parameters.AddWithValue("@area", area)
            End If
            ' Restaurants list only C6 ledgers. Other company types also list C2 ledgers.
            If InStr(comptype, "RESTAURANT") > 0 Then
                da.SelectCommand.CommandText += " and l.ordno='C6' "
            Else
                da.SelectCommand.CommandText += " and (l.ordno='C6' or l.ordno='C2') "
            End If
            ' The GROUP BY is appended last, so every WHERE fragment above must be added before
            ' it.
            da.SelectCommand.CommandText += " group by l.id,l.lname,m.codep"
            Dim ds As DataTable = New DataTable
            da.Fill(ds)
            cmd.Close()

            Dim salecnt As Double = 0
            If ds.Rows.Count > 0 Then

                If ds.Rows.Count > 20 Then
                    DGV_CHALLAN.RowTemplate.Height = 25
                Else
                    DGV_CHALLAN.RowTemplate.Height = 30
                End If
                DGV_CHALLAN.Rows.Clear()
                ' Occupied ledgers come first, because the sort is on the pending count in
                ' descending order and then on name.
                For Each dr As DataRow In ds.Select("", "cnt DESC,lname")

                    DGV_CHALLAN.Rows.Add()
                    DGV_CHALLAN.Rows(DGV_CHALLAN.Rows.Count - 1).Cells("pcode").Value = dr("id")
                    DGV_CHALLAN.Rows(DGV_CHALLAN.Rows.Count - 1).Cells("lname").Value = dr("lname")
                    DGV_CHALLAN.Rows(DGV_CHALLAN.Rows.Count - 1).Cells("tp").Value = "ledger"
                    ' Occupied rows get their count, their amount and red text, and salecnt counts
                    ' ledgers rather than challans. Empty rows get amount 0 and " Vacant" with a
                    ' leading space, which DGV_CHALLAN_SelectionChanged trims before comparing.
                    If Val(dr("cnt")) > 0 Then
                        DGV_CHALLAN.Rows(DGV_CHALLAN.Rows.Count - 1).Cells("cnt").Value = dr("cnt")
                        DGV_CHALLAN.Rows(DGV_CHALLAN.Rows.Count - 1).Cells("amount").Value = dr("amount")
                        DGV_CHALLAN.Rows(DGV_CHALLAN.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.Red
                        DGV_CHALLAN.Rows(DGV_CHALLAN.Rows.Count - 1).DefaultCellStyle.SelectionForeColor = Color.Red
                        salecnt += 1
                    Else
                        DGV_CHALLAN.Rows(DGV_CHALLAN.Rows.Count - 1).Cells("amount").Value = 0
                        DGV_CHALLAN.Rows(DGV_CHALLAN.Rows.Count - 1).Cells("cnt").Value = " Vacant"
                    End If
                Next dr
                DGV_CHALLAN.CurrentCell = DGV_CHALLAN.Rows(0).Cells("lname")
                DirectSearch()
                DGV_CHALLAN_SelectionChanged(DGV_CHALLAN, New System.EventArgs())
            End If

            DGV_CHALLAN.Refresh()
            If InStr(comptype, "RESTAURANT") > 0 Then
                ' Shows occupied rows over all rows; for example, "TABLE STATUS 4/12" means 4 of
                ' 12 ledgers have pending challans.
                lblKot.Text = "TABLE STATUS " & salecnt & "/" & DGV_CHALLAN.Rows.Count
            Else
                lblKot.Text = "LEDGERS"
            End If

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Rebuilds DGV_BILL from nothing on each call. It loads posted sale bills that have a vcn,
    ''' plus unposted type L rows that have a challan, leaving out any row whose status is CREDIT.
    ''' </summary>
    Sub LoadPending_Bill()
        DGV_BILL.Columns.Clear()
        ' The row height follows the challan grid's row count, so this call is only correct after
        ' LoadPending_Challan or LoadArea has filled DGV_CHALLAN.
        If DGV_CHALLAN.Rows.Count > 15 Then
            DGV_BILL.RowTemplate.Height = 25
        Else
            DGV_BILL.RowTemplate.Height = 30
        End If
        FormatDataGridView(DGV_BILL, StyleGrid.Bold, myColor.colorMybaseBack, "Courier New", myColor.colorMybaseTextFore, myColor.colorMybaseBack, myColor.colorMybaseTextFore, 3)
        DGV_BILL.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(CInt(myColor.colorMybaseBack.R) - 10, CInt(myColor.colorMybaseBack.G) - 10, CInt(myColor.colorMybaseBack.B) - 10))
        Try
            Dim cmd As OleDbConnection = New OleDbConnection
            cmd.ConnectionString = connectionString
            cmd.Open()
            Dim da As OleDbDataAdapter
            da = New OleDbDataAdapter("select  m.* from mdis as m where ((m.account='Y' and m.type='S' and m.vcn<>'') or (m.account='N' and m.type='L' and m.challan<>'')) and m.status<>'CREDIT' ", cmd)

            ' With token billing on, a row is kept unless its uncheck is 'D'. Without token
            ' billing, only rows marked 'U' are kept.
            If setting.TokenBases <> "N" Then
                da.SelectCommand.CommandText += " and (m.uncheck='U' or m.uncheck<>'D') "
            Else
                da.SelectCommand.CommandText += " and m.uncheck='U'"
            End If
            ' The newest vcn comes first.
            da.SelectCommand.CommandText += " order by m.vcn desc "

            myBillDt = New DataTable
            da.Fill(myBillDt)
            cmd.Close()

            If myBillDt.Rows.Count > 0 Then


                Dim column As DataGridViewColumn = New DataGridViewCheckBoxColumn()
                column.Name = "check"
                DGV_BILL.Columns.Add(column)
                DGV_BILL.Columns("check").Visible = True
                DGV_BILL.Columns("check").DisplayIndex = 0
                DGV_BILL.Columns("check").Width = 17

                ' Token mode shows entryno and hides vcn, and other modes do the reverse. Both
                ' columns are always created because the row loop below writes both.
                If setting.TokenBases <> "N" Then
                    DGV_BILL.Columns.Add("entryno", "")
                    DGV_BILL.Columns("entryno").Visible = True
                    DGV_BILL.Columns("entryno").Width = 100
                    DGV_BILL.Columns("entryno").DisplayIndex = 1

                    DGV_BILL.Columns.Add("vcn", "")
                    DGV_BILL.Columns("vcn").Visible = False

                Else
                    DGV_BILL.Columns.Add("vcn", "")
                    DGV_BILL.Columns("vcn").Visible = True
                    DGV_BILL.Columns("vcn").Width = 100
                    DGV_BILL.Columns("vcn").DisplayIndex = 1

                    DGV_BILL.Columns.Add("entryno", "")
                    DGV_BILL.Columns("entryno").Visible = False

                End If

                DGV_BILL.Columns.Add("lname", "")
                DGV_BILL.Columns("lname").Visible = True
                ' The name column takes the width the other visible columns leave. For example,
                ' 100 for the number, 80 for the amount and 17 for the check column add up to 197.
                DGV_BILL.Columns("lname").Width = DGV_BILL.Width - 200 + 3
                DGV_BILL.Columns("lname").DisplayIndex = 2


                DGV_BILL.Columns.Add("amount", "")
                DGV_BILL.Columns("amount").Visible = True
                DGV_BILL.Columns("amount").Width = 80
                DGV_BILL.Columns("amount").DisplayIndex = 3
                DGV_BILL.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight


                ' The hidden columns below carry the row values that CashAdvisor_Show, the Insert
                ' key and the token keys read back.
                DGV_BILL.Columns.Add("voucher", "")
                DGV_BILL.Columns("voucher").Visible = False

                DGV_BILL.Columns.Add("status", "")
                DGV_BILL.Columns("status").Visible = False

                DGV_BILL.Columns.Add("type", "")
                DGV_BILL.Columns("type").Visible = False

                DGV_BILL.Columns.Add("mobile", "")
                DGV_BILL.Columns("mobile").Visible = False

                DGV_BILL.Columns.Add("amtRcv", "")
                DGV_BILL.Columns("amtRcv").Visible = False

                DGV_BILL.Columns.Add("amtCard1", "")
                DGV_BILL.Columns("amtCard1").Visible = False

                DGV_BILL.Columns.Add("amtCard2", "")
                DGV_BILL.Columns("amtCard2").Visible = False

                DGV_BILL.Columns.Add("amtCheque", "")
                DGV_BILL.Columns("amtCheque").Visible = False

                DGV_BILL.Columns.Add("amtRtn", "")
                DGV_BILL.Columns("amtRtn").Visible = False

                DGV_BILL.Columns.Add("unid", "")
                DGV_BILL.Columns("unid").Visible = False

                DGV_BILL.Columns.Add("date", "")
                DGV_BILL.Columns("date").Visible = False

                DGV_BILL.Columns.Add("codep", "")
                DGV_BILL.Columns("codep").Visible = False

                DGV_BILL.Rows.Clear()
                For Each dr As DataRow In myBillDt.Rows

                    DGV_BILL.Rows.Add()

                    ' The ledger name comes from the in-memory ledger table by id. If no id
                    ' matches, the cell stays empty. If several match, the last one wins.
                    For Each dlr As DataRow In ledgerModule.dtLedger.Select("id='" & dr("codep") & "'")
                        DGV_BILL.Rows(DGV_BILL.Rows.Count - 1).Cells("lname").Value = dlr("lname")
                    Next dlr
                    ' Type L rows show their challan number and challan date in red. Sale rows
                    ' show vcn and the bill date.
                    If dr("type") = "L" Then

                        DGV_BILL.Rows(DGV_BILL.Rows.Count - 1).Cells("vcn").Value = dr("challan")
                        DGV_BILL.Rows(DGV_BILL.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.Red
                        DGV_BILL.Rows(DGV_BILL.Rows.Count - 1).Cells("date").Value = dr("chdate")
                    Else
                        DGV_BILL.Rows(DGV_BILL.Rows.Count - 1).Cells("vcn").Value = dr("vcn")
                        DGV_BILL.Rows(DGV_BILL.Rows.Count - 1).Cells("date").Value = dr("date")
                    End If
                    ' Appending String.Empty turns a DBNull unid into an empty string, which
                    ' CashAdvisor_Show tests by length.
                    DGV_BILL.Rows(DGV_BILL.Rows.Count - 1).Cells("unid").Value = dr("unid") & String.Empty
                    DGV_BILL.Rows(DGV_BILL.Rows.Count - 1).Cells("entryno").Value = dr("entryno")
                    DGV_BILL.Rows(DGV_BILL.Rows.Count - 1).Cells("amount").Value = dr("final") + dr("cash")
                    DGV_BILL.Rows(DGV_BILL.Rows.Count - 1).Cells("voucher").Value = dr("voucher")
                    DGV_BILL.Rows(DGV_BILL.Rows.Count - 1).Cells("amount").Value = dr("final") + dr("cash")
                    DGV_BILL.Rows(DGV_BILL.Rows.Count - 1).Cells("status").Value = dr("status")
                    DGV_BILL.Rows(DGV_BILL.Rows.Count - 1).Cells("codep").Value = dr("codep")
                    DGV_BILL.Rows(DGV_BILL.Rows.Count - 1).Cells("type").Value = dr("type")

                    DGV_BILL.Rows(DGV_BILL.Rows.Count - 1).Cells("mobile").Value = dr("gene2")

                    ' Val of the value joined with an empty string maps a null amount to 0 instead
                    ' of throwing.
                    DGV_BILL.Rows(DGV_BILL.Rows.Count - 1).Cells("amtRcv").Value = Val(dr("amtRcv") & String.Empty)
                    DGV_BILL.Rows(DGV_BILL.Rows.Count - 1).Cells("amtCard1").Value = Val(dr("amtCard1") & String.Empty)
                    DGV_BILL.Rows(DGV_BILL.Rows.Count - 1).Cells("amtCard2").Value = Val(dr("amtCard2") & String.Empty)
                    DGV_BILL.Rows(DGV_BILL.Rows.Count - 1).Cells("amtCheque").Value = Val(dr("amtCheque") & String.Empty)
                    DGV_BILL.Rows(DGV_BILL.Rows.Count - 1).Cells("amtRtn").Value = Val(dr("amtRtn") & String.Empty)
                    If dr("status") = "CREDIT" Then
                        DGV_BILL.Rows(DGV_BILL.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.Red
                    End If
                Next dr
                ' Selects the first bill, so the Enter handler and the cash advisor have a current
                ' row.
                DGV_BILL.CurrentCell = DGV_BILL.Rows(0).Cells("lname")

            Else
                ' With nothing pending, the grid has only lname and type columns and one "No
                ' Pending Bill" row. DGV_BILL_KeyPress therefore checks for the voucher column
                ' first, and the Insert key treats type "" like a sale bill.
                DGV_BILL.Columns.Add("lname", "")
                DGV_BILL.Columns("lname").Visible = True
                DGV_BILL.Columns("lname").Width = DGV_BILL.Width
                DGV_BILL.Columns("lname").DisplayIndex = 0
                DGV_BILL.Columns("lname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                DGV_BILL.Columns.Add("type", "")
                DGV_BILL.Columns("type").Visible = False

                DGV_BILL.Rows.Add()
                DGV_BILL.Rows(DGV_BILL.Rows.Count - 1).Cells("lname").Value = "No Pending Bill"
                DGV_BILL.Rows(DGV_BILL.Rows.Count - 1).Cells("type").Value = ""

            End If
            DGV_BILL.Refresh()
        Catch ex As Exception
            ' Keeps myBillDt non-null after a failure, because the KeyDown handler reads
            ' myBillDt.Rows.Count.
            If myBillDt Is Nothing Then myBillDt = New DataTable
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Shared by both grids. It sets the focused grid's selection colours, refreshes the item panel
    ''' for that grid, and writes key hints. The hints swap Enter and F2 depending on
    ''' CounterSaleEnterWork, matching the dispatch in the KeyDown handler.
    ''' </summary>
    Private Sub DGV_BILL_Enter(sender As Object, e As EventArgs) Handles DGV_CHALLAN.Enter, DGV_BILL.Enter
        sender.DefaultCellStyle.SelectionBackColor = myColor.colorMybaseSelectedBack
        sender.DefaultCellStyle.SelectionForeColor = myColor.colorMybaseSelectedFore
        If sender.Name = "DGV_BILL" Then
            DGV_BILL_SelectionChanged(DGV_BILL, New System.EventArgs())
            mainmdi.ssCommand.Text = "Enter-Cash Ret.   INSERT-Modify Bill   + Select Multi Bill"
        ElseIf sender.Name = "DGV_CHALLAN" Then
            DGV_CHALLAN_SelectionChanged(DGV_CHALLAN, New System.EventArgs())
            If setting.CounterSaleEnterWork = "Y" Then
                If InStr(comptype, "RESTAURANT") > 0 Then
                    mainmdi.ssCommand.Text = "F2-K.O.T.,  Enter-Bill,  F3-Estimate,  F5-Refresh,  F4-Shift K.O.T.,  INSERT-Modify KOT"
                Else
                    mainmdi.ssCommand.Text = "F2-Challan,  Enter-Bill,  F3-Estimate,  F5-Refresh,  F4-Ledger,  INSERT-Modify KOT"
                End If
            Else
                If InStr(comptype, "RESTAURANT") > 0 Then
                    mainmdi.ssCommand.Text = "Enter-K.O.T.,  F2-Bill,  F3-Estimate,  F5-Refresh,  F4-Shift K.O.T.,  INSERT-Modify KOT"
                Else
                    mainmdi.ssCommand.Text = "Enter-Challan,  F2-Bill,  F3-Estimate,  F5-Refresh,  F4-Ledger,  INSERT-Modify KOT"
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Resets the selection colours to the base colours, so a grid without focus shows no
    ''' highlighted row. Only the challan grid clears the status-bar hints.
    ''' </summary>
    Private Sub DGV_BILL_Leave(sender As Object, e As EventArgs) Handles DGV_CHALLAN.Leave, DGV_BILL.Leave
        sender.DefaultCellStyle.SelectionBackColor = myColor.colorMybaseBack
        sender.DefaultCellStyle.SelectionForeColor = myColor.colorMybaseTextFore
        If sender.Name = "DGV_CHALLAN" Then
            mainmdi.ssCommand.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Shared by both grids. It runs the application-wide JetLoad_KeyDown first, then dispatches on
    ''' the key and on the sender's name. The AndAlso chains make sure CurrentRow is read only for
    ''' DGV_CHALLAN when tp is checked.
    ''' </summary>
    Private Sub DGV_BILL_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV_CHALLAN.KeyDown, DGV_BILL.KeyDown

        JetLoad_KeyDown(e.KeyCode, sender, Me)

        If e.KeyCode = Keys.Escape Then
            ' In area-wise mode, Escape on the ledger list goes back to the area list. Only from
            ' the area list, or with area-wise billing off, does it lead to exiting.
            If myDgvChallanLoaded = "ledger" And setting.AreaWiseRestaurentBilling = "Y" Then
                LoadArea()
            Else
                ' Users of type "R" get the separate SureQuitForm, told which form and control to
                ' return to. Everyone else gets this form's own exit panel, with focus on No.
                If UserPower.UserType = "R" Then
                    Me.Enabled = False
                    unloadframe()
                    WaitShadow.Close()
                    WaitShadow.Show()
                    SureQuitForm.meLoadAs = Me.Name
                    SureQuitForm.meFocusTo = sender
                    WaitShadow.ShadoAlign(SureQuitForm)
                    SureQuitForm.btnNo.Focus()
                Else
                    panelChallan.Enabled = False
                    panelBILL.Enabled = False
                    panelItem.Enabled = False
                    Shadow("exit")
                    btnExitWOsaveNO.Focus()
                End If
            End If
        ElseIf e.KeyCode = Keys.Enter And sender.Name = "DGV_BILL" And myBillDt.Rows.Count Then
            CashAdvisor_Show()

        ElseIf e.KeyCode = Keys.Left Or e.KeyCode = Keys.Right Then
            If sender.Name = "DGV_CHALLAN" And DGV_BILL.Rows.Count > 0 Then
                DGV_BILL.Enabled = True
                DGV_BILL.Focus()
                DGV_CHALLAN.Enabled = False
            ElseIf sender.Name = "DGV_BILL" Then
                DGV_CHALLAN.Enabled = True
                DGV_CHALLAN.Focus()
                DGV_BILL.Enabled = False
            End If
        ElseIf e.KeyCode = Keys.F2 AndAlso sender.Name = "DGV_CHALLAN" AndAlso DGV_CHALLAN.Item("tp", DGV_CHALLAN.CurrentRow.Index).Value = "ledger" Then
            myTableFindName = Trim(DGV_CHALLAN.Item("lname", DGV_CHALLAN.CurrentRow.Index).Value)
            If setting.CounterSaleEnterWork = "Y" Then
                Call_Challan()
            Else
                Call_Bill()
            End If
        ElseIf e.KeyCode = Keys.Enter AndAlso sender.Name = "DGV_CHALLAN" AndAlso DGV_CHALLAN.Item("tp", DGV_CHALLAN.CurrentRow.Index).Value = "ledger" Then
            myTableFindName = Trim(DGV_CHALLAN.Item("lname", DGV_CHALLAN.CurrentRow.Index).Value)
            If setting.CounterSaleEnterWork = "Y" Then
                Call_Bill()
            Else
                Call_Challan()
            End If

        ElseIf e.KeyCode = Keys.F3 AndAlso sender.Name = "DGV_CHALLAN" AndAlso DGV_CHALLAN.Item("tp", DGV_CHALLAN.CurrentRow.Index).Value = "ledger" Then
            lblSearch.Text = ""
            If UserPower.TransactionMenu.OtherIssueNew = "N" Or UserPower.TransactionMenu.OtherIssueNew = "H" Then
                Me.Enabled = False
                WaitShadow.Close()
                WaitShadow.Show()
                StopForm.meLoadFrom = Me
                StopForm.meFocusTo = DGV_CHALLAN
                WaitShadow.ShadoAlign(StopForm)
            Else
                Me.Enabled = False
                ' Pushes a new slot on the global transaction-form stack. The parallel arrays at
                ' TFindex must be set before Show, because the new form reads them.
                TFindex = TFindex + 1
                mdistype(TFindex) = "L"
                disType1(TFindex) = "L"
                disType2(TFindex) = "9"
                transactionType(TFindex) = " OTHER ISSUE"
                newTranForm(TFindex) = New transactionform
                newTranForm(TFindex).meLoadFrom = Me.Name
                newTranForm(TFindex).MyCheckTransaction = "new"
                newTranForm(TFindex).myMenuMainform = "newIssueMenu_click"
                newTranForm(TFindex).MyTransTitle = " OTHER ISSUE ENTRY"
                newTranForm(TFindex).MeAsChallan = True
                newTranForm(TFindex).Show()
                newTranForm(TFindex).Get_LedgerDetail(DGV_CHALLAN.Item("pcode", DGV_CHALLAN.CurrentRow.Index).Value)
                newTranForm(TFindex).MyParty_LoadInTransaction()

                ' When the salesman box is visible, two Enter keystrokes are queued to the active
                ' window.
                If newTranForm(TFindex).txtSalesMan.Visible = True Then
                    SendKeys.Send("{Enter}")
                    SendKeys.Send("{Enter}")
                End If
            End If
        ElseIf e.KeyCode = Keys.F4 AndAlso sender.Name = "DGV_CHALLAN" AndAlso DGV_CHALLAN.Item("tp", DGV_CHALLAN.CurrentRow.Index).Value = "ledger" Then
            ' In restaurant mode, F4 on an occupied table stores that table in shiftTable and
            ' opens a C6 ledger form on the shadow. Otherwise F4 opens the ledger view, if
            ' LedgerView allows it.
            If InStr(comptype, "RESTAURANT") > 0 And Val(DGV_CHALLAN.Item("cnt", DGV_CHALLAN.CurrentRow.Index).Value) > 0 Then
                lblSearch.Text = ""
                shiftTable = DGV_CHALLAN.Item("pcode", DGV_CHALLAN.CurrentRow.Index).Value
                Me.Enabled = False
                ShadowForm.Close()
                ShadowForm.Show()
                ledIndex = ledIndex + 1
                newLedgerForm(ledIndex) = New ledgerform
                newLedgerForm(ledIndex).meLoadAs = Me.Name
                ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
                newLedgerForm(ledIndex).saveformload("C6")
                newLedgerForm(ledIndex).DGV.Focus()
            Else
                If UserPower.LedgerView = "N" Then
                    Me.Enabled = False
                    WaitShadow.Close()
                    WaitShadow.Show()
                    StopForm.meLoadFrom = Me
                    StopForm.meFocusTo = DGV_CHALLAN
                    WaitShadow.ShadoAlign(StopForm)
                Else
                    Call_Ledger()
                End If
            End If
        ElseIf e.KeyCode = Keys.F5 AndAlso sender.Name = "DGV_CHALLAN" AndAlso DGV_CHALLAN.Item("tp", DGV_CHALLAN.CurrentRow.Index).Value = "ledger" Then
            ' Setting the flag before reloading makes the reload's SelectionChanged call load
            ' challan detail even when the user setting is "R".
            refreshChallan = True
            LoadPending_Challan()
        ElseIf e.KeyCode = Keys.Insert And sender.Name = "DGV_BILL" Then

            ' Insert on a bill opens the modify form for the row's book. Both date boxes get
            ' whichever is later of the last bill date and the last challan date, and
            ' btnAccept_Click is called directly so the list loads without a click.
            If UserPower.TransactionMenu.SaleBillModify = "N" Or UserPower.TransactionMenu.SaleBillModify = "H" Then
                Me.Enabled = False
                WaitShadow.Close()
                WaitShadow.Show()
                StopForm.meLoadFrom = Me
                StopForm.meFocusTo = DGV_BILL
                WaitShadow.ShadoAlign(StopForm)
            Else
                If DGV_BILL.Item("type", DGV_BILL.CurrentRow.Index).Value = "S" Or DGV_BILL.Item("type", DGV_BILL.CurrentRow.Index).Value = "" Then
                    Me.Enabled = False
                    mTFind += 1
                    modifyTranHeading(mTFind) = " SALES BOOK"
                    modMDIStype(mTFind) = "S"
                    modTranForm(mTFind) = New modifyTransactionform
                    modTranForm(mTFind).meChallan = False
                    modTranForm(mTFind).meLoadFrom = Me.Name
                    modTranForm(mTFind).Show()
                    If myLastTransactionDateInventoryBills >= myLastTransactionDateInventoryChallan Then
                        modTranForm(mTFind).txtDateFrom.Text = Format(myLastTransactionDateInventoryBills, "dd-MM-yyyy")
                        modTranForm(mTFind).txtDateTo.Text = Format(myLastTransactionDateInventoryBills, "dd-MM-yyyy")
                    Else
                        modTranForm(mTFind).txtDateFrom.Text = Format(myLastTransactionDateInventoryChallan, "dd-MM-yyyy")
                        modTranForm(mTFind).txtDateTo.Text = Format(myLastTransactionDateInventoryChallan, "dd-MM-yyyy")
                    End If
                    modTranForm(mTFind).btnAccept_Click(modTranForm(mTFind).btnAccept, New System.EventArgs)
                    ' Only sale rows jump to their vcn, because the "No Pending Bill" placeholder
                    ' row has type "" and no vcn.
                    If DGV_BILL.Item("type", DGV_BILL.CurrentRow.Index).Value = "S" Then
                        modTranForm(mTFind).lblSearch.Text = DGV_BILL.Item("vcn", DGV_BILL.CurrentRow.Index).Value
                        modTranForm(mTFind).Direct_Search()
                    End If
                ElseIf DGV_BILL.Item("type", DGV_BILL.CurrentRow.Index).Value = "L" Then
                    Me.Enabled = False
                    mTFind += 1
                    modifyTranHeading(mTFind) = " OTHER ISSUE BOOK"
                    modMDIStype(mTFind) = "L"
                    modTranForm(mTFind) = New modifyTransactionform
                    modTranForm(mTFind).meChallan = True
                    modTranForm(mTFind).meLoadFrom = Me.Name
                    modTranForm(mTFind).Show()
                    If myLastTransactionDateInventoryBills >= myLastTransactionDateInventoryChallan Then
                        modTranForm(mTFind).txtDateFrom.Text = Format(myLastTransactionDateInventoryBills, "dd-MM-yyyy")
                        modTranForm(mTFind).txtDateTo.Text = Format(myLastTransactionDateInventoryBills, "dd-MM-yyyy")
                    Else
                        modTranForm(mTFind).txtDateFrom.Text = Format(myLastTransactionDateInventoryChallan, "dd-MM-yyyy")
                        modTranForm(mTFind).txtDateTo.Text = Format(myLastTransactionDateInventoryChallan, "dd-MM-yyyy")
                    End If
                    modTranForm(mTFind).btnAccept_Click(modTranForm(mTFind).btnAccept, New System.EventArgs)
                    modTranForm(mTFind).lblSearch.Text = DGV_BILL.Item("vcn", DGV_BILL.CurrentRow.Index).Value
                    modTranForm(mTFind).Direct_Search()
                End If
            End If
        ElseIf e.KeyCode = Keys.Insert AndAlso sender.Name = "DGV_CHALLAN" AndAlso DGV_CHALLAN.Item("tp", DGV_CHALLAN.CurrentRow.Index).Value = "ledger" Then
            If UserPower.TransactionMenu.SaleChallanModify = "N" Or UserPower.TransactionMenu.SaleChallanModify = "H" Then
                Me.Enabled = False
                WaitShadow.Close()
                WaitShadow.Show()
                StopForm.meLoadFrom = Me
                StopForm.meFocusTo = DGV_CHALLAN
                WaitShadow.ShadoAlign(StopForm)
            Else
                Me.Enabled = False
                mTFind += 1
                modifyTranHeading(mTFind) = " SALES BOOK CHALLAN"
                modMDIStype(mTFind) = "S"
                modTranForm(mTFind) = New modifyTransactionform
                modTranForm(mTFind).meChallan = True
                modTranForm(mTFind).meLoadFrom = Me.Name
                modTranForm(mTFind).Show()
                modTranForm(mTFind).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
                modTranForm(mTFind).txtDateTo.Text = Format(financialyearto, "dd-MM-yyyy")
                modTranForm(mTFind).btnAccept_Click(modTranForm(mTFind).btnAccept, New System.EventArgs)
            End If
        ElseIf e.KeyCode = Keys.Enter AndAlso sender.Name = "DGV_CHALLAN" AndAlso DGV_CHALLAN.Item("tp", DGV_CHALLAN.CurrentRow.Index).Value = "area" Then
            area = DGV_CHALLAN.Item("pcode", DGV_CHALLAN.CurrentRow.Index).Value
            LoadPending_Challan()
        End If
        ' Marking keys on the bill grid: numpad plus marks and moves down, minus unmarks and moves
        ' down, space toggles and moves down, multiply marks all and divide clears all. The total
        ' is then rebuilt over all rows.
        If sender.Name = "DGV_BILL" And (e.KeyCode = Keys.Add Or e.KeyCode = Keys.Subtract Or e.KeyCode = Keys.Space Or e.KeyCode = Keys.Multiply Or e.KeyCode = Keys.Divide) And myBillDt.Rows.Count > 0 Then
            If e.KeyCode = Keys.Add Then
                DGV_BILL.Item("check", DGV_BILL.CurrentRow.Index).Value = True
                ' The last row keeps focus, so marking it does not move past the end of the grid.
                If DGV_BILL.CurrentRow.Index < DGV_BILL.Rows.Count - 1 Then
                    DGV_BILL.CurrentCell = DGV_BILL.Rows(DGV_BILL.CurrentRow.Index + 1).Cells("check")
                    DGV_BILL.Focus()
                End If
            End If
            If e.KeyCode = Keys.Subtract Then
                DGV_BILL.Item("check", DGV_BILL.CurrentRow.Index).Value = False
                If DGV_BILL.CurrentRow.Index < DGV_BILL.Rows.Count - 1 Then
                    DGV_BILL.CurrentCell = DGV_BILL.Rows(DGV_BILL.CurrentRow.Index + 1).Cells("check")
                    DGV_BILL.Focus()
                End If
            End If
            If e.KeyCode = Keys.Space Then
                If DGV_BILL.Item("check", DGV_BILL.CurrentRow.Index).Value = True Then
                    DGV_BILL.Item("check", DGV_BILL.CurrentRow.Index).Value = False
                Else
                    DGV_BILL.Item("check", DGV_BILL.CurrentRow.Index).Value = True
                End If

                If DGV_BILL.CurrentRow.Index < DGV_BILL.Rows.Count - 1 Then
                    DGV_BILL.CurrentCell = DGV_BILL.Rows(DGV_BILL.CurrentRow.Index + 1).Cells("check")
                    DGV_BILL.Focus()
                End If
            End If
            If e.KeyCode = Keys.Multiply Then
                For i As Integer = 0 To DGV_BILL.Rows.Count - 1
                    DGV_BILL.Rows(i).Cells("check").Value = True
                Next
            ElseIf e.KeyCode = Keys.Divide Then
                For i As Integer = 0 To DGV_BILL.Rows.Count - 1
                    DGV_BILL.Rows(i).Cells("check").Value = False
                Next
            End If

            ' For example, checked bills of 250 and 120.5 show "Selected Bill Amount" and 370.5 on
            ' the next line. A zero total blanks the label.
            totalBillAmount = 0
            For i As Integer = 0 To DGV_BILL.Rows.Count - 1
                If DGV_BILL.Rows(i).Cells("check").Value = True Then
                    totalBillAmount += Val(DGV_BILL.Item("amount", i).Value)
                End If
            Next i

            If totalBillAmount > 0 Then
                lblBillAmount.Text = "Selected Bill Amount" & vbNewLine & totalBillAmount
            Else
                lblBillAmount.Text = ""
            End If

        End If
    End Sub


    ''' <summary>
    ''' Copies the current bill row's values into a new cash advisor control hosted on this form and
    ''' gives it focus. DGV_BILL stays disabled while the control is open.
    ''' </summary>
    Sub CashAdvisor_Show()
        DGV_BILL.Enabled = False
        MyCashAdvisor = New CashAdvisorUserControl
        MyCashAdvisor.meLoadFrom = Me
        MyCashAdvisor.myLedgerId = DGV_BILL.Item("codep", DGV_BILL.CurrentRow.Index).Value
        MyCashAdvisor.myBillStatus = DGV_BILL.Item("status", DGV_BILL.CurrentRow.Index).Value
        MyCashAdvisor.myBillAmount = DGV_BILL.Item("amount", DGV_BILL.CurrentRow.Index).Value
        MyCashAdvisor.myCashReceived = DGV_BILL.Item("amtRcv", DGV_BILL.CurrentRow.Index).Value
        MyCashAdvisor.myCard1Amount = DGV_BILL.Item("amtCard1", DGV_BILL.CurrentRow.Index).Value
        MyCashAdvisor.myCard2Amount = DGV_BILL.Item("amtCard2", DGV_BILL.CurrentRow.Index).Value
        MyCashAdvisor.myCheque = DGV_BILL.Item("amtCheque", DGV_BILL.CurrentRow.Index).Value
        MyCashAdvisor.myCashReturn = DGV_BILL.Item("amtRtn", DGV_BILL.CurrentRow.Index).Value
        MyCashAdvisor.myVoucherUpdate = DGV_BILL.Item("voucher", DGV_BILL.CurrentRow.Index).Value
        MyCashAdvisor.myVcnNo = DGV_BILL.Item("vcn", DGV_BILL.CurrentRow.Index).Value
        MyCashAdvisor.myDate = DGV_BILL.Item("date", DGV_BILL.CurrentRow.Index).Value
        MyCashAdvisor.myUniqueId = DGV_BILL.Item("unid", DGV_BILL.CurrentRow.Index).Value & String.Empty
        MyCashAdvisor.myMdisUpdate = "yes"

        '**************** for complimentary bill or pendining etc.
        Dim tmpDt As DataTable = New DataTable
        ' Clone copies only the schema. Matching rows are imported by voucher, and also by unid
        ' when it is not empty. For example, voucher 1042 with unid "A7" gives the filter
        ' "voucher=1042 and unid='A7'".
        tmpDt = myBillDt.Clone()
        Dim searchStr As String = "voucher=" & DGV_BILL.Item("voucher", DGV_BILL.CurrentRow.Index).Value
        If Trim([String].Concat(DGV_BILL.Item("unid", DGV_BILL.CurrentRow.Index).Value & String.Empty)).Length > 0 Then
            searchStr += " and unid='" & DGV_BILL.Item("unid", DGV_BILL.CurrentRow.Index).Value & "'"
        End If
        For Each dr As DataRow In myBillDt.Select(searchStr)
            tmpDt.ImportRow(dr)
        Next dr

        ' The control receives its own copy, so changes it makes do not reach tmpDt.
        MyCashAdvisor.myDtMdis = tmpDt.Copy
        Controls.Add(MyCashAdvisor)
        MyCashAdvisor.Show()
        MyCashAdvisor.Visible = True
        MyCashAdvisor.BringToFront()
        MyCashAdvisor.DGV.Focus()
    End Sub

    ''' <summary>
    ''' Checks the SaleBillNew right, then opens a new sale invoice form for the selected ledger. It
    ''' applies the user's series if there is one, then queues Enter keystrokes to step past the
    ''' salesman and customer fields, according to the settings.
    ''' </summary>
    Private Sub Call_Bill()
        lblSearch.Text = ""
        If UserPower.TransactionMenu.SaleBillNew = "N" Or UserPower.TransactionMenu.SaleBillNew = "H" Then
            Me.Enabled = False
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = DGV_CHALLAN
            WaitShadow.ShadoAlign(StopForm)
        Else
            Me.Enabled = False
            TFindex = TFindex + 1
            mdistype(TFindex) = "S"
            disType1(TFindex) = "G"
            disType2(TFindex) = "9"
            transactionType(TFindex) = "SALE INVOICE ENTRY"
            newTranForm(TFindex) = New transactionform
            newTranForm(TFindex).meLoadFrom = Me.Name

            ' A series is set only when the user's series is not "00" and series billing for sales
            ' is "Y".
            If UserPower.UserWiseSeries <> "00" AndAlso setting.Series_Sale = "Y" Then
                newTranForm(TFindex).MySeries = GetSeriesByCode(UserPower.UserWiseSeries, "", "SB")
                newTranForm(TFindex).SetSeriesDetails()
            End If

            newTranForm(TFindex).MyCheckTransaction = "new"
            newTranForm(TFindex).myMenuMainform = "newsalesmenu_click"
            newTranForm(TFindex).MyTransTitle = "SALE INVOICE ENTRY"
            newTranForm(TFindex).MeAsChallan = False
            newTranForm(TFindex).Show()
            newTranForm(TFindex).Get_LedgerDetail(DGV_CHALLAN.Item("pcode", DGV_CHALLAN.CurrentRow.Index).Value)
            newTranForm(TFindex).MyParty_LoadInTransaction()

            ' Non-default parties or C2 ledgers get one Enter for the salesman field. Default
            ' parties get two, or one when there is no salesman box. For example, a default party
            ' with the salesman box visible, wait-salesman "N" and General1 hidden gets two
            ' Enters.
            If newTranForm(TFindex).myPartyStatus <> "Default" Or newTranForm(TFindex).MyPartyOrdno = "C2" Then
                If newTranForm(TFindex).txtSalesMan.Visible = True Then
                    If setting.RetailBillingBillWaitSalesMan = "N" Then
                        SendKeys.Send("{Enter}")
                        If newTranForm(TFindex).txtGeneral1.Visible = True Then
                            If setting.RetailBillingBillWaitCustomer = "N" Then
                                SendKeys.Send("{Enter}")
                            End If
                        End If
                    End If
                End If
                If newTranForm(TFindex).txtGeneral1.Visible = True Then
                    If setting.RetailBillingBillWaitCustomer = "N" Then
                        SendKeys.Send("{Enter}")
                    End If
                End If
            Else
                If newTranForm(TFindex).txtSalesMan.Visible = True Then
                    If setting.RetailBillingBillWaitSalesMan = "N" Then
                        SendKeys.Send("{Enter}")
                        SendKeys.Send("{Enter}")
                        If newTranForm(TFindex).txtGeneral1.Visible = True Then
                            If setting.RetailBillingBillWaitCustomer = "N" Then
                                SendKeys.Send("{Enter}")
                            End If
                        End If
                    End If
                Else
                    SendKeys.Send("{Enter}")
                End If
                If newTranForm(TFindex).txtGeneral1.Visible = True Then
                    If setting.RetailBillingBillWaitCustomer = "N" Then
                        SendKeys.Send("{Enter}")
                    End If
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Same flow as Call_Bill but with the challan right and challan settings. The title becomes
    ''' "K.O.T. ENTRY" only when comptype equals "RESTAURANTS" exactly, whereas other checks in this
    ''' form look for "RESTAURANT" with InStr.
    ''' </summary>
    Private Sub Call_Challan()
        lblSearch.Text = ""
        If UserPower.TransactionMenu.SaleChallanNew = "N" Or UserPower.TransactionMenu.SaleChallanNew = "H" Then
            Me.Enabled = False
            WaitShadow.Close()
            WaitShadow.Show()
            StopForm.meLoadFrom = Me
            StopForm.meFocusTo = DGV_CHALLAN
            WaitShadow.ShadoAlign(StopForm)
        Else
            Me.Enabled = False
            TFindex = TFindex + 1
            mdistype(TFindex) = "S"
            disType1(TFindex) = "G"
            disType2(TFindex) = "9"
            transactionType(TFindex) = " SALE CHALLAN"
            newTranForm(TFindex) = New transactionform
            newTranForm(TFindex).meLoadFrom = Me.Name
            newTranForm(TFindex).MyCheckTransaction = "new"
            newTranForm(TFindex).myMenuMainform = "newSaleChallanMenu_click"
            If comptype = "RESTAURANTS" Then
                newTranForm(TFindex).MyTransTitle = "K.O.T. ENTRY"
            Else
                newTranForm(TFindex).MyTransTitle = "SALE CHALLAN ENTRY"
            End If
            newTranForm(TFindex).MeAsChallan = True
            newTranForm(TFindex).Show()
            newTranForm(TFindex).Get_LedgerDetail(DGV_CHALLAN.Item("pcode", DGV_CHALLAN.CurrentRow.Index).Value)
            newTranForm(TFindex).MyParty_LoadInTransaction()

            ' Uses the same keystroke pattern as Call_Bill, driven by the challan wait settings
            ' instead of the bill ones.
            If newTranForm(TFindex).myPartyStatus <> "Default" Or newTranForm(TFindex).MyPartyOrdno = "C2" Then
                If newTranForm(TFindex).txtSalesMan.Visible = True Then
                    If setting.RetailBillingChallanWaitSalesMan = "N" Then
                        SendKeys.Send("{Enter}")
                        If newTranForm(TFindex).txtGeneral1.Visible = True Then
                            If setting.RetailBillingChallanWaitCustomer = "N" Then
                                SendKeys.Send("{Enter}")
                            End If
                        End If
                    End If
                End If
                If newTranForm(TFindex).txtGeneral1.Visible = True Then
                    If setting.RetailBillingChallanWaitCustomer = "N" Then
                        SendKeys.Send("{Enter}")
                    End If
                End If
            Else
                If newTranForm(TFindex).txtSalesMan.Visible = True Then
                    If setting.RetailBillingChallanWaitSalesMan = "N" Then
                        SendKeys.Send("{Enter}")
                        SendKeys.Send("{Enter}")
                        If newTranForm(TFindex).txtGeneral1.Visible = True Then
                            If setting.RetailBillingChallanWaitCustomer = "N" Then
                                SendKeys.Send("{Enter}")
                            End If
                        End If
                    End If
                Else
                    SendKeys.Send("{Enter}")
                End If
                If newTranForm(TFindex).txtGeneral1.Visible = True Then
                    If setting.RetailBillingChallanWaitCustomer = "N" Then
                        SendKeys.Send("{Enter}")
                    End If
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Pushes a new single-ledger form for the selected ledger over the financial year and loads
    ''' its vouchers before showing it. The form is shown only if that load produced rows.
    ''' </summary>
    Private Sub Call_Ledger()
        Try
            slIndex = slIndex + 1
            newSingleLedgerDisplayForm(slIndex) = New singleledgerform
            newSingleLedgerDisplayForm(slIndex).meLoadAs = Me.Name
            newSingleLedgerDisplayForm(slIndex).meCallTo = Me
            newSingleLedgerDisplayForm(slIndex).meFocusTo = DGV_CHALLAN
            newSingleLedgerDisplayForm(slIndex).meDate_Month = "datewise"
            newSingleLedgerDisplayForm(slIndex).myFromDate = financialyearfrom
            newSingleLedgerDisplayForm(slIndex).myToDate = financialyearto
            newSingleLedgerDisplayForm(slIndex).MyPartyCode = Trim(DGV_CHALLAN.Item("pcode", DGV_CHALLAN.CurrentRow.Index).Value)
            newSingleLedgerDisplayForm(slIndex).loadVoucherOf_Single_ledger()
            If newSingleLedgerDisplayForm(slIndex).DGV.Rows.Count > 0 Then
                Me.Enabled = False
                newSingleLedgerDisplayForm(slIndex).Show()
                newSingleLedgerDisplayForm(slIndex).DGV.Focus()
            Else
                newSingleLedgerDisplayForm(slIndex).Close()
                ' Pops the stack index back, so the next push reuses the slot of the form just
                ' closed.
                slIndex = slIndex - 1
                MsgBox("No record found")
                DGV_CHALLAN.Enabled = True
                DGV_CHALLAN.Focus()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' For an occupied ledger row, when the user setting is "A" or is "R" with refreshChallan set,
    ''' it lists each open challan of that ledger with its item lines. Otherwise it shows the name,
    ''' plus the amount if any, in a large font. Any exception, for example when there is no current
    ''' row, is swallowed.
    ''' </summary>
    Sub DGV_CHALLAN_SelectionChanged(sender As Object, e As EventArgs) Handles DGV_CHALLAN.SelectionChanged
        Try
            If Trim(DGV_CHALLAN.Item("cnt", DGV_CHALLAN.CurrentRow.Index).Value) <> "Vacant" And DGV_CHALLAN.Item("tp", DGV_CHALLAN.CurrentRow.Index).Value = "ledger" And (uset_LoadChallanItemAtRetailbilling = "A" Or (uset_LoadChallanItemAtRetailbilling = "R" And refreshChallan = True)) Then


                myPcode = DGV_CHALLAN.Item("pcode", DGV_CHALLAN.CurrentRow.Index).Value
                DGV_ITEM.Columns.Clear()

                DGV_ITEM.Columns.Add("billname", "")
                DGV_ITEM.Columns("billname").Visible = True
                DGV_ITEM.Columns("billname").Width = DGV_ITEM.Width - 240
                DGV_ITEM.Columns("billname").DisplayIndex = 0

                DGV_ITEM.Columns.Add("uncheck", "")
                DGV_ITEM.Columns("uncheck").Visible = True
                DGV_ITEM.Columns("uncheck").Width = 90
                DGV_ITEM.Columns("uncheck").DisplayIndex = 1
                DGV_ITEM.Columns("uncheck").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                DGV_ITEM.Columns.Add("qty", "")
                DGV_ITEM.Columns("qty").Visible = True
                DGV_ITEM.Columns("qty").Width = 60
                DGV_ITEM.Columns("qty").DisplayIndex = 2
                DGV_ITEM.Columns("qty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                DGV_ITEM.Columns.Add("amount", "")
                DGV_ITEM.Columns("amount").Visible = True
                DGV_ITEM.Columns("amount").Width = 90
                DGV_ITEM.Columns("amount").DisplayIndex = 3
                DGV_ITEM.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

                Dim totitemamount As Double = 0
                ' One connection serves both the challan query and the item query run for each
                ' challan, and Using closes it even if a query throws.
                Using cmd As OleDbConnection = New OleDbConnection
                cmd.ConnectionString = connectionString
                cmd.Open()
                Dim da As OleDbDataAdapter
                Dim dr As DataRow
                da = New OleDbDataAdapter("SELECT m.challan,m.final,m.cash,m.voucher,M.uncheck,M.chdate,m.isuedate from mdis as m where m.codep=? AND m.account='N' and m.type='S' AND m.challan<>'' AND m.canc<>'Y' order by m.challan", cmd)
                da.SelectCommand.Parameters.AddWithValue("@a", myPcode)
                Dim dt As DataTable = New DataTable
                da.Fill(dt)
                DGV_ITEM.Rows.Clear()
                For Each dr In dt.Rows
                    Dim idr As DataRow

                    DGV_ITEM.Rows.Add()
                    With DGV_ITEM.Rows(DGV_ITEM.Rows.Count - 1)
                        ' The header line shows the challan number, then the challan date as day
                        ' and month name, then isuedate.
                        .Cells("billname").Value = dr("challan") & "   (" & Format(dr("chdate"), "dd-MMM") & "    " & dr("isuedate") & ")"
                        ' At header level, "N" and "U" mean pending and "Y" means delivered. Any
                        ' other code leaves the status cell blank.
                        If dr("uncheck") = "N" Or dr("uncheck") = "U" Then
                            .Cells("uncheck").Value = "Pending"
                        ElseIf dr("uncheck") = "Y" Then
                            .Cells("uncheck").Value = "Delevered"
                        End If
                        .Cells("amount").Value = dr("final") + dr("cash")
                    End With
                    totitemamount += dr("final") + dr("cash")
                    DGV_ITEM.Rows(DGV_ITEM.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.Blue
                    DGV_ITEM.Rows(DGV_ITEM.Rows.Count - 1).DefaultCellStyle.Font = New Font("Arial", 12, FontStyle.Bold)
                    DGV_ITEM.Rows(DGV_ITEM.Rows.Count - 1).Height = 20


                    da = New OleDbDataAdapter("SELECT d.qty,d.rate_qty,i.billname,d.uncheck from dis as d,items as i where i.code=d.code and d.voucher=? order by d.misc1 ", cmd)
                    da.SelectCommand.Parameters.AddWithValue("@a", dr("voucher"))
                    Dim dt1 As DataTable = New DataTable
                    da.Fill(dt1)

                    For Each idr In dt1.Rows
                        DGV_ITEM.Rows.Add()

                        With DGV_ITEM.Rows(DGV_ITEM.Rows.Count - 1)
                            .Cells("billname").Value = idr("billname")
                            .Cells("qty").Value = idr("qty")
                            .Cells("amount").Value = idr("rate_qty")

                            ' Item statuses P, R, S and D are shown only while the parent challan
                            ' is still pending, so delivered challans show no item status.
                            If dr("uncheck") = "N" Or dr("uncheck") = "U" Then
                                If idr("uncheck") = "P" Then
                                    .Cells("uncheck").Value = "Delevered"
                                ElseIf idr("uncheck") = "R" Then
                                    .Cells("uncheck").Value = "Ready"
                                ElseIf idr("uncheck") = "S" Then
                                    .Cells("uncheck").Value = "In Process"
                                ElseIf idr("uncheck") = "D" Then
                                    .Cells("uncheck").Value = "Cancelled"
                                End If
                            End If

                        End With

                        DGV_ITEM.Rows(DGV_ITEM.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.Blue
                        DGV_ITEM.Rows(DGV_ITEM.Rows.Count - 1).DefaultCellStyle.Font = New Font("Courier New", 11, FontStyle.Regular)
                        DGV_ITEM.Rows(DGV_ITEM.Rows.Count - 1).Height = 18
                    Next idr

                    DGV_ITEM.Refresh()
                    ' A blank row after each challan's items separates one challan block from the
                    ' next.
                    DGV_ITEM.Rows.Add()
                Next dr

                cmd.Close()
                End Using

                lblAmount.Height = 30
                lblAmount.Font = New Font("Arial", 20, FontStyle.Bold)

                ' The label shows the ledger name and the total over all its open challans, each
                ' taken as final plus cash.
                lblAmount.Text = Trim(DGV_CHALLAN.Item("lname", DGV_CHALLAN.CurrentRow.Index).Value) & "       Total : " & totitemamount

                ' Clearing the flag means that, in "R" mode, detail is loaded again only after the
                ' next F5.
                refreshChallan = False
            Else
                ' Vacant rows, area rows and rows skipped by the setting fill the item panel with
                ' the name in an 80-point font. The pending amount is added below when it is above
                ' zero.
                lblAmount.Height = panelItem.Height
                lblAmount.Font = New Font("Arial", 80, FontStyle.Bold)
                lblAmount.Text = Trim(DGV_CHALLAN.Item("lname", DGV_CHALLAN.CurrentRow.Index).Value)
                If Val(DGV_CHALLAN.Item("amount", DGV_CHALLAN.CurrentRow.Index).Value) > 0 Then
                    lblAmount.Text += vbNewLine + "Rs." & Val(DGV_CHALLAN.Item("amount", DGV_CHALLAN.CurrentRow.Index).Value)
                End If


                DGV_ITEM.Rows.Clear()
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Lists the detail lines of the selected bill's voucher. On the "No Pending Bill" placeholder
    ''' there is no voucher column, so reading it throws, and the item grid is left with its columns
    ''' already cleared.
    ''' </summary>
    Sub DGV_BILL_SelectionChanged(sender As Object, e As EventArgs) Handles DGV_BILL.SelectionChanged
        Try
            DGV_ITEM.Columns.Clear()

            myVoucher = DGV_BILL.Item("voucher", DGV_BILL.CurrentRow.Index).Value

            DGV_ITEM.Width = panelItem.Width
            DGV_ITEM.Columns.Add("billname", "")
            DGV_ITEM.Columns("billname").Visible = True
            DGV_ITEM.Columns("billname").Width = DGV_ITEM.Width - 150
            DGV_ITEM.Columns("billname").DisplayIndex = 0

            DGV_ITEM.Columns.Add("qty", "")
            DGV_ITEM.Columns("qty").Visible = True
            DGV_ITEM.Columns("qty").Width = 60
            DGV_ITEM.Columns("qty").DisplayIndex = 1
            DGV_ITEM.Columns("qty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            DGV_ITEM.Columns.Add("amount", "")
            DGV_ITEM.Columns("amount").Visible = True
            DGV_ITEM.Columns("amount").Width = 90
            DGV_ITEM.Columns("amount").DisplayIndex = 2
            DGV_ITEM.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            Dim cmd As OleDbConnection = New OleDbConnection
            cmd.ConnectionString = connectionString
            cmd.Open()
            Dim da As OleDbDataAdapter
            Dim dr As DataRow
            DGV_ITEM.Rows.Clear()
            da = New OleDbDataAdapter("SELECT d.qty,d.rate,i.billname from dis as d,items as i where i.code=d.code and d.voucher=" & myVoucher & " order by d.misc1 ", cmd)
            Dim dt As DataTable = New DataTable
            da.Fill(dt)
            cmd.Close()


            For Each dr In dt.Rows
                DGV_ITEM.Rows.Add()

                With DGV_ITEM.Rows(DGV_ITEM.Rows.Count - 1)
                    .Cells("billname").Value = dr("billname")
                    .Cells("qty").Value = dr("qty")
                    .Cells("amount").Value = dr("rate")
                End With

                DGV_ITEM.Rows(DGV_ITEM.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.Blue
                DGV_ITEM.Rows(DGV_ITEM.Rows.Count - 1).DefaultCellStyle.Font = New Font("Courier New", 12, FontStyle.Italic)
            Next dr
            DGV_ITEM.Refresh()
            ' A trailing blank row matches the separator rows used in the challan view.
            DGV_ITEM.Rows.Add()

            lblAmount.Height = 30
            lblAmount.Font = New Font("Arial", 20, FontStyle.Bold)
            lblAmount.Text = "Press Enter for Cash Advisor"
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Incremental search on the upper grid. Backspace (8) drops the last character, and other keys
    ''' are appended in upper case. The first row whose name starts with the text is selected; if
    ''' there is none, a message is shown and the last character is removed. Because the text is
    ''' uppercased, lowercase names never match.
    ''' </summary>
    Private Sub DGV_CHALLAN_CHALLAN_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV_CHALLAN.KeyPress
        Dim i, j As Integer
        Dim X As Integer
        Dim b As Integer
        i = Asc(e.KeyChar)

        JetLoad_KeyPress(i, sender, Me)

        ' The Ctrl shortcuts handled below and, in multiselect mode, the marking keys are kept out
        ' of the search text.
        If Not (i = 43 And meLoadAs = "multiselect") And Not (i = 45 And meLoadAs = "multiselect") And Not (i = 42 And meLoadAs = "multiselect") And Not (i = 47 And meLoadAs = "multiselect") And Not (i = 32 And meLoadAs = "multiselect") And i <> 21 And i <> 18 And i <> 5 Then
            ' Enter (13) and Escape (27) are handled by the KeyDown handler, so they never reach
            ' the search text.
            If i <> 13 And i <> 27 Then
                    If i = 8 Then
                        X = Len(lblSearch.Text)
                        If X > 0 Then
                            lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, X - 1)
                        End If
                    Else
                        If i <> 27 And i <> 13 And i <> 18 Then
                            lblSearch.Text = UCase(lblSearch.Text & Chr(i))
                        End If
                    End If

                    If i <> 27 And i <> 13 And i <> 18 Then
                        X = Len(Trim(lblSearch.Text))
                        For j = 0 To DGV_CHALLAN.Rows.Count - 1
                            ' The flag b stops at the first match, so the earliest row in list
                            ' order wins.
                            If Microsoft.VisualBasic.Left(DGV_CHALLAN.Item("lname", j).Value, X) = Trim(lblSearch.Text) And (b = 0) Then
                                DGV_CHALLAN.CurrentCell = DGV_CHALLAN.Rows(j).Cells("lname")
                                ' Scrolls so up to five rows show above the match. For example, a
                                ' match at row 12 makes row 7 the first row shown.
                                DGV_CHALLAN.FirstDisplayedScrollingRowIndex = IIf(j > 5, j - 5, 0)
                                DGV_CHALLAN.Rows(j).Selected = True
                                DGV_CHALLAN_SelectionChanged(DGV_CHALLAN, New System.EventArgs())
                                b = 1
                            End If
                        Next
                        If b <> 1 And X > 0 Then
                            MsgBox("Eh ! " & Trim(lblSearch.Text) & " Not found", 16, "Not Found")
                            X = Len(lblSearch.Text)
                            If X > 0 Then
                                lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, X - 1)
                            End If

                        End If
                    End If
            End If
        End If

        ' In multiselect mode, the same marking scheme as the bill grid is applied through typed
        ' characters instead of key codes.
        If meLoadAs = "multiselect" Then

            If i = 43 Then
                DGV_CHALLAN.Item("check", DGV_CHALLAN.CurrentRow.Index).Value = True
                If DGV_CHALLAN.CurrentRow.Index < DGV_CHALLAN.Rows.Count - 1 Then
                    DGV_CHALLAN.CurrentCell = DGV_CHALLAN.Rows(DGV_CHALLAN.CurrentRow.Index + 1).Cells("check")
                    DGV_CHALLAN.Focus()
                End If
            End If
            If i = 45 Then
                DGV_CHALLAN.Item("check", DGV_CHALLAN.CurrentRow.Index).Value = False
                If DGV_CHALLAN.CurrentRow.Index < DGV_CHALLAN.Rows.Count - 1 Then
                    DGV_CHALLAN.CurrentCell = DGV_CHALLAN.Rows(DGV_CHALLAN.CurrentRow.Index + 1).Cells("check")
                    DGV_CHALLAN.Focus()
                End If
            End If

            If i = 32 Then
                If DGV_CHALLAN.Item("check", DGV_CHALLAN.CurrentRow.Index).Value = True Then
                    DGV_CHALLAN.Item("check", DGV_CHALLAN.CurrentRow.Index).Value = False
                Else
                    DGV_CHALLAN.Item("check", DGV_CHALLAN.CurrentRow.Index).Value = True
                End If

                If DGV_CHALLAN.CurrentRow.Index < DGV_CHALLAN.Rows.Count - 1 Then
                    DGV_CHALLAN.CurrentCell = DGV_CHALLAN.Rows(DGV_CHALLAN.CurrentRow.Index + 1).Cells("check")
                    DGV_CHALLAN.Focus()
                End If
            End If

            If i = 42 Then
                For i1 As Integer = 0 To DGV_CHALLAN.Rows.Count - 1
                    DGV_CHALLAN.Rows(i1).Cells("check").Value = True
                Next
            ElseIf i = 47 Then
                For i1 As Integer = 0 To DGV_CHALLAN.Rows.Count - 1
                    DGV_CHALLAN.Rows(i1).Cells("check").Value = False
                Next
            End If

        End If
        ' Ctrl+R on a ledger row switches the user setting between "R" and "A" and reloads it.
        ' This decides whether moving through ledgers loads challan detail every time or only
        ' after F5.
        If i = 18 Then '' ctrl+R
            If DGV_CHALLAN.Item("tp", DGV_CHALLAN.CurrentRow.Index).Value = "ledger" Then
                If uset_LoadChallanItemAtRetailbilling = "R" Then
                    UpdateUserSetting(usid, "mf1", 9, 1, "A")
                Else
                    UpdateUserSetting(usid, "mf1", 9, 1, "R")
                End If
                GetUserSetting(usid)
            End If
        ElseIf i = 5 Then '' ctrl+E
            PendingKOTPrintForm.Show()
        End If

    End Sub

    ''' <summary>
    ''' Reselects the first row whose name starts with myTableFindName, then clears it. An empty or
    ''' Nothing name has length 0, so the first row matches.
    ''' </summary>
    Private Sub DirectSearch()

        X = Len(Trim(myTableFindName))
        Dim z As Integer
        For j As Integer = 0 To DGV_CHALLAN.Rows.Count - 1
            If Microsoft.VisualBasic.Left(DGV_CHALLAN.Item("lname", j).Value, X) = Trim(myTableFindName) And (z = 0) Then
                DGV_CHALLAN.CurrentCell = DGV_CHALLAN.Rows(j).Cells("lname")
                DGV_CHALLAN.FirstDisplayedScrollingRowIndex = IIf(j > 5, j - 5, 0)
                DGV_CHALLAN.Rows(j).Selected = True
                DGV_CHALLAN_SelectionChanged(DGV_CHALLAN, New System.EventArgs())
                z = 1
            End If
        Next
        myTableFindName = ""
    End Sub

    ''' <summary>
    ''' Moves every open sale challan of shiftTable to toTable, rewriting codep in mdis and dis for
    ''' each voucher, while a wait form is shown. For example, two vouchers produce four UPDATE
    ''' statements. The ledger list then reloads and focus returns to it.
    ''' </summary>
    Sub Shift_KOT(ByVal toTable As String)
        Me.Refresh()
        WaitShadow.Close()
        WaitShadow.Show()
        pleasewaitform.lblMsg1.Text = "Shift K.O.T."
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.Refresh()
        Dim cmd As OleDbConnection = New OleDbConnection
        cmd.ConnectionString = connectionString
        cmd.Open()
        Dim da As OleDbDataAdapter

        da = New OleDbDataAdapter("select voucher from mdis where codep=? and type='S' and account='N' and challan<>'' ", cmd)


        da.SelectCommand.Parameters.AddWithValue("@a", shiftTable)
        Dim ds As DataTable = New DataTable
        da.Fill(ds)

        For Each drow As DataRow In ds.Rows
            Dim cmd1 As OleDbCommand = New OleDbCommand
            cmd1.Connection = cmd
            cmd1.CommandText = "update mdis set codep=? where voucher=? "
            cmd1.Parameters.AddWithValue("@a", toTable)
            cmd1.Parameters.AddWithValue("@b", drow("voucher"))
            cmd1.ExecuteNonQuery()
            cmd1 = New OleDbCommand
            cmd1.Connection = cmd
            cmd1.CommandText = "update dis set codep=? where voucher=?"
            cmd1.Parameters.AddWithValue("@a", toTable)
            cmd1.Parameters.AddWithValue("@b", drow("voucher"))
            cmd1.ExecuteNonQuery()
        Next drow
        cmd.Close()
        LoadPending_Challan()
        pleasewaitform.Close()
        WaitShadow.Close()
        Me.Enabled = True
        DGV_CHALLAN.Focus()
    End Sub

    ''' <summary>
    ''' Token keys on the bill grid, each asking for confirmation and each guarded by the voucher
    ''' column so the placeholder row is ignored. Ctrl+R (18) sets uncheck to 'R', sends an optional
    ''' SMS and announces the token by voice. Ctrl+D (4) sets uncheck to 'D', sends the template SMS
    ''' and reloads the list.
    ''' </summary>
    Private Sub DGV_BILL_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV_BILL.KeyPress
        JetLoad_KeyPress(Asc(e.KeyChar), sender, Me)

        Dim i As Integer
        i = Asc(e.KeyChar)
        If i = 18 And DGV_BILL.Columns.Contains("voucher") Then

            reply = MsgBox("Ready This Token", MsgBoxStyle.YesNo)
            If reply = vbYes Then
                Dim Cmd As OleDbConnection = New OleDbConnection
                Cmd.ConnectionString = connectionString
                Cmd.Open()
                Dim Cmd1 As OleDbCommand = New OleDbCommand
                Cmd1.Connection = Cmd
                Cmd1.CommandText = "update mdis set uncheck='R' where voucher=? "
                Cmd1.Parameters.AddWithValue("@a", DGV_BILL.Item("voucher", DGV_BILL.CurrentRow.Index).Value)
                Cmd1.ExecuteNonQuery()

                Cmd.Close()
                If setting.SmsforReadyOrder = "Y" Then
                    Dim tomob As String = DGV_BILL.Item("mobile", DGV_BILL.CurrentRow.Index).Value & ""
                    Dim cnt As String
                    ' Val drops anything non-numeric after the leading digits of entryno, so only
                    ' the number goes into the message.
                    cnt = "Your Order Ready for Token Number " & Val(DGV_BILL.Item("entryno", DGV_BILL.CurrentRow.Index).Value) & " at " & setting.SmsSignature
                    Try
                        SmsSend(setting.SmsSenderid, tomob, cnt, False, "")
                    Catch ex As Exception
                    End Try
                End If

                Try
                    Dim synth As New Synthesis.SpeechSynthesizer()
                    ' Disposing in SpeakCompleted keeps the synthesizer alive until the
                    ' asynchronous speech ends, after this handler has returned.
                    AddHandler synth.SpeakCompleted, Sub(s, a) synth.Dispose()
                    synth.SelectVoiceByHints(Synthesis.VoiceGender.Female, Synthesis.VoiceAge.Teen)
                    ' A rate of -2 on the synthesizer's -10 to 10 scale speaks a little slower
                    ' than normal.
                    synth.Rate = -2
                    synth.Volume = 100
                    synth.SpeakAsync("Order Ready for Token Number " & Val(DGV_BILL.Item("entryno", DGV_BILL.CurrentRow.Index).Value))
                Catch ex As Exception

                End Try
            End If
        ElseIf i = 4 And DGV_BILL.Columns.Contains("voucher") Then

            reply = MsgBox("Delevered This Token", MsgBoxStyle.YesNo)
            If reply = vbYes Then
                Dim Cmd As OleDbConnection = New OleDbConnection
                Cmd.ConnectionString = connectionString
                Cmd.Open()
                Dim Cmd1 As OleDbCommand = New OleDbCommand
                Cmd1.Connection = Cmd
                Cmd1.CommandText = "update mdis set uncheck='D' where voucher=? "
                Cmd1.Parameters.AddWithValue("@a", DGV_BILL.Item("voucher", DGV_BILL.CurrentRow.Index).Value)
                Cmd1.ExecuteNonQuery()

                Cmd.Close()
                If setting.SmsforReadyOrder = "Y" Then
                    Dim tomob As String = DGV_BILL.Item("mobile", DGV_BILL.CurrentRow.Index).Value & ""
                    Dim cnt As String = Get_SmsTemplate(35)
                    cnt = Replace(cnt, ";", "")
                    Try
                        SmsSend(setting.SmsSenderid, tomob, cnt, False, "")
                    Catch ex As Exception
                    End Try
                End If
                ' Reloads the list, which in token mode drops the row just set to 'D', then gives
                ' the grid focus again.
                LoadPending_Bill()
                DGV_BILL.Enabled = True
                DGV_BILL.Focus()
            End If


        End If
    End Sub

    ''' <summary>
    ''' Centres the exit panel and puts the shadow panel behind it, 15 pixels right and down. For
    ''' example, a 300 by 700 form with a 200 by 100 panel puts the panel at 50,300 and the shadow
    ''' at 65,315.
    ''' </summary>
    Private Sub Shadow(ByVal tp As String)
        If tp = "exit" Then
            panelExit.Left = (Me.Width - panelExit.Width) / 2
            panelExit.Top = (Me.Height - panelExit.Height) / 2
            panelShadow.Width = panelExit.Width
            panelShadow.Height = panelExit.Height
            panelShadow.Left = panelExit.Left + 15
            panelShadow.Top = panelExit.Top + 15
            panelShadow.Visible = True
            panelExit.Visible = True
            panelExit.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' The focused exit button shows white on blue, and the Leave handler below swaps those colours
    ''' back.
    ''' </summary>
    Private Sub btnExitWOsaveNO_Enter(sender As Object, e As EventArgs) Handles btnExitWOsaveNO.Enter, btnExitWOsaveYES.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub


    Private Sub btnExitWOsaveNO_Leave(sender As Object, e As EventArgs) Handles btnExitWOsaveNO.Leave, btnExitWOsaveYES.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub

    ''' <summary>
    ''' Escape on either exit button acts as No.
    ''' </summary>
    Private Sub btnExitWOsaveNO_KeyDown(sender As Object, e As KeyEventArgs) Handles btnExitWOsaveNO.KeyDown, btnExitWOsaveYES.KeyDown

        If e.KeyCode = Keys.Escape Then
            btnExitWOsaveNO_Click(btnExitWOsaveNO, New System.EventArgs())
        End If

    End Sub

    ''' <summary>
    ''' Hides the exit panel, re-enables all three panels and returns focus to whichever grid is
    ''' still enabled.
    ''' </summary>
    Private Sub btnExitWOsaveNO_Click(sender As Object, e As EventArgs) Handles btnExitWOsaveNO.Click
        panelExit.Visible = False
        panelShadow.Visible = False
        panelChallan.Enabled = True
        panelBILL.Enabled = True
        panelItem.Enabled = True

        If DGV_CHALLAN.Enabled = True Then
            DGV_CHALLAN.Focus()
        ElseIf DGV_BILL.Enabled = True Then
            DGV_BILL.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Exiting depends on how the form was opened. Type "R" users go to the closing sequence, and
    ''' forms opened from the main form return to it. A form opened from a transaction form that
    ''' came from another instance of this form closes the top instance and refreshes the one below.
    ''' Otherwise the form realigns and hands focus back.
    ''' </summary>
    Private Sub btnExitWOsaveYES_Click(sender As Object, e As EventArgs) Handles btnExitWOsaveYES.Click
        If UserPower.UserType = "R" Then
            mainform.Enabled = False
            unloadframe()
            companyform.Close()
            ShadowForm.Close()
            ShadowForm.Show()
            last.meLoadFrom = "last"
            ShadowForm.ShadoAlign(last)
            ' Closes the instance at the top of the form stack and pops the index, so this relies
            ' on this form being that top instance.
            newPendingChallanBillForm(pcbIndex).Close()
            pcbIndex -= 1
        ElseIf meLoadAs = "mainform" Then
            loadframe()
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
            newPendingChallanBillForm(pcbIndex).Close()
            pcbIndex -= 1
        ElseIf newTranForm(TFindex).meLoadFrom = "PendingChallanBillForm" Then
            newPendingChallanBillForm(pcbIndex).Close()
            pcbIndex -= 1
            newPendingChallanBillForm(pcbIndex).LoadPending_Challan()
            newPendingChallanBillForm(pcbIndex).LoadPending_Bill()
            newTranForm(TFindex).Enabled = True
            newTranForm(TFindex).Focus()
        Else
            AlignMe()
            Me.Enabled = False
            newTranForm(TFindex).Enabled = True
            newTranForm(TFindex).Focus()
            meFocusTo.focus()
        End If
    End Sub


    Private Sub DGV_CHALLAN_KeyUp(sender As Object, e As KeyEventArgs) Handles DGV_CHALLAN.KeyUp
    End Sub

    ''' <summary>
    ''' A double-click queues an Enter keystroke, so it runs the same Enter branch of the KeyDown
    ''' handler as the keyboard does.
    ''' </summary>
    Private Sub DGV_CHALLAN_DoubleClick(sender As Object, e As EventArgs) Handles DGV_CHALLAN.DoubleClick
        SendKeys.Send("{Enter}")
    End Sub
End Class
