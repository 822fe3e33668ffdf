' Runs the water-works bill report dialog: it sizes and centres itself on load, colours fields and
' buttons as focus moves, and lets Enter, Up and Escape move between fields or cancel. Option
' fields take their values from fixed comma-separated lists on each key press. Preview, Print and
' Excel each store a mode in the form-level print variable and pass it to Report, which disables
' the form and shows a wait window around Report_MonthWise. Cancel closes this form and its shadow
' and hands control back to the main form.
Partial Public Class WaterWorksBillGeneratorForm
    Inherits System.Windows.Forms.Form

    Private Sub WaterWorksBillGeneratorForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' unloadframe runs before the size is set, so whatever it does happens before the form is
        ' positioned.
        unloadframe()
        Me.Width = 585
        Me.Height = 560
        ' Centres the 585 by 560 form in the main area; for example, with mainwidth 1025 the left
        ' edge is (1025 - 585) / 2 = 220.
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight2 - Me.Height) / 2
        ' The series-start box stays hidden until the order field reads SERIES.
        txtSeriesFrom.Visible = False
    End Sub
    Private Sub txtFormatReport_Enter(sender As Object, e As EventArgs) Handles txtFormatReport.Enter, txtTo.Enter, _
        txtFrom.Enter, txtOrder.Enter, txtSeriesFrom.Enter, txtDC.Enter, _
        txtMultiBy.Enter, txtDevidedBy.Enter, TxtDontPrint.Enter, TxtMonthFrom.Enter, TxtMonthTo.Enter
        ' sender is typed Object, so these colour changes are resolved at run time and assume
        ' every wired control has ForeColor and BackColor.
        sender.ForeColor = Color.White
        sender.BackColor = Color.Blue
    End Sub

    Private Sub txtFormatReport_Leave(sender As Object, e As EventArgs) Handles txtFormatReport.Leave, txtTo.Leave, _
        txtFrom.Leave, txtOrder.Leave, txtSeriesFrom.Leave, txtDC.Leave, _
        txtMultiBy.Leave, txtDevidedBy.Leave, TxtDontPrint.Leave, TxtMonthFrom.Leave, TxtMonthTo.Leave
        sender.ForeColor = Color.Blue
        sender.BackColor = Color.LightCyan
    End Sub

    Private Sub txtFormatReport_KeyDown(sender As Object, e As KeyEventArgs) Handles txtFormatReport.KeyDown, txtTo.KeyDown, _
        txtFrom.KeyDown, txtDeposite.KeyDown, txtLast1.KeyDown, txtLast2.KeyDown, txtDistribution.KeyDown, txtOrder.KeyDown, txtSeriesFrom.KeyDown, txtDC.KeyDown, _
        txtMultiBy.KeyDown, txtDevidedBy.KeyDown, TxtDontPrint.KeyDown, TxtMonthFrom.KeyDown, TxtMonthTo.KeyDown

        ' Enter moves forward like Tab and Up moves back like Shift+Tab; the deposit, last and
        ' distribution boxes get this navigation but not the focus colours.
        If e.KeyCode = Keys.Enter Then
            SendKeys.Send("{Tab}")
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        ElseIf e.KeyCode = Keys.Escape Then
            ' Escape goes through the cancel handler, so it closes the form just as the Cancel
            ' button does.
            btnCancelReort_Click(btnCancelReort, New System.EventArgs)
        End If
    End Sub
    Private Sub txtOrder_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtOrder.KeyPress
        ' Passes the pressed key's character code together with the comma-separated list of values
        ' this field accepts.
        ChangeTextForAll(Me, Asc(e.KeyChar), txtOrder, "COMPUTER NO.,TYPE,SERIES")
    End Sub
    Private Sub txtOrder_TextChanged(sender As Object, e As EventArgs) Handles txtOrder.TextChanged
        ' The comparison is exact and case-sensitive, and nothing here hides the box again if the
        ' value later changes.
        If txtOrder.Text = "SERIES" Then
            txtSeriesFrom.Visible = True
        End If
    End Sub
    Private Sub txtDC_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtDC.KeyPress
        ChangeTextForAll(Me, Asc(e.KeyChar), txtDC, "NO,YES,ONLY")
    End Sub
    Private Sub txtFormatReport_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtFormatReport.KeyPress
        ChangeTextForAll(Me, Asc(e.KeyChar), txtFormatReport, "LASER,DOT MATRIX")
    End Sub
    Private Sub TxtDontPrint_KeyPress(sender As Object, e As KeyPressEventArgs) Handles TxtDontPrint.KeyPress
        ChangeTextForAll(Me, Asc(e.KeyChar), TxtDontPrint, "OUT=0")
    End Sub
    Private Sub btnPreviewReport_Enter(sender As Object, e As EventArgs) Handles btnPreviewReport.Enter, btnCancelReort.Enter, btnPrintReport.Enter, btnExcel.Enter
        sender.ForeColor = Color.White
        sender.BackColor = Color.Blue
    End Sub
    Private Sub btnPreviewReport_Leave(sender As Object, e As EventArgs) Handles btnPreviewReport.Leave, btnCancelReort.Leave, btnPrintReport.Leave, btnExcel.Leave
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

    Private Sub btnCancelReort_Click(sender As Object, e As EventArgs) Handles btnCancelReort.Click
        Me.Close()
        ReportShadowForm.Close()
        mainform.Enabled = True
        loadframe()
        mainform.Activate()
        mainform.Buttons.Button0.Focus()
    End Sub
    Sub Report(pp As String)
        ' The form is disabled and the wait windows are refreshed first so they are drawn before
        ' the long report call blocks the UI thread.
        Me.Enabled = False
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Generating Report"
        pleasewaitform.Refresh()
        WaitShadow.Refresh()
        Me.Refresh()
        Report_MonthWise(pp)
        ' After printing, the form is re-enabled with focus on the format field. Preview only
        ' closes the wait windows, and Excel matches neither branch, so its wait windows and
        ' disabled form are left as they are here.
        If pp = "print" Then
            pleasewaitform.Close()
            WaitShadow.Close()
            Me.Enabled = True
            txtFormatReport.Focus()
        ElseIf pp = "view" Then
            pleasewaitform.Close()
            WaitShadow.Close()
        End If
    End Sub

End Class
