' Builds register reports from the form's grids: ReportExport_Ledger copies the DGV rows into a
' new Excel sheet, and Report prints or previews DGVN through a PrintDocument or hands the "excel"
' case to ReportExport_TaxRegister. The View, Print and Excel button handlers share one sequence:
' hide the print-choice panels, show the wait overlay, run the report synchronously, then close
' the overlay and re-enable the grid and main panel. Escape on any print-choice button routes to
' the Cancel handler. Report resets the page and row counters on every call.
Imports WelsaVel.DBModule
Imports Excel = Microsoft.Office.Interop.Excel
Partial Friend Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Open chooses the output: "excel" saves the workbook and shows Excel, "pdf" exports the
    ''' sheet, and any other value leaves the workbook unsaved and ends every process named EXCEL.
    ''' </summary>
    Public Sub ReportExport_Ledger(ByVal Open As String)

        Dim xlApp = CreateObject("Excel.Application")
        Dim xlWorkBook As Excel.Workbook = Nothing
        Dim xlWorkSheet As Excel.Worksheet = Nothing
        Dim INT As Integer = Nothing
        Dim J As Integer = 1
        Dim ro As Integer = 0


        ' Starts at 0 and becomes the first free number in the register_<n>.xls series.
        Dim mFileName As Integer

        ' The outer loop runs exactly once, so the folder is scanned a single time.
        For ro = 0 To 0
            For Each fn In My.Computer.FileSystem.GetFiles(My.Application.Info.DirectoryPath & "\reports", FileIO.SearchOption.SearchAllSubDirectories, {meLoadAs & "register_" & "*.xls"})
                ' Only an exact, case-insensitive match on the top reports folder path advances
                ' the counter. If register_0.xls and register_1.xls are listed in that order,
                ' mFileName goes 0 to 1 to 2, giving register_2.xls.
                If Trim(UCase(fn)) = UCase(My.Application.Info.DirectoryPath & "\REPORTS\" & meLoadAs & "register_" & mFileName & ".XLS") Then
                    mFileName += 1
                End If
            Next
        Next

        Dim f As String = My.Application.Info.DirectoryPath & "\reports\" & meLoadAs & "register_" & mFileName & ".xls"
        ' Same path without an extension, used as the PDF target.
        Dim f1 As String = My.Application.Info.DirectoryPath & "\reports\" & meLoadAs & "register_" & mFileName

        Dim mStr As String = String.Empty

        Try

            xlWorkBook = xlApp.Workbooks.Add()
            xlWorkSheet = xlWorkBook.ActiveSheet()
            ' Excel sheet names allow at most 31 characters, so meLoadAs is cut to 30.
            xlWorkSheet.Name = Strings.Left(meLoadAs, 30)


            ' Rows 1 to 5 are the title block: company name, two address lines, the report title
            ' and a blank spacer. Each row is merged and styled across four columns by FormatRow.
            INT = 1
            J = 1
            xlWorkSheet.Cells(J, 4).MergeCells = True
            xlWorkSheet.Cells(J, 2).Value = CompanyModule.compname
            Call FormatRow(J, 4, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 8)

            J = J + 1
            xlWorkSheet.Cells(J, 4).MergeCells = True
            xlWorkSheet.Cells(J, 2).Value = CompanyModule.companyadd
            Call FormatRow(J, 4, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            J = J + 1
            xlWorkSheet.Cells(J, 4).MergeCells = True
            xlWorkSheet.Cells(J, 2).Value = CompanyModule.companyAdd1 & " " & CompanyModule.companyAdd2
            Call FormatRow(J, 4, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            J = J + 1
            xlWorkSheet.Cells(J, 4).MergeCells = True
            ' ToUpper binds to the literal before the concatenation, so only " LEDGER WISE" is
            ' upper-cased, following the proper-cased meLoadAs.
            xlWorkSheet.Cells(J, 2).Value = StrConv(meLoadAs, VbStrConv.ProperCase) & " Ledger Wise".ToUpper
            Call FormatRow(J, 4, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            ' INT is 1 here, so this range is just column A of the current row, and its whole
            ' column is auto-fitted.
            xlWorkSheet.Range(xlWorkSheet.Cells(J, INT), xlWorkSheet.Cells(J, 1)).EntireColumn.AutoFit()

            J = J + 1
            xlWorkSheet.Cells(J, 4).MergeCells = True
            xlWorkSheet.Cells(J, 2).Value = ""
            Call FormatRow(J, 4, xlWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            xlWorkSheet.Range(xlWorkSheet.Cells(J, INT), xlWorkSheet.Cells(J, 1)).EntireColumn.AutoFit()


            '-----------------------------------NEW HEADER LEVEL
            INT = 0
            ' Row 6 holds the four column titles. Each later row fills columns 1 to 4 by stepping
            ' INT up from 0.
            J = J + 1
            INT = INT + 1
            xlWorkSheet.Cells(J, INT).Value() = "Particular"
            Call FormatRow(J, INT, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            INT = INT + 1 '1
            xlWorkSheet.Cells(J, INT).Value() = "Debit"
            Call FormatRow(J, INT, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            INT = INT + 1 '2
            xlWorkSheet.Cells(J, INT).Value() = "Credit"
            Call FormatRow(J, INT, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            INT = INT + 1 '3
            xlWorkSheet.Cells(J, INT).Value() = "Balance"
            Call FormatRow(J, INT, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            ' One sheet row per DGV row, read by the grid column names NAME, debit, credit and
            ' balance.
            For i = 0 To DGV.Rows.Count - 1
                J = J + 1
                INT = 0

                INT = INT + 1
                xlWorkSheet.Cells(J, INT).NumberFormat = "@"
                xlWorkSheet.Cells(J, INT).Value() = DGV.Item("NAME", i).Value
                Call FormatRow(J, INT, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)

                INT = INT + 1 '1
                ' Debit and credit get a two-decimal numeric format. The name and balance are
                ' written under the text format "@", so they keep the grid's value as displayed.
                xlWorkSheet.Cells(J, INT).NumberFormat = "#.00"
                xlWorkSheet.Cells(J, INT).Value() = DGV.Item("debit", i).Value
                Call FormatRow(J, INT, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                INT = INT + 1 '2
                xlWorkSheet.Cells(J, INT).NumberFormat = "#.00"
                xlWorkSheet.Cells(J, INT).Value() = DGV.Item("credit", i).Value
                Call FormatRow(J, INT, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                INT = INT + 1 '3
                xlWorkSheet.Cells(J, INT).NumberFormat = "@"
                xlWorkSheet.Cells(J, INT).Value() = DGV.Item("balance", i).Value
                Call FormatRow(J, INT, xlWorkSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

            Next

            '--------------------------------------Below Part--Total Amount-----------------------------------------
            INT = 0
            ' The totals row takes the form's total labels as they are. The "#.00" format only
            ' affects them if Excel reads the text as a number.
            J = J + 1
            INT = INT + 1
            xlWorkSheet.Cells(J, INT).Value() = "Totals"
            Call FormatRow(J, INT, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            INT = INT + 1 '1
            xlWorkSheet.Cells(J, INT).Value() = lblTotDebit.Text
            xlWorkSheet.Cells(J, INT).NumberFormat = "#.00"
            Call FormatRow(J, INT, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            INT = INT + 1 '2
            xlWorkSheet.Cells(J, INT).Value() = lblTotCredit.Text
            xlWorkSheet.Cells(J, INT).NumberFormat = "#.00"
            Call FormatRow(J, INT, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            INT = INT + 1 '3
            xlWorkSheet.Cells(J, INT).Value() = lblTotMonth.Text
            xlWorkSheet.Cells(J, INT).NumberFormat = "#.00"
            Call FormatRow(J, INT, xlWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            xlWorkSheet.Columns.AutoFit()
            ' Leaves two empty rows between the totals and the footer line.
            J = J + 3
            INT = 0

            INT = INT + 1
            xlWorkSheet.Cells(J, 6).MergeCells = True
            xlWorkSheet.Cells(J, 6).FONT.Name = "Courier New"
            xlWorkSheet.Cells(J, 6).Value = "Our software: Waves 01234567890"
            Call FormatRow_Merge(J, 1, xlWorkSheet, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 0, 6)

            If Open = "excel" Then
                xlWorkBook.SaveAs(f)
                xlApp.Visible = True
            ElseIf Open = "pdf" Then
                ' Exports pages 1 to 10 only, at minimum quality, including document properties,
                ' ignoring print areas, and opens the file after publishing.
                xlWorkSheet.ExportAsFixedFormat(Excel.XlFixedFormatType.xlTypePDF, f1, Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)
            Else

                Dim server() As Process = Process.GetProcesses
                Dim i As Integer
                For i = 0 To server.Length - 1
                    Dim p As Process = server(i)
                    If p.ProcessName = "EXCEL" Then
                        p.Kill()
                    End If
                Next

            End If
            ' Runs only when the output step succeeds. On an exception the error text is shown,
            ' and Finally just clears the local references.
            releaseObject(xlApp)
            releaseObject(xlWorkBook)
            releaseObject(xlWorkSheet)
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            xlApp = Nothing
            xlWorkBook = Nothing
            xlWorkSheet = Nothing
            INT = Nothing
            J = Nothing
        End Try

    End Sub
    ''' <summary>
    ''' One handler for View, Print and Cancel, so Escape on any of them behaves like Cancel.
    ''' </summary>
    Private Sub btnViewAll_KeyDown(sender As Object, e As KeyEventArgs) Handles btnView.KeyDown, btnPrint.KeyDown, btnCan.KeyDown
        If e.KeyCode = Keys.Escape Then
            Call btnCan_Click(btnCan, New EventArgs)
        End If
    End Sub
    Private Sub btnView_Click(sender As Object, e As EventArgs) Handles btnView.Click
        ' The choice panels are hidden and repainted before the overlay appears, because Report
        ' runs on the UI thread and blocks further painting until it returns.
        panelPrint.Visible = False
        panelShadow.Visible = False
        Me.Refresh()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Generating Report"
        pleasewaitform.Refresh()
        WaitShadow.Refresh()
        Me.Refresh()
        Report("view")
        pleasewaitform.Close()
        WaitShadow.Close()
        DGVN.Enabled = True
        panelMain.Enabled = True
        ' Focus goes back to DGV here, while Print and Excel return it to DGVN.
        DGV.Focus()
    End Sub
    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        panelPrint.Visible = False
        panelShadow.Visible = False
        Me.Refresh()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Generating Report"
        pleasewaitform.Refresh()
        WaitShadow.Refresh()
        Me.Refresh()
        Report("print")
        pleasewaitform.Close()
        WaitShadow.Close()
        DGVN.Enabled = True
        panelMain.Enabled = True
        DGVN.Focus()
    End Sub
    Private Sub btnExcel_Click(sender As Object, e As EventArgs) Handles btnExcel.Click
        panelPrint.Visible = False
        panelShadow.Visible = False
        Me.Refresh()

        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Generating Report"
        pleasewaitform.Refresh()
        WaitShadow.Refresh()

        Me.Refresh()
        ' A meAs of "gstr1" uses its own export routine instead of Report.
        If meAs = "gstr1" Then
            gstr1_NEW_Export("excel")
        Else
            Report("excel")
        End If
        pleasewaitform.Close()
        WaitShadow.Close()

        DGVN.Enabled = True
        panelMain.Enabled = True
        DGVN.Focus()


    End Sub


    ''' <summary>
    ''' Closes the print-choice panels without producing output and re-enables DGVN. panelMain is
    ''' left as it is.
    ''' </summary>
    Private Sub btnCan_Click(sender As Object, e As EventArgs) Handles btnCan.Click
        panelPrint.Visible = False
        panelShadow.Visible = False
        DGVN.Enabled = True
        DGVN.Focus()
    End Sub

    Public Sub Report(ByVal pp As String)
        Dim PrintRpt As New Drawing.Printing.PrintDocument
        Dim fName As String = String.Empty
        ' report_Register draws each page when PrintRpt prints or is previewed.
        AddHandler PrintRpt.PrintPage, AddressOf report_Register
        RowPerPage = 45
        ' CInt rounds to the nearest integer, so a partial last page can be dropped; the next line
        ' adds it back. For 100 rows, 100/45 = 2.22 rounds to 2, and 2*45 = 90 < 100 gives 3
        ' pages.
        TotalPage = CInt(DGVN.Rows.Count / RowPerPage)
        If TotalPage * RowPerPage < DGVN.Rows.Count Then TotalPage += 1
        ' Totals and the row and page position are reset on every call, so a repeated preview or
        ' print starts again from row 1, page 1.
        totCash = 0 : totCr = 0
        curRow = 1 : curPage = 1
        If DGVN.Rows.Count > 0 Then
            If pp = "view" Then
                ' The form stays disabled while the preview form is open; the preview receives
                ' this form and DGVN through FromForm and FromFormFocus.
                Me.Enabled = False
                PrintPriviewForm.totalPage = TotalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGVN
                PrintPriviewForm.PrintPreviewControl1.Document = PrintRpt
            ElseIf pp = "print" Then
                PrintRpt.Print()
            ElseIf pp = "excel" Then

                ' The "excel" choice goes to ReportExport_TaxRegister, not to ReportExport_Ledger
                ' above.
                ReportExport_TaxRegister(pp)
            End If
        Else
            ' An empty DGVN produces only this message; nothing is previewed, printed or exported.
            MsgBox("No record found")
        End If
    End Sub

End Class
