' Builds an Excel report through Office interop from the rows of repDt, one sheet row per data
' row, chosen by its "tp" column. It writes a four-row company title block, a bill heading row and
' an item heading row, then adds rows in repDt order. "job" rows are bill summaries, "item" and
' "comp" rows are line details under them, and "total" rows are subtotals written only when
' repTotal is "Yes". Job rows also add into the form-level totGross through totTotal accumulators.
' The finished workbook is shown to the user rather than saved, and the COM references are
' released in Finally whether or not the export failed.
Imports WelsaVel.AI.ERP
Imports System.Net.Http
Imports WavesWhatsApp.API

Partial Friend Class modifyTransactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Takes no arguments and reads all its input from form state: repDt, comptype, repTotal, the
    ''' company fields, the date range and Setting. Column positions are tracked by hand in m_Col
    ''' and m_Row, so any column added to a heading row must also be added at the same position in
    ''' the matching data branch.
    ''' </summary>
    Sub ReportExport_BillGroupProduct_Old()
        Dim appXcel As New Microsoft.Office.Interop.Excel.Application
        Dim bkWorkBook As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim shWorkSheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim m_Col As Integer = 0
        Dim m_Row As Integer = 1
        Dim stFile As String = String.Format("{0}\Exports\BillGroupProduct.xls", My.Application.Info.DirectoryPath)
        Dim stGroup As String = String.Empty

        Try
            ' The wait cursor is restored in Finally, so it is reset even when Excel or the data
            ' loop throws.
            Cursor = Cursors.WaitCursor

            ' Workbooks.Add creates a fresh workbook, and ActiveSheet is the sheet every later
            ' call writes to.
            bkWorkBook = appXcel.Workbooks.Add
            shWorkSheet = bkWorkBook.ActiveSheet

            m_Col = 1
            m_Row = 1
            shWorkSheet.Cells(m_Row, 7).mergecells = True
            shWorkSheet.Cells(m_Row, 2).Value = compname
            SharedExport.FormatRow(m_Row, 7, shWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, System.Drawing.Color.Navy, System.Drawing.Color.White, 13)

            m_Row = m_Row + 1
            shWorkSheet.Cells(m_Row, 7).mergecells = True
            shWorkSheet.Cells(m_Row, 2).Value = companyadd
            SharedExport.FormatRow(m_Row, 7, shWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, System.Drawing.Color.Navy, System.Drawing.Color.White, 2)

            m_Row = m_Row + 1
            shWorkSheet.Cells(m_Row, 7).mergecells = True
            shWorkSheet.Cells(m_Row, 2).Value = companyAdd1 & " " & companyAdd2
            SharedExport.FormatRow(m_Row, 7, shWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, System.Drawing.Color.Navy, System.Drawing.Color.White, 2)

            m_Row = m_Row + 1
            shWorkSheet.Cells(m_Row, 7).mergecells = True
            shWorkSheet.Cells(m_Row, 2).Value = "Bill-Group-Product From " & repDateFrom & " To " & repDateTo
            SharedExport.FormatRow(m_Row, 7, shWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, System.Drawing.Color.Navy, System.Drawing.Color.White, 2)

            ' m_Col is still 1 here, so the range is the single cell A4, and EntireColumn.AutoFit
            ' sizes column A to its current contents. The AutoFit over all columns at the end of
            ' the method runs again after the data is written.
            shWorkSheet.Range(shWorkSheet.Cells(m_Row, m_Col), shWorkSheet.Cells(m_Row, 1)).EntireColumn.AutoFit()

            ' Row 5 is the bill heading. Its ten captions fill columns 1 to 10 in the same order
            ' the "job" branch writes challan, date, party, city and the six amounts.
            m_Col = 0
            m_Row = m_Row + 1
            m_Col = m_Col + 1
            shWorkSheet.Cells(m_Row, m_Col).Value = "Number"
            SharedExport.FormatRow(m_Row, m_Col, shWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, System.Drawing.Color.Blue, System.Drawing.Color.Silver, 2)

            m_Col = m_Col + 1
            shWorkSheet.Cells(m_Row, m_Col).Value = "Date"
            SharedExport.FormatRow(m_Row, m_Col, shWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, System.Drawing.Color.Blue, System.Drawing.Color.Silver, 2)

            m_Col = m_Col + 1
            shWorkSheet.Cells(m_Row, m_Col).Value = "Party Name"
            SharedExport.FormatRow(m_Row, m_Col, shWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, System.Drawing.Color.Blue, System.Drawing.Color.Silver, 2)

            m_Col = m_Col + 1
            shWorkSheet.Cells(m_Row, m_Col).Value = "Station"
            SharedExport.FormatRow(m_Row, m_Col, shWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, System.Drawing.Color.Blue, System.Drawing.Color.Silver, 2)

            m_Col = m_Col + 1
            shWorkSheet.Cells(m_Row, m_Col).Value = "Gross Value"
            SharedExport.FormatRow(m_Row, m_Col, shWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, System.Drawing.Color.Blue, System.Drawing.Color.Silver, 2)

            m_Col = m_Col + 1
            shWorkSheet.Cells(m_Row, m_Col).Value = "Discount"
            SharedExport.FormatRow(m_Row, m_Col, shWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, System.Drawing.Color.Blue, System.Drawing.Color.Silver, 2)

            m_Col = m_Col + 1
            shWorkSheet.Cells(m_Row, m_Col).Value = "Tax"
            SharedExport.FormatRow(m_Row, m_Col, shWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, System.Drawing.Color.Blue, System.Drawing.Color.Silver, 2)

            m_Col = m_Col + 1
            shWorkSheet.Cells(m_Row, m_Col).Value = "Other+-"
            SharedExport.FormatRow(m_Row, m_Col, shWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, System.Drawing.Color.Blue, System.Drawing.Color.Silver, 2)

            m_Col = m_Col + 1
            shWorkSheet.Cells(m_Row, m_Col).Value = "R.Off"
            SharedExport.FormatRow(m_Row, m_Col, shWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, System.Drawing.Color.Blue, System.Drawing.Color.Silver, 2)

            m_Col = m_Col + 1
            shWorkSheet.Cells(m_Row, m_Col).Value = "Net Amount"
            SharedExport.FormatRow(m_Row, m_Col, shWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, System.Drawing.Color.Blue, System.Drawing.Color.Silver, 2)

            ' Row 6 is the item heading for columns 1 to 7, matching the order the "item" branch
            ' writes name, batch text, qty, rate, disc1, disc2 and addis, then amount.
            m_Col = 0
            m_Row = m_Row + 1
            m_Col = m_Col + 1
            shWorkSheet.Cells(m_Row, m_Col).Value = "Item Description"
            SharedExport.FormatRow(m_Row, m_Col, shWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, System.Drawing.Color.Red, System.Drawing.Color.Silver, 0)

            m_Col = m_Col + 1
            ' InStr returns a position above 0 when comptype contains "OPTICAL" anywhere. The same
            ' test at the item rows keeps this heading and the batch cells in step.
            If InStr(comptype, "OPTICAL") > 0 Then
                shWorkSheet.Cells(m_Row, m_Col).Value = "Eye/Sph/Cyl/Axis/Add"
            Else
                shWorkSheet.Cells(m_Row, m_Col).Value = Setting.BatchHeading
            End If
            SharedExport.FormatRow(m_Row, m_Col, shWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, System.Drawing.Color.Red, System.Drawing.Color.Silver, 0)

            m_Col = m_Col + 1
            shWorkSheet.Cells(m_Row, m_Col).Value = "Qty"
            SharedExport.FormatRow(m_Row, m_Col, shWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, System.Drawing.Color.Red, System.Drawing.Color.Silver, 0)

            m_Col = m_Col + 1
            shWorkSheet.Cells(m_Row, m_Col).Value = "Rate"
            SharedExport.FormatRow(m_Row, m_Col, shWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, System.Drawing.Color.Red, System.Drawing.Color.Silver, 0)

            m_Col = m_Col + 1
            shWorkSheet.Cells(m_Row, m_Col).Value = "DisP1"
            SharedExport.FormatRow(m_Row, m_Col, shWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, System.Drawing.Color.Red, System.Drawing.Color.Silver, 0)

            m_Col = m_Col + 1
            shWorkSheet.Cells(m_Row, m_Col).Value = "DisP2"
            SharedExport.FormatRow(m_Row, m_Col, shWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, System.Drawing.Color.Red, System.Drawing.Color.Silver, 0)

            m_Col = m_Col + 1
            shWorkSheet.Cells(m_Row, m_Col).Value = "BillP1"
            SharedExport.FormatRow(m_Row, m_Col, shWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, System.Drawing.Color.Red, System.Drawing.Color.Silver, 0)

            m_Col = m_Col + 1
            shWorkSheet.Cells(m_Row, m_Col).Value = "Amount"
            SharedExport.FormatRow(m_Row, m_Col, shWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, System.Drawing.Color.Red, System.Drawing.Color.Silver, 0)


            ' Every handled row takes the next sheet row. Rows with any other tp value, and
            ' "total" rows when repTotal is not "Yes", are skipped without using a row. Grouping
            ' depends entirely on the order of repDt, because this loop does no sorting.
            For Each dr As DataRow In repDt.Rows
                If dr("tp") = "job" Then
                    m_Row = m_Row + 1
                    m_Col = 0
                    m_Col = m_Col + 1
                    ' NumberFormat "@" is set before Value, so Excel stores the challan number and
                    ' date as text instead of turning them into numbers or dates.
                    shWorkSheet.Cells(m_Row, m_Col).NumberFormat = "@"
                    shWorkSheet.Cells(m_Row, m_Col).Value = dr("challan")
                    m_Col = m_Col + 1
                    shWorkSheet.Cells(m_Row, m_Col).NumberFormat = "@"
                    shWorkSheet.Cells(m_Row, m_Col).Value = dr("date")
                    m_Col = m_Col + 1
                    shWorkSheet.Cells(m_Row, m_Col).Value = dr("lname")
                    m_Col = m_Col + 1
                    shWorkSheet.Cells(m_Row, m_Col).Value = dr("city")
                    m_Col = m_Col + 1
                    ' Val takes the leading numeric part of the field and gives 0 for text that is
                    ' not a number. The format string has Setting.Deci zeros after the point: with
                    ' Deci = 2 it is "0.00", so 1234.5 becomes "1234.50", while 0 or a negative
                    ' value is shown as "-". IIf evaluates both branches before choosing.
                    shWorkSheet.Cells(m_Row, m_Col).Value = IIf(Val(dr("gross")) > 0, Format(Val(dr("gross")), "0." & New String("0", Setting.Deci)), "-")
                    m_Col = m_Col + 1
                    shWorkSheet.Cells(m_Row, m_Col).Value = IIf(Val(dr("disc")) > 0, Format(Val(dr("disc")), "0." & New String("0", Setting.Deci)), "-")
                    m_Col = m_Col + 1
                    shWorkSheet.Cells(m_Row, m_Col).Value = IIf(Val(dr("tax")) > 0, Format(Val(dr("tax")), "0." & New String("0", Setting.Deci)), "-")
                    m_Col = m_Col + 1
                    shWorkSheet.Cells(m_Row, m_Col).Value = IIf(Val(dr("other")) > 0, Format(Val(dr("other")), "0." & New String("0", Setting.Deci)), "-")
                    m_Col = m_Col + 1
                    ' Round-off uses <> 0 rather than > 0, so a negative round-off such as -0.4
                    ' prints as "-0.40" where the other amount columns would show "-".
                    shWorkSheet.Cells(m_Row, m_Col).Value = IIf(Val(dr("roff")) <> 0, Format(Val(dr("roff")), "0." & New String("0", Setting.Deci)), "-")
                    m_Col = m_Col + 1
                    ' Net amount is cash plus final, so a row with cash 0 and final 500 shows
                    ' "500.00" with Deci = 2.
                    shWorkSheet.Cells(m_Row, m_Col).Value = IIf((Val(dr("cash")) + Val(dr("final"))) > 0, Format((Val(dr("cash")) + Val(dr("final"))), "0." & New String("0", Setting.Deci)), "-")
                    ' The totals add the raw Val values, negatives included. A column shown as "-"
                    ' can still change its total, so a total may not equal the sum of the visible
                    ' cells.
                    totGross = totGross + Val(dr("gross"))
                    totDisc = totDisc + Val(dr("disc"))
                    totTax = totTax + Val(dr("tax"))
                    totOther = totOther + Val(dr("other"))
                    totRoff = totRoff + Val(dr("roff"))
                    totTotal = totTotal + Val(dr("cash")) + Val(dr("final"))
                ElseIf dr("tp") = "item" Then
                    m_Row = m_Row + 1
                    m_Col = 0
                    m_Col = m_Col + 1
                    ' Item rows fill columns 1 to 8 directly from the row, and numeric fields go
                    ' in unformatted so Excel keeps them as numbers.
                    shWorkSheet.Cells(m_Row, m_Col).Value = dr("billname")
                    m_Col = m_Col + 1
                    If InStr(comptype, "OPTICAL") > 0 Then
                        ' In optical mode the five lens fields are joined with "/" in heading
                        ' order Eye/Sph/Cyl/Axis/Add, with batch standing in the Eye slot.
                        shWorkSheet.Cells(m_Row, m_Col).Value = dr("batch") & "/" & dr("sph") & "/" & dr("cyl") & "/" & dr("axis") & "/" & dr("addi")
                    Else
                        ' Appending an empty string turns the batch value into a String before it
                        ' is written.
                        shWorkSheet.Cells(m_Row, m_Col).Value = dr("batch") & ""
                    End If
                    m_Col = m_Col + 1
                    shWorkSheet.Cells(m_Row, m_Col).Value = dr("qty")
                    m_Col = m_Col + 1
                    shWorkSheet.Cells(m_Row, m_Col).Value = dr("rate")
                    m_Col = m_Col + 1
                    shWorkSheet.Cells(m_Row, m_Col).Value = dr("disc1")
                    m_Col = m_Col + 1
                    shWorkSheet.Cells(m_Row, m_Col).Value = dr("disc2")
                    m_Col = m_Col + 1
                    shWorkSheet.Cells(m_Row, m_Col).Value = dr("addis")
                    m_Col = m_Col + 1
                    shWorkSheet.Cells(m_Row, m_Col).Value = dr("amount")
                ElseIf dr("tp") = "comp" Then
                    m_Row = m_Row + 1
                    m_Col = 0
                    m_Col = m_Col + 1
                    shWorkSheet.Cells(m_Row, m_Col).Value = dr("billname")
                    ' Comp rows use the same column positions as item rows but in a blue font. The
                    ' double increments leave column 2 (batch) and column 4 (rate) empty.
                    shWorkSheet.Cells(m_Row, m_Col).Font.Color = Color.Blue
                    m_Col = m_Col + 1
                    m_Col = m_Col + 1
                    shWorkSheet.Cells(m_Row, m_Col).Value = dr("qty")
                    shWorkSheet.Cells(m_Row, m_Col).Font.Color = Color.Blue
                    m_Col = m_Col + 1
                    m_Col = m_Col + 1
                    shWorkSheet.Cells(m_Row, m_Col).Value = dr("disc1")
                    shWorkSheet.Cells(m_Row, m_Col).Font.Color = Color.Blue
                    m_Col = m_Col + 1
                    shWorkSheet.Cells(m_Row, m_Col).Value = dr("disc2")
                    shWorkSheet.Cells(m_Row, m_Col).Font.Color = Color.Blue
                    m_Col = m_Col + 1
                    shWorkSheet.Cells(m_Row, m_Col).Value = dr("addis")
                    shWorkSheet.Cells(m_Row, m_Col).Font.Color = Color.Blue
                    m_Col = m_Col + 1
                    shWorkSheet.Cells(m_Row, m_Col).Value = dr("amount")
                    shWorkSheet.Cells(m_Row, m_Col).Font.Color = Color.Blue


                ElseIf dr("tp") = "total" Then
                    ' Total rows start at column 4, because 3 + 1 = 4. The label sits under
                    ' Station and the six amounts land in columns 5 to 10, the same columns as the
                    ' job row amounts.
                    If repTotal = "Yes" Then
                        m_Row = m_Row + 1
                        m_Col = 3
                        m_Col = m_Col + 1
                        shWorkSheet.Cells(m_Row, m_Col).Value = dr("billname")
                        ' The label cell gets DarkMagenta and Yellow colours, and each amount cell
                        ' below gets Black and White, so a subtotal stands out from the plain job
                        ' rows.
                        SharedExport.FormatRow(m_Row, m_Col, shWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, System.Drawing.Color.DarkMagenta, System.Drawing.Color.Yellow, 2)

                        m_Col = m_Col + 1
                        ' Amounts use the same Val, Deci and "-" rules as job rows, including <> 0
                        ' for round-off and cash + final for net. Subtotals do not touch the tot
                        ' accumulators.
                        shWorkSheet.Cells(m_Row, m_Col).Value = IIf(Val(dr("gross")) > 0, Format(Val(dr("gross")), "0." & New String("0", Setting.Deci)), "-")
                        SharedExport.FormatRow(m_Row, m_Col, shWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, System.Drawing.Color.Black, System.Drawing.Color.White, 0)

                        m_Col = m_Col + 1
                        shWorkSheet.Cells(m_Row, m_Col).Value = IIf(Val(dr("disc")) > 0, Format(Val(dr("disc")), "0." & New String("0", Setting.Deci)), "-")
                        SharedExport.FormatRow(m_Row, m_Col, shWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, System.Drawing.Color.Black, System.Drawing.Color.White, 0)

                        m_Col = m_Col + 1
                        shWorkSheet.Cells(m_Row, m_Col).Value = IIf(Val(dr("tax")) > 0, Format(Val(dr("tax")), "0." & New String("0", Setting.Deci)), "-")
                        SharedExport.FormatRow(m_Row, m_Col, shWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, System.Drawing.Color.Black, System.Drawing.Color.White, 0)

                        m_Col = m_Col + 1
                        shWorkSheet.Cells(m_Row, m_Col).Value = IIf(Val(dr("other")) > 0, Format(Val(dr("other")), "0." & New String("0", Setting.Deci)), "-")
                        SharedExport.FormatRow(m_Row, m_Col, shWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, System.Drawing.Color.Black, System.Drawing.Color.White, 0)

                        m_Col = m_Col + 1
                        shWorkSheet.Cells(m_Row, m_Col).Value = IIf(Val(dr("roff")) <> 0, Format(Val(dr("roff")), "0." & New String("0", Setting.Deci)), "-")
                        SharedExport.FormatRow(m_Row, m_Col, shWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, System.Drawing.Color.Black, System.Drawing.Color.White, 0)

                        m_Col = m_Col + 1
                        shWorkSheet.Cells(m_Row, m_Col).Value = IIf((Val(dr("cash")) + Val(dr("final"))) > 0, Format((Val(dr("cash")) + Val(dr("final"))), "0." & New String("0", Setting.Deci)), "-")
                        SharedExport.FormatRow(m_Row, m_Col, shWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, System.Drawing.Color.Black, System.Drawing.Color.White, 0)

                    End If
                End If
            Next

            ' Every used column is sized once all data is in place, so wide party names or
            ' descriptions are not cut off.
            shWorkSheet.Columns.AutoFit()
            ' Making Excel visible hands the unsaved workbook to the user. The application is not
            ' closed here, so the window stays open after the references below are released.
            appXcel.Visible = True

        Catch ex As Exception
            ' Any failure, including COM errors from Excel, is shown as the full exception text.
            ' Rows written before the error stay in the workbook.
            MsgBox(ex.ToString)
        Finally
            ' The application, workbook and sheet references are passed to releaseObject one after
            ' another, then cleared. Setting the Integer counters to Nothing sets them to 0.
            releaseObject(appXcel)
            releaseObject(bkWorkBook)
            releaseObject(shWorkSheet)
            appXcel = Nothing
            bkWorkBook = Nothing
            shWorkSheet = Nothing
            m_Col = Nothing
            m_Row = Nothing
            ' Restores the pointer last, after cleanup, on both the success path and the error
            ' path.
            Cursor = Cursors.Default
        End Try
    End Sub

End Class
