' Posts the stock effect of a table of transaction lines to the probat and items tables over one
' OleDb connection, and only when the MaintainStockItems setting is "Y". Each pass filters the
' rows again with the same DataTable.Select expression. It then runs one parameterized UPDATE per
' row whose flg or flag value matches a branch. At the end it recomputes balance and freebal for
' every code it touched, using a single IN-list UPDATE. When Askbatch is "Y", probat is updated
' first and then items; otherwise only items is updated, and the godwon-named columns move only
' when Store is not "01".
Imports System.Data.OleDb


Partial Module transactionmodule

    ''' <summary>
    ''' Reads these columns from each row of dtDis: mfritem, name, flg, flag, godwon, qty, free,
    ''' batch, code and mrp. Depending on settings it also reads sph, cyl, axis, addd, lnQty,
    ''' pcsQty, wtQty, htQty, codep, vcn, date, rate_qty_dis, amount, rate, pack and assval. The
    ''' table is only read, never changed. Each pass calls Select afresh, so every pass sees the
    ''' same filtered rows in the same order.
    ''' </summary>
    Public Sub update_StockDis(ByVal dtDis As DataTable)
        ' Declared outside the Try and set to Nothing so the Finally block can tell whether a
        ' connection was ever created. When the setting check fails, no connection exists and
        ' Finally does nothing.
        Dim cnStock As OleDbConnection = Nothing
        Try

            ' Anything other than exactly "Y" skips the whole body, so no table is touched and no
            ' error is raised.
            If setupmodule.Setting.MaintainStockItems = "Y" Then

                cnStock = New OleDbConnection
                cnStock.ConnectionString = CompanyModule.connectionString
                ' If Open throws, control goes to Catch and then Finally. cnStock is already
                ' non-Nothing there, so Close is still called.
                cnStock.Open()
                ' dtsale1 is reused by every pass. SQLQ1 and sqlf hold column names, not values,
                ' because they are spliced into the command text.
                Dim dtsale1 As DataRow()
                Dim sqlq As OleDbCommand

                Dim SQLQ1 As String
                Dim sqlf As String

                ' Only this setting is trimmed before comparison. The other settings must match
                ' "Y", "N", "2" or "01" exactly.
                If Trim(setupmodule.Setting.Askbatch) = "Y" Then

                    ' Godwon columns are moved only when Store differs from "01". With Store "01"
                    ' only the shared stq_y/stf_y, O_*, B_* and balance columns change.
                    If setupmodule.Setting.Store <> "01" Then

                        ' Keeps rows whose mfritem is neither DELETE nor CANCEL, whose name does
                        ' not start with $$$, @@@ or ###, and whose flg is not V, X or J.
                        ' SUBSTRING in DataColumn expressions is 1-based, so a name of "@@@ABC"
                        ' gives "@@@" and the row is dropped.
                        dtsale1 = dtDis.Select("mfritem<>'DELETE' and mfritem<>'CANCEL' and (substring(name,1,3)<>'$$$' and substring(name,1,3)<>'@@@' and substring(name,1,3)<>'###') and flg<>'V' and flg<>'X' and flg<>'J'")

                        For Each ro As DataRow In dtsale1
                            ' Builds the column name from the row's godwon value. A godwon of "02"
                            ' targets STQ_02 and STF_02, so each distinct value needs a matching
                            ' column in probat.
                            SQLQ1 = "STQ_" & ro.Item("godwon")
                            sqlf = "STF_" & ro.Item("godwon")

                            ' Only flag "9" and flag "5" rows move godwon stock in this pass: "9"
                            ' subtracts and "5" adds. Rows with any other flag are skipped here.
                            If ro.Item("flag") = "9" Then

                                sqlq = New OleDbCommand
                                sqlq.Connection = cnStock
                                ' InStr matches OPTICALS anywhere inside comptype, unlike the
                                ' exact comparison used for TIMBER MERCHANT further down. VB's And
                                ' evaluates both sides, so the setting is read even when comptype
                                ' does not match.
                                If InStr(comptype, "OPTICALS") > 0 And setupmodule.Setting.OpticalPower = "Y" Then
                                    ' OleDb binds parameters by position, not by name. The
                                    ' AddWithValue calls below must follow the order of the ?
                                    ' markers: the two SET amounts, then sph, cyl, axis, addd,
                                    ' code and batchno.
                                    sqlq.CommandText = "UPDATE probat SET " & SQLQ1 & "=" & SQLQ1 & "-?, " & sqlf & "=" & sqlf & "-?  where sph=? and cyl=? and axis=? and  addd=? And code=? And batchno=? "
                                    ' The quantity column moves by qty plus free, and the free
                                    ' column by free alone. With qty 10 and free 2, STQ_ drops by
                                    ' 12 and STF_ drops by 2.
                                    sqlq.Parameters.AddWithValue("@STQ_q", ro.Item("qty") + ro.Item("free"))
                                    sqlq.Parameters.AddWithValue("@STF_f", ro.Item("free"))
                                    ' The optical power values are passed as text through
                                    ' ToString, so they are compared against probat in their
                                    ' string form.
                                    sqlq.Parameters.AddWithValue("@sph", ro.Item("sph").ToString)
                                    sqlq.Parameters.AddWithValue("@cyl", ro.Item("cyl").ToString)
                                    sqlq.Parameters.AddWithValue("@axis", ro.Item("axis").ToString)
                                    sqlq.Parameters.AddWithValue("@addd", ro.Item("addd").ToString)
                                    sqlq.Parameters.AddWithValue("@code", ro.Item("code"))
                                    sqlq.Parameters.AddWithValue("@bat", ro.Item("batch"))
                                Else
                                    ' Non-optical rows match by batch and code. The parameters are
                                    ' added as batch and then code, to follow the WHERE clause.
                                    sqlq.CommandText = "UPDATE probat SET " & SQLQ1 & "=" & SQLQ1 & "-?, " & sqlf & "=" & sqlf & "-? where batchno=? And code=?"
                                    sqlq.Parameters.AddWithValue("@STQ_q", ro.Item("qty") + ro.Item("free"))
                                    sqlq.Parameters.AddWithValue("@STF_f", ro.Item("free"))
                                    sqlq.Parameters.AddWithValue("@bat", ro.Item("batch"))
                                    sqlq.Parameters.AddWithValue("@code", ro.Item("code"))
                                    ' The mrp condition is appended after the batch and code
                                    ' parameters are added, which keeps its ? last in both the
                                    ' text and the parameter list. Val turns text such as "12.5x"
                                    ' into 12.5 and non-numeric text into 0.
                                    If setupmodule.Setting.SizeStockMRPwise = "Y" Then
                                        sqlq.CommandText = sqlq.CommandText + " and mrp=? "
                                        sqlq.Parameters.AddWithValue("@mrp", Val(ro.Item("mrp")))
                                    End If
                                End If
                                ' The affected-row count is ignored. A row with no matching probat
                                ' record changes nothing and raises no error.
                                sqlq.ExecuteNonQuery()
                            ElseIf ro.Item("flag") = "5" Then
                                ' Mirror of the flag "9" branch with + instead of -, so a flag "5"
                                ' row raises the godwon columns by the same amounts.
                                sqlq = New OleDbCommand
                                sqlq.Connection = cnStock
                                If InStr(comptype, "OPTICALS") > 0 And setupmodule.Setting.OpticalPower = "Y" Then
                                    sqlq.CommandText = "UPDATE probat SET " & SQLQ1 & "=" & SQLQ1 & "+?, " & sqlf & "=" & sqlf & "+?  where sph=? and cyl=? and axis=? and  addd=? And code=? And batchno=? "
                                    sqlq.Parameters.AddWithValue("@STQ_q", ro.Item("qty") + ro.Item("free"))
                                    sqlq.Parameters.AddWithValue("@STF_f", ro.Item("free"))
                                    sqlq.Parameters.AddWithValue("@sph", ro.Item("sph").ToString)
                                    sqlq.Parameters.AddWithValue("@cyl", ro.Item("cyl").ToString)
                                    sqlq.Parameters.AddWithValue("@axis", ro.Item("axis").ToString)
                                    sqlq.Parameters.AddWithValue("@addd", ro.Item("addd").ToString)
                                    sqlq.Parameters.AddWithValue("@code", ro.Item("code"))
                                    sqlq.Parameters.AddWithValue("@bat", ro.Item("batch"))
                                Else
                                    sqlq.CommandText = "UPDATE probat SET " & SQLQ1 & "=" & SQLQ1 & "+?, " & sqlf & "=" & sqlf & "+? where batchno=? And code=?"
                                    sqlq.Parameters.AddWithValue("@STQ_q", ro.Item("qty") + ro.Item("free"))
                                    sqlq.Parameters.AddWithValue("@STF_f", ro.Item("free"))
                                    sqlq.Parameters.AddWithValue("@bat", ro.Item("batch"))
                                    sqlq.Parameters.AddWithValue("@code", ro.Item("code"))
                                    If setupmodule.Setting.SizeStockMRPwise = "Y" Then
                                        sqlq.CommandText = sqlq.CommandText + " and mrp=? "
                                        sqlq.Parameters.AddWithValue("@mrp", Val(ro.Item("mrp")))
                                    End If
                                End If
                                sqlq.ExecuteNonQuery()
                            End If

                        Next

                    End If

                    ' Runs whatever the Store setting is, and posts the row to the shared probat
                    ' counters.
                    dtsale1 = dtDis.Select("mfritem<>'DELETE' and mfritem<>'CANCEL' and (substring(name,1,3)<>'$$$' and substring(name,1,3)<>'@@@' and substring(name,1,3)<>'###') and flg<>'V' and flg<>'X' and flg<>'J'")
                    For Each ro As DataRow In dtsale1
                        ' flg is tested before flag. A row with flg "Q" or "W" takes only that
                        ' branch, even if its flag is "9" or "5", so it never reaches the O_* or
                        ' B_* updates in this pass.
                        If ro.Item("flg") = "Q" Then

                            sqlq = New OleDbCommand
                            sqlq.Connection = cnStock
                            ' flg "Q" lowers stq_y/stf_y and flg "W" raises them, both by batch
                            ' and code with an optional mrp. There is no optical or timber variant
                            ' here.
                            sqlq.CommandText = "UPDATE probat SET stq_y=stq_y-?, stf_y=stf_y-? where batchno=? And code=?"
                            sqlq.Parameters.AddWithValue("@STQ_q", ro.Item("qty") + ro.Item("free"))
                            sqlq.Parameters.AddWithValue("@STF_f", ro.Item("free"))
                            sqlq.Parameters.AddWithValue("@bat", ro.Item("batch"))
                            sqlq.Parameters.AddWithValue("@code", ro.Item("code"))
                            If setupmodule.Setting.SizeStockMRPwise = "Y" Then
                                sqlq.CommandText = sqlq.CommandText + " and mrp=? "
                                sqlq.Parameters.AddWithValue("@mrp", Val(ro.Item("mrp")))
                            End If
                            sqlq.ExecuteNonQuery()
                        ElseIf ro.Item("flg") = "W" Then
                            sqlq = New OleDbCommand
                            sqlq.Connection = cnStock
                            sqlq.CommandText = "UPDATE probat SET stq_y=stq_y+?, stf_y=stf_y+? where batchno=? And code=?"
                            sqlq.Parameters.AddWithValue("@STQ_q", ro.Item("qty") + ro.Item("free"))
                            sqlq.Parameters.AddWithValue("@STF_f", ro.Item("free"))
                            sqlq.Parameters.AddWithValue("@bat", ro.Item("batch"))
                            sqlq.Parameters.AddWithValue("@code", ro.Item("code"))
                            If setupmodule.Setting.SizeStockMRPwise = "Y" Then
                                sqlq.CommandText = sqlq.CommandText + " and mrp=? "
                                sqlq.Parameters.AddWithValue("@mrp", Val(ro.Item("mrp")))
                            End If
                            sqlq.ExecuteNonQuery()
                        ElseIf ro.Item("flag") = "9" Then
                            sqlq = New OleDbCommand
                            sqlq.Connection = cnStock
                            ' Optical rows match on the four power values and code. Batch is added
                            ' only when OpticalPowerMatrix is "Y", so without it every probat row
                            ' with that code and power is updated.
                            If InStr(comptype, "OPTICALS") > 0 And setupmodule.Setting.OpticalPower = "Y" Then
                                sqlq.CommandText = "UPDATE probat SET O_y=O_y+?, O_a=O_a+?, fo_a=fo_a+? where sph=? and cyl=? and axis=? and  addd=? And code=?"
                                sqlq.Parameters.AddWithValue("@o_y", ro.Item("qty") + ro.Item("free"))
                                sqlq.Parameters.AddWithValue("@o_a", ro.Item("qty"))
                                sqlq.Parameters.AddWithValue("@fo_a", ro.Item("free"))
                                sqlq.Parameters.AddWithValue("@sph", ro.Item("sph").ToString)
                                sqlq.Parameters.AddWithValue("@cyl", ro.Item("cyl").ToString)
                                sqlq.Parameters.AddWithValue("@axis", ro.Item("axis").ToString)
                                sqlq.Parameters.AddWithValue("@addd", ro.Item("addd").ToString)
                                sqlq.Parameters.AddWithValue("@code", ro.Item("code"))
                                If setupmodule.Setting.OpticalPowerMatrix = "Y" Then
                                    sqlq.CommandText = sqlq.CommandText + " and batchno=? "
                                    sqlq.Parameters.AddWithValue("@bat", ro.Item("batch"))
                                End If

                            ElseIf comptype = "TIMBER MERCHANT" Then
                                ' IlnQty and IpcsQty are assigned from the row, not added to, so
                                ' the last row posted for a probat record decides them. Matching
                                ' is by wtQty, htQty and code, with no batch.
                                sqlq.CommandText = "UPDATE probat SET O_y=O_y+?, O_a=O_a+?, fo_a=fo_a+?,IlnQty=?,IpcsQty=? where wtQty=? and htQty=?  And code=?"
                                sqlq.Parameters.AddWithValue("@o_y", ro.Item("qty") + ro.Item("free"))
                                sqlq.Parameters.AddWithValue("@o_a", ro.Item("qty"))
                                sqlq.Parameters.AddWithValue("@fo_a", ro.Item("free"))
                                sqlq.Parameters.AddWithValue("@IlnQty", ro.Item("lnQty"))
                                sqlq.Parameters.AddWithValue("@IpcsQty", ro.Item("pcsQty"))
                                sqlq.Parameters.AddWithValue("@wtQty", ro!wtQty)
                                sqlq.Parameters.AddWithValue("@htQty", ro!htQty)
                                sqlq.Parameters.AddWithValue("@code", ro.Item("code"))
                            Else
                                ' This default branch matches by batch and code, with the same
                                ' optional mrp condition as the godwon pass.
                                sqlq.CommandText = "UPDATE probat SET O_y=O_y+?, O_a=O_a+?, fo_a=fo_a+? where batchno=? And code=?"
                                sqlq.Parameters.AddWithValue("@o_y", ro.Item("qty") + ro.Item("free"))
                                sqlq.Parameters.AddWithValue("@o_a", ro.Item("qty"))
                                sqlq.Parameters.AddWithValue("@fo_a", ro.Item("free"))
                                sqlq.Parameters.AddWithValue("@bat", ro.Item("batch"))
                                sqlq.Parameters.AddWithValue("@code", ro.Item("code"))
                                If setupmodule.Setting.SizeStockMRPwise = "Y" Then
                                    sqlq.CommandText = sqlq.CommandText + " and mrp=? "
                                    sqlq.Parameters.AddWithValue("@mrp", Val(ro.Item("mrp")))
                                End If
                            End If
                            sqlq.ExecuteNonQuery()
                        ElseIf ro.Item("flag") = "5" Then
                            sqlq = New OleDbCommand
                            sqlq.Connection = cnStock
                            If InStr(comptype, "OPTICALS") > 0 And setupmodule.Setting.OpticalPower = "Y" Then
                                ' The supplier columns are added when SaleReturnToPurchaseRate is
                                ' "Y", or when it is "N" and flg is "P". lprate and prate are
                                ' added only if PurchaseAndCostFromBills is also "Y". IIf
                                ' evaluates both branches, so flg is always read.
                                sqlq.CommandText = "UPDATE probat SET B_y=B_y+?, B_a=B_a+?, fb_a=fb_a+?" & IIf((setupmodule.Setting.SaleReturnToPurchaseRate = "N" And ro.Item("flg") = "P") Or (setupmodule.Setting.SaleReturnToPurchaseRate = "Y"), ",supcode=?,supinvo=?,supdat=?" & IIf(setupmodule.Setting.PurchaseAndCostFromBills = "Y", ",lprate=?,prate=?", ""), "") & " where sph=? and cyl=? and axis=? and  addd=? And code=?"

                                sqlq.Parameters.AddWithValue("@B_y", ro.Item("qty") + ro.Item("free"))
                                sqlq.Parameters.AddWithValue("@B_a", ro.Item("qty"))
                                sqlq.Parameters.AddWithValue("@fB_a", ro.Item("free"))
                                ' This condition must stay identical to the one in the command
                                ' text. Otherwise the number of ? markers and the number of
                                ' parameters disagree and the positions shift.
                                If (setupmodule.Setting.SaleReturnToPurchaseRate = "N" And ro.Item("flg") = "P") Or (setupmodule.Setting.SaleReturnToPurchaseRate = "Y") Then
                                    sqlq.Parameters.AddWithValue("@supcode", ro.Item("codep"))
                                    sqlq.Parameters.AddWithValue("@supinvo", ro.Item("vcn"))
                                    ' Convert.ToDateTime must succeed on the row's date value. Any
                                    ' exception it raises goes to the Catch block like every other
                                    ' failure here.
                                    sqlq.Parameters.AddWithValue("@supdat", Convert.ToDateTime(ro.Item("date")))
                                    If setupmodule.Setting.PurchaseAndCostFromBills = "Y" Then
                                        ' The rate starts from rate_qty_dis and is replaced by
                                        ' amount when PurchaseCostWithGST is "Y". The per-unit
                                        ' rate is then derived from this value.
                                        Dim rate As Double = ro.Item("rate_qty_dis")
                                        If setupmodule.Setting.PurchaseCostWithGST = "Y" Then rate = ro.Item("amount")
                                        ' With RateOnUnit "2" the divisor counts packs. For rate
                                        ' 600, qty 10, free 2 and pack 6, that is 12/6 = 2 packs,
                                        ' giving an lprate of 300. Otherwise lprate is 600/12 = 50
                                        ' per unit.
                                        If setupmodule.Setting.RateOnUnit = "2" Then
                                            sqlq.Parameters.AddWithValue("@lprate", rate / ((ro.Item("qty") + ro.Item("free")) / ro.Item("pack")))
                                        Else
                                            sqlq.Parameters.AddWithValue("@lprate", rate / (ro.Item("qty") + ro.Item("free")))
                                        End If
                                        ' prate is copied unchanged from the row's rate column,
                                        ' unlike lprate, which is derived.
                                        sqlq.Parameters.AddWithValue("@prate", ro.Item("rate"))
                                    End If
                                End If
                                ' The power parameters come after the optional supplier parameters
                                ' because the WHERE clause follows the SET list in the text.
                                sqlq.Parameters.AddWithValue("@sph", ro.Item("sph").ToString)
                                sqlq.Parameters.AddWithValue("@cyl", ro.Item("cyl").ToString)
                                sqlq.Parameters.AddWithValue("@axis", ro.Item("axis").ToString)
                                sqlq.Parameters.AddWithValue("@addd", ro.Item("addd").ToString)
                                sqlq.Parameters.AddWithValue("@code", ro.Item("code"))

                                ' The batch condition goes last, after code, in both the text and
                                ' the parameter list.
                                If setupmodule.Setting.OpticalPowerMatrix = "Y" Then
                                    sqlq.CommandText = sqlq.CommandText + " and batchno=? "
                                    sqlq.Parameters.AddWithValue("@bat", ro.Item("batch"))
                                End If
                            ElseIf comptype = "TIMBER MERCHANT" Then
                                ' The timber variant also assigns RlnQty and RpcsQty. It matches
                                ' by wtQty, htQty and code, with the supplier block in the same
                                ' place in the SET list.
                                sqlq.CommandText = "UPDATE probat SET B_y=B_y+?, B_a=B_a+?, fb_a=fb_a+?,RlnQty=?,RpcsQty=?" & IIf((setupmodule.Setting.SaleReturnToPurchaseRate = "N" And ro.Item("flg") = "P") Or (setupmodule.Setting.SaleReturnToPurchaseRate = "Y"), ",supcode=?,supinvo=?,supdat=?" & IIf(setupmodule.Setting.PurchaseAndCostFromBills = "Y", ",lprate=?,prate=?", ""), "") & " where wtQty=? and htQty=? And code=?"
                                sqlq.Parameters.AddWithValue("@B_y", ro.Item("qty") + ro.Item("free"))
                                sqlq.Parameters.AddWithValue("@B_a", ro.Item("qty"))
                                sqlq.Parameters.AddWithValue("@fB_a", ro.Item("free"))
                                sqlq.Parameters.AddWithValue("@RlnQty", ro.Item("lnQty"))
                                sqlq.Parameters.AddWithValue("@RpcsQty", ro.Item("pcsQty"))
                                If (setupmodule.Setting.SaleReturnToPurchaseRate = "N" And ro.Item("flg") = "P") Or (setupmodule.Setting.SaleReturnToPurchaseRate = "Y") Then
                                    sqlq.Parameters.AddWithValue("@supcode", ro.Item("codep"))
                                    sqlq.Parameters.AddWithValue("@supinvo", ro.Item("vcn"))
                                    sqlq.Parameters.AddWithValue("@supdat", Convert.ToDateTime(ro.Item("date")))
                                    If setupmodule.Setting.PurchaseAndCostFromBills = "Y" Then
                                        Dim rate As Double = ro.Item("rate_qty_dis")
                                        If setupmodule.Setting.PurchaseCostWithGST = "Y" Then rate = ro.Item("amount")
                                        If setupmodule.Setting.RateOnUnit = "2" Then
                                            sqlq.Parameters.AddWithValue("@lprate", rate / ((ro.Item("qty") + ro.Item("free")) / ro.Item("pack")))
                                        Else
                                            sqlq.Parameters.AddWithValue("@lprate", rate / (ro.Item("qty") + ro.Item("free")))
                                        End If
                                        sqlq.Parameters.AddWithValue("@prate", ro.Item("rate"))
                                    End If
                                End If
                                ' The WHERE values are added after the optional SET values,
                                ' matching the order of the ? markers.
                                sqlq.Parameters.AddWithValue("@wtQty", ro!wtQty)
                                sqlq.Parameters.AddWithValue("@htQty", ro!htQty)
                                sqlq.Parameters.AddWithValue("@code", ro.Item("code"))

                            Else
                                ' The default flag "5" branch matches by batch and code, with an
                                ' optional trailing mrp condition.
                                sqlq.CommandText = "UPDATE probat SET B_y=B_y+?, B_a=B_a+?, fb_a=fb_a+?" & IIf((setupmodule.Setting.SaleReturnToPurchaseRate = "N" And ro.Item("flg") = "P") Or (setupmodule.Setting.SaleReturnToPurchaseRate = "Y"), ",supcode=?,supinvo=?,supdat=?" & IIf(setupmodule.Setting.PurchaseAndCostFromBills = "Y", ",lprate=?,prate=?", ""), "") & " where batchno=? And code=?"
                                sqlq.Parameters.AddWithValue("@B_y", ro.Item("qty") + ro.Item("free"))
                                sqlq.Parameters.AddWithValue("@B_a", ro.Item("qty"))
                                sqlq.Parameters.AddWithValue("@fB_a", ro.Item("free"))
                                If (setupmodule.Setting.SaleReturnToPurchaseRate = "N" And ro.Item("flg") = "P") Or (setupmodule.Setting.SaleReturnToPurchaseRate = "Y") Then
                                    sqlq.Parameters.AddWithValue("@supcode", ro.Item("codep"))
                                    sqlq.Parameters.AddWithValue("@supinvo", ro.Item("vcn"))
                                    sqlq.Parameters.AddWithValue("@supdat", Convert.ToDateTime(ro.Item("date")))
                                    If setupmodule.Setting.PurchaseAndCostFromBills = "Y" Then
                                        Dim rate As Double = ro.Item("rate_qty_dis")
                                        If setupmodule.Setting.PurchaseCostWithGST = "Y" Then rate = ro.Item("amount")
                                        ' For comptype containing WINE STORE, assval is added to
                                        ' the rate before dividing, and RateOnUnit is not
                                        ' consulted. For rate 1000, assval 200, qty 10 and free 2,
                                        ' lprate is 1200/12 = 100.
                                        If InStr(comptype, "WINE STORE") > 0 Then
                                            sqlq.Parameters.AddWithValue("@lprate", (rate + (ro!assval)) / (ro.Item("qty") + ro.Item("free")))
                                        ElseIf setupmodule.Setting.RateOnUnit = "2" Then
                                            sqlq.Parameters.AddWithValue("@lprate", rate / ((ro.Item("qty") + ro.Item("free")) / ro.Item("pack")))
                                        Else
                                            sqlq.Parameters.AddWithValue("@lprate", rate / (ro.Item("qty") + ro.Item("free")))
                                        End If
                                        sqlq.Parameters.AddWithValue("@prate", ro.Item("rate"))
                                    End If
                                End If
                                sqlq.Parameters.AddWithValue("@bat", ro.Item("batch"))
                                sqlq.Parameters.AddWithValue("@code", ro.Item("code"))
                                If setupmodule.Setting.SizeStockMRPwise = "Y" Then
                                    sqlq.CommandText = sqlq.CommandText + " and mrp=? "
                                    sqlq.Parameters.AddWithValue("@mrp", Val(ro.Item("mrp")))
                                End If
                            End If
                            sqlq.ExecuteNonQuery()
                        End If
                    Next

                    ' Second godwon pass, this time against items.
                    If setupmodule.Setting.Store <> "01" Then

                        dtsale1 = dtDis.Select("mfritem<>'DELETE' and mfritem<>'CANCEL' and (substring(name,1,3)<>'$$$' and substring(name,1,3)<>'@@@' and substring(name,1,3)<>'###') and flg<>'V' and flg<>'X' and flg<>'J'")

                        For Each ro As DataRow In dtsale1
                            SQLQ1 = "STQ_" & ro.Item("godwon")
                            sqlf = "STF_" & ro.Item("godwon")
                            ' In this pass flg "Q" and "W" rows are skipped; the common pass below
                            ' moves stq_y and stf_y on items for them. Only flag "9" and "5" rows
                            ' reach the per-store columns. Every UPDATE on items also sets syncs to 'N'.
                            If ro.Item("flg") = "Q" Or ro.Item("flg") = "W" Then
                                ' Posted once in the common pass below.
                            ElseIf ro.Item("flag") = "9" Then
                                sqlq = New OleDbCommand
                                sqlq.Connection = cnStock
                                ' Items rows are matched by code only, so every row with the same
                                ' code and godwon changes the same items record.
                                sqlq.CommandText = "UPDATE items SET " & SQLQ1 & "=" & SQLQ1 & "-?, " & sqlf & "=" & sqlf & "-?,syncs='N' where code=?"
                                sqlq.Parameters.AddWithValue("@STQ_q", ro.Item("qty") + ro.Item("free"))
                                sqlq.Parameters.AddWithValue("@STF_f", ro.Item("free"))
                                sqlq.Parameters.AddWithValue("@code", ro.Item("code"))
                                sqlq.ExecuteNonQuery()
                            ElseIf ro.Item("flag") = "5" Then
                                sqlq = New OleDbCommand
                                sqlq.Connection = cnStock
                                sqlq.CommandText = "UPDATE items SET " & SQLQ1 & "=" & SQLQ1 & "+?, " & sqlf & "=" & sqlf & "+?,syncs='N' where code=?"
                                sqlq.Parameters.AddWithValue("@STQ_q", ro.Item("qty") + ro.Item("free"))
                                sqlq.Parameters.AddWithValue("@STF_f", ro.Item("free"))
                                sqlq.Parameters.AddWithValue("@code", ro.Item("code"))
                                sqlq.ExecuteNonQuery()

                            End If

                        Next

                    End If

                    ' cd collects one "?," per filtered row and cdList collects the matching code
                    ' values in the same order. Both feed the IN-list recompute after the loop.
                    Dim cd As String = String.Empty
                    Dim cdList As New List(Of Object)
                    ' Common items pass, which runs whatever the Store setting is.
                    dtsale1 = dtDis.Select("mfritem<>'DELETE' and mfritem<>'CANCEL' and (substring(name,1,3)<>'$$$' and substring(name,1,3)<>'@@@' and substring(name,1,3)<>'###') and flg<>'V' and flg<>'X' and flg<>'J'")

                    For Each ro As DataRow In dtsale1
                        If ro.Item("flg") = "Q" Then
                            sqlq = New OleDbCommand
                            sqlq.Connection = cnStock
                            sqlq.CommandText = "UPDATE items SET stq_y=stq_y-?, stf_y=stf_y-?,syncs='N' where code=?"
                            sqlq.Parameters.AddWithValue("@STQ_q", ro.Item("qty") + ro.Item("free"))
                            sqlq.Parameters.AddWithValue("@STF_f", ro.Item("free"))
                            sqlq.Parameters.AddWithValue("@code", ro.Item("code"))
                            sqlq.ExecuteNonQuery()
                        ElseIf ro.Item("flg") = "W" Then
                            sqlq = New OleDbCommand
                            sqlq.Connection = cnStock
                            sqlq.CommandText = "UPDATE items SET stq_y=stq_y+?, stf_y=stf_y+?,syncs='N' where code=?"
                            sqlq.Parameters.AddWithValue("@STQ_q", ro.Item("qty") + ro.Item("free"))
                            sqlq.Parameters.AddWithValue("@STF_f", ro.Item("free"))
                            sqlq.Parameters.AddWithValue("@code", ro.Item("code"))
                            sqlq.ExecuteNonQuery()
                        ElseIf ro.Item("flag") = "9" Then
                            sqlq = New OleDbCommand
                            sqlq.Connection = cnStock
                            ' On items, IlnQty and IpcsQty are always assigned for flag "9",
                            ' whatever comptype is. On probat this happens only in the TIMBER
                            ' MERCHANT branch.
                            sqlq.CommandText = "UPDATE items SET O_y=O_y+?, O_a=O_a+?, fo_a=fo_a+?,IlnQty=?,IpcsQty=?,syncs='N' where code=?"
                            sqlq.Parameters.AddWithValue("@o_y", ro.Item("qty") + ro.Item("free"))
                            sqlq.Parameters.AddWithValue("@o_a", ro.Item("qty"))
                            sqlq.Parameters.AddWithValue("@fo_a", ro.Item("free"))
                            sqlq.Parameters.AddWithValue("@IlnQty", ro.Item("lnQty"))
                            sqlq.Parameters.AddWithValue("@IpcsQty", ro.Item("pcsQty"))
                            sqlq.Parameters.AddWithValue("@code", ro.Item("code"))
                            sqlq.ExecuteNonQuery()
                        ElseIf ro.Item("flag") = "5" Then
                            sqlq = New OleDbCommand
                            sqlq.Connection = cnStock
                            ' Same optional supplier and rate columns as the probat flag "5"
                            ' updates, matched by code only.
                            sqlq.CommandText = "UPDATE items SET B_y=B_y+?, B_a=B_a+?, fb_a=fb_a+?,RlnQty=?,RpcsQty=?,syncs='N'" & IIf((setupmodule.Setting.SaleReturnToPurchaseRate = "N" And ro.Item("flg") = "P") Or (setupmodule.Setting.SaleReturnToPurchaseRate = "Y"), ",supcode=?,supinvo=?,supdat=?" & IIf(setupmodule.Setting.PurchaseAndCostFromBills = "Y", ",lprate=?,prate=?", ""), "") & " where code=?"
                            sqlq.Parameters.AddWithValue("@B_y", ro.Item("qty") + ro.Item("free"))
                            sqlq.Parameters.AddWithValue("@B_a", ro.Item("qty"))
                            sqlq.Parameters.AddWithValue("@fB_a", ro.Item("free"))
                            sqlq.Parameters.AddWithValue("@RlnQty", ro.Item("lnQty"))
                            sqlq.Parameters.AddWithValue("@RpcsQty", ro.Item("pcsQty"))

                            If (setupmodule.Setting.SaleReturnToPurchaseRate = "N" And ro.Item("flg") = "P") Or (setupmodule.Setting.SaleReturnToPurchaseRate = "Y") Then
                                sqlq.Parameters.AddWithValue("@supcode", ro.Item("codep"))
                                sqlq.Parameters.AddWithValue("@supinvo", ro.Item("vcn"))
                                sqlq.Parameters.AddWithValue("@supdat", Convert.ToDateTime(ro.Item("date")))
                                If setupmodule.Setting.PurchaseAndCostFromBills = "Y" Then
                                    Dim rate As Double = ro.Item("rate_qty_dis")
                                    If setupmodule.Setting.PurchaseCostWithGST = "Y" Then rate = ro.Item("amount")
                                    If setupmodule.Setting.RateOnUnit = "2" Then
                                        sqlq.Parameters.AddWithValue("@lprate", rate / ((ro.Item("qty") + ro.Item("free")) / ro.Item("pack")))
                                    Else
                                        sqlq.Parameters.AddWithValue("@lprate", rate / (ro.Item("qty") + ro.Item("free")))
                                    End If
                                    sqlq.Parameters.AddWithValue("@prate", ro.Item("rate"))
                                End If
                            End If
                            sqlq.Parameters.AddWithValue("@code", ro.Item("code"))
                            sqlq.ExecuteNonQuery()
                        End If

                        ' Runs for every filtered row, even one whose flg and flag matched no
                        ' branch, so its code is still recomputed. A code that appears twice is
                        ' listed twice, which still matches each record once.
                        cd = cd & "?,"
                        cdList.Add(ro.Item("code"))

                    Next
                    ' Drops the trailing comma, so three rows give "?,?,?".
                    If cd.Length > 0 Then cd = Mid(cd, 1, Len(cd) - 1)
                    ' When the filter kept no rows, no recompute runs.
                    If cd.Length > 0 Then
                        sqlq = New OleDbCommand
                        sqlq.Connection = cnStock
                        ' Recomputes from the running totals rather than from this call's amounts.
                        ' With opening 50, b_y 20 and o_y 12, balance becomes 38; freebal and the
                        ' BlnQty/BpcsQty columns follow the same pattern. The _d columns are reset
                        ' to 0, and every batch of each listed code is updated.
                        sqlq.CommandText = "UPDATE probat SET balance=opening+b_y-o_y, freebal=freeope+fb_a-fo_a, o_d=0,b_d=0,fo_d=0,fb_d=0,  BlnQty=OlnQty+RlnQty-IlnQty,BpcsQty=OpcsQty+RpcsQty-IpcsQty  where code in(" & cd & ") "
                        ' The @code0, @code1 names are ignored by OleDb. Only the order matters,
                        ' and it matches the ? list because cd and cdList grew together.
                        For i As Integer = 0 To cdList.Count - 1
                            sqlq.Parameters.AddWithValue("@code" & i, cdList(i))
                        Next
                        sqlq.ExecuteNonQuery()

                        sqlq = New OleDbCommand
                        sqlq.Connection = cnStock
                        ' Same recompute on items, which also marks the records with syncs 'N'.
                        sqlq.CommandText = "UPDATE items SET balance=opening+b_y-o_y, freebal=freeope+fb_a-fo_a, o_d=0,b_d=0,fo_d=0,fb_d=0 ,  BlnQty=OlnQty+RlnQty-IlnQty,BpcsQty=OpcsQty+RpcsQty-IpcsQty,syncs='N'  where code in(" & cd & ") "
                        For i As Integer = 0 To cdList.Count - 1
                            sqlq.Parameters.AddWithValue("@code" & i, cdList(i))
                        Next
                        sqlq.ExecuteNonQuery()
                    End If

                Else
                    ' Without Askbatch "Y", probat is never touched. The godwon pass, common pass
                    ' and recompute below run on items only.
                    If setupmodule.Setting.Store <> "01" Then

                        dtsale1 = dtDis.Select("mfritem<>'DELETE' and mfritem<>'CANCEL' and (substring(name,1,3)<>'$$$' and substring(name,1,3)<>'@@@' and substring(name,1,3)<>'###') and flg<>'V' and flg<>'X' and flg<>'J'")

                        For Each ro As DataRow In dtsale1
                            SQLQ1 = "STQ_" & ro.Item("godwon")
                            sqlf = "STF_" & ro.Item("godwon")
                            If ro.Item("flg") = "Q" Or ro.Item("flg") = "W" Then
                                ' Posted once in the common pass below.
                            ElseIf ro.Item("flag") = "9" Then
                                sqlq = New OleDbCommand
                                sqlq.Connection = cnStock
                                sqlq.CommandText = "UPDATE items SET " & SQLQ1 & "=" & SQLQ1 & "-?, " & sqlf & "=" & sqlf & "-?,syncs='N' where code=?"
                                sqlq.Parameters.AddWithValue("@STQ_q", ro.Item("qty") + ro.Item("free"))
                                sqlq.Parameters.AddWithValue("@STF_f", ro.Item("free"))
                                sqlq.Parameters.AddWithValue("@code", ro.Item("code"))
                                sqlq.ExecuteNonQuery()
                            ElseIf ro.Item("flag") = "5" Then
                                sqlq = New OleDbCommand
                                sqlq.Connection = cnStock
                                sqlq.CommandText = "UPDATE items SET " & SQLQ1 & "=" & SQLQ1 & "+?, " & sqlf & "=" & sqlf & "+?,syncs='N' where code=?"
                                sqlq.Parameters.AddWithValue("@STQ_q", ro.Item("qty") + ro.Item("free"))
                                sqlq.Parameters.AddWithValue("@STF_f", ro.Item("free"))
                                sqlq.Parameters.AddWithValue("@code", ro.Item("code"))
                                sqlq.ExecuteNonQuery()

                            End If

                        Next

                    End If

                    Dim cd As String = String.Empty
                    Dim cdList As New List(Of Object)
                    ' Same filter as every other pass, so the same rows are posted and listed for
                    ' the recompute.
                    dtsale1 = dtDis.Select("mfritem<>'DELETE' and mfritem<>'CANCEL' and (substring(name,1,3)<>'$$$' and substring(name,1,3)<>'@@@' and substring(name,1,3)<>'###') and flg<>'V' and flg<>'X' and flg<>'J'")

                    For Each ro As DataRow In dtsale1
                        If ro.Item("flg") = "Q" Then
                            sqlq = New OleDbCommand
                            sqlq.Connection = cnStock
                            sqlq.CommandText = "UPDATE items SET stq_y=stq_y-?, stf_y=stf_y-?,syncs='N' where code=?"
                            sqlq.Parameters.AddWithValue("@STQ_q", ro.Item("qty") + ro.Item("free"))
                            sqlq.Parameters.AddWithValue("@STF_f", ro.Item("free"))
                            sqlq.Parameters.AddWithValue("@code", ro.Item("code"))
                            sqlq.ExecuteNonQuery()
                        ElseIf ro.Item("flg") = "W" Then
                            sqlq = New OleDbCommand
                            sqlq.Connection = cnStock
                            sqlq.CommandText = "UPDATE items SET stq_y=stq_y+?, stf_y=stf_y+?,syncs='N' where code=?"
                            sqlq.Parameters.AddWithValue("@STQ_q", ro.Item("qty") + ro.Item("free"))
                            sqlq.Parameters.AddWithValue("@STF_f", ro.Item("free"))
                            sqlq.Parameters.AddWithValue("@code", ro.Item("code"))
                            sqlq.ExecuteNonQuery()

                        ElseIf ro.Item("flag") = "9" Then
                            sqlq = New OleDbCommand
                            sqlq.Connection = cnStock
                            ' Same items update as in the batch path: flag "9" adds to the O_
                            ' columns and assigns IlnQty/IpcsQty.
                            sqlq.CommandText = "UPDATE items SET O_y=O_y+?, O_a=O_a+?, fo_a=fo_a+?,IlnQty=?,IpcsQty=?,syncs='N' where code=?"
                            sqlq.Parameters.AddWithValue("@o_y", ro.Item("qty") + ro.Item("free"))
                            sqlq.Parameters.AddWithValue("@o_a", ro.Item("qty"))
                            sqlq.Parameters.AddWithValue("@fo_a", ro.Item("free"))
                            sqlq.Parameters.AddWithValue("@IlnQty", ro.Item("lnQty"))
                            sqlq.Parameters.AddWithValue("@IpcsQty", ro.Item("pcsQty"))
                            sqlq.Parameters.AddWithValue("@code", ro.Item("code"))
                            sqlq.ExecuteNonQuery()
                        ElseIf ro.Item("flag") = "5" Then
                            sqlq = New OleDbCommand
                            sqlq.Connection = cnStock
                            ' The supplier and rate columns follow the same condition as in the
                            ' batch path. The parameter block below must use the identical test.
                            sqlq.CommandText = "UPDATE items SET B_y=B_y+?, B_a=B_a+?, fb_a=fb_a+?,RlnQty=?,RpcsQty=?,syncs='N'" & IIf((setupmodule.Setting.SaleReturnToPurchaseRate = "N" And ro.Item("flg") = "P") Or (setupmodule.Setting.SaleReturnToPurchaseRate = "Y"), ",supcode=?,supinvo=?,supdat=?" & IIf(setupmodule.Setting.PurchaseAndCostFromBills = "Y", ",lprate=?,prate=?", ""), "") & " where code=?"
                            sqlq.Parameters.AddWithValue("@B_y", ro.Item("qty") + ro.Item("free"))
                            sqlq.Parameters.AddWithValue("@B_a", ro.Item("qty"))
                            sqlq.Parameters.AddWithValue("@fB_a", ro.Item("free"))
                            sqlq.Parameters.AddWithValue("@RlnQty", ro.Item("lnQty"))
                            sqlq.Parameters.AddWithValue("@RpcsQty", ro.Item("pcsQty"))

                            If (setupmodule.Setting.SaleReturnToPurchaseRate = "N" And ro.Item("flg") = "P") Or (setupmodule.Setting.SaleReturnToPurchaseRate = "Y") Then
                                sqlq.Parameters.AddWithValue("@supcode", ro.Item("codep"))
                                sqlq.Parameters.AddWithValue("@supinvo", ro.Item("vcn"))
                                sqlq.Parameters.AddWithValue("@supdat", Convert.ToDateTime(ro.Item("date")))
                                If setupmodule.Setting.PurchaseAndCostFromBills = "Y" Then
                                    Dim rate As Double = ro.Item("rate_qty_dis")
                                    If setupmodule.Setting.PurchaseCostWithGST = "Y" Then rate = ro.Item("amount")
                                    If setupmodule.Setting.RateOnUnit = "2" Then
                                        sqlq.Parameters.AddWithValue("@lprate", rate / ((ro.Item("qty") + ro.Item("free")) / ro.Item("pack")))
                                    Else
                                        sqlq.Parameters.AddWithValue("@lprate", rate / (ro.Item("qty") + ro.Item("free")))
                                    End If
                                    sqlq.Parameters.AddWithValue("@prate", ro.Item("rate"))
                                End If
                            End If
                            sqlq.Parameters.AddWithValue("@code", ro.Item("code"))
                            sqlq.ExecuteNonQuery()
                        End If

                        ' Every filtered row contributes a code, as in the batch path.
                        cd = cd & "?,"
                        cdList.Add(ro.Item("code"))

                    Next
                    If cd.Length > 0 Then cd = Mid(cd, 1, Len(cd) - 1)
                    If cd.Length > 0 Then
                        sqlq = New OleDbCommand
                        sqlq.Connection = cnStock
                        ' Only items is recomputed here, since this path posts nothing to probat.
                        sqlq.CommandText = "UPDATE items SET balance=opening+b_y-o_y, freebal=freeope+fb_a-fo_a, o_d=0,b_d=0,fo_d=0,fb_d=0   ,BlnQty=OlnQty+RlnQty-IlnQty,BpcsQty=OpcsQty+RpcsQty-IpcsQty,syncs='N'  where code in(" & cd & ") "
                        For i As Integer = 0 To cdList.Count - 1
                            sqlq.Parameters.AddWithValue("@code" & i, cdList(i))
                        Next
                        sqlq.ExecuteNonQuery()
                    End If

                End If

                ' The connection is closed here when every pass completes, and in Finally otherwise.
                cnStock.Close()

            End If

        Catch ex As Exception
            ' Shows the full exception text and returns normally, so the caller is not told of the
            ' failure. UPDATEs that ran before the exception stay in the database, because the
            ' commands run without a transaction.
            MsgBox(ex.ToString)

        Finally
            ' Closing an OleDbConnection that is already closed does nothing, so this is harmless
            ' after the normal Close above.
            If cnStock IsNot Nothing Then cnStock.Close()
        End Try
        Exit Sub

    End Sub

End Module
