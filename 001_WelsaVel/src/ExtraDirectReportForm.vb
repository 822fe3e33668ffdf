' Builds a list of parties whose ledger balance differs from the total of their pending amounts.
' The list can be previewed, printed, exported to an Excel workbook, or exported and handed to the
' mail form. A button click stores the output mode in mePrint and calls Report, which runs
' Report_DiffrenceList for the three difference-list report types. That method queries the
' database into the shared repDt table and resets the paging fields curRow and curPage. The
' PrintPage handler then reads repDt and advances those fields page by page, while the export
' writes repDt to a sheet and stores the saved path in ExcelFilename for Email_send to attach.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Public Class ExtraDirectReportForm

    ''' <summary>
    ''' Set by the caller before Report runs; only the three difference-list values produce any
    ''' output, and each picks a different filter in the query.
    ''' </summary>
    Public myReportType As String

    Public meLoadFrom As String
    Public meLoadAs As String
    ''' <summary>
    ''' Output mode, one of view, print, excel or email, set by the button handlers; Report reads it
    ''' after the work is done to decide whether to enable the form again.
    ''' </summary>
    Dim mePrint As String


    ''' <summary>
    ''' Paging state shared between Report_DiffrenceList, which sets it, and
    ''' report_DiffrenceListPrint, which advances curRow and curPage on every page it draws.
    ''' </summary>
    Dim TotalPage As Integer
    Dim RowPerPage As Integer
    Dim curPage As Integer
    Dim curRow As Integer
    ''' <summary>
    ''' Filtered result rows with a gap-free serial number and the computed difference; both the
    ''' page drawing and the Excel export read this table.
    ''' </summary>
    Dim repDt As DataTable
    ''' <summary>
    ''' Full path of the last saved workbook, set by the export and read by Email_send for the
    ''' attachment.
    ''' </summary>
    Dim ExcelFilename As String

    Public Sub New()
        InitializeComponent()
        ' The form becomes a child of MainMdi as soon as it is created, so it opens inside that
        ' window.
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub ExtraDirectReportForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load


        Me.Width = 522
        Me.Height = 128
        ' Centres the fixed 522 by 128 form inside the area given by mainwidth and mainheight2;
        ' for example a width of 1022 puts the left edge at 250.
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight2 - Me.Height) / 2

    End Sub
    Private Sub btnPreviewReport_Enter(sender As Object, e As EventArgs) Handles btnCancelReort.Enter, btnExport.Enter, btnPreviewReport.Enter, btnPrintReport.Enter, btnEmail.Enter
        ' Shared by all five buttons: the focused one turns blue with white text, and the Leave
        ' handler below swaps the colours back.
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub
    Private Sub btnPreviewReport_Leave(sender As Object, e As EventArgs) Handles btnCancelReort.Leave, btnExport.Leave, btnPreviewReport.Leave, btnPrintReport.Leave, btnEmail.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub
    Private Sub btnPreviewReport_Click(sender As Object, e As EventArgs) Handles btnPreviewReport.Click
        ' Each output button stores its mode in mePrint and passes the same value to Report, so
        ' the later checks on pp and on mePrint agree.
        mePrint = "view"
        Report(mePrint)
    End Sub
    Private Sub btnPrintReport_Click(sender As Object, e As EventArgs) Handles btnPrintReport.Click
        mePrint = "print"
        Report(mePrint)
    End Sub
    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
        mePrint = "excel"
        Report(mePrint)
    End Sub
    Private Sub btnEmail_Click(sender As Object, e As EventArgs) Handles btnEmail.Click
        mePrint = "email"
        Report(mePrint)
    End Sub
    Private Sub btnCancelReort_Click(sender As Object, e As EventArgs) Handles btnCancelReort.Click
        Me.Close()
        ' The main form is enabled before it is activated and Button0 is focused, because a
        ' disabled form cannot take the focus.
        ReportShadowForm.Close()

        mainform.Enabled = True
        Call loadframe()
        mainform.Activate()
        mainform.Buttons.Button0.Focus()
    End Sub

    Public Sub Report(ByVal pp As String)

        ' The form stays disabled while the report is built and while the preview or mail form is
        ' open.
        Me.Enabled = False
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Generating Report"
        pleasewaitform.Refresh()
        WaitShadow.Refresh()
        Me.Refresh()

        If (myReportType = "menuEOdeferecelistDebtors") Or (myReportType = "menuEOdeferecelistCreditors") Or (myReportType = "menuEOdeferecelistWholeParties") Then
            Report_DiffrenceList(pp)
        End If

        pleasewaitform.Close()
        WaitShadow.Close()
        ' Only excel and print enable the form here. View and email leave that to the preview or
        ' mail form, which are given this form or its cancel button as the place to return to.
        If (mePrint = "excel") Or (mePrint = "print") Then
            Me.Focus()
            Me.Enabled = True
            btnCancelReort.Focus()
        End If
    End Sub


    Sub Report_DiffrenceList(ByVal pp As String)

        Try

            Dim pd As New PrintDocument
            Dim SqlCmd As String = String.Empty

            ' Every page the document asks for is drawn by report_DiffrenceListPrint, which reads
            ' repDt and the paging fields set further down.
            AddHandler pd.PrintPage, AddressOf report_DiffrenceListPrint

            ' With 45 rows per page, the first row is drawn at 188 and the 45th at 980, and the
            ' closing line follows at 1005.
            RowPerPage = 45

            If (myReportType = "menuEOdeferecelistDebtors") Then
                ' The three queries differ only in the l.ordno filter, and the whole-party list
                ' has none. Joining pendings on p.ORD = l.id and grouping by ledger gives one row
                ' per ledger with the sum of its pending balances, so a ledger with no pendings
                ' rows does not appear at all.
                SqlCmd = "SELECT l.lname,l.city,l.balance as bal, Sum(p.BALANCE) AS outst FROM ledgername as l, pendings as p WHERE p.ORD=l.id and l.ordno='C6' and l.ref='B' group by l.id,l.lname,l.city,l.balance order by l.lname"
            ElseIf (myReportType = "menuEOdeferecelistCreditors") Then
                SqlCmd = "SELECT l.lname,l.city,l.balance as bal, Sum(p.BALANCE) AS outst FROM ledgername as l, pendings as p WHERE p.ORD=l.id and l.ordno='D31' and l.ref='B'  group by l.id,l.lname,l.city,L.balance order by l.lname"
            ElseIf (myReportType = "menuEOdeferecelistWholeParties") Then
                SqlCmd = "SELECT l.lname,l.city,l.balance as bal, Sum(p.BALANCE) AS outst FROM ledgername as l, pendings as p WHERE p.ORD=l.id and l.ref='B' group by l.id,l.lname,l.city,l.balance order by l.lname"
            End If


            Dim MyConn As New OleDbConnection
            MyConn.ConnectionString = connectionString
            MyConn.Open()


            Dim cmd As New OleDbCommand
            cmd.Connection = MyConn
            cmd.CommandText = SqlCmd
            Dim da As New OleDbDataAdapter(cmd)
            Dim ds As New DataSet
            da.Fill(ds, "led")
            ' The adapter has already copied the rows into ds, so the connection can be closed
            ' before the filtering below.
            MyConn.Close()

            repDt = New DataTable
            repDt.Columns.Add("sno")
            repDt.Columns.Add("lname")
            repDt.Columns.Add("city")
            repDt.Columns.Add("bal")
            repDt.Columns.Add("outst")
            repDt.Columns.Add("diff")
            repDt.Columns.Add("tp")


            ' cnt numbers only the kept rows, so serial numbers run 1, 2, 3 without gaps even when
            ' rows are skipped.
            Dim cnt As Integer = 1
            For Each rt As DataRow In ds.Tables("led").Rows
                ' Rows are kept when the ledger balance differs from the signed outstanding
                ' total, that is when the diff below is not zero. For example, bal 500 with
                ' outst -300 is kept and shows 800.
                If rt("bal") <> rt("outst") Then
                    repDt.Rows.Add()
                    With repDt.Rows(repDt.Rows.Count - 1)
                        .Item("sno") = cnt
                        .Item("lname") = rt("lname")
                        .Item("city") = rt("city")
                        .Item("bal") = rt("bal")
                        .Item("outst") = rt("outst")
                        .Item("diff") = (rt("bal") - rt("outst"))
                        cnt += 1
                    End With
                End If
            Next


            'for Total page 
            TotalPage = repDt.Rows.Count / RowPerPage
            If TotalPage * RowPerPage < repDt.Rows.Count Then
                TotalPage += 1
            End If

            ' The print handler starts from these values, so they must be reset here before the
            ' document is previewed or printed; otherwise it would resume after the last row drawn
            ' in an earlier run.
            curRow = 0
            curPage = 1

            'Count Rec>0 then display Report 
            If repDt.Rows.Count > 0 Then

                ' View hands the document to the preview form, which draws the pages through the
                ' PrintPage handler; print sends it straight to the default printer.
                If pp = "view" Then
                    Me.Enabled = False
                    PrintPriviewForm.totalPage = TotalPage
                    PrintPriviewForm.Show()
                    PrintPriviewForm.FromForm = Me
                    PrintPriviewForm.FromFormFocus = btnCancelReort
                    PrintPriviewForm.PrintPreviewControl1.Document = pd

                ElseIf pp = "print" Then
                    pd.DocumentName = "WAVES-DiffrenceList"
                    pd.Print()

                Else
                    ' Email first exports the workbook, because Email_send attaches the file named
                    ' in ExcelFilename. If the export fails in email mode it rethrows, so the
                    ' Catch below shows the error and Email_send is not called.
                    ReportExport_DiffrenceList(pp)
                    If pp = "email" Then
                        Call Email_send()
                    End If
                End If

            Else
                MsgBox("No record found")
                Me.Enabled = True
                btnCancelReort.Focus()
            End If

        Catch ex As Exception
            ' A failure in the query, the setup or the export ends here and enables the form
            ' again, so the user can still cancel.
            MsgBox(ex.ToString)
            Me.Enabled = True
            btnCancelReort.Focus()
        End Try


    End Sub
    ''' <summary>
    ''' Called once per page by the PrintDocument. Each call draws the full heading, then up to
    ''' RowPerPage rows starting at curRow, and sets HasMorePages so the document calls again until
    ''' curPage reaches TotalPage.
    ''' </summary>
    Sub report_DiffrenceListPrint(sender As Object, e As PrintPageEventArgs)
        'Display Page No
        Dim TxtPgNo As String = String.Empty
        If TotalPage > 0 Then
            TxtPgNo = "Page : " & curPage & " of " & TotalPage
            Dim PrnFont11 As New Font("Courier New", 8, FontStyle.Bold)
            Dim stringSize11 As New SizeF
            stringSize11 = e.Graphics.MeasureString(TxtPgNo, PrnFont11)
            Dim drawBrush11 As New SolidBrush(Color.Black)
            ' Right-aligns the page number so that its right edge sits at x = 800.
            Dim ptPage As New Point(50 + (750 - stringSize11.Width), 10)
            e.Graphics.DrawString(TxtPgNo, PrnFont11, drawBrush11, ptPage)
        End If


        Dim dy As Double = 30
        'Company name 

        Dim TxtHd As String
        Dim PrnFont As Font
        Dim stringSize As SizeF
        Dim drawBrush As SolidBrush
        Dim pt As Point

        PrnFont = New Font("Times New Roman", 20, FontStyle.Bold)
        stringSize = e.Graphics.MeasureString(compname, PrnFont)
        drawBrush = New SolidBrush(Color.Blue)
        ' Centres the text on x = 450: the left edge is 50 plus half the space left in an 800-wide
        ' band, so text 300 wide starts at 300.
        pt = New Point((50 + (800 - stringSize.Width) / 2), dy)
        e.Graphics.DrawString(compname, PrnFont, drawBrush, pt)

        PrnFont = New Font("Courier New", 14, FontStyle.Regular)


        'company Address
        dy += 30
        stringSize = e.Graphics.MeasureString(companyadd, PrnFont)
        drawBrush = New SolidBrush(Color.Black)
        pt = New Point((50 + (800 - stringSize.Width) / 2), dy)
        e.Graphics.DrawString(companyadd, PrnFont, drawBrush, pt)

        'company Address
        dy += 20
        stringSize = e.Graphics.MeasureString(companyAdd1, PrnFont)
        drawBrush = New SolidBrush(Color.Black)
        pt = New Point((50 + (800 - stringSize.Width) / 2), dy)
        e.Graphics.DrawString(companyAdd1, PrnFont, drawBrush, pt)

        'CompanyMoble And Email
        dy += 20
        TxtHd = Trim(compphon & " " & compemail)
        stringSize = e.Graphics.MeasureString(TxtHd, PrnFont)
        drawBrush = New SolidBrush(Color.Black)
        pt = New Point((50 + (800 - stringSize.Width) / 2), dy)
        e.Graphics.DrawString(TxtHd, PrnFont, drawBrush, pt)
        'for Final Reort Title 
        dy += 25
        TxtHd = "DIFFRENCE LIST BETWEEN LEDGER BALANCE AND OUTSTANDING"
        PrnFont = New Font("Courier New", 10, FontStyle.Regular)
        stringSize = e.Graphics.MeasureString(TxtHd, PrnFont)
        drawBrush = New SolidBrush(Color.Black)
        pt = New Point((50 + (800 - stringSize.Width) / 2), dy)
        e.Graphics.DrawString(TxtHd, PrnFont, drawBrush, pt)


        'draw line 
        Dim drawPen As New Pen(Color.Black, 1)
        dy += 20
        Dim p2 As Point = New Point(50, dy)
        Dim p3 As Point = New Point(800, dy)
        e.Graphics.DrawLine(drawPen, p2, p3)
        dy += 10

        'Heading
        PrnFont = New Font("Courier New", 12, FontStyle.Bold)
        'SNo
        TxtHd = "S.NO"
        stringSize = e.Graphics.MeasureString(TxtHd, PrnFont)
        drawBrush = New SolidBrush(Color.Black)
        ' Numeric columns are right-aligned by starting at the column's right edge minus the text
        ' width: serial numbers end at 100, balance at 590, outstanding at 690 and difference at
        ' 790.
        pt = New Point(50 + (50 - stringSize.Width), dy)
        e.Graphics.DrawString(TxtHd, PrnFont, drawBrush, pt)

        'PartyName
        TxtHd = "PARTY NAME"
        stringSize = e.Graphics.MeasureString(TxtHd, PrnFont)
        drawBrush = New SolidBrush(Color.Black)
        pt = New Point(50 + 60, dy)
        e.Graphics.DrawString(TxtHd, PrnFont, drawBrush, pt)

        'City
        TxtHd = "CITY"
        stringSize = e.Graphics.MeasureString(TxtHd, PrnFont)
        drawBrush = New SolidBrush(Color.Black)
        pt = New Point(50 + 300, dy)
        e.Graphics.DrawString(TxtHd, PrnFont, drawBrush, pt)

        'Led.Balance
        TxtHd = "LED.BALANCE"
        stringSize = e.Graphics.MeasureString(TxtHd, PrnFont)
        drawBrush = New SolidBrush(Color.Black)
        pt = New Point(490 + (100 - stringSize.Width), dy)
        e.Graphics.DrawString(TxtHd, PrnFont, drawBrush, pt)

        'OutStandings
        TxtHd = "OUTST."
        stringSize = e.Graphics.MeasureString(TxtHd, PrnFont)
        drawBrush = New SolidBrush(Color.Black)
        pt = New Point(590 + (100 - stringSize.Width), dy)
        e.Graphics.DrawString(TxtHd, PrnFont, drawBrush, pt)

        'Diffrence
        TxtHd = "DIFF."
        stringSize = e.Graphics.MeasureString(TxtHd, PrnFont)
        drawBrush = New SolidBrush(Color.Black)
        pt = New Point(690 + (100 - stringSize.Width), dy)
        e.Graphics.DrawString(TxtHd, PrnFont, drawBrush, pt)


        'draw line 
        dy += 25
        p2 = New Point(50, dy)
        p3 = New Point(800, dy)
        e.Graphics.DrawLine(drawPen, p2, p3)

        ' Steps back 10 because each row adds 18 before drawing, so the first row lands at 188, 8
        ' below the heading line at 180.
        dy -= 10
        Dim PrnFont2 As New Font("Arial", 12, FontStyle.Bold)


        Dim cnt As Integer = 0
        For i As Integer = curRow To repDt.Rows.Count - 1
            With repDt.Rows(i)
                PrnFont = New Font("Arial", 10, FontStyle.Regular)

                'Sno
                cnt += 1
                dy += 18

                TxtHd = .Item("SNO")
                stringSize = e.Graphics.MeasureString(TxtHd, PrnFont)
                drawBrush = New SolidBrush(Color.Black)
                pt = New Point(50 + (50 - stringSize.Width), dy)
                e.Graphics.DrawString(TxtHd, PrnFont, drawBrush, pt)

                'PartyName
                TxtHd = Mid(.Item("lname"), 1, 25)
                stringSize = e.Graphics.MeasureString(TxtHd, PrnFont)
                drawBrush = New SolidBrush(Color.Black)
                pt = New Point(50 + 60, dy)
                e.Graphics.DrawString(TxtHd, PrnFont, drawBrush, pt)

                'City
                TxtHd = Mid(.Item("city") & String.Empty, 1, 10)
                stringSize = e.Graphics.MeasureString(TxtHd, PrnFont)
                drawBrush = New SolidBrush(Color.Black)
                pt = New Point(50 + 300, dy)
                e.Graphics.DrawString(TxtHd, PrnFont, drawBrush, pt)

                'Led.Balance
                TxtHd = Format(Val(.Item("bal")), "0." & New String("0", Setting.Deci))
                stringSize = e.Graphics.MeasureString(TxtHd, PrnFont)
                drawBrush = New SolidBrush(Color.Black)
                pt = New Point(490 + (100 - stringSize.Width), dy)
                e.Graphics.DrawString(TxtHd, PrnFont, drawBrush, pt)

                'OutStandings
                TxtHd = Format(Val(.Item("outst")), "0." & New String("0", Setting.Deci))
                stringSize = e.Graphics.MeasureString(TxtHd, PrnFont)
                drawBrush = New SolidBrush(Color.Black)
                pt = New Point(590 + (100 - stringSize.Width), dy)
                e.Graphics.DrawString(TxtHd, PrnFont, drawBrush, pt)

                'Difrence
                TxtHd = Format(Val(.Item("diff")), "0." & New String("0", Setting.Deci))
                stringSize = e.Graphics.MeasureString(TxtHd, PrnFont)
                drawBrush = New SolidBrush(Color.Black)
                pt = New Point(690 + (100 - stringSize.Width), dy)
                e.Graphics.DrawString(TxtHd, PrnFont, drawBrush, pt)

                ' curRow moves to the next undrawn row in both branches. After the 45th row on a
                ' page the loop stops, so the next call starts there.
                If cnt >= RowPerPage Then
                    curRow = i + 1
                    Exit For
                Else
                    curRow = i + 1
                End If
            End With
        Next

        dy += 25
        p2 = New Point(50, dy)
        p3 = New Point(800, dy)
        e.Graphics.DrawLine(drawPen, p2, p3)

        ' Setting HasMorePages makes the document raise PrintPage again. curPage is advanced
        ' first, so this page's continuation line and the next page's header both show the new
        ' number.
        If curPage < TotalPage Then
            e.HasMorePages = True
            curPage += 1
            dy += 10
            PrnFont = New Font("Arial", 10, FontStyle.Regular)
            TxtHd = "Continue on Page " & curPage
            stringSize = e.Graphics.MeasureString(TxtHd, PrnFont)
            drawBrush = New SolidBrush(Color.Black)
            pt = New Point(50 + (750 - stringSize.Width), dy)
            e.Graphics.DrawString(TxtHd, PrnFont, drawBrush, pt)
            Exit Sub
        Else

            dy += 10

            dy += 4
            PrnFont = New Font("Arial", 7, FontStyle.Regular)
            TxtHd = "**** End of document ****"
            stringSize = e.Graphics.MeasureString(TxtHd, PrnFont)
            drawBrush = New SolidBrush(Color.Black)
            pt = New Point(50 + (750 - stringSize.Width), dy)
            e.Graphics.DrawString(TxtHd, PrnFont, drawBrush, pt)


            ''Display Print Date/Time
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    TxtHd = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    TxtHd = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                stringSize = e.Graphics.MeasureString(TxtHd, PrnFont)
                drawBrush = New SolidBrush(Color.Black)
                pt = New Point(50, dy)
                e.Graphics.DrawString(TxtHd, PrnFont, drawBrush, pt)
            End If

            e.HasMorePages = False
        End If
    End Sub

    Public Sub ReportExport_DiffrenceList(ByVal Open As String)

        Dim mstr = String.Empty

        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Exporting Report"
        pleasewaitform.lblMsg2.Text = "to Excel file"
        pleasewaitform.Refresh()

        Dim xlApp As New Microsoft.Office.Interop.Excel.Application
        Dim xlWorkBook As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim xlWorkSheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim rn As Integer = 0
        Dim ren As Integer = 1

        Dim filex As String = "DiffrenceList" & "_" & Format(Now, "dd-MM-yyyy") & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
        Dim filen As String
        ' The file name holds the day-month-year date and the unpadded hour, minute and second, so
        ' exports made in different seconds get different names. filen is the same path without
        ' the extension and is the target of the PDF output.
        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\" & filex & ".xls"
        filen = My.Application.Info.DirectoryPath & "\reports\" & filex

        Dim mStr0 As String = String.Empty


        Try
            Me.Cursor = Cursors.WaitCursor

            xlWorkBook = xlApp.Workbooks.Add(System.Reflection.Missing.Value)
            xlWorkSheet = xlWorkBook.ActiveSheet

            'for Header(Compnay Name And Address)
            Dim MergeNo As Integer = 6
            ' Rows 1 to 4 hold the company header and title, row 5 holds the column headings, and
            ' data starts at row 6.
            rn = 1
            ren = 1

            xlWorkSheet.Cells(ren, MergeNo).MergeCells = True
            xlWorkSheet.Cells(ren, 2).Value = compname
            FormatRow(ren, MergeNo, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 13)
            'Name And Addr 1
            ren += 1
            xlWorkSheet.Cells(ren, MergeNo).MergeCells = True 'Company Add 1
            xlWorkSheet.Cells(ren, 2).Value = companyadd
            FormatRow(ren, MergeNo, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            'Add 2
            ren += 1
            xlWorkSheet.Cells(ren, MergeNo).MergeCells = True 'Company Add 2
            xlWorkSheet.Cells(ren, 2).Value = companyAdd1 & " " & companyAdd2
            FormatRow(ren, MergeNo, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            'Report Name
            ren += 1
            xlWorkSheet.Cells(ren, MergeNo).MergeCells = True
            mStr0 = "DIFFRENCE LIST BETWEEN LEDGER BALANCE AND OUTSTANDING"
            xlWorkSheet.Cells(ren, 2).Value = mStr0
            FormatRow(ren, MergeNo, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            xlWorkSheet.Range(xlWorkSheet.Cells(ren, rn), xlWorkSheet.Cells(ren, 1)).EntireColumn.AutoFit()

            'Heading
            rn = 0
            ren += 1
            rn += 1
            xlWorkSheet.Cells(ren, rn).Value = "S.NO."
            FormatRow(ren, rn, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            rn += 1
            xlWorkSheet.Cells(ren, rn).Value = "PARTY NAME"
            FormatRow(ren, rn, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            rn += 1
            xlWorkSheet.Cells(ren, rn).Value = "CITY"
            FormatRow(ren, rn, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            rn += 1
            xlWorkSheet.Cells(ren, rn).Value = "LEDGER BALANCE"
            FormatRow(ren, rn, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            rn += 1
            xlWorkSheet.Cells(ren, rn).Value = "OUTSTANDING"
            FormatRow(ren, rn, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            rn += 1
            xlWorkSheet.Cells(ren, rn).Value = "DIFFRENCE"
            FormatRow(ren, rn, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            'for Details 
            For Each rt As DataRow In repDt.Rows
                ren += 1
                rn = 0
                ' Every value passes through the String mStr0, so each cell is given text.
                mStr0 = rt("sno")

                rn += 1
                xlWorkSheet.Cells(ren, rn).Value = mStr0
                FormatRow(ren, rn, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)

                rn += 1
                mStr0 = rt("lname")
                xlWorkSheet.Cells(ren, rn).Value = mStr0
                FormatRow(ren, rn, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Blue, Color.White, 2)
                'City
                rn += 1
                mStr0 = rt("city") & String.Empty
                xlWorkSheet.Cells(ren, rn).Value = mStr0
                FormatRow(ren, rn, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Blue, Color.White, 2)
                'Open Balance
                mStr0 = rt("bal")
                rn += 1
                xlWorkSheet.Cells(ren, rn).Value = mStr0
                FormatRow(ren, rn, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                'Outstand
                mStr0 = rt("outst")
                rn += 1
                xlWorkSheet.Cells(ren, rn).Value = mStr0
                FormatRow(ren, rn, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                'Diffrence
                mStr0 = rt("diff")
                rn += 1
                xlWorkSheet.Cells(ren, rn).Value = mStr0
                FormatRow(ren, rn, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)

            Next

            xlWorkSheet.Columns.AutoFit()

            ' Leaves two blank rows between the last data row and the footer line.
            ren += 3
            rn = 0

            rn += 1
            xlWorkSheet.Cells(ren, 1).FONT.Name = "Courier New"
            xlWorkSheet.Cells(ren, 1).Value = "Our software: Waves 0000000000"
            FormatRow_Merge(ren, 1, xlWorkSheet, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)


            ' "excel" saves the file and shows Excel, "pdf" writes a PDF to filen, and any other
            ' value (e-mail) saves the file and quits the Excel started here.
            If Open = "excel" Then
                xlWorkBook.SaveAs(ExcelFilename)
                xlApp.Visible = True
            ElseIf Open = "pdf" Then
                xlWorkSheet.ExportAsFixedFormat(Microsoft.Office.Interop.Excel.XlFixedFormatType.xlTypePDF, filen, Microsoft.Office.Interop.Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)
            Else
                xlWorkBook.SaveAs(ExcelFilename)
                xlApp.Quit()
            End If

            releaseObject(xlApp)
            releaseObject(xlWorkBook)
            releaseObject(xlWorkSheet)

        Catch ex As Exception
            ' If Excel was never shown, the workbook is closed without saving and Excel quits, so
            ' no hidden instance stays open after a failure.
            If Not xlApp.Visible Then
                If xlWorkBook IsNot Nothing Then xlWorkBook.Close(False)
                xlApp.Quit()
            End If
            releaseObject(xlWorkSheet)
            releaseObject(xlWorkBook)
            releaseObject(xlApp)
            ' Email mode rethrows so that Report_DiffrenceList shows the error and skips sending;
            ' every other mode shows the error here.
            If Open = "email" Then Throw
            MsgBox(ex.ToString)
        Finally
            xlApp = Nothing
            xlWorkBook = Nothing
            xlWorkSheet = Nothing

            rn = 0
            ren = 0

            Me.Cursor = Cursors.Default
        End Try

        ' These lines run after a failed export in any mode but email; in email mode Report closes
        ' the wait forms after the rethrow.
        pleasewaitform.Close()
        WaitShadow.Close()

    End Sub

    Private Sub Email_send()
        Me.Focus()

        'progress bar 
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Sending E-mail"
        pleasewaitform.lblMsg2.Text = "to "
        pleasewaitform.Refresh()

        pleasewaitform.Close()
        WaitShadow.Close()

        Dim SubJecet = "Report"
        ' This form stays disabled; the mail form gets this form's name and the cancel button
        ' through meLoadFrom and meFocusTo as the way back.
        Me.Enabled = False
        ShadowForm2.Close()
        ShadowForm2.Show()
        WavesMailerForm.meLoadFrom = Me.Name
        WavesMailerForm.meFocusTo = btnCancelReort
        WavesMailerForm.txtTo.Text = ""
        WavesMailerForm.txtSubject.Text = SubJecet
        WavesMailerForm.txtMessage.Text = "Dear Sir," + vbCrLf + "Please find herewith your " & "Diffrence List"


        ' Adds a grid row and puts the exported workbook path into the note cell of the first row;
        ' this relies on ExcelFilename having just been set by the export.
        WavesMailerForm.DGV.Rows.Add()

        WavesMailerForm.DGV.Rows.Item(0).Cells("note").Value = ExcelFilename
        ShadowForm2.ShadoAlign(WavesMailerForm)
        WavesMailerForm.txtTo.Focus()
        WavesMailerForm.Get_email_id()

    End Sub

End Class
