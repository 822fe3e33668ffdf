' Turns the form's data tables into an Excel workbook in gstr1 mode, or hands off to the
' comparison form in gstr2 mode and to gstr3b_NEW_Export in gstr3b mode. TemplateGenerating runs
' inside the Task that TemplateGenerate starts, and reports through three IProgress objects: a
' section caption, a new maximum and a current count. In gstr1 mode it copies a template workbook
' into the Exports folder and fills the b2b, b2cl, b2cs, cdnr, cdnur, exemp, hsn(b2b), hsn(b2c)
' and docs sheets in that order from dtB2B, dtB2BAcc, dtCDNRs, dtEXMP, dtHsn, dtHsnA and dtDocs.
' It then saves once and opens the file. Most sheets merge consecutive lines into one row by
' reading back the cells already written and adding or subtracting the new amounts, so the sort
' order of each Select decides which lines merge.
Partial Public Class GstR1R2Form
    Inherits Form

    ''' <summary>
    ''' The three parameters are the Progress objects that TemplateGenerate creates on the UI
    ''' thread, so each Report call here runs its handler on that thread. Each sheet section has its
    ''' own Try, so a failing sheet only raises a message box. The method still saves the workbook
    ''' and reaches the True assignment after the sections.
    ''' </summary>
    Private Function TemplateGenerating(ByVal myProgress As IProgress(Of Integer), myProgressMaxCount As IProgress(Of Integer), ByVal MyProgressName As IProgress(Of String)) As Boolean
        ' DgvRowIndex is the zero-based offset from sheet row 5 of the row being filled. blankrows
        ' counts the groups opened in the current loop, and it also works as a first-line flag
        ' while it is 0. Both are shared by every section, and each section either resets them or
        ' carries them on, as noted at each reset.
        Dim DgvRowIndex As Integer = 0, blankrows As Integer
        ' Assigning to the function name sets the value returned when the method ends normally, so
        ' every path that never assigns True returns False.
        TemplateGenerating = False
        Try
            ' myFormName selects one of three outputs. Any other value does nothing and returns
            ' False.
            If myFormName = "gstr1" Then
                Dim excelpath As String
                Dim vr As New Random()
                ' The Exports folder sits under the application directory and is created on first
                ' use. When it already exists the CreateDirectory call is skipped and earlier
                ' exports stay in place.
                excelpath = IO.Path.Combine(My.Application.Info.DirectoryPath, "Exports")
                If Not IO.Directory.Exists(excelpath) Then
                    IO.Directory.CreateDirectory(excelpath)
                End If
                ' The file name is "GSTR1_", the full month name of myDateFrom and a random
                ' number, so each run normally writes a new file in the Exports folder. The copy
                ' overwrites only if the same name comes up again.
                excelpath = IO.Path.Combine(excelpath, "GSTR1_" & MonthName(DateAndTime.Month(myDateFrom), ) & vr.Next() & ".xlsx")
                ' The workbook starts as a copy of this file from the application folder. The
                ' sheet names opened below, the fixed exempt rows and the data start at row 5 all
                ' depend on it.
                Dim packageTemplate As String = "LSKJgtrV2-8.DLL"
                ' If the template file is missing from the application folder, File.Copy throws
                ' before any sheet is touched, and the exception goes to the outer Catch at the
                ' end of the method.
                IO.File.Copy(IO.Path.Combine(My.Application.Info.DirectoryPath, packageTemplate), excelpath, True)
                ' EPPlus opens the copy rather than the template, so every change made below lands
                ' in the exported file and the template in the application folder stays as it was.
                Dim excelFile As New System.IO.FileInfo(excelpath)
                ' All sheets are filled in memory and written in one Save at the end.
                Using myPackage As New OfficeOpenXml.ExcelPackage(excelFile)
                    ' myWorkSheet is reassigned by sheet name at the start of each section. Every
                    ' cell write in a section therefore relies on the copied template having a
                    ' sheet with exactly that name.
                    Dim myWorkSheet As OfficeOpenXml.ExcelWorksheet = Nothing
                    Dim row() As DataRow
                    ' ivoucher and isgst hold the voucher value and the igstp + sgstp rate key of
                    ' the previous line. A new sheet row starts when either one differs from the
                    ' current line.
                    Dim ivoucher, isgst As Double
                    ' ixno counts vouchers and ixamount adds up voucher totals in the b2b, b2cl
                    ' and cdnr sections, and cdnur adds to ixno as well. Both start at 0 and run
                    ' across the sections, because no section resets them.
                    Dim ixno, ixamount As Double
                    Me.Cursor = Cursors.WaitCursor
#Region "B2B"
                    ' Each sheet has its own Try, so an error stops only that sheet, and the
                    ' workbook is still saved with the others.
                    Try

                        ' The b2b sheet gets registered sales vouchers first and then, on the rows
                        ' below them, the registered account vouchers from dtB2BAcc.
                        myWorkSheet = myPackage.Workbook.Worksheets("b2b")

                        ' The caption goes through MyProgressName to
                        ' ReportProgressName_PleasewaitFormPgBar. The next Report resets the
                        ' maximum for this section's line count.
                        MyProgressName.Report("Generating B2B")
                        ' "substring(tax,1,1)='T'" keeps only lines whose tax code starts with T;
                        ' lines starting with E go to the exemp sheet. gstno<>'' keeps lines with
                        ' a GST number.
                        row = dtB2B.Select("type='S' AND gstno<>'' AND substring(tax,1,1)='T'", "vcn")
                        ' The maximum is the number of selected lines. The progress reported below
                        ' is the number of vouchers, which is never larger than that, so the bar
                        ' may not reach its end.
                        myProgressMaxCount.Report(row.Count)
                        ' Starting at -1 makes the first increment give index 0, which is sheet
                        ' row 5.
                        DgvRowIndex = -1
                        ' A line gets a new sheet row when the voucher changes, when the rate key
                        ' changes inside one voucher, or when it is the very first line (blankrows
                        ' 0). For example, one voucher with rate keys 9, 9 and 6 followed by a
                        ' second voucher gives three rows: 9 and 9 merge, 6 gets its own row, and
                        ' the next voucher starts another.
                        For Each json As DataRow In row
                            If ivoucher <> json("voucher") Or
                                isgst <> Val(json("igstp") + json("sgstp")) Or blankrows = 0 Then
                                DgvRowIndex += 1
                            End If
                            ' This block runs once per voucher, on its first line, so the voucher
                            ' total, the voucher count and the progress step are taken once
                            ' however many lines the voucher has.
                            If ivoucher <> json("voucher") Then
                                ' The voucher total is the sum of cash, final, amtCard1, amtCard2
                                ' and amtCheque. "& String.Empty" turns a null column into "", and
                                ' Val reads that as 0. So cash 500, amtCard1 200 and amtCheque 300
                                ' with the rest null give 1000.
                                ixamount = ixamount + Val(Val(json("cash") & String.Empty) + Val(json("final") & String.Empty) +
                                                          Val(json("amtCard1") & String.Empty) + Val(json("amtCard2") & String.Empty) + Val(json("amtCheque") & String.Empty))
                                ixno = ixno + 1
                                blankrows += 1
                                ' The value reported is the count of vouchers seen in this
                                ' section, not the index of the line.
                                myProgress.Report(blankrows)
                            End If
                            ' Columns 1 to 4 are written again on every line of a merged row with
                            ' that line's values, so the row keeps what its last line holds.
                            myWorkSheet.Cells(5 + DgvRowIndex, 1).Value = json("gstno") & String.Empty
                            myWorkSheet.Cells(5 + DgvRowIndex, 2).Value = json("lname") & String.Empty
                            myWorkSheet.Cells(5 + DgvRowIndex, 3).Value = json("vcn") & String.Empty
                            ' The date column value is written as it is and only its display
                            ' format is set. A date value therefore stays a date in the sheet
                            ' rather than becoming text.
                            myWorkSheet.Cells(5 + DgvRowIndex, 4).Value = json("date")
                            myWorkSheet.Cells(5 + DgvRowIndex, 4).Style.Numberformat.Format = "dd-MMM-yyyy"
                            ' Column 5 repeats the full payment total of the voucher on every row
                            ' of that voucher, including each extra rate row, rather than
                            ' splitting the total between the rows.
                            myWorkSheet.Cells(5 + DgvRowIndex, 5).Value = Val(Val(json("cash") & String.Empty) + Val(json("final") & String.Empty) +
                                          Val(json("amtCard1") & String.Empty) + Val(json("amtCard2") & String.Empty) + Val(json("amtCheque") & String.Empty))
                            myWorkSheet.Cells(5 + DgvRowIndex, 5).Style.Numberformat.Format = "0.00"
                            ' paradd is written raw here, without & String.Empty.
                            myWorkSheet.Cells(5 + DgvRowIndex, 6).Value = json("paradd")
                            ' Columns 7 to 10 get the same constant values on every row: "N", an
                            ' empty string, "Regular B2B" and an empty string.
                            myWorkSheet.Cells(5 + DgvRowIndex, 7).Value = "N"
                            myWorkSheet.Cells(5 + DgvRowIndex, 8).Value = ""
                            myWorkSheet.Cells(5 + DgvRowIndex, 9).Value = "Regular B2B"
                            myWorkSheet.Cells(5 + DgvRowIndex, 10).Value = ""
                            ' The rate column holds igstp when it is above 0, otherwise cgstp +
                            ' sgstp; cgstp 9 with sgstp 9 gives 18. The grouping key kept in isgst
                            ' uses igstp + sgstp instead, which for that line is 9.
                            myWorkSheet.Cells(5 + DgvRowIndex, 11).Value = IIf(json("igstp") > 0, Val(json("igstp")), Val(json("cgstp") + json("sgstp")))
                            myWorkSheet.Cells(5 + DgvRowIndex, 11).Style.Numberformat.Format = "0.00"
                            Dim prev1, prev2 As Double
                            ' Reading the cell back is what accumulates a voucher's lines. An
                            ' empty template cell reads as 0 here, so the template rows from row 5
                            ' down must be empty, or their contents are added in.
                            prev1 = Val(myWorkSheet.Cells(5 + DgvRowIndex, 12).Value)
                            ' Column 13 is read back the same way, so the cess total of the row
                            ' can grow line by line.
                            prev2 = Val(myWorkSheet.Cells(5 + DgvRowIndex, 13).Value)

                            ' Lines with flag "9" add to the row and any other flag subtracts. A
                            ' row at 150 followed by a non-"9" line of 40 on the same voucher and
                            ' rate ends at 110.
                            If json("flag") = "9" Then
                                ' Cess and adcess are added together as one amount into column 13,
                                ' next to the taxable value added to column 12.
                                myWorkSheet.Cells(5 + DgvRowIndex, 12).Value = prev1 + Val(json("taxable"))
                                myWorkSheet.Cells(5 + DgvRowIndex, 13).Value = prev2 + Val(json("cess") + json("adcess"))
                            Else
                                myWorkSheet.Cells(5 + DgvRowIndex, 12).Value = prev1 - Val(json("taxable"))
                                myWorkSheet.Cells(5 + DgvRowIndex, 13).Value = prev2 - Val(json("cess") + json("adcess"))
                            End If
                            ' The number formats are applied again on every line. This is harmless
                            ' and keeps each new row formatted from its first line.
                            myWorkSheet.Cells(5 + DgvRowIndex, 12).Style.Numberformat.Format = "0.00"
                            myWorkSheet.Cells(5 + DgvRowIndex, 13).Style.Numberformat.Format = "0.00"
                            ' The keys are stored after the cells are written, so the next line is
                            ' compared with this one.
                            isgst = Val(json("igstp") + json("sgstp"))
                            ivoucher = json("voucher")
                        Next

