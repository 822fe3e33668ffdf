' Builds a flattened receive report from master and detail records and sends it to a print preview
' or straight to the printer. Report_Receive reads the master rows, then for each one reads its
' detail rows within the chosen date range, and drops any master that has no matching details.
' Each master that is kept adds four kinds of rows to repDt: "main", "name", one "sub" per detail,
' and a closing "line". The tp column marks which kind each row is for the PrintPage handler. The
' shared paging fields are reset here before the document is previewed or printed.
Imports System.Data.OleDb

Partial Public Class RentReportsForm
    Inherits System.Windows.Forms.Form

#Region "Declaration"

#End Region


    ''' <summary>
    ''' pp picks the output: "view" opens the preview form and "print" prints at once. Any other
    ''' value builds the table and then does nothing with it.
    ''' </summary>
    Sub Report_Receive(ByVal pp As String)
        'print report only
        Dim report As New Drawing.Printing.PrintDocument
        Dim stnd As String = String.Empty

        AddHandler report.PrintPage, AddressOf Me.report_ReceivePrint

        ' Rows per page, used below to work out totalPage.
        rowPerPage = 45

        repDt = New System.Data.DataTable
        repDt.Columns.Add("sno")
        repDt.Columns.Add("challan")
        repDt.Columns.Add("chdate")
        repDt.Columns.Add("lname")
        repDt.Columns.Add("mobile")
        repDt.Columns.Add("amountp")
        repDt.Columns.Add("othamt1")
        repDt.Columns.Add("cash")
        repDt.Columns.Add("final")
        repDt.Columns.Add("tp")

        repDt.Columns.Add("barcode")
        repDt.Columns.Add("billname")
        repDt.Columns.Add("batch")
        repDt.Columns.Add("deldate")
        repDt.Columns.Add("recdate")

        ' The left join keeps masters that have no matching customer. For those, cname is null and
        ' the name and mobile fall back to gene1 and gene2.
        stnd = "select m.*,c.cname,c.mobile as mb,c.phone as phn from mdis as m left join customer as c on c.cid=val(m.ccode) where m.type='M' and M.Canc<>'CANCEL' "
        ' The operator and code filters are added only when their lists are non-empty.
        If myMrCodeList IsNot Nothing AndAlso myMrCodeList.Length > 0 Then
            stnd = stnd & " and m.mr in (" & myMrCodeList & ") "
        End If
        If myOperatorList IsNot Nothing AndAlso myOperatorList.Length > 0 Then
            stnd = stnd & " and m.ceby IN (" & myOperatorList & ")"
        End If

        stnd = stnd & " order by challan"

        Dim mconn As New OleDbConnection
        Dim mcmd As OleDbCommand
        Dim mdat As OleDbDataAdapter
        Dim mdt As System.Data.DataTable
        Dim mrow As System.Data.DataRow
        Dim mds As DataSet

        Dim drow As System.Data.DataRow

        Dim rtrow As System.Data.DataRow
        Dim mno As Double = 0
        Dim dno As Double

        mconn.ConnectionString = connectionString
        mconn.Open()
        Try

        mcmd = New OleDbCommand
        mcmd.Connection = mconn
        mcmd.CommandText = stnd

        mdat = New OleDbDataAdapter(mcmd)
        mds = New DataSet
        mdat.Fill(mds, "mdis")

        mno = 0
        dno = 0

        For Each mrow In mds.Tables("mdis").Rows
            ' Only details of this master's voucher with clmqty '2' and an exp date inside the
            ' range are read.
            stnd = "select d.*,i.billname from dis as d,items as i where i.code=d.code and d.voucher=" & mrow("voucher") & " and d.clmqty='2' and d.exp>=? and d.exp<=? "
            mcmd = New OleDbCommand
            mcmd.Connection = mconn
            mcmd.CommandText = stnd

            ' OleDb binds parameters by position, not by name, so these two must stay in the same
            ' order as the ? marks. The times stretch the range over whole days.
            mcmd.Parameters.AddWithValue("@df", Convert.ToDateTime(Format(repDateFrom, "dd-MM-yyyy") & " 00:00"))
            mcmd.Parameters.AddWithValue("@dt", Convert.ToDateTime(Format(repDateTo, "dd-MM-yyyy") & " 23:59"))

            mdat = New OleDbDataAdapter(mcmd)
            mdt = New DataTable
            mdat.Fill(mdt)

            ' A master with no matching details is skipped, and it does not use up a serial
            ' number.
            If mdt.Rows.Count > 0 Then
                mno = mno + 1
                repDt.Rows.Add()
                drow = repDt.Rows(repDt.Rows.Count - 1)
                drow("sno") = mno
                drow("challan") = mrow("challan")
                drow("chdate") = mrow("chdate")

                drow("amountp") = mrow("amountp")
                drow("othamt1") = mrow("othamt1")
                drow("cash") = mrow("cash")
                drow("final") = mrow("final")
                drow("tp") = "main"

                repDt.Rows.Add()
                rtrow = repDt.Rows(repDt.Rows.Count - 1)

                If Not IsDBNull(mrow("cname")) Then
                    rtrow("lname") = mrow("cname")
                    rtrow("mobile") = mrow("mb") & "   " & mrow("phn")
                    ' The two numbers are joined with a three-space gap, trimmed, and the gap
                    ' becomes a comma. "111" and "222" give "111,222", while "111" and an empty
                    ' phone give "111".
                    rtrow("mobile") = Replace(Trim(rtrow("mobile")), "   ", ",")
                Else
                    rtrow("lname") = mrow("gene1")
                    rtrow("mobile") = mrow("gene2")
                End If

                rtrow("tp") = "name"
                rtrow = Nothing

                ' Detail serials restart at 1 for each master.
                dno = 0
                For Each crow As System.Data.DataRow In mdt.Rows
                    dno = dno + 1
                    repDt.Rows.Add()
                    drow = repDt.Rows(repDt.Rows.Count - 1)
                    drow("sno") = dno
                    drow("billname") = crow("billname")
                    drow("batch") = crow("batch")
                    drow("deldate") = crow("mfd")
                    drow("recdate") = crow("exp")
                    drow("tp") = "sub"

                Next

                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1)("tp") = "line"

            End If
        Next
        Finally
            ' The connection is closed even if a query throws.
            mconn.Close()
        End Try

        ' If totalPage holds whole numbers, the division rounds. For 100 rows, 100/45 gives 2, and
        ' because 90 < 100 the check raises it to 3.
        totalPage = repDt.Rows.Count / rowPerPage
        If totalPage * rowPerPage < repDt.Rows.Count Then totalPage = totalPage + 1
        'check how many row each pages contain

        amt = 0
        sqt = 0
        adv = 0
        due = 0

        ' Counters start at the first row and page so printing begins at the top of repDt.
        curRow = 1
        curPage = 1

        If repDt.Rows.Count > 0 Then
            If pp = "view" Then
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = report
            ElseIf pp = "print" Then
                report.Print()
            End If
        Else
            ' With no rows, the form is re-enabled and focus goes back to the start date.
            MsgBox("No record found")
            Me.Enabled = True
            txtDateFrom.Focus()
        End If
    End Sub

End Class
