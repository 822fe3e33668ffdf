Imports System.IO
Imports System.Net
Imports System.Security.Cryptography.X509Certificates
Imports System.Windows.Forms
Imports WelsaVel

' Group O: a bill sent by SMS, WhatsApp and e-mail from the bill's own print panel
' (Transaction > Modify Sale Bills, the bill, Print), to the message-gateway stand-in
' (stubs/MessageGateway: HTTP on 127.0.0.1:8082, SMTP on 127.0.0.1:2525). The bill JS1 and its party
' J RAM TRADERS are JobsReportsTests.MakeData's.
<Collection("program")>
Public Class JobsCommTests
    Implements IClassFixture(Of JobsPrintCommTests.Gateway)

    Private ReadOnly gw As JobsPrintCommTests.Gateway

    Public Sub New(gateway As JobsPrintCommTests.Gateway)
        gw = gateway
    End Sub

    ''' <summary>Transaction > Modify Sale Bills for today, the bill opened (double click), then Print: the bill's print panel.</summary>
    Private Shared Function OpenBillPrintPanel(bill As String, net As String) As transactionform
        Setting.WidthNumberModifyTran = "256"
        ProgramHost.ClickMenu("modifysalesmenu")
        Dim l = modTranForm(mTFind)
        l.txtDateFrom.Text = Format(Today, "dd-MM-yyyy") : l.txtDateTo.Text = l.txtDateFrom.Text
        l.btnAccept.PerformClick()
        ProgramHost.WaitFor(Function() l.Enabled, "the bill list")
        l.DGV.CurrentCell = l.DGV.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("vcn").Value) = bill).Cells("vcn")
        ProgramHost.Raise(l.DGV, "OnDoubleClick", EventArgs.Empty)
        Dim f = newTranForm(TFindex)
        Assert.Equal({bill, net, ""}, {f.txtBillNo.Text, f.lblNetAmount.Text, f.lblOldBillAmountAmt.Text})
        f.btnPrintTransation.PerformClick()
        Assert.True(f.panelPrint.Visible)
        Return f
    End Function

    <Fact>
    Public Sub Bill_IsSentBySmsAndWhatsApp()
        ProgramHost.RunDayFirst(Sub()
                                    JobsReportsTests.MakeData()
                                    JobsPrintCommTests.PointSmsAtGateway()
                                    Dim viaWhatsApp = Setting.SendSmsUsingWhatsApp, helper = Setting.WhatsAppUsing3PartyApp
                                    Setting.SendSmsUsingWhatsApp = "N"
                                    Try
                                        Dim f = OpenBillPrintPanel("JS1", "630.00")
                                        ' SMS: the bill's message for the party's mobile, reviewed, then Send.
                                        f.btnPrint_Msg.PerformClick()
                                        Dim s = ProgramHost.Forms.WavesSMSForm
                                        Assert.Equal("9800000001", s.txtTo.Text)
                                        s.btnSendSms.PerformClick()
                                        ProgramHost.WaitFor(Function() gw.Arrived().Contains("/messageapi.asp"), "the bill's SMS")
                                        ' WhatsApp: SetUps' "send SMS by WhatsApp" through the WhatsApp helper (127.0.0.1:8082).
                                        Setting.SendSmsUsingWhatsApp = "Y" : Setting.WhatsAppUsing3PartyApp = "P"
                                        f.btnPrint_Msg.PerformClick()
                                        ProgramHost.WaitFor(Function() gw.Arrived().Contains("""/send"""), "the bill's WhatsApp message")
                                        Dim arrived = gw.Arrived()
                                        Assert.Contains("""path"": ""/messageapi.asp"", ""query"": {""username"": """", ""password"": """", ""sender"": """", ""mobile"": ""9800000001"", ""message"": ""Thanks for Shopping, Hope you had a good Experience", arrived)
                                        Assert.Contains("""path"": ""/send"", ""query"": {""mobile"": ""9800000001"", ""message"": ""Thanks for Shopping,\r\nHope you had a good Experience", arrived)
                                    Finally
                                        Setting.SendSmsUsingWhatsApp = viaWhatsApp : Setting.WhatsAppUsing3PartyApp = helper
                                    End Try
                                End Sub)
    End Sub

    ' The bill's print panel, SMS, "Schedule SMS" with a day and time typed, then Send, with SetUps' SMS engine on
    ' (the send is queued in the company's sentSms table for the engine to send at its time): the bill's message is
    ' queued for the party's mobile at the typed time, with no "Date time not valid".
    <Fact>
    Public Sub Bill_ScheduledSmsIsQueuedForItsTime()
        ProgramHost.RunDayFirst(Sub()
                                    JobsReportsTests.MakeData()
                                    Dim engine = Setting.SmsEngine, viaWhatsApp = Setting.SendSmsUsingWhatsApp
                                    Setting.SmsEngine = "Y" : Setting.SendSmsUsingWhatsApp = "N"
                                    Dim due = Today.AddDays(2).AddHours(10.5)
                                    Try
                                        Dim f = OpenBillPrintPanel("JS1", "630.00")
                                        f.btnPrint_Msg.PerformClick()
                                        Dim s = ProgramHost.Forms.WavesSMSForm
                                        s.rbtnSchedule.Checked = True
                                        s.MaskedTextBox1.Text = Format(due, "ddMMyyyyHHmm")
                                        ProgramHost.Dialogs.Clear()
                                        s.btnSendSms.PerformClick()
                                        Assert.Empty(ProgramHost.Dialogs)
                                        Dim queued = JetTestDb.Table(connectionString, "select emess, etime from sentSms where eto=? and status='P'", "9800000001")
                                        Assert.Equal(1, queued.Rows.Count)
                                        Assert.StartsWith("Thanks for Shopping", CStr(queued.Rows(0)("emess")))
                                        Assert.Equal(due, CDate(queued.Rows(0)("etime")))
                                    Finally
                                        Setting.SmsEngine = engine : Setting.SendSmsUsingWhatsApp = viaWhatsApp
                                        JetTestDb.Run(connectionString, "delete from sentSms where eto=?", "9800000001")
                                    End Try
                                End Sub)
    End Sub

    ' SetUps > WhatsApp Templates, Enter on the first setup, F2, a template and its use typed but no name, Save: the
    ' "Please enter the value" warning, and the new-template form stays open and usable (enabled) with what was typed.
    <Fact>
    Public Sub WhatsAppTemplate_SavedWithoutAName_StaysOpenWithItsText()
        ProgramHost.Run(Sub()
                            ProgramHost.ClickMenu("MenuWhatsAppTemplates")
                            Dim st = ProgramHost.Forms.WhatsAppSetupsForm
                            st.DGV.CurrentCell = st.DGV("question", 0)
                            ProgramHost.PressKey(st.DGV, Keys.Enter)
                            Dim l = ProgramHost.Forms.WhatsAppTemplateListForm
                            ProgramHost.PressKey(l.DGV, Keys.F2)
                            Dim n = ProgramHost.Forms.WhatsAppTemplateNewForm
                            n.TxtUsedFor.Texts = "SALE BILL" : n.TxtTemplate.Texts = "Dear {{1}}, your bill is ready"
                            ProgramHost.Dialogs.Clear()
                            n.BtnSave.PerformClick()
                            Assert.Equal({"Please enter the value"}, ProgramHost.Dialogs)
                            Assert.Equal({True, True}, {n.Visible, n.Enabled})
                            Assert.Equal("Dear {{1}}, your bill is ready", n.TxtTemplate.Texts)
                            n.BtnClose.PerformClick()
                            ProgramHost.PressKey(l.DGV, Keys.Escape)
                            ProgramHost.PressKey(st.DGV, Keys.Escape)
                            Assert.True(ProgramHost.Forms.mainform.Enabled)
                        End Sub)
    End Sub

    <Fact>
    Public Sub Bill_IsSentByEmail()
        ProgramHost.RunDayFirst(Sub()
            JobsReportsTests.MakeData()
            ' The bill's party gets an e-mail address, as the ledger master saves it (put back at the end).
            JetTestDb.Run(connectionString, "update ledgername set email=? where lname=?", "q.ram@localhost", "J RAM TRADERS")
            LorbeVik.LedgerModule.DataTable_Ledgers()
            ' The company's logo, which the mail carries: reports\complogo.jpg, put there by the user (no code of the
            ' program writes it; the desktop shows it as REPORTS\COMPLOGO.JPG) into the Reports folder the login made.
            Dim logo = Path.Combine(My.Application.Info.DirectoryPath, "Reports", "complogo.jpg")
            If Not File.Exists(logo) Then
                Using b As New Drawing.Bitmap(8, 8) : b.Save(logo, Drawing.Imaging.ImageFormat.Jpeg) : End Using
            End If
            ' Port 12's printer, the CUPS printer "PDF", picked in the print dialog of SetUps > Printer Setups.
            Assert.Equal("PDF", JobsSessionTests.SetUpPrinter(12))
            ' SetUps > Formats, A (INVOICE), F2: the laser format "Q LASER BILL" on port 12 (page setting 20), the
            ' party's name in its header; then O (DEFAULT SETUPS): the sale bill's default format.
            Dim c = JobsExportsTests.NewFormat(Keys.A, "Q LASER BILL")
            JobsExportsTests.PageSettings(c, New Dictionary(Of Integer, String) From {{20, "12"}})
            Dim ed = JobsExportsTests.PartLines(c, "B", {"DrawText(50,40,400,[BH_PARTYN.30],'Arial',12,1,0,0,0,0)"})
            ProgramHost.TypeKey(ed.RichTextBox1, ChrW(19))
            ProgramHost.TypeKey(ed.RichTextBox1, ChrW(27))
            JobsExportsTests.CloseFormats(c)
            Dim oldDefault = CStr(JetTestDb.Scalar(connectionString, "select frmname from mdoc where frmtype='DEFAULT' and sno=1") & "")
            With ProgramHost.Forms
                unloadframe()
                .ShadowForm.Close() : .mainform.Enabled = False : .ShadowForm.Show() : .ShadowForm.ShadoAlign(.FormatTypeForm)
                ProgramHost.PressKey(.FormatTypeForm.DGV, Keys.O)
                Dim d = .DefaultFormatNameForm
                d.DGV.CurrentCell = d.DGV.Rows.Cast(Of DataGridViewRow).First(Function(r) CInt(r.Cells("sno").Value) = 1).Cells("field")
                Dim bill = d.DGV.CurrentCell
                ProgramHost.PressKey(d.DGV, Keys.Enter)
                ' Mono's grid moves to the next row after the handled Enter (.NET does not): back to the sale bill's row.
                d.DGV.CurrentCell = bill
                d.DGVNames.CurrentCell = d.DGVNames.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("frmname").Value) = "Q LASER BILL").Cells(0)
                ProgramHost.PressKey(d.DGVNames, Keys.Enter)
                ProgramHost.PressKey(d.DGV, Keys.Escape)
            End With
            Dim pdfPrinter = Setting.PrintToPDF, trust = ServicePointManager.ServerCertificateValidationCallback
            ' SetUps > Printer Setups > PRINTER FOR PDF: the CUPS printer "PDF".
            Setting.PrintToPDF = "PDF"
            ' Mono is told to trust the stand-in's own certificate (<data>/smtp.pem), no other.
            Dim pem = File.ReadAllText(Path.Combine(Path.GetDirectoryName(gw.Received), "smtp.pem"))
            Dim own As New X509Certificate2(Convert.FromBase64String(pem.Split({"-----BEGIN CERTIFICATE-----", "-----END CERTIFICATE-----"}, StringSplitOptions.None)(1)))
            ServicePointManager.ServerCertificateValidationCallback = Function(sender, cert, chain, errors) cert IsNot Nothing AndAlso New X509Certificate2(cert).Thumbprint = own.Thumbprint
            Try
                Dim f = OpenBillPrintPanel("JS1", "630.00")
                ProgramHost.Dialogs.Clear()
                f.btnPrintEmail.PerformClick()
                Dim w = ProgramHost.Forms.WavesMailerForm
                Assert.True(w.Visible, String.Join(" | ", ProgramHost.Dialogs))
                Assert.Equal({"q.ram@localhost", "JS1"}, {w.txtTo.Text, w.txtSubject.Text})
                Dim attached = CStr(w.DGV.Rows(0).Cells("note").Value)
                ' The sender: a new account (F2 on the accounts, F2 again) on the stand-in's SMTP port, chosen with Enter.
                ProgramHost.PressKey(w, Keys.F2)
                If Not ProgramHost.Forms.EmailCreateForm.Visible Then ProgramHost.PressKey(ProgramHost.Forms.EmailListForm.DGV, Keys.F2)
                Dim a = ProgramHost.Forms.EmailCreateForm
                a.txtEmail.Text = "q.shop@localhost" : a.txtSmtpName.Text = "127.0.0.1" : a.txtSmtpPort.Text = "2525"
                a.txtPassword.Text = "Q MAILPASS" : a.txtReType.Text = "Q MAILPASS"
                a.btnSaveEmail.PerformClick()
                a.btnQuit.PerformClick()
                Dim list = ProgramHost.Forms.EmailListForm.DGV
                ' Typing "q.s" in the list finds the lower-case address (the search text is upper-cased).
                For Each k As Char In "q.s" : ProgramHost.TypeKey(list, k) : Next
                Assert.Equal({"Q.S", "q.shop@localhost"}, {ProgramHost.Forms.EmailListForm.lblSearch.Text, CStr(list.CurrentRow.Cells("email").Value)})
                ' F3 on the account and Save: the account loaded for a change is saved with its password.
                list.CurrentCell = list.Rows.Cast(Of DataGridViewRow).Last(Function(r) CStr(r.Cells("email").Value) = "q.shop@localhost").Cells("email")
                ProgramHost.PressKey(list, Keys.F3)
                a = ProgramHost.Forms.EmailCreateForm
                Assert.Equal("q.shop@localhost", a.txtEmail.Text)
                a.btnSaveEmail.PerformClick()
                Assert.DoesNotContain("Password Not Match", ProgramHost.Dialogs)
                Assert.False(a.Visible)
                list.CurrentCell = list.Rows.Cast(Of DataGridViewRow).Last(Function(r) CStr(r.Cells("email").Value) = "q.shop@localhost").Cells("email")
                ProgramHost.PressKey(list, Keys.Enter)
                w.btnSend.PerformClick()
                Console.WriteLine(String.Join(" | ", ProgramHost.Dialogs))
                Assert.Contains("Send Success", ProgramHost.Dialogs)
                Dim mail = gw.Arrived().Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Last(Function(x) x.Contains("""SMTP"""))
                Console.WriteLine(mail)
                Dim m = Newtonsoft.Json.Linq.JObject.Parse(mail)
                Assert.Equal({"q.shop@localhost", "q.ram@localhost", "JS1"}, {CStr(m("from")), CStr(m("to")(0)), CStr(m("subject"))})
                Assert.Contains("Please find herewith", CStr(m("text")))
                ' The bill's PDF (the mailer's attachment row) is printed by Mono's PostScript printing, which takes the
                ' program's Windows path as it is ("net48\EXPORTs\..."), so the mailer finds no file and sends none.
                Assert.EndsWith(".pdf", attached)
                Assert.Empty(m("attachments"))
            Finally
                Setting.PrintToPDF = pdfPrinter : ServicePointManager.ServerCertificateValidationCallback = trust
                JetTestDb.Run(connectionString, "update mdoc set frmname=? where frmtype='DEFAULT' and sno=1", oldDefault)
                ' The sender account goes (the members' mail test takes the first account, or makes its own when none).
                JetTestDb.Run(connectionString, "delete from emailid where email=?", "q.shop@localhost")
                JetTestDb.Run(connectionString, "update ledgername set email='' where lname=?", "J RAM TRADERS")
                LorbeVik.LedgerModule.DataTable_Ledgers()
                DataTable_MDOC()
            End Try
        End Sub)
    End Sub
End Class
