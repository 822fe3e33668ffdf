' The form's action buttons all route into Report, which picks a report builder from
' meLoadForParty and wraps it in a "please wait" overlay. Stock_Statement copies grid rows into
' repDt, filtered by txtOthers and carrying a running balance, then sets the page size and either
' hands a PrintDocument to the preview form, prints directly, or passes a copy of the table to a
' background worker for Excel export. repDt, BAL, RowPerPage, TotalPage, curRow and curPage are
' form-level state, and Stock_Summary_Print is attached as the document's page handler.
Imports System.ComponentModel
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Drawing.Drawing2D


Partial Public Class SingleItemLedgerForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One Leave handler restores the white background and blue text for every listed button;
    ''' sender is late-bound, so it only works on button-like controls.
    ''' </summary>
    Private Sub btnCancel_Leave(sender As Object, e As EventArgs) Handles _
                btnCancel.Leave, btnView.Leave, btnPrint.Leave, btnEmail.Leave, btnExport.Leave, btnFiltCancel.Leave, btnFiltAccept.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub

    ''' <summary>
    ''' Escape on any action button acts like Cancel; the filter buttons are not wired here.
    ''' </summary>
    Private Sub btnCancel_KeyDown(sender As Object, e As KeyEventArgs) Handles _
                btnCancel.KeyDown, btnPrint.KeyDown, btnView.KeyDown, btnEmail.KeyDown, btnExport.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnCancel_Click(btnCancel, New System.EventArgs)
        End If
    End Sub

    Private Sub btnView_Click(sender As Object, e As EventArgs) Handles btnView.Click
        Report("view")
    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        Report("print")
    End Sub

    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
        Report("excel")
    End Sub

    Private Sub btneMail_Click(sender As Object, e As EventArgs) Handles btnEmail.Click
        Report("email")
    End Sub

    ''' <summary>
    ''' Cancel closes the print panel and its shadow, then gives control and focus back to the grid.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        panelPrintControl.Visible = False
        panelShadow.Visible = False
        panelTools.Enabled = True
        DGV.Enabled = True
        DGV.Focus()
    End Sub

    Sub Report(ByVal pp As String)
        ' The form stays disabled until the chosen report has finished, and while its preview is open.
        Me.Enabled = False
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Generating Report"
        pleasewaitform.Refresh()
        WaitShadow.Refresh()
        Me.Refresh()
        ' "yes", "dispatch" and "items" go to the summary, "monthly" and "daily" to the monthly
        ' report, and any other value, including empty, to the statement.
        If meLoadForParty = "yes" Or meLoadForParty = "dispatch" Or meLoadForParty = "items" Then
            Call Stock_Summery(pp)
        ElseIf meLoadForParty = "monthly" Or meLoadForParty = "daily" Then
            Call Stock_Monthly(pp)
        Else
            Call Stock_Statement(pp)
        End If
        pleasewaitform.Close()
        WaitShadow.Close()
        If pp <> "view" OrElse Not PrintPriviewForm.Visible Then
            Me.Enabled = True
        End If
        panelPrintControl.Visible = False
        panelShadow.Visible = False
        panelTools.Enabled = True
        DGV.Enabled = True
    End Sub

    Sub Stock_Statement(ByVal pp As String)
        Dim MyPrintDoc As New PrintDocument
        Dim tPaperSize As String = String.Empty
        AddHandler MyPrintDoc.PrintPage, AddressOf Stock_Summary_Print
        repDt = New DataTable
        With repDt
            .Columns.Add("sno")
            .Columns.Add("date")
            .Columns.Add("vcn")
            .Columns.Add("lname")
            .Columns.Add("city")
            .Columns.Add("add")
            .Columns.Add("batch")
            .Columns.Add("debit")
            .Columns.Add("credit")
            .Columns.Add("bal")
            .Columns.Add("amount")
            .Columns.Add("rec")
            .Columns.Add("isu")
            .Columns.Add("type")
        End With
        ' i only advances for rows that pass the filter, so sno stays sequential after filtering.
        Dim i As Integer = 1
        BAL = 0
        For Each R As DataGridViewRow In DGV.Rows
            ' YES keeps every row, ONLY keeps rows flagged L or D, and NO drops them; any other
            ' text keeps none, which ends in "No record found".
            If txtOthers.Text = "YES" Or (txtOthers.Text = "ONLY" And (R.Cells("flg").Value = "L" Or R.Cells("flg").Value = "D")) Or (txtOthers.Text = "NO" And (R.Cells("flg").Value <> "L" And R.Cells("flg").Value <> "D")) Then
                repDt.Rows.Add()
                With repDt.Rows(repDt.Rows.Count - 1)
                    .Item("sno") = i
                    .Item("date") = R.Cells("colDate").Value
                    .Item("vcn") = R.Cells("vcn").Value
                    .Item("lname") = R.Cells("lname").Value
                    .Item("city") = R.Cells("city").Value
                    .Item("batch") = R.Cells("batch").Value
                    ' The debit and credit columns switch to totrec/totisu when quantities are
                    ' shown, but the balance below is always built from colDebit/colCredit.
                    If txtQty.Text = "NO" Then
                        .Item("debit") = R.Cells("colDebit").Value
                        .Item("credit") = R.Cells("colCredit").Value
                    Else
                        .Item("debit") = R.Cells("totrec").Value
                        .Item("credit") = R.Cells("totisu").Value
                    End If

                    ' Flag "O" restarts the balance from balqty, "5" adds the debit, and anything
                    ' else subtracts the credit; for example, opening 100, then a "5" row of 20
                    ' gives 120, then a row with credit 50 gives 70. Val turns blank or
                    ' non-numeric cells into 0.
                    If R.Cells("flag").Value = "O" Then
                        BAL = Val(R.Cells("balqty").Value)
                        .Item("bal") = BAL
                    ElseIf R.Cells("flag").Value = "5" Then
                        BAL = BAL + Val(R.Cells("colDebit").Value)
                        .Item("bal") = BAL
                    Else
                        BAL = BAL - Val(R.Cells("colCredit").Value)
                        .Item("bal") = BAL
                    End If

                    .Item("rec") = R.Cells("colDebit").Value
                    .Item("isu") = R.Cells("colCredit").Value
                    .Item("type") = R.Cells("dtype").Value
                    ' With address printing on, an extra row with only an empty address is added
                    ' after each entry, and it counts toward the page rows.
                    If txtAddress.Text = "YES" Then
                        repDt.Rows.Add()
                        repDt.Rows(repDt.Rows.Count - 1).Item("add") = ""
                    End If
                End With
                i += 1
            End If
        Next
        ' Batch printing uses landscape pages, so fewer rows fit on each one.
        RowPerPage = 45
        If txtPrintBatch.Text = "YES" Then
            RowPerPage = 30
        End If
        ' If TotalPage holds a whole number, the division is rounded, and the check below adds a
        ' page for leftover rows; for example, 100 rows at 45 gives 2.22, stored as 2, and 2 × 45
        ' < 100 makes it 3.
        TotalPage = repDt.Rows.Count / RowPerPage
        If TotalPage * RowPerPage < repDt.Rows.Count Then
            TotalPage += 1
        End If
        ' Paging restarts from the first row and page before the document is handed on.
        curRow = 1
        curPage = 1
        If repDt.Rows.Count > 0 Then
            If txtPrintBatch.Text = "YES" Then
                MyPrintDoc.DefaultPageSettings.Landscape = (True)
            End If

            ' The preview gets the page count and the form and grid to return to, and the document
            ' is assigned last.
            If pp = "view" Then
                Me.Enabled = False
                PrintPriviewForm.totalPage = TotalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV
                PrintPriviewForm.PrintPreviewControl1.Document = MyPrintDoc

            ElseIf pp = "print" Then
                MyPrintDoc.Print()
            Else '"excel" "email"
                ' "excel" and "email" both take this path; the export runs on a BackgroundWorker
                ' with its own copy of repDt.
                Dim toast As New Toast_Notification("Exporting Data to Excel", "Please continue your work.." & vbNewLine & "When process finish i will notify you.", "", "")
                'give as a backgroundworker
                Dim arg As New StockStatusReportExportArugumentType
                arg._dt = repDt.Copy
                arg._title = "Ledger of " & lblTitle.Text
                arg._open = "yes"
                arg._msg = lblTitle.Text & " Exported"
                arg._storename = myStoreName
                arg._text1 = txtPrintBatch.Text
                Dim myRan As New Random
                ' A random number in the file name keeps repeated exports of the same ledger from
                ' sharing one file in the reports folder.
                arg._filename = My.Application.Info.DirectoryPath & "\reports" & "\Ledger_of_" & ReplaceSpecialCharWithBlank(lblTitle.Text) & myRan.Next & ".xlsx"
                Dim backgroundw As New BackgroundWorker
                AddHandler backgroundw.DoWork, AddressOf SingleItemLedgerExport_DoWork
                AddHandler backgroundw.RunWorkerCompleted, AddressOf SingleItemLedgerExport_RunWorkerCompleted
                backgroundw.RunWorkerAsync(arg)
                ' The grid is re-enabled right away so work can continue while the export runs.
                DGV.Enabled = True
                DGV.Focus()
            End If
        Else
            MsgBox("No record found")
        End If
    End Sub

End Class