#End Region

#Region "B2B ACCOUNTS"
                        ' DgvRowIndex is not reset here, so account vouchers continue below the
                        ' last sales row on the same b2b sheet. Resetting blankrows to 0 forces
                        ' the first account line onto a new row, even if its voucher number equals
                        ' the last sales voucher.
                        ivoucher = 0
                        isgst = 0
                        blankrows = 0
                        ' This table is selected without a sort, so lines of one voucher merge
                        ' only if the table already holds them next to each other.
                        row = dtB2BAcc.Select("(gstno<>'') and substring(tax,1,1)='T'", "")
                        ' The maximum is reset for the account lines. The progress count restarts
                        ' from 1 because blankrows was set back to 0.
                        myProgressMaxCount.Report(row.Count)
                        For Each json As DataRow In row
                            If ivoucher <> json("voucher") Or
                                isgst <> Val(json("igstp") + json("sgstp")) Or blankrows = 0 Then
                                DgvRowIndex += 1
                            End If
                            If ivoucher <> json("voucher") Then
                                ' Account vouchers take their total from pamount alone, not from
                                ' the five payment columns used for sales.
                                ixamount = ixamount + Val(json("pamount") & String.Empty)
                                ixno = ixno + 1
                                blankrows += 1
                                myProgress.Report(blankrows)
                            End If
                            myWorkSheet.Cells(5 + DgvRowIndex, 1).Value = json("gstno") & String.Empty
                            myWorkSheet.Cells(5 + DgvRowIndex, 2).Value = json("lname") & String.Empty
                            myWorkSheet.Cells(5 + DgvRowIndex, 3).Value = json("vcn") & String.Empty
                            ' Account rows take their date from pdate instead of date.
                            myWorkSheet.Cells(5 + DgvRowIndex, 4).Value = json("pdate")
                            myWorkSheet.Cells(5 + DgvRowIndex, 4).Style.Numberformat.Format = "dd-MMM-yyyy"
                            ' Column 5 holds pamount for account rows. A null pamount becomes ""
                            ' and Val reads it as 0.
                            myWorkSheet.Cells(5 + DgvRowIndex, 5).Value = Val(json("pamount") & String.Empty)
                            myWorkSheet.Cells(5 + DgvRowIndex, 5).Style.Numberformat.Format = "0.00"
                            myWorkSheet.Cells(5 + DgvRowIndex, 6).Value = json("paradd")
                            myWorkSheet.Cells(5 + DgvRowIndex, 7).Value = "N"
                            myWorkSheet.Cells(5 + DgvRowIndex, 8).Value = ""
                            myWorkSheet.Cells(5 + DgvRowIndex, 9).Value = "Regular B2B"
                            myWorkSheet.Cells(5 + DgvRowIndex, 10).Value = ""
                            ' IIf evaluates both of its value arguments before it chooses, so
                            ' cgstp + sgstp is read even for lines where igstp is used.
                            myWorkSheet.Cells(5 + DgvRowIndex, 11).Value = IIf(json("igstp") > 0, Val(json("igstp")), Val(json("cgstp") + json("sgstp")))
                            myWorkSheet.Cells(5 + DgvRowIndex, 11).Style.Numberformat.Format = "0.00"
                            Dim prev1 As Double = Val(myWorkSheet.Cells(5 + DgvRowIndex, 12).Value)
                            ' Account lines always add their taxable value. There is no flag test
                            ' here, so no account line reduces the row.
                            myWorkSheet.Cells(5 + DgvRowIndex, 12).Value = prev1 + Val(json("taxable"))
                            myWorkSheet.Cells(5 + DgvRowIndex, 12).Style.Numberformat.Format = "0.00"
                            ' Column 13 is set to 0 on every account line, so an account row
                            ' carries no cess.
                            myWorkSheet.Cells(5 + DgvRowIndex, 13).Value = 0.0
                            myWorkSheet.Cells(5 + DgvRowIndex, 13).Style.Numberformat.Format = "0.00"
                            isgst = Val(json("igstp") + json("sgstp"))
                            ivoucher = json("voucher")
                        Next
                        ' AutoFit runs once, after the sales rows and the account rows are both on
                        ' the sheet. If an exception ends the section early, the sheet is left
                        ' without it.
                        myWorkSheet.Cells.AutoFitColumns()

                    Catch ex As Exception
                        ' ex.ToString shows the exception type, message and stack trace. After the
                        ' box is closed, the method goes on to the next sheet.
                        MsgBox(ex.ToString)
                    End Try

#End Region


#Region "B2CL"
                    Try
                        ' The b2cl sheet uses nine columns and has no GST number or party name,
                        ' because only unregistered parties reach it.
                        myWorkSheet = myPackage.Workbook.Worksheets("b2cl")
                        MyProgressName.Report("Generating B2CL")
                        ' B2CL takes only unregistered CENTRAL sales whose payment total is above
                        ' 100000. The B2CS filter takes the rest: totals up to 100000 at any
                        ' salun, plus LOCAL totals above it. A 150000 CENTRAL sale goes here,
                        ' while 150000 LOCAL and 90000 CENTRAL go to b2cs. Changing the limit
                        ' means changing both filters together.
                        row = dtB2B.Select("type='S' and salun='CENTRAL' AND (gstno='' or gstno is null) and (ISNULL(cash,0)+ISNULL(final,0)+ISNULL(amtcard1,0)+ISNULL(amtcard2,0)+ISNULL(amtCheque,0))>100000 and substring(tax,1,1)='T'", "vcn")
                        ' The maximum is reset for the b2cl sales lines selected above.
                        myProgressMaxCount.Report(row.Count)
                        ivoucher = 0
                        isgst = 0
                        blankrows = 0
                        ' The grouping keys and the row offset all restart, because this is a new
                        ' sheet whose rows begin again at row 5.
                        DgvRowIndex = -1
                        For Each json As DataRow In row
                            ' Rows break with the same voucher-or-rate rule as b2b.
                            If ivoucher <> json("voucher") Or
                                isgst <> Val(json("igstp") + json("sgstp")) Or blankrows = 0 Then
                                DgvRowIndex += 1
                            End If
                            If ivoucher <> json("voucher") Then
                                ' The voucher total is added to the same ixamount that b2b used,
                                ' so the running total covers both sheets.
                                ixamount = ixamount + Val(Val(json("cash") & String.Empty) + Val(json("final") & String.Empty) +
                                                          Val(json("amtCard1") & String.Empty) + Val(json("amtCard2") & String.Empty) + Val(json("amtCheque") & String.Empty))
                                ixno = ixno + 1
                                blankrows += 1
                                myProgress.Report(blankrows)
                            End If
                            ' With no GST number or name columns, the invoice number moves to
                            ' column 1 and the date to column 2.
                            myWorkSheet.Cells(5 + DgvRowIndex, 1).Value = json("vcn") & String.Empty
                            myWorkSheet.Cells(5 + DgvRowIndex, 2).Value = json("date")
                            myWorkSheet.Cells(5 + DgvRowIndex, 2).Style.Numberformat.Format = "dd-MMM-yyyy"
                            ' Column 3 holds the voucher's whole payment total on each of its
                            ' rows, as column 5 does on b2b.
                            myWorkSheet.Cells(5 + DgvRowIndex, 3).Value = Val(Val(json("cash") & String.Empty) + Val(json("final") & String.Empty) +
                                              Val(json("amtCard1") & String.Empty) + Val(json("amtCard2") & String.Empty) + Val(json("amtCheque") & String.Empty))
                            myWorkSheet.Cells(5 + DgvRowIndex, 3).Style.Numberformat.Format = "0.00"
                            myWorkSheet.Cells(5 + DgvRowIndex, 4).Value = json("paradd")
                            ' Column 5 is cleared to an empty string on every row.
                            myWorkSheet.Cells(5 + DgvRowIndex, 5).Value = ""
                            myWorkSheet.Cells(5 + DgvRowIndex, 6).Value = IIf(json("igstp") > 0, Val(json("igstp")), Val(json("cgstp") + json("sgstp")))
                            myWorkSheet.Cells(5 + DgvRowIndex, 6).Style.Numberformat.Format = "0.00"
                            Dim prev1, prev2 As Double
                            ' Columns 7 and 8 hold the taxable and cess totals on this sheet, read
                            ' back for merging.
                            prev1 = Val(myWorkSheet.Cells(5 + DgvRowIndex, 7).Value)
                            prev2 = Val(myWorkSheet.Cells(5 + DgvRowIndex, 8).Value)
                            ' Flag "9" adds the taxable value and the cess plus adcess, and any
                            ' other flag subtracts them, as on b2b.
                            If json("flag") = "9" Then
                                myWorkSheet.Cells(5 + DgvRowIndex, 7).Value = prev1 + Val(json("taxable"))
                                myWorkSheet.Cells(5 + DgvRowIndex, 8).Value = prev2 + Val(json("cess") + json("adcess"))
                            Else
                                myWorkSheet.Cells(5 + DgvRowIndex, 7).Value = prev1 - Val(json("taxable"))
                                myWorkSheet.Cells(5 + DgvRowIndex, 8).Value = prev2 - Val(json("cess") + json("adcess"))
                            End If
                            myWorkSheet.Cells(5 + DgvRowIndex, 7).Style.Numberformat.Format = "0.00"
                            myWorkSheet.Cells(5 + DgvRowIndex, 8).Style.Numberformat.Format = "0.00"
                            ' Column 9 is cleared to an empty string on every row.
                            myWorkSheet.Cells(5 + DgvRowIndex, 9).Value = ""
                            ' The keys are kept for the next line's comparison.
                            isgst = Val(json("igstp") + json("sgstp"))
                            ivoucher = json("voucher")
                        Next
#End Region

