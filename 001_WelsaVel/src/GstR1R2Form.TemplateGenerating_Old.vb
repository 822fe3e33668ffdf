' Fills a copied Excel workbook with GST return rows when myFormName is "gstr1"; for "gstr2" or
' "gstr3b" it hands the work to another form or export method instead. In the gstr1 path, rows are
' taken from form-level DataTables through DataTable.Select filters, grouped as they are walked,
' and written through Excel interop into the sheets b2b, b2cl, b2cs, cdnr, cdnur, exemp, hsn and
' docs, in that order. The sheets share the row cursor cnt, the grouping state myVoucher, myTax
' and InvNa, and the three progress reporters, so each section resets what it needs before its
' first loop. The filled workbook is saved under Exports, Excel is quit, the temporary copy is
' removed and the saved file is opened.
Imports System.IO
Imports Microsoft.Office.Interop
Partial Public Class GstR1R2Form
    Inherits Form

    ''' <summary>
    ''' Returns True only when the gstr1 workbook was saved and its file started; the gstr2 and
    ''' gstr3b branches, and any other form name, leave the result False. The three reporters carry
    ''' a running position, the item count of the part about to run, and a section label. Each sheet
    ''' reports its label first, then the count, then its position as it walks the rows.
    ''' </summary>
    Private Function TemplateGenerating_Old(ByVal myProgress As IProgress(Of Integer), ByVal myProgressMaxCount As IProgress(Of Integer), MyProgressName As IProgress(Of String)) As Boolean
        Dim _Status As Boolean = False
        Try
            If myFormName = "gstr1" Then


                Dim rn As New Random
                ' The saved name joins the month name of myDateFrom with a random non-negative
                ' integer. For example, a March start date and a draw of 123456 give
                ' Exports\GSTR1_March123456.xlsx, so repeated exports of one month get different
                ' names.
                Dim newFilePath As String = My.Application.Info.DirectoryPath & "\Exports\GSTR1_" & MonthName(DateAndTime.Month(Me.myDateFrom)) & rn.Next & ".xlsx"
                Dim myWb As Excel.Workbook = Nothing
                ' Starts a separate Excel process through COM; on the save path it is closed by
                ' the Quit call after SaveAs.
                Dim myAppl As New Excel.Application
                Dim myWs As Excel.Worksheet = Nothing

                ' The source workbook is never opened in place. It is copied into TEMP under a
                ' random .xlsx name and that copy is opened, so the source file is unchanged and
                ' the result is written elsewhere by SaveAs.
                Dim Rndfile As String = rn.Next & ".xlsx"
                Dim sourceFile As String = My.Application.Info.DirectoryPath & "\LSKJgtrV1-8.DLL"
                Dim destinationFile As String = My.Application.Info.DirectoryPath & "\TEMP\" & Rndfile
                ' File.Copy without an overwrite flag throws if the random name already exists,
                ' and it also throws if the TEMP folder is missing. Either exception reaches the
                ' outermost Catch, which shows it and returns False.
                File.Copy(sourceFile, destinationFile)

                ' The path is rebuilt with a lowercase temp folder name. Windows paths are
                ' case-insensitive, so this opens the same file just copied to destinationFile.
                myWb = myAppl.Workbooks.Open(My.Application.Info.DirectoryPath & "\temp\" & Rndfile)
                myWs = Nothing
                ' With DisplayAlerts off, Excel shows no confirmation dialogs, so SaveAs runs
                ' without prompting. Turning ScreenUpdating and EnableEvents off avoids a redraw
                ' and event handling for each of the many single-cell writes that follow.
                myAppl.AlertBeforeOverwriting = False
                myAppl.DisplayAlerts = False
                myAppl.ScreenUpdating = False
                myAppl.EnableEvents = False

                Dim mystr As String = String.Empty
                ' InvNa counts the vouchers or groups a loop has started. A value of 0 marks the
                ' first row of a loop and forces a new sheet row even when voucher and rate match
                ' the carried-over state.
                Dim InvNa As Integer = 0
                ' myVoucher and myTax hold the voucher and rate sum of the previous row. A row
                ' joins the current sheet row only when both match.
                Dim myVoucher As Double = 0
                Dim myTax As Double = 0
                ' cnt is the offset below row 5, where data starts on every sheet. Each sheet sets
                ' it to -1, so its first increment writes to row 5.
                Dim cnt As Integer = 0
                ' invc adds a payment total once per voucher, and ledcnt counts vouchers, across
                ' all the sheets; neither is reset between sections.
                Dim invc As Double = 0
                Dim ledcnt As Double = 0

                Try
                    ' The wait cursor is restored in the Finally further down, whichever way the
                    ' block ends.
                    Me.Cursor = Cursors.WaitCursor
                    Try
                        ' Each sheet has its own Try, so a missing sheet or column stops only that
                        ' sheet. A failure is shown to the user and the workbook is still
                        ' saved.
                        myWs = CType(myWb.Sheets("b2b"), Excel.Worksheet)

                        MyProgressName.Report("Generating B2B")
                        ' Only sales (type 'S') to parties with a non-empty gstno and a tax code
                        ' starting with 'T' belong here. The same filter runs again for the loop,
                        ' sorted by vcn so the rows of one voucher number sit together. In
                        ' DataTable filter expressions substring is 1-based, so substring(tax,1,1)
                        ' is the first character.
                        myProgressMaxCount.Report(dtB2B.Select("type='S' AND gstno<>'' AND substring(tax,1,1)='T'", "vcn").Count)
                        cnt = -1
                        For Each dr As DataRow In dtB2B.Select("type='S' AND gstno<>'' AND substring(tax,1,1)='T'", "vcn")
                            ' A new sheet row starts when the voucher changes, when the rate sum
                            ' igstp+sgstp differs from the previous row, or on the first row. Only
                            ' the previous row is compared. For example, voucher 10 with rates 18,
                            ' 18, 12 gives two lines, while voucher 10 with rates 18, 12, 18 gives
                            ' three.
                            If myVoucher <> dr("voucher") Or Not (myTax = Val(dr("igstp") + dr("sgstp"))) Or InvNa = 0 Then
                                cnt += 1
                            End If
                            ' Per-voucher work runs only on the first row of each voucher, so a
                            ' voucher spread over several rate lines adds its payment total to
                            ' invc and advances the counters once.
                            If myVoucher <> dr("voucher") Then
                                invc += Val(Val(dr("cash") & String.Empty) + Val(dr("final") & String.Empty) + Val(dr("amtCard1") & String.Empty) + Val(dr("amtCard2") & String.Empty) + Val(dr("amtCheque") & String.Empty))
                                ledcnt += 1
                                InvNa += 1
                                myProgress.Report(InvNa)
                            End If
                            ' Columns 1 to 11 are rewritten by every row of a group and end up
                            ' holding the last row's values; only columns 12 and 13 accumulate.
                            myWs.Cells(5 + cnt, 1).Value = dr("gstno") & String.Empty
                            myWs.Cells(5 + cnt, 2).Value = dr("lname") & String.Empty
                            myWs.Cells(5 + cnt, 3).Value = dr("vcn") & String.Empty
                            myWs.Cells(5 + cnt, 4).Value = Format(dr("date"), "dd-MMM-yyyy")
                            ' Column 5 sums cash, final, amtCard1, amtCard2 and amtCheque, each
                            ' read through Val after appending an empty string, so a null reads as
                            ' 0. For example, 60000 cash and 40000 card give 100000.00.
                            myWs.Cells(5 + cnt, 5).Value = Format(Val(dr("cash") & String.Empty) + Val(dr("final") & String.Empty) + Val(dr("amtCard1") & String.Empty) + Val(dr("amtCard2") & String.Empty) + Val(dr("amtCheque") & String.Empty), "0.00")
                            myWs.Cells(5 + cnt, 6).Value = dr("paradd")
                            myWs.Cells(5 + cnt, 7).Value = "N"
                            myWs.Cells(5 + cnt, 8).Value = ""
                            myWs.Cells(5 + cnt, 9).Value = "Regular B2B"
                            myWs.Cells(5 + cnt, 10).Value = ""
                            ' The rate shown is igstp when it is above zero, otherwise cgstp plus
                            ' sgstp. A local sale at 9 and 9 and an inter-state sale at 18 both
                            ' show 18.00. IIf evaluates both branches, so both expressions must be
                            ' computable for every row.
                            myWs.Cells(5 + cnt, 11).Value = IIf(dr("igstp") > 0, Format(Val(dr("igstp")), "0.00"), Format(Val(dr("cgstp") + dr("sgstp")), "0.00"))
                            ' Columns 12 and 13 are running totals that read the cell's current
                            ' text back, add or subtract the row, and write it again. An empty
                            ' cell reads as 0, so a group with taxable 100 then 50, both flag 9,
                            ' ends at 150.00.
                            If dr("flag") = "9" Then 'flag 9 si or rc and si = +
                                myWs.Cells(5 + cnt, 12).Value = Format(Val(myWs.Cells(5 + cnt, 12).Value & String.Empty) + Val(dr("taxable")), "0.00")


                                myWs.Cells(5 + cnt, 13).Value = Format(Val(myWs.Cells(5 + cnt, 13).Value & String.Empty) + Val(dr("cess") + dr("adcess")), "0.00")
                            Else
                                myWs.Cells(5 + cnt, 12).Value = Format(Val(myWs.Cells(5 + cnt, 12).Value & String.Empty) - Val(dr("taxable")), "0.00")


                                myWs.Cells(5 + cnt, 13).Value = Format(Val(myWs.Cells(5 + cnt, 13).Value & String.Empty) - Val((dr("cess") + dr("adcess"))), "0.00")
                            End If
                            ' Rate and voucher are stored only after the row is written, so the
                            ' next row is compared against this one.
                            myTax = Val(dr("igstp") + dr("sgstp"))
                            myVoucher = dr("voucher")

                        Next

                        ' The second source continues below the sales lines. cnt is not reset, but
                        ' voucher, rate and InvNa are, so the first dtB2BAcc row always opens a
                        ' fresh sheet row.
                        myVoucher = 0
                        myTax = 0
                        InvNa = 0
                        myProgressMaxCount.Report(dtB2BAcc.Select("(gstno<>'') and substring(tax,1,1)='T'", "").Count)
                        ' dtB2BAcc rows are selected without a sort, so only adjacent rows of one
                        ' voucher and rate merge. They use pdate and pamount in place of date and
                        ' the payment columns, always add taxable, and write zero cess.
                        For Each dr As DataRow In dtB2BAcc.Select("(gstno<>'') and substring(tax,1,1)='T'", "")
                            If myVoucher <> dr("voucher") Or Not (myTax = Val(dr("igstp") + dr("sgstp"))) Or InvNa = 0 Then
                                cnt += 1
                            End If
                            If myVoucher <> dr("voucher") Then
                                invc += Val(dr("pamount") & String.Empty)
                                ledcnt += 1
                                InvNa += 1
                                myProgress.Report(InvNa)
                            End If
                            myWs.Cells(5 + cnt, 1).Value = dr("gstno") & String.Empty
                            myWs.Cells(5 + cnt, 2).Value = dr("lname") & String.Empty
                            myWs.Cells(5 + cnt, 3).Value = dr("vcn") & String.Empty
                            myWs.Cells(5 + cnt, 4).Value = Format(dr("pdate"), "dd-MMM-yyyy")
                            myWs.Cells(5 + cnt, 5).Value = Format(Val(dr("pamount") & String.Empty), "0.00")
                            myWs.Cells(5 + cnt, 6).Value = dr("paradd")
                            myWs.Cells(5 + cnt, 7).Value = "N"
                            myWs.Cells(5 + cnt, 8).Value = ""
                            myWs.Cells(5 + cnt, 9).Value = "Regular B2B"
                            myWs.Cells(5 + cnt, 10).Value = ""
                            myWs.Cells(5 + cnt, 11).Value = IIf(dr("igstp") > 0, Format(Val(dr("igstp")), "0.00"), Format(Val(dr("cgstp") + dr("sgstp")), "0.00"))
                            myWs.Cells(5 + cnt, 12).Value = Format(Val(myWs.Cells(5 + cnt, 12).Value & String.Empty) + Val(dr("taxable")), "0.00")

                            myWs.Cells(5 + cnt, 13).Value = "0.00"
                            myTax = Val(dr("igstp") + dr("sgstp"))
                            myVoucher = dr("voucher")
                        Next
                        ' A failing AutoFit is swallowed here, so it cannot send the whole b2b
                        ' block to the message box.
                        Try
                            myWs.Columns.AutoFit()
                        Catch ex As Exception
                        End Try

                    Catch ex As Exception
                        MsgBox(ex.ToString)
                    End Try
                    Try
                        myWs = CType(myWb.Sheets("b2cl"), Excel.Worksheet)

                        MyProgressName.Report("Generating B2CL")
                        ' b2cl takes sales without a gstno whose payment total is above 100000 and
                        ' whose salun is CENTRAL; ISNULL turns null payment columns into 0. For
                        ' example, 70000 cash plus 40000 card (110000) marked CENTRAL lands here,
                        ' while the same sale marked LOCAL is picked up by b2cs.
                        myProgressMaxCount.Report(dtB2B.Select("type='S' and salun='CENTRAL' AND (gstno='' or gstno is null) and (ISNULL(cash,0)+ISNULL(final,0)+ISNULL(amtcard1,0)+ISNULL(amtcard2,0)+ISNULL(amtCheque,0))>100000 and substring(tax,1,1)='T'", "vcn").Count)
                        Dim myarr(DGV.Rows.Count, 7) As String



                        ' The grouping state and the row cursor are reset because b2cl starts
                        ' writing at its own row 5.
                        myVoucher = 0
                        myTax = 0
                        InvNa = 0
                        cnt = -1
                        For Each dr As DataRow In dtB2B.Select("type='S' and salun='CENTRAL' AND (gstno='' or gstno is null) and (ISNULL(cash,0)+ISNULL(final,0)+ISNULL(amtcard1,0)+ISNULL(amtcard2,0)+ISNULL(amtCheque,0))>100000 and substring(tax,1,1)='T'", "vcn")
                            If myVoucher <> dr("voucher") Or Not (myTax = Val(dr("igstp") + dr("sgstp"))) Or InvNa = 0 Then
                                cnt += 1


                            End If
                            If myVoucher <> dr("voucher") Then
                                invc += Val(Val(dr("cash") & String.Empty) + Val(dr("final") & String.Empty) + Val(dr("amtCard1") & String.Empty) + Val(dr("amtCard2") & String.Empty) + Val(dr("amtCheque") & String.Empty))
                                ledcnt += 1
                                InvNa += 1
                                myProgress.Report(InvNa)
                            End If
                            ' b2cl has no party columns. Column 1 takes the voucher number, and
                            ' columns 7 and 8 collect taxable and cess with the same rule as b2b:
                            ' flag "9" adds, any other flag subtracts.
                            myWs.Cells(5 + cnt, 1).Value = dr("vcn") & String.Empty
                            myWs.Cells(5 + cnt, 2).Value = Format(dr("date"), "dd-MMM-yyyy")
                            myWs.Cells(5 + cnt, 3).Value = Format(Val(dr("cash") & String.Empty) + Val(dr("final") & String.Empty) + Val(dr("amtCard1") & String.Empty) + Val(dr("amtCard2") & String.Empty) + Val(dr("amtCheque") & String.Empty), "0.00")
                            myWs.Cells(5 + cnt, 4).Value = dr("paradd")
                            myWs.Cells(5 + cnt, 5).Value = ""
                            myWs.Cells(5 + cnt, 6).Value = IIf(dr("igstp") > 0, Format(Val(dr("igstp")), "0.00"), Format(Val(dr("cgstp") + dr("sgstp")), "0.00"))
                            If dr("flag") = "9" Then
                                myWs.Cells(5 + cnt, 7).Value = Format(Val(myWs.Cells(5 + cnt, 7).Value & String.Empty) + Val(dr("taxable")), "0.00")


                                myWs.Cells(5 + cnt, 8).Value = Format(Val(myWs.Cells(5 + cnt, 8).Value & String.Empty) + Val(dr("cess") + dr("adcess")), "0.00")
                            Else
                                myWs.Cells(5 + cnt, 7).Value = Format(Val(myWs.Cells(5 + cnt, 7).Value & String.Empty) - Val(dr("taxable")), "0.00")


                                myWs.Cells(5 + cnt, 8).Value = Format(Val(myWs.Cells(5 + cnt, 8).Value & String.Empty) - Val((dr("cess") + dr("adcess"))), "0.00")
                            End If
                            myWs.Cells(5 + cnt, 9).Value = ""
                            myTax = Val(dr("igstp") + dr("sgstp"))
                            myVoucher = dr("voucher")


                        Next


                        myVoucher = 0
                        myTax = 0
                        InvNa = 0

                        ' For dtB2BAcc the threshold is taxable plus the three tax amounts rather
                        ' than the payment columns, and the place comes from etype rather than
                        ' salun.
                        myProgressMaxCount.Report(dtB2BAcc.Select("etype='CENTRAL' AND (gstno='' or gstno is null) and (taxable+igstamo+cgstamo+sgstamo)>100000 and substring(tax,1,1)='T'", "").Count)
                        For Each dr As DataRow In dtB2BAcc.Select("etype='CENTRAL' AND (gstno='' or gstno is null) and (taxable+igstamo+cgstamo+sgstamo)>100000 and substring(tax,1,1)='T'", "")
                            If myVoucher <> dr("voucher") Or Not (myTax = Val(dr("igstp") + dr("sgstp"))) Or InvNa = 0 Then
                                cnt += 1


                            End If

                            If myVoucher <> dr("voucher") Then
                                invc += Val(dr("pamount") & String.Empty)
                                ledcnt += 1
                                InvNa += 1
                                myProgress.Report(InvNa)
                            End If


                            myWs.Cells(5 + cnt, 1).Value = dr("vcn") & String.Empty
                            myWs.Cells(5 + cnt, 2).Value = Format(dr("pdate"), "dd-MMM-yyyy")
                            myWs.Cells(5 + cnt, 3).Value = Format(Val(dr("pamount") & String.Empty), "0.00")
                            myWs.Cells(5 + cnt, 4).Value = dr("paradd") & String.Empty
                            myWs.Cells(5 + cnt, 5).Value = ""
                            myWs.Cells(5 + cnt, 6).Value = IIf(dr("igstp") > 0, Format(Val(dr("igstp")), "0.00"), Format(Val(dr("cgstp") + dr("sgstp")), "0.00"))

                            myWs.Cells(5 + cnt, 7).Value = Format(Val(myWs.Cells(5 + cnt, 7).Value & String.Empty) + Val(dr("taxable")), "0.00")
                            myWs.Cells(5 + cnt, 8).Value = "0.00"
                            myWs.Cells(5 + cnt, 9).Value = ""
                            myTax = Val(dr("igstp") + dr("sgstp"))
                            myVoucher = dr("voucher")
                        Next
                        myWs.Columns.AutoFit()

                    Catch ex As Exception
                        MsgBox(ex.ToString)
                    End Try


                    Try
                        ' b2cs is not written per voucher. Rows are first folded into MyB2BcsClass
                        ' objects in the list BC, one per run of place of supply and rate, and the
                        ' sheet is written from that list once both sources are read.
                        Dim BC As New List(Of GstReturnClass.MyGstR1Class.MyB2BcsClass)
                        myWs = CType(myWb.Sheets("b2cs"), Excel.Worksheet)

                        MyProgressName.Report("Generating B2CS")
                        ' A payment total of 100000 or less qualifies whatever salun is; a larger
                        ' total qualifies only when salun is LOCAL. A 150000 sale marked CENTRAL
                        ' is therefore left to b2cl, and one marked LOCAL comes here.
                        myProgressMaxCount.Report(dtB2B.Select("type='S' AND (gstno='' or gstno is null) and ((ISNULL(cash,0)+ISNULL(final,0)+ISNULL(amtcard1,0)+ISNULL(amtcard2,0)+ISNULL(amtCheque,0))<=100000  or ((ISNULL(cash,0)+ISNULL(final,0)+ISNULL(amtcard1,0)+ISNULL(amtcard2,0)+ISNULL(amtCheque,0))>100000 and salun='LOCAL')) and substring(tax,1,1)='T'", "paradd").Count)
                        Dim myarr(DGV.Rows.Count, 5) As String
                        myVoucher = 0
                        myTax = 0
                        InvNa = 0
                        cnt = -1
                        Dim myCondition As String = String.Empty
                        Dim ob As New GstReturnClass.MyGstR1Class.MyB2BcsClass

                        ' Sorting by paradd, igstp and sgstp keeps all rows of one place and rate
                        ' adjacent, which the previous-row comparison relies on to build one
                        ' object per pair.
                        For Each dr As DataRow In dtB2B.Select("type='S' AND (gstno='' or gstno is null) and ((ISNULL(cash,0)+ISNULL(final,0)+ISNULL(amtcard1,0)+ISNULL(amtcard2,0)+ISNULL(amtCheque,0))<=100000  or ((ISNULL(cash,0)+ISNULL(final,0)+ISNULL(amtcard1,0)+ISNULL(amtcard2,0)+ISNULL(amtCheque,0))>100000 and salun='LOCAL')) and substring(tax,1,1)='T'", "paradd,igstp,sgstp")

                            ' A new group starts when the trimmed paradd or the rate sum changes,
                            ' or on the first row. The finished object is added to BC before it is
                            ' replaced, except on the first row: there InvNa is 0 and ob is still
                            ' the blank object created before the loop.
                            If myCondition <> Trim(dr("paradd") & String.Empty) Or Not myTax = Val(dr("igstp") + dr("sgstp")) Or InvNa = 0 Then

                                If InvNa <> 0 Then

                                    BC.Add(ob)
                                End If
                                ob = New GstReturnClass.MyGstR1Class.MyB2BcsClass

                                InvNa += 1
                            End If
                            ' Type, place, rate and the blank fields are overwritten on every row
                            ' of the group and keep the last row's values; only TaxableValue and
                            ' CessAmount accumulate.
                            ob.Type = "OE"
                            ob.PleaseOfSupply = dr("paradd") & String.Empty
                            ob.TaxRate = ""

                            ob.GstRate = IIf(dr("igstp") > 0, Format(Val(dr("igstp")), "0.00"), Format(Val(dr("cgstp") + dr("sgstp")), "0.00"))
                            ' Flag "9" rows add to the group and other flags subtract. For
                            ' example, rows of 1000 with flag 9 and 200 with another flag, same
                            ' place and rate, give a taxable value of 800.
                            If dr("flag") = "9" Then
                                ob.TaxableValue += Val(dr("taxable"))
                                ob.CessAmount += Val(dr("cess") + dr("adcess"))

                            Else
                                ob.TaxableValue -= Val(dr("taxable"))
                                ob.CessAmount -= Val(dr("cess") + dr("adcess"))
                            End If
                            ob.Ecomtin = ""

                            myCondition = Trim(dr("paradd") & String.Empty)


                            myTax = Val(dr("igstp") + dr("sgstp"))
                        Next
                        ' The last group is never followed by a change, so it is added here; the
                        ' guard keeps an empty selection from adding the blank object.
                        If InvNa > 0 Then
                            BC.Add(ob)
                        End If


                        ' Resetting InvNa to 0 makes the next loop's first row create a new object
                        ' without adding ob again, since ob has already gone into BC.
                        myCondition = String.Empty
                        myTax = 0
                        InvNa = 0
                        myProgressMaxCount.Report(dtB2BAcc.Select("(gstno='' or gstno is null) and ((pamount)<=100000 OR ((pamount)>100000 and etype='LOCAL')) and substring(tax,1,1)='T'", "paradd").Count)
                        ' These rows are sorted only by paradd, so two rows of one place merge
                        ' only when no row of another rate lies between them.
                        For Each dr As DataRow In dtB2BAcc.Select("(gstno='' or gstno is null) and ((pamount)<=100000 OR ((pamount)>100000 and etype='LOCAL')) and substring(tax,1,1)='T'", "paradd")
                            If myCondition <> Trim(dr("paradd") & String.Empty) Or Not myTax = Val(dr("igstp") + dr("sgstp")) Or InvNa = 0 Then

                                If InvNa <> 0 Then

                                    BC.Add(ob)
                                End If
                                ob = New GstReturnClass.MyGstR1Class.MyB2BcsClass
                                InvNa += 1
                            End If
                            ob.Type = "OE"
                            ob.PleaseOfSupply = dr("paradd") & String.Empty
                            ob.TaxRate = ""
                            ob.GstRate = IIf(dr("igstp") > 0, Format(Val(dr("igstp")), "0.00"), Format(Val(dr("cgstp") + dr("sgstp")), "0.00"))
                            ' Rows from this source always add their taxable value, and cess stays
                            ' at the value a new object starts with.
                            ob.TaxableValue += Val(dr("taxable"))
                            ob.CessAmount += 0
                            ob.Ecomtin = ""
                            myCondition = Trim(dr("paradd") & String.Empty)


                            myTax = Val(dr("igstp") + dr("sgstp"))
                        Next
                        If InvNa > 0 Then
                            BC.Add(ob)
                        End If

                        ' The list is written in insertion order, so entries from sales come
                        ' before those from dtB2BAcc even when they share a place and rate.
                        ' Neither b2cs loop moved cnt from -1, so the first entry lands on row 5.
                        For Each dr1 As GstReturnClass.MyGstR1Class.MyB2BcsClass In BC
                            cnt += 1

                            myWs.Cells(5 + cnt, 1).Value = dr1.Type

                            myWs.Cells(5 + cnt, 2).Value = dr1.PleaseOfSupply

                            myWs.Cells(5 + cnt, 3).Value = dr1.TaxRate

                            myWs.Cells(5 + cnt, 4).Value = Format(dr1.GstRate, "0.00")

                            myWs.Cells(5 + cnt, 5).Value = Format(dr1.TaxableValue, "0.00")

                            myWs.Cells(5 + cnt, 6).Value = Format(dr1.CessAmount, "0.00")
                            myWs.Cells(5 + cnt, 7).Value = ""

                        Next
                        myWs.Columns.AutoFit()
                    Catch ex As Exception
                        MsgBox(ex.ToString)
                    End Try


                    Try
                        myWs = CType(myWb.Sheets("cdnr"), Excel.Worksheet)

                        MyProgressName.Report("Generating CDNR")
                        ' cdnr takes types R, W, DS and CS for parties with a gstno and a tax code
                        ' starting with 'T', sorted by vcn, and groups them by voucher and rate as
                        ' b2b does.
                        myProgressMaxCount.Report(dtB2B.Select("(type='R' OR type='W' OR type='DS' OR type='CS') AND (gstno<>'') and substring(tax,1,1)='T'", "vcn").Count)
                        Dim myarr(DGV.Rows.Count, 2) As String
                        myVoucher = 0
                        myTax = 0
                        InvNa = 0
                        cnt = -1
                        For Each dr As DataRow In dtB2B.Select("(type='R' OR type='W' OR type='DS' OR type='CS') AND (gstno<>'') and substring(tax,1,1)='T'", "vcn")
                            If myVoucher <> dr("voucher") Or Not (myTax = Val(dr("igstp") + dr("sgstp"))) Or InvNa = 0 Then
                                cnt += 1


                            End If
                            If myVoucher <> dr("voucher") Then
                                ' For these documents flag "5" adds and any other flag subtracts,
                                ' unlike the flag "9" rule on the sales sheets. The same flag
                                ' drives the taxable and cess columns further down.
                                If dr("flag") = "5" Then
                                    invc += Val((Val(dr("cash") & String.Empty) + Val(dr("final") & String.Empty) + Val(dr("amtCard1") & String.Empty) + Val(dr("amtCard2") & String.Empty) + Val(dr("amtCheque") & String.Empty)))
                                Else
                                    invc -= Val((Val(dr("cash") & String.Empty) + Val(dr("final") & String.Empty) + Val(dr("amtCard1") & String.Empty) + Val(dr("amtCard2") & String.Empty) + Val(dr("amtCheque") & String.Empty)))
                                End If

                                ledcnt += 1
                                InvNa += 1
                                myProgress.Report(InvNa)
                            End If
                            myWs.Cells(5 + cnt, 1).Value = dr("gstno") & String.Empty
                            myWs.Cells(5 + cnt, 2).Value = dr("lname") & String.Empty
                            myWs.Cells(5 + cnt, 3).Value = dr("vcn") & String.Empty
                            myWs.Cells(5 + cnt, 4).Value = Format(dr("date"), "dd-MMM-yyyy")
                            ' Column 5 is "D" only for type DS and "C" for R, W and CS.
                            If dr("type") = "DS" Then
                                myWs.Cells(5 + cnt, 5).Value = "D"
                            Else
                                myWs.Cells(5 + cnt, 5).Value = "C"


                            End If

                            myWs.Cells(5 + cnt, 6).Value = dr("paradd")
                            myWs.Cells(5 + cnt, 7).Value = "N"
                            myWs.Cells(5 + cnt, 8).Value = "Regular B2B"
                            myWs.Cells(5 + cnt, 9).Value = Format(Val(dr("cash") & String.Empty) + Val(dr("final") & String.Empty) + Val(dr("amtCard1") & String.Empty) + Val(dr("amtCard2") & String.Empty) + Val(dr("amtCheque") & String.Empty), "0.00")
                            myWs.Cells(5 + cnt, 10).Value = ""
                            myWs.Cells(5 + cnt, 11).Value = IIf(dr("igstp") > 0, Format(Val(dr("igstp")), "0.00"), Format(Val(dr("cgstp") + dr("sgstp")), "0.00"))

                            If dr("flag") = "5" Then
                                myWs.Cells(5 + cnt, 12).Value = Format(Val(myWs.Cells(5 + cnt, 12).Value & String.Empty) + Val(dr("taxable")), "0.00")


                                myWs.Cells(5 + cnt, 13).Value = Format(Val(myWs.Cells(5 + cnt, 13).Value & String.Empty) + Val((dr("cess") + dr("adcess"))), "0.00")
                            Else
                                myWs.Cells(5 + cnt, 12).Value = Format(Val(myWs.Cells(5 + cnt, 12).Value & String.Empty) - Val(dr("taxable")), "0.00")


                                myWs.Cells(5 + cnt, 13).Value = Format(Val(myWs.Cells(5 + cnt, 13).Value & String.Empty) - Val((dr("cess") + dr("adcess"))), "0.00")
                            End If
                            myTax = Val(dr("igstp") + dr("sgstp"))
                            myVoucher = dr("voucher")
                        Next


                        myVoucher = 0
                        myTax = 0
                        InvNa = 0

                        ' dtCDNRs rows are split between this sheet and cdnur by whether gstno is
                        ' empty. Here mybook decides both the letter and the sign: "DS" writes D
                        ' and adds, any other value writes C and subtracts, and cess is fixed at
                        ' 0.00.
                        myProgressMaxCount.Report(dtCDNRs.Select("(gstno<>'')", "").Count)
                        For Each dr As DataRow In dtCDNRs.Select("(gstno<>'')", "")

                            If myVoucher <> dr("voucher") Or Not (myTax = Val(dr("igstp") + dr("sgstp"))) Or InvNa = 0 Then
                                cnt += 1


                            End If
                            If myVoucher <> dr("voucher") Then
                                If dr("mybook") = "DS" Then
                                    invc += Val(dr("pamount") & String.Empty)
                                Else
                                    invc -= Val(dr("pamount") & String.Empty)
                                End If

                                ledcnt += 1
                                InvNa += 1
                                myProgress.Report(InvNa)
                            End If

                            myWs.Cells(5 + cnt, 1).Value = dr("gstno") & String.Empty
                            myWs.Cells(5 + cnt, 2).Value = dr("lname") & String.Empty
                            myWs.Cells(5 + cnt, 3).Value = dr("vcn") & String.Empty
                            myWs.Cells(5 + cnt, 4).Value = Format(dr("pdate"), "dd-MMM-yyyy")

                            myWs.Cells(5 + cnt, 6).Value = dr("paradd")
                            myWs.Cells(5 + cnt, 7).Value = "N"
                            myWs.Cells(5 + cnt, 8).Value = "Regular B2B"
                            ' The note value is formatted with currencyFormat rather than "0.00",
                            ' unlike the sales rows of this sheet.
                            myWs.Cells(5 + cnt, 9).Value = Format(Val(dr("pamount") & String.Empty), currencyFormat)
                            myWs.Cells(5 + cnt, 10).Value = ""
                            myWs.Cells(5 + cnt, 11).Value = IIf(dr("igstp") > 0, Format(Val(dr("igstp")), "0.00"), Format(Val(dr("cgstp") + dr("sgstp")), "0.00"))

                            If dr("mybook") = "DS" Then

                                myWs.Cells(5 + cnt, 5).Value = "D"
                                myWs.Cells(5 + cnt, 12).Value = Format(Val(myWs.Cells(5 + cnt, 12).Value & String.Empty) + Val(dr("taxable")), "0.00")


                                myWs.Cells(5 + cnt, 13).Value = "0.00"

                            Else
                                myWs.Cells(5 + cnt, 5).Value = "C"
                                myWs.Cells(5 + cnt, 12).Value = Format(Val(myWs.Cells(5 + cnt, 12).Value & String.Empty) - Val(dr("taxable")), "0.00")


                                myWs.Cells(5 + cnt, 13).Value = "0.00"
                            End If


                            myTax = Val(dr("igstp") + dr("sgstp"))
                            myVoucher = dr("voucher")
                        Next

                        myWs.Columns.AutoFit()
                    Catch ex As Exception
                        MsgBox(ex.ToString)
                    End Try

                    Try
                        myWs = CType(myWb.Sheets("cdnur"), Excel.Worksheet)

                        MyProgressName.Report("Generating CDNUR")
                        ' cdnur takes only types R and W without a gstno. Column 4 is always "C"
                        ' for these rows, and unlike cdnr nothing is added to invc; only the
                        ' counters and progress advance per voucher.
                        myProgressMaxCount.Report(dtB2B.Select("(type='R' OR type='W') AND (gstno='' or gstno is null) and substring(tax,1,1)='T'", "vcn").Count)
                        Dim myarr(DGV.Rows.Count, 2) As String
                        myVoucher = 0
                        myTax = 0
                        InvNa = 0
                        cnt = -1
                        For Each dr As DataRow In dtB2B.Select("(type='R' OR type='W') AND (gstno='' or gstno is null) and substring(tax,1,1)='T'", "vcn")
                            If myVoucher <> dr("voucher") Or Not (myTax = Val(dr("igstp") + dr("sgstp"))) Or InvNa = 0 Then
                                cnt += 1
                            End If


                            If myVoucher <> dr("voucher") Then


                                ledcnt += 1
                                InvNa += 1
                                myProgress.Report(InvNa)
                            End If


                            myWs.Cells(5 + cnt, 1).Value = dr("gstno") & String.Empty
                            myWs.Cells(5 + cnt, 2).Value = dr("vcn") & String.Empty
                            myWs.Cells(5 + cnt, 3).Value = Format(dr("date"), "dd-MMM-yyyy")

                            myWs.Cells(5 + cnt, 4).Value = "C"


                            myWs.Cells(5 + cnt, 5).Value = dr("paradd")
                            myWs.Cells(5 + cnt, 6).Value = Format(Val(dr("cash") & String.Empty) + Val(dr("final") & String.Empty) + Val(dr("amtCard1") & String.Empty) + Val(dr("amtCard2") & String.Empty) + Val(dr("amtCheque") & String.Empty), currencyFormat)
                            myWs.Cells(5 + cnt, 7).Value = ""
                            myWs.Cells(5 + cnt, 8).Value = IIf(dr("igstp") > 0, Format(Val(dr("igstp")), "0.00"), Format(Val(dr("cgstp") + dr("sgstp")), "0.00"))
                            If dr("flag") = "5" Then
                                myWs.Cells(5 + cnt, 9).Value = Format(Val(myWs.Cells(5 + cnt, 9).Value & String.Empty) + Val(dr("taxable")), "0.00")


                                myWs.Cells(5 + cnt, 10).Value = Format(Val(myWs.Cells(5 + cnt, 10).Value & String.Empty) + Val((dr("cess") + dr("adcess"))), "0.00")
                            Else
                                myWs.Cells(5 + cnt, 9).Value = Format(Val(myWs.Cells(5 + cnt, 9).Value & String.Empty) - Val(dr("taxable")), "0.00")


                                myWs.Cells(5 + cnt, 10).Value = Format(Val(myWs.Cells(5 + cnt, 10).Value & String.Empty) - Val((dr("cess") + dr("adcess"))), "0.00")
                            End If


                            myTax = Val(dr("igstp") + dr("sgstp"))
                            myVoucher = dr("voucher")
                        Next


                        myVoucher = 0
                        myTax = 0
                        InvNa = 0


                        ' Unregistered dtCDNRs rows follow on the same sheet. mybook "DS" again
                        ' writes D and adds, any other value writes C and subtracts, and cess is
                        ' fixed at 0.00.
                        myProgressMaxCount.Report(dtCDNRs.Select("(gstno='' or gstno is null)", "").Count)
                        For Each dr As DataRow In dtCDNRs.Select("(gstno='' or gstno is null)", "")


                            If myVoucher <> dr("voucher") Or Not (myTax = Val(dr("igstp") + dr("sgstp"))) Or InvNa = 0 Then
                                cnt += 1
                            End If


                            If myVoucher <> dr("voucher") Then


                                ledcnt += 1
                                InvNa += 1
                                myProgress.Report(InvNa)
                            End If


                            myWs.Cells(5 + cnt, 1).Value = dr("gstno") & String.Empty
                            myWs.Cells(5 + cnt, 2).Value = dr("vcn") & String.Empty
                            myWs.Cells(5 + cnt, 3).Value = Format(dr("pdate"), "dd-MMM-yyyy")

                            myWs.Cells(5 + cnt, 5).Value = dr("paradd")
                            myWs.Cells(5 + cnt, 6).Value = Format(Val(dr("pamount") & String.Empty), currencyFormat)
                            myWs.Cells(5 + cnt, 7).Value = String.Empty
                            myWs.Cells(5 + cnt, 8).Value = IIf(dr("igstp") > 0, Format(Val(dr("igstp")), "0.00"), Format(Val(dr("cgstp") + dr("sgstp")), "0.00"))

                            If dr("mybook") = "DS" Then
                                myWs.Cells(5 + cnt, 4).Value = "D"
                                myWs.Cells(5 + cnt, 9).Value = Format(Val(myWs.Cells(5 + cnt, 9).Value & String.Empty) + Val(dr("taxable")), "0.00")


                                myWs.Cells(5 + cnt, 10).Value = "0.00"

                            Else
                                myWs.Cells(5 + cnt, 4).Value = "C"
                                myWs.Cells(5 + cnt, 9).Value = Format(Val(myWs.Cells(5 + cnt, 9).Value & String.Empty) - Val(dr("taxable")), "0.00")


                                myWs.Cells(5 + cnt, 10).Value = "0.00"
                            End If

                            myTax = Val(dr("igstp") + dr("sgstp"))
                            myVoucher = dr("voucher")
                        Next

                        myWs.Columns.AutoFit()
                    Catch ex As Exception
                        MsgBox(ex.ToString)
                    End Try

                    Try
                        myWs = CType(myWb.Sheets("exemp"), Excel.Worksheet)

                        MyProgressName.Report("Generating Exempted")
                        ' Exempt lines are those whose tax code starts with 'E', for sales and
                        ' returns alike. This sheet gets four fixed totals rather than one row per
                        ' voucher.
                        myProgressMaxCount.Report(dtB2B.Select("(type='S' or type='R' OR type='W') and substring(tax,1,1)='E'", "vcn").Count)
                        Dim myarr(DGV.Rows.Count, 2) As String
                        ' The four totals split by place and registration: myinvd is LOCAL with a
                        ' gstno, myInvc is CENTRAL with a gstno, myinvdB is LOCAL without one and
                        ' myInvcB is CENTRAL without one. A gstno of only spaces trims to length 0
                        ' and counts as unregistered, and a row whose place is neither LOCAL nor
                        ' CENTRAL goes into none of them.
                        Dim myinvd As Double = 0
                        Dim myinvdB As Double = 0
                        Dim myInvc As Double = 0
                        Dim myInvcB As Double = 0
                        Dim myc As Integer = 0

                        For Each dr As DataRow In dtB2B.Select("(type='S' or type='R' OR type='W') and substring(tax,1,1)='E'", "vcn")
                            If Trim(dr("salun") & String.Empty) = "LOCAL" And Trim(dr("gstno") & String.Empty).Length > 0 Then
                                ' Flag "9" rows add their taxable value and other flags subtract.
                                ' For example, a LOCAL registered sale of 500 and a return of 120
                                ' leave myinvd at 380.
                                If dr("flag") = "9" Then

                                    myinvd += Val(dr("taxable"))
                                Else
                                    myinvd -= Val(dr("taxable"))
                                End If
                            ElseIf Trim(dr("salun") & String.Empty) = "CENTRAL" And Trim(dr("gstno") & String.Empty).Length > 0 Then


                                If dr("flag") = "9" Then

                                    myInvc += Val(dr("taxable"))
                                Else
                                    myInvc -= Val(dr("taxable"))
                                End If


                            ElseIf Trim(dr("salun") & String.Empty) = "LOCAL" And Trim(dr("gstno") & String.Empty).Length = 0 Then


                                If dr("flag") = "9" Then

                                    myinvdB += Val(dr("taxable"))
                                Else
                                    myinvdB -= Val(dr("taxable"))
                                End If
                            ElseIf Trim(dr("salun") & String.Empty) = "CENTRAL" And Trim(dr("gstno") & String.Empty).Length = 0 Then


                                If dr("flag") = "9" Then

                                    myInvcB += Val(dr("taxable"))
                                Else
                                    myInvcB -= Val(dr("taxable"))
                                End If
                            End If
                            ' The position is reported before the increment, so the first row
                            ' reports 0 and the last reports one less than the count.
                            myProgress.Report(myc)
                            myc += 1
                        Next


                        myc = 0
                        myProgressMaxCount.Report(dtEXMP.Rows.Count)
                        For Each dr As DataRow In dtEXMP.Rows
                            If Trim(dr("etype") & String.Empty) = "LOCAL" And Trim(dr("gstno") & String.Empty).Length > 0 Then
                                ' All dtEXMP rows are read without a filter. The place comes from
                                ' etype, and mybook "O" or "DS" adds while anything else
                                ' subtracts.
                                If dr("mybook") = "O" Or dr("mybook") = "DS" Then
                                    myinvd += Val(dr("taxable"))
                                Else
                                    myinvd -= Val(dr("taxable"))
                                End If
                            ElseIf Trim(dr("etype") & String.Empty) = "CENTRAL" And Trim(dr("gstno") & String.Empty).Length > 0 Then
                                If dr("mybook") = "O" Or dr("mybook") = "DS" Then
                                    myInvc += Val(dr("taxable"))
                                Else
                                    myInvc -= Val(dr("taxable"))
                                End If


                            ElseIf Trim(dr("etype") & String.Empty) = "LOCAL" And Trim(dr("gstno") & String.Empty).Length = 0 Then
                                If dr("mybook") = "O" Or dr("mybook") = "DS" Then
                                    myinvdB += Val(dr("taxable"))
                                Else
                                    myinvdB -= Val(dr("taxable"))
                                End If

                            ElseIf Trim(dr("etype") & String.Empty) = "CENTRAL" And Trim(dr("gstno") & String.Empty).Length = 0 Then
                                If dr("mybook") = "O" Or dr("mybook") = "DS" Then
                                    myInvcB += Val(dr("taxable"))
                                Else
                                    myInvcB -= Val(dr("taxable"))
                                End If

                            End If
                            myProgress.Report(myc)
                            myc += 1
                        Next

                        ' Totals go to fixed cells: row 5 holds CENTRAL registered, row 6 LOCAL
                        ' registered, row 7 CENTRAL unregistered and row 8 LOCAL unregistered,
                        ' each in column 3, with columns 2 and 4 set to 0.00. Math.Round rounds
                        ' half to even by default, so a total of 0.125 is written as 0.12.
                        myWs.Cells(5, 2).Value = "0.00"
                        myWs.Cells(5, 3).Value = Math.Round(myInvc, 2)
                        myWs.Cells(5, 4).Value = "0.00"
                        myWs.Cells(6, 2).Value = "0.00"
                        myWs.Cells(6, 3).Value = Math.Round(myinvd, 2)
                        myWs.Cells(6, 4).Value = "0.00"
                        myWs.Cells(7, 2).Value = "0.00"
                        myWs.Cells(7, 3).Value = Math.Round(myInvcB, 2)
                        myWs.Cells(7, 4).Value = "0.00"
                        myWs.Cells(8, 2).Value = "0.00"
                        myWs.Cells(8, 3).Value = Math.Round(myinvdB, 2)
                        myWs.Cells(8, 4).Value = "0.00"
                        myWs.Columns.AutoFit()
                    Catch ex As Exception
                        MsgBox(ex.ToString)
                    End Try


                    Try
                        myWs = CType(myWb.Sheets("hsn"), Excel.Worksheet)
                        MyProgressName.Report("Generating HSN")
                        myProgressMaxCount.Report(dtHsn.Rows.Count)
                        Dim myarr(DGV.Rows.Count, 9) As String

                        Dim mykey As String = String.Empty

                        cnt = -1
                        ' Sorting on code, details, unit and gst keeps equal keys adjacent, so
                        ' each combination becomes one line.
                        For Each dr As DataRow In dtHsn.Select("", "code,details,unit,gst")
                            ' The key joins trimmed code, details as stored, trimmed unit and Val
                            ' of gst, with no separators. A row whose key differs from the
                            ' previous one opens a new line. InvNa is not reset before this loop,
                            ' so the first row opens its line only because mykey starts empty.
                            If mykey <> Trim(dr("code") & String.Empty) & dr("details") & Trim(dr("unit") & String.Empty) & Val(dr("gst")) Or InvNa = 0 Then
                                cnt += 1
                                InvNa += 1
                                myProgress.Report(InvNa)
                            End If

                            ' Commas are removed from code and details before writing, while the
                            ' grouping key keeps them.
                            myWs.Cells(5 + cnt, 1).Value = Replace((dr("code") & String.Empty), ",", "")
                            myWs.Cells(5 + cnt, 2).Value = Replace((dr("details") & String.Empty), ",", "")
                            myWs.Cells(5 + cnt, 3).Value = dr("unit") & String.Empty
                            If dr("flag") = "9" Then
                                ' Quantity, total value, taxable and the three tax amounts
                                ' accumulate in their cells; flag "9" adds and other flags
                                ' subtract. Column 5 is the full value: taxable 1000 with CGST 90
                                ' and SGST 90 adds 1180.00.
                                myWs.Cells(5 + cnt, 4).Value = Format(Val(myWs.Cells(5 + cnt, 4).Value & String.Empty) + Val(dr("qty")), "0.00")


                                myWs.Cells(5 + cnt, 5).Value = Format(Val(myWs.Cells(5 + cnt, 5).Value & String.Empty) + (Val(dr("taxable")) + Val(dr("igstamo")) + Val(dr("cgstamo")) + Val(dr("sgstamo"))), "0.00")


                                ' The rate column is not accumulated. Each row overwrites it with
                                ' igstp when igstamo is above zero, otherwise sgstp plus cgstp, so
                                ' 9 and 9 give 18.00.
                                myWs.Cells(5 + cnt, 6).Value = Format(IIf(Val(dr("igstamo")) > 0, Val(dr("igstp")), Val(dr("sgstp")) + Val(dr("cgstp"))), "0.00")
                                myWs.Cells(5 + cnt, 7).Value = Format(Val(myWs.Cells(5 + cnt, 7).Value & String.Empty) + Val(dr("taxable")), "0.00")


                                myWs.Cells(5 + cnt, 8).Value = Format(Val(myWs.Cells(5 + cnt, 8).Value & String.Empty) + Val(dr("igstamo")), "0.00")


                                myWs.Cells(5 + cnt, 9).Value = Format(Val(myWs.Cells(5 + cnt, 9).Value & String.Empty) + Val(dr("cgstamo")), "0.00")


                                myWs.Cells(5 + cnt, 10).Value = Format(Val(myWs.Cells(5 + cnt, 10).Value & String.Empty) + Val(dr("sgstamo")), "0.00")


                                myWs.Cells(5 + cnt, 11).Value = Format(Val(myWs.Cells(5 + cnt, 11).Value & String.Empty) + Val(dr("cess") + dr("adcess")), "0.00")


                            Else
                                myWs.Cells(5 + cnt, 4).Value = Format(Val(myWs.Cells(5 + cnt, 4).Value & String.Empty) - Val(dr("qty")), "0.00")


                                myWs.Cells(5 + cnt, 5).Value = Format(Val(myWs.Cells(5 + cnt, 5).Value & String.Empty) - (Val(dr("taxable")) + Val(dr("igstamo")) + Val(dr("cgstamo")) + Val(dr("sgstamo"))), "0.00")


                                myWs.Cells(5 + cnt, 6).Value = Format(IIf(Val(dr("igstamo")) > 0, Val(dr("igstp")), Val(dr("sgstp")) + Val(dr("cgstp"))), "0.00")
                                myWs.Cells(5 + cnt, 7).Value = Format(Val(myWs.Cells(5 + cnt, 7).Value & String.Empty) - Val(dr("taxable")), "0.00")


                                myWs.Cells(5 + cnt, 8).Value = Format(Val(myWs.Cells(5 + cnt, 8).Value & String.Empty) - Val(dr("igstamo")), "0.00")


                                myWs.Cells(5 + cnt, 9).Value = Format(Val(myWs.Cells(5 + cnt, 9).Value & String.Empty) - Val(dr("cgstamo")), "0.00")


                                myWs.Cells(5 + cnt, 10).Value = Format(Val(myWs.Cells(5 + cnt, 10).Value & String.Empty) - Val(dr("sgstamo")), "0.00")


                                myWs.Cells(5 + cnt, 11).Value = Format(Val(myWs.Cells(5 + cnt, 11).Value & String.Empty) - Val((dr("cess") + dr("adcess"))), "0.00")
                            End If


                            mykey = Trim(dr("code") & String.Empty) & dr("details") & Trim(dr("unit") & String.Empty) & Val(dr("gst"))


                        Next


                        mykey = String.Empty
                        InvNa = 0
                        ' dtHsnA rows are walked in table order and keyed on code and details
                        ' only, so a row merges only with an adjacent row of the same code and
                        ' details, whatever its unit or rate. mybook "O" or "DS" adds, anything
                        ' else subtracts, and cess is fixed at 0.00.
                        For Each dr As DataRow In dtHsnA.Rows
                            If mykey <> dr("code") & dr("details") Or InvNa = 0 Then
                                cnt += 1
                                InvNa += 1
                                myProgress.Report(InvNa)
                            End If

                            myWs.Cells(5 + cnt, 1).Value = Replace((dr("code") & String.Empty), ",", "")
                            myWs.Cells(5 + cnt, 2).Value = Replace((dr("details") & String.Empty), ",", "")
                            myWs.Cells(5 + cnt, 3).Value = dr("unit") & String.Empty

                            If dr("mybook") = "O" Or dr("mybook") = "DS" Then
                                myWs.Cells(5 + cnt, 4).Value = Format(Val(myWs.Cells(5 + cnt, 4).Value & String.Empty) + Val(dr("qty")), "0.00")


                                myWs.Cells(5 + cnt, 5).Value = Format(Val(myWs.Cells(5 + cnt, 5).Value & String.Empty) + (Val(dr("taxable")) + Val(dr("igstamo")) + Val(dr("cgstamo")) + Val(dr("sgstamo"))), "0.00")


                                myWs.Cells(5 + cnt, 6).Value = Format(IIf(Val(dr("igstamo")) > 0, Val(dr("igstp")), Val(dr("sgstp")) + Val(dr("cgstp"))), "0.00")
                                myWs.Cells(5 + cnt, 7).Value = Format(Val(myWs.Cells(5 + cnt, 7).Value & String.Empty) + Val(dr("taxable")), "0.00")


                                myWs.Cells(5 + cnt, 8).Value = Format(Val(myWs.Cells(5 + cnt, 8).Value & String.Empty) + Val(dr("igstamo")), "0.00")


                                myWs.Cells(5 + cnt, 9).Value = Format(Val(myWs.Cells(5 + cnt, 9).Value & String.Empty) + Val(dr("cgstamo")), "0.00")


                                myWs.Cells(5 + cnt, 10).Value = Format(Val(myWs.Cells(5 + cnt, 10).Value & String.Empty) + Val(dr("sgstamo")), "0.00")


                                myWs.Cells(5 + cnt, 11).Value = "0.00"

                            Else
                                myWs.Cells(5 + cnt, 4).Value = Format(Val(myWs.Cells(5 + cnt, 4).Value & String.Empty) - Val(dr("qty")), "0.00")


                                myWs.Cells(5 + cnt, 5).Value = Format(Val(myWs.Cells(5 + cnt, 5).Value & String.Empty) - (Val(dr("taxable")) + Val(dr("igstamo")) + Val(dr("cgstamo")) + Val(dr("sgstamo"))), "0.00")


                                myWs.Cells(5 + cnt, 6).Value = Format(IIf(Val(dr("igstamo")) > 0, Val(dr("igstp")), Val(dr("sgstp")) + Val(dr("cgstp"))), "0.00")
                                myWs.Cells(5 + cnt, 7).Value = Format(Val(myWs.Cells(5 + cnt, 7).Value & String.Empty) - Val(dr("taxable")), "0.00")


                                myWs.Cells(5 + cnt, 8).Value = Format(Val(myWs.Cells(5 + cnt, 8).Value & String.Empty) - Val(dr("igstamo")), "0.00")


                                myWs.Cells(5 + cnt, 9).Value = Format(Val(myWs.Cells(5 + cnt, 9).Value & String.Empty) - Val(dr("cgstamo")), "0.00")


                                myWs.Cells(5 + cnt, 10).Value = Format(Val(myWs.Cells(5 + cnt, 10).Value & String.Empty) - Val(dr("sgstamo")), "0.00")


                                myWs.Cells(5 + cnt, 11).Value = "0.00"
                            End If


                            mykey = Trim(dr("code") & String.Empty) & dr("details")
                        Next

                        myWs.Columns.AutoFit()
                    Catch ex As Exception
                        ' As on the earlier sheets, a failure here is shown to the user, and
                        ' the remaining sheets and the save still run.
                        MsgBox(ex.ToString)
                    End Try


                    Try
                        myWs = CType(myWb.Sheets("docs"), Excel.Worksheet)

                        MyProgressName.Report("Generating Documents")
                        myProgressMaxCount.Report(dtDocs.Rows.Count)
                        Dim myarr(DGV.Rows.Count, 2) As String


                        cnt = -1
                        Dim myVchNa As String = String.Empty
                        Dim myFTot As Double = 0
                        Dim myTCanc As Double = 0
                        InvNa = 0


                        ' Each docs row is one run of consecutive document numbers. A run
                        ' continues while the vcn equals the value Get_NextAlfaNumericValue
                        ' returns for the previous vcn; any other vcn closes the run and starts a
                        ' new row.
                        For Each dr As DataRow In dtDocs.Select("[type]='S'", "vcn")
                            ' myFTot and myTCanc count every row and every cancelled row before
                            ' the code knows whether the current row continues the run.
                            myFTot += 1
                            If dr("canc") = "Y" Then
                                myTCanc += 1
                            End If
                            ' The first row of the loop only opens a run, since there is no
                            ' previous vcn to compare with; a nonzero InvNa marks that a run is
                            ' open.
                            If InvNa = 0 Then
                                cnt += 1
                                myWs.Cells(5 + cnt, 1).Value = "Invoices for outward supply"
                                myWs.Cells(5 + cnt, 2).Value = dr("vcn")
                                myWs.Cells(5 + cnt, 3).Value = ""
                                myWs.Cells(5 + cnt, 4).Value = String.Empty
                                myWs.Cells(5 + cnt, 5).Value = String.Empty
                                InvNa += 1
                            Else
                                ' On a break the current row has already been counted into myFTot,
                                ' so the closed run is given myFTot - 1. Example: for A1, A2, A3,
                                ' A5, where Get_NextAlfaNumericValue gives A2 for A1 and A3 for A2
                                ' but not A5 for A3, myFTot is 4 at A5. The run A1 to A3 gets 3,
                                ' and the count restarts at 1 for A5.
                                If Get_NextAlfaNumericValue(myVchNa) <> dr("vcn") Then
                                    myWs.Cells(5 + cnt, 3).Value = myVchNa
                                    myWs.Cells(5 + cnt, 4).Value = myFTot - 1
                                    myWs.Cells(5 + cnt, 5).Value = myTCanc
                                    myFTot = 0
                                    myTCanc = 0

                                    cnt += 1
                                    myWs.Cells(5 + cnt, 1).Value = "Invoices for outward supply"
                                    myWs.Cells(5 + cnt, 2).Value = dr("vcn")
                                    myWs.Cells(5 + cnt, 3).Value = ""
                                    myWs.Cells(5 + cnt, 4).Value = String.Empty
                                    myWs.Cells(5 + cnt, 5).Value = String.Empty
                                    InvNa += 1
                                    myFTot += 1
                                    If dr("canc") = "Y" Then
                                        myTCanc += 1
                                    End If
                                End If
                            End If
                            ' myVchNa is set after the break test, so the test and the closing end
                            ' column both see the previous row's number.
                            myVchNa = dr("vcn")
                            myProgress.Report(cnt)
                        Next

                        ' The last run is never closed inside the loop, so it is closed here with
                        ' the full myFTot, since no later row has been counted into it.
                        If myFTot > 0 Then
                            myWs.Cells(5 + cnt, 3).Value = myVchNa
                            myWs.Cells(5 + cnt, 4).Value = myFTot
                            myWs.Cells(5 + cnt, 5).Value = myTCanc
                        End If

                        ' Credit notes follow the invoice runs on the same sheet, sorted by type
                        ' and then vcn so that each type forms its own runs. cnt carries on, so
                        ' they start on the row after the last invoice run.
                        myVchNa = String.Empty
                        InvNa = 0
                        myFTot = 0
                        myTCanc = 0
                        For Each dr As DataRow In dtDocs.Select("[type]='R' or [type]='W' or [type]='CS' ", "[type],vcn")
                            myFTot += 1
                            If dr("canc") = "Y" Then
                                myTCanc += 1
                            End If


                            If InvNa = 0 Then
                                cnt += 1
                                myWs.Cells(5 + cnt, 1).Value = "Credit Note"
                                myWs.Cells(5 + cnt, 2).Value = dr("vcn")
                                myWs.Cells(5 + cnt, 3).Value = ""
                                myWs.Cells(5 + cnt, 4).Value = String.Empty
                                myWs.Cells(5 + cnt, 5).Value = String.Empty
                                InvNa += 1
                            Else
                                If Get_NextAlfaNumericValue(myVchNa) <> dr("vcn") Then
                                    myWs.Cells(5 + cnt, 3).Value = myVchNa
                                    myWs.Cells(5 + cnt, 4).Value = myFTot - 1
                                    myWs.Cells(5 + cnt, 5).Value = myTCanc
                                    myFTot = 0
                                    myTCanc = 0

                                    cnt += 1
                                    myWs.Cells(5 + cnt, 1).Value = "Credit Note"
                                    myWs.Cells(5 + cnt, 2).Value = dr("vcn")
                                    myWs.Cells(5 + cnt, 3).Value = ""
                                    myWs.Cells(5 + cnt, 4).Value = String.Empty
                                    myWs.Cells(5 + cnt, 5).Value = String.Empty
                                    InvNa += 1
                                    myFTot += 1
                                    If dr("canc") = "Y" Then
                                        myTCanc += 1
                                    End If
                                End If
                            End If
                            myVchNa = dr("vcn")
                            myProgress.Report(cnt)
                        Next
                        If myFTot > 0 Then
                            myWs.Cells(5 + cnt, 3).Value = myVchNa
                            myWs.Cells(5 + cnt, 4).Value = myFTot
                            myWs.Cells(5 + cnt, 5).Value = myTCanc
                        End If

                        myWs.Columns.AutoFit()
                    Catch ex As Exception
                        MsgBox(ex.ToString)
                    End Try

                    ' The workbook is saved, closed and Excel quit before the COM objects are
                    ' released. The copy in TEMP is deleted once Excel has been closed.
                    myWb.SaveAs(newFilePath)
                    myWb.Close()
                    myAppl.Quit()
                    releaseObject(myAppl)
                    releaseObject(myWb)
                    releaseObject(myWs)
                    ' MsgBox is modal, so deleting the temporary copy and opening the saved file
                    ' wait until the user dismisses the message.
                    MsgBox("File Save at " & newFilePath)

                    Try
                        ' A failure to delete the TEMP copy is ignored, so it cannot stop the
                        ' saved file from opening or the True result.
                        File.Delete(destinationFile)
                    Catch ex As Exception

                    End Try
                    ' _Status becomes True only after Process.Start returns, so a failure to start
                    ' the saved file leaves the result False.
                    Process.Start(newFilePath)
                    _Status = True
                Catch ex As Exception
                    ' Errors outside the per-sheet blocks, such as a failing SaveAs, are shown
                    ' here with just the message, and _Status stays False.
                    MsgBox(ex.Message)
                Finally
                    ' These lines clear the local references and restore the cursor on every path
                    ' out of the block.
                    myAppl = Nothing
                    myWb = Nothing
                    myWs = Nothing
                    Me.Cursor = Cursors.Default
                End Try
            ElseIf myFormName = "gstr2" Then
                ' This form is disabled before the comparison form is configured and shown. Show
                ' does not wait, so the function returns False at once and this form is still
                ' disabled at that point.
                Me.Enabled = False
                SalePurchaseRegisterForm.meLoadAs = "gst"
                SalePurchaseRegisterForm.myFormName = "gstr2comparison"
                SalePurchaseRegisterForm.meLoadFrom = Me.Name
                SalePurchaseRegisterForm.Show()
                SalePurchaseRegisterForm.Align_DGV_NewFormat_GSTR2_Compare()
                ' The dates are copied after Show and Align_DGV_NewFormat_GSTR2_Compare but before
                ' Fill_Ledger_NewFormat_GSTR2_Compare, so they are set when the fill runs.
                SalePurchaseRegisterForm.myDateFrom = myDateFrom
                SalePurchaseRegisterForm.myDateTo = myDateTo
                SalePurchaseRegisterForm.Fill_Ledger_NewFormat_GSTR2_Compare()
            ElseIf myFormName = "gstr3b" Then
                ' The gstr3b export runs with the "excel" argument, and its outcome does not
                ' change _Status, which stays False.
                gstr3b_NEW_Export("excel")
            End If
        Catch ex As Exception
            ' Any exception not caught inside a branch, for example from File.Copy or from
            ' starting Excel, ends here: the full exception text is shown and the result is False.
            _Status = False
            MsgBox(ex.ToString)
        End Try
        Return _Status
    End Function

End Class
