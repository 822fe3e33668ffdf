' Draws one page of a single-item ledger register for a PrintDocument and handles keyboard and
' focus behaviour for the filter panel's text boxes. Each PrintPage call draws the company header,
' the column headings and up to RowPerPage rows of repDt, starting at curRow. It keeps running
' receive, issue, value and balance totals in recQtot, isuQtot, balVtot and balQtot, and uses
' curPage against TotalPage to choose between a "Continue on Page" footer and the final totals.
' Those counters must be set before printing starts, and they advance on every call. The filter
' handlers highlight the focused box, move backward on Up and forward on Enter, check the entered
' dates, and cancel on Escape.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing
Imports System.Management
Imports CaldaTro

Partial Public Class SingleItemLedgerForm
    Inherits System.Windows.Forms.Form

#Region "PRINT"
    Public Sub Stock_Summary_Print2(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        Dim myHeading As String = String.Empty
        Dim PrintY As Double
        Dim myPen As Pen
        Dim myBIBrush As SolidBrush, myFont As Font, myFontSize As SizeF
        Dim myPoint As Point, myPoint2 As Point
        Dim myrightSide As String = String.Empty
        ' The default width is 750 units starting at a left margin of 50. Batch printing widens it
        ' to 1070 and shifts every column right by 80 to leave room for the extra batch column at
        ' 820.
        Dim pageWidth As Double = 750
        Dim headerfoterAdjustment As Double = 0
        If txtPrintBatch.Text = "YES" Then
            pageWidth = 1070
            headerfoterAdjustment = 80
        End If

        'insert Page No.
        If TotalPage > 1 Then
            myrightSide = "Page : " & curPage & " of " & TotalPage
            myFont = New Font("Courier New", 10, FontStyle.Regular)
            myFontSize = e.Graphics.MeasureString(myrightSide, myFont)
            myBIBrush = New SolidBrush(Color.Black)
            myPoint = New Point(CInt(50 + (pageWidth - myFontSize.Width)), 10)
            e.Graphics.DrawString(myrightSide, myFont, myBIBrush, myPoint)
        End If

        'print Company Name
        PrintY = 30
        myFont = New Font("Times New Roman", 24, FontStyle.Bold)
        myFontSize = e.Graphics.MeasureString(CompanyModule.compname, myFont)
        myBIBrush = New SolidBrush(Color.Blue)
        ' Centres the text within the page width. With pageWidth 750 and a name 300 wide, x = 50 +
        ' (750 - 300) / 2 = 275.
        myPoint = New Point(CInt(50 + (pageWidth - myFontSize.Width) / 2), CInt(PrintY))
        e.Graphics.DrawString(CompanyModule.compname, myFont, myBIBrush, myPoint)

        'print Company Address
        myFont = New Font("Arial", 10, FontStyle.Regular)

        PrintY += 40
        myFontSize = e.Graphics.MeasureString(CompanyModule.companyadd, myFont)
        myBIBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(50 + (pageWidth - myFontSize.Width) / 2), CInt(PrintY))
        e.Graphics.DrawString(CompanyModule.companyadd, myFont, myBIBrush, myPoint)

        PrintY += 20
        myFontSize = e.Graphics.MeasureString(CompanyModule.companyAdd1, myFont)
        myBIBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(50 + (pageWidth - myFontSize.Width) / 2), CInt(PrintY))
        e.Graphics.DrawString(CompanyModule.companyAdd1, myFont, myBIBrush, myPoint)

        PrintY += 20
        myFontSize = e.Graphics.MeasureString(CompanyModule.compphon, myFont)
        myBIBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(50 + (pageWidth - myFontSize.Width) / 2), CInt(PrintY))
        e.Graphics.DrawString(CompanyModule.compphon, myFont, myBIBrush, myPoint)

        'print Label
        PrintY += 20
        ' The title takes its period from myFromDate and myToDate, each written as day-month-year.
        myHeading = "ITEM REGISTER From " & Format(myFromDate, "dd-MM-yyyy") & " To " & Format(myToDate, "dd-MM-yyyy")
        myFont = New Font("Courier New", 14, FontStyle.Bold)
        myFontSize = e.Graphics.MeasureString(myHeading, myFont)
        myBIBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(50 + (pageWidth - myFontSize.Width) / 2), CInt(PrintY))
        e.Graphics.DrawString(myHeading, myFont, myBIBrush, myPoint)


        ' This one pen draws every horizontal rule on the page, including the footer lines.
        myPen = New Pen(Color.Black, 1)
        'print Heading line)
        PrintY += 25
        myPoint = New Point(50, CInt(PrintY))
        myPoint2 = New Point(CInt(pageWidth + 50), CInt(PrintY))
        e.Graphics.DrawLine(myPen, myPoint, myPoint2)

        'print heading
        PrintY += 5
        myFont = New Font("Arial", 8, FontStyle.Bold)
        myHeading = "NUMBER"
        myFontSize = e.Graphics.MeasureString(myHeading, myFont)
        myBIBrush = New SolidBrush(Color.Black)
        ' NUMBER is right-aligned so that its right edge falls at 110 + the batch adjustment. A
        ' heading 40 wide starts at x = 70 without batch printing.
        myPoint = New Point(CInt(50 + (60 + headerfoterAdjustment - myFontSize.Width)), CInt(PrintY))
        e.Graphics.DrawString(myHeading, myFont, myBIBrush, myPoint)

        myHeading = "DATE"
        myFontSize = e.Graphics.MeasureString(myHeading, myFont)
        myBIBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(120 + headerfoterAdjustment), CInt(PrintY))
        e.Graphics.DrawString(myHeading, myFont, myBIBrush, myPoint)

        myHeading = "PARTY"
        myFontSize = e.Graphics.MeasureString(myHeading, myFont)
        myBIBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(170 + headerfoterAdjustment), CInt(PrintY))
        e.Graphics.DrawString(myHeading, myFont, myBIBrush, myPoint)

        myHeading = "TYPE"
        myFontSize = e.Graphics.MeasureString(myHeading, myFont)
        myBIBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(430 + headerfoterAdjustment), CInt(PrintY))
        e.Graphics.DrawString(myHeading, myFont, myBIBrush, myPoint)

        myHeading = "RECEIVE"
        myFontSize = e.Graphics.MeasureString(myHeading, myFont)
        myBIBrush = New SolidBrush(Color.Black)
        ' Each numeric column is right-aligned inside a fixed box: 80 wide from 450 for receive,
        ' 80 from 530 for issue, 90 from 610 for value and 80 from 700 for closing. The detail
        ' rows and totals below reuse the same offsets so the figures line up under these
        ' headings.
        myPoint = New Point(CInt(450 + headerfoterAdjustment + (80 - myFontSize.Width)), CInt(PrintY))
        e.Graphics.DrawString(myHeading, myFont, myBIBrush, myPoint)

        myHeading = "ISSUE"
        myFontSize = e.Graphics.MeasureString(myHeading, myFont)
        myBIBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(530 + headerfoterAdjustment + (80 - myFontSize.Width)), CInt(PrintY))
        e.Graphics.DrawString(myHeading, myFont, myBIBrush, myPoint)

        ' The VALUE column appears only when txtValue reads "YES". The matching detail cell
        ' further down is tested the same way, so heading and data stay paired.
        If txtValue.Text = "YES" Then
            myHeading = "VALUE"
            myFontSize = e.Graphics.MeasureString(myHeading, myFont)
            myBIBrush = New SolidBrush(Color.Black)
            myPoint = New Point(CInt(610 + headerfoterAdjustment + (90 - myFontSize.Width)), CInt(PrintY))
            e.Graphics.DrawString(myHeading, myFont, myBIBrush, myPoint)
        End If

        myHeading = "CLOSING"
        myFontSize = e.Graphics.MeasureString(myHeading, myFont)
        myBIBrush = New SolidBrush(Color.Black)
        myPoint = New Point(CInt(700 + headerfoterAdjustment + (80 - myFontSize.Width)), CInt(PrintY))
        e.Graphics.DrawString(myHeading, myFont, myBIBrush, myPoint)

        If txtPrintBatch.Text = "YES" Then
            myHeading = Setting.BatchHeading
            myFontSize = e.Graphics.MeasureString(myHeading, myFont)
            myBIBrush = New SolidBrush(Color.Black)
            myPoint = New Point(CInt(820 + headerfoterAdjustment), CInt(PrintY))
            e.Graphics.DrawString(myHeading, myFont, myBIBrush, myPoint)
        End If

        'print Heading Besic line)
        PrintY += 25
        myPoint = New Point(50, CInt(PrintY))
        myPoint2 = New Point(CInt(pageWidth + 50), CInt(PrintY))
        e.Graphics.DrawLine(myPen, myPoint, myPoint2)

        '=============================================== Details printing =============================================================
        'reduce one line space 
        PrintY -= 10

        Dim myPrintFont As New Font("Arial", 12, FontStyle.Bold)
        Dim i As Integer = 0
        ' curRow is 1-based, so the row index is myRow - 1. The loop stops at the last row of
        ' repDt or once RowPerPage rows are printed on this page, whichever comes first.
        For myRow As Integer = curRow To repDt.Rows.Count
            Dim myDataRow As DataRow = repDt.Rows(myRow - 1)
            myFont = New Font("Arial", 8, FontStyle.Regular)
            i += 1
            PrintY += 18

            'vcn
            myHeading = myDataRow("vcn") & String.Empty
            myFontSize = e.Graphics.MeasureString(myHeading, myFont)
            myBIBrush = New SolidBrush(Color.Black)
            myPoint = New Point(CInt(50 + (60 + headerfoterAdjustment - myFontSize.Width)), CInt(PrintY))
            e.Graphics.DrawString(myHeading, myFont, myBIBrush, myPoint)
            'date
            myHeading = myDataRow("date") & String.Empty
            myFontSize = e.Graphics.MeasureString(myHeading, myFont)
            myBIBrush = New SolidBrush(Color.Black)
            myPoint = New Point(CInt(120 + headerfoterAdjustment), CInt(PrintY))
            e.Graphics.DrawString(myHeading, myFont, myBIBrush, myPoint)
            'party
            myHeading = Mid(Trim(myDataRow("lname") & " " & IIf(myDataRow("city").ToString.Trim.Length > 0, "(" & myDataRow("city") & ")", "")), 1, 40)
            myFontSize = e.Graphics.MeasureString(myHeading, myFont)
            myBIBrush = New SolidBrush(Color.Black)
            myPoint = New Point(CInt(170 + headerfoterAdjustment), CInt(PrintY))
            ' The party column runs from 170 to the TYPE column at 430. Text measured wider than
            ' 250 is drawn in a 7-point font so it is less likely to run into TYPE.
            If myFontSize.Width > 250 Then
                e.Graphics.DrawString(myHeading, New Font("Arial", 7, FontStyle.Regular), myBIBrush, myPoint)
            Else
                e.Graphics.DrawString(myHeading, myFont, myBIBrush, myPoint)
            End If

            'type
            myHeading = myDataRow("type") & ""
            myFontSize = e.Graphics.MeasureString(myHeading, myFont)
            myBIBrush = New SolidBrush(Color.Black)
            myPoint = New Point(CInt(430 + headerfoterAdjustment), CInt(PrintY))
            e.Graphics.DrawString(myHeading, myFont, myBIBrush, myPoint)

            'rec
            If myDataRow("debit").ToString.Trim.Length > 0 Then
                myHeading = myDataRow("debit") & ""
            Else
                myHeading = "- "
            End If
            myFontSize = e.Graphics.MeasureString(myHeading, myFont)
            myBIBrush = New SolidBrush(Color.Black)
            myPoint = New Point(CInt(450 + headerfoterAdjustment + (80 - myFontSize.Width)), CInt(PrintY))
            e.Graphics.DrawString(myHeading, myFont, myBIBrush, myPoint)


            'issue
            If myDataRow("credit").ToString.Trim.Length > 0 Then
                myHeading = myDataRow("credit") & ""
            Else
                myHeading = "- "
            End If
            myFontSize = e.Graphics.MeasureString(myHeading, myFont)
            myBIBrush = New SolidBrush(Color.Black)
            myPoint = New Point(CInt(530 + headerfoterAdjustment + (80 - myFontSize.Width)), CInt(PrintY))
            e.Graphics.DrawString(myHeading, myFont, myBIBrush, myPoint)
            'value
            If txtValue.Text = "YES" Then
                ' A zero, blank or non-numeric amount shows a dash, because Val returns 0 for
                ' these. Otherwise the amount gets Setting.DeciStock decimals: with 2, the value
                ' 12.5 prints as "12.50".
                If Val(myDataRow("amount") & "") <> 0 Then
                    myHeading = Format(Val(myDataRow("amount") & ""), "0." & New String("0", Setting.DeciStock))
                Else
                    myHeading = "- "
                End If
                myFontSize = e.Graphics.MeasureString(myHeading, myFont)
                myBIBrush = New SolidBrush(Color.Black)
                myPoint = New Point(CInt(610 + headerfoterAdjustment + (90 - myFontSize.Width)), CInt(PrintY))
                e.Graphics.DrawString(myHeading, myFont, myBIBrush, myPoint)
            End If

            'closing
            If myDataRow("bal").ToString.Trim.Length > 0 Then
                myHeading = myDataRow("bal") & ""
            Else
                myHeading = "- "
            End If
            myFontSize = e.Graphics.MeasureString(myHeading, myFont)
            myBIBrush = New SolidBrush(Color.Black)
            myPoint = New Point(CInt(700 + headerfoterAdjustment + (80 - myFontSize.Width)), CInt(PrintY))
            e.Graphics.DrawString(myHeading, myFont, myBIBrush, myPoint)


            If txtPrintBatch.Text = "YES" Then
                If myDataRow("batch").ToString.Trim.Length > 0 Then
                    myHeading = myDataRow("batch") & ""
                Else
                    myHeading = "- "
                End If
                myFontSize = e.Graphics.MeasureString(myHeading, myFont)
                myBIBrush = New SolidBrush(Color.Black)
                myPoint = New Point(CInt(820 + headerfoterAdjustment), CInt(PrintY))
                e.Graphics.DrawString(myHeading, myFont, myBIBrush, myPoint)
            End If

            ' Totals build up across pages, because they are reset only in the final-page branch.
            ' Val turns blank cells into 0, so empty debits or credits add nothing.
            recQtot = recQtot + Val(myDataRow("debit") & "")
            isuQtot = isuQtot + Val(myDataRow("credit") & "")
            balVtot = balVtot + Val(myDataRow("amount") & "")
            balQtot = balQtot + Val(myDataRow("bal") & "")

            'If the next row is the last row on the page
            If i >= RowPerPage Then
                curRow = myRow + 1
                Exit For
            End If
        Next myRow

        'If there are more rows to be printed,
        If curPage < TotalPage Then
            ' Receive and issue totals are drawn at the same x offsets as their columns, so each
            ' total sits under its own column.
            myFont = New Font("Arial", 9, FontStyle.Regular)

            'print total line
            PrintY += 20
            myPoint = New Point(50, CInt(PrintY))
            myPoint2 = New Point(CInt(pageWidth + 50), CInt(PrintY))
            e.Graphics.DrawLine(myPen, myPoint, myPoint2)
            PrintY += 5
            'total ossp. nnos : rec. qty
            If Val(recQtot) <> 0 Then
                ' The running receive total is formatted with DeciStock decimals. A total of 0
                ' shows a dash instead.
                myHeading = Format(Val(recQtot), "0." & New String("0", Setting.DeciStock))
            Else
                myHeading = "- "
            End If
            myFontSize = e.Graphics.MeasureString(myHeading, myFont)
            myBIBrush = New SolidBrush(Color.Black)
            myPoint = New Point(CInt(450 + headerfoterAdjustment + (80 - myFontSize.Width)), CInt(PrintY))
            e.Graphics.DrawString(myHeading, myFont, myBIBrush, myPoint)

            'total ossp. nnos : iss. qty
            If Val(isuQtot) <> 0 Then
                ' The issue total is the Val result turned to text by the default conversion, so
                ' 12.5 prints as "12.5". It does not use the DeciStock pattern that the receive
                ' total uses.
                myHeading = Val(isuQtot)
            Else
                myHeading = "- "
            End If
            myFontSize = e.Graphics.MeasureString(myHeading, myFont)
            myBIBrush = New SolidBrush(Color.Black)
            myPoint = New Point(CInt(530 + headerfoterAdjustment + (80 - myFontSize.Width)), CInt(PrintY))
            e.Graphics.DrawString(myHeading, myFont, myBIBrush, myPoint)

            'Indicate that more pages are to be printed:
            e.HasMorePages = True
            curPage += 1

            'print bottom Basic line)
            PrintY += 20
            myPoint = New Point(50, CInt(PrintY))
            myPoint2 = New Point(CInt(pageWidth + 50), CInt(PrintY))
            e.Graphics.DrawLine(myPen, myPoint, myPoint2)

            'print continue
            PrintY += 2
            myFont = New Font("Arial", 10, FontStyle.Regular)
            ' The continuation note is right-aligned at the page edge, just under the bottom rule.
            myHeading = "Continue on Page " & curPage
            myFontSize = e.Graphics.MeasureString(myHeading, myFont)
            myBIBrush = New SolidBrush(Color.Black)
            myPoint = New Point(CInt(50 + (pageWidth - myFontSize.Width)), CInt(PrintY))
            e.Graphics.DrawString(myHeading, myFont, myBIBrush, myPoint)
        Else
            ' The last page repeats the same total layout, then clears the totals and closes the
            ' report.
            myFont = New Font("Arial", 9, FontStyle.Regular)

            'print total line
            PrintY += 20
            myPoint = New Point(50, CInt(PrintY))
            myPoint2 = New Point(CInt(pageWidth + 50), CInt(PrintY))
            e.Graphics.DrawLine(myPen, myPoint, myPoint2)
            PrintY += 5
            'total ossp. nnos : rec. qty
            If Val(recQtot) <> 0 Then
                myHeading = Format(Val(recQtot), "0." & New String("0", Setting.DeciStock))
            Else
                myHeading = "- "
            End If
            myFontSize = e.Graphics.MeasureString(myHeading, myFont)
            myBIBrush = New SolidBrush(Color.Black)
            myPoint = New Point(CInt(450 + headerfoterAdjustment + (80 - myFontSize.Width)), CInt(PrintY))
            e.Graphics.DrawString(myHeading, myFont, myBIBrush, myPoint)

            'total ossp. nnos : iss. qty
            If Val(isuQtot) <> 0 Then
                myHeading = Val(isuQtot)
            Else
                myHeading = "- "
            End If
            myFontSize = e.Graphics.MeasureString(myHeading, myFont)
            myBIBrush = New SolidBrush(Color.Black)
            myPoint = New Point(CInt(530 + headerfoterAdjustment + (80 - myFontSize.Width)), CInt(PrintY))
            e.Graphics.DrawString(myHeading, myFont, myBIBrush, myPoint)

            'reset total 

            recQtot = 0 : isuQtot = 0 : balVtot = 0 : balQtot = 0
            'print bottom Basic line)
            PrintY += 20
            myPoint = New Point(50, CInt(PrintY))
            myPoint2 = New Point(CInt(pageWidth + 50), CInt(PrintY))
            e.Graphics.DrawLine(myPen, myPoint, myPoint2)

            'print end of document
            PrintY += 2
            ' The end marker is right-aligned, and the optional print date shares its line on the
            ' left at x = 50.
            myFont = New Font("Arial", 7, FontStyle.Regular)
            myHeading = "**** End of document ****"
            myFontSize = e.Graphics.MeasureString(myHeading, myFont)
            myBIBrush = New SolidBrush(Color.Black)
            myPoint = New Point(CInt(50 + (pageWidth - myFontSize.Width)), CInt(PrintY))
            e.Graphics.DrawString(myHeading, myFont, myBIBrush, myPoint)

            'insert print date
            If Setting.PrintReportDateTime <> "N" Then
                If Setting.PrintReportDateTime = "D" Then
                    myHeading = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf Setting.PrintReportDateTime = "T" Then
                    myHeading = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If
                myFontSize = e.Graphics.MeasureString(myHeading, myFont)
                myBIBrush = New SolidBrush(Color.Black)
                myPoint = New Point(50, CInt(PrintY))
                e.Graphics.DrawString(myHeading, myFont, myBIBrush, myPoint)
            End If

            'End of report.
            e.HasMorePages = False
        End If
    End Sub

