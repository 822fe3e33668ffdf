' Fills the form-level table myDt with one party's voucher rows between myFromDate and myToDate,
' for the single-ledger view. When the last-year option is on, matching rows are first read from
' the previous year's database, and GetOpening_LastYear is handed that same connection. The
' current year's rows are then appended to the same table. Both queries share one filter scheme
' read from the filter text boxes. Party codes are bound as positional parameters by BindCodeList,
' while the other text values are written into the SQL with single quotes doubled.
Imports WelsaVel.CompanyModule
Imports WelsaVel.Module1
Imports WelsaVel.setupmodule
Imports System.Collections.Generic
Imports System.Globalization
Imports System.Text.RegularExpressions

Partial Friend Class singleledgerform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Ends with myDt holding previous-year rows, if any, followed by current-year rows. The two
    ''' fills are not sorted together, so each ORDER BY applies only within its own block of rows.
    ''' </summary>
    Public Sub loadVoucherOf_Single_ledger_GetData()
        ' Reset so the final fill can tell whether the previous-year branch already produced a
        ' table to append to. If that branch is skipped, or fails before creating its table, a
        ' fresh one is made at the end.
        myDt = Nothing

        ' meLoadAs also picks the current-year filter column further down: ccode for Crm, pcode
        ' otherwise. The loader runs before MyPartyCode and myPartyOrdno are read by the queries.
        If meLoadAs = "Crm" Then
            Load_LedgerDetails_Crm()
        Else
            Load_LedgerDetails()
        End If

        Dim cmd As OleDb.OleDbCommand = New OleDb.OleDbCommand
        Dim newCon As OleDb.OleDbConnection = New OleDb.OleDbConnection
        ' Single quotes are doubled so the typed text stays inside the quoted SQL literals it is
        ' pasted into, in both the previous-year and current-year queries.
        Dim narrText As String = txtFiltNarr.Text.Replace("'", "''")
        Dim vchNoText As String = txtFiltVchNo.Text.Replace("'", "''")
        ' Previous-year rows are read only when this box holds exactly YES.
        If txtFiltLastYear.Text = "YES" Then
            Dim OldYear As String = Get_PreviousAlfaNumericValue(compid)
            ' Goes on only when the last two characters of the previous-year value read as a
            ' positive number. A value ending in 23 gives 23 and continues, while one ending in 00
            ' or in letters gives 0, and the previous-year step is skipped without a message.
            If Val(Microsoft.VisualBasic.Right(OldYear, 2)) > 0 Then
                Try
                    ' Server mode targets the catalog named from the server database plus _hms_
                    ' plus the year value. Otherwise the Jet file hms-<year>.MDB in the data
                    ' folder beside the executable is opened with the shared database password.
                    If Module1.DataFrom = "server" Then
                        newCon.ConnectionString = "Provider=SQLOLEDB;Data Source=" & Module1.ServerPath & ";Initial Catalog=" & Module1.ServerDataBase & "_hms_" & OldYear & ";uid=" & Module1.ServerUserId & ";password=" & Module1.ServerUserPass
                    Else

                        newCon.ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & My.Application.Info.DirectoryPath & "\data\hms-" & OldYear & ".MDB;Jet OLEDB:Database Password=" & dbPass & ";"
                    End If
                    newCon.Open()
                    cmd = New OleDb.OleDbCommand
                    cmd.Connection = newCon
                    ' Unlike the current-year query, this select has no rdate column and always
                    ' filters on v.pcode, even in Crm mode. When both results are filled into
                    ' myDt, the adapter adds rdate from the second fill, and the earlier rows keep
                    ' it empty.
                    cmd.CommandText = "select v.unid,v.pcode,v.pcode1,v.e_date,v.voucher,v.vchno,v.book,v.Remark,v.type,v.Debit,v.Credit,v.REMARK1,v.ceby,v.cdt,v.cmby,v.mdt,v.eno,v.gene1,v.pdc,l.lname,L.Scode,l.ordno,l.city from vouchers as v left join ledgername as l on l.id=v.pcode1  WHERE v.pcode=? AND v.e_Date>=? AND v.e_Date<=? AND (v.pdc is null or v.pdc<>'Y') "
                    ' OleDb ignores these names and binds by position. The three values must
                    ' therefore be added in the same order as the three ? marks, and any
                    ' party-code parameters from BindCodeList must come after them, matching where
                    ' the IN clause is appended.
                    cmd.Parameters.AddWithValue("@pcode", MyPartyCode)
                    cmd.Parameters.AddWithValue("@fd", myFromDate)
                    cmd.Parameters.AddWithValue("@td", myToDate)
                    ' With ZeroBill set to N, rows whose debit and credit are both zero or below
                    ' are left out.
                    If Setting.ZeroBill = "N" Then
                        cmd.CommandText = cmd.CommandText & " and (v.debit>0 or v.credit>0) "
                    End If
                    If filtPartyCodeList IsNot Nothing AndAlso filtPartyCodeList.Length > 0 Then
                        cmd.CommandText = cmd.CommandText & " and v.pcode1 in(" & BindCodeList(cmd, filtPartyCodeList) & ") "
                    End If

                    ' The group filter compares the ordno from the left-joined ledger table, so
                    ' vouchers with no matching ledger row drop out whenever this filter is set.
                    If filtGroupCodeList IsNot Nothing AndAlso filtGroupCodeList.Length > 0 Then
                        cmd.CommandText = cmd.CommandText & " and l.ordno ='" & filtGroupCodeList.Replace("'", "''") & "' "
                    End If
                    ' The narration filter tests remark and remark1 together. Any Where wraps the
                    ' text in % on both sides, In Start puts % only after it, and Exact uses
                    ' equality; any other type text adds nothing.
                    If txtFiltNarr.Text.Trim.Length > 0 Then
                        If txtFiltNarrType.Text = "Any Where" Then
                            cmd.CommandText = cmd.CommandText & " and (v.remark like '%" & narrText & "%' or v.remark1 like '%" & narrText & "%') "
                        ElseIf txtFiltNarrType.Text = "In Start" Then
                            cmd.CommandText = cmd.CommandText & " and (v.remark like '" & narrText & "%' or v.remark1 like '" & narrText & "%') "
                        ElseIf txtFiltNarrType.Text = "Exact" Then
                            cmd.CommandText = cmd.CommandText & " and (v.remark='" & narrText & "' or v.remark1='" & narrText & "') "
                        End If
                    End If
                    ' Val reads the leading number in the box and gives 0 for blank or non-numeric
                    ' text, which turns that bound off. With both bounds, e.g. 100 and 500 under
                    ' Both, a row passes when 100 <= debit+credit <= 500. Debit or Credit checks
                    ' just that column.
                    If Val(txtFiltAmo1.Text) > 0 Then
                        If Val(txtFiltAmo2.Text) > 0 Then
                            If txtFiltAmountType.Text = "Both" Then
                                cmd.CommandText = cmd.CommandText & " and v.debit+V.credit>=" & Val(txtFiltAmo1.Text) & " and v.debit+v.credit<=" & Val(txtFiltAmo2.Text) & " "
                            ElseIf txtFiltAmountType.Text = "Debit" Then
                                cmd.CommandText = cmd.CommandText & " and v.debit>=" & Val(txtFiltAmo1.Text) & " and v.debit<=" & Val(txtFiltAmo2.Text) & ""
                            ElseIf txtFiltAmountType.Text = "Credit" Then
                                cmd.CommandText = cmd.CommandText & " and v.credit>=" & Val(txtFiltAmo1.Text) & " and v.credit<=" & Val(txtFiltAmo2.Text) & " "
                            End If
                        Else
                            ' With only a lower bound under Both, a row passes if either side
                            ' reaches it. For a minimum of 100, a row with debit 150 and credit 0
                            ' is kept.
                            If txtFiltAmountType.Text = "Both" Then
                                cmd.CommandText = cmd.CommandText & " and (v.debit>=" & Val(txtFiltAmo1.Text) & " or v.credit>=" & Val(txtFiltAmo1.Text) & ")"
                            ElseIf txtFiltAmountType.Text = "Debit" Then
                                cmd.CommandText = cmd.CommandText & " and v.debit>=" & Val(txtFiltAmo1.Text) & " "
                            ElseIf txtFiltAmountType.Text = "Credit" Then
                                cmd.CommandText = cmd.CommandText & " and v.credit>=" & Val(txtFiltAmo1.Text) & " "
                            End If
                        End If
                    ElseIf Val(txtFiltAmo2.Text) > 0 Then
                        ' With only an upper bound under Both, a row passes if either side is at
                        ' or below it, so a row with one side zero passes for any positive bound.
                        If txtFiltAmountType.Text = "Both" Then
                            cmd.CommandText = cmd.CommandText & " and (v.debit<=" & Val(txtFiltAmo2.Text) & " or v.credit<=" & Val(txtFiltAmo2.Text) & ")"
                        ElseIf txtFiltAmountType.Text = "Debit" Then
                            cmd.CommandText = cmd.CommandText & " and v.debit<=" & Val(txtFiltAmo2.Text) & " "
                        ElseIf txtFiltAmountType.Text = "Credit" Then
                            cmd.CommandText = cmd.CommandText & " and v.credit<=" & Val(txtFiltAmo2.Text) & " "
                        End If
                    End If
                    If txtFiltVchType.Text <> "ALL" Then
                        ' Maps the chosen voucher type to its book letter: RECEIPT R, PAYMENT P,
                        ' CONTRA C, DEBIT NOTE D, CREDIT NOTE E, SALES S, PURCHASE A. JOURNAL, TDS
                        ' JOURNAL and INTEREST JOURNAL all map to J. Any other text yields an
                        ' empty letter, so book='' is tested.
                        cmd.CommandText = cmd.CommandText & " and v.book='" & IIf(Trim(txtFiltVchType.Text) = "RECEIPT", "R", IIf(Trim(txtFiltVchType.Text) = "PAYMENT", "P", IIf(Trim(txtFiltVchType.Text) = "JOURNAL", "J", IIf(Trim(txtFiltVchType.Text) = "CONTRA", "C", IIf(Trim(txtFiltVchType.Text) = "DEBIT NOTE", "D", IIf(Trim(txtFiltVchType.Text) = "CREDIT NOTE", "E", IIf(Trim(txtFiltVchType.Text) = "SALES", "S", IIf(Trim(txtFiltVchType.Text) = "PURCHASE", "A", IIf(Trim(txtFiltVchType.Text) = "TDS JOURNAL", "J", IIf(Trim(txtFiltVchType.Text) = "INTEREST JOURNAL", "J", "")))))))))) & "' "
                    End If
                    ' The voucher-number filter works like the narration one but on vchno alone.
                    If txtFiltVchNo.Text.Trim.Length > 0 Then
                        If txtFiltVchNoType.Text = "Any Where" Then
                            cmd.CommandText = cmd.CommandText & " and v.vchno like '%" & vchNoText & "%' "
                        ElseIf txtFiltVchNoType.Text = "In Start" Then
                            cmd.CommandText = cmd.CommandText & " and v.vchno like '" & vchNoText & "%' "
                        ElseIf txtFiltVchNoType.Text = "Exact" Then
                            cmd.CommandText = cmd.CommandText & " and v.vchno='" & vchNoText & "' "
                        End If
                    End If

                    ' When myGene1 is set, only vouchers carrying that exact gene1 value are kept.
                    If myGene1 IsNot Nothing AndAlso myGene1.Length > 0 Then
                        cmd.CommandText = cmd.CommandText & " and v.gene1='" & myGene1.Replace("'", "''") & "' "
                    End If
                    ' For the Others filter, NO keeps no5=0 rows and ONLY keeps no5=1 rows; any
                    ' other text keeps both.
                    If txtFiltOthers.Text = "NO" Then
                        cmd.CommandText = cmd.CommandText & " and v.no5=0 "
                    ElseIf txtFiltOthers.Text = "ONLY" Then
                        cmd.CommandText = cmd.CommandText & " and v.no5=1 "
                    End If
                    ' Date ordering goes through the year, month and day parts, so rows sort by
                    ' calendar day, with ties falling to vchno and then remark. If the order box
                    ' holds none of the three names, no ORDER BY is added.
                    If txtFiltOrder.Text = "Date" Then
                        If txtFiltOrderType.Text = "Descending" Then
                            cmd.CommandText = cmd.CommandText & " ORDER BY year(v.e_date) desc,month(v.e_date) desc,day(v.e_date) desc,v.vchno, v.remark"
                        Else
                            cmd.CommandText = cmd.CommandText & " ORDER BY year(v.e_date),month(v.e_date),day(v.e_date),v.vchno, v.remark"
                        End If
                    ElseIf txtFiltOrder.Text = "Voucher No." Then
                        If txtFiltOrderType.Text = "Descending" Then
                            cmd.CommandText = cmd.CommandText & " ORDER BY v.vchno desc,year(v.e_date) desc,month(v.e_date) desc,day(v.e_date) desc, v.remark"
                        Else
                            cmd.CommandText = cmd.CommandText & " ORDER BY v.vchno ,year(v.e_date) ,month(v.e_date) ,day(v.e_date) , v.remark"
                        End If
                    ElseIf txtFiltOrder.Text = "Remark" Then
                        If txtFiltOrderType.Text = "Descending" Then
                            cmd.CommandText = cmd.CommandText & " ORDER BY v.remark desc,year(v.e_date) desc,month(v.e_date) desc,day(v.e_date) desc,v.vchno"
                        Else
                            cmd.CommandText = cmd.CommandText & " ORDER BY v.remark ,year(v.e_date) ,month(v.e_date) ,day(v.e_date),v.vchno "
                        End If
                    End If
                    ' The adapter uses the already open connection, and Fill creates myDt's
                    ' columns from this result set.
                    Dim myAdp As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(cmd)
                    myDt = New DataTable
                    myAdp.Fill(myDt)

                    ' With ONLY, the previous-year opening is forced to zero. Otherwise
                    ' GetOpening_LastYear receives the still-open previous-year connection after
                    ' the rows are loaded.
                    If txtFiltOthers.Text = "ONLY" Then
                        Old_Opening = 0
                    Else
                        GetOpening_LastYear(newCon)
                    End If
                Catch ex As Exception

                End Try
            End If
        End If

        ' Both the connection and the command are new here, on the current company database, so
        ' none of the previous-year parameters carry over.
        newCon = New OleDb.OleDbConnection
        newCon.ConnectionString = connectionString
        newCon.Open()
        cmd = New OleDb.OleDbCommand
        cmd.Connection = newCon
        ' In Crm mode the party code is matched against ccode rather than pcode. The first
        ' parameter is MyPartyCode either way.
        cmd.CommandText = "select v.unid,v.pcode,v.pcode1,v.e_date,v.rdate,v.voucher,v.vchno,v.book,v.Remark,v.type,v.Debit,v.Credit,v.REMARK1,v.ceby,v.cdt,v.cmby,v.mdt,v.eno,v.gene1,v.pdc,l.lname,L.Scode,l.ordno,l.city from vouchers as v left join ledgername as l on l.id=v.pcode1 WHERE " & IIf(meLoadAs = "Crm", "v.ccode=?", "v.pcode=?") & " AND v.e_Date>=? AND v.e_Date<=? AND (v.pdc is null or v.pdc<>'Y') "
        cmd.Parameters.AddWithValue("@pcode", MyPartyCode)
        cmd.Parameters.AddWithValue("@fd", myFromDate)
        cmd.Parameters.AddWithValue("@td", myToDate)
        If Setting.ZeroBill = "N" Then
            cmd.CommandText = cmd.CommandText & " and (v.debit>0 or v.credit>0) "
        End If
        ' The same filters as the previous-year query follow in the same order, so the code-list
        ' parameters again come after the three fixed ones.
        If filtPartyCodeList IsNot Nothing AndAlso filtPartyCodeList.Length > 0 Then
            cmd.CommandText = cmd.CommandText & " and v.pcode1 in(" & BindCodeList(cmd, filtPartyCodeList) & ") "
        End If
        If filtGroupCodeList IsNot Nothing AndAlso filtGroupCodeList.Length > 0 Then
            cmd.CommandText = cmd.CommandText & " and l.ordno ='" & filtGroupCodeList.Replace("'", "''") & "' "
        End If
        If txtFiltNarr.Text.Trim.Length > 0 Then
            If txtFiltNarrType.Text = "Any Where" Then
                cmd.CommandText = cmd.CommandText & " and (v.remark like '%" & narrText & "%' or v.remark1 like '%" & narrText & "%') "
            ElseIf txtFiltNarrType.Text = "In Start" Then
                cmd.CommandText = cmd.CommandText & " and (v.remark like '" & narrText & "%' or v.remark1 like '" & narrText & "%') "
            ElseIf txtFiltNarrType.Text = "Exact" Then
                cmd.CommandText = cmd.CommandText & " and (v.remark='" & narrText & "' or v.remark1='" & narrText & "') "
            End If
        End If
        If Val(txtFiltAmo1.Text) > 0 Then
            If Val(txtFiltAmo2.Text) > 0 Then
                If txtFiltAmountType.Text = "Both" Then
                    cmd.CommandText = cmd.CommandText & " and v.debit+V.credit>=" & Val(txtFiltAmo1.Text) & " and v.debit+v.credit<=" & Val(txtFiltAmo2.Text) & " "
                ElseIf txtFiltAmountType.Text = "Debit" Then
                    cmd.CommandText = cmd.CommandText & " and v.debit>=" & Val(txtFiltAmo1.Text) & " and v.debit<=" & Val(txtFiltAmo2.Text) & ""
                ElseIf txtFiltAmountType.Text = "Credit" Then
                    cmd.CommandText = cmd.CommandText & " and v.credit>=" & Val(txtFiltAmo1.Text) & " and v.credit<=" & Val(txtFiltAmo2.Text) & " "
                End If
            Else
                If txtFiltAmountType.Text = "Both" Then
                    cmd.CommandText = cmd.CommandText & " and (v.debit>=" & Val(txtFiltAmo1.Text) & " or v.credit>=" & Val(txtFiltAmo1.Text) & ")"
                ElseIf txtFiltAmountType.Text = "Debit" Then
                    cmd.CommandText = cmd.CommandText & " and v.debit>=" & Val(txtFiltAmo1.Text) & " "
                ElseIf txtFiltAmountType.Text = "Credit" Then
                    cmd.CommandText = cmd.CommandText & " and v.credit>=" & Val(txtFiltAmo1.Text) & " "
                End If
            End If
        ElseIf Val(txtFiltAmo2.Text) > 0 Then
            If txtFiltAmountType.Text = "Both" Then
                cmd.CommandText = cmd.CommandText & " and (v.debit<=" & Val(txtFiltAmo2.Text) & " or v.credit<=" & Val(txtFiltAmo2.Text) & ")"
            ElseIf txtFiltAmountType.Text = "Debit" Then
                cmd.CommandText = cmd.CommandText & " and v.debit<=" & Val(txtFiltAmo2.Text) & " "
            ElseIf txtFiltAmountType.Text = "Credit" Then
                cmd.CommandText = cmd.CommandText & " and v.credit<=" & Val(txtFiltAmo2.Text) & " "
            End If
        End If
        If txtFiltVchType.Text <> "ALL" Then
            cmd.CommandText = cmd.CommandText & " and v.book='" & IIf(Trim(txtFiltVchType.Text) = "RECEIPT", "R", IIf(Trim(txtFiltVchType.Text) = "PAYMENT", "P", IIf(Trim(txtFiltVchType.Text) = "JOURNAL", "J", IIf(Trim(txtFiltVchType.Text) = "CONTRA", "C", IIf(Trim(txtFiltVchType.Text) = "DEBIT NOTE", "D", IIf(Trim(txtFiltVchType.Text) = "CREDIT NOTE", "E", IIf(Trim(txtFiltVchType.Text) = "SALES", "S", IIf(Trim(txtFiltVchType.Text) = "PURCHASE", "A", IIf(Trim(txtFiltVchType.Text) = "TDS JOURNAL", "J", IIf(Trim(txtFiltVchType.Text) = "INTEREST JOURNAL", "J", "")))))))))) & "' "
        End If
        If txtFiltVchNo.Text.Trim.Length > 0 Then
            If txtFiltVchNoType.Text = "Any Where" Then
                cmd.CommandText = cmd.CommandText & " and v.vchno like '%" & vchNoText & "%' "
            ElseIf txtFiltVchNoType.Text = "In Start" Then
                cmd.CommandText = cmd.CommandText & " and v.vchno like '" & vchNoText & "%' "
            ElseIf txtFiltVchNoType.Text = "Exact" Then
                cmd.CommandText = cmd.CommandText & " and v.vchno='" & vchNoText & "' "
            End If
        End If

        If myGene1 IsNot Nothing AndAlso myGene1.Length > 0 Then
            cmd.CommandText = cmd.CommandText & " and v.gene1='" & myGene1.Replace("'", "''") & "' "
        End If
        If txtFiltOthers.Text = "NO" Then
            cmd.CommandText = cmd.CommandText & " and v.no5=0 "
        ElseIf txtFiltOthers.Text = "ONLY" Then
            cmd.CommandText = cmd.CommandText & " and v.no5=1 "
        End If
        ' This tiebreak column is placed after the date parts. It is type descending by default,
        ' and book descending for parties whose myPartyOrdno is C2, C1 or G1.
        Dim addorder As String = ",v.[type] desc"
        If myPartyOrdno = "C2" Or myPartyOrdno = "C1" Or myPartyOrdno = "G1" Then
            addorder = ",v.[book] desc"
        End If
        ' These are the same three orderings as in the previous-year query, with the tiebreak
        ' inserted before vchno or remark. The descending date order also puts book descending
        ' ahead of it.
        If txtFiltOrder.Text = "Date" Then
            If txtFiltOrderType.Text = "Descending" Then
                cmd.CommandText = cmd.CommandText & " ORDER BY year(v.e_date) desc,month(v.e_date) desc,day(v.e_date) desc,v.[book] desc" & addorder & ",v.vchno, v.remark"
            Else
                cmd.CommandText = cmd.CommandText & " ORDER BY year(v.e_date),month(v.e_date),day(v.e_date)" & addorder & ",v.vchno, v.remark"
            End If
        ElseIf txtFiltOrder.Text = "Voucher No." Then
            If txtFiltOrderType.Text = "Descending" Then
                cmd.CommandText = cmd.CommandText & " ORDER BY v.vchno desc,year(v.e_date) desc,month(v.e_date) desc,day(v.e_date) desc" & addorder & ", v.remark"
            Else
                cmd.CommandText = cmd.CommandText & " ORDER BY v.vchno ,year(v.e_date) ,month(v.e_date) ,day(v.e_date)" & addorder & ", v.remark"
            End If
        ElseIf txtFiltOrder.Text = "Remark" Then
            If txtFiltOrderType.Text = "Descending" Then
                cmd.CommandText = cmd.CommandText & " ORDER BY v.remark desc,year(v.e_date) desc,month(v.e_date) desc,day(v.e_date) desc" & addorder & ",v.vchno"
            Else
                cmd.CommandText = cmd.CommandText & " ORDER BY v.remark ,year(v.e_date) ,month(v.e_date) ,day(v.e_date)" & addorder & ",v.vchno "
            End If
        End If
        Dim myAdp2 As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(cmd)
        ' Reuses the table from the previous-year fill when there is one, so current rows are
        ' appended after those rows rather than replacing them.
        If myDt Is Nothing Then myDt = New DataTable
        myAdp2.Fill(myDt)
    End Sub

    ''' <summary>
    ''' Turns a comma-separated code list into positional ? marks, adding one parameter per code to
    ''' cmd, and returns the marks joined by commas for an IN (...) clause. For example, 12, 'A''B',
    ''' X7, 3.5 adds Integer 12, String A'B, String X7 and Double 3.5, and returns ?,?,?,?.
    ''' </summary>
    Private Function BindCodeList(ByVal cmd As OleDb.OleDbCommand, ByVal codeList As String) As String
        Dim holders As New List(Of String)
        ' The first alternative takes a quoted item, where '' stands for one quote inside it. The
        ' second takes a bare run of characters with no comma, whitespace or quote. Commas and
        ' spaces between items are never matched, so they are skipped.
        For Each m As Match In Regex.Matches(codeList, "'((?:[^']|'')*)'|([^,\s']+)")
            ' Names are numbered from the count of marks so far (@pc0, @pc1, ...), though OleDb
            ' binds by position, not by these names.
            Dim name As String = "@pc" & holders.Count
            If m.Groups(1).Success Then
                ' Quoted items are always bound as strings, with doubled quotes collapsed back to
                ' one, so '12' stays text.
                cmd.Parameters.AddWithValue(name, m.Groups(1).Value.Replace("''", "'"))
            Else
                Dim token As String = m.Groups(2).Value
                Dim whole As Integer
                Dim real As Double
                ' Bare tokens are typed by invariant-culture parsing. A token that fits Int32 is
                ' tried first, e.g. 007 becomes 7. A token too large or written as a decimal, such
                ' as 3000000000 or 1e3, becomes Double. Anything else stays as text.
                If Integer.TryParse(token, NumberStyles.Integer, CultureInfo.InvariantCulture, whole) Then
                    cmd.Parameters.AddWithValue(name, whole)
                ElseIf Double.TryParse(token, NumberStyles.Float, CultureInfo.InvariantCulture, real) Then
                    cmd.Parameters.AddWithValue(name, real)
                Else
                    cmd.Parameters.AddWithValue(name, token)
                End If
            End If
            ' One mark per parameter keeps the count and order of marks in step with the
            ' parameters just added.
            holders.Add("?")
        Next
        ' A list with no matching items returns an empty string and adds no parameters.
        Return String.Join(",", holders)
    End Function

End Class
