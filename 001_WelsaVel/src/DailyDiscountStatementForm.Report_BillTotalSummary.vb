' Builds the bill total discount summary from the dis table and hands it to preview, print or
' export. The SQL text is assembled with ? placeholders while the matching parameters are added to
' the same command, and BillTotal_CodeParameters appends to that command too. The grouped rows are
' folded into "main" rows per bill, plus "item" rows in Detail format. The builder fills repDt,
' the net totals, TotalPage, curRow and curPage, which the PrintPage handler and export then read.
Imports System.Data.OleDb

Partial Public Class DailyDiscountStatementForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the bill total discount summary for the chosen dates and filters into repDt: one
    ''' "main" row per bill with its gross amount, total discount (item, second, bill and value
    ''' discounts together), discount percent and net amount, and with repFormat "Detail" one
    ''' "item" row per item of the bill. The net totals go to netQt, netFr, netGr, netD1 and netAm.
    ''' Then pp: "view" opens the preview, "print" prints, any other value is passed to the
    ''' export, and "email" also sends it.
    ''' </summary>
    Public Sub Report_BillTotalSummary(ByVal pp As String)
        ' Declared outside the Try so the Catch block can close a connection that was opened
        ' before a failure.
        Dim cnn As OleDbConnection = Nothing
        Try
            Dim printDoc As New Printing.PrintDocument
            ' Pages are drawn by Report_BillTotalSummaryPrint, and RowPerPage is set here because
            ' the page count below depends on it.
            AddHandler printDoc.PrintPage, AddressOf Report_BillTotalSummaryPrint
            RowPerPage = 30

            Dim cmd As New OleDbCommand
            Dim sqlStr As String
            ' The server text uses CASE and substring, and the other text uses iif and mid. Both
            ' sum the value discounts the same way: with vdist1 'U', qty 10 and svdis 2 the row
            ' adds 20, and with any other vdist1 it adds 2.
            If DataFrom = "server" Then
                sqlStr = "select sum(rate_qty) as gramount, sum(M.discamo1) as discamo1,sum(M.discamo2) as discamo2,sum(M.addisamo+m.bddisamo) as addisamo,sum(qty) as qt,sum(free) as fr,sum(case when vdist1='U' then (qty*svdis) else svdis end) as Vamo1,sum(case when vdist2='U' then (qty*svdis1) else svdis1 end) as Vamo2,m.flag,m.code,m.codep,m.vcn,m.date from dis m where m.date>=? AND m.Date<=? AND m.mfritem<>'DELETE' and m.mfritem<>'CANCEL' "
            Else
                sqlStr = "select sum(rate_qty) as gramount, sum(M.discamo1) as discamo1,sum(M.discamo2) as discamo2,sum(M.addisamo+m.bddisamo) as addisamo,sum(qty) as qt,sum(free) as fr,sum(iif(vdist1='U',(qty*svdis) ,svdis)) as Vamo1,sum(iif(vdist2='U',(qty*svdis1) ,svdis1)) as Vamo2,m.flag,m.code,m.codep,m.vcn,m.date from dis m where m.date>=? AND m.Date<=? AND m.mfritem<>'DELETE' and m.mfritem<>'CANCEL' "
            End If
            ' OleDb binds parameters by position, not by name. Every AddWithValue must therefore
            ' come in the same order as its ? in the text: the two dates, then series, mr, code
            ' lists, store and items.
            cmd.Parameters.AddWithValue("@df", repDateFrom)
            cmd.Parameters.AddWithValue("@dt", repDateTo)

            ' The same voucher kinds as the other discount reports.
            If txtReportFor.Text = "SALE" Then
                sqlStr = sqlStr + " and (m.flg='G'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE - S/R" Then
                sqlStr = sqlStr + " and (m.flg='G' OR m.flg='R'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE - S/R - S/W" Then
                sqlStr = sqlStr + " and (m.flg='G' OR m.flg='R' or m.flg='W'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE RETURN" Then
                sqlStr = sqlStr + " and (m.flg='R'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "S/R SCRAPE WASTE" Then
                sqlStr = sqlStr + " and (m.flg='W'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "REPLACEMENT" Then
                sqlStr = sqlStr + " and (m.flg='O'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            End If

            If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
                ' Only the first Len(mySeries) characters of vcn are compared, so mySeries "AB"
                ' adds substring(m.vcn,1,2)=?.
                sqlStr = sqlStr + IIf(DataFrom = "server", " AND substring(m.vcn,1,", " AND mid(m.vcn,1,") + CStr(Len(mySeries)) + ")=? "
                cmd.Parameters.AddWithValue("@ser", mySeries)
            End If
            If myMrId IsNot Nothing AndAlso myMrId.Length > 0 Then
                sqlStr = sqlStr + " and m.mr=? "
                cmd.Parameters.AddWithValue("@mr", myMrId)
            End If
            ' Area, route and party lists all filter m.codep, and each non-empty list adds its own
            ' IN clause, so a row must match every list that is given.
            For Each codeList As String In New String() {myAreaCodeList, myRoutCodeList, myPartyCodeList}
                If codeList IsNot Nothing AndAlso codeList.Length > 0 Then
                    sqlStr = sqlStr + " and m.codep in (" + BillTotal_CodeParameters(cmd, codeList) + ") "
                End If
            Next
            ' A store of "Z" adds no store filter, the same as an empty store.
            If myStore IsNot Nothing AndAlso myStore.Length > 0 AndAlso myStore <> "Z" Then
                sqlStr = sqlStr + " and m.godwon=? "
                cmd.Parameters.AddWithValue("@store", myStore)
            End If
            If myItemCodeList IsNot Nothing AndAlso myItemCodeList.Length > 0 Then
                sqlStr = sqlStr + " and m.code in (" + BillTotal_CodeParameters(cmd, myItemCodeList) + ") "
            End If
            ' Grouping gives one row per item, party, flag and bill. Ordering by vcn keeps each
            ' bill's rows consecutive, and the oldVcn break below depends on that.
            sqlStr = sqlStr + " group by m.code,m.codep,m.flag,m.vcn,m.date order by m.vcn "

            cnn = New OleDbConnection(connectionString)
            cnn.Open()
            cmd.Connection = cnn
            cmd.CommandText = sqlStr
            Dim ds As New DataSet
            Dim da As New OleDbDataAdapter(cmd)
            da.Fill(ds, "mdis")

            repDt = New DataTable
            ' Columns added by name alone are String columns, so amounts are stored as formatted
            ' text and read back with Val.
            For Each col As String In New String() {"sno", "vcn", "date", "name", "lname", "city", "custname", "custmobile", "packing", "qty", "unit", "gramount", "DISCamo", "discPER", "total", "tp"}
                repDt.Columns.Add(col)
            Next

            ' The net totals are reset on every build, so a repeated run does not add onto the
            ' last one.
            netQt = 0 : netFr = 0 : netGr = 0 : netD1 = 0 : netAm = 0
            Dim billNo As Integer = 0
            Dim itemNo As Integer = 0
            Dim mainRow As DataRow = Nothing
            Dim oldVcn As String = Nothing
            ' With Setting.Deci 2 this is "0.00".
            Dim fmt As String = "0." + New String("0", Setting.Deci)

            For Each r As DataRow In ds.Tables("mdis").Rows
                ' Returns (any flag but 9) count against the sales, as in the bill discount report.
                Dim sign As Double = IIf(r("flag") & String.Empty <> "9", -1, 1)
                Dim gross As Double = Val(r("gramount") & String.Empty) * sign
                Dim disc As Double = (Val(r("discamo1") & String.Empty) + Val(r("discamo2") & String.Empty) + Val(r("addisamo") & String.Empty) + Val(r("vamo1") & String.Empty) + Val(r("vamo2") & String.Empty)) * sign
                ' Unlike gross and disc, qt and fr are not multiplied by sign.
                Dim qt As Double = Val(r("qt") & String.Empty)
                Dim fr As Double = Val(r("fr") & String.Empty)

                ' oldVcn is Nothing before the first row, so the first row always opens a bill,
                ' and each change of vcn opens the next one.
                If oldVcn Is Nothing OrElse oldVcn <> r("vcn") & String.Empty Then
                    billNo += 1
                    itemNo = 0
                    oldVcn = r("vcn") & String.Empty
                    mainRow = repDt.Rows.Add()
                    mainRow("sno") = billNo
                    mainRow("vcn") = oldVcn
                    mainRow("date") = Format(Convert.ToDateTime(r("date")), "dd-MM-yy")
                    mainRow("custname") = "-"
                    mainRow("custmobile") = "-"
                    ' The party is looked up once per bill on the open connection. With no match
                    ' the bill shows "SUSPANCE A/C" and an empty city, and custmobile stays "-"
                    ' unless a non-blank mobile is found.
                    Dim daL As New OleDbDataAdapter("select lname,city,mobile from ledgername where id=?", cnn)
                    daL.SelectCommand.Parameters.AddWithValue("@id", r("codep") & String.Empty)
                    Dim dtL As New DataTable
                    daL.Fill(dtL)
                    If dtL.Rows.Count > 0 Then
                        mainRow("lname") = dtL.Rows(0)("lname") & String.Empty
                        mainRow("city") = dtL.Rows(0)("city") & String.Empty
                        If (dtL.Rows(0)("mobile") & String.Empty).Trim.Length > 0 Then mainRow("custmobile") = dtL.Rows(0)("mobile") & String.Empty
                    Else
                        mainRow("lname") = "SUSPANCE A/C"
                        mainRow("city") = ""
                    End If
                    mainRow("qty") = 0 : mainRow("gramount") = 0 : mainRow("DISCamo") = 0 : mainRow("total") = 0
                    mainRow("tp") = "main"
                End If

                ' The bill figures grow with each of its rows and total is recomputed from them.
                ' With gross 200 and discount 15, total becomes 185.00 and discPER 7.50. A zero
                ' gross gives "0" instead of a division by zero.
                mainRow("qty") = Val(mainRow("qty")) + qt
                mainRow("gramount") = Format(Val(mainRow("gramount")) + gross, fmt)
                mainRow("DISCamo") = Format(Val(mainRow("DISCamo")) + disc, fmt)
                mainRow("total") = Format(Val(mainRow("gramount")) - Val(mainRow("DISCamo")), fmt)
                mainRow("discPER") = IIf(Val(mainRow("gramount")) <> 0, Format(Val(mainRow("DISCamo")) / Val(mainRow("gramount")) * 100, fmt), "0")

                If repFormat = "Detail" Then
                    itemNo += 1
                    Dim itemRow As DataRow = repDt.Rows.Add()
                    itemRow("sno") = itemNo
                    ' Each item row gets its own items lookup. A code with no match prints
                    ' "SUSPANCE A/C" as its name.
                    Dim daI As New OleDbDataAdapter("select name,billname,packing,unit from items where code=?", cnn)
                    daI.SelectCommand.Parameters.AddWithValue("@code", r("code"))
                    Dim dtI As New DataTable
                    daI.Fill(dtI)
                    If dtI.Rows.Count > 0 Then
                        itemRow("name") = dtI.Rows(0)("name") & String.Empty
                        itemRow("lname") = dtI.Rows(0)("billname") & String.Empty
                        itemRow("packing") = dtI.Rows(0)("packing") & String.Empty
                        itemRow("unit") = dtI.Rows(0)("unit") & String.Empty
                    Else
                        itemRow("name") = ""
                        itemRow("lname") = "SUSPANCE A/C"
                        itemRow("packing") = ""
                        itemRow("unit") = ""
                    End If
                    ' Free quantity is appended only when positive, so qt 10 and fr 2 show as
                    ' "10+2".
                    itemRow("qty") = IIf(fr > 0, CStr(qt) & "+" & CStr(fr), CStr(qt))
                    itemRow("gramount") = Format(gross, fmt)
                    itemRow("DISCamo") = Format(disc, fmt)
                    itemRow("discPER") = IIf(gross <> 0, Format(disc / gross * 100, fmt), "0")
                    itemRow("total") = Format(gross - disc, fmt)
                    itemRow("tp") = "item"
                End If

                ' netD1 holds the combined discount, and netAm sums gross minus discount over
                ' every row.
                netQt += qt : netFr += fr : netGr += gross : netD1 += disc : netAm += gross - disc
            Next
            cnn.Close()
            ' totRecord counts bills, not the repDt rows that include item rows.
            totRecord = billNo

            TotalPage = repDt.Rows.Count / RowPerPage
            ' This adds a page whenever TotalPage pages of RowPerPage rows would not hold every
            ' row.
            If TotalPage * RowPerPage < repDt.Rows.Count Then TotalPage = TotalPage + 1
            ' Printing starts from the first row and page each time a report is built.
            curRow = 1
            curPage = 1

            If repDt.Rows.Count > 0 Then
                If pp = "view" Then
                    ' The form stays disabled while the preview is open. FromForm and
                    ' FromFormFocus tell the preview form where to return.
                    Me.Enabled = False
                    PrintPriviewForm.totalPage = TotalPage
                    PrintPriviewForm.Show()
                    PrintPriviewForm.FromForm = Me
                    PrintPriviewForm.FromFormFocus = txtDateFrom
                    printDoc.DefaultPageSettings.Landscape = True
                    PrintPriviewForm.PrintPreviewControl1.Document = printDoc
                ElseIf pp = "print" Then
                    printDoc.DefaultPageSettings.Landscape = True
                    printDoc.DocumentName = "WAVES-BillTotalDiscSummary"
                    printDoc.Print()
                Else
                    ' Any pp other than "view" and "print" goes to the export, and "email" is sent
                    ' only after the export has run.
                    ReportExport_BillTotalSummary(pp)
                    If pp = "email" Then
                        Email_send()
                    End If
                End If
            Else
                ' An empty result re-enables the form and returns focus to the start date.
                MsgBox("No record found")
                Me.Enabled = True
                txtDateFrom.Focus()
            End If
        Catch ex As Exception
            ' Any failure shows the full exception, closes the connection if it was created and
            ' gives control back to the form.
            MsgBox(ex.ToString)
            If cnn IsNot Nothing Then cnn.Close()
            Me.Enabled = True
            txtDateFrom.Focus()
        End Try
    End Sub

    ''' <summary>
    ''' Adds one parameter per code of a comma list such as "'1','2'" and returns "?,?".
    ''' </summary>
    Private Shared Function BillTotal_CodeParameters(ByVal cmd As OleDbCommand, ByVal list As String) As String
        ' The list is split on commas, and spaces and single quotes are trimmed, so "'1', '2'"
        ' binds "1" and "2" and returns "?,?". The "@c" plus count names are unique, but only
        ' their position matters to OleDb.
        Dim marks As New List(Of String)
        For Each code As String In list.Split(","c)
            marks.Add("?")
            cmd.Parameters.AddWithValue("@c" & cmd.Parameters.Count, code.Trim.Trim("'"c))
        Next
        Return String.Join(",", marks)
    End Function
End Class
