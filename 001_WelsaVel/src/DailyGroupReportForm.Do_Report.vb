' Builds the date-wise group reports: Do_Report reads the date range, disables the form behind a
' wait notice, calls one report routine chosen by myReportType, and afterwards resets the
' salesman, series, area and route choices. The two report routines shown fetch grouped totals
' through GroupReport_Rows, walk those rows in their sorted order, and write heading, party, batch
' and total rows into the form-level repDt through GroupReport_Add. GroupReport_Amt formats each
' number, and GroupReport_Show binds repDt to the grid. The query reads its filters from form
' state (the selection lists, series and date fields), so those must be set before Do_Report runs.
Imports System.Data.OleDb

Partial Public Class DailyGroupReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the report that myReportType names for the dates typed, behind the wait notice, then
    ''' clears the salesman, series, area and route choices for the next run (the selection lists
    ''' call it once the groups, items or party are picked).
    ''' </summary>
    Public Sub Do_Report()
        ' Read before the form is disabled, so a date that does not convert leaves it usable.
        repDateFrom = Convert.ToDateTime(txtDateFrom.Text)
        repDateTo = Convert.ToDateTime(txtDateTo.Text)
        ' The form is re-enabled only when the report call returns. Both routines in this file
        ' catch their own exceptions and show them in a message box, so control still reaches the
        ' close lines.
        Me.Enabled = False
        Me.Refresh()
        My.Forms.WaitShadow.Show()
        My.Forms.WaitShadow.ShadoAlign(My.Forms.pleasewaitform)
        My.Forms.WaitShadow.Refresh()
        My.Forms.pleasewaitform.lblMsg1.Text = "Generating Report"
        My.Forms.pleasewaitform.Refresh()

        ' "ALL" means no filter, so the stored code is blanked.
        If txtArea.Text = "ALL" Then repArea = ""
        If txtRout.Text = "ALL" Then repRout = ""

        ' A report type that matches no case runs nothing; the wait notice simply opens and
        ' closes.
        Select Case myReportType
            Case "summary" : Report_Summary(mePrint)
            Case "salmanwise" : Report_SalManWise(mePrint)
            Case "partywise" : Report_PartyWise(mePrint)
            Case "productwise" : Report_ProductWise(mePrint)
            Case "productpartywise" : Report_ProductPartyWise(mePrint)
            Case "productpartystatement" : Report_ProductPartyStatement(mePrint)
            Case "productsalessummary" : Report_ProductSaleSummary(mePrint)
            Case "ratediff" : Report_RateDiff(mePrint)
            Case "subgroupsummary" : Report_SubGroupSummary(mePrint)
        End Select

        My.Forms.pleasewaitform.Close()
        My.Forms.WaitShadow.Close()
        Me.Enabled = True

        ' Only these filters are reset after each run; the group, product and party choices stay
        ' as they were for the next report.
        txtMr.Text = "ALL"
        myMrCodeList = ""
        mySeries = ""
        myAreaCodeList = ""
        txtArea.Text = "ALL"
        myRoutCodeList = ""
        txtRout.Text = "ALL"
    End Sub

    ''' <summary>
    ''' The dis rows of the period with the bill kinds chosen in txtReportFor (and the other
    ''' kinds when txtOther is YES), the series, salesman, area, route, party and group chosen:
    ''' amount, qty and free summed per flag and per the given columns.
    ''' </summary>
    Private Function GroupReport_Rows(ByVal cols As String, ByVal orderBy As String) As DataTable
        ' The amount includes the three tax columns unless the setting asks for amounts before tax
        ' ("B").
        Dim amt As String = "m.ammmount+m.sgstt+m.cgstt+m.igstt"
        If Setting.ReportAmountBeforeAfterTax = "B" Then amt = "m.ammmount"
        Dim sql As String = "select sum(" & amt & ") as amount,sum(m.qty) as qt,sum(m.free) as fr,m.flag," & cols &
            " from dis m,items i,supportall g,ledgername l where i.code=m.code and g.code=i.gcode and g.sgcode='GROUP' and l.id=m.codep" &
            " and m.date>=? AND m.Date<=? AND m.mfritem<>'DELETE' and m.mfritem<>'CANCEL' "
        Dim other As String = IIf(txtOther.Text = "YES", IIf(myReportFor = "sale", " or m.flg='L') ", " or m.flg='D') "), ") ")
        Dim kinds As String = String.Empty
        Select Case txtReportFor.Text
            Case "SALE" : kinds = "m.flg='G'"
            Case "SALE - S/R" : kinds = "m.flg='G' OR m.flg='R'"
            Case "SALE - S/R - S/W" : kinds = "m.flg='G' OR m.flg='R' or m.flg='W'"
            Case "SALE RETURN" : kinds = "m.flg='R'"
            Case "S/R SCRAPE WASTE" : kinds = "m.flg='W'"
            Case "PURCHASE" : kinds = "m.flg='P'"
            Case "PURCHASE - P/R" : kinds = "m.flg='P' OR m.flg='B'"
            Case "PURCHASE - P/R - S/W" : kinds = "m.flg='P' OR m.flg='B' or m.flg='Q'"
            Case "PURCHASE RETURN" : kinds = "m.flg='B'"
            Case "P/R SCRAPE WASTE" : kinds = "m.flg='Q'"
            Case "REPLACEMENT" : kinds = IIf(myReportFor = "sale", "m.flg='O'", "m.flg='C'")
        End Select
        ' If txtReportFor matches none of the cases, no bill-kind filter is added, and the
        ' txtOther choice has no effect.
        If kinds.Length > 0 Then sql &= " and (" & kinds & other
        If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then
            ' The series is matched as a prefix of m.vcn, with its length taken from the series
            ' itself: series "AB" gives substring(m.vcn,1,2)=? on the server and mid(...)
            ' otherwise.
            sql &= IIf(DataFrom = "server", " AND substring(m.vcn,1,", " AND mid(m.vcn,1,") & Len(mySeries) & ")=? "
        End If
        ' These code lists are placed into IN (...) as text, so they must already be in SQL list
        ' form. The area and route lists both filter m.codep, so when both are set a party must
        ' appear in each.
        If myMrCodeList IsNot Nothing AndAlso myMrCodeList.Length > 0 Then sql &= " and m.mr in (" & myMrCodeList & ") "
        If myAreaCodeList IsNot Nothing AndAlso myAreaCodeList.Length > 0 Then sql &= " and m.codep in (" & myAreaCodeList & ") "
        If myRoutCodeList IsNot Nothing AndAlso myRoutCodeList.Length > 0 Then sql &= " and m.codep in (" & myRoutCodeList & ") "
        If myPartyId IsNot Nothing AndAlso myPartyId.Length > 0 Then sql &= " and m.codep=? "
        If myGroupCode IsNot Nothing AndAlso myGroupCode.Length > 0 Then sql &= " and i.gcode in (" & myGroupCode & ") "
        If myProductCode IsNot Nothing AndAlso myProductCode.Length > 0 Then sql &= " and m.code in (" & myProductCode & ") "
        ' Grouping includes m.flag, so a party with both sales and returns comes back as two rows;
        ' the report loops merge them.
        sql &= " group by m.flag," & cols & " order by " & orderBy

        Using cn As New OleDbConnection(connectionString)
            cn.Open()
            Dim cmd As New OleDbCommand(sql, cn)
            ' OleDb parameters are positional, so they are added in the order of the ? marks:
            ' from-date, to-date, series, then party.
            cmd.Parameters.AddWithValue("@df", repDateFrom)
            cmd.Parameters.AddWithValue("@dt", repDateTo)
            If mySeries IsNot Nothing AndAlso mySeries.Length > 0 Then cmd.Parameters.AddWithValue("@series", mySeries)
            If myPartyId IsNot Nothing AndAlso myPartyId.Length > 0 Then cmd.Parameters.AddWithValue("@party", myPartyId)
            Dim dt As New DataTable
            Dim da As New OleDbDataAdapter(cmd)
            da.Fill(dt)
            Return dt
        End Using
    End Function

    ''' <summary>Adds a row of kind tp to repDt with the given column values.</summary>
    Private Sub GroupReport_Add(ByVal tp As String, ParamArray values() As Object)
        ' Values come in name/value pairs. The loop stops at Length-2, so a trailing unpaired
        ' value is ignored; ("qty","5","cash","10") sets two columns.
        Dim r As DataRow = repDt.NewRow
        For i As Integer = 0 To values.Length - 2 Step 2
            r(CStr(values(i))) = values(i + 1)
        Next
        ' tp marks the row kind (main, party, batch, batchtotal, total or line). The grid view
        ' filters on it and, presumably, so do the align routines.
        r("tp") = tp
        repDt.Rows.Add(r)
    End Sub

    Private Function GroupReport_Amt(ByVal v As Double) As String
        ' Setting.Deci sets the number of decimals; with Deci 2 the format is "0.00", so 12.5
        ' becomes "12.50".
        Return Format(v, "0." & New String("0"c, Setting.Deci))
    End Function

    ''' <summary>Shows repDt (all but its rule lines) in the grid with the report's colours.</summary>
    Private Sub GroupReport_Show()
        SharedFunctions.FormatDataGridView(DGV, SharedFunctions.StyleGrid.Regular, Color.White, "Verdana", Color.Blue, Color.Blue, Color.White, 4)
        ' Alternate rows are white less 10 on each channel, which is RGB 245,245,245.
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(Color.White.R - 10, Color.White.G - 10, Color.White.B - 10))
        DGV.ColumnHeadersVisible = True
        DGV.RowTemplate.Height = 30
        ' Rule lines stay in repDt but are hidden from the grid by this view filter.
        DGV.DataSource = New DataView(repDt, "tp<>'line'", "", DataViewRowState.CurrentRows)
    End Sub

