' Loads the period's salary lines from the database, regroups them into the shared repDt table,
' then previews, prints, exports or mails the result. Report is the single entry point for the
' four buttons. It validates the dates, queries the lines with the course and section filters, and
' builds "main" and "sub" rows. It also sets totQty, totAmo, totRecord and the page counters that
' the report_*Print page handlers read. Export and e-mail share ReportExport, which leaves the
' workbook path in ExcelFilename for Email_send to attach. The course picker disables this form
' until Courses_Selected hands back the ticked ids.
Imports System.Data.OleDb
Imports System.IO
Imports OfficeOpenXml

''' <summary>
''' The faculty salary reports' panel (the menu sets myReportType: facSummary, facRegister,
''' courseSummary, courseRegister), in the shape of the other report panels (RentReportsForm): Enter
''' moves on, F2 or Space on the course opens the class list (Space ticks, Enter takes them), Space
''' steps the section; View and Print draw the type's report_*Print pages over repDt, Export writes
''' it to a workbook under reports, E-Mail exports it and opens the mailer. repDt holds the salary
''' lines (facSalaryDis) of the period: a "main" row a faculty (a course and section in the course
''' reports) with its units and amount, and "sub" rows under it: a course (a faculty) in the
''' summaries, each line in the registers. Units are hours.minutes, totalled as minutes.
''' </summary>
Partial Public Class FacultySalaryReportForm

    ''' <summary>
    ''' Both dates start at today, and the course code list is cleared so that the query applies no
    ''' course filter until courses are picked.
    ''' </summary>
    Private Sub FacultySalaryReportForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lblTitle.Text = Select_Title()
        txtDateFrom.Text = Format(Today.Date, "dd-MM-yyyy")
        txtDateTo.Text = Format(Today.Date, "dd-MM-yyyy")
        txtFaculty.Text = "ALL" : txtCourse.Text = "ALL" : txtSection.Text = "ALL" : txtOperator.Text = "ALL"
        myFacultyCodeList = "" : myCourseCodeList = ""
    End Sub

    ''' <summary>
    ''' Any myReportType other than the first three falls through to the course register title.
    ''' </summary>
    Private Function Select_Title() As String
        Select Case myReportType
            Case "facSummary" : Return "FACULTY SALARY SUMMARY"
            Case "facRegister" : Return "FACULTY SALARY REGISTER"
            Case "courseSummary" : Return "COURSE SALARY SUMMARY"
            Case Else : Return "COURSE SALARY REGISTER"
        End Select
    End Function

    Private Sub txtReport_Enter(sender As Object, e As EventArgs) Handles txtDateFrom.Enter, txtDateTo.Enter, txtFaculty.Enter, txtCourse.Enter,
        txtSection.Enter, txtOperator.Enter, btnExport.Enter, btnEmail.Enter
        ' sender is used late-bound, so any control listed in Handles must expose BackColor and
        ' ForeColor.
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub txtReport_Leave(sender As Object, e As EventArgs) Handles txtDateFrom.Leave, txtDateTo.Leave, txtFaculty.Leave, txtCourse.Leave,
        txtSection.Leave, txtOperator.Leave, btnExport.Leave, btnEmail.Leave
        ' On leaving, buttons go back to white with blue text and text boxes to white-smoke with
        ' black text.
        sender.BackColor = IIf(TypeOf sender Is Button, Color.White, Color.WhiteSmoke)
        sender.ForeColor = IIf(TypeOf sender Is Button, Color.Blue, Color.Black)
    End Sub

    ''' <summary>Enter moves on (a date must be a date); F2 or Space lists the courses, Space steps the section; Esc leaves.</summary>
    Private Sub txtReport_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDateFrom.KeyDown, txtDateTo.KeyDown, txtFaculty.KeyDown,
        txtCourse.KeyDown, txtSection.KeyDown, txtOperator.KeyDown
        ' Esc is routed through the cancel button so that closing always follows the same path.
        If e.KeyCode = Keys.Escape Then
            e.SuppressKeyPress = True
            btnCancelReort.PerformClick()
        ElseIf (e.KeyCode = Keys.F2 Or e.KeyCode = Keys.Space) And sender Is txtCourse Then
            e.SuppressKeyPress = True
            ' This form stays disabled while the class list is open; Courses_Selected re-enables
            ' it when the list returns.
            Me.Enabled = False
            clsIdx = clsIdx + 1
            newClassListForm(clsIdx) = New ClassListForm
            newClassListForm(clsIdx).meLoadAs = "multiselect"
            newClassListForm(clsIdx).meLoadFrom = Me.Name
            IndexShadow += 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            newShadowForm(IndexShadow).ShadoAlign(newClassListForm(clsIdx))
            newClassListForm(clsIdx).DGV.Focus()
        ElseIf e.KeyCode = Keys.Space And sender Is txtSection Then
            e.SuppressKeyPress = True
            Dim sects As String = "ALL,A,B,C,D,E,F,G,H,I,J,K,L,M,N,O,P,Q,R,S,T,U,V,W,X,Y,Z"
            Dim all() As String = sects.Split(","c)
            ' Each Space moves to the next letter and wraps from Z back to ALL. Text not in the
            ' list gives IndexOf = -1, so it becomes index 0, "ALL".
            txtSection.Text = all((Array.IndexOf(all, txtSection.Text) + 1) Mod all.Length)
        ElseIf e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            ' Only the two date boxes are checked; a bad date keeps focus where it is.
            If (sender Is txtDateFrom Or sender Is txtDateTo) AndAlso Not IsDate(sender.Text) Then
                MsgBox("Invalid Date")
                Exit Sub
            End If
            SelectNextControl(sender, True, True, True, True)
        End If
    End Sub

    ''' <summary>The class list's ticked courses (ClassListForm hands their ids here).</summary>
    Public Sub Courses_Selected(ids As String)
        ' ids is a comma-separated list. An empty list means no course filter, which is why the
        ' box shows ALL.
        Me.Enabled = True
        myCourseCodeList = ids
        txtCourse.Text = IIf(ids.Length > 0, "SELECTED", "ALL")
        txtSection.Focus()
    End Sub

    Private Sub btnPreviewReport_Click(sender As Object, e As EventArgs) Handles btnPreviewReport.Click
        Report("view")
    End Sub

    Private Sub btnPrintReport_Click(sender As Object, e As EventArgs) Handles btnPrintReport.Click
        Report("print")
    End Sub

    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
        Report("excel")
    End Sub

    Private Sub btnEmail_Click(sender As Object, e As EventArgs) Handles btnEmail.Click
        Report("email")
    End Sub

    ''' <summary>
    ''' Closes the panel and its shadow, then hands focus back to the main form's first button.
    ''' </summary>
    Private Sub btnCancelReort_Click(sender As Object, e As EventArgs) Handles btnCancelReort.Click
        Me.Close()
        ReportShadowForm.Close()
        loadframe()
        mainform.Enabled = True
        mainform.Activate()
        mainform.Buttons.Button0.Focus()
    End Sub

    ''' <summary>
    ''' Converts an hours.minutes value to minutes. For 2.30, Int gives 2, so 2 × 60 + 30 = 150.
    ''' Math.Round absorbs float error such as 0.2999… × 100.
    ''' </summary>
    Private Shared Function ToMinutes(hm As Double) As Double
        Return Int(hm) * 60 + Math.Round((hm - Int(hm)) * 100)
    End Function

    ''' <summary>
    ''' Converts minutes back to hours.minutes. For 150, 150 \ 60 = 2 and 150 Mod 60 = 30, giving
    ''' 2.30. Summing minutes keeps 0.45 + 0.30 at 1.15, not 0.75.
    ''' </summary>
    Private Shared Function ToHoursMinutes(minutes As Double) As Double
        Return minutes \ 60 + (minutes Mod 60) / 100
    End Function

    ''' <summary>The period's salary lines into repDt, then the report shown, printed, exported or mailed.</summary>
    Private Sub Report(pp As String)
        ' Or evaluates both checks; either bad date stops the run before any query.
        If Not IsDate(txtDateFrom.Text) Or Not IsDate(txtDateTo.Text) Then
            MsgBox("Invalid Date")
            txtDateFrom.Focus()
            Exit Sub
        End If
        repDateFrom = Convert.ToDateTime(txtDateFrom.Text)
        repDateTo = Convert.ToDateTime(txtDateTo.Text)
        Dim lines As New DataTable
        Using cn As New OleDbConnection(connectionString)
            cn.Open()
            Dim cmd As New OleDbCommand With {.Connection = cn}
            ' OleDb binds "?" placeholders by position, so the parameters must be added in the
            ' same order as they appear: from, to, the course ids, then the section.
            Dim sql As String = "select d.*,l.lname,l.city,c.classname from facSalaryDis as d,ledgername as l,classes as c where l.id=d.lid and c.id=d.cid and d.edate>=? and d.edate<=?"
            cmd.Parameters.AddWithValue("@from", repDateFrom)
            cmd.Parameters.AddWithValue("@to", repDateTo)
            ' Appending "" turns a Nothing list into an empty string, so an unset list also means
            ' no filter.
            If myCourseCodeList & "" <> "" Then
                sql &= " and d.cid in (" & String.Join(",", myCourseCodeList.Split(","c).Select(Function(x) "?")) & ")"
                For Each id As String In myCourseCodeList.Split(","c)
                    ' One "?" is added per id in the list, and Val turns each id text into a
                    ' number.
                    cmd.Parameters.AddWithValue("@cid", Val(id))
                Next
            End If
            If txtSection.Text <> "ALL" Then
                sql &= " and d.sect=?"
                cmd.Parameters.AddWithValue("@sect", txtSection.Text)
            End If
            ' Ordering by date then sno carries into the groups below, so register lines appear in
            ' date order within their faculty or course.
            cmd.CommandText = sql & " order by d.edate,d.sno"
            Dim da As New OleDbDataAdapter(cmd)
            da.Fill(lines)
        End Using

        ' A type starting with "course" groups by course and section; one ending in "Register"
        ' lists every line instead of per-key subtotals.
        Dim byCourse As Boolean = myReportType.StartsWith("course"), register As Boolean = myReportType.EndsWith("Register")
        repDt = New DataTable
        ' Columns added by name only hold strings, so units and amounts are stored as text and
        ' re-read with Val on export.
        For Each c As String In {"tp", "sno", "lname", "city", "qty", "rate", "amount", "edate", "qtyIn", "qtyOut"}
            repDt.Columns.Add(c)
        Next
        ' The keys swap with the report type. Faculty reports group by faculty id with
        ' course|section as sub key, and course reports the reverse.
        Dim mainKey As Func(Of DataRow, String) = Function(r) IIf(byCourse, r("cid") & "|" & r("sect"), r("lid") & "")
        Dim subKey As Func(Of DataRow, String) = Function(r) IIf(byCourse, r("lid") & "", r("cid") & "|" & r("sect"))
        Dim totMin As Double = 0
        totAmo = 0
        Dim n As Integer = 0
        ' Groups are ordered by the first row's course name or faculty name, and n numbers them 1,
        ' 2, 3 in that order.
        For Each grp In lines.Rows.Cast(Of DataRow).GroupBy(mainKey).OrderBy(Function(g) IIf(byCourse, g.First()("classname"), g.First()("lname")) & "")
            n += 1
            Dim f As DataRow = grp.First()
            Dim mins As Double = grp.Sum(Function(r) ToMinutes(Val(r("qty") & "")))
            Dim amt As Double = grp.Sum(Function(r) Val(r("amount") & ""))
            ' The main row has a blank rate because a group can mix rates; units and amount are
            ' the group totals.
            repDt.Rows.Add("main", n, IIf(byCourse, f("classname"), f("lname")), IIf(byCourse, f("sect"), f("city")), ToHoursMinutes(mins), "", Format(amt, "0.00"))
            totMin += mins : totAmo += amt
            If register Then
                For Each r As DataRow In grp
                    ' Register sub rows copy each line as it stands, including its date and in/out
                    ' values, which only registers fill.
                    repDt.Rows.Add("sub", "", IIf(byCourse, r("lname"), r("classname")), IIf(byCourse, r("city"), r("sect")), r("qty"), r("rate"), Format(Val(r("amount") & ""), "0.00"),
                                   Format(CDate(r("edate")), "dd-MM-yyyy"), r("qtyIn"), r("qtyOut"))
                Next
            Else
                ' Summary sub rows merge the lines sharing a sub key, summing minutes and amount;
                ' the rate is taken from the first line of that part.
                For Each part As IGrouping(Of String, DataRow) In grp.GroupBy(subKey)
                    Dim r As DataRow = part.First()
                    repDt.Rows.Add("sub", "", IIf(byCourse, r("lname"), r("classname")), IIf(byCourse, r("city"), r("sect")),
                                   ToHoursMinutes(part.Sum(Function(x) ToMinutes(Val(x("qty") & "")))), r("rate"), Format(part.Sum(Function(x) Val(x("amount") & "")), "0.00"))
                Next
            End If
        Next
        totQty = ToHoursMinutes(totMin)
        totRecord = n
        ' The check comes after grouping; when it fails, nothing is shown, printed or exported.
        If repDt.Rows.Count = 0 Then
            MsgBox("No record found")
            Exit Sub
        End If

        If pp = "view" Or pp = "print" Then
            Dim doc As New Printing.PrintDocument With {.DocumentName = "WAVES-" & lblTitle.Text}
            Select Case myReportType
                Case "facSummary" : AddHandler doc.PrintPage, AddressOf report_FacultySummaryPrint
                Case "facRegister" : AddHandler doc.PrintPage, AddressOf report_FacultyRegisterPrint
                Case "courseSummary" : AddHandler doc.PrintPage, AddressOf report_CourseSummaryPrint
                Case Else : AddHandler doc.PrintPage, AddressOf report_CourseRegisterPrint
            End Select
            ' Pages count every repDt row, main and sub alike. For example, 85 rows at 40 per page
            ' give Ceiling(2.125) = 3 pages.
            rowPerPage = 40
            totalPage = Math.Ceiling(repDt.Rows.Count / rowPerPage)
            ' The counters are reset before each run so that a new preview or print starts at row
            ' 1, page 1.
            curRow = 1
            curPage = 1
            If pp = "view" Then
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = btnPreviewReport
                PrintPriviewForm.PrintPreviewControl1.Document = doc
            Else
                doc.Print()
            End If
            Exit Sub
        End If

        ' Excel and e-mail both export. Email_send runs after ReportExport because it attaches the
        ' path that ReportExport has just stored.
        ReportExport()
        If pp = "email" Then Email_send()
    End Sub

    ''' <summary>repDt in a workbook under Reports (ExcelFilename), then opened.</summary>
    Private Sub ReportExport()
        Dim folder As String = Path.Combine(My.Application.Info.DirectoryPath, "Reports")
        Directory.CreateDirectory(folder)
        ' The timestamp to the second keeps repeated exports from overwriting one another.
        Dim file As New FileInfo(Path.Combine(folder, String.Format("{0}_{1:yyyyMMdd_HHmmss}.xlsx", myReportType, Now)))
        Using pkg As New ExcelPackage(file)
            Dim ws As ExcelWorksheet = pkg.Workbook.Worksheets.Add(lblTitle.Text)
            ' Rows 1 and 2 hold the company name and the report title with its period across
            ' columns 1 to 9; column heads go in row 3 and data starts in row 4.
            ExcelNewFormating.FormatHeaderRow(ws, 1, 1, 9, CompanyModule.compname, Color.Navy, Color.White, True, 10.0F)
            ExcelNewFormating.FormatHeaderRow(ws, 2, 1, 9, lblTitle.Text & " From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy"), Color.Navy, Color.White, False, 10.0F)
            Dim heads() As String = {"S.NO.", IIf(myReportType.StartsWith("course"), "COURSE / FACULTY", "FACULTY / COURSE"), "STATION / SECTION", "DATE", "IN", "OUT", "UNIT", "RATE", "AMOUNT"}
            For i As Integer = 0 To heads.Length - 1
                ws.Cells(3, i + 1).Value = heads(i)
            Next
            Dim row As Integer = 4
            For Each r As DataRow In repDt.Rows
                ' Units and amount are passed through Val so their cells hold numbers rather than
                ' text; the other cells keep repDt's strings.
                Dim vals() As Object = {r("sno"), r("lname"), r("city"), r("edate"), r("qtyIn"), r("qtyOut"), Val(r("qty") & ""), r("rate"), Val(r("amount") & "")}
                For i As Integer = 0 To vals.Length - 1
                    ws.Cells(row, i + 1).Value = vals(i)
                Next
                ' Main rows are bolded so that group totals stand out from their sub rows.
                ws.Cells(row, 1, row, 9).Style.Font.Bold = (r("tp") & "" = "main")
                row += 1
            Next
            ws.Cells(row, 2).Value = "Totals :"
            ws.Cells(row, 7).Value = totQty
            ws.Cells(row, 9).Value = totAmo
            ' Dimension covers the used range, so every filled column is auto-fitted, totals row
            ' included.
            ws.Cells(ws.Dimension.Address).AutoFitColumns()
            pkg.Save()
        End Using
        ' The full path is kept in ExcelFilename for Email_send to attach.
        ExcelFilename = file.FullName
        FileNamesModule.TryOpenFile(file.FullName)
    End Sub

    ''' <summary>The mailer with the exported workbook attached (as the other reports' E-Mail).</summary>
    Private Sub Email_send()
        ' The subject uses dd-MMM-yyyy dates, while the workbook header uses dd-MM-yyyy.
        Dim Subject As String = lblTitle.Text & " from " + Format(repDateFrom, "dd-MMM-yyyy") + " To " + Format(repDateTo, "dd-MMM-yyyy")
        Me.Enabled = False
        ShadowForm2.Close()
        ShadowForm2.Show()
        WavesMailerForm.meLoadFrom = Me.Name
        WavesMailerForm.meFocusTo = btnEmail
        WavesMailerForm.txtTo.Text = ""
        WavesMailerForm.txtSubject.Text = Subject
        WavesMailerForm.txtMessage.Text = "Dear Sir," + vbCrLf + "Please find herewith the " + Subject + vbCrLf + vbCrLf + "Thanks"
        ' A new grid row is added, and the workbook path goes into the note cell of row 0.
        WavesMailerForm.DGV.Rows.Add()
        WavesMailerForm.DGV.Rows(0).Cells("note").Value = ExcelFilename
        ShadowForm2.ShadoAlign(WavesMailerForm)
        WavesMailerForm.txtTo.Focus()
        WavesMailerForm.Get_email_id()
    End Sub
End Class
