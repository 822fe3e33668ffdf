' Rebuilds stock totals by zeroing the stored figures and recalculating them from the dis
' transaction rows, first per batch in probat when batch tracking is on, then per item in items.
' Every pass reads dis grouped by a key and a flag and skips rows with mfritem DELETE or CANCEL or
' flg V, X or J. Flag "9" groups fill the issue columns (O_y, O_a, fo_a) and flag "5" groups fill
' the receipt columns (B_y, B_a, fb_a). When Setting.Store is not "01", per-godown STQ_/STF_
' columns named after the supportall godown codes are rebuilt as well. Closing statements derive
' balance and freebal from opening plus receipts minus issues, all through one connection that
' IndexUpdateForm reports progress for.
Imports System.Data.OleDb
Imports WelsaVel.GetConnection

Imports WMI = System.Management
Imports WelsaVel.AI
Imports System.Security.Permissions



Partial Module WavesSelfDoctor


    ''' <summary>
    ''' Passes run in a fixed order: reset, probat rebuild (batch mode only), godown columns on
    ''' items, item totals, brick batch additions, and then balances. Later statements read columns
    ''' written by earlier ones, so the balance formulas must come last.
    ''' </summary>
    Sub Items_Balance_atDataUpdateOnly_Old()


        Dim cmd As OleDbCommand
        Dim str As String
        Dim SC As String
        Dim st As String
        Dim ds As DataSet

        Dim Tempstq As String
        Dim Tempstf As String

        ' Counts grouped rows handled in the current pass and drives the progress bar and labels;
        ' it is reset to 0 before each pass.
        Dim sNo As Double = 0



        ' One connection is opened here, and every command below uses it until it is closed at the
        ' end.
        Dim con As New OleDbConnection
        con.ConnectionString = connectionString
        con.Open()

        ' For Temporary Disabled all deleted accounts / items ( for Account Node )

        str = "UPDATE mdis SET account='N' where account='S'"
        cmd = New OleDbCommand(str, con)
        cmd.ExecuteNonQuery()

        ' Clears all issue, receipt, balance and length/piece figures first. The item pass further
        ' down assigns values only to codes that have flag 9 or 5 groups in dis, so an item with
        ' no such rows ends at zero instead of keeping an old total.
        str = " UPDATE items SET O_y=0, O_a=0, fo_a=0, B_y=0, B_a=0, fb_a=0, balance=0, freebal=0," _
        & "     RlnQty=0,RpcsQty=0,IlnQty=0,IpcsQty=0,BlnQty=0,BpcsQty=0"

        cmd = New OleDbCommand(str, con)
        cmd.ExecuteNonQuery()

        ' The batch-level rebuild runs only when Askbatch, after trimming, is exactly "Y";
        ' otherwise probat is left untouched.
        If Trim(Setting.Askbatch) = "Y" Then

            If Setting.Store <> "01" Then   ' Godown 01 is self ledger rep (Head Godown)
                ' Each returned scode names a column pair STQ_<scode> and STF_<scode>; scode 'Z'
                ' is excluded, and this same table drives both the zeroing and the opening step
                ' further down.
                str = "select * from supportall where sgcode='GODWON' and scode<>'Z' ORDER by scode,pcode"
                cmd = New OleDbCommand(str, con)
                Dim dt As New DataTable
                Dim da As New OleDbDataAdapter(cmd)
                da.Fill(dt)

                ' Builds one statement that zeroes every godown pair, e.g. scodes 02 and 03 give
                ' "UPDATE probat SET  STQ_02=0,STF_02=0, STQ_03=0,STF_03=0," before Left drops the
                ' trailing comma. It needs at least one godown row, since with none the trim
                ' removes the last letter of SET.
                SC = "UPDATE probat SET "

                For Each dr As DataRow In dt.Rows
                    SC = SC & " STQ_" & dr("scode") & "=0," & "STF_" & dr("scode") & "=0,"

                Next
                SC = Left(SC, Len(SC) - 1)

                cmd = New OleDbCommand(SC, con)
                cmd.ExecuteNonQuery()

                ' Shows and resets the progress panel before the pass; the repeated Refresh calls
                ' repaint the forms immediately while the loop below keeps running.
                IndexUpdateForm.Show()
                IndexUpdateForm.panelIndex.Visible = True
                IndexUpdateForm.Refresh()
                mainform.Refresh()
                IndexUpdateForm.lblCentre.Text = "0 %"
                IndexUpdateForm.ProgressBar1.Value = 0
                IndexUpdateForm.Refresh()

                ' Optical mode applies when comptype contains "OPTICALS" and OpticalPower is "Y".
                ' Lens values sph, cyl, axis and addd then replace batch as the key, and godwon is
                ' grouped too so each sum belongs to one godown.
                If InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" Then
                    st = "select sum(qty) as qty,sum(free) as free,code,sph,cyl,axis,addd,flag,godwon from dis" &
                        " where mfritem<>'DELETE' and mfritem<>'CANCEL' and flg<>'V' and flg<>'X' and flg<>'J'" &
                        " group by code,sph,cyl,axis,addd,flag,godwon"
                Else
                    st = "select sum(qty) as qty,sum(free) as free,code,batch,flag,godwon from dis" &
                        " where mfritem<>'DELETE' and mfritem<>'CANCEL' and flg<>'V' and flg<>'X' and flg<>'J' group by code,batch,flag,godwon order by batch"
                End If

                Dim da1 As New OleDbDataAdapter(st, con)
                ds = New DataSet()
                da1.Fill(ds, "tempdis")

                ' The bar maximum is the number of grouped rows; with zero rows the loop does not
                ' run, so the percentage division is never reached.
                IndexUpdateForm.ProgressBar1.Maximum = ds.Tables("tempdis").Rows.Count
                IndexUpdateForm.lblLeft.Text = "Total Records " & vbNewLine & ds.Tables("tempdis").Rows.Count
                IndexUpdateForm.Refresh()

                sNo = 0

                For Each dr As DataRow In ds.Tables("tempdis").Rows

                    ' The godown column names are built from the row's godwon text and placed
                    ' straight into the SQL, so each godwon value in dis must match an existing
                    ' probat column, while amounts and keys go in as parameters.
                    Tempstq = "STQ_" & dr("godwon")
                    Tempstf = "STF_" & dr("godwon")

                    ' Flag "9" subtracts and flag "5" adds; any other flag only advances the
                    ' progress count. For example, a flag 9 group for godown 02 with qty 10 and
                    ' free 2 lowers STQ_02 by 12 and STF_02 by 2.
                    If Trim(dr("flag")) = "9" Then

                        cmd = New OleDbCommand
                        cmd.Connection = con

                        If InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" Then
                            cmd.CommandText = "UPDATE probat SET " & Tempstq & "=" & Tempstq & "-?, " & Tempstf & "=" & Tempstf & "-? where sph=?" &
                                " and cyl=? and axis=? and addd=? And code=?"
                        Else
                            cmd.CommandText = "UPDATE probat SET " & Tempstq & "=" & Tempstq & "-?, " & Tempstf & "=" & Tempstf & "-? where batchno=? And code=?"
                        End If

                        ' OleDb matches parameters to the ? markers by position, not by name, so
                        ' they are added in the order of the command text: amounts, then the key
                        ' fields, then code.
                        cmd.Parameters.AddWithValue("@STQ_q", dr("qty") + dr("free"))
                        cmd.Parameters.AddWithValue("@STF_f", dr("free"))
                        If InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" Then
                            cmd.Parameters.AddWithValue("@sph", dr("sph").ToString)
                            cmd.Parameters.AddWithValue("@cyl", dr("cyl").ToString)
                            cmd.Parameters.AddWithValue("@axis", dr("axis").ToString)
                            cmd.Parameters.AddWithValue("@addd", dr("addd").ToString)
                        Else
                            cmd.Parameters.AddWithValue("@batchno", dr("batch").ToString)
                        End If
                        cmd.Parameters.AddWithValue("@code", dr("code"))

                        cmd.ExecuteNonQuery()

                    ElseIf Trim(dr("flag")) = "5" Then

                        cmd = New OleDbCommand
                        cmd.Connection = con
                        If InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" Then
                            cmd.CommandText = "UPDATE probat SET " & Tempstq & "=" & Tempstq & "+?, " & Tempstf & "=" & Tempstf & "+? where sph=?" &
                                " and cyl=? and axis=? and addd=? And code=?"
                        Else
                            cmd.CommandText = "UPDATE probat SET " & Tempstq & "=" & Tempstq & "+?, " & Tempstf & "=" & Tempstf & "+? where batchno=? And code=?"
                        End If

                        cmd.Parameters.AddWithValue("@STQ_q", dr("qty") + dr("free"))
                        cmd.Parameters.AddWithValue("@STF_f", dr("free"))
                        If InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" Then
                            cmd.Parameters.AddWithValue("@sph", dr("sph").ToString)
                            cmd.Parameters.AddWithValue("@cyl", dr("cyl").ToString)
                            cmd.Parameters.AddWithValue("@axis", dr("axis").ToString)
                            cmd.Parameters.AddWithValue("@addd", dr("addd").ToString)
                        Else
                            cmd.Parameters.AddWithValue("@batchno", dr("batch").ToString)
                        End If
                        cmd.Parameters.AddWithValue("@code", dr("code"))
                        cmd.ExecuteNonQuery()
                    End If
                    sNo = sNo + 1
                    IndexUpdateForm.ProgressBar1.Value = sNo
                    ' Rounds the share done to a whole percent, e.g. 37 of 150 rows gives 24.67,
                    ' shown as "25 %".
                    IndexUpdateForm.lblCentre.Text = Math.Round(sNo / IndexUpdateForm.ProgressBar1.Maximum * 100, 0) & " %"
                    IndexUpdateForm.lblRight.Text = "Records Update" & vbNewLine & sNo
                    IndexUpdateForm.Refresh()

                Next

                ' After all movements are applied, each godown pair becomes its opening
                ' (STO_/STOF_) plus the net movement built up since the zeroing, e.g. STO_02 = 100
                ' with net -12 gives STQ_02 = 88. It must run exactly once, after the loop, or the
                ' opening would be counted again.
                cmd = New OleDbCommand
                cmd.Connection = con

                cmd.CommandText = "UPDATE probat SET "
                For Each dr As DataRow In dt.Rows
                    cmd.CommandText = cmd.CommandText & " STQ_" & dr("scode") & "=STO_" & dr("scode") & "+STQ_" & dr("scode") & ",STF_" & dr("scode") &
                                      "= STOF_" & dr("scode") & "+ STF_" & dr("scode") & ","

                Next
                cmd.CommandText = Left(cmd.CommandText, Len(cmd.CommandText) - 1)

                cmd.ExecuteNonQuery()
            End If

            ' Zeroes the batch totals for every probat row before the pass below, which assigns
            ' with "=" and so leaves batches without dis rows at zero.
            str = "UPDATE probat SET O_y=0, O_a=0, fo_a=0, B_y=0, B_a=0, fb_a=0, balance=0, freebal=0  ,RlnQty=0,RpcsQty=0,IlnQty=0,IpcsQty=0,BlnQty=0,BpcsQty=0"
            cmd = New OleDbCommand(str, con)
            cmd.ExecuteNonQuery()

            IndexUpdateForm.Show()
            IndexUpdateForm.panelIndex.Visible = True
            IndexUpdateForm.Refresh()
            mainform.Refresh()
            IndexUpdateForm.lblCentre.Text = "0 %"
            IndexUpdateForm.ProgressBar1.Value = 0
            IndexUpdateForm.Refresh()

            ' A third key is used for TIMBER MERCHANT: code with wtQty and htQty, also summing
            ' lnQty and pcsQty. The optical test comes first, so it wins when both could apply.
            If InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" Then
                st = "select sum(qty) as qty,sum(free) as free,code,sph,cyl,axis,addd,flag from dis" &
                    " where mfritem<>'DELETE' and mfritem<>'CANCEL' and flg<>'V' and flg<>'X' and flg<>'J' group by code,sph,cyl,axis,addd,flag"
            ElseIf comptype = "TIMBER MERCHANT" Then
                st = "select sum(qty) as qty,sum(free) as free,sum(lnQty) as lnQty,sum(pcsQty) as pcsQty,code,wtQty,htQty,flag from dis" &
                    " where mfritem<>'DELETE' and mfritem<>'CANCEL' and flg<>'V' and flg<>'X' and flg<>'J' group by code,wtQty,htQty,flag"
            Else
                st = "select sum(qty) as qty,sum(free) as free,code,batch,flag from dis" &
                " where mfritem<>'DELETE' and mfritem<>'CANCEL' and flg<>'V' and flg<>'X' and flg<>'J' group by code,batch,flag order by batch"
            End If

            Dim dA3 As New OleDbDataAdapter(st, con)
            ds = New DataSet()
            dA3.Fill(ds, "tempdis")
            IndexUpdateForm.ProgressBar1.Maximum = ds.Tables("tempdis").Rows.Count
            IndexUpdateForm.lblLeft.Text = "Total Records " & vbNewLine & ds.Tables("tempdis").Rows.Count
            IndexUpdateForm.Refresh()

            sNo = 0

            For Each dr As DataRow In ds.Tables("tempdis").Rows
                ' Check for sale 
                If Trim(dr("flag")) = "9" Then

                    cmd = New OleDbCommand
                    cmd.Connection = con
                    If InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" Then
                        cmd.CommandText = "UPDATE probat SET O_y=?, O_a=?, fo_a=? where sph=?" &
                            " and cyl=? and axis=? and addd=? And code=?"
                    ElseIf comptype = "TIMBER MERCHANT" Then
                        cmd.CommandText = "UPDATE probat SET O_y=?, O_a=?, fo_a=?,IlnQty=?,IpcsQty=? where wtQty=? and htQty=? And code=?"
                    Else
                        cmd.CommandText = "UPDATE probat SET O_y=?, O_a=?, fo_a=? where batchno=? And code=?"
                    End If

                    ' For example, qty 10 and free 2 give O_y 12, O_a 10 and fo_a 2.
                    cmd.Parameters.AddWithValue("o_y", dr("qty") + dr("free"))
                    cmd.Parameters.AddWithValue("o_a", dr("qty"))
                    cmd.Parameters.AddWithValue("fo_a", dr("free"))
                    ' The timber length and piece values sit between the amounts and the key
                    ' fields in the command text, so they are added here to keep the positional
                    ' order.
                    If comptype = "TIMBER MERCHANT" Then
                        cmd.Parameters.AddWithValue("@IlnQty", dr("lnQty"))
                        cmd.Parameters.AddWithValue("@IpcsQty", dr("pcsQty"))
                    End If
                    If InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" Then
                        cmd.Parameters.AddWithValue("@sph", dr("sph").ToString)
                        cmd.Parameters.AddWithValue("@cyl", dr("cyl").ToString)
                        cmd.Parameters.AddWithValue("@axis", dr("axis").ToString)
                        cmd.Parameters.AddWithValue("@addd", dr("addd").ToString)
                    ElseIf comptype = "TIMBER MERCHANT" Then
                        cmd.Parameters.AddWithValue("@wtQty", dr("wtQty"))
                        cmd.Parameters.AddWithValue("@htQty", dr("htQty"))
                    Else
                        cmd.Parameters.AddWithValue("@batchno", dr("batch").ToString)
                    End If
                    cmd.Parameters.AddWithValue("@code", dr("code"))
                    cmd.ExecuteNonQuery()

                ElseIf Trim(dr("flag")) = "5" Then

                    ' Receipt groups fill the B_ columns the same way, and for timber also RlnQty
                    ' and RpcsQty.
                    cmd = New OleDbCommand
                    cmd.Connection = con
                    If InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" Then
                        cmd.CommandText = "UPDATE probat SET B_y=?, B_a=?, fb_a=? where sph=?" &
                            " and cyl=? and axis=? and addd=? And code=?"
                    ElseIf comptype = "TIMBER MERCHANT" Then
                        cmd.CommandText = "UPDATE probat SET B_y=?, B_a=?, fb_a=?,RlnQty=?,RpcsQty=? where wtQty=? and htQty=? And code=?"
                    Else
                        cmd.CommandText = "UPDATE probat SET B_y=?, B_a=?, fb_a=? where batchno=? And code=?"
                    End If

                    ' For example, qty 40 and free 4 give B_y 44, B_a 40 and fb_a 4.
                    cmd.Parameters.AddWithValue("B_y", dr("qty") + dr("free"))
                    cmd.Parameters.AddWithValue("B_a", dr("qty"))
                    cmd.Parameters.AddWithValue("fB_a", dr("free"))

                    If comptype = "TIMBER MERCHANT" Then
                        cmd.Parameters.AddWithValue("@RlnQty", dr("lnQty"))
                        cmd.Parameters.AddWithValue("@RpcsQty", dr("pcsQty"))
                    End If
                    If InStr(comptype, "OPTICALS") > 0 And Setting.OpticalPower = "Y" Then
                        cmd.Parameters.AddWithValue("@sph", dr("sph").ToString)
                        cmd.Parameters.AddWithValue("@cyl", dr("cyl").ToString)
                        cmd.Parameters.AddWithValue("@axis", dr("axis").ToString)
                        cmd.Parameters.AddWithValue("@addd", dr("addd").ToString)
                    ElseIf comptype = "TIMBER MERCHANT" Then
                        cmd.Parameters.AddWithValue("@wtQty", dr("wtQty"))
                        cmd.Parameters.AddWithValue("@htQty", dr("htQty"))
                    Else
                        cmd.Parameters.AddWithValue("@batchno", dr("batch").ToString)
                    End If
                    cmd.Parameters.AddWithValue("@code", dr("code"))
                    cmd.ExecuteNonQuery()
                End If

                sNo = sNo + 1
                IndexUpdateForm.ProgressBar1.Value = sNo
                IndexUpdateForm.lblCentre.Text = Math.Round(sNo / IndexUpdateForm.ProgressBar1.Maximum * 100, 0) & " %"
                IndexUpdateForm.lblRight.Text = "Records Update" & vbNewLine & sNo
                IndexUpdateForm.Refresh()
            Next

            ' For brick firms, each bricksdetail row adds computed quantities on top of the
            ' receipts just set, to that item's probat batches named INSIDE, OUTSIDE, PCS and
            ' KHANJAR. Several detail rows for one item accumulate.
            If comptype = "BRICKS" Then

                Dim bDS As DataSet
                Dim SQLstr As String
                Dim Z As Integer
                SQLstr = "select * from bricksdetail"
                Dim dA As New OleDbDataAdapter(SQLstr, con)
                bDS = New DataSet()
                dA.Fill(bDS, "Table_bricksdetail")

                For X As Integer = 0 To bDS.Tables("Table_bricksdetail").Rows.Count - 1
                    Dim dr1 As DataRow
                    dr1 = bDS.Tables("Table_bricksdetail").Rows(X)
                    ' The item code goes through Val, so it enters the SQL as a number; the join
                    ' with items supplies the pack multiplier.
                    SQLstr = "select p.code,p.batchno,i.pack from probat as p,items as i where i.code=p.code and i.code=" & Val(dr1("itemcode").ToString) & " order by p.batchno"
                    Dim da1 As New OleDbDataAdapter(SQLstr, con)
                    Dim ds1 As New DataSet()

                    da1.Fill(ds1, "probat")

                    For Z = 0 To ds1.Tables("probat").Rows.Count - 1
                        Dim dr As DataRow
                        dr = ds1.Tables("probat").Rows(Z)

                        ' A blank or zero pack is treated as 1 so the brick quantities are not
                        ' wiped out by the multiplication.
                        Dim pak As Double = Val(dr("pack") & String.Empty)

                        If pak = 0 Then pak = 1

                        ' INSIDE receives the two bharai counts minus the nikasi, pcs_nikasi and
                        ' khanjar counts, times pack. For example, 1000 + 200 in and 500 + 50 +
                        ' 100 + 30 out gives 520 with pack 1.
                        If Val(dr("code").ToString) = Val(dr1("itemcode").ToString) And Trim(dr("batchno").ToString) = "INSIDE" Then

                            ' The update matches every probat row with this code and batchno, and
                            ' it runs once for each matching row returned above, so repeated batch
                            ' rows repeat the addition.
                            SC = "UPDATE probat SET B_y=B_y+? ,B_a=B_a+? WHERE code=" & Val(dr1("itemcode").ToString) & " and batchno='INSIDE' "

                            cmd = New OleDbCommand(SC, con)
                            cmd.Parameters.AddWithValue("@b_y", ((Val(dr1("bricks_bharai_x1").ToString) + (Val(dr1("bricks_bharai_bk").ToString))) - (Val(dr1("bricks_nikasi_x1").ToString) + Val(dr1("pcs_nikasi").ToString) + Val(dr1("bricks_nikasi_bk").ToString) + Val(dr1("khanjar").ToString))) * pak)
                            cmd.Parameters.AddWithValue("@b_a", ((Val(dr1("bricks_bharai_x1").ToString) + (Val(dr1("bricks_bharai_bk").ToString))) - (Val(dr1("bricks_nikasi_x1").ToString) + Val(dr1("pcs_nikasi").ToString) + Val(dr1("bricks_nikasi_bk").ToString) + Val(dr1("khanjar").ToString))) * pak)
                            cmd.ExecuteNonQuery()

                        End If

                        ' OUTSIDE and INSIDE are compared after Trim, while PCS and KHANJAR
                        ' further down are compared as stored, so only the first two match when
                        ' batchno carries padding.
                        If Val(dr("code").ToString) = Val(dr1("itemcode").ToString) And Trim(dr("batchno").ToString) = "OUTSIDE" Then

                            ' OUTSIDE receives only bricks_nikasi_x1 times pack.
                            SC = "UPDATE probat SET B_y=B_y+?,B_a=B_a+? WHERE code=" & Val(dr1("itemcode").ToString) & " and batchno='OUTSIDE' "
                            cmd = New OleDbCommand(SC, con)
                            cmd.Parameters.AddWithValue("@b_y", Val(dr1("bricks_nikasi_x1").ToString) * pak)
                            cmd.Parameters.AddWithValue("@b_a", Val(dr1("bricks_nikasi_x1").ToString) * pak)
                            cmd.ExecuteNonQuery()

                        End If

                        If Val(dr("code").ToString) = Val(dr1("itemcode").ToString) And dr("batchno").ToString = "PCS" Then

                            ' PCS receives pcs_nikasi times pack.
                            SC = "UPDATE probat SET B_y=B_y+?,B_a=B_a+? WHERE code=" & Val(dr1("itemcode").ToString) & " and batchno='PCS' "
                            cmd = New OleDbCommand(SC, con)
                            cmd.Parameters.AddWithValue("@b_y", Val(dr1("pcs_nikasi").ToString) * pak)
                            cmd.Parameters.AddWithValue("@b_a", Val(dr1("pcs_nikasi").ToString) * pak)
                            cmd.ExecuteNonQuery()

                        End If

                        If Val(dr("code").ToString) = Val(dr1("itemcode").ToString) And dr("batchno").ToString = "KHANJAR" Then

                            ' KHANJAR receives the khanjar count times pack.
                            SC = "UPDATE probat SET B_y=B_y+?,B_a=B_a+? WHERE code=" & Val(dr1("itemcode").ToString) & " and batchno='KHANJAR' "
                            cmd = New OleDbCommand(SC, con)
                            cmd.Parameters.AddWithValue("@b_y", Val(dr1("khanjar").ToString) * pak)
                            cmd.Parameters.AddWithValue("@b_a", Val(dr1("khanjar").ToString) * pak)
                            cmd.ExecuteNonQuery()
                        End If

                    Next
                Next
            End If
            cmd = New OleDbCommand
            cmd.Connection = con
            ' Runs after the brick additions so they are included. For example, opening 50, b_y 30
            ' and o_y 12 give balance 68; it also zeroes the o_d, b_d, fo_d and fb_d columns and
            ' derives the length and piece balances the same way.
            cmd.CommandText = "UPDATE probat SET balance=opening+b_y-o_y, freebal=freeope+fb_a-fo_a, o_d=0,b_d=0,fo_d=0,fb_d=0,BlnQty=OlnQty+RlnQty-IlnQty,BpcsQty=OpcsQty+RpcsQty-IpcsQty "
            cmd.ExecuteNonQuery()
        End If

        If Setting.Store <> "01" Then   ' Godown 01 is self ledger rep (Head Godown)

            ' Repeats the godown rebuild on items, keyed by item code alone, using the same
            ' supportall godown list.
            str = "select * from supportall where sgcode='GODWON' and scode<>'Z' ORDER by scode,pcode"
            cmd = New OleDbCommand(str, con)

            Dim dt As New DataTable
            Dim da As New OleDbDataAdapter(cmd)
            da.Fill(dt)

            ' Same zeroing statement as for probat, with the same need for at least one godown
            ' row.
            SC = "UPDATE items SET "

            For Each dr As DataRow In dt.Rows
                SC = SC & " STQ_" & dr("scode") & "=0," & "STF_" & dr("scode") & "=0,"

            Next
            SC = Left(SC, Len(SC) - 1)

            cmd = New OleDbCommand(SC, con)
            cmd.ExecuteNonQuery()

            IndexUpdateForm.Show()
            IndexUpdateForm.panelIndex.Visible = True
            IndexUpdateForm.Refresh()
            mainform.Refresh()
            IndexUpdateForm.lblCentre.Text = "0 %"
            IndexUpdateForm.ProgressBar1.Value = 0
            IndexUpdateForm.Refresh()

            ' Groups by code, flag and godwon with no batch, so each sum is an item's movement in
            ' one godown.
            st = "select sum(qty) as qty,sum(free) as free,code,flag,godwon from dis" &
                " where mfritem<>'DELETE' and mfritem<>'CANCEL' and flg<>'V' and flg<>'X' and flg<>'J' group by code,flag,godwon order by code"

            Dim da3 As New OleDbDataAdapter(st, con)
            ds = New DataSet()
            da3.Fill(ds, "tempdis")
            IndexUpdateForm.ProgressBar1.Maximum = ds.Tables("tempdis").Rows.Count
            IndexUpdateForm.lblLeft.Text = "Total Records " & vbNewLine & ds.Tables("tempdis").Rows.Count
            IndexUpdateForm.Refresh()
            sNo = 0

            For Each dr As DataRow In ds.Tables("tempdis").Rows

                Tempstq = "STQ_" & dr("godwon")
                Tempstf = "STF_" & dr("godwon")

                ' Check for sale 

                If Trim(dr("flag")) = "9" Then


                    cmd = New OleDbCommand
                    cmd.Connection = con
                    ' Flag "9" lowers the item's godown pair and flag "5" raises it; the
                    ' parameters follow the ? order of amount, free, then code.
                    cmd.CommandText = "UPDATE items SET " & Tempstq & "=" & Tempstq & "-?, " & Tempstf & "=" & Tempstf & "-? where code=?"
                    cmd.Parameters.AddWithValue("@STQ_q", dr("qty") + dr("free"))
                    cmd.Parameters.AddWithValue("@STF_f", dr("free"))
                    cmd.Parameters.AddWithValue("@code", dr("code"))

                    cmd.ExecuteNonQuery()

                ElseIf Trim(dr("flag")) = "5" Then

                    cmd = New OleDbCommand
                    cmd.Connection = con
                    cmd.CommandText = "UPDATE items SET " & Tempstq & "=" & Tempstq & "+?, " & Tempstf & "=" & Tempstf & "+? where code=?"
                    cmd.Parameters.AddWithValue("@STQ_q", dr("qty") + dr("free"))
                    cmd.Parameters.AddWithValue("@STF_f", dr("free"))
                    cmd.Parameters.AddWithValue("@code", dr("code"))
                    cmd.ExecuteNonQuery()
                End If


                sNo = sNo + 1
                IndexUpdateForm.ProgressBar1.Value = sNo
                IndexUpdateForm.lblCentre.Text = Math.Round(sNo / IndexUpdateForm.ProgressBar1.Maximum * 100, 0) & " %"
                IndexUpdateForm.lblRight.Text = "Records Update" & vbNewLine & sNo
                IndexUpdateForm.Refresh()
            Next

            ' Adds each godown's opening onto the net movement, exactly as for probat; it must run
            ' once, after the loop.
            cmd = New OleDbCommand
            cmd.Connection = con

            cmd.CommandText = "UPDATE items SET "
            For Each dr As DataRow In dt.Rows
                cmd.CommandText = cmd.CommandText & " STQ_" & dr("scode") & "=STO_" & dr("scode") & "+STQ_" & dr("scode") & ",STF_" & dr("scode") &
                                  "= STOF_" & dr("scode") & "+ STF_" & dr("scode") & ","

            Next
            cmd.CommandText = Left(cmd.CommandText, Len(cmd.CommandText) - 1)

            cmd.ExecuteNonQuery()
        End If

        ' This item-level pass runs in every configuration, whatever Askbatch and Store are.
        IndexUpdateForm.Show()
        IndexUpdateForm.panelIndex.Visible = True
        IndexUpdateForm.Refresh()
        mainform.Refresh()
        IndexUpdateForm.lblCentre.Text = "0 %"
        IndexUpdateForm.ProgressBar1.Value = 0
        IndexUpdateForm.Refresh()

        ' Groups by code and flag only and sums lnQty and pcsQty for every comptype, so each item
        ' gets one issue group and one receipt group.
        st = "select sum(qty) as qty,sum(free) as free,sum(lnQty) as lnqty,sum(pcsQty) as pcsQty,code,flag from dis" &
        " where mfritem<>'DELETE' and mfritem<>'CANCEL' and flg<>'V' and flg<>'X' and flg<>'J' group by code,flag order by code"

        Dim da2 As New OleDbDataAdapter(st, con)
        ds = New DataSet()
        da2.Fill(ds, "tempdis")
        IndexUpdateForm.ProgressBar1.Maximum = ds.Tables("tempdis").Rows.Count
        IndexUpdateForm.lblLeft.Text = "Total Records " & vbNewLine & ds.Tables("tempdis").Rows.Count
        IndexUpdateForm.Refresh()
        sNo = 0

        For Each dr As DataRow In ds.Tables("tempdis").Rows


            ' Check for sale 

            If dr("flag") = "9" Then

                ' The flag is compared here without Trim, unlike the earlier passes, so a padded
                ' flag matches neither branch and only advances the count.
                cmd = New OleDbCommand
                cmd.Connection = con
                ' Assigns rather than adds, which works because each code has at most one group
                ' per flag; the earlier reset keeps items without groups at zero.
                cmd.CommandText = "UPDATE items SET O_y=?, O_a=?, fo_a=?,IlnQty=?,IpcsQty=? where code=?"

                cmd.Parameters.AddWithValue("@o_y", dr("qty") + dr("free"))
                cmd.Parameters.AddWithValue("@o_a", dr("qty"))
                cmd.Parameters.AddWithValue("@fo_a", dr("free"))
                cmd.Parameters.AddWithValue("@IlnQty", dr("lnQty"))
                cmd.Parameters.AddWithValue("@IpcsQty", dr("pcsQty"))
                cmd.Parameters.AddWithValue("@code", dr("code"))

                cmd.ExecuteNonQuery()

            ElseIf dr("flag") = "5" Then

                cmd = New OleDbCommand
                cmd.Connection = con
                ' Receipts go into the B_ columns and RlnQty/RpcsQty. For example, qty 40 and free
                ' 4 give B_y 44, B_a 40 and fb_a 4.
                cmd.CommandText = "UPDATE items SET B_y=?, B_a=?, fb_a=?,RlnQty=?,RpcsQty=? where code=?"

                cmd.Parameters.AddWithValue("@B_y", dr("qty") + dr("free"))
                cmd.Parameters.AddWithValue("@B_a", dr("qty"))
                cmd.Parameters.AddWithValue("@fB_a", dr("free"))
                cmd.Parameters.AddWithValue("@RlnQty", dr("lnQty"))
                cmd.Parameters.AddWithValue("@RpcsQty", dr("pcsQty"))
                cmd.Parameters.AddWithValue("@code", dr("code"))

                cmd.ExecuteNonQuery()
            End If

            sNo = sNo + 1
            IndexUpdateForm.ProgressBar1.Value = sNo
            IndexUpdateForm.lblCentre.Text = Math.Round(sNo / IndexUpdateForm.ProgressBar1.Maximum * 100, 0) & " %"
            IndexUpdateForm.lblRight.Text = "Records Update" & vbNewLine & sNo
            IndexUpdateForm.Refresh()
        Next

        ' Adds the B_y and B_a of every probat row to its item, on top of the receipts just taken
        ' from dis. It must stay before the balance statement below. With Askbatch "Y", these
        ' probat values are the ones rebuilt above in this call, which already hold the dis
        ' receipts, so the items' B_y and B_a are cleared first and come from probat alone.
        If comptype = "BRICKS" Then

            Dim da As OleDbDataAdapter
            If Trim(Setting.Askbatch) = "Y" Then
                cmd = New OleDbCommand("UPDATE items SET B_y=0, B_a=0", con)
                cmd.ExecuteNonQuery()
            End If

            ' Reads every probat row, including batches of items that are not bricks, and adds its
            ' receipt figures to the matching item.
            str = "select * from probat"
            da = New OleDbDataAdapter(str, con)
            ds = New DataSet()
            da.Fill(ds, "batch")

            For i As Integer = 0 To ds.Tables("batch").Rows.Count - 1
                Dim dr As DataRow
                dr = ds.Tables("batch").Rows(i)

                ' For example, two batches of item 7 with b_y 520 and 300 raise that item's B_y by
                ' 820.
                SC = "UPDATE items SET B_y=B_y+? ,B_a=B_a+? WHERE code=" & Val(dr("code").ToString) & "  "
                cmd = New OleDbCommand(SC, con)
                cmd.Parameters.AddWithValue("@b_y", dr("b_y"))
                cmd.Parameters.AddWithValue("@b_a", dr("b_a"))
                cmd.ExecuteNonQuery()
            Next
        End If
        ' Runs last so that the dis totals and the brick additions are both counted, e.g. opening
        ' 50, b_y 820 and o_y 100 give balance 770.
        cmd = New OleDbCommand
        cmd.Connection = con
        cmd.CommandText = "UPDATE items SET balance=opening+b_y-o_y, freebal=freeope+fb_a-fo_a, o_d=0,b_d=0,fo_d=0,fb_d=0,BlnQty=OlnQty+RlnQty-IlnQty,BpcsQty=OpcsQty+RpcsQty-IpcsQty "
        cmd.ExecuteNonQuery()
        ' Closes the connection that every command above shared.
        con.Close()


    End Sub


End Module
