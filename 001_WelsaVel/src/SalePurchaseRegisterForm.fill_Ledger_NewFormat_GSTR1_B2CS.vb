' Builds the B2CS grid in DGVN from two queries whose rows land in one DataTable: sale lines from
' dis and mdis, then adjustments from gstdetail. Both queries use the date range in myDateFrom and
' myDateTo, and both keep only parties whose GSTIN is empty or null. After the rates are cleaned
' up, rows whose tax code starts with T are walked in state and rate order, and each change of
' state or rate starts a new grid row. Row 0 is a head row that ends up holding the net taxable
' total. The form stays disabled, with the wait window shown, until the build finishes.
Imports System.Data.OleDb
Imports System.Management
Imports System.Text.RegularExpressions
Imports WavesWhatsApp
Imports TaxProEWB.API
Imports TaxProEInvoice.API
Imports System.Security
Imports System.Web
Imports System.Web.UI
Imports CaldaTro
Imports NCalc
Imports MimeKit

Partial Friend Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the GSTR-1 B2CS summary: one grid row per state and tax rate, with the net taxable
    ''' total in the first row.
    ''' </summary>
    Sub fill_Ledger_NewFormat_GSTR1_B2CS()
        ' Sets up DGVN's columns for this summary before any row is added. The cell names written
        ' below (states, rtax, namount, ntax) must exist in that layout.
        Align_DGV_NewFormat_GSTR2_b2cs()
        lblTitle.Text = "GSTR-1   (B 2 C S)"
        meAs = "gstr1B2CS"
        btnExpotOnly.Text = "B2CS Only"

        pleasewaitform.lblMsg1.Text = "Generating Summary"
        WaitShadow.Close()
        WaitShadow.Show()

        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.Refresh()

        ' The form is disabled while the grid is rebuilt and is enabled again only at the end of
        ' the method.
        Me.Enabled = False
        ' Clearing the grid first makes the head row added next row 0, which the total at the end
        ' writes to.
        DGVN.Rows.Clear()

        Dim sql, sql1 As String
        sql = ""
        sql1 = ""
        Dim connection As New OleDbConnection
        connection.ConnectionString = connectionString
        connection.Open()

        ' The head row has typ and ORDNO set to "head", which sets it apart from the "b2cs" data
        ' rows.
        DGVN.Rows.Add()
        With DGVN.Rows(DGVN.Rows.Count - 1)
            .Cells("typ").Value = "head"
            .Cells("ORDNO").Value = "head"
            .Cells("NAME").Value = "B 2 C (S)  Total"
            .Cells("NAME").Style.ForeColor = Color.Red
        End With

        Dim I As Integer = 0
        Dim PAdd As String = String.Empty
        Dim NameTotal, mamount, amount As Double
        mamount = 0 : NameTotal = 0 : amount = 0
        If DataFrom = "server" Then
            ' Takes only sales vouchers from parties with an empty or null GSTIN, skipping
            ' cancelled and deleted lines. Bills up to 250000 count from any state, and larger
            ' ones only when LOCAL. The server text brackets m.[type] and the local text [m.type],
            ' so keep the two in step when editing.
            sql = "select 'NO' AS prt,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,d.igstp,d.cgstp,d.sgstp,sum(d.beda) as cess,sum(d.ssex) as adcess,m.[type],m.salun,d.flag,D.tax,l.paradd from dis as d,mdis as m,ledgername as l where l.id=m.codep AND d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' and d.voucher=m.voucher and d.vcn=m.vcn and m.date>=? and m.date<=? AND m.[type]='S' and m.account='Y' and m.canc<>'Y' and (l.gstno='' or l.gstno is null) and ((m.cash+m.final+m.amtCard1+m.amtCard2+m.amtCheque)<=250000 or ((m.cash+m.final+m.amtCard1+m.amtCard2+m.amtCheque)>=250000 and m.salun='LOCAL')) group by m.[type],m.salun,d.igstp,d.cgstp,d.sgstp,d.flag,d.tax,l.paradd order by L.paradd"
        Else
            sql = "select 'NO' AS prt,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,d.igstp,d.cgstp,d.sgstp,sum(d.beda) as cess,sum(d.ssex) as adcess,m.type,m.salun,d.flag,D.tax,l.paradd from dis as d,mdis as m,ledgername as l where l.id=m.codep AND d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' and d.voucher=m.voucher and d.vcn=m.vcn and m.date>=? and m.date<=? AND [m.type]='S' and m.account='Y' and m.canc<>'Y' and (l.gstno='' or l.gstno is null) and ((m.cash+m.final+m.amtCard1+m.amtCard2+m.amtCheque)<=250000 or ((m.cash+m.final+m.amtCard1+m.amtCard2+m.amtCheque)>=250000 and m.salun='LOCAL')) group by m.type,m.salun,d.igstp,d.cgstp,d.sgstp,d.flag,d.tax,l.paradd order by l.paradd"
        End If

        Dim cmd As New OleDbCommand
        cmd.Connection = connection
        cmd.CommandText = sql
        ' OleDb fills the ? marks by position, not by name, so the from date must be added before
        ' the to date.
        cmd.Parameters.AddWithValue("@df", myDateFrom)
        cmd.Parameters.AddWithValue("@dt", myDateTo)
        Dim da As New OleDbDataAdapter(cmd)
        Dim ds As New DataSet
        da.Fill(ds, "led")

        ' A fresh command is needed because the first one already holds two parameters. The second
        ' query reuses the same open connection.
        cmd = New OleDbCommand
        If DataFrom = "server" Then
            ' The constant flag '9' makes every row from this query add to the totals, and its
            ' cess columns are always zero.
            cmd.CommandText = "select 'NO' AS prt,'9' AS flag,0 as cess,0 as adcess,v.unid,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,d.pamount,d.igstp,d.cgstp,d.sgstp,d.[etype],d.[mybook],D.gsttype as tax,D.VCN,d.voucher,d.pdate,d.invno,d.invdate,l.lname,l.paradd,l.gstno,l.gsttype from (gstdetail as d left join vouchers as v on (v.voucher=d.voucher and v.e_no=1)) left join ledgername as l on (l.id=v.pcode ) where d.pdate>=? and d.pdate<=? and (d.mybook='O') and (d.igsta<>0 or d.sgsta<>0) and (l.gstno='' or l.gstno is null) and ((d.pamount)<=250000 OR ((d.pamount)>250000 AND d.etype='LOCAL')) group by d.vcn,d.pdate,l.lname,l.paradd,l.gstno,l.gsttype,d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook,d.gsttype,d.pamount,d.invno,d.invdate,d.voucher,v.unid order by d.pdate,d.vcn"
        Else
            cmd.CommandText = "select 'NO' AS prt,'9' AS flag,0 as cess,0 as adcess,v.unid,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,d.pamount,d.igstp,d.cgstp,d.sgstp,d.[etype],d.[mybook],D.gsttype as tax,D.VCN,d.voucher,d.pdate,d.invno,d.invdate,l.lname,l.paradd,l.gstno,l.gsttype from (gstdetail as d left join vouchers as v on (v.voucher=d.voucher and v.e_no=1)) left join ledgername as l on (l.id=v.pcode ) where d.pdate>=? and d.pdate<=? and (d.mybook='O') and (d.igsta<>0 or d.sgsta<>0) and (l.gstno='' or l.gstno is null) and ((d.pamount)<=250000 OR ((d.pamount)>250000 AND d.etype='LOCAL')) group by d.vcn,d.pdate,l.lname,l.paradd,l.gstno,l.gsttype,d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook,d.gsttype,d.pamount,d.invno,d.invdate,d.voucher,v.unid order by d.pdate,d.vcn"

        End If

        cmd.Connection = connection
        cmd.Parameters.AddWithValue("@df", myDateFrom)
        cmd.Parameters.AddWithValue("@dt", myDateTo)
        Dim dar As New OleDbDataAdapter(cmd)
        ' Filling the same "led" table appends these rows after the first query's rows. Columns
        ' that only this query returns, such as unid, pamount and invno, are added to the table,
        ' and the earlier rows hold DBNull in them.
        dar.Fill(ds, "led")

        ' When a row has no IGST amount, its IGST rate is zeroed, so the rate column falls back to
        ' cgstp plus sgstp. For example, igstp 18 with igstamo 0 and cgstp 9, sgstp 9 shows as
        ' 18.00.
        For Each rowMst As DataRow In ds.Tables("led").Rows
            If Val(rowMst("igstamo")) = 0 Then
                rowMst("igstp") = 0
            End If
        Next

        Dim found As DataRow()
        ' Only rows whose tax value begins with T are kept; for the second query this is gsttype.
        ' Sorting by paradd, then igstp and cgstp, puts each state and rate pair next to each
        ' other, which the change test below relies on.
        found = ds.Tables("led").Select("substring(tax,1,1)='T'", "paradd,Igstp,cgstp")
        For Each row As DataRow In found
            ' A new grid row starts on the first row (I = 0), or when the state or igstp plus
            ' sgstp differs from the previous row. Otherwise the values add into the current grid
            ' row, so two rows for one state at cgstp 9 and sgstp 9 share one grid row.
            If PAdd <> Trim(row("paradd") & String.Empty) Or amount <> Val(row("igstp") + row("sgstp")) Or I = 0 Then
                DGVN.Rows.Add()
                I = I + 1

            End If

            ' Flag "9" rows add to their group and to the grand total, and every other flag
            ' subtracts. For example, one state at one rate with 1000 under flag "9" and 200 under
            ' another flag shows 800.
            If (row("flag") = "9") Then
                With DGVN.Rows(DGVN.Rows.Count - 1)
                    .Cells("ORDNO").Value = ""
                    .Cells("NAME").Value = "OE"
                    .Cells("mth").Value = myDateFrom
                    .Cells("yr").Value = myDateTo
                    .Cells("states").Value = row("paradd")
                    ' The rate shows igstp when it is above zero, otherwise cgstp plus sgstp, with
                    ' two decimals.
                    .Cells("rtax").Value = IIf(row("igstp") > 0, Format(Val(row("igstp")), "0.00"), Format(Val(row("cgstp") + row("sgstp")), "0.00"))
                    ' The running sum is kept in the cell itself: its formatted text is read back
                    ' by stripping commas and applying Val, and an empty cell reads as 0.
                    .Cells("namount").Value = Format(Val(Replace((.Cells("namount").Value & String.Empty), ",", "")) + Val(row("taxable")), currencyFormat)
                    ' ntax sums cess and additional cess only, not the GST amounts.
                    .Cells("ntax").Value = Format(Val(Replace((.Cells("ntax").Value & String.Empty), ",", "")) + Val(row("cess") + row("adcess")), currencyFormat)
                    ' Odd-numbered grid rows are drawn purple, so the colours alternate by group
                    ' rather than by source row.
                    If I Mod 2 <> 0 Then .DefaultCellStyle.ForeColor = Color.Purple

                    row("prt") = "YES"
                    .Cells("typ").Value = "b2cs"
                    NameTotal = NameTotal + Val(row("taxable"))
                    ' Counts only the added (flag "9") rows.
                    mamount = mamount + 1
                End With
            Else
                With DGVN.Rows(DGVN.Rows.Count - 1)
                    .Cells("ORDNO").Value = ""
                    .Cells("NAME").Value = "OE"
                    .Cells("mth").Value = myDateFrom
                    .Cells("yr").Value = myDateTo
                    .Cells("states").Value = row("paradd")
                    .Cells("rtax").Value = IIf(row("igstp") > 0, Format(Val(row("igstp")), "0.00"), Format(Val(row("cgstp") + row("sgstp")), "0.00"))
                    .Cells("namount").Value = Format(Val(Replace((.Cells("namount").Value & String.Empty), ",", "")) - Val(row("taxable")), currencyFormat)
                    .Cells("ntax").Value = Format(Val(Replace((.Cells("ntax").Value & String.Empty), ",", "")) - Val(row("cess") + row("adcess")), currencyFormat)
                    If I Mod 2 <> 0 Then .DefaultCellStyle.ForeColor = Color.Purple

                    NameTotal = NameTotal - Val(row("taxable"))
                    row("prt") = "YES"
                    .Cells("typ").Value = "b2cs"
                End With
            End If

            ' This row's state and rate become the comparison point for the next row.
            PAdd = Trim(row("paradd") & String.Empty)
            amount = Val(row("igstp") + row("sgstp"))
        Next
        ' Row 0 gets only the net taxable total; its other amount cells stay empty.
        DGVN.Rows(0).Cells("namount").Value = Format(NameTotal, currencyFormat)

        ' Freezing row 0 keeps the total in view while the grid scrolls.
        DGVN.Rows(0).Frozen = True
        connection.Close()
        Me.Enabled = True

        pleasewaitform.Close() : WaitShadow.Close()
        DGVN.Focus()
    End Sub
End Class
