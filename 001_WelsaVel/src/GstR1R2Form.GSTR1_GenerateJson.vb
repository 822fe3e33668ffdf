' Assembles a GstR1Request.GSTR1Data object from the form's DataTables and writes it as one JSON
' file in a GstReurnsJson folder beside the application. A single function runs only when
' myFormName is "gstr1", and it fills b2b, b2cl, b2cs, cdnr, cdnur, nil, hsn and DocIssue in that
' order. The grouping passes share one scheme: a scratch "prn" column is rebuilt, rows are read
' through DataTable.Select snapshots, and each consumed row is marked "YES" so later loops skip
' it. Progress goes out through three IProgress callbacks, which carry a pass maximum, a running
' count and a stage name. GstR1_CreateJson then serialises the object, and the text is written
' out.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Text

Partial Public Class GstR1R2Form
    Inherits Form

    ''' <summary>
    ''' The three progress parameters are reported many times over the run. myProgressMaxCount is
    ''' called again at the start of each pass, myProgress carries the count within the current
    ''' pass, and MyProgressName is only set for the exempt, HSN and document stages. The Boolean
    ''' result reports only whether the outer Try finished. A section that fails inside its own Try
    ''' still lets the function return True.
    ''' </summary>
    Private Function GSTR1_GenerateJson(myProgress As IProgress(Of Integer), myProgressMaxCount As IProgress(Of Integer), MyProgressName As IProgress(Of String)) As Boolean
        ' Assigning to the function name sets the return value without leaving the function. Any
        ' path that exits before the final assignment therefore returns False, including a call
        ' made for another form name.
        GSTR1_GenerateJson = False

        ' For any other value of myFormName the whole body is skipped. No file is written, the
        ' cursor is not reset, and the function returns False.
        If myFormName = "gstr1" Then
            ' The folder is created once under the application's own directory, and later runs
            ' reuse it. Directory.CreateDirectory is reached only when the folder is missing, so
            ' an existing folder and the files in it are left as they are.
            If Not Directory.Exists(My.Application.Info.DirectoryPath & "\GstReurnsJson") Then
                Directory.CreateDirectory(My.Application.Info.DirectoryPath & "\GstReurnsJson")
            End If
            ' r.Next returns a non-negative Integer, and it is appended straight after the month
            ' name with no separator. In an English culture, a myDateTo in month 3 and a draw of
            ' 4821 would give a file name ending in "March4821.json".
            Dim r As New Random()
            ' The random number lets several runs in the same month write separate files instead
            ' of replacing one another. MonthName returns the month name for the current culture.
            JsonFileName = My.Application.Info.DirectoryPath & "\GstReurnsJson\GSTR1_Json_" & MonthName(Month(myDateTo)) & r.Next & ".json"

            'B2B,B2CL,B2CS,EXMP,CDNR,CDNUR,HSN,DOCS
            'Heading Start
            Dim GSTR1VM As New GstR1Request.GSTR1Data
            ' gstin is copied from CompGSTno, which this method reads but never sets. Whatever
            ' that value holds at call time goes into the header unchanged.
            GSTR1VM.gstin = CompGSTno
            ' fp is the two-digit month followed by the four-digit year of myDateTo. Month 3, for
            ' example, gives "03" and then the year.
            GSTR1VM.fp = Format(myDateTo, "MMyyyy")
            ' The hash field is the fixed text "hash" and is not computed from the return's
            ' contents.
            GSTR1VM.hash = "hash"
            ' The version text is a fixed literal. Nothing in this method derives it from the
            ' data.
            GSTR1VM.version = "GST3.2.2"
            Dim ErrorLog As String = String.Empty
            ' i is the running progress count shared by many passes. It counts invoices or notes
            ' in most passes and transactions in the second B2CS pass. It is set back to 0 at
            ' several points so that a new pass can report from the start again.
            Dim i As Integer = 0
            Dim TotalInvoices As Double = 0
            Dim CurInvoice As Double
            'Heading End
            Try
                ' Each return section has its own Try. A failure shows a message box and moves on
                ' to the next section, so the JSON can be written with that section missing or
                ' only partly filled.
                Try
                    'B2B
                    Dim myFilter As String = "type='S' AND gstno<>'' AND substring(tax,1,1)='T'"
                    ' myRows holds the outer snapshot of every matching B2B row. myRows1 is
                    ' refilled once per party with that party's rows.
                    Dim myRows() As DataRow
                    Dim myRows1() As DataRow
                    ' The progress maximum for this pass is the number of B2B rows. Progress then
                    ' advances once per invoice (vcn), so it may end below the maximum.
                    myProgressMaxCount.Report(dtB2B.Select(myFilter, "vcn").Count)
                    ' Every pass starts by dropping and re-adding the "prn" marker column, so all
                    ' rows begin unmarked. Remove throws when the column is absent, and that error
                    ' is ignored on purpose. The same pattern repeats before each later pass.
                    Try
                        dtB2B.Columns.Remove("prn")
                    Catch ex As Exception

                    End Try
                    ' A newly added DataColumn holds DBNull in every row. Concatenating DBNull
                    ' with String.Empty gives "", so every row compares unequal to "YES" until a
                    ' loop marks it.
                    dtB2B.Columns.Add("prn")
                    ' The b2b list is created fresh only here. The dtB2BAcc pass further down adds
                    ' to this same list, so it must run after this assignment.
                    GSTR1VM.b2b = New List(Of GstR1Request.B2BTransaction)
                    ' myFilter keeps rows of type 'S' with a non-empty gstno whose tax text starts
                    ' with 'T'. SUBSTRING in DataTable expressions counts from 1, so
                    ' substring(tax,1,1) is the first character. Sorting by vcn makes the first
                    ' unmarked row of each party the one with its lowest vcn.
                    myRows = dtB2B.Select(myFilter, "vcn")
                    ' This builds a three-level grouping. The outer loop gives one B2BTransaction
                    ' per gstno, the middle loop gives one Invoice per vcn for that gstno, and the
                    ' inner loop turns every row of that vcn into a numbered Item.
                    For Each dr As DataRow In myRows
                        ' Each Select returns a snapshot array taken before any row is marked. The
                        ' "YES" marker in prn is therefore the only thing that stops a row from
                        ' being emitted again once an inner loop has already consumed it.
                        If Trim(dr("prn") & String.Empty) <> "YES" Then
                            ' One B2BTransaction is built per party, and it is added to
                            ' GSTR1VM.b2b only after all of that party's invoices are in its inv
                            ' list.
                            Dim myB2BTrans As New GstR1Request.B2BTransaction
                            myB2BTrans.inv = New List(Of GstR1Request.Invoice)
                            myB2BTrans.ctin = dr("gstno") & String.Empty
                            ' The party filter repeats myFilter's conditions and adds equality on
                            ' this row's gstno, so the rows of other parties never enter this
                            ' transaction.
                            Dim myVCNFilter As String = "gstno='" & dr("gstno") & "' and type='S' AND gstno<>'' AND substring(tax,1,1)='T'"
                            myRows1 = dtB2B.Select(myVCNFilter, "vcn")
                            For Each dr1 As DataRow In myRows1
                                If Trim(dr1("prn") & String.Empty) <> "YES" Then
                                    ' Each Invoice takes its number, date, place and value from
                                    ' the first unmarked row of its vcn. Later rows with the same
                                    ' vcn contribute only items.
                                    Dim myInoice As New GstR1Request.Invoice
                                    myInoice.itms = New List(Of GstR1Request.Item)
                                    myInoice.inum = dr1("vcn") & String.Empty
                                    ' The date is written as day, month and four-digit year joined
                                    ' by hyphens. Day 5 of month 3 becomes "05-03-" followed by
                                    ' the year.
                                    myInoice.idt = Format(dr1("date"), "dd-MM-yyyy")

                                    ' The invoice value is the sum of the five payment columns.
                                    ' Val turns an empty string into 0. Example: cash 500, final
                                    ' 0, amtCard1 1200, amtCard2 0, amtCheque 0 gives 1700.
                                    myInoice.val = CDec(Val(Val(dr1("cash") & String.Empty) + Val(dr1("final") & String.Empty) + Val(dr1("amtCard1") & String.Empty) + Val(dr1("amtCard2") & String.Empty) + Val(dr1("amtCheque") & String.Empty)))
                                    ' The place of supply is the first two characters of paradd. A
                                    ' shorter value yields whatever characters are present.
                                    myInoice.pos = Mid(dr1("paradd"), 1, 2)
                                    ' Every B2B invoice is reported with reverse charge "N" and
                                    ' invoice type "R".
                                    myInoice.rchrg = "N"
                                    myInoice.InvTyp = "R"
                                    Dim myRowcount As Integer = 1
                                    ' This filter narrows to one vcn of one party. The item loop
                                    ' below marks every row it returns, which is why the middle
                                    ' loop then skips the remaining rows of that vcn and yields
                                    ' exactly one Invoice per vcn.
                                    Dim myVCNFilter1 As String = "vcn='" & dr1("vcn") & "' and gstno='" & dr("gstno") & "' and type='S' AND gstno<>'' AND substring(tax,1,1)='T'"
                                    Dim myRows2() As DataRow = dtB2B.Select(myVCNFilter1, "vcn")
                                    For Each dr2 As DataRow In myRows2
                                        If Trim(dr2("prn") & String.Empty) <> "YES" Then
                                            Dim myItem As New GstR1Request.Item
                                            ' Item numbers restart at 1 for every invoice and
                                            ' follow the order of the rows returned by the vcn
                                            ' filter.
                                            myItem.num = myRowcount
                                            myRowcount = myRowcount + 1
                                            ' The rate is igstp when it is positive, otherwise
                                            ' cgstp + sgstp. Example: cgstp 9 and sgstp 9 give 18.
                                            ' IIf evaluates both branches, so both expressions are
                                            ' computed even when only one is used.
                                            myItem.ItmDet.rt = CDec(IIf(dr2("igstp") > 0, Math.Round(Val(dr2("igstp")), 2), Math.Round(Val(dr2("cgstp") + dr2("sgstp")), 2)))
                                            ' Math.Round on a Double with a digit count rounds a
                                            ' midpoint to the even neighbour. For example, 10.125
                                            ' becomes 10.12, not 10.13. Val then reads the rounded
                                            ' number back before CDec stores it as Decimal.
                                            myItem.ItmDet.txval = CDec(Val(Math.Round(Val(dr2("taxable")), 2)))
                                            ' The IGST, SGST and CGST amounts are copied from
                                            ' their columns after rounding. They are not
                                            ' recomputed from rt and txval, so an item's amounts
                                            ' and rate can disagree if the source rows do.
                                            myItem.ItmDet.iamt = CDec(Val(Math.Round(Val(dr2("igstamo")), 2)))
                                            myItem.ItmDet.samt = CDec(Val(Math.Round(Val(dr2("sgstamo")), 2)))
                                            myItem.ItmDet.camt = CDec(Val(Math.Round(Val(dr2("cgstamo")), 2)))
                                            ' csamt is the rounded sum of cess and adcess. Cess
                                            ' 12.5 and adcess 3 give 15.5.
                                            myItem.ItmDet.csamt = CDec(Val(Math.Round(Val(dr2("cess") + dr2("adcess")), 2)))
                                            myInoice.itms.Add(myItem)
                                            ' The marked row can be the same DataRow as dr1 or dr,
                                            ' and the later marks on those rows at the end of
                                            ' their loops are then repeats with no further effect.
                                            dr2("prn") = "YES"
                                        End If
                                    Next
                                    myB2BTrans.inv.Add(myInoice)
                                    i = i + 1
                                    ' Progress is reported once per completed invoice, after all
                                    ' its items have been read.
                                    myProgress.Report(i)
                                    dr1("prn") = "YES"
                                End If
                            Next
                            ' The transaction is added even if its inv list stayed empty. It still
                            ' carries the ctin of the row that opened it.
                            GSTR1VM.b2b.Add(myB2BTrans)
                            ' Marking the outer row matters only for later outer iterations. Every
                            ' other row of this party was already marked by the middle loop, so
                            ' each gstno yields one transaction in this pass.
                            dr("prn") = "YES"
                        End If
                    Next
                    ' The count restarts so that the dtB2BAcc pass reports progress from 1 against
                    ' its own maximum.
                    i = 0
                    ' This second pass appends to the same b2b list. A gstno found both in dtB2B
                    ' and in dtB2BAcc therefore appears as two separate b2b entries.
                    myProgressMaxCount.Report(dtB2BAcc.Select("(gstno<>'') and substring(tax,1,1)='T'", "").Count)
                    Try
                        dtB2BAcc.Columns.Remove("prn")
                    Catch ex As Exception

                    End Try
                    ' dtB2BAcc gets its own scratch column, independent of the marks on dtB2B.
                    dtB2BAcc.Columns.Add("prn")
                    ' This filter has no type condition, and an empty sort string is passed. Any
                    ' dtB2BAcc row with a gstno and a tax beginning with 'T' counts, whatever its
                    ' type.
                    For Each dr As DataRow In dtB2BAcc.Select("(gstno<>'') and substring(tax,1,1)='T'", "")
                        If Trim(dr("prn") & String.Empty) <> "YES" Then
                            Dim myB2BTrans As New GstR1Request.B2BTransaction
                            myB2BTrans.ctin = dr("gstno") & String.Empty
                            ' A party's invoices from this table are visited in vcn order, the
                            ' same as in the first pass.
                            For Each dr1 As DataRow In dtB2BAcc.Select("gstno='" & dr("gstno") & "' AND gstno<>'' AND substring(tax,1,1)='T'", "vcn")
                                If Trim(dr1("prn") & String.Empty) <> "YES" Then
                                    Dim myInoice As New GstR1Request.Invoice
                                    myInoice.inum = dr1("vcn") & String.Empty
                                    ' Account rows carry their date in pdate rather than date, and
                                    ' it uses the same day-month-year pattern.
                                    myInoice.idt = Format(dr1("pdate"), "dd-MM-yyyy")
                                    ' The value is taken directly from pamount rather than summed
                                    ' from payment columns. An empty or non-numeric pamount makes
                                    ' Convert.ToDecimal throw, and the section's Catch then shows
                                    ' the message and drops the rest of the B2B work.
                                    myInoice.val = Convert.ToDecimal(dr1("pamount") & String.Empty)
                                    myInoice.pos = Mid(dr1("paradd"), 1, 2)
                                    myInoice.rchrg = "N"
                                    myInoice.InvTyp = "R"
                                    Dim myRowcount As Integer = 1

                                    ' Items are found by vcn and party within dtB2BAcc. They carry
                                    ' rate, taxable value and the three tax amounts like the first
                                    ' pass.
                                    For Each dr2 As DataRow In dtB2BAcc.Select("vcn='" & dr1("vcn") & "' and gstno='" & dr("gstno") & "' AND gstno<>'' AND substring(tax,1,1)='T'", "vcn")
                                        If Trim(dr2("prn") & String.Empty) <> "YES" Then
                                            Dim myItem As New GstR1Request.Item
                                            myItem.num = myRowcount
                                            myRowcount = myRowcount + 1
                                            myItem.ItmDet.rt = CDec(IIf(dr2("igstp") > 0, Math.Round(Val(dr2("igstp")), 2), Math.Round(Val(dr2("cgstp") + dr2("sgstp")), 2)))
                                            myItem.ItmDet.txval = CDec(Math.Round(Val(dr2("taxable")), 2))
                                            myItem.ItmDet.iamt = CDec(Math.Round(Val(dr2("igstamo")), 2))
                                            myItem.ItmDet.samt = CDec(Math.Round(Val(dr2("sgstamo")), 2))
                                            myItem.ItmDet.camt = CDec(Math.Round(Val(dr2("cgstamo")), 2))
                                            ' Rows from dtB2BAcc never carry cess in the B2B
                                            ' output.
                                            myItem.ItmDet.csamt = 0
                                            myInoice.itms.Add(myItem)
                                            dr2("prn") = "YES"
                                        End If
                                    Next
                                    myB2BTrans.inv.Add(myInoice)
                                    i = i + 1
                                    ' Progress is reported per invoice of dtB2BAcc against the
                                    ' maximum reported just before this pass.
                                    myProgress.Report(i)
                                    dr1("prn") = "YES"
                                End If
                            Next
                            ' Entries appended here follow all entries from the dtB2B pass in the
                            ' b2b list, so output order is every dtB2B party first and every
                            ' dtB2BAcc party after.
                            GSTR1VM.b2b.Add(myB2BTrans)
                            dr("prn") = "YES"
                        End If
                    Next

                Catch ex As Exception
                    ' ex.ToString shows the exception type, message and stack trace. Whatever this
                    ' section had already added to GSTR1VM stays there and is serialised later.
                    MsgBox(ex.ToString)
                End Try

                Try
                    'B2CL
                    myProgressMaxCount.Report(dtB2B.Select("type='S' and salun='CENTRAL' AND (gstno='' or gstno is null) and (ISNULL(cash,0)+ISNULL(final,0)+ISNULL(amtcard1,0)+ISNULL(amtcard2,0)+ISNULL(amtCheque,0))>100000 and substring(tax,1,1)='T'", "vcn").Count)
                    Try
                        dtB2B.Columns.Remove("prn")
                    Catch ex As Exception

                    End Try
                    dtB2B.Columns.Add("prn")

                    ' The b2cl list is created only here. Both B2CL passes add to it, and each
                    ' entry groups the invoices of one paradd value.
                    GSTR1VM.b2cl = New List(Of GstR1Request.B2CLTransaction)
                    ' B2CL entries are grouped by the full paradd value, while pos keeps only its
                    ' first two characters. Two paradd values with the same prefix therefore
                    ' produce two entries with the same pos.
                    For Each dr As DataRow In dtB2B.Select("type='S' and salun='CENTRAL' AND (gstno='' or gstno is null) and (ISNULL(cash,0)+ISNULL(final,0)+ISNULL(amtcard1,0)+ISNULL(amtcard2,0)+ISNULL(amtCheque,0))>100000 and substring(tax,1,1)='T'", "paradd")
                        ' The outer rows are sorted by paradd, so each place is opened at its
                        ' first unmarked row and then fully consumed by the middle loop.
                        If Trim(dr("prn") & String.Empty) <> "YES" Then
                            Dim myB2BTrans As New GstR1Request.B2CLTransaction
                            myB2BTrans.inv = New List(Of GstR1Request.B2CLInvoice)
                            myB2BTrans.pos = Mid(dr("paradd") & String.Empty, 1, 2) & String.Empty
                            ' Within a place the sort key is paradd, which is the same for every
                            ' row of the group. Invoice order inside a B2CL entry therefore does
                            ' not follow vcn.
                            For Each dr1 As DataRow In dtB2B.Select("paradd='" & dr("paradd") & "' and type='S' and salun='CENTRAL' AND (gstno='' or gstno is null) and (ISNULL(cash,0)+ISNULL(final,0)+ISNULL(amtcard1,0)+ISNULL(amtcard2,0)+ISNULL(amtCheque,0))>100000 and substring(tax,1,1)='T'", "paradd")
                                If Trim(dr1("prn") & String.Empty) <> "YES" Then
                                    Dim myInoice As New GstR1Request.B2CLInvoice
                                    myInoice.itms = New List(Of GstR1Request.B2CLItem)
                                    myInoice.inum = dr1("vcn") & String.Empty
                                    ' The date uses the same day-month-year pattern as B2B, and it
                                    ' is read from the sales row's date column.
                                    myInoice.idt = Format(dr1("date"), "dd-MM-yyyy")
                                    ' The value is stored as text with two decimals. Example:
                                    ' 150000.5 becomes "150000.50".
                                    myInoice.val = Format((Val(dr1("cash") & String.Empty) + Val(dr1("final") & String.Empty) + Val(dr1("amtCard1") & String.Empty) + Val(dr1("amtCard2") & String.Empty) + Val(dr1("amtCheque") & String.Empty)), "0.00")
                                    Dim myRowcount As Integer = 1
                                    ' Items are the rows sharing this vcn and paradd under the
                                    ' same B2CL conditions. All of them are marked as they are
                                    ' read.
                                    For Each dr2 As DataRow In dtB2B.Select("vcn='" & dr1("vcn") & "' AND paradd='" & dr("paradd") & "' and type='S' and salun='CENTRAL' AND (gstno='' or gstno is null) and (ISNULL(cash,0)+ISNULL(final,0)+ISNULL(amtcard1,0)+ISNULL(amtcard2,0)+ISNULL(amtCheque,0))>100000 and substring(tax,1,1)='T'", "vcn")
                                        If Trim(dr2("prn") & String.Empty) <> "YES" Then
                                            Dim myItem As New GstR1Request.B2CLItem
                                            myItem.num = myRowcount
                                            myRowcount = myRowcount + 1
                                            ' B2CL items carry only rate, taxable value, IGST
                                            ' amount and cess. No CGST or SGST amounts are set on
                                            ' them.
                                            myItem.ItmDet.rt = CDec(IIf(dr2("igstp") > 0, Math.Round(Val(dr2("igstp")), 2), Math.Round(Val(dr2("cgstp") + dr2("sgstp")), 2)))
                                            myItem.ItmDet.txval = CDec(Math.Round(Val(dr2("taxable")), 2))
                                            myItem.ItmDet.iamt = CDec(Math.Round(Val(dr2("igstamo")), 2))
                                            myItem.ItmDet.csamt = CDec(Math.Round(Val(dr2("cess") + dr2("adcess")), 2))
                                            myInoice.itms.Add(myItem)
                                            dr2("prn") = "YES"
                                        End If
                                    Next
                                    myB2BTrans.inv.Add(myInoice)
                                    i = i + 1
                                    myProgress.Report(i)
                                    dr1("prn") = "YES"
                                End If
                            Next
                            ' Each place is added once per pass. A paradd present in both dtB2B
                            ' and dtB2BAcc produces one entry from each pass.
                            GSTR1VM.b2cl.Add(myB2BTrans)
                            dr("prn") = "YES"
                        End If
                    Next
                    i = 0
                    ' The dtB2BAcc B2CL filter tests etype instead of salun. It compares taxable
                    ' plus the three tax amounts with 100000 instead of summing payment columns,
                    ' and it uses no ISNULL.
                    myProgressMaxCount.Report(dtB2BAcc.Select("etype='CENTRAL' AND (gstno='' or gstno is null) and (taxable+igstamo+cgstamo+sgstamo)>100000 and substring(tax,1,1)='T'", "").Count)
                    Try
                        dtB2BAcc.Columns.Remove("prn")
                    Catch ex As Exception

                    End Try
                    dtB2BAcc.Columns.Add("prn")
                    For Each dr As DataRow In dtB2BAcc.Select("etype='CENTRAL' AND (gstno='' or gstno is null) and (taxable+igstamo+cgstamo+sgstamo)>100000 and substring(tax,1,1)='T'", "")
                        If Trim(dr("prn") & String.Empty) <> "YES" Then
                            Dim myB2BTrans As New GstR1Request.B2CLTransaction
                            myB2BTrans.inv = New List(Of GstR1Request.B2CLInvoice)
                            myB2BTrans.pos = Mid(dr("paradd") & String.Empty, 1, 2) & String.Empty
                            For Each dr1 As DataRow In dtB2BAcc.Select("paradd='" & dr("paradd") & "' AND etype='CENTRAL' AND (gstno='' or gstno is null) and (taxable+igstamo+cgstamo+sgstamo)>100000 and substring(tax,1,1)='T'", "paradd")
                                If Trim(dr1("prn") & String.Empty) <> "YES" Then
                                    Dim myInoice As New GstR1Request.B2CLInvoice
                                    myInoice.itms = New List(Of GstR1Request.B2CLItem)
                                    myInoice.inum = dr1("vcn") & String.Empty
                                    myInoice.idt = Format(dr1("pdate"), "dd-MM-yyyy")
                                    ' Val reads pamount, with an empty value giving 0, and the
                                    ' result is written as text with two decimals. A pamount of
                                    ' 100500 becomes "100500.00".
                                    myInoice.val = Format(Val(dr1("pamount") & String.Empty), "0.00")
                                    Dim myRowcount As Integer = 1
                                    For Each dr2 As DataRow In dtB2BAcc.Select("vcn='" & dr1("vcn") & "' AND paradd='" & dr("paradd") & "' AND etype='CENTRAL' AND (gstno='' or gstno is null) and (taxable+igstamo+cgstamo+sgstamo)>100000 and substring(tax,1,1)='T'", "vcn")
                                        If Trim(dr2("prn") & String.Empty) <> "YES" Then
                                            Dim myItem As New GstR1Request.B2CLItem
                                            myItem.num = myRowcount
                                            myRowcount = myRowcount + 1
                                            myItem.ItmDet.rt = CDec(IIf(dr2("igstp") > 0, Math.Round(Val(dr2("igstp")), 2), Math.Round(Val(dr2("cgstp") + dr2("sgstp")), 2)))
                                            ' These values are rounded Doubles assigned without
                                            ' CDec. Cess is set to 0 for every dtB2BAcc item.
                                            myItem.ItmDet.txval = Math.Round(Val(dr2("taxable")), 2)
                                            myItem.ItmDet.iamt = Math.Round(Val(dr2("igstamo")), 2)
                                            myItem.ItmDet.csamt = 0
                                            myInoice.itms.Add(myItem)
                                            dr2("prn") = "YES"
                                        End If
                                    Next
                                    myB2BTrans.inv.Add(myInoice)
                                    i = i + 1
                                    myProgress.Report(i)
                                    dr1("prn") = "YES"
                                End If
                            Next
                            GSTR1VM.b2cl.Add(myB2BTrans)
                            dr("prn") = "YES"
                        End If
                    Next
                Catch ex As Exception
                    MsgBox(ex.ToString)
                End Try

                Try
                    'B2CS
                    myProgressMaxCount.Report(dtB2B.Select("type='S' AND (gstno='' or gstno is null) and ((ISNULL(cash,0)+ISNULL(final,0)+ISNULL(amtcard1,0)+ISNULL(amtcard2,0)+ISNULL(amtCheque,0))<=100000  or ((ISNULL(cash,0)+ISNULL(final,0)+ISNULL(amtcard1,0)+ISNULL(amtcard2,0)+ISNULL(amtCheque,0))>100000 and salun='LOCAL')) and substring(tax,1,1)='T'", "paradd").Count)
                    ' The counter starts at -1 so that the first progress report, made after the
                    ' first row, is 0.
                    Dim B2CSCounter As Integer = -1
                    ' For_Place is read only in the dtB2BAcc pass. There it holds the trimmed
                    ' paradd of the previous row for change detection.
                    Dim For_Place As String
                    Try
                        dtB2B.Columns.Remove("prn")
                    Catch ex As Exception

                    End Try
                    dtB2B.Columns.Add("prn")
                    ' The b2cs list is created once here. The first pass adds one entry per place
                    ' and rate pair, and the second pass adds its own entries after them.
                    GSTR1VM.b2cs = New List(Of GstR1Request.B2CSTransaction)
                    For_Place = String.Empty
                    ' This first instance is replaced before any amounts are added to it in either
                    ' pass. The variable is declared here so both passes can share it.
                    Dim myB2CSTrans As New GstR1Request.B2CSTransaction
                    ' B2CS rows are grouped by place (paradd) and then by the igstp/sgstp pair.
                    ' Each distinct pair within a place yields one B2CSTransaction holding the
                    ' summed amounts.
                    For Each dr As DataRow In dtB2B.Select("type='S' AND (gstno='' or gstno is null) and ((ISNULL(cash,0)+ISNULL(final,0)+ISNULL(amtcard1,0)+ISNULL(amtcard2,0)+ISNULL(amtCheque,0))<=100000  or ((ISNULL(cash,0)+ISNULL(final,0)+ISNULL(amtcard1,0)+ISNULL(amtcard2,0)+ISNULL(amtCheque,0))>100000 and salun='LOCAL')) and substring(tax,1,1)='T'", "paradd,igstp,sgstp")
                        If Trim(dr("prn") & String.Empty) <> "YES" Then
                            ' The middle loop walks one place in igstp, sgstp order. Each unmarked
                            ' row there opens a rate pair whose rows the inner loop then consumes.
                            For Each dr1 As DataRow In dtB2B.Select("paradd='" & dr("paradd") & "' and type='S' AND (gstno='' or gstno is null) and ((ISNULL(cash,0)+ISNULL(final,0)+ISNULL(amtcard1,0)+ISNULL(amtcard2,0)+ISNULL(amtCheque,0))<=100000  or ((ISNULL(cash,0)+ISNULL(final,0)+ISNULL(amtcard1,0)+ISNULL(amtcard2,0)+ISNULL(amtCheque,0))>100000 and salun='LOCAL')) and substring(tax,1,1)='T'", "paradd,igstp,sgstp")
                                If Trim(dr1("prn") & String.Empty) <> "YES" Then
                                    ' A new transaction is started for every unmarked rate pair,
                                    ' so totals never carry over from one pair or place to the
                                    ' next.
                                    myB2CSTrans = New GstR1Request.B2CSTransaction
                                    ' Rows are matched on exact igstp and sgstp values, with no
                                    ' test on cgstp. The numbers are placed in the filter
                                    ' unquoted.
                                    For Each dr2 As DataRow In dtB2B.Select("sgstp=" & dr1("sgstp") & " and igstp=" & dr1("igstp") & " and paradd='" & dr("paradd") & "' and type='S' AND (gstno='' or gstno is null) and ((ISNULL(cash,0)+ISNULL(final,0)+ISNULL(amtcard1,0)+ISNULL(amtcard2,0)+ISNULL(amtCheque,0))<=100000  or ((ISNULL(cash,0)+ISNULL(final,0)+ISNULL(amtcard1,0)+ISNULL(amtcard2,0)+ISNULL(amtCheque,0))>100000 and salun='LOCAL')) and substring(tax,1,1)='T'", "paradd,igstp,sgstp")
                                        If Trim(dr2("prn") & String.Empty) <> "YES" Then
                                            ' SplyTy, pos and rt are overwritten by every row in
                                            ' the group. The values from the last row of the group
                                            ' are the ones kept.
                                            If dr2("salun") = "LOCAL" Then
                                                myB2CSTrans.SplyTy = "INTRA"
                                            Else
                                                myB2CSTrans.SplyTy = "INTER"
                                            End If
                                            ' Every B2CS transaction gets typ "OE", in both
                                            ' passes.
                                            myB2CSTrans.typ = "OE"
                                            myB2CSTrans.pos = Mid(dr2("paradd") & String.Empty, 1, 2) & String.Empty
                                            myB2CSTrans.rt = CDec(IIf(dr2("igstp") > 0, Math.Round(Val(dr2("igstp")), 2), Math.Round(Val(dr2("cgstp") + dr2("sgstp")), 2)))


                                            ' A flag of "9" adds the row's amounts. Any other flag
                                            ' subtracts them, so returns reduce the net B2CS
                                            ' totals. Example: a sale with taxable 1000 and a
                                            ' return with taxable 200 at the same place and rate
                                            ' give txval 800.
                                            If dr2("flag") = "9" Then
                                                myB2CSTrans.txval = myB2CSTrans.txval + Math.Round(Val(dr2("taxable")), 2)
                                                myB2CSTrans.csamt = myB2CSTrans.csamt + Math.Round(Val(dr2("cess") + dr2("adcess")), 2)
                                                myB2CSTrans.iamt = myB2CSTrans.iamt + Math.Round(Val(dr2("igstamo")), 2)
                                                myB2CSTrans.camt = myB2CSTrans.camt + Math.Round(Val(dr2("cgstamo")), 2)
                                                myB2CSTrans.samt = myB2CSTrans.samt + Math.Round(Val(dr2("sgstamo")), 2)

                                            Else
                                                myB2CSTrans.txval = myB2CSTrans.txval - Math.Round(Val(dr2("taxable")), 2)
                                                myB2CSTrans.csamt = myB2CSTrans.csamt - Math.Round(Val(dr2("cess") + dr2("adcess")), 2)
                                                myB2CSTrans.iamt = myB2CSTrans.iamt - Math.Round(Val(dr2("igstamo")), 2)
                                                myB2CSTrans.camt = myB2CSTrans.camt - Math.Round(Val(dr2("cgstamo")), 2)
                                                myB2CSTrans.samt = myB2CSTrans.samt - Math.Round(Val(dr2("sgstamo")), 2)
                                            End If
                                            B2CSCounter = B2CSCounter + 1
                                            myProgress.Report(B2CSCounter)
                                        End If
                                        ' The row is marked here even when it was already marked,
                                        ' so marking does not depend on the check above.
                                        dr2("prn") = "YES"
                                    Next
                                    ' The transaction is added only after the inner loop has
                                    ' summed all rows of its place and rate pair. Returns can
                                    ' therefore leave negative net totals in the output.
                                    GSTR1VM.b2cs.Add(myB2CSTrans)
                                End If
                                ' dr1 is marked whether or not it was already marked. Since the
                                ' inner loop marked every row of its pair, later rows of the same
                                ' pair in the middle loop fail the check and start nothing.
                                dr1("prn") = "YES"
                            Next
                            dr("prn") = "YES"
                        End If
                    Next

                    ' Setting CurInvoice and i to 0 makes the first dtB2BAcc row satisfy the i = 0
                    ' test, so it always opens a new transaction.
                    CurInvoice = 0
                    i = 0
                    B2CSCounter = -1
                    ' Here grouping depends on consecutive rows instead of a filter per group.
                    ' Rows are sorted only by paradd, so within one place, rows whose igstp+sgstp
                    ' alternates start a new transaction at each change instead of merging.
                    myProgressMaxCount.Report(dtB2BAcc.Select("(gstno='' or gstno is null) and ((pamount)<=100000 OR ((pamount)>100000 and etype='LOCAL')) and substring(tax,1,1)='T'", "paradd").Count)
                    For_Place = String.Empty
                    Try
                        dtB2BAcc.Columns.Remove("prn")
                    Catch ex As Exception

                    End Try
                    dtB2BAcc.Columns.Add("prn")
                    ' The dtB2BAcc B2CS filter keeps rows with no gstno where pamount is at most
                    ' 100000, or above 100000 with etype LOCAL. Rows come sorted by paradd only.
                    For Each dr As DataRow In dtB2BAcc.Select("(gstno='' or gstno is null) and ((pamount)<=100000 OR ((pamount)>100000 and etype='LOCAL')) and substring(tax,1,1)='T'", "paradd")
                        If Trim(dr("prn") & String.Empty) <> "YES" Then
                            ' A new transaction starts on the first row (i = 0), on a change of
                            ' place, or on a change of igstp+sgstp. CurInvoice holds that rate sum
                            ' from the previous row, not an invoice.
                            If For_Place <> Trim(dr("paradd") & String.Empty) Or CurInvoice <> Val(dr("igstp") + dr("sgstp")) Or i = 0 Then
                                myB2CSTrans = New GstR1Request.B2CSTransaction
                                B2CSCounter = B2CSCounter + 1
                                ' Here i counts transactions rather than invoices. It only needs
                                ' to be non-zero after the first row so that i = 0 stops forcing a
                                ' new transaction.
                                i = i + 1
                                myProgress.Report(B2CSCounter)
                            End If
                            ' SplyTy, pos and rt are rewritten by every row of the run, so the
                            ' values from the last row of the run are kept.
                            If dr("etype") = "LOCAL" Then
                                myB2CSTrans.SplyTy = "INTRA"
                            Else
                                myB2CSTrans.SplyTy = "INTER"
                            End If
                            myB2CSTrans.typ = "OE"
                            myB2CSTrans.pos = Mid(dr("paradd") & String.Empty, 1, 2) & String.Empty
                            myB2CSTrans.rt = CDec(IIf(dr("igstp") > 0, Math.Round(Val(dr("igstp")), 2), Math.Round(Val(dr("cgstp") + dr("sgstp")), 2)))

                            ' Amounts from dtB2BAcc are always added, with no flag or mybook test,
                            ' and cess is not added in this pass. Two rows at one place and rate
                            ' with taxable 300 and 200 give txval 500.
                            myB2CSTrans.txval = myB2CSTrans.txval + Math.Round(Val(dr("taxable")), 2)
                            myB2CSTrans.iamt = myB2CSTrans.iamt + Math.Round(Val(dr("igstamo")), 2)
                            myB2CSTrans.camt = myB2CSTrans.camt + Math.Round(Val(dr("cgstamo")), 2)
                            myB2CSTrans.samt = myB2CSTrans.samt + Math.Round(Val(dr("sgstamo")), 2)
                            ' This test gives the same result as the one above, because For_Place
                            ' and CurInvoice are only updated afterwards. The transaction is
                            ' therefore added to the list once, at the first row of its run.
                            If For_Place <> Trim(dr("paradd") & String.Empty) Or CurInvoice <> Val(dr("igstp") + dr("sgstp")) Or i = 0 Then
                                GSTR1VM.b2cs.Add(myB2CSTrans)
                            End If
                            For_Place = Trim(dr("paradd") & String.Empty)
                            ' CurInvoice stores igstp + sgstp, so rates 0 and 9 and rates 9 and 0
                            ' give the same 9 and do not break a run.
                            CurInvoice = Val(dr("igstp") + dr("sgstp"))
                            dr("prn") = "YES"
                        End If
                    Next
                Catch ex As Exception
                    MsgBox(ex.ToString)
                End Try

                'Credit Debit Notes Registered
                Try
                    ' Credit and debit notes come from rows of type R, W, DS or CS. DS is reported
                    ' as a debit note ("D") and every other type as a credit note ("C").
                    myProgressMaxCount.Report(dtB2B.Select("(type='R' OR type='W' OR type='DS' OR type='CS') AND (gstno<>'') and substring(tax,1,1)='T'", "vcn").Count)
                    ' Notes for registered parties are rows of type R, W, DS or CS with a
                    ' non-empty gstno and a tax beginning with 'T'. Sales rows of type S never
                    ' enter cdnr.
                    Dim myFilter As String = "(type='R' OR type='W' OR type='DS' OR type='CS') AND (gstno<>'') and substring(tax,1,1)='T'"
                    Dim myRows() As DataRow
                    Dim myRows1() As DataRow
                    Try
                        dtB2B.Columns.Remove("prn")
                    Catch ex As Exception

                    End Try

                    dtB2B.Columns.Add("prn")
                    ' The cdnr list is created once. The dtCDNRs pass later appends to it.
                    GSTR1VM.cdnr = New List(Of GstR1Request.CdnrTransaction)
                    ' The notes use the same party, vcn and item grouping as B2B, with the nt list
                    ' playing the part of the invoice list.
                    myRows = dtB2B.Select(myFilter, "vcn")
                    For Each dr As DataRow In myRows
                        If Trim(dr("prn") & String.Empty) <> "YES" Then
                            Dim myB2BTrans As New GstR1Request.CdnrTransaction
                            myB2BTrans.nt = New List(Of GstR1Request.CreditDebitNote)
                            myB2BTrans.ctin = dr("gstno") & String.Empty
                            Dim myVCNFilter As String = "gstno='" & dr("gstno") & "' and (type='R' OR type='W' OR type='DS' OR type='CS') AND (gstno<>'') and substring(tax,1,1)='T'"
                            myRows1 = dtB2B.Select(myVCNFilter, "vcn")
                            For Each dr1 As DataRow In myRows1
                                If Trim(dr1("prn") & String.Empty) <> "YES" Then
                                    Dim myInoice As New GstR1Request.CreditDebitNote
                                    myInoice.itms = New List(Of GstR1Request.Item)
                                    ' Only type "DS" yields a debit note. R, W and CS all yield
                                    ' "C".
                                    If dr1("type") = "DS" Then
                                        myInoice.ntty = "D"
                                    Else
                                        myInoice.ntty = "C"
                                    End If

                                    myInoice.NtNum = dr1("vcn") & String.Empty
                                    ' The note date comes from the sales table's date column in
                                    ' this pass and from pdate in the dtCDNRs pass.
                                    myInoice.NtDt = Format(dr1("date"), "dd-MM-yyyy")

                                    ' The summed payment value is formatted to two decimals and
                                    ' CDec reads it back. 1234.567 becomes 1234.57. Val stops at
                                    ' the first character it cannot read, so a text value such as
                                    ' "1,200" contributes 1.
                                    myInoice.val = CDec(Format(Val(dr1("cash") & String.Empty) + Val(dr1("final") & String.Empty) + Val(dr1("amtCard1") & String.Empty) + Val(dr1("amtCard2") & String.Empty) + Val(dr1("amtCheque") & String.Empty), "0.00"))
                                    myInoice.pos = Mid(dr1("paradd"), 1, 2)
                                    myInoice.rchrg = "N"
                                    ' Notes from both dtB2B and dtCDNRs carry the type text
                                    ' "Regular B2B" and reverse charge "N".
                                    myInoice.InvTyp = "Regular B2B"
                                    Dim myRowcount As Integer = 1
                                    ' Items are the rows of this note number and party under the
                                    ' same type and tax conditions. All are marked as read, which
                                    ' gives one note per vcn.
                                    Dim myRows2() As DataRow = dtB2B.Select("vcn='" & dr1("vcn") & "' and gstno='" & dr("gstno") & "' and (type='R' OR type='W' OR type='DS' OR type='CS') AND (gstno<>'') and substring(tax,1,1)='T'", "vcn")
                                    For Each dr2 As DataRow In myRows2
                                        If Trim(dr2("prn") & String.Empty) <> "YES" Then
                                            Dim myItem As New GstR1Request.Item
                                            myItem.num = myRowcount
                                            myRowcount = myRowcount + 1
                                            myItem.ItmDet.rt = CDec(IIf(dr2("igstp") > 0, Math.Round(Val(dr2("igstp")), 2), Math.Round(Val(dr2("cgstp") + dr2("sgstp")), 2)))
                                            myItem.ItmDet.txval = CDec(Math.Round(Val(dr2("taxable")), 2))
                                            myItem.ItmDet.iamt = CDec(Math.Round(Val(dr2("igstamo")), 2))
                                            myItem.ItmDet.samt = CDec(Math.Round(Val(dr2("sgstamo")), 2))
                                            myItem.ItmDet.camt = CDec(Math.Round(Val(dr2("cgstamo")), 2))
                                            myItem.ItmDet.csamt = CDec(Math.Round(Val(dr2("cess") + dr2("adcess")), 2))
                                            myInoice.itms.Add(myItem)
                                            dr2("prn") = "YES"
                                        End If
                                    Next

                                    myB2BTrans.nt.Add(myInoice)
                                    ' Progress here counts notes of dtB2B against the maximum
                                    ' reported at the start of this section.
                                    i = i + 1
                                    myProgress.Report(i)
                                    dr1("prn") = "YES"
                                End If
                            Next
                            ' A party's cdnr entry is added after all its notes, even when the nt
                            ' list is empty.
                            GSTR1VM.cdnr.Add(myB2BTrans)
                            dr("prn") = "YES"
                        End If
                    Next
                    i = 0
                    ' The second cdnr pass reads dtCDNRs and decides between debit and credit by
                    ' mybook instead of type. It appends to the same cdnr list, so a gstno in both
                    ' tables gives two entries.
                    myProgressMaxCount.Report(dtCDNRs.Select("(gstno<>'')", "").Count)
                    Try
                        dtCDNRs.Columns.Remove("prn")
                    Catch ex As Exception

                    End Try
                    dtCDNRs.Columns.Add("prn")
                    ' The dtCDNRs filter needs only a non-empty gstno. There is no type or tax
                    ' test, so every such row of this table is reported as a registered note.
                    For Each dr As DataRow In dtCDNRs.Select("(gstno<>'')", "")
                        If Trim(dr("prn") & String.Empty) <> "YES" Then
                            Dim myB2BTrans As New GstR1Request.CdnrTransaction
                            myB2BTrans.nt = New List(Of GstR1Request.CreditDebitNote)
                            myB2BTrans.ctin = dr("gstno") & String.Empty
                            ' The party filter tests only gstno, and the notes are sorted by vcn.
                            For Each dr1 As DataRow In dtCDNRs.Select("gstno='" & dr("gstno") & "' ", "vcn")
                                If Trim(dr1("prn") & String.Empty) <> "YES" Then
                                    Dim myInoice As New GstR1Request.CreditDebitNote
                                    myInoice.itms = New List(Of GstR1Request.Item)
                                    ' In dtCDNRs the debit or credit choice reads mybook. "DS"
                                    ' gives "D" and any other value gives "C".
                                    If dr1("mybook") = "DS" Then
                                        myInoice.ntty = "D"
                                    Else
                                        myInoice.ntty = "C"
                                    End If

                                    myInoice.NtNum = dr1("vcn") & String.Empty
                                    myInoice.NtDt = Format(dr1("pdate"), "dd-MM-yyyy")
                                    ' pamount goes through Val, Format "0.00" and CDec. An empty
                                    ' pamount gives 0, and 250.456 gives 250.46.
                                    myInoice.val = CDec(Format(Val(dr1("pamount") & String.Empty), "0.00"))
                                    myInoice.pos = Mid(dr1("paradd"), 1, 2)
                                    myInoice.rchrg = "N"
                                    myInoice.InvTyp = "Regular B2B"
                                    Dim myRowcount As Integer = 1

                                    ' Item rows are those of dtCDNRs with this vcn and party, and
                                    ' their SGST and CGST amounts are carried like the sales
                                    ' notes.
                                    For Each dr2 As DataRow In dtCDNRs.Select("vcn='" & dr1("vcn") & "' and gstno='" & dr("gstno") & "' AND (gstno<>'')", "vcn")
                                        If Trim(dr2("prn") & String.Empty) <> "YES" Then
                                            Dim myItem As New GstR1Request.Item
                                            myItem.num = myRowcount
                                            myRowcount = myRowcount + 1
                                            myItem.ItmDet.rt = CDec(IIf(dr2("igstp") > 0, Math.Round(Val(dr2("igstp")), 2), Math.Round(Val(dr2("cgstp") + dr2("sgstp")), 2)))
                                            myItem.ItmDet.txval = Math.Round(Val(dr2("taxable")), 2)
                                            myItem.ItmDet.iamt = Math.Round(Val(dr2("igstamo")), 2)
                                            myItem.ItmDet.samt = Math.Round(Val(dr2("sgstamo")), 2)
                                            myItem.ItmDet.camt = Math.Round(Val(dr2("cgstamo")), 2)
                                            ' Cess is always 0 for notes taken from dtCDNRs.
                                            myItem.ItmDet.csamt = 0
                                            myInoice.itms.Add(myItem)
                                            dr2("prn") = "YES"
                                        End If
                                    Next
                                    myB2BTrans.nt.Add(myInoice)
                                    i = i + 1
                                    myProgress.Report(i)
                                    dr1("prn") = "YES"
                                End If
                            Next
                            ' Entries from dtCDNRs follow all entries from the sales table in the
                            ' cdnr list.
                            GSTR1VM.cdnr.Add(myB2BTrans)
                            dr("prn") = "YES"
                        End If
                    Next
                Catch ex As Exception
                    MsgBox(ex.ToString)
                End Try
                'Credit/Debit Unregistered
                Try
                    myProgressMaxCount.Report(dtB2B.Select("(type='R' OR type='W' OR type='DS' OR type='CS') AND (gstno='' or gstno is null) and substring(tax,1,1)='T'", "vcn").Count)
                    ' Unregistered notes use the same types and tax condition as cdnr but require
                    ' gstno to be empty or null.
                    Dim myFilter As String = "(type='R' OR type='W' OR type='DS' OR type='CS') AND (gstno='' or gstno is null) and substring(tax,1,1)='T'"
                    Dim myRows() As DataRow
                    Dim myRows1() As DataRow
                    Try
                        dtB2B.Columns.Remove("prn")
                    Catch ex As Exception

                    End Try
                    dtB2B.Columns.Add("prn")
                    ' The cdnur list is created once for both of its passes.
                    GSTR1VM.cdnur = New List(Of GstR1Request.CdnurTransaction)
                    ' Rows are taken in vcn order. The first unmarked row of each vcn supplies the
                    ' note's header fields.
                    myRows = dtB2B.Select(myFilter, "vcn")
                    ' Unregistered notes are not grouped by party. Each vcn yields one
                    ' CdnurTransaction, and its items are all the unmarked rows sharing that vcn.
                    For Each dr As DataRow In myRows
                        If Trim(dr("prn") & String.Empty) <> "YES" Then
                            Dim myB2BTrans As New GstR1Request.CdnurTransaction
                            ' Every unregistered note is reported with typ "B2CL" and DiffPercent
                            ' 0, whatever its value.
                            myB2BTrans.typ = "B2CL"
                            ' As in cdnr, only "DS" produces a debit note.
                            If dr("type") = "DS" Then
                                myB2BTrans.ntty = "D"
                            Else
                                myB2BTrans.ntty = "C"
                            End If
                            myB2BTrans.NtNum = dr("vcn") & String.Empty
                            myB2BTrans.NtDt = Format(dr("date"), "dd-MM-yyyy")
                            myB2BTrans.pos = Mid(dr("paradd") & String.Empty, 1, 2) & String.Empty
                            ' The value is text with two decimals, summed from the five payment
                            ' columns of the header row only. Other rows sharing the vcn add items
                            ' but not value.
                            myB2BTrans.val = Format((Val(dr("cash") & String.Empty) + Val(dr("final") & String.Empty) + Val(dr("amtCard1") & String.Empty) + Val(dr("amtCard2") & String.Empty) + Val(dr("amtCheque") & String.Empty)), "0.00")
                            myB2BTrans.DiffPercent = 0
                            myB2BTrans.itms = New List(Of GstR1Request.Item)
                            Dim myRowcount As Integer = 1
                            ' The item filter matches on vcn and the unregistered note conditions
                            ' alone. Any such rows sharing a vcn become items of one note,
                            ' wherever their other fields differ.
                            For Each dr2 As DataRow In dtB2B.Select("vcn='" & dr("vcn") & "' and (type='R' OR type='W' OR type='DS' OR type='CS') AND (gstno='' or gstno is null) and substring(tax,1,1)='T'", "vcn")
                                If Trim(dr2("prn") & String.Empty) <> "YES" Then
                                    Dim myItem As New GstR1Request.Item
                                    myItem.num = myRowcount
                                    myRowcount = myRowcount + 1
                                    myItem.ItmDet.rt = CDec(IIf(dr2("igstp") > 0, Math.Round(Val(dr2("igstp")), 2), Math.Round(Val(dr2("cgstp") + dr2("sgstp")), 2)))
                                    myItem.ItmDet.txval = Math.Round(Val(dr2("taxable")), 2)
                                    myItem.ItmDet.iamt = Math.Round(Val(dr2("igstamo")), 2)
                                    myItem.ItmDet.samt = Math.Round(Val(dr2("sgstamo")), 2)
                                    myItem.ItmDet.camt = Math.Round(Val(dr2("cgstamo")), 2)
                                    myItem.ItmDet.csamt = Math.Round(Val(dr2("cess") + dr2("adcess")), 2)
                                    myB2BTrans.itms.Add(myItem)
                                    dr2("prn") = "YES"
                                End If
                            Next
                            ' Each cdnur entry is one note, and its items list is filled before it
                            ' is added.
                            GSTR1VM.cdnur.Add(myB2BTrans)
                            dr("prn") = "YES"
                        End If
                    Next

                    'Second one
                    i = 0
                    ' The dtCDNRs pass takes every row with an empty or null gstno, with no type
                    ' or tax test.
                    myProgressMaxCount.Report(dtCDNRs.Select("(gstno='' or gstno is null)", "").Count)
                    Try
                        dtCDNRs.Columns.Remove("prn")
                    Catch ex As Exception

                    End Try
                    dtCDNRs.Columns.Add("prn")

                    ' No sort is given, so a note's header fields come from whichever row with
                    ' that vcn the Select returns first.
                    For Each dr As DataRow In dtCDNRs.Select("(gstno='' or gstno is null)", "")
                        If Trim(dr("prn") & String.Empty) <> "YES" Then
                            Dim myB2BTrans As New GstR1Request.CdnurTransaction
                            myB2BTrans.typ = "B2CL"

                            ' The note kind follows mybook here, as in the registered dtCDNRs
                            ' pass.
                            If dr("mybook") = "DS" Then
                                myB2BTrans.ntty = "D"
                            Else
                                myB2BTrans.ntty = "C"
                            End If

                            myB2BTrans.NtNum = dr("vcn") & String.Empty
                            myB2BTrans.NtDt = Format(dr("pdate"), "dd-MM-yyyy")
                            myB2BTrans.pos = Mid(dr("paradd") & String.Empty, 1, 2) & String.Empty
                            ' Val makes an empty pamount 0, and Format writes two decimals, so
                            ' 99.5 becomes "99.50".
                            myB2BTrans.val = Format(Val(dr("pamount") & String.Empty), "0.00")
                            myB2BTrans.DiffPercent = 0
                            myB2BTrans.itms = New List(Of GstR1Request.Item)
                            Dim myRowcount As Integer = 1
                            ' Items are all unmarked rows of dtCDNRs with this vcn and no gstno.
                            ' Each is marked so later outer rows with that vcn are skipped.
                            For Each dr1 As DataRow In dtCDNRs.Select("vcn='" & dr("vcn") & "' AND (gstno='' or gstno is null)", "vcn")
                                If Trim(dr1("prn") & String.Empty) <> "YES" Then
                                    Dim myItem As New GstR1Request.Item
                                    myItem.num = myRowcount
                                    myRowcount = myRowcount + 1
                                    myItem.ItmDet.rt = CDec(IIf(dr1("igstp") > 0, Math.Round(Val(dr1("igstp")), 2), Math.Round(Val(dr1("cgstp") + dr1("sgstp")), 2)))
                                    myItem.ItmDet.txval = Math.Round(Val(dr1("taxable")), 2)
                                    myItem.ItmDet.iamt = Math.Round(Val(dr1("igstamo")), 2)
                                    myItem.ItmDet.samt = Math.Round(Val(dr1("sgstamo")), 2)
                                    myItem.ItmDet.camt = Math.Round(Val(dr1("cgstamo")), 2)
                                    ' Cess is 0 for every item taken from dtCDNRs.
                                    myItem.ItmDet.csamt = 0
                                    myB2BTrans.itms.Add(myItem)
                                    dr1("prn") = "YES"
                                End If
                            Next
                            GSTR1VM.cdnur.Add(myB2BTrans)
                            dr("prn") = "YES"
                        End If
                    Next
                Catch ex As Exception
                    MsgBox(ex.ToString)
                End Try
                'Exempted
                Try
                    myProgressMaxCount.Report(dtB2B.Select("(type='R' OR type='W' OR type='DS' OR type='CS') AND (gstno='' or gstno is null) and substring(tax,1,1)='T'", "vcn").Count)
                    ' ExmptCounter is set to 0 before use. Each exempt loop reports its value
                    ' before adding 1, so the first report is 0.
                    Dim ExmptCounter As Integer = -1
                    Try
                        dtB2B.Columns.Remove("prn")
                    Catch ex As Exception

                    End Try
                    dtB2B.Columns.Add("prn")

                    ' The stage name is reported before this section's maximum, so listeners see
                    ' the new label first.
                    MyProgressName.Report("Generating Exempted")
                    ' This maximum counts the exempt sales rows: type S, R or W with a tax
                    ' beginning with 'E'.
                    myProgressMaxCount.Report(dtB2B.Select("(type='S' or type='R' OR type='W') and substring(tax,1,1)='E'", "vcn").Count)

                    Dim myHSNArr(DGV.Rows.Count, 2) As String
                    Dim HSNinvoice As Double = 0
                    Dim ExmptLocalRVal As Double = 0  'Local-Registered 
                    Dim ExmptCentralRVal As Double = 0  'Central-Registered 
                    Dim ExmptLocalUVal As Double = 0  'Local-UnRegistered 
                    Dim ExmptCentralUVal As Double = 0  'Central-UnRegistered 
                    ExmptCounter = 0
                    Dim Tempi As Integer = 0
                    Dim myRows2() As DataRow
                    ' Unlike the other sections, this loop neither checks nor sets prn. Every
                    ' matching row is read exactly once by this single loop.
                    myRows2 = dtB2B.Select("(type='S' or type='R' OR type='W') and substring(tax,1,1)='E'", "vcn")
                    For Each dr As DataRow In myRows2
                        ' Exempt rows fall into four buckets: LOCAL or CENTRAL salun, each with or
                        ' without a gstno. Rows whose salun is neither value add nothing to any
                        ' bucket.
                        If Trim(dr("salun") & String.Empty) = "LOCAL" And Trim(dr("gstno") & String.Empty).Length > 0 Then
                            ' In sales rows, flag "9" adds the taxable value and any other flag
                            ' subtracts it. The same rule is used in B2CS and HSN.
                            If dr("flag") = "9" Then
                                ' Example: two LOCAL registered exempt rows with taxable 5000
                                ' under flag "9" and 1000 under another flag leave ExmptLocalRVal
                                ' at 4000.
                                ExmptLocalRVal = ExmptLocalRVal + Math.Round(Val(dr("taxable")), 2)
                            Else
                                ExmptLocalRVal = ExmptLocalRVal - Math.Round(Val(dr("taxable")), 2)
                            End If
                        ElseIf Trim(dr("salun") & String.Empty) = "CENTRAL" And Trim(dr("gstno") & String.Empty).Length > 0 Then
                            If dr("flag") = "9" Then
                                ExmptCentralRVal = ExmptCentralRVal + Math.Round(Val(dr("taxable")), 2)
                            Else
                                ExmptCentralRVal = ExmptCentralRVal - Math.Round(Val(dr("taxable")), 2)
                            End If
                        ElseIf Trim(dr("salun") & String.Empty) = "LOCAL" And Trim(dr("gstno") & String.Empty).Length = 0 Then
                            If dr("flag") = "9" Then
                                ExmptLocalUVal = ExmptLocalUVal + Math.Round(Val(dr("taxable")), 2)
                            Else
                                ExmptLocalUVal = ExmptLocalUVal - Math.Round(Val(dr("taxable")), 2)
                            End If
                        ElseIf Trim(dr("salun") & String.Empty) = "CENTRAL" And Trim(dr("gstno") & String.Empty).Length = 0 Then
                            If dr("flag") = "9" Then
                                ExmptCentralUVal = ExmptCentralUVal + Math.Round(Val(dr("taxable")), 2)
                            Else
                                ExmptCentralUVal = ExmptCentralUVal - Math.Round(Val(dr("taxable")), 2)
                            End If
                        End If
                        ' Progress is reported for every exempt row, including rows that fell into
                        ' no bucket.
                        myProgress.Report(ExmptCounter)
                        ExmptCounter = ExmptCounter + 1
                    Next

                    'ON Account
                    ExmptCounter = 0
                    ' The maximum for this loop is the full row count of dtEXMP, because every row
                    ' is visited with no filter.
                    myProgressMaxCount.Report(dtEXMP.Rows.Count)
                    For Each dr As DataRow In dtEXMP.Rows
                        If Trim(dr("etype") & String.Empty) = "LOCAL" And Trim(dr("gstno") & String.Empty).Length > 0 Then
                            ' In the account rows (dtEXMP), mybook "O" or "DS" adds the taxable
                            ' value and every other mybook subtracts it. These values are not
                            ' rounded, unlike the sales rows above.
                            If dr("mybook") = "O" Or dr("mybook") = "DS" Then
                                ' Val reads the taxable field without rounding, so fractions
                                ' beyond two places carry into the bucket total.
                                ExmptLocalRVal = ExmptLocalRVal + Val(dr("taxable"))
                            Else
                                ExmptLocalRVal = ExmptLocalRVal - Val(dr("taxable"))
                            End If
                        ElseIf Trim(dr("etype") & String.Empty) = "CENTRAL" And Trim(dr("gstno") & String.Empty).Length > 0 Then
                            If dr("mybook") = "O" Or dr("mybook") = "DS" Then
                                ExmptCentralRVal = ExmptCentralRVal + Val(dr("taxable"))
                            Else
                                ExmptCentralRVal = ExmptCentralRVal - Val(dr("taxable"))
                            End If
                        ElseIf Trim(dr("etype") & String.Empty) = "LOCAL" And Trim(dr("gstno") & String.Empty).Length = 0 Then
                            If dr("mybook") = "O" Or dr("mybook") = "DS" Then
                                ExmptLocalUVal = ExmptLocalUVal + Val(dr("taxable"))
                            Else
                                ExmptLocalUVal = ExmptLocalUVal - Val(dr("taxable"))
                            End If
                        ElseIf Trim(dr("etype") & String.Empty) = "CENTRAL" And Trim(dr("gstno") & String.Empty).Length = 0 Then
                            If dr("mybook") = "O" Or dr("mybook") = "DS" Then
                                ExmptCentralUVal = ExmptCentralUVal + Val(dr("taxable"))
                            Else
                                ExmptCentralUVal = ExmptCentralUVal - Val(dr("taxable"))
                            End If
                        End If
                        ' The counter restarted at 0 for dtEXMP, so progress here runs from 0 up
                        ' to one less than its row count.
                        myProgress.Report(ExmptCounter)
                        ExmptCounter = ExmptCounter + 1
                    Next
                    ' The four nil entries are always written, even when a bucket is zero. LOCAL
                    ' maps to INTRAB2B and INTRAB2C, CENTRAL maps to INTRB2B and INTRB2C, with B2B
                    ' for rows that have a gstno.
                    GSTR1VM.nil = New GstR1Request.NilRated
                    ' The nil section holds four fixed entries and no per-invoice detail.
                    GSTR1VM.nil.inv = New List(Of GstR1Request.NilInvoice)

                    Dim myNil As New GstR1Request.NilInvoice
                    myNil.SplyTy = "INTRAB2B"
                    ' ExptAmt combines both loops. Sales LOCAL registered rows of 5000 under flag
                    ' "9" and 1000 under another flag, plus a dtEXMP LOCAL registered row of 2000
                    ' with mybook "O", give 6000 in the INTRAB2B entry.
                    myNil.ExptAmt = CDec(ExmptLocalRVal)
                    ' Only ExptAmt is filled. NilAmt and NgsupAmt are always 0.
                    myNil.NilAmt = 0
                    myNil.NgsupAmt = 0
                    GSTR1VM.nil.inv.Add(myNil)
                    myNil = New GstR1Request.NilInvoice
                    myNil.SplyTy = "INTRAB2C"
                    myNil.ExptAmt = CDec(ExmptLocalUVal)
                    myNil.NilAmt = 0
                    myNil.NgsupAmt = 0
                    GSTR1VM.nil.inv.Add(myNil)
                    myNil = New GstR1Request.NilInvoice
                    myNil.SplyTy = "INTRB2B"
                    myNil.ExptAmt = CDec(ExmptCentralRVal)
                    myNil.NilAmt = 0
                    myNil.NgsupAmt = 0
                    GSTR1VM.nil.inv.Add(myNil)
                    myNil = New GstR1Request.NilInvoice
                    myNil.SplyTy = "INTRB2C"
                    myNil.ExptAmt = CDec(ExmptCentralUVal)
                    myNil.NilAmt = 0
                    myNil.NgsupAmt = 0
                    GSTR1VM.nil.inv.Add(myNil)
                Catch ex As Exception
                    ' If this section fails before the nil object is assigned, the serialised
                    ' return has no nil entries.
                    MsgBox(ex.ToString)
                End Try
                'HSN
                Try
                    Try
                        dtHsn.Columns.Remove("prn")
                    Catch ex As Exception

                    End Try
                    i = 0
                    ' The HSN section rebuilds prn on dtHsn once. Both the registered and
                    ' unregistered dtHsn passes below rely on that single reset.
                    dtHsn.Columns.Add("prn")
                    MyProgressName.Report("Generating HSN")
                    myProgressMaxCount.Report(dtHsn.Rows.Count)
                    Dim HSNinvoice As String = String.Empty
                    ' HSNCounter numbers the HsnB2b lines from 1, and the dtHsnA pass continues
                    ' the same sequence.
                    Dim HSNCounter As Integer = 1
                    GSTR1VM.hsn = New GstR1Request.HsnData
                    ' HsnB2b receives lines from dtHsn rows that have a gstno and from every
                    ' dtHsnA row.
                    GSTR1VM.hsn.HsnB2b = New List(Of GstR1Request.HsnItem)
                    ' Registered HSN lines are grouped by code, unit and gst. The sort order keeps
                    ' each group together, and the first unmarked row of a group opens the
                    ' HsnItem.
                    For Each dr As DataRow In dtHsn.Select("gstno<>''", "code,unit,gst")
                        ' The rows are sorted by code, unit and gst, so each group is opened by
                        ' its first unmarked row. Details is not a grouping key here, so desc
                        ' comes from that first row.
                        If Trim(dr("prn") & String.Empty) <> "YES" Then
                            Dim myHsn As New GstR1Request.HsnItem
                            ' num is given only when a new HSN line opens, so the numbers run 1,
                            ' 2, 3 without gaps.
                            myHsn.num = HSNCounter
                            HSNCounter = HSNCounter + 1
                            ' Commas are stripped from code and details before they go into the
                            ' output.
                            myHsn.HsnSc = Replace(dr("code") & String.Empty, ",", "")
                            myHsn.desc = Replace(dr("details") & String.Empty, ",", "")
                            myHsn.UserDesc = Replace(dr("details") & String.Empty, ",", "")
                            ' uqc keeps at most the first three characters of unit.
                            myHsn.uqc = Mid(dr("unit") & String.Empty, 1, 3)
                            ' The HSN rate picks igstp when igstamo (the amount, not the rate) is
                            ' positive, otherwise sgstp + cgstp.
                            myHsn.rt = CDec(IIf(Val(dr("igstamo")) > 0, Math.Round(Val(dr("igstp")), 2), Math.Round(Val(dr("sgstp")) + Val(dr("cgstp")), 2)))

                            ' The group is matched on code and unit as quoted text and on gst as
                            ' an unquoted number. The inner loop does not check prn, and it marks
                            ' every row it reads.
                            For Each dr1 As DataRow In dtHsn.Select("gstno<>'' AND code='" & dr("code") & "' AND unit='" & dr("unit") & "' AND gst=" & dr("gst") & "", "code,unit,gst")
                                ' qty is added whatever the flag, while the amounts follow the
                                ' flag. A sale of qty 10 with taxable 1000 under flag "9" and a
                                ' return of qty 2 with taxable 200 under another flag give qty 12
                                ' and txval 800.
                                If dr1("flag") = "9" Then
                                    myHsn.qty = myHsn.qty + Val(dr1("qty"))
                                    myHsn.txval = myHsn.txval + Math.Round(Val(dr1("taxable")), 2)
                                    myHsn.iamt = myHsn.iamt + Math.Round(Val(dr1("igstamo")), 2)
                                    myHsn.camt = myHsn.camt + Math.Round(Val(dr1("cgstamo")), 2)
                                    myHsn.samt = myHsn.samt + Math.Round(Val(dr1("sgstamo")), 2)
                                    myHsn.csamt = myHsn.csamt + Math.Round(Val(dr1("cess") + dr1("adcess")), 2)
                                Else
                                    myHsn.qty = myHsn.qty + Val(dr1("qty"))
                                    myHsn.txval = myHsn.txval - Math.Round(Val(dr1("taxable")), 2)
                                    myHsn.iamt = myHsn.iamt - Math.Round(Val(dr1("igstamo")), 2)
                                    myHsn.camt = myHsn.camt - Math.Round(Val(dr1("cgstamo")), 2)
                                    myHsn.samt = myHsn.samt - Math.Round(Val(dr1("sgstamo")), 2)
                                    myHsn.csamt = myHsn.csamt - Math.Round(Val(dr1("cess") + dr1("adcess")), 2)
                                End If

                                dr1("prn") = "YES"
                            Next
                            ' A code beginning with "99" has its unit replaced by "NA" and its
                            ' summed quantity cleared to 0 after the group has been added up.
                            If myHsn.HsnSc.StartsWith("99") Then
                                myHsn.uqc = "NA"
                                myHsn.qty = 0
                            End If
                            ' The line is added after its whole group is summed, so its amounts
                            ' already include every matching row.
                            GSTR1VM.hsn.HsnB2b.Add(myHsn)
                            dr("prn") = "YES"
                        End If
                    Next
                    ' i is reset here but the HSN passes do not report progress.
                    i = 0
                    Try
                        dtHsnA.Columns.Remove("prn")
                    Catch ex As Exception

                    End Try
                    myProgressMaxCount.Report(dtHsn.Rows.Count)
                    ' dtHsnA gets its own prn column, so its marks are independent of dtHsn.
                    dtHsnA.Columns.Add("prn")
                    ' Rows from dtHsnA are added to HsnB2b. Numbering continues from HSNCounter
                    ' after the dtHsn rows, so num stays unique across both sources.
                    For Each dr As DataRow In dtHsnA.Rows
                        ' dtHsnA rows are taken in table order with no gstno test. A group opens
                        ' at its first unmarked row and absorbs every row with the same code, unit
                        ' and gst.
                        If Trim(dr("prn") & String.Empty) <> "YES" Then
                            Dim myHsn As New GstR1Request.HsnItem
                            myHsn.num = HSNCounter
                            HSNCounter = HSNCounter + 1
                            myHsn.HsnSc = Replace(dr("code") & String.Empty, ",", "")
                            myHsn.desc = Replace(dr("details") & String.Empty, ",", "")
                            myHsn.UserDesc = Replace(dr("details") & String.Empty, ",", "")
                            myHsn.uqc = Mid(dr("unit") & String.Empty, 1, 3)
                            myHsn.rt = CDec(IIf(Val(dr("igstamo")) > 0, Math.Round(Val(dr("igstp")), 2), Math.Round(Val(dr("sgstp")) + Val(dr("cgstp")), 2)))
                            ' In dtHsnA, mybook "O" or "DS" adds the amounts and other mybook
                            ' values subtract them.
                            For Each dr1 As DataRow In dtHsnA.Select("code='" & dr("code") & "' and unit='" & dr("unit") & "' and gst=" & dr("gst") & "", "code,details,unit,gst")
                                ' This loop sums the whole group without checking prn. Its marks
                                ' stop later rows of the same group from opening a second line.
                                If dr1("mybook") = "O" Or dr1("mybook") = "DS" Then
                                    myHsn.qty = myHsn.qty + Val(dr1("qty"))
                                    myHsn.txval = myHsn.txval + Math.Round(Val(dr1("taxable")), 2)
                                    myHsn.iamt = myHsn.iamt + Math.Round(Val(dr1("igstamo")), 2)
                                    myHsn.camt = myHsn.camt + Math.Round(Val(dr1("cgstamo")), 2)
                                    myHsn.samt = myHsn.samt + Math.Round(Val(dr1("sgstamo")), 2)
                                    myHsn.csamt = myHsn.csamt + Math.Round(Val(dr1("cess") + dr1("adcess")), 2)
                                Else
                                    myHsn.qty = myHsn.qty + Val(dr1("qty"))
                                    myHsn.txval = myHsn.txval - Math.Round(Val(dr1("taxable")), 2)
                                    myHsn.iamt = myHsn.iamt - Math.Round(Val(dr1("igstamo")), 2)
                                    myHsn.camt = myHsn.camt - Math.Round(Val(dr1("cgstamo")), 2)
                                    myHsn.samt = myHsn.samt - Math.Round(Val(dr1("sgstamo")), 2)
                                    myHsn.csamt = myHsn.csamt - Math.Round(Val(dr1("cess") + dr1("adcess")), 2)

                                End If
                                dr1("prn") = "YES"
                            Next
                            ' The same "99" rule applies to lines from dtHsnA.
                            If myHsn.HsnSc.StartsWith("99") Then
                                myHsn.uqc = "NA"
                                myHsn.qty = 0
                            End If
                            ' Lines from dtHsnA are appended after all the dtHsn registered lines.
                            GSTR1VM.hsn.HsnB2b.Add(myHsn)
                            dr("prn") = "YES"
                        End If
                    Next
                    ' Numbering restarts at 1 because HsnB2c is a separate list.
                    HSNCounter = 1
                    ' HsnB2c holds only dtHsn rows with no gstno.
                    GSTR1VM.hsn.HsnB2c = New List(Of GstR1Request.HsnItem)
                    ' prn is not rebuilt before this pass. The registered pass marked only rows
                    ' with a gstno, so these rows all start unmarked.
                    For Each dr As DataRow In dtHsn.Select("gstno='' or gstno is null", "code,details,unit,gst")
                        If Trim(dr("prn") & String.Empty) <> "YES" Then
                            Dim myHsn As New GstR1Request.HsnItem
                            myHsn.num = HSNCounter
                            HSNCounter = HSNCounter + 1
                            myHsn.HsnSc = Replace(dr("code") & String.Empty, ",", "")
                            myHsn.desc = Replace(dr("details") & String.Empty, ",", "")
                            myHsn.UserDesc = Replace(dr("details") & String.Empty, ",", "")
                            myHsn.uqc = Mid(dr("unit") & String.Empty, 1, 3)
                            myHsn.rt = CDec(IIf(Val(dr("igstamo")) > 0, Math.Round(Val(dr("igstp")), 2), Math.Round(Val(dr("sgstp")) + Val(dr("cgstp")), 2)))

                            ' B2C HSN groups also split on details. Single quotes in details are
                            ' doubled so the value can sit inside the quoted filter literal.
                            For Each dr1 As DataRow In dtHsn.Select("(gstno='' or gstno is null) AND code='" & dr("code") & "' AND details='" & Replace(dr("details") & String.Empty, "'", "''") & "' AND unit='" & dr("unit") & "' AND gst=" & dr("gst") & "", "code,details,unit,gst")
                                ' Unregistered HSN lines follow the same flag rule: qty always
                                ' adds and amounts add only under flag "9".
                                If dr1("flag") = "9" Then
                                    myHsn.qty = myHsn.qty + Val(dr1("qty"))
                                    myHsn.txval = myHsn.txval + Math.Round(Val(dr1("taxable")), 2)
                                    myHsn.iamt = myHsn.iamt + Math.Round(Val(dr1("igstamo")), 2)
                                    myHsn.camt = myHsn.camt + Math.Round(Val(dr1("cgstamo")), 2)
                                    myHsn.samt = myHsn.samt + Math.Round(Val(dr1("sgstamo")), 2)
                                    myHsn.csamt = myHsn.csamt + Math.Round(Val(dr1("cess") + dr1("adcess")), 2)
                                Else
                                    myHsn.qty = myHsn.qty + Val(dr1("qty"))
                                    myHsn.txval = myHsn.txval - Math.Round(Val(dr1("taxable")), 2)
                                    myHsn.iamt = myHsn.iamt - Math.Round(Val(dr1("igstamo")), 2)
                                    myHsn.camt = myHsn.camt - Math.Round(Val(dr1("cgstamo")), 2)
                                    myHsn.samt = myHsn.samt - Math.Round(Val(dr1("sgstamo")), 2)
                                    myHsn.csamt = myHsn.csamt - Math.Round(Val(dr1("cess") + dr1("adcess")), 2)

                                End If
                                dr1("prn") = "YES"
                            Next
                            ' The "99" rule is applied to B2C HSN lines too.
                            If myHsn.HsnSc.StartsWith("99") Then
                                myHsn.uqc = "NA"
                                myHsn.qty = 0
                            End If
                            ' Each B2C line is added once its code, details, unit and gst group
                            ' has been summed.
                            GSTR1VM.hsn.HsnB2c.Add(myHsn)
                            dr("prn") = "YES"
                        End If
                    Next
                Catch ex As Exception
                    ' A failure here can leave HsnB2b filled and HsnB2c missing or partial. Both
                    ' are still serialised.
                    MsgBox(ex.ToString)
                End Try
                'Docs Issued
                Try
                    'for Docs Issue
                    MyProgressName.Report("Generating Documents")
                    ' This maximum is the total row count of dtDocs, although the loops read only
                    ' rows of some types.
                    myProgressMaxCount.Report(dtDocs.Rows.Count)
                    ' x counts document ranges across both document kinds and is the value sent to
                    ' progress.
                    Dim x As Integer = 0
                    Dim TempVcn As String = String.Empty
                    Dim TempInvoice As Double = 0
                    ' TempInvoice and TempCInvoice count rows and cancellations in the range
                    ' currently open. They are Doubles, converted with CInt when stored.
                    Dim TempCInvoice As Double = 0
                    i = 0
                    GSTR1VM.DocIssue = New GstR1Request.DocIssue
                    GSTR1VM.DocIssue.DocDet = New List(Of GstR1Request.DocDetail)
                    Dim mydd As New GstR1Request.DocDetail
                    ' These first instances stand in only until the first row of the sales loop
                    ' replaces them.
                    Dim myd As New GstR1Request.Doc
                    ' Document ranges are runs of consecutive vcn values. A new range starts
                    ' whenever a vcn is not the value Get_NextAlfaNumericValue returns for the
                    ' previous vcn.
                    For Each dr As DataRow In dtDocs.Select("[type]='S'", "vcn")
                        ' The row is counted before the range test. This is why closing a range
                        ' must take the current row back out of the counters.
                        TempInvoice = TempInvoice + 1
                        ' Only a canc value of exactly "Y" counts a document as cancelled.
                        If dr("canc") = "Y" Then TempCInvoice = TempCInvoice + 1
                        ' i = 0 marks the first sales row. It opens the sales DocDetail with
                        ' DocNum 1 and the first range, numbered 1.
                        If i = 0 Then
                            mydd = New GstR1Request.DocDetail
                            mydd.DocNum = 1
                            mydd.DocTyp = "Invoices for outward supply"
                            mydd.Docs = New List(Of GstR1Request.Doc)
                            myd = New GstR1Request.Doc
                            x = x + 1
                            myd.num = 1
                            myd.FromSn = dr("vcn")
                            i = i + 1
                        ElseIf Get_NextAlfaNumericValue(TempVcn) <> dr("vcn") Then
                            myd.ToSn = TempVcn
                            ' The current row was already counted into the closing range, so its
                            ' cancellation is removed too. A closing range with one cancelled row,
                            ' hit by a cancelled row, ends with cancel 1.
                            If dr("canc") = "Y" Then TempCInvoice = TempCInvoice - 1
                            ' Example: vcns 1, 2, 3, 7 with none cancelled. On reaching 7,
                            ' TempInvoice is 4, so the closed range 1 to 3 gets TotNum 3 and
                            ' NetIssue 3. The counters then restart and count row 7 into the new
                            ' range.
                            myd.TotNum = CInt(TempInvoice - 1)
                            myd.cancel = CInt(TempCInvoice)
                            myd.NetIssue = CInt(TempInvoice - 1 - TempCInvoice)
                            ' The closed range joins the sales DocDetail before a new Doc is
                            ' started for the current row.
                            mydd.Docs.Add(myd)
                            TempInvoice = 0
                            TempCInvoice = 0
                            x = x + 1
                            myd = New GstR1Request.Doc
                            myd.num = x
                            myd.FromSn = dr("vcn")
                            i = i + 1
                            ' After the reset, the row that opened the new range is counted into
                            ' it again.
                            TempInvoice = TempInvoice + 1
                            If dr("canc") = "Y" Then TempCInvoice = TempCInvoice + 1
                        End If
                        ' TempVcn keeps this row's vcn as the base that Get_NextAlfaNumericValue
                        ' is called with on the next row.
                        TempVcn = dr("vcn")
                        ' Progress reports the number of ranges opened so far, not rows.
                        myProgress.Report(x)
                    Next
                    ' The last open range is closed after the loop. No extra row was counted into
                    ' it, so TotNum is TempInvoice itself. Rows 7 and 8 after a break give TotNum
                    ' 2.
                    myd.ToSn = TempVcn
                    myd.TotNum = CInt(TempInvoice)
                    myd.cancel = CInt(TempCInvoice)
                    myd.NetIssue = CInt(TempInvoice - TempCInvoice)
                    mydd.Docs.Add(myd)
                    ' The sales DocDetail is added after the loop, even when the loop found no
                    ' rows.
                    GSTR1VM.DocIssue.DocDet.Add(mydd)
                    TempVcn = String.Empty
                    i = 0
                    TempInvoice = 0
                    ' The counters and i are cleared so the credit-note loop opens its own
                    ' DocDetail on its first row. x is not cleared.
                    TempCInvoice = 0
                    ' Credit-note documents (R, W and CS) are sorted by type and then vcn. Runs
                    ' are therefore found within each type and can break where the type changes.
                    For Each dr As DataRow In dtDocs.Select("[type]='R' or [type]='W' or [type]='CS' ", "[type],vcn")
                        TempInvoice = TempInvoice + 1
                        If dr("canc") = "Y" Then TempCInvoice = TempCInvoice + 1
                        If i = 0 Then
                            mydd = New GstR1Request.DocDetail
                            ' Sales ranges use DocNum 1 and credit-note ranges use DocNum 5.
                            mydd.DocNum = 5
                            mydd.DocTyp = "CREDIT note"
                            mydd.Docs = New List(Of GstR1Request.Doc)
                            myd = New GstR1Request.Doc
                            ' x continues from the sales ranges. After two sales ranges, the first
                            ' credit-note range gets num 3, while the sales loop always started at
                            ' 1.
                            x = x + 1

                            myd.num = x
                            myd.FromSn = dr("vcn")
                            i = i + 1
                        ElseIf Get_NextAlfaNumericValue(TempVcn) <> dr("vcn") Then
                            myd.ToSn = TempVcn
                            ' The same removal of the current row applies to credit-note ranges.
                            If dr("canc") = "Y" Then TempCInvoice = TempCInvoice - 1
                            myd.TotNum = CInt(TempInvoice - 1)
                            myd.cancel = CInt(TempCInvoice)
                            myd.NetIssue = CInt(TempInvoice - 1 - TempCInvoice)
                            mydd.Docs.Add(myd)
                            TempInvoice = 0
                            TempCInvoice = 0
                            ' Each new credit-note range takes the next x, so range numbers keep
                            ' rising across both kinds.
                            x = x + 1
                            myd = New GstR1Request.Doc
                            myd.num = x
                            myd.FromSn = dr("vcn")
                            i = i + 1
                            TempInvoice = TempInvoice + 1
                            If dr("canc") = "Y" Then TempCInvoice = TempCInvoice + 1
                        End If
                        TempVcn = dr("vcn")
                        myProgress.Report(x)
                    Next
                    ' Credit notes are guarded by TempInvoice > 0, so with no credit-note rows no
                    ' DocDetail is added for them.
                    If TempInvoice > 0 Then
                        ' The final credit-note range is closed and its DocDetail added only
                        ' inside this guard, once for the whole loop.
                        myd.ToSn = TempVcn
                        myd.TotNum = CInt(TempInvoice)
                        myd.cancel = CInt(TempCInvoice)
                        myd.NetIssue = CInt(TempInvoice - TempCInvoice)
                        mydd.Docs.Add(myd)
                        GSTR1VM.DocIssue.DocDet.Add(mydd)
                    End If
                Catch ex As Exception
                    ' A failure in the document section leaves DocIssue as far as it got. The JSON
                    ' is still produced from everything built so far.
                    MsgBox(ex.ToString)
                End Try
                ' The whole GSTR1Data object is serialised in one call only after every section
                ' has run.
                Dim json As String = GstR1_CreateJson(GSTR1VM)

                ' The file is overwritten (append False) and written as UTF-8 without a byte-order
                ' mark.
                Using sw = New StreamWriter(JsonFileName, False, New UTF8Encoding(False))
                    ' The whole JSON text is written in one call. The Using block closes the
                    ' writer when the call ends or throws.
                    sw.Write(json)
                End Using
            Catch ex As Exception
                ' An error in creating the JSON or writing the file lands here, as do errors
                ' before the first section.
                MsgBox(ex.ToString)
                ' Exit Function leaves with the return value still False. The Finally block still
                ' resets the cursor.
                Exit Function
            Finally
                ' The cursor is reset here whether or not the file was written.
                Me.Cursor = Cursors.Default
            End Try
            ' True is set only when the outer Try completes, even if some sections were skipped
            ' after their own message boxes.
            GSTR1_GenerateJson = True
        End If
    End Function
End Class
