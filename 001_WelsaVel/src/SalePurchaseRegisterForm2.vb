' Builds the B2CL section of a GSTR-1 style summary in the DGVN grid. It covers central invoices
' above 250000 to parties with no GST number. It reads two sources through one OleDb connection:
' sales vouchers from dis/mdis, then entries from gstdetail. It writes both into the same grid
' rows and running totals, so state from the first loop carries into the second. A header row at
' index 0 is added first and filled with the grand totals at the end. Cleanup in Finally restores
' the form and closes the wait windows.
Imports Newtonsoft.Json
Imports OfficeOpenXml.ExcelErrorValue
Imports WelsaVel.AI.Models.GroqAI
Imports WelsaVel.AI.Models

Imports System.Xml.Serialization

Partial Friend Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The caption of this button is set to match the grid's current report mode, here the
    ''' B2CL-only view.
    ''' </summary>
    Public WithEvents btnExpotOnly As WavesButton

    ''' <summary>
    ''' Fills DGVN with one row per invoice and tax rate. Rows are grouped by voucher and by the sum
    ''' igstp+sgstp, and the header row gets the voucher count, invoice total and taxable total.
    ''' </summary>
    Sub fill_Ledger_NewFormat_GSTR1_B2CL()
        Align_DGV_NewFormat_GSTR1_b2cl()
        ' Tags the form's current mode so other handlers on this form can tell which report the
        ' grid now holds.
        meAs = "gstr1B2CL"
        btnExpotOnly.Text = "B2CL Only"

        ' The wait window is closed and reopened so its shadow is realigned to pleasewaitform
        ' before the long queries run.
        pleasewaitform.lblMsg1.Text = "Generating Summary"
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.Refresh()

        ' Keeps the user from interacting while the grid is rebuilt; Finally sets it back even if
        ' a query throws.
        Me.Enabled = False
        DGVN.Rows.Clear()
        Dim da As OleDb.OleDbDataAdapter
        Dim ds As DataSet
        Dim da1 As OleDb.OleDbDataAdapter
        Dim ds1 As DataTable
        Dim sb, sb1 As String
        sb = String.Empty : sb1 = String.Empty

        Dim acon As OleDb.OleDbConnection
        Dim acmd As OleDb.OleDbCommand
        acon = New OleDb.OleDbConnection
        acon.ConnectionString = CompanyModule.connectionString
        acon.Open()
        Try
        ' The two query texts differ only in how the type column is bracketed for each backend.
        ' Both keep sales (type S, account Y) that are not cancelled, with no GST number, a
        ' payment total over 250000 and salun CENTRAL.
        If DataFrom = "server" Then
            sb = "select 'NO' AS prt,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,d.igstp,d.cgstp,d.sgstp,sum(d.beda) as cess,sum(d.ssex) as adcess,m.[type],m.vcn,m.date,m.voucher,m.salun,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque,d.flag,d.flg,D.tax,l.lname,l.paradd,l.gstno,l.gsttype from dis as d,mdis as m,ledgername as l where l.id=m.codep AND d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' and d.voucher=m.voucher and d.vcn=m.vcn and m.date>=? and m.date<=? AND m.[type]='S' and m.account='Y' and (l.gstno='' or l.gstno is null) and (m.cash+m.final+m.amtCard1+m.amtCard2+m.amtCheque)>250000 AND m.salun='CENTRAL'  and m.canc<>'Y' group by m.[type],M.vcn,m.date,m.voucher,m.salun,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque,d.igstp,d.cgstp,d.sgstp,d.flag,d.flg,d.tax,l.lname,l.paradd,l.gstno,l.gsttype order by m.[type],m.date,m.vcn"
        Else
            sb = "select 'NO' AS prt,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,d.igstp,d.cgstp,d.sgstp,sum(d.beda) as cess,sum(d.ssex) as adcess,m.type,m.vcn,m.date,m.voucher,m.salun,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque,d.flag,d.flg,D.tax,l.lname,l.paradd,l.gstno,l.gsttype from dis as d,mdis as m,ledgername as l where l.id=m.codep AND d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' and d.voucher=m.voucher and d.vcn=m.vcn and m.date>=? and m.date<=? AND [m.type]='S' and m.account='Y' and (l.gstno='' or l.gstno is null) and (m.cash+m.final+m.amtCard1+m.amtCard2+m.amtCheque)>250000 AND m.salun='CENTRAL' and m.canc<>'Y'  group by m.type,M.vcn,m.date,m.voucher,m.salun,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque,d.igstp,d.cgstp,d.sgstp,d.flag,d.flg,d.tax,l.lname,l.paradd,l.gstno,l.gsttype order by m.type,m.date,m.vcn"
        End If

        acmd = New OleDb.OleDbCommand
        acmd.Connection = acon
        acmd.CommandText = sb
        ' OleDb binds the ? placeholders by position, not by name, so the from-date must be added
        ' before the to-date.
        acmd.Parameters.AddWithValue("@df", CDate(myDateFrom))
        acmd.Parameters.AddWithValue("@dt", CDate(myDateTo))

        da = New OleDb.OleDbDataAdapter(acmd)
        ds = New DataSet
        da.Fill(ds, "led")

        ' lastvoucher and gsttaxrate remember the previous data row so the loops can decide when a
        ' new grid row starts; slno counts invoices and drives the alternating colour.
        Dim lastvoucher, gsttaxrate As Double
        Dim totalvouchers As Double, slno As Integer
        Dim totalamount, totaltaxableamount, totalcess As Double
        Dim dr2() As DataRow
        ' Row 0 is reserved as the summary row; its totals are written only after both loops
        ' finish.
        DGVN.Rows.Add()
        Dim o As DataGridViewRow = DGVN.Rows(DGVN.Rows.Count - 1)
        o.Cells("typ").Value = "head"
        o.Cells("ordno").Value = "head"
        o.Cells("name").Value = "B 2 C (L)  Total"
        o.Cells("name").Style.ForeColor = Color.Red
        slno = 0 : lastvoucher = 0#
        gsttaxrate = 0#
        totalvouchers = 0#
        totaltaxableamount = 0#
        totalamount = 0#
        totalcess = 0#

        ' Only rows whose tax code starts with T are shown. Sorting by igstp and sgstp within each
        ' voucher keeps equal rates next to each other, so the row-break test below groups them.
        dr2 = ds.Tables("led").Select("type='S' AND substring(tax,1,1)='T'", "date,vcn,igstp,sgstp")
        For Each r As DataRow In dr2
            ' A new grid row starts on the first row, on a new voucher, or when igstp+sgstp
            ' changes. For example, voucher 101 with groups at rate 12 and 18 yields two grid
            ' rows, while two flag groups of 101 at rate 18 share one row.
            If (lastvoucher <> r("voucher") Or Not gsttaxrate = Val(r("igstp") + r("sgstp")) Or slno = 0) Then
                DGVN.Rows.Add()
            End If
            ' The invoice's payment total is counted once per voucher, not once per rate row, so
            ' split rates do not double the amount.
            If lastvoucher <> r("voucher") Then
                totalamount = totalamount + Val((Val(r("cash") & String.Empty) + Val(r("final") & String.Empty) + Val(r("amtCard1") & String.Empty) + Val(r("amtCard2") & String.Empty) + Val(r("amtCheque") & String.Empty)))
                totalvouchers = totalvouchers + 1
                slno = slno + 1
            End If
            ' Rows with flag 9 add their taxable and cess amounts to the current grid row and to
            ' the running totals, and other flags subtract them. For example, a flag-9 group with
            ' taxable 1000 and another group with taxable 200 at the same rate leave namount at
            ' 800.
            If r("flag") = "9" Then
                With DGVN.Rows(DGVN.Rows.Count - 1)
                    .Cells("ordno").Value = ""
                    .Cells("name").Value = r("lname")
                    .Cells("mth").Value = myDateFrom
                    .Cells("yr").Value = myDateTo
                    .Cells("invno").Value = r("vcn")
                    .Cells("invdate").Value = Format(r("date"), "dd-MMM-yyyy")
                    .Cells("states").Value = r("paradd") & String.Empty
                    .Cells("amount").Value = Format((Val(r("cash") & String.Empty) + Val(r("final") & String.Empty) + Val(r("amtCard1") & String.Empty) + Val(r("amtCard2") & String.Empty) + Val(r("amtCheque") & String.Empty)), currencyFormat)
                    .Cells("rtax").Value = IIf((r("igstp") > 0), Format(Val((r("igstp"))), "0.00"), Format(Val(r("cgstp") + r("sgstp")), "0.00"))
                    ' The cell already holds a formatted figure, so commas are stripped before
                    ' Val. Otherwise Val would stop at the first comma and lose the accumulated
                    ' amount.
                    .Cells("namount").Value = Format(Val(Replace(.Cells("namount").Value & String.Empty, ",", "")) + Val(r("taxable")), currencyFormat)
                    totaltaxableamount = totaltaxableamount + Val(r("taxable"))
                    .Cells("ntax").Value = Format(Val(Replace(.Cells("ntax").Value & String.Empty, ",", "")) + Val(r("cess") + r("adcess")), currencyFormat)

                    totalcess = totalcess + Val(r("cess") + r("adcess"))
                    ' Odd invoice numbers are shown in purple so consecutive invoices alternate in
                    ' colour; all rate rows of one invoice share the colour.
                    If slno Mod 2 <> 0 Then
                        .DefaultCellStyle.ForeColor = Color.Purple
                    End If
                    ' Marks the source row in the in-memory table as placed in the grid; nothing
                    ' here writes it back to the database.
                    r("prt") = "YES"
                    .Cells("typ").Value = "b2cl"
                End With

            Else
                ' Same cell layout as the flag-9 branch, but amounts are subtracted from the row
                ' and from the running totals.
                With DGVN.Rows(DGVN.Rows.Count - 1)
                    .Cells("ordno").Value = ""
                    .Cells("name").Value = r("lname")
                    .Cells("mth").Value = myDateFrom
                    .Cells("yr").Value = myDateTo
                    .Cells("invno").Value = r("vcn")
                    .Cells("invdate").Value = Format(r("date"), "dd-MMM-yyyy")
                    .Cells("states").Value = r("paradd") & String.Empty
                    .Cells("amount").Value = Format((Val(r("cash") & String.Empty) + Val(r("final") & String.Empty) + Val(r("amtCard1") & String.Empty) + Val(r("amtCard2") & String.Empty) + Val(r("amtCheque") & String.Empty)), currencyFormat)
                    .Cells("rtax").Value = IIf((r("igstp") > 0), Format(Val((r("igstp"))), "0.00"), Format(Val(r("cgstp") + r("sgstp")), "0.00"))
                    .Cells("namount").Value = Format(Val(Replace(.Cells("namount").Value & String.Empty, ",", "")) - Val(r("taxable")), currencyFormat)
                    totaltaxableamount = totaltaxableamount - Val(r("taxable"))
                    .Cells("ntax").Value = Format(Val(Replace(.Cells("ntax").Value & String.Empty, ",", "")) - Val(r("cess") + r("adcess")), currencyFormat)
                    totalcess = totalcess - Val(r("cess") + r("adcess"))
                    If slno Mod 2 <> 0 Then
                        .DefaultCellStyle.ForeColor = Color.Purple
                    End If
                    r("prt") = "YES"
                    .Cells("typ").Value = "b2cl"
                End With
            End If

            ' Uses igstp+sgstp as the grouping key, matching the row-break test above.
            gsttaxrate = Val(r("igstp") + r("sgstp"))
            lastvoucher = r("voucher")
        Next

        ' The second query reads gstdetail rows in book O that carry IGST or SGST, under the same
        ' unregistered, over-250000 and CENTRAL filters. It finds the party through the voucher
        ' entry with e_no 1.
        acmd = New OleDb.OleDbCommand
        If DataFrom = "server" Then
            acmd.CommandText = "select 'NO' AS prt,v.unid,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,d.pamount,d.igstp,d.cgstp,d.sgstp,d.[etype],d.[mybook],D.gsttype as tax,D.VCN,d.voucher,d.pdate,d.invno,d.invdate,l.lname,l.paradd,l.gstno,l.gsttype from (gstdetail as d left join vouchers as v on (v.voucher=d.voucher and v.e_no=1)) left join ledgername as l on (l.id=v.pcode ) where d.pdate>=? and d.pdate<=? and (d.mybook='O') and (d.igsta<>0 or d.sgsta<>0) and (l.gstno='' or l.gstno is null) and (d.pamount)>250000 AND d.etype='CENTRAL' group by d.vcn,d.pdate,l.lname,l.paradd,l.gstno,l.gsttype,d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook,d.gsttype,d.pamount,d.invno,d.invdate,d.voucher,v.unid order by d.pdate,d.vcn"
        Else
            acmd.CommandText = "select 'NO' AS prt,v.unid,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,d.pamount,d.igstp,d.cgstp,d.sgstp,d.[etype],d.[mybook],D.gsttype as tax,D.VCN,d.voucher,d.pdate,d.invno,d.invdate,l.lname,l.paradd,l.gstno,l.gsttype from (gstdetail as d left join vouchers as v on (v.voucher=d.voucher and v.e_no=1)) left join ledgername as l on (l.id=v.pcode ) where d.pdate>=? and d.pdate<=? and (d.mybook='O') and (d.igsta<>0 or d.sgsta<>0) and (l.gstno='' or l.gstno is null) and (d.pamount)>250000 AND d.etype='CENTRAL' group by d.vcn,d.pdate,l.lname,l.paradd,l.gstno,l.gsttype,d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook,d.gsttype,d.pamount,d.invno,d.invdate,d.voucher,v.unid order by d.pdate,d.vcn"
        End If
        acmd.Connection = acon
        ' Placeholder order again fixes the binding: pdate from, then pdate to.
        acmd.Parameters.AddWithValue("@df", CDate(myDateFrom))
        acmd.Parameters.AddWithValue("@dt", CDate(myDateTo))

        da1 = New OleDb.OleDbDataAdapter(acmd)
        ds1 = New DataTable
        da1.Fill(ds1)

        Dim dr3() As DataRow
        ' Same T-prefix filter and rate ordering as the sales loop, keyed on pdate instead of
        ' date.
        dr3 = ds1.Select("substring(tax,1,1)='T'", "pdate,vcn,igstp,sgstp")
        For Each r As DataRow In dr3
            ' lastvoucher, gsttaxrate and slno still hold the last sales row's values. The first
            ' gstdetail row therefore starts a new grid row unless its voucher and rate equal that
            ' row's, and slno continues the sales numbering.
            If (Not lastvoucher = r("voucher") Or Not gsttaxrate = Val(r("igstp") + r("sgstp")) Or slno = 0) Then
                DGVN.Rows.Add()
            End If
            If lastvoucher <> r("voucher") Then
                ' Here the invoice amount comes from pamount rather than the sum of payment
                ' columns, again added once per voucher.
                totalamount = totalamount + Val(r("pamount") & String.Empty)
                totalvouchers = totalvouchers + 1
                slno = slno + 1
            End If
            Dim w As DataGridViewRow = DGVN.Rows(DGVN.Rows.Count - 1)
            w.Cells("ordno").Value = ""
            w.Cells("name").Value = r("lname")
            w.Cells("mth").Value = myDateFrom
            w.Cells("yr").Value = myDateTo
            w.Cells("invno").Value = r("vcn")
            w.Cells("invdate").Value = Format(r("pdate"), "dd-MMM-yyyy")
            w.Cells("states").Value = r("paradd") & String.Empty
            w.Cells("amount").Value = Format(Val(r("pamount") & String.Empty), currencyFormat)
            w.Cells("rtax").Value = IIf((r("igstp") > 0), Format(Val((r("igstp"))), "0.00"), Format(Val(r("cgstp") + r("sgstp")), "0.00"))
            w.Cells("namount").Value = Format(Val(Replace(w.Cells("namount").Value & String.Empty, ",", "")) + Val(r("taxable")), currencyFormat)
            totaltaxableamount = totaltaxableamount + Val(r("taxable"))
            ' These entries have no cess figure, so the cell shows a dash and the cess total is
            ' left unchanged.
            w.Cells("ntax").Value = "- "
            totalcess = totalcess + 0
            If slno Mod 2 <> 0 Then
                w.DefaultCellStyle.ForeColor = Color.Purple
            End If
            r("prt") = "YES"
            w.Cells("typ").Value = "b2cl"
            w = Nothing
            ' Update the grouping key and voucher after filling the row so the next iteration
            ' compares against this one.
            gsttaxrate = Val(r("igstp") + r("sgstp"))
            lastvoucher = r("voucher")
        Next
        ' Writes the grand totals into the reserved header row: invoice count, summed invoice
        ' amounts and net taxable value from both sources.
        With DGVN.Rows(0)
            .Cells("invno").Value = "Count " & totalvouchers
            .Cells("amount").Value = Format(totalamount, currencyFormat)
            .Cells("namount").Value = Format(totaltaxableamount, currencyFormat)
        End With
        ' Freezing row 0 keeps the totals visible while the user scrolls the detail rows.
        DGVN.Rows(0).Frozen = True
        Finally
        ' Runs whether the queries succeed or throw, so the connection is closed, the form is
        ' re-enabled and both wait windows are dismissed.
        acon.Close()
        Me.Enabled = True
        pleasewaitform.Close()
        WaitShadow.Close()
        End Try
        DGVN.Focus()

    End Sub
End Class