#Region "B2CL ACCOUNTS"
                        ' As in b2b, DgvRowIndex carries on below the sales rows, and blankrows =
                        ' 0 forces the first account line onto its own row.
                        ivoucher = 0
                        isgst = 0
                        blankrows = 0
                        ' On the accounts side the b2cl limit is measured on taxable plus the
                        ' three tax amounts, while the b2cs accounts filter measures it on
                        ' pamount.
                        row = dtB2BAcc.Select("etype='CENTRAL' AND (gstno='' or gstno is null) and (taxable+igstamo+cgstamo+sgstamo)>100000 and substring(tax,1,1)='T'", "")
                        ' The maximum is reset for the b2cl account lines.
                        myProgressMaxCount.Report(row.Count)
                        For Each json As DataRow In row
                            If ivoucher <> json("voucher") Or
                               isgst <> Val(json("igstp") + json("sgstp")) Or blankrows = 0 Then
                                DgvRowIndex += 1
                            End If
                            If ivoucher <> json("voucher") Then
                                ' For account rows the b2cl voucher total comes from pamount, even
                                ' though the filter above tested taxable plus the tax amounts.
                                ixamount = ixamount + Val(json("pamount") & String.Empty)
                                ixno = ixno + 1
                                blankrows += 1
                                myProgress.Report(blankrows)
                            End If
                            myWorkSheet.Cells(5 + DgvRowIndex, 1).Value = json("vcn") & String.Empty
                            myWorkSheet.Cells(5 + DgvRowIndex, 2).Value = json("pdate")
                            myWorkSheet.Cells(5 + DgvRowIndex, 2).Style.Numberformat.Format = "dd-MMM-yyyy"
                            ' Column 3 shows pamount, which is the figure that was added to
                            ' ixamount.
                            myWorkSheet.Cells(5 + DgvRowIndex, 3).Value = Val(json("pamount") & String.Empty)
                            myWorkSheet.Cells(5 + DgvRowIndex, 3).Style.Numberformat.Format = "0.00"
                            ' Here paradd is joined with String.Empty, so a null place of supply
                            ' is written as an empty string. The sales loop above writes the raw
                            ' value.
                            myWorkSheet.Cells(5 + DgvRowIndex, 4).Value = json("paradd") & String.Empty
                            myWorkSheet.Cells(5 + DgvRowIndex, 5).Value = ""
                            myWorkSheet.Cells(5 + DgvRowIndex, 6).Value = IIf(json("igstp") > 0, Val(json("igstp")), Val(json("cgstp") + json("sgstp")))
                            myWorkSheet.Cells(5 + DgvRowIndex, 6).Style.Numberformat.Format = "0.00"
                            Dim prev1 As Double = Val(myWorkSheet.Cells(5 + DgvRowIndex, 7).Value)
                            ' As in the b2b account section, account lines only add their taxable
                            ' value.
                            myWorkSheet.Cells(5 + DgvRowIndex, 7).Value = prev1 + Val(json("taxable"))
                            myWorkSheet.Cells(5 + DgvRowIndex, 7).Style.Numberformat.Format = "0.00"
                            ' Column 8, the cess column on this sheet, is set to 0 for account
                            ' rows.
                            myWorkSheet.Cells(5 + DgvRowIndex, 8).Value = 0.0
                            myWorkSheet.Cells(5 + DgvRowIndex, 8).Style.Numberformat.Format = "0.00"
                            myWorkSheet.Cells(5 + DgvRowIndex, 9).Value = ""
                            isgst = Val(json("igstp") + json("sgstp"))
                            ivoucher = json("voucher")
                        Next
                        ' AutoFit runs once after both b2cl parts are written.
                        myWorkSheet.Cells.AutoFitColumns()
                    Catch ex As Exception
                        ' The error is shown and the b2cs section starts next. Rows already
                        ' written to b2cl stay in the workbook.
                        MsgBox(ex.ToString)

                    End Try

#End Region

#Region "B2CS"
                    Try
                        ' mylist collects one entry per place-and-rate group, from sales first and
                        ' then from accounts.
                        Dim mylist As New List(Of GstReturnClass.MyGstR1Class.MyB2BcsClass)
                        ' mb2bcs is the entry being filled for the open group.
                        Dim mb2bcs As GstReturnClass.MyGstR1Class.MyB2BcsClass
                        ' This sheet is only looked up here. Nothing is written to it until both
                        ' collection loops are done.
                        myWorkSheet = myPackage.Workbook.Worksheets("b2cs")
                        MyProgressName.Report("Generating B2CS")
                        ' B2CS lines are first collected into mylist, one entry per run of equal
                        ' paradd and rate. The sort on "paradd,igstp,sgstp" keeps such lines
                        ' together, so each place and rate gives one entry.
                        row = dtB2B.Select("type='S' AND (gstno='' or gstno is null) and ((ISNULL(cash,0)+ISNULL(final,0)+ISNULL(amtcard1,0)+ISNULL(amtcard2,0)+ISNULL(amtCheque,0))<=100000  or ((ISNULL(cash,0)+ISNULL(final,0)+ISNULL(amtcard1,0)+ISNULL(amtcard2,0)+ISNULL(amtCheque,0))>100000 and salun='LOCAL')) and substring(tax,1,1)='T'", "paradd,igstp,sgstp")
                        ' The maximum is reset for the b2cs sales lines.
                        myProgressMaxCount.Report(row.Count)
                        ivoucher = 0
                        isgst = 0
                        blankrows = 0
                        DgvRowIndex = -1
                        ' DgvpreRowIndex holds the trimmed paradd of the previous line. Together
                        ' with isgst it forms the group key.
                        Dim DgvpreRowIndex As String = String.Empty
                        ' A first entry is created here, but the first line replaces it (blankrows
                        ' is 0 then) and it is never added to the list.
                        mb2bcs = New GstReturnClass.MyGstR1Class.MyB2BcsClass
                        For Each json As DataRow In row
                            ' Example with sorted lines A/12, A/18, A/18 and B/18, given as place
                            ' and rate key: A/12 opens an entry, the first A/18 adds it and opens
                            ' a second, the second A/18 merges into it, and B/18 adds the second
                            ' and opens a third. The third is added after the loop.
                            If DgvpreRowIndex <> Trim(json("paradd") & String.Empty) Or
                                isgst <> Val(json("igstp") + json("sgstp")) Or blankrows = 0 Then
                                ' The entry being filled is added only when the next group starts
                                ' or after the loop. The blankrows check keeps the first, still
                                ' empty object out of the list.
                                If blankrows <> 0 Then mylist.Add(mb2bcs)
                                mb2bcs = New GstReturnClass.MyGstR1Class.MyB2BcsClass
                                blankrows += 1
                            End If
                            ' Type, place, TaxRate and GstRate are set again on every line, so
                            ' each entry keeps the values of the last line in its group.
                            mb2bcs.Type = "OE"
                            ' PleaseOfSupply gets the untrimmed paradd, while the group key
                            ' compares the trimmed one.
                            mb2bcs.PleaseOfSupply = json("paradd") & String.Empty
                            mb2bcs.TaxRate = ""
                            ' GstRate is held as text formatted "0.00" and turned back into a
                            ' number with Val when written to column 4. For example, cgstp 2.5 +
                            ' sgstp 2.5 gives "5.00" and then 5.
                            mb2bcs.GstRate = IIf(json("igstp") > 0, Format(Val(json("igstp")), "0.00"), Format(Val(json("cgstp") + json("sgstp")), "0.00"))
                            If json("flag") = "9" Then
                                ' Flag "9" lines add their taxable value and cess plus adcess into
                                ' the entry's own fields, and other flags subtract them. No sheet
                                ' cells are read back in this section.
                                mb2bcs.TaxableValue = mb2bcs.TaxableValue + Val(json("taxable"))
                                mb2bcs.CessAmount = mb2bcs.CessAmount + Val(json("cess") + json("adcess"))
                            Else
                                mb2bcs.TaxableValue = mb2bcs.TaxableValue - Val(json("taxable"))
                                mb2bcs.CessAmount = mb2bcs.CessAmount - Val(json("cess") + json("adcess"))
                            End If
                            ' Ecomtin is blank for every entry.
                            mb2bcs.Ecomtin = ""
                            ' The place and rate key are stored for the next line's comparison.
                            DgvpreRowIndex = Trim(json("paradd") & String.Empty)
                            isgst = Val(json("igstp") + json("sgstp"))
                        Next
                        ' Adds the last open group. With no matching rows blankrows is 0, and the
                        ' empty object from above is not added.
                        If blankrows > 0 Then mylist.Add(mb2bcs)

#End Region

#Region "B2CS ACCOUNTS"
                        ' Clearing the place key and blankrows makes the first account line open a
                        ' new entry even when its place and rate match the last sales group. Sales
                        ' and account figures for the same place and rate therefore end up as
                        ' separate entries.
                        DgvpreRowIndex = String.Empty
                        isgst = 0
                        blankrows = 0
                        ' Sorted by paradd and rate, so account lines of one place and rate are
                        ' consecutive and merge.
                        row = dtB2BAcc.Select("(gstno='' or gstno is null) and ((pamount)<=100000 OR ((pamount)>100000 and etype='LOCAL')) and substring(tax,1,1)='T'", "paradd,igstp,sgstp")
                        ' The maximum is reset for the b2cs account lines.
                        myProgressMaxCount.Report(row.Count)
                        For Each json As DataRow In row
                            If DgvpreRowIndex <> Trim(json("paradd") & String.Empty) Or
                                isgst <> Val(json("igstp") + json("sgstp")) Or blankrows = 0 Then
                                ' The sales loop already added its last entry and blankrows was
                                ' reset, so the first account line starts a fresh entry without
                                ' adding the previous one twice.
                                If blankrows <> 0 Then mylist.Add(mb2bcs)
                                mb2bcs = New GstReturnClass.MyGstR1Class.MyB2BcsClass
                                blankrows += 1
                            End If
                            mb2bcs.Type = "OE"
                            mb2bcs.PleaseOfSupply = json("paradd") & String.Empty
                            mb2bcs.TaxRate = ""
                            mb2bcs.GstRate = IIf(json("igstp") > 0, Format(Val(json("igstp")), "0.00"), Format(Val(json("cgstp") + json("sgstp")), "0.00"))
                            ' Account lines always add their taxable value. There is no flag test.
                            mb2bcs.TaxableValue = mb2bcs.TaxableValue + Val(json("taxable"))
                            ' Adding 0 leaves the entry's cess unchanged, so account entries get
                            ' no cess from these lines.
                            mb2bcs.CessAmount = mb2bcs.CessAmount + 0
                            mb2bcs.Ecomtin = ""
                            DgvpreRowIndex = Trim(json("paradd") & String.Empty)
                            isgst = Val(json("igstp") + json("sgstp"))
                        Next
                        ' Adds the last account group. With no account rows blankrows stays 0 and
                        ' nothing is added here, because the last sales entry was already added
                        ' above.
                        If blankrows > 0 Then mylist.Add(mb2bcs)

