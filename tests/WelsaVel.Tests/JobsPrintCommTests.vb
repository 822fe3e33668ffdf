' Drives the program's directory, printing, export, messaging, bank-import, e-way-bill login and
' payment-machine screens through ProgramHost, clicking menus, pressing keys and raising events as
' a user would, then checks the forms, the dialogs shown and the database rows left behind. The
' Gateway fixture starts one local message gateway process for the whole class. Tests that send
' SMS or app messages first point the program at that process, then read what it recorded in its
' received file. NewMember, OpenMember and PointSmsAtGateway are shared steps. Forms are closed
' with Escape or their Close button so that mainform is free for the next menu click, which
' several tests assert.
Imports System.Data.Common
Imports System.Diagnostics
Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports WelsaVel

' Groups M, N (printing, export, formats, barcodes, e-invoice, e-way bill) and O, P (WhatsApp,
' SMS, e-mail, directory, bank import, payment machines), run from mainform's menu behind the
' licence check (ProgramHost), on data of this group ("M ..."). SMS and WhatsApp go to the
' message-gateway stand-in (stubs/MessageGateway) on the WhatsApp helper's 127.0.0.1:8082.
<Collection("program")>
Public Class JobsPrintCommTests
    Implements IClassFixture(Of JobsPrintCommTests.Gateway)

    ''' <summary>
    ''' The single Gateway instance that xUnit creates for this class through IClassFixture and
    ''' passes to every test's constructor, so all tests read the same received file.
    ''' </summary>
    Private ReadOnly gw As Gateway

    ''' <summary>
    ''' xUnit injects the class fixture here; the gateway process is already running and ready by
    ''' the time any test body runs.
    ''' </summary>
    Public Sub New(gateway As Gateway)
        gw = gateway
    End Sub

    ''' <summary>The message-gateway stand-in, started for this class with an empty store.</summary>
    Public Class Gateway
        Implements IDisposable
        ''' <summary>
        ''' Full path of the JSON-lines file the gateway process appends to. It lies inside a fresh
        ''' temporary folder, so it does not exist until the first request arrives.
        ''' </summary>
        Public ReadOnly Received As String
        ''' <summary>
        ''' Handle to the python3 child process, kept so that Dispose can end it.
        ''' </summary>
        Private ReadOnly standin As Process

        ''' <summary>
        ''' Locates the repository's stubs folder, starts the gateway script with its own data
        ''' folder, and blocks until the script reports it is up.
        ''' </summary>
        Public Sub New()
            Dim dir = New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
            ' Walks up from the test binaries' folder to the first ancestor that holds a "stubs"
            ' folder; if no ancestor has one, dir ends as Nothing and the path built below cannot
            ' be formed.
            Do Until dir Is Nothing OrElse Directory.Exists(Path.Combine(dir.FullName, "stubs"))
                dir = dir.Parent
            Loop
            ' A GUID in the folder name gives each fixture an empty store, so earlier runs'
            ' messages never show up in Arrived.
            Dim data = Path.Combine(Path.GetTempPath(), "m-gateway-" & Guid.NewGuid().ToString("N"))
            Received = Path.Combine(data, "received.jsonl")
            ' "-u" makes python3 write its output unbuffered, so the readiness line written by the
            ' script reaches the pipe at once rather than sitting in a buffer.
            Dim psi As New ProcessStartInfo("python3", "-u """ & Path.Combine(dir.FullName, "stubs", "MessageGateway", "gateway_standin.py") & """ --port 8082 --data """ & data & """")
            psi.UseShellExecute = False : psi.RedirectStandardOutput = True : psi.RedirectStandardError = True
            standin = Process.Start(psi)
            ' ReadLine blocks until the script prints its first line; this makes the constructor
            ' wait until the gateway can accept requests before any test sends one.
            standin.StandardOutput.ReadLine()
        End Sub

        ''' <summary>
        ''' Returns everything recorded so far as one string, or an empty string before the first
        ''' request. Tests search it with Contains, or poll it with WaitFor when the program sends
        ''' on another thread.
        ''' </summary>
        Public Function Arrived() As String
            Return If(File.Exists(Received), File.ReadAllText(Received), "")
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            ' The process is only killed if it is still running, so a script that already stopped
            ' does not make Kill throw.
            If Not standin.HasExited Then standin.Kill()
        End Sub
    End Class

    ''' <summary>
    ''' Runs a single-value query against the program's connectionString; the "?" markers are filled
    ''' from values in the order they are given.
    ''' </summary>
    Private Shared Function Scalar(sql As String, ParamArray values() As Object) As Object
        Return JetTestDb.Scalar(connectionString, sql, values)
    End Function

    ''' <summary>Master > Directory > Members, F2, the name and mobile, Ctrl+S and Yes, then Escape twice.</summary>
    Private Shared Sub NewMember(name As String, mobile As String)
        ' Each step depends on the form the previous one opened: F2 on the list's grid opens the
        ' create form, Ctrl+S asks for confirmation, and the two Escapes close the create form and
        ' then the list, leaving mainform ready for the caller's next menu click.
        ProgramHost.ClickMenu("menuMembers")
        ProgramHost.PressKey(ProgramHost.Forms.PersonalDirectoryListForm.DGV, Keys.F2)
        Dim f = ProgramHost.Forms.PersonalDirectoryCreateForm
        f.txtCname.Text = name : f.txtMobile.Text = mobile
        ProgramHost.Raise(f.txtCname, "OnKeyPress", New KeyPressEventArgs(ChrW(19)))
        f.btnSaveYes.PerformClick()
        ProgramHost.PressKey(f.txtCname, Keys.Escape)
        ProgramHost.PressKey(ProgramHost.Forms.PersonalDirectoryListForm.DGV, Keys.Escape)
    End Sub

    ''' <summary>Master > Directory > Members, the member's row and F3: the member's form.</summary>
    Private Shared Function OpenMember(name As String) As PersonalDirectoryCreateForm
        ProgramHost.ClickMenu("menuMembers")
        Dim list = ProgramHost.Forms.PersonalDirectoryListForm.DGV
        ' First throws InvalidOperationException if no row's cname equals the name exactly, so the
        ' member must be saved beforehand. Setting CurrentCell makes F3 open that row rather than
        ' whichever row was current.
        list.CurrentCell = list.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("cname").Value) = name).Cells("cname")
        ProgramHost.PressKey(list, Keys.F3)
        Return ProgramHost.Forms.PersonalDirectoryCreateForm
    End Function

    ''' <summary>The SMS gateway's addresses as SMSAPI<compid>.TXT gives them (send, change password, balance), read by the program's loader.</summary>
    Friend Shared Sub PointSmsAtGateway()
        ' The three lines are written in the order send, change password, balance, and the loader
        ' reads them in that order. The bracketed tokens are left for the program to fill in. The
        ' file name carries compid, so only the current company's settings are replaced.
        File.WriteAllLines(Path.Combine(My.Application.Info.DirectoryPath, "SMSAPI" & compid & ".TXT"),
                           {"http://127.0.0.1:8082/messageapi.asp?username=[USERNAME]&password=[PASSWORD]&sender=[SENDERID]&mobile=[MOBILENO]&message=[MYMESSAGE]",
                            "http://127.0.0.1:8082/changepasswordapi.asp?username=[USERNAME]&oldpassword=[PASSWORD]&newpassword=[NEWPASSWORD]",
                            "http://127.0.0.1:8082/balanceapi.asp?username=[USERNAME]&password=[PASSWORD]"})
        ' get_SmsApi is called after the file is written so that the program reloads the
        ' addresses; without it, the program would keep whatever it loaded at startup.
        get_SmsApi()
    End Sub

    <Fact>
    Public Sub SmsBalance_IsAskedOfTheGateway()
        ProgramHost.Run(Sub()
                            PointSmsAtGateway()
                            ' Clearing first lets the next equality check see only the dialogs
                            ' raised by the balance request, which is expected to be the single
                            ' reply "0".
                            ProgramHost.Dialogs.Clear()
                            ProgramHost.ClickMenu("menuSmsBalance")
                            Assert.Equal({"0"}, ProgramHost.Dialogs)
                            ' The gateway records the request path in JSON, so finding
                            ' "/balanceapi.asp" shows the third line of the address file was the
                            ' one used.
                            Assert.Contains("""path"": ""/balanceapi.asp""", gw.Arrived())
                            ' An enabled mainform shows that no modal form was left open by the
                            ' balance check.
                            Assert.True(ProgramHost.Forms.mainform.Enabled)
                        End Sub)
    End Sub

    <Fact>
    Public Sub Formats_AreLeftToTheSoftwareProvider()
        ProgramHost.Run(Sub()
                            ProgramHost.ClickMenu("menuFormats")
                            Dim f = ProgramHost.Forms.ONLYFORSOFTform
                            Assert.True(f.Visible)
                            Assert.StartsWith("Print formats can be changed by the software provider only.", f.lblMessage.Text)
                            f.btnOk.PerformClick()
                            Assert.True(ProgramHost.Forms.mainform.Enabled)
                        End Sub)
    End Sub

    ' Two members saved and listed; the list's search finds one as its code is typed; the filter panel (F10)
    ' keeps the ACTIVE members (Space in its status box) and is reset after, Cancel leaves it; each report
    ' button of the print menu names its report, and the address book is previewed.
    <Fact>
    Public Sub DirectoryMembers_AreListedFilteredAndReported()
        ProgramHost.Run(Sub()
                            NewMember("M RAVI KUMAR", "9811100001")
                            NewMember("M ASHA RANI", "9811100003")
                            Assert.Equal("9811100001", CStr(Scalar("select mobile from members where cname=?", "M RAVI KUMAR")))
                            ProgramHost.ClickMenu("menuMembers")
                            Dim f = ProgramHost.Forms.PersonalDirectoryListForm
                            ' A function rather than a list, so each call re-reads the grid and
                            ' reflects filtering done since the last call.
                            Dim names = Function() f.DGV.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("cname").Value)).ToList()
                            Assert.Contains("M RAVI KUMAR", names()) : Assert.Contains("M ASHA RANI", names())
                            ' Typed in the list, the member's code finds it (the search field is a user setting other lists share).
                            For Each c As Char In CStr(Scalar("select code from members where cname=?", "M ASHA RANI"))
                                ProgramHost.TypeKey(f.DGV, c)
                            Next
                            Assert.Equal("M ASHA RANI", CStr(f.DGV.CurrentRow.Cells("cname").Value))

                            ProgramHost.PressKey(f.DGV, Keys.F10)
                            ' A Space in the status box moves its value to the next choice; one
                            ' press from its starting value is expected to give ACTIVE, which the
                            ' next line checks.
                            ProgramHost.TypeKey(f.txtStatus, " "c)
                            Assert.Equal("ACTIVE", f.txtStatus.Text)
                            ProgramHost.TypeKey(f.txtStatus, ChrW(13))
                            f.btnFilterOk.PerformClick()
                            Assert.Contains("M ASHA RANI", names())
                            ' The count label must equal the database's number of ACTIVE members,
                            ' so the filter is checked against all members rather than only the
                            ' two just added.
                            Assert.Equal(CStr(Scalar("select count(*) from members where status='ACTIVE'")), f.lblCount.Text)
                            ' After OK the status box is expected back at BOTH, so the next time
                            ' the filter panel opens it starts unfiltered.
                            Assert.Equal("BOTH", f.txtStatus.Text)
                            ProgramHost.PressKey(f.DGV, Keys.F10)
                            f.btnFilterCancel.PerformClick()
                            Assert.False(f.panelFilters.Visible)

                            Dim titles As New List(Of String)
                            For Each b In {f.btnRptTelephoneBook, f.btnRptAddressBook, f.btnRptBirthday, f.btnRptAnniversary}
                                ' The print menu is opened afresh for each button, because the
                                ' Escape at the end of each pass closes it again.
                                ProgramHost.Raise(f.pbPrint, "OnClick", EventArgs.Empty)
                                b.PerformClick()
                                ' Label17 holds the title of the report chosen last, so the four
                                ' titles are collected in the order the buttons were clicked.
                                titles.Add(f.Label17.Text)
                                ProgramHost.PressKey(f.btnRptView, Keys.Escape)
                            Next
                            Assert.Equal({"TELEPHONE BOOK", "ADDRESS BOOK", "BIRTHDAYS", "ANNIVERSARIES"}, titles)
                            ProgramHost.Raise(f.pbPrint, "OnClick", EventArgs.Empty)
                            f.btnRptAddressBook.PerformClick()
                            ' Viewing the address book opens PrintPriviewForm, which is closed
                            ' with its own button before the list is escaped.
                            f.btnRptView.PerformClick()
                            Dim pv = ProgramHost.Forms.PrintPriviewForm
                            Assert.True(pv.Visible)
                            pv.btnClose.PerformClick()
                            ProgramHost.PressKey(f.DGV, Keys.Escape)
                        End Sub)
    End Sub

    ' The address book of a hundred members, previewed: three lines a member, 45 lines a page, so seven pages (the
    ' count took four lines a member, and the pages past the seventh printed the last members again).
    <Fact>
    Public Sub DirectoryAddressBook_OfAHundredMembers_PreviewsSevenPages()
        ProgramHost.Run(Sub()
                            ' Counts the members that already have a name, so that the loop adds
                            ' just enough to make exactly 100 and the count label can be checked
                            ' against "100".
                            Dim have = CInt(Scalar("select count(*) from members where cname<>''"))
                            Try
                                For n = have + 1 To 100
                                    ' Inserted rows get cid and code from 990001 upward and a
                                    ' zero-padded name such as "M BOOK 042", which the Finally
                                    ' block matches with its like pattern; each row has two
                                    ' address lines and a city.
                                    JetTestDb.Run(connectionString, "insert into members(cid,code,status,cname,mobile,add1,add2,city) values(?,?,'ACTIVE',?,?,'1 MAIN ROAD','NEAR PARK','DELHI')", 990000 + n, 990000 + n, "M BOOK " & Format(n, "000"), "98111" & Format(n, "00000"))
                                Next
                                ProgramHost.ClickMenu("menuMembers")
                                Dim f = ProgramHost.Forms.PersonalDirectoryListForm
                                Assert.Equal("100", f.lblCount.Text)
                                ProgramHost.Raise(f.pbPrint, "OnClick", EventArgs.Empty)
                                f.btnRptAddressBook.PerformClick()
                                f.btnRptView.PerformClick()
                                Dim pv = ProgramHost.Forms.PrintPriviewForm
                                Assert.True(pv.Visible)
                                ' 100 members at three lines each give 300 lines; 300 / 45 = 6.67,
                                ' so the preview must hold seven pages.
                                Assert.Equal(7, pv.totalPage)
                                pv.btnClose.PerformClick()
                                ProgramHost.PressKey(f.DGV, Keys.Escape)
                            Finally
                                ' Runs even when an assertion fails, so the bulk members never
                                ' remain to change the counts seen by other tests.
                                JetTestDb.Run(connectionString, "delete from members where cname like 'M BOOK %'")
                            End Try
                        End Sub)
    End Sub

    ' A filter that no member meets empties the list and its count (the earlier rows stayed on screen), and the
    ' list stays disabled while the new-member form that it opens is shown; Escape there gives the list back.
    <Fact>
    Public Sub DirectoryMembers_FilterMatchingNone_EmptiesTheList()
        ProgramHost.Run(Sub()
                            NewMember("M HARI OM", "9811100004")
                            ProgramHost.ClickMenu("menuMembers")
                            Dim f = ProgramHost.Forms.PersonalDirectoryListForm
                            ' A nonzero count before filtering makes the later "0" show that the
                            ' filter emptied the list.
                            Assert.NotEqual("0", f.lblCount.Text)
                            ProgramHost.PressKey(f.DGV, Keys.F10)
                            ' Three Spaces step the description match mode forward three choices
                            ' from its starting value; the next line checks that this lands on
                            ' EXACT.
                            For n = 1 To 3
                                ProgramHost.TypeKey(f.txtDesc, " "c)
                            Next
                            Assert.Equal("EXACT", f.txtDesc.Text)
                            f.txtDescText.Text = "M NO SUCH DESCRIPTION"
                            f.btnFilterOk.PerformClick()
                            Assert.Equal("0", f.lblCount.Text)
                            ' Both the label and the grid's own row count are checked, so a label
                            ' reset over rows left on screen would fail.
                            Assert.Equal(0, f.DGV.Rows.Count)
                            Dim c = ProgramHost.Forms.PersonalDirectoryCreateForm
                            Assert.True(c.Visible)
                            ' With no match, the list opens the new-member form and stays disabled
                            ' while it is shown; Escape on that form enables the list again.
                            Assert.False(f.Enabled)
                            ProgramHost.PressKey(c.txtCname, Keys.Escape)
                            Assert.True(f.Enabled)
                            ProgramHost.PressKey(f.DGV, Keys.Escape)
                        End Sub)
    End Sub

    ' The telephone book to Excel from the list's print menu: the workbook is saved, with the member in it (the
    ' short date in its name put slashes in the path, so the save failed).
    <Fact>
    Public Sub DirectoryPhoneBook_ExportedToExcel_IsSaved()
        ProgramHost.Run(Sub()
                            NewMember("M JAI PRAKASH", "9811100005")
                            ProgramHost.ClickMenu("menuMembers")
                            Dim f = ProgramHost.Forms.PersonalDirectoryListForm
                            ProgramHost.Raise(f.pbPrint, "OnClick", EventArgs.Empty)
                            f.btnRptTelephoneBook.PerformClick()
                            ' The export asks a question before saving; the queued No is the
                            ' answer given to it.
                            ProgramHost.Answers.Enqueue(DialogResult.No)
                            ' Counting the dialogs first lets Skip keep only the dialogs raised by
                            ' the export click.
                            Dim before = ProgramHost.Dialogs.Count
                            f.btnRptExcel.PerformClick()
                            Assert.Equal({"Entry Date Wise Report"}, ProgramHost.Dialogs.Skip(before))
                            ' ExcelFilename is a private instance field of the list form, so it is
                            ' read through reflection to find the workbook the export wrote.
                            Dim book = CStr(f.GetType().GetField("ExcelFilename", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f))
                            Using pkg As New OfficeOpenXml.ExcelPackage(New FileInfo(book))
                                ' Cells enumerates the used cells of the worksheet at index 1, and
                                ' the member's name must be among their values.
                                Assert.Contains("M JAI PRAKASH", pkg.Workbook.Worksheets(1).Cells.Select(Function(c) CStr(c.Value)))
                            End Using
                            ProgramHost.PressKey(f.DGV, Keys.Escape)
                        End Sub)
    End Sub

    <Fact>
    Public Sub MemberSms_And_WhatsApp_ReachTheGateways()
        ProgramHost.Run(Sub()
                            PointSmsAtGateway()
                            ' The "P" setting selects the way of sending app messages that posts
                            ' to the gateway, so the message can be seen in the received file.
                            Setting.WhatsAppUsing3PartyApp = "P"
                            NewMember("M SITA DEVI", "9811100002")
                            Dim m = OpenMember("M SITA DEVI")
                            ProgramHost.Raise(m.linkSms, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(m.linkSms.Links(0)))
                            Dim s = ProgramHost.Forms.WavesSMSForm
                            Assert.Equal("9811100002", s.txtTo.Text)
                            s.btnView.PerformClick()
                            ' A click on column 4 of the first row of the view grid sends the app
                            ' message. That send is not awaited, so WaitFor polls the received
                            ' file for the "/send" path.
                            ProgramHost.Raise(s.viewDGV, "OnCellClick", New DataGridViewCellEventArgs(4, 0))
                            ProgramHost.WaitFor(Function() gw.Arrived().Contains("/send"), "the WhatsApp message")
                            s.btnViewOk.PerformClick()
                            s.btnSendSms.PerformClick()
                            ' The SMS is also polled for, by the "/messageapi.asp" path from the
                            ' first line of the address file.
                            ProgramHost.WaitFor(Function() gw.Arrived().Contains("/messageapi.asp"), "the SMS")
                            Dim arrived = gw.Arrived()
                            Console.WriteLine(arrived)
                            ' The recorded SMS must carry the member's mobile and a message that
                            ' begins with the greeting built from the member's name.
                            Assert.Contains("""mobile"": ""9811100002"", ""message"": ""Dear M SITA DEVI Thanks for Connecting with us", arrived)
                        End Sub)
    End Sub

    <Fact>
    Public Sub MemberEmail_EmptyAddressIsRefused_AndAbsentServerReported()
        ProgramHost.Run(Sub()
                            NewMember("M GOPAL DAS", "9811100003")
                            Dim m = OpenMember("M GOPAL DAS")
                            ProgramHost.Raise(m.linkEmail, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(m.linkEmail.Links(0)))
                            Dim c = ProgramHost.Forms.EmailCreateForm
                            ' The account list opens the create form only when no sender account
                            ' exists, so on a later run this block is skipped and the saved
                            ' account is reused.
                            If c.Visible Then
                                ' No sender yet: the account list opens the new-account form.
                                c.txtEmail.Text = "m.shop@localhost" : c.txtSmtpName.Text = "127.0.0.1" : c.txtSmtpPort.Text = "2599"
                                c.txtPassword.Text = "M MAILPASS" : c.txtReType.Text = "M MAILPASS"
                                c.btnSaveEmail.PerformClick()
                                c.btnQuit.PerformClick()
                            End If
                            ' Enter on the account list picks the current account and opens the
                            ' mailer with that account as sender, as the next assertion checks.
                            ProgramHost.PressKey(ProgramHost.Forms.EmailListForm.DGV, Keys.Enter)
                            Dim w = ProgramHost.Forms.WavesMailerForm
                            Assert.Equal("m.shop@localhost", w.txtFrom.Text)
                            Assert.Equal("", w.txtTo.Text)
                            ' With an empty receiver, Send must raise the "Please enter" dialog
                            ' before any connection is tried.
                            w.btnSend.PerformClick()
                            Assert.Contains("Please enter the receiver's e-mail", ProgramHost.Dialogs)
                            w.txtTo.Text = "m.gopal@localhost"
                            w.btnSend.PerformClick()
                            Console.WriteLine(String.Join(" | ", ProgramHost.Dialogs))
                            ' With a receiver filled in, the attempt reaches the server settings
                            ' and is expected to end in a dialog starting "Email Sending Failed".
                            Assert.Contains(ProgramHost.Dialogs, Function(d) d.StartsWith("Email Sending Failed"))
                        End Sub)
    End Sub

    <Fact>
    Public Sub BankStatement_HdfcRowsAreRead()
        ' The workbook is built before ProgramHost.Run, so only the reading happens on the
        ' program's side.
        Dim book = Path.Combine(Path.GetTempPath(), "m-hdfc-" & Guid.NewGuid().ToString("N") & ".xlsx")
        Using pkg As New OfficeOpenXml.ExcelPackage(New FileInfo(book))
            Dim ws = pkg.Workbook.Worksheets.Add("Statement")
            ws.Cells(1, 1).Value = "M BANK STATEMENT"
            ' Rows 1 to 24 hold only column-1 text; the assertions expect the reader to take
            ' transactions from row 25 on.
            For r = 2 To 24
                ws.Cells(r, 1).Value = "M heading " & r
            Next
            ' A dash-separated description whose third part is "M ACME TRADERS", a credit given as
            ' the text "1,500.00" in column 6, and a date in column 4. The assertions expect the
            ' text to be read as 1500.0 and the debit as 0.0.
            ws.Cells(25, 2).Value = "NEFT-N0001-M ACME TRADERS-PUNE" : ws.Cells(25, 3).Value = "N0001" : ws.Cells(25, 4).Value = New Date(2026, 4, 5) : ws.Cells(25, 6).Value = "1,500.00"
            ' A slash-separated description whose third part is "M BETA STORES", with a numeric
            ' 250 in column 5. The assertions expect it to be read as a debit, with the credit as
            ' 0.0.
            ws.Cells(26, 2).Value = "IMPS/I0002/M BETA STORES/X" : ws.Cells(26, 3).Value = "I0002" : ws.Cells(26, 4).Value = New Date(2026, 4, 6) : ws.Cells(26, 5).Value = 250
            ' Row 27 is left empty, and the text in row 28 must not become a third row; the count
            ' of 2 shows that reading stops at the empty row.
            ws.Cells(28, 2).Value = "M after the blank row"
            ' Gives the date cells a day-month-year format, so the reader is expected to turn them
            ' back into the same dates.
            ws.Cells("D25:D26").Style.Numberformat.Format = "dd-mm-yyyy"
            pkg.Save()
        End Using
        ProgramHost.Run(Sub()
                            Dim f As New BankImportForm With {.MeLoadFrom = ProgramHost.Forms.mainform}
                            f.Show()
                            ' GetListData_HDFC is called directly and its task's Result is awaited
                            ' by blocking, which bypasses the file dialog. The form is shown first
                            ' because the reader runs against a shown form.
                            Dim rows = f.GetListData_HDFC(book, 1).Result
                            f.BtnClose.PerformClick()
                            Assert.Equal(2, rows.Count)
                            Assert.Equal({1500.0, 0.0, New Date(2026, 4, 5)}, {rows(0).Credit, rows(0).Debit, CObj(rows(0).Edate)})
                            Assert.Equal("M ACME TRADERS", rows(0).LnameFrom)
                            Assert.Equal({0.0, 250.0}, {rows(1).Credit, rows(1).Debit})
                            Assert.Equal("M BETA STORES", rows(1).LnameFrom)
                        End Sub)
    End Sub

    <Fact>
    Public Sub BankStatement_ASecondHdfcImportReplacesTheRows()
        ' Two statements: two rows, then one.
        Dim books = {2, 1}.Select(Function(n)
                                      Dim book = Path.Combine(Path.GetTempPath(), "m-hdfc-" & Guid.NewGuid().ToString("N") & ".xlsx")
                                      Using pkg As New OfficeOpenXml.ExcelPackage(New FileInfo(book))
                                          Dim ws = pkg.Workbook.Worksheets.Add("Statement")
                                          For r = 1 To 24
                                              ws.Cells(r, 1).Value = "M heading " & r
                                          Next
                                          For r = 25 To 24 + n
                                              ws.Cells(r, 2).Value = "NEFT-N" & r & "-M ACME TRADERS-PUNE" : ws.Cells(r, 3).Value = "N" & r : ws.Cells(r, 4).Value = New Date(2026, 4, 5) : ws.Cells(r, 6).Value = 100
                                          Next
                                          ws.Cells("D25:D26").Style.Numberformat.Format = "dd-mm-yyyy"
                                          pkg.Save()
                                      End Using
                                      Return book
                                  End Function).ToArray()
        ProgramHost.Run(Sub()
                            Dim f As New BankImportForm With {.MeLoadFrom = ProgramHost.Forms.mainform}
                            f.Show()
                            Try
                                For Each book In books
                                    ' nextFile supplies the path that the program's file dialog
                                    ' will return, so the click imports the given workbook without
                                    ' user input.
                                    JobsUtilitiesTests.nextFile = book
                                    JobsUtilitiesTests.WithDialogs(Sub() f.BtnHDFC.PerformClick())
                                    ' BtnBoB being enabled again is used as the sign that the
                                    ' import has finished before the next one starts.
                                    ProgramHost.WaitFor(Function() f.BtnBoB.Enabled, "the import")
                                Next
                                ' One row after imports of two and then one shows that the second
                                ' import replaced the grid; appending would have left three.
                                Assert.Equal(1, f.DGV.Rows.Count)
                            Finally
                                ' Clearing nextFile in Finally stops a later test's file dialog
                                ' from receiving this test's workbook.
                                JobsUtilitiesTests.nextFile = Nothing
                                f.BtnClose.PerformClick()
                            End Try
                        End Sub)
    End Sub

    <Fact>
    Public Sub EwbLoginSetup_IsSavedForItsKind()
        ProgramHost.Run(Sub()
                            ProgramHost.ClickMenu("menuEWBloginSetup")
                            Dim f = ProgramHost.Forms.EwayBillUserSettingForm
                            f.txtName.Text = "M EWBUSER" : f.txtPassword.Text = "M PASS1" : f.txtRePass.Text = "M PASS1"
                            f.btnSave.PerformClick()
                            ' Both usertype and username are stored encrypted, so the query
                            ' compares them with EncryptData of the plain values; this works only
                            ' because equal input gives equal encrypted text.
                            Assert.Equal(1, CInt(Scalar("select count(*) from gstLogins where usertype=? and username=?",
                                                        EncryptDecrypt.EncryptData("ewb"), EncryptDecrypt.EncryptData("M EWBUSER"))))
                            Assert.True(ProgramHost.Forms.mainform.Enabled)
                        End Sub)
    End Sub

    <Fact>
    Public Sub PaymentMachine_IsAddedAndListed()
        ProgramHost.Run(Sub()
                            ProgramHost.ClickMenu("MenuPOSMachines")
                            Dim f = ProgramHost.Forms.PosMachineList
                            ' The list loads asynchronously. It is ready once its grid has a data
                            ' source or once it has placed a NewPosMachine form among its
                            ' controls.
                            ProgramHost.WaitFor(Function() f.DGV.DataSource IsNot Nothing OrElse f.Controls.OfType(Of NewPosMachine).Any(), "the machine list")
                            ' Add New is clicked only when no add form is visible, so an add form
                            ' opened on its own is reused rather than doubled.
                            If Not f.Controls.OfType(Of NewPosMachine).Any(Function(x) x.Visible) Then f.BtnAddNew.PerformClick()
                            ' Last is the add form added most recently, which is the one just
                            ' opened.
                            Dim m = f.Controls.OfType(Of NewPosMachine).Last()
                            m.TxtSerial.Texts = "M SER-0001" : m.TxtIMEI.Texts = "M IMEI-77" : m.TxtStoreId.Texts = "M ST1"
                            m.TxtClientID.Texts = "M CL1" : m.TxtMerchantPOS.Texts = "M POS1" : m.TxtToken.Texts = "M TOK" : m.TxtMerchantID.Texts = "4455"
                            m.BtnSave.PerformClick()
                            ProgramHost.WaitFor(Function() f.DGV.Rows.Cast(Of DataGridViewRow).Any(Function(r) CStr(r.Cells("serialno").Value) = "M SER-0001"), "the new machine in the list")
                            ' The provider column is expected to hold the default value the save
                            ' writes; merchantid is compared as a number because it was entered as
                            ' digits.
                            Assert.Equal("PineLabs", CStr(Scalar("select posby from PosMachines where serialno=? and merchantid=4455", "M SER-0001")))
                            f.TitleBar1.BtnClose.PerformClick()
                        End Sub)
    End Sub

    <Fact>
    Public Sub SmsTemplate_IsSavedAndListed()
        ProgramHost.Run(Sub()
                            ProgramHost.ClickMenu("menuSMSsetups")
                            Dim f = ProgramHost.Forms.waves_sms_setups
                            ProgramHost.PressKey(f.DGV_SMS, Keys.F2)
                            f.Text_template_name.Text = "M BILLSMS" : f.txtSmsHead.Text = "M Dear customer" : f.txtSmsItem.Text = "bill" : f.txtSmsFoot.Text = "thanks"
                            f.btnSaveTemplate.PerformClick()
                            ' The list's MSG column joins head, item and foot with single spaces:
                            ' "M Dear customer" + " bill" + " thanks" gives "M Dear customer bill
                            ' thanks".
                            Assert.Contains(f.DGV_SMS.Rows.Cast(Of DataGridViewRow), Function(r) CStr(r.Cells("MSG").Value) = "M Dear customer bill thanks")
                            ' The template name is stored as smsid, so the saved head can be read
                            ' back by the name typed in.
                            Assert.Equal("M Dear customer", CStr(Scalar("select smsHead from smsTmpMst where smsid=?", "M BILLSMS")))
                            ProgramHost.PressKey(f.DGV_SMS, Keys.Escape)
                        End Sub)
    End Sub

End Class
