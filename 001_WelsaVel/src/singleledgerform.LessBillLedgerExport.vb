' Builds an Excel report of the party ledger with separate "less" debit and credit columns next to
' the normal debit and credit, reading every row from the DGV grid and the closing balance from
' DGV_TOTAL. The method writes a company and party header block, a heading row, one sheet row per
' chosen grid row and a totals row, and then saves, shows, exports to PDF or closes Excel
' depending on the Open argument. The layout depends on shared form state: comptype containing
' "PETROL PUMP" adds a vehicle-number column, and myStyle = "new" adds a ledger-name column.
' FormatRow does all cell styling, and releaseObject frees the interop objects after a successful
' run.
Partial Class singleledgerform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only when the whole export finishes. On any exception it shows the error,
    ''' closes the workbook without saving, quits Excel and returns False. Open chooses the ending:
    ''' "excel", "pdf" or any other value. myProgress receives the zero-based grid row index once
    ''' per grid row, whether or not that row is written.
    ''' </summary>
    Public Function ReportExport_LessBillLedger(Open As String, myProgress As IProgress(Of Integer)) As Boolean
        ReportExport_LessBillLedger = False
        Dim oxcl As New Microsoft.Office.Interop.Excel.Application
        Dim owb As Microsoft.Office.Interop.Excel.Workbook
        Dim osheet As Microsoft.Office.Interop.Excel.Worksheet
        Dim columncount As Integer = 0
        Dim rowcount As Integer = 1
        Dim StartUpPosition As Integer
        Dim BlankRow As Integer = 0
        Dim iRow As Integer = 0
        ' The file name joins the cleaned party name with the current date and time parts, so
        ' repeated exports within the same day get different names, down to the second.
        Dim fnam As String = Trim(ReplaceSpecialChar(MyPartyName)) & "_" & Now.Date & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
        ExcelFilename = My.Application.Info.DirectoryPath + "\reports\LedgerLessBill_" + fnam + ".xls"
        ' Fname has no extension and is used only as the PDF target. ExcelFilename is the target
        ' for both Excel save paths.
        Dim Fname As String = My.Application.Info.DirectoryPath + "\reports\Ledger_" + fnam
        Dim FDate1 As String = ""
        Dim Dr As DataRow
        ' TotalDebit and TotalCredit add up the normal Debit and Credit columns. The "ber" pair
        ' adds up the Less Debit and Less Credit columns. All four skip opening rows and "-"
        ' cells.
        Dim TotalDebit As Double
        Dim TotalCredit As Double
        Dim TotalDebitber As Double
        Dim TotalCreditber As Double
        Try
            Cursor = Cursors.WaitCursor

            ' StartUpPosition ends up equal to the number of table columns and is the width passed
            ' to FormatRow for the merged header rows. Example: a petrol pump in the new style
            ' gives 7 + 1 + 2 = 10, which is Date, Type, Veh.No, Ledger Name, Narration, the four
            ' amount columns and Balance. A non-petrol company in the old style gives 6 + 2 = 8.
            StartUpPosition = 6
            owb = oxcl.Workbooks.Add
            osheet = owb.ActiveSheet
            osheet.Columns("A").ColumnWidth = 10
            osheet.Columns("B").ColumnWidth = 7
            ' Column widths follow the same layout as the data rows. A petrol pump shifts every
            ' later column one place right, and the new style shifts them one more, so the widest
            ' text columns are the narration and ledger-name columns in each layout.
            If InStr(comptype, "PETROL PUMP") > 0 Then
                osheet.Columns("C").ColumnWidth = 20
                osheet.Columns("D").ColumnWidth = 20
                osheet.Columns("D").WrapText = True
                If myStyle = "new" Then
                    osheet.Columns("E").ColumnWidth = 20
                    osheet.Columns("E").WrapText = True
                    osheet.Columns("F").ColumnWidth = 15
                    osheet.Columns("G").ColumnWidth = 15
                    osheet.Columns("H").ColumnWidth = 15
                    osheet.Columns("I").ColumnWidth = 15
                    osheet.Columns("J").ColumnWidth = 17
                Else
                    osheet.Columns("E").ColumnWidth = 15
                    osheet.Columns("F").ColumnWidth = 15
                    osheet.Columns("G").ColumnWidth = 15
                    osheet.Columns("H").ColumnWidth = 15
                    osheet.Columns("I").ColumnWidth = 17
                End If

                StartUpPosition = 7
            Else
                osheet.Columns("C").ColumnWidth = 20
                osheet.Columns("C").WrapText = True
                If myStyle = "new" Then
                    osheet.Columns("D").ColumnWidth = 20
                    osheet.Columns("D").WrapText = True
                    osheet.Columns("E").ColumnWidth = 15
                    osheet.Columns("F").ColumnWidth = 15
                    osheet.Columns("G").ColumnWidth = 15
                    osheet.Columns("H").ColumnWidth = 15
                    osheet.Columns("I").ColumnWidth = 17
                Else
                    osheet.Columns("D").ColumnWidth = 15
                    osheet.Columns("E").ColumnWidth = 15
                    osheet.Columns("F").ColumnWidth = 15
                    osheet.Columns("G").ColumnWidth = 15
                    osheet.Columns("H").ColumnWidth = 17
                End If
            End If
            ' The new style adds the Ledger Name column, so the merged width grows by one. The
            ' fixed +2 covers the Debit and Credit columns beyond the base count.
            If myStyle = "new" Then
                StartUpPosition += 1
            End If
            StartUpPosition = StartUpPosition + 2

            'show company name
            columncount = 1
            ' Each header row puts its text in column 2 and passes the full table width to
            ' FormatRow with the Merge style. The company rows use navy fill and the party rows
            ' use dark green fill.
            rowcount = 1
            osheet.Cells(rowcount, StartUpPosition).MergeCells = True
            osheet.Cells(rowcount, 2).Value = compname
            FormatRow(rowcount, StartUpPosition, osheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 8)
            rowcount += 1
            'show company address
            osheet.Cells(rowcount, StartUpPosition).MergeCells = True
            osheet.Cells(rowcount, 2).Value = companyadd
            FormatRow(rowcount, StartUpPosition, osheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            rowcount += 1
            'show company address1+2
            osheet.Cells(rowcount, StartUpPosition).MergeCells = True
            osheet.Cells(rowcount, 2).Value = companyAdd1 + " " + companyAdd2
            FormatRow(rowcount, StartUpPosition, osheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            rowcount += 1
            'show GSTIN of company
            osheet.Cells(rowcount, StartUpPosition).MergeCells = True
            ' A blank GSTIN still takes a formatted row, so the header keeps the same height
            ' whether or not the company has a GSTIN.
            If CompGSTno.Trim.Length > 0 Then
                osheet.Cells(rowcount, 2).Value = "GSTIN : " + Trim(CompGSTno)
            Else
                osheet.Cells(rowcount, 2).Value = ""
            End If
            FormatRow(rowcount, StartUpPosition, osheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            rowcount += 1

            'show My party name
            osheet.Cells(rowcount, StartUpPosition).MergeCells = True
            osheet.Cells(rowcount, 2).Value = MyPartyName
            FormatRow(rowcount, StartUpPosition, osheet, StyleExcel.Merge, StyleExcel.Ledger, Color.DarkGreen, Color.White, 6)

            'show My party address
            If myGene1 IsNot Nothing Then
                If myGene1.Length > 0 Then
                    rowcount += 1
                    osheet.Cells(rowcount, StartUpPosition).MergeCells = True
                    osheet.Cells(rowcount, 2).Value = myGene1
                    FormatRow(rowcount, StartUpPosition, osheet, StyleExcel.Merge, StyleExcel.Ledger, Color.DarkGreen, Color.White, 6)
                End If
            End If
            rowcount += 1
            osheet.Cells(rowcount, StartUpPosition).MergeCells = True
            osheet.Cells(rowcount, 2).Value = MyPartyAdd
            FormatRow(rowcount, StartUpPosition, osheet, StyleExcel.Merge, StyleExcel.Ledger, Color.DarkGreen, Color.White, 2)

            rowcount += 1
            osheet.Cells(rowcount, StartUpPosition).MergeCells = True
            osheet.Cells(rowcount, 2).Value = MyPartyAdd2
            FormatRow(rowcount, StartUpPosition, osheet, StyleExcel.Merge, StyleExcel.Ledger, Color.DarkGreen, Color.White, 2)

            rowcount += 1
            osheet.Cells(rowcount, StartUpPosition).MergeCells = True
            osheet.Cells(rowcount, 2).Value = MyPartyCity
            FormatRow(rowcount, StartUpPosition, osheet, StyleExcel.Merge, StyleExcel.Ledger, Color.DarkGreen, Color.White, 2)

            rowcount += 1
            'show GSTIN of my party
            osheet.Cells(rowcount, StartUpPosition).MergeCells = True
            ' Whether the party GSTIN line is filled depends on the company GSTIN test, the same
            ' test used for the company line above. The party line uses myPartyGSTHead as its
            ' label.
            If CompGSTno.Trim.Length > 0 Then
                osheet.Cells(rowcount, 2).Value = myPartyGSTHead & " : " & Trim(myPartyGSTIN)
            Else
                osheet.Cells(rowcount, 2).Value = ""
            End If
            FormatRow(rowcount, StartUpPosition, osheet, StyleExcel.Merge, StyleExcel.Ledger, Color.DarkGreen, Color.White, 2)
            rowcount += 1
            osheet.Cells(rowcount, StartUpPosition).MergeCells = True
            osheet.Cells(rowcount, 2).Value = "Ledger From " + CStr(myFromDate) + " To " + CStr(myToDate)
            FormatRow(rowcount, StartUpPosition, osheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            ' columncount is 1 here, so this range is the single cell in column A, and AutoFit
            ' widens column A to fit the date-range text.
            osheet.Range(osheet.Cells(rowcount, columncount), osheet.Cells(rowcount, 1)).EntireColumn.AutoFit()
            ' The heading row restarts at column 1. Each heading is placed by advancing
            ' columncount, so the order of these blocks sets the column positions that the data
            ' rows must follow.
            columncount = 0
            rowcount += 1

            columncount += 1
            osheet.Cells(rowcount, columncount).Value = "   Date   "
            FormatRow(rowcount, columncount, osheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)    'TopHeading
            columncount += 1
            ' In monthly or daily mode the Type heading is left blank and the description column
            ' gets an empty heading. The cells are still styled so the heading band stays
            ' continuous.
            If meDate_Month <> "monthly" And meDate_Month <> "daily" Then
                osheet.Cells(rowcount, columncount).Value = " Type "
            End If
            FormatRow(rowcount, columncount, osheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)    'TopHeading

            columncount += 1
            If meDate_Month <> "monthly" And meDate_Month <> "daily" Then
                ' A petrol pump puts VEH.NO. in column 3 and moves Ledger Name or Narration one
                ' place right. Outside a petrol pump, Ledger Name or Narration starts in column 3
                ' itself.
                If InStr(comptype, "PETROL PUMP") > 0 Then
                    osheet.Cells(rowcount, columncount).Value = "VEH.NO.           "
                    FormatRow(rowcount, columncount, osheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
                    If myStyle = "new" Then
                        columncount += 1
                        osheet.Cells(rowcount, columncount).Value = "Ledger Name                "
                        FormatRow(rowcount, columncount, osheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)    'TopHeading
                        columncount += 1
                        osheet.Cells(rowcount, columncount).Value = "Narration                  "
                        FormatRow(rowcount, columncount, osheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)    'TopHeading
                    Else
                        columncount += 1
                        osheet.Cells(rowcount, columncount).Value = "Narration                  "
                        FormatRow(rowcount, columncount, osheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)    'TopHeading
                    End If
                Else
                    If myStyle = "new" Then
                        osheet.Cells(rowcount, columncount).Value = "Ledger Name                "
                        FormatRow(rowcount, columncount, osheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)    'TopHeading
                        columncount += 1
                        osheet.Cells(rowcount, columncount).Value = "Narration                  "
                        FormatRow(rowcount, columncount, osheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)    'TopHeading
                    Else

                        osheet.Cells(rowcount, columncount).Value = "Narration                  "
                        FormatRow(rowcount, columncount, osheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)    'TopHeading
                    End If
                End If
            Else
                osheet.Cells(rowcount, columncount).Value = ""
                FormatRow(rowcount, columncount, osheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)    'TopHeading

            End If
            ' The five numeric headings always follow the text columns in the same order: Less
            ' Debit, Less Credit, Debit, Credit, Balance. The data and total rows below write
            ' their values in exactly this order.
            columncount += 1
            osheet.Cells(rowcount, columncount).Value = "Less Debit"
            FormatRow(rowcount, columncount, osheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)    'TopHeading
            columncount += 1
            osheet.Cells(rowcount, columncount).Value = "Less Credit"
            FormatRow(rowcount, columncount, osheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)    'TopHeading
            columncount += 1
            osheet.Cells(rowcount, columncount).Value = "     Debit"
            FormatRow(rowcount, columncount, osheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)    'TopHeading
            columncount += 1
            osheet.Cells(rowcount, columncount).Value = "    Credit"
            FormatRow(rowcount, columncount, osheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)    'TopHeading
            columncount += 1
            osheet.Cells(rowcount, columncount).Value = "   Balance"
            FormatRow(rowcount, columncount, osheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)    'TopHeading


            ' VB evaluates And before Or, so a row is written when txtStar is "Yes" whatever its
            ' visibility, or when the row is visible and txtStar is "No".
            For iRow = 0 To DGV.Rows.Count - 1
                If DGV.Rows(iRow).Visible And txtStar.Text = "No" Or txtStar.Text = "Yes" Then     'for star column
                    rowcount += 1
                    columncount = 0
                    columncount += 1
                    ' The "@" text format makes Excel keep the grid text as typed instead of
                    ' converting dates or codes into its own types.
                    osheet.Cells(rowcount, columncount).NumberFormat = "@"
                    osheet.Cells(rowcount, columncount).Value = DGV("colDate", iRow).Value
                    FormatRow(rowcount, columncount, osheet, StyleExcel.SubHeading, StyleExcel.Ledger, Color.Black, Color.White, 0)            'SubHeading
                    columncount += 1
                    osheet.Cells(rowcount, columncount).NumberFormat = "@"
                    osheet.Cells(rowcount, columncount).Value = DGV("colType", iRow).Value
                    FormatRow(rowcount, columncount, osheet, StyleExcel.SubHeading, StyleExcel.Ledger, Color.Black, Color.White, 0)            'SubHeading
                    ' The optional columns are added in the same order as the headings: Veh.No
                    ' from colGene1 for a petrol pump, then colPname1 and colName in the new
                    ' style, or only colName in the old style.
                    If InStr(comptype, "PETROL PUMP") > 0 Then
                        columncount += 1
                        osheet.Cells(rowcount, columncount).NumberFormat = "@"
                        osheet.Cells(rowcount, columncount).Value = DGV("colGene1", iRow).Value
                        FormatRow(rowcount, columncount, osheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0) 'SubHeading
                    End If

                    If myStyle = "new" Then
                        columncount += 1
                        osheet.Cells(rowcount, columncount).NumberFormat = "@"
                        osheet.Cells(rowcount, columncount).Value = DGV("colPname1", iRow).Value
                        FormatRow(rowcount, columncount, osheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)            'SubHeading
                        columncount += 1
                        osheet.Cells(rowcount, columncount).NumberFormat = "@"
                        osheet.Cells(rowcount, columncount).Value = DGV("colName", iRow).Value
                        FormatRow(rowcount, columncount, osheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)            'SubHeading
                    Else
                        columncount += 1
                        osheet.Cells(rowcount, columncount).NumberFormat = "@"
                        osheet.Cells(rowcount, columncount).Value = DGV("colName", iRow).Value
                        FormatRow(rowcount, columncount, osheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)            'SubHeading
                    End If

                    ' Opening rows leave all four amount cells empty. Adding 4 to columncount
                    ' keeps the Balance value in the same column as on every other row.
                    If DGV("colType", iRow).Value <> "Opng" Then
                        columncount += 1
                        osheet.Cells(rowcount, columncount).NumberFormat = "#.00"
                        ' Grid amounts carry thousand separators. Removing the commas lets the
                        ' "#.00" format treat the value as a number, so "1,234.50" is written as
                        ' 1234.5 and shown as 1234.50.
                        osheet.Cells(rowcount, columncount).Value = Replace(DGV("colDebitLess", iRow).Value, ",", "")
                        FormatRow(rowcount, columncount, osheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)            'SubHeading
                        columncount += 1
                        osheet.Cells(rowcount, columncount).NumberFormat = "#.00"
                        osheet.Cells(rowcount, columncount).Value = Replace(DGV("colCreditLess", iRow).Value, ",", "")
                        FormatRow(rowcount, columncount, osheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)            'SubHeading
                        columncount += 1
                        osheet.Cells(rowcount, columncount).NumberFormat = "#.00"
                        osheet.Cells(rowcount, columncount).Value = Replace(DGV("colDebit", iRow).Value, ",", "")
                        FormatRow(rowcount, columncount, osheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)            'SubHeading
                        columncount += 1
                        osheet.Cells(rowcount, columncount).NumberFormat = "#.00"
                        osheet.Cells(rowcount, columncount).Value = Replace(DGV("colCredit", iRow).Value, ",", "")
                        FormatRow(rowcount, columncount, osheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)            'SubHeading
                    Else
                        columncount += 4
                    End If
                    columncount += 1
                    osheet.Cells(rowcount, columncount).NumberFormat = "@"
                    ' Balance is written as text, commas removed, from colbaltype, which may carry
                    ' a balance-type suffix that would stop it from being a plain number.
                    osheet.Cells(rowcount, columncount).Value = Replace(DGV("colbaltype", iRow).Value, ",", "")
                    FormatRow(rowcount, columncount, osheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)            'SubHeading

                    ' Totals skip "-" placeholders and opening rows, so the opening balance is
                    ' never added to the period movements. Val reads the number after the commas
                    ' are removed, so "2,000.00" adds 2000.
                    If DGV("colDebitLess", iRow).Value <> "-" And DGV("colType", iRow).Value <> "Opng" Then
                        TotalDebitber += Val(Replace(DGV("colDebitLess", iRow).Value, ",", ""))
                    End If
                    If DGV("colCreditLess", iRow).Value <> "-" And DGV("colType", iRow).Value <> "Opng" Then
                        TotalCreditber += Val(Replace(DGV("colCreditLess", iRow).Value, ",", ""))
                    End If

                    If DGV("colDebit", iRow).Value <> "-" And DGV("colType", iRow).Value <> "Opng" Then
                        TotalDebit += Val(Replace(DGV("colDebit", iRow).Value, ",", ""))
                    End If
                    If DGV("colCredit", iRow).Value <> "-" And DGV("colType", iRow).Value <> "Opng" Then
                        TotalCredit += Val(Replace(DGV("colCredit", iRow).Value, ",", ""))
                    End If

                End If
                ' Progress is reported for every grid row, including rows filtered out above, so
                ' the last value reported is Rows.Count - 1.
                myProgress.Report(iRow)
            Next
            ' The totals row goes directly under the last data row. The first cells only get the
            ' heading style so the band matches the heading row's column layout.
            columncount = 0
            rowcount += 1
            columncount += 1
            FormatRow(rowcount, columncount, osheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)    'Total
            columncount += 1
            FormatRow(rowcount, columncount, osheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)    'Total
            If InStr(comptype, "PETROL PUMP") > 0 Then
                columncount += 1
                FormatRow(rowcount, columncount, osheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)  'Total
            End If
            ' After these steps columncount is on the last text column, which is Narration in
            ' every layout. myOpeningText is placed there as the label just left of the amount
            ' totals.
            If myStyle = "new" Then
                columncount += 1
                FormatRow(rowcount, columncount, osheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)    'Total
                columncount += 1
                FormatRow(rowcount, columncount, osheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)    'Total
            Else
                columncount += 1
                FormatRow(rowcount, columncount, osheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)    'Total

            End If
            osheet.Cells(rowcount, columncount).Value = myOpeningText             'Total debit credit
            columncount += 1
            ' A total that is zero or negative is shown as "-" rather than a number. Only a
            ' positive total gets the "#.00" format. The same rule holds for all four amount
            ' totals.
            If Val(TotalDebitber) > 0 Then
                osheet.Cells(rowcount, columncount).Value = TotalDebitber
                osheet.Cells(rowcount, columncount).NumberFormat = "#.00"
            Else
                osheet.Cells(rowcount, columncount).Value = "-"
            End If
            FormatRow(rowcount, columncount, osheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)    'Total

            columncount += 1
            If Val(TotalCreditber) > 0 Then
                osheet.Cells(rowcount, columncount).Value = TotalCreditber
                osheet.Cells(rowcount, columncount).NumberFormat = "#.00"
            Else
                osheet.Cells(rowcount, columncount).Value = "-"
            End If
            FormatRow(rowcount, columncount, osheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2) 'TopHeading
            columncount += 1
            If Val(TotalDebit) > 0 Then
                osheet.Cells(rowcount, columncount).Value = TotalDebit
                osheet.Cells(rowcount, columncount).NumberFormat = "#.00"
            Else
                osheet.Cells(rowcount, columncount).Value = "-"
            End If
            FormatRow(rowcount, columncount, osheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2) 'TopHeading
            columncount += 1
            If Val(TotalCredit) > 0 Then
                osheet.Cells(rowcount, columncount).Value = TotalCredit
                osheet.Cells(rowcount, columncount).NumberFormat = "#.00"
            Else
                osheet.Cells(rowcount, columncount).Value = "-"
            End If
            FormatRow(rowcount, columncount, osheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2) 'TopHeading
            columncount += 1
            ' The closing balance is not worked out here. It is copied from the fourth row (index
            ' 3) of DGV_TOTAL, so that grid must already hold at least four rows.
            osheet.Cells(rowcount, columncount).Value = DGV_TOTAL.Rows(3).Cells("colTotValue").Value
            FormatRow(rowcount, columncount, osheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)    'Total


            ' "excel" saves the workbook and leaves the Excel window open for the user. "pdf"
            ' exports only the active sheet, pages 1 to 10, at minimum quality, and opens the PDF
            ' after publishing. Any other value saves the file and then ends every running process
            ' named EXCEL.
            If Open = "excel" Then
                owb.SaveAs(ExcelFilename)
                oxcl.Visible = True
            ElseIf Open = "pdf" Then
                osheet.ExportAsFixedFormat(Microsoft.Office.Interop.Excel.XlFixedFormatType.xlTypePDF, Fname, Microsoft.Office.Interop.Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)
            Else
                owb.SaveAs(ExcelFilename)
                Dim prs As Process() = Process.GetProcesses
                Dim p As Process
                For Each p In prs
                    If p.ProcessName = "EXCEL" Then
                        p.Kill()
                    End If
                Next
            End If
            ' The interop objects are released only on the success path. The Catch block instead
            ' closes the workbook and quits Excel.
            releaseObject(oxcl)
            releaseObject(owb)
            releaseObject(osheet)
            ReportExport_LessBillLedger = True
        Catch ex As Exception
            MsgBox(ex.ToString)
            Try
                ' The cleanup is wrapped in its own empty Try, so a failure while closing cannot
                ' replace the original error that the user has already seen.
                If owb IsNot Nothing Then owb.Close(False)
                oxcl.Quit()
            Catch
            End Try
        Finally
            ' The Finally block runs on both paths and puts the cursor back to default, since the
            ' WaitCursor was set at the start of the Try.
            oxcl = Nothing
            owb = Nothing
            osheet = Nothing
            columncount = Nothing
            rowcount = Nothing
            Cursor = Cursors.Default
        End Try
    End Function
End Class