#End Region

                        ' The b2cs sheet is written only after both the sales and the account
                        ' groups are collected, starting again at row 5.
                        DgvRowIndex = -1
                        ' Each list entry becomes one sheet row, in list order, with no further
                        ' merging. Two sales entries and one account entry fill rows 5, 6 and 7.
                        For Each mb2bcs In mylist
                            DgvRowIndex += 1
                            ' Columns 1 to 3 are copied from the entry: "OE", the place of supply
                            ' and the blank TaxRate.
                            myWorkSheet.Cells(5 + DgvRowIndex, 1).Value = mb2bcs.Type
                            myWorkSheet.Cells(5 + DgvRowIndex, 2).Value = mb2bcs.PleaseOfSupply
                            myWorkSheet.Cells(5 + DgvRowIndex, 3).Value = mb2bcs.TaxRate
                            myWorkSheet.Cells(5 + DgvRowIndex, 4).Value = Val(mb2bcs.GstRate)
                            myWorkSheet.Cells(5 + DgvRowIndex, 4).Style.Numberformat.Format = "0.00"
                            ' Column 5 is the merged taxable value and column 6 the merged cess,
                            ' both shown with two decimals.
                            myWorkSheet.Cells(5 + DgvRowIndex, 5).Value = mb2bcs.TaxableValue
                            myWorkSheet.Cells(5 + DgvRowIndex, 5).Style.Numberformat.Format = "0.00"
                            myWorkSheet.Cells(5 + DgvRowIndex, 6).Value = mb2bcs.CessAmount
                            myWorkSheet.Cells(5 + DgvRowIndex, 6).Style.Numberformat.Format = "0.00"
                            ' Column 7 is cleared to an empty string.
                            myWorkSheet.Cells(5 + DgvRowIndex, 7).Value = ""
                        Next
                        ' AutoFit runs after all entries are written.
                        myWorkSheet.Cells.AutoFitColumns()

                    Catch ex As Exception
                        ' If the error comes from the collection loops, nothing has been written
                        ' to the b2cs sheet.
                        MsgBox(ex.ToString)
                    End Try

#Region "CDNR"
                    Try
                        ' The cdnr sheet takes sales notes to registered parties first, then
                        ' account notes from dtCDNRs on the rows below.
                        myWorkSheet = myPackage.Workbook.Worksheets("cdnr")
                        MyProgressName.Report("Generating CDNR")
                        ' Notes to registered parties: type DS is written as "D", and R, W and CS
                        ' as "C". Amounts add for flag "5" and subtract for any other flag.
                        row = dtB2B.Select("(type='R' OR type='W' OR type='DS' OR type='CS') AND (gstno<>'') and substring(tax,1,1)='T'", "vcn")
                        ' The maximum is reset for the cdnr sales lines.
                        myProgressMaxCount.Report(row.Count)
                        ivoucher = 0
                        isgst = 0
                        blankrows = 0
                        ' The row offset restarts at -1 for this new sheet.
                        DgvRowIndex = -1
                        For Each json As DataRow In row
                            ' Note lines merge with the same voucher-or-rate rule as sales lines.
                            If ivoucher <> json("voucher") Or
                                isgst <> Val(json("igstp") + json("sgstp")) Or blankrows = 0 Then
                                DgvRowIndex += 1
                            End If
                            If ivoucher <> json("voucher") Then
                                ' This test runs once per voucher, so the sign applied to ixamount
                                ' comes from the flag of the voucher's first line.
                                If json("flag") = "5" Then
                                    ixamount = ixamount + Val(Val(json("cash") & String.Empty) + Val(json("final") & String.Empty) +
                                                            Val(json("amtCard1") & String.Empty) + Val(json("amtCard2") & String.Empty) + Val(json("amtCheque") & String.Empty))
                                Else
                                    ixamount = ixamount - Val(Val(json("cash") & String.Empty) + Val(json("final") & String.Empty) +
                                                            Val(json("amtCard1") & String.Empty) + Val(json("amtCard2") & String.Empty) + Val(json("amtCheque") & String.Empty))
                                End If
                                ixno = ixno + 1
                                blankrows += 1
                                myProgress.Report(blankrows)
                            End If
                            ' Columns 1 to 4 hold the GST number, party name, note number and
                            ' date, as on b2b.
                            myWorkSheet.Cells(5 + DgvRowIndex, 1).Value = json("gstno") & String.Empty
                            myWorkSheet.Cells(5 + DgvRowIndex, 2).Value = json("lname") & String.Empty
                            myWorkSheet.Cells(5 + DgvRowIndex, 3).Value = json("vcn") & String.Empty
                            myWorkSheet.Cells(5 + DgvRowIndex, 4).Value = json("date")
                            myWorkSheet.Cells(5 + DgvRowIndex, 4).Style.Numberformat.Format = "dd-MMM-yyyy"
                            If json("type") = "DS" Then
                                myWorkSheet.Cells(5 + DgvRowIndex, 5).Value = "D"
                            Else
                                myWorkSheet.Cells(5 + DgvRowIndex, 5).Value = "C"
                            End If
                            ' paradd is written raw, and columns 7 and 8 get the constants "N" and
                            ' "Regular B2B".
                            myWorkSheet.Cells(5 + DgvRowIndex, 6).Value = json("paradd")
                            myWorkSheet.Cells(5 + DgvRowIndex, 7).Value = "N"
                            myWorkSheet.Cells(5 + DgvRowIndex, 8).Value = "Regular B2B"
                            ' Column 9 is the unsigned payment total even when the voucher was
                            ' subtracted from ixamount.
                            myWorkSheet.Cells(5 + DgvRowIndex, 9).Value = Val(Val(json("cash") & String.Empty) + Val(json("final") & String.Empty) +
                                              Val(json("amtCard1") & String.Empty) + Val(json("amtCard2") & String.Empty) + Val(json("amtCheque") & String.Empty))
                            myWorkSheet.Cells(5 + DgvRowIndex, 9).Style.Numberformat.Format = "0.00"
                            myWorkSheet.Cells(5 + DgvRowIndex, 10).Value = ""
                            ' Column 11 takes igstp when it is above 0, otherwise cgstp + sgstp,
                            ' as on the other sheets.
                            myWorkSheet.Cells(5 + DgvRowIndex, 11).Value = IIf(json("igstp") > 0, Val(json("igstp")), Val(json("cgstp") + json("sgstp")))
                            myWorkSheet.Cells(5 + DgvRowIndex, 11).Style.Numberformat.Format = "0.00"
                            Dim prev1, prev2 As Double
                            prev1 = Val(myWorkSheet.Cells(5 + DgvRowIndex, 12).Value)
                            prev2 = Val(myWorkSheet.Cells(5 + DgvRowIndex, 13).Value)
                            ' For a flag "5" note with taxable 200 on a fresh row, column 12
                            ' becomes 200. With any other flag it becomes -200. Cess plus adcess
                            ' follows the same sign in column 13.
                            If json("flag") = "5" Then
                                myWorkSheet.Cells(5 + DgvRowIndex, 12).Value = prev1 + Val(json("taxable"))
                                myWorkSheet.Cells(5 + DgvRowIndex, 13).Value = prev2 + Val(json("cess") + json("adcess"))
                            Else
                                myWorkSheet.Cells(5 + DgvRowIndex, 12).Value = prev1 - Val(json("taxable"))
                                myWorkSheet.Cells(5 + DgvRowIndex, 13).Value = prev2 - Val(json("cess") + json("adcess"))
                            End If
                            myWorkSheet.Cells(5 + DgvRowIndex, 12).Style.Numberformat.Format = "0.00"
                            myWorkSheet.Cells(5 + DgvRowIndex, 13).Style.Numberformat.Format = "0.00"
                            ' The keys are kept for the next line's comparison.
                            isgst = Val(json("igstp") + json("sgstp"))
                            ivoucher = json("voucher")
                        Next
#End Region

#Region "CDNR ACCOUNTS"
                        ' ivoucher, isgst and blankrows restart, but DgvRowIndex does not, so the
                        ' account notes follow the sales notes on the cdnr sheet.
                        ivoucher = 0
                        isgst = 0
                        blankrows = 0
                        ' Unlike the sales Select, this one has no tax-code filter, no type filter
                        ' and no sort, so lines of one voucher merge only when they are next to
                        ' each other in the table.
                        row = dtCDNRs.Select("(gstno<>'')", "")
                        ' The maximum is reset for the cdnr account lines.
                        myProgressMaxCount.Report(row.Count)
                        For Each json As DataRow In row
                            If ivoucher <> json("voucher") Or
                                isgst <> Val(json("igstp") + json("sgstp")) Or blankrows = 0 Then
                                DgvRowIndex += 1
                            End If
                            If ivoucher <> json("voucher") Then
                                ' For account notes, mybook "DS" counts as an addition and
                                ' anything else as a subtraction.
                                If json("mybook") = "DS" Then
                                    ixamount = ixamount + Val(json("pamount") & String.Empty)
                                Else
                                    ixamount = ixamount - Val(json("pamount") & String.Empty)
                                End If
                                ixno = ixno + 1
                                blankrows += 1
                                ' Progress counts account vouchers from 1 again, because blankrows
                                ' was reset.
                                myProgress.Report(blankrows)
                            End If
                            ' Columns 1 to 3 are filled as in the sales part. The party name comes
                            ' from lname and the number from vcn.
                            myWorkSheet.Cells(5 + DgvRowIndex, 1).Value = json("gstno") & String.Empty
                            myWorkSheet.Cells(5 + DgvRowIndex, 2).Value = json("lname") & String.Empty
                            myWorkSheet.Cells(5 + DgvRowIndex, 3).Value = json("vcn") & String.Empty
                            myWorkSheet.Cells(5 + DgvRowIndex, 4).Value = json("pdate")
                            myWorkSheet.Cells(5 + DgvRowIndex, 4).Style.Numberformat.Format = "dd-MMM-yyyy"
                            ' Column 5 is skipped here and set inside the mybook test below,
                            ' together with the sign of the taxable value.
                            myWorkSheet.Cells(5 + DgvRowIndex, 6).Value = json("paradd")
                            myWorkSheet.Cells(5 + DgvRowIndex, 7).Value = "N"
                            myWorkSheet.Cells(5 + DgvRowIndex, 8).Value = "Regular B2B"
                            ' Column 9 holds pamount. A null pamount becomes "" and Val reads it
                            ' as 0.
                            myWorkSheet.Cells(5 + DgvRowIndex, 9).Value = Val(json("pamount") & String.Empty)
                            ' This column uses setupmodule.currencyFormat, not "0.00" as in the
                            ' sales part above.
                            myWorkSheet.Cells(5 + DgvRowIndex, 9).Style.Numberformat.Format = setupmodule.currencyFormat
                            myWorkSheet.Cells(5 + DgvRowIndex, 10).Value = ""
                            ' The rate column uses the same igstp-or-cgstp-plus-sgstp choice as
                            ' the sales part.
                            myWorkSheet.Cells(5 + DgvRowIndex, 11).Value = IIf(json("igstp") > 0, Val(json("igstp")), Val(json("cgstp") + json("sgstp")))
                            myWorkSheet.Cells(5 + DgvRowIndex, 11).Style.Numberformat.Format = "0.00"
                            ' Only column 12 is read back. Column 13 is overwritten with 0 on
                            ' every line.
                            Dim prev1 As Double = Val(myWorkSheet.Cells(5 + DgvRowIndex, 12).Value)

                            ' Column 13 is set to 0 on every account line, so account notes carry
                            ' no cess.
                            If json("mybook") = "DS" Then
                                myWorkSheet.Cells(5 + DgvRowIndex, 5).Value = "D"
                                myWorkSheet.Cells(5 + DgvRowIndex, 12).Value = prev1 + Val(json("taxable"))
                                myWorkSheet.Cells(5 + DgvRowIndex, 13).Value = 0.0
                            Else
                                myWorkSheet.Cells(5 + DgvRowIndex, 5).Value = "C"
                                myWorkSheet.Cells(5 + DgvRowIndex, 12).Value = prev1 - Val(json("taxable"))
                                myWorkSheet.Cells(5 + DgvRowIndex, 13).Value = 0.0
                            End If
                            myWorkSheet.Cells(5 + DgvRowIndex, 12).Style.Numberformat.Format = "0.00"
                            myWorkSheet.Cells(5 + DgvRowIndex, 13).Style.Numberformat.Format = "0.00"
                            ' The keys are kept for the next account line.
                            isgst = Val(json("igstp") + json("sgstp"))
                            ivoucher = json("voucher")
                        Next
                        ' AutoFit runs once after both the sales notes and the account notes are
                        ' written.
                        myWorkSheet.Cells.AutoFitColumns()
                    Catch ex As Exception
                        ' After the message the method goes on to the cdnur sheet.
                        MsgBox(ex.ToString)
                    End Try
