' Builds a new Excel workbook through COM interop from the rows of prnDt, then saves it, publishes
' it as a PDF or hands it to the user. The header block comes first, then a two-row column
' heading, one row per group or ledger, and a grand-totals row. The opening and transaction pairs
' are added only when their YES fields are set, and the heading, body and totals loops must add
' the pairs in the same order so that each amount sits under its heading. The form-level sums opDb
' through balCr are reset and then filled during the body loop. GroupSummary_WriteAmount writes
' every amount cell, so zero amounts stay blank everywhere.
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class GroupSummeryForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the group summary in prnDt (built by Report_DateWise) to a new worksheet, in the
    ''' columns of its printout: particulars, the opening pair (txtPrintOpening "YES"), the
    ''' transaction pair (txtPrintTrans "YES") and the closing pair, each debit then credit. Group
    ''' and ledger names are indented with one dash per level. The totals are summed from the
    ''' "groupmain" rows, as in the printout. Open = "excel" saves the .xls and shows Excel, "pdf"
    ''' publishes a PDF, and any other value saves the .xls and ends Excel.
    ''' </summary>
    Public Sub ReportExport(ByVal Open As String)
        Dim ExcelApp As Excel.Application = New Excel.Application()
        Dim ExcelWkBk As Excel.Workbook = Nothing
        Dim ExcelWkSht As Excel.Worksheet = Nothing
        ' The name includes the current hour, minute and second, so exports made in different
        ' seconds get different files.
        Dim filename As String = "GroupSummary_" & Now.Date & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\" & filename & ".xls"
        Dim Pdffilename As String = My.Application.Info.DirectoryPath & "\reports\" & filename
        ' With Setting.Deci = 3 this is "0.000", so 12.5 is written as "12.500".
        Dim fmt As String = "0." & New String("0"c, Setting.Deci)

        Try
            Cursor = Cursors.WaitCursor
            ExcelWkBk = ExcelApp.Workbooks.Add
            ExcelWkSht = CType(ExcelWkBk.ActiveSheet, Excel.Worksheet)
            Dim j As Integer = 0
            ' These six header lines fill rows 1 to 6.
            For Each headLine As String In New String() {compname, companyadd, companyAdd1 & " " & companyAdd2, "GROUP SUMMERY",
                                                         "Upto : " & Format(myLastTransactionDateAccounts, "dd-MM-yyyy"),
                                                         "Finanacial Year From " & Format(financialyearfrom, "dd-MM-yyyy") & " To " & Format(financialyearto, "dd-MM-yyyy")}
                j += 1
                ExcelWkSht.Cells(j, 7).MergeCells = True
                ExcelWkSht.Cells(j, 2).Value = headLine
                FormatRow(j, 7, ExcelWkSht, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, IIf(j = 1, 8, 2))
            Next

            ' Block headings on one row, DEBIT/CREDIT under them on the next.
            j += 1
            Dim i As Integer = 1
            ExcelWkSht.Cells(j, i).Value = "PARTICULARS"
            FormatRow(j, i, ExcelWkSht, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)
            Dim blocks As New List(Of String)
            If txtPrintOpening.Text = "YES" Then blocks.Add("OPENING")
            If txtPrintTrans.Text = "YES" Then blocks.Add("TRANSACTION")
            blocks.Add("CLOSING")
            ' With both blocks on, OPENING takes columns 2–3, TRANSACTION 4–5 and CLOSING 6–7;
            ' with neither, CLOSING takes 2–3.
            For Each block As String In blocks
                i += 1
                ExcelWkSht.Cells(j, i).MergeCells = True
                ExcelWkSht.Cells(j, i).Value = block
                FormatRow_Merge(j, i, ExcelWkSht, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2, i + 1)
                ExcelWkSht.Cells(j + 1, i).Value = "     DEBIT"
                FormatRow(j + 1, i, ExcelWkSht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
                i += 1
                ExcelWkSht.Cells(j + 1, i).Value = "    CREDIT"
                FormatRow(j + 1, i, ExcelWkSht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
            Next
            j += 1

            ' These sums are form fields, so they are zeroed here to stop a repeated export from
            ' adding to the previous totals.
            opDb = 0 : opCr = 0 : debit = 0 : credit = 0 : balDb = 0 : balCr = 0
            For Each row As DataRow In prnDt.Rows
                ' Appending String.Empty turns a DBNull into "", so a row with no tp matches no
                ' type and is skipped.
                Dim tp As String = row("tp") & String.Empty
                ' A blankline row only advances j, which leaves an empty sheet row.
                If tp = "blankline" Then
                    j += 1
                ElseIf tp = "groupmain" Or tp = "group" Or tp = "led" Then
                    j += 1
                    i = 1
                    ExcelWkSht.Cells(j, i).NumberFormat = "@"
                    ' A lavel of "2" and an lname of "Cash" give "-- Cash", and a blank lavel
                    ' gives " Cash"; names are cut to 50 characters, and the text format keeps the
                    ' leading dashes as typed.
                    ExcelWkSht.Cells(j, i).Value = StrDup(CInt(Val(row("lavel") & String.Empty)), "-") & " " & Mid(row("lname") & String.Empty, 1, 50)
                    ExcelWkSht.Cells(j, i).Font.Bold = (tp <> "led")
                    ' Each pair takes two columns whatever its values, so the amounts stay under
                    ' their headings; a "Dr" amount goes in the first column, any other in the second.
                    If txtPrintOpening.Text = "YES" Then
                        ' Starting from i = 1, a Dr opening goes in column 2 and any other in
                        ' column 3, then i moves to 3.
                        GroupSummary_WriteAmount(ExcelWkSht, j, i + IIf(row("optype") & String.Empty = "Dr", 1, 2), Val(row("opening") & String.Empty), fmt)
                        i += 2
                    End If
                    If txtPrintTrans.Text = "YES" Then
                        GroupSummary_WriteAmount(ExcelWkSht, j, i + 1, Val(row("debit") & String.Empty), fmt)
                        GroupSummary_WriteAmount(ExcelWkSht, j, i + 2, Val(row("credit") & String.Empty), fmt)
                        i += 2
                    End If
                    ' With both earlier blocks on, i is 5 here, so a Dr balance goes in column 6
                    ' and any other in column 7.
                    GroupSummary_WriteAmount(ExcelWkSht, j, i + IIf(row("baltype") & String.Empty = "Dr", 1, 2), Val(row("balance") & String.Empty), fmt)

                    If tp = "groupmain" Then
                        ' An optype that is not exactly "Dr", including an empty one, is added to
                        ' the credit sum.
                        If row("optype") & String.Empty = "Dr" Then
                            opDb += Val(row("opening") & String.Empty)
                        Else
                            opCr += Val(row("opening") & String.Empty)
                        End If
                        debit += Val(row("debit") & String.Empty)
                        credit += Val(row("credit") & String.Empty)
                        If row("baltype") & String.Empty = "Dr" Then
                            balDb += Val(row("balance") & String.Empty)
                        Else
                            balCr += Val(row("balance") & String.Empty)
                        End If
                    End If
                End If
            Next

            ' Adding two leaves one blank row between the last data row and the totals.
            j += 2
            i = 1
            ExcelWkSht.Cells(j, i).Value = "Grand Totals : "
            FormatRow(j, i, ExcelWkSht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
            Dim totals As New List(Of Double)
            If txtPrintOpening.Text = "YES" Then totals.AddRange({opDb, opCr})
            If txtPrintTrans.Text = "YES" Then totals.AddRange({debit, credit})
            totals.AddRange({balDb, balCr})
            ' Starting from i = 1, the first total goes in column 2, matching the heading pairs.
            For Each amount As Double In totals
                i += 1
                GroupSummary_WriteAmount(ExcelWkSht, j, i, amount, fmt)
            Next
            ' AutoFit runs after all the values are written, so the widths fit the longest name
            ' and amount.
            ExcelWkSht.Columns.AutoFit()

            ' Adding three leaves two blank rows above the footer line.
            j += 3
            ExcelWkSht.Cells(j, 1).FONT.Name = "Courier New"
            ExcelWkSht.Cells(j, 1).Value = "Our software: Contoso ERP 555-0100"
            FormatRow_Merge(j, 1, ExcelWkSht, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)

            If Open = "excel" Then
                ExcelWkBk.SaveAs(ExcelFilename)
                ExcelApp.Visible = True
            ElseIf Open = "pdf" Then
                ' Only pages 1 to 10 are published and the PDF is opened afterwards; no .xls is
                ' saved in this branch.
                ExcelWkSht.ExportAsFixedFormat(Type:=Excel.XlFixedFormatType.xlTypePDF, Filename:=Pdffilename, Quality:=Excel.XlFixedFormatQuality.xlQualityMinimum, IncludeDocProperties:=True, IgnorePrintAreas:=True, From:=1, To:=10, OpenAfterPublish:=True)
            Else
                ExcelWkBk.SaveAs(ExcelFilename)
                For Each ObjProcess As Process In Diagnostics.Process.GetProcesses
                    If ObjProcess.ProcessName = "EXCEL" Then
                        ObjProcess.Kill()
                    End If
                Next
            End If
            ' These calls run only when no exception occurred; the Finally clears the references
            ' in either case.
            releaseObject(ExcelApp)
            releaseObject(ExcelWkBk)
            releaseObject(ExcelWkSht)
        Catch ex As Exception
            ' Any failure shows the full exception text and skips the rest of the export.
            MsgBox(ex.ToString)
        Finally
            ExcelApp = Nothing
            ExcelWkBk = Nothing
            ExcelWkSht = Nothing
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Writes a non-zero amount right-aligned with Setting.Deci decimals; a zero leaves the cell empty.
    ''' </summary>
    Private Sub GroupSummary_WriteAmount(ByVal sheet As Excel.Worksheet, ByVal rowNo As Integer, ByVal colNo As Integer, ByVal amount As Double, ByVal fmt As String)
        ' Format returns a string rounded to fmt's decimals, so with "0.00" the value 1234.567
        ' becomes "1234.57".
        If amount <> 0 Then
            sheet.Cells(rowNo, colNo).NumberFormat = "#.00"
            sheet.Cells(rowNo, colNo).Value = Format(amount, fmt)
            sheet.Cells(rowNo, colNo).HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
        End If
    End Sub
End Class
