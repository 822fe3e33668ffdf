Imports System.Windows.Forms
Imports WelsaVel

' Group F: sale, purchase and inventory entry (transactionform and its neighbours), run from
' mainform's menu behind the licence check (ProgramHost).
<Collection("program")>
Public Class JobsTransactionTests

    ' Transaction > Sale > New Bill opens the entry on today's date with the next bill number.
    ' Closes an entry the test opened and gives the desktop back, as Escape on its date does but
    ' without reloading the desktop (mainform.loginload), which the host has loaded once.
    Private Shared Sub CloseEntry(f As transactionform)
        f.Close()
        TFindex -= 1
        ProgramHost.Forms.mainform.Enabled = True
    End Sub

    <Fact>
    Public Sub NewSaleBill_OpensFromTheMenuOnTodayWithTheNextNumber()
        ProgramHost.Run(Sub()
                            ProgramHost.Dialogs.Clear()
                            ProgramHost.ClickMenu("newsalesmenu")
                            Dim f = newTranForm(TFindex)
                            Try
                                Assert.True(f.Visible, String.Join(" | ", ProgramHost.Dialogs))
                                Assert.Equal("S", mdistype(TFindex))
                                Assert.Equal(Format(Today, "dd-MM-yyyy"), f.txtBillDate.Text)
                                ' Other groups' tests may have saved sale bills already: a number is offered, not a fixed one.
                                Assert.NotEqual("", f.txtBillNo.Text.Trim())
                                Assert.DoesNotContain(ProgramHost.Dialogs, Function(d) d.Contains("DateTime"))
                                ' The grid's layout from the setups ran to its end (its last column is there).
                                Assert.True(f.DGV.Columns.Contains("sstatax"), ProgramHost.Forms.ErrorInfoForm.lblDetail.Text)
                            Finally
                                CloseEntry(f)
                            End Try
                        End Sub)
    End Sub

    ' Clicks a "new" menu item and returns the entry it opened, checked open with no error notice.
    Private Shared Function OpenEntry(menu As String, type As String) As transactionform
        ProgramHost.Dialogs.Clear()
        ProgramHost.ClickMenu(menu)
        Dim f = newTranForm(TFindex)
        If Not f.Visible OrElse mdistype(TFindex) <> type Then
            CloseEntry(f)
            Assert.Fail(menu & " did not open a " & type & " entry: " & String.Join(" | ", ProgramHost.Dialogs))
        End If
        Return f
    End Function

    ' Purchase > New Bill opens a purchase invoice whose number the user types.
    <Fact>
    Public Sub NewPurchaseBill_OpensWithAnEditableBillNumber()
        ProgramHost.Run(Sub()
                            Dim f = OpenEntry("newPurchaseMenu", "P")
                            Try
                                Assert.Equal("PURCHASE INVOICE ENTRY", f.MyTransTitle)
                                Assert.False(f.MeAsChallan)
                                Assert.False(f.txtBillNo.ReadOnly)
                            Finally
                                CloseEntry(f)
                            End Try
                        End Sub)
    End Sub

    ' SetUps' entry number on purchase bills (EntryNoinBill "P"), with purchases stored under entry numbers 9 and 10: a new
    ' purchase bill offers 11 (before the mend the numbers were ordered as text, 9 came first and 10 was offered again).
    <Fact>
    Public Sub NewPurchaseBill_EntryNumberFollowsTheHighestOf9And10()
        ProgramHost.Run(Sub()
                            Dim old = Setting.EntryNoinBill
                            Setting.EntryNoinBill = "P"
                            Try
                                For Each entry In {({972001, "9"}), ({972002, "10"})}
                                    JetTestDb.Run(connectionString, "insert into mdis (voucher, vcn, [type], [date], entryno, account) values (?, ?, 'P', ?, ?, 'Y')", entry(0), "E" & entry(1), Today, entry(1))
                                Next
                                Dim f = OpenEntry("newPurchaseMenu", "P")
                                Try
                                    Assert.Equal("11", f.txtBillEntryNo.Text)
                                Finally
                                    CloseEntry(f)
                                End Try
                            Finally
                                Setting.EntryNoinBill = old
                                JetTestDb.Run(connectionString, "delete from mdis where voucher in (972001, 972002)")
                            End Try
                        End Sub)
    End Sub

    ' A token series past its four-digit width, with tokens TKZ9999 and TKZ10000 stored: the next token is TKZ10001
    ' (before the mend the tokens were ordered as text, TKZ9999 came first and TKZ10000 was issued again).
    <Fact>
    Public Sub NewTokenNo_FollowsTheHighestOf9999And10000()
        ProgramHost.Run(Sub()
                            Try
                                For Each entry In {({972011, "9999"}), ({972012, "10000"})}
                                    JetTestDb.Run(connectionString, "insert into mdis (voucher, vcn, [type], [date], entryno, account) values (?, ?, 'S', ?, ?, 'Y')", entry(0), "TKZ" & entry(1), Today, "TKZ" & entry(1))
                                Next
                                Assert.Equal("TKZ10001", getnewTokenNo("S", False, "no", "TKZ"))
                            Finally
                                JetTestDb.Run(connectionString, "delete from mdis where voucher in (972011, 972012)")
                            End Try
                        End Sub)
    End Sub

    ' A rent booking's number is the same whatever entry window TFindex points at: the first number of a type followed the
    ' window's type, and with a purchase bill's there (a purchase's first number has no digits) every booking had none.
    <Fact>
    Public Sub NewBillNo_TheFirstOfATypeFollowsItsOwnType_NotTheOpenEntrysType()
        ProgramHost.Run(Sub()
                            Dim number = GetNewBillNo("M", True, "no", "")
                            Assert.NotEqual("", number)
                            Dim f = OpenEntry("newPurchaseMenu", "P")
                            Try
                                Assert.Equal(number, GetNewBillNo("M", True, "no", ""))
                            Finally
                                CloseEntry(f)
                            End Try
                        End Sub)
    End Sub

    ' Sales Return (credit note) opens its own entry on today's date.
    <Fact>
    Public Sub NewSalesReturn_OpensAsACreditNote()
        ProgramHost.Run(Sub()
                            Dim f = OpenEntry("newSalesReturnMenu", "R")
                            Try
                                Assert.Equal(" SALE RETURN(CREDIT NOTE) ENTRY", f.MyTransTitle)
                                Assert.Equal(Format(Today, "dd-MM-yyyy"), f.txtBillDate.Text)
                            Finally
                                CloseEntry(f)
                            End Try
                        End Sub)
    End Sub

    ' F6 and F7: Other Issue and Sale Order open as challans (no accounts posting).
    <Fact>
    Public Sub OtherIssueAndSaleOrder_OpenAsChallans()
        ProgramHost.Run(Sub()
                            For Each m In {({"newIssueMenu", "L"}), ({"newSalOrdermenu", "V"})}
                                Dim f = OpenEntry(m(0), m(1))
                                Try
                                    Assert.True(f.MeAsChallan, m(0))
                                Finally
                                    CloseEntry(f)
                                End Try
                            Next
                        End Sub)
    End Sub

    ' The party for the bills, made through the ledger master's own save (addledgerform.ledadd, as
    ' the ledger imports call it): the row lands under Sundry Debtors with its city.
    <Fact>
    Public Sub Party_SavedThroughTheLedgerMaster()
        ProgramHost.Run(Sub()
                            With ProgramHost.Forms.addledgerform
                                .txtLName.Text = "F PARTY ONE" : .txtCity.Text = "PUNE"
                                .MyOrdno = "C6" : .txtAcGroup.Text = "SUNDRY DEBTORS"
                                .ledadd()
                                .Close()
                            End With
                            Dim t = Rows("select ordno, city, baltype from ledgername where lname=?", "F PARTY ONE")
                            Assert.Equal(1, t.Rows.Count)
                            Assert.Equal("C6", t.Rows(0)("ordno").ToString())
                            Assert.Equal("PUNE", t.Rows(0)("city").ToString())
                            Assert.Equal("Dr", t.Rows(0)("baltype").ToString())
                        End Sub)
    End Sub

    ' A new company's settings as its start leaves them: update_newSetups_atDataUpdateOnly writes the
    ' built-in defaults into slipno, so the loader reads row 1 to its end and row 2 too.
    <Fact>
    Public Sub NewCompany_SettingsAreLoadedWhole()
        ProgramHost.Run(Sub()
                            Dim s = CaldaTro.Services.SettingsDataLoader.LoadSetups(connectionString)
                            Assert.Equal("N", s.Itmcode)
                            Assert.Equal(2S, s.Deci)
                            Assert.Equal(2S, s.DeciStock)
                            Assert.Equal("30", s.ExpDaySales)
                            Assert.Equal("1020", s.WidthTransactionForm)
                            ' Row 2: an empty item limit reads as 999.
                            Assert.Equal("999", s.HowManyItemsInSales)
                        End Sub)
    End Sub

    Private Shared dataMade As Boolean

    ''' <summary>
    ''' The parties through the ledger master (menu, name, group, save), two items through the item
    ''' import's writer, and the setups these bills rest on, as the setup screens leave them:
    ''' Software Controls' Save Accounts Y, stock kept in one store.
    ''' </summary>
    Friend Shared Sub MakeData()
        If dataMade Then Return
        dataMade = True
        Setting.SaveAccounts = "Y" : Setting.MaintainStockItems = "Y" : Setting.Store = "01"
        JobsMastersTests.AddLedger("F1 RAM STORES", "SUNDRY DEBTORS", Sub(l) l.txtCity.Text = "PUNE")
        JobsMastersTests.AddLedger("F5 GOPAL STORES", "SUNDRY DEBTORS", Sub(l) l.txtCity.Text = "PUNE")
        JobsMastersTests.AddLedger("F3 HARI STORES", "SUNDRY DEBTORS", Sub(l) l.txtCity.Text = "PUNE")
        JobsMastersTests.AddLedger("F6 DEV STORES", "SUNDRY DEBTORS", Sub(l) l.txtCity.Text = "PUNE")
        JobsMastersTests.AddLedger("F7 NAVIN STORES", "SUNDRY DEBTORS", Sub(l) l.txtCity.Text = "PUNE")
        JobsMastersTests.AddLedger("F8 ASHOK STORES", "SUNDRY DEBTORS", Sub(l) l.txtCity.Text = "PUNE")
        JobsMastersTests.AddLedger("F10 KIRAN STORES", "SUNDRY DEBTORS", Sub(l) l.txtCity.Text = "PUNE")
        JobsMastersTests.AddLedger("F9 MOHAN STORES", "SUNDRY DEBTORS", Sub(l)
                                                                            l.txtCity.Text = "PUNE" : l.txtStatus.Text = "CREDIT"
                                                                        End Sub)
        JobsMastersTests.AddLedger("F4 SHYAM SUPPLIERS", "SUNDRY CREDITORS", Sub(l) l.txtCity.Text = "PUNE")
        CreateItem("F1 SOAP", "F1 SOAP", 200, 150, 100, "T", 5, "F1 GROUP", "3401")
        CreateItem("F1 OIL", "F1 OIL", 120, 90, 60, "T", 5, "F1 GROUP", "1507")
        ' The schedule and narcotic marks as the item master writes them (the import's writer leaves
        ' them empty, which a reopened bill's line cannot read).
        JetTestDb.Run(connectionString, "update items set schh='No', narco='No', schh1='No' where billname in (?, ?)", "F1 SOAP", "F1 OIL")
        DataTable_Items(0, "")
    End Sub

    ''' <summary>The control that has the focus.</summary>
    Private Shared Function Focused() As Control
        Dim c As Control = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(x) x.ContainsFocus)
        Do While TypeOf c Is ContainerControl AndAlso CType(c, ContainerControl).ActiveControl IsNot Nothing
            c = CType(c, ContainerControl).ActiveControl
        Loop
        Return c
    End Function

    ''' <summary>Enter on each box the focus reaches until the grid has it: CREDIT as the status, billNo where a number is asked.</summary>
    Friend Shared Sub EnterToGrid(f As transactionform, billNo As String)
        Dim seen As New List(Of String)
        For i = 1 To 12
            Dim c = Focused()
            seen.Add(c?.Name & "=" & c?.Text)
            If c Is Nothing OrElse c Is f.DGV Then Return
            If c Is f.txtStatus Then c.Text = "CREDIT"
            If c Is f.txtBillNo AndAlso billNo <> "" Then c.Text = billNo
            ProgramHost.PressKey(c, Keys.Enter)
            If Focused() Is c Then ProgramHost.TypeKey(c, ChrW(13))
        Next
        Assert.Fail("the grid was not reached: " & String.Join(",", seen) & " " & String.Join(" | ", ProgramHost.Dialogs))
    End Sub

    ''' <summary>
    ''' A bill as the user keys it: the menu, Enter on the date (the ledger list, as the party is
    ''' blank), the party picked, the header, then per item Space (the item list), the item, its
    ''' quantity and Enter, then Ctrl+S and Save. Returns the entry, left open on its print panel.
    ''' </summary>
    Friend Shared Function KeyBill(menu As String, type As String, party As String, billNo As String, qty As String, ParamArray items() As String) As transactionform
        Dim f = KeyParty(menu, type, party, billNo)
        EnterToGrid(f, billNo)
        Return KeyLines(f, qty, items)
    End Function

    ''' <summary>The entry opened from the menu, the date typed (when given), Enter on it and the party picked from the ledger list.</summary>
    Private Shared Function KeyParty(menu As String, type As String, party As String, billNo As String, Optional billDate As String = "") As transactionform
        Dim f = OpenEntry(menu, type)
        If billDate <> "" Then f.txtBillDate.Text = billDate
        ProgramHost.PressKey(f.txtBillDate, Keys.Enter)
        Dim l = newLedgerForm(ledIndex)
        l.lblSearch.Text = party : l.DirectSerch()
        If billNo <> "" Then f.txtBillNo.Text = billNo
        ProgramHost.PressKey(l.DGV, Keys.Enter)
        Assert.Equal(party, f.txtBillToName.Text)
        ' Under Mono the picker's closing takes the focus off the number box the pick focused (types
        ' other than S), whose Leave then checks the number: it is typed first, and the box gets the focus back.
        If type <> "S" AndAlso f.ActiveControl Is Nothing Then f.txtBillNo.Focus()
        Return f
    End Function

    ''' <summary>Per item Space, the item, its quantity and Enter, then Ctrl+S and Save.</summary>
    Private Shared Function KeyLines(f As transactionform, qty As String, ParamArray items() As String) As transactionform
        For Each item In items
            ProgramHost.PressKey(f.DGV, Keys.Space)
            Dim il = newItemListForm(ifIndex)
            JobsMastersTests.SeekRow(il.DGV, "billname", item)
            ProgramHost.PressKey(il.DGV, Keys.Enter)
            f.txtItemQty.Text = qty
            EnterToGrid(f, "")
        Next
        ProgramHost.TypeKey(f.DGV, ChrW(19))
        Assert.True(f.panelSave.Visible, String.Join(" | ", ProgramHost.Dialogs))
        f.btnSaveBill.PerformClick()
        ProgramHost.WaitFor(Function() f.Enabled AndAlso Not ProgramHost.Forms.pleasewaitform.Visible, "the save")
        Return f
    End Function

    ''' <summary>Quit on the print panel (the entry is cleared for the next bill, its kept lines too), then the entry is closed.</summary>
    Friend Shared Sub QuitEntry(f As transactionform)
        If f.panelPrint.Visible Then f.But_Quit.PerformClick()
        CloseEntry(f)
    End Sub

    Friend Shared Function Bill(type As String, party As String) As DataTable
        Return Rows("select m.vcn, m.voucher, m.status, m.final, m.amountt from mdis m, ledgername l where l.id=m.codep and m.type=? and l.lname=?", type, party)
    End Function

    Private Shared Function Lines(t As DataTable) As String()
        Return t.Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r.ItemArray)).ToArray()
    End Function

    ' A credit sale of 2 F1 SOAP at 150 and 2 F1 OIL at 90, 5% GST, keyed from the menu, with sale bills rounded up
    ' to the next whole amount: the net, 504.00, is whole already, so nothing is added.
    <Fact>
    Public Sub SaleBill_TwoItems_WritesBillStockVouchersAndPending()
        ProgramHost.RunDayFirst(Sub()
                                    MakeData()
                                    ' SetUps > Transaction: round-off of sale bills "U" (up).
                                    Dim oldRound = Setting.RoundOffSalesIssue
                                    Setting.RoundOffSalesIssue = "U"
                                    Dim f As transactionform = Nothing
                                    Try
                                        Dim oil = Function() Val(Rows("select balance from items where billname='F1 OIL'").Rows(0)(0).ToString())
                                        Dim oilBefore = oil()
                                        f = KeyBill("newsalesmenu", "S", "F1 RAM STORES", "", "2", "F1 SOAP", "F1 OIL")
                                        Dim m = Bill("S", "F1 RAM STORES")
                                        Assert.Equal({"CREDIT 504 480"}, Lines(m.DefaultView.ToTable(False, "status", "final", "amountt")))
                                        Assert.Equal("0.00", f.txtRoundOff.Text)
                                        Dim v = m.Rows(0)("voucher")
                                        ' Item lines (dis) and each item's stock down by 2.
                                        Assert.Equal({"F1 OIL 2 189", "F1 SOAP 2 315"}, Lines(Rows("select i.billname, d.qty, d.amount from dis d, items i where i.code=d.code and d.voucher=? order by i.billname", v)))
                                        ProgramHost.WaitFor(Function() oil() = oilBefore - 2, "the stock worker")
                                        ' Ledger postings: party Dr 504, sales Cr 480, output tax Cr 24.
                                        Assert.Equal({"Dr 504", "Cr 480", "Cr 24"}, Lines(Rows("select cd, debit + credit from vouchers where voucher=? order by 2 desc", v)))
                                        ' The party's open bill.
                                        ProgramHost.WaitFor(Function() Rows("select balance from pendings where voucher=?", v).Rows.Count = 1, "the outstanding worker")
                                        Assert.True(f.panelPrint.Visible)
                                    Finally
                                        Setting.RoundOffSalesIssue = oldRound
                                        If f IsNot Nothing Then QuitEntry(f)
                                    End Try
                                End Sub)
    End Sub

    ' Modify Sales lists the bill; Enter reopens it, Modify, Space on its line, quantity 3,
    ' Ctrl+S and Save write it again under the same voucher.
    <Fact>
    Public Sub SaleBill_ReopenedAndModified()
        ProgramHost.RunDayFirst(Sub()
                                    MakeData()
                                    QuitEntry(KeyBill("newsalesmenu", "S", "F3 HARI STORES", "", "2", "F1 SOAP"))
                                    Dim before = Bill("S", "F3 HARI STORES")
                                    Assert.Equal({"315"}, Lines(before.DefaultView.ToTable(False, "final")))
                                    ' SetUps > Transaction: the number column's width, as the setup screen leaves it.
                                    ' Users > Powers: sale bills may be modified and their lines edited (a new login's day
                                    ' limit is empty, read as 0 days).
                                    Dim oldDays = UserPower.SaleBillModifyUptoDays, oldEdit = UserPower.EditItemAfterEntry
                                    UserPower.SaleBillModifyUptoDays = "999" : UserPower.EditItemAfterEntry = "Y"
                                    Dim l = SaleBillsList(before.Rows(0)("vcn").ToString())
                                    ProgramHost.PressKey(l.DGV, Keys.Enter)
                                    Dim f = newTranForm(TFindex)
                                    Assert.Equal("F3 HARI STORES", f.txtBillToName.Text)
                                    f.btnModifyTransaction.PerformClick()
                                    f.DGV.CurrentCell = f.DGV.Rows(0).Cells(f.DGV.Columns.Cast(Of DataGridViewColumn).First(Function(c) c.Visible).Index)
                                    ProgramHost.PressKey(f.DGV, Keys.Space)
                                    f.txtItemQty.Text = "3"
                                    EnterToGrid(f, "")
                                    ProgramHost.TypeKey(f.DGV, ChrW(19))
                                    f.btnSaveBill.PerformClick()
                                    ProgramHost.WaitFor(Function() f.IsDisposed OrElse (f.Enabled AndAlso Not ProgramHost.Forms.pleasewaitform.Visible), "the save")
                                    Dim after = Bill("S", "F3 HARI STORES")
                                    Assert.Equal({before.Rows(0)("voucher").ToString() & " 472.5"}, Lines(after.DefaultView.ToTable(False, "voucher", "final")))
                                    Dim v = after.Rows(0)("voucher")
                                    Assert.Equal({"3 472.5"}, Lines(Rows("select qty, amount from dis where voucher=?", v)))
                                    ' The postings rewritten once: party Dr 472.5, sales Cr 450, tax Cr 22.5.
                                    Assert.Equal({"Dr 472.5", "Cr 450", "Cr 22.5"}, Lines(Rows("select cd, debit + credit from vouchers where voucher=? order by 2 desc", v)))
                                    If Not f.IsDisposed Then QuitEntry(f)
                                    CloseList(l)
                                    UserPower.SaleBillModifyUptoDays = oldDays : UserPower.EditItemAfterEntry = oldEdit
                                End Sub)
    End Sub

    ''' <summary>Modify Sale Bills (or the modify list menu given) on today's bills, the bill found by typing its number in the list (it finds by number first).</summary>
    Private Shared Function SaleBillsList(vcn As String, Optional menu As String = "modifysalesmenu") As modifyTransactionform
        ' SetUps > Transaction: the number column's width, as the setup screen leaves it.
        Setting.WidthNumberModifyTran = "256"
        ProgramHost.ClickMenu(menu)
        Dim l = modTranForm(mTFind)
        l.txtDateFrom.Text = Format(Today, "dd-MM-yyyy") : l.txtDateTo.Text = l.txtDateFrom.Text
        l.btnAccept.PerformClick()
        ProgramHost.WaitFor(Function() l.Enabled, "the bill list")
        For Each c In vcn
            ProgramHost.TypeKey(l.DGV, c)
        Next
        Assert.Equal(vcn, l.DGV.CurrentRow.Cells("vcn").Value & "")
        Return l
    End Function

    ''' <summary>Esc on the list: it closes and gives the desktop back (its period panel's Cancel is hidden by then).</summary>
    Private Shared Sub CloseList(l As modifyTransactionform)
        ' Mono validates every box of a closing form, the list's empty report dates too.
        l.AutoValidate = AutoValidate.Disable
        ProgramHost.PressKey(l.DGV, Keys.Escape)
    End Sub

    ' Modify Sale Bills, its Report command: the Dispatch Summary ordered by Party, then by Station, on a day without
    ' bills says "No record found", as in date order. Before the mend the bills' query sorted on the party master (l),
    ' which it did not join, and failed.
    <Fact>
    Public Sub SaleBillsList_DispatchSummaryByPartyOrStation_RunsItsQuery()
        ProgramHost.RunDayFirst(Sub()
                                    Dim empty = Format(If(Today = financialyearto, financialyearfrom, financialyearto), "dd-MM-yyyy")
                                    ProgramHost.ClickMenu("modifysalesmenu")
                                    Dim l = modTranForm(mTFind)
                                    l.txtDateFrom.Text = Format(Today, "dd-MM-yyyy") : l.txtDateTo.Text = l.txtDateFrom.Text
                                    l.btnAccept.PerformClick()
                                    ProgramHost.WaitFor(Function() l.Enabled, "the bill list")
                                    For Each order In {"Party", "Station"}
                                        ProgramHost.Raise(l.pbReport, "OnClick", EventArgs.Empty)
                                        l.txtRepDateFrom.Text = empty : l.txtRepDateTo.Text = empty
                                        l.txtFormatReport.Text = "Dispatch Summary"
                                        l.txtOrderReport.Text = order
                                        Dim before = ProgramHost.Dialogs.Count
                                        l.btnPreviewReport.PerformClick()
                                        Assert.Equal({"No record found"}, ProgramHost.Dialogs.Skip(before))
                                    Next
                                    l.AutoValidate = AutoValidate.Disable
                                    l.btnCancel.PerformClick()
                                End Sub)
    End Sub

    ' SetUps' log book of modifications (LogBook "M"): a new sale bill, keyed and saved, writes no "Modify" row; reopened
    ' from Modify Sale Bills and saved again, it writes its two (the bill as saved, "Last", and as it was, "Prev").
    <Fact>
    Public Sub LogBookOfModifications_NoneForANewBill_TwoForAModifiedOne()
        ProgramHost.RunDayFirst(Sub()
                                    MakeData()
                                    JobsMastersTests.AddLedger("F3 LOG STORES", "SUNDRY DEBTORS", Sub(a) a.txtCity.Text = "PUNE")
                                    Dim since = Val(JetTestDb.Scalar(connectionStringLogin, "select max(sno) from userlog") & "")
                                    Dim modifyRows = Function() JetTestDb.Table(connectionStringLogin, "select misc2, tranNo, tranParty from userlog where sno>? and [type]=? order by sno", since, EncryptData("Modify")).Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r.ItemArray.Select(Function(v) DecryptData(v & "")))).ToArray()
                                    Dim old = {Setting.LogBook, UserPower.SaleBillModifyUptoDays}
                                    Setting.LogBook = "M" : UserPower.SaleBillModifyUptoDays = "999"
                                    Try
                                        QuitEntry(KeyBill("newsalesmenu", "S", "F3 LOG STORES", "", "1", "F1 SOAP"))
                                        Assert.Empty(modifyRows())
                                        Dim vcn = Bill("S", "F3 LOG STORES").Rows(0)("vcn").ToString()
                                        Dim l = SaleBillsList(vcn)
                                        Try
                                            ProgramHost.PressKey(l.DGV, Keys.Enter)
                                            Dim f = newTranForm(TFindex)
                                            f.btnModifyTransaction.PerformClick()
                                            ProgramHost.TypeKey(f.DGV, ChrW(19))
                                            f.btnSaveBill.PerformClick()
                                            ProgramHost.WaitFor(Function() f.IsDisposed OrElse (f.Enabled AndAlso Not ProgramHost.Forms.pleasewaitform.Visible), "the save")
                                            If Not f.IsDisposed Then QuitEntry(f)
                                        Finally
                                            CloseList(l)
                                        End Try
                                        Assert.Equal({"Last " & vcn & " F3 LOG STORES, PUNE", "Prev " & vcn & " F3 LOG STORES, PUNE"}, modifyRows())
                                    Finally
                                        Setting.LogBook = old(0) : UserPower.SaleBillModifyUptoDays = old(1)
                                    End Try
                                End Sub)
    End Sub

    ' Modify Sale Bills' command bar: each label clicked opens what its key opens, and that screen's
    ' Esc (or Cancel, Exit) gives the list back.
    <Fact>
    Public Sub SaleBillsList_CommandLabelsRunTheirKeys()
        ProgramHost.RunDayFirst(Sub()
                                    MakeData()
                                    If Bill("S", "F6 DEV STORES").Rows.Count = 0 Then QuitEntry(KeyBill("newsalesmenu", "S", "F6 DEV STORES", "", "1", "F1 SOAP"))
                                    Dim l = SaleBillsList(Bill("S", "F6 DEV STORES").Rows(0)("vcn").ToString())
                                    Dim click = Sub(label As Label, opened As Func(Of Boolean), back As Action)
                                                    ProgramHost.Raise(label, "OnClick", EventArgs.Empty)
                                                    Assert.True(opened(), label.Text & ": " & String.Join(" | ", ProgramHost.Dialogs))
                                                    back()
                                                    Assert.True(l.Enabled AndAlso l.DGV.Enabled, label.Text & " gave the list back")
                                                    Assert.False(ProgramHost.Forms.pleasewaitform.Visible, label.Text & " left its wait notice")
                                                End Sub
                                    Try
                                        click(l.LblFilterCmd, Function() l.panelFilter.Visible, Sub() ProgramHost.PressKey(l.txtFiltDateFrom, Keys.Escape))
                                        click(l.LblRportCmd, Function() l.panelControlReport.Visible, Sub() l.btnCancelReort.PerformClick())
                                        click(l.LblPrintCmd, Function() l.panelMultiPrint.Visible, Sub() ProgramHost.PressKey(l.txtMultiPrint, Keys.Escape))
                                        click(l.LblExportCmd, Function() l.panelMenu.Visible, Sub() ProgramHost.PressKey(l.btnPrintLabel, Keys.Escape))
                                        click(l.LblLedgerCmd, Function() newSelectPeriodForm(spIndex).Visible AndAlso newSelectPeriodForm(spIndex).myLedgerName = "F6 DEV STORES",
                                              Sub() newSelectPeriodForm(spIndex).btnCancel.PerformClick())
                                        Dim outs = OutIndex
                                        click(l.LblOutstandingCmd, Function() OutIndex = outs + 1 AndAlso newOutStandingForm(OutIndex).Visible,
                                              Sub()
                                                  ' The list fills on a worker: Esc once it is filled.
                                                  ProgramHost.WaitFor(Function() newOutStandingForm(OutIndex).Enabled AndAlso Not ProgramHost.Forms.pleasewaitform.Visible, "the party's open bills")
                                                  ProgramHost.PressKey(newOutStandingForm(OutIndex).DGV, Keys.Escape)
                                              End Sub)
                                        click(l.LblModifyPartyCmd, Function() ProgramHost.Forms.addledgerform.txtLName.Text = "F6 DEV STORES",
                                              Sub() ProgramHost.TypeKey(ProgramHost.Forms.addledgerform.txtLName, ChrW(27)))
                                        click(l.LblTransportCmd, Function() ProgramHost.Forms.transaction_OtherDetailform.Visible,
                                              Sub() ProgramHost.Forms.transaction_OtherDetailform.btnExit.PerformClick())
                                        click(l.LblModifyCmd, Function() newTranForm(TFindex).Visible AndAlso newTranForm(TFindex).txtBillToName.Text = "F6 DEV STORES",
                                              Sub() ProgramHost.TypeKey(newTranForm(TFindex).btnModifyExitTransaction, ChrW(27)))
                                    Finally
                                        CloseList(l)
                                    End Try
                                End Sub)
    End Sub

    ' On a new sale bill "*" on the grid opens the line's sale/return list, Esc gives the grid back;
    ' on its print panel F opens the format list, Enter takes it to PRINT. Reopened from Modify Sale
    ' Bills, the modify bar changes one field each: status (space, Enter), number, date, party (the
    ' ledger list), each confirmed and saved.
    <Fact>
    Public Sub SaleBill_ModifyBarChangesOneFieldEach()
        ProgramHost.RunDayFirst(Sub()
                                    MakeData()
                                    Dim f = KeyParty("newsalesmenu", "S", "F7 NAVIN STORES", "")
                                    EnterToGrid(f, "")
                                    ProgramHost.TypeKey(f.DGV, "*"c)
                                    Assert.True(f.cmbReturn.Visible)
                                    ProgramHost.PressKey(f.cmbReturn, Keys.Escape)
                                    Assert.False(f.cmbReturn.Visible)
                                    Assert.Same(f.DGV, Focused())
                                    KeyLines(f, "1", "F1 SOAP")
                                    ProgramHost.TypeKey(f.But_Print, "F"c)
                                    Assert.Same(f.cmbFormat, Focused())
                                    ProgramHost.PressKey(f.cmbFormat, Keys.Enter)
                                    Assert.Same(f.But_Print, Focused())
                                    QuitEntry(f)
                                    Dim bill = Rows("select m.vcn, m.voucher from mdis m, ledgername l where l.id=m.codep and m.type='S' and l.lname=?", "F7 NAVIN STORES").Rows(0)
                                    Dim v = bill("voucher"), no = "9" & bill("vcn").ToString()
                                    Dim l = SaleBillsList(bill("vcn").ToString())
                                    Try
                                        ProgramHost.PressKey(l.DGV, Keys.Enter)
                                        f = newTranForm(TFindex)
                                        f.btnModifyStatusTransaction.PerformClick()
                                        ProgramHost.TypeKey(f.txtStatus, " "c)
                                        ProgramHost.TypeKey(f.txtStatus, ChrW(13))
                                        ProgramHost.WaitFor(Function() Rows("select status from mdis where voucher=?", v).Rows(0)(0).ToString() = "CASH", "the status")
                                        f.btnModifyBillNoTransaction.PerformClick()
                                        f.txtBillNo.Text = no
                                        ProgramHost.TypeKey(f.txtBillNo, ChrW(13))
                                        f.btnModifyDateTransaction.PerformClick()
                                        f.txtBillDate.Text = Format(Today.AddDays(-1), "dd-MM-yyyy")
                                        ProgramHost.PressKey(f.txtBillDate, Keys.Enter)
                                        f.btnModifyPartyTransaction.PerformClick()
                                        ProgramHost.TypeKey(f.txtBillToName, "F"c)
                                        Dim p = newLedgerForm(ledIndex)
                                        p.lblSearch.Text = "F1 RAM STORES" : p.DirectSerch()
                                        ProgramHost.PressKey(p.DGV, Keys.Enter)
                                        ProgramHost.TypeKey(f.txtBillToName, ChrW(13))
                                        ProgramHost.WaitFor(Function() Rows("select l.lname from mdis m, ledgername l where l.id=m.codep and m.voucher=?", v).Rows(0)(0).ToString() = "F1 RAM STORES", "the party")
                                        Assert.Equal({"CASH " & no & " " & Format(Today.AddDays(-1), "dd-MM-yyyy")}, Rows("select status, vcn, [date] from mdis where voucher=?", v).Rows.Cast(Of DataRow).Select(Function(r) r(0) & " " & r(1) & " " & Format(r(2), "dd-MM-yyyy")).ToArray())
                                        Assert.True(f.panelModify.Enabled, String.Join(" | ", ProgramHost.Dialogs))
                                        ProgramHost.TypeKey(f.btnModifyExitTransaction, ChrW(27))
                                    Finally
                                        CloseList(l)
                                    End Try
                                End Sub)
    End Sub

    ' The import/export panel (Ctrl+C on the grid): a sale bill reopened and exported to its file
    ' (Export, the file's name), then a new bill of the party takes it (Import, the file, Enter on the
    ' match-by and show boxes, its item mapped): saved, its lines are the exported bill's.
    <Fact>
    Public Sub SaleBill_ExportedAndImportedIntoANewBill()
        ProgramHost.RunDayFirst(Sub()
                                    MakeData()
                                    QuitEntry(KeyBill("newsalesmenu", "S", "F8 ASHOK STORES", "", "3", "F1 SOAP"))
                                    Dim first = Bill("S", "F8 ASHOK STORES").Rows(0)
                                    Dim oldDays = UserPower.SaleBillModifyUptoDays
                                    UserPower.SaleBillModifyUptoDays = "999"
                                    Dim l = SaleBillsList(first("vcn").ToString())
                                    Dim file = IO.Path.Combine(My.Application.Info.DirectoryPath, "Exports", "F8BILL.wvs")
                                    Try
                                        ProgramHost.PressKey(l.DGV, Keys.Enter)
                                        Dim f = newTranForm(TFindex)
                                        f.btnModifyTransaction.PerformClick()
                                        ProgramHost.TypeKey(f.DGV, ChrW(3))
                                        Assert.Same(f.btnExportTran, Focused())
                                        JobsExportsTests.AnswerInputBox("File Name", "F8BILL")
                                        f.btnExportTran.PerformClick()
                                        Assert.True(IO.File.Exists(file), String.Join(" | ", ProgramHost.Dialogs))
                                        Assert.Same(f.DGV, Focused())
                                        ProgramHost.TypeKey(f.DGV, ChrW(19))
                                        f.btnSaveBill.PerformClick()
                                        ProgramHost.WaitFor(Function() f.IsDisposed OrElse (f.Enabled AndAlso Not ProgramHost.Forms.pleasewaitform.Visible), "the save")
                                        If Not f.IsDisposed Then QuitEntry(f)
                                    Finally
                                        CloseList(l)
                                        UserPower.SaleBillModifyUptoDays = oldDays
                                    End Try
                                    Dim n = KeyParty("newsalesmenu", "S", "F8 ASHOK STORES", "")
                                    Try
                                        EnterToGrid(n, "")
                                        ProgramHost.TypeKey(n.DGV, ChrW(3))
                                        Assert.Same(n.btnImportTran, Focused())
                                        JobsYearTests.AnswerFileDialog(file)
                                        n.btnImportTran.PerformClick()
                                        Assert.Same(n.txtImportBase, Focused())
                                        ProgramHost.PressKey(n.txtImportBase, Keys.Enter)
                                        ProgramHost.PressKey(n.txtImportShow, Keys.Enter)
                                        ProgramHost.PressKey(ProgramHost.Forms.MapItemForm.DGV, Keys.Enter)
                                        JobsMastersTests.SeekRow(newItemListForm(ifIndex).DGV, "billname", "F1 SOAP")
                                        ProgramHost.PressKey(newItemListForm(ifIndex).DGV, Keys.Enter)
                                        ProgramHost.Forms.MapItemForm.btnSave.PerformClick()
                                        ProgramHost.WaitFor(Function() n.Enabled AndAlso Not ProgramHost.Forms.pleasewaitform.Visible, "the import")
                                        ProgramHost.TypeKey(n.DGV, ChrW(19))
                                        Assert.True(n.panelSave.Visible, String.Join(" | ", ProgramHost.Dialogs))
                                        n.btnSaveBill.PerformClick()
                                        ProgramHost.WaitFor(Function() n.Enabled AndAlso Not ProgramHost.Forms.pleasewaitform.Visible, "the save")
                                        Dim bills = Bill("S", "F8 ASHOK STORES")
                                        Assert.Equal(2, bills.Rows.Count)
                                        Dim v = bills.Rows.Cast(Of DataRow).Single(Function(r) Not r("voucher").Equals(first("voucher")))("voucher")
                                        Assert.Equal({"F1 SOAP 3 472.5"}, Lines(Rows("select i.billname, d.qty, d.amount from dis d, items i where i.code=d.code and d.voucher=?", v)))
                                    Finally
                                        QuitEntry(n)
                                    End Try
                                End Sub)
    End Sub

    ' F1 with SetUps' item-wise test report on (TestReportItemWise "A"): each line of a two-line sale
    ' bill opens its report as the rate's Enter is pressed; its boxes are keyed and walked with Enter,
    ' the last one saves it with the line, and the bill's save writes both. Reopened from Modify Sale
    ' Bills, Ctrl+E on a line shows its report again.
    <Fact>
    Public Sub SaleBill_ItemWiseTestReportPerLine()
        ProgramHost.RunDayFirst(Sub()
                                    MakeData()
                                    ' SetUps: the rate is asked after the quantity, no item or volume discount (the rate's
                                    ' Enter opens the report), no automatic remark (the report's close saves the line).
                                    Dim old = {Setting.TestReportItemWise, Setting.WaitAfterQty, Setting.ItemDisc, Setting.VolumeDisAsk, Setting.AutoRemark, UserPower.SaleBillModifyUptoDays}
                                    Setting.TestReportItemWise = "A" : Setting.WaitAfterQty = "A" : Setting.ItemDisc = "N" : Setting.VolumeDisAsk = "N" : Setting.AutoRemark = "N"
                                    UserPower.SaleBillModifyUptoDays = "999"
                                    Try
                                        Dim f = KeyParty("newsalesmenu", "S", "F10 KIRAN STORES", "")
                                        EnterToGrid(f, "")
                                        For n = 1 To 2
                                            ProgramHost.PressKey(f.DGV, Keys.Space)
                                            JobsMastersTests.SeekRow(newItemListForm(ifIndex).DGV, "billname", If(n = 1, "F1 SOAP", "F1 OIL"))
                                            ProgramHost.PressKey(newItemListForm(ifIndex).DGV, Keys.Enter)
                                            f.txtItemQty.Text = "1"
                                            Dim reports = ITRindex
                                            Dim seen As New List(Of String)
                                            For i = 1 To 8
                                                Dim c = Focused()
                                                seen.Add(c?.Name)
                                                If c Is Nothing OrElse ITRindex > reports Then Exit For
                                                ProgramHost.PressKey(c, Keys.Enter)
                                                If Focused() Is c AndAlso ITRindex = reports Then ProgramHost.TypeKey(c, ChrW(13))
                                            Next
                                            Assert.True(ITRindex > reports, "no report: " & String.Join(",", seen) & " " & String.Join(" | ", ProgramHost.Dialogs))
                                            Dim r = newTestReportWiseForm(ITRindex)
                                            Dim keyed As New Dictionary(Of String, String) From {{"txtRep1Info1", "PH 7." & n}, {"txtTpt", "F10 ROADWAYS"}, {"txtGRno", "GR" & n},
                                                {"txtGrDate", Format(Today, "dd-MM-yyyy")}, {"txtLori", "MH12"}, {"txtCases", CStr(n)}, {"txtPack", "BOX"}, {"txtMarka", "M" & n}}
                                            For i = 1 To 40
                                                Dim c = r.ActiveControl
                                                Do While TypeOf c Is ContainerControl
                                                    c = CType(c, ContainerControl).ActiveControl
                                                Loop
                                                If r.IsDisposed OrElse c Is Nothing Then Exit For
                                                If keyed.ContainsKey(c.Name) Then c.Text = keyed(c.Name)
                                                ProgramHost.PressKey(c, Keys.Enter)
                                            Next
                                            Assert.True(r.IsDisposed, "line " & n & ": " & String.Join(" | ", ProgramHost.Dialogs))
                                            EnterToGrid(f, "")
                                        Next
                                        ProgramHost.TypeKey(f.DGV, ChrW(19))
                                        f.btnSaveBill.PerformClick()
                                        ProgramHost.WaitFor(Function() f.Enabled AndAlso Not ProgramHost.Forms.pleasewaitform.Visible, "the save")
                                        QuitEntry(f)
                                        Dim b = Bill("S", "F10 KIRAN STORES").Rows(0)
                                        Assert.Equal({"1 PH 7.1 F10 ROADWAYS GR1 MH12 1 BOX M1", "2 PH 7.2 F10 ROADWAYS GR2 MH12 2 BOX M2"},
                                                     Lines(Rows("select srno, info1, tpt, grno, lori, cases, packing, marka from suptDis where voucher=? order by srno", b("voucher"))))
                                        Dim l = SaleBillsList(b("vcn").ToString())
                                        Try
                                            ProgramHost.PressKey(l.DGV, Keys.Enter)
                                            f = newTranForm(TFindex)
                                            f.btnModifyTransaction.PerformClick()
                                            JobsMastersTests.SeekRow(f.DGV, "billname", "F1 OIL")
                                            ProgramHost.TypeKey(f.DGV, ChrW(5))
                                            Dim r = newTestReportWiseForm(ITRindex)
                                            Assert.Equal({"1 Report", "PH 7.2", "GR2", "M2"}, {r.txtReportType.Text, r.txtRep1Info1.Text, r.txtGRno.Text, r.txtMarka.Text})
                                            ProgramHost.PressKey(r.txtReportType, Keys.Escape)
                                            Assert.True(r.IsDisposed)
                                            ProgramHost.TypeKey(f.btnModifyExitTransaction, ChrW(27))
                                        Finally
                                            CloseList(l)
                                        End Try
                                    Finally
                                        Setting.TestReportItemWise = old(0) : Setting.WaitAfterQty = old(1) : Setting.ItemDisc = old(2) : Setting.VolumeDisAsk = old(3) : Setting.AutoRemark = old(4) : UserPower.SaleBillModifyUptoDays = old(5)
                                    End Try
                                End Sub)
    End Sub

    ' A sale bill's other details: Ctrl+T on the bill in Modify Sale Bills shows them locked; Modify
    ' opens the boxes, Enter walks them (due days, transport, G.R. no. and date, order no., dispatch
    ' time keyed), past the last one Modify saves them with the bill. Reopened they show again; Exit
    ' leaves without saving.
    <Fact>
    Public Sub SaleBill_OtherDetailsSavedAndShownAgain()
        ProgramHost.RunDayFirst(Sub()
                                    MakeData()
                                    QuitEntry(KeyBill("newsalesmenu", "S", "F6 DEV STORES", "", "1", "F1 SOAP"))
                                    Dim vcn = Bill("S", "F6 DEV STORES").Rows(0)("vcn").ToString()
                                    Dim saved = "15 F6 ROADWAYS GR77 ORD9 10:30"
                                    Dim details = "select duedays, transport, lrno, orn, remodate from mdis where type='S' and vcn=?"
                                    Dim gr = Format(Today.AddDays(-1), "dd-MM-yyyy"), due = Format(Today.AddDays(15), "dd-MM-yyyy")
                                    Dim l = SaleBillsList(vcn)
                                    Try
                                        ProgramHost.TypeKey(l.DGV, ChrW(20))
                                        Dim d = ProgramHost.Forms.transaction_OtherDetailform
                                        Assert.False(d.panelMain.Enabled)
                                        d.btnModify.PerformClick()
                                        Dim keyed As New Dictionary(Of Control, String) From {{d.txtDueDays, "15"}, {d.txtTransport, "F6 ROADWAYS"}, {d.txtGrNo, "GR77"}, {d.txtGrDate, gr}, {d.txtOrderNo, "ORD9"}, {d.txtDispTime, "10:30"}}
                                        For i = 1 To 30
                                            Dim c = Focused()
                                            If c Is Nothing OrElse c Is d.btnModify Then Exit For
                                            If keyed.ContainsKey(c) Then c.Text = keyed(c)
                                            ProgramHost.PressKey(c, Keys.Enter)
                                        Next
                                        Assert.Same(d.btnModify, Focused())
                                        Assert.Equal(due, d.txtDueDate.Text)
                                        ProgramHost.Dialogs.Clear()
                                        d.btnModify.PerformClick()
                                        Assert.True(d.IsDisposed AndAlso l.Enabled AndAlso ProgramHost.Dialogs.Count = 0, String.Join(" | ", ProgramHost.Dialogs))
                                        Assert.Equal({saved}, Lines(Rows(details, vcn)))
                                        Assert.Equal(gr, Format(Rows("select lrda from mdis where type='S' and vcn=?", vcn).Rows(0)(0), "dd-MM-yyyy"))
                                        ' Reopened: shown again; a change left with Exit is not saved.
                                        ProgramHost.TypeKey(l.DGV, ChrW(20))
                                        d = ProgramHost.Forms.transaction_OtherDetailform
                                        Assert.Equal({"F6 ROADWAYS", "GR77", gr, due}, {d.txtTransport.Text, d.txtGrNo.Text, d.txtGrDate.Text, d.txtDueDate.Text})
                                        d.btnModify.PerformClick()
                                        d.txtTransport.Text = "F6 OTHER"
                                        d.btnExit.PerformClick()
                                        Assert.True(l.Enabled)
                                        Assert.Equal({saved}, Lines(Rows(details, vcn)))
                                    Finally
                                        CloseList(l)
                                    End Try
                                End Sub)
    End Sub

    ''' <summary>
    ''' SetUps > Formats (the branch behind its provider password, as JobsExportsTests opens it): a new
    ''' INVOICE format printed as D.M.P. whose items part has the name and rate, then O (DEFAULT SETUPS),
    ''' "Sale BILL", Enter and the format, Enter: the sale bill's print format. Returns the old default.
    ''' </summary>
    Private Shared Function DmpSaleFormat(name As String) As String
        Dim c = JobsExportsTests.NewFormat(Keys.A, name)
        JobsExportsTests.PageSettings(c, New Dictionary(Of Integer, String) From {{33, "Y"}})
        Dim ed = JobsExportsTests.PartLines(c, "C", {"DT1(0,20,[BI_PROD.20])", "DT2(22,8,[BI_RATE.8.2])"})
        ProgramHost.TypeKey(ed.RichTextBox1, ChrW(19))
        JobsExportsTests.CloseFormats(c)
        Dim old = Rows("select frmname from mdoc where frmtype='DEFAULT' and sno=1").Rows(0)(0) & ""
        With ProgramHost.Forms
            unloadframe()
            .ShadowForm.Close() : .mainform.Enabled = False : .ShadowForm.Show() : .ShadowForm.ShadoAlign(.FormatTypeForm)
            ProgramHost.PressKey(.FormatTypeForm.DGV, Keys.O)
            Dim d = .DefaultFormatNameForm
            d.txtSearch.Text = "Sale BILL"
            ProgramHost.PressKey(d.txtSearch, Keys.Enter)
            JobsMastersTests.SeekRow(d.DGV, "sno", "1")
            ProgramHost.PressKey(d.DGV, Keys.Enter)
            ' Mono's grid moves to the next row after the handled Enter (.NET does not): back to the row.
            JobsMastersTests.SeekRow(d.DGV, "sno", "1")
            JobsMastersTests.SeekRow(d.DGVNames, "frmname", name)
            ProgramHost.PressKey(d.DGVNames, Keys.Enter)
            ProgramHost.PressKey(d.DGV, Keys.Escape)
        End With
        Return old
    End Function

    ' The saved bill printed to preview from its own print panel (View), in a D.M.P. format
    ' made for it: the preview's text lines carry the items.
    <Fact>
    Public Sub SaleBill_PrintedToPreview()
        ProgramHost.RunDayFirst(Sub()
                                    MakeData()
                                    Dim old = DmpSaleFormat("F DMP BILL")
                                    Assert.Equal("F DMP BILL", Rows("select frmname from mdoc where frmtype='DEFAULT' and sno=1").Rows(0)(0))
                                    Dim f = KeyBill("newsalesmenu", "S", "F1 RAM STORES", "", "1", "F1 SOAP", "F1 OIL")
                                    Try
                                        Assert.True(f.panelPrint.Visible)
                                        ProgramHost.Dialogs.Clear()
                                        f.But_View.PerformClick()
                                        Dim pv = ProgramHost.Forms.PrintPriviewForm
                                        Assert.True(pv.Visible, String.Join(" | ", ProgramHost.Dialogs))
                                        Assert.Equal("D.M.P.", pv.printerType)
                                        Dim text = pv.DGV.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("field").Value)).ToList()
                                        ' Each item line: the name in 20 places, the rate from place 22.
                                        Assert.Contains("F1 SOAP".PadRight(22) & "150.00", text)
                                        Assert.Contains("F1 OIL".PadRight(22) & "90.00", text)
                                        ProgramHost.PressKey(pv, Keys.Escape)
                                    Finally
                                        ' Escape on the preview gives the bill back to its entry, which has closed after the print.
                                        If Not f.IsDisposed Then QuitEntry(f)
                                        JetTestDb.Run(connectionString, "update mdoc set frmname=? where frmtype='DEFAULT' and sno=1", old)
                                        DataTable_MDOC()
                                    End Try
                                End Sub)
    End Sub

    ' The QR code for the laser bills, read from a picture that holds none (a blank one): the user is told and the
    ' current code stays (before the mend the decoder threw on the missing result).
    <Fact>
    Public Sub QrCodeDecoder_PictureWithoutACode_KeepsTheCurrentCode()
        ProgramHost.Run(Sub()
                            Dim png = IO.Path.Combine(My.Application.Info.DirectoryPath, "Temp", "F-noqr.png")
                            Using bmp As New Drawing.Bitmap(200, 200), g = Drawing.Graphics.FromImage(bmp)
                                g.Clear(Drawing.Color.White)
                                bmp.Save(png, Drawing.Imaging.ImageFormat.Png)
                            End Using
                            Dim old = MyQrCodeString
                            MyQrCodeString = "upi://pay?pa=f-shop@bank"
                            Try
                                ProgramHost.Dialogs.Clear()
                                Assert.Equal("upi://pay?pa=f-shop@bank", QrCode_Decoder(png))
                                Assert.Equal({"No QR code found in the picture"}, ProgramHost.Dialogs.ToArray())
                            Finally
                                MyQrCodeString = old
                            End Try
                        End Sub)
    End Sub

    ' A purchase bill: the supplier's own number, 10 F1 SOAP at the purchase rate 100.
    <Fact>
    Public Sub PurchaseBill_IsSavedUnderTheSuppliersNumber()
        ProgramHost.RunDayFirst(Sub()
                                    MakeData()
                                    Dim f = KeyBill("newPurchaseMenu", "P", "F4 SHYAM SUPPLIERS", "F4P1", "10", "F1 SOAP")
                                    Try
                                        Dim m = Bill("P", "F4 SHYAM SUPPLIERS")
                                        Assert.Equal({"F4P1 1050"}, Lines(m.DefaultView.ToTable(False, "vcn", "final")))
                                        Assert.Equal({"10"}, Lines(Rows("select qty from dis where voucher=?", m.Rows(0)("voucher"))))
                                    Finally
                                        QuitEntry(f)
                                    End Try
                                End Sub)
    End Sub

    ' Stock kept store-wise (SetUps: 6 stores) and the user's store F (Users > Powers): a purchase of 10 F4 TALC keyed and
    ' saved; the stock worker's rebuild puts the 10 in store F (none in store A).
    <Fact>
    Public Sub PurchaseBill_InTheUsersStore_StockLandsInThatStore()
        ProgramHost.RunDayFirst(Sub()
                                    MakeData()
                                    JobsMastersTests.AddLedger("F4 STORE SUPPLIERS", "SUNDRY CREDITORS", Sub(a) a.txtCity.Text = "PUNE")
                                    CreateItem("F4 TALC", "F4 TALC", 80, 60, 40, "T", 5, "F1 GROUP", "3304")
                                    JetTestDb.Run(connectionString, "update items set schh='No', narco='No', schh1='No' where billname=?", "F4 TALC")
                                    DataTable_Items(0, "")
                                    Dim old = {Setting.Store, UserPower.Godwon}
                                    Setting.Store = "06" : UserPower.Godwon = "F"
                                    Try
                                        QuitEntry(KeyBill("newPurchaseMenu", "P", "F4 STORE SUPPLIERS", "F4P2", "10", "F4 TALC"))
                                        ' The balance is the rebuild's last step.
                                        ProgramHost.WaitFor(Function() Rows("select balance from items where billname='F4 TALC'").Rows(0)(0).ToString() = "10", "the stock worker")
                                        Assert.Equal({"10 0"}, Lines(Rows("select stq_f, stq_a from items where billname='F4 TALC'")))
                                    Finally
                                        Setting.Store = old(0) : UserPower.Godwon = old(1)
                                    End Try
                                End Sub)
    End Sub

    ' A sales return (credit note) against a sale bill: after the party the entry lists the
    ' party's bills; the bill picked loads its lines (2 F1 SOAP, 2 F1 OIL), Delete drops the soap
    ' and the oil is returned; saved, the return is adjusted against the bill on the outstanding list.
    <Fact>
    Public Sub SalesReturn_IsSavedAsACreditNote()
        ProgramHost.RunDayFirst(Sub()
                                    MakeData()
                                    QuitEntry(KeyBill("newsalesmenu", "S", "F5 GOPAL STORES", "", "2", "F1 SOAP", "F1 OIL"))
                                    Dim sale = Bill("S", "F5 GOPAL STORES")
                                    Dim f = KeyParty("newSalesReturnMenu", "R", "F5 GOPAL STORES", "")
                                    Dim oldEdit = UserPower.EditItemAfterEntry
                                    Try
                                        ' Enter reaches the bill list (PendingTransationsForm) and picks the one bill.
                                        EnterToGrid(f, "")
                                        Assert.Equal(sale.Rows(0)("vcn"), f.MyTranOtherDetails.MyCrInvoiceNo)
                                        ' Users > Powers: lines may be edited after entry (Delete).
                                        UserPower.EditItemAfterEntry = "Y"
                                        JobsMastersTests.SeekRow(f.DGV, "billname", "F1 SOAP")
                                        ProgramHost.PressKey(f.DGV, Keys.Delete)
                                        ProgramHost.TypeKey(f.DGV, ChrW(19))
                                        f.btnSaveBill.PerformClick()
                                        ' The party's open bill is offered for adjustment (OutstandingAdjustForm): + on it adjusts
                                        ' the return's 189 against it, which leaves nothing pending and saves the adjustment.
                                        Dim a = ProgramHost.Forms.OutstandingAdjustForm
                                        ProgramHost.WaitFor(Function() a.Visible, "the bills to adjust")
                                        Assert.Equal(sale.Rows(0)("vcn"), a.DGV.Rows(0).Cells("no").Value)
                                        a.DGV.CurrentCell = a.DGV.Rows(0).Cells("no")
                                        ProgramHost.PressKey(a.DGV, Keys.Add)
                                        Assert.True(a.IsDisposed, String.Join(" | ", ProgramHost.Dialogs))
                                        ' The bill's entries: its own 504 and the return's adjustment of 189 against it (315 left).
                                        ProgramHost.WaitFor(Function() Rows("select final from pend where adjvoucher=?", sale.Rows(0)("voucher")).Rows.Count = 2, "the adjustment")
                                        Assert.Equal({"N 504", "A -189"}, Lines(Rows("select type, final from pend where adjvoucher=? order by final desc", sale.Rows(0)("voucher"))))
                                        ProgramHost.WaitFor(Function() f.IsDisposed OrElse (f.Enabled AndAlso Not ProgramHost.Forms.pleasewaitform.Visible), "the save")
                                        Dim m = Bill("R", "F5 GOPAL STORES")
                                        Assert.Equal({"189"}, Lines(m.DefaultView.ToTable(False, "final")))
                                        ' The party Cr 189, sales return Dr 180, tax Dr 9.
                                        Assert.Equal({"Cr 189", "Dr 180", "Dr 9"}, Lines(Rows("select cd, debit + credit from vouchers where voucher=? order by 2 desc", m.Rows(0)("voucher"))))
                                    Finally
                                        UserPower.EditItemAfterEntry = oldEdit
                                        ' The entry closes itself after the save (as after a modified bill's).
                                        If Not f.IsDisposed Then QuitEntry(f)
                                    End Try
                                End Sub)
    End Sub

    ' A sales return of the oil (189) whose amount is booked as a new reference on the outstanding list (Enter on its NEW REF.
    ' row, the proposed 189 taken): nothing is left pending, the list closes and the return is pending once, -189 (before the
    ' mend the new reference was neither listed nor counted, so the list stayed open with 189 still pending).
    <Fact>
    Public Sub SalesReturn_NewReferenceForTheAmount_LeavesNothingPending()
        ProgramHost.RunDayFirst(Sub()
                                    MakeData()
                                    JobsMastersTests.AddLedger("F5 NEWREF STORES", "SUNDRY DEBTORS", Sub(l) l.txtCity.Text = "PUNE")
                                    QuitEntry(KeyBill("newsalesmenu", "S", "F5 NEWREF STORES", "", "2", "F1 SOAP", "F1 OIL"))
                                    Dim f = KeyParty("newSalesReturnMenu", "R", "F5 NEWREF STORES", "")
                                    Dim oldEdit = UserPower.EditItemAfterEntry
                                    Dim a As OutstandingAdjustForm = Nothing
                                    Try
                                        EnterToGrid(f, "")
                                        UserPower.EditItemAfterEntry = "Y"
                                        JobsMastersTests.SeekRow(f.DGV, "billname", "F1 SOAP")
                                        ProgramHost.PressKey(f.DGV, Keys.Delete)
                                        ProgramHost.TypeKey(f.DGV, ChrW(19))
                                        f.btnSaveBill.PerformClick()
                                        a = ProgramHost.Forms.OutstandingAdjustForm
                                        ProgramHost.WaitFor(Function() a.Visible, "the bills to adjust")
                                        Dim last = a.DGV.Rows(a.DGV.Rows.Count - 1)
                                        Assert.Equal("NEW REF.", last.Cells("no").Value)
                                        a.DGV.CurrentCell = last.Cells("no")
                                        ProgramHost.PressKey(a.DGV, Keys.Enter)
                                        Assert.Equal(189.0, Val(a.txtInvAMt.Text))
                                        ProgramHost.PressKey(a.txtDays, Keys.Enter)
                                        Assert.True(a.IsDisposed, "still pending: " & a.lblPending.Text & " " & String.Join(" | ", ProgramHost.Dialogs))
                                        ProgramHost.WaitFor(Function() f.IsDisposed OrElse (f.Enabled AndAlso Not ProgramHost.Forms.pleasewaitform.Visible), "the save")
                                        Dim m = Bill("R", "F5 NEWREF STORES")
                                        ProgramHost.WaitFor(Function() Rows("select final from pendings where voucher=?", m.Rows(0)("voucher")).Rows.Count > 0, "the new reference")
                                        Assert.Equal({"-189"}, Lines(Rows("select final from pendings where voucher=?", m.Rows(0)("voucher"))))
                                    Finally
                                        UserPower.EditItemAfterEntry = oldEdit
                                        If a IsNot Nothing AndAlso Not a.IsDisposed AndAlso a.Visible Then ProgramHost.PressKey(a.DGV, Keys.Escape)
                                        If Not f.IsDisposed Then QuitEntry(f)
                                    End Try
                                End Sub)
    End Sub

    ' A purchase of 2 F1 SOAP and 2 F1 OIL (336) and a debit note returning the oil (126), adjusted against it with +. The
    ' purchase reopened from Modify Purchase Bills, its supplier changed on the modify bar and changed back: its open
    ' balance is 336 less 126 (before the mend the re-save took the note's 126 off the purchase's -336 the wrong way: -462).
    <Fact>
    Public Sub PurchaseBill_SupplierChangedAndBack_OpenBalanceIsLessTheDebitNote()
        ProgramHost.RunDayFirst(Sub()
                                    MakeData()
                                    JobsMastersTests.AddLedger("F4 ADJ SUPPLIERS", "SUNDRY CREDITORS", Sub(a) a.txtCity.Text = "PUNE")
                                    QuitEntry(KeyBill("newPurchaseMenu", "P", "F4 ADJ SUPPLIERS", "F4P3", "2", "F1 SOAP", "F1 OIL"))
                                    Dim v = Bill("P", "F4 ADJ SUPPLIERS").Rows(0)("voucher")
                                    Dim pending = Function() Lines(Rows("select l.lname, p.balance from pendings p, ledgername l where l.id=p.ord and p.voucher=?", v))
                                    ProgramHost.WaitFor(Function() pending().Length = 1, "the outstanding worker")
                                    ' Users > Powers: lines may be edited after entry (the note's Delete), purchases modified up to 999 days back.
                                    Dim old = {UserPower.EditItemAfterEntry, UserPower.PurchaseBillModifyUptoDays}
                                    UserPower.EditItemAfterEntry = "Y" : UserPower.PurchaseBillModifyUptoDays = "999"
                                    Try
                                        Dim d = KeyParty("newPurchReturnMenu", "B", "F4 ADJ SUPPLIERS", "")
                                        EnterToGrid(d, "")
                                        JobsMastersTests.SeekRow(d.DGV, "billname", "F1 SOAP")
                                        ProgramHost.PressKey(d.DGV, Keys.Delete)
                                        ProgramHost.TypeKey(d.DGV, ChrW(19))
                                        d.btnSaveBill.PerformClick()
                                        Dim a = ProgramHost.Forms.OutstandingAdjustForm
                                        ProgramHost.WaitFor(Function() a.Visible, "the bills to adjust")
                                        a.DGV.CurrentCell = a.DGV.Rows(0).Cells("no")
                                        ProgramHost.PressKey(a.DGV, Keys.Add)
                                        ProgramHost.WaitFor(Function() d.IsDisposed OrElse (d.Enabled AndAlso Not ProgramHost.Forms.pleasewaitform.Visible), "the debit note's save")
                                        ' Its print panel's Quit would open the next note's party list: the entry is closed.
                                        If Not d.IsDisposed Then CloseEntry(d)
                                        ProgramHost.WaitFor(Function() Rows("select final from pend where adjvoucher=?", v).Rows.Count = 2, "the adjustment")
                                        Assert.Equal({"N -336", "A 126"}, Lines(Rows("select type, final from pend where adjvoucher=? order by final", v)))
                                        Dim l = SaleBillsList("F4P3", "modifyPurchaseMenu")
                                        Try
                                            ProgramHost.PressKey(l.DGV, Keys.Enter)
                                            Dim f = newTranForm(TFindex)
                                            For Each party In {"F4 SHYAM SUPPLIERS", "F4 ADJ SUPPLIERS"}
                                                f.btnModifyPartyTransaction.PerformClick()
                                                ProgramHost.TypeKey(f.txtBillToName, "F"c)
                                                Dim p = newLedgerForm(ledIndex)
                                                p.lblSearch.Text = party : p.DirectSerch()
                                                ProgramHost.PressKey(p.DGV, Keys.Enter)
                                                ProgramHost.TypeKey(f.txtBillToName, ChrW(13))
                                                ProgramHost.WaitFor(Function() pending().Length = 1 AndAlso pending()(0).StartsWith(party), "the outstanding moved to " & party)
                                                ' The outstanding worker starts once the rows are moved: a moment is let pass for it.
                                                Dim sw = Diagnostics.Stopwatch.StartNew()
                                                Do While sw.ElapsedMilliseconds < 1000 : Application.DoEvents() : Loop
                                            Next
                                            Assert.Equal({"F4 ADJ SUPPLIERS -210"}, pending())
                                            ProgramHost.TypeKey(f.btnModifyExitTransaction, ChrW(27))
                                        Finally
                                            CloseList(l)
                                        End Try
                                    Finally
                                        UserPower.EditItemAfterEntry = old(0) : UserPower.PurchaseBillModifyUptoDays = old(1)
                                    End Try
                                End Sub)
    End Sub

    ' A credit sale of 2 F1 SOAP dated on a day above 12, then Edit O/s Debtors (Multi Editing > Edit OutStanding >
    ' Re-Adjust O/S of : Sundry Debtors), Enter and UPDATE OUTSTANDING: the debtors' bill-wise rows (pend) are made
    ' again, the bill's among them, unadjusted (N) with its number, date and amount, and no error is shown.
    <Fact>
    Public Sub EditOsDebtors_UpdateOutstanding_WritesTheBillsPendRow()
        ProgramHost.RunDayFirst(Sub()
                                    MakeData()
                                    JobsMastersTests.AddLedger("H5 SURESH STORES", "SUNDRY DEBTORS", Sub(a) a.txtCity.Text = "PUNE")
                                    ' A day above 12 in the company's year: today's, else the 20th of last month (the 13th in April's first days).
                                    Dim billDate = If(Today.Day > 12, Today, If(Today.Month = 4, DateSerial(Today.Year, 4, 13), DateSerial(Today.Year, Today.Month - 1, 20)))
                                    Dim f = KeyParty("newsalesmenu", "S", "H5 SURESH STORES", "", Format(billDate, "dd-MM-yyyy"))
                                    EnterToGrid(f, "")
                                    QuitEntry(KeyLines(f, "2", "F1 SOAP"))
                                    Dim sale = Bill("S", "H5 SURESH STORES")
                                    Assert.Equal({"315"}, Lines(sale.DefaultView.ToTable(False, "final")))
                                    ProgramHost.Dialogs.Clear()
                                    ProgramHost.ClickMenu("menuEOSundryDebtors")
                                    Dim o = ProgramHost.Forms.OutStandingEditForm
                                    Assert.True(o.Visible, String.Join(" | ", ProgramHost.Dialogs))
                                    ProgramHost.PressKey(o.txtMethod, Keys.Enter)
                                    o.txtAns.Text = "UPDATE OUTSTANDING"
                                    ProgramHost.PressKey(o.txtAns, Keys.Enter)
                                    ' The worker's completion closes the wait form and the dialog.
                                    ProgramHost.WaitFor(Function() o.IsDisposed AndAlso Not ProgramHost.Forms.pleasewaitform.Visible, "the re-adjustment")
                                    Assert.DoesNotContain("KIRAN 1", ProgramHost.Dialogs)
                                    ' The bill's row: its number, date and amount, unadjusted.
                                    Assert.Equal({sale.Rows(0)("vcn") & " " & Format(billDate, "dd-MM-yyyy") & " 315 N"},
                                                 Rows("select p.vcn, p.ddate, p.final, p.type from pend p, ledgername l where l.id=p.ord and l.lname=?", "H5 SURESH STORES").Rows.Cast(Of DataRow).Select(Function(r) r(0) & " " & Format(r(1), "dd-MM-yyyy") & " " & r(2) & " " & r(3)).ToArray())
                                End Sub)
    End Sub

    ' A sale challan of 2 F1 SOAP, then Challan To Bill: F2 on the party makes a bill, which
    ' loads the party's pending challan (SetUps > Transaction: Load Challan "A", automatic).
    <Fact>
    Public Sub ChallanTurnedIntoABill()
        ProgramHost.RunDayFirst(Sub()
                                    MakeData()
                                    QuitEntry(KeyBill("newSaleChallanMenu", "S", "F9 MOHAN STORES", "", "2", "F1 SOAP"))
                                    Dim challan = Rows("select m.voucher, m.challan, m.account, m.status, m.cash from mdis m, ledgername l where l.id=m.codep and l.lname=?", "F9 MOHAN STORES")
                                    Assert.Equal(1, challan.Rows.Count)
                                    ' Not yet billed (N), on credit (no cash carried into the bill as a split payment).
                                    With challan.Rows(0)
                                        Assert.True(.Item("account") & "" = "N" AndAlso Val(.Item("cash") & "") = 0, "challan: " & String.Join(" ", .ItemArray))
                                    End With
                                    Dim old = Setting.LoadChallan
                                    Setting.LoadChallan = "A"
                                    Try
                                        ProgramHost.ClickMenu("menuChallanToBill")
                                        Dim p = newPendingChallanBillForm(pcbIndex)
                                        JobsMastersTests.SeekRow(p.DGV_CHALLAN, "lname", "F9 MOHAN STORES")
                                        Assert.Equal("1", p.DGV_CHALLAN.CurrentRow.Cells("cnt").Value & "")
                                        ProgramHost.PressKey(p.DGV_CHALLAN, Keys.F2)
                                        Dim f = newTranForm(TFindex)
                                        Assert.Equal("F9 MOHAN STORES", f.txtBillToName.Text)
                                        ' Call_Bill queues Enter keys (SendKeys) for the entry: they are let through first.
                                        Dim sw = Diagnostics.Stopwatch.StartNew()
                                        Do While sw.ElapsedMilliseconds < 1000 : Application.DoEvents() : Loop
                                        EnterToGrid(f, "")
                                        ProgramHost.TypeKey(f.DGV, ChrW(19))
                                        Assert.True(f.panelSave.Visible, "status " & f.txtStatus.Text & ", advisor " & (f.MyCashAdvisor IsNot Nothing) & ", paymodes " & f.myDtPayModes.Rows.Count & ", lines " & String.Join(";", f.DGV.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("billname").Value & " " & r.Cells("qty").Value & " " & r.Cells("tax").Value & " " & r.Cells("sstatax").Value & " " & r.Cells("rate").Value)) & ", pending " & f.myPendingVoucher & " " & String.Join(" | ", ProgramHost.Dialogs) & " " & String.Join(";", Lines(Rows("select d.ssta, d.tax, d.rate, d.amount from dis d, mdis m where d.voucher=m.voucher and m.voucher in (" & f.myPendingVoucher & ")"))))
                                        f.btnSaveBill.PerformClick()
                                        ProgramHost.WaitFor(Function() f.IsDisposed OrElse (f.Enabled AndAlso Not ProgramHost.Forms.pleasewaitform.Visible), "the save")
                                        Dim m = Bill("S", "F9 MOHAN STORES")
                                        ' The bill, and the challan moved onto its voucher as billed (C).
                                        Assert.Equal({"C", "Y"}, Rows("select m.account from mdis m, ledgername l where l.id=m.codep and l.lname=? order by m.account", "F9 MOHAN STORES").Rows.Cast(Of DataRow).Select(Function(r) r(0) & "").ToArray())
                                        Assert.Equal({"F1 SOAP 2 315"}, Lines(Rows("select i.billname, d.qty, d.amount from dis d, items i where i.code=d.code and d.voucher=?", m.Rows(0)("voucher"))))
                                        If Not f.IsDisposed Then QuitEntry(f)
                                        ProgramHost.PressKey(p.DGV_CHALLAN, Keys.Escape)
                                        p.btnExitWOsaveYES.PerformClick()
                                    Finally
                                        Setting.LoadChallan = old
                                    End Try
                                End Sub)
    End Sub

    ' Challan To Bill: Right arrow to the bill list, each pending bill marked delivered (Ctrl+D, Yes)
    ' until the list shows "No Pending Bill"; Ctrl+R (token ready) and Ctrl+D there ask nothing and
    ' throw nothing.
    <Fact>
    Public Sub ChallanToBill_TokenKeysOnTheEmptyBillList_DoNothing()
        ProgramHost.RunDayFirst(Sub()
                                    MakeData()
                                    ProgramHost.ClickMenu("menuChallanToBill")
                                    Dim p = newPendingChallanBillForm(pcbIndex)
                                    Try
                                        ProgramHost.PressKey(p.DGV_CHALLAN, Keys.Right)
                                        For n = 1 To 100
                                            If Not p.DGV_BILL.Columns.Contains("voucher") Then Exit For
                                            ProgramHost.TypeKey(p.DGV_BILL, ChrW(4))
                                        Next
                                        Assert.Equal("No Pending Bill", p.DGV_BILL.Rows(0).Cells("lname").Value & "")
                                        ProgramHost.Dialogs.Clear()
                                        ProgramHost.TypeKey(p.DGV_BILL, ChrW(18))
                                        ProgramHost.TypeKey(p.DGV_BILL, ChrW(4))
                                        Assert.Empty(ProgramHost.Dialogs)
                                        ProgramHost.PressKey(p.DGV_BILL, Keys.Left)
                                    Finally
                                        ProgramHost.PressKey(p.DGV_CHALLAN, Keys.Escape)
                                        p.btnExitWOsaveYES.PerformClick()
                                    End Try
                                End Sub)
    End Sub

    ' An entry without a party: Escape in the ledger list clears the party and sends the user back
    ' to the date, and Enter there opens the list again, so no line can be keyed.
    <Fact>
    Public Sub NewSale_WithoutParty_GoesBackToTheLedgerList()
        ProgramHost.Run(Sub()
                            Dim f = OpenEntry("newsalesmenu", "S")
                            Try
                                ProgramHost.PressKey(f.txtBillDate, Keys.Enter)
                                Dim first = ledIndex
                                ProgramHost.PressKey(newLedgerForm(ledIndex).DGV, Keys.Escape)
                                Assert.Equal("", f.txtBillToName.Text)
                                Assert.Same(f.txtBillDate, Focused())
                                ProgramHost.PressKey(f.txtBillDate, Keys.Enter)
                                Assert.Equal(first, ledIndex)
                                Assert.True(newLedgerForm(ledIndex).Visible)
                                ProgramHost.PressKey(newLedgerForm(ledIndex).DGV, Keys.Escape)
                            Finally
                                CloseEntry(f)
                            End Try
                        End Sub)
    End Sub

    ' The company's database through the program's own OleDb (its provider factory).
    Private Shared Function Rows(sql As String, ParamArray values() As Object) As DataTable
        Return JetTestDb.Table(connectionString, sql, values)
    End Function

    ' Masters > Party Wise Price List: the party picked, Enter on F1 OIL, its rate 80 keyed
    ' (no discounts), Ctrl+S and Save; the party's next sale bill takes 80 for the oil.
    <Fact>
    Public Sub PartyPriceList_RateTakenByThePartysNextBill()
        ProgramHost.RunDayFirst(Sub()
                                    MakeData()
                                    JobsMastersTests.AddLedger("E2 LAXMI STORES", "SUNDRY DEBTORS", Sub(a) a.txtCity.Text = "PUNE")
                                    ' Users > Powers: the party price list allowed, as the powers screen gives it.
                                    Dim keep = UserPower.MasterMenu.PartyWisePrice
                                    UserPower.MasterMenu.PartyWisePrice = "Y"
                                    Try
                                        ProgramHost.ClickMenu("PartyWisePriceListMenu")
                                    Finally
                                        UserPower.MasterMenu.PartyWisePrice = keep
                                    End Try
                                    Dim l = newLedgerForm(ledIndex)
                                    l.lblSearch.Text = "E2 LAXMI STORES" : l.DirectSerch()
                                    ProgramHost.PressKey(l.DGV, Keys.Enter)
                                    Dim p = ProgramHost.Forms.partyPriceListForm
                                    JobsMastersTests.SeekRow(p.DGV, "billname", "F1 OIL")
                                    ProgramHost.PressKey(p.DGV, Keys.Enter)
                                    ' The next key comes through the window loop, which first runs what the Enter queued.
                                    Application.DoEvents()
                                    p.txtRate.Text = "80"
                                    ProgramHost.PressKey(p.txtRate, Keys.Enter)
                                    ProgramHost.PressKey(p.txtDis, Keys.Enter)
                                    ProgramHost.PressKey(p.txtDis1, Keys.Enter)
                                    ProgramHost.TypeKey(p.DGV, ChrW(19))
                                    p.btnSaveBill.PerformClick()
                                    Assert.Equal({"F1 OIL 80 0 0"}, Lines(Rows("select i.billname, r.ratea, r.disc1, r.disc2 from rate r, items i, ledgername l where i.code=r.code and l.id=r.pcode and l.lname=?", "E2 LAXMI STORES")))
                                    Dim f = KeyBill("newsalesmenu", "S", "E2 LAXMI STORES", "", "1", "F1 OIL")
                                    Try
                                        Assert.Equal({"80 84"}, Lines(Rows("select d.rate, d.amount from dis d where d.voucher=?", Bill("S", "E2 LAXMI STORES").Rows(0)("voucher"))))
                                    Finally
                                        QuitEntry(f)
                                    End Try
                                End Sub)
    End Sub

    ' Other Issue: a challan of 3 F6 BALM to a party, saved; the item's stock goes down by 3.
    <Fact>
    Public Sub OtherIssue_ChallanSavedAndStockDown()
        ProgramHost.RunDayFirst(Sub()
                                    MakeData()
                                    CreateItem("F6 BALM", "F6 BALM", 60, 50, 40, "T", 5, "F1 GROUP", "3004")
                                    JetTestDb.Run(connectionString, "update items set schh='No', narco='No', schh1='No' where billname=?", "F6 BALM")
                                    DataTable_Items(0, "")
                                    Dim f = KeyBill("newIssueMenu", "L", "F6 DEV STORES", "", "3", "F6 BALM")
                                    Try
                                        Dim m = Rows("select m.voucher, m.account from mdis m, ledgername l where l.id=m.codep and m.type='L' and l.lname=?", "F6 DEV STORES")
                                        Assert.Equal(1, m.Rows.Count)
                                        Assert.Equal({"F6 BALM 3"}, Lines(Rows("select i.billname, d.qty from dis d, items i where i.code=d.code and d.voucher=?", m.Rows(0)("voucher"))))
                                        ProgramHost.WaitFor(Function() Rows("select balance from items where billname='F6 BALM'").Rows(0)(0).ToString() = "-3", "the stock worker")
                                    Finally
                                        QuitEntry(f)
                                    End Try
                                End Sub)
    End Sub

    ''' <summary>
    ''' A sale bill with a doctor, SetUps asking the patient and the doctor on it: Enter past the
    ''' patient's box to the doctor's, F2 there makes the doctor (name, city, Save), then the lines.
    ''' Another entry (menu, type) types the doctor a sale has made.
    ''' </summary>
    Private Shared Sub KeyDoctorBill(party As String, doctor As String, qty As String, item As String, Optional menu As String = "newsalesmenu", Optional type As String = "S")
        Dim old = {Setting.AskPatient, Setting.AskDoctor}
        Setting.AskPatient = "Y" : Setting.AskDoctor = "Y"
        Try
            Dim f = KeyParty(menu, type, party, "")
            Dim seen As New List(Of String)
            Do Until Focused() Is f.txtGeneral4 OrElse seen.Count > 8
                Dim c = Focused()
                seen.Add(c?.Name)
                If c Is f.txtStatus Then c.Text = "CREDIT"
                ProgramHost.PressKey(c, Keys.Enter)
                If Focused() Is c Then ProgramHost.TypeKey(c, ChrW(13))
            Loop
            Assert.True(Focused() Is f.txtGeneral4, String.Join(",", seen))
            If type = "S" Then
                ProgramHost.PressKey(f.txtGeneral4, Keys.F2)
                Dim d = ProgramHost.Forms.DoctorCreateForm
                d.txtName.Text = doctor : d.txtCity.Text = "PUNE"
                d.btnSaveEmail.PerformClick()
            Else
                f.txtGeneral4.Text = doctor
            End If
            Assert.Equal(doctor, f.txtGeneral4.Text)
            EnterToGrid(f, "")
            QuitEntry(KeyLines(f, qty, item))
        Finally
            Setting.AskPatient = old(0) : Setting.AskDoctor = old(1)
        End Try
    End Sub

    ''' <summary>The G.P. report's row whose column reads value, made current: its sales, cost and gross profit.</summary>
    Private Shared Function GpFigures(g As GPreportForm, column As String, value As String) As String
        JobsMastersTests.SeekRow(g.DGV, column, value)
        Return String.Join(" ", {"amount", "cost", "gp"}.Select(Function(c) CStr(g.DGV.CurrentRow.Cells(c).Value)))
    End Function

    ' 10 L3 TONIC bought at 100, then 4 sold at 150 on a bill with a doctor (both keyed). Gross
    ' Profit Analysis: Enter on this month, Enter on today: the bill's sales 600, cost 400 (the
    ' item's last purchase rate), gross profit 200; G.P. Company (the whole year's Accept): the same
    ' under the tonic's group; Doctor GP: the same under the doctor.
    <Fact>
    Public Sub GrossProfit_MonthCompanyAndDoctor_SaleLessItsPurchaseCost()
        ProgramHost.RunDayFirst(Sub()
                                    MakeData()
                                    CreateItem("L3 TONIC", "L3 TONIC", 200, 150, 100, "T", 5, "L3 GROUP", "3004")
                                    JetTestDb.Run(connectionString, "update items set schh='No', narco='No', schh1='No' where billname=?", "L3 TONIC")
                                    DataTable_Items(0, "")
                                    JobsMastersTests.AddLedger("L3 VIJAY STORES", "SUNDRY DEBTORS", Sub(a) a.txtCity.Text = "PUNE")
                                    JobsMastersTests.AddLedger("L3 SUPPLIERS", "SUNDRY CREDITORS", Sub(a) a.txtCity.Text = "PUNE")
                                    QuitEntry(KeyBill("newPurchaseMenu", "P", "L3 SUPPLIERS", "L3P1", "10", "L3 TONIC"))
                                    KeyDoctorBill("L3 VIJAY STORES", "L3 DR JOSHI", "4", "L3 TONIC")
                                    Dim vcn = Bill("S", "L3 VIJAY STORES").Rows(0)("vcn").ToString()
                                    For Each menu In {"menuGpAnalysis", "menuGpAnalysisCompany", "DailyAnalysisDoctorGPreportMenu"}
                                        ProgramHost.ClickMenu(menu)
                                        Dim g = ProgramHost.Forms.GPreportForm
                                        Try
                                            If menu = "menuGpAnalysis" Then
                                                GpFigures(g, "month", Mid(MonthName(Today.Month), 1, 3) & "., " & Today.Year)
                                                ProgramHost.PressKey(g.DGV, Keys.Enter)
                                                GpFigures(g, "month", Format(Today, "dd-MMM-yyyy"))
                                                ProgramHost.PressKey(g.DGV, Keys.Enter)
                                                Assert.Equal("600.00 400.00 200.00", GpFigures(g, "no", vcn))
                                            Else
                                                newSelectPeriodForm(spIndex).btnAccept.PerformClick()
                                                Assert.Equal("600.00 400.00 200.00", GpFigures(g, "month", If(menu = "menuGpAnalysisCompany", "L3 GROUP", "L3 DR JOSHI")))
                                            End If
                                        Finally
                                            ' Esc steps back a level at a time, and closes the report from its first.
                                            For i = 1 To 3
                                                If Not g.IsDisposed Then ProgramHost.PressKey(g.DGV, Keys.Escape)
                                            Next
                                        End Try
                                        Assert.True(g.IsDisposed, menu)
                                    Next
                                End Sub)
    End Sub

    ' L3's purchase and doctor sale, then 1 L3R TONIC taken back on another party's sale return
    ' with the same doctor. Doctor GP, Enter on the doctor: the group's row nets 450, 300 and 150, and the chart
    ' plots the sale's profit 200 and the return's as -50, as the row takes it off.
    <Fact>
    Public Sub L3R_DoctorGrossProfit_ReturnPlotsAsALoss()
        ProgramHost.RunDayFirst(Sub()
                                    MakeData()
                                    CreateItem("L3R TONIC", "L3R TONIC", 200, 150, 100, "T", 5, "L3R GROUP", "3004")
                                    JetTestDb.Run(connectionString, "update items set schh='No', narco='No', schh1='No' where billname=?", "L3R TONIC")
                                    DataTable_Items(0, "")
                                    JobsMastersTests.AddLedger("L3R VIJAY STORES", "SUNDRY DEBTORS", Sub(a) a.txtCity.Text = "PUNE")
                                    JobsMastersTests.AddLedger("L3R SUPPLIERS", "SUNDRY CREDITORS", Sub(a) a.txtCity.Text = "PUNE")
                                    JobsMastersTests.AddLedger("L3R ANAND STORES", "SUNDRY DEBTORS", Sub(a) a.txtCity.Text = "PUNE")
                                    QuitEntry(KeyBill("newPurchaseMenu", "P", "L3R SUPPLIERS", "L3RP1", "10", "L3R TONIC"))
                                    KeyDoctorBill("L3R VIJAY STORES", "L3R DR JOSHI", "4", "L3R TONIC")
                                    KeyDoctorBill("L3R ANAND STORES", "L3R DR JOSHI", "1", "L3R TONIC", "newSalesReturnMenu", "R")
                                    ProgramHost.ClickMenu("DailyAnalysisDoctorGPreportMenu")
                                    Dim g = ProgramHost.Forms.GPreportForm
                                    Try
                                        newSelectPeriodForm(spIndex).btnAccept.PerformClick()
                                        GpFigures(g, "month", "L3R DR JOSHI")
                                        ProgramHost.PressKey(g.DGV, Keys.Enter)
                                        Assert.Equal("450.00 300.00 150.00", GpFigures(g, "month", "L3R GROUP"))
                                        Assert.Equal({200.0, -50.0}, g.Chart1.Series("Debit").Points.Select(Function(p) p.YValues(0)))
                                    Finally
                                        For i = 1 To 3
                                            If Not g.IsDisposed Then ProgramHost.PressKey(g.DGV, Keys.Escape)
                                        Next
                                    End Try
                                End Sub)
    End Sub

    ' G.P. Analysis on a copy of the company with a day's sale line (1 at 150, bought at 100), each of its exports
    ' (monthly, group, daily, ledger) in the mode that neither saves nor makes a PDF, while another spreadsheet
    ' program (a process named EXCEL, started before) runs: that program runs on. Before the mend each export ended
    ' every process named EXCEL. (The exports read columns that the G.P. grid does not have, debit, credit and
    ' balance, so they reach their end on an emptied grid only.)
    <Fact>
    Public Sub GrossProfit_ExportsEndNoSpreadsheetTheyDidNotStart()
        ProgramHost.RunDayFirst(Sub() JobsUtilitiesTests.OnCopy("GP-excel", Sub()
                                    JetTestDb.Run(connectionString, "insert into dis(vcn,flg,mfritem,qty,free,rate_qty_dis,lprate,sstaamo,pack,tax,[date]) values(?,?,?,?,?,?,?,?,?,?,?)", "GPX1", "G", "A", 1, 0, 150, 100, 0, "1", 0, Today)
                                    ProgramHost.ClickMenu("menuGpAnalysis")
                                    Dim g = ProgramHost.Forms.GPreportForm
                                    Try
                                        g.DGV.Rows.Clear()
                                        Assert.True(JobsMastersTests.OtherExcelOutlives(Sub()
                                                                                            g.ReportExport_Monthly("")
                                                                                            g.ReportExport_Group("")
                                                                                            g.ReportExport_Daily("")
                                                                                            g.ReportExport_Ledger("")
                                                                                        End Sub))
                                    Finally
                                        ProgramHost.PressKey(g.DGV, Keys.Escape)
                                    End Try
                                    Assert.True(g.IsDisposed)
                                End Sub))
    End Sub

    ' The bill print's format lookup (LaserFormatModule.GetFormatNameAndSetting) for the challan's default (2),
    ' given the name DEFAULT: the default row's type (its misc2, CHALLAN), as with no name. Before the mend the
    ' type was the row's frmtype, DEFAULT, so the setups of a format type "DEFAULT" were loaded.
    <Fact>
    Public Sub FormatLookup_NamedDefault_TakesTheDefaultRowsType()
        ProgramHost.Run(Sub()
                            Dim keep = {modBillFormating.formatTyp, modBillFormating.FormatName, modBillFormating.formatHead}
                            ' The printer of the formats' port, as Printer Setups saves it (with none the lookup asks for one).
                            Dim cmp = EncryptDecrypt.EncryptData(My.Computer.Name)
                            Dim port = If(ftp_PrinterPort, "11")
                            Dim added = CInt(JetTestDb.Scalar(connectionString, "select count(*) from prnSetup where id=? and cmp=?", port, cmp)) = 0
                            If added Then JetTestDb.Run(connectionString, "insert into prnSetup(nameprn,typeprn,portprn,pageprn,id,userid,cmp) values(?,?,?,?,?,?,?)", "PDF", "LASER", "PDF", "", port, "", cmp)
                            Try
                                DataTable_PrnSetup()
                                DataTable_MDOC()
                                WelsaVel.LaserFormatModule.GetFormatNameAndSetting("P", False, "", "", 2)
                                Assert.Equal("CHALLAN", modBillFormating.formatTyp)
                                WelsaVel.LaserFormatModule.GetFormatNameAndSetting("P", False, "DEFAULT", "", 2)
                                Assert.Equal("CHALLAN", modBillFormating.formatTyp)
                            Finally
                                modBillFormating.formatTyp = keep(0) : modBillFormating.FormatName = keep(1) : modBillFormating.formatHead = keep(2)
                                If added Then JetTestDb.Run(connectionString, "delete from prnSetup where id=? and cmp=?", port, cmp)
                                DataTable_PrnSetup()
                            End Try
                        End Sub)
    End Sub

    ' A sale bill of 2 F1 SOAP with a doctor made on it; Reports > Doctor Sales Summary, the
    ' doctor ticked (Space, Enter): the bill's 315 is listed under him.
    <Fact>
    Public Sub DoctorSalesSummary_ListsTheBillUnderItsDoctor()
        ProgramHost.RunDayFirst(Sub()
                                    MakeData()
                                    JobsMastersTests.AddLedger("W16 ANAND STORES", "SUNDRY DEBTORS", Sub(a) a.txtCity.Text = "PUNE")
                                    KeyDoctorBill("W16 ANAND STORES", "W16 DR MEHTA", "2", "F1 SOAP")
                                    ' The bill names its doctor, by name and by the doctor's id.
                                    Assert.Equal({"W16 DR MEHTA PUNE"}, Lines(Rows("select m.gene4, m.gene6 from mdis m, ledgername l, dname d where l.id=m.codep and d.id=m.dcode and l.lname=?", "W16 ANAND STORES")))
                                    ProgramHost.ClickMenu("DailyAnalysisDoctorSalesSummaryMenu")
                                    Dim r = ProgramHost.Forms.DoctorReportForm
                                    r.btnPreviewReport.PerformClick()
                                    Dim dl = ProgramHost.Forms.DoctorListForm
                                    JobsMastersTests.SeekRow(dl.DGV, "dname", "W16 DR MEHTA")
                                    ProgramHost.PressKey(dl.DGV, Keys.Space)
                                    ProgramHost.PressKey(dl.DGV, Keys.Enter)
                                    Try
                                        Assert.True(ProgramHost.Forms.PrintPriviewForm.Visible, String.Join(" | ", ProgramHost.Dialogs))
                                        Dim listed = CType(GetType(DoctorReportForm).GetField("repDt", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(r), DataTable)
                                        Assert.Equal({"W16 DR MEHTA PUNE 315.00"}, Lines(listed.DefaultView.ToTable(False, "lname", "city", "total")))
                                    Finally
                                        If ProgramHost.Forms.PrintPriviewForm.Visible Then ProgramHost.PressKey(ProgramHost.Forms.PrintPriviewForm, Keys.Escape)
                                        ProgramHost.PressKey(r.txtDateFrom, Keys.Escape)
                                    End Try
                                End Sub)
    End Sub

    ' A doctor made on a sale bill (F2 in the doctor's box, name, city, Save): its made and changed
    ' dates hold the moment of the save (dd-MM-yyyy HH:mm:ss, encoded as the other masters keep it).
    <Fact>
    Public Sub DoctorMadeOnABill_KeepsTheTimeOfItsSave()
        ProgramHost.RunDayFirst(Sub()
                                    MakeData()
                                    JobsMastersTests.AddLedger("W16D ANAND STORES", "SUNDRY DEBTORS", Sub(a) a.txtCity.Text = "PUNE")
                                    Dim from = Now
                                    KeyDoctorBill("W16D ANAND STORES", "W16D DR SHAH", "2", "F1 SOAP")
                                    Dim moments = Enumerable.Range(0, CInt((Now - from).TotalSeconds) + 2).Select(Function(s) EncryptDecrypt.EncryptData(Format(from.AddSeconds(s), "dd-MM-yyyy HH:mm:ss"))).ToList()
                                    Dim d = Rows("select cedt, cmdt from dname where dname=?", "W16D DR SHAH").Rows(0)
                                    Assert.Contains(CStr(d("cedt")), moments)
                                    Assert.Contains(CStr(d("cmdt")), moments)
                                End Sub)
    End Sub

    ' The same kind of credit bill (2 F1 SOAP, 315); Doctor Sales Statement, items NO, Excel, the
    ' doctor ticked: the grand totals, cash 0 and credit 315, sit under the CASH and CREDIT headings.
    <Fact>
    Public Sub DoctorSalesStatement_ExportsTheGrandTotalsUnderCashAndCredit()
        ProgramHost.RunDayFirst(Sub()
                                    MakeData()
                                    JobsMastersTests.AddLedger("W16S ANAND STORES", "SUNDRY DEBTORS", Sub(a) a.txtCity.Text = "PUNE")
                                    KeyDoctorBill("W16S ANAND STORES", "W16S DR RAO", "2", "F1 SOAP")
                                    Dim reports = IO.Path.Combine(My.Application.Info.DirectoryPath, "Reports")
                                    Dim before = IO.Directory.GetFiles(reports)
                                    ProgramHost.ClickMenu("DailyAnalysisDoctorSalesStatementMenu")
                                    Dim r = ProgramHost.Forms.DoctorReportForm
                                    Try
                                        Assert.Equal("NO", r.txtItem.Text)
                                        r.btnExport.PerformClick()
                                        Dim dl = ProgramHost.Forms.DoctorListForm
                                        JobsMastersTests.SeekRow(dl.DGV, "dname", "W16S DR RAO")
                                        ProgramHost.PressKey(dl.DGV, Keys.Space)
                                        ProgramHost.PressKey(dl.DGV, Keys.Enter)
                                        Using pkg As New OfficeOpenXml.ExcelPackage(New IO.FileInfo(IO.Directory.GetFiles(reports, "Stament_*.xls").Except(before).Single()))
                                            Dim sheet = pkg.Workbook.Worksheets(1)
                                            Dim at = Function(text As String) sheet.Cells.First(Function(c) Trim(CStr(c.Value)) = text).Start
                                            Dim totals = at("Totals :").Row
                                            Assert.Equal(315.0, CDbl(sheet.Cells(totals, at("CREDIT").Column).Value))
                                            Assert.Equal(0.0, CDbl(sheet.Cells(totals, at("CASH").Column).Value))
                                        End Using
                                    Finally
                                        ProgramHost.PressKey(r.txtDateFrom, Keys.Escape)
                                    End Try
                                End Sub)
    End Sub

    ' Transaction > Vehicle Details, Add: a trip keyed box by box with Enter (1000 to 1250 km,
    ' 1500 of fuel for 12.5 litres), Save: the row keeps 250 km at 20.00 a litre; the vehicle's card
    ' and the list show it.
    <Fact>
    Public Sub VehicleDetails_TripSavedAndListed()
        ProgramHost.RunDayFirst(Sub()
                                    ProgramHost.ClickMenu("MenuVehicleDetails")
                                    Dim f = ProgramHost.Forms.VehicleManagementForm
                                    Try
                                        Dim list = CType(f.panelList.Controls(0), VehicleDetailsListUC)
                                        ProgramHost.Raise(list.PbAdd, "OnClick", EventArgs.Empty)
                                        Assert.True(list.ClientRectangle.Contains(list.PanelEntry.Bounds), "the entry row lies on the list")
                                        Assert.Equal(Format(Today, "dd-MM-yyyy"), list.TxtDate.Text)
                                        For Each value In {"F9 MH12 AB 1234", "1000", "1250", "", "F9 HP PUMP", "1500", "12.5", "", "F9 RAMESH"}
                                            Dim box = list.ActiveControl
                                            If value <> "" Then box.Text = value
                                            ProgramHost.PressKey(box, Keys.Enter)
                                        Next
                                        ProgramHost.Raise(list.PbSave, "OnClick", EventArgs.Empty)
                                        Dim saved = Rows("select vehicleNumber, startKm, closingKm, TotalKm, pumpName, fuelAmount, fuelQty, averageKm, driverName, edate from VehicleDetails where vehicleNumber=?", "F9 MH12 AB 1234")
                                        Assert.Equal({"F9 MH12 AB 1234 1000 1250 250 F9 HP PUMP 1500 12.5 20 F9 RAMESH"}, Lines(saved.DefaultView.ToTable(False, "vehicleNumber", "startKm", "closingKm", "TotalKm", "pumpName", "fuelAmount", "fuelQty", "averageKm", "driverName")))
                                        Assert.Equal(Today, CDate(saved.Rows(0)("edate")).Date)
                                        Dim card = f.flowSummary.Controls.Cast(Of VehicleDetailsNumberSummaryUC).Single(Function(c) c.LblVehicleNumber.Text = "F9 MH12 AB 1234")
                                        Assert.Equal("1 250 20.00", card.Lblcount.Text & " " & card.LblTotalKm.Text & " " & card.LblAverage.Text)
                                        list = CType(f.panelList.Controls(0), VehicleDetailsListUC)
                                        Assert.Contains(list.DGV.Rows.Cast(Of DataGridViewRow), Function(r) CStr(r.Cells("vehicleNumber").Value) = "F9 MH12 AB 1234")
                                    Finally
                                        ProgramHost.PressKey(f, Keys.Escape)
                                    End Try
                                End Sub)
    End Sub

    ' F10 on a GST sale bill's grid, its three lines of the same 5% tax with HSN 3306, 1806, 3306 in that order: the
    ' summary's tax tab has one row per HSN (the 3306 lines together); on its item tab "M", "&", "M" find M&M.
    <Fact>
    Public Sub SaleBillSummary_TaxRowPerHsn_ItemFoundWithItsAmpersand()
        ProgramHost.RunDayFirst(Sub()
                                    MakeData()
                                    ' The HSN master's rows (id and nid alike, as JobsExportsTests makes them) and the items' HSN.
                                    For Each h In {({"9512", "3306", "F10 PASTE", "F10 TOOTHPASTE"}), ({"9513", "1806", "F10 CHOCOLATE", "M&M"}), ({"9512", "3306", "F10 PASTE", "F10 TOOTHPOWDER"})}
                                        If CInt(JetTestDb.Scalar(connectionString, "select count(*) from hsnmst where nid=" & h(0))) = 0 Then
                                            JetTestDb.Run(connectionString, "insert into hsnmst (id, nid, code, details, codetype, gst) values (?, ?, ?, ?, 'HSN', '5')", h(0), h(0), h(1), h(2))
                                        End If
                                        CreateItem(h(3), h(3), 100, 80, 60, "T", 5, "F10 GROUP", h(1))
                                        JetTestDb.Run(connectionString, "update items set schh='No', narco='No', schh1='No', hsn=? where billname=?", h(0), h(3))
                                    Next
                                    DataTable_HSNSAC()
                                    DataTable_Items(0, "")
                                    ' SetUps > GST: GST applies, from 01-07-2017 (as JobsReportsTests sets it).
                                    Dim old = {Setting.GstApply, Setting.GstApplyFromDate}
                                    Setting.GstApply = "Y" : Setting.GstApplyFromDate = "01-07-2017"
                                    Dim f As transactionform = Nothing, s As TransactionSummeryForm = Nothing
                                    Try
                                        f = KeyParty("newsalesmenu", "S", "F10 KIRAN STORES", "")
                                        EnterToGrid(f, "")
                                        For Each item In {"F10 TOOTHPASTE", "M&M", "F10 TOOTHPOWDER"}
                                            ProgramHost.PressKey(f.DGV, Keys.Space)
                                            JobsMastersTests.SeekRow(newItemListForm(ifIndex).DGV, "billname", item)
                                            ProgramHost.PressKey(newItemListForm(ifIndex).DGV, Keys.Enter)
                                            f.txtItemQty.Text = "1"
                                            EnterToGrid(f, "")
                                        Next
                                        ProgramHost.PressKey(f.DGV, Keys.F10)
                                        s = ProgramHost.Forms.TransactionSummeryForm
                                        Assert.True(s.Visible, String.Join(" | ", ProgramHost.Dialogs))
                                        Assert.Equal({"1806 1", "3306 2"}, s.DGV_tax.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("name").Value & " " & r.Cells("cnt").Value))
                                        For Each c In "M&M"
                                            ProgramHost.TypeKey(s.DGV_item, c)
                                        Next
                                        Assert.Equal("M&M", s.lblSearch.Text)
                                        Assert.Equal("M&M", s.DGV_item.CurrentRow.Cells("name").Value)
                                        ProgramHost.PressKey(s.DGV_item, Keys.Escape)
                                        Assert.True(f.Enabled)
                                    Finally
                                        If s IsNot Nothing AndAlso s.Visible Then s.Close()
                                        If f IsNot Nothing Then CloseEntry(f)
                                        Setting.GstApply = old(0) : Setting.GstApplyFromDate = old(1)
                                    End Try
                                End Sub)
    End Sub

    ' Items asked by their code (setup Itmcode "A"): "10%OFF" keyed in a sale's code box is no item's code, so the
    ' item list opens searching the text, and lists the item whose name begins with it.
    <Fact>
    Public Sub SaleBill_CodeBoxTextWithPercent_ListsTheItemNamedSo()
        ProgramHost.RunDayFirst(Sub()
                                    MakeData()
                                    CreateItem("10%OFF F1 SOAP", "10%OFF F1 SOAP", 200, 150, 100, "T", 5, "F1 GROUP", "3401")
                                    DataTable_Items(0, "")
                                    Dim keep = Setting.Itmcode
                                    Setting.Itmcode = "A"
                                    Dim f As transactionform = Nothing
                                    Try
                                        f = KeyParty("newsalesmenu", "S", "F1 RAM STORES", "")
                                        EnterToGrid(f, "")
                                        ProgramHost.PressKey(f.DGV, Keys.Space)
                                        f.txtItemCode.Text = "10%OFF"
                                        ProgramHost.TypeKey(f.txtItemCode, ChrW(13))
                                        Dim il = newItemListForm(ifIndex)
                                        Assert.Equal({"10%OFF F1 SOAP"}, il.DGV.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("billname").Value)))
                                        ProgramHost.PressKey(il.DGV, Keys.Escape)
                                    Finally
                                        Setting.Itmcode = keep
                                        If f IsNot Nothing Then CloseEntry(f)
                                    End Try
                                End Sub)
    End Sub

    ' Users > Powers: a sale bill's modify day limit of 365 (a plain limit, as stored in the powers CaldaTroLoadersTests
    ' reads). Today's bill, taken from Modify Sale Bills with Insert (straight to change), opens for change: no "You can't
    ' Modify" screen and its grid enabled (before the mend every limit below 999 refused).
    <Fact>
    Public Sub SaleBill_InsertWithinAPlainDayLimit_OpensForChange()
        ProgramHost.RunDayFirst(Sub()
                                    MakeData()
                                    JobsMastersTests.AddLedger("F3 DAYS STORES", "SUNDRY DEBTORS", Sub(a) a.txtCity.Text = "PUNE")
                                    QuitEntry(KeyBill("newsalesmenu", "S", "F3 DAYS STORES", "", "1", "F1 SOAP"))
                                    Dim oldDays = UserPower.SaleBillModifyUptoDays
                                    UserPower.SaleBillModifyUptoDays = "365"
                                    Dim l = SaleBillsList(Bill("S", "F3 DAYS STORES").Rows(0)("vcn").ToString())
                                    Try
                                        ProgramHost.PressKey(l.DGV, Keys.Insert)
                                        Dim f = newTranForm(TFindex)
                                        Dim stopForm = ProgramHost.Forms.StopForm
                                        If stopForm.Visible Then
                                            Dim refusal = stopForm.lblMsg1.Text & " " & stopForm.lblMsg2.Text
                                            ' Esc on the refusal gives the entry back; its modify bar's Esc leaves it.
                                            ProgramHost.PressKey(stopForm, Keys.Escape)
                                            ProgramHost.TypeKey(f.btnModifyExitTransaction, ChrW(27))
                                            Assert.Fail("Modify refused: " & refusal)
                                        End If
                                        Assert.True(f.DGV.Enabled)
                                        ProgramHost.TypeKey(f.DGV, ChrW(19))
                                        f.btnSaveBill.PerformClick()
                                        ProgramHost.WaitFor(Function() f.IsDisposed OrElse (f.Enabled AndAlso Not ProgramHost.Forms.pleasewaitform.Visible), "the save")
                                        If Not f.IsDisposed Then QuitEntry(f)
                                    Finally
                                        CloseList(l)
                                        UserPower.SaleBillModifyUptoDays = oldDays
                                    End Try
                                End Sub)
    End Sub

    ' A chemist's purchase, Ctrl+A in its lines, the built-in CSV-1 format, with batches headed by M.R.P: the file's
    ' line (MRP 55.50 in its 17th field) is imported and its MRP made the item's batch. Before the mend the import
    ' read columns the file's table does not have and stopped at the first line ("Import Failed").
    <Fact>
    Public Sub PurchaseCsvImport_UnderMrpBatchHeading_ImportsTheLine()
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), "w75-purchase.csv")
        Dim line = Enumerable.Repeat("", 27).ToArray()
        line(0) = "T" : line(3) = "W75" : line(5) = "W75 SYRUP" : line(7) = "W75 GROUP" : line(8) = "B75" : line(9) = "01/12/2027"
        line(10) = "1" : line(12) = "12" : line(14) = "40" : line(16) = "55.50" : line(20) = "3" : line(21) = "0" : line(22) = "0"
        IO.File.WriteAllLines(file, {"HEADER", String.Join(",", line)})
        ProgramHost.RunDayFirst(Sub() JobsTradeModulesTests.AsCompanyType("CHEMIST SHOP", Sub()
            Dim heading = Setting.BatchHeading
            Try
                Setting.BatchHeading = "M.R.P"
                JobsMastersTests.AddLedger("W75 SUPPLIERS", "SUNDRY CREDITORS")
                CreateItem("W75 SYRUP", "W75", 55.5, 55.5, 40, "T", 12, "W75 GROUP", "3004")
                DataTable_Items(0, "")
                Dim f = KeyParty("newPurchaseMenu", "P", "W75 SUPPLIERS", "W75P1")
                EnterToGrid(f, "W75P1")
                ProgramHost.TypeKey(f.DGV, ChrW(1))
                Dim l = ProgramHost.Forms.ImportFormatListForm
                JobsMastersTests.SeekRow(l.DGV, "fname", "CSV-1")
                ProgramHost.PressKey(l.DGV, Keys.Enter)
                l.txtPath.Text = file
                l.txtCheck.Text = "ITEM NAME"
                ProgramHost.Dialogs.Clear()
                l.btnImport.PerformClick()
                Assert.Equal({"The import is complete!"}, ProgramHost.Dialogs)
                Assert.Equal(55.5, CDbl(JetTestDb.Scalar(connectionString, "select p.mrp from probat p, items i where p.code=i.code and i.billname=? and p.batchno=?", "W75 SYRUP", "55.50")))
                CloseEntry(f)
            Finally
                Setting.BatchHeading = heading
            End Try
        End Sub))
    End Sub

    ' Users > Powers: a purchase discount limit of 10% with the owner's approval on. A purchase whose item discount is
    ' 10% of its subtotal with a 5% bill discount on top cannot be approved (approval is for sales), so Save shows the
    ' limit and refuses: the check fails and the bill's save stays barred.
    <Fact>
    Public Sub PurchaseBill_DiscountOverTheLimit_WithOwnerApprovalOn_IsRefused()
        ProgramHost.RunDayFirst(Sub()
                                    Dim oldLimit = UserPower.MaximumDiscountPurchReceive, oldOwner = UserPower.MaxDiscountNotificationToOwner
                                    Dim f = OpenEntry("newPurchaseMenu", "P")
                                    Try
                                        UserPower.MaximumDiscountPurchReceive = 10 : UserPower.MaxDiscountNotificationToOwner = "Y"
                                        f.Load_UserPowers()
                                        f.txtBillNo.Text = "P98"
                                        f.lblTotalSub.Text = "1000" : f.lblTotalItemDiscount.Text = "100" : f.txtBillDis1Per.Text = "5"
                                        Assert.False(f.VerifyOTPs())
                                        Assert.False(f.OtpStatus)
                                        Assert.Equal("Sorry..!", ProgramHost.Forms.MessageForm.msg1)
                                    Finally
                                        UserPower.MaximumDiscountPurchReceive = oldLimit : UserPower.MaxDiscountNotificationToOwner = oldOwner
                                        If ProgramHost.Forms.MessageForm.Visible Then ProgramHost.PressKey(ProgramHost.Forms.MessageForm, Keys.Escape)
                                        CloseEntry(f)
                                    End Try
                                End Sub)
    End Sub

    ' A purchase order filled on the items' maximum level: F1 SOAP with a maximum of its stock plus 7 gets a line of 7.
    <Fact>
    Public Sub PurchaseOrder_OnTheMaximumLevel_OrdersUpToIt()
        ProgramHost.RunDayFirst(Sub()
                                    MakeData()
                                    Dim code = Rows("select code, balance from items where billname='F1 SOAP'").Rows(0)
                                    JetTestDb.Run(connectionString, "update items set maximum=? where code=?", Val(code("balance").ToString()) + 7, code("code"))
                                    Dim f = KeyParty("newPurOrderMenu", "X", "F4 SHYAM SUPPLIERS", "")
                                    Try
                                        EnterToGrid(f, "")
                                        PurchaseOrder_OnBases("max", code("code").ToString(), "", "No", "No")
                                        Assert.Equal({code("code").ToString() & " 7"}, f.dtDis.Rows.Cast(Of DataRow).Select(Function(r) r("code").ToString() & " " & Val(r("qty").ToString())).ToArray())
                                    Finally
                                        JetTestDb.Run(connectionString, "update items set maximum=0 where code=?", code("code"))
                                        CloseEntry(f)
                                    End Try
                                End Sub)
    End Sub

    ' A bill series as the Marg transfer writes it (no print format, no purpose), taken by its code as the series list
    ' takes it for a bill: its rate basis and date-wise setting are read (they were left blank).
    <Fact>
    Public Sub SeriesByCode_WithNoFormatOrPurpose_KeepsItsRateBasis()
        ProgramHost.Run(Sub()
                            JetTestDb.Run(connectionString, "insert into supportall(code,parnam,sgcode,sname,tname,onbases) values('H5S','H5 SERIES','SERIES','H5 SERIES','BOTH','Purchase Rate')")
                            Try
                                Dim s = GetSeriesByCode("", "H5S", "SB")
                                Assert.Equal({"H5 SERIES", "P", "", "Purchase Rate", "NO"}, {s.Series, s.Calculation, s.PrintFormat, s.SeriesRate, s.DateWiseRate})
                            Finally
                                JetTestDb.Run(connectionString, "delete from supportall where sgcode='SERIES' and code='H5S'")
                            End Try
                        End Sub)
    End Sub

End Class