#End Region

#Region "CDNUR"
                    Try
                        ' The cdnur sheet is laid out with the GST number in column 1, the note
                        ' number in column 2 and the date in column 3.
                        myWorkSheet = myPackage.Workbook.Worksheets("cdnur")
                        MyProgressName.Report("Generating CDNUR")
                        ' Only types R and W without a GST number go to cdnur, and column 4 is
                        ' always "C" for them. DS and CS without a number match neither note
                        ' sheet.
                        row = dtB2B.Select("(type='R' OR type='W') AND (gstno='' or gstno is null) and substring(tax,1,1)='T'", "vcn")
                        ' The maximum is reset for the cdnur sales lines.
                        myProgressMaxCount.Report(row.Count)
                        ivoucher = 0
                        isgst = 0
                        blankrows = 0
                        ' The row offset restarts at -1 for this new sheet.
                        DgvRowIndex = -1
                        For Each json As DataRow In row
                            If ivoucher <> json("voucher") Or
                                isgst <> Val(json("igstp") + json("sgstp")) Or blankrows = 0 Then
                                DgvRowIndex += 1
                            End If
                            ' Unlike the b2b, b2cl and cdnr sections, this block counts the
                            ' voucher and reports progress but leaves ixamount unchanged.
                            If ivoucher <> json("voucher") Then
                                ixno = ixno + 1
                                blankrows += 1
                                myProgress.Report(blankrows)
                            End If
                            ' The filter only lets through an empty or null gstno, so column 1
                            ' always receives an empty string here.
                            myWorkSheet.Cells(5 + DgvRowIndex, 1).Value = json("gstno") & String.Empty
                            myWorkSheet.Cells(5 + DgvRowIndex, 2).Value = json("vcn") & String.Empty
                            myWorkSheet.Cells(5 + DgvRowIndex, 3).Value = json("date")
                            myWorkSheet.Cells(5 + DgvRowIndex, 3).Style.Numberformat.Format = "dd-MMM-yyyy"
                            myWorkSheet.Cells(5 + DgvRowIndex, 4).Value = "C"
                            ' Column 5 is the place of supply, written raw.
                            myWorkSheet.Cells(5 + DgvRowIndex, 5).Value = json("paradd")
                            ' Column 6 is the unsigned payment total, shown in
                            ' setupmodule.currencyFormat rather than "0.00".
                            myWorkSheet.Cells(5 + DgvRowIndex, 6).Value = Val(Val(json("cash") & String.Empty) + Val(json("final") & String.Empty) +
                                          Val(json("amtCard1") & String.Empty) + Val(json("amtCard2") & String.Empty) + Val(json("amtCheque") & String.Empty))
                            myWorkSheet.Cells(5 + DgvRowIndex, 6).Style.Numberformat.Format = setupmodule.currencyFormat
                            myWorkSheet.Cells(5 + DgvRowIndex, 7).Value = ""
                            ' Column 8 holds the rate, chosen as on the other sheets.
                            myWorkSheet.Cells(5 + DgvRowIndex, 8).Value = IIf(json("igstp") > 0, Val(json("igstp")), Val(json("cgstp") + json("sgstp")))
                            myWorkSheet.Cells(5 + DgvRowIndex, 8).Style.Numberformat.Format = "0.00"
                            Dim prev1, prev2 As Double
                            ' Columns 9 and 10 hold the taxable and cess totals, read back for
                            ' merging.
                            prev1 = Val(myWorkSheet.Cells(5 + DgvRowIndex, 9).Value)
                            prev2 = Val(myWorkSheet.Cells(5 + DgvRowIndex, 10).Value)
                            ' Flag "5" adds and any other flag subtracts, as in cdnr.
                            If json("flag") = "5" Then
                                myWorkSheet.Cells(5 + DgvRowIndex, 9).Value = prev1 + Val(json("taxable"))
                                myWorkSheet.Cells(5 + DgvRowIndex, 10).Value = prev2 + Val(json("cess") + json("adcess"))
                            Else
                                myWorkSheet.Cells(5 + DgvRowIndex, 9).Value = prev1 - Val(json("taxable"))
                                myWorkSheet.Cells(5 + DgvRowIndex, 10).Value = prev2 - Val(json("cess") + json("adcess"))
                            End If
                            myWorkSheet.Cells(5 + DgvRowIndex, 9).Style.Numberformat.Format = "0.00"
                            myWorkSheet.Cells(5 + DgvRowIndex, 10).Style.Numberformat.Format = "0.00"
                            ' The keys are kept for the next line's comparison.
                            isgst = Val(json("igstp") + json("sgstp"))
                            ivoucher = json("voucher")
                        Next
#End Region

#Region "CDNUR ACCOUNTS"
                        ' Only the keys and blankrows restart, so the account notes follow the
                        ' sales notes on the cdnur sheet.
                        ivoucher = 0
                        isgst = 0
                        blankrows = 0
                        ' This filter is the exact complement of the cdnr account filter on
                        ' dtCDNRs, so every row of that table lands on one of the two note sheets.
                        row = dtCDNRs.Select("(gstno='' or gstno is null)", "")
                        ' The maximum is reset for the cdnur account lines.
                        myProgressMaxCount.Report(row.Count)
                        For Each json As DataRow In row
                            If ivoucher <> json("voucher") Or
                                isgst <> Val(json("igstp") + json("sgstp")) Or blankrows = 0 Then
                                DgvRowIndex += 1
                            End If
                            If ivoucher <> json("voucher") Then
                                ixno = ixno + 1
                                blankrows += 1
                                myProgress.Report(blankrows)
                            End If
                            ' gstno is empty or null here, so column 1 is written as an empty
                            ' string.
                            myWorkSheet.Cells(5 + DgvRowIndex, 1).Value = json("gstno") & String.Empty
                            myWorkSheet.Cells(5 + DgvRowIndex, 2).Value = json("vcn") & String.Empty
                            myWorkSheet.Cells(5 + DgvRowIndex, 3).Value = json("pdate")
                            myWorkSheet.Cells(5 + DgvRowIndex, 3).Style.Numberformat.Format = "dd-MMM-yyyy"
                            ' Column 4 is left for the mybook test below, and column 5 gets the
                            ' place of supply.
                            myWorkSheet.Cells(5 + DgvRowIndex, 5).Value = json("paradd")
                            ' Column 6 holds pamount in setupmodule.currencyFormat, matching the
                            ' sales part of this sheet.
                            myWorkSheet.Cells(5 + DgvRowIndex, 6).Value = Val(json("pamount") & String.Empty)
                            myWorkSheet.Cells(5 + DgvRowIndex, 6).Style.Numberformat.Format = setupmodule.currencyFormat
                            myWorkSheet.Cells(5 + DgvRowIndex, 7).Value = String.Empty
                            ' The rate goes to column 8 with the usual igstp-or-sum choice.
                            myWorkSheet.Cells(5 + DgvRowIndex, 8).Value = IIf(json("igstp") > 0, Val(json("igstp")), Val(json("cgstp") + json("sgstp")))
                            myWorkSheet.Cells(5 + DgvRowIndex, 8).Style.Numberformat.Format = "0.00"
                            ' Only column 9 is read back. Column 10 is overwritten with 0 below.
                            Dim prev1 As Double = Val(myWorkSheet.Cells(5 + DgvRowIndex, 9).Value)
                            ' Account notes without a GST number follow the same mybook rule as
                            ' above: "DS" writes "D" and adds, anything else writes "C" and
                            ' subtracts.
                            If json("mybook") = "DS" Then
                                myWorkSheet.Cells(5 + DgvRowIndex, 4).Value = "D"
                                myWorkSheet.Cells(5 + DgvRowIndex, 9).Value = prev1 + Val(json("taxable"))
                                myWorkSheet.Cells(5 + DgvRowIndex, 10).Value = 0.0
                            Else
                                myWorkSheet.Cells(5 + DgvRowIndex, 4).Value = "C"
                                myWorkSheet.Cells(5 + DgvRowIndex, 9).Value = prev1 - Val(json("taxable"))
                                myWorkSheet.Cells(5 + DgvRowIndex, 10).Value = 0.0
                            End If
                            myWorkSheet.Cells(5 + DgvRowIndex, 9).Style.Numberformat.Format = "0.00"
                            myWorkSheet.Cells(5 + DgvRowIndex, 10).Style.Numberformat.Format = "0.00"
                            ' The keys are kept for the next account line.
                            isgst = Val(json("igstp") + json("sgstp"))
                            ivoucher = json("voucher")
                        Next

                        ' AutoFit runs after both cdnur parts are written.
                        myWorkSheet.Cells.AutoFitColumns()
                    Catch ex As Exception
                        ' After the message the method goes on to the exemp sheet.
                        MsgBox(ex.ToString)
                    End Try
#End Region

