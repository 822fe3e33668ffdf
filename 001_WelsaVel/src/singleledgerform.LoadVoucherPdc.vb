' Lists the vouchers flagged pdc='Y' for one party code within the financial year in the DGV grid.
' It works in three stages. First it builds an OleDb query from the filter text boxes. Then it
' fills the form-level table myDt. Finally it walks the rows, adding one grid row per voucher with
' a running Dr/Cr balance, or a running point total when meLoadAs is "Crm". The form fields BAL,
' Old_Opening, Old_Opntype, myDebit, myCredit, myBalance and myBalType are shared state that this
' routine resets or updates for whatever reads the totals afterwards.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Partial Class singleledgerform
    Inherits Form

    ''' <summary>
    ''' Rebuilds the grid from scratch on every call; any rows already in DGV are discarded first.
    ''' </summary>
    Public Sub loadVoucherOf_Single_ledger_PDC()
        LblPdcCmd.Text = "Ledger"
        ' myDt is cleared here and recreated before Fill, so each load starts from an empty table
        ' instead of appending to rows from an earlier load.
        myDt = Nothing
        meLoadCount += 1
        DGV.Rows.Clear()
        Dim myRem As String = String.Empty
        Dim myRem1 As String = String.Empty
        ' The running balance always starts at zero, and tbal is zeroed alongside it.
        BAL = 0
        tbal = 0
        Dim cmd = New OleDbCommand
        Dim cn = New OleDbConnection
        cn.ConnectionString = connectionString
        ' The connection is opened before the Try, so the Finally block only runs once the
        ' connection is open, and it closes the connection on any later exception too.
        cn.Open()
        Try
        cmd = New OleDbCommand
        cmd.Connection = cn
        ' Collects values for '?' placeholders added by optional filters, in the order their
        ' clauses are appended to the SQL text.
        Dim filtParams As New List(Of Object)
        ' The first three '?' are the party code and the date bounds, bound further down in that
        ' order. In "Crm" mode the party code is matched against v.ccode instead of v.pcode.
        cmd.CommandText = "select v.pcode,v.pcode1,v.e_date,v.voucher,v.vchno,v.book,v.Remark,v.type,v.Debit,v.Credit,v.REMARK1,v.ceby,v.cdt,v.cmby,v.mdt,v.eno,v.gene1,v.pdc,l.lname,L.city,L.Scode from vouchers as v" & " left join ledgername as l on l.id=v.pcode1 WHERE " & IIf(meLoadAs = "Crm", "v.ccode=?", "v.pcode=?") & " AND v.e_Date>=? AND v.e_Date<=? AND v.pdc='Y' "
        ' When ZeroBill is "N", rows with neither a positive debit nor a positive credit are
        ' excluded by the query itself.
        If Setting.ZeroBill = "N" Then cmd.CommandText += " and (v.debit>0 or v.credit>0) "
        If filtPartyCodeList IsNot Nothing AndAlso filtPartyCodeList.Length > 0 Then cmd.CommandText += " and v.pcode1 in(" & filtPartyCodeList & ") "
        ' The group filter compares l.ordno with the whole filtGroupCodeList value as one
        ' parameter, not as a list.
        If filtGroupCodeList IsNot Nothing AndAlso filtGroupCodeList.Length > 0 Then
            cmd.CommandText += " and l.ordno =? "
            filtParams.Add(filtGroupCodeList)
        End If
        ' Narration filter: "Any Where" wraps the text in % on both sides and "In Start" only
        ' appends %. Example: "abc" becomes "%abc%" or "abc%". Each mode tests both remark
        ' columns, so two parameters are added.
        If txtFiltNarr.Text.Trim.Length > 0 Then
            If txtFiltNarrType.Text = "Any Where" Then
                cmd.CommandText += " and (v.remark like ? or v.remark1 like ?) "
                filtParams.Add("%" & txtFiltNarr.Text & "%")
                filtParams.Add("%" & txtFiltNarr.Text & "%")
            ElseIf txtFiltNarrType.Text = "In Start" Then
                cmd.CommandText += " and (v.remark like ? or v.remark1 like ?) "
                filtParams.Add(txtFiltNarr.Text & "%")
                filtParams.Add(txtFiltNarr.Text & "%")
            ElseIf txtFiltNarrType.Text = "Exact" Then
                cmd.CommandText += " and (v.remark=? or v.remark1=?) "
                filtParams.Add(txtFiltNarr.Text)
                filtParams.Add(txtFiltNarr.Text)
            End If
        End If
        ' Amount filter, written into the SQL as literal numbers rather than parameters. With both
        ' bounds above zero, it is a range. Example: 100 and 500 with "Both" gives debit+credit
        ' between 100 and 500. With only the lower or only the upper bound, it is a one-sided
        ' test. Zero or non-numeric text means no bound.
        If Val(txtFiltAmo1.Text) > 0 Then
            If Val(txtFiltAmo2.Text) > 0 Then
                If txtFiltAmountType.Text = "Both" Then
                    cmd.CommandText += " and v.debit+V.credit>=" & Val(txtFiltAmo1.Text) & " and v.debit+v.credit<=" & Val(txtFiltAmo2.Text) & " "
                ElseIf txtFiltAmountType.Text = "Debit" Then
                    cmd.CommandText += " and v.debit>=" & Val(txtFiltAmo1.Text) & " and v.debit<=" & Val(txtFiltAmo2.Text) & ""
                ElseIf txtFiltAmountType.Text = "Credit" Then
                    cmd.CommandText += " and v.credit>=" & Val(txtFiltAmo1.Text) & " and v.credit<=" & Val(txtFiltAmo2.Text) & " "
                End If
            Else
                If txtFiltAmountType.Text = "Both" Then
                    cmd.CommandText += " and (v.debit>=" & Val(txtFiltAmo1.Text) & " or v.credit>=" & Val(txtFiltAmo1.Text) & ")"
                ElseIf txtFiltAmountType.Text = "Debit" Then
                    cmd.CommandText += " and v.debit>=" & Val(txtFiltAmo1.Text) & " "
                ElseIf txtFiltAmountType.Text = "Credit" Then
                    cmd.CommandText += " and v.credit>=" & Val(txtFiltAmo1.Text) & " "
                End If
            End If
        ElseIf Val(txtFiltAmo2.Text) > 0 Then
            If txtFiltAmountType.Text = "Both" Then
                cmd.CommandText += " and (v.debit<=" & Val(txtFiltAmo2.Text) & " or v.credit<=" & Val(txtFiltAmo2.Text) & ")"
            ElseIf txtFiltAmountType.Text = "Debit" Then
                cmd.CommandText += " and v.debit<=" & Val(txtFiltAmo2.Text) & " "
            ElseIf txtFiltAmountType.Text = "Credit" Then
                cmd.CommandText += " and v.credit<=" & Val(txtFiltAmo2.Text) & " "
            End If
        End If
        ' Maps the voucher type name to a book letter; TDS JOURNAL and INTEREST JOURNAL share "J"
        ' with JOURNAL. Any other name produces book='' and matches only rows with an empty book.
        If txtFiltVchType.Text <> "ALL" Then
            cmd.CommandText += " and v.book='" & IIf(Trim(txtFiltVchType.Text) = "RECEIPT", "R", IIf(Trim(txtFiltVchType.Text) = "PAYMENT", "P", IIf(Trim(txtFiltVchType.Text) = "JOURNAL", "J", IIf(Trim(txtFiltVchType.Text) = "CONTRA", "C", IIf(Trim(txtFiltVchType.Text) = "DEBIT NOTE", "D", IIf(Trim(txtFiltVchType.Text) = "CREDIT NOTE", "E", IIf(Trim(txtFiltVchType.Text) = "SALES", "S", IIf(Trim(txtFiltVchType.Text) = "PURCHASE", "A", IIf(Trim(txtFiltVchType.Text) = "TDS JOURNAL", "J", IIf(Trim(txtFiltVchType.Text) = "INTEREST JOURNAL", "J", "")))))))))) & "' "
        End If
        ' Voucher-number filter, using the same three matching modes as the narration filter but
        ' on vchno alone.
        If txtFiltVchNo.Text.Trim.Length > 0 Then
            If txtFiltVchNoType.Text = "Any Where" Then
                cmd.CommandText += " and v.vchno like ? "
                filtParams.Add("%" & txtFiltVchNo.Text & "%")
            ElseIf txtFiltVchNoType.Text = "In Start" Then
                cmd.CommandText += " and v.vchno like ? "
                filtParams.Add(txtFiltVchNo.Text & "%")
            ElseIf txtFiltVchNoType.Text = "Exact" Then
                cmd.CommandText += " and v.vchno=? "
                filtParams.Add(txtFiltVchNo.Text)
            End If
        End If
        If myGene1 IsNot Nothing AndAlso myGene1.Length > 0 Then
            cmd.CommandText += " and v.gene1=? "
            filtParams.Add(myGene1)
        End If
        ' "NO" keeps rows with no5=0 and "ONLY" keeps rows with no5=1; any other value adds no
        ' condition.
        If txtFiltOthers.Text = "NO" Then
            cmd.CommandText += " and v.no5=0 "
        ElseIf txtFiltOthers.Text = "ONLY" Then
            cmd.CommandText += " and v.no5=1 "
        End If
        ' Dates are sorted by year, month and day parts, so any time-of-day in e_date is ignored.
        ' Rows from the same day are then ordered by vchno and remark. An unrecognised order
        ' choice leaves the query unsorted.
        If txtFiltOrder.Text = "Date" Then
            If txtFiltOrderType.Text = "Descending" Then cmd.CommandText += " ORDER BY year(v.e_date) desc,month(v.e_date) desc,day(v.e_date) desc,v.vchno, v.remark" Else cmd.CommandText += " ORDER BY year(v.e_date),month(v.e_date),day(v.e_date),v.vchno, v.remark"
        ElseIf txtFiltOrder.Text = "Voucher No." Then
            If txtFiltOrderType.Text = "Descending" Then cmd.CommandText += " ORDER BY v.vchno desc,year(v.e_date) desc,month(v.e_date) desc,day(v.e_date) desc, v.remark" Else cmd.CommandText += " ORDER BY v.vchno ,year(v.e_date) ,month(v.e_date) ,day(v.e_date) , v.remark"
        ElseIf txtFiltOrder.Text = "Remark" Then
            If txtFiltOrderType.Text = "Descending" Then cmd.CommandText += " ORDER BY v.remark desc,year(v.e_date) desc,month(v.e_date) desc,day(v.e_date) desc,v.vchno" Else cmd.CommandText += " ORDER BY v.remark ,year(v.e_date) ,month(v.e_date) ,day(v.e_date),v.vchno "
        End If
        ' OleDb binds '?' placeholders by position, not by name. These three must come first,
        ' matching their position in the base WHERE clause, and filtParams follows in append
        ' order.
        cmd.Parameters.AddWithValue("@pcode", Me.MyPartyCode)
        cmd.Parameters.AddWithValue("@fd", financialyearfrom)
        cmd.Parameters.AddWithValue("@td", financialyearto)
        For p As Integer = 0 To filtParams.Count - 1
            cmd.Parameters.AddWithValue("@f" & p, filtParams(p))
        Next
        Dim da As New OleDbDataAdapter(cmd)
        If myDt Is Nothing Then myDt = New DataTable
        da.Fill(myDt)
        ' When txtFiltLastYear is "NO", the opening is reset to zero in "ONLY" mode, otherwise
        ' GetOpening is called. Any other value keeps the Old_Opening and Old_Opntype already held
        ' by the form.
        If txtFiltLastYear.Text = "NO" Then
            If txtFiltOthers.Text = "ONLY" Then
                Old_Opening = 0
            Else
                GetOpening()
            End If
        End If
        myDebit = 0
        myCredit = 0
        ' Example: with Setting.Deci = 2, Old_Opening 1500 and Old_Opntype "Dr", the text is
        ' "1500.00 Dr".
        myOpeningText = Format(Val(CStr(Old_Opening)), "0." & New String("0", Setting.Deci)) & " " & Trim(Old_Opntype)
        ' i counts every fetched row, including skipped ones, so it tracks the row's position in
        ' myDt rather than in the grid.
        i = 1
        Dim cTotPoint As Integer = 0
        For Each r1 As DataRow In myDt.Rows
            ' When ZeroBill is "N", sales rows whose debit and credit are both zero get no grid
            ' row but still advance i.
            If Setting.ZeroBill = "N" And r1("book").ToString = "S" And CDbl(r1("debit").ToString) = 0 And CDbl(r1("credit").ToString) = 0 Then
            Else
                Me.DGV.Rows.Add()
                If Old_Opntype = "Dr" And 0 = 1 Then
                    BAL = Val(CStr(Old_Opening)) + Val(r1("debit").ToString) - Val(r1("credit").ToString)
                    If BAL < 0 Then
                        Old_Opntype = "Cr"
                    Else
                        Old_Opntype = "Dr"
                    End If
                ElseIf Old_Opntype = "Cr" And 0 = 1 Then
                    BAL = Val(CStr(Old_Opening)) + Val(r1("credit").ToString) - Val(r1("debit").ToString)
                    If BAL < 0 Then
                        Old_Opntype = "Dr"
                    Else
                        Old_Opntype = "Cr"
                    End If
                Else
                    ' The running balance is kept as a magnitude plus a side in Old_Opntype. A
                    ' movement on the current side adds and the other side subtracts, and a
                    ' negative result flips the side. Example: side "Dr", BAL 0, credit 500 gives
                    ' -500, so the side becomes "Cr" and the magnitude 500. A later debit of 200
                    ' then gives 500 - 200 = 300 "Cr".
                    If Old_Opntype = "Dr" Then
                        BAL = Math.Abs(BAL) + Val(r1("debit").ToString) - Val(r1("credit").ToString)
                        If BAL < 0 Then
                            Old_Opntype = "Cr"
                        Else
                            Old_Opntype = "Dr"
                        End If
                    Else
                        BAL = Math.Abs(BAL) + Val(r1("credit").ToString) - Val(r1("debit").ToString)
                        If BAL < 0 Then
                            Old_Opntype = "Dr"
                        Else
                            Old_Opntype = "Cr"
                        End If
                    End If
                End If
                ' Totals accumulate the raw amounts in both modes, even when the grid shows points
                ' instead.
                myDebit += r1.Item("DEBIT")
                myCredit += r1.Item("credit")
                myBalance = Math.Abs(BAL)
                myBalType = Old_Opntype
                ' The label depends on the book letter and the exact type text, including its
                ' leading space (for example " C"). A type stored without that space falls through
                ' to an empty label, while book "F" is labelled regardless of type.
                If r1("book").ToString = "F" Then
                    string_listitem = "FEES "
                ElseIf r1("book").ToString = "J" And r1("Type").ToString = "B" Then
                    string_listitem = "Brks "
                ElseIf r1("book").ToString = "R" And r1("Type").ToString = " C" Then
                    string_listitem = "Rcpt "
                ElseIf r1("book").ToString = "P" And r1("Type").ToString = " G" Then
                    string_listitem = "Pymt "
                ElseIf r1("book").ToString = "J" And r1("Type").ToString = " Z" Then
                    string_listitem = "Jrnl "
                ElseIf r1("book").ToString = "J" And r1("Type").ToString = "YZ" Then
                    string_listitem = "Jrnl "
                ElseIf r1("book").ToString = "J" And r1("Type").ToString = "Y" Then
                    string_listitem = "Jrnl "
                ElseIf r1("book").ToString = "C" And r1("Type").ToString = " D" Then
                    string_listitem = "Cont "
                ElseIf r1("book").ToString = "D" And r1("Type").ToString = " B" Then
                    string_listitem = "D/N  "
                ElseIf r1("book").ToString = "E" And r1("Type").ToString = " F" Then
                    string_listitem = "C/N  "
                ElseIf r1("book").ToString = "S" And r1("Type").ToString = " A" Then
                    string_listitem = "Sale "
                ElseIf r1("book").ToString = "A" And r1("Type").ToString = " E" Then
                    string_listitem = "Purc "
                ElseIf r1("book").ToString = "S" And r1("Type").ToString = "YA" Then
                    string_listitem = "Sale "
                ElseIf r1("book").ToString = "S" And r1("Type").ToString = "Y" Then
                    string_listitem = "Sale "
                ElseIf r1("book").ToString = "A" And r1("Type").ToString = "YE" Then
                    string_listitem = "Purc "
                ElseIf r1("book").ToString = "D" And r1("Type").ToString = "YB" Then
                    string_listitem = "D/N  "
                ElseIf r1("book").ToString = "E" And r1("Type").ToString = "YF" Then
                    string_listitem = "C/N  "
                ElseIf r1("book").ToString = "L" And r1("Type").ToString = "YA" Then
                    string_listitem = "Issu "
                ElseIf r1("book").ToString = "K" And r1("Type").ToString = "YA" Then
                    string_listitem = "Recv "
                Else
                    string_listitem = ""
                End If
                If IsDBNull(r1("REMARK").ToString) Then
                    myRem = ""
                Else
                    myRem = Trim(r1("REMARK").ToString)
                End If
                ' REMARK1 gets a leading comma only when REMARK is non-empty. Example: REMARK
                ' "abc" and REMARK1 "xyz" give myRem1 ",xyz", which is later joined as "abc,xyz".
                If IsDBNull(r1("REMARK1")) Then
                    myRem1 = ""
                ElseIf myRem.Length > 0 Then
                    If Trim(r1("REMARK1")).Length > 0 Then
                        myRem1 = "," & Trim(r1("REMARK1").ToString)
                    Else
                        myRem1 = ""
                    End If
                Else
                    myRem1 = Trim(r1("REMARK1").ToString)
                End If
                With Me.DGV.Rows(Me.DGV.Rows.Count - 1)
                    .Cells("colPcode1").Value = r1("pcode1")
                    .Cells("colDate").Value = Format(Convert.ToDateTime(r1("E_Date")), "dd-MMM-yy")
                    .Cells("colType").Value = string_listitem
                    .Cells("colGene1").Value = r1("gene1") & String.Empty
                    ' For this company type with a party ordno starting "C6", the description
                    ' omits REMARK1 and the bracketed gene1. Sales rows with type "YA" read as a
                    ' bill number; all others are prefixed "P.D.C.".
                    If InStr(comptype, "PETROL PUMP") > 0 And Mid(myPartyOrdno & String.Empty, 1, 2) = "C6" Then
                        If r1("book") = "S" And r1("type") = "YA" Then
                            .Cells("colName").Value = Trim(r1("vchno") & " Bill No. " & myRem)
                        Else
                            .Cells("colName").Value = "P.D.C.  " & Trim(r1("vchno") & " " & myRem)
                        End If
                    Else
                        If r1("book") = "S" And r1("type") = "YA" Then
                            .Cells("colName").Value = Trim(r1("vchno") & " Bill No. " & myRem & myRem1)
                        Else
                            .Cells("colName").Value = "P.D.C.  " & Trim(r1("vchno") & " " & myRem & myRem1)
                        End If
                        ' A non-blank gene1 is appended in square brackets. Example: "P.D.C.  V12
                        ' abc,xyz [g1]".
                        If Trim(r1("gene1") & String.Empty).Length > 0 Then
                            .Cells("colName").Value = .Cells("colName").Value & " [" & Trim(r1("gene1") & String.Empty) & "]"
                        End If
                    End If
                    .Cells("colRem1").Value = myRem
                    .Cells("colRem2").Value = myRem1
                    .Cells("colBillNo").Value = r1("REMARK") & String.Empty
                    If meLoadAs = "Crm" Then
                        ' Points are derived from the amount divided by the two rate settings, and
                        ' both rates must be nonzero. Assigning the quotient to Integer rounds
                        ' half to even, so 250/100 = 2.5 gives 2 and 350/100 = 3.5 gives 4. Each
                        ' debit point adds to cTotPoint and each credit point subtracts from it.
                        Dim debitPoint As Integer = Val(r1("debit")) / Val(Setting.PointCalculateOnAmount)
                        Dim creditPoint As Integer = Val(r1("Credit")) / Val(Setting.PointToAmountRate)
                        cTotPoint = cTotPoint + debitPoint - creditPoint
                        .Cells("colDebit").Value = IIf(debitPoint = 0, "-", Format(debitPoint, "0." & New String("0", Setting.Deci)))
                        .Cells("colCredit").Value = IIf(creditPoint = 0, "-", Format(creditPoint, "0." & New String("0", Setting.Deci)))
                        ' In "Crm" mode the balance column shows the absolute point total with no
                        ' Dr/Cr suffix.
                        .Cells("colbaltype").Value = Format(Math.Abs(cTotPoint), "0." & New String("0", Setting.Deci))
                    Else
                        ' Zero amounts display as "-", and the balance cell carries the side taken
                        ' from the running balance above.
                        .Cells("colDebit").Value = IIf(r1("debit") = 0, "-", Format(r1("debit"), "0." & New String("0", Setting.Deci)))
                        .Cells("colCredit").Value = IIf(r1("credit") = 0, "-", Format(r1("credit"), "0." & New String("0", Setting.Deci)))
                        .Cells("colbaltype").Value = Format(Math.Abs(BAL), "0." & New String("0", Setting.Deci)) & " " & Trim(Old_Opntype)
                    End If
                    .Cells("colID").Value = r1("voucher")
                    .Cells("colVoucher").Value = r1("voucher")
                    If Not IsDBNull(r1("vchno")) Then
                        .Cells("colVchNo").Value = r1("vchNO")
                    Else
                        .Cells("colVchNo").Value = ""
                    End If
                    .Cells("colbook").Value = r1("book")
                    .Cells("colTyp").Value = r1("type")
                    .Cells("colPname1").Value = r1("lname")
                    ' The ledger short code is prefixed only when codes are asked ("Y" or "S") and
                    ' LedgerCodeInLedger is "Y". bankRem is the same in both branches.
                    If (Setting.AskLedgerCode = "Y" Or Setting.AskLedgerCode = "S") And Setting.LedgerCodeInLedger = "Y" Then
                        .Cells("newRem").Value = Trim(r1("scode") & String.Empty) & "-" & Trim(r1("lname") & " " & .Cells("colName").Value)
                        .Cells("bankRem").Value = Trim(r1("lname") & " " & r1("city") & String.Empty)
                    Else
                        .Cells("newRem").Value = Trim(r1("lname") & " " & .Cells("colName").Value)
                        .Cells("bankRem").Value = Trim(r1("lname") & " " & r1("city") & String.Empty)
                    End If
                    ' Row colour follows the book: green for R, blue for S, magenta for P, and the
                    ' default for the rest.
                    If r1("book") = "R" Then
                        Me.DGV.Rows(Me.DGV.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.Green
                    ElseIf r1("book") = "S" Then
                        Me.DGV.Rows(Me.DGV.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.Blue
                    ElseIf r1("book") = "P" Then
                        Me.DGV.Rows(Me.DGV.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.Magenta
                    End If
                    ' Dates earlier than financialyearfrom are shown in red in the date cell only.
                    If Convert.ToDateTime(r1("E_Date")) < financialyearfrom Then
                        Me.DGV.Rows(Me.DGV.Rows.Count - 1).Cells("colDate").Style.ForeColor = Color.Red
                    End If
                    .Cells("LedType").Value = "datewise"
                    .Cells("isPDC").Value = r1("pdc") & String.Empty
                    .Cells("ceby").Value = r1("ceby")
                    .Cells("cdt").Value = r1("cdt")
                    .Cells("cmby").Value = r1("cmby")
                    .Cells("mdt").Value = r1("mdt")
                    .Cells("eno").Value = r1("eno")
                    .Cells("canExpanded").Value = "YES"
                    .Cells("expanded").Value = "NO"
                    ' seno is the zero-based index of this row in myDt, which differs from the
                    ' grid index once any row has been skipped.
                    .Cells("seno").Value = i - 1
                    Dim rn As Integer = Me.DGV.Rows.Count - 1
                End With
            End If
            i = i + 1
        Next
        ' With nothing shown, a single placeholder row carries the message. The totals are zeroed
        ' so callers reading myDebit, myCredit and myBalance see an empty ledger.
        If Me.DGV.Rows.Count = 0 Then
            Me.DGV.Rows.Add()
            With Me.DGV.Rows(Me.DGV.Rows.Count - 1)
                .Cells("colPcode1").Value = ""
                .Cells("colDate").Value = ""
                .Cells("colType").Value = ""
                .Cells("colGene1").Value = ""
                .Cells("colName").Value = "No record availabel"
                .Cells("newRem").Value = ""
                .Cells("bankRem").Value = ""
                .Cells("colDebit").Value = ""
                .Cells("colCredit").Value = ""
                .Cells("colbaltype").Value = ""
                .Cells("colID").Value = ""
                .Cells("colVoucher").Value = ""
                .Cells("colVchNo").Value = ""
                .Cells("colbook").Value = ""
                .Cells("LedType").Value = ""
                .Cells("isPDC").Value = ""
                myDebit = 0
                myCredit = 0
                myBalance = 0
            End With
        End If
        Finally
        ' Runs whether the load completes or throws after the connection was opened.
        cn.Close()
        End Try
    End Sub
End Class
