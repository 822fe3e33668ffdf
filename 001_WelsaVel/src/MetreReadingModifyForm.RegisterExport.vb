' Builds a register report as a new Excel workbook through Office interop, reading the form's
' report table and settings and handing the open workbook to the user. One routine writes four
' merged title lines and a column header row, plus a second header row when item lines are
' requested. It then walks the rows of repDt in order and writes each as a job, item or total
' line, according to its "tp" value. While walking, it adds job amounts into form-level running
' totals and tracks excise per group between total rows. All cell styling goes through
' SharedExport.FormatRow, and Excel objects are released on both the success and error paths.
Imports System.Data.SqlClient
Imports CaldaTro
Imports WelsaVel.Gst


Partial Public Class MetreReadingModifyForm
    Inherits System.Windows.Forms.Form




    ''' <summary>
    ''' Writes the whole report in one pass: a header block, then one spreadsheet row per qualifying
    ''' data row. The row cursor only moves forward, so the output order is exactly the order of
    ''' repDt.Rows. The running totals totGross through totTotal are added to here but never reset
    ''' in this method.
    ''' </summary>
    Sub ReportExport_Register()
        Dim excel As New Microsoft.Office.Interop.Excel.Application
        Dim workbook As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim worksheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        ' c and r are the 1-based Excel column and row cursors; each block sets c just below its
        ' first column and increments it before every cell.
        Dim c As Integer = 0
        Dim r As Integer = 1
        Dim strfilename = My.Application.Info.DirectoryPath & "\Exports\Summery.xls"
        Dim Data As String = String.Empty
        ' Sums the excise of job rows since the last written total row, so a total line can show
        ' its group's excise. It is cleared only when a total row is actually written.
        Dim grpExise As Double = 0
        Try
            Cursor = Cursors.WaitCursor
            ' Workbooks.Add creates a fresh workbook, and ActiveSheet is its first sheet, so every
            ' write below targets that one sheet.
            workbook = excel.Workbooks.Add()
            worksheet = workbook.ActiveSheet()

            c = 1
            r = 1

            worksheet.Cells(r, 7).MergeCells = True
            ' The company name, address and period lines each put their text in column B of their
            ' own row. FormatRow is then called with column 7 so the styling covers the title
            ' area.
            worksheet.Cells(r, 2).Value = compname
            SharedExport.FormatRow(r, 7, worksheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 13)

            r = r + 1
            worksheet.Cells(r, 7).MergeCells = True
            worksheet.Cells(r, 2).Value = companyadd
            SharedExport.FormatRow(r, 7, worksheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            r = r + 1
            worksheet.Cells(r, 7).MergeCells = True
            worksheet.Cells(r, 2).Value = companyAdd1 & " " & companyAdd2
            SharedExport.FormatRow(r, 7, worksheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            r = r + 1
            worksheet.Cells(r, 7).MergeCells = True
            ' The from and to dates are concatenated as they are held in repDateFrom and
            ' repDateTo; no date formatting is applied here.
            worksheet.Cells(r, 2).Value = "Register From " & repDateFrom & " To " & repDateTo
            SharedExport.FormatRow(r, 7, worksheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            ' With c still 1, this range is the single cell in column A, so only column A is
            ' auto-fitted at this point; the full fit comes after the data.
            worksheet.Range(worksheet.Cells(r, c), worksheet.Cells(r, 1)).EntireColumn.AutoFit()

            ' Setting c to 0 and then incrementing makes the header start in column A. The ten
            ' headers occupy columns A to J, and job rows fill the same ten columns.
            c = 0
            r = r + 1
            c = c + 1
            worksheet.Cells(r, c).Value = "Number"
            SharedExport.FormatRow(r, c, worksheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            c = c + 1
            worksheet.Cells(r, c).Value = "Date"
            SharedExport.FormatRow(r, c, worksheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.Silver, 2)

            c = c + 1
            worksheet.Cells(r, c).Value = "Party Name"
            SharedExport.FormatRow(r, c, worksheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            c = c + 1
            worksheet.Cells(r, c).Value = "Station"
            SharedExport.FormatRow(r, c, worksheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            c = c + 1
            worksheet.Cells(r, c).Value = "Gross Value"
            SharedExport.FormatRow(r, c, worksheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            c = c + 1
            worksheet.Cells(r, c).Value = "Discount"
            SharedExport.FormatRow(r, c, worksheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            c = c + 1
            worksheet.Cells(r, c).Value = "Tax"
            SharedExport.FormatRow(r, c, worksheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            c = c + 1
            ' The eighth column means excise ("S.Tax") when Setting.Excise is "Y" and other
            ' charges otherwise; the job and total rows make the same choice so values stay under
            ' the right heading.
            worksheet.Cells(r, c).Value = IIf(Setting.Excise = "Y", "S.Tax", "Other+-")
            SharedExport.FormatRow(r, c, worksheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            c = c + 1
            worksheet.Cells(r, c).Value = "R.Off"
            SharedExport.FormatRow(r, c, worksheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            c = c + 1
            worksheet.Cells(r, c).Value = "Net Amount"
            SharedExport.FormatRow(r, c, worksheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            ' The second header row appears only when item lines will be printed (repItem =
            ' "Yes"). Its two blank cells keep "Item Description" in column C, above where item
            ' rows start.
            If repItem = "Yes" Then
                c = 0
                r = r + 1
                c = c + 1
                worksheet.Cells(r, c).Value = ""
                SharedExport.FormatRow(r, c, worksheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Red, Color.Silver, 2)

                c = c + 1
                worksheet.Cells(r, c).Value = ""
                SharedExport.FormatRow(r, c, worksheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Red, Color.Silver, 2)

                c = c + 1
                worksheet.Cells(r, c).Value = "Item Description"
                SharedExport.FormatRow(r, c, worksheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Red, Color.Silver, 0)

                c = c + 1
                ' InStr is greater than 0 when comptype contains "OPTICAL" anywhere. The item rows
                ' use the same test, so this heading always matches the slash-joined lens values
                ' written below it.
                If InStr(comptype, "OPTICAL") > 0 Then
                    worksheet.Cells(r, c).Value = "Eye/Sph/Cyl/Axis/Add"
                Else
                    worksheet.Cells(r, c).Value = Setting.BatchHeading
                End If
                SharedExport.FormatRow(r, c, worksheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Red, Color.Silver, 0)

                c = c + 1
                worksheet.Cells(r, c).Value = "Qty"
                SharedExport.FormatRow(r, c, worksheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Red, Color.Silver, 0)

                c = c + 1
                worksheet.Cells(r, c).Value = "Rate"
                SharedExport.FormatRow(r, c, worksheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Red, Color.Silver, 0)

                c = c + 1
                worksheet.Cells(r, c).Value = "Amount"
                SharedExport.FormatRow(r, c, worksheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Red, Color.Silver, 0)

            End If

            ' Each row's "tp" selects the layout: "job" for a bill line, "item" for its detail
            ' lines and "total" for a group total. Rows with any other tp value are skipped and
            ' leave no blank row, because r only advances inside a branch.
            For Each dr As DataRow In repDt.Rows
                If dr("tp") = "job" Then
                    r = r + 1
                    c = 0
                    c = c + 1
                    ' The text format "@" is set before the value is assigned, so Excel stores the
                    ' challan number and date as typed text rather than converting them to a
                    ' number or a date.
                    worksheet.Cells(r, c).NumberFormat = "@"
                    worksheet.Cells(r, c).Value = dr("challan")
                    SharedExport.FormatRow(r, c, worksheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)

                    c = c + 1
                    worksheet.Cells(r, c).NumberFormat = "@"
                    worksheet.Cells(r, c).Value = dr("date")
                    SharedExport.FormatRow(r, c, worksheet, StyleExcel.SubHeading, StyleExcel.Ledger, Color.Black, Color.White, 0)

                    c = c + 1
                    worksheet.Cells(r, c).Value = dr("lname")
                    SharedExport.FormatRow(r, c, worksheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)

                    c = c + 1
                    worksheet.Cells(r, c).Value = dr("city")
                    SharedExport.FormatRow(r, c, worksheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)

                    c = c + 1
                    ' Amounts are written as fixed-decimal strings with Setting.Deci places, or
                    ' "-" when not positive. For example, with Deci = 2 the format is "0.00", so
                    ' 1234.5 becomes "1234.50" and 0 becomes "-".
                    worksheet.Cells(r, c).Value = IIf(Val(dr("gross")) > 0, Format(Val(dr("gross")), "0." & New String("0", Setting.Deci)), "-")
                    SharedExport.FormatRow(r, c, worksheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    c = c + 1
                    worksheet.Cells(r, c).Value = IIf(Val(dr("disc")) > 0, Format(Val(dr("disc")), "0." & New String("0", Setting.Deci)), "-")
                    SharedExport.FormatRow(r, c, worksheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    c = c + 1
                    worksheet.Cells(r, c).Value = IIf(Val(dr("tax")) > 0, Format(Val(dr("tax")), "0." & New String("0", Setting.Deci)), "-")
                    SharedExport.FormatRow(r, c, worksheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    c = c + 1
                    If Setting.Excise = "Y" Then
                        worksheet.Cells(r, c).Value = IIf(Val(dr("exise")) > 0, Format(Val(dr("exise")), "0." & New String("0", Setting.Deci)), "-")
                        grpExise += Val(dr("exise"))
                    Else
                        worksheet.Cells(r, c).Value = IIf(Val(dr("other")) > 0, Format(Val(dr("other")), "0." & New String("0", Setting.Deci)), "-")
                    End If
                    SharedExport.FormatRow(r, c, worksheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    c = c + 1
                    ' Round-off uses <> 0 rather than > 0 because it can be negative; with Deci =
                    ' 2, -0.40 prints as "-0.40" instead of "-".
                    worksheet.Cells(r, c).Value = IIf(Val(dr("roff")) <> 0, Format(Val(dr("roff")), "0." & New String("0", Setting.Deci)), "-")
                    SharedExport.FormatRow(r, c, worksheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    c = c + 1
                    ' The net amount is cash plus final. For example, cash 0 and final 500 with
                    ' Deci = 2 gives "500.00".
                    worksheet.Cells(r, c).Value = IIf(Val(dr("cash")) + Val(dr("final")) > 0, Format(Val(dr("cash")) + Val(dr("final")), "0." & New String("0", Setting.Deci)), "-")
                    SharedExport.FormatRow(r, c, worksheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    ' The totals add the raw values of every job row whether or not a cell showed
                    ' "-". totOther grows even when the eighth column is showing excise.
                    totGross += Val(dr("gross"))
                    totDisc += Val(dr("disc"))
                    totTax += Val(dr("tax"))
                    totOther += Val(dr("other"))
                    totRoff += Val(dr("roff"))
                    totTotal = totTotal + Val(dr("cash")) + Val(dr("final"))

                ElseIf dr("tp") = "item" Then
                    If repItem = "Yes" Then
                        r = r + 1
                        ' Item rows start in column C so they sit under "Item Description". They
                        ' fill columns C to G, and qty, rate and amount are written unformatted.
                        c = 2
                        c = c + 1
                        worksheet.Cells(r, c).Value = dr("billname")
                        SharedExport.FormatRow(r, c, worksheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Red, Color.White, 0)

                        c = c + 1
                        If InStr(comptype, "OPTICAL") > 0 Then
                            worksheet.Cells(r, c).Value = dr("batch") & "/" & dr("sph") & "/" & dr("cyl") & "/" & dr("axis") & "/" & dr("addi")
                        Else
                            ' Concatenating "" makes the cell receive a string rather than the raw
                            ' field object.
                            worksheet.Cells(r, c).Value = dr("batch") & ""
                        End If
                        SharedExport.FormatRow(r, c, worksheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Red, Color.White, 0)

                        c = c + 1
                        worksheet.Cells(r, c).Value = dr("qty")
                        SharedExport.FormatRow(r, c, worksheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Red, Color.White, 0)

                        c = c + 1
                        worksheet.Cells(r, c).Value = dr("rate")
                        SharedExport.FormatRow(r, c, worksheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Red, Color.White, 0)

                        c = c + 1
                        worksheet.Cells(r, c).Value = dr("amount")
                        SharedExport.FormatRow(r, c, worksheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Red, Color.White, 0)

                    End If
                ElseIf dr("tp") = "total" Then
                    If repTotal = "Yes" Then
                        r = r + 1
                        ' Total rows start in column D with their label, which puts the five
                        ' figures from gross onward under Gross Value in column E through Net
                        ' Amount in column J, aligned with the job rows.
                        c = 3
                        c = c + 1
                        worksheet.Cells(r, c).Value = dr("billname")
                        SharedExport.FormatRow(r, c, worksheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.DarkMagenta, Color.Yellow, 2)

                        c = c + 1
                        worksheet.Cells(r, c).Value = IIf(Val(dr("gross")) > 0, Format(Val(dr("gross")), "0." & New String("0", Setting.Deci)), "-")
                        SharedExport.FormatRow(r, c, worksheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                        c = c + 1
                        worksheet.Cells(r, c).Value = IIf(Val(dr("disc")) > 0, Format(Val(dr("disc")), "0." & New String("0", Setting.Deci)), "-")
                        SharedExport.FormatRow(r, c, worksheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                        c = c + 1
                        worksheet.Cells(r, c).Value = IIf(Val(dr("tax")) > 0, Format(Val(dr("tax")), "0." & New String("0", Setting.Deci)), "-")
                        SharedExport.FormatRow(r, c, worksheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                        c = c + 1
                        ' Under "S.Tax" the total is the excise of the job rows above it, which
                        ' the total row itself does not carry.
                        If Setting.Excise = "Y" Then
                            ' The group's excise comes from grpExise. For example, job rows with
                            ' excise 10 and 15 followed by a total row give "25.00" at Deci = 2,
                            ' and the counter then restarts for the next group.
                            worksheet.Cells(r, c).Value = IIf(grpExise > 0, Format(grpExise, "0." & New String("0", Setting.Deci)), "-")
                        Else
                            worksheet.Cells(r, c).Value = IIf(Val(dr("other")) > 0, Format(Val(dr("other")), "0." & New String("0", Setting.Deci)), "-")
                        End If
                        grpExise = 0
                        SharedExport.FormatRow(r, c, worksheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                        c = c + 1
                        worksheet.Cells(r, c).Value = IIf(Val(dr("roff")) <> 0, Format(Val(dr("roff")), "0." & New String("0", Setting.Deci)), "-")
                        SharedExport.FormatRow(r, c, worksheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                        c = c + 1
                        worksheet.Cells(r, c).Value = IIf((Val(dr("cash")) + Val(dr("final"))) > 0, Format(Val(dr("cash")) + Val(dr("final")), "0." & New String("0", Setting.Deci)), "-")
                        SharedExport.FormatRow(r, c, worksheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    End If
                End If
            Next

            ' Auto-fitting every column after all rows are written sizes the widths to the longest
            ' value in each column.
            worksheet.Columns.AutoFit()

            ' Making Excel visible leaves the unsaved workbook open for the user; on success this
            ' method does not close the workbook or quit Excel.
            excel.Visible = True


            ' This runs only when no exception occurred. On an error the Catch block closes the
            ' workbook and quits Excel.
            releaseObject(excel)
            releaseObject(workbook)
            releaseObject(worksheet)
        Catch ex As Exception
            ' On any failure the full exception text is shown, and the workbook is closed without
            ' saving before Excel is quit. The sheet, book and application are then released
            ' child-first.
            MsgBox(ex.ToString)
            If workbook IsNot Nothing Then workbook.Close(False)
            excel.Quit()
            releaseObject(worksheet)
            releaseObject(workbook)
            releaseObject(excel)
        Finally
            ' The Finally block runs on both paths, so the wait cursor set at the start is always
            ' restored and the local references are cleared.
            excel = Nothing
            workbook = Nothing
            worksheet = Nothing
            c = 0
            r = 0
            Me.Cursor = Cursors.Default
        End Try
    End Sub

End Class
