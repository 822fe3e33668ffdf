' The download button collects the checked invoice rows, builds an IN list of their keys, and
' queries the import source three times: once for parties, once for salesmen and once for
' products. The three tables go to MapPartyForm before its Load_DGV_Order is called with the party
' table. Spreadsheet sources, Pidilite and the quoted-key sources put escaped literal keys into
' the SQL text. The other database sources put one ? per key and bind the values through
' AddInvoiceParameters on each new command. The clear and delete buttons mark checked
' general_accounts rows on ImportCon and reload the grid through Load_DGV_Accounts.
Imports System.Data.OleDb

Partial Public Class SaleImportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the grid and the source chosen by meLoadFor and meLoadAs. Sale and purchase each take
    ''' their own branches in all three queries. On success the form is left disabled here, and
    ''' MapPartyForm is shown with the collected tables.
    ''' </summary>
    Private Sub btnDownloadOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownloadOrder.Click
        ' The form is disabled at once, so a second click cannot start another download while this
        ' one runs.
        Me.Enabled = False
        Try
        Shadow("message")
        Dim invno As String
        ' The IN list starts with a dummy key, so every selected key can be appended with a
        ' leading comma. The key-based sources start with a quoted '0' and all others with a bare
        ' 0.
        If meLoadFor = "Pidilite" Or meLoadFor = "Kwality" Or meLoadFor = "BRITANIA" Or meLoadFor = "HeeraDms" Or meLoadFor = "Perfetti" Or meLoadFor = "PEPSICO" Then
            invno = "'0'"
        Else
            invno = "0"
        End If

        ' msgCount counts the checked rows. invIds holds, in grid order, only the keys that are
        ' bound as parameters.
        Dim msgCount As Integer = 0
        Dim invIds As New System.Collections.Generic.List(Of Object)
        For i As Integer = 0 To DGV.Rows.Count - 1
            ' A check cell that was never ticked holds Nothing, which is not equal to True, so
            ' that row is skipped.
            If DGV.Item("check", i).Value = True Then
                If meLoadFor = "Kwality" Or meLoadFor = "BRITANIA" Or meLoadFor = "HeeraDms" Or meLoadFor = "Perfetti" Or meLoadFor = "Evsano" Or meLoadFor = "WelsaVel_Import" Or meLoadFor = "PEPSICO" Then
                    ' Embedded quotes are doubled so a key stays one SQL literal. For example, two
                    ' rows keyed 17 and O'K give '0','17','O''K' for Kwality.
                    invno = invno & ",'" & Replace(DGV.Item("ono", i).Value & "", "'", "''") & "'"
                Else
                    If meLoadFor = "Pidilite" Then
                        invno = invno & ",'" & Replace(DGV.Item("ono", i).Value & "", "'", "''") & "'"
                    Else
                        ' The placeholder and its value are added in the same order because OLE DB
                        ' binds ? parameters by position. Two rows keyed 5 and 9 give 0,?,? with
                        ' invIds holding 5 and 9.
                        invno = invno & ",?"
                        invIds.Add(DGV.Item("ono", i).Value)
                    End If
                End If
                msgCount += 1
            End If
        Next
        ' With nothing checked, no query runs and only a prompt is shown.
        If msgCount > 0 Then
            Dim loadData As New DataTable
            Dim getData As New OleDbDataAdapter
            ' cmd goes to ImportCon and receives the key parameters before its text is set. The
            ' spreadsheet branches below use their own adapters on exCon or exConKwa and ignore
            ' cmd.
            Dim cmd As New OleDbCommand
            cmd.Connection = ImportCon
            AddInvoiceParameters(cmd, invIds)
            If meLoadAs = "sale" Then
                If meLoadFor = "Pidilite" Then
                    Dim cmdText As String = "SELECT accountname as customer_name,areaname as address,'' as city FROM [Data Dump Report$] where billno in (" & invno & ") GROUP BY accountname,areaname order by accountname"
                    ' Pidilite alone reads through exCon. The other workbook sources use exConKwa,
                    ' which DataBaseforImport builds from the same connection string.
                    Dim obj As New OleDbDataAdapter(cmdText, exCon)
                    obj.Fill(loadData)
                ElseIf meLoadFor = "Kwality" Then
                    Dim cmdText As String = "SELECT PARTY_name as customer_name,'' as address,'' as city FROM [shogunReport$] where bill_number in (" & invno & ") GROUP BY party_name order by party_name"
                    Dim obj As New OleDbDataAdapter(cmdText, exConKwa)
                    obj.Fill(loadData)
                ElseIf meLoadFor = "BRITANIA" Then
                    ' The sheet name is joined into the text because a table name cannot be passed
                    ' as a parameter.
                    Dim cmdText As String = "SELECT [Bill To Desc] as customer_name,'' as address,'' as city FROM [" & ExcelTableName & "] where [invoice no] in (" & invno & ") GROUP BY [Bill To Desc] order by [Bill To Desc]"
                    Dim obj As New OleDbDataAdapter(cmdText, exConKwa)
                    obj.Fill(loadData)
                ElseIf meLoadFor = "HeeraDms" Then
                    Dim cmdText As String = "SELECT [PARTY name] as customer_name,'' as address,'' as city FROM [gst sales register$] where [inv no] in (" & invno & ") GROUP BY [party name] order by [party name]"
                    Dim obj As New OleDbDataAdapter(cmdText, exConKwa)
                    obj.Fill(loadData)
                ElseIf meLoadFor = "PEPSICO" Then
                    Dim cmdText As String = "SELECT [Customer Name] as customer_name,'' as address,'' as city FROM [" & ExcelTableName & "] where [BILL NO] in (" & invno & ") GROUP BY [Customer Name] order by [Customer Name]"
                    Dim obj As New OleDbDataAdapter(cmdText, exConKwa)
                    obj.Fill(loadData)
                ElseIf meLoadFor = "FORUM" Then
                    cmd.CommandText = "select r.company_name as customer_name,r.billingaddress as address,'' as city from InvoiceAbstract as s,customer as r WHERE " & _
                                       "r.customerid=s.customerid and s.invoiceid in(" & invno & ") group by r.company_name,r.billingaddress"
                    Dim sda As New OleDbDataAdapter(cmd)
                    sda.Fill(loadData)
                ElseIf meLoadFor = "Perfetti" Then
                    cmd.CommandText = "select r.customername as customer_name,'' as address,'' as city from Invoiceheader as s,customer as r WHERE " & _
                                       "r.customercode=s.customercode and s.invoicenumber in(" & invno & ") group by r.customername "
                    Dim sda As New OleDbDataAdapter(cmd)
                    sda.Fill(loadData)
                Else
                    cmd.CommandText = "select r.rtrname as customer_name,r.rtradd1 as address,'' as city from salesInvoice as s,retailer as r WHERE  " & _
                                      "r.rtrid=s.rtrid and S.salid in (" & invno & ") group by r.rtrname,r.rtradd1"
                    cmd.Parameters.AddWithValue("@a", Today.Date)
                    cmd.Parameters.AddWithValue("@b", Today.Date)
                    Dim sda As New OleDbDataAdapter(cmd)
                    sda.Fill(loadData)
                End If
            ElseIf meLoadAs = "purchase" Then
                ' WelsaVel_Import takes its parties from the grid itself. Rows with a blank name
                ' are skipped. A row is added only when its name and city differ from the previous
                ' added row, so only adjacent repeats collapse. For example, checked rows A/X,
                ' A/X, B/Y and A/X give three party rows.
                If meLoadFor = "WelsaVel_Import" Then
                    loadData = New DataTable
                    loadData.Columns.Add("customer_name")
                    loadData.Columns.Add("address")
                    loadData.Columns.Add("city")
                    Dim tempData As String = String.Empty
                    For Each row As DataGridViewRow In DGV.Rows
                        If row.Cells("check").Value = True Then
                            If Trim(row.Cells("lname").Value & String.Empty).Length > 0 Then
                                If tempData <> Trim(row.Cells("lname").Value & row.Cells("city").Value & String.Empty) Then
                                    loadData.Rows.Add()
                                    With loadData.Rows(loadData.Rows.Count - 1)
                                        .Item("customer_name") = row.Cells("lname").Value
                                        .Item("address") = String.Empty
                                        .Item("city") = row.Cells("city").Value
                                        tempData = Trim(row.Cells("lname").Value & row.Cells("city").Value & String.Empty)
                                    End With
                                End If
                            End If
                        End If
                    Next
                Else
                    ' Every other purchase source gets one fixed supplier row. A meLoadFor not
                    ' listed below leaves customer_name unset in that row.
                    loadData = New DataTable
                    loadData.Columns.Add("customer_name")
                    loadData.Columns.Add("address")
                    loadData.Columns.Add("city")
                    loadData.Rows.Add()
                    With loadData.Rows(0)
                        If meLoadFor = "AMUL" Then
                            .Item("customer_name") = "GUJRAT CO-OPERATIVE MILK MARKETING FEDERATION LIMITED"
                        ElseIf meLoadFor = "JnJ" Then
                            .Item("customer_name") = "JOHNSON AND JOHNSON"
                        ElseIf meLoadFor = "FORUM" Then
                            .Item("customer_name") = "ITC LIMITED"
                        ElseIf meLoadFor = "godrej" Then
                            .Item("customer_name") = "GODREJ CONSUMER PRODUCTS LIMITED"
                        ElseIf meLoadFor = "Evsano" Then
                            .Item("customer_name") = "EVSANO (DEFAULT)"
                        End If
                        .Item("address") = String.Empty
                        .Item("city") = String.Empty
                    End With
                End If

            End If
            Dim mrTable As New DataTable
            ' Each query gets a fresh command, so the keys are bound again and no parameters carry
            ' over from the previous query.
            cmd = New OleDbCommand
            cmd.Connection = ImportCon
            AddInvoiceParameters(cmd, invIds)
            If meLoadAs = "sale" Then
                If meLoadFor = "Pidilite" Then
                    Dim cmdText As String = "SELECT salesmanname as employee_name FROM [Data Dump Report$] where billno in (" & invno & ") GROUP BY salesmanname order by salesmanname"
                    Dim obj As New OleDbDataAdapter(cmdText, exCon)
                    obj.Fill(mrTable)
                ElseIf meLoadFor = "PEPSICO" Then
                    Dim cmdText As String = "SELECT [Route Name] as employee_name FROM [" & ExcelTableName & "] where [bill no] in (" & invno & ") GROUP BY [Route Name] order by [Route Name]"
                    Dim obj As New OleDbDataAdapter(cmdText, exConKwa)
                    obj.Fill(mrTable)
                ElseIf meLoadFor = "Kwality" Or meLoadFor = "HeeraDms" Then
                    mrTable.Columns.Add("employee_name", GetType(String))
                    mrTable.Rows.Add()
                    mrTable.Rows(mrTable.Rows.Count - 1)("employee_name") = ""
                ElseIf meLoadFor = "BRITANIA" Then
                    mrTable.Columns.Add("employee_name", GetType(String))
                    ' BRITANIA salesman names come from the checked grid rows' mrname. Each name
                    ' is added once: mrTable.Select looks for it with its quotes doubled, and the
                    ' loop only tests whether any row matched.
                    For Each gRow As DataGridViewRow In DGV.Rows
                        If gRow.Cells("check").Value = True Then
                            Dim ifExit As Boolean = False
                            Dim rows() As DataRow = mrTable.Select("employee_name='" & Replace(gRow.Cells("mrname").Value & "", "'", "''") & "'")

                            For Each r As DataRow In rows
                                ifExit = True
                                Exit For
                            Next

                            If Not ifExit Then
                                mrTable.Rows.Add()
                                mrTable.Rows(mrTable.Rows.Count - 1)("employee_name") = gRow.Cells("mrname").Value
                            End If
                        End If
                    Next
                ElseIf meLoadFor = "FORUM" Then
                    cmd.CommandText = "select m.salesman_name as employee_name from InvoiceAbstract as s,salesman as m WHERE " & _
                                         "m.salesmanid=s.salesmanid and s.invoiceid in (" & invno & ") group by m.salesman_name"
                    Dim sda As New OleDbDataAdapter(cmd)
                    sda.Fill(mrTable)
                ElseIf meLoadFor = "Perfetti" Then
                    cmd.CommandText = "select m.salesmanname as employee_name from Invoiceheader as s,salesman as m WHERE " & _
                                        "m.salesmancode=s.salesmancode and s.invoicenumber in (" & invno & ") group by m.salesmanname"
                    Dim sda As New OleDbDataAdapter(cmd)
                    sda.Fill(mrTable)
                Else
                    cmd.CommandText = "select m.smname as employee_name from salesInvoice as s,salesman as m WHERE  " & _
                                      "m.smid=s.smid and salid in (" & invno & ") group by m.smname"
                    cmd.Parameters.AddWithValue("@a", Today.Date)
                    cmd.Parameters.AddWithValue("@b", Today.Date)
                    Dim sda As New OleDbDataAdapter(cmd)
                    sda.Fill(mrTable)
                End If
            ElseIf meLoadAs = "purchase" Then
                ' Purchases always get a single blank salesman.
                mrTable = New DataTable
                mrTable.Columns.Add("employee_name")
                mrTable.Rows.Add()
                mrTable.Rows(0)("employee_name") = String.Empty

            End If
            Dim productTable As New DataTable
            cmd = New OleDbCommand
            cmd.Connection = ImportCon
            AddInvoiceParameters(cmd, invIds)
            If meLoadAs = "sale" Then
                If meLoadFor = "Pidilite" Then
                    Dim cmdText As String = "SELECT productname as item_name,'' as item_code FROM [Data Dump Report$] where billno in (" & invno & ") GROUP BY productname order by productname"
                    Dim obj As New OleDbDataAdapter(cmdText, exCon)
                    obj.Fill(productTable)
                ElseIf meLoadFor = "Kwality" Then
                    Dim cmdText As String = "SELECT product_name as item_name,sku7_code as item_code FROM [shogunReport$] where bill_number in (" & invno & ") GROUP BY product_name,sku7_code order by product_name"
                    Dim obj As New OleDbDataAdapter(cmdText, exConKwa)
                    obj.Fill(productTable)
                ElseIf meLoadFor = "BRITANIA" Then
                    Dim cmdText As String = "SELECT [Material Description] as item_name,[Material No] as item_code FROM [" & ExcelTableName & "] where [invoice no] in (" & invno & ") GROUP BY [Material Description],[Material No] order by [Material Description]"
                    Dim obj As New OleDbDataAdapter(cmdText, exConKwa)
                    obj.Fill(productTable)
                ElseIf meLoadFor = "HeeraDms" Then
                    Dim cmdText As String = "SELECT [sku name] as item_name,[sku code] as item_code FROM [gst sales register$] where [inv no] in (" & invno & ") GROUP BY [sku name],[sku code],[inv no] order by [inv no]"
                    Dim obj As New OleDbDataAdapter(cmdText, exConKwa)
                    obj.Fill(productTable)
                ElseIf meLoadFor = "PEPSICO" Then
                    Dim cmdText As String = "SELECT [Product Description] as item_name,[Product Code] as item_code FROM [" & ExcelTableName & "] where [BILL NO] in (" & invno & ") GROUP BY [Product Description],[PRODUCT code],[bill no] order by [bill no]"
                    Dim obj As New OleDbDataAdapter(cmdText, exConKwa)
                    obj.Fill(productTable)
                ElseIf meLoadFor = "FORUM" Then
                    cmd.CommandText = "select UPPER(p.productname) as item_name,p.product_code as item_code from Invoicedetail as s,items as p where " & _
                                        "s.invoiceid in (" & invno & ") and p.product_code=s.product_code GROUP BY p.productname,p.product_code"
                    Dim sda As New OleDbDataAdapter(cmd)
                    sda.Fill(productTable)
                ElseIf meLoadFor = "Perfetti" Then
                    cmd.CommandText = "select UPPER(p.prodname) as item_name,'' as item_code from Invoicedetails as s,product as p where " & _
                                       "s.invoicenumber in (" & invno & ") and p.prodcode=s.prodcode GROUP BY p.prodname"
                    Dim sda As New OleDbDataAdapter(cmd)
                    sda.Fill(productTable)
                Else
                    cmd.CommandText = "select UPPER(p.prdname) as item_name,p.PrdId as item_code from salesInvoiceProduct as s,product as p where " & _
                                     "s.salid in (" & invno & ") and p.prdid=s.prdid GROUP BY p.prdname,p.prdid"
                    Dim sda As New OleDbDataAdapter(cmd)
                    sda.Fill(productTable)
                End If
            ElseIf meLoadAs = "purchase" Then
                ' Evsano and WelsaVel_Import purchases leave productTable empty, because their
                ' item rows are taken from ds "order" further down.
                If meLoadFor = "Evsano" Or meLoadFor = "WelsaVel_Import" Then
                Else
                    If meLoadFor = "FORUM" Then
                        cmd.CommandText = "select UPPER(p.productname) as item_name,p.product_code as item_code from InvoicedetailReceived as s,items as p where " & _
                                        "s.invoiceid in (" & invno & ") and p.product_code=s.product_code GROUP BY p.productname,p.product_code"
                    Else
                        cmd.CommandText = "select UPPER(p.prdname) as item_name,p.PrdId as item_code from PurchaseReceiptProduct as s,product as p where " & _
                                     "s.PurRcptId in (" & invno & ") and p.prdid=s.prdid GROUP BY p.prdname,p.prdid"
                    End If

                    Dim sda As New OleDbDataAdapter(cmd)
                    sda.Fill(productTable)
                End If
            End If
            ' MapPartyForm receives this form's Name as its meLoadAs, together with the source and
            ' the open ImportCon. The salesman and item tables are assigned after Show and before
            ' Load_DGV_Order.
            Me.Enabled = False
            MapPartyForm.meLoadAs = Me.Name
            MapPartyForm.meLoadFor = meLoadFor
            MapPartyForm.myImportConn = ImportCon
            MapPartyForm.Show()
            MapPartyForm.myMrTable = mrTable
            If meLoadAs = "purchase" And meLoadFor = "Evsano" Then
                ' Copy keeps the schema of ds "order" and Rows.Clear empties it. Only the lines
                ' whose Invoice_No equals a checked row's orderno are imported.
                MapPartyForm.myItemTable = ds.Tables("order").Copy
                MapPartyForm.myItemTable.Rows.Clear()

                For Each gRow As DataGridViewRow In DGV.Rows
                    If gRow.Cells("check").Value = True Then
                        For Each gRows1 As DataRow In ds.Tables("order").Rows
                            If gRows1("Invoice_No") = gRow.Cells("orderno").Value Then
                                MapPartyForm.myItemTable.ImportRow(gRows1)
                            End If
                        Next
                    End If
                Next
            ElseIf meLoadAs = "purchase" And meLoadFor = "WelsaVel_Import" Then
                MapPartyForm.myItemTable = ds.Tables("order").Copy
                MapPartyForm.myItemTable.Rows.Clear()

                For Each gRow As DataGridViewRow In DGV.Rows
                    If gRow.Cells("check").Value = True Then
                        For Each gRows1 As DataRow In ds.Tables("order").Rows
                            ' WelsaVel_Import lines belong to a checked row only when both voucher
                            ' and unid match it.
                            If gRows1("voucher") = gRow.Cells("voucher").Value AndAlso gRows1("unid") = gRow.Cells("unid").Value Then
                                MapPartyForm.myItemTable.ImportRow(gRows1)
                            End If
                        Next
                    End If
                Next
            Else
                ' All other sources hand over the product table queried above.
                MapPartyForm.myItemTable = productTable
            End If
            MapPartyForm.Load_DGV_Order(loadData)
            MapPartyForm.DGV.Focus()
        Else
            ' An empty selection re-enables the form, so the user can tick rows and try again.
            Me.Enabled = True
            MsgBox("Please Select at Least One Record")
            DGV.Focus()
        End If

        ' On success only the message panels are hidden, and Me.Enabled stays False.
        panelMessage.Visible = False
        panelShadow.Visible = False
        Catch
            Me.Enabled = True
            panelMessage.Visible = False
            panelShadow.Visible = False
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Marks each checked row's general_accounts record with status Y by its gaid, running one
    ''' update per row on ImportCon. That connection must already be open, or ExecuteNonQuery
    ''' throws. The grid is reloaded only when at least one row was updated.
    ''' </summary>
    Private Sub btnClearMessage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearMessage.Click
        Dim ifExit As Boolean = False
        For i As Integer = 0 To DGV.Rows.Count - 1
            If DGV.Item("check", i).Value = True Then
                Dim cmd = New OleDbCommand
                cmd.Connection = ImportCon
                cmd.CommandText = "update general_accounts set status='Y' where gaid=?"
                cmd.Parameters.AddWithValue("@gaid", DGV.Item("gaid", i).Value)
                cmd.ExecuteNonQuery()
                ifExit = True
            End If
        Next
        If ifExit = True Then
            Load_DGV_Accounts()
        End If
    End Sub

    ''' <summary>
    ''' Same flow as the clear button, but the status written is D.
    ''' </summary>
    Private Sub btnDeleteMessage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteMessage.Click
        Dim ifExit As Boolean = False
        For i As Integer = 0 To DGV.Rows.Count - 1
            If DGV.Item("check", i).Value = True Then
                Dim cmd = New OleDbCommand
                cmd.Connection = ImportCon
                cmd.CommandText = "update general_accounts set status='D' where gaid=?"
                cmd.Parameters.AddWithValue("@gaid", DGV.Item("gaid", i).Value)
                cmd.ExecuteNonQuery()
                ifExit = True
            End If
        Next
        If ifExit = True Then
            Load_DGV_Accounts()
        End If
    End Sub

    ''' <summary>
    ''' Adds one positional parameter per key, in list order. The name "?" is not used for binding,
    ''' because OLE DB matches parameters by position. An empty list adds none, which is the case
    ''' for the quoted-key sources.
    ''' </summary>
    Private Shared Sub AddInvoiceParameters(ByVal cmd As OleDbCommand, ByVal ids As System.Collections.Generic.List(Of Object))
        For Each id As Object In ids
            cmd.Parameters.AddWithValue("?", id)
        Next
    End Sub
End Class
