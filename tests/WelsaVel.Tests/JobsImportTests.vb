' Runs the program's import jobs end to end through their menu items. Each test builds its source
' data first: documents in the local web service's SQLite store, a SQL Server catalog reached
' through OleDb, Excel workbooks, a CSV folder or a table in the company's own database. It then
' drives the forms with keys and buttons and queries the company database for what was written.
' Rows, PutDoc and Workbook are the helpers that read and feed those stores. Tests that repoint
' the program at a local service put back the service URL setting, reset ServInfo and kill the
' service process in Finally, so later tests sharing the "program" collection (which xUnit never
' runs in parallel) see the old configuration.
Imports System.IO
Imports System.Windows.Forms
Imports Microsoft.Data.Sqlite
Imports WelsaVel

' Group S: imports, run from their menu items behind the licence check (ProgramHost).
<Collection("program")>
Public Class JobsImportTests

    ''' <summary>Rows of a query on the company's database.</summary>
    Private Shared Function Rows(sql As String, ParamArray values() As Object) As DataTable
        ' Reads from the company database through the shared connectionString; the ? placeholders
        ' in sql are filled in order from values.
        Return JetTestDb.Table(connectionString, sql, values)
    End Function

    ''' <summary>Puts a document into a web-service stand-in's store (as the service's own side keeps it).</summary>
    Friend Shared Sub PutDoc(dataDir As String, kind As String, k As String, data As String)
        ' The folder must exist before SQLite can create store.sqlite inside it.
        Directory.CreateDirectory(dataDir)
        ' Pooling is off so the file is really closed at End Using; a pooled connection could keep
        ' it open and block the Directory.Delete the tests run on the folder.
        Using con As New SqliteConnection("Data Source=" & Path.Combine(dataDir, "store.sqlite") & ";Pooling=False")
            con.Open()
            Dim cmd = con.CreateCommand()
            ' The table is created on demand so the first document in a fresh folder works; every
            ' call appends a row, so putting the same kind and key twice leaves two rows, and
            ' stamp is always written empty.
            cmd.CommandText = "create table if not exists docs (kind text, licno text, branch text, k text, data text, stamp text);" &
                              "insert into docs values ($kind, $lic, $branch, $k, $data, '')"
            cmd.Parameters.AddWithValue("$kind", kind)
            ' Rows are keyed by the open company's licence number and compid, so this must run
            ' after the company is loaded, inside ProgramHost.RunDayFirst.
            cmd.Parameters.AddWithValue("$lic", CuInfo.licNo.ToString())
            cmd.Parameters.AddWithValue("$branch", compid)
            cmd.Parameters.AddWithValue("$k", k)
            cmd.Parameters.AddWithValue("$data", data)
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ' Sales Order > Import Sale Order. An order the app placed (the service's "CART" list, whose
    ' "city" field carries the order date as the form reads it) is listed, marked, and Enter saves it as a sale order.
    <Fact>
    Public Sub AnAppOrderIsImportedAsASaleOrder()
        ' PutDoc only appends, so this folder is wiped below, before any document goes in;
        ' leftovers from an earlier run would otherwise add rows to the order list.
        Dim dataDir = Path.Combine(My.Application.Info.DirectoryPath, "Temp", "s1-appLoginSer")
        Dim service As Diagnostics.Process = Nothing
        ' Saved here and put back in Finally, because the test points this setting at the local
        ' service.
        Dim oldUrl = WelsaVel.My.MySettings.Default("Waves_appLoginSer_appLoginSer1")
        Try
            ProgramHost.RunDayFirst(
                Sub()
                    JobsReportsTests.MakeData()
                    CreateLedger("S1 ORDER PARTY", "5 MG ROAD", "", "", "C6", "AcName", "PUNE", "9800000051")
                    CreateItem("S1 ORDER SOAP", "S1 ORDER SOAP", 60, 50, 40, "T", 5, "S1 GROUP")
                    LorbeVik.LedgerModule.DataTable_Ledgers()
                    DataTable_Items(0, "")
                    ' The order document must carry the id and code the database assigned, so both
                    ' are read back after the inserts.
                    Dim party = Rows("select id from ledgername where lname=?", "S1 ORDER PARTY").Rows(0)(0).ToString()
                    Dim item = Rows("select code from items where billname=?", "S1 ORDER SOAP").Rows(0)(0).ToString()
                    If Directory.Exists(dataDir) Then Directory.Delete(dataDir, True)
                    ' The server document under key 1 holds its values in plain text here, while
                    ' the supplier test writes them through EncryptData.
                    PutDoc(dataDir, "server", "1", "{""ip"":""127.0.0.1"",""db"":""S1"",""us"":""s1"",""ps"":""s1"",""ftpHost"":"""",""ftpUser"":"""",""ftpPass"":"""",""ftpPort"":"""",""imgUpload"":"""",""imgDown"":"""",""dType"":""OFFLINE""}")
                    ' id is the item's code and retid the party's id, and city carries today's
                    ' date as dd-MM-yyyy; balance "3" is the quantity asserted as 3.0 on the saved
                    ' line.
                    PutDoc(dataDir, "order", "CART", "{""id"":""" & item & """,""eno"":""51"",""ostatus"":""PENDING"",""city"":""" & Format(Today, "dd-MM-yyyy") &
                           """,""retid"":""" & party & """,""retname"":""S1 ORDER PARTY"",""retcity"":""PUNE"",""lname"":""S1 ORDER SOAP"",""balance"":""3""}")
                    Dim url As String = Nothing
                    ' url is filled through the second argument once the service is up, and it is
                    ' used on the next line.
                    service = ProgramHost.StartWebStandIn(dataDir, url)
                    WelsaVel.My.MySettings.Default("Waves_appLoginSer_appLoginSer1") = url
                    ' Cleared so that the Contains check after the import only looks at messages
                    ' from this run.
                    ProgramHost.Dialogs.Clear()

                    ProgramHost.ClickMenu("menuSaleOrderImport")
                    Dim f = ProgramHost.Forms.AndroidOrderImportForm
                    Assert.Equal(1, f.DGV.Rows.Count)
                    Assert.Equal("S1 ORDER PARTY", f.DGV.Item("lname", 0).Value)
                    ' The current cell is put on the check column so that "+" marks this one row
                    ' for download.
                    f.DGV.CurrentCell = f.DGV.Rows(0).Cells("check")
                    ProgramHost.TypeKey(f.DGV, "+"c)
                    ProgramHost.PressKey(f.DGV, Keys.Enter)
                    ' The import is finished once the grid has emptied and the form is enabled
                    ' again; WaitFor fails with the given text if that does not happen within 120.
                    ProgramHost.WaitFor(Function() f.DGV.Rows.Count = 0 AndAlso f.Enabled, "the order's import", 120)
                    Assert.Contains("Want to download marked order(s).", ProgramHost.Dialogs)
                    ProgramHost.PressKey(f.DGV, Keys.Escape)

                    ' A sale order is saved as an mdis header of type 'V' whose codep is the
                    ' party, with dis lines joined on unid; one line with the item's code and
                    ' quantity 3 is expected.
                    Dim line = Rows("select d.code, d.qty from mdis m, dis d where d.unid=m.unid and m.type='V' and m.codep=?", party)
                    Assert.Equal(1, line.Rows.Count)
                    Assert.Equal(item, line.Rows(0)("code").ToString())
                    Assert.Equal(3.0, CDbl(line.Rows(0)("qty")))
                End Sub)
        Finally
            WelsaVel.My.MySettings.Default("Waves_appLoginSer_appLoginSer1") = oldUrl
            ' A fresh ServInfoClass drops any server details the program picked up from the local
            ' service during the test.
            ServInfo = New ServInfoClass
            ' The service is killed, and WaitForExit holds until it is gone, so the data folder
            ' can be deleted on the next run.
            If service IsNot Nothing Then service.Kill() : service.WaitForExit()
        End Try
    End Sub

    ' Utilities > Import Sale > AMUL (SaleImportForm) from the distributor's database that COMPDATAORDER.TXT
    ' names (a SQL Server catalog of the OleDb stand-in): the period's invoice is listed, marked, its party and
    ' item mapped (ledger and item lists, Enter), the salesman left unmapped, and the sale bill is written.
    <Fact>
    Public Sub ADistributorSaleIsImportedAsABill()
        ' Written during the test and deleted in Finally, so the program only sees this settings
        ' file while the test runs.
        Dim setting = Path.Combine(My.Application.Info.DirectoryPath, "COMPDATAORDER.TXT")
        Try
            ProgramHost.RunDayFirst(
                Sub()
                    JobsReportsTests.MakeData()
                    ' A ledger of the ledger master (the list shows those it marks as not hidden).
                    JobsMastersTests.AddLedger("S3 SHOP LEDGER", "SUNDRY DEBTORS", Sub(a) a.txtCity.Text = "PUNE")
                    CreateItem("S3 MILK", "S3 MILK", 30, 25, 20, "", 0, "S3 GROUP")
                    DataTable_Items(0, "")
                    ' The same connection string is reused below with the catalog name swapped for
                    ' master, so the database can be created before it is used.
                    Dim dms = "Provider=SQLOLEDB;Data Source=127.0.0.1;Initial Catalog=S3DMS;uid=s3;password=s3"
                    ' The catalog's file is removed so that "create database" starts from an empty
                    ' S3DMS.
                    File.Delete(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SqlServer", "S3DMS.db"))
                    Directory.CreateDirectory(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SqlServer"))
                    JetTestDb.Run(dms.Replace("S3DMS", "master"), "create database S3DMS")
                    ' One invoice, 501, from retailer 7 and salesman 3, with one line for product
                    ' 11: base quantity 4 at a selling rate of 25, which gives the 100 used as the
                    ' invoice's net amount.
                    For Each q In {"create table salesInvoice (salid int, salinvno varchar(20), salinvdate datetime, salnetamt float, rtrid int, smid int)",
                                     "create table retailer (rtrid int, rtrname varchar(50), rtradd1 varchar(50))", "create table salesman (smid int, smname varchar(50))",
                                     "create table product (prdid int, prdname varchar(50))", "insert into retailer values (7, 'S3 RETAILER', 'MARKET ROAD')",
                                     "create table salesInvoiceProduct (salid int, prdid int, prdUnitMRP float, baseqty float, SalSchFreeQty float, PrdUnitSelRate float, PrdSplDiscAmount float, PrdCDAmount float, PrdSchDiscAmount float)",
                                     "insert into salesman values (3, 'S3 SALESMAN')", "insert into product values (11, 'S3 DMS MILK')",
                                     "insert into salesInvoiceProduct values (501, 11, 30, 4, 0, 25, 0, 0, 0)"}
                        JetTestDb.Run(dms, q)
                    Next
                    ' Off today and the year's first day, of a tax-free item (the report jobs' tests total those days' sales and the year's tax).
                    Dim billDay = CDate(financialyearfrom).AddDays(If(Today = CDate(financialyearfrom).AddDays(1), 2, 1))
                    ' The date goes in as a parameter rather than as text, so the query does not
                    ' depend on a date format.
                    JetTestDb.Run(dms, "insert into salesInvoice values (501, 'S3B1', ?, 100, 7, 3)", billDay)
                    ' One value per line: server, catalog, user, password and the distributor's
                    ' kind. ImportDataSetting is called right after writing the file, before the
                    ' menu is clicked.
                    File.WriteAllLines(setting, {"127.0.0.1", "S3DMS", "s3", "s3", "AMUL"})
                    ImportDataSetting()
                    ProgramHost.Dialogs.Clear()

                    ProgramHost.ClickMenu("menuImportSaleAMUL")
                    Dim f = ProgramHost.Forms.SaleImportForm
                    Assert.True(f.panelSelectperiod.Visible)
                    ' From and To are both billDay, so Accept lists only that day's invoices.
                    f.txtDateFrom.Text = Format(billDay, "dd-MM-yyyy")
                    f.txtDateTo.Text = f.txtDateFrom.Text
                    f.btnAccept.PerformClick()
                    Assert.Equal("S3 RETAILER", f.DGV.Item("lname", 0).Value)
                    f.DGV.CurrentCell = f.DGV.Rows(0).Cells("check")
                    ProgramHost.TypeKey(f.DGV, "+"c)
                    ' Download opens the party mapping first: Enter on its grid opens the ledger
                    ' list, SeekRow finds the shop's ledger, and Enter maps the retailer to it.
                    f.btnDownloadOrder.PerformClick()
                    ProgramHost.PressKey(ProgramHost.Forms.MapPartyForm.DGV, Keys.Enter)
                    JobsMastersTests.SeekRow(newLedgerForm(ledIndex).DGV, "lname", "S3 SHOP LEDGER")
                    ProgramHost.PressKey(newLedgerForm(ledIndex).DGV, Keys.Enter)
                    ProgramHost.Forms.MapPartyForm.btnSave.PerformClick()
                    ' The salesman mapping is saved with nothing mapped.
                    ProgramHost.Forms.MapMrForm.btnSave.PerformClick()
                    ' The item mapping works like the party mapping, but through the item list.
                    ProgramHost.PressKey(ProgramHost.Forms.MapItemForm.DGV, Keys.Enter)
                    JobsMastersTests.SeekRow(newItemListForm(ifIndex).DGV, "billname", "S3 MILK")
                    ProgramHost.PressKey(newItemListForm(ifIndex).DGV, Keys.Enter)
                    ProgramHost.Forms.MapItemForm.btnSave.PerformClick()
                    ' The bill is written once the form is enabled again and the please-wait form
                    ' is hidden.
                    ProgramHost.WaitFor(Function() f.Enabled AndAlso Not ProgramHost.Forms.pleasewaitform.Visible, "the bill's import", 120)
                    ProgramHost.PressKey(f.DGV, Keys.Escape)

                    ' The bill is an mdis header of type 'S' whose vcn is the distributor's
                    ' invoice number, joined to its dis line and to the ledger it was posted to.
                    Dim line = Rows("select l.lname, d.code, d.qty, m.final from mdis m, dis d, ledgername l where d.unid=m.unid and l.id=m.codep and m.type='S' and m.vcn=?", "S3B1")
                    Assert.Equal(1, line.Rows.Count)
                    Assert.Equal("S3 SHOP LEDGER", line.Rows(0)("lname"))
                    Assert.Equal(4.0, CDbl(line.Rows(0)("qty")))
                    ' final equals 4 × 25 and matches the invoice's salnetamt of 100.
                    Assert.Equal(100.0, CDbl(line.Rows(0)("final")))
                    Assert.Equal(billDay, CDate(Rows("select [date] from mdis where type='S' and vcn=?", "S3B1").Rows(0)(0)))
                End Sub)
        Finally
            File.Delete(setting)
            ' ImportDataSetting is run again once the settings file is gone.
            ProgramHost.Run(AddressOf ImportDataSetting)
        End Try
    End Sub

    ' SetUps > Data Transfer (ImportDataForm), CSV entries from a folder whose slipno.csv is empty: the
    ' routine's read of its first row fails and it says "Data on selected path, not found".
    <Fact>
    Public Sub AnEmptyFileIsReportedAsNoDataOnThePath()
        ProgramHost.Run(Sub()
                            ' The folder is not wiped; slipno.csv is written empty each run, so
                            ' nothing else in the folder matters to this outcome.
                            Dim folder = Path.Combine(My.Application.Info.DirectoryPath, "Temp", "s5-empty")
                            Directory.CreateDirectory(folder)
                            File.WriteAllText(Path.Combine(folder, "slipno.csv"), "")
                            ProgramHost.Dialogs.Clear()
                            ProgramHost.ClickMenu("menuDataTransfer")
                            Dim f = ProgramHost.Forms.ImportDataForm
                            ' The import kind is chosen by the combo box's item text.
                            f.ComboBox1.SelectedItem = "Marg : Entries (CSV)"
                            f.txtPathFrom.Text = folder
                            f.btnImport.PerformClick()
                            Assert.Contains("Data on selected path, not found", ProgramHost.Dialogs)
                            f.btnQuit.PerformClick()
                            ' The main window must be enabled again after Quit, meaning the form
                            ' gave it back.
                            Assert.True(ProgramHost.Forms.mainform.Enabled)
                        End Sub)
    End Sub

    ' SetUps > Data Transfer (ImportDataForm), "SQL : Sale (pelneTra)" from the billing server's sales table (the
    ' catalog telrorex of the OleDb stand-in): an invoice whose buyer has a GST number is posted, header and line,
    ' to the ledger made for that buyer.
    <Fact>
    Public Sub AnInvoiceWithAGstNumberIsPostedToItsBuyersLedger()
        Dim db = "Provider=SQLOLEDB;Data Source=127.0.0.1;Initial Catalog=telrorex;uid=i14;password=i14"
        Dim catalog = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SqlServer", "telrorex.db")
        Try
            ProgramHost.RunDayFirst(
                Sub()
                    JobsReportsTests.MakeData()
                    ' The catalog file is deleted before "create database" and again in Finally,
                    ' so each run starts with only the one sale.
                    File.Delete(catalog)
                    Directory.CreateDirectory(Path.GetDirectoryName(catalog))
                    JetTestDb.Run(db.Replace("telrorex", "master"), "create database telrorex")
                    ' One row per invoice line, with the invoice's header fields (number, date,
                    ' buyer, GST number) repeated on each row.
                    JetTestDb.Run(db, "create table sales (invno varchar(20), [date] datetime, cname varchar(50), cadd varchar(50), gstno varchar(20), itemname varchar(50), hsn varchar(10), mrp float, rate float, gst float, qty float, batch varchar(10), amount float, netamo float)")
                    ' Off today and the year's first day, of a tax-free item (the report jobs' tests total those days' sales and the year's tax).
                    Dim billDay = CDate(financialyearfrom).AddDays(If(Today = CDate(financialyearfrom).AddDays(1), 2, 1))
                    ' Quantity 5 at rate 18 gives amount and net 90; gst 0 keeps the item
                    ' tax-free.
                    JetTestDb.Run(db, "insert into sales values ('I14B1', ?, 'I14 GST TRADERS', 'STATION ROAD', '08ABCDE1234F1Z5', 'I14 SALT', '2501', 20, 18, 0, 5, '', 90, 90)", billDay)
                    ProgramHost.Dialogs.Clear()
                    ProgramHost.ClickMenu("menuDataTransfer")
                    Dim f = ProgramHost.Forms.ImportDataForm
                    f.ComboBox1.SelectedItem = "SQL : Sale (pelneTra)"
                    f.btnImport.PerformClick()
                    ' Exactly one message is expected, so any prompt or error during the import
                    ' fails the test.
                    Assert.Equal({"The import is complete!"}, ProgramHost.Dialogs)
                    f.btnQuit.PerformClick()

                    Dim party = Rows("select id from ledgername where lname=?", "I14 GST TRADERS").Rows(0)(0).ToString()
                    Assert.Equal(party, Rows("select codep from mdis where type='S' and vcn=?", "I14B1").Rows(0)(0).ToString())
                    ' The header and every line of invoice I14B1 must point to the ledger named
                    ' after the buyer; the one-element array also means there is one line.
                    Assert.Equal({party}, Rows("select codep from dis where vcn=?", "I14B1").Rows.Cast(Of DataRow).Select(Function(r) r(0).ToString()).ToArray())
                End Sub)
        Finally
            File.Delete(catalog)
        End Try
    End Sub

    ''' <summary>A workbook written through the Excel stand-in (Workbooks.Add, Cells, SaveAs): the heading row, then the rows.</summary>
    Private Shared Function Workbook(name As String, ParamArray rows()() As Object) As String
        ' The file is saved under Temp with the given name plus .xlsx, and that path is returned.
        Dim file = Path.Combine(My.Application.Info.DirectoryPath, "Temp", name & ".xlsx")
        Dim app As New Microsoft.Office.Interop.Excel.Application()
        Dim wb = app.Workbooks.Add()
        ' Excel cells are 1-based, so rows(r)(c) goes to row r + 1, column c + 1; rows(0) is the
        ' heading row.
        For r = 0 To rows.Length - 1
            For c = 0 To rows(r).Length - 1
                wb.ActiveSheet.Cells(r + 1, c + 1).Value = rows(r)(c)
            Next
        Next
        wb.SaveAs(file)
        ' Quit ends the Excel application after the save.
        app.Quit()
        Return file
    End Function

    ' Utilities > Import Accounts > Receipts, Payments and Journals from workbooks in their
    ' column layout: each row becomes a voucher (new parties made under their groups), on a copy of the company.
    <Fact>
    Public Sub ReceiptsPaymentsAndJournalsFromWorkbooksBecomeVouchers()
        ProgramHost.RunDayFirst(
            Sub()
                ' Everything inside runs on the copy named "G4-import", so the vouchers never
                ' reach the shared company data.
                JobsUtilitiesTests.OnCopy("G4-import", Sub()
                    Dim day = Format(Today, "dd-MM-yyyy")
                    ' Receipts and payments share this heading row, so one layout serves both
                    ' jobs.
                    Dim cheque = {"date", "party", "cheque amount", "bank name", "PARTY BANK NAME", "cheque number", "naration"}
                    ' Each job gives the menu item (also the workbook's name), the party and the
                    ' amount: a receipt of 700 from G4 DEBTOR and a payment of 300 to G4 CREDITOR.
                    For Each job In {({"MenuImportReceiptsExcel", "G4 DEBTOR", "700"}), ({"MenuImportPaymentsExcel", "G4 CREDITOR", "300"})}
                        ' nextFile is set before each click, and the cheque number is "G4" plus
                        ' the amount, for example G4700.
                        JobsUtilitiesTests.nextFile = Workbook(job(0), cheque, {day, job(1), job(2), "G4 BANK", "SBI", "G4" & job(2), "G4 " & job(0)})
                        JobsUtilitiesTests.WithDialogs(Sub() ProgramHost.ClickMenu(job(0)))
                    Next
                    JobsUtilitiesTests.nextFile = Workbook("G4 journals", {"date", "dr party", "cr party", "amount", "naration"}, {day, "G4 CREDITOR", "G4 BANK", "50", "G4 JOURNAL"})
                    JobsUtilitiesTests.WithDialogs(Sub() ProgramHost.ClickMenu("MenuImportJournalsExcel"))
                    ' One completion message is expected per workbook, three in all.
                    Assert.Equal(3, ProgramHost.Dialogs.Where(Function(d) d = "The import is complete!").Count)
                    ' The amount is taken as debit + credit, and rows are sorted by book and then
                    ' by ledger name, so the expected array runs journal, payment, receipt.
                    Dim t = Rows("select l.lname, l.ordno, v.book, v.cd, v.debit + v.credit from vouchers v, ledgername l where l.id=v.pcode and l.lname like 'G4 %' order by v.book, l.lname")
                    ' Journal: creditor Dr 50, bank Cr 50. Payment: creditor Dr 300, bank Cr 300.
                    ' Receipt: bank Dr 700, debtor Cr 700. The parties are under C1, D31 and C6.
                    Assert.Equal({"G4 BANK C1 J Cr 50", "G4 CREDITOR D31 J Dr 50", "G4 BANK C1 P Cr 300", "G4 CREDITOR D31 P Dr 300", "G4 BANK C1 R Dr 700", "G4 DEBTOR C6 R Cr 700"},
                                 t.Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r.ItemArray)).ToArray())
                    Assert.True(ProgramHost.Forms.mainform.Enabled)
                End Sub)
            End Sub)
    End Sub

    ' Item Master > Import Product (SupplierUploadedItemsForm). A supplier (a ledger of the shop) put two items, with
    ' their pictures, on the licence's server: its rows in the server database's suppItems table (a SQL Server catalog of
    ' the OleDb stand-in, laid out as WavesSelfDoctor makes suppItems) and the pictures in the image host's folder (the
    ' web-service stand-in's images/). Nothing in the programs puts them there. Both are listed, marked (*) and imported.
    <Fact>
    Public Sub ASuppliersTwoItemsAreImportedAsItems()
        Dim dataDir = Path.Combine(My.Application.Info.DirectoryPath, "Temp", "d6-appLoginSer")
        Dim service As Diagnostics.Process = Nothing
        Dim oldUrl = WelsaVel.My.MySettings.Default("Waves_appLoginSer_appLoginSer1")
        Try
            ProgramHost.RunDayFirst(
                Sub()
                    JobsReportsTests.MakeData()
                    CreateLedger("D6 SUPPLIER", "4 MG ROAD", "", "", "C5", "AcName", "PUNE", "9800000061")
                    LorbeVik.LedgerModule.DataTable_Ledgers()
                    ' The supplier's ledger id is stored in each row's suppCode, and the imported
                    ' items are expected under a group bearing the supplier's name.
                    Dim supplier = Rows("select id from ledgername where lname=?", "D6 SUPPLIER").Rows(0)(0).ToString()
                    Dim db = "Provider=SQLOLEDB;Data Source=127.0.0.1;Initial Catalog=D6SUPP;uid=d6;password=d6"
                    Dim folder = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SqlServer")
                    Directory.CreateDirectory(folder)
                    File.Delete(Path.Combine(folder, "D6SUPP.db"))
                    JetTestDb.Run(db.Replace("D6SUPP", "master"), "create database D6SUPP")
                    ' The table name is built from the licence number and compid; licNo 12 with
                    ' compid 3 gives l12_3_suppItems.
                    Dim items = "l" & CuInfo.licNo & "_" & compid & "_suppItems"
                    JetTestDb.Run(db, "create table " & items & " (eno int, id float, code float, iname varchar(50), billname varchar(50), rate float, offer varchar(50), remark varchar(50), folderName varchar(50), fileName varchar(50), suppCode varchar(50), categCode varchar(50), eDate datetime, sizes varchar(50), setpcs varchar(50))")
                    If Directory.Exists(dataDir) Then Directory.Delete(dataDir, True)
                    ' The pictures sit under the folder that imgDown names in the server document
                    ' below, images/D6SUPP.
                    Directory.CreateDirectory(Path.Combine(dataDir, "images", "D6SUPP"))
                    For n = 1 To 2
                        ' For item n: eno and id are n, code is 0 (not yet imported), iname is
                        ' D6-n, billname is D6 SHIRT n, the rate is 400 + n (401 and 402) and the
                        ' file is d6-n.png.
                        JetTestDb.Run(db, "insert into " & items & " values (?, ?, 0, ?, ?, ?, 'FREE 1', 'NEW', 'D6SUPP', ?, ?, '', ?, 'M', '6')",
                                      n, n, "D6-" & n, "D6 SHIRT " & n, 400 + n, "d6-" & n & ".png", supplier, Today)
                        ' An 8×8 blank PNG is enough for each item's picture.
                        Using picture As New Drawing.Bitmap(8, 8)
                            picture.Save(Path.Combine(dataDir, "images", "D6SUPP", "d6-" & n & ".png"), Drawing.Imaging.ImageFormat.Png)
                        End Using
                    Next
                    Dim url As String = Nothing
                    ' The service is started before the server document is written, because
                    ' ftpHost takes the host and port from url's Authority.
                    service = ProgramHost.StartWebStandIn(dataDir, url)
                    ' ip, db, us and ps go through EncryptData here, unlike the plain values in
                    ' the sale-order test.
                    PutDoc(dataDir, "server", "1", "{""ip"":""" & EncryptData("127.0.0.1") & """,""db"":""" & EncryptData("D6SUPP") & """,""us"":""" & EncryptData("d6") &
                           """,""ps"":""" & EncryptData("d6") & """,""ftpHost"":""" & New Uri(url).Authority & """,""ftpUser"":"""",""ftpPass"":"""",""ftpPort"":"""",""imgUpload"":"""",""imgDown"":""images/D6SUPP"",""dType"":""OFFLINE""}")
                    WelsaVel.My.MySettings.Default("Waves_appLoginSer_appLoginSer1") = url
                    ProgramHost.Dialogs.Clear()

                    ProgramHost.ClickMenu("menuImportProductFromServer")
                    Dim f = ProgramHost.Forms.SupplierUploadedItemsForm
                    ' No message on opening means the server rows were read and listed.
                    Assert.Empty(ProgramHost.Dialogs)
                    Assert.Equal({"D6 SHIRT 1 D6 SUPPLIER", "D6 SHIRT 2 D6 SUPPLIER"}, f.DGV.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("billname").Value & " " & r.Cells("lname").Value).ToArray())
                    ' "*" marks every row, so both items are imported.
                    ProgramHost.TypeKey(f.DGV, "*"c)
                    f.btnImport.PerformClick()
                    Assert.Empty(ProgramHost.Dialogs)
                    Assert.Equal(0, f.DGV.Rows.Count)
                    f.btnExit.PerformClick()
                    Assert.True(ProgramHost.Forms.mainform.Enabled)

                    ' The group is the supportall row with sgcode 'GROUP', and its name is the
                    ' supplier's; ratea carries the server rate.
                    Dim made = Rows("select i.name, i.billname, i.ratea, g.sname from items i, supportall g where g.code=i.gcode and g.sgcode='GROUP' and i.billname like 'D6 SHIRT %' order by i.billname")
                    Assert.Equal({"D6-1 D6 SHIRT 1 401 D6 SUPPLIER", "D6-2 D6 SHIRT 2 402 D6 SUPPLIER"}, made.Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r.ItemArray)).ToArray())
                    ' No server row is left with code 0, so the import wrote item codes back into
                    ' the supplier's table.
                    Assert.Equal(0, CInt(JetTestDb.Scalar(db, "select count(*) from " & items & " where code=0")))
                End Sub)
        Finally
            WelsaVel.My.MySettings.Default("Waves_appLoginSer_appLoginSer1") = oldUrl
            ServInfo = New ServInfoClass
            If service IsNot Nothing Then service.Kill() : service.WaitForExit()
        End Try
    End Sub

    ' Stock Comparison: IEMS (StockStatusForm "Evsano"). The excise system's price list for this shop (its "evsano_price"
    ' list on the web service, which nothing in the programs fills: brand, size and the closing stock IEMS holds) is first
    ' taken through Wine Reports > Import Price List: IEMS, where the shop code is typed and the brand mapped to the shop's
    ' item; the item's stock is its batch opening. The comparison of the item's group lists both figures and the difference.
    <Fact>
    Public Sub StockComparisonIems_ListsTheStockBesideTheIemsClosing()
        Dim dataDir = Path.Combine(My.Application.Info.DirectoryPath, "Temp", "k4-appLoginSer")
        ' Kept so that Finally can put back the batch setting this test turns on.
        Dim askBatch = setupmodule.Setting.Askbatch
        Dim service As Diagnostics.Process = Nothing
        Dim oldUrl = WelsaVel.My.MySettings.Default("Waves_appLoginSer_appLoginSer1")
        Try
            ProgramHost.RunDayFirst(
                Sub()
                    JobsReportsTests.MakeData()
                    ' SetUps > Inventory: stock kept in batches (a wine store's sizes).
                    setupmodule.Setting.Askbatch = "Y"
                    JobsMastersTests.AddItemGroup("K4 GROUP")
                    CreateItem("K4 WHISKY 750", "K4 WHISKY 750", 900, 850, 800, "", 0, "K4 GROUP")
                    DataTable_Items(0, "")
                    ' Enter on the item opens its batch list, Enter there opens the batch entry,
                    ' and batch 750 is given an opening stock of 12.
                    JobsMastersTests.StockOpening("Y", Sub(f)
                                                           JobsMastersTests.SeekRow(f.DGV, "billname", "K4 WHISKY 750")
                                                           ProgramHost.PressKey(f.DGV, Keys.Enter)
                                                           ProgramHost.PressKey(ProgramHost.Forms.Batchform.DGV, Keys.Enter)
                                                           ProgramHost.Forms.batchaddform.txtBatch.Text = "750"
                                                           ProgramHost.Forms.batchaddform.txtStock.Text = "12"
                                                           ProgramHost.PressKey(ProgramHost.Forms.batchaddform.txtStock, Keys.Enter)
                                                           ProgramHost.PressKey(ProgramHost.Forms.Batchform.DGV, Keys.Escape)
                                                           ProgramHost.PressKey(f.DGV, Keys.Escape)
                                                       End Sub)
                    ' The balances restated as after an entry (MainMdi.backgroundStock_DoWork).
                    update_StockDis_CodeWise(CDbl(Rows("select code from items where billname=?", "K4 WHISKY 750").Rows(0)(0)))
                    If Directory.Exists(dataDir) Then Directory.Delete(dataDir, True)
                    ' Keyed by the shop code K4SHOP, with the excise closing 10 for batch 750, two
                    ' less than the opening stock.
                    PutDoc(dataDir, "evsano_price", "K4SHOP", "{""brand_code"":""K4B750"",""brand_Name"":""K4 IEMS WHISKY"",""batch"":""750"",""closing"":10}")
                    Dim url As String = Nothing
                    service = ProgramHost.StartWebStandIn(dataDir, url)
                    WelsaVel.My.MySettings.Default("Waves_appLoginSer_appLoginSer1") = url
                    ProgramHost.Dialogs.Clear()

                    ' The answer is queued before the click, because the menu asks for the shop
                    ' code in an input box.
                    JobsSyncTests.AnswerInputBox("K4SHOP")
                    ProgramHost.ClickMenu("menuImportPriceListEVSANO")
                    ' Enter on the mapping grid opens the item list, where the excise brand is
                    ' mapped to K4 WHISKY 750 and then saved.
                    ProgramHost.PressKey(ProgramHost.Forms.MapItemForm.DGV, Keys.Enter)
                    JobsMastersTests.SeekRow(newItemListForm(ifIndex).DGV, "billname", "K4 WHISKY 750")
                    ProgramHost.PressKey(newItemListForm(ifIndex).DGV, Keys.Enter)
                    ProgramHost.Forms.MapItemForm.btnSave.PerformClick()
                    Assert.True(ProgramHost.Forms.mainform.Enabled)

                    ProgramHost.ClickMenu("menuStockComparisonEVSANO")
                    JobsMastersTests.SeekRow(ProgramHost.Forms.ItemGroupListForm.DGV, "sname", "K4 GROUP")
                    ProgramHost.PressKey(ProgramHost.Forms.ItemGroupListForm.DGV, Keys.Enter)
                    Dim s = ProgramHost.Forms.StockStatusForm
                    Dim row = s.DGV.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("billname").Value) = "K4 WHISKY 750")
                    ' The batch is 750 and the stock 12.00, the excise closing shows in the
                    ' "maximum" column as 10, and diff is 12 − 10 = 2.
                    Assert.Equal({"750", "12.00", "10", "2"}, {row.Cells("batchno").Value, row.Cells("balance1").Value, row.Cells("maximum").Value, row.Cells("diff").Value}.Select(Function(v) CStr(v)).ToArray())
                    Assert.Equal("IEMS Stock", s.lblRate.Text)
                    Assert.Empty(ProgramHost.Dialogs)
                    ProgramHost.PressKey(s.DGV, Keys.Escape)
                    Assert.True(ProgramHost.Forms.mainform.Enabled)
                End Sub)
        Finally
            WelsaVel.My.MySettings.Default("Waves_appLoginSer_appLoginSer1") = oldUrl
            ProgramHost.Run(Sub()
                                ' slipno row 2's footi1 and Setting.ShopCode are cleared (both
                                ' hold shop-code state the run can leave behind), and Askbatch is
                                ' put back.
                                JetTestDb.Run(connectionString, "update slipno set footi1='' where srno=2")
                                Setting.ShopCode = ""
                                setupmodule.Setting.Askbatch = askBatch
                            End Sub)
            If service IsNot Nothing Then service.Kill() : service.WaitForExit()
        End Try
    End Sub

    ' Import > Party Master > DEBTOR LEDGER MASTER, file type DATABASE (a table of the company's data): a saved format maps
    ' column A to the party's name and B to its city. A party on the first and third rows is saved once, beside the other.
    <Fact>
    Public Sub APartyOnTwoRowsOfTheFileIsSavedOnce()
        ProgramHost.Run(Sub()
                            ' The source is a table in the company's own database; S7 FIRST
                            ' TRADERS is on the first and third rows.
                            JetTestDb.Run(connectionString, "create table S7SRC (pname text, city text)")
                            For Each p In {"S7 FIRST TRADERS", "S7 SECOND TRADERS", "S7 FIRST TRADERS"}
                                JetTestDb.Run(connectionString, "insert into S7SRC (pname, city) values (?, ?)", p, "PUNE")
                            Next
                            ' Format 9701, "S7 DEBTORS", is for LEDGER; its two imDet rows map
                            ' BH_PARTYN to column A and BH_PARTYCT to column B, both as Text.
                            JetTestDb.Run(connectionString, "insert into imMst (code, fname, [lineno], ufor) values (?, ?, ?, ?)", 9701, "S7 DEBTORS", 0, "LEDGER")
                            JetTestDb.Run(connectionString, "insert into imDet (code, fname, ufor, vari, coln, dtype) values (?, ?, ?, ?, ?, ?)", 9701, "S7 DEBTORS", "LEDGER", "BH_PARTYN", "A", "Text")
                            JetTestDb.Run(connectionString, "insert into imDet (code, fname, ufor, vari, coln, dtype) values (?, ?, ?, ?, ?, ?)", 9701, "S7 DEBTORS", "LEDGER", "BH_PARTYCT", "B", "Text")
                            ProgramHost.ClickMenu("menuImportPartyMaster")
                            Dim m = ProgramHost.Forms.ImportItemMasterMenuForm
                            ' Row 1 of the menu grid is the debtor ledger master entry.
                            m.DGV.CurrentCell = m.DGV.Rows(1).Cells("mnu")
                            ProgramHost.PressKey(m.DGV, Keys.Enter)
                            Dim l = ProgramHost.Forms.ImportFormatListForm
                            JobsMastersTests.SeekRow(l.DGV, "fname", "S7 DEBTORS")
                            ProgramHost.PressKey(l.DGV, Keys.Enter)
                            ' With file type DATABASE, the path is the name of the source table.
                            l.txtPath.Text = "S7SRC"
                            l.txtFileType.Text = "DATABASE"
                            ' With the check on LEDGER NAME, the repeated name is expected to give
                            ' one ledger: two are asserted, not three.
                            l.txtCheck.Text = "LEDGER NAME"
                            ProgramHost.Dialogs.Clear()
                            l.btnImport.PerformClick()
                            Assert.Equal({"The import is complete!"}, ProgramHost.Dialogs)
                            Dim saved = Rows("select lname, city, ordno from ledgername where lname like 'S7 %' order by lname")
                            Assert.Equal({"S7 FIRST TRADERS", "S7 SECOND TRADERS"}, saved.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("lname"))).ToArray())
                            Assert.Equal({"PUNE", "PUNE"}, saved.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("city"))).ToArray())
                            ' Both saved parties get ordno D31.
                            Assert.Equal({"D31", "D31"}, saved.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("ordno"))).ToArray())
                            ProgramHost.PressKey(l.DGV, Keys.Escape)
                            ProgramHost.PressKey(ProgramHost.Forms.ImportItemMasterMenuForm.DGV, Keys.Escape)
                            Assert.True(ProgramHost.Forms.mainform.Enabled)
                        End Sub)
    End Sub

End Class