#End Region

#Region "FILTER"

    Private Sub txtFilter_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFiltCashCredit.Enter, txtFiltCity.Enter, txtFiltDateFrom.Enter, txtFiltDateTo.Enter, txtFiltMr.Enter, txtFiltNoFrom.Enter, txtFiltNoTo.Enter, txtFiltParty.Enter, txtFiltArea.Enter, txtFiltRout.Enter
        ' sender is typed as Object, so these colour properties are resolved at run time on
        ' whichever filter box raised the event.
        sender.backColor = Color.Blue
        sender.forecolor = Color.White
    End Sub

    ''' <summary>
    ''' The two date boxes are left out of this list, but their own Leave handlers below restore the
    ''' same colours.
    ''' </summary>
    Private Sub txtFilter_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFiltCashCredit.Leave, txtFiltCity.Leave, txtFiltMr.Leave, txtFiltNoFrom.Leave, txtFiltNoTo.Leave, txtFiltParty.Leave, txtFiltArea.Leave, txtFiltRout.Leave
        sender.backColor = panelFilter.BackColor
        sender.forecolor = Color.Blue
    End Sub
    Private Sub txtFiltDateFrom_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFiltDateFrom.Leave
        sender.backColor = panelFilter.BackColor
        sender.forecolor = Color.Blue
    End Sub
    Private Sub txtFiltDateTo_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFiltDateTo.Leave
        sender.backColor = panelFilter.BackColor
        sender.forecolor = Color.Blue
    End Sub

    Private Sub txtFilter_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFiltCashCredit.KeyDown, _
        txtFiltCity.KeyDown, txtFiltDateFrom.KeyDown, txtFiltDateTo.KeyDown, txtFiltMr.KeyDown, txtFiltNoTo.KeyDown, txtFiltNoFrom.KeyDown, txtFiltParty.KeyDown, txtFiltArea.KeyDown, txtFiltRout.KeyDown

        ' Up walks the filter chain backward: Mr, Rout, Area, City, Party, NoTo, NoFrom, DateTo,
        ' DateFrom. DateFrom and CashCredit have no Up target, so the key does nothing there.
        Select Case e.KeyCode

            Case Keys.Up
                If sender.Name = "txtFiltMr" Then
                    txtFiltRout.Focus()
                ElseIf sender.Name = "txtFiltRout" Then
                    txtFiltArea.Focus()
                ElseIf sender.Name = "txtFiltArea" Then
                    txtFiltCity.Focus()
                ElseIf sender.Name = "txtFiltCity" Then
                    txtFiltParty.Focus()
                ElseIf sender.Name = "txtFiltParty" Then
                    txtFiltNoTo.Focus()
                ElseIf sender.Name = "txtFiltNoTo" Then
                    txtFiltNoFrom.Focus()
                ElseIf sender.Name = "txtFiltNoFrom" Then
                    txtFiltDateTo.Focus()
                    ' Sending Home puts the caret at the start of the date box that just gained
                    ' focus.
                    SendKeys.Send("{Home}")
                ElseIf sender.Name = "txtFiltDateTo" Then
                    txtFiltDateFrom.Focus()
                    SendKeys.Send("{Home}")
                End If

            Case Keys.Escape
                ' Escape runs the cancel button's click handler directly, with the button as
                ' sender, so it behaves like a click from any filter box.
                btnFiltCancel_Click(btnFiltCancel, New System.EventArgs)

        End Select

    End Sub

    Private Sub txtFiltDateFrom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFiltDateFrom.KeyPress
        ' On Enter, dateValidated is cleared and focus moves on. Moving focus lets the date box's
        ' own leave and validation handlers run. If none of them sets dateValidated back to True
        ' during the move, focus returns to the box so the bad date can be corrected.
        If Asc(e.KeyChar) = 13 Then
            dateValidated = False
            txtFiltDateTo.Focus()
            If Not dateValidated Then
                txtFiltDateFrom.Focus()
            Else
                SendKeys.Send("{Home}")
            End If
        End If
    End Sub


    ''' <summary>
    ''' Works like the From-date box: focus moves to NoFrom only if moving focus sets dateValidated
    ''' to True, and otherwise goes back to DateTo.
    ''' </summary>
    Private Sub txtFiltDateTo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFiltDateTo.KeyPress
        If Asc(e.KeyChar) = 13 Then
            dateValidated = False
            txtFiltNoFrom.Focus()
            If Not dateValidated Then
                txtFiltDateTo.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter moves forward through DateFrom, DateTo, NoFrom, NoTo, CashCredit, Party. This handler
    ''' and the next one supply the NoFrom and NoTo steps.
    ''' </summary>
    Private Sub txtFiltNoFrom_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFiltNoFrom.KeyPress
        If Asc(e.KeyChar) = 13 Then
            txtFiltNoTo.Focus()
        End If
    End Sub
    Private Sub txtFiltNoTo_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFiltNoTo.KeyPress
        If Asc(e.KeyChar) = 13 Then
            txtFiltCashCredit.Focus()
        End If
    End Sub
    Private Sub txtFiltCashCredit_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFiltCashCredit.KeyPress
        ' Every key press, Enter included, is first passed to ChangeTextForAll with the box and
        ' its allowed options "Both,Cash,Credit,Split". Only after that does Enter move focus to
        ' Party.
        ChangeTextForAll(Me, Asc(e.KeyChar), txtFiltCashCredit, "Both,Cash,Credit,Split")
        If Asc(e.KeyChar) = 13 Then
            txtFiltParty.Focus()
        End If
    End Sub

#End Region

End Class
