' Draws salary slips from the rows of DGV_SALARY onto printed pages and drives the day-wise import
' panel, including loading the list of import format names. Print_SalarySlip runs once per page
' and keeps its place across calls in the form fields current_row and current_page, compared
' against tot_page, so these must be set before printing starts. GetImportFormat fills impFormatDt
' and the comma-joined txtFormatString, which txtFormat_KeyPress later hands to ChangeTextForAll.
' The key and button handlers close the import panel the same way: they restore the attendance
' header and footer panels and move focus to btnAttSubmit.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports System.Drawing.Printing

Partial Public Class waves_payroll
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Handles one printed page. It draws slips starting at the 1-based current_row until the
    ''' per-page count from DomainUpDown1 is reached or the grid runs out, then tells the print job
    ''' whether another page follows. Every slip uses the same layout, shifted down by a per-slip
    ''' step, so the y positions set below are those of the first slip on the page.
    ''' </summary>
    Private Sub Print_SalarySlip(sender As Object, e As PrintPageEventArgs)
        ' Any exception ends this page with its message. HasMorePages keeps its default False, so
        ' the job stops, and current_page and current_row go back to the first slip for the next print.
        Try

            'Define the font type and size to be used
            Dim prntfont As New Font("Courier New", 10)
            Dim smallfont As New Font("Courier New", 8)
            Dim prntbrush As SolidBrush
            Dim prntpoint As Point
            Dim prntsize As SizeF

            Dim print_text As String = String.Empty
            Dim counter As Integer

            'slip(s) start print position
            Dim slip_strt As Integer = 20
            ' The y values below are fixed offsets inside one slip; the border starts at slip_strt
            ' 20 and is 248 high, so the first slip spans 20 to 268 and every line drawn falls
            ' inside that band.
            Dim empname_strt As Integer = 75
            Dim empname_line As Integer
            Dim empcode_strt As Integer = 97
            Dim compname_strt As Integer = 25
            Dim sallable_line As Integer = 120
            Dim sallable_line2 As Integer = 160
            Dim workable_line As Integer = 125
            Dim workable2_line As Integer = 125
            Dim dtlvalue_line As Integer = 170
            Dim atlbl As Integer
            Dim atvalue As Integer = 145
            Dim todown_line As Integer = 200

            'slip's cut line position
            Dim cutline_down As Integer = 287
            ' atlbl 247 puts the signature labels just above the bottom edge at 268; empname_line
            ' 45 places the two address lines at 50 and 65, under the company name at 25.
            atlbl = 247
            empname_line = 45
            ' Set on every slip before use; it becomes the distance from one slip's positions to
            ' the next.
            Dim addedvalueforfirstwork As Integer = 0

            ' counter is the 0-based grid index, one less than the 1-based current_row, so a page
            ' that resumes at current_row 3 starts with grid row 2.
            For counter = current_row - 1 To DGV_SALARY.Rows.Count - 1

                ' The dashed pen is used only for the cut line under a slip when the page holds 2,
                ' 3 or 4 slips.
                Dim newpen As New Pen(Color.Black) 'for cut line 
                newpen.DashStyle = Drawing2D.DashStyle.Custom
                newpen.DashStyle = DashStyle.Dash

                'Print the pay slip border
                Dim grdRectangle1 As Rectangle

                ' The border runs from x 50 to 780; every centred heading below uses that same
                ' 730-wide span.
                grdRectangle1 = New Rectangle(50, slip_strt, 730, 248)
                e.Graphics.DrawRectangle(Pens.Black, grdRectangle1)


                'Font and brush for drawing the reports
                prntfont = New Font("Arial", 14, FontStyle.Bold)
                prntsize = e.Graphics.MeasureString(compname, prntfont)
                prntbrush = New SolidBrush(Color.Blue)
                ' Centres the text inside the border: x = 50 + (730 - width) / 2, so a 200-wide
                ' name starts at 315. The Double result is narrowed to the Integer coordinates of
                ' Point.
                prntpoint = New Point(50 + ((730 - prntsize.Width) / 2), compname_strt)
                e.Graphics.DrawString(compname, prntfont, prntbrush, prntpoint)


                prntfont = New Font("Arial", 9, FontStyle.Regular)
                prntsize = e.Graphics.MeasureString(companyAddAll, prntfont)
                prntbrush = New SolidBrush(Color.Black)
                prntpoint = New Point(50 + ((730 - prntsize.Width) / 2), empname_line + 5)
                e.Graphics.DrawString(companyAddAll, prntfont, prntbrush, prntpoint)


                ' City, pin code and state share one centred line; Trim drops the outer space when
                ' the first or last part is empty.
                prntsize = e.Graphics.MeasureString(Trim(compcity & " " & CompPinCode & " " & compstate), prntfont)
                prntbrush = New SolidBrush(Color.Black)
                prntpoint = New Point(50 + ((730 - prntsize.Width) / 2), empname_line + 20)
                e.Graphics.DrawString(Trim(compcity & " " & CompPinCode & " " & compstate), prntfont, prntbrush, prntpoint)


                '@@@@@  Print the pay slip headers  @@@@@
                print_text = "Pay Slip For the Month : " & cmb_mnth.SelectedItem & ", " & cmb_year.SelectedItem
                prntfont = New Font("Arial", 10, FontStyle.Bold)
                prntsize = e.Graphics.MeasureString(print_text, prntfont)
                prntbrush = New SolidBrush(Color.DarkBlue)
                prntpoint = New Point(50 + ((730 - prntsize.Width) / 2), empname_strt + 5)
                e.Graphics.DrawString(print_text, prntfont, prntbrush, prntpoint)


                prntfont = New Font("Arial", 9, FontStyle.Regular)
                e.Graphics.DrawString("Emp. Code :", prntfont, Brushes.Black, 50, empcode_strt + 5)
                e.Graphics.DrawString("Emp. Name :", prntfont, Brushes.Black, 250, empcode_strt + 5)

                ' Three full-width lines split the lower band: 120 and 160 frame the two label
                ' rows, and 200 closes the value row drawn at dtlvalue_line 170.
                e.Graphics.DrawLine(Pens.Black, 50, sallable_line, 780, sallable_line)
                e.Graphics.DrawLine(Pens.Black, 50, sallable_line2, 780, sallable_line2)
                e.Graphics.DrawLine(Pens.Black, 50, todown_line, 780, todown_line)

                prntfont = New Font("Arial", 10, FontStyle.Bold)
                ' A column name not found in the grid raises an exception, which ends the page
                ' through the Catch.
                e.Graphics.DrawString(DGV_SALARY.Rows(counter).Cells("ECODE").Value, prntfont, Brushes.Black, 140, empcode_strt + 5)
                e.Graphics.DrawString(DGV_SALARY.Rows(counter).Cells("eNAME").Value, prntfont, Brushes.Black, 330, empcode_strt + 5)


                prntfont = New Font("Arial", 9, FontStyle.Regular)


                ' "D" or "d" in Setting.PayrolCalc selects the day-wise layout, with divided
                ' columns for days, leaves and lateness. Any other value takes the Else layout,
                ' which shows holidays, hours worked and pay per hour.
                If Setting.PayrolCalc = "D" Or Setting.PayrolCalc = "d" Then
                    ' Vertical dividers run from the first table line down to the bottom line.
                    ' Each label and value below is right-aligned to end just left of one of them.
                    e.Graphics.DrawLine(Pens.Black, 105, sallable_line, 105, todown_line)
                    e.Graphics.DrawLine(Pens.Black, 155, sallable_line, 155, todown_line)
                    e.Graphics.DrawLine(Pens.Black, 205, sallable_line, 205, todown_line)

                    e.Graphics.DrawLine(Pens.Black, 405, sallable_line, 405, todown_line)
                    e.Graphics.DrawLine(Pens.Black, 495, sallable_line, 495, todown_line)
                    e.Graphics.DrawLine(Pens.Black, 568, sallable_line, 568, todown_line)
                    e.Graphics.DrawLine(Pens.Black, 630, sallable_line, 630, todown_line)
                    e.Graphics.DrawLine(Pens.Black, 690, sallable_line, 690, todown_line)
                    print_text = "Total"
                    prntsize = e.Graphics.MeasureString(print_text, prntfont)
                    prntbrush = New SolidBrush(Color.DarkBlue)
                    ' Right-aligns in a 50-wide column: x = 50 + (50 - width) puts the text's
                    ' right edge at 100, 5 before the divider at 105. Labels stack on two rows,
                    ' workable_line 125 and atvalue 145.
                    prntpoint = New Point(50 + ((50 - prntsize.Width)), workable_line)
                    e.Graphics.DrawString(print_text, prntfont, prntbrush, prntpoint)

                    print_text = "Days"
                    prntsize = e.Graphics.MeasureString(print_text, prntfont)
                    prntbrush = New SolidBrush(Color.DarkBlue)
                    prntpoint = New Point(50 + ((50 - prntsize.Width)), atvalue)
                    e.Graphics.DrawString(print_text, prntfont, prntbrush, prntpoint)

                    print_text = "Days"
                    prntsize = e.Graphics.MeasureString(print_text, prntfont)
                    prntbrush = New SolidBrush(Color.DarkBlue)
                    prntpoint = New Point(100 + ((50 - prntsize.Width)), workable_line)
                    e.Graphics.DrawString(print_text, prntfont, prntbrush, prntpoint)

                    print_text = "Work"
                    prntsize = e.Graphics.MeasureString(print_text, prntfont)
                    prntbrush = New SolidBrush(Color.DarkBlue)
                    prntpoint = New Point(100 + ((50 - prntsize.Width)), atvalue)
                    e.Graphics.DrawString(print_text, prntfont, prntbrush, prntpoint)

                    print_text = "Week"
                    prntsize = e.Graphics.MeasureString(print_text, prntfont)
                    prntbrush = New SolidBrush(Color.DarkBlue)
                    prntpoint = New Point(150 + ((50 - prntsize.Width)), workable_line)
                    e.Graphics.DrawString(print_text, prntfont, prntbrush, prntpoint)

                    print_text = "Off"
                    prntsize = e.Graphics.MeasureString(print_text, prntfont)
                    prntbrush = New SolidBrush(Color.DarkBlue)
                    prntpoint = New Point(150 + ((50 - prntsize.Width)), atvalue)
                    e.Graphics.DrawString(print_text, prntfont, prntbrush, prntpoint)

                    print_text = "Total Leaves"
                    prntsize = e.Graphics.MeasureString(print_text, prntfont)
                    prntbrush = New SolidBrush(Color.DarkBlue)
                    ' "Total Leaves" is centred over the 200-wide span from 200 to 400 that covers
                    ' the CL, EL, HD and Late columns.
                    prntpoint = New Point(200 + ((200 - prntsize.Width) / 2), workable_line)
                    e.Graphics.DrawString(print_text, prntfont, prntbrush, prntpoint)

                    print_text = "CL"
                    prntsize = e.Graphics.MeasureString(print_text, prntfont)
                    prntbrush = New SolidBrush(Color.DarkBlue)
                    prntpoint = New Point(200 + ((50 - prntsize.Width)), atvalue)
                    e.Graphics.DrawString(print_text, prntfont, prntbrush, prntpoint)
                    print_text = "EL"
                    prntsize = e.Graphics.MeasureString(print_text, prntfont)
                    prntbrush = New SolidBrush(Color.DarkBlue)
                    prntpoint = New Point(250 + ((50 - prntsize.Width)), atvalue)
                    e.Graphics.DrawString(print_text, prntfont, prntbrush, prntpoint)

                    print_text = "HD"
                    prntsize = e.Graphics.MeasureString(print_text, prntfont)
                    prntbrush = New SolidBrush(Color.DarkBlue)
                    prntpoint = New Point(300 + ((50 - prntsize.Width)), atvalue)
                    e.Graphics.DrawString(print_text, prntfont, prntbrush, prntpoint)

                    print_text = "Late"
                    prntsize = e.Graphics.MeasureString(print_text, prntfont)
                    prntbrush = New SolidBrush(Color.DarkBlue)
                    prntpoint = New Point(350 + ((50 - prntsize.Width)), atvalue)
                    e.Graphics.DrawString(print_text, prntfont, prntbrush, prntpoint)

                    print_text = "Gross"
                    prntsize = e.Graphics.MeasureString(print_text, prntfont)
                    prntbrush = New SolidBrush(Color.DarkBlue)
                    ' Gross and Net use 90-wide columns and the others 50 or 60, matching the
                    ' dividers: Gross ends at 490, before the divider at 495.
                    prntpoint = New Point(400 + ((90 - prntsize.Width)), workable_line)
                    e.Graphics.DrawString(print_text, prntfont, prntbrush, prntpoint)


                    print_text = "Salary"
                    prntsize = e.Graphics.MeasureString(print_text, prntfont)
                    prntbrush = New SolidBrush(Color.DarkBlue)
                    prntpoint = New Point(400 + ((90 - prntsize.Width)), atvalue)
                    e.Graphics.DrawString(print_text, prntfont, prntbrush, prntpoint)

                    print_text = "Deduction"
                    prntsize = e.Graphics.MeasureString(print_text, prntfont)
                    prntbrush = New SolidBrush(Color.DarkBlue)
                    ' Deduction, Incentive and Extra right-align to 565, 625 and 685, each just
                    ' left of its divider at 568, 630 and 690.
                    prntpoint = New Point(505 + ((60 - prntsize.Width)), atvalue)
                    e.Graphics.DrawString(print_text, prntfont, prntbrush, prntpoint)

                    print_text = "Incentive"
                    prntsize = e.Graphics.MeasureString(print_text, prntfont)
                    prntbrush = New SolidBrush(Color.DarkBlue)
                    prntpoint = New Point(565 + ((60 - prntsize.Width)), atvalue)
                    e.Graphics.DrawString(print_text, prntfont, prntbrush, prntpoint)

                    print_text = "Extra"
                    prntsize = e.Graphics.MeasureString(print_text, prntfont)
                    prntbrush = New SolidBrush(Color.DarkBlue)
                    prntpoint = New Point(625 + ((60 - prntsize.Width)), atvalue)
                    e.Graphics.DrawString(print_text, prntfont, prntbrush, prntpoint)

                    print_text = "Net"
                    prntsize = e.Graphics.MeasureString(print_text, prntfont)
                    prntbrush = New SolidBrush(Color.DarkBlue)
                    prntpoint = New Point(685 + ((90 - prntsize.Width)), workable_line)
                    e.Graphics.DrawString(print_text, prntfont, prntbrush, prntpoint)

                    print_text = "Salary"
                    prntsize = e.Graphics.MeasureString(print_text, prntfont)
                    prntbrush = New SolidBrush(Color.DarkBlue)
                    prntpoint = New Point(685 + ((90 - prntsize.Width)), atvalue)
                    e.Graphics.DrawString(print_text, prntfont, prntbrush, prntpoint)

                    prntbrush = New SolidBrush(Color.Black)
                    prntfont = New Font("Arial", 10, FontStyle.Bold)

                    ' Each cell value is assigned to a String, so it must convert to text. Its
                    ' measured width then right-aligns it under its label in the same column.
                    print_text = DGV_SALARY.Rows(counter).Cells("WDAY").Value
                    prntsize = e.Graphics.MeasureString(print_text, prntfont)
                    prntpoint = New Point(50 + ((50 - prntsize.Width)), dtlvalue_line)
                    e.Graphics.DrawString(print_text, prntfont, prntbrush, prntpoint)

                    print_text = DGV_SALARY.Rows(counter).Cells("DWRK").Value
                    prntsize = e.Graphics.MeasureString(print_text, prntfont)
                    prntpoint = New Point(100 + ((50 - prntsize.Width)), dtlvalue_line)
                    e.Graphics.DrawString(print_text, prntfont, prntbrush, prntpoint)

                    print_text = DGV_SALARY.Rows(counter).Cells("OFF").Value
                    prntsize = e.Graphics.MeasureString(print_text, prntfont)
                    prntpoint = New Point(150 + ((50 - prntsize.Width)), dtlvalue_line)
                    e.Graphics.DrawString(print_text, prntfont, prntbrush, prntpoint)
                    print_text = DGV_SALARY.Rows(counter).Cells("CL").Value
                    prntsize = e.Graphics.MeasureString(print_text, prntfont)
                    prntpoint = New Point(200 + ((50 - prntsize.Width)), dtlvalue_line)
                    e.Graphics.DrawString(print_text, prntfont, prntbrush, prntpoint)
                    print_text = DGV_SALARY.Rows(counter).Cells("EL").Value
                    prntsize = e.Graphics.MeasureString(print_text, prntfont)
                    prntpoint = New Point(250 + ((50 - prntsize.Width)), dtlvalue_line)
                    e.Graphics.DrawString(print_text, prntfont, prntbrush, prntpoint)
                    print_text = DGV_SALARY.Rows(counter).Cells("HD").Value
                    prntsize = e.Graphics.MeasureString(print_text, prntfont)
                    prntpoint = New Point(300 + ((50 - prntsize.Width)), dtlvalue_line)
                    e.Graphics.DrawString(print_text, prntfont, prntbrush, prntpoint)
                    print_text = DGV_SALARY.Rows(counter).Cells("Late").Value
                    prntsize = e.Graphics.MeasureString(print_text, prntfont)
                    prntpoint = New Point(350 + ((50 - prntsize.Width)), dtlvalue_line)
                    e.Graphics.DrawString(print_text, prntfont, prntbrush, prntpoint)
                Else
                    ' In this layout the labels sit at fixed x positions on one row and the day
                    ' and rate values at their own fixed positions, with no dividers drawn.
                    e.Graphics.DrawString("Tot. Wrkng Days", prntfont, Brushes.Black, 20, workable_line)
                    e.Graphics.DrawString("Weekly Off", prntfont, Brushes.Black, 170, workable2_line)
                    e.Graphics.DrawString("Holidays", prntfont, Brushes.Black, 275, workable2_line)
                    e.Graphics.DrawString("Hr.Wrked", prntfont, Brushes.Black, 355, workable2_line)
                    e.Graphics.DrawString("Sal./Hr", prntfont, Brushes.Black, 435, workable2_line)
                    e.Graphics.DrawString("Grs.Sal", prntfont, Brushes.Black, 515, workable2_line)
                    e.Graphics.DrawString("Dedct.", prntfont, Brushes.Black, 585, workable2_line)
                    e.Graphics.DrawString("Intn.", prntfont, Brushes.Black, 645, workable2_line)
                    e.Graphics.DrawString("Ext.", prntfont, Brushes.Black, 700, workable2_line)
                    e.Graphics.DrawString("Net.Sal", prntfont, Brushes.Black, 745, workable2_line)

                    e.Graphics.DrawString(DGV_SALARY.Rows(counter).Cells("WDAY").Value, prntfont, Brushes.Black, 90, dtlvalue_line)
                    e.Graphics.DrawString(DGV_SALARY.Rows(counter).Cells("OFF").Value, prntfont, Brushes.Black, 220, dtlvalue_line)
                    e.Graphics.DrawString(DGV_SALARY.Rows(counter).Cells("HLD").Value, prntfont, Brushes.Black, 310, dtlvalue_line)
                    e.Graphics.DrawString(DGV_SALARY.Rows(counter).Cells("DWRK").Value, prntfont, Brushes.Black, 370, dtlvalue_line)
                    e.Graphics.DrawString(DGV_SALARY.Rows(counter).Cells("SALPH").Value, prntfont, Brushes.Black, 440, dtlvalue_line)

                End If
                ' The pay columns are drawn for both layouts and right-aligned to the day-wise
                ' column edges, e.g. GSAL ends at 490 and SAL at 775, just inside the border.
                prntbrush = New SolidBrush(Color.Black)
                print_text = DGV_SALARY.Rows(counter).Cells("GSAL").Value
                prntsize = e.Graphics.MeasureString(print_text, prntfont)
                prntpoint = New Point(400 + ((90 - prntsize.Width)), dtlvalue_line)
                e.Graphics.DrawString(print_text, prntfont, prntbrush, prntpoint)

                print_text = DGV_SALARY.Rows(counter).Cells("DED").Value
                prntsize = e.Graphics.MeasureString(print_text, prntfont)
                prntpoint = New Point(505 + ((60 - prntsize.Width)), dtlvalue_line)
                e.Graphics.DrawString(print_text, prntfont, prntbrush, prntpoint)

                print_text = DGV_SALARY.Rows(counter).Cells("INCEN").Value
                prntsize = e.Graphics.MeasureString(print_text, prntfont)
                prntpoint = New Point(565 + ((60 - prntsize.Width)), dtlvalue_line)
                e.Graphics.DrawString(print_text, prntfont, prntbrush, prntpoint)

                print_text = DGV_SALARY.Rows(counter).Cells("EXTRA").Value
                prntsize = e.Graphics.MeasureString(print_text, prntfont)
                prntpoint = New Point(625 + ((60 - prntsize.Width)), dtlvalue_line)
                e.Graphics.DrawString(print_text, prntfont, prntbrush, prntpoint)

                print_text = DGV_SALARY.Rows(counter).Cells("SAL").Value
                prntsize = e.Graphics.MeasureString(print_text, prntfont)
                prntpoint = New Point(685 + ((90 - prntsize.Width)), dtlvalue_line)
                e.Graphics.DrawString(print_text, prntfont, prntbrush, prntpoint)

                e.Graphics.DrawString("Authorized Signatory", New Font("Arial", 10, FontStyle.Bold), Brushes.DarkBlue, 50, atlbl)
                e.Graphics.DrawString("Employee's Signature", New Font("Arial", 10, FontStyle.Bold), Brushes.DarkBlue, 620, atlbl)

                ' 288 is the default step to the next slip: the 248-high border plus a 40 gap. It
                ' stays for 4 slips per page and for any count other than 2 or 3, where no cut
                ' line is drawn.
                addedvalueforfirstwork = 288

                ' With 2 per page the step is 576 and the cut line sits at 287 + 288 = 575,
                ' between slips ending at 268 and starting at 596. With 3 per page the step is 380
                ' and the line sits at 377, above the next slip at 400. Each line is split into 0
                ' to 380 and 480 to 807, so "CUT HERE" fits in the gap 5 above it.
                If Val(DomainUpDown1.Text) = 2 Then
                    addedvalueforfirstwork = 576
                    e.Graphics.DrawLine(newpen, 0, cutline_down + 288, 380, cutline_down + 288)
                    e.Graphics.DrawLine(newpen, 480, cutline_down + 288, 807, cutline_down + 288)
                    e.Graphics.DrawString("CUT HERE", New Font("Courier New", 10, FontStyle.Italic), Brushes.Black, 390, cutline_down + 283)
                ElseIf Val(DomainUpDown1.Text) = 3 Then
                    addedvalueforfirstwork = 380
                    e.Graphics.DrawLine(newpen, 0, cutline_down + 90, 380, cutline_down + 90)
                    e.Graphics.DrawLine(newpen, 480, cutline_down + 90, 807, cutline_down + 90)
                    e.Graphics.DrawString("CUT HERE", New Font("Courier New", 10, FontStyle.Italic), Brushes.Black, 390, cutline_down + 85)

                ElseIf Val(DomainUpDown1.Text) = 4 Then
                    ' With 4 per page the line stays at cutline_down 287, between a slip ending at
                    ' 268 and the next starting at 308.
                    e.Graphics.DrawLine(newpen, 0, cutline_down, 380, cutline_down)
                    e.Graphics.DrawLine(newpen, 480, cutline_down, 807, cutline_down)
                    e.Graphics.DrawString("CUT HERE", New Font("Courier New", 10, FontStyle.Italic), Brushes.Black, 390, cutline_down - 5)
                End If


                'Move every position down for the next slip
                slip_strt = slip_strt + addedvalueforfirstwork
                empname_strt = empname_strt + addedvalueforfirstwork
                empcode_strt = empcode_strt + addedvalueforfirstwork
                compname_strt = compname_strt + addedvalueforfirstwork
                workable_line = workable_line + addedvalueforfirstwork
                workable2_line = workable2_line + addedvalueforfirstwork
                dtlvalue_line = dtlvalue_line + addedvalueforfirstwork
                atlbl = atlbl + addedvalueforfirstwork
                empname_line = empname_line + addedvalueforfirstwork

                sallable_line = sallable_line + addedvalueforfirstwork
                sallable_line2 = sallable_line2 + addedvalueforfirstwork


                'slip's down line position
                todown_line = todown_line + addedvalueforfirstwork


                'slip's cut line position
                cutline_down = cutline_down + addedvalueforfirstwork
                atvalue = atvalue + addedvalueforfirstwork


                'checks to see if more rows can be printed
                If current_row Mod Val(DomainUpDown1.Text) = 0 Then
                    ' current_row is tested before it is incremented. With 2 per page, rows 1 and
                    ' 2 print, the test hits on 2 (2 Mod 2 = 0), current_row becomes 3 and the
                    ' next page starts at grid row 2. When the grid ends first, the loop finishes
                    ' by itself.
                    current_row += 1
                    Exit For
                Else
                    current_row += 1
                End If
            Next

            'determines whether more pages are to be printed
            If current_page = tot_page Then
                ' The job ends only when current_page reaches tot_page, not when the rows run out,
                ' so tot_page must fit the row count and slips per page. Resetting both counters
                ' lets the next print start again at slip 1 on page 1.
                e.HasMorePages = False
                current_page = 1
                current_row = 1
            Else
                ' Setting HasMorePages to True makes the print job raise this event again, and the
                ' next page resumes from current_row.
                current_page += 1
                e.HasMorePages = True

            End If
        Catch ex As Exception
            ' Shows the full exception text, stack trace included, in a message box.
            MsgBox(ex.ToString)
            current_page = 1
            current_row = 1
        End Try
    End Sub

    ''' <summary>
    ''' Loads the import format rows whose ufor is PAYIMP into impFormatDt. It copies the fname of a
    ''' row marked YES in mf3 into txtFormat and joins every fname into txtFormatString.
    ''' </summary>
    Private Sub GetImportFormat()
        Dim salaryConn = New OleDbConnection
        Try
            salaryConn.ConnectionString = connectionString
            salaryConn.Open()

            Dim attDayWiseCMD As New OleDbCommand
            attDayWiseCMD = New OleDbCommand
            attDayWiseCMD.Connection = salaryConn
            attDayWiseCMD.CommandText = "select * from imMst where ufor='PAYIMP' "
            impFormatDt = New DataTable()
            Dim impFormatDA As New OleDbDataAdapter(attDayWiseCMD)
            impFormatDA.Fill(impFormatDt)
            ' The table is fully filled at this point, so the loop below reads it without the
            ' connection. If Open or Fill throws, txtFormatString stays unchanged and Finally
            ' closes the connection.
            salaryConn.Close()
            txtFormatString = String.Empty
            For Each ttRow As DataRow In impFormatDt.Rows
                ' When several rows carry YES, the last one in table order is the one left in
                ' txtFormat.
                If ttRow.Item("mf3") = "YES" Then
                    txtFormat.Text = ttRow.Item("fname")
                End If
                txtFormatString = txtFormatString & ttRow.Item("fname") & ","
            Next
            ' Drops the trailing comma, so "A,B," becomes "A,B". The length check keeps Mid from
            ' getting a length of -1 when no rows came back, and the string then stays empty.
            If txtFormatString.Length > 0 Then txtFormatString = Mid(txtFormatString, 1, Len(txtFormatString) - 1)
        Catch ex As Exception

        Finally
            salaryConn.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Three text boxes share these handlers, and sender is used late-bound, so any control wired
    ''' here must expose BackColor and ForeColor. Focus shows white text on blue, and leaving
    ''' restores blue text on white smoke.
    ''' </summary>
    Private Sub txtFormat_Enter(sender As Object, e As EventArgs) Handles txtFormat.Enter, txtLMin.Enter, txtHMin.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub
    Private Sub txtFormat_Leave(sender As Object, e As EventArgs) Handles txtFormat.Leave, txtLMin.Leave, txtHMin.Leave
        sender.BackColor = Color.WhiteSmoke
        sender.ForeColor = Color.Blue
    End Sub
    ''' <summary>
    ''' Esc runs the same close as the Cancel button. Enter and Up move focus forward and back by
    ''' sending Tab and Shift+Tab, so they depend on the panel's tab order.
    ''' </summary>
    Private Sub txtFormat_KeyDown(sender As Object, e As KeyEventArgs) Handles txtFormat.KeyDown, txtLMin.KeyDown, txtHMin.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnImportDayWiseCancel_Click(btnImportDayWiseCancel, New System.EventArgs)
        ElseIf e.KeyCode = Keys.Enter Then
            SendKeys.Send("{Tab}")
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        End If
    End Sub
    ''' <summary>
    ''' Hands the typed character code, the box and the comma-joined format list from
    ''' GetImportFormat to ChangeTextForAll, so that list must be loaded before the box takes input.
    ''' </summary>
    Private Sub txtFormat_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFormat.KeyPress
        ChangeTextForAll(Me, Asc(e.KeyChar), sender, txtFormatString)
    End Sub
    ''' <summary>
    ''' Esc on either button closes the panel the same way Cancel does.
    ''' </summary>
    Private Sub btnImportDayWise_KeyDown(sender As Object, e As KeyEventArgs) Handles btnImportDayWise.KeyDown, btnImportDayWiseCancel.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnImportDayWiseCancel_Click(btnImportDayWiseCancel, New EventArgs)
        End If
    End Sub
    ''' <summary>
    ''' The form is disabled while Import_DayWise runs, so no further input reaches it. It is
    ''' re-enabled before the panel closes the same way Cancel closes it.
    ''' </summary>
    Private Sub btnImportDayWise_Click(sender As Object, e As EventArgs) Handles btnImportDayWise.Click
        Me.Enabled = False
        Import_DayWise()
        Me.Enabled = True
        panelImportDayWise.Visible = False
        panelShadow.Visible = False
        panelAttHeader.Enabled = True
        panelAttFooter.Enabled = True
        btnAttSubmit.Focus()
    End Sub
    ''' <summary>
    ''' Hides the import panel and its shadow, re-enables the header and footer panels and returns
    ''' focus to btnAttSubmit; no import happens here.
    ''' </summary>
    Private Sub btnImportDayWiseCancel_Click(sender As Object, e As EventArgs) Handles btnImportDayWiseCancel.Click
        panelImportDayWise.Visible = False
        panelShadow.Visible = False
        panelAttHeader.Enabled = True
        panelAttFooter.Enabled = True
        btnAttSubmit.Focus()
    End Sub

End Class
