' Computes GST-R-9 totals for the period myDateFrom to myDateTo and then exports them by calling
' gstr3b_NEW_Export. It runs three grouped queries over one OleDb connection and folds each result
' row into class-level accumulators. Rows from mdis/dis of types S, R and W, and gstdetail rows
' with mybook DS, CS or starting with O, go to the A, B and C buckets of taxable value, IGST,
' SGST, CGST and cess. Purchase-side rows go to the inp* credit totals and to the
' purExmpIntra/purExmpInter split. None of the accumulators is reset in this method, so whatever
' they hold on entry is part of the result. The form stays disabled while the queries run, and the
' method ends by closing itself.
Partial Friend Class SalePurchaseRegisterForm
    Inherits Form

    Sub Fill_GSTR9()
        meAs = "gstr9"
        pleasewaitform.lblMsg1.Text = "Generating Computation"
        ' WaitShadow is closed before it is shown again, so the shadow starts from a closed state
        ' even if an earlier run left it open.
        WaitShadow.Close()

        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.Refresh()

        ' This form is disabled during the three queries and re-enabled only after the connection
        ' is closed.
        Me.Enabled = False
        lblTitle.Text = "GST-R-9"
        ' DGVN is cleared, and this method adds no rows to it.
        DGVN.Rows.Clear()
        Dim sSql As String = String.Empty
        Dim myWhere As String = String.Empty
        Dim CONN As New OleDb.OleDbConnection
        CONN.ConnectionString = CompanyModule.connectionString
        CONN.Open()
        ' Both branches send the same text for this first query.
        If DataFrom = "server" Then
            ' Joins dis to mdis on voucher and vcn. It keeps an inclusive m.date range, drops dis
            ' rows whose mfritem is CANCEL and keeps only m.account='Y'. Grouping by type, the
            ' three rates, flag, flg and tax gives one summed row per combination.
            sSql = "select 'NO' AS prt,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo," & _
            "d.igstp,d.cgstp,d.sgstp,sum(d.beda) as cess,sum(d.ssex) as adcess,m.type,d.flag,d.flg,D.tax " & _
            "from dis as d,mdis as m where d.voucher=m.voucher and d.vcn=m.vcn and " & _
            "m.date>=? and m.date<=? AND d.mfritem<>'CANCEL' and m.account='Y' " & _
            "group by m.type,d.igstp,d.cgstp,d.sgstp,d.flag,d.flg,d.tax order by m.type"
        Else
            sSql = "select 'NO' AS prt,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo," & _
            "d.igstp,d.cgstp,d.sgstp,sum(d.beda) as cess,sum(d.ssex) as adcess,m.type,d.flag,d.flg,D.tax " & _
            "from dis as d,mdis as m where d.voucher=m.voucher and d.vcn=m.vcn and " & _
            "m.date>=? and m.date<=? AND d.mfritem<>'CANCEL' and m.account='Y' " & _
            "group by m.type,d.igstp,d.cgstp,d.sgstp,d.flag,d.flg,d.tax order by m.type"
        End If
        Dim CMD As New OleDb.OleDbCommand
        CMD.Connection = CONN
        CMD.CommandText = sSql
        ' OleDb binds ? markers by position, so the names are ignored and the from-date must be
        ' added before the to-date.
        CMD.Parameters.AddWithValue("@df", myDateFrom)
        CMD.Parameters.AddWithValue("@dt", myDateTo)
        Dim DA As New OleDb.OleDbDataAdapter(CMD)
        Dim DS As New DataSet
        DA.Fill(DS, "led")

        ' With no rows, both loops are skipped and the A/B/C and inp* totals keep their entry
        ' values.
        If DS.Tables("led").Rows.Count > 0 Then
            ' Only types S, R and W are taken here.
            For Each DR As DataRow In DS.Tables("led").Select("[type]='S' or [type]='R' or [type]='W'", "[type]")
                ' A flag of "9" adds the row's sums. Any other flag subtracts them. For example, a
                ' flag-9 row with taxable 1000 and another-flag row with taxable 200 in the same
                ' bucket leave a net of 800.
                If DR("flag") = "9" Then
                    ' The bucket follows the first letter of tax and the rates. T with a positive
                    ' sgstp or igstp goes to A. T with both rates zero goes to B. E with both
                    ' rates zero goes to C. Rows matching none of these are not counted.
                    If (Mid(DR("tax"), 1, 1) = "T" And (DR("sgstp") > 0 Or DR("igstp") > 0)) Then
                        ' Appending String.Empty turns a DBNull sum into "" and Val("") is 0, so a
                        ' null column adds nothing.
                        taxableA = taxableA + Val(DR("taxable") & String.Empty)
                        IgstA = IgstA + Val(DR("igstamo") & String.Empty)
                        SgstA = SgstA + Val(DR("sgstamo") & String.Empty)
                        CgstA = CgstA + Val(DR("cgstamo") & String.Empty)
                        ' Cess and adcess are merged into one cess total for each bucket.
                        CessA = CessA + Val(DR("cess") & String.Empty) + Val(DR("adcess") & String.Empty)

                    ElseIf (Mid(DR("tax"), 1, 1) = "T" And DR("sgstp") = 0 And DR("igstp") = 0) Then
                        taxableB = taxableB + Val(DR("taxable") & String.Empty)
                        IgstB = IgstB + Val(DR("igstamo") & String.Empty)
                        SgstB = SgstB + Val(DR("sgstamo") & String.Empty)
                        CgstB = CgstB + Val(DR("cgstamo") & String.Empty)
                        CessB = CessB + Val(DR("cess") & String.Empty) + Val(DR("adcess") & String.Empty)
                    ElseIf (Mid(DR("tax"), 1, 1) = "E" And DR("sgstp") = 0 And DR("igstp") = 0) Then
                        taxableC = taxableC + Val(DR("taxable") & String.Empty)
                        IgstC = IgstC + Val(DR("igstamo") & String.Empty)
                        SgstC = SgstC + Val(DR("sgstamo") & String.Empty)
                        CgstC = CgstC + Val(DR("cgstamo") & String.Empty)
                        CessC = CessC + Val(DR("cess") & String.Empty) + Val(DR("adcess") & String.Empty)
                    End If
                Else
                    ' Uses the same three bucket tests as above but subtracts, so non-9 flags
                    ' offset flag-9 rows.
                    If (Mid(DR("tax"), 1, 1) = "T" And (DR("sgstp") > 0 Or DR("igstp") > 0)) Then
                        taxableA = taxableA - Val(DR("taxable") & String.Empty)
                        IgstA = IgstA - Val(DR("igstamo") & String.Empty)
                        SgstA = SgstA - Val(DR("sgstamo") & String.Empty)
                        CgstA = CgstA - Val(DR("cgstamo") & String.Empty)
                        CessA = CessA - Val(DR("cess") & String.Empty) - Val(DR("adcess") & String.Empty)
                    ElseIf (Mid(DR("tax"), 1, 1) = "T" And DR("sgstp") = 0 And DR("igstp") = 0) Then
                        taxableB = taxableB - Val(DR("taxable") & String.Empty)
                        IgstB = IgstB - Val(DR("igstamo") & String.Empty)
                        SgstB = SgstB - Val(DR("sgstamo") & String.Empty)
                        CgstB = CgstB - Val(DR("cgstamo") & String.Empty)
                        CessB = CessB - Val(DR("cess") & String.Empty) - Val(DR("adcess") & String.Empty)
                    ElseIf (Mid(DR("tax"), 1, 1) = "E" And DR("sgstp") = 0 And DR("igstp") = 0) Then
                        taxableC = taxableC - Val(DR("taxable") & String.Empty)
                        IgstC = IgstC - Val(DR("igstamo") & String.Empty)
                        SgstC = SgstC - Val(DR("sgstamo") & String.Empty)
                        CgstC = CgstC - Val(DR("cgstamo") & String.Empty)
                        CessC = CessC - Val(DR("cess") & String.Empty) - Val(DR("adcess") & String.Empty)
                    End If
                End If
            Next
            ' Purchase-side types P, B and Q feed only the input tax totals. Taxable value is not
            ' used in this loop.
            For Each DR As DataRow In DS.Tables("led").Select("[type]='P' or [type]='B' or [type]='Q'", "[type]")

                ' Flag "5" adds to the credit and any other flag subtracts.
                If DR("flag") = "5" Then
                    inpIgst = inpIgst + Val(DR("igstamo") & String.Empty)
                    inpSgst = inpSgst + Val(DR("sgstamo") & String.Empty)
                    inpCgst = inpCgst + Val(DR("cgstamo") & String.Empty)
                    inpCess = inpCess + Val(DR("cess") & String.Empty) + Val(DR("adcess") & String.Empty)
                Else
                    inpIgst = inpIgst - Val(DR("igstamo") & String.Empty)
                    inpSgst = inpSgst - Val(DR("sgstamo") & String.Empty)
                    inpCgst = inpCgst - Val(DR("cgstamo") & String.Empty)
                    inpCess = inpCess - Val(DR("cess") & String.Empty) - Val(DR("adcess") & String.Empty)
                End If
            Next

        End If
        ' The second query keeps only types P and B and adds m.salun to the grouping, so exempt
        ' purchases can be split by salun.
        CMD = New OleDb.OleDbCommand
        CMD.Connection = CONN
        If DataFrom = "server" Then
            CMD.CommandText = "select 'NO' AS prt,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo," & _
                "d.igstp,d.cgstp,d.sgstp,sum(d.beda) as cess,sum(d.ssex) as adcess,m.[type],d.flag,d.flg,D.tax,m.salun " & _
                "from dis as d,mdis as m where d.voucher=m.voucher and d.vcn=m.vcn and " & _
                "m.date>=? and m.date<=? AND d.mfritem<>'CANCEL' and m.account='Y' and (m.[type]='P' or m.[type]='B') " & _
                "group by m.[type],d.igstp,d.cgstp,d.sgstp,d.flag,d.flg,d.tax,m.salun order by m.[type]"
        Else
            CMD.CommandText = "select 'NO' AS prt,sum(d.ammmount) as taxable,sum(d.igstt) as igstamo,sum(d.cgstt) as cgstamo,sum(d.sgstt) as sgstamo," & _
                "d.igstp,d.cgstp,d.sgstp,sum(d.beda) as cess,sum(d.ssex) as adcess,m.type,d.flag,d.flg,D.tax,m.salun " & _
                "from dis as d,mdis as m where d.voucher=m.voucher and d.vcn=m.vcn and " & _
                "m.date>=? and m.date<=? AND d.mfritem<>'CANCEL' and m.account='Y' and ([m.type]='P' or [m.type]='B') " & _
                "group by m.type,d.igstp,d.cgstp,d.sgstp,d.flag,d.flg,d.tax,m.salun order by m.type"
        End If

        CMD.Parameters.AddWithValue("@df", myDateFrom)
        CMD.Parameters.AddWithValue("@dt", myDateTo)
        DA = New OleDb.OleDbDataAdapter(CMD)
        DS = New DataSet
        DA.Fill(DS, "led")
        ' Keeps rows whose tax code starts with E. DataTable expression substring is 1-based, so
        ' this tests the first character.
        For Each DR As DataRow In DS.Tables("led").Select("([type]='P' or [type]='B' or [type]='Q') AND substring(tax,1,1)='E'", "[type]")
            ' salun is trimmed and compared with "LOCAL". Any other value, including null, goes to
            ' purExmpInter.
            If Trim(DR("salun") & String.Empty) = "LOCAL" Then
                ' As in the first pass, flag "5" adds and other flags subtract.
                If DR("flag") = "5" Then
                    purExmpIntra = purExmpIntra + Val(DR("taxable") & String.Empty)
                Else
                    purExmpIntra = purExmpIntra - Val(DR("taxable") & String.Empty)
                End If
            Else
                If DR("flag") = "5" Then
                    purExmpInter = purExmpInter + Val(DR("taxable") & String.Empty)
                Else
                    purExmpInter = purExmpInter - Val(DR("taxable") & String.Empty)
                End If
            End If
        Next
        ' The third query reads gstdetail on an inclusive pdate range, with no cancel or account
        ' filter. It is grouped by etype, rates, mybook and gsttype.
        CMD = New OleDb.OleDbCommand
        CMD.Connection = CONN
        If DataFrom = "server" Then

            CMD.CommandText = "select 'NO' AS prt,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo," & _
                "d.igstp,d.cgstp,d.sgstp,d.[etype],d.[mybook],D.gsttype " & _
                "from gstdetail as d where d.pdate>=? and d.pdate<=? " & _
                "group by d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook,d.gsttype order by d.[etype]"
        Else
            CMD.CommandText = "select 'NO' AS prt,sum(d.taxable) as taxable,sum(d.igsta) as igstamo,sum(d.cgsta) as cgstamo,sum(d.sgsta) as sgstamo," & _
                "d.igstp,d.cgstp,d.sgstp,d.[etype],d.[mybook],D.gsttype " & _
                "from gstdetail as d where d.pdate>=? and d.pdate<=? " & _
                "group by d.[Etype],d.igstp,d.cgstp,d.sgstp,d.mybook,d.gsttype order by d.[etype]"
        End If

        CMD.Parameters.AddWithValue("@df", myDateFrom)
        CMD.Parameters.AddWithValue("@dt", myDateTo)
        DA = New OleDb.OleDbDataAdapter(CMD)
        DS = New DataSet
        DA.Fill(DS, "led")
        ' The branches are tried in order and the first match wins. A CP row with sgstp 9 and
        ' igstp 0 is taken by the first branch as intra exempt, not by the later I/CP credit
        ' branch.
        For Each DR As DataRow In DS.Tables("led").Rows
            ' For DP or CP rows, a positive sgstp picks purExmpIntra and otherwise purExmpInter.
            ' CP adds and DP subtracts.
            If (DR("MYBOOK") = "DP" Or DR("MYBOOK") = "CP") And (DR("sgstp") = 0 Or DR("igstp") = 0) Then
                If DR("sgstp") > 0 Then
                    If DR("mybook") = "CP" Then
                        purExmpIntra = purExmpIntra + Val(DR("taxable") & String.Empty)
                    Else
                        purExmpIntra = purExmpIntra - Val(DR("taxable") & String.Empty)
                    End If
                Else
                    If DR("mybook") = "CP" Then
                        purExmpInter = purExmpInter + Val(DR("taxable") & String.Empty)
                    Else
                        purExmpInter = purExmpInter - Val(DR("taxable") & String.Empty)
                    End If
                End If
            ElseIf (DR("MYBOOK") = "DS" Or DR("MYBOOK") = "CS") And (DR("sgstp") = 0 And DR("igstp") = 0) Then
                If DR("sgstp") > 0 Then
                    If DR("mybook") = "DS" Then
                        taxableC = taxableC + Val(DR("taxable") & String.Empty)
                    Else
                        taxableC = taxableC - Val(DR("taxable") & String.Empty)
                    End If
                Else
                    If DR("mybook") = "DS" Then
                        taxableC = taxableC + Val(DR("taxable") & String.Empty)
                    Else
                        taxableC = taxableC - Val(DR("taxable") & String.Empty)
                    End If
                End If
            ElseIf (DR("MYBOOK") = "DS" Or DR("MYBOOK") = "CS") And (DR("sgstp") > 0 Or DR("igstp") > 0) Then
                If DR("sgstp") > 0 Then
                    If DR("mybook") = "DS" Then
                        taxableA = taxableA + Val(DR("taxable") & String.Empty)
                        IgstA = IgstA + Val(DR("igstamo") & String.Empty)
                        SgstA = SgstA + Val(DR("sgstamo") & String.Empty)
                        CgstA = CgstA + Val(DR("cgstamo") & String.Empty)
                    Else
                        taxableA = taxableA - Val(DR("taxable") & String.Empty)
                        IgstA = IgstA - Val(DR("igstamo") & String.Empty)
                        SgstA = SgstA - Val(DR("sgstamo") & String.Empty)
                        CgstA = CgstA - Val(DR("cgstamo") & String.Empty)
                    End If
                Else
                    If DR("mybook") = "DS" Then
                        taxableA = taxableA + Val(DR("taxable") & String.Empty)
                        IgstA = IgstA + Val(DR("igstamo") & String.Empty)
                        SgstA = SgstA + Val(DR("sgstamo") & String.Empty)
                        CgstA = CgstA + Val(DR("cgstamo") & String.Empty)
                    Else
                        taxableA = taxableA - Val(DR("taxable") & String.Empty)
                        IgstA = IgstA - Val(DR("igstamo") & String.Empty)
                        SgstA = SgstA - Val(DR("sgstamo") & String.Empty)
                        CgstA = CgstA - Val(DR("cgstamo") & String.Empty)
                    End If
                End If
            ElseIf DR("MYBOOK") = "I" Or DR("MYBOOK") = "CP" Then
                inpIgst = inpIgst + Val(DR("igstamo") & String.Empty)
                inpSgst = inpSgst + Val(DR("sgstamo") & String.Empty)
                inpCgst = inpCgst + Val(DR("cgstamo") & String.Empty)
            ElseIf DR("MYBOOK") = "DP" Then
                inpIgst = inpIgst - Val(DR("igstamo") & String.Empty)
                inpSgst = inpSgst - Val(DR("sgstamo") & String.Empty)
                inpCgst = inpCgst - Val(DR("cgstamo") & String.Empty)
            ElseIf Mid(DR("MYBOOK"), 1, 1) = "O" And (DR("sgstamo") > 0 Or DR("igstamo") > 0) Then
                taxableA = taxableA + Val(DR("taxable") & String.Empty)
                IgstA = IgstA + Val(DR("igstamo") & String.Empty)
                SgstA = SgstA + Val(DR("sgstamo") & String.Empty)
                CgstA = CgstA + Val(DR("cgstamo") & String.Empty)
            ElseIf Mid(DR("mybook"), 1, 1) = "O" And (DR("sgstamo") = 0 Or DR("igstamo") > 0) Then
                taxableC = taxableC + Val(DR("taxable") & String.Empty)
                IgstC = IgstC + Val(DR("igstamo") & String.Empty)
                SgstC = SgstC + Val(DR("sgstamo") & String.Empty)
                CgstC = CgstC + Val(DR("cgstamo") & String.Empty)

            End If
        Next
        ' The connection is closed before the export runs, so all three passes have finished
        ' updating the accumulators by then.
        CONN.Close()
        Me.Enabled = True

        ' Both wait windows are closed before the export starts.
        pleasewaitform.Close()
        WaitShadow.Close()

        DGVN.Focus()

        gstr3b_NEW_Export("excel")
        ' After this form closes, control returns to VatAndSTListForm, which is re-enabled and its
        ' DGV focused.
        Me.Close()
        VatAndSTListForm.Enabled = True
        VatAndSTListForm.DGV.Focus()
    End Sub
End Class
