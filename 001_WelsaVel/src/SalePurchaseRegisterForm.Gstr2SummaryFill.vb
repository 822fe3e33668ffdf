' Builds a GSTR-2 summary in the DGVN grid from two sources within the myDateFrom to myDateTo
' range: purchase vouchers from the mdis and dis tables, then journal tax lines from gstdetail. A
' head row is added first. Each source loop then appends detail rows and adds to shared running
' totals (Taxable, IGST, CGST, SGST, NTax, vCount, V_Amount), which are written into that head row
' after both loops finish. The counters v and vLast carry on from the purchase loop into the
' journal loop, so voucher counting and the alternating colour continue across both sources. The
' form stays disabled with a wait message shown until the Finally block restores it.
Imports System.Data.OleDb
Imports Newtonsoft.Json

Imports System.Data.SqlClient

Partial Friend Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Query errors are not caught here; they reach the caller only after the Finally block has
    ''' closed the connection and re-enabled the form.
    ''' </summary>
    Sub Fill_Ledger_NewFormat_GSTR2_Summery()
        Call Align_DGV_NewFormat_GSTR2()
        ' These are set before the Try, so the mode value and the export button caption change
        ' even if a query later fails.
        meAs = "gstr2"

        btnExpotOnly.Text = "Purchase Only"

        pleasewaitform.lblMsg1.Text = "Generating Summary"
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.Refresh()
        ' Disabling the form blocks user input while the queries run, and only the Finally block
        ' turns it back on.
        Me.Enabled = False

        ' Clearing first makes the head row added below land at index 0, and the totals at the end
        ' write to Rows(0) by that index.
        DGVN.Rows.Clear()
        Dim q As String = String.Empty
        Dim w As String = String.Empty
        Dim dbConnection As New OleDb.OleDbConnection
        Dim Dt_Led As New DataSet
        Dim cmd As OleDbCommand

        dbConnection.ConnectionString = CompanyModule.connectionString
        ' The connection object exists before the Try, so the Finally block can always call Close
        ' on it.
        Try
        dbConnection.Open()

        ' The two texts differ only in how the type column is bracketed, and DataFrom chooses
        ' between them. Both keep accounted, uncancelled 'P' vouchers, drop detail lines marked
        ' CANCEL or DELETE, and sum amounts per voucher and tax-rate group.
        If DataFrom = "server" Then
            q = "select 'NO' AS prt,m.unid,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,d.igstp,d.cgstp,d.sgstp,sum(d.beda) as cess,sum(d.ssex) as adcess,m.[type],m.vcn,m.date,m.voucher,m.salun,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque,d.flag,d.flg,D.tax,l.lname,l.paradd,l.gstno,l.gsttype from dis as d,mdis as m,ledgername as l where l.id=m.codep AND d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' and d.voucher=m.voucher and d.vcn=m.vcn and m.date>=? and m.date<=? AND m.[type]='P' and m.account='Y' and m.canc<>'Y' group by m.[type],M.vcn,m.date,m.voucher,m.salun,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque,d.igstp,d.cgstp,d.sgstp,d.flag,d.flg,d.tax,l.lname,l.paradd,l.gstno,l.gsttype,m.unid order by m.[type],m.date,m.vcn"
        Else
            q = "select 'NO' AS prt,m.unid,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,d.igstp,d.cgstp,d.sgstp,sum(d.beda) as cess,sum(d.ssex) as adcess,m.type,m.vcn,m.date,m.voucher,m.salun,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque,d.flag,d.flg,D.tax,l.lname,l.paradd,l.gstno,l.gsttype from dis as d,mdis as m,ledgername as l where l.id=m.codep AND d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' and d.voucher=m.voucher and d.vcn=m.vcn and m.date>=? and m.date<=? AND [m.type]='P' and m.account='Y' and m.canc<>'Y' group by m.type,M.vcn,m.date,m.voucher,m.salun,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque,d.igstp,d.cgstp,d.sgstp,d.flag,d.flg,d.tax,l.lname,l.paradd,l.gstno,l.gsttype,m.unid order by m.type,m.date,m.vcn"
        End If


        cmd = New OleDbCommand()
        With cmd
            .Connection = dbConnection
            .CommandText = q
            ' OleDb binds each ? by position and ignores these names, so the from date must be
            ' added before the to date.
            .Parameters.AddWithValue("@df", myDateFrom)
            .Parameters.AddWithValue("@dt", myDateTo)
        End With
        Dim adapterLed As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(cmd)
        adapterLed.Fill(Dt_Led, "led")


        Dim dcrYes As Double = 0
        Dim Taxable As Double = 0

        Dim IGST As Double = 0
        Dim CGST As Double = 0
        Dim SGST As Double = 0
        Dim NTax As Double = 0

        ' This head row holds the grand totals and is filled in only after both loops finish; its
        ' "head" markers set it apart from the "gstr2b2b" detail rows.
        DGVN.Rows.Add()
        DGVN.Rows(DGVN.Rows.Count - 1).Cells("typ").Value = "head"
        DGVN.Rows(DGVN.Rows.Count - 1).Cells("ORDNO").Value = "head"
        DGVN.Rows(DGVN.Rows.Count - 1).Cells("NAME").Value = "GSTR-2  Total"
        DGVN.Rows(DGVN.Rows.Count - 1).Cells("NAME").Style.ForeColor = System.Drawing.Color.Red


        ' v counts vouchers and sets the row colour. vLast holds the previous row's voucher
        ' number, vCount sums each voucher's paid amount once, and V_Amount is the voucher count
        ' shown in the head row.
        Dim v As Integer = 0
        Dim vLast As Double = 0
        Dim vCount As Double = 0
        Dim CrAmt As Double = 0
        Dim V_Amount As Double = 0

        If Dt_Led.Tables("led").Rows.Count > 0 Then

            ' Sorting by date and vcn keeps the rows of one voucher next to each other, so
            ' comparing with vLast can spot where a new voucher starts.
            For Each rowLed As DataRow In Dt_Led.Tables("led").Select("type='P'", "date,vcn,igstp,sgstp")

                ' Both branches add one grid row for each rate group. Only this branch increments
                ' v, vCount and V_Amount, so a voucher with three rate groups gives three rows but
                ' is counted once.
                If vLast <> rowLed("voucher") Then
                    v += 1

                    DGVN.Rows.Add()
                    With DGVN.Rows(DGVN.Rows.Count - 1)
                        .Cells("voucher").Value = rowLed("voucher")
                        .Cells("unid").Value = rowLed("unid")
                        .Cells("vchType").Value = rowLed("type")
                        .Cells("ORDNO").Value = ""
                        .Cells("NAME").Value = rowLed("lname")
                        .Cells("mth").Value = myDateFrom
                        .Cells("yr").Value = myDateTo

                        .Cells("gstin").Value = rowLed("gstno")
                        .Cells("invno").Value = rowLed("vcn")
                        .Cells("invdate").Value = Format(rowLed("date"), "dd-MMM-yy")
                        ' The rate shown is IGST when it is positive, otherwise CGST plus SGST;
                        ' for example, cgstp 9 and sgstp 9 give "18.00".
                        .Cells("rate").Value = IIf(rowLed("igstp") > 0, Format(Val(rowLed("igstp")), "0.00"), Format(Val(rowLed("cgstp") + rowLed("sgstp")), "0.00"))
                        ' The cell on a fresh row is empty, so the value is
                        ' cash+final+amtCard1+amtCard2+amtCheque; for example, 100 cash and 900
                        ' final show 1000 in currencyFormat.
                        .Cells("amount").Value = Format(Val(.Cells("amount").Value & String.Empty) + (Val(CStr(rowLed("cash") & String.Empty)) + Val(CStr(rowLed("final") & String.Empty)) + Val(CStr(rowLed("amtCard1") & String.Empty)) + Val(CStr(rowLed("amtCard2") & String.Empty)) + Val(CStr(rowLed("amtCheque") & String.Empty))), currencyFormat)
                        dcrYes = dcrYes + Val(CStr(rowLed("cash") & String.Empty)) + Val(CStr(rowLed("cash") & String.Empty)) + Val(CStr(rowLed("amtCard1") & String.Empty)) + Val(CStr(rowLed("amtCard2") & String.Empty)) + Val(CStr(rowLed("amtCheque") & String.Empty))
                        CrAmt = CrAmt + Val(CStr(rowLed("cash") & String.Empty)) + Val(CStr(rowLed("cash") & String.Empty)) + Val(CStr(rowLed("amtCard1") & String.Empty)) + Val(CStr(rowLed("amtCard2") & String.Empty)) + Val(CStr(rowLed("amtCheque") & String.Empty))

                        ' A taxable sum of zero or less is shown as "- " rather than a number.
                        .Cells("taxable").Value = IIf(rowLed("taxable") > 0, Format(Val(Replace(CStr(.Cells("taxable").Value & String.Empty), ",", "")) + Val(rowLed("taxable")), currencyFormat), "- ")
                        .Cells("igst").Value = Format(Val(.Cells("igst").Value & String.Empty) + Val(CStr(rowLed("igstamo") & String.Empty)), currencyFormat)
                        .Cells("sgst").Value = Format(Val(.Cells("sgst").Value & String.Empty) + Val(CStr(rowLed("sgstamo") & String.Empty)), currencyFormat)
                        .Cells("cgst").Value = Format(Val(.Cells("cgst").Value & String.Empty) + Val(CStr(rowLed("cgstamo") & String.Empty)), currencyFormat)
                        ' namount is the row's total tax, IGST plus SGST plus CGST.
                        .Cells("namount").Value = Format(Val(Replace(CStr(.Cells("namount").Value & String.Empty), ",", "")) + (Val(rowLed("igstamo")) + Val(rowLed("sgstamo")) + Val(rowLed("cgstamo"))), currencyFormat)

                        ' Cess and additional cess are shown together, or "- " when their sum is
                        ' not positive.
                        .Cells("ntax").Value = IIf(Val(rowLed("cess") + rowLed("adcess")) > 0.0, Format(Val(rowLed("cess") + rowLed("adcess")), currencyFormat), "- ")

                        ' Because v changes only when the voucher changes, every row of one
                        ' voucher gets the same colour and neighbouring vouchers alternate.
                        If v Mod 2 <> 0 Then

                            .DefaultCellStyle.ForeColor = Color.Purple
                        End If

                        ' This marks the source DataRow as printed in the local DataSet.
                        rowLed("prt") = "YES"
                        .Cells("typ").Value = "gstr2b2b"

                        ' The paid amount is added once per voucher here; rows for the voucher's
                        ' other rate groups do not add it again.
                        vCount = vCount + Val(Val(CStr(rowLed("cash") & String.Empty)) + Val(CStr(rowLed("final") & String.Empty)) + Val(CStr(rowLed("amtCard1") & String.Empty)) + Val(CStr(rowLed("amtCard2") & String.Empty)) + Val(CStr(rowLed("amtCheque") & String.Empty)))

                        Taxable = Taxable + Val(rowLed("taxable"))
                        IGST += rowLed("igstamo")
                        CGST += rowLed("cgstamo")
                        SGST += rowLed("sgstamo")
                        NTax += rowLed("cess") + rowLed("adcess")
                        V_Amount += 1
                    End With

                Else

                    ' Same voucher as the previous row: a new grid row is still added for the next
                    ' rate group, but the voucher counters stay as they are.
                    DGVN.Rows.Add()
                    With DGVN.Rows(DGVN.Rows.Count - 1)
                        .Cells("voucher").Value = rowLed("voucher")
                        .Cells("unid").Value = rowLed("unid")
                        .Cells("vchType").Value = rowLed("type")
                        .Cells("ORDNO").Value = ""
                        .Cells("NAME").Value = rowLed("lname")
                        .Cells("mth").Value = myDateFrom
                        .Cells("yr").Value = myDateTo

                        .Cells("gstin").Value = rowLed("gstno")
                        .Cells("invno").Value = rowLed("vcn")
                        .Cells("invdate").Value = Format(rowLed("date"), "dd-MMM-yy")
                        .Cells("rate").Value = IIf(rowLed("igstp") > 0, Format(Val(rowLed("igstp")), "0.00"), Format(Val(rowLed("cgstp") + rowLed("sgstp")), "0.00"))
                        .Cells("amount").Value = Format(Val(.Cells("amount").Value & String.Empty) + (Val(CStr(rowLed("cash") & String.Empty)) + Val(CStr(rowLed("final") & String.Empty)) + Val(CStr(rowLed("amtCard1") & String.Empty)) + Val(CStr(rowLed("amtCard2") & String.Empty)) + Val(CStr(rowLed("amtCheque") & String.Empty))), currencyFormat)
                        dcrYes = dcrYes + Val(CStr(rowLed("cash") & String.Empty)) + Val(CStr(rowLed("cash") & String.Empty)) + Val(CStr(rowLed("amtCard1") & String.Empty)) + Val(CStr(rowLed("amtCard2") & String.Empty)) + Val(CStr(rowLed("amtCheque") & String.Empty))
                        CrAmt = CrAmt + Val(CStr(rowLed("cash") & String.Empty)) + Val(CStr(rowLed("cash") & String.Empty)) + Val(CStr(rowLed("amtCard1") & String.Empty)) + Val(CStr(rowLed("amtCard2") & String.Empty)) + Val(CStr(rowLed("amtCheque") & String.Empty))

                        .Cells("taxable").Value = IIf(rowLed("taxable") > 0, Format(Val(Replace(CStr(.Cells("taxable").Value & String.Empty), ",", "")) + Val(rowLed("taxable")), currencyFormat), "- ")
                        .Cells("igst").Value = Format(Val(.Cells("igst").Value & String.Empty) + Val(CStr(rowLed("igstamo") & String.Empty)), currencyFormat)
                        .Cells("sgst").Value = Format(Val(.Cells("sgst").Value & String.Empty) + Val(CStr(rowLed("sgstamo") & String.Empty)), currencyFormat)
                        .Cells("cgst").Value = Format(Val(.Cells("cgst").Value & String.Empty) + Val(CStr(rowLed("cgstamo") & String.Empty)), currencyFormat)
                        .Cells("namount").Value = Format(Val(Replace(CStr(.Cells("namount").Value & String.Empty), ",", "")) + (Val(rowLed("igstamo")) + Val(rowLed("sgstamo")) + Val(rowLed("cgstamo"))), currencyFormat)
                        Taxable = Taxable + Val(rowLed("taxable"))

                        .Cells("ntax").Value = IIf(Val(rowLed("cess") + rowLed("adcess")) > 0.0, Format(Val(rowLed("cess") + rowLed("adcess")), currencyFormat), "- ")

                        If v Mod 2 <> 0 Then

                            .DefaultCellStyle.ForeColor = Color.Purple
                        End If

                        rowLed("prt") = "YES"
                        .Cells("typ").Value = "gstr2b2b"

                        IGST += rowLed("igstamo")
                        CGST += rowLed("cgstamo")
                        SGST += rowLed("sgstamo")

                        NTax += rowLed("cess") + rowLed("adcess")

                    End With

                End If

                ' vLast is updated after every row so the next row is compared with this voucher.
                vLast = rowLed("voucher")

            Next

        End If


        ' A fresh command is built on the same open connection for the journal source, which the
        ' Finally block closes after both reads.
        cmd = New OleDbCommand()
        If DataFrom = "server" Then
            ' gstdetail lines in book 'I' with nonzero IGST or SGST are joined to the first
            ' voucher entry (e_no=1) and its party ledger. The l.gstno<>'' test also drops lines
            ' with no matching ledger, because a NULL comparison is not true.
            cmd.CommandText = "select 'NO' AS prt,v.unid,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,d.pamount,d.igstp,d.cgstp,d.sgstp,d.[etype],d.[mybook],D.gsttype as tax,D.VCN,d.voucher,d.pdate,d.invno,d.invdate,l.lname,l.paradd,l.gstno,l.gsttype from (gstdetail as d left join vouchers as v on (v.voucher=d.voucher and v.e_no=1)) left join ledgername as l on (l.id=v.pcode ) where d.pdate>=? and d.pdate<=? and (d.mybook='I') and (d.igsta<>0 or d.sgsta<>0) and l.gstno<>'' group by d.vcn,d.pdate,l.lname,l.paradd,l.gstno,l.gsttype,d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook,d.gsttype,d.pamount,d.invno,d.invdate,d.voucher,v.unid order by d.pdate,d.vcn"
        Else
            cmd.CommandText = "select 'NO' AS prt,v.unid,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,d.pamount,d.igstp,d.cgstp,d.sgstp,d.[etype],d.[mybook],D.gsttype as tax,D.VCN,d.voucher,d.pdate,d.invno,d.invdate,l.lname,l.paradd,l.gstno,l.gsttype from (gstdetail as d left join vouchers as v on (v.voucher=d.voucher and v.e_no=1)) left join ledgername as l on (l.id=v.pcode ) where d.pdate>=? and d.pdate<=? and (d.mybook='I') and (d.igsta<>0 or d.sgsta<>0) and l.gstno<>'' group by d.vcn,d.pdate,l.lname,l.paradd,l.gstno,l.gsttype,d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook,d.gsttype,d.pamount,d.invno,d.invdate,d.voucher,v.unid order by d.pdate,d.vcn"
        End If

        cmd.Connection = dbConnection
        ' These are positional placeholders again, in the same from-then-to order.
        cmd.Parameters.AddWithValue("@df", myDateFrom)
        cmd.Parameters.AddWithValue("@dt", myDateTo)
        Dim dtSelect As New DataTable
        Dim adp As New OleDbDataAdapter(cmd)
        adp.Fill(dtSelect)

        ' This holds igstp+sgstp of the previous journal row; cgstp is not part of the comparison.
        Dim lastigsrate As Double = 0.0

        ' Only lines whose tax type starts with 'T' are kept (SUBSTRING here is 1-based), sorted
        ' so each voucher's rate groups are adjacent.
        For Each dRow As DataRow In dtSelect.Select("substring(tax,1,1)='T'", "pdate,vcn,igstp,sgstp")

            ' A new grid row starts on a new voucher, a new rate, or when v is 0, so the first
            ' journal row never writes onto the head row. For example, voucher 50 with two lines
            ' at sgstp 9 shares one row, and a third line at sgstp 14 starts another.
            If vLast <> dRow("voucher") Or lastigsrate <> Val(dRow("igstp") + dRow("sgstp")) Or v = 0 Then
                DGVN.Rows.Add()

            End If
            ' Only the first line of each voucher adds its pamount to vCount and increments the
            ' voucher counters.
            If vLast <> dRow("voucher") Then
                vCount += Val(CStr(dRow("pamount") & String.Empty))
                V_Amount += 1
                v += 1
            End If

            ' The last grid row is either the row just added or the row this line is merging into.
            With DGVN.Rows(DGVN.Rows.Count - 1)
                .Cells("voucher").Value = dRow("voucher")
                .Cells("unid").Value = dRow("unid")
                .Cells("vchType").Value = dRow("mybook")
                .Cells("ORDNO").Value = ""
                .Cells("NAME").Value = dRow("lname")
                .Cells("mth").Value = myDateFrom
                .Cells("yr").Value = myDateTo

                .Cells("gstin").Value = dRow("gstno")
                .Cells("invno").Value = dRow("vcn")
                .Cells("invdate").Value = Format(dRow("pdate"), "dd-MMM-yy")
                .Cells("rate").Value = IIf(dRow("igstp") > 0, Format(Val(dRow("igstp")), "0.00"), Format(Val(dRow("cgstp") + dRow("sgstp")), "0.00"))
                ' pamount is the whole voucher's amount, so it is shown once even when journal
                ' rows that share a voucher and rate add up into one grid row.
                .Cells("amount").Value = Format(Val(CStr(dRow("pamount") & String.Empty)), currencyFormat)
                dcrYes = dcrYes + Val(CStr(dRow("pamount") & String.Empty))
                CrAmt = CrAmt + Val(CStr(dRow("pamount") & String.Empty))

                ' Commas are stripped before Val because Val stops at the first comma, so
                ' "1,500.00" would otherwise read as 1 and the running sum would be lost.
                .Cells("taxable").Value = IIf(dRow("taxable") > 0, Format(Val(Replace(CStr(.Cells("taxable").Value & String.Empty), ",", "")) + Val(dRow("taxable")), currencyFormat), "- ")
                .Cells("igst").Value = Format(Val(Replace(CStr(.Cells("igst").Value & String.Empty), ",", "")) + Val(CStr(dRow("igstamo") & String.Empty)), currencyFormat)
                .Cells("sgst").Value = Format(Val(Replace(CStr(.Cells("sgst").Value & String.Empty), ",", "")) + Val(CStr(dRow("sgstamo") & String.Empty)), currencyFormat)
                .Cells("cgst").Value = Format(Val(Replace(CStr(.Cells("cgst").Value & String.Empty), ",", "")) + Val(CStr(dRow("cgstamo") & String.Empty)), currencyFormat)
                .Cells("namount").Value = Format(Val(Replace(CStr(.Cells("namount").Value & String.Empty), ",", "")) + (Val(dRow("igstamo")) + Val(dRow("sgstamo")) + Val(dRow("cgstamo"))), currencyFormat)


                ' The journal source carries no cess, so the cell shows "- " and NTax gets nothing
                ' from these rows.
                .Cells("ntax").Value = "- "


                If v Mod 2 <> 0 Then
                    .DefaultCellStyle.ForeColor = Color.Purple
                End If

                dRow("prt") = "YES"
                .Cells("typ").Value = "gstr2b2b"


                Taxable = Taxable + Val(dRow("taxable"))
                IGST += dRow("igstamo")
                CGST += dRow("cgstamo")
                SGST += dRow("sgstamo")
                NTax += 0.0

            End With
            ' Both trackers are set after each line so the next line can decide whether it merges
            ' into this row.
            lastigsrate = Val(dRow("igstp") + dRow("sgstp"))
            vLast = dRow("voucher")

        Next

        ' For example, 4 purchase vouchers and 2 journal vouchers show "Count 6".
        DGVN.Rows(0).Cells("invno").Value = "Count " & V_Amount
        DGVN.Rows(0).Cells("amount").Value = Format(vCount, currencyFormat)
        ' The tax totals use a fixed "0.00" format, while the amount total uses currencyFormat
        ' like the detail rows.
        DGVN.Rows(0).Cells("taxable").Value = Format(Taxable, "0.00")

        DGVN.Rows(0).Cells("igst").Value = Format(IGST, "0.00")
        DGVN.Rows(0).Cells("cgst").Value = Format(CGST, "0.00")
        DGVN.Rows(0).Cells("sgst").Value = Format(SGST, "0.00")
        DGVN.Rows(0).Cells("namount").Value = Format(IGST + SGST + CGST, "0.00")
        DGVN.Rows(0).Cells("ntax").Value = Format(NTax, "0.00")
        ' Freezing keeps the totals row visible at the top while the detail rows scroll.
        DGVN.Rows(0).Frozen = True

        Finally
        ' This runs whether or not a query fails, so the connection is closed and the form is
        ' usable again.
        dbConnection.Close()
        Me.Enabled = True
        pleasewaitform.Close()
        WaitShadow.Close()
        End Try
        ' Focus is set only when the Try finished without an exception, because a propagating
        ' error skips this line.
        DGVN.Focus()
    End Sub

End Class
