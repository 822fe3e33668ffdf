Imports System.Data.OleDb

Partial Module DataTransferAll
    ''' <summary>
    ''' Turns each sale voucher in the Access file into a saved sale invoice, reusing one hidden
    ''' transaction form for every voucher.
    ''' </summary>
    Public Async Sub PETRO1vs_Import_Sale()
        Dim myvchid As String = String.Empty, mystrsql As String = String.Empty, mygstin As String = String.Empty, myitemcodes As String = String.Empty
        IndexUpdateForm.panelIndex.Visible = True
        IndexUpdateForm.Refresh()
        IndexUpdateForm.lblTop.TextAlign = ContentAlignment.TopLeft
        IndexUpdateForm.lblTop.Font = New System.Drawing.Font("Courier New", 14.0!, System.Drawing.FontStyle.Regular)
        IndexUpdateForm.lblTop.Text = "Importing : SALES" & vbCrLf & "File Name : MDB" & vbCrLf & "Data From : " & pathFrom & "\" & pathFromExt

        mainform.Refresh()

        IndexUpdateForm.lblCentre.Text = "0 %"

        IndexUpdateForm.ProgressBar1.Value = 0
        IndexUpdateForm.Refresh()

        Dim strdl As String = String.Empty

        Dim SqlAccCmdm As New OleDbCommand, SqlAccCmdv As OleDbCommand
        Dim DS2 As New DataSet

        Dim SqlAccConn2 As New OleDbConnection

        SqlAccConn2.ConnectionString = "provider=microsoft.jet.OLEDB.4.0;data source=" & pathFrom & ";"
        SqlAccConn2.Open()

        SqlAccCmdm = New OleDbCommand
        SqlAccCmdm.Connection = SqlAccConn2
        ' Only vouchers of type 11 whose unit is not -1 are read, ordered by voucher number so
        ' invoices are saved in source order.
        SqlAccCmdm.CommandText = "select v.*,a.ac_name,m.vech_name from (VOUCHER_tran as v left join account_master as a on a.ac_idno=v.voucher_account ) left join vechile_master as m on m.vech_idno=v.voucher_vechile where v.VOUCHER_type=11 and v.voucher_unit<>-1 order by v.voucher_no"
        Dim dtm As New DataTable
        Dim dam As New OleDbDataAdapter(SqlAccCmdm)
        dam.Fill(dtm)

        SqlAccCmdv = New OleDbCommand
        SqlAccCmdv.Connection = SqlAccConn2
        ' All detail rows are loaded once here and filtered per voucher below, which avoids one
        ' query per voucher.
        SqlAccCmdv.CommandText = "select v.*,i.item_name,I.ITEM_CODE,g.itmgrp_name from (voucher_detail as v left join item_master as i on i.item_idno=v.voudet_item) LEFT JOIN itemGroup_Master as g on g.itmgrp_idno=i.item_groupidno order by v.voudet_voucher,v.voudet_serialno"
        Dim dtv As New DataTable
        Dim dav As New OleDbDataAdapter(SqlAccCmdv)
        dav.Fill(dtv)
        SqlAccConn2.Close()

        Dim cn1 As New OleDbConnection
        cn1.ConnectionString = connectionString
        cn1.Open()

        Dim oldTFindex As Integer = TFindex
        Try
            ' With no matching vouchers nothing is imported and no completion message is shown.
            If dtm.Rows.Count > 0 Then
                IndexUpdateForm.ProgressBar1.Maximum = dtm.Rows.Count
                IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & dtm.Rows.Count
                IndexUpdateForm.Enabled = False

                ' The form slot is claimed here and released after the loop, so TFindex must be
                ' back to its old value when the import ends.
                TFindex += 1
                mdistype(TFindex) = "S"
                disType1(TFindex) = "G"
                disType2(TFindex) = "9"
                newTranForm(TFindex) = New transactionform()
                newTranForm(TFindex).MeAsChallan = False
                newTranForm(TFindex).meAutoReSave = "yes"
                newTranForm(TFindex).MyCheckTransaction = "new"
                newTranForm(TFindex).MyTransTitle = "SALE INVOICE ENTRY"
                newTranForm(TFindex).Show()
                newTranForm(TFindex).Enabled = False

                For Each drm As DataRow In dtm.Rows
                    ' A voucher counts as already imported when a sale record with the same bill
                    ' number exists, so a rerun skips it.
                    strdl = "select vcn from mdis where vcn=? and type='S'"
                    Dim dsvchd As New DataSet

                    Dim da1 As New OleDbDataAdapter(strdl, cn1)
                    da1.SelectCommand.Parameters.AddWithValue("?", drm.Item("voucher_no") & String.Empty)
                    da1.Fill(dsvchd, "mdis")
                    If dsvchd.Tables("mdis").Rows.Count <> 0 Then
                        GoTo SkipVoucher
                    End If
                    mygstin = ""
                    CreateLedger(UCase(drm.Item("ac_name")), "", "", mygstin, "C6", "", "", "", "", "")
                    ' CreateLedger leaves the account code in Lid, so it is copied before any
                    ' later call can change it.
                    Dim PartyCode As String = Lid
                    newTranForm(TFindex).myBaseLoad()
                    newTranForm(TFindex).MyVoucherNo = GetVoucherNo()
                    newTranForm(TFindex).checkbillno = "change"
                    newTranForm(TFindex).MyTransNo = drm.Item("voucher_no") & String.Empty
                    newTranForm(TFindex).txtBillNo.Text = newTranForm(TFindex).MyTransNo
                    newTranForm(TFindex).txtBillDate.Text = Format(Convert.ToDateTime(drm.Item("voucher_date")), "dd-MM-yyyy")
                    ' Account 5001 marks a cash sale; every other account is booked on credit.
                    If drm.Item("voucher_account") = 5001 Then
                        newTranForm(TFindex).txtStatus.Text = "CASH"
                    Else
                        newTranForm(TFindex).txtStatus.Text = "CREDIT"
                    End If
                    ' A vehicle id of -1 means no master entry, so the typed vehicle number is
                    ' used instead of the joined name.
                    If drm.Item("voucher_vechile") = -1 Then
                        newTranForm(TFindex).txtGeneral1.Text = drm.Item("voucher_vechileno")
                    Else
                        newTranForm(TFindex).txtGeneral1.Text = drm.Item("vech_name")
                    End If
                    newTranForm(TFindex).MyPartyCode = PartyCode
                    newTranForm(TFindex).Get_LedgerDetail(PartyCode)
                    newTranForm(TFindex).MyParty_LoadInTransaction()

                    newTranForm(TFindex).Refresh()
                    newTranForm(TFindex).DGV.Enabled = True
                    newTranForm(TFindex).DGV.Rows.Add(1)
                    newTranForm(TFindex).DGV.CurrentCell = newTranForm(TFindex).DGV.Rows(0).Cells(newTranForm(TFindex).myDgvCurrentCellName)
                    newTranForm(TFindex).DGV.Focus()
                    newTranForm(TFindex).RowIndex = 0

                    ' Only detail rows with serial number above 1 become invoice lines.
                    For Each drv As DataRow In dtv.Select("voudet_voucher=" & drm.Item("voucher_idno") & " AND voudet_serialno>1 ")
                        ' CreateItem sets itmCode, gcode and itmCode_Name, which the next lines
                        ' read.
                        CreateItem(UCase(drv.Item("Item_name")), drv.Item("item_code"), 0, 0, 0, "E", 0, drv.Item("itmgrp_name"), "")

                        newTranForm(TFindex).MyItemCode = itmCode
                        newTranForm(TFindex).MyItemGroup = gcode
                        newTranForm(TFindex).MyItemCat = ""
                        newTranForm(TFindex).txtItemCode.Text = itmCode_Name

                        newTranForm(TFindex).getCodeItemDetail(0)
                        newTranForm(TFindex).update_itemdetail(False)
                        newTranForm(TFindex).txtItemQty.Text = drv.Item("voudet_ItemQuantity")
                        newTranForm(TFindex).txtItemRate.Text = drv.Item("voudet_ItemRate")
                        newTranForm(TFindex).txtItemAmount.Text = drv.Item("voudet_Amount")
                        newTranForm(TFindex).amountEnter = True
                        newTranForm(TFindex).SaveItemInDis(False)
                        newTranForm(TFindex).Refresh()
                        newTranForm(TFindex).RowIndex += 1
                    Next

                    ' The save is awaited so the shared form is not reloaded for the next voucher
                    ' while this one is still saving.
                    Await newTranForm(TFindex).btnSaveBill_Click(newTranForm(TFindex).btnSaveBill, New EventArgs())
SkipVoucher:
                Next

                newTranForm(TFindex).Close()
                TFindex -= 1

                pleasewaitform.Close()
                WaitShadow.Close()
                MessageBox.Show("The import is complete!")
            End If
        Catch ex As Exception
            ReleaseTranForm(oldTFindex)
            MsgBox(ex.ToString)
            MessageBox.Show("Import Failed, Please Select a Valid file")
        End Try
        cn1.Close()
    End Sub

    ''' <summary>
    ''' After a failed import, closes the bill form that the import opened above startIndex (its
    ''' TFindex when it began) and gives the slot back. An import that failed before opening one, or
    ''' after closing it, leaves TFindex as it is.
    ''' </summary>
    Sub ReleaseTranForm(ByVal startIndex As Integer)
        If TFindex > startIndex Then
            If newTranForm(TFindex) IsNot Nothing AndAlso Not newTranForm(TFindex).IsDisposed Then newTranForm(TFindex).Close()
            TFindex = startIndex
        End If
    End Sub


End Module
