' Fills a copy of a template workbook through Excel automation to build a GSTR-1 return, one
' worksheet section after another, then saves it under Exports and opens it. The gstr1 branch
' reads dtB2B, dtB2BAcc, dtCDNRs, dtEXMP, dtHsn, dtHsnA and dtDocs. Each section reports its name,
' a row maximum and a running position through the three progress sinks. Most sections merge
' source lines into one sheet row by comparing each row with the one before it, so the sort order
' of each Select decides the grouping. Locals such as baseRow, lastVoucher, lastRate, FinDoc and
' DecValue are shared by all sections, which is why each section resets some of them before its
' loops. The gstr2 branch hands over to SalePurchaseRegisterForm with this form's date range, and
' the gstr3b branch calls gstr3b_NEW_Export.
Partial Public Class GstR1R2Form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns True only after the gstr1 workbook is saved and opened; the gstr2 and gstr3b
    ''' branches leave it False. The three progress sinks take the loop maximum, the current value
    ''' and the section name.
    ''' </summary>
    Private Function TemplateGenerating_ExcelInteroop(myProgress As IProgress(Of Integer), myProgressMaxCount As IProgress(Of Integer), MyProgressName As IProgress(Of String)) As Boolean
        ' Assigning to the function name sets the return value without leaving the function; later
        ' assignments replace it, so this is the result for every path that never assigns it
        ' again.
        TemplateGenerating_ExcelInteroop = False
        Try
            ' myFormName picks the return to produce. A value other than the three compared here
            ' runs no branch and leaves the result False.
            If myFormName = "gstr1" Then


                ' A new Random seeded from the clock. Each Next call gives a non-negative Integer,
                ' and two separate calls feed the export name and the temporary copy's name, so
                ' the two numbers are unrelated.
                Dim _com As New Random
                ' The random number keeps each run's file name distinct, after GSTR1_ and the
                ' month name of myDateFrom.
                Dim fileName As String = My.Application.Info.DirectoryPath & "\Exports\" & "GSTR1_" & MonthName(DateAndTime.Month(myDateFrom)) & _com.Next & ".xlsx"
                ' Only this temporary name is opened by Excel. The export name is used only by
                ' SaveAs at the end, so the temporary copy stays in TEMP after the run.
                Dim TmpFile As String = _com.Next & ".xlsx"
                ' The template is copied to TEMP under a random name and only the copy is opened,
                ' so the source file is not changed. File.Copy does not overwrite and throws if
                ' the name exists. TEMP and Exports must exist; any such throw reaches the outer
                ' Catch.
                IO.File.Copy(My.Application.Info.DirectoryPath & "\LSKJgtrV2-8.DLL", My.Application.Info.DirectoryPath & "\TEMP\" & TmpFile)
                ' Creating the Application object starts a separate Excel process that keeps
                ' running until Quit is called and the COM reference is released. The open failure
                ' handler, the success path and the inner Catch below each try to do both.
                Dim ExcelApp As Microsoft.Office.Interop.Excel.Application = New Microsoft.Office.Interop.Excel.Application
                ' The path case differs from the copy above, which Windows file names ignore.
                Dim ExcelWkBk As Microsoft.Office.Interop.Excel.Workbook = Nothing
                ' The workbook is opened in its own Try so that, if Open fails, the Excel process
                ' just started is not left running.
                Try
                    ExcelWkBk = ExcelApp.Workbooks.Open(My.Application.Info.DirectoryPath & "\temp\" & TmpFile)
                Catch
                    ' No workbook exists yet at this point, so only the application is quit and
                    ' released before the error is rethrown to the outer Catch, which shows the
                    ' full exception text.
                    ExcelApp.Quit()
                    releaseObject(ExcelApp)
                    Throw
                End Try
                Dim ExcelWkSht As Microsoft.Office.Interop.Excel.Worksheet = Nothing
                ' Alerts are turned off so SaveAs and other calls do not stop on a prompt. Screen
                ' updating and events are turned off while many single cells are written.
                ExcelApp.AlertBeforeOverwriting = False
                ExcelApp.DisplayAlerts = False
                ExcelApp.ScreenUpdating = False
                ExcelApp.EnableEvents = False

                Dim SNo As String = String.Empty
                ' baseRow is shared by every section. Inside a loop it counts the vouchers or
                ' groups opened so far, feeds the progress value, and while it is 0 it marks the
                ' first row of the loop, which is why the loops reset it before they start.
                Dim baseRow As Integer = 0

                ' lastVoucher and lastRate hold the voucher number and the igstp plus sgstp key of
                ' the row before. Each loop compares them with the current row to decide whether a
                ' new sheet row starts.
                Dim lastVoucher As Double = 0.0
                Dim lastRate As Double = 0.0
                ' FinDoc counts vouchers across the B2B, B2CL, CDNR and CDNUR loops. It is raised
                ' once per voucher, not once per line.
                Dim FinDoc As Double = 0
                Dim FinInv As Double = 0
                ' DecValue gathers each voucher's bill value across sections. Sales and account
                ' entries add it, and notes add or subtract it by flag or mybook.
                Dim DecValue As Double = 0
                Try
                    ' The wait cursor is put back in the Finally below, so it is restored after
                    ' success and after failure alike.
                    Me.Cursor = Cursors.WaitCursor

                    Try

                        ' Sheets is looked up by name. If the template has no sheet with this name
                        ' the lookup throws, and the empty Catch at the end of this section skips
                        ' all of B2B without stopping the later sheets.
                        ExcelWkSht = ExcelWkBk.Sheets("b2b")
                        MyProgressName.Report("Generating B2B")
                        ' The progress maximum uses the same filter as the loop below, so change
                        ' both together.
                        myProgressMaxCount.Report(dtB2B.Select("type='S' AND gstno<>'' AND substring(tax,1,1)='T'", "vcn").Count)
                        ' SerialNo starts at -1 so the first row written is sheet row 5. Rows
                        ' above it are left as the template has them.
                        Dim SerialNo As Integer = -1
                        For Each myRow As DataRow In dtB2B.Select("type='S' AND gstno<>'' AND substring(tax,1,1)='T'", "vcn")
                            ' A new sheet row starts on the first row, or when the voucher
                            ' changes, or when IGST plus SGST rate changes. Otherwise this line's
                            ' amounts are added into the current row, and the sort by vcn keeps a
                            ' voucher's lines together. Example: lines at one rate with taxable
                            ' 100 and 50, then a line at another rate, give two rows, the first
                            ' holding 150.00.
                            If lastVoucher <> myRow.Item("voucher") Or lastRate <> Val(myRow.Item("igstp") + myRow.Item("sgstp")) Or baseRow = 0 Then
                                ' The row written is 5 plus SerialNo, so each step moves output
                                ' one sheet row down. Lines that keep the same voucher and rate
                                ' key go on writing into the same row.
                                SerialNo += 1
                            End If

                            If lastVoucher <> myRow.Item("voucher") Then
                                ' DecValue and FinDoc grow once per voucher, not once per line.
                                ' baseRow also drives the progress value.
                                DecValue += Val(Val(myRow.Item("cash") & String.Empty) + Val(myRow.Item("final") & String.Empty) + Val(myRow.Item("amtCard1") & String.Empty) + Val(myRow.Item("amtCard2") & String.Empty) + Val(myRow.Item("amtCheque") & String.Empty))
                                FinDoc += 1
                                baseRow += 1
                                ' The progress value counts vouchers while the maximum counts
                                ' lines, so when vouchers have several lines the bar stops short
                                ' of its maximum at the end of the loop.
                                myProgress.Report(baseRow)
                            End If
                            ' Columns 1 to 11 are rewritten by every line merged into the row. The
                            ' last line of a merged group therefore decides their final text,
                            ' while only columns 12 and 13 accumulate.
                            ExcelWkSht.Cells((5 + SerialNo), 1).Value = myRow.Item("gstno") & String.Empty
                            ExcelWkSht.Cells((5 + SerialNo), 2).Value = myRow.Item("lname") & String.Empty
                            ExcelWkSht.Cells((5 + SerialNo), 3).Value = myRow.Item("vcn") & String.Empty
                            ' Format with this custom pattern gives day, abbreviated month name
                            ' and four-digit year as text. The month abbreviation follows the
                            ' current culture.
                            ExcelWkSht.Cells((5 + SerialNo), 4).Value = Format(myRow.Item("date"), "dd-MMM-yyyy")
                            ' Joining each field with an empty string before Val turns DBNull into
                            ' 0. Example: cash 500, card 1500 and the rest empty give 2000.00.
                            ' Every line of a voucher writes the same total.
                            ExcelWkSht.Cells((5 + SerialNo), 5).Value = Format(Val(myRow.Item("cash") & String.Empty) + Val(myRow.Item("final") & String.Empty) + Val(myRow.Item("amtCard1") & String.Empty) + Val(myRow.Item("amtCard2") & String.Empty) + Val(myRow.Item("amtCheque") & String.Empty), "0.00")
                            ' paradd is written without being joined to an empty string, unlike
                            ' the text columns around it.
                            ExcelWkSht.Cells((5 + SerialNo), 6).Value = myRow.Item("paradd")
                            ' Fixed values: column 7 always gets N and column 9 always gets
                            ' Regular B2B, while columns 8 and 10 are cleared on every line.
                            ExcelWkSht.Cells((5 + SerialNo), 7).Value = "N"
                            ExcelWkSht.Cells((5 + SerialNo), 8).Value = ""
                            ExcelWkSht.Cells((5 + SerialNo), 9).Value = "Regular B2B"
                            ExcelWkSht.Cells((5 + SerialNo), 10).Value = ""
                            ' The rate is the IGST rate when positive, otherwise CGST plus SGST; 9
                            ' and 9 give 18.00.
                            ExcelWkSht.Cells((5 + SerialNo), 11).Value = IIf(myRow.Item("igstp") > 0, Format(Val(myRow.Item("igstp")), "0.00"), Format(Val(myRow.Item("cgstp") + myRow.Item("sgstp")), "0.00"))

                            ' Flag "9" adds to the row and any other flag subtracts, so lines
                            ' merged into one row net against each other.
                            If myRow.Item("flag") = "9" Then
                                ' The running total is read back from the cell. An empty cell
                                ' reads as 0 through Val.
                                ExcelWkSht.Cells(5 + SerialNo, 12).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 12).Value & String.Empty) + Val(myRow.Item("taxable")), "0.00")
                                ExcelWkSht.Cells(5 + SerialNo, 13).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 13).Value & String.Empty) + Val(myRow.Item("cess") + myRow.Item("adcess")), "0.00")
                            Else
                                ' Other flags subtract from the running cell, so a row can end
                                ' negative when those lines outweigh the flag 9 lines. Example: a
                                ' flag 9 line with taxable 100, then a line with another flag and
                                ' taxable 130, at the same voucher and rate, leave -30.00.
                                ExcelWkSht.Cells(5 + SerialNo, 12).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 12).Value & String.Empty) - Val(myRow.Item("taxable")), "0.00")
                                ExcelWkSht.Cells(5 + SerialNo, 13).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 13).Value & String.Empty) - Val(myRow.Item("cess") + myRow.Item("adcess")), "0.00")
                            End If

                            ' The merge key is igstp plus sgstp, not the rate written in column
                            ' 11. Example: IGST 18 gives key 18, while CGST 9 and SGST 9 give key
                            ' 9, so those two lines would never share a row.
                            lastRate = Val(myRow.Item("igstp") + myRow.Item("sgstp"))
                            lastVoucher = myRow.Item("voucher")
                        Next

                        ' Resetting baseRow makes the first account entry always open a new row,
                        ' even if it carries the last sales voucher number. SerialNo is kept, so
                        ' account rows are written below the sales rows on the same sheet.
                        lastVoucher = 0.0
                        lastRate = 0.0
                        baseRow = 0
                        ' The progress maximum uses the same filter as the loop below.
                        myProgressMaxCount.Report(dtB2BAcc.Select("(gstno<>'') and substring(tax,1,1)='T'", "").Count)
                        ' Account entries add taxable without a flag sign and always write cess as
                        ' 0.00. The bill value comes from pamount.
                        For Each myRow As DataRow In dtB2BAcc.Select("(gstno<>'') and substring(tax,1,1)='T'", "")
                            If lastVoucher <> myRow.Item("voucher") Or lastRate <> Val(myRow.Item("igstp") + myRow.Item("sgstp")) Or baseRow = 0 Then
                                SerialNo += 1
                            End If

                            If lastVoucher <> myRow.Item("voucher") Then
                                ' pamount is the bill value of an account entry. It is joined with
                                ' an empty string before Val, so a null counts as 0.
                                DecValue += Val(myRow.Item("pamount") & String.Empty)
                                FinDoc += 1
                                baseRow += 1
                                myProgress.Report(baseRow)
                            End If
                            ExcelWkSht.Cells((5 + SerialNo), 1).Value = myRow.Item("gstno") & String.Empty
                            ExcelWkSht.Cells((5 + SerialNo), 2).Value = myRow.Item("lname") & String.Empty
                            ExcelWkSht.Cells((5 + SerialNo), 3).Value = myRow.Item("vcn") & String.Empty
                            ' Account entries carry their date in pdate, where sales lines use
                            ' date.
                            ExcelWkSht.Cells((5 + SerialNo), 4).Value = Format(myRow.Item("pdate"), "dd-MMM-yyyy")
                            ExcelWkSht.Cells((5 + SerialNo), 5).Value = Format(Val(myRow.Item("pamount") & String.Empty), "0.00")
                            ExcelWkSht.Cells((5 + SerialNo), 6).Value = myRow.Item("paradd")
                            ExcelWkSht.Cells((5 + SerialNo), 7).Value = "N"
                            ExcelWkSht.Cells((5 + SerialNo), 8).Value = ""
                            ExcelWkSht.Cells((5 + SerialNo), 9).Value = "Regular B2B"
                            ExcelWkSht.Cells((5 + SerialNo), 10).Value = ""
                            ExcelWkSht.Cells((5 + SerialNo), 11).Value = IIf(myRow.Item("igstp") > 0, Format(Val(myRow.Item("igstp")), "0.00"), Format(Val(myRow.Item("cgstp") + myRow.Item("sgstp")), "0.00"))
                            ExcelWkSht.Cells(5 + SerialNo, 12).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 12).Value & String.Empty) + Val(myRow.Item("taxable")), "0.00")
                            ExcelWkSht.Cells((5 + SerialNo), 13).Value = "0.00"
                            lastRate = Val(myRow.Item("igstp") + myRow.Item("sgstp"))
                            lastVoucher = myRow.Item("voucher")
                        Next
                        Try
                            ' A failure while resizing columns is caught here on its own and
                            ' ignored.
                            ExcelWkSht.Columns.AutoFit()
                        Catch ex As Exception
                        End Try


                    Catch ex As Exception
                    End Try


                    Try

                        ' Each sheet has its own Try with an empty Catch. A failure such as a
                        ' missing sheet name stops only that section, keeps what it already wrote,
                        ' and the next sheet still runs.
                        ExcelWkSht = ExcelWkBk.Sheets("b2cl")
                        MyProgressName.Report("Generating B2CL")
                        ' Sales without a GSTIN are split between this filter and the B2CS one by
                        ' bill total and salun. CENTRAL above 100000 lands here; anything up to
                        ' 100000, or LOCAL above it, goes to B2CS. Example: 150000 CENTRAL comes
                        ' here, while 150000 LOCAL and 80000 CENTRAL go to B2CS.
                        myProgressMaxCount.Report(dtB2B.Select("type='S' and salun='CENTRAL' AND (gstno='' or gstno is null) and (cash+final+amtcard1+amtcard2+amtCheque)>100000 and substring(tax,1,1)='T'", "vcn").Count)
                        Dim OutputArray(DGV.Rows.Count, 7) As String
                        ' This loop state starts fresh for the sheet. SerialNo is declared inside
                        ' this Try, so writing starts again at row 5.
                        lastVoucher = 0.0
                        lastRate = 0.0
                        baseRow = 0
                        Dim SerialNo As Integer = -1
                        ' The sort by vcn keeps a voucher's lines next to each other, which the
                        ' merge test below depends on.
                        For Each myRow As DataRow In dtB2B.Select("type='S' and salun='CENTRAL' AND (gstno='' or gstno is null) and (cash+final+amtcard1+amtcard2+amtCheque)>100000 and substring(tax,1,1)='T'", "vcn")
                            If lastVoucher <> myRow.Item("voucher") Or lastRate <> Val(myRow.Item("igstp") + myRow.Item("sgstp")) Or baseRow = 0 Then
                                SerialNo += 1
                            End If

                            ' As on the B2B sheet, DecValue, FinDoc and the progress value move
                            ' once per voucher.
                            If lastVoucher <> myRow.Item("voucher") Then
                                DecValue += Val(Val(myRow.Item("cash") & String.Empty) + Val(myRow.Item("final") & String.Empty) + Val(myRow.Item("amtCard1") & String.Empty) + Val(myRow.Item("amtCard2") & String.Empty) + Val(myRow.Item("amtCheque") & String.Empty))
                                FinDoc += 1
                                baseRow += 1
                                myProgress.Report(baseRow)
                            End If

                            ' This sheet has no GSTIN or party name columns, so the invoice number
                            ' goes in column 1 and the date in column 2.
                            ExcelWkSht.Cells((5 + SerialNo), 1).Value = myRow.Item("vcn") & String.Empty
                            ExcelWkSht.Cells((5 + SerialNo), 2).Value = Format(myRow.Item("date"), "dd-MMM-yyyy")
                            ExcelWkSht.Cells((5 + SerialNo), 3).Value = Format(Val(myRow.Item("cash") & String.Empty) + Val(myRow.Item("final") & String.Empty) + Val(myRow.Item("amtCard1") & String.Empty) + Val(myRow.Item("amtCard2") & String.Empty) + Val(myRow.Item("amtCheque") & String.Empty), "0.00")
                            ExcelWkSht.Cells((5 + SerialNo), 4).Value = myRow.Item("paradd")
                            ExcelWkSht.Cells((5 + SerialNo), 5).Value = ""
                            ExcelWkSht.Cells((5 + SerialNo), 6).Value = IIf(myRow.Item("igstp") > 0, Format(Val(myRow.Item("igstp")), "0.00"), Format(Val(myRow.Item("cgstp") + myRow.Item("sgstp")), "0.00"))

                            If myRow.Item("flag") = "9" Then
                                ' Columns 7 and 8 accumulate taxable and cess plus adcess with the
                                ' same sign rule as B2B: flag 9 adds and any other flag subtracts.
                                ExcelWkSht.Cells(5 + SerialNo, 7).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 7).Value & String.Empty) + Val(myRow.Item("taxable")), "0.00")
                                ExcelWkSht.Cells(5 + SerialNo, 8).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 8).Value & String.Empty) + Val(myRow.Item("cess") + myRow.Item("adcess")), "0.00")
                            Else
                                ExcelWkSht.Cells(5 + SerialNo, 7).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 7).Value & String.Empty) - Val(myRow.Item("taxable")), "0.00")
                                ExcelWkSht.Cells(5 + SerialNo, 8).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 8).Value & String.Empty) - Val(myRow.Item("cess") + myRow.Item("adcess")), "0.00")
                            End If


                            ' Column 9 is cleared on every line.
                            ExcelWkSht.Cells(5 + SerialNo, 9).Value = ""
                            lastRate = Val(myRow.Item("igstp") + myRow.Item("sgstp"))
                            lastVoucher = myRow.Item("voucher")
                        Next
                        lastVoucher = 0.0
                        lastRate = 0.0
                        baseRow = 0
                        ' SerialNo is not reset, so account entries are appended below the sales
                        ' rows. The threshold here is tested on taxable plus the three tax
                        ' amounts.
                        myProgressMaxCount.Report(dtB2BAcc.Select("etype='CENTRAL' AND (gstno='' or gstno is null) and (taxable+igstamo+cgstamo+sgstamo)>100000 and substring(tax,1,1)='T'", "").Count)
                        ' Account entries are split by etype where sales lines use salun.
                        For Each myRow As DataRow In dtB2BAcc.Select("etype='CENTRAL' AND (gstno='' or gstno is null) and (taxable+igstamo+cgstamo+sgstamo)>100000 and substring(tax,1,1)='T'", "")
                            If lastVoucher <> myRow.Item("voucher") Or lastRate <> Val(myRow.Item("igstp") + myRow.Item("sgstp")) Or baseRow = 0 Then
                                SerialNo += 1
                            End If

                            If lastVoucher <> myRow.Item("voucher") Then
                                DecValue += Val(myRow.Item("pamount") & String.Empty)

                                FinDoc += 1
                                baseRow += 1
                                myProgress.Report(baseRow)
                            End If

                            ExcelWkSht.Cells((5 + SerialNo), 1).Value = myRow.Item("vcn") & String.Empty
                            ExcelWkSht.Cells((5 + SerialNo), 2).Value = Format(myRow.Item("pdate"), "dd-MMM-yyyy")
                            ' The bill value column takes pamount of the entry, rewritten by each
                            ' merged line of the voucher.
                            ExcelWkSht.Cells((5 + SerialNo), 3).Value = Format(Val(myRow.Item("pamount") & String.Empty), "0.00")
                            ExcelWkSht.Cells((5 + SerialNo), 4).Value = myRow.Item("paradd") & String.Empty
                            ExcelWkSht.Cells((5 + SerialNo), 5).Value = ""
                            ExcelWkSht.Cells((5 + SerialNo), 6).Value = IIf(myRow.Item("igstp") > 0, Format(Val(myRow.Item("igstp")), "0.00"), Format(Val(myRow.Item("cgstp") + myRow.Item("sgstp")), "0.00"))

                            ' Taxable is always added for account entries, whatever their flag.
                            ExcelWkSht.Cells(5 + SerialNo, 7).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 7).Value & String.Empty) + Val(myRow.Item("taxable")), "0.00")

                            ExcelWkSht.Cells(5 + SerialNo, 8).Value = "0.00"

                            ExcelWkSht.Cells(5 + SerialNo, 9).Value = ""
                            lastRate = Val(myRow.Item("igstp") + myRow.Item("sgstp"))
                            lastVoucher = myRow.Item("voucher")
                        Next
                        ' AutoFit has no Try of its own here, so a failure falls to this section's
                        ' empty Catch.
                        ExcelWkSht.Columns.AutoFit()
                    Catch ex As Exception
                    End Try


                    Try
                        ' B2CS entries are first collected in a list and written only after both
                        ' loops, because the merge key is place and rate rather than voucher.
                        Dim B2BcsList As New List(Of GstReturnClass.MyGstR1Class.MyB2BcsClass)
                        Dim b2bcsClass As GstReturnClass.MyGstR1Class.MyB2BcsClass
                        ExcelWkSht = ExcelWkBk.Sheets("b2cs")
                        MyProgressName.Report("Generating B2CS")
                        ' The maximum sorts by paradd alone while the loop sorts by paradd, igstp
                        ' and sgstp. The filter is the same, so the count matches.
                        myProgressMaxCount.Report(dtB2B.Select("type='S' AND (gstno='' or gstno is null) and ((cash+final+amtcard1+amtcard2+amtCheque)<=100000  or ((cash+final+amtcard1+amtcard2+amtCheque)>100000 and salun='LOCAL')) and substring(tax,1,1)='T'", "paradd").Count)
                        Dim OutputArray(DGV.Rows.Count, 5) As String
                        lastVoucher = 0.0
                        lastRate = 0.0
                        baseRow = 0
                        Dim SerialNo As Integer = -1
                        ' lastPlease holds the trimmed paradd of the row before.
                        Dim lastPlease As String = String.Empty
                        ' An empty group object is created first, so the property writes below
                        ' always have a target.
                        b2bcsClass = New GstReturnClass.MyGstR1Class.MyB2BcsClass
                        ' Groups are built from consecutive rows. Sorting by place, IGST and SGST
                        ' keeps each place and rate pair in one entry. Example: two bills to one
                        ' place at the same rate, with taxable 400 and 600, make one entry of
                        ' 1000.00.
                        For Each myRow As DataRow In dtB2B.Select("type='S' AND (gstno='' or gstno is null) and ((cash+final+amtcard1+amtcard2+amtCheque)<=100000  or ((cash+final+amtcard1+amtcard2+amtCheque)>100000 and salun='LOCAL')) and substring(tax,1,1)='T'", "paradd,igstp,sgstp")
                            ' The place is compared after trimming, so trailing spaces in paradd
                            ' do not split a group.
                            If lastPlease <> Trim(myRow.Item("paradd") & String.Empty) Or lastRate <> Val(myRow.Item("igstp") + myRow.Item("sgstp")) Or baseRow = 0 Then
                                ' A nonzero baseRow converts to True, so the pending group is
                                ' stored only once it has rows. The very first row only opens a
                                ' group.
                                If baseRow Then B2BcsList.Add(b2bcsClass)
                                b2bcsClass = New GstReturnClass.MyGstR1Class.MyB2BcsClass
                                ' In this section baseRow counts groups, and it still marks the
                                ' first row of the loop while it is 0.
                                baseRow += 1
                            End If

                            ' Type, PleaseOfSupply, TaxRate, GstRate and Ecomtin are written again
                            ' on each row of the group. Only TaxableValue and CessAmount
                            ' accumulate.
                            b2bcsClass.Type = "OE"
                            b2bcsClass.PleaseOfSupply = myRow.Item("paradd") & String.Empty
                            b2bcsClass.TaxRate = ""
                            b2bcsClass.GstRate = IIf(myRow.Item("igstp") > 0, Format(Val(myRow.Item("igstp")), "0.00"), Format(Val(myRow.Item("cgstp") + myRow.Item("sgstp")), "0.00"))

                            If myRow.Item("flag") = "9" Then
                                ' Flag 9 adds to the group and any other flag subtracts. Example:
                                ' a flag 9 line with taxable 700 and a line with another flag and
                                ' taxable 200, at the same place and rate, leave 500.
                                b2bcsClass.TaxableValue += Val(myRow.Item("taxable"))
                                b2bcsClass.CessAmount += Val(myRow.Item("cess") + myRow.Item("adcess"))
                            Else
                                b2bcsClass.TaxableValue -= Val(myRow.Item("taxable"))
                                b2bcsClass.CessAmount -= Val(myRow.Item("cess") + myRow.Item("adcess"))
                            End If
                            b2bcsClass.Ecomtin = ""
                            lastPlease = Trim(myRow.Item("paradd") & String.Empty)
                            lastRate = Val(myRow.Item("igstp") + myRow.Item("sgstp"))

                        Next
                        ' The group still open when the loop ends is stored here. Without this the
                        ' last place and rate pair would be lost.
                        If baseRow > 0 Then B2BcsList.Add(b2bcsClass)


                        lastPlease = String.Empty
                        lastRate = 0.0
                        ' Resetting baseRow keeps the first row below from storing again the group
                        ' added just above, which b2bcsClass still holds.
                        baseRow = 0
                        myProgressMaxCount.Report(dtB2BAcc.Select("(gstno='' or gstno is null) and ((pamount)<=100000 OR ((pamount)>100000 and etype='LOCAL')) and substring(tax,1,1)='T'", "paradd,igstp,sgstp").Count)
                        ' Only consecutive rows merge, and this selection is sorted by place
                        ' and rate.
                        For Each myRow As DataRow In dtB2BAcc.Select("(gstno='' or gstno is null) and ((pamount)<=100000 OR ((pamount)>100000 and etype='LOCAL')) and substring(tax,1,1)='T'", "paradd,igstp,sgstp")
                            ' Because baseRow was reset, the first account row always opens a new
                            ' group. An account group is therefore never merged with the last
                            ' sales group, even when place and rate match.
                            If lastPlease <> Trim(myRow.Item("paradd") & String.Empty) Or lastRate <> Val(myRow.Item("igstp") + myRow.Item("sgstp")) Or baseRow = 0 Then
                                If baseRow Then B2BcsList.Add(b2bcsClass)
                                b2bcsClass = New GstReturnClass.MyGstR1Class.MyB2BcsClass
                                baseRow += 1
                            End If
                            b2bcsClass.Type = "OE"
                            b2bcsClass.PleaseOfSupply = myRow.Item("paradd") & String.Empty
                            b2bcsClass.TaxRate = ""
                            b2bcsClass.GstRate = IIf(myRow.Item("igstp") > 0, Format(Val(myRow.Item("igstp")), "0.00"), Format(Val(myRow.Item("cgstp") + myRow.Item("sgstp")), "0.00"))
                            b2bcsClass.TaxableValue += Val(myRow.Item("taxable"))
                            ' Account entries never add cess, so CessAmount keeps the value the
                            ' new object starts with.
                            b2bcsClass.CessAmount += 0.00
                            b2bcsClass.Ecomtin = ""
                            lastPlease = Trim(myRow.Item("paradd") & String.Empty)
                            lastRate = Val(myRow.Item("igstp") + myRow.Item("sgstp"))
                        Next
                        ' If the account selection is empty, baseRow stays 0 and the sales group
                        ' stored above is not added a second time.
                        If baseRow > 0 Then B2BcsList.Add(b2bcsClass)
                        ' Entries from both loops are written together from row 5 onward, in the
                        ' order they were stored.
                        For Each rowRegister In B2BcsList
                            SerialNo += 1
                            ExcelWkSht.Cells((5 + SerialNo), 1).Value = rowRegister.Type
                            ExcelWkSht.Cells((5 + SerialNo), 2).Value = rowRegister.PleaseOfSupply
                            ExcelWkSht.Cells((5 + SerialNo), 3).Value = rowRegister.TaxRate
                            ExcelWkSht.Cells((5 + SerialNo), 4).Value = Format(rowRegister.GstRate, "0.00")
                            ' The totals are formatted only here, after every row of the group has
                            ' been summed.
                            ExcelWkSht.Cells((5 + SerialNo), 5).Value = Format(rowRegister.TaxableValue, "0.00")
                            ExcelWkSht.Cells((5 + SerialNo), 6).Value = Format(rowRegister.CessAmount, "0.00")
                            ExcelWkSht.Cells((5 + SerialNo), 7).Value = ""
                        Next
                        ExcelWkSht.Columns.AutoFit()
                    Catch ex As Exception
                    End Try

                    Try

                        ExcelWkSht = ExcelWkBk.Sheets("cdnr")
                        MyProgressName.Report("Generating CDNR")
                        ' This section takes types R, W, DS and CS that have a GSTIN. DS is marked
                        ' "D" and every other type "C". Flag "5" adds and any other flag
                        ' subtracts, in DecValue and in the sheet totals alike.
                        myProgressMaxCount.Report(dtB2B.Select("(type='R' OR type='W' OR type='DS' OR type='CS') AND (gstno<>'') and substring(tax,1,1)='T'", "vcn").Count)
                        Dim OutputArray(DGV.Rows.Count, 2) As String
                        lastVoucher = 0.0
                        lastRate = 0.0
                        baseRow = 0
                        Dim SerialNo As Integer = -1
                        ' The sort by vcn keeps each note's lines together for the merge test.
                        For Each myRow As DataRow In dtB2B.Select("(type='R' OR type='W' OR type='DS' OR type='CS') AND (gstno<>'') and substring(tax,1,1)='T'", "vcn")
                            If lastVoucher <> myRow.Item("voucher") Or lastRate <> Val(myRow.Item("igstp") + myRow.Item("sgstp")) Or baseRow = 0 Then
                                SerialNo += 1
                            End If

                            If lastVoucher <> myRow.Item("voucher") Then
                                ' This runs only on a voucher's first line, so that line's flag
                                ' alone decides whether the whole note's value is added to
                                ' DecValue or subtracted from it.
                                If myRow.Item("flag") = "5" Then
                                    DecValue += Val(Val(myRow.Item("cash") & String.Empty) + Val(myRow.Item("final") & String.Empty) + Val(myRow.Item("amtCard1") & String.Empty) + Val(myRow.Item("amtCard2") & String.Empty) + Val(myRow.Item("amtCheque") & String.Empty))
                                Else
                                    DecValue -= Val(Val(myRow.Item("cash") & String.Empty) + Val(myRow.Item("final") & String.Empty) + Val(myRow.Item("amtCard1") & String.Empty) + Val(myRow.Item("amtCard2") & String.Empty) + Val(myRow.Item("amtCheque") & String.Empty))
                                End If
                                FinDoc += 1
                                baseRow += 1
                                myProgress.Report(baseRow)
                            End If
                            ExcelWkSht.Cells((5 + SerialNo), 1).Value = myRow.Item("gstno") & String.Empty
                            ExcelWkSht.Cells((5 + SerialNo), 2).Value = myRow.Item("lname") & String.Empty
                            ExcelWkSht.Cells((5 + SerialNo), 3).Value = myRow.Item("vcn") & String.Empty
                            ExcelWkSht.Cells((5 + SerialNo), 4).Value = Format(myRow.Item("date"), "dd-MMM-yyyy")

                            If myRow.Item("type") = "DS" Then
                                ExcelWkSht.Cells((5 + SerialNo), 5).Value = "D"
                            Else
                                ExcelWkSht.Cells((5 + SerialNo), 5).Value = "C"
                            End If
                            ' Columns 6 to 8 take paradd and the fixed texts N and Regular B2B.
                            ExcelWkSht.Cells((5 + SerialNo), 6).Value = myRow.Item("paradd")
                            ExcelWkSht.Cells((5 + SerialNo), 7).Value = "N"
                            ExcelWkSht.Cells((5 + SerialNo), 8).Value = "Regular B2B"
                            ' The note value is the five payment fields summed, written again by
                            ' each merged line.
                            ExcelWkSht.Cells((5 + SerialNo), 9).Value = Format(Val(myRow.Item("cash") & String.Empty) + Val(myRow.Item("final") & String.Empty) + Val(myRow.Item("amtCard1") & String.Empty) + Val(myRow.Item("amtCard2") & String.Empty) + Val(myRow.Item("amtCheque") & String.Empty), "0.00")
                            ExcelWkSht.Cells((5 + SerialNo), 10).Value = ""
                            ExcelWkSht.Cells((5 + SerialNo), 11).Value = IIf(myRow.Item("igstp") > 0, Format(Val(myRow.Item("igstp")), "0.00"), Format(Val(myRow.Item("cgstp") + myRow.Item("sgstp")), "0.00"))
                            If myRow.Item("flag") = "5" Then
                                ExcelWkSht.Cells(5 + SerialNo, 12).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 12).Value & String.Empty) + Val(myRow.Item("taxable")), "0.00")
                                ExcelWkSht.Cells(5 + SerialNo, 13).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 13).Value & String.Empty) + Val(myRow.Item("cess") + myRow.Item("adcess")), "0.00")
                            Else
                                ExcelWkSht.Cells(5 + SerialNo, 12).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 12).Value & String.Empty) - Val(myRow.Item("taxable")), "0.00")
                                ExcelWkSht.Cells(5 + SerialNo, 13).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 13).Value & String.Empty) - Val(myRow.Item("cess") + myRow.Item("adcess")), "0.00")
                            End If
                            lastRate = Val(myRow.Item("igstp") + myRow.Item("sgstp"))
                            lastVoucher = myRow.Item("voucher")

                        Next

                        lastVoucher = 0.0
                        lastRate = 0.0
                        baseRow = 0
                        ' SerialNo continues, so these notes follow the rows above. mybook "DS"
                        ' marks "D" and adds taxable; anything else marks "C" and subtracts it.
                        ' Cess is always 0.00.
                        myProgressMaxCount.Report(dtCDNRs.Select("(gstno<>'')", "").Count)
                        ' The loop gives no sort and no type or tax filter, so every dtCDNRs row
                        ' with a GSTIN is taken, and merging follows the order the table returns.
                        For Each myRow As DataRow In dtCDNRs.Select("(gstno<>'')", "")
                            If lastVoucher <> myRow.Item("voucher") Or lastRate <> Val(myRow.Item("igstp") + myRow.Item("sgstp")) Or baseRow = 0 Then
                                SerialNo += 1
                            End If

                            If lastVoucher <> myRow.Item("voucher") Then
                                ' As in the sales loop, only the voucher's first row sets the sign
                                ' of its DecValue change.
                                If myRow.Item("mybook") = "DS" Then
                                    DecValue += Val(myRow.Item("pamount") & String.Empty)
                                Else
                                    DecValue -= Val(myRow.Item("pamount") & String.Empty)
                                End If

                                FinDoc += 1
                                baseRow += 1
                                myProgress.Report(baseRow)
                            End If
                            ExcelWkSht.Cells((5 + SerialNo), 1).Value = myRow.Item("gstno") & String.Empty
                            ExcelWkSht.Cells((5 + SerialNo), 2).Value = myRow.Item("lname") & String.Empty
                            ExcelWkSht.Cells((5 + SerialNo), 3).Value = myRow.Item("vcn") & String.Empty
                            ExcelWkSht.Cells((5 + SerialNo), 4).Value = Format(myRow.Item("pdate"), "dd-MMM-yyyy")
                            ' Column 5 is written further down, together with the taxable sign.
                            ExcelWkSht.Cells((5 + SerialNo), 6).Value = myRow.Item("paradd")
                            ExcelWkSht.Cells((5 + SerialNo), 7).Value = "N"
                            ExcelWkSht.Cells((5 + SerialNo), 8).Value = "Regular B2B"
                            ' This value uses setupmodule.currencyFormat rather than the fixed
                            ' "0.00" used elsewhere on the sheet.
                            ExcelWkSht.Cells((5 + SerialNo), 9).Value = Format(Val(myRow.Item("pamount") & String.Empty), setupmodule.currencyFormat)
                            ExcelWkSht.Cells((5 + SerialNo), 10).Value = ""
                            ExcelWkSht.Cells((5 + SerialNo), 11).Value = IIf(myRow.Item("igstp") > 0, Format(Val(myRow.Item("igstp")), "0.00"), Format(Val(myRow.Item("cgstp") + myRow.Item("sgstp")), "0.00"))
                            If myRow.Item("mybook") = "DS" Then
                                ExcelWkSht.Cells(5 + SerialNo, 5).Value = "D"
                                ExcelWkSht.Cells(5 + SerialNo, 12).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 12).Value & String.Empty) + Val(myRow.Item("taxable")), "0.00")
                                ExcelWkSht.Cells((5 + SerialNo), 13).Value = "0.00"
                            Else
                                ExcelWkSht.Cells(5 + SerialNo, 5).Value = "C"
                                ExcelWkSht.Cells(5 + SerialNo, 12).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 12).Value & String.Empty) - Val(myRow.Item("taxable")), "0.00")
                                ExcelWkSht.Cells((5 + SerialNo), 13).Value = "0.00"
                            End If
                            lastRate = Val(myRow.Item("igstp") + myRow.Item("sgstp"))
                            lastVoucher = myRow.Item("voucher")
                        Next

                        ExcelWkSht.Columns.AutoFit()
                    Catch ex As Exception
                    End Try

                    Try
                        ExcelWkSht = ExcelWkBk.Sheets("cdnur")
                        MyProgressName.Report("Generating CDNUR")
                        ' Only R and W without a GSTIN come here, and the sales loop always marks
                        ' them "C". DecValue is not changed anywhere in this section.
                        myProgressMaxCount.Report(dtB2B.Select("(type='R' OR type='W') AND (gstno='' or gstno is null) and substring(tax,1,1)='T'", "vcn").Count)
                        Dim OutputArray(DGV.Rows.Count, 2) As String
                        lastVoucher = 0.0
                        lastRate = 0.0
                        baseRow = 0
                        Dim SerialNo As Integer = -1
                        ' These rows have no GSTIN and are sorted by vcn so a note's lines sit
                        ' together.
                        For Each myRow As DataRow In dtB2B.Select("(type='R' OR type='W') AND (gstno='' or gstno is null) and substring(tax,1,1)='T'", "vcn")
                            If lastVoucher <> myRow.Item("voucher") Or lastRate <> Val(myRow.Item("igstp") + myRow.Item("sgstp")) Or baseRow = 0 Then
                                SerialNo += 1
                            End If

                            ' Unlike the cdnr sheet, this block changes only FinDoc and the
                            ' progress value.
                            If lastVoucher <> myRow.Item("voucher") Then
                                FinDoc += 1
                                baseRow += 1
                                myProgress.Report(baseRow)
                            End If
                            ' This selection holds only rows without a GSTIN, so joining with an
                            ' empty string leaves column 1 empty.
                            ExcelWkSht.Cells((5 + SerialNo), 1).Value = myRow.Item("gstno") & String.Empty
                            ExcelWkSht.Cells((5 + SerialNo), 2).Value = myRow.Item("vcn") & String.Empty
                            ExcelWkSht.Cells((5 + SerialNo), 3).Value = Format(myRow.Item("date"), "dd-MMM-yyyy")
                            ExcelWkSht.Cells((5 + SerialNo), 4).Value = "C"
                            ExcelWkSht.Cells((5 + SerialNo), 5).Value = myRow.Item("paradd")
                            ' The note value uses setupmodule.currencyFormat, like the value
                            ' column of the cdnr notes from dtCDNRs.
                            ExcelWkSht.Cells((5 + SerialNo), 6).Value = Format(Val(myRow.Item("cash") & String.Empty) + Val(myRow.Item("final") & String.Empty) + Val(myRow.Item("amtCard1") & String.Empty) + Val(myRow.Item("amtCard2") & String.Empty) + Val(myRow.Item("amtCheque") & String.Empty), setupmodule.currencyFormat)
                            ExcelWkSht.Cells((5 + SerialNo), 7).Value = ""
                            ExcelWkSht.Cells((5 + SerialNo), 8).Value = IIf(myRow.Item("igstp") > 0, Format(Val(myRow.Item("igstp")), "0.00"), Format(Val(myRow.Item("cgstp") + myRow.Item("sgstp")), "0.00"))

                            ' Flag 5 adds and any other flag subtracts, the same rule as the cdnr
                            ' sales loop.
                            If myRow.Item("flag") = "5" Then
                                ExcelWkSht.Cells(5 + SerialNo, 9).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 9).Value & String.Empty) + Val(myRow.Item("taxable")), "0.00")
                                ExcelWkSht.Cells(5 + SerialNo, 10).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 10).Value & String.Empty) + Val(myRow.Item("cess") + myRow.Item("adcess")), "0.00")
                            Else
                                ExcelWkSht.Cells(5 + SerialNo, 9).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 9).Value & String.Empty) - Val(myRow.Item("taxable")), "0.00")
                                ExcelWkSht.Cells(5 + SerialNo, 10).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 10).Value & String.Empty) - Val(myRow.Item("cess") + myRow.Item("adcess")), "0.00")
                            End If

                            lastRate = Val(myRow.Item("igstp") + myRow.Item("sgstp"))
                            lastVoucher = myRow.Item("voucher")
                        Next

                        lastVoucher = 0.0
                        lastRate = 0.0
                        baseRow = 0
                        myProgressMaxCount.Report(dtCDNRs.Select("(gstno='' or gstno is null)", "").Count)
                        ' Appended below the rows above. The note type in column 4 follows mybook
                        ' the same way as on the cdnr sheet.
                        For Each myRow As DataRow In dtCDNRs.Select("(gstno='' or gstno is null)", "")
                            If lastVoucher <> myRow.Item("voucher") Or lastRate <> Val(myRow.Item("igstp") + myRow.Item("sgstp")) Or baseRow = 0 Then
                                SerialNo += 1
                            End If

                            If lastVoucher <> myRow.Item("voucher") Then
                                FinDoc += 1
                                baseRow += 1
                                myProgress.Report(baseRow)
                            End If
                            ExcelWkSht.Cells((5 + SerialNo), 1).Value = myRow.Item("gstno") & String.Empty
                            ExcelWkSht.Cells((5 + SerialNo), 2).Value = myRow.Item("vcn") & String.Empty
                            ExcelWkSht.Cells((5 + SerialNo), 3).Value = Format(myRow.Item("pdate"), "dd-MMM-yyyy")
                            ' Column 4 is filled below with D or C according to mybook.
                            ExcelWkSht.Cells((5 + SerialNo), 5).Value = myRow.Item("paradd")
                            ' pamount is written with setupmodule.currencyFormat.
                            ExcelWkSht.Cells((5 + SerialNo), 6).Value = Format(Val(myRow.Item("pamount") & String.Empty), setupmodule.currencyFormat)
                            ExcelWkSht.Cells((5 + SerialNo), 7).Value = String.Empty
                            ExcelWkSht.Cells((5 + SerialNo), 8).Value = IIf(myRow.Item("igstp") > 0, Format(Val(myRow.Item("igstp")), "0.00"), Format(Val(myRow.Item("cgstp") + myRow.Item("sgstp")), "0.00"))

                            If myRow.Item("mybook") = "DS" Then
                                ExcelWkSht.Cells(5 + SerialNo, 4).Value = "D"
                                ExcelWkSht.Cells(5 + SerialNo, 9).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 9).Value & String.Empty) + Val(myRow.Item("taxable")), "0.00")
                                ExcelWkSht.Cells((5 + SerialNo), 10).Value = "0.00"
                            Else
                                ExcelWkSht.Cells(5 + SerialNo, 4).Value = "C"
                                ExcelWkSht.Cells(5 + SerialNo, 9).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 9).Value & String.Empty) - Val(myRow.Item("taxable")), "0.00")
                                ExcelWkSht.Cells((5 + SerialNo), 10).Value = "0.00"
                            End If
                            lastRate = Val(myRow.Item("igstp") + myRow.Item("sgstp"))
                            lastVoucher = myRow.Item("voucher")
                        Next

                        ExcelWkSht.Columns.AutoFit()
                    Catch ex As Exception
                    End Try

                    Try

                        ExcelWkSht = ExcelWkBk.Sheets("exemp")
                        MyProgressName.Report("Generating Exempted")
                        ' Rows whose tax code starts with E are summed into four totals, by salun
                        ' LOCAL or CENTRAL and by whether a GSTIN is present. A row whose salun is
                        ' neither value is counted nowhere.
                        myProgressMaxCount.Report(dtB2B.Select("(type='S' or type='R' OR type='W') and substring(tax,1,1)='E'", "vcn").Count)
                        Dim OutputArray(DGV.Rows.Count, 2) As String
                        ' Intra collects LOCAL rows and Inter collects CENTRAL rows. The 0dec pair
                        ' holds the same split for rows without a GSTIN.
                        Dim AmtIntra As Double = 0
                        Dim AmtIntra0dec As Double = 0
                        Dim AmtInter As Double = 0
                        Dim AmtInter0dec As Double = 0
                        Dim baseRows As Integer = 0
                        For Each myRow As DataRow In dtB2B.Select("(type='S' or type='R' OR type='W') and substring(tax,1,1)='E'", "vcn")
                            ' Both salun and gstno are trimmed first. A null or blank gstno has
                            ' length 0 and counts as no GSTIN.
                            If Trim(myRow.Item("salun") & String.Empty) = "LOCAL" And Trim(myRow.Item("gstno") & String.Empty).Length > 0 Then
                                ' Flag 9 adds and any other flag subtracts. Example: a LOCAL line
                                ' with a GSTIN, flag 9 and taxable 1000, then one with another
                                ' flag and taxable 200, leave AmtIntra at 800.
                                If myRow.Item("flag") = "9" Then
                                    AmtIntra += Val(myRow.Item("taxable"))
                                Else
                                    AmtIntra -= Val(myRow.Item("taxable"))
                                End If
                            ElseIf Trim(myRow.Item("salun") & String.Empty) = "CENTRAL" And Trim(myRow.Item("gstno") & String.Empty).Length > 0 Then
                                If myRow.Item("flag") = "9" Then
                                    AmtInter += Val(myRow.Item("taxable"))
                                Else
                                    AmtInter -= Val(myRow.Item("taxable"))
                                End If
                            ElseIf Trim(myRow.Item("salun") & String.Empty) = "LOCAL" And Trim(myRow.Item("gstno") & String.Empty).Length = 0 Then
                                If myRow.Item("flag") = "9" Then
                                    AmtIntra0dec += Val(myRow.Item("taxable"))
                                Else
                                    AmtIntra0dec -= Val(myRow.Item("taxable"))
                                End If
                            ElseIf Trim(myRow.Item("salun") & String.Empty) = "CENTRAL" And Trim(myRow.Item("gstno") & String.Empty).Length = 0 Then
                                If myRow.Item("flag") = "9" Then
                                    AmtInter0dec += Val(myRow.Item("taxable"))
                                Else
                                    AmtInter0dec -= Val(myRow.Item("taxable"))
                                End If
                            End If
                            ' Progress is reported before the count is raised, so the first report
                            ' is 0.
                            myProgress.Report(baseRows)
                            baseRows += 1
                        Next
                        baseRows = 0
                        ' Every dtEXMP row is taken, with no type or tax filter, and it is split
                        ' by etype where the sales loop uses salun.
                        myProgressMaxCount.Report(dtEXMP.Rows.Count)
                        For Each eRow As DataRow In dtEXMP.Rows
                            If Trim(eRow.Item("etype") & String.Empty) = "LOCAL" And Trim(eRow.Item("gstno") & String.Empty).Length > 0 Then
                                ' In this table mybook "O" or "DS" adds and any other book
                                ' subtracts.
                                If eRow.Item("mybook") = "O" Or eRow.Item("mybook") = "DS" Then
                                    AmtIntra += Val(eRow.Item("taxable"))
                                Else
                                    AmtIntra -= Val(eRow.Item("taxable"))
                                End If
                            ElseIf Trim(eRow.Item("etype") & String.Empty) = "CENTRAL" And Trim(eRow.Item("gstno") & String.Empty).Length > 0 Then
                                If eRow.Item("mybook") = "O" Or eRow.Item("mybook") = "DS" Then
                                    AmtInter += Val(eRow.Item("taxable"))
                                Else
                                    AmtInter -= Val(eRow.Item("taxable"))
                                End If
                            ElseIf Trim(eRow.Item("etype") & String.Empty) = "LOCAL" And Trim(eRow.Item("gstno") & String.Empty).Length = 0 Then
                                If eRow.Item("mybook") = "O" Or eRow.Item("mybook") = "DS" Then
                                    AmtIntra0dec += Val(eRow.Item("taxable"))
                                Else
                                    AmtIntra0dec -= Val(eRow.Item("taxable"))
                                End If
                            ElseIf Trim(eRow.Item("etype") & String.Empty) = "CENTRAL" And Trim(eRow.Item("gstno") & String.Empty).Length = 0 Then
                                If eRow.Item("mybook") = "O" Or eRow.Item("mybook") = "DS" Then
                                    AmtInter0dec += Val(eRow.Item("taxable"))
                                Else
                                    AmtInter0dec -= Val(eRow.Item("taxable"))
                                End If
                            End If
                            myProgress.Report(baseRows)
                            baseRows += 1
                        Next
                        ' Rows 5 to 8 hold, in order: CENTRAL with GSTIN, LOCAL with GSTIN,
                        ' CENTRAL without, LOCAL without. Only column 3 carries an amount, stored
                        ' as a number rounded to 2 places rather than as formatted text.
                        ExcelWkSht.Cells(5, 2).Value = "0.00"
                        ' Math.Round on a Double to two digits rounds halfway cases to the even
                        ' digit by default.
                        ExcelWkSht.Cells(5, 3).Value = Math.Round(AmtInter, 2)
                        ExcelWkSht.Cells(5, 4).Value = "0.00"

                        ExcelWkSht.Cells(6, 2).Value = ("0.00")
                        ExcelWkSht.Cells(6, 3).Value = Math.Round(AmtIntra, 2)
                        ExcelWkSht.Cells(6, 4).Value = "0.00"

                        ExcelWkSht.Cells(7, 2).Value = ("0.00")
                        ExcelWkSht.Cells(7, 3).Value = Math.Round(AmtInter0dec, 2)
                        ExcelWkSht.Cells(7, 4).Value = "0.00"

                        ExcelWkSht.Cells(8, 2).Value = ("0.00")
                        ExcelWkSht.Cells(8, 3).Value = Math.Round(AmtIntra0dec, 2)
                        ExcelWkSht.Cells(8, 4).Value = "0.00"
                        ExcelWkSht.Columns.AutoFit()
                    Catch ex As Exception
                    End Try


                    Try
                        Dim SerialNo As Integer = 0
                        Dim lastHsn As String = String.Empty

                        ' The name must match a sheet in the template. A missing sheet shows its
                        ' exception below instead of being ignored.
                        ExcelWkSht = ExcelWkBk.Sheets("hsn(b2b)")
                        MyProgressName.Report("Generating HSN")
                        ' The maximum counts all of dtHsn, while the loop takes only rows with a
                        ' GSTIN, so the bar can stop short.
                        myProgressMaxCount.Report(dtHsn.Rows.Count)
                        Dim OutputArray(DGV.Rows.Count, 9) As String
                        lastHsn = String.Empty

                        SerialNo = -1
                        For Each hsnRow As DataRow In dtHsn.Select("gstno<>''", "code,details,unit,gst")
                            ' Rows merge while code, details, trimmed unit and rate stay the same,
                            ' and the sort keeps equal keys together. The key always ends in a
                            ' number, so it is never empty. The first row therefore always opens a
                            ' row, even when baseRow is already nonzero from an earlier sheet.
                            If lastHsn <> Trim(hsnRow.Item("code") & String.Empty) & hsnRow.Item("details") & Trim(hsnRow.Item("unit") & String.Empty) & Val(hsnRow.Item("gst")) Or baseRow = 0 Then
                                SerialNo += 1
                                ' The progress value counts sheet rows opened, not source lines.
                                baseRow += 1
                                myProgress.Report(baseRow)
                            End If
                            ' Commas are removed from code and details, while unit is written as
                            ' it is.
                            ExcelWkSht.Cells(5 + SerialNo, 1).Value = Replace(hsnRow.Item("code") & String.Empty, ",", "")
                            ExcelWkSht.Cells(5 + SerialNo, 2).Value = Replace(hsnRow.Item("details") & String.Empty, ",", "")
                            ExcelWkSht.Cells(5 + SerialNo, 3).Value = hsnRow.Item("unit") & String.Empty
                            ' Flag 9 adds quantity, value and each tax amount, and any other flag
                            ' subtracts them. Example: a flag 9 line with qty 10 and a line with
                            ' another flag and qty 2, under the same key, leave 8.00.
                            If hsnRow.Item("flag") = "9" Then
                                ExcelWkSht.Cells(5 + SerialNo, 4).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 4).Value & String.Empty) + Val(hsnRow.Item("qty")), "0.00")
                                ' Total value is taxable plus the three tax amounts. Example:
                                ' taxable 1000, CGST 90 and SGST 90 give 1180.00.
                                ExcelWkSht.Cells(5 + SerialNo, 5).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 5).Value & String.Empty) + (Val(hsnRow.Item("taxable")) + Val(hsnRow.Item("igstamo")) + Val(hsnRow.Item("cgstamo")) + Val(hsnRow.Item("sgstamo"))), "0.00")
                                ' Each merged line overwrites the rate: the IGST rate when the
                                ' IGST amount is positive, otherwise SGST plus CGST.
                                ExcelWkSht.Cells(5 + SerialNo, 6).Value = Format(IIf(Val(hsnRow.Item("igstamo")) > 0, Val(hsnRow.Item("igstp")), Val(hsnRow.Item("sgstp")) + Val(hsnRow.Item("cgstp"))), "0.00")
                                ExcelWkSht.Cells(5 + SerialNo, 7).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 7).Value & String.Empty) + Val(hsnRow.Item("taxable")), "0.00")
                                ExcelWkSht.Cells(5 + SerialNo, 8).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 8).Value & String.Empty) + Val(hsnRow.Item("igstamo")), "0.00")
                                ExcelWkSht.Cells(5 + SerialNo, 9).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 9).Value & String.Empty) + Val(hsnRow.Item("cgstamo")), "0.00")
                                ExcelWkSht.Cells(5 + SerialNo, 10).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 10).Value & String.Empty) + Val(hsnRow.Item("sgstamo")), "0.00")
                                ExcelWkSht.Cells(5 + SerialNo, 11).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 11).Value & String.Empty) + Val(hsnRow.Item("cess") + hsnRow.Item("adcess")), "0.00")
                            Else
                                ExcelWkSht.Cells(5 + SerialNo, 4).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 4).Value & String.Empty) - Val(hsnRow.Item("qty")), "0.00")
                                ExcelWkSht.Cells(5 + SerialNo, 5).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 5).Value & String.Empty) - (Val(hsnRow.Item("taxable")) + Val(hsnRow.Item("igstamo")) + Val(hsnRow.Item("cgstamo")) + Val(hsnRow.Item("sgstamo"))), "0.00")
                                ExcelWkSht.Cells(5 + SerialNo, 6).Value = Format(IIf(Val(hsnRow.Item("igstamo")) > 0, Val(hsnRow.Item("igstp")), Val(hsnRow.Item("sgstp")) + Val(hsnRow.Item("cgstp"))), "0.00")
                                ExcelWkSht.Cells(5 + SerialNo, 7).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 7).Value & String.Empty) - Val(hsnRow.Item("taxable")), "0.00")
                                ExcelWkSht.Cells(5 + SerialNo, 8).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 8).Value & String.Empty) - Val(hsnRow.Item("igstamo")), "0.00")
                                ExcelWkSht.Cells(5 + SerialNo, 9).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 9).Value & String.Empty) - Val(hsnRow.Item("cgstamo")), "0.00")
                                ExcelWkSht.Cells(5 + SerialNo, 10).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 10).Value & String.Empty) - Val(hsnRow.Item("sgstamo")), "0.00")
                                ExcelWkSht.Cells(5 + SerialNo, 11).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 11).Value & String.Empty) - Val(hsnRow.Item("cess") + hsnRow.Item("adcess")), "0.00")
                            End If
                            ' The key is stored after writing. In this loop it is built the same
                            ' way as in the test above.
                            lastHsn = Trim(hsnRow.Item("code") & String.Empty) & hsnRow.Item("details") & Trim(hsnRow.Item("unit") & String.Empty) & Val(hsnRow.Item("gst"))
                        Next

                        ' Resetting baseRow makes the first dtHsnA row open a new sheet row.
                        ' SerialNo keeps counting, so these rows follow the dtHsn rows on the same
                        ' sheet.
                        lastHsn = String.Empty
                        baseRow = 0
                        For Each hsnRow As DataRow In dtHsnA.Rows
                            ' Here the key is code and details only, and rows are taken in table
                            ' order. Only consecutive rows with the same pair merge, and cess is
                            ' always 0.00.
                            If lastHsn <> hsnRow.Item("code") & hsnRow.Item("details") Or baseRow = 0 Then
                                SerialNo += 1
                                baseRow += 1
                                myProgress.Report(baseRow)
                            End If
                            ExcelWkSht.Cells(5 + SerialNo, 1).Value = Replace(hsnRow.Item("code") & String.Empty, ",", "")
                            ExcelWkSht.Cells(5 + SerialNo, 2).Value = Replace(hsnRow.Item("details") & String.Empty, ",", "")
                            ExcelWkSht.Cells(5 + SerialNo, 3).Value = hsnRow.Item("unit") & String.Empty
                            ' mybook O or DS adds and any other book subtracts, the same rule as
                            ' the exempt section.
                            If hsnRow.Item("mybook") = "O" Or hsnRow.Item("mybook") = "DS" Then
                                ExcelWkSht.Cells(5 + SerialNo, 4).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 4).Value & String.Empty) + Val(hsnRow.Item("qty")), "0.00")
                                ExcelWkSht.Cells(5 + SerialNo, 5).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 5).Value & String.Empty) + (Val(hsnRow.Item("taxable")) + Val(hsnRow.Item("igstamo")) + Val(hsnRow.Item("cgstamo")) + Val(hsnRow.Item("sgstamo"))), "0.00")
                                ExcelWkSht.Cells(5 + SerialNo, 6).Value = Format(IIf(Val(hsnRow.Item("igstamo")) > 0, Val(hsnRow.Item("igstp")), Val(hsnRow.Item("sgstp")) + Val(hsnRow.Item("cgstp"))), "0.00")
                                ExcelWkSht.Cells(5 + SerialNo, 7).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 7).Value & String.Empty) + Val(hsnRow.Item("taxable")), "0.00")
                                ExcelWkSht.Cells(5 + SerialNo, 8).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 8).Value & String.Empty) + Val(hsnRow.Item("igstamo")), "0.00")
                                ExcelWkSht.Cells(5 + SerialNo, 9).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 9).Value & String.Empty) + Val(hsnRow.Item("cgstamo")), "0.00")
                                ExcelWkSht.Cells(5 + SerialNo, 10).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 10).Value & String.Empty) + Val(hsnRow.Item("sgstamo")), "0.00")
                                ExcelWkSht.Cells(5 + SerialNo, 11).Value = "0.00"

                            Else
                                ExcelWkSht.Cells(5 + SerialNo, 4).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 4).Value & String.Empty) - Val(hsnRow.Item("qty")), "0.00")
                                ExcelWkSht.Cells(5 + SerialNo, 5).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 5).Value & String.Empty) - (Val(hsnRow.Item("taxable")) + Val(hsnRow.Item("igstamo")) + Val(hsnRow.Item("cgstamo")) + Val(hsnRow.Item("sgstamo"))), "0.00")
                                ExcelWkSht.Cells(5 + SerialNo, 6).Value = Format(IIf(Val(hsnRow.Item("igstamo")) > 0, Val(hsnRow.Item("igstp")), Val(hsnRow.Item("sgstp")) + Val(hsnRow.Item("cgstp"))), "0.00")
                                ExcelWkSht.Cells(5 + SerialNo, 7).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 7).Value & String.Empty) - Val(hsnRow.Item("taxable")), "0.00")
                                ExcelWkSht.Cells(5 + SerialNo, 8).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 8).Value & String.Empty) - Val(hsnRow.Item("igstamo")), "0.00")
                                ExcelWkSht.Cells(5 + SerialNo, 9).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 9).Value & String.Empty) - Val(hsnRow.Item("cgstamo")), "0.00")
                                ExcelWkSht.Cells(5 + SerialNo, 10).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 10).Value & String.Empty) - Val(hsnRow.Item("sgstamo")), "0.00")
                                ExcelWkSht.Cells(5 + SerialNo, 11).Value = "0.00"
                            End If
                            lastHsn = Trim(hsnRow.Item("code") & String.Empty) & hsnRow.Item("details")
                        Next
                        ExcelWkSht.Columns.AutoFit()
                    Catch ex As Exception
                        ' The HSN and docs sections show the full exception text rather than
                        ' passing over it silently.
                        MsgBox(ex.ToString)
                    End Try


                    Try
                        Dim SerialNo As Integer = 0
                        Dim lastHsn As String = String.Empty

                        ' Rows without a GSTIN go to this separate sheet.
                        ExcelWkSht = ExcelWkBk.Sheets("hsn(b2c)")
                        MyProgressName.Report("Generating HSN")
                        ' The maximum again counts all of dtHsn, not just the rows this loop
                        ' selects.
                        myProgressMaxCount.Report(dtHsn.Rows.Count)
                        Dim OutputArray(DGV.Rows.Count, 9) As String
                        lastHsn = String.Empty

                        SerialNo = -1
                        ' Same layout and merging as the hsn(b2b) sheet, for rows without a GSTIN.
                        For Each hsnRow As DataRow In dtHsn.Select("gstno='' or gstno is null", "code,details,unit,gst")
                            ' baseRow is not reset before this loop. The first row still opens a
                            ' new row because lastHsn starts empty.
                            If lastHsn <> hsnRow.Item("code") & hsnRow.Item("details") & Trim(hsnRow.Item("unit") & String.Empty) & Val(hsnRow.Item("gst")) Or baseRow = 0 Then
                                SerialNo += 1
                                baseRow += 1
                                myProgress.Report(baseRow)
                            End If
                            ExcelWkSht.Cells(5 + SerialNo, 1).Value = Replace(hsnRow.Item("code") & String.Empty, ",", "")
                            ExcelWkSht.Cells(5 + SerialNo, 2).Value = Replace(hsnRow.Item("details") & String.Empty, ",", "")
                            ExcelWkSht.Cells(5 + SerialNo, 3).Value = hsnRow.Item("unit") & String.Empty
                            If hsnRow.Item("flag") = "9" Then
                                ExcelWkSht.Cells(5 + SerialNo, 4).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 4).Value & String.Empty) + Val(hsnRow.Item("qty")), "0.00")
                                ExcelWkSht.Cells(5 + SerialNo, 5).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 5).Value & String.Empty) + (Val(hsnRow.Item("taxable")) + Val(hsnRow.Item("igstamo")) + Val(hsnRow.Item("cgstamo")) + Val(hsnRow.Item("sgstamo"))), "0.00")
                                ExcelWkSht.Cells(5 + SerialNo, 6).Value = Format(IIf(Val(hsnRow.Item("igstamo")) > 0, Val(hsnRow.Item("igstp")), Val(hsnRow.Item("sgstp")) + Val(hsnRow.Item("cgstp"))), "0.00")
                                ExcelWkSht.Cells(5 + SerialNo, 7).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 7).Value & String.Empty) + Val(hsnRow.Item("taxable")), "0.00")
                                ExcelWkSht.Cells(5 + SerialNo, 8).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 8).Value & String.Empty) + Val(hsnRow.Item("igstamo")), "0.00")
                                ExcelWkSht.Cells(5 + SerialNo, 9).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 9).Value & String.Empty) + Val(hsnRow.Item("cgstamo")), "0.00")
                                ExcelWkSht.Cells(5 + SerialNo, 10).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 10).Value & String.Empty) + Val(hsnRow.Item("sgstamo")), "0.00")
                                ExcelWkSht.Cells(5 + SerialNo, 11).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 11).Value & String.Empty) + Val(hsnRow.Item("cess") + hsnRow.Item("adcess")), "0.00")
                            Else
                                ExcelWkSht.Cells(5 + SerialNo, 4).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 4).Value & String.Empty) - Val(hsnRow.Item("qty")), "0.00")
                                ExcelWkSht.Cells(5 + SerialNo, 5).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 5).Value & String.Empty) - (Val(hsnRow.Item("taxable")) + Val(hsnRow.Item("igstamo")) + Val(hsnRow.Item("cgstamo")) + Val(hsnRow.Item("sgstamo"))), "0.00")
                                ExcelWkSht.Cells(5 + SerialNo, 6).Value = Format(IIf(Val(hsnRow.Item("igstamo")) > 0, Val(hsnRow.Item("igstp")), Val(hsnRow.Item("sgstp")) + Val(hsnRow.Item("cgstp"))), "0.00")
                                ExcelWkSht.Cells(5 + SerialNo, 7).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 7).Value & String.Empty) - Val(hsnRow.Item("taxable")), "0.00")
                                ExcelWkSht.Cells(5 + SerialNo, 8).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 8).Value & String.Empty) - Val(hsnRow.Item("igstamo")), "0.00")
                                ExcelWkSht.Cells(5 + SerialNo, 9).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 9).Value & String.Empty) - Val(hsnRow.Item("cgstamo")), "0.00")
                                ExcelWkSht.Cells(5 + SerialNo, 10).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 10).Value & String.Empty) - Val(hsnRow.Item("sgstamo")), "0.00")
                                ExcelWkSht.Cells(5 + SerialNo, 11).Value = Format(Val(ExcelWkSht.Cells(5 + SerialNo, 11).Value & String.Empty) - Val(hsnRow.Item("cess") + hsnRow.Item("adcess")), "0.00")
                            End If
                            lastHsn = Trim(hsnRow.Item("code") & String.Empty) & hsnRow.Item("details") & Trim(hsnRow.Item("unit") & String.Empty) & Val(hsnRow.Item("gst"))
                        Next

                        ' Loop state is cleared at the end of the section. The docs section
                        ' declares its own SerialNo and resets baseRow itself.
                        lastHsn = String.Empty
                        SerialNo = -1
                        baseRow = 0
                        ExcelWkSht.Columns.AutoFit()
                    Catch ex As Exception
                        MsgBox(ex.ToString)
                    End Try

                    Try

                        Dim baseRows As Integer = 0
                        ExcelWkSht = ExcelWkBk.Sheets("docs")
                        MyProgressName.Report("Generating Documents")
                        myProgressMaxCount.Report(dtDocs.Rows.Count)
                        Dim OutputArray(DGV.Rows.Count, 2) As String
                        Dim SerialNo As Integer = -1
                        Dim lastDoc As String = String.Empty
                        ' docCount and cancCount count the documents, and the cancelled ones, in
                        ' the range that is open.
                        Dim docCount As Double = 0
                        Dim cancCount As Double = 0
                        baseRow = 0
                        ' The sort is on the text of vcn, so ranges follow string order. For
                        ' example "S10" sorts before "S2".
                        For Each hsnRow As DataRow In dtDocs.Select("[type]='S'", "vcn")
                            docCount += 1
                            ' canc equal to Y marks a cancelled document. It still counts in
                            ' docCount too.
                            If hsnRow.Item("canc") = "Y" Then
                                cancCount += 1
                            End If
                            ' The first row opens the first range with its number as the start.
                            ' The end number and the counts are written only when the range
                            ' closes.
                            If baseRow = 0 Then
                                SerialNo += 1
                                ExcelWkSht.Cells(5 + SerialNo, 1).Value = "Invoices for outward supply"
                                ExcelWkSht.Cells(5 + SerialNo, 2).Value = hsnRow.Item("vcn")
                                ExcelWkSht.Cells(5 + SerialNo, 3).Value = ""
                                ExcelWkSht.Cells(5 + SerialNo, 4).Value = String.Empty
                                ExcelWkSht.Cells(5 + SerialNo, 5).Value = String.Empty
                                baseRow += 1
                            Else
                                ' A range continues only while this number equals
                                ' Get_NextAlfaNumericValue of the previous one, and any gap closes
                                ' it. docCount already includes the current row, which opens the
                                ' next range, so one is taken off. Example: S001, S002, S003, S007
                                ' gives S001 to S003 with count 3, then a new range from S007.
                                If Get_NextAlfaNumericValue(lastDoc) <> hsnRow.Item("vcn") Then
                                    ExcelWkSht.Cells(5 + SerialNo, 3).Value = lastDoc
                                    ExcelWkSht.Cells(5 + SerialNo, 4).Value = docCount - 1
                                    ' cancCount also includes the current row, so one is taken off
                                    ' when that row is cancelled.
                                    ExcelWkSht.Cells(5 + SerialNo, 5).Value = cancCount - IIf(hsnRow.Item("canc") = "Y", 1, 0)
                                    ' The counters restart and then take in the current row as the
                                    ' first member of the new range.
                                    docCount = 0
                                    cancCount = 0
                                    SerialNo += 1
                                    ExcelWkSht.Cells(5 + SerialNo, 1).Value = "Invoices for outward supply"
                                    ExcelWkSht.Cells(5 + SerialNo, 2).Value = hsnRow.Item("vcn")
                                    ExcelWkSht.Cells(5 + SerialNo, 3).Value = ""
                                    ExcelWkSht.Cells(5 + SerialNo, 4).Value = String.Empty
                                    ExcelWkSht.Cells(5 + SerialNo, 5).Value = String.Empty
                                    baseRow += 1
                                    docCount += 1
                                    If hsnRow.Item("canc") = "Y" Then
                                        cancCount += 1
                                    End If
                                End If
                            End If
                            lastDoc = hsnRow.Item("vcn")
                            ' Progress reports the sheet row index, which counts ranges rather
                            ' than documents.
                            myProgress.Report(SerialNo)
                        Next
                        ' The last range is closed after the loop without taking one off, because
                        ' its final row belongs to it.
                        If docCount > 0 Then
                            ExcelWkSht.Cells(5 + SerialNo, 3).Value = lastDoc
                            ExcelWkSht.Cells(5 + SerialNo, 4).Value = docCount
                            ExcelWkSht.Cells(5 + SerialNo, 5).Value = cancCount
                        End If
                        lastDoc = String.Empty
                        baseRow = 0
                        docCount = 0
                        cancCount = 0
                        baseRows = 0
                        ' Sorting by type first keeps each note type's numbers together, so R, W
                        ' and CS series form separate ranges. Rows continue below the sales ranges
                        ' because SerialNo is not reset.
                        For Each hsnRow As DataRow In dtDocs.Select("[type]='R' or [type]='W' or [type]='CS' ", "[type],vcn")
                            docCount += 1
                            If hsnRow.Item("canc") = "Y" Then
                                cancCount += 1
                            End If
                            If baseRow = 0 Then
                                SerialNo += 1
                                ' Every range in this part of the sheet gets the Credit Note
                                ' label, whether its type is R, W or CS.
                                ExcelWkSht.Cells(5 + SerialNo, 1).Value = "Credit Note"
                                ExcelWkSht.Cells(5 + SerialNo, 2).Value = hsnRow.Item("vcn")
                                ExcelWkSht.Cells(5 + SerialNo, 3).Value = ""
                                ExcelWkSht.Cells(5 + SerialNo, 4).Value = String.Empty
                                ExcelWkSht.Cells(5 + SerialNo, 5).Value = String.Empty
                                baseRow += 1
                            Else
                                ' The same break test as for sales. A change of type splits the
                                ' range unless the first number of the new type happens to follow
                                ' the last one.
                                If Get_NextAlfaNumericValue(lastDoc) <> hsnRow.Item("vcn") Then
                                    ExcelWkSht.Cells(5 + SerialNo, 3).Value = lastDoc
                                    ExcelWkSht.Cells(5 + SerialNo, 4).Value = docCount - 1
                                    ExcelWkSht.Cells(5 + SerialNo, 5).Value = cancCount
                                    docCount = 0
                                    cancCount = 0
                                    SerialNo += 1
                                    ExcelWkSht.Cells(5 + SerialNo, 1).Value = "Credit Note"
                                    ExcelWkSht.Cells(5 + SerialNo, 2).Value = hsnRow.Item("vcn")
                                    ExcelWkSht.Cells(5 + SerialNo, 3).Value = ""
                                    ExcelWkSht.Cells(5 + SerialNo, 4).Value = String.Empty
                                    ExcelWkSht.Cells(5 + SerialNo, 5).Value = String.Empty
                                    baseRow += 1
                                    docCount += 1
                                    If hsnRow.Item("canc") = "Y" Then
                                        cancCount += 1
                                    End If
                                End If
                            End If
                            lastDoc = hsnRow.Item("vcn")
                            myProgress.Report(SerialNo)
                        Next
                        ' docCount stays zero only when the selection is empty, and then the sheet
                        ' is left as it is.
                        If docCount > 0 Then
                            ExcelWkSht.Cells(5 + SerialNo, 3).Value = lastDoc
                            ExcelWkSht.Cells(5 + SerialNo, 4).Value = docCount
                            ExcelWkSht.Cells(5 + SerialNo, 5).Value = cancCount
                        End If
                        ExcelWkSht.Columns.AutoFit()
                    Catch ex As Exception
                        MsgBox(ex.ToString)
                    End Try


                    ' Save to Exports, then close the workbook and quit Excel before the COM
                    ' references are released.
                    ExcelWkBk.SaveAs(fileName)
                    ' The workbook is closed after SaveAs, so the export file on disk holds
                    ' everything written.
                    ExcelWkBk.Close()
                    ExcelApp.Quit()
                    ' Each Interop object is passed to releaseObject. ExcelWkSht holds whichever
                    ' sheet was assigned last.
                    releaseObject(ExcelApp)
                    releaseObject(ExcelWkBk)
                    releaseObject(ExcelWkSht)
                    ' The message shows the full path built at the start.
                    MsgBox("File Save at " & fileName)

                    ' Opens the saved file with the program Windows associates with .xlsx.
                    System.Diagnostics.Process.Start(fileName)
                    TemplateGenerating_ExcelInteroop = True

                Catch ex As Exception
                    ' Failures outside the per-sheet Try blocks land here, including SaveAs, and
                    ' only the exception message is shown.
                    MsgBox(ex.Message)
                    Try
                        ' Close(False) discards changes. Its own Try means a failure here still
                        ' lets Excel be quit below.
                        ExcelWkBk.Close(False)
                    Catch
                    End Try
                    Try
                        ExcelApp.Quit()
                        releaseObject(ExcelApp)
                    Catch
                    End Try
                Finally
                    ' The Finally runs after success and after failure, clearing the local
                    ' references whether or not they were released above.
                    ExcelApp = Nothing
                    ExcelWkBk = Nothing
                    ExcelWkSht = Nothing
                    Me.Cursor = Cursors.Default
                End Try

            ElseIf myFormName = "gstr2" Then

                ' This form is disabled here, and nothing in this method enables it again. The
                ' dates are set after Show but before Fill_Ledger_NewFormat_GSTR2_Compare, so they
                ' are in place when it runs.
                Me.Enabled = False
                ' These settings go on the form's default instance before it is shown.
                SalePurchaseRegisterForm.meLoadAs = "gst"
                SalePurchaseRegisterForm.myFormName = "gstr2comparison"
                SalePurchaseRegisterForm.meLoadFrom = Me.Name
                SalePurchaseRegisterForm.Show()
                ' The grid layout is set up after Show and before the data is filled.
                SalePurchaseRegisterForm.Align_DGV_NewFormat_GSTR2_Compare()
                SalePurchaseRegisterForm.myDateFrom = myDateFrom
                SalePurchaseRegisterForm.myDateTo = myDateTo
                SalePurchaseRegisterForm.Fill_Ledger_NewFormat_GSTR2_Compare()

            ElseIf myFormName = "gstr3b" Then

                ' The gstr3b return is handed to gstr3b_NEW_Export with the text excel as its
                ' argument.
                gstr3b_NEW_Export("excel")

            End If
        Catch ex As Exception
            ' Exceptions not caught inside the branches, such as a failed File.Copy or a rethrown
            ' Workbooks.Open error, reach here and their full text is shown.
            TemplateGenerating_ExcelInteroop = True
            MsgBox(ex.ToString)
        End Try
    End Function
End Class
