' Builds the transporter-details report. It selects voucher or challan headers from mdis joined to
' ledgername for the chosen date range and the filters on the form, then flattens them into repDt
' with a party heading row before each new party's entries. Depending on the argument, it then
' previews, prints or exports the table. The PrintPage handler report_Summery shares state with
' this code through repDt, RowPerPage, TotalPage and the counters reset near the end. Those values
' must be set before the document is shown or printed.
Imports WelsaVel.AI
Imports System.Data
Imports System.Data.OleDb
Imports Microsoft.AspNetCore.SignalR.Client
Imports VelnoZa
Partial Class modifyTransactionform
    Inherits Form

    ''' <summary>
    ''' pp selects the output: "view" opens the preview, "print" prints directly, and any other
    ''' value exports to Excel.
    ''' </summary>
    Public Async Function Report_TransporterDetails(pp As String) As Task(Of Boolean)
        Dim document As New System.Drawing.Printing.PrintDocument

        ' And binds tighter than Or, so this reads as (real remark filter other than "Item Rem")
        ' Or setting "Y". The same test later switches the page to landscape, which is why the
        ' page size here drops to 28 rows.
        If txtRemarkCond.Text <> "Not Req." And txtRemarkCond.Text <> "Item Rem" Or setupmodule.Setting.MultiAdjustmentCashReceived = "Y" Then
            RowPerPage = 28
         Else
            RowPerPage = 45
        End If


        If repFormat = "Transport Details" Then
            ' The page handler is attached only for the "Transport Details" format. For any other
            ' format the document has no page renderer.
            AddHandler document.PrintPage, AddressOf report_Summery
        End If

        ' Comparing with vbNullString also matches Nothing. These resets ensure the .Length checks
        ' on the code lists further down never run on Nothing.
        If myPartyCodeListReport = vbNullString Then
            myPartyCodeListReport = ""
        End If

        If myCityCodeListReport = vbNullString Then
            myCityCodeListReport = ""
        End If

        If myAreaCodeListReport = vbNullString Then
            myAreaCodeListReport = ""
        End If

        If myRoutCodeListReport = vbNullString Then
            myRoutCodeListReport = ""
        End If

        If myMrCodeListReport = vbNullString Then
            myMrCodeListReport = ""
        End If

        Dim vflg As String = String.Empty
        ' Ticked rows are joined into a comma list, so ticking vouchers 12 and 15 gives "12,15".
        ' This list later limits the query with an IN clause.
        If txtSelected.Text = "SELECTED RECORD" Then
            For Each dr As DataGridViewRow In DGV.Rows
                If dr.Cells("check").Value = True Then
                    vflg = vflg & dr.Cells("voucher").Value & ","
                End If
            Next

            If vflg.Length > 0 Then
                vflg = Mid(vflg, 1, Len(vflg) - 1)
            End If
        End If

        ' The connection opens before the Try block, and the Finally block closes it even if the
        ' query or the table building throws.
        Dim cn As New OleDbConnection()


        cn.ConnectionString = connectionString
        cn.Open()
        Try

        Dim da As OleDbCommand = New OleDbCommand
        da.Connection = cn

        ' Bills are filtered on m.date and limited to account 'Y'. Challans are filtered on chdate
        ' and limited to account 'N' unless LoadChallanPA is "all".
        If meChallan = False Then
            da.CommandText = "select M.vcn,m.date,m.challan,m.cash,m.final,m.transport,m.lrno,m.lrda,m.docu1 as vehicle,m.nocs,m.voucher,m.unid,l.lname,l.id,l.city,l.ordno,l.mobile from mdis m,ledgername l where m.date>=? AND m.Date<=? and l.id=m.codep and m.type='" & Global.Microsoft.VisualBasic.Trim(modMDIStype(mTFind)) & "' and m.account='Y' "

        Else
            If LoadChallanPA = "all" Then
                da.CommandText = "select M.vcn,m.date,m.challan,m.cash,m.final,m.transport,m.lrno,m.lrda,m.docu1 as vehicle,m.nocs,m.voucher,m.unid,l.lname,l.id,l.city,l.ordno,l.mobile from mdis m,ledgername l where m.chdate>=? AND m.chDate<=? and l.id=m.codep and m.type='" & Global.Microsoft.VisualBasic.Trim(modMDIStype(mTFind)) & "' "
            Else
                da.CommandText = "select M.vcn,m.date,m.challan,m.cash,m.final,m.transport,m.lrno,m.lrda,m.docu1 as vehicle,m.nocs,m.voucher,m.unid,l.lname,l.id,l.city,l.ordno,l.mobile from mdis m,ledgername l where m.chdate>=? AND m.chDate<=? and l.id=m.codep and m.type='" & Global.Microsoft.VisualBasic.Trim(modMDIStype(mTFind)) & "' and m.account='N'"

            End If
        End If

        If vflg.Length > 0 Then
            da.CommandText = da.CommandText & " and m.voucher in(" & vflg & ") "
        End If

        If MySeries IsNot Nothing Then
            If MySeries.Series.Length > 0 Then
                ' Each comma-separated series entry is compared with the leading characters of the
                ' vcnname column. The function is mid for Access and substring for a server
                ' database. For example, "A,BX" adds " and ( mid(m.col,1,1)=? or
                ' mid(m.col,1,2)=?)".
                Dim sstr As String = "mid"
                If DataFrom = "server" Then
                    sstr = "substring"
                End If
                Dim st() As String = Split(MySeries.Series, ",")
                da.CommandText = da.CommandText & " and ("
                Dim r As Integer
                For r = 0 To st.Length - 1
                    If InStr(st(r), "'") > 0 Then
                        ' A quoted entry is unquoted first, so the length passed to mid or
                        ' substring matches the value that is actually compared.
                        Dim seriesValue As String = UnquoteSqlValue(st(r))
                        da.CommandText = da.CommandText & " " & sstr & "(m." & vcnname & ",1," & Len(seriesValue) & ")=? or"
                        da.Parameters.AddWithValue("@series" & r, seriesValue)
                    Else
                        da.CommandText = da.CommandText & " " & sstr & "(m." & vcnname & ",1," & Len(st(r)) & ")=? or"
                        da.Parameters.AddWithValue("@series" & r, st(r))

                    End If
                Next
                ' Removes the trailing "or" (two characters) left by the loop and closes the
                ' bracket.
                da.CommandText = Mid(da.CommandText, 1, Len(da.CommandText) - 2) & ")"
            End If
        End If

        If repNoFromTO.ToString.Length > 0 Then
            Dim noMarks As New List(Of String)
            ' Blank entries are skipped, so "5,,7" gives two placeholders. The numbers are matched
            ' against challan numbers in challan mode and against vcn otherwise.
            For Each no As String In Split(repNoFromTO.ToString, ",")
                If no.Trim.Length > 0 Then
                    noMarks.Add("?")
                    da.Parameters.AddWithValue("@no" & noMarks.Count, UnquoteSqlValue(no))
                End If
            Next
            If meChallan Then
                da.CommandText = da.CommandText & " AND M.challan in (" & String.Join(",", noMarks) & ")"
            Else
                da.CommandText = da.CommandText & " AND M.vcn in (" & String.Join(",", noMarks) & ")"
            End If
        End If

        If txtPartyReport.Text = "Selected" And myPartyCodeListReport.Length > 0 Then
            da.CommandText = da.CommandText & " and M.codep in (" & myPartyCodeListReport & ") "
        End If

        ' The city, area and route lists are all matched against M.codep, like the party list.
        ' Only the MR list is matched against M.mr.
        If txtCityReport.Text = "Selected" And myCityCodeListReport.Length > 0 Then
            da.CommandText = da.CommandText & " and M.codep in (" & myCityCodeListReport & ") "
        End If
        If txtAreaRerpot.Text = "Selected" And myAreaCodeListReport.Length > 0 Then
            da.CommandText = da.CommandText & " and M.codep in (" & myAreaCodeListReport & ") "
        End If
        If txtRoutReport.Text = "Selected" And myRoutCodeListReport.Length > 0 Then
            da.CommandText = da.CommandText & " and M.codep in (" & myRoutCodeListReport & ") "
        End If
        If txtMrReport.Text = "Selected" And myMrCodeListReport.Length > 0 Then
            da.CommandText = da.CommandText & " and M.mr in (" & myMrCodeListReport & ") "
        End If

        If repStatus = "Cash" Then
            da.CommandText = da.CommandText & " AND M.status ='CASH' "
        ElseIf repStatus = "Credit" Then
            da.CommandText = da.CommandText & " AND M.status ='CREDIT' "
        End If
        ' "Item Rem" has no branch here, so it adds no header filter. "In Start" compares the
        ' untrimmed length of the remark text.
        If txtRemarkCond.Text <> "Not Req." And txtRemark.Text.Trim.Length > 0 Then
            If txtRemarkCond.Text = "Exact" Then
                da.CommandText = da.CommandText & " AND M.remark1=? "
                da.Parameters.AddWithValue("@remark1", txtRemark.Text)
            ElseIf txtRemarkCond.Text = "In Start" Then
                If DataFrom = "server" Then
                    da.CommandText = da.CommandText & " AND substring(M.remark1,1," & Len(txtRemark.Text) & ")=? "
                Else
                    da.CommandText = da.CommandText & " AND mid(M.remark1,1," & Len(txtRemark.Text) & ")=? "
                End If
                da.Parameters.AddWithValue("@remark1", txtRemark.Text)
            ElseIf txtRemarkCond.Text = "Any Where" Then
                da.CommandText = da.CommandText & " AND M.remark1 like ? "
                da.Parameters.AddWithValue("@remark1", "%" & txtRemark.Text & "%")
            End If
        End If

        ' With the "O" setting, only entries whose ceby matches the encrypted current user name
        ' are returned.
        If UserPower.ShowTransaction = "O" Then
            da.CommandText = da.CommandText & " and M.ceby=? "
            da.Parameters.AddWithValue("@ceby", EncryptData(currentuserNAME))
        End If

        ' Sorting by lname first keeps each party's rows together. The grouping loop below depends
        ' on this order.
        da.CommandText = da.CommandText & " ORDER BY l.lname,l.city "
        If meChallan = False Then
            da.CommandText = da.CommandText & " , m.vcn"
        Else
            da.CommandText = da.CommandText & " , m.challan "
        End If
        ' OleDb binds ? markers by position. The two date markers come first in the text, so their
        ' parameters are inserted at positions 0 and 1, ahead of the series, number, remark and
        ' user parameters, which were added in text order.
        da.Parameters.Insert(0, New OleDbParameter("@df", repDateFrom))
        da.Parameters.Insert(1, New OleDbParameter("@dt", repDateTo))
        repDa = New OleDbDataAdapter(da)
        repDs = New DataSet
        repDa.Fill(repDs, "mdis")

        ' Create the DataTable
        repDt = New DataTable

        ' Define the columns
        repDt.Columns.Add("challan")
        ' Only some of these columns are filled below. The others stay empty in every row.
        repDt.Columns.Add("date")
        repDt.Columns.Add("lname")
        repDt.Columns.Add("gene1")
        repDt.Columns.Add("city")
        repDt.Columns.Add("mobile")
        repDt.Columns.Add("cash")
        repDt.Columns.Add("final")
        repDt.Columns.Add("total")
        repDt.Columns.Add("transport")
        repDt.Columns.Add("vehicle")
        repDt.Columns.Add("lrno")
        repDt.Columns.Add("lrda")
        repDt.Columns.Add("cases")
        repDt.Columns.Add("transMobile")

        'work for items
        repDt.Columns.Add("name")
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
        repDt.Columns.Add("rem1")
        repDt.Columns.Add("rem5")
        repDt.Columns.Add("tp")

        ' Support rows with group code "TRANS" are grouped by sname. Duplicate names therefore
        ' collapse to the first row's tname, and a null tname becomes "".
        Dim filteredRows = dtSupportAll.AsEnumerable().
                           Where(Function(row) row.Field(Of String)("sgcode") = "TRANS").
                           GroupBy(Function(row) row.Field(Of String)("sname"))

        Dim serviceTransDic As Dictionary(Of String, String)

        serviceTransDic = filteredRows.ToDictionary(Function(g) g.Key, Function(g) If(g.First().Field(Of String)("tname"), ""))

        ' A heading row (tp "party") is added whenever lname changes. Parties A, A, B yield:
        ' heading A, job, job, heading B, job, which is five rows. Two parties with the same name
        ' share one heading.
        Dim prevParty As String = ""
        ' Create a list to hold the DataRow objects
        For Each dr As DataRow In repDs.Tables("mdis").Rows
            Dim currParty = dr("lname").ToString()
            If currParty <> prevParty Then
                ' Write row for the different party
                repDt.Rows.Add()
                Dim newrw = repDt.Rows(repDt.Rows.Count - 1)
                newrw("lname") = dr("lname")
                newrw("city") = dr("city")
                newrw("tp") = "party"

                prevParty = currParty
            End If

            repDt.Rows.Add()
            Dim rw = repDt.Rows(repDt.Rows.Count - 1)

            rw("lname") = dr("lname")
            rw("city") = dr("city")
            If meChallan Then
                rw("challan") = dr("challan")
            Else
                ' The challan column holds the challan number in challan mode and the bill number
                ' (vcn) otherwise.
                rw("challan") = dr("vcn")
            End If
            rw("date") = Format(dr("date"), "dd-MM-yy")

            ' Appending "" turns a null transport into "", so the lookup key and the stored text
            ' are never null.
            Dim transportData As String = dr("transport") & ""
            rw("transport") = dr("transport") & ""

            ' A transport missing from the support list gets a blank transMobile instead of
            ' raising a key error.
            If serviceTransDic.ContainsKey(transportData) Then
                rw("transMobile") = serviceTransDic(transportData)
            Else
                rw("transMobile") = ""
            End If

            rw("vehicle") = dr("vehicle") & ""
            rw("lrno") = dr("lrno") & ""
            rw("cases") = dr("nocs") & ""
            ' A null LR date is shown blank rather than formatted.
            If Not IsDBNull(dr("lrda")) Then
                rw("lrda") = Format(dr("lrda"), "dd-MM-yy")
            Else
                rw("lrda") = ""
            End If

            Dim cash As Double = Val(dr("cash"))
            Dim final As Double = Val(dr("final"))
            rw("cash") = cash
            rw("final") = final
            ' The total is cash plus final. For example, 500 and 1200 give 1700.
            rw("total") = cash + final

            rw("tp") = "job"


        Next


        Finally
            cn.Close()
        End Try


        ' The quotient is stored in TotalPage. If that stored value times RowPerPage is short of
        ' the row count, one more page is added. For example, 60 rows at 28 per page stored as 2
        ' gives 56 < 60, so the result is 3 pages.
        TotalPage = repDt.Rows.Count / RowPerPage
        If TotalPage * RowPerPage < repDt.Rows.Count Then
            TotalPage += 1
        End If

        ' The running totals and row and page counters are reset here so each new output starts
        ' from the first row of the first page.
        totCash = 0D
        totCr = 0D
        curRow = 1
        curPage = 1

        If repDt.Rows.Count > 0 Then
            If pp = "view" Then
                ' The form stays disabled while the preview is open. FromForm and FromFormFocus
                ' tell the preview which form and grid it came from.
                Me.Enabled = False
                ' Landscape is chosen under the same condition that set 28 rows per page.
                If txtRemarkCond.Text <> "Not Req." And txtRemarkCond.Text <> "Item Rem" Or setupmodule.Setting.MultiAdjustmentCashReceived = "Y" Then
                    document.DefaultPageSettings.Landscape = True

                End If

                PrintPriviewForm.totalPage = TotalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV
                PrintPriviewForm.PrintPreviewControl1.Document = document
            ElseIf pp = "print" Then
                If txtRemarkCond.Text <> "Not Req." And txtRemarkCond.Text <> "Item Rem" Or setupmodule.Setting.MultiAdjustmentCashReceived = "Y" Then
                    document.DefaultPageSettings.Landscape = True

                End If

                document.Print()
            Else
                Call Export_TransporterDetails_Excel()
            End If
        Else
            ' With no rows, nothing is printed or exported; only this message appears.
            MsgBox("No record found")

        End If

    End Function

    ''' <summary>
    ''' Trims the value, strips one pair of surrounding single quotes and collapses doubled quotes.
    ''' For example, " 'O''Neil' " becomes "O'Neil". Unquoted text is only trimmed, and a lone "'"
    ''' is returned unchanged.
    ''' </summary>
    Private Shared Function UnquoteSqlValue(value As String) As String
        value = value.Trim()
        If value.Length >= 2 AndAlso value.StartsWith("'") AndAlso value.EndsWith("'") Then
            value = value.Substring(1, value.Length - 2).Replace("''", "'")
        End If
        Return value
    End Function
End Class
