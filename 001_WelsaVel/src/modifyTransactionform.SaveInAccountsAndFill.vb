' Posts the vouchers ticked in the grid into accounts, and loads the transaction list for this
' form. _Accounts builds a list of checked voucher numbers and queries the matching master
' records. For each record it loads the detail rows, and for bills also the payment mode rows,
' then awaits BillUpdate_Accounts one voucher at a time. Fill reads the date range and awaits
' Load_transactionList. It then draws the chart, or, when no rows came back, closes this form and
' hands focus back to whichever form opened it. Both methods disable the form and show the wait
' form while they work.
Imports System.CodeDom
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Security.AccessControl
Imports System.Windows.Forms.DataVisualization.Charting

Partial Friend Class modifyTransactionform
    Inherits System.Windows.Forms.Form

    Private Async Sub _Accounts()
        Dim voucher As String
        ' Any answer other than Yes leaves before the form is disabled or the wait form is shown.
        reply = MsgBox("Save All Transaction In Accounts", vbYesNo)
        If reply <> vbYes Then Exit Sub

        Me.Enabled = False
        Me.Refresh()

        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Saving Account"
        pleasewaitform.lblMsg2.Text = "In Accounts"
        pleasewaitform.Refresh()
        dataTable_Ledgers()
        dataTable_SupportAll()

        Dim cmd As New OleDbCommand
        ' The list starts with "0" so the IN clause is never empty; for example, checking vouchers
        ' 12 and 15 gives "0,12,15".
        voucher = "0"
        For Each ROW As DataGridViewRow In Me.DGV.Rows
            If ROW.Cells("check").Value = True Then
                voucher &= "," & ROW.Cells("voucher").Value
            End If
        Next
        Dim connection1 As New OleDbConnection
        connection1.ConnectionString = connectionString
        connection1.Open()
        Try
        cmd = New OleDbCommand
        cmd.Connection = connection1
        ' With the matching other issue/receive setting on and type L or D, records that have a
        ' challan and that type are chosen. Otherwise records need a vcn and an account flag of Y.
        ' Cancelled records are left out either way.
        If (Setting.OtherIssueInAccounts = "Y" And modMDIStype(mTFind) = "L") Or (Setting.OtherReceiveInAccounts = "Y" And modMDIStype(mTFind) = "D") Then
            cmd.CommandText = "select m.* from mdis as m where m.voucher in(" & voucher & ") and m.challan<>'' and m.type=? and m.canc='N'"
            ' OleDb placeholders are positional, so parameters must be added in the same order as
            ' the ? marks.
            cmd.Parameters.AddWithValue("@type", modMDIStype(mTFind))
        Else
            cmd.CommandText = "select m.* from mdis as m where m.voucher in(" & voucher & ") and m.vcn<>'' and m.account='Y' and m.canc='N'"
        End If
        ' Sorts by the column in mySearchVariable, then by the year, month and day of the date
        ' column, so vouchers are posted in that order.
        cmd.CommandText = cmd.CommandText & " order by M." & mySearchVariable & " ,year(M." & datename & "),month(M." & datename & "),day(M." & datename & ") "
        Dim dt1 As New DataTable
        Dim da1 As New OleDbDataAdapter(cmd)

        da1.Fill(dt1)
        ' With no records it jumps to the cleanup; leaving the Try this way still runs the Finally
        ' that disposes the connection.
        If dt1.Rows.Count <= 0 Then
            GoTo TheEnd
        End If

        Dim dt2 As New DataTable
        ' dt2 keeps dt1's schema; each pass clears it and imports only the current row, so
        ' BillUpdate_Accounts always receives a one-row table.
        dt2 = dt1.Clone
        For Each ROW1 As DataRow In dt1.Rows
            dt2.Rows.Clear()
            dt2.ImportRow(ROW1)

            ' meChallan decides whether the challan number and date, or the vcn and date, identify
            ' the document.
            If meChallan = False Then
                pleasewaitform.lblMsg2.Text = ROW1.Item("vcn") & " / " & ROW1.Item("date")
            Else
                pleasewaitform.lblMsg2.Text = ROW1.Item("challan") & " / " & ROW1.Item("chdate")
            End If
            pleasewaitform.Refresh()

            cmd = New OleDbCommand
            cmd.Connection = connection1
            If meChallan = False Then
                ' Both branches run the same query; only the value bound to vcn differs, vcn here
                ' and challan below. Detail rows marked DELETE or CANCEL are excluded.
                cmd.CommandText = "select * from dis where voucher=?  and vcn=? and mfritem<>'DELETE' and mfritem<>'CANCEL' "
                cmd.Parameters.AddWithValue("@voucher", ROW1.Item("voucher"))
                cmd.Parameters.AddWithValue("@vcn", ROW1.Item("vcn") & String.Empty)
            Else
                cmd.CommandText = "select * from dis where voucher=?  and vcn=? and mfritem<>'DELETE' and mfritem<>'CANCEL' "
                cmd.Parameters.AddWithValue("@voucher", ROW1.Item("voucher"))
                cmd.Parameters.AddWithValue("@vcn", ROW1.Item("challan") & String.Empty)
            End If
            Dim dt3 As New DataTable
            Dim da3 As New OleDbDataAdapter(cmd)
            da3.Fill(dt3)

            Dim dt4 As New DataTable

            ' Payment modes are read only for bills; for challans dt4 stays an empty table.
            If meChallan = False Then
                cmd = New OleDbCommand
                cmd.Connection = connection1
                cmd.CommandText = "select codep,ordno,amount,retamo,netamo,* from paymodes where voucher=? and unid=? and vcn=? "
                cmd.Parameters.AddWithValue("@voucher", ROW1.Item("voucher"))
                cmd.Parameters.AddWithValue("@unid", ROW1.Item("unid"))
                cmd.Parameters.AddWithValue("@vcn", ROW1.Item("vcn"))
                Dim dap1 As New OleDbDataAdapter(cmd)
                dap1.Fill(dt4)
            End If
            ' A master record with no remaining detail rows is skipped.
            If dt3.Rows.Count <= 0 Then
                GoTo nextv1
            End If


            ' Appending String.Empty turns a DBNull vcn into an empty string.
            Dim vcn As String = ROW1.Item("vcn") & String.Empty
            If meChallan = True Then vcn = ROW1.Item("challan")

            Dim voulist As New List(Of AccountVoucherClass)
            voulist = Await BillUpdate_Accounts(ROW1.Item("voucher"), vcn, ROW1.Item("type"), dt2, dt3, dt4)

            Await Task.Run(Function() False)

