' Handles the print-option text boxes of the balance sheet form and builds the data used to print,
' preview or export the vertical balance sheet. The text boxes are highlighted while focused and
' use Enter, Up, Escape and PageDown for navigation, and each has a fixed set of allowed values.
' Report_BalanceSheetVertical copies the chosen rows of DGV_VERT into the form-level table prnDt
' and works out page counts. It then resets the form-level position and total fields, and by its
' pp argument either previews, prints, exports to Excel, or exports and emails. txtBalance decides
' which grid rows are copied.
Imports System.Data.OleDb
Imports System.Drawing.Printing
Partial Class BalanceSheetForm
    Inherits System.Windows.Forms.Form

#Region "Pagination for print"

    ' global for print calculation

#End Region

    Private Sub txtAll_Leave(sender As System.Object, e As System.EventArgs) Handles txtBalance.Leave, txtPrintFormat.Leave, _
            txtPrintOpening.Leave
        ' sender is untyped, so these properties are reached by late binding; leaving a box
        ' restores its container's background and keeps blue text.
        sender.backcolor = sender.Parent.BackColor
        sender.forecolor = Color.Blue
    End Sub

    Private Sub txtAll_Enter(sender As System.Object, e As System.EventArgs) Handles txtBalance.Enter, txtPrintFormat.Enter, _
           txtPrintOpening.Enter
        sender.backcolor = Color.Blue
        sender.forecolor = Color.White

    End Sub

    Private Sub txtAll_KeyDown(ByVal sender As Object, _
      ByVal e As System.Windows.Forms.KeyEventArgs) _
         Handles txtBalance.KeyDown, txtPrintFormat.KeyDown, txtPrintOpening.KeyDown

        ' Escape hides the print panel and its shadow, re-enables the vertical panel, and returns
        ' focus to the grid of whichever report panel is visible.
        If CShort(e.KeyCode) = System.Windows.Forms.Keys.Escape Then
            panelPrintControl.Visible = False
            panelShadow.Visible = False
            PanelVerticcle.Enabled = True
            If PanelVerticcle.Visible = True Then
                DGV_VERT.Enabled = True
                DGV_VERT.Focus()
            ElseIf PanelHorizontal.Visible = True Then
                DGV_GL.Enabled = True
                DGV_GL.Focus()
            End If
        ElseIf (e.KeyCode = Keys.Up) And sender.TabIndex > 0 Then
            ' Up moves back one control by sending Shift+Tab, but only when the box's TabIndex is
            ' above 0; Enter below moves forward as Tab.
            System.Windows.Forms.SendKeys.Send("+{Tab}")
        ElseIf e.KeyCode = System.Windows.Forms.Keys.Enter Then
            System.Windows.Forms.SendKeys.Send("{Tab}")
        ElseIf e.KeyCode = System.Windows.Forms.Keys.PageDown Then
            ' PageDown runs the same action as clicking btnView.
            btnView_Click(btnView, New System.EventArgs())
        End If
    End Sub

    Private Sub txtPrintFormat_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPrintFormat.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ' The comma-separated string lists the values this box may hold; the other two boxes below
        ' pass their own lists.
        ChangeTextForAll(Me, KeyAscii, txtPrintFormat, "GROUP,GROUP+LEDGER")
    End Sub

    Private Sub txtPrintopening_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPrintOpening.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ChangeTextForAll(Me, KeyAscii, txtPrintOpening, "YES,NO")
    End Sub

    Private Sub txtBalance_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtBalance.KeyPress
        Dim KeyAscii As Short = Asc(eventArgs.KeyChar)
        ChangeTextForAll(Me, KeyAscii, txtBalance, "BALANCE ONLY,ALL")
    End Sub

    Sub Report_BalanceSheetVertical(ByVal pp As String)
        Dim pd As New PrintDocument()
        Dim adp As New OleDb.OleDbDataAdapter
        Dim ds As New DataSet
        Dim sqlQuery As String = String.Empty
        ' rowPerPage is a form field, so the page counts below and any code reading it see 40 rows
        ' per page.
        rowPerPage = 40
        ' A new PrintDocument is made on each call, so this handler is attached once per document.
        AddHandler pd.PrintPage, AddressOf print_BalanceSheetVertical

        ' prnDt is rebuilt on every call with untyped columns; the X and Tot_ columns are filled
        ' only when MergedWithOther is True.
        prnDt = New DataTable
        prnDt.Columns.Add("sno")
        prnDt.Columns.Add("lname")
        prnDt.Columns.Add("opening")
        prnDt.Columns.Add("optype")
        prnDt.Columns.Add("debit")
        prnDt.Columns.Add("credit")
        prnDt.Columns.Add("ldebit")
        prnDt.Columns.Add("lcredit")
        prnDt.Columns.Add("balance")
        prnDt.Columns.Add("baltype")
        prnDt.Columns.Add("sgn")

        prnDt.Columns.Add("lavel")
        prnDt.Columns.Add("tp")

        prnDt.Columns.Add("openingX")
        prnDt.Columns.Add("optypeX")
        prnDt.Columns.Add("debitX")
        prnDt.Columns.Add("creditX")
        prnDt.Columns.Add("ldebitX")
        prnDt.Columns.Add("lcreditX")
        prnDt.Columns.Add("balanceX")
        prnDt.Columns.Add("baltypeX")

        prnDt.Columns.Add("Tot_openingX")
        prnDt.Columns.Add("Tot_optypeX")
        prnDt.Columns.Add("Tot_debitX")
        prnDt.Columns.Add("Tot_creditX")
        prnDt.Columns.Add("Tot_ldebitX")
        prnDt.Columns.Add("Tot_lcreditX")
        prnDt.Columns.Add("Tot_balanceX")
        prnDt.Columns.Add("Tot_baltypeX")

        Dim _print_style(100) As String
        Dim _print_styleB(100) As Boolean
        Dim _print_style_ind As Integer = 0
        _print_style(_print_style_ind) = String.Empty

        Dim balCon As String = If(txtBalance.Text = "ALL", "", "balance>0")
        Dim glCon As String = String.Empty
        Dim dtF As DataTable = dtGroup.Copy()

        ' With BALANCE ONLY a row is kept when any of ldebit, lcredit, debit or credit is
        ' non-blank; with ALL every row is kept; rows whose typ is blankline are always kept.
        For Each row As DataGridViewRow In DGV_VERT.Rows
            If (txtBalance.Text = "BALANCE ONLY" And (
                Trim(row.Cells("ldebit").Value).Length > 0 Or Trim(row.Cells("lcredit").Value).Length > 0 Or Trim(row.Cells("debit").Value).Length > 0 Or Trim(row.Cells("credit").Value).Length > 0)) _
            Or (txtBalance.Text = "ALL") _
            Or row.Cells("typ").Value = "blankline" Then

                prnDt.Rows.Add()
                With prnDt.Rows(prnDt.Rows.Count - 1)
                    .Item("sno") = 0
                    ' Appending String.Empty turns an empty cell value into a blank string before
                    ' storing it.
                    .Item("lname") = row.Cells("glname").Value & String.Empty
                    .Item("opening") = row.Cells("Oope").Value & String.Empty
                    .Item("optype") = row.Cells("OopType").Value & String.Empty
                    .Item("debit") = row.Cells("debit").Value & String.Empty
                    .Item("credit") = row.Cells("credit").Value & String.Empty
                    .Item("Ldebit") = row.Cells("ldebit").Value & String.Empty
                    .Item("Lcredit") = row.Cells("lcredit").Value & String.Empty
                    .Item("balance") = row.Cells("Obal").Value & String.Empty
                    .Item("baltype") = row.Cells("ObalType").Value & String.Empty
                    .Item("lavel") = row.Cells("oind").Value & String.Empty

                    .Item("tp") = row.Cells("typ").Value
                    .Item("sgn") = ""
                    ' sgn is "(-)" when either the debit or the credit sign cell holds "( - )",
                    ' and blank otherwise.
                    If Trim(row.Cells("dsign").Value & String.Empty) = "( - )" Then
                        .Item("sgn") = "(-)"
                    End If

                    If Trim(row.Cells("csign").Value & String.Empty) = "( - )" Then
                        .Item("sgn") = "(-)"
                    End If

                    ' The grid row's ordno is matched against dtGroup; when several rows match,
                    ' the last one's values stay, and when none match the X columns stay empty.
                    If MergedWithOther = True Then
                        Dim row2 As DataRow()
                        row2 = dtGroup.Select("ordno='" & row.Cells("ordno").Value & "' ")
                        For Each rrow As DataRow In row2
                            .Item("openingX") = rrow("openingX")
                            .Item("optypeX") = rrow("optypeX")
                            .Item("debitX") = rrow("debitX")
                            .Item("creditX") = rrow("creditX")
                            .Item("ldebitX") = rrow("ldebitX")
                            .Item("lcreditX") = rrow("lcreditX")
                            .Item("balanceX") = rrow("balanceX")
                            .Item("baltypeX") = rrow("baltypeX")

                            .Item("Tot_openingX") = rrow("Tot_openingX")
                            .Item("Tot_optypeX") = rrow("Tot_optypeX")
                            .Item("Tot_debitX") = rrow("Tot_debitX")
                            .Item("Tot_creditX") = rrow("Tot_creditX")
                            .Item("Tot_ldebitX") = rrow("Tot_ldebitX")
                            .Item("Tot_lcreditX") = rrow("Tot_lcreditX")
                            .Item("Tot_balanceX") = rrow("Tot_balanceX")
                            .Item("Tot_baltypeX") = rrow("Tot_baltypeX")
                        Next
                    End If

                End With
            End If
        Next

        ' Pages are first counted by rounding up, then one extra row is added per page break and
        ' the count is redone; for example 80 rows give 2 pages, then 81 rows give 3 pages, while
        ' 85 rows give 3 pages and 87 rows still give 3.
        totalRows = prnDt.Rows.Count
        totalPage = Int(totalRows / rowPerPage)
        If totalPage * rowPerPage < totalRows Then totalPage = totalPage + 1

        totalRows = totalRows + totalPage - 1
        totalPage = Int(totalRows / rowPerPage)
        If totalPage * rowPerPage < totalRows Then totalPage = totalPage + 1

        ' Paging starts from page 1 and row 0 with all running totals at zero, so a repeated run
        ' does not carry over values from the previous one.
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
                ' While the preview is open this form is disabled; the preview form gets the page
                ' count, this form and DGV_VERT, and the document is attached after Show.
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV_VERT
                PrintPriviewForm.PrintPreviewControl1.Document = pd
            ElseIf pp = "print" Then
                pd.Print()
            ElseIf pp = "excel" Then
                ' The excel and email choices skip the PrintDocument; email exports first and then
                ' sends.
                export_BalanceSheetVertical("excel")
            ElseIf pp = "email" Then
                export_BalanceSheetVertical("email")
                Email_send()
            End If
        Else
            ' When no grid row passed the filter, nothing is printed or exported.
            MsgBox("No record found")
        End If
    End Sub

End Class
