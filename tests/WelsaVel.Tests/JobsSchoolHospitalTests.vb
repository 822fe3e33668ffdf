' Drives the school, hospital and laboratory screens end to end through ProgramHost, with company
' type set by AsCompanyType, and checks each outcome by reading the Jet database with Scalar. Each
' test opens a menu, fills forms by typing, key presses and button clicks, then compares stored
' rows, grid cells, dialog texts or exported workbooks with expected values. Seeded rows use fixed
' ids and prefixed names so queries find exactly them, and several tests remove them in Finally
' blocks whatever the assertions did. SendMail is shared by the mail tests: it adds a sender
' account to the open mailer, replaces the process-wide certificate callback only for the send,
' then restores it and returns the gateway's JSON record of the mail. Pick chooses a named row
' from the selection list that a keystroke opens.
Imports System.Windows.Forms
Imports WelsaVel

' School, hospital O.P.D. and diagnostics lab, each from its menu in a company of that type.
<Collection("program")>
Public Class JobsSchoolHospitalTests
    Implements IClassFixture(Of JobsPrintCommTests.Gateway)

    ''' <summary>
    ''' The gateway fixture xUnit shares across this class; only SendMail reads it, for the
    ''' certificate file beside its Received path and for the mails it logged.
    ''' </summary>
    Private ReadOnly gw As JobsPrintCommTests.Gateway

    ''' <summary>
    ''' xUnit passes the same fixture instance to every test instance of this class.
    ''' </summary>
    Public Sub New(gateway As JobsPrintCommTests.Gateway)
        gw = gateway
    End Sub

    ''' <summary>
    ''' Runs one query on the shared connectionString and returns its first value; values fill the ?
    ''' placeholders in order.
    ''' </summary>
    Private Shared Function Scalar(sql As String, ParamArray values As Object()) As Object
        Return JetTestDb.Scalar(connectionString, sql, values)
    End Function

    ' A class and a batch made, a student admitted into the class, listed, edited and deleted.
    <Fact>
    Public Sub School_StudentIsAdmittedAndListed()
        ' The whole scenario runs in one host callback, so each form opened below stays open until
        ' the test closes it.
        ProgramHost.RunDayFirst(Sub()
            JobsTradeModulesTests.AsCompanyType("SCHOOL",
                Sub()
                    ' F2 on the class list opens the add form; the list stays open behind it and
                    ' is closed with Escape afterwards.
                    ProgramHost.ClickMenu("classedit")
                    Dim list = newClassListForm(clsIdx)
                    ProgramHost.PressKey(list.DGV, Keys.F2)
                    Dim c = newClassAddFrom(AclsIdx)
                    c.txtClassName.Text = "X1 CLASS ONE" : c.txtYear.Text = "YEAR"
                    c.btnSave.PerformClick() : c.btnQuit.PerformClick()
                    ProgramHost.PressKey(list.DGV, Keys.Escape)

                    ProgramHost.ClickMenu("menuSchoolBatchList")
                    Dim b = newSchoolBatchAddFrom(sbaIndex)
                    b.txtClassName.Text = "X1 CLASS ONE"
                    ' Enter in the class box resolves the typed class, so the batch gets that
                    ' class's id as cid, which the query below filters on.
                    ProgramHost.PressKey(b.txtClassName, Keys.Enter)
                    b.txtBatchName.Text = "X1 MORNING" : b.txtStartTime.Text = "08:00" : b.txtDuration.Text = "60" : b.txtMaxStd.Text = "30"
                    b.btnSave.PerformClick()
                    Dim cid = Scalar("select id from classes where classname=?", "X1 CLASS ONE")
                    ' maxStd is read back numerically, so 30.0 matches whether the column is
                    ' integer or double.
                    Assert.Equal(30.0, CDbl(Scalar("select maxStd from schBatch where batchName=? and cid=?", "X1 MORNING", cid)))
                    b.btnQuit.PerformClick()

                    ProgramHost.ClickMenu("menuStudentNewAddmission")
                    Dim f = newStudAdmForm(stdIndex)
                    ProgramHost.TypeKey(f.txtState, " "c)                   ' Space in the empty state box: the states list
                    Assert.Equal("SELECT STATE", newSelectionListForm(sltIndex).lblTitle.Text)
                    ' After Escape the admission form must be enabled again, which shows that
                    ' closing the states list hands control back to it.
                    ProgramHost.PressKey(newSelectionListForm(sltIndex).DGV, Keys.Escape)
                    Assert.True(f.Enabled)
                    f.txtSName.Text = "X1 RAHUL SHARMA" : f.txtFname.Text = "X1 MOHAN SHARMA" : f.txtCity.Text = "PUNE"
                    f.txtMobile.Text = "9800000531" : f.txtDOB.Text = "05/06/2015" : f.txtClassName.Text = "X1 CLASS ONE"
                    ' Enter in the class box, the last field here, brings up the save confirmation
                    ' panel asserted just below.
                    ProgramHost.PressKey(f.txtClassName, Keys.Enter)
                    Assert.True(f.panelSave.Visible)
                    f.btnSaveYes.PerformClick()
                    ' Admission writes a students row and a ledgername row that share one id, so
                    ' the same sid is used against both tables.
                    Dim sid = CStr(Scalar("select sid from students where sname=?", "X1 RAHUL SHARMA"))
                    Assert.Equal(CStr(cid), CStr(Scalar("select classid from students where sid=?", sid)))
                    Assert.Equal("Student", CStr(Scalar("select [type] from ledgername where id=?", sid)))
                    ProgramHost.PressKey(f.txtSName, Keys.Escape)

                    ProgramHost.ClickMenu("menuStudentAddmissionList")
                    Dim l = newStudentListForm(stdlIndex)
                    ' Single fails if the name appears on no row or on more than one, so leftovers
                    ' from an earlier run would fail here.
                    Dim row = l.DGV.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("sname").Value) = "X1 RAHUL SHARMA")
                    Assert.Equal("9800000531", CStr(row.Cells("mobile").Value))
                    ' F3 edits the student: the form comes back filled, and a changed city is saved over the same row.
                    l.DGV.CurrentCell = row.Cells("sname")
                    ProgramHost.PressKey(l.DGV, Keys.F3)
                    Dim g = newStudAdmForm(stdIndex)
                    ' The date typed as 05/06/2015 reads back as 5 June 2015, day first; the VB
                    ' literal #6/5/2015# is month/day, so both sides denote the same day.
                    Assert.Equal("X1 MOHAN SHARMA", g.txtFname.Text) : Assert.Equal(#6/5/2015#, CDate(g.txtDOB.Text))
                    g.txtCity.Text = "NASIK"
                    ' Enter in the class box opens the save panel again, as it did for the first
                    ' save.
                    ProgramHost.PressKey(g.txtClassName, Keys.Enter)
                    g.btnSaveYes.PerformClick()
                    ' City and father's name are checked together: the new city proves the save
                    ' landed on this sid, and the unchanged father's name proves the other fields
                    ' were kept.
                    Assert.Equal("NASIK|X1 MOHAN SHARMA", CStr(Scalar("select city from students where sid=?", sid)) & "|" & CStr(Scalar("select fname from students where sid=?", sid)))
                    ' Delete on the row, then Yes: the student and the ledger go.
                    l.DGV.CurrentCell = l.DGV.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("sid").Value) = sid).Cells("sname")
                    ProgramHost.PressKey(l.DGV, Keys.Delete)
                    l.btnDeleteYes.PerformClick()
                    ' Both counts are added, so only a zero in each table passes.
                    Assert.Equal(0, CInt(Scalar("select count(*) from ledgername where id=?", sid)) + CInt(Scalar("select count(*) from students where sid=?", sid)))
                    ProgramHost.PressKey(l.DGV, Keys.Escape)
                End Sub)
        End Sub)
    End Sub
    ' An admission with its course fees: two course lines keyed over the course grid (the class list gives each
    ' course and its fees), one dropped again with Delete; the total follows; the print panel shows and exports the
    ' admission; the student is saved with the one course's fees.
    <Fact>
    Public Sub School_AdmissionWithCourseFees()
        ProgramHost.RunDayFirst(Sub()
            JobsTradeModulesTests.AsCompanyType("SCHOOL",
                Sub()
                    ' Three classes are seeded with fixed ids: two courses with fees of 3000 and
                    ' 800, and one with no fees used as the student's class.
                    JetTestDb.Run(connectionString, "insert into classes(id,classname,fees) values(?,?,?)", 9101.0, "X1C COMPUTER", 3000.0)
                    JetTestDb.Run(connectionString, "insert into classes(id,classname,fees) values(?,?,?)", 9102.0, "X1C MUSIC", 800.0)
                    JetTestDb.Run(connectionString, "insert into classes(id,classname,fees) values(?,?,?)", 9103.0, "X1C CLASS", 0.0)
                    ProgramHost.ClickMenu("menuStudentNewAddmission")
                    Dim f = newStudAdmForm(stdIndex)
                    f.txtSName.Text = "X1C ASHA PATIL" : f.txtFname.Text = "X1C RAVI PATIL"
                    For Each course In {"X1C COMPUTER", "X1C MUSIC"}
                        ' Each course goes on the grid's last row, the blank one, so every pass
                        ' adds a new line.
                        f.DGV_Course.CurrentCell = f.DGV_Course.Rows(f.DGV_Course.Rows.Count - 1).Cells("course")
                        ProgramHost.PressKey(f.DGV_Course, Keys.Enter)
                        ProgramHost.PressKey(f.txtCourseName, Keys.C)          ' a key in the course box: the class list
                        Dim cl = newClassListForm(clsIdx)
                        ' SeekRow selects the class row by its name before Enter picks it.
                        JobsMastersTests.SeekRow(cl.DGV, "classname", course)
                        ProgramHost.PressKey(cl.DGV, Keys.Enter)
                        ' Enter through section and fees keeps the fees the class list filled in;
                        ' only the discount is typed.
                        ProgramHost.PressKey(f.txtSection, Keys.Enter)
                        ProgramHost.PressKey(f.txtFees, Keys.Enter)
                        f.txtDisA.Text = "500"
                        ProgramHost.PressKey(f.txtDisA, Keys.Enter)
                        ProgramHost.PressKey(f.txtNetFees, Keys.Enter)
                    Next
                    Assert.Equal("2800.00", f.lblTotalAmount.Text)               ' 3000 - 500 + 800 - 500
                    JobsMastersTests.SeekRow(f.DGV_Course, "course", "X1C MUSIC")
                    ProgramHost.PressKey(f.DGV_Course, Keys.Delete)
                    ' Removing the music line (800 - 500 = 300) leaves 2800 - 300 = 2500.
                    Assert.Equal("2500.00", f.lblTotalAmount.Text)
                    ' Ctrl+P: the print panel; View shows the admission, Export writes its workbook.
                    ProgramHost.PressKey(f.txtSName, Keys.Control Or Keys.P)
                    Assert.True(f.panelPrint.Visible)
                    f.btnView.PerformClick()
                    Assert.True(ProgramHost.Forms.PrintPriviewForm.Visible)
                    ProgramHost.PressKey(ProgramHost.Forms.PrintPriviewForm, Keys.Escape)
                    f.btnExport.PerformClick()
                    ' The exported file name carries the scholar number shown on the form; every
                    ' subfolder of the application directory is searched, because only the file
                    ' pattern is known here.
                    Assert.NotEmpty(IO.Directory.GetFiles(My.Application.Info.DirectoryPath, "Admission_" & f.txtScholar.Text & "_*.xlsx", IO.SearchOption.AllDirectories))
                    f.btnPrintQuit.PerformClick()
                    ' The admission's own class is the fee-free one, so only the remaining course
                    ' line sets the fees stored below.
                    f.txtClassName.Text = "X1C CLASS"
                    ProgramHost.PressKey(f.txtClassName, Keys.Enter)
                    f.btnSaveYes.PerformClick()
                    Dim sid = CStr(Scalar("select sid from students where sname=?", "X1C ASHA PATIL"))
                    ' Each column is read in its own query and the results are joined; 2500 is
                    ' 3000 less the 500 discount.
                    Assert.Equal("X1C COMPUTER|3000|500|2500", String.Join("|", {"course", "fees", "disa", "netfees"}.Select(Function(c) CStr(Scalar("select " & c & " from courses where sid=?", sid)))))
                    ' Exactly one course row shows that the deleted music line was not saved.
                    Assert.Equal(1, CInt(Scalar("select count(*) from courses where sid=?", sid)))
                    ProgramHost.PressKey(f.txtSName, Keys.Escape)
                End Sub)
        End Sub)
    End Sub

    ' Faculty salary: a faculty's two salary lines of one course (2.30 and 1.45 hours at 120), the course summary for
    ' the day with the course ticked in the class list: shown, exported (4.15 hours, 510) and e-mailed to the mail stand-in.
    <Fact>
    Public Sub School_FacultySalaryReportIsShownExportedAndMailed()
        ProgramHost.RunDayFirst(Sub()
            JobsTradeModulesTests.AsCompanyType("SCHOOL",
                Sub()
                    JobsMastersTests.AddLedger("X1S FACULTY ONE", "SUNDRY CREDITORS")
                    Dim lid = CStr(Scalar("select id from ledgername where lname=?", "X1S FACULTY ONE"))
                    JetTestDb.Run(connectionString, "insert into classes(id,classname,fees) values(?,?,?)", 9201.0, "X1S PHYSICS", 0.0)
                    ' The quantities are hours.minutes at a rate of 120: 2.30 is 2.5 hours, or
                    ' 300, and 1.45 is 1.75 hours, or 210.
                    For Each l In {({2.3, 300.0}), ({1.45, 210.0})}
                        ' Both lines share voucher -9201, sno 1, today's date, this faculty's
                        ' ledger id, class 9201 and section A.
                        JetTestDb.Run(connectionString, "insert into facSalaryDis(voucher,sno,sn,edate,lid,cid,sect,qty,rate,amount) values(?,?,?,?,?,?,?,?,?,?)", -9201.0, 1.0, l(0), Today, lid, 9201.0, "A", l(0), 120.0, l(1))
                    Next
                    ProgramHost.ClickMenu("menuCourseSalarySummary")
                    Dim f = ProgramHost.Forms.FacultySalaryReportForm
                    ' Enter through the date and faculty boxes keeps their defaults and moves on
                    ' to the course box.
                    For Each box As Control In {f.txtDateFrom, f.txtDateTo, f.txtFaculty}
                        ProgramHost.PressKey(box, Keys.Enter)
                    Next
                    ' F2 opens the class list; Space ticks the course and Enter closes the list,
                    ' after which the box reads SELECTED instead of a single name.
                    ProgramHost.PressKey(f.txtCourse, Keys.F2)
                    Dim cl = newClassListForm(clsIdx)
                    JobsMastersTests.SeekRow(cl.DGV, "classname", "X1S PHYSICS")
                    ProgramHost.PressKey(cl.DGV, Keys.Space)
                    ProgramHost.PressKey(cl.DGV, Keys.Enter)
                    Assert.Equal("SELECTED", f.txtCourse.Text)
                    f.btnPreviewReport.PerformClick()
                    ' The failure message lists every dialog shown, so a failed preview shows the
                    ' program's own message.
                    Assert.True(ProgramHost.Forms.PrintPriviewForm.Visible, String.Join(" | ", ProgramHost.Dialogs))
                    ProgramHost.PressKey(ProgramHost.Forms.PrintPriviewForm, Keys.Escape)
                    ' E-mail writes the report workbook and opens the mailer, with the file's path
                    ' in the note cell of its first row.
                    f.btnEmail.PerformClick()
                    Dim attached = CStr(ProgramHost.Forms.WavesMailerForm.DGV.Rows(0).Cells("note").Value)
                    Using pkg As New OfficeOpenXml.ExcelPackage(New IO.FileInfo(attached))
                        ' The non-empty cells of the first sheet are taken in sheet order as text,
                        ' so items can be found by value and position.
                        Dim cells = pkg.Workbook.Worksheets(1).Cells.Where(Function(c) c.Value IsNot Nothing).Select(Function(c) CStr(c.Value)).ToList()
                        Assert.Contains("X1S PHYSICS", cells) : Assert.Contains("X1S FACULTY ONE", cells)
                        ' The two cells after "Totals :" must be exactly the summed hours, 2:30 +
                        ' 1:45 = 4:15, and the summed amount, 300 + 210 = 510.
                        Assert.Equal({"4.15", "510"}, cells.Skip(cells.IndexOf("Totals :") + 1).ToArray())
                    End Using
                    Dim m = SendMail(gw, "x1s.office@localhost")
                    ' The date range is today to today, so both ends of the subject are today's
                    ' date in dd-MMM-yyyy form.
                    Assert.Equal("COURSE SALARY SUMMARY from " & Format(Today, "dd-MMM-yyyy") & " To " & Format(Today, "dd-MMM-yyyy"), CStr(m("subject")))
                    ' Only the file name is compared, since the gateway's record holds the
                    ' attachment as the mail carried it.
                    Assert.Contains(IO.Path.GetFileName(attached), m("attachments").ToString())
                    f.btnCancelReort.PerformClick()
                End Sub)
        End Sub)
    End Sub

    ' Faculty Salary List for the day, Delete on a salary sheet that has no lines, Yes: the sheet is deleted.
    <Fact>
    Public Sub School_FacultySalarySheetWithNoLinesIsDeleted()
        ProgramHost.RunDayFirst(Sub()
            JobsTradeModulesTests.AsCompanyType("SCHOOL",
                Sub()
                    ' A sheet with zero lines, quantity and amount and empty audit fields; entry
                    ' number 9202 is the value the list shows.
                    JetTestDb.Run(connectionString, "insert into facSalary(voucher,sno,edate,nos,qty,amount,ceby,cedt,cmby,cmdt) values(?,?,?,?,?,?,?,?,?,?)", -9202.0, 9202.0, Today, 0.0, 0.0, 0.0, "", "", "", "")
                    Try
                        ProgramHost.ClickMenu("menuFacultySalaryList")
                        Dim f = newFacultiSalaryListForm(fslIndex)
                        ' From and to are both today, typed dd-MM-yyyy, so the list holds today's
                        ' sheets, including the seeded one.
                        f.txtDateFrom.Text = Format(Today, "dd-MM-yyyy") : f.txtDateTo.Text = f.txtDateFrom.Text
                        f.btnAccept.PerformClick()
                        JobsMastersTests.SeekRow(f.DGV, "entryno", "9202")
                        ProgramHost.PressKey(f.DGV, Keys.Delete)
                        f.btnDeleteYes.PerformClick()
                        ' The count is read before the Finally runs its own delete, so it reflects
                        ' only the form's delete.
                        Assert.Equal(0, CInt(Scalar("select count(*) from facSalary where voucher=?", -9202.0)))
                        ' Escape is sent only while the form is not disposed.
                        If Not f.IsDisposed Then ProgramHost.PressKey(f.DGV, Keys.Escape)
                    Finally
                        ' Runs even if an assertion failed, so the seeded sheet is not left in the
                        ' data.
                        JetTestDb.Run(connectionString, "delete from facSalary where voucher=?", -9202.0)
                    End Try
                End Sub)
        End Sub)
    End Sub

    ' Faculty Salary List, its Report command: the Dispatch Summary ordered by Party, then by Station, on a day without
    ' bills says "No record found". Before the mend the query sorted on the party master (l), which it did not join.
    <Fact>
    Public Sub School_FacultySalaryListDispatchSummaryByPartyOrStation_RunsItsQuery()
        ProgramHost.RunDayFirst(Sub()
            JobsTradeModulesTests.AsCompanyType("SCHOOL",
                Sub()
                    ' A day at an end of the financial year other than today: if today is the last
                    ' day, the first day is used, otherwise the last.
                    Dim empty = Format(If(Today = financialyearto, financialyearfrom, financialyearto), "dd-MM-yyyy")
                    ProgramHost.ClickMenu("menuFacultySalaryList")
                    Dim f = newFacultiSalaryListForm(fslIndex)
                    f.txtDateFrom.Text = Format(Today, "dd-MM-yyyy") : f.txtDateTo.Text = f.txtDateFrom.Text
                    f.btnAccept.PerformClick()
                    For Each order In {"Party", "Station"}
                        ' The report panel opens from the picture box's click handler, raised
                        ' directly.
                        ProgramHost.Raise(f.pbReport, "OnClick", EventArgs.Empty)
                        f.txtRepDateFrom.Text = empty : f.txtRepDateTo.Text = empty
                        f.txtFormatReport.Text = "Dispatch Summary"
                        f.txtOrderReport.Text = order
                        ' The dialog count is noted first, so Skip(before) yields only the
                        ' messages this preview produced, which must be exactly the one.
                        Dim before = ProgramHost.Dialogs.Count
                        f.btnPreviewReport.PerformClick()
                        Assert.Equal({"No record found"}, ProgramHost.Dialogs.Skip(before))
                        ' Cancel closes the report panel, so the next pass opens it again from the
                        ' picture box.
                        f.btnCancelReort.PerformClick()
                    Next
                    If Not f.IsDisposed Then ProgramHost.PressKey(f.DGV, Keys.Escape)
                End Sub)
        End Sub)
    End Sub

    ' Class outstanding: a student's account on a course with a pending fee of 1500; E-mail hands the mailer the
    ' report's workbook, which is on disk and lists the student.
    <Fact>
    Public Sub School_OutstandingIsMailedWithItsWorkbook()
        ProgramHost.RunDayFirst(Sub()
            JobsTradeModulesTests.AsCompanyType("SCHOOL",
                Sub()
                    ' The account is a debtor with city PUNE; the report writes the name followed
                    ' by the city in brackets.
                    JobsMastersTests.AddLedger("X1O MEENA KULKARNI", "SUNDRY DEBTORS", Sub(a) a.txtCity.Text = "PUNE")
                    Dim lid = CStr(Scalar("select id from ledgername where lname=?", "X1O MEENA KULKARNI"))
                    Try
                        ' A course row for this account with fees of 1500 under class id 9301.
                        JetTestDb.Run(connectionString, "insert into courses(sno,sid,cid,fees) values(?,?,?,?)", 1.0, lid, 9301.0, 1500.0)
                        ' One open bill of 1500 with balance 1500, dated and due on the first day
                        ' of the financial year.
                        JetTestDb.Run(connectionString, "insert into pendings(ord,ddate,vcn,invtype,final,balance,duedays,duedate) values(?,?,?,?,?,?,?,?)", lid, financialyearfrom, "X1O/1", "O", 1500.0, 1500.0, 0.0, financialyearfrom)
                        ProgramHost.ClickMenu("menuOutstandingClassWise")
                        Dim f = ProgramHost.Forms.SchoolOutStandingForm
                        f.btnEmail.PerformClick()
                        Dim w = ProgramHost.Forms.WavesMailerForm
                        Assert.True(w.Visible, String.Join(" | ", ProgramHost.Dialogs))
                        Dim attached = CStr(w.DGV.Rows(0).Cells("note").Value)
                        Assert.True(IO.File.Exists(attached), "no file " & attached)
                        Using pkg As New OfficeOpenXml.ExcelPackage(New IO.FileInfo(attached))
                            ' StartsWith is used so text after the bracketed city in the same cell
                            ' still matches.
                            Assert.Contains(pkg.Workbook.Worksheets(1).Cells, Function(c) CStr(c.Value & "").StartsWith("X1O MEENA KULKARNI (PUNE)"))
                        End Using
                        w.btnCancel.PerformClick()
                        f.btnCancel.PerformClick()
                    Finally
                        ' The pending bill and the course row are removed whatever happened; the
                        ' ledger itself stays.
                        JetTestDb.Run(connectionString, "delete from pendings where vcn=?", "X1O/1")
                        JetTestDb.Run(connectionString, "delete from courses where sid=?", lid)
                    End Try
                End Sub)
        End Sub)
    End Sub

    ''' <summary>The open mailer sent from a new sender account on the mail stand-in's SMTP port, whose certificate
    ''' alone is trusted (as JobsCommTests.Bill_IsSentByEmail); the mail as the stand-in kept it.</summary>
    Friend Shared Function SendMail(gw As JobsPrintCommTests.Gateway, toAddress As String) As Newtonsoft.Json.Linq.JObject
        ' Precondition: the mailer is already open, and its first grid row holds the attachment.
        Dim w = ProgramHost.Forms.WavesMailerForm
        Assert.True(w.Visible, String.Join(" | ", ProgramHost.Dialogs))
        w.txtTo.Text = toAddress
        ' F2 opens the account form either directly or through the email list; when the list
        ' shows, a second F2 on it opens the form.
        ProgramHost.PressKey(w, Keys.F2)
        If Not ProgramHost.Forms.EmailCreateForm.Visible Then ProgramHost.PressKey(ProgramHost.Forms.EmailListForm.DGV, Keys.F2)
        Dim a = ProgramHost.Forms.EmailCreateForm
        ' The sender account points at the local SMTP server on port 2525; the password is typed
        ' twice to match the retype check.
        a.txtEmail.Text = "x.sender@localhost" : a.txtSmtpName.Text = "127.0.0.1" : a.txtSmtpPort.Text = "2525"
        a.txtPassword.Text = "X MAILPASS" : a.txtReType.Text = "X MAILPASS"
        a.btnSaveEmail.PerformClick()
        a.btnQuit.PerformClick()
        Dim list = ProgramHost.Forms.EmailListForm.DGV
        ' Last takes the newest row with this address, in case older ones exist, and Enter makes
        ' it the mailer's sender.
        list.CurrentCell = list.Rows.Cast(Of DataGridViewRow).Last(Function(r) CStr(r.Cells("email").Value) = "x.sender@localhost").Cells("email")
        ProgramHost.PressKey(list, Keys.Enter)
        ' The company's logo, which every mail carries: reports\complogo.jpg, the user's file in the login's Reports (see JobsCommTests).
        Dim logo = IO.Path.Combine(My.Application.Info.DirectoryPath, "Reports", "complogo.jpg")
        ' An 8 by 8 JPEG is written only when no logo exists; an existing logo is left as it is.
        If Not IO.File.Exists(logo) Then
            Using b As New Drawing.Bitmap(8, 8) : b.Save(logo, Drawing.Imaging.ImageFormat.Jpeg) : End Using
        End If
        ' The process-wide callback is kept so it can be put back once the send is done.
        Dim trust = Net.ServicePointManager.ServerCertificateValidationCallback
        Dim pem = IO.File.ReadAllText(IO.Path.Combine(IO.Path.GetDirectoryName(gw.Received), "smtp.pem"))
        ' The PEM text is split on its BEGIN and END markers; the middle piece is the base64 body,
        ' whose line breaks Convert.FromBase64String skips.
        Dim own As New Security.Cryptography.X509Certificates.X509Certificate2(Convert.FromBase64String(pem.Split({"-----BEGIN CERTIFICATE-----", "-----END CERTIFICATE-----"}, StringSplitOptions.None)(1)))
        ' During the send, a server certificate is accepted only when its thumbprint equals that
        ' of the certificate read above; a missing certificate is refused.
        Net.ServicePointManager.ServerCertificateValidationCallback = Function(sender, cert, chain, errors) cert IsNot Nothing AndAlso New Security.Cryptography.X509Certificates.X509Certificate2(cert).Thumbprint = own.Thumbprint
        Try
            w.btnSend.PerformClick()
        Finally
            ' The callback is restored and the sender account deleted even when the send throws.
            Net.ServicePointManager.ServerCertificateValidationCallback = trust
            JetTestDb.Run(connectionString, "delete from emailid where email=?", "x.sender@localhost")
        End Try
        ' The send must report success through a dialog before the gateway log is read.
        Assert.True(ProgramHost.Dialogs.Contains("Send Success"), String.Join(" | ", ProgramHost.Dialogs))
        ' The gateway log is one JSON object per line; the last line that names SMTP and the
        ' recipient is this mail.
        Return Newtonsoft.Json.Linq.JObject.Parse(gw.Arrived().Split({vbLf}, StringSplitOptions.RemoveEmptyEntries).Last(Function(x) x.Contains("""SMTP""") AndAlso x.Contains(toAddress)))
    End Function

    ' An O.P.D. patient registered, admitted in I.P.D., and shown in the O.P.D. register.
    <Fact>
    Public Sub Hospital_OpdPatientIsRegisteredAndShown()
        ProgramHost.RunDayFirst(Sub()
            JobsTradeModulesTests.AsCompanyType("HOSPITAL",
                Sub()
                    ProgramHost.ClickMenu("menuOpdNew")
                    Dim f = newOPDForm(opdIndex)
                    ' The name is typed in lower case but searched in upper case below, so the
                    ' form must store it upper-cased.
                    f.txtPatientName.Text = "x2 sunita desai" : f.txtAge.Text = "34" : f.txtSex.Text = "F"
                    f.txtCity.Text = "NASIK" : f.txtMobile.Text = "9800000532" : f.txtAmount.Text = "250"
                    f.btnSave.PerformClick()
                    Dim opdNo = Scalar("select opdno from opd where pname=?", "X2 SUNITA DESAI")
                    ' The saved O.P.D. number is read from the table and must end the label's Tag
                    ' message.
                    Assert.EndsWith("Saved O.P.D. No. : " & CStr(opdNo), CStr(f.lblNumber.Tag))
                    Assert.Equal(250.0, CDbl(Scalar("select amount from opd where opdno=?", opdNo)))
                    f.btnExit.PerformClick()
                    ' The O.P.D. patient admitted in I.P.D. by the O.P.D. number.
                    ProgramHost.ClickMenu("menuIPDRegistration")
                    Dim i = newIPDForm(ipdIndex)
                    i.txtOPDno.Text = CStr(opdNo)
                    ' Raising Validated on the number box loads the O.P.D. patient into the I.P.D.
                    ' form, which is how the mobile reaches the ipd row.
                    ProgramHost.Raise(i.txtOPDno, "OnValidated", EventArgs.Empty)
                    i.btnSave.PerformClick()
                    Assert.Equal("9800000532", CStr(Scalar("select mobile from ipd where pname=?", "X2 SUNITA DESAI")))
                    i.btnExit.PerformClick()

                    ProgramHost.ClickMenu("menuOpdRegister")
                    ' The period form is accepted with its default dates, which cover today's
                    ' registration.
                    newSelectPeriodForm(spIndex).btnAccept.PerformClick()
                    Dim row = ProgramHost.Forms.OpdRegisterForm.DGV.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("pname").Value) = "X2 SUNITA DESAI")
                    Assert.Equal("9800000532", CStr(row.Cells("mobile").Value))
                    ProgramHost.PressKey(ProgramHost.Forms.OpdRegisterForm.DGV, Keys.Escape)
                End Sub)
        End Sub)
    End Sub

    ' Hospital > Charges Master: a charge whose room-type rate (room type 7, column ch7) is 500, current as the form
    ' opens, keeps 500 after Edit and Save (before the mend the rate grid was filled after the charge was shown, read
    ' 0.00 and Save wrote 0); a charge then added starts at 0 for that room type, not the rate shown before Add.
    <Fact>
    Public Sub Hospital_ChargeKeepsItsRoomRates()
        ProgramHost.Run(Sub()
            JobsTradeModulesTests.AsCompanyType("HOSPITAL",
                Sub()
                    ' A charge group and room type 7 are seeded so the charge can refer to them;
                    ' only ch7, the column for room type 7, holds a rate.
                    JetTestDb.Run(connectionString, "insert into chargesGroup(id,edate,gname) values(?,?,?)", 9701.0, Today, "X7 WARD")
                    JetTestDb.Run(connectionString, "insert into roomtype(id,edate,rtname) values(?,?,?)", 7.0, Today, "X7 GENERAL")
                    JetTestDb.Run(connectionString, "insert into charges(id,edate,cname,gcode,redit,rate,dis,dismax,ch1,ch2,ch3,ch4,ch5,ch6,ch7,ch8,ch9,ch10) values(?,?,?,?,?,?,?,?,0,0,0,0,0,0,?,0,0,0)",
                                  9701.0, Today, "ZX7 ICU VISIT", 9701.0, "Yes", 100.0, "No", 0.0, 500.0)
                    ProgramHost.ClickMenu("menuHospitalChargesMaster")
                    Dim f = ProgramHost.Forms.HospitalChargesForm
                    ' The seeded charge must be the current row when the form opens, so Edit acts
                    ' on it.
                    Assert.Equal("ZX7 ICU VISIT", CStr(f.DGV.CurrentRow.Cells("name").Value))
                    f.btnEdit.PerformClick() : f.btnSave.PerformClick()
                    ' Edit then Save with nothing changed must write back the 500 the charge
                    ' already had.
                    Assert.Equal(500.0, CDbl(Scalar("select ch7 from charges where cname=?", "ZX7 ICU VISIT")))
                    f.btnAdd.PerformClick() : f.txtChName.Text = "ZX7 DRESSING" : f.btnSave.PerformClick()
                    ' The new charge's ch7 must be 0, so the rate shown for the previous charge is
                    ' not carried over by Add.
                    Assert.Equal(0.0, CDbl(Scalar("select ch7 from charges where cname=?", "ZX7 DRESSING")))
                    f.btnExit.PerformClick()
                End Sub)
        End Sub)
    End Sub

    ' A lab and a test master made, then a lab registration of the test.
    <Fact>
    Public Sub Lab_RegistrationIsSaved()
        ProgramHost.Run(Sub()
            JobsTradeModulesTests.AsCompanyType("LABORATORY",
                Sub()
                    ProgramHost.ClickMenu("menuDiagnosisLabMaster")
                    Dim m = ProgramHost.Forms.DiagnosisLabMasterForm
                    ' Each master is added, saved and closed in turn, so the registration's lists
                    ' can offer them.
                    m.btnAdd.PerformClick() : m.txtLabName.Text = "X3 CITY LAB" : m.btnSave.PerformClick() : m.btnExit.PerformClick()
                    ProgramHost.ClickMenu("menuDiagnosisTestMaster")
                    Dim t = ProgramHost.Forms.DiagnosisTestMasterForm
                    t.btnAdd.PerformClick() : t.txtTestName.Text = "X3 GLUCOSE" : t.txtRate.Text = "80" : t.btnSave.PerformClick() : t.btnExit.PerformClick()

                    ProgramHost.ClickMenu("menuDiagnosisLabRegistration")
                    Dim f = ProgramHost.Forms.LabRegistrationForm
                    ' Pick chooses the lab from the list that a keystroke opens.
                    Pick(f.txtLab, "X3 CITY LAB")
                    f.txtPName.Text = "X3 ANIL JOSHI" : f.txtAge.Text = "40"
                    ' Enter on the grid starts a test line, whose name box is then picked.
                    ProgramHost.PressKey(f.DGV, Keys.Enter)
                    Pick(f.txtTestName, "X3 GLUCOSE")
                    ' Enter in the rate box keeps the test master's rate of 80.
                    ProgramHost.PressKey(f.txtRate, Keys.Enter)
                    f.btnSave.PerformClick()
                    Dim labNo = Scalar("select labno from lab where pname=?", "X3 ANIL JOSHI")
                    ' The save dialog must quote the lab number stored for this patient.
                    Assert.Contains("Lab No. " & CStr(labNo) & " saved", ProgramHost.Dialogs)
                    Dim testId = Scalar("select id from testMst where lname=?", "X3 GLUCOSE")
                    ' The line is found by lab number and test id, and its amount must be the
                    ' master rate.
                    Assert.Equal(80.0, CDbl(Scalar("select amount from labDis where labno=? and labid=?", labNo, testId)))
                    f.btnQuit.PerformClick()
                End Sub)
        End Sub)
    End Sub

    ' Diagnostics > Master in a hospital (its updation makes the lab tables): a test saved with its YES/NO box at YES
    ' stores YES (before the mend, 0); a sub-speciality X5 HAEMATOLOGY added with its lab and account picked, selected
    ' and deleted is gone from sublabmst and the grid (before the mend Delete read a 'code' column the grid lacks and threw).
    <Fact>
    Public Sub Lab_TestKeepsYes_SubSpecialityIsDeleted()
        ProgramHost.Run(Sub()
            JobsTradeModulesTests.AsCompanyType("HOSPITAL",
                Sub()
                    ProgramHost.ClickMenu("menuDiagnosisLabMaster")
                    Dim m = ProgramHost.Forms.DiagnosisLabMasterForm
                    m.btnAdd.PerformClick() : m.txtLabName.Text = "X5 PATH LAB" : m.btnSave.PerformClick() : m.btnExit.PerformClick()
                    ProgramHost.ClickMenu("menuDiagnosisTestMaster")
                    Dim t = ProgramHost.Forms.DiagnosisTestMasterForm
                    ' The test is saved without touching its YES/NO box, so the YES checked below
                    ' is the value it starts with.
                    t.btnAdd.PerformClick() : t.txtTestName.Text = "X5 ESR" : t.btnSave.PerformClick() : t.btnExit.PerformClick()
                    Assert.Equal("YES", CStr(Scalar("select disc from testMst where lname=?", "X5 ESR")))

                    ProgramHost.ClickMenu("menuDiagnosisSubSpecialityMaster")
                    Dim s = ProgramHost.Forms.DiagnosisSubLabMasterForm
                    s.btnAdd.PerformClick() : s.txtLabname.Text = "X5 HAEMATOLOGY"
                    Pick(s.txtLabMst, "X5 PATH LAB")
                    ' A keystroke in the account box opens the ledger list; Enter takes whatever
                    ' row is current.
                    ProgramHost.PressKey(s.txtAcName, Keys.A) : ProgramHost.PressKey(newLedgerForm(ledIndex).DGV, Keys.Enter)
                    s.btnSave.PerformClick()
                    ' SeekRow selects the new row so Delete acts on it.
                    JobsMastersTests.SeekRow(s.DGV, "lname", "X5 HAEMATOLOGY")
                    s.btnDelete.PerformClick()
                    Assert.Equal(0, CInt(Scalar("select count(*) from sublabmst where lname=?", "X5 HAEMATOLOGY")))
                    ' The row must also be gone from the grid, not only from sublabmst.
                    Assert.DoesNotContain(s.DGV.Rows.Cast(Of DataGridViewRow), Function(r) CStr(r.Cells("lname").Value) = "X5 HAEMATOLOGY")
                    s.btnExit.PerformClick()
                End Sub)
        End Sub)
    End Sub

    ''' <summary>A key in a picked box opens its list; the named row is chosen with Enter.</summary>
    Private Shared Sub Pick(box As TextBox, name As String)
        ' Any key opens the list; A is used here.
        ProgramHost.PressKey(box, Keys.A)
        Dim p = newSelectionListForm(sltIndex)
        ' myFieldName names the list's display column; Single fails if the name is missing or
        ' appears twice.
        p.DGV.CurrentCell = p.DGV.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells(p.myFieldName).Value) = name).Cells(p.myFieldName)
        ProgramHost.PressKey(p.DGV, Keys.Enter)
    End Sub

    ' A qualification keyed over its grid (each cell picked, F2, the text, Enter) is saved with the admission and
    ' shown again by its modify; the cleared form then takes the next student as a new one.
    <Fact>
    Public Sub School_AdmissionWithAQualification()
        ProgramHost.RunDayFirst(Sub()
            JobsTradeModulesTests.AsCompanyType("SCHOOL",
                Sub()
                    ' A fee-free class, so saving the admission needs no course lines.
                    JetTestDb.Run(connectionString, "insert into classes(id,classname,fees) values(?,?,?)", 9111.0, "X1Q CLASS", 0.0)
                    ProgramHost.ClickMenu("menuStudentNewAddmission")
                    Dim f = newStudAdmForm(stdIndex), g = f.DGV
                    Dim qualification = {"B.SC", "PUNE UNIVERSITY", "2020", "PHYSICS", "FIRST"}
                    ' Select pairs each column name with its index, which picks the matching value
                    ' from the qualification array.
                    For Each c In {"Degree", "University", "PYear", "Subjects", "Result"}.Select(Function(n, i) New With {n, i})
                        g.CurrentCell = g.Rows(0).Cells(c.n)
                        ' F2 puts the cell in edit mode, so EditingControl exists for the text to
                        ' be set.
                        ProgramHost.PressKey(g, Keys.F2)
                        g.EditingControl.Text = qualification(c.i)
                        ProgramHost.PressKey(g, Keys.Enter)
                    Next
                    ' Joins the saved degree fields with the number of degree rows for the named
                    ' student; the trailing count proves a single row.
                    Dim saved = Function(name As String) CStr(Scalar("select d.degree||'|'||d.university||'|'||d.pyear||'|'||d.subjects||'|'||d.grad||'|'||count(*) from degrees d, students s where d.sid=s.sid and s.sname=?", name))
                    ' Fills only the name and class, then saves through the Enter-opened panel, so
                    ' any other field keeps what the form holds.
                    Dim admit = Sub(form As newadmissionform, name As String)
                                    form.txtSName.Text = name : form.txtClassName.Text = "X1Q CLASS"
                                    ProgramHost.PressKey(form.txtClassName, Keys.Enter)
                                    form.btnSaveYes.PerformClick()
                                End Sub
                    admit(f, "X1Q MEERA JOSHI")
                    Assert.Equal(String.Join("|", qualification) & "|1", saved("X1Q MEERA JOSHI"))
                    ' After the save the qualification grid holds only its blank row, so the
                    ' second student is saved without a qualification.
                    Assert.Equal(1, g.Rows.Count)                                   ' cleared: the blank row alone
                    admit(f, "X1Q NEHA JOSHI")
                    ' Both students exist, so the cleared form saved a new student and did not
                    ' overwrite the first.
                    Assert.Equal(2, CInt(Scalar("select count(*) from students where sname like 'X1Q %'")))
                    ProgramHost.PressKey(f.txtSName, Keys.Escape)

                    ProgramHost.ClickMenu("menuStudentAddmissionList")
                    Dim l = newStudentListForm(stdlIndex)
                    JobsMastersTests.SeekRow(l.DGV, "sname", "X1Q MEERA JOSHI")
                    ProgramHost.PressKey(l.DGV, Keys.F3)
                    Dim m = newStudAdmForm(stdIndex)
                    ' Modify must load the saved qualification back into row 0 in the same column
                    ' order.
                    Assert.Equal(qualification, {"Degree", "University", "PYear", "Subjects", "Result"}.Select(Function(c) CStr(m.DGV.Rows(0).Cells(c).Value)))
                    ProgramHost.PressKey(m.txtClassName, Keys.Enter)
                    m.btnSaveYes.PerformClick()
                    ' Saving the modified admission again must still leave one degree row with the
                    ' same values.
                    Assert.Equal(String.Join("|", qualification) & "|1", saved("X1Q MEERA JOSHI"))
                    ProgramHost.PressKey(l.DGV, Keys.Escape)
                End Sub)
        End Sub)
    End Sub

    ' The student list's city filter (F7, a multiselect list) over students of X4M AGRA, DELHI and PUNE: AGRA ticked with
    ' Space, "D" typed to search, DELHI ticked, Enter: the students of both are listed (before the mend the search's
    ' refilter lost the first tick, and DELHI's alone was listed).
    <Fact>
    Public Sub School_StudentListCityFilter_KeepsATickAcrossTheSearch()
        ProgramHost.RunDayFirst(Sub()
            JobsTradeModulesTests.AsCompanyType("SCHOOL",
                Sub()
                    Try
                        For Each city In {"AGRA", "DELHI", "PUNE"}
                            ' Each student shares its id with a ledger row, and its city is the
                            ' prefixed city name the filter list shows.
                            JetTestDb.Run(connectionString, "insert into ledgername(id,lname) values(?,?)", "X4M-" & city, "X4M STUDENT OF " & city)
                            JetTestDb.Run(connectionString, "insert into students(sid,sname,city) values(?,?,?)", "X4M-" & city, "X4M STUDENT OF " & city, "X4M " & city)
                        Next
                        ProgramHost.ClickMenu("menuStudentAddmissionList")
                        Dim l = newStudentListForm(stdlIndex)
                        ProgramHost.PressKey(l.DGV, Keys.F7)
                        Dim p = newSelectionListForm(sltIndex)
                        JobsMastersTests.SeekRow(p.DGV, "city", "X4M AGRA")
                        ' Space ticks AGRA; the typed D then searches the list before DELHI is
                        ' ticked too.
                        ProgramHost.TypeKey(p.DGV, " "c)
                        ProgramHost.TypeKey(p.DGV, "D"c)
                        JobsMastersTests.SeekRow(p.DGV, "city", "X4M DELHI")
                        ProgramHost.TypeKey(p.DGV, " "c)
                        ProgramHost.PressKey(p.DGV, Keys.Enter)
                        ' Cities are sorted before comparing, so grid order does not matter; PUNE
                        ' must be filtered out.
                        Assert.Equal({"X4M AGRA", "X4M DELHI"}, l.DGV.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("city").Value)).OrderBy(Function(c) c).ToArray())
                        ProgramHost.PressKey(l.DGV, Keys.Escape)
                    Finally
                        ' Students and their ledger rows are removed whatever happened, by their
                        ' X4M- id prefix.
                        JetTestDb.Run(connectionString, "delete from students where sid like 'X4M-%'")
                        JetTestDb.Run(connectionString, "delete from ledgername where id like 'X4M-%'")
                    End Try
                End Sub)
        End Sub)
    End Sub

    ' The student list's anniversaries report, viewed with "Only Print Records Have Anniversary" answered Yes, over a
    ' student with the father's anniversary (fanni) and one without: the preview shows the one (before the mend no
    ' branch ran the anniversaries report, and the report read an anndate the students do not have).
    <Fact>
    Public Sub School_StudentListAnniversariesReportIsViewed()
        ProgramHost.RunDayFirst(Sub()
            JobsTradeModulesTests.AsCompanyType("SCHOOL",
                Sub()
                    Try
                        For Each n In {"A", "B"}
                            JetTestDb.Run(connectionString, "insert into ledgername(id,lname) values(?,?)", "X96-" & n, "X96 STUDENT " & n)
                            ' Student A has a father's anniversary and B has none; CObj gives both
                            ' branches of If the type Object so DBNull fits.
                            JetTestDb.Run(connectionString, "insert into students(sid,sname,fanni) values(?,?,?)", "X96-" & n, "X96 STUDENT " & n, If(n = "A", CObj(#5/6/2010#), DBNull.Value))
                        Next
                        ProgramHost.ClickMenu("menuStudentAddmissionList")
                        Dim l = newStudentListForm(stdlIndex)
                        ' The private click handler is called through reflection with the form as
                        ' sender, as a click would call it.
                        GetType(StudentListForm).GetMethod("btnRptAnniversary_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(l, {l, EventArgs.Empty})
                        l.btnRptView.PerformClick()
                        Dim pv = ProgramHost.Forms.PrintPriviewForm
                        Assert.True(pv.Visible, String.Join(" | ", ProgramHost.Dialogs))
                        ' One page is the single student with an anniversary.
                        Assert.Equal(1, CInt(pv.totalPage))
                        ProgramHost.PressKey(pv, Keys.Escape)
                        ProgramHost.PressKey(l.DGV, Keys.Escape)
                    Finally
                        ' Both seeded students and their ledger rows are removed by the X96- id
                        ' prefix whatever the assertions did.
                        JetTestDb.Run(connectionString, "delete from students where sid like 'X96-%'")
                        JetTestDb.Run(connectionString, "delete from ledgername where id like 'X96-%'")
                    End Try
                End Sub)
        End Sub)
    End Sub
End Class
