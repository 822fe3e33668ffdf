' Drives the internet service provider, restaurant, water works and wine store screens of the
' program end to end, each test inside ProgramHost.Run or RunDayFirst and, for those four trades,
' inside a company switched to that type. A test builds its own masters or seeds rows through
' JetTestDb, keys and clicks the real forms the way a user would, and then checks the Jet tables
' through Scalar against hand-worked totals. KeyLine is the shared way to key and save one line of
' a transaction form. Menu powers that a screen needs are raised only around the menu click and
' restored in a Finally block. The Gateway fixture captures the mail that the parcha report sends.
Imports System.Windows.Forms
Imports WelsaVel

' ISP auto billing, restaurant KOTs, wine store and water works, each run from its
' menu in a company of that type (JobsTradeModulesTests.AsCompanyType), on data named "Z12 ..".."Z15 ..".
<Collection("program")>
Public Class JobsRestaurantWineTests
    Implements IClassFixture(Of JobsPrintCommTests.Gateway)

    ''' <summary>
    ''' The fixture instance shared by every test in the class; only the parcha report test uses it,
    ''' to read back the mail that the mailer sends.
    ''' </summary>
    Private ReadOnly gw As JobsPrintCommTests.Gateway

    ''' <summary>
    ''' xUnit passes the class fixture in here, so each test instance gets the same gateway.
    ''' </summary>
    Public Sub New(gateway As JobsPrintCommTests.Gateway)
        gw = gateway
    End Sub

    ''' <summary>
    ''' Runs one query against the test company's database and returns the first column of the first
    ''' row; the values fill the positional ? markers in order.
    ''' </summary>
    Private Shared Function Scalar(sql As String, ParamArray values As Object()) As Object
        Return JetTestDb.Scalar(connectionString, sql, values)
    End Function

    ''' <summary>An open entry keyed on from its header: Enter on each box until the grid, the item picked with Space, its
    ''' quantity, then Ctrl+S and Save.</summary>
    Private Shared Sub KeyLine(f As transactionform, item As String, qty As String)
        ' Two passes over the entry. The blank pass walks the header to the grid and picks the
        ' item with its quantity. The item pass walks focus back to the grid from wherever the
        ' quantity entry left it, so that Ctrl+S is sent from the grid.
        For Each target In {"", item}
            ' At most twelve Enters per pass, so a header that never hands focus to the grid ends
            ' the loop and then fails the assertion below instead of hanging.
            For i = 1 To 12
                Dim c = f.ActiveControl
                If c Is Nothing OrElse c Is f.DGV Then Exit For
                ' The status box gets CREDIT before it is left, so the bill is a credit bill and
                ' no cash-payment step is opened.
                If c Is f.txtStatus Then c.Text = "CREDIT"
                ProgramHost.PressKey(c, Keys.Enter)
                ' When the key press leaves focus where it was, a typed carriage return is sent as
                ' well, for boxes that move on in their key-press handler rather than their
                ' key-down handler.
                If f.ActiveControl Is c Then ProgramHost.TypeKey(c, ChrW(13))
            Next
            ' Reaching here without the grid focused means the header stopped on a box; the
            ' assertion shows which pass failed.
            Assert.Same(f.DGV, f.ActiveControl)
            If target = "" Then
                ' Space on the grid opens the item list, which is fetched by its current index and
                ' searched by bill name.
                ProgramHost.PressKey(f.DGV, Keys.Space)
                Dim il = newItemListForm(ifIndex)
                JobsMastersTests.SeekRow(il.DGV, "billname", item)
                ProgramHost.PressKey(il.DGV, Keys.Enter)
                f.txtItemQty.Text = qty
            End If
        Next
        ' ChrW(19) is the Ctrl+S character, which opens the save panel; the assertion message
        ' lists any dialogs shown, since a refused save shows up there.
        ProgramHost.TypeKey(f.DGV, ChrW(19))
        Assert.True(f.panelSave.Visible, String.Join(" | ", ProgramHost.Dialogs))
        f.btnSaveBill.PerformClick()
        ' The save runs behind a please-wait form, so the test waits until the entry is enabled
        ' again and that form is hidden before it reads the database.
        ProgramHost.WaitFor(Function() f.Enabled AndAlso Not ProgramHost.Forms.pleasewaitform.Visible, "the save")
        ' A print panel shown after the save is quit, so no printing is started.
        If f.panelPrint.Visible Then f.But_Quit.PerformClick()
        f.Close()
        ' The form counter that newTranForm is indexed by is stepped back after the close, and the
        ' main window is enabled again, so that the next screen opened from the menu is found at
        ' the right index.
        TFindex -= 1
        ProgramHost.Forms.mainform.Enabled = True
    End Sub

    ' A customer's plan (Ctrl+Y in the ledger list) monthly from today is due on Auto Billing; Enter bills it
    ' (a sale bill for the party), after which the customer is billed up to a month on.
    <Fact>
    Public Sub Isp_PlanIsBilledForTheMonth()
        ProgramHost.RunDayFirst(Sub()
                                    JobsTradeModulesTests.AsCompanyType("INTERNET SERVICE PROVIDER",
                                        Sub()
                                            ' The customer must be a sundry debtor, since Auto
                                            ' Billing bills it as a sale to that party.
                                            JobsMastersTests.AddLedger("Z12 NET CUSTOMER", "SUNDRY DEBTORS", Sub(a) a.txtCity.Text = "PUNE")
                                            CreateItem("Z12 PLAN 50MBPS", "Z12 PLAN 50MBPS", 500, 500, 0, "T", 18, "Z12 PLANS", "9984")
                                            ' The item table is reloaded after CreateItem, so the
                                            ' new plan appears in the item list opened below.
                                            DataTable_Items(0, "")
                                            ' The ledger id is the key used as codep in ISPdetail,
                                            ' in ISPbills and in the billing grid's codep column.
                                            Dim codep = CStr(Scalar("select id from ledgername where lname=?", "Z12 NET CUSTOMER"))
                                            ProgramHost.ClickMenu("menuallledgers")
                                            Dim l = newAllLedgerForm(alIndex)
                                            JobsMastersTests.SeekRow(l.DGV, "lname", "Z12 NET CUSTOMER")
                                            ' ChrW(25) is Ctrl+Y, which opens the plan screen for
                                            ' the selected ledger.
                                            ProgramHost.TypeKey(l.DGV, ChrW(25))
                                            Dim p = newISPForm(ISPindex)
                                            ' P in the plan box opens the item list, and the
                                            ' chosen item's name comes back into the box.
                                            ProgramHost.PressKey(p.txtPlan, Keys.P)
                                            Dim il = newItemListForm(ifIndex)
                                            JobsMastersTests.SeekRow(il.DGV, "billname", "Z12 PLAN 50MBPS")
                                            ProgramHost.PressKey(il.DGV, Keys.Enter)
                                            Assert.Equal("Z12 PLAN 50MBPS", p.txtPlan.Text)
                                            ' A bill cycle of 1 means monthly; Enter on the
                                            ' comments box saves the plan, and the bcycle check
                                            ' below proves the save.
                                            p.txtBillCycle.Text = "1"
                                            ProgramHost.PressKey(p.txtComments, Keys.Enter)
                                            Assert.Equal("1", CStr(Scalar("select bcycle from ISPdetail where codep=?", codep)))
                                            ProgramHost.PressKey(l.DGV, Keys.Escape)
                                            ' The plan screen disables the main window; it is
                                            ' enabled again so that the menu can be clicked.
                                            ProgramHost.Forms.mainform.Enabled = True

                                            ProgramHost.ClickMenu("menuISPBilling")
                                            Dim b = newISPBillingForm(ispfIndex)
                                            ' Enter on the from-date (today by default) loads the
                                            ' plans due on that date, and the new customer's row
                                            ' must be among them.
                                            ProgramHost.PressKey(b.txtDateFrom, Keys.Enter)
                                            JobsMastersTests.SeekRow(b.DGV, "codep", codep)
                                            ' Enter on the due row opens a sale bill with the
                                            ' party filled in; the name check confirms it is the
                                            ' right customer.
                                            ProgramHost.PressKey(b.DGV, Keys.Enter)
                                            Dim f = newTranForm(TFindex)
                                            Assert.Equal("Z12 NET CUSTOMER", f.txtBillToName.Text)
                                            KeyLine(f, "Z12 PLAN 50MBPS", "1")
                                            Dim v = Scalar("select voucher from ISPbills where codep=?", codep)
                                            ' The plan's rate of 500 with 18 percent tax gives 500
                                            ' + 90 = 590 as the bill's final amount in mdis, found
                                            ' through the voucher that ISPbills recorded for the
                                            ' customer.
                                            Assert.Equal(590.0, CDbl(Scalar("select final from mdis where voucher=?", v)))
                                            ' Billed: next due a month on, so not due today.
                                            ProgramHost.ClickMenu("menuISPBilling")
                                            b = newISPBillingForm(ispfIndex)
                                            ProgramHost.PressKey(b.txtDateFrom, Keys.Enter)
                                            ' Reloading for today must no longer list the
                                            ' customer, because billing moved the next due date a
                                            ' month on.
                                            Assert.DoesNotContain(codep, b.DGV.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("codep").Value)))
                                            ' The from-date a month from today, in dd-MM-yyyy,
                                            ' lists the customer again, which SeekRow finds.
                                            b.txtDateFrom.Text = Format(Today.AddMonths(1), "dd-MM-yyyy")
                                            ProgramHost.PressKey(b.txtDateFrom, Keys.Enter)
                                            JobsMastersTests.SeekRow(b.DGV, "codep", codep)
                                            ProgramHost.PressKey(b.txtDateFrom, Keys.Escape)
                                        End Sub)
                                End Sub)
    End Sub

    ' A K.O.T. (the sale challan of a restaurant) saved from its menu shows on both kitchen displays.
    <Fact>
    Public Sub Restaurant_KotShowsOnTheKitchenDisplays()
        ProgramHost.RunDayFirst(Sub()
                                    JobsTradeModulesTests.AsCompanyType("RESTAURANTS",
                                        Sub()
                                            ' The ledger stands for the table that the K.O.T. is
                                            ' written for.
                                            JobsMastersTests.AddLedger("Z13 TABLE 4", "SUNDRY DEBTORS", Sub(a) a.txtCity.Text = "PUNE")
                                            CreateItem("Z13 PANEER TIKKA", "Z13 PANEER TIKKA", 250, 250, 0, "T", 5, "Z13 MENU", "9963")
                                            DataTable_Items(0, "")
                                            ProgramHost.ClickMenu("newSaleChallanMenu")
                                            Dim f = newTranForm(TFindex)
                                            ' In a restaurant company the sale challan menu opens
                                            ' the K.O.T. entry, and this title checks that the
                                            ' company type took effect.
                                            Assert.Equal("K.O.T. ENTRY", f.MyTransTitle)
                                            ' Enter on the date opens the party list; the search
                                            ' label is filled and DirectSerch is called to filter
                                            ' it to the table.
                                            ProgramHost.PressKey(f.txtBillDate, Keys.Enter)
                                            Dim pl = newLedgerForm(ledIndex)
                                            pl.lblSearch.Text = "Z13 TABLE 4" : pl.DirectSerch()
                                            ProgramHost.PressKey(pl.DGV, Keys.Enter)
                                            ' Two portions of the dish are keyed and saved as the
                                            ' K.O.T.
                                            KeyLine(f, "Z13 PANEER TIKKA", "2")
                                            ProgramHost.ClickMenu("menuKitchenDisplay")
                                            Dim k = Application.OpenForms.OfType(Of KitchenDisplayForm).Last()
                                            ' Each tile on the first display is read as its single
                                            ' ListBox's lines joined with |. With one line in the
                                            ' K.O.T., the tile's text is exactly that line, which
                                            ' Assert.Contains then matches as a whole.
                                            Dim tiles = k.FlpKot.Controls.Cast(Of Control).Select(Function(t) String.Join("|", t.Controls.OfType(Of ListBox).Single().Items.Cast(Of Object)))
                                            ' Quantity 2 as keyed, shown as quantity, x and the
                                            ' item name.
                                            Assert.Contains("2  x  Z13 PANEER TIKKA", tiles)
                                            k.Close()
                                            ProgramHost.ClickMenu("menuKitchenDisplayType2")
                                            Dim k2 = Application.OpenForms.OfType(Of KitchenDisplayFormType2).Last()
                                            Dim kots = k2.DgvKot.Rows.Cast(Of DataGridViewRow).ToList()
                                            Assert.NotEmpty(kots)
                                            ' The last K.O.T. row is made current, which fills the
                                            ' item grid with that K.O.T.'s items; its first row
                                            ' must be the dish just saved.
                                            k2.DgvKot.CurrentCell = kots.Last().Cells("KOT No.")
                                            Assert.Equal("Z13 PANEER TIKKA", CStr(k2.DgvItems.Rows(0).Cells("Item").Value))
                                            k2.Close()
                                        End Sub)
                                End Sub)
    End Sub

    ' A customer made on the customer screen (a blank name refused), billed by the bill generator
    ' (fixed 100 + rate 50 + rent 10 - rebate 5 = 155), a cash receipt of 155 entered and submitted, MR-4 previewed.
    <Fact>
    Public Sub WaterWorks_BillAndReceipt()
        ProgramHost.RunDayFirst(Sub()
                                    JobsTradeModulesTests.AsCompanyType("WATER WORKS",
                                        Sub()
                                            ProgramHost.ClickMenu("menuWWCustomers")
                                            ' F2 on the customer list opens a new customer.
                                            ProgramHost.PressKey(ProgramHost.Forms.WaterWorksCustomerListForm.DGV, Keys.F2)
                                            Dim c = ProgramHost.Forms.WaterWorksCustomerForm
                                            ' PageDown on the status box brings up the save
                                            ' prompt. The first save is tried with the name blank
                                            ' and must be refused with the shown message.
                                            ProgramHost.PressKey(c.txtStatus, Keys.PageDown)
                                            c.btnSaveYes.PerformClick()
                                            Assert.Contains("Members are not Created without Name in English", ProgramHost.Dialogs)
                                            c.txtCname.Text = "Z15 RAMESH" : c.txtMobile.Text = "9800000215"
                                            ' The customer code is read before the save, because
                                            ' it must come out as the ledger's scode.
                                            Dim cno = c.txtCode.Text
                                            ' The charge heads of the customer's first grid row,
                                            ' keyed by column name: fixed 100, rate 50, rent 10,
                                            ' rebate 5 and nothing outstanding.
                                            For Each cell In {("fix", 100), ("rashi", 50), ("m_rent", 10), ("rebet", 5), ("out", 0)}
                                                c.DGV.Rows(0).Cells(cell.Item1).Value = cell.Item2
                                            Next
                                            ProgramHost.PressKey(c.txtStatus, Keys.PageDown)
                                            c.btnSaveYes.PerformClick()
                                            ' The waterbills row and the ledger share one id, so
                                            ' the bill's customer is tied back to the ledger whose
                                            ' scode is the customer code.
                                            Dim id = CStr(Scalar("select id from waterbills where name=?", "Z15 RAMESH"))
                                            Assert.Equal(cno, CStr(Scalar("select scode from ledgername where id=?", id)))
                                            ProgramHost.PressKey(c.txtCname, Keys.Escape)
                                            ProgramHost.PressKey(ProgramHost.Forms.WaterWorksCustomerListForm.DGV, Keys.Escape)

                                            ProgramHost.ClickMenu("menuWWBillGenerator")
                                            Dim g = ProgramHost.Forms.WaterWorksBillGeneratorForm
                                            ' From and to set to the one code bill just this
                                            ' customer; LASER picks the laser format of the
                                            ' preview.
                                            g.txtFrom.Text = cno : g.txtTo.Text = cno : g.txtFormatReport.Text = "LASER"
                                            g.btnPreviewReport.PerformClick()
                                            ' The preview writes the billed amount, 100 + 50 + 10
                                            ' - 5 = 155, into pamount before it shows.
                                            Assert.Equal(155.0, CDbl(Scalar("select pamount from waterbills where id=?", id)))
                                            Assert.True(ProgramHost.Forms.PrintPriviewForm.Visible)
                                            ProgramHost.Forms.PrintPriviewForm.btnClose.PerformClick()
                                            g.btnCancelReort.PerformClick()

                                            ' The customer's ledger row is written without its hidden mark (misc), which the data
                                            ' updation sets; the ledger lists read the ledgers as the company's loaders load them.
                                            WavesSelfDoctor.update_ErrorsInLEDGERNAME()
                                            ' The ledger tables are reloaded after the mark is
                                            ' set, so the list opened from the receipt finds the
                                            ' new customer.
                                            LorbeVik.LedgerModule.DataTable_Ledgers()
                                            ProgramHost.ClickMenu("menureceipt")
                                            Dim r = newVchForm(VFindex)
                                            ProgramHost.PressKey(r.txtDate, Keys.Enter)
                                            ProgramHost.TypeKey(r.txtVchNo, ChrW(13))
                                            ' A receipt of two lines: the customer credited and
                                            ' cash debited, both 155, each picked from the ledger
                                            ' list by name.
                                            For Each line In {("Cr", "Z15 RAMESH"), ("Dr", "CASH")}
                                                r.txtCD.Text = line.Item1
                                                ProgramHost.PressKey(r.txtCD, Keys.Enter)
                                                JobsMastersTests.SeekRow(newLedgerForm(ledIndex).DGV, "lname", line.Item2)
                                                ProgramHost.PressKey(newLedgerForm(ledIndex).DGV, Keys.Enter)
                                                ' The debit line is keyed in the debit box and the
                                                ' credit line in the credit box; Enter moves on to
                                                ' the next line.
                                                Dim box = If(line.Item1 = "Dr", r.txtDebit, r.txtCredit)
                                                box.Text = "155"
                                                ProgramHost.TypeKey(box, ChrW(13))
                                            Next
                                            ' Carriage return and Enter pass the two remark boxes
                                            ' so that the voucher reaches the save button.
                                            ProgramHost.TypeKey(r.txtRemark1, ChrW(13))
                                            ProgramHost.PressKey(r.txtRemark2, Keys.Enter)
                                            r.btnSaveYes.PerformClick()
                                            ' The save completes in the background, so the test
                                            ' waits until exactly one voucher row credits 155 to
                                            ' the customer's id.
                                            ProgramHost.WaitFor(Function() CInt(Scalar("select count(*) from vouchers where pcode=? and credit=155", id)) = 1, "the receipt")
                                            ProgramHost.PressKey(r.txtDate, Keys.Escape)
                                            ProgramHost.Forms.mainform.Enabled = True

                                            ProgramHost.ClickMenu("menuWWSubmit")
                                            Dim s = ProgramHost.Forms.WaterWorksSubmitReceiptForm
                                            ' Submitting with today as the last date takes the
                                            ' receipt into the bill: deposit becomes 155 and the
                                            ' new outstanding 155 - 155 = 0.
                                            s.txtLastDate.Text = Format(Today, "dd-MM-yyyy")
                                            s.btnSubmit.PerformClick()
                                            Assert.Equal(155.0, CDbl(Scalar("select deposit from waterbills where id=?", id)))
                                            Assert.Equal(0.0, CDbl(Scalar("select nout from waterbills where id=?", id)))
                                            s.btnCancelReort.PerformClick()
                                            ' MR-4, the month's statement by type, previewed.
                                            ProgramHost.ClickMenu("menuWWMR4")
                                            Dim m = ProgramHost.Forms.WaterWorksMr4ReportForm
                                            ' The LASER format is chosen before the preview. The
                                            ' assertion message lists any dialogs, in case the
                                            ' report refused to open.
                                            m.txtFormatReport.Text = "LASER"
                                            m.btnPreviewReport.PerformClick()
                                            Assert.True(ProgramHost.Forms.PrintPriviewForm.Visible, String.Join(" | ", ProgramHost.Dialogs))
                                            ProgramHost.Forms.PrintPriviewForm.btnClose.PerformClick()
                                            m.btnCancelReort.PerformClick()
                                        End Sub)
                                End Sub)
    End Sub

    ' The quart's sale rate set to 520 on the rate list; a wine parcha: the last parcha's closing of 12 quarts opens
    ' the day; a closing of 9 sells 3 at 520 (1560), saved under the entry number and read back.
    <Fact>
    Public Sub Wine_ParchaSellsTheDaysStock()
        ProgramHost.RunDayFirst(Sub()
                                    JobsTradeModulesTests.AsCompanyType("WINE STORE",
                                        Sub()
                                            ' Masters for the wine item; its quart rates live in
                                            ' probat under batch Q, seeded just below.
                                            CreateItem("Z14 WHISKY", "Z14 WHISKY", 600, 500, 400, "T", 0, "Z14 WHISKY", "2208")
                                            ' The item's code keys its probat batch row and its
                                            ' parcha rows.
                                            Dim code = CDbl(Scalar("select code from items where billname=?", "Z14 WHISKY"))
                                            ' The quart's rates (batch Q) and an earlier parcha, as the rate list and that parcha leave them.
                                            JetTestDb.Run(connectionString, "insert into probat(code,batchno,prate,mrp,ratea) values(?,?,?,?,?)", code, "Q", 400.0, 600.0, 500.0)
                                            ' Yesterday's parcha (voucher -14) closes with 12
                                            ' quarts, which becomes today's opening.
                                            JetTestDb.Run(connectionString, "insert into parcha(voucher,vchno,code,edate,cpq) values(?,?,?,?,?)", -14.0, 14.0, code, Today.AddDays(-1), 12.0)
                                            ' The Price List of a wine store is the parcha's rate list (behind the user's price-list power,
                                            ' given as the powers screen gives it): the quart's sale rate made 520.
                                            Dim keep = UserPower.MasterMenu.GeneralPrice
                                            ' Raised only for the menu click and restored in
                                            ' Finally, so the user's power is put back even when
                                            ' the click throws.
                                            UserPower.MasterMenu.GeneralPrice = "Y"
                                            Try
                                                ProgramHost.ClickMenu("menuPriceListAllItem")
                                            Finally
                                                UserPower.MasterMenu.GeneralPrice = keep
                                            End Try
                                            ' In a wine store the price-list menu shows
                                            ' WineStoreParchaForm as the rate list.
                                            Dim rl = ProgramHost.Forms.WineStoreParchaForm
                                            rl.DGV.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("lname").Value) = "Z14 WHISKY").Cells("RTpq").Value = "520"
                                            ' With the rate box checked, the rate button writes
                                            ' the grid's quart sale rates to probat, so ratea
                                            ' becomes 520.
                                            rl.chkRate.Checked = True
                                            rl.btnRate.PerformClick()
                                            Assert.Equal(520.0, CDbl(Scalar("select ratea from probat where code=? and batchno='Q'", code)))
                                            rl.btnOrderQuit.PerformClick()
                                            ProgramHost.ClickMenu("menuWineStoreParcha")
                                            Dim f = ProgramHost.Forms.WineStoreParchaForm
                                            ' Pass 1 keys and saves today's closing. Pass 2
                                            ' reloads the same date and must read the saved
                                            ' closing back, with the opening still 12.
                                            For Each pass In {1, 2}
                                                f.txtDateFrom.Text = Format(Today, "dd-MM-yyyy")
                                                ProgramHost.PressKey(f.txtDateFrom, Keys.Enter)
                                                Dim row = f.DGV.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("lname").Value) = "Z14 WHISKY")
                                                Assert.Equal(12.0, CDbl(row.Cells("opq").Value))
                                                If pass = 1 Then
                                                    row.Cells("Cpq").Value = "9"
                                                    ' Setting a cell's Value in code does not raise
                                                    ' CellEndEdit, so the handler is raised by hand to
                                                    ' compute the sale.
                                                    ProgramHost.Raise(f.DGV, "OnCellEndEdit", New DataGridViewCellEventArgs(row.Cells("Cpq").ColumnIndex, row.Index))
                                                    ' Opening 12 less closing 9 sells 3 quarts at 520,
                                                    ' an amount of 1560.
                                                    Assert.Equal(1560.0, CDbl(row.Cells("Apq").Value))
                                                    f.btnSave.PerformClick()
                                                    ' The saved parcha row is found by its three sold
                                                    ' quarts and must carry the 1560.
                                                    Assert.Equal(1560.0, CDbl(Scalar("select apq from parcha where code=? and spq=3", code)))
                                                Else
                                                    Assert.Equal(9.0, CDbl(row.Cells("Cpq").Value))        ' the saved parcha, read back
                                                End If
                                            Next
                                            f.btnOrderQuit.PerformClick()
                                        End Sub)
                                End Sub)
    End Sub

    ' A day's saved parcha reopened by its date, the date then keyed as 31-02 and saved: the save stops on the date, and
    ' the day's parcha is still there (before the mend it was deleted first, and its rows' insert then threw).
    <Fact>
    Public Sub Wine_ParchaSavedWithADateThatDoesNotParse_KeepsTheDaysParcha()
        ProgramHost.RunDayFirst(Sub()
                                    JobsTradeModulesTests.AsCompanyType("WINE STORE",
                                        Sub()
                                            CreateItem("Z15 GIN", "Z15 GIN", 600, 500, 400, "T", 0, "Z15 GIN", "2208")
                                            Dim code = CDbl(Scalar("select code from items where billname=?", "Z15 GIN"))
                                            JetTestDb.Run(connectionString, "insert into probat(code,batchno,prate,mrp,ratea) values(?,?,?,?,?)", code, "Q", 400.0, 600.0, 500.0)
                                            ' A parcha thirty days back (voucher -15) with a
                                            ' closing of 7, the row that must survive the failed
                                            ' save.
                                            JetTestDb.Run(connectionString, "insert into parcha(voucher,vchno,code,edate,cpq) values(?,?,?,?,?)", -15.0, 15.0, code, Today.AddDays(-30), 7.0)
                                            ProgramHost.ClickMenu("menuWineStoreParcha")
                                            Dim f = ProgramHost.Forms.WineStoreParchaForm
                                            f.txtDateFrom.Text = Format(Today.AddDays(-30), "dd-MM-yyyy")
                                            ' Enter on that date loads that day's parcha into the
                                            ' grid before the date is changed.
                                            ProgramHost.PressKey(f.txtDateFrom, Keys.Enter)
                                            ' 31 February does not exist, so reading the date
                                            ' during the save throws a FormatException, which the
                                            ' test expects out of the click.
                                            f.txtDateFrom.Text = "31-02-2025"
                                            Assert.ThrowsAny(Of FormatException)(Sub() f.btnSave.PerformClick())
                                            ' The earlier parcha's closing of 7 is still in the
                                            ' table after the failed save.
                                            Assert.Equal(7.0, CDbl(Scalar("select cpq from parcha where voucher=-15 and code=?", code)))
                                            f.btnOrderQuit.PerformClick()
                                        End Sub)
                                End Sub)
    End Sub

    ' The parcha report: two days' parchas of the quart (opening 12, receipts 6, closing 10, sales 3 and 5 at 520), the
    ' parcha screen's View and Print of the day, then the report for the two days from its menu: one line of the
    ' period at the sale rate (4160), at the M.R.P. with its radio button (4800); viewed, printed, exported, e-mailed.
    <Fact>
    Public Sub Wine_ParchaReportListsThePeriod()
        ProgramHost.RunDayFirst(Sub()
                                    JobsTradeModulesTests.AsCompanyType("WINE STORE",
                                        Sub()
                                            CreateItem("Z14R RUM", "Z14R RUM", 600, 520, 400, "T", 0, "Z14R RUM", "2208")
                                            Dim code = CDbl(Scalar("select code from items where billname=?", "Z14R RUM"))
                                            JetTestDb.Run(connectionString, "insert into probat(code,batchno,prate,mrp,ratea) values(?,?,?,?,?)", code, "Q", 400.0, 600.0, 520.0)
                                            ' Each array holds the day offset, opening, receipts,
                                            ' closing and sales in quarts: yesterday 12 in, 0
                                            ' received, 9 left, 3 sold; today 9 in, 6 received, 10
                                            ' left, 5 sold.
                                            For Each d In {({-1.0, 12.0, 0.0, 9.0, 3.0}), ({0.0, 9.0, 6.0, 10.0, 5.0})}
                                                JetTestDb.Run(connectionString, "insert into parcha(voucher,vchno,code,edate,opq,rpq,tpq,cpq,spq,rtpq,apq) values(?,?,?,?,?,?,?,?,?,?,?)",
                                                              -140.0 + d(0), 1.0, code, Today.AddDays(d(0)), d(1), d(2), d(1) + d(2), d(3), d(4), 520.0, d(4) * 520)
                                            Next
                                            ' The parcha of the day: Ctrl+P, View and Print.
                                            ProgramHost.ClickMenu("menuWineStoreParcha")
                                            Dim p = ProgramHost.Forms.WineStoreParchaForm
                                            p.txtDateFrom.Text = Format(Today, "dd-MM-yyyy")
                                            ProgramHost.PressKey(p.txtDateFrom, Keys.Enter)
                                            For Each b In {p.btnPreviewReport, p.btnPrintReport}
                                                ' Ctrl+P on the grid shows the print panel again
                                                ' before each button, since clicking preview or
                                                ' print leaves the panel.
                                                ProgramHost.PressKey(p.DGV, Keys.Control Or Keys.P)
                                                Assert.True(p.panelPrint.Visible)
                                                b.PerformClick()
                                            Next
                                            ' Only the preview leaves a preview window open; it is
                                            ' closed with Escape.
                                            Assert.True(ProgramHost.Forms.PrintPriviewForm.Visible, String.Join(" | ", ProgramHost.Dialogs))
                                            ProgramHost.PressKey(ProgramHost.Forms.PrintPriviewForm, Keys.Escape)
                                            ' Its summary export in the save-only mode, while another spreadsheet program runs: that one runs
                                            ' on (before the mend every process named EXCEL was ended).
                                            Assert.True(JobsMastersTests.OtherExcelOutlives(Sub() p.ReportExport_Summary("")))
                                            p.btnOrderQuit.PerformClick()

                                            Dim keep = UserPower.ReportsMenu.ParchaTotalReport
                                            ' The parcha total report is behind this power and is
                                            ' raised only around the menu click, as with the price
                                            ' list.
                                            UserPower.ReportsMenu.ParchaTotalReport = "Y"
                                            Try
                                                ProgramHost.ClickMenu("menuParchaReport")
                                            Finally
                                                UserPower.ReportsMenu.ParchaTotalReport = keep
                                            End Try
                                            Dim sp = newSelectPeriodForm(spIndex)
                                            ' The period runs from yesterday to today, so both
                                            ' seeded parchas fall into one report line.
                                            sp.txtDateFrom.Text = Format(Today.AddDays(-1), "dd-MM-yyyy") : sp.txtDateTo.Text = Format(Today, "dd-MM-yyyy")
                                            sp.btnAccept.PerformClick()
                                            Dim r = ProgramHost.Forms.WineReportsForm
                                            Dim Line = Function() r.DGV.Rows.Cast(Of DataGridViewRow).Single(Function(x) CStr(x.Cells("lname").Value) = "Z14R RUM")
                                            ' Over the two days: opening 12 from the first day,
                                            ' receipts 0 + 6 = 6, closing 10 from the last day,
                                            ' sales 3 + 5 = 8, and 8 × 520 = 4160.00.
                                            Assert.Equal("12|6|10|8|520|4160.00", String.Join("|", {"opq", "Rpq", "Cpq", "Spq", "RTpq", "amount"}.Select(Function(c) CStr(Line().Cells(c).Value))))
                                            ' The second radio button switches the rate to the
                                            ' M.R.P., so the line becomes 600 and 8 × 600 =
                                            ' 4800.00.
                                            r.RadioButton2.PerformClick()
                                            Assert.Equal("600|4800.00", CStr(Line().Cells("RTpq").Value) & "|" & CStr(Line().Cells("amount").Value))
                                            ' Preview, print and e-mail, each after Ctrl+P. Only
                                            ' the preview leaves a window that needs closing
                                            ' before the next button.
                                            For Each b In {r.btnPreviewReport, r.btnPrintReport, r.btnEmail}
                                                ProgramHost.PressKey(r.DGV, Keys.Control Or Keys.P)
                                                b.PerformClick()
                                                If b Is r.btnPreviewReport Then
                                                    Assert.True(ProgramHost.Forms.PrintPriviewForm.Visible)
                                                    ProgramHost.PressKey(ProgramHost.Forms.PrintPriviewForm, Keys.Escape)
                                                End If
                                            Next
                                            ' E-Mail exports the report first (Export's workbook), then the mailer takes it.
                                            ProgramHost.WaitFor(Function() ProgramHost.Forms.WavesMailerForm.Visible, "the mailer")
                                            ' The mailer's first row carries the path of the
                                            ' exported workbook in its note cell.
                                            Dim attached = CStr(ProgramHost.Forms.WavesMailerForm.DGV.Rows(0).Cells("note").Value)
                                            Using pkg As New OfficeOpenXml.ExcelPackage(New IO.FileInfo(attached))
                                                ' The exported sheet has the M.R.P. amount 4800
                                                ' thirty-six columns to the right of the item's name
                                                ' cell, because the M.R.P. rate was chosen before
                                                ' the export.
                                                Assert.Equal(4800.0, CDbl(pkg.Workbook.Worksheets(1).Cells.Single(Function(c) CStr(c.Value) = "Z14R RUM").Offset(0, 36).Value))
                                            End Using
                                            ' The mail is sent through the gateway fixture and
                                            ' read back, and the test checks its subject and that
                                            ' the workbook is attached.
                                            Dim m = JobsSchoolHospitalTests.SendMail(gw, "z14.owner@localhost")
                                            Assert.StartsWith("Parcha from ", CStr(m("subject")))
                                            Assert.Contains(IO.Path.GetFileName(attached), m("attachments").ToString())
                                            ProgramHost.PressKey(r.DGV, Keys.Escape)
                                        End Sub)
                                End Sub)
    End Sub

    ' Daily Analysis > Wine Reports > Lifting Report with the powers the login gives (no lifting right is set):
    ' nothing opens, and the main window is given back.
    <Fact>
    Public Sub Wine_LiftingReport_WithoutItsRight_GivesTheMainWindowBack()
        ' Plain Run with no company type or power changes, so the lifting right stays unset.
        ProgramHost.Run(Sub()
                            ProgramHost.ClickMenu("MenuLiftingReport")
                            ' With the right missing, the menu opens no report and must leave the
                            ' main window enabled.
                            Assert.True(ProgramHost.Forms.mainform.Enabled)
                        End Sub)
    End Sub

End Class
