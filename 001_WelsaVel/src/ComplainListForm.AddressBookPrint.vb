' Prints the customer or student address book from `myDt` as a PrintPage handler, one page per
' call. Each call draws a centred company header, a column heading and then records from `curRow`
' onward, with three lines per record. The fields `curRow`, `curPage` and `totalPage` persist
' between calls, so they must hold the starting row and page before printing begins. Each call
' then moves them forward for the next page. Whether another page follows depends only on
' `curPage` compared with `totalPage`.
Imports System.Reflection.Emit
Imports System.Web
Imports MaterialSkin
Imports MaterialSkin.Controls
Imports Newtonsoft.Json
Imports OfficeOpenXml
Imports WelsaVel.CustomerIntrestForm
Partial Public Class ComplainListForm
    Inherits System.Windows.Forms.Form

    Public Sub report_LEDGER_ADDRESSBOOK_Print(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim Y As Double
        Dim myLine As Pen
        Dim myBrush As SolidBrush
        Dim myPoint, myPoint1 As Point
        Dim myPg As String = String.Empty
        Dim myFont As Font
        Dim strToPrint As String = String.Empty
        Dim tm As SizeF
        ' The page counter appears only for multi-page reports. Its x of 50 + (750 - width)
        ' right-aligns the text to 800, the right end of the 50 to 800 print band used throughout.
        If totalPage > 1 Then
            strToPrint = "Page : " & curPage & " of " & totalPage

            myFont = New Font("Courier New", 10, FontStyle.Regular)
            tm = e.Graphics.MeasureString(strToPrint, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(50 + (750 - tm.Width), 10)
            e.Graphics.DrawString(strToPrint, myFont, myBrush, myPoint)
        End If
        Y = 30
        Dim mcName As String = compname
        myFont = New Font("Times New Roman", 24, FontStyle.Bold)
        tm = e.Graphics.MeasureString(mcName, myFont)
        myBrush = New SolidBrush(Color.Blue)
        ' This centres the text in the 50 to 800 band. For example, a 300-wide name starts at 50 +
        ' 450 / 2 = 275 and ends at 575, around the midpoint 425.
        myPoint = New Point(50 + (750 - tm.Width) / 2, Y)
        e.Graphics.DrawString(mcName, myFont, myBrush, myPoint)

        strToPrint = companyadd
        myFont = New Font("Arial", 10, FontStyle.Regular)
        Y = Y + 40
        tm = e.Graphics.MeasureString(strToPrint, myFont)
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(50 + (750 - tm.Width) / 2, Y)
        e.Graphics.DrawString(strToPrint, myFont, myBrush, myPoint)

        Y = Y + 20
        strToPrint = companyAdd1
        tm = e.Graphics.MeasureString(strToPrint, myFont)
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(50 + (750 - tm.Width) / 2, Y)
        e.Graphics.DrawString(strToPrint, myFont, myBrush, myPoint)
        Y = Y + 20

        strToPrint = compphon
        tm = e.Graphics.MeasureString(strToPrint, myFont)
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(50 + (750 - tm.Width) / 2, Y)
        e.Graphics.DrawString(strToPrint, myFont, myBrush, myPoint)

        Y = Y + 30

        ' The heading says STUDENT only when `comptype` is exactly "SCHOOL", otherwise CUSTOMER.
        strToPrint = "ADDRESS BOOK OF " & IIf(comptype = "SCHOOL", "STUDENT", "CUSTOMER")
        myFont = New Font("Courier New", 14, FontStyle.Bold)
        tm = e.Graphics.MeasureString(strToPrint, myFont)
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(50 + (750 - tm.Width) / 2, Y)
        e.Graphics.DrawString(strToPrint, myFont, myBrush, myPoint)

        myLine = New Pen(Color.Black, 1.0F)
        Y = Y + 25
        myPoint = New Point(50, Y)
        myPoint1 = New Point(800, Y)
        e.Graphics.DrawLine(myLine, myPoint, myPoint1)

        Y = Y + 10
        myFont = New Font("Courier New", 12, FontStyle.Bold)
        strToPrint = "S.NO."
        tm = e.Graphics.MeasureString(strToPrint, myFont)
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(50, Y)
        e.Graphics.DrawString(strToPrint, myFont, myBrush, myPoint)

        strToPrint = "NAME"
        tm = e.Graphics.MeasureString(strToPrint, myFont)
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(120, Y)
        e.Graphics.DrawString(strToPrint, myFont, myBrush, myPoint)


        strToPrint = "MOBILE/PHONE"
        tm = e.Graphics.MeasureString(strToPrint, myFont)
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(500, Y)
        e.Graphics.DrawString(strToPrint, myFont, myBrush, myPoint)

        Y = Y + 20
        myPoint = New Point(50, Y)
        myPoint1 = New Point(800, Y)
        e.Graphics.DrawLine(myLine, myPoint, myPoint1)
        ' Stepping back 15 means the first record's +18 places it 3 below the heading rule.
        Y = Y - 15
        Dim myFont2 As New Font("Arial", 12, FontStyle.Bold)
        Dim i As Integer = 0
        Dim rowFont As New Font("Arial", 8, FontStyle.Regular)
        Dim labelFont As New Font("Courier New", 8, FontStyle.Regular)
        Dim rowBrush As New SolidBrush(Color.Black)
        ' `n` is the 1-based serial number printed for the record, so the row index is n - 1 and
        ' the loop runs through `Rows.Count` inclusive.
        For n As Integer = curRow To myDt.Rows.Count
            Dim DR As DataRow = myDt.Rows(n - 1)
            myFont = rowFont

            ' `i` counts printed lines, not records: each record adds 3. With `rowPerPage` = 30, a
            ' page holds 10 records.
            i = i + 1
            Y = Y + 18
            strToPrint = n
            tm = e.Graphics.MeasureString(strToPrint, myFont)
            myBrush = rowBrush
            ' The serial number is right-aligned so that it ends at x = 100.
            myPoint = New Point(50 + (50 - tm.Width), Y)
            e.Graphics.DrawString(strToPrint, myFont, myBrush, myPoint)

            ' Appending "" turns a null name into an empty string, and `Mid` cuts the name to at
            ' most 50 characters.
            strToPrint = Mid(DR("Cname") & "", 1, 50)

            tm = e.Graphics.MeasureString(strToPrint, myFont)
            myBrush = rowBrush
            myPoint = New Point(120, Y)
            e.Graphics.DrawString(strToPrint, myFont, myBrush, myPoint)


            ' Mobile and phone are joined by three spaces. `Trim` removes that gap when either
            ' value is blank, and otherwise it becomes ", ": "98", "22" gives "98, 22" and "98",
            ' "" gives "98". Any triple space inside a value is also turned into ", ".
            strToPrint = Replace(Trim(DR("mobile") & "   " & DR("phone")), "   ", ", ")
            tm = e.Graphics.MeasureString(strToPrint, myFont)
            myBrush = rowBrush
            myPoint = New Point(500, Y)
            e.Graphics.DrawString(strToPrint, myFont, myBrush, myPoint)


            myFont = rowFont
            i = i + 1

            Y = Y + 18

            strToPrint = "Address : "
            tm = e.Graphics.MeasureString(strToPrint, labelFont)
            myBrush = rowBrush
            myPoint = New Point(120, Y)
            e.Graphics.DrawString(strToPrint, labelFont, myBrush, myPoint)

            strToPrint = DR("add1") & "," & DR("add2")
            tm = e.Graphics.MeasureString(strToPrint, myFont)
            myBrush = rowBrush
            myPoint = New Point(200, Y)
            e.Graphics.DrawString(strToPrint, myFont, myBrush, myPoint)


            myFont = rowFont
            i = i + 1
            Y = Y + 18
            strToPrint = "City    : "
            tm = e.Graphics.MeasureString(strToPrint, labelFont)
            myBrush = rowBrush
            myPoint = New Point(120, Y)
            e.Graphics.DrawString(strToPrint, labelFont, myBrush, myPoint)

            strToPrint = DR("city") & ""
            ' The state is added in brackets only when it is non-null and non-empty, so "Pune"
            ' with "MH" prints "Pune (MH)".
            If IsDBNull(DR("state")) = False Then
                If DR("state").ToString.Length > 0 Then
                    strToPrint = Trim(strToPrint) & " (" & DR("state") & ")"
                End If
            End If

            tm = e.Graphics.MeasureString(strToPrint, myFont)
            myBrush = rowBrush
            myPoint = New Point(200, Y)
            e.Graphics.DrawString(strToPrint, myFont, myBrush, myPoint)

            ' The page stops after the first record that brings `i` to `rowPerPage` or beyond.
            ' Saving `n + 1` lets the next call resume at the following record. If the rows run
            ' out first, `curRow` is left unchanged.
            If i >= rowPerPage Then curRow = n + 1 : Exit For
        Next
        ' These row objects are shared by every record, so they are disposed only once the loop
        ' has finished.
        rowFont.Dispose()
        labelFont.Dispose()
        rowBrush.Dispose()
        Y = Y + 25
        myPoint = New Point(50, Y)
        myPoint1 = New Point(800, Y)
        e.Graphics.DrawLine(myLine, myPoint, myPoint1)

        ' `curPage` is advanced here, so both this footer and the next call's page counter show
        ' the new page number.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage = curPage + 1
            Y = Y + 10
            myFont = New Font("Arial", 10, FontStyle.Regular)
            strToPrint = "Continue on Page " & curPage
            tm = e.Graphics.MeasureString(strToPrint, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(50 + (750 - tm.Width), Y)
            e.Graphics.DrawString(strToPrint, myFont, myBrush, myPoint)

            Exit Sub
        End If

        Y = Y + 10
        myFont = New Font("Arial", 10, FontStyle.Bold)
        Y = Y + 1
        myFont = New Font("Arial", 7, FontStyle.Regular)

        strToPrint = "**** End of document ****"
        tm = e.Graphics.MeasureString(strToPrint, myFont)
        myBrush = New SolidBrush(Color.Black)
        myPoint = New Point(50 + (750 - tm.Width), Y)
        e.Graphics.DrawString(strToPrint, myFont, myBrush, myPoint)
        ' A setting of "N" hides the print stamp, "D" prints the date only, and "T" prints the
        ' date and time, all on the same line as the end marker.
        If Setting.PrintReportDateTime <> "N" Then
            If Setting.PrintReportDateTime = "D" Then
                strToPrint = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
            ElseIf Setting.PrintReportDateTime = "T" Then
                strToPrint = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
            End If
            tm = e.Graphics.MeasureString(strToPrint, myFont)
            myBrush = New SolidBrush(Color.Black)
            myPoint = New Point(50, Y)
            e.Graphics.DrawString(strToPrint, myFont, myBrush, myPoint)
        End If
        ' Clearing `HasMorePages` ends the print job after this last page.
        e.HasMorePages = False
    End Sub
End Class
