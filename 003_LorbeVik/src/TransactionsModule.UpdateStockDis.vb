' Applies the quantity movements in the rows of dtDis to the items table, and also to the probat
' table when stp_askbatch is "Y", all through one OleDb connection. Update_StockDis filters the
' rows with the same DataTable.Select expression and makes several passes over them. When
' stp_Store is not "01", a first pass moves the per-store STQ_/STF_ columns. A second pass updates
' the stq_y, O_ and B_ counters according to each row's flg and flag. A final bulk statement then
' recomputes balances for every code collected along the way. StockColumn builds the per-store
' column names spliced into the SQL, AddCodeParameters expands the code list into positional
' placeholders, and any exception ends in a message box instead of reaching the caller.
Imports System.Data.OleDb
Imports System.Drawing.Text
Imports System.Security.Cryptography
Imports System.Web.Script.Serialization
Imports System.Linq
Imports System.Collections.Generic
Imports System.Data.Common
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json
Imports System.Data.SqlClient
Imports LorbeVik.TransactionsModule
Partial Module TransactionsModule

    ''' <summary>
    ''' Each row must supply the columns read below: mfritem, name, flg, flag, qty, free, code,
    ''' godwon, batch, mrp, codep, vcn, date, rate, rate_qty_dis, pack, lnQty and pcsQty, plus sph,
    ''' cyl, axis, addd, wtQty, htQty and assval on the branches that read them. No transaction
    ''' wraps the commands, so statements that ran before an exception stay in effect.
    ''' </summary>
    Public Sub Update_StockDis(ByVal dtDis As DataTable)
        ' Declared outside the Try so the Finally block can reach it; it stays Nothing when the
        ' setting check fails, and the Finally guard allows for that.
        Dim gcn1 As OleDbConnection = Nothing
        Try
            ' Only the exact text "Y" enables any update; any other value skips the whole routine
            ' and no connection is opened.
            If stp_MaintainStockItems = "Y" Then
                gcn1 = New OleDbConnection
                gcn1.ConnectionString = connectionString
                ' Opened once before all passes and shared by every command below; a failure to
                ' open lands in the Catch block.
                gcn1.Open()
                Dim qtyColumn As String
                Dim freeColumn As String
                Dim cmd As OleDbCommand
                ' stp_askbatch is trimmed before comparing, unlike the other settings, which are
                ' compared as they are. With "Y" both probat and items are updated; otherwise only
                ' items changes.
                If Trim(stp_askbatch) = "Y" Then
                    ' The per-store STQ_/STF_ columns are moved only when stp_Store differs from
                    ' "01"; with "01" they are never touched.
                    If stp_Store <> "01" Then
                        ' The filter drops rows whose mfritem is DELETE or CANCEL, whose name
                        ' starts with $$$, @@@ or ###, or whose flg is V, X or J. DataTable
                        ' SUBSTRING counts from 1. dtDis is not changed between passes, so every
                        ' pass sees the same rows in the same order. In this pass only flag is
                        ' tested, so a row with flg "Q" or "W" still moves the store columns here.
                        For Each r As DataRow In dtDis.Select("mfritem<>'DELETE' and mfritem<>'CANCEL' and (substring(name,1,3)<>'$$$' and substring(name,1,3)<>'@@@' and substring(name,1,3)<>'###') and flg<>'V' and flg<>'X' and flg<>'J'")
                            ' Column names cannot be passed as OleDb parameters, so they are built
                            ' as text. A godwon of "03" gives STQ_03 and STF_03. A godwon
                            ' containing any other character makes StockColumn throw, which ends
                            ' the routine in the Catch block.
                            qtyColumn = StockColumn("STQ_", r.Item("godwon"))
                            freeColumn = StockColumn("STF_", r.Item("godwon"))
                            ' flag "9" subtracts from the store columns and flag "5" adds to them.
                            ' Any other flag leaves the row out of this pass.
                            If r.Item("flag") = "9" Then
                                cmd = New OleDbCommand
                                cmd.Connection = gcn1
                                ' Optical matching applies only when comptype contains "OPTICALS"
                                ' and stp_OpticalPower is "Y". VB's And evaluates both sides,
                                ' which has no side effect here.
                                If InStr(comptype, "OPTICALS") > 0 And stp_OpticalPower = "Y" Then
                                    ' OleDb binds placeholders by position, so the AddWithValue
                                    ' calls must follow the ? order exactly, and their names are
                                    ' ignored. The quantity column drops by qty plus free and the
                                    ' free column by free alone: qty 8 and free 2 lower STQ_ by 10
                                    ' and STF_ by 2.
                                    cmd.CommandText = "UPDATE probat SET " & qtyColumn & "=" & qtyColumn & "-?, " & freeColumn & "=" & freeColumn & "-?  where sph=? and cyl=? and axis=? and  addd=? And code=?"
                                    cmd.Parameters.AddWithValue("@STQ_q", r.Item("qty") + r.Item("free"))
                                    cmd.Parameters.AddWithValue("@STF_f", r.Item("free"))
                                    ' sph, cyl, axis and addd are compared as strings, so the
                                    ' stored values must equal the ToString form of the row
                                    ' values.
                                    cmd.Parameters.AddWithValue("@sph", r.Item("sph").ToString())
                                    cmd.Parameters.AddWithValue("@cyl", r.Item("cyl").ToString())
                                    cmd.Parameters.AddWithValue("@axis", r.Item("axis").ToString())
                                    cmd.Parameters.AddWithValue("@addd", r.Item("addd").ToString())
                                    cmd.Parameters.AddWithValue("@code", r.Item("code"))
                                Else
                                    ' Outside the optical case the probat row is located by
                                    ' batchno and code.
                                    cmd.CommandText = "UPDATE probat SET " & qtyColumn & "=" & qtyColumn & "-?, " & freeColumn & "=" & freeColumn & "-? where batchno=? And code=?"
                                    cmd.Parameters.AddWithValue("@STQ_q", r.Item("qty") + r.Item("free"))
                                    cmd.Parameters.AddWithValue("@STF_f", r.Item("free"))
                                    cmd.Parameters.AddWithValue("@bat", r.Item("batch"))
                                    cmd.Parameters.AddWithValue("@code", r.Item("code"))
                                    ' The mrp clause is appended after the code placeholder, and
                                    ' its parameter is added last, which keeps the text and the
                                    ' parameter list aligned. Val reads the leading number of the
                                    ' text, so "12.5 x" becomes 12.5 and text with no leading
                                    ' number becomes 0.
                                    If stp_SizeStockMRPwise = "Y" Then
                                        cmd.CommandText += " and mrp=? "
                                        cmd.Parameters.AddWithValue("@mrp", Val(r.Item("mrp")))
                                    End If
                                End If
                                ' If no probat row matches, ExecuteNonQuery affects zero rows
                                ' without raising an error, and the loop carries on.
                                cmd.ExecuteNonQuery()
                            ElseIf r.Item("flag") = "5" Then
                                ' Mirrors the flag "9" branch with + in place of -, so a flag "5"
                                ' row raises the store quantity column by qty plus free and the
                                ' free column by free.
                                cmd = New OleDbCommand
                                cmd.Connection = gcn1
                                If InStr(comptype, "OPTICALS") > 0 And stp_OpticalPower = "Y" Then
                                    cmd.CommandText = "UPDATE probat SET " & qtyColumn & "=" & qtyColumn & "+?, " & freeColumn & "=" & freeColumn & "+?  where sph=? and cyl=? and axis=? and  addd=? And code=?"
                                    cmd.Parameters.AddWithValue("@STQ_q", r.Item("qty") + r.Item("free"))
                                    cmd.Parameters.AddWithValue("@STF_f", r.Item("free"))
                                    cmd.Parameters.AddWithValue("@sph", r.Item("sph").ToString())
                                    cmd.Parameters.AddWithValue("@cyl", r.Item("cyl").ToString())
                                    cmd.Parameters.AddWithValue("@axis", r.Item("axis").ToString())
                                    cmd.Parameters.AddWithValue("@addd", r.Item("addd").ToString())
                                    cmd.Parameters.AddWithValue("@code", r.Item("code"))
                                Else
                                    cmd.CommandText = "UPDATE probat SET " & qtyColumn & "=" & qtyColumn & "+?, " & freeColumn & "=" & freeColumn & "+? where batchno=? And code=?"
                                    cmd.Parameters.AddWithValue("@STQ_q", r.Item("qty") + r.Item("free"))
                                    cmd.Parameters.AddWithValue("@STF_f", r.Item("free"))
                                    cmd.Parameters.AddWithValue("@bat", r.Item("batch"))
                                    cmd.Parameters.AddWithValue("@code", r.Item("code"))
                                    If stp_SizeStockMRPwise = "Y" Then
                                        cmd.CommandText += " and mrp=? "
                                        cmd.Parameters.AddWithValue("@mrp", Val(r.Item("mrp")))
                                    End If
                                End If
                                cmd.ExecuteNonQuery()
                            End If
                        Next
                    End If
                    ' This probat pass runs whatever stp_Store is. flg is checked before flag, so
                    ' a "Q" or "W" row never reaches the O_ or B_ updates in this pass.
                    For Each r As DataRow In dtDis.Select("mfritem<>'DELETE' and mfritem<>'CANCEL' and (substring(name,1,3)<>'$$$' and substring(name,1,3)<>'@@@' and substring(name,1,3)<>'###') and flg<>'V' and flg<>'X' and flg<>'J'")
                        ' Q and W rows are always matched by batchno and code, with no optical or
                        ' timber variant. Q subtracts qty plus free from stq_y and free from
                        ' stf_y; W adds the same amounts.
                        If r.Item("flg") = "Q" Then
                            cmd = New OleDbCommand
                            cmd.Connection = gcn1
                            cmd.CommandText = "UPDATE probat SET stq_y=stq_y-?, stf_y=stf_y-? where batchno=? And code=?"
                            cmd.Parameters.AddWithValue("@STQ_q", r.Item("qty") + r.Item("free"))
                            cmd.Parameters.AddWithValue("@STF_f", r.Item("free"))
                            cmd.Parameters.AddWithValue("@bat", r.Item("batch"))
                            cmd.Parameters.AddWithValue("@code", r.Item("code"))
                            If stp_SizeStockMRPwise = "Y" Then
                                cmd.CommandText += " and mrp=? "
                                cmd.Parameters.AddWithValue("@mrp", Val(r.Item("mrp")))
                            End If
                            cmd.ExecuteNonQuery()
                        ElseIf r.Item("flg") = "W" Then
                            cmd = New OleDbCommand
                            cmd.Connection = gcn1
                            cmd.CommandText = "UPDATE probat SET stq_y=stq_y+?, stf_y=stf_y+? where batchno=? And code=?"
                            cmd.Parameters.AddWithValue("@STQ_q", r.Item("qty") + r.Item("free"))
                            cmd.Parameters.AddWithValue("@STF_f", r.Item("free"))
                            cmd.Parameters.AddWithValue("@bat", r.Item("batch"))
                            cmd.Parameters.AddWithValue("@code", r.Item("code"))
                            If stp_SizeStockMRPwise = "Y" Then
                                cmd.CommandText += " and mrp=? "
                                cmd.Parameters.AddWithValue("@mrp", Val(r.Item("mrp")))
                            End If
                            cmd.ExecuteNonQuery()
                        ElseIf r.Item("flag") = "9" Then
                            cmd = New OleDbCommand
                            cmd.Connection = gcn1
                            If InStr(comptype, "OPTICALS") > 0 And stp_OpticalPower = "Y" Then
                                cmd.CommandText = "UPDATE probat SET O_y=O_y+?, O_a=O_a+?, fo_a=fo_a+? where sph=? and cyl=? and axis=? and  addd=? And code=?"
                                cmd.Parameters.AddWithValue("@o_y", r.Item("qty") + r.Item("free"))
                                cmd.Parameters.AddWithValue("@o_a", r.Item("qty"))
                                cmd.Parameters.AddWithValue("@fo_a", r.Item("free"))
                                cmd.Parameters.AddWithValue("@sph", r.Item("sph").ToString())
                                cmd.Parameters.AddWithValue("@cyl", r.Item("cyl").ToString())
                                cmd.Parameters.AddWithValue("@axis", r.Item("axis").ToString())
                                cmd.Parameters.AddWithValue("@addd", r.Item("addd").ToString())
                                cmd.Parameters.AddWithValue("@code", r.Item("code"))
                            ElseIf comptype = "TIMBER MERCHANT" Then
                                cmd.CommandText = "UPDATE probat SET O_y=O_y+?, O_a=O_a+?, fo_a=fo_a+?,IlnQty=?,IpcsQty=? where wtQty=? and htQty=?  And code=?"
                                cmd.Parameters.AddWithValue("@o_y", r.Item("qty") + r.Item("free"))
                                cmd.Parameters.AddWithValue("@o_a", r.Item("qty"))
                                cmd.Parameters.AddWithValue("@fo_a", r.Item("free"))
                                cmd.Parameters.AddWithValue("@IlnQty", r.Item("lnQty"))
                                cmd.Parameters.AddWithValue("@IpcsQty", r.Item("pcsQty"))
                                cmd.Parameters.AddWithValue("@wtQty", r.Item("wtQty"))
                                cmd.Parameters.AddWithValue("@htQty", r.Item("htQty"))
                                cmd.Parameters.AddWithValue("@code", r.Item("code"))
                            Else
                                ' The general case matches by batchno and code, with the optional
                                ' mrp clause appended after them as in the store pass.
                                cmd.CommandText = "UPDATE probat SET O_y=O_y+?, O_a=O_a+?, fo_a=fo_a+? where batchno=? And code=?"
                                cmd.Parameters.AddWithValue("@o_y", r.Item("qty") + r.Item("free"))
                                cmd.Parameters.AddWithValue("@o_a", r.Item("qty"))
                                cmd.Parameters.AddWithValue("@fo_a", r.Item("free"))
                                cmd.Parameters.AddWithValue("@bat", r.Item("batch"))
                                cmd.Parameters.AddWithValue("@code", r.Item("code"))
                                If stp_SizeStockMRPwise = "Y" Then
                                    cmd.CommandText += " and mrp=? "
                                    cmd.Parameters.AddWithValue("@mrp", Val(r.Item("mrp")))
                                End If
                            End If
                            cmd.ExecuteNonQuery()
                        ElseIf r.Item("flag") = "5" Then
                            cmd = New OleDbCommand
                            cmd.Connection = gcn1
                            If InStr(comptype, "OPTICALS") > 0 And stp_OpticalPower = "Y" Then
                                ' VB gives And priority over Or, so the extra columns are written
                                ' when the setting is "N" and flg is "P", or whenever the setting
                                ' is "Y". The same test is repeated before the parameters are
                                ' added. The two tests must stay identical, or the placeholder
                                ' count and parameter count will differ. IIf evaluates both of its
                                ' branches, which is harmless here because both are plain strings.
                                cmd.CommandText = "UPDATE probat SET B_y=B_y+?, B_a=B_a+?, fb_a=fb_a+?" & IIf(stp_SaleReturnToPurchaseRate = "N" And r.Item("flg") = "P" Or stp_SaleReturnToPurchaseRate = "Y", ",supcode=?,supinvo=?,supdat=?" & IIf(stp_PurchaseAndCostFromBills = "Y", ",lprate=?,prate=?", ""), "") & " where sph=? and cyl=? and axis=? and  addd=? And code=?"
                                cmd.Parameters.AddWithValue("@B_y", r.Item("qty") + r.Item("free"))
                                cmd.Parameters.AddWithValue("@B_a", r.Item("qty"))
                                cmd.Parameters.AddWithValue("@fB_a", r.Item("free"))
                                If stp_SaleReturnToPurchaseRate = "N" And r.Item("flg") = "P" Or stp_SaleReturnToPurchaseRate = "Y" Then
                                    cmd.Parameters.AddWithValue("@supcode", r.Item("codep"))
                                    cmd.Parameters.AddWithValue("@supinvo", r.Item("vcn"))
                                    ' Convert.ToDateTime throws on a value it cannot read as a
                                    ' date, which sends the routine to the Catch block.
                                    cmd.Parameters.AddWithValue("@supdat", Convert.ToDateTime(r.Item("date")))
                                    If stp_PurchaseAndCostFromBills = "Y" Then
                                        ' With stp_RateOnUnit "2" the cost is per pack:
                                        ' rate_qty_dis 500, qty 8, free 2 and pack 5 give 500 /
                                        ' (10 / 5) = 250. Otherwise it is per unit, giving 500 /
                                        ' 10 = 50. prate is taken from rate unchanged.
                                        If stp_RateOnUnit = "2" Then
                                            cmd.Parameters.AddWithValue("@lprate", r.Item("rate_qty_dis") / ((r.Item("qty") + r.Item("free")) / r.Item("pack")))
                                        Else
                                            cmd.Parameters.AddWithValue("@lprate", r.Item("rate_qty_dis") / (r.Item("qty") + r.Item("free")))
                                        End If
                                        cmd.Parameters.AddWithValue("@prate", r.Item("rate"))
                                    End If
                                End If
                                ' The match values come after the optional SET values because the
                                ' WHERE placeholders sit at the end of the command text.
                                cmd.Parameters.AddWithValue("@sph", r.Item("sph").ToString())
                                cmd.Parameters.AddWithValue("@cyl", r.Item("cyl").ToString())
                                cmd.Parameters.AddWithValue("@axis", r.Item("axis").ToString())
                                cmd.Parameters.AddWithValue("@addd", r.Item("addd").ToString())
                                cmd.Parameters.AddWithValue("@code", r.Item("code"))
                            Else
                                If comptype = "TIMBER MERCHANT" Then
                                    ' Timber form of the flag "5" update. RlnQty and RpcsQty are
                                    ' overwritten, the same optional supplier columns follow, and
                                    ' rows are matched by wtQty, htQty and code.
                                    cmd.CommandText = "UPDATE probat SET B_y=B_y+?, B_a=B_a+?, fb_a=fb_a+?,RlnQty=?,RpcsQty=?" & IIf(stp_SaleReturnToPurchaseRate = "N" And r.Item("flg") = "P" Or stp_SaleReturnToPurchaseRate = "Y", ",supcode=?,supinvo=?,supdat=?" & IIf(stp_PurchaseAndCostFromBills = "Y", ",lprate=?,prate=?", ""), "") & " where wtQty=? and htQty=? And code=?"
                                    cmd.Parameters.AddWithValue("@B_y", r.Item("qty") + r.Item("free"))
                                    cmd.Parameters.AddWithValue("@B_a", r.Item("qty"))
                                    cmd.Parameters.AddWithValue("@fB_a", r.Item("free"))
                                    cmd.Parameters.AddWithValue("@RlnQty", r.Item("lnQty"))
                                    cmd.Parameters.AddWithValue("@RpcsQty", r.Item("pcsQty"))
                                    If stp_SaleReturnToPurchaseRate = "N" And r.Item("flg") = "P" Or stp_SaleReturnToPurchaseRate = "Y" Then
                                        cmd.Parameters.AddWithValue("@supcode", r.Item("codep"))
                                        cmd.Parameters.AddWithValue("@supinvo", r.Item("vcn"))
                                        cmd.Parameters.AddWithValue("@supdat", Convert.ToDateTime(r.Item("date")))
                                        If stp_PurchaseAndCostFromBills = "Y" Then
                                            If stp_RateOnUnit = "2" Then
                                                cmd.Parameters.AddWithValue("@lprate", r.Item("rate_qty_dis") / ((r.Item("qty") + r.Item("free")) / r.Item("pack")))
                                            Else
                                                cmd.Parameters.AddWithValue("@lprate", r.Item("rate_qty_dis") / (r.Item("qty") + r.Item("free")))
                                            End If
                                            cmd.Parameters.AddWithValue("@prate", r.Item("rate"))
                                        End If
                                    End If
                                    ' Added only after the optional supplier and rate values, to
                                    ' match the order of the placeholders in the text.
                                    cmd.Parameters.AddWithValue("@wtQty", r.Item("wtQty"))
                                    cmd.Parameters.AddWithValue("@htQty", r.Item("htQty"))
                                    cmd.Parameters.AddWithValue("@code", r.Item("code"))
                                Else
                                    cmd.CommandText = "UPDATE probat SET B_y=B_y+?, B_a=B_a+?, fb_a=fb_a+?" & IIf(stp_SaleReturnToPurchaseRate = "N" And r.Item("flg") = "P" Or stp_SaleReturnToPurchaseRate = "Y", ",supcode=?,supinvo=?,supdat=?" & IIf(stp_PurchaseAndCostFromBills = "Y", ",lprate=?,prate=?", ""), "") & " where batchno=? And code=?"
                                    cmd.Parameters.AddWithValue("@B_y", r.Item("qty") + r.Item("free"))
                                    cmd.Parameters.AddWithValue("@B_a", r.Item("qty"))
                                    cmd.Parameters.AddWithValue("@fB_a", r.Item("free"))
                                    If stp_SaleReturnToPurchaseRate = "N" And r.Item("flg") = "P" Or stp_SaleReturnToPurchaseRate = "Y" Then
                                        cmd.Parameters.AddWithValue("@supcode", r.Item("codep"))
                                        cmd.Parameters.AddWithValue("@supinvo", r.Item("vcn"))
                                        cmd.Parameters.AddWithValue("@supdat", Convert.ToDateTime(r.Item("date")))
                                        If stp_PurchaseAndCostFromBills = "Y" Then
                                            ' When comptype contains "WINE STORE", assval is added
                                            ' before dividing by qty plus free, and stp_RateOnUnit
                                            ' is ignored: rate_qty_dis 500, assval 100, qty 8 and
                                            ' free 2 give 60.
                                            If InStr(comptype, "WINE STORE") > 0 Then
                                                cmd.Parameters.AddWithValue("@lprate", (r.Item("rate_qty_dis") + r.Item("assval")) / (r.Item("qty") + r.Item("free")))
                                            Else
                                                If stp_RateOnUnit = "2" Then
                                                    cmd.Parameters.AddWithValue("@lprate", r.Item("rate_qty_dis") / ((r.Item("qty") + r.Item("free")) / r.Item("pack")))
                                                Else
                                                    cmd.Parameters.AddWithValue("@lprate", r.Item("rate_qty_dis") / (r.Item("qty") + r.Item("free")))
                                                End If
                                            End If
                                            cmd.Parameters.AddWithValue("@prate", r.Item("rate"))
                                        End If
                                    End If
                                    ' batch and code follow the optional values. The mrp
                                    ' placeholder, when present, is appended after them, so the
                                    ' order still holds.
                                    cmd.Parameters.AddWithValue("@bat", r.Item("batch"))
                                    cmd.Parameters.AddWithValue("@code", r.Item("code"))
                                    If stp_SizeStockMRPwise = "Y" Then
                                        cmd.CommandText += " and mrp=? "
                                        cmd.Parameters.AddWithValue("@mrp", Val(r.Item("mrp")))
                                    End If
                                End If
                            End If
                            cmd.ExecuteNonQuery()
                        End If
                    Next
                    ' The per-store pass again, now on items, where rows are matched by code
                    ' alone. Unlike the probat store pass, flg is checked first here, so a Q or W
                    ' row adjusts stq_y and stf_y and never reaches the STQ_/STF_ columns.
                    If stp_Store <> "01" Then
                        For Each r As DataRow In dtDis.Select("mfritem<>'DELETE' and mfritem<>'CANCEL' and (substring(name,1,3)<>'$$$' and substring(name,1,3)<>'@@@' and substring(name,1,3)<>'###') and flg<>'V' and flg<>'X' and flg<>'J'")
                            qtyColumn = StockColumn("STQ_", r.Item("godwon"))
                            freeColumn = StockColumn("STF_", r.Item("godwon"))
                            If r.Item("flg") = "Q" Then
                                cmd = New OleDbCommand
                                cmd.Connection = gcn1
                                ' Every items update in this routine also sets syncs to 'N'.
                                cmd.CommandText = "UPDATE items SET stq_y=stq_y-?, stf_y=stf_y-?,syncs='N' where code=?"
                                cmd.Parameters.AddWithValue("@STQ_q", r.Item("qty") + r.Item("free"))
                                cmd.Parameters.AddWithValue("@STF_f", r.Item("free"))
                                cmd.Parameters.AddWithValue("@code", r.Item("code"))
                                cmd.ExecuteNonQuery()
                            ElseIf r.Item("flg") = "W" Then
                                cmd = New OleDbCommand
                                cmd.Connection = gcn1
                                cmd.CommandText = "UPDATE items SET stq_y=stq_y+?, stf_y=stf_y+?,syncs='N' where code=?"
                                cmd.Parameters.AddWithValue("@STQ_q", r.Item("qty") + r.Item("free"))
                                cmd.Parameters.AddWithValue("@STF_f", r.Item("free"))
                                cmd.Parameters.AddWithValue("@code", r.Item("code"))
                                cmd.ExecuteNonQuery()
                            ElseIf r.Item("flag") = "9" Then
                                cmd = New OleDbCommand
                                cmd.Connection = gcn1
                                ' Same per-store arithmetic as on probat: with qty 8 and free 2
                                ' the STQ_ column drops by 10 and the STF_ column by 2.
                                cmd.CommandText = "UPDATE items SET " & qtyColumn & "=" & qtyColumn & "-?, " & freeColumn & "=" & freeColumn & "-?,syncs='N' where code=?"
                                cmd.Parameters.AddWithValue("@STQ_q", r.Item("qty") + r.Item("free"))
                                cmd.Parameters.AddWithValue("@STF_f", r.Item("free"))
                                cmd.Parameters.AddWithValue("@code", r.Item("code"))
                                cmd.ExecuteNonQuery()
                            ElseIf r.Item("flag") = "5" Then
                                cmd = New OleDbCommand
                                cmd.Connection = gcn1
                                cmd.CommandText = "UPDATE items SET " & qtyColumn & "=" & qtyColumn & "+?, " & freeColumn & "=" & freeColumn & "+?,syncs='N' where code=?"
                                cmd.Parameters.AddWithValue("@STQ_q", r.Item("qty") + r.Item("free"))
                                cmd.Parameters.AddWithValue("@STF_f", r.Item("free"))
                                cmd.Parameters.AddWithValue("@code", r.Item("code"))
                                cmd.ExecuteNonQuery()
                            End If
                        Next
                    End If
                    ' Collects the code of every filtered row, including rows whose flg and flag
                    ' match no branch, so each of them is rebalanced at the end. Codes are added
                    ' once per row, so duplicates are possible. They do not change the result,
                    ' because the rebalance only derives columns from stored ones.
                    Dim codes As New List(Of Object)
                    For Each r As DataRow In dtDis.Select("mfritem<>'DELETE' and mfritem<>'CANCEL' and (substring(name,1,3)<>'$$$' and substring(name,1,3)<>'@@@' and substring(name,1,3)<>'###') and flg<>'V' and flg<>'X' and flg<>'J'")
                        If r.Item("flg") = "Q" Then
                            cmd = New OleDbCommand
                            cmd.Connection = gcn1
                            cmd.CommandText = "UPDATE items SET stq_y=stq_y-?, stf_y=stf_y-?,syncs='N' where code=?"
                            cmd.Parameters.AddWithValue("@STQ_q", r.Item("qty") + r.Item("free"))
                            cmd.Parameters.AddWithValue("@STF_f", r.Item("free"))
                            cmd.Parameters.AddWithValue("@code", r.Item("code"))
                            cmd.ExecuteNonQuery()
                        ElseIf r.Item("flg") = "W" Then
                            cmd = New OleDbCommand
                            cmd.Connection = gcn1
                            cmd.CommandText = "UPDATE items SET stq_y=stq_y+?, stf_y=stf_y+?,syncs='N' where code=?"
                            cmd.Parameters.AddWithValue("@STQ_q", r.Item("qty") + r.Item("free"))
                            cmd.Parameters.AddWithValue("@STF_f", r.Item("free"))
                            cmd.Parameters.AddWithValue("@code", r.Item("code"))
                            cmd.ExecuteNonQuery()
                        ElseIf r.Item("flag") = "9" Then
                            cmd = New OleDbCommand
                            cmd.Connection = gcn1
                            ' Unlike the probat pass, this items update writes IlnQty and IpcsQty
                            ' for every comptype, overwriting them with lnQty and pcsQty.
                            cmd.CommandText = "UPDATE items SET O_y=O_y+?, O_a=O_a+?, fo_a=fo_a+?,IlnQty=?,IpcsQty=?,syncs='N' where code=?"
                            cmd.Parameters.AddWithValue("@o_y", r.Item("qty") + r.Item("free"))
                            cmd.Parameters.AddWithValue("@o_a", r.Item("qty"))
                            cmd.Parameters.AddWithValue("@fo_a", r.Item("free"))
                            cmd.Parameters.AddWithValue("@IlnQty", r.Item("lnQty"))
                            cmd.Parameters.AddWithValue("@IpcsQty", r.Item("pcsQty"))
                            cmd.Parameters.AddWithValue("@code", r.Item("code"))
                            cmd.ExecuteNonQuery()
                        ElseIf r.Item("flag") = "5" Then
                            cmd = New OleDbCommand
                            cmd.Connection = gcn1
                            ' Carries the same optional supplier and rate columns as the probat
                            ' pass, with the same precedence: (setting "N" and flg "P") or setting
                            ' "Y". Items are matched by code alone.
                            cmd.CommandText = "UPDATE items SET B_y=B_y+?, B_a=B_a+?, fb_a=fb_a+?,RlnQty=?,RpcsQty=?,syncs='N'" & IIf(stp_SaleReturnToPurchaseRate = "N" And r.Item("flg") = "P" Or stp_SaleReturnToPurchaseRate = "Y", ",supcode=?,supinvo=?,supdat=?" & IIf(stp_PurchaseAndCostFromBills = "Y", ",lprate=?,prate=?", ""), "") & " where code=?"
                            cmd.Parameters.AddWithValue("@B_y", r.Item("qty") + r.Item("free"))
                            cmd.Parameters.AddWithValue("@B_a", r.Item("qty"))
                            cmd.Parameters.AddWithValue("@fB_a", r.Item("free"))
                            cmd.Parameters.AddWithValue("@RlnQty", r.Item("lnQty"))
                            cmd.Parameters.AddWithValue("@RpcsQty", r.Item("pcsQty"))
                            If stp_SaleReturnToPurchaseRate = "N" And r.Item("flg") = "P" Or stp_SaleReturnToPurchaseRate = "Y" Then
                                cmd.Parameters.AddWithValue("@supcode", r.Item("codep"))
                                cmd.Parameters.AddWithValue("@supinvo", r.Item("vcn"))
                                cmd.Parameters.AddWithValue("@supdat", Convert.ToDateTime(r.Item("date")))
                                If stp_PurchaseAndCostFromBills = "Y" Then
                                    If stp_RateOnUnit = "2" Then
                                        cmd.Parameters.AddWithValue("@lprate", r.Item("rate_qty_dis") / ((r.Item("qty") + r.Item("free")) / r.Item("pack")))
                                    Else
                                        cmd.Parameters.AddWithValue("@lprate", r.Item("rate_qty_dis") / (r.Item("qty") + r.Item("free")))
                                    End If
                                    cmd.Parameters.AddWithValue("@prate", r.Item("rate"))
                                End If
                            End If
                            cmd.Parameters.AddWithValue("@code", r.Item("code"))
                            cmd.ExecuteNonQuery()
                        End If
                        ' Runs after the branch for every row, even when no update was executed.
                        codes.Add(r.Item("code"))
                    Next
                    ' The guard is needed because an empty list would produce "in()", which is not
                    ' valid SQL.
                    If codes.Count > 0 Then
                        cmd = New OleDbCommand
                        cmd.Connection = gcn1
                        ' Runs once after all increments, so balances reflect every row. For
                        ' example, opening 10, b_y 5 and o_y 3 give balance 12, and freeope 2,
                        ' fb_a 1 and fo_a 0 give freebal 3. o_d, b_d, fo_d and fb_d are reset to
                        ' 0, and BlnQty and BpcsQty are recomputed the same way. Every probat row
                        ' with a listed code is rebalanced, not only the batch that moved. The
                        ' code parameters are the only ones on this command, so they line up with
                        ' the ? list.
                        cmd.CommandText = "UPDATE probat SET balance=opening+b_y-o_y, freebal=freeope+fb_a-fo_a, o_d=0,b_d=0,fo_d=0,fb_d=0,  BlnQty=OlnQty+RlnQty-IlnQty,BpcsQty=OpcsQty+RpcsQty-IpcsQty  where code in(" & AddCodeParameters(cmd, codes) & ") "
                        cmd.ExecuteNonQuery()

                        ' A fresh command is needed because the previous one already holds its own
                        ' code parameters. items gets the same rebalance and is marked syncs='N'.
                        cmd = New OleDbCommand
                        cmd.Connection = gcn1
                        cmd.CommandText = "UPDATE items SET balance=opening+b_y-o_y, freebal=freeope+fb_a-fo_a, o_d=0,b_d=0,fo_d=0,fb_d=0 ,  BlnQty=OlnQty+RlnQty-IlnQty,BpcsQty=OpcsQty+RpcsQty-IpcsQty,syncs='N'  where code in(" & AddCodeParameters(cmd, codes) & ") "
                        cmd.ExecuteNonQuery()
                    End If

                Else
                    ' Non-batch path: the same store and movement passes run against items only,
                    ' and probat is never touched.
                    If stp_Store <> "01" Then
                        ' Identical to the items store pass of the batch path, with flg tested
                        ' before flag.
                        For Each r As DataRow In dtDis.Select("mfritem<>'DELETE' and mfritem<>'CANCEL' and (substring(name,1,3)<>'$$$' and substring(name,1,3)<>'@@@' and substring(name,1,3)<>'###') and flg<>'V' and flg<>'X' and flg<>'J'")
                            qtyColumn = StockColumn("STQ_", r.Item("godwon"))
                            freeColumn = StockColumn("STF_", r.Item("godwon"))
                            If r.Item("flg") = "Q" Then
                                cmd = New OleDbCommand
                                cmd.Connection = gcn1
                                cmd.CommandText = "UPDATE items SET stq_y=stq_y-?, stf_y=stf_y-?,syncs='N' where code=?"
                                cmd.Parameters.AddWithValue("@STQ_q", r.Item("qty") + r.Item("free"))
                                cmd.Parameters.AddWithValue("@STF_f", r.Item("free"))
                                cmd.Parameters.AddWithValue("@code", r.Item("code"))
                                cmd.ExecuteNonQuery()
                            ElseIf r.Item("flg") = "W" Then
                                cmd = New OleDbCommand
                                cmd.Connection = gcn1
                                cmd.CommandText = "UPDATE items SET stq_y=stq_y+?, stf_y=stf_y+?,syncs='N' where code=?"
                                cmd.Parameters.AddWithValue("@STQ_q", r.Item("qty") + r.Item("free"))
                                cmd.Parameters.AddWithValue("@STF_f", r.Item("free"))
                                cmd.Parameters.AddWithValue("@code", r.Item("code"))
                                cmd.ExecuteNonQuery()
                            ElseIf r.Item("flag") = "9" Then
                                cmd = New OleDbCommand
                                cmd.Connection = gcn1
                                cmd.CommandText = "UPDATE items SET " & qtyColumn & "=" & qtyColumn & "-?, " & freeColumn & "=" & freeColumn & "-?,syncs='N' where code=?"
                                cmd.Parameters.AddWithValue("@STQ_q", r.Item("qty") + r.Item("free"))
                                cmd.Parameters.AddWithValue("@STF_f", r.Item("free"))
                                cmd.Parameters.AddWithValue("@code", r.Item("code"))
                                cmd.ExecuteNonQuery()
                            ElseIf r.Item("flag") = "5" Then
                                cmd = New OleDbCommand
                                cmd.Connection = gcn1
                                cmd.CommandText = "UPDATE items SET " & qtyColumn & "=" & qtyColumn & "+?, " & freeColumn & "=" & freeColumn & "+?,syncs='N' where code=?"
                                cmd.Parameters.AddWithValue("@STQ_q", r.Item("qty") + r.Item("free"))
                                cmd.Parameters.AddWithValue("@STF_f", r.Item("free"))
                                cmd.Parameters.AddWithValue("@code", r.Item("code"))
                                cmd.ExecuteNonQuery()
                            End If
                        Next
                    End If
                    ' As in the batch path, every filtered row's code is gathered for the final
                    ' rebalance.
                    Dim codes As New List(Of Object)
                    For Each r As DataRow In dtDis.Select("mfritem<>'DELETE' and mfritem<>'CANCEL' and (substring(name,1,3)<>'$$$' and substring(name,1,3)<>'@@@' and substring(name,1,3)<>'###') and flg<>'V' and flg<>'X' and flg<>'J'")
                        If r.Item("flg") = "Q" Then
                            cmd = New OleDbCommand
                            cmd.Connection = gcn1
                            cmd.CommandText = "UPDATE items SET stq_y=stq_y-?, stf_y=stf_y-?,syncs='N' where code=?"
                            cmd.Parameters.AddWithValue("@STQ_q", r.Item("qty") + r.Item("free"))
                            cmd.Parameters.AddWithValue("@STF_f", r.Item("free"))
                            cmd.Parameters.AddWithValue("@code", r.Item("code"))
                            cmd.ExecuteNonQuery()
                        ElseIf r.Item("flg") = "W" Then
                            cmd = New OleDbCommand
                            cmd.Connection = gcn1
                            cmd.CommandText = "UPDATE items SET stq_y=stq_y+?, stf_y=stf_y+?,syncs='N' where code=?"
                            cmd.Parameters.AddWithValue("@STQ_q", r.Item("qty") + r.Item("free"))
                            cmd.Parameters.AddWithValue("@STF_f", r.Item("free"))
                            cmd.Parameters.AddWithValue("@code", r.Item("code"))
                            cmd.ExecuteNonQuery()
                        ElseIf r.Item("flag") = "9" Then
                            cmd = New OleDbCommand
                            cmd.Connection = gcn1
                            ' A flag "9" row adds 10, 8 and 2 to O_y, O_a and fo_a for qty 8 and
                            ' free 2, and overwrites IlnQty and IpcsQty.
                            cmd.CommandText = "UPDATE items SET O_y=O_y+?, O_a=O_a+?, fo_a=fo_a+?,IlnQty=?,IpcsQty=?,syncs='N' where code=?"
                            cmd.Parameters.AddWithValue("@o_y", r.Item("qty") + r.Item("free"))
                            cmd.Parameters.AddWithValue("@o_a", r.Item("qty"))
                            cmd.Parameters.AddWithValue("@fo_a", r.Item("free"))
                            cmd.Parameters.AddWithValue("@IlnQty", r.Item("lnQty"))
                            cmd.Parameters.AddWithValue("@IpcsQty", r.Item("pcsQty"))
                            cmd.Parameters.AddWithValue("@code", r.Item("code"))
                            cmd.ExecuteNonQuery()
                        ElseIf r.Item("flag") = "5" Then
                            cmd = New OleDbCommand
                            cmd.Connection = gcn1
                            ' Placeholder order is the five counter values, then the optional
                            ' supplier and rate values, then code; the parameter calls below
                            ' follow that order.
                            cmd.CommandText = "UPDATE items SET B_y=B_y+?, B_a=B_a+?, fb_a=fb_a+?,RlnQty=?,RpcsQty=?,syncs='N'" & IIf(stp_SaleReturnToPurchaseRate = "N" And r.Item("flg") = "P" Or stp_SaleReturnToPurchaseRate = "Y", ",supcode=?,supinvo=?,supdat=?" & IIf(stp_PurchaseAndCostFromBills = "Y", ",lprate=?,prate=?", ""), "") & " where code=?"
                            cmd.Parameters.AddWithValue("@B_y", r.Item("qty") + r.Item("free"))
                            cmd.Parameters.AddWithValue("@B_a", r.Item("qty"))
                            cmd.Parameters.AddWithValue("@fB_a", r.Item("free"))
                            cmd.Parameters.AddWithValue("@RlnQty", r.Item("lnQty"))
                            cmd.Parameters.AddWithValue("@RpcsQty", r.Item("pcsQty"))
                            If stp_SaleReturnToPurchaseRate = "N" And r.Item("flg") = "P" Or stp_SaleReturnToPurchaseRate = "Y" Then
                                cmd.Parameters.AddWithValue("@supcode", r.Item("codep"))
                                cmd.Parameters.AddWithValue("@supinvo", r.Item("vcn"))
                                cmd.Parameters.AddWithValue("@supdat", Convert.ToDateTime(r.Item("date")))
                                If stp_PurchaseAndCostFromBills = "Y" Then
                                    If stp_RateOnUnit = "2" Then
                                        cmd.Parameters.AddWithValue("@lprate", r.Item("rate_qty_dis") / ((r.Item("qty") + r.Item("free")) / r.Item("pack")))
                                    Else
                                        cmd.Parameters.AddWithValue("@lprate", r.Item("rate_qty_dis") / (r.Item("qty") + r.Item("free")))
                                    End If
                                    cmd.Parameters.AddWithValue("@prate", r.Item("rate"))
                                End If
                            End If
                            cmd.Parameters.AddWithValue("@code", r.Item("code"))
                            cmd.ExecuteNonQuery()
                        End If
                        codes.Add(r.Item("code"))
                    Next
                    ' Only items is rebalanced on this path, with the same formulas as in the
                    ' batch path.
                    If codes.Count > 0 Then
                        cmd = New OleDbCommand
                        cmd.Connection = gcn1
                        cmd.CommandText = "UPDATE items SET balance=opening+b_y-o_y, freebal=freeope+fb_a-fo_a, o_d=0,b_d=0,fo_d=0,fb_d=0   ,BlnQty=OlnQty+RlnQty-IlnQty,BpcsQty=OpcsQty+RpcsQty-IpcsQty,syncs='N'  where code in(" & AddCodeParameters(cmd, codes) & ") "
                        cmd.ExecuteNonQuery()
                    End If
                End If
                ' The connection is closed here when every pass completes, and in Finally otherwise.
                gcn1.Close()
            End If
        Catch ex As Exception
            ' Any exception, including the ArgumentException from StockColumn or a failed date
            ' conversion, is shown in a message box and not rethrown. The caller cannot tell that
            ' the passes stopped part way.
            MsgBox(ex.ToString)
        Finally
            ' Calling Close on an already closed OleDbConnection does nothing, so this is harmless
            ' after the explicit Close above.
            If gcn1 IsNot Nothing Then gcn1.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Builds a column name from prefix and godwon: "STF_" and 7 give STF_7. Only letters, digits
    ''' and underscores are accepted because the result is concatenated into SQL text; anything else
    ''' raises ArgumentException. Char.IsLetterOrDigit accepts letters and digits from any script,
    ''' not only ASCII.
    ''' </summary>
    Private Function StockColumn(ByVal prefix As String, ByVal godwon As Object) As String
        ' Convert.ToString accepts any object, so a numeric godwon becomes its digits.
        Dim suffix As String = Convert.ToString(godwon)
        If Not suffix.All(Function(c) Char.IsLetterOrDigit(c) OrElse c = "_"c) Then
            Throw New ArgumentException("Invalid store code: " & suffix)
        End If
        Return prefix & suffix
    End Function

    Private Function AddCodeParameters(ByVal cmd As OleDbCommand, ByVal codes As List(Of Object)) As String
        For Each c As Object In codes
            cmd.Parameters.AddWithValue("@code", c)
        Next
        Return String.Join(",", Enumerable.Repeat("?", codes.Count))
    End Function
End Module
