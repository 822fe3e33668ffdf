' Lets the user pick a pump, then a nozzle, then one of the latest transactions read from a
' separate SQL Server database, and copies that transaction into the current bill on
' newTranForm(TFindex) as an item line. Only one grid is shown at a time. Enter in the pump grid
' stores myPump and opens the nozzle grid. Enter there stores myNozzel and fills the transaction
' grid, and Enter on a transaction runs LoadItems. Escape steps back one grid or returns focus to
' the transaction form, and imported ids are kept in MyRemark4 so a transaction is not added
' twice.
Imports System.Data.OleDb

Public Class IOCLImportInTransactionForm


    Public meLoadFrom As String
    ''' <summary>
    ''' Only the value "dgv" is tested. With it, Escape in the nozzle grid closes the form and
    ''' focuses the transaction form's DGV instead of returning to the pump grid.
    ''' </summary>
    Public meLoadAs As String

    ''' <summary>
    ''' Set from the selected row on Enter and used in the titles and the transaction query; myPump
    ''' is also stored in the bill's MyRemark3.
    ''' </summary>
    Public myPump As Integer
    Public myNozzel As Integer


    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub IOCLImportInTransactionForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Centres the form in the mainwidth by mainheight area; e.g. a width of 1000 and a form
        ' 600 wide give Left = 200.
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight - Me.Height) / 2
        DGV_LIST.Visible = False
        DGV_PUMP.Visible = False
        DGV_NOZZEL.Visible = False
        LOAD_PUMP()
    End Sub

    Sub LOAD_PUMP()
        DGV_NOZZEL.Visible = False
        lblTitle.Text = "SELECT PUMP"
        DGV_PUMP.Columns.Clear()
        DGV_PUMP.Columns.Add("pump", "")
        FormatDataGridView(DGV_PUMP, StyleGrid.Bold, Me.BackColor, "Courier New", Color.Blue, Color.DarkGreen, Color.White, 4)
        ' Alternate rows are 10 units darker per channel than the form, e.g. 240,240,240 gives
        ' 230,230,230.
        DGV_PUMP.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(Me.BackColor.R - 10, Me.BackColor.G - 10, Me.BackColor.B - 10))
        With DGV_PUMP
            .RowTemplate.Height = 28
            .Left = (Me.Width - DGV_PUMP.Width) / 2
            .Visible = True
        End With
        ' Pump numbers are fixed at 1 to 50 here rather than read from the database.
        For i As Integer = 1 To 50
            DGV_PUMP.Rows.Add()
            DGV_PUMP.Rows(DGV_PUMP.Rows.Count - 1).Cells("pump").Value = i
        Next

        DGV_PUMP.Focus()
    End Sub

    Sub LOAD_NOZZEL()
        DGV_LIST.Visible = False
        lblTitle.Text = "SELECT NOZZEL of PUMP " & myPump
        DGV_PUMP.Visible = False
        DGV_NOZZEL.Columns.Clear()
        ' The column is named "pump" here too, and DGV_NOZZEL_KeyDown reads the nozzle number from
        ' that name.
        DGV_NOZZEL.Columns.Add("pump", "")
        FormatDataGridView(DGV_NOZZEL, StyleGrid.Bold, Me.BackColor, "Courier New", Color.Blue, Color.DarkGreen, Color.White, 4)
        DGV_NOZZEL.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(Me.BackColor.R - 10, Me.BackColor.G - 10, Me.BackColor.B - 10))
        With DGV_NOZZEL
            .RowTemplate.Height = 28
            .Left = (Me.Width - DGV_NOZZEL.Width) / 2
            .Visible = True
        End With
        For i As Integer = 1 To 5
            DGV_NOZZEL.Rows.Add()
            DGV_NOZZEL.Rows(DGV_NOZZEL.Rows.Count - 1).Cells("pump").Value = i
        Next

        DGV_NOZZEL.Focus()
    End Sub

    Sub LOAD_LIST()
        lblTitle.Text = "SELECT TRANSACTION of PUMP " & myPump & " of NOZZLE " & myNozzel

        DGV_NOZZEL.Visible = False
        DGV_LIST.Columns.Clear()
        DGV_LIST.Columns.Add("pump", "")
        FormatDataGridView(DGV_LIST, StyleGrid.Bold, Me.BackColor, "Courier New", Color.Blue, Color.DarkGreen, Color.White, 4)
        DGV_LIST.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(Me.BackColor.R - 10, Me.BackColor.G - 10, Me.BackColor.B - 10))
        With DGV_LIST
            .RowTemplate.Height = 28
            .Left = 0
            .Width = Me.Width
            .Visible = True
        End With

        Dim TA As DataTable
        Dim Da As OleDbDataAdapter
        Dim Connection As New OleDbConnection


        Try
            ' The settings file must hold four lines in this order: server, database, user id,
            ' password. A missing file or line raises an error that the Catch shows.
            FileOpen(41, My.Application.Info.DirectoryPath & "\COMPDATA_AUTOMATION.TXT", OpenMode.Input)
            ServerPath = LineInput(41)
            ServerDataBase = LineInput(41)
            ServerUserId = LineInput(41)
            ServerUserPass = LineInput(41)
            FileClose(41)

            Connection.ConnectionString = "Provider=SQLOLEDB;Data Source=" & ServerPath & ";Initial Catalog=" & ServerDataBase & ";uid=" & ServerUserId & ";password=" & ServerUserPass
            Connection.Open()

            Dim CMD As New OleDbCommand
            CMD = New OleDbCommand
            CMD.Connection = Connection

            ' Returns at most the three newest transactions for the chosen pump and nozzle that
            ' have a positive quantity and a product name.
            CMD.CommandText = "select top 3 * from transactionS where pump=" & myPump & " and nozzle=" & myNozzel & " and quantity>0 and (product_name<>'' and product_name is not null) ORDER by timestamp desc"
            TA = New DataTable
            Da = New OleDbDataAdapter(CMD)
            Da.Fill(TA)
            ' Binding adds a column per result field, so the loop below hides all of them,
            ' including the "pump" placeholder, before five are shown in a fixed order.
            DGV_LIST.DataSource = TA

            For c As Integer = 0 To DGV_LIST.Columns.Count - 1
                DGV_LIST.Columns(c).Visible = False
            Next
            ' The result must contain timestamp, product_name, base_price, quantity and sale, and
            ' LoadItems later reads id. A missing column throws and reaches the message box.
            DGV_LIST.Columns("timestamp").Visible = True
            DGV_LIST.Columns("timestamp").Width = 250
            DGV_LIST.Columns("timestamp").DisplayIndex = 0
            DGV_LIST.Columns("timestamp").HeaderText = "Date & Time"
            DGV_LIST.Columns("product_name").Visible = True
            DGV_LIST.Columns("product_name").Width = 140
            DGV_LIST.Columns("product_name").DisplayIndex = 1
            DGV_LIST.Columns("product_name").HeaderText = "Product Name"
            DGV_LIST.Columns("base_price").Visible = True
            DGV_LIST.Columns("base_price").Width = 100
            DGV_LIST.Columns("base_price").DisplayIndex = 2
            DGV_LIST.Columns("base_price").HeaderText = "Rate"
            DGV_LIST.Columns("base_price").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV_LIST.Columns("quantity").Visible = True
            DGV_LIST.Columns("quantity").Width = 150
            DGV_LIST.Columns("quantity").DisplayIndex = 3
            DGV_LIST.Columns("quantity").HeaderText = "Qty"
            DGV_LIST.Columns("quantity").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV_LIST.Columns("sale").Visible = True
            DGV_LIST.Columns("sale").Width = 190
            DGV_LIST.Columns("sale").DisplayIndex = 4
            DGV_LIST.Columns("sale").HeaderText = "Amount"
            DGV_LIST.Columns("sale").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            DGV_LIST.ColumnHeadersVisible = True

            DGV_LIST.Focus()
        Catch ex As Exception
            MsgBox(ex.Message)
        Finally
            ' Both the file channel and the connection are closed here, whether reading and the
            ' query succeeded or not.
            FileClose(41)
            Connection.Close()

        End Try
    End Sub

    Private Sub DGV_PUMP_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV_PUMP.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Setting Handled keeps the grid from moving the selection down on Enter.
            myPump = Val(DGV_PUMP("pump", DGV_PUMP.CurrentRow.Index).Value)
            LOAD_NOZZEL()
            e.Handled = True
        ElseIf e.KeyCode = Keys.Escape Then
            ' Escape from the first grid hands control back to the transaction form, enabling it
            ' and focusing its status box, then closes this form.
            newTranForm(TFindex).Enabled = True
            newTranForm(TFindex).txtStatus.Focus()
            Me.Close()
        End If
    End Sub

    Private Sub DGV_NOZZEL_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV_NOZZEL.KeyDown
        If e.KeyCode = Keys.Enter Then
            myNozzel = Val(DGV_NOZZEL("pump", DGV_NOZZEL.CurrentRow.Index).Value)
            LOAD_LIST()
            e.Handled = True
        ElseIf e.KeyCode = Keys.Escape Then
            If meLoadAs = "dgv" Then

                newTranForm(TFindex).Enabled = True
                newTranForm(TFindex).DGV.Focus()
                Me.Close()
            Else
                LOAD_PUMP()
            End If

        End If
    End Sub

    Private Sub DGV_LIST_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV_LIST.KeyDown
        If e.KeyCode = Keys.Enter Then

            ' An empty list has no current row, so Enter then does nothing.
            If DGV_LIST.CurrentRow IsNot Nothing Then LoadItems()

            e.Handled = True
        ElseIf e.KeyCode = Keys.Escape Then
            LOAD_NOZZEL()
        End If
    End Sub

    Private Sub LoadItems()
        ' MyRemark4 holds comma-separated ids already imported into this bill. With "12,15" and id
        ' 15, Split gives {"12","15"}, IndexOf returns 1, and the "this Bill" message is shown.
        ' Appending String.Empty turns Nothing into "", so a new bill passes.
        If Array.IndexOf(Split(Trim(newTranForm(TFindex).MyTranOtherDetails.MyRemark4 & String.Empty), ","), CStr(DGV_LIST("id", DGV_LIST.CurrentRow.Index).Value)) < 0 Then

            Dim cmd As OleDbCommand
            Dim Connection As New OleDbConnection
            Connection.ConnectionString = connectionString
            Dim dt As New DataTable
            Try
                Connection.Open()
                cmd = New OleDbCommand
                cmd.Connection = Connection
                ' A dis row whose rem4 equals the id means the transaction is in another bill.
                ' There is no Catch, so a query error reaches the key handler after the connection
                ' is closed.
                cmd.CommandText = "select vcn from dis where rem4=? "
                cmd.Parameters.AddWithValue("@rem4", CStr(DGV_LIST("id", DGV_LIST.CurrentRow.Index).Value))
                Dim adapter As OleDbDataAdapter
                adapter = New OleDbDataAdapter(cmd)
                adapter.Fill(dt)
            Finally
                Connection.Close()
            End Try
            If dt.Rows.Count = 0 Then
                newTranForm(TFindex).Refresh()
                newTranForm(TFindex).DGV.Enabled = True
                ' Ensures the grid has a row and moves to the last row in the column named by
                ' myDgvCurrentCellName, recording that index in RowIndex.
                If newTranForm(TFindex).DGV.Rows.Count = 0 Then newTranForm(TFindex).DGV.Rows.Add(1)
                newTranForm(TFindex).DGV.CurrentCell = newTranForm(TFindex).DGV.Rows(newTranForm(TFindex).DGV.Rows.Count - 1).Cells(newTranForm(TFindex).myDgvCurrentCellName)
                newTranForm(TFindex).DGV.Focus()
                newTranForm(TFindex).RowIndex = newTranForm(TFindex).DGV.Rows.Count - 1


                ' Maps the product name to an item code. Four names are recognised and anything
                ' else gets "111"; e.g. "PETROL" gives "101".
                Dim myPCode As String = "111"
                If DGV_LIST("product_name", DGV_LIST.CurrentRow.Index).Value = "DIESEL" Then
                    myPCode = "111"
                ElseIf DGV_LIST("product_name", DGV_LIST.CurrentRow.Index).Value = "PETROL" Then
                    myPCode = "101"
                ElseIf DGV_LIST("product_name", DGV_LIST.CurrentRow.Index).Value = "XTRAPREMIUM" Then
                    myPCode = "102"
                ElseIf DGV_LIST("product_name", DGV_LIST.CurrentRow.Index).Value = "XTRAMILE" Then
                    myPCode = "112"
                Else
                    myPCode = "111"
                End If

                newTranForm(TFindex).txtItemCode.Text = myPCode
                newTranForm(TFindex).getCodeItemDetail(0)
                newTranForm(TFindex).update_itemdetail(False)

                ' Quantity, rate and the transaction id are written after the item lookup calls
                ' and before SaveItemInDis, so the saved line carries the selected transaction's
                ' values.
                newTranForm(TFindex).txtItemQty.Text = DGV_LIST("quantity", DGV_LIST.CurrentRow.Index).Value
                newTranForm(TFindex).txtItemRate.Text = DGV_LIST("base_price", DGV_LIST.CurrentRow.Index).Value
                newTranForm(TFindex).txtItemDetailRemark4.Text = DGV_LIST("id", DGV_LIST.CurrentRow.Index).Value

                newTranForm(TFindex).SaveItemInDis(False)

                newTranForm(TFindex).MyTranOtherDetails.MyRemark3 = myPump.ToString

                ' Appends the id for the duplicate check: "12" becomes "12,15", and an empty list
                ' becomes "15".
                If Trim(newTranForm(TFindex).MyTranOtherDetails.MyRemark4 & String.Empty).Length > 0 Then
                    newTranForm(TFindex).MyTranOtherDetails.MyRemark4 = newTranForm(TFindex).MyTranOtherDetails.MyRemark4 & "," & DGV_LIST("id", DGV_LIST.CurrentRow.Index).Value
                Else

                    newTranForm(TFindex).MyTranOtherDetails.MyRemark4 = DGV_LIST("id", DGV_LIST.CurrentRow.Index).Value
                End If


                newTranForm(TFindex).Refresh()
                newTranForm(TFindex).RowIndex += 1

                newTranForm(TFindex).Enabled = True
                newTranForm(TFindex).panelHeader.Enabled = False
                newTranForm(TFindex).DGV.Focus()
                Me.Close()

            Else
                ' Shows the bill number from the first matching row.
                MsgBox("Allready added in Bill No." & dt.Rows(0)("vcn"))
            End If
        Else
            MsgBox("Allready added in this Bill")
        End If
    End Sub
End Class
