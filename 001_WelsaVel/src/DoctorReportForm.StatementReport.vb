' Builds a statement of vouchers per doctor or patient and sends it to a preview, the printer, an
' export or an email. For each person in dtDoctPat it queries matching mdis vouchers and, if
' asked, their dis item lines. It flattens everything into repDt, a table whose tp column marks
' each row as ledger, main, item, line or total. The report document's PrintPage is wired to
' report_StatementPrint. The fields repDt, rowPerPage, TotalPage, curRow, curPage, totQty and
' totRecord are set here for use after this method returns.
Imports System.Data.OleDb
Imports System.Drawing.Printing

Partial Public Class DoctorReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pp chooses the output: "view" opens the preview form, "print" prints directly, and any other
    ''' value goes to ReportExport_Statement, followed by Email_send when pp is "email".
    ''' </summary>
    Sub Report_Statement(pp As String)
        Dim report As New PrintDocument
        Dim str1 As String = String.Empty

        ' nameField is the mdis column compared with each person's sname. The detail rows below
        ' show the opposite pair (gene1/gene3 for a doctor report), so each voucher line names the
        ' other party.
        If myReportFor = "doctor" Then
            nameField = "gene4"
            cityField = "gene6"
        Else
            nameField = "gene1"
            cityField = "gene3"
        End If


        '*************** FOR INVOICE PRINTING *******************
        AddHandler report.PrintPage, AddressOf report_StatementPrint

        rowPerPage = 45
        ' Columns added by name alone are String columns, so every amount below is stored as
        ' preformatted text.
        repDt = New DataTable
        repDt.Columns.Add("sno")
        repDt.Columns.Add("challan")
        repDt.Columns.Add("date")
        repDt.Columns.Add("lname")
        repDt.Columns.Add("city")
        repDt.Columns.Add("cash")
        repDt.Columns.Add("final")
        repDt.Columns.Add("total")
        repDt.Columns.Add("voucher")
        repDt.Columns.Add("billname")
        repDt.Columns.Add("batch")
        repDt.Columns.Add("qty")
        repDt.Columns.Add("free")
        repDt.Columns.Add("pack")
        repDt.Columns.Add("rate")
        repDt.Columns.Add("amount")
        repDt.Columns.Add("sph")
        repDt.Columns.Add("cyl")
        repDt.Columns.Add("axis")
        repDt.Columns.Add("addi")
        repDt.Columns.Add("tp")


        ' rowCount holds the number of vouchers for the current person and is reused after the
        ' voucher loop for the total row and totRecord.
        Dim rowCount As Double = 0
        totRecord = 0
        ' totQty runs over every person: the last page prints it as the grand quantity.
        totQty = 0
        Dim oCon As New OleDbConnection
        oCon.ConnectionString = connectionString
        oCon.Open()
        ' ledgerNo counts only people who have at least one matching voucher, so ledger numbers
        ' stay consecutive.
        Dim ledgerNo As Integer = 0
        Try
        For Each r As DataRow In dtDoctPat.Rows
            '*********** MDIS ***********

            str1 = "select M.* from mdis m where ((m.date>=? AND m.Date<=?) or (m.chdate>=? AND m.chDate<=?)) and m.account<>'C'"
            ' Each branch closes the type group through the IIf, adding type L when txtOther is
            ' YES. If txtReportFor matches no branch, no type filter is added.
            If txtReportFor.Text = "SALE" Then
                str1 = str1 & " and (m.type='S'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE - S/R" Then
                str1 = str1 & " and (m.type='S' OR m.type='R'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE - S/R - S/W" Then
                str1 = str1 & " and (m.type='S' OR m.type='R' or m.type='W'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE RETURN" Then
                str1 = str1 & " and (m.type='R'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
            ElseIf txtReportFor.Text = "S/R SCRAPE WASTE" Then
                str1 = str1 & " and (m.type='W'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
            ElseIf txtReportFor.Text = "REPLACEMENT" Then
                str1 = str1 & " and (m.type='O'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
            End If
            If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
                ' The prefix test uses substring when DataFrom is "server" and mid otherwise. The
                ' prefix length is written into the SQL, while the prefix itself is a parameter.
                If DataFrom = "server" Then
                    str1 = str1 & " AND (substring(m.vcn,1," & Len(mySeries) & ")=? OR substring(m.challan,1," & Len(mySeries) & ")=?) "
                Else
                    str1 = str1 & " AND (mid(m.vcn,1," & Len(mySeries) & ")=? or mid(m.challan,1," & Len(mySeries) & ")=?) "
                End If
            End If
            str1 = str1 & " and m." & nameField & "=? "

            str1 = str1 & " and (m.cash<>0 or m.final<>0) "

            str1 = str1 & " order by year(m.chdate),month(m.chdate),day(m.chdate),m.challan,year(m.date),month(m.date),day(m.date),m.vcn"

            Dim oCmd As OleDbCommand
            oCmd = New OleDbCommand
            oCmd.Connection = oCon

            oCmd.CommandText = str1

            ' OleDb binds parameters by position, not name. They must be added in the order of the
            ' ? marks: two dates, two chdates, both series values when present, then sname.
            oCmd.Parameters.AddWithValue("@df", repDateFrom)
            oCmd.Parameters.AddWithValue("@dt", repDateTo)
            oCmd.Parameters.AddWithValue("@cdf", repDateFrom)
            oCmd.Parameters.AddWithValue("@cdt", repDateTo)
            If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
                oCmd.Parameters.AddWithValue("@vseries", mySeries)
                oCmd.Parameters.AddWithValue("@cseries", mySeries)
            End If
            ' Appending String.Empty turns a DBNull sname into an empty string.
            oCmd.Parameters.AddWithValue("@sname", r("sname") & String.Empty)

            Dim oDa1 As New OleDbDataAdapter(oCmd)
            Dim DS1 As New DataSet

            oDa1.Fill(DS1, "mdis")
            rowCount = DS1.Tables("mdis").Rows.Count
            ' The ledger header row is added only when the person has vouchers, so people without
            ' vouchers leave no rows at all.
            If rowCount > 0 Then

                repDt.Rows.Add()
                ledgerNo += 1
                repDt.Rows(repDt.Rows.Count - 1)("sno") = ledgerNo
                repDt.Rows(repDt.Rows.Count - 1)("lname") = r("lname")
                repDt.Rows(repDt.Rows.Count - 1)("city") = r("city")
                repDt.Rows(repDt.Rows.Count - 1)("tp") = "ledger"
            End If
            Dim lnameCash As Double = 0, lnameFinal As Double = 0
            For y = 0 To DS1.Tables("mdis").Rows.Count - 1
                Dim oDr1 = DS1.Tables("mdis").Rows(y)
                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1)("sno") = y + 1
                ' A row with a date shows that date and vcn. Otherwise it falls back to chdate and
                ' challan.
                If Not IsDBNull(oDr1("date")) Then
                    repDt.Rows(repDt.Rows.Count - 1)("date") = Format(oDr1("date"), "dd-MM-yyyy")
                    repDt.Rows(repDt.Rows.Count - 1)("challan") = oDr1("vcn")
                Else
                    repDt.Rows(repDt.Rows.Count - 1)("date") = Format(oDr1("Chdate"), "dd-MM-yyyy")
                    repDt.Rows(repDt.Rows.Count - 1)("challan") = oDr1("challan")
                End If
                If myReportFor = "doctor" Then
                    repDt.Rows(repDt.Rows.Count - 1)("lname") = oDr1("gene1") & String.Empty
                    repDt.Rows(repDt.Rows.Count - 1)("city") = oDr1("gene3") & String.Empty
                Else
                    repDt.Rows(repDt.Rows.Count - 1)("lname") = oDr1("gene4") & String.Empty
                    repDt.Rows(repDt.Rows.Count - 1)("city") = oDr1("gene6") & String.Empty
                End If

                ' A cancelled voucher shows only the cancel marker and adds nothing to any total.
                If oDr1("canc") = "Y" Then
                    repDt.Rows(repDt.Rows.Count - 1)("cash") = ""
                    repDt.Rows(repDt.Rows.Count - 1)("final") = "** CANCEL **"
                    repDt.Rows(repDt.Rows.Count - 1)("total") = ""
                Else
                    ' Returns (R) and waste (W) are shown and summed as negatives. With Deci 2,
                    ' cash 100 and final 50 display as -100.00, -50.00 and -150.00, because the
                    ' format string becomes "0.00".
                    If oDr1("type") = "R" Or oDr1("type") = "W" Then
                        repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(oDr1("cash") * -1, "0." & New String("0", Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("final") = Format(oDr1("final") * -1, "0." & New String("0", Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("total") = Format((oDr1("cash") + oDr1("final")) * -1, "0." & New String("0", Setting.Deci))
                        totCash -= oDr1("cash")
                        totCr -= oDr1("final")

                        lnameCash -= oDr1("cash")
                        lnameFinal -= oDr1("final")
                    Else
                        repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(oDr1("cash"), "0." & New String("0", Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("final") = Format(oDr1("final"), "0." & New String("0", Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("total") = Format(oDr1("cash") + oDr1("final"), "0." & New String("0", Setting.Deci))
                        totCash += oDr1("cash")
                        totCr += oDr1("final")

                        ' lnameCash and lnameFinal are the per-person sums printed in the total
                        ' row.
                        lnameCash += oDr1("cash")
                        lnameFinal += oDr1("final")
                    End If
                End If
                repDt.Rows(repDt.Rows.Count - 1)("voucher") = oDr1("voucher")
                repDt.Rows(repDt.Rows.Count - 1)("tp") = "main"

                ' Items are listed only for vouchers whose canc is exactly "N". A value that is
                ' neither "Y" nor "N" is totalled but gets no item lines.
                If txtItem.Text = "YES" And oDr1("canc") = "N" Then
                    str1 = "select d.flag,d.code,d.voucher,d.batch,d.qty,d.free,d.pack,d.rate,d.amount,d.rate_qty,d.rout,d.area,d.mr,d.asm,d.sph,d.cyl,d.axis,d.addd,i.billname from dis d,items i where d.voucher=? and d.vcn=? and d.qty<>0 and i.code=d.code and mfritem<>'DELETE' and mfritem<>'CANCEL'"
                    oDa1 = New OleDbDataAdapter(str1, oCon)
                    oDa1.SelectCommand.Parameters.AddWithValue("@voucher", oDr1("voucher"))
                    ' The item lookup matches on vcn, falling back to challan when vcn is null, in
                    ' step with the display choice above.
                    If Not IsDBNull(oDr1("vcn")) Then
                        oDa1.SelectCommand.Parameters.AddWithValue("@vcn", oDr1("vcn") & String.Empty)
                    Else
                        oDa1.SelectCommand.Parameters.AddWithValue("@vcn", oDr1("challan") & String.Empty)
                    End If
                    Dim MainDS1 As New DataSet
                    oDa1.Fill(MainDS1, "dis")
                    Dim charge As Integer = 1
                    For Each dr As DataRow In MainDS1.Tables("dis").Rows


                        repDt.Rows.Add()
                        repDt.Rows(repDt.Rows.Count - 1)("billname") = dr("billname")
                        ' For optical companies the batch column joins batch, sph, cyl, axis and
                        ' addd with slashes.
                        If InStr(comptype, "OPTICAL") > 0 Then
                            repDt.Rows(repDt.Rows.Count - 1)("batch") = dr("batch") & "/" & dr("sph") & "/" & dr("cyl") & "/" & dr("axis") & "/" & dr("addd")
                        Else
                            If Not IsDBNull(dr("batch")) Then
                                repDt.Rows(repDt.Rows.Count - 1)("batch") = dr("batch")
                            Else
                                repDt.Rows(repDt.Rows.Count - 1)("batch") = ""
                            End If
                        End If
                        ' Lines flagged "5" have their quantity, free and amount negated.
                        If dr("flag") = "5" Then
                            charge = -1
                        Else
                            charge = 1
                        End If
                        ' The qty column shows qty plus free. With DeciStock 2, qty 10 and free 2
                        ' on a flag-5 line give -12.00, and free shows -2.00.
                        repDt.Rows(repDt.Rows.Count - 1)("qty") = Format(Val(dr("qty") + dr("free")) * charge, "0." & New String("0", Val(Setting.DeciStock)))
                        repDt.Rows(repDt.Rows.Count - 1)("free") = Format((Val(dr("free"))) * charge, "0." & New String("0", Val(Setting.DeciStock)))
                        repDt.Rows(repDt.Rows.Count - 1)("pack") = Format(dr("pack"), "0." & New String("0", Val(Setting.DeciStock)))
                        repDt.Rows(repDt.Rows.Count - 1)("rate") = Format(dr("rate"), "0." & New String("0", Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("amount") = Format(Val(dr("rate_qty")) * charge, "0." & New String("0", Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("tp") = "item"
                        ' totQty adds the raw qty and free without the charge sign, so flag-5
                        ' lines still increase it.
                        totQty = totQty + dr("qty") + dr("free")
                    Next
                End If
            Next
            ' After each person's vouchers come a "line" row and a "total" row. The total row's
            ' qty column holds the voucher count, not a quantity.
            If rowCount > 0 Then

                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1)("tp") = "line"

                repDt.Rows.Add()

                repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(lnameCash, "0." & New String("0", Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("final") = Format(lnameFinal, "0." & New String("0", Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("total") = Format((lnameCash + lnameFinal), "0." & New String("0", Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1)("qty") = Format(rowCount, "0")
                repDt.Rows(repDt.Rows.Count - 1)("tp") = "total"
            End If
            ' totRecord accumulates the voucher count across all people.
            totRecord += rowCount
        Next
        Finally
            oCon.Close()
        End Try

        ' The check below adds a page whenever the stored page count times 45 falls short of the
        ' row count. For example, 100 rows stored as 2 pages gives 90 < 100, so TotalPage becomes
        ' 3.
        TotalPage = repDt.Rows.Count / (rowPerPage)
        If TotalPage * rowPerPage < repDt.Rows.Count Then TotalPage += 1

        ' These values are reset so the page rendering starts from the first row on page 1.
        ' totCash and totCr are zeroed, so their values from the loop above are not carried into
        ' output.
        totCash = 0
        totCr = 0
        curRow = 1
        curPage = 1
        If repDt.Rows.Count > 0 Then
            If pp = "view" Then
                ' The form stays disabled while the preview is open. The preview receives this
                ' form and txtDateFrom as FromForm and FromFormFocus.
                Enabled = False
                My.Forms.PrintPriviewForm.totalPage = TotalPage
                My.Forms.PrintPriviewForm.Show()
                My.Forms.PrintPriviewForm.FromForm = Me
                My.Forms.PrintPriviewForm.FromFormFocus = txtDateFrom
                My.Forms.PrintPriviewForm.PrintPreviewControl1.Document = report
            ElseIf pp = "print" Then
                report.Print()

            Else
                ReportExport_Statement(pp)
                If pp = "email" Then
                    Email_send()
                End If


            End If
        Else
            ' When no rows were built, the form is re-enabled and focus returns to the start date.
            MsgBox("No record found")
            Enabled = True
            txtDateFrom.Focus()
        End If
    End Sub
End Class
