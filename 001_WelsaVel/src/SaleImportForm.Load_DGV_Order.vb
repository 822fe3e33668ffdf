' Fills the import form's order grid DGV with one row per invoice dated between the From and To
' text boxes, so the user can choose what to import. meLoadAs and meLoadFor pick the source: a
' parameterised query on ImportCon, a sheet read through exCon or exConKwa, or a web-service call
' that returns JSON-built DataSets. Every source ends in ds's "order" table. Three loops then turn
' that table into grid rows: two for the web-service layouts and one for the shared
' invdate/invno/voucher/netamt/lname/ladd/mrname alias layout. The grid columns must exist before
' any row is added, and the message panels are hidden only after every row has been added.
Imports System.Data.OleDb
Imports System.Web.Script.Serialization

Partial Public Class SaleImportForm
    Inherits System.Windows.Forms.Form

#Region "User Define Varibals"

#End Region
    ''' <summary>
    ''' Steps before the Try, such as column creation and styling, are not covered by its Catch, so
    ''' their exceptions reach the caller rather than a message box.
    ''' </summary>
    Sub Load_DGV_Order()
        ' The matching panels, panelMessage and panelShadow, are hidden again only at the end of
        ' the Try. If an exception is caught, the Catch shows its text and leaves them as they
        ' are.
        Shadow("message")
        DataBaseforImport()

        ' Adding DataGridView Row -----

        DGV.RowTemplate.Height = 28

        ' Every later Cells("...") lookup refers to a column by name. The columns must therefore
        ' be created here, before the row loops, or the lookup throws.
        Call Create_DGV_column()
        Call WelsaVel.SharedFunctions.FormatDataGridView(DGV, SharedFunctions.StyleGrid.Bold, colorMybaseBack, "Calibri", colorMybaseTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 6)
        ' Each alternating row is the base back colour darkened by 5 on every channel. For
        ' example, a base of (240,240,240) gives (235,235,235).
        DGV.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(colorMybaseBack.R - 5, colorMybaseBack.G - 5, colorMybaseBack.B - 5))
        Me.Refresh()

        ' Any failure inside, such as an unparseable date, a missing column or a failed query, is
        ' shown through MsgBox and ends the load early.
        Try

            Dim OrderSelectFromImportDatabase As New OleDb.OleDbCommand
            Dim da As OleDb.OleDbDataAdapter

            '-----------------------------------------------------
            '*****************				Order SELECT And Fillup		***********
            '-----------------------------------------------------

            OrderSelectFromImportDatabase = New OleDbCommand()
            ' This command is used only by the final Else fill. The sheet and web-service branches
            ' replace da with their own adapter or DataSet.
            OrderSelectFromImportDatabase.Connection = ImportCon

            If meLoadAs = "sale" And meLoadFor = "FORUM" Then
                ' The "old" data compares InvoiceDate directly, while the other form wraps both
                ' sides in convert(date,...).
                If myServerDataOldNew = "old" Then
                    OrderSelectFromImportDatabase.CommandText = "select s.invoicedate as invdate,s.docReference as invno,s.invoiceid as voucher,s.netvalue as netamt,r.company_name as lname,r.billingaddress as ladd,m.salesman_name as mrname from InvoiceAbstract as s,customer as r,salesman as m WHERE s.InvoiceDate>=? and s.InvoiceDate<=? and r.customerid=s.customerid and m.salesmanid=s.salesmanid order by s.docReference"
                Else
                    ' convert(date,...) drops the time part. An invoice stamped 15:30 on the To
                    ' day still passes <= To, where a raw datetime compared with that day's
                    ' midnight would fail.
                    OrderSelectFromImportDatabase.CommandText = "select s.invoicedate as invdate,s.docReference as invno,s.invoiceid as voucher,s.netvalue as netamt,r.company_name as lname,r.billingaddress as ladd,m.salesman_name as mrname from InvoiceAbstract as s,customer as r,salesman as m WHERE convert(DATE,s.InvoiceDate)>=? and convert(date,s.InvoiceDate)<=? and r.customerid=s.customerid and m.salesmanid=s.salesmanid order by s.docReference"
                End If
            ElseIf meLoadAs = "sale" AndAlso meLoadFor = "Perfetti" Then
                ' This sale query has no ORDER BY, so grid rows follow whatever order the server
                ' returns.
                OrderSelectFromImportDatabase.CommandText = "select s.invoicedt as invdate,s.invoicenumber as invno,s.invoicenumber as voucher,s.totNetAmt as netamt,r.customername as lname,'' as ladd,m.salesmanname as mrname from InvoiceHeader as s,customer as r,salesman as m WHERE s.invoiceDt>=? and s.invoiceDt<=? and r.customercode=s.customercode and m.salesmancode=s.salesmancode"
            ElseIf meLoadAs = "sale" Then
                ' remark4 and remark3 are selected only when ImportSaleAmul_ImportKeySale is "Y".
                ' The grid loop reads them under the same test when the loaded table has them, so the two conditions must change
                ' together.
                OrderSelectFromImportDatabase.CommandText = "select s.salinvdate as invdate,s.salinvno as invno,s.salid as voucher,s.salnetamt as netamt,r.rtrname as lname,r.rtradd1 as ladd,m.smname as mrname" & IIf(meLoadAs = "sale" And Setting.ImportSaleAmul_ImportKeySale = "Y", ",s.salinvKey as remark4,s.salinvref as remark3", "") & " from salesInvoice as s,retailer as r,salesman as m WHERE s.salInvDate>=? and s.salInvDate<=? and r.rtrid=s.rtrid and m.smid=s.smid"
            ElseIf meLoadAs = "purchase" Then
                ' Each purchase query fills lname with a fixed supplier name and blanks ladd and
                ' mrname. The shared loop can then read the same seven aliases from every source.
                If meLoadFor = "FORUM" Then
                    If myServerDataOldNew = "old" Then
                        OrderSelectFromImportDatabase.CommandText = "select s.invoicedate as invdate,s.documentid as invno,s.invoiceid as voucher,s.netvalue as netamt,'ITC LIMITED' as lname,'' as ladd,'' as mrname from InvoiceAbstractReceived as s WHERE s.InvoiceDate>=? and s.InvoiceDate<=? order by s.documentid"
                    Else
                        OrderSelectFromImportDatabase.CommandText = "select s.invoicedate as invdate,s.documentid as invno,s.invoiceid as voucher,s.netvalue as netamt,'ITC LIMITED' as lname,'' as ladd,'' as mrname from InvoiceAbstractReceived as s WHERE convert(DATE,s.InvoiceDate)>=? and convert(date,s.InvoiceDate)<=? order by s.documentid"
                    End If
                ElseIf meLoadFor = "JnJ" Then
                    OrderSelectFromImportDatabase.CommandText = "select s.invdate as invdate,s.cmpinvno as invno,s.purRcptId as voucher,s.netPayable as netamt,'JOHNSON AND JOHNSON' as lname,'' as ladd,'' as mrname from purchaseReceipt as s WHERE s.InvDate>=? and s.InvDate<=? "
                ElseIf meLoadFor = "godrej" Then
                    OrderSelectFromImportDatabase.CommandText = "select s.invdate as invdate,s.cmpinvno as invno,s.purRcptId as voucher,s.netPayable as netamt,'GODREJ CONSUMER PRODUCTS LIMITED' as lname,'' as ladd,'' as mrname from purchaseReceipt as s WHERE s.InvDate>=? and s.InvDate<=? "
                Else
                    OrderSelectFromImportDatabase.CommandText = "select s.invdate as invdate,s.cmpinvno as invno,s.purRcptId as voucher,s.netPayable as netamt,'GUJRAT CO-OPERATIVE MILK MARKETING FEDERATION LIMITED' as lname,'' as ladd,'' as mrname from purchaseReceipt as s WHERE s.InvDate>=? and s.InvDate<=? "
                End If
            End If


            ' OLE DB binds parameters by position to the "?" marks, not by name. From must
            ' therefore be added first and To second, matching the >= and <= order in each query.
            OrderSelectFromImportDatabase.Parameters.AddWithValue("@a", Convert.ToDateTime(txtDateFrom.Text))
            OrderSelectFromImportDatabase.Parameters.AddWithValue("@b", Convert.ToDateTime(txtDateTo.Text))

            ' This adapter is built from the command for every source, but only the final Else
            ' uses it. Every other branch assigns a new adapter or DataSet before filling.
            da = New OleDbDataAdapter(OrderSelectFromImportDatabase)
            ' The sheet branches ignore the date parameters and load every row in the sheet.
            If meLoadFor = "Pidilite" Then
                Dim strSQL = "SELECT " & _
            "VOUCHERDATE as invdate,billno as invno,billno as voucher,netamt as netamt,ACCOUNTNAME as lname,areaname as ladd,salesmanname as mrname " & _
            "FROM [Data Dump Report$] " & _
            "where billno is not null OR BILLno<>'' " & _
            "GROUP BY VOUCHERDATE,billno,netamt,accountname,areaname,salesmanname " & _
            "order by billno"


                ' The sheet query groups by bill and amount columns, so repeated line rows with
                ' identical values collapse into one invoice row.
                da = New System.Data.OleDb.OleDbDataAdapter(strSQL, exCon)
                dtPidilite = New DataTable()
                da.Fill(ds, "order")

            ElseIf meLoadFor = "Kwality" Then
                ' exConKwa is opened here and closed after Fill. The branches that read the schema
                ' table need the connection open to query it.
                exConKwa.Open()
                Dim strSQL = "SELECT " & _
            "bill_date as invdate,bill_number as invno,bill_number as voucher,sum([bill_value])as netamt,party_name as lname,'' as ladd,'' as mrname " & _
            "FROM [shogunReport$] " & _
            "group by bill_date,bill_number,party_name " & _
            "order by bill_number"

                da = New System.Data.OleDb.OleDbDataAdapter(strSQL, exConKwa)
                ds = New DataSet
                da.Fill(ds, "order")
                exConKwa.Close()

            ElseIf meLoadFor = "BRITANIA" Then
                exConKwa.Open()
                ' The first table the provider lists is taken as the data sheet, so a workbook
                ' with other sheets depends on that listing order.
                Dim dt3 As DataTable = exConKwa.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, Nothing)
                ' Single quotes are stripped because the provider quotes sheet names that contain
                ' spaces. The name is then wrapped in square brackets in the FROM clause instead.
                ExcelTableName = Replace(dt3.Rows(0)("table_name"), "'", "")

                ' Summing the amount per invoice turns line-level rows into one total per invoice,
                ' grouped by date, number, party and name.
                Dim strSQL = "SELECT " & _
            "[invoice date] as invdate,[invoice no] as invno,[invoice no] as voucher,sum([net amount])as netamt,[Bill To Desc] as lname,'' as ladd,[name] as mrname " & _
            "FROM [" & ExcelTableName & "] " & _
            "group by [invoice date],[invoice no],[Bill To Desc],[name] " & _
            "order by [invoice no]"

                da = New System.Data.OleDb.OleDbDataAdapter(strSQL, exConKwa)
                ds = New DataSet
                da.Fill(ds, "order")
                exConKwa.Close()

            ElseIf meLoadFor = "HeeraDms" Then
                exConKwa.Open()
                ' val([inv no]) sorts invoice numbers numerically, so "10" comes after "9" rather
                ' than between "1" and "2".
                Dim strSQL = "SELECT " & _
            "[inv date] as invdate,[inv no] as invno,[inv no] as voucher,sum([amount])as netamt,[party name] as lname,'' as ladd,'' as mrname " & _
            "FROM [gst sales register$] " & _
            "group by [inv date],[inv no],[party name] " & _
            "order by val([inv no])"

                da = New System.Data.OleDb.OleDbDataAdapter(strSQL, exConKwa)
                ds = New DataSet
                da.Fill(ds, "order")
                exConKwa.Close()

            ElseIf meLoadFor = "Evsano" Then

                ' Evsano sends only dateFrom, not dateTo. "dd-MMM-yyyy" uses the current culture's
                ' month abbreviations.
                Dim PData = New With {.eKyc = New With {.userName = currentuserNAME, .userMobile = UserPower.UserMobileNo, .shopCode = Setting.ShopCode, .dateFrom = Format(Convert.ToDateTime(txtDateFrom.Text), "dd-MMM-yyyy"), .A = EcServerPath, .B = EcServerDataBase, .C = EcServerUserId, .D = EcServerUserPass, .E = CuInfo.licNo, .F = compid, .dType = IIf(DataFromCloud, "ONLINE", "OFFLINE")}}
                ' JavaScriptSerializer turns the anonymous object into a JSON string with a nested
                ' eKyc object. dType is "ONLINE" or "OFFLINE" depending on DataFromCloud.
                Dim js As New JavaScriptSerializer
                Dim appLogin As New appLoginSer.appLoginSer1
                Dim jsondata As String = js.Serialize(PData)

                ' The service's DataSet replaces ds entirely. It is expected to contain an "order"
                ' table with Invoice_No, Invoice_Date, party and status columns.
                ds = appLogin.GetPurchaseFrom_EVSANO(jsondata)
                ' The renames change the column names in place on ds's table, and each throws if
                ' the service sent no such column.
                ds.Tables("order").Columns("brand_code").ColumnName = "Item_Code"
                ds.Tables("order").Columns("brand_Name").ColumnName = "Item_Name"

            ElseIf meLoadFor = "WelsaVel_Import" Then

                ' Unlike the branch above, this request sends both dateFrom and dateTo, plus
                ' pending set to "all".
                Dim PData = New With {.eKyc = New With {.userMobile = "", .shopCode = Setting.ShopCode, .dateFrom = Format(Convert.ToDateTime(txtDateFrom.Text), "dd-MMM-yyyy"), .dateTo = Format(Convert.ToDateTime(txtDateTo.Text), "dd-MMM-yyyy"), .A = EcServerPath, .B = EcServerDataBase, .C = EcServerUserId, .D = EcServerUserPass, .E = CuInfo.licNo, .F = compid, .pending = "all", .dType = IIf(DataFromCloud, "ONLINE", "OFFLINE")}}
                Dim js As New JavaScriptSerializer
                Dim appLogin As New appLoginSer.appLoginSer1
                Dim jsondata As String = js.Serialize(PData)

                ' The service is called only when ds holds no tables. If ds already has tables,
                ' they are reused as they stand.
                If ds.Tables.Count = 0 Then
                    ds = appLogin.GetPurchaseFrom_WelsaVel(jsondata)
                End If
                ds.Tables("order").Columns("brand_code").ColumnName = "Item_Code"
                ds.Tables("order").Columns("brand_Name").ColumnName = "Item_Name"

            ElseIf meLoadFor = "PEPSICO" Then
                exConKwa.Open()
                Dim dt3 As DataTable = exConKwa.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, Nothing)
                ExcelTableName = Replace(dt3.Rows(0)("table_name"), "'", "")

                Dim strSQL = "SELECT " & _
            "[bill date] as invdate,[bill no] as invno,[bill no] as voucher,sum([Invoice Value])as netamt,[Customer Name] as lname,'' as ladd,[Route Name] as mrname " & _
            "FROM [" & ExcelTableName & "] " & _
            "group by [bill date],[bill no],[Customer Name],[Route Name] " & _
            "order by [bill no]"

                da = New System.Data.OleDb.OleDbDataAdapter(strSQL, exConKwa)
                ds = New DataSet
                da.Fill(ds, "order")
                exConKwa.Close()

            Else
                da.Fill(ds, "order")
            End If


            ' The web-service layouts carry one row per invoice line rather than per invoice.
            ' These loops therefore collapse lines into grid rows instead of copying each row.
            If meLoadFor = "Evsano" Then
                Dim invno As String = String.Empty
                ' Sorting by Invoice_No makes the lines of one invoice adjacent. Comparing with
                ' the last added number then adds each invoice once: lines A, A, B give two grid
                ' rows.
                For Each dr As DataRow In ds.Tables("order").Select("", "Invoice_No")
                    ' Rows with a blank invoice number are skipped and do not update invno.
                    If Trim(dr("Invoice_No") & String.Empty).Length > 0 Then
                        If invno <> Trim(dr("Invoice_No") & String.Empty) Then
                            DGV.Rows.Add()
                            DGV.Rows(DGV.Rows.Count - 1).Cells("orderdate").Value = Format(Convert.ToDateTime(dr("Invoice_Date")), "dd-MM-yyyy")
                            DGV.Rows(DGV.Rows.Count - 1).Cells("orderno").Value = Replace(dr("Invoice_No"), "'", "")
                            DGV.Rows(DGV.Rows.Count - 1).Cells("lname").Value = Trim(dr("partyBranch") & " " & dr("partyName"))
                            DGV.Rows(DGV.Rows.Count - 1).Cells("add").Value = ""
                            DGV.Rows(DGV.Rows.Count - 1).Cells("city").Value = dr("partycity") & String.Empty
                            ' The amount is read from the first line of the invoice and not
                            ' summed. Val keeps the leading number, and "0.00" turns 1234.5 into
                            ' "1234.50".
                            DGV.Rows(DGV.Rows.Count - 1).Cells("amount").Value = Format(Val(dr("Invoice_Amount") & String.Empty), "0.00")
                            DGV.Rows(DGV.Rows.Count - 1).Cells("ADV_amount").Value = String.Empty

                            DGV.Rows(DGV.Rows.Count - 1).Cells("duedays").Value = 0
                            ' Invoices the service marks "yes" are labelled Imported in red. Any
                            ' other status is labelled Pending.
                            If dr("status") = "yes" Then
                                DGV.Rows(DGV.Rows.Count - 1).Cells("mrname").Value = "Imported"
                                DGV.Rows(DGV.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.Red
                            Else
                                DGV.Rows(DGV.Rows.Count - 1).Cells("mrname").Value = "Pending"
                            End If

                            DGV.Rows(DGV.Rows.Count - 1).Cells("ono").Value = dr("Invoice_No")
                            DGV.Rows(DGV.Rows.Count - 1).Cells("remark4").Value = ""
                            DGV.Rows(DGV.Rows.Count - 1).Cells("remark3").Value = ""
                            If meLoadFor = "WelsaVel_Import" Then
                                DGV.Rows(DGV.Rows.Count - 1).Cells("invtype").Value = dr("invtype")
                                DGV.Rows(DGV.Rows.Count - 1).Cells("cashcredit").Value = dr("cashcredit")
                            End If
                            ' voucher is stored as 0 and unid as "" for this source.
                            DGV.Rows(DGV.Rows.Count - 1).Cells("voucher").Value = 0
                            DGV.Rows(DGV.Rows.Count - 1).Cells("unid").Value = ""
                            invno = Trim(dr("Invoice_No") & String.Empty)
                        End If
                    End If
                Next
            ElseIf meLoadFor = "WelsaVel_Import" Then
                ' invno here holds the unid and voucher strings joined, not an invoice number.
                Dim invno As String = String.Empty
                ' This sort places rows that have a message first, then groups by status, then
                ' puts the newest date and the highest invoice number first.
                For Each dr As DataRow In ds.Tables("order").Select("", "message desc,status,Invoice_Date desc,Invoice_No desc")
                    If Trim(dr("unid") & String.Empty).Length > 0 Then
                        ' A new grid row is added only when the key differs from the one just
                        ' added. Repeated keys are therefore dropped only when they are adjacent
                        ' in the sort order above.
                        If invno <> Trim(dr("unid") & dr("voucher") & String.Empty) Then
                            DGV.Rows.Add()
                            DGV.Rows(DGV.Rows.Count - 1).Cells("orderdate").Value = Format(Convert.ToDateTime(dr("Invoice_Date")), "dd-MM-yyyy")
                            DGV.Rows(DGV.Rows.Count - 1).Cells("orderno").Value = Replace(dr("Invoice_No"), "'", "")
                            DGV.Rows(DGV.Rows.Count - 1).Cells("lname").Value = Trim(dr("partyBranch") & " " & dr("partyName"))
                            DGV.Rows(DGV.Rows.Count - 1).Cells("add").Value = ""
                            DGV.Rows(DGV.Rows.Count - 1).Cells("city").Value = dr("partycity") & String.Empty
                            DGV.Rows(DGV.Rows.Count - 1).Cells("amount").Value = Format(Val(dr("Invoice_Amount") & String.Empty), "0.00")
                            DGV.Rows(DGV.Rows.Count - 1).Cells("ADV_amount").Value = String.Empty

                            DGV.Rows(DGV.Rows.Count - 1).Cells("duedays").Value = 0
                            ' Imported rows turn green, including when selected, so the selection
                            ' highlight does not hide the status.
                            If dr("status") = "yes" Then
                                DGV.Rows(DGV.Rows.Count - 1).Cells("mrname").Value = "Imported"
                                DGV.Rows(DGV.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.Green
                                DGV.Rows(DGV.Rows.Count - 1).DefaultCellStyle.SelectionForeColor = Color.Green
                            Else
                                DGV.Rows(DGV.Rows.Count - 1).Cells("mrname").Value = "Pending"
                            End If
                            ' A service message is appended on a new line under the party name.
                            ' The row is recoloured red, overriding the green set just above.
                            If Trim(dr("message") & String.Empty).Length > 0 Then
                                DGV.Rows(DGV.Rows.Count - 1).Cells("lname").Value += vbCrLf & dr("message")
                                DGV.Rows(DGV.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.Red
                                DGV.Rows(DGV.Rows.Count - 1).DefaultCellStyle.SelectionForeColor = Color.Red
                            End If
                            DGV.Rows(DGV.Rows.Count - 1).Cells("ono").Value = dr("Invoice_No")
                            DGV.Rows(DGV.Rows.Count - 1).Cells("remark4").Value = ""
                            DGV.Rows(DGV.Rows.Count - 1).Cells("remark3").Value = ""
                            If meLoadFor = "WelsaVel_Import" Then
                                DGV.Rows(DGV.Rows.Count - 1).Cells("invtype").Value = dr("invtype")
                                DGV.Rows(DGV.Rows.Count - 1).Cells("cashcredit").Value = dr("cashcredit")
                            End If
                            ' voucher and unid are kept on the row with the service's values,
                            ' while the Evsano branch stores 0 and "".
                            DGV.Rows(DGV.Rows.Count - 1).Cells("voucher").Value = dr("voucher")
                            DGV.Rows(DGV.Rows.Count - 1).Cells("unid").Value = dr("unid")
                            ' The key is updated only after a row is added, so rows with a blank
                            ' unid never affect it.
                            invno = Trim(dr("unid") & dr("voucher") & String.Empty)
                        End If
                    End If
                Next
            Else
                ' Every source here uses the same seven aliases. Each row with a non-blank invno
                ' becomes one grid row, with no grouping in the loop.
                For Each Rdr As DataRow In ds.Tables("order").Rows
                    If Trim(Rdr("invno") & String.Empty).Length > 0 Then
                        DGV.Rows.Add()
                        ' The dates are shown as day-month-year. Convert.ToDateTime throws on a
                        ' null or unparseable invdate, which ends the whole load through the
                        ' Catch.
                        DGV.Rows(DGV.Rows.Count - 1).Cells("orderdate").Value = Format(Convert.ToDateTime(Rdr("invDate")), "dd-MM-yyyy")
                        DGV.Rows(DGV.Rows.Count - 1).Cells("orderno").Value = Replace(Rdr("invno"), "'", "")
                        DGV.Rows(DGV.Rows.Count - 1).Cells("lname").Value = Rdr("lname")
                        DGV.Rows(DGV.Rows.Count - 1).Cells("add").Value = (Rdr("ladd") & "")
                        DGV.Rows(DGV.Rows.Count - 1).Cells("city").Value = ""
                        ' netamt goes through Val and is shown with two decimals, so 5000 is
                        ' displayed as "5000.00".
                        DGV.Rows(DGV.Rows.Count - 1).Cells("amount").Value = Format(Val(Rdr("netamt")), "0.00")
                        DGV.Rows(DGV.Rows.Count - 1).Cells("ADV_amount").Value = String.Empty

                        DGV.Rows(DGV.Rows.Count - 1).Cells("duedays").Value = 0
                        DGV.Rows(DGV.Rows.Count - 1).Cells("mrname").Value = Rdr("mrname")
                        ' Quotes are stripped from voucher and invno before display, the same
                        ' treatment orderno receives.
                        DGV.Rows(DGV.Rows.Count - 1).Cells("ono").Value = Replace(Rdr("voucher"), "'", "")
                        ' The sheet sources never select remark4 or remark3. The Contains checks
                        ' therefore leave those cells unset for them, even when the setting is
                        ' "Y".
                        If meLoadAs = "sale" And Setting.ImportSaleAmul_ImportKeySale = "Y" AndAlso ds.Tables("order").Columns.Contains("remark4") AndAlso ds.Tables("order").Columns.Contains("remark3") Then
                            DGV.Rows(DGV.Rows.Count - 1).Cells("remark4").Value = Rdr("remark4")
                            DGV.Rows(DGV.Rows.Count - 1).Cells("remark3").Value = Rdr("remark3")
                        End If
                    End If
                Next
            End If
            ' Hiding both panels signals that loading finished. This is reached only when every
            ' row was added without an exception.
            panelMessage.Visible = False
            panelShadow.Visible = False

        Catch ex As Exception
            ' Only the exception text is shown. The grid keeps whatever rows were added before the
            ' failure.
            MsgBox(ex.Message)
        End Try

    End Sub



End Class
