' The report screen's Load, field keys and buttons, in the shape of the other report screens (DoctorReportForm,
' PUCReportForm); the reports themselves are the Report_* subs.
Partial Public Class RentReportsForm
    Inherits System.Windows.Forms.Form

    Private Sub RentReportsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        unloadframe()
        Left = (mainwidth - Width) / 2
        Top = (mainheight2 - Height) / 2
        lblTitle.Text = UCase(myReportType)
        ' Both dates default to today, so the default range is a single day.
        txtDateFrom.Text = Format(Today.Date, "dd-MM-yyyy")
        txtDateTo.Text = Format(Today.Date, "dd-MM-yyyy")
    End Sub

    Private Sub txtReport_Enter(sender As Object, e As EventArgs) Handles txtDateFrom.Enter, txtDateTo.Enter, txtItem.Enter, txtMr.Enter, txtOperator.Enter, btnPreviewReport.Enter, btnPrintReport.Enter, btnCancelReort.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub txtReport_Leave(sender As Object, e As EventArgs) Handles txtDateFrom.Leave, txtDateTo.Leave, txtItem.Leave, txtMr.Leave, txtOperator.Leave, btnPreviewReport.Leave, btnPrintReport.Leave, btnCancelReort.Leave
        sender.BackColor = IIf(TypeOf sender Is Button, Color.White, Color.WhiteSmoke)
        sender.ForeColor = IIf(TypeOf sender Is Button, Color.Blue, Color.Black)
    End Sub

    ''' <summary>Enter moves on, Esc leaves the screen.</summary>
    Private Sub txtReport_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDateFrom.KeyDown, txtDateTo.KeyDown, txtItem.KeyDown, txtMr.KeyDown, txtOperator.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            SelectNextControl(sender, True, True, True, True)
        ElseIf e.KeyCode = Keys.Escape Then
            btnCancelReort.PerformClick()
        End If
    End Sub

    Private Sub txtDate_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles txtDateFrom.Validating, txtDateTo.Validating
        If Not IsDate(sender.Text) Then
            MsgBox("Invalid Date")
            e.Cancel = True
        End If
    End Sub

    Private Sub btnPreviewReport_Click(sender As Object, e As EventArgs) Handles btnPreviewReport.Click
        StartReport("view")
    End Sub

    Private Sub btnPrintReport_Click(sender As Object, e As EventArgs) Handles btnPrintReport.Click
        StartReport("print")
    End Sub

    Private Sub btnCancelReort_Click(sender As Object, e As EventArgs) Handles btnCancelReort.Click
        Me.Close()
        ReportShadowForm.Close()
        loadframe()
        mainform.Enabled = True
        mainform.Activate()
    End Sub

    ''' <summary>The period from the date boxes, then the report the menu row named.</summary>
    Private Sub StartReport(pp As String)
        repDateFrom = Convert.ToDateTime(txtDateFrom.Text)
        ' To the day's end: the booking and payment reports compare the entry's date and time with it.
        repDateTo = Convert.ToDateTime(txtDateTo.Text & " 23:59")
        Select Case myReportType
            Case "Payment Report" : Report_Payment(pp)
            Case "Booking Report" : Report_Booking(pp)
            Case "Delevery Report" : Report_Delevery(pp)
            Case "Receive Report" : Report_Receive(pp)
            Case "Item Wise Delevery" : Report_ItemSummeryDelevery(pp)
            Case "Item Wise Receive" : Report_ItemSummeryReceive(pp)
        End Select
    End Sub
End Class
