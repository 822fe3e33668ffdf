' Builds the party-wise rows of the 7A (purchase) or 8A (sale) VAT listing for repDateFrom to
' repDateTo, with the books and voucher types chosen by myForm. Vouchers are loaded into repDs
' table "mdis". Their party codes are matched against supportall lines of one support group, which
' gives the ledger codes counted as amount (scode) and as tax (tcode). Each party's voucher
' entries are then summed into one repDt row. Rows are split into repDt_I (with TIN) and repDt_II
' (without), page counts are computed, and for 7A a third part comes from
' Report_RajVat_7A_NEW_CENTRAL_PURCHASE.
Imports System.Data.OleDb
Partial Public Class RajVatPeriodForm
    Inherits Form

    Public Sub Report_RajVat_7A_8A_NEW(pp As String)
        Dim sql As String, sttSql As String = String.Empty
        part = "1"
        'FOR BILLWISE
        repDt = New DataTable
        ' Columns added by name only are String columns, so amount and tax hold formatted text and
        ' are read back through Val before any arithmetic.
        repDt.Columns.Add("vcn")
        repDt.Columns.Add("date")
        repDt.Columns.Add("lname")
        repDt.Columns.Add("city")
        repDt.Columns.Add("tin")
        repDt.Columns.Add("amount")
        repDt.Columns.Add("tax")
        repDt.Columns.Add("tp")
        repDt.Columns.Add("status")
        repDt.Columns.Add("form")
        repDt.Columns.Add("mobile")
        ' Page size used for all the totalPage_Part counts at the end.
        rowPerPage = 30

        'FOR BILLWISE
        sql = "select v.*,l.id,l.lname,l.city,l.stno,l.mobile from VOUCHERS as v,ledgername as l where l.id=v.pcode and (v.e_date>=? AND v.e_Date<=?) "

        ' If myForm matches neither form name, no book or type filter is added and every voucher
        ' in the date range is loaded.
        If myForm = "VAT Form 08 A NEW" Then '8A LINES PREPARATION
            sql += " and (v.book='S' or v.book='E') "
            sql += " and (v.type='YA' or v.type=' A' or v.type='YF' or v.type=' F') " 'FOR SALE FORM
        ElseIf myForm = "VAT Form 07 A NEW" Then '7A LINES PREPARATION
            sql += " and (v.book='A' OR v.book='D') "
            sql += " and (v.type='YE' or v.type=' E' OR v.type='YB' or v.type=' B') " 'FOR PURCHASE FORM
        End If
        sql += " "

        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        ' The connection is opened before Try, and the Finally block closes it even when a query
        ' fails.
        cn.Open()
        Try

        Dim cmd As New OleDbCommand
        cmd.Connection = cn
        cmd.CommandText = sql

        ' OleDb binds parameters by position, so these two must stay in the same order as the two
        ' ? placeholders for the from and to dates.
        cmd.Parameters.AddWithValue("@df", repDateFrom)
        cmd.Parameters.AddWithValue("@dt", repDateTo)

        repDa = New OleDbDataAdapter(cmd)
        repDs = New DataSet
        repDa.Fill(repDs, "mdis")

        Dim dic As New Dictionary(Of String, Double)
        Dim dic_I As New Dictionary(Of String, Double)
        Dim dic_II As New Dictionary(Of String, Double)
        Dim pcodes As String, vouchers As String

        If repDs.Tables("mdis").Rows.Count > 0 Then
            pcodes = String.Empty
            vouchers = String.Empty

            ' Collects each distinct voucher number once into a comma list for a later IN clause,
            ' for example "101,102,".
            For Each item In From p In repDs.Tables("mdis")
                                 Group By voucher = p.Field(Of Double)("voucher")
                                    Into g = Group
                                 Select New With {voucher}
                vouchers = vouchers & item.voucher & ","
            Next
            ' Drops the trailing comma left by the loop.
            If vouchers.Length > 0 Then vouchers = Mid(vouchers, 1, Len(vouchers) - 1)

            For Each item In From p In repDs.Tables("mdis")
                                Group By pcode = p.Field(Of String)("pcode")
                                    Into g = Group
                                Select New With {pcode}
                ' Single quotes inside a party code are doubled so the quoted IN list stays valid
                ' SQL.
                pcodes += "'" & Replace(item.pcode, "'", "''") & "',"
            Next

            If pcodes.Length > 0 Then pcodes = Mid(pcodes, 1, Len(pcodes) - 1)

            'GET THE LINE FROM SUPPORTALL FILE
            cmd = New OleDbCommand
            cmd.Connection = cn
            ' Selects supportall lines with tax above zero and a type starting with T where either
            ' code belongs to one of the loaded parties.
            cmd.CommandText = "select * from supportall where (scode in (" & pcodes & ") or tcode in (" & pcodes & ")) and tax>0 and left(type,1)='T' "
            If myForm = "VAT Form 08 A NEW" Then
                cmd.CommandText += " and sgcode='J62' " 'LINES OF PARTICULAR SUPPORT GROUP
            ElseIf myForm = "VAT Form 07 A NEW" Then
                cmd.CommandText += " and sgcode='J52' " 'LINES OF PARTICULAR SUPPORT GROUP
            End If
            cmd.CommandText += " order by tax"

            repDa = New OleDbDataAdapter(cmd)
            sdt = New DataTable
            repDa.Fill(sdt)
            ' With no matching supportall lines, repDt stays empty and parts 1 and 2 each end up
            ' with one empty page.
            If sdt.Rows.Count > 0 Then
                Dim sattLines As String = String.Empty, tcodeLines As String = String.Empty
                For Each rowK As DataRow In sdt.Rows
                    ' These quoted lists are used only for the membership tests inside the entry
                    ' loop below.
                    sattLines = sattLines & "'" & rowK!scode & "',"
                    tcodeLines = tcodeLines & "'" & rowK!tcode & "',"
                Next
                If sattLines.Length > 0 Then sattLines = Mid(sattLines, 1, Len(sattLines) - 1)
                If tcodeLines.Length > 0 Then tcodeLines = Mid(tcodeLines, 1, Len(tcodeLines) - 1)

                cmd = New OleDbCommand
                cmd.Connection = cn
                ' Takes the party of each voucher's first entry (eno=1) and groups the rows so
                ' each party appears once, sorted by name and city.
                cmd.CommandText = "select l.id,l.lname,l.city,l.stno,l.mobile from (VOUCHERS as v left join ledgername as l on l.id=v.pcode) where v.voucher in(" & vouchers & ") and v.eno=1"

                ' The TIN choice in txtTin keeps only parties with a non-empty stno or only
                ' parties with an empty one.
                If txtTin.Text = "WITH TIN ONLY" Then
                    cmd.CommandText += " and L.stno<>'' "
                ElseIf txtTin.Text = "WITHOUT TIN ONLY" Then
                    cmd.CommandText += " and L.stno='' "
                End If

                cmd.CommandText += " group by l.id,l.lname,l.city,l.stno,l.mobile ORDER BY l.lname,l.city"

                repDa = New OleDbDataAdapter(cmd)
                Dim partyDt As New DataTable
                repDa.Fill(partyDt)

                ' Holds grand totals of amount and tax across all parties.
                dic.Add("amount", 0)
                dic.Add("tax", 0)

                'REPDT FILL WITH PARTY NAME WISE GROUP BY
                sttSql = String.Empty
                If partyDt.Rows.Count > 0 Then
                    pleasewaitform.pgBar.Visible = True
                    ' Maximum is count minus one because Value is set to the zero-based row index
                    ' i.
                    pleasewaitform.pgBar.Maximum = partyDt.Rows.Count - 1
                    pleasewaitform.pgBar.Value = 0
                End If

                For i = 0 To partyDt.Rows.Count - 1
                    With partyDt.Rows(i)
                        pleasewaitform.lblMsg2.Text = !LNAME
                        pleasewaitform.pgBar.Value = i
                        pleasewaitform.pgBar.Refresh()
                        pleasewaitform.Refresh()

                        Dim dt As New DataTable
                        ' Clone copies the schema only, so dt starts with no rows.
                        dt = repDs.Tables("mdis").Clone

                        ' Keeps only the first entries of this party's vouchers, so each of its
                        ' vouchers is listed once.
                        For Each rs As DataRow In repDs.Tables("mdis").Select("pcode='" & !id & "' AND eno=1")
                            dt.ImportRow(rs)
                        Next

                        If dt.Rows.Count > 0 Then
                            vouchers = String.Empty
                            For Each item As DataRow In dt.Rows
                                vouchers = vouchers & item!voucher & ","
                            Next
                            If vouchers.Length > 0 Then vouchers = Mid(vouchers, 1, Len(vouchers) - 1)

                            ' One output row per party that has at least one first entry.
                            repDt.Rows.Add()
                            With repDt.Rows(repDt.Rows.Count - 1)
                                !lname = partyDt.Rows(i)!lname & String.Empty
                                !city = partyDt.Rows(i)!city & String.Empty
                                !tin = partyDt.Rows(i)!stno & String.Empty
                                !mobile = partyDt.Rows(i)!mobile & String.Empty

                                !tp = "line"
                                'FOR LINE TAX CALCULATION
                                Dim pvch As Integer = 0
                                ' Walks every entry of the party's vouchers with a nonzero debit
                                ' or credit, sorted by date, remark and voucher.
                                For Each rr As DataRow In repDs.Tables("mdis").Select("voucher in(" & vouchers & ") and (debit>0 or credit>0) ", "e_date,remark,voucher,e_no")
                                    With rr
                                        If !eno = 1 Or pvch <> !voucher Then
                                            If (myForm = "VAT Form 08 A NEW" And !cd = "Cr") Or (myForm = "VAT Form 07 A NEW" And !cd = "Dr") Then
                                            End If
                                        End If

                                        ' The list and the code are both wrapped in commas so only
                                        ' whole codes match. For example, ",'A1','B2'," contains
                                        ' ",'B2',". On 8A a Dr entry is subtracted from amount; on
                                        ' 7A a Cr entry is. For example, amount 100.00 plus a Dr
                                        ' debit of 20 gives 80.00 with two decimals.
                                        If InStr("," & sattLines & ",", ",'" & !pcode & "',") > 0 Then '8A Lines YT
                                            With repDt.Rows(repDt.Rows.Count - 1)
                                                If (myForm = "VAT Form 08 A NEW" And rr!cd = "Dr") Or (myForm = "VAT Form 07 A NEW" And rr!cd = "Cr") Then
                                                    !amount = Format(Val(!amount & String.Empty) + (Val(rr.Item("debit")) + Val(rr.Item("credit"))) * -1, "0." & New String("0", Setting.Deci))
                                                Else
                                                    !amount = Format(Val(!amount & String.Empty) + (Val(rr.Item("debit")) + Val(rr.Item("credit"))), "0." & New String("0", Setting.Deci))
                                                End If
                                            End With
                                        ElseIf InStr("," & tcodeLines & ",", ",'" & !pcode & "',") > 0 Then '8A Taxes
                                            ' Tax ledger entries are added to tax with the same
                                            ' sign rule as amount.
                                            With repDt.Rows(repDt.Rows.Count - 1)
                                                If (myForm = "VAT Form 08 A NEW" And rr!cd = "Dr") Or (myForm = "VAT Form 07 A NEW" And rr!cd = "Cr") Then
                                                    !tax = Format(Val(!tax & String.Empty) + (Val(rr.Item("debit")) + Val(rr.Item("credit"))) * -1, "0." & New String("0", Setting.Deci))
                                                Else
                                                    !tax = Format(Val(!tax & String.Empty) + (Val(rr.Item("debit")) + Val(rr.Item("credit"))), "0." & New String("0", Setting.Deci))
                                                End If
                                            End With
                                        End If

                                        ' Remembers this entry's voucher so the next entry can
                                        ' tell whether a new voucher has started.
                                        pvch = !voucher
                                    End With
                                Next

                                ' Adds this party's final amount and tax to the grand totals.
                                dic("amount") = Val(dic("amount") & String.Empty) + Val(.Item("amount") & String.Empty)
                                dic("tax") = Val(dic("tax") & String.Empty) + Val(.Item("tax") & String.Empty)
                            End With
                        End If
                    End With
                Next
            End If
        End If
        Finally
            cn.Close()
        End Try

        repDt_I = New DataTable
        ' Clone replaces the new table with an empty table that has repDt's columns.
        repDt_I = repDt.Clone

        repDt_II = New DataTable
        repDt_II = repDt.Clone

        For Each dr As DataRow In repDt.Rows
            ' A party with a non-blank TIN goes to part 1, and one without goes to part 2. In both
            ' cases amount or tax must be nonzero, so rows where both are zero are dropped.
            If dr.Item("tin").ToString.Trim.Length > 0 And (Val(dr.Item("amount") & String.Empty) <> 0 Or Val(dr.Item("tax") & String.Empty) <> 0) Then
                repDt_I.Rows.Add()
                With repDt_I.Rows(repDt_I.Rows.Count - 1)
                    ' Copies each value by column name into the new row.
                    For Each dc As DataColumn In repDt.Columns
                        .Item(dc.ColumnName) = dr.Item(dc.ColumnName)
                    Next
                End With

            ElseIf (Val(dr.Item("amount") & String.Empty) <> 0 Or Val(dr.Item("tax") & String.Empty) <> 0) Then
                repDt_II.Rows.Add()
                With repDt_II.Rows(repDt_II.Rows.Count - 1)
                    For Each dc As DataColumn In repDt.Columns
                        .Item(dc.ColumnName) = dr.Item(dc.ColumnName)
                    Next
                End With
            End If
        Next

        ' CInt rounds half to even, so the next line rounds up to a whole page. For example, 75
        ' rows gives 2.5, which rounds to 2. Since 60 is less than 75, the count becomes 3.
        totalPage_Part_1 = CInt(repDt_I.Rows.Count / rowPerPage)
        If totalPage_Part_1 * rowPerPage < repDt_I.Rows.Count Then totalPage_Part_1 += 1
        ' An empty part still gets one page.
        If totalPage_Part_1 = 0 Then totalPage_Part_1 = 1

        totalPage_Part_2 = CInt(repDt_II.Rows.Count / rowPerPage)
        If totalPage_Part_2 * rowPerPage < repDt_II.Rows.Count Then totalPage_Part_2 += 1
        If totalPage_Part_2 = 0 Then totalPage_Part_2 = 1

        ' Only the 7A form has a third part. For 8A its page count is set to 0.
        If myForm = "VAT Form 07 A NEW" Then
            repDt_III = New DataTable
            repDt_III = repDt.Clone

            ' repDt_III has just been created as an empty clone. After this call, its row count
            ' sets the part 3 page count in the same way as parts 1 and 2.
            Call Report_RajVat_7A_NEW_CENTRAL_PURCHASE()

            totalPage_Part_3 = CInt(repDt_III.Rows.Count / rowPerPage)
            If totalPage_Part_3 * rowPerPage < repDt_III.Rows.Count Then totalPage_Part_3 += 1
            If totalPage_Part_3 = 0 Then totalPage_Part_3 = 1
        Else
            totalPage_Part_3 = 0
        End If
    End Sub

End Class
