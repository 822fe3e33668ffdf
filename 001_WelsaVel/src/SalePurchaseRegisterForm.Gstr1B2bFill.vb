' Builds the GSTR-1 B2B summary in the DGVN grid from two sources: sale vouchers joined with their
' item lines and party ledger, then entries from gstdetail whose book is 'O'. Row 0 is a header
' that receives the totals last. Each following row stands for one voucher at one tax rate. The
' grouping state ggg, pigst and iC carries from the first loop into the second, so their rows
' share one grouping and colour pattern. Running totals tmp, tmp2, ctaxav and TAXAVLE likewise
' span both sources.
Partial Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

#Region "Basic"

    ''' <summary>
    ''' Reads the module-level values myDateFrom, myDateTo, DataFrom and connectionString, which
    ''' must already be set. The form stays disabled from the wait dialog until the Finally block.
    ''' </summary>
    Sub fill_Ledger_NewFormat_GSTR1_b2b()

        ' Columns are aligned before any rows are added, because every cell below is addressed by
        ' its column name.
        Call Align_DGV_NewFormat_GSTR1_b2b()
        meAs = "gstr1"
        btnExpotOnly.Text = "B2B Only"


        pleasewaitform.lblMsg1.Text = "Generating Summary"
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform) : pleasewaitform.Refresh()
        Me.Enabled = False

        lblTitle.Text = "GSTR-1   (B 2 B)"
        ' Clearing first guarantees that the header added next sits at index 0, where the totals
        ' are written at the end.
        DGVN.Rows.Clear()
        Dim lrs, lsql2, lstr As String
        lrs = String.Empty : lsql2 = String.Empty : lstr = String.Empty
        Dim mycon As New OleDb.OleDbConnection
        mycon.ConnectionString = connectionString
        Try
        mycon.Open()
        ' The two query texts differ only in how the type column is bracketed for each data
        ' source.
        If DataFrom = "server" Then
            ' Sums item amounts per voucher and per rate/flag/tax combination. Cancelled or
            ' deleted items and cancelled vouchers are left out, only sale vouchers marked 'Y' in
            ' account qualify, and only parties with a non-empty GSTIN are kept. prt starts as
            ' 'NO'.
            lrs = "select 'NO' AS prt,m.unid,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo," & _
                "d.igstp,d.cgstp,d.sgstp,sum(d.beda) as cess,sum(d.ssex) as adcess," & _
                "m.[type],m.vcn,m.date,m.voucher,m.salun,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque," & _
                "d.flag,d.flg,D.tax,l.lname,l.paradd,l.gstno,l.gsttype " & _
                "from dis as d,mdis as m,ledgername as l where l.id=m.codep and d.voucher=m.voucher and d.vcn=m.vcn " & _
                "AND d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' " & _
                "and m.date>=? and m.date<=? AND m.[type]='S' and m.account='Y' and m.canc<>'Y' and (l.gstno<>'' and l.gstno is not null) " & _
                "group by m.[type],M.vcn,m.date,m.voucher,m.salun,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque," & _
                "d.igstp,d.cgstp,d.sgstp,d.flag,d.flg,d.tax,l.lname,l.paradd,l.gstno,l.gsttype,m.unid " & _
                "order by m.[type],m.date,m.vcn"
        Else
            lrs = "select 'NO' AS prt,m.unid,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo," & _
             "d.igstp,d.cgstp,d.sgstp,sum(d.beda) as cess,sum(d.ssex) as adcess," & _
             "m.type,m.vcn,m.date,m.voucher,m.salun,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque," & _
             "d.flag,d.flg,D.tax,l.lname,l.paradd,l.gstno,l.gsttype " & _
             "from dis as d,mdis as m,ledgername as l where l.id=m.codep and d.voucher=m.voucher and d.vcn=m.vcn " & _
             "AND d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' " & _
             "and m.date>=? and m.date<=? AND [m.type]='S' and m.account='Y' and m.canc<>'Y' and (l.gstno<>'' and l.gstno is not null) " & _
             "group by m.type,M.vcn,m.date,m.voucher,m.salun,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque," & _
             "d.igstp,d.cgstp,d.sgstp,d.flag,d.flg,d.tax,l.lname,l.paradd,l.gstno,l.gsttype,m.unid " & _
             "order by m.type,m.date,m.vcn"
        End If

        Dim mycom As New OleDb.OleDbCommand
        mycom.Connection = mycon : mycom.CommandText = lrs
        ' OleDb binds parameters by position, so these two must stay in the order of the two ?
        ' placeholders; their names are ignored.
        mycom.Parameters.AddWithValue("@df", myDateFrom)
        mycom.Parameters.AddWithValue("@dt", myDateTo)

        Dim da As New OleDb.OleDbDataAdapter(mycom)
        Dim ds5 As New DataSet
        da.Fill(ds5, "led")

        Dim tmp, tmp2, TAXAVLE, ctaxav As Double
        tmp = 0 : tmp2 = 0 : TAXAVLE = 0 : ctaxav = 0

        DGVN.Rows.Add()
        With DGVN.Rows(DGVN.Rows.Count - 1)
            .Cells("typ").Value = "head"
            .Cells("ORDNO").Value = "head"
            .Cells("NAME").Value = "B 2 B  Total"
            .Cells("NAME").Style.ForeColor = Color.Red
        End With

        ' iC counts distinct vouchers seen, ggg holds the previous voucher and pigst the previous
        ' igstp+sgstp sum.
        Dim iC As Integer = 0, ggg As Double = 0, pigst As Double = 0
        If ds5.Tables("led").Rows.Count > 0 Then
            ' Keeps rows whose tax value starts with 'T' and sorts them so rows of the same
            ' voucher and rate are adjacent. The row-break test below depends on that order.
            Dim drr() As DataRow = ds5.Tables("led").Select("type='S' AND substring(tax,1,1)='T'", "date,vcn,igstp,sgstp")
            For Each rr5 In drr
                ' A new grid row starts on the first row, on a voucher change, or on a rate
                ' change. For example, voucher 101 with lines at 18% and 12% gives two rows, while
                ' two flag groups of 101 at the same rate share one row and add into it.
                If ggg <> rr5!voucher Or (pigst <> Val(rr5!igstp + rr5!sgstp)) Or iC = 0 Then
                    DGVN.Rows.Add()
                End If
                ' Invoice value and voucher count are taken once per voucher, not once per rate
                ' row. For example, cash 500 plus card 200 adds 700 to ctaxav a single time.
                If ggg <> rr5!voucher Then
                    ctaxav += Val(Val(rr5!cash & String.Empty) + Val(rr5!final & String.Empty) + Val(rr5!amtCard1 & String.Empty) + _
                        Val(rr5!amtCard2 & String.Empty) + Val(rr5!amtCheque & String.Empty))
                    TAXAVLE += 1
                    iC += 1
                End If
                ' Rows with flag "9" add their taxable amount and cess to the row and the totals.
                ' Every other flag subtracts them.
                If rr5!flag = "9" Then
                    With DGVN.Rows(DGVN.Rows.Count - 1)

                        .Cells("vchType").Value = rr5!type
                        .Cells("voucher").Value = rr5!voucher
                        .Cells("unid").Value = rr5!unid
                        .Cells("ORDNO").Value = ""
                        .Cells("NAME").Value = rr5!lname
                        .Cells("mth").Value = myDateFrom
                        .Cells("yr").Value = myDateTo

                        ' A GSTIN whose length is not 15 only raises a message. The row is still
                        ' filled.
                        If Trim(rr5!gstno & String.Empty).Length > 0 And Trim(rr5!gstno & String.Empty).Length <> 15 Then
                            MsgBox("GSTIN is not proper for" & vbCrLf & rr5!lname)
                        End If
                        .Cells("gstin").Value = rr5!gstno
                        .Cells("invno").Value = rr5!vcn
                        .Cells("invdate").Value = Format(rr5!date, "dd-MMM-yyyy")
                        .Cells("amount").Value = Format(Val(rr5!cash & String.Empty) + Val(rr5!final & String.Empty) + Val(rr5!amtCard1 & String.Empty) + _
                                                        Val(rr5!amtCard2 & String.Empty) + Val(rr5!amtCheque & String.Empty), currencyFormat)

                        .Cells("states").Value = rr5!paradd
                        .Cells("reverse").Value = "N"
                        .Cells("invtype").Value = "Regular"
                        .Cells("egstin").Value = ""
                        ' The rate shown is igstp when it is positive, otherwise cgstp+sgstp. For
                        ' example, cgstp 9 and sgstp 9 give "18.00".
                        .Cells("rtax").Value = IIf(rr5!igstp > 0, Format(Val(rr5!igstp), "0.00"), Format(Val(rr5!cgstp + rr5!sgstp), "0.00"))

                        ' Reads the cell's current text, strips thousands separators and adds to
                        ' it, so groups merged into one row accumulate. For example, "1,000.00"
                        ' plus 500 gives 1,500.
                        .Cells("namount").Value = Format(Val(Replace(.Cells("namount").Value & String.Empty, ",", "")) + Val(rr5!taxable), currencyFormat)
                        ' Shows "- " unless the accumulated cess is above zero.
                        .Cells("ntax").Value = IIf((Val(Replace(.Cells("ntax").Value & String.Empty, ",", "")) + Val(rr5!cess + rr5!adcess) > 0), Format(Val(Replace(.Cells("ntax").Value & String.Empty, ",", "")) + Val(rr5!cess + rr5!adcess), currencyFormat), "- ")

                        ' Odd voucher counts are coloured purple, so colours alternate per voucher
                        ' rather than per row.
                        If iC Mod 2 <> 0 Then : .DefaultCellStyle.ForeColor = Color.Purple
                        End If
                        ' Marks only the in-memory DataRow. Nothing is written back to the
                        ' database.
                        rr5.Item("prt") = "YES"
                        .Cells("typ").Value = "b2b"

                        tmp += Val(rr5!taxable)
                        tmp2 += Val(rr5!cess + rr5!adcess)
                    End With
                Else
                    With DGVN.Rows(DGVN.Rows.Count - 1)
                        .Cells("vchType").Value = rr5!type
                        .Cells("voucher").Value = rr5!voucher
                        .Cells("unid").Value = rr5!unid
                        .Cells("ORDNO").Value = ""
                        .Cells("NAME").Value = rr5!lname
                        .Cells("mth").Value = myDateFrom
                        .Cells("yr").Value = myDateTo

                        .Cells("gstin").Value = rr5!gstno
                        .Cells("invno").Value = rr5!vcn
                        .Cells("invdate").Value = Format(rr5!date, "dd-MMM-yyyy")
                        .Cells("amount").Value = Format(Val(rr5!cash & String.Empty) + Val(rr5!final & String.Empty) + Val(rr5!amtCard1 & String.Empty) + _
                                                        Val(rr5!amtCard2 & String.Empty) + Val(rr5!amtCheque & String.Empty), currencyFormat)

                        .Cells("states").Value = rr5!paradd
                        .Cells("reverse").Value = "N"
                        .Cells("invtype").Value = "Regular"
                        .Cells("egstin").Value = ""
                        .Cells("rtax").Value = IIf(rr5!igstp > 0, Format(Val(rr5!igstp), "0.00"), Format(Val(rr5!cgstp + rr5!sgstp), "0.00"))
                        ' The subtracting branch always formats namount and ntax, so either can
                        ' turn negative. It also skips the GSTIN length check.
                        .Cells("namount").Value = Format(Val(Replace(.Cells("namount").Value & String.Empty, ",", "")) - Val(rr5!taxable), currencyFormat)
                        tmp -= Val(rr5!taxable)
                        .Cells("ntax").Value = Format(Val(Replace(.Cells("ntax").Value & String.Empty, ",", "")) - Val(rr5!cess + rr5!adcess), currencyFormat)
                        tmp2 -= Val(rr5!cess + rr5!adcess)
                        If iC Mod 2 <> 0 Then : .DefaultCellStyle.ForeColor = Color.Purple
                        End If
                        rr5.Item("prt") = "YES"

                        .Cells("typ").Value = "b2b"
                    End With
                End If

                pigst = Val(rr5!igstp + rr5!sgstp)
                ggg = rr5!voucher
            Next
            DGVN.Rows(0).Frozen = True
        End If

        ' Second source: gstdetail entries in book 'O' with non-zero IGST or SGST. Each is joined
        ' to its voucher's e_no=1 entry to find the party, and that party must have a non-empty
        ' GSTIN.
        mycom = New OleDb.OleDbCommand
        If DataFrom = "server" Then
            mycom.CommandText = "select 'NO' AS prt,v.unid,sum(d.taxable) as taxable,sum(d.igsta) as igstamo," & _
                "sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,d.pamount,d.igstp,d.cgstp,d.sgstp,d.[etype],d.[mybook],D.gsttype as tax,D.VCN,d.voucher,d.pdate," & _
             "d.invno,d.invdate,l.lname,l.paradd,l.gstno,l.gsttype from (gstdetail as d left join vouchers as v on (v.voucher=d.voucher and v.e_no=1)) left join " & _
             "ledgername as l on (l.id=v.pcode ) where d.pdate>=? and d.pdate<=? and (d.mybook='O') " & _
             "and (d.igsta<>0 or d.sgsta<>0) and l.gstno<>'' " & _
             "group by d.vcn,d.pdate,l.lname,l.paradd,l.gstno,l.gsttype,d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook,d.gsttype,d.pamount,d.invno,d.invdate,d.voucher,v.unid order by d.pdate,d.vcn"
        Else
            mycom.CommandText = "select 'NO' AS prt,v.unid,sum(d.taxable) as taxable,sum(d.igsta) as igstamo," & _
                "sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,d.pamount,d.igstp,d.cgstp,d.sgstp,d.[etype],d.[mybook],D.gsttype as tax,D.VCN,d.voucher,d.pdate," & _
            "d.invno,d.invdate,l.lname,l.paradd,l.gstno,l.gsttype from (gstdetail as d left join vouchers as v on (v.voucher=d.voucher and v.e_no=1)) left join " & _
            "ledgername as l on (l.id=v.pcode ) where d.pdate>=? and d.pdate<=? and (d.mybook='O') " & _
            "and (d.igsta<>0 or d.sgsta<>0) and l.gstno<>'' " & _
            "group by d.vcn,d.pdate,l.lname,l.paradd,l.gstno,l.gsttype,d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook,d.gsttype,d.pamount,d.invno,d.invdate,d.voucher,v.unid order by d.pdate,d.vcn"
        End If
        mycom.Connection = mycon
        mycom.Parameters.AddWithValue("@df", myDateFrom)
        mycom.Parameters.AddWithValue("@dt", myDateTo)

        Dim da1 As New OleDb.OleDbDataAdapter(mycom)
        Dim dt5 As New DataTable : da1.Fill(dt5)

        ' Here tax is the gsttype column, filtered on the same leading 'T' and sorted the same way
        ' for grouping.
        Dim rows As DataRow() = dt5.Select("substring(tax,1,1)='T'", "pdate,vcn,igstp,sgstp")
        For Each rr5 In rows
            ' ggg, pigst and iC are not reset, so a gstdetail voucher that matches the last sale
            ' voucher and rate continues that grid row.
            If ggg <> rr5!voucher Or (pigst <> Val(rr5!igstp + rr5!sgstp)) Or iC = 0 Then
                DGVN.Rows.Add()
            End If
            If ggg <> rr5!voucher Then
                ' Invoice value comes from pamount, again counted once per voucher.
                ctaxav += Val(rr5!pamount & String.Empty)
                TAXAVLE += 1 : iC += 1
            End If
            With DGVN.Rows(DGVN.Rows.Count - 1)
                ' The book code ('O') fills the voucher type column here instead of the sale type.
                .Cells("vchType").Value = rr5!mybook
                .Cells("voucher").Value = rr5!voucher
                .Cells("unid").Value = rr5!unid
                .Cells("ORDNO").Value = ""
                .Cells("NAME").Value = rr5!lname
                .Cells("mth").Value = myDateFrom
                .Cells("yr").Value = myDateTo

                If Trim(rr5!gstno & String.Empty).Length > 0 And Trim(rr5!gstno & String.Empty).Length <> 15 Then
                    MsgBox("GSTIN is not proper for" & vbCrLf & rr5!lname)
                End If
                .Cells("gstin").Value = rr5!gstno
                .Cells("invno").Value = rr5!vcn
                .Cells("invdate").Value = Format(rr5!pdate, "dd-MMM-yyyy")
                .Cells("amount").Value = Format(Val(rr5!pamount & String.Empty), currencyFormat)

                .Cells("states").Value = rr5!paradd
                .Cells("reverse").Value = "N"
                .Cells("invtype").Value = "Regular"
                .Cells("egstin").Value = ""
                .Cells("rtax").Value = IIf(rr5!igstp > 0, Format(Val(rr5!igstp), "0.00"), Format(Val(rr5!cgstp + rr5!sgstp), "0.00"))

                .Cells("namount").Value = Format(Val(Replace(.Cells("namount").Value & String.Empty, ",", "")) + Val(rr5!taxable), currencyFormat)
                ' Cess is not tracked for this source, so ntax is always "- " and tmp2 is
                ' unchanged.
                .Cells("ntax").Value = "- "

                If iC Mod 2 <> 0 Then : .DefaultCellStyle.ForeColor = Color.Purple
                End If
                rr5.Item("prt") = "YES"
                .Cells("typ").Value = "b2b"

                tmp += Val(rr5!taxable)
                tmp2 += 0
            End With
            pigst = Val(rr5!igstp + rr5!sgstp)
            ggg = rr5!voucher
        Next

        ' Totals go into the header only after both loops: voucher count, summed invoice values,
        ' net taxable amount and net cess.
        With DGVN.Rows(0)
            .Cells("invno").Value = "Count " & TAXAVLE
            .Cells("amount").Value = Format(ctaxav, currencyFormat)
            .Cells("namount").Value = Format(tmp, currencyFormat)
            .Cells("ntax").Value = Format(tmp2, currencyFormat)
        End With
        DGVN.Rows(0).Frozen = True
        Finally
        mycon.Close()

        Me.Enabled = True
        End Try

        ' Closes the wait dialogs and returns focus to the grid once the totals are in place.
        pleasewaitform.Close() : WaitShadow.Close() : DGVN.Focus()
    End Sub
#End Region

End Class
