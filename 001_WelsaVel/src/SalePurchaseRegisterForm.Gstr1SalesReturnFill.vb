' Fills the DGVN grid with a sales-return summary for the period myDateFrom to myDateTo, reading
' both passes over one OleDb connection. A totals row is added first at index 0. The first pass
' adds one grid row per return voucher and tax rate from the dis, mdis and ledgername tables. The
' second pass appends credit-note and debit-note rows from gstdetail, feeding the same running
' totals, so row 0 ends up holding the combined count and sums. The form stays disabled behind the
' wait display while the queries run, and the Finally block restores it even when a query throws.
Imports System.Data.OleDb
Imports System.Math
Imports System.Data.SqlClient
Imports System.Web.Script.Serialization
Imports WavesControlsLib
Imports System.Web
Imports MaterialSkin
Imports MaterialSkin.Controls
Partial Friend Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rebuilds the grid on each call: rows are cleared first, so a repeated call replaces the grid
    ''' rather than appending to it. The Try has no Catch, so an exception reaches the caller after
    ''' Finally runs and the closing focus call is skipped.
    ''' </summary>
    Public Sub Fill_Ledger_NewFormat_GSTR1_SalesReturn_Summery()
        ' Runs before any row is added, because every later step addresses grid cells by column
        ' name (typ, NAME, invno, taxable and so on).
        Align_DGV_NewFormat_GSTR1SalesReturn_Summary()

        ' The same marker is written to the typ cell of each first-pass data row below.
        meAs = "gstr1sRs"
        btnExpotOnly.Text = "Sales Return Only"
        pleasewaitform.lblMsg1.Text = "Generating Summary"
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.Refresh()
        ' The form stays disabled until the Finally block, so the user cannot start another fill
        ' while this one runs.
        Me.Enabled = False

        DGVN.Rows.Clear()
        Dim sql As String
        sql = String.Empty
        Dim sql2 As String = String.Empty

        Dim superchk As Integer = 0
        ' lastvch and lastrate hold the previous row's voucher and rate key; a new grid row starts
        ' only when one of them changes. Starting at zero makes the first data row open a new row
        ' unless its voucher number is itself zero.
        Dim lastvch = 0.0 : Dim lastrate As Double = 0.0
        ' These totals are declared once and never reset between the two passes, so the values
        ' written to row 0 at the end cover both passes.
        Dim total_count As Double = 0, totalamount As Double = 0, totaltaxable As Double = 0
        Dim totalamounw As Double = 0, totalsamamount As Double = 0
        Dim totalntaxamo As Double = 0
        Dim totaligstamo As Double, totalsgstamo As Double, totalcgstamo As Double
        Dim connection As New OleDbConnection
        connection.ConnectionString = connectionString
        Try
        connection.Open()
        ' The two statements differ only in how the type column is bracketed (m.[type] versus
        ' [m.type]). Both select type 'R' vouchers with account 'Y' that are not cancelled, skip
        ' detail lines marked CANCEL or DELETE, and group detail sums per voucher, rate, flag, flg
        ' and tax, so one voucher can give several result rows.
        If DataFrom = "server" Then
            sql = "select 'NO' AS prt,m.unid,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,d.igstp,d.cgstp,d.sgstp,sum(d.beda) as cess,sum(d.ssex) as adcess," &
                "m.[type],m.vcn,m.date,m.voucher,m.salun,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque,d.flag,d.flg,D.tax,l.lname,l.paradd,l.gstno,l.gsttype from dis as d,mdis as m,ledgername as l where l.id=m.codep AND d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' and d.voucher=m.voucher and d.vcn=m.vcn and m.date>=? and m.date<=? AND m.[type]='R' and m.account='Y' and m.canc<>'Y'" &
                " group by m.[type],M.vcn,m.date,m.voucher,m.salun,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque,d.igstp,d.cgstp,d.sgstp,d.flag,d.flg,d.tax,l.lname,l.paradd,l.gstno,l.gsttype,m.unid" &
                " order by m.[type],m.date,m.vcn"
        Else
            sql = "select 'NO' AS prt,m.unid,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,d.igstp,d.cgstp,d.sgstp,sum(d.beda) as cess,sum(d.ssex) as adcess," &
                "m.type,m.vcn,m.date,m.voucher,m.salun,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque,d.flag,d.flg,D.tax,l.lname,l.paradd,l.gstno,l.gsttype from dis as d,mdis as m,ledgername as l where l.id=m.codep AND d.mfritem<>'CANCEL' and d.mfritem<>'DELETE' and d.voucher=m.voucher and d.vcn=m.vcn and m.date>=? and m.date<=? AND [m.type]='R' and m.account='Y' and m.canc<>'Y'" &
                " group by m.type,M.vcn,m.date,m.voucher,m.salun,m.cash,m.final,m.amtCard1,m.amtCard2,m.amtCheque,d.igstp,d.cgstp,d.sgstp,d.flag,d.flg,d.tax,l.lname,l.paradd,l.gstno,l.gsttype,m.unid" &
                " order by m.type,m.date,m.vcn"
        End If

        Dim scmd As OleDbCommand = New OleDbCommand
        scmd.Connection = connection
        scmd.CommandText = sql

        ' OleDb binds '?' placeholders by position, not by name, so the from-date must be added
        ' before the to-date to match the order of the two date conditions.
        scmd.Parameters.AddWithValue("@df", myDateFrom)
        scmd.Parameters.AddWithValue("@dt", myDateTo)

        Dim sda As New OleDbDataAdapter(scmd)
        Dim dset As New DataSet


        ' The result table is named led so the loop below can find it in the DataSet.
        sda.Fill(dset, "led")
        totaligstamo = 00 : totalcgstamo = 00 : totalsgstamo = 00
        ' Row 0 is reserved for totals and is filled in after each pass, so data rows always start
        ' at index 1.
        DGVN.Rows.Add()
        With DGVN.Rows(DGVN.Rows.Count - 1)
            .Cells("typ").Value = "head"
            .Cells("ORDNO").Value = "head"
            .Cells("NAME").Value = "Sales Return Summary Total"
            .Cells("NAME").Style.ForeColor = Color.Red
        End With
        ' With no return rows the first pass is skipped and row 0 keeps only its heading until the
        ' second pass writes totals into it.
        If dset.Tables("led").Rows.Count > 0 Then
            ' Sorting by date, voucher number and rates puts all result rows of one voucher and
            ' rate next to each other, which the change test below relies on to merge them into
            ' one grid row.
            For Each ro1 In dset.Tables("led").Select("type='R'", "date,vcn,igstp,sgstp")
                ' The rate key is igstp + sgstp: a line with cgstp 9 and sgstp 9 gives 9, and a
                ' line with igstp 18 gives 18. When neither the voucher nor the key changes, the
                ' next result row reuses the last grid row and its amounts are added into it.
                If lastvch <> ro1.Item("voucher") Or lastrate <> Val(ro1.Item("igstp") + ro1.Item("sgstp")) Then DGVN.Rows.Add()
                ' Voucher-level figures are counted once per voucher. The bill amount is cash +
                ' final + amtCard1 + amtCard2 + amtCheque, each joined to an empty string so a
                ' null field gives 0 through Val; for example cash 500, final null and amtCard1
                ' 200 give 700. superchk counts vouchers for the row colouring.
                If lastvch <> ro1.Item("voucher") Then totalamount = totalamount + Val(Val(ro1.Item("cash") & String.Empty) + Val(ro1.Item("final") & String.Empty) + Val(ro1.Item("amtCard1") & String.Empty) + Val(ro1.Item("amtCard2") & String.Empty) + Val(ro1.Item("amtCheque") & String.Empty)) : total_count += 1 : superchk += 1
                ' Flag 5 rows are written as credit notes with positive tax amounts. Any other
                ' flag has its tax figures subtracted, so its cells and its share of the totals
                ' come out negative.
                If ro1.Item("flag") = "5" Then
                    With DGVN.Rows(DGVN.Rows.Count - 1)
                        .Cells("voucher").Value = ro1.Item("voucher")
                        .Cells("unid").Value = ro1.Item("unid")
                        .Cells("vchType").Value = ro1.Item("type")
                        .Cells("ORDNO").Value = ""
                        .Cells("NAME").Value = ro1.Item("lname")
                        .Cells("mth").Value = myDateFrom
                        .Cells("yr").Value = myDateTo
                        .Cells("gstin").Value = ro1.Item("gstno")
                        .Cells("invno").Value = (ro1.Item("vcn"))
                        .Cells("invdate").Value = Format(ro1.Item("date"), "dd-MMM-yy")
                        .Cells("doctype").Value = "Cn"
                        ' Shows the IGST rate when it is above zero, otherwise CGST plus SGST;
                        ' cgstp 9 and sgstp 9 give "18.00".
                        .Cells("rate").Value = IIf(ro1.Item("igstp") > 0, Format(Val(ro1.Item("igstp")), "0.00"), Format(Val(ro1.Item("cgstp") + ro1.Item("sgstp")), "0.00"))
                        ' The amount cell is overwritten, not accumulated, with the voucher's bill
                        ' total, so every rate row of one voucher shows the same full amount.
                        .Cells("amount").Value = Format(Val(ro1.Item("cash") & String.Empty) + Val(ro1.Item("final") & String.Empty) + Val(ro1.Item("amtCard1") & String.Empty) + Val(ro1.Item("amtCard2") & String.Empty) + Val(ro1.Item("amtCheque") & String.Empty), currencyFormat)
                        totalamounw = totalamounw + Val(ro1.Item("cash") & String.Empty) + Val(ro1.Item("final") & String.Empty) + Val(ro1.Item("amtCard1") & String.Empty) + Val(ro1.Item("amtCard2") & String.Empty) + Val(ro1.Item("amtCheque") & String.Empty)
                        totalsamamount = totalsamamount + Val(ro1.Item("cash") & String.Empty) + Val(ro1.Item("final") & String.Empty) + Val(ro1.Item("amtCard1") & String.Empty) + Val(ro1.Item("amtCard2") & String.Empty) + Val(ro1.Item("amtCheque") & String.Empty)
                        ' Each tax cell accumulates. The previous formatted text has its thousands
                        ' commas stripped so Val can read all of it: "1,200.00" becomes 1200, and
                        ' adding a taxable of 300 gives 1500, which is formatted back with
                        ' currencyFormat. Without stripping, Val would stop at the comma and read
                        ' 1.
                        .Cells("taxable").Value = Format(Val(Replace(.Cells("taxable").Value & String.Empty, ",", "")) + Val(ro1.Item("taxable")), currencyFormat)
                        .Cells("igst").Value = Format(Val(Replace(.Cells("igst").Value & String.Empty, ",", "")) + Val(ro1.Item("igstamo") & String.Empty), currencyFormat)
                        .Cells("sgst").Value = Format(Val(Replace(.Cells("sgst").Value & String.Empty, ",", "")) + Val(ro1.Item("sgstamo") & String.Empty), currencyFormat)
                        .Cells("cgst").Value = Format(Val(Replace(.Cells("cgst").Value & String.Empty, ",", "")) + Val(ro1.Item("cgstamo") & String.Empty), currencyFormat)
                        .Cells("namount").Value = Format(Val(Replace(.Cells("namount").Value & String.Empty, ",", "")) + (Val(ro1.Item("igstamo")) + Val(ro1.Item("sgstamo")) + Val(ro1.Item("cgstamo"))), currencyFormat)
                        ' Cess plus additional cess is shown only when the running sum is
                        ' positive; otherwise the cell shows a dash.
                        .Cells("ntax").Value = IIf(Val(Replace(.Cells("ntax").Value & String.Empty, ",", "")) + Val(ro1.Item("cess") + ro1.Item("adcess")) > 0, Format(Val(Replace(.Cells("ntax").Value & String.Empty, ",", "")) + Val(ro1.Item("cess") + ro1.Item("adcess")), currencyFormat), "- ")
                        ' Marks the source row as printed in the DataSet and tags the grid row
                        ' with the same marker stored in meAs.
                        ro1.Item("prt") = "YES" : .Cells("typ").Value = "gstr1sRs"
                        totaltaxable += Val(ro1.Item("taxable")) : totaligstamo = totaligstamo + ro1.Item("igstamo") : totalcgstamo = totalcgstamo + ro1.Item("cgstamo") : totalsgstamo = totalsgstamo + ro1.Item("sgstamo") : totalntaxamo = totalntaxamo + (ro1.Item("cess") + ro1.Item("adcess"))
                        ' Rows for odd-numbered vouchers turn purple, so consecutive vouchers
                        ' alternate colour. All rate rows of one voucher share its colour because
                        ' superchk changes only on a new voucher.
                        If superchk Mod 2 <> 0 Then
                            .DefaultCellStyle.ForeColor = System.Drawing.Color.Purple
                        End If
                    End With
                Else
                    ' Mirrors the flag 5 branch with each tax figure and total subtracted, while
                    ' the amount cell still shows the positive bill total. The doctype cell is
                    ' left unset here, and cess is shown as a negative number instead of a dash.
                    With DGVN.Rows(DGVN.Rows.Count - 1)
                        .Cells("voucher").Value = ro1.Item("voucher")
                        .Cells("unid").Value = ro1.Item("unid")
                        .Cells("vchType").Value = ro1.Item("type")
                        .Cells("ORDNO").Value = ""
                        .Cells("NAME").Value = ro1.Item("lname")
                        .Cells("mth").Value = myDateFrom
                        .Cells("yr").Value = myDateTo
                        .Cells("gstin").Value = ro1.Item("gstno")
                        .Cells("invno").Value = (ro1.Item("vcn"))
                        .Cells("invdate").Value = Format(ro1.Item("date"), "dd-MMM-yy")
                        .Cells("rate").Value = IIf(ro1.Item("igstp") > 0, Format(Val(ro1.Item("igstp")), "0.00"), Format(Val(ro1.Item("cgstp") + ro1.Item("sgstp")), "0.00"))
                        .Cells("amount").Value = Format(Val(ro1.Item("cash") & String.Empty) + Val(ro1.Item("final") & String.Empty) + Val(ro1.Item("amtCard1") & String.Empty) + Val(ro1.Item("amtCard2") & String.Empty) + Val(ro1.Item("amtCheque") & String.Empty), currencyFormat)
                        totalamounw = totalamounw - (Val(ro1.Item("cash") & String.Empty) + Val(ro1.Item("final") & String.Empty) + Val(ro1.Item("amtCard1") & String.Empty) + Val(ro1.Item("amtCard2") & String.Empty) + Val(ro1.Item("amtCheque") & String.Empty))
                        totalsamamount = totalsamamount - (Val(ro1.Item("cash") & String.Empty) + Val(ro1.Item("final") & String.Empty) + Val(ro1.Item("amtCard1") & String.Empty) + Val(ro1.Item("amtCard2") & String.Empty) + Val(ro1.Item("amtCheque") & String.Empty))
                        .Cells("taxable").Value = Format(Val(Replace(.Cells("taxable").Value & String.Empty, ",", "")) - Val(ro1.Item("taxable")), currencyFormat)
                        .Cells("igst").Value = Format(Val(Replace(.Cells("igst").Value & String.Empty, ",", "")) - Val(ro1.Item("igstamo") & String.Empty), currencyFormat)
                        .Cells("sgst").Value = Format(Val(Replace(.Cells("sgst").Value & String.Empty, ",", "")) - Val(ro1.Item("sgstamo") & String.Empty), currencyFormat)
                        .Cells("cgst").Value = Format(Val(Replace(.Cells("cgst").Value & String.Empty, ",", "")) - Val(ro1.Item("cgstamo") & String.Empty), currencyFormat)
                        .Cells("namount").Value = Format(Val(Replace(.Cells("namount").Value & String.Empty, ",", "")) - (Val(ro1.Item("igstamo")) + Val(ro1.Item("sgstamo")) + Val(ro1.Item("cgstamo"))), currencyFormat)
                        totaltaxable -= Val(ro1.Item("taxable"))
                        .Cells("ntax").Value = Format(Val(Replace(.Cells("ntax").Value & String.Empty, ",", "")) - Val(ro1.Item("cess") + ro1.Item("adcess")), currencyFormat)
                        ro1.Item("prt") = "YES" : .Cells("typ").Value = "gstr1sRs"
                        totaligstamo -= ro1.Item("igstamo") : totalcgstamo -= ro1.Item("cgstamo") : totalsgstamo -= ro1.Item("sgstamo") : totalntaxamo -= (ro1.Item("cess") + ro1.Item("adcess"))
                        If superchk Mod 2 <> 0 Then
                            .DefaultCellStyle.ForeColor = System.Drawing.Color.Purple
                        End If
                    End With
                End If
                ' Stored after the row is written so the next iteration compares against this
                ' row's voucher and rate key.
                lastvch = ro1.Item("voucher") : lastrate = Val(ro1.Item("igstp") + ro1.Item("sgstp"))
            Next
            ' Row 0 receives the first-pass totals. The count is the number of distinct vouchers;
            ' the amount uses currencyFormat, while the GST columns use plain "0.00".
            With DGVN.Rows(0)
                .Cells("invno").Value = "Count " & total_count
                .Cells("amount").Value = Format(totalamount, currencyFormat)
                .Cells("taxable").Value = Format(totaltaxable, "0.00")
                .Cells("igst").Value = Format(totaligstamo, "0.00")
                .Cells("cgst").Value = Format(totalcgstamo, "0.00")
                .Cells("sgst").Value = Format(totalsgstamo, "0.00")
                .Cells("namount").Value = Format(totaligstamo + totalsgstamo + totalcgstamo, "0.00")
                .Cells("ntax").Value = Format(totalntaxamo, "0.00")
            End With
            ' A frozen row stays in view while the grid scrolls, which keeps the totals visible.
            DGVN.Rows(0).Frozen = True
        End If

        '///////////////////////////////////////purchase////////////////////////////////////////
        superchk = 0
        ' Resets grouping for the second pass. Together with superchk being zeroed above, this
        ' makes the first note open its own row.
        lastvch = 0.0 : lastrate = 0.0
        ' A fresh command starts with an empty parameter list, so the two dates can be added again
        ' in the same positional order.
        scmd = New OleDbCommand
        ' Both branches send the same text. It reads gstdetail lines of books DS and CS in the
        ' period that carry IGST or SGST, finds the party through the voucher's e_no 1 entry, and
        ' returns gsttype as tax for the filter below. The left joins keep lines with no matching
        ' voucher or ledger, leaving name and GSTIN null.
        If DataFrom = "server" Then
            scmd.CommandText = "select 'NO' AS prt,v.unid,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,d.pamount,d.igstp,d.cgstp,d.sgstp,d.[etype],d.[mybook],D.gsttype as tax,D.VCN,d.voucher,d.pdate,d.invno,d.invdate,l.lname,l.paradd,l.gstno,l.gsttype" & _
                " from (gstdetail as d left join vouchers as v on (v.voucher=d.voucher and v.e_no=1)) left join ledgername as l on (l.id=v.pcode ) where d.pdate>=? and d.pdate<=? and (d.mybook='DS' or d.mybook='CS') and (d.igsta<>0 or d.sgsta<>0)" & _
                " group by d.vcn,d.pdate,l.lname,l.paradd,l.gstno,l.gsttype,d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook,d.gsttype,d.pamount,d.invno,d.invdate,d.voucher,v.unid" & _
                " order by d.pdate,d.vcn"
        Else
            scmd.CommandText = "select 'NO' AS prt,v.unid,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,d.pamount,d.igstp,d.cgstp,d.sgstp,d.[etype],d.[mybook],D.gsttype as tax,D.VCN,d.voucher,d.pdate,d.invno,d.invdate,l.lname,l.paradd,l.gstno,l.gsttype" & _
                " from (gstdetail as d left join vouchers as v on (v.voucher=d.voucher and v.e_no=1)) left join ledgername as l on (l.id=v.pcode ) where d.pdate>=? and d.pdate<=? and (d.mybook='DS' or d.mybook='CS') and (d.igsta<>0 or d.sgsta<>0)" & _
                " group by d.vcn,d.pdate,l.lname,l.paradd,l.gstno,l.gsttype,d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook,d.gsttype,d.pamount,d.invno,d.invdate,d.voucher,v.unid" & _
                " order by d.pdate,d.vcn"
        End If

        scmd.Connection = connection
        scmd.Parameters.AddWithValue("@df", myDateFrom)
        scmd.Parameters.AddWithValue("@dt", myDateTo)
        sda = New OleDbDataAdapter(scmd)
        Dim dset2 As New DataTable
        ' Fills a plain DataTable on the connection that is still open; it is closed only in
        ' Finally.
        sda.Fill(dset2)

        ' Keeps only rows whose tax text starts with T, sorted by posting date, voucher number and
        ' rates, so the same merge-by-voucher-and-rate rule as the first pass applies.
        For Each ro1 In dset2.Select("substring(tax,1,1)='T'", "pdate,vcn,igstp,sgstp")
            ' The superchk = 0 test forces a new row for the first note; otherwise a first note
            ' with voucher 0 and rate key 0 would be merged into the last existing row.
            If lastvch <> ro1.Item("voucher") Or lastrate <> Val(ro1.Item("igstp") + ro1.Item("sgstp")) Or superchk = 0 Then DGVN.Rows.Add()
            If lastvch <> ro1.Item("voucher") Then
                ' pamount moves the grand amount once per voucher: CS adds and DS subtracts. A CS
                ' note of 1180 followed by a DS note of 590 changes the total by +1180 and then
                ' -590, a net of +590.
                If ro1.Item("mybook") = "CS" Then totalamount = totalamount + Val(ro1.Item("pamount") & String.Empty) Else totalamount = totalamount - Val(ro1.Item("pamount") & String.Empty)
                total_count += 1 : superchk += 1
            End If
            With DGVN.Rows(DGVN.Rows.Count - 1)
                .Cells("voucher").Value = ro1.Item("voucher")
                .Cells("unid").Value = ro1.Item("unid")
                .Cells("vchType").Value = ro1.Item("mybook")
                .Cells("ORDNO").Value = ""
                .Cells("NAME").Value = ro1.Item("lname")
                .Cells("mth").Value = myDateFrom
                .Cells("yr").Value = myDateTo
                .Cells("gstin").Value = ro1.Item("gstno")
                .Cells("invno").Value = (ro1.Item("vcn"))
                .Cells("invdate").Value = Format(ro1.Item("pdate"), "dd-MMM-yy")
                .Cells("rate").Value = IIf(ro1.Item("igstp") > 0, Format(Val(ro1.Item("igstp")), "0.00"), Format(Val(ro1.Item("cgstp") + ro1.Item("sgstp")), "0.00"))
                ' CS lines are credit notes (Cn) and are added in; DS lines are debit notes (Dn)
                ' and are subtracted.
                If ro1.Item("mybook") = "CS" Then
                    .Cells("doctype").Value = "Cn"
                    ' Unlike the first pass, the amount cell here accumulates pamount for each
                    ' merged line, and totalamounw and totalsamamount also add pamount per line
                    ' rather than per voucher.
                    .Cells("amount").Value = Format(Val(Replace(.Cells("amount").Value & String.Empty, ",", "")) + Val(ro1.Item("pamount") & String.Empty), currencyFormat)
                    totalamounw += (Val(ro1.Item("pamount") & String.Empty))
                    totalsamamount += (Val(ro1.Item("pamount") & String.Empty))
                    ' A taxable value of zero or less puts a dash in the cell instead of
                    ' accumulating into it.
                    .Cells("taxable").Value = IIf(ro1.Item("taxable") > 0, Format(Val(Replace(.Cells("taxable").Value & String.Empty, ",", "")) + Val(ro1.Item("taxable")), currencyFormat), "- ")
                    .Cells("igst").Value = Format(Val(Replace(.Cells("igst").Value & String.Empty, ",", "")) + Val(ro1.Item("igstamo") & String.Empty), currencyFormat)
                    .Cells("sgst").Value = Format(Val(Replace(.Cells("sgst").Value & String.Empty, ",", "")) + Val(ro1.Item("sgstamo") & String.Empty), currencyFormat)
                    .Cells("cgst").Value = Format(Val(Replace(.Cells("cgst").Value & String.Empty, ",", "")) + Val(ro1.Item("cgstamo") & String.Empty), currencyFormat)
                    .Cells("namount").Value = Format(Val(Replace(.Cells("namount").Value & String.Empty, ",", "")) + (Val(ro1.Item("igstamo")) + Val(ro1.Item("sgstamo")) + Val(ro1.Item("cgstamo"))), currencyFormat)
                    ' Cess is not read from gstdetail, so this pass always shows a dash and adds
                    ' nothing to the cess total.
                    .Cells("ntax").Value = "- "
                    totaltaxable += Val(ro1.Item("taxable"))
                    totaligstamo = totaligstamo + ro1.Item("igstamo") : totalcgstamo = totalcgstamo + ro1.Item("cgstamo") : totalsgstamo = totalsgstamo + ro1.Item("sgstamo")
                    totalntaxamo = totalntaxamo + 0
                Else
                    ' Same steps as the CS branch with each value subtracted, so DS amounts and
                    ' taxes appear negative in the row and lower the totals.
                    .Cells("doctype").Value = "Dn"
                    .Cells("amount").Value = Format(Val(Replace(.Cells("amount").Value & String.Empty, ",", "")) - Val(ro1.Item("pamount") & String.Empty), currencyFormat)
                    totalamounw -= Val(ro1.Item("pamount") & String.Empty)
                    totalsamamount -= Val(ro1.Item("pamount") & String.Empty)
                    .Cells("taxable").Value = IIf(ro1.Item("taxable") > 0, Format(Val(Replace(.Cells("taxable").Value & String.Empty, ",", "")) - Val(ro1.Item("taxable")), currencyFormat), "- ")
                    .Cells("igst").Value = Format(Val(Replace(.Cells("igst").Value & String.Empty, ",", "")) - Val(ro1.Item("igstamo") & String.Empty), currencyFormat)
                    .Cells("sgst").Value = Format(Val(Replace(.Cells("sgst").Value & String.Empty, ",", "")) - Val(ro1.Item("sgstamo") & String.Empty), currencyFormat)
                    .Cells("cgst").Value = Format(Val(Replace(.Cells("cgst").Value & String.Empty, ",", "")) - Val(ro1.Item("cgstamo") & String.Empty), currencyFormat)
                    .Cells("namount").Value = Format(Val(Replace(.Cells("namount").Value & String.Empty, ",", "")) - (Val(ro1.Item("igstamo")) + Val(ro1.Item("sgstamo")) + Val(ro1.Item("cgstamo"))), currencyFormat)
                    .Cells("ntax").Value = "- "
                    totaltaxable -= Val(ro1.Item("taxable"))
                    totaligstamo = totaligstamo - ro1.Item("igstamo") : totalcgstamo = totalcgstamo - ro1.Item("cgstamo") : totalsgstamo = totalsgstamo - ro1.Item("sgstamo")
                    totalntaxamo = totalntaxamo - 0
                End If
                ' Uses the same odd-voucher colouring as the first pass, counted afresh from the
                ' reset superchk.
                If superchk Mod 2 <> 0 Then
                    .DefaultCellStyle.ForeColor = System.Drawing.Color.Purple
                End If
                ro1.Item("prt") = "YES"
                ' Second-pass rows get the gstr2b2b tag instead of the first-pass marker, so the
                ' two kinds stay distinct in the typ column.
                .Cells("typ").Value = "gstr2b2b"
            End With
            lastrate = Val(ro1.Item("igstp") + ro1.Item("sgstp")) : lastvch = ro1.Item("voucher")
        Next
        ' Overwrites row 0 with the totals of both passes, since the counters carried on from the
        ' first pass. This runs even when the first pass found no rows.
        With DGVN.Rows(0)
            .Cells("invno").Value = "Count " & total_count
            .Cells("amount").Value = Format(totalamount, currencyFormat)
            .Cells("taxable").Value = Format(totaltaxable, "0.00")
            .Cells("igst").Value = Format(totaligstamo, "0.00")
            .Cells("cgst").Value = Format(totalcgstamo, "0.00")
            .Cells("sgst").Value = Format(totalsgstamo, "0.00")
            .Cells("namount").Value = Format(totaligstamo + totalsgstamo + totalcgstamo, "0.00")
            .Cells("ntax").Value = Format(totalntaxamo, "0.00")


        End With


        Finally
        ' Runs on success and on error: it closes the connection, re-enables the form and closes
        ' the wait forms.
        connection.Close()

        Me.Enabled = True
        pleasewaitform.Close()
        WaitShadow.Close()
        End Try
        ' Reached only when no exception was thrown.
        DGVN.Focus()
    End Sub
End Class
