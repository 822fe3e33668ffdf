' Edits the selected stock row's rates in the probat table, filters the grid by optical lens
' values, sends chosen quantities into the open transaction form, and builds a printable summary
' of the grid. updateRateList writes the rate text boxes to the database and then copies the same
' values into the grid through Modify_rates_InDGV. Save_in_Start wraps Save_In_Transaction in a
' wait window and hands control back to newTranForm(TFindex) afterwards. The lens text boxes
' rebuild the shared filt string and refill the grid on every keystroke. Much of the work rests on
' form-level state: myItemCode, comptype, TFindex, sn and filt.
Imports System.Data.OleDb
Partial Friend Class Batchform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Hides the rate panels and then updates one probat row. The row is found by item code plus
    ''' either the four lens values or the batch number, depending on comptype. Any rate box that
    ''' does not parse as a number is saved as 0 through Val.
    ''' </summary>
    Public Sub updateRateList()
        panelRates.Visible = False
        panelShadow.Visible = False
        Using mcon As OleDbConnection = New OleDbConnection

        mcon.ConnectionString = connectionString
        mcon.Open()
        Dim cmd As OleDbCommand = New OleDbCommand
        cmd.Connection = mcon
        ' OleDb binds ? placeholders by position, not by name, so the AddWithValue calls must stay
        ' in the same order as the placeholders; the "@" names are only labels.
        cmd.CommandText = "Update probat Set ratea=?,rateb=?,ratec=?,rated=?,ratee=?,ratef=?,rateg=?,rateh=?,ratei=?,mrp=?,prate=?,lprate=? WHERE code=? "
        ' The extra key columns added here must match the branch at the parameter step below,
        ' which tests the same condition, or the placeholder count will differ from the parameter
        ' count.
        If InStr(comptype, "OPTICALS") > 0 Then cmd.CommandText = cmd.CommandText & " AND sph=? and cyl=? and axis=? and addd=? " Else cmd.CommandText = cmd.CommandText & " and batchno=? "
        cmd.Parameters.AddWithValue("@ratea", Val(txtArate.Text))
        cmd.Parameters.AddWithValue("@rateb", Val(txtBrate.Text))
        cmd.Parameters.AddWithValue("@ratec", Val(txtCrate.Text))
        cmd.Parameters.AddWithValue("@rated", Val(txtDrate.Text))
        cmd.Parameters.AddWithValue("@ratee", Val(txtErate.Text))
        cmd.Parameters.AddWithValue("@ratef", Val(txtFrate.Text))
        cmd.Parameters.AddWithValue("@rateg", Val(txtGrate.Text))
        cmd.Parameters.AddWithValue("@rateh", Val(txtHrate.Text))
        cmd.Parameters.AddWithValue("@ratei", Val(txtIrate.Text))
        cmd.Parameters.AddWithValue("@mrp", Val(txtMRP.Text))
        cmd.Parameters.AddWithValue("@prate", Val(txtPurRate.Text))
        cmd.Parameters.AddWithValue("@lprate", Val(txtCost.Text))
        cmd.Parameters.AddWithValue("@code", myItemCode)
        If InStr(comptype, "OPTICALS") > 0 Then
            ' The key values come from the grid's current row, so a row must be selected before
            ' this method runs.
            cmd.Parameters.AddWithValue("@sph", DGV.Item("sph", DGV.CurrentRow.Index).Value)
            cmd.Parameters.AddWithValue("@cyl", DGV.Item("cyl", DGV.CurrentRow.Index).Value)
            cmd.Parameters.AddWithValue("@axis", DGV.Item("axis", DGV.CurrentRow.Index).Value)
            cmd.Parameters.AddWithValue("@addd", DGV.Item("addd", DGV.CurrentRow.Index).Value)
        Else
            cmd.Parameters.AddWithValue("@batchno", DGV.Item("batchno", DGV.CurrentRow.Index).Value)
        End If
        cmd.ExecuteNonQuery()
        mcon.Close()
        End Using
        ' Called after the connection is released so the grid shows the new rates without being
        ' reloaded from the database.
        Modify_rates_InDGV()
    End Sub
    ''' <summary>
    ''' Disables this form and shows the wait window with its shadow. It runs the transfer, then
    ''' re-enables the transaction form, refreshes its list and gives its grid focus before closing
    ''' this form and both wait windows.
    ''' </summary>
    Private Sub Save_in_Start()

        Me.Enabled = False
        pleasewaitform.lblMsg1.Text = "Loading Qty In"
        pleasewaitform.lblMsg2.Text = "Transaction"
        WaitShadow.Close()
        ' The shadow is closed and shown again, then aligned to the wait form so it sits behind
        ' it.
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.Refresh()
        Save_In_Transaction()
        newTranForm(TFindex).Enabled = True
        newTranForm(TFindex).list1_refresh("ALL")
        newTranForm(TFindex).DGV.Focus()
        Me.Close()
        pleasewaitform.Close()
        WaitShadow.Close()

    End Sub
    Public Sub Save_In_Transaction()
        Dim boxNo As String = String.Empty
        ' Asks for a box number only for display types B, Q, O and L, or for S when box numbers
        ' are switched on in the settings. Any other type leaves it empty.
        If (Setting.ItemBoxNo = "Y" And mdistype(TFindex) = "S") Or mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L" Then
            boxNo = InputBox("Item Packed in Box No?", "Waves", boxNo)
            ' Normalises a Nothing reply to an empty string, so later code always gets a string.
            If boxNo Is Nothing Then boxNo = String.Empty
        End If
        For i As Integer = 0 To DGV.Rows.Count - 1
            ' Appending String.Empty turns a null cell into "" so Val returns 0. Rows with no
            ' positive sale quantity are skipped.
            If Val(DGV.Rows(i).Cells("saleQty").Value & String.Empty) > 0 Then
                ' The allowed quantity is the available stock plus, when an existing line is being
                ' modified, that line's quantity and free quantity, since those units return to
                ' stock. Example: avStock 10 with 3 plus 1 free already on the line gives 14.
                newTranForm(TFindex).myItemMaxQty = Val(DGV.Item("avStock", i).Value) + IIf(newTranForm(TFindex).myListModify, Val(newTranForm(TFindex).txtItemQty.Text) + Val(newTranForm(TFindex).txtItemQtyFree.Text), 0)
                newTranForm(TFindex).MyItemCode = myItemCode
                If InStr(comptype, "OPTICAL") > 0 Then
                    newTranForm(TFindex).myItemBatch = DGV.Item("batchno", i).Value
                    newTranForm(TFindex).myOptiSph = DGV.Item("sph", i).Value
                    newTranForm(TFindex).myOptiCyl = DGV.Item("cyl", i).Value
                    newTranForm(TFindex).myOptiAxis = DGV.Item("axis", i).Value
                    newTranForm(TFindex).myOptiAdd = DGV.Item("addd", i).Value
                Else
                    newTranForm(TFindex).myItemBatch = DGV.Item("batchno", i).Value
                End If
                newTranForm(TFindex).MyBatch = "old"
                newTranForm(TFindex).MyItemBoxNo = boxNo
                ' Item details are loaded and applied first, then the quantity boxes are set, and
                ' then SaveItemInDis stores the line.
                newTranForm(TFindex).getItemDetail(myItemCode)
                newTranForm(TFindex).update_itemdetail(False)
                ' With multi-unit billing the quantity goes into the second unit box and the first
                ' is zeroed. Otherwise it is the reverse.
                If Setting.MultiUnitBill = "Y" Then
                    newTranForm(TFindex).txtItemQty1.Text = Val(DGV.Rows(i).Cells("saleQty").Value & String.Empty)
                    newTranForm(TFindex).txtItemQty.Text = 0
                Else
                    newTranForm(TFindex).txtItemQty.Text = Val(DGV.Rows(i).Cells("saleQty").Value & String.Empty)
                    newTranForm(TFindex).txtItemQty1.Text = 0
                End If
                newTranForm(TFindex).txtItemQtyFree.Text = 0
                newTranForm(TFindex).SaveItemInDis(True)
                ' Moves the transaction form to its next row so the next selected batch does not
                ' overwrite this line.
                newTranForm(TFindex).RowIndex += 1
            End If
        Next
    End Sub
    ''' <summary>
    ''' Writes to grid row sn using the same Val conversions as updateRateList, so the grid matches
    ''' what was saved. It then re-enables the grid and gives it focus.
    ''' </summary>
    Private Sub Modify_rates_InDGV()
        DGV.Item("mrp", sn).Value = Val(txtMRP.Text)
        DGV.Item("prate", sn).Value = Val(txtPurRate.Text)
        DGV.Item("lprate", sn).Value = Val(txtCost.Text)
        DGV.Item("ratea", sn).Value = Val(txtArate.Text)
        DGV.Item("rateb", sn).Value = Val(txtBrate.Text)
        DGV.Item("ratec", sn).Value = Val(txtCrate.Text)
        DGV.Item("rated", sn).Value = Val(txtDrate.Text)
        DGV.Item("ratee", sn).Value = Val(txtErate.Text)
        DGV.Item("ratef", sn).Value = Val(txtFrate.Text)
        DGV.Item("rateg", sn).Value = Val(txtGrate.Text)
        DGV.Item("rateh", sn).Value = Val(txtHrate.Text)
        DGV.Item("ratei", sn).Value = Val(txtIrate.Text)
        DGV.Enabled = True
        DGV.Focus()
    End Sub

    ''' <summary>
    ''' Down arrow moves focus into the grid and sends a Down key to it. Every key is also passed to
    ''' DGV_KeyDown, so the grid's key handling works from the lens boxes.
    ''' </summary>
    Private Sub txtSph_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSph.KeyDown, txtCyl.KeyDown, txtAxis.KeyDown, txtAdd.KeyDown
        If e.KeyCode = Keys.Down Then
            DGV.Focus()
            SendKeys.Send("{Down}")
        End If
        DGV_KeyDown(DGV, e)
    End Sub

    Private Sub txtSph_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtSph.KeyPress, txtCyl.KeyPress, txtAxis.KeyPress, txtAdd.KeyPress
    End Sub
    Private Sub SerchOptical()

    End Sub
    ''' <summary>
    ''' Builds filt from each non-empty lens box and joins the conditions with "and". A value
    ''' matches if its start equals the typed text or if it equals the typed number formatted to two
    ''' decimals. Example: typing -1 in sph gives substring(sph,1,2)='-1' OR sph='-1.00'. Single
    ''' quotes are doubled before being placed inside the literals.
    ''' </summary>
    Private Sub txtSph_TextChanged(sender As Object, e As EventArgs) Handles txtSph.TextChanged, txtCyl.TextChanged, txtAxis.TextChanged, txtAdd.TextChanged
        Dim splen, cyllen, axislen, addlen As Integer

        splen = Len(txtSph.Text)
        cyllen = Len(txtCyl.Text)
        axislen = Len(txtAxis.Text)
        addlen = Len(txtAdd.Text)

        filt = String.Empty
        If txtSph.Text.Trim.Length > 0 Then
            filt = "(substring(sph,1," & splen & ")='" & txtSph.Text.Replace("'", "''") & "' OR sph='" & Format(Val(txtSph.Text), "0.00") & "') "
        End If
        If txtCyl.Text.Trim.Length > 0 Then
            If filt.Length > 0 Then
                filt &= " and (substring(cyl,1," & cyllen & ")='" & txtCyl.Text.Replace("'", "''") & "' OR cyl='" & Format(Val(txtCyl.Text), "0.00") & "') "
            Else
                filt = " (substring(cyl,1," & cyllen & ")='" & txtCyl.Text.Replace("'", "''") & "' OR cyl='" & Format(Val(txtCyl.Text), "0.00") & "') "
            End If
        End If

        If txtAxis.Text.Trim.Length > 0 Then
            If filt.Length > 0 Then
                filt &= " and (substring(axis,1," & axislen & ")='" & txtAxis.Text.Replace("'", "''") & "' OR axis='" & Format(Val(txtAxis.Text), "0.00") & "') "
            Else
                filt = " (substring(axis,1," & axislen & ")='" & txtAxis.Text.Replace("'", "''") & "' OR axis='" & Format(Val(txtAxis.Text), "0.00") & "') "
            End If
        End If
        If txtAdd.Text.Trim.Length > 0 Then
            If filt.Length > 0 Then
                filt &= " and (substring(addd,1," & addlen & ")='" & txtAdd.Text.Replace("'", "''") & "' OR addd='" & Format(Val(txtAdd.Text), "0.00") & "') "
            Else
                filt = " (substring(addd,1," & addlen & ")='" & txtAdd.Text.Replace("'", "''") & "' OR addd='" & Format(Val(txtAdd.Text), "0.00") & "') "
            End If
        End If

        ' Refills the grid with the new filt after every change; an empty filt comes from all
        ' boxes being blank.
        FillDGV()
    End Sub

    ''' <summary>
    ''' Copies the grid's visible columns into repDt, with a 1-based sno first. Each column's pixel
    ''' width is stored in MaxLength, and the print preview is set up at 45 rows per page.
    ''' </summary>
    Public Sub Report_Summary(pp As String)
        Dim p As New Printing.PrintDocument
        Dim printerName As String = String.Empty

        AddHandler p.PrintPage, AddressOf report_SummaryPrint
        rowPerPage = 45
        repDt = New DataTable
        repDt.Columns.Add("sno")
        For Each c As DataGridViewColumn In DGV.Columns
            If c.Visible = True Then
                repDt.Columns.Add(c.Name)
                repDt.Columns(c.Name).MaxLength = c.Width
            End If
        Next
        For Each r As DataGridViewRow In DGV.Rows
            repDt.Rows.Add()
            repDt.Rows(repDt.Rows.Count - 1).Item("sno") = r.Index + 1
            For Each C As DataGridViewColumn In DGV.Columns
                If C.Visible = True Then
                    repDt.Rows(repDt.Rows.Count - 1).Item(C.Name) = r.Cells(C.Name).Value
                End If
            Next
        Next
        ' If the assignment rounds 100/45 down to 2, then 2*45 = 90 is less than 100 and the next
        ' line adds a page, giving 3.
        totalPage = repDt.Rows.Count / rowPerPage
        If totalPage * rowPerPage < repDt.Rows.Count Then totalPage = totalPage + 1
        totCash = 0 : totCr = 0
        curRow = 1 : curPage = 1
        ' The preview opens only when there are rows. It is given this form and txtDateFrom so
        ' focus can return there. With no rows, a message is shown and the form stays enabled.
        If repDt.Rows.Count > 0 Then
            Me.Enabled = False
            PrintPriviewForm.totalPage = totalPage
            PrintPriviewForm.Show()
            PrintPriviewForm.FromForm = Me
            PrintPriviewForm.FromFormFocus = txtDateFrom
            PrintPriviewForm.PrintPreviewControl1.Document = p
        Else
            MsgBox("No record found")
            Me.Enabled = True
            txtDateFrom.Focus()
        End If

    End Sub
End Class
