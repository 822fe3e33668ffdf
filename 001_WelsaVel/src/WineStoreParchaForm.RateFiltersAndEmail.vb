' Four rate labels work as a single-choice filter: each stores a filter key in MyItems, highlights
' itself in LawnGreen and the others in Gainsboro, then calls DGV_Columns and get_Rates. LblGroup
' opens the group list in select mode over a shadow form and disables this form while that list is
' shown. After confirmation, the email button drives a new transactionform to build and save a
' cash sale bill from this grid's rows. It then writes the new invoice number back to the parcha
' row for myVoucher. MyItems, TFindex, myVoucher and myInvoice are the state these handlers share.
Imports System.Data.OleDb
Partial Public Class WineStoreParchaForm
    Inherits System.Windows.Forms.Form

    Private Sub LblAllItems_Click(sender As Object, e As EventArgs) Handles LblAllItems.Click
        ' Clicking the filter that is already active returns at once, so columns and rates are not
        ' rebuilt for a click that changes nothing; the other three filter labels use the same
        ' guard.
        If MyItems = "all" Then Exit Sub
        LblAllItems.BackColor = Color.LawnGreen
        LblRateLessMrp.BackColor = Color.Gainsboro
        LblRateGreaterMrp.BackColor = Color.Gainsboro
        LblRateEqualMrp.BackColor = Color.Gainsboro
        MyItems = "all"
        ' MyItems is updated first, so it already holds the new filter when the columns are
        ' rebuilt and get_Rates reloads the rows.
        DGV_Columns()
        get_Rates()


    End Sub


    Private Sub LblRateLessMrp_Click(sender As Object, e As EventArgs) Handles LblRateLessMrp.Click
        If MyItems = "rate<mrp" Then Exit Sub
        LblAllItems.BackColor = Color.Gainsboro
        LblRateLessMrp.BackColor = Color.LawnGreen
        LblRateGreaterMrp.BackColor = Color.Gainsboro
        LblRateEqualMrp.BackColor = Color.Gainsboro
        MyItems = "rate<mrp"
        DGV_Columns()
        get_Rates()
    End Sub

    Private Sub LblGroup_Click(sender As Object, e As EventArgs) Handles LblGroup.Click

        ' This form stays disabled while the group list is open; the code below enables it again
        ' only when that list comes up empty.
        Me.Enabled = False

        ' Closing and then showing the shadow form resets it before the list form is aligned over
        ' it.
        ShadowForm2.Close()
        ShadowForm2.Show()
        ' loadFor and meCallFrom tell the list form which mode to open in and which form called
        ' it.
        ItemGroupListForm.loadFor = "selectgroup"
        ItemGroupListForm.meCallFrom = Me.Name
        ShadowForm2.ShadoAlign(ItemGroupListForm)
        ItemGroupListForm.DGV.Focus()

        ' With no groups to pick, the list is closed at once and input returns to this form's
        ' grid.
        If ItemGroupListForm.DGV.Rows.Count <= 0 Then
            ItemGroupListForm.Close()
            Me.Enabled = True
            Me.DGV.Focus()
        End If

    End Sub

    Private Sub LblRateGreaterMrp_Click(sender As Object, e As EventArgs) Handles LblRateGreaterMrp.Click
        If MyItems = "rate>mrp" Then Exit Sub
        LblAllItems.BackColor = Color.Gainsboro
        LblRateLessMrp.BackColor = Color.Gainsboro
        LblRateGreaterMrp.BackColor = Color.LawnGreen
        LblRateEqualMrp.BackColor = Color.Gainsboro
        MyItems = "rate>mrp"
        DGV_Columns()
        get_Rates()
    End Sub

    Private Sub LblRateEqualMrp_Click(sender As Object, e As EventArgs) Handles LblRateEqualMrp.Click
        If MyItems = "rate=mrp" Then Exit Sub
        LblAllItems.BackColor = Color.Gainsboro
        LblRateLessMrp.BackColor = Color.Gainsboro
        LblRateGreaterMrp.BackColor = Color.Gainsboro
        LblRateEqualMrp.BackColor = Color.LawnGreen
        MyItems = "rate=mrp"
        DGV_Columns()
        get_Rates()

    End Sub

    Private Async Sub btnEmail_Click(sender As Object, e As EventArgs) Handles btnEmail.Click

        ' Choosing No skips all the saving and goes straight to the lines that re-enable the form.
        reply = MsgBox("Confirm Save Bills", vbYesNo)

        If reply = vbYes Then
            Me.Enabled = False
            WaitShadow.Close()
            pleasewaitform.lblMsg1.Text = "Saving"
            WaitShadow.Show()
            WaitShadow.ShadoAlign(pleasewaitform)
            pleasewaitform.Refresh()


            ' TFindex claims a new slot in the newTranForm, mdistype and disType arrays; it is
            ' decremented once the bill form closes, so the slot can be reused.
            TFindex = TFindex + 1
            newTranForm(TFindex) = New transactionform
            ' In modify mode the earlier transaction for this voucher and invoice is deleted
            ' first, so saving again does not leave a second copy.
            If meAsNewModify = "modify" Then
                newTranForm(TFindex).deleteOldTransaction(myVoucher, myInvoice, False, False, False)
            End If

            mdistype(TFindex) = "S"

            newTranForm(TFindex).MyTransTitle = "SALE INVOICE ENTRY"
            newTranForm(TFindex).MeAsChallan = False
            newTranForm(TFindex).meAutoReSave = "yes"

            newTranForm(TFindex).MyCheckTransaction = "new"
            newTranForm(TFindex).Show()
            ' The bill form is shown but disabled, so the user cannot type into it while the code
            ' fills it in.
            newTranForm(TFindex).Enabled = False


            ' myBaseLoad runs before MyTransNo is read, and myInvoice keeps that number for the
            ' parcha update after the save.
            newTranForm(TFindex).myBaseLoad()
            newTranForm(TFindex).MyVoucherNo = myVoucher
            myInvoice = newTranForm(TFindex).MyTransNo


            ' Format with an empty format string gives the default date and time text for the date
            ' from txtDateFrom.
            newTranForm(TFindex).txtBillDate.Text = Format(Convert.ToDateTime(txtDateFrom.Text), "")
            newTranForm(TFindex).MyPartyCode = "2001"
            newTranForm(TFindex).Get_LedgerDetail("2001")
            newTranForm(TFindex).MyParty_LoadInTransaction()
            newTranForm(TFindex).txtStatus.Text = "CASH"
            newTranForm(TFindex).Refresh()

            newTranForm(TFindex).DGV.Enabled = True
            ' One row is added and made current so that entry starts at RowIndex 0.
            newTranForm(TFindex).DGV.Rows.Add(1)
            newTranForm(TFindex).DGV.CurrentCell = newTranForm(TFindex).DGV.Rows(0).Cells(newTranForm(TFindex).myDgvCurrentCellName)
            newTranForm(TFindex).DGV.Focus()
            newTranForm(TFindex).RowIndex = 0

            For Each row As DataGridViewRow In DGV.Rows
                ' Only grid rows whose sno is above 100 are billed; a row with sno 101 is used,
                ' one with 100 is skipped.
                If Val(row.Cells("sno").Value & String.Empty) > 100 Then

                    disType1(TFindex) = "G"
                    disType2(TFindex) = "9"

                    ' Each of the four quantity and rate pairs (Spq/RTpq, Spp/RTpp, Spn/RTpn,
                    ' Spm/RTpm) becomes its own bill line with batch Q, P, N or M. For example,
                    ' Spq = 2 and Spn = 3 give two lines and move RowIndex on by 2. Adding
                    ' String.Empty lets Val treat an empty cell as 0.
                    If Val(row.Cells("Spq").Value & String.Empty) > 0 Then
                        newTranForm(TFindex).MyItemCode = row.Cells("code").Value
                        newTranForm(TFindex).update_itemdetail(False)
                        newTranForm(TFindex).txtItemQty.Text = Val(row.Cells("Spq").Value & String.Empty)
                        newTranForm(TFindex).txtItemQtyFree.Text = "0.00"
                        newTranForm(TFindex).txtItemRate.Text = Val(row.Cells("RTpq").Value & String.Empty)
                        newTranForm(TFindex).txtItemBatch.Text = "Q"
                        newTranForm(TFindex).MyBatch = "old"
                        newTranForm(TFindex).SaveItemInDis(False)
                        newTranForm(TFindex).Refresh()
                        newTranForm(TFindex).RowIndex += 1
                    End If
                    If Val(row.Cells("Spp").Value & String.Empty) > 0 Then
                        newTranForm(TFindex).MyItemCode = row.Cells("code").Value
                        newTranForm(TFindex).update_itemdetail(False)
                        newTranForm(TFindex).txtItemQty.Text = Val(row.Cells("Spp").Value & String.Empty)
                        newTranForm(TFindex).txtItemQtyFree.Text = "0.00"
                        newTranForm(TFindex).txtItemRate.Text = Val(row.Cells("RTpp").Value & String.Empty)
                        newTranForm(TFindex).txtItemBatch.Text = "P"
                        newTranForm(TFindex).MyBatch = "old"
                        newTranForm(TFindex).SaveItemInDis(False)
                        newTranForm(TFindex).Refresh()
                        newTranForm(TFindex).RowIndex += 1
                    End If
                    If Val(row.Cells("Spn").Value & String.Empty) > 0 Then
                        newTranForm(TFindex).MyItemCode = row.Cells("code").Value
                        newTranForm(TFindex).update_itemdetail(False)
                        newTranForm(TFindex).txtItemQty.Text = Val(row.Cells("Spn").Value & String.Empty)
                        newTranForm(TFindex).txtItemQtyFree.Text = "0.00"
                        newTranForm(TFindex).txtItemRate.Text = Val(row.Cells("RTpn").Value & String.Empty)
                        newTranForm(TFindex).txtItemBatch.Text = "N"
                        newTranForm(TFindex).MyBatch = "old"
                        newTranForm(TFindex).SaveItemInDis(False)
                        newTranForm(TFindex).Refresh()
                        newTranForm(TFindex).RowIndex += 1
                    End If
                    If Val(row.Cells("Spm").Value & String.Empty) > 0 Then
                        newTranForm(TFindex).MyItemCode = row.Cells("code").Value
                        newTranForm(TFindex).update_itemdetail(False)
                        newTranForm(TFindex).txtItemQty.Text = Val(row.Cells("Spm").Value & String.Empty)
                        newTranForm(TFindex).txtItemQtyFree.Text = "0.00"
                        newTranForm(TFindex).txtItemRate.Text = Val(row.Cells("RTpm").Value & String.Empty)
                        ' The last pair uses batch CAN when the group name contains BEER, and M
                        ' otherwise.
                        newTranForm(TFindex).txtItemBatch.Text = IIf(InStr(row.Cells("gname").Value, "BEER") > 0, "CAN", "M")
                        newTranForm(TFindex).MyBatch = "old"
                        newTranForm(TFindex).SaveItemInDis(False)
                        newTranForm(TFindex).Refresh()
                        newTranForm(TFindex).RowIndex += 1
                    End If
                End If
            Next

            ' The save is awaited, so the bill is stored before its form is closed and parcha is
            ' updated.
            Await newTranForm(TFindex).btnSaveBill_Click(newTranForm(TFindex).btnSaveBill, New EventArgs)
            newTranForm(TFindex).Close()
            TFindex = TFindex - 1

            Dim cn = New OleDbConnection
            cn.ConnectionString = connectionString
            Dim cm As OleDbCommand
            Dim query As String

            ' OleDb binds ? placeholders by position, so the values must be added in this order:
            ' invoice first, then voucher.
            query = "update parcha set vcn=? where voucher=? "
            cm = New OleDbCommand(query, cn)


            cm.Parameters.AddWithValue("@a", myInvoice)
            cm.Parameters.AddWithValue("@b", myVoucher)


            ' Finally closes and disposes the connection and command whether or not the update
            ' succeeds.
            Try
                cn.Open()
                cm.ExecuteNonQuery()
            Finally
                cn.Close()
                cm.Dispose()
                cn.Dispose()
            End Try


            pleasewaitform.Close()
            WaitShadow.Close()

        End If
        ' Runs after both Yes and No, so the form is enabled again and focus goes to btnRate
        ' either way.
        Me.Enabled = True
        Me.btnRate.Focus()

    End Sub


End Class