#Region "Group / Party-wise Report"
    ''' <summary>
    ''' Each group (main row) with its parties (party rows: qty, sale, return, sale - return) and
    ''' the group's total; flag 9 is a sale, any other flag a return.
    ''' </summary>
    Sub Report_PartyWise(ByVal pp As String)
        Try
            ' The loop below detects breaks by comparing each row with the previous one, so it
            ' relies on the rows of one group, and of one party within it, arriving together.
            Dim dt As DataTable = GroupReport_Rows("i.gcode,g.sname,m.codep,l.lname,l.city", "g.sname,l.lname")
            repDt = New DataTable
            For Each c As String In {"sno", "lname", "city", "qty", "cash", "final", "total", "tp"}
                repDt.Columns.Add(c)
            Next
            Dim prevGrp As String = Nothing, prevParty As String = Nothing
            Dim tSno, tParty, tqty, pQty, pSale, pRetu As Double
            ' Sale and Retu hold the current group's totals. totSale and totRetu accumulate across
            ' all groups, and totRecord counts party rows.
            Sale = 0 : Retu = 0 : totSale = 0 : totRetu = 0 : totRecord = 0
            Dim partyRow As DataRow = Nothing
            For Each dr As DataRow In dt.Rows
                ' A change of group code closes the previous group with a rule line and its total
                ' row, then opens the new main row.
                If prevGrp <> dr("gcode") & "" Then
                    If prevGrp IsNot Nothing Then
                        GroupReport_Add("line")
                        GroupReport_Add("total", "qty", GroupReport_Amt(tqty), "cash", GroupReport_Amt(Sale), "final", GroupReport_Amt(Retu), "total", GroupReport_Amt(Sale - Retu))
                    End If
                    tSno += 1
                    GroupReport_Add("main", "sno", tSno, "lname", dr("sname"))
                    ' prevParty is cleared so that a party already seen under the earlier group
                    ' gets a fresh row under this one.
                    prevGrp = dr("gcode") & "" : prevParty = Nothing
                    tParty = 0 : tqty = 0 : Sale = 0 : Retu = 0
                End If
                If prevParty <> dr("codep") & "" Then
                    tParty += 1
                    GroupReport_Add("party", "sno", tParty, "lname", dr("lname"), "city", dr("city") & "")
                    ' This row is kept so that the party's other-flag row can update it in place.
                    partyRow = repDt.Rows(repDt.Rows.Count - 1)
                    prevParty = dr("codep") & ""
                    pQty = 0 : pSale = 0 : pRetu = 0
                    totRecord += 1
                End If
                Dim amount As Double = Val(dr("amount") & ""), qt As Double = Val(dr("qt") & "")
                ' With a flag-9 row of 1000 and a return row of 200 for one party, the cash column
                ' shows 1000, final shows 200 and total shows 800.
                If dr("flag") & "" = "9" Then pSale += amount : Sale += amount : totSale += amount Else pRetu += amount : Retu += amount : totRetu += amount
                pQty += qt : tqty += qt
                partyRow("qty") = GroupReport_Amt(pQty)
                partyRow("cash") = GroupReport_Amt(pSale)
                partyRow("final") = GroupReport_Amt(pRetu)
                partyRow("total") = GroupReport_Amt(pSale - pRetu)
            Next
            ' This closes the last group. On an empty result, it still adds a rule and an all-zero
            ' total row with no main row above it.
            GroupReport_Add("line")
            GroupReport_Add("total", "qty", GroupReport_Amt(tqty), "cash", GroupReport_Amt(Sale), "final", GroupReport_Amt(Retu), "total", GroupReport_Amt(Sale - Retu))
            GroupReport_Show()
            Report_PartyWiseDgvAlign()
            ' The selection panels are hidden so that the grid shows.
            panelControlReport.Visible = False : panelShadow.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region

