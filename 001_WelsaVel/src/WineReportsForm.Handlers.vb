' Builds the parcha report as one grid row per item and handles the grid's keys and its print
' panel. Load_Report rebuilds the columns through DGV_Columns and reads the period's parcha rows
' and the probat rates over one connection. It then fills each row and hands it to Calc_Amount,
' which also refreshes the footer total. The handlers here leave out row 0, the caption row that
' DGV_Columns adds. Each print-panel button first closes the panel through btnCancelReort, then
' calls Report_SummaryPreparePrint with a mode word or opens the mailer.
Imports System.Data.OleDb

''' <summary>
''' The parcha report's grid and print panel. Load_Report lists the parchas of the period
''' (myDateFrom..myDateTo, which the period screen sets) one row an item: the opening of its first
''' day, the period's receipts and sales, the closing of its last day, and the rate the radio
''' buttons choose (RATE: the parcha's sale rate of its last day; M.R.P.: the item's probat M.R.P.
''' of that size) with the sale's amount at it. Ctrl+P opens the print panel (View, Print, Export,
''' E-Mail, Cancel), Esc leaves the report.
''' </summary>
Partial Public Class WineReportsForm
    ''' <summary>
    ''' Size suffixes joined to group prefixes to form column names, so "op" &amp; "q" gives "opq";
    ''' names are looked up without regard to case, so "Rp" &amp; "q" finds "Rpq" and "RTp" &amp;
    ''' "q" finds "RTpq".
    ''' </summary>
    Shared ReadOnly parchaSizes As String() = {"q", "p", "n", "m"}

    Public Sub Load_Report()
        DGV_Columns()
        Dim dt As New DataTable, bat As New DataTable
        Using cn As New OleDbConnection(connectionString)
            cn.Open()
            ' OleDb binds "?" markers by position, not by name, so the from and to parameters must
            ' be added in this order.
            Dim cmd As New OleDbCommand("select p.*,i.billname from parcha as p,items as i where i.code=p.code and p.edate>=? and p.edate<=? order by i.billname,p.edate", cn)
            cmd.Parameters.AddWithValue("@from", myDateFrom.Date)
            cmd.Parameters.AddWithValue("@to", myDateTo.Date)
            Dim da As New OleDbDataAdapter(cmd)
            da.Fill(dt)
            da = New OleDbDataAdapter("select code,batchno,mrp from probat", cn)
            da.Fill(bat)
        End Using
        Dim sno As Integer = 0
        ' Each distinct item code, in the order it first appears; the query's billname ordering
        ' therefore sets the row order. A blank code becomes 0 through Val.
        For Each code As Double In dt.Rows.Cast(Of DataRow).Select(Function(r) Val(r("code") & String.Empty)).Distinct
            ' The item's days sorted by edate; the code came from dt, so there is at least one,
            ' and days(0) and last can be the same row.
            Dim days As DataRow() = dt.Select("code=" & code, "edate")
            Dim last As DataRow = days(days.Length - 1)
            sno += 1
            DGV.Rows.Add()
            Dim row As DataGridViewRow = DGV.Rows(DGV.Rows.Count - 1)
            row.Cells("sno").Value = sno
            row.Cells("srno").Value = sno
            row.Cells("code").Value = code
            row.Cells("lname").Value = days(0)("billname") & String.Empty
            row.Cells("voucher").Value = last("voucher")
            For Each sz In parchaSizes
                Dim part As String = sz
                row.Cells("op" & sz).Value = Val(days(0)("op" & sz) & String.Empty)
                row.Cells("Rp" & sz).Value = days.Sum(Function(d) Val(d("rp" & part) & String.Empty))
                ' Total is opening plus the period's receipts: opening 10 with receipts of 5 and 3
                ' gives 18.
                row.Cells("Tp" & sz).Value = Val(row.Cells("op" & sz).Value) + Val(row.Cells("Rp" & sz).Value)
                row.Cells("Cp" & sz).Value = Val(last("cp" & sz) & String.Empty)
                row.Cells("Sp" & sz).Value = days.Sum(Function(d) Val(d("sp" & part) & String.Empty))
                If RadioButton2.Checked Then
                    ' The size letter, upper-cased, is the batch number, e.g. "code=12 and
                    ' batchno='Q'"; the first match's M.R.P. is used and no match gives a rate of
                    ' 0.
                    Dim b As DataRow() = bat.Select("code=" & code & " and batchno='" & sz.ToUpper & "'")
                    row.Cells("RTp" & sz).Value = If(b.Length > 0, Val(b(0)("mrp") & String.Empty), 0)
                Else
                    row.Cells("RTp" & sz).Value = Val(last("rtp" & sz) & String.Empty)
                End If
            Next
            ' Runs after every row is filled, so the footer is summed again over all rows each
            ' time.
            Calc_Amount(row)
        Next
    End Sub

    ''' <summary>Each size's amount is its sale at its rate; the row's amount their sum, the footer the report's.</summary>
    Private Sub Calc_Amount(row As DataGridViewRow)
        Dim amount As Double = 0
        For Each sz In parchaSizes
            ' Rounded to two places: a sale of 3 at a rate of 125.5 gives 376.5, and the row shows
            ' "376.50" after Format.
            row.Cells("Ap" & sz).Value = Math.Round(Val(row.Cells("Sp" & sz).Value & String.Empty) * Val(row.Cells("RTp" & sz).Value & String.Empty), 2)
            amount += Val(row.Cells("Ap" & sz).Value)
        Next
        row.Cells("amount").Value = Format(amount, "0.00")
        ' Row 0 holds the caption "Total" and is left out of the sum.
        lblTotalamount.Text = Format(DGV.Rows.Cast(Of DataGridViewRow).Where(Function(r) r.Index > 0).Sum(Function(r) Val(r.Cells("amount").Value & String.Empty)), "0.00")
    End Sub

    Private Sub DGV_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles DGV.CellEndEdit
        If e.RowIndex > 0 Then Calc_Amount(DGV.Rows(e.RowIndex))
    End Sub

    Private Sub RadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged, RadioButton2.CheckedChanged
        ' Switching radio buttons raises CheckedChanged on both of them; only the newly checked
        ' one reloads, and only after the period has been set.
        If sender.Checked AndAlso myDateTo <> Date.MinValue Then
            Load_Report()
            DGV.Focus()
        End If
    End Sub

    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Escape Then
            e.Handled = True
            Me.Close()
            ' The form that opened the report is enabled again; when that form is the main form,
            ' its frame is reloaded and its first button takes focus.
            If meLoadFrom IsNot Nothing Then
                meLoadFrom.Enabled = True
                meLoadFrom.Activate()
            End If
            If meLoadFrom Is mainform Then
                loadframe()
                mainform.Buttons.Button0.Focus()
            End If
        ElseIf e.Control And e.KeyCode = Keys.P Then
            e.Handled = True
            panelPrint.Visible = True
            panelShadow.Visible = True
            panelPrint.BringToFront()
            btnPreviewReport.Focus()
        End If
    End Sub

    Private Sub DGV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV.KeyPress
        ' A report: nothing is typed into it.
        e.Handled = True
    End Sub

    Private Sub DGV_SelectionChanged(sender As Object, e As EventArgs) Handles DGV.SelectionChanged
        ' Shows the product name of the selected row, ignoring the caption row.
        If DGV.CurrentRow IsNot Nothing AndAlso DGV.CurrentRow.Index > 0 Then lblName.Text = DGV.CurrentRow.Cells("lname").Value & String.Empty
    End Sub

    Private Sub DGVA_KeyDown(sender As Object, e As KeyEventArgs) Handles DGVA.KeyDown
        If e.KeyCode = Keys.Escape Then
            e.Handled = True
            DGVA.Visible = False
            DGV.Focus()
        End If
    End Sub

    Private Sub btnPreviewReport_Click(sender As Object, e As EventArgs) Handles btnPreviewReport.Click
        ' Each print action first hides the panel, then passes its mode word ("view", "print" or
        ' "excel").
        btnCancelReort.PerformClick()
        Report_SummaryPreparePrint("view")
    End Sub

    Private Sub btnPrintReport_Click(sender As Object, e As EventArgs) Handles btnPrintReport.Click
        btnCancelReort.PerformClick()
        Report_SummaryPreparePrint("print")
    End Sub

    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
        btnCancelReort.PerformClick()
        Report_SummaryPreparePrint("excel")
    End Sub

    ''' <summary>The report exported, then the mailer with the workbook attached (as the other reports' E-Mail).</summary>
    Private Async Sub btnEmail_Click(sender As Object, e As EventArgs) Handles btnEmail.Click
        btnCancelReort.PerformClick()
        ' A count below 2 means only the caption row is present.
        If DGV.Rows.Count < 2 Then
            MsgBox("No record found")
            Exit Sub
        End If
        ' A failed export stops here, before this form is disabled.
        If Not Await TemplateGenerate() Then Exit Sub
        Me.Enabled = False
        ' Closing and then showing the shadow form places it afresh behind the mailer.
        ShadowForm2.Close()
        ShadowForm2.Show()
        ' The mailer is given this form's name and the grid to focus, so it can hand control back;
        ' the exported file goes into the first row of its attachment grid.
        WavesMailerForm.meLoadFrom = Me.Name
        WavesMailerForm.meFocusTo = DGV
        WavesMailerForm.txtTo.Text = ""
        WavesMailerForm.txtSubject.Text = "Parcha from " + Format(myDateFrom, "dd-MMM-yyyy") + " To " + Format(myDateTo, "dd-MMM-yyyy")
        WavesMailerForm.txtMessage.Text = "Dear Sir," + vbCrLf + "Please find herewith the Parcha from " + Format(myDateFrom, "dd-MMM-yyyy") + " To " + Format(myDateTo, "dd-MMM-yyyy") + vbCrLf + vbCrLf + "Thanks"
        WavesMailerForm.DGV.Rows.Add()
        WavesMailerForm.DGV.Rows(0).Cells("note").Value = ExcelFilename
        ShadowForm2.ShadoAlign(WavesMailerForm)
        WavesMailerForm.txtTo.Focus()
        WavesMailerForm.Get_email_id()
    End Sub

    Private Sub btnCancelReort_Click(sender As Object, e As EventArgs) Handles btnCancelReort.Click
        panelPrint.Visible = False
        panelShadow.Visible = False
        DGV.Focus()
    End Sub

    ''' <summary>
    ''' Blue fill marks the focused panel button; Leave turns it back to white.
    ''' </summary>
    Private Sub btnReport_Enter(sender As Object, e As EventArgs) Handles btnCancelReort.Enter, btnEmail.Enter, btnExport.Enter, btnPreviewReport.Enter, btnPrintReport.Enter
        sender.ForeColor = Color.White
        sender.BackColor = Color.Blue
    End Sub

    Private Sub btnReport_Leave(sender As Object, e As EventArgs) Handles btnCancelReort.Leave, btnEmail.Leave, btnExport.Leave, btnPreviewReport.Leave, btnPrintReport.Leave
        sender.ForeColor = Color.Blue
        sender.BackColor = Color.White
    End Sub

    Private Sub btnReport_KeyDown(sender As Object, e As KeyEventArgs) Handles btnCancelReort.KeyDown, btnEmail.KeyDown, btnExport.KeyDown, btnPreviewReport.KeyDown, btnPrintReport.KeyDown
        ' Esc on any panel button closes the panel and returns focus to the grid.
        If e.KeyCode = Keys.Escape Then btnCancelReort.PerformClick()
    End Sub
End Class
