' Builds a GSTR-3B style summary in the grid DGV from the sales, purchase and GST detail records
' dated between myDateFrom and myDateTo. GSTR3_B_fill runs three parameterised OleDb queries over
' one connection and folds the grouped rows into class-level running totals. These cover taxable
' value, IGST, CGST, SGST and cess for groups A to E, input tax, reversed tax, and exempt inward
' value split into intra-state and inter-state. After the connection closes, it writes the report
' rows for sections 3.1, 4, 5 and 6.1 from those totals, then sets each tax's available credit
' against that tax's payable amount. The totals are only ever added to or subtracted from here, so
' they must start at zero for each run to give a correct result.
Imports System.Data.OleDb
Imports System.IO.Path
Partial Public Class TdsTcsForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs entirely on the UI thread: the wait form is shown and this form disabled first, the
    ''' queries and grid filling run synchronously, and the form is re-enabled and the wait windows
    ''' closed only as the last steps.
    ''' </summary>
    Sub GSTR3_B_fill()
        LblTitle.Text = "GST-R3-B"
        pleasewaitform.lblMsg1.Text = "Generating Computation"
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        ' Forces the wait message to paint now; the blocking queries that follow keep the message
        ' loop from running, so without this the label could still show its old text.
        pleasewaitform.Refresh()

        ' Blocks clicks and edits while the grid is rebuilt; the form is turned back on at the end
        ' of the method.
        Me.Enabled = False
        LblTitle.Text = "GST-R-3B"
        ' Clearing matters because every later row is appended with Rows.Add and then reached as
        ' the last row, and the payment set-off at the end addresses rows by their offset from the
        ' end of the grid.
        DGV.Rows.Clear()

        Dim Filtr As String = String.Empty
        Dim filtr3 As String = String.Empty

        Dim Dt As DataSet
        Dim Cn As OleDbConnection = New OleDbConnection
        Cn.ConnectionString = CompanyModule.connectionString
        ' This single connection serves all three queries and stays open until the last fill;
        ' after it closes, only the in-memory totals are used.
        Cn.Open()

        If DataFrom = "server" Then
            ' Joins detail lines (dis) to voucher headers (mdis), drops lines whose mfritem is
            ' CANCEL, and groups by voucher type, rates, flag, flg and tax code, so each result
            ' row is a sum over every line sharing that combination rather than a single invoice.
            ' Both branches set the same text.
            Filtr = "select 'NO' AS prt,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,d.igstp,d.cgstp,d.sgstp,sum(d.beda) as cess,sum(d.ssex) as adcess,m.type,d.flag,d.flg,D.tax from dis as d,mdis as m where d.voucher=m.voucher and m.date>=? and m.date<=? AND d.mfritem<>'CANCEL' group by m.type,d.igstp,d.cgstp,d.sgstp,d.flag,d.flg,d.tax order by m.type"
        Else
            Filtr = "select 'NO' AS prt,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,d.igstp,d.cgstp,d.sgstp,sum(d.beda) as cess,sum(d.ssex) as adcess,m.type,d.flag,d.flg,D.tax from dis as d,mdis as m where d.voucher=m.voucher and m.date>=? and m.date<=? AND d.mfritem<>'CANCEL' group by m.type,d.igstp,d.cgstp,d.sgstp,d.flag,d.flg,d.tax order by m.type"
        End If

        Dim cmd As OleDbCommand
        cmd = New OleDbCommand
        cmd.Connection = Cn
        cmd.CommandText = Filtr

        ' OleDb binds ? placeholders by position, not by name, so the from-date must be added
        ' before the to-date; the names @df and @dt only label the parameters.
        cmd.Parameters.AddWithValue("@df", myDateFrom)
        cmd.Parameters.AddWithValue("@dt", myDateTo)


        Dim da As OleDbDataAdapter = New OleDbDataAdapter(cmd)
        Dt = New DataSet
        ' Each query fills a table named "led", and Dt is replaced by a new DataSet before each
        ' later fill, so each read works on only that query's rows.
        da.Fill(Dt, "led")

        ' With no rows in the range both loops are skipped and the totals keep whatever they held
        ' on entry.
        If Dt.Tables("led").Rows.Count > 0 Then
            Dim arr() As DataRow
            ' DataTable.Select filters in memory to voucher types S, R and W, sorted by type;
            ' brackets keep the column name type from being read as an expression keyword.
            arr = Dt.Tables("led").Select("[type]='S' or [type]='R' or [type]='W'", "[type]")
            Dim dr As DataRow
            For Each dr In arr
                ' A flag of "9" adds the row and any other flag subtracts it. For example, two
                ' group-A rows of taxable 1000 (flag 9) and 200 (another flag) leave taxableA at
                ' 800.
                If dr("flag") = "9" Then
                    ' Classification uses the first letter of the tax code and the rates. T with
                    ' an SGST or IGST rate above zero goes to A, T with both rates zero goes to B,
                    ' and E with both rates zero goes to C. An E row with a rate, or any other
                    ' letter, matches no branch and is ignored. Concatenating String.Empty turns a
                    ' DBNull sum into "", which Val reads as 0.
                    If Mid(dr("tax"), 1, 1) = "T" And (dr("sgstp") > 0 Or dr("igstp") > 0) Then
                        taxableA = taxableA + Val(dr("taxable") & String.Empty)
                        IgstA = IgstA + Val(dr("igstamo") & String.Empty)
                        SgstA = SgstA + Val(dr("sgstamo") & String.Empty)
                        CgstA = CgstA + Val(dr("cgstamo") & String.Empty)
                        ' Cess and additional cess are merged into a single cess total for each
                        ' group.
                        CessA = CessA + Val(dr("cess") & String.Empty) + Val(dr("adcess") & String.Empty)
                    ElseIf Mid(dr("tax"), 1, 1) = "T" And ((dr("sgstp") = 0) And (dr("igstp") = 0)) Then
                        taxableB = taxableB + Val(dr("taxable") & String.Empty)
                        IgstB = IgstB + Val(dr("igstamo") & String.Empty)
                        SgstB = SgstB + Val(dr("sgstamo") & String.Empty)
                        CgstB = CgstB + Val(dr("cgstamo") & String.Empty)
                        CessB = CessB + Val(dr("cess") & String.Empty) + Val(dr("adcess") & String.Empty)
                    ElseIf Mid(dr("tax"), 1, 1) = "E" And ((dr("sgstp") = 0) And (dr("igstp") = 0)) Then
                        taxableC = taxableC + Val(dr("taxable") & String.Empty)
                        IgstC = IgstC + Val(dr("igstamo") & String.Empty)
                        SgstC = SgstC + Val(dr("sgstamo") & String.Empty)
                        CgstC = CgstC + Val(dr("cgstamo") & String.Empty)
                        CessC = CessC + Val(dr("cess") & String.Empty) + Val(dr("adcess") & String.Empty)
                    End If
                Else
                    ' Same three-way classification as above with every amount subtracted, so
                    ' non-"9" rows offset the matching group.
                    If Mid(dr("tax"), 1, 1) = "T" And (dr("sgstp") > 0 Or dr("igstp") > 0) Then
                        taxableA = taxableA - Val(dr("taxable") & String.Empty)
                        IgstA = IgstA - Val(dr("igstamo") & String.Empty)
                        SgstA = SgstA - Val(dr("sgstamo") & String.Empty)
                        CgstA = CgstA - Val(dr("cgstamo") & String.Empty)
                        CessA = CessA - Val(dr("cess") & String.Empty) - Val(dr("adcess") & String.Empty)
                    ElseIf Mid(dr("tax"), 1, 1) = "T" And ((dr("sgstp") = 0) And (dr("igstp") = 0)) Then
                        taxableB = taxableB - Val(dr("taxable") & String.Empty)
                        IgstB = IgstB - Val(dr("igstamo") & String.Empty)
                        SgstB = SgstB - Val(dr("sgstamo") & String.Empty)
                        CgstB = CgstB - Val(dr("cgstamo") & String.Empty)
                        CessB = CessB - Val(dr("cess") & String.Empty) - Val(dr("adcess") & String.Empty)
                    ElseIf Mid(dr("tax"), 1, 1) = "E" And ((dr("sgstp") = 0) And (dr("igstp") = 0)) Then
                        taxableC = taxableC - Val(dr("taxable") & String.Empty)
                        IgstC = IgstC - Val(dr("igstamo") & String.Empty)
                        SgstC = SgstC - Val(dr("sgstamo") & String.Empty)
                        CgstC = CgstC - Val(dr("cgstamo") & String.Empty)
                        CessC = CessC - Val(dr("cess") & String.Empty) - Val(dr("adcess") & String.Empty)
                    End If
                End If
            Next
            'reading sales


            'reading purchase
            Dim arr2() As DataRow
            ' Purchase voucher types P, B and Q feed only the input tax totals; their taxable
            ' value is not accumulated here.
            arr2 = Dt.Tables("led").Select("[type]='P' or [type]='B' or [type]='Q'", "[type]")
            Dim dr2 As DataRow
            For Each dr2 In arr2
                ' Flag "5" adds the input tax and any other flag subtracts it. For example, IGST
                ' 180 on a flag-5 row and IGST 18 on another row give inpIgst 162.
                If dr2("flag") = "5" Then
                    inpIgst = inpIgst + Val(dr2("igstamo") & String.Empty)
                    inpSgst = inpSgst + Val(dr2("sgstamo") & String.Empty)
                    inpCgst = inpCgst + Val(dr2("cgstamo") & String.Empty)
                    inpCess = inpCess + Val(dr2("cess") & String.Empty) + Val(dr2("adcess") & String.Empty)
                Else
                    inpIgst = inpIgst - Val(dr2("igstamo") & String.Empty)
                    inpSgst = inpSgst - Val(dr2("sgstamo") & String.Empty)
                    inpCgst = inpCgst - Val(dr2("cgstamo") & String.Empty)
                    inpCess = inpCess - Val(dr2("cess") & String.Empty) - Val(dr2("adcess") & String.Empty)
                End If
            Next
            'reading purchase
        End If

        ' A fresh command is needed because the earlier one already holds two parameters; reusing
        ' it would add a second pair.
        cmd = New OleDbCommand
        cmd.Connection = Cn
        If DataFrom = "server" Then
            ' Adds m.salun to the select and group list so local and non-local purchases come back
            ' as separate rows, and restricts the types to P and B in SQL.
            cmd.CommandText = "select 'NO' AS prt,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,d.igstp,d.cgstp,d.sgstp,sum(d.beda) as cess,sum(d.ssex) as adcess,m.[type],d.flag,d.flg,D.tax,m.salun from dis as d,mdis as m where d.voucher=m.voucher and m.date>=? and m.date<=? AND d.mfritem<>'CANCEL' and (m.[type]='P' or m.[type]='B') group by m.[type],d.igstp,d.cgstp,d.sgstp,d.flag,d.flg,d.tax,m.salun order by m.[type]"
        Else
            cmd.CommandText = "select 'NO' AS prt,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,d.igstp,d.cgstp,d.sgstp,sum(d.beda) as cess,sum(d.ssex) as adcess,m.type,d.flag,d.flg,D.tax,m.salun from dis as d,mdis as m where d.voucher=m.voucher and m.date>=? and m.date<=? AND d.mfritem<>'CANCEL' and ([m.type]='P' or [m.type]='B') group by m.type,d.igstp,d.cgstp,d.sgstp,d.flag,d.flg,d.tax,m.salun order by m.type"
        End If


        ' Positional again: the from-date first, then the to-date.
        cmd.Parameters.AddWithValue("@df", myDateFrom)
        cmd.Parameters.AddWithValue("@dt", myDateTo)


        da = New OleDbDataAdapter(cmd)
        Dt = New DataSet
        da.Fill(Dt, "led")


        Dim arr3() As DataRow
        ' In a DataColumn expression substring is 1-based, so substring(tax,1,1)='E' keeps only
        ' exempt-coded lines; only their taxable value is used below.
        arr3 = Dt.Tables("led").Select("([type]='P' or [type]='B' or [type]='Q') AND substring(tax,1,1)='E'", "[type]")
        Dim dr3 As DataRow
        For Each dr3 In arr3
            ' salun is trimmed and compared with "LOCAL"; any other value, including a null that
            ' becomes "" after concatenation, counts as inter-state.
            If Trim(dr3("salun") & String.Empty) = "LOCAL" Then
                ' Flag "5" adds and any other flag subtracts, as in the first purchase loop.
                If dr3("flag") = "5" Then
                    purExmpIntra = purExmpIntra + Val(dr3("taxable") & String.Empty)
                Else
                    purExmpIntra = purExmpIntra - Val(dr3("taxable") & String.Empty)
                End If
            Else
                If dr3("flag") = "5" Then
                    purExmpInter = purExmpInter + Val(dr3("taxable") & String.Empty)
                Else
                    purExmpInter = purExmpInter - Val(dr3("taxable") & String.Empty)
                End If
            End If
        Next

        cmd = New OleDbCommand
        cmd.Connection = Cn
        If DataFrom = "server" Then
            ' Reads gstdetail, dated by pdate, grouped by etype, rates, mybook and gsttype. No
            ' cess column is selected, so cess totals come only from the first query.
            cmd.CommandText = "select 'NO' AS prt,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,d.igstp,d.cgstp,d.sgstp,d.[etype],d.[mybook],D.gsttype from gstdetail as d where d.pdate>=? and d.pdate<=? group by d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook,d.gsttype order by d.[etype]"
        Else
            cmd.CommandText = "select 'NO' AS prt,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,d.igstp,d.cgstp,d.sgstp,d.[etype],d.[mybook],D.gsttype from gstdetail as d where d.pdate>=? and d.pdate<=? group by d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook,d.gsttype order by d.[etype]"
        End If
        cmd.Parameters.AddWithValue("@df", myDateFrom)
        cmd.Parameters.AddWithValue("@dt", myDateTo)


        da = New OleDbDataAdapter(cmd)
        Dt = New DataSet
        da.Fill(Dt, "led")

        ' dr3 is reused for these rows. The ElseIf chain below is order-sensitive: the first
        ' branch whose test passes takes the row and later branches never see it.
        For Each dr3 In Dt.Tables("led").Rows
            ' DP or CP rows with the SGST rate or the IGST rate at zero count as exempt inward
            ' value. A positive SGST rate marks the row as intra-state, otherwise it is
            ' inter-state. CP adds and DP subtracts. For example, a CP row with both rates 0 and
            ' taxable 500 raises purExmpInter by 500.
            If (dr3("MYBOOK") = "DP" Or dr3("MYBOOK") = "CP") And (dr3("sgstp") = 0 Or dr3("igstp") = 0) Then
                If dr3("sgstp") > 0 Then
                    If dr3("mybook") = "CP" Then
                        purExmpIntra = purExmpIntra + Val(dr3("taxable") & String.Empty)
                    Else
                        purExmpIntra = purExmpIntra - Val(dr3("taxable") & String.Empty)
                    End If
                Else
                    If dr3("mybook") = "CP" Then
                        purExmpInter = purExmpInter + Val(dr3("taxable") & String.Empty)
                    Else
                        purExmpInter = purExmpInter - Val(dr3("taxable") & String.Empty)
                    End If
                End If
                'Nil rated
            ElseIf (dr3("MYBOOK") = "DS" Or dr3("MYBOOK") = "CS") And ((dr3("sgstp") = 0) And (dr3("igstp") = 0)) Then
                If dr3("sgstp") > 0 Then
                    If dr3("mybook") = "DS" Then
                        taxableC = taxableC + Val(dr3("taxable") & String.Empty)
                    Else
                        taxableC = taxableC - Val(dr3("taxable") & String.Empty)
                    End If
                Else
                    If dr3("mybook") = "DS" Then
                        taxableC = taxableC + Val(dr3("taxable") & String.Empty)
                    Else
                        taxableC = taxableC - Val(dr3("taxable") & String.Empty)
                    End If
                End If
            ElseIf (dr3("MYBOOK") = "DS" Or dr3("MYBOOK") = "CS") And (dr3("sgstp") > 0 Or dr3("igstp") > 0) Then
                If dr3("sgstp") > 0 Then
                    If dr3("mybook") = "DS" Then
                        taxableA = taxableA + Val(dr3("taxable") & String.Empty)
                        IgstA = IgstA + Val(dr3("igstamo") & String.Empty)
                        SgstA = SgstA + Val(dr3("sgstamo") & String.Empty)
                        CgstA = CgstA + Val(dr3("cgstamo") & String.Empty)

                    Else
                        taxableA = taxableA - Val(dr3("taxable") & String.Empty)
                        IgstA = IgstA - Val(dr3("igstamo") & String.Empty)
                        SgstA = SgstA - Val(dr3("sgstamo") & String.Empty)
                        CgstA = CgstA - Val(dr3("cgstamo") & String.Empty)

                    End If
                Else
                    If dr3("mybook") = "DS" Then
                        taxableA = taxableA + Val(dr3("taxable") & String.Empty)
                        IgstA = IgstA + Val(dr3("igstamo") & String.Empty)
                        SgstA = SgstA + Val(dr3("sgstamo") & String.Empty)
                        CgstA = CgstA + Val(dr3("cgstamo") & String.Empty)

                    Else
                        taxableA = taxableA + Val(dr3("taxable") & String.Empty)
                        IgstA = IgstA + Val(dr3("igstamo") & String.Empty)
                        SgstA = SgstA + Val(dr3("sgstamo") & String.Empty)
                        CgstA = CgstA + Val(dr3("cgstamo") & String.Empty)

                    End If
                End If
            ElseIf dr3("MYBOOK") = "I" Or dr3("MYBOOK") = "CP" Then
                inpIgst = inpIgst + Val(dr3("igstamo") & String.Empty)
                inpSgst = inpSgst + Val(dr3("sgstamo") & String.Empty)
                inpCgst = inpCgst + Val(dr3("cgstamo") & String.Empty)
            ElseIf dr3("MYBOOK") = "DP" Then
                inpIgst = inpIgst - Val(dr3("igstamo") & String.Empty)
                inpSgst = inpSgst - Val(dr3("sgstamo") & String.Empty)
                inpCgst = inpCgst - Val(dr3("cgstamo") & String.Empty)

            ElseIf Mid(dr3("MYBOOK"), 1, 1) = "O" And (dr3("sgstamo") > 0 Or dr3("igstamo") > 0) Then
                taxableA = taxableA + Val(dr3("taxable") & String.Empty)
                IgstA = IgstA + Val(dr3("igstamo") & String.Empty)
                SgstA = SgstA + Val(dr3("sgstamo") & String.Empty)
                CgstA = CgstA + Val(dr3("cgstamo") & String.Empty)
            ElseIf Mid(dr3("mybook"), 1, 1) = "O" And (dr3("sgstamo") = 0 Or dr3("igstamo") > 0) Then
                taxableC = taxableC + Val(dr3("taxable") & String.Empty)
                IgstC = IgstC + Val(dr3("igstamo") & String.Empty)
                SgstC = SgstC + Val(dr3("sgstamo") & String.Empty)
                CgstC = CgstC + Val(dr3("cgstamo") & String.Empty)

            ElseIf Mid(dr3("mybook"), 1, 2) = "RC" And (dr3("sgstamo") > 0 Or dr3("igstamo") > 0) Then
                taxableD = taxableD + Val(dr3("taxable") & String.Empty)
                IgstD = IgstD + Val(dr3("igstamo") & String.Empty)
                SgstD = SgstD + Val(dr3("sgstamo") & String.Empty)
                CgstD = CgstD + Val(dr3("cgstamo") & String.Empty)

            ElseIf Mid(dr3("mybook"), 1, 2) = "RV" And (dr3("sgstamo") > 0 Or dr3("igstamo") > 0) Then
                RevIgst = RevIgst + Val(dr3("igstamo") & String.Empty)
                RevSgst = RevSgst + Val(dr3("sgstamo") & String.Empty)
                RevCgst = RevCgst + Val(dr3("cgstamo") & String.Empty)
            End If
        Next
        ' All three reads are done, so everything after this works only on the accumulated fields.
        Cn.Close()

        ' Each grid row is built the same way: append an empty row, then take the last row and set
        ' its cells by column name. Section headings get a bold Calibri 15 font.
        DGV.Rows.Add()
        Dim dr4 As DataGridViewRow
        dr4 = DGV.Rows.Item(DGV.Rows.Count - 1)
        dr4.Cells("sno").Value = "3.1"
        dr4.Cells("descp").Value = "Detail of Outward Supplies and Inward supplies liable to reverse charges"
        dr4.DefaultCellStyle.Font = New Font("Calibri", 15, FontStyle.Bold)
        DGV.Rows.Add()
        With DGV.Rows.Item(DGV.Rows.Count - 1)
            dr4 = DGV.Rows.Item(DGV.Rows.Count - 1)
            dr4.Cells("sno").Value = ""
            dr4.Cells("descp").Value = "( a) Outward taxable supplies (other than zero rated, nil rated and exempted)"

            ' Row (a) shows figures only when taxableA is positive; a zero or net-negative total
            ' leaves every cell blank. Within it, a zero tax total is shown blank rather than
            ' formatted. For example, taxableA 10000 with IgstA 0 and CgstA 900 gives a blank IGST
            ' cell and a formatted 900 for CGST.
            If taxableA > 0 Then
                dr4.Cells("nos").Value = ""
                dr4.Cells("taxable").Value = Format(taxableA, currencyFormat)
                If IgstA <> 0 Then
                    dr4.Cells("igst").Value = Format(IgstA, currencyFormat)
                Else
                    dr4.Cells("igst").Value = ""
                End If

                If CgstA <> 0 Then
                    dr4.Cells("cgst").Value = Format(CgstA, currencyFormat)
                Else
                    dr4.Cells("cgst").Value = ""
                End If
                If SgstA <> 0 Then
                    dr4.Cells("sgst").Value = Format(SgstA, currencyFormat)
                Else
                    dr4.Cells("sgst").Value = ""
                End If

                If CessA <> 0 Then
                    dr4.Cells("cess").Value = Format(CessA, currencyFormat)
                Else
                    dr4.Cells("cess").Value = ""
                End If
            Else
                dr4.Cells("nos").Value = ""
                dr4.Cells("taxable").Value = ""
                dr4.Cells("igst").Value = ""
                dr4.Cells("cgst").Value = ""
                dr4.Cells("sgst").Value = ""
                dr4.Cells("cess").Value = ""

            End If
        End With
        DGV.Rows.Add()
        With DGV.Rows.Item(DGV.Rows.Count - 1)
            dr4 = DGV.Rows.Item(DGV.Rows.Count - 1)
            dr4.Cells("sno").Value = ""
            dr4.Cells("descp").Value = "( b) Outward taxable supplies (zero rated)"

            ' Same display rule as row (a), applied to the group B totals.
            If taxableB > 0 Then
                dr4.Cells("nos").Value = ""
                dr4.Cells("taxable").Value = Format(taxableB, currencyFormat)
                If IgstB <> 0 Then
                    dr4.Cells("igst").Value = Format(IgstB, currencyFormat)
                Else
                    dr4.Cells("igst").Value = ""
                End If

                If CgstB <> 0 Then
                    dr4.Cells("cgst").Value = Format(CgstB, currencyFormat)
                Else
                    dr4.Cells("cgst").Value = ""
                End If
                If SgstB <> 0 Then
                    dr4.Cells("sgst").Value = Format(SgstB, currencyFormat)
                Else
                    dr4.Cells("sgst").Value = ""
                End If

                If CessB <> 0 Then
                    dr4.Cells("cess").Value = Format(CessB, currencyFormat)
                Else
                    dr4.Cells("cess").Value = ""
                End If
            Else
                dr4.Cells("nos").Value = ""
                dr4.Cells("taxable").Value = ""
                dr4.Cells("igst").Value = ""
                dr4.Cells("cgst").Value = ""
                dr4.Cells("sgst").Value = ""
                dr4.Cells("cess").Value = ""

            End If

        End With
        DGV.Rows.Add()
        With DGV.Rows.Item(DGV.Rows.Count - 1)
            dr4 = DGV.Rows.Item(DGV.Rows.Count - 1)
            dr4.Cells("sno").Value = ""
            dr4.Cells("descp").Value = "( c) Other outward supplies, (Nil rated, exempted)"
            ' Group C combines exempt sales from the first query with the DS/CS and O rows of the
            ' gstdetail query.
            If taxableC > 0 Then
                dr4.Cells("nos").Value = ""
                dr4.Cells("taxable").Value = Format(taxableC, currencyFormat)
                If IgstC <> 0 Then
                    dr4.Cells("igst").Value = Format(IgstC, currencyFormat)
                Else
                    dr4.Cells("igst").Value = ""
                End If

                If CgstC <> 0 Then
                    dr4.Cells("cgst").Value = Format(CgstC, currencyFormat)
                Else
                    dr4.Cells("cgst").Value = ""
                End If
                If SgstC <> 0 Then
                    dr4.Cells("sgst").Value = Format(SgstC, currencyFormat)
                Else
                    dr4.Cells("sgst").Value = ""
                End If

                If CessC <> 0 Then
                    dr4.Cells("cess").Value = Format(CessC, currencyFormat)
                Else
                    dr4.Cells("cess").Value = ""
                End If
            Else
                dr4.Cells("nos").Value = ""
                dr4.Cells("taxable").Value = ""
                dr4.Cells("igst").Value = ""
                dr4.Cells("cgst").Value = ""
                dr4.Cells("sgst").Value = ""
                dr4.Cells("cess").Value = ""

            End If

        End With
        DGV.Rows.Add()
        With DGV.Rows.Item(DGV.Rows.Count - 1)
            dr4 = DGV.Rows.Item(DGV.Rows.Count - 1)
            dr4.Cells("sno").Value = ""
            dr4.Cells("descp").Value = "( d) Inward supplies (liable to reverse charge)"
            ' The taxable test uses group D from RC rows. CessD is not assigned anywhere in this
            ' method, so the cess cell shows whatever that field holds on entry.
            If taxableD > 0 Then
                dr4.Cells("nos").Value = ""
                dr4.Cells("taxable").Value = Format(taxableD, currencyFormat)
                If IgstD <> 0 Then
                    dr4.Cells("igst").Value = Format(IgstD, currencyFormat)
                Else
                    dr4.Cells("igst").Value = ""
                End If

                If CgstD <> 0 Then
                    dr4.Cells("cgst").Value = Format(CgstD, currencyFormat)
                Else
                    dr4.Cells("cgst").Value = ""
                End If
                If SgstD <> 0 Then
                    dr4.Cells("sgst").Value = Format(SgstD, currencyFormat)
                Else
                    dr4.Cells("sgst").Value = ""
                End If

                If CessD <> 0 Then
                    dr4.Cells("cess").Value = Format(CessD, currencyFormat)
                Else
                    dr4.Cells("cess").Value = ""
                End If
            Else
                dr4.Cells("nos").Value = ""
                dr4.Cells("taxable").Value = ""
                dr4.Cells("igst").Value = ""
                dr4.Cells("cgst").Value = ""
                dr4.Cells("sgst").Value = ""
                dr4.Cells("cess").Value = ""
            End If

        End With
        DGV.Rows.Add()
        With DGV.Rows.Item(DGV.Rows.Count - 1)
            dr4 = DGV.Rows.Item(DGV.Rows.Count - 1)
            dr4.Cells("sno").Value = ""
            dr4.Cells("descp").Value = "( e) Non-GST Outward supplies"
            ' taxableE and its tax totals are not assigned in this method, so row (e) reflects
            ' only the values those fields hold on entry.
            If taxableE > 0 Then
                dr4.Cells("nos").Value = ""
                dr4.Cells("taxable").Value = Format(taxableE, currencyFormat)
                If IgstE <> 0 Then
                    dr4.Cells("igst").Value = Format(IgstE, currencyFormat)
                Else
                    dr4.Cells("igst").Value = ""
                End If

                If CgstE <> 0 Then
                    dr4.Cells("cgst").Value = Format(CgstE, currencyFormat)
                Else
                    dr4.Cells("cgst").Value = ""
                End If
                If SgstE <> 0 Then
                    dr4.Cells("sgst").Value = Format(SgstE, currencyFormat)
                Else
                    dr4.Cells("sgst").Value = ""
                End If

                If CessE <> 0 Then
                    dr4.Cells("cess").Value = Format(CessE, currencyFormat)
                Else
                    dr4.Cells("cess").Value = ""
                End If
            Else
                dr4.Cells("nos").Value = ""
                dr4.Cells("taxable").Value = ""
                dr4.Cells("igst").Value = ""
                dr4.Cells("cgst").Value = ""
                dr4.Cells("sgst").Value = ""
                dr4.Cells("cess").Value = ""
            End If

        End With

        ' Heading rows set every cell to "" explicitly so no column is left holding a null value.
        DGV.Rows.Add()
        dr4 = DGV.Rows.Item(DGV.Rows.Count - 1)
        dr4.Cells("sno").Value = "4"
        dr4.Cells("descp").Value = "Eligible ITC"
        dr4.Cells("nos").Value = ""
        dr4.Cells("taxable").Value = ""
        dr4.Cells("igst").Value = ""
        dr4.Cells("cgst").Value = ""
        dr4.Cells("sgst").Value = ""
        dr4.Cells("cess").Value = ""
        dr4.DefaultCellStyle.Font = New Font("Calibri", 15, FontStyle.Bold)
        DGV.Rows.Add()
        dr4 = DGV.Rows.Item(DGV.Rows.Count - 1)
        dr4.Cells("sno").Value = ""
        dr4.Cells("descp").Value = "(A) ITC Available (whether in full or part)"
        dr4.Cells("nos").Value = ""
        dr4.Cells("taxable").Value = ""
        dr4.Cells("igst").Value = ""
        dr4.Cells("cgst").Value = ""
        dr4.Cells("sgst").Value = ""
        dr4.Cells("cess").Value = ""
        dr4.DefaultCellStyle.Font = New Font("Calibri", 15, FontStyle.Bold)
        DGV.Rows.Add()
        dr4 = DGV.Rows.Item(DGV.Rows.Count - 1)
        dr4.Cells("sno").Value = ""
        ' Import of goods and services rows are always blank; no query above fills them.
        dr4.Cells("descp").Value = "( 1) Import of goods"
        dr4.Cells("nos").Value = ""
        dr4.Cells("taxable").Value = ""
        dr4.Cells("igst").Value = ""
        dr4.Cells("cgst").Value = ""
        dr4.Cells("sgst").Value = ""
        dr4.Cells("cess").Value = ""
        DGV.Rows.Add()
        dr4 = DGV.Rows.Item(DGV.Rows.Count - 1)
        dr4.Cells("sno").Value = ""
        dr4.Cells("descp").Value = "( 2) Import of services"
        dr4.Cells("nos").Value = ""
        dr4.Cells("taxable").Value = ""
        dr4.Cells("igst").Value = ""
        dr4.Cells("cgst").Value = ""
        dr4.Cells("sgst").Value = ""
        dr4.Cells("cess").Value = ""
        DGV.Rows.Add()
        dr4 = DGV.Rows.Item(DGV.Rows.Count - 1)
        dr4.Cells("sno").Value = ""
        dr4.Cells("descp").Value = "(3) Inward supplies liable to reverse charge (other than 1 & 2 above)"
        dr4.Cells("nos").Value = ""
        dr4.Cells("taxable").Value = ""
        ' The reverse-charge tax from group D reappears here as credit that can be claimed.
        If IgstD <> 0 Then
            dr4.Cells("igst").Value = Format(IgstD, currencyFormat)
        Else
            dr4.Cells("igst").Value = ""
        End If

        If CgstD <> 0 Then
            dr4.Cells("cgst").Value = Format(CgstD, currencyFormat)
        Else
            dr4.Cells("cgst").Value = ""
        End If
        If SgstD <> 0 Then
            dr4.Cells("sgst").Value = Format(SgstD, currencyFormat)
        Else
            dr4.Cells("sgst").Value = ""
        End If

        If CessD <> 0 Then
            dr4.Cells("cess").Value = Format(CessD, currencyFormat)
        Else
            dr4.Cells("cess").Value = ""
        End If
        DGV.Rows.Add()
        dr4 = DGV.Rows.Item(DGV.Rows.Count - 1)
        dr4.Cells("sno").Value = ""
        dr4.Cells("descp").Value = "( 4) Inward supplies from ISD"
        dr4.Cells("nos").Value = ""
        dr4.Cells("taxable").Value = ""
        dr4.Cells("igst").Value = ""
        dr4.Cells("cgst").Value = ""
        dr4.Cells("sgst").Value = ""
        dr4.Cells("cess").Value = ""
        DGV.Rows.Add()
        dr4 = DGV.Rows.Item(DGV.Rows.Count - 1)
        dr4.Cells("sno").Value = ""
        dr4.Cells("descp").Value = "( 5) All other ITC"
        dr4.Cells("nos").Value = ""
        dr4.Cells("taxable").Value = ""
        If inpIgst <> 0 Then
            dr4.Cells("igst").Value = Format(inpIgst, currencyFormat)
        Else
            dr4.Cells("igst").Value = ""
        End If

        If inpCgst <> 0 Then
            dr4.Cells("cgst").Value = Format(inpCgst, currencyFormat)
        Else
            dr4.Cells("cgst").Value = ""
        End If
        If inpSgst <> 0 Then
            dr4.Cells("sgst").Value = Format(inpSgst, currencyFormat)
        Else
            dr4.Cells("sgst").Value = ""
        End If

        If inpCess <> 0 Then
            dr4.Cells("cess").Value = Format(inpCess, currencyFormat)
        Else
            dr4.Cells("cess").Value = ""
        End If
        DGV.Rows.Add()

        dr4 = DGV.Rows.Item(DGV.Rows.Count - 1)
        dr4.Cells("sno").Value = ""
        dr4.Cells("descp").Value = "(B) ITC Reversed"
        dr4.Cells("nos").Value = ""
        dr4.Cells("taxable").Value = ""
        dr4.Cells("igst").Value = ""
        dr4.Cells("cgst").Value = ""
        dr4.Cells("sgst").Value = ""
        dr4.Cells("cess").Value = ""
        dr4.DefaultCellStyle.Font = New Font("Calibri", 15, FontStyle.Bold)
        DGV.Rows.Add()
        dr4 = DGV.Rows.Item(DGV.Rows.Count - 1)
        dr4.Cells("sno").Value = ""
        dr4.Cells("descp").Value = "( 1) As per rules 42 & 43 of CGST Rules"
        dr4.Cells("nos").Value = ""
        dr4.Cells("taxable").Value = ""
        dr4.Cells("igst").Value = ""
        dr4.Cells("cgst").Value = ""
        dr4.Cells("sgst").Value = ""
        dr4.Cells("cess").Value = ""
        DGV.Rows.Add()
        dr4 = DGV.Rows.Item(DGV.Rows.Count - 1)
        dr4.Cells("sno").Value = ""
        dr4.Cells("descp").Value = "( 2) Others"
        dr4.Cells("nos").Value = ""
        dr4.Cells("taxable").Value = ""
        If RevIgst <> 0 Then
            ' Reversal totals are shown negated. For example, a RevIgst of 250 is displayed as 250
            ' multiplied by -1, formatted with currencyFormat.
            dr4.Cells("igst").Value = Format(RevIgst * -1, currencyFormat)
        Else
            dr4.Cells("igst").Value = ""
        End If

        If RevCgst <> 0 Then
            dr4.Cells("cgst").Value = Format(RevCgst * -1, currencyFormat)
        Else
            dr4.Cells("cgst").Value = ""
        End If
        If RevSgst <> 0 Then
            dr4.Cells("sgst").Value = Format(RevSgst * -1, currencyFormat)
        Else
            dr4.Cells("sgst").Value = ""
        End If

        If RevCess <> 0 Then
            dr4.Cells("cess").Value = Format(RevCess * -1, currencyFormat)
        Else
            dr4.Cells("cess").Value = ""
        End If

        DGV.Rows.Add()
        dr4 = DGV.Rows.Item(DGV.Rows.Count - 1)
        dr4.Cells("sno").Value = ""
        dr4.Cells("descp").Value = "(C) Net ITC Available (A) – (B)"
        dr4.Cells("nos").Value = ""
        dr4.Cells("taxable").Value = ""
        ' Net credit is input tax plus reverse-charge tax minus reversals, but the cell is filled
        ' only when the input tax total is nonzero. For example, inpIgst 1000, IgstD 200 and
        ' RevIgst 150 show 1050.
        If inpIgst <> 0 Then
            dr4.Cells("igst").Value = Format(inpIgst + IgstD - RevIgst, currencyFormat)
        Else
            dr4.Cells("igst").Value = ""
        End If

        If inpCgst <> 0 Then
            dr4.Cells("cgst").Value = Format(inpCgst + CgstD - RevCgst, currencyFormat)
        Else
            dr4.Cells("cgst").Value = ""
        End If
        If inpSgst <> 0 Then
            dr4.Cells("sgst").Value = Format(inpSgst + SgstD - RevSgst, currencyFormat)
        Else
            dr4.Cells("sgst").Value = ""
        End If

        ' The net cess cell shows inpCess alone.
        If inpCess <> 0 Then
            dr4.Cells("cess").Value = Format(inpCess, currencyFormat)
        Else
            dr4.Cells("cess").Value = ""
        End If
        dr4.DefaultCellStyle.Font = New Font("Calibri", 15, FontStyle.Bold)
        DGV.Rows.Add()
        dr4 = DGV.Rows.Item(DGV.Rows.Count - 1)
        dr4.Cells("sno").Value = "5"
        dr4.Cells("descp").Value = "Values of exempt, nil-rated and non-GST inward supplies"
        dr4.Cells("nos").Value = ""
        ' This heading row puts column titles in the taxable and igst columns. The values on the
        ' next row go in the igst column (inter-state) and the cgst column (intra-state).
        dr4.Cells("taxable").Value = "Inter-State supplies"
        dr4.Cells("igst").Value = " Intra-State"
        dr4.Cells("cgst").Value = ""
        dr4.Cells("sgst").Value = ""
        dr4.Cells("cess").Value = ""
        dr4.DefaultCellStyle.Font = New Font("Calibri", 15, FontStyle.Bold)
        DGV.Rows.Add()
        dr4 = DGV.Rows.Item(DGV.Rows.Count - 1)
        dr4.Cells("sno").Value = ""
        dr4.Cells("descp").Value = "From a supplier under composition scheme, Exempt and Nil rated supply"
        dr4.Cells("nos").Value = ""
        dr4.Cells("taxable").Value = ""
        If purExmpInter <> 0 Then
            dr4.Cells("igst").Value = Format(purExmpInter, currencyFormat)
        Else
            dr4.Cells("igst").Value = ""
        End If

        If purExmpIntra <> 0 Then
            dr4.Cells("cgst").Value = Format(purExmpIntra, currencyFormat)
        Else
            dr4.Cells("cgst").Value = ""
        End If

        dr4.Cells("sgst").Value = ""
        dr4.Cells("cess").Value = ""
        DGV.Rows.Add()


        dr4 = DGV.Rows.Item(DGV.Rows.Count - 1)
        dr4.Cells("sno").Value = "6.1"
        dr4.Cells("descp").Value = "Payment of Tax"
        dr4.Cells("nos").Value = ""
        ' For section 6.1 the taxable column holds tax payable and the igst, cgst and sgst columns
        ' hold the amount paid from credit, one tax per row.
        dr4.Cells("taxable").Value = "Tax payable"
        dr4.Cells("igst").Value = "Paid I-Gst"
        dr4.Cells("cgst").Value = "Paid C-Gst"
        dr4.Cells("sgst").Value = "Paid S-Gst"
        dr4.Cells("cess").Value = ""
        dr4.DefaultCellStyle.Font = New Font("Calibri", 15, FontStyle.Bold)
        DGV.Rows.Add()

        dr4 = DGV.Rows.Item(DGV.Rows.Count - 1)
        dr4.Cells("sno").Value = ""
        dr4.Cells("descp").Value = "Integrated Tax"
        dr4.Cells("nos").Value = ""
        ' Payable integrated tax is outward tax plus reverse-charge tax. The Integrated, Central
        ' and State rows must stay the last three grid rows, because the set-off below finds them
        ' by offset from the end.
        dr4.Cells("taxable").Value = Format(IgstA + IgstD, currencyFormat)
        dr4.Cells("igst").Value = ""
        dr4.Cells("igst").Value = ""
        dr4.Cells("cgst").Value = ""
        dr4.Cells("sgst").Value = ""
        dr4.Cells("cess").Value = ""
        DGV.Rows.Add()

        dr4 = DGV.Rows.Item(DGV.Rows.Count - 1)
        dr4.Cells("sno").Value = ""
        dr4.Cells("descp").Value = "Central Tax"
        dr4.Cells("nos").Value = ""
        dr4.Cells("taxable").Value = Format(CgstA + CgstD, currencyFormat)
        dr4.Cells("igst").Value = ""
        dr4.Cells("igst").Value = ""
        dr4.Cells("cgst").Value = ""
        dr4.Cells("sgst").Value = ""
        dr4.Cells("cess").Value = ""
        DGV.Rows.Add()

        dr4 = DGV.Rows.Item(DGV.Rows.Count - 1)
        dr4.Cells("sno").Value = ""
        dr4.Cells("descp").Value = "State Tax"
        dr4.Cells("nos").Value = ""
        dr4.Cells("taxable").Value = Format(SgstA + SgstD, currencyFormat)
        dr4.Cells("igst").Value = ""
        dr4.Cells("igst").Value = ""
        dr4.Cells("cgst").Value = ""
        dr4.Cells("sgst").Value = ""
        dr4.Cells("cess").Value = ""

        ' For each tax, P holds the available credit, computed the same way as the net ITC row,
        ' and R holds the liability from the payable rows above.
        Dim cgstaP As Double
        Dim sgstaP As Double
        Dim igstaP As Double

        Dim cgstaR As Double
        Dim sgstaR As Double
        Dim igstaR As Double
        cgstaP = inpCgst + CgstD - RevCgst
        sgstaP = inpSgst + SgstD - RevSgst
        igstaP = inpIgst + IgstD - RevIgst
        cgstaR = CgstA + CgstD
        sgstaR = SgstA + SgstD
        igstaR = IgstA + IgstD

        ' Count-2 is the Central Tax row. Credit used is capped at the liability. For example, P
        ' 500 and R 800 show 500 paid with 300 left; P 900 and R 800 show 800 paid with 0 left.
        If cgstaP <= cgstaR Then
            DGV.Rows(DGV.Rows.Count - 2).Cells("cgst").Value = Format(cgstaP, currencyFormat)
            cgstaR = cgstaR - cgstaP
        Else
            DGV.Rows(DGV.Rows.Count - 2).Cells("cgst").Value = Format(cgstaR, currencyFormat)
            cgstaR = 0
        End If
        ' Count-1 is the State Tax row; the same cap applies, and SGST credit is set only against
        ' SGST liability.
        If sgstaP <= sgstaR Then
            DGV.Rows(DGV.Rows.Count - 1).Cells("sgst").Value = Format(sgstaP, currencyFormat)
            sgstaR = sgstaR - sgstaP
        Else
            DGV.Rows(DGV.Rows.Count - 1).Cells("sgst").Value = Format(sgstaR, currencyFormat)
            sgstaR = 0
        End If
        ' Count-3 is the Integrated Tax row. Each tax is set off only against itself; no credit
        ' moves between IGST, CGST and SGST.
        If igstaP <= igstaR Then
            DGV.Rows(DGV.Rows.Count - 3).Cells("igst").Value = Format(igstaP, currencyFormat)
            igstaR = igstaR - igstaP
        Else
            DGV.Rows(DGV.Rows.Count - 3).Cells("igst").Value = Format(igstaR, currencyFormat)
            igstaR = 0
        End If

        ' Restores input and closes both wait windows once the grid is complete, then puts focus
        ' on the grid.
        Me.Enabled = True
        pleasewaitform.Close()
        WaitShadow.Close()
        DGV.Focus()
    End Sub
End Class
