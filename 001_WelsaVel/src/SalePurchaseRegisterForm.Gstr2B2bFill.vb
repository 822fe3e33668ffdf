' Builds the GSTR-2 B2B view in the DGVN grid from two sources, both limited to the myDateFrom to
' myDateTo range and to parties with a GSTIN: purchase vouchers from mdis/dis and inward entries
' from gstdetail. Row 0 is a frozen header that ends up holding the voucher count and the amount,
' taxable and cess totals. Each source is read into a DataTable, filtered to tax codes starting
' with T and walked in date, invoice and rate order. A new grid row opens whenever the voucher or
' the rate changes. Running totals and row-break state are shared by both loops, and the form
' stays disabled behind the wait screen until the totals are written.
Partial Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form


#Region "GSTR2 New Format B 2 B"

    ''' <summary>
    ''' Result rows with the same voucher and the same igstp+sgstp key fold into one grid row and
    ''' add their taxable values. The invoice amount is shown on every rate row of a voucher but
    ''' counted only once in the header total.
    ''' </summary>
    Public Sub fill_Ledger_NewFormat_GSTR2_b2b()

        Call Align_DGV_NewFormat_GSTR2_b2b()
        Me.meAs = "gstr2"

        btnExpotOnly.Text = "GSTR2 B2B Only"
        pleasewaitform.lblMsg1.Text = "Generating Summary"
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.Refresh()

        ' Disabling the form blocks input while the grid is refilled; it is enabled again only at
        ' the end of this method.
        Me.Enabled = False

        Me.lblTitle.Text = "GST-R2   (B 2 B)"
        Me.DGVN.Rows.Clear()

        Dim query As String = String.Empty
        Dim query1 As String = String.Empty
        Dim con As New OleDb.OleDbConnection
        con.ConnectionString = CompanyModule.connectionString
        con.Open()
        ' The two queries differ only in how the type column is quoted. Both keep purchase
        ' vouchers (type P, account Y, not cancelled) whose items are not CANCEL or DELETE and
        ' whose party has a non-empty GSTIN, summed per voucher, rate, flag and tax code.
        If Module1.DataFrom = "server" Then
            query = "select 'NO' AS prt,m.unid,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,d.igstp,d.cgstp,d.sgstp,sum(d.beda) as cess,sum(d.ssex) as adcess,m.[type],m.vcn,m.date,m.voucher,m.salun,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque,d.flag,d.flg,D.tax,l.lname,l.paradd,l.gstno,l.gsttype from dis as d,mdis as m,ledgername as l where l.id=m.codep and d.voucher=m.voucher and d.vcn=m.vcn AND d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' and m.date>=? and m.date<=? AND m.[type]='P' and m.account='Y' and m.canc<>'Y' and (l.gstno<>'' and l.gstno is not null) group by m.[type],M.vcn,m.date,m.voucher,m.salun,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque,d.igstp,d.cgstp,d.sgstp,d.flag,d.flg,d.tax,l.lname,l.paradd,l.gstno,l.gsttype,m.unid order by m.[type],m.date,m.vcn"
        Else
            query = "select 'NO' AS prt,m.unid,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,d.igstp,d.cgstp,d.sgstp,sum(d.beda) as cess,sum(d.ssex) as adcess,m.type,m.vcn,m.date,m.voucher,m.salun,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque,d.flag,d.flg,D.tax,l.lname,l.paradd,l.gstno,l.gsttype from dis as d,mdis as m,ledgername as l where l.id=m.codep and d.voucher=m.voucher and d.vcn=m.vcn AND d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' and m.date>=? and m.date<=? AND [m.type]='P' and m.account='Y' and m.canc<>'Y' and (l.gstno<>'' and l.gstno is not null) group by m.type,M.vcn,m.date,m.voucher,m.salun,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque,d.igstp,d.cgstp,d.sgstp,d.flag,d.flg,d.tax,l.lname,l.paradd,l.gstno,l.gsttype,m.unid order by m.type,m.date,m.vcn"
        End If

        Dim cmd As New OleDb.OleDbCommand
        cmd.Connection = con
        cmd.CommandText = query
        ' OleDb binds the ? placeholders by position, so the from date must be added before the to
        ' date; the parameter names play no part.
        cmd.Parameters.AddWithValue("@df", myDateFrom)
        cmd.Parameters.AddWithValue("@dt", myDateTo)
        Dim da As New OleDb.OleDbDataAdapter(cmd)
        Dim ds As New DataSet
        da.Fill(ds, "led")

        ' vno counts vouchers and vamt sums each voucher's total once. namt and ntaxamt sum
        ' taxable value and cess across all rows; all four are written to the header row at the
        ' end.
        Dim vno As Double
        Dim vamt, namt, ntaxamt As Double
        vamt = 0.0
        vno = 0.0
        namt = 0.0
        ntaxamt = 0.0
        Me.DGVN.Rows.Add()

        With Me.DGVN.Rows(Me.DGVN.Rows.Count - 1)
            .Cells("typ").Value = "head"
            .Cells("ORDNO").Value = "head"
            .Cells("NAME").Value = "B 2 B  Total"
            .Cells("NAME").Style.ForeColor = Color.Red
        End With

        ' incounter counts vouchers and drives the alternating colour. lastbil and lastrate hold
        ' the previous row's voucher and rate key, so a new grid row opens only when either
        ' changes.
        Dim incounter As Integer = 0
        Dim lastbil As Double = 0.0
        Dim lastrate As Double = 0.0

        If ds.Tables("led").Rows.Count > 0 Then
            ' SUBSTRING in a DataTable filter is 1-based, so this keeps tax codes starting with T.
            ' Sorting by igstp and sgstp after date and invoice keeps rows of one voucher and rate
            ' adjacent, which the row-break test relies on.
            For Each dr As DataRow In ds.Tables("led").Select("type='P' AND substring(tax,1,1)='T'", "date,vcn,igstp,sgstp")
                ' incounter = 0 forces a row for the first record. Example: voucher 12 with keys
                ' 9, 9 and 2.5 after sorting gives two grid rows, the second 9 joining the first.
                If lastbil <> dr.Item("voucher") Or lastrate <> Val(dr.Item("igstp") + dr.Item("sgstp")) Or incounter = 0 Then
                    Me.DGVN.Rows.Add()
                End If

                If lastbil <> dr.Item("voucher") Then
                    ' The invoice total is cash + final + two card amounts + cheque, each passed
                    ' through Val so a null reads as 0. It is added only on the first row of each
                    ' voucher.
                    vamt = vamt + Val(Val(dr.Item("cash") & String.Empty) + Val(dr.Item("final") & String.Empty) + Val(dr.Item("amtCard1") & String.Empty) + Val(dr.Item("amtCard2") & String.Empty) + Val(dr.Item("amtCheque") & String.Empty))
                    vno = vno + 1
                    incounter = incounter + 1
                End If

                ' Flag 5 rows add to the row and running totals; every other flag subtracts, so
                ' the grid row shows the net of both.
                If dr.Item("flag") = "5" Then
                    With Me.DGVN.Rows(Me.DGVN.Rows.Count - 1)
                        .Cells("vchType").Value = dr.Item("type")
                        .Cells("voucher").Value = dr.Item("voucher")
                        .Cells("unid").Value = dr.Item("unid")
                        .Cells("ORDNO").Value = ""
                        .Cells("NAME").Value = dr.Item("lname")
                        .Cells("mth").Value = Me.myDateFrom
                        .Cells("yr").Value = Me.myDateTo

                        ' A non-empty GSTIN that is not 15 characters raises a message box for
                        ' each such row but does not stop the fill.
                        If Trim(dr.Item("gstno") & String.Empty).Length > 0 And Trim(dr.Item("gstno") & String.Empty).Length <> 15 Then
                            MsgBox("GSTIN is not proper for" & vbCrLf & dr.Item("lname"))
                        End If
                        .Cells("gstin").Value = dr.Item("gstno")
                        .Cells("invno").Value = dr.Item("vcn")
                        .Cells("invdate").Value = Format(dr.Item("date"), "dd-MMM-yyyy")
                        .Cells("amount").Value = Format(Val(dr.Item("cash") & String.Empty) + Val(dr.Item("final") & String.Empty) + Val(dr.Item("amtCard1") & String.Empty) + Val(dr.Item("amtCard2") & String.Empty) + Val(dr.Item("amtCheque") & String.Empty), currencyFormat)
                        .Cells("states").Value = dr.Item("paradd")
                        .Cells("reverse").Value = "N"
                        .Cells("invtype").Value = "Regular"
                        .Cells("egstin").Value = ""
                        ' The IGST rate is shown when above zero, otherwise CGST plus SGST: igstp
                        ' 0, cgstp 9, sgstp 9 gives "18.00".
                        .Cells("rtax").Value = IIf(dr.Item("igstp") > 0, Format(Val(dr.Item("igstp")), "0.00"), Format(Val(dr.Item("cgstp") + dr.Item("sgstp")), "0.00"))

                        ' The cell is read back and added to, so rows merged into one grid row
                        ' accumulate. Any commas the format inserts are stripped first because Val
                        ' stops at a comma ("1,250.00" would read as 1).
                        .Cells("namount").Value = Format(Val(Replace(.Cells("namount").Value & String.Empty, ",", String.Empty)) + Val(dr.Item("taxable")), currencyFormat)

                        ' Cess and additional cess are combined; a zero result shows "- " instead
                        ' of a number.
                        .Cells("ntax").Value = IIf(Val(Replace(.Cells("ntax").Value & String.Empty, ",", String.Empty)) + Val(dr.Item("cess") + dr.Item("adcess")) <> 0, Format(Val(Replace(.Cells("ntax").Value & String.Empty, ",", String.Empty)) + Val(dr.Item("cess") + dr.Item("adcess")), currencyFormat), "- ")

                        ' Odd-numbered vouchers in sequence are coloured purple so neighbouring
                        ' vouchers alternate.
                        If incounter Mod 2 <> 0 Then
                            .DefaultCellStyle.ForeColor = Color.Purple
                        End If
                        ' prt arrives as the constant 'NO' from the query and is changed only in
                        ' the in-memory table.
                        dr.Item("prt") = "YES"
                        .Cells("typ").Value = "gstr2b2b"
                        namt = namt + Val(dr.Item("taxable"))
                        ntaxamt = ntaxamt + Val(dr.Item("cess") + dr.Item("adcess"))
                    End With
                Else
                    With Me.DGVN.Rows(Me.DGVN.Rows.Count - 1)
                        .Cells("vchType").Value = dr.Item("type")
                        .Cells("voucher").Value = dr.Item("voucher")
                        .Cells("unid").Value = dr.Item("unid")
                        .Cells("ORDNO").Value = ""
                        .Cells("NAME").Value = dr.Item("lname")
                        .Cells("mth").Value = Me.myDateFrom
                        .Cells("yr").Value = Me.myDateTo
                        .Cells("gstin").Value = dr.Item("gstno")
                        .Cells("invno").Value = dr.Item("vcn")
                        .Cells("invdate").Value = Format(dr.Item("date"), "dd-MMM-yyyy")
                        .Cells("amount").Value = Format(Val(dr.Item("cash") & String.Empty) + Val(dr.Item("final") & String.Empty) + Val(dr.Item("amtCard1") & String.Empty) + Val(dr.Item("amtCard2") & String.Empty) + Val(dr.Item("amtCheque") & String.Empty), currencyFormat)
                        .Cells("states").Value = dr.Item("paradd")
                        .Cells("reverse").Value = "N"
                        .Cells("invtype").Value = "Regular"
                        .Cells("egstin").Value = ""
                        .Cells("rtax").Value = IIf(dr.Item("igstp") > 0, Format(Val(dr.Item("igstp")), "0.00"), Format(Val(dr.Item("cgstp") + dr.Item("sgstp")), "0.00"))
                        ' Mirrors the flag 5 branch with taxable and cess subtracted. Here ntax is
                        ' always formatted, so a zero shows as a number rather than "- ".
                        .Cells("namount").Value = Format(Val(Replace(.Cells("namount").Value & String.Empty, ",", String.Empty)) - Val(dr.Item("taxable")), currencyFormat)
                        namt = namt - Val(dr.Item("taxable"))
                        .Cells("ntax").Value = Format(Val(Replace(.Cells("ntax").Value & String.Empty, ",", String.Empty)) - Val(dr.Item("cess") + dr.Item("adcess")), currencyFormat)
                        ntaxamt = ntaxamt - Val(dr.Item("cess") + dr.Item("adcess"))
                        If incounter Mod 2 <> 0 Then
                            .DefaultCellStyle.ForeColor = Color.Purple
                        End If
                        dr.Item("prt") = "YES"
                        .Cells("typ").Value = "gstr2b2b"
                    End With
                End If
                ' The key adds igstp and sgstp, so 18% IGST (18+0) and 9% CGST plus 9% SGST (0+9)
                ' give different keys, 18 and 9.
                lastrate = Val(dr.Item("igstp") + dr.Item("sgstp"))
                lastbil = dr.Item("voucher")
            Next
            Me.DGVN.Rows(0).Frozen = True
        End If
        cmd = New OleDb.OleDbCommand()
        If Module1.DataFrom = "server" Then
            cmd.CommandText = "select 'NO' AS prt,v.unid,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,d.pamount,d.igstp,d.cgstp,d.sgstp,d.[etype],d.[mybook],D.gsttype as tax,D.VCN,d.voucher,d.pdate,d.invno,d.invdate,l.lname,l.paradd,l.gstno,l.gsttype from (gstdetail as d left join vouchers as v on (v.voucher=d.voucher and v.e_no=1)) left join ledgername as l on (l.id=v.pcode ) where d.pdate>=? and d.pdate<=? and (d.mybook='I') and (d.igsta<>0 or d.sgsta<>0) and l.gstno<>'' group by d.vcn,d.pdate,l.lname,l.paradd,l.gstno,l.gsttype,d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook,d.gsttype,d.pamount,d.invno,d.invdate,d.voucher,v.unid order by d.pdate,d.vcn"
        Else
            cmd.CommandText = "select 'NO' AS prt,v.unid,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,d.pamount,d.igstp,d.cgstp,d.sgstp,d.[etype],d.[mybook],D.gsttype as tax,D.VCN,d.voucher,d.pdate,d.invno,d.invdate,l.lname,l.paradd,l.gstno,l.gsttype from (gstdetail as d left join vouchers as v on (v.voucher=d.voucher and v.e_no=1)) left join ledgername as l on (l.id=v.pcode ) where d.pdate>=? and d.pdate<=? and (d.mybook='I') and (d.igsta<>0 or d.sgsta<>0) and l.gstno<>'' group by d.vcn,d.pdate,l.lname,l.paradd,l.gstno,l.gsttype,d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook,d.gsttype,d.pamount,d.invno,d.invdate,d.voucher,v.unid order by d.pdate,d.vcn"
        End If
        cmd.Connection = con

        cmd.Parameters.AddWithValue("@df", myDateFrom)
        cmd.Parameters.AddWithValue("@dt", myDateTo)

        da = New OleDb.OleDbDataAdapter(cmd)
        Dim dt As New DataTable
        ' lastbil, lastrate and incounter are not reset here, so row breaks and alternating
        ' colours continue from the purchase loop.
        da.Fill(dt)

        ' tax is gsttype under an alias, filtered by the same leading-T rule and sorted by posting
        ' date.
        For Each dr As DataRow In dt.Select("substring(tax,1,1)='T'", "pdate,vcn,igstp,sgstp")
            If lastbil <> dr.Item("voucher") Or lastrate <> Val(dr.Item("igstp") + dr.Item("sgstp")) Or incounter = 0 Then
                Me.DGVN.Rows.Add()
            End If
            If lastbil <> dr.Item("voucher") Then
                ' The voucher amount comes from pamount and, as in the first loop, is taken once
                ' per voucher.
                vamt = vamt + Val(dr.Item("pamount") & String.Empty)
                vno = vno + 1
                incounter = incounter + 1
            End If
            With Me.DGVN.Rows(Me.DGVN.Rows.Count - 1)
                ' vchType receives the book code rather than a voucher type.
                .Cells("vchType").Value = dr.Item("mybook")
                .Cells("voucher").Value = dr.Item("voucher")
                .Cells("unid").Value = dr.Item("unid")
                .Cells("ORDNO").Value = ""
                .Cells("NAME").Value = dr.Item("lname")
                .Cells("mth").Value = Me.myDateFrom
                .Cells("yr").Value = Me.myDateTo
                If Trim(dr.Item("gstno") & String.Empty).Length > 0 And Trim(dr.Item("gstno") & String.Empty).Length <> 15 Then
                    MsgBox("GSTIN is not proper for" & vbCrLf & dr.Item("lname"))
                End If
                .Cells("gstin").Value = dr.Item("gstno")
                .Cells("invno").Value = dr.Item("vcn")
                .Cells("invdate").Value = Format(dr.Item("pdate"), "dd-MMM-yyyy")
                .Cells("amount").Value = Format(Val(dr.Item("pamount") & String.Empty), currencyFormat)
                .Cells("states").Value = dr.Item("paradd")
                .Cells("reverse").Value = "N"
                .Cells("invtype").Value = "Regular"
                .Cells("egstin").Value = ""
                .Cells("rtax").Value = IIf(dr.Item("igstp") > 0, Format(Val(dr.Item("igstp")), "0.00"), Format(Val(dr.Item("cgstp") + dr.Item("sgstp")), "0.00"))
                .Cells("namount").Value = Format(Val(Replace(.Cells("namount").Value & String.Empty, ",", String.Empty)) + Val(dr.Item("taxable")), currencyFormat)
                ' These entries carry no cess, so ntax is always "- " and ntaxamt is left
                ' unchanged.
                .Cells("ntax").Value = "- "
                If incounter Mod 2 <> 0 Then
                    .DefaultCellStyle.ForeColor = Color.Purple
                End If
                dr.Item("prt") = "YES"
                .Cells("typ").Value = "gstr2b2b"
                namt = namt + Val(dr.Item("taxable"))
                ntaxamt = ntaxamt + 0.0
            End With
            lastrate = Val(dr.Item("igstp") + dr.Item("sgstp"))
            lastbil = dr.Item("voucher")
        Next
        ' The header row gets "Count " plus the number of vouchers from both sources, along with
        ' the summed amounts.
        With Me.DGVN.Rows(0)
            .Cells("invno").Value = "Count " & vno
            .Cells("amount").Value = Format(CDbl(vamt), currencyFormat)
            .Cells("namount").Value = Format(CDbl(namt), currencyFormat)
            .Cells("ntax").Value = Format(CDbl(ntaxamt), currencyFormat)
        End With

        Me.DGVN.Rows(0).Frozen = True

        ' The wait form is closed only after the connection is closed and the form is re-enabled.
        con.Close()
        Me.Enabled = True
        pleasewaitform.Close()
        WaitShadow.Close()
        Me.DGVN.Focus()
    End Sub
#End Region


End Class
