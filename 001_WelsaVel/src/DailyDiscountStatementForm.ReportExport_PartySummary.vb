' Exports the party discount report held in repDt to an Excel workbook through Office interop. It
' then shows the workbook in Excel, publishes the sheet as a PDF, or just saves it. The sheet gets
' a company banner and a report title, a heading row whose columns depend on repFormat and
' setupmodule.Setting.Itmcode, one sheet row for each repDt row chosen by its "tp" value, and a
' closing totals row taken from the form's net* fields. A wait form stays up for the whole run,
' and errors go to a message box rather than to the caller. The counters col and rw carry the
' position through every step, and the data branches advance col in step with the heading row so
' values land under the right heading.
Imports System.IO
Partial Public Class DailyDiscountStatementForm
    Inherits Form

    ''' <summary>
    ''' Open picks the output: "excel" saves and shows the workbook, "pdf" publishes the sheet
    ''' without saving the workbook, and any other value saves it and quits Excel. The data and
    ''' labels come from form state: repDt, repFormat, repDateFrom, repDateTo, the company fields
    ''' and the net* totals.
    ''' </summary>
    Public Sub ReportExport_PartySummary(ByVal Open As String)

        Dim ss As String
        ss = String.Empty


        ' Closing before showing restarts the overlay even if it is already up. The Refresh calls
        ' paint the overlay and its message at once, because the export below runs on the UI
        ' thread and no painting happens until it returns.
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Exporting Report"
        pleasewaitform.lblMsg2.Text = "to Excel file"
        pleasewaitform.Refresh()

        ' A new Excel instance is started for every export; it stays hidden unless the "excel"
        ' branch makes it visible.
        Dim excel As Microsoft.Office.Interop.Excel.Application = New Microsoft.Office.Interop.Excel.Application
        Dim wBook As Microsoft.Office.Interop.Excel.Workbook
        Dim wSheet As Microsoft.Office.Interop.Excel.Worksheet
        Dim col As Integer, rw As Integer
        wBook = Nothing
        wSheet = Nothing
        ' rw starts at 1 because Excel cell indexes are one-based.
        col = 0 : rw = 1
        Dim wrtStr As String, tStr As String
        Dim tmpFn As String

        ' Hour, minute and second are plain integers without padding, so 14:05:09 gives "_14_5_9".
        tmpFn = "DiscountItemSummary_" & Now.Date & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
        ' ExcelFilename is a form field holding the .xls path used by both save branches. tStr is
        ' the same path without an extension and is used only as the PDF target.
        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\" & tmpFn & ".xls"
        tStr = My.Application.Info.DirectoryPath & "\reports\" & tmpFn

        ' zx holds each cell's text before it is written; because it is a String, raw values such
        ' as qty are turned into text on assignment.
        Dim zx As String
        zx = String.Empty
        Try
            Cursor = Cursors.WaitCursor
            wBook = excel.Workbooks.Add
            wSheet = wBook.ActiveSheet


            ' lastCol equals the number of heading columns built below and serves as the right
            ' edge of the title rows. Summary gives 10 + 1 = 11. Detail with Itmcode "A" gives 10
            ' + 2 + 1 = 13, for separate code and product columns plus the unit column. Detail
            ' otherwise gives 10 + 1 + 1 = 12.
            Dim lastCol As Integer = 10
            If repFormat = "Summary" Then
                lastCol = lastCol + 1
            Else
                If setupmodule.Setting.Itmcode = "A" Then
                    lastCol = lastCol + 1
                    lastCol = lastCol + 1
                Else
                    lastCol = lastCol + 1
                End If
                lastCol = lastCol + 1 'since now qty and units are 2 diff. col
            End If

            col = 1 : rw = 1
            ' Each title row puts its text in column B and passes lastCol to FormatRow together
            ' with StyleExcel.Merge, so the banner is styled across the full table width.
            wSheet.Cells(rw, lastCol).MergeCells = True
            wSheet.Cells(rw, 2).Value = compname
            FormatRow(rw, lastCol, wSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 13)

            rw += 1
            wSheet.Cells(rw, lastCol).MergeCells = True
            wSheet.Cells(rw, 2).Value = companyadd
            FormatRow(rw, lastCol, wSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            rw += 1
            wSheet.Cells(rw, lastCol).MergeCells = True
            ' Both extra address lines share one row, joined by a single space.
            wSheet.Cells(rw, 2).Value = companyAdd1 & " " & companyAdd2
            FormatRow(rw, lastCol, wSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)


            rw += 1
            wSheet.Cells(rw, lastCol).MergeCells = True

            ' Only the title word changes with repFormat. Both dates are written as two-digit day,
            ' two-digit month and four-digit year.
            If repFormat = "Summary" Then
                wSheet.Cells(rw, 2).Value = "PARTY DISCOUNT SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
            Else

                wSheet.Cells(rw, 2).Value = "PARTY DISCOUNT STATEMENT From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
            End If
            FormatRow(rw, lastCol, wSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            ' With col still 1 this range is one cell in column A, so only column A is fitted
            ' here; the whole sheet is fitted again after the data.
            wSheet.Range(wSheet.Cells(rw, col), wSheet.Cells(rw, 1)).EntireColumn.AutoFit()

            ' Every cell below follows the same pattern of advancing col, writing the value and
            ' then formatting it, so col starts at 0 and is incremented before each write.
            col = 0

            rw += 1
            col += 1

            wSheet.Cells(rw, col).Value = "S.NO."
            FormatRow(rw, col, wSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            ' Summary has 11 headings: S.NO, PARTY NAME and QUANTITY through AMOUNT. Detail adds
            ' PACKING, plus either one combined party/product column (12 in all) or separate PARTY
            ' NAME/CODE and PRODUCT columns when Itmcode is "A" (13 in all). Each count matches
            ' lastCol.
            If repFormat = "Summary" Then
                col += 1
                wSheet.Cells(rw, col).Value = "PARTY NAME"
                FormatRow(rw, col, wSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            Else
                If setupmodule.Setting.Itmcode = "A" Then
                    col += 1
                    wSheet.Cells(rw, col).Value = "PARTY NAME/CODE"
                    FormatRow(rw, col, wSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

                    col += 1
                    wSheet.Cells(rw, col).Value = "PRODUCT"
                    FormatRow(rw, col, wSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
                Else
                    col += 1
                    wSheet.Cells(rw, col).Value = "PARTY NAME/PRODUCT"
                    FormatRow(rw, col, wSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
                End If

                col += 1
                wSheet.Cells(rw, col).Value = "PACKING"
                FormatRow(rw, col, wSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            End If

            col += 1
            wSheet.Cells(rw, col).Value = "QUANTITY"
            FormatRow(rw, col, wSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            col += 1
            wSheet.Cells(rw, col).Value = "UNIT"
            FormatRow(rw, col, wSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            col += 1
            wSheet.Cells(rw, col).Value = "GROSS"
            ' From GROSS onward the second style argument is TopHeading; S.NO through UNIT pass
            ' SubHeading there.
            FormatRow(rw, col, wSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            col += 1
            wSheet.Cells(rw, col).Value = "ITEM 1"
            FormatRow(rw, col, wSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            col += 1
            wSheet.Cells(rw, col).Value = "ITEM 2"
            FormatRow(rw, col, wSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            col += 1
            wSheet.Cells(rw, col).Value = "IVOL 1"
            FormatRow(rw, col, wSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            col += 1
            wSheet.Cells(rw, col).Value = "IVOL 2"
            FormatRow(rw, col, wSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            col += 1
            wSheet.Cells(rw, col).Value = "BILL"
            FormatRow(rw, col, wSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            col += 1
            wSheet.Cells(rw, col).Value = "AMOUNT"
            FormatRow(rw, col, wSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            ' The "tp" column sets the type of each repDt row. "main" rows carry a party name and
            ' city, "item" rows carry packing and unit, and "total" rows carry subtotals. Rows
            ' with any other tp value write nothing, and each written row moves rw down by one.
            For Each repRow As DataRow In repDt.Rows
                If repRow.Item("tp") = "main" Then
                    rw += 1 : col = 0

                    ' In Detail format a "main" row gets only the serial number and the party
                    ' name, in red on yellow. The col steps past the product and packing columns
                    ' are not followed by any write, so its quantity and amount cells stay empty.
                    If repFormat = "Detail" Then
                        zx = Mid(repRow.Item("sno"), 1, 20)
                        col += 1
                        wSheet.Cells(rw, col).Value = zx
                        FormatRow(rw, col, wSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Red, Color.Yellow, 2)

                        If repFormat = "Summary" Then
                            col += 1
                            ' The city is added in brackets when it is not empty, and the result
                            ' is cut to 30 characters. For example, lname "ABC TRADERS" with city
                            ' " NORTH " gives "ABC TRADERS(NORTH)".
                            zx = Mid(repRow.Item("lname") & IIf(repRow.Item("city").ToString.Length > 0, "(" & repRow.Item("city").ToString.Trim & ")", ""), 1, 30)
                            wSheet.Cells(rw, col).Value = zx
                            FormatRow(rw, col, wSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Red, Color.Yellow, 2)
                        Else
                            If setupmodule.Setting.Itmcode = "A" Then
                                col += 1
                                zx = Mid(repRow.Item("lname") & IIf(repRow.Item("city").ToString.Length > 0, "(" & repRow.Item("city").ToString.Trim & ")", ""), 1, 30)
                                wSheet.Cells(rw, col).Value = zx
                                FormatRow(rw, col, wSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Red, Color.Yellow, 2)
                                ' When Itmcode is "A" this step skips the PRODUCT column, which a
                                ' party row leaves empty.
                                col += 1
                            Else
                                col += 1
                                zx = Mid(repRow.Item("lname") & IIf(repRow.Item("city").ToString.Length > 0, "(" & repRow.Item("city").ToString.Trim & ")", ""), 1, 30)
                                wSheet.Cells(rw, col).Value = zx
                                FormatRow(rw, col, wSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Red, Color.Yellow, 2)
                            End If

                            col += 1  'packing
                        End If
                    Else

                        ' Any repFormat other than "Detail", including "Summary", writes the full
                        ' party line in blue on white, with quantity and amounts.
                        zx = Mid(repRow.Item("sno"), 1, 20)
                        col += 1
                        wSheet.Cells(rw, col).Value = zx
                        FormatRow(rw, col, wSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)

                        If repFormat = "Summary" Then
                            col += 1
                            zx = Mid(repRow.Item("lname") & IIf(repRow.Item("city").ToString.Length > 0, "(" & repRow.Item("city").ToString.Trim & ")", ""), 1, 30)
                            wSheet.Cells(rw, col).Value = zx
                            FormatRow(rw, col, wSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Blue, Color.White, 2)
                        Else
                            If setupmodule.Setting.Itmcode = "A" Then
                                col += 1
                                zx = Mid(repRow.Item("lname") & IIf(repRow.Item("city").ToString.Length > 0, "(" & repRow.Item("city").ToString.Trim & ")", ""), 1, 30)
                                wSheet.Cells(rw, col).Value = zx
                                FormatRow(rw, col, wSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Blue, Color.White, 2)

                                col += 1
                            Else
                                col += 1
                                zx = Mid(repRow.Item("lname") & IIf(repRow.Item("city").ToString.Length > 0, "(" & repRow.Item("city").ToString.Trim & ")", ""), 1, 30)
                                wSheet.Cells(rw, col).Value = zx
                                FormatRow(rw, col, wSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Blue, Color.White, 2)
                            End If

                            col += 1  'packing
                        End If

                        ' Quantity is written as it comes from repDt, without the decimal
                        ' formatting the amounts get.
                        zx = repRow.Item("qty")

                        col += 1
                        wSheet.Cells(rw, col).Value = zx
                        FormatRow(rw, col, wSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)

                        ' This step passes over the UNIT column. In the Summary layout qty lands
                        ' in column 3 and gramount in column 5 under GROSS, and the six amounts
                        ' after it fill columns 6 to 11, ITEM 1 through AMOUNT.
                        col += 1
                        ' The pattern is "0." followed by Deci zeros. With Deci = 2,
                        ' Val("1234.567") is written as "1234.57". Val reads only the leading
                        ' number of the value's text, so text that does not start with a number
                        ' becomes 0.
                        zx = Format(Val(repRow.Item("gramount")), "0." & New String("0", setupmodule.Setting.Deci))
                        col += 1
                        wSheet.Cells(rw, col).Value = zx
                        FormatRow(rw, col, wSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)

                        zx = Format(Val(repRow.Item("DISCamo1")), "0." & New String("0", setupmodule.Setting.Deci))


                        col += 1
                        wSheet.Cells(rw, col).Value = zx
                        FormatRow(rw, col, wSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)


                        zx = Format(Val(repRow.Item("discamo2")), "0." & New String("0", setupmodule.Setting.Deci))

                        col += 1
                        wSheet.Cells(rw, col).Value = zx
                        FormatRow(rw, col, wSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)

                        zx = Format(Val(repRow.Item("vdis1")), "0." & New String("0", setupmodule.Setting.Deci))

                        col += 1
                        wSheet.Cells(rw, col).Value = zx
                        FormatRow(rw, col, wSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)


                        zx = Format(Val(repRow.Item("vdis2")), "0." & New String("0", setupmodule.Setting.Deci))

                        col += 1
                        wSheet.Cells(rw, col).Value = zx
                        FormatRow(rw, col, wSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)

                        zx = Format(Val(repRow.Item("addisamo")), "0." & New String("0", setupmodule.Setting.Deci))

                        col += 1
                        wSheet.Cells(rw, col).Value = zx
                        FormatRow(rw, col, wSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)

                        zx = Format(Val(repRow.Item("total")), "0." & New String("0", setupmodule.Setting.Deci))

                        col += 1
                        wSheet.Cells(rw, col).Value = zx
                        FormatRow(rw, col, wSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)


                    End If

                ElseIf repRow.Item("tp") = "item" Then

                    ' Item rows always follow the Detail layout, whatever repFormat is. With
                    ' Itmcode "A" the "name" value goes under PARTY NAME/CODE and "lname" under
                    ' PRODUCT; otherwise "lname" alone goes in column 2.
                    rw += 1 : col = 0
                    zx = Mid(repRow.Item("sno"), 1, 20)
                    col += 1
                    wSheet.Cells(rw, col).Value = zx
                    FormatRow(rw, col, wSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)

                    If setupmodule.Setting.Itmcode = "A" Then

                        zx = Mid(repRow.Item("name"), 1, 30)
                        col += 1
                        wSheet.Cells(rw, col).Value = zx
                        FormatRow(rw, col, wSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Blue, Color.White, 2)

                        zx = Mid(repRow.Item("lname"), 1, 30)
                        col += 1
                        wSheet.Cells(rw, col).Value = zx
                        FormatRow(rw, col, wSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Blue, Color.White, 2)

                    Else

                        zx = Mid(repRow.Item("lname"), 1, 30)
                        col += 1
                        wSheet.Cells(rw, col).Value = zx
                        FormatRow(rw, col, wSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Blue, Color.White, 2)
                    End If

                    ' Joining with "" turns a DBNull packing into an empty string before Mid keeps
                    ' its first 10 characters.
                    zx = Mid(repRow.Item("packing") & "", 1, 10)
                    col += 1
                    wSheet.Cells(rw, col).Value = zx
                    FormatRow(rw, col, wSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Blue, Color.White, 2)

                    zx = repRow.Item("qty")
                    col += 1
                    wSheet.Cells(rw, col).Value = zx
                    FormatRow(rw, col, wSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)

                    ' Unlike party lines, item lines fill the UNIT column, so the seven amounts
                    ' after it line up with GROSS through AMOUNT.
                    zx = repRow.Item("unit")
                    col += 1
                    wSheet.Cells(rw, col).Value = zx
                    FormatRow(rw, col, wSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)


                    zx = Format(Val(repRow.Item("gramount")), "0." & New String("0", setupmodule.Setting.Deci))
                    col += 1
                    wSheet.Cells(rw, col).Value = zx
                    FormatRow(rw, col, wSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)

                    zx = Format(Val(repRow.Item("DISCamo1")), "0." & New String("0", setupmodule.Setting.Deci))
                    col += 1
                    wSheet.Cells(rw, col).Value = zx
                    FormatRow(rw, col, wSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)

                    zx = Format(Val(repRow.Item("discamo2")), "0." & New String("0", setupmodule.Setting.Deci))
                    col += 1
                    wSheet.Cells(rw, col).Value = zx
                    FormatRow(rw, col, wSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)


                    zx = Format(Val(repRow.Item("vdis1")), "0." & New String("0", setupmodule.Setting.Deci))
                    col += 1
                    wSheet.Cells(rw, col).Value = zx
                    FormatRow(rw, col, wSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)

                    zx = Format(Val(repRow.Item("vdis2")), "0." & New String("0", setupmodule.Setting.Deci))
                    col += 1
                    wSheet.Cells(rw, col).Value = zx
                    FormatRow(rw, col, wSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)

                    zx = Format(Val(repRow.Item("addisamo")), "0." & New String("0", setupmodule.Setting.Deci))
                    col += 1
                    wSheet.Cells(rw, col).Value = zx
                    FormatRow(rw, col, wSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)

                    zx = Format(Val(repRow.Item("total")), "0." & New String("0", setupmodule.Setting.Deci))
                    col += 1
                    wSheet.Cells(rw, col).Value = zx
                    FormatRow(rw, col, wSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)

                ElseIf repRow.Item("tp") = "total" Then

                    ' Subtotal rows leave S.NO and the name columns empty. "Total" goes in column
                    ' 3 when Itmcode is "A" and in column 2 otherwise, the next (PACKING) cell is
                    ' blanked, and quantity then lands under QUANTITY, matching the Detail layout.
                    rw += 1 : col = 0
                    col += 1

                    If setupmodule.Setting.Itmcode = "A" Then
                        col += 1
                        col += 1
                    Else
                        col += 1
                    End If


                    wSheet.Cells(rw, col).Value = "Total"
                    FormatRow(rw, col, wSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)

                    col += 1
                    wSheet.Cells(rw, col).Value = ""
                    FormatRow(rw, col, wSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.White, 2)


                    zx = repRow.Item("qty")

                    col += 1
                    wSheet.Cells(rw, col).Value = zx
                    FormatRow(rw, col, wSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                    ' The UNIT cell gets an empty value but is still formatted like the rest of
                    ' the subtotal row.
                    col += 1
                    wSheet.Cells(rw, col).Value = ""
                    FormatRow(rw, col, wSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)

                    zx = Format(Val(repRow.Item("gramount")), "0." & New String("0", setupmodule.Setting.Deci))
                    col += 1
                    wSheet.Cells(rw, col).Value = zx
                    FormatRow(rw, col, wSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)

                    zx = Format(Val(repRow.Item("DISCamo1")), "0." & New String("0", setupmodule.Setting.Deci))
                    col += 1
                    wSheet.Cells(rw, col).Value = zx
                    FormatRow(rw, col, wSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)


                    zx = Format(Val(repRow.Item("discamo2")), "0." & New String("0", setupmodule.Setting.Deci))
                    col += 1
                    wSheet.Cells(rw, col).Value = zx
                    FormatRow(rw, col, wSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)

                    zx = Format(Val(repRow.Item("vdis1")), "0." & New String("0", setupmodule.Setting.Deci))
                    col += 1
                    wSheet.Cells(rw, col).Value = zx
                    FormatRow(rw, col, wSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)

                    zx = Format(Val(repRow.Item("vdis2")), "0." & New String("0", setupmodule.Setting.Deci))
                    col += 1
                    wSheet.Cells(rw, col).Value = zx
                    FormatRow(rw, col, wSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)

                    zx = Format(Val(repRow.Item("addisamo")), "0." & New String("0", setupmodule.Setting.Deci))
                    col += 1
                    wSheet.Cells(rw, col).Value = zx
                    FormatRow(rw, col, wSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)

                    zx = Format(Val(repRow.Item("total")), "0." & New String("0", setupmodule.Setting.Deci))
                    col += 1
                    wSheet.Cells(rw, col).Value = zx
                    FormatRow(rw, col, wSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)


                End If

            Next

            ' The grand totals row comes after all repDt rows and reads the form-level net*
            ' fields; nothing on the sheet is summed here.
            rw += 1 : col = 0

            col += 1

            ' "Totals : " goes in column 2 for Summary. For Detail it goes in the PACKING column,
            ' which is column 4 with Itmcode "A" and 3 otherwise. Either way the quantity that
            ' follows lands under QUANTITY.
            If repFormat = "Summary" Then
                col += 1
                zx = "Totals : "
                wSheet.Cells(rw, col).Value = zx
                FormatRow(rw, col, wSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)


            Else
                If setupmodule.Setting.Itmcode = "A" Then
                    col += 1
                    col += 1
                Else
                    col += 1
                End If

                col += 1
                zx = "Totals : "
                wSheet.Cells(rw, col).Value = zx
                FormatRow(rw, col, wSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            End If
            ' A positive netFr is appended after a plus sign, so netQt 120 with netFr 5 gives
            ' "120+5". A netFr of zero or below shows netQt alone.
            If netFr > 0 Then
                zx = netQt & "+" & netFr
            Else
                zx = netQt
            End If
            col += 1
            wSheet.Cells(rw, col).Value = zx
            FormatRow(rw, col, wSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            col += 1
            wSheet.Cells(rw, col).Value = ""
            FormatRow(rw, col, wSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            ' The seven amounts follow heading order, GROSS, ITEM 1, ITEM 2, IVOL 1, IVOL 2, BILL
            ' and AMOUNT, taken from netGr, netD1, netD2, netV1, netV2, netB and netAm with the
            ' same Deci pattern as the data rows.
            zx = Format(netGr, "0." & New String("0", setupmodule.Setting.Deci))
            col += 1
            wSheet.Cells(rw, col).Value = zx
            FormatRow(rw, col, wSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            zx = Format(netD1, "0." & New String("0", setupmodule.Setting.Deci))

            col += 1
            wSheet.Cells(rw, col).Value = zx
            FormatRow(rw, col, wSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            zx = Format(netD2, "0." & New String("0", setupmodule.Setting.Deci))
            col += 1
            wSheet.Cells(rw, col).Value = zx
            FormatRow(rw, col, wSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            zx = Format(netV1, "0." & New String("0", setupmodule.Setting.Deci))
            col += 1
            wSheet.Cells(rw, col).Value = zx
            FormatRow(rw, col, wSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            zx = Format(netV2, "0." & New String("0", setupmodule.Setting.Deci))
            col += 1
            wSheet.Cells(rw, col).Value = zx
            FormatRow(rw, col, wSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)


            zx = Format(netB, "0." & New String("0", setupmodule.Setting.Deci))
            col += 1
            wSheet.Cells(rw, col).Value = zx
            FormatRow(rw, col, wSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            zx = Format(netAm, "0." & New String("0", setupmodule.Setting.Deci))
            col += 1
            wSheet.Cells(rw, col).Value = zx
            FormatRow(rw, col, wSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)


            ' Fitting runs before the footer is written, so the footer's length does not widen
            ' column A.
            wSheet.Columns.AutoFit()

            ' Adding 3 leaves two empty rows between the totals row and the footer line.
            rw += 3
            col = 0
            col += 1
            wSheet.Cells(rw, 1).FONT.Name = "Courier New"
            wSheet.Cells(rw, 1).value = "Our software: Sample ERP 0000000000"
            FormatRow_Merge(rw, 1, wSheet, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)

            If Open = "excel" Then
                wBook.SaveAs(ExcelFilename)
                ' Excel is left running and visible with the saved workbook; this branch does not
                ' quit it.
                excel.Visible = True
            ElseIf Open = "pdf" Then
                ' The arguments are type, file name, quality, include document properties, ignore
                ' print areas, from page, to page and open after publish. All pages go into the
                ' PDF, and it opens when done. The workbook itself is not saved in this
                ' branch: it is closed unsaved and Excel quit.
                wSheet.ExportAsFixedFormat(Microsoft.Office.Interop.Excel.XlFixedFormatType.xlTypePDF, tStr, Microsoft.Office.Interop.Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, Type.Missing, Type.Missing, True)
                wBook.Close(False)
                excel.Quit()
            Else
                wBook.SaveAs(ExcelFilename)
                ' Any Open value other than "excel" or "pdf" saves the workbook and then quits
                ' the Excel this method started.
                excel.Quit()
            End If

            ' These calls run only when the export succeeds; the error path closes and quits Excel
            ' but does not pass the objects here.
            releaseObject(excel)
            releaseObject(wBook)
            releaseObject(wSheet)


        Catch ex As Exception
            ' The full exception text is shown and not rethrown, so the code after the Try block
            ' still closes the wait forms.
            MsgBox(ex.ToString)
            ' If Excel was already made visible it is left open for the user. Otherwise the
            ' workbook is closed unsaved and the hidden instance is quit, so no invisible Excel
            ' keeps running.
            If Not excel.Visible Then
                If wBook IsNot Nothing Then wBook.Close(False)
                excel.Quit()
            End If
        Finally
            ' Clearing the references and restoring the cursor happen on both the success and the
            ' error path.
            excel = Nothing : wBook = Nothing
            wSheet = Nothing
            col = 0 : rw = 0
            Cursor = Cursors.Default
        End Try

        ' The wait forms close only here, after the export has finished or its error has been
        ' shown.
        pleasewaitform.Close()
        WaitShadow.Close()


    End Sub

End Class
