' Builds the per-party product summary for the daily party report as a DataTable of display rows.
' One parameterised OleDb query groups the "dis" movement lines by party and item, optionally by
' batch, within the report dates and the form's filters. The grouped rows are then walked in
' memory, party by party, and tagged through the "tp" column as a ledger heading, item lines, a
' separator and a total. InListPlaceholders turns each comma-separated filter list into "?" marks
' and appends the matching values, so their order must match the placeholders in the SQL.
Imports System.Collections.Generic
Imports System.Data.OleDb
Imports System.Text.RegularExpressions
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports System.Web.Script.Serialization
Imports System.Linq
Imports WelsaVel.AI
Imports System.Deployment.Internal.CodeSigning
Partial Public Class DailyPartyReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns the summary table, or the rows built so far if an error is shown in the catch block.
    ''' It also adds to the form-level counters i, tq, tq1 and tq2, and never resets tq, tq1 or tq2.
    ''' </summary>
    Public Function Data_ProductSummary() As DataTable
        ' Output columns are untyped. Numbers and text land in them as set below.
        Dim dt As New DataTable
        Dim com As New OleDbConnection
        Try
            dt.Columns.Add("sno")
            dt.Columns.Add("code")
            dt.Columns.Add("lname")
            dt.Columns.Add("city")
            dt.Columns.Add("packing")
            dt.Columns.Add("batch")
            dt.Columns.Add("qty")
            dt.Columns.Add("qty1")
            dt.Columns.Add("qty2")
            dt.Columns.Add("pack")
            dt.Columns.Add("unit")
            dt.Columns.Add("total")
            dt.Columns.Add("tp")

            com.ConnectionString = connectionString
            com.Open()
            Dim sql As String = String.Empty
            ' Each amount is the taxable amount plus SGST, CGST and IGST, unless the report is set
            ' to use amounts before tax ("B").
            Dim amountBaf As String = "m.ammmount+m.sgstt+m.cgstt+m.igstt"
            If Setting.ReportAmountBeforeAfterTax = "B" Then amountBaf = "m.ammmount"
            ' Batch-wise mode also selects and groups by batch, and for OPTICAL company types by
            ' sph, cyl, axis and addd, so each lens combination stays a separate group.
            If txtItem.Text = "BATCH WISE" Then
                sql = "select 'NO' as prt,sum(" & amountBaf & ") as amount,sum(m.qty) as qty,sum(m.free) as free,M.pack,m.codep,m.flag,m.code,m.batch" & IIf(InStr(comptype, "OPTICAL") > 0, ",m.sph,m.cyl,m.axis,m.addd", "") & ",l.lname,l.city,i.billname,i.[name],i.packing,i.unit from (dis m left join ledgername l on l.id=m.codep) left join items i on i.code=m.code where m.date>=? AND m.Date<=? AND M.mfritem<>'DELETE' and M.mfritem<>'CANCEL' "
            Else
                sql = "select 'NO' as prt,sum(" & amountBaf & ") as amount,sum(m.qty) as qty,sum(m.free) as free,m.pack,m.codep,m.flag,m.code,l.lname,l.city,i.billname,i.[name],i.packing,i.unit from (dis m left join ledgername l on l.id=m.codep) left join items i on i.code=m.code where m.date>=? AND m.Date<=? AND M.mfritem<>'DELETE' and M.mfritem<>'CANCEL' "
            End If

            ' Each branch closes its own parenthesis. "Other" = YES adds flg 'L' inside the same
            ' OR group. A report type matching no branch leaves the flg filter off entirely.
            If txtReportFor.Text = "SALE" Then
                sql = sql & " and (m.flg='G'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE - S/R" Then
                sql = sql & " and (m.flg='G' OR m.flg='R'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE - S/R - S/W" Then
                sql = sql & " and (m.flg='G' OR m.flg='R' or m.flg='W'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE RETURN" Then
                sql = sql & " and (m.flg='R'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "S/R SCRAPE WASTE" Then
                sql = sql & " and (m.flg='W'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "REPLACEMENT" Then
                sql = sql & " and (m.flg='O'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            End If

            ' Matches the first Len(mySeries) characters of the voucher number. For example, "AB"
            ' yields substring(m.vcn,1,2)=?. The server path uses substring and the local path
            ' uses mid.
            If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
                If DataFrom = "server" Then
                    sql = sql & " AND substring(m.vcn,1," & (Len(mySeries)) & ")=? "
                Else
                    sql = sql & " AND mid(m.vcn,1," & (Len(mySeries)) & ")=? "
                End If
            End If

            ' Collects the IN-list values in the same order their "?" marks are appended to the
            ' SQL. They are bound last, after the dates and series.
            Dim inValues As New List(Of Object)
            If myMrCodeList IsNot Nothing AndAlso myMrCodeList.Length > 0 Then
                sql = sql & " and m.mr in (" & InListPlaceholders(myMrCodeList, inValues) & ") "
            End If
            If myAreaCodeList IsNot Nothing AndAlso myAreaCodeList.Length > 0 Then
                sql = sql & " and m.codep in (" & InListPlaceholders(myAreaCodeList, inValues) & ") "
            End If
            If myRoutCodeList IsNot Nothing AndAlso myRoutCodeList.Length > 0 Then
                sql = sql & " and m.codep in (" & InListPlaceholders(myRoutCodeList, inValues) & ") "
            End If
            If myPartyId IsNot Nothing AndAlso myPartyId.Length > 0 Then
                sql = sql & " and m.codep in (" & InListPlaceholders(myPartyId, inValues) & ") "
            End If
            If myItemCodeList IsNot Nothing AndAlso myItemCodeList.Length > 0 Then
                sql = sql & " and m.code in(" & InListPlaceholders(myItemCodeList, inValues) & ") "
            End If
            If txtItem.Text = "BATCH WISE" Then
                sql &= " group by i.billname,i.[name],i.packing,i.unit,l.lname,l.city,m.pack,m.code,m.codep,m.flag,m.batch,m.sph,m.cyl,m.axis,m.addd "
            Else
                sql &= " group by i.billname,i.[name],i.packing,i.unit,l.lname,l.city,m.pack,m.code,m.codep,m.flag "
            End If

            ' OleDb binds "?" parameters by position, not by name. The order must be from-date,
            ' to-date, series (only when present), then inValues, matching the placeholders left
            ' to right.
            Dim btyCmd As New OleDbCommand
            btyCmd.Connection = com
            btyCmd.CommandText = sql
            btyCmd.Parameters.AddWithValue("@df", repDateFrom)
            btyCmd.Parameters.AddWithValue("@dt", repDateTo)
            If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
                btyCmd.Parameters.AddWithValue("@series", mySeries)
            End If
            For Each inValue As Object In inValues
                btyCmd.Parameters.AddWithValue("@inval", inValue)
            Next
            Dim btyDa As New OleDbDataAdapter(btyCmd)
            Dim btydt As New DataTable
            btyDa.Fill(btydt)
            ' Everything after this point works on the filled table in memory.
            com.Close()

            Dim partyWiseTable As New DataTable
            partyWiseTable.Columns.Add("code", GetType(String))
            partyWiseTable.Columns.Add("itemname", GetType(String))
            partyWiseTable.Columns.Add("packing", GetType(String))
            partyWiseTable.Columns.Add("batch", GetType(String))
            partyWiseTable.Columns.Add("unit", GetType(String))
            partyWiseTable.Columns.Add("qty", GetType(Double))
            partyWiseTable.Columns.Add("free", GetType(Double))
            partyWiseTable.Columns.Add("pack", GetType(Double))
            partyWiseTable.Columns.Add("amount", GetType(Double))

            If btydt.Rows.Count > 0 Then
                ' Parties come in lname, city order. The "prt" column marks rows already printed,
                ' so once a party is handled, its other rows are skipped here.
                For Each dr As DataRow In btydt.Select("", "lname,city")
                    If dr("prt") = "NO" Then
                        ' Ledger heading row for the party.
                        dt.Rows.Add()
                        dt.Rows(dt.Rows.Count - 1)("sno") = i + 1
                        dt.Rows(dt.Rows.Count - 1)("lname") = dr("lname")
                        dt.Rows(dt.Rows.Count - 1)("city") = dr("city")
                        dt.Rows(dt.Rows.Count - 1)("tp") = "ledger"
                        ' Restarts item numbering at 1 for each party.
                        i = 1
                        Dim bottle As Double = 0
                        Dim Box As Double = 0
                        Dim [Rem] As Double = 0
                        Dim Total As Double = 0
                        ' Visits every grouped row of this party by billname and packing. Rows
                        ' already merged into an earlier line have prt = YES and add nothing.
                        For Each dr1 As DataRow In btydt.Select("codep='" & dr("codep") & "'", "billname,packing")
                            If dr1("prt") = "NO" Then
                                dt.Rows.Add()
                                With dt.Rows(dt.Rows.Count - 1)
                                    .Item("tp") = "main"
                                    .Item("sno") = i
                                    i = i + 1
                                    .Item("code") = dr1("name")
                                    .Item("lname") = dr1("billname")
                                    .Item("packing") = dr1("packing")
                                    .Item("unit") = dr1("unit")
                                    .Item("pack") = dr1("pack")
                                    If txtItem.Text = "BATCH WISE" Then
                                        If InStr(comptype, "OPTICAL") > 0 Then
                                            .Item("batch") = dr1("batch") & " / " & dr1("sph") & " / " & dr1("cyl") & " / " & dr1("axis") & " / " & dr1("addd")
                                        Else
                                            .Item("batch") = dr1("batch")
                                        End If
                                    Else
                                        .Item("batch") = ""
                                    End If
                                    ' Merges every grouped row of this party and item into one
                                    ' output line, whatever its flag or pack; in batch-wise mode
                                    ' only rows of the same batch are merged.
                                    Dim batchFilter As String = ""
                                    If txtItem.Text = "BATCH WISE" Then
                                        ' A null batch must be matched with "is null" in
                                        ' DataTable.Select. Otherwise quotes in the batch are
                                        ' doubled so the filter string stays valid.
                                        If IsDBNull(dr1("batch")) Then batchFilter = " and batch is null" Else batchFilter = " and batch='" & dr1("batch").ToString().Replace("'", "''") & "'"
                                    End If
                                    For Each dr2 As DataRow In btydt.Select("codep='" & dr("codep") & "' and code=" & dr1("code") & batchFilter, "billname,packing")
                                        If dr2("prt") = "NO" Then
                                            ' Flag "9" rows add their amount and qty+free, while
                                            ' every other flag subtracts them. For example, a flag
                                            ' 9 group with amount 100, qty 10, free 2 and another
                                            ' group with amount 30, qty 3 give total 70 and qty 9.
                                            If dr2("flag") <> "9" Then
                                                .Item("total") = Val(.Item("total") & String.Empty) - dr2("amount")
                                                .Item("qty") = Val(.Item("qty") & String.Empty) - (dr2("qty") + dr2("free"))
                                            Else
                                                .Item("total") = Val(.Item("total") & String.Empty) + dr2("amount")
                                                .Item("qty") = Val(.Item("qty") & String.Empty) + (dr2("qty") + dr2("free"))
                                            End If
                                            ' Marking merged rows printed keeps them from
                                            ' producing their own line later in this loop.
                                            dr2("prt") = "YES"
                                        End If
                                    Next
                                    dr1("prt") = "YES"
                                    ' bottle and Total are per-party sums. tq accumulates across
                                    ' all parties.
                                    bottle += Val(.Item("qty") & String.Empty)
                                    tq += Val(.Item("qty") & String.Empty)
                                    Total += Val(.Item("total") & String.Empty)
                                    If Setting.MultiUnitBill = "Y" Then
                                        ' Splits the net quantity into whole packs and a
                                        ' remainder. With qty 25 and pack 12, Box gains 2 and Rem
                                        ' gains 25 - 24 = 1. tq1 and tq2 accumulate the same split
                                        ' across parties.
                                        Box += Int(Val(.Item("qty") & String.Empty) / dr1("pack"))
                                        [Rem] = [Rem] + Val(.Item("qty") & String.Empty) - (Int(Val(.Item("qty") & String.Empty) / dr1("pack")) * dr1("pack"))
                                        tq1 += Int(Val(.Item("qty") & String.Empty) / dr1("pack"))
                                        tq2 = tq2 + Val(.Item("qty") & String.Empty) - (Int(Val(.Item("qty") & String.Empty) / dr1("pack")) * dr1("pack"))
                                    End If
                                End With
                            End If
                        Next
                        dr("prt") = "YES"
                        ' Each party ends with a "line" row and then a "total" row. The total row
                        ' shows packs and remainder in multi-unit mode, and otherwise the
                        ' whole-number quantity.
                        dt.Rows.Add()
                        dt.Rows(dt.Rows.Count - 1)("tp") = "line"
                        dt.Rows.Add()
                        If Setting.MultiUnitBill = "Y" Then
                            dt.Rows(dt.Rows.Count - 1)("qty1") = Box
                            dt.Rows(dt.Rows.Count - 1)("qty2") = [Rem]
                        Else
                            dt.Rows(dt.Rows.Count - 1)("qty") = Format(bottle, "0")
                        End If
                        ' Setting.Deci sets the decimals of the total. With Deci 2, the format is
                        ' "0.00" and 70 prints as "70.00".
                        dt.Rows(dt.Rows.Count - 1)("total") = Format(Total, "0." & New String("0", Setting.Deci))
                        dt.Rows(dt.Rows.Count - 1)("tp") = "total"
                    End If
                Next
            End If
        Catch ex As Exception
            ' Shows the full exception text and falls through to return the partially built table.
            ' Finally closes the connection, which may already be closed.
            MsgBox(ex.ToString)
        Finally
            com.Close()
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Turns a comma-separated list into "?,?,..." and appends one typed value per item to values.
    ''' For example, "'A''B', 12, 3.5" adds "A'B", 12 (Long) and 3.5 (Double), and returns "?,?,?".
    ''' </summary>
    Private Shared Function InListPlaceholders(list As String, values As List(Of Object)) As String
        Dim marks As New List(Of String)
        For Each part As String In list.Split(","c)
            Dim token As String = part.Trim()
            Dim whole As Long
            Dim number As Double
            ' A token wrapped in single quotes is taken as text. The quotes are stripped and
            ' doubled quotes are undone.
            If token.Length >= 2 AndAlso token.StartsWith("'") AndAlso token.EndsWith("'") Then
                values.Add(token.Substring(1, token.Length - 2).Replace("''", "'"))
            ElseIf Long.TryParse(token, whole) Then
                values.Add(whole)
            ElseIf Double.TryParse(token, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, number) Then
                values.Add(number)
            Else
                values.Add(token)
            End If
            ' Exactly one mark is emitted per split token, keeping the marks and values counts
            ' equal.
            marks.Add("?")
        Next
        Return String.Join(",", marks)
    End Function
End Class
