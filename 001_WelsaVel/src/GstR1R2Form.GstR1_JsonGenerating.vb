' Builds a GSTR1 Excel workbook when myFormName is "gstr1". For "gstr2" it opens
' SalePurchaseRegisterForm in a comparison mode instead, and for "gstr3b" it calls
' gstr3b_NEW_Export. In gstr1 mode a template file beside the executable is copied into TEMP,
' opened through Excel interop, and filled one named sheet at a time: b2b, b2cl, b2cs, cdnr,
' cdnur, exemp, hsn(b2b), hsn(b2c) and docs. The data comes from the form's preloaded tables
' (dtB2B, dtB2BAcc, dtCDNRs, dtEXMP, dtHsn, dtHsnA, dtDocs), which must be filled before this
' runs. Most sheets read two tables in turn and share the local counters rowIndex, voucherTotal,
' tmpTaxPer and voucherCount, so these are reset between loops. Progress goes out through three
' IProgress callbacks, and the saved file is opened at the end.
Imports WelsaVel.GstReturnClass.MyGstR1Class
Partial Public Class GstR1R2Form
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' The three progress parameters are used together for each step: MyProgressName reports the
    ''' step label, myProgressMaxCount reports the number of rows that step will read, and
    ''' myProgress reports how far it has got. The result is True after the gstr1 workbook has been
    ''' saved and opened. The outer handler at the bottom also returns True after showing an error.
    ''' </summary>
    Private Function GstR1_JsonGenerating(ByVal myProgress As IProgress(Of Integer), ByVal myProgressMaxCount As IProgress(Of Integer), ByVal MyProgressName As IProgress(Of String)) As Boolean
        ' Start from False so that any path that does not set the result reports False. The gstr2
        ' and gstr3b branches never assign it.
        GstR1_JsonGenerating = False
        Try
            ' The mode string picks one of three branches. Any other value falls through without
            ' doing anything and the function returns False.
            If myFormName = "gstr1" Then
                Dim myrandom As New Random
                ' The output name joins the month name of myDateFrom with a non-negative random
                ' integer. For example, a date in April and Next giving 123456789 produce
                ' Exports\GSTR1_April123456789.xlsx, so repeated runs in the same month get
                ' different names.
                Dim mypath As String = My.Application.Info.DirectoryPath + "\Exports\GSTR1_" + MonthName(Month(Me.myDateFrom)) + CStr(myrandom.Next) + ".xlsx"
                Dim myApp = New Microsoft.Office.Interop.Excel.Application
                Dim myWorkBook As Microsoft.Office.Interop.Excel.Workbook
                Dim myWorkSheet As Microsoft.Office.Interop.Excel.Worksheet
                ' These counters are shared by every sheet below. rowIndex is the zero-based data
                ' row, written to sheet row 5 + rowIndex. voucherTotal and tmpTaxPer hold the
                ' previous row's voucher number and rate key, and voucherCount counts the groups
                ' started so far.
                Dim rowIndex As Integer = 0
                Dim tmpTaxPer As Double = 0
                Dim voucherTotal As Double = 0
                Dim voucherCount As Integer = 0
                Dim totalinvoiceValue As Double = 0

                Dim tmpstr As String
                ' A second random number names the working copy, so the template file itself is
                ' never opened or changed.
                Dim fileName = myrandom.Next() & ".xlsx"
                ' The template is copied into the TEMP folder under the .xlsx name and opened from
                ' there. File.Copy throws if the TEMP folder is missing or the name already
                ' exists. That exception reaches the outer handler before Excel has opened any
                ' workbook.
                IO.File.Copy(My.Application.Info.DirectoryPath + "\LSKJgtrV2-8.DLL", My.Application.Info.DirectoryPath + "\TEMP\" & fileName)
                myWorkBook = myApp.Workbooks.Open(My.Application.Info.DirectoryPath + "\temp\" & fileName)
                myWorkSheet = Nothing
                ' With alerts off, SaveAs can overwrite without a prompt and Close does not ask to
                ' save. ScreenUpdating and EnableEvents are turned off so that thousands of
                ' single-cell writes do not redraw the screen or fire workbook event code.
                myApp.AlertBeforeOverwriting = False
                myApp.DisplayAlerts = False
                myApp.ScreenUpdating = False
                myApp.EnableEvents = False
                tmpstr = String.Empty
                Dim myCount As Double = 0
                ' This block covers the whole fill and save. Each sheet has its own Try that
                ' swallows or shows its error, so one bad sheet leaves that sheet partly filled
                ' and the run moves on to the next one. Only errors outside those blocks, such as
                ' in SaveAs, reach the cleanup handler here.
                Try
                    Me.Cursor = Cursors.WaitCursor

                    Dim mydtRowsII() As DataRow
                    Try
                        ' Sheets are found by name. If the template has no sheet with this name,
                        ' the exception is swallowed by the catch at the end of this section and
                        ' the whole b2b step is skipped.
                        myWorkSheet = myWorkBook.Sheets("b2b")
                        MyProgressName.Report("Generating B2B")
                        ' The same filter is run twice, once for the maximum count and once for
                        ' the rows. The counter reports count vouchers rather than rows, so the
                        ' bar may stop short of the maximum.
                        myProgressMaxCount.Report(dtB2B.Select("type='S' AND gstno<>'' AND substring(tax,1,1)='T'", "vcn").Count)
                        ' Starting at -1 means the first row seen moves rowIndex to 0, so data
                        ' begins on sheet row 5 and the rows above it are left as the template has
                        ' them.
                        rowIndex = -1
                        ' Registered outward sales: type S, a non-empty GSTIN, and a tax code
                        ' whose first character is T. SUBSTRING in a DataTable expression is
                        ' 1-based. Sorting by vcn keeps the rows of one voucher next to each
                        ' other, which the grouping test below relies on.
                        mydtRowsII = dtB2B.Select("type='S' AND gstno<>'' AND substring(tax,1,1)='T'", "vcn")
                        For Each mydtrow As DataRow In mydtRowsII
                            ' A new sheet row starts when the voucher changes, when the rate key
                            ' (igstp + sgstp) changes, or on the first row. For example, voucher
                            ' 101 with lines at rate keys 18, 18 and 12 gives two sheet rows: the
                            ' first two lines add into one row and the third opens the next.
                            If voucherTotal <> mydtrow("voucher") Or Not tmpTaxPer = Val(mydtrow("igstp") + mydtrow("sgstp")) Or voucherCount = 0 Then
                                rowIndex += 1
                            End If
                            ' Per-voucher totals are counted once, on the first line of each
                            ' voucher, even when that voucher spans several rate rows.
                            ' totalinvoiceValue and myCount build up across all sections.
                            If voucherTotal <> mydtrow("voucher") Then
                                ' Each payment column is joined with an empty string before Val. A
                                ' DBNull then becomes "", Val("") is 0, and a missing amount adds
                                ' nothing instead of throwing.
                                totalinvoiceValue += Val((Val(mydtrow("cash") & String.Empty) + Val(mydtrow("final") & String.Empty) + Val(mydtrow("amtCard1") & String.Empty) + Val(mydtrow("amtCard2") & String.Empty) + Val(mydtrow("amtCheque") & String.Empty)))
                                myCount += 1
                                voucherCount += 1
                                myProgress.Report(voucherCount)
                            End If
                            ' The identity columns are rewritten by every line of the group. Lines
                            ' of one group share the voucher, so the last line's values stand.
                            myWorkSheet.Cells(5 + rowIndex, 1).Value = mydtrow("gstno") & String.Empty
                            myWorkSheet.Cells(5 + rowIndex, 2).Value = mydtrow("lname") & String.Empty
                            myWorkSheet.Cells(5 + rowIndex, 3).Value = mydtrow("vcn") & String.Empty
                            myWorkSheet.Cells(5 + rowIndex, 4).Value = Format(mydtrow("date"), "dd-MMM-yyyy")
                            ' Invoice value is the sum of cash, final and the three card or cheque
                            ' amounts. It is the same for every rate row of a voucher, so it
                            ' repeats on each of that voucher's rows.
                            myWorkSheet.Cells(5 + rowIndex, 5).Value = Format((Val(mydtrow("cash") & String.Empty) + Val(mydtrow("final") & String.Empty) + Val(mydtrow("amtCard1") & String.Empty) + Val(mydtrow("amtCard2") & String.Empty) + Val(mydtrow("amtCheque") & String.Empty)), "0.00")
                            myWorkSheet.Cells(5 + rowIndex, 6).Value = mydtrow("paradd")
                            myWorkSheet.Cells(5 + rowIndex, 7).Value = "N"
                            myWorkSheet.Cells(5 + rowIndex, 8).Value = ""
                            myWorkSheet.Cells(5 + rowIndex, 9).Value = "Regular B2B"
                            myWorkSheet.Cells(5 + rowIndex, 10).Value = ""
                            ' The rate column shows IGST % when it is above zero, otherwise CGST %
                            ' + SGST %. For example, igstp 0, cgstp 9 and sgstp 9 show 18.00.
                            myWorkSheet.Cells(5 + rowIndex, 11).Value = IIf(mydtrow("igstp") > 0, Format(Val(mydtrow("igstp")), "0.00"), Format(Val(mydtrow("cgstp") + mydtrow("sgstp")), "0.00"))
                            ' Taxable value and cess are built up inside the sheet cell itself:
                            ' the current text is read back with Val, the line is added or
                            ' subtracted, and the result is written again. flag "9" adds and any
                            ' other flag subtracts. For example, lines of 1000 (flag 9) and 200
                            ' (other flag) in one group leave 800.00.
                            If mydtrow("flag") = "9" Then
                                myWorkSheet.Cells(5 + rowIndex, 12).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 12).Value & String.Empty) + Val(mydtrow("taxable")), "0.00")
                                myWorkSheet.Cells(5 + rowIndex, 13).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 13).Value & String.Empty) + Val(mydtrow("cess") + mydtrow("adcess")), "0.00")
                            Else
                                myWorkSheet.Cells(5 + rowIndex, 12).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 12).Value & String.Empty) - Val(mydtrow("taxable")), "0.00")
                                myWorkSheet.Cells(5 + rowIndex, 13).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 13).Value & String.Empty) - Val(mydtrow("cess") + mydtrow("adcess")), "0.00")
                            End If
                            ' The rate key and voucher are stored after the writes so that the
                            ' next line's grouping test compares against this line.
                            tmpTaxPer = Val(mydtrow("igstp") + mydtrow("sgstp"))
                            voucherTotal = mydtrow("voucher")
                        Next
                        ' The counters are reset, but rowIndex is not, so the rows from dtB2BAcc
                        ' follow directly under the sales rows on the same sheet. voucherCount = 0
                        ' forces the first of these rows onto a new line.
                        voucherTotal = 0
                        tmpTaxPer = 0
                        voucherCount = 0
                        ' This table has no type filter. Its rows are picked only by a non-empty
                        ' GSTIN and a tax code starting with T, and they are read in table order
                        ' because the sort is empty.
                        myProgressMaxCount.Report(dtB2BAcc.Select("(gstno<>'') and substring(tax,1,1)='T'", "").Count)
                        mydtRowsII = dtB2BAcc.Select("(gstno<>'') and substring(tax,1,1)='T'", "")
                        For Each mydtrow In mydtRowsII
                            If voucherTotal <> mydtrow("voucher") Or Not tmpTaxPer = Val(mydtrow("igstp") + mydtrow("sgstp")) Or voucherCount = 0 Then
                                rowIndex += 1
                            End If
                            If voucherTotal <> mydtrow("voucher") Then
                                ' This table's invoice value comes from the single pamount column
                                ' rather than the five payment columns.
                                totalinvoiceValue += Val(mydtrow("pamount") & String.Empty)
                                voucherCount += 1
                                myCount += 1
                                myProgress.Report(voucherCount)
                            End If
                            myWorkSheet.Cells(5 + rowIndex, 1).Value = mydtrow("gstno") & String.Empty
                            myWorkSheet.Cells(5 + rowIndex, 2).Value = mydtrow("lname") & String.Empty
                            myWorkSheet.Cells(5 + rowIndex, 3).Value = mydtrow("vcn") & String.Empty
                            myWorkSheet.Cells(5 + rowIndex, 4).Value = Format(mydtrow("pdate"), "dd-MMM-yyyy")
                            myWorkSheet.Cells(5 + rowIndex, 5).Value = Format(Val(mydtrow("pamount") & String.Empty), "0.00")
                            myWorkSheet.Cells(5 + rowIndex, 6).Value = mydtrow("paradd")
                            myWorkSheet.Cells(5 + rowIndex, 7).Value = "N"
                            myWorkSheet.Cells(5 + rowIndex, 8).Value = ""
                            myWorkSheet.Cells(5 + rowIndex, 9).Value = "Regular B2B"
                            myWorkSheet.Cells(5 + rowIndex, 10).Value = ""
                            myWorkSheet.Cells(5 + rowIndex, 11).Value = IIf(mydtrow("igstp") > 0, Format(Val(mydtrow("igstp")), "0.00"), Format(Val(mydtrow("cgstp") + mydtrow("sgstp")), "0.00"))
                            ' Rows from this table always add to the taxable value; none subtract.
                            ' The cess column is fixed at 0.00.
                            myWorkSheet.Cells(5 + rowIndex, 12).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 12).Value & String.Empty) + Val(mydtrow("taxable")), "0.00")
                            myWorkSheet.Cells(5 + rowIndex, 13).Value = "0.00"
                            tmpTaxPer = Val(mydtrow("igstp") + mydtrow("sgstp"))
                            voucherTotal = mydtrow("voucher")
                        Next
                        ' AutoFit is wrapped on its own so that a failure there does not skip the
                        ' rest of this step.
                        Try
                            myWorkSheet.Columns.AutoFit()
                        Catch ex As Exception
                        End Try
                    Catch ex As Exception
                    End Try
                    'b2cl 2023
                    Dim mydtRows() As DataRow
                    Try
                        ' b2cl holds large unregistered inter-state sales. It takes the same
                        ' two-source pass, grouped by voucher and rate, with its own column
                        ' layout.
                        myWorkSheet = myWorkBook.Sheets("b2cl")
                        MyProgressName.Report("Generating B2CL")
                        ' The filter needs salun CENTRAL, no GSTIN (empty or null), the five
                        ' payment columns summing to more than 100000, and a tax code starting
                        ' with T. For example, a 150000 unregistered CENTRAL sale comes here,
                        ' while the same sale marked LOCAL goes to b2cs.
                        myProgressMaxCount.Report(dtB2B.Select("type='S' and salun='CENTRAL' AND (gstno='' or gstno is null) and (cash+final+amtcard1+amtcard2+amtCheque)>100000 and substring(tax,1,1)='T'", "vcn").Count)
                        Dim tmpstr2(DGV.Rows.Count, 7) As String
                        voucherTotal = 0
                        tmpTaxPer = 0
                        voucherCount = 0
                        ' rowIndex restarts because this is a new sheet; voucherTotal, tmpTaxPer
                        ' and voucherCount are cleared so that no grouping carries over from b2b.
                        rowIndex = -1
                        mydtRows = dtB2B.Select("type='S' and salun='CENTRAL' AND (gstno='' or gstno is null) and (cash+final+amtcard1+amtcard2+amtCheque)>100000 and substring(tax,1,1)='T'", "vcn")
                        For Each mydtrow In mydtRows
                            If voucherTotal <> mydtrow("voucher") Or Not tmpTaxPer = Val(mydtrow("igstp") + mydtrow("sgstp")) Or voucherCount = 0 Then
                                rowIndex += 1
                            End If
                            If voucherTotal <> mydtrow("voucher") Then
                                totalinvoiceValue += Val((Val(mydtrow("cash") & String.Empty) + Val(mydtrow("final") & String.Empty) + Val(mydtrow("amtCard1") & String.Empty) + Val(mydtrow("amtCard2") & String.Empty) + Val(mydtrow("amtCheque") & String.Empty)))
                                myCount += 1
                                voucherCount += 1
                                myProgress.Report(voucherCount)
                            End If
                            ' The columns are voucher number, date, invoice value, place of
                            ' supply, a blank, the rate, taxable value, cess and a final blank.
                            ' There is no GSTIN or party name, since these buyers are
                            ' unregistered.
                            myWorkSheet.Cells(5 + rowIndex, 1).Value = mydtrow("vcn") & String.Empty
                            myWorkSheet.Cells(5 + rowIndex, 2).Value = Format(mydtrow("date"), "dd-MMM-yyyy")
                            myWorkSheet.Cells(5 + rowIndex, 3).Value = Format((Val(mydtrow("cash") & String.Empty) + Val(mydtrow("final") & String.Empty) + Val(mydtrow("amtCard1") & String.Empty) + Val(mydtrow("amtCard2") & String.Empty) + Val(mydtrow("amtCheque") & String.Empty)), "0.00")
                            myWorkSheet.Cells(5 + rowIndex, 4).Value = mydtrow("paradd")
                            myWorkSheet.Cells(5 + rowIndex, 5).Value = ""
                            myWorkSheet.Cells(5 + rowIndex, 6).Value = IIf(mydtrow("igstp") > 0, Format(Val(mydtrow("igstp")), "0.00"), Format(Val(mydtrow("cgstp") + mydtrow("sgstp")), "0.00"))
                            ' As in b2b, flag "9" adds into the taxable and cess cells and any
                            ' other flag subtracts.
                            If mydtrow("flag") = "9" Then
                                myWorkSheet.Cells(5 + rowIndex, 7).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 7).Value & String.Empty) + Val(mydtrow("taxable")), "0.00")
                                myWorkSheet.Cells(5 + rowIndex, 8).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 8).Value & String.Empty) + Val(mydtrow("cess") + mydtrow("adcess")), "0.00")
                            Else
                                myWorkSheet.Cells(5 + rowIndex, 7).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 7).Value & String.Empty) - Val(mydtrow("taxable")), "0.00")
                                myWorkSheet.Cells(5 + rowIndex, 8).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 8).Value & String.Empty) - Val(mydtrow("cess") + mydtrow("adcess")), "0.00")
                            End If
                            myWorkSheet.Cells(5 + rowIndex, 9).Value = ""

                            tmpTaxPer = Val(mydtrow("igstp") + mydtrow("sgstp"))
                            voucherTotal = mydtrow("voucher")
                        Next
                        voucherTotal = 0
                        tmpTaxPer = 0
                        voucherCount = 0
                        ' The table's size test uses taxable plus the IGST, CGST and SGST amounts,
                        ' and its type column is etype rather than salun.
                        myProgressMaxCount.Report(dtB2BAcc.Select("etype='CENTRAL' AND (gstno='' or gstno is null) and (taxable+igstamo+cgstamo+sgstamo)>100000 and substring(tax,1,1)='T'", "").Count)
                        mydtRows = dtB2BAcc.Select("etype='CENTRAL' AND (gstno='' or gstno is null) and (taxable+igstamo+cgstamo+sgstamo)>100000 and substring(tax,1,1)='T'", "")
                        For Each mydtrow In mydtRows
                            If voucherTotal <> mydtrow("voucher") Or Not tmpTaxPer = Val(mydtrow("igstp") + mydtrow("sgstp")) Or voucherCount = 0 Then
                                rowIndex += 1
                            End If
                            If voucherTotal <> mydtrow("voucher") Then
                                totalinvoiceValue += Val(mydtrow("pamount") & String.Empty)
                                myCount += 1
                                voucherCount += 1
                                myProgress.Report(voucherCount)
                            End If
                            myWorkSheet.Cells(5 + rowIndex, 1).Value = mydtrow("vcn") & String.Empty
                            myWorkSheet.Cells(5 + rowIndex, 2).Value = Format(mydtrow("pdate"), "dd-MMM-yyyy")
                            myWorkSheet.Cells(5 + rowIndex, 3).Value = Format(Val(mydtrow("pamount") & String.Empty), "0.00")
                            myWorkSheet.Cells(5 + rowIndex, 4).Value = mydtrow("paradd") & String.Empty
                            myWorkSheet.Cells(5 + rowIndex, 5).Value = ""
                            myWorkSheet.Cells(5 + rowIndex, 6).Value = IIf(mydtrow("igstp") > 0, Format(Val(mydtrow("igstp")), "0.00"), Format(Val(mydtrow("cgstp") + mydtrow("sgstp")), "0.00"))
                            ' The taxable value always adds for these rows, and cess is fixed at
                            ' 0.00.
                            myWorkSheet.Cells(5 + rowIndex, 7).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 7).Value & String.Empty) + Val(mydtrow("taxable")), "0.00")
                            myWorkSheet.Cells(5 + rowIndex, 8).Value = "0.00"
                            myWorkSheet.Cells(5 + rowIndex, 9).Value = ""
                            tmpTaxPer = Val(mydtrow("igstp") + mydtrow("sgstp"))
                            voucherTotal = mydtrow("voucher")
                        Next
                        myWorkSheet.Columns.AutoFit()
                    Catch ex As Exception
                    End Try
                    'B2CS 2023
                    Try
                        ' b2cs is built in memory first. Each MyB2BcsClass holds one
                        ' place-of-supply and rate group. The groups are written to the sheet only
                        ' after both tables have been read.
                        Dim myB2BCSLists As New List(Of MyB2BcsClass)
                        myWorkSheet = myWorkBook.Sheets("b2cs")
                        MyProgressName.Report("Generating B2CS")
                        ' The filter keeps unregistered type S sales with a tax code starting with
                        ' T that are either 100000 or less in any region, or more than 100000 with
                        ' salun LOCAL. This is the part not taken by b2cl. For example, a 90000
                        ' CENTRAL sale lands here.
                        myProgressMaxCount.Report(dtB2B.Select("type='S' AND (gstno='' or gstno is null) and ((cash+final+amtcard1+amtcard2+amtCheque)<=100000  or ((cash+final+amtcard1+amtcard2+amtCheque)>100000 and salun='LOCAL')) and substring(tax,1,1)='T'", "paradd").Count)
                        Dim tmpstr2(DGV.Rows.Count, 5) As String
                        voucherTotal = 0
                        tmpTaxPer = 0
                        voucherCount = 0
                        rowIndex = -1
                        ' This holds the trimmed place of supply of the previous row. It is paired
                        ' with tmpTaxPer to form the group key.
                        Dim myPleaceOfSupplyCurrent As String = String.Empty
                        Dim myB2BCsClass As New MyB2BcsClass

                        ' The rows are sorted by place, then IGST %, then SGST %. The grouping
                        ' test compares each row only with the one before it, so rows of the same
                        ' place and rate must be next to each other.
                        mydtRows = dtB2B.Select("type='S' AND (gstno='' or gstno is null) and ((cash+final+amtcard1+amtcard2+amtCheque)<=100000  or ((cash+final+amtcard1+amtcard2+amtCheque)>100000 and salun='LOCAL')) and substring(tax,1,1)='T'", "paradd,igstp,sgstp")
                        For Each mydtrow In mydtRows
                            ' A new group starts when the place or the rate key changes, or on the
                            ' first row. For example, sorted rows for place 27 at 18, 27 at 18 and
                            ' 29 at 18 give two groups.
                            If Not myPleaceOfSupplyCurrent = Trim(mydtrow("paradd") & String.Empty) Or Not tmpTaxPer = Val(mydtrow("igstp") + mydtrow("sgstp")) Or voucherCount = 0 Then
                                ' The finished group is added to the list only when one exists. On
                                ' the first row, voucherCount is still 0 and the empty starting
                                ' object is discarded.
                                If voucherCount <> 0 Then
                                    myB2BCSLists.Add(myB2BCsClass)
                                End If
                                myB2BCsClass = New MyB2BcsClass
                                voucherCount += 1
                            End If
                            myB2BCsClass.Type = "OE"
                            myB2BCsClass.PleaseOfSupply = mydtrow("paradd") & String.Empty
                            myB2BCsClass.TaxRate = ""
                            ' GstRate is overwritten on each row, and every row in a group shares
                            ' the rate key, so the last row's formatted rate stands. TaxableValue
                            ' and CessAmount build up, with flag "9" adding and any other flag
                            ' subtracting.
                            myB2BCsClass.GstRate = IIf(mydtrow("igstp") > 0, Format(Val(mydtrow("igstp")), "0.00"), Format(Val(mydtrow("cgstp") + mydtrow("sgstp")), "0.00"))
                            If mydtrow("flag") = "9" Then
                                myB2BCsClass.TaxableValue += Val(mydtrow("taxable"))
                                myB2BCsClass.CessAmount += Val(mydtrow("cess") + mydtrow("adcess"))
                            Else
                                myB2BCsClass.TaxableValue -= Val(mydtrow("taxable"))
                                myB2BCsClass.CessAmount -= Val(mydtrow("cess") + mydtrow("adcess"))
                            End If
                            myB2BCsClass.Ecomtin = ""
                            myPleaceOfSupplyCurrent = Trim(mydtrow("paradd") & String.Empty)
                            tmpTaxPer = Val(mydtrow("igstp") + mydtrow("sgstp"))
                        Next
                        ' The last open group is added after the loop. The guard keeps an empty
                        ' table from adding the blank starting object.
                        If voucherCount > 0 Then myB2BCSLists.Add(myB2BCsClass)

                        ' voucherCount = 0 makes the next loop create a new object on its first
                        ' row without adding the one already stored, so the last sales group is
                        ' not listed twice.
                        myPleaceOfSupplyCurrent = String.Empty
                        tmpTaxPer = 0
                        voucherCount = 0
                        myProgressMaxCount.Report(dtB2BAcc.Select("(gstno='' or gstno is null) and ((taxable+igstamo+cgstamo+sgstamo)<=100000 OR ((taxable+igstamo+cgstamo+sgstamo)>100000 and etype='LOCAL')) and substring(tax,1,1)='T'", "paradd").Count)
                        ' This select is sorted by place of supply only. Rows with the same place
                        ' but different rates can alternate, and each change of rate then starts a
                        ' separate group.
                        mydtRows = dtB2BAcc.Select("(gstno='' or gstno is null) and ((taxable+igstamo+cgstamo+sgstamo)<=100000 OR ((taxable+igstamo+cgstamo+sgstamo)>100000 and etype='LOCAL')) and substring(tax,1,1)='T'", "paradd")
                        For Each mydtrow In mydtRows
                            If Not myPleaceOfSupplyCurrent = Trim(mydtrow("paradd") & String.Empty) Or Not tmpTaxPer = Val(mydtrow("igstp") + mydtrow("sgstp")) Or voucherCount = 0 Then
                                If voucherCount <> 0 Then
                                    myB2BCSLists.Add(myB2BCsClass)
                                End If
                                myB2BCsClass = New MyB2BcsClass
                                voucherCount += 1
                            End If
                            myB2BCsClass.Type = "OE"
                            myB2BCsClass.PleaseOfSupply = mydtrow("paradd") & String.Empty
                            myB2BCsClass.TaxRate = ""
                            myB2BCsClass.GstRate = IIf(mydtrow("igstp") > 0, Format(Val(mydtrow("igstp")), "0.00"), Format(Val(mydtrow("cgstp") + mydtrow("sgstp")), "0.00"))
                            ' Rows from this table always add to TaxableValue, and they add
                            ' nothing to CessAmount.
                            myB2BCsClass.TaxableValue += Val(mydtrow("taxable"))
                            myB2BCsClass.CessAmount += 0
                            myB2BCsClass.Ecomtin = ""
                            myPleaceOfSupplyCurrent = Trim(mydtrow("paradd") & String.Empty)
                            tmpTaxPer = Val(mydtrow("igstp") + mydtrow("sgstp"))
                        Next
                        If voucherCount > 0 Then myB2BCSLists.Add(myB2BCsClass)
                        ' One sheet row is written per collected group, in list order: every sales
                        ' group first, then every group from the second table. rowIndex is still
                        ' -1 here, so the first group goes to row 5.
                        For Each mybtb2cl In myB2BCSLists
                            rowIndex += 1
                            myWorkSheet.Cells(5 + rowIndex, 1).Value = mybtb2cl.Type
                            myWorkSheet.Cells(5 + rowIndex, 2).Value = mybtb2cl.PleaseOfSupply
                            myWorkSheet.Cells(5 + rowIndex, 3).Value = mybtb2cl.TaxRate
                            myWorkSheet.Cells(5 + rowIndex, 4).Value = Format(mybtb2cl.GstRate, "0.00")
                            myWorkSheet.Cells(5 + rowIndex, 5).Value = Format(mybtb2cl.TaxableValue, "0.00")
                            myWorkSheet.Cells(5 + rowIndex, 6).Value = Format(mybtb2cl.CessAmount, "0.00")
                            myWorkSheet.Cells(5 + rowIndex, 7).Value = ""
                        Next
                        myWorkSheet.Columns.AutoFit()
                    Catch ex As Exception
                    End Try
                    Try
                        ' cdnr lists notes issued to registered parties. It reads sales-side
                        ' return rows from dtB2B and then the rows of dtCDNRs that have a GSTIN.
                        myWorkSheet = myWorkBook.Sheets("cdnr")
                        MyProgressName.Report("Generating CDNR")
                        ' Types R, W, DS and CS with a non-empty GSTIN and a tax code starting
                        ' with T are taken here. Grouping by voucher and rate works as in b2b.
                        myProgressMaxCount.Report(dtB2B.Select("(type='R' OR type='W' OR type='DS' OR type='CS') AND (gstno<>'') and substring(tax,1,1)='T'", "vcn").Count)
                        Dim tmpstr2(DGV.Rows.Count, 2) As String
                        voucherTotal = 0
                        tmpTaxPer = 0
                        voucherCount = 0
                        rowIndex = -1
                        mydtRows = dtB2B.Select("(type='R' OR type='W' OR type='DS' OR type='CS') AND (gstno<>'') and substring(tax,1,1)='T'", "vcn")
                        For Each mydtrow In mydtRows
                            If voucherTotal <> mydtrow("voucher") Or Not tmpTaxPer = Val(mydtrow("igstp") + mydtrow("sgstp")) Or voucherCount = 0 Then
                                rowIndex += 1
                            End If
                            If voucherTotal <> mydtrow("voucher") Then
                                ' On a voucher's first line, flag "5" adds the invoice value to
                                ' totalinvoiceValue and any other flag subtracts it.
                                If mydtrow("flag") = "5" Then
                                    totalinvoiceValue += Val((Val(mydtrow("cash") & String.Empty) + Val(mydtrow("final") & String.Empty) + Val(mydtrow("amtCard1") & String.Empty) + Val(mydtrow("amtCard2") & String.Empty) + Val(mydtrow("amtCheque") & String.Empty)))
                                Else
                                    totalinvoiceValue -= Val((Val(mydtrow("cash") & String.Empty) + Val(mydtrow("final") & String.Empty) + Val(mydtrow("amtCard1") & String.Empty) + Val(mydtrow("amtCard2") & String.Empty) + Val(mydtrow("amtCheque") & String.Empty)))
                                End If
                                myCount += 1
                                voucherCount += 1
                                myProgress.Report(voucherCount)
                            End If
                            myWorkSheet.Cells(5 + rowIndex, 1).Value = mydtrow("gstno") & String.Empty
                            myWorkSheet.Cells(5 + rowIndex, 2).Value = mydtrow("lname") & String.Empty
                            myWorkSheet.Cells(5 + rowIndex, 3).Value = mydtrow("vcn") & String.Empty
                            myWorkSheet.Cells(5 + rowIndex, 4).Value = Format(mydtrow("date"), "dd-MMM-yyyy")
                            ' Column 5 holds the note type: DS rows are marked D and every other
                            ' type in the filter is marked C.
                            If mydtrow("type") = "DS" Then
                                myWorkSheet.Cells(5 + rowIndex, 5).Value = "D"
                            Else
                                myWorkSheet.Cells(5 + rowIndex, 5).Value = "C"
                            End If
                            myWorkSheet.Cells(5 + rowIndex, 6).Value = mydtrow("paradd")
                            myWorkSheet.Cells(5 + rowIndex, 7).Value = "N"
                            myWorkSheet.Cells(5 + rowIndex, 8).Value = "Regular B2B"
                            myWorkSheet.Cells(5 + rowIndex, 9).Value = Format((Val(mydtrow("cash") & String.Empty) + Val(mydtrow("final") & String.Empty) + Val(mydtrow("amtCard1") & String.Empty) + Val(mydtrow("amtCard2") & String.Empty) + Val(mydtrow("amtCheque") & String.Empty)), "0.00")
                            myWorkSheet.Cells(5 + rowIndex, 10).Value = ""
                            myWorkSheet.Cells(5 + rowIndex, 11).Value = IIf(mydtrow("igstp") > 0, Format(Val(mydtrow("igstp")), "0.00"), Format(Val(mydtrow("cgstp") + mydtrow("sgstp")), "0.00"))
                            ' Here flag "5", not "9", is the adding case for taxable value and
                            ' cess. Every other flag subtracts, so a credit line usually leaves a
                            ' negative total in the cell.
                            If mydtrow("flag") = "5" Then
                                myWorkSheet.Cells(5 + rowIndex, 12).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 12).Value & String.Empty) + Val(mydtrow("taxable")), "0.00")
                                myWorkSheet.Cells(5 + rowIndex, 13).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 13).Value & String.Empty) + Val(mydtrow("cess") + mydtrow("adcess")), "0.00")
                            Else
                                myWorkSheet.Cells(5 + rowIndex, 12).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 12).Value & String.Empty) - Val(mydtrow("taxable")), "0.00")
                                myWorkSheet.Cells(5 + rowIndex, 13).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 13).Value & String.Empty) - Val(mydtrow("cess") + mydtrow("adcess")), "0.00")
                            End If
                            tmpTaxPer = Val(mydtrow("igstp") + mydtrow("sgstp"))
                            voucherTotal = mydtrow("voucher")
                        Next
                        voucherTotal = 0
                        tmpTaxPer = 0
                        voucherCount = 0
                        myProgressMaxCount.Report(dtCDNRs.Select("(gstno<>'')", "").Count)
                        ' dtCDNRs rows with a GSTIN are read in table order. Their note type and
                        ' sign come from mybook rather than flag.
                        mydtRows = dtCDNRs.Select("(gstno<>'')", "")
                        For Each mydtrow In mydtRows
                            If voucherTotal <> mydtrow("voucher") Or Not tmpTaxPer = Val(mydtrow("igstp") + mydtrow("sgstp")) Or voucherCount = 0 Then
                                rowIndex += 1
                            End If
                            If voucherTotal <> mydtrow("voucher") Then
                                ' A mybook value of "DS" adds pamount to the running invoice total
                                ' and any other value subtracts it. The same test sets column 5
                                ' and the sign of the taxable value below.
                                If mydtrow("mybook") = "DS" Then
                                    totalinvoiceValue += Val(mydtrow("pamount") & String.Empty)
                                Else
                                    totalinvoiceValue -= Val(mydtrow("pamount") & String.Empty)
                                End If
                                myCount += 1
                                voucherCount += 1
                                myProgress.Report(voucherCount)
                            End If
                            myWorkSheet.Cells(5 + rowIndex, 1).Value = mydtrow("gstno") & String.Empty
                            myWorkSheet.Cells(5 + rowIndex, 2).Value = mydtrow("lname") & String.Empty
                            myWorkSheet.Cells(5 + rowIndex, 3).Value = mydtrow("vcn") & String.Empty
                            myWorkSheet.Cells(5 + rowIndex, 4).Value = Format(mydtrow("pdate"), "dd-MMM-yyyy")
                            myWorkSheet.Cells(5 + rowIndex, 6).Value = mydtrow("paradd")
                            myWorkSheet.Cells(5 + rowIndex, 7).Value = "N"
                            myWorkSheet.Cells(5 + rowIndex, 8).Value = "Regular B2B"
                            ' The note value is formatted with the form's currencyFormat string
                            ' here, not "0.00" as in the first loop.
                            myWorkSheet.Cells(5 + rowIndex, 9).Value = Format(Val(mydtrow("pamount") & String.Empty), currencyFormat)
                            myWorkSheet.Cells(5 + rowIndex, 10).Value = ""
                            myWorkSheet.Cells(5 + rowIndex, 11).Value = IIf(mydtrow("igstp") > 0, Format(Val(mydtrow("igstp")), "0.00"), Format(Val(mydtrow("cgstp") + mydtrow("sgstp")), "0.00"))
                            ' Cess is fixed at 0.00 for these rows in both branches.
                            If mydtrow("mybook") = "DS" Then
                                myWorkSheet.Cells(5 + rowIndex, 5).Value = "D"
                                myWorkSheet.Cells(5 + rowIndex, 12).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 12).Value & String.Empty) + Val(mydtrow("taxable")), "0.00")
                                myWorkSheet.Cells(5 + rowIndex, 13).Value = "0.00"
                            Else
                                myWorkSheet.Cells(5 + rowIndex, 5).Value = "C"
                                myWorkSheet.Cells(5 + rowIndex, 12).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 12).Value & String.Empty) - Val(mydtrow("taxable")), "0.00")
                                myWorkSheet.Cells(5 + rowIndex, 13).Value = "0.00"
                            End If

                            tmpTaxPer = Val(mydtrow("igstp") + mydtrow("sgstp"))
                            voucherTotal = mydtrow("voucher")
                        Next
                        myWorkSheet.Columns.AutoFit()
                    Catch ex As Exception
                    End Try
                    Try
                        ' cdnur is the unregistered counterpart of cdnr. It takes types R and W
                        ' only, with no GSTIN, from dtB2B, then the dtCDNRs rows without a GSTIN.
                        myWorkSheet = myWorkBook.Sheets("cdnur")
                        MyProgressName.Report("Generating CDNUR")
                        myProgressMaxCount.Report(dtB2B.Select("(type='R' OR type='W') AND (gstno='' or gstno is null) and substring(tax,1,1)='T'", "vcn").Count)
                        Dim tmpstr2(DGV.Rows.Count, 2) As String
                        voucherTotal = 0
                        tmpTaxPer = 0
                        voucherCount = 0
                        rowIndex = -1
                        mydtRows = dtB2B.Select("(type='R' OR type='W') AND (gstno='' or gstno is null) and substring(tax,1,1)='T'", "vcn")
                        For Each mydtrow In mydtRows
                            If voucherTotal <> mydtrow("voucher") Or Not tmpTaxPer = Val(mydtrow("igstp") + mydtrow("sgstp")) Or voucherCount = 0 Then
                                rowIndex += 1
                            End If
                            ' Unlike the other sections, this one leaves totalinvoiceValue
                            ' untouched. Only myCount and the progress counter move on a new
                            ' voucher.
                            If voucherTotal <> mydtrow("voucher") Then
                                myCount += 1
                                voucherCount += 1
                                myProgress.Report(voucherCount)
                            End If
                            myWorkSheet.Cells(5 + rowIndex, 1).Value = mydtrow("gstno") & String.Empty
                            myWorkSheet.Cells(5 + rowIndex, 2).Value = mydtrow("vcn") & String.Empty
                            myWorkSheet.Cells(5 + rowIndex, 3).Value = Format(mydtrow("date"), "dd-MMM-yyyy")
                            ' Every dtB2B row on this sheet is marked C, since only types R and W
                            ' pass the filter.
                            myWorkSheet.Cells(5 + rowIndex, 4).Value = "C"
                            myWorkSheet.Cells(5 + rowIndex, 5).Value = mydtrow("paradd")
                            myWorkSheet.Cells(5 + rowIndex, 6).Value = Format((Val(mydtrow("cash") & String.Empty) + Val(mydtrow("final") & String.Empty) + Val(mydtrow("amtCard1") & String.Empty) + Val(mydtrow("amtCard2") & String.Empty) + Val(mydtrow("amtCheque") & String.Empty)), currencyFormat)
                            myWorkSheet.Cells(5 + rowIndex, 7).Value = ""
                            myWorkSheet.Cells(5 + rowIndex, 8).Value = IIf(mydtrow("igstp") > 0, Format(Val(mydtrow("igstp")), "0.00"), Format(Val(mydtrow("cgstp") + mydtrow("sgstp")), "0.00"))
                            ' flag "5" adds and any other flag subtracts, as in cdnr.
                            If mydtrow("flag") = "5" Then
                                myWorkSheet.Cells(5 + rowIndex, 9).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 9).Value & String.Empty) + Val(mydtrow("taxable")), "0.00")
                                myWorkSheet.Cells(5 + rowIndex, 10).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 10).Value & String.Empty) + Val(mydtrow("cess") + mydtrow("adcess")), "0.00")
                            Else
                                myWorkSheet.Cells(5 + rowIndex, 9).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 9).Value & String.Empty) - Val(mydtrow("taxable")), "0.00")
                                myWorkSheet.Cells(5 + rowIndex, 10).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 10).Value & String.Empty) - Val(mydtrow("cess") + mydtrow("adcess")), "0.00")
                            End If
                            tmpTaxPer = Val(mydtrow("igstp") + mydtrow("sgstp"))
                            voucherTotal = mydtrow("voucher")
                        Next
                        voucherTotal = 0
                        tmpTaxPer = 0
                        voucherCount = 0
                        myProgressMaxCount.Report(dtCDNRs.Select("(gstno='' or gstno is null)", "").Count)
                        ' Null or empty GSTIN rows from dtCDNRs are added under the dtB2B rows on
                        ' the same sheet, because rowIndex is not reset.
                        mydtRows = dtCDNRs.Select("(gstno='' or gstno is null)", "")
                        For Each mydtrow In mydtRows
                            If voucherTotal <> mydtrow("voucher") Or Not tmpTaxPer = Val(mydtrow("igstp") + mydtrow("sgstp")) Or voucherCount = 0 Then
                                rowIndex += 1
                            End If
                            If voucherTotal <> mydtrow("voucher") Then
                                myCount += 1
                                voucherCount += 1
                                myProgress.Report(voucherCount)
                            End If
                            myWorkSheet.Cells(5 + rowIndex, 1).Value = mydtrow("gstno") & String.Empty
                            myWorkSheet.Cells(5 + rowIndex, 2).Value = mydtrow("vcn") & String.Empty
                            myWorkSheet.Cells(5 + rowIndex, 3).Value = Format(mydtrow("pdate"), "dd-MMM-yyyy")
                            ' Column 4 is set below from mybook: D for "DS", C for anything else.
                            myWorkSheet.Cells(5 + rowIndex, 5).Value = mydtrow("paradd")
                            myWorkSheet.Cells(5 + rowIndex, 6).Value = Format(Val(mydtrow("pamount") & String.Empty), currencyFormat)
                            myWorkSheet.Cells(5 + rowIndex, 7).Value = String.Empty
                            myWorkSheet.Cells(5 + rowIndex, 8).Value = IIf(mydtrow("igstp") > 0, Format(Val(mydtrow("igstp")), "0.00"), Format(Val(mydtrow("cgstp") + mydtrow("sgstp")), "0.00"))
                            If mydtrow("mybook") = "DS" Then
                                myWorkSheet.Cells(5 + rowIndex, 4).Value = "D"
                                myWorkSheet.Cells(5 + rowIndex, 9).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 9).Value & String.Empty) + Val(mydtrow("taxable")), "0.00")
                                myWorkSheet.Cells(5 + rowIndex, 10).Value = "0.00"
                            Else
                                myWorkSheet.Cells(5 + rowIndex, 4).Value = "C"
                                myWorkSheet.Cells(5 + rowIndex, 9).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 9).Value & String.Empty) - Val(mydtrow("taxable")), "0.00")
                                myWorkSheet.Cells(5 + rowIndex, 10).Value = "0.00"
                            End If
                            tmpTaxPer = Val(mydtrow("igstp") + mydtrow("sgstp"))
                            voucherTotal = mydtrow("voucher")
                        Next
                        myWorkSheet.Columns.AutoFit()
                    Catch ex As Exception
                    End Try
                    Try
                        ' exemp reduces the exempt rows to four totals instead of one row per
                        ' voucher. The totals split registered and unregistered buyers, each by
                        ' LOCAL or CENTRAL.
                        myWorkSheet = myWorkBook.Sheets("exemp")
                        MyProgressName.Report("Generating Exempted")
                        ' The tax code must start with E here, the counterpart of the T filter
                        ' used by the taxable sheets. Types S, R and W are all included and are
                        ' told apart by the flag sign.
                        myProgressMaxCount.Report(dtB2B.Select("(type='S' or type='R' OR type='W') and substring(tax,1,1)='E'", "vcn").Count)
                        Dim tmpstr2(DGV.Rows.Count, 2) As String
                        ' These four running sums are the only output of this step. The registered
                        ' totals use the Taxable names and the unregistered ones use the Exemp
                        ' names.
                        Dim ntLocalTaxable As Double = 0
                        Dim ntCentralTaxable As Double = 0
                        Dim ntLocalExemp As Double = 0
                        Dim ntCentralExemp As Double = 0
                        Dim myCount2 As Integer = 0
                        mydtRows = dtB2B.Select("(type='S' or type='R' OR type='W') and substring(tax,1,1)='E'", "vcn")
                        For Each mydtrow In mydtRows
                            ' A row is bucketed by its trimmed salun and by whether its trimmed
                            ' GSTIN has any characters. A row whose salun is neither LOCAL nor
                            ' CENTRAL matches no branch and adds nothing. flag "9" adds and any
                            ' other flag subtracts.
                            If Trim(mydtrow("salun") & String.Empty) = "LOCAL" And Trim(mydtrow("gstno") & String.Empty).Length > 0 Then
                                If mydtrow("flag") = "9" Then
                                    ntLocalTaxable += Val(mydtrow("taxable"))
                                Else
                                    ntLocalTaxable -= Val(mydtrow("taxable"))
                                End If
                            ElseIf Trim(mydtrow("salun") & String.Empty) = "CENTRAL" And Trim(mydtrow("gstno") & String.Empty).Length > 0 Then
                                If mydtrow("flag") = "9" Then
                                    ntCentralTaxable += Val(mydtrow("taxable"))
                                Else
                                    ntCentralTaxable -= Val(mydtrow("taxable"))
                                End If
                            ElseIf Trim(mydtrow("salun") & String.Empty) = "LOCAL" And Trim(mydtrow("gstno") & String.Empty).Length = 0 Then
                                If mydtrow("flag") = "9" Then
                                    ntLocalExemp += Val(mydtrow("taxable"))
                                Else
                                    ntLocalExemp -= Val(mydtrow("taxable"))
                                End If
                            ElseIf Trim(mydtrow("salun") & String.Empty) = "CENTRAL" And Trim(mydtrow("gstno") & String.Empty).Length = 0 Then
                                If mydtrow("flag") = "9" Then
                                    ntCentralExemp += Val(mydtrow("taxable"))
                                Else
                                    ntCentralExemp -= Val(mydtrow("taxable"))
                                End If
                            End If
                            ' The count is reported before it is incremented, so the first report
                            ' is 0 and the last is one less than the number of rows.
                            myProgress.Report(myCount2)
                            myCount2 += 1
                        Next

                        myCount2 = 0
                        myProgressMaxCount.Report(dtEXMP.Rows.Count)
                        ' Every row of dtEXMP is used with no filter. The bucket comes from etype
                        ' instead of salun.
                        For Each mydtrow As DataRow In dtEXMP.Rows
                            If Trim(mydtrow("etype") & String.Empty) = "LOCAL" And Trim(mydtrow("gstno") & String.Empty).Length > 0 Then
                                ' mybook "O" or "DS" adds the taxable value and every other mybook
                                ' subtracts it.
                                If mydtrow("mybook") = "O" Or mydtrow("mybook") = "DS" Then
                                    ntLocalTaxable += Val(mydtrow("taxable"))
                                Else
                                    ntLocalTaxable -= Val(mydtrow("taxable"))
                                End If
                            ElseIf Trim(mydtrow("etype") & String.Empty) = "CENTRAL" And Trim(mydtrow("gstno") & String.Empty).Length > 0 Then
                                If mydtrow("mybook") = "O" Or mydtrow("mybook") = "DS" Then
                                    ntCentralTaxable += Val(mydtrow("taxable"))
                                Else
                                    ntCentralTaxable -= Val(mydtrow("taxable"))
                                End If
                            ElseIf Trim(mydtrow("etype") & String.Empty) = "LOCAL" And Trim(mydtrow("gstno") & String.Empty).Length = 0 Then
                                If mydtrow("mybook") = "O" Or mydtrow("mybook") = "DS" Then
                                    ntLocalExemp += Val(mydtrow("taxable"))
                                Else
                                    ntLocalExemp -= Val(mydtrow("taxable"))
                                End If
                            ElseIf Trim(mydtrow("etype") & String.Empty) = "CENTRAL" And Trim(mydtrow("gstno") & String.Empty).Length = 0 Then
                                If mydtrow("mybook") = "O" Or mydtrow("mybook") = "DS" Then
                                    ntCentralExemp += Val(mydtrow("taxable"))
                                Else
                                    ntCentralExemp -= Val(mydtrow("taxable"))
                                End If
                            End If
                            myProgress.Report(myCount2)
                            myCount2 += 1
                        Next
                        ' The fixed layout is: row 5 holds registered CENTRAL, row 6 registered
                        ' LOCAL, row 7 unregistered CENTRAL and row 8 unregistered LOCAL. Each is
                        ' rounded to two decimals in column 3, with columns 2 and 4 set to 0.00.
                        myWorkSheet.Cells(5, 2).Value = "0.00"
                        myWorkSheet.Cells(5, 3).Value = Math.Round(ntCentralTaxable, 2)
                        myWorkSheet.Cells(5, 4).Value = "0.00"
                        myWorkSheet.Cells(6, 2).Value = "0.00"
                        myWorkSheet.Cells(6, 3).Value = Math.Round(ntLocalTaxable, 2)
                        myWorkSheet.Cells(6, 4).Value = "0.00"
                        myWorkSheet.Cells(7, 2).Value = "0.00"
                        myWorkSheet.Cells(7, 3).Value = Math.Round(ntCentralExemp, 2)
                        myWorkSheet.Cells(7, 4).Value = "0.00"
                        myWorkSheet.Cells(8, 2).Value = "0.00"
                        myWorkSheet.Cells(8, 3).Value = Math.Round(ntLocalExemp, 2)
                        myWorkSheet.Cells(8, 4).Value = "0.00"
                        myWorkSheet.Columns.AutoFit()
                    Catch ex As Exception
                    End Try

                    Dim mygroup As String
                    'HSN TABLE
                    Try
                        ' The HSN summary for registered buyers is grouped by code, description,
                        ' unit and rate. The dtHsn rows come first, and the dtHsnA rows are
                        ' appended after them.
                        myWorkSheet = myWorkBook.Sheets("hsn(b2b)")
                        MyProgressName.Report("Generating HSN")
                        myProgressMaxCount.Report(dtHsn.Rows.Count)
                        Dim tmpstr2(DGV.Rows.Count, 9) As String
                        mygroup = String.Empty
                        rowIndex = -1
                        ' The sort order matches the group key, so rows with equal keys are next
                        ' to each other and build up into one sheet row.
                        mydtRows = dtHsn.Select("gstno<>''", "code,details,unit,gst")
                        For Each mydtrow In mydtRows
                            ' The group key joins code, details, trimmed unit and the numeric gst
                            ' value. For example, code 1001 with unit KGS at 5 and at 12 gives two
                            ' sheet rows.
                            If Not mygroup = mydtrow("code") & mydtrow("details") & Trim(mydtrow("unit") & String.Empty) & Val(mydtrow("gst")) Or voucherCount = 0 Then
                                rowIndex += 1
                                voucherCount += 1
                                myProgress.Report(voucherCount)
                            End If
                            ' Commas are removed from the code and description before they are
                            ' written.
                            myWorkSheet.Cells(5 + rowIndex, 1).Value = Replace(mydtrow("code") & String.Empty, ",", "")
                            myWorkSheet.Cells(5 + rowIndex, 2).Value = Replace(mydtrow("details") & String.Empty, ",", "")
                            myWorkSheet.Cells(5 + rowIndex, 3).Value = mydtrow("unit") & String.Empty
                            If mydtrow("flag") = "9" Then
                                myWorkSheet.Cells(5 + rowIndex, 4).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 4).Value & String.Empty) + Val(mydtrow("qty")), "0.00")
                                ' Column 5 builds up the total value as taxable plus IGST, CGST
                                ' and SGST amounts. For example, a line of 1000 with 90 CGST and
                                ' 90 SGST adds 1180.00.
                                myWorkSheet.Cells(5 + rowIndex, 5).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 5).Value & String.Empty) + (Val(mydtrow("taxable")) + Val(mydtrow("igstamo")) + Val(mydtrow("cgstamo")) + Val(mydtrow("sgstamo"))), "0.00")
                                ' The rate is rewritten on every line rather than summed. It is
                                ' IGST % when the line has an IGST amount, otherwise SGST % + CGST
                                ' %.
                                myWorkSheet.Cells(5 + rowIndex, 6).Value = Format(IIf(Val(mydtrow("igstamo")) > 0, Val(mydtrow("igstp")), Val(mydtrow("sgstp")) + Val(mydtrow("cgstp"))), "0.00")
                                ' Columns 7 to 11 build up taxable value, IGST, CGST, SGST and
                                ' cess + additional cess. The Else branch below subtracts the same
                                ' amounts for any flag other than "9".
                                myWorkSheet.Cells(5 + rowIndex, 7).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 7).Value & String.Empty) + Val(mydtrow("taxable")), "0.00")
                                myWorkSheet.Cells(5 + rowIndex, 8).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 8).Value & String.Empty) + Val(mydtrow("igstamo")), "0.00")
                                myWorkSheet.Cells(5 + rowIndex, 9).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 9).Value & String.Empty) + Val(mydtrow("cgstamo")), "0.00")
                                myWorkSheet.Cells(5 + rowIndex, 10).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 10).Value & String.Empty) + Val(mydtrow("sgstamo")), "0.00")
                                myWorkSheet.Cells(5 + rowIndex, 11).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 11).Value & String.Empty) + Val(mydtrow("cess") + mydtrow("adcess")), "0.00")
                            Else
                                myWorkSheet.Cells(5 + rowIndex, 4).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 4).Value & String.Empty) - Val(mydtrow("qty")), "0.00")
                                myWorkSheet.Cells(5 + rowIndex, 5).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 5).Value & String.Empty) - (Val(mydtrow("taxable")) + Val(mydtrow("igstamo")) + Val(mydtrow("cgstamo")) + Val(mydtrow("sgstamo"))), "0.00")
                                myWorkSheet.Cells(5 + rowIndex, 6).Value = Format(IIf(Val(mydtrow("igstamo")) > 0, Val(mydtrow("igstp")), Val(mydtrow("sgstp")) + Val(mydtrow("cgstp"))), "0.00")
                                myWorkSheet.Cells(5 + rowIndex, 7).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 7).Value & String.Empty) - Val(mydtrow("taxable")), "0.00")
                                myWorkSheet.Cells(5 + rowIndex, 8).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 8).Value & String.Empty) - Val(mydtrow("igstamo")), "0.00")
                                myWorkSheet.Cells(5 + rowIndex, 9).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 9).Value & String.Empty) - Val(mydtrow("cgstamo")), "0.00")
                                myWorkSheet.Cells(5 + rowIndex, 10).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 10).Value & String.Empty) - Val(mydtrow("sgstamo")), "0.00")
                                myWorkSheet.Cells(5 + rowIndex, 11).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 11).Value & String.Empty) - Val(mydtrow("cess") + mydtrow("adcess")), "0.00")
                            End If
                            ' The stored key uses the trimmed code, while the comparison above
                            ' uses the code as stored. Both are the same when codes have no
                            ' surrounding spaces.
                            mygroup = Trim(mydtrow("code") & String.Empty) & mydtrow("details") & Trim(mydtrow("unit") & String.Empty) & Val(mydtrow("gst"))
                        Next
                        mygroup = String.Empty
                        voucherCount = 0
                        ' dtHsnA is read in table order and grouped by code and details only. Unit
                        ' and rate play no part in the key.
                        For Each mydtrow As DataRow In dtHsnA.Rows
                            If Not mygroup = mydtrow("code") & mydtrow("details") Or voucherCount = 0 Then
                                rowIndex += 1
                                voucherCount += 1
                                myProgress.Report(voucherCount)
                            End If

                            myWorkSheet.Cells(5 + rowIndex, 1).Value = Replace(mydtrow("code") & String.Empty, ",", "")
                            myWorkSheet.Cells(5 + rowIndex, 2).Value = Replace(mydtrow("details") & String.Empty, ",", "")
                            myWorkSheet.Cells(5 + rowIndex, 3).Value = mydtrow("unit") & String.Empty
                            ' mybook "O" or "DS" adds the quantities and amounts; any other value
                            ' subtracts them.
                            If mydtrow("mybook") = "O" Or mydtrow("mybook") = "DS" Then
                                myWorkSheet.Cells(5 + rowIndex, 4).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 4).Value & String.Empty) + Val(mydtrow("qty")), "0.00")
                                myWorkSheet.Cells(5 + rowIndex, 5).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 5).Value & String.Empty) + (Val(mydtrow("taxable")) + Val(mydtrow("igstamo")) + Val(mydtrow("cgstamo")) + Val(mydtrow("sgstamo"))), "0.00")
                                myWorkSheet.Cells(5 + rowIndex, 6).Value = Format(IIf(Val(mydtrow("igstamo")) > 0, Val(mydtrow("igstp")), Val(mydtrow("sgstp")) + Val(mydtrow("cgstp"))), "0.00")
                                myWorkSheet.Cells(5 + rowIndex, 7).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 7).Value & String.Empty) + Val(mydtrow("taxable")), "0.00")
                                myWorkSheet.Cells(5 + rowIndex, 8).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 8).Value & String.Empty) + Val(mydtrow("igstamo")), "0.00")
                                myWorkSheet.Cells(5 + rowIndex, 9).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 9).Value & String.Empty) + Val(mydtrow("cgstamo")), "0.00")
                                myWorkSheet.Cells(5 + rowIndex, 10).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 10).Value & String.Empty) + Val(mydtrow("sgstamo")), "0.00")
                                ' Cess is fixed at 0.00 for rows from this table.
                                myWorkSheet.Cells(5 + rowIndex, 11).Value = "0.00"
                            Else
                                myWorkSheet.Cells(5 + rowIndex, 4).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 4).Value & String.Empty) - Val(mydtrow("qty")), "0.00")
                                myWorkSheet.Cells(5 + rowIndex, 5).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 5).Value & String.Empty) - (Val(mydtrow("taxable")) + Val(mydtrow("igstamo")) + Val(mydtrow("cgstamo")) + Val(mydtrow("sgstamo"))), "0.00")
                                myWorkSheet.Cells(5 + rowIndex, 6).Value = Format(IIf(Val(mydtrow("igstamo")) > 0, Val(mydtrow("igstp")), Val(mydtrow("sgstp")) + Val(mydtrow("cgstp"))), "0.00")
                                myWorkSheet.Cells(5 + rowIndex, 7).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 7).Value & String.Empty) - Val(mydtrow("taxable")), "0.00")
                                myWorkSheet.Cells(5 + rowIndex, 8).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 8).Value & String.Empty) - Val(mydtrow("igstamo")), "0.00")
                                myWorkSheet.Cells(5 + rowIndex, 9).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 9).Value & String.Empty) - Val(mydtrow("cgstamo")), "0.00")
                                myWorkSheet.Cells(5 + rowIndex, 10).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 10).Value & String.Empty) - Val(mydtrow("sgstamo")), "0.00")
                                myWorkSheet.Cells(5 + rowIndex, 11).Value = "0.00"
                            End If
                            mygroup = Trim(mydtrow("code") & String.Empty) & mydtrow("details")
                        Next
                        myWorkSheet.Columns.AutoFit()
                    Catch ex As Exception
                        ' Unlike the earlier sheets, an error here is shown in a message box, and
                        ' the run then carries on to the next sheet.
                        MsgBox(ex.ToString)
                    End Try


                    'HSN TABLE
                    Dim myHsnCurrent As String
                    Try
                        ' The same HSN layout is used for unregistered buyers, built from the
                        ' dtHsn rows with an empty or null GSTIN. There is no second table on this
                        ' sheet.
                        myWorkSheet = myWorkBook.Sheets("hsn(b2c)")
                        MyProgressName.Report("Generating HSN")
                        myProgressMaxCount.Report(dtHsn.Rows.Count)
                        Dim tmpstr2(DGV.Rows.Count, 9) As String
                        myHsnCurrent = String.Empty
                        rowIndex = -1
                        ' Sorting by code, details, unit and gst keeps equal group keys next to
                        ' each other, as on the b2b HSN sheet.
                        mydtRows = dtHsn.Select("gstno='' or gstno is null", "code,details,unit,gst")
                        For Each mydtrow In mydtRows
                            If Not myHsnCurrent = mydtrow("code") & mydtrow("details") & Trim(mydtrow("unit") & String.Empty) & Val(mydtrow("gst")) Or voucherCount = 0 Then
                                rowIndex += 1
                                voucherCount += 1
                                myProgress.Report(voucherCount)
                            End If
                            myWorkSheet.Cells(5 + rowIndex, 1).Value = Replace(mydtrow("code") & String.Empty, ",", "")
                            myWorkSheet.Cells(5 + rowIndex, 2).Value = Replace(mydtrow("details") & String.Empty, ",", "")
                            myWorkSheet.Cells(5 + rowIndex, 3).Value = mydtrow("unit") & String.Empty
                            If mydtrow("flag") = "9" Then
                                myWorkSheet.Cells(5 + rowIndex, 4).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 4).Value & String.Empty) + Val(mydtrow("qty")), "0.00")
                                myWorkSheet.Cells(5 + rowIndex, 5).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 5).Value & String.Empty) + (Val(mydtrow("taxable")) + Val(mydtrow("igstamo")) + Val(mydtrow("cgstamo")) + Val(mydtrow("sgstamo"))), "0.00")
                                myWorkSheet.Cells(5 + rowIndex, 6).Value = Format(IIf(Val(mydtrow("igstamo")) > 0, Val(mydtrow("igstp")), Val(mydtrow("sgstp")) + Val(mydtrow("cgstp"))), "0.00")
                                myWorkSheet.Cells(5 + rowIndex, 7).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 7).Value & String.Empty) + Val(mydtrow("taxable")), "0.00")
                                myWorkSheet.Cells(5 + rowIndex, 8).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 8).Value & String.Empty) + Val(mydtrow("igstamo")), "0.00")
                                myWorkSheet.Cells(5 + rowIndex, 9).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 9).Value & String.Empty) + Val(mydtrow("cgstamo")), "0.00")
                                myWorkSheet.Cells(5 + rowIndex, 10).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 10).Value & String.Empty) + Val(mydtrow("sgstamo")), "0.00")
                                myWorkSheet.Cells(5 + rowIndex, 11).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 11).Value & String.Empty) + Val(mydtrow("cess") + mydtrow("adcess")), "0.00")
                            Else
                                myWorkSheet.Cells(5 + rowIndex, 4).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 4).Value & String.Empty) - Val(mydtrow("qty")), "0.00")
                                myWorkSheet.Cells(5 + rowIndex, 5).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 5).Value & String.Empty) - (Val(mydtrow("taxable")) + Val(mydtrow("igstamo")) + Val(mydtrow("cgstamo")) + Val(mydtrow("sgstamo"))), "0.00")
                                myWorkSheet.Cells(5 + rowIndex, 6).Value = Format(IIf(Val(mydtrow("igstamo")) > 0, Val(mydtrow("igstp")), Val(mydtrow("sgstp")) + Val(mydtrow("cgstp"))), "0.00")
                                myWorkSheet.Cells(5 + rowIndex, 7).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 7).Value & String.Empty) - Val(mydtrow("taxable")), "0.00")
                                myWorkSheet.Cells(5 + rowIndex, 8).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 8).Value & String.Empty) - Val(mydtrow("igstamo")), "0.00")
                                myWorkSheet.Cells(5 + rowIndex, 9).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 9).Value & String.Empty) - Val(mydtrow("cgstamo")), "0.00")
                                myWorkSheet.Cells(5 + rowIndex, 10).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 10).Value & String.Empty) - Val(mydtrow("sgstamo")), "0.00")
                                myWorkSheet.Cells(5 + rowIndex, 11).Value = Format(Val(myWorkSheet.Cells(5 + rowIndex, 11).Value & String.Empty) - Val(mydtrow("cess") + mydtrow("adcess")), "0.00")
                            End If
                            myHsnCurrent = Trim(mydtrow("code") & String.Empty) & mydtrow("details") & Trim(mydtrow("unit") & String.Empty) & Val(mydtrow("gst"))
                        Next
                        ' The counters are cleared here, so the docs step starts from a clean
                        ' state.
                        myHsnCurrent = String.Empty
                        rowIndex = -1
                        voucherCount = 0
                        myWorkSheet.Columns.AutoFit()
                    Catch ex As Exception
                        MsgBox(ex.ToString)
                    End Try

                    Try
                        ' docs lists document number ranges. Sales invoices are listed first, then
                        ' credit-side documents. Each unbroken run of numbers becomes one row with
                        ' its first number, last number, document count and cancelled count.
                        myWorkSheet = myWorkBook.Sheets("docs")
                        MyProgressName.Report("Generating Documents")
                        myProgressMaxCount.Report(dtDocs.Rows.Count)
                        Dim tmpstr2(DGV.Rows.Count, 2) As String
                        'STARTING SERIAL NUMBER
                        rowIndex = -1
                        Dim myVoucherRegular As String = String.Empty
                        Dim myVoucherRegularCount As Double = 0
                        Dim myVoucherRegularTotal As Double = 0
                        ' Sorting by vcn is what makes number runs detectable, since each vcn is
                        ' compared with the one just before it. The square brackets let the column
                        ' name type be used in the filter expression.
                        mydtRows = dtDocs.Select("[type]='S'", "vcn")
                        voucherCount = 0
                        For Each mydtrow In mydtRows
                            'ISSUE FROM
                            myVoucherRegularTotal += 1
                            ' Cancelled documents are those with canc = "Y". They are counted
                            ' inside the current run along with the total.
                            If mydtrow("canc") = "Y" Then myVoucherRegularCount += 1
                            'MIN VOCHER NUMBER
                            If voucherCount = 0 Then
                                rowIndex += 1
                                myWorkSheet.Cells(5 + rowIndex, 1).Value = "Invoices for outward supply"
                                ' The first row opens a run: the label and the first number are
                                ' written now, and the closing columns are filled later.
                                myWorkSheet.Cells(5 + rowIndex, 2).Value = mydtrow("vcn")
                                myWorkSheet.Cells(5 + rowIndex, 3).Value = ""
                                myWorkSheet.Cells(5 + rowIndex, 4).Value = String.Empty
                                myWorkSheet.Cells(5 + rowIndex, 5).Value = String.Empty
                                voucherCount += 1
                            ElseIf Not transactionmodule.Get_NextAlfaNumericValue(myVoucherRegular) = mydtrow("vcn") Then
                                'MAX VOCHER NUMBER
                                myWorkSheet.Cells(5 + rowIndex, 3).Value = myVoucherRegular
                                ' This is reached when the current vcn differs from the value
                                ' Get_NextAlfaNumericValue gives for the previous vcn, which
                                ' breaks the run. Both counters already include the current row,
                                ' so one is taken off. For example, if the helper gives S2 for S1
                                ' and so on, S1, S2, S3, S7 close a run S1 to S3 with count 3 and
                                ' open S7.
                                myWorkSheet.Cells(5 + rowIndex, 4).Value = myVoucherRegularTotal - 1
                                ' The current row's cancel mark is taken off the closing run's
                                ' count for the same reason as the total.
                                myWorkSheet.Cells(5 + rowIndex, 5).Value = myVoucherRegularCount - IIf(mydtrow("canc") = "Y", 1, 0)
                                myVoucherRegularTotal = 0
                                myVoucherRegularCount = 0
                                'MIN VOCHER NUMBER
                                rowIndex += 1
                                myWorkSheet.Cells(5 + rowIndex, 1).Value = "Invoices for outward supply"
                                myWorkSheet.Cells(5 + rowIndex, 2).Value = mydtrow("vcn")
                                myWorkSheet.Cells(5 + rowIndex, 3).Value = ""
                                myWorkSheet.Cells(5 + rowIndex, 4).Value = String.Empty
                                myWorkSheet.Cells(5 + rowIndex, 5).Value = String.Empty
                                voucherCount += 1
                                ' After the reset, the current row is counted again as the first
                                ' member of the new run.
                                myVoucherRegularTotal += 1
                                If mydtrow("canc") = "Y" Then myVoucherRegularCount += 1
                            End If
                            ' The current number becomes the previous one for the next comparison.
                            myVoucherRegular = mydtrow("vcn")
                            ' Progress here reports the sheet row index, not the number of
                            ' documents read.
                            myProgress.Report(rowIndex)
                        Next
                        ' The last run is closed after the loop. Its counters include every row
                        ' since the last break, so nothing is subtracted. If there are no sales
                        ' documents, nothing is written.
                        If myVoucherRegularTotal > 0 Then
                        'MAX VOCHER NUMBER
                        myWorkSheet.Cells(5 + rowIndex, 3).Value = myVoucherRegular
                        myWorkSheet.Cells(5 + rowIndex, 4).Value = myVoucherRegularTotal
                        myWorkSheet.Cells(5 + rowIndex, 5).Value = myVoucherRegularCount
                        End If


                        myVoucherRegular = String.Empty
                        voucherCount = 0
                        myVoucherRegularTotal = 0
                        myVoucherRegularCount = 0
                        ' Credit-side documents (R, W, CS) are sorted by type, then number. Runs
                        ' therefore never cross from one type to another unless the numbers happen
                        ' to follow on. rowIndex continues from the sales rows, so these rows go
                        ' below them.
                        mydtRows = dtDocs.Select("[type]='R' or [type]='W' or [type]='CS' ", "[type],vcn")
                        Dim myRow As DataRow
                        For Each myRow In mydtRows
                            myVoucherRegularTotal += 1
                            If myRow("canc") = "Y" Then myVoucherRegularCount += 1
                            If voucherCount = 0 Then
                                rowIndex += 1
                                myWorkSheet.Cells(5 + rowIndex, 1).Value = "Credit Note"
                                myWorkSheet.Cells(5 + rowIndex, 2).Value = myRow("vcn")
                                myWorkSheet.Cells(5 + rowIndex, 3).Value = ""
                                myWorkSheet.Cells(5 + rowIndex, 4).Value = String.Empty
                                myWorkSheet.Cells(5 + rowIndex, 5).Value = String.Empty
                                voucherCount += 1
                            ElseIf Not transactionmodule.Get_NextAlfaNumericValue(myVoucherRegular) = myRow("vcn") Then
                                myWorkSheet.Cells(5 + rowIndex, 3).Value = myVoucherRegular
                                myWorkSheet.Cells(5 + rowIndex, 4).Value = myVoucherRegularTotal - 1
                                myWorkSheet.Cells(5 + rowIndex, 5).Value = myVoucherRegularCount
                                myVoucherRegularTotal = 0
                                myVoucherRegularCount = 0
                                'MIN VOCHER NUMBER
                                rowIndex += 1
                                myWorkSheet.Cells(5 + rowIndex, 1).Value = "Credit Note"
                                myWorkSheet.Cells(5 + rowIndex, 2).Value = myRow("vcn")
                                myWorkSheet.Cells(5 + rowIndex, 3).Value = ""
                                myWorkSheet.Cells(5 + rowIndex, 4).Value = String.Empty
                                myWorkSheet.Cells(5 + rowIndex, 5).Value = String.Empty
                                voucherCount += 1
                                myVoucherRegularTotal += 1
                                If myRow("canc") = "Y" Then myVoucherRegularCount += 1
                            End If
                            myVoucherRegular = myRow("vcn")
                            myProgress.Report(rowIndex)
                        Next
                        If myVoucherRegularTotal > 0 Then
                            'MAX VOCHER NUMBER
                            myWorkSheet.Cells(5 + rowIndex, 3).Value = myVoucherRegular
                            myWorkSheet.Cells(5 + rowIndex, 4).Value = myVoucherRegularTotal
                            myWorkSheet.Cells(5 + rowIndex, 5).Value = myVoucherRegularCount
                        End If
                        myWorkSheet.Columns.AutoFit()
                    Catch ex As Exception
                        MsgBox(ex.ToString)
                    End Try


                    ' The workbook is saved to the Exports path chosen at the start. With
                    ' DisplayAlerts off, an existing file of that name is replaced without asking.
                    myWorkBook.SaveAs(mypath)
                    myWorkBook.Close()
                    ' Excel is quit before the COM references are handed to releaseObject, and the
                    ' workbook was already closed after saving.
                    myApp.Quit()
                    releaseObject(myApp)
                    releaseObject(myWorkBook)
                    releaseObject(myWorkSheet)


                    MsgBox("File Save at " & mypath)
                    ' Process.Start on an .xlsx path opens it with whichever program the system
                    ' associates with that file type.
                    System.Diagnostics.Process.Start(mypath)
                    GstR1_JsonGenerating = True
                Catch ex As Exception
                    ' On failure the user sees only the message text. The workbook is closed
                    ' without saving, Excel is quit, and the TEMP working copy is removed. Each
                    ' step has its own Try so that one failing step does not stop the others.
                    MsgBox(ex.Message)
                    Try
                        myWorkBook.Close(False)
                    Catch
                    End Try
                    Try
                        myApp.Quit()
                    Catch
                    End Try
                    Try
                        IO.File.Delete(My.Application.Info.DirectoryPath + "\TEMP\" & fileName)
                    Catch
                    End Try
                Finally
                    ' The references are cleared and the cursor restored on every path, success or
                    ' failure.
                    myApp = Nothing
                    myWorkBook = Nothing
                    myWorkSheet = Nothing
                    Me.Cursor = Cursors.Default
                End Try
            ElseIf myFormName = "gstr2" Then
                ' This form is disabled while the register form is shown for the GSTR2 comparison.
                Me.Enabled = False
                SalePurchaseRegisterForm.meLoadAs = "gst"
                SalePurchaseRegisterForm.myFormName = "gstr2comparison"
                SalePurchaseRegisterForm.meLoadFrom = Me.Name
                ' The order matters: the form is shown and its grid laid out, then the date range
                ' is copied across before Fill_Ledger_NewFormat_GSTR2_Compare runs, so the fill
                ' sees this form's dates.
                SalePurchaseRegisterForm.Show()
                SalePurchaseRegisterForm.Align_DGV_NewFormat_GSTR2_Compare()
                SalePurchaseRegisterForm.myDateFrom = myDateFrom
                SalePurchaseRegisterForm.myDateTo = myDateTo
                SalePurchaseRegisterForm.Fill_Ledger_NewFormat_GSTR2_Compare()
            ElseIf myFormName = "gstr3b" Then
                ' The 3B export is handed off with the "excel" argument. Nothing else in this
                ' method takes part in that path.
                gstr3b_NEW_Export("excel")
            End If
        Catch ex As Exception
            ' Any exception that escapes the branches above sets the result to True and shows the
            ' full exception text, including the stack trace.
            GstR1_JsonGenerating = True
            MsgBox(ex.ToString)
        End Try
    End Function

End Class
