' Builds, exports and edits a purchase summary of vouchers that carry a form entry.
' fill_Ledger_PurchaseSummery reads mdis rows joined to ledgername for the chosen date range and
' writes one DGVN row per voucher, tagged "cformisu", under a totals row at index 0.
' Forms_PurchaseSummary_Export then walks DGVN and writes only the tagged rows to a CSV file,
' which it can open in Excel. UpdateFormNo writes txtFormNo into mdis.formno for the checked rows,
' or for the current row when none is checked, and copies it into the cgst cell. Filter_Series
' picks a fill or export routine from myFormName.
Imports Microsoft.Office.Interop

Partial Friend Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

#Region "Form Sale Purchase Summery"

    ''' <summary>
    ''' Reads myDateFrom, myDateTo, DataFrom and connectionString, so these must be set before the
    ''' call; it rebuilds DGVN from scratch each time.
    ''' </summary>
    Sub fill_Ledger_PurchaseSummery()
        Align_DGV_PurchaseForms()
        meAs = "cforms"
        btnExpotOnly.Text = "Purchase Only"
        pleasewaitform.lblMsg1.Text = "Generating Summary"
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.Refresh()
        ' The form stays disabled while the query runs and the grid fills, and is enabled again
        ' once the connection is closed.
        Me.Enabled = False
        ' Clearing first makes the totals row added below land at index 0, which the summing block
        ' at the end relies on.
        DGVN.Rows.Clear()

        'FOR PURCHASE

        Dim mySqlStr As String = String.Empty
        Dim sqlwh As String = String.Empty
        Dim myCn As New OleDb.OleDbConnection
        myCn.ConnectionString = connectionString
        myCn.Open()

        ' The two SQL texts differ only in how the type and form columns are bracketed. OleDb
        ' binds the ? marks by position, so the two dates must be added in from/to order.
        If DataFrom = "server" Then
            mySqlStr = "select 'NO' AS prt,m.*,l.lname,l.city,l.paradd,l.stno from mdis as m,ledgername as l where l.id=m.codep AND m.date>=? and m.date<=? AND m.[type]='P' and m.account='Y' and m.canc<>'Y' and (m.[form]<>'' or m.formno<>'') order by l.lname,m.date,m.vcn"
        Else
            mySqlStr = "select 'NO' AS prt,m.*,l.lname,l.city,l.paradd,l.stno from mdis as m,ledgername as l where l.id=m.codep AND m.date>=? and m.date<=? AND [m.type]='P' and m.account='Y' and m.canc<>'Y' and (m.form<>'' or m.formno<>'') order by L.lname,m.date,m.vcn"
        End If

        Dim myCommand As New OleDb.OleDbCommand
        myCommand.Connection = myCn
        myCommand.CommandText = mySqlStr
        myCommand.Parameters.AddWithValue("@df", myDateFrom)
        myCommand.Parameters.AddWithValue("@dt", myDateTo)
        Dim myAdapter As New OleDb.OleDbDataAdapter(myCommand)
        Dim ds As New DataSet
        myAdapter.Fill(ds, "led")

        ' On an empty result no totals row is added and the grid stays empty.
        If ds.Tables("led").Rows.Count > 0 Then
            Dim _cash As Double = 0 : Dim _amount As Double = 0 : Dim _tax As Double = 0
            DGVN.Rows.Add()
            With DGVN.Rows(DGVN.Rows.Count - 1)
                .Cells("typ").Value = "head"
                .Cells("ORDNO").Value = "head"
                .Cells("NAME").Value = "Totals"
                .Cells("NAME").Style.ForeColor = Color.Red
            End With
            Dim mycnt As Integer = 0
            ' Starting at 0 means the first fetched row always opens a grid row unless its voucher
            ' is 0.
            Dim myVchno As Double = 0
            Dim myInvCount As Double = 0
            Dim myNewvchAmount As Double = 0
            Dim myNewVchTax As Double = 0
            For Each rsLed As DataRow In ds.Tables("led").Rows
                ' Only consecutive rows with the same voucher collapse into one grid row, and the
                ' rows are ordered by name, date and vcn. Vouchers 5,5,7 give two grid rows; 5,7,5
                ' give three.
                If myVchno <> rsLed!voucher Then
                    mycnt = mycnt + 1
                    DGVN.Rows.Add()
                    With DGVN.Rows(DGVN.Rows.Count - 1)
                        .Cells("voucher").Value = rsLed!voucher
                        .Cells("vchType").Value = rsLed!type
                        .Cells("ORDNO").Value = ""
                        .Cells("NAME").Value = rsLed!lname
                        .Cells("mth").Value = myDateFrom
                        .Cells("yr").Value = myDateTo
                        .Cells("gstin").Value = rsLed!stno
                        .Cells("invno").Value = rsLed!vcn
                        .Cells("invdate").Value = Format(rsLed!date, "dd-MMM-yy")
                        ' Fetch Rate according to GST Code
                        For Each r As DataRow In dtSupportAll.Select(" scode='" & rsLed!salun & "' and (substring(sgcode,1,2)='J6' or substring(sgcode,1,2)='J5')")
                            .Cells("rate").Value = r("parnam")
                        Next

                        ' The amount is cash + final + amtCard1 + amtCard2 + amtCheque. Appending
                        ' String.Empty turns a null into "", and Val gives 0 for it. For example,
                        ' cash 100 and final 50 with the rest null gives 150. The cell is new, so
                        ' its earlier value adds 0.
                        .Cells("amount").Value = Format(Val(.Cells("amount").Value & String.Empty) + (Val(rsLed!cash & String.Empty) + Val(rsLed!final & String.Empty) + Val(rsLed!amtCard1 & String.Empty) + Val(rsLed!amtCard2 & String.Empty) + Val(rsLed!amtCheque & String.Empty)), currencyFormat)

                        _amount = _amount + (Val(rsLed!cash & String.Empty) + Val(rsLed!cash & String.Empty) + Val(rsLed!amtCard1 & String.Empty) + Val(rsLed!amtCard2 & String.Empty) + Val(rsLed!amtCheque & String.Empty))
                        _cash = _cash + (Val(rsLed!cash & String.Empty) + Val(rsLed!cash & String.Empty) + Val(rsLed!amtCard1 & String.Empty) + Val(rsLed!amtCard2 & String.Empty) + Val(rsLed!amtCheque & String.Empty))

                        ' A taxable amount that is not positive is shown as "- " instead of a
                        ' number.
                        .Cells("taxable").Value = IIf(rsLed!amountt > 0, Format(Val(Replace(.Cells("taxable").Value & String.Empty, ",", "")) + Val(rsLed!amountt), currencyFormat), "- ")
                        .Cells("igst").Value = Format(Val(.Cells("igst").Value & String.Empty) + Val(rsLed!taxamo & String.Empty), currencyFormat)

                        ' sgst holds the form column and cgst holds formno; UpdateFormNo later
                        ' rewrites this cgst cell.
                        .Cells("sgst").Value = rsLed!form & String.Empty
                        .Cells("cgst").Value = rsLed!formno & String.Empty
                        ' The flag is set only on the in-memory DataRow, not in the database.
                        rsLed!prt = "YES"
                        ' This tag is the only marker the export loop uses to pick data rows.
                        .Cells("typ").Value = "cformisu"
                        ' Repeats the grid amount sum so the totals row shows the grand total of
                        ' the amount column.
                        myNewvchAmount = myNewvchAmount + Val(Val(rsLed!cash & String.Empty) + Val(rsLed!final & String.Empty) + Val(rsLed!amtCard1 & String.Empty) + Val(rsLed!amtCard2 & String.Empty) + Val(rsLed!amtCheque & String.Empty))

                        ' Adds amountt even when it is not positive and the cell shows "- ", so
                        ' the taxable total can differ from the sum of the visible cells.
                        myNewVchTax = myNewVchTax + Val(rsLed!amountt)
                        _tax = _tax + rsLed!taxamo

                        myInvCount = myInvCount + 1
                    End With
                End If
                ' Updated on every row, so each row is compared only with the row just before it.
                myVchno = rsLed!voucher
            Next

            ' Row 0 is the "head" row added above; the count is the number of voucher rows
            ' written.
            With DGVN.Rows(0) ' SUMMING LABEL
                .Cells("invno").Value = "Count " & myInvCount
                .Cells("amount").Value = Format(myNewvchAmount, currencyFormat)
                .Cells("taxable").Value = Format(myNewVchTax, "0.00")
                .Cells("igst").Value = Format(_tax, "0.00")
            End With
            ' Freezing keeps the totals row in view while the rows below scroll.
            DGVN.Rows(0).Frozen = True 'Grid header frozen
        End If
        myCn.Close()
        Me.Enabled = True

        pleasewaitform.Close()
        WaitShadow.Close()
        DGVN.Focus()
    End Sub

    ''' <summary>
    ''' A typ of "excel" opens the written CSV in Excel; the other values skip that step.
    ''' </summary>
    Sub Forms_PurchaseSummary_Export(ByVal typ As String)

        Dim _random As New Random()
        ' The random suffix gives repeated exports of the same date range different file names
        ' under the Exports folder.
        ExcelFileName = My.Application.Info.DirectoryPath & "\Exports\forms_purchaseSummary_from_" & Format(myDateFrom, "dd-MM-yyyy") & "_to_" & Format(myDateTo, "dd-MM-yyyy") & "___" & _random.Next() & "_.csv"
        Dim _htmlName As String = _random.Next() & ".csv"
        pleasewaitform.lblMsg2.Text = "Exporting to CSV"

        Try
            'OPEN EXCEL FILE
            Dim FILE_NAME As String = ExcelFileName
            Dim myWriter As New IO.StreamWriter(FILE_NAME)
            ' write Header Line
            myWriter.Write(lblMonth.Text & ",")
            myWriter.Write(lblInfo1.Text & ",")
            myWriter.Write(lblInfo2.Text & ",")
            myWriter.Write(lblInfo3.Text & ",")
            myWriter.Write(lblInfo4.Text & ",")
            myWriter.Write(lblInfo5.Text & ",")
            myWriter.Write(lblAssVal.Text & ",")
            myWriter.Write(lblTaxVal.Text & ",")
            myWriter.Write(lblRAssVal.Text & ",")
            myWriter.Write(lblRTaxVal.Text & ",")
            myWriter.Write(Environment.NewLine)

            pleasewaitform.pgBar.Visible = True
            ' i counts only tagged rows and so never passes the grid's row count, which keeps the
            ' progress value inside Maximum.
            pleasewaitform.pgBar.Maximum = DGVN.Rows.Count + 1
            Dim i As Double = 0
            For Each row As DataGridViewRow In DGVN.Rows
                ' Skips the "head" totals row and any row not tagged by the fill routine.
                If row.Cells("typ").Value = "cformisu" Then
                    With row
                        pleasewaitform.lblMsg2.Text = .Cells("invno").Value & String.Empty
                        pleasewaitform.pgBar.Value = i
                        pleasewaitform.Refresh()
                        Me.Refresh()
                        ' Fields are written unquoted, so commas in the name become spaces and
                        ' thousands separators are removed from numbers; otherwise they would
                        ' split columns.
                        myWriter.Write(Replace(.Cells("NAME").Value, ",", " ") & String.Empty & ",")
                        myWriter.Write(.Cells("gstin").Value & String.Empty & ",")
                        myWriter.Write(.Cells("invno").Value & String.Empty & ",")
                        myWriter.Write(.Cells("invdate").Value & String.Empty & ",")
                        myWriter.Write(Replace(.Cells("amount").Value, ",", "") & ",")
                        myWriter.Write(Replace(.Cells("rate").Value, ",", "") & ",")
                        myWriter.Write(Replace(.Cells("taxable").Value, ",", "") & ",")
                        myWriter.Write(Replace(.Cells("igst").Value, ",", "") & ",")
                        myWriter.Write(Replace(.Cells("sgst").Value, ",", "") & ",")
                        myWriter.Write(Replace(.Cells("cgst").Value, ",", "") & ",")
                        myWriter.Write(Environment.NewLine)
                    End With
                    i = i + 1
                End If
            Next
            myWriter.Close()

            If typ = "excel" Then
                Dim x_App = New Excel.Application
                ' The workbook is opened from the CSV path just closed, so the writer must be
                ' closed first to release the file.
                x_App.Workbooks.Open(FILE_NAME)
                x_App.Visible = True
            ElseIf typ = "pdf" Then

            Else
                ' KILL SPECIFIC PROCESS
                For Each _process As Process In Process.GetProcesses
                    If _process.ProcessName = "EXCEL" Then
                        _process.Kill()
                    End If
                Next
            End If

        Catch e As Exception
            ' Any failure, including a file that cannot be created, is reported in a message box
            ' instead of being thrown to the caller.
            MsgBox(e.ToString)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Escape drops the input; Enter saves it through UpdateFormNo. Both then hide the panels and
    ''' give focus back to the grid.
    ''' </summary>
    Private Sub txtFormNo_KeyDown(sender As Object, e As KeyEventArgs)
        If e.KeyCode = Keys.Escape Then
            panelFormNo.Visible = False
            panelShadow.Visible = False
            DGVN.Enabled = True
            DGVN.Focus()
            ' Clearing the box means the next time the panel opens it starts empty.
            txtFormNo.Text = String.Empty
        ElseIf e.KeyCode = Keys.Enter Then
            UpdateFormNo()
            panelFormNo.Visible = False
            panelShadow.Visible = False
            DGVN.Enabled = True
            DGVN.Focus()
            txtFormNo.Text = String.Empty
        End If
    End Sub
    'UPDATE EXISTING FORM NO. IN MDIS
    Public Sub UpdateFormNo()
        ' Uses one connection for every update and closes it at the end.
        Dim myCn As New OleDb.OleDbConnection
        myCn.ConnectionString = connectionString
        myCn.Open()

        Dim found As Boolean = False

        Dim myCmd As New OleDb.OleDbCommand

        For Each r As DataGridViewRow In DGVN.Rows
            ' Rows ticked in the check column are updated one by one, each with a fresh command so
            ' parameters do not pile up.
            If r.Cells("check").Value = True Then
                With r
                    myCmd = New OleDb.OleDbCommand
                    With myCmd
                        .Connection = myCn
                        ' Updates every mdis row that has this voucher, not just one line.
                        .CommandText = "update mdis set formno=? where voucher=?"
                        .Parameters.AddWithValue("@a", txtFormNo.Text)
                        .Parameters.AddWithValue("@b", r.Cells("voucher").Value)
                        .ExecuteNonQuery()

                        found = True
                        ' Copying the value into the grid shows the change without reloading the
                        ' summary.
                        r.Cells("cgst").Value = txtFormNo.Text
                    End With
                End With
            End If
        Next

        ' With no ticked rows, only the voucher of the grid's current row is updated.
        If found = False Then
            myCmd = New OleDb.OleDbCommand
            With myCmd
                .Connection = myCn
                .CommandText = "update mdis set formno=? where voucher=?"
                .Parameters.AddWithValue("@a", txtFormNo.Text)
                .Parameters.AddWithValue("@b", DGVN.Item("voucher", DGVN.CurrentRow.Index).Value)
                .ExecuteNonQuery()
                DGVN.Item("cgst", DGVN.CurrentRow.Index).Value = txtFormNo.Text
            End With
        End If

        myCn.Close()
    End Sub

    Private Sub BtnSeries_Click(sender As Object, e As EventArgs)
        ' The form is disabled while MultiSeriesForm, behind ShadowForm3, is open for a
        ' multiselect of series "SB". MultiSeriesForm gets this form as meCallTo and DGV as the
        ' control to focus.
        Me.Enabled = False
        ShadowForm3.Close()
        ShadowForm3.Show()

        MultiSeriesForm.meLoadAs = "multiselect"
        MultiSeriesForm.meLoadFrom = Me.Name
        MultiSeriesForm.mySeriesFor = "SB"
        MultiSeriesForm.meCallTo = Me
        MultiSeriesForm.meFocusTo = DGV
        ShadowForm3.ShadoAlign(MultiSeriesForm)
        MultiSeriesForm.DGV.Focus()
    End Sub

    ''' <summary>
    ''' Routes to a fill or export routine by myFormName. Some branches realign the grid first, and
    ''' "r9" exports a template straight to Excel instead of filling the grid.
    ''' </summary>
    Sub Filter_Series()
        If myFormName = "gstr1" Then
            Align_DGV_NewFormat_GSTR1_b2b()
            fill_Ledger_NewFormat_GSTR1_b2b()
        ElseIf myFormName = "gstr2Purch" Then ' GSTR SUMMARY FORMAT
            Fill_Ledger_NewFormat_GSTR2_Summery()
        ElseIf myFormName = "r3b" Then
            Align_DGV_NewFormat()
            fill_Ledger_NewFormat_GSTR3B()
        ElseIf myFormName = "r9" Then
            Align_DGV_NewFormat()
            gstr9_Template_Export("excel")
        ElseIf myFormName = "gstr1HSN" Then
            fill_Ledger_NewFormat_GSTR1_HSN()
        ElseIf myFormName = "gstr2HSN" Then
            fill_Ledger_NewFormat_GSTR2_HSN()
        ElseIf myFormName = "gstr1ss" Then ' GSTR SUMMARY FORMAT
            Fill_Ledger_NewFormat_GSTR1_Sales_Summery()
        ElseIf myFormName = "gstr1sRs" Then ' GSTR SUMMARY FORMAT
            Fill_Ledger_NewFormat_GSTR1_SalesReturn_Summery()
        ElseIf myFormName = "gstr1ssdaywise" Then ' GSTR SUMMARY FORMAT
            Fill_Ledger_NewFormat_GSTR1_Sales_DayWiseSummery()
        ElseIf myFormName = "gstr2Purch" Then ' GSTR SUMMARY FORMAT
            Fill_Ledger_NewFormat_GSTR2_Summery()
        ElseIf myFormName = "gstr2PurchRet" Then ' GSTR SUMMARY FORMAT
            Fill_Ledger_NewFormat_GSTR2_PurchaseReturn_Summery()
        ElseIf myFormName = "gstr2comparison" Then ' GSTR SUMMARY FORMAT
            Fill_Ledger_NewFormat_GSTR2_Compare()
        ElseIf myFormName = "GstInputBook" Then
            Fill_DGV_GST_InputBook()
        ElseIf myFormName = "GstOutputBook" Then
            Fill_DGV_GST_OutputBook()
        ElseIf myFormName = "GstRCMBook" Then
            Fill_DGV_GST_RCMBook()
        ElseIf myFormName = "GstReversalBook" Then
            Fill_DGV_GST_ReversalBook()
        End If
    End Sub

End Class
