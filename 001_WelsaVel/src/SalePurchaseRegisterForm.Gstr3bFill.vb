' Builds the GSTR-3B computation for the form's date range by summing voucher lines and GST detail
' rows into running totals held by the class, then runs the Excel export. Three queries run in
' order on one OleDb connection. The first reads sales and purchase voucher lines grouped by type,
' rates and tax code. The second reads purchase voucher lines again, adding the salun column. The
' third reads the gstdetail table grouped by book code. Each row is sent to one bucket by its tax
' code, rates or book code, and added or subtracted according to its flag or book code.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports Ionic.Zip


Partial Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The method adds into and subtracts from taxableA/B/C, IgstA/B/C, SgstA/B/C, CgstA/B/C,
    ''' CessA/B/C, the inp totals and purExmpIntra/purExmpInter. It never zeroes any of them, so any
    ''' value they hold before the call carries into the result.
    ''' </summary>
    Sub fill_Ledger_NewFormat_GSTR3B()
        meAs = "gstr3b"

        ' The wait form and its shadow are shown and this form is disabled before any query runs.
        ' The end of the method reverses these steps.
        pleasewaitform.lblMsg1.Text = "Generating Computation"
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.Refresh()
        Enabled = False

        lblTitle.Text = "GST-R-3B"
        DGVN.Rows.Clear()
        Dim strsql As String = String.Empty
        Dim str As String = String.Empty
        Dim cn As New OleDbConnection
        Dim cmd As OleDbCommand
        Dim da As OleDbDataAdapter
        Dim ds As DataSet
        Dim dr As DataRow
        Dim DrArr() As DataRow
        cn.ConnectionString = connectionString
        cn.Open()
        If DataFrom = "server" Then
            ' Joins line table dis to header mdis on both voucher and vcn. It keeps headers dated
            ' inside the range with account 'Y' and drops lines whose mfritem is CANCEL. Amounts
            ' are summed per type, rate set, flag, flg and tax code, so each result row is a group
            ' rather than a single line. Both DataFrom branches hold the same statement.
            strsql = "select 'NO' AS prt,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,d.igstp,d.cgstp,d.sgstp,sum(d.beda) as cess,sum(d.ssex) as adcess,m.type,d.flag,d.flg,D.tax from dis as d,mdis as m where d.voucher=m.voucher and d.vcn=m.vcn and m.date>=? and m.date<=? AND d.mfritem<>'CANCEL' and m.account='Y' group by m.type,d.igstp,d.cgstp,d.sgstp,d.flag,d.flg,d.tax order by m.type"
        Else
            strsql = "select 'NO' AS prt,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,d.igstp,d.cgstp,d.sgstp,sum(d.beda) as cess,sum(d.ssex) as adcess,m.type,d.flag,d.flg,D.tax from dis as d,mdis as m where d.voucher=m.voucher and d.vcn=m.vcn and m.date>=? and m.date<=? AND d.mfritem<>'CANCEL' and m.account='Y' group by m.type,d.igstp,d.cgstp,d.sgstp,d.flag,d.flg,d.tax order by m.type"
        End If
        cmd = New OleDbCommand
        cmd.Connection = cn
        cmd.CommandText = strsql
        ' OleDb binds ? placeholders by position, not by name, so @df must be added before @dt to
        ' match the order of the two date bounds in the SQL.
        cmd.Parameters.AddWithValue("@df", myDateFrom)
        cmd.Parameters.AddWithValue("@dt", myDateTo)
        da = New OleDbDataAdapter(cmd)
        ds = New DataSet
        da.Fill(ds, "led")
        ' The sales and input loops run only when the first query returned rows. The second and
        ' third queries run either way.
        If ds.Tables("led").Rows.Count > 0 Then
            ' Sales-side types S, R and W. A group goes to bucket A when its tax code starts with
            ' T and its SGST or IGST rate is nonzero. It goes to B when the code starts with T and
            ' both rates are zero, and to C when the code starts with E and both rates are zero.
            ' Any other mix, such as E with a rate, is counted nowhere.
            DrArr = ds.Tables("led").Select("[type]='S' or [type]='R' or [type]='W'", "[type]")
            For Each dr In DrArr
                ' Flag "9" groups add and every other flag subtracts under the same bucket rules.
                ' For example, a flag 9 group with taxable 5000 and IGST 900, plus another-flag
                ' group with the same figures, leaves taxableA and IgstA unchanged.
                If dr("flag") = "9" Then
                    If Mid(dr("tax"), 1, 1) = "T" And (dr("sgstp") > 0 Or dr("igstp") > 0) Then
                        ' Appending String.Empty turns a DBNull sum into an empty string, which
                        ' Val reads as 0, so a null column adds nothing instead of raising an
                        ' error.
                        taxableA = taxableA + Val(dr("taxable") & String.Empty)
                        IgstA = IgstA + Val(dr("igstamo") & String.Empty)
                        SgstA = SgstA + Val(dr("sgstamo") & String.Empty)
                        CgstA = CgstA + Val(dr("cgstamo") & String.Empty)
                        ' Cess and additional cess are folded into one cess total per bucket.
                        CessA = CessA + Val(dr("cess") & String.Empty) + Val(dr("adcess") & String.Empty)
                    ElseIf Mid(dr("tax"), 1, 1) = "T" And (dr("sgstp") = 0 And dr("igstp") = 0) Then
                        taxableB = taxableB + Val(dr("taxable") & String.Empty)
                        IgstB = IgstB + Val(dr("igstamo") & String.Empty)
                        SgstB = SgstB + Val(dr("sgstamo") & String.Empty)
                        CgstB = CgstB + Val(dr("cgstamo") & String.Empty)
                        CessB = CessB + Val(dr("cess") & String.Empty) + Val(dr("adcess") & String.Empty)
                    ElseIf Mid(dr("tax"), 1, 1) = "E" And (dr("sgstp") = 0 And dr("igstp") = 0) Then
                        taxableC = taxableC + Val(dr("taxable") & String.Empty)
                        IgstC = IgstC + Val(dr("igstamo") & String.Empty)
                        SgstC = SgstC + Val(dr("sgstamo") & String.Empty)
                        CgstC = CgstC + Val(dr("cgstamo") & String.Empty)
                        CessC = CessC + Val(dr("cess") & String.Empty) + Val(dr("adcess") & String.Empty)
                    End If
                Else
                    If Mid(dr("tax"), 1, 1) = "T" And (dr("sgstp") > 0 Or dr("igstp") > 0) Then
                        taxableA = taxableA - Val(dr("taxable") & String.Empty)
                        IgstA = IgstA - Val(dr("igstamo") & String.Empty)
                        SgstA = SgstA - Val(dr("sgstamo") & String.Empty)
                        CgstA = CgstA - Val(dr("cgstamo") & String.Empty)
                        CessA = CessA - Val(dr("cess") & String.Empty) - Val(dr("adcess") & String.Empty)
                    ElseIf Mid(dr("tax"), 1, 1) = "T" And (dr("sgstp") = 0 And dr("igstp") = 0) Then
                        taxableB = taxableB - Val(dr("taxable") & String.Empty)
                        IgstB = IgstB - Val(dr("igstamo") & String.Empty)
                        SgstB = SgstB - Val(dr("sgstamo") & String.Empty)
                        CgstB = CgstB - Val(dr("cgstamo") & String.Empty)
                        CessB = CessB - Val(dr("cess") & String.Empty) - Val(dr("adcess") & String.Empty)
                    ElseIf Mid(dr("tax"), 1, 1) = "E" And (dr("sgstp") = 0 And dr("igstp") = 0) Then
                        taxableC = taxableC - Val(dr("taxable") & String.Empty)
                        IgstC = IgstC - Val(dr("igstamo") & String.Empty)
                        SgstC = SgstC - Val(dr("sgstamo") & String.Empty)
                        CgstC = CgstC - Val(dr("cgstamo") & String.Empty)
                        CessC = CessC - Val(dr("cess") & String.Empty) - Val(dr("adcess") & String.Empty)
                    End If
                End If
            Next


            ' Purchase-side types P, B and Q feed only the input tax totals. Rates and tax code
            ' are not checked here, so every such group counts.
            DrArr = ds.Tables("led").Select("[type]='P' or [type]='B' or [type]='Q'", "[type]")
            For Each dr In DrArr
                If dr("flag") = "5" Then
                    inpIgst = inpIgst + Val(dr("igstamo") & String.Empty)
                    inpSgst = inpSgst + Val(dr("sgstamo") & String.Empty)
                    inpCgst = inpCgst + Val(dr("cgstamo") & String.Empty)
                    inpCess = inpCess + Val(dr("cess") & String.Empty) + Val(dr("adcess") & String.Empty)
                Else 'CHALAN VATSHOOT  debit note
                    inpIgst = inpIgst - Val(dr("igstamo") & String.Empty)
                    inpSgst = inpSgst - Val(dr("sgstamo") & String.Empty)
                    inpCgst = inpCgst - Val(dr("cgstamo") & String.Empty)
                    inpCess = inpCess - Val(dr("cess") & String.Empty) - Val(dr("adcess") & String.Empty)
                End If
            Next
        End If 'ds.TABLES led Rows>O
        ' Second pass over types P and B, with salun added to the grouping, so tax-code E
        ' purchases can be split on whether the header is marked LOCAL.
        cmd = New OleDbCommand
        cmd.Connection = cn
        If DataFrom = "server" Then
            cmd.CommandText = "select 'NO' AS prt,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,d.igstp,d.cgstp,d.sgstp,sum(d.beda) as cess,sum(d.ssex) as adcess,m.[type],d.flag,d.flg,D.tax,m.salun from dis as d,mdis as m where d.voucher=m.voucher and d.vcn=m.vcn and m.date>=? and m.date<=? AND d.mfritem<>'CANCEL' and m.account='Y' and (m.[type]='P' or m.[type]='B') group by m.[type],d.igstp,d.cgstp,d.sgstp,d.flag,d.flg,d.tax,m.salun order by m.[type]"
        Else
            cmd.CommandText = "select 'NO' AS prt,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo,d.igstp,d.cgstp,d.sgstp,sum(d.beda) as cess,sum(d.ssex) as adcess,m.type,d.flag,d.flg,D.tax,m.salun from dis as d,mdis as m where d.voucher=m.voucher and d.vcn=m.vcn and m.date>=? and m.date<=? AND d.mfritem<>'CANCEL' and m.account='Y' and ([m.type]='P' or [m.type]='B') group by m.type,d.igstp,d.cgstp,d.sgstp,d.flag,d.flg,d.tax,m.salun order by m.type"
        End If
        cmd.Parameters.AddWithValue("@df", myDateFrom)
        cmd.Parameters.AddWithValue("@dt", myDateTo)
        da = New OleDbDataAdapter(cmd)
        ds = New DataSet
        ' The new result replaces ds, so the first query's rows are not reachable past this point.
        da.Fill(ds, "led")

        ' DataTable.Select supports SUBSTRING with a 1-based start, so this keeps only groups
        ' whose tax code begins with E.
        DrArr = ds.Tables("led").Select("([type]='P' or [type]='B' or [type]='Q') AND substring(tax,1,1)='E'", "[type]")
        For Each dr In DrArr
            ' The value is trimmed before comparing, so padded values still match. Anything other
            ' than LOCAL, including a null salun (which becomes an empty string), goes to
            ' purExmpInter.
            If Trim(dr("salun") & String.Empty) = "LOCAL" Then
                ' Flag 5 adds and any other flag subtracts, the same sign rule as the input tax
                ' loop above.
                If dr("flag") = "5" Then 'SANGRA BILL
                    purExmpIntra = purExmpIntra + Val(dr("taxable") & String.Empty)
                Else  'CHALAN VATSHOOT debit note 
                    purExmpIntra = purExmpIntra - Val(dr("taxable") & String.Empty)
                End If
            Else
                If dr("flag") = "5" Then 'SANGRA BILL
                    purExmpInter = purExmpInter + Val(dr("taxable") & String.Empty)
                Else  'CHALAN VATSHOOT debit note 
                    purExmpInter = purExmpInter - Val(dr("taxable") & String.Empty)
                End If
            End If
        Next dr


        ' Third query reads gstdetail filtered on pdate, grouped by etype, rates, mybook and
        ' gsttype. It returns no cess columns, so the cess totals are not changed below.
        cmd = New OleDbCommand
        cmd.Connection = cn
        If DataFrom = "server" Then
            cmd.CommandText = "select 'NO' AS prt,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,d.igstp,d.cgstp,d.sgstp,d.[etype],d.[mybook],D.gsttype from gstdetail as d where d.pdate>=? and d.pdate<=? group by d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook,d.gsttype order by d.[etype]"
        Else
            cmd.CommandText = "select 'NO' AS prt,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo,d.igstp,d.cgstp,d.sgstp,d.[etype],d.[mybook],D.gsttype from gstdetail as d where d.pdate>=? and d.pdate<=? group by d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook,d.gsttype order by d.[etype]"
        End If
        cmd.Parameters.AddWithValue("@df", myDateFrom)
        cmd.Parameters.AddWithValue("@dt", myDateTo)
        da = New OleDbDataAdapter(cmd)
        ds = New DataSet
        da.Fill(ds, "led")
        ' The branches are tested in order and each row lands in at most one, so a book code taken
        ' by an earlier branch never reaches a later branch that names the same code.
        For Each dr In ds.Tables("led").Rows
            ' The rate test uses Or, so a group passes when either rate is zero. With sgstp 9 and
            ' igstp 0, a CP group with taxable 1000 adds 1000 to purExmpIntra; with both rates
            ' zero it goes to purExmpInter instead. CP adds and DP subtracts.
            If (dr("MYBOOK") = "DP" Or dr("MYBOOK") = "CP") And (dr("sgstp") = 0 Or dr("igstp") = 0) Then
                If dr("sgstp") > 0 Then
                    If dr("mybook") = "CP" Then
                        purExmpIntra = purExmpIntra + Val(dr("taxable") & String.Empty)
                    Else
                        purExmpIntra = purExmpIntra - Val(dr("taxable") & String.Empty)
                    End If
                Else
                    If dr("mybook") = "CP" Then
                        purExmpInter = purExmpInter + Val(dr("taxable") & String.Empty)
                    Else
                        purExmpInter = purExmpInter - Val(dr("taxable") & String.Empty)
                    End If
                End If
            ElseIf (dr("MYBOOK") = "DS" Or dr("MYBOOK") = "CS") And (dr("sgstp") = 0 And dr("igstp") = 0) Then
                ' Both rates are zero here, so this sgstp test is always false. The two arms do
                ' the same thing anyway: DS adds to taxableC and CS subtracts, and tax amounts are
                ' not used.
                If dr("sgstp") > 0 Then
                    If dr("mybook") = "DS" Then
                        taxableC = taxableC + Val(dr("taxable") & String.Empty)
                    Else
                        taxableC = taxableC - Val(dr("taxable") & String.Empty)
                    End If
                Else
                    If dr("mybook") = "DS" Then
                        taxableC = taxableC + Val(dr("taxable") & String.Empty)
                    Else
                        taxableC = taxableC - Val(dr("taxable") & String.Empty)
                    End If
                End If

            ElseIf (dr("MYBOOK") = "DS" Or dr("MYBOOK") = "CS") And (dr("sgstp") > 0 Or dr("igstp") > 0) Then
                ' At least one rate is nonzero here, and the two arms are identical. DS adds
                ' taxable value and the three tax amounts to bucket A, and CS subtracts them,
                ' whichever rate is set.
                If dr("sgstp") > 0 Then
                    If dr("mybook") = "DS" Then
                        taxableA = taxableA + Val(dr("taxable") & String.Empty)
                        IgstA = IgstA + Val(dr("igstamo") & String.Empty)
                        SgstA = SgstA + Val(dr("sgstamo") & String.Empty)
                        CgstA = CgstA + Val(dr("cgstamo") & String.Empty)
                    Else
                        taxableA = taxableA - Val(dr("taxable") & String.Empty)
                        IgstA = IgstA - Val(dr("igstamo") & String.Empty)
                        SgstA = SgstA - Val(dr("sgstamo") & String.Empty)
                        CgstA = CgstA - Val(dr("cgstamo") & String.Empty)
                    End If
                Else
                    If dr("mybook") = "DS" Then
                        taxableA = taxableA + Val(dr("taxable") & String.Empty)
                        IgstA = IgstA + Val(dr("igstamo") & String.Empty)
                        SgstA = SgstA + Val(dr("sgstamo") & String.Empty)
                        CgstA = CgstA + Val(dr("cgstamo") & String.Empty)
                    Else
                        taxableA = taxableA - Val(dr("taxable") & String.Empty)
                        IgstA = IgstA - Val(dr("igstamo") & String.Empty)
                        SgstA = SgstA - Val(dr("sgstamo") & String.Empty)
                        CgstA = CgstA - Val(dr("cgstamo") & String.Empty)
                    End If
                End If
            ElseIf dr("MYBOOK") = "I" Or dr("MYBOOK") = "CP" Then
                inpIgst = inpIgst + Val(dr("igstamo") & String.Empty)
                inpSgst = inpSgst + Val(dr("sgstamo") & String.Empty)
                inpCgst = inpCgst + Val(dr("cgstamo") & String.Empty)
            ElseIf dr("MYBOOK") = "DP" Then
                ' DP likewise lands here only when both rates are nonzero, and it lowers input
                ' tax.
                inpIgst = inpIgst - Val(dr("igstamo") & String.Empty)
                inpSgst = inpSgst - Val(dr("sgstamo") & String.Empty)
                inpCgst = inpCgst - Val(dr("cgstamo") & String.Empty)
            ElseIf Mid(dr("MYBOOK"), 1, 1) = "O" And (dr("sgstamo") > 0 Or dr("igstamo") > 0) Then
                ' Book codes starting with O are split by tax amounts rather than by rates. Any
                ' positive SGST or IGST amount sends the group to bucket A.
                taxableA = taxableA + Val(dr("taxable") & String.Empty)
                IgstA = IgstA + Val(dr("igstamo") & String.Empty)
                SgstA = SgstA + Val(dr("sgstamo") & String.Empty)
                CgstA = CgstA + Val(dr("cgstamo") & String.Empty)
            ElseIf Mid(dr("mybook"), 1, 1) = "O" And (dr("sgstamo") = 0 Or dr("igstamo") > 0) Then
                ' Reached only when neither amount is positive, so in effect this needs sgstamo of
                ' exactly 0. An O group with a negative sgstamo matches neither O branch and is
                ' not counted.
                taxableC = taxableC + Val(dr("taxable") & String.Empty)
                IgstC = IgstC + Val(dr("igstamo") & String.Empty)
                SgstC = SgstC + Val(dr("sgstamo") & String.Empty)
                CgstC = CgstC + Val(dr("cgstamo") & String.Empty)
            End If
        Next
        ' Fill reads each result completely into its DataSet, so the connection is no longer
        ' needed once all three passes are done.
        cn.Close()

        Me.Enabled = True
        pleasewaitform.Close()
        WaitShadow.Close()
        DGVN.Focus()
        ' The export runs only after all three passes have updated the totals. This form then
        ' closes, and VatAndSTListForm is re-enabled and its grid given focus.
        gstr3b_NEW_Export("excel")
        Me.Close()


        VatAndSTListForm.Enabled = True
        VatAndSTListForm.DGV.Focus()
    End Sub

End Class
