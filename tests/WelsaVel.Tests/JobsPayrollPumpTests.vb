' Drives the running program's payroll, petrol pump and bricks screens through their menus, as a
' user would, and then checks what those screens saved against the company database. Each test
' runs inside ProgramHost.RunDayFirst; the pump and bricks tests also run inside
' JobsTradeModulesTests.AsCompanyType, so the module is reachable. The tests change shared Setting
' values (PayrolCalc, BricksTransport, Status) and put them back in Finally blocks, because later
' tests in the "program" collection use the same settings. Scalar, RowOf and the bricks and
' automation helpers at the end hold the query, row lookup and keystroke sequences that several
' tests repeat.
Imports System.IO
Imports System.Windows.Forms
Imports WelsaVel

' The payroll, bricks and petrol pump modules (timber is JobsTimberTests), run from
' mainform's menus behind the licence check, in a company of the module's type.
<Collection("program")>
Public Class JobsPayrollPumpTests

    ''' <summary>
    ''' Reads one value from the program's database through JetTestDb; the values fill the query's ?
    ''' placeholders in the order given.
    ''' </summary>
    Private Shared Function Scalar(sql As String, ParamArray values As Object()) As Object
        Return JetTestDb.Scalar(connectionString, sql, values)
    End Function

    ''' <summary>
    ''' Finds the first grid row whose cell in the named column reads exactly the given text, and
    ''' fails the test when no row matches.
    ''' </summary>
    Private Shared Function RowOf(dgv As DataGridView, column As String, value As String) As DataGridViewRow
        ' Appending "" before CStr turns an empty cell into an empty string, so the comparison
        ' doesn't throw on such cells.
        Dim row = dgv.Rows.Cast(Of DataGridViewRow).FirstOrDefault(Function(r) CStr(r.Cells(column).Value & "") = value)
        ' The message lists the grid's row count and every dialog the program has shown, so a
        ' missing row can be traced to a refusal or warning the program raised.
        If row Is Nothing Then Throw New Exception(value & " is not in " & dgv.Name & " (" & dgv.Rows.Count & " rows); " & String.Join(" | ", ProgramHost.Dialogs))
        Return row
    End Function

    ' An employee given a basic of 15000 in the employee master, two days of the month marked
    ' (shift "A") on the attendance sheet, and the month's salary sheet computed from them: the basic
    ' paid for the paid days. A month not chosen is refused.
    <Fact>
    Public Sub Payroll_AttendanceMonthGivesTheSalary()
        ' The employee is first made as a ledger under the field-staff creditors group; the
        ' employee master opens from that ledger's row in the employee list.
        ProgramHost.RunDayFirst(Sub()
                                    JobsMastersTests.AddLedger("Y8 SITA", "SUNDRY CREDITORS (FIELD STAFF)")
                                    ProgramHost.ClickMenu("menuPayrollEmployee")
                                    Dim list = newLedgerForm(ledIndex)
                                    JobsMastersTests.SeekRow(list.DGV, "lname", "Y8 SITA")
                                    ' F3 on the sought row opens addledgerform for it; PageDown
                                    ' from the city box moves on, and Yes saves it, which leads on
                                    ' to EmployeeMasterForm.
                                    ProgramHost.PressKey(list.DGV, Keys.F3)
                                    ProgramHost.PressKey(ProgramHost.Forms.addledgerform.txtCity, Keys.PageDown)
                                    ProgramHost.Forms.addledgerform.btnSaveYes.PerformClick()
                                    Dim e = ProgramHost.Forms.EmployeeMasterForm
                                    ' The salary head and its value go in on TabPage3, and Button1
                                    ' adds them. The check below finds them in salTemplate under
                                    ' the employee's ledger id.
                                    e.txtSalHead.Text = "Y8 BASIC" : e.txtSalValue.Text = "15000"
                                    e.TabControl1.SelectedTab = e.TabPage3
                                    e.Button1.PerformClick()
                                    ' Types character 19 into the father's-name box before the
                                    ' save button, the same key sequence the hour-wise test uses
                                    ' to reach the save.
                                    ProgramHost.TypeKey(e.txtFather, ChrW(19))
                                    e.btnSave.PerformClick()
                                    Dim id = CStr(Scalar("select id from ledgername where lname=?", "Y8 SITA"))
                                    ' salTemplate is keyed by codep, the ledger id, and ehead, the
                                    ' head's name; the basic must come back as 15000.
                                    Assert.Equal(15000.0, CDbl(Scalar("select evalue from salTemplate where codep=? and ehead=?", id, "Y8 BASIC")))

                                    ' PayrolCalc is global; "D" is kept only for this block and
                                    ' the Finally puts the old value back, even when an assertion
                                    ' fails.
                                    Dim keep = Setting.PayrolCalc
                                    Setting.PayrolCalc = "D"
                                    Try
                                        ProgramHost.ClickMenu("menuPayrollSalary")
                                        Dim p = ProgramHost.Forms.wavesAdvancePayrollForm
                                        ' The attendance grid fills after the form opens, so the
                                        ' test polls for rows, with a limit of 20, before touching
                                        ' it.
                                        ProgramHost.WaitFor(Function() p.DGV_PAYROLL.Rows.Count > 0, "the attendance sheet", 20)
                                        ' Index 0 is the entry that names no month; choosing it
                                        ' must raise the month-selection message. Indexes 1 to 12
                                        ' are the months, so Today.Month picks the current one.
                                        p.cmb_mnth.SelectedIndex = 0
                                        Assert.Contains("Please Select the month", ProgramHost.Dialogs)
                                        p.cmb_mnth.SelectedIndex = Today.Month : p.cmb_year.Text = CStr(Today.Year)
                                        Dim row = RowOf(p.DGV_PAYROLL, "eNAME", "Y8 SITA")
                                        ' The attendance cells are only written after btnAttEdit,
                                        ' and btnAttGen then builds the salary grid from them.
                                        p.btnAttEdit.PerformClick()
                                        row.Cells("Day1").Value = "A" : row.Cells("Day2").Value = "A"
                                        p.btnAttGen.PerformClick()
                                        Dim s = RowOf(p.DGV_SALARY, "eNAME", "Y8 SITA")
                                        ' P counts the days marked present: the two "A" cells give
                                        ' 2.
                                        Assert.Equal("2", CStr(s.Cells("P").Value))
                                        Dim paid = CDbl(s.Cells("TOTP").Value)
                                        ' TOTP, the paid days, is checked only as at least the two
                                        ' marked days, so other paid days the sheet adds don't
                                        ' fail the test.
                                        Assert.True(paid >= 2)
                                        ' The basic is spread over the calendar days of the month.
                                        ' For example, in a 30-day month with TOTP 2: 15000 / 30 =
                                        ' 500, times 2 = 1000.00, rounded to two places as AV is
                                        ' compared.
                                        Assert.Equal(Math.Round(15000 / Date.DaysInMonth(Today.Year, Today.Month) * paid, 2), CDbl(s.Cells("AV").Value))
                                        ' Backs out of the salary grid and then leaves the
                                        ' attendance form, so the next test starts with neither
                                        ' open.
                                        p.btnSalBack.PerformClick()
                                        p.btnAttExit.PerformClick()
                                    Finally
                                        Setting.PayrolCalc = keep
                                    End Try
                                End Sub)
    End Sub

    ' The sheet hour-wise (Setups' payroll calculation "H") for a month two years back, with no attendance yet:
    ' every employee has a row, and the Sundays of an employee whose weekly holiday is the master's SUNDAY read
    ' OFF; the submit gives him the month's row.
    <Fact>
    Public Sub Payroll_HourWiseSheetShowsTheWeeklyOffAndIsSubmitted()
        ProgramHost.RunDayFirst(Sub()
                                    JobsMastersTests.AddLedger("Z72 GITA", "SUNDRY CREDITORS (FIELD STAFF)")
                                    ProgramHost.ClickMenu("menuPayrollEmployee")
                                    Dim list = newLedgerForm(ledIndex)
                                    JobsMastersTests.SeekRow(list.DGV, "lname", "Z72 GITA")
                                    ProgramHost.PressKey(list.DGV, Keys.F3)
                                    ProgramHost.PressKey(ProgramHost.Forms.addledgerform.txtCity, Keys.PageDown)
                                    ProgramHost.Forms.addledgerform.btnSaveYes.PerformClick()
                                    Dim e = ProgramHost.Forms.EmployeeMasterForm
                                    ' No holiday is typed; the save below must still store SUNDAY
                                    ' in empSalMst.empHoliday, and the Sunday cells checked later
                                    ' come from that stored value.
                                    ProgramHost.TypeKey(e.txtFather, ChrW(19))
                                    e.btnSave.PerformClick()
                                    Dim id = CStr(Scalar("select id from ledgername where lname=?", "Z72 GITA"))
                                    Assert.Equal("SUNDAY", CStr(Scalar("select empHoliday from empSalMst where empId=?", id)))

                                    Dim keep = Setting.PayrolCalc
                                    ' "H" selects the hour-wise sheet; as above, the old value is
                                    ' restored in Finally.
                                    Setting.PayrolCalc = "H"
                                    Try
                                        ProgramHost.ClickMenu("menuPayrollSalary")
                                        Dim p = ProgramHost.Forms.wavesAdvancePayrollForm
                                        ' A month two years back has no attendance rows yet, so
                                        ' every cell seen comes from the master rather than from
                                        ' saved attendance.
                                        Dim y = Today.Year - 2, m = Today.Month
                                        p.cmb_year.SelectedItem = CStr(y)
                                        ' The sheet must hold one row per ledger whose ordno is
                                        ' D32, so all employees are listed, not only the new one.
                                        Assert.Equal(CInt(Scalar("select count(*) from ledgername where ordno='D32'")), p.DGV_PAYROLL.Rows.Count)
                                        Dim row = RowOf(p.DGV_PAYROLL, "eNAME", "Z72 GITA")
                                        Dim days = Enumerable.Range(1, Date.DaysInMonth(y, m))
                                        ' Every date of that month falling on a Sunday must read
                                        ' OFF in its DayN column; other days aren't checked.
                                        Assert.All(days.Where(Function(d) New Date(y, m, d).DayOfWeek = DayOfWeek.Sunday), Sub(d) Assert.Equal("OFF", CStr(row.Cells("Day" & d).Value)))
                                        p.btnAttEdit.PerformClick()
                                        p.btnAttSubmit.PerformClick()
                                        ' Submitting writes one empAttend row for the employee,
                                        ' keyed by the year as text and the month's name from
                                        ' MonthName.
                                        Assert.Equal("1", CStr(Scalar("select count(*) from empAttend where empId=? and empYear=? and empMonth=?", id, CStr(y), MonthName(m))))
                                        p.btnAttExit.PerformClick()
                                    Finally
                                        Setting.PayrolCalc = keep
                                    End Try
                                End Sub)
    End Sub

    ' In a petrol pump, a metre for a product read for the day (150 dispensed, 5 testing), the
    ' readings saved and billed; the day book then shows the day with the bill's cash, and the
    ' day-wise rates the product's 145 at its rate.
    <Fact>
    Public Sub PetrolPump_MetreReadingBilledAndShownInTheDayBook()
        ProgramHost.RunDayFirst(Sub()
                                    JobsTradeModulesTests.AsCompanyType("PETROL PUMP",
                                        Sub()
                                            ' The item is made at a rate of 100, the figure the
                                            ' day-wise rates report must show. DataTable_Items
                                            ' then reloads the item table so the item list can
                                            ' find it.
                                            CreateItem("Y11 PETROL", "Y11 PETROL", 100, 100, 90, "E", 0, "Y11 FUEL", "2710")
                                            DataTable_Items(0, "")
                                            ProgramHost.ClickMenu("menuNewMeterReading")
                                            Dim f = ProgramHost.Forms.MetreReadingForm
                                            ' Adds a nozzle (metre) named Y11 NOZZLE. Space in the
                                            ' item box opens the item list, and Enter there picks
                                            ' the sought product.
                                            f.btnAddNozel.PerformClick()
                                            f.txtMetre.Text = "Y11 NOZZLE"
                                            ProgramHost.PressKey(f.txtItem, Keys.Space)
                                            Dim il = newItemListForm(ifIndex)
                                            JobsMastersTests.SeekRow(il.DGV, "billname", "Y11 PETROL")
                                            ProgramHost.PressKey(il.DGV, Keys.Enter)
                                            ' The opening reading 5000 is what the closing reading
                                            ' is measured against.
                                            f.txtOpening.Text = "5000"
                                            f.btnOkMetre.PerformClick()
                                            f.btnCancelMetre.PerformClick()
                                            ProgramHost.PressKey(f.txtBillDate, Keys.Enter)
                                            Dim row = RowOf(f.DGV, "mname", "Y11 NOZZLE")
                                            ' The edit is made on the current cell, but assigning
                                            ' Value from code raises no end-edit event. Raise
                                            ' calls OnCellEndEdit for that cell, so the form
                                            ' recomputes its totals.
                                            f.DGV.CurrentCell = row.Cells("cls")
                                            row.Cells("cls").Value = "5150" : row.Cells("test").Value = "5"
                                            ProgramHost.Raise(f.DGV, "OnCellEndEdit", New DataGridViewCellEventArgs(row.Cells("cls").ColumnIndex, row.Index))
                                            ' 5150 closing less 5000 opening is 150 dispensed;
                                            ' less 5 for testing, 145 is sold, shown in DGV2's
                                            ' diff column.
                                            Assert.Equal("145", CStr(RowOf(f.DGV2, "lname", "Y11 PETROL").Cells("diff").Value))
                                            ProgramHost.TypeKey(f.DGV, ChrW(19))
                                            f.btnSaveBill.PerformClick()
                                            ' The bill from the readings appears in dis only after
                                            ' btnChallanToBill, so the test polls for the
                                            ' product's row, with a limit of 30.
                                            f.btnChallanToBill.PerformClick()
                                            Dim code = Scalar("select code from items where billname=?", "Y11 PETROL")
                                            ProgramHost.WaitFor(Function() Scalar("select count(*) from dis where code=?", code).ToString() = "1", "the bill", 30)
                                            ' 145 litres at 100 make the billed amount 14500.
                                            Assert.Equal(14500.0, CDbl(Scalar("select amount from dis where code=?", code)))
                                            ProgramHost.PressKey(f.txtBillDate, Keys.Escape)

                                            ProgramHost.ClickMenu("menuDayBookCash")
                                            Dim b = ProgramHost.Forms.PetrolPumpCashBookForm
                                            ProgramHost.PressKey(b.txtDateFrom, Keys.Enter)
                                            ProgramHost.PressKey(b.txtDateTo, Keys.Enter)
                                            ' The day book lists each day as dd-MM-yyyy text. Cash
                                            ' is checked as at least 14500, so other cash of the
                                            ' same day only adds to it.
                                            Dim day = RowOf(b.DGV, "edate", Format(Today, "dd-MM-yyyy"))
                                            Assert.True(CDbl(day.Cells("cash").Value) >= 14500, CStr(day.Cells("cash").Value))
                                            ProgramHost.PressKey(b.txtDateFrom, Keys.Escape)

                                            ProgramHost.ClickMenu("MenuDayWiseRatesPump")
                                            Dim r = ProgramHost.Forms.PetrolPumpDayWiseRatesForm
                                            ProgramHost.PressKey(r.txtDateFrom, Keys.Enter)
                                            ProgramHost.PressKey(r.txtDateTo, Keys.Enter)
                                            ' Enter on the item list that the report opens picks
                                            ' the row it rests on, and only then does the report
                                            ' fill.
                                            ProgramHost.PressKey(newItemListForm(ifIndex).DGV, Keys.Enter)
                                            Dim rate = RowOf(r.DGV, "billname", "Y11 PETROL")
                                            ' Rate, quantity and amount are joined as the grid
                                            ' shows them, each with two decimals: 100 x 145 =
                                            ' 14500.
                                            Assert.Equal("100.00 145.00 14500.00", String.Join(" ", rate.Cells("rate").Value, rate.Cells("qty").Value, rate.Cells("amount").Value))
                                            ProgramHost.PressKey(r.txtDateFrom, Keys.Escape)
                                        End Sub)
                                End Sub)
    End Sub

    ' In a bricks company, a day's bricks entry for an item with its day's rates: one filling
    ' stack of 10 x 8 x 5 less 12 broken gives 400 made (800 to the maker at 2) and 388 carried (582 at
    ' 1.5); it is saved and listed in Bricks Detail Modify, and listed again when the list is left with
    ' Escape and opened once more. A second entry for the item that day is refused.
    <Fact>
    Public Sub Bricks_EntryIsSavedAndListed()
        ProgramHost.RunDayFirst(Sub()
                                    JobsTradeModulesTests.AsCompanyType("BRICKS",
                                        Sub()
                                            ' DataTable_Items reloads the items so the bricks
                                            ' entry's item list can offer the new item.
                                            CreateItem("Y9 BRICKS", "Y9 BRICKS", 10, 8, 6, "E", 0, "Y9 BRICKS")
                                            DataTable_Items(0, "")
                                            Dim code = Scalar("select code from items where billname=?", "Y9 BRICKS")
                                            ' At this point the item has no rate row, so the entry
                                            ' must refuse with the missing-rates message; Escape
                                            ' then leaves it.
                                            Dim f = NewBricksEntry()
                                            Assert.Contains("Rates not availabel, Please first feed rate", ProgramHost.Dialogs)
                                            ProgramHost.PressKey(f.txtBricksFilling, Keys.Escape)
                                            ' The rate row spans yesterday to tomorrow, so today
                                            ' falls inside it. rateh 2 and ratei 1.5 are the
                                            ' figures the 800 and 582 checked below come from.
                                            JetTestDb.Run(connectionString, "insert into rate(code,datefrom,dateto,srno,ratef,rateg,rateh,ratei) values(?,?,?,1,1,3,2,1.5)", code, Today.AddDays(-1), Today.AddDays(1))
                                            ' The result is discarded: f is still the same
                                            ' bricksdetailform, and NewBricksEntry reopens the
                                            ' menu only when that form is hidden.
                                            NewBricksEntry()
                                            ' The detail panel is enabled only once rates are
                                            ' found; the message lists the dialogs if it isn't.
                                            Assert.True(f.panelAllDetail.Enabled, String.Join(" | ", ProgramHost.Dialogs))
                                            f.btnFilling.PerformClick()
                                            ' One stack of 10 x 8 x 5 = 400 bricks, with 12 broken
                                            ' in the fourth box.
                                            f.txtFillX1.Text = "10" : f.txtFillX2.Text = "8" : f.txtFillX3.Text = "5" : f.txtFillX4.Text = "12"
                                            ProgramHost.PressKey(f.txtFillX4, Keys.Enter)
                                            f.btnFillUpdate.PerformClick()
                                            ' Output 300 is saved to
                                            ' bricksdetail.bricks_nikasi_x1, which the check below
                                            ' reads back.
                                            f.txtOutput.Text = "300"
                                            ' The entry number is read before the save, to find
                                            ' the same entry in the modify list later.
                                            Dim entry = f.txtEntryNo.Text
                                            ' Enter on the wastage box saves the entry; the
                                            ' queries after it depend on that save.
                                            ProgramHost.PressKey(f.txtWast, Keys.Enter)
                                            Dim v = Scalar("select voucher from bricksdetail where itemcode=?", code)
                                            ' 400 - 12 = 388 carried; 400 x 2 = 800 to the maker;
                                            ' 388 x 1.5 = 582 to the carrier, all read from
                                            ' bricks_mt by the detail row's voucher.
                                            Assert.Equal("388 800 582", String.Join(" ", Scalar("select qty_nettotal from bricks_mt where voucher=?", v),
                                                         Scalar("select mamount from bricks_mt where voucher=?", v), Scalar("select tamount from bricks_mt where voucher=?", v)))
                                            Assert.Equal(300.0, CDbl(Scalar("select bricks_nikasi_x1 from bricksdetail where itemcode=?", code)))
                                            ProgramHost.PressKey(f.txtDate, Keys.Escape)

                                            ProgramHost.ClickMenu("modifydailybricksmenu")
                                            Dim m = ProgramHost.Forms.bricksModifyForm
                                            m.txtDateFrom.Text = Format(Today, "dd-MM-yyyy") : m.txtDateTo.Text = Format(Today, "dd-MM-yyyy")
                                            m.btnAccept.PerformClick()
                                            ' A row must match both the item name and the saved
                                            ' entry number, so an older entry for another item
                                            ' doesn't satisfy the check.
                                            Assert.Contains(m.DGV.Rows.Cast(Of DataGridViewRow), Function(r) CStr(r.Cells("billname").Value & "") = "Y9 BRICKS" AndAlso CStr(r.Cells("entryno").Value) = entry)
                                            ProgramHost.PressKey(m.txtDateFrom, Keys.Escape)
                                            ' Reopening after Escape fetches the form anew from
                                            ' ProgramHost.Forms; the same entry must be listed a
                                            ' second time.
                                            ProgramHost.ClickMenu("modifydailybricksmenu")
                                            m = ProgramHost.Forms.bricksModifyForm
                                            m.txtDateFrom.Text = Format(Today, "dd-MM-yyyy") : m.txtDateTo.Text = Format(Today, "dd-MM-yyyy")
                                            m.btnAccept.PerformClick()
                                            Assert.Contains(m.DGV.Rows.Cast(Of DataGridViewRow), Function(r) CStr(r.Cells("entryno").Value) = entry)
                                            ' The list's export in the save-only mode, while another spreadsheet program runs: that one runs
                                            ' on (before the mend every process named EXCEL was ended).
                                            Assert.True(JobsMastersTests.OtherExcelOutlives(Sub() m.ReportExport("")))
                                            ' Escape leaves the modify list so the company-type
                                            ' block ends with no form open.
                                            ProgramHost.PressKey(m.txtDateFrom, Keys.Escape)
                                        End Sub)
                                End Sub)
    End Sub

    ' Bricks Manufacturing: an entry for one item saved, then opened from Bricks Detail Modify (Enter on
    ' its row) and left with Escape and Yes to "Want to Exit"; a new entry for another item is then saved
    ' the same day. The first entry keeps its header, its filling row and its postings beside the new one.
    <Fact>
    Public Sub Bricks_NewEntryAfterOpeningAnotherKeepsIt()
        ProgramHost.RunDayFirst(Sub()
                                    JobsTradeModulesTests.AsCompanyType("BRICKS",
                                        Sub()
                                            ' Both items get today's rates; the codes returned are
                                            ' used to look up their detail rows afterwards.
                                            Dim first = BricksItemWithRates("Y12 BRICKS")
                                            Dim second = BricksItemWithRates("Y13 BRICKS")
                                            Dim f = NewBricksEntry("Y12 BRICKS")
                                            AddFilling(f, "10", "8", "5")
                                            ' The first entry is saved with one 400-brick stack
                                            ' before being left.
                                            ProgramHost.PressKey(f.txtWast, Keys.Enter)
                                            ' The voucher is read straight after the first save,
                                            ' while Y12 is the only item with a bricksdetail row.
                                            Dim v = Scalar("select voucher from bricksdetail where itemcode=?", first)
                                            ProgramHost.PressKey(f.txtDate, Keys.Escape)

                                            ProgramHost.ClickMenu("modifydailybricksmenu")
                                            Dim m = ProgramHost.Forms.bricksModifyForm
                                            m.txtDateFrom.Text = Format(Today, "dd-MM-yyyy") : m.txtDateTo.Text = Format(Today, "dd-MM-yyyy")
                                            m.btnAccept.PerformClick()
                                            JobsMastersTests.SeekRow(m.DGV, "billname", "Y12 BRICKS")
                                            ' Enter on the Y12 row opens the saved entry in
                                            ' bricksdetailform; Escape on its filling box leaves
                                            ' it again, and Escape on the grid closes the list.
                                            ProgramHost.PressKey(m.DGV, Keys.Enter)
                                            ProgramHost.PressKey(ProgramHost.Forms.bricksdetailform.txtBricksFilling, Keys.Escape)
                                            ProgramHost.PressKey(m.DGV, Keys.Escape)

                                            ' The same form is used again for the second item,
                                            ' with a stack of 10 x 8 x 4.
                                            f = NewBricksEntry("Y13 BRICKS")
                                            AddFilling(f, "10", "8", "4")
                                            ProgramHost.PressKey(f.txtWast, Keys.Enter)
                                            ProgramHost.PressKey(f.txtDate, Keys.Escape)
                                            ' Y13 must have exactly one detail row of its own.
                                            Assert.Equal(1, CInt(Scalar("select count(*) from bricksdetail where itemcode=?", second)))
                                            ' The first voucher must still have one detail row,
                                            ' one bricks_mt header and two postings from bricks,
                                            ' so opening and leaving it changed none of them.
                                            Assert.Equal("1 1 2", String.Join(" ", Scalar("select count(*) from bricksdetail where voucher=?", v),
                                                         Scalar("select count(*) from bricks_mt where voucher=?", v),
                                                         Scalar("select count(*) from vouchers where voucher=? and vchfrom='bricks'", v)))
                                        End Sub)
                                End Sub)
    End Sub

    ' Bricks Manufacturing with transport posted (setup BricksTransport "Y"): three filling stacks
    ' carried by the same transporter (10 x 8 x 5, 10 x 8 x 4, 10 x 8 x 3: 960 at 1.5) are posted to
    ' the transporter as one credit of 1440.
    <Fact>
    Public Sub Bricks_OneTransporterIsCreditedOnce()
        ProgramHost.RunDayFirst(Sub()
                                    JobsTradeModulesTests.AsCompanyType("BRICKS",
                                        Sub()
                                            ' BricksTransport is global; "Y" posts the carrier's
                                            ' amount to a transporter ledger, and the Finally
                                            ' restores the old value.
                                            Dim keep = Setting.BricksTransport
                                            Setting.BricksTransport = "Y"
                                            Try
                                                ' The transporter is a new field-staff ledger; its
                                                ' id is the pcode its postings must carry.
                                                JobsMastersTests.AddLedger("Y14 RAMU", "SUNDRY CREDITORS (FIELD STAFF)")
                                                Dim id = CStr(Scalar("select id from ledgername where lname=?", "Y14 RAMU"))
                                                Dim code = BricksItemWithRates("Y14 BRICKS")
                                                Dim f = NewBricksEntry("Y14 BRICKS")
                                                ' The transporter box lists names with more text
                                                ' after them, so the ledger is found by the "Y14
                                                ' RAMU " prefix. FindIndex gives -1 when it isn't
                                                ' offered.
                                                Dim carrier = f.cmbFillTransName.Items.Cast(Of String).ToList().FindIndex(Function(t) t.StartsWith("Y14 RAMU "))
                                                Assert.True(carrier >= 0, "Y14 RAMU is not offered")
                                                ' Three stacks: 400 + 320 + 240 = 960 bricks, all
                                                ' carried by the same transporter.
                                                AddFilling(f, "10", "8", "5", carrier)
                                                AddFilling(f, "10", "8", "4", carrier)
                                                AddFilling(f, "10", "8", "3", carrier)
                                                ProgramHost.PressKey(f.txtWast, Keys.Enter)
                                                ProgramHost.PressKey(f.txtDate, Keys.Escape)
                                                Dim v = Scalar("select voucher from bricksdetail where itemcode=?", code)
                                                ' The transporter must get one Cr posting, not one
                                                ' per stack, and its credit must be 960 x 1.5 =
                                                ' 1440.
                                                Assert.Equal("1 1440", String.Join(" ", Scalar("select count(*) from vouchers where voucher=? and pcode=? and cd='Cr' and vchfrom='bricks'", v, id),
                                                             Scalar("select sum(credit) from vouchers where voucher=? and pcode=? and cd='Cr' and vchfrom='bricks'", v, id)))
                                            Finally
                                                Setting.BricksTransport = keep
                                            End Try
                                        End Sub)
                                End Sub)
    End Sub

    ''' <summary>A new bricks item with its rates for the days around today (maker 2, carrier 1.5); its code.</summary>
    Private Shared Function BricksItemWithRates(name As String) As Object
        ' The rate row runs from yesterday to tomorrow, so an entry dated today finds it. rateh 2
        ' and ratei 1.5 give the maker and carrier amounts the tests expect.
        CreateItem(name, name, 10, 8, 6, "E", 0, name)
        DataTable_Items(0, "")
        ' The item's code is read back by its bill name; bricksdetail rows are keyed by this same
        ' code (itemcode).
        Dim code = Scalar("select code from items where billname=?", name)
        JetTestDb.Run(connectionString, "insert into rate(code,datefrom,dateto,srno,ratef,rateg,rateh,ratei) values(?,?,?,1,1,3,2,1.5)", code, Today.AddDays(-1), Today.AddDays(1))
        Return code
    End Function

    ''' <summary>Filling: one stack keyed (its transporter picked when given), Enter on the broken count, then Update.</summary>
    Private Shared Sub AddFilling(f As bricksdetailform, x1 As String, x2 As String, x3 As String, Optional carrier As Integer = -1)
        ' With the default -1 the transporter box is left as the form set it.
        f.btnFilling.PerformClick()
        If carrier >= 0 Then f.cmbFillTransName.SelectedIndex = carrier
        ' The broken count is always 0 here, so each stack's bricks are simply x1 x x2 x x3.
        f.txtFillX1.Text = x1 : f.txtFillX2.Text = x2 : f.txtFillX3.Text = x3 : f.txtFillX4.Text = "0"
        ProgramHost.PressKey(f.txtFillX4, Keys.Enter)
        f.btnFillUpdate.PerformClick()
    End Sub

    ''' <summary>Bricks Manufacturing > New as the user keys it: Enter on the date and the entry number, the item picked.</summary>
    Private Shared Function NewBricksEntry(Optional item As String = "Y9 BRICKS") As bricksdetailform
        ' The menu is clicked only while the form is hidden, so calling this on an open form
        ' starts the next entry in that same form.
        If Not ProgramHost.Forms.bricksdetailform.Visible Then ProgramHost.ClickMenu("newdailybricksmenu")
        Dim f = ProgramHost.Forms.bricksdetailform
        ProgramHost.PressKey(f.txtDate, Keys.Enter)
        ProgramHost.PressKey(f.txtEntryNo, Keys.Enter)
        ' Enter on the entry number opens the item list; the sought item is then picked with
        ' Enter.
        JobsMastersTests.SeekRow(newItemListForm(ifIndex).DGV, "billname", item)
        ProgramHost.PressKey(newItemListForm(ifIndex).DGV, Keys.Enter)
        Return f
    End Function

    ' Import Sale From Automation in a petrol pump: the pump automation's dispensing records of today
    ' (transactionS of the SQL Server catalog that COMPDATA_AUTOMATION.TXT names) are listed PENDING, the one
    ' of quantity 0 left out; Enter on the first opens a sale bill with its fuel line, and once the bill is
    ' saved the record shows its number, which Enter on the record then names.
    <Fact>
    Public Sub AnAutomationRecordIsBilledOnce()
        ' The automation file sits in the program's own folder; the Finally deletes it, the
        ' catalog file and the Status change, even when the test fails.
        Dim automationFile = Path.Combine(My.Application.Info.DirectoryPath, "COMPDATA_AUTOMATION.TXT")
        ' File.Delete throws when the folder is missing but not when the file is, so the folder is
        ' created first and any file left from an earlier run is then removed.
        Dim catalog = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SqlServer", "S6PUMP.db")
        Dim keepStatus = Setting.Status
        Try
            ProgramHost.RunDayFirst(Sub()
                                        JobsTradeModulesTests.AsCompanyType("PETROL PUMP",
                                            Sub()
                                                CreateItem("S6 PETROL", "101", 101.5, 101.5, 95, "E", 0, "S6 FUEL", "2710")
                                                DataTable_Items(0, "")
                                                ' The pump automation's server, as its own software fills it.
                                                Dim pump = "Provider=SQLOLEDB;Data Source=127.0.0.1;Initial Catalog=S6PUMP;uid=s6;password=s6"
                                                Directory.CreateDirectory(Path.GetDirectoryName(catalog))
                                                File.Delete(catalog)
                                                ' The database is created through a connection to
                                                ' master, since the S6PUMP catalog doesn't exist
                                                ' yet.
                                                JetTestDb.Run(pump.Replace("S6PUMP", "master"), "create database S6PUMP")
                                                JetTestDb.Run(pump, "create table transactionS (timestamp datetime, pump int, nozzle int, product_name varchar(50), base_price float, quantity float, sale float, id int)")
                                                ' Record 601 is 12 litres at 101.5 = 1218, the
                                                ' record the test bills.
                                                JetTestDb.Run(pump, "insert into transactionS values (?, 1, 1, 'PETROL', 101.5, 12, 1218, 601)", Today.AddHours(9))
                                                JetTestDb.Run(pump, "insert into transactionS values (?, 2, 1, 'DIESEL', 90, 30, 2700, 602)", Today.AddHours(10))
                                                ' Record 603 has quantity 0 and must not be listed.
                                                JetTestDb.Run(pump, "insert into transactionS values (?, 1, 2, 'PETROL', 101.5, 0, 0, 603)", Today.AddHours(11))
                                                ' The four lines are the server, catalog, user and
                                                ' password, in the same order as in the pump
                                                ' connection string.
                                                File.WriteAllLines(automationFile, {"127.0.0.1", "S6PUMP", "s6", "s6"})
                                                ' Sale bills are cash by default (SPLIT, which the unset setting gives, opens the payment
                                                ' advisor, a panel without code of its own in the first commit).
                                                Setting.Status = "C"
                                                ' Dialogs is cleared so the later Contains check
                                                ' sees only this test's messages.
                                                ProgramHost.Dialogs.Clear()

                                                Dim f = OpenAutomationImport()
                                                ' Only today's records with a quantity are listed,
                                                ' each as its id and PENDING, in the order 601 then
                                                ' 602.
                                                Assert.Equal({"601 PENDING", "602 PENDING"}, Listed(f))
                                                f.DGV.CurrentCell = f.DGV("product_name", 0)
                                                ProgramHost.PressKey(f.DGV, Keys.Enter)
                                                ' Enter on the first record opens the sale bill as
                                                ' the newest transaction form, at TFindex.
                                                Dim b = newTranForm(TFindex)
                                                Try
                                                    ' Typing character 19 into the bill grid must bring
                                                    ' up panelSave; the message lists the dialogs when
                                                    ' it doesn't.
                                                    ProgramHost.TypeKey(b.DGV, ChrW(19))
                                                    Assert.True(b.panelSave.Visible, String.Join(" | ", ProgramHost.Dialogs))
                                                    b.btnSaveBill.PerformClick()
                                                    ' Saving disables the bill and shows the please-wait
                                                    ' form, so the test waits for both to clear.
                                                    ProgramHost.WaitFor(Function() b.Enabled AndAlso Not ProgramHost.Forms.pleasewaitform.Visible, "the save")
                                                Finally
                                                    ' The cleanup runs even after a failed save: it
                                                    ' quits the print panel, closes the bill, steps
                                                    ' TFindex back to the form below, and enables
                                                    ' mainform again.
                                                    If b.panelPrint.Visible Then b.But_Quit.PerformClick()
                                                    b.Close() : TFindex -= 1
                                                    ProgramHost.Forms.mainform.Enabled = True
                                                End Try
                                                ' The bill line is found by rem4, which holds the
                                                ' automation record's id, and joined to items for
                                                ' the item's name.
                                                Dim line = JetTestDb.Table(connectionString, "select i.name, d.qty, d.rate, d.vcn from dis d, items i where i.code=d.code and d.rem4=?", "601")
                                                ' The item was made with the name "101"; the line
                                                ' must carry the record's 12 litres at 101.5.
                                                Assert.Equal("101 12 101.5", String.Join(" ", line.Rows(0)("name"), line.Rows(0)("qty"), line.Rows(0)("rate")))
                                                Dim billNo = CStr(line.Rows(0)("vcn"))

                                                f = OpenAutomationImport()
                                                ' Reopened, the list shows the bill number in place
                                                ' of PENDING for 601, while 602 stays PENDING.
                                                Assert.Equal({"601 " & billNo, "602 PENDING"}, Listed(f))
                                                f.DGV.CurrentCell = f.DGV("product_name", 0)
                                                ProgramHost.PressKey(f.DGV, Keys.Enter)
                                                ' Enter on a billed record names its bill instead of
                                                ' opening a second one, so each record is billed
                                                ' once.
                                                Assert.Contains("Allready added in Bill No." & billNo, ProgramHost.Dialogs)
                                                ProgramHost.PressKey(f.txtDateFrom, Keys.Escape)
                                            End Sub)
                                    End Sub)
        Finally
            File.Delete(automationFile)
            File.Delete(catalog)
            Setting.Status = keepStatus
        End Try
    End Sub

    ''' <summary>Transaction > Import Sale From Automation, Enter on both dates (today).</summary>
    Private Shared Function OpenAutomationImport() As IOCLpumpBillImportForm
        ' Enter on both date boxes keeps the dates the form shows, which the test calls today's.
        ProgramHost.ClickMenu("menuImportSaleAutoMation")
        Dim f = ProgramHost.Forms.IOCLpumpBillImportForm
        ProgramHost.PressKey(f.txtDateFrom, Keys.Enter)
        ProgramHost.PressKey(f.txtDateTo, Keys.Enter)
        Return f
    End Function

    ''' <summary>Each listed record as its id and bill number.</summary>
    Private Shared Function Listed(f As IOCLpumpBillImportForm) As String()
        ' Joins each row's id and billno with a space, so the test compares whole rows such as
        ' "601 PENDING".
        Return f.DGV.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("id").Value & " " & r.Cells("billno").Value)).ToArray()
    End Function

End Class