#Region "EXEMPTED"
                    Try
                        ' The exemp sheet gets only its fixed cells. No rows are added per voucher
                        ' or per line.
                        myWorkSheet = myPackage.Workbook.Worksheets("exemp")
                        MyProgressName.Report("Generating Exempted")
                        ' Exempt lines (tax starting with "E") of types S, R and W are summed into
                        ' four totals, split by salun and by whether a GST number is present. A
                        ' salun other than LOCAL or CENTRAL is left out of all four.
                        row = dtB2B.Select("(type='S' or type='R' OR type='W') and substring(tax,1,1)='E'", "vcn")
                        ' The maximum is set to the number of exempt sales lines.
                        myProgressMaxCount.Report(row.Count)
                        ' rowCount counts lines only for progress. It is reset before the account
                        ' loop.
                        Dim rowCount As Integer = 0

                        ' reg0 holds LOCAL registered lines, reg1 LOCAL unregistered, reg2 CENTRAL
                        ' registered and reg3 CENTRAL unregistered.
                        Dim reg0, reg1, reg2, reg3 As Double
                        Dim rowTaxable As Double
                        Dim rowFlag As Boolean
                        Dim salUn, gsNo As String
                        For Each json As DataRow In row
                            ' salun and gstno are trimmed here, so a GST number made only of
                            ' spaces counts as unregistered in this sheet.
                            salUn = Trim(json("salun") & String.Empty)
                            gsNo = Trim(json("gstno") & String.Empty)
                            rowTaxable = Val(json("taxable"))
                            ' rowFlag is True only for flag "9". A flag "9" line with taxable 500
                            ' adds 500 to its total, and any other flag subtracts 500.
                            rowFlag = (json("flag") = "9")
                            ' Registration is decided by the length of the trimmed GST number, and
                            ' the place by the exact text LOCAL or CENTRAL.
                            If (salUn = "LOCAL") And gsNo.Length > 0 Then
                                reg0 = reg0 + IIf(rowFlag, rowTaxable, -rowTaxable)
                            ElseIf (salUn = "CENTRAL") And gsNo.Length > 0 Then
                                reg2 = reg2 + IIf(rowFlag, rowTaxable, -rowTaxable)
                            ElseIf (salUn = "LOCAL") And gsNo.Length = 0 Then
                                reg1 = reg1 + IIf(rowFlag, rowTaxable, -rowTaxable)
                            ElseIf (salUn = "CENTRAL") And gsNo.Length = 0 Then
                                reg3 = reg3 + IIf(rowFlag, rowTaxable, -rowTaxable)
                            End If
                            ' The count is reported before it is incremented, so the first report
                            ' is 0.
                            myProgress.Report(rowCount)
                            rowCount = rowCount + 1
                        Next

                        rowCount = 0
                        ' The maximum for account exempt rows is the full row count of dtEXMP.
                        myProgressMaxCount.Report(dtEXMP.Rows.Count)
                        For Each json As DataRow In dtEXMP.Rows()
                            ' Account rows take their place type from etype rather than salun.
                            salUn = Trim(json("etype") & String.Empty)
                            gsNo = Trim(json("gstno") & String.Empty)
                            rowTaxable = Val(json("taxable"))
                            ' Account exempt rows add when mybook is "O" or "DS" and subtract
                            ' otherwise. dtEXMP is taken whole, with no filter.
                            rowFlag = (json("mybook") = "O" Or json("mybook") = "DS")
                            ' The same four-way split adds the account rows into the same four
                            ' totals as the sales lines.
                            If (salUn = "LOCAL") And gsNo.Length > 0 Then
                                reg0 = reg0 + IIf(rowFlag, rowTaxable, -rowTaxable)
                            ElseIf (salUn = "CENTRAL") And gsNo.Length > 0 Then
                                reg2 = reg2 + IIf(rowFlag, rowTaxable, -rowTaxable)
                            ElseIf (salUn = "LOCAL") And gsNo.Length = 0 Then
                                reg1 = reg1 + IIf(rowFlag, rowTaxable, -rowTaxable)
                            ElseIf (salUn = "CENTRAL") And gsNo.Length = 0 Then
                                reg3 = reg3 + IIf(rowFlag, rowTaxable, -rowTaxable)
                            End If
                            ' Progress again starts at 0 for the account rows.
                            myProgress.Report(rowCount)
                            rowCount = rowCount + 1
                        Next

                        ' These are fixed template rows: 5 is CENTRAL registered, 6 LOCAL
                        ' registered, 7 CENTRAL unregistered and 8 LOCAL unregistered. Only column
                        ' 3 gets a total, rounded to 2 places; columns 2 and 4 are always 0.
                        myWorkSheet.Cells(5, 2).Value = 0.0
                        ' Example: CENTRAL registered lines of +1000.456 and -200 leave reg2 at
                        ' 800.456, which is written as 800.46.
                        myWorkSheet.Cells(5, 3).Value = Math.Round(reg2, 2)
                        myWorkSheet.Cells(5, 4).Value = 0.0
                        myWorkSheet.Cells(6, 2).Value = 0.0
                        myWorkSheet.Cells(6, 3).Value = Math.Round(reg0, 2)
                        myWorkSheet.Cells(6, 4).Value = 0.0
                        myWorkSheet.Cells(7, 2).Value = 0.0
                        myWorkSheet.Cells(7, 3).Value = Math.Round(reg3, 2)
                        myWorkSheet.Cells(7, 4).Value = 0.0
                        myWorkSheet.Cells(8, 2).Value = 0.0
                        myWorkSheet.Cells(8, 3).Value = Math.Round(reg1, 2)
                        myWorkSheet.Cells(8, 4).Value = 0.0
                        ' AutoFit runs after the eight fixed cells are written.
                        myWorkSheet.Cells.AutoFitColumns()
                    Catch ex As Exception
                        ' After the message the method goes on to the hsn(b2b) sheet.
                        MsgBox(ex.ToString)
                    End Try
#End Region

#Region "HSN B2B"
                    Try
                        ' The hsn(b2b) sheet sums dtHsn lines that have a GST number, one row per
                        ' group, and then adds the dtHsnA account rows below them.
                        myWorkSheet = myPackage.Workbook.Worksheets("hsn(b2b)")
                        MyProgressName.Report("Generating HSN")
                        ' One row per run of equal code, details, unit and gst. The sort on the
                        ' same four fields keeps such lines together.
                        row = dtHsn.Select("gstno<>''", "code,details,unit,gst")
                        ' The maximum is reset for the registered HSN lines.
                        myProgressMaxCount.Report(row.Count)
                        Dim iMastercode As String = String.Empty
                        DgvRowIndex = -1
                        ' The row offset and blankrows restart, so the first line opens row 5.
                        blankrows = 0
                        For Each json As DataRow In row
                            ' The key joins the trimmed code, the untrimmed details, the trimmed
                            ' unit and Val(gst). For example, code 1001, details Rice, unit KG and
                            ' gst 5 give "1001RiceKG5".
                            If iMastercode <> Trim(json("code") & String.Empty) & json("details") & Trim(json("unit") & String.Empty) & Val(json("gst")) Or blankrows = 0 Then
                                DgvRowIndex += 1
                                ' Here blankrows counts sheet rows and also serves as the progress
                                ' value.
                                blankrows += 1
                                myProgress.Report(blankrows)
                            End If
                            ' Commas are stripped from the code and the description before they
                            ' are written.
                            myWorkSheet.Cells(5 + DgvRowIndex, 1).Value = Replace(json("code") & String.Empty, ",", "")
                            myWorkSheet.Cells(5 + DgvRowIndex, 2).Value = Replace(json("details") & String.Empty, ",", "")
                            ' The unit is written raw, while the key used trimmed text.
                            myWorkSheet.Cells(5 + DgvRowIndex, 3).Value = json("unit") & String.Empty
                            ' Columns 4, 5 and 7 to 11 are read back for accumulation. Column 6 is
                            ' not, because it is overwritten on each line.
                            Dim prev4 As Double = Val(myWorkSheet.Cells(5 + DgvRowIndex, 4).Value)
                            Dim prev5 As Double = Val(myWorkSheet.Cells(5 + DgvRowIndex, 5).Value)
                            Dim prev7 As Double = Val(myWorkSheet.Cells(5 + DgvRowIndex, 7).Value)
                            Dim prev8 As Double = Val(myWorkSheet.Cells(5 + DgvRowIndex, 8).Value)
                            Dim prev9 As Double = Val(myWorkSheet.Cells(5 + DgvRowIndex, 9).Value)
                            Dim prev10 As Double = Val(myWorkSheet.Cells(5 + DgvRowIndex, 10).Value)
                            Dim prev11 As Double = Val(myWorkSheet.Cells(5 + DgvRowIndex, 11).Value)
                            If json("flag") = "9" Then
                                ' For flag "9", column 4 adds the line's qty.
                                myWorkSheet.Cells(5 + DgvRowIndex, 4).Value = prev4 + Val(json("qty"))
                                ' Column 5 is the value including tax: taxable plus the IGST, CGST
                                ' and SGST amounts, without cess. Taxable 1000 with cgst 90 and
                                ' sgst 90 adds 1180.
                                myWorkSheet.Cells(5 + DgvRowIndex, 5).Value = prev5 + (Val(json("taxable")) + Val(json("igstamo")) + Val(json("cgstamo")) + Val(json("sgstamo")))
                                ' The rate is overwritten, not summed. It is igstp when igstamo is
                                ' above 0, otherwise sgstp + cgstp, taken from the last line of
                                ' the group.
                                myWorkSheet.Cells(5 + DgvRowIndex, 6).Value = IIf(Val(json("igstamo")) > 0, Val(json("igstp")), Val(json("sgstp")) + Val(json("cgstp")))
                                ' Columns 7 to 10 add taxable, IGST, CGST and SGST separately, and
                                ' column 11 adds cess plus adcess.
                                myWorkSheet.Cells(5 + DgvRowIndex, 7).Value = prev7 + Val(json("taxable"))
                                myWorkSheet.Cells(5 + DgvRowIndex, 8).Value = prev8 + Val(json("igstamo"))
                                myWorkSheet.Cells(5 + DgvRowIndex, 9).Value = prev9 + Val(json("cgstamo"))
                                myWorkSheet.Cells(5 + DgvRowIndex, 10).Value = prev10 + Val(json("sgstamo"))
                                myWorkSheet.Cells(5 + DgvRowIndex, 11).Value = prev11 + Val(json("cess") + json("adcess"))
                            Else
                                ' Any flag other than "9" subtracts every amount column. A
                                ' returned line with qty 2 lowers the group's quantity by 2.
                                myWorkSheet.Cells(5 + DgvRowIndex, 4).Value = prev4 - Val(json("qty"))
                                myWorkSheet.Cells(5 + DgvRowIndex, 5).Value = prev5 - (Val(json("taxable")) + Val(json("igstamo")) + Val(json("cgstamo")) + Val(json("sgstamo")))
                                myWorkSheet.Cells(5 + DgvRowIndex, 6).Value = IIf(Val(json("igstamo")) > 0, Val(json("igstp")), Val(json("sgstp")) + Val(json("cgstp")))
                                myWorkSheet.Cells(5 + DgvRowIndex, 7).Value = prev7 - Val(json("taxable"))
                                myWorkSheet.Cells(5 + DgvRowIndex, 8).Value = prev8 - Val(json("igstamo"))
                                myWorkSheet.Cells(5 + DgvRowIndex, 9).Value = prev9 - Val(json("cgstamo"))
                                myWorkSheet.Cells(5 + DgvRowIndex, 10).Value = prev10 - Val(json("sgstamo"))
                                myWorkSheet.Cells(5 + DgvRowIndex, 11).Value = prev11 - Val(json("cess") + json("adcess"))
                            End If
                            ' Columns 4 to 11, including the quantity column, are shown with two
                            ' decimals.
                            For iSty = 4 To 11
                                myWorkSheet.Cells(5 + DgvRowIndex, iSty).Style.Numberformat.Format = "0.00"
                            Next
                            ' The key is stored after the row is updated, so the next line
                            ' compares with this one.
                            iMastercode = Trim(json("code") & String.Empty) & json("details") & Trim(json("unit") & String.Empty) & Val(json("gst"))
                        Next



