' Loads job records from the mdis and ledgername tables into the DGV grid, and keeps the detail
' labels in step with the selected row. DGV_Fill picks one of three queries from the form's job
' field ("all", "filter", or anything else for pending jobs). It uses the isnull/convert dialect
' when DataFrom is "server" and the & dialect otherwise, then fills myDt, wraps it in a DataView
' sorted by myOrderBy, hides every bound column and re-shows a fixed set in order. The focus
' handlers swap selection colours, a click toggles colCheck on the current row, and
' SelectionChanged reads hidden columns of the current row, so every query must keep returning
' those columns.
Partial Public Class OpticalJobListForm
    Inherits System.Windows.Forms.Form



    Public Sub DGV_Fill()
        DGV.Width = Me.Width
        ' Clearing the columns also drops the unbound colCheck column from the previous fill, so
        ' repeated calls do not stack extra checkbox columns.
        DGV.Columns.Clear()
        Dim cn As OleDb.OleDbConnection
        Dim da As OleDb.OleDbDataAdapter
        Dim dv As DataView
        Dim sql As String
        ' Values are added here in the same order as the ? markers are appended to sql; OleDb
        ' binds parameters by position, so the two orders must match.
        Dim sqlParams As New List(Of Object)

        Try
            shado("wait")
            panelWait.Visible = True
            ' The wait message follows the same three-way choice of job that later selects the
            ' query.
            If job = "all" Then
                lblMsg.Text = "Loading All Jobs"
            ElseIf job = "filter" Then
                lblMsg.Text = "Loading Filtered Jobs"
            Else
                lblMsg.Text = "Loading Pending Jobs"
            End If
            Me.Refresh()

            ' repNoFromTO is normalised to an empty string so the later .ToString.Length test has
            ' a value to work on.
            If repNoFromTO = Nothing Then repNoFromTO = String.Empty


            Dim rowHeight As Integer = 28

            If meLoadAs = "Tool" Then
                rowHeight = 50
            End If

            ' Only whole rows are fitted into the panel less a 20-pixel margin. For example, a
            ' 600-pixel panel gives Int(580 / 28) = 20 rows and a 560-pixel grid; in Tool mode it
            ' gives Int(580 / 50) = 11 rows and a 550-pixel grid.
            Dim rowCount As Integer = Int((panelJobModifyList.Height - 20) / rowHeight)

            With DGV
                .Left = 5
                .Top = 10
                .RowTemplate.Height = rowHeight
                .Height = rowCount * rowHeight
            End With

            Call SharedFunctions.FormatDataGridView(DGV, SharedFunctions.StyleGrid.Regular,
                                                      colorMybaseBack, "Courier New",
                                                      colorMybaseFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 4)
            ' Alternate rows are the base colour darkened by 10 on each channel; a base of
            ' (240,240,240) gives (230,230,230).
            DGV.AlternatingRowsDefaultCellStyle.BackColor =
                    ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))

            DGV.DataSource = Nothing


            sql = String.Empty
            ' "all" lists every type 'J' record with a null vcn, whatever its account value.
            If job = "all" Then
                ' Both branches build the same searchtext. The server form wraps nullable columns
                ' in isnull and converts the amount to varchar, so one null does not blank the
                ' whole concatenation under +. The other form uses &, which treats a null operand
                ' as empty.
                If DataFrom = "server" Then
                    sql = "select (isnull(mdis.vcn,'') + isnull(mdis.challan,'') + l.lname + isnull(l.city,'') + isnull(l.mobile,'') + isnull(l.confir,'') + isnull(mdis.gene1,'') + isnull(mdis.gene2,'') + convert(varchar(12),mdis.cash+mdis.final) +  mdis.status + isnull(mdis.transport,'')) as searchtext,'' as salesman,mdis.prtno,mdis.vcn,mdis.codep,mdis.type,mdis.challan,mdis.chdate,mdis.misc2,mdis.misc3,mdis.voucher,mdis.account,mdis.gene1,mdis.gene2,mdis.gene3,mdis.gene4,mdis.gene5,mdis.gene6,mdis.form,mdis.formno,mdis.orn,mdis.form31no,mdis.odate,mdis.cash,mdis.final,mdis.uncheck,mdis.isuedate,L.lname,L.[add],L.add1,L.add2,l.city,L.confir,L.mobile,(mdis.final+mdis.cash) as amt,mdis.amountt,mdis.amounte,mdis.amountp,mdis.mr from mdis,ledgername as L where mdis.type='J' AND mdis.vcn is null and L.id=mdis.codep order by mdis.chdate,mdis.challan"
                Else
                    sql = "select (mdis.vcn & mdis.challan & l.lname & l.city & l.mobile & l.confir & mdis.gene1 & mdis.gene2 & (mdis.cash+mdis.final) & mdis.status & mdis.transport) as searchtext,'' as salesman,mdis.prtno,mdis.vcn,mdis.codep,mdis.type,mdis.challan,mdis.chdate,mdis.misc2,mdis.misc3,mdis.voucher,mdis.account,mdis.gene1,mdis.gene2,mdis.gene3,mdis.gene4,mdis.gene5,mdis.gene6,mdis.form,mdis.formno,mdis.orn,mdis.form31no,mdis.odate,mdis.cash,mdis.final,mdis.uncheck,mdis.isuedate,L.lname,L.[add],L.add1,L.add2,l.city,L.confir,L.mobile,(mdis.final+mdis.cash) as amt,mdis.amountt,mdis.amounte,mdis.amountp,mdis.mr from mdis,ledgername as L where mdis.type='J' AND mdis.vcn is null and L.id=mdis.codep order by mdis.chdate,mdis.challan"
                End If


            ElseIf job = "filter" Then
                If DataFrom = "server" Then
                    sql = "select (isnull(mdis.vcn,'') + isnull(mdis.challan,'') + l.lname + isnull(l.city,'') + isnull(l.mobile,'') + isnull(l.confir,'') + isnull(mdis.gene1,'') + isnull(mdis.gene2,'') + convert(varchar(12),mdis.cash+mdis.final) +  mdis.status + isnull(mdis.transport,'')) as searchtext,'' as salesman,mdis.prtno,mdis.vcn,mdis.codep,mdis.type,mdis.challan,mdis.chdate,mdis.misc2,mdis.misc3,mdis.voucher,mdis.account,mdis.gene1,mdis.gene2,mdis.gene3,mdis.gene4,mdis.gene5,mdis.gene6,mdis.form,mdis.formno,mdis.orn,mdis.form31no,mdis.odate,mdis.cash,mdis.final,mdis.uncheck,mdis.isuedate,L.lname,L.[add],L.add1,L.add2,l.city,L.confir,L.mobile,(mdis.final+mdis.cash) as amt,mdis.amountt,mdis.amounte,mdis.amountp,mdis.mr from mdis,ledgername as L where mdis.type='J' AND mdis.vcn is null  and L.id=mdis.codep "
                Else
                    sql = "select (mdis.vcn & mdis.challan & l.lname & l.city & l.mobile & l.confir & mdis.gene1 & mdis.gene2 & (mdis.cash+mdis.final) & mdis.status & mdis.transport) as searchtext,'' as salesman,mdis.prtno,mdis.vcn,mdis.codep,mdis.type,mdis.challan,mdis.chdate,mdis.misc2,mdis.misc3,mdis.voucher,mdis.account,mdis.gene1,mdis.gene2,mdis.gene3,mdis.gene4,mdis.gene5,mdis.gene6,mdis.form,mdis.formno,mdis.orn,mdis.form31no,mdis.odate,mdis.cash,mdis.final,mdis.uncheck,mdis.isuedate,L.lname,L.[add],L.add1,L.add2,l.city,L.confir,L.mobile,(mdis.final+mdis.cash) as amt,mdis.amountt,mdis.amounte,mdis.amountp,mdis.mr from mdis,ledgername as L where mdis.type='J' AND mdis.vcn is null  and L.id=mdis.codep "
                End If
                sql = sql & " and mdis.chdate >=? AND mdis.chDate<=? "
                sqlParams.Add(CDate(filtDateFrom))
                sqlParams.Add(CDate(filtDateTo))
                ' PENDING adds the same account='N' condition that the default pending query uses.
                If filtFor = "PENDING" Then sql = sql & " and mdis.account='N' "

                ' The comma-separated list becomes one ? per entry, with spaces and single quotes
                ' trimmed. For example, "'101', 102" yields "mdis.challan in (?,?)" with the
                ' parameters "101" and "102".
                If repNoFromTO.ToString.Length > 0 Then
                    Dim repNoMarks As New List(Of String)
                    For Each repNo As String In repNoFromTO.Split(","c)
                        repNoMarks.Add("?")
                        sqlParams.Add(repNo.Trim().Trim("'"c))
                    Next
                    sql = sql & " AND mdis.challan in (" & String.Join(",", repNoMarks) & ") "
                End If
                ' Each non-empty text filter adds a LIKE with % on both sides, so it matches
                ' anywhere in the field: "ram" becomes "%ram%".
                If filtPatName.ToString.Length > 0 Then
                    sql = sql & " and mdis.gene1 like ? "
                    sqlParams.Add("%" & filtPatName & "%")
                End If
                If filtPatMob.ToString.Length > 0 Then
                    sql = sql & " and mdis.gene2 like ? "
                    sqlParams.Add("%" & filtPatMob & "%")
                End If
                If filtPatAdd.ToString.Length > 0 Then
                    sql = sql & " and mdis.gene3 like ? "
                    sqlParams.Add("%" & filtPatAdd & "%")
                End If

                If filtDoctName.ToString.Length > 0 Then
                    sql = sql & " and mdis.gene4 like ? "
                    sqlParams.Add("%" & filtDoctName & "%")
                End If
                If filtDoctRef.ToString.Length > 0 Then
                    sql = sql & " and mdis.gene5 like ? "
                    sqlParams.Add("%" & filtDoctRef & "%")
                End If
                If filtDoctAdd.ToString.Length > 0 Then
                    sql = sql & " and mdis.gene6 like ? "
                    sqlParams.Add("%" & filtDoctAdd & "%")
                End If
                ' An amount bound applies only when it is above zero, so zero means no bound. Both
                ' bounds are inclusive and test final+cash, the same sum shown as amt.
                If filtGreater > 0 Then sql = sql & " and mdis.final+mdis.cash>=" & filtGreater & " "
                If filtLess > 0 Then sql = sql & " and mdis.final+mdis.cash<=" & filtLess & " "
                ' ORDER BY is appended last so that it follows every WHERE condition added above.
                sql = sql & " order by mdis.chdate,mdis.challan"
            Else
                If DataFrom = "server" Then
                    ' The pending query also restricts account='N'. Its different column order
                    ' does not matter, because display order is set through DisplayIndex below.
                    sql = "select (isnull(mdis.vcn,'') + isnull(mdis.challan,'') + l.lname + isnull(l.city,'') + isnull(l.mobile,'') + isnull(l.confir,'') + isnull(mdis.gene1,'') + isnull(mdis.gene2,'') + convert(varchar(12),mdis.cash+mdis.final) +  mdis.status + isnull(mdis.transport,'')) as searchtext,mdis.challan,mdis.chdate,L.lname,L.city,'' AS salesman,mdis.prtno,mdis.vcn,mdis.codep,mdis.type,mdis.misc2,mdis.misc3,mdis.voucher,mdis.account,mdis.gene1,mdis.gene2,mdis.gene3,mdis.gene4,mdis.gene5,mdis.gene6,mdis.form,mdis.formno,mdis.orn,mdis.form31no,mdis.odate,mdis.cash,mdis.final,mdis.uncheck,mdis.isuedate,L.[add],L.add1,L.add2,L.confir,L.mobile,(mdis.final+mdis.cash) as amt,mdis.amountt,mdis.amounte,mdis.amountp,mdis.mr from mdis,ledgername as L where mdis.type='J' AND mdis.vcn is null and mdis.account='N' and L.id=mdis.codep order by mdis.chdate,mdis.challan"
                Else
                    sql = "select (mdis.vcn & mdis.challan & l.lname & l.city & l.mobile & l.confir & mdis.gene1 & mdis.gene2 & (mdis.cash+mdis.final) & mdis.status & mdis.transport) as searchtext,mdis.challan,mdis.chdate,L.lname,L.city,'' AS salesman,mdis.prtno,mdis.vcn,mdis.codep,mdis.type,mdis.misc2,mdis.misc3,mdis.voucher,mdis.account,mdis.gene1,mdis.gene2,mdis.gene3,mdis.gene4,mdis.gene5,mdis.gene6,mdis.form,mdis.formno,mdis.orn,mdis.form31no,mdis.odate,mdis.cash,mdis.final,mdis.uncheck,mdis.isuedate,L.[add],L.add1,L.add2,L.confir,L.mobile,(mdis.final+mdis.cash) as amt,mdis.amountt,mdis.amounte,mdis.amountp,mdis.mr from mdis,ledgername as L where mdis.type='J' AND mdis.vcn is null and mdis.account='N' and L.id=mdis.codep order by mdis.chdate,mdis.challan"
                End If
            End If
            ' The DataView sort repeats the SQL ordering, so the grid shows rows in the same order
            ' in every mode.
            myOrderBy = "chdate,challan"


            cn = New OleDb.OleDbConnection
            cn.ConnectionString = connectionString
            cn.Open()
            da = New OleDb.OleDbDataAdapter(sql, cn)
            For Each paramValue As Object In sqlParams
                ' The "?" name is not used for matching; OleDb binds by position within sqlParams.
                Dim param As OleDb.OleDbParameter = da.SelectCommand.Parameters.AddWithValue("?", paramValue)
                ' Date values are typed explicitly so the date comparisons run against dates
                ' rather than inferred types.
                If TypeOf paramValue Is Date Then param.OleDbType = OleDb.OleDbType.Date
            Next
            myDt = New DataTable

            da.Fill(myDt)
            cn.Close()

            dv = New DataView
            ' The view has no row filter, only the myOrderBy sort, and it replaces the empty view
            ' created on the line above.
            dv = New DataView(myDt, "", myOrderBy, DataViewRowState.CurrentRows)
            DGV.DataSource = dv

            ' Every bound column is hidden, including the ones SelectionChanged reads; hidden
            ' columns still carry their cell values.
            For i = 0 To DGV.ColumnCount - 1
                DGV.Columns(i).Visible = False
            Next

            ' The checkbox column is unbound, so its ticks live only in the grid and are lost when
            ' the next fill clears the columns.
            Dim calCheckBox As New DataGridViewCheckBoxColumn
            calCheckBox.Name = "colCheck"
            DGV.Columns.Add(calCheckBox)

            Dim colIndex As Integer = 0
            DGV.Columns("colCheck").Visible = True
            DGV.Columns("colCheck").Width = 30
            ' colIndex rises by one per shown column, so the optional patient and salesman columns
            ' push the later columns to the right.
            DGV.Columns("colCheck").DisplayIndex = colIndex

            colIndex = colIndex + 1
            DGV.Columns("challan").Visible = True
            ' Column widths are taken from the header labels so that each grid column lines up
            ' under its label.
            DGV.Columns("challan").Width = lblNoHed.Width
            DGV.Columns("challan").DisplayIndex = colIndex

            ' When SearchIn is "no", the challan column is made larger and bold.
            If SearchIn = "no" Then
                DGV.Columns("challan").DefaultCellStyle.Font = New Font("Courier New", 16, FontStyle.Bold)
            End If

            colIndex = colIndex + 1
            DGV.Columns("chdate").Width = lblDateHed.Width
            DGV.Columns("chdate").Visible = True
            DGV.Columns("chdate").DisplayIndex = colIndex
            DGV.Columns("chdate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            DGV.Columns("chdate").DefaultCellStyle.Format = "dd-MM-yy"

            colIndex = colIndex + 1
            DGV.Columns("lname").Visible = True
            DGV.Columns("lname").Width = lblNameHed.Width
            DGV.Columns("lname").DisplayIndex = colIndex

            colIndex = colIndex + 1
            DGV.Columns("city").Visible = True
            DGV.Columns("city").Width = lblCityHed.Width
            DGV.Columns("city").DisplayIndex = colIndex

            ' gene1 is shown only when AskPatient is "Y"; otherwise the following columns move
            ' left by one place.
            If Setting.AskPatient = "Y" Then
                colIndex = colIndex + 1
                DGV.Columns("gene1").Visible = True
                DGV.Columns("gene1").Width = LblCustomerHead.Width
                DGV.Columns("gene1").DisplayIndex = colIndex
            End If
            ' The salesman column is always the empty literal from the query, so it shows blank
            ' cells when enabled.
            If Setting.SalManInJob = "Y" Then
                colIndex = colIndex + 1
                DGV.Columns("salesman").Visible = True
                DGV.Columns("salesman").Width = LblSalManHed.Width
                DGV.Columns("salesman").DisplayIndex = colIndex
            End If

            colIndex = colIndex + 1
            DGV.Columns("amt").Width = lblAmountHed.Width
            DGV.Columns("amt").Visible = True
            DGV.Columns("amt").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV.Columns("amt").DisplayIndex = colIndex
            ' The amount format takes its decimals from Setting.Deci; a Deci of 2 gives "n2",
            ' which shows 1234.5 as 1,234.50.
            DGV.Columns("amt").DefaultCellStyle.Format = "n" & CInt(Setting.Deci)

            colIndex = colIndex + 1
            DGV.Columns("misc3").Width = lblJpHed.Width
            DGV.Columns("misc3").Visible = True
            DGV.Columns("misc3").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV.Columns("misc3").DisplayIndex = colIndex

            colIndex = colIndex + 1
            DGV.Columns("misc2").Width = lblLpHed.Width
            DGV.Columns("misc2").Visible = True
            DGV.Columns("misc2").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV.Columns("misc2").DisplayIndex = colIndex

            colIndex = colIndex + 1
            DGV.Columns("uncheck").Width = lblStsHead.Width
            DGV.Columns("uncheck").Visible = True
            DGV.Columns("uncheck").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            DGV.Columns("uncheck").DisplayIndex = colIndex

            ' With rows present, the cursor goes to row JobInd when it lies between 1 and Count-1;
            ' any other value, including 0, selects the last row.
            If dv.Count > 0 Then
                If JobInd <= dv.Count - 1 And JobInd > 0 Then
                    DGV.CurrentCell = DGV.Rows(JobInd).Cells("lname")
                Else
                    DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells("lname")
                End If
            End If


            ' An empty filter result shows a message, sets job to "" and refills. Because ""
            ' matches neither "all" nor "filter", the second call loads pending jobs and does not
            ' recurse again.
            If job = "filter" Then
                If DGV.Rows.Count = 0 Then
                    MsgBox("Not found")
                    job = ""
                    DGV_Fill()
                End If
            End If

        Catch ex As Exception
            ' On any failure, the connection is disposed and the full exception text is shown; the
            ' panels below are hidden in both the success and failure paths.
            If cn IsNot Nothing Then cn.Dispose()
            MsgBox(ex.ToString)
        End Try

        panelWait.Visible = False
        panelShadow.Visible = False

    End Sub

    Private Sub DGV_GotFocus(sender As Object, e As EventArgs) Handles DGV.GotFocus
        ' On focus, the highlight colours come back and the status bar lists the grid's shortcut
        ' keys.
        DGV.DefaultCellStyle.SelectionBackColor = colorMybaseSelectedBack
        DGV.DefaultCellStyle.SelectionForeColor = colorMybaseSelectedFore
        MainMdi.ssCommand.Text = "Enter-Modify,   F4-Ledger,    F5-Refresh,     F6-Show All,     Ctrl+F-Find"
    End Sub

    Private Sub DGV_LostFocus(sender As Object, e As EventArgs) Handles DGV.LostFocus
        ' On losing focus, the selection colours are set to the base colours, so the selected row
        ' no longer stands out.
        DGV.DefaultCellStyle.SelectionBackColor = colorMybaseBack
        DGV.DefaultCellStyle.SelectionForeColor = colorMybaseFore
    End Sub

    Private Sub DGV_Click(sender As Object, e As EventArgs) Handles DGV.Click
        If DGV.CurrentRow Is Nothing Then Exit Sub
        ' With late binding, an unset cell value compares as not True, so the first click on a new
        ' row ticks it.
        If DGV("colCheck", DGV.CurrentRow.Index).Value = True Then
            DGV("colCheck", DGV.CurrentRow.Index).Value = False
        Else
            DGV("colCheck", DGV.CurrentRow.Index).Value = True
        End If
    End Sub


    Private Sub DGV_SelectionChanged(sender As Object, e As EventArgs) Handles DGV.SelectionChanged
        Try

            ' Every label is blanked first, so that if reading the current row fails, the empty
            ' Catch leaves the labels cleared rather than showing the previous row.
            lblInfo1.Text = ""
            lblInfo2.Text = ""
            lblInfo3.Text = ""
            lblInfo4.Text = ""
            lblNetAmount.Text = "0.00"
            lblAdvAmount.Text = "0.00"
            lblDueAmount.Text = "0.00"
            lblDelvDate.Text = "  -  -     "

            ' Retail opticals show the gene fields of the job; other company types show the
            ' ledger's address and contact columns.
            If comptype = "OPTICALS RETAILER" Then
                lblInfo1.Text = DGV("gene1", DGV.CurrentRow.Index).Value & " " & DGV("gene3", DGV.CurrentRow.Index).Value
                ' Concatenating String.Empty turns the cell value into text before it is assigned.
                lblInfo2.Text = DGV("gene2", DGV.CurrentRow.Index).Value & String.Empty
                lblInfo3.Text = DGV("gene4", DGV.CurrentRow.Index).Value & " " & DGV("gene6", DGV.CurrentRow.Index).Value
                lblInfo4.Text = DGV("gene5", DGV.CurrentRow.Index).Value & String.Empty
            Else
                lblInfo1.Text = DGV("add", DGV.CurrentRow.Index).Value & String.Empty
                lblInfo2.Text = DGV("add1", DGV.CurrentRow.Index).Value & String.Empty
                lblInfo3.Text = DGV("mobile", DGV.CurrentRow.Index).Value & String.Empty
                lblInfo4.Text = DGV("confir", DGV.CurrentRow.Index).Value & String.Empty
            End If

            ' The format string carries Deci zeros after the point. With Deci 2, cash 500 and
            ' final 1200 give a net of "1700.00", an advance of "500.00" and a due of "1200.00".
            lblNetAmount.Text = Format((DGV("cash", DGV.CurrentRow.Index).Value + DGV("final", DGV.CurrentRow.Index).Value), "0." & New String("0"c, CInt(Setting.Deci)))
            lblAdvAmount.Text = Format((DGV("cash", DGV.CurrentRow.Index).Value), "0." & New String("0"c, CInt(Setting.Deci)))
            lblDueAmount.Text = Format((DGV("final", DGV.CurrentRow.Index).Value), "0." & New String("0"c, CInt(Setting.Deci)))
            ' The delivery date comes from odate and shows the full four-digit year, unlike the
            ' grid's dd-MM-yy date.
            lblDelvDate.Text = Format((DGV("odate", DGV.CurrentRow.Index).Value), "dd-MM-yyyy")
            lblBookedTime.Text = DGV("isueDate", DGV.CurrentRow.Index).Value & String.Empty

        Catch ex As Exception
        End Try
    End Sub



End Class
