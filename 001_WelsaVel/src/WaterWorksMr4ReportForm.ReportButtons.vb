''' <summary>
''' The MR-4 report's keys and buttons, as its neighbour the bill generator has them: the format box takes
''' LASER or DOT MATRIX by key, the multiply/divide boxes digits only; View, Print and Excel run
''' Report_MonthWise with their mode; E-Mail exports the sheet and opens the mailer; Cancel closes the report.
''' </summary>
Partial Public Class WaterWorksMr4ReportForm

    Private Sub txtFormatReport_Leave(sender As Object, e As EventArgs) Handles txtFormatReport.Leave, txtDevidedBy.Leave, txtMultiBy.Leave
        sender.ForeColor = Color.Blue
        sender.BackColor = Color.LightCyan
    End Sub

    Private Sub txtFormatReport_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFormatReport.KeyPress
        ChangeTextForAll(Me, Asc(e.KeyChar), txtFormatReport, "LASER,DOT MATRIX")
    End Sub

    Private Sub txtMultiBy_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtMultiBy.KeyPress, txtDevidedBy.KeyPress
        If Not (Char.IsDigit(e.KeyChar) Or e.KeyChar = ChrW(8)) Then e.Handled = True
    End Sub

    Private Sub btnPreviewReport_Enter(sender As Object, e As EventArgs) Handles btnPreviewReport.Enter, btnCancelReort.Enter, btnPrintReport.Enter, btnExcel.Enter, btnEmail.Enter
        sender.ForeColor = Color.White
        sender.BackColor = Color.Blue
    End Sub

    Private Sub btnPreviewReport_Leave(sender As Object, e As EventArgs) Handles btnPreviewReport.Leave, btnCancelReort.Leave, btnPrintReport.Leave, btnExcel.Leave, btnEmail.Leave
        sender.ForeColor = Color.Blue
        sender.BackColor = Color.White
    End Sub

    Private Sub btnPreviewReport_Click(sender As Object, e As EventArgs) Handles btnPreviewReport.Click
        print = "view"
        Report(print)
    End Sub

    Private Sub btnPrintReport_Click(sender As Object, e As EventArgs) Handles btnPrintReport.Click
        print = "print"
        Report(print)
    End Sub

    Private Sub btnExcel_Click(sender As Object, e As EventArgs) Handles btnExcel.Click
        print = "excel"
        Report(print)
    End Sub

    Private Sub btnEmail_Click(sender As Object, e As EventArgs) Handles btnEmail.Click
        print = "email"
        Report(print)
        Email_send()
    End Sub

    Private Sub btnCancelReort_Click(sender As Object, e As EventArgs) Handles btnCancelReort.Click
        Me.Close()
        ReportShadowForm.Close()
        mainform.Enabled = True
        loadframe()
        mainform.Activate()
        mainform.Buttons.Button0.Focus()
    End Sub

    ''' <summary>Report_MonthWise behind the wait notice; the form is given back but for the preview, whose close gives it back.</summary>
    Sub Report(pp As String)
        Me.Enabled = False
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Generating Report"
        pleasewaitform.Refresh()
        Report_MonthWise(pp)
        pleasewaitform.Close()
        WaitShadow.Close()
        If pp <> "view" Then
            Me.Enabled = True
            txtFormatReport.Focus()
        End If
    End Sub
End Class
