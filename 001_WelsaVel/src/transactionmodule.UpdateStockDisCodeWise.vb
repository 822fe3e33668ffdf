' Rebuilds the stored stock figures for one item code from its dis movement rows, but only when
' stock maintenance is switched on. It first zeroes the item's running totals. When batch tracking
' is on, it then recomputes the probat rows before the items row; probat rows are matched by
' batch, by the optical sph/cyl/axis/addd fields, or by wtQty/htQty for timber. Otherwise it
' rebuilds the items row alone. Each pass sums qty and free from dis, sends flag "9" sums to the
' O_/fo_ columns and flag "5" sums to the B_/fb_ columns, and ends by deriving balance and freebal
' from the opening figures. When the store setting is not "01", the STQ_/STF_ columns named after
' each dis godwon value are rebuilt the same way, and AddProbatKeyParameters supplies probat key
' values in the order the placeholders expect.
Imports System.Data.OleDb
Imports WelsaVel.AI

Imports Newtonsoft.Json.Linq
Imports Ionic.Zip
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Net.Http
Imports System.Data.Common
Imports CaldaTro.EInvoicing
Imports MaterialSkin


Imports Google.Apis
Imports System.IO.Compression

Partial Module transactionmodule
    ''' <summary>
    ''' Recalculates from scratch rather than adjusting by a delta, so running it twice on unchanged
    ''' dis data gives the same figures; icode is concatenated into every WHERE clause as a plain
    ''' number.
    ''' </summary>
    Public Sub update_StockDis_CodeWise(icode As Double)
        ' Any value other than "Y" makes the whole routine do nothing; no table is touched.
        If setupmodule.Setting.MaintainStockItems = "Y" Then
            ' One connection serves every command below, and each statement opens and closes it
            ' around its own execution, so the statements are not grouped into one transaction.
            Dim cn As New OleDbConnection
            cn.ConnectionString = connectionString
            Dim SqlQuery, SqlQuery1, SqlQuery2 As String
            Dim ds As DataSet
            Dim row As DataRow
            Dim a As Double
            a = 0

            Try


                ' Zeroes the totals that the later passes refill, so an item with no qualifying
                ' dis rows ends with zeros rather than old values, because the loops below only
                ' write where a summed group exists.
                SqlQuery = "UPDATE items SET O_y=0, O_a=0, fo_a=0, B_y=0, B_a=0, fb_a=0, balance=0, freebal=0 ,RlnQty=0,RpcsQty=0,IlnQty=0,IpcsQty=0,BlnQty=0,BpcsQty=0 WHERE CODE=" & icode & ""
                Dim st As New OleDb.OleDbCommand(SqlQuery, cn)
                cn.Open()
                st.ExecuteNonQuery()
                cn.Close()

                '/ order
                If Trim(setupmodule.Setting.Askbatch) = "Y" Then
                    ' The STQ_/STF_ columns keyed by the dis godwon value are rebuilt only when
                    ' the store setting differs from "01".
                    If setupmodule.Setting.Store <> "01" Then
                        ' Clears the fifteen STQ_ and STF_ columns, a to o, on every probat row of
                        ' this code, so the subtractions and additions below start from zero.
                        SqlQuery2 = "UPDATE probat SET STQ_a=0,STQ_b=0,STQ_c=0,STQ_d=0,STQ_e=0,STQ_f=0,STQ_g=0,STQ_h=0,STQ_i=0,STQ_j=0,STQ_k=0,STQ_l=0,STQ_m=0,STQ_n=0,STQ_o=0,     STF_a=0,STF_b=0,STF_c=0,STF_d=0,STF_e=0,STF_f=0,STF_g=0,STF_h=0,STF_i=0,STF_j=0,STF_k=0,STF_l=0,STF_m=0,STF_n=0,STF_o=0 where code=" & icode & " "
                        Dim stx As New OleDb.OleDbCommand(SqlQuery2, cn)
                        cn.Open()
                        stx.ExecuteNonQuery()
                        cn.Close()

                        ' Optical mode groups by the lens power fields instead of batch, so each
                        ' probat row matched by sph, cyl, axis and addd gets its own totals.
                        If InStr(comptype, "OPTICALS") > 0 And setupmodule.Setting.OpticalPower = "Y" Then
                            ' Rows whose mfritem is DELETE or CANCEL, or whose flg is V, X or J,
                            ' are left out of every sum in this routine; godwon is in the GROUP BY
                            ' so each group maps to one pair of columns.
                            SqlQuery1 = "select sum(qty) as qty,sum(free) as free,code,sph,cyl,axis,addd,flag,godwon from dis where  code=" & icode & " and mfritem<>'DELETE' and mfritem<>'CANCEL' and flg<>'V' and flg<>'X' and flg<>'J' group by code,sph,cyl,axis,addd,flag,godwon"
                        Else
                            ' When SizeStockMRPwise is "Y", mrp is added to both the select list
                            ' and the GROUP BY, so each group carries the mrp that is used to
                            ' match the probat row below.
                            SqlQuery1 = "select sum(qty) as qty,sum(free) as free,code,batch,flag,godwon" & IIf(setupmodule.Setting.SizeStockMRPwise = "Y", ",mrp", "") & " from dis where  code=" & icode & " and mfritem<>'DELETE' and mfritem<>'CANCEL' and flg<>'V' and flg<>'X' and flg<>'J' group by code,batch,flag,godwon" & IIf(setupmodule.Setting.SizeStockMRPwise = "Y", ",mrp", "") & " order by batch"
                        End If
                        Dim adb As New OleDbDataAdapter(SqlQuery1, cn)
                        ds = New DataSet
                        cn.Open()
                        adb.Fill(ds, "tempdis")
                        cn.Close()
                        a = 0

                        ' Example: a group with godwon "b", flag "9", qty 10 and free 2 builds Q =
                        ' "STQ_b" and F = "STF_b" and runs STQ_b = STQ_b - 12, STF_b = STF_b - 2;
                        ' a flag "5" group adds the same amounts, and groups with any other flag
                        ' change nothing.
                        For Each row In ds.Tables("tempdis").Rows
                            Dim Q, F As String
                            ' The column name is built directly from the godwon value, so that
                            ' value has to match one of the column suffixes the table has.
                            Q = "STQ_" & row("godwon")
                            F = "STF_" & row("godwon")
                            If row("flag") = "9" Then '/ netsale
                                Dim cmd1 As New OleDbCommand
                                cmd1.Connection = cn
                                If InStr(comptype, "OPTICALS") > 0 And setupmodule.Setting.OpticalPower = "Y" Then
                                    ' OleDb binds ? placeholders by position, not by the names
                                    ' given to AddWithValue, so the two amounts must be added
                                    ' first, then the key values, then mrp last because " and
                                    ' mrp=?" is appended at the end of the text.
                                    cmd1.CommandText = "UPDATE probat SET " & Q & "=" & Q & "-?, " & F & "=" & F & "-? where sph=? and cyl=? and axis=? and addd=? And code=" & row("code")
                                Else
                                    cmd1.CommandText = "UPDATE probat SET " & Q & "=" & Q & "-?, " & F & "=" & F & "-? where batchno=? And code=" & row("code")
                                End If
                                ' STQ_ moves by qty plus free while STF_ moves by free alone, so
                                ' STQ_ holds the combined count and STF_ the free part of it.
                                cmd1.Parameters.AddWithValue("@STQ_q", row("qty") + row("free"))
                                cmd1.Parameters.AddWithValue("@STF_f", row("free"))
                                ' sizeWise is False here because this query selects batch and not
                                ' wtQty/htQty, so non-optical rows are matched by batchno in this
                                ' pass, timber included.
                                AddProbatKeyParameters(cmd1, row, False)
                                If setupmodule.Setting.SizeStockMRPwise = "Y" Then
                                    cmd1.CommandText = cmd1.CommandText & " and mrp=? "
                                    cmd1.Parameters.AddWithValue("@mrp", Val(row("mrp")))
                                End If

                                cn.Open()
                                cmd1.ExecuteNonQuery()
                                cn.Close()

                            ElseIf row("flag") = "5" Then '/credit
                                Dim cmd1 As New OleDbCommand
                                cmd1.Connection = cn
                                If InStr(comptype, "OPTICALS") > 0 And setupmodule.Setting.OpticalPower = "Y" Then
                                    ' Mirrors the flag "9" branch with + in place of -, so a
                                    ' credit group raises the columns by the same qty+free and
                                    ' free amounts.
                                    cmd1.CommandText = "UPDATE probat SET " & Q & "=" & Q & "+?, " & F & "=" & F & "+? where sph=? and cyl=? and axis=? and addd=? And code=" & row("code")
                                Else
                                    cmd1.CommandText = "UPDATE probat SET " & Q & "=" & Q & "+?, " & F & "=" & F & "+? where batchno=? And code=" & row("code")
                                End If
                                cmd1.Parameters.AddWithValue("@STQ_q", row("qty") + row("free"))
                                cmd1.Parameters.AddWithValue("@STF_f", row("free"))
                                AddProbatKeyParameters(cmd1, row, False)
                                If setupmodule.Setting.SizeStockMRPwise = "Y" Then
                                    cmd1.CommandText = cmd1.CommandText & " and mrp=? "
                                    cmd1.Parameters.AddWithValue("@mrp", Val(row("mrp")))
                                End If
                                cn.Open()
                                cmd1.ExecuteNonQuery()
                                cn.Close()
                            End If
                            a = a + 1
                        Next

                        Dim cmd As New OleDbCommand
                        cmd.Connection = cn
                        ' After the per-group adjustments, columns a to d also take in their
                        ' sto_/stof_ base values, while e to o keep only the net dis movement; for
                        ' example, sto_a 20 with a net movement of -12 leaves STQ_a at 8.
                        cmd.CommandText = "UPDATE probat SET STQ_a=sto_a+stq_a,STQ_b=sto_b+stq_b,STQ_c=sto_c+stq_c,STQ_d=sto_d+stq_d,STf_a=stof_a+stf_a,STf_b=stof_b+stf_b,STf_c=stof_c+stf_c,STf_d=stof_d+stf_d where  code=" & icode & " "
                        cn.Open()
                        cmd.ExecuteNonQuery()
                        cn.Close()
                    End If


                    ' Clears the probat running totals for the code; a probat row with no matching
                    ' dis group keeps zeros, so the closing formula later gives it balance =
                    ' opening.
                    SqlQuery2 = "UPDATE probat SET O_y=0, O_a=0, fo_a=0, B_y=0, B_a=0, fb_a=0, balance=0, freebal=0 ,RlnQty=0,RpcsQty=0,IlnQty=0,IpcsQty=0,BlnQty=0,BpcsQty=0 where  code=" & icode & " "
                    Dim stx1 As New OleDb.OleDbCommand(SqlQuery2, cn)
                    cn.Open()
                    stx1.ExecuteNonQuery()
                    cn.Close()


                    '/ order
                    If InStr(comptype, "OPTICALS") > 0 And setupmodule.Setting.OpticalPower = "Y" Then
                        ' Unlike the pass above, godwon is not grouped here, so each lens-power
                        ' group sums across all godowns.
                        SqlQuery1 = "select sum(qty) as qty,sum(free) as free,code,sph,cyl,axis,addd,flag from dis where code=" & icode & " and  mfritem<>'DELETE' and mfritem<>'CANCEL' and flg<>'V' and flg<>'X' and flg<>'J' group by code,sph,cyl,axis,addd,flag"
                    ElseIf comptype = "TIMBER MERCHANT" Then
                        ' Timber groups by wtQty and htQty and also sums lnQty and pcsQty, which
                        ' fill IlnQty/IpcsQty for flag "9" groups and RlnQty/RpcsQty for flag "5"
                        ' groups.
                        SqlQuery1 = "select sum(qty) as qty,sum(free) as free,sum(lnQty) as lnqty,sum(pcsQty) as pcsQty,code,wtQty,htQty,flag from dis where code=" & icode & " and  mfritem<>'DELETE' and mfritem<>'CANCEL' and flg<>'V' and flg<>'X' and flg<>'J' group by code,wtQty,htQty,flag"
                    Else
                        SqlQuery1 = "select sum(qty) as qty,sum(free) as free,code,batch,flag" & IIf(setupmodule.Setting.SizeStockMRPwise = "Y", ",mrp", "") & " from dis where code=" & icode & " and  mfritem<>'DELETE' and mfritem<>'CANCEL' and flg<>'V' and flg<>'X' and flg<>'J' group by code,batch,flag" & IIf(setupmodule.Setting.SizeStockMRPwise = "Y", ",mrp", "") & " order by batch"
                    End If
                    Dim adb1 As New OleDbDataAdapter(SqlQuery1, cn)
                    ds = New DataSet
                    cn.Open()
                    adb1.Fill(ds, "tempdis")
                    cn.Close()
                    a = 0

                    ' Values are assigned, not added, in this loop; the GROUP BY already yields
                    ' one summed row per key and flag, and the earlier zeroing covers keys with no
                    ' rows.
                    For Each row In ds.Tables("tempdis").Rows
                        If row("flag") = "9" Then '/ netsale
                            Dim cmd1 As New OleDbCommand
                            cmd1.Connection = cn
                            If InStr(comptype, "OPTICALS") > 0 And setupmodule.Setting.OpticalPower = "Y" Then
                                cmd1.CommandText = "UPDATE probat SET O_y=?, O_a=?, fo_a=? where sph=? and cyl=? and axis=? and addd=? And code=" & row("code")
                            ElseIf comptype = "TIMBER MERCHANT" Then
                                cmd1.CommandText = "UPDATE probat SET O_y=?, O_a=?, fo_a=?,IlnQty=?,IpcsQty=? where wtQty=? and htQty=?  And code=" & row("code")
                            Else
                                cmd1.CommandText = "UPDATE probat SET O_y=?, O_a=?, fo_a=? where batchno=? And code=" & row("code")
                            End If
                            ' Example: flag "9" sums of qty 10 and free 2 set O_y = 12, O_a = 10
                            ' and fo_a = 2.
                            cmd1.Parameters.AddWithValue("o_y", row("qty") + row("free"))
                            cmd1.Parameters.AddWithValue("o_a", row("qty"))
                            cmd1.Parameters.AddWithValue("fo_a", row("free"))
                            If comptype = "TIMBER MERCHANT" Then
                                cmd1.Parameters.AddWithValue("IlnQty", row("lnQty"))
                                cmd1.Parameters.AddWithValue("IpcsQty", row("pcsQty"))
                            End If
                            ' sizeWise True lets timber rows bind wtQty and htQty to match the
                            ' WHERE clause chosen above, and calling it after the value parameters
                            ' keeps the placeholder order.
                            AddProbatKeyParameters(cmd1, row, True)
                            If setupmodule.Setting.SizeStockMRPwise = "Y" Then
                                cmd1.CommandText = cmd1.CommandText & " and mrp=? "
                                cmd1.Parameters.AddWithValue("@mrp", Val(row("mrp")))
                            End If
                            cn.Open()
                            cmd1.ExecuteNonQuery()
                            cn.Close()
                        ElseIf row("flag") = "5" Then '/credit
                            Dim cmd1 As New OleDbCommand
                            cmd1.Connection = cn
                            If InStr(comptype, "OPTICALS") > 0 And setupmodule.Setting.OpticalPower = "Y" Then
                                cmd1.CommandText = "UPDATE probat SET B_y=?, B_a=?, fb_a=? where sph=? and cyl=? and axis=? and addd=? And code=" & row("code")
                            ElseIf comptype = "TIMBER MERCHANT" Then
                                cmd1.CommandText = "UPDATE probat SET B_y=?, B_a=?, fb_a=?,RlnQty=?,RpcsQty=? where wtQty=? and htQty=?  And code=" & row("code")
                            Else
                                cmd1.CommandText = "UPDATE probat SET B_y=?, B_a=?, fb_a=? where batchno=? And code=" & row("code")
                            End If
                            ' Example: flag "5" sums of qty 3 and free 1 set B_y = 4, B_a = 3 and
                            ' fb_a = 1.
                            cmd1.Parameters.AddWithValue("B_y", row("qty") + row("free"))
                            cmd1.Parameters.AddWithValue("B_a", row("qty"))
                            cmd1.Parameters.AddWithValue("fB_a", row("free"))
                            If comptype = "TIMBER MERCHANT" Then
                                cmd1.Parameters.AddWithValue("RlnQty", row("lnQty"))
                                cmd1.Parameters.AddWithValue("RpcsQty", row("pcsQty"))
                            End If
                            AddProbatKeyParameters(cmd1, row, True)
                            If setupmodule.Setting.SizeStockMRPwise = "Y" Then
                                cmd1.CommandText = cmd1.CommandText & " and mrp=? "
                                cmd1.Parameters.AddWithValue("@mrp", Val(row("mrp")))
                            End If
                            cn.Open()
                            cmd1.ExecuteNonQuery()
                            cn.Close()
                        End If
                        a = a + 1
                    Next

                    If setupmodule.Setting.Store <> "01" Then
                        ' Repeats the godown rebuild at item level: the same zeroing, signed
                        ' adjustments and a to d base step, but grouped only by code, flag and
                        ' godwon with no batch key.
                        SqlQuery = "UPDATE items SET STQ_a=0,STQ_b=0,STQ_c=0,STQ_d=0,STQ_e=0,STQ_f=0,STQ_g=0,STQ_h=0,STQ_i=0,STQ_j=0,STQ_k=0,STQ_l=0,STQ_m=0,STQ_n=0,STQ_o=0,     STF_a=0,STF_b=0,STF_c=0,STF_d=0,STF_e=0,STF_f=0,STF_g=0,STF_h=0,STF_i=0,STF_j=0,STF_k=0,STF_l=0,STF_m=0,STF_n=0,STF_o=0 where  code=" & icode & " "
                        Dim sto As New OleDb.OleDbCommand(SqlQuery, cn)
                        cn.Open()
                        sto.ExecuteNonQuery()
                        cn.Close()

                        SqlQuery1 = "select sum(qty) as qty,sum(free) as free,code,flag,godwon from dis where code=" & icode & " and  mfritem<>'DELETE' and mfritem<>'CANCEL' and flg<>'V' and flg<>'X' and flg<>'J' group by code,flag,godwon order by code"
                        Dim adb2 As New OleDbDataAdapter(SqlQuery1, cn)
                        ds = New DataSet
                        cn.Open()
                        adb2.Fill(ds, "tempdis")
                        cn.Close()
                        a = 0

                        For Each row In ds.Tables("tempdis").Rows
                            Dim Q, F As String
                            Q = "STQ_" & row("godwon")
                            F = "STF_" & row("godwon")
                            If row("flag") = "9" Then '/ netsale
                                Dim cmd1 As New OleDbCommand
                                cmd1.Connection = cn
                                ' With no batch key, each godown group adjusts the columns on the
                                ' items rows for this code directly.
                                cmd1.CommandText = "UPDATE items SET " & Q & "=" & Q & "-?, " & F & "=" & F & "-? where code=" & row("code")
                                cmd1.Parameters.AddWithValue("@STQ_q", row("qty") + row("free"))
                                cmd1.Parameters.AddWithValue("@STF_f", row("free"))
                                cn.Open()
                                cmd1.ExecuteNonQuery()
                                cn.Close()
                            ElseIf row("flag") = "5" Then '/credit
                                Dim cmd1 As New OleDbCommand
                                cmd1.Connection = cn
                                cmd1.CommandText = "UPDATE items SET " & Q & "=" & Q & "+?, " & F & "=" & F & "+? where code=" & row("code")
                                cmd1.Parameters.AddWithValue("@STQ_q", row("qty") + row("free"))
                                cmd1.Parameters.AddWithValue("@STF_f", row("free"))

                                cn.Open()
                                cmd1.ExecuteNonQuery()
                                cn.Close()
                            End If
                            a = a + 1
                        Next

                        Dim cmd As New OleDbCommand
                        cmd.Connection = cn
                        ' Same base step as for probat: only columns a to d take in sto_/stof_
                        ' values.
                        cmd.CommandText = "UPDATE items SET STQ_a=sto_a+stq_a,STQ_b=sto_b+stq_b,STQ_c=sto_c+stq_c,STQ_d=sto_d+stq_d,STf_a=stof_a+stf_a,STf_b=stof_b+stf_b,STf_c=stof_c+stf_c,STf_d=stof_d+stf_d where  code=" & icode & " "
                        cn.Open()
                        cmd.ExecuteNonQuery()
                        cn.Close()
                    End If
                    '/ order
                    SqlQuery1 = "select sum(qty) as qty,sum(free) as free,sum(lnQty) as lnQty,sum(pcsQty) as pcsQty,code,flag from dis where code=" & icode & " and  mfritem<>'DELETE' and mfritem<>'CANCEL' and flg<>'V' and flg<>'X' and flg<>'J' group by code,flag order by code"
                    Dim adb3 As New OleDbDataAdapter(SqlQuery1, cn)
                    ds = New DataSet
                    cn.Open()
                    adb3.Fill(ds, "tempdis")
                    cn.Close()
                    a = 0

                    For Each row In ds.Tables("tempdis").Rows
                        If row("flag") = "9" Then '/ netsale
                            Dim cmd1 = New OleDbCommand
                            cmd1.Connection = cn
                            ' Example: flag "9" sums of qty 10, free 2, lnQty 6 and pcsQty 4 set
                            ' O_y 12, O_a 10, fo_a 2, IlnQty 6 and IpcsQty 4.
                            cmd1.CommandText = "UPDATE items SET O_y=?, O_a=?, fo_a=?,IlnQty=?,IpcsQty=? where code=" & row("code")
                            cmd1.Parameters.AddWithValue("o_y", row("qty") + row("free"))
                            cmd1.Parameters.AddWithValue("o_a", row("qty"))
                            cmd1.Parameters.AddWithValue("fo_a", row("free"))
                            cmd1.Parameters.AddWithValue("IlnQty", row("lnQty"))
                            cmd1.Parameters.AddWithValue("IpcsQty", row("pcsQty"))
                            cn.Open()
                            cmd1.ExecuteNonQuery()
                            cn.Close()
                        ElseIf row("flag") = "5" Then '/credit
                            Dim cmd1 = New OleDbCommand
                            cmd1.Connection = cn
                            cmd1.CommandText = "UPDATE items SET B_y=?, B_a=?, fb_a=?,RlnQty=?,RpcsQty=? where code=" & row("code")
                            cmd1.Parameters.AddWithValue("B_y", row("qty") + row("free"))
                            cmd1.Parameters.AddWithValue("B_a", row("qty"))
                            cmd1.Parameters.AddWithValue("fB_a", row("free"))
                            cmd1.Parameters.AddWithValue("RlnQty", row("lnQty"))
                            cmd1.Parameters.AddWithValue("RpcsQty", row("pcsQty"))

                            cn.Open()
                            cmd1.ExecuteNonQuery()
                            cn.Close()
                        End If
                        a = a + 1
                    Next

                    Dim cm As New OleDbCommand
                    cm.Connection = cn
                    ' Must run after the loops because it reads what they wrote: balance = opening
                    ' + b_y - o_y and freebal = freeope + fb_a - fo_a, so opening 50, B_y 4, O_y
                    ' 12 gives 42, and freeope 5, fb_a 1, fo_a 2 gives 4; length and piece
                    ' balances follow the same pattern, and the o_d, b_d, fo_d and fb_d columns
                    ' are cleared.
                    cm.CommandText = "UPDATE probat SET balance=opening+b_y-o_y, freebal=freeope+fb_a-fo_a, o_d=0,b_d=0,fo_d=0,fb_d=0,   BlnQty=OlnQty+RlnQty-IlnQty,BpcsQty=OpcsQty+RpcsQty-IpcsQty where  code=" & icode & " "
                    cn.Open()
                    cm.ExecuteNonQuery()
                    cn.Close()

                    Dim cm1 As New OleDbCommand
                    cm1.Connection = cn
                    ' Applies the same closing formula to the item-level totals written by the
                    ' last loop.
                    cm1.CommandText = "UPDATE items SET balance=opening+b_y-o_y, freebal=freeope+fb_a-fo_a, o_d=0,b_d=0,fo_d=0,fb_d=0,   BlnQty=OlnQty+RlnQty-IlnQty,BpcsQty=OpcsQty+RpcsQty-IpcsQty where  code=" & icode & " "
                    cn.Open()
                    cm1.ExecuteNonQuery()
                    cn.Close()
                Else
                    ' Without batch tracking, probat is not touched at all; only items goes
                    ' through the godown and total rebuild, with the same steps as the batch
                    ' branch.
                    If setupmodule.Setting.Store <> "01" Then
                        Dim sto As New OleDb.OleDbCommand("UPDATE items SET STQ_a=0,STQ_b=0,STQ_c=0,STQ_d=0,STQ_e=0,STQ_f=0,STQ_g=0,STQ_h=0,STQ_i=0,STQ_j=0,STQ_k=0,STQ_l=0,STQ_m=0,STQ_n=0,STQ_o=0,     STF_a=0,STF_b=0,STF_c=0,STF_d=0,STF_e=0,STF_f=0,STF_g=0,STF_h=0,STF_i=0,STF_j=0,STF_k=0,STF_l=0,STF_m=0,STF_n=0,STF_o=0 where  code=" & icode & " ", cn)
                        cn.Open()
                        sto.ExecuteNonQuery()
                        cn.Close()

                        SqlQuery1 = "select sum(qty) as qty,sum(free) as free,code,flag,godwon from dis where code=" & icode & " and  mfritem<>'DELETE' and mfritem<>'CANCEL' and flg<>'V' and flg<>'X' and flg<>'J' group by code,flag,godwon order by code"
                        Dim adb2 As New OleDbDataAdapter(SqlQuery1, cn)
                        ds = New DataSet
                        cn.Open()
                        adb2.Fill(ds, "tempdis")
                        cn.Close()
                        a = 0

                        For Each row In ds.Tables("tempdis").Rows
                            Dim Q, F As String
                            Q = "STQ_" & row("godwon")
                            F = "STF_" & row("godwon")
                            If row("flag") = "9" Then '/ netsale
                                Dim cmd1 As New OleDbCommand
                                cmd1.Connection = cn
                                cmd1.CommandText = "UPDATE items SET " & Q & "=" & Q & "-?, " & F & "=" & F & "-? where code=" & row("code")
                                cmd1.Parameters.AddWithValue("@STQ_q", row("qty") + row("free"))
                                cmd1.Parameters.AddWithValue("@STF_f", row("free"))
                                cn.Open()
                                cmd1.ExecuteNonQuery()
                                cn.Close()
                            ElseIf row("flag") = "5" Then '/credit
                                Dim cmd1 As New OleDbCommand
                                cmd1.Connection = cn
                                cmd1.CommandText = "UPDATE items SET " & Q & "=" & Q & "+?, " & F & "=" & F & "+? where code=" & row("code")
                                cmd1.Parameters.AddWithValue("@STQ_q", row("qty") + row("free"))
                                cmd1.Parameters.AddWithValue("@STF_f", row("free"))

                                cn.Open()
                                cmd1.ExecuteNonQuery()
                                cn.Close()
                            End If
                            a = a + 1
                        Next

                        Dim cmd As New OleDbCommand
                        cmd.Connection = cn
                        cmd.CommandText = "UPDATE items SET STQ_a=sto_a+stq_a,STQ_b=sto_b+stq_b,STQ_c=sto_c+stq_c,STQ_d=sto_d+stq_d,STf_a=stof_a+stf_a,STf_b=stof_b+stf_b,STf_c=stof_c+stf_c,STf_d=stof_d+stf_d where  code=" & icode & " "
                        cn.Open()
                        cmd.ExecuteNonQuery()
                        cn.Close()
                    End If
                    '/ order
                    SqlQuery1 = "select sum(qty) as qty,sum(free) as free,sum(lnQty) as lnQty,sum(pcsQty) as pcsQty,code,flag from dis where  code=" & icode & " and  mfritem<>'DELETE' and mfritem<>'CANCEL' and flg<>'V' and flg<>'X' and flg<>'J' group by code,flag order by code"
                    Dim adb3 As New OleDbDataAdapter(SqlQuery1, cn)
                    ds = New DataSet
                    cn.Open()
                    adb3.Fill(ds, "tempdis")
                    cn.Close()
                    a = 0

                    For Each row In ds.Tables("tempdis").Rows
                        If row("flag") = "9" Then '/ netsale
                            Dim cmd1 As New OleDbCommand
                            cmd1.Connection = cn
                            cmd1.CommandText = "UPDATE items SET O_y=?, O_a=?, fo_a=?,IlnQty=?,IpcsQty=? where code=" & row("code")
                            ' The names passed here do not match the IlnQty and IpcsQty
                            ' placeholders, but OleDb binds by position, so the fourth and fifth
                            ' values still land in IlnQty and IpcsQty.
                            cmd1.Parameters.AddWithValue("@o_y", row("qty") + row("free"))
                            cmd1.Parameters.AddWithValue("@o_a", row("qty"))
                            cmd1.Parameters.AddWithValue("@fo_a", row("free"))
                            cmd1.Parameters.AddWithValue("RlnQty", row("lnQty"))
                            cmd1.Parameters.AddWithValue("RpcsQty", row("pcsQty"))

                            cn.Open()
                            cmd1.ExecuteNonQuery()
                            cn.Close()
                        ElseIf row("flag") = "5" Then '/credit
                            Dim cmd1 As New OleDbCommand
                            cmd1.Connection = cn
                            cmd1.CommandText = "UPDATE items SET B_y=?, B_a=?, fb_a=?,RlnQty=?,RpcsQty=? where code=" & row("code")
                            cmd1.Parameters.AddWithValue("@B_y", row("qty") + row("free"))
                            cmd1.Parameters.AddWithValue("@B_a", row("qty"))
                            cmd1.Parameters.AddWithValue("@fB_a", row("free"))
                            cmd1.Parameters.AddWithValue("RlnQty", row("lnQty"))
                            cmd1.Parameters.AddWithValue("RpcsQty", row("pcsQty"))

                            cn.Open()
                            cmd1.ExecuteNonQuery()
                            cn.Close()
                        End If
                        a = a + 1
                    Next

                    Dim cm As New OleDbCommand
                    cm.Connection = cn
                    ' Only items gets the closing balance in this branch, since probat was never
                    ' rebuilt.
                    cm.CommandText = "UPDATE items SET balance=opening+b_y-o_y, freebal=freeope+fb_a-fo_a, o_d=0,b_d=0,fo_d=0,fb_d=0,   BlnQty=OlnQty+RlnQty-IlnQty,BpcsQty=OpcsQty+RpcsQty-IpcsQty where  code=" & icode & " "
                    cn.Open()
                    cm.ExecuteNonQuery()
                    cn.Close()
                End If
            Catch ex As Exception
                MsgBox(ex.ToString)
            Finally
                ' Dispose runs on both paths, so the connection is released even when a statement
                ' fails in the middle of a loop.
                cn.Dispose()
            End Try

        End If
    End Sub

    ''' <summary>
    ''' Adds the values that fill the probat key placeholders, using the same mode as the caller's
    ''' WHERE clause: the four lens fields as text in optical mode, raw wtQty and htQty for timber
    ''' only when sizeWise is True, and otherwise batch as text for batchno; it must be called after
    ''' the value parameters and before any mrp parameter.
    ''' </summary>
    Private Sub AddProbatKeyParameters(cmd As OleDbCommand, row As DataRow, sizeWise As Boolean)
        If InStr(comptype, "OPTICALS") > 0 And setupmodule.Setting.OpticalPower = "Y" Then
            cmd.Parameters.AddWithValue("@sph", row("sph").ToString())
            cmd.Parameters.AddWithValue("@cyl", row("cyl").ToString())
            cmd.Parameters.AddWithValue("@axis", row("axis").ToString())
            cmd.Parameters.AddWithValue("@addd", row("addd").ToString())
        ElseIf sizeWise AndAlso comptype = "TIMBER MERCHANT" Then
            cmd.Parameters.AddWithValue("@wtQty", row("wtQty"))
            cmd.Parameters.AddWithValue("@htQty", row("htQty"))
        Else
            cmd.Parameters.AddWithValue("@batchno", row("batch").ToString())
        End If
    End Sub
End Module