#End Region

#Region "HSN B2B ACCOUNT"
                        ' The account section starts with an empty key and blankrows at 0, so its
                        ' first line opens a row below the last sales row.
                        iMastercode = String.Empty
                        ' DgvRowIndex carries on below the last sales row on the same sheet.
                        blankrows = 0
                        ' dtHsnA is read whole, with no filter and no sort, so equal code and
                        ' details merge only when their lines are next to each other in the table.
                        For Each json As DataRow In dtHsnA.Rows
                            ' Account lines group on code and details only, and their column 11 is
                            ' always set to 0.
                            If (iMastercode <> Trim(json("code") & String.Empty) & json("details")) Or blankrows = 0 Then
                                DgvRowIndex += 1
                                blankrows += 1
                                myProgress.Report(blankrows)
                            End If
                            ' Columns 1 to 3 are written as in the sales part, with commas removed
                            ' from the code and the details.
                            myWorkSheet.Cells(5 + DgvRowIndex, 1).Value = Replace(json("code") & String.Empty, ",", "")
                            myWorkSheet.Cells(5 + DgvRowIndex, 2).Value = Replace(json("details") & String.Empty, ",", "")
                            myWorkSheet.Cells(5 + DgvRowIndex, 3).Value = json("unit") & String.Empty
                            ' The same seven columns are read back for accumulation.
                            Dim prev4 As Double = Val(myWorkSheet.Cells(5 + DgvRowIndex, 4).Value)
                            Dim prev5 As Double = Val(myWorkSheet.Cells(5 + DgvRowIndex, 5).Value)
                            Dim prev7 As Double = Val(myWorkSheet.Cells(5 + DgvRowIndex, 7).Value)
                            Dim prev8 As Double = Val(myWorkSheet.Cells(5 + DgvRowIndex, 8).Value)
                            Dim prev9 As Double = Val(myWorkSheet.Cells(5 + DgvRowIndex, 9).Value)
                            Dim prev10 As Double = Val(myWorkSheet.Cells(5 + DgvRowIndex, 10).Value)
                            Dim prev11 As Double = Val(myWorkSheet.Cells(5 + DgvRowIndex, 11).Value)
                            ' mybook "O" or "DS" adds and any other value subtracts, the same rule
                            ' used for the exempt account rows.
                            If json("mybook") = "O" Or json("mybook") = "DS" Then
                                myWorkSheet.Cells(5 + DgvRowIndex, 4).Value = prev4 + Val(json("qty"))
                                myWorkSheet.Cells(5 + DgvRowIndex, 5).Value = prev5 + (Val(json("taxable")) + Val(json("igstamo")) + Val(json("cgstamo")) + Val(json("sgstamo")))
                                ' The rate in column 6 is overwritten by each line, as in the
                                ' sales part.
                                myWorkSheet.Cells(5 + DgvRowIndex, 6).Value = IIf(Val(json("igstamo")) > 0, Val(json("igstp")), Val(json("sgstp")) + Val(json("cgstp")))
                                myWorkSheet.Cells(5 + DgvRowIndex, 7).Value = prev7 + Val(json("taxable"))
                                myWorkSheet.Cells(5 + DgvRowIndex, 8).Value = prev8 + Val(json("igstamo"))
                                myWorkSheet.Cells(5 + DgvRowIndex, 9).Value = prev9 + Val(json("cgstamo"))
                                myWorkSheet.Cells(5 + DgvRowIndex, 10).Value = prev10 + Val(json("sgstamo"))
                                myWorkSheet.Cells(5 + DgvRowIndex, 11).Value = 0.0
                            Else
                                myWorkSheet.Cells(5 + DgvRowIndex, 4).Value = prev4 - Val(json("qty"))
                                myWorkSheet.Cells(5 + DgvRowIndex, 5).Value = prev5 - (Val(json("taxable")) + Val(json("igstamo")) + Val(json("cgstamo")) + Val(json("sgstamo")))
                                myWorkSheet.Cells(5 + DgvRowIndex, 6).Value = IIf(Val(json("igstamo")) > 0, Val(json("igstp")), Val(json("sgstp")) + Val(json("cgstp")))
                                myWorkSheet.Cells(5 + DgvRowIndex, 7).Value = prev7 - Val(json("taxable"))
                                myWorkSheet.Cells(5 + DgvRowIndex, 8).Value = prev8 - Val(json("igstamo"))
                                myWorkSheet.Cells(5 + DgvRowIndex, 9).Value = prev9 - Val(json("cgstamo"))
                                myWorkSheet.Cells(5 + DgvRowIndex, 10).Value = prev10 - Val(json("sgstamo"))
                                myWorkSheet.Cells(5 + DgvRowIndex, 11).Value = 0.0
                            End If
                            ' The two-decimal formats are applied on every account row as well.
                            For iSty = 4 To 11
                                myWorkSheet.Cells(5 + DgvRowIndex, iSty).Style.Numberformat.Format = "0.00"
                            Next
                            ' The account key is code and details only, without unit or gst.
                            iMastercode = Trim(json("code") & String.Empty) & json("details")
                        Next

#End Region

                        ' This AutoFit runs once, after both the sales and the account groups are
                        ' on hsn(b2b).
                        myWorkSheet.Cells.AutoFitColumns()
                    Catch ex As Exception
                        ' After the message the method goes on to the hsn(b2c) sheet.
                        MsgBox(ex.ToString)
                    End Try

#Region "hsn(b2c)"
                    Try
                        ' Unlike hsn(b2b), this sheet gets no account lines.
                        myWorkSheet = myPackage.Workbook.Worksheets("hsn(b2c)")
                        MyProgressName.Report("Generating HSN")
                        ' Same layout and rules as hsn(b2b), for lines with an empty or null GST
                        ' number.
                        row = dtHsn.Select("gstno='' or gstno is null", "code,details,unit,gst")
                        ' The maximum is reset for the unregistered HSN lines.
                        myProgressMaxCount.Report(row.Count)

                        Dim iMastercode As String = String.Empty
                        DgvRowIndex = -1
                        ' The row offset and blankrows restart for this new sheet.
                        blankrows = 0
                        For Each json As DataRow In row
                            ' The group key is built the same way as on hsn(b2b): trimmed code,
                            ' details, trimmed unit and Val(gst).
                            If iMastercode <> Trim(json("code") & String.Empty) & json("details") & Trim(json("unit") & String.Empty) & Val(json("gst")) Or blankrows = 0 Then
                                DgvRowIndex += 1
                                blankrows += 1
                                myProgress.Report(blankrows)
                            End If
                            ' Commas are removed from the code and the details here too.
                            myWorkSheet.Cells(5 + DgvRowIndex, 1).Value = Replace(json("code") & String.Empty, ",", "")
                            myWorkSheet.Cells(5 + DgvRowIndex, 2).Value = Replace(json("details") & String.Empty, ",", "")
                            myWorkSheet.Cells(5 + DgvRowIndex, 3).Value = json("unit") & String.Empty
                            ' Columns 4, 5 and 7 to 11 are read back for accumulation.
                            Dim prev4 As Double = Val(myWorkSheet.Cells(5 + DgvRowIndex, 4).Value)
                            Dim prev5 As Double = Val(myWorkSheet.Cells(5 + DgvRowIndex, 5).Value)
                            Dim prev7 As Double = Val(myWorkSheet.Cells(5 + DgvRowIndex, 7).Value)
                            Dim prev8 As Double = Val(myWorkSheet.Cells(5 + DgvRowIndex, 8).Value)
                            Dim prev9 As Double = Val(myWorkSheet.Cells(5 + DgvRowIndex, 9).Value)
                            Dim prev10 As Double = Val(myWorkSheet.Cells(5 + DgvRowIndex, 10).Value)
                            Dim prev11 As Double = Val(myWorkSheet.Cells(5 + DgvRowIndex, 11).Value)

                            ' Flag "9" adds and other flags subtract, column by column, as on
                            ' hsn(b2b).
                            If json("flag") = "9" Then
                                myWorkSheet.Cells(5 + DgvRowIndex, 4).Value = prev4 + Val(json("qty"))
                                myWorkSheet.Cells(5 + DgvRowIndex, 5).Value = prev5 + (Val(json("taxable")) + Val(json("igstamo")) + Val(json("cgstamo")) + Val(json("sgstamo")))
                                myWorkSheet.Cells(5 + DgvRowIndex, 6).Value = IIf(Val(json("igstamo")) > 0, Val(json("igstp")), Val(json("sgstp")) + Val(json("cgstp")))
                                myWorkSheet.Cells(5 + DgvRowIndex, 7).Value = prev7 + Val(json("taxable"))
                                myWorkSheet.Cells(5 + DgvRowIndex, 8).Value = prev8 + Val(json("igstamo"))
                                myWorkSheet.Cells(5 + DgvRowIndex, 9).Value = prev9 + Val(json("cgstamo"))
                                myWorkSheet.Cells(5 + DgvRowIndex, 10).Value = prev10 + Val(json("sgstamo"))
                                myWorkSheet.Cells(5 + DgvRowIndex, 11).Value = prev11 + Val(json("cess") + json("adcess"))
                            Else
                                myWorkSheet.Cells(5 + DgvRowIndex, 4).Value = prev4 - Val(json("qty"))
                                myWorkSheet.Cells(5 + DgvRowIndex, 5).Value = prev5 - (Val(json("taxable")) + Val(json("igstamo")) + Val(json("cgstamo")) + Val(json("sgstamo")))
                                myWorkSheet.Cells(5 + DgvRowIndex, 6).Value = IIf(Val(json("igstamo")) > 0, Val(json("igstp")), Val(json("sgstp")) + Val(json("cgstp")))
                                myWorkSheet.Cells(5 + DgvRowIndex, 7).Value = prev7 - Val(json("taxable"))
                                myWorkSheet.Cells(5 + DgvRowIndex, 8).Value = prev8 - Val(json("igstamo"))
                                myWorkSheet.Cells(5 + DgvRowIndex, 9).Value = prev9 - Val(json("cgstamo"))
                                myWorkSheet.Cells(5 + DgvRowIndex, 10).Value = prev10 - Val(json("sgstamo"))
                                myWorkSheet.Cells(5 + DgvRowIndex, 11).Value = prev11 - Val(json("cess") + json("adcess"))
                            End If

                            ' All amount columns and the quantity column are shown with two
                            ' decimals.
                            For iSty = 4 To 11
                                myWorkSheet.Cells(5 + DgvRowIndex, iSty).Style.Numberformat.Format = "0.00"
                            Next
                            ' The key is stored for the next line's comparison.
                            iMastercode = Trim(json("code") & String.Empty) & json("details") & Trim(json("unit") & String.Empty) & Val(json("gst"))
                        Next

                        ' AutoFit runs after all hsn(b2c) rows are written.
                        myWorkSheet.Cells.AutoFitColumns()
                    Catch ex As Exception
                        ' After the message the method goes on to the docs sheet.
                        MsgBox(ex.ToString)
                    End Try
