' Builds the GST-R-3B computation grid for the period from myDateFrom to myDateTo. Three OleDb
' queries run in turn on one connection: voucher lines grouped by type and tax code, purchase
' vouchers with their salun field, and manual entries from gstdetail. Each loop adds or subtracts
' grouped rows into totals held outside the method, which it does not reset first, so their
' starting values carry into the result. The grid is then rebuilt from those totals, section by
' section. The last payment rows offset each head's payable tax with that head's own net credit.
' The form stays disabled behind a wait window until the Finally.
Partial Public Class GstR1R2Form
    Inherits System.Windows.Forms.Form

    'GSTR3B
    Public Sub GSTR3_B_fill()
        ' This caption shows only while the wait window is up. It is replaced inside the Try, and
        ' that second text is the one left on screen.
        LblTitle.Text = "GST-R3-B"
        ' Only the message is set here. The wait window itself comes from outside this method and
        ' is closed again in the Finally at the end.
        pleasewaitform.lblMsg1.Text = "Generating Computation"
        ' Closing before showing keeps a single shadow open when this runs again.
        WaitShadow.Close()
        WaitShadow.Show()
        Call WaitShadow.ShadoAlign(pleasewaitform)
        ' The work below runs on the UI thread and blocks painting, so the wait message is drawn
        ' now or not at all until the end.
        pleasewaitform.Refresh()

        ' Input stays blocked until the grid is complete. The Finally at the end re-enables it,
        ' also when a query fails.
        Me.Enabled = False
        Try
        LblTitle.Text = "GST-R-3B"
        ' Each run replaces the grid contents rather than appending to them.
        DGV.Rows.Clear()
        ' sql is used for the first query only. The later queries set CommandText directly on a
        ' new command.
        Dim sql As String = String.Empty
        Dim sqlAdd As String = String.Empty
        Dim cn As OleDb.OleDbConnection
        cn = New OleDb.OleDbConnection
        cn.ConnectionString = connectionString
        ' The connection is opened before the inner Try. A failed Open therefore skips the
        ' connection's Finally but still reaches the outer one, which re-enables the form.
        cn.Open()
        Try

        ' Only detail lines not marked CANCEL, joined to headers whose account is 'Y', are summed.
        ' Grouping by voucher type, the three rates, both flags and the tax code makes each
        ' returned row one total for one such combination.
        If DataFrom = "server" Then
            ' Both branches send the same text, so a change to one must be copied to the other.
            sql = "select 'NO' AS prt,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,d.igstp,d.cgstp,d.sgstp,sum(d.beda) as cess,sum(d.ssex) as adcess,m.type,d.flag,d.flg,D.tax from dis as d,mdis as m where d.voucher=m.voucher and d.vcn=m.vcn and m.date>=? and m.date<=? AND d.mfritem<>'CANCEL' and m.account='Y' group by m.type,d.igstp,d.cgstp,d.sgstp,d.flag,d.flg,d.tax order by m.type"
        Else
            sql = "select 'NO' AS prt,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,d.igstp,d.cgstp,d.sgstp,sum(d.beda) as cess,sum(d.ssex) as adcess,m.type,d.flag,d.flg,D.tax from dis as d,mdis as m where d.voucher=m.voucher and d.vcn=m.vcn and m.date>=? and m.date<=? AND d.mfritem<>'CANCEL' and m.account='Y' group by m.type,d.igstp,d.cgstp,d.sgstp,d.flag,d.flg,d.tax order by m.type"
        End If


        ' All three queries bind the same myDateFrom and myDateTo, so every result set covers the
        ' same period. The first two filter on the voucher date m.date and the third on pdate.
        Dim exe As New OleDb.OleDbCommand
        exe.Connection = cn
        exe.CommandText = sql
        ' OleDb binds "?" placeholders by position and ignores the names, so the start date must
        ' be added before the end date.
        exe.Parameters.AddWithValue("@df", myDateFrom)
        exe.Parameters.AddWithValue("@dt", myDateTo)
        ' The connection is already open, so Fill leaves it open afterwards. It stays open for all
        ' three queries until the inner Finally closes it.
        Dim oledbAdp As OleDb.OleDbDataAdapter = New OleDb.OleDbDataAdapter(exe)
        Dim ds As New DataSet
        oledbAdp.Fill(ds, "led")
        ' With no rows in the range, the sales and purchase totals keep whatever they held before.
        If ds.Tables("led").Rows.Count > 0 Then

            'sale
            Dim dr() As DataRow = ds.Tables("led").Select("[type]='S' or [type]='R' or [type]='W' or [type]='CS' or [type]='DS'", "[type]")
            ' Flag "9" adds to the outward totals and any other flag subtracts. The tax code's
            ' first letter and the rates pick the bucket: T with a nonzero rate goes to (a), T
            ' with both rates zero goes to (b), and E with both rates zero goes to (c). Rows
            ' matching none of these are left out.
            For Each R In dr
                ' For example, a flag "9" group with a tax code starting with T, SGST rate 9 and
                ' taxable 1000 adds 1000 to taxableA. A same-kind group under another flag with
                ' taxable 200 then subtracts, leaving 800.
                If R("flag") = "9" Then
                    ' VB And and Or do not short-circuit, so both rate columns are read for every
                    ' row, even when the tax code does not start with T.
                    If Mid(R("tax"), 1, 1) = "T" And (R("sgstp") > 0 Or R("igstp") > 0) Then
                        ' Appending String.Empty turns a DBNull sum into "", which Val reads as 0,
                        ' so empty groups add nothing.
                        taxableA += Val(R("taxable") & String.Empty)
                        IgstA += Val(R("igstamo") & String.Empty)
                        SgstA += Val(R("sgstamo") & String.Empty)
                        CgstA += Val(R("cgstamo") & String.Empty)
                        ' Cess in the grid is the sum of both cess columns, beda and ssex.
                        CessA = CessA + Val(R("cess") & String.Empty) + Val(R("adcess") & String.Empty)
                    ElseIf Mid(R("tax"), 1, 1) = "T" And R("sgstp") = 0 And R("igstp") = 0 Then
                        ' (b) takes T groups whose SGST and IGST rates are both zero. The CGST
                        ' rate is not tested, so a group with only a CGST rate lands here and not
                        ' in (a).
                        taxableB += Val(R("taxable") & String.Empty)
                        IgstB += Val(R("igstamo") & String.Empty)
                        SgstB += Val(R("sgstamo") & String.Empty)
                        CgstB += Val(R("cgstamo") & String.Empty)
                        CessB = CessB + Val(R("cess") & String.Empty) + Val(R("adcess") & String.Empty)
                    ElseIf Mid(R("tax"), 1, 1) = "E" And R("sgstp") = 0 And R("igstp") = 0 Then
                        ' Here (c) collects sales vouchers only. Manual DS, CS and O entries from
                        ' gstdetail are added to the same totals further down.
                        taxableC += Val(R("taxable") & String.Empty)
                        IgstC += Val(R("igstamo") & String.Empty)
                        SgstC += Val(R("sgstamo") & String.Empty)
                        CgstC += Val(R("cgstamo") & String.Empty)
                        CessC = CessC + Val(R("cess") & String.Empty) + Val(R("adcess") & String.Empty)
                    End If

                Else
                    ' The same three tests run for every flag other than "9". Each bucket is
                    ' therefore a net figure and can go negative when returns exceed sales in the
                    ' period.
                    If Mid(R("tax"), 1, 1) = "T" And (R("sgstp") > 0 Or R("igstp") > 0) Then
                        taxableA -= Val(R("taxable") & String.Empty)
                        IgstA -= Val(R("igstamo") & String.Empty)
                        SgstA -= Val(R("sgstamo") & String.Empty)
                        CgstA -= Val(R("cgstamo") & String.Empty)
                        CessA = CessA - Val(R("cess") & String.Empty) - Val(R("adcess") & String.Empty)
                    ElseIf Mid(R("tax"), 1, 1) = "T" And R("sgstp") = 0 And R("igstp") = 0 Then
                        taxableB -= Val(R("taxable") & String.Empty)
                        IgstB -= Val(R("igstamo") & String.Empty)
                        SgstB -= Val(R("sgstamo") & String.Empty)
                        CgstB -= Val(R("cgstamo") & String.Empty)
                        CessB = CessB - Val(R("cess") & String.Empty) - Val(R("adcess") & String.Empty)
                    ElseIf Mid(R("tax"), 1, 1) = "E" And R("sgstp") = 0 And R("igstp") = 0 Then
                        taxableC -= Val(R("taxable") & String.Empty)
                        IgstC -= Val(R("igstamo") & String.Empty)
                        SgstC -= Val(R("sgstamo") & String.Empty)
                        CgstC -= Val(R("cgstamo") & String.Empty)
                        CessC = CessC - Val(R("cess") & String.Empty) - Val(R("adcess") & String.Empty)
                    End If
                End If
            Next

            'purchase
            dr = ds.Tables("led").Select("[type]='P' or [type]='B' or [type]='Q' or [type]='CP' or [type]='DP'", "[type]")
            ' Flag "5" adds to input credit and any other flag subtracts it. Only tax amounts are
            ' taken here; purchase taxable value is not totalled.
            For Each R In dr
                ' For example, purchase groups with IGST 180 under flag "5" and a return group
                ' with IGST 18 under another flag leave inpIgst at 162.
                If R("flag") = "5" Then
                    inpIgst += Val(R("igstamo") & String.Empty)
                    inpSgst += Val(R("sgstamo") & String.Empty)
                    inpCgst += Val(R("cgstamo") & String.Empty)
                    ' Purchase cess also combines both cess columns, as on the sales side, so row
                    ' (C) and row (5) show beda plus ssex.
                    inpCess = inpCess + Val(R("cess") & String.Empty) + Val(R("adcess") & String.Empty)
                Else
                    inpIgst -= Val(R("igstamo") & String.Empty)
                    inpSgst -= Val(R("sgstamo") & String.Empty)
                    inpCgst -= Val(R("cgstamo") & String.Empty)
                    inpCess = inpCess - Val(R("cess") & String.Empty) - Val(R("adcess") & String.Empty)
                End If
            Next


        End If

        'CDN
        exe = New OleDb.OleDbCommand
        ' A new command starts with no parameters. The two dates added below are therefore the
        ' only values bound to its placeholders.
        exe.Connection = cn
        ' The two query texts differ only in how the type column is bracketed. The filter,
        ' grouping and extra salun column are the same in both.
        If DataFrom = "server" Then
            ' Only P and B vouchers are fetched. salun is added so exempt purchases can be split
            ' into local and other.
            exe.CommandText = "select 'NO' AS prt,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,d.igstp,d.cgstp,d.sgstp,sum(d.beda) as cess,sum(d.ssex) as adcess,m.[type],d.flag,d.flg,D.tax,m.salun from dis as d,mdis as m where d.voucher=m.voucher and d.vcn=m.vcn and m.date>=? and m.date<=? AND d.mfritem<>'CANCEL' and (m.[type]='P' or m.[type]='B') and m.account='Y' group by m.[type],d.igstp,d.cgstp,d.sgstp,d.flag,d.flg,d.tax,m.salun order by m.[type]"
        Else
            exe.CommandText = "select 'NO' AS prt,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,d.igstp,d.cgstp,d.sgstp,sum(d.beda) as cess,sum(d.ssex) as adcess,m.type,d.flag,d.flg,D.tax,m.salun from dis as d,mdis as m where d.voucher=m.voucher and d.vcn=m.vcn and m.date>=? and m.date<=? AND d.mfritem<>'CANCEL' and ([m.type]='P' or [m.type]='B') and m.account='Y' group by m.type,d.igstp,d.cgstp,d.sgstp,d.flag,d.flg,d.tax,m.salun order by m.type"
        End If

        exe.Parameters.AddWithValue("@df", myDateFrom)
        exe.Parameters.AddWithValue("@dt", myDateTo)
        oledbAdp = New OleDb.OleDbDataAdapter(exe)
        ' A fresh DataSet is needed because Fill into an existing "led" table would append these
        ' rows to those of the previous query.
        ds = New DataSet
        oledbAdp.Fill(ds, "led")

        '-----ITC -----------DN
        Dim dr1() As DataRow = ds.Tables("led").Select("([type]='P' or [type]='B' or [type]='Q') AND substring(tax,1,1)='E'", "[type]")
        ' Only the taxable value of these exempt groups is summed, into the two inward totals
        ' shown under section 5. Their tax columns are ignored.
        For Each R In dr1
            ' Trim lets a padded "LOCAL" still count as intra-state. Every other value, including
            ' empty, is treated as inter-state.
            If Trim(R("salun") & String.Empty) = "LOCAL" Then
                ' As in the purchase loop, flag "5" adds and any other flag subtracts. For
                ' example, a return of 50 against 400 of exempt local purchases leaves
                ' purExmpIntra at 350.
                If R("flag") = "5" Then
                    purExmpIntra += Val(R("taxable") & String.Empty)
                Else
                    purExmpIntra -= Val(R("taxable") & String.Empty)
                End If
            Else
                If R("flag") = "5" Then
                    purExmpInter += Val(R("taxable") & String.Empty)
                Else
                    purExmpInter -= Val(R("taxable") & String.Empty)
                End If
            End If
        Next


        exe = New OleDb.OleDbCommand
        exe.Connection = cn

        ' Manual entries come from gstdetail. The date parameters are added again in the same
        ' from-then-to order that the positional placeholders need.
        If DataFrom = "server" Then
            ' This query returns no cess columns, so entries from gstdetail never change a cess
            ' total. Rows are grouped by entry type, the three rates, book and gsttype.
            exe.CommandText = "select 'NO' AS prt,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,d.igstp,d.cgstp,d.sgstp,d.[etype],d.[mybook],D.gsttype from gstdetail as d where d.pdate>=? and d.pdate<=? group by d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook,d.gsttype order by d.[etype]"
        Else
            exe.CommandText = "select 'NO' AS prt,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,d.igstp,d.cgstp,d.sgstp,d.[etype],d.[mybook],D.gsttype from gstdetail as d where d.pdate>=? and d.pdate<=? group by d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook,d.gsttype order by d.[etype]"
        End If
        exe.Parameters.AddWithValue("@df", myDateFrom)
        exe.Parameters.AddWithValue("@dt", myDateTo)
        oledbAdp = New OleDb.OleDbDataAdapter(exe)
        ds = New DataSet
        oledbAdp.Fill(ds, "led")
        ' Manual GST entries are routed by mybook, and the first matching branch wins. A CP or DP
        ' row with both rates zero is taken as exempt inward; any other reaches the input-credit
        ' branches at 213 and 217.
        For Each drh As DataRow In ds.Tables("led").Rows
            ' Within exempt CP/DP, a nonzero SGST rate means intra-state. CP adds and DP
            ' subtracts.
            If (drh("MYBOOK") = "DP" Or drh("MYBOOK") = "CP") And (drh("sgstp") = 0 And drh("igstp") = 0) Then
                If drh("sgstp") > 0 Then
                    If drh("mybook") = "CP" Then
                        purExmpIntra += Val(drh("taxable") & String.Empty)
                    Else
                        purExmpIntra -= Val(drh("taxable") & String.Empty)
                    End If
                Else
                    If drh("mybook") = "CP" Then
                        purExmpInter += Val(drh("taxable") & String.Empty)
                    Else
                        purExmpInter -= Val(drh("taxable") & String.Empty)
                    End If
                End If
            ElseIf (drh("MYBOOK") = "DS" Or drh("MYBOOK") = "CS") And (drh("sgstp") = 0 And drh("igstp") = 0) Then
                ' Both inner branches apply the same rule: DS adds the taxable value to the exempt
                ' outward total (c) and CS subtracts it, whatever the SGST rate.
                If drh("sgstp") > 0 Then
                    If drh("mybook") = "DS" Then
                        taxableC += Val(drh("taxable") & String.Empty)
                    Else
                        taxableC -= Val(drh("taxable") & String.Empty)
                    End If
                Else
                    If drh("mybook") = "DS" Then
                        taxableC += Val(drh("taxable") & String.Empty)
                    Else
                        taxableC -= Val(drh("taxable") & String.Empty)
                    End If
                End If
            ElseIf (drh("MYBOOK") = "DS" Or drh("MYBOOK") = "CS") And (drh("sgstp") > 0 Or drh("igstp") > 0) Then
                ' DS adds the taxable value and all three taxes to (a), and CS subtracts them. The
                ' SGST rate test does not change the outcome, and cess is not touched.
                If drh("sgstp") > 0 Then
                    If drh("mybook") = "DS" Then
                        taxableA += Val(drh("taxable") & String.Empty)
                        IgstA += Val(drh("igstamo") & String.Empty)
                        SgstA += Val(drh("sgstamo") & String.Empty)
                        CgstA += Val(drh("cgstamo") & String.Empty)
                    Else
                        taxableA -= Val(drh("taxable") & String.Empty)
                        IgstA -= Val(drh("igstamo") & String.Empty)
                        SgstA -= Val(drh("sgstamo") & String.Empty)
                        CgstA -= Val(drh("cgstamo") & String.Empty)
                    End If
                Else
                    If drh("mybook") = "DS" Then
                        taxableA += Val(drh("taxable") & String.Empty)
                        IgstA += Val(drh("igstamo") & String.Empty)
                        SgstA += Val(drh("sgstamo") & String.Empty)
                        CgstA += Val(drh("cgstamo") & String.Empty)
                    Else
                        taxableA -= Val(drh("taxable") & String.Empty)
                        IgstA -= Val(drh("igstamo") & String.Empty)
                        SgstA -= Val(drh("sgstamo") & String.Empty)
                        CgstA -= Val(drh("cgstamo") & String.Empty)
                    End If
                End If
            ElseIf drh("MYBOOK") = "I" Or drh("MYBOOK") = "CP" Then
                inpIgst += Val(drh("igstamo") & String.Empty)
                inpSgst += Val(drh("sgstamo") & String.Empty)
                inpCgst += Val(drh("cgstamo") & String.Empty)
            ElseIf drh("MYBOOK") = "DP" Then
                ' DP entries that reach this branch carry a rate, and they lower input credit by
                ' their tax amounts.
                inpIgst -= Val(drh("igstamo") & String.Empty)
                inpSgst -= Val(drh("sgstamo") & String.Empty)
                inpCgst -= Val(drh("cgstamo") & String.Empty)
            ElseIf Mid(drh("MYBOOK"), 1, 1) = "O" And (drh("sgstamo") > 0 Or drh("igstamo") > 0) Then
                ' Rows whose book starts with O are tested on tax amounts, not rates. A positive
                ' SGST or IGST amount puts the row's taxable value and taxes into (a).
                taxableA += Val(drh("taxable") & String.Empty)
                IgstA += Val(drh("igstamo") & String.Empty)
                SgstA += Val(drh("sgstamo") & String.Empty)
                CgstA += Val(drh("cgstamo") & String.Empty)
                '-----
            ElseIf Mid(drh("mybook"), 1, 1) = "O" And (drh("sgstamo") = 0 Or drh("igstamo") > 0) Then
                ' This branch is reached only when neither amount is positive, so its test passes
                ' exactly when the SGST amount is zero. Such rows add to (c). An O row with a
                ' negative SGST amount matches no branch.
                taxableC += Val(drh("taxable") & String.Empty)
                IgstC += Val(drh("igstamo") & String.Empty)
                SgstC += Val(drh("sgstamo") & String.Empty)
                CgstC += Val(drh("cgstamo") & String.Empty)
            ElseIf Mid(drh("mybook"), 1, 2) = "RC" And (drh("sgstamo") > 0 Or drh("igstamo") > 0) Then
                ' Books starting with RC, with a positive tax amount, build the reverse-charge
                ' totals (d). These feed row (d), credit row (3), row (C) and the tax payable
                ' figures.
                taxableD += Val(drh("taxable") & String.Empty)
                IgstD += Val(drh("igstamo") & String.Empty)
                SgstD += Val(drh("sgstamo") & String.Empty)
                CgstD += Val(drh("cgstamo") & String.Empty)
            ElseIf Mid(drh("mybook"), 1, 2) = "RV" And (drh("sgstamo") > 0 Or drh("igstamo") > 0) Then
                ' Books starting with RV collect only the three reversal amounts. Their taxable
                ' value is ignored, and the amounts are shown in row (B)(2) and subtracted in row
                ' (C) and the payment offsets.
                RevIgst += Val(drh("igstamo") & String.Empty)
                RevSgst += Val(drh("sgstamo") & String.Empty)
                RevCgst += Val(drh("cgstamo") & String.Empty)
            End If
        Next
        ' All figures are in memory from here on, so the connection is no longer needed.
        Finally
            cn.Close()
        End Try

        DGV.Rows.Add()
        ' Each new row is taken as Rows(Count - 1). That is the row just added only while the grid
        ' has no blank new-row placeholder at the end (AllowUserToAddRows off). The payment
        ' offsets at the bottom depend on the same rule.
        Dim dr2 = DGV.Rows(DGV.Rows.Count - 1)
        dr2.Cells("sno").Value = "3.1"
        dr2.Cells("descp").Value = "Detail of Outward Supplies and Inward supplies liable to reverse charges"
        ' Section heading rows use a larger bold font so they stand out from the detail lines.
        dr2.DefaultCellStyle.Font = New Font("Calibri", 15, FontStyle.Bold)


        DGV.Rows.Add()
        With DGV.Rows(DGV.Rows.Count - 1)
            dr2 = DGV.Rows(DGV.Rows.Count - 1)
            dr2.Cells("sno").Value = ""
            dr2.Cells("descp").Value = "( a) Outward taxable supplies (other than zero rated, nil rated and exempted)"

            ' A net total of zero or below leaves the whole row blank, including tax columns that
            ' are nonzero.
            If taxableA > 0 Then
                dr2.Cells("nos").Value = ""
                ' Format turns the total into display text using currencyFormat, which is defined
                ' outside this method. The cell then holds a string, not a number.
                dr2.Cells("taxable").Value = Format(taxableA, currencyFormat)
                ' Within a shown row, each tax column is blanked on its own only when it nets to
                ' exactly zero. A negative tax total is still displayed.
                If IgstA <> 0 Then
                    dr2.Cells("igst").Value = Format(IgstA, currencyFormat)
                Else
                    dr2.Cells("igst").Value = ""
                End If
                If CgstA <> 0 Then
                    dr2.Cells("cgst").Value = Format(CgstA, currencyFormat)
                Else
                    dr2.Cells("cgst").Value = ""
                End If
                If SgstA <> 0 Then
                    dr2.Cells("sgst").Value = Format(SgstA, currencyFormat)
                Else
                    dr2.Cells("sgst").Value = ""
                End If
                If CessA <> 0 Then
                    dr2.Cells("cess").Value = Format(CessA, currencyFormat)
                Else
                    dr2.Cells("cess").Value = ""
                End If

            Else
                dr2.Cells("nos").Value = ""
                dr2.Cells("taxable").Value = ""
                dr2.Cells("igst").Value = ""
                dr2.Cells("cgst").Value = ""
                dr2.Cells("sgst").Value = ""
                dr2.Cells("cess").Value = ""
            End If
        End With



        DGV.Rows.Add()
        With DGV.Rows(DGV.Rows.Count - 1)
            dr2 = DGV.Rows(DGV.Rows.Count - 1)
            dr2.Cells("sno").Value = ""
            dr2.Cells("descp").Value = "( b) Outward taxable supplies (zero rated)"

            ' The display rule is the same as for (a). Only groups reaching the zero-rated branch
            ' feed these totals.
            If taxableB > 0 Then
                dr2.Cells("nos").Value = ""
                dr2.Cells("taxable").Value = Format(taxableB, currencyFormat)
                If IgstB <> 0 Then
                    dr2.Cells("igst").Value = Format(IgstB, currencyFormat)
                Else
                    dr2.Cells("igst").Value = ""
                End If
                If CgstB <> 0 Then
                    dr2.Cells("cgst").Value = Format(CgstB, currencyFormat)
                Else
                    dr2.Cells("cgst").Value = ""
                End If
                If SgstB <> 0 Then
                    dr2.Cells("sgst").Value = Format(SgstB, currencyFormat)
                Else
                    dr2.Cells("sgst").Value = ""
                End If
                If CessB <> 0 Then
                    dr2.Cells("cess").Value = Format(CessB, currencyFormat)
                Else
                    dr2.Cells("cess").Value = ""
                End If

            Else
                dr2.Cells("nos").Value = ""
                dr2.Cells("taxable").Value = ""
                dr2.Cells("igst").Value = ""
                dr2.Cells("cgst").Value = ""
                dr2.Cells("sgst").Value = ""
                dr2.Cells("cess").Value = ""
            End If
        End With



        DGV.Rows.Add()
        With DGV.Rows(DGV.Rows.Count - 1)
            dr2 = DGV.Rows(DGV.Rows.Count - 1)
            dr2.Cells("sno").Value = ""
            dr2.Cells("descp").Value = "( c) Other outward supplies, (Nil rated, exempted)"

            ' This total mixes voucher groups with manual DS, CS and O entries from gstdetail, so
            ' a nonzero (c) may come from either source.
            If taxableC > 0 Then
                dr2.Cells("nos").Value = ""
                dr2.Cells("taxable").Value = Format(taxableC, currencyFormat)
                If IgstC <> 0 Then
                    dr2.Cells("igst").Value = Format(IgstC, currencyFormat)
                Else
                    dr2.Cells("igst").Value = ""
                End If
                If CgstC <> 0 Then
                    dr2.Cells("cgst").Value = Format(CgstC, currencyFormat)
                Else
                    dr2.Cells("cgst").Value = ""
                End If
                If SgstC <> 0 Then
                    dr2.Cells("sgst").Value = Format(SgstC, currencyFormat)
                Else
                    dr2.Cells("sgst").Value = ""
                End If
                If CessC <> 0 Then
                    dr2.Cells("cess").Value = Format(CessC, currencyFormat)
                Else
                    dr2.Cells("cess").Value = ""
                End If

            Else
                dr2.Cells("nos").Value = ""
                dr2.Cells("taxable").Value = ""
                dr2.Cells("igst").Value = ""
                dr2.Cells("cgst").Value = ""
                dr2.Cells("sgst").Value = ""
                dr2.Cells("cess").Value = ""
            End If
        End With

        DGV.Rows.Add()
        With DGV.Rows(DGV.Rows.Count - 1)
            dr2 = DGV.Rows(DGV.Rows.Count - 1)
            dr2.Cells("sno").Value = ""
            dr2.Cells("descp").Value = "( d) Inward supplies (liable to reverse charge)"

            ' The (d) totals are filled only from RC manual entries. CessD is read here but not
            ' changed by this method.
            If taxableD > 0 Then
                dr2.Cells("nos").Value = ""
                dr2.Cells("taxable").Value = Format(taxableD, currencyFormat)
                If IgstD <> 0 Then
                    dr2.Cells("igst").Value = Format(IgstD, currencyFormat)
                Else
                    dr2.Cells("igst").Value = ""
                End If
                If CgstD <> 0 Then
                    dr2.Cells("cgst").Value = Format(CgstD, currencyFormat)
                Else
                    dr2.Cells("cgst").Value = ""
                End If
                If SgstD <> 0 Then
                    dr2.Cells("sgst").Value = Format(SgstD, currencyFormat)
                Else
                    dr2.Cells("sgst").Value = ""
                End If
                If CessD <> 0 Then
                    dr2.Cells("cess").Value = Format(CessD, currencyFormat)
                Else
                    dr2.Cells("cess").Value = ""
                End If

            Else
                dr2.Cells("nos").Value = ""
                dr2.Cells("taxable").Value = ""
                dr2.Cells("igst").Value = ""
                dr2.Cells("cgst").Value = ""
                dr2.Cells("sgst").Value = ""
                dr2.Cells("cess").Value = ""
            End If
        End With

        DGV.Rows.Add()
        With DGV.Rows(DGV.Rows.Count - 1)
            dr2 = DGV.Rows(DGV.Rows.Count - 1)
            dr2.Cells("sno").Value = ""
            dr2.Cells("descp").Value = "( e) Non-GST Outward supplies"

            ' None of the (e) totals is changed by this method. This row shows whatever those
            ' fields hold when the method runs, and is blank when taxableE is zero or below.
            If taxableE > 0 Then
                dr2.Cells("nos").Value = ""
                dr2.Cells("taxable").Value = Format(taxableE, currencyFormat)
                If IgstE <> 0 Then
                    dr2.Cells("igst").Value = Format(IgstE, currencyFormat)
                Else
                    dr2.Cells("igst").Value = ""
                End If
                If CgstE <> 0 Then
                    dr2.Cells("cgst").Value = Format(CgstE, currencyFormat)
                Else
                    dr2.Cells("cgst").Value = ""
                End If
                If SgstE <> 0 Then
                    dr2.Cells("sgst").Value = Format(SgstE, currencyFormat)
                Else
                    dr2.Cells("sgst").Value = ""
                End If
                If CessE <> 0 Then
                    dr2.Cells("cess").Value = Format(CessE, currencyFormat)
                Else
                    dr2.Cells("cess").Value = ""
                End If

            Else
                dr2.Cells("nos").Value = ""
                dr2.Cells("taxable").Value = ""
                dr2.Cells("igst").Value = ""
                dr2.Cells("cgst").Value = ""
                dr2.Cells("sgst").Value = ""
                dr2.Cells("cess").Value = ""
            End If
        End With

        DGV.Rows.Add()
        dr2 = DGV.Rows(DGV.Rows.Count - 1)
        dr2.Cells("sno").Value = "4"
        ' Section 4 rows carry credit figures only. The taxable column stays blank for the whole
        ' section.
        dr2.Cells("descp").Value = "Eligible ITC"
        dr2.Cells("nos").Value = ""
        dr2.Cells("taxable").Value = ""
        dr2.Cells("igst").Value = ""
        dr2.Cells("cgst").Value = ""
        dr2.Cells("sgst").Value = ""
        dr2.Cells("cess").Value = ""
        dr2.DefaultCellStyle.Font = New Font("Calibri", 15, FontStyle.Bold)

        'itcARev
        DGV.Rows.Add()
        dr2 = DGV.Rows(DGV.Rows.Count - 1)
        dr2.Cells("sno").Value = ""
        dr2.Cells("descp").Value = "(A) ITC Available (whether in full or part)"
        dr2.Cells("nos").Value = ""
        dr2.Cells("taxable").Value = ""
        dr2.Cells("igst").Value = ""
        dr2.Cells("cgst").Value = ""
        dr2.Cells("sgst").Value = ""
        dr2.Cells("cess").Value = ""
        dr2.DefaultCellStyle.Font = New Font("Calibri", 15, FontStyle.Bold)


        ' The import rows and the ISD row below are always left blank, because no query here
        ' separates those kinds of credit.
        DGV.Rows.Add()
        dr2 = DGV.Rows(DGV.Rows.Count - 1)
        dr2.Cells("sno").Value = ""
        dr2.Cells("descp").Value = "( 1) Import of goods"
        dr2.Cells("nos").Value = ""
        dr2.Cells("taxable").Value = ""
        dr2.Cells("igst").Value = ""
        dr2.Cells("cgst").Value = ""
        dr2.Cells("sgst").Value = ""
        dr2.Cells("cess").Value = ""


        DGV.Rows.Add()
        dr2 = DGV.Rows(DGV.Rows.Count - 1)
        dr2.Cells("sno").Value = ""
        dr2.Cells("descp").Value = "( 2) Import of services"
        dr2.Cells("nos").Value = ""
        dr2.Cells("taxable").Value = ""
        dr2.Cells("igst").Value = ""
        dr2.Cells("cgst").Value = ""
        dr2.Cells("sgst").Value = ""
        dr2.Cells("cess").Value = ""


        DGV.Rows.Add()
        dr2 = DGV.Rows(DGV.Rows.Count - 1)
        dr2.Cells("sno").Value = ""
        dr2.Cells("descp").Value = "(3) Inward supplies liable to reverse charge (other than 1 & 2 above)"
        dr2.Cells("nos").Value = ""
        dr2.Cells("taxable").Value = ""
        ' Reverse-charge tax paid is shown as available credit here, with no taxable value.
        If IgstD <> 0 Then
            dr2.Cells("igst").Value = Format(IgstD, currencyFormat)
        Else
            dr2.Cells("igst").Value = ""
        End If
        If CgstD <> 0 Then
            dr2.Cells("cgst").Value = Format(CgstD, currencyFormat)
        Else
            dr2.Cells("cgst").Value = ""
        End If
        If SgstD <> 0 Then
            dr2.Cells("sgst").Value = Format(SgstD, currencyFormat)
        Else
            dr2.Cells("sgst").Value = ""
        End If
        If CessD <> 0 Then
            dr2.Cells("cess").Value = Format(CessD, currencyFormat)
        Else
            dr2.Cells("cess").Value = ""
        End If

        DGV.Rows.Add()
        dr2 = DGV.Rows(DGV.Rows.Count - 1)
        dr2.Cells("sno").Value = ""
        dr2.Cells("descp").Value = "( 4) Inward supplies from ISD"
        dr2.Cells("nos").Value = ""
        dr2.Cells("taxable").Value = ""
        dr2.Cells("igst").Value = ""
        dr2.Cells("cgst").Value = ""
        dr2.Cells("sgst").Value = ""
        dr2.Cells("cess").Value = ""

        DGV.Rows.Add()
        dr2 = DGV.Rows(DGV.Rows.Count - 1)
        dr2.Cells("sno").Value = ""
        dr2.Cells("descp").Value = "( 5) All other ITC"
        dr2.Cells("nos").Value = ""
        dr2.Cells("taxable").Value = ""
        ' Other input credit is shown net of purchase returns and debit-note entries.
        If inpIgst <> 0 Then
            dr2.Cells("igst").Value = Format(inpIgst, currencyFormat)
        Else
            dr2.Cells("igst").Value = ""
        End If
        If inpCgst <> 0 Then
            dr2.Cells("cgst").Value = Format(inpCgst, currencyFormat)
        Else
            dr2.Cells("cgst").Value = ""
        End If
        If inpSgst <> 0 Then
            dr2.Cells("sgst").Value = Format(inpSgst, currencyFormat)
        Else
            dr2.Cells("sgst").Value = ""
        End If
        If inpCess <> 0 Then
            dr2.Cells("cess").Value = Format(inpCess, currencyFormat)
        Else
            dr2.Cells("cess").Value = ""
        End If

        'itcBRev
        DGV.Rows.Add()
        dr2 = DGV.Rows(DGV.Rows.Count - 1)
        dr2.Cells("sno").Value = ""
        dr2.Cells("descp").Value = "(B) ITC Reversed"
        dr2.Cells("nos").Value = ""
        dr2.Cells("taxable").Value = ""
        dr2.Cells("igst").Value = ""
        dr2.Cells("cgst").Value = ""
        dr2.Cells("sgst").Value = ""
        dr2.Cells("cess").Value = ""
        dr2.DefaultCellStyle.Font = New Font("Calibri", 15, FontStyle.Bold)


        DGV.Rows.Add()
        dr2 = DGV.Rows(DGV.Rows.Count - 1)
        dr2.Cells("sno").Value = ""
        ' Rule-based reversals are not computed here. All reversal amounts from RV entries are
        ' shown under Others below.
        dr2.Cells("descp").Value = "( 1) As per rules 42 & 43 of CGST Rules"
        dr2.Cells("nos").Value = ""
        dr2.Cells("taxable").Value = ""
        dr2.Cells("igst").Value = ""
        dr2.Cells("cgst").Value = ""
        dr2.Cells("sgst").Value = ""
        dr2.Cells("cess").Value = ""

        DGV.Rows.Add()
        dr2 = DGV.Rows(DGV.Rows.Count - 1)
        dr2.Cells("sno").Value = ""
        dr2.Cells("descp").Value = "( 2) Others"
        dr2.Cells("nos").Value = ""
        dr2.Cells("taxable").Value = ""
        If RevIgst <> 0 Then
            ' Reversals are stored as positive amounts and shown negated. For example, 500
            ' reversed shows as -500.
            dr2.Cells("igst").Value = Format((RevIgst * -1), currencyFormat)
        Else
            dr2.Cells("igst").Value = ""
        End If
        If RevCgst <> 0 Then
            dr2.Cells("cgst").Value = Format((RevCgst * -1), currencyFormat)
        Else
            dr2.Cells("cgst").Value = ""
        End If
        If RevSgst <> 0 Then
            dr2.Cells("sgst").Value = Format((RevSgst * -1), currencyFormat)
        Else
            dr2.Cells("sgst").Value = ""
        End If
        If RevCess <> 0 Then
            dr2.Cells("cess").Value = Format((RevCess * -1), currencyFormat)
        Else
            dr2.Cells("cess").Value = ""
        End If

        'itcC
        DGV.Rows.Add()
        dr2 = DGV.Rows(DGV.Rows.Count - 1)
        dr2.Cells("sno").Value = ""
        dr2.Cells("descp").Value = "(C) Net ITC Available (A) – (B)"
        dr2.Cells("nos").Value = ""
        dr2.Cells("taxable").Value = ""
        ' Net credit is shown only when the matching other-input total is nonzero. In that case,
        ' an amount from reverse charge or reversals alone does not appear.
        If inpIgst <> 0 Then
            ' For example, with inpIgst 300, IgstD 0 and RevIgst 100 the cell shows 200. With
            ' inpIgst 0 and IgstD 200 it stays blank even though the net would be 200.
            dr2.Cells("igst").Value = Format((inpIgst + IgstD - RevIgst), currencyFormat)
        Else
            dr2.Cells("igst").Value = ""
        End If
        If inpCgst <> 0 Then
            dr2.Cells("cgst").Value = Format((inpCgst + CgstD - RevCgst), currencyFormat)
        Else
            dr2.Cells("cgst").Value = ""
        End If
        If inpSgst <> 0 Then
            dr2.Cells("sgst").Value = Format((inpSgst + SgstD - RevSgst), currencyFormat)
        Else
            dr2.Cells("sgst").Value = ""
        End If
        If inpCess <> 0 Then
            ' The cess column shows input cess as it is, with no reverse-charge or reversal
            ' adjustment.
            dr2.Cells("cess").Value = Format(inpCess, currencyFormat)
        Else
            dr2.Cells("cess").Value = ""
        End If
        dr2.DefaultCellStyle.Font = New Font("Calibri", 15, FontStyle.Bold)

        DGV.Rows.Add()
        dr2 = DGV.Rows(DGV.Rows.Count - 1)
        dr2.Cells("sno").Value = "5"
        dr2.Cells("descp").Value = "Values of exempt, nil-rated and non-GST inward supplies"
        dr2.Cells("nos").Value = ""
        ' This header reuses value columns as captions, so its taxable and igst cells hold text
        ' rather than amounts.
        dr2.Cells("taxable").Value = "Inter-State supplies"
        dr2.Cells("igst").Value = " Intra-State"
        dr2.Cells("cgst").Value = ""
        dr2.Cells("sgst").Value = ""
        dr2.Cells("cess").Value = ""
        dr2.DefaultCellStyle.Font = New Font("Calibri", 15, FontStyle.Bold)


        DGV.Rows.Add()
        dr2 = DGV.Rows(DGV.Rows.Count - 1)
        dr2.Cells("sno").Value = ""
        dr2.Cells("descp").Value = "From a supplier under composition scheme, Exempt and Nil rated supply"
        dr2.Cells("nos").Value = ""
        dr2.Cells("taxable").Value = ""
        ' Inter-state exempt purchases go in the igst column and intra-state ones in the cgst
        ' column.
        If purExmpInter <> 0 Then
            ' An exempt-inward total that nets to exactly zero shows blank. A negative net is
            ' still displayed.
            dr2.Cells("igst").Value = Format(purExmpInter, currencyFormat)
        Else
            dr2.Cells("igst").Value = ""
        End If
        If purExmpIntra <> 0 Then
            dr2.Cells("cgst").Value = Format(purExmpIntra, currencyFormat)
        Else
            dr2.Cells("cgst").Value = ""
        End If
        dr2.Cells("sgst").Value = ""
        dr2.Cells("cess").Value = ""

        DGV.Rows.Add()
        dr2 = DGV.Rows(DGV.Rows.Count - 1)
        dr2.Cells("sno").Value = "6.1"
        dr2.Cells("descp").Value = "Payment of Tax"
        dr2.Cells("nos").Value = ""
        ' The payment header also turns value columns into captions: taxable is tax payable, and
        ' the three tax columns show the credit used against each head.
        dr2.Cells("taxable").Value = "Tax payable"
        dr2.Cells("igst").Value = "Paid I-Gst"
        dr2.Cells("cgst").Value = "Paid C-Gst"
        dr2.Cells("sgst").Value = "Paid S-Gst"
        dr2.Cells("cess").Value = ""
        dr2.DefaultCellStyle.Font = New Font("Calibri", 15, FontStyle.Bold)

        DGV.Rows.Add()
        dr2 = DGV.Rows(DGV.Rows.Count - 1)
        dr2.Cells("sno").Value = ""
        dr2.Cells("descp").Value = "Integrated Tax"
        dr2.Cells("nos").Value = ""
        ' Tax payable is outward tax from (a) plus reverse-charge tax from (d). Zero-rated (b) and
        ' exempt (c) tax are not included.
        dr2.Cells("taxable").Value = Format((IgstA + IgstD), currencyFormat)
        dr2.Cells("igst").Value = ""
        dr2.Cells("igst").Value = ""
        dr2.Cells("cgst").Value = ""
        dr2.Cells("sgst").Value = ""
        dr2.Cells("cess").Value = ""

        DGV.Rows.Add()
        dr2 = DGV.Rows(DGV.Rows.Count - 1)
        dr2.Cells("sno").Value = ""
        dr2.Cells("descp").Value = "Central Tax"
        dr2.Cells("nos").Value = ""
        dr2.Cells("taxable").Value = Format((CgstA + CgstD), currencyFormat)
        dr2.Cells("igst").Value = ""
        dr2.Cells("igst").Value = ""
        dr2.Cells("cgst").Value = ""
        dr2.Cells("sgst").Value = ""
        dr2.Cells("cess").Value = ""

        DGV.Rows.Add()
        dr2 = DGV.Rows(DGV.Rows.Count - 1)
        dr2.Cells("sno").Value = ""
        dr2.Cells("descp").Value = "State Tax"
        dr2.Cells("nos").Value = ""
        dr2.Cells("taxable").Value = Format((SgstA + SgstD), currencyFormat)
        dr2.Cells("igst").Value = ""
        dr2.Cells("igst").Value = ""
        dr2.Cells("cgst").Value = ""
        dr2.Cells("sgst").Value = ""
        dr2.Cells("cess").Value = ""

        ' Net credit per head is the same as row (C): other input credit plus reverse-charge tax
        ' less reversals. For example, 1000 + 200 - 50 = 1150.
        Dim itcCgstAmo = (inpCgst + CgstD - RevCgst)
        Dim itcSgstAmo = (inpSgst + SgstD - RevSgst)
        Dim itcIgstAmo = (inpIgst + IgstD - RevIgst)

        ' Payable per head is the same sum shown in the taxable column of the three rows just
        ' added. It is reduced below as credit is applied.
        Dim Cgst = (CgstA + CgstD)
        Dim Sgst = (SgstA + SgstD)
        Dim Igst = (IgstA + IgstD)

        ' Rows 696 to 730 add Integrated, Central and State in that order, so Count - 3, - 2 and -
        ' 1 address those three rows. Adding or moving a row after 696 shifts these offsets and
        ' writes the paid amounts into the wrong rows.
        If itcCgstAmo <= Cgst Then
            ' For example, a CGST payable of 1200 with a credit of 800 shows 800 as paid and
            ' leaves 400 payable. A credit of 1500 shows 1200 and leaves 0.
            DGV.Rows(DGV.Rows.Count - 2).Cells("cgst").Value = Format(itcCgstAmo, currencyFormat)
            Cgst = Cgst - itcCgstAmo
        Else
            DGV.Rows(DGV.Rows.Count - 2).Cells("cgst").Value = Format(Cgst, currencyFormat)
            Cgst = 0
        End If

        ' A negative credit also takes this branch. For example, a credit of -100 against a
        ' payable of 500 shows -100 as paid and raises the payable to 600.
        If itcSgstAmo <= Sgst Then
            DGV.Rows(DGV.Rows.Count - 1).Cells("sgst").Value = Format(itcSgstAmo, currencyFormat)
            Sgst = Sgst - itcSgstAmo
        Else
            DGV.Rows(DGV.Rows.Count - 1).Cells("sgst").Value = Format(Sgst, currencyFormat)
            Sgst = 0
        End If

        ' IGST credit is set only against IGST payable. Surplus credit in one head is not applied
        ' to another head here.
        If itcIgstAmo <= Igst Then
            DGV.Rows(DGV.Rows.Count - 3).Cells("igst").Value = Format(itcIgstAmo, currencyFormat)
            Igst = Igst - itcIgstAmo
        Else
            DGV.Rows(DGV.Rows.Count - 3).Cells("igst").Value = Format(Igst, currencyFormat)
            Igst = 0
        End If

        ' Restores input and closes the wait forms opened at the start, then leaves focus on the
        ' result grid.
        Finally
            Me.Enabled = True
            pleasewaitform.Close()
            WaitShadow.Close()
        End Try
        ' Focus is set only when the Try block ends normally. An exception leaves the method after
        ' the Finally, so this line is skipped.
        DGV.Focus()

    End Sub

End Class
