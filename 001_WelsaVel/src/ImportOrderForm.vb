' Pulls orders and account messages from an import database into this program. AlignMe runs on
' Load, reads the form colours and lays the form out in one of two modes chosen by meLoadAs: an
' order list in DGV or a message list in DGV_Accounts. So meLoadAs must be set before the form
' loads, and a Load_DGV_* method must be called afterwards. Each load reopens the shared ImportCon
' connection. Ticked orders go to MapPartyForm, or through Download_Order into saved sale orders,
' and F2 on a row asks for an amount that leads through Check_MapParty_Voucher to a receipt
' voucher.
Imports System.Data.OleDb

Public Class ImportOrderForm

    ''' <summary>
    ''' Colours are copied from the shared colour settings in AlignMe and reused by every grid load,
    ''' so AlignMe must run before any Load_DGV_* call.
    ''' </summary>
    Dim colorMybaseBack As Color
    Dim colorMybaseLabelFore As Color
    Dim colorMybaseTextFore As Color
    Dim colorMybaseSelectedBack As Color
    Dim colorMybaseSelectedFore As Color
    Dim ColorMybaseSelectedForeDGV As Color
    ''' <summary>
    ''' "order" selects the order layout in AlignMe and any other value the accounts layout.
    ''' Check_MapParty_Voucher, CREATE_VOUCHER and txtAmount_KeyDown test for "accounts"
    ''' specifically, so accounts mode needs exactly that value.
    ''' </summary>
    Public meLoadAs As String
    ''' <summary>
    ''' Connection to the import source. It is replaced on each DataBaseforImport call and shared by
    ''' every query and update against F_order_master, maorder and general_accounts.
    ''' </summary>
    Dim ImportCon As New OleDbConnection

    Public Sub New()
        InitializeComponent()
        ' The form opens inside the MDI parent and keeps mainform shown behind it; the Escape
        ' handlers re-enable and refocus mainform when leaving.
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    ''' <summary>
    ''' Disposes the previous connection before creating a new one, so repeated loads never leave an
    ''' earlier one open. ImportDataFrom = "server" picks the SQL Server provider built from the
    ''' ImportServer* settings. Any other value opens the company's Jet file in the data folder
    ''' under the program directory, named from compid. A failure only shows a message box, and
    ''' later queries on ImportCon then fail in their callers.
    ''' </summary>
    Public Sub DataBaseforImport()
        Try
            ImportCon.Dispose()
            ImportCon = New OleDbConnection
            If ImportDataFrom = "server" Then
                ImportCon.ConnectionString = "Provider=SQLOLEDB;Data Source=" & ImportServerPath & ";Initial Catalog=" & ImportServerDataBase & ";uid=" & ImportServerUserId & ";password=" & ImportServerUserPass
                ImportCon.Open()
            Else
                ImportCon.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & My.Application.Info.DirectoryPath & "\data\hms-" & compid & ".MDB;Jet OLEDB:Database Password=" & dbPass & ";"
                ImportCon.Open()
            End If

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

    End Sub
    ''' <summary>
    ''' Adds every named column and hides it first, so cells such as add, mrname, duedays and ONO
    ''' can carry data read by other handlers. Then the checkbox and six data columns are shown in
    ''' the order check, orderdate, orderno, lname, city, amount, ADV_amount. Widths come from the
    ''' header labels that AlignMe positions, so the columns line up under those labels only after
    ''' AlignMe has run.
    ''' </summary>
    Public Sub Create_DGV_column()

        DGV.Columns.Clear()

        DGV.Columns.Add("ONO", "")
        DGV.Columns.Add("orderdate", "")
        DGV.Columns.Add("orderno", "")
        DGV.Columns.Add("lname", "")
        DGV.Columns.Add("city", "")
        DGV.Columns.Add("amount", "")
        DGV.Columns.Add("ADV_amount", "")
        DGV.Columns.Add("add", "")
        DGV.Columns.Add("add1", "")
        DGV.Columns.Add("add2", "")
        DGV.Columns.Add("phone", "")
        DGV.Columns.Add("parnam", "")
        DGV.Columns.Add("mr", "")
        DGV.Columns.Add("mrname", "")
        DGV.Columns.Add("area", "")
        DGV.Columns.Add("areaname", "")
        DGV.Columns.Add("rout", "")
        DGV.Columns.Add("routname", "")
        DGV.Columns.Add("trans", "")
        DGV.Columns.Add("duedays", "")
        DGV.Columns.Add("limit", "")

        For i As Integer = 0 To DGV.ColumnCount - 1
            DGV.Columns(i).Visible = False
        Next
        Dim I_Index As Integer = 0

        ' The checkbox column is added after the hiding loop, so it starts visible; its ticked
        ' state drives btnDownloadOrder_Click and Download_Order.
        Dim colCheck As DataGridViewColumn = New DataGridViewCheckBoxColumn()

        colCheck.Name = "check"
        DGV.Columns.Add(colCheck)

        ' Looked up by its own name: Mono matches grid column names case-sensitively.
        DGV.Columns("check").Visible = True
        DGV.Columns("check").Width = 30
        DGV.Columns("check").DisplayIndex = I_Index
        I_Index = I_Index + 1

        DGV.Columns("orderdate").Width = lblDate.Width
        DGV.Columns("orderdate").Visible = True
        DGV.Columns("orderdate").DisplayIndex = I_Index
        DGV.Columns("orderdate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        I_Index = I_Index + 1

        DGV.Columns("orderno").Width = lblNo.Width
        DGV.Columns("orderno").Visible = True
        DGV.Columns("orderno").DisplayIndex = I_Index
        DGV.Columns("orderno").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        I_Index = I_Index + 1

        DGV.Columns("lname").Width = lblName.Width
        DGV.Columns("lname").Visible = True
        DGV.Columns("lname").DisplayIndex = I_Index
        DGV.Columns("lname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        I_Index = I_Index + 1

        DGV.Columns("city").Width = lblCity.Width
        DGV.Columns("city").Visible = True
        DGV.Columns("city").DisplayIndex = I_Index
        DGV.Columns("city").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        I_Index = I_Index + 1

        DGV.Columns("amount").Width = lblAmount.Width
        DGV.Columns("amount").Visible = True
        DGV.Columns("amount").DisplayIndex = I_Index
        DGV.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        I_Index = I_Index + 1

        ' ADV_amount takes the width of lblDays, the rightmost header label, which AlignMe places
        ' 10 pixels from the form's right edge.
        DGV.Columns("ADV_amount").Width = lblDays.Width
        DGV.Columns("ADV_amount").Visible = True
        DGV.Columns("ADV_amount").DisplayIndex = I_Index
        DGV.Columns("ADV_amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
    End Sub

    ''' <summary>
    ''' Shows the loading panel, reconnects, rebuilds and styles the grid, then adds one row per
    ''' F_order_master record whose order_status starts with C and whose IS_CANCEL starts with N.
    ''' The loading panels are hidden only on success; after an error they stay up behind the
    ''' message box.
    ''' </summary>
    Public Sub Load_DGV_Order()
        Shadow("message")
        DataBaseforImport()

        DGV.RowTemplate.Height = 28
        Create_DGV_column()
        SharedFunctions.FormatDataGridView(DGV, SharedFunctions.StyleGrid.Bold, colorMybaseBack, "Courier New", colorMybaseTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 6)
        ' Alternating rows are 5 darker per channel than the base back colour; RGB packs red into
        ' the low byte, the layout FromOle reads. For example, base (240,240,230) gives
        ' (235,235,225).
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 5, colorMybaseBack.G - 5, colorMybaseBack.B - 5))
        Me.Refresh()

        Try
            Dim cmd As New OleDbCommand
            cmd = New OleDbCommand
            cmd.Connection = ImportCon
            ' SUBSTRING for the server and Mid for the Jet database, which knows no SUBSTRING.
            If ImportDataFrom = "server" Then
                cmd.CommandText = "select * from F_order_master WHERE SUBSTRING(order_status,1,1)='C' AND SUBSTRING(IS_CANCEL,1,1)='N' "
            Else
                cmd.CommandText = "select * from F_order_master WHERE Mid(order_status,1,1)='C' AND Mid(IS_CANCEL,1,1)='N' "
            End If
            Dim da As OleDbDataAdapter = New OleDbDataAdapter(cmd)
            Dim ds As New DataSet
            da.Fill(ds, "order")
            For Each row As DataRow In ds.Tables("order").Rows
                ' Count - 1 addresses the row just added only while the grid keeps no trailing
                ' new-row entry; every fill loop in this form uses the same pattern.
                DGV.Rows.Add()
                ' order_date becomes dd-MM-yyyy text, and Download_Order converts it back with
                ' Convert.ToDateTime, so the text must stay parsable under the current culture.
                DGV.Rows(DGV.Rows.Count - 1).Cells("orderdate").Value = Format(Convert.ToDateTime(row("order_date")), "dd-MM-yyyy")
                DGV.Rows(DGV.Rows.Count - 1).Cells("orderno").Value = row("order_no")
                DGV.Rows(DGV.Rows.Count - 1).Cells("lname").Value = row("customer_name")
                ' Appending "" turns a DBNull field into an empty string instead of raising an
                ' error.
                DGV.Rows(DGV.Rows.Count - 1).Cells("add").Value = row("address") & ""
                DGV.Rows(DGV.Rows.Count - 1).Cells("city").Value = row("city") & ""
                DGV.Rows(DGV.Rows.Count - 1).Cells("amount").Value = row("offer_price")
                ' Shown balance is payment received minus advance, with Val treating empty or
                ' DBNull values as 0. PAYMENT_REC 500 and ADV_AMOUNT 200 give 300; no payment with
                ' ADV_AMOUNT 200 gives -200, and F2 later offers the absolute value.
                DGV.Rows(DGV.Rows.Count - 1).Cells("ADV_amount").Value = Val(row("PAYMENT_REC") & "") - Val(row("ADV_AMOUNT") & "")
                DGV.Rows(DGV.Rows.Count - 1).Cells("duedays").Value = row("due_days")
                DGV.Rows(DGV.Rows.Count - 1).Cells("mrname").Value = row("employee_name")
                ' ONO is the key used by the item query, the download status update and the IN
                ' lists built in btnDownloadOrder_Click.
                DGV.Rows(DGV.Rows.Count - 1).Cells("ONO").Value = row("ono")

                ' The key and click handlers test for red text to keep a row from being ticked; it
                ' is set only for a trimmed status of "N" with a positive ADV_AMOUNT.
                If Trim(row("order_status")) = "N" And row("ADV_AMOUNT") > 0 Then
                    DGV.Rows(DGV.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.Red
                End If

            Next
            panelMessage.Visible = False
            panelShadow.Visible = False
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Centres panelItem horizontally, makes it 150 pixels shorter than the form, centres it
    ''' vertically and stretches DGV_ITEM down to lblItemProperName. The five columns are hidden,
    ''' then re-shown in the display order name, qty, price, discount, amount, each as wide as its
    ''' header label.
    ''' </summary>
    Public Sub Create_DGV_ITEM_column()

        panelItem.Left = ((Me.Width - panelItem.Width) / 2)
        panelItem.Height = Me.Height - 150
        panelItem.Top = ((Me.Height - panelItem.Height) / 2)
        DGV_ITEM.Height = lblItemProperName.Top - DGV_ITEM.Top

        DGV_ITEM.Columns.Clear()

        DGV_ITEM.Columns.Add("name", "")
        DGV_ITEM.Columns.Add("qty", "")
        DGV_ITEM.Columns.Add("amount", "")
        DGV_ITEM.Columns.Add("price", "")
        DGV_ITEM.Columns.Add("discount", "")

        For i As Integer = 0 To DGV_ITEM.ColumnCount - 1
            DGV_ITEM.Columns(i).Visible = False
        Next
        Dim I_Index As Integer = 0

        DGV_ITEM.Columns("name").Width = lblItemNameHed.Width
        DGV_ITEM.Columns("name").Visible = True
        DGV_ITEM.Columns("name").DisplayIndex = I_Index
        DGV_ITEM.Columns("name").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        I_Index = I_Index + 1

        DGV_ITEM.Columns("qty").Width = lblItemQtyHed.Width
        DGV_ITEM.Columns("qty").Visible = True
        DGV_ITEM.Columns("qty").DisplayIndex = I_Index
        DGV_ITEM.Columns("qty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        I_Index = I_Index + 1

        DGV_ITEM.Columns("price").Width = lblPriceHed.Width
        DGV_ITEM.Columns("price").Visible = True
        DGV_ITEM.Columns("price").DisplayIndex = I_Index
        DGV_ITEM.Columns("price").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        I_Index = I_Index + 1

        DGV_ITEM.Columns("discount").Width = lblItemDiscHed.Width
        DGV_ITEM.Columns("discount").Visible = True
        DGV_ITEM.Columns("discount").DisplayIndex = I_Index
        DGV_ITEM.Columns("discount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        I_Index = I_Index + 1

        DGV_ITEM.Columns("amount").Width = lblItemAmountHed.Width
        DGV_ITEM.Columns("amount").Visible = True
        DGV_ITEM.Columns("amount").DisplayIndex = I_Index
        DGV_ITEM.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

    End Sub
    ''' <summary>
    ''' Lists the maorder lines whose trackid equals the ONO of the current DGV row, so DGV must
    ''' have a current row. It does not reconnect and relies on ImportCon from the last
    ''' Load_DGV_Order. On success the loading panel gives way to panelItem with its shadow. On
    ''' error the panels are hidden and DGV is re-enabled, undoing the disable that DGV_KeyDown did
    ''' before the call.
    ''' </summary>
    Public Sub Load_DGV_OrderItem()
        lblMsg2.Text = "ITEM DETAIL"
        Shadow("message")

        DGV_ITEM.RowTemplate.Height = 28
        Create_DGV_ITEM_column()
        SharedFunctions.FormatDataGridView(DGV_ITEM, SharedFunctions.StyleGrid.Bold, panelItem.BackColor, "Courier New", colorMybaseTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 6)
        ' Alternating rows here are 5 lighter per channel than panelItem's back colour, the
        ' opposite of the main grid, which darkens.
        DGV_ITEM.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(panelItem.BackColor.R + 5, panelItem.BackColor.G + 5, panelItem.BackColor.B + 5))

        Try
            Dim cmd As New OleDbCommand
            cmd = New OleDbCommand
            cmd.Connection = ImportCon
            cmd.CommandText = "select * from maorder where trackid=? "
            ' OleDb binds ? placeholders by position, so the parameter name is ignored and only
            ' the order of AddWithValue calls matters.
            cmd.Parameters.AddWithValue("@trackid", DGV("ONO", DGV.CurrentRow.Index).Value)
            Dim da As OleDbDataAdapter = New OleDbDataAdapter(cmd)
            Dim ds As New DataSet
            da.Fill(ds, "order")
            For Each row As DataRow In ds.Tables("order").Rows
                DGV_ITEM.Rows.Add()
                DGV_ITEM.Rows(DGV_ITEM.Rows.Count - 1).Cells("name").Value = row("item_name")
                ' Format masks are built from the decimals settings: DeciStock 3 gives "0.000", so
                ' a qty of 2.5 shows as 2.500; price, discount and amount use Setting.Deci
                ' instead.
                DGV_ITEM.Rows(DGV_ITEM.Rows.Count - 1).Cells("qty").Value = Format(Val(row("qty")), "0." & New String("0", Setting.DeciStock))
                DGV_ITEM.Rows(DGV_ITEM.Rows.Count - 1).Cells("price").Value = Format(Val(row("rate")), "0." & New String("0", Setting.Deci))
                DGV_ITEM.Rows(DGV_ITEM.Rows.Count - 1).Cells("discount").Value = Format(Val(row("dis")), "0." & New String("0", Setting.Deci))
                DGV_ITEM.Rows(DGV_ITEM.Rows.Count - 1).Cells("amount").Value = Format(Val(row("amount")), "0." & New String("0", Setting.Deci))

            Next
            panelMessage.Visible = False
            panelShadow.Visible = False
            Shadow("item")
            panelItem.Visible = True

        Catch ex As Exception
            MsgBox(ex.ToString)
            panelMessage.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
        End Try
    End Sub
    ''' <summary>
    ''' As in Create_DGV_column, all data columns are added hidden, then the checkbox, msgdate,
    ''' lname, city and amount are shown in that order. The hidden gaid, type, sno, SUBlname,
    ''' SUBadd, SUBcity and rowType cells carry what the clear, delete and voucher code read from a
    ''' ticked or current row.
    ''' </summary>
    Public Sub Create_DGV_Accounts_column()
        DGV_Accounts.Columns.Clear()
        DGV_Accounts.Columns.Add("gaid", "")
        DGV_Accounts.Columns.Add("msgdate", "")
        DGV_Accounts.Columns.Add("recdate", "")
        DGV_Accounts.Columns.Add("type", "")
        DGV_Accounts.Columns.Add("sno", "")
        DGV_Accounts.Columns.Add("amount", "")
        DGV_Accounts.Columns.Add("remark", "")
        DGV_Accounts.Columns.Add("lname", "")
        DGV_Accounts.Columns.Add("city", "")
        DGV_Accounts.Columns.Add("add", "")
        DGV_Accounts.Columns.Add("add1", "")
        DGV_Accounts.Columns.Add("add2", "")
        DGV_Accounts.Columns.Add("phone", "")
        DGV_Accounts.Columns.Add("parnam", "")
        DGV_Accounts.Columns.Add("SUBlname", "")
        DGV_Accounts.Columns.Add("SUBcity", "")
        DGV_Accounts.Columns.Add("SUBadd", "")

        DGV_Accounts.Columns.Add("mr", "")
        DGV_Accounts.Columns.Add("mrname", "")
        DGV_Accounts.Columns.Add("area", "")
        DGV_Accounts.Columns.Add("areaname", "")
        DGV_Accounts.Columns.Add("rout", "")
        DGV_Accounts.Columns.Add("routname", "")
        DGV_Accounts.Columns.Add("trans", "")
        DGV_Accounts.Columns.Add("duedays", "")
        DGV_Accounts.Columns.Add("limit", "")
        DGV_Accounts.Columns.Add("rowType", "")


        For i As Integer = 0 To DGV_Accounts.ColumnCount - 1
            DGV_Accounts.Columns(i).Visible = False
        Next
        Dim I_Index As Integer = 0

        Dim colCheck As DataGridViewColumn = New DataGridViewCheckBoxColumn()
        colCheck.Name = "check"
        DGV_Accounts.Columns.Add(colCheck)

        DGV_Accounts.Columns("check").Visible = True
        DGV_Accounts.Columns("check").Width = 30
        DGV_Accounts.Columns("check").DisplayIndex = I_Index
        I_Index = I_Index + 1

        DGV_Accounts.Columns("msgdate").Width = lblMsgDate.Width
        DGV_Accounts.Columns("msgdate").Visible = True
        DGV_Accounts.Columns("msgdate").DisplayIndex = I_Index
        DGV_Accounts.Columns("msgdate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        I_Index = I_Index + 1

        DGV_Accounts.Columns("lname").Width = lblCustName.Width
        DGV_Accounts.Columns("lname").Visible = True
        DGV_Accounts.Columns("lname").DisplayIndex = I_Index
        DGV_Accounts.Columns("lname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        I_Index = I_Index + 1

        DGV_Accounts.Columns("city").Width = lblAcCity.Width
        DGV_Accounts.Columns("city").Visible = True
        DGV_Accounts.Columns("city").DisplayIndex = I_Index
        DGV_Accounts.Columns("city").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        I_Index = I_Index + 1

        ' The amount column reuses lblAmount's width from the order header, while the accounts
        ' header positions lblGAmount.
        DGV_Accounts.Columns("amount").Width = lblAmount.Width
        DGV_Accounts.Columns("amount").Visible = True
        DGV_Accounts.Columns("amount").DisplayIndex = I_Index
        DGV_Accounts.Columns("amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
    End Sub
    ''' <summary>
    ''' Reads open general_accounts records (status N) and, in one further query, every
    ''' general_accounts_sub record. In the grid, each main row is followed by its own sub rows,
    ''' matched in memory by gaid. Main rows get rowType "main"; sub rows get "sub" and violet
    ''' italic text, and F2 acts only on sub rows.
    ''' </summary>
    Public Sub Load_DGV_Accounts()
        lblMsg1.Text = "LOADING MESSAGES"
        Me.Refresh()
        Shadow("message")
        DataBaseforImport()
        DGV_Accounts.RowTemplate.Height = 28

        Create_DGV_Accounts_column()
        SharedFunctions.FormatDataGridView(DGV_Accounts, SharedFunctions.StyleGrid.Bold, colorMybaseBack, "Courier New", colorMybaseTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 6)
        DGV_Accounts.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R + 5, colorMybaseBack.G + 5, colorMybaseBack.B + 5))
        Me.Refresh()

        Try
            Dim cmd As New OleDbCommand
            cmd = New OleDbCommand
            cmd.Connection = ImportCon
            cmd.CommandText = "select * from general_accounts where status='N' "
            Dim da As OleDbDataAdapter = New OleDbDataAdapter(cmd)
            Dim ds As New DataSet
            da.Fill(ds, "order")

            cmd = New OleDbCommand
            cmd.Connection = ImportCon
            cmd.CommandText = "select * from general_accounts_sub "
            Dim da1 As OleDbDataAdapter = New OleDbDataAdapter(cmd)
            Dim dt1 As New DataTable
            ' All sub records are loaded once, so each main row needs only an in-memory Select
            ' rather than another database round trip.
            da1.Fill(dt1)

            For Each row As DataRow In ds.Tables("order").Rows
                DGV_Accounts.Rows.Add()
                DGV_Accounts.Rows(DGV_Accounts.Rows.Count - 1).Cells("msgdate").Value = Format(Convert.ToDateTime(row("entry_date")), "dd-MM-yyyy")
                DGV_Accounts.Rows(DGV_Accounts.Rows.Count - 1).Cells("lname").Value = row("cust_name")
                DGV_Accounts.Rows(DGV_Accounts.Rows.Count - 1).Cells("city").Value = row("cust_city") & ""
                DGV_Accounts.Rows(DGV_Accounts.Rows.Count - 1).Cells("add").Value = row("cust_add") & ""
                DGV_Accounts.Rows(DGV_Accounts.Rows.Count - 1).Cells("amount").Value = Format(Val(row("advance_amt")), "0.00")
                DGV_Accounts.Rows(DGV_Accounts.Rows.Count - 1).Cells("remark").Value = row("mode") & " " & row("bank_details")
                DGV_Accounts.Rows(DGV_Accounts.Rows.Count - 1).Cells("gaid").Value = row("gaid")
                DGV_Accounts.Rows(DGV_Accounts.Rows.Count - 1).Cells("rowType").Value = "main"

                Dim subrows() As DataRow
                ' The filter concatenates the gaid value unquoted, e.g. "gaid=17", which compares
                ' against a numeric gaid column.
                subrows = dt1.Select("gaid=" & row("gaid"))
                For Each subrow As DataRow In subrows

                    DGV_Accounts.Rows.Add()

                    DGV_Accounts.Rows(DGV_Accounts.Rows.Count - 1).Cells("msgdate").Value = Format(Convert.ToDateTime(subrow("entry_date")), "dd-MM-yyyy")
                    ' A sub row's visible name is its type and number, e.g. gtype ORDER and gno
                    ' 123 show "ORDER --> 123"; the customer's own name goes to SUBlname instead.
                    DGV_Accounts.Rows(DGV_Accounts.Rows.Count - 1).Cells("lname").Value = subrow("gtype") & " --> " & subrow("gno")
                    DGV_Accounts.Rows(DGV_Accounts.Rows.Count - 1).Cells("type").Value = subrow("gtype") & ""
                    DGV_Accounts.Rows(DGV_Accounts.Rows.Count - 1).Cells("sno").Value = subrow("gno") & ""
                    DGV_Accounts.Rows(DGV_Accounts.Rows.Count - 1).Cells("add").Value = ""
                    ' SUBlname, SUBadd and SUBcity copy the parent's customer, so
                    ' Check_MapParty_Voucher can look up the party from a sub row.
                    DGV_Accounts.Rows(DGV_Accounts.Rows.Count - 1).Cells("SUBlname").Value = row("cust_name")
                    DGV_Accounts.Rows(DGV_Accounts.Rows.Count - 1).Cells("SUBadd").Value = row("cust_add")
                    DGV_Accounts.Rows(DGV_Accounts.Rows.Count - 1).Cells("SUBcity").Value = row("cust_city")
                    DGV_Accounts.Rows(DGV_Accounts.Rows.Count - 1).Cells("amount").Value = Format(Val(subrow("advance_amt")), "0.00")
                    DGV_Accounts.Rows(DGV_Accounts.Rows.Count - 1).Cells("remark").Value = subrow("mode") & "  " & subrow("remarks")
                    ' A sub row carries its parent's gaid, so ticking it and pressing clear or
                    ' delete changes the parent record's status.
                    DGV_Accounts.Rows(DGV_Accounts.Rows.Count - 1).Cells("gaid").Value = subrow("gaid")
                    DGV_Accounts.Rows(DGV_Accounts.Rows.Count - 1).Cells("rowType").Value = "sub"

                    DGV_Accounts.Rows(DGV_Accounts.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.BlueViolet
                    DGV_Accounts.Rows(DGV_Accounts.Rows.Count - 1).DefaultCellStyle.Font = New Font("Courier New", 12, FontStyle.Italic)

                Next

            Next
            ' Rows(0) exists only when something was loaded, so an empty result leaves no current
            ' cell.
            If DGV_Accounts.Rows.Count > 0 Then
                DGV_Accounts.CurrentCell = DGV_Accounts.Rows(0).Cells("lname")
            End If
            panelMessage.Visible = False
            panelShadow.Visible = False
            DGV_Accounts.Enabled = True
            DGV_Accounts.Focus()

            ' The handler is called directly, so the footer labels show the first row's details as
            ' soon as loading ends.
            DGV_Accounts_SelectionChanged(DGV_Accounts, New System.EventArgs)

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Copies the Window1 colours into the fields and sizes the form to the main area. It then lays
    ''' out either the order view (panelHeader and DGV) or the accounts view (panelHeaderAccounts
    ''' and DGV_Accounts) and hides the other set. At the end every pop-up panel is centred and
    ''' hidden.
    ''' </summary>
    Public Sub AlignMe()

        Load_Color_From_ColorMenu(ColorMenu.Window1)
        colorMybaseBack = ColorFormBack
        colorMybaseLabelFore = ColorLableFore
        colorMybaseTextFore = ColorTextFore
        colorMybaseSelectedBack = ColorSelectedBack
        colorMybaseSelectedFore = ColorSelectedFore
        ColorMybaseSelectedForeDGV = ColorSelectedForeDGV

        Me.Left = 0
        Me.Top = 0
        Me.Width = mainwidth
        Me.Height = mainheight2 - 1
        Me.BackColor = colorMybaseBack


        If meLoadAs = "order" Then
            lblTitle.Text = "IMPORT ORDER"
            panelHeaderAccounts.Visible = False
            DGV_Accounts.Visible = False
            btnClearMessage.Visible = False
            btnDeleteMessage.Visible = False

            panelHeader.Visible = True
            panelHeader.Top = lblTitle.Height - 1
            panelHeader.Left = 0
            panelHeader.Width = Me.Width
            lblDate.Left = 40
            lblNo.Left = lblDate.Left + lblDate.Width
            lblDays.Left = Me.Width - lblDays.Width - 10
            lblAmount.Left = lblDays.Left - lblAmount.Width
            lblCity.Left = lblAmount.Left - lblCity.Width
            ' lblName takes the width left after the other five header labels and a 50-pixel
            ' margin: on a 1000-pixel form with labels 100, 100, 150, 100 and 100 wide, it gets
            ' 400.
            lblName.Width = (Me.Width) - (lblDate.Width + lblNo.Width + lblCity.Width + lblAmount.Width + lblDays.Width + 50)
            lblName.Left = lblNo.Left + lblNo.Width

            panelFooter.Visible = True
            panelFooter.Left = 0
            panelFooter.Width = Me.Width
            panelFooter.Top = Me.Height - (panelFooter.Height) + 1
            btnDownloadOrder.Visible = True

            DGV.Visible = True
            DGV.Top = panelHeader.Top + panelHeader.Height + 10
            ' Grid height is rounded to whole 28-pixel rows, matching RowTemplate.Height, so no
            ' row is cut off. A footer top of 600 with the header ending at 79 gives (600 - 99) /
            ' 28 = 17.9, rounded to 18 rows or 504 pixels.
            Dim DGVHeight As Integer = Math.Round((panelFooter.Top - (panelHeader.Top + panelHeader.Height + 20)) / 28)
            DGV.Height = DGVHeight * 28
            DGV.Width = Me.Width - 20
            DGV.Left = 10

            DGV.BackgroundColor = colorMybaseBack
            DGV.BorderStyle = BorderStyle.None
        Else
            lblTitle.Text = "MESSAGES FOR ACCOUNTS"
            panelHeader.Visible = False
            DGV.Visible = False
            btnClearMessage.Visible = True
            btnDeleteMessage.Visible = True

            panelHeaderAccounts.Visible = True
            panelHeaderAccounts.Top = lblTitle.Height - 1
            panelHeaderAccounts.Left = 0
            panelHeaderAccounts.Width = Me.Width
            lblMsgDate.Left = 40
            lblCustName.Left = lblMsgDate.Left + lblMsgDate.Width
            lblGAmount.Left = Me.Width - lblGAmount.Width - 10
            lblAcCity.Left = lblGAmount.Left - lblAcCity.Width
            ' The customer-name label spans from the date label's right edge up to the city label.
            lblCustName.Width = lblAcCity.Left - lblCustName.Left

            panelFooter.Visible = True
            panelFooter.Left = 0
            panelFooter.Width = Me.Width
            panelFooter.Top = Me.Height - (panelFooter.Height) + 1
            btnDownloadOrder.Visible = False

            DGV_Accounts.Visible = True
            DGV_Accounts.Top = panelHeaderAccounts.Top + panelHeaderAccounts.Height + 10
            Dim DGVHeight As Integer = Math.Round((panelFooter.Top - (panelHeaderAccounts.Top + panelHeaderAccounts.Height + 20)) / 28)
            DGV_Accounts.Height = DGVHeight * 28
            DGV_Accounts.Width = Me.Width - 20
            DGV_Accounts.Left = 10

            DGV_Accounts.BackgroundColor = colorMybaseBack
            DGV_Accounts.BorderStyle = BorderStyle.None

            Label3.Text = "Remark  :"

        End If


        panelMessage.Left = ((Me.Width - panelMessage.Width) / 2)
        panelMessage.Top = ((Me.Height - panelMessage.Height) / 2)
        panelMessage.Visible = False

        panelAmount.Left = ((Me.Width - panelAmount.Width) / 2)
        panelAmount.Top = ((Me.Height - panelAmount.Height) / 2)
        panelAmount.Visible = False

        panelShadow.Visible = False

        panelItem.Visible = False

    End Sub

    ''' <summary>
    ''' AlignMe runs here, so meLoadAs must be set before the form is shown.
    ''' </summary>
    Private Sub ImportOrderForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        AlignMe()
    End Sub

    ''' <summary>
    ''' Escape closes the form and hands control back to mainform. Enter disables DGV and opens the
    ''' item panel for the current order. F2 disables the grid and footer and opens the amount
    ''' panel, prefilled with the absolute balance: -200 with Deci 2 gives 200.00. txtAmount_KeyDown
    ''' re-enables both.
    ''' </summary>
    Private Sub DGV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGV.KeyDown

        If e.KeyCode = Keys.Escape Then
            Me.Close()
            loadframe()
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()

        ElseIf e.KeyCode = Keys.Enter Then
            DGV.Enabled = False
            Load_DGV_OrderItem()
            DGV_ITEM.Focus()
            DGV_ITEM_SelectionChanged(DGV_ITEM, New System.EventArgs)
            ' Marking Enter as handled stops the grid from also moving down a row, which would
            ' change the current row that the item panel and its Enter handler read.
            e.Handled = True

        ElseIf e.KeyCode = Keys.F2 Then
            DGV.Enabled = False
            panelFooter.Enabled = False
            Shadow("amount")
            txtAmount.Text = Format(Math.Abs(Val(DGV("ADV_amount", DGV.CurrentRow.Index).Value)), "0." & New String("0", Setting.Deci))
            txtAmount.Focus()

        End If

    End Sub

    ''' <summary>
    ''' Character codes: 43 is "+", 45 "-", 32 space, 42 "*" and 47 "/". Plus ticks, minus unticks
    ''' and space toggles the current row, and each then moves to the next row's checkbox unless on
    ''' the last row. Asterisk ticks every row and slash clears every row. Plus, space and asterisk
    ''' skip rows with red text; minus and slash do not.
    ''' </summary>
    Private Sub DGV_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DGV.KeyPress
        Dim KeyAscii As Integer = Asc(e.KeyChar)

        If KeyAscii = 43 And DGV.Rows(DGV.CurrentRow.Index).DefaultCellStyle.ForeColor <> Color.Red Then
            DGV("check", DGV.CurrentRow.Index).Value = True
            If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                DGV.Focus()
            End If
        End If

        If KeyAscii = 45 Then
            ' Unticking is allowed on red rows too, so any tick on them can always be removed.
            DGV("check", DGV.CurrentRow.Index).Value = False
            If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                DGV.Focus()
            End If
        End If

        If KeyAscii = 32 And DGV.Rows(DGV.CurrentRow.Index).DefaultCellStyle.ForeColor <> Color.Red Then
            ' An untouched checkbox holds Nothing, which does not compare equal to True, so the
            ' first toggle ticks it.
            If DGV("check", DGV.CurrentRow.Index).Value = True Then
                DGV("check", DGV.CurrentRow.Index).Value = False
            Else
                DGV("check", DGV.CurrentRow.Index).Value = True
            End If
            If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                DGV.Focus()
            End If
        End If

        If KeyAscii = 42 Then
            For i = 0 To DGV.Rows.Count - 1
                If DGV.Rows(i).DefaultCellStyle.ForeColor <> Color.Red Then
                    DGV.Rows(i).Cells("check").Value = True
                End If
            Next
        ElseIf KeyAscii = 47 Then
            For i = 0 To DGV.Rows.Count - 1
                DGV.Rows(i).Cells("check").Value = False
            Next
        End If
    End Sub

    ''' <summary>
    ''' A click anywhere in the grid toggles the current row's tick, not just a click on the
    ''' checkbox; red rows are left unchanged.
    ''' </summary>
    Private Sub DGV_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV.Click
        If DGV.Rows(DGV.CurrentRow.Index).DefaultCellStyle.ForeColor <> Color.Red Then
            If DGV("check", DGV.CurrentRow.Index).Value = True Then
                DGV("check", DGV.CurrentRow.Index).Value = False
            Else
                DGV("check", DGV.CurrentRow.Index).Value = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the current row's hidden address and MR name, and its city, in the footer labels.
    ''' </summary>
    Private Sub DGV_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV.SelectionChanged
        lblCustAddress.Text = DGV("add", DGV.CurrentRow.Index).Value
        lblCustCity.Text = DGV("city", DGV.CurrentRow.Index).Value
        lblMr.Text = DGV("mrname", DGV.CurrentRow.Index).Value
    End Sub

    ''' <summary>
    ''' Escape closes the item panel and its shadow and returns control to DGV. Enter splits the
    ''' current order number at hyphens and opens an order page in the default browser, using the
    ''' first two parts as order ID and order type; 1045-W gives 1045 and W. Because ordno(1) is
    ''' read, the order number needs at least one hyphen.
    ''' </summary>
    Private Sub DGV_ITEM_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGV_ITEM.KeyDown
        If e.KeyCode = Keys.Escape Then
            panelItem.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        ElseIf e.KeyCode = Keys.Enter Then

            Dim ordno() As String = Split(DGV("orderno", DGV.CurrentRow.Index).Value, "-")
            Dim OR1 As String = ordno(0)
            Dim OR2 As String = ordno(1)
            Process.Start("http://orders.example/new/Front/ViewEdit_Order.php?visit=trueall&orderID=" & OR1 & "&OrderType=" & OR2)
        End If
    End Sub

    ''' <summary>
    ''' Shows the full name of the selected item below the item grid.
    ''' </summary>
    Private Sub DGV_ITEM_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV_ITEM.SelectionChanged
        lblItemProperName.Text = DGV_ITEM("name", DGV_ITEM.CurrentRow.Index).Value
    End Sub

    ''' <summary>
    ''' Escape leaves the form as DGV_KeyDown does. F2 on a sub row opens the amount panel,
    ''' prefilled with that row's absolute amount. And evaluates both sides, so any key other than
    ''' Escape reads the rowType of the current row.
    ''' </summary>
    Private Sub DGV_Accounts_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGV_Accounts.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            loadframe()
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
        ElseIf e.KeyCode = Keys.F2 And DGV_Accounts("rowType", DGV_Accounts.CurrentRow.Index).Value = "sub" Then
            DGV_Accounts.Enabled = False
            panelFooter.Enabled = False
            Shadow("amount")
            txtAmount.Text = Format(Math.Abs(Val(DGV_Accounts("amount", DGV_Accounts.CurrentRow.Index).Value)), "0." & New String("0", Setting.Deci))
            txtAmount.Focus()
        End If
    End Sub
    ''' <summary>
    ''' Shows the panel named by nm ("message", "item" or "amount") and places panelShadow, sized
    ''' like it, 15 pixels right and down as a drop shadow. panelShadow is shared by all three, so
    ''' closing code hides it together with its panel; any other nm does nothing.
    ''' </summary>
    Private Sub Shadow(ByVal nm As String)
        If nm = "message" Then
            panelMessage.Visible = True
            panelShadow.Width = panelMessage.Width
            panelShadow.Height = panelMessage.Height
            panelShadow.Left = panelMessage.Left + 15
            panelShadow.Top = panelMessage.Top + 15
            panelShadow.Visible = True
            ' Refresh paints the panel at once, before the long-running query that usually
            ' follows.
            Me.Refresh()

        ElseIf nm = "item" Then
            panelItem.Visible = True
            panelShadow.Width = panelItem.Width
            panelShadow.Height = panelItem.Height
            panelShadow.Left = panelItem.Left + 15
            panelShadow.Top = panelItem.Top + 15
            panelShadow.Visible = True
            Me.Refresh()

        ElseIf nm = "amount" Then
            panelAmount.Visible = True
            panelShadow.Width = panelAmount.Width
            panelShadow.Height = panelAmount.Height
            panelShadow.Left = panelAmount.Left + 15
            panelShadow.Top = panelAmount.Top + 15
            panelShadow.Visible = True
            Me.Refresh()
        End If

    End Sub

    ''' <summary>
    ''' Collects the ONO of every ticked row and counts them. It then reads the distinct customers,
    ''' MR names and item names of those orders and hands them to MapPartyForm, leaving this form
    ''' disabled. With nothing ticked, it re-enables the form and asks for a selection.
    ''' </summary>
    Private Sub btnDownloadOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownloadOrder.Click
        Me.Enabled = False
        Shadow("message")
        ' The list starts with "0" so each ONO can be appended after a comma: ticked ONOs 12 and
        ' 15 give "0,12,15". Val makes each appended entry numeric.
        Dim qty As String = "0"
        Dim A As Integer = 0
        For i = 0 To DGV.Rows.Count - 1
            If DGV("check", i).Value = True Then
                qty = qty & "," & Val(DGV("ONO", i).Value)
                A = A + 1
            End If
        Next

        If A > 0 Then
            Dim DT As New DataTable
            Dim TH As String = "select customer_name,address,city from f_order_master where ono in(" & qty & ") group by customer_name,address,city"
            Dim da4 As OleDbDataAdapter = New OleDbDataAdapter(TH, ImportCon)
            da4.Fill(DT)

            Dim MR As New DataTable
            TH = "select EMPLOYEE_name from f_order_master where ono in(" & qty & ") group by employee_name"
            Dim da5 As OleDbDataAdapter = New OleDbDataAdapter(TH, ImportCon)
            da5.Fill(MR)


            Dim IV As New DataTable
            TH = "select item_name from maorder where trackid in(" & qty & ") group by item_name"
            Dim da2 As OleDbDataAdapter = New OleDbDataAdapter(TH, ImportCon)
            da2.Fill(IV)

            Me.Enabled = False

            ' meLoadAs tells MapPartyForm which form called it; the form is shown before its
            ' tables are assigned and Load_DGV_Order is called.
            MapPartyForm.meLoadAs = Me.Name
            MapPartyForm.Show()
            MapPartyForm.myMrTable = MR
            MapPartyForm.myItemTable = IV
            MapPartyForm.Load_DGV_Order(DT)
            MapPartyForm.DGV.Focus()

        Else
            Me.Enabled = True
            MsgBox("Please Select at Least One Record")
            DGV.Focus()
        End If
        ' The loading panel is hidden on both branches.
        panelMessage.Visible = False
        panelShadow.Visible = False
    End Sub

    ''' <summary>
    ''' Sets status Y on the general_accounts record of every ticked row, using ImportCon from the
    ''' last load. It reloads only if at least one record changed; the reload keeps only status N
    ''' rows, so cleared records drop out.
    ''' </summary>
    Private Sub btnClearMessage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearMessage.Click
        Dim Allcearwork As Boolean = False
        For i = 0 To DGV_Accounts.Rows.Count - 1
            If DGV_Accounts("check", i).Value = True Then
                Dim cmdupdatevch As OleDbCommand = New OleDbCommand
                cmdupdatevch.Connection = ImportCon
                cmdupdatevch.CommandText = "update general_accounts set status='Y' where gaid=?"
                cmdupdatevch.Parameters.AddWithValue("@gaid", DGV_Accounts("gaid", i).Value)
                cmdupdatevch.ExecuteNonQuery()
                Allcearwork = True
            End If
        Next
        If Allcearwork Then Call Load_DGV_Accounts()
    End Sub

    ''' <summary>
    ''' Works like clearing, but sets status D, so deleted records also drop out of the reloaded
    ''' list.
    ''' </summary>
    Private Sub btnDeleteMessage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteMessage.Click
        Dim Allcearwork As Boolean = False
        For i = 0 To DGV_Accounts.Rows.Count - 1
            If DGV_Accounts("check", i).Value = True Then
                Dim cmdupdatevch As OleDbCommand = New OleDbCommand
                cmdupdatevch.Connection = ImportCon
                cmdupdatevch.CommandText = "update general_accounts set status='D' where gaid=?"
                cmdupdatevch.Parameters.AddWithValue("@gaid", DGV_Accounts("gaid", i).Value)
                cmdupdatevch.ExecuteNonQuery()
                Allcearwork = True
            End If
        Next
        If Allcearwork Then Call Load_DGV_Accounts()
    End Sub
    ''' <summary>
    ''' Filled by Check_MapParty_Voucher from the mapped ledger and read by CREATE_VOUCHER; an empty
    ''' myPartyCode_Voucher makes CREATE_VOUCHER open a voucher with no lines.
    ''' </summary>
    Public myPartyCode_Voucher As String
    Public myPartyName_Voucher As String
    Public myPartyBalance_Voucher As Double
    Public myPartyBalType_Voucher As String
    Public myPartyOrdno_Voucher As String
    ''' <summary>
    ''' Takes customer name, address and city from the current row and looks for a mapped ledger in
    ''' the program's own database. In accounts mode it reads the SUB columns, since F2 there runs
    ''' only on sub rows. If no mapping is found, it loads that customer from the import source and
    ''' opens MapPartyForm in "_Voucher" mode, leaving this form disabled. Otherwise it stores the
    ''' ledger fields and calls CREATE_VOUCHER.
    ''' </summary>
    Public Sub Check_MapParty_Voucher()
        Me.Enabled = False
        lblMsg1.Text = "CHECKING LEDGER"
        lblMsg2.Text = ""
        Shadow("message")

        Dim SQL1 As String = String.Empty
        Dim da As New OleDbDataAdapter
        Dim mapName As String
        Dim mapAdd As String
        Dim mapCity As String

        If meLoadAs = "accounts" Then
            mapName = DGV_Accounts("SUBlname", DGV_Accounts.CurrentRow.Index).Value & ""
            mapAdd = DGV_Accounts("SUBadd", DGV_Accounts.CurrentRow.Index).Value & ""
            mapCity = DGV_Accounts("SUBcity", DGV_Accounts.CurrentRow.Index).Value & ""
        Else
            mapName = DGV("lname", DGV.CurrentRow.Index).Value & ""
            mapAdd = DGV("add", DGV.CurrentRow.Index).Value & ""
            mapCity = DGV("city", DGV.CurrentRow.Index).Value & ""
        End If
        ' The three ? placeholders bind by position to the name, address and city parameters added
        ' below, in that order.
        SQL1 = "select m.mypartycode,l.lname,l.balance,l.baltype,l.ordno from mapparty m,ledgername l where m.mappartyname=? and m.mappartyadd=? and m.mappartycity=? and l.id=m.mypartycode"

        Dim Mycon As New OleDbConnection
        Mycon.ConnectionString = connectionString
        Mycon.Open()

        da = New OleDbDataAdapter(SQL1, Mycon)
        da.SelectCommand.Parameters.AddWithValue("@name", mapName)
        da.SelectCommand.Parameters.AddWithValue("@add", mapAdd)
        da.SelectCommand.Parameters.AddWithValue("@city", mapCity)
        Dim ds As New DataSet
        da.Fill(ds, "mapParty")

        Mycon.Close()

        ' DataSet table lookup ignores case when only one table matches, so "mapparty" finds the
        ' "mapParty" table filled above.
        If ds.Tables("mapparty").Rows.Count = 0 Then
            Dim dd As New DataTable
            Dim mapKey As Object

            If meLoadAs = "accounts" Then
                ' Aliases give the accounts query the same customer_name, address and city columns
                ' as the order query, which is what MapPartyForm.Load_DGV_Order receives; the IN
                ' list holds the single bound key.
                SQL1 = "select cust_name as customer_name,cust_add as address,cust_city as city from general_accounts where gaid in(?) group by cust_name,cust_add,cust_city"
                mapKey = DGV_Accounts("gaid", DGV_Accounts.CurrentRow.Index).Value
            Else
                SQL1 = "select customer_name,address,city from f_order_master where ono in(?) group by customer_name,address,city"
                mapKey = DGV("ONO", DGV.CurrentRow.Index).Value
            End If

            Dim da1 As OleDbDataAdapter = New OleDbDataAdapter(SQL1, ImportCon)
            da1.SelectCommand.Parameters.AddWithValue("@id", mapKey)
            da1.Fill(dd)
            Me.Enabled = False
            MapPartyForm.meLoadAs = Me.Name & "_Voucher"
            MapPartyForm.Show()
            MapPartyForm.Load_DGV_Order(dd)
            MapPartyForm.DGV.Focus()
            panelMessage.Visible = False
            panelShadow.Visible = False
            Exit Sub
        End If

        ' When several mappings match, only the first row is used.
        With ds.Tables("mapparty").Rows(0)
            myPartyCode_Voucher = .Item("mypartycode")
            myPartyName_Voucher = .Item("lname")
            myPartyBalance_Voucher = .Item("balance")
            myPartyBalType_Voucher = .Item("baltype")
            myPartyOrdno_Voucher = .Item("ordno")
        End With

        CREATE_VOUCHER()
        panelMessage.Visible = False
        panelShadow.Visible = False
    End Sub
    ''' <summary>
    ''' Opens a new receipt VoucherEntryForm in the next newVchForm slot and tells it to return to
    ''' this form. With a mapped party, it adds one credit line for the amount typed into txtAmount,
    ''' carrying party code, name, ledger order number, balance and audit fields. It also copies the
    ''' order reference into the voucher's second remark. Without a mapped party, it only focuses
    ''' the date.
    ''' </summary>
    Public Sub CREATE_VOUCHER()
        Me.Enabled = False
        VFindex = VFindex + 1
        newVchForm(VFindex) = New VoucherEntryForm
        newVchForm(VFindex).meCallFrom = Me
        ' meFocusTo is DGV in both modes, including accounts mode.
        newVchForm(VFindex).meFocusTo = Me.DGV
        newVchForm(VFindex).meNewModify = "new"
        newVchForm(VFindex).meLoadAs = Me.Name
        newVchForm(VFindex).meVoucherBook = "RECEIPT"
        newVchForm(VFindex).Show()

        If myPartyCode_Voucher <> String.Empty Then
            newVchForm(VFindex).dtVoucher.Rows.Add()
            newVchForm(VFindex).dtVoucher.Rows(newVchForm(VFindex).dtVoucher.Rows.Count - 1)("cd") = "Cr"
            newVchForm(VFindex).dtVoucher.Rows(newVchForm(VFindex).dtVoucher.Rows.Count - 1)("vchno") = ""
            newVchForm(VFindex).dtVoucher.Rows(newVchForm(VFindex).dtVoucher.Rows.Count - 1)("voucher") = newVchForm(VFindex).myVoucherNo
            newVchForm(VFindex).dtVoucher.Rows(newVchForm(VFindex).dtVoucher.Rows.Count - 1)("pcode") = myPartyCode_Voucher
            newVchForm(VFindex).dtVoucher.Rows(newVchForm(VFindex).dtVoucher.Rows.Count - 1)("ordno") = myPartyOrdno_Voucher
            newVchForm(VFindex).dtVoucher.Rows(newVchForm(VFindex).dtVoucher.Rows.Count - 1)("pname") = myPartyName_Voucher
            ' The save reads the first line's city (the ledger's, as the screen's own lines carry it).
            newVchForm(VFindex).dtVoucher.Rows(newVchForm(VFindex).dtVoucher.Rows.Count - 1)("city") = dtLedger.Select("id='" & myPartyCode_Voucher.Replace("'", "''") & "'").Select(Function(l) l("city") & String.Empty).FirstOrDefault() & String.Empty
            newVchForm(VFindex).dtVoucher.Rows(newVchForm(VFindex).dtVoucher.Rows.Count - 1)("e_date") = newVchForm(VFindex).txtDate.Text
            newVchForm(VFindex).dtVoucher.Rows(newVchForm(VFindex).dtVoucher.Rows.Count - 1)("debit") = 0
            ' txtAmount_KeyDown reaches this path only when Val(txtAmount.Text) is above 0.
            newVchForm(VFindex).dtVoucher.Rows(newVchForm(VFindex).dtVoucher.Rows.Count - 1)("credit") = Val(txtAmount.Text)
            newVchForm(VFindex).dtVoucher.Rows(newVchForm(VFindex).dtVoucher.Rows.Count - 1)("pcode1") = ""
            newVchForm(VFindex).dtVoucher.Rows(newVchForm(VFindex).dtVoucher.Rows.Count - 1)("ceby") = currentuserID
            newVchForm(VFindex).dtVoucher.Rows(newVchForm(VFindex).dtVoucher.Rows.Count - 1)("cedt") = Today.Date
            newVchForm(VFindex).dtVoucher.Rows(newVchForm(VFindex).dtVoucher.Rows.Count - 1)("cmby") = currentuserID
            newVchForm(VFindex).dtVoucher.Rows(newVchForm(VFindex).dtVoucher.Rows.Count - 1)("cmbdt") = Today.Date
            newVchForm(VFindex).dtVoucher.Rows(newVchForm(VFindex).dtVoucher.Rows.Count - 1)("e_no") = 0
            newVchForm(VFindex).dtVoucher.Rows(newVchForm(VFindex).dtVoucher.Rows.Count - 1)("eno") = 1
            newVchForm(VFindex).dtVoucher.Rows(newVchForm(VFindex).dtVoucher.Rows.Count - 1)("book") = "R"
            newVchForm(VFindex).dtVoucher.Rows(newVchForm(VFindex).dtVoucher.Rows.Count - 1)("type") = " C"

            newVchForm(VFindex).dtVoucher.Rows(newVchForm(VFindex).dtVoucher.Rows.Count - 1)("remark") = ""


            If meLoadAs = "accounts" Then
                ' Only message rows of type ORDER carry an order number in sno; other sub rows get
                ' an empty reference.
                If DGV_Accounts("type", DGV_Accounts.CurrentRow.Index).Value = "ORDER" Then
                    newVchForm(VFindex).dtVoucher.Rows(newVchForm(VFindex).dtVoucher.Rows.Count - 1)("remark1") = DGV_Accounts("sno", DGV_Accounts.CurrentRow.Index).Value
                Else
                    newVchForm(VFindex).dtVoucher.Rows(newVchForm(VFindex).dtVoucher.Rows.Count - 1)("remark1") = ""
                End If
            Else
                newVchForm(VFindex).dtVoucher.Rows(newVchForm(VFindex).dtVoucher.Rows.Count - 1)("remark1") = DGV("orderno", DGV.CurrentRow.Index).Value
            End If

            newVchForm(VFindex).dtVoucher.Rows(newVchForm(VFindex).dtVoucher.Rows.Count - 1)("chqno") = ""
            newVchForm(VFindex).dtVoucher.Rows(newVchForm(VFindex).dtVoucher.Rows.Count - 1)("balance") = myPartyBalance_Voucher
            newVchForm(VFindex).dtVoucher.Rows(newVchForm(VFindex).dtVoucher.Rows.Count - 1)("baltype") = myPartyBalType_Voucher

            If meLoadAs = "accounts" Then
                If DGV_Accounts("type", DGV_Accounts.CurrentRow.Index).Value = "ORDER" Then
                    newVchForm(VFindex).txtRemark2.Text = DGV_Accounts("sno", DGV_Accounts.CurrentRow.Index).Value
                Else
                    newVchForm(VFindex).txtRemark2.Text = ""
                End If
            Else
                newVchForm(VFindex).txtRemark2.Text = DGV("orderno", DGV.CurrentRow.Index).Value

            End If

            newVchForm(VFindex).funListUpdate("1")
            newVchForm(VFindex).txtCD.Focus()
        Else
            newVchForm(VFindex).txtDate.Focus()
        End If

    End Sub
    Private Sub txtAmount_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAmount.Enter
        txtAmount.ForeColor = Color.White
        txtAmount.BackColor = Color.DarkGreen
    End Sub

    Private Sub txtAmount_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAmount.Leave
        txtAmount.BackColor = panelAmount.BackColor
        txtAmount.ForeColor = Color.Blue
    End Sub

    ''' <summary>
    ''' Enter with an amount above 0 closes the panel, re-enables the active grid and the footer,
    ''' and starts the party check. Escape, or Enter with 0, closes the panel and refocuses the
    ''' grid. Enter with a negative amount matches neither branch and leaves the panel open.
    ''' </summary>
    Private Sub txtAmount_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtAmount.KeyDown
        If e.KeyCode = Keys.Enter And Val(txtAmount.Text) > 0 Then
            panelAmount.Visible = False
            panelShadow.Visible = False
            If meLoadAs = "accounts" Then DGV_Accounts.Enabled = True Else DGV.Enabled = True
            panelFooter.Enabled = True
            Check_MapParty_Voucher()

        ElseIf e.KeyCode = Keys.Escape Or (e.KeyCode = Keys.Enter And Val(txtAmount.Text) = 0) Then
            panelAmount.Visible = False
            panelShadow.Visible = False
            If meLoadAs = "accounts" Then DGV_Accounts.Enabled = True Else DGV.Enabled = True
            panelFooter.Enabled = True
            If meLoadAs = "accounts" Then DGV_Accounts.Focus() Else DGV.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Shows the current row's address, city and remark. CurrentRow can be Nothing while the grid
    ''' is cleared and rebuilt; the empty Catch then leaves the labels as they were.
    ''' </summary>
    Private Sub DGV_Accounts_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DGV_Accounts.SelectionChanged
        Try
            lblCustAddress.Text = DGV_Accounts("add", DGV_Accounts.CurrentRow.Index).Value & ""
            lblCustCity.Text = DGV_Accounts("city", DGV_Accounts.CurrentRow.Index).Value & ""
            lblMr.Text = DGV_Accounts("remark", DGV_Accounts.CurrentRow.Index).Value & ""
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' For each ticked order with a party mapping in the program's database, it opens a sale order
    ''' form, fills it from the order and its maorder lines, saves it and closes it. Afterwards the
    ''' order's F_order_master status is set to D in the import source, whether or not a mapping was
    ''' found. As an Async Sub it cannot be awaited, and the wait form closes only after the last
    ''' order.
    ''' </summary>
    Public Async Sub Download_Order()
        ' Closing before showing resets the wait shadow if an earlier run left it open.
        WaitShadow.Close()
        WaitShadow.Show()
        pleasewaitform.lblMsg1.Text = "DOWNLODING ORDER"
        WaitShadow.ShadoAlign(pleasewaitform)
        WaitShadow.Refresh()
        pleasewaitform.Refresh()
        ' ImportCon1 reads the mapping tables in the program's own database, while item lines and
        ' the status update go through ImportCon.
        Dim ImportCon1 As New OleDbConnection

        ImportCon1.ConnectionString = connectionString
        ImportCon1.Open()

        For i = 0 To DGV.Rows.Count - 1
            If DGV("check", i).Value = True Then

                Dim sql As String = "select mypartycode from mapparty where mappartyname=? and mappartyadd=? and mappartycity=? "
                Dim da As OleDbDataAdapter = New OleDbDataAdapter(sql, ImportCon1)
                da.SelectCommand.Parameters.AddWithValue("@name", DGV("lname", i).Value & "")
                da.SelectCommand.Parameters.AddWithValue("@add", DGV("add", i).Value & "")
                da.SelectCommand.Parameters.AddWithValue("@city", DGV("city", i).Value & "")
                Dim dds As New DataSet
                da.Fill(dds, "map")

                If dds.Tables("map").Rows.Count > 0 Then

                    With dds.Tables("map").Rows(0)
                        sql = "select mymrcode from mapmr where mapmrname=? "

                        Dim da3 As OleDbDataAdapter = New OleDbDataAdapter(sql, ImportCon1)
                        da3.SelectCommand.Parameters.AddWithValue("@mrname", DGV("mrname", i).Value & "")
                        Dim dss1 As New DataSet
                        da3.Fill(dss1, "mr")

                        ' TFindex names the slot for the new transaction form; it is decremented
                        ' after the save, so the next order reuses the same slot.
                        TFindex = TFindex + 1
                        newTranForm(TFindex) = New transactionform
                        mdistype(TFindex) = "V"
                        disType1(TFindex) = "V"
                        disType2(TFindex) = "5"
                        transactionType(TFindex) = " SALE ORDER"
                        newTranForm(TFindex).MyCheckTransaction = "new"
                        newTranForm(TFindex).myMenuMainform = "newSalOrdermenu_click"
                        newTranForm(TFindex).MyTransTitle = " SALE ORDER"
                        newTranForm(TFindex).MeAsChallan = True
                        newTranForm(TFindex).meAutoReSave = "yes"
                        newTranForm(TFindex).myBaseLoad()
                        newTranForm(TFindex).Show()
                        newTranForm(TFindex).Refresh()

                        ' The form stays disabled while its fields are filled in code, so
                        ' keystrokes cannot reach it.
                        newTranForm(TFindex).Enabled = False
                        newTranForm(TFindex).Focus()

                        ' The grid holds dd-MM-yyyy text; Convert.ToDateTime parses it under the
                        ' current culture before it is formatted again.
                        newTranForm(TFindex).txtBillDate.Text = Format(Convert.ToDateTime(DGV("orderdate", i).Value), "dd-MM-yyyy")
                        newTranForm(TFindex).MyTranOtherDetails.MyDueDays = Val(DGV("duedays", i).Value)
                        newTranForm(TFindex).MyTranOtherDetails.MyOrderNo = DGV("orderno", i).Value

                        ' The MR is set only when the order's MR name has a mapping.
                        If dss1.Tables("mr").Rows.Count > 0 Then
                            newTranForm(TFindex).MyPartyMr = dss1.Tables("mr").Rows(0)("mymrcode")
                            newTranForm(TFindex).Get_MrDetail(dss1.Tables("mr").Rows(0)("mymrcode"))
                        End If

                        newTranForm(TFindex).Get_LedgerDetail(.Item("mypartycode"))
                        newTranForm(TFindex).Update_ModifyBill_datepartybillnosalman()

                        sql = "select * from maorder where trackid=?"
                        Dim da1 As OleDbDataAdapter = New OleDbDataAdapter(sql, ImportCon)
                        da1.SelectCommand.Parameters.AddWithValue("@trackid", DGV("ONO", i).Value)
                        Dim ds1 As New DataSet
                        da1.Fill(ds1, "item")

                        If ds1.Tables("item").Rows.Count > 0 Then

                            pleasewaitform.lblMsg2.Text = "NO. : " & DGV("orderno", i).Value
                            pleasewaitform.Refresh()

                            ' Items are entered from row 0 after one empty row is added; each
                            ' saved item advances RowIndex to the next row.
                            newTranForm(TFindex).RowIndex = 0
                            newTranForm(TFindex).DGV.Rows.Add()

                            For Each rowitem As DataRow In ds1.Tables("item").Rows
                                sql = "select myitemcode from mapitem where mapitemname=?  "
                                Dim da2 As OleDbDataAdapter = New OleDbDataAdapter(sql, ImportCon1)
                                da2.SelectCommand.Parameters.AddWithValue("@itemname", rowitem("item_name") & "")
                                Dim dss2 As New DataSet
                                da2.Fill(dss2, "map")
                                ' Items without a mapping are skipped, so the saved order can have
                                ' fewer lines than maorder holds.
                                If dss2.Tables("map").Rows.Count > 0 Then
                                    With dss2.Tables("map").Rows(0)
                                        newTranForm(TFindex).MyItemCode = Val(.Item("myitemcode"))
                                        newTranForm(TFindex).update_itemdetail(False)
                                        newTranForm(TFindex).txtItemQty.Text = Format(Val(rowitem("qty")), "0." & New String("0", Setting.DeciStock))
                                        newTranForm(TFindex).txtItemRate.Text = Format(Val(rowitem("rate")), "0." & New String("0", Setting.Deci))
                                        newTranForm(TFindex).SaveItemInDis(False)
                                        newTranForm(TFindex).RowIndex += 1

                                    End With

                                End If

                            Next
                        End If

                        ' Awaiting the save holds the loop on this order until the save completes,
                        ' while the UI thread keeps processing messages.
                        Await newTranForm(TFindex).btnSaveBill_Click(newTranForm(TFindex).btnSaveBill, New EventArgs)

                        newTranForm(TFindex).Close()
                        TFindex = TFindex - 1

                    End With
                End If

                Dim cmdupdatevch As New OleDbCommand
                cmdupdatevch = New OleDbCommand
                cmdupdatevch.Connection = ImportCon
                ' This update runs for every ticked row, outside the mapping check above.
                cmdupdatevch.CommandText = "update F_order_master set order_status='D' WHERE ono=?"
                cmdupdatevch.Parameters.AddWithValue("@a", DGV("ONO", i).Value)
                cmdupdatevch.ExecuteNonQuery()
            End If
        Next
        ImportCon1.Close()
        pleasewaitform.Close()
        WaitShadow.Close()
        Me.Enabled = True
        DGV.Focus()

    End Sub
End Class