nextv1:
        Next
        Finally
            ' Runs after normal completion, the jump to TheEnd, or an exception.
            connection1.Dispose()
        End Try

TheEnd:
        pleasewaitform.Close()
        WaitShadow.Close()
        Me.Enabled = True
        Me.DGV.Focus()
    End Sub

    Public Async Sub Fill(ByVal series As String)
        Me.MySeries.Series = series
        Me.DGV.Visible = True
        ' Text that DateCulture cannot parse throws here, before the form is disabled.
        Me.modDateFrom = Convert.ToDateTime(Me.txtDateFrom.Text, DateCulture)
        Me.modDateTo = Convert.ToDateTime(Me.txtDateTo.Text, DateCulture)
        Me.panelSelectperiod.Visible = False
        Me.panelShadow.Visible = False
        Me.Refresh()
        mainform.Refresh()


        Me.Enabled = False

        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Loading"
        pleasewaitform.lblMsg2.Text = Me.lblHeading.Text
        pleasewaitform.Refresh()

        Dim aEnd As Boolean = Await Load_transactionList()

        If aEnd = True Then
            DesignChart()
            pleasewaitform.Close()
            WaitShadow.Close()
            Me.Enabled = True
            If Me.DGV.Rows.Count > 0 Then
                Me.DGV.Focus()
                Me.panelSearch.Enabled = True

            Else
                MsgBox("Record not found")
                ' Opened from the pending challan bill form: steps mTFind back, closes, re-enables
                ' that form and focuses its bill or challan grid according to meChallan.
                If meLoadFrom = "PendingChallanBillForm" Then
                    mTFind = mTFind - 1
                    Me.Close()
                    newPendingChallanBillForm(pcbIndex).Enabled = True
                    If meChallan = False Then
                        newPendingChallanBillForm(pcbIndex).DGV_BILL.Focus()
                    Else : newPendingChallanBillForm(pcbIndex).DGV_CHALLAN.Focus()
                    End If
                ElseIf TableZoomInList.Rows.Count > 0 Then
                    ' Closes the modify form at mTFind, steps mTFind back, recomputes TFindex and
                    ' reopens the zoom-in list in MODIFY mode aimed at that transaction form.
                    modTranForm(mTFind).Close()
                    mTFind = mTFind - 1
                    Get_TfIndex()

                    ZoomInListForm.meLoadAs = "MODIFY"
                    ZoomInListForm.meLoadFrom = newTranForm(TFindex).Name
                    ZoomInListForm.meLoadFromForm = newTranForm(TFindex)
                    ZoomInListForm.meFocusTo = newTranForm(TFindex).DGV
                    ZoomInListForm.myMenuCommand = newTranForm(TFindex).myMenuMainFormModify
                    ZoomInListForm.Show()
                Else
                    ' Otherwise it resets TFindex and returns control to the main form.
                    TFindex = 0
                    mTFind = mTFind - 1
                    Me.Close()
                    Call loadframe()
                    mainform.Enabled = True
                    mainform.Activate()
                    mainform.Buttons.Button0.Focus()
                End If

            End If

        End If

    End Sub
End Class
