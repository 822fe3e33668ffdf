' Keeps the day's parcha grid in step with the database and the printer. A valid date entered with
' Enter runs Load_Parcha, which fills each item row's opening, receipt and closing; Calc_Row then
' derives total, sale and amount for that row and the grand total, and runs again through
' CellEndEdit whenever a closing is typed. Load must run before Save, because it sets the
' new-or-modify mode and the voucher that Save replaces. The same form opened with meLoadAs "rate"
' skips every calculation and writes the ticked columns to probat. Ctrl+P opens the print panel,
' whose buttons preview, print or export.
Imports System.Data.OleDb

''' <summary>
''' The parcha's keys and buttons: the day's stock sheet of a wine store, one row per item and five sizes
''' (Q, P, N, M, Can). Enter on the date lists the items with their sale rates (get_Rates), the parcha saved
''' for that date or else a new one: the opening is the closing of the last parcha before the date, the
''' receipt the day's purchase lines of that size (batch Q/P/N/M/CAN). A closing typed in the grid gives the
''' sale (total less closing) and its amount at the rate. Save writes the rows to parcha under the entry
''' number and a voucher of its own (the day's sale bill, which Bill then makes, takes it). In rate mode
''' (the Rate List) the button saves the ticked rates to probat.
''' </summary>
Partial Public Class WineStoreParchaForm
    ''' <summary>
    ''' Only these four sizes are loaded, calculated and saved as parcha columns. The rate writer
    ''' adds "c" for Can on its own.
    ''' </summary>
    Shared ReadOnly parchaSizes As String() = {"q", "p", "n", "m"}

    Private Sub txtDateFrom_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDateFrom.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' SuppressKeyPress keeps the Enter key from also reaching the date box as a keystroke.
            e.SuppressKeyPress = True
            If Not IsDate(txtDateFrom.Text) Then
                MsgBox("Invalid Date", MsgBoxStyle.Critical)
                Exit Sub
            End If
            Load_Parcha(Convert.ToDateTime(txtDateFrom.Text))
            DGV.Focus()
        ElseIf e.KeyCode = Keys.Escape Then
            btnOrderQuit.PerformClick()
        End If
    End Sub

    ''' <summary>The items and rates of the day, with the saved parcha of the day or a new one's opening and receipts.</summary>
    Public Sub Load_Parcha(day As Date)
        DGV_Columns()
        get_Rates()
        Dim saved As New DataTable, last As New DataTable, rec As New DataTable
        Using cn As New OleDbConnection(connectionString)
            cn.Open()
            Dim cmd As New OleDbCommand("select * from parcha where edate=?", cn)
            cmd.Parameters.AddWithValue("@edate", day)
            Dim da As New OleDbDataAdapter(cmd)
            da.Fill(saved)
            ' If no parcha exists before the day, max returns null, so this query matches nothing
            ' and every opening falls back to 0.
            cmd = New OleDbCommand("select * from parcha where edate=(select max(edate) from parcha where edate<?)", cn)
            cmd.Parameters.AddWithValue("@edate", day)
            da = New OleDbDataAdapter(cmd)
            da.Fill(last)
            ' Receipts are the day's purchase vouchers (mdis type P), summed per item code and
            ' batch so that each size can be looked up separately.
            cmd = New OleDbCommand("select d.code,d.batch,sum(d.qty) as qty from dis as d,mdis as m where m.voucher=d.voucher and m.type=? and m.[date]=? group by d.code,d.batch", cn)
            cmd.Parameters.AddWithValue("@type", "P")
            cmd.Parameters.AddWithValue("@date", day)
            da = New OleDbDataAdapter(cmd)
            da.Fill(rec)
        End Using
        meAsNewModify = IIf(saved.Rows.Count > 0, "modify", "new")
        If saved.Rows.Count > 0 Then
            ' Save writes the same voucher, vcn and vchno to every row, so the first row is enough
            ' to read them.
            myVoucher = Val(saved.Rows(0)("voucher") & String.Empty)
            myInvoice = saved.Rows(0)("vcn") & String.Empty
            lblEntryNo.Text = saved.Rows(0)("vchno") & String.Empty
        End If
        For Each row As DataGridViewRow In DGV.Rows
            ' Row 0 is skipped here, as in every loop over the grid in this form.
            If row.Index = 0 Then Continue For
            ' Val makes the code numeric, so the Select filters compare it unquoted; a blank code
            ' becomes 0.
            Dim code As String = Val(row.Cells("code").Value & String.Empty)
            Dim own As DataRow() = saved.Select("code=" & code)
            Dim prev As DataRow() = last.Select("code=" & code)
            For Each sz In parchaSizes
                If own.Length > 0 Then
                    ' A saved sheet keeps its stored opening, receipt and closing. Calc_Row
                    ' recomputes total, sale and amount from the rate cells already in the grid,
                    ' not from the stored rtp values.
                    For Each part In {"op", "Rp", "Cp"}
                        row.Cells(part & sz).Value = Val(own(0)(part & sz) & String.Empty)
                    Next
                Else
                    row.Cells("op" & sz).Value = If(prev.Length > 0, Val(prev(0)("cp" & sz) & String.Empty), 0)
                    ' Compute returns DBNull when no line matches, and Val turns that into 0. For
                    ' example, code 12 at size n filters "code=12 and batch='N'", while size m in
                    ' a group whose name contains BEER looks up batch CAN.
                    row.Cells("Rp" & sz).Value = Val(rec.Compute("sum(qty)", "code=" & code & " and batch='" & IIf(sz = "m" And InStr(row.Cells("gname").Value & String.Empty, "BEER") > 0, "CAN", sz.ToUpper) & "'") & String.Empty)
                End If
            Next
            Calc_Row(row)
        Next
        ' The bill can only be made from a sheet that exists in parcha.
        btnEmail.Enabled = (meAsNewModify = "modify")
    End Sub

    ''' <summary>Total = opening + receipt; sale = total - closing (none until a closing is typed); amount = sale x rate.</summary>
    Private Sub Calc_Row(row As DataGridViewRow)
        Dim amount As Double = 0
        For Each sz In parchaSizes
            Dim total As Double = Val(row.Cells("op" & sz).Value & String.Empty) + Val(row.Cells("Rp" & sz).Value & String.Empty)
            row.Cells("Tp" & sz).Value = total
            Dim closing As String = row.Cells("Cp" & sz).Value & String.Empty
            ' A blank closing means no sale yet, not a sale of the whole total. For example,
            ' opening 10, receipt 5 and closing 12 give total 15 and sale 3; at rate 250 that
            ' makes the amount 750.
            Dim sale As Double = If(closing.Trim = String.Empty, 0, total - Val(closing))
            row.Cells("Sp" & sz).Value = sale
            row.Cells("Ap" & sz).Value = Math.Round(sale * Val(row.Cells("RTp" & sz).Value & String.Empty), 2)
            amount += Val(row.Cells("Ap" & sz).Value)
        Next
        row.Cells("amount").Value = Format(amount, "0.00")
        ' The grand total is summed again over all item rows after every row change, so it never
        ' drifts from the row amounts.
        lblTotalamount.Text = Format(DGV.Rows.Cast(Of DataGridViewRow).Where(Function(r) r.Index > 0).Sum(Function(r) Val(r.Cells("amount").Value & String.Empty)), "0.00")
    End Sub

    Private Sub DGV_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DGV.CellEndEdit
        ' In rate mode the cells hold rates, so no stock arithmetic runs.
        If meLoadAs <> "rate" And e.RowIndex > 0 Then Calc_Row(DGV.Rows(e.RowIndex))
    End Sub

    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Escape Then
            If meLoadAs = "rate" Then btnOrderQuit.PerformClick() Else txtDateFrom.Focus()
        ElseIf e.KeyCode = Keys.F9 Then
            LblGroup_Click(LblGroup, New EventArgs)
        ElseIf e.Control And e.KeyCode = Keys.P And meLoadAs <> "rate" Then
            panelPrint.Visible = True
            panelShadow.Visible = True
            panelPrint.BringToFront()
            btnPreviewReport.Focus()
        End If
    End Sub

    Private Sub DGV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV.KeyPress
        ' Quantities and rates only.
        If Not (Char.IsDigit(e.KeyChar) Or e.KeyChar = "."c Or e.KeyChar = ChrW(8)) Then e.Handled = True
    End Sub

    Private Sub DGV_SelectionChanged(sender As Object, e As EventArgs) Handles DGV.SelectionChanged
        If DGV.CurrentRow IsNot Nothing AndAlso DGV.CurrentRow.Index > 0 Then lblName.Text = DGV.CurrentRow.Cells("lname").Value & String.Empty
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        ' EndEdit commits the cell still being edited, which fires CellEndEdit and Calc_Row before
        ' the values are read.
        DGV.EndEdit()
        ' Modify reuses the loaded voucher, so the delete below removes the old rows. A new sheet
        ' takes a fresh voucher.
        If meAsNewModify <> "modify" Then myVoucher = GetVoucherNo()
        ' Read before the day's parcha is deleted, so a date that does not parse leaves it in place.
        Dim day As Date = Convert.ToDateTime(txtDateFrom.Text)
        Using cn As New OleDbConnection(connectionString)
            cn.Open()
            ' Every row is deleted and then reinserted, so rows the grid no longer shows are not
            ' left behind.
            Dim del As New OleDbCommand("delete from parcha where voucher=?", cn)
            del.Parameters.AddWithValue("@voucher", myVoucher)
            del.ExecuteNonQuery()
            For Each row As DataGridViewRow In DGV.Rows
                If row.Index = 0 Then Continue For
                Dim cols As New List(Of String) From {"voucher", "vchno", "vcn", "code", "edate", "etype", "sno", "amount"}
                Dim ins As New OleDbCommand With {.Connection = cn}
                ' OleDb binds the ? placeholders by position, so these values must stay in the
                ' same order as the names in cols.
                For Each v In {CObj(myVoucher), Val(lblEntryNo.Text), myInvoice, Val(row.Cells("code").Value & String.Empty), day, myDataType, Val(row.Cells("sno").Value & String.Empty), Val(row.Cells("amount").Value & String.Empty)}
                    ins.Parameters.AddWithValue("@p" & ins.Parameters.Count, v)
                Next
                ' Seven parts at four sizes add 28 columns to the 8 fixed ones, for 36
                ' placeholders. Column names are lowercased (RTpq becomes rtpq), but the grid
                ' cells keep their case.
                For Each part In {"op", "Rp", "Tp", "Cp", "Sp", "RTp", "Ap"}
                    For Each sz In parchaSizes
                        cols.Add(part.ToLower & sz)
                        ins.Parameters.AddWithValue("@" & part & sz, Val(row.Cells(part & sz).Value & String.Empty))
                    Next
                Next
                ins.CommandText = "insert into parcha(" & String.Join(",", cols) & ") values(" & String.Join(",", cols.Select(Function(c) "?")) & ")"
                ins.ExecuteNonQuery()
            Next
        End Using
        ' Any later save replaces this voucher's rows instead of taking a new voucher.
        meAsNewModify = "modify"
        btnEmail.Enabled = True
        btnEmail.Focus()
    End Sub

    ''' <summary>Rate mode: the ticked rates of each size written to the item's probat row of that batch.</summary>
    Private Sub btnRate_Click(sender As Object, e As EventArgs) Handles btnRate.Click
        ' Outside rate mode the button opens the rate list and disables this form. That list's
        ' quit re-enables it through meLoadFrom.
        If meLoadAs <> "rate" Then
            Me.Enabled = False
            WineStoreParchaForm_RateList()
            Exit Sub
        End If
        DGV.EndEdit()
        Using cn As New OleDbConnection(connectionString)
            cn.Open()
            For Each row As DataGridViewRow In DGV.Rows
                If row.Index = 0 Then Continue For
                For Each sz In {"q", "p", "n", "m", "c"}
                    ' Each tuple pairs a tick box, a probat column and a grid prefix. In rate mode
                    ' the Sp and Cp columns supply MRP and the purchase rate.
                    For Each c In {(chkRate, "ratea", "RTp"), (chkMRP, "mrp", "Sp"), (chkPrate, "prate", "Cp")}
                        ' Unticked columns and blank cells are skipped, so an empty cell never
                        ' overwrites a rate with 0.
                        If Not c.Item1.Checked OrElse (row.Cells(c.Item3 & sz).Value & String.Empty).Trim = String.Empty Then Continue For
                        Dim cmd As New OleDbCommand("update probat set " & c.Item2 & "=? where code=? and batchno=?", cn)
                        cmd.Parameters.AddWithValue("@rate", Val(row.Cells(c.Item3 & sz).Value & String.Empty))
                        cmd.Parameters.AddWithValue("@code", Val(row.Cells("code").Value & String.Empty))
                        ' The size letter becomes the batch number in upper case, and "c" maps to
                        ' CAN.
                        cmd.Parameters.AddWithValue("@batchno", IIf(sz = "c", "CAN", sz.ToUpper))
                        cmd.ExecuteNonQuery()
                    Next
                Next
            Next
        End Using
        DataTable_Probat()
        MsgBox("Rates Saved")
    End Sub

    ''' <summary>The rate list as mainform's rate command opens it, over this parcha.</summary>
    Private Sub WineStoreParchaForm_RateList()
        ' meLoadFrom points back to this form, so the rate list's quit returns control here.
        Dim rates As New WineStoreParchaForm With {.meLoadAs = "rate", .myDataType = "rate", .meLoadFrom = Me}
        rates.Show()
        rates.get_Rates()
        rates.DGV.Focus()
    End Sub

    Private Sub btnOrderQuit_Click(sender As Object, e As EventArgs) Handles btnOrderQuit.Click
        ' After closing, focus goes back to the opener. When the opener is mainform, its frame is
        ' reloaded as well.
        Me.Close()
        If meLoadFrom IsNot Nothing Then
            meLoadFrom.Enabled = True
            meLoadFrom.Activate()
        End If
        If meLoadFrom Is mainform Then
            loadframe()
            mainform.Buttons.Button0.Focus()
        End If
    End Sub

    Private Sub btnPreviewReport_Click(sender As Object, e As EventArgs) Handles btnPreviewReport.Click
        PrintParcha("view")
    End Sub

    Private Sub btnPrintReport_Click(sender As Object, e As EventArgs) Handles btnPrintReport.Click
        PrintParcha("print")
    End Sub

    ''' <summary>The day's parcha on legal paper, landscape, in the parcha report's page layout.</summary>
    Private Sub PrintParcha(pp As String)
        btnCancelReort.PerformClick()
        Dim doc As New Printing.PrintDocument With {.DocumentName = "WAVES-Parcha"}
        doc.DefaultPageSettings.Landscape = True
        ' PaperSize works in hundredths of an inch, so this is 8.5 by 14 inches.
        doc.DefaultPageSettings.PaperSize = New Printing.PaperSize("Legal", 850, 1400)
        AddHandler doc.PrintPage, AddressOf Parcha_PrintPage
        rowPerPage = 30
        ' Row 0 is not counted. For example, 61 grid rows leave 60 item rows, which at 30 per page
        ' make 2 pages.
        totalPage = Math.Ceiling((DGV.Rows.Count - 1) / rowPerPage)
        ' The page counters are reset before each print, so a second preview or print starts from
        ' the beginning.
        curRow = 2
        curPage = 1
        If pp = "view" Then
            ' The preview form gets this form and the grid as FromForm and FromFormFocus, so it
            ' knows where to return.
            Me.Enabled = False
            PrintPriviewForm.totalPage = totalPage
            PrintPriviewForm.Show()
            PrintPriviewForm.FromForm = Me
            PrintPriviewForm.FromFormFocus = DGV
            PrintPriviewForm.PrintPreviewControl1.Document = doc
        Else
            doc.Print()
        End If
    End Sub

    Private Sub Parcha_PrintPage(sender As Object, e As Printing.PrintPageEventArgs)
        ' Keys name the first column of each heading group (size q), or the amount column, and map
        ' it to that heading's label text.
        Dim groups As New Dictionary(Of String, String) From {{"opq", lblOpening.Text}, {"rpq", lblReceipt.Text}, {"tpq", lblTotal.Text},
            {"cpq", lblClosing.Text}, {"spq", lblSale.Text}, {"rtpq", lblRateH.Text}, {"apq", lblAmountH.Text}, {"amount", lblAmountTotalH.Text}}
        WineReportsForm.PrintParchaPage(e, DGV, lblTitle.Text & "  " & txtDateFrom.Text & "  Entry No. " & lblEntryNo.Text, groups, curRow, curPage, rowPerPage)
    End Sub

    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
        ReportExport_Summary("excel")
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ReportExport_Summary("pdf")
    End Sub

    ''' <summary>
    ''' Closing the print panel returns the keyboard to the grid.
    ''' </summary>
    Private Sub btnCancelReort_Click(sender As Object, e As EventArgs) Handles btnCancelReort.Click
        panelPrint.Visible = False
        panelShadow.Visible = False
        DGV.Focus()
    End Sub

    Private Sub btnReport_Enter(sender As Object, e As EventArgs) Handles btnCancelReort.Enter, btnEmail.Enter, btnExport.Enter, btnPreviewReport.Enter, btnPrintReport.Enter
        ' The button with focus is shown in white on blue, and Leave restores blue on white.
        sender.ForeColor = Color.White
        sender.BackColor = Color.Blue
    End Sub

    Private Sub btnReport_Leave(sender As Object, e As EventArgs) Handles btnCancelReort.Leave, btnEmail.Leave, btnExport.Leave, btnPreviewReport.Leave, btnPrintReport.Leave
        sender.ForeColor = Color.Blue
        sender.BackColor = Color.White
    End Sub

    Private Sub btnReport_KeyDown(sender As Object, e As KeyEventArgs) Handles btnCancelReort.KeyDown, btnEmail.KeyDown, btnExport.KeyDown, btnPreviewReport.KeyDown, btnPrintReport.KeyDown
        If e.KeyCode = Keys.Escape Then btnCancelReort.PerformClick()
    End Sub
End Class
