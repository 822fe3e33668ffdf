' Builds a trial balance worksheet in Excel through COM interop from the rows of prnDt, then saves
' it, shows it or exports it as PDF. One method moves a row cursor j and a column cursor i across
' the sheet. It writes a six-row banner, then a two-row column header whose width depends on
' txtPrintOpening and txtPrintTrans, then one row per group or ledger, then a totals row and a
' footer. Class-level fields supply the company text, the dates and the data table, and also hold
' the running totals opDb, opCr, debit, credit, balDb and balCr, which the method adds to as it
' goes. FormatRow and FormatRow_Merge apply cell styling, and releaseObject is called on the COM
' objects afterwards.
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class TrialBalanceForm
    Inherits Form

#Disable Warning CA2200 ' Rethrow to preserve stack details
    ''' <summary>
    ''' Open picks the output: "excel" saves and shows the workbook, "pdf" exports the sheet, and
    ''' any other value saves the workbook and then ends the Excel processes.
    ''' </summary>
    Public Sub Export_TrialBalance(ByVal Open As String)
        ' Each call starts its own Excel instance. The workbook and sheet are created inside the
        ' Try, so a failure there reaches the message box in Catch.
        Dim ExcelApp As Excel.Application = New Excel.Application()
        Dim ExcelWkBk As Excel.Workbook = Nothing
        Dim ExcelWkSht As Excel.Worksheet = Nothing
        ' i is the column cursor and j is the row cursor. Both are 1-based, as Excel's Cells
        ' expects.
        Dim i As Integer = 0
        Dim j As Integer = 1
        ' The name carries the date plus the hour, minute and second, so exports made at different
        ' seconds get different file names.
        Dim filename As String = "TrialBalance_" & Now.Date & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second

        ' ExcelFilename is a class-level field, so the last export path stays visible to the rest
        ' of the form. Both paths point into a reports folder under the application directory.
        ' Pdffilename has no extension added here.
        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\" & filename & ".xls"
        Dim Pdffilename As String = My.Application.Info.DirectoryPath & "\reports\" & filename
        Dim ExcelPassword As String = String.Empty

        Try
            ' The wait cursor is set back to the default in Finally, whether or not the export
            ' succeeds.
            Cursor = Cursors.WaitCursor
            ExcelWkBk = ExcelApp.Workbooks.Add
            ExcelWkSht = CType(ExcelWkBk.ActiveSheet, Excel.Worksheet)
            'The top rows contain the company details, the report title, the date and the financial year
            i = 1
            j = 1
            ' Banner rows 1 to 6 all follow the same pattern: the text goes into column 2 and
            ' FormatRow styles the row out to column 7.
            ExcelWkSht.Cells(j, 7).MergeCells = True
            ExcelWkSht.Cells(j, 2).Value = compname
            FormatRow(j, 7, ExcelWkSht, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 8)
            j += 1
            ExcelWkSht.Cells(j, 7).MergeCells = True
            ExcelWkSht.Cells(j, 2).Value = companyadd
            FormatRow(j, 7, ExcelWkSht, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            j += 1
            ExcelWkSht.Cells(j, 7).MergeCells = True
            ExcelWkSht.Cells(j, 2).Value = companyAdd1 & " " & companyAdd2
            FormatRow(j, 7, ExcelWkSht, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            j += 1
            ExcelWkSht.Cells(j, 7).MergeCells = True
            ExcelWkSht.Cells(j, 2).Value = "Trial Balance"
            FormatRow(j, 7, ExcelWkSht, StyleExcel.Merge, StyleExcel.Ledger, Color.DarkGreen, Color.White, 6)
            j += 1
            ExcelWkSht.Cells(j, 7).MergeCells = True
            ' The format "dd-MMM-yyyy" gives a two-digit day, a three-letter month and a
            ' four-digit year.
            ExcelWkSht.Cells(j, 2).Value = "Upto : " & Format(trialUptoDate, "dd-MMM-yyyy")
            FormatRow(j, 7, ExcelWkSht, StyleExcel.Merge, StyleExcel.Ledger, Color.DarkGreen, Color.White, 2)
            j += 1
            ExcelWkSht.Cells(j, 7).MergeCells = True
            ExcelWkSht.Cells(j, 2).Value = "Financial Year from " & financialyearfrom & " To " & financialyearto
            FormatRow(j, 7, ExcelWkSht, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            ' At this point both ends of the range are column 1 of row 6, so only the first column
            ' is autofitted. All columns are fitted again once the data has been written.
            ExcelWkSht.Range(ExcelWkSht.Cells(j, i), ExcelWkSht.Cells(j, 1)).EntireColumn.AutoFit()
            ' This resets the cursors to column 1 of row 7, the row with the column group titles.
            ' Row 8 holds the DEBIT/CREDIT subheadings.
            i = 0
            j = j + 1
            i = i + 1
            ExcelWkSht.Cells(j, i).Value = "PARTICULARS"
            FormatRow(j, i, ExcelWkSht, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)


            ' Column plan: PARTICULARS is column 1, and every section takes a debit/credit pair.
            ' With both options "YES", opening is in columns 2–3, transaction in 4–5 and closing
            ' in 6–7. With neither, closing is in columns 2–3. The data and totals rows must step
            ' i the same way.
            If txtPrintOpening.Text = "YES" Then
                i += 1
                ' The section title goes in row j, and its DEBIT and CREDIT labels go in row j + 1
                ' beneath it. FormatRow_Merge gets i + 1, the pair's second column, as its last
                ' argument.
                ExcelWkSht.Cells(j, i).MergeCells = True 'OPENING
                ExcelWkSht.Cells(j, i).Value = "OPENING"
                FormatRow_Merge(j, i, ExcelWkSht, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2, i + 1)

                ExcelWkSht.Cells(j + 1, i).Value = "     DEBIT"
                FormatRow(j + 1, i, ExcelWkSht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

                ' i is left on the credit column, so the next section starts at i + 1.
                i += 1
                ExcelWkSht.Cells(j + 1, i).Value = "    CREDIT"
                FormatRow(j + 1, i, ExcelWkSht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
            End If
            If txtPrintTrans.Text = "YES" Then
                i += 1
                ExcelWkSht.Cells(j, i).MergeCells = True 'transaction
                ExcelWkSht.Cells(j, i).Value = "TRANSACTION"
                FormatRow_Merge(j, i, ExcelWkSht, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2, i + 1)
                ExcelWkSht.Cells(j + 1, i).Value = "     DEBIT"
                FormatRow(j + 1, i, ExcelWkSht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

                i += 1
                ExcelWkSht.Cells(j + 1, i).Value = "    CREDIT"
                FormatRow(j + 1, i, ExcelWkSht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

            End If

            ' The closing pair is always written and always takes the last two columns.
            i += 1
            ExcelWkSht.Cells(j, i).MergeCells = True 'CLOSING
            ExcelWkSht.Cells(j, i).Value = "CLOSING"
            FormatRow_Merge(j, i, ExcelWkSht, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2, i + 1)
            ExcelWkSht.Cells(j + 1, i).Value = "     DEBIT"
            FormatRow(j + 1, i, ExcelWkSht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
            i += 1
            ExcelWkSht.Cells(j + 1, i).Value = "    CREDIT"
            FormatRow(j + 1, i, ExcelWkSht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

            ' j is now 8, the subheading row. Each data row increments j before writing, so the
            ' first data row lands on row 9.
            j = j + 1  'main loop

            Dim ROW As DataRow
            ' Rows are written in the table's order. Indentation comes only from the "lavel"
            ' column, not from the row position.
            For DGR As Integer = 0 To prnDt.Rows.Count - 1 Step +1
                ROW = prnDt.Rows(DGR)
                ' The column is reset for each row. Every branch below starts by moving to column
                ' 1 for the label.
                i = 0

                ' Group rows ("groupmain" or "groups") are styled bold. At level "0" they are bold
                ' only; at deeper levels they are bold italic.
                If ROW.Item("tp") = "groupmain" Or ROW.Item("tp") = "groups" Then
                    j += 1
                    ' A level "0" group gets an extra blank row above it, except when it is the
                    ' first row of the table (DGR = 0).
                    If ROW.Item("lavel") = "0" Then
                        If DGR > 0 Then
                            j += 1
                        End If
                    End If
                    i = i + 1

                    With ExcelWkSht
                        .Cells(j, i).NumberFormat = "@"
                        ' The label has one dash per level, then a space, then the first 50
                        ' characters of lname. For example, level "2" with lname "Cash" gives "--
                        ' Cash". The "@" format makes Excel store the label as text.
                        .Cells(j, i).Value = New String("-"c, Val(ROW.Item("lavel"))) & " " & Mid(ROW.Item("lname"), 1, 50)
                        If ROW.Item("lavel") = "0" Then
                            .Cells(j, i).Font.Bold = True
                        Else
                            .Cells(j, i).Font.Bold = True
                            .Cells(j, i).Font.Italic = True
                        End If
                    End With

                    ' The opening section always leaves i on its credit column, whichever path is
                    ' taken. A nonzero "Dr" amount is written at i + 1 and then skips one more.
                    ' Any other optype writes at i + 2. A zero amount writes nothing and moves 2.
                    If txtPrintOpening.Text = "YES" Then
                        ' Example with both options on: an opening of 150 with optype "Cr" moves i
                        ' from 1 to 3 and writes "150.00" in column 3. The transaction pair is
                        ' then columns 4–5, and a "Dr" balance lands in column 6.
                        If Val(ROW.Item("opening")) <> 0 Then
                            If ROW.Item("optype") = "Dr" Then
                                i = i + 1
                                If Val(ROW.Item("opening")) <> 0 Then
                                    With ExcelWkSht
                                        .Cells(j, i).NumberFormat = "#.00"
                                        .Cells(j, i).Value = Format(Val(ROW.Item("opening")), "0." & New String("0"c, Setting.Deci))
                                        .Cells(j, i).HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                                        If ROW.Item("lavel") = "0" Then
                                            .Cells(j, i).Font.Bold = True
                                        Else
                                            .Cells(j, i).Font.Bold = True
                                            .Cells(j, i).Font.Italic = True
                                        End If
                                    End With
                                End If


                                i = i + 1

                            Else
                                ' Any optype other than "Dr" is treated as credit and written in
                                ' the second column of the pair.
                                i = i + 2
                                If Val(ROW.Item("opening")) <> 0 Then
                                    With ExcelWkSht
                                        .Cells(j, i).NumberFormat = "#.00"
                                        .Cells(j, i).Value = Format(Val(ROW.Item("opening")), "0." & New String("0"c, Setting.Deci))
                                        .Cells(j, i).HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                                        If ROW.Item("lavel") = "0" Then
                                            .Cells(j, i).Font.Bold = True
                                        Else
                                            .Cells(j, i).Font.Bold = True
                                            .Cells(j, i).Font.Italic = True
                                        End If
                                    End With
                                End If
                            End If
                        Else
                            ' A zero opening leaves both cells blank but still moves i two
                            ' columns, which keeps the later sections aligned with the header.
                            i = i + 2
                        End If

                    End If

                    ' The transaction pair always takes two columns. A zero debit or credit leaves
                    ' its cell empty.
                    If txtPrintTrans.Text = "YES" Then
                        i = i + 1
                        If Val(ROW.Item("debit")) <> 0 Then
                            With ExcelWkSht

                                .Cells(j, i).NumberFormat = "#.00"
                                ' The value is written as a string padded to Setting.Deci
                                ' decimals. With Deci = 2, an input of "1234.5" goes through Val
                                ' to 1234.5 and is written as "1234.50".
                                .Cells(j, i).Value = Format(Val(ROW.Item("debit")), "0." & New String("0"c, Setting.Deci))
                                .Cells(j, i).HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                                If ROW.Item("lavel") = "0" Then
                                    .Cells(j, i).Font.Bold = True
                                Else
                                    .Cells(j, i).Font.Bold = True
                                    .Cells(j, i).Font.Italic = True
                                End If
                            End With
                        End If
                        i = i + 1
                        If Val(ROW.Item("credit")) <> 0 Then
                            With ExcelWkSht

                                .Cells(j, i).NumberFormat = "#.00"
                                .Cells(j, i).Value = Format(Val(ROW.Item("credit")), "0." & New String("0"c, Setting.Deci))
                                .Cells(j, i).HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                                If ROW.Item("lavel") = "0" Then
                                    .Cells(j, i).Font.Bold = True
                                Else
                                    .Cells(j, i).Font.Bold = True
                                    .Cells(j, i).Font.Italic = True
                                End If
                            End With
                        End If

                    End If

                    ' A closing balance of type "Dr" goes in the first column of the last pair,
                    ' and any other type goes in the second. Nothing follows, so i is not advanced
                    ' past it.
                    If ROW.Item("baltype") = "Dr" Then
                        i = i + 1
                        If Val(ROW.Item("balance")) <> 0 Then
                            With ExcelWkSht

                                .Cells(j, i).NumberFormat = "#.00"
                                .Cells(j, i).Value = Format(Val(ROW.Item("balance")), "0." & New String("0"c, Setting.Deci))
                                .Cells(j, i).HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                                If ROW.Item("lavel") = "0" Then
                                    .Cells(j, i).Font.Bold = True
                                Else
                                    .Cells(j, i).Font.Bold = True
                                    .Cells(j, i).Font.Italic = True
                                End If
                            End With
                        End If
                    Else
                        i = i + 2
                        If Val(ROW.Item("balance")) <> 0 Then
                            With ExcelWkSht

                                .Cells(j, i).NumberFormat = "#.00"
                                .Cells(j, i).Value = Format(Val(ROW.Item("balance")), "0." & New String("0"c, Setting.Deci))
                                .Cells(j, i).HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                                If ROW.Item("lavel") = "0" Then
                                    .Cells(j, i).Font.Bold = True
                                Else
                                    .Cells(j, i).Font.Bold = True
                                    .Cells(j, i).Font.Italic = True
                                End If
                            End With
                        End If
                    End If

                    ' Only level "0" group rows are added to the class-level totals, so deeper
                    ' groups and ledger rows never reach the Totals row. An opening whose optype
                    ' is not "Dr" is added to opCr.
                    If ROW.Item("lavel") = "0" Then
                        If ROW.Item("optype") = "Dr" Then
                            opDb = opDb + Val(ROW.Item("opening"))
                        Else
                            opCr = opCr + Val(ROW.Item("opening"))
                        End If
                        debit = debit + Val(ROW.Item("debit"))
                        credit = credit + Val(ROW.Item("credit"))
                        If ROW.Item("baltype") = "Dr" Then
                            balDb = balDb + Val(ROW.Item("balance"))
                        Else
                            balCr = balCr + Val(ROW.Item("balance"))
                        End If
                    End If

                ElseIf ROW.Item("tp") = "led" Then
                    ' Ledger rows get no extra blank row above them. Their amounts are italic and
                    ' not bold, and they use the same column stepping as group rows.
                    j += 1
                    i = i + 1
                    With ExcelWkSht
                        .Cells(j, i).NumberFormat = "@"
                        .Cells(j, i).Value = New String("-"c, Val(ROW.Item("lavel"))) & " " & Mid(ROW.Item("lname"), 1, 50)

                        If txtPrintOpening.Text = "YES" Then
                            If Val(ROW.Item("opening")) <> 0 Then
                                If ROW.Item("optype") = "Dr" Then
                                    i = i + 1

                                    If Val(ROW.Item("opening")) <> 0 Then
                                        .Cells(j, i).NumberFormat = "#.00"
                                        .Cells(j, i).Value = Format(Val(ROW.Item("opening")), "0." & New String("0"c, Setting.Deci))
                                        .Cells(j, i).HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                                        .Cells(j, i).Font.Italic = True
                                        .Cells(j, i).Font.Bold = False
                                    End If

                                    i = i + 1
                                Else
                                    i = i + 2
                                    If Val(ROW.Item("opening")) <> 0 Then
                                        .Cells(j, i).NumberFormat = "#.00"
                                        .Cells(j, i).Value = Format(Val(ROW.Item("opening")), "0." & New String("0"c, Setting.Deci))
                                        .Cells(j, i).HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                                        .Cells(j, i).Font.Italic = True
                                        .Cells(j, i).Font.Bold = False
                                    End If
                                End If
                            Else
                                i = i + 2
                            End If
                        End If

                        If txtPrintTrans.Text = "YES" Then
                            i = i + 1
                            If Val(ROW.Item("debit")) <> 0 Then
                                .Cells(j, i).NumberFormat = "#.00"
                                .Cells(j, i).Value = Format(Val(ROW.Item("debit")), "0." & New String("0"c, Setting.Deci))
                                .Cells(j, i).HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                                .Cells(j, i).Font.Italic = True
                                .Cells(j, i).Font.Bold = False
                            End If
                            i = i + 1
                            If Val(ROW.Item("credit")) <> 0 Then
                                .Cells(j, i).NumberFormat = "#.00"
                                .Cells(j, i).Value = Format(Val(ROW.Item("credit")), "0." & New String("0"c, Setting.Deci))
                                .Cells(j, i).HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                                .Cells(j, i).Font.Italic = True
                                .Cells(j, i).Font.Bold = False
                            End If
                        End If

                        If ROW.Item("baltype") = "Dr" Then
                            i = i + 1
                            If Val(ROW.Item("balance")) <> 0 Then
                                .Cells(j, i).NumberFormat = "#.00"
                                .Cells(j, i).Value = Format(Val(ROW.Item("balance")), "0." & New String("0"c, Setting.Deci))
                                .Cells(j, i).HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                                .Cells(j, i).Font.Italic = True
                                .Cells(j, i).Font.Bold = False
                            End If
                        Else
                            i = i + 2
                            If Val(ROW.Item("balance")) <> 0 Then
                                .Cells(j, i).NumberFormat = "#.00"
                                .Cells(j, i).Value = Format(Val(ROW.Item("balance")), "0." & New String("0"c, Setting.Deci))
                                .Cells(j, i).HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                                .Cells(j, i).Font.Italic = True
                                .Cells(j, i).Font.Bold = False
                            End If
                        End If
                    End With

                ElseIf ROW.Item("tp") = "bigline" Then

                ElseIf ROW.Item("tp") = "line" Then

                ElseIf ROW.Item("tp") = "blankline" Then

                End If

            Next

            ' Rows with tp "bigline", "line", "blankline" or any other value write nothing and do
            ' not move j. The totals row is placed two rows below the last data row, which leaves
            ' one empty row between them.
            i = 0

            j = j + 2
            i = i + 1
            With ExcelWkSht
                .Cells(j, i).NumberFormat = "@"
                .Cells(j, i).Value = "Totals : "
            End With
            ' The totals row repeats the header's column plan. Because the accumulators are only
            ' ever added to here, whatever they held on entry also shows up in these totals.
            FormatRow(j, i, ExcelWkSht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

            ' A zero total leaves its cell empty and unstyled, but the column is still used up so
            ' the next totals stay under their headings.
            If txtPrintOpening.Text = "YES" Then
                i = i + 1
                If opDb <> 0 Then
                    With ExcelWkSht
                        .Cells(j, i).NumberFormat = "#.00"
                        .Cells(j, i).Value = Format(opDb, "0." & New String("0"c, Setting.Deci))
                    End With
                    FormatRow(j, i, ExcelWkSht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
                End If
                i = i + 1
                If opCr <> 0 Then
                    With ExcelWkSht
                        .Cells(j, i).NumberFormat = "#.00"
                        .Cells(j, i).Value = Format(opCr, "0." & New String("0"c, Setting.Deci))
                    End With
                    FormatRow(j, i, ExcelWkSht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
                End If
            End If
            If txtPrintTrans.Text = "YES" Then
                i = i + 1
                If debit <> 0 Then
                    With ExcelWkSht
                        .Cells(j, i).NumberFormat = "#.00"
                        .Cells(j, i).Value = Format(debit, "0." & New String("0"c, Setting.Deci))
                    End With
                    FormatRow(j, i, ExcelWkSht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
                End If
                i = i + 1
                If credit <> 0 Then
                    With ExcelWkSht
                        .Cells(j, i).NumberFormat = "#.00"
                        .Cells(j, i).Value = Format(credit, "0." & New String("0"c, Setting.Deci))
                    End With
                    FormatRow(j, i, ExcelWkSht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
                End If
            End If
            ' The closing totals always go in the last two columns, matching the CLOSING header.
            i = i + 1
            If balDb <> 0 Then
                With ExcelWkSht
                    .Cells(j, i).NumberFormat = "#.00"
                    .Cells(j, i).Value = Format(balDb, "0." & New String("0"c, Setting.Deci))
                End With
                FormatRow(j, i, ExcelWkSht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
            End If
            i = i + 1
            If balCr <> 0 Then
                With ExcelWkSht
                    .Cells(j, i).NumberFormat = "#.00"
                    .Cells(j, i).Value = Format(balCr, "0." & New String("0"c, Setting.Deci))
                End With
                FormatRow(j, i, ExcelWkSht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
            End If
            ' Autofit runs after all values are in place, so each column fits its widest label or
            ' amount.
            ExcelWkSht.Columns.AutoFit()

            i = 0
            ' The footer sits three rows below the totals. It is a fixed text in Courier New,
            ' merged across columns 1 to 3.
            j = j + 3
            i = i + 1
            ExcelWkSht.Cells(j, 1).FONT.Name = "Courier New"
            ExcelWkSht.Cells(j, 1).Value = "Our software: Contoso ERP 555-0100"
            FormatRow_Merge(j, 1, ExcelWkSht, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)


            ' "excel" saves to the .xls path and makes the instance visible, leaving the workbook
            ' open for the user.
            If Open = "excel" Then
                ExcelWkBk.SaveAs(ExcelFilename)
                ExcelApp.Visible = True
            ElseIf Open = "pdf" Then

                ' Only the active sheet is exported, ignoring print areas, and only pages 1 to 10.
                ' The PDF opens once it is published. The workbook itself is not saved on this
                ' path.
                ExcelWkSht.ExportAsFixedFormat(Type:=Excel.XlFixedFormatType.xlTypePDF, Filename:=Pdffilename, Quality:=Excel.XlFixedFormatQuality.xlQualityMinimum, IncludeDocProperties:=True, IgnorePrintAreas:=True, From:=1, To:=10, OpenAfterPublish:=True)

            Else
                ' For any other Open value the workbook is saved first, and then every running
                ' process named EXCEL is ended, including instances this method did not start.
                ExcelWkBk.SaveAs(ExcelFilename)
                Dim ObjProcess As Process
                For Each ObjProcess In Diagnostics.Process.GetProcesses
                    If ObjProcess.ProcessName = "EXCEL" Then
                        ObjProcess.Kill()
                    End If
                Next
            End If

            ' The app, workbook and sheet are released in that order. This point is reached only
            ' when no exception was thrown.
            releaseObject(ExcelApp)
            releaseObject(ExcelWkBk)
            releaseObject(ExcelWkSht)

        Catch ex As Exception
            ' The full exception text, including the stack trace, is shown to the user. The
            ' exception is not rethrown, so the caller gets no sign that the export failed.
            MsgBox(ex.ToString)
        Finally
            ' The locals are cleared and the cursor restored on every path out of the Try.
            ExcelApp = Nothing
            ExcelWkBk = Nothing
            ExcelWkSht = Nothing
            i = 0
            j = 0
            Me.Cursor = Cursors.Default
        End Try
    End Sub
#Enable Warning CA2200 ' Rethrow to preserve stack details
End Class