#End Region


#Region "DOCUMENTS"

                    Try
                        ' The docs sheet lists number ranges rather than amounts: sales invoices
                        ' first, then credit notes on the rows below.
                        myWorkSheet = myPackage.Workbook.Worksheets("docs")
                        MyProgressName.Report("Generating Documents")
                        ' Sale invoice numbers, sorted by vcn, are split into runs in which each
                        ' number equals what Get_NextAlfaNumericValue returns for the one before.
                        ' Each run is one sheet row: first number in column 2, last in column 3,
                        ' count in column 4 and the "canc = 'Y'" count in column 5. If that call
                        ' gives A2 for A1 and so on, then A1, A2, A3, A7 gives A1–A3 with 3 and
                        ' A7–A7 with 1.
                        row = dtDocs.Select("[type]='S'", "vcn")
                        ' The maximum is the number of sale documents.
                        myProgressMaxCount.Report(row.Count)
                        ' myRow is this sheet's own offset from row 5. It starts at -1 and is
                        ' shared by the invoice and credit note ranges.
                        Dim myRow As Integer = -1
                        ' iMastervcn holds the previous number and is the input given to
                        ' Get_NextAlfaNumericValue.
                        Dim iMastervcn As String = String.Empty
                        ' c1 counts the numbers in the open run and c2 counts those with canc "Y".
                        Dim c1, c2 As Double
                        blankrows = 0
                        For Each json As DataRow In row
                            c1 = c1 + 1
                            If json("canc") = "Y" Then c2 = c2 + 1
                            ' The very first number opens the first row. Its end, count and
                            ' cancelled columns are filled only when the run closes.
                            If blankrows = 0 Then
                                myRow += 1
                                ' Each invoice row is labelled "Invoices for outward supply", and
                                ' the start number goes to column 2.
                                myWorkSheet.Cells(5 + myRow, 1).Value = "Invoices for outward supply"
                                myWorkSheet.Cells(5 + myRow, 2).Value = json("vcn")
                                myWorkSheet.Cells(5 + myRow, 3).Value = ""
                                myWorkSheet.Cells(5 + myRow, 4).Value = String.Empty
                                myWorkSheet.Cells(5 + myRow, 5).Value = String.Empty
                                blankrows += 1
                            Else
                                ' A run breaks whenever a number is not exactly the successor of
                                ' the previous one, so a repeated number also starts a new run.
                                If Get_NextAlfaNumericValue(iMastervcn) <> json("vcn") Then
                                    myWorkSheet.Cells(5 + myRow, 3).Value = iMastervcn
                                    ' c1 already counts the current number, which opens the next
                                    ' run, so the closed run is c1 - 1. The counters then restart
                                    ' with the current number counted once.
                                    myWorkSheet.Cells(5 + myRow, 4).Value = c1 - 1
                                    ' With the same successor rule, A1 (cancelled), A2 and then A5
                                    ' (cancelled) give c1 3 and c2 2 when A5 arrives. The closed
                                    ' row shows count 2 and cancelled 1, and A5 opens the next row
                                    ' with c1 1 and c2 1.
                                    myWorkSheet.Cells(5 + myRow, 5).Value = c2 - IIf(json("canc") = "Y", 1, 0)
                                    c1 = 0
                                    c2 = 0
                                    myRow += 1
                                    myWorkSheet.Cells(5 + myRow, 1).Value = "Invoices for outward supply"
                                    myWorkSheet.Cells(5 + myRow, 2).Value = json("vcn")
                                    myWorkSheet.Cells(5 + myRow, 3).Value = ""
                                    myWorkSheet.Cells(5 + myRow, 4).Value = String.Empty
                                    myWorkSheet.Cells(5 + myRow, 5).Value = String.Empty
                                    blankrows += 1
                                    c1 = c1 + 1
                                    If json("canc") = "Y" Then c2 = c2 + 1
                                End If
                            End If
                            iMastervcn = json("vcn")
                            ' The value reported is myRow, the offset of the row being filled, not
                            ' the number of documents read.
                            myProgress.Report(myRow)
                        Next
                        ' Closes the last run. With no rows c1 is 0 and nothing is written.
                        If c1 > 0 Then
                            ' The last run's end number and counts are written from c1 and c2
                            ' directly, because no following number was counted into them.
                            myWorkSheet.Cells(5 + myRow, 3).Value = iMastervcn
                            myWorkSheet.Cells(5 + myRow, 4).Value = c1
                            myWorkSheet.Cells(5 + myRow, 5).Value = c2
                        End If
                        iMastervcn = String.Empty
                        ' blankrows set to 0 makes the first credit note open its own row instead
                        ' of being compared with the last invoice number.
                        blankrows = 0
                        c1 = 0
                        c2 = 0
                        ' Credit note numbers of types R, W and CS are ranged the same way below
                        ' the invoice rows, because myRow is not reset. Sorting by type first
                        ' keeps each type's numbers together, and every row is labelled "Credit
                        ' Note".
                        Dim grp() As DataRow = dtDocs.Select("[type]='R' or [type]='W' or [type]='CS' ", "[type],vcn")

                        ' The loop uses the same counting and gap rules as the invoice loop above.
                        For Each rowM As DataRow In grp
                            c1 = c1 + 1
                            If rowM("canc") = "Y" Then c2 = c2 + 1
                            ' The first credit note opens a row directly below the last invoice
                            ' range, because myRow was kept.
                            If blankrows = 0 Then
                                myRow += 1
                                myWorkSheet.Cells(5 + myRow, 1).Value = "Credit Note"
                                myWorkSheet.Cells(5 + myRow, 2).Value = rowM("vcn")
                                myWorkSheet.Cells(5 + myRow, 3).Value = ""
                                myWorkSheet.Cells(5 + myRow, 4).Value = String.Empty
                                myWorkSheet.Cells(5 + myRow, 5).Value = String.Empty
                                blankrows += 1
                            Else
                                ' The gap test and the count correction work the same way as for
                                ' invoices.
                                If Get_NextAlfaNumericValue(iMastervcn) <> rowM("vcn") Then
                                    myWorkSheet.Cells(5 + myRow, 3).Value = iMastervcn
                                    myWorkSheet.Cells(5 + myRow, 4).Value = c1 - 1
                                    myWorkSheet.Cells(5 + myRow, 5).Value = c2 - IIf(rowM("canc") = "Y", 1, 0)
                                    c1 = 0
                                    c2 = 0
                                    myRow += 1
                                    myWorkSheet.Cells(5 + myRow, 1).Value = "Credit Note"
                                    myWorkSheet.Cells(5 + myRow, 2).Value = rowM("vcn")
                                    myWorkSheet.Cells(5 + myRow, 3).Value = ""
                                    myWorkSheet.Cells(5 + myRow, 4).Value = String.Empty
                                    myWorkSheet.Cells(5 + myRow, 5).Value = String.Empty
                                    blankrows += 1
                                    c1 = c1 + 1
                                    If rowM("canc") = "Y" Then c2 = c2 + 1
                                End If
                            End If
                            ' The number is stored as the base for the next successor test.
                            iMastervcn = rowM("vcn")
                            myProgress.Report(myRow)
                        Next
                        ' Closes the last credit note run. With no credit notes c1 stays 0 and the
                        ' invoice rows are left as they are.
                        If c1 > 0 Then
                            myWorkSheet.Cells(5 + myRow, 3).Value = iMastervcn
                            myWorkSheet.Cells(5 + myRow, 4).Value = c1
                            myWorkSheet.Cells(5 + myRow, 5).Value = c2
                        End If
                        ' AutoFit runs once, after both ranges are written.
                        myWorkSheet.Cells.AutoFitColumns()
                    Catch ex As Exception
                        ' After the message, the method leaves the sheet sections and goes on to
                        ' save the package.
                        MsgBox(ex.ToString)
                    End Try
#End Region

                    ' Save has to run before Process.Start so the opened file holds the filled
                    ' sheets. Process.Start opens the .xlsx with the program registered for that
                    ' file type.
                    myPackage.Save()
                End Using
                ' This call comes after the Using block has disposed the package, so the saved
                ' file is closed before it is opened in another program.
                System.Diagnostics.Process.Start(excelpath)
                ' The gstr1 branch returns True here; the gstr2 and gstr3b branches leave the
                ' result False.
                TemplateGenerating = True
            ElseIf myFormName = "gstr2" Then
                ' The form is disabled while the comparison form is shown, and nothing in this
                ' method enables it again.
                Me.Enabled = False
                ' The three settings are assigned before Show, so they are in place when the form
                ' loads on that first Show.
                SalePurchaseRegisterForm.meLoadAs = "gst"
                SalePurchaseRegisterForm.myFormName = "gstr2comparison"
                SalePurchaseRegisterForm.meLoadFrom = Me.Name
                SalePurchaseRegisterForm.Show()
                SalePurchaseRegisterForm.Align_DGV_NewFormat_GSTR2_Compare()
                ' The dates are assigned after Show and before
                ' Fill_Ledger_NewFormat_GSTR2_Compare, which is called last.
                SalePurchaseRegisterForm.myDateFrom = myDateFrom
                SalePurchaseRegisterForm.myDateTo = myDateTo
                SalePurchaseRegisterForm.Fill_Ledger_NewFormat_GSTR2_Compare()
            ElseIf myFormName = "gstr3b" Then
                ' gstr3b mode passes "excel" to gstr3b_NEW_Export. None of the workbook code above
                ' runs for it.
                gstr3b_NEW_Export("excel")
            End If
        Catch ex As Exception
            TemplateGenerating = True
            ' This catches failures outside the per-sheet Try blocks, such as the template copy,
            ' the creation of the Exports folder or opening the package, and shows the full
            ' exception text.
            MsgBox(ex.ToString)
        Finally
            ' Restores the cursor set to WaitCursor for the gstr1 work, on every path including
            ' errors.
            Me.Cursor = Cursors.Default
        End Try
    End Function
End Class
