' Prints two reports from rows staged in the form's shared table repDt. One is a page handler for
' a salesman address book; the other is a builder for an area list that queries the database,
' fills repDt and starts a preview or print. A builder tags each staged row in its tp column and
' sets rowPerPage, totalPage, curRow and curPage before handing a PrintDocument to the preview
' form or the printer. The document then calls the page handler once per page. The handler draws
' the header, walks repDt from curRow until rowPerPage lines are used, records where the next page
' resumes, and sets HasMorePages.
Imports System.Data
Imports System.Data.OleDb
Partial Public Class DailyListReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' PrintPage handler for the address book, called once per page. It reads the shared paging
    ''' state (curRow, curPage, totalPage, rowPerPage, repDt) and updates it so that the next call
    ''' carries on where this page stopped. totamt is the running vertical position in page units,
    ''' not an amount. The layout spans x = 50 to 800.
    ''' </summary>
    Public Sub report_SALMAN_ADDRESSBOOK_Print(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim totamt As Double
        Dim strcp As String = String.Empty
        ' The page counter is drawn only on multi-page reports. It is right-aligned so that its
        ' right edge sits at x = 800.
        If totalPage > 1 Then
            strcp = "Page : " & curPage & " of " & totalPage
            Dim f As Font = New Font("Courier New", 10, FontStyle.Regular)
            Dim sf As SizeF = New SizeF(e.Graphics.MeasureString(strcp, f))
            Dim sb As SolidBrush = New SolidBrush(Color.Black)
            Dim p As Point = New Point(50 + (750 - sf.Width), 10)
            e.Graphics.DrawString(strcp, f, sb, p)
        End If
        totamt = 30
        Dim font1 As Font = New Font("Times New Roman", 24, FontStyle.Bold)
        Dim sfa As SizeF = New SizeF(e.Graphics.MeasureString(compname, font1))
        Dim sb1 As SolidBrush = New SolidBrush(Color.Blue)
        ' Centres the text in the 750-wide band that starts at 50. For example, text 300 wide
        ' starts at 50 + 225 = 275. The header lines fall at y = 30, 70, 90, 110 and the title at
        ' 140.
        Dim p1 As Point = New Point(50 + (750.0F - sfa.Width) / 2, totamt)
        e.Graphics.DrawString(compname, font1, sb1, p1)
        font1 = New Font("Arial", 10, FontStyle.Regular)
        totamt = totamt + 40
        sfa = New SizeF(e.Graphics.MeasureString(companyadd, font1))
        sb1 = New SolidBrush(Color.Black)
        p1 = New Point(50 + (750.0F - sfa.Width) / 2, totamt)
        e.Graphics.DrawString(companyadd, font1, sb1, p1)
        totamt = totamt + 20
        sfa = New SizeF(e.Graphics.MeasureString(companyAdd1, font1))
        sb1 = New SolidBrush(Color.Black)
        p1 = New Point(50 + (750.0F - sfa.Width) / 2, totamt)
        e.Graphics.DrawString(companyAdd1, font1, sb1, p1)
        totamt = totamt + 20
        sfa = New SizeF(e.Graphics.MeasureString(compphon, font1))
        sb1 = New SolidBrush(Color.Black)
        p1 = New Point(50 + (750.0F - sfa.Width) / 2, totamt)
        e.Graphics.DrawString(compphon, font1, sb1, p1)
        totamt = totamt + 30
        strcp = "ADDRESS BOOK OF SALES MAN"
        Dim fb As Font = New Font("Courier New", 14, FontStyle.Bold)
        Dim sfp As SizeF = New SizeF(e.Graphics.MeasureString(strcp, fb))
        Dim sbp As SolidBrush = New SolidBrush(Color.Black)
        Dim pp As Point = New Point(50 + (750.0F - sfp.Width) / 2, totamt)
        e.Graphics.DrawString(strcp, fb, sbp, pp)
        Dim ppp As Pen = New Pen(Color.Black, 1)
        totamt = totamt + 25
        ' The rule under the title is drawn at y = 165. The column headings follow at 175, and
        ' their underline is drawn at 195.
        Dim p11 As Point = New Point(50, totamt)
        Dim p12 As Point = New Point(800, totamt)
        e.Graphics.DrawLine(ppp, p11, p12)

        totamt = totamt + 10
        fb = New Font("Courier New", 12, FontStyle.Bold)
        strcp = "S.NO."
        sfp = New SizeF(e.Graphics.MeasureString(strcp, fb))
        sbp = New SolidBrush(Color.Black)
        pp = New Point(50, totamt)
        e.Graphics.DrawString(strcp, fb, sbp, pp)

        strcp = "SALES MAN NAME"
        sfp = New SizeF(e.Graphics.MeasureString(strcp, fb))
        sbp = New SolidBrush(Color.Black)
        pp = New Point(120, totamt)
        e.Graphics.DrawString(strcp, fb, sbp, pp)

        strcp = "MOBILE"
        sfp = New SizeF(e.Graphics.MeasureString(strcp, fb))
        sbp = New SolidBrush(Color.Black)
        pp = New Point(500, totamt)
        e.Graphics.DrawString(strcp, fb, sbp, pp)

        strcp = "PHONE"
        sfp = New SizeF(e.Graphics.MeasureString(strcp, fb))
        sbp = New SolidBrush(Color.Black)
        pp = New Point(600, totamt)
        e.Graphics.DrawString(strcp, fb, sbp, pp)

        totamt = totamt + 20
        p11 = New Point(50, totamt)
        p12 = New Point(800, totamt)
        e.Graphics.DrawLine(ppp, p11, p12)
        ' Steps back 15 so that the first row, after its own +18, lands at 198, just below the
        ' heading underline.
        totamt = totamt - 15
        Dim totRow, i As Integer
        Dim fontBills As Font = New Font("Arial", 12, FontStyle.Bold)
        totRow = 0
        ' These fonts and the brush are shared by every row on the page and are disposed after the
        ' loop. This avoids creating a new object for each row.
        Dim groupFont As New Font("Arial", 11, FontStyle.Bold)
        Dim rowFont As New Font("Arial", 8, FontStyle.Regular)
        Dim labelFont As New Font("Courier New", 8, FontStyle.Regular)
        Dim rowBrush As New SolidBrush(Color.Black)
        ' curRow is 1-based, so row i is read from index i - 1. Each tp value below draws one
        ' printed line and counts toward rowPerPage. Rows with any other tp value are skipped
        ' without counting.
        For i = curRow To repDt.Rows.Count
            repDr = repDt.Rows(i - 1)
            If repDr.Item("tp") = "group" Then
                fb = groupFont
                totRow = totRow + 1
                totamt = totamt + 18
                strcp = repDr.Item("sno")
                sfp = New SizeF(e.Graphics.MeasureString(strcp, fb))
                sbp = rowBrush
                ' Right-aligns the group serial in a 40-wide column ending at x = 90. Ledger
                ' serials use a 50-wide column ending at 100.
                pp = New Point(50 + (40.0F - sfp.Width), totamt)
                e.Graphics.DrawString(strcp, fb, sbp, pp)

                ' The & "" makes the field a String before Mid keeps at most its first 50
                ' characters.
                strcp = Mid(repDr.Item("parnam") & "", 1, 50)
                sfp = New SizeF(e.Graphics.MeasureString(strcp, fb))
                sbp = rowBrush
                pp = New Point(120, totamt)
                e.Graphics.DrawString(strcp, fb, sbp, pp)

            ElseIf repDr.Item("tp") = "ledger" Then
                fb = rowFont
                totRow = totRow + 1
                totamt = totamt + 18
                strcp = repDr.Item("sno")
                sfp = New SizeF(e.Graphics.MeasureString(strcp, fb))
                sbp = rowBrush
                pp = New Point(50 + (50.0F - sfp.Width), totamt)
                e.Graphics.DrawString(strcp, fb, sbp, pp)

                strcp = Mid(repDr.Item("lname") & "", 1, 50)
                sfp = New SizeF(e.Graphics.MeasureString(strcp, fb))
                sbp = rowBrush
                pp = New Point(120, totamt)
                e.Graphics.DrawString(strcp, fb, sbp, pp)

                strcp = Mid(repDr.Item("mobile") & "", 1, 11)
                sfp = New SizeF(e.Graphics.MeasureString(strcp, fb))
                sbp = rowBrush
                pp = New Point(500, totamt)
                e.Graphics.DrawString(strcp, fb, sbp, pp)

                ' The non-empty numbers among the four are trimmed and joined with a comma and a
                ' space. For example "111","222","333","444" gives "111,
                ' 222, 333, 444".
                strcp = JoinPhoneNumbers(repDr.Item("office"), repDr.Item("office1"), repDr.Item("phone"), repDr.Item("phone1"))
                sfp = New SizeF(e.Graphics.MeasureString(strcp, fb))
                sbp = rowBrush
                pp = New Point(600, totamt)
                e.Graphics.DrawString(strcp, fb, sbp, pp)

            ElseIf repDr.Item("tp") = "add" Then
                fb = rowFont
                totRow = totRow + 1
                totamt = totamt + 18
                strcp = "Address : "
                sfp = New SizeF(e.Graphics.MeasureString(strcp, labelFont))
                sbp = rowBrush
                pp = New Point(120, totamt)
                e.Graphics.DrawString(strcp, labelFont, sbp, pp)

                strcp = repDr.Item("add") & ""
                sfp = New SizeF(e.Graphics.MeasureString(strcp, fb))
                sbp = rowBrush
                pp = New Point(200, totamt)
                e.Graphics.DrawString(strcp, fb, sbp, pp)

            ElseIf repDr.Item("tp") = "add1" Then
                fb = rowFont
                totRow = totRow + 1
                totamt = totamt + 18
                strcp = "        : "
                sfp = New SizeF(e.Graphics.MeasureString(strcp, labelFont))
                sbp = rowBrush
                pp = New Point(120, totamt)
                e.Graphics.DrawString(strcp, labelFont, sbp, pp)

                strcp = repDr.Item("add1") & ""
                sfp = New SizeF(e.Graphics.MeasureString(strcp, fb))
                sbp = rowBrush
                pp = New Point(200, totamt)
                e.Graphics.DrawString(strcp, fb, sbp, pp)

            ElseIf repDr.Item("tp") = "city" Then
                fb = rowFont
                totRow = totRow + 1
                totamt = totamt + 18
                strcp = "City    : "
                sfp = New SizeF(e.Graphics.MeasureString(strcp, labelFont))
                sbp = rowBrush
                pp = New Point(120, totamt)
                e.Graphics.DrawString(strcp, labelFont, sbp, pp)

                strcp = repDr.Item("city") & ""
                ' The state is appended in brackets only when it is present and non-empty, and the
                ' city is trimmed only in that case. For example, "Town " with "ST" gives "Town
                ' (ST)".
                If IsDBNull(repDr.Item("state")) = False Then
                    If repDr.Item("state").ToString.Length > 0 Then
                        strcp = Trim(strcp) & " (" & repDr.Item("state") & ")"
                    End If
                End If
                sfp = New SizeF(e.Graphics.MeasureString(strcp, fb))
                sbp = rowBrush
                pp = New Point(200, totamt)
                e.Graphics.DrawString(strcp, fb, sbp, pp)

            ElseIf repDr.Item("tp") = "line" Then
                ' A separator row uses a line slot like any other row. Its rule starts at x = 150,
                ' so it leaves the serial column clear.
                totRow = totRow + 1
                totamt = totamt + 19
                p11 = New Point(150, totamt)
                p12 = New Point(800, totamt)
                e.Graphics.DrawLine(ppp, p11, p12)

            End If

            ' Once a full page of slots is used, the next call resumes at the following row. If
            ' the loop runs out of rows first, curRow is left unchanged.
            If totRow >= rowPerPage Then
                curRow = i + 1
                Exit For
            End If
        Next
        groupFont.Dispose()
        rowFont.Dispose()
        labelFont.Dispose()
        rowBrush.Dispose()

        ' The closing rule is drawn 25 below the last printed row.
        totamt = totamt + 25
        p11 = New Point(50, totamt)
        p12 = New Point(800, totamt)
        e.Graphics.DrawLine(ppp, p11, p12)

        ' Whether another page follows depends only on the page counter against totalPage, not on
        ' whether rows remain. The counter advances before it is used in the "Continue on Page"
        ' note. Exit Sub skips the totals and footer, so these appear only on the last page.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            totamt = totamt + 10
            fontBills = New Font("Arial", 10, FontStyle.Regular)
            strcp = "Continue on Page " & curPage
            sfp = New SizeF(e.Graphics.MeasureString(strcp, fontBills))
            sbp = New SolidBrush(Color.Black)
            pp = New Point(50 + (750.0F - sfp.Width), totamt)
            e.Graphics.DrawString(strcp, fontBills, sbp, pp)
            Exit Sub
        Else

            totamt = totamt + 10
            fontBills = New Font("Arial", 10, FontStyle.Bold)
            ' Group and ledger totals print only when the report is indexed on account groups.
            ' Both counts come from the builder that filled repDt.
            If txtIndexOn.Text = "AC.GROUP" Then
                strcp = "TOTAL GROUP : " & totalg
                sfp = New SizeF(e.Graphics.MeasureString(strcp, fontBills))
                sbp = New SolidBrush(Color.Black)
                pp = New Point(50, totamt)
                e.Graphics.DrawString(strcp, fontBills, sbp, pp)

                strcp = "TOTAL LEDGER : " & totall
                sfp = New SizeF(e.Graphics.MeasureString(strcp, fontBills))
                sbp = New SolidBrush(Color.Black)
                pp = New Point(400, totamt)
                e.Graphics.DrawString(strcp, fontBills, sbp, pp)
                totamt = totamt + 19
                p11 = New Point(50, totamt)
                p12 = New Point(800, totamt)
                e.Graphics.DrawLine(ppp, p11, p12)
            End If

            ' The end marker is right-aligned and the print date is drawn on the same line at the
            ' left. Setting "N" suppresses the date, "D" prints the date only, and "T" prints the
            ' date and time.
            totamt = totamt + 1
            fontBills = New Font("Arial", 7, FontStyle.Regular)
            strcp = "**** End of document ****"
            sfp = New SizeF(e.Graphics.MeasureString(strcp, fontBills))
            sbp = New SolidBrush(Color.Black)
            pp = New Point(50 + (750.0F - sfp.Width), totamt)
            e.Graphics.DrawString(strcp, fontBills, sbp, pp)

            If setupmodule.Setting.PrintReportDateTime <> "N" Then
                If setupmodule.Setting.PrintReportDateTime = "D" Then
                    strcp = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf setupmodule.Setting.PrintReportDateTime = "T" Then
                    strcp = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                sfp = New SizeF(e.Graphics.MeasureString(strcp, fontBills))
                sbp = New SolidBrush(Color.Black)
                pp = New Point(50, totamt)
                e.Graphics.DrawString(strcp, fontBills, sbp, pp)
            End If

            ' Resets the paging state so that the same document can be printed again from the
            ' first page, for example from the preview. HasMorePages = False ends the print job.
            curRow = 1
            curPage = 1
            e.HasMorePages = False
        End If

    End Sub
    ''' <summary>
    ''' Trims each part and skips parts that come out empty, so no stray separators appear. For
    ''' example, "", "222", " ", "444" gives "222, 444", and all-blank input gives an empty string.
    ''' </summary>
    Private Function JoinPhoneNumbers(ByVal ParamArray parts() As Object) As String
        Dim res As String = String.Empty
        For Each o As Object In parts
            Dim s As String = Trim(o & "")
            If s.Length > 0 Then
                If res.Length > 0 Then res = res & ", "
                res = res & s
            End If
        Next
        Return res
    End Function
    ''' <summary>
    ''' Builds the area list in repDt and then previews it when pp is "view" or prints it when pp is
    ''' "print". Any other value does nothing once the rows are built. The PrintDocument is wired to
    ''' the area page handler, which consumes the rows staged here.
    ''' </summary>
    Public Sub Report_AREA_SIMPLELIST(pp As String)
        Dim pd As New System.Drawing.Printing.PrintDocument
        Dim strcp As String = String.Empty

        AddHandler pd.PrintPage, AddressOf report_AREA_SIMPLELIST_Print

        ' Each page holds 45 rows. repDt gets the full column set used by the form's list reports,
        ' though this report fills only sno, lname and tp.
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
        repDt.Columns.Add("tp")

        Dim cnsetting As New OleDb.OleDbConnection
        cnsetting.ConnectionString = connectionString
        cnsetting.Open()

        Dim cmdsetting As New OleDbCommand
        cmdsetting.Connection = cnsetting
        ' Lists each distinct area used by a ledger, joined to its name in supportall under the
        ' AREA code group. The filters below are appended as extra conditions before the final
        ' group by.
        cmdsetting.CommandText = "select l.area,a.sname from ledgername l,supportall a where a.code=l.area and a.sgcode='AREA' "

        ' Skips the date filter when the box holds only the "-  -" separators or does not parse as
        ' a date. OleDb matches ? placeholders by position, so the parameter's name has no effect.
        If Trim(txtDateFrom.Text) <> "-  -" AndAlso IsDate(txtDateFrom.Text) = True Then
            cmdsetting.CommandText = cmdsetting.CommandText & " and l.edt>=? "
            cmdsetting.Parameters.AddWithValue("@dt", Convert.ToDateTime(txtDateFrom.Text))
        End If
        ' Each code list is inserted as-is into an IN clause, so it must already be a
        ' comma-separated list of values valid in SQL. A Nothing or empty list adds no condition.
        If myPartyCodeList IsNot Nothing AndAlso myPartyCodeList.Length > 0 Then
            cmdsetting.CommandText = cmdsetting.CommandText & " and l.id in(" & myPartyCodeList & ") "
        End If
        If myAcGroupCodeList IsNot Nothing AndAlso myAcGroupCodeList.Length > 0 Then
            cmdsetting.CommandText = cmdsetting.CommandText & " and l.ordno in(" & myAcGroupCodeList & ") "
        End If
        If myStationCodeList IsNot Nothing AndAlso myStationCodeList.Length > 0 Then
            cmdsetting.CommandText = cmdsetting.CommandText & " and l.id in(" & myStationCodeList & ") "
        End If

        If myMrCodeList IsNot Nothing AndAlso myMrCodeList.Length > 0 Then
            cmdsetting.CommandText = cmdsetting.CommandText & " and l.mr in(" & myMrCodeList & ") "
        End If
        If myAreaCodeList IsNot Nothing AndAlso myAreaCodeList.Length > 0 Then
            cmdsetting.CommandText = cmdsetting.CommandText & " and l.area in(" & myAreaCodeList & ") "
        End If
        If myRoutCodeList IsNot Nothing AndAlso myRoutCodeList.Length > 0 Then
            cmdsetting.CommandText = cmdsetting.CommandText & " and l.id in(" & myRoutCodeList & ") "
        End If
        cmdsetting.CommandText = cmdsetting.CommandText & " group by l.area,a.sname order by a.sname "

        Dim custda As New OleDb.OleDbDataAdapter(cmdsetting)
        Dim cds As New DataSet
        ' Finally closes the connection even when Fill throws, and the exception still propagates
        ' to the caller.
        Try
            custda.Fill(cds, "ledger")
        Finally
            cnsetting.Close()
        End Try

        Dim c As DataRow

        strcp = String.Empty
        Dim i As Double = 0
        totalg = 0
        totall = 0
        ' Each area becomes one numbered row tagged "area", in name order. totall counts the
        ' areas, while totalg stays 0 in this report.
        For Each c In cds.Tables("ledger").Rows
            totall = totall + 1
            i = i + 1
            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1).Item("sno") = i
            repDt.Rows(repDt.Rows.Count - 1).Item("lname") = c.Item("sname")
            repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "area"


        Next

        ' Works out the page count. For example, 50 rows at 45 per page gives 1.11. If that is
        ' stored as 1, then 1 × 45 < 50, so the next line adds a second page.
        totalPage = repDt.Rows.Count / rowPerPage

        If totalPage * rowPerPage < repDt.Rows.Count Then totalPage = totalPage + 1

        totCash = 0 : totCr = 0
        ' Restarts the page handler at the first row and page for this run.
        curRow = 1 : curPage = 1
        If repDt.Rows.Count > 0 Then
            ' The form is disabled while the preview is open. FromForm and FromFormFocus tell the
            ' preview form where to return. The preview control renders the document through the
            ' same PrintPage handler.
            If pp = "view" Then
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = Me.txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = pd
            ElseIf pp = "print" Then
                pd.Print()
            End If
        Else
            ' When no areas match, nothing is printed. The form is re-enabled and focus returns to
            ' the date box.
            MsgBox("No record found")
            Me.Enabled = True
            Me.txtDateFrom.Focus()
        End If

    End Sub


End Class
