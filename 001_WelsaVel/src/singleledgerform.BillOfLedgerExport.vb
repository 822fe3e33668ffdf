' Builds a formatted Excel ledger sheet for one party from the rows of billDt, then saves it,
' exports it to PDF, or saves it and ends Excel, depending on the requested mode. The single
' method drives Excel through COM interop in this order: column widths, merged company and party
' banner rows, a heading row, one line per item row with running totals, a totals row and a
' summary section built from total rows. It reads shared form and module state (party details,
' comptype, myStyle, TxtSlipNo, setting, curRow, billDt). It writes the ExcelFilename field and
' the shared JobLogoModule.rowno counter. The layout choices made at the start (petrol-pump mode,
' new style, slip numbers) are tested again at every later stage, so those stages stay aligned
' column for column. Progress goes through the caller's IProgress, and the Finally block releases
' the COM references however the Try ends.
Partial Friend Class singleledgerform
    Inherits Form

    ''' <summary>
    ''' Returns True only when every step in the Try completes; any exception shows its text,
    ''' attempts to close Excel and returns False. Open selects the output ("excel", "pdf" or
    ''' anything else), and myProgress receives raw billDt row indexes rather than percentages.
    ''' </summary>
    Public Function ReportExport_BillOfLedger(Open As String, myProgress As IProgress(Of Integer)) As Boolean
        Dim ret As Boolean = False
        ' Excel is started before the Try, so a failure to create it reaches the caller directly,
        ' without the message box or the Finally cleanup.
        Dim ExcelApp As Microsoft.Office.Interop.Excel.Application = New Microsoft.Office.Interop.Excel.Application()
        Dim WBook As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim WSheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim COL, ROW As Integer

        COL = 0 : ROW = 1
        ' The file stem joins the cleaned party name with the current date and the unpadded hour,
        ' minute and second, so 9:05:07 gives "_9_5_7"; two exports for the same party within one
        ' second get the same name.
        Dim filename As String = Trim(ReplaceSpecialChar(MyPartyName)) & "_" & Now.Date & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
        ' ExcelFilename is a form field rather than a local, so the path written here stays
        ' readable by other members of the form after the export.
        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\" & "LedgerLessBill_" & filename & ".xls"

        ' The PDF path uses the same stem with a "Ledger_" prefix and no extension, and is passed
        ' to ExportAsFixedFormat as it stands.
        Dim pdffilename As String = My.Application.Info.DirectoryPath & "\reports\" & "Ledger_" & filename
        Dim FullAddress As String = String.Empty

        Try
            ' Set inside the Try so that the Finally block, which restores the default cursor,
            ' covers it.
            Me.Cursor = Cursors.WaitCursor

            ' FiC is the right-hand column given to FormatRow for every merged banner row. It
            ' starts at 6, becomes 7 in petrol-pump mode, gains 1 for the new style and 3 more
            ' below, so petrol pump with new style gives 7+1+3 = 11 and the plain layout gives
            ' 6+0+3 = 9.
            Dim FiC As Integer = 6
            WBook = ExcelApp.Workbooks.Add
            WSheet = WBook.ActiveSheet
            WSheet.Columns("A").ColumnWidth = 10
            WSheet.Columns("B").ColumnWidth = 15
            ' Petrol-pump mode applies whenever comptype contains "PETROL PUMP" anywhere; the same
            ' test is repeated for headings, item rows, totals and summary so the vehicle-number
            ' column appears in all of them.
            If InStr(comptype, "PETROL PUMP") > 0 Then
                WSheet.Columns("C").ColumnWidth = 20
                WSheet.Columns("D").ColumnWidth = 20
                WSheet.Columns("D").WrapText = True
                ' The new style adds one more wide, wrapped text column before the numeric ones,
                ' which moves each numeric column one letter to the right.
                If myStyle = "new" Then
                    WSheet.Columns("E").ColumnWidth = 20
                    WSheet.Columns("E").WrapText = True
                    WSheet.Columns("F").ColumnWidth = 15
                    WSheet.Columns("G").ColumnWidth = 15
                    WSheet.Columns("H").ColumnWidth = 15
                    WSheet.Columns("I").ColumnWidth = 15
                    WSheet.Columns("J").ColumnWidth = 15
                    WSheet.Columns("K").ColumnWidth = 17
                Else
                    WSheet.Columns("E").ColumnWidth = 15
                    WSheet.Columns("F").ColumnWidth = 15
                    WSheet.Columns("G").ColumnWidth = 15
                    WSheet.Columns("H").ColumnWidth = 15
                    WSheet.Columns("I").ColumnWidth = 15
                    WSheet.Columns("J").ColumnWidth = 17
                End If
                FiC = 7

            Else
                WSheet.Columns("C").ColumnWidth = 30
                WSheet.Columns("C").WrapText = True
                If myStyle = "new" Then
                    WSheet.Columns("D").ColumnWidth = 20
                    WSheet.Columns("D").WrapText = True
                    WSheet.Columns("E").ColumnWidth = 15
                    WSheet.Columns("F").ColumnWidth = 15
                    WSheet.Columns("G").ColumnWidth = 15
                    WSheet.Columns("H").ColumnWidth = 15
                    WSheet.Columns("I").ColumnWidth = 15
                    WSheet.Columns("J").ColumnWidth = 17
                Else
                    WSheet.Columns("D").ColumnWidth = 15
                    WSheet.Columns("E").ColumnWidth = 15
                    WSheet.Columns("F").ColumnWidth = 15
                    WSheet.Columns("G").ColumnWidth = 15
                    WSheet.Columns("H").ColumnWidth = 17
                    WSheet.Columns("I").ColumnWidth = 17
                End If
            End If
            ' Applied after both branches, so the new style widens the banner in petrol-pump and
            ' plain layouts alike.
            If myStyle = "new" Then
                FiC = FiC + 1
            End If

            FiC = FiC + 3  ' for row length when blank

            COL = 1 : ROW = 1
            ' Each banner row follows one pattern: flag the cell at column FiC as merged, write
            ' the text into column 2, then pass FiC to FormatRow with the fill and text colours
            ' and the final numeric argument.
            WSheet.Cells(ROW, FiC).MergeCells = True
            WSheet.Cells(ROW, 2).Value = compname
            FormatRow(ROW, FiC, WSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 8)

            ROW = ROW + 1
            WSheet.Cells(ROW, FiC).MergeCells = True
            WSheet.Cells(ROW, 2).Value = companyadd
            FormatRow(ROW, FiC, WSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            ROW = ROW + 1
            WSheet.Cells(ROW, FiC).MergeCells = True
            WSheet.Cells(ROW, 2).Value = companyAdd1 & " " & CompanyModule.companyAdd2
            FormatRow(ROW, FiC, WSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            ROW = ROW + 1
            WSheet.Cells(ROW, FiC).MergeCells = True
            ' The row is written even when the company has no GSTIN, with an empty value, so the
            ' number of company banner rows stays fixed at four.
            If CompanyModule.CompGSTno.Trim.Length > 0 Then
                WSheet.Cells(ROW, 2).Value = "GSTIN : " & Trim(CompGSTno)
            Else
                WSheet.Cells(ROW, 2).Value = ""
            End If

            FormatRow(ROW, FiC, WSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            ROW = ROW + 1
            WSheet.Cells(ROW, FiC).MergeCells = True
            WSheet.Cells(ROW, 2).Value = MyPartyName
            ' Party rows use dark green, while company rows and the period row use navy.
            FormatRow(ROW, FiC, WSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.DarkGreen, Color.White, 6)
            ' The myGene1 row is optional; when it is Nothing or empty no row is added, and every
            ' later row sits one row higher.
            If Not myGene1 Is Nothing Then
                If myGene1.Length > 0 Then
                    ROW = ROW + 1
                    WSheet.Cells(ROW, FiC).MergeCells = True
                    WSheet.Cells(ROW, 2).Value = myGene1
                    FormatRow(ROW, FiC, WSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.DarkGreen, Color.White, 6)
                End If
            End If

            ROW = ROW + 1
            WSheet.Cells(ROW, FiC).MergeCells = True
            WSheet.Cells(ROW, 2).Value = MyPartyAdd
            FormatRow(ROW, FiC, WSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.DarkGreen, Color.White, 2)

            ROW = ROW + 1
            WSheet.Cells(ROW, FiC).MergeCells = True
            WSheet.Cells(ROW, 2).Value = MyPartyAdd2
            FormatRow(ROW, FiC, WSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.DarkGreen, Color.White, 2)

            ROW = ROW + 1
            WSheet.Cells(ROW, FiC).MergeCells = True
            WSheet.Cells(ROW, 2).Value = MyPartyCity
            FormatRow(ROW, FiC, WSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.DarkGreen, Color.White, 2)

            ROW = ROW + 1
            WSheet.Cells(ROW, FiC).MergeCells = True
            ' Shown only when the company has a GSTIN; the party's GST heading and trimmed number
            ' are then printed, otherwise the row stays empty but is still formatted.
            If CompanyModule.CompGSTno.Trim.Length > 0 Then
                WSheet.Cells(ROW, 2).Value = myPartyGSTHead & " : " & Trim(myPartyGSTIN)
            Else
                WSheet.Cells(ROW, 2).Value = ""
            End If
            FormatRow(ROW, FiC, WSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.DarkGreen, Color.White, 2)

            ROW = ROW + 1
            WSheet.Cells(ROW, FiC).MergeCells = True
            WSheet.Cells(ROW, 2).Value = "Ledger From " & myFromDate & " To " & myToDate
            FormatRow(ROW, FiC, WSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)


            ' COL is 1 here, so the range is a single cell in column A, and AutoFit resizes the
            ' whole of column A to the content written so far, replacing the width of 10 set
            ' earlier.
            WSheet.Range(WSheet.Cells(ROW, COL), WSheet.Cells(ROW, 1)).EntireColumn.AutoFit()

            ' The heading row is built left to right, with COL incremented before each write, so
            ' the column order set here decides where every data, total and summary value must
            ' land.
            COL = 0
            ROW = ROW + 1
            COL = COL + 1 : WSheet.Cells(ROW, COL).Value = "   DATE   "
            FormatRow(ROW, COL, WSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)
            Dim cellValue As String = "NUMBER"
            COL = COL + 1 : WSheet.Cells(ROW, COL).Value = cellValue
            FormatRow(ROW, COL, WSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)
            If InStr(comptype, "PETROL PUMP") > 0 Then
                cellValue = "VEH.NO."
                COL = COL + 1 : WSheet.Cells(ROW, COL).Value = cellValue
                FormatRow(ROW, COL, WSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)
            End If
            ' The slip-number column depends on the text of TxtSlipNo matching "Yes"; when it is
            ' shown, it sits just before the item description.
            If TxtSlipNo.Text = "Yes" Then
                cellValue = "SLIP NO"
                COL = COL + 1 : WSheet.Cells(ROW, COL).Value = cellValue
                FormatRow(ROW, COL, WSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)
                cellValue = "ITEM DESCRIPTION"
                COL = COL + 1 : WSheet.Cells(ROW, COL).Value = cellValue
                FormatRow(ROW, COL, WSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)
            Else
                cellValue = "ITEM DESCRIPTION"
                COL = COL + 1 : WSheet.Cells(ROW, COL).Value = cellValue
                FormatRow(ROW, COL, WSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)
            End If

            ' The six numeric headings always follow in this order, so with no vehicle and no slip
            ' column QTY is column 4 and AMOUNT is column 9.
            cellValue = "QTY."
            COL = COL + 1 : WSheet.Cells(ROW, COL).Value = cellValue
            FormatRow(ROW, COL, WSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
            cellValue = "RATE"
            COL = COL + 1 : WSheet.Cells(ROW, COL).Value = cellValue
            FormatRow(ROW, COL, WSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
            cellValue = "GROSS"
            COL = COL + 1 : WSheet.Cells(ROW, COL).Value = cellValue
            FormatRow(ROW, COL, WSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
            cellValue = "TAX"
            COL = COL + 1 : WSheet.Cells(ROW, COL).Value = cellValue
            FormatRow(ROW, COL, WSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
            cellValue = "OTHERS+-"
            COL = COL + 1 : WSheet.Cells(ROW, COL).Value = cellValue
            FormatRow(ROW, COL, WSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
            cellValue = "AMOUNT"
            COL = COL + 1 : WSheet.Cells(ROW, COL).Value = cellValue
            FormatRow(ROW, COL, WSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

            ' Running totals for the totals row; they change only for rows of type "item", and
            ' flagged return rows subtract.
            Dim tqty As Double = 0
            Dim tgross As Double = 0
            Dim ttax As Double = 0
            Dim ttotal As Double = 0
            ' Rows before curRow are skipped. Every row in range increments the shared
            ' JobLogoModule.rowno and reports progress, including rows that are not printed here.
            For i As Integer = curRow To billDt.Rows.Count - 1
                Dim dr As DataRow = billDt.Rows.Item(i)
                JobLogoModule.rowno = JobLogoModule.rowno + 1
                ' Only rows with typ "item" become ledger lines; rows typed "total" are printed
                ' later in the summary section.
                If dr("typ") = "item" Then
                    ROW = ROW + 1 : COL = 0
                    ' The date is formatted as text and the cell is set to text format first, so
                    ' Excel keeps it as written and does not turn it into a date serial.
                    cellValue = Format(Convert.ToDateTime(dr("date")), "dd-MMM-yy")
                    COL = COL + 1 : WSheet.Cells(ROW, COL).NumberFormat = "@"
                    WSheet.Cells(ROW, COL).Value = cellValue
                    cellValue = dr("vcn")
                    COL = COL + 1 : WSheet.Cells(ROW, COL).NumberFormat = "@"
                    WSheet.Cells(ROW, COL).Value = cellValue

                    If InStr(comptype, "PETROL PUMP") > 0 Then
                        cellValue = dr("gene1")
                        COL = COL + 1 : WSheet.Cells(ROW, COL).NumberFormat = "@"
                        WSheet.Cells(ROW, COL).Value = cellValue
                    End If

                    If TxtSlipNo.Text = "Yes" Then
                        ' Concatenating String.Empty turns a null database value into an empty
                        ' string before Mid; the slip number is cut to its first 12 characters and
                        ' the bill name to 20.
                        cellValue = Mid(dr("gene2") & String.Empty, 1, 12)
                        COL = COL + 1 : WSheet.Cells(ROW, COL).NumberFormat = "@"
                        WSheet.Cells(ROW, COL).Value = cellValue
                        cellValue = Mid(dr("billname") & String.Empty, 1, 20)
                        COL = COL + 1 : WSheet.Cells(ROW, COL).NumberFormat = "@"
                        WSheet.Cells(ROW, COL).Value = cellValue
                    Else
                        cellValue = Mid(dr("billname") & String.Empty, 1, 20)
                        COL = COL + 1 : WSheet.Cells(ROW, COL).NumberFormat = "@"
                        WSheet.Cells(ROW, COL).Value = cellValue
                    End If

                    ' Rows flagged "R" or "B" after trimming count as negative: a qty of 5 on such
                    ' a row lowers tqty by 5 and, with setting.Deci = 2, the cell shows -5.00. The
                    ' same flag test is repeated for gross, tax and amount.
                    If Trim(dr("flg") & String.Empty) = "R" Or Trim(dr("flg") & String.Empty) = "B" Then
                        tqty = tqty - Val(dr("qty"))
                        ' The pattern has setting.Deci zeros after "0.", so Deci = 3 gives "0.000"
                        ' and a value of 2.5 becomes "2.500".
                        cellValue = Format(dr("qty") * (-1), "0." & New String("0"c, setting.Deci))
                    Else
                        tqty = tqty + Val(dr("qty"))
                        cellValue = Format(dr("qty"), "0." & New String("0"c, setting.Deci))
                    End If
                    COL = COL + 1 : WSheet.Cells(ROW, COL).NumberFormat = "#.00"
                    WSheet.Cells(ROW, COL).Value = cellValue

                    ' The rate is never negated; only the quantity-based columns follow the flag.
                    cellValue = Format(dr("rate"), "0." & New String("0"c, setting.Deci))
                    COL = COL + 1 : WSheet.Cells(ROW, COL).NumberFormat = "#.00"
                    WSheet.Cells(ROW, COL).Value = cellValue

                    If Trim(dr("flg") & String.Empty) = "R" Or Trim(dr("flg") & String.Empty) = "B" Then
                        tgross = tgross - Val(dr("rate_qty"))
                        cellValue = Format(dr("rate_qty") * (-1), "0." & New String("0"c, setting.Deci))
                    Else
                        tgross = tgross + Val(dr("rate_qty"))
                        cellValue = Format(dr("rate_qty"), "0." & New String("0"c, setting.Deci))
                    End If
                    COL = COL + 1 : WSheet.Cells(ROW, COL).NumberFormat = "#.00"
                    WSheet.Cells(ROW, COL).Value = cellValue

                    ' With setting.GstApply "Y" the tax is igstt + sgstt + cgstt; otherwise it is
                    ' ssta alone. The parts are added first and Val is applied to the sum.
                    If setting.GstApply = "Y" Then
                        If Trim(dr("flg") & String.Empty) = "R" Or Trim(dr("flg") & String.Empty) = "B" Then
                            ttax = ttax - Val(dr("igstt") + dr("sgstt") + dr("cgstt"))
                            cellValue = Format((dr("igstt") + dr("sgstt") + dr("cgstt")) * (-1), "0." & New String("0"c, setting.Deci))
                        Else
                            ttax = ttax + Val(dr("igstt") + dr("sgstt") + dr("cgstt"))
                            cellValue = Format(dr("igstt") + dr("sgstt") + dr("cgstt"), "0." & New String("0"c, setting.Deci))
                        End If
                    Else
                        If Trim(dr("flg") & String.Empty) = "R" Or Trim(dr("flg") & String.Empty) = "B" Then
                            ttax = ttax - Val(dr("ssta"))
                            cellValue = Format((dr("ssta")) * (-1), "0." & New String("0"c, setting.Deci))
                        Else
                            ttax = ttax + Val(dr("ssta"))
                            cellValue = Format((dr("ssta")), "0." & New String("0"c, setting.Deci))
                        End If
                    End If
                    COL = COL + 1 : WSheet.Cells(ROW, COL).NumberFormat = "#.00"
                    WSheet.Cells(ROW, COL).Value = cellValue
                    ' The other amount is shown with its stored sign and has no running total of
                    ' its own; it reaches the totals only through the amount column.
                    cellValue = Format(dr("otheramount"), "0." & New String("0"c, setting.Deci))
                    COL = COL + 1 : WSheet.Cells(ROW, COL).NumberFormat = "#.00"
                    WSheet.Cells(ROW, COL).Value = cellValue

                    ' The amount adds tax and other amount to rate_qty_dis, not to the rate_qty
                    ' used for gross. For example, rate_qty_dis 100, GST parts 9, 9 and 0, and
                    ' otheramount 2 give 120, or -120 on an "R" or "B" row.
                    If setting.GstApply = "Y" Then
                        If Trim(dr("flg") & String.Empty) = "R" Or Trim(dr("flg") & String.Empty) = "B" Then
                            ttotal = ttotal - Val((dr("rate_qty_dis")) + (dr("igstt")) + (dr("sgstt")) + (dr("cgstt")) + (dr("otheramount")))
                            cellValue = Format(((dr("rate_qty_dis")) + (dr("igstt")) + (dr("sgstt")) + (dr("cgstt")) + (dr("otheramount"))) * (-1), "0." & New String("0"c, setting.Deci))
                        Else
                            ttotal = ttotal + Val((dr("rate_qty_dis")) + (dr("igstt")) + (dr("sgstt")) + (dr("cgstt")) + (dr("otheramount")))
                            cellValue = Format((dr("rate_qty_dis")) + (dr("igstt")) + (dr("sgstt")) + (dr("cgstt")) + (dr("otheramount")), "0." & New String("0"c, setting.Deci))
                        End If
                    Else
                        If Trim(dr("flg") & String.Empty) = "R" Or Trim(dr("flg") & String.Empty) = "B" Then
                            ttotal = ttotal - Val((dr("rate_qty_dis")) + (dr("ssta")) + (dr("otheramount")))
                            cellValue = Format(((dr("rate_qty_dis")) + (dr("ssta")) + (dr("otheramount"))) * (-1), "0." & New String("0"c, setting.Deci))
                        Else
                            ttotal = ttotal + Val((dr("rate_qty_dis")) + (dr("ssta")) + (dr("otheramount")))
                            cellValue = Format((dr("rate_qty_dis")) + (dr("ssta")) + (dr("otheramount")), "0." & New String("0"c, setting.Deci))
                        End If
                    End If


                    COL = COL + 1 : WSheet.Cells(ROW, COL).NumberFormat = "#.00"
                    WSheet.Cells(ROW, COL).Value = cellValue

                End If
                ' Reported for every index in range, so the last value sent is billDt.Rows.Count -
                ' 1.
                myProgress.Report(i)
            Next

            ' The totals row walks the same columns as the headings: DATE, NUMBER, the optional
            ' vehicle column, then one filler for the old style or two for the new style, then the
            ' quantity total.
            COL = 0
            ROW = ROW + 1 : COL = COL + 1
            FormatRow(ROW, COL, WSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)

            COL = COL + 1
            FormatRow(ROW, COL, WSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)

            If InStr(comptype, "PETROL PUMP") > 0 Then
                COL = COL + 1
                FormatRow(ROW, COL, WSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
            End If
            ' The second filler under the new style stands where the slip-number column would be,
            ' so the quantity total falls under QTY when the new style and the slip column are
            ' both on, and also when both are off.
            If myStyle = "new" Then
                COL = COL + 1
                FormatRow(ROW, COL, WSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
                COL = COL + 1
                FormatRow(ROW, COL, WSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
            Else
                COL = COL + 1
                FormatRow(ROW, COL, WSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
            End If

            WSheet.Cells(ROW, COL).Value = ""
            COL = COL + 1
            ' Totals are written as numbers rather than formatted text; the RATE and OTHERS+-
            ' positions in this row stay empty.
            WSheet.Cells(ROW, COL).Value = tqty
            WSheet.Cells(ROW, COL).NumberFormat = "#.00"
            FormatRow(ROW, COL, WSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)

            COL = COL + 1
            WSheet.Cells(ROW, COL).Value = ""
            WSheet.Cells(ROW, COL).NumberFormat = "@"
            FormatRow(ROW, COL, WSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)

            COL = COL + 1
            WSheet.Cells(ROW, COL).Value = tgross
            WSheet.Cells(ROW, COL).NumberFormat = "#.00"
            FormatRow(ROW, COL, WSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)

            COL = COL + 1
            WSheet.Cells(ROW, COL).Value = ttax
            WSheet.Cells(ROW, COL).NumberFormat = "#.00"
            FormatRow(ROW, COL, WSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)

            COL = COL + 1
            WSheet.Cells(ROW, COL).Value = ""
            FormatRow(ROW, COL, WSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)

            COL = COL + 1
            ' The amount total receives no NumberFormat here, unlike the other totals.
            WSheet.Cells(ROW, COL).Value = ttotal
            FormatRow(ROW, COL, WSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)


            'Total Data
            COL = 1
            ROW = ROW + 1
            ' The summary banner uses the same merged pattern and the same width FiC as the header
            ' banners.
            WSheet.Cells(ROW, FiC).MergeCells = True
            WSheet.Cells(ROW, 2).Value = "<<<<<<<< Summary >>>>>>>>>"
            FormatRow(ROW, FiC, WSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            ' Second pass over the same range, this time for rows typed "total". rowno is
            ' incremented again, so after both loops it has risen by twice the number of rows in
            ' range, and this loop reports no progress.
            For i As Integer = curRow To billDt.Rows.Count - 1
                Dim dr As DataRow = billDt.Rows.Item(i)
                JobLogoModule.rowno = JobLogoModule.rowno + 1
                If dr("typ") = "total" Then
                    ROW = ROW + 1 : COL = 0
                    ' Summary lines leave date, number and the optional vehicle and slip columns
                    ' blank, and put the bill name, cut to 20 characters, in the item description
                    ' column.
                    cellValue = ""
                    COL = COL + 1 : WSheet.Cells(ROW, COL).NumberFormat = "@"
                    WSheet.Cells(ROW, COL).Value = cellValue
                    FormatRow(ROW, COL, WSheet, StyleExcel.SubHeading, StyleExcel.Ledger, Color.Black, Color.White, 0)
                    cellValue = ""
                    COL = COL + 1 : WSheet.Cells(ROW, COL).NumberFormat = "@"
                    WSheet.Cells(ROW, COL).Value = cellValue
                    FormatRow(ROW, COL, WSheet, StyleExcel.SubHeading, StyleExcel.Ledger, Color.Black, Color.White, 0)
                    If InStr(comptype, "PETROL PUMP") > 0 Then
                        cellValue = ""
                        COL = COL + 1 : WSheet.Cells(ROW, COL).NumberFormat = "@"
                        WSheet.Cells(ROW, COL).Value = cellValue
                        FormatRow(ROW, COL, WSheet, StyleExcel.SubHeading, StyleExcel.Ledger, Color.Black, Color.White, 0)
                    End If

                    If TxtSlipNo.Text = "Yes" Then
                        cellValue = ""
                        COL = COL + 1 : WSheet.Cells(ROW, COL).NumberFormat = "@"
                        WSheet.Cells(ROW, COL).Value = cellValue
                        FormatRow(ROW, COL, WSheet, StyleExcel.SubHeading, StyleExcel.Ledger, Color.Black, Color.White, 0)
                        cellValue = Mid(dr("billname") & String.Empty, 1, 20)
                        COL = COL + 1 : WSheet.Cells(ROW, COL).NumberFormat = "@"
                        WSheet.Cells(ROW, COL).Value = cellValue
                        FormatRow(ROW, COL, WSheet, StyleExcel.SubHeading, StyleExcel.Ledger, Color.Black, Color.White, 0)
                    Else
                        cellValue = Mid(dr("billname") & String.Empty, 1, 20)
                        COL = COL + 1 : WSheet.Cells(ROW, COL).NumberFormat = "@"
                        WSheet.Cells(ROW, COL).Value = cellValue
                        FormatRow(ROW, COL, WSheet, StyleExcel.SubHeading, StyleExcel.Ledger, Color.Black, Color.White, 0)
                    End If


                    ' The summary quantity is shown as stored, with no sign change for "R" or "B"
                    ' rows.
                    tqty = tqty + Val(dr("qty"))
                    cellValue = Format(dr("qty"), "0." & New String("0"c, setting.Deci))
                    COL = COL + 1 : WSheet.Cells(ROW, COL).NumberFormat = "#.00"
                    WSheet.Cells(ROW, COL).Value = cellValue
                    FormatRow(ROW, COL, WSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    ' Three blank cells follow the quantity, so rate_qty is written into the
                    ' fourth column to the right of the quantity.
                    cellValue = ""
                    COL = COL + 1 : WSheet.Cells(ROW, COL).NumberFormat = "#.00"
                    WSheet.Cells(ROW, COL).Value = cellValue
                    FormatRow(ROW, COL, WSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    cellValue = ""
                    COL = COL + 1 : WSheet.Cells(ROW, COL).NumberFormat = "#.00"
                    WSheet.Cells(ROW, COL).Value = cellValue
                    FormatRow(ROW, COL, WSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    cellValue = ""
                    COL = COL + 1 : WSheet.Cells(ROW, COL).NumberFormat = "#.00"
                    WSheet.Cells(ROW, COL).Value = cellValue
                    FormatRow(ROW, COL, WSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    cellValue = Format(dr("rate_qty"), "0." & New String("0"c, setting.Deci))
                    COL = COL + 1 : WSheet.Cells(ROW, COL).NumberFormat = "#.00"
                    WSheet.Cells(ROW, COL).Value = cellValue
                    FormatRow(ROW, COL, WSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)


                End If
            Next

            ' "excel" saves to ExcelFilename and leaves Excel open and visible for the user; the
            ' Finally block still releases this method's COM references.
            If Open = "excel" Then
                WBook.SaveAs(ExcelFilename)
                ExcelApp.Visible = True
            ElseIf Open = "pdf" Then
                ' "pdf" exports only the active sheet, at minimum quality, with document
                ' properties included, print areas ignored, pages 1 to 10, and opens the PDF
                ' afterwards; the workbook is not saved in this mode.
                WSheet.ExportAsFixedFormat(Microsoft.Office.Interop.Excel.XlFixedFormatType.xlTypePDF, pdffilename, Microsoft.Office.Interop.Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)

            Else
                ' Any other Open value saves the workbook and then kills every process named
                ' EXCEL, not only the instance started here, so any other open Excel windows close
                ' as well.
                WBook.SaveAs(ExcelFilename)
                For Each proc As System.Diagnostics.Process In System.Diagnostics.Process.GetProcesses
                    If (proc.ProcessName = "EXCEL") Then
                        proc.Kill()
                    End If
                Next
            End If

            ' The COM objects are released in Finally.
            ret = True
        Catch ex As Exception
            ' The full exception text, stack trace included, is shown to the user. Closing without
            ' saving and quitting are tried in a nested Try whose errors are ignored, so the
            ' Finally block still runs and the method returns False.
            MsgBox(ex.ToString)
            Try
                If WBook IsNot Nothing Then WBook.Close(False)
                ExcelApp.Quit()
            Catch
            End Try
        Finally
            ' The worksheet, then the workbook, then the application are released in that order,
            ' each child before the Excel object that owns it.
            If WSheet IsNot Nothing Then releaseObject(WSheet)
            If WBook IsNot Nothing Then releaseObject(WBook)
            releaseObject(ExcelApp)
            ExcelApp = Nothing
            WBook = Nothing
            WSheet = Nothing
            COL = 0 : ROW = 0
            ' Runs on both success and failure, so the wait cursor set at the start of the Try is
            ' cleared either way.
            Me.Cursor = Cursors.Default
        End Try
        Return ret
    End Function


End Class
