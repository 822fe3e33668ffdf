Imports System.ComponentModel
Imports System.Windows.Forms
Imports WelsaVel

' The forms that hold a chart (stubs/Charting stands in for Mono's), opened from their menus on the
' purchase JP1 and credit sale JS1 that JobsReportsTests.MakeData saves through the program's writers:
' the sale register (J), the day book (H), modify sale bills (F), debtors' outstanding, the single
' ledger (H) and the gross profit analysis (L).
<Collection("program")>
Public Class JobsChartFormsTests

    ''' <summary>Runs a job on the window thread with the bills made, dates read day first (culture put back after).</summary>
    Private Shared Sub Job(work As Action)
        ProgramHost.RunDayFirst(Sub()
                                    JobsReportsTests.MakeData()
                                    work()
                                End Sub)
    End Sub

    Private Shared Function Texts(g As DataGridView, column As String) As List(Of String)
        Return g.Rows.Cast(Of DataGridViewRow).Select(Function(r) Convert.ToString(r.Cells(column).Value).Trim).ToList()
    End Function

    <Fact>
    Public Sub J_SaleRegister_ShowsTheMonthsSale()
        Job(Sub()
                Dim before = ProgramHost.Dialogs.Count
                ProgramHost.ClickMenu("menuSaleRegister")
                Dim f = ProgramHost.Forms.SalePurchaseRegisterForm
                Dim row = f.DGV.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("month").Value) = MonthName(Today.Month) & " " & Today.Year)
                Assert.Equal(600.0, Val(CStr(row.Cells("credit").Value)), 2)
                Assert.Equal("600.00", f.lblTotCredit.Text)
                Assert.Equal(600.0, f.Chart1.Series("Credit").Points.Single(Function(p) p.AxisLabel = MonthName(Today.Month, True)).YValues(0), 2)
                Assert.Empty(ProgramHost.Dialogs.Skip(before))
                f.Close()
                ProgramHost.Forms.mainform.Enabled = True
            End Sub)
    End Sub

    <Fact>
    Public Sub H_DayBook_ListsBothBillsVouchers()
        Job(Sub()
                Dim before = ProgramHost.Dialogs.Count
                ProgramHost.ClickMenu("DayBookToolStripMenuItem")
                newSelectPeriodForm(spIndex).btnAccept.PerformClick()
                Dim g = ProgramHost.Forms.EntryBookForm.DGV
                Assert.Contains("Sale", Texts(g, "colType"))
                Assert.Contains("Purc", Texts(g, "colType"))
                Assert.Empty(ProgramHost.Dialogs.Skip(before))
                ProgramHost.Forms.EntryBookForm.Close()
                ProgramHost.Forms.mainform.Enabled = True
            End Sub)
    End Sub

    <Fact>
    Public Sub F_ModifySales_ListsTheBill()
        Job(Sub()
                ' SetUps > Transaction: the number column's width, as the setup screen leaves it (256).
                Setting.WidthNumberModifyTran = "256"
                Dim before = ProgramHost.Dialogs.Count
                ProgramHost.ClickMenu("modifysalesmenu")
                Dim f = modTranForm(mTFind)
                f.txtDateFrom.Text = Format(Today, "dd-MM-yyyy") : f.txtDateTo.Text = f.txtDateFrom.Text
                f.btnAccept.PerformClick()
                ProgramHost.WaitFor(Function() f.Enabled, "the bill list")
                Assert.Equal({"JS1"}, Texts(f.DGV, "vcn"))
                Assert.Equal("J RAM TRADERS", Texts(f.DGV, "lname").Single())
                ' The bill's panel beside the list: the party's address and city, the bill's totals.
                Dim panel = Function(g As DataGridView, head As String, value As String) g.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(head).Value) & " " & CStr(r.Cells(value).Value)).ToList()
                Assert.Equal({"Address 1 MG ROAD", "City PUNE"}, panel(f.DGV_PARTY, "PHead", "PValue").Where(Function(t) t.StartsWith("Address") OrElse t.StartsWith("City")))
                Assert.Equal({"Sub Total 600.00", "Discount 0.00", "GST Total 30.00"}, panel(f.DGV_TOTAL, "colTotHed", "colTotValue").Take(3))
                Assert.Empty(ProgramHost.Dialogs.Skip(before))
                ' Cancel leaves the list. Mono validates every box of a closing form, the hidden report
                ' dates too (empty here, which their Validating cannot parse); .NET only the focused one.
                f.AutoValidate = AutoValidate.Disable
                f.btnCancel.PerformClick()
            End Sub)
    End Sub

    ' Modify sale bills on a day with no bill: "Record not found", and the list, held open by Mono (its close
    ' validates the hidden report dates, PLEASE FEED A VALID DATE), stays empty; Enter, a double click and the
    ' detail button on it do nothing and leave it usable.
    <Fact>
    Public Sub F_ModifySales_EmptyList_EnterDoubleClickAndDetailDoNothing()
        Job(Sub()
                Setting.WidthNumberModifyTran = "256"
                Dim empty = If(Today = financialyearto, financialyearfrom, financialyearto)
                ProgramHost.ClickMenu("modifysalesmenu")
                Dim f = modTranForm(mTFind)
                f.txtDateFrom.Text = Format(empty, "dd-MM-yyyy") : f.txtDateTo.Text = f.txtDateFrom.Text
                Dim before = ProgramHost.Dialogs.Count
                f.btnAccept.PerformClick()
                Assert.Equal({"Record not found", "PLEASE FEED A VALID DATE"}, ProgramHost.Dialogs.Skip(before))
                Assert.Equal(0, f.DGV.Rows.Count)
                ProgramHost.PressKey(f.DGV, Keys.Enter)
                ProgramHost.Raise(f.DGV, "OnDoubleClick", EventArgs.Empty)
                ProgramHost.Raise(f.pbDetail, "OnClick", EventArgs.Empty)
                Assert.True(f.Enabled)
                Assert.Equal(2, ProgramHost.Dialogs.Count - before)
                ' The close that followed "Record not found" (the list's index already stepped back), without Mono's validation.
                f.AutoValidate = AutoValidate.Disable
                f.Close()
            End Sub)
    End Sub

    ' Modify sale bills, its report panel (the report button): From 01-06 of the year's first calendar year and To 10-05 of
    ' its last, past the year's end and a year back still before From; leaving the To box brings it back as the year's last
    ' day. Its check once looped without end on such a To (the runner's time limit then fails the class).
    <Fact>
    Public Sub F_ModifySales_ReportToDatePastTheYear_ComesBackAsTheYearsLastDay()
        Job(Sub()
                Setting.WidthNumberModifyTran = "256"
                ProgramHost.ClickMenu("modifysalesmenu")
                Dim f = modTranForm(mTFind)
                f.txtDateFrom.Text = Format(Today, "dd-MM-yyyy") : f.txtDateTo.Text = f.txtDateFrom.Text
                f.btnAccept.PerformClick()
                ProgramHost.WaitFor(Function() f.Enabled, "the bill list")
                ProgramHost.Raise(f.pbReport, "OnClick", EventArgs.Empty)
                f.txtRepDateFrom.Text = Format(financialyearfrom.AddMonths(2), "dd-MM-yyyy")
                ProgramHost.PressKey(f.txtRepDateFrom, Keys.Enter)
                f.txtRepDateTo.Text = Format(financialyearto.AddDays(40), "dd-MM-yyyy")
                ProgramHost.Raise(f.txtRepDateTo, "OnValidating", New CancelEventArgs())
                Assert.Equal(Format(financialyearto, "dd-MM-yyyy"), f.txtRepDateTo.Text)
                ' Esc cancels the panel and Cancel leaves the list, without Mono's validation of the hidden boxes.
                f.AutoValidate = AutoValidate.Disable
                ProgramHost.PressKey(f.txtRepDateTo, Keys.Escape)
                f.btnCancel.PerformClick()
            End Sub)
    End Sub

    ' A credit bill saved without its open-bill rows; Dues/Outstanding > Edit O/s Debtors (the
    ' re-adjust screen, "UPDATE OUTSTANDING") makes them, and Debtors > Whole Party then lists the
    ' unpaid bill with its balance.
    <Fact>
    Public Sub ReAdjustedOutstanding_ListsTheUnpaidCreditBill()
        Job(Sub()
                JobsUtilitiesTests.OnCopy("H5-outstanding", Sub()
                    Dim party = JobsUtilitiesTests.PartyWithBill("H5 DEBTOR", "H5S1", JobsReportsTests.ItemCode, 2)
                    Assert.Equal(0, JetTestDb.Table(connectionString, "select * from pendings where ord=?", party).Rows.Count)
                    ProgramHost.ClickMenu("menuEOSundryDebtors")
                    Dim ed = ProgramHost.Forms.OutStandingEditForm
                    ProgramHost.PressKey(ed.txtMethod, Keys.Enter)
                    ed.txtAns.Text = "UPDATE OUTSTANDING"
                    ProgramHost.PressKey(ed.txtAns, Keys.Enter)
                    ProgramHost.WaitFor(Function() ProgramHost.Forms.mainform.Enabled, "the re-adjustment")
                    ProgramHost.ClickMenu("menuOutstandingDebWholeParty")
                    Dim f = newOutStandingForm(OutIndex)
                    ProgramHost.PressKey(f.txtDateFrom, Keys.PageDown)
                    ProgramHost.WaitFor(Function() Not ProgramHost.Forms.pleasewaitform.Visible AndAlso f.DGV.Rows.Count > 0, "the outstanding")
                    Dim row = f.DGV.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("No").Value).Trim() = "H5S1")
                    Assert.Equal("H5 DEBTOR", CStr(row.Cells("Name").Value).Trim())
                    Assert.Equal(315.0, Val(row.Cells("Balance").Value))
                    ProgramHost.PressKey(f.DGV, Keys.Escape)
                    Assert.True(ProgramHost.Forms.mainform.Enabled)
                End Sub)
            End Sub)
    End Sub

    ' A debtor's credit bill of 315 and two opening advances of 200 each; Edit O/s Debtors
    ' ("UPDATE OUTSTANDING") spends the advances on the bill first-in-first-out: 200 and then the
    ' 115 still open, so the bill's adjustments in pend total 315. Before the mend the second
    ' advance took the bill's open part as 315 plus the 200 already applied and adjusted 400.
    <Fact>
    Public Sub ReAdjustedOutstanding_TwoOpeningAdvancesAdjustNoMoreThanTheBill()
        Job(Sub()
                JobsUtilitiesTests.OnCopy("H5-openings", Sub()
                    Dim party = JobsUtilitiesTests.PartyWithBill("H5 ADVANCE DEBTOR", "H5A1", JobsReportsTests.ItemCode, 2)
                    For Each op In {New With {.Vcn = "OP1", .Voucher = 990001}, New With {.Vcn = "OP2", .Voucher = 990002}}
                        JetTestDb.Run(connectionString, "insert into pendings(ord,ddate,vcn,invtype,final,balance,acgroup,voucher,duedays,duedate,pdless,svoucher,itemiss,itemope,syncs,pdc) values(?,?,?,'O',-200,-200,'C6',?,0,?,0,?,0,0,'N','')",
                                      party, financialyearfrom, op.Vcn, op.Voucher, financialyearfrom, op.Voucher)
                    Next
                    ProgramHost.ClickMenu("menuEOSundryDebtors")
                    Dim ed = ProgramHost.Forms.OutStandingEditForm
                    ProgramHost.PressKey(ed.txtMethod, Keys.Enter)
                    ed.txtAns.Text = "UPDATE OUTSTANDING"
                    ProgramHost.PressKey(ed.txtAns, Keys.Enter)
                    ProgramHost.WaitFor(Function() ProgramHost.Forms.mainform.Enabled, "the re-adjustment")
                    Dim bill = JetTestDb.Table(connectionString, "select voucher from pendings where ord=? and invtype='I' and vcn='H5A1'", party).Rows(0)(0)
                    Dim adjusted = JetTestDb.Table(connectionString, "select final from pend where ord=? and type='A' and voucher=? and adjvoucher in (990001, 990002)", party, bill).Rows.Cast(Of DataRow).Sum(Function(r) CDbl(r(0)))
                    Assert.Equal(315.0, adjusted)
                End Sub)
            End Sub)
    End Sub

    ' A debtor's credit bill of 315, an opening advance of 400 and a later receipt of 100: Edit
    ' O/s Debtors spends 315 of the advance on the bill, and the receipt, with no bill left open,
    ' stays an advance of 100. Before the mend the advance's leftover row (invtype unset) stopped
    ' the party's rebuild on the receipt ("KIRAN 1"), and no row was written for the receipt.
    <Fact>
    Public Sub ReAdjustedOutstanding_ReceiptAfterALeftoverAdvanceStaysItsOwnAdvance()
        Job(Sub()
                JobsUtilitiesTests.OnCopy("H5-receipt", Sub()
                    Dim party = JobsUtilitiesTests.PartyWithBill("H5 RECEIPT DEBTOR", "H5R1", JobsReportsTests.ItemCode, 2)
                    JetTestDb.Run(connectionString, "insert into pendings(ord,ddate,vcn,invtype,final,balance,acgroup,voucher,duedays,duedate,pdless,svoucher,itemiss,itemope,syncs,pdc) values(?,?,'OP1','O',-400,-400,'C6',990011,0,?,0,990011,0,0,'N','')", party, financialyearfrom, financialyearfrom)
                    JetTestDb.Run(connectionString, "insert into vouchers(pcode,debit,credit,pdc,e_date,remark,vchno,voucher,mr,remark1,unid) values(?,0,100,'',?,'RC1','RC1',990013,'','','u990013')", party, Today)
                    Dim before = ProgramHost.Dialogs.Count
                    ProgramHost.ClickMenu("menuEOSundryDebtors")
                    Dim ed = ProgramHost.Forms.OutStandingEditForm
                    ProgramHost.PressKey(ed.txtMethod, Keys.Enter)
                    ed.txtAns.Text = "UPDATE OUTSTANDING"
                    ProgramHost.PressKey(ed.txtAns, Keys.Enter)
                    ProgramHost.WaitFor(Function() ProgramHost.Forms.mainform.Enabled, "the re-adjustment")
                    Assert.Empty(ProgramHost.Dialogs.Skip(before))
                    Dim receipt = JetTestDb.Table(connectionString, "select final from pendings where ord=? and voucher=990013", party)
                    Assert.Equal({-100.0}, receipt.Rows.Cast(Of DataRow).Select(Function(r) CDbl(r(0))).ToArray())
                    Dim bill = JetTestDb.Table(connectionString, "select voucher from pendings where ord=? and invtype='I' and vcn='H5R1'", party).Rows(0)(0)
                    Assert.Equal(315.0, JetTestDb.Table(connectionString, "select final from pend where ord=? and type='A' and voucher=?", party, bill).Rows.Cast(Of DataRow).Sum(Function(r) CDbl(r(0))))
                End Sub)
            End Sub)
    End Sub

    ' Debtors > Whole Party with Adjustment ALL: a debtor's credit bill of 315 and a receipt of 100
    ' adjusted against it (its pend row of type A): the bill is listed with its balance of 215 and the
    ' receipt under it. Before the mend the load read the adjustment's type, which the pend query did
    ' not select, and stopped at the bill ("Error loading data").
    <Fact>
    Public Sub WholeParty_AdjustmentAll_ListsTheReceiptUnderTheBill()
        Job(Sub()
                JobsUtilitiesTests.OnCopy("H5-adjall", Sub()
                    Dim party = JobsUtilitiesTests.PartyWithBill("H5 ADJUSTED DEBTOR", "H5J1", JobsReportsTests.ItemCode, 2)
                    ProgramHost.ClickMenu("menuEOSundryDebtors")
                    Dim ed = ProgramHost.Forms.OutStandingEditForm
                    ProgramHost.PressKey(ed.txtMethod, Keys.Enter)
                    ed.txtAns.Text = "UPDATE OUTSTANDING"
                    ProgramHost.PressKey(ed.txtAns, Keys.Enter)
                    ProgramHost.WaitFor(Function() ProgramHost.Forms.mainform.Enabled, "the re-adjustment")
                    Dim bill = JetTestDb.Table(connectionString, "select voucher from pendings where ord=? and vcn='H5J1'", party).Rows(0)(0)
                    JetTestDb.Run(connectionString, "insert into vouchers(pcode,debit,credit,pdc,e_date,e_no,book,[type],remark,vchno,voucher,mr,remark1,unid) values(?,0,100,'',?,1,'R',' C','RC1','H5RC1',990021,'','','u990021')", party, Today)
                    JetTestDb.Run(connectionString, "insert into pend(ord,ddate,vcn,final,voucher,duedays,adjvoucher,type,svoucher,syncs,pdc) values(?,?,'H5RC1',-100,990021,0,?,'A',0,'N','')", party, Today, bill)
                    ProgramHost.ClickMenu("menuOutstandingDebWholeParty")
                    Dim f = newOutStandingForm(OutIndex)
                    f.txtAdjusment.Text = "ALL"
                    Dim before = ProgramHost.Dialogs.Count
                    ProgramHost.PressKey(f.txtDateFrom, Keys.PageDown)
                    ProgramHost.WaitFor(Function() Not ProgramHost.Forms.pleasewaitform.Visible AndAlso f.DGV.Rows.Count > 0, "the outstanding")
                    Assert.Empty(ProgramHost.Dialogs.Skip(before))
                    Dim row = f.DGV.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("No").Value).Trim() = "H5J1")
                    Assert.Equal(215.0, Val(row.Cells("Balance").Value))
                    Assert.Equal("H5RC1", CStr(f.DGV.Rows(row.Index + 1).Cells("No").Value).Trim())
                    ProgramHost.PressKey(f.DGV, Keys.Escape)
                    Assert.True(ProgramHost.Forms.mainform.Enabled)
                End Sub)
            End Sub)
    End Sub

    ' Debtors > Whole Party by bill date, From left empty and To the day before today: a debtor's
    ' bill of 40 days back is listed and its bill of today is not. Before the mend an empty From
    ' left out the date condition, so bills after To were listed too.
    <Fact>
    Public Sub WholeParty_BillDateToOnly_LeavesOutLaterBills()
        Job(Sub()
                JobsUtilitiesTests.OnCopy("H5-todate", Sub()
                    Dim party = JobsUtilitiesTests.PartyWithBill("H5 TODATE DEBTOR", "H5T1", JobsReportsTests.ItemCode, 2)
                    JobsReportsTests.SaveBill("S", party, "H5T0", 2, 150, Today.AddDays(-40))
                    Update_Bill_Ledger(party, "")
                    ProgramHost.ClickMenu("menuEOSundryDebtors")
                    Dim ed = ProgramHost.Forms.OutStandingEditForm
                    ProgramHost.PressKey(ed.txtMethod, Keys.Enter)
                    ed.txtAns.Text = "UPDATE OUTSTANDING"
                    ProgramHost.PressKey(ed.txtAns, Keys.Enter)
                    ProgramHost.WaitFor(Function() ProgramHost.Forms.mainform.Enabled, "the re-adjustment")
                    ProgramHost.ClickMenu("menuOutstandingDebWholeParty")
                    Dim f = newOutStandingForm(OutIndex)
                    Assert.Equal("BILL DATE", f.txtFrom.Text)
                    f.txtDateTo.Text = Format(Today.AddDays(-1), "dd-MM-yyyy")
                    ProgramHost.PressKey(f.txtDateFrom, Keys.PageDown)
                    ProgramHost.WaitFor(Function() Not ProgramHost.Forms.pleasewaitform.Visible AndAlso f.DGV.Rows.Count > 0, "the outstanding")
                    Assert.Equal({"H5T0"}, Texts(f.DGV, "No").Where(Function(n) n.StartsWith("H5T")).ToArray())
                    ProgramHost.PressKey(f.DGV, Keys.Escape)
                    Assert.True(ProgramHost.Forms.mainform.Enabled)
                End Sub)
            End Sub)
    End Sub

    ' Group Summary lists the account groups; Enter on Sundry Debtors opens its ledgers, where
    ' a party's credit bill shows as its debit balance.
    <Fact>
    Public Sub GroupSummary_OpensSundryDebtorsWithTheParty()
        Job(Sub()
                JobsUtilitiesTests.OnCopy("I4-groups", Sub()
                    JobsUtilitiesTests.PartyWithBill("I4 DEBTOR", "I4S1", JobsReportsTests.ItemCode, 2)
                    ProgramHost.ClickMenu("menuGroupSummary")
                    Dim f = newGroupSummeryForm(gsInd)
                    Assert.Contains("SUNDRY DEBTORS", Texts(f.DGV_Trial, "glname"))
                    f.DGV_Trial.CurrentCell = f.DGV_Trial.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("glname").Value) = "SUNDRY DEBTORS").Cells("glname")
                    ProgramHost.PressKey(f.DGV_Trial, Keys.Enter)
                    Assert.True(f.DGV.Visible)
                    Dim row = f.DGV.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("glname").Value).Trim() = "I4 DEBTOR")
                    Assert.Equal("315.00", row.Cells("debit").Value)
                    ' The debit total under the list is the sum of its debit column.
                    Assert.Equal(f.DGV.Rows.Cast(Of DataGridViewRow).Sum(Function(r) Val(r.Cells("debit").Value)), Val(f.lblDebitTotal.Text), 2)
                    ProgramHost.PressKey(f.DGV, Keys.Escape)
                    ProgramHost.PressKey(f.DGV_Trial, Keys.Escape)
                    Assert.True(ProgramHost.Forms.mainform.Enabled)
                End Sub)
            End Sub)
    End Sub

    ' SetUps > Misc. Reports > Missing Bills: sale bills J5001 to J5003 saved and J5002 deleted;
    ' the preview's list holds J5002 (on a copy of the company whose only sale bills these are).
    <Fact>
    Public Sub MissingBills_ListsTheDeletedBillsNumber()
        Job(Sub()
                JobsUtilitiesTests.OnCopy("J5-missing", Sub()
                    JetTestDb.Run(connectionString, "delete from mdis where type='S'")
                    For Each no In {"J5001", "J5002", "J5003"}
                        JobsReportsTests.SaveBill("S", JobsReportsTests.PartyCode, no, 1, 150, Today)
                    Next
                    JetTestDb.Run(connectionString, "delete from mdis where vcn='J5002'")
                    ProgramHost.ClickMenu("menuMissingBillReport")
                    Dim f = ProgramHost.Forms.CancledBillReportsForm
                    f.btnPreviewReport.PerformClick()
                    Dim pv = ProgramHost.Forms.PrintPriviewForm
                    Assert.True(pv.Visible)
                    ' The list the preview's pages draw.
                    Dim listed = CType(GetType(CancledBillReportsForm).GetField("repDt", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), DataTable)
                    Assert.Equal({"J5002"}, listed.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("challan"))).ToArray())
                    ProgramHost.PressKey(pv, Keys.Escape)
                    f.btnCancelReort.PerformClick()
                    Assert.True(ProgramHost.Forms.mainform.Enabled)
                End Sub)
            End Sub)
    End Sub

    ' Missing Bills with numbers of two lengths: sale bills J7, J8 and J10 saved; the list holds J9 alone, and
    ' ends (J10 is reached from J8, not walked past from J10 to J7).
    <Fact>
    Public Sub MissingBills_NumbersOfTwoLengthsListTheOneBetween()
        Job(Sub()
                JobsUtilitiesTests.OnCopy("J5-lengths", Sub()
                    JetTestDb.Run(connectionString, "delete from mdis where type='S'")
                    For Each no In {"J7", "J8", "J10"}
                        JobsReportsTests.SaveBill("S", JobsReportsTests.PartyCode, no, 1, 150, Today)
                    Next
                    ProgramHost.ClickMenu("menuMissingBillReport")
                    Dim f = ProgramHost.Forms.CancledBillReportsForm
                    f.btnPreviewReport.PerformClick()
                    Dim pv = ProgramHost.Forms.PrintPriviewForm
                    Assert.True(pv.Visible)
                    Dim listed = CType(GetType(CancledBillReportsForm).GetField("repDt", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), DataTable)
                    Assert.Equal({"J9"}, listed.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("challan"))).ToArray())
                    ProgramHost.PressKey(pv, Keys.Escape)
                    f.btnCancelReort.PerformClick()
                    Assert.True(ProgramHost.Forms.mainform.Enabled)
                End Sub)
            End Sub)
    End Sub

    ' SetUps > Misc. Reports > Duplicate Bills: sale bills J6001 and J6002 saved on the year's first day and J6001
    ' again on the next; the preview's list holds the two J6001 (on a copy of the company whose only sale bills these are).
    <Fact>
    Public Sub DuplicateBills_ListsANumberReusedOnAnotherDay()
        Job(Sub()
                JobsUtilitiesTests.OnCopy("J6-duplicate", Sub()
                    JetTestDb.Run(connectionString, "delete from mdis where type='S'")
                    JobsReportsTests.SaveBill("S", JobsReportsTests.PartyCode, "J6001", 1, 150, financialYearFrom)
                    JobsReportsTests.SaveBill("S", JobsReportsTests.PartyCode, "J6002", 1, 150, financialYearFrom)
                    JobsReportsTests.SaveBill("S", JobsReportsTests.PartyCode, "J6001", 1, 150, financialYearFrom.AddDays(1))
                    ProgramHost.ClickMenu("menuDuplicateBillReport")
                    Dim f = ProgramHost.Forms.CancledBillReportsForm
                    f.btnPreviewReport.PerformClick()
                    Dim pv = ProgramHost.Forms.PrintPriviewForm
                    Assert.True(pv.Visible)
                    Dim listed = CType(GetType(CancledBillReportsForm).GetField("repDt", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), DataTable)
                    Assert.Equal({"J6001", "J6001"}, listed.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("challan"))).ToArray())
                    ProgramHost.PressKey(pv, Keys.Escape)
                    f.btnCancelReort.PerformClick()
                    Assert.True(ProgramHost.Forms.mainform.Enabled)
                End Sub)
            End Sub)
    End Sub

    ' Reports > Other > Ledger List: "+" on the list type offers the types, PHONE BOOK is
    ' picked, and the preview's list holds the company's ledgers with their group.
    <Fact>
    Public Sub LedgerList_PhoneBookPreviewListsTheLedgers()
        Job(Sub()
                ProgramHost.ClickMenu("menuOtherLedgerListReport")
                Dim f = ProgramHost.Forms.DailyListReportForm
                ProgramHost.PressKey(f.txtReportType, Keys.Add)
                Dim p = ProgramHost.Forms.PopUpForm
                JobsMastersTests.SeekRow(p.DGV, "disp", "PHONE BOOK")
                ProgramHost.PressKey(p.DGV, Keys.Enter)
                Assert.Equal("PHONE BOOK", f.txtReportType.Text)
                f.btnPreviewReport.PerformClick()
                Dim pv = ProgramHost.Forms.PrintPriviewForm
                Assert.True(pv.Visible)
                ' The list the preview's pages draw.
                Dim listed = CType(GetType(DailyListReportForm).GetField("repDt", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), DataTable)
                Dim row = listed.Rows.Cast(Of DataRow).Single(Function(r) CStr(r("lname")) = "J RAM TRADERS")
                Assert.Equal("SUNDRY DEBTORS", CStr(row("parnam")))
                ProgramHost.PressKey(pv, Keys.Escape)
                f.btnCancelReort.PerformClick()
                Assert.True(ProgramHost.Forms.mainform.Enabled)
            End Sub)
    End Sub

    ' Daily Analysis > Today's Purchase-Sale (the stock and sales analysis on the last bill's
    ' day): the item's purchase of 10, sale of 4 and closing 6 in the preview's list (all stores: Z).
    <Fact>
    Public Sub TodaysPurchaseSale_ShowsTheDaysReceiptAndIssue()
        Job(Sub()
                ProgramHost.ClickMenu("menuTodayPurSaleStock")
                Dim f = ProgramHost.Forms.StockSalesAnalysisForm
                Assert.Equal(Format(Today, "dd-MM-yyyy"), f.txtDateFrom.Text)
                f.btnView.PerformClick()
                ProgramHost.WaitFor(Function() ProgramHost.Forms.PrintPriviewForm.Visible, "the preview")
                ' The list the preview's pages draw.
                Dim listed = CType(GetType(StockSalesAnalysisForm).GetField("repDt", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), DataTable)
                Dim row = listed.Rows.Cast(Of DataRow).First(Function(r) CStr(r("billname")).Trim() = "J SOAP")
                Assert.Equal({10.0, 4.0, 6.0}, {Val(row("recQ_Z") & ""), Val(row("isuQ_Z") & ""), Val(row("clsQ_Z") & "")})
                ProgramHost.PressKey(ProgramHost.Forms.PrintPriviewForm, Keys.Escape)
                f.btnCancelReort.PerformClick()
                Assert.True(ProgramHost.Forms.mainform.Enabled)
            End Sub)
    End Sub

    ' Daily Working > Stock & Sales Analysis, Size Wise YES picked with "+": the purchase of 10 and sale of 4 are one
    ' batch (no batch given); the mend takes each batch once (before it, each of its rows re-added the batch: 20, 8, 12).
    <Fact>
    Public Sub StockSalesAnalysis_SizeWiseCountsTheBatchOnce()
        Job(Sub()
                ProgramHost.ClickMenu("menuStockSalesAnalysys")
                Dim f = ProgramHost.Forms.StockSalesAnalysisForm
                ProgramHost.PressKey(f.txtBatch, Keys.Add)
                JobsMastersTests.SeekRow(ProgramHost.Forms.PopUpForm.DGV, "disp", "YES")
                ProgramHost.PressKey(ProgramHost.Forms.PopUpForm.DGV, Keys.Enter)
                Assert.Equal("YES", f.txtBatch.Text)
                f.btnView.PerformClick()
                ProgramHost.WaitFor(Function() ProgramHost.Forms.PrintPriviewForm.Visible, "the preview")
                Dim row = JobsReportsTests.ReportTable(f).Rows.Cast(Of DataRow).Single(Function(r) CStr(r("billname") & "").Trim() = "J SOAP")
                Assert.Equal({10.0, 4.0, 6.0}, {Val(row("recQ_Z") & ""), Val(row("isuQ_Z") & ""), Val(row("clsQ_Z") & "")})
                ProgramHost.PressKey(ProgramHost.Forms.PrintPriviewForm, Keys.Escape)
                f.btnCancelReort.PerformClick()
                Assert.True(ProgramHost.Forms.mainform.Enabled)
            End Sub)
    End Sub

    ' Daily Analysis > Narcotics/Schedule report, NARCOTICS picked with "+": the day's sale of
    ' an item marked narcotic (as the item master marks it; on a copy of the company) is listed.
    <Fact>
    Public Sub NarcoticsReport_ListsTheMarkedItemsSale()
        Job(Sub()
                JobsUtilitiesTests.OnCopy("K3-narcotics", Sub()
                    JetTestDb.Run(connectionString, "update items set narco='Yes' where billname=?", "J SOAP")
                    ProgramHost.ClickMenu("menuNarcoSchhReport")
                    Dim f = ProgramHost.Forms.NarcoticsReportForm
                    ProgramHost.PressKey(f.txtReportType, Keys.Add)
                    JobsMastersTests.SeekRow(ProgramHost.Forms.PopUpForm.DGV, "disp", "NARCOTICS")
                    ProgramHost.PressKey(ProgramHost.Forms.PopUpForm.DGV, Keys.Enter)
                    Assert.Equal("NARCOTICS", f.txtReportType.Text)
                    f.btnView.PerformClick()
                    Dim pv = ProgramHost.Forms.PrintPriviewForm
                    Assert.True(pv.Visible, String.Join(" | ", ProgramHost.Dialogs))
                    ' The list the preview's pages draw.
                    Dim listed = CType(GetType(NarcoticsReportForm).GetField("repDt", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), DataTable)
                    Assert.Equal({"JS1 J SOAP 4"}, listed.Rows.Cast(Of DataRow).Select(Function(r) r("vcn") & " " & r("billname") & " " & r("qty")).ToArray())
                    ProgramHost.PressKey(pv, Keys.Escape)
                    f.btnCancel.PerformClick()
                    Assert.True(ProgramHost.Forms.mainform.Enabled)
                End Sub)
            End Sub)
    End Sub

    ' A batch of the item given in Stock Opening with an expiry next month (on a copy of the
    ' company); Daily Analysis > Near Expiry, on its default three months, lists it with its stock.
    <Fact>
    Public Sub NearExpiry_ListsTheBatchExpiringInThePeriod()
        Job(Sub()
                JobsUtilitiesTests.OnCopy("K3-expiry", Sub()
                    Dim expiry = Format(Today.AddMonths(1), "dd-MM-yyyy")
                    ' SetUps > Batch: the expiry is asked.
                    Dim askExp = Setting.AskExp
                    Setting.AskExp = "Y"
                    JobsMastersTests.StockOpening("Y", Sub(o)
                                                           JobsMastersTests.SeekRow(o.DGV, "billname", "J SOAP")
                                                           ProgramHost.PressKey(o.DGV, Keys.Enter)
                                                           Dim b = ProgramHost.Forms.Batchform
                                                           ProgramHost.PressKey(b.DGV, Keys.Enter)
                                                           Dim a = ProgramHost.Forms.batchaddform
                                                           a.txtBatch.Text = "K3 B001" : a.txtExp.Text = expiry : a.txtStock.Text = "7"
                                                           ProgramHost.PressKey(a.txtStock, Keys.Enter)
                                                           JobsMastersTests.SeekRow(b.DGV, "batchno", "K3 B001")
                                                           ProgramHost.PressKey(b.DGV, Keys.Escape)
                                                           ProgramHost.PressKey(o.DGV, Keys.Escape)
                                                           ' The opening leaves the batch's balance to the next restatement of the item's stock (a bill's save, Re-Update).
                                                           update_StockDis_CodeWise(JobsReportsTests.ItemCode)
                                                       End Sub)
                    Setting.AskExp = askExp
                    ProgramHost.ClickMenu("menuExpiryStockReport")
                    Dim f = ProgramHost.Forms.NearExpiryStockReportForm
                    f.btnPreviewReport.PerformClick()
                    Dim row = f.DGV.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("batchno").Value) = "K3 B001")
                    Assert.Equal({"J SOAP", expiry, "7.00"}, {CStr(row.Cells("billname").Value), CStr(row.Cells("exp").Value), CStr(row.Cells("balance").Value)})
                    ProgramHost.PressKey(f, Keys.Escape)
                    ProgramHost.PressKey(f, Keys.Escape)
                    Assert.True(ProgramHost.Forms.mainform.Enabled)
                End Sub)
            End Sub)
    End Sub

    ' Account Books > Bank Reconciliation: a bank with two cheque payments; Enter on the bank, Accept on the
    ' period, Enter on one cheque's row and its clearing date confirmed with Enter save the date and add the
    ' cheque to the reconciled figures; the other cheque stays unreconciled.
    <Fact>
    Public Sub BankReconciliation_SavesTheClearingDateOfOneCheque()
        ProgramHost.RunDayFirst(Sub()
                JobsMastersTests.AddLedger("H4 BANK", "BANK ACCOUNTS")
                Dim pay = Function(chq As String, amount As String) As String
                              ProgramHost.ClickMenu("menupayment")
                              Dim v = newVchForm(VFindex)
                              ProgramHost.PressKey(v.txtDate, Keys.Enter)
                              ProgramHost.TypeKey(v.txtVchNo, ChrW(13))
                              Dim no = v.txtVchNo.Text
                              JobsAccountsTests.EnterLine(v, "Dr", "G SHYAM SUPPLIERS", "D31", "SUNDRY CREDITORS (SUPPLIERS)", amount)
                              JobsAccountsTests.EnterLine(v, "Cr", "H4 BANK", "C1", "BANK ACCOUNTS", amount)
                              v.txtCheque.Text = chq
                              ProgramHost.PressKey(v.txtCheque, Keys.Enter)
                              ProgramHost.PressKey(v.txtBankName, Keys.Enter)
                              ProgramHost.PressKey(v.txtBankBranch, Keys.Enter)
                              ProgramHost.TypeKey(v.txtRemark1, ChrW(13))
                              ProgramHost.PressKey(v.txtRemark2, Keys.Enter)
                              v.btnSaveYes.PerformClick()
                              ProgramHost.WaitFor(Function() JetTestDb.Table(connectionString, "select chqno from vouchers v, ledgername l where l.id=v.pcode and l.lname='H4 BANK' and v.chqno=?", chq).Rows.Count = 1, "the saved cheque", 30)
                              If v.panelPrint.Visible Then ProgramHost.PressKey(v.btnPrintNo, Keys.Escape)
                              ProgramHost.PressKey(v.txtDate, Keys.Escape)
                              Return no
                          End Function
                Dim first = pay("400001", "300"), second = pay("400002", "700")
                Dim before = ProgramHost.Dialogs.Count
                ProgramHost.ClickMenu("menuBankReconciliation")
                Dim al = newAllLedgerForm(alIndex)
                JobsMastersTests.SeekRow(al.DGV, "lname", "H4 BANK")
                ProgramHost.PressKey(al.DGV, Keys.Enter)
                newSelectPeriodForm(spIndex).btnAccept.PerformClick()
                Dim f = newSingleLedgerDisplayForm(slIndex)
                Assert.Equal("Reconcile Date", f.lblHedBalance.Text)
                Dim cheque = f.DGV.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("colVchNo").Value) = first).Cells("colDate")
                f.DGV.CurrentCell = cheque
                ProgramHost.PressKey(f.DGV, Keys.Enter)
                ' Mono's grid moves to the next row after the Enter (README, still open): back to the cheque's row.
                f.DGV.CurrentCell = cheque
                Assert.True(f.TxtRecDate.Visible)
                Dim cleared = Format(Today, "dd-MM-yyyy")
                f.TxtRecDate.Text = cleared
                ProgramHost.PressKey(f.TxtRecDate, Keys.Enter)
                Dim saved = JetTestDb.Table(connectionString, "select v.vchno, v.rdate from vouchers v, ledgername l where l.id=v.pcode and l.lname='H4 BANK' order by v.vchno").Rows.Cast(Of DataRow).ToDictionary(Function(r) CStr(r("vchno")), Function(r) r("rdate"))
                Assert.Equal(Today, CDate(saved(first)))
                Assert.True(IsDBNull(saved(second)))
                Assert.Equal({"300.00", "1", "-300.00 Cr"}, {f.LblRecCredit.Text.Trim(), f.LblRecCreditCount.Text, f.LblRecBalance.Text})
                Assert.Equal("", CStr(f.DGV.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("colVchNo").Value) = second).Cells("rdate").Value))
                Assert.Empty(ProgramHost.Dialogs.Skip(before))
                ProgramHost.PressKey(f.DGV, Keys.Escape)
                al.Close()
                alIndex -= 1
                ProgramHost.Forms.mainform.Enabled = True
            End Sub)
    End Sub

    ' Dues/Outstanding > Debtors > Single Party: PageDown on the filter opens the debtors' list, Enter on the
    ' party lists its unpaid credit bill (its open-bill rows made by the re-adjust screen, as in the whole-party run).
    ' Its chart over the year to today shows the bill's month with the balance as debit, and so does the chart of
    ' two parties picked (this one and JS1's); before the mends the chart's query gave one sum with no month and
    ' stopped on an error, and two parties made it fail on "P.ord='a','b'".
    <Fact>
    Public Sub SingleParty_ListsThePartysUnpaidCreditBill()
        Job(Sub()
                JobsUtilitiesTests.OnCopy("H5-single", Sub()
                    Dim party = JobsUtilitiesTests.PartyWithBill("H5 SINGLE DEBTOR", "H5S2", JobsReportsTests.ItemCode, 2)
                    ProgramHost.ClickMenu("menuEOSundryDebtors")
                    Dim ed = ProgramHost.Forms.OutStandingEditForm
                    ProgramHost.PressKey(ed.txtMethod, Keys.Enter)
                    ed.txtAns.Text = "UPDATE OUTSTANDING"
                    ProgramHost.PressKey(ed.txtAns, Keys.Enter)
                    ProgramHost.WaitFor(Function() ProgramHost.Forms.mainform.Enabled, "the re-adjustment")
                    ProgramHost.ClickMenu("menuOutstandingDebSingleParty")
                    Dim f = newOutStandingForm(OutIndex)
                    ProgramHost.PressKey(f.txtDateFrom, Keys.PageDown)
                    Dim l = newLedgerForm(ledIndex)
                    JobsMastersTests.SeekRow(l.DGV, "lname", "H5 SINGLE DEBTOR")
                    ProgramHost.PressKey(l.DGV, Keys.Enter)
                    ProgramHost.WaitFor(Function() Not ProgramHost.Forms.pleasewaitform.Visible AndAlso f.DGV.Rows.Count > 0, "the outstanding")
                    Dim row = f.DGV.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("No").Value).Trim() = "H5S2")
                    Assert.Equal({"H5 SINGLE DEBTOR", "315"}, {CStr(row.Cells("Name").Value).Trim(), CStr(Val(row.Cells("Balance").Value))})
                    Assert.Equal(1, f.DGV.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("Name").Value).Trim()).Distinct().Count())
                    f.txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy") : f.txtDateTo.Text = Format(Today, "dd-MM-yyyy")
                    Dim before = ProgramHost.Dialogs.Count
                    Dim monthOf = Function() {f.Chart1.Series("Debit"), f.Chart1.Series("Credit")}.Select(Function(se) se.Points.Single(Function(p) p.Label = MonthName(Today.Month, True)).YValues(0)).ToArray()
                    f.DesignChart()
                    Assert.Equal({315.0, 0.0}, monthOf())
                    f.meLoadAs = "debparty" : f.myPartyCodeList = "'" & party & "','" & JobsReportsTests.PartyCode & "'"
                    f.DesignChart()
                    Dim due = CDbl(JetTestDb.Scalar(connectionString, "select sum(balance) from pendings where ord in (?,?) and balance>0 and ddate>=? and ddate<=?", party, JobsReportsTests.PartyCode, New Date(Today.Year, Today.Month, 1), Today))
                    Assert.True(due > 315.0)
                    Assert.Equal({due, 0.0}, monthOf())
                    Assert.Empty(ProgramHost.Dialogs.Skip(before))
                    ProgramHost.PressKey(f.DGV, Keys.Escape)
                    Assert.True(ProgramHost.Forms.mainform.Enabled)
                End Sub)
            End Sub)
    End Sub

    ' Debtors > Whole Party with Over Days 20 and Print EMI 5: a party's bill of 40 days back is listed and its bill of
    ' today is not (it stays in the loaded table), so the previewed list must still close the last party with its total.
    <Fact>
    Public Sub PrintEmiNumber_OverDaysFilter_ClosesTheLastPartysTotal()
        Job(Sub()
                JobsUtilitiesTests.OnCopy("C12-emi", Sub()
                    Dim party = JobsUtilitiesTests.PartyWithBill("C12 DEBTOR", "C12T", JobsReportsTests.ItemCode, 2)
                    JobsReportsTests.SaveBill("S", party, "C12O", 2, 150, Today.AddDays(-40))
                    Update_Bill_Ledger(party, "")
                    ProgramHost.ClickMenu("menuEOSundryDebtors")
                    Dim ed = ProgramHost.Forms.OutStandingEditForm
                    ProgramHost.PressKey(ed.txtMethod, Keys.Enter)
                    ed.txtAns.Text = "UPDATE OUTSTANDING"
                    ProgramHost.PressKey(ed.txtAns, Keys.Enter)
                    ProgramHost.WaitFor(Function() ProgramHost.Forms.mainform.Enabled, "the re-adjustment")
                    ProgramHost.ClickMenu("menuOutstandingDebWholeParty")
                    Dim f = newOutStandingForm(OutIndex)
                    f.txtODday.Text = "20"
                    ProgramHost.PressKey(f.txtDateFrom, Keys.PageDown)
                    ProgramHost.WaitFor(Function() Not ProgramHost.Forms.pleasewaitform.Visible AndAlso f.DGV.Rows.Count > 0, "the outstanding")
                    Assert.Equal({"C12O"}, Texts(f.DGV, "No").Where(Function(n) n.StartsWith("C12")).ToArray())
                    f.TxtPrintEmi.Text = "5"
                    f._Do("VIEW")
                    Dim rows = CType(GetType(OutStandingForm).GetField("dt", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), DataTable).Rows.Cast(Of DataRow).ToList()
                    Assert.Contains("C12O", rows.Select(Function(r) Convert.ToString(r("vcn"))))
                    Assert.Equal("total", Convert.ToString(rows.Last()("row")))
                    ProgramHost.PressKey(ProgramHost.Forms.PrintPriviewForm, Keys.Escape)
                    f.Enabled = True
                    ProgramHost.PressKey(f.DGV, Keys.Escape)
                    ProgramHost.Forms.mainform.Enabled = True
                End Sub)
            End Sub)
    End Sub

    ' Debtors > Whole Party as the due-EMI summary, previewed, in a company that is not a finance company (no loan
    ' table is read): the party's bill is listed with its EMI total and start left blank.
    <Fact>
    Public Sub DueEmiSummary_NotAFinanceCompany_ListsTheBillWithoutEmiFields()
        Job(Sub()
                JobsUtilitiesTests.OnCopy("C12-dueemi", Sub()
                    JobsUtilitiesTests.PartyWithBill("C12 EMI DEBTOR", "C12E", JobsReportsTests.ItemCode, 2)
                    ProgramHost.ClickMenu("menuEOSundryDebtors")
                    Dim ed = ProgramHost.Forms.OutStandingEditForm
                    ProgramHost.PressKey(ed.txtMethod, Keys.Enter)
                    ed.txtAns.Text = "UPDATE OUTSTANDING"
                    ProgramHost.PressKey(ed.txtAns, Keys.Enter)
                    ProgramHost.WaitFor(Function() ProgramHost.Forms.mainform.Enabled, "the re-adjustment")
                    ProgramHost.ClickMenu("menuOutstandingDebWholeParty")
                    Dim f = newOutStandingForm(OutIndex)
                    ProgramHost.PressKey(f.txtDateFrom, Keys.PageDown)
                    ProgramHost.WaitFor(Function() Not ProgramHost.Forms.pleasewaitform.Visible AndAlso f.DGV.Rows.Count > 0, "the outstanding")
                    Assert.DoesNotContain("FINANCE COMPANY", comptype)
                    f.myChoice = "dueemisummary"
                    f._Do("VIEW")
                    Dim rows = CType(GetType(OutStandingForm).GetField("dt", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), DataTable).Rows.Cast(Of DataRow).ToList()
                    Dim bill = rows.Single(Function(r) Convert.ToString(r("vcn")) = "C12E")
                    Assert.Equal({"", ""}, {Convert.ToString(bill("emistotal")), Convert.ToString(bill("emistart"))})
                    ProgramHost.PressKey(ProgramHost.Forms.PrintPriviewForm, Keys.Escape)
                    f.Enabled = True
                    ProgramHost.PressKey(f.DGV, Keys.Escape)
                    ProgramHost.Forms.mainform.Enabled = True
                End Sub)
            End Sub)
    End Sub

    ' Debtors > Whole Party, Page AGEING with Address YES, previewed: the party's ageing row is followed by its
    ' address row. Before the mend the bills' loop had already marked the party's row, so no address row was added.
    <Fact>
    Public Sub Ageing_WithAddress_ListsThePartysAddressRow()
        Job(Sub()
                JobsUtilitiesTests.OnCopy("C12-ageing", Sub()
                    Dim party = JobsUtilitiesTests.PartyWithBill("C12 AGEING DEBTOR", "C12A", JobsReportsTests.ItemCode, 2)
                    JetTestDb.Run(connectionString, "update ledgername set [add]='12 MG ROAD', add1='NEAR PARK' where id=?", party)
                    ProgramHost.ClickMenu("menuEOSundryDebtors")
                    Dim ed = ProgramHost.Forms.OutStandingEditForm
                    ProgramHost.PressKey(ed.txtMethod, Keys.Enter)
                    ed.txtAns.Text = "UPDATE OUTSTANDING"
                    ProgramHost.PressKey(ed.txtAns, Keys.Enter)
                    ProgramHost.WaitFor(Function() ProgramHost.Forms.mainform.Enabled, "the re-adjustment")
                    ProgramHost.ClickMenu("menuOutstandingDebWholeParty")
                    Dim f = newOutStandingForm(OutIndex)
                    ProgramHost.PressKey(f.txtDateFrom, Keys.PageDown)
                    ProgramHost.WaitFor(Function() Not ProgramHost.Forms.pleasewaitform.Visible AndAlso f.DGV.Rows.Count > 0, "the outstanding")
                    f.txtPage.Text = "AGEING"
                    f.txtAddress.Text = "YES"
                    f._Do("VIEW")
                    Dim rows = CType(GetType(OutStandingForm).GetField("dt", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), DataTable).Rows.Cast(Of DataRow).ToList()
                    Dim at = rows.FindIndex(Function(r) Convert.ToString(r("row")) = "sub" AndAlso Convert.ToString(r("lname")) = "C12 AGEING DEBTOR")
                    Assert.Equal(315.0, Val(rows(at)("balance")))
                    Assert.Equal({"add", "12 MG ROAD", "NEAR PARK"}, rows.Skip(at + 1).Select(Function(r) {"row", "lname", "add"}.Select(Function(c) Convert.ToString(r(c))).ToArray()).FirstOrDefault())
                    ProgramHost.PressKey(ProgramHost.Forms.PrintPriviewForm, Keys.Escape)
                    f.Enabled = True
                    ProgramHost.PressKey(f.DGV, Keys.Escape)
                    ProgramHost.Forms.mainform.Enabled = True
                End Sub)
            End Sub)
    End Sub

    ' Final Books > Vat Forms, Enter on the company's state (Maharashtra): C (VAT - SALE REGISTER), A (DATE WISE
    ' REGISTER) previewed on the day lists the sale JS1; back on the VAT list, H (L.B.T. Detail) previewed on the day
    ' (PURCHASE) lists the purchase JP1.
    <Fact>
    Public Sub VatForms_SaleRegisterAndLbtDetailListTheDaysBills()
        Job(Sub()
                Dim listed = Function(f As Form) CType(f.GetType().GetField("repDt", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f), DataTable).Rows.Cast(Of DataRow).Select(Function(x) x("vcn") & "").ToList()
                ProgramHost.ClickMenu("menuVATFORMS")
                Dim v = ProgramHost.Forms.VatandSTForm
                Assert.Equal("Maharashtra", v.cmbState.Text)
                ProgramHost.PressKey(v.cmbState, Keys.Enter)
                Dim l = ProgramHost.Forms.VatAndSTListForm
                ProgramHost.PressKey(l.DGV, Keys.C)
                ProgramHost.PressKey(ProgramHost.Forms.SalePurchaseRegisterMenuForm.DGV, Keys.Enter)
                Dim r = ProgramHost.Forms.SalePurchaseRegisterPrintForm
                r.btnPreviewReport.PerformClick()
                Assert.Contains("JS1", listed(r))
                ProgramHost.PressKey(ProgramHost.Forms.PrintPriviewForm, Keys.Escape)
                r.btnCancelReort.PerformClick()
                ProgramHost.PressKey(ProgramHost.Forms.SalePurchaseRegisterMenuForm.DGV, Keys.Escape)
                ProgramHost.PressKey(l.DGV, Keys.H)
                Dim t = ProgramHost.Forms.LBTReturnForm
                Assert.Equal("PURCHASE", t.txtReportFor.Text)
                ProgramHost.PressKey(t.txtDateFrom, Keys.PageDown)
                Assert.Equal({"JP1", ""}, listed(t))
                ProgramHost.PressKey(ProgramHost.Forms.PrintPriviewForm, Keys.Escape)
                t.btnCancelReort.PerformClick()
                ProgramHost.PressKey(l.DGV, Keys.Escape)
                Assert.True(ProgramHost.Forms.mainform.Enabled)
            End Sub)
    End Sub

    ' Final Books > Vat Forms, H (L.B.T. Detail) previewed on the day (PURCHASE), on a copy of the company whose
    ' purchase JP1 carries L.B.T. at two rates: its line of 1050 at 2% (21) and a second line of 500 at 4% (20).
    ' The bill's total is its amounts and L.B.T. at both rates, 1591.00, and the grand total is the sum of the
    ' bills' totals. Before the mend the bill's total was the last rate's alone (520.00).
    <Fact>
    Public Sub LbtDetail_BillAtTwoRates_TotalsBothRates()
        Job(Sub()
                JobsUtilitiesTests.OnCopy("J-lbt", Sub()
                    Dim voucher = JetTestDb.Scalar(connectionString, "select voucher from mdis where type='P' and vcn='JP1'")
                    JetTestDb.Run(connectionString, "update dis set lbtp=2, lbta=21 where voucher=?", voucher)
                    JetTestDb.Run(connectionString, "insert into dis(voucher,vcn,flg,amount,lbtp,lbta) values(?,?,?,?,?,?)", voucher, "JP1", "P", 500, 4, 20)
                    JetTestDb.Run(connectionString, "update mdis set final=1550 where voucher=?", voucher)
                    ProgramHost.ClickMenu("menuVATFORMS")
                    Dim v = ProgramHost.Forms.VatandSTForm
                    ProgramHost.PressKey(v.cmbState, Keys.Enter)
                    Dim l = ProgramHost.Forms.VatAndSTListForm
                    ProgramHost.PressKey(l.DGV, Keys.H)
                    Dim t = ProgramHost.Forms.LBTReturnForm
                    Assert.Equal("PURCHASE", t.txtReportFor.Text)
                    ProgramHost.PressKey(t.txtDateFrom, Keys.PageDown)
                    Dim rows = CType(GetType(LBTReturnForm).GetField("repDt", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(t), DataTable).Rows.Cast(Of DataRow).ToList()
                    Assert.Equal("1591.00", rows.Single(Function(r) r("vcn") & "" = "JP1")("total"))
                    Assert.Equal(rows.Where(Function(r) r("tp") & "" = "line").Sum(Function(r) Val(r("total"))), Val(rows.Single(Function(r) r("tp") & "" = "total")("total")), 2)
                    ProgramHost.PressKey(ProgramHost.Forms.PrintPriviewForm, Keys.Escape)
                    t.btnCancelReort.PerformClick()
                    ProgramHost.PressKey(l.DGV, Keys.Escape)
                    Assert.True(ProgramHost.Forms.mainform.Enabled)
                End Sub)
            End Sub)
    End Sub

    ' Final Books > Form Issuable/Receivable: the purchase JP1 given form C number C77 (as its other details, Ctrl+T,
    ' save them; on a copy of the company), Accept on the year: the list holds the purchase with its form.
    <Fact>
    Public Sub FormIssuable_ListsThePurchaseWithItsForm()
        Job(Sub()
                JobsUtilitiesTests.OnCopy("J3-cform", Sub()
                    JetTestDb.Run(connectionString, "update mdis set form='C', formno='C77' where type='P' and vcn='JP1'")
                    ProgramHost.ClickMenu("menuFormIssRec")
                    newSelectPeriodForm(spIndex).btnAccept.PerformClick()
                    Dim f = ProgramHost.Forms.SalePurchaseRegisterForm
                    ProgramHost.WaitFor(Function() f.Enabled, "the form list", 30)
                    Dim row = f.DGVN.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("invno").Value) = "JP1")
                    Assert.Equal({"J SHYAM SUPPLIERS", "1,050.00", "C", "C77"}, {"NAME", "amount", "sgst", "cgst"}.Select(Function(c) CStr(row.Cells(c).Value)))
                    ProgramHost.PressKey(f.DGVN, Keys.Escape)
                    Assert.True(ProgramHost.Forms.mainform.Enabled)
                End Sub)
            End Sub)
    End Sub

    ' Reports > Other > Ledger List, PHONE BOOK picked with "+", Print (the lists have no export: Preview and Print
    ' only): the default printer, CUPS's PDF printer, writes the list into ~/PDF (under the document's name, written over
    ' each time), and the file holds the ledgers' rows.
    <Fact>
    Public Sub LedgerList_PrintedPhoneBookFileHoldsTheLedgers()
        Job(Sub()
                Dim folder = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "PDF")
                Dim start = Now.AddSeconds(-1)
                Dim text = ""
                ProgramHost.ClickMenu("menuOtherLedgerListReport")
                Dim f = ProgramHost.Forms.DailyListReportForm
                ProgramHost.PressKey(f.txtReportType, Keys.Add)
                JobsMastersTests.SeekRow(ProgramHost.Forms.PopUpForm.DGV, "disp", "PHONE BOOK")
                ProgramHost.PressKey(ProgramHost.Forms.PopUpForm.DGV, Keys.Enter)
                f.btnPrintReport.PerformClick()
                ProgramHost.WaitFor(Function()
                                        For Each pdf In If(IO.Directory.Exists(folder), IO.Directory.GetFiles(folder, "*.pdf"), {})
                                            If IO.File.GetLastWriteTime(pdf) < start Then Continue For
                                            Dim p = Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo("pdftotext", "-layout """ & pdf & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
                                            text = p.StandardOutput.ReadToEnd()
                                            If text.Contains("PHONEBOOK OF LEDGER") Then Return True
                                        Next
                                        Return False
                                    End Function, "the printed list", 60)
                Assert.Matches("\d+ +J RAM TRADERS \(PUNE\) +9800000001", text)
                f.btnCancelReort.PerformClick()
                Assert.True(ProgramHost.Forms.mainform.Enabled)
            End Sub)
    End Sub

    ' Debtors > Whole Party with a party whose address, contact and tax number are empty in the database (null, as the
    ' admission form leaves a student's): its bill is listed (the load stopped at that party with an error); selected,
    ' its name and city are shown below the list, and Space ticks it (the grid's columns are looked up by their own
    ' names, as Mono matches them case-sensitively).
    <Fact>
    Public Sub WholeParty_APartyWithNullAddressFields_IsListed()
        Job(Sub()
                JobsUtilitiesTests.OnCopy("H5-nulladd", Sub()
                    JobsUtilitiesTests.PartyWithBill("H5 NULL ADDRESS", "H5N2", JobsReportsTests.ItemCode, 2)
                    JetTestDb.Run(connectionString, "update ledgername set [add]=null,add1=null,confir=null,stno=null,city='H5 TOWN' where lname=?", "H5 NULL ADDRESS")
                    ProgramHost.ClickMenu("menuEOSundryDebtors")
                    Dim ed = ProgramHost.Forms.OutStandingEditForm
                    ProgramHost.PressKey(ed.txtMethod, Keys.Enter)
                    ed.txtAns.Text = "UPDATE OUTSTANDING"
                    ProgramHost.PressKey(ed.txtAns, Keys.Enter)
                    ProgramHost.WaitFor(Function() ProgramHost.Forms.mainform.Enabled, "the re-adjustment")
                    ProgramHost.ClickMenu("menuOutstandingDebWholeParty")
                    Dim f = newOutStandingForm(OutIndex)
                    ProgramHost.PressKey(f.txtDateFrom, Keys.PageDown)
                    ProgramHost.WaitFor(Function() Not ProgramHost.Forms.pleasewaitform.Visible AndAlso f.DGV.Rows.Count > 0, "the outstanding")
                    Dim row = f.DGV.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("No").Value).Trim() = "H5N2")
                    f.DGV.CurrentCell = row.Cells("No")
                    Assert.Equal({"H5 NULL ADDRESS", "H5 TOWN", "315"}, {f.lblNameBot.Text.Trim(), f.lblCity.Text.Trim(), CStr(Val(row.Cells("Balance").Value))})
                    ProgramHost.TypeKey(f.DGV, " "c)
                    Assert.True(CBool(row.Cells("Check").Value))
                    ProgramHost.PressKey(f.DGV, Keys.Escape)
                    Assert.True(ProgramHost.Forms.mainform.Enabled)
                End Sub)
            End Sub)
    End Sub
End Class
