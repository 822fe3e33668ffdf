' Builds a group-wise summary of transactions for each person in dtDoctPat, then previews, prints,
' exports or emails it. For each person it totals items from dis/mdis, writes signed totals into a
' scratch table on rptCon tagged with each item's group name, and regroups them by that name. It
' then appends a heading row, one row per group, a line row and a total row to repDt. Each row's
' tp value ("ledger", "main", "line", "total") records its kind before the table is handed to the
' print handler or the export routine.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Partial Public Class DoctorReportForm
    Inherits System.Windows.Forms.Form

    Public Sub Report_GroupSummary(ByVal pp As String)
        Dim prtdoc As New PrintDocument
        Dim qrystr As String = String.Empty
        ' Any value other than "doctor" selects the gene1/gene3 columns. These names are pasted
        ' straight into the SQL text below.
        If myReportFor = "doctor" Then
            nameField = "gene4"
            cityField = "gene6"
        Else
            nameField = "gene1"
            cityField = "gene3"
        End If

        AddHandler prtdoc.PrintPage, AddressOf report_GroupSummaryPrint
        ' Used below to turn repDt's row count into TotalPage.
        rowPerPage = 45
        ' A new table on every call, so rows from an earlier report are discarded. Its columns are
        ' untyped.
        repDt = New DataTable
        repDt.Columns.Add("sno")
        repDt.Columns.Add("lname")
        repDt.Columns.Add("city")
        repDt.Columns.Add("cash")
        repDt.Columns.Add("final")
        repDt.Columns.Add("total")
        repDt.Columns.Add("tp")
        repDt.Columns.Add("qty")
        repDt.Columns.Add("free")
        repDt.Columns.Add("totqty")

        Dim con As New OleDbConnection
        con.ConnectionString = connectionString
        con.Open()
        ' The Finally closes con even when a query or insert throws partway through a person.
        Try

        Dim personNo As Integer = 0
        For Each drn As DataRow In dtDoctPat.Rows
            ' OleDb ? placeholders are positional. The parameters must be added in this order:
            ' date from, date to, the optional series, then the person's name.
            qrystr = "select sum(M.rate_qty_dis) as amount,sum(qty) as qty,sum(free) as free,m.flag,m.code,d." & nameField & ",d." & cityField & " from dis m,mdis d where m.date>=? AND m.Date<=? AND M.mfritem<>'DELETE' and M.mfritem<>'CANCEL' and d.voucher=m.voucher "

            ' Each report type adds a set of flg codes, and txtOther "YES" adds 'L'. For example,
            ' "SALE - S/R" with YES gives (m.flg='G' OR m.flg='R' or m.flg='L'). Any other text
            ' adds no flg filter.
            If txtReportFor.Text = "SALE" Then
                qrystr += " and (m.flg='G'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE - S/R" Then
                qrystr += " and (m.flg='G' OR m.flg='R'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE - S/R - S/W" Then
                qrystr += " and (m.flg='G' OR m.flg='R' or m.flg='W'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE RETURN" Then
                qrystr += " and (m.flg='R'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "S/R SCRAPE WASTE" Then
                qrystr += " and (m.flg='W'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "REPLACEMENT" Then
                qrystr += " and (m.flg='O'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            End If
            ' Prefix match on vcn, using substring when DataFrom is "server" and mid otherwise.
            ' For example, mySeries "AB" adds substring(m.vcn,1,2)=?.
            If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
                If DataFrom = "server" Then
                    qrystr += " AND substring(m.vcn,1," & Len(mySeries) & ")=? "
                Else
                    qrystr += " AND mid(m.vcn,1," & Len(mySeries) & ")=? "
                End If
            End If
            ' myItemCodeList is inserted verbatim, so it must already be a valid SQL list.
            If myItemCodeList IsNot Nothing AndAlso myItemCodeList.Length > 0 Then
                qrystr += " and m.code in(" & myItemCodeList & ") "
            End If

            qrystr += " and d." & nameField & "=? "

            ' Grouping also by flag keeps rows with different flags apart, so the sign below can
            ' be applied to each one.
            qrystr += " group by m.code,d." & nameField & ",d." & cityField & ",m.flag "

            Dim com As New OleDbCommand
            com.Connection = con
            com.CommandText = qrystr
            com.Parameters.AddWithValue("@df", repDateFrom)
            com.Parameters.AddWithValue("@dt", repDateTo)
            If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
                com.Parameters.AddWithValue("@series", mySeries)
            End If
            com.Parameters.AddWithValue("@sname", drn("sname").ToString())
            Dim adp As New OleDbDataAdapter(com)
            Dim ds As New DataSet
            adp.Fill(ds, "mdis")

            'create temprarory group table
            __TempConnection_For_Reports()
            Dim m_Rnd As New Random
            ' Random suffix so each person gets its own scratch table.
            Dim tblName As String = "mrGroup_" & m_Rnd.Next()
            com = New OleDbCommand
            com.Connection = rptCon
            com.CommandText = "create table " & tblName & "(grpName text(250),amount double,totqty double,qty double,free double)"
            com.ExecuteNonQuery()

            If ds.Tables("mdis").Rows.Count > 0 Then
                For Each dr As DataRow In ds.Tables("mdis").Rows
                    com = New OleDbCommand
                    com.Connection = rptCon
                    com.CommandText = "insert into " & tblName & "(amount,totqty,qty,free,grpName) values(?,?,?,?,?) "
                    ' Rows whose flag is not "9" are stored negated. For example, amount 150, qty
                    ' 10 and free 2 become -150, -12, -10 and -2, so the later sums give net
                    ' figures.
                    If dr("flag") <> "9" Then
                        com.Parameters.AddWithValue("@amount", dr("amount") * (-1))
                        com.Parameters.AddWithValue("@totqty", (dr("qty") + dr("free")) * (-1))
                        com.Parameters.AddWithValue("@qty", dr("qty") * (-1))
                        com.Parameters.AddWithValue("@free", dr("free") * (-1))
                    Else
                        com.Parameters.AddWithValue("@amount", dr("amount"))
                        com.Parameters.AddWithValue("@totqty", (dr("qty") + dr("free")))
                        com.Parameters.AddWithValue("@qty", dr("qty"))
                        com.Parameters.AddWithValue("@free", dr("free"))
                    End If
                    ' The group lookup runs on con, one query per item row. It finds the item's
                    ' gcode in supportall where sgcode is 'GROUP'.
                    Dim Gadp As New OleDbDataAdapter("select i.code,g.sname from items as i,supportall as g where i.code=? and g.code=i.gcode and g.sgcode='GROUP' ", con)
                    Gadp.SelectCommand.Parameters.AddWithValue("@code", dr("code"))
                    Dim Gds As New DataSet
                    Gadp.Fill(Gds, "grp")
                    If Gds.Tables("grp").Rows.Count > 0 Then
                        com.Parameters.AddWithValue("@grpName", Gds.Tables("grp").Rows(0)("sname"))
                    Else
                        com.Parameters.AddWithValue("@grpname", "SUSPANCE A/C")
                    End If

                    ' grpName is added last, after the lookup, which matches the fifth ? in the
                    ' insert's column order.
                    com.ExecuteNonQuery()
                Next
            End If

            com = New OleDbCommand
            com.Connection = rptCon
            ' Net totals per group name, sorted alphabetically.
            com.CommandText = "select sum(amount) as amount,sum(qty) as qty,sum(free) as free,sum(totqty) as totqty,grpname from " & tblName & " group by grpname ORDER by grpname"
            adp = New OleDbDataAdapter(com)
            ds = New DataSet
            adp.Fill(ds, "mdis")

            __TempConnection_Delete()

            Dim dr1 As DataRow
            Dim tempName As String = String.Empty
            Dim srNo As String = String.Empty
            Dim tc As String = String.Empty

            Dim total, totqty, totfree, totTpcs As Double

            ' The number of groups for this person. When it is zero, the person adds no rows at
            ' all.
            totRecord = ds.Tables("mdis").Rows.Count

            total = 0
            totqty = 0
            totfree = 0
            totTpcs = 0
            If totRecord > 0 Then
                ' personNo only advances for people with data, so the heading serials have no
                ' gaps.
                repDt.Rows.Add()
                personNo += 1
                repDt.Rows(repDt.Rows.Count - 1)("sno") = personNo
                repDt.Rows(repDt.Rows.Count - 1)("lname") = drn("lname")
                repDt.Rows(repDt.Rows.Count - 1)("city") = drn("city")
                repDt.Rows(repDt.Rows.Count - 1)("tp") = "ledger"

            End If
            For j As Integer = 0 To ds.Tables("mdis").Rows.Count - 1
                dr1 = ds.Tables("mdis").Rows(j)

                repDt.Rows.Add()
                ' Group serials restart at 1 for each person.
                repDt.Rows(repDt.Rows.Count - 1)("sno") = j + 1
                repDt.Rows(repDt.Rows.Count - 1)("lname") = dr1("grpname")
                ' Setting.Deci sets the decimal places. For example, Deci 2 gives "0.00", so
                ' 1234.5 becomes "1234.50".
                repDt.Rows(repDt.Rows.Count - 1)("total") = Format(dr1("amount"), "0." & New String("0", Setting.Deci))
                ' totCash, tq, tf and tqf add up across all people. total, totqty, totfree and
                ' totTpcs cover only the current person.
                totCash += dr1("amount")
                repDt.Rows(repDt.Rows.Count - 1)("tp") = "main"


                repDt.Rows(repDt.Rows.Count - 1)("qty") = dr1("qty")
                repDt.Rows(repDt.Rows.Count - 1)("free") = dr1("free")
                repDt.Rows(repDt.Rows.Count - 1)("totqty") = dr1("totqty")


                total = total + dr1("amount")
                totqty = totqty + dr1("qty")
                totfree = totfree + dr1("free")
                totTpcs = totTpcs + dr1("totqty")

                tq += dr1("qty")
                tf += dr1("free")
                tqf += dr1("totqty")
            Next
            'end grouping here

            If totRecord > 0 Then
                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1)("tp") = "line"
                repDt.Rows.Add()
                ' The person's total is formatted with no decimals, unlike the group rows.
                repDt.Rows(repDt.Rows.Count - 1)("total") = Format(total, "0")
                repDt.Rows(repDt.Rows.Count - 1)("tp") = "total"

                repDt.Rows(repDt.Rows.Count - 1)("qty") = totqty
                repDt.Rows(repDt.Rows.Count - 1)("free") = totfree
                repDt.Rows(repDt.Rows.Count - 1)("totqty") = totTpcs
            End If
        Next
        Finally
            con.Close()
        End Try

        ' When TotalPage holds a whole number, the division rounds, and the check adds a page if
        ' that rounding fell short. For example, 100 rows gives 2, which holds 90 rows, so
        ' TotalPage becomes 3.
        TotalPage = repDt.Rows.Count / rowPerPage
        If TotalPage * rowPerPage < repDt.Rows.Count Then
            TotalPage += 1
        End If

        ' Cleared after the build loop, so the totCash built up above does not carry into the
        ' output stage.
        totCash = 0
        totCr = 0

        ' Paging state starts at the first row and page, ready for the PrintPage handler.
        curRow = 1
        curPage = 1

        If repDt.Rows.Count > 0 Then
            ' "view" previews and "print" prints directly. Any other value exports, and "email"
            ' also sends the export afterwards.
            If pp = "view" Then
                ' The form is left disabled while the preview is shown. This method does not
                ' re-enable it.
                Me.Enabled = False
                PrintPriviewForm.totalPage = TotalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = prtdoc
            ElseIf pp = "print" Then
                prtdoc.Print()
            Else    'export
                ReportExport_GroupSummary(pp)
                If pp = "email" Then
                    Email_send()
                End If
            End If
            Return
        Else
            ' Reached when no person produced any group rows. The form is re-enabled and focus
            ' returns to the start date.
            MsgBox("No record found")
            Me.Enabled = True
            txtDateFrom.Focus()
        End If
    End Sub
End Class
