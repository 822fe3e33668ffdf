' Fills the item-entry fields of a transaction form and looks up stock batches and ledger ids
' through OleDb queries on connectionString. update_detail_newBatch copies the selected item's
' values into the text boxes. It formats the rate with the decimals set for the current document
' type, then picks the next field to focus. getBatchAvailable queries probat for the batch
' matching the typed batch number, optical power or timber size, and sets MyBatch to "old" or
' "new". update_detail_newBatch reads MyBatch to choose focus. Get_Ledgercode maps a ledger's
' scode to its id.
Imports System.Data.OleDb

Partial Friend Class transactionform
    Inherits System.Windows.Forms.Form

    Public Sub update_detail_newBatch()
        ' The rate is overwritten only when it is zero or blank, or when the typed name differs
        ' from the selected item, so a rate typed by hand for the same item is kept.
        If Val(txtItemRate.Text) = 0 Or Trim(txtItemName.Text) <> Trim(myItemName) Then
            ' The document type letter chooses the decimal setting. With DecimalSales = 2 the
            ' format is "0.00", so a rate of 12.5 shows as "12.50". Letters not listed leave the
            ' rate unchanged.
            If mdistype(TFindex) = "S" Then
                txtItemRate.Text = Format(MyItemSrate, "0." & New String("0", Setting.DecimalSales))
            ElseIf mdistype(TFindex) = "P" Then
                txtItemRate.Text = Format(MyItemSrate, "0." & New String("0", Setting.DecimalPurchase))
            ElseIf mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L" Or mdistype(TFindex) = "V" Then
                txtItemRate.Text = Format(MyItemSrate, "0." & New String("0", Setting.DecimalIssues))
            ElseIf mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D" Or mdistype(TFindex) = "X" Then
                txtItemRate.Text = Format(MyItemSrate, "0." & New String("0", Setting.DecimalReceives))
            End If
        End If

        txtItemCode.Text = Trim(myItemCodeName)
        txtItemName.Text = Trim(myItemName)
        txtItemPacking.Text = Trim(MyItem.Packing & String.Empty)
        txtItemBatch.Text = Trim(myItemBatch)
        txtItemMrp.Text = Format(MyItemMrp, "0.00")

        ' For a new batch, when batch entry is asked, focus goes to the field that defines the
        ' batch: optical power, timber width or batch text. Otherwise it goes straight to
        ' quantity.
        If Trim(Setting.Askbatch) = "Y" And MyBatch = "new" Then
            If InStr(comptype, "OPTICALS") > 0 Then
                txtSph.Focus()
            ElseIf comptype = "TIMBER MERCHANT" Then
                txtWidth.Focus()
            Else
                txtItemBatch.Focus()
            End If
        Else
            txtItemQty.Focus()
        End If

    End Sub

    Public Sub getBatchAvailable()


        Dim mystfrom As String = String.Empty

        If myStoreFrom = Nothing Then myStoreFrom = ""
        ' Builds the per-store stock column name. A store of "02" gives "STQ_02".
        mystfrom = "STQ_" & myStoreFrom


        Dim cnAccount As New OleDbConnection
        cnAccount.ConnectionString = CStr(connectionString)
        cnAccount.Open()


        Dim cmd As New OleDbCommand
        cmd.Connection = cnAccount
        cmd.CommandText = "select P.*, "

        ' The per-store column is used only when a store is chosen and the configured store is not
        ' "01". Otherwise the overall balance is used. myBalance adds b_d and subtracts o_d.
        If myStoreFrom <> "" And Setting.Store <> "01" Then
            cmd.CommandText = cmd.CommandText & " (P." & mystfrom & "+P.b_d-P.o_d) AS myBalance "
        Else
            cmd.CommandText = cmd.CommandText & " (P.balance+P.b_d-P.o_d) AS myBalance "
        End If

        cmd.CommandText = cmd.CommandText & " from probat AS P where code=" & MyItemCode & " "

        ' Zero-balance batches are hidden only when negative stock is not allowed, the name does
        ' not start with "$$$", and Withitemintransaction is neither "S" nor "L".
        If Mid(myItemName, 1, 3) <> "$$$" And Setting.StockNegative = "N" Then

            If Setting.Withitemintransaction <> "S" And Setting.Withitemintransaction <> "L" Then
                If myStoreFrom <> "" And Setting.Store <> "01" Then
                    cmd.CommandText = cmd.CommandText & " and (P." & mystfrom & "+P.b_d-P.o_d) <>0 "
                Else
                    cmd.CommandText = cmd.CommandText & " and (P.balance+P.b_d-P.o_d)<>0 "
                End If
            End If
        End If

        If InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" Then
            ' OleDb binds ? placeholders by position, not by name. The AddWithValue calls must
            ' therefore follow the order of the ? marks. This is also why the MRP value can reuse
            ' the "@bat" name: it binds to the last ? in the text.
            cmd.CommandText = cmd.CommandText & " AND p.sph=? AND p.cyl=? AND p.axis=? AND p.addd=?"
            cmd.Parameters.AddWithValue("@sph", txtSph.Text)
            cmd.Parameters.AddWithValue("@cyl", txtCyl.Text)
            cmd.Parameters.AddWithValue("@axis", txtAxis.Text)
            cmd.Parameters.AddWithValue("@addd", txtAdd.Text)
        ElseIf comptype = "TIMBER MERCHANT" Then
            ' Width and height go through Val, so they are inserted as numbers. Blank text becomes
            ' 0.
            cmd.CommandText = cmd.CommandText & " AND p.wtQty=" & Val(txtWidth.Text) & " AND p.htQty=" & Val(txtHeight.Text) & " "
        Else
            cmd.CommandText = cmd.CommandText & " AND p.batchno=? "
            cmd.Parameters.AddWithValue("@bat", txtItemBatch.Text)
        End If
        If Setting.SizeStockMRPwise = "Y" Then
            cmd.CommandText = cmd.CommandText & " AND p.MRP=? "
            cmd.Parameters.AddWithValue("@bat", Val(txtItemDetailMrp.Text))
        End If


        ' Only the first row is used below, so this sort order decides which batch wins when
        ' several match.
        If InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" Then
            cmd.CommandText = cmd.CommandText & " order by P.sph,P.cyl,P.axis,P.addd "
        ElseIf comptype = "TIMBER MERCHANT" Then
            cmd.CommandText = cmd.CommandText & " order by P.wtQty,P.htQty "
        Else
            cmd.CommandText = cmd.CommandText & " order by p.batchno "
        End If

        Dim da As New OleDbDataAdapter(cmd)
        Dim ds As New DataSet()
        Try
            da.Fill(ds, "probat_table")
        Finally
            cnAccount.Close()
        End Try

        ' Set Batch & Maximum Quantity for tabbing
        If ds.Tables("probat_table").Rows.Count > 0 Then
            MyBatch = "old"
            ' The batch balance caps the quantity. When an existing line is being modified, that
            ' line's quantity and free quantity are added back. For example, a balance of 10 with
            ' qty 3 and free 1 gives a maximum of 14.
            myItemMaxQty = Val(ds.Tables("probat_table").Rows(0)("myBalance").ToString) + IIf(myListModify, Val(txtItemQty.Text) + Val(txtItemQtyFree.Text), 0)

            ' Expiry, manufacture date, MRP, rate and discounts are reloaded from the batch row
            ' only while modifying a line.
            If myListModify Then
                ' The date fields are cleared first, so a missing or invalid date in the row
                ' leaves them blank rather than keeping an old value.
                txtItemExpMonth.Text = String.Empty
                txtItemMfgMonth.Text = String.Empty
                If Setting.AskExp = "Y" AndAlso Not IsDBNull(ds.Tables("probat_table").Rows(0)("exp")) _
                            AndAlso IsDate(ds.Tables("probat_table").Rows(0)("exp")) Then
                    If Setting.ExpiryInDateFormat = "Y" Then
                        ' With "Y" the full date is shown, for example "05-03-2025". Otherwise
                        ' only month and year are shown, for example "03-2025".
                        txtItemExpMonth.Text = Format(ds.Tables("probat_table").Rows(0)("exp"), "dd-MM-yyyy")
                    Else
                        txtItemExpMonth.Text = Format(ds.Tables("probat_table").Rows(0)("exp"), "MM-yyyy")
                    End If
                End If
                If Setting.AskMfd = "Y" AndAlso Not IsDBNull(ds.Tables("probat_table").Rows(0)("mfd")) _
                            AndAlso IsDate(ds.Tables("probat_table").Rows(0)("mfd")) Then
                    If Setting.MfdInDateFormat = "Y" Then
                        txtItemMfgMonth.Text = Format(ds.Tables("probat_table").Rows(0)("mfd"), "dd-MM-yyyy")
                    Else
                        txtItemMfgMonth.Text = Format(ds.Tables("probat_table").Rows(0)("mfd"), "MM-yyyy")
                    End If
                End If
                txtItemDetailMrp.Text = Format(ds.Tables("probat_table").Rows(0)("mrp"), "0.00")
                lblInfo5.Text = Format(ds.Tables("probat_table").Rows(0)("mrp"), "0.00")

                ' This uses the same guard as in update_detail_newBatch, but the rate now comes
                ' from the batch's ratea column instead of the item.
                If Val(txtItemRate.Text) = 0 Or txtItemName.Text.Trim <> Trim(myItemName) Then
                    MyItemSrate = ds.Tables("probat_table").Rows(0)("ratea").ToString

                    If mdistype(TFindex) = "S" Then
                        txtItemRate.Text = Format(MyItemSrate, "0." & New String("0", Setting.DecimalSales))
                    ElseIf mdistype(TFindex) = "P" Then
                        txtItemRate.Text = Format(MyItemSrate, "0." & New String("0", Setting.DecimalPurchase))
                    ElseIf mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L" Or mdistype(TFindex) = "V" Then
                        txtItemRate.Text = Format(MyItemSrate, "0." & New String("0", Setting.DecimalIssues))
                    ElseIf mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D" Or mdistype(TFindex) = "X" Then
                        txtItemRate.Text = Format(MyItemSrate, "0." & New String("0", Setting.DecimalReceives))
                    End If

                    ' The discounts are reset from the item's values with myDecimalDiscount
                    ' places. They are only reset when the rate was reloaded.
                    txtItemDis1.Text = Format(MyItemDisc1, "0." & New String("0", myDecimalDiscount))
                    txtItemDis2.Text = Format(MyItemDisc2, "0." & New String("0", myDecimalDiscount))

                End If

                ' Stores the values that identified the matched batch in the form-level fields for
                ' the current company type.
                If InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" Then
                    myOptiSph = Trim(txtSph.Text)
                    myOptiCyl = Trim(txtCyl.Text)
                    myOptiAxis = Trim(txtAxis.Text)
                    myOptiAdd = Trim(txtAdd.Text)
                ElseIf comptype = "TIMBER MERCHANT" Then
                    myTimberWtQty = Val(txtWidth.Text)
                    myTimberHtQty = Val(txtHeight.Text)
                    myTimberLnQty = Val(txtLength.Text)
                    myTimberPcsQty = Val(txtPcs.Text)
                Else
                    myItemBatch = Trim(txtItemBatch.Text)
                End If
            End If
        Else
            ' No matching row means a new batch. update_detail_newBatch then focuses the
            ' batch-defining field.
            MyBatch = "new"
        End If
    End Sub
    ''' <summary>
    ''' Returns the id of the first ledgername row whose scode equals lcode. When no row matches, it
    ''' returns an empty string and clears the bill-to name, code, address and outstanding fields.
    ''' </summary>
    Public Function Get_Ledgercode(ByVal lcode As String) As String

        Dim cnStock As New OleDbConnection
        cnStock.ConnectionString = CStr(connectionString)
        cnStock.Open()

        Dim myGrid = "select * from ledgername where scode=? "

        Dim cmd As New OleDbCommand
        cmd = New OleDbCommand()
        cmd.Connection = cnStock
        cmd.CommandText = myGrid
        cmd.Parameters.AddWithValue("@scode", lcode)
        Dim da As New OleDbDataAdapter(cmd)
        Dim ds As New DataSet()

        da.Fill(ds, "ledger")

        cnStock.Close()

        If ds.Tables("ledger").Rows.Count > 0 Then
            ' The id column value is converted to String for the return.
            lcode = ds.Tables("ledger").Rows(0)("id")
        Else
            txtBillToName.Text = ""
            txtBillToCode.Text = ""
            lblPartyAddress.Text = ""
            lblPartyOutStanding.Text = ""
            lcode = ""
        End If
        Return lcode
    End Function


End Class
