' Builds the party summary for the chosen date range and sends it to preview, the printer or an
' export. An OleDb query sums cash and credit per party code and voucher type. Those sums are
' signed, matched to ledger names, and merged per name and city into repDt, which
' report_SummaryPrint and ReportExport_Summary read row by row. The shared totals and paging
' fields (totCash, totCr, curRow, curPage, totalPage) are reset before output, because those
' routines build them up again while drawing.
Imports System.Data.OleDb
Imports MaterialSkin
Imports WavesWhatsApp
Imports CyvaVio
Imports WavesControlsLib
Imports MimeKit
Imports CaldaTro
Imports System.Drawing.Text
Imports System.Drawing.Printing
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json
Imports TaxProEWB.API
Imports Google.Apis.Auth.OAuth2
Imports Google.Apis.Gmail.v1
Imports Google.Apis.Gmail.v1.Data
Imports Google.Apis.Services
Imports Newtonsoft.Json.Serialization
Imports System.DirectoryServices
Imports System.IO.Compression
Imports zxing
Imports zxing.common


Partial Public Class DailyPartyReportForm
    Inherits System.Windows.Forms.Form


    Sub Report_Summary(ByVal pp As String)
        Dim pd As System.Drawing.Printing.PrintDocument = New System.Drawing.Printing.PrintDocument
        Dim sql As String = String.Empty
        ' Each PrintPage event of pd draws one page through report_SummaryPrint, which sets
        ' HasMorePages and advances curRow and curPage.
        AddHandler pd.PrintPage, AddressOf Me.report_SummaryPrint
        ' report_SummaryPrint stops a page after this many "main" rows, and the page count below
        ' divides by it.
        Me.rowPerPage = 45


        ' A voucher counts if either its date or its chdate falls in the range, so the two dates
        ' are bound twice.
        sql = "select sum(M.cash) as cash,sum(m.final) as final,m.codep,m.type from mdis m where ((m.date>=? AND m.Date<=?) or (m.chdate>=? AND m.chDate<=?)) and m.account<>'C' AND m.canc='N' "


        ' Each choice adds a closing type list, and "YES" in txtOther also lets type 'L' through.
        ' Any other text adds no type filter.
        If txtReportFor.Text = "SALE" Then
            sql = sql & " and (m.type='S'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
        ElseIf txtReportFor.Text = "SALE - S/R" Then
            sql = sql & " and (m.type='S' OR m.type='R'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
        ElseIf txtReportFor.Text = "SALE - S/R - S/W" Then
            sql = sql & " and (m.type='S' OR m.type='R' or m.type='W'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
        ElseIf txtReportFor.Text = "SALE RETURN" Then
            sql = sql & " and (m.type='R'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
        ElseIf txtReportFor.Text = "S/R SCRAPE WASTE" Then
            sql = sql & " and (m.type='W'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
        ElseIf txtReportFor.Text = "REPLACEMENT" Then
            sql = sql & " and (m.type='O'" & IIf(txtOther.Text = "YES", " or m.type='L') ", ") ")
        End If

        ' Only the first Len(mySeries) characters of vcn or challan are compared. substring serves
        ' the server source and mid serves the other database.
        If Me.mySeries IsNot Nothing AndAlso Me.mySeries.Length > 0 Then

            If DataFrom = "server" Then
                sql = sql & " AND (substring(m.vcn,1," & Len(mySeries) & ")=? OR substring(m.challan,1," & Len(mySeries) & ")=?) "
            Else
                sql = sql & " AND (mid(m.vcn,1," & Len(mySeries) & ")=? or mid(m.challan,1," & Len(mySeries) & ")=?) "
            End If

        End If


        ' These lists go into IN (...) exactly as written, so they must already be comma-separated
        ' SQL values.
        If Me.myMrCodeList IsNot Nothing AndAlso Me.myMrCodeList.Length > 0 Then
            sql = sql & " and m.mr in (" & Me.myMrCodeList & ") "
        End If

        If Me.myAreaCodeList IsNot Nothing AndAlso Me.myAreaCodeList.Length > 0 Then
            sql = sql & " and m.codep in (" & Me.myAreaCodeList & ") "
        End If

        If Me.myRoutCodeList IsNot Nothing AndAlso Me.myRoutCodeList.Length > 0 Then
            sql = sql & " and m.codep in (" & Me.myRoutCodeList & ") "
        End If

        ' Rows where both amounts are zero are dropped before grouping.
        sql = sql & " and (m.cash<>0 or m.final<>0) "
        sql = sql & " group by m.codep,m.type order by m.codep"

        Dim connection As New OleDbConnection
        connection.ConnectionString = connectionString
        connection.Open()
        Try

            Dim cmd As OleDbCommand = New OleDbCommand
            cmd.Connection = connection
            cmd.CommandText = sql
            ' OleDb binds ? placeholders by position, not by name, so these must be added in the
            ' same order as the ? marks in sql.
            cmd.Parameters.AddWithValue("@df", Me.repDateFrom)
            cmd.Parameters.AddWithValue("@dt", Me.repDateTo)
            cmd.Parameters.AddWithValue("@cdf", Me.repDateFrom)
            cmd.Parameters.AddWithValue("@cdt", Me.repDateTo)
            If Me.mySeries IsNot Nothing AndAlso Me.mySeries.Length > 0 Then
                cmd.Parameters.AddWithValue("@sv", Me.mySeries)
                cmd.Parameters.AddWithValue("@sc", Me.mySeries)
            End If
            Dim dA As OleDbDataAdapter = New OleDbDataAdapter(cmd)
            Dim dS As DataSet = New DataSet
            dA.Fill(dS, "mdis")

            Dim _dt As DataTable
            _dt = New DataTable
            _dt.Columns.Add("cash", GetType(Double))
            _dt.Columns.Add("final", GetType(Double))
            _dt.Columns.Add("codep", GetType(String))
            _dt.Columns.Add("lname", GetType(String))
            _dt.Columns.Add("city", GetType(String))
            If dS.Tables("mdis").Rows.Count > 0 Then
                For Each row As DataRow In dS.Tables("mdis").Rows
                    _dt.Rows.Add()
                    With _dt.Rows(_dt.Rows.Count - 1)

                        ' Types other than S and L are subtracted. For one party, a sale of 500
                        ' and a return of 100 give 500 + (-100) = 400 once grouped.
                        If row("type") <> "S" And row("type") <> "L" Then
                            .Item("cash") = row("cash") * -1
                            .Item("final") = row("final") * -1
                        Else
                            .Item("cash") = row("cash")
                            .Item("final") = row("final")
                        End If
                        .Item("codep") = row("codep")

                        Dim myDw As DataView = New DataView()
                        ' The party code is looked up in dtLedger. A missing code gives the name
                        ' "SUSPANCE A/C" with an empty city.
                        myDw = New DataView(dtLedger, "id='" & row("codep") & "'", "", DataViewRowState.CurrentRows)
                        Dim dt1 As DataTable = New DataTable
                        dt1 = myDw.ToTable
                        If dt1.Rows.Count > 0 Then
                            .Item("lname") = dt1.Rows(0)("lname")
                            .Item("city") = dt1.Rows(0)("city")
                        Else
                            .Item("lname") = "SUSPANCE A/C"
                            .Item("city") = ""
                        End If

                    End With
                Next
            End If

            ' Grouping uses name and city, not codep, so two codes with the same name and city
            ' become one line with their sums added.
            Dim dt As Object = From p In _dt
                     Group By lname = p.Field(Of String)("Lname"), city = p.Field(Of String)("city") Into g = Group
                     Order By lname
                     Select lname, city, cash = g.Sum(Function(p) p.Field(Of Double)("cash")), final = g.Sum(Function(p) p.Field(Of Double)("final"))

            Me.repDt = New DataTable
            repDt.Columns.Add("sno")
            repDt.Columns.Add("lname")
            repDt.Columns.Add("city")
            repDt.Columns.Add("cash")
            repDt.Columns.Add("final")
            repDt.Columns.Add("total")
            repDt.Columns.Add("tp")

            totRecord = 0
            i = 0
            For Each row As Object In dt
                ' An amount of 0 keeps every party. Otherwise only parties whose summed cash
                ' reaches the amount are kept. sno counts kept rows only, so numbering has no
                ' gaps.
                If Val(Me.txtCashAmount.Text) = 0 Or (Val(Me.txtCashAmount.Text) > 0 And row.cash >= Val(Me.txtCashAmount.Text)) Then
                    totRecord += 1
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1)("sno") = i + 1
                    repDt.Rows(repDt.Rows.Count - 1)("lname") = row.lname
                    repDt.Rows(repDt.Rows.Count - 1)("city") = row.city

                    repDt.Rows(repDt.Rows.Count - 1)("cash") = Format(row.cash, "0." & New String("0"c, Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("final") = Format(row.final, "0." & New String("0"c, Setting.Deci))
                    repDt.Rows(repDt.Rows.Count - 1)("total") = Format(row.cash + row.final, "0." & New String("0"c, Setting.Deci))
                    Me.totCash = Me.totCash + row.cash
                    Me.totCr = Me.totCr + row.final

                    repDt.Rows(repDt.Rows.Count - 1)("tp") = "main"
                    i = i + 1
                End If

            Next
        Catch ex As Exception
            MsgBox(ex.Message)
            connection.Close()
            Me.Enabled = True
            Exit Sub
        End Try
        connection.Close()
        'Report Print Code Start

        totalPage = repDt.Rows.Count / rowPerPage
        ' If the quotient is held as a whole number, 50 rows give 50 / 45 → 1. Since 1 * 45 < 50,
        ' the page count rises to 2.
        If totalPage * rowPerPage < repDt.Rows.Count Then
            totalPage = totalPage + 1
        End If
        ' The totals summed above are cleared here because the print and export routines add each
        ' row again.
        Me.totCash = 0
        Me.totCr = 0
        Me.curRow = 1
        Me.curPage = 1
        If repDt.Rows.Count > 0 Then
            ' "view" disables this form and hands pd to the preview form.
            If pp = "view" Then
                Me.Enabled = False
                My.Forms.PrintPriviewForm.totalPage = totalPage
                My.Forms.PrintPriviewForm.Show()
                My.Forms.PrintPriviewForm.FromForm = Me
                My.Forms.PrintPriviewForm.FromFormFocus = Me.txtDateFrom
                My.Forms.PrintPriviewForm.PrintPreviewControl1.Document = pd
            ElseIf pp = "print" Then

                pd.Print()
            Else
                ' ReportExport_Summary handles "excel" and "pdf". Any other value, including
                ' "email", saves the .xls to ExcelFilename, which exists before Email_send runs.
                ReportExport_Summary(pp)
                If pp = "email" Then
                    Email_send()
                End If
            End If
        Else
            MsgBox("No record found")
            Me.Enabled = True
            Me.txtDateFrom.Focus()
        End If
    End Sub

End Class
