' Builds and prints route reports from the ledger table. Report_ROUT_PHONEBOOK queries ledgers
' joined to their route records and applies the form's date and code-list filters. It flattens the
' result into repDt as ledger rows, optionally preceded by route group headers and separating line
' rows. It then sets totalPage, rowPerPage, curRow and curPage, which the PrintPage handler
' report_ROUT_PHONEBOOK_Print reads and advances one page per call. report_ROUT_SIMPLELIST_Print
' is a PrintPage handler of the same shape that draws only repDt rows whose tp is "rout". Each
' handler resets curRow and curPage to 1 after its last page.
Imports System.Drawing.Printing
Imports System.Data.OleDb
Imports System.Resources
Imports WelsaVel.SetupModule
Imports System.Data.SqlClient


Partial Public Class DailyListReportForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Draws one page per call and keeps its place in the form fields curRow and curPage, so a
    ''' builder must fill repDt and set totalPage, rowPerPage, curRow and curPage before the
    ''' PrintDocument starts.
    ''' </summary>
    Public Sub report_ROUT_SIMPLELIST_Print(sender As System.Object, e As System.Drawing.Printing.PrintPageEventArgs)
        Dim heading As String = String.Empty

        Dim myPen As Pen
        Dim mySolidBrush As SolidBrush = Nothing
        Dim myPoint, myPoint2 As Point
        Dim drawFont As Font = Nothing
        Dim drawRectF As SizeF

        'Print Header from here
        Dim StartYmargin As Double

        Dim pageNoStr As String = String.Empty
        If totalPage > 1 Then
            pageNoStr = "Page : " & curPage & " of " & totalPage
            drawFont = New Font("Courier New", 10, FontStyle.Regular)
            drawRectF = New SizeF(e.Graphics.MeasureString(pageNoStr, drawFont))
            mySolidBrush = New SolidBrush(Color.Black)
            ' Right-aligns the label so its right edge sits at x = 800; the Single result is
            ' converted implicitly to the Point's integers.
            myPoint = New Point(50 + (750 - drawRectF.Width), 10)
            e.Graphics.DrawString(pageNoStr, drawFont, mySolidBrush, myPoint)
        End If
        StartYmargin = 30
        'company name
        If drawFont IsNot Nothing Then drawFont.Dispose()
        drawFont = New Font("Times New Roman", 24, FontStyle.Bold)
        drawRectF = New SizeF(e.Graphics.MeasureString(CompanyModule.compname, drawFont))
        If mySolidBrush IsNot Nothing Then mySolidBrush.Dispose()
        mySolidBrush = New SolidBrush(Color.Blue)
        ' Centres the company name in the 50..800 band; a name 300 wide starts at 50 + (750 - 300)
        ' / 2 = 275.
        myPoint = New Point(50 + (750 - drawRectF.Width) / 2, StartYmargin)
        e.Graphics.DrawString(CompanyModule.compname, drawFont, mySolidBrush, myPoint)

        'address
        drawFont.Dispose()
        drawFont = New Font("Arial", 10, FontStyle.Regular)
        StartYmargin = StartYmargin + 40

        drawRectF = New SizeF(e.Graphics.MeasureString(CompanyModule.companyadd, drawFont))
        mySolidBrush.Dispose()
        mySolidBrush = New SolidBrush(Color.Black)
        myPoint = New Point(50 + (750 - drawRectF.Width) / 2, StartYmargin)
        e.Graphics.DrawString(CompanyModule.companyadd, drawFont, mySolidBrush, myPoint)

        StartYmargin = StartYmargin + 20
        drawRectF = New SizeF(e.Graphics.MeasureString(CompanyModule.companyAdd1, drawFont))
        mySolidBrush.Dispose()
        mySolidBrush = New SolidBrush(Color.Black)
        myPoint = New Point(50 + (750 - drawRectF.Width) / 2, StartYmargin)
        e.Graphics.DrawString(CompanyModule.companyAdd1, drawFont, mySolidBrush, myPoint)
        ' address end here

        ' phone 
        StartYmargin = StartYmargin + 20
        drawRectF = New SizeF(e.Graphics.MeasureString(CompanyModule.compphon, drawFont))
        mySolidBrush.Dispose()
        mySolidBrush = New SolidBrush(Color.Black)
        myPoint = New Point(50 + (750 - drawRectF.Width) / 2, StartYmargin)
        e.Graphics.DrawString(CompanyModule.compphon, drawFont, mySolidBrush, myPoint)
        ' phone end here

        ' heading 
        StartYmargin = StartYmargin + 30
        pageNoStr = "LIST OF ROUT"
        drawFont.Dispose()
        drawFont = New Font("Courier New", 14, FontStyle.Bold)
        drawRectF = New SizeF(e.Graphics.MeasureString(pageNoStr, drawFont))
        mySolidBrush.Dispose()
        mySolidBrush = New SolidBrush(Color.Black)
        myPoint = New Point(50 + (750 - drawRectF.Width) / 2, StartYmargin)
        e.Graphics.DrawString(pageNoStr, drawFont, mySolidBrush, myPoint)
        ' header end here 

        ' pen for line
        myPen = New Pen(Drawing.Color.Black, 1)
        StartYmargin = StartYmargin + 25
        myPoint = New Point(50, StartYmargin)
        myPoint2 = New Point(800, StartYmargin)
        e.Graphics.DrawLine(myPen, myPoint, myPoint2)

        StartYmargin = StartYmargin + 10
        drawFont.Dispose()
        drawFont = New Font("Courier New", 12, FontStyle.Bold)
        pageNoStr = "S.NO."
        drawRectF = New SizeF(e.Graphics.MeasureString(pageNoStr, drawFont))
        mySolidBrush.Dispose()
        mySolidBrush = New SolidBrush(Color.Black)
        myPoint = New Point(50, StartYmargin)
        e.Graphics.DrawString(pageNoStr, drawFont, mySolidBrush, myPoint)

        pageNoStr = "ROUT"
        drawRectF = New SizeF(e.Graphics.MeasureString(pageNoStr, drawFont))
        mySolidBrush.Dispose()
        mySolidBrush = New SolidBrush(Color.Black)
        myPoint = New Point(120, StartYmargin)
        e.Graphics.DrawString(pageNoStr, drawFont, mySolidBrush, myPoint)

        ' line 1 
        StartYmargin = StartYmargin + 20
        myPoint = New Point(50, StartYmargin)
        myPoint2 = New Point(800, StartYmargin)
        e.Graphics.DrawLine(myPen, myPoint, myPoint2)
        ' line 1 end here

        ' starting here to show data 

        StartYmargin = StartYmargin - 15
        Dim boldFont As New Font("Arial", 12, FontStyle.Bold)
        Dim row As Integer = 0
        ' curRow is 1-based and carries over between pages, so the DataTable index is i - 1.
        For i As Integer = curRow To repDt.Rows.Count
            repDr = repDt.Rows(i - 1)
            ' Only rows of type "rout" are drawn and counted; any other type is passed over
            ' without using up page space.
            If repDr!tp = "rout" Then
                drawFont.Dispose()
                drawFont = New Font("Arial", 11, FontStyle.Bold)
                row = row + 1
                StartYmargin = StartYmargin + 18
                pageNoStr = repDr!sno

                drawRectF = New SizeF(e.Graphics.MeasureString(pageNoStr, drawFont))
                mySolidBrush.Dispose()
                mySolidBrush = New SolidBrush(Color.Black)
                ' The serial number is right-aligned so it ends at x = 90, whatever its width.
                myPoint = New Point(50 + (40 - drawRectF.Width), StartYmargin)
                e.Graphics.DrawString(pageNoStr, drawFont, mySolidBrush, myPoint)
                ' Appending "" turns a DBNull name into text before Mid keeps at most the first 50
                ' characters.
                pageNoStr = Mid(repDr!lname & "", 1, 50)
                drawRectF = New SizeF(e.Graphics.MeasureString(pageNoStr, drawFont))
                mySolidBrush.Dispose()
                mySolidBrush = New SolidBrush(Color.Black)
                myPoint = New Point(120, StartYmargin)
                e.Graphics.DrawString(pageNoStr, drawFont, mySolidBrush, myPoint)
            End If
            ' After rowPerPage drawn rows the page ends and the next call resumes at the following
            ' row.
            If row >= rowPerPage Then
                curRow = i + 1
                Exit For
            End If
        Next

        StartYmargin = StartYmargin + 25
        myPoint = New Point(50, StartYmargin)
        myPoint2 = New Point(800, StartYmargin)
        e.Graphics.DrawLine(myPen, myPoint, myPoint2)
        ' Another page is requested by comparing curPage with totalPage, not by checking for rows
        ' left, so totalPage must match the row count and rowPerPage.
        If curPage < totalPage Then 'more pages remaining
            e.HasMorePages = True

            curPage += 1
            StartYmargin = StartYmargin + 10
            drawFont.Dispose()
            drawFont = New Font("Arial", 10, FontStyle.Regular)
            pageNoStr = "Continue on Page " & curPage
            drawRectF = New SizeF(e.Graphics.MeasureString(pageNoStr, drawFont))
            mySolidBrush.Dispose()
            mySolidBrush = New SolidBrush(Color.Black)
            myPoint = New Point(50 + (750 - drawRectF.Width), StartYmargin)
            e.Graphics.DrawString(pageNoStr, drawFont, mySolidBrush, myPoint)

            ' The early exit skips the disposals at the end, so the GDI objects are released here
            ' as well.
            drawFont.Dispose()
            mySolidBrush.Dispose()
            myPen.Dispose()
            boldFont.Dispose()
            Exit Sub 'No further process until all pages are printed
        End If
        StartYmargin = StartYmargin + 10
        drawFont.Dispose()
        drawFont = New Font("Arial", 10, FontStyle.Bold)
        ' Group and ledger totals are printed only on the last page and only when the index is
        ' "AC.GROUP".
        If txtIndexOn.Text = "AC.GROUP" Then
            pageNoStr = "TOTAL GROUP : " & totalg
            drawRectF = New SizeF(e.Graphics.MeasureString(pageNoStr, drawFont))
            mySolidBrush.Dispose()
            mySolidBrush = New SolidBrush(Color.Black)
            myPoint = New Point(50, StartYmargin)
            e.Graphics.DrawString(pageNoStr, drawFont, mySolidBrush, myPoint)
            pageNoStr = "TOTAL LEDGER : " & totall
            drawRectF = New SizeF(e.Graphics.MeasureString(pageNoStr, drawFont))
            mySolidBrush.Dispose()
            mySolidBrush = New SolidBrush(Color.Black)
            myPoint = New Point(400, StartYmargin)
            e.Graphics.DrawString(pageNoStr, drawFont, mySolidBrush, myPoint)


            StartYmargin = StartYmargin + 19
            myPoint = New Point(50, StartYmargin)
            myPoint2 = New Point(800, StartYmargin)
            e.Graphics.DrawLine(myPen, myPoint, myPoint2)
        End If


        StartYmargin = StartYmargin + 1
        drawFont.Dispose()
        drawFont = New Font("Arial", 7, FontStyle.Regular)
        pageNoStr = "**** End of document ****"
        drawRectF = New SizeF(e.Graphics.MeasureString(pageNoStr, drawFont))
        mySolidBrush.Dispose()
        mySolidBrush = New SolidBrush(Color.Black)
        myPoint = New Point(50 + (750 - drawRectF.Width), StartYmargin)
        e.Graphics.DrawString(pageNoStr, drawFont, mySolidBrush, myPoint)

        ' "N" omits the print stamp, "D" prints the date and "T" the date and time, on the same
        ' line as the end marker but at the left edge.
        If Setting.PrintReportDateTime <> "N" Then
            If Setting.PrintReportDateTime = "D" Then

                pageNoStr = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")

            ElseIf Setting.PrintReportDateTime = "T" Then
                pageNoStr = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
            End If
            drawRectF = New SizeF(e.Graphics.MeasureString(pageNoStr, drawFont))
            mySolidBrush.Dispose()
            mySolidBrush = New SolidBrush(Color.Black)
            myPoint = New Point(50, StartYmargin)
            e.Graphics.DrawString(pageNoStr, drawFont, mySolidBrush, myPoint)
        End If
        ' Resetting lets a later preview or print of the same repDt start again from row 1 and
        ' page 1.
        curRow = 1
        curPage = 1
        e.HasMorePages = False
        drawFont.Dispose()
        mySolidBrush.Dispose()
        myPen.Dispose()
        boldFont.Dispose()
    End Sub

    ''' <summary>
    ''' pp selects "view" for the preview window or "print" for the printer; any other value builds
    ''' the data and then does nothing with it.
    ''' </summary>
    Public Sub Report_ROUT_PHONEBOOK(ByVal pp As String)
        '  Prints the document via a printer, or sets properties for previewing the printed document via PrintPreviewControl.
        Dim pd As New PrintDocument()
        Dim ssql As String = String.Empty
        ' Pages are drawn by report_ROUT_PHONEBOOK_Print, which reads the repDt columns created
        ' below by name.
        AddHandler pd.PrintPage, AddressOf report_ROUT_PHONEBOOK_Print
        ' rowPerPage is shared with the handler, which breaks pages after this many counted rows.
        rowPerPage = 45

        repDt = New DataTable
        repDt.Columns.Add("sno")
        repDt.Columns.Add("date")
        repDt.Columns.Add("lname")
        repDt.Columns.Add("city")

        repDt.Columns.Add("add")
        repDt.Columns.Add("add1")
        repDt.Columns.Add("add2")
        repDt.Columns.Add("phone")
        repDt.Columns.Add("phone1")
        repDt.Columns.Add("mobile")
        repDt.Columns.Add("office")
        repDt.Columns.Add("office1")
        repDt.Columns.Add("parnam")
        ' tp drives the handler: "group" rows carry a route name in parnam, "ledger" rows carry
        ' contact details, "line" rows draw a separator.
        repDt.Columns.Add("tp")  '# line , group, ledger

        ' data connection
        Dim da As OleDbDataAdapter
        Dim connw As OleDbConnection
        connw = New OleDbConnection()
        connw.ConnectionString = connectionString
        connw.Open()
        Dim cmd As New OleDbCommand

        cmd.Connection = connw
        ' Each ledger is paired with the supportall record whose code equals its rout value and
        ' whose sgcode is 'ROUTE'.
        cmd.CommandText = "select l.*,a.sname from ledgername l,supportall a where a.code=l.rout and a.sgcode='ROUTE' "

        ' An empty masked date box shows only its literals "-  -"; the filter is added only when
        ' the text also parses as a date.
        If Trim(txtDateFrom.Text) <> "-  -" Then
            If IsDate(txtDateFrom.Text) Then
                cmd.CommandText = cmd.CommandText + " and l.edt>=? "
                ' OleDb binds "?" markers by position, so parameters must be added in the order
                ' their markers appear.
                cmd.Parameters.AddWithValue("@dt", Convert.ToDateTime(txtDateFrom.Text))
            End If
        End If
        ' Each code list is pasted into an IN clause unchanged, so it must already be a
        ' comma-separated list of SQL values; Nothing or an empty list adds no filter.
        If myPartyCodeList IsNot Nothing Then
            If myPartyCodeList.Length > 0 Then
                cmd.CommandText = cmd.CommandText + " and l.id in(" & myPartyCodeList & ") "
            End If
        End If
        If myAcGroupCodeList IsNot Nothing Then
            If myAcGroupCodeList.Length > 0 Then
                cmd.CommandText = cmd.CommandText + " and l.ordno in(" & myAcGroupCodeList & ") "
            End If
        End If
        ' The station and route lists also filter l.id, so when several of these lists are set
        ' only ids present in every one of them remain.
        If myStationCodeList IsNot Nothing Then
            If myStationCodeList.Length > 0 Then
                cmd.CommandText = cmd.CommandText + " and l.id in(" & myStationCodeList & ") "
            End If
        End If


        If myMrCodeList IsNot Nothing Then
            If myMrCodeList.Length > 0 Then
                cmd.CommandText = cmd.CommandText + " and l.mr in(" & myMrCodeList & ") "
            End If
        End If
        If myAreaCodeList IsNot Nothing Then
            If myAreaCodeList.Length > 0 Then
                cmd.CommandText = cmd.CommandText + " and l.area in(" & myAreaCodeList & ") "
            End If
        End If

        If myRoutCodeList IsNot Nothing Then
            If myRoutCodeList.Length > 0 Then
                cmd.CommandText = cmd.CommandText + " and l.id in(" & myRoutCodeList & ") "
            End If
        End If

        ' Sorting by route name keeps each route's ledgers adjacent, which the grouping loop below
        ' relies on to emit one header per route.
        If txtIndexOn.Text = "ROUT" Then
            cmd.CommandText = cmd.CommandText + " ORDER by a.sname"
        ElseIf txtIndexOn.Text = "LEDGER" Then
            cmd.CommandText = cmd.CommandText + " ORDER by l.lname,a.sname"
        Else
            cmd.CommandText = cmd.CommandText + " ORDER by l.lname"
        End If

        da = New OleDbDataAdapter(cmd)

        Dim ds As New DataSet
        ' The connection is closed whether or not Fill throws; an exception from Fill still
        ' propagates to the caller.
        Try
            da.Fill(ds, "ledger")
        Finally
            connw.Close()
        End Try
        Dim newRout As String = String.Empty
        Dim mySno As Double = 0
        Dim myGSno As Double = 0
        totalg = 0
        totall = 0
        For Each dr As DataRow In ds.Tables("ledger").Rows
            ' Group headers are emitted only when indexed on "ROUT", each time the route name
            ' differs from the previous row's; for routes A, A, B this yields group 1, ledger 1,
            ' ledger 2, line, group 2, ledger 1, with totalg 2 and totall 3.
            If newRout <> dr!sname And txtIndexOn.Text = "ROUT" Then
                ' No line precedes the first group, since mySno is still 0 there.
                If mySno > 0 Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "line"
                End If


                mySno = mySno + 1
                totalg = totalg + 1
                repDt.Rows.Add()

                repDt.Rows(repDt.Rows.Count - 1).Item("sno") = mySno
                repDt.Rows(repDt.Rows.Count - 1).Item("parnam") = dr!sname
                repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "group"

                ' Ledger serials restart at 1 under each new group; without "ROUT" indexing they
                ' run on across the whole list.
                myGSno = 0
            End If
            totall = totall + 1
            myGSno = myGSno + 1
            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1).Item("sno") = myGSno
            repDt.Rows(repDt.Rows.Count - 1).Item("lname") = dr!lname
            repDt.Rows(repDt.Rows.Count - 1).Item("city") = dr!city

            repDt.Rows(repDt.Rows.Count - 1).Item("add") = dr!add
            repDt.Rows(repDt.Rows.Count - 1).Item("add1") = dr!add1
            repDt.Rows(repDt.Rows.Count - 1).Item("add2") = dr!add2
            repDt.Rows(repDt.Rows.Count - 1).Item("phone") = dr!phone
            repDt.Rows(repDt.Rows.Count - 1).Item("phone1") = dr!phone1
            repDt.Rows(repDt.Rows.Count - 1).Item("mobile") = dr!mobile
            repDt.Rows(repDt.Rows.Count - 1).Item("office") = dr!office
            repDt.Rows(repDt.Rows.Count - 1).Item("office1") = dr!office1

            repDt.Rows(repDt.Rows.Count - 1).Item("parnam") = dr!sname
            repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "ledger"
            newRout = dr!sname
        Next

        ' When the division falls short, one page is added; for instance, if 100 / 45 is stored as
        ' 2, then 2 * 45 = 90 < 100 and the count becomes 3.
        totalPage = repDt.Rows.Count / rowPerPage

        If (totalPage * rowPerPage) < repDt.Rows.Count Then
            totalPage = totalPage + 1
        End If

        totCash = 0
        totCr = 0
        ' The handler starts from these values, so they must be reset before every preview or
        ' print.
        curRow = 1
        curPage = 1
        If repDt.Rows.Count > 0 Then
            If pp = "view" Then
                ' The form stays disabled while the preview window shows the document.
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = Me.txtDateFrom

                PrintPriviewForm.PrintPreviewControl1.Document = pd
            ElseIf pp = "print" Then
                ' PrintDocument.Print sends the pages to the printer in its PrinterSettings
                ' without showing a preview.
                pd.Print()
            End If
        Else
            ' With no matching ledgers nothing is printed, and the form is re-enabled with focus
            ' back on the date box.
            MsgBox("No record found")
            Me.Enabled = True
            Me.txtDateFrom.Focus()

        End If
    End Sub

End Class
