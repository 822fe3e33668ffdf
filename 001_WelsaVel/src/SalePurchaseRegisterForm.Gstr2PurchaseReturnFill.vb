' Fills the DGVN grid with a purchase-return summary for the myDateFrom–myDateTo range, with a
' header row of totals at index 0. It runs two queries over one open OleDb connection:
' purchase-return bills (master type 'B') and then debit/credit notes from gstdetail in the DP or
' CP books. Each query result row is written as a grid row, and running sums are kept in local
' variables. The variables i and vch carry over from the first loop into the second, so voucher
' counts, alternating colours and totals continue across both sections. The form stays disabled
' under a wait overlay until the Finally block restores it.
Imports System.Data.OleDb

Partial Class SalePurchaseRegisterForm
    Inherits Form

    ''' <summary>
    ''' Sets the grid layout and the meAs mode first, so other code on the form can tell the grid
    ''' now holds this report. After that it shows the wait form and disables the form so no input
    ''' arrives while rows are added.
    ''' </summary>
    Public Sub Fill_Ledger_NewFormat_GSTR2_PurchaseReturn_Summery()
        Align_DGV_NewFormat_GSTR2_PurchaseReturn()
        meAs = "gstr2PR"
        btnExpotOnly.Text = "Purchase Return Only"
        pleasewaitform.lblMsg1.Text = "Generating Summary"
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.Refresh()
        Me.Enabled = False
        ' Clearing the rows here means the head row added below is always index 0, which the
        ' totals code at the end relies on.
        DGVN.Rows.Clear()
        Dim cmd = ""
        Dim headline = ""

        Dim newcon As New OleDbConnection
        newcon.ConnectionString = connectionString
        ' The Try has no Catch, so a failed query still raises its error, but only after the
        ' Finally block has closed the connection and re-enabled the form.
        Try
        newcon.Open()

        ' The two command texts differ only in how the type column is bracketed. The grouping
        ' yields one result row per voucher per distinct rate and flag combination, with the
        ' detail amounts summed.
        If DataFrom = "server" Then
            cmd = "select 'NO' AS prt,m.unid,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,d.igstp,d.cgstp,d.sgstp,sum(d.beda) as cess,sum(d.ssex) as adcess,m.[type],m.vcn,m.date,m.voucher,m.salun,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque,d.flag,d.flg,D.tax,l.lname,l.paradd,l.gstno,l.gsttype from dis as d,mdis as m,ledgername as l where l.id=m.codep AND d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' and d.voucher=m.voucher and d.vcn=m.vcn and m.date>=? and m.date<=? AND m.[type]='B' and m.account='Y' and m.canc<>'Y' group by m.[type],M.vcn,m.date,m.voucher,m.salun,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque,d.igstp,d.cgstp,d.sgstp,d.flag,d.flg,d.tax,l.lname,l.paradd,l.gstno,l.gsttype,m.unid order by m.[type],m.date,m.vcn"
        Else
            cmd = "select 'NO' AS prt,m.unid,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,d.igstp,d.cgstp,d.sgstp,sum(d.beda) as cess,sum(d.ssex) as adcess,m.type,m.vcn,m.date,m.voucher,m.salun,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque,d.flag,d.flg,D.tax,l.lname,l.paradd,l.gstno,l.gsttype from dis as d,mdis as m,ledgername as l where l.id=m.codep AND d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' and d.voucher=m.voucher and d.vcn=m.vcn and m.date>=? and m.date<=? AND [m.type]='B' and m.account='Y' and m.canc<>'Y' group by m.type,M.vcn,m.date,m.voucher,m.salun,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque,d.igstp,d.cgstp,d.sgstp,d.flag,d.flg,d.tax,l.lname,l.paradd,l.gstno,l.gsttype,m.unid order by m.type,m.date,m.vcn"
        End If
        Dim newcmd As New OleDbCommand
        newcmd.Connection = newcon
        newcmd.CommandText = cmd
        ' OleDb matches ? placeholders by position, not by name, so the from-date must be added
        ' before the to-date.
        newcmd.Parameters.AddWithValue("@df", myDateFrom)
        newcmd.Parameters.AddWithValue("@dt", myDateTo)
        Dim newDT As New OleDbDataAdapter(newcmd)
        Dim newDS As New DataSet
        newDT.Fill(newDS, "led")

        Dim mCash As Double = 0
        Dim mTaxable As Double = 0
        Dim msgstamo As Double = 0
        Dim mcgstamo As Double = 0
        Dim migstamo As Double = 0
        Dim mcess As Double = 0
        ' Head row. Its cells are overwritten at the end with counts and totals from both
        ' sections.
        DGVN.Rows.Add()
        With DGVN.Rows(DGVN.Rows.Count - 1)
            .Cells("typ").Value = "head"
            .Cells("ORDNO").Value = "head"
            .Cells("NAME").Value = "Purchase Return Total"
            .Cells("NAME").Style.ForeColor = Color.Red
        End With
        '================ for Purchase Return ========================
        Dim i As Integer = 0
        ' vch holds the previous result row's voucher number, so a change of voucher can be
        ' detected. Starting at 0 makes the first row count as a new voucher unless its voucher is
        ' 0.
        Dim vch As Double = 0
        Dim tIndex As Double = 0
        Dim tAmount As Double = 0
        Dim totalTaxable As Double = 0
        If newDS.Tables("led").Rows.Count > 0 Then
            Dim row As DataRow
            ' Sorting by date, vcn and then rates keeps every rate row of one voucher together,
            ' which the vch comparison depends on.
            For Each row In newDS.Tables("led").Select("type='B'", "date,vcn,igstp,sgstp")
                ' First result row of a voucher. Only this branch adds to i, tIndex and mTaxable,
                ' because the master payment fields repeat on every rate row of the same voucher
                ' and would otherwise be counted more than once.
                If vch <> row("voucher") Then
                    i += 1
                    DGVN.Rows.Add()
                    With DGVN.Rows(DGVN.Rows.Count - 1)
                        .Cells("voucher").Value = row("voucher")
                        .Cells("unid").Value = row("unid")
                        .Cells("vchType").Value = row("type")
                        .Cells("ORDNO").Value = ""
                        .Cells("NAME").Value = row("lname")
                        .Cells("mth").Value = myDateFrom
                        .Cells("yr").Value = myDateTo
                        .Cells("gstin").Value = row("gstno")
                        .Cells("invno").Value = row("vcn")
                        .Cells("doctype").Value = "Dn"
                        .Cells("invdate").Value = Format(row("date"), "dd-MMM-yy")
                        ' IIf is a function, so both formatted branches are evaluated before one
                        ' is picked. For example, igstp 0, cgstp 9 and sgstp 9 gives "18.00".
                        .Cells("rate").Value = IIf(row("igstp") > 0, Format(Val(row("igstp")), "0.00"), Format(Val(row("cgstp") + row("sgstp")), "0.00"))
                        ' The grid row is new, so the existing cell is empty and Val gives 0. The
                        ' amount is therefore the sum of cash, final, both card amounts and cheque
                        ' for this voucher.
                        .Cells("amount").Value = Format(Val(.Cells("amount").Value & String.Empty) + (Val(row("cash") & String.Empty) + Val(row("final") & String.Empty) + Val(row("amtCard1") & String.Empty) + Val(row("amtCard2") & String.Empty) + Val(row("amtCheque") & String.Empty)), currencyFormat)
                        mCash += Val(row("cash") & String.Empty) + Val(row("cash") & String.Empty) + Val(row("amtCard1") & String.Empty) + Val(row("amtCard2") & String.Empty) + Val(row("amtCheque") & String.Empty)
                        tAmount += Val(row("cash") & String.Empty) + Val(row("cash") & String.Empty) + Val(row("amtCard1") & String.Empty) + Val(row("amtCard2") & String.Empty) + Val(row("amtCheque") & String.Empty)
                        ' Commas are stripped before Val because Val stops at the first comma a
                        ' currency format may insert. For example, "1,250.00" would read as 1. A
                        ' non-positive taxable value shows as "- ".
                        .Cells("taxable").Value = IIf(row("taxable") > 0, Format(Val(Replace(.Cells("taxable").Value & String.Empty, ",", "")) + Val(row("taxable")), currencyFormat), "- ")
                        .Cells("igst").Value = Format(Val(.Cells("igst").Value & String.Empty) + Val(row("igstamo") & String.Empty), currencyFormat)
                        .Cells("sgst").Value = Format(Val(.Cells("sgst").Value & String.Empty) + Val(row("sgstamo") & String.Empty), currencyFormat)
                        .Cells("cgst").Value = Format(Val(.Cells("cgst").Value & String.Empty) + Val(row("cgstamo") & String.Empty), currencyFormat)
                        .Cells("namount").Value = Format(Val(Replace(.Cells("namount").Value & String.Empty, ",", "")) + (Val(row("igstamo")) + Val(row("sgstamo")) + Val(row("cgstamo"))), currencyFormat)
                        .Cells("ntax").Value = IIf(Val(row("cess") + row("adcess")) > 0, Format(Val(row("cess") + row("adcess")), currencyFormat), "- ")
                        ' i changes only on a new voucher, so every row of one voucher shares a
                        ' colour, and odd-numbered vouchers are shown in purple.
                        If i Mod 2 Then
                            .DefaultCellStyle.ForeColor = Color.Purple
                        End If
                        ' Marks the source DataRow in the in-memory table. The database is not
                        ' changed here.
                        row("prt") = "YES"
                        .Cells("typ").Value = "gstr2PR"
                        mTaxable += Val(Val(row("cash") & String.Empty) + Val(row("final") & String.Empty) + Val(row("amtCard1") & String.Empty) + Val(row("amtCard2") & String.Empty) + Val(row("amtCheque") & String.Empty))
                        totalTaxable += Val(row("taxable"))
                        migstamo += row("igstamo")
                        mcgstamo += row("cgstamo")
                        msgstamo += row("sgstamo")
                        mcess += row("cess") + row("adcess")
                        tIndex += 1
                    End With
                Else
                    ' A further rate row of the same voucher still gets its own grid row. It
                    ' repeats the voucher's details and amount but adds only tax and taxable
                    ' values to the totals.
                    DGVN.Rows.Add()
                    With DGVN.Rows(DGVN.Rows.Count - 1)
                        .Cells("voucher").Value = row("voucher")
                        .Cells("unid").Value = row("unid")
                        .Cells("vchType").Value = row("type")
                        .Cells("ORDNO").Value = ""
                        .Cells("NAME").Value = row("lname")
                        .Cells("mth").Value = myDateFrom
                        .Cells("yr").Value = myDateTo
                        .Cells("gstin").Value = row("gstno")
                        .Cells("invno").Value = row("vcn")
                        .Cells("doctype").Value = "Dn"
                        .Cells("invdate").Value = Format(row("date"), "dd-MMM-yy")
                        .Cells("rate").Value = IIf(row("igstp") > 0, Format(Val(row("igstp")), "0.00"), Format(Val(row("cgstp") + row("sgstp")), "0.00"))
                        .Cells("amount").Value = Format(Val(.Cells("amount").Value & String.Empty) + (Val(row("cash") & String.Empty) + Val(row("final") & String.Empty) + Val(row("amtCard1") & String.Empty) + Val(row("amtCard2") & String.Empty) + Val(row("amtCheque") & String.Empty)), currencyFormat)
                        mCash += Val(row("cash") & String.Empty) + Val(row("cash") & String.Empty) + Val(row("amtCard1") & String.Empty) + Val(row("amtCard2") & String.Empty) + Val(row("amtCheque") & String.Empty)
                        tAmount += Val(row("cash") & String.Empty) + Val(row("cash") & String.Empty) + Val(row("amtCard1") & String.Empty) + Val(row("amtCard2") & String.Empty) + Val(row("amtCheque") & String.Empty)
                        .Cells("taxable").Value = IIf(row("taxable") > 0, Format(Val(Replace(.Cells("taxable").Value & String.Empty, ",", "")) + Val(row("taxable")), currencyFormat), "- ")
                        .Cells("igst").Value = Format(Val(.Cells("igst").Value & String.Empty) + Val(row("igstamo") & String.Empty), currencyFormat)
                        .Cells("sgst").Value = Format(Val(.Cells("sgst").Value & String.Empty) + Val(row("sgstamo") & String.Empty), currencyFormat)
                        .Cells("cgst").Value = Format(Val(.Cells("cgst").Value & String.Empty) + Val(row("cgstamo") & String.Empty), currencyFormat)
                        .Cells("namount").Value = Format(Val(Replace(.Cells("namount").Value & String.Empty, ",", "")) + (Val(row("igstamo")) + Val(row("sgstamo")) + Val(row("cgstamo"))), currencyFormat)
                        totalTaxable += Val(row("taxable"))
                        .Cells("ntax").Value = IIf(Val(row("cess") + row("adcess")) > 0, Format(Val(row("cess") + row("adcess")), currencyFormat), "- ")
                        If i Mod 2 Then
                            .DefaultCellStyle.ForeColor = Color.Purple
                        End If
                        row("prt") = "YES"
                        .Cells("typ").Value = "gstr2PR"
                        migstamo += row("igstamo")
                        mcgstamo += row("cgstamo")
                        msgstamo += row("sgstamo")
                        mcess += row("cess") + row("adcess")
                    End With
                End If
                ' Saved after both branches so the next result row is compared with this one.
                vch = row("voucher")
            Next
        End If

        '================ for DN CN ========================
        newcmd = New OleDbCommand
        ' Both command texts are identical. The query picks DP and CP book entries with nonzero
        ' IGST or SGST for parties that have a GSTIN, and takes the party from the voucher's
        ' e_no=1 line.
        If DataFrom = "server" Then
            newcmd.CommandText = "select 'NO' AS prt,v.unid,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,d.pamount,d.igstp,d.cgstp,d.sgstp,d.[etype],d.[mybook],D.gsttype as tax,D.VCN,d.voucher,d.pdate,d.invno,d.invdate,l.lname,l.paradd,l.gstno,l.gsttype from (gstdetail as d left join vouchers as v on (v.voucher=d.voucher and v.e_no=1)) left join ledgername as l on (l.id=v.pcode ) where d.pdate>=? and d.pdate<=? and (d.mybook='DP' OR d.mybook='CP') and (d.igsta<>0 or d.sgsta<>0) and l.gstno<>'' group by d.vcn,d.pdate,l.lname,l.paradd,l.gstno,l.gsttype,d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook,d.gsttype,d.pamount,d.invno,d.invdate,d.voucher,v.unid order by d.pdate,d.vcn"
        Else
            newcmd.CommandText = "select 'NO' AS prt,v.unid,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,d.pamount,d.igstp,d.cgstp,d.sgstp,d.[etype],d.[mybook],D.gsttype as tax,D.VCN,d.voucher,d.pdate,d.invno,d.invdate,l.lname,l.paradd,l.gstno,l.gsttype from (gstdetail as d left join vouchers as v on (v.voucher=d.voucher and v.e_no=1)) left join ledgername as l on (l.id=v.pcode ) where d.pdate>=? and d.pdate<=? and (d.mybook='DP' OR d.mybook='CP') and (d.igsta<>0 or d.sgsta<>0) and l.gstno<>'' group by d.vcn,d.pdate,l.lname,l.paradd,l.gstno,l.gsttype,d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook,d.gsttype,d.pamount,d.invno,d.invdate,d.voucher,v.unid order by d.pdate,d.vcn"
        End If
        ' The connection opened above is reused, and the positional parameter order rule applies
        ' here as well.
        newcmd.Connection = newcon
        newcmd.Parameters.AddWithValue("@df", myDateFrom)
        newcmd.Parameters.AddWithValue("@dt", myDateTo)
        Dim newDT1 As New OleDbDataAdapter(newcmd)
        Dim NewDT2 As New DataTable
        newDT1.Fill(NewDT2)

        Dim tgst As Double = 0
        Dim gstRow As DataRow
        ' Only rows whose gsttype (aliased tax) begins with 'T' are used.
        For Each gstRow In NewDT2.Select("substring(tax,1,1)='T'", "pdate,vcn,igstp,sgstp")
            ' A new grid row is started when the voucher changes or when the combined IGST+SGST
            ' rate changes. Rows with the same voucher and rate fall through and add onto the
            ' current grid row. The i = 0 test makes sure the first note gets its own row instead
            ' of writing over the head row when no bills were listed.
            If vch <> gstRow("voucher") Or tgst <> Val(gstRow("igstp") + gstRow("sgstp")) Or i = 0 Then
                DGVN.Rows.Add()
            End If
            ' Per voucher, a DP note adds its pamount to the header amount and a CP note subtracts
            ' it. The count and colour index move on once per voucher.
            If vch <> gstRow("voucher") Then
                If gstRow("mybook") = "DP" Then mTaxable += Val(gstRow("pamount") & String.Empty) Else mTaxable -= Val(gstRow("pamount") & String.Empty)
                tIndex += 1 : i += 1
            End If
            With DGVN.Rows(DGVN.Rows.Count - 1)
                .Cells("voucher").Value = gstRow("voucher")
                .Cells("unid").Value = gstRow("unid")
                .Cells("vchType").Value = gstRow("mybook")
                .Cells("ORDNO").Value = ""
                .Cells("NAME").Value = gstRow("lname")
                .Cells("mth").Value = myDateFrom
                .Cells("yr").Value = myDateTo
                .Cells("gstin").Value = gstRow("gstno")
                .Cells("invno").Value = gstRow("vcn")
                .Cells("invdate").Value = Format(gstRow("pdate"), "dd-MMM-yy")
                .Cells("rate").Value = IIf(gstRow("igstp") > 0, Format(Val(gstRow("igstp")), "0.00"), Format(Val(gstRow("cgstp") + gstRow("sgstp")), "0.00"))
                ' In DP (debit note) rows the values are positive. Amount is overwritten, not
                ' added up, when rows are merged, while taxable and tax cells add on.
                If gstRow("mybook") = "DP" Then
                    .Cells("doctype").Value = "Dn"
                    .Cells("amount").Value = Format(Val(gstRow("pamount") & String.Empty), currencyFormat)
                    mCash += Val(gstRow("pamount") & String.Empty)
                    tAmount += Val(gstRow("pamount") & String.Empty)
                    .Cells("taxable").Value = IIf(gstRow("taxable") > 0, Format(Val(Replace(.Cells("taxable").Value & String.Empty, ",", "")) + Val(gstRow("taxable")), currencyFormat), "- ")
                    .Cells("igst").Value = Format(Val(Replace(.Cells("igst").Value & String.Empty, ",", "")) + Val(gstRow("igstamo") & String.Empty), currencyFormat)
                    .Cells("sgst").Value = Format(Val(Replace(.Cells("sgst").Value & String.Empty, ",", "")) + Val(gstRow("sgstamo") & String.Empty), currencyFormat)
                    .Cells("cgst").Value = Format(Val(Replace(.Cells("cgst").Value & String.Empty, ",", "")) + Val(gstRow("cgstamo") & String.Empty), currencyFormat)
                    .Cells("namount").Value = Format(Val(Replace(.Cells("namount").Value & String.Empty, ",", "")) + (Val(gstRow("igstamo")) + Val(gstRow("sgstamo")) + Val(gstRow("cgstamo"))), currencyFormat)
                    .Cells("ntax").Value = "- "
                    totalTaxable += Val(gstRow("taxable"))
                    migstamo += gstRow("igstamo")
                    mcgstamo += gstRow("cgstamo")
                    msgstamo += gstRow("sgstamo")
                    mcess += 0
                Else
                    ' In CP (credit note) rows every value is negated. For example, a first CP row
                    ' with taxable 500 shows -500.00, and 500 is taken off totalTaxable.
                    .Cells("doctype").Value = "Cn"
                    .Cells("amount").Value = Format(-Val(gstRow("pamount") & String.Empty), currencyFormat)
                    mCash -= Val(gstRow("pamount") & String.Empty)
                    tAmount -= Val(gstRow("pamount") & String.Empty)
                    .Cells("taxable").Value = IIf(gstRow("taxable") > 0, Format(Val(Replace(.Cells("taxable").Value & String.Empty, ",", "")) - Val(gstRow("taxable")), currencyFormat), "- ")
                    .Cells("igst").Value = Format(Val(Replace(.Cells("igst").Value & String.Empty, ",", "")) - Val(gstRow("igstamo") & String.Empty), currencyFormat)
                    .Cells("sgst").Value = Format(Val(Replace(.Cells("sgst").Value & String.Empty, ",", "")) - Val(gstRow("sgstamo") & String.Empty), currencyFormat)
                    .Cells("cgst").Value = Format(Val(Replace(.Cells("cgst").Value & String.Empty, ",", "")) - Val(gstRow("cgstamo") & String.Empty), currencyFormat)
                    .Cells("namount").Value = Format(Val(Replace(.Cells("namount").Value & String.Empty, ",", "")) - (Val(gstRow("igstamo")) + Val(gstRow("sgstamo")) + Val(gstRow("cgstamo"))), currencyFormat)
                    .Cells("ntax").Value = "- "
                    totalTaxable -= Val(gstRow("taxable"))
                    migstamo -= gstRow("igstamo")
                    mcgstamo -= gstRow("cgstamo")
                    msgstamo -= gstRow("sgstamo")
                    mcess -= 0
                End If
                If i Mod 2 Then
                    .DefaultCellStyle.ForeColor = Color.Purple
                End If
                gstRow("prt") = "YES"
                .Cells("typ").Value = "gstr2PR"
            End With
            ' Keeps the rate and voucher of this row so the next row can decide whether to merge
            ' into the current grid row.
            tgst = Val(gstRow("igstp") + gstRow("sgstp")) : vch = gstRow("voucher")
        Next

        ' Row 0 is the head row added after the clear. Its count is bills plus notes, one per
        ' voucher.
        DGVN.Rows(0).Cells("invno").Value = "Count " & tIndex
        ' This header amount is the net of bill totals, plus DP pamounts, minus CP pamounts.
        DGVN.Rows(0).Cells("amount").Value = Format(mTaxable, currencyFormat)
        DGVN.Rows(0).Cells("taxable").Value = Format(totalTaxable, "0.00")
        DGVN.Rows(0).Cells("igst").Value = Format(migstamo, "0.00")
        DGVN.Rows(0).Cells("cgst").Value = Format(mcgstamo, "0.00")
        DGVN.Rows(0).Cells("sgst").Value = Format(msgstamo, "0.00")
        ' The tax total is recomputed from the three sums instead of read back from the row cells.
        DGVN.Rows(0).Cells("namount").Value = Format(migstamo + msgstamo + mcgstamo, "0.00")
        DGVN.Rows(0).Cells("ntax").Value = Format(mcess, "0.00")

        ' Freezing row 0 keeps the totals visible while the rows below scroll.
        DGVN.Rows(0).Frozen = True

        Finally
        ' Runs on success and on error, closing the connection, re-enabling the form and
        ' dismissing the wait forms.
        newcon.Close()
        Me.Enabled = True
        pleasewaitform.Close() : WaitShadow.Close() : DGVN.Focus()
        End Try
    End Sub
End Class
