' Builds the GSTR-1 and GSTR-2 credit/debit note listings in DGVN for the period myDateFrom to
' myDateTo. The four entry subs each lay out the grid, set meAs and the export button caption,
' then call FillGstNotes with a sales/purchase flag, a registered/unregistered flag, a row tag and
' a title. FillGstNotes reads note vouchers and account GST entries in two queries and filters
' both by whether the party has a GSTIN. It folds consecutive lines of one voucher at one rate
' into a single grid row. Both loops share running totals and a note counter, which end up in the
' frozen row 0.
Imports System.Data.OleDb

Partial Friend Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lists GSTR-1 credit/debit notes issued to registered parties (cdnr).
    ''' </summary>
    Sub Fill_Ledger_NewFormat_GSTR1_cdnr()
        ' The cdnr variants leave lblTitle as it stands; only the cdnur variants set it.
        Align_DGV_NewFormat_GSTR1_cdnr()
        meAs = "gstr1cdnr"
        btnExpotOnly.Text = "CDNR Only"
        FillGstNotes(False, True, "cdnr", "C D N R  Total")
    End Sub

    ''' <summary>
    ''' Lists GSTR-1 credit/debit notes issued to unregistered parties (cdnur).
    ''' </summary>
    Sub Fill_Ledger_NewFormat_GSTR1_cdnur()
        ' Unregistered notes reuse the cdnr grid layout.
        Align_DGV_NewFormat_GSTR1_cdnr()
        lblTitle.Text = "GSTR-1   (C D N U R)"
        meAs = "gstr1cdnur"
        btnExpotOnly.Text = "CDNUR Only"
        FillGstNotes(False, False, "cdnur", "C D N U R  Total")
    End Sub

    ''' <summary>
    ''' Lists GSTR-2 credit/debit notes of registered suppliers (cdnr).
    ''' </summary>
    Sub Fill_Ledger_NewFormat_GSTR2_cdnr()
        Align_DGV_NewFormat_GSTR2_cdnr()
        meAs = "gstr2cdnr"
        btnExpotOnly.Text = "CDNR Only"
        FillGstNotes(True, True, "cdnr", "C D N R  Total")
    End Sub

    ''' <summary>
    ''' Lists GSTR-2 credit/debit notes of unregistered suppliers (cdnur).
    ''' </summary>
    Sub Fill_Ledger_NewFormat_GSTR2_cdnur()
        Align_DGV_NewFormat_GSTR2_cdnr()
        lblTitle.Text = "GST-R2   (C D N U R)"
        meAs = "gstr2cdnur"
        btnExpotOnly.Text = "CDNUR Only"
        FillGstNotes(True, False, "cdnur", "C D N U R  Total")
    End Sub

    ''' <summary>
    ''' Fills DGVN with one row per note and tax rate, first from note vouchers, then from
    ''' account entries. For sales (GSTR-1) these are types R, W, DS, CS and books DS, CS, with
    ''' type/book DS a debit note "D"; for purchases (GSTR-2) purchase returns (type B, a debit
    ''' note) and books DP, CP, with book DP a debit note. registered picks parties with a GSTIN
    ''' (cdnr) or without one (cdnur). On note lines flag "5" adds and any other flag subtracts;
    ''' account debit notes add and credit notes subtract. Row 0 holds the count and totals.
    ''' </summary>
    Private Sub FillGstNotes(ByVal purchase As Boolean, ByVal registered As Boolean, ByVal rowType As String, ByVal title As String)
        ' These codes are worked out once, so both loops compare against a single value instead of
        ' testing purchase on every row.
        Dim debitType As String = If(purchase, "B", "DS")
        Dim debitBook As String = If(purchase, "DP", "DS")
        pleasewaitform.lblMsg1.Text = "Generating Summary"
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.Refresh()

        ' The form stays disabled while the grid fills and is re-enabled at the end, after the
        ' totals are written.
        Me.Enabled = False
        DGVN.Rows.Clear()

        Dim connection As New OleDbConnection
        connection.ConnectionString = connectionString
        connection.Open()

        Dim cmd As New OleDbCommand
        cmd.Connection = connection
        ' The two query texts differ only in how the mdis type column is bracketed, chosen by
        ' DataFrom; the joins, filters and grouping are the same.
        If DataFrom = "server" Then
            ' Grouping by voucher, rates, flag and tax gives one row per voucher, rate and flag,
            ' with amount, beda and ssex summed; cancelled or deleted lines, cancelled vouchers
            ' and vouchers with account other than 'Y' are left out.
            cmd.CommandText = "select sum(d.ammmount) as taxable,d.igstp,d.cgstp,d.sgstp,sum(d.beda) as cess,sum(d.ssex) as adcess,m.[type],m.vcn,m.date,m.voucher,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque,m.salinvno,m.salinvdt,m.crnorem,m.unid,d.flag,D.tax,l.lname,l.paradd,l.gstno from dis as d,mdis as m,ledgername as l where l.id=m.codep AND d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' and d.voucher=m.voucher and d.vcn=m.vcn and m.date>=? and m.date<=? AND " & If(purchase, "m.[type]='B'", "(m.[type]='R' or m.[type]='W' or m.[type]='DS' or m.[type]='CS')") & " and m.account='Y' and m.canc<>'Y' group by m.[type],M.vcn,m.date,m.voucher,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque,m.salinvno,m.salinvdt,m.crnorem,m.unid,d.igstp,d.cgstp,d.sgstp,d.flag,d.tax,l.lname,l.paradd,l.gstno order by m.[type],m.date,m.vcn"
        Else
            cmd.CommandText = "select sum(d.ammmount) as taxable,d.igstp,d.cgstp,d.sgstp,sum(d.beda) as cess,sum(d.ssex) as adcess,m.type,m.vcn,m.date,m.voucher,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque,m.salinvno,m.salinvdt,m.crnorem,m.unid,d.flag,D.tax,l.lname,l.paradd,l.gstno from dis as d,mdis as m,ledgername as l where l.id=m.codep AND d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' and d.voucher=m.voucher and d.vcn=m.vcn and m.date>=? and m.date<=? AND " & If(purchase, "[m.type]='B'", "([m.type]='R' or [m.type]='W' or [m.type]='DS' or [m.type]='CS')") & " and m.account='Y' and m.canc<>'Y' group by m.type,M.vcn,m.date,m.voucher,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque,m.salinvno,m.salinvdt,m.crnorem,m.unid,d.igstp,d.cgstp,d.sgstp,d.flag,d.tax,l.lname,l.paradd,l.gstno order by m.type,m.date,m.vcn"
        End If
        ' OleDb binds ? markers by position, not by name, so the from date must be added before
        ' the to date.
        cmd.Parameters.AddWithValue("@df", myDateFrom)
        cmd.Parameters.AddWithValue("@dt", myDateTo)
        Dim dtSales As New DataTable
        Dim da As New OleDbDataAdapter(cmd)
        da.Fill(dtSales)

        cmd = New OleDbCommand
        cmd.Connection = connection
        ' Each gstdetail line joins the voucher's first entry (e_no=1) to find the party; the left
        ' joins keep lines without one, leaving lname and gstno null. Lines with both igsta and
        ' sgsta zero are dropped.
        cmd.CommandText = "select v.unid,sum(d.taxable) as taxable,d.pamount,d.igstp,d.cgstp,d.sgstp,d.[etype],d.[mybook],D.gsttype as tax,D.VCN,d.voucher,d.pdate,d.invno,d.invdate,l.lname,l.paradd,l.gstno from (gstdetail as d left join vouchers as v on (v.voucher=d.voucher and v.e_no=1)) left join ledgername as l on (l.id=v.pcode ) where d.pdate>=? and d.pdate<=? and " & If(purchase, "(d.mybook='DP' or d.mybook='CP')", "(d.mybook='DS' or d.mybook='CS')") & " and (d.igsta<>0 or d.sgsta<>0) group by d.vcn,d.pdate,l.lname,l.paradd,l.gstno,d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook,d.gsttype,d.pamount,d.invno,d.invdate,d.voucher,v.unid order by d.pdate,d.vcn"
        cmd.Parameters.AddWithValue("@df", myDateFrom)
        cmd.Parameters.AddWithValue("@dt", myDateTo)
        Dim dtAcc As New DataTable
        da = New OleDbDataAdapter(cmd)
        da.Fill(dtAcc)
        ' Both result sets are in memory now, so everything below works only on the DataTables.
        connection.Close()

        ' In DataTable.Select a null gstno fails gstno<>'', so cdnr keeps only non-empty GSTINs,
        ' and cdnur needs the explicit is null test to catch parties with no ledger match.
        Dim partyFilter As String = If(registered, "(gstno<>'')", "(gstno='' or gstno is null)")

        ' Row 0 is added first so the loops append below it; its count and totals are filled in
        ' after both loops.
        DGVN.Rows.Add()
        With DGVN.Rows(0)
            .Cells("typ").Value = "head"
            .Cells("ORDNO").Value = "head"
            .Cells("NAME").Value = title
            .Cells("NAME").Style.ForeColor = Color.Red
        End With

        ' lastvoucher and gsttaxrate hold the previous line so that lines of the same voucher at
        ' the same rate fold into one row; slno counts distinct vouchers.
        Dim lastvoucher As Double = 0, gsttaxrate As Double = 0
        Dim slno As Integer = 0
        Dim totalamount As Double = 0, totaltaxable As Double = 0

        ' Only lines whose tax value starts with T are listed, in vcn order.
        For Each r As DataRow In dtSales.Select(partyFilter & " and substring(tax,1,1)='T'", "vcn")
            ' A new row starts on the first line, on a voucher change, or on a change of the
            ' igstp+sgstp key; e.g. two lines of one voucher, both at key 9, share a row.
            If lastvoucher <> r("voucher") Or Not gsttaxrate = Val(r("igstp") + r("sgstp")) Or slno = 0 Then
                DGVN.Rows.Add()
            End If
            ' The flag is compared as text, so a null flag reads as empty and counts as
            ' subtracting.
            Dim adds As Boolean = (r("flag") & String.Empty = "5")
            ' Appending String.Empty turns null payment columns into "", which Val reads as 0.
            Dim noteValue As Double = Val(r("cash") & String.Empty) + Val(r("final") & String.Empty) + Val(r("amtCard1") & String.Empty) + Val(r("amtCard2") & String.Empty) + Val(r("amtCheque") & String.Empty)
            ' The note value and count are taken only on a voucher's first line, so a voucher
            ' split over two rates adds its amount once and counts as one note.
            If lastvoucher <> r("voucher") Then
                totalamount += If(adds, noteValue, -noteValue)
                slno += 1
            End If
            Dim sign As Integer = If(adds, 1, -1)
            With DGVN.Rows(DGVN.Rows.Count - 1)
                .Cells("ORDNO").Value = ""
                .Cells("NAME").Value = r("lname") & String.Empty
                .Cells("gstin").Value = r("gstno") & String.Empty
                .Cells("mth").Value = myDateFrom
                .Cells("yr").Value = myDateTo
                .Cells("invno").Value = r("salinvno") & String.Empty
                ' A missing or invalid original invoice date leaves the cell blank.
                .Cells("invdate").Value = If(IsDate(r("salinvdt")), Format(r("salinvdt"), "dd-MMM-yyyy"), "")
                .Cells("cdno").Value = r("vcn") & String.Empty
                .Cells("cddate").Value = Format(r("date"), "dd-MMM-yyyy")
                .Cells("doctype").Value = If(r("type") & String.Empty = debitType, "D", "C")
                .Cells("reason").Value = r("crnorem") & String.Empty
                .Cells("states").Value = r("paradd") & String.Empty
                .Cells("cdamount").Value = Format(noteValue, "0.00")
                ' The rate shows IGST when it is positive, otherwise CGST plus SGST.
                .Cells("rate").Value = IIf(r("igstp") > 0, Format(Val(r("igstp")), "0.00"), Format(Val(r("cgstp") + r("sgstp")), "0.00"))
                ' The cell keeps a running sum for merged lines: commas are stripped before Val,
                ' so a first line of 1000 with flag 5 gives 1000.00, and a merged 200 with another
                ' flag leaves 800.00.
                .Cells("taxable").Value = Format(Val(Replace(.Cells("taxable").Value & String.Empty, ",", "")) + sign * Val(r("taxable")), "0.00")
                .Cells("cess").Value = Format(Val(Replace(.Cells("cess").Value & String.Empty, ",", "")) + sign * Val(r("cess") + r("adcess")), "0.00")
                .Cells("voucher").Value = r("voucher")
                .Cells("vchType").Value = r("type")
                .Cells("unid").Value = r("unid") & String.Empty
                .Cells("typ").Value = rowType
                ' Only odd-numbered notes turn purple, so consecutive notes alternate colour while
                ' rows of one note share it.
                If slno Mod 2 <> 0 Then .DefaultCellStyle.ForeColor = Color.Purple
            End With
            totaltaxable += sign * Val(r("taxable"))
            gsttaxrate = Val(r("igstp") + r("sgstp"))
            lastvoucher = r("voucher")
        Next

        ' lastvoucher, gsttaxrate, slno and the totals carry on from the note loop, so the count
        ' and colour alternation run across both sources.
        For Each r As DataRow In dtAcc.Select(partyFilter, "pdate,vcn")
            If lastvoucher <> r("voucher") Or Not gsttaxrate = Val(r("igstp") + r("sgstp")) Or slno = 0 Then
                DGVN.Rows.Add()
            End If
            ' Any book other than debitBook is treated as a credit note and subtracts.
            Dim debit As Boolean = (r("mybook") & String.Empty = debitBook)
            If lastvoucher <> r("voucher") Then
                ' pamount counts once per voucher, signed by the book, e.g. a 500 credit note
                ' lowers the total by 500.
                totalamount += If(debit, 1, -1) * Val(r("pamount") & String.Empty)
                slno += 1
            End If
            Dim sign As Integer = If(debit, 1, -1)
            With DGVN.Rows(DGVN.Rows.Count - 1)
                .Cells("ORDNO").Value = ""
                .Cells("NAME").Value = r("lname") & String.Empty
                .Cells("gstin").Value = r("gstno") & String.Empty
                .Cells("mth").Value = myDateFrom
                .Cells("yr").Value = myDateTo
                .Cells("invno").Value = r("invno") & String.Empty
                .Cells("invdate").Value = If(IsDate(r("invdate")), Format(r("invdate"), "dd-MMM-yyyy"), "")
                .Cells("cdno").Value = r("vcn") & String.Empty
                .Cells("cddate").Value = Format(r("pdate"), "dd-MMM-yyyy")
                .Cells("doctype").Value = If(debit, "D", "C")
                .Cells("reason").Value = ""
                .Cells("states").Value = r("paradd") & String.Empty
                .Cells("cdamount").Value = Format(Val(r("pamount") & String.Empty), "0.00")
                .Cells("rate").Value = IIf(r("igstp") > 0, Format(Val(r("igstp")), "0.00"), Format(Val(r("cgstp") + r("sgstp")), "0.00"))
                .Cells("taxable").Value = Format(Val(Replace(.Cells("taxable").Value & String.Empty, ",", "")) + sign * Val(r("taxable")), "0.00")
                ' Account entries carry no cess.
                .Cells("cess").Value = "0.00"
                .Cells("voucher").Value = r("voucher")
                .Cells("vchType").Value = r("mybook")
                .Cells("unid").Value = r("unid") & String.Empty
                .Cells("typ").Value = rowType
                If slno Mod 2 <> 0 Then .DefaultCellStyle.ForeColor = Color.Purple
            End With
            totaltaxable += sign * Val(r("taxable"))
            gsttaxrate = Val(r("igstp") + r("sgstp"))
            lastvoucher = r("voucher")
        Next

        With DGVN.Rows(0)
            ' The count is the number of distinct vouchers; the amount and taxable totals are net
            ' of credit notes.
            .Cells("cdno").Value = "Count " & slno
            .Cells("cdamount").Value = Format(totalamount, currencyFormat)
            .Cells("taxable").Value = Format(totaltaxable, currencyFormat)
        End With
        ' Freezing keeps the totals row at the top while the list scrolls.
        DGVN.Rows(0).Frozen = True
        Me.Enabled = True
        pleasewaitform.Close() : WaitShadow.Close()
        DGVN.Focus()
    End Sub
End Class
