' Builds a two-sided profit and loss printout from the form's grids into the shared table prnDt,
' then previews, prints or exports it. The left columns (suffix gp, "To") and the right columns
' (suffix gl, "By") fill independently: left rows are appended, while right rows are written by
' row index from a start row, with rows added only where the right side runs longer. The first
' section pairs DGV_GP with DGV_GL and closes with the gross result, totals and the carried-down
' gross figure. The second pairs DGV_EX with DGV_IN from the row where it began and closes with
' the net result and totals. Page counts and form-level counters are set only once the table is
' complete, and pp then picks preview, printing through the attached PrintPage handler, or Excel
' export.
Partial Class ProfitLossForm
    Inherits Form

    ''' <summary>
    ''' pp selects the output: "view", "print" or "excel"; any other value builds the table and page
    ''' counts but produces nothing.
    ''' </summary>
    Sub Report_DateWise(ByVal pp As String)
        Dim pd As New System.Drawing.Printing.PrintDocument
        Dim da As New OleDb.OleDbDataAdapter
        Dim ds As New DataSet
        Dim stitle As String = String.Empty
        ' Page size used by the page count near the end of this method.
        rowPerPage = 40
        ' The handler is attached before any output, so both pd.Print and the preview control
        ' raise PrintPage into Print_Ledger_FullPageLedger.
        AddHandler pd.PrintPage, AddressOf Print_Ledger_FullPageLedger
        ' Each row holds one left and one right entry; lavel is 0 for group rows and 4 for ledger
        ' and total rows, and tp marks the row kind: main, led, blankline, line, gross or empty.
        prnDt = New DataTable
        prnDt.Columns.Add("sno")
        prnDt.Columns.Add("desc_gp")
        prnDt.Columns.Add("amt_gp")
        prnDt.Columns.Add("sign_gp")
        prnDt.Columns.Add("lavel_gp")
        prnDt.Columns.Add("tp_gp")
        prnDt.Columns.Add("desc_gl")
        prnDt.Columns.Add("amt_gl")
        prnDt.Columns.Add("sign_gl")
        prnDt.Columns.Add("lavel_gl")
        prnDt.Columns.Add("tp_gl")
        Dim frp(100) As String
        Dim frpmain(100) As Boolean
        Dim ri As Integer = 0
        frp(ri) = String.Empty
        Dim con As New OleDb.OleDbConnection
        con.ConnectionString = CompanyModule.connectionString
        ' The connection is opened before Try, and the Finally block closes it even when building
        ' the table throws.
        con.Open()
        Try

        Dim sno As Integer = 0
        ' Each left group row is appended, and the sno column gets its running group number.
        For Each dgvr As DataGridViewRow In DGV_GP.Rows
            prnDt.Rows.Add()
            With prnDt.Rows(prnDt.Rows.Count - 1)
                .Item("sno") = sno
                .Item("desc_gp") = dgvr.Cells("name").Value
                .Item("amt_gp") = dgvr.Cells("amt").Value
                .Item("sign_gp") = ""
                .Item("lavel_gp") = 0
                .Item("tp_gp") = "main"
                ' tp_gl starts empty rather than DBNull; the right side overwrites it when it
                ' reaches this row.
                .Item("tp_gl") = ""
            End With
            ri += 1
            Dim dst As New DataSet
            Dim ds1 As New DataSet
            ' Ledger detail under group J5 is listed only when purchases are set to "GROUP +
            ' LEDGER".
            If txtPurchase.Text = "GROUP + LEDGER" And dgvr.Cells("ordno").Value = "J5" Then
                ' For ordno "J5" the filter is "substring(ordno,1,2) ='J5'", matching every ledger
                ' whose ordno starts with J5; "YES" adds " and balance<>0 ", and rows come sorted
                ' by lname.
                For Each dr1 As DataRow In myDtLedger.Select("substring(ordno,1," & Len(dgvr.Cells("ordno").Value) & ") ='" & dgvr.Cells("ordno").Value & "'" & IIf(TxtPrintBalanceOnly.Text = "YES", " and balance<>0 ", ""), "lname")
                    prnDt.Rows.Add()
                    With prnDt.Rows(prnDt.Rows.Count - 1)
                        .Item("sno") = 0
                        .Item("desc_gp") = "To  " & dr1("lname")
                        ' Appending String.Empty turns a DBNull balance into "", which Val reads
                        ' as 0, so a missing balance prints as a formatted zero.
                        .Item("amt_gp") = Format(Val(dr1("balance") & String.Empty), currencyFormat)
                        ' Credit balances on the left are marked "(-)"; any other baltype prints
                        ' no sign.
                        .Item("sign_gp") = IIf(dr1("baltype") = "Cr", "(-)", "")
                        .Item("lavel_gp") = 4
                        .Item("tp_gp") = "led"
                        .Item("tp_gl") = ""
                    End With
                Next
            End If
            ' J11 is checked in both the left and right loops, so its ledgers appear under
            ' whichever grid holds the J11 row.
            If txtExp.Text = "GROUP + LEDGER" And dgvr.Cells("ordno").Value = "J11" Then
                For Each dr1 As DataRow In myDtLedger.Select("substring(ordno,1," & Len(dgvr.Cells("ordno").Value) & ") ='" & dgvr.Cells("ordno").Value & "'" & IIf(TxtPrintBalanceOnly.Text = "YES", " and balance<>0 ", ""), "lname")
                    prnDt.Rows.Add()
                    With prnDt.Rows(prnDt.Rows.Count - 1)
                        .Item("sno") = 0
                        .Item("desc_gp") = "To  " & dr1("lname")
                        .Item("amt_gp") = Format(Val(dr1("balance") & String.Empty), currencyFormat)
                        .Item("sign_gp") = IIf(dr1("baltype") = "Cr", "(-)", "")
                        .Item("lavel_gp") = 4
                        .Item("tp_gp") = "led"
                        .Item("tp_gl") = ""
                    End With
                Next
            End If
            sno += 1
        Next
        ' Closes the left block with a blank row; at this point the right columns are still empty
        ' on every row.
        prnDt.Rows.Add()
        With prnDt.Rows(prnDt.Rows.Count - 1)
            .Item("sno") = 0
            .Item("lavel_gp") = 0
            .Item("tp_gp") = "blankline"
            .Item("tp_gl") = ""
        End With




        ' From here sno is a row index into prnDt, so the right side restarts at row 0 beside the
        ' left entries.
        sno = 0
        For Each dgvr As DataGridViewRow In DGV_GL.Rows

            ' When the right side runs past the left side, a new row is added for it.
            If sno >= prnDt.Rows.Count Then
                prnDt.Rows.Add()
            End If
            With prnDt.Rows(sno)
                ' Rows created by the right side have no left type, so tp_gp is set to "" instead
                ' of being left DBNull.
                If IsDBNull(.Item("tp_gp")) Then
                    .Item("tp_gp") = ""
                End If
                .Item("sno") = 0
                .Item("desc_gl") = dgvr.Cells("name").Value
                .Item("amt_gl") = dgvr.Cells("amt").Value
                .Item("sign_gl") = ""
                .Item("lavel_gl") = 0
                .Item("tp_gl") = "main"
            End With
            ri += 1
            Dim dst As New DataSet
            Dim ds1 As New DataSet
            If txtSales.Text = "GROUP + LEDGER" And dgvr.Cells("ordno").Value = "J6" Then
                For Each dr1 As DataRow In myDtLedger.Select("substring(ordno,1," & Len(dgvr.Cells("ordno").Value) & ") ='" & dgvr.Cells("ordno").Value & "'" & IIf(TxtPrintBalanceOnly.Text = "YES", " and balance<>0 ", ""), "lname")
                    ' The index advances before writing, so each ledger row lands directly below
                    ' its group row.
                    sno += 1
                    If sno >= prnDt.Rows.Count Then
                        prnDt.Rows.Add()
                    End If
                    With prnDt.Rows(sno)
                        If IsDBNull(.Item("tp_gp")) Then
                            .Item("tp_gp") = ""
                        End If
                        .Item("sno") = 0
                        .Item("desc_gl") = "By  " & dr1("lname")
                        .Item("amt_gl") = Format(Val(dr1("balance") & String.Empty), currencyFormat)
                        ' On this J6 branch the raw baltype text becomes the right sign, unlike
                        ' the J11 branch below, which writes "(-)" for Cr.
                        .Item("sign_gl") = dr1("baltype")
                        .Item("lavel_gl") = 4
                        .Item("tp_gl") = "led"
                    End With
                Next
            End If
            If txtExp.Text = "GROUP + LEDGER" And dgvr.Cells("ordno").Value = "J11" Then
                For Each dr1 As DataRow In myDtLedger.Select("substring(ordno,1," & Len(dgvr.Cells("ordno").Value) & ") ='" & dgvr.Cells("ordno").Value & "'" & IIf(TxtPrintBalanceOnly.Text = "YES", " and balance<>0 ", ""), "lname")
                    sno += 1
                    If sno >= prnDt.Rows.Count Then
                        prnDt.Rows.Add()
                    End If
                    With prnDt.Rows(sno)
                        If IsDBNull(.Item("tp_gp")) Then
                            .Item("tp_gp") = ""
                        End If
                        .Item("sno") = 0
                        .Item("desc_gl") = "By  " & dr1("lname")
                        .Item("amt_gl") = Format(Val(dr1("balance") & String.Empty), currencyFormat)
                        .Item("sign_gl") = IIf(dr1("baltype") = "Cr", "(-)", "")
                        .Item("lavel_gl") = 4
                        .Item("tp_gl") = "led"
                    End With
                Next
            End If
            ' Moves past the group row, or past its last ledger row, to the slot for the next
            ' group.
            sno += 1
        Next
        ' The right blank marker goes on the table's last row, not on row sno. Example: the left
        ' side fills rows 0 to 5 and the right fills 0 to 2; sno is 3, no row is added, and row 5
        ' gets tp_gl "blankline" beside the left blank row.
        If sno >= prnDt.Rows.Count Then
            prnDt.Rows.Add()
        End If
        With prnDt.Rows(prnDt.Rows.Count - 1)
            If IsDBNull(.Item("tp_gp")) Then
                .Item("tp_gp") = ""
            End If
            .Item("sno") = 0
            .Item("lavel_gl") = 0
            .Item("tp_gl") = "blankline"
        End With

        ' Balancing row: a gross profit goes on the left as "To …", otherwise the right-hand
        ' heading and amount go on the right as "By …".
        prnDt.Rows.Add()
        With prnDt.Rows(prnDt.Rows.Count - 1)
            ' Compares the first 12 characters, exactly the length of "Gross Profit".
            If Mid(lblGPhed.Text, 1, 12) = "Gross Profit" Then
                .Item("sno") = 0
                .Item("desc_gp") = "To " & lblGPhed.Text
                .Item("amt_gp") = lblGPamt.Text
                .Item("sign_gp") = ""
                .Item("lavel_gp") = 4
                .Item("tp_gp") = "gross"
                .Item("tp_gl") = "gross"
            Else
                .Item("sno") = 0
                .Item("desc_gl") = "By " & lblGLhed.Text
                .Item("amt_gl") = lblGLamt.Text
                .Item("sign_gl") = ""
                .Item("lavel_gl") = 4
                .Item("tp_gp") = "gross"
                .Item("tp_gl") = "gross"
            End If

        End With
        prnDt.Rows.Add()
        With prnDt.Rows(prnDt.Rows.Count - 1)
            .Item("sno") = 0
            .Item("lavel_gl") = 0
            .Item("tp_gp") = "line"
            .Item("tp_gl") = "line"
        End With
        ' A single row carries both side totals, right from lblGLtotal and left from lblGPtotal,
        ' framed by the line rows before and after it.
        prnDt.Rows.Add()
        With prnDt.Rows(prnDt.Rows.Count - 1)
            .Item("sno") = 0
            .Item("desc_gl") = ""
            .Item("amt_gl") = lblGLtotal.Text
            .Item("sign_gl") = ""
            .Item("lavel_gl") = 4
            .Item("tp_gp") = "gross"
            .Item("tp_gl") = "gross"
            .Item("sno") = 0
            .Item("desc_gp") = ""
            .Item("amt_gp") = lblGPtotal.Text
            .Item("sign_gp") = ""
            .Item("lavel_gp") = 4
            .Item("tp_gp") = "gross"
            .Item("tp_gl") = "gross"
        End With
        prnDt.Rows.Add()
        With prnDt.Rows(prnDt.Rows.Count - 1)
            .Item("sno") = 0
            .Item("lavel_gl") = 0
            .Item("tp_gp") = "line"
            .Item("tp_gl") = "line"
        End With
        ' Carried-down row: a gross profit heading on the right is shown there without a prefix,
        ' otherwise the left heading and amount are shown on the left; both types are "main".
        prnDt.Rows.Add()
        With prnDt.Rows(prnDt.Rows.Count - 1)
            If Mid(lblGLhed.Text, 1, 12) = "Gross Profit" Then
                .Item("sno") = 0
                .Item("desc_gl") = lblGLhed.Text
                .Item("amt_gl") = lblGLamt.Text
                .Item("sign_gl") = ""
                .Item("lavel_gl") = 4
                .Item("tp_gp") = "main"
                .Item("tp_gl") = "main"
            Else
                .Item("sno") = 0
                .Item("desc_gp") = lblGPhed.Text
                .Item("amt_gp") = lblGPamt.Text
                .Item("sign_gp") = ""
                .Item("lavel_gp") = 4
                .Item("tp_gp") = "main"
                .Item("tp_gl") = "main"
            End If

        End With
        ' The row count at the start of the second section; DGV_IN rows are written from this
        ' index so they sit beside the DGV_EX rows.
        Dim indexem As Integer = prnDt.Rows.Count
        sno = 0

        For Each dgvr As DataGridViewRow In DGV_EX.Rows
            ' Only DGV_EX rows whose typ is "Group" produce left rows, and only those advance sno.
            If dgvr.Cells("typ").Value = "Group" Then
                prnDt.Rows.Add()
                With prnDt.Rows(prnDt.Rows.Count - 1)
                    .Item("sno") = sno
                    .Item("desc_gp") = dgvr.Cells("name").Value
                    .Item("amt_gp") = dgvr.Cells("amt").Value
                    .Item("sign_gp") = ""
                    .Item("lavel_gp") = 0
                    .Item("tp_gp") = "main"
                    .Item("tp_gl") = ""
                End With
                ri += 1
                Dim dst As New DataSet
                Dim ds1 As New DataSet


                ' Ledger detail applies when ordno starts with "J12" or "J2"-style prefix "J4";
                ' the filter below uses an exact ordno match, not a prefix match.
                If txtExp.Text = "GROUP + LEDGER" And (Mid(dgvr.Cells("ordno").Value, 1, 3) = "J12" Or Mid(dgvr.Cells("ordno").Value, 1, 2) = "J4") Then
                    For Each dr1 As DataRow In myDtLedger.Select("ordno='" & dgvr.Cells("ordno").Value & "'" & IIf(TxtPrintBalanceOnly.Text = "YES", " and balance<>0 ", ""), "lname")
                        prnDt.Rows.Add()
                        With prnDt.Rows(prnDt.Rows.Count - 1)
                            .Item("sno") = 0
                            .Item("desc_gp") = "To  " & dr1("lname")
                            .Item("amt_gp") = Format(Val(dr1("balance") & String.Empty), currencyFormat)
                            .Item("sign_gp") = dr1("baltype")
                            .Item("lavel_gp") = 4
                            .Item("tp_gp") = "led"
                            .Item("tp_gl") = ""
                        End With
                    Next
                End If
                sno += 1
            End If
        Next
        prnDt.Rows.Add()
        With prnDt.Rows(prnDt.Rows.Count - 1)
            .Item("sno") = 0
            .Item("lavel_gp") = 0
            .Item("tp_gp") = "blankline"
            .Item("tp_gl") = ""
        End With
        ' Right-side rows restart at indexem rather than at 0, keeping the two sections separate.
        sno = indexem
        For Each dgvr As DataGridViewRow In DGV_IN.Rows
            If sno >= prnDt.Rows.Count Then
                prnDt.Rows.Add()
            End If
            With prnDt.Rows(sno)
                If IsDBNull(.Item("tp_gp")) Then
                    .Item("tp_gp") = ""
                End If
                .Item("sno") = 0
                .Item("desc_gl") = dgvr.Cells("name").Value
                .Item("amt_gl") = dgvr.Cells("amt").Value
                .Item("sign_gl") = ""
                .Item("lavel_gl") = 0
                .Item("tp_gl") = "main"
            End With
            ri += 1
            Dim dst As New DataSet
            Dim ds1 As New DataSet

            If txtExp.Text = "GROUP + LEDGER" And (Mid(dgvr.Cells("ordno").Value, 1, 3) = "J12" Or Mid(dgvr.Cells("ordno").Value, 1, 2) = "J4") Then
                ' Same exact-ordno filter as the left side, placing each ledger row under its
                ' income group and moving the index down one row per ledger.
                For Each dr1 As DataRow In myDtLedger.Select("ordno='" & dgvr.Cells("ordno").Value & "'" & IIf(TxtPrintBalanceOnly.Text = "YES", " and balance<>0 ", ""), "lname")
                    sno += 1
                    If sno >= prnDt.Rows.Count Then
                        prnDt.Rows.Add()
                    End If
                    With prnDt.Rows(sno)
                        If IsDBNull(.Item("tp_gp")) Then
                            .Item("tp_gp") = ""
                        End If
                        .Item("sno") = 0
                        .Item("desc_gl") = "By  " & dr1("lname")
                        .Item("amt_gl") = Format(Val(dr1("balance") & String.Empty), currencyFormat)
                        .Item("sign_gl") = dr1("baltype")
                        .Item("lavel_gl") = 4
                        .Item("tp_gl") = "led"
                    End With
                Next
            End If
            sno += 1
        Next
        ' Same last-row rule as the first section: the right blank marker joins the final row when
        ' the left side is longer.
        If sno >= prnDt.Rows.Count Then
            prnDt.Rows.Add()
        End If
        With prnDt.Rows(prnDt.Rows.Count - 1)
            If IsDBNull(.Item("tp_gp")) Then
                .Item("tp_gp") = ""
            End If
            .Item("sno") = 0
            .Item("lavel_gl") = 0
            .Item("tp_gl") = "blankline"
        End With
        ' Net result row: "Net Profit" in the first 10 characters goes on the left, otherwise the
        ' net loss heading goes on the right.
        prnDt.Rows.Add()
        With prnDt.Rows(prnDt.Rows.Count - 1)
            If Mid(lblNPhed.Text, 1, 10) = "Net Profit" Then
                .Item("sno") = 0
                .Item("desc_gp") = "To " & lblNPhed.Text
                .Item("amt_gp") = lblNPamt.Text
                .Item("sign_gp") = ""
                .Item("lavel_gp") = 4
                .Item("tp_gp") = "gross"
                .Item("tp_gl") = "gross"
            Else
                .Item("sno") = 0
                .Item("desc_gl") = "By " & lblNLhed.Text
                .Item("amt_gl") = lblNLamt.Text
                .Item("sign_gl") = ""
                .Item("lavel_gl") = 4
                .Item("tp_gp") = "gross"
                .Item("tp_gl") = "gross"
            End If

        End With
        prnDt.Rows.Add()
        With prnDt.Rows(prnDt.Rows.Count - 1)
            .Item("sno") = 0
            .Item("lavel_gl") = 0
            .Item("tp_gp") = "line"
            .Item("tp_gl") = "line"
        End With
        ' Grand totals row: credit total on the right, debit total on the left.
        prnDt.Rows.Add()
        With prnDt.Rows(prnDt.Rows.Count - 1)
            .Item("sno") = 0
            .Item("desc_gl") = ""
            .Item("amt_gl") = lblCrTotal.Text
            .Item("sign_gl") = ""
            .Item("lavel_gl") = 4
            .Item("tp_gp") = "gross"
            .Item("tp_gl") = "gross"
            .Item("sno") = 0
            .Item("desc_gp") = ""
            .Item("amt_gp") = lblDrTotal.Text
            .Item("sign_gp") = ""
            .Item("lavel_gp") = 4
            .Item("tp_gp") = "gross"
            .Item("tp_gl") = "gross"
        End With

        prnDt.Rows.Add()
        With prnDt.Rows(prnDt.Rows.Count - 1)
            .Item("sno") = 0
            .Item("lavel_gl") = 0
            .Item("tp_gp") = "line"
            .Item("tp_gl") = "line"
        End With

        ' The page count is computed twice, adding one row per page break in between. Example: 80
        ' rows give 2 pages, so totalRows becomes 81, and 81 / 40 truncates to 2, with 2 * 40 < 81
        ' raising it to 3 pages.
        totalRows = prnDt.Rows.Count
        totalPage = CLng(Int((totalRows / rowPerPage)))
        If totalPage * rowPerPage < totalRows Then totalPage += 1
        totalRows += totalPage - 1
        totalPage = CLng(Int((totalRows / rowPerPage)))
        If totalPage * rowPerPage < totalRows Then totalPage += 1
        ' Form-level page position and running balances are reset so each run starts at page 1,
        ' row 0, with zero totals.
        curPage = 1
        curRow = 0
        opDb = 0
        opCr = 0
        debit = 0
        credit = 0
        balDb = 0
        balCr = 0
        If prnDt.Rows.Count > 0 Then
            If pp = "view" Then
                ' The form stays disabled while the preview is open; FromForm and FromFormFocus
                ' are passed to the preview form along with the document.
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV_GP
                PrintPriviewForm.PrintPreviewControl1.Document = pd
            ElseIf pp = "print" Then
                ' Printing raises PrintPage once per page through the handler attached above.
                pd.Print()

            ElseIf pp = "excel" Then
                ReportExport("excel")
            End If
        Else
            MsgBox("No record found")
        End If
        Finally
            ' Runs whether or not building or output threw.
            con.Close()
        End Try
    End Sub


End Class
