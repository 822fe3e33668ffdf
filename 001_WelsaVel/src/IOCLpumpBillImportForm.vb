''' <summary>
''' Import Sale From Automation: lists the pump automation's dispensing records (transactionS on
''' the automation server named in COMPDATA_AUTOMATION.TXT) of the period, each with the bill that
''' already holds it (dis.rem4 keeps the record's id) or PENDING. Enter on a pending record opens a
''' new sale bill with it as the fuel line, as IOCLImportInTransactionForm adds one to an open bill.
''' </summary>
Public Class IOCLpumpBillImportForm

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub IOCLpumpBillImportForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Width = mainwidth
        Me.Height = mainheight2 - 1
        Me.Left = 0
        Me.Top = 0
        Panel2.Top = lblTitle.Height
        Panel2.Width = Me.Width
        DGV.Top = Panel2.Top + Panel2.Height
        DGV.Width = Me.Width
        DGV.Height = Me.Height - DGV.Top - 5
        txtDateFrom.Text = Format(Today, "dd-MM-yyyy")
        txtDateTo.Text = Format(Today, "dd-MM-yyyy")
        FormatDataGridView(DGV, StyleGrid.Bold, Me.BackColor, "Courier New", Color.Blue, Color.Black, Color.White, 4)
        DGV.Columns.Clear()
        For Each col() As String In {New String() {"timestamp", "Date & Time"}, New String() {"pump", "Pump"}, New String() {"nozzle", "Nozzle"},
                                     New String() {"product_name", "Product Name"}, New String() {"base_price", "Rate"}, New String() {"quantity", "Qty"},
                                     New String() {"sale", "Amount"}, New String() {"billno", "Bill No."}, New String() {"id", "id"}}
            DGV.Columns.Add(col(0), col(1))
            DGV.Columns(col(0)).Width = IIf(col(0) = "timestamp", 250, IIf(col(0) = "pump" Or col(0) = "nozzle", 80, 150))
        Next
        For Each c As String In {"pump", "nozzle", "base_price", "quantity", "sale"}
            DGV.Columns(c).DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Next
        DGV.Columns("id").Visible = False
        DGV.ColumnHeadersVisible = True
    End Sub

    Private Sub txtDate_Enter(sender As Object, e As EventArgs) Handles txtDateFrom.Enter, txtDateTo.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub txtDate_Leave(sender As Object, e As EventArgs) Handles txtDateFrom.Leave, txtDateTo.Leave
        sender.BackColor = Color.WhiteSmoke
        sender.ForeColor = Color.Blue
    End Sub

    Private Sub txtDate_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDateFrom.KeyDown, txtDateTo.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            Dim d As Date
            If Not Date.TryParseExact(sender.Text, "dd-MM-yyyy", Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, d) Then
                MsgBox("Invalid Date", MsgBoxStyle.Critical)
            ElseIf sender Is txtDateFrom Then
                txtDateTo.Focus()
            Else
                Load_Sales()
            End If
        ElseIf e.KeyCode = Keys.Escape Then
            Me.Close()
            loadframe()
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Reads the automation's records of the period (positive quantity, a product name) and marks
    ''' each with the bill number whose dis row holds its id in rem4.
    ''' </summary>
    Public Sub Load_Sales()
        Dim dateFrom As Date = Date.ParseExact(txtDateFrom.Text, "dd-MM-yyyy", Globalization.CultureInfo.InvariantCulture)
        Dim dateTo As Date = Date.ParseExact(txtDateTo.Text, "dd-MM-yyyy", Globalization.CultureInfo.InvariantCulture)
        Dim sales As New DataTable
        Try
            ' The settings file has four lines in this order: server, database, user id, password.
            FileOpen(41, My.Application.Info.DirectoryPath & "\COMPDATA_AUTOMATION.TXT", OpenMode.Input)
            ServerPath = LineInput(41)
            ServerDataBase = LineInput(41)
            ServerUserId = LineInput(41)
            ServerUserPass = LineInput(41)
            FileClose(41)
            Using cn As New OleDb.OleDbConnection("Provider=SQLOLEDB;Data Source=" & ServerPath & ";Initial Catalog=" & ServerDataBase & ";uid=" & ServerUserId & ";password=" & ServerUserPass)
                Dim cmd As New OleDb.OleDbCommand("select * from transactionS where quantity>0 and (product_name<>'' and product_name is not null) and timestamp>=? and timestamp<? order by timestamp", cn)
                cmd.Parameters.AddWithValue("@df", dateFrom)
                cmd.Parameters.AddWithValue("@dt", dateTo.AddDays(1))
                Dim da As New OleDb.OleDbDataAdapter(cmd)
                da.Fill(sales)
            End Using
        Catch ex As Exception
            FileClose(41)
            MsgBox("Automation is Not Connected...., Please check Carefully" & vbCrLf & ex.Message)
            Return
        End Try

        Dim billed As New Dictionary(Of String, String)
        Using cn As New OleDb.OleDbConnection(CompanyModule.connectionString)
            Dim dt As New DataTable
            Dim da As New OleDb.OleDbDataAdapter("select rem4,vcn from dis where rem4<>''", cn)
            da.Fill(dt)
            For Each dr As DataRow In dt.Rows
                billed(dr("rem4") & "") = dr("vcn") & ""
            Next
        End Using

        DGV.Rows.Clear()
        For Each dr As DataRow In sales.Rows
            Dim r As Integer = DGV.Rows.Add()
            For Each c As String In {"timestamp", "pump", "nozzle", "product_name", "base_price", "quantity", "sale", "id"}
                DGV(c, r).Value = dr(c)
            Next
            Dim id As String = CStr(dr("id"))
            DGV("billno", r).Value = If(billed.ContainsKey(id), billed(id), "PENDING")
        Next
        lblTitle.Text = "IMPORT SALE FROM AUTOMATION : " & DGV.Rows.Count & " RECORDS"
        If DGV.Rows.Count > 0 Then DGV.Focus()
    End Sub

    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Escape Then
            txtDateFrom.Focus()
        ElseIf e.KeyCode = Keys.Enter AndAlso DGV.CurrentRow IsNot Nothing Then
            e.Handled = True
            Dim row As DataGridViewRow = DGV.CurrentRow
            If row.Cells("billno").Value <> "PENDING" Then
                MsgBox("Allready added in Bill No." & row.Cells("billno").Value)
                Return
            End If
            Dim lastIndex As Integer = TFindex
            mainform.newsalesmenu_Click(mainform.newsalesmenu, New EventArgs())
            ' The line goes in only when the new bill is up and not held by the series picker.
            If TFindex > lastIndex AndAlso newTranForm(TFindex).Enabled Then Add_FuelLine(newTranForm(TFindex), row)
            ' Closed once the line is read from its row: closing empties the list's grid.
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Adds the record to the bill as its fuel line, the way IOCLImportInTransactionForm.LoadItems
    ''' does: the product's item code, quantity, rate and the record's id in remark 4.
    ''' </summary>
    Private Sub Add_FuelLine(bill As transactionform, row As DataGridViewRow)
        bill.DGV.Enabled = True
        If bill.DGV.Rows.Count = 0 Then bill.DGV.Rows.Add(1)
        bill.DGV.CurrentCell = bill.DGV.Rows(bill.DGV.Rows.Count - 1).Cells(bill.myDgvCurrentCellName)
        bill.RowIndex = bill.DGV.Rows.Count - 1
        ' The same product codes as the in-bill import: PETROL 101, XTRAPREMIUM 102, XTRAMILE 112,
        ' DIESEL and any other name 111.
        Dim myPCode As String = "111"
        Select Case row.Cells("product_name").Value & ""
            Case "PETROL" : myPCode = "101"
            Case "XTRAPREMIUM" : myPCode = "102"
            Case "XTRAMILE" : myPCode = "112"
        End Select
        bill.txtItemCode.Text = myPCode
        bill.getCodeItemDetail(0)
        bill.update_itemdetail(False)
        bill.txtItemQty.Text = row.Cells("quantity").Value & ""
        bill.txtItemRate.Text = row.Cells("base_price").Value & ""
        bill.txtItemDetailRemark4.Text = row.Cells("id").Value & ""
        bill.SaveItemInDis(False)
        bill.MyTranOtherDetails.MyRemark3 = row.Cells("pump").Value & ""
        bill.MyTranOtherDetails.MyRemark4 = row.Cells("id").Value & ""
        bill.RowIndex += 1
        bill.panelHeader.Enabled = False
        bill.DGV.Focus()
    End Sub
End Class
