' Builds a salesman-wise report grouped by item group and shows it in the grid, then prints,
' previews or exports it. Report_SalManWise sums rows of dis by item, salesman and flag for the
' date range and filters, looks up each item's group and each salesman's name, then groups the
' rows again with LINQ and writes them to the form-level repDt as "main", "mr", "line" and "total"
' rows. Report_SalManWiseDgvAlign lays out the grid columns from repDt, so it must run after the
' grid is bound. Report_SalManWisePreparePrint also reads repDt, so the report has to be built
' before it is called.
Imports System.Data.OleDb
Imports Ionic.Zip
Imports WelsaVel.AI
Imports WelsaVel.WhatsIntegrationService

Partial Public Class DailyGroupReportForm
    Inherits System.Windows.Forms.Form

#Region "Sales-Manwise Report"

    Sub Report_SalManWise(ByVal pp As String)
        Dim cn As New OleDbConnection
        Try
            Dim myValue, ff As String
            Dim cmd_rep As OleDbCommand
            Dim ad_rep As OleDbDataAdapter
            Dim ds_rep As DataSet
            ' By default the summed amount includes the three tax columns. When
            ' ReportAmountBeforeAfterTax is "B", only m.ammmount is summed.
            ff = "m.ammmount+m.sgstt+m.cgstt+m.igstt"
            ''checking that amount before tax or after tax
            If setupmodule.Setting.ReportAmountBeforeAfterTax = "B" Then
                ff = "m.ammmount"
            End If

            myValue = String.Empty
            ' The two ? placeholders take the date range. Rows are grouped by item code, salesman
            ' and flag, so each result row is one item for one salesman with one flag.
            myValue = "select sum(" & ff & ") as amount,sum(qty) as qt,sum(free) as fr,m.mr,m.flag,m.code " _
                & "from dis m where m.date>=? AND m.Date<=? and m.mfritem<>'DELETE' and m.mfritem<>'CANCEL' "
            ' Each branch opens a parenthesis, and the IIf closes it, adding flg 'L' when txtOther
            ' is "YES". For example, "SALE - S/R" with "YES" gives "(m.flg='G' OR m.flg='R' or
            ' m.flg='L') ". Any other txtReportFor text adds no flg filter at all.
            If txtReportFor.Text = "SALE" Then
                myValue = myValue + " and (m.flg='G'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE - S/R" Then
                myValue = myValue + " and (m.flg='G' OR m.flg='R'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE - S/R - S/W" Then
                myValue = myValue + " and (m.flg='G' OR m.flg='R' or m.flg='W'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "SALE RETURN" Then
                myValue = myValue + " and (m.flg='R'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "S/R SCRAPE WASTE" Then
                myValue = myValue + " and (m.flg='W'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            ElseIf txtReportFor.Text = "REPLACEMENT" Then
                myValue = myValue + " and (m.flg='O'" & IIf(txtOther.Text = "YES", " or m.flg='L') ", ") ")
            End If
            ' This compares the first Len(mySeries) characters of vcn, so a series of "AB" gives
            ' substring(m.vcn,1,2)=?. The server branch uses substring, and the other branch uses
            ' mid.
            If Not mySeries Is Nothing Then
                If mySeries.Length > 0 Then
                    If DataFrom = "server" Then
                        myValue = myValue & " AND substring(m.vcn,1," & Len(mySeries) & ")=? "
                    Else
                        myValue = myValue & " AND mid(m.vcn,1," & Len(mySeries) & ")=? "
                    End If
                End If
            End If
            ' These code lists are pasted into the IN clause as they are, so each must already be
            ' a comma-separated list that the database accepts. They add no ? placeholders, which
            ' keeps the parameter order unchanged.
            If Not myMrCodeList Is Nothing Then
                If myMrCodeList.Length > 0 Then
                    myValue = myValue + " and m.mr in (" + myMrCodeList + ") "
                End If
            End If
            If Not myAreaCodeList Is Nothing Then
                If myAreaCodeList.Length > 0 Then
                    myValue = myValue + " and m.codep in (" + myAreaCodeList + ") "
                End If
            End If
            ' The route list also filters m.codep. When both an area list and a route list are
            ' given, a row must appear in both.
            If Not myRoutCodeList Is Nothing Then
                If myRoutCodeList.Length > 0 Then
                    myValue = myValue + " and m.codep in (" + myRoutCodeList + ") "
                End If
            End If
            ' The party value is bound as the last parameter.
            If Not myPartyId Is Nothing Then
                If myPartyId.Length > 0 Then
                    myValue = myValue + " and m.codep=? "
                End If
            End If
            myValue = myValue + " group by m.code,m.mr,m.flag "
            cn.ConnectionString = connectionString
            cn.Open()
            cmd_rep = New OleDbCommand
            cmd_rep.Connection = cn
            cmd_rep.CommandText = myValue
            ' OleDb matches parameters by position, not by name. They must be added in the same
            ' order as the ? marks: from-date, to-date, series, then party.
            cmd_rep.Parameters.AddWithValue("@df", repDateFrom)
            cmd_rep.Parameters.AddWithValue("@dt", repDateTo)
            If Not mySeries Is Nothing AndAlso mySeries.Length > 0 Then cmd_rep.Parameters.AddWithValue("@series", mySeries)
            If Not myPartyId Is Nothing AndAlso myPartyId.Length > 0 Then cmd_rep.Parameters.AddWithValue("@party", myPartyId)
            ad_rep = New OleDbDataAdapter(cmd_rep)
            ds_rep = New DataSet
            ad_rep.Fill(ds_rep, "mdis")
            Dim rdt As New DataTable
            rdt.Columns.Add("mrname", GetType(String))
            rdt.Columns.Add("grpname", GetType(String))
            rdt.Columns.Add("grpcode", GetType(String))
            rdt.Columns.Add("sale", GetType(Double))
            rdt.Columns.Add("retu", GetType(Double))
            rdt.Columns.Add("amount", GetType(Double))
            rdt.Columns.Add("qty", GetType(Double))
            rdt.Columns.Add("free", GetType(Double))
            If ds_rep.Tables("mdis").Rows.Count > 0 Then
                For Each drw As DataRow In ds_rep.Tables("mdis").Rows
                    ' When myGroupCode is set, only items whose group is in that list find a group
                    ' row. The rest are dropped at the Rows.Count check below.
                    If Not myGroupCode Is Nothing Then
                        If myGroupCode.Length > 0 Then
                            ad_rep = New OleDbDataAdapter("select i.code,i.gcode,g.sname from items as i,supportall as g where i.code=" & drw("code") & " and g.code=i.gcode and g.sgcode='GROUP' and g.Code in(" & myGroupCode & ") ", cn)
                        Else
                            ad_rep = New OleDbDataAdapter("select i.code,i.gcode,g.sname from items as i,supportall as g where i.code=" & drw("code") & " and g.code=i.gcode and g.sgcode='GROUP' ", cn)
                        End If
                    Else
                        ad_rep = New OleDbDataAdapter("select i.code,i.gcode,g.sname from items as i,supportall as g where i.code=" & drw("code") & " and g.code=i.gcode and g.sgcode='GROUP' ", cn)
                    End If
                    Dim grp As New DataSet
                    ad_rep.Fill(grp, "grp")
                    ' A dis row whose item has no matching group adds nothing to rdt, so its
                    ' amount is left out of the report.
                    If grp.Tables("grp").Rows.Count > 0 Then
                        rdt.Rows.Add()
                        With rdt.Rows(rdt.Rows.Count - 1)
                            .Item("grpName") = grp.Tables("grp").Rows(0).Item("sname")
                            .Item("grpCode") = grp.Tables("grp").Rows(0).Item("gcode")
                            ' Only flag "9" counts as a sale, and every other flag counts as a
                            ' return. For example, flag "9" with amount 500 gives sale 500 and
                            ' retu 0, while flag "5" with amount 500 gives sale 0 and retu 500.
                            If drw("flag") <> "9" Then
                                .Item("sale") = 0
                                .Item("retu") = drw("amount")
                                .Item("amount") = drw("amount")
                            Else
                                .Item("sale") = drw("amount")
                                .Item("retu") = 0
                                .Item("amount") = drw("amount")
                            End If
                            .Item("qty") = drw("qt")
                            .Item("free") = drw("fr")
                            ' This runs one lookup per dis row. A salesman id with no ledgername
                            ' row is shown as "SUSPANCE A/C".
                            ad_rep = New OleDbDataAdapter("select lname from ledgername where id='" & drw("mr") & "' ", cn)
                            Dim mr As New DataSet
                            ad_rep.Fill(mr, "mr")
                            If mr.Tables("mr").Rows.Count > 0 Then
                                .Item("mrName") = mr.Tables("mr").Rows(0).Item("lname")
                            Else
                                .Item("mrName") = "SUSPANCE A/C"
                            End If
                        End With
                    End If
                Next
            End If
            ' The connection is no longer needed once rdt is built. The Finally block closes it
            ' again on every path.
            cn.Close()
            ' repDt is a form-level field that is replaced on each run. The grid alignment and
            ' print preparation both read it.
            repDt = New DataTable
            repDt.Columns.Add("sno")
            repDt.Columns.Add("lname")
            repDt.Columns.Add("qty")
            repDt.Columns.Add("cash")
            repDt.Columns.Add("final")
            repDt.Columns.Add("total")
            repDt.Columns.Add("tp")
            Dim prevGrpName, saleman, tName As String
            Dim tSno, tMr, tqty As Double
            prevGrpName = String.Empty : saleman = String.Empty : tName = String.Empty
            tSno = 0 : tMr = 0 : tqty = 0
            ' Sale, Retu and tqty hold totals for the current group only. totSale and totRetu hold
            ' totals across all groups, and totRecord counts the salesman rows written.
            Sale = 0 : Retu = 0 : totSale = 0 : totRetu = 0 : totRecord = 0
            ' Rows with the same salesman and group are merged, so two rdt rows with sales of 100
            ' and a return of 20 become one row with sale 100 and retu 20. Sorting by grpname
            ' first keeps each group's rows together, which the prevGrpName break below needs.
            Dim grpQuery = From p In rdt Group p By mrname = p.Field(Of String)("mrname"), grpname = p.Field(Of String)("grpname"), grpcode = p.Field(Of String)("grpcode") Into g = Group Order By grpname, mrname Select mrname, grpname, grpcode, sale = g.Sum(Function(rw) rw.Field(Of Double)("sale")), retu = g.Sum(Function(rw) rw.Field(Of Double)("retu")), amount = g.Sum(Function(rw) rw.Field(Of Double)("amount")), qty = g.Sum(Function(rw) rw.Field(Of Double)("qty")), free = g.Sum(Function(rw) rw.Field(Of Double)("free"))
            For Each gg In grpQuery
                ' On a change of group, the previous group's total is written first. totRecord > 0
                ' stops a total from being written before the first group. The group's "main"
                ' header row comes next.
                If prevGrpName <> gg.grpname Then
                    ''Total
                    If totRecord > 0 Then
                        repDt.Rows.Add()
                        repDt.Rows(repDt.Rows.Count - 1)("tp") = "line"
                        repDt.Rows.Add()
                        ' With Deci = 2, the pattern is "0.00", so 1234.5 becomes "1234.50".
                        repDt.Rows(repDt.Rows.Count - 1).Item("qty") = Format(tqty, "0." & New String("0"c, Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1).Item("cash") = Format(Sale, "0." & New String("0"c, Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1).Item("final") = Format(Retu, "0." & New String("0"c, Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1).Item("total") = Format(Sale - Retu, "0." & New String("0"c, Setting.Deci))
                        repDt.Rows(repDt.Rows.Count - 1)("tp") = "total"

                    End If
                    repDt.Rows.Add()
                    ' Group header rows are numbered by tSno through the whole report. Salesman
                    ' rows are numbered by tMr, which restarts at 1 under each group.
                    repDt.Rows(repDt.Rows.Count - 1).Item("sno") = tSno + 1
                    repDt.Rows(repDt.Rows.Count - 1).Item("lname") = gg.grpname
                    repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "main"
                    tSno = tSno + 1 : tMr = 0 : tqty = 0
                    Sale = 0 : Retu = 0
                End If
                repDt.Rows.Add()
                repDt.Rows(repDt.Rows.Count - 1).Item("sno") = tMr + 1
                repDt.Rows(repDt.Rows.Count - 1).Item("lname") = gg.mrname
                repDt.Rows(repDt.Rows.Count - 1).Item("qty") = Format(gg.qty, "0." & New String("0"c, Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1).Item("cash") = Format(gg.sale, "0." & New String("0"c, Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1).Item("final") = Format(gg.retu, "0." & New String("0"c, Setting.Deci))
                ' The net is sale minus return. For example, a sale of 1000 with a return of 150
                ' gives "850.00" when Deci is 2.
                repDt.Rows(repDt.Rows.Count - 1).Item("total") = Format(gg.sale - gg.retu, "0." & New String("0"c, Setting.Deci))
                repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "mr"
                tqty = tqty + gg.qty
                Sale = Sale + gg.sale
                Retu = Retu + gg.retu

                totSale = totSale + gg.sale
                totRetu = totRetu + gg.retu
                prevGrpName = gg.grpname
                tMr = tMr + 1
                totRecord += 1
            Next
            ' After the loop, the last group's line and total rows are written. These two rows are
            ' also added when grpQuery is empty, and repDt then holds a line row and a zero total
            ' row.
            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "line"

            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1).Item("qty") = Format(tqty, "0." & New String("0"c, Setting.Deci))
            repDt.Rows(repDt.Rows.Count - 1).Item("cash") = Format(Sale, "0." & New String("0"c, Setting.Deci))
            repDt.Rows(repDt.Rows.Count - 1).Item("final") = Format(Retu, "0." & New String("0"c, Setting.Deci))
            repDt.Rows(repDt.Rows.Count - 1).Item("total") = Format(Sale - Retu, "0." & New String("0"c, Setting.Deci))
            repDt.Rows(repDt.Rows.Count - 1).Item("tp") = "total"
            SharedFunctions.FormatDataGridView(DGV, SharedFunctions.StyleGrid.Regular, Color.White, "Verdana", Color.Blue, Color.Blue, Color.White, 4)
            ' Alternate rows are white less 10 in each channel, which is 245,245,245.
            DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(Color.White.R - 10, Color.White.G - 10, Color.White.B - 10))
            DGV.ColumnHeadersVisible = True
            DGV.RowTemplate.Height = 30
            Dim dv As New DataView
            ' "line" rows are hidden from the grid but stay in repDt for printing and export.
            dv = New DataView(repDt, "tp<>'line'", "", DataViewRowState.CurrentRows)
            DGV.DataSource = dv
            ' This runs after binding, because the grid columns it configures come from the
            ' DataView.
            Report_SalManWiseDgvAlign()
            panelControlReport.Visible = False : panelShadow.Visible = False
            DGV.Enabled = True
            DGV.Focus()

            ' Exit Sub leaves the routine here. The Finally block still runs.
            Exit Sub

        Catch ex As Exception
            ' On any failure, the full exception text is shown, and the grid and panels are left
            ' as they were.
            MsgBox(ex.ToString)
        Finally
            cn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Every repDt column is hidden first, and then the six display columns are shown in order.
    ''' This hides tp.
    ''' </summary>
    Sub Report_SalManWiseDgvAlign()
        For Each col As DataColumn In repDt.Columns
            DGV.Columns(col.ColumnName).Visible = False
        Next

        DGV.ColumnHeadersHeight = 50
        DGV.Columns("sno").Visible = True
        DGV.Columns("sno").DisplayIndex = 1
        DGV.Columns("sno").HeaderText = "Sr.No."
        DGV.Columns("lname").Visible = True
        DGV.Columns("lname").DisplayIndex = 2
        DGV.Columns("lname").HeaderText = "Name"
        DGV.Columns("qty").Visible = True
        DGV.Columns("qty").DisplayIndex = 3
        DGV.Columns("qty").HeaderText = "Qty"
        DGV.Columns("qty").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("qty").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("cash").Visible = True
        DGV.Columns("cash").DisplayIndex = 4
        DGV.Columns("cash").HeaderText = "Sale"
        DGV.Columns("cash").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("cash").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

        DGV.Columns("final").Visible = True
        DGV.Columns("final").DisplayIndex = 5
        DGV.Columns("final").HeaderText = "Return"
        DGV.Columns("final").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("final").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("total").Visible = True
        DGV.Columns("total").DisplayIndex = 6
        DGV.Columns("total").HeaderText = "Amount"
        DGV.Columns("total").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("total").HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

        DGV.Columns("total").Width = 160
        DGV.Columns("final").Width = 140
        DGV.Columns("cash").Width = 140
        DGV.Columns("qty").Width = 120
        DGV.Columns("sno").Width = 100
        ' The name column gets the form width minus the 660 pixels given to the other columns. For
        ' example, a width of 1200 gives 540.
        DGV.Columns("lname").Width = Me.Width - 100 - 120 - 140 - 140 - 160
    End Sub

    ''' <summary>
    ''' A pp of "view" opens the preview and "print" prints directly. Any other value is passed to
    ''' ReportExport_SalmanWise.
    ''' </summary>
    Sub Report_SalManWisePreparePrint(ByVal pp As String)
        Dim prtDoc As New Printing.PrintDocument

        AddHandler prtDoc.PrintPage, AddressOf report_SalManWisePrint
        rowPerPage = 45
        ' The page count covers every repDt row, including line and total rows. When totalPage
        ' holds a whole number, 100 rows / 45 is stored as 2, and since 2 * 45 = 90 < 100, the
        ' check raises it to 3.
        totalPage = repDt.Rows.Count / rowPerPage
        If totalPage * rowPerPage < repDt.Rows.Count Then
            totalPage = totalPage + 1
        End If
        ' The print totals and the row and page position are reset before each print, preview or
        ' export.
        totCash = 0 : totCr = 0
        curRow = 1 : curPage = 1
        If repDt.Rows.Count > 0 Then
            If pp = "view" Then
                ' The form stays disabled while the preview is open. The preview is given this
                ' form and txtDateFrom as the place to return focus.
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = txtDateFrom
                PrintPriviewForm.PrintPreviewControl1.Document = prtDoc
            ElseIf pp = "print" Then
                prtDoc.DocumentName = "WAVES-GroupSalManWise"
                prtDoc.Print()
            Else
                ReportExport_SalmanWise(pp)
            End If
        Else
            ' The form is enabled again here, since no preview will re-enable it.
            MsgBox("No record found")
            Me.Enabled = True
            txtDateFrom.Focus()
        End If
        Exit Sub
    End Sub

#End Region


End Class
