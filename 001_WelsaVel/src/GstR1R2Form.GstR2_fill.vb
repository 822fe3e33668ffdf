' Builds the GST-R2 summary grid for the period myDateFrom to myDateTo. Over one OleDb connection
' it loads inventory purchase vouchers (dis/mdis) and accounting GST entries (gstdetail), then
' folds them into nine numbered rows plus a total row, all appended to DGV. Each section zeroes a
' shared set of running totals (voucher count, taxable, IGST, CGST, SGST, cess). It then walks
' filtered rows of a DataTable, adds or subtracts each row by its flag or book code, and writes
' one grid row. Order matters because the totals are reused from section to section, and the total
' row sums whatever the grid holds when it is reached.
Imports System.Data.OleDb
Imports Newtonsoft.Json
Imports TaxProEInvoice.API
Imports TaxProEWB.API
Imports WelsaVel.AI
Partial Public Class GstR1R2Form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rows are appended to DGV and the grid is never cleared here, so any rows already present
    ''' stay in place and are also added into the total row further down.
    ''' </summary>
    Public Sub GstR2_fill()
        LblTitle.Text = "GST-R2"
        ' Only the month numbers are compared, not the years. For example, 1 April to 30 June
        ' gives "April-June", while a range running from one January to the next January gives
        ' just "January".
        If Month(myDateFrom) <> Month(myDateTo) Then
            LblPeriod.Text = MonthName(Month(myDateFrom), False) & "-" & MonthName(Month(myDateTo), False)
        Else
            LblPeriod.Text = MonthName(Month(myDateFrom), False)
        End If
        ' The panel is sized to the four labels plus 30 pixels of padding. It is then placed so
        ' that its right edge sits 5 pixels inside the form's width.
        TableLayoutPanel1.Width = LblGstin.Width + LblYear.Width + LblPeriod.Width + LblCompname.Width + 30
        TableLayoutPanel1.Left = Me.Width - TableLayoutPanel1.Width - 5

        ' The connection is opened inside the Try and closed and disposed in the Finally. Any
        ' exception from a query or a cell conversion still reaches the caller, and grid rows
        ' added before the failure remain.
        Dim cn As New OleDbConnection
        Dim cmd As OleDbCommand
        Dim da As OleDbDataAdapter
        Dim dr As DataRow
        Dim i As Integer
        Dim sno As Double, nos As Double, taxable As Double, igst As Double, cgst As Double, sgst As Double, total As Double
        Dim cess As Double
        cn.ConnectionString = connectionString
        Try
        cn.Open()

        cmd = New OleDbCommand
        ' The two SQL variants differ only in how the type column is bracketed: the "server"
        ' branch uses m.[type] throughout. The query groups by voucher, tax rates, flag, flg, tax
        ' code and party, so one invoice can yield several rows, one per rate or flag. It drops
        ' item lines marked CANCEL or DELETE, vouchers with canc='Y', and vouchers whose account
        ' is not 'Y'.
        If DataFrom = "server" Then
            'B2B
            cmd.CommandText = "select 'NO' AS prt,m.unid,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,d.igstp,d.cgstp,d.sgstp,sum(d.beda) as cess,sum(d.ssex) as adcess,m.[type],m.vcn,m.date,m.voucher,m.salun,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque,m.salinvno,m.salinvdt,m.crnorem,d.flag,d.flg,D.tax," & _
        "l.lname,l.paradd,l.gstno,l.gsttype from " & _
            "dis as d,mdis as m,ledgername as l where l.id=m.codep and d.voucher=m.voucher and d.vcn=m.vcn AND d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' and m.date>=? and m.date<=? AND (m.[type]='P' or m.[type]='B' or m.[type]='Q' or m.[type]='CP' or m.[type]='DP') and m.account='Y' and m.canc<>'Y' group by m.[type],M.vcn,m.date,m.voucher,m.salun,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque,m.salinvno,m.salinvdt,m.crnorem,d.igstp,d.cgstp,d.sgstp,d.flag,d.flg,d.tax,l.lname,l.paradd,l.gstno,l.gsttype,m.unid order by m.[type],m.date,m.vcn"
        Else
            cmd.CommandText = "select 'NO' AS prt,m.unid,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,d.igstp,d.cgstp,d.sgstp,sum(d.beda) as cess,sum(d.ssex) as adcess,m.type,m.vcn,m.date,m.voucher,m.salun,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque,m.salinvno,m.salinvdt,m.crnorem,d.flag,d.flg,D.tax," & _
           "l.lname,l.paradd,l.gstno,l.gsttype from " & _
           "dis as d,mdis as m,ledgername as l where l.id=m.codep and d.voucher=m.voucher and d.vcn=m.vcn AND d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' and m.date>=? and m.date<=? AND ([m.type]='P' or [m.type]='B' or [m.type]='Q' or m.[type]='CP' or m.[type]='DP') and m.account='Y' and m.canc<>'Y' group by m.type,M.vcn,m.date,m.voucher,m.salun,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque,m.salinvno,m.salinvdt,m.crnorem,d.igstp,d.cgstp,d.sgstp,d.flag,d.flg,d.tax,l.lname,l.paradd,l.gstno,l.gsttype,m.unid order by m.type,m.date,m.vcn"
        End If
        cmd.Connection = cn
        ' OleDb binds the ? placeholders by position and ignores the names, so the from-date must
        ' be added before the to-date.
        cmd.Parameters.AddWithValue("@df", myDateFrom)
        cmd.Parameters.AddWithValue("@dt", myDateTo)
        da = New OleDbDataAdapter(cmd)
        ' dtB2B is assigned here, not declared, so it outlives this call. It is filled once and
        ' read again by the loops for rows 1 to 4.
        dtB2B = New DataTable
        da.Fill(dtB2B)

        Dim InvNo As Double = 0
        Dim cnt As Integer = 0
        Dim tcnt As Double = 0, ttaxable As Double = 0, tcgst As Double = 0, tsgst As Double = 0, tigst As Double = 0, tcess As Double = 0

        ' Row 1 inventory part: purchases of type P with a non-empty GSTIN and a tax code starting
        ' with 'T', ordered by vcn. Rows whose code starts with 'E' are picked up instead by the
        ' exempt section for row 4.
        For Each dr In dtB2B.Select("type='P' AND gstno<>'' AND substring(tax,1,1)='T'", "vcn")
            ' A voucher is counted whenever it differs from the previous row's voucher. Rows of
            ' one voucher at several rates therefore count once only while they sit next to each
            ' other in vcn order. For example, vouchers 10, 10, 11 give tcnt = 2.
            If InvNo <> dr("voucher") Then
                tcnt = tcnt + 1
                cnt = cnt + 1
            End If
            ' Rows with flag "5" add to the totals, and any other flag value is subtracted. For
            ' example, taxable 1000 under flag 5 and 200 under another flag net to 800.
            If dr("flag") = "5" Then
                ttaxable = ttaxable + Val(dr("taxable"))
                tigst = tigst + Val(dr("igstamo"))
                tcgst = tcgst + Val(dr("cgstamo"))
                tsgst = tsgst + Val(dr("sgstamo"))
                ' Cess totals combine both the cess and adcess sums from the query.
                tcess = tcess + Val(dr("cess")) + Val(dr("adcess"))
            Else
                ttaxable = ttaxable - Val(dr("taxable"))
                tigst = tigst - Val(dr("igstamo"))
                tcgst = tcgst - Val(dr("cgstamo"))
                tsgst = tsgst - Val(dr("sgstamo"))
                tcess = tcess - Val(dr("cess")) - Val(dr("adcess"))
            End If
            ' InvNo is not reset before the accounting loop below. The first accounting row
            ' therefore counts as new only if its voucher differs from the last inventory voucher.
            InvNo = dr("voucher")
        Next
        'Load for Accounting Entry
        cmd = New OleDbCommand
        ' Row 1 accounting part: gstdetail lines in book 'I' with non-zero IGST or SGST. The left
        ' joins keep lines that have no e_no=1 voucher header or ledger, with the party columns
        ' null. gsttype is aliased as tax so that the same 'T' prefix test applies.
        If DataFrom = "server" Then
            'B2BD
            cmd.CommandText = "select 'NO' AS prt,v.unid,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,d.pamount,d.igstp,d.cgstp," & _
                "d.sgstp,d.[etype],d.[mybook],D.gsttype as tax,D.VCN,d.voucher,d.pdate,d.invno,d.invdate,l.lname,l.paradd,l.gstno,l.gsttype " & _
                "from (gstdetail as d left join vouchers as v on (v.voucher=d.voucher and v.e_no=1)) left join ledgername as l on (l.id=v.pcode ) " & _
                "where d.pdate>=? and d.pdate<=? and (d.mybook='I') and (d.igsta<>0 or d.sgsta<>0) " & _
                "group by d.vcn,d.pdate,l.lname,l.paradd,l.gstno,l.gsttype,d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook,d.gsttype,d.pamount,d.invno,d.invdate,d.voucher,v.unid order by d.pdate,d.vcn"
        Else
            cmd.CommandText = "select 'NO' AS prt,v.unid,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,d.pamount,d.igstp,d.cgstp," & _
                "d.sgstp,d.[etype],d.[mybook],D.gsttype as tax,D.VCN,d.voucher,d.pdate,d.invno,d.invdate,l.lname,l.paradd,l.gstno,l.gsttype " & _
               "from (gstdetail as d left join vouchers as v on (v.voucher=d.voucher and v.e_no=1)) left join ledgername as l on (l.id=v.pcode ) " & _
               "where d.pdate>=? and d.pdate<=? and (d.mybook='I') and (d.igsta<>0 or d.sgsta<>0) " & _
               "group by d.vcn,d.pdate,l.lname,l.paradd,l.gstno,l.gsttype,d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook,d.gsttype,d.pamount,d.invno,d.invdate,d.voucher,v.unid order by d.pdate,d.vcn"
        End If
        cmd.Connection = cn
        cmd.Parameters.AddWithValue("@df", myDateFrom)
        cmd.Parameters.AddWithValue("@dt", myDateTo)
        da = New OleDbDataAdapter(cmd)
        dtB2BAcc = New DataTable
        da.Fill(dtB2BAcc)

        ' No sort order is given, so rows come in the query's pdate, vcn order.
        For Each dr In dtB2BAcc.Select("(gstno<>'') and substring(tax,1,1)='T'", "")
            If InvNo <> dr("voucher") Then
                tcnt = tcnt + 1
                cnt = cnt + 1
            End If
            If dr("mybook") = "I" Then
                ttaxable = ttaxable + Val(dr("taxable"))
                tigst = tigst + Val(dr("igstamo"))
                tcgst = tcgst + Val(dr("cgstamo"))
                tsgst = tsgst + Val(dr("sgstamo"))
                ' The accounting query selects no cess column, so these entries leave the cess
                ' total unchanged.
                tcess = tcess + 0
            Else
                ttaxable = ttaxable - Val(dr("taxable"))
                tigst = tigst - Val(dr("igstamo"))
                tcgst = tcgst - Val(dr("cgstamo"))
                tsgst = tsgst - Val(dr("sgstamo"))
                tcess = tcess - 0
            End If
            InvNo = dr("voucher")
        Next
        ' Row 1: if no voucher was counted, every cell stays blank. Otherwise taxable is always
        ' shown, and each tax column is blank when its total is zero.
        DGV.Rows.Add()
        With DGV.Rows(DGV.Rows.Count - 1)
            .Cells("sno").Value = "1"
            .Cells("descp").Value = "B2B Invoices"
            If tcnt > 0 Then
                .Cells("nos").Value = tcnt
                .Cells("taxable").Value = Format(ttaxable, currencyFormat)
                If tigst <> 0 Then .Cells("igst").Value = Format(tigst, currencyFormat) Else .Cells("igst").Value = ""
                If tcgst <> 0 Then .Cells("cgst").Value = Format(tcgst, currencyFormat) Else .Cells("cgst").Value = ""
                If tsgst <> 0 Then .Cells("sgst").Value = Format(tsgst, currencyFormat) Else .Cells("sgst").Value = ""
                If tcess <> 0 Then .Cells("cess").Value = Format(tcess, currencyFormat) Else .Cells("cess").Value = ""
            Else
                .Cells("nos").Value = ""
                .Cells("taxable").Value = ""
                .Cells("igst").Value = ""
                .Cells("cgst").Value = ""
                .Cells("sgst").Value = ""
                .Cells("cess").Value = ""
            End If
        End With
        ' The totals are shared by all sections, so each section must start from zero before its
        ' loops run.
        InvNo = 0
        cnt = 0
        tcnt = 0
        ttaxable = 0
        tcgst = 0
        tsgst = 0
        tigst = 0
        tcess = 0

        Dim Nature As String
        Nature = String.Empty
        'CTIN-DTNR
        InvNo = 0
        cnt = 0
        tcnt = 0
        ttaxable = 0
        tcgst = 0
        tsgst = 0
        tigst = 0
        tcess = 0


        InvNo = 0
        cnt = 0
        tcnt = 0
        ttaxable = 0
        tcgst = 0
        tsgst = 0
        tigst = 0
        tcess = 0

        ' Row 2 inventory part: vouchers of type B, Q, CP or DP with a GSTIN and a 'T' tax code,
        ' using the same count and flag sign rules as row 1.
        For Each dr In dtB2B.Select("(type='B' OR type='Q' OR type='CP' OR type='DP') AND (gstno<>'') and substring(tax,1,1)='T'", "vcn")
            If InvNo <> dr("voucher") Then
                tcnt = tcnt + 1
                cnt = cnt + 1
            End If
            If dr("flag") = "5" Then
                ttaxable = ttaxable + Val(dr("taxable"))
                tigst = tigst + Val(dr("igstamo"))
                tcgst = tcgst + Val(dr("cgstamo"))
                tsgst = tsgst + Val(dr("sgstamo"))
                tcess = tcess + Val(dr("cess")) + Val(dr("adcess"))
            Else
                ttaxable = ttaxable - Val(dr("taxable"))
                tigst = tigst - Val(dr("igstamo"))
                tcgst = tcgst - Val(dr("cgstamo"))
                tsgst = tsgst - Val(dr("sgstamo"))
                tcess = tcess - Val(dr("cess")) - Val(dr("adcess"))
            End If
            InvNo = dr("voucher")
        Next
        cmd = New OleDbCommand
        'Load for Accounting Entry
        If DataFrom = "server" Then
            ' Credit and debit entries from gstdetail are read from books CP and DP. Here gsttype
            ' is not aliased as tax, and the loops below filter these rows only by GSTIN, with no
            ' tax-code test.
            cmd.CommandText = "select 'NO' AS prt,v.unid,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,d.pamount,d.igstp,d.cgstp,d.sgstp,d.[etype],d.[mybook],D.gsttype,D.VCN,d.voucher,d.pdate,d.invno,d.invdate,l.lname,l.paradd,l.gstno,l.gsttype " & _
                    "from (gstdetail as d left join vouchers as v on (v.voucher=d.voucher and v.e_no=1)) left join ledgername as l on (l.id=v.pcode ) " & _
                    "where d.pdate>=? and d.pdate<=? and (d.mybook='DP' or d.mybook='CP') and (d.igsta<>0 or d.sgsta<>0) " & _
                    "group by d.vcn,d.pdate,l.lname,l.paradd,l.gstno,l.gsttype,d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook,d.gsttype,d.pamount,d.invno,d.invdate,d.voucher,v.unid order by d.pdate,d.vcn"
        Else
            cmd.CommandText = "select 'NO' AS prt,v.unid,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,d.pamount,d.igstp,d.cgstp,d.sgstp,d.[etype],d.[mybook],D.gsttype,D.VCN,d.voucher,d.pdate,d.invno,d.invdate,l.lname,l.paradd,l.gstno,l.gsttype " & _
                    "from (gstdetail as d left join vouchers as v on (v.voucher=d.voucher and v.e_no=1)) left join ledgername as l on (l.id=v.pcode ) " & _
                    "where d.pdate>=? and d.pdate<=? and (d.mybook='DP' or d.mybook='CP') and (d.igsta<>0 or d.sgsta<>0) " & _
                    "group by d.vcn,d.pdate,l.lname,l.paradd,l.gstno,l.gsttype,d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook,d.gsttype,d.pamount,d.invno,d.invdate,d.voucher,v.unid order by d.pdate,d.vcn"
        End If

        cmd.Connection = cn
        cmd.Parameters.AddWithValue("@df", myDateFrom)
        cmd.Parameters.AddWithValue("@dt", myDateTo)
        da = New OleDbDataAdapter(cmd)
        ' dtCDNRs is read twice: registered parties for row 2 and parties without a GSTIN for row
        ' 3.
        dtCDNRs = New DataTable
        da.Fill(dtCDNRs)

        For Each dr In dtCDNRs.Select("(gstno<>'')", "")
            If InvNo <> dr("voucher") Then
                tcnt = tcnt + 1
                cnt = cnt + 1
            End If
            ' CP entries add and DP entries subtract. For example, CP taxable 500 and DP taxable
            ' 300 give a net 200.
            If dr("mybook") = "CP" Then
                ttaxable = ttaxable + Val(dr("taxable"))
                tigst = tigst + Val(dr("igstamo"))
                tcgst = tcgst + Val(dr("cgstamo"))
                tsgst = tsgst + Val(dr("sgstamo"))
                tcess = tcess + 0
            Else
                ttaxable = ttaxable - Val(dr("taxable"))
                tigst = tigst - Val(dr("igstamo"))
                tcgst = tcgst - Val(dr("cgstamo"))
                tsgst = tsgst - Val(dr("sgstamo"))
                tcess = tcess - 0
            End If
            InvNo = dr("voucher")
        Next
        ' nos is set to tcnt first and then overwritten in both branches below. The final value is
        ' the count when any voucher was seen, or blank otherwise.
        DGV.Rows.Add()
        With DGV.Rows(DGV.Rows.Count - 1)
            .Cells("sno").Value = "2"
            .Cells("descp").Value = "Credit/Debit Notes(Registered)"
            .Cells("nos").Value = tcnt
            If tcnt > 0 Then

                .Cells("nos").Value = tcnt
                .Cells("taxable").Value = Format(ttaxable, currencyFormat)
                If tigst <> 0 Then .Cells("igst").Value = Format(tigst, currencyFormat) Else .Cells("igst").Value = ""
                If tcgst <> 0 Then .Cells("cgst").Value = Format(tcgst, currencyFormat) Else .Cells("cgst").Value = ""
                If tsgst <> 0 Then .Cells("sgst").Value = Format(tsgst, currencyFormat) Else .Cells("sgst").Value = ""
                If tcess <> 0 Then .Cells("cess").Value = Format(tcess, currencyFormat) Else .Cells("cess").Value = ""
            Else
                .Cells("nos").Value = ""
                .Cells("taxable").Value = ""
                .Cells("igst").Value = ""
                .Cells("cgst").Value = ""
                .Cells("sgst").Value = ""
                .Cells("cess").Value = ""
            End If
        End With
        'CTIN-DTNU
        InvNo = 0
        cnt = 0
        tcnt = 0
        ttaxable = 0
        tcgst = 0
        tsgst = 0
        tigst = 0
        tcess = 0

        ' A null gstno is tested explicitly because an empty-string comparison alone would not
        ' match it.
        For Each dr In dtB2B.Select("(type='B' OR type='Q' OR type='CP' OR type='DP') AND (gstno='' or gstno is null) and substring(tax,1,1)='T'", "vcn")
            If InvNo <> dr("voucher") Then
                tcnt = tcnt + 1
                cnt = cnt + 1
            End If
            If dr("flag") = "5" Then
                ttaxable = ttaxable + Val(dr("taxable"))
                tigst = tigst + Val(dr("igstamo"))
                tcgst = tcgst + Val(dr("cgstamo"))
                tsgst = tsgst + Val(dr("sgstamo"))
                tcess = tcess + Val(dr("cess")) + Val(dr("adcess"))
            Else
                ttaxable = ttaxable - Val(dr("taxable"))
                tigst = tigst - Val(dr("igstamo"))
                tcgst = tcgst - Val(dr("cgstamo"))
                tsgst = tsgst - Val(dr("sgstamo"))
                tcess = tcess - Val(dr("cess")) - Val(dr("adcess"))
            End If
            InvNo = dr("voucher")
        Next

        ' InvNo carries over from the inventory loop, so the count continues across both tables.
        ' In dtCDNRs, the left join to ledgername can leave gstno null when no ledger matches.
        For Each dr In dtCDNRs.Select("(gstno='' or gstno is null)", "")
            If InvNo <> dr("voucher") Then
                tcnt = tcnt + 1
                cnt = cnt + 1
            End If
            If dr("mybook") = "CP" Then
                ttaxable = ttaxable + Val(dr("taxable"))
                tigst = tigst + Val(dr("igstamo"))
                tcgst = tcgst + Val(dr("cgstamo"))
                tsgst = tsgst + Val(dr("sgstamo"))
                tcess = tcess + 0
            Else
                ttaxable = ttaxable - Val(dr("taxable"))
                tigst = tigst - Val(dr("igstamo"))
                tcgst = tcgst - Val(dr("cgstamo"))
                tsgst = tsgst - Val(dr("sgstamo"))
                tcess = tcess - 0
            End If
            InvNo = dr("voucher")
        Next

        DGV.Rows.Add()
        With DGV.Rows(DGV.Rows.Count - 1)
            .Cells("sno").Value = "3"
            .Cells("descp").Value = "Credit/Debit Notes(Unregistered)"
            .Cells("nos").Value = tcnt
            If tcnt > 0 Then

                .Cells("nos").Value = tcnt
                .Cells("taxable").Value = Format(ttaxable, currencyFormat)
                If tigst <> 0 Then .Cells("igst").Value = Format(tigst, currencyFormat) Else .Cells("igst").Value = ""
                If tcgst <> 0 Then .Cells("cgst").Value = Format(tcgst, currencyFormat) Else .Cells("cgst").Value = ""
                If tsgst <> 0 Then .Cells("sgst").Value = Format(tsgst, currencyFormat) Else .Cells("sgst").Value = ""
                If tcess <> 0 Then .Cells("cess").Value = Format(tcess, currencyFormat) Else .Cells("cess").Value = ""
            Else
                .Cells("nos").Value = ""
                .Cells("taxable").Value = ""
                .Cells("igst").Value = ""
                .Cells("cgst").Value = ""
                .Cells("sgst").Value = ""
                .Cells("cess").Value = ""
            End If
        End With
        ' The exempt section sums amounts only. tcnt is zeroed but never incremented, and row 4
        ' shows no count.
        InvNo = 0
        cnt = 0
        tcnt = 0
        ttaxable = 0
        tcgst = 0
        tsgst = 0
        tigst = 0
        tcess = 0
        ' Row 4 inventory part: all five voucher types whose tax code starts with 'E', regardless
        ' of GSTIN, with flag "5" adding and other flags subtracting.
        For Each dr In dtB2B.Select("(type='P' or type='B' OR type='Q' OR  type='CP' OR type='DP') and substring(tax,1,1)='E'", "vcn")
            If dr("flag") = "5" Then
                ttaxable = ttaxable + Val(dr("taxable"))
                tigst = tigst + Val(dr("igstamo"))
                tcgst = tcgst + Val(dr("cgstamo"))
                tsgst = tsgst + Val(dr("sgstamo"))
                tcess = tcess + Val(dr("cess")) + Val(dr("adcess"))
            Else
                ttaxable = ttaxable - Val(dr("taxable"))
                tigst = tigst - Val(dr("igstamo"))
                tcgst = tcgst - Val(dr("cgstamo"))
                tsgst = tsgst - Val(dr("sgstamo"))
                tcess = tcess - Val(dr("cess")) - Val(dr("adcess"))
            End If
        Next
        'Load
        cmd = New OleDbCommand
        cmd.Connection = cn
        'Load for Accounting Entry
        If DataFrom = "server" Then
            ' This query uses plain comma joins, so entries without an e_no=1 voucher header or a
            ' matching ledger are left out, unlike the left joins above. It keeps only lines where
            ' IGST and SGST are both zero, grouped by entry type, rates, book, gsttype and GSTIN
            ' rather than by voucher.
            cmd.CommandText = "select 'NO' AS prt,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,d.igstp,d.cgstp,d.sgstp,d.[etype],d.[mybook],D.gsttype,l.gstno " & _
                          "from gstdetail as d,vouchers as v,ledgername as l where v.voucher=d.voucher and v.e_no=1 and l.id=v.pcode and d.pdate>=? and d.pdate<=? and d.igsta=0 and d.sgsta=0 and (d.mybook='I' or d.mybook='DP' or d.mybook='CP') group by d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook,d.gsttype,l.gstno order by d.[etype]"
        Else
            cmd.CommandText = "select 'NO' AS prt,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,d.igstp,d.cgstp,d.sgstp,d.[etype],d.[mybook],D.gsttype,l.gstno " & _
                          "from gstdetail as d,vouchers as v,ledgername as l where v.voucher=d.voucher and v.e_no=1 and l.id=v.pcode and d.pdate>=? and d.pdate<=? and d.igsta=0 and d.sgsta=0 and (d.mybook='I' or d.mybook='DP' or d.mybook='CP') group by d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook,d.gsttype,l.gstno order by d.[etype]"
        End If
        cmd.Parameters.AddWithValue("@df", myDateFrom)
        cmd.Parameters.AddWithValue("@dt", myDateTo)
        da = New OleDbDataAdapter(cmd)
        dtEXMP = New DataTable
        da.Fill(dtEXMP)

        For Each dr In dtEXMP.Rows
            If dr("mybook") = "I" Or dr("mybook") = "CP" Then
                ttaxable = ttaxable + Val(dr("taxable"))
                tigst = tigst + Val(dr("igstamo"))
                tcgst = tcgst + Val(dr("cgstamo"))
                tsgst = tsgst + Val(dr("sgstamo"))
                tcess = tcess + 0
            Else
                ttaxable = ttaxable - Val(dr("taxable"))
                tigst = tigst - Val(dr("igstamo"))
                tcgst = tcgst - Val(dr("cgstamo"))
                tsgst = tsgst - Val(dr("sgstamo"))
                tcess = tcess - 0
            End If
        Next
        ' Row 4 shows each amount, including taxable, only when it is non-zero, and never shows a
        ' count.
        DGV.Rows.Add()
        With DGV.Rows(DGV.Rows.Count - 1)
            .Cells("sno").Value = "4"
            .Cells("descp").Value = "Exempted (Nil Rated)"
            .Cells("nos").Value = ""
            If ttaxable <> 0 Then .Cells("taxable").Value = Format(ttaxable, currencyFormat) Else .Cells("taxable").Value = ""
            If tigst <> 0 Then .Cells("igst").Value = Format(tigst, currencyFormat) Else .Cells("igst").Value = ""
            If tcgst <> 0 Then .Cells("cgst").Value = Format(tcgst, currencyFormat) Else .Cells("cgst").Value = ""
            If tsgst <> 0 Then .Cells("sgst").Value = Format(tsgst, currencyFormat) Else .Cells("sgst").Value = ""
            If tcess <> 0 Then .Cells("cess").Value = Format(tcess, currencyFormat) Else .Cells("cess").Value = ""
        End With

        ' Rows 5 and 6 are always written blank; nothing is read for them.
        DGV.Rows.Add()
        With DGV.Rows(DGV.Rows.Count - 1)
            .Cells("sno").Value = "5"
            .Cells("descp").Value = "Import of Goods Invoices"
            .Cells("nos").Value = ""
            .Cells("taxable").Value = ""
            .Cells("igst").Value = ""
            .Cells("cgst").Value = ""
            .Cells("sgst").Value = ""
            .Cells("cess").Value = ""
        End With

        DGV.Rows.Add()
        With DGV.Rows(DGV.Rows.Count - 1)
            .Cells("sno").Value = "6"
            .Cells("descp").Value = "Import of Services Invoices"
            .Cells("nos").Value = ""
            .Cells("taxable").Value = ""
            .Cells("igst").Value = ""
            .Cells("cgst").Value = ""
            .Cells("sgst").Value = ""
            .Cells("cess").Value = ""
        End With

        InvNo = 0
        cnt = 0
        tcnt = 0
        ttaxable = 0
        tcgst = 0
        tsgst = 0
        tigst = 0
        tcess = 0

        cmd = New OleDbCommand
        cmd.Connection = cn
        'Load for Accounting Entry
        If DataFrom = "server" Then
            ' Reverse-charge lines in books RC and RV come from gstdetail alone, with no party
            ' join. dtEXMP is reassigned here, so after the method returns it holds these rows
            ' rather than the exempt ones.
            cmd.CommandText = "select 'NO' AS prt,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,d.igstp,d.cgstp,d.sgstp,d.[etype],d.[mybook],D.gsttype " & _
                             "from gstdetail as d where d.pdate>=? and d.pdate<=? and (d.mybook='RC' or d.mybook='RV') group by d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook,d.gsttype order by d.[etype]"
        Else
            cmd.CommandText = "select 'NO' AS prt,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,d.igstp,d.cgstp,d.sgstp,d.[etype],d.[mybook],D.gsttype " & _
                             "from gstdetail as d where d.pdate>=? and d.pdate<=? and (d.mybook='RC' or d.mybook='RV') group by d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook,d.gsttype order by d.[etype]"
        End If
        cmd.Parameters.AddWithValue("@df", myDateFrom)
        cmd.Parameters.AddWithValue("@dt", myDateTo)
        da = New OleDbDataAdapter(cmd)
        dtEXMP = New DataTable
        da.Fill(dtEXMP)
        ' Only RV lines feed row 7; the RC lines are summed separately for row 8.
        For Each dr In dtEXMP.Select("mybook='RV'")
            ttaxable = ttaxable + Val(dr("taxable"))
            tigst = tigst + Val(dr("igstamo"))
            tcgst = tcgst + Val(dr("cgstamo"))
            tsgst = tsgst + Val(dr("sgstamo"))
            tcess = tcess + 0
        Next
        DGV.Rows.Add()
        With DGV.Rows(DGV.Rows.Count - 1)
            .Cells("sno").Value = "7"
            .Cells("descp").Value = "ITC Reversal"
            .Cells("nos").Value = ""
            ' Row 7 shows the RV sums with their sign flipped. For example, taxable 1000 and IGST
            ' 180 appear as -1000 and -180 in currencyFormat, and a zero total leaves the cell
            ' blank.
            If ttaxable <> 0 Then .Cells("taxable").Value = Format(ttaxable * (-1), currencyFormat) Else .Cells("taxable").Value = ""
            If tigst <> 0 Then .Cells("igst").Value = Format(tigst * (-1), currencyFormat) Else .Cells("igst").Value = ""
            If tcgst <> 0 Then .Cells("cgst").Value = Format(tcgst * (-1), currencyFormat) Else .Cells("cgst").Value = ""
            If tsgst <> 0 Then .Cells("sgst").Value = Format(tsgst * (-1), currencyFormat) Else .Cells("sgst").Value = ""
            If tcess <> 0 Then .Cells("cess").Value = Format(tcess * (-1), currencyFormat) Else .Cells("cess").Value = ""
        End With
        ' Only the amount totals are cleared before row 8. tcnt is untouched, and row 8 shows no
        ' count.
        ttaxable = 0
        tigst = 0
        tcgst = 0
        tsgst = 0
        tcess = 0
        For Each dr In dtEXMP.Select("mybook='RC'")
            ttaxable = ttaxable + Val(dr("taxable"))
            tigst = tigst + Val(dr("igstamo"))
            tcgst = tcgst + Val(dr("cgstamo"))
            tsgst = tsgst + Val(dr("sgstamo"))
            tcess = tcess + 0
        Next
        DGV.Rows.Add()
        With DGV.Rows(DGV.Rows.Count - 1)
            .Cells("sno").Value = "8"
            .Cells("descp").Value = "Tax Paid on Reverse Charges"
            .Cells("nos").Value = ""
            ' Row 8 shows the RC sums with their original sign, each left blank when zero.
            If ttaxable <> 0 Then .Cells("taxable").Value = Format(ttaxable, currencyFormat) Else .Cells("taxable").Value = ""
            If tigst <> 0 Then .Cells("igst").Value = Format(tigst, currencyFormat) Else .Cells("igst").Value = ""
            If tcgst <> 0 Then .Cells("cgst").Value = Format(tcgst, currencyFormat) Else .Cells("cgst").Value = ""
            If tsgst <> 0 Then .Cells("sgst").Value = Format(tsgst, currencyFormat) Else .Cells("sgst").Value = ""
            If tcess <> 0 Then .Cells("cess").Value = Format(tcess, currencyFormat) Else .Cells("cess").Value = ""
        End With
        ttaxable = 0
        tigst = 0
        tcgst = 0
        tsgst = 0
        tcess = 0
        ' The total is rebuilt from the grid's own text rather than from the running totals. Each
        ' cell is stripped of commas and passed to Val, so blank cells count as 0. For example,
        ' "1,000.00" becomes 1000. Every row now in DGV is included: rows 1 to 8 as written, row
        ' 7's negated values, and any rows present before this call.
        For i = 0 To DGV.Rows.Count - 1
            With DGV.Rows(i)
                ttaxable = ttaxable + Val(Replace(.Cells("taxable").Value & String.Empty, ",", ""))
                tigst = tigst + Val(Replace(.Cells("igst").Value & String.Empty, ",", ""))
                tcgst = tcgst + Val(Replace(.Cells("cgst").Value & String.Empty, ",", ""))
                tsgst = tsgst + Val(Replace(.Cells("sgst").Value & String.Empty, ",", ""))
                tcess = tcess + Val(Replace(.Cells("cess").Value & String.Empty, ",", ""))
            End With
        Next

        DGV.Rows.Add()
        With DGV.Rows(DGV.Rows.Count - 1)
            .Cells("sno").Value = ""
            .Cells("descp").Value = "Total of 1 to 6"
            .Cells("descp").Style.Alignment = DataGridViewContentAlignment.MiddleRight
            .Cells("nos").Value = ""

            ' Taxable is always formatted here, even when it is zero. The tax columns stay blank
            ' when their total is zero.
            .Cells("taxable").Value = Format(ttaxable, currencyFormat)
            If tigst <> 0 Then .Cells("igst").Value = Format(tigst, currencyFormat) Else .Cells("igst").Value = ""
            If tcgst <> 0 Then .Cells("cgst").Value = Format(tcgst, currencyFormat) Else .Cells("cgst").Value = ""
            If tsgst <> 0 Then .Cells("sgst").Value = Format(tsgst, currencyFormat) Else .Cells("sgst").Value = ""
            If tcess <> 0 Then .Cells("cess").Value = Format(tcess, currencyFormat) Else .Cells("cess").Value = ""
            ' The colour sets the total row apart from the numbered rows.
            .DefaultCellStyle.ForeColor = Color.DarkGoldenrod
        End With
        'Load For HSN Wise
        cmd = New OleDbCommand
        If DataFrom = "server" Then
            ' HSN inventory totals are grouped by HSN code, details, unit, flag and flg, with
            ' quantity including free units. The non-server branch matches h.nid against
            ' val(i.hsn), turning the item's stored HSN text into a number. The server branch
            ' compares the two directly.
            cmd.CommandText = "select 'NO' AS prt,sum(d.qty+d.free) as qty,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,sum(d.beda) as cess,sum(d.ssex) as adcess,d.flag,d.flg,h.code,h.details,i.unit,i.hsn from dis as d,mdis as m,items as i,hsnmst as h where i.code=d.code AND d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' and h.nid=i.hsn and d.voucher=m.voucher and d.vcn=m.vcn and m.date>=? and m.date<=? AND (m.[type]='P' or m.[type]='B' or m.[type]='Q' or m.[type]='CP' or m.[type]='DP') and m.account='Y' and m.canc<>'Y'  group by d.flag,d.flg,h.code,h.details,i.unit,i.hsn order by h.code,h.details,d.flag,d.flg"
        Else
            cmd.CommandText = "select 'NO' AS prt,sum(d.qty+d.free) as qty,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,sum(d.beda) as cess,sum(d.ssex) as adcess,d.flag,d.flg,h.code,h.details,i.unit,i.hsn from dis as d,mdis as m,items as i,hsnmst as h where i.code=d.code AND d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' and h.nid=val(i.hsn) and d.voucher=m.voucher and d.vcn=m.vcn and m.date>=? and m.date<=? AND ([m.type]='P' or [m.type]='B' or m.[type]='Q' or m.[type]='CP' or m.[type]='DP') and m.account='Y' and m.canc<>'Y' group by d.flag,d.flg,h.code,h.details,i.unit,i.hsn order by h.code,h.details,d.flag,d.flg"
        End If
        cmd.Connection = cn
        cmd.Parameters.AddWithValue("@df", myDateFrom)
        cmd.Parameters.AddWithValue("@dt", myDateTo)
        da = New OleDbDataAdapter(cmd)
        dtHsn = New DataTable
        da.Fill(dtHsn)
        ' hsn holds the previous row's key, so the count only moves when the code-plus-details key
        ' changes.
        Dim hsn As String = String.Empty
        InvNo = 0
        cnt = 0
        tcnt = 0
        ttaxable = 0
        tcgst = 0
        tsgst = 0
        tigst = 0
        tcess = 0

        For Each dr In dtHsn.Select("", "code,details")
            ' The key is the trimmed code joined to the details text. Rows differing only by flag
            ' or unit share a key and sit together thanks to the code,details sort. For example,
            ' keys 1001Wheat, 1001Wheat, 1006Rice give tcnt = 2.
            If hsn <> Trim(dr("code") & String.Empty) & dr("details") Then
                tcnt = tcnt + 1
                cnt = cnt + 1
            End If
            If dr("flag") = "5" Then
                ttaxable = ttaxable + Val(dr("taxable"))
                tigst = tigst + Val(dr("igstamo"))
                tcgst = tcgst + Val(dr("cgstamo"))
                tsgst = tsgst + Val(dr("sgstamo"))
                tcess = tcess + Val(dr("cess")) + Val(dr("adcess"))
            Else
                ttaxable = ttaxable - Val(dr("taxable"))
                tigst = tigst - Val(dr("igstamo"))
                tcgst = tcgst - Val(dr("cgstamo"))
                tsgst = tsgst - Val(dr("sgstamo"))
                tcess = tcess - Val(dr("cess")) - Val(dr("adcess"))
            End If
            hsn = Trim(dr("code") & String.Empty) & dr("details")
        Next
        cmd = New OleDbCommand
        cmd.Connection = cn

        If DataFrom = "server" Then
            ' HSN totals from accounting entries cover books I, DP, CP, RC and RV. Cess and adcess
            ' are literal zeros, so these rows add no cess.
            cmd.CommandText = "select 'NO' AS prt,sum(d.qty) as qty,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,0 as cess,0 as adcess,d.mybook,h.code,h.details,d.unit,d.hsnid from gstdetail as d,hsnmst as h where h.nid=d.hsnid and d.pdate>=? and d.pdate<=? AND (d.mybook='I' or d.mybook='DP' or d.mybook='CP' or d.mybook='RC' or d.mybook='RV') " & _
                        " group by d.mybook,h.code,h.details,d.unit,d.hsnid order by h.code,h.details,d.mybook"
        Else
            cmd.CommandText = "select 'NO' AS prt,sum(d.qty) as qty,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,0 as cess,0 as adcess,d.mybook,h.code,h.details,d.unit,d.hsnid from gstdetail as d,hsnmst as h where h.nid=d.hsnid and d.pdate>=? and d.pdate<=? AND (d.mybook='I' or d.mybook='DP' or d.mybook='CP' or d.mybook='RC' or d.mybook='RV') " & _
                        " group by d.mybook,h.code,h.details,d.unit,d.hsnid order by h.code,h.details,d.mybook"

        End If
        cmd.Parameters.AddWithValue("@df", myDateFrom)
        cmd.Parameters.AddWithValue("@dt", myDateTo)
        da = New OleDbDataAdapter(cmd)
        dtHsnA = New DataTable
        da.Fill(dtHsnA)
        ' This loop never increments tcnt, so row 9's count reflects only HSN keys found in the
        ' inventory data.
        For Each dr In dtHsnA.Rows
            If dr("mybook") = "I" Or dr("mybook") = "CP" Or dr("mybook") = "RC" Then
                ttaxable = ttaxable + Val(dr("taxable"))
                tigst = tigst + Val(dr("igstamo"))
                tcgst = tcgst + Val(dr("cgstamo"))
                tsgst = tsgst + Val(dr("sgstamo"))
                tcess = tcess + 0
            Else
                ttaxable = ttaxable - Val(dr("taxable"))
                tigst = tigst - Val(dr("igstamo"))
                tcgst = tcgst - Val(dr("cgstamo"))
                tsgst = tsgst - Val(dr("sgstamo"))
                tcess = tcess - 0
            End If
        Next
        DGV.Rows.Add()
        With DGV.Rows(DGV.Rows.Count - 1)
            .Cells("sno").Value = "9"
            .Cells("descp").Value = "HSN-wise Summary of Inward Supplies"
            ' Unlike rows 1 to 3, row 9 is filled only when net taxable is strictly positive. A
            ' zero or negative net blanks every cell, including the count. Row 9 is added after
            ' the total row, so it is not part of that sum.
            If ttaxable > 0 Then
                .Cells("nos").Value = tcnt
                .Cells("taxable").Value = Format(ttaxable, currencyFormat)
                If tigst <> 0 Then .Cells("igst").Value = Format(tigst, currencyFormat) Else .Cells("igst").Value = ""
                If tcgst <> 0 Then .Cells("cgst").Value = Format(tcgst, currencyFormat) Else .Cells("cgst").Value = ""
                If tsgst <> 0 Then .Cells("sgst").Value = Format(tsgst, currencyFormat) Else .Cells("sgst").Value = ""
                If tcess <> 0 Then .Cells("cess").Value = Format(tcess, currencyFormat) Else .Cells("cess").Value = ""
            Else
                .Cells("nos").Value = ""
                .Cells("taxable").Value = ""
                .Cells("igst").Value = ""
                .Cells("cgst").Value = ""
                .Cells("sgst").Value = ""
                .Cells("cess").Value = ""
            End If
        End With
        Finally
            ' This runs whether the sections finished or an exception was thrown, so the
            ' connection is always released.
            cn.Close()
            cn.Dispose()
        End Try

    End Sub




End Class
