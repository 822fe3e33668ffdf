' Rebuilds the stock totals on the items table from the movement rows in the dis table, and on the
' per-batch probat table when batches are in use. The routine first resets the totals for one
' code, a list of codes or every code. It then re-sums dis grouped by code and by batch, power,
' size or store, and adds each group into the matching rows. Balances are recomputed as opening
' plus received minus issued, and in the batch paths the probat sums are copied up to items per
' code. All steps share one connection, opened and closed around each statement or loop, and
' IndexUpdateForm can show progress.
Imports System.Data.OleDb

Imports Newtonsoft.Json

Partial Module WavesSelfDoctor

    ''' <summary>
    ''' The scope comes from icode and icodeList. A positive icode wins; otherwise a non-empty
    ''' icodeList is pasted as is into "code in(...)"; otherwise every row is touched. For example,
    ''' icode 0 and icodeList "12,15" give "where code in(12,15)". When icode is not positive,
    ''' icodeList is read for its Length, so it must not be Nothing then. The work forks four ways
    ''' on Setting.Askbatch and Setting.Store. pgbar only decides whether IndexUpdateForm shows
    ''' progress.
    ''' </summary>
    Sub Items_Balance_atDataUpdateOnly(icode As Double, icodeList As String, pgbar As Boolean)
        ' Holds the code and batch of the dis group being posted in the batch paths, so the error
        ' handler can show which group was in hand when a statement failed. It stays empty until
        ' one of those loops sets it.
        Dim descp As String = String.Empty
        Dim cmd As OleDbCommand
        Dim str As String, str2 As String, str3 As String
        ' Counts processed groups to drive the progress bar, and is set back to 0 before each
        ' loop.
        Dim gCnt As Double: gCnt = 0
        ' Every statement below shares this one connection. Single statements open and close it
        ' around themselves, and the posting loops keep it open across all their commands.
        Dim cnn As New OleDbConnection
        Dim sql As String
        cnn.ConnectionString = connectionString
        Try
            Dim dr As DataRow

            ' Gives every dis row a godwon value. The store-wise paths build column names as
            ' "STQ_" & godwon, so a blank godwon would yield a bare "STQ_" with no store suffix.
            ' This statement covers all of dis, not only the chosen codes.
            str = "UPDATE DIS SET GODwon='A' where godwon is null or godwon='' "
            cmd = New OleDbCommand(str, cnn)
            cnn.Open()
            cmd.ExecuteNonQuery()
            cnn.Close()

            ' Rewrites every mdis row whose account is 'S' to 'N' before the totals are rebuilt.
            ' Like the statement above, it is not limited to the chosen codes.
            str = "UPDATE mdis SET account='N' where account='S'"
            cmd = New OleDbCommand(str, cnn)
            cnn.Open()
            cmd.ExecuteNonQuery()
            cnn.Close()


            ' Clears the item-level movement, balance, line/piece and stq_y/stf_y totals in scope,
            ' so the sums added later start from zero. The where clause follows the scope rule:
            ' icode first, then icodeList, else every item.
            str = "UPDATE items SET O_y=0, O_a=0, fo_a=0, B_y=0, B_a=0, fb_a=0,b_d=0,o_d=0, balance=0, freebal=0, " &
                        "    RlnQty=0,RpcsQty=0,IlnQty=0,IpcsQty=0,BlnQty=0,BpcsQty=0,stq_y=0,stf_y=0 "
            ' A positive icode takes precedence even when icodeList is also filled, so the list is
            ' ignored in that case.
            If icode > 0 Then
                str += " where code=" & icode
            ElseIf icodeList.Length > 0 Then
                str += " where code in(" & icodeList & ") "
            End If
            cmd = New OleDbCommand(str, cnn)
            cnn.Open()
            cmd.ExecuteNonQuery()
            cnn.Close()

            ' A trimmed Setting.Askbatch of "Y" takes the batch path, where totals are built on
            ' probat rows and then summed up to items. Any other value posts straight to items.
            If Trim(Setting.Askbatch) = "Y" Then

                ' Any store setting other than "01" keeps quantities per store, in columns named
                ' after each store's scode.
                If Setting.Store <> "01" Then 'store wise balance
                    ' Each supportall row with sgcode 'GODWON' (scode 'Z' excluded) names one
                    ' store. Its scode is appended to STQ_, STF_, STO_ and STOF_ to form that
                    ' store's columns. The same table, in the same order, drives every column list
                    ' and parameter loop below.
                    sql = "select * from supportall where sgcode='GODWON' and scode<>'Z' ORDER by scode,pcode"
                    cmd = New OleDbCommand(sql, cnn)
                    Dim dt1 As New DataTable
                    Dim da As New OleDbDataAdapter(cmd)
                    cnn.Open()
                    da.Fill(dt1)
                    cnn.Close()

                    ' Resets items in scope, including opening, because items is overwritten from
                    ' probat sums later in this branch. Items' STO_ and STOF_ columns are left
                    ' alone here and are set from those sums.
                    str = "UPDATE items SET opening=0,O_y=0, O_a=0, fo_a=0, B_y=0, B_a=0, fb_a=0, balance=0, freebal=0,b_d=0,o_d=0,"
                    For Each dr In dt1.Rows
                        ' Each store adds "STQ_x=0,STF_x=0,". The trailing comma is absorbed by
                        ' the RlnQty list that follows.
                        str += " STQ_" & dr("scode") & "=0,STF_" & dr("scode") & "=0,"
                    Next
                    str += " RlnQty=0,RpcsQty=0,IlnQty=0,IpcsQty=0,BlnQty=0,BpcsQty=0 "

                    If icode > 0 Then
                        str += " where code=" & icode
                    ElseIf icodeList.Length > 0 Then
                        str += " where code in(" & icodeList & ") "
                    End If
                    cmd = New OleDbCommand(str, cnn)
                    cnn.Open()
                    cmd.ExecuteNonQuery()
                    cnn.Close()

                    ' The same reset on probat. Its STO_ and STOF_ columns are never written in
                    ' this method; they are only read, and are summed into opening and freeope
                    ' after the dis totals are posted.
                    str = "UPDATE probat SET opening=0,O_y=0, O_a=0, fo_a=0, B_y=0, B_a=0, fb_a=0, balance=0, freebal=0,b_d=0,o_d=0,"
                    For Each dr In dt1.Rows
                        str += " STQ_" & dr("scode") & "=0,STF_" & dr("scode") & "=0,"
                    Next
                    str += " RlnQty=0,RpcsQty=0,IlnQty=0,IpcsQty=0,BlnQty=0,BpcsQty=0 "
                    If icode > 0 Then
                        str += " where code=" & icode
                    ElseIf icodeList.Length > 0 Then
                        str += " where code in(" & icodeList & ") "
                    End If
                    cmd = New OleDbCommand(str, cnn)
                    cnn.Open()
                    cmd.ExecuteNonQuery()
                    cnn.Close()

                    If pgbar = True Then
                        ' Shows the progress panel at zero. The maximum is set once the number of
                        ' groups is known.
                        IndexUpdateForm.Show()
                        IndexUpdateForm.panelIndex.Visible = True
                        IndexUpdateForm.lblCentre.Text = "0 %"
                        IndexUpdateForm.ProgressBar1.Value = 0
                        IndexUpdateForm.Refresh()
                    End If

                    ' Chooses how dis is grouped, which decides which probat rows each sum lands
                    ' on. When comptype contains "OPTICALS" and Setting.OpticalPower is "Y",
                    ' groups are by sph, cyl, axis and addd; for "TIMBER MERCHANT" by wtQty and
                    ' htQty; otherwise by batch, plus mrp when Setting.SizeStockMRPwise is "Y".
                    ' Every variant also groups by flag and godwon and skips mfritem DELETE/CANCEL
                    ' and flg V, X and J rows.
                    If InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" Then 'store wise balance
                        str = "select sum(qty) as qty,sum(free) as free,code,sph,cyl,axis,addd,flag,godwon from dis where code is not null and " &
                                " mfritem<>'DELETE' and mfritem<>'CANCEL' and flg<>'V' and flg<>'X' and flg<>'J' " &
                                If(icode > 0, " and code=" & icode, If(icodeList.Length > 0, " and code in(" & icodeList & ")", "")) &
                                " group by code,sph,cyl,axis,addd,flag,godwon order by CODE,sph,cyl,axis,addd"

                    ElseIf comptype = "TIMBER MERCHANT" Then
                        ' Timber groups also sum lnQty and pcsQty, which feed the IlnQty/RlnQty
                        ' and IpcsQty/RpcsQty columns below.
                        str = "select sum(qty) as qty,sum(free) as free,sum(lnQty) as lnQty,sum(pcsQty) as pcsQty,code,wtQty,htQty,flag,godwon from dis where mfritem<>'DELETE' and mfritem<>'CANCEL' and flg<>'V' and flg<>'X' and flg<>'J' " &
                            If(icode > 0, " and code=" & icode, If(icodeList.Length > 0, " and code in(" & icodeList & ")", "")) &
                                " group by code,wtQty,htQty,flag,godwon order by CODE"
                    Else 'store wise balance
                        ' mrp goes into both the select list and the group by, so one batch seen
                        ' at two mrp values gives two groups. Each group is later matched with
                        ' "and mrp=?".
                        str = "select sum(qty) as qty,sum(free) as free,code,batch,flag,godwon" &
                                       If(Setting.SizeStockMRPwise = "Y", ",mrp", "") &
                                       " from dis where mfritem<>'DELETE' and mfritem<>'CANCEL' and flg<>'V' and flg<>'X' and flg<>'J' " &
                            If(icode > 0, " and code=" & icode, If(icodeList.Length > 0, " and code in(" & icodeList & ")", "")) &
                        " group by code,batch,flag,godwon" & If(Setting.SizeStockMRPwise = "Y", ",mrp", "") &
                        " order by CODE,batch"
                    End If
                    ' The adapter gets the query text and the shared connection, which is opened
                    ' explicitly around Fill.
                    Dim da1 As New OleDbDataAdapter(str, cnn)
                    Dim dt2 As New DataTable
                    cnn.Open()
                    da1.Fill(dt2)
                    cnn.Close()
                    If pgbar = True Then
                        ' The maximum equals the group count and gCnt rises once per group, so the
                        ' bar value never passes it.
                        IndexUpdateForm.ProgressBar1.Maximum = dt2.Rows.Count
                        IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & dt2.Rows.Count
                        IndexUpdateForm.Refresh()
                    End If

                    gCnt = 0
                    ' The connection stays open for the whole loop, and one UPDATE runs per group.
                    cnn.Open()
                    For Each dr In dt2.Rows
                        ' Flag "9" groups are taken out of the store columns and added to o_y, o_a
                        ' and fo_a. Flag "5" groups go the other way below. Groups with any other
                        ' flag change nothing but still advance the progress count.
                        If Trim(dr.Item("flag")) = "9" Then

                            ' The group's godwon picks the store columns; for example, godwon "B"
                            ' updates STQ_B and STF_B. The column must exist on probat for the
                            ' statement to run.
                            str2 = "STQ_" & dr.Item("godwon")
                            str3 = "STF_" & dr.Item("godwon")
                            cmd = New OleDbCommand
                            cmd.Connection = cnn
                            If InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" Then
                                ' OleDb binds "?" markers by position, not by name, so the
                                ' AddWithValue calls must follow the marker order. That order is
                                ' the five quantities, then the branch extras, then mrp last; the
                                ' parameter names are only labels. The opticals form matches its
                                ' sph, cyl, axis and addd values as literals, so it adds no extra
                                ' marker.
                                cmd.CommandText = "UPDATE probat SET " & str2 & "=" & str2 & "-?, " & str3 & "=" & str3 & "-?,o_y=o_y+?,o_a=o_a+?,fo_a=fo_a+? where sph='" &
                                                                    dr.Item("sph") & "' and cyl='" & dr.Item("cyl") & "' and axis='" & dr.Item("axis") & "' and addd='" & dr.Item("addd") & "' And code=" & dr.Item("code")
                            ElseIf comptype = "TIMBER MERCHANT" Then
                                cmd.CommandText = "UPDATE probat SET " & str2 & "=" & str2 & "-?, " & str3 & "=" & str3 & "-?,o_y=o_y+?,o_a=o_a+?,fo_a=fo_a+?,IlnQty=IlnQty+?,IpcsQty=IpcsQty+? where wtQty=" & dr.Item("wtQty") & " and htQty=" & dr.Item("htQty") & " And code=" & dr.Item("code")
                            Else 'store wise balance
                                ' Here batchno=? is the sixth marker. It is bound by the batch
                                ' parameter added after the five quantities.
                                cmd.CommandText = "UPDATE probat SET " & str2 & "=" & str2 & "-?, " & str3 & "=" & str3 & "-?,o_y=o_y+?,o_a=o_a+?,fo_a=fo_a+? where code=" & dr.Item("code") & " and batchno=? "
                            End If

                            ' For a group with qty 10 and free 2, STQ_ and o_y move by 12, STF_
                            ' and fo_a by 2, and o_a by 10. The STQ_ and _y columns take quantity
                            ' plus free, the _a columns quantity only, and the free columns free
                            ' only.
                            cmd.Parameters.AddWithValue("@STQ_q", dr.Item("qty") + dr.Item("free"))
                            cmd.Parameters.AddWithValue("@STF_f", dr.Item("free"))
                            cmd.Parameters.AddWithValue("o_y", dr.Item("qty") + dr.Item("free"))
                            cmd.Parameters.AddWithValue("o_a", dr.Item("qty"))
                            cmd.Parameters.AddWithValue("fo_a", dr.Item("free"))

                            ' Only the timber and batch forms have markers beyond the first five.
                            ' Timber binds lnQty then pcsQty to IlnQty and IpcsQty, and the batch
                            ' form binds the batch.
                            If Not (InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y") Then
                                If comptype = "TIMBER MERCHANT" Then
                                    cmd.Parameters.AddWithValue("@IlnQty", dr.Item("lnQty"))
                                    cmd.Parameters.AddWithValue("@IpcsQty", dr.Item("pcsQty"))
                                Else
                                    cmd.Parameters.AddWithValue("@batchno", dr.Item("batch"))
                                End If
                            End If

                            ' The mrp condition is appended after every other marker in the text,
                            ' which is why its parameter is added last.
                            If Setting.SizeStockMRPwise = "Y" Then
                                cmd.CommandText = cmd.CommandText & " and mrp=? "
                                cmd.Parameters.AddWithValue("@mrp", Val(dr.Item("mrp")))
                            End If

                            ' descp feeds only the error message. The Try lets groups without a
                            ' batch column (the opticals and timber queries of this path) pass,
                            ' leaving descp unchanged.
                            Try
                                descp = dr.Item("code") & vbCrLf & dr.Item("batch") & "" 'na check
                            Catch ex As Exception
                            End Try

                            cmd.ExecuteNonQuery()

                        ElseIf Trim(dr.Item("flag")) = "5" Then
                            str2 = "STQ_" & dr.Item("godwon")
                            str3 = "STF_" & dr.Item("godwon")
                            cmd = New OleDbCommand
                            cmd.Connection = cnn
                            If InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" Then
                                cmd.CommandText = "UPDATE probat SET " & str2 & "=" & str2 & "+?, " & str3 & "=" & str3 & "+?,b_y=b_y+?,b_a=b_a+?,fb_a=fb_a+? where sph='" &
                                                            dr.Item("sph") & "' and cyl='" & dr.Item("cyl") & "' and axis='" & dr.Item("axis") & "' and addd='" & dr.Item("addd") & "' And code=" & dr.Item("code")
                            ElseIf comptype = "TIMBER MERCHANT" Then
                                cmd.CommandText = "UPDATE probat SET " & str2 & "=" & str2 & "+?, " & str3 & "=" & str3 & "+?,b_y=b_y+?,b_a=b_a+?,fb_a=fb_a+?,RlnQty=RlnQty+?,RpcsQty=RpcsQty+? where wtQty=" & dr.Item("wtQty") & " and htQty=" & dr.Item("htQty") & " And code=" & dr.Item("code")
                            Else 'store wise balance
                                ' The same positional rule applies: the five quantities, then
                                ' batchno, then mrp if used.
                                cmd.CommandText = "UPDATE probat SET " & str2 & "=" & str2 & "+?, " & str3 & "=" & str3 & "+?,b_y=b_y+?,b_a=b_a+?,fb_a=fb_a+? where code=" & dr.Item("code") & " and batchno=? "
                            End If

                            cmd.Parameters.AddWithValue("@STQ_q", dr.Item("qty") + dr.Item("free"))
                            cmd.Parameters.AddWithValue("@STF_f", dr.Item("free"))
                            cmd.Parameters.AddWithValue("B_y", dr.Item("qty") + dr.Item("free"))
                            cmd.Parameters.AddWithValue("B_a", dr.Item("qty"))
                            cmd.Parameters.AddWithValue("fB_a", dr.Item("free"))

                            If Not (InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y") Then
                                If comptype = "TIMBER MERCHANT" Then
                                    cmd.Parameters.AddWithValue("@RlnQty", dr.Item("lnQty"))
                                    cmd.Parameters.AddWithValue("@RpcsQty", dr.Item("pcsQty"))
                                Else
                                    cmd.Parameters.AddWithValue("@batchno", dr.Item("batch"))
                                End If
                            End If

                            If Setting.SizeStockMRPwise = "Y" Then
                                cmd.CommandText = cmd.CommandText & " and mrp=? "
                                cmd.Parameters.AddWithValue("@mrp", Val(dr.Item("mrp")))
                            End If

                            Try
                                descp = dr.Item("code") & vbCrLf & dr.Item("batch") & "" 'na check
                            Catch ex As Exception
                            End Try

                            cmd.ExecuteNonQuery()
                        End If

                        ' Counted for every group whatever its flag, so the bar reaches 100 % on
                        ' the last row.
                        gCnt += 1
                        If pgbar = True Then
                            IndexUpdateForm.ProgressBar1.Value = gCnt
                            ' The percentage is the share of groups done; for example, 50 of 200
                            ' shows "25 %".
                            IndexUpdateForm.lblCentre.Text = Math.Round(gCnt / IndexUpdateForm.ProgressBar1.Maximum * 100, 0) & " %"
                            IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & gCnt
                            IndexUpdateForm.lblCentre.Refresh()
                            IndexUpdateForm.lblRight.Refresh()
                        End If
                    Next
                    cnn.Close()

                    ' Builds opening as a sum over all stores; stores A and B give "opening=
                    ' STO_A+STOF_A+ STO_B+STOF_B", and Left then drops the final "+". This must
                    ' run after the posting loop, because the STQ_/STF_ columns then hold only dis
                    ' movements, to which the stored openings are added.
                    cmd = New OleDbCommand
                    cmd.Connection = cnn
                    cmd.CommandText = "UPDATE probat SET opening="
                    For Each dr In dt1.Rows
                        cmd.CommandText = cmd.CommandText & " STO_" & dr("scode") & "+STOF_" & dr("scode") & "+"
                    Next
                    cmd.CommandText = Left(cmd.CommandText, Len(cmd.CommandText) - 1)

                    ' freeope sums only the STOF_ columns, for example " STOF_A+ STOF_B", trimmed
                    ' the same way.
                    cmd.CommandText = cmd.CommandText & ",freeope="
                    For Each dr In dt1.Rows
                        cmd.CommandText = cmd.CommandText & " STOF_" & dr("scode") & "+"
                    Next
                    cmd.CommandText = Left(cmd.CommandText, Len(cmd.CommandText) - 1)
                    cmd.CommandText = cmd.CommandText & ", "
                    ' Each store's quantity becomes its opening plus the net movement just posted;
                    ' for example, STO_A 20 and STQ_A -5 give STQ_A 15. The reset to zero earlier
                    ' keeps a repeated run from adding the opening a second time.
                    For Each dr In dt1.Rows
                        cmd.CommandText = cmd.CommandText & " STQ_" & dr("scode") & "=" & "STO_" & dr("scode") & "+STQ_" & dr("scode") & ",  STF_" & dr("scode") & "=" & "STOF_" & dr("scode") & "+STF_" & dr("scode") & ", "
                    Next
                    ' Line and piece balances are opening plus received minus issued; for example,
                    ' OlnQty 5, RlnQty 3 and IlnQty 2 give BlnQty 6.
                    cmd.CommandText = cmd.CommandText & " BlnQty=OlnQty+RlnQty-IlnQty,BpcsQty=OpcsQty+RpcsQty-IpcsQty " &
                                        If(icode > 0, " where code=" & icode, If(icodeList.Length > 0, " where code in(" & icodeList & ") ", ""))
                    cnn.Open()
                    cmd.ExecuteNonQuery()
                    cnn.Close()

                    cmd = New OleDbCommand
                    cmd.Connection = cnn
                    ' Uses the opening and freeope just written, so it must follow the previous
                    ' statement. For example, opening 100, b_y 40 and o_y 25 give balance 115. The
                    ' o_d, b_d, fo_d and fb_d columns are cleared here.
                    cmd.CommandText = "UPDATE probat SET balance=opening+b_y-o_y, freebal=freeope+fb_a-fo_a, o_d=0,b_d=0,fo_d=0,fb_d=0,BlnQty=OlnQty+RlnQty-IlnQty,BpcsQty=OpcsQty+RpcsQty-IpcsQty " &
                         If(icode > 0, " where code=" & icode, If(icodeList.Length > 0, " where code in(" & icodeList & ") ", ""))
                    cnn.Open()
                    cmd.ExecuteNonQuery()
                    cnn.Close()

                    cmd = New OleDbCommand
                    cmd.Connection = cnn
                    ' Sums every probat row per code and adds a "1" suffix to each alias, so STQ_A
                    ' becomes STQ_A1. The items update below reads each store's total by that
                    ' name.
                    cmd.CommandText = "SELECT code,SUM(OPENING)as opening1,sum(freeope)as freeope1,sum(balance)as balance1,sum(freebal)as freebal1,SUM(O_Y)AS O_Y1,SUM(O_A)AS O_A1,SUM(FO_A)AS FO_A1,SUM(B_Y)AS B_Y1,SUM(B_A)AS B_A1,SUM(FB_A)AS FB_A1,"
                    For Each dr In dt1.Rows
                        cmd.CommandText = cmd.CommandText & " sum(STO_" & dr("scode") & ")as STO_" & dr("scode") & "1, sum(STOF_" & dr("scode") & ")as STOF_" & dr("scode") & "1, sum(STQ_" & dr("scode") & ")as STQ_" & dr("scode") & "1, sum(STF_" & dr("scode") & ")as STF_" & dr("scode") & "1,"
                    Next
                    cmd.CommandText = cmd.CommandText & " sum(BlnQty)as BlnQty1,sum(OlnQty)as OlnQty1,sum(RlnQty) as RlnQty1,sum(IlnQty)as IlnQty1,sum(BpcsQty)as BpcsQty1,sum(OpcsQty)as OpcsQty1,sum(RpcsQty) as RpcsQty1,sum(IpcsQty)as IpcsQty1 from probat " &
                                        If(icode > 0, " where code=" & icode, If(icodeList.Length > 0, " where code in(" & icodeList & ") ", ""))
                    cmd.CommandText = cmd.CommandText & " group by code "
                    Dim da2 As New OleDbDataAdapter(cmd)
                    Dim dt3 As New DataTable
                    cnn.Open()
                    da2.Fill(dt3)
                    cnn.Close()

                    ' With no probat rows in scope no item is updated, so the items reset earlier
                    ' leaves those totals at zero.
                    If dt3.Rows.Count > 0 Then
                        If pgbar = True Then
                            IndexUpdateForm.Show()
                            IndexUpdateForm.panelIndex.Visible = True
                            IndexUpdateForm.lblCentre.Text = "0 %"
                            IndexUpdateForm.ProgressBar1.Value = 0
                            IndexUpdateForm.ProgressBar1.Maximum = dt3.Rows.Count
                            IndexUpdateForm.Refresh()
                        End If

                        gCnt = 0
                        cnn.Open()
                        For Each dr In dt3.Rows
                            cmd = New OleDbCommand
                            cmd.Connection = cnn
                            ' Builds one positional UPDATE per code: ten fixed totals, four
                            ' markers per store, then eight line/piece totals. With two stores
                            ' that is 10 + 8 + 8 = 26 markers. Parameters are added in exactly
                            ' this order, and both store loops walk dt1 in the same order, so each
                            ' value lands in its own column.
                            cmd.CommandText = "update items set OPENING=?,freeope=?,balance=?,freebal=?,O_Y=?,o_A=?,FO_A=?,B_Y=?,B_A=?,FB_A=?,"
                            For Each dr1 As DataRow In dt1.Rows
                                cmd.CommandText = cmd.CommandText & " STO_" & dr1("scode") & "=?,STOF_" & dr1("scode") & "=?, STQ_" & dr1("scode") & "=?, STF_" & dr1("scode") & "=?,"
                            Next
                            cmd.CommandText = cmd.CommandText & " BlnQty=?,OlnQty=?,RlnQty=?,IlnQty=?, BpcsQty=?,OpcsQty=?,RpcsQty=?,IpcsQty=? where code=" & dr.Item("code")

                            cmd.Parameters.AddWithValue("@opening", dr.Item("opening1"))
                            cmd.Parameters.AddWithValue("@freeope", dr.Item("freeope1"))
                            cmd.Parameters.AddWithValue("@balance", dr.Item("balance1"))
                            cmd.Parameters.AddWithValue("@freebal", dr.Item("freebal1"))
                            cmd.Parameters.AddWithValue("@o_y", dr.Item("o_y1"))
                            cmd.Parameters.AddWithValue("@o_a", dr.Item("o_a1"))
                            cmd.Parameters.AddWithValue("@fo_a", dr.Item("fo_a1"))
                            cmd.Parameters.AddWithValue("@b_y", dr.Item("b_y1"))
                            cmd.Parameters.AddWithValue("@b_a", dr.Item("b_a1"))
                            cmd.Parameters.AddWithValue("@fb_a", dr.Item("fb_a1"))
                            For Each dr1 As DataRow In dt1.Rows
                                ' Reads the suffixed aliases from the summary row, for example
                                ' "STO_A1" for store A.
                                cmd.Parameters.AddWithValue("@STO_" & dr1("scode"), dr.Item("STO_" & dr1("scode") & "1"))
                                cmd.Parameters.AddWithValue("@STOF_" & dr1("scode"), dr.Item("STOF_" & dr1("scode") & "1"))
                                cmd.Parameters.AddWithValue("@STQ_" & dr1("scode"), dr.Item("STQ_" & dr1("scode") & "1"))
                                cmd.Parameters.AddWithValue("@STF_" & dr1("scode"), dr.Item("STF_" & dr1("scode") & "1"))
                            Next
                            cmd.Parameters.AddWithValue("@BlnQty", dr.Item("BlnQty1"))
                            cmd.Parameters.AddWithValue("@OlnQty", dr.Item("OlnQty1"))
                            cmd.Parameters.AddWithValue("@RlnQty", dr.Item("RlnQty1"))
                            cmd.Parameters.AddWithValue("@IlnQty", dr.Item("IlnQty1"))
                            cmd.Parameters.AddWithValue("@BpcsQty", dr.Item("BpcsQty1"))
                            cmd.Parameters.AddWithValue("@OpcsQty", dr.Item("OpcsQty1"))
                            cmd.Parameters.AddWithValue("@RpcsQty", dr.Item("RpcsQty1"))
                            cmd.Parameters.AddWithValue("@IpcsQty", dr.Item("IpcsQty1"))
                            cmd.ExecuteNonQuery()

                            gCnt += 1
                            If pgbar = True Then
                                IndexUpdateForm.ProgressBar1.Value = gCnt
                                IndexUpdateForm.lblCentre.Text = Math.Round(gCnt / IndexUpdateForm.ProgressBar1.Maximum * 100, 0) & " %"
                                IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & gCnt
                                IndexUpdateForm.lblCentre.Refresh()
                                IndexUpdateForm.lblRight.Refresh()
                            End If
                        Next
                        cnn.Close()
                    End If
                Else 'not store wise balance
                    ' The non-store batch path resets probat movement totals in scope. It leaves
                    ' opening and freeope untouched, since they are the starting point of the
                    ' balance below.
                    str = "UPDATE probat SET O_y=0, O_a=0, fo_a=0, B_y=0, B_a=0, fb_a=0, balance=0, freebal=0 " &
                        " ,RlnQty=0,RpcsQty=0,IlnQty=0,IpcsQty=0,BlnQty=0,BpcsQty=0,b_d=0,o_d=0,stq_y=0,stf_y=0 "
                    If icode > 0 Then
                        str += " where code=" & icode
                    ElseIf icodeList.Length > 0 Then
                        str += " where code in(" & icodeList & ") "
                    End If
                    cmd = New OleDbCommand(str, cnn)
                    cnn.Open()
                    cmd.ExecuteNonQuery()
                    cnn.Close()

                    If pgbar = True Then
                        IndexUpdateForm.Show()
                        IndexUpdateForm.panelIndex.Visible = True
                        IndexUpdateForm.lblCentre.Text = "0 %"
                        IndexUpdateForm.ProgressBar1.Value = 0
                        IndexUpdateForm.Refresh()
                    End If

                    ' Same grouping choice as the store-wise path, but by flg instead of godwon,
                    ' and opticals also groups by batch. flg is kept so that W and Q groups stay
                    ' apart from the rest.
                    If InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" Then
                        str = "select sum(qty) as qty,sum(free) as free,code,sph,cyl,axis,addd,flag,flg,batch from dis where mfritem<>'DELETE' and mfritem<>'CANCEL' and flg<>'V' and flg<>'X' and flg<>'J' " &
                            If(icode > 0, " and code=" & icode, If(icodeList.Length > 0, " and code in(" & icodeList & ")", "")) &
                        " group by code,batch,sph,cyl,axis,addd,flag,flg"
                    ElseIf comptype = "TIMBER MERCHANT" Then
                        str = "select sum(qty) as qty,sum(free) as free,sum(lnQty) as lnQty,sum(pcsQty) as pcsQty,code,wtQty,htQty,flag,flg from dis where mfritem<>'DELETE' and mfritem<>'CANCEL' and flg<>'V' and flg<>'X' and flg<>'J' " &
                            If(icode > 0, " and code=" & icode, If(icodeList.Length > 0, " and code in(" & icodeList & ")", "")) &
                            " group by code,wtQty,htQty,flag,flg"
                    Else 'not store wise balance
                        str = "select sum(qty) as qty,sum(free) as free,code,batch,flag,flg" &
                            If(Setting.SizeStockMRPwise = "Y", ",mrp", "") &
                            " from dis where mfritem<>'DELETE' and mfritem<>'CANCEL' and flg<>'V' and flg<>'X' and flg<>'J' " &
                            If(icode > 0, " and code=" & icode, If(icodeList.Length > 0, " and code in(" & icodeList & ")", "")) &
                            " group by code,batch,flag,flg" & If(Setting.SizeStockMRPwise = "Y", ",mrp", "") &
                            " order by code,batch,flag"
                    End If

                    Dim da3 As New OleDbDataAdapter(str, cnn)
                    Dim dt4 As New DataTable
                    cnn.Open()
                    da3.Fill(dt4)
                    cnn.Close()
                    If pgbar = True Then
                        IndexUpdateForm.ProgressBar1.Maximum = dt4.Rows.Count
                        IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & dt4.Rows.Count
                        IndexUpdateForm.Refresh()
                    End If

                    gCnt = 0
                    cnn.Open()
                    For Each dr In dt4.Rows
                        ' flg is tested before flag. A group with flg "W" adds to stq_y and stf_y,
                        ' and one with "Q" subtracts. Such groups never reach the flag "9" or "5"
                        ' branches, so they change neither the o nor the b totals.
                        If Trim(dr.Item("flg")) = "W" Then
                            cmd = New OleDbCommand
                            cmd.Connection = cnn
                            ' The where clause is extended per comptype. The batch form appends
                            ' "batchno=?", which is bound after the stq_y and stf_y parameters.
                            cmd.CommandText = "UPDATE probat SET stq_y=stq_y+?, stf_y=stf_y+? where code=" & dr.Item("code")
                            If InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" Then
                                cmd.CommandText = cmd.CommandText & "AND " & "sph='" & dr.Item("sph") & "' and cyl='" & dr.Item("cyl") & "' and axis='" & dr.Item("axis") & "' and addd='" & dr.Item("addd") & "' "
                            ElseIf comptype = "TIMBER MERCHANT" Then
                                cmd.CommandText = cmd.CommandText & "and  wtQty=" & dr.Item("wtQty") & " and htQty=" & dr.Item("htQty") & " "
                            Else 'not store wise balance
                                cmd.CommandText = cmd.CommandText & "and batchno=? "
                            End If
                            cmd.Parameters.AddWithValue("stq_y", dr.Item("qty") + dr.Item("free"))
                            cmd.Parameters.AddWithValue("stf_y", dr.Item("free"))
                            ' For opticals the batch is matched only when
                            ' Setting.OpticalPowerMatrix is "Y"; that adds a marker which its
                            ' parameter fills. Timber matches on literals and adds nothing.
                            If InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" AndAlso Setting.OpticalPowerMatrix = "Y" Then
                                If Setting.OpticalPowerMatrix = "Y" Then
                                    cmd.CommandText = cmd.CommandText & " and batchno=? "
                                    cmd.Parameters.AddWithValue("@batch", dr.Item("batch"))
                                End If
                            ElseIf comptype = "TIMBER MERCHANT" Then
                            Else
                                cmd.Parameters.AddWithValue("@batch", dr.Item("batch"))
                            End If
                            ' mrp comes last in both the text and the parameter list, keeping
                            ' positional binding aligned.
                            If Setting.SizeStockMRPwise = "Y" Then
                                cmd.CommandText = cmd.CommandText & " and mrp=? "
                                cmd.Parameters.AddWithValue("@mrp", Val(dr.Item("mrp")))
                            End If
                            Try
                                descp = dr.Item("code") & vbCrLf & dr.Item("batch") & "" 'na check
                            Catch ex As Exception
                            End Try
                            cmd.ExecuteNonQuery()

                        ElseIf Trim(dr.Item("flg")) = "Q" Then
                            cmd = New OleDbCommand
                            cmd.Connection = cnn
                            cmd.CommandText = "UPDATE probat SET stq_y=stq_y-?, stf_y=stf_y-? where code=" & dr.Item("code")
                            If InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" Then
                                cmd.CommandText = cmd.CommandText & "AND " & "sph='" & dr.Item("sph") & "' and cyl='" & dr.Item("cyl") & "' and axis='" & dr.Item("axis") & "' and addd='" & dr.Item("addd") & "' "
                            ElseIf comptype = "TIMBER MERCHANT" Then
                                cmd.CommandText = cmd.CommandText & "and  wtQty=" & dr.Item("wtQty") & " and htQty=" & dr.Item("htQty") & " "
                            Else 'not store wise balance
                                cmd.CommandText = cmd.CommandText & "and batchno=? "
                            End If
                            cmd.Parameters.AddWithValue("stq_y", dr.Item("qty") + dr.Item("free"))
                            cmd.Parameters.AddWithValue("stf_y", dr.Item("free"))
                            If InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" Then
                                If Setting.OpticalPowerMatrix = "Y" Then
                                    cmd.CommandText = cmd.CommandText & " and batchno=? "
                                    cmd.Parameters.AddWithValue("@batch", dr.Item("batch"))
                                End If

                            ElseIf comptype = "TIMBER MERCHANT" Then
                            Else
                                cmd.Parameters.AddWithValue("@batch", dr.Item("batch"))
                            End If
                            If Setting.SizeStockMRPwise = "Y" Then
                                cmd.CommandText = cmd.CommandText & " and mrp=? "
                                cmd.Parameters.AddWithValue("@mrp", Val(dr.Item("mrp")))
                            End If
                            Try
                                descp = dr.Item("code") & vbCrLf & dr.Item("batch") & "" 'na check
                            Catch ex As Exception
                            End Try
                            cmd.ExecuteNonQuery()
                        ElseIf Trim(dr.Item("flag")) = "9" Then
                            cmd = New OleDbCommand
                            cmd.Connection = cnn
                            If InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" Then
                                cmd.CommandText = "UPDATE probat SET O_y=O_y+?, O_a=O_a+?, fo_a=fo_a+? where sph='" &
                                    dr.Item("sph") & "' and cyl='" & dr.Item("cyl") & "' and axis='" & dr.Item("axis") & "' and addd='" & dr.Item("addd") & "' " &
                                    "And code=" & dr.Item("code")
                            ElseIf comptype = "TIMBER MERCHANT" Then
                                cmd.CommandText = "UPDATE probat SET O_y=O_y+?, O_a=O_a+?, fo_a=fo_a+?,IlnQty=IlnQty+?,IpcsQty=IpcsQty+? where wtQty=" & dr.Item("wtQty") & " and htQty=" & dr.Item("htQty") &
                                    " And code=" & dr.Item("code")
                            Else 'not store wise balance
                                cmd.CommandText = "UPDATE probat SET O_y=O_y+?, O_a=O_a+?, fo_a=fo_a+? where code=" & dr.Item("code") &
                                    " AND batchno=? "
                            End If
                            cmd.Parameters.AddWithValue("o_y", dr.Item("qty") + dr.Item("free"))
                            cmd.Parameters.AddWithValue("o_a", dr.Item("qty"))
                            cmd.Parameters.AddWithValue("fo_a", dr.Item("free"))

                            ' The extra parameters follow the markers already in the text: the
                            ' batch for opticals with OpticalPowerMatrix "Y" or for the batch
                            ' form, lnQty and pcsQty for timber, and then mrp.
                            If InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" Then
                                If Setting.OpticalPowerMatrix = "Y" Then
                                    cmd.CommandText = cmd.CommandText & " and batchno=? "
                                    cmd.Parameters.AddWithValue("@batch", dr.Item("batch"))
                                End If
                            ElseIf comptype = "TIMBER MERCHANT" Then
                                cmd.Parameters.AddWithValue("@IlnQty", dr.Item("lnQty"))
                                cmd.Parameters.AddWithValue("@IpcsQty", dr.Item("pcsQty"))
                            Else
                                cmd.Parameters.AddWithValue("@batch", dr.Item("batch"))
                            End If

                            If Setting.SizeStockMRPwise = "Y" Then
                                cmd.CommandText = cmd.CommandText & " and mrp=? "
                                cmd.Parameters.AddWithValue("@mrp", Val(dr.Item("mrp")))
                            End If
                            cmd.ExecuteNonQuery()

                        ElseIf Trim(dr.Item("flag")) = "5" Then
                            ' Flag "5" is the mirror on B_y, B_a and fb_a, with RlnQty and RpcsQty
                            ' added for timber.
                            cmd = New OleDbCommand
                            cmd.Connection = cnn
                            If InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" Then
                                cmd.CommandText = "UPDATE probat SET B_y=B_y+?, B_a=B_a+?, fb_a=fb_a+? where sph='" &
                                                                dr.Item("sph") & "' and cyl='" & dr.Item("cyl") & "' and axis='" & dr.Item("axis") & "' and addd='" & dr.Item("addd") & "' " &
                                                                "And code=" & dr.Item("code")
                            ElseIf comptype = "TIMBER MERCHANT" Then
                                cmd.CommandText = "UPDATE probat SET B_y=B_y+?, B_a=B_a+?, fb_a=fb_a+?,RlnQty=RlnQty+?,RpcsQty=RpcsQty+? where wtQty=" & dr.Item("wtQty") & " and htQty=" & dr.Item("htQty") &
                                    " And code=" & dr.Item("code")
                            Else 'not store wise balance
                                ' Here batchno=? is the fourth marker, after B_y, B_a and fb_a, so
                                ' the batch parameter added after those three binds to it.
                                cmd.CommandText = "UPDATE probat SET B_y=B_y+?, B_a=B_a+?, fb_a=fb_a+? where batchno=? And code=" & dr.Item("code")
                            End If
                            cmd.Parameters.AddWithValue("B_y", dr.Item("qty") + dr.Item("free"))
                            cmd.Parameters.AddWithValue("B_a", dr.Item("qty"))
                            cmd.Parameters.AddWithValue("fB_a", dr.Item("free"))
                            If InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" Then
                                If Setting.OpticalPowerMatrix = "Y" Then
                                    cmd.CommandText = cmd.CommandText & " and batchno=? "
                                    cmd.Parameters.AddWithValue("@batch", dr.Item("batch"))
                                End If
                            ElseIf comptype = "TIMBER MERCHANT" Then
                                cmd.Parameters.AddWithValue("@RlnQty", dr.Item("lnQty"))
                                cmd.Parameters.AddWithValue("@RpcsQty", dr.Item("pcsQty"))
                            Else 'not store wise balance
                                cmd.Parameters.AddWithValue("@batch", dr.Item("batch"))
                            End If
                            If Setting.SizeStockMRPwise = "Y" Then
                                cmd.CommandText = cmd.CommandText & " and mrp=? "
                                cmd.Parameters.AddWithValue("@mrp", Val(dr.Item("mrp")))
                            End If
                            cmd.ExecuteNonQuery()
                        End If
                        gCnt += 1
                        If pgbar = True Then
                            IndexUpdateForm.ProgressBar1.Value = gCnt
                            IndexUpdateForm.lblCentre.Text = Math.Round(gCnt / IndexUpdateForm.ProgressBar1.Maximum * 100, 0) & " %"
                            IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & gCnt
                            IndexUpdateForm.lblCentre.Refresh()
                            IndexUpdateForm.lblRight.Refresh()
                        End If
                    Next
                    cnn.Close()

                    ' For "BRICKS", each bricksdetail row of the chosen items is spread over that
                    ' item's probat batches named INSIDE, OUTSIDE, PCS and KHANJAR, adding to B_y
                    ' and B_a. It runs before the balances are recomputed, so these additions
                    ' count in the balance.
                    If comptype = "BRICKS" Then
                        sql = "select * from bricksdetail" &
                            If(icode > 0, " where itemcode=" & icode, If(icodeList.Length > 0, " where itemcode in(" & icodeList & ")", ""))
                        Dim daBricks As New OleDbDataAdapter(sql, cnn)
                        Dim dsBricks As New DataSet
                        ' Fill runs with the connection closed; the adapter opens and closes it
                        ' itself.
                        daBricks.Fill(dsBricks, "Table_bricksdetail")
                        For i = 0 To dsBricks.Tables("Table_bricksdetail").Rows.Count - 1
                            dr = dsBricks.Tables("Table_bricksdetail").Rows(i)

                            ' Loads the item's batches, joined with its pack from items; pack
                            ' multiplies every quantity added below.
                            sql = "select p.code,p.batchno,i.pack from probat as p,items as i where i.code=p.code and i.code=" & dr("itemcode") & " order by p.batchno"
                            Dim daBatch As New OleDbDataAdapter(sql, cnn)
                            Dim ds3 As New DataSet
                            cnn.Open()
                            daBatch.Fill(ds3, "probat")
                            cnn.Close()

                            Dim pack As Double
                            For j = 0 To ds3.Tables("probat").Rows.Count - 1
                                Dim dr3 As DataRow = ds3.Tables("probat").Rows(j)
                                pack = Val(dr3("pack") & "")
                                ' A blank or zero pack is treated as 1 so the additions are not
                                ' wiped out; for example, pack "" gives Val 0 and then 1.
                                If pack = 0 Then
                                    pack = 1
                                End If
                                ' The INSIDE batch gets the bharai columns minus the nikasi,
                                ' pcs_nikasi and khanjar columns, times pack. For example,
                                ' bharai_x1 1000, bharai_bk 200, nikasi_x1 500, pcs_nikasi 50,
                                ' nikasi_bk 100 and khanjar 20 give (1200 - 670) × 1 = 530. Val
                                ' turns blank or null values into 0.
                                If Val(dr3("code").ToString) = Val(dr("itemcode").ToString) And Trim(dr3("batchno").ToString) = "INSIDE" Then
                                    str = "UPDATE probat SET B_y=B_y+? ,B_a=B_a+? WHERE code=" & Val(dr("itemcode").ToString) & " and batchno='INSIDE' "
                                    cmd = New OleDbCommand(str, cnn)
                                    cmd.Parameters.AddWithValue("@b_y", (Val(dr("bricks_bharai_x1").ToString) + Val(dr("bricks_bharai_bk").ToString) - (Val(dr("bricks_nikasi_x1").ToString) + Val(dr("pcs_nikasi").ToString) + Val(dr("bricks_nikasi_bk").ToString) + Val(dr("khanjar").ToString))) * pack)
                                    cmd.Parameters.AddWithValue("@b_a", (Val(dr("bricks_bharai_x1").ToString) + Val(dr("bricks_bharai_bk").ToString) - (Val(dr("bricks_nikasi_x1").ToString) + Val(dr("pcs_nikasi").ToString) + Val(dr("bricks_nikasi_bk").ToString) + Val(dr("khanjar").ToString))) * pack)
                                    cnn.Open()
                                    cmd.ExecuteNonQuery()
                                    cnn.Close()
                                End If
                                ' OUTSIDE receives bricks_nikasi_x1 times pack. INSIDE and OUTSIDE
                                ' are compared after Trim; PCS and KHANJAR below are compared as
                                ' stored.
                                If Val(dr3("code").ToString) = Val(dr("itemcode").ToString) And Trim(dr3("batchno").ToString) = "OUTSIDE" Then
                                    str = "UPDATE probat SET B_y=B_y+?,B_a=B_a+? WHERE code=" & Val(dr("itemcode").ToString) & " and batchno='OUTSIDE' "
                                    cmd = New OleDbCommand(str, cnn)
                                    cmd.Parameters.AddWithValue("@b_y", (Val(dr("bricks_nikasi_x1").ToString) * pack))
                                    cmd.Parameters.AddWithValue("@b_a", (Val(dr("bricks_nikasi_x1").ToString) * pack))
                                    cnn.Open()
                                    cmd.ExecuteNonQuery()
                                    cnn.Close()
                                End If
                                ' PCS receives pcs_nikasi times pack.
                                If Val(dr3("code").ToString) = Val(dr("itemcode").ToString) And dr3("batchno").ToString = "PCS" Then
                                    str = "UPDATE probat SET B_y=B_y+?,B_a=B_a+? WHERE code=" & Val(dr("itemcode").ToString) & " and batchno='PCS' "
                                    cmd = New OleDbCommand(str, cnn)
                                    cmd.Parameters.AddWithValue("@b_y", (Val(dr("pcs_nikasi").ToString) * pack))
                                    cmd.Parameters.AddWithValue("@b_a", (Val(dr("pcs_nikasi").ToString) * pack))
                                    cnn.Open()
                                    cmd.ExecuteNonQuery()
                                    cnn.Close()
                                End If
                                ' KHANJAR receives khanjar times pack.
                                If Val(dr3("code").ToString) = Val(dr("itemcode").ToString) And dr3("batchno").ToString = "KHANJAR" Then
                                    str = "UPDATE probat SET B_y=B_y+?,B_a=B_a+? WHERE code=" & Val(dr("itemcode").ToString) & " and batchno='KHANJAR' "
                                    cmd = New OleDbCommand(str, cnn)
                                    cmd.Parameters.AddWithValue("@b_y", (Val(dr("khanjar").ToString) * pack))
                                    cmd.Parameters.AddWithValue("@b_a", (Val(dr("khanjar").ToString) * pack))
                                    cnn.Open()
                                    cmd.ExecuteNonQuery()
                                    cnn.Close()
                                End If
                            Next
                        Next i
                    End If
                    ' Recomputes each probat balance after the dis and bricks additions are in
                    ' place. For example, freeope 5, fb_a 2 and fo_a 1 give freebal 6.
                    cmd = New OleDbCommand
                    cmd.Connection = cnn
                    cmd.CommandText = "UPDATE probat SET balance=opening+b_y-o_y, freebal=freeope+fb_a-fo_a, o_d=0,b_d=0,fo_d=0,fb_d=0,BlnQty=OlnQty+RlnQty-IlnQty,BpcsQty=OpcsQty+RpcsQty-IpcsQty " &
                        If(icode > 0, " where code=" & icode, If(icodeList.Length > 0, " where code in(" & icodeList & ")", "")) & " "
                    cnn.Open()
                    cmd.ExecuteNonQuery()
                    cnn.Close()

                    cmd = New OleDbCommand
                    cmd.Connection = cnn
                    ' Clears items opening first, so codes with no probat rows end at zero instead
                    ' of keeping an old value. Every code that has probat rows then gets the sums
                    ' below.
                    cmd.CommandText = "UPDATE items SET opening=0 " &
                        If(icode > 0, " WHERE code=" & icode, If(icodeList.Length > 0, " where code in(" & icodeList & ")", "")) & " "
                    cnn.Open()
                    cmd.ExecuteNonQuery()
                    cnn.Close()

                    cmd = New OleDbCommand
                    cmd.Connection = cnn
                    ' Totals per code without alias suffixes, including stq_y and stf_y, which
                    ' this path posts on probat.
                    cmd.CommandText = "SELECT code,SUM(OPENING)as opening,sum(freeope)as freeope,sum(balance)as balance,sum(freebal)as freebal,SUM(O_Y)AS O_Y,SUM(O_A)AS O_A,SUM(FO_A)AS FO_A,SUM(B_Y)AS B_Y,SUM(B_A)AS B_A,SUM(FB_A)AS FB_A,"
                    cmd.CommandText = cmd.CommandText & " sum(BlnQty)as BlnQty,sum(OlnQty)as OlnQty,sum(RlnQty) as RlnQty,sum(IlnQty)as IlnQty,sum(BpcsQty)as BpcsQty,sum(OpcsQty)as OpcsQty,sum(RpcsQty) as RpcsQty,sum(IpcsQty)as IpcsQty,sum(stq_y)as stq_y,sum(stf_y)as stf_y from probat " &
                                        If(icode > 0, " where code=" & icode, If(icodeList.Length > 0, " where code in(" & icodeList & ")", ""))
                    cmd.CommandText = cmd.CommandText & " group by code"
                    Dim da2 As New OleDbDataAdapter(cmd)
                    Dim dt3 As New DataTable
                    cnn.Open()
                    da2.Fill(dt3)
                    cnn.Close()

                    If dt3.Rows.Count > 0 Then
                        If pgbar = True Then
                            IndexUpdateForm.Show()
                            IndexUpdateForm.panelIndex.Visible = True
                            IndexUpdateForm.lblCentre.Text = "0 %"
                            IndexUpdateForm.ProgressBar1.Value = 0
                            IndexUpdateForm.ProgressBar1.Maximum = dt3.Rows.Count
                            IndexUpdateForm.Refresh()
                        End If

                        gCnt = 0
                        cnn.Open()
                        For Each dr In dt3.Rows
                            cmd = New OleDbCommand
                            cmd.Connection = cnn
                            ' Twenty markers bound in column order: ten totals, eight line/piece
                            ' totals, then stq_y and stf_y.
                            cmd.CommandText = "update items set OPENING=?,freeope=?,balance=?,freebal=?,O_Y=?,o_A=?,FO_A=?,B_Y=?,B_A=?,FB_A=?,"
                            cmd.CommandText = cmd.CommandText & " BlnQty=?,OlnQty=?,RlnQty=?,IlnQty=?, BpcsQty=?,OpcsQty=?,RpcsQty=?,IpcsQty=?,stq_y=?,stf_y=? where code=" & dr.Item("code")
                            cmd.Parameters.AddWithValue("@opening", dr.Item("opening"))
                            cmd.Parameters.AddWithValue("@freeope", dr.Item("freeope"))
                            cmd.Parameters.AddWithValue("@balance", dr.Item("balance"))
                            cmd.Parameters.AddWithValue("@freebal", dr.Item("freebal"))
                            cmd.Parameters.AddWithValue("@o_y", dr.Item("o_y"))
                            cmd.Parameters.AddWithValue("@o_a", dr.Item("o_a"))
                            cmd.Parameters.AddWithValue("@fo_a", dr.Item("fo_a"))
                            cmd.Parameters.AddWithValue("@b_y", dr.Item("b_y"))
                            cmd.Parameters.AddWithValue("@b_a", dr.Item("b_a"))
                            cmd.Parameters.AddWithValue("@fb_a", dr.Item("fb_a"))
                            cmd.Parameters.AddWithValue("@BlnQty", dr.Item("BlnQty"))
                            cmd.Parameters.AddWithValue("@OlnQty", dr.Item("OlnQty"))
                            cmd.Parameters.AddWithValue("@RlnQty", dr.Item("RlnQty"))
                            cmd.Parameters.AddWithValue("@IlnQty", dr.Item("IlnQty"))
                            cmd.Parameters.AddWithValue("@BpcsQty", dr.Item("BpcsQty"))
                            cmd.Parameters.AddWithValue("@OpcsQty", dr.Item("OpcsQty"))
                            cmd.Parameters.AddWithValue("@RpcsQty", dr.Item("RpcsQty"))
                            cmd.Parameters.AddWithValue("@IpcsQty", dr.Item("IpcsQty"))

                            cmd.Parameters.AddWithValue("@stq_y", dr.Item("stq_y"))
                            cmd.Parameters.AddWithValue("@stf_y", dr.Item("stf_y"))

                            cmd.ExecuteNonQuery()

                            gCnt += 1
                            If pgbar = True Then
                                IndexUpdateForm.ProgressBar1.Value = gCnt
                                IndexUpdateForm.lblCentre.Text = Math.Round(gCnt / IndexUpdateForm.ProgressBar1.Maximum * 100, 0) & " %"
                                IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & gCnt
                                IndexUpdateForm.lblCentre.Refresh()
                                IndexUpdateForm.lblRight.Refresh()
                            End If
                        Next
                        cnn.Close()
                    End If
                End If

            Else 'batchno
                ' The non-batch store-wise path keeps the same store columns on items, and groups
                ' dis only by code, flag and godwon.
                If Setting.Store <> "01" Then 'store wise balance
                    sql = "select * from supportall where sgcode='GODWON' and scode<>'Z' ORDER by scode,pcode"
                    cmd = New OleDbCommand(sql, cnn)
                    Dim dt1 As New DataTable
                    Dim da As New OleDbDataAdapter(cmd)
                    cnn.Open()
                    da.Fill(dt1)
                    cnn.Close()

                    str = "UPDATE items SET opening=0,O_y=0, O_a=0, fo_a=0, B_y=0, B_a=0, fb_a=0, balance=0, freebal=0,"
                    For Each dr In dt1.Rows
                        str = str & " STQ_" & dr("scode") & "=0,STF_" & dr("scode") & "=0,"
                    Next
                    str = str & " RlnQty=0,RpcsQty=0,IlnQty=0,IpcsQty=0,BlnQty=0,BpcsQty=0 " &
                        If(icode > 0, " where code=" & icode, If(icodeList.Length > 0, " where code in(" & icodeList & ")", "")) & " "
                    ' Drops the trailing space added above; the statement is otherwise complete.
                    str = Left(str, Len(str) - 1)
                    cmd = New OleDbCommand(str, cnn)
                    cnn.Open()
                    cmd.ExecuteNonQuery()
                    cnn.Close()

                    If pgbar = True Then
                        IndexUpdateForm.Show()
                        IndexUpdateForm.panelIndex.Visible = True
                        IndexUpdateForm.lblCentre.Text = "0 %"
                        IndexUpdateForm.ProgressBar1.Value = 0
                        IndexUpdateForm.Refresh()
                    End If

                    ' lnQty and pcsQty are summed for every group here, and the updates below post
                    ' them to IlnQty/RlnQty and IpcsQty/RpcsQty.
                    str = "select sum(qty) as qty,sum(free) as free,sum(lnQty)as lnQty,sum(pcsQty)as pcsQty,code,flag,godwon from dis where " &
                        "mfritem<>'DELETE' and mfritem<>'CANCEL' and flg<>'V' and flg<>'X' and flg<>'J' " &
                        If(icode > 0, " and code=" & icode, If(icodeList.Length > 0, " and code in(" & icodeList & ")", "")) &
                        " group by code,flag,godwon order by code"
                    Dim da1 As New OleDbDataAdapter(str, cnn)
                    Dim dt2 As New DataTable
                    cnn.Open()
                    da1.Fill(dt2)
                    cnn.Close()
                    If pgbar = True Then
                        IndexUpdateForm.ProgressBar1.Maximum = dt2.Rows.Count
                        IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & dt2.Rows.Count
                        IndexUpdateForm.Refresh()
                    End If

                    gCnt = 0
                    cnn.Open()
                    For Each dr In dt2.Rows
                        If Trim(dr.Item("flag")) = "9" Then
                            str2 = "STQ_" & dr.Item("godwon")
                            str3 = "STF_" & dr.Item("godwon")
                            cmd = New OleDbCommand
                            cmd.Connection = cnn
                            ' Flag "9" takes the group out of its store columns and adds it to the
                            ' o totals and IlnQty/IpcsQty. The seven markers are filled in the
                            ' order the parameters are added.
                            cmd.CommandText = "UPDATE items SET " & str2 & "=" & str2 & "-?, " & str3 & "=" & str3 & "-?,o_y=o_y+?,o_a=o_a+?,fo_a=fo_a+?,IlnQty=IlnQty+?,IpcsQty=IpcsQty+? where code=" & dr.Item("code")

                            cmd.Parameters.AddWithValue("@STQ_q", dr.Item("qty") + dr.Item("free"))
                            cmd.Parameters.AddWithValue("@STF_f", dr.Item("free"))
                            cmd.Parameters.AddWithValue("@o_y", dr.Item("qty") + dr.Item("free"))
                            cmd.Parameters.AddWithValue("@o_a", dr.Item("qty"))
                            cmd.Parameters.AddWithValue("@fo_a", dr.Item("free"))
                            cmd.Parameters.AddWithValue("@IlnQty", dr.Item("lnQty"))
                            cmd.Parameters.AddWithValue("@IpcsQty", dr.Item("pcsQty"))
                            cmd.ExecuteNonQuery()
                        ElseIf Trim(dr.Item("flag")) = "5" Then
                            str2 = "STQ_" & dr.Item("godwon")
                            str3 = "STF_" & dr.Item("godwon")
                            cmd = New OleDbCommand
                            cmd.Connection = cnn
                            ' Flag "5" is the mirror, adding to the store columns, the b totals
                            ' and RlnQty/RpcsQty.
                            cmd.CommandText = "UPDATE items SET " & str2 & "=" & str2 & "+?, " & str3 & "=" & str3 & "+?,B_y=B_y+?,B_a=B_a+?,fB_a=fB_a+?,RlnQty=RlnQty+?,RpcsQty=RpcsQty+? where code=" & dr.Item("code")

                            cmd.Parameters.AddWithValue("@STQ_q", dr.Item("qty") + dr.Item("free"))
                            cmd.Parameters.AddWithValue("@STF_f", dr.Item("free"))
                            cmd.Parameters.AddWithValue("@B_y", dr.Item("qty") + dr.Item("free"))
                            cmd.Parameters.AddWithValue("@B_a", dr.Item("qty"))
                            cmd.Parameters.AddWithValue("@fB_a", dr.Item("free"))
                            cmd.Parameters.AddWithValue("@RlnQty", dr.Item("lnQty"))
                            cmd.Parameters.AddWithValue("@RpcsQty", dr.Item("pcsQty"))
                            cmd.ExecuteNonQuery()
                        End If
                        gCnt += 1
                        If pgbar = True Then
                            IndexUpdateForm.ProgressBar1.Value = gCnt
                            IndexUpdateForm.lblCentre.Text = Math.Round(gCnt / IndexUpdateForm.ProgressBar1.Maximum * 100, 0) & " %"
                            IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & gCnt
                            IndexUpdateForm.lblCentre.Refresh()
                            IndexUpdateForm.lblRight.Refresh()
                        End If
                    Next
                    cnn.Close()

                    cmd = New OleDbCommand
                    cmd.Connection = cnn
                    ' The same opening, freeope and store-column fold as on probat, now on items.
                    ' For example, STO_A 20 and a net STQ_A of -5 leave STQ_A at 15.
                    cmd.CommandText = "UPDATE items SET opening="
                    For Each dr In dt1.Rows
                        cmd.CommandText = cmd.CommandText & " STO_" & dr("scode") & "+STOF_" & dr("scode") & "+"
                    Next
                    cmd.CommandText = Left(cmd.CommandText, Len(cmd.CommandText) - 1)

                    cmd.CommandText = cmd.CommandText & ",freeope="
                    For Each dr In dt1.Rows
                        cmd.CommandText = cmd.CommandText & " STOF_" & dr("scode") & "+"
                    Next
                    cmd.CommandText = Left(cmd.CommandText, Len(cmd.CommandText) - 1)
                    cmd.CommandText = cmd.CommandText & ", "
                    For Each dr In dt1.Rows
                        cmd.CommandText = cmd.CommandText & " STQ_" & dr("scode") & "=" & "STO_" & dr("scode") & "+STQ_" & dr("scode") & ", STF_" & dr("scode") & "=" & "STOF_" & dr("scode") & "+STF_" & dr("scode") & ", "
                    Next
                    cmd.CommandText = cmd.CommandText & " BlnQty=OlnQty+RlnQty-IlnQty,BpcsQty=OpcsQty+RpcsQty-IpcsQty " &
                        If(icode > 0, " where code=" & icode, If(icodeList.Length > 0, " where code in(" & icodeList & ")", "")) & " "
                    cnn.Open()
                    cmd.ExecuteNonQuery()
                    cnn.Close()

                    cmd = New OleDbCommand
                    cmd.Connection = cnn
                    ' Must follow the fold above, because it reads the opening and freeope just
                    ' written.
                    cmd.CommandText = "UPDATE items SET balance=opening+b_y-o_y, freebal=freeope+fb_a-fo_a, o_d=0,b_d=0,fo_d=0,fb_d=0,BlnQty=OlnQty+RlnQty-IlnQty,BpcsQty=OpcsQty+RpcsQty-IpcsQty " &
                     If(icode > 0, " where code=" & icode, If(icodeList.Length > 0, " where code in(" & icodeList & ")", "")) & " "
                    cnn.Open()
                    cmd.ExecuteNonQuery()
                    cnn.Close()

                Else 'not store wise balance
                    ' In the non-batch, non-store path nothing is reset here; the items reset at
                    ' the start already zeroed these totals, and opening is used as stored.
                    If pgbar = True Then
                        IndexUpdateForm.Show()
                        IndexUpdateForm.panelIndex.Visible = True
                        IndexUpdateForm.lblCentre.Text = "0 %"
                        IndexUpdateForm.ProgressBar1.Value = 0
                        IndexUpdateForm.Refresh()
                    End If

                    ' Groups by code, flag and flg, so W and Q groups stay apart from flag-only
                    ' groups.
                    str = "select sum(qty) as qty,sum(free) as free,sum(qty+free) as qty_free,sum(lnQty) as lnqty,sum(pcsQty) as pcsQty,code,flag,flg from dis where " &
                            "mfritem<>'DELETE' and mfritem<>'CANCEL' and flg<>'V' and flg<>'X' and flg<>'J' " &
                            If(icode > 0, " and code=" & icode, If(icodeList.Length > 0, " and code in(" & icodeList & ")", "")) &
                            " group by code,flag,flg order by code"
                    Dim da2 As New OleDbDataAdapter(str, cnn)
                    Dim dt3 As New DataTable
                    cnn.Open()
                    da2.Fill(dt3)
                    cnn.Close()
                    If pgbar = True Then
                        IndexUpdateForm.ProgressBar1.Maximum = dt3.Rows.Count
                        IndexUpdateForm.lblLeft.Text = "Total Records " & vbCrLf & dt3.Rows.Count
                        IndexUpdateForm.Refresh()
                    End If

                    gCnt = 0
                    cnn.Open()
                    For Each dr In dt3.Rows
                        ' The W/Q checks come before the flag checks, as in the batch path, so
                        ' those groups post only to stq_y and stf_y.
                        If Trim(dr.Item("flg")) = "W" Then
                            cmd = New OleDbCommand
                            cmd.Connection = cnn
                            cmd.CommandText = "UPDATE items SET stq_y=stq_y+?, stf_y=stf_y+? where code=" & dr.Item("code")
                            cmd.Parameters.AddWithValue("stq_y", dr.Item("qty") + dr.Item("free"))
                            cmd.Parameters.AddWithValue("stf_y", dr.Item("free"))
                            cmd.ExecuteNonQuery()

                        ElseIf Trim(dr.Item("flg")) = "Q" Then
                            cmd = New OleDbCommand
                            cmd.Connection = cnn
                            cmd.CommandText = "UPDATE items SET stq_y=stq_y-?, stf_y=stf_y-? where code=" & dr.Item("code")
                            cmd.Parameters.AddWithValue("stq_y", dr.Item("qty") + dr.Item("free"))
                            cmd.Parameters.AddWithValue("stf_y", dr.Item("free"))
                            cmd.ExecuteNonQuery()
                        ElseIf dr.Item("flag") = "9" Then
                            ' Flag "9" adds qty plus free to O_y, qty to O_a, free to fo_a, and
                            ' the line and piece sums to IlnQty and IpcsQty.
                            cmd = New OleDbCommand
                            cmd.Connection = cnn
                            cmd.CommandText = "UPDATE items SET O_y=O_y+?, O_a=o_a+?, fo_a=fo_a+?,IlnQty=Ilnqty+?,IpcsQty=IpcsQty+? where code=" & dr.Item("code")
                            cmd.Parameters.AddWithValue("@o_y", dr.Item("qty") + dr.Item("free"))
                            cmd.Parameters.AddWithValue("@o_a", dr.Item("qty"))
                            cmd.Parameters.AddWithValue("@fo_a", dr.Item("free"))
                            cmd.Parameters.AddWithValue("@IlnQty", dr.Item("lnQty"))
                            cmd.Parameters.AddWithValue("@IpcsQty", dr.Item("pcsQty"))
                            cmd.ExecuteNonQuery()
                        ElseIf dr.Item("flag") = "5" Then
                            ' Flag "5" is the mirror on the B and R columns.
                            cmd = New OleDbCommand
                            cmd.Connection = cnn
                            cmd.CommandText = "UPDATE items SET B_y=B_y+?, B_a=B_a+?, fb_a=fb_a+?,RlnQty=RlnQty+?,RpcsQty=RpcsQty+? where code=" & dr.Item("code")
                            cmd.Parameters.AddWithValue("@B_y", dr.Item("qty") + dr.Item("free"))
                            cmd.Parameters.AddWithValue("@B_a", dr.Item("qty"))
                            cmd.Parameters.AddWithValue("@fB_a", dr.Item("free"))
                            cmd.Parameters.AddWithValue("@RlnQty", dr.Item("lnQty"))
                            cmd.Parameters.AddWithValue("@RpcsQty", dr.Item("pcsQty"))
                            cmd.ExecuteNonQuery()
                        End If
                        gCnt += 1
                        If pgbar = True Then
                            IndexUpdateForm.ProgressBar1.Value = gCnt
                            IndexUpdateForm.lblCentre.Text = Math.Round(gCnt / IndexUpdateForm.ProgressBar1.Maximum * 100, 0) & " %"
                            IndexUpdateForm.lblRight.Text = "Records Update" & vbCrLf & gCnt
                            IndexUpdateForm.lblCentre.Refresh()
                            IndexUpdateForm.lblRight.Refresh()
                        End If
                    Next
                    cnn.Close()

                    ' Reads the probat rows of the chosen codes (all rows when none is chosen) and
                    ' adds each row's b_y and b_a to its item.
                    If comptype = "BRICKS" Then
                        sql = "select * from probat" &
                            If(icode > 0, " where code=" & icode, If(icodeList.Length > 0, " where code in(" & icodeList & ")", ""))
                        Dim daBatch As New OleDbDataAdapter(sql, cnn)
                        Dim dsBatch As New DataSet
                        cnn.Open()
                        daBatch.Fill(dsBatch, "batch")
                        cnn.Close()
                        ' One UPDATE runs per probat row, so an item with three batches receives
                        ' three additions, each with its own open and close.
                        For i = 0 To dsBatch.Tables("batch").Rows.Count - 1
                            Dim dr2 As DataRow = dsBatch.Tables("batch").Rows(i)
                            str = "UPDATE items SET B_y=B_y+? ,B_a=B_a+? WHERE code=" & Val(dr2("code").ToString) & "  "

                            cmd = New OleDbCommand(str, cnn)
                            cmd.Parameters.AddWithValue("@b_y", dr2("b_y"))
                            cmd.Parameters.AddWithValue("@b_a", dr2("b_a"))
                            cnn.Open()
                            cmd.ExecuteNonQuery()
                            cnn.Close()
                        Next i
                    End If

                    ' Must follow both the dis loop and the bricks additions. Items opening is
                    ' used as stored, because this path does not rebuild it.
                    cmd = New OleDbCommand
                    cmd.Connection = cnn
                    cmd.CommandText = "UPDATE items SET balance=opening+b_y-o_y, freebal=freeope+fb_a-fo_a, o_d=0,b_d=0,fo_d=0,fb_d=0,BlnQty=OlnQty+RlnQty-IlnQty,BpcsQty=OpcsQty+RpcsQty-IpcsQty " &
                     If(icode > 0, " where code=" & icode, If(icodeList.Length > 0, " where code in(" & icodeList & ")", "")) & " "
                    cnn.Open()
                    cmd.ExecuteNonQuery()
                    cnn.Close()
                End If 'end godwon
            End If 'end batchno

            ' Runs after every path. Probat rows in scope whose name begins with "$$$", "@@@" or
            ' "###" get all movement and balance totals set back to zero, undoing what was posted
            ' to them. SubstringCmd supplies the substring function name, and with icode 12 the
            ' filter reads "code=12 And (...)".
            str = "UPDATE probat SET O_y=0, O_a=0, fo_a=0, B_y=0, B_a=0, fb_a=0, balance=0, freebal=0," &
            "RlnQty=0,RpcsQty=0,IlnQty=0,IpcsQty=0,BlnQty=0,BpcsQty=0,b_d=0,o_d=0,stq_y=0,stf_y=0  where " &
            If(icode > 0, " code=" & icode & " And ", If(icodeList.Length > 0, " code in(" & icodeList & ") And", "")) &
            " (" & SubstringCmd & "(name,1,3)='$$$' or " & SubstringCmd & "(name,1,3)='@@@' or " & SubstringCmd & "(name,1,3)='###')"

            cmd = New OleDbCommand(str, cnn)
            cnn.Open()
            cmd.ExecuteNonQuery()
            cnn.Close()

            ' The same zeroing is applied on items for names with those prefixes.
            str = "UPDATE items SET O_y=0, O_a=0, fo_a=0, B_y=0, B_a=0, fb_a=0,b_d=0,o_d=0, balance=0, freebal=0, " &
                "RlnQty=0,RpcsQty=0,IlnQty=0,IpcsQty=0,BlnQty=0,BpcsQty=0,stq_y=0,stf_y=0 where " &
                If(icode > 0, " code=" & icode & " and ", If(icodeList.Length > 0, " code in(" & icodeList & ") and ", "")) &
                " (" & SubstringCmd & "(name,1,3)='$$$' or " & SubstringCmd & "(name,1,3)='@@@' or " & SubstringCmd & "(name,1,3)='###')"

            cmd = New OleDbCommand(str, cnn)
            cnn.Open()
            cmd.ExecuteNonQuery()
            cnn.Close()

        Catch ex As Exception
            cnn.Close()
            MsgBox(descp)
            MsgBox(ex.ToString)
        End Try
    End Sub

End Module
