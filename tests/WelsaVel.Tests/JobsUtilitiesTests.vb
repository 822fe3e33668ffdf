Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports WelsaVel

' Jobs of groups S, T, U and V (imports, sync, maintenance utilities, setups), run from mainform's
' menu behind the licence check (ProgramHost). Work that rewrites the company runs on a copy of it.
<Collection("program")>
Public Class JobsUtilitiesTests

    ''' <summary>The file the next file/folder dialog is answered with (OK); Nothing answers Cancel.</summary>
    Friend Shared nextFile As String

    ''' <summary>Answers the program's Open/Folder dialogs (Mono's DialogForm) while work runs.</summary>
    Friend Shared Sub WithDialogs(work As Action)
        Dim timer As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   Dim formType = GetType(CommonDialog).GetNestedType("DialogForm", BindingFlags.NonPublic)
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                       If f.GetType() IsNot formType OrElse Not f.Visible Then Continue For
                                       Dim owner = formType.GetField("owner", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
                                       If TypeOf owner Is FileDialog AndAlso nextFile IsNot Nothing Then
                                           ' Mono draws the folder's picture thumbnails on a thread that holds a lock while it waits for this
                                           ' (the window) thread, and Open waits for that lock: the thumbnails are stopped on one tick and Open
                                           ' is pressed on a later one, each only while the lock is free.
                                           Dim flags = BindingFlags.NonPublic Or BindingFlags.Instance
                                           Dim view = GetType(FileDialog).GetField("mwfFileView", flags).GetValue(owner)
                                           Dim creator = view.GetType().GetField("thumbCreator", flags).GetValue(view)
                                           Dim gate = If(creator Is Nothing, New Object, creator.GetType().GetField("lockobject", flags).GetValue(creator))
                                           If Not Threading.Monitor.TryEnter(gate) Then Continue For
                                           Try
                                               If creator IsNot Nothing AndAlso Not CBool(creator.GetType().GetField("stopped", flags).GetValue(creator)) Then
                                                   creator.GetType().GetField("stopped", flags).SetValue(creator, True)
                                                   Continue For
                                               End If
                                               CType(GetType(FileDialog).GetField("fileNameComboBox", flags).GetValue(owner), ComboBox).Text = nextFile
                                               GetType(FileDialog).GetMethod("OnClickOpenSaveButton", flags).Invoke(owner, {Nothing, EventArgs.Empty})
                                           Finally
                                               Threading.Monitor.Exit(gate)
                                           End Try
                                       Else
                                           f.DialogResult = DialogResult.Cancel
                                       End If
                                   Next
                               End Sub
        timer.Start()
        Try
            work()
        Finally
            timer.Stop() : timer.Dispose()
        End Try
    End Sub

    Private Shared Function Scalar(cs As String, sql As String) As Object
        Return JetTestDb.Scalar(cs, sql)
    End Function

    Private Shared Sub Execute(cs As String, sql As String, ParamArray values As Object())
        JetTestDb.Run(cs, sql, values)
    End Sub

    ' Direct Command runs the typed SQL on the company and lists a SELECT's rows; with that one command
    ' in the history, Down in the emptied command box brings it back (row 0, not a missing row 1).
    <Fact>
    Public Sub DirectCommand_RunsTheTypedSqlOnTheCompany()
        ProgramHost.Run(Sub()
                            ProgramHost.ClickMenu("DirectCommandToolStripMenuItem")
                            Dim f = ProgramHost.Forms.DirectCommandForm
                            f.txtCommand.Text = "SELECT parnam FROM acgroup WHERE parnam='SUNDRY DEBTORS'"
                            ProgramHost.PressKey(f.txtCommand, Keys.Enter)
                            Dim dt = CType(f.DGV1.DataSource, DataTable)
                            Assert.Equal(1, dt.Rows.Count)
                            Assert.Equal("SELECT parnam FROM acgroup WHERE parnam='SUNDRY DEBTORS'", f.DGV.Item("command", 0).Value)
                            ProgramHost.PressKey(f.DGV1, Keys.Escape)
                            f.txtCommand.Text = ""
                            ProgramHost.PressKey(f.txtCommand, Keys.Down)
                            Assert.Equal("SELECT parnam FROM acgroup WHERE parnam='SUNDRY DEBTORS'", f.txtCommand.Text)
                            ProgramHost.PressKey(f.txtCommand, Keys.Escape)
                            Assert.True(ProgramHost.Forms.mainform.Enabled)
                            Assert.True(ProgramHost.Forms.MainMdi.Enabled, "MainMdi")
                        End Sub)
    End Sub

    ' The calculator opened with F12 from a bill's field works out the typed expression and puts
    ' the result into that field on Enter.
    <Fact>
    Public Sub Calculator_PutsTheExpressionsValueIntoTheBillField()
        ProgramHost.Run(Sub()
                            ProgramHost.ClickMenu("newPurchaseMenu")
                            Dim f = newTranForm(TFindex)
                            Try
                                ProgramHost.PressKey(f.txtItemRate, Keys.F12)
                                Dim c = ProgramHost.Forms.CalcForm
                                Assert.True(c.Visible)
                                Assert.False(f.Enabled)
                                c.TxtExpression.Text = "12*"
                                Assert.Equal("", c.LblResult.Text)
                                c.TxtExpression.Text = "12*3+4"
                                Assert.Equal("40", c.LblResult.Text)
                                ProgramHost.PressKey(c, Keys.Enter)
                                Assert.Equal("40", f.txtItemRate.Text)
                                Assert.True(f.Enabled)
                            Finally
                                f.Close()
                                TFindex -= 1
                                ProgramHost.Forms.mainform.Enabled = True
                            End Try
                        End Sub)
    End Sub

    ' The QR code selector decodes the chosen picture into MyQrCode.txt.
    <Fact>
    Public Sub QrCodeSelector_DecodesTheChosenPicture()
        ProgramHost.Run(Sub()
                            Dim png = Path.Combine(My.Application.Info.DirectoryPath, "Temp", "S-qr.png")
                            Dim writer As New ZXing.BarcodeWriter With {.Format = ZXing.BarcodeFormat.QR_CODE, .Options = New ZXing.Common.EncodingOptions With {.Width = 200, .Height = 200}}
                            Using bmp = writer.Write("upi://pay?pa=s-shop@bank")
                                bmp.Save(png, Drawing.Imaging.ImageFormat.Png)
                            End Using
                            nextFile = png
                            WithDialogs(Sub() ProgramHost.ClickMenu("menuQrCodeSelector"))
                            Assert.Equal("upi://pay?pa=s-shop@bank", MyQrCodeString)
                            Assert.Equal("upi://pay?pa=s-shop@bank", File.ReadAllText(Path.Combine(My.Application.Info.DirectoryPath, "MyQrCode.txt")).Trim())
                            Assert.True(ProgramHost.Forms.mainform.Enabled)
                            Assert.True(ProgramHost.Forms.MainMdi.Enabled, "MainMdi")
                        End Sub)
    End Sub

    ' After a bill is deleted, Re-Arrange numbers the sale bills again without the gap
    ' (on a copy of the company, since it renumbers every sale bill).
    <Fact>
    Public Sub ReArrangeBillNo_NumbersTheBillsAgainAfterADeletion()
        ProgramHost.Run(Sub()
                            Dim copy = Path.Combine(My.Application.Info.DirectoryPath, "DATA", "S-rearrange.MDB")
                            File.Copy(Path.Combine(My.Application.Info.DirectoryPath, "DATA", "hms-A01.MDB"), copy, True)
                            connectionString = connectionString.Replace("hms-A01.MDB", "S-rearrange.MDB").Replace("hms-A01.mdb", "S-rearrange.MDB")
                            Assert.Contains("S-rearrange", connectionString)
                            Execute(connectionString, "DELETE FROM mdis WHERE type='S'")
                            For i = 1 To 3
                                Execute(connectionString, "INSERT INTO mdis (voucher, vcn, [date], type, account) VALUES (?, ?, ?, 'S', 'Y')", 9100 + i, "S" & i, New Date(2026, 4, i))
                                Execute(connectionString, "INSERT INTO vouchers (voucher, remark) VALUES (?, ?)", 9100 + i, "S" & i)
                            Next
                            Execute(connectionString, "DELETE FROM mdis WHERE voucher=9102")
                            ProgramHost.ClickMenu("menuReArrangeBillNo")
                            Dim f = ProgramHost.Forms.ReArrangeBillNoForm
                            f.txtTask.Text = "RE-ARRANGE" : f.txtDoFor.Text = "SALE" : f.txtSearies.Text = "S" : f.txtLength.Text = "3"
                            f.txtType.Text = "UPDATE MY BILL NUMBER"
                            f.btnOK.PerformClick()
                            Assert.Equal("S001", Scalar(connectionString, "SELECT vcn FROM mdis WHERE voucher=9101"))
                            Assert.Equal("S002", Scalar(connectionString, "SELECT vcn FROM mdis WHERE voucher=9103"))
                            Assert.Equal("S002", Scalar(connectionString, "SELECT remark FROM vouchers WHERE voucher=9103"))
                            f.btnCancel.PerformClick()
                            Assert.True(ProgramHost.Forms.mainform.Enabled)
                            Assert.True(ProgramHost.Forms.MainMdi.Enabled, "MainMdi")
                        End Sub)
    End Sub

    ' Re-Arrange for JOB: jobs keep their number in challan (vcn empty) and their lines in dis.vcn;
    ' both take the series in date order, and the screen is usable after (on a copy of the company).
    <Fact>
    Public Sub ReArrangeBillNo_NumbersTheJobsInDateOrder()
        ProgramHost.Run(Sub()
                            OnCopy("S-rearrange-job", Sub()
                                Execute(connectionString, "DELETE FROM mdis WHERE type='J'")
                                For Each j In {Tuple.Create(9201, "9", New Date(2026, 4, 1)), Tuple.Create(9202, "7", New Date(2026, 4, 2))}
                                    Execute(connectionString, "INSERT INTO mdis (voucher, challan, chdate, type, account) VALUES (?, ?, ?, 'J', 'N')", j.Item1, j.Item2, j.Item3)
                                    Execute(connectionString, "INSERT INTO dis (voucher, vcn) VALUES (?, ?)", j.Item1, j.Item2)
                                Next
                                ProgramHost.ClickMenu("menuReArrangeBillNo")
                                Dim f = ProgramHost.Forms.ReArrangeBillNoForm
                                f.txtTask.Text = "RE-ARRANGE" : f.txtDoFor.Text = "JOB" : f.txtSearies.Text = "J" : f.txtLength.Text = "3"
                                f.txtType.Text = "UPDATE MY BILL NUMBER"
                                f.btnOK.PerformClick()
                                Assert.True(f.Enabled)
                                Assert.Equal("J001|J002", Scalar(connectionString, "SELECT challan FROM mdis WHERE voucher=9201") & "|" & Scalar(connectionString, "SELECT challan FROM mdis WHERE voucher=9202"))
                                Assert.Equal("J001|J002", Scalar(connectionString, "SELECT vcn FROM dis WHERE voucher=9201") & "|" & Scalar(connectionString, "SELECT vcn FROM dis WHERE voucher=9202"))
                                f.btnCancel.PerformClick()
                                Assert.True(ProgramHost.Forms.mainform.Enabled)
                                Assert.True(ProgramHost.Forms.MainMdi.Enabled, "MainMdi")
                            End Sub)
                        End Sub)
    End Sub

    ' Backup writes the year into a .wvs file; the gateway's C (restore) puts that file back as the
    ' year's database in the company's data folder, here a fresh one, with the same ledgers.
    <Fact>
    Public Sub BackupYear_IsRestoredIntoAFreshFolderWithTheSameLedgers()
        ProgramHost.Run(Sub()
                            Execute(connectionString, "DELETE FROM ledgername WHERE lname='S BACKUP PARTY'")
                            Execute(connectionString, "INSERT INTO ledgername (ordno, lname) VALUES (?, ?)", "S9101", "S BACKUP PARTY")
                            Dim folder = Path.Combine(My.Application.Info.DirectoryPath, "Temp", "S-backup")
                            If Directory.Exists(folder) Then Directory.Delete(folder, True)
                            Directory.CreateDirectory(folder)
                            backpath = folder
                            nextFile = Nothing
                            WithDialogs(Sub() ProgramHost.ClickMenu("menuBackupYear"))
                            Assert.Contains("Backup Complete", ProgramHost.Dialogs)
                            Dim wvs = Directory.GetFiles(folder, "Hms_A01_*.wvs").Single()
                            Dim a01 = connectionString
                            If Directory.Exists(Path.Combine(My.Application.Info.DirectoryPath, "Temp", "S-restored")) Then Directory.Delete(Path.Combine(My.Application.Info.DirectoryPath, "Temp", "S-restored"), True)
                            ' The company's data folder (company.compdata) is a fresh folder.
                            compdataPath = "Temp\S-restored"
                            Try
                                ProgramHost.TypeKey(ProgramHost.Forms.mainform.Buttons.Button0, "R"c)
                                Dim g = ProgramHost.Forms.GateWayFrom
                                g.DGV.CurrentCell = g.DGV("MENU", 2)
                                ProgramHost.PressKey(g.DGV, Keys.Enter)
                                Dim y = ProgramHost.Forms.YearFinanceListForm
                                Assert.Equal(" RESTORE", y.lblTitle.Text)
                                nextFile = wvs
                                WithDialogs(Sub() ProgramHost.PressKey(y.DGV, Keys.Enter))
                                Assert.Contains("Restore Complete", ProgramHost.Dialogs)
                                ProgramHost.PressKey(y.DGV, Keys.Escape)
                                ProgramHost.Forms.GateWayFrom.Close()
                                ProgramHost.Forms.ShadowForm.Close()
                                ' The year as the program opens it, now from the fresh folder.
                                Compdata()
                                Assert.Contains("S-restored", connectionString)
                                Dim ledgers = Function(cs As String) String.Join("|", JetTestDb.Table(cs, "SELECT lname, ordno, balance FROM ledgername ORDER BY lname").Rows.Cast(Of DataRow).Select(Function(r) r(0) & "," & r(1) & "," & r(2)))
                                Assert.Contains("S BACKUP PARTY,S9101,", ledgers(connectionString))
                                Assert.Equal(ledgers(a01), ledgers(connectionString))
                            Finally
                                compdataPath = ""
                                Compdata()
                                ProgramHost.Forms.mainform.Enabled = True
                            End Try
                            Assert.True(ProgramHost.Forms.MainMdi.Enabled, "MainMdi")
                        End Sub)
    End Sub

    ' A setting changed in Software Controls (Caption Rate I on the Calculations page) is saved by
    ' the screen's Save and holds after the year is opened again, as a restart opens it.
    <Fact>
    Public Sub SoftwareControls_ASettingHoldsAfterARestart()
        ProgramHost.Run(Sub()
                            ProgramHost.ClickMenu("menuControls")
                            Dim m = ProgramHost.Forms.softsetupmenuform
                            ProgramHost.TypeKey(m.btnCalculationSTP, "D"c)
                            Dim f = ProgramHost.Forms.stpControlRoomForm
                            f.txtSearch.Text = "Caption Rate I"
                            ProgramHost.PressKey(f.txtSearch, Keys.Enter)
                            ProgramHost.PressKey(f.txtWhere, Keys.Enter)
                            Assert.Equal("CAPTION RATE I", f.DGV("desc", 0).Value)
                            f.DGV.CurrentCell = f.DGV("no", 0)
                            ProgramHost.PressKey(f.DGV, Keys.Enter)
                            f.txtEdit.Text = "S RATE"
                            ProgramHost.PressKey(f.txtEdit, Keys.Enter)
                            ProgramHost.PressKey(f.DGV, Keys.Escape)
                            ProgramHost.TypeKey(m.btnCalculationSTP, ChrW(27))
                            m.btnSave.PerformClick()
                            Assert.True(ProgramHost.Forms.mainform.Enabled)
                            Setting.CaptionRateI = ""
                            ReopenYear()
                            Assert.Equal("S RATE", Setting.CaptionRateI.Trim())
                        End Sub)
    End Sub

    ' Operators, F2 (a new user): the passwords typed, then the name cleared (as the taken-name check clears it) and
    ' Save: the notice shows and the form stays usable.
    <Fact>
    Public Sub NewOperator_SaveWithABlankName_LeavesTheFormUsable()
        ProgramHost.Run(Sub()
                            ProgramHost.ClickMenu("oper_name")
                            Dim l = ProgramHost.Forms.userlistform
                            ProgramHost.PressKey(l.DGV, Keys.F2)
                            Dim n = ProgramHost.Forms.NewUserForm
                            Try
                                n.txtName.Text = "W5 BLANK NAME" : n.txtPassword.Text = "W5PASS" : n.txtRePass.Text = "W5PASS"
                                n.txtName.Text = ""
                                n.btnSave.PerformClick()
                                Assert.Contains("Any field blank not allowed", ProgramHost.Dialogs)
                                Assert.True(n.Enabled)
                            Finally
                                n.Enabled = True
                                n.btnQuit.PerformClick()
                                l.BtnCLose.PerformClick()
                            End Try
                        End Sub)
    End Sub

    ' A new group with Purchase Bill New refused, made in Operators with its powers, and a new
    ' user in it: the user logs in, and the purchase bill and Software Controls stay closed to him.
    <Fact>
    Public Sub NewOperatorWithFewerPowers_LogsInAndADeniedMenuStaysClosed()
        ProgramHost.Run(Sub()
                            ProgramHost.ClickMenu("oper_name")
                            Dim l = ProgramHost.Forms.userlistform
                            ProgramHost.PressKey(l.DGV, Keys.F4)
                            Dim n = ProgramHost.Forms.NewUserForm
                            n.txtName.Text = "V2 CLERKS"
                            n.btnSave.PerformClick()
                            JobsMastersTests.SeekRow(l.DGV, "username", "V2 CLERKS")
                            ProgramHost.PressKey(l.DGV, Keys.Enter)
                            Dim p = ProgramHost.Forms.PowerForm
                            p.txtSearch.Text = "Purchase Bill New"
                            ProgramHost.PressKey(p.txtSearch, Keys.Enter)
                            ProgramHost.PressKey(p.txtWhere, Keys.Enter)
                            p.DGV.CurrentCell = p.DGV("srno", 1)
                            ProgramHost.PressKey(p.DGV, Keys.Enter)
                            ProgramHost.TypeKey(p.txtEdit, "N"c)
                            ProgramHost.PressKey(p.txtEdit, Keys.Enter)
                            ProgramHost.PressKey(p.DGV, Keys.Escape)
                            Assert.Contains("Save Changes", ProgramHost.Dialogs)
                            ProgramHost.PressKey(l.DGV, Keys.F2)
                            n = ProgramHost.Forms.NewUserForm
                            n.CmbGroup.Text = "V2 CLERKS"
                            n.txtName.Text = "V2 CLERK" : n.txtPassword.Text = "V2PASS" : n.txtRePass.Text = "V2PASS"
                            n.btnSave.PerformClick()
                            l.BtnCLose.PerformClick()
                            Dim tf = TFindex
                            Try
                                ' The login of a restart: the users read again, then the name, the password and the powers.
                                UserPowerModule.CloseUser(currentuserID)
                                Dim users = GetTableLogin()
                                ProgramHost.WaitFor(Function() users.IsCompleted, "the users")
                                pass2("V2 CLERK")
                                pass3("V2PASS", currentuserID, False)
                                Assert.Equal(1, confirmuserpass)
                                UserPowerModule.power()
                                Assert.Equal("N", UserPower.TransactionMenu.PurchaseBillNew)
                                ProgramHost.ClickMenu("newPurchaseMenu")
                                Assert.Equal(tf, TFindex)
                                Assert.True(ProgramHost.Forms.StopForm.Visible)
                                ProgramHost.PressKey(ProgramHost.Forms.StopForm, Keys.Enter)
                                ProgramHost.ClickMenu("menuControls")
                                Assert.False(Application.OpenForms.OfType(Of softsetupmenuform).Any())
                                Assert.True(ProgramHost.Forms.StopForm.Visible)
                                ProgramHost.PressKey(ProgramHost.Forms.StopForm, Keys.Enter)
                                Assert.True(ProgramHost.Forms.mainform.Enabled)
                            Finally
                                UserPowerModule.CloseUser(currentuserID)
                                pass2("ADMIN")
                                pass3("ADMIN", currentuserID, False)
                                UserPowerModule.power()
                            End Try
                            Assert.Equal(1, currentuserID)
                            Assert.Equal("Y", UserPower.TransactionMenu.PurchaseBillNew)
                        End Sub)
    End Sub

    ' A new group's powers opened in Operators and saved with no change: every stored power stays
    ' as it was (the company and year checks look at those two settings, not at whichever rows
    ' stand 174th and 175th in the list).
    <Fact>
    Public Sub GroupPowersSavedUnchanged_KeepEveryStoredPower()
        ProgramHost.Run(Sub()
                            ProgramHost.ClickMenu("oper_name")
                            Dim l = ProgramHost.Forms.userlistform
                            ProgramHost.PressKey(l.DGV, Keys.F4)
                            Dim n = ProgramHost.Forms.NewUserForm
                            n.txtName.Text = "V3 KEEPERS"
                            n.btnSave.PerformClick()
                            JobsMastersTests.SeekRow(l.DGV, "username", "V3 KEEPERS")
                            Dim id = Val(l.DGV("userid", l.DGV.CurrentRow.Index).Value)
                            Dim fields = {"pow1", "pow2", "pow3", "pow4", "pow5", "pow6", "pow7", "pow8", "pow9"}
                            Dim before = fields.Select(Function(f) RTrim(JetTestDb.Scalar(connectionStringLogin, "select " & f & " from powers where userid=?", id) & "")).ToList()
                            ProgramHost.PressKey(l.DGV, Keys.Enter)
                            Dim p = ProgramHost.Forms.PowerForm
                            ProgramHost.PressKey(p.txtSearch, Keys.Enter)
                            ProgramHost.PressKey(p.txtWhere, Keys.Enter)
                            Assert.True(p.DGV.Rows.Count > 176)
                            ProgramHost.PressKey(p.DGV, Keys.Escape)
                            Dim after = fields.Select(Function(f) RTrim(JetTestDb.Scalar(connectionStringLogin, "select " & f & " from powers where userid=?", id) & "")).ToList()
                            l.BtnCLose.PerformClick()
                            For i = 0 To fields.Length - 1
                                Assert.Equal(before(i), after(i))
                            Next
                        End Sub)
    End Sub

    ''' <summary>What a restart runs for the open year (getcompYear, Registration: ProcessForm's loaders up to the refusing licence check), then what its pass runs.</summary>
    Private Shared Sub ReopenYear()
        ProgramHost.Dialogs.Clear()
        getcompYear()
        Registration()
        BehindTheLicenceCheck()
    End Sub

    Private Shared Sub BehindTheLicenceCheck()
        ProgramHost.WaitFor(Function() ProgramHost.Dialogs.Contains("M Error Found") AndAlso ProgramHost.Forms.GateWayFrom.Visible, "the device-licence check")
        ProgramHost.Forms.GateWayFrom.Close()
        ProgramHost.Forms.ShadowForm.Close()
        ProgramHost.Forms.mainform.Enabled = False
        ProgramHost.Forms.mainform.loginload()
        ProgramHost.Forms.mainform.Enabled = True
    End Sub

    ' Import from BO of a file that holds no branch data stops with the import's own message
    ' (the error text) and leaves the screen usable.
    <Fact>
    Public Sub ImportFromBO_OfAnEmptyFileSaysSo()
        ProgramHost.Run(Sub()
                            Dim empty = Path.Combine(My.Application.Info.DirectoryPath, "Temp", "S-empty.wvs")
                            File.WriteAllBytes(empty, {})
                            ProgramHost.Dialogs.Clear()
                            ProgramHost.ClickMenu("menuImportBO")
                            Dim f = ProgramHost.Forms.DataImportExportForm
                            nextFile = empty
                            WithDialogs(Sub() f.btnImport.PerformClick())
                            ProgramHost.WaitFor(Function() f.Enabled, "the import")
                            Assert.Contains(ProgramHost.Dialogs, Function(d) d IsNot Nothing AndAlso d.Contains("tempBrToHo"))
                            f.Button2.PerformClick()
                            Assert.True(ProgramHost.Forms.mainform.Enabled)
                            Assert.True(ProgramHost.Forms.MainMdi.Enabled, "MainMdi")
                        End Sub)
    End Sub

    ' Data Transfer to HO With Opening Bala. YES, batches kept, a sale bill of the day (on a copy of
    ' the company): the export ends with its own message only (no error box from the batches' table).
    <Fact>
    Public Sub TransferToHO_WithOpeningsAndBatches_ExportsWithoutAnErrorBox()
        ProgramHost.RunDayFirst(Sub()
                                    OnCopy("S-export-ho", Sub()
                                        Execute(connectionString, "INSERT INTO mdis (voucher, vcn, [date], type, account) VALUES (?, ?, ?, 'S', 'Y')", 9301, "S9301", Today)
                                        Dim was = setupmodule.Setting.Askbatch
                                        setupmodule.Setting.Askbatch = "Y"
                                        Try
                                            ProgramHost.Dialogs.Clear()
                                            ProgramHost.ClickMenu("menuExportHO")
                                            Dim f = ProgramHost.Forms.DataImportExportForm
                                            f.txtDateFrom.Text = Format(Today, "dd-MM-yyyy") : f.txtDateTo.Text = f.txtDateFrom.Text
                                            f.txtOpening.Text = "YES"
                                            JobsSyncTests.AnswerInputBox("S-HO")
                                            f.btnExport.PerformClick()
                                            Assert.Equal({"Data Export Completed Successfully"}, ProgramHost.Dialogs)
                                            f.btnCancelReort.PerformClick()
                                        Finally
                                            setupmodule.Setting.Askbatch = was
                                        End Try
                                        Assert.True(ProgramHost.Forms.mainform.Enabled)
                                    End Sub)
                                End Sub)
    End Sub

    ' Updation of Accounts recalculates and runs ProcessForm's loaders again, which end in the
    ' device-licence check: it refuses ("M Error Found") and the program goes to the gateway. The
    ' test then goes behind the check as ProgramHost does.
    <Fact>
    Public Sub UpdationAccounts_RecalculatesAndReloadsUpToTheLicenceCheck()
        ProgramHost.Run(Sub()
                            ProgramHost.Dialogs.Clear()
                            ProgramHost.ClickMenu("menuUpdationAccounts")
                            BehindTheLicenceCheck()
                            Assert.DoesNotContain(ProgramHost.Dialogs, Function(d) d IsNot Nothing AndAlso d <> "M Error Found")
                            Assert.True(ProgramHost.Forms.MainMdi.Enabled, "MainMdi")
                        End Sub)
    End Sub

    ' Updation Inventory with stock kept store-wise (SetUps: 6 stores) and no batches, on a copy of the company:
    ' J SOAP's sale line carrying a length of 3 (as a timber line keeps it) counts as an issue of 3 (IlnQty 3),
    ' beside store A's stock of 6 (the purchase of 10 less the sale of 4).
    <Fact>
    Public Sub UpdationInventory_StoreWise_ASaleLinesLengthIsAnIssue()
        ProgramHost.RunDayFirst(Sub()
                                    JobsReportsTests.MakeData()
                                    Dim code = JobsReportsTests.ItemCode
                                    Dim was = Setting
                                    OnCopy("S-store-inventory", Sub()
                                        Try
                                            ' SetUps > Inventory as the screen saves it in slipno row 1's mf1: no batches (3),
                                            ' 6 stores (78-79), stock kept (207).
                                            Dim mf1 = Scalar(connectionString, "select mf1 from slipno where srno=1").ToString().PadRight(207)
                                            Mid(mf1, 3, 1) = "N" : Mid(mf1, 78, 2) = "06" : Mid(mf1, 207, 1) = "Y"
                                            Execute(connectionString, "update slipno set mf1=? where srno=1", mf1)
                                            Execute(connectionString, "update dis set lnQty=3 where code=? and flag='9'", code)
                                            ProgramHost.Dialogs.Clear()
                                            ProgramHost.ClickMenu("menuUpdationInventory")
                                            Assert.Equal("06 N", Setting.Store & " " & Setting.Askbatch)
                                            Assert.Empty(ProgramHost.Dialogs)
                                            Dim item = JetTestDb.Table(connectionString, "select IlnQty, stq_a from items where code=?", code).Rows(0)
                                            Assert.Equal("3 6", String.Join(" ", item.ItemArray))
                                            Assert.True(ProgramHost.Forms.mainform.Enabled)
                                        Finally
                                            Setting = was
                                            currencyFormat = was.CurrencyFormat : currencyFormatRounded = was.CurrencyFormatRounded
                                        End Try
                                    End Sub)
                                End Sub)
    End Sub

    ''' <summary>Runs work on a copy of the company (DATA\name.MDB), so that its bills stay out of the other tests' reports; then the company and its ledger and item lists are put back.</summary>
    Friend Shared Sub OnCopy(name As String, work As Action)
        Dim a01 = connectionString
        File.Copy(Path.Combine(My.Application.Info.DirectoryPath, "DATA", "hms-A01.MDB"), Path.Combine(My.Application.Info.DirectoryPath, "DATA", name & ".MDB"), True)
        connectionString = connectionString.Replace("hms-A01.MDB", name & ".MDB").Replace("hms-A01.mdb", name & ".MDB")
        ' The POS modules' copy, as CompanyModule.Compdata sets it.
        LorbeVik.MainModule.connectionString = connectionString
        Try
            Assert.Contains(name, connectionString)
            work()
        Finally
            connectionString = a01
            LorbeVik.MainModule.connectionString = a01
            LorbeVik.LedgerModule.DataTable_Ledgers()
            DataTable_Items(0, "")
        End Try
    End Sub

    ''' <summary>A party (the ledger master) with a credit sale bill of qty at 150 of the item (JobsReportsTests' writer) in its balance; its id.</summary>
    Friend Shared Function PartyWithBill(name As String, billNo As String, item As Double, qty As Double) As String
        If JetTestDb.Table(connectionString, "select id from ledgername where lname=?", name).Rows.Count = 0 Then JobsMastersTests.AddLedger(name, "SUNDRY DEBTORS")
        Dim id = JetTestDb.Table(connectionString, "select id from ledgername where lname=?", name).Rows(0)(0).ToString()
        Dim old = JobsReportsTests.ItemCode
        JobsReportsTests.ItemCode = item
        Try
            JobsReportsTests.SaveBill("S", id, billNo, qty, 150, Today)
        Finally
            JobsReportsTests.ItemCode = old
        End Try
        ' The party's balance restated from its vouchers, as after a keyed bill.
        Update_Bill_Ledger(CStr(id), "")
        Return id
    End Function

    ''' <summary>A merge screen from its menu: Space on each box, the row sought in the picker (pick: its grid on the row) and Enter, then Merge &amp; Delete.</summary>
    Private Shared Sub Merge(menu As String, from As String, into As String, pick As Func(Of String, DataGridView))
        ProgramHost.ClickMenu(menu)
        Dim f = ProgramHost.Forms.WavesMergeForm
        For Each side In {Tuple.Create(f.txtFrom, from), Tuple.Create(f.txtTo, into)}
            ProgramHost.PressKey(side.Item1, Keys.Space)
            ProgramHost.PressKey(pick(side.Item2), Keys.Enter)
            Assert.Equal(side.Item2, side.Item1.Text)
        Next
        f.btnMergeDelete.PerformClick()
        f.btnCancel.PerformClick()
        Assert.True(ProgramHost.Forms.mainform.Enabled)
    End Sub

    ' Merge Account Master > Ledger: two parties with a bill each; the first merged into the
    ' second and deleted: both bills are now the second's.
    <Fact>
    Public Sub MergeLedger_MovesTheBillsAndDropsTheOther()
        ProgramHost.RunDayFirst(Sub()
                                    JobsReportsTests.MakeData()
                                    OnCopy("C6-merge", Sub()
                                        Dim a = PartyWithBill("C6 MERGE FROM", "C6S1", JobsReportsTests.ItemCode, 1)
                                        Dim b = PartyWithBill("C6 MERGE INTO", "C6S2", JobsReportsTests.ItemCode, 1)
                                        Merge("menuMergeAccountsLedger", "C6 MERGE FROM", "C6 MERGE INTO", Function(n)
                                                                                                                   newLedgerForm(ledIndex).lblSearch.Text = n : newLedgerForm(ledIndex).DirectSerch()
                                                                                                                   JobsMastersTests.SeekRow(newLedgerForm(ledIndex).DGV, "lname", n)
                                                                                                                   Return newLedgerForm(ledIndex).DGV
                                                                                                               End Function)
                                        Assert.Equal(0, CInt(Scalar(connectionString, "select count(*) from ledgername where id=" & a)))
                                        Assert.Equal("C6S1,C6S2", String.Join(",", JetTestDb.Table(connectionString, "select vcn from mdis where codep=? order by vcn", b).Rows.Cast(Of DataRow).Select(Function(r) r(0))))
                                        Assert.Equal(0, CInt(Scalar(connectionString, "select count(*) from vouchers where pcode='" & a & "'")))
                                    End Sub)
                                End Sub)
    End Sub

    ' Merge Inventory Master > Item: two items sold (2 and 3); the first merged into the second
    ' and deleted: the sale lines and the stock follow (-5).
    <Fact>
    Public Sub MergeItem_MovesTheLinesAndTheStock()
        ProgramHost.RunDayFirst(Sub()
                                    JobsReportsTests.MakeData()
                                    OnCopy("D7-merge", Sub()
                                        For Each n In {"D7 MERGE FROM", "D7 MERGE INTO"}
                                            CreateItem(n, n, 200, 150, 100, "T", 5, "D7 GROUP", "3401")
                                        Next
                                        Dim code = Function(n As String) CDbl(JetTestDb.Table(connectionString, "select code from items where billname=?", n).Rows(0)(0))
                                        Dim a = code("D7 MERGE FROM"), b = code("D7 MERGE INTO")
                                        PartyWithBill("D7 PARTY", "D7S1", a, 2)
                                        PartyWithBill("D7 PARTY", "D7S2", b, 3)
                                        DataTable_Items(0, "")
                                        Merge("menuMergeInventoryItem", "D7 MERGE FROM", "D7 MERGE INTO", Function(n)
                                                                                                                 JobsMastersTests.SeekRow(newItemListForm(ifIndex).DGV, "billname", n)
                                                                                                                 Return newItemListForm(ifIndex).DGV
                                                                                                             End Function)
                                        Assert.Equal(0, CInt(Scalar(connectionString, "select count(*) from items where code=" & a)))
                                        Assert.Equal(2, CInt(Scalar(connectionString, "select count(*) from dis where code=" & b)))
                                        Assert.Equal(-5.0, CDbl(Scalar(connectionString, "select balance from items where code=" & b)))
                                    End Sub)
                                End Sub)
    End Sub

    ' Multi Editing > Item Wise Company: two items ticked (Space), Insert, a company picked:
    ' both items are saved under it.
    <Fact>
    Public Sub ItemWiseCompany_TwoTickedItemsTakeThePickedCompany()
        ProgramHost.Run(Sub()
                            CreateItem("D8 ONE", "D8 ONE", 200, 150, 100, "T", 5, "D8 OLD CO", "3401")
                            CreateItem("D8 TWO", "D8 TWO", 200, 150, 100, "T", 5, "D8 OLD CO", "3401")
                            JobsMastersTests.AddItemGroup("D8 NEW CO")
                            ProgramHost.ClickMenu("menuMultiEditing_ItemWiseCompany")
                            Dim f = ProgramHost.Forms.ItemWiseCompanyForm
                            For Each n In {"D8 ONE", "D8 TWO"}
                                JobsMastersTests.SeekRow(f.DGV, "billname", n)
                                ProgramHost.TypeKey(f.DGV, " "c)
                            Next
                            ProgramHost.PressKey(f.DGV, Keys.Insert)
                            Dim g = ProgramHost.Forms.ItemGroupListForm
                            JobsMastersTests.SeekRow(g.DGV, "sname", "D8 NEW CO")
                            ProgramHost.PressKey(g.DGV, Keys.Enter)
                            Dim t = JetTestDb.Table(connectionString, "select i.billname, s.sname from items i, supportall s where s.code=i.gcode and s.sgcode='GROUP' and i.billname like 'D8 %' order by i.billname")
                            Assert.Equal("D8 ONE D8 NEW CO|D8 TWO D8 NEW CO", String.Join("|", t.Rows.Cast(Of DataRow).Select(Function(r) r(0) & " " & r(1))))
                            ProgramHost.PressKey(f.DGV, Keys.Escape)
                            Assert.True(ProgramHost.Forms.mainform.Enabled)
                        End Sub)
    End Sub

    ' The item list's Edit Tax Structure (Ctrl+T, Ctrl+A, Ctrl+X): an item's sales tax W96 at 7.25 changed to 9.5 and
    ' saved with Yes: the items the list shows are read again with the new tax (before the mend they were not, and the
    ' list kept the old).
    <Fact>
    Public Sub ItemListTaxStructureSaved_TheItemsAreReadAgainWithTheNewTax()
        ProgramHost.Run(Sub()
                            JetTestDb.Run(connectionString, "insert into items(code,billname,name,taxl,saltax,salinex) values(?,?,?,?,?,?)", 96001.0, "W96 TAX ITEM", "W96 TAX ITEM", "W96", 7.25, "E")
                            Try
                                DataTable_Items(0, "")
                                ProgramHost.ClickMenu("itemedit")
                                Dim list = newItemListForm(ifIndex)
                                For Each c In {20, 1, 24}
                                    ProgramHost.TypeKey(list.DGV, ChrW(c))
                                Next
                                Dim t = ProgramHost.Forms.CompanyWiseTaxEditForm
                                t.DGV.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("typeSP").Value) = "SALES" AndAlso CStr(r.Cells("typeO").Value) = "W96").Cells("taxC").Value = 9.5
                                ProgramHost.TypeKey(t.DGV, ChrW(19))
                                Assert.Equal(9.5, CDbl(Scalar(connectionString, "select saltax from items where code=96001")))
                                Assert.Equal(9.5, CDbl(itemDt.Select("code=96001")(0)("saltax")))
                                ProgramHost.PressKey(list.DGV, Keys.Escape)
                            Finally
                                JetTestDb.Run(connectionString, "delete from items where code=?", 96001.0)
                                DataTable_Items(0, "")
                            End Try
                        End Sub)
    End Sub

    ' The item list's GST edit (Ctrl+G, Ctrl+S, Ctrl+T): an item with no GST type, listed as Taxable, its 5% changed to
    ' 12 and saved with Yes: the item takes the 12, and the edit closes.
    <Fact>
    Public Sub ItemListGstEdit_AnItemWithoutGstTypeTakesTheNewGst()
        ProgramHost.Run(Sub()
                            JetTestDb.Run(connectionString, "insert into items(code,billname,name,gsttype,igst,sgstinex,pgstinex) values(?,?,?,null,?,?,?)", 100001.0, "H100 GST ITEM", "H100 GST ITEM", 5, "H100", "H100")
                            Try
                                ' An edit closed just before (its close is a queued message) is gone first.
                                ProgramHost.WaitFor(Function() Not Application.OpenForms.OfType(Of CompanyWiseTaxEditForm)().Any(), "the earlier tax edit to close")
                                DataTable_Items(0, "")
                                ProgramHost.ClickMenu("itemedit")
                                Dim list = newItemListForm(ifIndex)
                                For Each c In {7, 19, 20}
                                    ProgramHost.TypeKey(list.DGV, ChrW(c))
                                Next
                                Dim t = ProgramHost.Forms.CompanyWiseTaxEditForm
                                Dim row = t.DGV.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("inexO").Value & "") = "H100")
                                Assert.Equal("Taxable", row.Cells("typeO").Value)
                                row.Cells("taxI").Value = 12
                                ProgramHost.TypeKey(t.DGV, ChrW(19))
                                Assert.Equal(12.0, CDbl(Scalar(connectionString, "select igst from items where code=100001")))
                                ProgramHost.WaitFor(Function() Not Application.OpenForms.OfType(Of CompanyWiseTaxEditForm)().Any(), "the saved edit to close", 10)
                                ProgramHost.PressKey(list.DGV, Keys.Escape)
                            Finally
                                JetTestDb.Run(connectionString, "delete from items where code=?", 100001.0)
                                DataTable_Items(0, "")
                            End Try
                        End Sub)
    End Sub

    ' The ledger master's area and route pickers (Space): F2 makes a new area and a new route
    ' there, Enter picks each, and the ledger is saved with both.
    <Fact>
    Public Sub AreaAndRouteMadeInThePickers_AreSavedWithTheLedger()
        ProgramHost.Run(Sub()
                            JobsMastersTests.AddLedger("C5 AREA PARTY", "SUNDRY DEBTORS",
                                Sub(l)
                                    ProgramHost.TypeKey(l.txtArea, " "c)
                                    Dim a = ProgramHost.Forms.AreaListForm
                                    ProgramHost.PressKey(a.DGV, Keys.F2)
                                    a.txtArea.Text = "C5 AREA"
                                    ProgramHost.PressKey(a.txtArea, Keys.Enter)
                                    JobsMastersTests.SeekRow(a.DGV, "sname", "C5 AREA")
                                    ProgramHost.PressKey(a.DGV, Keys.Enter)
                                    ProgramHost.TypeKey(l.txtRout, " "c)
                                    Dim r = ProgramHost.Forms.RouteListForm
                                    ProgramHost.PressKey(r.DGV, Keys.F2)
                                    r.txtRout.Text = "C5 ROUTE"
                                    ProgramHost.PressKey(r.txtRout, Keys.Enter)
                                    JobsMastersTests.SeekRow(r.DGV, "sname", "C5 ROUTE")
                                    ProgramHost.PressKey(r.DGV, Keys.Enter)
                                    Assert.Equal({"C5 AREA", "C5 ROUTE"}, {l.txtArea.Text, l.txtRout.Text})
                                End Sub)
                            Dim saved = JetTestDb.Table(connectionString, "select a.sname, r.sname from ledgername l, supportall a, supportall r where a.code=l.area and a.sgcode='AREA' and r.code=l.rout and r.sgcode='ROUTE' and l.lname=?", "C5 AREA PARTY")
                            Assert.Equal({"C5 AREA", "C5 ROUTE"}, saved.Rows(0).ItemArray.Select(Function(v) CStr(v)).ToArray())
                        End Sub)
    End Sub

End Class
