' Builds an Excel ledger report from the rows of the form's DGV grid and either opens it in Excel,
' exports it to PDF, or saves it silently. The single function first picks a column layout from
' the company type, the meDate_Month mode and myStyle. It then writes a block of company and party
' header rows, a heading row, one row per selected grid row, and a totals row. Every cell is
' styled through FormatRow. Debit and credit totals are added up in the loop, while the closing
' balance comes from DGV_TOTAL. The function returns True only when every step, including the save
' or export, finishes without an exception.
Imports WelsaVel.Common
Imports WelsaVel.CoreAI
Imports CaldaTro
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Data.SqlClient
Imports System.Net.Mail
Partial Friend Class singleledgerform
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Open chooses the output: "excel" saves and shows the workbook, "pdf" exports the sheet, and
    ''' any other value saves the workbook and ends Excel processes. myProgress receives the
    ''' zero-based grid row index on every loop pass and is called without a null check, so callers
    ''' must supply one. Failures are shown in a message box and give a False result rather than
    ''' being rethrown.
    ''' </summary>
    Public Function ReportExport_FullPageLedgerMonthlyDaily(Open As String, myProgress As IProgress(Of Integer)) As Boolean
        Dim lastCol As Integer
        ' Starts as False so that any exception caught below leaves the caller with a failure
        ' result.
        ReportExport_FullPageLedgerMonthlyDaily = False
        Dim xlApp As New Excel.Application
        Dim xlWB As Excel.Workbook = Nothing
        Dim xlWS As Excel.Worksheet = Nothing
        Dim xRow As Integer = 1
        Dim xCol As Integer = 0
        Dim xTotalDebit As Double
        Dim xTotalCredit As Double
        Dim myfilename As String
        Dim Filenameforpdf As String
        Dim pdfFilePath As String
        ' The file name is the cleaned party name plus the current date and the time down to the
        ' second. Two exports of the same party in different seconds therefore get distinct names.
        myfilename = Trim(ReplaceSpecialChar(MyPartyName)) & "_" & Now.Date & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
        ' ExcelFilename is a form-level field, not a local, so the saved path stays visible to
        ' other code in the class after this call. The .xls name is fixed here, before any
        ' workbook exists.
        ExcelFilename = My.Application.Info.DirectoryPath & "\reports" & "\" & "LedgerMonthlyOrDaily" & "_" & myfilename & ".xls"
        ' Same base path as the workbook but with no extension; the PDF export below is given this
        ' path as is.
        pdfFilePath = My.Application.Info.DirectoryPath & "\reports" & "\" & "LedgerMonthlyOrDaily" & "_" & myfilename
        Filenameforpdf = ""
        Try
            Me.Cursor = Cursors.WaitCursor

            ' lastCol is the rightmost column used by the header rows. It starts at 7, becomes 8
            ' for a petrol pump company in ledger mode, and gains 1 more for the "new" style. For
            ' example, a petrol pump in ledger mode with the "new" style gives 7 → 8 → 9. This
            ' matches the count of heading cells written further down.
            lastCol = 7
            xlWB = xlApp.Workbooks.Add
            xlWS = xlWB.ActiveSheet


            xlWS.Columns("A").ColumnWidth = 10
            xlWS.Columns("B").ColumnWidth = 7

            ' The extra column C for vehicle numbers exists only for a petrol pump company when
            ' meDate_Month is neither "monthly" nor "daily". In that layout every later column
            ' shifts one to the right, which is why the widths below are set one letter further
            ' along.
            If InStr(CompanyModule.comptype, "PETROL PUMP") > 0 And meDate_Month <> "monthly" And meDate_Month <> "daily" Then
                xlWS.Columns("C").ColumnWidth = 20
                xlWS.Columns("D").ColumnWidth = 20
                xlWS.Columns("D").WrapText = True
                If myStyle = "new" Then
                    xlWS.Columns("E").ColumnWidth = 20
                    xlWS.Columns("E").WrapText = True
                    xlWS.Columns("F").ColumnWidth = 15
                    xlWS.Columns("G").ColumnWidth = 15
                    xlWS.Columns("H").ColumnWidth = 17
                Else
                    xlWS.Columns("E").ColumnWidth = 15
                    xlWS.Columns("F").ColumnWidth = 15
                    xlWS.Columns("G").ColumnWidth = 17
                End If
                ' Column C is added only in this branch, so the width of the last column (G or H)
                ' follows the same shift.
                lastCol = 8

            Else
                xlWS.Columns("C").ColumnWidth = 20
                xlWS.Columns("C").WrapText = True
                If myStyle = "new" Then
                    xlWS.Columns("D").ColumnWidth = 20
                    xlWS.Columns("D").WrapText = True
                    xlWS.Columns("E").ColumnWidth = 15
                    xlWS.Columns("F").ColumnWidth = 15
                    xlWS.Columns("G").ColumnWidth = 17
                Else
                    xlWS.Columns("D").ColumnWidth = 15
                    xlWS.Columns("E").ColumnWidth = 15
                    xlWS.Columns("F").ColumnWidth = 17
                End If

            End If
            ' The "new" style adds a Ledger Name column ahead of Narration in every mode, so
            ' lastCol grows by one whatever the company type.
            If myStyle = "new" Then
                lastCol = lastCol + 1
            End If
            xCol = 1
            xRow = 1
            ' Each header line puts its text in column B and passes lastCol to FormatRow with the
            ' Merge style, so the line is formatted across the full report width.
            xlWS.Cells(xRow, lastCol).MergeCells = True
            xlWS.Cells(xRow, 2).Value() = compname
            FormatRow(xRow, lastCol, xlWS, StyleExcel.Merge, StyleExcel.Ledger, Drawing.Color.Navy, Drawing.Color.White, 8)

            xRow = xRow + 1
            xlWS.Cells(xRow, lastCol).MergeCells = True
            xlWS.Cells(xRow, 2).Value() = companyadd
            FormatRow(xRow, lastCol, xlWS, StyleExcel.Merge, StyleExcel.Ledger, Drawing.Color.Navy, Drawing.Color.White, 2)

            xRow = xRow + 1
            xlWS.Cells(xRow, lastCol).MergeCells = True
            xlWS.Cells(xRow, 2).Value() = companyAdd1 & " " & companyAdd2
            FormatRow(xRow, lastCol, xlWS, StyleExcel.Merge, StyleExcel.Ledger, Drawing.Color.Navy, Drawing.Color.White, 2)
            xRow = xRow + 1
            xlWS.Cells(xRow, lastCol).MergeCells = True
            ' When the company has no GSTIN, the row is still written, as an empty line, so the
            ' rows below keep their positions.
            If CompanyModule.CompGSTno.Trim.Length > 0 Then
                xlWS.Cells(xRow, 2).Value() = "GSTIN : " & Trim(CompanyModule.CompGSTno)
            Else
                xlWS.Cells(xRow, 2).Value() = ""
            End If

            FormatRow(xRow, lastCol, xlWS, StyleExcel.Merge, StyleExcel.Ledger, Drawing.Color.Navy, Drawing.Color.White, 2)


            xRow = xRow + 1
            xlWS.Cells(xRow, lastCol).MergeCells = True
            xlWS.Cells(xRow, 2).Value() = MyPartyName
            FormatRow(xRow, lastCol, xlWS, StyleExcel.Merge, StyleExcel.Ledger, Drawing.Color.DarkGreen, Drawing.Color.White, 6)


            ' The myGene1 line is the only optional header row. When myGene1 is Nothing or empty,
            ' no row is added and every later row moves up by one.
            If myGene1 IsNot Nothing AndAlso myGene1.Length > 0 Then
                xRow = xRow + 1
                xlWS.Cells(xRow, lastCol).MergeCells = True
                xlWS.Cells(xRow, 2).Value() = myGene1
                FormatRow(xRow, lastCol, xlWS, StyleExcel.Merge, StyleExcel.Ledger, Drawing.Color.DarkGreen, Drawing.Color.White, 6)

            End If

            xRow = xRow + 1
            xlWS.Cells(xRow, lastCol).MergeCells = True
            xlWS.Cells(xRow, 2).Value() = MyPartyAdd
            FormatRow(xRow, lastCol, xlWS, StyleExcel.Merge, StyleExcel.Ledger, Drawing.Color.DarkGreen, Drawing.Color.White, 2)

            xRow = xRow + 1
            xlWS.Cells(xRow, lastCol).MergeCells = True
            xlWS.Cells(xRow, 2).Value() = MyPartyAdd2
            FormatRow(xRow, lastCol, xlWS, StyleExcel.Merge, StyleExcel.Ledger, Drawing.Color.DarkGreen, Drawing.Color.White, 2)

            xRow = xRow + 1
            xlWS.Cells(xRow, lastCol).MergeCells = True
            xlWS.Cells(xRow, 2).Value() = MyPartyCity
            FormatRow(xRow, lastCol, xlWS, StyleExcel.Merge, StyleExcel.Ledger, Drawing.Color.DarkGreen, Drawing.Color.White, 2)


            xRow = xRow + 1
            xlWS.Cells(xRow, lastCol).MergeCells = True
            ' The party GST line is filled only when the company's own GSTIN is set, not when the
            ' party's is. With a blank company GSTIN the row stays empty even if myPartyGSTIN has
            ' a value.
            If CompanyModule.CompGSTno.Trim.Length > 0 Then
                xlWS.Cells(xRow, 2).Value() = myPartyGSTHead & " : " & Trim(myPartyGSTIN)
            Else

                xlWS.Cells(xRow, 2).Value() = ""
            End If
            FormatRow(xRow, lastCol, xlWS, StyleExcel.Merge, StyleExcel.Ledger, Drawing.Color.DarkGreen, Drawing.Color.White, 2)


            xRow = xRow + 1
            xlWS.Cells(xRow, lastCol).MergeCells = True
            xlWS.Cells(xRow, 2).Value() = "Ledger From " & myFromDate & " To " & myToDate
            FormatRow(xRow, lastCol, xlWS, StyleExcel.Merge, StyleExcel.Ledger, Drawing.Color.Navy, Drawing.Color.White, 2)

            ' xCol is 1 at this point, so this range covers only column A. AutoFit replaces the
            ' width of 10 set at the start.
            xlWS.Range(xlWS.Cells(xRow, xCol), xlWS.Cells(xRow, 1)).EntireColumn.AutoFit()


            xCol = 0
            xRow = xRow + 1
            xCol = xCol + 1
            ' The heading row starts here. Its cells are laid out in the same order as the data
            ' rows written in the loop below, so any change to one must be matched in the other.
            xlWS.Cells(xRow, xCol).Value() = "   Date   "
            FormatRow(xRow, xCol, xlWS, StyleExcel.TopHeading, StyleExcel.Ledger, Drawing.Color.Blue, Drawing.Color.WhiteSmoke, 4)

            xCol = xCol + 1
            ' In "monthly" or "daily" mode the Type heading is left blank but still styled. The
            ' data rows still write colType into this column.
            If meDate_Month <> "monthly" And meDate_Month <> "daily" Then
                xlWS.Cells(xRow, xCol).Value() = " Type "
            End If
            FormatRow(xRow, xCol, xlWS, StyleExcel.TopHeading, StyleExcel.Ledger, Drawing.Color.Blue, Drawing.Color.WhiteSmoke, 4)

            ' Column 3 onward holds the descriptive headings. A petrol pump in ledger mode gets
            ' VEH.NO. then Narration, or Ledger Name and Narration under the "new" style. Other
            ' companies start directly with Narration, or with Ledger Name and Narration.
            xCol = xCol + 1
            If meDate_Month <> "monthly" And meDate_Month <> "daily" Then
                If InStr(CompanyModule.comptype, "PETROL PUMP") > 0 Then
                    xlWS.Cells(xRow, xCol).Value() = "VEH.NO.           "
                    FormatRow(xRow, xCol, xlWS, StyleExcel.TopHeading, StyleExcel.SubHeading, Drawing.Color.Blue, Drawing.Color.WhiteSmoke, 4)
                    If myStyle = "new" Then
                        xCol = xCol + 1
                        xlWS.Cells(xRow, xCol).Value() = "Ledger Name                "
                        FormatRow(xRow, xCol, xlWS, StyleExcel.TopHeading, StyleExcel.SubHeading, Drawing.Color.Blue, Drawing.Color.WhiteSmoke, 4)
                        xCol = xCol + 1
                        xlWS.Cells(xRow, xCol).Value() = "Narration                  "
                        FormatRow(xRow, xCol, xlWS, StyleExcel.TopHeading, StyleExcel.SubHeading, Drawing.Color.Blue, Drawing.Color.WhiteSmoke, 4)
                    Else
                        xCol = xCol + 1
                        xlWS.Cells(xRow, xCol).Value() = "Narration                  "
                        FormatRow(xRow, xCol, xlWS, StyleExcel.TopHeading, StyleExcel.SubHeading, Drawing.Color.Blue, Drawing.Color.WhiteSmoke, 4)
                    End If
                Else
                    If myStyle = "new" Then
                        xlWS.Cells(xRow, xCol).Value() = "Ledger Name                "
                        FormatRow(xRow, xCol, xlWS, StyleExcel.TopHeading, StyleExcel.SubHeading, Drawing.Color.Blue, Drawing.Color.WhiteSmoke, 4)
                        xCol = xCol + 1
                        xlWS.Cells(xRow, xCol).Value() = "Narration                  "
                        FormatRow(xRow, xCol, xlWS, StyleExcel.TopHeading, StyleExcel.SubHeading, Drawing.Color.Blue, Drawing.Color.WhiteSmoke, 4)
                    Else
                        xlWS.Cells(xRow, xCol).Value() = "Narration                  "
                        FormatRow(xRow, xCol, xlWS, StyleExcel.TopHeading, StyleExcel.SubHeading, Drawing.Color.Blue, Drawing.Color.WhiteSmoke, 4)
                    End If
                End If
            Else
                ' In monthly or daily mode the descriptive headings are blank cells: two under the
                ' "new" style and one otherwise. This keeps Debit in the same column the data rows
                ' use.
                If myStyle = "new" Then
                    FormatRow(xRow, xCol, xlWS, StyleExcel.TopHeading, StyleExcel.SubHeading, Drawing.Color.Blue, Drawing.Color.WhiteSmoke, 4)
                    xCol = xCol + 1
                End If
                xlWS.Cells(xRow, xCol).Value() = ""
                FormatRow(xRow, xCol, xlWS, StyleExcel.TopHeading, StyleExcel.SubHeading, Drawing.Color.Blue, Drawing.Color.WhiteSmoke, 4)
            End If

            ' The last four headings are always Debit, Credit, Monthly and Balance, which brings
            ' the heading count up to lastCol.
            xCol = xCol + 1
            xlWS.Cells(xRow, xCol).Value() = "     Debit"
            FormatRow(xRow, xCol, xlWS, StyleExcel.TopHeading, StyleExcel.TopHeading, Drawing.Color.Blue, Drawing.Color.WhiteSmoke, 4)

            xCol = xCol + 1
            xlWS.Cells(xRow, xCol).Value() = "    Credit"
            FormatRow(xRow, xCol, xlWS, StyleExcel.TopHeading, StyleExcel.TopHeading, Drawing.Color.Blue, Drawing.Color.WhiteSmoke, 4)


            xCol = xCol + 1
            xlWS.Cells(xRow, xCol).Value() = "   Monthly"
            FormatRow(xRow, xCol, xlWS, StyleExcel.TopHeading, StyleExcel.TopHeading, Drawing.Color.Blue, Drawing.Color.WhiteSmoke, 4)

            xCol = xCol + 1
            xlWS.Cells(xRow, xCol).Value() = "   Balance"
            FormatRow(xRow, xCol, xlWS, StyleExcel.TopHeading, StyleExcel.TopHeading, Drawing.Color.Blue, Drawing.Color.WhiteSmoke, 4)


            ' Every grid row is visited. Which of them are exported depends on txtStar.Text,
            ' checked next.
            For i = 0 To DGV.Rows.Count - 1
                ' With txtStar "No" only visible grid rows are exported, and with "Yes" hidden
                ' rows are included as well. Any other text exports no rows, and the totals stay
                ' at zero.
                If (DGV.Rows(i).Visible = True And txtStar.Text = "No") Or (txtStar.Text = "Yes") Then
                    xRow = xRow + 1

                    xCol = 0
                    xCol = xCol + 1
                    ' The "@" text format is set before the value is written, so Excel keeps
                    ' dates, types and names exactly as shown in the grid instead of converting
                    ' them.
                    xlWS.Cells(xRow, xCol).NumberFormat = "@"
                    xlWS.Cells(xRow, xCol).Value() = DGV("colDate", i).Value
                    FormatRow(xRow, xCol, xlWS, StyleExcel.SubHeading, StyleExcel.Ledger, Drawing.Color.Black, Drawing.Color.White, 0)

                    xCol = xCol + 1
                    xlWS.Cells(xRow, xCol).NumberFormat = "@"
                    xlWS.Cells(xRow, xCol).Value() = DGV("colType", i).Value
                    FormatRow(xRow, xCol, xlWS, StyleExcel.SubHeading, StyleExcel.Ledger, Drawing.Color.Black, Drawing.Color.White, 0)

                    ' This condition matches the one used for the column widths and headings, so
                    ' the vehicle column colGene1 appears only when its heading does.
                    If InStr(CompanyModule.comptype, "PETROL PUMP") > 0 And meDate_Month <> "monthly" And meDate_Month <> "daily" Then
                        xCol = xCol + 1
                        xlWS.Cells(xRow, xCol).NumberFormat = "@"
                        xlWS.Cells(xRow, xCol).Value() = DGV("colGene1", i).Value
                        FormatRow(xRow, xCol, xlWS, StyleExcel.SubHeading, StyleExcel.SubHeading, Drawing.Color.Black, Drawing.Color.White, 0)
                    End If

                    ' Under the "new" style colPname1 fills the Ledger Name column before colName
                    ' fills Narration. Otherwise colName alone fills Narration.
                    If myStyle = "new" Then
                        xCol = xCol + 1
                        xlWS.Cells(xRow, xCol).NumberFormat = "@"
                        xlWS.Cells(xRow, xCol).Value() = DGV("colPname1", i).Value
                        FormatRow(xRow, xCol, xlWS, StyleExcel.SubHeading, StyleExcel.SubHeading, Drawing.Color.Black, Drawing.Color.White, 0)
                        xCol = xCol + 1
                        xlWS.Cells(xRow, xCol).NumberFormat = "@"
                        xlWS.Cells(xRow, xCol).Value() = DGV("colName", i).Value
                        FormatRow(xRow, xCol, xlWS, StyleExcel.SubHeading, StyleExcel.SubHeading, Drawing.Color.Black, Drawing.Color.White, 0)
                    Else
                        xCol = xCol + 1
                        xlWS.Cells(xRow, xCol).NumberFormat = "@"
                        xlWS.Cells(xRow, xCol).Value() = DGV("colName", i).Value
                        FormatRow(xRow, xCol, xlWS, StyleExcel.SubHeading, StyleExcel.SubHeading, Drawing.Color.Black, Drawing.Color.White, 0)
                    End If
                    ' Opening rows ("Opng") leave Debit, Credit and Monthly empty and show only
                    ' the balance. Other rows have their thousands separators stripped and a
                    ' two-decimal number format applied.
                    If (DGV("colType", i).Value <> "Opng") Then
                        xCol = xCol + 1
                        xlWS.Cells(xRow, xCol).NumberFormat = "#.00"
                        xlWS.Cells(xRow, xCol).Value() = Replace(DGV("colDebit", i).Value, ",", "")
                        FormatRow(xRow, xCol, xlWS, StyleExcel.SubHeading, StyleExcel.TopHeading, Drawing.Color.Black, Drawing.Color.White, 0)


                        xCol = xCol + 1
                        xlWS.Cells(xRow, xCol).NumberFormat = "#.00"
                        xlWS.Cells(xRow, xCol).Value() = Replace(DGV("colCredit", i).Value, ",", "")
                        FormatRow(xRow, xCol, xlWS, StyleExcel.SubHeading, StyleExcel.TopHeading, Drawing.Color.Black, Drawing.Color.White, 0)

                        xCol = xCol + 1
                        xlWS.Cells(xRow, xCol).NumberFormat = "#.00"
                        xlWS.Cells(xRow, xCol).Value() = Replace(DGV("colMonthly", i).Value, ",", "")
                        FormatRow(xRow, xCol, xlWS, StyleExcel.SubHeading, StyleExcel.TopHeading, Drawing.Color.Black, Drawing.Color.White, 0)


                    Else
                        ' Skips the three amount columns so the balance lands in the same column
                        ' as on other rows.
                        xCol = xCol + 3
                    End If
                    ' The balance text is written with commas removed but under the text format,
                    ' so it stays a string in the sheet.
                    xCol = xCol + 1
                    xlWS.Cells(xRow, xCol).NumberFormat = "@"
                    xlWS.Cells(xRow, xCol).Value() = Replace(DGV("colbaltype", i).Value, ",", "")
                    FormatRow(xRow, xCol, xlWS, StyleExcel.SubHeading, StyleExcel.TopHeading, Drawing.Color.Black, Drawing.Color.White, 0)

                    ' Rows shown as "-" and opening rows are left out of the totals. Val parses
                    ' the text after removing commas, so "1,250.50" adds 1250.5.
                    If DGV("colDebit", i).Value <> "-" And DGV("colType", i).Value <> "Opng" Then
                        xTotalDebit = xTotalDebit + Val(Replace(DGV("colDebit", i).Value, ",", ""))
                    End If

                    If DGV("colCredit", i).Value <> "-" And DGV("colType", i).Value <> "Opng" Then
                        xTotalCredit = xTotalCredit + Val(Replace(DGV("colCredit", i).Value, ",", ""))
                    End If
                End If
                ' Called for every index, including rows that were skipped, so the progress value
                ' runs from 0 to the grid row count minus one.
                myProgress.Report(i)
            Next
            ' The totals row repeats the column layout of the data rows. The leading cells are
            ' styled here so that the label and amounts fall in the same columns.
            xCol = 0
            xRow = xRow + 1
            xCol = xCol + 1
            FormatRow(xRow, xCol, xlWS, StyleExcel.TopHeading, StyleExcel.SubHeading, Drawing.Color.Blue, Drawing.Color.WhiteSmoke, 4)
            xCol = xCol + 1
            FormatRow(xRow, xCol, xlWS, StyleExcel.TopHeading, StyleExcel.Ledger, Drawing.Color.Blue, Drawing.Color.WhiteSmoke, 4)
            ' The vehicle column cell is styled only in the layout that has that column.
            If InStr(CompanyModule.comptype, "PETROL PUMP") > 0 And meDate_Month <> "monthly" And meDate_Month <> "daily" Then
                xCol = xCol + 1
                FormatRow(xRow, xCol, xlWS, StyleExcel.TopHeading, StyleExcel.SubHeading, Drawing.Color.Blue, Drawing.Color.WhiteSmoke, 4)
            End If
            If myStyle = "new" Then
                xCol = xCol + 1
                FormatRow(xRow, xCol, xlWS, StyleExcel.TopHeading, StyleExcel.SubHeading, Drawing.Color.Blue, Drawing.Color.WhiteSmoke, 4)
                xCol = xCol + 1
                FormatRow(xRow, xCol, xlWS, StyleExcel.TopHeading, StyleExcel.SubHeading, Drawing.Color.Blue, Drawing.Color.WhiteSmoke, 4)

            Else
                xCol = xCol + 1
                FormatRow(xRow, xCol, xlWS, StyleExcel.TopHeading, StyleExcel.SubHeading, Drawing.Color.Blue, Drawing.Color.WhiteSmoke, 4)
            End If
            ' xCol now points at the last descriptive column, so myOpeningText sits just left of
            ' the Debit total.
            xlWS.Cells(xRow, xCol).Value() = myOpeningText

            xCol = xCol + 1
            ' A total of zero or less is shown as "-" instead of a number. The two-decimal format
            ' is applied only to a real total.
            If Val(xTotalDebit) > 0 Then
                xlWS.Cells(xRow, xCol).Value() = xTotalDebit
                xlWS.Cells(xRow, xCol).NumberFormat = "#.00"
            Else
                xlWS.Cells(xRow, xCol).Value() = "-"
            End If
            FormatRow(xRow, xCol, xlWS, StyleExcel.TopHeading, StyleExcel.TopHeading, Drawing.Color.Blue, Drawing.Color.WhiteSmoke, 2)

            xCol = xCol + 1
            If Val(xTotalCredit) > 0 Then
                xlWS.Cells(xRow, xCol).Value() = xTotalCredit
                xlWS.Cells(xRow, xCol).NumberFormat = "#.00"
            Else
                xlWS.Cells(xRow, xCol).Value() = "-"
            End If
            FormatRow(xRow, xCol, xlWS, StyleExcel.TopHeading, StyleExcel.TopHeading, Drawing.Color.Blue, Drawing.Color.WhiteSmoke, 2)

            ' The Monthly column of the totals row is styled but left empty.
            xCol = xCol + 1
            FormatRow(xRow, xCol, xlWS, StyleExcel.TopHeading, StyleExcel.TopHeading, Drawing.Color.Blue, Drawing.Color.WhiteSmoke, 2)


            xCol = xCol + 1
            ' The closing balance is read from the fourth row (index 3) of DGV_TOTAL, not computed
            ' from the exported rows. That grid must therefore have at least four rows.
            xlWS.Cells(xRow, xCol).Value() = DGV_TOTAL.Rows(3).Cells("colTotValue").Value
            FormatRow(xRow, xCol, xlWS, StyleExcel.TopHeading, StyleExcel.TopHeading, Drawing.Color.Blue, Drawing.Color.WhiteSmoke, 2)


            ' Open is compared case-sensitively, so "Excel" or "PDF" falls through to the silent
            ' save branch.
            If Open = "excel" Then
                xlWB.SaveAs(ExcelFilename)
                xlApp.Visible = True
            ElseIf Open = "pdf" Then
                ' Exports only the active sheet at minimum quality, covering pages 1 through 10,
                ' and asks Excel to open the PDF once it is published.
                xlWS.ExportAsFixedFormat(Excel.XlFixedFormatType.xlTypePDF, pdfFilePath, Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)
            Else
                ' The workbook is saved, and then every running process named EXCEL is ended, not
                ' only the instance created in this function.
                xlWB.SaveAs(ExcelFilename)
                For Each PROC As Process In Process.GetProcesses
                    If PROC.ProcessName = "EXCEL" Then
                        PROC.Kill()
                    End If
                Next
            End If
            ' The COM references are handed to releaseObject only on the success path. The catch
            ' block quits Excel instead.
            releaseObject(xlApp)
            releaseObject(xlWB)
            releaseObject(xlWS)

            ' Reached only after the save or export above has returned.
            ReportExport_FullPageLedgerMonthlyDaily = True
        Catch ex As Exception
            ' Shows the full exception text, then makes a best-effort attempt to close the
            ' workbook without saving and quit Excel. Any error during that cleanup is swallowed
            ' so the original failure is the one reported.
            MsgBox(ex.ToString)
            Try
                If xlWB IsNot Nothing Then xlWB.Close(False)
                xlApp.Quit()
            Catch
            End Try
        Finally
            ' Runs on both success and failure. It clears the local references and always restores
            ' the normal cursor that was set at the start.
            xlApp = Nothing
            xlWB = Nothing
            xlWS = Nothing
            xCol = 0
            xRow = 0
            Me.Cursor = Cursors.Default
        End Try
    End Function
End Class
