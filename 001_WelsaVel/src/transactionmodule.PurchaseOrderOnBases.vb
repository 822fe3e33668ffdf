' Fills the purchase order on form TFindex with a line for each item or batch whose stock is below
' its minimum or maximum level. The item data comes from items alone, or from batches (probat)
' joined to items when orders are batch-wise. Pending order quantities can be subtracted from the
' shortfall. Each qualifying row is pushed through the form's item fields and saved with
' SaveItemInDis. The list is refreshed once at the end.
Option Strict Off
Option Explicit On
Imports System.Data.OleDb
Imports CaldaTro
Partial Module transactionmodule

	Public Sub PurchaseOrder_OnBases(ByVal onBases As String, ByVal itemCodeList As String, ByVal groupCodeList As String, ByVal PendingPO As String, ByVal PendingSO As String)
        ' Any error, including a failed query or a bad item code list, ends the sub quietly with
        ' no message.
        Try

            Dim oledb1 As New OleDbConnection
            oledb1.ConnectionString = connectionString
            oledb1.Open()
            ' Stock is read from the balance column. When a source store is set and orders are
            ' store-wise, it is read from STQ_ plus that store instead, so the column must exist
            ' in items or probat.
            Dim stk As String = "balance"
            Dim oledbcmd As New OleDbCommand
            oledbcmd.Connection = oledb1

            Dim dt As New DataTable

            If Not newTranForm(TFindex).myStoreFrom Is Nothing And Setting.PurchaseOrderGodwonWise = "Y" Then
                stk = "STQ_" & newTranForm(TFindex).myStoreFrom
            End If

            If Setting.BatchInOrder = "Y" Then
                ' The order level comes from the item master when this is "M" and from the batch's
                ' mini or maxi otherwise. With "min", rows whose level is zero are dropped. With
                ' any other onBases, the maximum is used and zero levels are kept.
                If Setting.MinimumOrderFromMasterOrBatch = "M" Then
                    oledbcmd.CommandText = "select i.code,i.gcode,i.gcode2,b.batchno,b.sph,b.cyl,b.axis,b.addd,b." & stk & "," & IIf(onBases = "min", "i.[minimum]", "i.[maximum]") & " as ordr from probat as b,items as i where b.code in(" & itemCodeList & ") and i.code=b.code " & IIf(onBases = "min", " and i.[minimum]<>0 ", "") & " order by batchno,sph,cyl,axis,addd "
                Else
                    oledbcmd.CommandText = "select i.code,i.gcode,i.gcode2,b.batchno,b.sph,b.cyl,b.axis,b.addd,b." & stk & "," & IIf(onBases = "min", "b.[mini]", "b.[maxi]") & " as ordr from probat as b,items as i where b.code in(" & itemCodeList & ") and i.code=b.code " & IIf(onBases = "min", " and b.[mini]<>0 ", "") & " order by batchno,sph,cyl,axis,addd "
                End If
            Else
                oledbcmd.CommandText = "select code,gcode,gcode2," & stk & "," & IIf(onBases = "min", "[minimum]", "[maximum]") & " as ordr from items where code in(" & itemCodeList & ") " & IIf(onBases = "min", " and [minimum]<>0 ", "")
            End If
            Dim oledbadp As New OleDbDataAdapter(oledbcmd)
            oledbadp.Fill(dt)

            Dim dtstkOrder As New DataTable
            ' Pending quantities are summed per flag: X rows are pending purchase orders and V
            ' rows are pending sales orders. With both options on, both flags are fetched in one
            ' query. Only an exact "Yes" enables either option.
            If PendingPO = "Yes" Or PendingSO = "Yes" Then
                oledbcmd.Connection = oledb1
                If Setting.BatchInOrder = "Y" Then
                    oledbcmd.CommandText = "select sum(qty) as qty,flg,code,batch,sph,cyl,axis,addd from dis where code in(" & itemCodeList & ") " & IIf(PendingPO = "Yes" AndAlso PendingSO = "Yes", " and (flg='X' or flg='V') ", IIf(PendingPO = "Yes", " and flg='X' ", "") & IIf(PendingSO = "Yes", " and flg='V' ", "")) & " group by flg,code,batch,sph,cyl,axis,addd order by code,batch,sph,cyl,axis,addd "
                Else
                    oledbcmd.CommandText = "select sum(qty) as qty,flg,code from dis where code in(" & itemCodeList & ") " & IIf(PendingPO = "Yes" AndAlso PendingSO = "Yes", " and (flg='X' or flg='V') ", IIf(PendingPO = "Yes", " and flg='X' ", "") & IIf(PendingSO = "Yes", " and flg='V' ", "")) & " group by flg,code order by code "
                End If
                Dim oledbadpstk As New OleDbDataAdapter(oledbcmd)
                oledbadpstk.Fill(dtstkOrder)
            End If

            oledb1.Close()
            Dim newitemAdded As Boolean = False
            Dim stkOrder As Double = 0
            For Each dr As DataRow In dt.Rows
                stkOrder = 0
                If PendingPO = "Yes" Or PendingSO = "Yes" Then
                    If dtstkOrder.Rows.Count > 0 Then
                        If Setting.BatchInOrder = "Y" Then
                            ' Optical companies match pending rows on batch, sph, cyl, axis and
                            ' add. Other companies match on code and batch only, so pending
                            ' quantities for all lens powers of a batch are pooled.
                            If InStr(comptype, "OPTICAL") > 0 Then
                                Dim dq() As DataRow = dtstkOrder.Select("code=" & dr("code") & " and batch='" & dr("batchno") & "' and sph='" & dr("sph") & "' and cyl='" & dr("cyl") & "' and axis='" & dr("axis") & "' and addd='" & dr("addd") & "'")
                                For Each r As DataRow In dq
                                    ' Pending purchases (X) count as stock already on the way and
                                    ' reduce the need. Pending sales (V) are subtracted from
                                    ' stkOrder, so they raise the need.
                                    If r("flg") = "X" Then
                                        stkOrder += r("qty")
                                    ElseIf r("flg") = "V" Then
                                        stkOrder -= r("qty")
                                    End If
                                Next
                            Else
                                Dim dq() As DataRow = dtstkOrder.Select("code=" & dr("code") & " and batch='" & dr("batchno") & "' ")
                                For Each r As DataRow In dq
                                    If r("flg") = "X" Then
                                        stkOrder += r("qty")
                                    ElseIf r("flg") = "V" Then
                                        stkOrder -= r("qty")
                                    End If
                                Next
                            End If

                        Else
                            Dim dq() As DataRow = dtstkOrder.Select("code=" & dr("code") & " ")
                            For Each r As DataRow In dq
                                If r("flg") = "X" Then
                                    stkOrder += r("qty")
                                ElseIf r("flg") = "V" Then
                                    stkOrder -= r("qty")
                                End If
                            Next
                        End If

                    End If
                End If
                ' The shortfall is the level minus stock minus net pending, rounded to a whole
                ' number using banker's rounding. For example, a level of 50, stock of 12, X of 20
                ' and V of 5 gives 50 − 12 − 15 = 23. A shortfall of 0.5 rounds to 0 and that item
                ' is skipped.
                If Math.Round(Val(dr("ordr")) - Val(dr(stk)) - stkOrder, 0, MidpointRounding.ToEven) > 0 Then

                    newTranForm(TFindex).myItemMaxQty = 0

                    newTranForm(TFindex).MyItemCode = dr("code")
                    newTranForm(TFindex).MyItemGroup = dr("gcode")
                    newTranForm(TFindex).MyItemCat = dr("gcode2")
                    newTranForm(TFindex).MyBatch = "old"
                    If Setting.BatchInOrder = "Y" Then
                        If InStr(comptype, "OPTICAL") > 0 Then
                            newTranForm(TFindex).myItemBatch = dr("batchno") & String.Empty
                            newTranForm(TFindex).txtItemBatch.Text = dr("batchno") & String.Empty
                            newTranForm(TFindex).txtSph.Text = dr("sph") & String.Empty
                            newTranForm(TFindex).txtCyl.Text = dr("cyl") & String.Empty
                            newTranForm(TFindex).txtAxis.Text = dr("axis") & String.Empty
                            newTranForm(TFindex).txtAdd.Text = dr("addd") & String.Empty

                            newTranForm(TFindex).myOptiSph = dr("sph") & String.Empty
                            newTranForm(TFindex).myOptiCyl = dr("cyl") & String.Empty
                            newTranForm(TFindex).myOptiAxis = dr("axis") & String.Empty
                            newTranForm(TFindex).myOptiAdd = dr("addd") & String.Empty
                        Else
                            newTranForm(TFindex).txtItemBatch.Text = dr("batchno") & String.Empty
                        End If
                    End If

                    ' The item detail is loaded before the quantity boxes are filled. Ordered
                    ' quantity gets the shortfall, while the other quantity box and free quantity
                    ' are zero. SaveItemInDis then stores the line, and RowIndex moves on for the
                    ' next one.
                    newTranForm(TFindex).getItemDetail(dr("code"))
                    newTranForm(TFindex).update_itemdetail(False)

                    newTranForm(TFindex).txtItemQty1.Text = 0
                    newTranForm(TFindex).txtItemQty.Text = Math.Round(Val(dr("ordr")) - Val(dr(stk)) - stkOrder, 0, MidpointRounding.ToEven)
                    newTranForm(TFindex).txtItemQtyFree.Text = 0

                    newTranForm(TFindex).SaveItemInDis(False)
                    newTranForm(TFindex).RowIndex += 1
                    newitemAdded = True

                End If
            Next
            ' The list is redrawn once after all rows, and only when at least one line was added.
            If newitemAdded Then
                newTranForm(TFindex).list1_refresh("ALL")

            End If
        Catch ex As Exception

        End Try
    End Sub

End Module
