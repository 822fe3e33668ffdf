' Turns one pending source row, such as an order, challan or job line passed in as dr, into one or
' more rows appended to the dtDis table of the transaction form newTranForm(TFindex). Each new row
' copies dr's columns and is then stamped with the form's bill number, bill date, voucher number,
' the disType1 and disType2 codes for that form index, and myStoreFrom. For orders with batch
' prompting on, the probat table is queried and the ordered quantity and free quantity are spread
' across batches in supdat order. Three pieces of shared state change as rows are added: the
' myRowNo counter, the comma-joined myPendingVoucher list and the form's meLoaded flags. The
' caller must set TFindex and fill the form's bill number and date fields before calling.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports WavesControlsLib

Partial Module transactionmodule


    ''' <summary>
    ''' The passed qty and fqty are used only when icode is nonzero. The vch number is appended to
    ''' myPendingVoucher when the row is accepted.
    ''' </summary>
    Sub Load_Pending_Transaction(ByRef vch As Double, Optional ByVal tranType As String = "", Optional ByVal qty As Double = 0, Optional ByVal fqty As Double = 0, Optional ByVal icode As Double = 0, Optional ByVal batch As String = "", Optional ByVal sph As String = "", Optional ByVal cyl As String = "", Optional ByVal axis As String = "", Optional ByVal addd As String = "", Optional ByVal misc1 As Double = 0, Optional ByVal dr As DataRow = Nothing)
        ' The connection is opened on every call, even when dr is Nothing, but only the batch
        ' query below uses it.
        Dim sqlconn As New OleDbConnection
        Try
            Dim tstr As String = String.Empty
            sqlconn.ConnectionString = connectionString
            sqlconn.Open()
            Dim cmdstr As String = String.Empty

            ' With no source row, nothing is added, and only the pending-flag check at the end
            ' runs.
            If dr IsNot Nothing Then
                ' A zero icode means the quantities come from dr's qty and free columns and
                ' replace the arguments. A nonzero icode keeps the passed values, which are later
                ' written to the row explicitly.
                If icode = 0 Then
                    qty = dr("qty")
                    fqty = dr("free")
                End If


                ' Orders are the only type that can be split by batch or refused for lack of
                ' stock. Every other type takes the final Else branch.
                If tranType = "O" Then
                    ' Batch splitting happens only when batches are asked for and are not already
                    ' chosen in the order. Otherwise the single-row stock check in the ElseIf
                    ' applies.
                    If Setting.Askbatch = "Y" And Setting.BatchInOrder = "N" Then
                        ' With no source store, the batch's general balance column is used. With a
                        ' store, a per-store column named STQ_ plus myStoreFrom is used. In both
                        ' cases the available amount is that column plus b_d minus o_d.
                        If newTranForm(TFindex).myStoreFrom = Nothing Then
                            cmdstr = "select batchno,(balance+b_d-o_d) as balance from probat where code=? "
                            ' For any discount type other than P, only batches with positive
                            ' available stock are returned. Type P sees every batch for the code,
                            ' including those at zero or below.
                            If disType1(TFindex) <> "P" Then
                                cmdstr = cmdstr & " and balance+b_d-o_d>0 "
                            End If
                            ' This ordering decides which batches are drawn from first.
                            cmdstr = cmdstr & " ORDER BY supdat,batchno "
                        Else
                            cmdstr = "select batchno,(STQ_" & newTranForm(TFindex).myStoreFrom & "+b_d-o_d) as balance from probat where code=? "

                            If disType1(TFindex) <> "P" Then
                                cmdstr = cmdstr & " and STQ_" & newTranForm(TFindex).myStoreFrom & "+b_d-o_d>0 "
                            End If
                            cmdstr = cmdstr & " ORDER BY supdat,batchno "
                        End If
                        Dim da4 As New OleDbDataAdapter(cmdstr, sqlconn)
                        ' OleDb binds parameters by position, so the single question mark receives
                        ' dr("code") whatever name is given here.
                        da4.SelectCommand.Parameters.AddWithValue("code", dr("code"))
                        Dim dset19 As New DataSet
                        da4.Fill(dset19, "batch")
                        ' If no batch rows come back, no row is added and vch is not appended to
                        ' myPendingVoucher.
                        If dset19.Tables("batch").Rows.Count > 0 Then

                            For Each dr4 As DataRow In dset19.Tables("batch").Rows
                                ' A non-P type spreads paid and free quantities across batches
                                ' until both are used up. Type P puts the whole remaining quantity
                                ' on the first batch returned.
                                If disType1(TFindex) <> "P" Then
                                    ' The row is added blank and then filled through the last-row
                                    ' index, Rows.Count - 1, so no other code may add rows to
                                    ' dtDis while it is being filled.
                                    newTranForm(TFindex).dtDis.Rows.Add()


                                    ' Every dtDis column except sname is copied from dr by name.
                                    ' If dr lacks any of them, the lookup throws, and the Catch
                                    ' below shows the error while the half-filled row stays in
                                    ' dtDis.
                                    For Each col As DataColumn In newTranForm(TFindex).dtDis.Columns()
                                        If col.ColumnName <> "sname" Then
                                            If col.ColumnName = "sfrateqty" Then
                                                ' Uses the full ordered qty from dr for now. It is
                                                ' set to this batch's share once the split is
                                                ' known. Appending String.Empty
                                                ' lets Val turn a null into 0.
                                                newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)(col.ColumnName) = Val(dr("sfrate") & String.Empty) * dr("qty")
                                            Else
                                                ' The copied value for a few columns is replaced
                                                ' straight away. misc1 gets the running row number,
                                                ' misc2 the form index and misc3 the numeric user
                                                ' id.
                                                newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)(col.ColumnName) = dr(col.ColumnName)
                                                If col.ColumnName = "misc1" Then
                                                    newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)(col.ColumnName) = myRowNo
                                                ElseIf col.ColumnName = "misc2" Then
                                                    newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)(col.ColumnName) = TFindex
                                                ElseIf col.ColumnName = "misc3" Then
                                                    newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)(col.ColumnName) = Val(currentuserID)
                                                ElseIf col.ColumnName = "vcn" Then
                                                    ' The value set for vcn here is replaced by the bill
                                                    ' number further down. That is why challan below
                                                    ' reads dr("vcn") directly instead of the row's own
                                                    ' vcn.
                                                    newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)(col.ColumnName) = Val(currentuserID)
                                                End If
                                            End If
                                        End If
                                    Next
                                    ' challan and cdate keep the source document's number and
                                    ' date, because vcn and date are replaced with the new bill's.
                                    newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)("challan") = dr("vcn")
                                    newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)("cdate") = dr("date")
                                    ' Example: qty 10, fqty 2, batches with balances 6 then 8. The
                                    ' first batch takes qty 6 and free 0, leaving qty 4. The
                                    ' second batch has 8, which is not below 4 + 2, so it takes
                                    ' qty 4 and free 2 and the loop ends.
                                    If dr4("balance") < qty + fqty Then
                                        ' The batch cannot cover even the paid quantity. All its
                                        ' balance goes in as paid, none as free, and only qty is
                                        ' reduced.
                                        If dr4("balance") <= qty Then

                                            newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)("batch") = dr4("batchno")
                                            newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)("qty") = dr4("balance")
                                            newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)("free") = 0

                                            qty = qty - Val(dr4("balance"))
                                        Else
                                            ' The batch covers the paid quantity but not all the
                                            ' free. For qty 10, fqty 2 and balance 11, the row
                                            ' gets qty 10 and free 1, leaving fqty 1 and qty 0 for
                                            ' the next batch.
                                            newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)("batch") = dr4("batchno")
                                            newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)("qty") = qty
                                            newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)("free") = dr4("balance") - qty

                                            ' fqty must be reduced before qty is zeroed, because
                                            ' the amount taken as free is worked out from the
                                            ' current qty.
                                            fqty = fqty - (dr4("balance") - qty)
                                            qty = qty - qty
                                        End If
                                    Else
                                        ' The batch covers everything still owed, so both
                                        ' remaining amounts go on this row and drop to zero.
                                        newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)("batch") = dr4("batchno")
                                        newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)("qty") = qty
                                        newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)("free") = fqty
                                        qty = qty - qty
                                        fqty = fqty - fqty
                                    End If
                                    ' sfrateqty is recomputed from this row's own paid quantity,
                                    ' replacing the full-order value set in the column loop.
                                    newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)("sfrateqty") = Val(dr("sfrate") & String.Empty) * newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)("qty")
                                    newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)("vcn") = newTranForm(TFindex).txtBillNo.Text
                                    ' The bill date text is parsed with Convert.ToDateTime. Text
                                    ' that cannot be parsed throws, and the row added above is
                                    ' left partly filled.
                                    newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)("date") = Convert.ToDateTime(newTranForm(TFindex).txtBillDate.Text)
                                    newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)("voucher") = newTranForm(TFindex).MyVoucherNo
                                    newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)("flg") = disType1(TFindex)
                                    newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)("flag") = disType2(TFindex)
                                    newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)("Godwon") = newTranForm(TFindex).myStoreFrom
                                    ' myRowNo is shared and advanced once for each row added, so
                                    ' misc1 values keep counting up across calls.
                                    myRowNo = myRowNo + 1
                                    ' The loop stops once nothing remains. If the batches run out
                                    ' first, the leftover quantity gets no row.
                                    If qty + fqty = 0 Then
                                        Exit For
                                    End If
                                Else
                                    ' After the first batch sets qty and fqty to zero, every later
                                    ' batch fails this test. If qty + fqty is zero from the start,
                                    ' no row is added, but vch is still appended after the loop.
                                    If qty + fqty > 0 Then

                                        newTranForm(TFindex).dtDis.Rows.Add()


                                        For Each col As DataColumn In newTranForm(TFindex).dtDis.Columns()
                                            If col.ColumnName <> "sname" Then
                                                If col.ColumnName = "sfrateqty" Then
                                                    newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)(col.ColumnName) = Val(dr("sfrate") & String.Empty) * dr("qty")
                                                Else
                                                    newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)(col.ColumnName) = dr(col.ColumnName)
                                                    If col.ColumnName = "misc1" Then
                                                        newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)(col.ColumnName) = myRowNo
                                                    ElseIf col.ColumnName = "misc2" Then
                                                        newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)(col.ColumnName) = TFindex
                                                    ElseIf col.ColumnName = "misc3" Then
                                                        newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)(col.ColumnName) = Val(currentuserID)
                                                    ElseIf col.ColumnName = "vcn" Then
                                                        newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)(col.ColumnName) = Val(currentuserID)
                                                    End If
                                                End If
                                            End If
                                        Next
                                        newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)("challan") = dr("vcn")
                                        newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)("cdate") = dr("date")
                                        newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)("batch") = dr4("batchno")
                                        newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)("qty") = qty
                                        newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)("free") = fqty
                                        newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)("vcn") = newTranForm(TFindex).txtBillNo.Text
                                        newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)("date") = Convert.ToDateTime(newTranForm(TFindex).txtBillDate.Text)
                                        newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)("voucher") = newTranForm(TFindex).MyVoucherNo
                                        newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)("flg") = disType1(TFindex)
                                        newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)("flag") = disType2(TFindex)
                                        newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)("Godwon") = newTranForm(TFindex).myStoreFrom
                                        myRowNo = myRowNo + 1

                                        ' Zeroing both amounts is what keeps later batches from
                                        ' adding rows in the P branch.
                                        qty = qty - qty
                                        fqty = fqty - fqty
                                    End If

                                End If

                            Next
                            ' vch is appended once per call, after all batch rows, whenever at
                            ' least one batch was returned.
                            newTranForm(TFindex).myPendingVoucher = newTranForm(TFindex).myPendingVoucher & "," & vch

                        End If

                    ElseIf Setting.StockNegative = "Y" Or disType2(TFindex) = "5" Or (Setting.StockNegative = "N" And dr("balance") > 0 And (disType1(TFindex) = "G" Or disType1(TFindex) = "B" Or disType1(TFindex) = "Q" Or disType1(TFindex) = "O" Or disType1(TFindex) = "L")) Then


                        ' The single-row path for orders is taken when negative stock is allowed,
                        ' when disType2 is 5, or when dr shows positive balance and disType1 is G,
                        ' B, Q, O or L. If none of these holds, no row is added and vch is not
                        ' appended.
                        newTranForm(TFindex).dtDis.Rows.Add()



                        For Each col As DataColumn In newTranForm(TFindex).dtDis.Columns()
                            If col.ColumnName <> "sname" Then
                                If col.ColumnName = "sfrateqty" Then
                                    newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)(col.ColumnName) = Val(dr("sfrate") & String.Empty) * dr("qty")
                                Else
                                    newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)(col.ColumnName) = dr(col.ColumnName)
                                    If col.ColumnName = "misc1" Then
                                        newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)(col.ColumnName) = myRowNo
                                    ElseIf col.ColumnName = "misc2" Then
                                        newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)(col.ColumnName) = TFindex
                                    ElseIf col.ColumnName = "misc3" Then
                                        newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)(col.ColumnName) = Val(currentuserID)
                                    ElseIf col.ColumnName = "vcn" Then
                                        newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)(col.ColumnName) = Val(currentuserID)
                                    End If
                                End If
                            End If
                        Next
                        newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)("challan") = dr("vcn")
                        newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)("cdate") = dr("date")
                        ' With icode zero, qty and free came through the column copy from dr. With
                        ' a nonzero icode, they are written here and may first be capped to stock.
                        If icode <> 0 Then
                            If Setting.StockNegative = "N" And dr("balance") > 0 Then
                                ' Capping examples with qty 10 and fqty 2: a balance of 8 gives
                                ' qty 8 and free 0; a balance of 11 gives qty 10 and free 1. A
                                ' balance of 12 or more leaves both unchanged.
                                If dr("balance") < qty + fqty Then
                                    If dr("balance") < qty Then
                                        qty = dr("balance")
                                        fqty = 0
                                    Else
                                        ' When no free quantity was asked for, it stays at zero
                                        ' instead of being set to the spare balance.
                                        If fqty > 0 Then
                                            fqty = dr("balance") - qty
                                        End If

                                    End If
                                End If
                                newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)("qty") = qty
                                newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)("free") = fqty
                            Else
                                ' When negative stock is allowed, or dr shows no positive balance,
                                ' the passed quantities go in unchanged.
                                newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)("qty") = qty
                                newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)("free") = fqty
                            End If

                        End If

                        ' From here on, each row is stamped in the same way as the batch rows,
                        ' including the bill-date parse, which can throw.
                        newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)("vcn") = newTranForm(TFindex).txtBillNo.Text
                        newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)("date") = Convert.ToDateTime(newTranForm(TFindex).txtBillDate.Text)
                        newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)("voucher") = newTranForm(TFindex).MyVoucherNo
                        newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)("flg") = disType1(TFindex)
                        newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)("flag") = disType2(TFindex)
                        newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)("Godwon") = newTranForm(TFindex).myStoreFrom
                        myRowNo = myRowNo + 1
                        newTranForm(TFindex).myPendingVoucher = newTranForm(TFindex).myPendingVoucher & "," & vch
                    End If

                Else

                    ' For every type other than an order, exactly one row is added, with no stock
                    ' check and no batch split.
                    newTranForm(TFindex).dtDis.Rows.Add()

                    For Each col As DataColumn In newTranForm(TFindex).dtDis.Columns()
                        If col.ColumnName <> "sname" Then
                            If col.ColumnName = "sfrateqty" Then
                                newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)(col.ColumnName) = Val(dr("sfrate") & String.Empty) * dr("qty")
                            Else
                                newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)(col.ColumnName) = dr(col.ColumnName)
                                If col.ColumnName = "misc1" Then
                                    newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)(col.ColumnName) = myRowNo
                                ElseIf col.ColumnName = "misc2" Then
                                    newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)(col.ColumnName) = TFindex
                                ElseIf col.ColumnName = "misc3" Then
                                    newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)(col.ColumnName) = Val(currentuserID)

                                ElseIf col.ColumnName = "vcn" Then
                                    newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)(col.ColumnName) = Val(currentuserID)
                                End If
                            End If
                        End If
                    Next
                    newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)("challan") = dr("vcn")
                    newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)("cdate") = dr("date")

                    ' With icode zero, the qty and free copied from dr stand.
                    If icode <> 0 Then
                        newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)("qty") = qty
                        newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)("free") = fqty
                    End If
                    newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)("vcn") = newTranForm(TFindex).txtBillNo.Text
                    newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)("date") = Convert.ToDateTime(newTranForm(TFindex).txtBillDate.Text)
                    newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)("voucher") = newTranForm(TFindex).MyVoucherNo
                    ' For challans, flg and flag keep the values copied from dr instead of taking
                    ' the form's disType codes.
                    If tranType <> "C" Then
                        newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)("flg") = disType1(TFindex)
                        newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)("flag") = disType2(TFindex)
                    End If

                    newTranForm(TFindex).dtDis.Rows(newTranForm(TFindex).dtDis.Rows.Count - 1)("Godwon") = newTranForm(TFindex).myStoreFrom
                    myRowNo = myRowNo + 1
                    ' For SPI, dr's number and date are recorded as the credit invoice in
                    ' MyTranOtherDetails with a fixed reason text. vch is not added to
                    ' myPendingVoucher in this case.
                    If tranType = "SPI" Then
                        newTranForm(TFindex).MyTranOtherDetails.MyCrInvoiceNo = dr("vcn")
                        newTranForm(TFindex).MyTranOtherDetails.MyCrInvoiceDate = dr("date")
                        newTranForm(TFindex).MyTranOtherDetails.MyCrReason = "01-Sales Return"
                    Else
                        newTranForm(TFindex).myPendingVoucher = newTranForm(TFindex).myPendingVoucher & "," & vch
                    End If

                End If
            End If

            ' Each append adds a comma plus vch, so a length above 1 means some voucher was
            ' appended in this call or an earlier one. Only C, O and J set a loaded flag.
            If newTranForm(TFindex).myPendingVoucher.Length > 1 Then
                If tranType = "C" Then
                    newTranForm(TFindex).meLoaded_Challan = True
                ElseIf tranType = "O" Then
                    newTranForm(TFindex).meLoaded_Order = True
                ElseIf tranType = "J" Then
                    newTranForm(TFindex).meLoaded_Job = True
                End If
            End If

            ' Close runs only on success. The Finally below disposes the connection in both cases.
            sqlconn.Close()
        Catch ex As Exception
            ' Any error is shown as the full exception text and then swallowed, so the caller
            ' carries on. Rows already added to dtDis, and any change to myRowNo, remain.
            MsgBox(ex.ToString)
        Finally
            sqlconn.Dispose()
        End Try
    End Sub

End Module
