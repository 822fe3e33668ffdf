' Event handlers for the stock status form. They open a period-selection form for a sales matrix
' and show the item photo in a modal viewer. They export the filtered and sorted grid to Excel on
' a background worker and run a synchronous PDF export. They also recompute stock balances up to a
' chosen date. In the recompute path, Enter in txtUpToDate leads to Update_StockUpToDate and then
' to update_StockUpTo or its group-wise variant, which rebuilds the debit, credit and bal columns
' of the shared table dt from the dis table and finishes with Update_DGV. The export and the
' recompute both read shared form state: dt, filt, search, ord, myStore and myLoadList.
Imports System.ComponentModel
Imports System.Data.OleDb

Partial Public Class StockStatusForm
    Inherits System.Windows.Forms.Form


#Region "SALES MATRIX"
    ''' <summary>
    ''' This form is disabled and handed to the new period form as meCallFrom, with DGV as
    ''' meFocusTo; this handler never re-enables it.
    ''' </summary>
    Private Sub BtnSalesMatrix_Click(sender As Object, e As EventArgs) Handles BtnSalesMatrix.Click
        panelChoice.Visible = False
        panelShadow.Visible = False
        Me.Enabled = False

        ''sales matrix
        spIndex += 1
        ' spIndex is raised before use, so each click fills the next slot of newSelectPeriodForm
        ' rather than reusing an earlier form.
        newSelectPeriodForm(spIndex) = New Selectperiodform
        newSelectPeriodForm(spIndex).myWork = "matrix"
        newSelectPeriodForm(spIndex).meCallFrom = Me
        newSelectPeriodForm(spIndex).meFocusTo = Me.DGV
        newSelectPeriodForm(spIndex).myStore = Me.myStore
        newSelectPeriodForm(spIndex).myStoreName = Me.myStoreName
        newSelectPeriodForm(spIndex).myLedgerId = MyItem.Code
        newSelectPeriodForm(spIndex).myLedgerName = MyItem.Billname
        newSelectPeriodForm(spIndex).myLedgerLoadAs = "matrix"

        ' The shadow form uses its own index and is aligned against the period form just created.
        IndexShadow = IndexShadow + 1
        newShadowForm(IndexShadow) = New ShadowForm
        newShadowForm(IndexShadow).Show()
        newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))

        newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
        ' The end date defaults to the later of the last bill date and the last challan date, e.g.
        ' bills 15-03 and challan 20-03 give 20-03; equal dates take the bills branch with the
        ' same value.
        If myLastTransactionDateInventoryBills >= myLastTransactionDateInventoryChallan Then
            newSelectPeriodForm(spIndex).txtDateTo.Text = Format(myLastTransactionDateInventoryBills, "dd-MM-yyyy")
        Else
            newSelectPeriodForm(spIndex).txtDateTo.Text = Format(myLastTransactionDateInventoryChallan, "dd-MM-yyyy")
        End If
        ' Check_Dates runs only after both date boxes are filled.
        newSelectPeriodForm(spIndex).Check_Dates()

    End Sub

