Imports System.Data.Common
Imports System.IO
Imports System.Reflection
Imports OfficeOpenXml
Imports System.Windows.Forms
Imports WelsaVel

' Jobs G, H, I (vouchers, books and ledgers, final accounts), run from mainform's menu on ledgers
' and vouchers made here (names start with "G ").
<Collection("program")>
Public Class JobsAccountsTests

    ''' <summary>Rows of a query on the company's database.</summary>
    Private Shared Function Query(sql As String, ParamArray values() As Object) As DataTable
        Return JetTestDb.Table(connectionString, sql, values)
    End Function

    ''' <summary>
    ''' In the open ledger picker: the ledger's row, or a new ledger (F2, name, group, on-account
    ''' balancing, PageDown, Yes, Esc), then Enter on it.
    ''' </summary>
    Private Shared Sub PickLedger(name As String, ordno As String, groupName As String)
        Dim picker = newLedgerForm(ledIndex)
        Dim row = picker.DGV.Rows.Cast(Of DataGridViewRow).FirstOrDefault(Function(r) CStr(r.Cells("lname").Value) = name)
        If row Is Nothing Then
            ProgramHost.PressKey(picker.DGV, Keys.F2)
            Dim a = ProgramHost.Forms.addledgerform
            a.txtLName.Text = name
            a.MyOrdno = ordno
            a.txtAcGroup.Text = groupName
            a.txtMethod.Text = "On Account"
            ProgramHost.PressKey(a.txtNote, Keys.PageDown)
            a.btnSaveYes.PerformClick()
            ProgramHost.TypeKey(a.txtNote, ChrW(27))
        Else
            picker.DGV.CurrentCell = row.Cells("lname")
        End If
        Assert.Equal(name, CStr(picker.DGV.CurrentRow.Cells("lname").Value))
        ProgramHost.PressKey(picker.DGV, Keys.Enter)
    End Sub

    ''' <summary>One voucher line: the side in the Dr/Cr box, Enter (the picker), the ledger, the amount and Enter.</summary>
    Friend Shared Sub EnterLine(f As VoucherEntryForm, side As String, name As String, ordno As String, groupName As String, amount As String)
        f.txtCD.Text = side
        ProgramHost.PressKey(f.txtCD, Keys.Enter)
        PickLedger(name, ordno, groupName)
        Assert.Equal(name, f.txtParty.Text)
        Dim box = If(side = "Dr", f.txtDebit, f.txtCredit)
        box.Text = amount
        ProgramHost.TypeKey(box, ChrW(13))
    End Sub

    ''' <summary>The journal voucher from the Accounts menu, its date and number taken with Enter.</summary>
    Private Shared Function OpenJournal() As VoucherEntryForm
        ProgramHost.ClickMenu("menujournal")
        Dim f = newVchForm(VFindex)
        ProgramHost.PressKey(f.txtDate, Keys.Enter)
        ProgramHost.TypeKey(f.txtVchNo, ChrW(13))
        Assert.True(f.txtCD.Visible)
        Return f
    End Function

    ''' <summary>A ledger's balance, Dr positive (0 for a ledger not yet made).</summary>
    Private Shared Function Signed(name As String) As Double
        Dim t = Query("select balance, baltype from ledgername where lname=?", name)
        Return If(t.Rows.Count = 0, 0, If(CStr(t.Rows(0)("baltype")) = "Dr", 1, -1) * CDbl(t.Rows(0)("balance")))
    End Function

    ''' <summary>
    ''' A balanced journal (debit to the debtor, credit to the supplier or the ledger named) saved with Enter and Yes; returns its number
    ''' once the form's balance worker has posted both ledgers and their groups have stayed unchanged for a moment.
    ''' </summary>
    Private Shared Function SaveJournal(amount As String, Optional credit As String = "G SHYAM SUPPLIERS", Optional ordno As String = "D31", Optional group As String = "SUNDRY CREDITORS (SUPPLIERS)") As String
        Dim dr = Signed("G RAM TRADERS"), cr = Signed(credit)
        Dim f = OpenJournal()
        Dim no = f.txtVchNo.Text
        EnterLine(f, "Dr", "G RAM TRADERS", "C6", "SUNDRY DEBTORS", amount)
        EnterLine(f, "Cr", credit, ordno, group, amount)
        ProgramHost.TypeKey(f.txtRemark1, ChrW(13))
        ProgramHost.PressKey(f.txtRemark2, Keys.Enter)
        Assert.True(f.panelSave.Visible)
        f.btnSaveYes.PerformClick()
        WaitPosted("G RAM TRADERS", dr + CDbl(amount), credit, cr - CDbl(amount))
        ' The entry form stays open for the next voucher; Esc on its date leaves it.
        ProgramHost.PressKey(f.txtDate, Keys.Escape)
        Return no
    End Function

    ''' <summary>Waits until the form's balance worker has posted both ledgers and the groups have stayed unchanged for a moment.</summary>
    Private Shared Sub WaitPosted(dr As String, drBalance As Double, cr As String, crBalance As Double)
        Dim groups As String = Nothing, since = Now
        ProgramHost.WaitFor(Function()
                                Dim g = String.Join(";", Query("select debit, credit from acgroup order by ordno").Rows.Cast(Of DataRow).Select(Function(r) r(0) & "/" & r(1)))
                                If g <> groups Then groups = g : since = Now
                                Return Signed(dr) = drBalance AndAlso Signed(cr) = crBalance AndAlso (Now - since).TotalSeconds > 1
                            End Function, "the posted voucher", 30)
    End Sub

    <Fact>
    Public Sub Journal_IsSavedToBothLedgers()
        ProgramHost.RunDayFirst(Sub()
                      Dim before = Signed("G RAM TRADERS")
                      Dim no = SaveJournal("1000")
                      Dim saved = Query("select l.lname, v.book, v.cd, v.debit, v.credit from vouchers v, ledgername l where l.id=v.pcode and v.vchno=? order by v.e_no", no)
                      Assert.Equal({"G RAM TRADERS", "J", "Dr", "1000", "0"}, saved.Rows(0).ItemArray.Select(Function(v) CStr(v)).ToArray())
                      Assert.Equal({"G SHYAM SUPPLIERS", "J", "Cr", "0", "1000"}, saved.Rows(1).ItemArray.Select(Function(v) CStr(v)).ToArray())
                      Assert.Equal(before + 1000, Signed("G RAM TRADERS"))
                  End Sub)
    End Sub

    <Fact>
    Public Sub UnbalancedJournal_IsNotOfferedForSaving()
        ProgramHost.RunDayFirst(Sub()
                      Dim f = OpenJournal()
                      EnterLine(f, "Dr", "G RAM TRADERS", "C6", "SUNDRY DEBTORS", "500")
                      EnterLine(f, "Cr", "G SHYAM SUPPLIERS", "D31", "SUNDRY CREDITORS (SUPPLIERS)", "300")
                      ' The form adds a third line on the short side and keeps the entry in the grid.
                      Assert.Equal(3, f.DGV.Rows.Count)
                      Assert.True(f.txtCD.Visible)
                      ProgramHost.PressKey(f.txtRemark2, Keys.Enter)
                      Assert.False(f.panelSave.Visible)
                      ' End on the lines (the form's own check) refuses to finish them.
                      Dim before = ProgramHost.Dialogs.Count
                      ProgramHost.PressKey(f.DGV, Keys.End)
                      Assert.Equal({"Debit and Credit Missmatch"}, ProgramHost.Dialogs.Skip(before).ToArray())
                      Assert.False(f.panelSave.Visible)
                      ' Esc leaves the lines (the exit question answered Yes), then the voucher.
                      ProgramHost.PressKey(f.txtCD, Keys.Escape)
                      If f.panelExit.Visible Then f.btnExitYes.PerformClick()
                      ProgramHost.PressKey(f.txtDate, Keys.Escape)
                  End Sub)
    End Sub

    ''' <summary>A voucher of the book the menu item opens: the party's line, then the cash line, saved; the print panel is left open.</summary>
    Private Shared Function SaveCashVoucher(menu As String, partySide As String, party As String, ordno As String, group As String, amount As String) As VoucherEntryForm
        Dim cash = Signed("CASH"), before = Signed(party), sign = If(partySide = "Cr", 1, -1)
        ProgramHost.ClickMenu(menu)
        Dim f = newVchForm(VFindex)
        ProgramHost.PressKey(f.txtDate, Keys.Enter)
        ProgramHost.TypeKey(f.txtVchNo, ChrW(13))
        EnterLine(f, partySide, party, ordno, group, amount)
        EnterLine(f, If(partySide = "Cr", "Dr", "Cr"), "CASH", "C2", "CASH IN HAND", amount)
        ProgramHost.TypeKey(f.txtRemark1, ChrW(13))
        ProgramHost.PressKey(f.txtRemark2, Keys.Enter)
        f.btnSaveYes.PerformClick()
        ProgramHost.WaitFor(Function() f.panelPrint.Visible, "the print question", 30)
        WaitPosted("CASH", cash + sign * CDbl(amount), party, before - sign * CDbl(amount))
        Return f
    End Function

    ''' <summary>The print panel's button, the format typed on the format screen, its Preview, and the preview window's
    ''' document name and the pages it drew; the preview then closed and the voucher left.</summary>
    Private Shared Function Preview(f As VoucherEntryForm, button As Button, format As String) As String
        button.PerformClick()
        Dim before = ProgramHost.Dialogs.Count
        ProgramHost.Forms.VoucherPrintingForm.txtFormatName.Text = format
        ProgramHost.Forms.VoucherPrintingForm.btnPreview.PerformClick()
        Dim pv = ProgramHost.Forms.PrintPriviewForm
        Assert.True(pv.Visible)
        Dim doc = pv.PrintPreviewControl1.Document, pages = 0, ended = False
        Assert.Equal(New System.Drawing.Printing.PrinterSettings().PrinterName, doc.PrinterSettings.PrinterName)
        AddHandler doc.PrintPage, Sub(s, e) pages += 1
        AddHandler doc.EndPrint, Sub(s, e) ended = True
        ' The preview draws its pages when shown.
        ProgramHost.WaitFor(Function() ended, "the preview's pages", 20)
        Assert.Empty(ProgramHost.Dialogs.Skip(before))
        pv.btnClose.PerformClick()
        ProgramHost.PressKey(f.btnPrintNo, Keys.Escape)
        ProgramHost.PressKey(f.txtDate, Keys.Escape)
        Return doc.DocumentName & "|" & pages
    End Function

    <Fact>
    Public Sub ReceiptPaymentJournal_AreSavedAndPreviewed_CashBookRunsThem()
        ProgramHost.RunDayFirst(Sub()
                      ' "Voucher Print" on (Software Controls) offers the print after the save; the formats' port 11 names the
                      ' installed printer (SetUps > Printer Setups, its print dialog's pick).
                      Dim cmp = EncryptDecrypt.EncryptData(My.Computer.Name), print = setupmodule.Setting.VoucherPrint
                      JobsSessionTests.SetUpPrinter(11)
                      ' A laser receipt format (I) and voucher format (H), made on the format screens: the page settings as
                      ' offered, one line of text in the header.
                      For Each fmt In {(Keys.I, "G RECEIPT LASER"), (Keys.H, "G VOUCHER LASER")}
                          Dim c = JobsExportsTests.NewFormat(fmt.Item1, fmt.Item2)
                          JobsExportsTests.PageSettings(c, New Dictionary(Of Integer, String))
                          Dim ed = JobsExportsTests.PartLines(c, "B", {"DrawText(40,40,400,'CASH VOUCHER','Arial',14,1,0,0,0,0)"})
                          ProgramHost.TypeKey(ed.RichTextBox1, ChrW(19))
                          JobsExportsTests.CloseFormats(c)
                      Next
                      setupmodule.Setting.VoucherPrint = "Y"
                      Try
                          Dim r = SaveCashVoucher("menureceipt", "Cr", "G RAM TRADERS", "C6", "SUNDRY DEBTORS", "200")
                          Dim rno = r.txtVchNo.Text
                          Assert.Equal("WAVES - NO-|1", Preview(r, r.btnPrintReceiptYes, "G RECEIPT LASER"))
                          Dim p = SaveCashVoucher("menupayment", "Dr", "G SHYAM SUPPLIERS", "D31", "SUNDRY CREDITORS (SUPPLIERS)", "150")
                          Dim pno = p.txtVchNo.Text
                          Assert.Equal("WAVES - NO-|1", Preview(p, p.btnPrintVoucherYes, "G VOUCHER LASER"))
                          Dim dr = Signed("G RAM TRADERS"), cr = Signed("G SHYAM SUPPLIERS")
                          Dim j = OpenJournal()
                          EnterLine(j, "Dr", "G RAM TRADERS", "C6", "SUNDRY DEBTORS", "50")
                          EnterLine(j, "Cr", "G SHYAM SUPPLIERS", "D31", "SUNDRY CREDITORS (SUPPLIERS)", "50")
                          ProgramHost.TypeKey(j.txtRemark1, ChrW(13))
                          ProgramHost.PressKey(j.txtRemark2, Keys.Enter)
                          j.btnSaveYes.PerformClick()
                          ProgramHost.WaitFor(Function() j.panelPrint.Visible, "the print question", 30)
                          WaitPosted("G RAM TRADERS", dr + 50, "G SHYAM SUPPLIERS", cr - 50)
                          Assert.Equal("WAVES - NO-|1", Preview(j, j.btnPrintVoucherYes, "G VOUCHER LASER"))
                          Assert.Equal({"R|Dr|200|0", "P|Cr|0|150"}, Query("select v.book, v.cd, v.debit, v.credit from vouchers v, ledgername l where l.id=v.pcode and l.lname='CASH' and v.vchno in (?,?) order by v.book desc", rno, pno).Rows.Cast(Of DataRow).Select(Function(x) String.Join("|", x.ItemArray)).ToArray())
                          ' The cash book: CASH, Enter, the period accepted; each line's running balance follows from the one before.
                          ProgramHost.ClickMenu("menucashbankbook")
                          Dim al = newAllLedgerForm(alIndex)
                          al.DGV.CurrentCell = al.DGV.Rows.Cast(Of DataGridViewRow).Single(Function(x) CStr(x.Cells("lname").Value) = "CASH").Cells("lname")
                          ProgramHost.PressKey(al.DGV, Keys.Enter)
                          newSelectPeriodForm(spIndex).btnAccept.PerformClick()
                          Dim ledger = newSingleLedgerDisplayForm(slIndex)
                          Dim lines = ledger.DGV.Rows.Cast(Of DataGridViewRow).ToList()
                          Dim running = Function(x As DataGridViewRow) Val(CStr(x.Cells("colbaltype").Value).Replace(",", "")) * If(CStr(x.Cells("colbaltype").Value).EndsWith("Cr"), -1, 1)
                          Dim ri = lines.FindIndex(Function(x) CStr(x.Cells("colVchNo").Value) = rno AndAlso CStr(x.Cells("colDebit").Value) = "200.00" AndAlso CStr(x.Cells("colPname1").Value) = "G RAM TRADERS")
                          Dim pi = lines.FindIndex(Function(x) CStr(x.Cells("colVchNo").Value) = pno AndAlso CStr(x.Cells("colCredit").Value) = "150.00" AndAlso CStr(x.Cells("colPname1").Value) = "G SHYAM SUPPLIERS")
                          Assert.True(ri >= 0 AndAlso pi > ri)
                          Assert.Equal(If(ri = 0, 0, running(lines(ri - 1))) + 200, running(lines(ri)))
                          Assert.Equal(running(lines(pi - 1)) - 150, running(lines(pi)))
                          Assert.Equal(Signed("CASH"), running(lines.Last()))
                          ProgramHost.PressKey(ledger.DGV, Keys.Escape)
                          al.Close()
                          alIndex -= 1
                      Finally
                          setupmodule.Setting.VoucherPrint = print
                          JetTestDb.Run(connectionString, "delete from prnSetup where id=11 and cmp=?", cmp)
                          DataTable_PrnSetup()
                          ProgramHost.Forms.mainform.Enabled = True
                      End Try
                  End Sub)
    End Sub

    ''' <summary>
    ''' A cash receipt keyed and saved; the cash book (CASH) exported from its print panel (Ctrl+P, Export): the code
    ''' writes under \reports\ while the login makes Reports, and the workbook lands in Reports with the receipt's figure.
    ''' </summary>
    <Fact>
    Public Sub CashBook_PrintPanelExport_WritesTheWorkbookInReports()
        ProgramHost.RunDayFirst(Sub()
                      Dim cash = Signed("CASH"), party = Signed("G RAM TRADERS")
                      ProgramHost.ClickMenu("menureceipt")
                      Dim f = newVchForm(VFindex)
                      ProgramHost.PressKey(f.txtDate, Keys.Enter)
                      ProgramHost.TypeKey(f.txtVchNo, ChrW(13))
                      Dim no = f.txtVchNo.Text
                      EnterLine(f, "Cr", "G RAM TRADERS", "C6", "SUNDRY DEBTORS", "275")
                      EnterLine(f, "Dr", "CASH", "C2", "CASH IN HAND", "275")
                      ProgramHost.TypeKey(f.txtRemark1, ChrW(13))
                      ProgramHost.PressKey(f.txtRemark2, Keys.Enter)
                      f.btnSaveYes.PerformClick()
                      WaitPosted("CASH", cash + 275, "G RAM TRADERS", party - 275)
                      ProgramHost.PressKey(f.txtDate, Keys.Escape)
                      ' No real lower-case "reports" folder (another job's own CreateDirectory) may take the workbook.
                      Dim reports = Path.Combine(My.Application.Info.DirectoryPath, "reports")
                      If Directory.Exists(reports) AndAlso (File.GetAttributes(reports) And FileAttributes.ReparsePoint) = 0 Then Directory.Delete(reports, True)
                      ProgramHost.ClickMenu("menucashbankbook")
                      Dim al = newAllLedgerForm(alIndex)
                      al.DGV.CurrentCell = al.DGV.Rows.Cast(Of DataGridViewRow).Single(Function(x) CStr(x.Cells("lname").Value) = "CASH").Cells("lname")
                      ProgramHost.PressKey(al.DGV, Keys.Enter)
                      newSelectPeriodForm(spIndex).btnAccept.PerformClick()
                      Dim ledger = newSingleLedgerDisplayForm(slIndex)
                      Dim folder = Path.Combine(My.Application.Info.DirectoryPath, "Reports")
                      Dim before = Directory.GetFiles(folder, "Ledger_CASH_*")
                      ProgramHost.TypeKey(ledger.DGV, ChrW(16))
                      Assert.True(ledger.panelPrintControl.Visible)
                      ledger.BtnExport.PerformClick()
                      ProgramHost.WaitFor(Function() Directory.GetFiles(folder, "Ledger_CASH_*").Except(before).Any(), "the cash book's workbook", 30)
                      Using pkg As New ExcelPackage(New FileInfo(Directory.GetFiles(folder, "Ledger_CASH_*").Except(before).Single()))
                          Dim cells = pkg.Workbook.Worksheets(1).Cells.Where(Function(c) c.Value IsNot Nothing).Select(Function(c) CStr(c.Value).Trim()).ToList()
                          ' The receipt's line (Rcpt, its number, 275 debit, no credit) and the closing balance, the ledger's.
                          Assert.Equal({"Rcpt", no, "275", "-"}, cells.Skip(cells.IndexOf(no) - 1).Take(4).ToArray())
                          Assert.Equal(Signed("CASH"), Val(cells.Last().Replace(",", "")) * If(cells.Last().EndsWith("Cr"), -1, 1))
                      End Using
                      ProgramHost.PressKey(ledger.DGV, Keys.Escape)
                      al.Close()
                      alIndex -= 1
                      ProgramHost.Forms.mainform.Enabled = True
                  End Sub)
    End Sub

    ''' <summary>
    ''' Accounts > Single Entry on CASH; two receipts and a payment keyed line by line (side, party, date, amount,
    ''' remarks) and saved; each is a voucher of its own against CASH, and the cash book lists them.
    ''' </summary>
    <Fact>
    Public Sub SingleEntryCashBook_SavesReceiptsAndPayment()
        ProgramHost.RunDayFirst(Sub()
                      ' SetUps > Accounts: single entry asks the date and the remarks on each line.
                      Dim waitDate = Setting.WaitOnDateInSingleEntry, remarks = Setting.RemarkInSingleEntry
                      Setting.WaitOnDateInSingleEntry = "Y" : Setting.RemarkInSingleEntry = "Y"
                      Try
                          ProgramHost.ClickMenu("singleaccountsentry")
                          PickLedger("CASH", "C2", "CASH IN HAND")
                          Dim f = newAcSEForm(SEindex)
                          Dim first = f.myVoucherNo
                          For Each l In {("C", "G RAM TRADERS", "C6", "SUNDRY DEBTORS", "300", "G2 FIRST"), ("C", "G RAM TRADERS", "C6", "SUNDRY DEBTORS", "200", "G2 SECOND"),
                                         ("D", "G SHYAM SUPPLIERS", "D31", "SUNDRY CREDITORS (SUPPLIERS)", "150", "G2 RENT")}
                              ProgramHost.PressKey(f.txtCD, If(l.Item1 = "C", Keys.C, Keys.D))
                              ProgramHost.PressKey(f.txtCD, Keys.Enter)
                              PickLedger(l.Item2, l.Item3, l.Item4)
                              Assert.Equal(l.Item2, f.txtParty.Text)
                              ProgramHost.PressKey(f.txtDate, Keys.Enter)
                              Dim box = If(l.Item1 = "C", f.txtDebit, f.txtCredit)
                              box.Text = l.Item5
                              ProgramHost.TypeKey(box, ChrW(13))
                              f.txtRemark1.Text = l.Item6
                              ProgramHost.PressKey(f.txtRemark1, Keys.Enter)
                              ProgramHost.PressKey(f.txtRemark2, Keys.Enter)
                          Next
                          ' Each line and its cash line: 300 + 200 + 150 on either side.
                          Assert.Equal({"650.00", "650.00"}, {f.lblTotalDr.Text, f.lblTotalCr.Text})
                          ProgramHost.PressKey(f.txtCD, Keys.Escape)
                          Assert.True(f.panelSave.Visible)
                          f.btnSaveYes.PerformClick()
                          Dim saved = Query("select v.voucher, l.lname, v.book, v.cd, v.debit, v.credit, v.remark from vouchers v, ledgername l where l.id=v.pcode and v.voucher>=? and v.remark like 'G2 %' order by v.voucher, v.eno", first)
                          Assert.Equal({first & "|G RAM TRADERS|R|Cr|0|300|G2 FIRST", first & "|CASH|R|Dr|300|0|G2 FIRST"},
                                       saved.Rows.Cast(Of DataRow).Take(2).Select(Function(x) String.Join("|", x.ItemArray)).ToArray())
                          Assert.Equal({"G RAM TRADERS|R|Cr|0|200", "CASH|R|Dr|200|0", "G SHYAM SUPPLIERS|P|Dr|150|0", "CASH|P|Cr|0|150"},
                                       saved.Rows.Cast(Of DataRow).Skip(2).Select(Function(x) String.Join("|", x.ItemArray.Skip(1).Take(5))).ToArray())
                          Assert.Equal(3, saved.Rows.Cast(Of DataRow).Select(Function(x) x("voucher")).Distinct().Count())
                          ProgramHost.PressKey(f.txtCD, Keys.Escape)
                          Assert.False(f.Visible)
                          ' The cash book: CASH, Enter, the period accepted; the three vouchers' lines.
                          ProgramHost.ClickMenu("menucashbankbook")
                          Dim al = newAllLedgerForm(alIndex)
                          al.DGV.CurrentCell = al.DGV.Rows.Cast(Of DataGridViewRow).Single(Function(x) CStr(x.Cells("lname").Value) = "CASH").Cells("lname")
                          ProgramHost.PressKey(al.DGV, Keys.Enter)
                          newSelectPeriodForm(spIndex).btnAccept.PerformClick()
                          Dim ledger = newSingleLedgerDisplayForm(slIndex)
                          Dim shown = ledger.DGV.Rows.Cast(Of DataGridViewRow).Where(Function(x) Val(CStr(x.Cells("colVoucher").Value)) >= first).Select(Function(x) CStr(x.Cells("colPname1").Value) & "|" & CStr(x.Cells("colDebit").Value) & "|" & CStr(x.Cells("colCredit").Value)).ToArray()
                          Assert.Equal({"G RAM TRADERS|300.00|-", "G RAM TRADERS|200.00|-", "G SHYAM SUPPLIERS|-|150.00"}, shown)
                          ProgramHost.PressKey(ledger.DGV, Keys.Escape)
                          al.Close()
                          alIndex -= 1
                      Finally
                          Setting.WaitOnDateInSingleEntry = waitDate : Setting.RemarkInSingleEntry = remarks
                          ProgramHost.Forms.mainform.Enabled = True
                      End Try
                  End Sub)
    End Sub

    ''' <summary>
    ''' Accounts > P.D.Cheque Receipt through the single entry: a cheque from the party keyed with its date and saved as a
    ''' post-dated line (no bank yet); Cheque Receipt Deposit Slip on a bank lists it up to today.
    ''' </summary>
    <Fact>
    Public Sub PostDatedChequeReceipt_IsListedOnTheDepositSlip()
        ProgramHost.RunDayFirst(Sub()
                      Dim waitDate = Setting.WaitOnDateInSingleEntry, remarks = Setting.RemarkInSingleEntry
                      Setting.WaitOnDateInSingleEntry = "Y" : Setting.RemarkInSingleEntry = "Y"
                      Try
                          ProgramHost.ClickMenu("menuPDCReceipt")
                          Dim f = newAcSEForm(SEindex)
                          ProgramHost.PressKey(f.txtCD, Keys.C)
                          ProgramHost.PressKey(f.txtCD, Keys.Enter)
                          PickLedger("G RAM TRADERS", "C6", "SUNDRY DEBTORS")
                          f.txtDate.Text = Format(Today, "dd-MM-yyyy")
                          ProgramHost.PressKey(f.txtDate, Keys.Enter)
                          f.txtDebit.Text = "750"
                          ProgramHost.TypeKey(f.txtDebit, ChrW(13))
                          f.txtRemark1.Text = "G3 CHQ 123456"
                          ProgramHost.PressKey(f.txtRemark1, Keys.Enter)
                          ProgramHost.PressKey(f.txtRemark2, Keys.Enter)
                          ProgramHost.PressKey(f.txtCD, Keys.Escape)
                          f.btnSaveYes.PerformClick()
                          Assert.Equal({"G RAM TRADERS|R|Cr|0|750|Y|" & Format(Today, "dd-MM-yyyy")},
                                       Query("select l.lname, v.book, v.cd, v.debit, v.credit, v.pdc, v.e_date from vouchers v, ledgername l where l.id=v.pcode and v.remark='G3 CHQ 123456'").Rows.Cast(Of DataRow).Select(Function(x) String.Join("|", x.ItemArray.Take(6)) & "|" & Format(x(6), "dd-MM-yyyy")).ToArray())
                          ProgramHost.PressKey(f.txtCD, Keys.Escape)
                          ' The deposit slip: the bank, then Enter on the deposit and up-to dates (today).
                          Dim before = ProgramHost.Dialogs.Count
                          ProgramHost.ClickMenu("menuChequeReceiptDepositeSlip")
                          PickLedger("G BANK", "C1", "BANK ACCOUNTS")
                          Dim slip = newPDCpostForm(pdcIndexPost)
                          ProgramHost.PressKey(slip.txtDateUpto, Keys.Enter)
                          Assert.Contains(slip.DGV.Rows.Cast(Of DataGridViewRow), Function(x) CStr(x.Cells("pname").Value) = "G RAM TRADERS" AndAlso CStr(x.Cells("debit").Value) = "750.00" AndAlso CStr(x.Cells("e_date").Value) = Format(Today, "dd-MM-yyyy"))
                          Assert.Empty(ProgramHost.Dialogs.Skip(before))
                          slip.Close()
                          pdcIndexPost -= 1
                      Finally
                          Setting.WaitOnDateInSingleEntry = waitDate : Setting.RemarkInSingleEntry = remarks
                          ProgramHost.Forms.mainform.Enabled = True
                      End Try
                  End Sub)
    End Sub

    ''' <summary>
    ''' A post-dated cheque deposited on a day before today (the slip: its deposit date, only this cheque ticked, Ctrl+S,
    ''' Yes, no print); Cheque Receipt Deposit Report on the bank lists it for the deposit date typed.
    ''' </summary>
    <Fact>
    Public Sub DepositReport_ListsTheChequesOfTheDateTyped()
        ProgramHost.RunDayFirst(Sub()
                      Dim waitDate = Setting.WaitOnDateInSingleEntry, remarks = Setting.RemarkInSingleEntry
                      Setting.WaitOnDateInSingleEntry = "Y" : Setting.RemarkInSingleEntry = "Y"
                      Dim day = Format(If(Today > financialyearfrom, Today.AddDays(-1), Today.AddDays(1)), "dd-MM-yyyy")
                      Try
                          ProgramHost.ClickMenu("menuPDCReceipt")
                          Dim f = newAcSEForm(SEindex)
                          ProgramHost.PressKey(f.txtCD, Keys.C)
                          ProgramHost.PressKey(f.txtCD, Keys.Enter)
                          PickLedger("G RAM TRADERS", "C6", "SUNDRY DEBTORS")
                          f.txtDate.Text = day
                          ProgramHost.PressKey(f.txtDate, Keys.Enter)
                          f.txtDebit.Text = "640"
                          ProgramHost.TypeKey(f.txtDebit, ChrW(13))
                          f.txtRemark1.Text = "G3D CHQ 654321"
                          ProgramHost.PressKey(f.txtRemark1, Keys.Enter)
                          ProgramHost.PressKey(f.txtRemark2, Keys.Enter)
                          ProgramHost.PressKey(f.txtCD, Keys.Escape)
                          f.btnSaveYes.PerformClick()
                          ProgramHost.PressKey(f.txtCD, Keys.Escape)
                          ProgramHost.ClickMenu("menuChequeReceiptDepositeSlip")
                          PickLedger("G BANK", "C1", "BANK ACCOUNTS")
                          Dim slip = newPDCpostForm(pdcIndexPost)
                          slip.txtDateDeposite.Text = day
                          ProgramHost.PressKey(slip.txtDateDeposite, Keys.Enter)
                          ProgramHost.PressKey(slip.txtDateUpto, Keys.Enter)
                          ProgramHost.TypeKey(slip.DGV, "/"c)
                          slip.DGV.CurrentCell = slip.DGV.Rows.Cast(Of DataGridViewRow).Single(Function(x) CStr(x.Cells("remark").Value) = "G3D CHQ 654321").Cells("pname")
                          ProgramHost.TypeKey(slip.DGV, " "c)
                          ProgramHost.TypeKey(slip.DGV, ChrW(19))
                          slip.btnSaveYes.PerformClick()
                          Assert.True(slip.panelPrint.Visible)
                          slip.btnPrintNo.PerformClick()
                          Dim before = ProgramHost.Dialogs.Count
                          ProgramHost.ClickMenu("menuChequeReceiptDepositeReport")
                          PickLedger("G BANK", "C1", "BANK ACCOUNTS")
                          Dim rep = newPDCpostForm(pdcIndexPost)
                          rep.txtDateDeposite.Text = day
                          ProgramHost.PressKey(rep.txtDateDeposite, Keys.Enter)
                          Assert.Empty(ProgramHost.Dialogs.Skip(before))
                          Assert.Equal({"G RAM TRADERS|640.00"}, rep.DGV.Rows.Cast(Of DataGridViewRow).Select(Function(x) CStr(x.Cells("pname").Value) & "|" & CStr(x.Cells("debit").Value)).ToArray())
                          rep.Close()
                          pdcIndexPost -= 1
                      Finally
                          Setting.WaitOnDateInSingleEntry = waitDate : Setting.RemarkInSingleEntry = remarks
                          ProgramHost.Forms.mainform.Enabled = True
                      End Try
                  End Sub)
    End Sub

    ''' <summary>
    ''' A post-dated cheque paid through the single entry on a bank (the party's line and the bank's, both post-dated);
    ''' the Cheque Payment Slip on the bank lists the cheque once, on the party's line.
    ''' </summary>
    <Fact>
    Public Sub PostDatedChequePayment_IsListedOnceOnThePaymentSlip()
        ProgramHost.RunDayFirst(Sub()
                      Dim waitDate = Setting.WaitOnDateInSingleEntry, remarks = Setting.RemarkInSingleEntry
                      Setting.WaitOnDateInSingleEntry = "Y" : Setting.RemarkInSingleEntry = "Y"
                      Try
                          ProgramHost.ClickMenu("menuPDCPayment")
                          PickLedger("G BANK", "C1", "BANK ACCOUNTS")
                          Dim f = newAcSEForm(SEindex)
                          ProgramHost.PressKey(f.txtCD, Keys.D)
                          ProgramHost.PressKey(f.txtCD, Keys.Enter)
                          PickLedger("G SHYAM SUPPLIERS", "D31", "SUNDRY CREDITORS (SUPPLIERS)")
                          f.txtDate.Text = Format(Today, "dd-MM-yyyy")
                          ProgramHost.PressKey(f.txtDate, Keys.Enter)
                          f.txtCredit.Text = "480"
                          ProgramHost.TypeKey(f.txtCredit, ChrW(13))
                          f.txtRemark1.Text = "G3P CHQ 777001"
                          ProgramHost.PressKey(f.txtRemark1, Keys.Enter)
                          ProgramHost.PressKey(f.txtRemark2, Keys.Enter)
                          ProgramHost.PressKey(f.txtCD, Keys.Escape)
                          f.btnSaveYes.PerformClick()
                          Assert.Equal({"G SHYAM SUPPLIERS|1|Y", "G BANK|2|Y"},
                                       Query("select l.lname, v.eno, v.pdc from vouchers v, ledgername l where l.id=v.pcode and v.remark='G3P CHQ 777001' order by v.eno").Rows.Cast(Of DataRow).Select(Function(x) String.Join("|", x.ItemArray)).ToArray())
                          ProgramHost.PressKey(f.txtCD, Keys.Escape)
                          ProgramHost.ClickMenu("menuChequePaymentSlip")
                          PickLedger("G BANK", "C1", "BANK ACCOUNTS")
                          Dim slip = newPDCpostForm(pdcIndexPost)
                          ProgramHost.PressKey(slip.txtDateUpto, Keys.Enter)
                          Assert.Equal({"G SHYAM SUPPLIERS|480.00"}, slip.DGV.Rows.Cast(Of DataGridViewRow).Where(Function(x) CStr(x.Cells("remark").Value) = "G3P CHQ 777001").Select(Function(x) CStr(x.Cells("pname").Value) & "|" & CStr(x.Cells("debit").Value)).ToArray())
                          slip.Close()
                          pdcIndexPost -= 1
                      Finally
                          Setting.WaitOnDateInSingleEntry = waitDate : Setting.RemarkInSingleEntry = remarks
                          ProgramHost.Forms.mainform.Enabled = True
                      End Try
                  End Sub)
    End Sub

    ''' <summary>
    ''' A bank payment: the bank's line opens the cheque box with the next cheque number; Enter takes it into the
    ''' narration as the cheque box is left (its Validating), the bank name and branch follow, and the voucher saves the cheque.
    ''' </summary>
    <Fact>
    Public Sub BankPayment_TakesTheChequeIntoTheNarration()
        ProgramHost.RunDayFirst(Sub()
                      ProgramHost.ClickMenu("menupayment")
                      Dim f = newVchForm(VFindex)
                      ProgramHost.PressKey(f.txtDate, Keys.Enter)
                      ProgramHost.TypeKey(f.txtVchNo, ChrW(13))
                      EnterLine(f, "Dr", "G SHYAM SUPPLIERS", "D31", "SUNDRY CREDITORS (SUPPLIERS)", "400")
                      EnterLine(f, "Cr", "G BANK", "C1", "BANK ACCOUNTS", "400")
                      Assert.True(f.panelChq.Visible)
                      ' A new bank with no cheque book offers no number: the cheque's is typed.
                      Assert.Empty(f.txtCheque.Text)
                      Dim chq = "000123"
                      f.txtCheque.Text = chq
                      ProgramHost.PressKey(f.txtCheque, Keys.Enter)
                      Assert.StartsWith("Cheque No.:" & chq, f.txtRemark1.Text)
                      f.txtBankName.Text = "G STATE BANK"
                      ProgramHost.PressKey(f.txtBankName, Keys.Enter)
                      ProgramHost.PressKey(f.txtBankBranch, Keys.Enter)
                      Assert.False(f.panelChq.Visible)
                      ProgramHost.TypeKey(f.txtRemark1, ChrW(13))
                      ProgramHost.PressKey(f.txtRemark2, Keys.Enter)
                      f.btnSaveYes.PerformClick()
                      ProgramHost.WaitFor(Function() Query("select chqno from vouchers v, ledgername l where l.id=v.pcode and l.lname='G BANK' and v.chqno=?", chq).Rows.Count = 1, "the saved cheque", 30)
                      If f.panelPrint.Visible Then ProgramHost.PressKey(f.btnPrintNo, Keys.Escape)
                      ProgramHost.PressKey(f.txtDate, Keys.Escape)
                      ProgramHost.Forms.mainform.Enabled = True
                  End Sub)
    End Sub

    <Fact>
    Public Sub LaserInvoiceFormat_PreviewsTheSaleBill()
        ProgramHost.RunDayFirst(Sub()
                      JobsReportsTests.MakeData()
                      ' The format's port 11 names the installed printer, set up on SetUps > Printer Setups (else the print dialog asks).
                      Dim cmp = EncryptDecrypt.EncryptData(My.Computer.Name), printer = JobsSessionTests.SetUpPrinter(11)
                      ' SetUps > Formats, A (INVOICE), F2: "G LASER BILL", its page settings as offered (laser), a line of
                      ' text in its header; F2 in the layout editor asks for the invoice number (JS1) and previews the bill.
                      Dim c = JobsExportsTests.NewFormat(Keys.A, "G LASER BILL")
                      JobsExportsTests.PageSettings(c, New Dictionary(Of Integer, String))
                      Dim ed = JobsExportsTests.PartLines(c, "B", {"DrawText(40,40,400,'TAX INVOICE','Arial',14,1,0,0,0,0)"})
                      Dim t As New Timer With {.Interval = 200}
                      AddHandler t.Tick, Sub()
                                             Dim box = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.Visible AndAlso x.Text = "Invoice No." AndAlso x.Controls.OfType(Of TextBox).Any())
                                             If box Is Nothing Then Return
                                             t.Stop()
                                             box.Controls.OfType(Of TextBox).First().Text = "JS1"
                                             box.DialogResult = DialogResult.OK
                                         End Sub
                      t.Start()
                      Dim before = ProgramHost.Dialogs.Count
                      ProgramHost.PressKey(ed.RichTextBox1, Keys.F2)
                      Dim pv = ProgramHost.Forms.PrintPriviewForm
                      Dim doc = pv.PrintPreviewControl1.Document, pages = 0, ended = False
                      JetTestDb.Run(connectionString, "delete from prnSetup where id=11 and cmp=?", cmp)
                      DataTable_PrnSetup()
                      Assert.Equal(printer, doc.PrinterSettings.PrinterName)
                      AddHandler doc.PrintPage, Sub(s, e) pages += 1
                      AddHandler doc.EndPrint, Sub(s, e) ended = True
                      ProgramHost.WaitFor(Function() ended, "the preview's pages", 20)
                      ' The page is drawn; the bill's variables stop at level 9 (the excise/batch values, NULL in JS1 as
                      ' JobsReportsTests writes it): "Argument 'Expression' cannot be converted to type 'DBNull'".
                      Assert.Equal({"Some problems found When Creatin Variable at Level 9"}, ProgramHost.Dialogs.Skip(before).Select(Function(d) d.Split(ChrW(13), ChrW(10))(0)).ToArray())
                      Assert.Equal(1, pages)
                      ProgramHost.PressKey(pv, Keys.Escape)
                      ProgramHost.TypeKey(ed.RichTextBox1, ChrW(27))
                      JobsExportsTests.CloseFormats(c)
                      Assert.True(ProgramHost.Forms.mainform.Enabled)
                  End Sub)
    End Sub

    ''' <summary>The print panel (Ctrl+P on the grid), Excel, and the cell texts of the workbook it saved in Reports.</summary>
    Private Shared Function Export(grid As DataGridView, excel As Button, name As String) As List(Of String)
        Dim reports = Path.Combine(Directory.GetCurrentDirectory(), "Reports")
        Dim before = Directory.GetFiles(reports, name & "_*")
        ProgramHost.TypeKey(grid, ChrW(16))
        Assert.True(excel.Visible)
        excel.PerformClick()
        Using pkg As New ExcelPackage(New FileInfo(Directory.GetFiles(reports, name & "_*").Except(before).Single()))
            Return pkg.Workbook.Worksheets(1).Cells.Where(Function(c) c.Value IsNot Nothing).Select(Function(c) CStr(c.Value).Trim()).ToList()
        End Using
    End Function

    ''' <summary>The names in a grid's column, as shown.</summary>
    Private Shared Function Shown(dgv As DataGridView, column As String) As String()
        Return dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(column).Value & "")).ToArray()
    End Function

    <Fact>
    Public Sub TrialBalance_ListsTheGroupsWithEqualTotals()
        ProgramHost.RunDayFirst(Sub()
                      SaveJournal("100")
                      Dim before = ProgramHost.Dialogs.Count
                      ProgramHost.ClickMenu("menuTrialBalance")
                      Dim tb = newTrialBalanceForm(tbInd)
                      Assert.Empty(ProgramHost.Dialogs.Skip(before))
                      Assert.True(tb.DGV_Trial.Visible)
                      Dim groups = Shown(tb.DGV_Trial, "glname")
                      Assert.Contains("CURRENT ASSETS", groups)
                      Assert.Contains("CURRENT LIABILITIES", groups)
                      ' The debtor's group and the creditor's reach their top groups in the list.
                      Dim assets = tb.DGV_Trial.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("ordno").Value) = "C")
                      Assert.Equal(CDbl(Query("select balance from acgroup where ordno='C'").Rows(0)(0)), Val(CStr(assets.Cells("debit").Value)))
                      Assert.True(Val(tb.lblDebitTotal.Text) >= 100)
                      Assert.Equal(tb.lblDebitTotal.Text, tb.lblCreditTotal.Text)
                      Dim cells = Export(tb.DGV_Trial, tb.btnExcel, "TrialBalance")
                      Assert.Contains("Trial Balance", cells)
                      Assert.Contains(cells, Function(c) Val(c.Replace(",", "")) = Val(tb.lblDebitTotal.Text.Replace(",", "")))
                      tb.Close()
                      ProgramHost.Forms.mainform.Enabled = True
                  End Sub)
    End Sub

    <Fact>
    Public Sub ProfitAndLoss_ShowsItsAccounts_WithTheSales()
        ProgramHost.RunDayFirst(Sub()
                      SaveJournal("500", "G COUNTER SALES", "J62", "SALES (LOCAL)")
                      ProgramHost.ClickMenu("menuPandL")
                      Dim pl = newProfitLossForm(plInd)
                      Assert.Equal({"OPENING STOCK", "PURCHASE A/c."}, Shown(pl.DGV_GP, "name").Take(2).ToArray())
                      Assert.Equal({"SALES A/c.", "CLOSING STOCK"}, Shown(pl.DGV_GL, "name").Take(2).ToArray())
                      ' The sales account shows the sales groups' total, the journal's 500 among it.
                      Dim sales = CDbl(Query("select balance from acgroup where ordno='J6'").Rows(0)(0))
                      Assert.True(sales >= 500)
                      Assert.Equal(sales, CDbl(pl.DGV_GL.Rows(0).Cells("amt").Value))
                      Dim cells = Export(pl.DGV_GP, pl.btnExcel, "ProfitLoss")
                      Assert.Contains(cells, Function(c) Val(c.Replace(",", "")) = sales)
                      pl.Close()
                      ProgramHost.Forms.mainform.Enabled = True
                  End Sub)
    End Sub

    ' The P&L's preview (Ctrl+P, View) at 25 %, then "-" six times: the zoom stops at 5 %, as the
    ' preview control refuses a zoom of 0 or less.
    <Fact>
    Public Sub ProfitAndLoss_Preview_ZoomOutStopsAt5Percent()
        ProgramHost.RunDayFirst(Sub()
                      ProgramHost.ClickMenu("menuPandL")
                      Dim pl = newProfitLossForm(plInd)
                      ProgramHost.TypeKey(pl.DGV_GP, ChrW(16))
                      pl.btnView.PerformClick()
                      Dim pv = ProgramHost.Forms.PrintPriviewForm
                      Assert.True(pv.Visible)
                      Dim zoom = uset_PrintPageZoom
                      Try
                          pv.zoom25.PerformClick()
                          For i = 1 To 6
                              GetType(PrintPriviewForm).GetMethod("ProcessCmdKey", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(pv, {New Message(), Keys.Subtract})
                          Next
                          Assert.Equal("5 %", pv.zoomPer.Text)
                          Assert.True(pv.PrintPreviewControl1.Zoom > 0)
                      Finally
                          UpdateUserSetting(currentuserID, "mf1", 16, 3, Left(zoom & "   ", 3))
                          uset_PrintPageZoom = zoom
                      End Try
                      pv.btnClose.PerformClick()
                      pl.Close()
                      ProgramHost.Forms.mainform.Enabled = True
                  End Sub)
    End Sub

    <Fact>
    Public Sub ProfitAndLoss_ShorterPeriod_GivesTheSmallerSales()
        ProgramHost.RunDayFirst(Sub()
                      SaveJournal("500", "G COUNTER SALES", "J62", "SALES (LOCAL)")
                      ProgramHost.ClickMenu("menuPandL")
                      Dim pl = newProfitLossForm(plInd)
                      Dim whole = CDbl(pl.DGV_GL.Rows(0).Cells("amt").Value)
                      ' F2 on the account: the year up to the day before today's journal.
                      ProgramHost.PressKey(pl.DGV_GP, Keys.F2)
                      Assert.True(pl.panelValue.Visible)
                      pl.txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
                      ProgramHost.PressKey(pl.txtDateFrom, Keys.Enter)
                      pl.txtDateTo.Text = Format(Today.AddDays(-1), "dd-MM-yyyy")
                      For Each box In {pl.txtDateTo, pl.txtValueOn, pl.txtOpening, pl.txtMonth}
                          ProgramHost.PressKey(box, Keys.Enter)
                      Next
                      Assert.False(pl.panelValue.Visible)
                      Dim shorter = Val(CStr(pl.DGV_GL.Rows(0).Cells("amt").Value))
                      ' Before today the sales account shows none ("-").
                      Assert.True(shorter <= whole - 500, shorter & " of " & whole)
                      ProgramHost.PressKey(pl.DGV_GP, Keys.Escape)
                      Assert.False(pl.Visible)
                      ProgramHost.Forms.mainform.Enabled = True
                  End Sub)
    End Sub

    ' P&L from after the year's start with the opening rolled forward: a sale cancelled before that
    ' start (3 at purchase rate 100) leaves the closing stock as it was, as the period itself leaves it out.
    <Fact>
    Public Sub ProfitAndLoss_LaterStart_OpeningLeavesOutACancelledSale()
        ProgramHost.RunDayFirst(Sub()
                      CreateItem("I2 CANCEL SOAP", "I2 CANCEL SOAP", 200, 150, 100, "T", 5, "I2 GROUP")
                      Dim item = CDbl(Query("select code from items where billname=?", "I2 CANCEL SOAP").Rows(0)(0))
                      ' The item's stock movements on the year's first day: a purchase of 10, and a sale of 3 that was cancelled.
                      Dim movement = Sub(vcn As String, flg As String, flag As String, qty As Double, mfritem As String) JetTestDb.Run(connectionString,
                          "insert into dis(code,qty,free,pack,flg,flag,mfritem,vcn,voucher,[date]) values(?,?,0,0,?,?,?,?,0,?)", item, qty, flg, flag, mfritem, vcn, financialyearfrom)
                      ProgramHost.ClickMenu("menuPandL")
                      Dim pl = newProfitLossForm(plInd)
                      ' F2, From the year's second day, To today, the value and Opening as set, Enter to the end.
                      Dim closing = Function()
                                        ProgramHost.PressKey(pl.DGV_GP, Keys.F2)
                                        pl.txtDateFrom.Text = Format(financialyearfrom.AddDays(1), "dd-MM-yyyy")
                                        ProgramHost.PressKey(pl.txtDateFrom, Keys.Enter)
                                        pl.txtDateTo.Text = Format(Today, "dd-MM-yyyy")
                                        For Each box In {pl.txtDateTo, pl.txtValueOn, pl.txtOpening, pl.txtMonth}
                                            ProgramHost.PressKey(box, Keys.Enter)
                                        Next
                                        Return CStr(pl.DGV_GL.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("name").Value) = "CLOSING STOCK").Cells("amt").Value)
                                    End Function
                      Try
                          movement("I2P1", "P", "5", 10, "")
                          ProgramHost.TypeKey(pl.txtOpening, " "c)
                          Assert.Equal("YES", pl.txtOpening.Text)
                          Dim shown = ProgramHost.Dialogs.Count
                          Dim withoutSale = closing()
                          movement("I2S1", "G", "9", 3, "CANCEL")
                          Assert.Equal(withoutSale, closing())
                          Assert.Empty(ProgramHost.Dialogs.Skip(shown))
                      Finally
                          JetTestDb.Run(connectionString, "delete from dis where code=? and vcn in ('I2P1','I2S1')", item)
                          pl.Close()
                          ProgramHost.Forms.mainform.Enabled = True
                      End Try
                  End Sub)
    End Sub

    <Fact>
    Public Sub BalanceSheet_ShowsItsGroups_AndBalances()
        ProgramHost.RunDayFirst(Sub()
                      SaveJournal("500", "G COUNTER SALES", "J62", "SALES (LOCAL)")
                      ProgramHost.ClickMenu("menuBalanceSheet")
                      Dim bs = newBalanceSheetForm(bsInd)
                      ' Liabilities on the left (capital, current liabilities, loans, the profit or loss), assets on the right.
                      Dim liabilities = Shown(bs.DGV_GP, "name")
                      Assert.Equal({"Capital Account", "Current Liabilities", "Loans (Liability)"}, liabilities.Take(3).ToArray())
                      Assert.Contains(liabilities, Function(n) n.StartsWith("Profit & Loss A/C (NET"))
                      Assert.Equal({"Current Assets", "Fixed Assets", "Investments"}, Shown(bs.DGV_GL, "name").Take(3).ToArray())
                      Assert.Equal(bs.lblAssetTotal.Text, bs.lblLiabilityTotal.Text)
                      Dim cells = Export(bs.DGV_GL, bs.btnExcel, "BalanceSheetTformat")
                      Assert.Contains(cells, Function(c) Val(c.Replace(",", "")) = Val(bs.lblAssetTotal.Text.Replace(",", "")))
                      bs.Close()
                      ProgramHost.Forms.mainform.Enabled = True
                  End Sub)
    End Sub

    <Fact>
    Public Sub BalanceSheet_StockInHandLedger_ShowsDebitLessCredit()
        ProgramHost.RunDayFirst(Sub()
                      Dim code = CStr(Query("select id from ledgername where ordno='C5'").Rows(0)("id"))
                      JetTestDb.Run(connectionString, "insert into glmonth (code, rough1, debit, credit) values (?, 999999, 400, 100)", code)
                      ProgramHost.ClickMenu("menuBalanceSheet")
                      Dim bs = newBalanceSheetForm(bsInd)
                      Try
                          ' Enter on Current Assets, then on its Stock in Hand group: the group's ledgers.
                          bs.DGV_GL.CurrentCell = bs.DGV_GL.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("name").Value) = "Current Assets").Cells("name")
                          ProgramHost.PressKey(bs.DGV_GL, Keys.Enter)
                          bs.DGV.CurrentCell = bs.DGV.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("ordno").Value) = "C5").Cells("glname")
                          ProgramHost.PressKey(bs.DGV, Keys.Enter)
                          Dim row = bs.DGV.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("typ").Value) = "ledger" AndAlso CStr(r.Cells("ordno").Value) = code)
                          Assert.Equal("300.00", CStr(row.Cells("debit").Value))
                      Finally
                          bs.Close()
                          ProgramHost.Forms.mainform.Enabled = True
                          JetTestDb.Run(connectionString, "delete from glmonth where code=? and rough1=999999", code)
                      End Try
                  End Sub)
    End Sub

    <Fact>
    Public Sub DebtorsLedgers_ListTheDebtor_AndEnterOpensItsLedger()
        ProgramHost.RunDayFirst(Sub()
                      Dim no = SaveJournal("100")
                      ProgramHost.ClickMenu("menuDebtorsLedgers")
                      Dim al = newAllLedgerForm(alIndex)
                      Assert.True(al.Visible)
                      Dim row = al.DGV.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("lname").Value) = "G RAM TRADERS")
                      Dim led = Query("select id, balance from ledgername where lname='G RAM TRADERS'").Rows(0)
                      Assert.Equal(CDbl(led("balance")), Val(CStr(row.Cells("balance").Value).Replace(",", "")))
                      al.DGV.CurrentCell = row.Cells("lname")
                      Dim before = ProgramHost.Dialogs.Count
                      ProgramHost.PressKey(al.DGV, Keys.Enter)
                      Assert.Empty(ProgramHost.Dialogs.Skip(before))
                      ' Enter asks the ledger's period first.
                      Dim period = newSelectPeriodForm(spIndex)
                      Assert.True(period.Visible)
                      Assert.Equal(CStr(led("id")), CStr(period.myLedgerId))
                      Assert.Equal("G RAM TRADERS", period.myLedgerName)
                      period.btnAccept.PerformClick()
                      Assert.Empty(ProgramHost.Dialogs.Skip(before))
                      Dim ledger = newSingleLedgerDisplayForm(slIndex)
                      Assert.True(ledger.Visible)
                      Assert.Equal(CStr(led("id")), CStr(ledger.MyPartyCode))
                      ' The journal's line, and the running balance reaching the ledger's balance.
                      Dim lines = ledger.DGV.Rows.Cast(Of DataGridViewRow).ToList()
                      Assert.Contains(lines, Function(r) CStr(r.Cells("colVchNo").Value) = no AndAlso CStr(r.Cells("colDebit").Value) = "100.00" AndAlso CStr(r.Cells("colPname1").Value) = "G SHYAM SUPPLIERS")
                      Assert.Contains(lines, Function(r) CStr(r.Cells("colbaltype").Value) = Format(CDbl(led("balance")), currencyFormat) & " Dr")
                      ProgramHost.PressKey(ledger.DGV, Keys.Escape)
                      al.Close()
                      alIndex -= 1
                      ProgramHost.Forms.mainform.Enabled = True
                  End Sub)
    End Sub

    <Fact>
    Public Sub DebtorsLedgers_PrintPanel_PreviewsTheList()
        ProgramHost.RunDayFirst(Sub()
                      SaveJournal("100")
                      ProgramHost.ClickMenu("menuDebtorsLedgers")
                      Dim al = newAllLedgerForm(alIndex)
                      ' Ctrl+P: the print panel; opening and transactions Yes, the address, A4, margin 60, only ledgers with a balance.
                      ProgramHost.TypeKey(al.DGV, ChrW(16))
                      Assert.True(al.panelPrintControl.Visible)
                      ProgramHost.TypeKey(al.txtOpening, " "c)
                      ProgramHost.TypeKey(al.txtOpening, ChrW(13))
                      ProgramHost.TypeKey(al.txtTransaction, " "c)
                      ProgramHost.TypeKey(al.txtTransaction, ChrW(13))
                      ProgramHost.TypeKey(al.txtAddCont, " "c)
                      ProgramHost.TypeKey(al.txtAddCont, ChrW(13))
                      ProgramHost.TypeKey(al.txtPageSize, ChrW(13))
                      al.txtLeftMrg.Text = "60"
                      ProgramHost.TypeKey(al.txtLeftMrg, ChrW(13))
                      ProgramHost.TypeKey(al.txtBalance, " "c)
                      ProgramHost.TypeKey(al.txtBalance, ChrW(13))
                      Assert.Equal({"Yes", "Yes", "Address", "A4", "Only"}, {al.txtOpening.Text, al.txtTransaction.Text, al.txtAddCont.Text, al.txtPageSize.Text, al.txtBalance.Text})
                      Dim before = ProgramHost.Dialogs.Count
                      al.btnView.PerformClick()
                      Dim pv = ProgramHost.Forms.PrintPriviewForm
                      Assert.True(pv.Visible)
                      Dim doc = pv.PrintPreviewControl1.Document, pages = 0, ended = False
                      AddHandler doc.PrintPage, Sub(s, e) pages += 1
                      AddHandler doc.EndPrint, Sub(s, e) ended = True
                      ProgramHost.WaitFor(Function() ended, "the preview's pages", 20)
                      Assert.Empty(ProgramHost.Dialogs.Skip(before))
                      Assert.Equal(1, pages)
                      pv.btnClose.PerformClick()
                      al.Close()
                      alIndex -= 1
                      ProgramHost.Forms.mainform.Enabled = True
                  End Sub)
    End Sub

    <Fact>
    Public Sub TrialBalance_EnterOnAGroup_ListsItsSubgroups()
        ProgramHost.RunDayFirst(Sub()
                      SaveJournal("100")
                      ProgramHost.ClickMenu("menuTrialBalance")
                      Dim tb = newTrialBalanceForm(tbInd)
                      tb.DGV_Trial.Focus()
                      Application.DoEvents()
                      tb.DGV_Trial.CurrentCell = tb.DGV_Trial.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("ordno").Value) = "C").Cells("glname")
                      Try
                          ProgramHost.PressKey(tb.DGV_Trial, Keys.Enter)
                      Catch ex As Reflection.TargetInvocationException When TypeOf ex.InnerException Is ArgumentOutOfRangeException
                          ' Mono's grid moves on after the Enter its handler marked handled (README), and fails on the grid the handler hid.
                      End Try
                      Assert.True(tb.DGV.Visible)
                      Assert.Equal({"BANK ACCOUNTS", "CASH IN HAND", "DEPOSITS", "LOANS & ADVANCES"}, Shown(tb.DGV, "glname").Take(4).ToArray())
                      Dim debtors = tb.DGV.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("ordno").Value) = "C6")
                      Assert.Equal(CDbl(Query("select balance from acgroup where ordno='C6'").Rows(0)(0)), Val(CStr(debtors.Cells("debit").Value)))
                      tb.Close()
                      ProgramHost.Forms.mainform.Enabled = True
                  End Sub)
    End Sub

    ' Trial Balance, F4 twice (the ledgers under their groups), Enter on a ledger: its period's From date is typed as 29-02 of a
    ' leap year outside the financial year, which the form moves into a year without that day. Enter says "PLEASE FEED A
    ' VALID DATE" and keeps the box (before the mend the move was retried for ever and the form hung).
    <Fact>
    Public Sub TrialBalance_PeriodFromA29FebMovedIntoTheYear_AsksForAValidDate()
        ProgramHost.RunDayFirst(Sub()
                      ' The year the form moves the date into (the year's end year, for a date before it) has no 29-02.
                      Dim typed = If(Date.IsLeapYear(Year(financialyearto)), "29-02-" & (Year(financialyearto) + 4),
                                     "29-02-" & Enumerable.Range(Year(financialyearfrom) - 3, 4).Last(AddressOf Date.IsLeapYear))
                      ProgramHost.ClickMenu("menuTrialBalance")
                      Dim tb = newTrialBalanceForm(tbInd)
                      Try
                          ProgramHost.PressKey(tb.DGV_Trial, Keys.F4)
                          ProgramHost.PressKey(tb.DGV_Trial, Keys.F4)
                          ' The grid laid out before its row is picked (Mono's grid works from the rows it last drew).
                          Application.DoEvents()
                          tb.DGV_Trial.CurrentCell = tb.DGV_Trial.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("typ").Value) = "led").Cells("glname")
                          Try
                              ProgramHost.PressKey(tb.DGV_Trial, Keys.Enter)
                          Catch ex As Reflection.TargetInvocationException When TypeOf ex.InnerException Is ArgumentOutOfRangeException
                              ' Mono's grid moves on after the Enter its handler marked handled (README), and fails on the grid the handler disabled.
                          End Try
                          Assert.True(tb.panelSelectPeriod.Visible)
                          Dim before = ProgramHost.Dialogs.Count
                          tb.txtDateFrom.Text = typed
                          ProgramHost.PressKey(tb.txtDateFrom, Keys.Enter)
                          Assert.Equal({"PLEASE FEED A VALID DATE"}, ProgramHost.Dialogs.Skip(before).ToArray())
                          Assert.Same(tb.txtDateFrom, tb.ActiveControl)
                      Finally
                          ' A valid date lets the box go (the form checks it again as it closes).
                          tb.txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
                          ProgramHost.PressKey(tb.txtDateFrom, Keys.Escape)
                          tb.Close()
                          ProgramHost.Forms.mainform.Enabled = True
                      End Try
                  End Sub)
    End Sub

    ''' <summary>
    ''' A receipt saved through Single Entry on CASH; in the cash book Enter on its line opens it in the
    ''' voucher entry (VoucherModify), Modify, the party's amount changed (the cash line follows) and saved: the same
    ''' voucher holds the new amount, no second one is made.
    ''' </summary>
    <Fact>
    Public Sub SingleEntryReceipt_ReopenedFromTheCashBook_IsModified()
        ProgramHost.RunDayFirst(Sub()
                      ' Receipts may be modified up to 999 days back (the user's receipt days, as the powers give them; a new
                      ' user's are blank, and Modify then says "You Dont have permission").
                      Dim waitDate = Setting.WaitOnDateInSingleEntry, remarks = Setting.RemarkInSingleEntry, days = UserPower.AccountsMenu.ReceiptDays
                      Setting.WaitOnDateInSingleEntry = "Y" : Setting.RemarkInSingleEntry = "Y" : UserPower.AccountsMenu.ReceiptDays = "999"
                      Try
                          ProgramHost.ClickMenu("singleaccountsentry")
                          PickLedger("CASH", "C2", "CASH IN HAND")
                          Dim f = newAcSEForm(SEindex)
                          Dim vch = f.myVoucherNo
                          ProgramHost.PressKey(f.txtCD, Keys.C)
                          ProgramHost.PressKey(f.txtCD, Keys.Enter)
                          PickLedger("G RAM TRADERS", "C6", "SUNDRY DEBTORS")
                          ProgramHost.PressKey(f.txtDate, Keys.Enter)
                          f.txtDebit.Text = "400"
                          ProgramHost.TypeKey(f.txtDebit, ChrW(13))
                          f.txtRemark1.Text = "G2 MODIFY"
                          ProgramHost.PressKey(f.txtRemark1, Keys.Enter)
                          ProgramHost.PressKey(f.txtRemark2, Keys.Enter)
                          ProgramHost.PressKey(f.txtCD, Keys.Escape)
                          f.btnSaveYes.PerformClick()
                          ProgramHost.PressKey(f.txtCD, Keys.Escape)
                          Dim lines = Function() Query("select l.lname, v.cd, v.debit, v.credit, v.remark from vouchers v, ledgername l where l.id=v.pcode and v.voucher=? order by v.eno", vch).Rows.Cast(Of DataRow).Select(Function(x) String.Join("|", x.ItemArray)).ToArray()
                          Assert.Equal({"G RAM TRADERS|Cr|0|400|G2 MODIFY", "CASH|Dr|400|0|G2 MODIFY"}, lines())
                          Dim count = Query("select count(*) from vouchers").Rows(0)(0)
                          ' The cash book: CASH, Enter, the period accepted; Enter on the receipt's line, then Modify.
                          ProgramHost.ClickMenu("menucashbankbook")
                          Dim al = newAllLedgerForm(alIndex)
                          al.DGV.CurrentCell = al.DGV.Rows.Cast(Of DataGridViewRow).Single(Function(x) CStr(x.Cells("lname").Value) = "CASH").Cells("lname")
                          ProgramHost.PressKey(al.DGV, Keys.Enter)
                          newSelectPeriodForm(spIndex).btnAccept.PerformClick()
                          Dim ledger = newSingleLedgerDisplayForm(slIndex)
                          ledger.DGV.CurrentCell = ledger.DGV.Rows.Cast(Of DataGridViewRow).Single(Function(x) Val(CStr(x.Cells("colVoucher").Value)) = vch).Cells("colDate")
                          ProgramHost.PressKey(ledger.DGV, Keys.Enter)
                          Dim v = newVchForm(VFindex)
                          Assert.Equal({"RECEIPT", "400.00"}, {v.txtVchType.Text, v.lblTotalCr.Text})
                          v.btnModify.PerformClick()
                          ProgramHost.PressKey(v.txtDate, Keys.Enter)
                          ProgramHost.PressKey(v.txtVchType, Keys.Enter)
                          ProgramHost.TypeKey(v.txtVchNo, ChrW(13))
                          ' The party's line: Enter, Enter on the party, the new amount.
                          ProgramHost.PressKey(v.txtCD, Keys.Enter)
                          ProgramHost.TypeKey(v.txtParty, ChrW(13))
                          v.txtCredit.Text = "450"
                          ProgramHost.TypeKey(v.txtCredit, ChrW(13))
                          ' The cash line took the same amount; it is passed with Enter.
                          ProgramHost.PressKey(v.txtCD, Keys.Enter)
                          ProgramHost.TypeKey(v.txtParty, ChrW(13))
                          Assert.Equal("450.00", v.txtDebit.Text)
                          ProgramHost.TypeKey(v.txtDebit, ChrW(13))
                          ProgramHost.TypeKey(v.txtRemark1, ChrW(13))
                          ProgramHost.PressKey(v.txtRemark2, Keys.Enter)
                          Assert.True(v.panelSave.Visible)
                          v.btnSaveYes.PerformClick()
                          ProgramHost.WaitFor(Function() lines()(0).Contains("450"), "the modified voucher", 30)
                          Assert.Equal({"G RAM TRADERS|Cr|0|450|G2 MODIFY", "CASH|Dr|450|0|G2 MODIFY"}, lines())
                          Assert.Equal(count, Query("select count(*) from vouchers").Rows(0)(0))
                          al.Close()
                          alIndex -= 1
                      Finally
                          Setting.WaitOnDateInSingleEntry = waitDate : Setting.RemarkInSingleEntry = remarks : UserPower.AccountsMenu.ReceiptDays = days
                          ProgramHost.Forms.mainform.Enabled = True
                      End Try
                  End Sub)
    End Sub

    ''' <summary>
    ''' The register print form: Final Books > Vat Forms, the company's state, VAT - SALE REGISTER, DATE WISE REGISTER on the
    ''' day of JobsReportsTests' sale (JS1, 630): PageDown previews it, Export writes its workbook, e-Mail mails that
    ''' workbook to the mail stand-in.
    ''' </summary>
    <Fact>
    Public Sub VatSaleRegister_PrintForm_PreviewsExportsAndMails()
        ProgramHost.RunDayFirst(Sub()
                      JobsReportsTests.MakeData()
                      ' A GST forms list an earlier job left open is left as its user leaves it (Escape): the menu then loads its own list.
                      For Each open In Application.OpenForms.OfType(Of VatAndSTListForm)().ToList()
                          ProgramHost.PressKey(open.DGV, Keys.Escape)
                      Next
                      Using gw As New JobsPrintCommTests.Gateway()
                          ProgramHost.ClickMenu("menuVATFORMS")
                          ProgramHost.PressKey(ProgramHost.Forms.VatandSTForm.cmbState, Keys.Enter)
                          Dim l = ProgramHost.Forms.VatAndSTListForm
                          l.DGV.CurrentCell = l.DGV.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("heading").Value) = "VAT - SALE REGISTER").Cells("heading")
                          ProgramHost.PressKey(l.DGV, Keys.Enter)
                          Dim m = ProgramHost.Forms.SalePurchaseRegisterMenuForm
                          m.DGV.CurrentCell = m.DGV.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("heading").Value) = "DATE WISE REGISTER").Cells("heading")
                          ProgramHost.PressKey(m.DGV, Keys.Enter)
                          Dim f = ProgramHost.Forms.SalePurchaseRegisterPrintForm
                          Assert.Equal({"DATE WISE REGISTER", Format(Today, "dd-MM-yyyy")}, {f.lblTitle.Text, f.txtDateFrom.Text})
                          Dim before = ProgramHost.Dialogs.Count
                          ProgramHost.PressKey(f.txtDateFrom, Keys.PageDown)
                          Dim pv = ProgramHost.Forms.PrintPriviewForm
                          Assert.True(pv.Visible, String.Join(" | ", ProgramHost.Dialogs))
                          ProgramHost.PressKey(pv, Keys.Escape)
                          f.btnExport.PerformClick()
                          Assert.Empty(ProgramHost.Dialogs.Skip(before))
                          Dim book = CStr(f.GetType().GetField("ExcelFilename", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
                          Using pkg As New ExcelPackage(New FileInfo(book))
                              Dim ws = pkg.Workbook.Worksheets(1)
                              Dim cells = Function(r As Integer) String.Join("|", Enumerable.Range(1, 8).Select(Function(c) CStr(ws.Cells(r, c).Value)))
                              ' The company's lines, the register's title, its headings, then the sale: 630 = 600 + 15 + 15.
                              Assert.Equal("|DATE WISE SALE REGISTER From " & Format(Today, "dd-MM-yyyy") & " To " & Format(Today, "dd-MM-yyyy") & "||||||", cells(4))
                              Assert.Equal("Date|Number|Party Name|Station|TIN No.|Bill Value|LS GST 5.00 %|", cells(5))
                              Assert.Equal(Format(Today, "dd-MM-yy") & "|JS1|J RAM TRADERS|PUNE||630|600|15", cells(7))
                          End Using
                          f.btnEmail.PerformClick()
                          Dim attached = CStr(ProgramHost.Forms.WavesMailerForm.DGV.Rows(0).Cells("note").Value)
                          Dim mail = JobsSchoolHospitalTests.SendMail(gw, "j1.auditor@localhost")
                          Assert.Equal("DATE WISE REGISTER from " & Format(Today, "dd-MMM-yyyy") & " To " & Format(Today, "dd-MMM-yyyy"), CStr(mail("subject")))
                          Assert.Contains(Path.GetFileName(attached), mail("attachments").ToString())
                          f.btnCancelReort.PerformClick()
                          Assert.False(f.Visible)
                          ProgramHost.PressKey(m.DGV, Keys.Escape)
                          ProgramHost.PressKey(l.DGV, Keys.Escape)
                          Assert.True(ProgramHost.Forms.mainform.Enabled)
                      End Using
                  End Sub)
    End Sub

    ''' <summary>
    ''' The same register (DATE WISE REGISTER) on a credit note alone on its day: the party Cr 105, the sale ledger (the
    ''' type's support line) Dr 100, and two ledgers outside it, CGST and SGST Dr 2.50 each. Its row and the register's
    ''' total show the return negative: -105, -100 and the two taxes' -5 under others.
    ''' </summary>
    <Fact>
    Public Sub VatSaleRegister_CreditNoteOfTwoOtherLines_ShowsThemNegativeInItsRowAndTotal()
        ProgramHost.RunDayFirst(Sub()
                      For Each open In Application.OpenForms.OfType(Of VatAndSTListForm)().ToList()
                          ProgramHost.PressKey(open.DGV, Keys.Escape)
                      Next
                      Dim voucher = 960001, day = financialyearto
                      Try
                          For Each fields In {"'96001', 'G LOCAL SALE', 'J62'", "'96002', 'G OUTPUT CGST', 'D11'", "'96003', 'G OUTPUT SGST', 'D11'", "'96004', 'G RETURN PARTY', 'C6'"}
                              JetTestDb.Run(connectionString, "insert into ledgername (id, lname, ordno, city, stno, mobile) values (" & fields & ", 'PUNE', '', '')")
                          Next
                          JetTestDb.Run(connectionString, "insert into supportall (code, parnam, sgcode, scode, sname, tgcode, tcode, tname, tax, [type], form) values ('960', 'G LOCAL SALE', 'J62', '96001', 'G LOCAL SALE', '', '', '', 0, 'TES', '')")
                          ' A credit note, book E type YF.
                          Dim post = "insert into vouchers (voucher, pcode, e_date, cd, debit, credit, e_no, eno, book, [type], remark) values (?, ?, ?, ?, ?, ?, ?, ?, 'E', 'YF', 'GCN1')"
                          JetTestDb.Run(connectionString, post, voucher, "96004", day, "Cr", 0, 105, 1, 1)
                          JetTestDb.Run(connectionString, post, voucher, "96001", day, "Dr", 100, 0, 2, 2)
                          JetTestDb.Run(connectionString, post, voucher, "96002", day, "Dr", 2.5, 0, 3, 3)
                          JetTestDb.Run(connectionString, post, voucher, "96003", day, "Dr", 2.5, 0, 4, 4)
                          ProgramHost.ClickMenu("menuVATFORMS")
                          ProgramHost.PressKey(ProgramHost.Forms.VatandSTForm.cmbState, Keys.Enter)
                          Dim l = ProgramHost.Forms.VatAndSTListForm
                          l.DGV.CurrentCell = l.DGV.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("heading").Value) = "VAT - SALE REGISTER").Cells("heading")
                          ProgramHost.PressKey(l.DGV, Keys.Enter)
                          Dim m = ProgramHost.Forms.SalePurchaseRegisterMenuForm
                          m.DGV.CurrentCell = m.DGV.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("heading").Value) = "DATE WISE REGISTER").Cells("heading")
                          ProgramHost.PressKey(m.DGV, Keys.Enter)
                          Dim f = ProgramHost.Forms.SalePurchaseRegisterPrintForm
                          f.txtDateFrom.Text = Format(day, "dd-MM-yyyy") : f.txtDateTo.Text = Format(day, "dd-MM-yyyy")
                          f.btnPreviewReport.PerformClick()
                          ProgramHost.PressKey(ProgramHost.Forms.PrintPriviewForm, Keys.Escape)
                          Dim rep = JobsReportsTests.ReportTable(f).Rows.Cast(Of DataRow)
                          Dim shown = Function(tp As String) {"total", "96001", "others"}.Select(Function(c) Val(rep.Single(Function(r) CStr(r("tp")) = tp)(c) & "")).ToArray()
                          Assert.Equal({-105.0, -100.0, -5.0}, shown("line"))
                          Assert.Equal({-105.0, -100.0, -5.0}, shown("total"))
                          f.btnCancelReort.PerformClick()
                          ProgramHost.PressKey(m.DGV, Keys.Escape)
                          ProgramHost.PressKey(l.DGV, Keys.Escape)
                          Assert.True(ProgramHost.Forms.mainform.Enabled)
                      Finally
                          JetTestDb.Run(connectionString, "delete from vouchers where voucher=?", voucher)
                          JetTestDb.Run(connectionString, "delete from supportall where code='960' and sgcode='J62'")
                          JetTestDb.Run(connectionString, "delete from ledgername where id in ('96001', '96002', '96003', '96004')")
                      End Try
                  End Sub)
    End Sub

    ''' <summary>
    ''' The same register's PARTY WISE REGISTER, status SEPERATE (Space in its box), on a day of two credit sales (book S
    ''' type YA, each bill's header CREDIT) to two parties: the first's posts the sale ledger twice (Cr 100 and 60), the
    ''' second's once (Cr 80). Under each party's name its CREDIT heading, then its bill with the ledger's whole amount.
    ''' </summary>
    <Fact>
    Public Sub VatSaleRegister_PartyWise_SumsALedgerPostedTwice_AndHeadsEachPartysStatus()
        ProgramHost.RunDayFirst(Sub()
                      For Each open In Application.OpenForms.OfType(Of VatAndSTListForm)().ToList()
                          ProgramHost.PressKey(open.DGV, Keys.Escape)
                      Next
                      Dim day = financialyearto
                      Try
                          For Each fields In {"'96101', 'G PW SALE', 'J62'", "'96102', 'G PW ALPHA', 'C6'", "'96103', 'G PW BETA', 'C6'"}
                              JetTestDb.Run(connectionString, "insert into ledgername (id, lname, ordno, city, stno, mobile) values (" & fields & ", 'PUNE', '', '')")
                          Next
                          JetTestDb.Run(connectionString, "insert into supportall (code, parnam, sgcode, scode, sname, tgcode, tcode, tname, tax, [type], form) values ('961', 'G PW SALE', 'J62', '96101', 'G PW SALE', '', '', '', 0, 'TES', '')")
                          Dim post = "insert into vouchers (voucher, pcode, e_date, cd, debit, credit, e_no, eno, book, [type], remark) values (?, ?, ?, ?, ?, ?, ?, ?, 'S', 'YA', ?)"
                          For Each bill In {(961001, "96102", "GPW1", {100.0, 60.0}), (961002, "96103", "GPW2", {80.0})}
                              JetTestDb.Run(connectionString, "insert into mdis (voucher, vcn, [type], [date], codep, status, account) values (?, ?, 'S', ?, ?, 'CREDIT', 'Y')", bill.Item1, bill.Item3, day, bill.Item2)
                              JetTestDb.Run(connectionString, post, bill.Item1, bill.Item2, day, "Dr", bill.Item4.Sum(), 0, 1, 1, bill.Item3)
                              For k = 0 To bill.Item4.Length - 1
                                  JetTestDb.Run(connectionString, post, bill.Item1, "96101", day, "Cr", 0, bill.Item4(k), k + 2, k + 2, bill.Item3)
                              Next
                          Next
                          ProgramHost.ClickMenu("menuVATFORMS")
                          ProgramHost.PressKey(ProgramHost.Forms.VatandSTForm.cmbState, Keys.Enter)
                          Dim l = ProgramHost.Forms.VatAndSTListForm
                          l.DGV.CurrentCell = l.DGV.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("heading").Value) = "VAT - SALE REGISTER").Cells("heading")
                          ProgramHost.PressKey(l.DGV, Keys.Enter)
                          Dim m = ProgramHost.Forms.SalePurchaseRegisterMenuForm
                          m.DGV.CurrentCell = m.DGV.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("heading").Value) = "PARTY WISE REGISTER").Cells("heading")
                          ProgramHost.PressKey(m.DGV, Keys.Enter)
                          Dim f = ProgramHost.Forms.SalePurchaseRegisterPrintForm
                          f.txtDateFrom.Text = Format(day, "dd-MM-yyyy") : f.txtDateTo.Text = Format(day, "dd-MM-yyyy")
                          Do Until f.txtStatus.Text = "SEPERATE" : ProgramHost.PressKey(f.txtStatus, Keys.Space) : Loop
                          f.btnPreviewReport.PerformClick()
                          ProgramHost.PressKey(ProgramHost.Forms.PrintPriviewForm, Keys.Escape)
                          Dim rep = JobsReportsTests.ReportTable(f).Rows.Cast(Of DataRow)
                          ' The two rows under a party's name (its head1 row): kind, status, bill and the sale ledger's amount.
                          Dim under = Function(party As String) rep.SkipWhile(Function(r) CStr(r("tp")) <> "head1" OrElse CStr(r("lname")) <> party).Skip(1).Take(2).
                                                                     Select(Function(r) r("tp") & "|" & r("status") & "|" & r("vcn") & "|" & Val(r("96101") & "")).ToArray()
                          Assert.Equal({"head|CREDIT||0", "line|CREDIT|GPW1|160"}, under("G PW ALPHA"))
                          Assert.Equal({"head|CREDIT||0", "line|CREDIT|GPW2|80"}, under("G PW BETA"))
                          f.btnCancelReort.PerformClick()
                          ProgramHost.PressKey(m.DGV, Keys.Escape)
                          ProgramHost.PressKey(l.DGV, Keys.Escape)
                          Assert.True(ProgramHost.Forms.mainform.Enabled)
                      Finally
                          JetTestDb.Run(connectionString, "delete from vouchers where voucher in (961001, 961002)")
                          JetTestDb.Run(connectionString, "delete from mdis where voucher in (961001, 961002)")
                          JetTestDb.Run(connectionString, "delete from supportall where code='961' and sgcode='J62'")
                          JetTestDb.Run(connectionString, "delete from ledgername where id in ('96101', '96102', '96103')")
                      End Try
                  End Sub)
    End Sub

    ''' <summary>
    ''' Multi Printing > Multi Ledger Printing lists the ledgers (AllLedgerFormNew, "multiprint"); + ticks the debtor and
    ''' the supplier of a journal, Ctrl+P opens the multi-print panel, Enter through its boxes, View: both ledgers previewed.
    ''' </summary>
    <Fact>
    Public Sub MultiLedgerPrinting_PreviewsTwoTickedLedgers()
        ProgramHost.RunDayFirst(Sub()
                      Dim no = SaveJournal("70")
                      ProgramHost.ClickMenu("menuMultiPrintingLedger")
                      Dim al = newAllLedgerForm(alIndex)
                      For Each name In {"G RAM TRADERS", "G SHYAM SUPPLIERS"}
                          al.DGV.CurrentCell = al.DGV.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("lname").Value) = name).Cells("lname")
                          ProgramHost.TypeKey(al.DGV, "+"c)
                      Next
                      Assert.Equal(2, al.DGV.Rows.Cast(Of DataGridViewRow).Count(Function(r) r.Cells("check").Value IsNot DBNull.Value AndAlso CBool(r.Cells("check").Value)))
                      ProgramHost.TypeKey(al.DGV, ChrW(16))
                      Assert.True(al.panelMultiPrint.Visible)
                      For Each box In {al.txtPage, al.txtStyle, al.txtPVch, al.txtMultiContinue, al.txtLeftMargin}
                          ProgramHost.TypeKey(box, ChrW(13))
                      Next
                      Dim before = ProgramHost.Dialogs.Count
                      al.btnViw.PerformClick()
                      Dim pv = ProgramHost.Forms.PrintPriviewForm
                      Assert.True(pv.Visible, String.Join(" | ", ProgramHost.Dialogs))
                      Dim doc = pv.PrintPreviewControl1.Document, pages = 0, ended = False
                      AddHandler doc.PrintPage, Sub(s, e) pages += 1
                      AddHandler doc.EndPrint, Sub(s, e) ended = True
                      ProgramHost.WaitFor(Function() ended, "the preview's pages", 20)
                      Assert.Empty(ProgramHost.Dialogs.Skip(before))
                      Dim rep = CType(al.GetType().GetField("repDt", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(al), DataTable)
                      ' Each ticked ledger's statement (its name, address, lines, total), the journal's line in each.
                      Dim rows = rep.Rows.Cast(Of DataRow).ToList()
                      Assert.Equal({"G RAM TRADERS", "G SHYAM SUPPLIERS"}, rows.Where(Function(r) Convert.ToString(r("tp")) = "name").Select(Function(r) Convert.ToString(r("colName"))).ToArray())
                      Dim lineOf = Function(ledger As String) rows.Skip(rows.FindIndex(Function(r) Convert.ToString(r("colName")) = ledger)).TakeWhile(Function(r) Convert.ToString(r("tp")) <> "total").
                                          Where(Function(r) Convert.ToString(r("tp")) = "item" AndAlso Convert.ToString(r("colName")) = no).Select(Function(r) r("colDebit") & "|" & r("colCredit")).Single()
                      Assert.Equal({"70.00|-", "-|70.00"}, {lineOf("G RAM TRADERS"), lineOf("G SHYAM SUPPLIERS")})
                      Assert.True(pages >= 1)
                      pv.btnClose.PerformClick()
                      ProgramHost.PressKey(al.DGV, Keys.Escape)
                      Assert.True(ProgramHost.Forms.mainform.Enabled)
                  End Sub)
    End Sub

    ''' <summary>
    ''' A debtor's ledger of 20 journal debits of 100 and 20 "LESS BILL" credits of 7 (less-bill system on), Ctrl+P, page
    ''' "Less Bill Small" (30 lines a page), View: page 1's closing balance (Totals Carried Over, the form's carrBalance
    ''' after the page) is the ledger's running balance at the page's last line. Before the mend it left out the deductions.
    ''' </summary>
    <Fact>
    Public Sub LessBillSmallLedger_PageEndBalanceNetsTheDeductions()
        ProgramHost.RunDayFirst(Sub()
                      Dim lessBill = Setting.LessBillSystemRequired
                      Setting.LessBillSystemRequired = "Y"
                      JobsMastersTests.AddLedger("G4 LESS PARTY", "SUNDRY DEBTORS")
                      Dim id = CStr(Query("select id from ledgername where lname=?", "G4 LESS PARTY").Rows(0)(0))
                      Try
                          For i = 1 To 20
                              For Each line In New Object()() {({100.0, 0.0, ""}), ({0.0, 7.0, "LESS BILL"})}
                                  JetTestDb.Run(connectionString, "insert into vouchers(voucher,pcode,pcode1,e_date,vchno,book,[type],debit,credit,remark,remark1,no5) values(?,?,?,?,?,?,?,?,?,?,?,0)",
                                                -9400.0 - i, id, id, financialyearfrom, "G4/" & i, "J", " Z", line(0), line(1), "BILL " & i, line(2))
                              Next
                          Next
                          ProgramHost.ClickMenu("menuDebtorsLedgers")
                          Dim al = newAllLedgerForm(alIndex)
                          al.DGV.CurrentCell = al.DGV.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("lname").Value) = "G4 LESS PARTY").Cells("lname")
                          ProgramHost.PressKey(al.DGV, Keys.Enter)
                          newSelectPeriodForm(spIndex).btnAccept.PerformClick()
                          Dim ledger = newSingleLedgerDisplayForm(slIndex)
                          ProgramHost.TypeKey(ledger.DGV, ChrW(16))
                          Do Until ledger.txtPage.Text = "Less Bill Small" : ProgramHost.TypeKey(ledger.txtPage, " "c) : Loop
                          ledger.btnView.PerformClick()
                          Dim pv = ProgramHost.Forms.PrintPriviewForm
                          Assert.True(pv.Visible, String.Join(" | ", ProgramHost.Dialogs))
                          ' After each page the form's fields hold what it printed: carrBalance the page-end balance, curRow the next line.
                          Dim field = Function(name As String) GetType(singleledgerform).GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(ledger)
                          Dim doc = pv.PrintPreviewControl1.Document, pageEnds As New List(Of String()), ended = False
                          AddHandler doc.PrintPage, Sub(s, e)
                                                        If Not e.HasMorePages Then Return
                                                        Dim closing = CDbl(field("carrBalance"))
                                                        pageEnds.Add({CStr(ledger.DGV("colbaltype", CInt(field("curRow")) - 1).Value), Format(Math.Abs(closing), currencyFormat) & " " & If(closing < 0, "Cr", "Dr")})
                                                    End Sub
                          AddHandler doc.EndPrint, Sub(s, e) ended = True
                          ProgramHost.WaitFor(Function() ended, "the preview's pages", 20)
                          Assert.NotEmpty(pageEnds)
                          Assert.Equal(pageEnds(0)(0), pageEnds(0)(1))            ' the page's last line's balance, its closing balance
                          pv.btnClose.PerformClick()
                          ProgramHost.PressKey(ledger.DGV, Keys.Escape)
                          al.Close()
                          alIndex -= 1
                          ProgramHost.Forms.mainform.Enabled = True
                      Finally
                          JetTestDb.Run(connectionString, "delete from vouchers where pcode=?", id)
                          Setting.LessBillSystemRequired = lessBill
                      End Try
                  End Sub)
    End Sub

    ''' <summary>
    ''' A debtor's ledger of a journal debit of 100 and a "LESS BILL" credit of 7 (less-bill system on), Ctrl+P, page
    ''' "Less Bill", Export: its workbook lists the two lines. Before the mend the file name added the hour to text and threw.
    ''' </summary>
    <Fact>
    Public Sub LessBillLedger_Export_WritesItsWorkbook()
        ProgramHost.RunDayFirst(Sub()
                      Dim lessBill = Setting.LessBillSystemRequired
                      Setting.LessBillSystemRequired = "Y"
                      JobsMastersTests.AddLedger("G5 LESS PARTY", "SUNDRY DEBTORS")
                      Dim id = CStr(Query("select id from ledgername where lname=?", "G5 LESS PARTY").Rows(0)(0))
                      Try
                          For Each line In New Object()() {({-9501.0, 100.0, 0.0, ""}), ({-9502.0, 0.0, 7.0, "LESS BILL"})}
                              JetTestDb.Run(connectionString, "insert into vouchers(voucher,pcode,pcode1,e_date,vchno,book,[type],debit,credit,remark,remark1,no5) values(?,?,?,?,?,?,?,?,?,?,?,0)",
                                            line(0), id, id, financialyearfrom, "G5/1", "J", " Z", line(1), line(2), "BILL 1", line(3))
                          Next
                          ProgramHost.ClickMenu("menuDebtorsLedgers")
                          Dim al = newAllLedgerForm(alIndex)
                          al.DGV.CurrentCell = al.DGV.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("lname").Value) = "G5 LESS PARTY").Cells("lname")
                          ProgramHost.PressKey(al.DGV, Keys.Enter)
                          newSelectPeriodForm(spIndex).btnAccept.PerformClick()
                          Dim ledger = newSingleLedgerDisplayForm(slIndex)
                          ProgramHost.TypeKey(ledger.DGV, ChrW(16))
                          Do Until ledger.txtPage.Text = "Less Bill" : ProgramHost.TypeKey(ledger.txtPage, " "c) : Loop
                          Dim before = ProgramHost.Dialogs.Count
                          ledger.BtnExport.PerformClick()
                          ProgramHost.WaitFor(Function() ledger.Enabled OrElse ProgramHost.Dialogs.Count > before, "the export", 30)
                          Assert.Empty(ProgramHost.Dialogs.Skip(before))
                          Dim book = CStr(GetType(singleledgerform).GetField("ExcelFilename", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(ledger))
                          Using pkg As New ExcelPackage(New FileInfo(book))
                              Dim ws = pkg.Workbook.Worksheets(1)
                              Dim rows = Enumerable.Range(1, ws.Dimension.End.Row).Select(Function(r) String.Join("|", Enumerable.Range(1, 8).Select(Function(c) CStr(ws.Cells(r, c).Value)))).ToList()
                              ' The two lines after their dates (less debit, less credit, debit, credit, balance), then the totals.
                              Assert.Equal({"|Jrnl |G5/1 BILL 1|-|-|100|-|100.00 Dr", "|Jrnl |G5/1 BILL 1,LESS BILL|-|7|-|-|93.00 Dr"},
                                           rows.Where(Function(r) r.Contains("G5/1")).Select(Function(r) r.Substring(r.IndexOf("|"c))).ToArray())
                              Assert.EndsWith("|-|7|100|-|93.00 Dr", rows.Last())
                          End Using
                          ProgramHost.PressKey(ledger.DGV, Keys.Escape)
                          al.Close()
                          alIndex -= 1
                          ProgramHost.Forms.mainform.Enabled = True
                      Finally
                          JetTestDb.Run(connectionString, "delete from vouchers where pcode=?", id)
                          Setting.LessBillSystemRequired = lessBill
                      End Try
                  End Sub)
    End Sub

    ''' <summary>
    ''' A payment of 200 to a supplier the books owe 500 (500 Cr): the line's running balance shows what is still owed,
    ''' 300.00 Cr. Before the mend it showed 300.00 Dr.
    ''' </summary>
    <Fact>
    Public Sub PaymentLine_OnASupplierOwedMore_ShowsTheRestStillCredit()
        ProgramHost.RunDayFirst(Sub()
                      SaveJournal("500", "G5 OWED SUPPLIER")
                      Assert.Equal(-500.0, Signed("G5 OWED SUPPLIER"))
                      ProgramHost.ClickMenu("menupayment")
                      Dim f = newVchForm(VFindex)
                      ProgramHost.PressKey(f.txtDate, Keys.Enter)
                      ProgramHost.TypeKey(f.txtVchNo, ChrW(13))
                      EnterLine(f, "Dr", "G5 OWED SUPPLIER", "D31", "SUNDRY CREDITORS (SUPPLIERS)", "200")
                      Assert.Equal({"300.00", "Cr"}, {CStr(f.DGV.Item("balance", 0).Value), CStr(f.DGV.Item("baltype", 0).Value)})
                      ' Esc leaves the lines (the exit question answered Yes), then the voucher.
                      ProgramHost.PressKey(f.txtCD, Keys.Escape)
                      If f.panelExit.Visible Then f.btnExitYes.PerformClick()
                      ProgramHost.PressKey(f.txtDate, Keys.Escape)
                      ProgramHost.Forms.mainform.Enabled = True
                  End Sub)
    End Sub

    ''' <summary>
    ''' A D.M.P. receipt format (Formats, I) of no item lines, its grand total part the voucher's heading and its remark 3.
    ''' A receipt saved through Single Entry on CASH (which leaves remark 3 empty, NULL), reopened from the cash book and
    ''' printed with its Print Receipt button: the printer gets the receipt once (5 header lines, then the 6 footer lines),
    ''' the remark a blank field, and no message. Before the mends the 0 item lines made it two pages (22 lines), and the
    ''' remark put up "Some problems found in Variable BH_REMARK3" and printed the text before it ("REF:REF:      /").
    ''' </summary>
    <Fact>
    Public Sub DmpReceiptFormatOfNoItemLines_PrintsASingleEntryReceiptOnce_ItsEmptyRemarkBlank()
        ProgramHost.RunDayFirst(Sub()
                      Dim c = JobsExportsTests.NewFormat(Keys.I, "G RECEIPT DMP")
                      JobsExportsTests.PageSettings(c, New Dictionary(Of Integer, String) From {{2, "0"}, {33, "Y"}})
                      Dim ed = JobsExportsTests.PartLines(c, "F", {"[BH_ENTRYHEAD.20]", "['REF:'][BH_REMARK3.10]['/']"})
                      ProgramHost.TypeKey(ed.RichTextBox1, ChrW(19))
                      JobsExportsTests.CloseFormats(c)
                      Dim waitDate = Setting.WaitOnDateInSingleEntry, remarks = Setting.RemarkInSingleEntry, dmp = ftp_Dmp
                      Setting.WaitOnDateInSingleEntry = "Y" : Setting.RemarkInSingleEntry = "Y"
                      Try
                          ProgramHost.ClickMenu("singleaccountsentry")
                          PickLedger("CASH", "C2", "CASH IN HAND")
                          Dim f = newAcSEForm(SEindex)
                          Dim vch = f.myVoucherNo
                          ProgramHost.PressKey(f.txtCD, Keys.C)
                          ProgramHost.PressKey(f.txtCD, Keys.Enter)
                          PickLedger("G RAM TRADERS", "C6", "SUNDRY DEBTORS")
                          ProgramHost.PressKey(f.txtDate, Keys.Enter)
                          f.txtDebit.Text = "250"
                          ProgramHost.TypeKey(f.txtDebit, ChrW(13))
                          f.txtRemark1.Text = "G DMP RECEIPT"
                          ProgramHost.PressKey(f.txtRemark1, Keys.Enter)
                          ProgramHost.PressKey(f.txtRemark2, Keys.Enter)
                          ProgramHost.PressKey(f.txtCD, Keys.Escape)
                          f.btnSaveYes.PerformClick()
                          ProgramHost.PressKey(f.txtCD, Keys.Escape)
                          ' The cash book: CASH, Enter, the period accepted; Enter on the receipt's line shows the voucher.
                          ProgramHost.ClickMenu("menucashbankbook")
                          Dim al = newAllLedgerForm(alIndex)
                          al.DGV.CurrentCell = al.DGV.Rows.Cast(Of DataGridViewRow).Single(Function(x) CStr(x.Cells("lname").Value) = "CASH").Cells("lname")
                          ProgramHost.PressKey(al.DGV, Keys.Enter)
                          newSelectPeriodForm(spIndex).btnAccept.PerformClick()
                          Dim ledger = newSingleLedgerDisplayForm(slIndex)
                          ledger.DGV.CurrentCell = ledger.DGV.Rows.Cast(Of DataGridViewRow).Single(Function(x) Val(CStr(x.Cells("colVoucher").Value)) = vch).Cells("colDate")
                          ProgramHost.PressKey(ledger.DGV, Keys.Enter)
                          Dim v = newVchForm(VFindex)
                          Dim since = Date.UtcNow.AddSeconds(-1), before = ProgramHost.Dialogs.Count
                          v.btnPrintReceipt.PerformClick()
                          ProgramHost.Forms.VoucherPrintingForm.txtFormatName.Text = "G RECEIPT DMP"
                          ProgramHost.Forms.VoucherPrintingForm.btnPreview.PerformClick()
                          ' What the printer gets: the winspool stand-in's file, named after the default printer and the job.
                          Dim spool = Path.Combine(Directory.GetCurrentDirectory(), "spool")
                          Dim sent = File.ReadAllLines(Directory.GetFiles(spool, New System.Drawing.Printing.PrinterSettings().PrinterName & "-*.prn").Single(Function(x) File.GetLastWriteTimeUtc(x) >= since))
                          Assert.Equal(New String() {}, ProgramHost.Dialogs.Skip(before).ToArray())
                          Assert.Equal({"", "", "", "", "", "RECEIPT VOUCHER     ", "REF:          /", "", "", "", ""}, sent)
                          v.btnExit.PerformClick()
                          ProgramHost.PressKey(ledger.DGV, Keys.Escape)
                          al.Close()
                          alIndex -= 1
                      Finally
                          Setting.WaitOnDateInSingleEntry = waitDate : Setting.RemarkInSingleEntry = remarks
                          ' The D.M.P. setting the print loaded stays with the program (only the preview's Close clears it): the
                          ' next preview of another screen would open as text.
                          ftp_Dmp = dmp
                          ProgramHost.Forms.mainform.Enabled = True
                      End Try
                  End Sub)
    End Sub

    ''' <summary>
    ''' A company's 101st ledger (id 2102; id 2101 stands for the 100 before it) credited 100 in a journal against DISCOUNT
    ''' (id 102); the journal reopened from the party's ledger, Modify, DISCOUNT's line moved to SHORT AND EXCESS and saved:
    ''' DISCOUNT's balance loses the 100 again. Before the mend code 102 was found inside '2102' when the voucher was loaded,
    ''' so DISCOUNT was left out of the balance update and kept the 100.
    ''' </summary>
    <Fact>
    Public Sub JournalModified_OffALedgerWhoseIdSitsInTheOthers_RefreshesItsBalance()
        ProgramHost.RunDayFirst(Sub()
                      Dim days = UserPower.AccountsMenu.JournalDays
                      UserPower.AccountsMenu.JournalDays = "999"
                      Try
                          JetTestDb.Run(connectionString, "insert into ledgername (id, lname, ordno, balance, baltype) values ('2101', 'G6 LEDGER 2101', 'K', 0, 'Dr')")
                          Dim discount = Signed("DISCOUNT"), other = Signed("SHORT AND EXCESS")
                          Dim f = OpenJournal()
                          EnterLine(f, "Cr", "G6 PARTY", "C6", "SUNDRY DEBTORS", "100")
                          JetTestDb.Run(connectionString, "delete from ledgername where id='2101'")
                          Assert.Equal({"2102", "102"}, {CStr(Query("select id from ledgername where lname='G6 PARTY'").Rows(0)(0)), CStr(Query("select id from ledgername where lname='DISCOUNT'").Rows(0)(0))})
                          EnterLine(f, "Dr", "DISCOUNT", "J11", "", "100")
                          ProgramHost.TypeKey(f.txtRemark1, ChrW(13))
                          ProgramHost.PressKey(f.txtRemark2, Keys.Enter)
                          f.btnSaveYes.PerformClick()
                          WaitPosted("DISCOUNT", discount + 100, "G6 PARTY", -100)
                          ProgramHost.PressKey(f.txtDate, Keys.Escape)
                          ' The party's ledger: Enter on the journal's line shows it; Modify, Enter through the header.
                          ProgramHost.ClickMenu("menuDebtorsLedgers")
                          Dim al = newAllLedgerForm(alIndex)
                          al.DGV.CurrentCell = al.DGV.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("lname").Value) = "G6 PARTY").Cells("lname")
                          ProgramHost.PressKey(al.DGV, Keys.Enter)
                          newSelectPeriodForm(spIndex).btnAccept.PerformClick()
                          Dim ledger = newSingleLedgerDisplayForm(slIndex)
                          ledger.DGV.CurrentCell = ledger.DGV.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("colCredit").Value) = "100.00").Cells("colDate")
                          ProgramHost.PressKey(ledger.DGV, Keys.Enter)
                          Dim v = newVchForm(VFindex)
                          v.btnModify.PerformClick()
                          ProgramHost.PressKey(v.txtDate, Keys.Enter)
                          ProgramHost.PressKey(v.txtVchType, Keys.Enter)
                          ProgramHost.TypeKey(v.txtVchNo, ChrW(13))
                          ' The party's line passed with Enter; on DISCOUNT's, Space opens the ledgers and SHORT AND EXCESS is taken.
                          ProgramHost.PressKey(v.txtCD, Keys.Enter)
                          ProgramHost.TypeKey(v.txtParty, ChrW(13))
                          ProgramHost.TypeKey(v.txtCredit, ChrW(13))
                          ProgramHost.PressKey(v.txtCD, Keys.Enter)
                          Assert.Equal("DISCOUNT", v.txtParty.Text)
                          ProgramHost.TypeKey(v.txtParty, " "c)
                          PickLedger("SHORT AND EXCESS", "J11", "")
                          Assert.Equal("SHORT AND EXCESS", v.txtParty.Text)
                          ProgramHost.TypeKey(v.txtDebit, ChrW(13))
                          ProgramHost.TypeKey(v.txtRemark1, ChrW(13))
                          ProgramHost.PressKey(v.txtRemark2, Keys.Enter)
                          Assert.True(v.panelSave.Visible)
                          v.btnSaveYes.PerformClick()
                          WaitPosted("SHORT AND EXCESS", other + 100, "G6 PARTY", -100)
                          Assert.Equal(discount, Signed("DISCOUNT"))
                          al.Close()
                          alIndex -= 1
                      Finally
                          UserPower.AccountsMenu.JournalDays = days
                          JetTestDb.Run(connectionString, "delete from ledgername where id='2101'")
                          ProgramHost.Forms.mainform.Enabled = True
                      End Try
                  End Sub)
    End Sub

    ''' <summary>
    ''' A debtor's ledger of a journal debit of 300 and one of 50; F10, a minimum amount of 100 (the maximum left at 0.00),
    ''' PageDown: the 300 line is listed, the 50 line not. Before the mend the blank maximum capped the amount at 0 and the
    ''' ledger showed only "No record availabel".
    ''' </summary>
    <Fact>
    Public Sub LedgerFilter_MinimumAmountOnly_ListsTheVouchersAtOrAboveIt()
        ProgramHost.RunDayFirst(Sub()
                      JobsMastersTests.AddLedger("G7 AMOUNT PARTY", "SUNDRY DEBTORS")
                      Dim id = CStr(Query("select id from ledgername where lname=?", "G7 AMOUNT PARTY").Rows(0)(0))
                      Try
                          For Each amount In {300.0, 50.0}
                              JetTestDb.Run(connectionString, "insert into vouchers(voucher,pcode,pcode1,e_date,vchno,book,[type],debit,credit,remark,remark1,no5) values(?,?,?,?,?,?,?,?,?,?,?,0)",
                                            -9700.0 - amount, id, id, financialyearfrom, "G7/" & amount, "J", " Z", amount, 0.0, "BILL " & amount, "")
                          Next
                          ProgramHost.ClickMenu("menuDebtorsLedgers")
                          Dim al = newAllLedgerForm(alIndex)
                          al.DGV.CurrentCell = al.DGV.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("lname").Value) = "G7 AMOUNT PARTY").Cells("lname")
                          ProgramHost.PressKey(al.DGV, Keys.Enter)
                          newSelectPeriodForm(spIndex).btnAccept.PerformClick()
                          Dim ledger = newSingleLedgerDisplayForm(slIndex)
                          ProgramHost.PressKey(ledger.DGV, Keys.F10)
                          Assert.True(ledger.panelFilter.Visible)
                          ledger.txtFiltAmo1.Text = "100"
                          Assert.Equal({"0.00", "Both"}, {ledger.txtFiltAmo2.Text, ledger.txtFiltAmountType.Text})
                          ProgramHost.PressKey(ledger.txtFiltAmo1, Keys.PageDown)
                          Dim debits = ledger.DGV.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("colDebit").Value)).ToArray()
                          Assert.Contains("300.00", debits)
                          Assert.DoesNotContain("50.00", debits)
                          ProgramHost.PressKey(ledger.DGV, Keys.Escape)
                          al.Close()
                          alIndex -= 1
                      Finally
                          JetTestDb.Run(connectionString, "delete from vouchers where pcode=?", id)
                          ProgramHost.Forms.mainform.Enabled = True
                      End Try
                  End Sub)
    End Sub

    ''' <summary>
    ''' A debtor with an opening of 100 Dr and no earlier vouchers, a credit bill of 0 (its 0/0 party line) on the year's
    ''' first day and a debit of 50 the next: the ledger's Monthly view, D on the month, shows the daily ledger, whose
    ''' second day and closing balance are 150.00 Dr. Before the mend the zero day used up the opening's turn, and the
    ''' balance read 50.00 Dr.
    ''' </summary>
    <Fact>
    Public Sub DailyLedger_ZeroBillOnTheFirstDay_KeepsTheOpening()
        ProgramHost.RunDayFirst(Sub()
                      JobsMastersTests.AddLedger("G7 ZERO DAY PARTY", "SUNDRY DEBTORS")
                      Dim id = CStr(Query("select id from ledgername where lname=?", "G7 ZERO DAY PARTY").Rows(0)(0))
                      Try
                          JetTestDb.Run(connectionString, "update ledgername set opening=100, optype='Dr' where id=?", id)
                          LorbeVik.LedgerModule.DataTable_Ledgers()
                          For Each line In New Object()() {({financialyearfrom, 0.0, "S"}), ({financialyearfrom.AddDays(1), 50.0, "J"})}
                              JetTestDb.Run(connectionString, "insert into vouchers(voucher,pcode,pcode1,e_date,vchno,book,[type],cd,debit,credit,remark,remark1,no5) values(?,?,?,?,?,?,?,?,?,?,?,?,0)",
                                            -9710.0 - line(1), id, "", line(0), "G7/" & line(1), line(2), " Z", "Dr", line(1), 0.0, "BILL " & line(1), "")
                          Next
                          ProgramHost.ClickMenu("menuDebtorsLedgers")
                          Dim al = newAllLedgerForm(alIndex)
                          al.DGV.CurrentCell = al.DGV.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("lname").Value) = "G7 ZERO DAY PARTY").Cells("lname")
                          ProgramHost.PressKey(al.DGV, Keys.Enter)
                          newSelectPeriodForm(spIndex).btnMonthly.PerformClick()
                          Dim ledger = newSingleLedgerDisplayForm(slIndex)
                          ledger.DGV.CurrentCell = ledger.DGV.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("colPcode1").Value) = CStr(Month(financialyearfrom))).Cells("colDate")
                          ProgramHost.PressKey(ledger.DGV, Keys.D)
                          Dim day2 = ledger.DGV.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("colDate").Value) = Format(financialyearfrom.AddDays(1), "dd-MM-yyyy"))
                          Assert.Equal("150.00 Dr", CStr(day2.Cells("colbaltype").Value).Trim())
                          Assert.Equal("150.00 Dr", CStr(ledger.DGV_TOTAL.Rows(3).Cells("colTotValue").Value))
                          ProgramHost.PressKey(ledger.DGV, Keys.Escape)
                          ProgramHost.PressKey(ledger.DGV, Keys.Escape)
                          al.Close()
                          alIndex -= 1
                      Finally
                          JetTestDb.Run(connectionString, "delete from vouchers where pcode=?", id)
                          JetTestDb.Run(connectionString, "update ledgername set opening=0 where id=?", id)
                          LorbeVik.LedgerModule.DataTable_Ledgers()
                          ProgramHost.Forms.mainform.Enabled = True
                      End Try
                  End Sub)
    End Sub

End Class
