' Exports the loaded report table to a new Excel worksheet that is shown to the user, and drives
' the filter panel's text boxes. ReportExport writes four merged title rows and a column heading
' row, plus an item sub-heading when repItem is "Yes". It then writes one worksheet row for each
' job, item or total record in repDt, keeping running sums that it prints in three summary rows at
' the end. The filter boxes share Enter, Leave and KeyDown handlers that recolor the focused box
' and close the panel on Escape. Per-box handlers check the two date boxes and move focus from For
' to DateFrom to DateTo to NoFrom on Enter.
Imports excel = Microsoft.Office.Interop.Excel

Partial Public Class OpticalJobListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the report in a fresh Excel instance and shows it by making Excel visible at the end.
    ''' It reads repDt, repItem, repTotal, the company fields and the report date range from the
    ''' form.
    ''' </summary>
    Public Sub ReportExport()
        Dim exApp As New excel.Application
        Dim exBook As excel.Workbook
        Dim exSheet As excel.Worksheet

        ' R is the column counter and C the row counter, because Cells takes the row first and
        ' every write is Cells(C, R). R is reset and then incremented before each cell, so each
        ' block of cells starts at a fixed column.
        Dim R As Integer = 0
        Dim C As Integer = 1
        Dim reportFileName As String = My.Application.Info.DirectoryPath & "\reports\temp.xls"
        Dim ImgPath As String = String.Empty
        ' Running sums: qty and amount collect only the item records that are printed, while total
        ' collects every job record. All three appear in the summary rows.
        Dim qty As Double = 0
        Dim amount As Double = 0
        Dim total As Double = 0
        Try
            Me.Cursor = Cursors.WaitCursor
            exBook = exApp.Workbooks.Add
            exSheet = exBook.ActiveSheet
            R = 1 : C = 1
            ' Each of rows 1 to 4 sets MergeCells on column 7, writes its text into column 2, and
            ' passes column 7 to FormatRow with the Merge style.
            exSheet.Cells(C, 7).MergeCells = True
            exSheet.Cells(C, 2).Value = compname
            FormatRow(C, 7, exSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 13)
            C = C + 1
            exSheet.Cells(C, 7).MergeCells = True
            exSheet.Cells(C, 2).Value = companyadd
            FormatRow(C, 7, exSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            C = C + 1
            exSheet.Cells(C, 7).MergeCells = True
            exSheet.Cells(C, 2).Value = companyAdd1 & " " & companyAdd2
            FormatRow(C, 7, exSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            C = C + 1
            exSheet.Cells(C, 7).MergeCells = True
            exSheet.Cells(C, 2).Value = "Report From " & repDateFrom & " To " & repDateTo
            FormatRow(C, 7, exSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            ' R is still 1 here, so the range is the single cell in column 1 of row 4, and only
            ' column A is autofit before any data widens it.
            exSheet.Range(exSheet.Cells(C, R), exSheet.Cells(C, 1)).EntireColumn.AutoFit()
            ' Row 5 holds the seven job headings in columns 1 to 7, in the same order the job
            ' records are written below.
            R = 0 : C = C + 1
            '---------------
            R = R + 1
            exSheet.Cells(C, R).Value = "Number"
            FormatRow(C, R, exSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            R = R + 1
            exSheet.Cells(C, R).Value = "Date"
            FormatRow(C, R, exSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.Silver, 2)
            R = R + 1
            exSheet.Cells(C, R).Value = "Party Name"
            FormatRow(C, R, exSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            R = R + 1
            exSheet.Cells(C, R).Value = "Station"
            FormatRow(C, R, exSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            R = R + 1
            exSheet.Cells(C, R).Value = "Cash"
            FormatRow(C, R, exSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            R = R + 1
            exSheet.Cells(C, R).Value = "Credit"
            FormatRow(C, R, exSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            R = R + 1
            exSheet.Cells(C, R).Value = "Total"
            FormatRow(C, R, exSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            ' The item sub-heading goes on row 6 only when items are printed. Columns 1 and 2 stay
            ' blank so the item fields line up under Party Name through Total.
            If repItem = "Yes" Then
                R = 0 : C = C + 1
                R = R + 1
                exSheet.Cells(C, R).Value = ""
                FormatRow(C, R, exSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Red, Color.Silver, 2)
                R = R + 1
                exSheet.Cells(C, R).Value = ""
                FormatRow(C, R, exSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Red, Color.Silver, 2)
                R = R + 1
                exSheet.Cells(C, R).Value = "Item Description"
                FormatRow(C, R, exSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Red, Color.Silver, 0)
                R = R + 1
                exSheet.Cells(C, R).Value = "Eye/Sph/Cyl/Axis/Add"
                FormatRow(C, R, exSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Red, Color.Silver, 0)
                R = R + 1
                exSheet.Cells(C, R).Value = "Qty"
                FormatRow(C, R, exSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Red, Color.Silver, 0)
                R = R + 1
                exSheet.Cells(C, R).Value = "Rate"
                FormatRow(C, R, exSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Red, Color.Silver, 0)
                R = R + 1
                exSheet.Cells(C, R).Value = "Amount"
                FormatRow(C, R, exSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Red, Color.Silver, 0)
            End If

            ' Each record is routed by its tp field. A tp other than job, item or total writes
            ' nothing and adds to no sum.
            For Each row As DataRow In repDt.Rows
                If (row("tp") = "job") Then
                    ' A job fills columns 1 to 7 of a new row. Example: with no item sub-heading,
                    ' C is 5 after the headings, so the first job lands on row 6.
                    C = C + 1 : R = 0
                    R = R + 1
                    exSheet.Cells(C, R).Value = row("challan")
                    FormatRow(C, R, exSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    R = R + 1
                    exSheet.Cells(C, R).Value = Format(Convert.ToDateTime(row("date")), "dd-MMM-yyyy")
                    FormatRow(C, R, exSheet, StyleExcel.SubHeading, StyleExcel.Ledger, Color.Black, Color.White, 0)
                    R = R + 1
                    exSheet.Cells(C, R).Value = row("lname")
                    FormatRow(C, R, exSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    R = R + 1
                    exSheet.Cells(C, R).Value = row("city")
                    FormatRow(C, R, exSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    R = R + 1
                    exSheet.Cells(C, R).Value = row("cash")
                    FormatRow(C, R, exSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                    R = R + 1
                    exSheet.Cells(C, R).Value = row("final")
                    FormatRow(C, R, exSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                    R = R + 1
                    exSheet.Cells(C, R).Value = row("total")
                    FormatRow(C, R, exSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                    ' total grows for every job, whether or not items or totals are shown.
                    total += row("total")
                ElseIf (row("tp") = "item") Then
                    ' When repItem is not "Yes", items are skipped entirely, including their sums,
                    ' so the Qty and Rate*Qty summary rows stay 0.
                    If repItem = "Yes" Then
                        ' R starts at 2, so the first increment puts the item in column 3 and
                        ' leaves the Number and Date columns empty.
                        C = C + 1 : R = 2
                        R = R + 1
                        exSheet.Cells(C, R).Value = row("billname")
                        FormatRow(C, R, exSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Red, Color.White, 0)
                        R = R + 1
                        exSheet.Cells(C, R).Value = row("batch") & "/" & row("sph") & "/" & row("cyl") & "/" &
                                             row("axis") & "/" & row("addi")
                        FormatRow(C, R, exSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Red, Color.White, 0)
                        R = R + 1
                        exSheet.Cells(C, R).Value = row("qty")
                        FormatRow(C, R, exSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Red, Color.White, 0)
                        R = R + 1
                        exSheet.Cells(C, R).Value = row("rate")
                        FormatRow(C, R, exSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Red, Color.White, 0)
                        R = R + 1
                        exSheet.Cells(C, R).Value = row("amount")
                        FormatRow(C, R, exSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Red, Color.White, 0)
                        qty += row("qty")
                        amount += row("amount")
                    End If
                ElseIf (row("tp") = "total") Then
                    ' Total records start at column 4 (R = 3, then incremented) and fill columns 4
                    ' to 7. This places their cash, final and total values under the Cash, Credit
                    ' and Total headings.
                    If repTotal = "Yes" Then
                        C = C + 1 : R = 3
                        R = R + 1
                        exSheet.Cells(C, R).Value = row("billname")
                        FormatRow(C, R, exSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.DarkMagenta, Color.Yellow, 2)
                        R = R + 1
                        exSheet.Cells(C, R).Value = row("cash")
                        FormatRow(C, R, exSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.DarkMagenta, Color.Yellow, 2)
                        R = R + 1
                        exSheet.Cells(C, R).Value = row("final")
                        FormatRow(C, R, exSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.DarkMagenta, Color.Yellow, 2)
                        R = R + 1
                        exSheet.Cells(C, R).Value = row("total")
                        FormatRow(C, R, exSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.DarkMagenta, Color.Yellow, 2)
                    End If
                End If
            Next
            ' Columns are autofit before the summary and footer rows are written, so the widths
            ' follow only the headings and records.
            exSheet.Columns.AutoFit()

            ' Three summary rows follow right after the last record, with the label in column 1
            ' and the value in column 2. These writes and FormatRow calls use literal columns, so
            ' the R increments have no effect here.
            C = C + 1 : R = 0
            R = R + 1
            exSheet.Cells(C, 1).Value = "Qty"
            FormatRow(C, 1, exSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
            R = R + 1
            exSheet.Cells(C, 2).Value = qty
            FormatRow(C, 2, exSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
            C = C + 1 : R = 0
            R = R + 1
            exSheet.Cells(C, 1).Value = "Rate*Qty"
            FormatRow(C, 1, exSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
            R = R + 1
            exSheet.Cells(C, 2).Value = amount
            FormatRow(C, 2, exSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
            C = C + 1 : R = 0
            R = R + 1
            exSheet.Cells(C, 1).Value = "Amount"
            FormatRow(C, 1, exSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
            R = R + 1
            exSheet.Cells(C, 2).Value = total
            FormatRow(C, 2, exSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)


            ' Adding 3 to C leaves two empty rows before the footer line.
            C = C + 3 : R = 0
            R = R + 1
            exSheet.Cells(C, 1).FONT.Name = "Courier New"
            exSheet.Cells(C, 1).Value = "Our software: Sample Soft 00000 00000"
            FormatRow_Merge(C, 1, exSheet, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)
            ' Excel is shown only after the whole sheet is built. An exception skips this step,
            ' and the message box shows the exception's full text instead.
            exApp.Visible = True

        Catch ex As Exception
            MsgBox(ex.ToString)

        Finally
            ' Runs after both success and failure, so the WaitCursor set above is reset even after
            ' an error. releaseObject is called for the application, the workbook and the sheet,
            ' in that order.
            releaseObject(exApp) : releaseObject(exBook) : releaseObject(exSheet)
            exApp = Nothing
            exBook = Nothing
            exSheet = Nothing
            R = Nothing : C = Nothing
            Me.Cursor = Cursors.Default
        End Try
    End Sub
#Region "TextBox Enter Leave"
    ''' <summary>
    ''' Late-bound property access on sender lets one handler recolor any of the thirteen filter
    ''' boxes. The Greater and Less boxes get their whole text selected by sending Home then
    ''' Shift+End, so typing replaces the value. The other boxes only move the caret to the start.
    ''' </summary>
    Private Sub txtFilter_Enter(sender As Object, e As EventArgs) Handles txtFilterFor.Enter, txtFilterLess.Enter, txtFilterDoctorAddress.Enter, txtFilterDoctorRef.Enter, txtFilterPatientMobile.Enter, txtFilterPatientName.Enter, txtFilterDoctorName.Enter, txtFilterNoTo.Enter, txtFilterNoFrom.Enter, txtFilterPatientAddress.Enter, txtFilterGreater.Enter, txtFilterDateTo.Enter, txtFilterDateFrom.Enter
        sender.backColor = colorMybaseSelectedBack : sender.forecolor = Color.White
        If sender.name = "txtFilterGreater" Or sender.name = "txtFilterLess" Then
            SendKeys.Send("{Home}+{End}")
        Else
            SendKeys.Send("{Home}")
        End If
    End Sub
    ''' <summary>
    ''' Restores the unfocused colors for every filter box. For the two date boxes, this runs
    ''' alongside their own Leave handlers.
    ''' </summary>
    Private Sub txtFilter_Leave(sender As Object, e As EventArgs) Handles txtFilterFor.Leave, txtFilterLess.Leave, txtFilterDoctorAddress.Leave, txtFilterDoctorRef.Leave, txtFilterPatientMobile.Leave, txtFilterPatientName.Leave, txtFilterDoctorName.Leave, txtFilterNoTo.Leave, txtFilterNoFrom.Leave, txtFilterPatientAddress.Leave, txtFilterGreater.Leave, txtFilterDateTo.Leave, txtFilterDateFrom.Leave
        sender.backColor = Color.NavajoWhite : sender.forecolor = Color.Navy
    End Sub
    ''' <summary>
    ''' If IsDate rejects the entry, it is replaced by the To box's text and focus is pulled back,
    ''' so the From box can't be left holding a non-date. If the To box is not a date either, the
    ''' check fails again on the next leave.
    ''' </summary>
    Private Sub txtFilterDateFrom_Leave(sender As Object, e As EventArgs) Handles txtFilterDateFrom.Leave
        If IsDate(txtFilterDateFrom.Text) = False Then
            txtFilterDateFrom.Text = txtFilterDateTo.Text
            txtFilterDateFrom.Focus()
            Exit Sub
        End If
        sender.backColor = Color.NavajoWhite : sender.forecolor = Color.Navy
    End Sub
    ''' <summary>
    ''' Works like the From check: a To entry that is not a date is replaced by the From box's text,
    ''' and focus returns to the To box.
    ''' </summary>
    Private Sub txtFilterDateTo_Leave(sender As Object, e As EventArgs) Handles txtFilterDateTo.Leave
        If IsDate(txtFilterDateTo.Text) = False Then
            txtFilterDateTo.Text = txtFilterDateFrom.Text
            txtFilterDateTo.Focus()
            Exit Sub
        End If
        sender.backColor = Color.NavajoWhite : sender.forecolor = Color.Navy
    End Sub
#End Region
#Region "Filter"
    Private Sub txtFilter_KeyDown(sender As Object, e As KeyEventArgs) Handles txtFilterFor.KeyDown, txtFilterLess.KeyDown, txtFilterDoctorAddress.KeyDown, txtFilterDoctorRef.KeyDown, txtFilterPatientMobile.KeyDown, txtFilterPatientName.KeyDown, txtFilterDoctorName.KeyDown, txtFilterNoTo.KeyDown, txtFilterNoFrom.KeyDown, txtFilterPatientAddress.KeyDown, txtFilterGreater.KeyDown, txtFilterDateTo.KeyDown, txtFilterDateFrom.KeyDown
        ' Escape from any filter box closes the filter and shadow panels, re-enables the setting
        ' and search panels, refills the grid and returns focus to it.
        If e.KeyCode = Keys.Escape Then
            panelFilters.Visible = False
            panelShadow.Visible = False
            panelLabelSetting.Enabled = True
            panelSearch.Enabled = True
            ' job is cleared before DGV_Fill runs, so the refill sees the empty value.
            job = ""
            DGV_Fill()

            DGV.Enabled = True : DGV.Focus()
        End If

    End Sub
    Private Sub txtFilterFor_KeyDown(sender As Object, e As KeyEventArgs) Handles txtFilterFor.KeyDown
        Dim code As Integer
        ' The numeric key code is passed to ChangeTextForAll together with the allowed choices ALL
        ' and PENDING. Key code 13 is Enter, which moves on to the date range.
        code = CInt(e.KeyCode)
        ChangeTextForAll(Me, code, txtFilterFor, "ALL,PENDING")
        If code = 13 Then
            txtFilterDateFrom.Focus()
        End If
    End Sub
    Private Sub txtFilterDateFrom_KeyDown(sender As Object, e As KeyEventArgs) Handles txtFilterDateFrom.KeyDown
        ' Enter moves focus to the To date. Leaving this box also triggers its date check.
        If e.KeyCode = Keys.Enter Then
            txtFilterDateTo.Focus()
        End If
    End Sub
    Private Sub txtFilterDateTo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtFilterDateTo.KeyDown
        ' Enter moves focus from the To date to the first number-range box.
        If e.KeyCode = Keys.Enter Then
            txtFilterNoFrom.Focus()
        End If
    End Sub

#End Region
End Class
