' Builds an anniversary listing of customers or students from the form's table and sends it to a
' print preview, the printer, or an export and email path. Report_LEDGER_ANNIVERSARY picks the
' rows into repDt, works out the page count, resets the shared curRow/curPage cursor and hands a
' PrintDocument wired to report_LEDGER_ANNIVERSARY_Print to the chosen output. The print handler
' runs once per page, drawing a centred company header, column titles and up to rowPerPage rows,
' then advances curRow and curPage so the next call resumes where the last one stopped. Because
' rowPerPage, repDt, totalPage, curRow and curPage are fields shared by both methods, the first
' method must run before any page is drawn.
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports Google.Apis.Gmail.v1.Data
Imports WavesWhatsApp
Imports WelsaVel.AI

Partial Public Class CrmCustomerListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pp picks the output: "view" opens the preview, "print" prints directly, and any other value
    ''' goes to Export_ANNIVERSARIES, with "email" also sending mail after the export.
    ''' </summary>
    Public Sub Report_LEDGER_ANNIVERSARY(pp As String)
        Dim x As Integer
        Dim y As Double

        Dim fontname As String
        Dim fontsize As Single
        Dim fontsize2 As Single
        Dim fontstyle As String
        Dim pdoc As New Printing.PrintDocument
        Dim curFromDate As String = String.Empty
        AddHandler pdoc.PrintPage, AddressOf report_LEDGER_ANNIVERSARY_Print

        rowPerPage = 45
        ' Yes keeps only rows whose anndate can be read as a date; No lists every row of myDt.
        reply = MsgBox("Only Print Records Have Anniversary", MsgBoxStyle.YesNo)
        If reply = vbYes Then
            dtPrint = True
        Else
            dtPrint = False
        End If

        repDt = New DataTable
        ' Clone copies the column schema without rows, so ImportRow can add the matching rows with
        ' identical columns.
        repDt = myDt.Clone
        If (dtPrint = True) Then
            For Each r As DataRow In myDt.Rows
                If IsDate(r.Item("anndate")) Then
                    repDt.ImportRow(r)

                End If
            Next
        Else
            repDt = New DataTable
            ' repDt now refers to myDt itself as a reference assignment, so the report reads the
            ' form's live table.
            repDt = myDt
        End If

        totalPage = (repDt.Rows.Count / rowPerPage)
        If (totalPage * rowPerPage) < repDt.Rows.Count Then totalPage = totalPage + 1

        ' The cursor must be reset here because the print handler resumes from these fields on
        ' every page.
        curRow = 1
        curPage = 1

        If repDt.Rows.Count > 0 Then

            If pp = "view" Then
                ' The form stays disabled while the preview is open; setting Document makes the
                ' preview control render its pages through the PrintPage handler added above.
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV
                PrintPriviewForm.PrintPreviewControl1.Document = pdoc
                Exit Sub
            End If

            If (pp = "print") Then
                pdoc.Print()
                Exit Sub
            End If
            Export_ANNIVERSARIES(pp)

            If (pp = "email") Then
                Email_send()
            End If
            Exit Sub

        Else
            ' With no rows nothing is produced, so the form is re-enabled and focus returns to the
            ' grid.
            MsgBox("No record found")
            Me.Enabled = True
            DGV.Focus()
        End If

    End Sub
    ''' <summary>
    ''' Called once per page by the PrintDocument; it reads and advances curRow and curPage and sets
    ''' HasMorePages to ask for another page.
    ''' </summary>
    Public Sub report_LEDGER_ANNIVERSARY_Print(sender As Object, e As Printing.PrintPageEventArgs)
        Dim printFont As Font
        Dim fontname As String
        Dim fontsize As Single
        Dim fontsize2 As Single

        Dim curFromDate As String = String.Empty
        Dim y As Double
        Dim s As String = String.Empty
        Dim um As Single
        Dim empName As String
        Dim textSize As SizeF
        Dim textBrush As SolidBrush
        Dim textPoint As Point

        Dim nowPrinting As Boolean

        ' The page label is right-aligned so its right edge sits at x = 800; a 120-wide label
        ' starts at 50 + 630 = 680.
        If totalPage > 1 Then
            s = "Page : " + CStr(curPage) + " of " + CStr(totalPage)
            printFont = New Font("Courier New", 10, FontStyle.Regular)
            textSize = e.Graphics.MeasureString(s, printFont)
            textBrush = New SolidBrush(Color.Black)
            textPoint = New Point(50 + (750 - textSize.Width), 10)
            e.Graphics.DrawString(s, printFont, textBrush, textPoint)
        End If

        y = 30
        printFont = New Font("Times New Roman", 24, FontStyle.Bold)
        Dim textSize2 As SizeF
        textSize2 = e.Graphics.MeasureString(compname, printFont)
        Dim textBrush2 As New SolidBrush(Color.Blue)
        ' Text is centred in the 50 to 800 band; a 300-wide name starts at 50 + (750 - 300) / 2 =
        ' 275.
        Dim textPoint2 As New Point(50 + (750 - textSize2.Width) / 2, CInt(y))
        e.Graphics.DrawString(compname, printFont, textBrush2, textPoint2)

        printFont = New Font("Arial", 10, FontStyle.Regular)
        y = y + 40
        textSize2 = e.Graphics.MeasureString(companyadd, printFont)
        textBrush2 = New SolidBrush(Color.Black)
        textPoint2 = New Point(50 + (750 - textSize2.Width) / 2, CInt(y))
        e.Graphics.DrawString(companyadd, printFont, textBrush2, textPoint2)

        y = y + 20
        textSize2 = e.Graphics.MeasureString(companyAdd1, printFont)
        textBrush2 = New SolidBrush(Color.Black)
        textPoint2 = New Point(50 + (750 - textSize2.Width) / 2, CInt(y))
        e.Graphics.DrawString(companyAdd1, printFont, textBrush2, textPoint2)

        y = y + 20
        textSize2 = e.Graphics.MeasureString(compphon, printFont)
        textBrush2 = New SolidBrush(Color.Black)
        textPoint2 = New Point(50 + (750 - textSize2.Width) / 2, CInt(y))
        e.Graphics.DrawString(compphon, printFont, textBrush2, textPoint2)

        y = y + 30

        ' comptype "SCHOOL" titles the report for students; any other value titles it for
        ' customers.
        s = "ANNIVERSARY OF " & IIf(comptype = "SCHOOL", "STUDENT", "CUSTOMER")
        printFont = New Font("Courier New", 14, FontStyle.Bold)
        textSize = e.Graphics.MeasureString(s, printFont)
        textBrush = New SolidBrush(Color.Black)
        textPoint = New Point(50 + (750 - textSize.Width) / 2, CInt(y))
        e.Graphics.DrawString(s, printFont, textBrush, textPoint)

        'line
        Dim objPen As New Pen(Color.Black, 1)
        y = y + (25)
        Dim oP1 As New Point(50, CInt(y))
        Dim oP2 As New Point(800, CInt(y))
        e.Graphics.DrawLine(objPen, oP1, oP2)
        y += 10

        'header
        printFont = New Font("Courier New", 12, FontStyle.Bold)
        s = "S.NO."
        textSize = e.Graphics.MeasureString(s, printFont)
        textBrush = New SolidBrush(Color.Black)
        textPoint = New Point(50, y)
        e.Graphics.DrawString(s, printFont, textBrush, textPoint)

        s = "NAME"
        textSize = e.Graphics.MeasureString(s, printFont)
        textBrush = New SolidBrush(Color.Black)
        textPoint = New Point(120, y)
        e.Graphics.DrawString(s, printFont, textBrush, textPoint)

        s = "A.DATE"
        textSize = e.Graphics.MeasureString(s, printFont)
        textBrush = New SolidBrush(Color.Black)
        textPoint = New Point(400, y)
        e.Graphics.DrawString(s, printFont, textBrush, textPoint)

        s = "MOBILE/PHONE"
        textSize = e.Graphics.MeasureString(s, printFont)
        textBrush = New SolidBrush(Color.Black)
        textPoint = New Point(500, y)
        e.Graphics.DrawString(s, printFont, textBrush, textPoint)

        y = y + 20
        oP1 = New Point(50, CInt(y))
        oP2 = New Point(800, CInt(y))
        e.Graphics.DrawLine(objPen, oP1, oP2)
        ' Stepping back 15 means the first row, after its +18 step, lands 3 points below the
        ' header rule.
        y = y - 15

        Dim ord As Integer = 0
        printFont = New Font("Arial", 12, FontStyle.Bold)
        ' curRow is 1-based, so row i sits at index i - 1, and the serial printed is the overall
        ' row number i, not the count on this page.
        For i = CInt(curRow) To repDt.Rows.Count
            Dim r As DataRow = repDt.Rows(i - 1)
            printFont.Dispose()
            printFont = New Font("Arial", 8, FontStyle.Regular)
            ord = ord + 1
            y += 18
            s = CStr(i)
            textSize = e.Graphics.MeasureString(s, printFont)
            textBrush.Dispose()
            textBrush = New SolidBrush(Color.Black)
            ' The serial is right-aligned in a 50-wide column ending at x = 100.
            textPoint = New Point(50 + (50 - textSize.Width), CInt(y))
            e.Graphics.DrawString(s, printFont, textBrush, textPoint)

            ' Names are cut to their first 50 characters to keep them clear of the date column at
            ' x = 400.
            s = Mid(r.Item("Cname") & "", 1, 50)
            textSize = e.Graphics.MeasureString(s, printFont)
            textBrush.Dispose()
            textBrush = New SolidBrush(Color.Black)
            textPoint = New Point(120, y)
            e.Graphics.DrawString(s, printFont, textBrush, textPoint)
            If IsDate(r.Item("anndate")) Then
                s = Format(Convert.ToDateTime(r.Item("anndate")), "dd-MMM-yyyy")
            Else
                s = ""
            End If
            textSize = e.Graphics.MeasureString(s, printFont)
            textBrush.Dispose()
            textBrush = New SolidBrush(Color.Black)
            textPoint = New Point(400, y)
            e.Graphics.DrawString(s, printFont, textBrush, textPoint)

            ' Mobile "98" and phone "22" give "98   22", which becomes "98, 22"; with an empty
            ' phone, Trim removes the trailing spaces and only "98" remains.
            s = Replace(Trim(r.Item("mobile") & "   " & r.Item("phone")), "   ", ", ")
            textSize = e.Graphics.MeasureString(s, printFont)
            textBrush.Dispose()
            textBrush = New SolidBrush(Color.Black)
            textPoint = New Point(500, y)
            e.Graphics.DrawString(s, printFont, textBrush, textPoint)

            ' ord counts rows on this page; on page 1 the limit is hit at i = 45, so curRow
            ' becomes 46 for the next call.
            If ord >= rowPerPage Then
                curRow = i + 1
                Exit For
            End If

        Next

        y = y + 25
        'line

        oP1 = New Point(50, CInt(y))
        oP2 = New Point(800, CInt(y))
        e.Graphics.DrawLine(objPen, oP1, oP2)

        ' Asking for another page and exiting here means the end marker and print-date footer
        ' appear only on the final page.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage = curPage + 1

            y += 10

            printFont = New Font("Arial", 10, FontStyle.Regular)
            s = "Continue on Page " + CStr(curPage)
            textSize = e.Graphics.MeasureString(s, printFont)
            textBrush = New SolidBrush(Color.Black)
            textPoint = New Point(50 + (750 - textSize.Width), CInt(y))
            e.Graphics.DrawString(s, printFont, textBrush, textPoint)
            Exit Sub
        Else
            y += 10

            printFont = New Font("Arial", 10, FontStyle.Bold)

            y += 1

            ' This 7-point font is also used by the print-date footer below.
            printFont = New Font("Arial", 7, FontStyle.Regular)
            s = "**** End of document ****"
            textSize = e.Graphics.MeasureString(s, printFont)
            textBrush = New SolidBrush(Color.Black)
            textPoint = New Point(50 + (750 - textSize.Width), CInt(y))
            e.Graphics.DrawString(s, printFont, textBrush, textPoint)

        End If

        ' The footer is drawn at the left on the same line as the end marker: "D" prints the date,
        ' "T" the date and time, and "N" prints nothing.
        If setting.PrintReportDateTime <> "N" Then
            If setting.PrintReportDateTime = "D" Then
                s = "Print On : " + Format(Today.Date, "dd-MMM-yyyy")
            ElseIf setting.PrintReportDateTime = "T" Then
                s = "Print On : " + Format(Now, "dd-MMM-yyyy HH:mm:ss")
            End If

            textSize = e.Graphics.MeasureString(s, printFont)
            textBrush = New SolidBrush(Color.Black)
            textPoint = New Point(50, CInt(y))
            e.Graphics.DrawString(s, printFont, textBrush, textPoint)
        End If

        ' Clearing HasMorePages ends the print job after the last page.
        e.HasMorePages = False
    End Sub

End Class
