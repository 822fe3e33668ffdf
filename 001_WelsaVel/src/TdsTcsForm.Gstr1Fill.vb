' Builds a GST-R1 summary in the DGV grid for the period from myDateFrom to myDateTo. Sales come
' from dis, mdis and ledgername, and accounting entries come from gstdetail and vouchers, all read
' over one OleDb connection. Each section nets its slice of rows into one shared set of local
' accumulators, writes a grid row, and clears the accumulators before the next section, so the
' steps must run in this order. The sections are B2B, B2C large, B2C small, registered and
' unregistered credit/debit notes, exempted, a total of those six, an HSN summary and a
' document-number summary. Every query result is kept in a form-level table, so the data is still
' there after the method returns.
Partial Public Class TdsTcsForm
    Inherits Form

    ''' <summary>
    ''' Rows are only appended here and the grid is never cleared. The total row later sums every
    ''' row already in DGV, so any row present before the call is included in that total.
    ''' </summary>
    Sub GstR1_fill()
        LblTitle.Text = "GST-R1"
        ' Only the month numbers are compared. For example, April 1 to June 30 shows "April-June",
        ' while two dates in the same month show just that month's name.
        If Month(myDateFrom) <> Month(myDateTo) Then
            LblPeriod.Text = MonthName(Month(myDateFrom)) + "-" + MonthName(Month(myDateTo))
        Else
            LblPeriod.Text = MonthName(Month(myDateFrom))
        End If

        ' The panel width is the four label widths plus 30 of padding, and the panel is then
        ' right-aligned with a 5-pixel gap. For example, labels of 100, 60, 80 and 200 give a
        ' width of 470, placed at Left = Me.Width - 475.
        TableLayoutPanel1.Width = LblGstin.Width + LblYear.Width + LblPeriod.Width + LblCompname.Width + 30
        TableLayoutPanel1.Left = Me.Width - TableLayoutPanel1.Width - 5

        ' This single connection serves all seven queries below, and each new command is attached
        ' to it.
        Dim vconnection As New OleDb.OleDbConnection
        vconnection.ConnectionString = connectionString
        vconnection.Open()

        Dim vcommand As New OleDb.OleDbCommand
        ' DataFrom chooses between two texts of the sales query that differ only in how the type
        ' column is bracketed.
        If DataFrom = "server" Then

            ' Detail lines are summed per voucher, tax rate, flag, flg and tax code, so a voucher
            ' with lines at two rates yields two rows. CANCEL and DELETE lines, vouchers with canc
            ' 'Y' and vouchers not marked account 'Y' are excluded, and only types S, R and W are
            ' read.
            vcommand.CommandText = "select 'NO' AS prt,m.unid,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,d.igstp,d.cgstp,d.sgstp,sum(d.beda) as cess,sum(d.ssex) as adcess,m.[type],m.vcn,m.date,m.voucher,m.salun,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque,m.salinvno,m.salinvdt,m.crnorem,d.flag,d.flg,D.tax,l.lname,l.paradd,l.gstno,l.gsttype from dis as d,mdis as m,ledgername as l where l.id=d.codep and d.voucher=m.voucher AND d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' and m.date>=? and m.date<=? AND (m.[type]='S' or m.[type]='R' or m.[type]='W') and m.account='Y' and m.canc<>'Y' group by m.[type],M.vcn,m.date,m.voucher,m.salun,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque,m.salinvno,m.salinvdt,m.crnorem,d.igstp,d.cgstp,d.sgstp,d.flag,d.flg,d.tax,l.lname,l.paradd,l.gstno,l.gsttype,m.unid order by m.[type],m.date,m.vcn"
        Else
            vcommand.CommandText = "select 'NO' AS prt,m.unid,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,d.igstp,d.cgstp,d.sgstp,sum(d.beda) as cess,sum(d.ssex) as adcess,m.type,m.vcn,m.date,m.voucher,m.salun,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque,m.salinvno,m.salinvdt,m.crnorem,d.flag,d.flg,D.tax,l.lname,l.paradd,l.gstno,l.gsttype from dis as d,mdis as m,ledgername as l where l.id=d.codep and d.voucher=m.voucher AND d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' and m.date>=? and m.date<=? AND ([m.type]='S' or [m.type]='R' or [m.type]='W') and m.account='Y' and m.canc<>'Y' group by m.type,M.vcn,m.date,m.voucher,m.salun,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque,m.salinvno,m.salinvdt,m.crnorem,d.igstp,d.cgstp,d.sgstp,d.flag,d.flg,d.tax,l.lname,l.paradd,l.gstno,l.gsttype,m.unid order by m.type,m.date,m.vcn"
        End If
        vcommand.Connection = vconnection
        ' OleDb binds parameters by position and ignores their names, so the from-date must be
        ' added before the to-date to match the two ? markers in the date test.
        vcommand.Parameters.AddWithValue("@df", myDateFrom)
        vcommand.Parameters.AddWithValue("@dt", myDateTo)
        Dim tVA As New OleDb.OleDbDataAdapter(vcommand)
        dtB2B = New DataTable
        tVA.Fill(dtB2B)

        ' lvou holds the previous row's voucher so documents can be counted, and lnos is that
        ' count. The amount totals are netted across all sub-loops of one section and reset before
        ' the next section starts.
        Dim lvou As Double = 0, lcount As Integer = 0
        Dim lnos As Double = 0, ldocvalue As Double = 0, lcgstamo As Double = 0, lsgstamo As Double = 0, ligstamo As Double = 0, lcess As Double = 0

        ' The B2B sales slice is type S with a non-empty GSTIN and a tax code starting with T
        ' (SUBSTRING in DataTable expressions is 1-based). A null gstno fails the <> '' test, so
        ' such rows are left out. Sorting by vcn keeps the rows of one voucher next to each other.
        Dim ROWS() As DataRow = dtB2B.Select("type='S' AND gstno<>'' AND substring(tax,1,1)='T'", "vcn")
        For Each ro In ROWS
            ' A document is counted each time the voucher differs from the previous row. For
            ' example, vouchers 10, 10, 11 give lnos = 2.
            If lvou <> ro!voucher Then
                lnos = lnos + 1
                lcount = lcount + 1
            End If
            ' Rows with flag "9" add to the totals and rows with any other flag subtract. For
            ' example, taxable 1000 under flag "9" and 200 under another flag net to 800. The cess
            ' total combines the cess and adcess columns.
            If ro!flag = "9" Then
                ldocvalue = ldocvalue + Val(ro!taxable)
                ligstamo = ligstamo + Val(ro!igstamo)
                lcgstamo = lcgstamo + Val(ro!cgstamo)
                lsgstamo = lsgstamo + Val(ro!sgstamo)
                lcess = lcess + Val(ro!cess) + Val(ro!adcess)
            Else
                ldocvalue = ldocvalue - Val(ro!taxable)
                ligstamo = ligstamo - Val(ro!igstamo)
                lcgstamo = lcgstamo - Val(ro!cgstamo)
                lsgstamo = lsgstamo - Val(ro!sgstamo)
                lcess = lcess - (Val(ro!cess) + Val(ro!adcess))
            End If
            lvou = ro!voucher
        Next

        vcommand = New OleDb.OleDbCommand
        If DataFrom = "server" Then

            ' Accounting entries in book O that carry some IGST or SGST are summed per voucher,
            ' rate, etype and invoice. gsttype is aliased as tax so the same T-prefix filter
            ' applies. The party is taken from the voucher's first entry (e_no=1) through left
            ' joins, so a missing party leaves gstno null.
            vcommand.CommandText = "select 'NO' AS prt,v.unid,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,d.pamount,d.igstp,d.cgstp,d.sgstp,d.[etype],d.[mybook],D.gsttype as tax,D.VCN,d.voucher,d.pdate,d.invno,d.invdate,l.lname,l.paradd,l.gstno,l.gsttype from (gstdetail as d left join vouchers as v on (v.voucher=d.voucher and v.e_no=1)) left join ledgername as l on (l.id=v.pcode ) where d.pdate>=? and d.pdate<=? and (d.mybook='O') and (d.igsta<>0 or d.sgsta<>0) group by d.vcn,d.pdate,l.lname,l.paradd,l.gstno,l.gsttype,d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook,d.gsttype,d.pamount,d.invno,d.invdate,d.voucher,v.unid order by d.pdate,d.vcn"
        Else
            vcommand.CommandText = "select 'NO' AS prt,v.unid,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,d.pamount,d.igstp,d.cgstp,d.sgstp,d.[etype],d.[mybook],D.gsttype as tax,D.VCN,d.voucher,d.pdate,d.invno,d.invdate,l.lname,l.paradd,l.gstno,l.gsttype from (gstdetail as d left join vouchers as v on (v.voucher=d.voucher and v.e_no=1)) left join ledgername as l on (l.id=v.pcode ) where d.pdate>=? and d.pdate<=? and (d.mybook='O') and (d.igsta<>0 or d.sgsta<>0) group by d.vcn,d.pdate,l.lname,l.paradd,l.gstno,l.gsttype,d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook,d.gsttype,d.pamount,d.invno,d.invdate,d.voucher,v.unid order by d.pdate,d.vcn"
        End If
        vcommand.Connection = vconnection
        vcommand.Parameters.AddWithValue("@df", myDateFrom)
        vcommand.Parameters.AddWithValue("@dt", myDateTo)
        tVA = New OleDb.OleDbDataAdapter(vcommand)
        dtB2BAcc = New DataTable
        tVA.Fill(dtB2BAcc)

        ' These are the registered accounting rows with a T tax code. No sort order is given, so
        ' rows keep the query order of pdate then vcn.
        ROWS = dtB2BAcc.Select("(gstno<>'') and substring(tax,1,1)='T'", "")
        For Each ro In ROWS
            If lvou <> ro!voucher Then
                lnos = lnos + 1
                lcount = lcount + 1
            End If
            ' The query returns only mybook 'O', so every row here takes the add branch. Cess is
            ' unchanged because these entries carry no cess column.
            If ro!mybook = "O" Then
                ldocvalue = ldocvalue + Val(ro!taxable)
                ligstamo = ligstamo + Val(ro!igstamo)
                lcgstamo = lcgstamo + Val(ro!cgstamo)
                lsgstamo = lsgstamo + Val(ro!sgstamo)
                lcess = lcess + 0
            Else
                ldocvalue = ldocvalue - Val(ro!taxable)
                ligstamo = ligstamo - Val(ro!igstamo)
                lcgstamo = lcgstamo - Val(ro!cgstamo)
                lsgstamo = lsgstamo - Val(ro!sgstamo)
                lcess = lcess - 0
            End If
            lvou = ro!voucher
        Next

        ' Section 1 row. When no document was counted, every amount cell is blank. Otherwise the
        ' taxable value is always shown, and each tax column is shown only when it is non-zero.
        DGV.Rows.Add()
        With DGV.Rows(DGV.Rows.Count - 1)
            .Cells("sno").Value = "1"
            .Cells("descp").Value = "B2B Invoices - 4A, 4B, 4C, 6B, 6C"


            If lnos > 0 Then
                .Cells("nos").Value = lnos
                .Cells("taxable").Value = Format(ldocvalue, currencyFormat)
                If ligstamo <> 0 Then .Cells("igst").Value = Format(ligstamo, currencyFormat) Else .Cells("igst").Value = ""
                If lcgstamo <> 0 Then .Cells("cgst").Value = Format(lcgstamo, currencyFormat) Else .Cells("cgst").Value = ""
                If lsgstamo <> 0 Then .Cells("sgst").Value = Format(lsgstamo, currencyFormat) Else .Cells("sgst").Value = ""
                If lcess <> 0 Then .Cells("cess").Value = Format(lcess, currencyFormat) Else .Cells("cess").Value = ""
            Else
                .Cells("nos").Value = ""
                .Cells("taxable").Value = ""
                .Cells("igst").Value = ""
                .Cells("cgst").Value = ""
                .Cells("sgst").Value = ""
                .Cells("cess").Value = ""
            End If
        End With

        ' All accumulators are reset so section 2 starts from zero.
        lvou = 0 : lcount = 0 : lnos = 0 : ldocvalue = 0 : lcgstamo = 0 : lsgstamo = 0 : ligstamo = 0 : lcess = 0


        ' B2C large covers sales with no GSTIN, salun CENTRAL and a payment total
        ' (cash+final+amtcard1+amtcard2+amtCheque) above 250000. For example, 200000 cash plus
        ' 60000 by card gives 260000, which qualifies.
        ROWS = dtB2B.Select("type='S' and salun='CENTRAL' AND (gstno='' or gstno is null) and (cash+final+amtcard1+amtcard2+amtCheque)>250000 and substring(tax,1,1)='T'", "vcn")
        For Each ro In ROWS
            If lvou <> ro!voucher Then
                lnos = lnos + 1
                lcount = lcount + 1
            End If
            If ro!flag = "9" Then
                ldocvalue = ldocvalue + Val(ro!taxable)
                ligstamo = ligstamo + Val(ro!igstamo)
                lcgstamo = lcgstamo + Val(ro!cgstamo)
                lsgstamo = lsgstamo + Val(ro!sgstamo)
                lcess = lcess + Val(ro!cess) + Val(ro!adcess)
            Else
                ldocvalue = ldocvalue - Val(ro!taxable)
                ligstamo = ligstamo - Val(ro!igstamo)
                lcgstamo = lcgstamo - Val(ro!cgstamo)
                lsgstamo = lsgstamo - Val(ro!sgstamo)
                lcess = lcess - (Val(ro!cess) + Val(ro!adcess))
            End If
            lvou = ro!voucher
        Next

        ' This is the accounting counterpart of B2C large: etype CENTRAL, no GSTIN, and taxable
        ' plus the three tax amounts above 250000.
        ROWS = dtB2BAcc.Select("etype='CENTRAL' AND (gstno='' or gstno is null) and (taxable+igstamo+cgstamo+sgstamo)>250000 and substring(tax,1,1)='T'", "")
        For Each ro In ROWS
            If lvou <> ro!voucher Then
                lnos = lnos + 1
                lcount = lcount + 1
            End If
            If ro!mybook = "O" Then
                ldocvalue = ldocvalue + Val(ro!taxable)
                ligstamo = ligstamo + Val(ro!igstamo)
                lcgstamo = lcgstamo + Val(ro!cgstamo)
                lsgstamo = lsgstamo + Val(ro!sgstamo)
                lcess = lcess + 0
            Else
                ldocvalue = ldocvalue - Val(ro!taxable)
                ligstamo = ligstamo - Val(ro!igstamo)
                lcgstamo = lcgstamo - Val(ro!cgstamo)
                lsgstamo = lsgstamo - Val(ro!sgstamo)
                lcess = lcess - 0
            End If
            lvou = ro!voucher
        Next
        DGV.Rows.Add()
        With DGV.Rows(DGV.Rows.Count - 1)
            .Cells("sno").Value = "2"
            .Cells("descp").Value = "B2C(Large) Invoices - 5A, 5B"


            ' nos is written before the test and again inside it. When lnos is zero, the else
            ' branch blanks it.
            .Cells("nos").Value = lnos
            If lnos > 0 Then
                .Cells("nos").Value = lnos
                .Cells("taxable").Value = Format(ldocvalue, currencyFormat)
                If ligstamo <> 0 Then .Cells("igst").Value = Format(ligstamo, currencyFormat) Else .Cells("igst").Value = ""
                If lcgstamo <> 0 Then .Cells("cgst").Value = Format(lcgstamo, currencyFormat) Else .Cells("cgst").Value = ""
                If lsgstamo <> 0 Then .Cells("sgst").Value = Format(lsgstamo, currencyFormat) Else .Cells("sgst").Value = ""
                If lcess <> 0 Then .Cells("cess").Value = Format(lcess, currencyFormat) Else .Cells("cess").Value = ""
            Else
                .Cells("nos").Value = ""
                .Cells("taxable").Value = ""
                .Cells("igst").Value = ""
                .Cells("cgst").Value = ""
                .Cells("sgst").Value = ""
                .Cells("cess").Value = ""
            End If
        End With
        lvou = 0
        Dim lv As String = String.Empty : lcount = 0 : lnos = 0 : ldocvalue = 0 : lcgstamo = 0 : lsgstamo = 0 : ligstamo = 0 : lcess = 0

        ' B2C small covers unregistered T sales with a payment total up to 250000, or above it
        ' when salun is LOCAL. For example, a CENTRAL sale of 300000 goes to section 2, while a
        ' LOCAL sale of 300000, or any sale of 200000, is counted here. Rows are ordered by
        ' paradd.
        ROWS = dtB2B.Select("type='S' AND (gstno='' or gstno is null) and ((cash+final+amtcard1+amtcard2+amtCheque)<=250000  or ((cash+final+amtcard1+amtcard2+amtCheque)>250000 and salun='LOCAL')) and substring(tax,1,1)='T'", "paradd")
        For Each ro In ROWS
            If lvou <> ro!voucher Then
                lnos = lnos + 1
                lcount = lcount + 1
            End If

            If ro!flag = "9" Then
                ldocvalue = ldocvalue + Val(ro!taxable)
                ligstamo = ligstamo + Val(ro!igstamo)
                lcgstamo = lcgstamo + Val(ro!cgstamo)
                lsgstamo = lsgstamo + Val(ro!sgstamo)
                lcess = lcess + (Val(ro!cess) + Val(ro!adcess))
            Else
                ldocvalue = ldocvalue - Val(ro!taxable)
                ligstamo = ligstamo - Val(ro!igstamo)
                lcgstamo = lcgstamo - Val(ro!cgstamo)
                lsgstamo = lsgstamo - Val(ro!sgstamo)
                lcess = lcess - (Val(ro!cess) + Val(ro!adcess))
            End If
            lvou = ro!voucher
        Next

        ' The accounting side uses pamount for the threshold, with >= on the LOCAL branch.
        ROWS = dtB2BAcc.Select("(gstno='' or gstno is null) and ((pamount)<=250000 OR ((pamount)>=250000 and etype='LOCAL')) and substring(tax,1,1)='T'", "paradd")
        For Each ro In ROWS
            If lvou <> ro!voucher Then
                lnos = lnos + 1
                lcount = lcount + 1
            End If
            If ro!mybook = "O" Then
                ldocvalue = ldocvalue + Val(ro!taxable)
                ligstamo = ligstamo + Val(ro!igstamo)
                lcgstamo = lcgstamo + Val(ro!cgstamo)
                lsgstamo = lsgstamo + Val(ro!sgstamo)
                lcess = lcess + 0
            Else
                ldocvalue = ldocvalue - Val(ro!taxable)
                ligstamo = ligstamo - Val(ro!igstamo)
                lcgstamo = lcgstamo - Val(ro!cgstamo)
                lsgstamo = lsgstamo - Val(ro!sgstamo)
                lcess = lcess - 0
            End If
            lvou = ro!voucher
        Next

        DGV.Rows.Add()
        With DGV.Rows(DGV.Rows.Count - 1)
            .Cells("sno").Value = "3"
            .Cells("descp").Value = "B2C(Small) Details - 7"

            ' The same display rule as section 1 applies: the row is blank when no document was
            ' counted.
            .Cells("nos").Value = lnos
            If lnos > 0 Then
                .Cells("nos").Value = lnos
                .Cells("taxable").Value = Format(ldocvalue, currencyFormat)
                If ligstamo <> 0 Then .Cells("igst").Value = Format(ligstamo, currencyFormat) Else .Cells("igst").Value = ""
                If lcgstamo <> 0 Then .Cells("cgst").Value = Format(lcgstamo, currencyFormat) Else .Cells("cgst").Value = ""
                If lsgstamo <> 0 Then .Cells("sgst").Value = Format(lsgstamo, currencyFormat) Else .Cells("sgst").Value = ""
                If lcess <> 0 Then .Cells("cess").Value = Format(lcess, currencyFormat) Else .Cells("cess").Value = ""
            Else
                .Cells("nos").Value = ""
                .Cells("taxable").Value = ""
                .Cells("igst").Value = ""
                .Cells("cgst").Value = ""
                .Cells("sgst").Value = ""
                .Cells("cess").Value = ""
            End If
        End With

        ' Section 4 starts from zero, including the previous-voucher marker.
        lvou = 0
        lcount = 0
        lnos = 0
        ldocvalue = 0
        lcgstamo = 0
        lsgstamo = 0
        ligstamo = 0
        lcess = 0

        ' The first part of section 4 covers return-type sales (R or W) to parties with a GSTIN,
        ' netted by flag as in the other sales slices.
        ROWS = dtB2B.Select("(type='R' OR type='W') AND (gstno<>'') and substring(tax,1,1)='T'", "vcn")
        For Each ro In ROWS
            If lvou <> ro!voucher Then
                lnos = lnos + 1
                lcount = lcount + 1
            End If
            If ro!flag = "9" Then
                ldocvalue = ldocvalue + Val(ro!taxable)
                ligstamo = ligstamo + Val(ro!igstamo)
                lcgstamo = lcgstamo + Val(ro!cgstamo)
                lsgstamo = lsgstamo + Val(ro!sgstamo)
                lcess = lcess + (Val(ro!cess) + Val(ro!adcess))
            Else
                ldocvalue = ldocvalue - Val(ro!taxable)
                ligstamo = ligstamo - Val(ro!igstamo)
                lcgstamo = lcgstamo - Val(ro!cgstamo)
                lsgstamo = lsgstamo - Val(ro!sgstamo)
                lcess = lcess - (Val(ro!cess) + Val(ro!adcess))
            End If
            lvou = ro!voucher
        Next


        ' Credit and debit notes from accounting are entries in book DS or CS with some IGST or
        ' SGST. dtCDNRs is filled once here and split below by GSTIN presence, feeding both
        ' section 4 and section 5.
        vcommand = New OleDb.OleDbCommand
        If DataFrom = "server" Then

            vcommand.CommandText = "select 'NO' AS prt,v.unid,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,d.pamount,d.igstp,d.cgstp,d.sgstp,d.[etype],d.[mybook],D.gsttype,D.VCN,d.voucher,d.pdate,d.invno,d.invdate,l.lname,l.paradd,l.gstno,l.gsttype from (gstdetail as d left join vouchers as v on (v.voucher=d.voucher and v.e_no=1)) left join ledgername as l on (l.id=v.pcode ) where d.pdate>=? and d.pdate<=? and (d.mybook='DS' or d.mybook='CS') and (d.igsta<>0 or d.sgsta<>0) group by d.vcn,d.pdate,l.lname,l.paradd,l.gstno,l.gsttype,d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook,d.gsttype,d.pamount,d.invno,d.invdate,d.voucher,v.unid order by d.pdate,d.vcn"
        Else
            vcommand.CommandText = "select 'NO' AS prt,v.unid,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,d.pamount,d.igstp,d.cgstp,d.sgstp,d.[etype],d.[mybook],D.gsttype,D.VCN,d.voucher,d.pdate,d.invno,d.invdate,l.lname,l.paradd,l.gstno,l.gsttype from (gstdetail as d left join vouchers as v on (v.voucher=d.voucher and v.e_no=1)) left join ledgername as l on (l.id=v.pcode ) where d.pdate>=? and d.pdate<=? and (d.mybook='DS' or d.mybook='CS') and (d.igsta<>0 or d.sgsta<>0) group by d.vcn,d.pdate,l.lname,l.paradd,l.gstno,l.gsttype,d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook,d.gsttype,d.pamount,d.invno,d.invdate,d.voucher,v.unid order by d.pdate,d.vcn"
        End If
        vcommand.Connection = vconnection
        vcommand.Parameters.AddWithValue("@df", myDateFrom)
        vcommand.Parameters.AddWithValue("@dt", myDateTo)
        tVA = New OleDb.OleDbDataAdapter(vcommand)
        dtCDNRs = New DataTable
        tVA.Fill(dtCDNRs)

        ' Unlike the sales slices, no tax-code filter is applied here.
        ROWS = dtCDNRs.Select("(gstno<>'')", "")
        For Each ro In ROWS
            If lvou <> ro!voucher Then
                lnos = lnos + 1
                lcount = lcount + 1
            End If
            ' DS rows add and every other row (only CS can reach this point, given the query)
            ' subtracts. For example, DS 5000 and CS 1500 net to 3500.
            If ro!mybook = "DS" Then
                ldocvalue = ldocvalue + Val(ro!taxable)
                ligstamo = ligstamo + Val(ro!igstamo)
                lcgstamo = lcgstamo + Val(ro!cgstamo)
                lsgstamo = lsgstamo + Val(ro!sgstamo)
                lcess = lcess + 0
            Else
                ldocvalue = ldocvalue - Val(ro!taxable)
                ligstamo = ligstamo - Val(ro!igstamo)
                lcgstamo = lcgstamo - Val(ro!cgstamo)
                lsgstamo = lsgstamo - Val(ro!sgstamo)
                lcess = lcess - 0
            End If
            lvou = ro!voucher
        Next

        DGV.Rows.Add()
        With DGV.Rows(DGV.Rows.Count - 1)
            .Cells("sno").Value = "4"
            .Cells("descp").Value = "Credit/Debit Notes(Registered) - 9B"


            ' Same display rule as the earlier sections.
            .Cells("nos").Value = lnos
            If lnos > 0 Then
                .Cells("nos").Value = lnos
                .Cells("taxable").Value = Format(ldocvalue, currencyFormat)
                If ligstamo <> 0 Then .Cells("igst").Value = Format(ligstamo, currencyFormat) Else .Cells("igst").Value = ""
                If lcgstamo <> 0 Then .Cells("cgst").Value = Format(lcgstamo, currencyFormat) Else .Cells("cgst").Value = ""
                If lsgstamo <> 0 Then .Cells("sgst").Value = Format(lsgstamo, currencyFormat) Else .Cells("sgst").Value = ""
                If lcess <> 0 Then .Cells("cess").Value = Format(lcess, currencyFormat) Else .Cells("cess").Value = ""
            Else
                .Cells("nos").Value = ""
                .Cells("taxable").Value = ""
                .Cells("igst").Value = ""
                .Cells("cgst").Value = ""
                .Cells("sgst").Value = ""
                .Cells("cess").Value = ""
            End If
        End With

        ' Section 5 starts from zero.
        lvou = 0 : lcount = 0 : lnos = 0 : ldocvalue = 0 : lcgstamo = 0 : lsgstamo = 0 : ligstamo = 0 : lcess = 0

        ' The sales part of section 5 covers R or W vouchers whose party has no GSTIN.
        ROWS = dtB2B.Select("(type='R' OR type='W') AND (gstno='' or gstno is null) and substring(tax,1,1)='T'", "vcn")
        For Each ro In ROWS
            If lvou <> ro!voucher Then
                lnos = lnos + 1
                lcount = lcount + 1
            End If
            If ro!flag = "9" Then
                ldocvalue = ldocvalue + Val(ro!taxable)
                ligstamo = ligstamo + Val(ro!igstamo)
                lcgstamo = lcgstamo + Val(ro!cgstamo)
                lsgstamo = lsgstamo + Val(ro!sgstamo)
                lcess = lcess + (Val(ro!cess) + Val(ro!adcess))
            Else
                ldocvalue = ldocvalue - Val(ro!taxable)
                ligstamo = ligstamo - Val(ro!igstamo)
                lcgstamo = lcgstamo - Val(ro!cgstamo)
                lsgstamo = lsgstamo - Val(ro!sgstamo)
                lcess = lcess - (Val(ro!cess) + Val(ro!adcess))
            End If
            lvou = ro!voucher
        Next

        ' The same dtCDNRs table is reused without a new query, this time taking the rows with an
        ' empty or null GSTIN.
        ROWS = dtCDNRs.Select("(gstno='' or gstno is null)", "")
        For Each ro In ROWS
            If lvou <> ro!voucher Then
                lnos = lnos + 1
                lcount = lcount + 1
            End If
            If ro!mybook = "DS" Then
                ldocvalue = ldocvalue + Val(ro!taxable)
                ligstamo = ligstamo + Val(ro!igstamo)
                lcgstamo = lcgstamo + Val(ro!cgstamo)
                lsgstamo = lsgstamo + Val(ro!sgstamo)
                lcess = lcess + 0
            Else
                ldocvalue = ldocvalue - Val(ro!taxable)
                ligstamo = ligstamo - Val(ro!igstamo)
                lcgstamo = lcgstamo - Val(ro!cgstamo)
                lsgstamo = lsgstamo - Val(ro!sgstamo)
                lcess = lcess - 0
            End If
            lvou = ro!voucher
        Next

        DGV.Rows.Add()
        With DGV.Rows(DGV.Rows.Count - 1)
            .Cells("sno").Value = "5"
            .Cells("descp").Value = "Credit/Debit Notes(Unregistered) - 9B"


            ' Same display rule as the earlier sections.
            .Cells("nos").Value = lnos
            If lnos > 0 Then
                .Cells("nos").Value = lnos
                .Cells("taxable").Value = Format(ldocvalue, currencyFormat)
                If ligstamo <> 0 Then .Cells("igst").Value = Format(ligstamo, currencyFormat) Else .Cells("igst").Value = ""
                If lcgstamo <> 0 Then .Cells("cgst").Value = Format(lcgstamo, currencyFormat) Else .Cells("cgst").Value = ""
                If lsgstamo <> 0 Then .Cells("sgst").Value = Format(lsgstamo, currencyFormat) Else .Cells("sgst").Value = ""
                If lcess <> 0 Then .Cells("cess").Value = Format(lcess, currencyFormat) Else .Cells("cess").Value = ""
            Else
                .Cells("nos").Value = ""
                .Cells("taxable").Value = ""
                .Cells("igst").Value = ""
                .Cells("cgst").Value = ""
                .Cells("sgst").Value = ""
                .Cells("cess").Value = ""
            End If
        End With
        ' All counters are reset, although section 6 counts no documents and only sums amounts.
        lvou = 0
        lcount = 0
        lnos = 0
        ldocvalue = 0
        lcgstamo = 0
        lsgstamo = 0
        ligstamo = 0
        lcess = 0

        ' The sales part of section 6 covers S, R and W rows whose tax code starts with E, netted
        ' by flag with no voucher counting.
        ROWS = dtB2B.Select("(type='S' or type='R' OR type='W') and substring(tax,1,1)='E'", "vcn")
        For Each ro In ROWS
            If ro!flag = "9" Then
                ldocvalue = ldocvalue + Val(ro!taxable)
                ligstamo = ligstamo + Val(ro!igstamo)
                lcgstamo = lcgstamo + Val(ro!cgstamo)
                lsgstamo = lsgstamo + Val(ro!sgstamo)
                lcess = lcess + (Val(ro!cess) + Val(ro!adcess))
            Else
                ldocvalue = ldocvalue - Val(ro!taxable)
                ligstamo = ligstamo - Val(ro!igstamo)
                lcgstamo = lcgstamo - Val(ro!cgstamo)
                lsgstamo = lsgstamo - Val(ro!sgstamo)
                lcess = lcess - (Val(ro!cess) + Val(ro!adcess))
            End If
        Next

        vcommand = New OleDb.OleDbCommand
        vcommand.Connection = vconnection
        If DataFrom = "server" Then

            ' These are accounting entries with both IGST and SGST at zero, in book O, DS or CS.
            ' The joins here are inner, so an entry without a first voucher line or a matching
            ' party does not appear.
            vcommand.CommandText = "select 'NO' AS prt,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,d.igstp,d.cgstp,d.sgstp,d.[etype],d.[mybook],D.gsttype,l.gstno from gstdetail as d,vouchers as v,ledgername as l where v.voucher=d.voucher and v.e_no=1 and l.id=v.pcode and d.pdate>=? and d.pdate<=? and d.igsta=0 and d.sgsta=0 and (d.mybook='O' or d.mybook='DS' or d.mybook='CS') group by d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook,d.gsttype,l.gstno order by d.[etype]"
        Else
            vcommand.CommandText = "select 'NO' AS prt,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,d.igstp,d.cgstp,d.sgstp,d.[etype],d.[mybook],D.gsttype,l.gstno from gstdetail as d,vouchers as v,ledgername as l where v.voucher=d.voucher and v.e_no=1 and l.id=v.pcode and d.pdate>=? and d.pdate<=? and d.igsta=0 and d.sgsta=0 and (d.mybook='O' or d.mybook='DS' or d.mybook='CS') group by d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook,d.gsttype,l.gstno order by d.[etype]"
        End If
        vcommand.Parameters.AddWithValue("@df", myDateFrom)
        vcommand.Parameters.AddWithValue("@dt", myDateTo)
        tVA = New OleDb.OleDbDataAdapter(vcommand)
        dtEXMP = New DataTable
        tVA.Fill(dtEXMP)

        For Each ro As DataRow In dtEXMP.Rows
            ' O and DS entries add, and CS entries subtract.
            If ro!mybook = "O" Or ro!mybook = "DS" Then
                ldocvalue = ldocvalue + Val(ro!taxable)
                ligstamo = ligstamo + Val(ro!igstamo)
                lcgstamo = lcgstamo + Val(ro!cgstamo)
                lsgstamo = lsgstamo + Val(ro!sgstamo)
                lcess = lcess + 0
            Else
                ldocvalue = ldocvalue - Val(ro!taxable)
                ligstamo = ligstamo - Val(ro!igstamo)
                lcgstamo = lcgstamo - Val(ro!cgstamo)
                lsgstamo = lsgstamo - Val(ro!sgstamo)
                lcess = lcess - 0
            End If
        Next

        DGV.Rows.Add()
        With DGV.Rows(DGV.Rows.Count - 1)
            .Cells("sno").Value = "6"
            .Cells("descp").Value = "Exempted (Nil Rated)"


            ' The count column stays blank for this section, and each amount is shown only when it
            ' is non-zero.
            .Cells("nos").Value = ""
            If ldocvalue <> 0 Then .Cells("taxable").Value = Format(ldocvalue, currencyFormat) Else .Cells("taxable").Value = ""
            If ligstamo <> 0 Then .Cells("igst").Value = Format(ligstamo, currencyFormat) Else .Cells("igst").Value = ""
            If lcgstamo <> 0 Then .Cells("cgst").Value = Format(lcgstamo, currencyFormat) Else .Cells("cgst").Value = ""
            If lsgstamo <> 0 Then .Cells("sgst").Value = Format(lsgstamo, currencyFormat) Else .Cells("sgst").Value = ""
            If lcess <> 0 Then .Cells("cess").Value = Format(lcess, currencyFormat) Else .Cells("cess").Value = ""
        End With

        ' Only the amounts are cleared, because the loop below rebuilds them from the grid.
        ldocvalue = 0
        lcgstamo = 0
        lsgstamo = 0
        ligstamo = 0
        lcess = 0

        Dim lf As Integer
        ' Rows 1 to 6 are totalled by parsing their display text back into numbers. Appending
        ' String.Empty turns Nothing into "", commas are stripped, and Val reads the leading
        ' number, so a blank cell counts as 0 and "1,234.50" becomes 1234.5.
        For lf = 0 To DGV.Rows.Count - 1
            With DGV.Rows(lf)
                ldocvalue = ldocvalue + Val(Replace(.Cells("taxable").Value & String.Empty, ",", ""))
                ligstamo = ligstamo + Val(Replace(.Cells("igst").Value & String.Empty, ",", ""))
                lcgstamo = lcgstamo + Val(Replace(.Cells("cgst").Value & String.Empty, ",", ""))
                lsgstamo = lsgstamo + Val(Replace(.Cells("sgst").Value & String.Empty, ",", ""))
                lcess = lcess + Val(Replace(.Cells("cess").Value & String.Empty, ",", ""))
            End With
        Next

        ' This total row is added before section 7, so the HSN summary and document summary are
        ' not included in it.
        DGV.Rows.Add()
        With DGV.Rows(DGV.Rows.Count - 1)
            .Cells("sno").Value = ""
            .Cells("descp").Value = "Total of 1 to 6"
            .Cells("descp").Style.Alignment = DataGridViewContentAlignment.MiddleRight

            .Cells("nos").Value = ""
            .Cells("taxable").Value = Format(ldocvalue, currencyFormat)
            If ligstamo <> 0 Then .Cells("igst").Value = Format(ligstamo, currencyFormat) Else .Cells("igst").Value = ""
            If lcgstamo <> 0 Then .Cells("cgst").Value = Format(lcgstamo, currencyFormat) Else .Cells("cgst").Value = ""
            If lsgstamo <> 0 Then .Cells("sgst").Value = Format(lsgstamo, currencyFormat) Else .Cells("sgst").Value = ""
            If lcess <> 0 Then .Cells("cess").Value = Format(lcess, currencyFormat) Else .Cells("cess").Value = ""
            .DefaultCellStyle.ForeColor = Color.DarkGoldenrod
        End With

        vcommand = New OleDb.OleDbCommand
        If DataFrom = "server" Then

            ' HSN sales rows join items and hsnmst and are grouped per HSN code, details, unit,
            ' rates and flag. The quantity includes free units. The non-server text matches h.nid
            ' against val(i.hsn).
            vcommand.CommandText = "select 'NO' AS prt,sum(d.qty+d.free) as qty,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,sum(d.beda) as cess,sum(d.ssex) as adcess,d.flag,d.flg,h.code,h.details,i.unit,i.hsn,d.igstp,d.cgstp,d.sgstp from dis as d,mdis as m,items as i,hsnmst as h where i.code=d.code AND d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' and h.nid=i.hsn and d.voucher=m.voucher and m.date>=? and m.date<=? AND (m.[type]='S' or m.[type]='R' or m.[type]='W') and m.account='Y' and m.canc<>'Y'  group by d.flag,d.flg,h.code,h.details,i.unit,i.hsn,d.igstp,d.cgstp,d.sgstp order by h.code,h.details,d.flag,d.flg"
        Else
            vcommand.CommandText = "select 'NO' AS prt,sum(d.qty+d.free) as qty,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,sum(d.beda) as cess,sum(d.ssex) as adcess,d.flag,d.flg,h.code,h.details,i.unit,i.hsn,d.igstp,d.cgstp,d.sgstp from dis as d,mdis as m,items as i,hsnmst as h where i.code=d.code AND d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' and h.nid=val(i.hsn) and d.voucher=m.voucher and m.date>=? and m.date<=? AND ([m.type]='S' or [m.type]='R' or m.[type]='W') and m.account='Y' and m.canc<>'Y' group by d.flag,d.flg,h.code,h.details,i.unit,i.hsn,d.igstp,d.cgstp,d.sgstp order by h.code,h.details,d.flag,d.flg"
        End If
        vcommand.Connection = vconnection
        vcommand.Parameters.AddWithValue("@df", myDateFrom)
        vcommand.Parameters.AddWithValue("@dt", myDateTo)
        tVA = New OleDb.OleDbDataAdapter(vcommand)
        dtHsn = New DataTable
        tVA.Fill(dtHsn)

        Dim lcode As String = String.Empty
        ' Section 7 starts from zero. lcode tracks the previous HSN key in the same way lvou
        ' tracks vouchers.
        lvou = 0 : lcount = 0 : lnos = 0 : ldocvalue = 0 : lcgstamo = 0 : lsgstamo = 0 : ligstamo = 0 : lcess = 0

        ' Sorting by code and then details keeps each HSN group together, so each group is counted
        ' once.
        ROWS = dtHsn.Select("", "code,details")

        For Each ro In ROWS
            ' The key is the trimmed code followed by the details. For example, code "3004 " with
            ' details "Tablets" becomes "3004Tablets".
            If lcode <> Trim(ro!code & String.Empty) & ro!details Then
                lnos = lnos + 1
                lcount = lcount + 1
            End If
            If ro!flag = "9" Then
                ldocvalue = ldocvalue + Val(ro!taxable)
                ligstamo = ligstamo + Val(ro!igstamo)
                lcgstamo = lcgstamo + Val(ro!cgstamo)
                lsgstamo = lsgstamo + Val(ro!sgstamo)
                lcess = lcess + (Val(ro!cess) + Val(ro!adcess))
            Else
                ldocvalue = ldocvalue - Val(ro!taxable)
                ligstamo = ligstamo - Val(ro!igstamo)
                lcgstamo = lcgstamo - Val(ro!cgstamo)
                lsgstamo = lsgstamo - Val(ro!sgstamo)
                lcess = lcess - (Val(ro!cess) + Val(ro!adcess))
            End If
            lcode = Trim(ro!code & String.Empty) & ro!details
        Next

        vcommand = New OleDb.OleDbCommand
        vcommand.Connection = vconnection
        If DataFrom = "server" Then

            ' Accounting HSN rows return cess and adcess as constant zero columns and are grouped
            ' per HSN, unit, rates and book.
            vcommand.CommandText = "select 'NO' AS prt,sum(d.qty) as qty,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,0 as cess,0 as adcess,d.mybook,h.code,h.details,d.unit,d.hsnid,d.igstp,d.sgstp,d.cgstp from gstdetail as d,hsnmst as h where h.nid=d.hsnid and d.pdate>=? and d.pdate<=? AND (d.mybook='O' or d.mybook='DS' or d.mybook='CS')  group by d.mybook,h.code,h.details,d.unit,d.hsnid,d.igstp,d.sgstp,d.cgstp order by h.code,h.details,d.mybook"
        Else
            vcommand.CommandText = "select 'NO' AS prt,sum(d.qty) as qty,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,0 as cess,0 as adcess,d.mybook,h.code,h.details,d.unit,d.hsnid,d.igstp,d.sgstp,d.cgstp from gstdetail as d,hsnmst as h where h.nid=d.hsnid and d.pdate>=? and d.pdate<=? AND (d.mybook='O' or d.mybook='DS' or d.mybook='CS')  group by d.mybook,h.code,h.details,d.unit,d.hsnid,d.igstp,d.sgstp,d.cgstp order by h.code,h.details,d.mybook"
        End If
        vcommand.Parameters.AddWithValue("@df", myDateFrom)
        vcommand.Parameters.AddWithValue("@dt", myDateTo)
        tVA = New OleDb.OleDbDataAdapter(vcommand)
        dtHsnA = New DataTable
        tVA.Fill(dtHsnA)

        ' These amounts join the section 7 totals but do not add to lnos, so the count reflects
        ' only the sales HSN groups.
        For Each ro As DataRow In dtHsnA.Rows
            If ro!mybook = "O" Or ro!mybook = "DS" Then
                ldocvalue = ldocvalue + Val(ro!taxable)
                ligstamo = ligstamo + Val(ro!igstamo)
                lcgstamo = lcgstamo + Val(ro!cgstamo)
                lsgstamo = lsgstamo + Val(ro!sgstamo)
                lcess = lcess + 0
            Else
                ldocvalue = ldocvalue - Val(ro!taxable)
                ligstamo = ligstamo - Val(ro!igstamo)
                lcgstamo = lcgstamo - Val(ro!cgstamo)
                lsgstamo = lsgstamo - Val(ro!sgstamo)
                lcess = lcess - 0
            End If
        Next


        DGV.Rows.Add()
        With DGV.Rows(DGV.Rows.Count - 1)
            .Cells("sno").Value = "7"
            .Cells("descp").Value = "HSN-wise Summary of Outward Supplies - 12"

            ' Same display rule as the earlier sections, using the count of distinct sales HSN
            ' keys.
            If lnos > 0 Then
                .Cells("nos").Value = lnos
                .Cells("taxable").Value = Format(ldocvalue, currencyFormat)
                If ligstamo <> 0 Then .Cells("igst").Value = Format(ligstamo, currencyFormat) Else .Cells("igst").Value = ""
                If lcgstamo <> 0 Then .Cells("cgst").Value = Format(lcgstamo, currencyFormat) Else .Cells("cgst").Value = ""
                If lsgstamo <> 0 Then .Cells("sgst").Value = Format(lsgstamo, currencyFormat) Else .Cells("sgst").Value = ""
                If lcess <> 0 Then .Cells("cess").Value = Format(lcess, currencyFormat) Else .Cells("cess").Value = ""
            Else
                .Cells("nos").Value = ""
                .Cells("taxable").Value = ""
                .Cells("igst").Value = ""
                .Cells("cgst").Value = ""
                .Cells("sgst").Value = ""
                .Cells("cess").Value = ""
            End If
        End With

        ' The document summary reads every S, R and W voucher marked account 'Y'. Cancelled ones
        ' are kept, since there is no canc filter, so that they can be counted.
        vcommand = New OleDb.OleDbCommand
        vcommand.Connection = vconnection
        If DataFrom = "server" Then

            vcommand.CommandText = "select 'NO' AS prt,vcn,canc,[type] from mdis l where date>=? and date<=? AND ([type]='S' or [type]='R' or [type]='W') and account='Y' order by vcn"
        Else
            vcommand.CommandText = "select 'NO' AS prt,vcn,canc,[type] from mdis l where date>=? and date<=? AND ([type]='S' or [type]='R' or [type]='W') and account='Y' order by vcn"
        End If
        vcommand.Parameters.AddWithValue("@df", myDateFrom)
        vcommand.Parameters.AddWithValue("@dt", myDateTo)
        tVA = New OleDb.OleDbDataAdapter(vcommand)
        dtDocs = New DataTable
        tVA.Fill(dtDocs)
        Dim lvcn As String = String.Empty
        Dim linvoices, lcancinv As Double
        linvoices = 0 : lcancinv = 0 : lcount = 0
        ' This header row reuses the amount columns as captions for count, first number, last
        ' number and cancelled count.
        DGV.Rows.Add()
        With DGV.Rows(DGV.Rows.Count - 1)
            .Cells("sno").Value = "8"
            .Cells("descp").Value = "Document Summary"
            .Cells("nos").Value = "Count"
            .Cells("taxable").Value = "Start from"
            .Cells("igst").Value = "Last no."
            .Cells("cgst").Value = ""
            .Cells("sgst").Value = ""
            .Cells("cess").Value = "Canceled"

            .DefaultCellStyle.ForeColor = Color.OrangeRed
        End With

        ' Invoice vouchers are walked in vcn order and consecutive numbers are grouped into
        ' ranges. Each range gets its own grid row.
        ROWS = dtDocs.Select("[type]='S'", "vcn")
        For Each ro In ROWS
            ' The count and the cancelled count are updated for the current row before the range
            ' check.
            linvoices = linvoices + 1
            If ro!canc = "Y" Then
                lcancinv = lcancinv + 1
            End If
            ' The first row opens a range whose start is its own vcn.
            If lcount = 0 Then
                DGV.Rows.Add()
                With DGV.Rows(DGV.Rows.Count - 1)
                    .Cells("sno").Value = ""
                    .Cells("descp").Value = "Invoices for outward supply"
                    .Cells("descp").Style.Alignment = DataGridViewContentAlignment.MiddleRight

                    .Cells("nos").Value = ""
                    .Cells("taxable").Value = ro!vcn
                    .Cells("igst").Value = ""
                    .Cells("cgst").Value = ""
                    .Cells("sgst").Value = ""
                    .Cells("cess").Value = ""
                End With
                lcount = lcount + 1
            Else
                ' When the value returned for the previous vcn differs from the current vcn, the
                ' open range is closed with the previous vcn as its last number. The count written
                ' is linvoices - 1 because the current row, already counted, belongs to the next
                ' range. For example, with A1, A2, A5 and a break before A5, the first range shows
                ' a count of 2.
                If Get_NextAlfaNumericValue(lvcn) <> ro!vcn Then
                    With DGV.Rows(DGV.Rows.Count - 1)
                        .Cells("nos").Value = linvoices - 1
                        .Cells("igst").Value = lvcn
                        .Cells("cgst").Value = ""
                        .Cells("sgst").Value = ""
                        .Cells("cess").Value = lcancinv
                    End With

                    ' After the reset, the current row is counted again, this time into the range
                    ' opened just below.
                    linvoices = 0 : lcancinv = 0
                    i = i + 1
                    DGV.Rows.Add()
                    With DGV.Rows(DGV.Rows.Count - 1)
                        .Cells("sno").Value = ""
                        .Cells("descp").Value = "Invoices for outward supply"
                        .Cells("descp").Style.Alignment = DataGridViewContentAlignment.MiddleRight

                        .Cells("nos").Value = ""
                        .Cells("taxable").Value = ro!vcn
                        .Cells("igst").Value = ""
                        .Cells("cgst").Value = ""
                        .Cells("sgst").Value = ""
                        .Cells("cess").Value = ""
                    End With
                    lcount = lcount + 1
                    linvoices = linvoices + 1
                    If ro!canc = "Y" Then
                        lcancinv = lcancinv + 1
                    End If
                End If
            End If
            lvcn = ro!vcn
        Next

        ' The last range is still open after the loop, so it is closed here with the final vcn and
        ' its counts.
        If linvoices > 0 Then
            With DGV.Rows(DGV.Rows.Count - 1)
                .Cells("nos").Value = linvoices
                .Cells("igst").Value = lvcn
                .Cells("cgst").Value = ""
                .Cells("sgst").Value = ""
                .Cells("cess").Value = lcancinv
            End With
        End If

        ' The range state is cleared before the credit-note walk.
        lvcn = String.Empty
        linvoices = 0 : lcancinv = 0 : lcount = 0

        ' R and W vouchers share one walk in vcn order, so their numbers form one combined
        ' sequence of ranges.
        ROWS = dtDocs.Select("[type]='R' OR [type]='W'", "vcn")
        For Each ro In ROWS
            linvoices = linvoices + 1
            If ro!canc = "Y" Then
                lcancinv = lcancinv + 1
            End If
            If lcount = 0 Then
                DGV.Rows.Add()
                With DGV.Rows(DGV.Rows.Count - 1)
                    .Cells("sno").Value = ""
                    .Cells("descp").Value = "Credit Notes"
                    .Cells("descp").Style.Alignment = DataGridViewContentAlignment.MiddleRight

                    .Cells("nos").Value = ""
                    .Cells("taxable").Value = ro!vcn
                    .Cells("igst").Value = ""
                    .Cells("cgst").Value = ""
                    .Cells("sgst").Value = ""
                    .Cells("cess").Value = ""
                End With
                lcount = lcount + 1
            Else
                ' Same range-break logic as for invoices: close the previous range with the
                ' previous vcn and open a new one at the current vcn.
                If Get_NextAlfaNumericValue(lvcn) <> ro!vcn Then
                    With DGV.Rows(DGV.Rows.Count - 1)
                        .Cells("nos").Value = linvoices - 1
                        .Cells("igst").Value = lvcn
                        .Cells("cgst").Value = ""
                        .Cells("sgst").Value = ""
                        .Cells("cess").Value = lcancinv
                    End With

                    linvoices = 0 : lcancinv = 0
                    i = i + 1
                    DGV.Rows.Add()
                    With DGV.Rows(DGV.Rows.Count - 1)
                        .Cells("sno").Value = ""
                        .Cells("descp").Value = "Credit Notes"
                        .Cells("descp").Style.Alignment = DataGridViewContentAlignment.MiddleRight

                        .Cells("nos").Value = ""
                        .Cells("taxable").Value = ro!vcn
                        .Cells("igst").Value = ""
                        .Cells("cgst").Value = ""
                        .Cells("sgst").Value = ""
                        .Cells("cess").Value = ""
                    End With
                    lcount = lcount + 1
                    linvoices = linvoices + 1
                    If ro!canc = "Y" Then
                        lcancinv = lcancinv + 1
                    End If
                End If
            End If
            lvcn = ro!vcn
        Next
        ' The final credit-note range is closed after the loop ends.
        If linvoices > 0 Then

            With DGV.Rows(DGV.Rows.Count - 1)
                .Cells("nos").Value = linvoices
                .Cells("igst").Value = lvcn
                .Cells("cgst").Value = ""
                .Cells("sgst").Value = ""
                .Cells("cess").Value = lcancinv
            End With
        End If
    End Sub

End Class