#End Region

    ''' <summary>
    ''' A single handler serves all four choice buttons: Escape hides the choice panel and its
    ''' shadow and returns to the grid.
    ''' </summary>
    Private Sub btnRegister_KeyDown(sender As Object, e As KeyEventArgs) Handles btnBatchDetail.KeyDown, btnRegister.KeyDown, btnMatrix.KeyDown, BtnSalesMatrix.KeyDown
        If e.KeyCode = Keys.Escape Then
            panelChoice.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        End If
    End Sub


    Private Sub Image1_Click(sender As Object, e As EventArgs) Handles Image1.Click
        ' The form is disabled before the modal ShowDialog call, and the viewer receives this form
        ' and DGV so that it can hand control back.
        Me.Enabled = False
        PhotoViewerForm.meCallTo = Me
        PhotoViewerForm.MeFocusTo = Me.DGV
        PhotoViewerForm.Photo.Image = Image1.Image
        PhotoViewerForm.ShowDialog()
    End Sub

    Private Sub pbExcel_Click(sender As Object, e As EventArgs) Handles pbExcel.Click
        Me.Enabled = False
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Generating Report"
        pleasewaitform.lblMsg2.Text = "Excel"
        pleasewaitform.Refresh()
        WaitShadow.Refresh()
        Me.Refresh()
        ' The row filter joins search and filt with " and " when both are set, e.g. "qty>0" and
        ' "billname like 'A%'" give "qty>0 and billname like 'A%'"; if both are empty, the filter
        ' is empty and all current rows are exported.
        Dim f As String = String.Empty
        If search.Length > 0 Then
            If filt.Length > 0 Then
                f = filt & " and " & search
            Else
                f = search
            End If
        ElseIf filt.Length > 0 Then
            f = filt
        End If
        Dim mynote As New Toast_Notification("Exporting Data to Excel",
                                         "Please continue your work.." & vbCrLf &
                                         "When process finish i will notify you.", "", "")

        Dim m As New StockStatusReportExportArugumentType

        ' ToTable builds a new DataTable from the filtered, sorted view, so the worker gets its
        ' own table and not the grid's dt.
        m._dt = New DataView(dt, f, ord, DataViewRowState.CurrentRows).ToTable
        m._title = lblTitle.Text
        m._open = "yes"
        m._msg = lblTitle.Text & " Exported"
        m._reportType = myLoadList
        m._storename = myStoreName
        m._ratename = Rate
        m._totalAmount = lblTotalValue.Text

        Dim r As New Random

        ' Random.Next returns a non-negative integer, which is appended so that repeated exports
        ' of the same title get different file names.
        m._filename = My.Application.Info.DirectoryPath & "\reports\" & ReplaceSpecialCharWithBlank(compname) & "_" & ReplaceSpecialCharWithBlank(lblTitle.Text) & r.Next() & ".xlsx"
        ' The export runs on the worker with m as its argument; the wait form closes as soon as
        ' the worker starts, and the toast tells the user that completion is reported later.
        Dim myBackgroundWorker = New BackgroundWorker()
        AddHandler myBackgroundWorker.DoWork, AddressOf StockStatusReportExport_DoWork
        AddHandler myBackgroundWorker.RunWorkerCompleted, AddressOf StockStatusReportExport_RunWorkerCompleted
        myBackgroundWorker.RunWorkerAsync(m)

        WaitShadow.Close()
        pleasewaitform.Close()
        Me.Enabled = True
        DGV.Focus()
    End Sub

    Private Sub pbPDF_Click(sender As Object, e As EventArgs)
        Me.Enabled = False
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Generating Report"
        pleasewaitform.lblMsg2.Text = "PDF"
        pleasewaitform.Refresh()
        WaitShadow.Refresh()
        Me.Refresh()

        ' Unlike the Excel path, the PDF export runs on the UI thread, so the wait form stays up
        ' until it returns.
        Export_Stock_Statement_Direct("pdf")

        WaitShadow.Close()
        pleasewaitform.Close()
        Me.Enabled = True
        DGV.Focus()
    End Sub

    Private Sub txtUpToDate_Enter(sender As Object, e As EventArgs) Handles txtUpToDate.Enter
        sender.BackColor = Color.DarkGreen
        sender.ForeColor = Color.White
    End Sub

    Private Sub txtUpToDate_Leave(sender As Object, e As EventArgs) Handles txtUpToDate.Leave
        ' On an invalid date, focus is sent back to the box, but the colours are still reset
        ' below.
        If IsDate(txtUpToDate.Text) = False Then
            MsgBox("PLEASE FEED A VALID DATE")
            txtUpToDate.Focus()
        End If
        sender.BackColor = Color.SandyBrown
        sender.ForeColor = Color.Black
    End Sub

    Private Sub calUpToDate_ValueChanged(sender As Object, e As EventArgs) Handles calUpToDate.ValueChanged
        ' A calendar pick is written in dd-MM-yyyy, the same format the other date boxes use.
        txtUpToDate.Text = Format(calUpToDate.Value, "dd-MM-yyyy")
        txtUpToDate.Focus()
    End Sub

    Private Sub txtUpToDate_KeyDown(sender As Object, e As KeyEventArgs) Handles txtUpToDate.KeyDown
        ' Enter does nothing unless the text parses as a date; Escape closes the up-to panel
        ' without updating.
        If e.KeyCode = Keys.Enter AndAlso IsDate(txtUpToDate.Text) Then
            Update_StockUpToDate()
        End If
        If e.KeyCode = Keys.Escape Then
            panelUpTo.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        End If
    End Sub

    Private Sub Update_StockUpToDate()
        ' txtDateTo is set to the up-to date so that the displayed period matches the recomputed
        ' balances.
        txtDateTo.Text = txtUpToDate.Text
        panelUpTo.Visible = False
        panelShadow.Visible = False
        panelProgress.Visible = True
        panelProgress.Focus()
        Shadow("progress")
        lblUpToHed.Text = "UPDATING STOCK UPTO " & txtUpToDate.Text
        ' The group-wise routine runs only when the setting is "Y" and the form is at the group
        ' level; both conditions are evaluated because And does not short-circuit.
        If Setting.GroupWiseStockStatus = "Y" And meAt = "group" Then
            update_StockUpTo_GroupWise()
        Else
            update_StockUpTo()
        End If
        lblPeriod.Text = "UpTo  : " & txtUpToDate.Text
        panelProgress.Visible = False
        panelShadow.Visible = False
        DGV.Enabled = True
        DGV.Focus()

    End Sub

    Private Sub update_StockUpTo()
        Dim cn As New OleDbConnection
        Dim cmd As OleDbCommand
        cn.ConnectionString = connectionString
        cn.Open()
        Dim sql As String = String.Empty
        Dim da As OleDbDataAdapter
        Dim ds As DataSet
        Try
            ' Comparing a String with Nothing also treats an empty string as Nothing, so
            ' store-specific labels appear only for a non-empty store other than "Z".
            If myStore <> Nothing AndAlso myStore <> "Z" Then
                lblTotalSale.Visible = False
                lblTotalPurchase.Visible = False
                lblStore.Text = "Store : " & myStoreName
            End If
            ' Every row is reset to its opening quantity before movements are added, so running
            ' the update twice does not double-count.
            For Each r As DataRow In dt.Rows
                r("debit") = 0
                r("credit") = 0
                r("bal") = r("op")
            Next
            ' Value is later set to the zero-based row index, so it reaches at most Maximum - 1.
            ProgressBar.Maximum = dt.Rows.Count
            lblTot.Text = "Total" & vbCrLf & dt.Rows.Count
            lblPer.Text = "0 %"
            Me.Refresh()

            ' Batch-wise lists (myLoadList ending in "batch") aggregate per code and batch; other
            ' lists aggregate per code only.
            If Microsoft.VisualBasic.Right(myLoadList, 5) = "batch" Then
                If InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" Then
                    ' For opticals with power enabled, the batch key is sph/cyl/axis/addd joined
                    ' with '/', which is later matched against the row's power column.
                    sql = "select sum(qty) as qty,sum(free) as free,code,sph+'/'+cyl+'/'+axis+'/'+addd as batch," _
                        & "flag from dis where flg<>'X' AND flg<>'V' and flg<>'W' and flg<>'Q' "
                Else
                    sql = "select sum(qty) as qty,sum(free) as free,code,batch,flag from dis where flg<>'X' AND flg<>'V' and flg<>'W' and flg<>'Q' "
                End If

                ' The date test is inclusive, so movements dated on the up-to day are counted.
                sql = sql & " and mfritem<>'DELETE' and mfritem<>'CANCEL' and date<=? "
                If (myStore IsNot Nothing AndAlso myStore.Length > 0 And myStore <> "Z") Then
                    sql = sql & " and godwon=? "
                End If
                If InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" Then
                    sql = sql & " group by code,sph,cyl,axis,addd,flag "
                Else
                    sql = sql & " group by code,batch,flag "
                End If


                cmd = New OleDbCommand
                cmd.Connection = cn
                cmd.CommandText = sql
                ' OleDb binds parameters by position, so the date must be added before the store
                ' to match the order of the ? placeholders.
                cmd.Parameters.AddWithValue("@dt", Convert.ToDateTime(txtUpToDate.Text))
                If (myStore IsNot Nothing AndAlso myStore.Length > 0 And myStore <> "Z") Then
                    cmd.Parameters.AddWithValue("@godwon", myStore)
                End If
                da = New OleDbDataAdapter(cmd)
                ds = New DataSet
                da.Fill(ds, "dis")
                For i As Integer = 0 To dt.Rows.Count - 1
                    Dim row As DataRow = dt.Rows(i)
                    Dim myBatch As String = String.Empty
                    Try
                        If Microsoft.VisualBasic.Right(myLoadList, 5) = "batch" Then
                            If InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" Then
                                myBatch = CStr(row!power)
                            Else
                                myBatch = CStr(row!batchno)
                            End If
                        End If
                        ' The fetched rows are grouped again by flag, batch and code, then
                        ' narrowed to this row's code and batch; a row with no matches keeps debit
                        ' and credit at zero and bal at op.
                        Dim a = From p In ds.Tables("dis")
                                Group By flag = p.Field(Of String)("flag"), batch = p.Field(Of String)("batch"), code = p.Field(Of Double)("code") Into g = Group
                                Where code = row!code AndAlso batch = myBatch
                                Select flag, batch, code, qty = g.Sum(Function(p) p.Field(Of Double)("qty")), free = g.Sum(Function(p) p.Field(Of Double)("free"))

                        For Each item In a
                            ' Flag "9" counts as outward and other flags as inward, with free
                            ' added to qty. For example, op 10 with flag 9 qty 3 free 1 gives
                            ' debit 4 and bal 6, and a further flag qty 5 gives credit 5 and bal
                            ' 11.
                            If item.flag = "9" Then
                                row.Item("debit") = Val(row!debit) + (item.qty + item.free)
                                row.Item("bal") = Val(row!bal) - (item.qty + item.free)
                            Else
                                row.Item("credit") = Val(row!credit) + (item.qty + item.free)
                                row.Item("bal") = Val(row!bal) + (item.qty + item.free)
                            End If
                        Next
                    Catch ex As Exception
                        ' A failure on one row shows its name and moves on to the next row.
                        MsgBox("Some problem found " & row!billname)
                    End Try
                    ProgressBar.Value = i
                    lblCur.Text = "Current" & vbCrLf & (i + 1)
                    ' Percent is computed from the one-based position, e.g. i = 49 of 200 rows
                    ' shows 25 %.
                    lblPer.Text = Format(((i + 1) / dt.Rows.Count * 100), 0) & " %"
                    lblCur.Refresh()
                    lblPer.Refresh()
                    lblTotalQty.Refresh()
                Next
                Update_DGV()
            Else
                ' Without batches, rows are grouped by code, flag and flg, so one code can have
                ' several rows per flag, and all of them are summed below.
                sql = "select sum(qty) as qty,sum(free) as free,code,flag,flg from dis where flg<>'X' AND flg<>'V'  and flg<>'W' and flg<>'Q' and mfritem<>'DELETE' and mfritem<>'CANCEL' and date<=? "
                If (myStore IsNot Nothing AndAlso myStore.Length > 0 And myStore <> "Z") Then
                    sql = sql & " and godwon=? "
                End If
                sql = sql & " group by code,flag,flg ORDER by code,flag "

                cmd = New OleDbCommand
                cmd.Connection = cn
                cmd.CommandText = sql
                cmd.Parameters.AddWithValue("@dt", Convert.ToDateTime(txtUpToDate.Text))
                If (myStore IsNot Nothing AndAlso myStore.Length > 0 And myStore <> "Z") Then
                    cmd.Parameters.AddWithValue("@godwon", myStore)
                End If
                da = New OleDbDataAdapter(cmd)
                ds = New DataSet
                da.Fill(ds, "dis")
                For i As Integer = 0 To dt.Rows.Count - 1
                    Dim row As DataRow = dt.Rows(i)
                    Try
                        Dim sql11 As String = String.Empty
                        ' The Select filter compares code as a raw literal taken from the row,
                        ' e.g. "code=105".
                        sql11 = "code=" & row!code & "  "
                        For Each itms As DataRow In ds.Tables("dis").Select(sql11)
                            ' The same sign rule as the batch path applies: flag "9" reduces bal
                            ' and any other flag increases it.
                            If itms!flag = "9" Then
                                row.Item("debit") = Val(row!debit) + (itms!qty + itms!free)
                                row.Item("bal") = Val(row!bal) - (itms!qty + itms!free)
                            Else
                                row.Item("credit") = Val(row!credit) + (itms!qty + itms!free)
                                row.Item("bal") = Val(row!bal) + (itms!qty + itms!free)
                            End If
                        Next
                    Catch ex As Exception
                        MsgBox("Some problem found " & row!billname)
                    End Try
                    ProgressBar.Value = i
                    lblCur.Text = "Current" & vbCrLf & (i + 1)
                    lblPer.Text = Format(((i + 1) / dt.Rows.Count * 100), 0) & " %"
                    lblCur.Refresh()
                    lblPer.Refresh()
                    lblTotalQty.Refresh()
                Next
                Update_DGV()
            End If
        Catch ex As Exception
            ' A failure outside the per-row handlers skips Update_DGV, although dt may already be
            ' reset to opening values; the connection is still closed below.
            MsgBox("Some Errors Found in Stock Updating Process" & vbCrLf & "Please Contact Software Provider")
        End Try
        cn.Close()
    End Sub

End Class
