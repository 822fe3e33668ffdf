' Builds the group-wise stock status: it picks which stock and opening columns to sum from the
' chosen store, and picks a rate column from the stock-value selector. It then sums item or batch
' quantities and values per group code and loads the matching group master rows into the
' form-level table dt. Each group row collects its items' totals, and these are formatted as plain
' or pack-split quantities according to StockInUnit. Grand totals go to the labels before
' Update_DGV is called, all while the please-wait form is shown.
Imports System.Data.OleDb

Partial Public Class StockStatusForm
    Inherits Form

    Sub updateGroupList() 'for all groups
        Dim con As New OleDbConnection()
        Try
            ' Marks the form as being at group level and shows the wait form before the queries
            ' run.
            meAt = "group"
            WaitShadow.Close()
            WaitShadow.Show()
            WaitShadow.ShadoAlign(pleasewaitform)
            pleasewaitform.lblMsg1.Text = "Loading Data"
            Refresh()
            pleasewaitform.Refresh()
            Dim StoreCol As String
            Dim SaleCol As String
            ' With no store or store "Z", the whole-stock columns balance and opening are summed;
            ' any other store code gives column names like STQ_ and STO_ followed by the code, and
            ' hides the total sale and purchase labels.
            If Not myStore = Nothing Then      ''Here Group Wise List
                If Not myStore = "Z" Then
                    If InStr(myStore, ",") > 0 Then
                        StoreCol = "STQ_" & myStore
                        SaleCol = "STO_" & myStore

                    Else
                        StoreCol = "STQ_" & myStore
                        SaleCol = "STO_" & myStore
                    End If
                    lblTotalSale.Visible = False
                    lblTotalPurchase.Visible = False
                    lblStore.Text = "Store : " & myStoreName
                Else
                    StoreCol = "balance"
                    SaleCol = "opening"

                End If

            Else
                StoreCol = "balance"
                SaleCol = "opening"

            End If

            ' myList is pasted straight into IN(...), so it must already be a quoted,
            ' comma-separated code list. With setting "S", the codes of GROUP rows whose scode
            ' lies in that list are appended, e.g. "'G1'" with children C1 and C2 becomes
            ' "'G1','C1','C2'".
            Dim myList As String = mySubGroupCode(myGrpIndex)

            If setupmodule.Setting.GroupWiseStockStatus = "S" Then
                If mySubGroupCode(myGrpIndex).Length > 0 Then
                    Dim DRR() As DataRow = dtSupportAll.Select("sgcode='GROUP' and scode in(" & mySubGroupCode(myGrpIndex) & ")")
                    For Each dr As DataRow In DRR
                        myList = myList & ",'" & dr("code") & "'"
                    Next
                End If
            End If


            ' Maps the selector text to a rate column; any text not listed falls through to
            ' lprate.
            Rate = IIf(txtStockValueOn.Text = "A-RATE", "ratea", IIf(txtStockValueOn.Text = "B-RATE", "rateb", IIf(txtStockValueOn.Text = "C-RATE", "ratec",
                   IIf(txtStockValueOn.Text = "D-RATE", "rated", IIf(txtStockValueOn.Text = "E-RATE", "ratee", IIf(txtStockValueOn.Text = "F-RATE", "ratef",
                    IIf(txtStockValueOn.Text = "G-RATE", "rateg", IIf(txtStockValueOn.Text = "H-RATE", "rateh", IIf(txtStockValueOn.Text = "I-RATE", "ratei",
                        IIf(txtStockValueOn.Text = "M.R.P.", "mrp", IIf(txtStockValueOn.Text = "PUR.RATE", "prate", "lprate")))))))))))
            ''''For Group Wise

            Dim cmd As New OleDbCommand()
            con.ConnectionString = connectionString
            con.Open()
            cmd.Connection = con

            ' With RatesFrom "B", the sums come from batches joined to items and are grouped per
            ' item, so there is one row per item, group and pack. Otherwise the sums come from
            ' items grouped by pack and group. AMO is the stock quantity times the rate.
            If setupmodule.Setting.RatesFrom = "B" Then
                cmd.CommandText = "select sum(b." & SaleCol & ")as op,sum(b." & StoreCol & ")as bal,sum(b." & StoreCol & "*b." & Rate & ")as AMO,i.gcode,i.pack" &
                    " from probat as b,items as i where i.gcode<>'' and b.code=i.code "
                ' An empty or Nothing myList falls back to myGroupWiseCodeList; the category and
                ' HSN filters are added only when their lists are non-empty.
                If Not myList Is Nothing Then
                    If (myList.Length > 0) Then
                        cmd.CommandText &= " and i.gcode in(" & myList & ") "
                    Else
                        cmd.CommandText &= " and i.gcode in(" & myGroupWiseCodeList & ") "
                    End If
                Else
                    cmd.CommandText &= " and i.gcode in(" & myGroupWiseCodeList & ") "
                End If
                If (Not myCategCodeList Is Nothing) Then
                    If (myCategCodeList.Length > 0) Then
                        cmd.CommandText &= " and i.gcode2 in(" & myCategCodeList & ") "
                    End If
                End If
                If (Not myHsnCodeList Is Nothing) Then
                    If (myHsnCodeList.Length > 0) Then
                        cmd.CommandText &= " and i.hsn in(" & myHsnCodeList & ") "
                    End If
                End If
                cmd.CommandText &= " group by i.code,i.gcode,i.pack"
            Else
                cmd.CommandText = "select pack,sum(" & SaleCol & ")as op,sum(" & StoreCol & ")as bal,sum(" & StoreCol & "*" & Rate & ")as AMO,gcode" &
                    " from items where gcode <>'' "
                If Not myList Is Nothing Then
                    If (myList.Length > 0) Then
                        cmd.CommandText &= " and gcode in(" & myList & ") "
                    Else
                        cmd.CommandText &= " and gcode in(" & myGroupWiseCodeList & ") "
                    End If
                Else
                    cmd.CommandText &= " and gcode in(" & myGroupWiseCodeList & ") "
                End If
                If (Not myCategCodeList Is Nothing) Then
                    If (myCategCodeList.Length > 0) Then
                        cmd.CommandText &= " and gcode2 in(" & myCategCodeList & ") "
                    End If
                End If
                If (Not myHsnCodeList Is Nothing) Then
                    If (myHsnCodeList.Length > 0) Then
                        cmd.CommandText &= " and hsn in(" & myHsnCodeList & ") "
                    End If
                End If
                cmd.CommandText &= " group by pack,gcode"
            End If
            Dim da As OleDbDataAdapter = New OleDbDataAdapter(cmd)
            Dim dt2 As DataTable = New DataTable
            da.Fill(dt2)

            ' Only at group index 1, and only when child codes were added, each result row's gcode
            ' is replaced by its parent scode. This lets child totals land on the parent row
            ' fetched below; if several parents match, the last one wins.
            If setupmodule.Setting.GroupWiseStockStatus = "S" And myList <> mySubGroupCode(myGrpIndex) And myGrpIndex = 1 Then
                For Each dr As DataRow In dt2.Rows
                    Dim mydrs() As DataRow = ledgermodule.dtSupportAll.Select("sgcode='GROUP' and code='" & dr("gcode") & "' and scode<>'' ")
                    For Each mydr As DataRow In mydrs
                        dr("gcode") = mydr("scode")
                    Next
                Next
            End If

            cmd = New OleDbCommand()
            cmd.Connection = con

            ' The group rows are chosen by mySubGroupCode alone, not myList, so child groups get
            ' no rows of their own. billname copies parnam for the grid.
            cmd.CommandText = "select parnam as billname,* from supportall " &
                                    " where sgcode='GROUP' "
            If Not mySubGroupCode(myGrpIndex) Is Nothing Then
                If (mySubGroupCode(myGrpIndex).Length > 0) Then
                    cmd.CommandText &= " and code in(" & mySubGroupCode(myGrpIndex) & ") "
                Else
                    cmd.CommandText &= " and code in(" & myGroupWiseCodeList & ") "
                End If
            Else
                cmd.CommandText &= " and code in(" & myGroupWiseCodeList & ") "
            End If
            da = New OleDbDataAdapter(cmd)
            dt = New DataTable
            da.Fill(dt)
            con.Close()


            ' opening and balance are dropped, ignoring errors if they are absent, and re-added as
            ' String columns. They must hold text such as "2 : 1", not numbers.
            Try
                dt.Columns.Remove("opening")
                dt.Columns.Remove("balance")
            Catch ex As Exception
            End Try

            dt.Columns.Add("opening", GetType(String))
            dt.Columns.Add("balance", GetType(String))

            dt.Columns.Add("op1", GetType(Double))
            dt.Columns.Add("op2", GetType(Double))
            dt.Columns.Add("bal1", GetType(Double))
            dt.Columns.Add("bal2", GetType(Double))

            Dim GQty1 As Double = 0
            Dim GQty2 As Double = 0
            Dim GAmt As Double = 0

            ' op1, op2, bal1 and bal2 start as DBNull in each group row. Val(x & String.Empty)
            ' turns them into 0 on the first add. The amount column must come from supportall,
            ' since it is not added here.
            For Each drr As DataRow In dt.Rows
                drr("opening") = 0
                drr("balance") = 0
                drr("amount") = 0

                For Each dr As DataRow In dt2.Select("gcode='" & drr("code") & "' ")
                    ' An exception in one item row is swallowed, so the row's later additions are
                    ' skipped while earlier ones stay.
                    Try
                        ' With a positive pack, "B" keeps op1 and bal1 as fractional packs and op2
                        ' and bal2 as total loose units. Any other non-"S" setting splits the
                        ' quantity into whole packs and a remainder. For bal 25 and pack 12, "B"
                        ' adds 2.083 and 25, and the split adds 2 and 1.
                        If setupmodule.Setting.StockInUnit <> "S" And Not IsDBNull(dr("pack")) Then
                            If dr("pack") > 0 And setupmodule.Setting.StockInUnit <> "S" Then

                                If setupmodule.Setting.StockInUnit = "B" Then
                                    drr("op1") = Val(drr("op1") & String.Empty) + (dr("op") / dr("pack"))
                                    drr("op2") = Val(drr("op2") & String.Empty) + dr("op")

                                    drr("bal1") = Val(drr("bal1") & String.Empty) + (dr("bal") / dr("pack"))
                                    drr("bal2") = Val(drr("bal2") & String.Empty) + dr("bal")

                                    GQty1 += dr("bal") / dr("pack")
                                    GQty2 += dr("bal")
                                Else
                                    drr("op1") = Val(drr("op1") & String.Empty) + Int(dr("op") / dr("pack"))
                                    drr("op2") = Val(drr("op2") & String.Empty) + (dr("op") - (Int(dr("op") / dr("pack")) * dr("pack")))

                                    drr("bal1") = Val(drr("bal1") & String.Empty) + Int(dr("bal") / dr("pack"))
                                    drr("bal2") = Val(drr("bal2") & String.Empty) + (dr("bal") - (Int(dr("bal") / dr("pack")) * dr("pack")))

                                    GQty1 += Int(dr("bal") / dr("pack"))
                                    GQty2 += (dr("bal") - (Int(dr("bal") / dr("pack")) * dr("pack")))
                                End If
                            Else
                                ' With a zero or negative pack, a zero balance leaves the totals
                                ' unchanged. Otherwise op and bal go to op1 and bal1, and op2 and
                                ' bal2 are reset to 0.
                                If dr("bal") = 0 Then
                                    drr("op1") = Val(drr("op1") & String.Empty)
                                    drr("op2") = Val(drr("op2") & String.Empty)
                                    drr("bal1") = Val(drr("bal1") & String.Empty)
                                    drr("bal2") = Val(drr("bal2") & String.Empty)
                                Else
                                    drr("op1") = Val(drr("op1") & String.Empty) + (dr("op"))
                                    drr("op2") = 0
                                    drr("bal1") = Val(drr("bal1") & String.Empty) + (dr("bal"))
                                    drr("bal2") = 0
                                    GQty1 += dr("bal")
                                End If
                            End If
                        Else
                            ' With setting "S" or a null pack, items with zero balance are skipped
                            ' entirely, including their opening quantity.
                            If dr("bal") <> 0 Then
                                drr("op1") = Val(drr("op1") & String.Empty) + dr("op")
                                drr("op2") = 0
                                drr("bal1") = Val(drr("bal1") & String.Empty) + dr("bal")
                                drr("bal2") = 0
                                GQty1 += dr("bal")
                            End If
                        End If
                        ' With RateOnUnit "2", the value is divided by a positive pack. For
                        ' example, AMO 2500 with pack 12 adds 208.33; without a usable pack the
                        ' full AMO is added.
                        If setupmodule.Setting.RateOnUnit = "2" Then
                            If Not IsDBNull(dr("pack")) AndAlso dr("pack") > 0 Then
                                drr("amount") += dr("amo") / dr("pack")
                                GAmt += dr("amo") / dr("pack")
                            Else
                                drr("amount") += dr("amo")
                                GAmt += dr("amo")
                            End If
                        Else
                            drr("amount") += dr("amo")
                            GAmt += dr("amo")
                        End If


                    Catch ex As Exception

                    End Try
                Next

                ' Non-"S" settings show both parts as "packs : units", while "S" shows the single
                ' quantity.
                Try
                    If setupmodule.Setting.StockInUnit <> "S" Then
                        If setupmodule.Setting.StockInUnit = "B" Then
                            drr("opening") = drr("op1") & " : " & drr("op2")
                            drr("balance") = drr("bal1") & " : " & drr("bal2")
                        Else
                            drr("opening") = drr("op1") & " : " & drr("op2")
                            drr("balance") = drr("bal1") & " : " & drr("bal2")
                        End If

                    Else
                        drr("opening") = drr("op1")
                        drr("balance") = drr("bal1")
                    End If

                Catch ex As Exception

                End Try

            Next

            ' The group total reflects closing balances only, in the same two-part form as the
            ' rows.
            If setupmodule.Setting.StockInUnit <> "S" Then
                If setupmodule.Setting.StockInUnit = "B" Then
                    lblGroupTotalQty.Text = GQty1 & " : " & GQty2
                Else
                    lblGroupTotalQty.Text = GQty1 & " : " & GQty2
                End If
            Else
                lblGroupTotalQty.Text = GQty1
            End If


            ' The amount total is written only when its label has a non-zero width.
            If lblGroupTotalAmount.Width > 0 Then
                lblGroupTotalAmount.Text = GAmt
            End If
            ' Update_DGV runs after dt is fully filled, and then the wait forms are closed.
            Update_DGV()
            pleasewaitform.Close()
            WaitShadow.Close()
        Catch ex As Exception
            ' Any failure closes the connection and shows the full exception text.
            con.Close()
            MsgBox(ex.ToString)

        End Try
    End Sub
End Class
