Imports System.IO
Imports System.Windows.Forms
Imports WelsaVel

' 003, the POS, started in the program folder beside 001 on the company ProgramHost made: its login,
' BillingForm, items found by barcode, a bill paid in cash and saved behind the licence check, its
' print, the customer display and the settings screen.
<Collection("program")>
Public Class PosBillingTests

    Private Shared started As Boolean

    Private Shared ReadOnly Property Pos As LorbeVik.My.MyProject.MyForms
        Get
            Return LorbeVik.My.MyProject.Forms
        End Get
    End Property

    Private Shared Function Scalar(sql As String) As Object
        Return JetTestDb.Scalar(connectionString, sql)
    End Function

    ''' <summary>A row of the company's table with every column zero or empty except the values given.</summary>
    Private Shared Sub InsertRow(table As String, values As Dictionary(Of String, Object))
        Dim columns = JetTestDb.Table(connectionString, "select * from " & table & " where 1=0").Columns.Cast(Of DataColumn).ToList()
        Dim row = columns.Select(Function(c) If(values.ContainsKey(c.ColumnName.ToLower()), values(c.ColumnName.ToLower()),
                                                If(c.DataType Is GetType(String), CObj(""), If(c.DataType Is GetType(DateTime), CObj(Today), CObj(0))))).ToArray()
        JetTestDb.Run(connectionString, "insert into " & table & "(" & String.Join(",", columns.Select(Function(c) "[" & c.ColumnName & "]")) & ") values(" & String.Join(",", columns.Select(Function(c) "?")) & ")", row)
    End Sub

    Private Shared Sub Click(control As Control)
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(control, {EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' The POS started once (on the window thread): a customer display on screen 1 (CUSTOMERDISPLAY.TXT, which
    ''' the login reads), two items, the login and BillingForm.
    ''' </summary>
    Private Shared Sub StartPos()
        If started Then Exit Sub
        File.WriteAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "CUSTOMERDISPLAY.TXT"), "1" & vbCrLf)
        InsertRow("items", New Dictionary(Of String, Object) From {{"code", 9101}, {"name", "POS1"}, {"barcode", "8900001"}, {"billname", "POS SOAP"}, {"unit", "PCS"}, {"ratea", 55}, {"mrp", 60}, {"pack", 1}})
        InsertRow("items", New Dictionary(Of String, Object) From {{"code", 9102}, {"name", "POS2"}, {"barcode", "8900002"}, {"billname", "POS OIL"}, {"unit", "PCS"}, {"ratea", 110}, {"mrp", 120}, {"pack", 1}})
        ' 001's setup "Barcode Qty" (slipno mf7): a scan adds one.
        JetTestDb.Run(connectionString, "update slipno set mf7=? where srno=1", "1")
        ' The login: 001's host holds ADMIN's lock file (USER1.txt), so the POS signs in as WAVES.
        Pos.MyLoginForm.Show()
        ProgramHost.WaitFor(Function() LorbeVik.MainModule.loginDt.Rows.Count > 0 AndAlso Pos.MyLoginForm.TxtInput.Enabled, "the POS login")
        For Each entry In {"WAVES", "WAVES"}
            ProgramHost.WaitFor(Function() Pos.MyLoginForm.Enabled, "the login box")
            Pos.MyLoginForm.TxtInput.Text = entry
            ProgramHost.PressKey(Pos.MyLoginForm.TxtInput, Keys.Enter)
        Next
        ProgramHost.WaitFor(Function() Pos.BillingForm.Visible AndAlso Pos.BillingForm.TxtBarcode.Enabled, "BillingForm")
        started = True
    End Sub

    ''' <summary>Log-off, then the password again: the sign-in reads the setups and the user's powers anew.</summary>
    Private Shared Sub SignInAgain()
        Click(Pos.BillingForm.LogOff_PictureBox)
        Pos.MyLoginForm.TxtInput.Text = "WAVES"
        ProgramHost.PressKey(Pos.MyLoginForm.TxtInput, Keys.Enter)
        ProgramHost.WaitFor(Function() Pos.BillingForm.Visible AndAlso Pos.BillingForm.Enabled, "BillingForm")
    End Sub

    Private Shared Sub Scan(ParamArray codes() As String)
        For Each code In codes
            Pos.BillingForm.TxtBarcode.Text = code
            ProgramHost.PressKey(Pos.BillingForm.TxtBarcode, Keys.Enter)
        Next
    End Sub

    ''' <summary>Save: the licence check refuses; behind it what its pass does, then cash received (500 unless given) and Enter.</summary>
    Private Shared Sub PayCash(lines As Integer, Optional received As Double = 500)
        Click(Pos.BillingForm.SaveBill_PictureBox)
        Assert.Contains("Please renew your license for continue!", ProgramHost.Dialogs)
        With Pos.BillingForm
            ' Behind the check: what its pass does (SaveBill_PictureBox_Click).
            .TotalItem_Label1.Text = lines
            .TotalQtyFinal_Label.Text = .QtyTotal_Label.Text
            .LblBillAmount.Text = Format(Val(.lblNetAmount.Text), "0." & StrDup(LorbeVik.SetupsModule.stp_deci, "0"))
            .txtRec.Text = 0
            .Saving_Label.Text = .lblTotalItemDiscount.Text
            .AlignPanelPayments()
            .PanelPayments.Visible = True
            .PanelPayments.BringToFront()
            .Panel1.Enabled = False
            .DGV_pay.Enabled = True
            .DGV_pay.Focus()
            ' Cash: Enter on the cash row (C2), the amount received, Enter.
            .DGV_pay.CurrentCell = .DGV_pay.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("ordno").Value) = "C2").Cells("lname")
            ProgramHost.PressKey(.DGV_pay, Keys.Enter)
            .txtRec.Text = received.ToString()
            ProgramHost.PressKey(.txtRec, Keys.Enter)
            ' Nothing received is the bill paid in full: no change.
            Assert.Equal(If(received = 0, 0, received - Val(.LblBillAmount.Text)), Val(.LblReturn.Text))
            ' The save and the print run on; the bill is cleared after them.
            ProgramHost.WaitFor(Function() Not .PanelPayments.Visible, "the bill cleared")
        End With
    End Sub

    <Fact>
    Public Sub ABillOfTwoItemsPaidInCashIsSavedBehindTheLicenceCheck()
        ProgramHost.Run(Sub()
                            StartPos()
                            Dim lines = CInt(Scalar("select count(*) from dis where code in (9101,9102)"))
                            Dim amount = Val(Scalar("select sum(amount) from dis where code in (9101,9102)") & "")
                            Dim notices = ProgramHost.Dialogs.Count
                            Dim bills = CInt(Scalar("select count(*) from mdis where unid in (select unid from dis where code=9102)"))
                            Scan("8900001", "8900002", "8900001")
                            Assert.Equal(220.0, Val(Pos.BillingForm.lblNetAmount.Text))
                            PayCash(3)
                            ProgramHost.WaitFor(Function() CInt(Scalar("select count(*) from dis where code in (9101,9102)")) = lines + 3, "the bill's lines")
                            Assert.Equal(amount + 220.0, CDbl(Scalar("select sum(amount) from dis where code in (9101,9102)")))
                            Assert.Equal(bills + 1, CInt(Scalar("select count(*) from mdis where unid in (select unid from dis where code=9102)")))
                            ' The print: a new company's retail bill (DEFAULT 27) names no format, so it is not found (once), and the
                            ' layout then fails on its zero item lines.
                            ProgramHost.WaitFor(Function() ProgramHost.Dialogs.Skip(notices).Any(Function(d) d.StartsWith("Format Error")), "the print")
                            Assert.Single(ProgramHost.Dialogs.Skip(notices), "Format Not Found")
                        End Sub)
    End Sub

    <Fact>
    Public Sub TheSavedBillPrintsInItsDmpFormatToThePrinterSpool()
        ProgramHost.Run(Sub()
                            StartPos()
                            ' 001's format screens: a new INVOICE format "W23 POS" whose page settings formatPageSettingFORM's
                            ' load writes, "Print This format as DMP" (setting 33) Y, two item columns as the layout editor
                            ' (FORMATform) saves them, and the default of the retail bill (27) as DefaultFormatNameForm sets it.
                            WelsaVel.modBillFormating.formatTyp = "INVOICE" : WelsaVel.modBillFormating.FormatName = "W23 POS"
                            NewSetupUpdateModule.update_Format_PageSetting()
                            JetTestDb.Run(connectionString, "update mdoc set misc='Y' where frmtype='INVOICE' and frmname='W23 POS' and frmhead='SETTING' and sno=33")
                            Dim sno = 1
                            For Each field In {"DT1(0,20,[BI_PROD.20])", "DT2(22,8,[BI_RATE.8.2])"}
                                JetTestDb.Run(connectionString, "insert into mdoc(frmtype,field,frmhead,frmname,sno,details,syncs) values(?,?,?,?,?,?,?)", "INVOICE", field, "C. ITEMS", "W23 POS", sno, "", "N")
                                sno += 1
                            Next
                            JetTestDb.Run(connectionString, "update mdoc set frmname=? where frmtype='DEFAULT' and sno=27", "W23 POS")
                            Try
                                ' F5 reloads the POS's tables (the formats among them).
                                ProgramHost.PressKey(Pos.BillingForm.TxtBarcode, Keys.F5)
                                ProgramHost.WaitFor(Function() Pos.BillingForm.TxtBarcode.Enabled, "the reload")
                                Dim since = Date.UtcNow.AddSeconds(-1)
                                Scan("8900002")
                                PayCash(1)
                                ' No printer is set up for the format's port (prnSetup), so the bill goes raw to the unnamed
                                ' printer: the winspool stand-in's spool file.
                                Dim spool = Path.Combine(Directory.GetCurrentDirectory(), "spool")
                                Dim printed As String = Nothing
                                ProgramHost.WaitFor(Function()
                                                        printed = If(Directory.Exists(spool), Directory.GetFiles(spool, "printer-*.prn").FirstOrDefault(Function(f) File.GetLastWriteTimeUtc(f) >= since), Nothing)
                                                        Return printed IsNot Nothing AndAlso File.ReadAllText(printed).Contains(Chr(12))
                                                    End Function, "the spool file")
                                Assert.Matches("(?m)^POS OIL +110\.00\r?$", File.ReadAllText(printed))
                            Finally
                                JetTestDb.Run(connectionString, "update mdoc set frmname='' where frmtype='DEFAULT' and sno=27")
                                ProgramHost.PressKey(Pos.BillingForm.TxtBarcode, Keys.F5)
                                ProgramHost.WaitFor(Function() Pos.BillingForm.TxtBarcode.Enabled, "the reload")
                            End Try
                        End Sub)
    End Sub

    <Fact>
    Public Sub TheCustomerDisplayShowsTheScannedLineAndClearsAfterTheSave()
        ProgramHost.Run(Sub()
                            StartPos()
                            Scan("8900001")
                            With Pos.BillingForm.MyCustomerDisplayForm
                                ' Screen 1 is not there under Xvfb: the display takes the first screen.
                                Assert.True(.Visible)
                                Dim line = .FlowLayoutPanel1.Controls.OfType(Of LorbeVik.CustomerDisplayBilledItem).Single()
                                Assert.Equal("POS SOAP", line.ProductName)
                                Assert.Equal(55.0, Val(.Label4.Text))
                                PayCash(1)
                                ProgramHost.WaitFor(Function() .FlowLayoutPanel1.Controls.Count = 0, "the display cleared")
                            End With
                        End Sub)
    End Sub

    <Fact>
    Public Sub TheScaleSettingSavedInSettingFormIsReadBack()
        ProgramHost.Run(Sub()
                            StartPos()
                            Click(Pos.BillingForm.PbSetting)
                            Dim sf = Application.OpenForms.OfType(Of LorbeVik.SettingForm).Last()
                            Assert.False(Pos.BillingForm.Enabled)
                            sf.TbComOnOff.Checked = True
                            If sf.CmbComPort.Items.Count = 0 Then
                                ' No serial port on this machine: the form's own answer.
                                sf.BtnApply.PerformClick()
                                Assert.Contains("Please select COM port", ProgramHost.Dialogs)
                                sf.BtnCancel.PerformClick()
                                Return
                            End If
                            sf.CmbComPort.SelectedIndex = 0
                            Dim port = sf.CmbComPort.Text
                            sf.CmbBitRate.Text = "4800"
                            sf.BtnApply.PerformClick()
                            Assert.True(Pos.BillingForm.Enabled)
                            Assert.Equal({port, "4800"}, File.ReadAllLines(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "COMPORTS.TXT")))
                            ' Opened again, the form shows what was saved.
                            Click(Pos.BillingForm.PbSetting)
                            sf = Application.OpenForms.OfType(Of LorbeVik.SettingForm).Last()
                            Assert.Equal({port, "4800", "True"}, {sf.CmbComPort.Text, sf.CmbBitRate.Text, sf.TbComOnOff.Checked.ToString()})
                            ' Off again: the file goes and the scale is no longer read.
                            sf.TbComOnOff.Checked = False
                            sf.BtnApply.PerformClick()
                            Assert.False(File.Exists(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "COMPORTS.TXT")))
                            Assert.False(LorbeVik.MainModule.GetQtyComPort)
                        End Sub)
    End Sub

    ' A discount typed in the quantity panel and Enter: the line takes it and keeps its quantity and rate.
    <Fact>
    Public Sub ADiscountTypedInTheQuantityPanelKeepsTheLinesQuantityAndRate()
        ProgramHost.Run(Sub()
                            StartPos()
                            Scan("8900001")
                            With Pos.BillingForm
                                ' A double click on the line's discount cell opens the quantity panel for the discount: 5, Enter.
                                .DGV.CurrentCell = .DGV.Rows(0).Cells("disc")
                                ProgramHost.Raise(.DGV, "OnCellDoubleClick", New DataGridViewCellEventArgs(.DGV.Columns("disc").Index, 0))
                                .Qty_TextBox.Text = "5"
                                ProgramHost.PressKey(.Qty_TextBox, Keys.Enter)
                                Assert.Equal({1.0, 55.0, 5.0}, {Val(.DGV.Rows(0).Cells("qty").Value & ""), Val(.DGV.Rows(0).Cells("rate").Value & ""), Val(.DGV.Rows(0).Cells("disc").Value & "")})
                                Assert.Equal(52.25, Val(.lblNetAmount.Text))
                                PayCash(1)
                            End With
                        End Sub)
    End Sub

    ' Line commands entered on an empty bill change nothing and throw nothing out of the barcode box.
    <Fact>
    Public Sub ShortEntriesOnAnEmptyBillLeaveItAsItIs()
        ProgramHost.Run(Sub()
                            StartPos()
                            ' 001's power "less than 99 as change quantity" (powers.pow1, place 179) on for WAVES.
                            Dim pow1 = CStr(JetTestDb.Scalar(LorbeVik.MainModule.connectionStringLogin, "select pow1 from powers where userid=2"))
                            JetTestDb.Run(LorbeVik.MainModule.connectionStringLogin, "update powers set pow1=? where userid=2", pow1.PadRight(179).Remove(178, 1).Insert(178, "Y"))
                            Try
                                SignInAgain()
                                ' A quantity for the last line, a rate for the last line and a line to delete.
                                For Each entry In {"5", "R-50", "D5x"}
                                    Scan(entry)
                                    Assert.Equal("", Pos.BillingForm.DGV.Rows(0).Cells("billname").Value & "")
                                    Assert.Equal(0.0, Val(Pos.BillingForm.lblNetAmount.Text))
                                Next
                            Finally
                                Pos.BillingForm.TxtBarcode.Text = ""
                                JetTestDb.Run(LorbeVik.MainModule.connectionStringLogin, "update powers set pow1=? where userid=2", pow1)
                                SignInAgain()
                            End Try
                        End Sub)
    End Sub

    ' A second operator whose id has no row in powers signs in after WAVES: none of WAVES's rights stay with him.
    <Fact>
    Public Sub ASecondOperatorWithNoPowersRowKeepsNoneOfTheFirstOnesRights()
        ProgramHost.Run(Sub()
                            StartPos()
                            Dim login = LorbeVik.MainModule.connectionStringLogin
                            ' WAVES with 001's power "less than 99 as change quantity" (powers.pow1, place 179) on.
                            Dim pow1 = CStr(JetTestDb.Scalar(login, "select pow1 from powers where userid=2"))
                            JetTestDb.Run(login, "update powers set pow1=? where userid=2", pow1.PadRight(179).Remove(178, 1).Insert(178, "Y"))
                            ' Operator POS9 (id 9), with no powers row, among the users the login reads.
                            JetTestDb.Run(login, "insert into login(id,soft,[name],pass,usertype,desig) values(9,'WAVES','POS9',?,'user','ADMIN')", LorbeVik.MainModule.EncryptData("POS9"))
                            LorbeVik.MainModule.loginDt = JetTestDb.Table(login, "select * from login")
                            Try
                                SignInAgain()
                                Assert.Equal("Y", LorbeVik.PowerModule.pwd_LessThan99AsChangeQty)
                                ' Log-off, Escape back to the user name, then POS9's name and password.
                                Click(Pos.BillingForm.LogOff_PictureBox)
                                ProgramHost.PressKey(Pos.MyLoginForm.TxtInput, Keys.Escape)
                                For Each entry In {"POS9", "POS9"}
                                    ProgramHost.WaitFor(Function() Pos.MyLoginForm.Enabled, "the login box")
                                    Pos.MyLoginForm.TxtInput.Text = entry
                                    ProgramHost.PressKey(Pos.MyLoginForm.TxtInput, Keys.Enter)
                                Next
                                ProgramHost.WaitFor(Function() Pos.BillingForm.Visible AndAlso Pos.BillingForm.Enabled, "BillingForm")
                                Assert.Equal("", LorbeVik.PowerModule.pwd_LessThan99AsChangeQty & "")
                                Assert.Equal("0", LorbeVik.PowerModule.pwd_UserForSingleCompany)
                            Finally
                                JetTestDb.Run(login, "update powers set pow1=? where userid=2", pow1)
                                JetTestDb.Run(login, "delete from login where id=9")
                                LorbeVik.MainModule.loginDt = JetTestDb.Table(login, "select * from login")
                                ' WAVES again at the password step, as the user step left him (his lock, taken on the
                                ' name step's worker at the start, stays held until the POS ends).
                                LorbeVik.MainModule.currentuserId = "2"
                                SignInAgain()
                            End Try
                        End Sub)
    End Sub

    ' With check marking on invoices (I), a sale is saved unchecked (U).
    <Fact>
    Public Sub ASaleSavedWithMarkCheckOnInvoicesIsStoredUnchecked()
        ProgramHost.Run(Sub()
                            StartPos()
                            ' 001's setup "mark check bill" (slipno mf1, place 117) I: sales are saved unchecked (U).
                            Dim mf1 = CStr(Scalar("select mf1 from slipno where srno=1"))
                            JetTestDb.Run(connectionString, "update slipno set mf1=? where srno=1", mf1.PadRight(117).Remove(116, 1).Insert(116, "I"))
                            Try
                                SignInAgain()
                                Dim unchecked = CInt(Scalar("select count(*) from mdis where uncheck='U'"))
                                Scan("8900001")
                                PayCash(1)
                                Assert.Equal(unchecked + 1, CInt(Scalar("select count(*) from mdis where uncheck='U'")))
                            Finally
                                JetTestDb.Run(connectionString, "update slipno set mf1=? where srno=1", mf1)
                                SignInAgain()
                            End Try
                        End Sub)
    End Sub

    ' A bill whose party has no ledger: the print reports it and goes on, instead of reloading the ledgers forever.
    <Fact>
    Public Sub ABillWhosePartyHasNoLedgerStillPrints()
        ProgramHost.Run(Sub()
                            StartPos()
                            ' The cash ledger is deleted while the POS is open; F5 reloads the ledgers, the pay modes stay on screen.
                            Dim cash = CStr(Pos.BillingForm.DGV_pay.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("ordno").Value) = "C2").Cells("codep").Value)
                            Dim ledger = JetTestDb.Table(connectionString, "select * from ledgername where id=?", cash).Rows(0)
                            Dim restore = Sub()
                                              If CInt(JetTestDb.Scalar(connectionString, "select count(*) from ledgername where id=?", cash)) = 0 Then
                                                  InsertRow("ledgername", ledger.Table.Columns.Cast(Of DataColumn).ToDictionary(Function(c) c.ColumnName.ToLower(), Function(c) ledger(c)))
                                              End If
                                          End Sub
                            JetTestDb.Run(connectionString, "delete from ledgername where id=?", cash)
                            ' Should the print hang, the ledger comes back after 30 seconds, which ends it.
                            Dim hung = False
                            Dim watchdog As New Threading.Timer(Sub(state)
                                                                    hung = True
                                                                    restore()
                                                                End Sub, Nothing, 30000, Threading.Timeout.Infinite)
                            Try
                                ProgramHost.PressKey(Pos.BillingForm.TxtBarcode, Keys.F5)
                                ProgramHost.WaitFor(Function() Pos.BillingForm.TxtBarcode.Enabled, "the reload")
                                Dim notices = ProgramHost.Dialogs.Count
                                Scan("8900002")
                                PayCash(1)
                                ProgramHost.WaitFor(Function() ProgramHost.Dialogs.Skip(notices).Any(Function(d) d.StartsWith("Format Error")), "the print")
                                Assert.False(hung, "The print hung until the ledger came back.")
                                Assert.Contains(ProgramHost.Dialogs.Skip(notices), Function(d) d.Contains("Ledger not found for party code " & cash))
                            Finally
                                watchdog.Dispose()
                                restore()
                                ' F5, and a bill resumed (cleared) puts the cash row back among the pay modes.
                                ProgramHost.PressKey(Pos.BillingForm.TxtBarcode, Keys.F5)
                                ProgramHost.WaitFor(Function() Pos.BillingForm.TxtBarcode.Enabled, "the reload")
                                Scan("8900001", "R")
                                Click(Pos.BillingForm.Ok_Button)
                            End Try
                        End Sub)
    End Sub

    ' Enter on the cash box left at 0: the bill is saved as paid in full, and the change shown is 0 (PayCash checks it).
    <Fact>
    Public Sub CashWithNothingTypedInIsTheBillPaidWithNoChange()
        ProgramHost.Run(Sub()
                            StartPos()
                            Dim bills = CInt(Scalar("select count(*) from mdis"))
                            Scan("8900001")
                            PayCash(1, 0)
                            Assert.Equal(bills + 1, CInt(Scalar("select count(*) from mdis")))
                        End Sub)
    End Sub

    ' A bill of a tax-paid item whose rate holds the GST stores its tax-paid total without that GST.
    <Fact>
    Public Sub ABillOfATaxPaidItemStoresItsValueLessTheGstInIt()
        ProgramHost.Run(Sub()
                            StartPos()
                            ' A tax-paid item at 118 with GST 9+9 inside its rate; F5 reloads the items.
                            InsertRow("items", New Dictionary(Of String, Object) From {{"code", 9103}, {"name", "POS3"}, {"barcode", "8900003"}, {"billname", "POS TEA"}, {"unit", "PCS"}, {"ratea", 118}, {"mrp", 120}, {"pack", 1},
                                                                                       {"gsttype", "Taxpaid"}, {"sgstinex", "Inclusive S/R"}, {"sgst", 9}, {"cgst", 9}})
                            ProgramHost.PressKey(Pos.BillingForm.TxtBarcode, Keys.F5)
                            ProgramHost.WaitFor(Function() Pos.BillingForm.TxtBarcode.Enabled, "the reload")
                            Scan("8900003")
                            PayCash(1)
                            Assert.Equal(100.0, CDbl(Scalar("select amountp from mdis where unid in (select unid from dis where code=9103)")))
                        End Sub)
    End Sub

    ' An exempt item and a tax-paid one on one bill: the tax-paid group, which has no sale type, makes no
    ' ledgers and does not post the exempt group's sales line again.
    <Fact>
    Public Sub ATaxPaidItemBesideAnExemptOneLeavesTheExemptSalesPostedOnce()
        ProgramHost.Run(Sub()
                            StartPos()
                            InsertRow("items", New Dictionary(Of String, Object) From {{"code", 9104}, {"name", "POS4"}, {"barcode", "8900004"}, {"billname", "POS SALT"}, {"unit", "PCS"}, {"ratea", 118}, {"mrp", 120}, {"pack", 1},
                                                                                       {"gsttype", "Taxpaid"}, {"sgstinex", "Inclusive S/R"}, {"sgst", 9}, {"cgst", 9}})
                            ProgramHost.PressKey(Pos.BillingForm.TxtBarcode, Keys.F5)
                            ProgramHost.WaitFor(Function() Pos.BillingForm.TxtBarcode.Enabled, "the reload")
                            Scan("8900001", "8900004")
                            PayCash(2)
                            Dim vch = Scalar("select voucher from mdis where unid in (select unid from dis where code=9104)")
                            ProgramHost.WaitFor(Function() CInt(JetTestDb.Scalar(connectionString, "select count(*) from vouchers where voucher=?", vch)) > 0, "the bill's vouchers", 30)
                            Dim exempt = Scalar("select scode from supportall where misc4='gst' and type='EES'")
                            Assert.Equal({55.0}, JetTestDb.Table(connectionString, "select credit from vouchers where voucher=? and pcode=?", vch, exempt).Rows.Cast(Of DataRow).Select(Function(r) CDbl(r(0))).ToArray())
                            Assert.Equal(1, CInt(Scalar("select count(*) from ledgername where lname='LOCAL GST SALES EXEMPTED'")))
                        End Sub)
    End Sub

End Class
