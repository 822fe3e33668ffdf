Imports System.Data.Common
Imports System.Windows.Forms
Imports WelsaVel

' Groups J, K and L: registers, GST returns, inventory reports and daily analysis, each opened from
' its menu item, on a purchase and a sale made through the program's own writers: the masters by
' the import's CreateLedger/CreateItem, the bills by the writers transactionform's save uses
' (transactionform itself cannot save under Mono: its save reads SalePurchaseRegisterForm.Name,
' whose Chart Mono does not implement).
<Collection("program")>
Public Class JobsReportsTests

    Private Shared dataMade As Boolean
    Friend Shared ItemCode As Double
    Friend Shared PartyCode As String

    Private Shared Function Table(sql As String, ParamArray values As Object()) As DataTable
        Return JetTestDb.Table(connectionString, sql, values)
    End Function

    Private Shared Sub Exec(sql As String, ParamArray values As Object())
        If JetTestDb.Run(connectionString, sql, values) <> 1 Then Throw New Exception("not one row: " & sql)
    End Sub

    ''' <summary>A row of the table with every field empty (0, "", or the bill date), as a new bill's rows start.</summary>
    Private Shared Function BlankRow(dt As DataTable, billDate As Date) As DataRow
        Dim r = dt.NewRow()
        For Each c As DataColumn In dt.Columns
            If c.DataType Is GetType(String) Then
                r(c) = ""
            ElseIf c.DataType Is GetType(Date) Then
                r(c) = billDate
            ElseIf c.DataType Is GetType(Boolean) Then
                r(c) = False
            Else
                r(c) = 0
            End If
        Next
        dt.Rows.Add(r)
        Return r
    End Function

    ''' <summary>
    ''' A GST bill of one line at 5% (local: SGST and CGST 2.5% each), saved through the program's own
    ''' writers as transactionform.Update_mainbillfile uses them: BillUpdate_Accounts posts the
    ''' ledgers, InsertTransactionMdis writes header, line and vouchers in one transaction, and
    ''' update_StockDis_CodeWise restates the item's stock (as MainMdi.backgroundStock_DoWork does).
    ''' </summary>
    Friend Shared Sub SaveBill(type As String, partyCode As String, billNo As String, qty As Double, rate As Double, billDate As Date, Optional item As Double = 0, Optional batch As String = "")
        If item = 0 Then item = ItemCode
        Dim taxable = qty * rate, half = Math.Round(taxable * 0.025, 2), total = taxable + 2 * half
        Dim voucherNo = GetVoucherNo()
        Dim unid = New UniqueRandomString().Generate()
        Dim mdisDt = Table("select * from mdis where 1=0")
        Dim m = BlankRow(mdisDt, billDate)
        m("type") = type : m("invtype") = "G" : m("codep") = partyCode : m("voucher") = voucherNo : m("vcn") = billNo
        m("status") = "CREDIT" : m("final") = total : m("cash") = 0 : m("salun") = "LOCAL" : m("unid") = unid
        m("amountt") = taxable : m("taxamo") = 2 * half : m("sgstt") = half : m("cgstt") = half : m("account") = "Y" : m("canc") = "N"
        Dim disDt = Table("select * from dis where 1=0")
        Dim d = BlankRow(disDt, billDate)
        d("flg") = If(type = "S", "G", "P") : d("flag") = If(type = "S", "9", "5") : d("code") = item : d("qty") = qty : d("rate") = rate
        d("tax") = "TES" : d("sgstp") = 2.5 : d("cgstp") = 2.5 : d("sgstt") = half : d("cgstt") = half
        d("amount") = total : d("ammmount") = taxable : d("rate_qty_dis") = taxable : d("voucher") = voucherNo : d("vcn") = billNo : d("codep") = partyCode : d("batch") = batch
        DataTable_Mdis()
        Dim posting = BillUpdate_Accounts(voucherNo, billNo, type, mdisDt, disDt, dtPayModes)
        ProgramHost.WaitFor(Function() posting.IsCompleted, "the bill's account posting")
        Dim mdis As New MdisTransactionClass With {.Unid = unid, .Invtype = "G", .Type = type, .Codep = partyCode, .Voucher = voucherNo,
            .Svoucher = GetVoucherNo_Pend(), .Round = 0, .Cash = 0, .Final = total, .Account = "Y", .Status = "CREDIT", .Canc = "N", .Uncheck = "N",
            .Syncs = "N", .Date = Format(billDate, "dd-MM-yyyy"), .PDate = Format(billDate, "dd-MM-yyyy"), .Vcn = billNo, .Ltype = "P", .ExciseDuty = New MdisTransactionExciseDutyClass With {.Bedonp = "0"},
            .Ceby = EncryptData(currentuserNAME), .Cedt = EncryptData(Format(Now, "dd-MM-yyyy HH:mm:ss"))}
        With mdis.Taxes
            .Salun = "LOCAL" : .Amountt = taxable : .Taxamo = 2 * half : .Sgstt = half : .Cgstt = half
        End With
        Dim line As New DisTransactionClass With {.Unid = unid, .Flg = d("flg"), .Flag = d("flag"), .Vcn = billNo, .Date = mdis.Date, .Voucher = voucherNo,
            .Codep = partyCode, .Code = item, .Rate = rate, .Amount = total, .Ammmount = taxable, .Rate_qty_dis = taxable, .Rate_qty = taxable, .Misc1 = "1", .Uncheck = "N", .Batch = batch}
        line.Quantity.Qty = qty
        With line.Taxes
            .Tax = "TES" : .Sgstp = 2.5 : .Cgstp = 2.5 : .Sgstt = half : .Cgstt = half
        End With
        If Not InsertTransactionMdis("new", mdis, New List(Of DisTransactionClass) From {line}, posting.Result, New List(Of PayModesClass)) Then
            Throw New Exception("bill " & billNo & " not saved")
        End If
        update_StockDis_CodeWise(item)
        ' As Update_mainbillfile moves them on a bill's save.
        If myLastTransactionDateInventoryBills < billDate Then myLastTransactionDateInventoryBills = billDate
        If myLastTransactionDateAccounts < billDate Then myLastTransactionDateAccounts = billDate
    End Sub

    ''' <summary>Party, item, a purchase of 10 at 100 and a sale of 4 at 150 (5% GST), once.</summary>
    Friend Shared Sub MakeData()
        If dataMade Then Return
        dataMade = True
        ' SetUps > GST: GST applies, from 01-07-2017 (a new company's setups leave both empty, and
        ' LoadSetups stops at row 1's empty fields before it reads them: set as the setup screen leaves them).
        Exec("update slipno set pwdkiler=? where srno=2", "01-07-2017")
        Setting.GstApply = "Y"
        Setting.GstApplyFromDate = "01-07-2017"
        ' SetUps > Calculations: two decimals for sale, purchase, issue rates and GST percentages.
        Setting.DecimalSales = "2" : Setting.DecimalPurchase = "2" : Setting.DecimalIssues = "2" : Setting.DecimalGSTper = "2"
        ' SetUps > Inventory: stock is kept, in one store.
        Setting.MaintainStockItems = "Y" : Setting.Store = "01"
        CreateLedger("J RAM TRADERS", "1 MG ROAD", "", "", "C6", "AcName", "PUNE", "9800000001", "", "27AAAPJ1234C1Z5")
        PartyCode = Table("select id from ledgername where lname=?", "J RAM TRADERS").Rows(0)(0).ToString
        CreateLedger("J SHYAM SUPPLIERS", "2 MG ROAD", "", "", "C5", "AcName", "PUNE", "9800000002")
        Dim supplier = Table("select id from ledgername where lname=?", "J SHYAM SUPPLIERS").Rows(0)(0).ToString
        CreateItem("J SOAP", "J SOAP", 200, 150, 100, "T", 5, "J GROUP", "3401")
        ItemCode = CDbl(Table("select code from items where billname=?", "J SOAP").Rows(0)(0))
        LorbeVik.LedgerModule.DataTable_Ledgers()
        DataTable_Items(0, "")
        SaveBill("P", supplier, "JP1", 10, 100, Today)
        SaveBill("S", PartyCode, "JS1", 4, 150, Today)
    End Sub

    ''' <summary>
    ''' Runs a job on the window thread with the data made, dates read day first as the program's
    ''' users' machines read them (the culture is put back after).
    ''' </summary>
    Private Shared Sub Job(work As Action)
        ProgramHost.RunDayFirst(Sub()
                                    MakeData()
                                    work()
                                End Sub)
    End Sub

    Friend Shared Function ReportTable(f As Form) As DataTable
        Return CType(f.GetType().GetField("repDt", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), DataTable)
    End Function

    Private Shared Function RowOf(g As DataGridView, column As String, text As String) As DataGridViewRow
        Return g.Rows.Cast(Of DataGridViewRow).First(Function(r) Convert.ToString(r.Cells(column).Value).Trim = text)
    End Function

    ''' <summary>Inventories > Whole Total Stock, then Enter on the item: the period picker (myWork "items").</summary>
    Private Shared Function ItemLedgerPeriod() As Selectperiodform
        ProgramHost.ClickMenu("WholeTotalStockMenu")
        Dim s = ProgramHost.Forms.StockStatusForm
        s.DGV.CurrentCell = RowOf(s.DGV, "billname", "J SOAP").Cells("billname")
        ProgramHost.PressKey(s.DGV, Keys.Enter)
        Return newSelectPeriodForm(spIndex)
    End Function

    ''' <summary>Final Books > GST Forms, Enter on a heading, Accept on its period (the financial year).</summary>
    Private Shared Sub GstFormFor(heading As String)
        ProgramHost.ClickMenu("menuGSTform")
        Dim l = ProgramHost.Forms.VatAndSTListForm
        l.DGV.CurrentCell = RowOf(l.DGV, "heading", heading).Cells("heading")
        ProgramHost.PressKey(l.DGV, Keys.Enter)
        newSelectPeriodForm(spIndex).btnAccept.PerformClick()
    End Sub

    ''' <summary>The files of the program's Exports folder that a job wrote.</summary>
    Private Shared Function NewExports(pattern As String, job As Action) As String()
        Dim dir = IO.Path.Combine(My.Application.Info.DirectoryPath, "Exports")
        IO.Directory.CreateDirectory(dir)
        Dim before = IO.Directory.GetFiles(dir)
        job()
        Return IO.Directory.GetFiles(dir, pattern).Except(before).ToArray()
    End Function

    <Fact>
    Public Sub GstSalesRegister_ShowsAndExportsTheSale()
        Job(Sub()
            GstFormFor("GST-SALES REGISTER")
            Dim f = ProgramHost.Forms.SalePurchaseRegisterForm
            ProgramHost.WaitFor(Function() f.Enabled, "the sales register", 30)
            Dim bill = RowOf(f.DGVN, "invno", "JS1")
            Assert.Equal({"J RAM TRADERS", "630.00", "600.00", "15.00", "15.00"},
                         {"NAME", "amount", "taxable", "cgst", "sgst"}.Select(Function(c) CStr(bill.Cells(c).Value)))
            ' Ctrl+P offers the export, "Sales Only" writes the register as a CSV for Excel.
            Dim csv = NewExports("GSTR1_SalesSummary_*.csv", Sub()
                                                                   ProgramHost.TypeKey(f.DGVN, ChrW(16))
                                                                   f.btnExpotOnly.PerformClick()
                                                               End Sub).Single()
            Assert.Contains(IO.File.ReadAllLines(csv), Function(l) l.StartsWith("J RAM TRADERS,") AndAlso l.Contains(",JS1,") AndAlso l.Contains(",630.00,5.00,600.00,"))
            ProgramHost.PressKey(f.DGVN, Keys.Escape)
        End Sub)
    End Sub

    <Fact>
    Public Sub SalesRegister_DoubleClickOpensTheLedgerThroughItsPeriod()
        Job(Sub()
            ProgramHost.ClickMenu("menuSaleRegister")
            Dim f = ProgramHost.Forms.SalePurchaseRegisterForm
            ' The month of the sale, then a double click down to its ledger row.
            f.DGV.CurrentCell = f.DGV.Rows.Cast(Of DataGridViewRow).First(Function(r) Val(CStr(r.Cells("mth").Value)) = Today.Month).Cells("mth")
            Dim dbl = Sub(typ As String)
                          f.DGV.CurrentCell = f.DGV.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("typ").Value) = typ).Cells.Cast(Of DataGridViewCell).First(Function(c) c.Visible)
                          ProgramHost.Raise(f.DGV, "OnDoubleClick", EventArgs.Empty)
                      End Sub
            ProgramHost.Raise(f.DGV, "OnDoubleClick", EventArgs.Empty)
            dbl("group")
            dbl("ledger")
            Assert.True(f.panelSelectPeriod.Visible)
            Assert.Equal(Format(DateSerial(Today.Year, Today.Month, 1), "dd-MM-yyyy"), f.txtDateFromLed.Text)
            f.btnCancel.PerformClick()
            Assert.False(f.panelSelectPeriod.Visible)
            dbl("ledger")
            Dim ledgerId = CStr(f.DGV.CurrentRow.Cells("ORDNO").Value).Trim
            f.btnLedger.PerformClick()
            Dim led = newSingleLedgerDisplayForm(slIndex)
            Assert.True(led.Visible)
            ' The book of the row's ledger for the panel's month.
            Assert.Equal(ledgerId, CStr(led.MyPartyCode))
            Assert.Equal(DateSerial(Today.Year, Today.Month, 1), led.myFromDate)
            ProgramHost.PressKey(led.DGV, Keys.Escape)
            ' The graph tab and back: the register's grid takes the keys again.
            f.TabControl1.SelectedIndex = 1
            f.TabControl1.SelectedIndex = 0
            f.Close()
            ProgramHost.Forms.mainform.Enabled = True
        End Sub)
    End Sub

    ' A credit note of two lines at one IGST rate (against two invoices) is one row of the credit/debit
    ' note register, its IGST 1,800 + 1,800 = 3,600.00 (the first line's "1,800.00" read whole, not as 1).
    <Fact>
    Public Sub GstCreditNoteRegister_TwoLinesAtOneRate_AddTheirIgst()
        Job(Sub()
            For Each line In {1, 2}
                Exec("insert into gstdetail(voucher,unid,vchno,vcn,pcode,pdate,etype,hsnid,gsttype,igstp,sgstp,cgstp,qty,unit,amount,taxable,igsta,sgsta,cgsta,srno,mybook,mytype,pname,hsncode,pamount,invno,invdate) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)",
                     990058, "", "JCN1", "JCN1", PartyCode, Today, "CENTRAL", 0, "Taxable", 18, 0, 0, 1, "Pcs", 11800, 10000, 1800, 0, 0, line, "CS", " S", "J SOAP", "3401", 23600, "JS" & line, Format(Today, "dd-MM-yyyy"))
            Next
            Try
                GstFormFor("GST-SALES CREDIT/DEBIT NOTE REGISTER")
                Dim f = ProgramHost.Forms.SalePurchaseRegisterForm
                ProgramHost.WaitFor(Function() f.Enabled, "the credit/debit note register", 30)
                Dim note = RowOf(f.DGVN, "invno", "JCN1")
                Assert.Equal({"20,000.00", "3,600.00"}, {"taxable", "igst"}.Select(Function(c) CStr(note.Cells(c).Value)))
                ProgramHost.PressKey(f.DGVN, Keys.Escape)
            Finally
                JetTestDb.Run(connectionString, "delete from gstdetail where voucher=990058")
            End Try
        End Sub)
    End Sub

    ' An OUTPUT GST voucher's GST details of two lines at one IGST rate (against two invoice numbers), inter-state,
    ' to a party with no GSTIN, its value 3,54,000 above the B2CL limit, is one row of GST-R1's B2C Large register:
    ' the voucher's value once (not 3 + 3,54,000, the first line's "3,54,000.00" read as 3) and its taxable
    ' 1,50,000 + 1,50,000.
    <Fact>
    Public Sub Gstr1B2CL_TwoLinesAtOneRate_ShowTheInvoiceAmountOnce()
        Job(Sub()
            Dim party = Table("select id from ledgername where lname=?", "J SHYAM SUPPLIERS").Rows(0)(0).ToString
            Exec("insert into vouchers (voucher, pcode, e_date, cd, debit, credit, e_no, eno, book, [type], remark) values (?, ?, ?, 'Dr', 354000, 0, 1, 1, 'O', 'K', 'JCL1')", 990060, party, Today)
            For Each line In {1, 2}
                Exec("insert into gstdetail(voucher,unid,vchno,vcn,pcode,pdate,etype,hsnid,gsttype,igstp,sgstp,cgstp,qty,unit,amount,taxable,igsta,sgsta,cgsta,srno,mybook,mytype,pname,hsncode,pamount,invno,invdate) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)",
                     990060, "", "JCL1", "JCL1", party, Today, "CENTRAL", 0, "Taxable", 18, 0, 0, 1, "Pcs", 177000, 150000, 27000, 0, 0, line, "O", "K", "J SOAP", "3401", 354000, "JB" & line, Format(Today, "dd-MM-yyyy"))
            Next
            Try
                ' GST-R1, Enter on its B2C Large row (2).
                GstFormFor("GST-R1")
                Dim g = ProgramHost.Forms.GstR1R2Form.DGV
                ProgramHost.WaitFor(Function() g.Rows.Cast(Of DataGridViewRow).Any(Function(r) CStr(r.Cells("sno").Value) = "2"), "GSTR-1's sections", 30)
                g.CurrentCell = RowOf(g, "sno", "2").Cells.Cast(Of DataGridViewCell).First(Function(c) c.Visible)
                ProgramHost.PressKey(g, Keys.Enter)
                Dim f = ProgramHost.Forms.SalePurchaseRegisterForm
                ProgramHost.WaitFor(Function() f.Enabled AndAlso Not ProgramHost.Forms.pleasewaitform.Visible, "the B2CL register", 30)
                Dim invoice = RowOf(f.DGVN, "invno", "JCL1")
                Assert.Equal({"3,54,000.00", "3,00,000.00"}, {"amount", "namount"}.Select(Function(c) CStr(invoice.Cells(c).Value)))
                ProgramHost.PressKey(f.DGVN, Keys.Escape)
                ProgramHost.PressKey(g, Keys.Escape)
            Finally
                JetTestDb.Run(connectionString, "delete from gstdetail where voucher=990060")
                JetTestDb.Run(connectionString, "delete from vouchers where voucher=990060")
            End Try
        End Sub)
    End Sub

    <Fact>
    Public Sub Gstr1_ExportsExcelAndJson()
        Job(Sub()
            GstFormFor("GST-R1")
            ProgramHost.WaitFor(Function() Not ProgramHost.Forms.pleasewaitform.Visible, "GSTR-1's data", 30)
            Dim g = ProgramHost.Forms.GstR1R2Form
            ' Ctrl+E: the summary as a workbook.
            Dim book = NewExports("GST_*.xlsx", Sub() ProgramHost.TypeKey(g.DGV, ChrW(5))).Single()
            Using pkg As New OfficeOpenXml.ExcelPackage(New IO.FileInfo(book))
                Dim cells = pkg.Workbook.Worksheets(1).Cells.Select(Function(c) c.Text).ToList()
                Assert.Contains("600.00", cells)
            End Using
            ' Ctrl+J (Create JSON): the return as the portal's JSON.
            Dim shown = ProgramHost.Dialogs.Count
            ProgramHost.TypeKey(g.DGV, ChrW(10))
            ProgramHost.WaitFor(Function() ProgramHost.Dialogs.Skip(shown).Any(Function(d) d.StartsWith("File Save at ")), "GSTR-1's JSON", 30)
            Dim saved = ProgramHost.Dialogs.Skip(shown).First(Function(d) d.StartsWith("File Save at ")).Substring(13)
            ProgramHost.WaitFor(Function() Not ProgramHost.Forms.pleasewaitform.Visible, "the JSON's end", 30)
            Dim json = Newtonsoft.Json.Linq.JObject.Parse(IO.File.ReadAllText(saved))
            Dim inv = json.SelectToken("b2b[*].inv[?(@.inum=='JS1')]")
            Assert.Equal(630.0, CDbl(inv("val")))
            Assert.Equal(600.0, CDbl(inv.SelectToken("itms[0].itm_det.txval")))
            Assert.Equal(15.0, CDbl(inv.SelectToken("itms[0].itm_det.camt")))
        End Sub)
    End Sub

    ' An OUTPUT GST voucher, intra-state (LOCAL), to a party with no GSTIN, its value 1,77,000 (above 1,00,000 and
    ' below 2,50,000), is a B2C Small supply: GST-R1's JSON (Ctrl+J) carries its taxable 1,50,000 and CGST 13,500 in b2cs.
    <Fact>
    Public Sub Gstr1_Json_LocalAccountSaleAboveOneLakh_IsB2CSmall()
        Job(Sub()
            Dim party = Table("select id from ledgername where lname=?", "J SHYAM SUPPLIERS").Rows(0)(0).ToString
            Exec("insert into vouchers (voucher, pcode, e_date, cd, debit, credit, e_no, eno, book, [type], remark) values (?, ?, ?, 'Dr', 177000, 0, 1, 1, 'O', 'K', 'JCS1')", 990062, party, Today)
            Exec("insert into gstdetail(voucher,unid,vchno,vcn,pcode,pdate,etype,hsnid,gsttype,igstp,sgstp,cgstp,qty,unit,amount,taxable,igsta,sgsta,cgsta,srno,mybook,mytype,pname,hsncode,pamount,invno,invdate) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)",
                 990062, "", "JCS1", "JCS1", party, Today, "LOCAL", 0, "Taxable", 0, 9, 9, 1, "Pcs", 177000, 150000, 0, 13500, 13500, 1, "O", "K", "J SOAP", "3401", 177000, "JCS1", Format(Today, "dd-MM-yyyy"))
            Try
                GstFormFor("GST-R1")
                ProgramHost.WaitFor(Function() Not ProgramHost.Forms.pleasewaitform.Visible, "GSTR-1's data", 30)
                Dim g = ProgramHost.Forms.GstR1R2Form
                Dim shown = ProgramHost.Dialogs.Count
                ProgramHost.TypeKey(g.DGV, ChrW(10))
                ProgramHost.WaitFor(Function() ProgramHost.Dialogs.Skip(shown).Any(Function(d) d.StartsWith("File Save at ")), "GSTR-1's JSON", 30)
                Dim saved = ProgramHost.Dialogs.Skip(shown).First(Function(d) d.StartsWith("File Save at ")).Substring(13)
                ProgramHost.WaitFor(Function() Not ProgramHost.Forms.pleasewaitform.Visible, "the JSON's end", 30)
                Dim json = Newtonsoft.Json.Linq.JObject.Parse(IO.File.ReadAllText(saved))
                Dim b2cs = json.SelectToken("b2cs[?(@.txval==150000)]")
                Assert.NotNull(b2cs)
                Assert.Equal("INTRA", CStr(b2cs("sply_ty")))
                Assert.Equal(13500.0, CDbl(b2cs("camt")))
            Finally
                JetTestDb.Run(connectionString, "delete from gstdetail where voucher=990062")
                JetTestDb.Run(connectionString, "delete from vouchers where voucher=990062")
            End Try
        End Sub)
    End Sub

    <Fact>
    Public Sub Gstr1_ShowsTheSaleAsB2B()
        Job(Sub()
            GstFormFor("GST-R1")
            ProgramHost.WaitFor(Function() Not ProgramHost.Forms.pleasewaitform.Visible, "GSTR-1's data", 30)
            Dim b2b = ProgramHost.Forms.GstR1R2Form.DGV.Rows(0)
            Assert.Equal("600.00", b2b.Cells("taxable").Value)
            Assert.Equal("15.00", b2b.Cells("cgst").Value)
            Assert.Equal("15.00", b2b.Cells("sgst").Value)
        End Sub)
    End Sub

    <Fact>
    Public Sub StockStatus_ShowsPurchaseLessSale()
        Job(Sub()
            Dim before = ProgramHost.Dialogs.Count
            ProgramHost.ClickMenu("WholeTotalStockMenu")
            Assert.Equal(6.0, Val(RowOf(ProgramHost.Forms.StockStatusForm.DGV, "billname", "J SOAP").Cells("bal").Value & ""))
            Assert.Empty(ProgramHost.Dialogs.Skip(before))
        End Sub)
    End Sub

    <Fact>
    Public Sub ItemLedger_ListsBothBills()
        Job(Sub()
            ItemLedgerPeriod().btnAccept.PerformClick()
            Dim g = newSingleItemLedgerForm(silIndex).DGV
            Dim bills = g.Rows.Cast(Of DataGridViewRow).Select(Function(r) Convert.ToString(r.Cells("vcn").Value).Trim).ToList()
            Assert.Contains("JP1", bills)
            Assert.Contains("JS1", bills)
            ' The book's closing stock agrees with stock status: 10 purchased less 4 sold.
            Assert.Equal("6.00", newSingleItemLedgerForm(silIndex).lblBalance.Text)
        End Sub)
    End Sub

    ' The item's ledger from its period picker's Monthly: the month of the bills lists the purchase of 10 and the sale
    ' of 4 (before the mend the months were read between two unset dates, and the ledger showed only "Not Found").
    <Fact>
    Public Sub ItemLedger_Monthly_ListsTheMonthsPurchaseAndSale()
        Job(Sub()
            ItemLedgerPeriod().btnMonthly.PerformClick()
            Dim led = newSingleItemLedgerForm(silIndex)
            Dim month = RowOf(led.DGV, "colDate", MonthName(Today.Month) & " " & Today.Year)
            Assert.Equal("10|4", Val(month.Cells("purch").Value & "") & "|" & Val(month.Cells("sale").Value & ""))
            led.Close()
        End Sub)
    End Sub

    ' The same monthly ledger as the group report opens a group's (meLoadForParty "group", the item's group code as the
    ' party code): the month lists the sale of 4 and no purchase (before the mend the query named the items' group code
    ' with no items table in it, and the load threw).
    <Fact>
    Public Sub ItemLedger_MonthlyOfItsGroup_ListsTheSale()
        Job(Sub()
            ItemLedgerPeriod().btnMonthly.PerformClick()
            Dim led = newSingleItemLedgerForm(silIndex)
            led.meLoadForParty = "group"
            led.myPartyCode = CStr(Table("select gcode from items where code=?", ItemCode).Rows(0)(0))
            led.loadVoucherOf_Single_Item_Monthly(1)
            Dim month = RowOf(led.DGV, "colDate", MonthName(Today.Month) & " " & Today.Year)
            Assert.Equal("0|4", Val(month.Cells("purch").Value & "") & "|" & Val(month.Cells("sale").Value & ""))
            led.Close()
        End Sub)
    End Sub

    ' Inventories > Batch Stock, Ctrl+P, STOCK REGISTER of the day to PREVIEW: an item with batch A (opening 5, a
    ' purchase of 10) and batch B (opening 7, a purchase of 3). Each batch's block holds its own opening and purchase
    ' (before the mend the job threw on the grid's missing "batch" column, and no block was filtered by its batch).
    <Fact>
    Public Sub BatchStockRegister_EachBatchShowsItsOwnOpeningAndEntries()
        Job(Sub()
            If Table("select code from supportall where sgcode='GROUP' and sname=?", "J BATCH GROUP").Rows.Count = 0 Then JobsMastersTests.AddItemGroup("J BATCH GROUP")
            CreateItem("J BATCH OIL", "J BATCH OIL", 200, 150, 100, "T", 5, "J BATCH GROUP")
            Dim code = CDbl(Table("select code from items where billname=?", "J BATCH OIL").Rows(0)(0))
            Try
                Exec("insert into probat(code,batchno,opening,balance) values(?,'A',5,15)", code)
                Exec("insert into probat(code,batchno,opening,balance) values(?,'B',7,10)", code)
                Exec("insert into dis(code,codep,[date],vcn,qty,free,rate,batch,flag,flg,mfritem) values(?,?,?,'JBA',10,0,100,'A','5','P','')", code, PartyCode, Today)
                Exec("insert into dis(code,codep,[date],vcn,qty,free,rate,batch,flag,flg,mfritem) values(?,?,?,'JBB',3,0,100,'B','5','P','')", code, PartyCode, Today)
                ProgramHost.ClickMenu("WholeBatchStockMenu")
                JobsMastersTests.SeekRow(ProgramHost.Forms.ItemGroupListForm.DGV, "sname", "J BATCH GROUP")
                ProgramHost.PressKey(ProgramHost.Forms.ItemGroupListForm.DGV, Keys.Enter)
                Dim s = ProgramHost.Forms.StockStatusForm
                s.btnValueOk.PerformClick()
                ProgramHost.PressKey(s.DGV, Keys.ControlKey)
                ProgramHost.PressKey(s.DGV, Keys.P)
                s.cmbReportType.SelectedItem = "STOCK REGISTER"
                s.txtRepDateFrom.Text = Format(Today, "dd-MM-yyyy") : s.txtRepDateTo.Text = s.txtRepDateFrom.Text
                s.cmbReportTo.SelectedItem = "PREVIEW"
                s.btnPrintAccept.PerformClick()
                ' Each block: its opening, then its entries with the running closing.
                Dim blocks As New List(Of String)
                For Each r As DataRow In ReportTable(s).Rows
                    Select Case CStr(r("indexon"))
                        Case "item" : blocks.Add("")
                        Case "opening" : blocks(blocks.Count - 1) &= "op " & CStr(r("recQ"))
                        Case "entry" : blocks(blocks.Count - 1) &= ", " & CStr(r("bill")) & " " & CStr(r("clsQ"))
                    End Select
                Next
                ProgramHost.PressKey(ProgramHost.Forms.PrintPriviewForm, Keys.Escape)
                ProgramHost.PressKey(s.DGV, Keys.Escape)
                blocks.Sort()
                Assert.Equal({"op 5, JBA 15", "op 7, JBB 10"}, blocks)
            Finally
                JetTestDb.Run(connectionString, "delete from dis where code=?", code)
                JetTestDb.Run(connectionString, "delete from probat where code=?", code)
            End Try
        End Sub)
    End Sub

    ' Inventories > Minimum Stock of a group of two items, F10 (only items below their minimum): the item at 3 of a minimum
    ' of 10 is listed, the one at 5 with no minimum is not, and the total quantity is the listed item's 3 (before the mend
    ' it counted both, 8).
    <Fact>
    Public Sub MinimumStock_F10TotalsOnlyTheListedItems()
        Job(Sub()
            Dim groupWise = Setting.GroupWiseStockStatus
            Setting.GroupWiseStockStatus = "N"
            If Table("select code from supportall where sgcode='GROUP' and sname=?", "J MIN GROUP").Rows.Count = 0 Then JobsMastersTests.AddItemGroup("J MIN GROUP")
            CreateItem("J LOW SALT", "J LOW SALT", 20, 15, 10, "T", 5, "J MIN GROUP")
            CreateItem("J FULL SALT", "J FULL SALT", 20, 15, 10, "T", 5, "J MIN GROUP")
            Try
                Exec("update items set minimum=10, balance=3 where billname=?", "J LOW SALT")
                Exec("update items set minimum=0, balance=5 where billname=?", "J FULL SALT")
                ProgramHost.ClickMenu("MinimumTotalStockMenu")
                JobsMastersTests.SeekRow(ProgramHost.Forms.ItemGroupListForm.DGV, "sname", "J MIN GROUP")
                ProgramHost.PressKey(ProgramHost.Forms.ItemGroupListForm.DGV, Keys.Enter)
                Dim s = ProgramHost.Forms.StockStatusForm
                ProgramHost.PressKey(s.DGV, Keys.F10)
                Dim listed = s.DGV.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("billname").Value).Trim).ToArray()
                Dim total = s.lblTotalQty.Text
                ProgramHost.PressKey(s.DGV, Keys.Escape)
                Assert.Equal({"J LOW SALT"}, listed)
                Assert.Equal(3.0, Val(total))
            Finally
                Setting.GroupWiseStockStatus = groupWise
                JetTestDb.Run(connectionString, "delete from items where billname in ('J LOW SALT', 'J FULL SALT')")
            End Try
        End Sub)
    End Sub

    ' Final Books > Trial Balance, Enter on CURRENT ASSETS: the search takes "&" ("LOANS &"); Enter on SUNDRY DEBTORS,
    ' then a debtor with an opening of 500 Dr: its opening is shown (before the mend the row before's stayed).
    <Fact>
    Public Sub TrialBalance_GroupSearchTakesAmpersand_LedgerShowsItsOpening()
        Job(Sub()
            CreateLedger("J OPENING TRADERS", "", "", "", "C6", "AcName", "PUNE")
            Dim id = Table("select id from ledgername where lname=?", "J OPENING TRADERS").Rows(0)(0).ToString
            Try
                Exec("update ledgername set opening=500, optype='Dr' where id=?", id)
                LorbeVik.LedgerModule.DataTable_Ledgers()
                ProgramHost.ClickMenu("menuTrialBalance")
                Dim tb = newTrialBalanceForm(tbInd)
                ' The grid laid out before its row is picked (Mono's grid works from the rows it last drew).
                Dim pick = Sub(g As DataGridView, column As String, text As String)
                               g.Focus()
                               Application.DoEvents()
                               g.CurrentCell = RowOf(g, column, text).Cells("glname")
                           End Sub
                ' Enter on a group row. Mono's grid moves on after the Enter its handler marked handled, and fails on the
                ' grid the handler hid or the rows it replaced.
                Dim enter = Sub(g As DataGridView, ordno As String)
                                pick(g, "ordno", ordno)
                                Try
                                    ProgramHost.PressKey(g, Keys.Enter)
                                Catch ex As Reflection.TargetInvocationException When TypeOf ex.InnerException Is ArgumentOutOfRangeException
                                End Try
                            End Sub
                enter(tb.DGV_Trial, "C")
                tb.DGV.Focus()
                Application.DoEvents()
                For Each c In "LOANS &"
                    ProgramHost.TypeKey(tb.DGV, c)
                Next
                Dim search = tb.lblSearch.Text
                enter(tb.DGV, "C6")
                pick(tb.DGV, "glname", "J OPENING TRADERS")
                Dim opening = tb.Label15.Text
                tb.Close()
                ProgramHost.Forms.mainform.Enabled = True
                Assert.Equal("LOANS &", search)
                Assert.Equal("500.00 Dr", opening)
            Finally
                JetTestDb.Run(connectionString, "delete from ledgername where id=?", id)
                LorbeVik.LedgerModule.DataTable_Ledgers()
            End Try
        End Sub)
    End Sub

    ' Transaction > Sale > Modify Bills on the day with a second bill (2 of J SOAP to F DEBTOR; on a copy of the
    ' company), its Report command: Party Summary with Totals "Yes" on the default order "Date" previews both bills
    ' and the day's total; Summary with QTY with Items and Totals "Yes" totals the day's quantity once (4 + 2);
    ' Register's Export writes its workbook with both bills.
    <Fact>
    Public Sub F_ModifySalesReport_PartySummarySummaryWithQtyAndRegister()
        Job(Sub()
            JobsUtilitiesTests.OnCopy("F-report", Sub()
                JobsUtilitiesTests.PartyWithBill("F DEBTOR", "FS2", ItemCode, 2)
                Setting.WidthNumberModifyTran = "256"
                ProgramHost.ClickMenu("modifysalesmenu")
                Dim f = modTranForm(mTFind)
                f.txtDateFrom.Text = Format(Today, "dd-MM-yyyy") : f.txtDateTo.Text = f.txtDateFrom.Text
                f.btnAccept.PerformClick()
                ProgramHost.WaitFor(Function() f.Enabled, "the bill list")
                Dim before = ProgramHost.Dialogs.Count
                Dim preview = Function(format As String, items As String) As DataRow()
                                  ProgramHost.Raise(f.pbReport, "OnClick", EventArgs.Empty)
                                  f.txtFormatReport.Text = format : f.txtItemsReport.Text = items : f.txtTotalReport.Text = "Yes"
                                  f.btnPreviewReport.PerformClick()
                                  Assert.Empty(ProgramHost.Dialogs.Skip(before))
                                  ProgramHost.PressKey(ProgramHost.Forms.PrintPriviewForm, Keys.Escape)
                                  Return ReportTable(f).Rows.Cast(Of DataRow).ToArray()
                              End Function
                Assert.Equal({"job 315.00", "job 630.00", "total 945.00"}, preview("Party Summary", "No").Select(Function(r) r("tp") & " " & r("total")))
                ' The bills' quantities as the report signs them (a sale's line against its unset flag: minus), and their total once.
                Dim qty = preview("Summary with QTY", "Yes").ToLookup(Function(r) CStr(r("tp")), Function(r) Val(r("qty")))
                Assert.Equal({6.0, 6.0, 6.0}, {Math.Abs(qty("job").Sum()), Math.Abs(qty("item").Sum()), Math.Abs(qty("total").Single())})
                Assert.Equal(qty("job").Sum(), qty("total").Single())
                Dim start = Now.AddSeconds(-1)
                ProgramHost.Raise(f.pbReport, "OnClick", EventArgs.Empty)
                f.txtFormatReport.Text = "Register"
                f.btnExportReport.PerformClick()
                ProgramHost.WaitFor(Function() f.DGV.Enabled, "the export")
                Dim book = IO.Directory.GetFiles(IO.Path.Combine(My.Application.Info.DirectoryPath, "Exports"), "Register_Dashboard_*.xlsx").Single(Function(b) IO.File.GetLastWriteTime(b) >= start)
                Using pkg As New OfficeOpenXml.ExcelPackage(New IO.FileInfo(book))
                    Dim cells = pkg.Workbook.Worksheets("Register").Cells.Select(Function(c) c.Text).ToList()
                    Assert.Equal({"FS2", "JS1", "GRAND TOTALS"}, cells.Where(Function(t) {"FS2", "JS1", "GRAND TOTALS"}.Contains(t)))
                    Assert.Equal("945.00", cells.Last())
                End Using
                f.AutoValidate = AutoValidate.Disable
                f.btnCancel.PerformClick()
            End Sub)
        End Sub)
    End Sub

    <Fact>
    Public Sub PartySummary_ShowsTheCreditSale()
        Job(Sub()
            ProgramHost.ClickMenu("menuPartySalesSummary")
            Dim f = ProgramHost.Forms.DailyPartyReportForm
            f.txtDateFrom.Text = Format(Today, "dd-MM-yyyy")
            f.txtDateTo.Text = f.txtDateFrom.Text
            f.btnPreviewReport.PerformClick()
            Dim row = ReportTable(f).Select("lname='J RAM TRADERS'").Single()
            Assert.Equal("630.00", row("final"))
            Assert.Equal("630.00", row("total"))
            ProgramHost.PressKey(ProgramHost.Forms.PrintPriviewForm, Keys.Escape)
        End Sub)
    End Sub

    <Fact>
    Public Sub PartySummary_EmptyPeriod_SaysNoRecord()
        Job(Sub()
            ProgramHost.ClickMenu("menuPartySalesSummary")
            Dim f = ProgramHost.Forms.DailyPartyReportForm
            f.txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
            f.txtDateTo.Text = f.txtDateFrom.Text
            Dim before = ProgramHost.Dialogs.Count
            f.btnPreviewReport.PerformClick()
            Assert.Contains("No record found", ProgramHost.Dialogs.Skip(before))
        End Sub)
    End Sub

    ' Daily Analysis > Party / Product Sales Summary on a day without sales, Enter on the picker's first party: "No record found" and the form usable again.
    <Fact>
    Public Sub PartyProductSummary_EmptyPeriod_SaysNoRecord()
        Job(Sub()
            ProgramHost.ClickMenu("menuPartyProductSalesSummary")
            Dim f = ProgramHost.Forms.DailyPartyReportForm
            f.txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
            f.txtDateTo.Text = f.txtDateFrom.Text
            Dim before = ProgramHost.Dialogs.Count, last = ReportTable(f)
            f.btnPreviewReport.PerformClick()
            ProgramHost.PressKey(newLedgerForm(ledIndex).DGV, Keys.Enter)
            ProgramHost.WaitFor(Function() ReportTable(f) IsNot last, "the report's data")
            Assert.Contains("No record found", ProgramHost.Dialogs.Skip(before))
            Assert.True(f.Enabled)
            ProgramHost.PressKey(f.txtDateFrom, Keys.Escape)
        End Sub)
    End Sub

    ' Daily Analysis > Party / Product Sales Summary, BATCH WISE, a party's two sales of J SOAP in batches B1 (5) and B2 (3), on a copy of the company: a line for each batch with its own quantity.
    <Fact>
    Public Sub PartyProductSummary_BatchWise_ListsEachBatch()
        Job(Sub()
            JobsUtilitiesTests.OnCopy("L1-batch", Sub()
                ' Added from the ledger form, which marks it shown (misc 'NO'), as the party picker lists.
                JobsMastersTests.AddLedger("J BATCH TRADERS", "SUNDRY DEBTORS")
                Dim party = Table("select id from ledgername where lname=?", "J BATCH TRADERS").Rows(0)(0).ToString
                SaveBill("S", party, "JB1", 5, 150, Today, batch:="B1")
                SaveBill("S", party, "JB2", 3, 150, Today, batch:="B2")
                ProgramHost.ClickMenu("menuPartyProductSalesSummary")
                Dim f = ProgramHost.Forms.DailyPartyReportForm
                f.txtDateFrom.Text = Format(Today, "dd-MM-yyyy")
                f.txtDateTo.Text = f.txtDateFrom.Text
                ProgramHost.PressKey(f.txtItem, Keys.Space)
                Assert.Equal("BATCH WISE", f.txtItem.Text)
                Dim last = ReportTable(f)
                f.btnPreviewReport.PerformClick()
                JobsMastersTests.SeekRow(newLedgerForm(ledIndex).DGV, "lname", "J BATCH TRADERS")
                ProgramHost.PressKey(newLedgerForm(ledIndex).DGV, Keys.Enter)
                ProgramHost.WaitFor(Function() ReportTable(f) IsNot last, "the report's data")
                Dim lines = ReportTable(f).Select("tp='main'").Select(Function(r) r("batch") & " " & r("qty")).ToArray()
                If ProgramHost.Forms.PrintPriviewForm.Visible Then ProgramHost.PressKey(ProgramHost.Forms.PrintPriviewForm, Keys.Escape)
                ProgramHost.PressKey(f.txtDateFrom, Keys.Escape)
                Assert.Equal({"B1 5", "B2 3"}, lines)
            End Sub)
        End Sub)
    End Sub

    <Fact>
    Public Sub DaySummary_ShowsTheCreditSale()
        Job(Sub()
            ProgramHost.ClickMenu("menuDaySalesSummary")
            Dim f = ProgramHost.Forms.DailyDayMonthBillWiseReportForm
            f.txtDateFrom.Text = Format(Today, "dd-MM-yyyy")
            f.txtDateTo.Text = f.txtDateFrom.Text
            f.btnPreviewReport.PerformClick()
            Dim row = ReportTable(f).Select("date='" & Format(Today, "dd-MM-yyyy") & "'").Single()
            Assert.Equal(630.0, Val(row("creditSale")))
            Assert.Equal(630.0, Val(row("creditTotal")))
            ProgramHost.PressKey(ProgramHost.Forms.PrintPriviewForm, Keys.Escape)
        End Sub)
    End Sub

    ' Daily Analysis > Bill Wise Sales Statement, Dispatch Summary: the day's sale lists its item with the quantity sold.
    <Fact>
    Public Sub BillWiseDispatchSummary_ListsTheSaleItem()
        Job(Sub()
            ProgramHost.ClickMenu("menuBillWiseSalesStatement")
            Dim f = ProgramHost.Forms.DailyDayMonthBillWiseReportForm
            f.txtDateFrom.Text = Format(Today, "dd-MM-yyyy")
            f.txtDateTo.Text = f.txtDateFrom.Text
            f.txtFormatReport.Text = "Dispatch Summary"
            f.btnPreviewReport.PerformClick()
            Assert.Equal(4.0, Val(ReportTable(f).Select("billname='J SOAP'").Single()("qty")))
            ProgramHost.PressKey(ProgramHost.Forms.PrintPriviewForm, Keys.Escape)
            f.txtFormatReport.Text = "Summary"
        End Sub)
    End Sub

    ' Daily Analysis > Group Sales Summary: the day's sale is under its group for SALE, and not for SALE RETURN.
    <Fact>
    Public Sub GroupSummary_SaleReturnLeavesOutTheSale()
        Job(Sub()
            ProgramHost.ClickMenu("menuGroupSalesSummary")
            Dim f = ProgramHost.Forms.DailyGroupReportForm
            f.txtDateFrom.Text = Format(Today, "dd-MM-yyyy") : f.txtDateTo.Text = f.txtDateFrom.Text
            Dim shown = New Dictionary(Of String, Integer)
            For Each reportFor In {"SALE", "SALE RETURN"}
                f.txtReportFor.Text = reportFor
                ProgramHost.PressKey(f.txtReportFor, Keys.PageDown)
                shown(reportFor) = ReportTable(f).Select("sname='J GROUP'").Length
                If ProgramHost.Forms.PrintPriviewForm.Visible Then ProgramHost.PressKey(ProgramHost.Forms.PrintPriviewForm, Keys.Escape)
            Next
            f.btnCancelReort.PerformClick()
            Assert.Equal(1, shown("SALE"))
            Assert.Equal(0, shown("SALE RETURN"))
        End Sub)
    End Sub

    <Fact>
    Public Sub ProductSummary_ShowsQuantityAndAmount()
        Job(Sub()
            ProgramHost.ClickMenu("menuProductSalesSummary")
            Dim f = ProgramHost.Forms.DailyGroupReportForm
            Assert.Equal(Format(Today, "dd-MM-yyyy"), f.txtDateFrom.Text)
            f.btnPreviewReport.PerformClick()
            Dim row = RowOf(f.DGV, "sname", "J SOAP")
            Assert.Equal("4.00", row.Cells("creditQ").Value)
            Assert.Equal("630.00", row.Cells("creditA").Value)
        End Sub)
    End Sub
    <Fact>
    Public Sub ProductSummary_ReportForFiltersTheRows()
        Job(Sub()
            ProgramHost.ClickMenu("menuProductSalesSummary")
            Dim f = ProgramHost.Forms.DailyGroupReportForm
            ' Space steps the report-for choices: SALE - S/R, SALE, SALE RETURN, then S/R SCRAPE WASTE, which has no bill.
            For i = 1 To 4
                ProgramHost.PressKey(f.txtReportFor, Keys.Space)
            Next
            Assert.Equal("S/R SCRAPE WASTE", f.txtReportFor.Text)
            ProgramHost.PressKey(f.txtReportFor, Keys.PageDown)
            Assert.DoesNotContain(f.DGV.Rows.Cast(Of DataGridViewRow), Function(r) Convert.ToString(r.Cells("sname").Value).Trim = "J SOAP")
            ProgramHost.PressKey(f.txtReportFor, Keys.Space)
            ProgramHost.PressKey(f.txtReportFor, Keys.Space)
            Assert.Equal("SALE - S/R - S/W", f.txtReportFor.Text)
            ProgramHost.PressKey(f.txtReportFor, Keys.PageDown)
            Assert.Equal("630.00", RowOf(f.DGV, "sname", "J SOAP").Cells("creditA").Value)
            ProgramHost.PressKey(f.txtReportFor, Keys.Escape)
            Assert.False(f.Visible)
        End Sub)
    End Sub

    <Fact>
    Public Sub SecondarySales_PreviewsTheSale()
        Job(Sub()
            ProgramHost.ClickMenu("menuSeconderySales")
            Dim f = ProgramHost.Forms.SecondarySalesReportForm
            Dim before = ProgramHost.Dialogs.Count
            ProgramHost.PressKey(f.txtDateFrom, Keys.PageDown)
            Assert.Empty(ProgramHost.Dialogs.Skip(before))
            Assert.Equal("630.00", ReportTable(f).Select("lname='J RAM TRADERS'").Single()("final"))
            Assert.True(ProgramHost.Forms.PrintPriviewForm.Visible)
            ProgramHost.PressKey(ProgramHost.Forms.PrintPriviewForm, Keys.Escape)
            f.btnCancelReort.PerformClick()
            Assert.False(f.Visible)
        End Sub)
    End Sub

    <Fact>
    Public Sub Gstr3B_ShowsOutwardTaxAndInputCredit()
        Job(Sub()
            ProgramHost.ClickMenu("menuGSTform")
            Dim l = ProgramHost.Forms.VatAndSTListForm
            l.DGV.CurrentCell = RowOf(l.DGV, "heading", "GST-R3-B").Cells("heading")
            ProgramHost.PressKey(l.DGV, Keys.Enter)
            newSelectPeriodForm(spIndex).btnAccept.PerformClick()
            ProgramHost.WaitFor(Function() Not ProgramHost.Forms.pleasewaitform.Visible, "GSTR-3B's data", 30)
            Dim g = ProgramHost.Forms.GstR1R2Form.DGV
            Dim outward = g.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("descp").Value).StartsWith("( a) Outward taxable"))
            Assert.Equal("600.00", outward.Cells("taxable").Value)
            Assert.Equal("15.00", outward.Cells("cgst").Value)
            Dim itc = g.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("descp").Value).StartsWith("( 5) All other ITC"))
            Assert.Equal("25.00", itc.Cells("sgst").Value)
            ProgramHost.PressKey(g, Keys.Escape)
        End Sub)
    End Sub

    ' GST-R3-B: a purchase debit note of the day at SGST and CGST 2.5% (IGST rate 0) takes its 25 and 25 off the
    ' day's input credit of 25 and 25, and is no exempt purchase.
    <Fact>
    Public Sub Gstr3B_APurchaseDebitNoteLowersTheInputCredit()
        Job(Sub()
            Exec("insert into gstdetail(voucher,unid,vchno,vcn,pcode,pdate,etype,hsnid,gsttype,igstp,sgstp,cgstp,qty,unit,amount,taxable,igsta,sgsta,cgsta,srno,mybook,mytype,pname,hsncode,pamount,invno,invdate) values(?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)",
                 990059, "", "JDN1", "JDN1", PartyCode, Today, "LOCAL", 0, "Taxable", 0, 2.5, 2.5, 10, "Pcs", 1050, 1000, 0, 25, 25, 1, "DP", " P", "J SOAP", "3401", 1050, "JP1", Format(Today, "dd-MM-yyyy"))
            Try
                GstFormFor("GST-R3-B")
                ProgramHost.WaitFor(Function() Not ProgramHost.Forms.pleasewaitform.Visible, "GSTR-3B's data", 30)
                Dim g = ProgramHost.Forms.GstR1R2Form.DGV
                Dim itc = g.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("descp").Value).StartsWith("( 5) All other ITC"))
                Dim exempt = g.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("descp").Value).StartsWith("From a supplier under composition"))
                Dim shown = {CStr(itc.Cells("sgst").Value), CStr(itc.Cells("cgst").Value), CStr(exempt.Cells("cgst").Value)}
                ProgramHost.PressKey(g, Keys.Escape)
                Assert.Equal({"", "", ""}, shown)
            Finally
                JetTestDb.Run(connectionString, "delete from gstdetail where voucher=990059")
            End Try
        End Sub)
    End Sub

    <Fact>
    Public Sub SupplierSummary_ShowsThePurchase()
        Job(Sub()
            ProgramHost.ClickMenu("menuSupplierSummary")
            Dim f = ProgramHost.Forms.DailySupplierReportForm
            f.txtDateFrom.Text = Format(Today, "dd-MM-yyyy")
            f.txtDateTo.Text = f.txtDateFrom.Text
            f.btnPreviewReport.PerformClick()
            Dim row = ReportTable(f).Rows.Cast(Of DataRow).Single(Function(r) r(1).ToString = "J SHYAM SUPPLIERS")
            Assert.Equal("1050.00", row(4).ToString)
            If ProgramHost.Forms.PrintPriviewForm.Visible Then ProgramHost.PressKey(ProgramHost.Forms.PrintPriviewForm, Keys.Escape)
        End Sub)
    End Sub

    ''' <summary>
    ''' Routes J ROUTE A and J ROUTE B, a party on each and a sale to each of an item of their own, on
    ''' the last day of the year before (outside every other test's period); the day, once.
    ''' </summary>
    Private Shared Function RouteSales() As Date
        Dim day = financialyearfrom.AddDays(-1)
        If Table("select * from supportall where sgcode='ROUTE' and sname=?", "J ROUTE A").Rows.Count > 0 Then Return day
        Exec("insert into supportall(code,sname,parnam,sgcode,syncs) values(?,?,?,?,?)", "901", "J ROUTE A", "J ROUTE A", "ROUTE", "N")
        Exec("insert into supportall(code,sname,parnam,sgcode,syncs) values(?,?,?,?,?)", "902", "J ROUTE B", "J ROUTE B", "ROUTE", "N")
        CreateItem("J ROUTE OIL", "J ROUTE OIL", 200, 100, 80, "T", 5, "J ROUTE GROUP")
        Dim item = CDbl(Table("select code from items where billname=?", "J ROUTE OIL").Rows(0)(0))
        For Each p In {"A", "B"}
            CreateLedger("J ROUTE PARTY " & p, "", "", If(p = "A", "901", "902"), "C6", "AcName", "PUNE")
            SaveBill("S", Table("select id from ledgername where lname=?", "J ROUTE PARTY " & p).Rows(0)(0).ToString, "JR" & p, If(p = "A", 1, 2), 100, day, item)
        Next
        LorbeVik.LedgerModule.DataTable_Ledgers()
        Return day
    End Function

    ''' <summary>The report's route box: Space to SELECTED, Enter opens the routes, Enter on route A hands it back.</summary>
    Private Shared Sub PickRouteA(box As TextBox)
        ProgramHost.PressKey(box, Keys.Space)
        ProgramHost.PressKey(box, Keys.Enter)
        Dim r = ProgramHost.Forms.RouteListForm
        r.DGV.CurrentCell = RowOf(r.DGV, "sname", "J ROUTE A").Cells("sname")
        ProgramHost.PressKey(r.DGV, Keys.Enter)
    End Sub

    <Fact>
    Public Sub GroupPartySummary_RouteListsOnlyItsParty()
        Job(Sub()
            Dim day = Format(RouteSales(), "dd-MM-yyyy")
            ProgramHost.ClickMenu("menuGroupPartySalesSummary")
            Dim f = ProgramHost.Forms.DailyGroupReportForm
            f.txtDateFrom.Text = day : f.txtDateTo.Text = day
            PickRouteA(f.txtRout)
            Assert.True(f.Enabled)
            Assert.Equal("SELECTED", f.txtRout.Text)
            ProgramHost.PressKey(f.txtRout, Keys.PageDown)
            Dim parties = ReportTable(f).Select("tp='party'")
            Assert.Equal({"J ROUTE PARTY A"}, parties.Select(Function(r) CStr(r("lname"))))
            Assert.Equal("105.00", parties(0)("total"))
            ' The choice is cleared after the run: the next run lists both parties.
            f.btnPreviewReport.PerformClick()
            Assert.Equal(2, ReportTable(f).Select("tp='party'").Length)
            f.btnCancelReort.PerformClick()
        End Sub)
    End Sub

    ' Reports > Other > Rout List, route A picked, SIMPLE LIST: the preview lists route A alone (the picked routes' ledger ids matched as ledger ids).
    <Fact>
    Public Sub RoutList_SimpleListOfAPickedRouteListsOnlyIt()
        Job(Sub()
            RouteSales()
            ProgramHost.ClickMenu("menuOtherRoutListReport")
            Dim f = ProgramHost.Forms.DailyListReportForm
            PickRouteA(f.txtRout)
            Assert.Equal("SELECTED", f.txtRout.Text)
            ProgramHost.PressKey(f.txtReportType, Keys.Add)
            JobsMastersTests.SeekRow(ProgramHost.Forms.PopUpForm.DGV, "disp", "SIMPLE LIST")
            ProgramHost.PressKey(ProgramHost.Forms.PopUpForm.DGV, Keys.Enter)
            Assert.Equal("SIMPLE LIST", f.txtReportType.Text)
            f.btnPreviewReport.PerformClick()
            Dim listed = ReportTable(f).Rows.Cast(Of DataRow).Select(Function(r) CStr(r("lname"))).ToArray()
            If ProgramHost.Forms.PrintPriviewForm.Visible Then ProgramHost.PressKey(ProgramHost.Forms.PrintPriviewForm, Keys.Escape)
            f.btnCancelReort.PerformClick()
            Assert.Equal({"J ROUTE A"}, listed)
        End Sub)
    End Sub

    <Fact>
    Public Sub MrSummary_RouteTotalsOnlyItsParty()
        Job(Sub()
            Dim day = Format(RouteSales(), "dd-MM-yyyy")
            ProgramHost.ClickMenu("menuMrSalesSummary")
            Dim f = ProgramHost.Forms.DailyMrReportForm
            f.txtDateFrom.Text = day : f.txtDateTo.Text = day
            PickRouteA(f.txtRout)
            Assert.True(f.Enabled)
            ' The bills have no salesman: one row, the route's bill of 105 (100 and 5% GST) alone.
            Dim final = Function() Val(ReportTable(f).Select("lname='SUSPANCE A/C'").Single()("final"))
            ProgramHost.PressKey(f.txtRout, Keys.PageDown)
            Assert.Equal(105.0, final())
            If ProgramHost.Forms.PrintPriviewForm.Visible Then ProgramHost.PressKey(ProgramHost.Forms.PrintPriviewForm, Keys.Escape)
            ProgramHost.PressKey(f.txtRout, Keys.PageDown)
            Assert.Equal(315.0, final())
            If ProgramHost.Forms.PrintPriviewForm.Visible Then ProgramHost.PressKey(ProgramHost.Forms.PrintPriviewForm, Keys.Escape)
        End Sub)
    End Sub

    ' Daily Analysis > SAL.MAN / GROUP wise Summary, bills without salesman: the day's sale is under its group for SALE, and not for SALE RETURN.
    <Fact>
    Public Sub MrGroupSummary_SaleReturnLeavesOutTheSale()
        Job(Sub()
            ProgramHost.ClickMenu("menuMrSalesGroupSummary")
            Dim f = ProgramHost.Forms.DailyMrReportForm
            f.txtDateFrom.Text = Format(Today, "dd-MM-yyyy") : f.txtDateTo.Text = f.txtDateFrom.Text
            Dim shown = New Dictionary(Of String, Integer)
            For Each reportFor In {"SALE", "SALE RETURN"}
                f.txtReportFor.Text = reportFor
                ProgramHost.PressKey(f.txtReportFor, Keys.PageDown)
                ' The salesman picker's Enter on its empty row (no salesman is kept) runs the report.
                ProgramHost.PressKey(ProgramHost.Forms.SalesManForm.DGV, Keys.Enter)
                shown(reportFor) = ReportTable(f).Select("tp='main' and lname='J GROUP'").Length
                If ProgramHost.Forms.PrintPriviewForm.Visible Then ProgramHost.PressKey(ProgramHost.Forms.PrintPriviewForm, Keys.Escape)
            Next
            ProgramHost.PressKey(f.txtReportFor, Keys.Escape)
            Assert.Equal(1, shown("SALE"))
            Assert.Equal(0, shown("SALE RETURN"))
        End Sub)
    End Sub

    ' Daily Analysis > M.R. Product Summary with sale series, series JS picked, bills without salesman: the day's sale JS1 lists J SOAP.
    <Fact>
    Public Sub MrProductSummary_PickedSeriesListsItsSale()
        Job(Sub()
            If Table("select code from supportall where sgcode='SERIES' and parnam=?", "JS").Rows.Count = 0 Then
                Exec("insert into supportall(code,sname,parnam,sgcode,tname) values(?,?,?,?,?)", "903", "J SALE SERIES", "JS", "SERIES", "")
            End If
            Dim seriesSale = Setting.Series_Sale
            Setting.Series_Sale = "Y"
            Try
                ProgramHost.ClickMenu("menuMrSalesProductSummary")
                Dim f = ProgramHost.Forms.DailyMrReportForm
                f.txtDateFrom.Text = Format(Today, "dd-MM-yyyy") : f.txtDateTo.Text = f.txtDateFrom.Text
                ' PageDown opens the series picker; Enter on JS hands it back and opens the salesman picker.
                ProgramHost.PressKey(f.txtReportFor, Keys.PageDown)
                Dim s = ProgramHost.Forms.MultiSeriesForm
                s.DGV.CurrentCell = RowOf(s.DGV, "parnam", "JS").Cells("parnam")
                ProgramHost.PressKey(s.DGV, Keys.Enter)
                ' The salesman picker's Enter on its empty row (no salesman is kept) runs the report.
                Dim before = ProgramHost.Dialogs.Count
                ProgramHost.PressKey(ProgramHost.Forms.SalesManForm.DGV, Keys.Enter)
                Dim items = ReportTable(f).Select("tp='main'").Select(Function(r) CStr(r("lname"))).ToArray()
                If ProgramHost.Forms.PrintPriviewForm.Visible Then ProgramHost.PressKey(ProgramHost.Forms.PrintPriviewForm, Keys.Escape)
                ProgramHost.PressKey(f.txtReportFor, Keys.Escape)
                Assert.Empty(ProgramHost.Dialogs.Skip(before))
                Assert.Contains("J SOAP", items)
            Finally
                Setting.Series_Sale = seriesSale
            End Try
        End Sub)
    End Sub

    ' Inventories > Whole Group Stock, group-wise ("Y"), stock in packs and units ("P"), rates from batches ("B"): a group
    ' of a 12-pack item with 25 in its batch and, after it, an item without pack and no stock is listed with 2 : 1
    ' (before supportall held "amount" each group failed on it and the list stayed empty; before the mend of
    ' updateGroupList the item without stock reset the group to 0 : 0).
    <Fact>
    Public Sub GroupStock_ListsTheGroupsPacksAndUnits()
        Job(Sub()
            Dim groupWise = Setting.GroupWiseStockStatus, inUnit = Setting.StockInUnit, ratesFrom = Setting.RatesFrom
            Setting.GroupWiseStockStatus = "Y" : Setting.StockInUnit = "P" : Setting.RatesFrom = "B"
            CreateItem("J PACK TEA", "J PACK TEA", 20, 15, 10, "T", 5, "J TEA GROUP")
            CreateItem("J LOOSE TEA", "J LOOSE TEA", 20, 15, 10, "T", 5, "J TEA GROUP")
            Dim codes = Table("select code from items where billname in ('J PACK TEA', 'J LOOSE TEA') order by code").Rows.Cast(Of DataRow).Select(Function(r) CDbl(r(0))).ToArray()
            Try
                Exec("update items set pack=12 where code=?", codes(0))
                Exec("insert into probat(code,batchno,opening,balance,lprate) values(?,'A',0,25,10)", codes(0))
                Exec("insert into probat(code,batchno,opening,balance,lprate) values(?,'A',0,0,10)", codes(1))
                ProgramHost.ClickMenu("WholeGroupStockMenu")
                JobsMastersTests.SeekRow(ProgramHost.Forms.ItemGroupListForm.DGV, "sname", "J TEA GROUP")
                ProgramHost.PressKey(ProgramHost.Forms.ItemGroupListForm.DGV, Keys.Enter)
                Dim s = ProgramHost.Forms.StockStatusForm
                Dim listed = s.DGV.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("billname").Value).Trim & " " & CStr(r.Cells("balance").Value)).ToArray()
                ProgramHost.PressKey(s.DGV, Keys.Escape)
                Assert.Equal({"J TEA GROUP 2 : 1"}, listed)
            Finally
                Setting.GroupWiseStockStatus = groupWise : Setting.StockInUnit = inUnit : Setting.RatesFrom = ratesFrom
                For Each code In codes
                    JetTestDb.Run(connectionString, "delete from probat where code=?", code)
                    JetTestDb.Run(connectionString, "delete from items where code=?", code)
                Next
            End Try
        End Sub)
    End Sub

    ' Inventories > Valuation > Group Stock, group-wise, stock in units ("S"), Enter on a group with no items, OK: it is
    ' listed with no stock. Ctrl+P to PREVIEW draws its page (before the mend the blank stock aborted the page).
    <Fact>
    Public Sub GroupValueStock_PreviewsAGroupWithoutStock()
        Job(Sub()
            Dim groupWise = Setting.GroupWiseStockStatus, inUnit = Setting.StockInUnit
            Setting.GroupWiseStockStatus = "Y" : Setting.StockInUnit = "S"
            If Table("select code from supportall where sgcode='GROUP' and sname=?", "J EMPTY GROUP").Rows.Count = 0 Then JobsMastersTests.AddItemGroup("J EMPTY GROUP")
            Try
                Dim before = ProgramHost.Dialogs.Count
                ProgramHost.ClickMenu("ValuationGroupStockMenu")
                JobsMastersTests.SeekRow(ProgramHost.Forms.ItemGroupListForm.DGV, "sname", "J EMPTY GROUP")
                ProgramHost.PressKey(ProgramHost.Forms.ItemGroupListForm.DGV, Keys.Enter)
                Dim s = ProgramHost.Forms.StockStatusForm
                s.btnValueOk.PerformClick()
                Assert.Equal({"J EMPTY GROUP"}, s.DGV.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("billname").Value).Trim))
                ProgramHost.PressKey(s.DGV, Keys.ControlKey)
                ProgramHost.PressKey(s.DGV, Keys.P)
                s.txtRepDateFrom.Text = Format(Today, "dd-MM-yyyy") : s.txtRepDateTo.Text = s.txtRepDateFrom.Text
                s.cmbReportTo.SelectedItem = "PREVIEW"
                s.btnPrintAccept.PerformClick()
                Dim pv = ProgramHost.Forms.PrintPriviewForm
                Dim doc = pv.PrintPreviewControl1.Document, ended = False
                AddHandler doc.EndPrint, Sub(o, e) ended = True
                ProgramHost.WaitFor(Function() ended OrElse ProgramHost.Dialogs.Count > before, "the preview's page", 20)
                ProgramHost.PressKey(pv, Keys.Escape)
                ProgramHost.PressKey(s.DGV, Keys.Escape)
                Assert.Empty(ProgramHost.Dialogs.Skip(before))
            Finally
                Setting.GroupWiseStockStatus = groupWise : Setting.StockInUnit = inUnit
            End Try
        End Sub)
    End Sub

    ' The item's month summary, D on the month of the bills for its days, Enter on the day, then Escape twice: the
    ' month summary is back over the financial year, as on the way back from a month's entries (before the mend it came
    ' back narrowed to that one day).
    <Fact>
    Public Sub ItemLedger_MonthlyBackFromADaysEntries_ShowsTheFinancialYearAgain()
        Job(Sub()
            ItemLedgerPeriod().btnMonthly.PerformClick()
            Dim led = newSingleItemLedgerForm(silIndex)
            ' The month summary as the ledger's own way back from a month's entries shows it.
            led.meLoadForParty = "monthly"
            led.loadVoucherOf_Single_Item_Monthly(2)
            led.DGV.CurrentCell = RowOf(led.DGV, "colDate", MonthName(Today.Month) & " " & Today.Year).Cells("colDate")
            ProgramHost.PressKey(led.DGV, Keys.D)
            led.DGV.CurrentCell = RowOf(led.DGV, "colDate", Format(Today, "dd-MMM-yyyy")).Cells("colDate")
            ProgramHost.PressKey(led.DGV, Keys.Enter)
            ProgramHost.PressKey(led.DGV, Keys.Escape)
            ProgramHost.PressKey(led.DGV, Keys.Escape)
            Assert.Equal("monthly", led.meLoadForParty)
            Assert.Equal("From  " & Format(financialyearfrom, "dd-MM-yyyy") & " To " & Format(financialyearto, "dd-MM-yyyy"), led.lblPeriod.Text)
            led.Close()
        End Sub)
    End Sub
End Class
