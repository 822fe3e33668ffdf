' Recomputes the stock counters on the items and probat tables from the rows of dis, either for
' one item code, for a comma-separated list of codes, or for all rows. It first normalises dis and
' mdis and zeroes the item counters, then takes one of four paths chosen by Setting.Askbatch and
' Setting.Store: batch-wise per godwon, batch-wise without godwon columns, item-wise per godwon,
' or item-wise only. In the batch paths probat is rebuilt first and its per-code sums are then
' copied onto items. Every path ends by zeroing rows whose name starts with $$$, @@@ or ###. All
' statements share one connection that is opened once, and no transaction is opened.
Imports System.Data.OleDb

Partial Module WavesSelfDoctor

    ''' <summary>
    ''' icode takes precedence. When it is above 0, every statement is limited to that code and
    ''' icodeList is ignored. Otherwise a non-empty icodeList is pasted as-is into "code in(...)",
    ''' so it must already be valid SQL such as "12,15,40". With icode &lt;= 0 and an empty list,
    ''' all rows are touched. A Nothing icodeList throws inside the Try when icode &lt;= 0. pgbar
    ''' only decides whether IndexUpdateForm is shown at 0 %.
    ''' </summary>
    Public Sub Items_Balance_atDataUpdateOnlyServer(ByVal icode As Double, ByVal icodeList As String, ByVal pgbar As Boolean)
        Dim sql As String = String.Empty
        Dim trqty1 As String
        Dim trqty2 As String
        Dim ColName1 As String
        Dim ColName2 As String

        ' This one connection serves every command and adapter below. The adapters fill from it
        ' while it is already open, and it is closed both at the end of the Try and in the Catch.
        Dim cn1 As New OleDbConnection
        cn1.ConnectionString = connectionString

        Try
            Dim cmd As OleDbCommand
            ' This must run before the per-godwon sums below. Rows with a NULL or blank godwon
            ' then join the 'A' group rather than matching no godwon at all.
            Dim query As String = "UPDATE DIS SET GODwon='A' where godwon is null or godwon='' "
            cmd = New OleDbCommand(query, cn1)
            cn1.Open()
            cmd.ExecuteNonQuery()

            query = "UPDATE mdis SET account='N' where account='S'"
            cmd = New OleDbCommand(query, cn1)
            cmd.ExecuteNonQuery()

            ' The join updates below only touch rows that have a matching dis group. Items with no
            ' movements therefore keep these zeroes, which is why the reset comes before any
            ' accumulation. opening is not reset here; the paths that recompute it reset it
            ' themselves.
            query = "UPDATE items SET O_y=0, O_a=0, fo_a=0, B_y=0, B_a=0, fb_a=0,b_d=0,o_d=0, balance=0, freebal=0, " & _
                    "    RlnQty=0,RpcsQty=0,IlnQty=0,IpcsQty=0,BlnQty=0,BpcsQty=0,stq_y=0,stf_y=0 "
            ' The icode / icodeList / no-filter choice is repeated with the same precedence on
            ' every statement in this method. Example: icode=101 gives " where code=101". icode=0
            ' with icodeList "5,7" gives " where code in(5,7) ".
            If icode > 0 Then
                query = query & " where code=" & icode & ""
            ElseIf icodeList.Length > 0 Then
                query = query & " where code in(" & icodeList & ") "
            End If
            cmd = New OleDbCommand(query, cn1)
            cmd.ExecuteNonQuery()

            Dim lsql As String
            ' Askbatch "Y" selects the batch paths, which work on probat and then copy totals to
            ' items. Store "01" selects the paths with no per-godwon STQ_/STF_ columns. That gives
            ' four paths in all.
            If Trim(Setting.Askbatch) = "Y" Then
                If Setting.Store <> "01" Then
                    Dim gsql As String
                    ' Each returned scode becomes a column suffix. For scode "B", the columns
                    ' STQ_B, STF_B, STO_B and STOF_B must exist on both items and probat. 'Z' is
                    ' excluded, so it gets no columns here.
                    gsql = "select * from supportall where sgcode='GODWON' and scode<>'Z' ORDER by scode,pcode"
                    cmd = New OleDbCommand(gsql, cn1)
                    Dim dt1 As New DataTable
                    Dim da1 As New OleDbDataAdapter(cmd)
                    da1.Fill(dt1)
                    ' Builds one UPDATE that also zeroes every godwon's STQ_/STF_ columns. With
                    ' godwons A and B this adds " STQ_A=0,STF_A=0, STQ_B=0,STF_B=0,". The trailing
                    ' comma is absorbed by the fixed list appended next.
                    lsql = "UPDATE items SET opening=0,O_y=0, O_a=0, fo_a=0, B_y=0, B_a=0, fb_a=0, balance=0, freebal=0,b_d=0,o_d=0,"
                    For Each dr As DataRow In dt1.Rows
                        lsql = lsql & " STQ_" & dr("scode") & "=0,STF_" & dr("scode") & "=0,"
                    Next
                    lsql = lsql & " RlnQty=0,RpcsQty=0,IlnQty=0,IpcsQty=0,BlnQty=0,BpcsQty=0 "
                    If icode > 0 Then
                        lsql = lsql & " where code=" & icode & ""
                    ElseIf icodeList.Length > 0 Then
                        lsql = lsql & " where code in(" & icodeList & ") "
                    End If

                    cmd = New OleDbCommand(lsql, cn1)
                    cmd.ExecuteNonQuery()

                    ' probat gets the same reset with the same godwon columns, so the per-batch
                    ' sums below start from zero for the selected codes.
                    lsql = "UPDATE probat SET opening=0,O_y=0, O_a=0, fo_a=0, B_y=0, B_a=0, fb_a=0, balance=0, freebal=0,b_d=0,o_d=0,"
                    For Each dr As DataRow In dt1.Rows
                        lsql = lsql & " STQ_" & dr("scode") & "=0,STF_" & dr("scode") & "=0,"
                    Next
                    lsql = lsql & " RlnQty=0,RpcsQty=0,IlnQty=0,IpcsQty=0,BlnQty=0,BpcsQty=0 "
                    If icode > 0 Then
                        lsql = lsql & " where code=" & icode & ""
                    ElseIf icodeList.Length > 0 Then
                        lsql = lsql & " where code in(" & icodeList & ") "
                    End If

                    cmd = New OleDbCommand(lsql, cn1)
                    cmd.ExecuteNonQuery()

                    ' This method only puts the form up at 0 % and never advances the bar. The
                    ' Refresh calls repaint it before the long updates start.
                    If pgbar = True Then
                        IndexUpdateForm.Show()
                        IndexUpdateForm.panelIndex.Visible = True
                        IndexUpdateForm.Refresh()
                        mainform.Refresh()
                        IndexUpdateForm.lblCentre.Text = "0 %"
                        IndexUpdateForm.ProgressBar1.Value = 0
                        IndexUpdateForm.Refresh()
                    End If

                    ' For each godwon, rows with flag '9' are subtracted from that godwon's
                    ' STQ_/STF_ and added to O_y/O_a/fo_a. Rows with flag '5' are then added to
                    ' STQ_/STF_ and to B_y/B_a/fB_a. Example for godwon A: a flag '9' row with qty
                    ' 4 and free 1 gives STQ_A -5, STF_A -1, O_y +5, O_a +4, fo_a +1.
                    For Each dr1 As DataRow In dt1.Rows
                        ColName1 = "STQ_" & dr1("scode")
                        ColName2 = "STF_" & dr1("scode")
                        cmd = New OleDbCommand()
                        cmd.Connection = cn1
                        ' Any comptype containing "OPTICALS", when OpticalPower is "Y", matches
                        ' batches on code, sph, cyl, axis and addd. The SQL NULL rule means dis
                        ' rows whose mfritem or flg is NULL fail the <> tests and are left out of
                        ' every sum.
                        If InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" Then
                            cmd.CommandText = "update i set i." & ColName1 & "=i." & ColName1 & "-b.qtyfree, " & _
                             "i." & ColName2 & "=i." & ColName2 & "-b.free,i.O_y=i.O_y+b.qtyfree, i.O_a=i.O_a+b.qty, i.fo_a=i.fo_a+b.free " & _
                             "from probat i join(select sum(qty+free) as qtyfree,sum(qty) as qty,sum(free) as free,code,sph,cyl,axis,addd,batch from dis " & _
                             "WHERE mfritem<>'DELETE' and mfritem<>'CANCEL' and flg<>'V' and flg<>'X' and flg<>'J' and flag='9' " & _
                             "and godwon='" & dr1("scode") & "' group by code,batch,sph,cyl,axis,addd) as b on (b.code=i.code AND b.sph=i.sph " & _
                             "and b.cyl=i.cyl and b.axis=i.axis and b.addd=i.addd "
                            ' The batch column is compared only under OpticalPowerMatrix "Y".
                            ' Otherwise every batch of the same power shares one summed group.
                            If InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" AndAlso Setting.OpticalPowerMatrix = "Y" Then
                                cmd.CommandText = cmd.CommandText & " and b.batch=i.batchno )"
                            Else
                                cmd.CommandText = cmd.CommandText & ")"
                            End If
                        ElseIf comptype = "TIMBER MERCHANT" Then
                            ' For "TIMBER MERCHANT" (exact match), batches are keyed by code,
                            ' wtQty and htQty. The summed lnQty/pcsQty of flag '9' rows also go
                            ' into IlnQty/IpcsQty.
                            cmd.CommandText = "update i set i." & ColName1 & "=i." & ColName1 & "-b.qtyfree, " & _
                         "i." & ColName2 & "=i." & ColName2 & "-b.free,i.O_y=i.O_y+b.qtyfree, i.O_a=i.O_a+b.qty, i.fo_a=i.fo_a+b.free," & _
                         "i.IlnQty=i.IlnQty+b.lnQty,i.IpcsQty=i.IpcsQty+b.pcsQty " & _
                         "from probat i join (select sum(qty+free) as qtyfree,sum(qty) as qty,sum(free) as free,sum(lnQty) as lnQty,sum(pcsQty) as pcsQty,code,wtQty,htQty from dis where mfritem<>'DELETE' " & _
                         "and mfritem<>'CANCEL' and flg<>'V' and flg<>'X' and flg<>'J' and flag='9' and godwon='" & dr1("scode") & "' " & _
                         "group by code,wtQty,htQty)as b on(b.code=i.code and b.wtQty=i.wtQty and b.htQty=i.htQty) "
                        Else
                            ' In the general case, dis.batch is matched to probat.batchno. When
                            ' SizeStockMRPwise is "Y", mrp is also added to both the grouping and
                            ' the join, so the same batch at two mrp values updates two probat
                            ' rows.
                            cmd.CommandText = "update i set i." & ColName1 & "=i." & ColName1 & "-b.qtyfree, " & _
                         "i." & ColName2 & "=i." & ColName2 & "-b.free,i.O_y=i.O_y+b.qtyfree, i.O_a=i.o_a+b.qty, i.fo_a=i.fo_a+b.free " & _
                         "from probat i join (select sum(qty+free) as qtyfree,sum(qty) as qty,sum(free) as free,code,batch" & IIf(Setting.SizeStockMRPwise = "Y", ",mrp", "") & " from dis where mfritem<>'DELETE' " & _
                         "and mfritem<>'CANCEL' and flg<>'V' and flg<>'X' and flg<>'J' and flag='9' and godwon='" & dr1("scode") & "' " & _
                         "group by code,batch" & IIf(Setting.SizeStockMRPwise = "Y", ",mrp", "") & ")as b on(b.code=i.code and b.batch=i.batchno "
                            If Setting.SizeStockMRPwise = "Y" Then
                                cmd.CommandText = cmd.CommandText & " and b.mrp=i.mrp ) "
                            Else
                                cmd.CommandText = cmd.CommandText & " ) "
                            End If
                        End If
                        ' Here the filter is on the alias i, because the derived table b also has
                        ' a code column.
                        If icode > 0 Then
                            cmd.CommandText = cmd.CommandText & " where i.code=" & icode & ""
                        ElseIf icodeList.Length > 0 Then
                            cmd.CommandText = cmd.CommandText & " where i.code in(" & icodeList & ")"
                        End If

                        cmd.ExecuteNonQuery()


                        ' This is the flag '5' counterpart of the pass above. It adds to the
                        ' godwon columns and to B_y/B_a/fB_a, and for timber to RlnQty/RpcsQty.
                        cmd = New OleDbCommand()
                        cmd.Connection = cn1
                        If InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" Then
                            cmd.CommandText = "update i set i." & ColName1 & "=i." & ColName1 & "+b.qtyfree, " & _
                             "i." & ColName2 & "=i." & ColName2 & "+b.free,i.B_y=i.B_y+b.qtyfree, i.B_a=i.B_a+b.qty, i.fB_a=i.fB_a+b.free from probat i " & _
                             "join(select sum(qty+free) as qtyfree,sum(qty) as qty,sum(free) as free,code,sph,cyl,axis,addd,batch from dis " & _
                             "where mfritem<>'DELETE' and mfritem<>'CANCEL' and flg<>'V' and flg<>'X' and flg<>'J' and flag='5' " & _
                             "and godwon='" & dr1("scode") & "' group by code,batch,sph,cyl,axis,addd) as b on (b.code=i.code AND b.sph=i.sph " & _
                             "and b.cyl=i.cyl and b.axis=i.axis and b.addd=i.addd "
                            If InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" AndAlso Setting.OpticalPowerMatrix = "Y" Then
                                cmd.CommandText = cmd.CommandText & " and b.batch=i.batchno )"
                            Else
                                cmd.CommandText = cmd.CommandText & ")"
                            End If
                        ElseIf comptype = "TIMBER MERCHANT" Then
                            cmd.CommandText = "update i set i." & ColName1 & "=i." & ColName1 & "+b.qtyfree, " & _
                         "i." & ColName2 & "=i." & ColName2 & "+b.free,i.B_y=i.B_y+b.qtyfree, i.B_a=i.B_a+b.qty, i.fB_a=i.fB_a+b.free," & _
                         "i.RlnQty=i.RlnQty+b.lnQty,i.RpcsQty=i.RpcsQty+b.pcsQty " & _
                         "from probat i join (select sum(qty+free) as qtyfree,sum(qty) as qty,sum(free) as free,sum(lnQty) as lnQty," & _
                         "sum(pcsQty) as pcsQty,code,wtQty,htQty from dis " & _
                         "where mfritem<>'DELETE' and mfritem<>'CANCEL' and flg<>'V' and flg<>'X' and flg<>'J' and flag='5' " & _
                         "and godwon='" & dr1("scode") & "' group by code,wtQty,htQty)as b on(b.code=i.code and b.wtQty=i.wtQty and b.htQty=i.htQty) "
                        Else
                            cmd.CommandText = "update i set i." & ColName1 & "=i." & ColName1 & "+b.qtyfree, " & _
                             "i." & ColName2 & "=i." & ColName2 & "+b.free,i.B_y=i.B_y+b.qtyfree, i.B_a=i.B_a+b.qty, i.fB_a=i.fB_a+b.free" & _
                             " from probat i join (select sum(qty+free) as qtyfree,sum(qty) as qty,sum(free) as free,code,batch" & IIf(Setting.SizeStockMRPwise = "Y", ",mrp", "") & " from dis where mfritem<>'DELETE' " & _
                             "and mfritem<>'CANCEL' and flg<>'V' and flg<>'X' and flg<>'J' and flag='5' and godwon='" & dr1("scode") & "' " & _
                             "group by code,batch" & IIf(Setting.SizeStockMRPwise = "Y", ",mrp", "") & ")as b on(b.code=i.code and b.batch=i.batchno "
                            If Setting.SizeStockMRPwise = "Y" Then
                                cmd.CommandText = cmd.CommandText & " and b.mrp=i.mrp ) "
                            Else
                                cmd.CommandText = cmd.CommandText & " ) "
                            End If
                        End If
                        If icode > 0 Then
                            cmd.CommandText = cmd.CommandText & " where i.code=" & icode & ""
                        ElseIf icodeList.Length > 0 Then
                            cmd.CommandText = cmd.CommandText & " where i.code in(" & icodeList & ")"
                        End If
                        cmd.ExecuteNonQuery()


                    Next

                    ' Sets opening to the sum over godwons of STO_x+STOF_x. With godwons A and B
                    ' the text becomes "opening= STO_A+STOF_A+ STO_B+STOF_B" once the trailing
                    ' plus is cut at the next step.
                    cmd = New OleDbCommand()
                    cmd.Connection = cn1
                    cmd.CommandText = "UPDATE probat SET opening="
                    For Each dr1 As DataRow In dt1.Rows
                        cmd.CommandText = cmd.CommandText & " STO_" & dr1("scode") & "+STOF_" & dr1("scode") & "+"
                    Next
                    ' Removes the last "+" left by the loop, so the expression ends on a column
                    ' name.
                    cmd.CommandText = Left(cmd.CommandText, Len(cmd.CommandText) - 1)
                    cmd.CommandText = cmd.CommandText & ",freeope="
                    For Each dr1 As DataRow In dt1.Rows
                        cmd.CommandText = cmd.CommandText & " STOF_" & dr1("scode") & "+"
                    Next
                    cmd.CommandText = Left(cmd.CommandText, Len(cmd.CommandText) - 1)
                    cmd.CommandText = cmd.CommandText & ", "
                    ' Each STQ_x/STF_x now holds its STO_x/STOF_x plus the net movement summed
                    ' above. Example: STO_A=10 and STQ_A=-5+12=7 give STQ_A=17.
                    For Each dr1 As DataRow In dt1.Rows
                        cmd.CommandText = cmd.CommandText & " STQ_" & dr1("scode") & "=" & "STO_" & dr1("scode") & "+STQ_" & dr1("scode") & ", " & _
                        " STF_" & dr1("scode") & "=" & "STOF_" & dr1("scode") & "+STF_" & dr1("scode") & ", "
                    Next
                    ' B quantities are opening plus R minus I. Example: OlnQty 3, RlnQty 8, IlnQty
                    ' 2 give BlnQty 9.
                    cmd.CommandText = cmd.CommandText & " BlnQty=OlnQty+RlnQty-IlnQty,BpcsQty=OpcsQty+RpcsQty-IpcsQty "

                    If icode > 0 Then
                        cmd.CommandText = cmd.CommandText & " where code=" & icode & ""
                    ElseIf icodeList.Length > 0 Then
                        cmd.CommandText = cmd.CommandText & " where code in(" & icodeList & ") "
                    End If
                    cmd.ExecuteNonQuery()

                    cmd = New OleDbCommand()
                    cmd.Connection = cn1
                    ' balance = opening + b_y - o_y. Example: opening 10, b_y 25, o_y 8 give 27.
                    ' ISNULL keeps a NULL opening from nulling the balance. The same pattern
                    ' applies to freebal with freeope, fb_a and fo_a.
                    cmd.CommandText = "UPDATE probat SET balance=ISNULL(opening,0)+b_y-o_y, freebal=freeope+fb_a-fo_a, o_d=0,b_d=0,fo_d=0,fb_d=0," & _
                   "BlnQty=OlnQty+RlnQty-IlnQty,BpcsQty=OpcsQty+RpcsQty-IpcsQty "

                    If icode > 0 Then
                        cmd.CommandText = cmd.CommandText & " where code=" & icode & ""
                    ElseIf icodeList.Length > 0 Then
                        cmd.CommandText = cmd.CommandText & " where code in(" & icodeList & ") "
                    End If
                    cmd.ExecuteNonQuery()

                    ' Each pass copies probat's per-code sums onto items. The shared columns are
                    ' written with the same totals on every pass, and only that godwon's
                    ' STO_/STOF_/STQ_/STF_ columns change between passes. Items without probat
                    ' rows are not joined and keep the zeroes set above.
                    For Each dr1 As DataRow In dt1.Rows
                        trqty1 = "STO_" & dr1("scode")
                        trqty2 = "STOF_" & dr1("scode")
                        ColName1 = "STQ_" & dr1("scode")
                        ColName2 = "STF_" & dr1("scode")
                        cmd = New OleDbCommand()
                        cmd.Connection = cn1
                        cmd.CommandText = " update i set opening=b.opening,freeope=b.freeope,balance=b.balance,freebal=b.freebal,o_y=b.O_Y,o_a=b.O_A,fo_a=b.FO_A,b_y=b.B_Y,b_a=b.B_A,fb_a=b.FB_A,"
                        cmd.CommandText = cmd.CommandText & " blnQty=b.BlnQty,OlnQty=b.OlnQty,RlnQty=b.RlnQty,IlnQty=b.IlnQty,BpcsQty=b.BpcsQty,OpcsQty=b.OpcsQty,RpcsQty=b.RpcsQty,IpcsQty=b.IpcsQty, "
                        cmd.CommandText = cmd.CommandText & " " & trqty1 & "=b." & trqty1 & ", " & trqty2 & "=b." & trqty2 & ", " & ColName1 & "=b." & ColName1 & ", " & ColName2 & "=b." & ColName2
                        cmd.CommandText = cmd.CommandText & " from items i join(SELECT code,SUM(OPENING)as opening,sum(freeope)as freeope,sum(balance)as balance,sum(freebal)as freebal,SUM(O_Y)AS O_Y,SUM(O_A)AS O_A,SUM(FO_A)AS FO_A,SUM(B_Y)AS B_Y,SUM(B_A)AS B_A,SUM(FB_A)AS FB_A, sum(BlnQty)as BlnQty,sum(OlnQty)as OlnQty,sum(RlnQty) as RlnQty,sum(IlnQty)as IlnQty,sum(BpcsQty)as BpcsQty,sum(OpcsQty)as OpcsQty,sum(RpcsQty) as RpcsQty,sum(IpcsQty)as IpcsQty,"
                        cmd.CommandText = cmd.CommandText & " sum(" & trqty1 & ") as " & trqty1 & ", sum(" & trqty2 & ") as " & trqty2 & ", sum(" & ColName1 & ") as " & ColName1 & ", sum(" & ColName2 & ")as " & ColName2 & " "
                        cmd.CommandText = cmd.CommandText & " from probat group by code) as b on b.code=i.code "
                        If icode > 0 Then
                            cmd.CommandText = cmd.CommandText & " where i.code=" & icode & ""
                        ElseIf icodeList.Length > 0 Then
                            cmd.CommandText = cmd.CommandText & " where i.code in(" & icodeList & ")"
                        End If

                        cmd.ExecuteNonQuery()
                    Next
                Else
                    ' This is the store "01" batch path. Instead of godwon columns, probat uses
                    ' stq_y/stf_y, which are rebuilt from flg 'W' and 'Q' rows. The reset includes
                    ' those two columns.
                    lsql = "UPDATE probat SET O_y=0, O_a=0, fo_a=0, B_y=0, B_a=0, fb_a=0, balance=0, freebal=0  " & _
                          ",RlnQty=0,RpcsQty=0,IlnQty=0,IpcsQty=0,BlnQty=0,BpcsQty=0,b_d=0,o_d=0,stq_y=0,stf_y=0 "
                    If icode > 0 Then
                        lsql = lsql & " where code=" & icode & ""
                    ElseIf icodeList.Length > 0 Then
                        lsql = lsql & " where code in(" & icodeList & ") "
                    End If
                    cmd = New OleDbCommand(lsql, cn1)
                    cmd.ExecuteNonQuery()

                    If pgbar = True Then
                        IndexUpdateForm.Show()
                        IndexUpdateForm.panelIndex.Visible = True
                        IndexUpdateForm.Refresh()
                        mainform.Refresh()
                        IndexUpdateForm.lblCentre.Text = "0 %"
                        IndexUpdateForm.ProgressBar1.Value = 0
                        IndexUpdateForm.Refresh()
                    End If

                    cmd = New OleDbCommand()
                    cmd.Connection = cn1
                    ' stq_y/stf_y are assigned, not added, from the summed flg 'W' rows. Batches
                    ' with no 'W' rows keep the 0 set just above.
                    If InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" Then
                        cmd.CommandText = "update i set i.stq_y=b.qtyfree,stf_y=b.free " & _
                        "from probat i join(select sum(qty+free) as qtyfree,sum(free) as free,code,sph,cyl,axis,addd,batch from dis " & _
                        "where mfritem<>'DELETE' and mfritem<>'CANCEL' and flg='W' group by code,batch,sph,cyl,axis,addd) as b on (b.code=i.code AND b.sph=i.sph " & _
                        "and b.cyl=i.cyl and b.axis=i.axis and b.addd=i.addd "
                        If InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" AndAlso Setting.OpticalPowerMatrix = "Y" Then
                            cmd.CommandText = cmd.CommandText & " and b.batch=i.batchno )"
                        Else
                            cmd.CommandText = cmd.CommandText & ")"
                        End If
                    ElseIf comptype = "TIMBER MERCHANT" Then
                        cmd.CommandText = "update i set i.stq_y=b.qtyfree,i.stf_y=b.free " & _
                        "from probat i join (select sum(qty+free) as qtyfree,sum(free) as free,sum(lnQty) as lnQty,sum(pcsQty) as pcsQty,code,wtQty,htQty from dis where mfritem<>'DELETE' " & _
                        "and mfritem<>'CANCEL' and flg='W' group by code,wtQty,htQty)as b on(b.code=i.code and b.wtQty=i.wtQty and b.htQty=i.htQty) "
                    Else
                        ' The general case groups by flg and filters flg='W' in the join condition
                        ' rather than in the WHERE of the subquery. Only the 'W' group of each
                        ' code and batch can match.
                        cmd.CommandText = "update i set i.stq_y=b.qtyfree,i.stf_y=b.free" & _
                     " from probat i join (select sum(qty+free) as qtyfree,sum(free) as free,code,batch,flg" & IIf(Setting.SizeStockMRPwise = "Y", ",mrp", "") & _
                     " from dis where mfritem<>'DELETE' and mfritem<>'CANCEL' group by code,batch,flg" & IIf(Setting.SizeStockMRPwise = "Y", ",mrp", "") & ")as b on(b.code=i.code and b.flg='W' and b.batch=i.batchno "
                        If Setting.SizeStockMRPwise = "Y" Then
                            cmd.CommandText = cmd.CommandText & " and b.mrp=i.mrp ) "
                        Else
                            cmd.CommandText = cmd.CommandText & " ) "
                        End If
                    End If
                    If icode > 0 Then
                        cmd.CommandText = cmd.CommandText & " where i.code=" & icode & ""
                    ElseIf icodeList.Length > 0 Then
                        cmd.CommandText = cmd.CommandText & " where i.code in(" & icodeList & ")"
                    End If
                    cmd.ExecuteNonQuery()

                    cmd = New OleDbCommand()
                    cmd.Connection = cn1
                    If InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" Then
                        ' This subtracts flg 'Q' sums from the 'W' totals. Example: W qty+free 20
                        ' and Q qty+free 6 leave stq_y 14.
                        cmd.CommandText = "update i set i.stq_y=i.stq_y-b.qtyfree,stf_y=i.stf_y-b.free " & _
                        "from probat i join(select sum(qty+free) as qtyfree,sum(free) as free,code,sph,cyl,axis,addd,batch from dis " & _
                        "where mfritem<>'DELETE' and mfritem<>'CANCEL' and flg='Q' group by code,batch,sph,cyl,axis,addd) as b on (b.code=i.code AND b.sph=i.sph " & _
                        "and b.cyl=i.cyl and b.axis=i.axis and b.addd=i.addd "
                        If InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" AndAlso Setting.OpticalPowerMatrix = "Y" Then
                            cmd.CommandText = cmd.CommandText & " and b.batch=i.batchno )"
                        Else
                            cmd.CommandText = cmd.CommandText & ")"
                        End If
                    ElseIf comptype = "TIMBER MERCHANT" Then
                        cmd.CommandText = "update i set i.stq_y=i.stq_y-b.qtyfree,i.stf_y=i.stf_y-b.free " & _
                        "from probat i join (select sum(qty+free) as qtyfree,sum(free) as free,sum(lnQty) as lnQty,sum(pcsQty) as pcsQty,code,wtQty,htQty from dis where mfritem<>'DELETE' " & _
                        "and mfritem<>'CANCEL' and flg='Q' group by code,wtQty,htQty)as b on(b.code=i.code and b.wtQty=i.wtQty and b.htQty=i.htQty) "
                    Else
                        cmd.CommandText = "update i set i.stq_y=i.stq_y-b.qtyfree,i.stf_y=i.stf_y-b.free" & _
                     " from probat i join (select sum(qty+free) as qtyfree,sum(free) as free,code,batch" & IIf(Setting.SizeStockMRPwise = "Y", ",mrp", "") & _
                     " from dis where mfritem<>'DELETE' and mfritem<>'CANCEL' and flg='Q' group by code,batch" & IIf(Setting.SizeStockMRPwise = "Y", ",mrp", "") & ")as b on(b.code=i.code and b.batch=i.batchno "
                        If Setting.SizeStockMRPwise = "Y" Then
                            cmd.CommandText = cmd.CommandText & " and b.mrp=i.mrp ) "
                        Else
                            cmd.CommandText = cmd.CommandText & " ) "
                        End If
                    End If
                    If icode > 0 Then
                        cmd.CommandText = cmd.CommandText & " where i.code=" & icode & ""
                    ElseIf icodeList.Length > 0 Then
                        cmd.CommandText = cmd.CommandText & " where i.code in(" & icodeList & ")"
                    End If
                    cmd.ExecuteNonQuery()

                    cmd = New OleDbCommand()
                    cmd.Connection = cn1
                    If InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" Then
                        cmd.CommandText = "update i set i.O_y=i.O_y+b.qtyfree, i.O_a=i.O_a+b.qty, i.fo_a=i.fo_a+b.free " & _
                         "from probat i join(select sum(qty+free) as qtyfree,sum(qty) as qty,sum(free) as free,code,sph,cyl,axis,addd,batch from dis " & _
                         "where mfritem<>'DELETE' and mfritem<>'CANCEL' and flg<>'V' and flg<>'X' and flg<>'J' and flag='9' group by code,batch,sph,cyl,axis,addd) as b on (b.code=i.code AND b.sph=i.sph " & _
                         "and b.cyl=i.cyl and b.axis=i.axis and b.addd=i.addd "
                        If InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" AndAlso Setting.OpticalPowerMatrix = "Y" Then
                            cmd.CommandText = cmd.CommandText & " and b.batch=i.batchno )"
                        Else
                            cmd.CommandText = cmd.CommandText & ")"
                        End If
                    ElseIf comptype = "TIMBER MERCHANT" Then
                        cmd.CommandText = "update i set i.O_y=i.O_y+b.qtyfree, i.O_a=i.O_a+b.qty, i.fo_a=i.fo_a+b.free," & _
                             "i.IlnQty=i.IlnQty+b.lnQty,i.IpcsQty=i.IpcsQty+b.pcsQty " & _
                             "from probat i join (select sum(qty+free) as qtyfree,sum(qty) as qty,sum(free) as free,sum(lnQty) as lnQty,sum(pcsQty) as pcsQty,code,wtQty,htQty from dis where mfritem<>'DELETE' " & _
                             "and mfritem<>'CANCEL' and flg<>'V' and flg<>'X' and flg<>'J' and flag='9' group by code,wtQty,htQty)as b on(b.code=i.code and b.wtQty=i.wtQty and b.htQty=i.htQty) "
                    Else
                        ' The general case assigns O_y/O_a/fo_a where the other cases add to them.
                        ' Since all three were zeroed just above, both give the same value.
                        cmd.CommandText = "update i set i.O_y=b.qtyfree, i.O_a=b.qty, i.fo_a=b.free" & _
                        " from probat i join (select sum(qty+free) as qtyfree,sum(qty) as qty,sum(free) as free,code,batch" & IIf(Setting.SizeStockMRPwise = "Y", ",mrp", "") & _
                        " from dis where mfritem<>'DELETE' and mfritem<>'CANCEL' and flg<>'V' and flg<>'X' and flg<>'J' and flag='9' group by code,batch" & IIf(Setting.SizeStockMRPwise = "Y", ",mrp", "") & ")as b on(b.code=i.code and b.batch=i.batchno "
                        If Setting.SizeStockMRPwise = "Y" Then
                            cmd.CommandText = cmd.CommandText & " and b.mrp=i.mrp ) "
                        Else
                            cmd.CommandText = cmd.CommandText & " ) "
                        End If
                    End If
                    If icode > 0 Then
                        cmd.CommandText = cmd.CommandText & " where i.code=" & icode & ""
                    ElseIf icodeList.Length > 0 Then
                        cmd.CommandText = cmd.CommandText & " where i.code in(" & icodeList & ")"
                    End If
                    cmd.ExecuteNonQuery()

                    ' The flag '5' sums go into B_y/B_a/fB_a, and for timber also into
                    ' RlnQty/RpcsQty. The same mfritem and flg exclusions apply as for flag '9'.
                    cmd = New OleDbCommand()
                    cmd.Connection = cn1
                    If InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" Then
                        cmd.CommandText = "update i set i.B_y=i.B_y+b.qtyfree, i.B_a=i.B_a+b.qty, i.fB_a=i.fB_a+b.free" & _
                        " from probat i join(select sum(qty+free) as qtyfree,sum(qty) as qty,sum(free) as free,code,sph,cyl,axis,addd,batch from dis " & _
                           "where mfritem<>'DELETE' and mfritem<>'CANCEL' and flg<>'V' and flg<>'X' and flg<>'J' and flag='5' " & _
                           "group by code,batch,sph,cyl,axis,addd) as b on (b.code=i.code AND b.sph=i.sph " & _
                           "and b.cyl=i.cyl and b.axis=i.axis and b.addd=i.addd "
                        If InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" AndAlso Setting.OpticalPowerMatrix = "Y" Then
                            cmd.CommandText = cmd.CommandText & " and b.batch=i.batchno )"
                        Else
                            cmd.CommandText = cmd.CommandText & ")"
                        End If
                    ElseIf comptype = "TIMBER MERCHANT" Then
                        cmd.CommandText = "update i set i.B_y=i.B_y+b.qtyfree, i.B_a=i.B_a+b.qty, i.fB_a=i.fB_a+b.free," & _
                          "i.RlnQty=i.RlnQty+b.lnQty,i.RpcsQty=i.RpcsQty+b.pcsQty " & _
                          "from probat i join (select sum(qty+free) as qtyfree,sum(qty) as qty,sum(free) as free,sum(lnQty) as lnQty,sum(pcsQty) as pcsQty,code,wtQty,htQty from dis where mfritem<>'DELETE' " & _
                          "and mfritem<>'CANCEL' and flg<>'V' and flg<>'X' and flg<>'J' and flag='5' group by code,wtQty,htQty)as b on(b.code=i.code and b.wtQty=i.wtQty and b.htQty=i.htQty) "
                    Else
                        cmd.CommandText = "update i set i.B_y=i.B_y+b.qtyfree, i.B_a=i.B_a+b.qty, i.fB_a=i.fB_a+b.free" & _
                        " from probat i join (select sum(qty+free) as qtyfree,sum(qty) as qty,sum(free) as free,code,batch" & IIf(Setting.SizeStockMRPwise = "Y", ",mrp", "") & _
                        " from dis where mfritem<>'DELETE' and mfritem<>'CANCEL' and flg<>'V' and flg<>'X' and flg<>'J' and flag='5' group by code,batch" & IIf(Setting.SizeStockMRPwise = "Y", ",mrp", "") & ")as b on(b.code=i.code and b.batch=i.batchno "
                        If Setting.SizeStockMRPwise = "Y" Then
                            cmd.CommandText = cmd.CommandText & " and b.mrp=i.mrp ) "
                        Else
                            cmd.CommandText = cmd.CommandText & " ) "
                        End If
                    End If
                    If icode > 0 Then
                        cmd.CommandText = cmd.CommandText & " where i.code=" & icode & ""
                    ElseIf icodeList.Length > 0 Then
                        cmd.CommandText = cmd.CommandText & " where i.code in(" & icodeList & ")"
                    End If
                    cmd.ExecuteNonQuery()

                    ' For "BRICKS", every bricksdetail row of the selected item codes adds
                    ' movements to the probat batches named INSIDE, OUTSIDE, PCS and KHANJAR. It
                    ' runs after the dis sums, so these amounts add to them.
                    If comptype = "BRICKS" Then


                        Dim stockqry As String = "select * from bricksdetail"
                        If icode > 0 Then
                            stockqry = stockqry & " where itemcode=" & icode & ""
                        ElseIf icodeList.Length > 0 Then
                            stockqry = stockqry & " where itemcode in(" & icodeList & ")"
                        End If
                        Dim da2 As New OleDbDataAdapter(stockqry, cn1)
                        Dim ds As New DataSet
                        da2.Fill(ds, "Table_bricksdetail")
                        Dim updtstock2 As OleDbCommand

                        ' Each bricksdetail row is applied separately. Several rows for the same
                        ' itemcode therefore accumulate on the same batches.
                        For i As Integer = 0 To ds.Tables("Table_bricksdetail").Rows.Count - 1
                            Dim ds1row As DataRow = ds.Tables("Table_bricksdetail").Rows(i)

                            ' This fetches every probat batch of the item with the item's pack,
                            ' which scales the quantities below.
                            stockqry = "select p.code,p.batchno,i.pack from probat as p,items as i where i.code=p.code and i.code=" & ds1row("itemcode") & " order by p.batchno"
                            Dim da3 As New OleDbDataAdapter(stockqry, cn1)
                            Dim ds2 As New DataSet
                            da3.Fill(ds2, "probat")

                            For j As Integer = 0 To ds2.Tables("probat").Rows.Count - 1
                                Dim ds2row As DataRow = ds2.Tables("probat").Rows(j)
                                Dim mpack As Double
                                ' Appending String.Empty turns DBNull into "", which Val reads as
                                ' 0. A missing or zero pack then falls back to 1, so quantities
                                ' are never multiplied by 0.
                                mpack = Val(ds2row("pack") & String.Empty)
                                If mpack = 0 Then
                                    mpack = 1
                                End If
                                ' The INSIDE and OUTSIDE checks trim batchno, while PCS and
                                ' KHANJAR further down compare it untrimmed, so those two need an
                                ' exact match.
                                If Val(ds2row("code").ToString) = Val(ds1row("itemcode").ToString) And Trim(ds2row("batchno").ToString) = "INSIDE" Then
                                    lsql = "UPDATE probat SET B_y=B_y+? ,B_a=B_a+? WHERE code=" & Val(ds1row("itemcode").ToString) & " and batchno='INSIDE' "
                                    updtstock2 = New OleDbCommand(lsql, cn1)
                                    ' The two ? placeholders are bound by position in OleDb, so
                                    ' the order of AddWithValue must follow B_y then B_a, and the
                                    ' names are not used. Example: bharai_x1 100, bharai_bk 20,
                                    ' nikasi_x1 50, pcs_nikasi 5, nikasi_bk 10, khanjar 3, pack 2
                                    ' give (120-68)*2 = 104.
                                    updtstock2.Parameters.AddWithValue("@b_y", ((Val(ds1row("bricks_bharai_x1").ToString) + Val(ds1row("bricks_bharai_bk").ToString)) - (Val(ds1row("bricks_nikasi_x1").ToString) + Val(ds1row("pcs_nikasi").ToString) + Val(ds1row("bricks_nikasi_bk").ToString) + Val(ds1row("khanjar").ToString))) * mpack)
                                    updtstock2.Parameters.AddWithValue("@b_a", ((Val(ds1row("bricks_bharai_x1").ToString) + Val(ds1row("bricks_bharai_bk").ToString)) - (Val(ds1row("bricks_nikasi_x1").ToString) + Val(ds1row("pcs_nikasi").ToString) + Val(ds1row("bricks_nikasi_bk").ToString) + Val(ds1row("khanjar").ToString))) * mpack)
                                    updtstock2.ExecuteNonQuery()
                                End If
                                ' OUTSIDE receives bricks_nikasi_x1 times pack. Example: 50 with
                                ' pack 2 adds 100 to B_y and B_a.
                                If Val(ds2row("code").ToString) = Val(ds1row("itemcode").ToString) And Trim(ds2row("batchno").ToString) = "OUTSIDE" Then
                                    lsql = "UPDATE probat SET B_y=B_y+?,B_a=B_a+? WHERE code=" & Val(ds1row("itemcode").ToString) & " and batchno='OUTSIDE' "
                                    updtstock2 = New OleDbCommand(lsql, cn1)
                                    updtstock2.Parameters.AddWithValue("@b_y", (Val(ds1row("bricks_nikasi_x1").ToString) * mpack))
                                    updtstock2.Parameters.AddWithValue("@b_a", (Val(ds1row("bricks_nikasi_x1").ToString) * mpack))
                                    updtstock2.ExecuteNonQuery()
                                End If
                                ' PCS receives pcs_nikasi times pack, and KHANJAR below receives
                                ' khanjar times pack. Each also counts in the INSIDE subtraction
                                ' above.
                                If Val(ds2row("code").ToString) = Val(ds1row("itemcode").ToString) And ds2row("batchno").ToString = "PCS" Then
                                    lsql = "UPDATE probat SET B_y=B_y+?,B_a=B_a+? WHERE code=" & Val(ds1row("itemcode").ToString) & " and batchno='PCS' "
                                    updtstock2 = New OleDbCommand(lsql, cn1)
                                    updtstock2.Parameters.AddWithValue("@b_y", (Val(ds1row("pcs_nikasi").ToString) * mpack))
                                    updtstock2.Parameters.AddWithValue("@b_a", (Val(ds1row("pcs_nikasi").ToString) * mpack))
                                    updtstock2.ExecuteNonQuery()
                                End If
                                If Val(ds2row("code").ToString) = Val(ds1row("itemcode").ToString) And ds2row("batchno").ToString = "KHANJAR" Then
                                    lsql = "UPDATE probat SET B_y=B_y+?,B_a=B_a+? WHERE code=" & Val(ds1row("itemcode").ToString) & " and batchno='KHANJAR' "
                                    updtstock2 = New OleDbCommand(lsql, cn1)
                                    updtstock2.Parameters.AddWithValue("@b_y", (Val(ds1row("khanjar").ToString) * mpack))
                                    updtstock2.Parameters.AddWithValue("@b_a", (Val(ds1row("khanjar").ToString) * mpack))
                                    updtstock2.ExecuteNonQuery()
                                End If


                            Next
                        Next
                    End If

                    ' Balances are computed only after the bricks additions, so those amounts
                    ' reach balance. Unlike the godwon path, there is no ISNULL here, so a NULL
                    ' opening yields a NULL balance.
                    cmd = New OleDbCommand()
                    cmd.Connection = cn1
                    cmd.CommandText = "UPDATE probat SET balance=opening+b_y-o_y, freebal=freeope+fb_a-fo_a, o_d=0,b_d=0,fo_d=0,fb_d=0," & _
                    "BlnQty=OlnQty+RlnQty-IlnQty,BpcsQty=OpcsQty+RpcsQty-IpcsQty " & _
                    IIf(icode > 0, " where code=" & icode, IIf(icodeList.Length > 0, " where code in(" & icodeList & ")", "")) & " "
                    cmd.ExecuteNonQuery()

                    cmd = New OleDbCommand()
                    cmd.Connection = cn1
                    ' items.opening is zeroed before the copy, so items with no probat rows end
                    ' with opening 0 rather than a stale value.
                    cmd.CommandText = "UPDATE items SET opening=0 " & _
                        IIf(icode > 0, " WHERE code=" & icode, IIf(icodeList.Length > 0, " where code in(" & icodeList & ")", "")) & " "
                    cmd.ExecuteNonQuery()

                    cmd = New OleDbCommand()
                    cmd.Connection = cn1
                    ' This single roll-up also carries stq_y/stf_y, summed over all batches of the
                    ' code, onto items.
                    cmd.CommandText = " update i set opening=b.opening,freeope=b.freeope,balance=b.balance,freebal=b.freebal,o_y=b.O_Y,o_a=b.O_A,fo_a=b.FO_A,b_y=b.B_Y,b_a=b.B_A,fb_a=b.FB_A,"
                    cmd.CommandText = cmd.CommandText & " blnQty=b.BlnQty,OlnQty=b.OlnQty,RlnQty=b.RlnQty,IlnQty=b.IlnQty,BpcsQty=b.BpcsQty,OpcsQty=b.OpcsQty,RpcsQty=b.RpcsQty,IpcsQty=b.IpcsQty,stq_y=b.stq_y,stf_y=b.stf_y "
                    cmd.CommandText = cmd.CommandText & " from items i join(SELECT code,SUM(OPENING)as opening,sum(freeope)as freeope,sum(balance)as balance,sum(freebal)as freebal,SUM(O_Y)AS O_Y,SUM(O_A)AS O_A,SUM(FO_A)AS FO_A,SUM(B_Y)AS B_Y,SUM(B_A)AS B_A,SUM(FB_A)AS FB_A, sum(BlnQty)as BlnQty,sum(OlnQty)as OlnQty,sum(RlnQty) as RlnQty,sum(IlnQty)as IlnQty,sum(BpcsQty)as BpcsQty,sum(OpcsQty)as OpcsQty,sum(RpcsQty) as RpcsQty,sum(IpcsQty)as IpcsQty,sum(stq_y)as stq_y,sum(stf_y)as stf_y from probat group by code) as b on b.code=i.code "
                    If icode > 0 Then
                        cmd.CommandText = cmd.CommandText & " where i.code=" & icode & ""
                    ElseIf icodeList.Length > 0 Then
                        cmd.CommandText = cmd.CommandText & " where i.code in(" & icodeList & ")"
                    End If
                    cmd.ExecuteNonQuery()
                End If

            ElseIf Setting.Store <> "01" Then
                Dim gsql As String
                gsql = "select * from supportall where sgcode='GODWON' and scode<>'Z' ORDER by scode,pcode"
                cmd = New OleDbCommand(gsql, cn1)
                Dim dt1 As New DataTable
                Dim da1 As New OleDbDataAdapter(cmd)
                da1.Fill(dt1)
                ' Unlike the first reset of items, this also zeroes opening and each godwon's
                ' STQ_/STF_, built from the same supportall list.
                lsql = "UPDATE items SET opening=0,O_y=0, O_a=0, fo_a=0, B_y=0, B_a=0, fb_a=0, balance=0, freebal=0,"
                For Each dr As DataRow In dt1.Rows
                    lsql = lsql & " STQ_" & dr("scode") & "=0,STF_" & dr("scode") & "=0,"
                Next
                lsql = lsql & " RlnQty=0,RpcsQty=0,IlnQty=0,IpcsQty=0,BlnQty=0,BpcsQty=0 " & _
                    IIf(icode > 0, " where code=" & icode, IIf(icodeList.Length > 0, " where code in(" & icodeList & ")", "")) & " "

                ' Drops the single trailing space added after the filter; the statement text is
                ' otherwise unchanged.
                lsql = Left(lsql, Len(lsql) - 1)

                cmd = New OleDbCommand(lsql, cn1)
                cmd.ExecuteNonQuery()

                If pgbar = True Then
                    IndexUpdateForm.Show()
                    IndexUpdateForm.panelIndex.Visible = True
                    IndexUpdateForm.Refresh()
                    mainform.Refresh()
                    IndexUpdateForm.lblCentre.Text = "0 %"
                    IndexUpdateForm.ProgressBar1.Value = 0
                    IndexUpdateForm.Refresh()
                End If

                For Each dr1 As DataRow In dt1.Rows
                    ColName1 = "STQ_" & dr1("scode")
                    ColName2 = "STF_" & dr1("scode")
                    cmd = New OleDbCommand()
                    cmd.Connection = cn1
                    cmd.CommandText = "update i set i." & ColName1 & "=i." & ColName1 & "-b.qtyfree, " & _
                    "i." & ColName2 & "=i." & ColName2 & "-b.free,i.O_y=i.O_y+b.qtyfree, i.O_a=i.o_a+b.qty, i.fo_a=i.fo_a+b.free," & _
                    "i.IlnQty=i.IlnQty+b.lnQty,i.IpcsQty=i.IpcsQty+b.pcsQty " & _
                    "from items i join (select sum(qty+free) as qtyfree,sum(qty) as qty,sum(free) as free,sum(lnQty)as lnQty,sum(pcsQty)as pcsQty,code from dis where mfritem<>'DELETE' and mfritem<>'CANCEL' and flg<>'V' and flg<>'X' and flg<>'J' and flag='9' and godwon='" & dr1("scode") & "' group by code)as b on(b.code=i.code) "

                    If icode > 0 Then
                        cmd.CommandText = cmd.CommandText & " where i.code=" & icode & ""
                    ElseIf icodeList.Length > 0 Then
                        cmd.CommandText = cmd.CommandText & " where i.code in(" & icodeList & ")"
                    End If

                    cmd.ExecuteNonQuery()


                    cmd = New OleDbCommand()
                    cmd.Connection = cn1
                    cmd.CommandText = "update i set i." & ColName1 & "=i." & ColName1 & "+b.qtyfree, " & _
                    "i." & ColName2 & "=i." & ColName2 & "+b.free,i.B_y=i.B_y+b.qtyfree, i.B_a=i.B_a+b.qty, i.fB_a=i.fB_a+b.free," & _
                    "i.RlnQty=i.RlnQty+b.lnQty,i.RpcsQty=i.RpcsQty+b.pcsQty " & _
                    "from items i join (select sum(qty+free) as qtyfree,sum(qty) as qty,sum(free) as free,sum(lnQty)as lnQty,sum(pcsQty)as pcsQty,code from dis where mfritem<>'DELETE' and mfritem<>'CANCEL' and flg<>'V' and flg<>'X' and flg<>'J' and flag='5' and godwon='" & dr1("scode") & "' group by code)as b on(b.code=i.code) "

                    If icode > 0 Then
                        cmd.CommandText = cmd.CommandText & " where i.code=" & icode & ""
                    ElseIf icodeList.Length > 0 Then
                        cmd.CommandText = cmd.CommandText & " where i.code in(" & icodeList & ")"
                    End If
                    cmd.ExecuteNonQuery()
                Next
                cmd = New OleDbCommand
                cmd.Connection = cn1
                ' This rebuilds opening, freeope and STQ_/STF_ on items from STO_/STOF_ in the
                ' same way as the probat statement of the batch path.
                cmd.CommandText = "UPDATE items SET opening="
                For Each dr1 As DataRow In dt1.Rows
                    cmd.CommandText = cmd.CommandText & " STO_" & dr1("scode") & "+STOF_" & dr1("scode") & "+"
                Next
                cmd.CommandText = Left(cmd.CommandText, Len(cmd.CommandText) - 1)
                cmd.CommandText = cmd.CommandText & ",freeope="
                For Each dr1 As DataRow In dt1.Rows
                    cmd.CommandText = cmd.CommandText & " STOF_" & dr1("scode") & "+"
                Next
                cmd.CommandText = Left(cmd.CommandText, Len(cmd.CommandText) - 1)
                cmd.CommandText = cmd.CommandText & ", "
                For Each dr1 As DataRow In dt1.Rows
                    cmd.CommandText = cmd.CommandText & " STQ_" & dr1("scode") & "=" & "STO_" & dr1("scode") & "+STQ_" & dr1("scode") & ", " & _
                    "STF_" & dr1("scode") & "=" & "STOF_" & dr1("scode") & "+STF_" & dr1("scode") & ", "
                Next
                cmd.CommandText = cmd.CommandText & " BlnQty=OlnQty+RlnQty-IlnQty,BpcsQty=OpcsQty+RpcsQty-IpcsQty " & _
                    IIf(icode > 0, " where code=" & icode, IIf(icodeList.Length > 0, " where code in(" & icodeList & ")", "")) & " "
                cmd.ExecuteNonQuery()

                cmd = New OleDbCommand()
                cmd.Connection = cn1
                ' balance = opening + b_y - o_y. Example: opening 5, b_y 12, o_y 9 give 8. The B
                ' quantities are recomputed again in the same statement.
                cmd.CommandText = "UPDATE items SET balance=opening+b_y-o_y, freebal=freeope+fb_a-fo_a, o_d=0,b_d=0,fo_d=0,fb_d=0," & _
                "BlnQty=OlnQty+RlnQty-IlnQty,BpcsQty=OpcsQty+RpcsQty-IpcsQty " & _
                IIf(icode > 0, " where code=" & icode, IIf(icodeList.Length > 0, " where code in(" & icodeList & ")", "")) & " "
                cmd.ExecuteNonQuery()

            Else
                ' Item-wise path for store "01". Here items get stq_y/stf_y from flg 'W' minus flg
                ' 'Q', and O/B counters from flag '9' and '5' rows, all summed by code.
                If pgbar = True Then
                    IndexUpdateForm.Show()
                    IndexUpdateForm.panelIndex.Visible = True
                    IndexUpdateForm.Refresh()
                    mainform.Refresh()
                    IndexUpdateForm.lblCentre.Text = "0 %"
                    IndexUpdateForm.ProgressBar1.Value = 0
                    IndexUpdateForm.Refresh()
                End If

                cmd = New OleDbCommand()
                cmd.Connection = cn1
                ' stq_y is assigned from the 'W' sums. Codes without 'W' rows keep the zero set by
                ' the reset at the top.
                cmd.CommandText = "UPDATE i SET stq_y=B.qty_free, stf_y=b.free from items i join" & _
                "(select code,sum(qty+free)as qty_free,sum(free)as free from dis where mfritem<>'DELETE' and mfritem<>'CANCEL' and flg='W' group by code)as b on (b.code=i.code) "
                If icode > 0 Then
                    cmd.CommandText = cmd.CommandText & " where i.code=" & icode & ""
                ElseIf icodeList.Length > 0 Then
                    cmd.CommandText = cmd.CommandText & " where i.code in(" & icodeList & ")"
                End If
                cmd.ExecuteNonQuery()

                cmd = New OleDbCommand()
                cmd.Connection = cn1
                ' Subtracts the 'Q' sums. This must follow the assignment above, or the assignment
                ' would overwrite it.
                cmd.CommandText = "UPDATE i SET stq_y=stq_y-B.qty_free, stf_y=stf_y-b.free from items i join" & _
                "(select code,sum(qty+free)as qty_free,sum(free)as free from dis where mfritem<>'DELETE' and mfritem<>'CANCEL' and flg='Q' group by code)as b on (b.code=i.code)  "
                If icode > 0 Then
                    cmd.CommandText = cmd.CommandText & " where i.code=" & icode & ""
                ElseIf icodeList.Length > 0 Then
                    cmd.CommandText = cmd.CommandText & " where i.code in(" & icodeList & ")"
                End If
                cmd.ExecuteNonQuery()

                cmd = New OleDbCommand()
                cmd.Connection = cn1
                ' Adds flag '9' sums to O_y/O_a/fo_a and lnQty/pcsQty to IlnQty/IpcsQty. It relies
                ' on the zeroing at the top for a fresh total.
                cmd.CommandText = "update i set i.O_y=i.O_y+b.qtyfree, i.O_a=i.o_a+b.qty, i.fo_a=i.fo_a+b.free,i.IlnQty=i.IlnQty+b.lnQty,i.IpcsQty=i.IpcsQty+b.pcsQty " & _
                "from items i join (select sum(qty+free) as qtyfree,sum(qty) as qty,sum(free) as free,sum(lnQty)as lnQty,sum(pcsQty)as pcsQty,code from dis where mfritem<>'DELETE' and mfritem<>'CANCEL' and flg<>'V' and flg<>'X' and flg<>'J' and flag='9' group by code)as b on(b.code=i.code) "

                If icode > 0 Then
                    cmd.CommandText = cmd.CommandText & " where i.code=" & icode & ""
                ElseIf icodeList.Length > 0 Then
                    cmd.CommandText = cmd.CommandText & " where i.code in(" & icodeList & ")"
                End If
                cmd.ExecuteNonQuery()

                cmd = New OleDbCommand()
                cmd.Connection = cn1
                ' Adds flag '5' sums to B_y/B_a/fB_a and to RlnQty/RpcsQty.
                cmd.CommandText = "update i set i.B_y=i.B_y+b.qtyfree, i.B_a=i.B_a+b.qty, i.fB_a=i.fB_a+b.free,i.RlnQty=i.RlnQty+b.lnQty,i.RpcsQty=i.RpcsQty+b.pcsQty" & _
                " from items i join (select sum(qty+free) as qtyfree,sum(qty) as qty,sum(free) as free,sum(lnQty)as lnQty,sum(pcsQty)as pcsQty,code from dis where mfritem<>'DELETE' and mfritem<>'CANCEL' and flg<>'V' and flg<>'X' and flg<>'J' and flag='5' group by code)as b on(b.code=i.code) "

                If icode > 0 Then
                    cmd.CommandText = cmd.CommandText & " where i.code=" & icode & ""
                ElseIf icodeList.Length > 0 Then
                    cmd.CommandText = cmd.CommandText & " where i.code in(" & icodeList & ")"
                End If
                cmd.ExecuteNonQuery()

                ' probat is not recalculated in this path. The stored b_y and b_a of each batch
                ' row of the chosen codes are added to its item as they stand, on top of the dis
                ' receipts summed above.
                If comptype = "BRICKS" Then


                    Dim updtstock As OleDbCommand

                    Dim stockqry As String = "select * from probat"
                    If icode > 0 Then
                        stockqry = stockqry & " where code=" & icode & ""
                    ElseIf icodeList.Length > 0 Then
                        stockqry = stockqry & " where code in(" & icodeList & ")"
                    End If
                    Dim da As New OleDbDataAdapter(stockqry, cn1)
                    Dim ds2 As New DataSet
                    da.Fill(ds2, "batch")

                    ' Each probat row adds its stored b_y and b_a to its item through positional ?
                    ' parameters. Example: two batches with b_y 30 and 12 add 42 to the item.
                    For i As Integer = 0 To ds2.Tables("batch").Rows.Count - 1

                        Dim ds2row As DataRow = ds2.Tables("batch").Rows(i)

                        lsql = "UPDATE items SET B_y=B_y+? ,B_a=B_a+? WHERE code=" & Val(ds2row("code").ToString) & "  "
                        updtstock = New OleDbCommand(lsql, cn1)
                        updtstock.Parameters.AddWithValue("@b_y", ds2row("b_y"))
                        updtstock.Parameters.AddWithValue("@b_a", ds2row("b_a"))

                        updtstock.ExecuteNonQuery()

                    Next
                End If

                cmd = New OleDbCommand()
                cmd.Connection = cn1
                ' Final item balance for this path. It runs after the bricks step, so batch
                ' amounts are included.
                cmd.CommandText = "UPDATE items SET balance=opening+b_y-o_y, freebal=freeope+fb_a-fo_a, o_d=0,b_d=0,fo_d=0,fb_d=0," & _
                "BlnQty=OlnQty+RlnQty-IlnQty,BpcsQty=OpcsQty+RpcsQty-IpcsQty " & _
                IIf(icode > 0, " where code=" & icode, IIf(icodeList.Length > 0, " where code in(" & icodeList & ")", "")) & " "
                cmd.ExecuteNonQuery()
            End If


            ' This runs after whichever path was taken. Rows whose name starts with $$$, @@@ or
            ' ### are zeroed in probat and items, overriding anything computed above. SubstringCmd
            ' is placed in the SQL as the substring function name. The filter is prefixed with
            ' "And". With no code filter, the WHERE holds only the name test.
            lsql = "UPDATE probat SET O_y=0, O_a=0, fo_a=0, B_y=0, B_a=0, fb_a=0, balance=0, freebal=0," & _
            "RlnQty=0,RpcsQty=0,IlnQty=0,IpcsQty=0,BlnQty=0,BpcsQty=0,b_d=0,o_d=0,stq_y=0,stf_y=0  where " & _
            IIf(icode > 0, " code=" & icode & " And ", IIf(icodeList.Length > 0, " code in(" & icodeList & ") And", "")) & " (" & SubstringCmd & "(name,1,3)='$$$' or " & SubstringCmd & "(name,1,3)='@@@' or " & SubstringCmd & "(name,1,3)='###')"
            cmd = New OleDbCommand(lsql, cn1)
            cmd.ExecuteNonQuery()
            query = "UPDATE items SET O_y=0, O_a=0, fo_a=0, B_y=0, B_a=0, fb_a=0,b_d=0,o_d=0, balance=0, freebal=0, " & _
                    "RlnQty=0,RpcsQty=0,IlnQty=0,IpcsQty=0,BlnQty=0,BpcsQty=0,stq_y=0,stf_y=0 where " & _
            IIf(icode > 0, " code=" & icode & " and ", IIf(icodeList.Length > 0, " code in(" & icodeList & ") and ", "")) & " (" & SubstringCmd & "(name,1,3)='$$$' or " & SubstringCmd & "(name,1,3)='@@@' or " & SubstringCmd & "(name,1,3)='###')"
            cmd = New OleDbCommand(query, cn1)
            cmd.ExecuteNonQuery()
            ' Both the normal end and the Catch close the connection, so it is never left open
            ' after this method returns.
            cn1.Close()
        Catch ex As Exception
            ' Any failure stops at the failing statement. Statements already executed stay
            ' applied, and the error is shown to the user rather than rethrown.
            cn1.Close()
            MsgBox(sql)
            MsgBox(ex.ToString)
        End Try
    End Sub

End Module
