' Builds a bill-by-bill register for a date range and splits each bill into amount and tax columns
' for each rate type found in its dis lines. The output goes to print preview, the printer or an
' Excel export. The bill query is built from the form's shared filter fields, and the distinct
' rate types of those bills set the table's columns. A per-bill query then fills those columns,
' while the dcp dictionary keeps running sums for a final totals row. The finished repDt table and
' its paging counters are left for report_DATEREGISTERPRINT, which is attached to the document's
' PrintPage event at the start.
Imports System.Data.OleDb
Imports WelsaVel.setupmodule
Partial Public Class LBTReturnForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pp picks the output: "view", "print" or "excel"; any other value builds the table and sends
    ''' it nowhere.
    ''' </summary>
    Public Sub Report_DATEREGISTER(ByVal pp As String)
        'pp=print preview
        Dim reportDoc As New System.Drawing.Printing.PrintDocument()
        Dim strSql As String = String.Empty

        AddHandler reportDoc.PrintPage, AddressOf report_DATEREGISTERPRINT

        ' Comparing a String to Nothing with = is also true for "", so each unset filter becomes
        ' an empty string and the Length checks below leave its clause out.
        If myPartyCodeList = Nothing Then myPartyCodeList = ""
        If myCityCodeList = Nothing Then myCityCodeList = ""
        If myAreaCodeList = Nothing Then myAreaCodeList = ""
        If myRoutCodeList = Nothing Then myRoutCodeList = ""
        If myMrId = Nothing Then myMrId = ""
        If mySeries = Nothing Then mySeries = ""
        ' A store of "Z" is cleared like an unset one; the store takes no part in the query built
        ' here.
        If myStore = Nothing Then
            myStore = ""
            myStoreName = ""
        ElseIf myStore = "Z" Then
            myStore = ""
        End If

        ' Thirty rows per page feed the page count worked out after the table is built.
        RowPerPage = 30
        strSql = "select m.voucher,m.vcn,m.date,m.codep,m.final,m.cash,l.lname,l.city from mdis as m,ledgername as l where l.id=m.codeP and (m.date>=? AND m.Date<=?) "

        ' The series must match the start of the voucher number: SUBSTRING is used when DataFrom
        ' is "server" and MID otherwise. Only the series length is written into the text; the
        ' value goes in as a parameter.
        If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
            If DataFrom = "server" Then
                strSql += " AND substring(m.vcn,1," & Len(mySeries) & ")=? "
            Else
                strSql += " AND mid(m.vcn,1," & Len(mySeries) & ")=? "
            End If
        End If
        If myType = "SALE" Then
            strSql += " and m.type='S' "
        ElseIf myType = "PURCHASE" Then
            strSql += " and m.type='P' "
        End If

        ' The party, city, area and route lists are each placed as-is in an IN on m.codep, so when
        ' several are set, a bill's party must be in every list.
        If myPartyCodeList IsNot Nothing AndAlso myPartyCodeList.Length > 0 Then
            strSql += " and m.codep in (" & myPartyCodeList & ") "
        End If

        If myCityCodeList IsNot Nothing AndAlso myCityCodeList.Length > 0 Then
            strSql += " and m.codep in (" & myCityCodeList & ") "
        End If
        If myMrId IsNot Nothing AndAlso myMrId.Length > 0 Then
            strSql += " and m.mr in (" & myMrId & ") "
        End If
        If myAreaCodeList IsNot Nothing AndAlso myAreaCodeList.Length > 0 Then
            strSql += " and m.codep in (" & myAreaCodeList & ") "
        End If

        If myRoutCodeList IsNot Nothing AndAlso myRoutCodeList.Length > 0 Then
            strSql += " and m.codep in (" & myRoutCodeList & ") "
        End If

        ' The TIN choice tests whether the ledger's stno is empty.
        If Me.txtTinNo.Text = "WITH TIN ONLY" Then
            strSql += " and L.stno<>'' "
        ElseIf Me.txtTinNo.Text = "WITHOUT TIN ONLY" Then
            strSql += " and L.stno='' "
        End If
        strSql += " order by vcn "

        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Try
        Dim cmd As New OleDbCommand
        cmd.Connection = cn
        cmd.CommandText = strSql
        ' OleDb fills the ? markers by position, so parameters are added in marker order: from
        ' date, to date, then the series only when its clause was added.
        cmd.Parameters.AddWithValue("@df", repDateFrom)
        cmd.Parameters.AddWithValue("@dt", repDateTo)
        If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
            cmd.Parameters.AddWithValue("@series", mySeries)
        End If
        repDa = New OleDbDataAdapter(cmd)
        Dim ds_Main As New DataTable
        repDa.Fill(ds_Main)
        Dim dcp As New Dictionary(Of String, Double)
        If ds_Main.Rows.Count > 0 Then
            Dim ParamList As String = String.Empty
            ' Grouping by voucher yields each voucher number once; the numbers are joined with
            ' commas into an IN list, and the trailing comma is then cut off.
            For Each p In (From q In ds_Main.AsEnumerable Group By voucher = q.Field(Of Double)("voucher") Into g = Group Select New With {voucher})
                ParamList = ParamList & p.voucher & ","
            Next
            If ParamList.Length > 0 Then ParamList = Mid(ParamList, 1, Len(ParamList) - 1)
            cmd = New OleDbCommand
            cmd.Connection = cn
            ' Only rate types used by the listed bills become columns, in lbtp order.
            cmd.CommandText = "select lbtp from dis where voucher in(" & ParamList & ") "
            cmd.CommandText = cmd.CommandText & " group by lbtp order by lbtp"
            repDa = New OleDbDataAdapter(cmd)
            sdt = New DataTable
            repDa.Fill(sdt)
            ' With no rate types there are no columns to fill, and the same "No record found" path
            ' as an empty bill list is taken.
            If sdt.Rows.Count > 0 Then
                repDt = New DataTable
                repDt.Columns.Add("sno")
                repDt.Columns.Add("vcn")
                repDt.Columns.Add("date")
                repDt.Columns.Add("lname")
                repDt.Columns.Add("city")
                repDt.Columns.Add("tin")
                repDt.Columns.Add("total")
                repDt.Columns.Add("tp")
                ' Each rate type gets a tax column named by the type and an amount column named
                ' type & "On"; dcp keeps running sums under the same keys plus "total".
                dcp.Add("total", 0)
                For Each dr As DataRow In sdt.Rows
                    repDt.Columns.Add(dr("lbtp"))
                    dcp.Add(dr("lbtp"), 0)
                    repDt.Columns.Add(dr("lbtp") & "On")
                    dcp.Add(dr("lbtp") & "On", 0)
                Next
                For i As Integer = 0 To ds_Main.Rows.Count - 1
                    Dim dr = ds_Main.Rows(i)
                    repDt.Rows.Add()
                    With repDt.Rows(repDt.Rows.Count - 1)
                        .Item("sno") = i + 1
                        .Item("vcn") = dr.Item("vcn")
                        .Item("date") = Format(Convert.ToDateTime(dr.Item("date")), "dd-MM-yy")
                        .Item("lname") = dr.Item("lname") & String.Empty

                        .Item("city") = dr.Item("city") & String.Empty
                        ' Amounts are formatted to Setting.Deci decimals, so Deci 2 with final 100
                        ' and cash 0 gives "100.00". The cell holds text, which becomes a number
                        ' again when added to the sums.
                        .Item("total") = Format(Val(dr.Item("final")) + Val(dr.Item("cash")), "0." & StrDup(Setting.Deci, "0"))
                        .Item("tp") = "line"
                        ' The grand total adds the bill's total. When the rate loop below sets
                        ' the row's total anew, it swaps the new total in for this one.
                        dcp("total") = Val(dcp("total")) + .Item("total")
                    End With
                    cmd = New OleDbCommand
                    cmd.Connection = cn
                    ' For each bill, its dis lines are summed by rate type.
                    cmd.CommandText = "select lbtp,sum(lbta) as lbta,sum(amount) as amount from dis where voucher=" & dr("voucher") & " "
                    cmd.CommandText = cmd.CommandText & " group by lbtp order by lbtp"
                    repDa = New OleDbDataAdapter(cmd)
                    Dim dts As New DataTable
                    repDa.Fill(dts)
                    Dim lineTotal As Double = 0
                    For Each row As DataRow In dts.Rows
                        With repDt.Rows(repDt.Rows.Count - 1)
                            ' A rate whose tax sums to zero fills no cell, and its amount stays
                            ' out of the line total.
                            If Val(row.Item("lbta")) <> 0 Then
                                Try
                                    .Item(row("lbtp").ToString()) = Format(Val(row.Item("lbta")), "0." & StrDup(Setting.Deci, "0"))
                                    dcp(row("lbtp").ToString()) = Val(dcp(row("lbtp").ToString())) + .Item(row("lbtp").ToString())
                                    .Item(row("lbtp") & "On") = Format(Val(row.Item("amount")), "0." & StrDup(Setting.Deci, "0"))
                                    dcp(row("lbtp") & "On") = Val(dcp(row("lbtp") & "On")) + .Item(row("lbtp") & "On")
                                    ' The line total is the amount plus tax of every rate with
                                    ' nonzero tax, and the grand total takes it in place of the
                                    ' line's earlier total.
                                    lineTotal += Val(row.Item("amount")) + Val(row.Item("lbta"))
                                    ' Example: the row starts at "100.00"; rate A with tax 5 on 50
                                    ' makes lineTotal 55, the grand total takes -100+55 and the
                                    ' cell becomes "55.00"; rate C with tax 2 on 40 makes it 97,
                                    ' with -55+97. A bill with no taxed rate keeps final plus
                                    ' cash.
                                    dcp("total") = Val(dcp("total")) - Val(.Item("total")) + Val(Format(lineTotal, "0." & StrDup(Setting.Deci, "0")))
                                    .Item("total") = Format(lineTotal, "0." & StrDup(Setting.Deci, "0"))
                                Catch ex As Exception
                                End Try
                            End If
                        End With
                    Next
                Next
                ' The last row holds the dcp sums for each rate column and the total, with tp
                ' "total" to set it apart from "line" rows; sno, vcn, date and names stay empty.
                repDt.Rows.Add()
                For Each dr As DataRow In sdt.Rows
                    With repDt.Rows(repDt.Rows.Count - 1)
                        .Item(dr("lbtp").ToString()) = dcp(dr("lbtp"))
                        .Item(dr("lbtp") & "On") = dcp(dr("lbtp") & "On")
                    End With

                Next
                With repDt.Rows(repDt.Rows.Count - 1)
                    .Item("total") = dcp("total")
                    .Item("tp") = "total"
                End With
                ' For 31 rows the quotient is 31/30; if TotalPage keeps it as 1, then 30 < 31 adds
                ' a page, giving 2.
                TotalPage = repDt.Rows.Count / RowPerPage

                If TotalPage * RowPerPage < repDt.Rows.Count Then TotalPage += 1
                ' These counters are reset before the document goes to preview or the printer,
                ' which raise the PrintPage handler.
                totCash = 0
                totCr = 0
                curRow = 1
                curPage = 1
                If repDt.Rows.Count > 0 Then
                    ' Preview disables this form and gives the document to PrintPriviewForm, with
                    ' this form and the from-date box as the place to return to. Print sends it
                    ' straight to the printer in landscape, under a name built from myReportType.
                    If pp = "view" Then
                        reportDoc.DefaultPageSettings.Landscape = True
                        Me.Enabled = False
                        PrintPriviewForm.totalPage = TotalPage
                        PrintPriviewForm.Show()
                        PrintPriviewForm.FromForm = Me
                        PrintPriviewForm.FromFormFocus = Me.txtDateFrom
                        PrintPriviewForm.PrintPreviewControl1.Document = reportDoc

                    ElseIf pp = "print" Then
                        reportDoc.DefaultPageSettings.Landscape = True
                        reportDoc.DocumentName = "WAVES-" & myReportType
                        reportDoc.Print()

                    ElseIf pp = "excel" Then
                        reportExport_DATEREGISTER_Excel()
                    End If
                Else
                    MsgBox("No record found")
                    Me.Enabled = True
                    txtDateFrom.Focus()
                End If
            Else
                ' Reached when the matched bills have no dis rate types.
                MsgBox("No record found")
                Me.Enabled = True
                txtDateFrom.Focus()
            End If
        Else
            ' Reached when no bill matches the filters; the form is re-enabled and focus returns
            ' to the from date.
            MsgBox("No record found")
            Me.Enabled = True
            txtDateFrom.Focus()
        End If
        Finally
            ' The connection was opened before Try, so it is closed here whether the report
            ' finishes or fails.
            cn.Close()
        End Try

    End Sub

End Class
