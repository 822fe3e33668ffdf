' Routes the list form's preview, print and cancel buttons. Both report buttons pass a mode string
' to RunList, which picks a report routine from meLoadAs and the report type text, and that
' routine builds the list and then shows or prints it. All three buttons share one Enter and one
' Leave handler, which swap blue and white so the focused button stands out.
Partial Public Class DailyListReportForm

    ''' <summary>
    ''' Preview and print run the list chosen by meLoadAs (ledger, salman, area, rout) and
    ''' txtReportType with "view" or "print". A list type with no report routine does nothing.
    ''' </summary>
    Private Sub btnPreviewReport_Click(sender As Object, e As EventArgs) Handles btnPreviewReport.Click
        RunList("view")
    End Sub

    Private Sub btnPrintReport_Click(sender As Object, e As EventArgs) Handles btnPrintReport.Click
        RunList("print")
    End Sub

    Private Sub RunList(ByVal pp As String)
        ' The text is trimmed so that spaces around the chosen type still match the exact names
        ' below.
        Dim listType As String = Trim(txtReportType.Text)
        If meLoadAs = "ledger" Then
            If listType = "PHONE BOOK" Then
                Report_LEDGER_PHONEBOOK(pp)
            ElseIf listType = "ADDRESS BOOK" Then
                Report_LEDGER_ADDRESSBOOK(pp)
            ElseIf listType = "CREDIT LIMIT" Then
                Report_LEDGER_CREDITLIMIT(pp)
            End If
        ElseIf meLoadAs = "salman" Then
            If listType = "PHONE BOOK" Then
                Report_SALMAN_PHONEBOOK(pp)
            ElseIf listType = "ADDRESS BOOK" Then
                Report_SALMAN_ADDRESSBOOK(pp)
            End If
        ElseIf meLoadAs = "area" Then
            If listType = "SIMPLE LIST" Then
                Report_AREA_SIMPLELIST(pp)
            ElseIf listType = "PHONE BOOK" Then
                Report_AREA_PHONEBOOK(pp)
            ElseIf listType = "ADDRESS BOOK" Then
                Report_AREA_ADDRESSBOOK(pp)
            End If
        ElseIf meLoadAs = "rout" Then
            If listType = "SIMPLE LIST" Then
                Report_ROUT_SIMPLELIST(pp)
            ElseIf listType = "PHONE BOOK" Then
                Report_ROUT_PHONEBOOK(pp)
            ElseIf listType = "ADDRESS BOOK" Then
                Report_ROUT_ADDRESSBOOK(pp)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Cancel closes the list control and gives control back to the main form, as Escape does.
    ''' </summary>
    Private Sub btnCancelReort_Click(sender As Object, e As EventArgs) Handles btnCancelReort.Click
        Me.Close()
        ReportShadowForm.Close()
        loadframe()
        ' mainform is re-enabled before Activate, since a disabled form cannot take input.
        mainform.Enabled = True
        mainform.Activate()
    End Sub

    Private Sub btnPreviewReport_Enter(sender As Object, e As EventArgs) Handles btnPreviewReport.Enter, btnPrintReport.Enter, btnCancelReort.Enter
        ' sender is typed Object, so these property sets are late-bound and serve all three
        ' buttons.
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub btnPreviewReport_Leave(sender As Object, e As EventArgs) Handles btnPreviewReport.Leave, btnPrintReport.Leave, btnCancelReort.Leave
        ' Leave reverses Enter's colours, so only the focused button is shown in blue.
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub
End Class