#Region "Product / Party-wise Report"
    ''' <summary>
    ''' Each product (main row), batch by batch when txtItem is BATCH WISE (batch rows and their
    ''' batchtotal), with its parties (party rows: net quantity in cash, net amount in total) and
    ''' the product's total; a return (flag other than 9) counts against the sale.
    ''' </summary>
    Sub Report_ProductPartyWise(ByVal pp As String)
        Try
            Dim byBatch As Boolean = (txtItem.Text = "BATCH WISE")
            ' The batch column is included in both the grouping and the ordering only for a
            ' batch-wise report, so batches of one product arrive together.
            Dim dt As DataTable = GroupReport_Rows("m.code,i.billname," & IIf(byBatch, "m.batch,", "") & "m.codep,l.lname,l.city",
                                                   "i.billname,m.code," & IIf(byBatch, "m.batch,", "") & "l.lname")
            repDt = New DataTable
            For Each c As String In {"sno", "lname", "city", "cash", "total", "tp"}
                repDt.Columns.Add(c)
            Next
            Dim prevItem As String = Nothing, prevBatch As String = Nothing, prevParty As String = Nothing
            Dim tSno, tBatch, tParty, iQty, iAmt, bQty, bAmt, pQty, pAmt As Double
            totRecord = 0
            Dim partyRow As DataRow = Nothing
            For Each dr As DataRow In dt.Rows
                If prevItem <> dr("code") & "" Then
                    If prevItem IsNot Nothing Then
                        ' When a product ends, its last batch total (in batch-wise mode) comes
                        ' first, then the rule line and the product total.
                        If byBatch Then GroupReport_Add("batchtotal", "lname", "Batch Total", "cash", GroupReport_Amt(bQty), "total", GroupReport_Amt(bAmt))
                        GroupReport_Add("line")
                        GroupReport_Add("total", "lname", "Total", "cash", GroupReport_Amt(iQty), "total", GroupReport_Amt(iAmt))
                    End If
                    tSno += 1
                    GroupReport_Add("main", "sno", tSno, "lname", dr("billname"))
                    prevItem = dr("code") & "" : prevBatch = Nothing : prevParty = Nothing
                    tBatch = 0 : tParty = 0 : iQty = 0 : iAmt = 0
                End If
                ' Each new batch restarts party numbering and batch sums; prevParty is cleared so
                ' parties repeat under each batch.
                If byBatch AndAlso prevBatch <> dr("batch") & "" Then
                    If prevBatch IsNot Nothing Then GroupReport_Add("batchtotal", "lname", "Batch Total", "cash", GroupReport_Amt(bQty), "total", GroupReport_Amt(bAmt))
                    tBatch += 1
                    GroupReport_Add("batch", "sno", tBatch, "lname", "Batch : " & dr("batch"))
                    prevBatch = dr("batch") & "" : prevParty = Nothing
                    tParty = 0 : bQty = 0 : bAmt = 0
                End If
                If prevParty <> dr("codep") & "" Then
                    tParty += 1
                    GroupReport_Add("party", "sno", tParty, "lname", dr("lname"), "city", dr("city") & "")
                    partyRow = repDt.Rows(repDt.Rows.Count - 1)
                    prevParty = dr("codep") & ""
                    pQty = 0 : pAmt = 0
                    totRecord += 1
                End If
                ' A sale of qty 10 and amount 500 plus a return of qty 2 and amount 100 leaves the
                ' party row at cash 8 and total 400.
                Dim sign As Integer = IIf(dr("flag") & "" = "9", 1, -1)
                Dim amount As Double = sign * Val(dr("amount") & ""), qt As Double = sign * Val(dr("qt") & "")
                pQty += qt : pAmt += amount : bQty += qt : bAmt += amount : iQty += qt : iAmt += amount
                partyRow("cash") = GroupReport_Amt(pQty)
                partyRow("total") = GroupReport_Amt(pAmt)
            Next
            ' The prevBatch check means an empty result adds no batch total, though the rule and
            ' zero total rows below are still added.
            If byBatch AndAlso prevBatch IsNot Nothing Then GroupReport_Add("batchtotal", "lname", "Batch Total", "cash", GroupReport_Amt(bQty), "total", GroupReport_Amt(bAmt))
            GroupReport_Add("line")
            GroupReport_Add("total", "lname", "Total", "cash", GroupReport_Amt(iQty), "total", GroupReport_Amt(iAmt))
            GroupReport_Show()
            Report_ProductPartyWiseDgvAlign()
            panelControlReport.Visible = False : panelShadow.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
#End Region

End Class
