' Lists ledger accounts in a grid, filtered and sorted from a working copy of a shared ledger
' table. updateAlllist sizes the grid and copies dtLedgerFind into tempDt with extra helper
' columns. It then calls FillDGV, SetDefaultsControlStates and Dgv_Selection in that order.
' FillDGV builds a filter expression in the shared sql field from myRecord and the filter boxes,
' binds the filtered, sorted projection to DGV and totals the Dr and Cr balances.
' SetDefaultsControlStates shows and orders only the columns the mode needs, and Dgv_Selection
' places the cursor on a pending ledger id or a remembered row.
Imports QuasaVio
Partial Public Class AllLedgerFormNew
    Inherits Form

    ''' <summary>
    ''' Must run after DGV is bound, because every column it names comes from FieldList in FillDGV,
    ''' and a missing name throws. It hides every column, then reveals check, the optional scode,
    ''' lname, city and the mode's value columns, taking each width from a header label so the cells
    ''' line up under the headers.
    ''' </summary>
    Public Sub SetDefaultsControlStates()
        Dim chkb As New DataGridViewCheckBoxColumn
        chkb.Name = "check"
        For x As Integer = 0 To DGV.Columns.Count - 1
            DGV.Columns(x).Visible = False
        Next
        Dim myCounter As Integer = -1
        ' myCounter starts at -1 so the check column gets DisplayIndex 0, and each column shown
        ' after it takes the next index.
        myCounter += 1 : DGV.Columns("check").Visible = True : DGV.Columns("check").Width = 30 : DGV.Columns("check").DisplayIndex = myCounter
        ' The 30 pixels used by the check column come off the first column after it: scode when
        ' codes are in use, otherwise lname.
        If Setting.AskLedgerCode <> "N" Then
            myCounter += 1 : DGV.Columns("scode").Width = lblCode.Width - 30 : DGV.Columns("scode").Visible = True : DGV.Columns("scode").DisplayIndex = myCounter : DGV.Columns("scode").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            DGV.Columns("lname").Width = lblNameHed.Width
        Else
            DGV.Columns("lname").Width = lblNameHed.Width - 30
        End If
        myCounter += 1 : DGV.Columns("lname").Visible = True : DGV.Columns("lname").DisplayIndex = myCounter : DGV.Columns("lname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        myCounter += 1 : DGV.Columns("city").Width = lblCityHed.Width : DGV.Columns("city").Visible = True : DGV.Columns("city").DisplayIndex = myCounter : DGV.Columns("city").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        ' multiprint splits the debit header width between the two date columns and puts balance
        ' and its Dr/Cr type under the credit header. gstin shows the GST head and number, and
        ' every other mode shows debitv and creditv.
        If myRecord = "multiprint" Then
            ' Width / 2 is a Double, so it is rounded on assignment to the Integer width; for
            ' example, 151 / 2 = 75.5 becomes 76.
            myCounter += 1 : DGV.Columns("datefrom").Width = lblDebitHed.Width / 2 : DGV.Columns("datefrom").Visible = True : DGV.Columns("datefrom").DisplayIndex = myCounter : DGV.Columns("datefrom").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            myCounter += 1 : DGV.Columns("dateto").Width = lblDebitHed.Width / 2 : DGV.Columns("dateto").Visible = True : DGV.Columns("dateto").DisplayIndex = myCounter : DGV.Columns("dateto").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            myCounter += 1 : DGV.Columns("balance").Width = lblCreditHed.Width - 30 : DGV.Columns("balance").Visible = True : DGV.Columns("balance").DisplayIndex = myCounter : DGV.Columns("balance").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            myCounter += 1 : DGV.Columns("baltype").Width = 50 : DGV.Columns("baltype").Visible = True : DGV.Columns("baltype").DisplayIndex = myCounter : DGV.Columns("baltype").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

        ElseIf myRecord = "gstin" Then
            myCounter += 1 : DGV.Columns("gsthead").Width = lblDebitHed.Width : DGV.Columns("gsthead").Visible = True : DGV.Columns("gsthead").DisplayIndex = myCounter : DGV.Columns("gsthead").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            myCounter += 1 : DGV.Columns("gstno").Width = lblCreditHed.Width : DGV.Columns("gstno").Visible = True : DGV.Columns("gstno").DisplayIndex = myCounter : DGV.Columns("gstno").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        Else
            myCounter += 1 : DGV.Columns("debitv").Width = lblDebitHed.Width : DGV.Columns("debitv").Visible = True : DGV.Columns("debitv").DisplayIndex = myCounter : DGV.Columns("debitv").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            myCounter += 1 : DGV.Columns("creditv").Width = lblCreditHed.Width : DGV.Columns("creditv").Visible = True : DGV.Columns("creditv").DisplayIndex = myCounter : DGV.Columns("creditv").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End If
        ' Hidden columns take the indices after the visible ones, so the visible columns keep the
        ' positions just set whatever the bound table's column order.
        For x As Integer = 0 To DGV.Columns.Count - 1
            If DGV.Columns(x).Visible = False Then myCounter += 1 : DGV.Columns(x).DisplayIndex = myCounter

        Next
        ' Puts the cursor on the first row's name cell. When called from updateAlllist,
        ' Dgv_Selection may move it afterwards.
        If DGV.Rows.Count > 0 Then
            DGV.CurrentCell = DGV.Rows(0).Cells("lname")
            DGV.Rows(0).Selected = True
        End If

    End Sub
    ''' <summary>
    ''' Rebuilds the whole list: it resizes the grid, recreates tempDt from dtLedgerFind, and
    ''' refills and reformats DGV. Any error is shown in a message box and stops the rest of the
    ''' steps.
    ''' </summary>
    Public Sub updateAlllist()
        Try
            ' Errors while hiding the edit panel are swallowed, so they cannot stop the refresh.
            If ePanel IsNot Nothing Then ePanel.Visible = False : eDGV.Visible = False
        Catch ex As Exception
        End Try
        Try
            alignform()
            lblSearch.Text = ""
            ' The grid holds whole 28-pixel rows, and the spare space is split above and below.
            ' For example, a 300-pixel gap fits 10 rows (280 pixels), leaving 20, so the grid sits
            ' 10 pixels below the header.
            Dim myheight As Integer = Int(panelSearch.Top - DGV.Top)
            Dim myrows As Integer = Int(myheight / 28)
            With DGV
                .Left = 3
                .Top = panelHeader.Top + panelHeader.Height + (((myheight) - (myrows * 28)) / 2)
                .RowTemplate.Height = 28
                .Height = (myrows * 28)
                .Width = Me.Width
            End With
            FormatDataGridView(DGV, StyleGrid.Bold, colorMybaseBack, "Calibri", colorMybaseTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 4)
            ' Alternate rows use the base back colour darkened by 10 in each channel.
            DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))
            If myRecord = "gstin" Then dataTable_Ledgers()
            ' tempDt is a separate copy, so the helper columns and the multiprint edits below do
            ' not touch dtLedgerFind.
            tempDt = New DataTable : tempDt = dtLedgerFind.Copy
            ' The source check column is swapped for a Boolean one. The added columns include
            ' datefrom, dateto and areaname, which FieldList and the AREA sort rely on.
            tempDt.Columns.Remove("check") : tempDt.Columns.Add("check", GetType(Boolean)) : tempDt.Columns("check").DefaultValue = False : tempDt.Columns.Add("searchField", GetType(String))
            tempDt.Columns.Add("srno", GetType(Double))
            tempDt.Columns.Add("dateto", GetType(String)) : tempDt.Columns.Add("datefrom", GetType(String))
            tempDt.Columns.Add("areaname", GetType(String))
            ' In multiprint each row carries its statement period: the financial-year start as
            ' dd-MM-yyyy and the end date typed in txtFiltTo. The balance is rewritten in currency
            ' format.
            If myRecord = "multiprint" Then
                For Each dr As DataRow In tempDt.Rows
                    dr("datefrom") = Format(financialyearfrom, "dd-MM-yyyy")
                    dr("dateto") = txtFiltTo.Text
                    dr("balance") = Format(dr("balance"), currencyFormat)
                Next
            End If
            ' myDt gets tempDt's schema but no rows, and FillDGV clears it again before each fill.
            myDt = New DataTable : myDt = tempDt.Clone
            ' The order matters: SetDefaultsControlStates addresses the columns created by binding
            ' in FillDGV, and Dgv_Selection then replaces the first-row cursor.
            FillDGV() : SetDefaultsControlStates()

            Dgv_Selection()
        Catch ex As Exception
            MsgBox(ex.Message.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' sql is a DataColumn expression, not a database query. It serves as both the DataView row
    ''' filter and the Compute filter for the totals, so the grid and the totals cover the same
    ''' rows. Any error leaves the previous binding and totals in place and shows the message.
    ''' </summary>
    Public Sub FillDGV()
        Try
            If myRecord = "All" Or myRecord = "multiprint" Or myRecord = "gstin" Then
                ' Each code list is pasted into IN(...) as it stands, so it must already be a
                ' comma-separated list in expression syntax. The area, city and route lists all
                ' test the id column.
                sql = "ordno<>'' " : If mySalManList IsNot Nothing AndAlso mySalManList.Length > 0 Then sql &= " and mr in(" & mySalManList & ") "
                If myAreaCodeList IsNot Nothing AndAlso myAreaCodeList.Length > 0 Then sql &= " and id in(" & myAreaCodeList & ") "
                If myCityCodeList IsNot Nothing AndAlso myCityCodeList.Length > 0 Then sql &= " and id in(" & myCityCodeList & ") "
                If myRoutCodeList IsNot Nothing AndAlso myRoutCodeList.Length > 0 Then sql &= " and id in(" & myRoutCodeList & ") "
                If myAcGroupCodeList IsNot Nothing AndAlso myAcGroupCodeList.Length > 0 Then sql &= " and ordno in(" & myAcGroupCodeList & ") "

                ' gstin additionally keeps only the C6 and D31 group codes.
                If myRecord = "gstin" Then sql &= " and ordno in('C6','D31') "
                If comptype = "SCHOOL" Then sql &= " and [type]<>'Student' "
                ' "YES" keeps positive balances of either type, DEBIT and CREDIT also test
                ' baltype, and any other text adds no balance condition.
                If txtFiltBal.Text = "YES" Then
                    sql &= " and balance>0 "
                ElseIf txtFiltBal.Text = "DEBIT" Then
                    sql &= " and (balance>0 AND baltype='Dr') "
                ElseIf txtFiltBal.Text = "CREDIT" Then
                    sql &= " and (balance>0 AND baltype='Cr') "
                End If
            ElseIf myRecord = "CashBank" Or myRecord = "Bank" Then
                ' CashBank keeps groups C1, G1 and C2, and Bank keeps C1 and G1. These modes skip
                ' the salesman filter and the SCHOOL student exclusion.
                If myRecord = "CashBank" Then
                    sql = "(ordno='C1' OR ordno='G1' OR ordno='C2') "
                ElseIf myRecord = "Bank" Then
                    sql = "(ordno='C1' OR ordno='G1') "
                End If
                If myAreaCodeList IsNot Nothing AndAlso myAreaCodeList.Length > 0 Then sql &= " and id in(" & myAreaCodeList & ") "
                If myCityCodeList IsNot Nothing AndAlso myCityCodeList.Length > 0 Then sql &= " and id in(" & myCityCodeList & ") "
                If myRoutCodeList IsNot Nothing AndAlso myRoutCodeList.Length > 0 Then sql &= " and id in(" & myRoutCodeList & ") "
                If myAcGroupCodeList IsNot Nothing AndAlso myAcGroupCodeList.Length > 0 Then sql &= " and ordno in(" & myAcGroupCodeList & ") "
                If txtFiltBal.Text = "YES" Then
                    sql &= " and balance>0 "
                ElseIf txtFiltBal.Text = "DEBIT" Then
                    sql &= " and (balance>0 AND baltype='Dr') "
                ElseIf txtFiltBal.Text = "CREDIT" Then
                    sql &= " and (balance>0 AND baltype='Cr') "
                End If
            ElseIf myRecord = "student" Then
                ' student mode keeps only Student ledgers, the reverse of the exclusion applied
                ' for SCHOOL in the modes above.
                sql = "ordno<>'' and [type]='Student' "
                If myAreaCodeList IsNot Nothing AndAlso myAreaCodeList.Length > 0 Then sql &= " and id in(" & myAreaCodeList & ") "
                If myCityCodeList IsNot Nothing AndAlso myCityCodeList.Length > 0 Then sql &= " and id in(" & myCityCodeList & ") "
                If myRoutCodeList IsNot Nothing AndAlso myRoutCodeList.Length > 0 Then sql &= " and id in(" & myRoutCodeList & ") "
                If myAcGroupCodeList IsNot Nothing AndAlso myAcGroupCodeList.Length > 0 Then sql &= " and ordno in(" & myAcGroupCodeList & ") "
                If txtFiltBal.Text = "YES" Then
                    sql &= " and balance>0 "
                ElseIf txtFiltBal.Text = "DEBIT" Then
                    sql &= " and (balance>0 AND baltype='Dr') "
                ElseIf txtFiltBal.Text = "CREDIT" Then
                    sql &= " and (balance>0 AND baltype='Cr') "
                End If
            Else
                ' Any other myRecord is a group-code prefix. For example, "C1" gives
                ' substring(ordno,1,2)='C1', which matches C1 and longer codes starting with C1.
                ' Only this branch offers the TRANSACTION filter.
                Dim Len As Int16
                Len = Microsoft.VisualBasic.Len(myRecord)
                sql = "substring(ordno,1," & Len & ")='" & myRecord & "' "
                If myAreaCodeList IsNot Nothing AndAlso myAreaCodeList.Length > 0 Then sql &= " and id in(" & myAreaCodeList & ") "
                If myCityCodeList IsNot Nothing AndAlso myCityCodeList.Length > 0 Then sql &= " and id in(" & myCityCodeList & ") "
                If myRoutCodeList IsNot Nothing AndAlso myRoutCodeList.Length > 0 Then sql &= " and id in(" & myRoutCodeList & ") "
                If myAcGroupCodeList IsNot Nothing AndAlso myAcGroupCodeList.Length > 0 Then sql &= " and ordno in(" & myAcGroupCodeList & ") "
                If txtFiltBal.Text = "YES" Then
                    sql &= " and balance>0 "
                ElseIf txtFiltBal.Text = "DEBIT" Then
                    sql &= " and (balance>0 AND baltype='Dr') "
                ElseIf txtFiltBal.Text = "CREDIT" Then
                    sql &= " and (balance>0 AND baltype='Cr') "
                ElseIf txtFiltBal.Text = "TRANSACTION" Then
                    sql &= " and (opening>0 or debit>0 or credit>0 or balance>0 ) "
                End If

            End If
            ' Appending String.Empty turns Nothing into "". "YES" shows all ledgers, "ONLY" shows
            ' only misc='YES', and any other value, empty included, shows only misc='NO'.
            If Trim(myHides & String.Empty) <> "YES" Then
                If Trim(myHides & String.Empty) = "ONLY" Then
                    sql &= " and misc='YES' "
                Else
                    sql &= " and misc='NO' "
                End If
            End If
            ' An amount filter applies only when its amount is positive, using the operator from
            ' the sign box. For example, sign ">=" with amount "500" appends " and debit>=500". An
            ' empty sign box leaves an invalid expression, and the error goes to the Catch below.
            If Val(TxtDebitAmount.Text) > 0 Then sql &= " and debit" & Trim(TxtDebitSign.Text) & Val(TxtDebitAmount.Text)
            If Val(TxtCreditAmount.Text) > 0 Then sql &= " and credit" & Trim(TxtCreditSign.Text) & Val(TxtCreditAmount.Text)
            If Val(TxtBalanceAmount.Text) > 0 Then sql &= " and balance" & Trim(TxtBalanceSign.Text) & Val(TxtBalanceAmount.Text)
            Dim myOrderField As String = String.Empty
            ' The default sort is by name. The sort is by code only when codes are in use and the
            ' index setting is "C".
            If Setting.AskLedgerCode <> "N" Then
                If uset_LedgerIndex = "L" Then
                    myOrderField = "lname "
                ElseIf uset_LedgerIndex = "C" Then
                    myOrderField = "scode "
                ElseIf uset_LedgerIndex = "A" Then
                    myOrderField = "lname "
                Else
                    myOrderField = "lname "
                End If
            Else
                myOrderField = "lname "
            End If
            ' BALANCE or AREA replaces that order, with the name as tiebreaker.
            If txtFiltOrderBy.Text = "BALANCE" Then
                If txtFiltOrder.Text = "ASCENDING" Then
                    myOrderField = "balance,lname "
                Else
                    myOrderField = "balance desc,lname"
                End If
            ElseIf txtFiltOrderBy.Text = "AREA" Then
                ' areaname is filled in tempDt before the view is built, so the sort can see it.
                ' Each row's area code is looked up in dtSupportAll under sgcode AREA. With
                ' several matches the last wins, and with none the field keeps its earlier value.
                For Each dr As DataRow In tempDt.Rows
                    For Each drow As DataRow In dtSupportAll.Select("sgcode='AREA' and code='" & dr("area") & "'")
                        dr("areaname") = drow("parnam")
                    Next
                Next
                If txtFiltOrder.Text = "ASCENDING" Then
                    myOrderField = "areaname,lname "
                Else
                    myOrderField = "areaname desc,lname"
                End If
            End If
            Dim TotalDebit As Double = 0
            Dim TotalCredit As Double = 0
            myDt.Rows.Clear()
            ' CurrentRows leaves out deleted rows, and the view applies both the filter and the
            ' sort.
            Dim dv As New DataView(tempDt, sql, myOrderField, DataViewRowState.CurrentRows)
            If Setting.AskLedgerCode <> "N" Then
                ' The column order here is the bound table's column order. Every name must exist
                ' in tempDt, or ToTable throws and the Catch leaves the grid and totals as
                ' they were and shows the error message.
                FieldList = {"check", "scode", "lname", "city", "debitv", "creditv", "id", "ordno", "baltype", "add", "add1", "paradd2", "phone", "mobile", "office", "office1", "confir", "gsthead", "gstno", "stno", "area", "rout", "image", "opening", "optype", "debit", "credit", "DateFrom", "dateto", "balance", "type"}
            Else
                FieldList = {"check", "lname", "city", "debitv", "creditv", "id", "ordno", "baltype", "add", "add1", "paradd2", "phone", "mobile", "office", "office1", "confir", "gsthead", "gstno", "stno", "area", "rout", "image", "opening", "optype", "debit", "credit", "DateFrom", "dateto", "balance", "type"}
            End If

            ' ToTable(False, ...) keeps duplicate rows and returns a new table in the view's
            ' order. The grid is therefore bound to a snapshot, and cell edits do not reach
            ' tempDt.
            DGV.DataSource = dv.ToTable(False, FieldList)
            If dv.Count > 0 Then
                DGV.CurrentCell = DGV.Rows(0).Cells("lname")
                DGV.Rows(0).Selected = True
            End If

            ' Compute sums balance over tempDt with the same filter plus the balance type, and
            ' returns DBNull when no row matches, which becomes 0. For example, Dr rows of 100 and
            ' 50 give 150.
            TotalDebit = IIf(IsDBNull(tempDt.Compute("sum(balance)", sql & " and baltype='Dr'")) = False, tempDt.Compute("sum(balance)", sql & " and baltype='Dr'"), 0)
            lblTotalDebit.Text = Format(TotalDebit, currencyFormat) & IIf(myRecord = "multiprint", " Dr", "")

            TotalCredit = IIf(IsDBNull(tempDt.Compute("sum(balance)", sql & " and baltype='Cr'")) = False, tempDt.Compute("sum(balance)", sql & " and baltype='Cr'"), 0)
            lblTotalCredit.Text = Format(TotalCredit, currencyFormat) & IIf(myRecord = "multiprint", " Cr", "")

            DGV.Refresh()
            lblSearch.Text = ""
            ' The count is the number of bound rows after filtering.
            lblCount.Text = DGV.Rows.Count

        Catch ex As Exception
            MsgBox(ex.Message.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Sets the search caption from the ledger index setting: C means code, L means name, and
    ''' anything else gets the third caption.
    ''' </summary>
    Private Sub AllLedgerFormNew_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            If uset_LedgerIndex = "C" Then
                Label3.Text = "Search Code.["
            ElseIf uset_LedgerIndex = "L" Then
                Label3.Text = "Search Name.["
            Else
                Label3.Text = "Search AnWh.["
            End If
            ' At load the grid usually has no rows yet, so Dgv_Selection does nothing until
            ' updateAlllist fills it.
            alignform() : MyPosition() : Dgv_Selection()
        Catch ex As Exception
            MsgBox(ex.Message.ToString())
        End Try
    End Sub
    Private Sub MyPosition()
        Me.Left = 0
        Me.Top = 0
        ' The form fills the main area from the top-left corner. It takes the shorter or taller
        ' height depending on whether it was opened from transactionform.
        If meLoadFrom = transactionform.Name Then
            Me.Height = mainheight - 1
        Else
            Me.Height = mainheight2 - 1
        End If
        Me.Width = mainwidth

    End Sub
    ''' <summary>
    ''' Moves the cursor to the right row after a fill, and then raises the selection handler
    ''' itself.
    ''' </summary>
    Public Sub Dgv_Selection()
        If DGV.Rows.Count > 0 Then
            ' A pending ledger id takes priority. Otherwise the remembered index AllLedgerIDX is
            ' used when it is below the row count, falling back to row 0.
            If LedgerIdSearch.Length > 0 Then
                Dim rowIndex As Integer = 0
                Dim record_found As Boolean = False
                ' rowIndex counts rows in the grid's own order, so it matches the grid row
                ' whatever the filter and sort.
                For Each gr As DataGridViewRow In DGV.Rows

                    ' The cell value is an Object, so this comparison with the LedgerIdSearch
                    ' string is late-bound.
                    If gr.Cells("id").Value = LedgerIdSearch Then
                        DGV.Rows(rowIndex).Selected = True
                        DGV.CurrentCell = DGV.Rows(rowIndex).Cells("lname")
                        record_found = True
                        Exit For
                    End If
                    rowIndex += 1
                Next

                ' When the id is not in the filtered rows, the cursor falls back to the first row.
                If record_found = False Then
                    DGV.CurrentCell = DGV.Rows(0).Cells("lname")
                End If
            Else
                If DGV.Rows.Count - 1 >= AllLedgerIDX Then
                    DGV.CurrentCell = DGV.Rows(AllLedgerIDX).Cells("lname")
                Else
                    DGV.CurrentCell = DGV.Rows(0).Cells("lname")
                End If
            End If
            lblCount.Text = DGV.Rows.Count
            ' The handler is called directly, so the views that depend on the selection refresh
            ' even when setting CurrentCell raised no change.
            DGV_SelectionChanged(DGV, New EventArgs)
        End If
    End Sub
End Class
