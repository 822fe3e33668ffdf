Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports WelsaVel

' New financial year, carry balances and delete year, each from the gateway or the menu
' behind the licence check (ProgramHost). Each test leaves the program on A01, as it found it, and
' takes away the year it made.
<Collection("program")>
Public Class JobsYearTests

    ' An open purchase scrap challan stays in the old year only: the screen's Purchase scrap/waste keeps its default No.
    <Fact>
    Public Sub NewFinancialYear_CreatesTheNextYearWithTheClosingsAsOpenings()
        Job(Sub()
                MakeData()
                JetTestDb.Run(A01, "insert into mdis(voucher,vcn,challan,[type],[date],codep,account,canc,transfer) values(990001,'Q-1','Q-1','Q',?,'7401','N','N','')", New Date(2027, 3, 1))
                Try
                    CreateA02()
                    Assert.Equal(1, CInt(JetTestDb.Scalar(connectionStringLogin, "select count(*) from company where id='A02' and type='ZZZZZYYYY' and compfrom='01-04-2027' and compto='31-03-2028'")))
                    Assert.True(File.Exists(Path.Combine(My.Application.Info.DirectoryPath, "DATA", "hms-A02.mdb")))
                    Assert.Equal("1000 Dr", Opening(A02))
                    Assert.Equal(0, CInt(JetTestDb.Scalar(A02, "select count(*) from mdis where voucher=990001")))
                    Assert.Equal(1, CInt(JetTestDb.Scalar(A01, "select count(*) from mdis where voucher=990001 and (transfer is null or transfer='')")))
                Finally
                    RemoveA02()
                    JetTestDb.Run(A01, "delete from mdis where voucher=990001")
                End Try
            End Sub)
    End Sub

    ' The closing balances carried by UpdateFYearBal with a profit left in the trading, profit and loss group (J):
    ' the profit goes to the PROFIT AND LOSS A/C ledger (167) alone, the party's balance stays cleared.
    <Fact>
    Public Sub UpdateFYearBal_PutsTheProfitOnTheProfitAndLossLedgerOnly()
        Job(Sub()
                MakeData()
                JetTestDb.Run(A01, "update acgroup set balance=500, baltype='Cr' where ordno='J'")
                Try
                    CreateA02()
                    NewName = "A02"
                    UpdateFYearBal()
                    Dim pl = JetTestDb.Table(A02, "select balance, baltype from ledgername where id='167'").Rows(0)
                    Assert.Equal("500 Cr", CDbl(pl("balance")) & " " & pl("baltype").ToString())
                    Assert.Equal(0.0, CDbl(JetTestDb.Scalar(A02, "select balance from ledgername where id='7401'")))
                Finally
                    JetTestDb.Run(A01, "update acgroup set balance=0, baltype='Dr' where ordno='J'")
                    RemoveA02()
                End Try
            End Sub)
    End Sub

    <Fact>
    Public Sub CarryBalances_BringsTheLastYearsLaterBalanceIntoTheNewYear()
        Job(Sub()
                MakeData()
                Try
                    CreateA02()
                    ' An entry of the old year after the new one was made: its closing changes.
                    JetTestDb.Run(A01, "update ledgername set balance=1500 where id='7401'")
                    OpenYear("A02")
                    ProgramHost.ClickMenu("menuCarryBalance")
                    Dim f = ProgramHost.Forms.CreateNewFinancialYear
                    Assert.True(f.Visible, String.Join(" | ", ProgramHost.Dialogs))
                    Assert.Equal("From 01-04-2026 To 31-03-2027", f.Label3.Text)
                    f.btnNewCreate.PerformClick()
                    ProgramHost.Dialogs.Clear()
                    f.btnYes.PerformClick()
                    ' Its end runs ProcessForm.Progress, the device-licence check again (refused).
                    ProgramHost.WaitFor(Function() ProgramHost.Dialogs.Contains("M Error Found"), "the carry and the device-licence check", 120)
                    Assert.Equal("1500 Dr", Opening(A02))
                Finally
                    RemoveA02()
                End Try
            End Sub)
    End Sub

    <Fact>
    Public Sub CarryBalances_InTheFirstYear_StopsWithNoPreviousYear()
        Job(Sub()
                ProgramHost.ClickMenu("menuCarryBalance")
                Dim s = ProgramHost.Forms.StopForm
                Assert.True(s.Visible)
                Assert.Equal("Previus Year Not Found", s.lblMsg1.Text)
                ProgramHost.PressKey(s, Keys.Enter)
                Assert.True(ProgramHost.Forms.mainform.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub DeleteYear_FromTheGateway_BacksItUpAndRemovesIt()
        Job(Sub()
                MakeData()
                Dim folder = Path.Combine(Path.GetTempPath(), "w31-backup-" & Guid.NewGuid().ToString("N"))
                Directory.CreateDirectory(folder)
                Try
                    CreateA02()
                    ' The backup folder the program keeps with the company (the closing screen's choice).
                    JetTestDb.Run(connectionStringLogin, "update company set backpath=? where type='ZZZZZ'", folder)
                    ReopenA01()
                    ' Deleting a year is for operator 1 (ADMIN, as the host logs in); after some other jobs the
                    ' year's reopening leaves currentuserID 0, and the gateway then says "You are not Authorised".
                    currentuserID = 1
                    ' The desktop's R (the gateway), D, the year A02, Enter; the folder dialog answered OK.
                    ProgramHost.Raise(ProgramHost.Forms.mainform.Buttons.Button0, "OnKeyPress", New KeyPressEventArgs("R"c))
                    Dim g = ProgramHost.Forms.GateWayFrom
                    g.DGV.CurrentCell = g.DGV("MENU", 3)
                    ProgramHost.PressKey(g.DGV, Keys.Enter)
                    Dim y = ProgramHost.Forms.YearFinanceListForm
                    Assert.Equal(" DELETE", y.lblTitle.Text)
                    Dim row = y.DGV.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("id").Value) = "A02")
                    y.DGV.CurrentCell = row.Cells("id")
                    AnswerFileDialog()
                    ProgramHost.PressKey(y.DGV, Keys.Enter)
                    Assert.Equal(folder, y.txtPath.Text)
                    ProgramHost.PressKey(y.txtPath, Keys.Enter)
                    Assert.Contains("Company Deleted Succesfuly", ProgramHost.Dialogs)
                    Assert.Equal(0, CInt(JetTestDb.Scalar(connectionStringLogin, "select count(*) from company where id='A02'")))
                    Assert.False(File.Exists(Path.Combine(My.Application.Info.DirectoryPath, "DATA", "hms-A02.mdb")))
                    ' The backup taken first (a database the program locks with its own password).
                    Assert.True(New FileInfo(Assert.Single(Directory.GetFiles(folder, "Hms_A02_*.wvs*"))).Length > 0)
                    Assert.True(ProgramHost.Forms.GateWayFrom.Visible)
                Finally
                    If CInt(JetTestDb.Scalar(connectionStringLogin, "select count(*) from company where id='A02'")) > 0 Then RemoveA02()
                    JetTestDb.Run(connectionStringLogin, "update company set backpath='' where type='ZZZZZ'")
                    JetTestDb.Run(YearDb("A01"), "delete from ledgername where id='7401'")
                    ReopenA01()
                    Directory.Delete(folder, True)
                End Try
            End Sub)
    End Sub

    ' The gateway's C (restore) on the year A01, answered with a file that is no year backup (a text file picked by
    ' mistake): the error is shown and no "Restore Complete" follows (before the mend the failed restore said so too).
    <Fact>
    Public Sub RestoreYear_FromAFileThatIsNoBackup_DoesNotSayComplete()
        Job(Sub()
                Dim notes = Path.Combine(My.Application.Info.DirectoryPath, "Temp", "Y-notes.txt")
                File.WriteAllText(notes, "notes")
                ' The data folder a restore writes the year into: a fresh one, so A01's own file is not at stake.
                compdataPath = "Temp\Y-restored"
                Try
                    ProgramHost.Raise(ProgramHost.Forms.mainform.Buttons.Button0, "OnKeyPress", New KeyPressEventArgs("R"c))
                    Dim g = ProgramHost.Forms.GateWayFrom
                    g.DGV.CurrentCell = g.DGV("MENU", 2)
                    ProgramHost.PressKey(g.DGV, Keys.Enter)
                    Dim y = ProgramHost.Forms.YearFinanceListForm
                    Assert.Equal(" RESTORE", y.lblTitle.Text)
                    ProgramHost.Dialogs.Clear()
                    AnswerFileDialog(notes)
                    ProgramHost.PressKey(y.DGV, Keys.Enter)
                    ' The one notice is the error form's, with the restore's error.
                    Assert.Equal({"WEL-COME TO WAVES FAMILY"}, ProgramHost.Dialogs.ToArray())
                    Assert.Equal("Restore", ProgramHost.Forms.ErrorInfoForm.lblDetail.Text)
                    ProgramHost.PressKey(y.DGV, Keys.Escape)
                Finally
                    compdataPath = ""
                    ReopenA01()
                End Try
            End Sub)
    End Sub

    ' The gateway's F (updation of data), the year A01 and F8 (structure verification) on a company whose structure
    ' was verified once before: ADMIN's refused "Can user Add Item" (pow1 slot 1, N) stays refused, and a party
    ' saved without a GST number and GST type (an import's row) becomes UN-REGISTERED.
    <Fact>
    Public Sub DataUpdation_F8_KeepsTheUsersPowers_AndAPartyWithoutGstNumberIsUnregistered()
        Job(Sub()
                ' The setups rows as the first verification wrote them (no misc1), whatever ran since.
                JetTestDb.Run(connectionStringLogin, "update setups set misc1=null")
                Dim pow1 = JetTestDb.Scalar(connectionStringLogin, "select pow1 from powers where userid=1").ToString()
                JetTestDb.Run(connectionStringLogin, "update powers set pow1=? where userid=1", "N" & Mid(pow1, 2))
                JetTestDb.Run(A01, "delete from ledgername where id='7402'")
                JetTestDb.Run(A01, "insert into ledgername(id,lname,ordno,gstno) values('7402','A6 NOGST TRADERS','C2','')")
                Try
                    ProgramHost.Raise(ProgramHost.Forms.mainform.Buttons.Button0, "OnKeyPress", New KeyPressEventArgs("R"c))
                    Dim g = ProgramHost.Forms.GateWayFrom
                    g.DGV.CurrentCell = g.DGV("MENU", 5)
                    ProgramHost.PressKey(g.DGV, Keys.Enter)
                    Dim y = ProgramHost.Forms.YearFinanceListForm
                    Assert.Equal(" DATA UPDATION", y.lblTitle.Text)
                    y.DGV.CurrentCell = y.DGV.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("id").Value) = "A01").Cells("id")
                    ProgramHost.PressKey(y.DGV, Keys.F8)
                    Assert.True(y.Enabled)
                    Assert.Equal("N", Left(JetTestDb.Scalar(connectionStringLogin, "select pow1 from powers where userid=1").ToString(), 1))
                    Assert.Equal("UN-REGISTERED", JetTestDb.Scalar(A01, "select gsttype from ledgername where id='7402'"))
                    ProgramHost.PressKey(y.DGV, Keys.Escape)
                Finally
                    JetTestDb.Run(connectionStringLogin, "update powers set pow1=? where userid=1", pow1)
                    JetTestDb.Run(A01, "delete from ledgername where id='7402'")
                    ReopenA01()
                End Try
            End Sub)
    End Sub

    ' Utilities > Re-Update > Batch makes the batches of the bills' lines (J SOAP's purchase and sale), then
    ' Item Rates from Batch (SURE, Enter) writes the batch's rates into its item. The items' rates and the batches are put back.
    <Fact>
    Public Sub ReUpdate_ABatchsRatesReachItsItem()
        Job(Sub()
                JobsReportsTests.MakeData()
                Dim code = JobsReportsTests.ItemCode
                Dim rates = JetTestDb.Table(connectionString, "select code,ratea,prate,lprate,mrp,rateb,ratec from items")
                Dim batched = JetTestDb.Table(connectionString, "select distinct code from probat").Rows.Cast(Of DataRow).Select(Function(r) r(0)).ToList()
                Dim askBatch = Setting.Askbatch
                Try
                    Setting.Askbatch = "Y"
                    ProgramHost.ClickMenu("menuReUpdateBatch")
                    Dim batch = JetTestDb.Table(connectionString, "select ratea,prate,mrp from probat where code=?", code)
                    Assert.Equal(1, batch.Rows.Count)
                    Assert.NotEqual(200.0, CDbl(batch.Rows(0)("mrp")))
                    ProgramHost.ClickMenu("menuRepostItemMasterRate")
                    Dim sure = ProgramHost.Forms.WavesSureForm
                    Assert.Equal("ITEMS RATE UPDATE", sure.lblTitle.Text)
                    sure.txtSure.Text = "SURE"
                    ProgramHost.PressKey(sure.txtSure, Keys.Enter)
                    Dim item = JetTestDb.Table(connectionString, "select ratea,prate,mrp from items where code=?", code).Rows(0)
                    For Each c In {"ratea", "prate", "mrp"}
                        Assert.Equal(CDbl(batch.Rows(0)(c)), CDbl(item(c)))
                    Next
                    Assert.True(ProgramHost.Forms.mainform.Enabled)
                Finally
                    Setting.Askbatch = askBatch
                    For Each r As DataRow In rates.Rows
                        JetTestDb.Run(connectionString, "update items set ratea=?,prate=?,lprate=?,mrp=?,rateb=?,ratec=? where code=?", r("ratea"), r("prate"), r("lprate"), r("mrp"), r("rateb"), r("ratec"), r("code"))
                    Next
                    For Each c In JetTestDb.Table(connectionString, "select distinct code from probat").Rows.Cast(Of DataRow).Select(Function(r) r(0)).Except(batched)
                        JetTestDb.Run(connectionString, "delete from probat where code=?", c)
                    Next
                End Try
            End Sub)
    End Sub

    ' Utilities > Wrong Data Entries, each list run and closed; a ledger saved twice under one name through the
    ' ledger master is the entry the duplicate ledgers' list shows.
    <Fact>
    Public Sub WrongDataEntries_EachListRuns_AndTheDuplicateLedgerIsListed()
        Job(Sub()
                JobsReportsTests.MakeData()
                Try
                    JobsMastersTests.AddLedger("U5 TWICE TRADERS", "SUNDRY DEBTORS", Sub(a) a.txtCity.Text = "PUNE")
                    JobsMastersTests.AddLedger("U5 TWICE TRADERS", "SUNDRY DEBTORS", Sub(a) a.txtCity.Text = "NASIK")
                    Assert.Equal(2, CInt(JetTestDb.Scalar(connectionString, "select count(*) from ledgername where lname='U5 TWICE TRADERS'")))
                    ProgramHost.Dialogs.Clear()
                    For Each menu In {"menuWrongDateAccounts", "menuWrongDateInventoryBills", "menuWrongDateInventory", "menuBillNotSaveProperItems", "MenuDuplicateLedgers"}
                        Dim before = Application.OpenForms.Cast(Of Form).Where(Function(f) f.Visible).ToList()
                        ProgramHost.ClickMenu(menu)
                        If menu = "MenuDuplicateLedgers" Then
                            Dim names = newLedgerForm(ledIndex).DGV.Rows.Cast(Of DataGridViewRow).Select(Function(r) Trim(CStr(r.Cells("lname").Value & ""))).ToList()
                            Assert.Equal(2, names.Where(Function(n) n = "U5 TWICE TRADERS").Count())
                        End If
                        For Each f In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Visible).Except(before).Reverse().ToList()
                            f.Close()
                        Next
                        ProgramHost.Forms.mainform.Enabled = True
                    Next
                    Assert.DoesNotContain(ProgramHost.Dialogs, Function(d) d.StartsWith("Exception"))
                Finally
                    JetTestDb.Run(connectionString, "delete from ledgername where lname='U5 TWICE TRADERS'")
                    LorbeVik.LedgerModule.DataTable_Ledgers()
                End Try
            End Sub)
    End Sub

    ''' <summary>Utilities > Bills Not Save In Inventory: the period's report asks the web service (the stand-in has no such list) and says so.</summary>
    <Fact>
    Public Sub BillsNotSaveInInventory_ThePeriodGoesToItsReport()
        Job(Sub()
                ProgramHost.Dialogs.Clear()
                ProgramHost.ClickMenu("MenuBillNotSaveInventory")
                newSelectPeriodForm(spIndex).btnAccept.PerformClick()
                ProgramHost.WaitFor(Function() ProgramHost.Dialogs.Contains("No record found"), "the report")
                Assert.Contains(ProgramHost.Dialogs, Function(d) d.Contains("GetBillsNotSaveInInventoryJson"))
                Assert.True(ProgramHost.Forms.mainform.Enabled)
            End Sub)
    End Sub

    ''' <summary>
    ''' Management > Operator Log Book on the day (ALL): the day's entries are listed, ADMIN's sign-in of this run among
    ''' them; Space on the work type (LOG-BOOK) lists the sign-ins and report views.
    ''' </summary>
    <Fact>
    Public Sub OperatorLogBook_ListsTheDaysEntries()
        Job(Sub()
                ProgramHost.ClickMenu("menuOperatorLogBook")
                Dim f = ProgramHost.Forms.OperatorLogBookForm
                f.txtDateFrom.Text = Format(Today, "dd-MM-yyyy") : f.txtDateTo.Text = f.txtDateFrom.Text
                Assert.Equal("ALL", f.txtWorkType.Text)
                ProgramHost.PressKey(f.txtDateFrom, Keys.PageDown)
                Dim listed = CType(GetType(OperatorLogBookForm).GetField("repDt", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), DataTable).Rows.Cast(Of DataRow).ToList()
                Assert.Contains(listed, Function(r) CStr(r("type")) = "Log-In" AndAlso CStr(r("usr")) = "ADMIN" AndAlso CDate(r("edatet")).Date = Today)
                Assert.All(listed, Sub(r) Assert.Equal(Today, CDate(r("edatet")).Date))
                ProgramHost.PressKey(ProgramHost.Forms.PrintPriviewForm, Keys.Escape)
                ProgramHost.PressKey(f.txtWorkType, Keys.Space)
                Assert.Equal("LOG-BOOK", f.txtWorkType.Text)
                ProgramHost.PressKey(f.txtWorkType, Keys.PageDown)
                listed = CType(GetType(OperatorLogBookForm).GetField("repDt", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), DataTable).Rows.Cast(Of DataRow).ToList()
                Assert.Contains(listed, Function(r) CStr(r("type")) = "Log-In" AndAlso CStr(r("usr")) = "ADMIN")
                Assert.All(listed, Sub(r) Assert.StartsWith("Log", CStr(r("type"))))
                ProgramHost.PressKey(ProgramHost.Forms.PrintPriviewForm, Keys.Escape)
                f.btnCancelReort.PerformClick()
                Assert.True(ProgramHost.Forms.mainform.Enabled)
            End Sub)
    End Sub

    ' ---- helpers

    ''' <summary>
    ''' Runs a job on the window thread with dates read day first, as the program's splash sets them
    ''' (under Mono its Application.CurrentCulture does not reach the thread; put back after).
    ''' </summary>
    Private Shared Sub Job(work As Action)
        ProgramHost.RunDayFirst(work)
    End Sub

    Private Shared ReadOnly Property A01 As String
        Get
            Return YearDb("A01")
        End Get
    End Property

    Private Shared ReadOnly Property A02 As String
        Get
            Return YearDb("A02")
        End Get
    End Property

    ''' <summary>A year's database, opened as the program opens it (its connection string for another id).</summary>
    Private Shared Function YearDb(id As String) As String
        Return Replace(connectionString, "hms-" & compid, "hms-" & id)
    End Function

    Private Shared Function Opening(db As String) As String
        Dim t = JetTestDb.Table(db, "select opening,optype from ledgername where id='7401'")
        Return CDbl(t.Rows(0)("opening")) & " " & t.Rows(0)("optype").ToString()
    End Function

    ''' <summary>A01 holds the party A4 RAM TRADERS with a closing of 1000 Dr; A02 does not exist yet.</summary>
    Private Shared Sub MakeData()
        If CInt(JetTestDb.Scalar(connectionStringLogin, "select count(*) from company where id='A02'")) > 0 Then RemoveA02()
        JetTestDb.Run(A01, "delete from ledgername where id='7401'")
        JetTestDb.Run(A01, "insert into ledgername(id,lname,ordno,balance,baltype,opening,optype,debit,credit) values('7401','A4 RAM TRADERS','C1',1000,'Dr',0,'Dr',1000,0)")
    End Sub

    ''' <summary>Takes A02 away as the program's delete of the current year does (its row and file), and opens A01 again.</summary>
    Private Shared Sub RemoveA02()
        compid = "A02"
        DelFinancialYear()
        JetTestDb.Run(YearDb("A01"), "delete from ledgername where id='7401'")
        ReopenA01()
    End Sub

    ''' <summary>The desktop's R (the gateway), E on it, Enter on the offered end date, Create and Yes.</summary>
    Private Shared Sub CreateA02()
        ProgramHost.Raise(ProgramHost.Forms.mainform.Buttons.Button0, "OnKeyPress", New KeyPressEventArgs("R"c))
        Dim g = ProgramHost.Forms.GateWayFrom
        Assert.True(g.Visible)
        g.DGV.CurrentCell = g.DGV("MENU", 4)
        ProgramHost.PressKey(g.DGV, Keys.Enter)
        Dim f = ProgramHost.Forms.CreateNewFinancialYear
        Assert.True(f.Visible, String.Join(" | ", ProgramHost.Dialogs))
        ' The day after A01's end, and a year after it.
        Assert.Equal("01-04-2027", f.lblDateFrom.Text)
        Assert.Equal("31-03-2028", f.txtDateTo.Text)
        ProgramHost.PressKey(f.txtDateTo, Keys.Enter)
        f.btnNewCreate.PerformClick()
        f.btnYes.PerformClick()
        ' The new year opens, then the company list shows.
        ProgramHost.WaitFor(Function() ProgramHost.Forms.companyform.Visible, "the new year", 120)
    End Sub

    Private Shared Sub ReopenA01()
        OpenYear("A01")
    End Sub

    ''' <summary>What the start does for a year (getcompYear, Registration up to the refusing licence check), then what its pass runs.</summary>
    Private Shared Sub OpenYear(id As String)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f IsNot ProgramHost.Forms.mainform AndAlso f IsNot ProgramHost.Forms.MainMdi AndAlso f.MdiParent IsNot Nothing Then f.Close()
        Next
        ProgramHost.Dialogs.Clear()
        Load_CompanyTables()
        compid = id
        getcompname()
        getcompYear()
        Registration()
        ProgramHost.WaitFor(Function() ProgramHost.Dialogs.Contains("M Error Found") OrElse ProgramHost.Forms.GateWayFrom.Visible, "the device-licence check")
        ProgramHost.Forms.GateWayFrom.Close()
        ProgramHost.Forms.ShadowForm.Close()
        ProgramHost.Forms.mainform.Enabled = False
        ProgramHost.Forms.mainform.loginload()
        ProgramHost.Forms.mainform.Enabled = True
    End Sub

    ''' <summary>
    ''' Answers the next file or folder dialog (a modal form on the window thread) as the user does: types
    ''' fileName into its name box when given, then presses its OK/Open button.
    ''' </summary>
    Friend Shared Sub AnswerFileDialog(Optional fileName As String = Nothing)
        Dim t As New Windows.Forms.Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               Dim f = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Visible AndAlso x.GetType().Name = "DialogForm")
                               If f Is Nothing Then Return
                               t.Stop()
                               t.Dispose()
                               Try
                                   Dim all = AllControls(f)
                                   ' The name box; the type box beside it takes a choice only.
                                   If fileName IsNot Nothing Then all.OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso c.DropDownStyle = ComboBoxStyle.DropDown).Text = fileName
                                   all.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "OK" OrElse b.Text.Replace("&", "") = "Open").PerformClick()
                               Catch
                                   ' Not left open: the window thread would wait on it.
                                   f.DialogResult = DialogResult.Cancel
                               End Try
                           End Sub
        t.Start()
    End Sub

    Private Shared Function AllControls(c As Control) As List(Of Control)
        Dim list As New List(Of Control)
        For Each child As Control In c.Controls
            list.Add(child)
            list.AddRange(AllControls(child))
        Next
        Return list
    End Function

    ' The gateway's new year (E), Enter on the offered end date, then Space on the focused Create button: the form
    ' stays, and only Escape on it leaves (before the mend any key on Create took the No button's way out).
    <Fact>
    Public Sub NewYear_SpaceOnCreate_KeepsTheForm()
        Job(Sub()
                Try
                    ProgramHost.Raise(ProgramHost.Forms.mainform.Buttons.Button0, "OnKeyPress", New KeyPressEventArgs("R"c))
                    Dim g = ProgramHost.Forms.GateWayFrom
                    g.DGV.CurrentCell = g.DGV("MENU", 4)
                    ProgramHost.PressKey(g.DGV, Keys.Enter)
                    Dim f = ProgramHost.Forms.CreateNewFinancialYear
                    ProgramHost.PressKey(f.txtDateTo, Keys.Enter)
                    ProgramHost.PressKey(f.btnNewCreate, Keys.Space)
                    Assert.True(f.Visible)
                    ProgramHost.PressKey(f.btnNewCreate, Keys.Escape)
                    Assert.False(f.Visible)
                Finally
                    ReopenA01()
                End Try
            End Sub)
    End Sub

End Class
