Imports System.Diagnostics
Imports System.IO
Imports System.Windows.Forms
Imports Microsoft.Data.Sqlite
Imports WelsaVel

' Utilities > Upload Data to Server just behind its add-on check (the syncApp add-on stays refused, see
' JobsExportsTests): the sync screen opened as the menu's pass branch opens it, Sync, and the server
' database read back through Utilities > Convert Database > Download Data From Server.
' The licence's server database is a SQL Server catalog of the OleDb stand-in, which the program opens
' directly and the web-service stand-in (its own instance here, started with --server-folder) writes.
<Collection("program")>
Public Class JobsSyncTests

    Private Const Catalog As String = "W30SYNC"

    ''' <summary>The web stand-in with this licence's server registered (an OFFLINE server, as the sync is for).</summary>
    Private Shared Function StartService(dataDir As String, serverFolder As String, ByRef url As String) As Process
        Directory.CreateDirectory(dataDir)
        Using con As New SqliteConnection("Data Source=" & Path.Combine(dataDir, "store.sqlite") & ";Pooling=False")
            con.Open()
            Dim cmd = con.CreateCommand()
            cmd.CommandText = "create table docs (kind text, licno text, branch text, k text, data text, stamp text);" &
                              "insert into docs values ('server', $lic, $branch, '1', $data, '')"
            cmd.Parameters.AddWithValue("$lic", CuInfo.licNo.ToString())
            cmd.Parameters.AddWithValue("$branch", compid)
            cmd.Parameters.AddWithValue("$data", "{""ip"":""" & EncryptData("127.0.0.1") & """,""db"":""" & EncryptData(Catalog) & """,""us"":""" & EncryptData("w30") &
                                        """,""ps"":""" & EncryptData("w30") & """,""ftpHost"":"""",""ftpUser"":"""",""ftpPass"":"""",""ftpPort"":"""",""imgUpload"":"""",""imgDown"":"""",""dType"":""OFFLINE""}")
            cmd.ExecuteNonQuery()
        End Using
        Dim p = StartStub(Path.Combine("AppLoginSer", "appLoginSer_standin.py"), "--port 0 --data """ & dataDir & """ --server-folder """ & serverFolder & """")
        url = p.StandardOutput.ReadLine().Split(" "c)(2)
        Return p
    End Function

    ''' <summary>A stand-in of stubs/ (a Python script) started with its arguments; its first line tells where it listens.</summary>
    Private Shared Function StartStub(script As String, args As String) As Process
        Dim dir As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        Do Until File.Exists(Path.Combine(dir.FullName, "stubs", script))
            dir = dir.Parent
        Loop
        Dim psi As New ProcessStartInfo("python3", "-u """ & Path.Combine(dir.FullName, "stubs", script) & """ " & args)
        psi.UseShellExecute = False
        psi.RedirectStandardOutput = True
        psi.RedirectStandardError = True
        Return Process.Start(psi)
    End Function

    Private Shared serverMade As Boolean
    Private Shared ReadOnly Server As String = "Provider=SQLOLEDB;Data Source=127.0.0.1;Initial Catalog=" & Catalog & ";uid=w30;password=w30"

    ''' <summary>
    ''' The data, an empty server database and its service, then the sync screen opened as menuSync_Click's pass
    ''' (past AddOnn_VariFication("syncApp", "customer")) opens it; choose sets its boxes, Sync, then check.
    ''' </summary>
    Private Shared Sub Sync(choose As Action(Of WavesSyncForm), check As Action)
        Dim serverFolder = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SqlServer")
        Dim dataDir = Path.Combine(My.Application.Info.DirectoryPath, "Temp", "w30-appLoginSer")
        Dim service As Process = Nothing
        Dim oldUrl = WelsaVel.My.MySettings.Default("Waves_appLoginSer_appLoginSer1")
        Try
            ProgramHost.RunDayFirst(
                Sub()
                    JobsReportsTests.MakeData()
                    CreateLedger("W30 SYNC PARTY", "3 MG ROAD", "", "", "C6", "AcName", "PUNE", "9800000030")
                    If Not serverMade Then
                        ' The customer's server database, empty at this run's first sync (the program's rows are new).
                        Directory.CreateDirectory(serverFolder)
                        File.Delete(Path.Combine(serverFolder, Catalog & ".db"))
                        JetTestDb.Run(Server.Replace(Catalog, "master"), "create database " & Catalog)
                        serverMade = True
                    End If
                    If Directory.Exists(dataDir) Then Directory.Delete(dataDir, True)
                    Dim url As String = Nothing
                    service = StartService(dataDir, serverFolder, url)
                    WelsaVel.My.MySettings.Default("Waves_appLoginSer_appLoginSer1") = url

                    ProgramHost.Forms.mainform.Enabled = False
                    unloadframe()
                    ProgramHost.Forms.ShadowForm.Close()
                    ProgramHost.Forms.ShadowForm.Show()
                    Dim f = ProgramHost.Forms.WavesSyncForm
                    f.meLoadAs = "carry"
                    ProgramHost.Forms.ShadowForm.ShadoAlign(f)
                    f.txtInventory.Focus()
                    choose(f)
                    f.btnSync.PerformClick()
                    ProgramHost.WaitFor(Function() ProgramHost.Dialogs.Contains("Sync Completed"), "the sync", 120)
                    ProgramHost.Dialogs.Clear()
                    Assert.True(ProgramHost.Forms.mainform.Enabled)
                    check()
                End Sub)
        Finally
            WelsaVel.My.MySettings.Default("Waves_appLoginSer_appLoginSer1") = oldUrl
            ServInfo = New ServInfoClass
            If service IsNot Nothing Then service.Kill() : service.WaitForExit()
        End Try
    End Sub

    Private Shared Function Pre() As String
        Return "l" & CuInfo.licNo & "_" & compid & "_"
    End Function

    <Fact>
    Public Sub SyncStoresTheDataAndTheDownloadReturnsIt()
        Sync(Sub(f) Assert.Equal("YES", f.txtInventory.Text),
             Sub()
                 ' What the server database holds now.
                 Assert.Equal("PUNE", JetTestDb.Scalar(Server, "select city from " & Pre() & "ledgername where lname=?", "W30 SYNC PARTY"))
                 Dim bill = JetTestDb.Table(Server, "select voucher, final from " & Pre() & "mdis where vcn=?", "JS1")
                 Assert.Equal(630.0, CDbl(bill.Rows(0)("final")))
                 Assert.True(CInt(JetTestDb.Scalar(Server, "select count(*) from " & Pre() & "vouchers where voucher=?", bill.Rows(0)("voucher"))) > 0)

                 ' Utilities > Convert Database > Download Data From Server: Converted\hms-<compid>.mdb.
                 ProgramHost.ClickMenu("menuDownloadDataFromServer")
                 Dim copy = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Path.Combine(My.Application.Info.DirectoryPath, "Converted", "hms-" & compid & ".mdb").Replace("/", "\") & ";Jet OLEDB:Database Password=" & dbPass
                 Assert.Equal("9800000030", JetTestDb.Scalar(copy, "select mobile from ledgername where lname=?", "W30 SYNC PARTY"))
                 Assert.Equal(630.0, CDbl(JetTestDb.Scalar(copy, "select final from mdis where vcn=?", "JS1")))
                 Assert.Equal("J SOAP", JetTestDb.Scalar(copy, "select name from items where code=?", JobsReportsTests.ItemCode))
             End Sub)
    End Sub

    <Fact>
    Public Sub AMasterAnsweredNo_IsNotSentAndTheSyncStillCompletes()
        ' N in the Accounts Master box (its KeyPress: YES,NO): a new ledger is not sent; the company details are.
        Sync(Sub(f)
                 CreateLedger("W30 NOT SENT", "4 MG ROAD", "", "", "C6", "AcName", "PUNE", "9800000031")
                 ProgramHost.TypeKey(f.txtAccount, "N"c)
                 Assert.Equal("NO", f.txtAccount.Text)
             End Sub,
             Sub()
                 Dim sent As Object = 0
                 Try
                     sent = JetTestDb.Scalar(Server, "select count(*) from " & Pre() & "ledgername where lname=?", "W30 NOT SENT")
                 Catch ex As Exception
                     ' No ledger table yet: this run's first sync.
                 End Try
                 Assert.Equal(0, CInt(sent))
                 Assert.Equal("TEST TRADERS", JetTestDb.Scalar(Server, "select compname from " & Pre() & "company"))
             End Sub)
    End Sub

    <Fact>
    Public Sub TheDownloadInAnotherCompany_AsksForThatCompanysOwnServerTables()
        ' Download Data From Server names the server tables and the file after the open company (l<licence>_<compid>_*):
        ' in a second company it asks for that company's tables, which hold nothing A01 sent, and stops at the first.
        Sync(Sub(f) f.txtInventory.Focus(),
             Sub()
                 MakeHeadOffice()
                 OpenCompany(hoId)
                 Try
                     Dim stop1 = Assert.ThrowsAny(Of Exception)(Sub() ProgramHost.ClickMenu("menuDownloadDataFromServer"))
                     Assert.Contains("l" & CuInfo.licNo & "_" & hoId & "_slipno", stop1.Message)
                 Finally
                     DropHeadOffice()
                 End Try
             End Sub)
    End Sub

    ''' <summary>
    ''' Accounts > Payment (a party to the bank) or Contra (a bank to a bank, when debit names a bank): the debit line first,
    ''' the bank's credit line second, each bank line with the cheque; saved. Returns the voucher's number.
    ''' </summary>
    Private Shared Function BankVoucher(debit As String, bank As String, cheque As String, amount As String) As Object
        Dim contra = debit.EndsWith(" BANK")
        ProgramHost.ClickMenu(If(contra, "menuContra", "menupayment"))
        Dim v = newVchForm(VFindex)
        ProgramHost.PressKey(v.txtDate, Keys.Enter)
        ProgramHost.TypeKey(v.txtVchNo, ChrW(13))
        For Each line In {({"Dr", debit, If(contra, "C1", "D31"), If(contra, "BANK ACCOUNTS", "SUNDRY CREDITORS (SUPPLIERS)")}), ({"Cr", bank, "C1", "BANK ACCOUNTS"})}
            JobsAccountsTests.EnterLine(v, line(0), line(1), line(2), line(3), amount)
            If line(2) = "C1" Then
                v.txtCheque.Text = cheque
                ProgramHost.PressKey(v.txtCheque, Keys.Enter)
                ProgramHost.PressKey(v.txtBankName, Keys.Enter)
                ProgramHost.PressKey(v.txtBankBranch, Keys.Enter)
            End If
        Next
        ProgramHost.TypeKey(v.txtRemark1, ChrW(13))
        ProgramHost.PressKey(v.txtRemark2, Keys.Enter)
        v.btnSaveYes.PerformClick()
        ProgramHost.WaitFor(Function() CInt(JetTestDb.Scalar(connectionString, "select count(*) from vouchers where chqno=?", cheque)) = 2, "the saved cheque", 30)
        If v.panelPrint.Visible Then ProgramHost.PressKey(v.btnPrintNo, Keys.Escape)
        ProgramHost.PressKey(v.txtDate, Keys.Escape)
        Return JetTestDb.Scalar(connectionString, "select voucher from vouchers where chqno=?", cheque)
    End Function

    ''' <summary>Account Books > Bank Reconciliation: the bank, the period accepted; Enter on the voucher's row, the clearing date, Enter.</summary>
    Private Shared Sub Reconcile(bank As String, vch As Object, cleared As String)
        ProgramHost.ClickMenu("menuBankReconciliation")
        Dim al = newAllLedgerForm(alIndex)
        JobsMastersTests.SeekRow(al.DGV, "lname", bank)
        ProgramHost.PressKey(al.DGV, Keys.Enter)
        newSelectPeriodForm(spIndex).btnAccept.PerformClick()
        Dim f = newSingleLedgerDisplayForm(slIndex)
        Dim row = f.DGV.Rows.Cast(Of DataGridViewRow).Single(Function(r) Val(CStr(r.Cells("colVoucher").Value)) = CDbl(vch)).Cells("colDate")
        f.DGV.CurrentCell = row
        ProgramHost.PressKey(f.DGV, Keys.Enter)
        ' Mono's grid moves to the next row after the Enter (README, still open): back to the voucher's row.
        f.DGV.CurrentCell = row
        f.TxtRecDate.Text = cleared
        ProgramHost.PressKey(f.TxtRecDate, Keys.Enter)
        ProgramHost.PressKey(f.DGV, Keys.Escape)
        al.Close()
        alIndex -= 1
        ProgramHost.Forms.mainform.Enabled = True
    End Sub

    ' Utilities > Upload Data to Server after Account Books > Bank Reconciliation: a payment (the party's line first, the
    ' bank's second) whose cheque is reconciled, and a contra from one bank to another whose two lines are reconciled on
    ' two days. Each bank line reaches the server with its own clearing date, the other lines with none, each line once.
    <Fact>
    Public Sub ReconciledBankLines_ReachTheServerWithTheirOwnClearingDates()
        Dim payment, contra As Object
        Dim today = Format(Date.Today, "dd-MM-yyyy"), tomorrow = Format(Date.Today.AddDays(1), "dd-MM-yyyy")
        ProgramHost.RunDayFirst(
            Sub()
                For Each bank In {"W30 BANK", "W30 FROM BANK", "W30 TO BANK"}
                    JobsMastersTests.AddLedger(bank, "BANK ACCOUNTS")
                Next
                payment = BankVoucher("W30 SUPPLIER", "W30 BANK", "300001", "800")
                Reconcile("W30 BANK", payment, today)
                contra = BankVoucher("W30 TO BANK", "W30 FROM BANK", "300002", "500")
                Reconcile("W30 TO BANK", contra, today)
                Reconcile("W30 FROM BANK", contra, tomorrow)
            End Sub)
        Sync(Sub(f) f.txtInventory.Focus(),
             Sub()
                 Dim lines = Function(vch As Object) JetTestDb.Table(Server, "select cd, rdate from " & Pre() & "vouchers where voucher=? order by eno", vch).Rows.Cast(Of DataRow).Select(Function(r) r("cd") & "|" & r("rdate"))
                 Assert.Equal({"Dr|", "Cr|" & today, "Dr|" & today, "Cr|" & tomorrow}, lines(payment).Concat(lines(contra)).ToArray())
             End Sub)
    End Sub

    ' Utilities > Upload Data to Server after a voucher is modified: payment A, then payment B numbered 90<A> (the
    ' voucher counter as a company's later entries leave it; with A = 12, B = 9012), then A reopened from the bank book,
    ' Modify, Enter through it and saved (its lines written again, after B's). The sync sends both in one batch and
    ' marks both vouchers' lines sent (syncs Y), A's too.
    <Fact>
    Public Sub AVoucherModifiedAfterOneWhoseNumberHoldsIts_IsMarkedSent()
        Dim a, b As Object
        ProgramHost.RunDayFirst(
            Sub()
                Dim days = UserPower.AccountsMenu.PaymentDays
                UserPower.AccountsMenu.PaymentDays = "999"
                Try
                    JobsMastersTests.AddLedger("W31 BANK", "BANK ACCOUNTS")
                    a = BankVoucher("W30 SUPPLIER", "W31 BANK", "310001", "100")
                    JetTestDb.Run(connectionString, "update slipno set voucher=? where srno=1", CDbl("90" & CStr(a)))
                    b = BankVoucher("W30 SUPPLIER", "W31 BANK", "310002", "200")
                    Assert.Equal("90" & CStr(a), CStr(b))
                    ' The bank book: W31 BANK, Enter, the period accepted; Enter on A's line, then Modify.
                    ProgramHost.ClickMenu("menucashbankbook")
                    Dim al = newAllLedgerForm(alIndex)
                    JobsMastersTests.SeekRow(al.DGV, "lname", "W31 BANK")
                    ProgramHost.PressKey(al.DGV, Keys.Enter)
                    newSelectPeriodForm(spIndex).btnAccept.PerformClick()
                    Dim ledger = newSingleLedgerDisplayForm(slIndex)
                    ledger.DGV.CurrentCell = ledger.DGV.Rows.Cast(Of DataGridViewRow).Single(Function(r) Val(CStr(r.Cells("colVoucher").Value)) = CDbl(a)).Cells("colDate")
                    ProgramHost.PressKey(ledger.DGV, Keys.Enter)
                    Dim v = newVchForm(VFindex)
                    v.btnModify.PerformClick()
                    ProgramHost.PressKey(v.txtDate, Keys.Enter)
                    ProgramHost.PressKey(v.txtVchType, Keys.Enter)
                    ProgramHost.TypeKey(v.txtVchNo, ChrW(13))
                    ' Both lines passed with Enter, then the cheque's boxes and the remarks.
                    ProgramHost.PressKey(v.txtCD, Keys.Enter)
                    ProgramHost.TypeKey(v.txtParty, ChrW(13))
                    ProgramHost.TypeKey(v.txtDebit, ChrW(13))
                    ProgramHost.PressKey(v.txtCD, Keys.Enter)
                    ProgramHost.TypeKey(v.txtParty, ChrW(13))
                    ProgramHost.TypeKey(v.txtCredit, ChrW(13))
                    ProgramHost.PressKey(v.txtCheque, Keys.Enter)
                    ProgramHost.PressKey(v.txtBankName, Keys.Enter)
                    ProgramHost.PressKey(v.txtBankBranch, Keys.Enter)
                    ProgramHost.TypeKey(v.txtRemark1, ChrW(13))
                    ProgramHost.PressKey(v.txtRemark2, Keys.Enter)
                    Assert.True(v.panelSave.Visible)
                    v.btnSaveYes.PerformClick()
                    ProgramHost.WaitFor(Function() CInt(JetTestDb.Scalar(connectionString, "select count(*) from vouchers where voucher=? and mdt<>''", a)) = 2, "the modified voucher", 30)
                    ' Its lines now follow B's, in the order the sync reads them (select * from vouchers).
                    Assert.Equal({CStr(b), CStr(a)}, JetTestDb.Table(connectionString, "select * from vouchers where chqno like '3100%'").Rows.Cast(Of DataRow).Select(Function(r) CStr(r("voucher"))).Distinct().ToArray())
                    If v.panelPrint.Visible Then ProgramHost.PressKey(v.btnPrintNo, Keys.Escape)
                    If v.Visible Then ProgramHost.PressKey(v.txtDate, Keys.Escape)
                    al.Close()
                    alIndex -= 1
                Finally
                    UserPower.AccountsMenu.PaymentDays = days
                    ProgramHost.Forms.mainform.Enabled = True
                End Try
            End Sub)
        Sync(Sub(f) f.txtInventory.Focus(),
             Sub()
                 Dim syncs = Function(vch As Object) String.Join("", JetTestDb.Table(connectionString, "select syncs from vouchers where voucher=?", vch).Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))))
                 Assert.Equal({"YY", "YY"}, {syncs(b), syncs(a)})
             End Sub)
    End Sub

    ' ---- Branch Connect & Sync (SetUps > Software Control > Connect && Sync): the branch's day file goes up by explicit
    ' FTPS to ftp://sync.example/<foldersync>/ and the head office fetches it from https://sync.example/<foldersync>/. That host
    ' is written in the code (a name that reaches nowhere); the tests map it to the local stand-in stubs/SyncFtp through
    ' WebRequest.RegisterPrefix, so the program's own FtpWebRequest and DownloadFile calls run unchanged.

    Private Shared ftpPort, webPort As Integer
    Friend Shared hoId As String

    Private Class ToStandIn
        Implements Net.IWebRequestCreate
        Public Function Create(uri As Uri) As Net.WebRequest Implements Net.IWebRequestCreate.Create
            Dim local = If(uri.Scheme = "ftp", "ftp://127.0.0.1:" & ftpPort, "http://127.0.0.1:" & webPort)
            Return Net.WebRequest.Create(New Uri(New Uri(local), uri.PathAndQuery))
        End Function
    End Class

    ''' <summary>What the start runs for a company (its details, year, Registration up to the refusing licence check), then the check's pass.</summary>
    Friend Shared Sub OpenCompany(id As String)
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

    ''' <summary>The head office "T2 HEAD OFFICE", made as a new company is made (company list F2, the fields, saveform's Yes, its structure).</summary>
    Friend Shared Sub MakeHeadOffice()
        Load_CompanyTables()
        ProgramHost.Forms.companyform.Show()
        With ProgramHost.Forms.newcompanyform
            .CheckComp = "new"
            .Show()
            .txtName.Text = "T2 HEAD OFFICE" : .txtShort.Text = "T2HO" : .txtAdd.Text = "2 MAIN ROAD"
            .txtCity.Text = "PUNE" : .txtPin.Text = "411001" : .txtState.Text = "27-MAHARASHTRA" : .txtJuri.Text = "PUNE"
            ProgramHost.PressKey(.txtTo, Keys.Enter)
        End With
        ProgramHost.Forms.saveform.saveb.PerformClick()
        ProgramHost.Forms.companyform.Hide()
        hoId = compid
        CompanyModule.Compdata()
        Setting = CaldaTro.Services.SettingsDataLoader.LoadSetups(connectionString)
        WavesSelfDoctor.Structure_Verification()
        ProgramHost.Forms.IndexUpdateForm.Close()
    End Sub

    ''' <summary>A01 open again, and the head office gone (the other classes' jobs, the POS login among them, know one company).</summary>
    Friend Shared Sub DropHeadOffice()
        JetTestDb.Run(connectionStringLogin, "delete from company where id=?", hoId)
        OpenCompany("A01")
        File.Delete(Path.Combine(My.Application.Info.DirectoryPath, "DATA", "hms-" & hoId & ".mdb"))
    End Sub

    <Fact>
    Public Sub BranchSyncSendsTheBranchBillToTheHeadOffice()
        Dim root = Path.Combine(My.Application.Info.DirectoryPath, "Temp", "w52-sync")
        If Directory.Exists(root) Then Directory.Delete(root, True)
        Directory.CreateDirectory(Path.Combine(root, "T2SYNC"))
        ' The stand-in's certificate, made for this run; Mono is told to trust it, no other.
        Dim certDir = Path.Combine(My.Application.Info.DirectoryPath, "Temp", "w52-cert")
        Directory.CreateDirectory(certDir)
        Dim cert = Path.Combine(certDir, "cert.pem"), key = Path.Combine(certDir, "key.pem")
        Dim psi As New ProcessStartInfo("openssl", "req -x509 -newkey rsa:2048 -nodes -days 2 -subj /CN=sync.example -keyout """ & key & """ -out """ & cert & """")
        psi.UseShellExecute = False : psi.RedirectStandardError = True
        Using p = Process.Start(psi)
            p.StandardError.ReadToEnd() : p.WaitForExit()
        End Using
        Dim ftp = StartStub(Path.Combine("SyncFtp", "syncftp_standin.py"), "--root """ & root & """ --cert """ & cert & """ --key """ & key & """")
        Dim ports = ftp.StandardOutput.ReadLine().Split(":"c)
        ftpPort = CInt(ports(2).Split("/"c)(0)) : webPort = CInt(ports(4).TrimEnd("/"c))
        Net.WebRequest.RegisterPrefix("ftp://sync.example/", New ToStandIn())
        Net.WebRequest.RegisterPrefix("https://sync.example/", New ToStandIn())
        Dim dayFile = Path.Combine(root, "T2SYNC", "TEST" & Format(Today, "dd_MM_yyyy") & ".wvs.gz")
        Dim own As New Security.Cryptography.X509Certificates.X509Certificate2(cert)
        Dim trust = Net.ServicePointManager.ServerCertificateValidationCallback
        Net.ServicePointManager.ServerCertificateValidationCallback = Function(sender, c, chain, errors) c IsNot Nothing AndAlso New Security.Cryptography.X509Certificates.X509Certificate2(c).Thumbprint = own.Thumbprint
        Try
            ProgramHost.RunDayFirst(
                Sub()
                    JobsReportsTests.MakeData()
                    MakeHeadOffice()
                    ' The sync folder of both and the head office's branch (the branch's short name), in the company rows.
                    JetTestDb.Run(connectionStringLogin, "update company set foldersync='T2SYNC', branchsync=? where id=? and type='ZZZZZ'", "", "A01")
                    JetTestDb.Run(connectionStringLogin, "update company set foldersync='T2SYNC', branchsync=? where id=? and type='ZZZZZ'", "TEST", hoId)
                    OpenCompany("A01")

                    ' The branch: No (select the period: today), Accept, then Cancel at "Start Import" (the head office maps).
                    ProgramHost.Dialogs.Clear()
                    ProgramHost.Answers.Enqueue(DialogResult.No)
                    ProgramHost.ClickMenu("menuConnectSync")
                    ProgramHost.Answers.Enqueue(DialogResult.Cancel)
                    newSelectPeriodForm(spIndex).btnAccept.PerformClick()
                    ProgramHost.WaitFor(Function() ProgramHost.Dialogs.Contains("M Error Found"), "the branch's reopening")
                    Assert.True(File.Exists(dayFile))
                    Assert.Equal("A", JetTestDb.Scalar(connectionString, "select transfer from mdis where vcn=? and type='S'", "JS1"))

                    ' The head office: Yes (sync now), OK at "Start Import from TEST", the party and item maps saved as shown.
                    OpenCompany(hoId)
                    ProgramHost.ClickMenu("menuConnectSync")
                    Assert.Contains("Start Import from TEST.???", ProgramHost.Dialogs)
                    ProgramHost.Forms.MapPartyForm.btnSave.PerformClick()
                    ProgramHost.Forms.MapItemForm.btnSave.PerformClick()
                    ProgramHost.WaitFor(Function() Not Directory.GetFiles(Path.Combine(My.Application.Info.DirectoryPath, "Temp"), "waves*.wvs.gz").Any(), "the import", 120)
                    ' The bill under the head office's own voucher number, its party made from the branch's, and its posting.
                    Dim bill = JetTestDb.Table(connectionString, "select m.voucher, m.final, m.codep, l.lname from mdis m, ledgername l where m.vcn=? and m.type='S' and l.id=m.codep", "JS1")
                    Assert.Equal(630.0, CDbl(bill.Rows(0)("final")))
                    Assert.Equal("J RAM TRADERS", bill.Rows(0)("lname"))
                    Assert.Equal(630.0, CDbl(JetTestDb.Scalar(connectionString, "select debit from vouchers where voucher=? and pcode=?", bill.Rows(0)("voucher"), bill.Rows(0)("codep"))))
                End Sub)
        Finally
            ProgramHost.RunDayFirst(Sub()
                                        JetTestDb.Run(connectionStringLogin, "update company set foldersync='', branchsync='' where id='A01' and type='ZZZZZ'")
                                        DropHeadOffice()
                                    End Sub)
            ftp.Kill() : ftp.WaitForExit()
            Net.ServicePointManager.ServerCertificateValidationCallback = trust
        End Try
    End Sub

    ' Utilities > Online Customer Setup, just behind its add-on check (refused: the syncApp add-on is not bought),
    ' the list opened as the pass branch opens it: Enter on a customer, Activate makes the app login on the service,
    ' which the list shows Live when opened again, and Utilities > Customer Log Book lists.
    <Fact>
    Public Sub ACustomersAppLoginIsMadeAndListed()
        ProgramHost.RunDayFirst(
            Sub()
                CreateLedger("T2 APP SHOP", "4 MG ROAD", "", "", "C6", "AcName", "PUNE", "9800000072")
                ProgramHost.Dialogs.Clear()
                ProgramHost.ClickMenu("menuOnlineCustomerSetup")
                Assert.Contains("Purchase Required for this AddOn", ProgramHost.Dialogs.FirstOrDefault())
                Dim f = ProgramHost.Forms.WavesOnlineCustomersForm
                Dim open = Sub()
                               ProgramHost.Forms.mainform.Enabled = False
                               unloadframe()
                               f.meLoadFrom = ProgramHost.Forms.mainform : f.meLoadFor = "customer" : f.myCustCount = 5
                               f.getCustomers()
                               f.Show()
                               f.DGV.Focus()
                           End Sub
                open()
                JobsMastersTests.SeekRow(f.DGV, "lname", "T2 APP SHOP")
                ProgramHost.PressKey(f.DGV, Keys.Enter)
                ' Mono's grid moves to the next row after the Enter its KeyDown handled (README, still open); .NET stays.
                JobsMastersTests.SeekRow(f.DGV, "lname", "T2 APP SHOP")
                f.BtnActivate.PerformClick()
                ' Live goes first in the list (sorted by status).
                Assert.Equal("T2 APP SHOP", f.DGV("lname", 0).Value)
                Assert.Equal("Live", f.DGV("sts", 0).Value)
                f.btnSaveQuit.PerformClick()
                open()
                Assert.Equal("T2 APP SHOP", f.DGV("lname", 0).Value)
                Assert.Equal("Live", f.DGV("sts", 0).Value)
                f.btnSaveQuit.PerformClick()
                ProgramHost.ClickMenu("menuCustomerLoginDetails")
                Dim log = ProgramHost.Forms.CustomerOnlineLogBookForm
                Dim values = log.DGV.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("value").Value & "")).ToList()
                Assert.Contains("T2 APP SHOP", values)
                Assert.Contains("9800000072", values)
                ProgramHost.PressKey(log.DGV, Keys.Escape)
                Assert.True(ProgramHost.Forms.mainform.Enabled)
            End Sub)
    End Sub

    ' Utilities > Online Customer Setup (opened as in the test above), F1 and Save Yes with no row marked for the list:
    ' the app customers kept in order_Customer, which the sync sends, stay.
    <Fact>
    Public Sub SavingTheCustomerList_KeepsTheAppCustomers()
        ProgramHost.RunDayFirst(
            Sub()
                JetTestDb.Run(connectionString, "insert into order_Customer (status, id, lname, mobile, accType, syncs) values ('ACTIVE', 'T4', 'T4 APP SHOP', '9800000074', 'RETAILER', 'Y')")
                Try
                    Dim f = ProgramHost.Forms.WavesOnlineCustomersForm
                    ProgramHost.Forms.mainform.Enabled = False
                    unloadframe()
                    f.meLoadFrom = ProgramHost.Forms.mainform : f.meLoadFor = "customer" : f.myCustCount = 5
                    f.getCustomers()
                    f.Show()
                    f.DGV.Focus()
                    ProgramHost.PressKey(f.DGV, Keys.F1)
                    f.btnSaveYes.PerformClick()
                    Assert.Equal(1, CInt(JetTestDb.Scalar(connectionString, "select count(*) from order_Customer where id=?", "T4")))
                    Assert.True(ProgramHost.Forms.mainform.Enabled)
                Finally
                    JetTestDb.Run(connectionString, "delete from order_Customer where id=?", "T4")
                End Try
            End Sub)
    End Sub

    ' Wine Reports > Import Purchase: IEMS. The excise system's bill for this shop (its "evsano_purchase" list, which
    ' nothing in the programs fills; its supplier is the depot, named as the import maps it) is listed for its day, marked and downloaded: the supplier and the brand mapped
    ' (ledger and item lists, Enter; the salesman left unmapped), and the purchase bill is written. The shop code is typed into the menu's input box.
    <Fact>
    Public Sub AnIemsPurchaseIsImportedWithItsItemMapped()
        Dim dataDir = Path.Combine(My.Application.Info.DirectoryPath, "Temp", "s4-appLoginSer")
        Dim service As Process = Nothing
        Dim oldUrl = WelsaVel.My.MySettings.Default("Waves_appLoginSer_appLoginSer1")
        Try
            ProgramHost.RunDayFirst(
                Sub()
                    JobsReportsTests.MakeData()
                    JobsMastersTests.AddLedger("S4 EXCISE DEPOT", "SUNDRY CREDITORS", Sub(a) a.txtCity.Text = "PUNE")
                    CreateItem("S4 RUM 750", "S4 RUM 750", 600, 550, 500, "", 0, "S4 GROUP")
                    DataTable_Items(0, "")
                    ' Off today and the year's first day (the report jobs' tests total those days).
                    Dim billDay = CDate(financialyearfrom).AddDays(If(Today = CDate(financialyearfrom).AddDays(1), 2, 1))
                    If Directory.Exists(dataDir) Then Directory.Delete(dataDir, True)
                    JobsImportTests.PutDoc(dataDir, "evsano_purchase", "S4SHOP", "{""Invoice_No"":""S4IEMS1"",""Invoice_Date"":""" & Format(billDay, "yyyy-MM-dd") &
                        """,""Invoice_Amount"":""6000"",""brand_code"":""S4B750"",""brand_Name"":""S4 IEMS RUM"",""partyName"":""EVSANO (DEFAULT)"",""partycity"":"""",""partyBranch"":"""",""status"":""no"",""batch"":""750"",""qty_in_btl"":""12"",""mrp"":""500""}")
                    Dim url As String = Nothing
                    service = ProgramHost.StartWebStandIn(dataDir, url)
                    WelsaVel.My.MySettings.Default("Waves_appLoginSer_appLoginSer1") = url
                    ProgramHost.Dialogs.Clear()

                    AnswerInputBox("S4SHOP")
                    ProgramHost.ClickMenu("menuImportPurchaseEVSANO")
                    Assert.Equal("S4SHOP", Setting.ShopCode)
                    Dim f = ProgramHost.Forms.SaleImportForm
                    f.txtDateFrom.Text = Format(billDay, "dd-MM-yyyy")
                    f.btnAccept.PerformClick()
                    JobsMastersTests.SeekRow(f.DGV, "orderno", "S4IEMS1")
                    f.DGV.CurrentCell = f.DGV.Rows(f.DGV.CurrentRow.Index).Cells("check")
                    ProgramHost.TypeKey(f.DGV, "+"c)
                    f.btnDownloadOrder.PerformClick()
                    ProgramHost.PressKey(ProgramHost.Forms.MapPartyForm.DGV, Keys.Enter)
                    JobsMastersTests.SeekRow(newLedgerForm(ledIndex).DGV, "lname", "S4 EXCISE DEPOT")
                    ProgramHost.PressKey(newLedgerForm(ledIndex).DGV, Keys.Enter)
                    ProgramHost.Forms.MapPartyForm.btnSave.PerformClick()
                    ProgramHost.Forms.MapMrForm.btnSave.PerformClick()
                    ProgramHost.PressKey(ProgramHost.Forms.MapItemForm.DGV, Keys.Enter)
                    JobsMastersTests.SeekRow(newItemListForm(ifIndex).DGV, "billname", "S4 RUM 750")
                    ProgramHost.PressKey(newItemListForm(ifIndex).DGV, Keys.Enter)
                    ProgramHost.Forms.MapItemForm.btnSave.PerformClick()
                    ProgramHost.WaitFor(Function() f.Enabled AndAlso Not ProgramHost.Forms.pleasewaitform.Visible, "the purchase's import", 120)
                    ProgramHost.PressKey(f.DGV, Keys.Escape)

                    Assert.Equal("S4B750", JetTestDb.Scalar(connectionString, "select mapitemcname from mapitem where mapitemname=?", "S4 IEMS RUM"))
                    Dim line = JetTestDb.Table(connectionString, "select l.lname, i.billname, d.qty from mdis m, dis d, ledgername l, items i where d.unid=m.unid and l.id=m.codep and i.code=d.code and m.type='P' and m.vcn=?", "S4IEMS1")
                    Assert.Equal(1, line.Rows.Count)
                    Assert.Equal("S4 EXCISE DEPOT", line.Rows(0)("lname"))
                    Assert.Equal("S4 RUM 750", line.Rows(0)("billname"))
                    Assert.Equal(12.0, CDbl(line.Rows(0)("qty")))

                    ' Wine Reports > Update MRP: the excise system's new MRP of the brand (its "evsano_mrp" list) is listed.
                    JobsImportTests.PutDoc(dataDir, "evsano_mrp", "S4SHOP", "{""Code"":" & JetTestDb.Scalar(connectionString, "select code from items where billname=?", "S4 RUM 750").ToString() &
                        ",""Billname"":""S4 RUM 750"",""Batchno"":""750"",""Mrp"":650,""Mrpold"":600,""Rate"":500,""Groupname"":""S4 GROUP""}")
                    ProgramHost.ClickMenu("MenuUpdateMRPfromEVSANO")
                    Dim u = ProgramHost.Forms.WineStoreMrpUpdateForm
                    ProgramHost.WaitFor(Function() u.DGV.Rows.Count > 0 OrElse ProgramHost.Dialogs.Count > 0, "the new MRP list")
                    Assert.Equal("S4 RUM 750", u.DGV("Billname", 0).Value)
                    Assert.Equal(650.0, CDbl(u.DGV("Mrp", 0).Value))
                    Assert.Equal(600.0, CDbl(u.DGV("Mrpold", 0).Value))
                    ProgramHost.PressKey(u.DGV, Keys.Escape)
                    Assert.True(ProgramHost.Forms.mainform.Enabled)
                End Sub)
        Finally
            WelsaVel.My.MySettings.Default("Waves_appLoginSer_appLoginSer1") = oldUrl
            ProgramHost.Run(Sub()
                                JetTestDb.Run(connectionString, "update slipno set footi1='' where srno=2")
                                Setting.ShopCode = ""
                            End Sub)
            If service IsNot Nothing Then service.Kill() : service.WaitForExit()
        End Try
    End Sub

    ' Wine Reports > Update MRP from: IEMS when the excise system has no new MRP for the shop (the program's own
    ' service stand-in holds no "evsano_mrp" list, so it answers "[]"); the shop code is typed into the menu's input
    ' box. The screen opens with an empty grid under its own headings, and Esc goes back to the main window.
    <Fact>
    Public Sub UpdateMrpWithNoNewMrp_OpensAnEmptyList()
        Try
            ProgramHost.RunDayFirst(
                Sub()
                    ProgramHost.Dialogs.Clear()
                    AnswerInputBox("M6SHOP")
                    ProgramHost.ClickMenu("MenuUpdateMRPfromEVSANO")
                    Assert.Equal("M6SHOP", Setting.ShopCode)
                    Dim u = ProgramHost.Forms.WineStoreMrpUpdateForm
                    ProgramHost.WaitFor(Function() u.DGV.DataSource IsNot Nothing OrElse ProgramHost.Dialogs.Count > 0, "the new MRP list")
                    Assert.True(ProgramHost.Dialogs.Count = 0, String.Join(" | ", ProgramHost.Dialogs.Select(Function(d) d.Split(ChrW(10))(0))))
                    Assert.True(u.Visible)
                    Assert.Equal(0, u.DGV.Rows.Count)
                    Assert.Equal("Product Name", u.DGV.Columns("Billname").HeaderText)
                    ProgramHost.PressKey(u.DGV, Keys.Escape)
                    Assert.True(ProgramHost.Forms.mainform.Enabled)
                End Sub)
        Finally
            ProgramHost.Run(Sub()
                                JetTestDb.Run(connectionString, "update slipno set footi1='' where srno=2")
                                Setting.ShopCode = ""
                            End Sub)
        End Try
    End Sub

    ''' <summary>Answers the next input box (a modal form with a text box) as the user does: types the text, then OK.</summary>
    Friend Shared Sub AnswerInputBox(text As String)
        Dim t As New Windows.Forms.Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               Dim f = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Visible AndAlso x.Modal AndAlso x.Controls.OfType(Of TextBox)().Any())
                               If f Is Nothing Then Return
                               t.Stop()
                               t.Dispose()
                               f.Controls.OfType(Of TextBox)().First().Text = text
                               f.Controls.OfType(Of Button)().First(Function(b) b.Text.Replace("&", "") = "OK").PerformClick()
                           End Sub
        t.Start()
    End Sub

    ' Sales Order > General Accounts (ImportOrderForm) on the app's database that COMPDATAORDER.TXT names (a SQL Server
    ' catalog of the OleDb stand-in, where the app keeps its customers' payments): the payment's line, F2, its amount
    ' and Enter, the customer mapped (ledger list, Enter), and the receipt voucher the screen opens is saved with its cash line.
    <Fact>
    Public Sub AnAppPaymentIsSavedAsAReceiptVoucher()
        Dim setting = Path.Combine(My.Application.Info.DirectoryPath, "COMPDATAORDER.TXT")
        Try
            ProgramHost.RunDayFirst(
                Sub()
                    JobsReportsTests.MakeData()
                    JobsMastersTests.AddLedger("G5 APP CUSTOMER", "SUNDRY DEBTORS", Sub(a) a.txtCity.Text = "PUNE")
                    Dim app = "Provider=SQLOLEDB;Data Source=127.0.0.1;Initial Catalog=G5APP;uid=g5;password=g5"
                    Directory.CreateDirectory(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SqlServer"))
                    File.Delete(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SqlServer", "G5APP.db"))
                    JetTestDb.Run(app.Replace("G5APP", "master"), "create database G5APP")
                    For Each q In {"create table general_accounts (gaid int, entry_date datetime, cust_name varchar(50), cust_add varchar(50), cust_city varchar(50), advance_amt float, mode varchar(20), bank_details varchar(50), status varchar(1))",
                                   "create table general_accounts_sub (gaid int, entry_date datetime, gtype varchar(20), gno varchar(20), advance_amt float, mode varchar(20), remarks varchar(50))",
                                   "insert into general_accounts values (1, '" & Format(Today, "yyyy-MM-dd") & "', 'G5 APP SHOP', '', 'PUNE', 500, 'CASH', '', 'N')",
                                   "insert into general_accounts_sub values (1, '" & Format(Today, "yyyy-MM-dd") & "', 'PAYMENT', 'G5P1', 500, 'CASH', 'FROM APP')"}
                        JetTestDb.Run(app, q)
                    Next
                    File.WriteAllLines(setting, {"127.0.0.1", "G5APP", "g5", "g5", "APP"})
                    ImportDataSetting()
                    ProgramHost.Dialogs.Clear()

                    ProgramHost.ClickMenu("menuGeneralAccounts")
                    Dim f = ProgramHost.Forms.ImportOrderForm
                    f.DGV_Accounts.CurrentCell = f.DGV_Accounts("lname", 1)
                    ProgramHost.PressKey(f.DGV_Accounts, Keys.F2)
                    Assert.Equal("500.00", f.txtAmount.Text)
                    ' Escape in the amount box gives the payment lines back; F2 again.
                    ProgramHost.PressKey(f.txtAmount, Keys.Escape)
                    Assert.True(f.DGV_Accounts.Enabled)
                    ProgramHost.PressKey(f.DGV_Accounts, Keys.F2)
                    ProgramHost.PressKey(f.txtAmount, Keys.Enter)
                    ProgramHost.PressKey(ProgramHost.Forms.MapPartyForm.DGV, Keys.Enter)
                    JobsMastersTests.SeekRow(newLedgerForm(ledIndex).DGV, "lname", "G5 APP CUSTOMER")
                    ProgramHost.PressKey(newLedgerForm(ledIndex).DGV, Keys.Enter)
                    ProgramHost.Forms.MapPartyForm.btnSave.PerformClick()
                    Dim v = newVchForm(VFindex)
                    Assert.Equal("RECEIPT", v.meVoucherBook)
                    JobsAccountsTests.EnterLine(v, "Dr", "CASH", "C2", "CASH IN HAND", "500")
                    ProgramHost.TypeKey(v.txtRemark1, ChrW(13))
                    ProgramHost.PressKey(v.txtRemark2, Keys.Enter)
                    v.btnSaveYes.PerformClick()
                    Dim party = JetTestDb.Scalar(connectionString, "select id from ledgername where lname=?", "G5 APP CUSTOMER")
                    ProgramHost.WaitFor(Function() CInt(JetTestDb.Scalar(connectionString, "select count(*) from vouchers where book='R' and pcode=?", party)) > 0, "the receipt", 30)
                    Assert.Equal(500.0, CDbl(JetTestDb.Scalar(connectionString, "select sum(credit) from vouchers where book='R' and pcode=?", party)))
                    Assert.Equal(500.0, CDbl(JetTestDb.Scalar(connectionString, "select sum(v.debit) from vouchers v, ledgername l where l.id=v.pcode and l.lname='CASH' and v.voucher in (select voucher from vouchers where book='R' and pcode=?)", party)))
                    If v.Visible Then v.Close()
                    ProgramHost.PressKey(f.DGV_Accounts, Keys.Escape)
                    Assert.True(ProgramHost.Forms.mainform.Enabled)
                End Sub)
        Finally
            File.Delete(setting)
            ProgramHost.Run(AddressOf ImportDataSetting)
        End Try
    End Sub


    ' ImportOrderForm's order list on the local database (no COMPDATAORDER.TXT): the confirmed, uncancelled order is
    ' listed, the delivered one is not.
    <Fact>
    Public Sub TheLocalOrderListShowsTheConfirmedOrder()
        ProgramHost.RunDayFirst(
            Sub()
                JetTestDb.Run(connectionString, "create table F_order_master (ono int, order_no varchar(20), order_date datetime, customer_name varchar(50), address varchar(50), city varchar(50), offer_price float, PAYMENT_REC float, ADV_AMOUNT float, due_days int, employee_name varchar(50), order_status varchar(5), IS_CANCEL varchar(5))")
                Try
                    For Each o In {({"1", "G6 SHOP", "C"}), ({"2", "G6 DELIVERED", "D"})}
                        JetTestDb.Run(connectionString, "insert into F_order_master values (?, ?, ?, ?, '', 'PUNE', 100, 0, 0, 0, '', ?, 'N')", CInt(o(0)), "G6" & o(0), Today, o(1), o(2))
                    Next
                    ProgramHost.Dialogs.Clear()
                    Dim f = ProgramHost.Forms.ImportOrderForm
                    f.meLoadAs = "order"
                    f.Show()
                    f.Load_DGV_Order()
                    Assert.Empty(ProgramHost.Dialogs)
                    Assert.Equal({"G6 SHOP"}, f.DGV.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("lname").Value)).ToArray())
                    f.Close()
                Finally
                    JetTestDb.Run(connectionString, "drop table F_order_master")
                End Try
            End Sub)
    End Sub

    ''' <summary>What the app does on the service: runs its statements (joined by ;;del;;) on the licence's server database.</summary>
    Private Shared Function AppDay() As Date
        Return CDate(financialyearfrom).AddDays(If(Today = CDate(financialyearfrom).AddDays(1), 2, 1))
    End Function

    Private Shared Sub AppSends(query As String)
        Assert.Equal("Submited Succesfuly!", New appLoginSer.appLoginSer1().UploadDataToServer_QueryExecution("127.0.0.1", Catalog, "w30", "w30", CuInfo.licNo, compid, query))
    End Sub

    ' Accounts > Import RECEIPT from App (JobImportExportForm). A receipt the app put on the licence's server database
    ' (its ordervouchers, which the sync made) is listed, marked with +, and Import saves it as a receipt voucher.
    ' The app's entries are dated off today (the branch sync sends today's bills) and off the year's first day.
    <Fact>
    Public Sub AnAppReceiptIsImportedAsAReceiptVoucher()
        Sync(Sub(f) f.txtInventory.Focus(),
             Sub()
                 LorbeVik.LedgerModule.DataTable_Ledgers()
                 Dim party = JetTestDb.Scalar(connectionString, "select id from ledgername where lname=?", "W30 SYNC PARTY").ToString()
                 Dim cash = JetTestDb.Scalar(connectionString, "select id from ledgername where lname=?", "CASH").ToString()
                 Dim line = "insert into " & Pre() & "ordervouchers (voucher, eno, book, e_date, vchno, pcode, cd, debit, credit, syncs, remark, remark1) values (9501, {0}, 'R', '" & Format(AppDay(), "yyyy-MM-dd") & " 00:00:00', '', '{1}', '{2}', {3}, {4}, 'N', 'G5 FROM APP', '')"
                 AppSends(String.Format(line, 1, party, "Cr", 0, 500) & ";;del;;" & String.Format(line, 2, cash, "Dr", 500, 0))
                 ProgramHost.ClickMenu("menuImportReceiptFromApp")
                 Dim f = ProgramHost.Forms.JobImportExportForm
                 Assert.Equal(1, f.DGV.Rows.Count)
                 Assert.Equal("W30 SYNC PARTY", f.DGV("lname", 0).Value)
                 ProgramHost.TypeKey(f.DGV, "+"c)
                 f.btnImport.PerformClick()
                 ProgramHost.WaitFor(Function() f.Enabled AndAlso f.DGV.Rows.Count = 0, "the receipt's import", 120)
                 Dim v = JetTestDb.Scalar(connectionString, "select voucher from vouchers where book='R' and pcode=? and remark=?", party, "G5 FROM APP")
                 Assert.Equal(500.0, CDbl(JetTestDb.Scalar(connectionString, "select credit from vouchers where voucher=? and pcode=?", v, party)))
                 Assert.Equal(500.0, CDbl(JetTestDb.Scalar(connectionString, "select debit from vouchers where voucher=? and pcode=?", v, cash)))
                 Assert.Equal(AppDay(), CDate(JetTestDb.Scalar(connectionString, "select e_date from vouchers where voucher=? and pcode=?", v, party)))
                 Assert.Equal("Y", JetTestDb.Scalar(Server, "select syncs from " & Pre() & "ordervouchers where voucher=9501 and eno=1"))
                 f.btnExit.PerformClick()
                 Assert.True(ProgramHost.Forms.mainform.Enabled)
             End Sub)
    End Sub

    ' The app's challans and bills on the licence's server database (its ordermdis and orderdis, which the sync made),
    ' one of each kind, imported from their menu items through JobImportExportForm (the row marked with +, Import): Sale >
    ' Import Challan or Bills, Purchase > Import Purchase: APP, Import Sales Return: APP, Wine > Import and Upload, Jobs > Job
    ' Import (a job card, whose lens line has misc1 1).
    <Fact>
    Public Sub TheAppsChallansAndBillsAreImportedOneOfEachKind()
        Sync(Sub(f) f.txtInventory.Focus(),
             Sub()
                 LorbeVik.LedgerModule.DataTable_Ledgers()
                 DataTable_Items(0, "")
                 Dim party = JetTestDb.Scalar(connectionString, "select id from ledgername where lname=?", "W30 SYNC PARTY").ToString()
                 Dim kinds = {({"menuImportChallanOrBills", "S", "S2SALE1"}), ({"menuImportPurchaseApp", "P", "S2PUR1"}), ({"menuImportSalesReturnApp", "R", "S2RET1"}), ({"menuImportUploadWineStore", "S", "S2WINE1"}), ({"menuImportJob", "J", "S2JOB1"})}
                 Dim sends As New List(Of String)
                 For k = 0 To kinds.Length - 1
                     sends.Add(String.Format("insert into {0}ordermdis (voucher, type, challan, chdate, codep, account, uncheck, final, cash, gene1, gene2, gene3, godwon, mr, orn, remark1, remark2, remark3, remark4, odate, status, isuedate) values ({1}, '{2}', '{3}', '{4} 00:00:00', '{5}', 'N', 'N', 0, 0, '', '', '', '', '', '', '', '', '', '', '{4} 00:00:00', 'PENDING', '')",
                                           Pre(), 9601 + k, kinds(k)(1), kinds(k)(2), Format(AppDay(), "yyyy-MM-dd"), party))
                     sends.Add(String.Format("insert into {0}orderdis (voucher, code, qty, free, rate, batch, rem1, disc1, vcn, misc1, sph, cyl, axis, addd, dia, pack, mrp, ssta, tax) values ({1}, {2}, {3}, 0, 50, '', '', 0, '{4}', '1', '-1.00', '', '', '', '', 1, 150, 5, 'T')", Pre(), 9601 + k, JobsReportsTests.ItemCode, k + 2, kinds(k)(2)))
                 Next
                 ' The app's bill of the party's challans: its row has account Y, challan "-" and voucher 0.
                 sends.Add(String.Format("insert into {0}ordermdis (voucher, type, challan, chdate, codep, account, uncheck, final, cash) values (0, 'S', '-', '{1} 00:00:00', '{2}', 'Y', 'N', 0, 0)", Pre(), Format(AppDay(), "yyyy-MM-dd"), party))
                 AppSends(String.Join(";;del;;", sends))
                 For k = 0 To kinds.Length - 1
                     ProgramHost.ClickMenu(kinds(k)(0))
                     Dim f = ProgramHost.Forms.JobImportExportForm
                     JobsMastersTests.SeekRow(f.DGV, "challan", kinds(k)(2))
                     ProgramHost.TypeKey(f.DGV, "+"c)
                     f.btnImport.PerformClick()
                     ProgramHost.WaitFor(Function() f.Enabled, "the import of " & kinds(k)(2), 120)
                     Dim bill = JetTestDb.Table(connectionString, "select m.type, m.[date], m.chdate, d.code, d.qty from mdis m, dis d where d.voucher=m.voucher and d.qty>0 and (m.vcn=? or m.challan=?)", kinds(k)(2), kinds(k)(2))
                     Assert.True(1 = bill.Rows.Count, kinds(k)(2) & " saved: " & bill.Rows.Count & "; " & String.Join(" | ", ProgramHost.Dialogs))
                     Assert.Equal(kinds(k)(1), bill.Rows(0)("type"))
                     Assert.Equal(JobsReportsTests.ItemCode, CDbl(bill.Rows(0)("code")))
                     Assert.Equal(CDbl(k + 2), CDbl(bill.Rows(0)("qty")))
                     ' A challan's date is its chdate, a bill's its date.
                     Assert.Equal(AppDay(), CDate(If(IsDBNull(bill.Rows(0)("date")), bill.Rows(0)("chdate"), bill.Rows(0)("date"))))
                     Assert.Equal(If(k = 4, "Y", "D"), JetTestDb.Scalar(Server, "select uncheck from " & Pre() & "ordermdis where voucher=?", 9601 + k))
                     If k = 0 Then
                         ' Then the app's bill of the party's challans, with challans loaded into a new bill (Setting.LoadChallan
                         ' A): the challan's line is billed, the challan marked C on the server and the bill's row removed.
                         Dim old = Setting.LoadChallan
                         Setting.LoadChallan = "A"
                         Try
                             JobsMastersTests.SeekRow(f.DGV, "challan", "-")
                             ProgramHost.TypeKey(f.DGV, "+"c)
                             f.btnImport.PerformClick()
                             ProgramHost.WaitFor(Function() f.Enabled, "the app's bill", 120)
                         Finally
                             Setting.LoadChallan = old
                         End Try
                         Dim billed = JetTestDb.Table(connectionString, "select m.vcn, d.qty from mdis m, dis d where d.voucher=m.voucher and m.type='S' and m.codep=? and m.vcn is not null", party)
                         Assert.True(1 = billed.Rows.Count, "bills: " & billed.Rows.Count & "; " & String.Join(" | ", ProgramHost.Dialogs))
                         Assert.Equal(2.0, CDbl(billed.Rows(0)("qty")))
                         Assert.Equal("C", JetTestDb.Scalar(Server, "select account from " & Pre() & "ordermdis where voucher=9601"))
                         Assert.Equal(0, CInt(JetTestDb.Scalar(Server, "select count(*) from " & Pre() & "ordermdis where challan='-'")))
                     End If
                     f.btnExit.PerformClick()
                     Assert.True(ProgramHost.Forms.mainform.Enabled)
                 Next
             End Sub)
    End Sub

    ' Wine > Import and Upload lists the app's receipts beside its bills (mytype AR); Delete on one, answered Yes,
    ' takes the receipt off the licence's server database.
    <Fact>
    Public Sub AnAppReceiptIsDeletedFromTheServerByTheImportList()
        Sync(Sub(f) f.txtInventory.Focus(),
             Sub()
                 LorbeVik.LedgerModule.DataTable_Ledgers()
                 Dim party = JetTestDb.Scalar(connectionString, "select id from ledgername where lname=?", "W30 SYNC PARTY").ToString()
                 Dim cash = JetTestDb.Scalar(connectionString, "select id from ledgername where lname=?", "CASH").ToString()
                 Dim line = "insert into " & Pre() & "ordervouchers (voucher, eno, book, e_date, vchno, pcode, cd, debit, credit, syncs, remark, remark1) values (9701, {0}, 'R', '" & Format(AppDay(), "yyyy-MM-dd") & " 00:00:00', 'S3APP', '{1}', '{2}', {3}, {4}, 'N', 'S3 FROM APP', '')"
                 AppSends(String.Format(line, 1, party, "Cr", 0, 300) & ";;del;;" & String.Format(line, 2, cash, "Dr", 300, 0))
                 ProgramHost.ClickMenu("menuImportUploadWineStore")
                 Dim f = ProgramHost.Forms.JobImportExportForm
                 JobsMastersTests.SeekRow(f.DGV, "challan", "S3APP")
                 ProgramHost.PressKey(f.DGV, Keys.Delete)
                 Assert.Equal(0, CInt(JetTestDb.Scalar(Server, "select count(*) from " & Pre() & "ordervouchers where voucher=9701")))
                 f.btnExit.PerformClick()
                 Assert.True(ProgramHost.Forms.mainform.Enabled)
             End Sub)
    End Sub

End Class
