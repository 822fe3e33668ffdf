' Drives the report form's period-selection panel and its output buttons. The Monthly button
' copies the selected grid row and the typed date range into singleledgerform, and that form is
' shown only if it returns rows. The Paper, PDF and Excel handlers branch on myDGV_At to pick the
' matching ReportExport routine. panelSelectPeriod, panelShadow, panelMain and DGV are disabled or
' hidden while a panel or export is active, and each exit path restores them and returns focus to
' DGV.
Imports System.Web.UI.WebControls
Imports System.IO
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports OfficeOpenXml
Imports System.Drawing.Printing
Imports OfficeOpenXml.Table

Partial Public Class GPreportForm
    Inherits System.Windows.Forms.Form

    Private Sub btnMonthly_Click(sender As Object, e As EventArgs) Handles btnMonthly.Click
        Try
            ' All properties are set before loadVoucherOf_Single_Monthly runs, and the row count
            ' is read only after it. A missing current row or an unparsable date text raises an
            ' exception, which the Catch below shows.
            singleledgerform.meLoadAs = "SalePurTaxRegister"
            singleledgerform.meCallTo = Me
            singleledgerform.meFocusTo = DGV
            singleledgerform.meDate_Month = "monthly"
            singleledgerform.myFromDate = Convert.ToDateTime(txtDateFromLed.Text)
            singleledgerform.myToDate = Convert.ToDateTime(txtDateToLed.Text)
            singleledgerform.MyPartyCode = Trim(DGV.Item("ordno", DGV.CurrentRow.Index).Value)
            singleledgerform.MyPartyUnder = Trim(DGV.Item("grpname", DGV.CurrentRow.Index).Value)
            singleledgerform.loadVoucherOf_Single_Monthly()
            panelSelectPeriod.Visible = False
            panelShadow.Visible = False
            If singleledgerform.DGV.Rows.Count > 0 Then
                ' Stays disabled while the ledger form is open; singleledgerform holds this form
                ' as meCallTo.
                Me.Enabled = False
                singleledgerform.Show()
                singleledgerform.DGV.Focus()
            Else
                panelSelectPeriod.Visible = False
                MsgBox("No record found")
                DGV.Enabled = True
                panelMain.Enabled = True
                DGV.Focus()
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub btnCancel_Click(eventSender As Object, eventArgs As EventArgs) Handles btnCancel.Click
        panelSelectPeriod.Visible = False
        panelShadow.Visible = False
        panelMain.Enabled = True
        DGV.Enabled = True
        DGV.Focus()
    End Sub

    ''' <summary>
    ''' Late-bound on sender, so this handler serves both date boxes. When the grid is disabled (the
    ''' period panel is open), Home moves the caret to the start of the text.
    ''' </summary>
    Private Sub txtDateLed_Enter(sender As Object, e As EventArgs) Handles txtDateFromLed.Enter, txtDateToLed.Enter
        sender.BackColor = colorMybaseSelectedBack
        sender.ForeColor = colorMybaseSelectedFore
        If DGV.Enabled = False Then SendKeys.Send("{Home}")
    End Sub

    Private Sub txtDateFromLed_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDateFromLed.KeyDown
        If e.KeyCode = Keys.Escape Then
            panelSelectPeriod.Visible = False
            panelShadow.Visible = False
            panelMain.Enabled = True
            DGV.Enabled = True
            DGV.Focus()
        End If
        ' Enter steps from the from-date box to the to-date box, and from there to btnLedger.
        If e.KeyCode = Keys.Enter Then
            txtDateToLed.Focus()
        End If
    End Sub

    Private Sub txtDateLed_Leave(sender As Object, e As EventArgs) Handles txtDateFromLed.Leave, txtDateToLed.Leave
        sender.BackColor = colorMybaseBack
        sender.ForeColor = colorMybaseTextFore
    End Sub

    Private Sub txtDateLed_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDateToLed.KeyDown
        If e.KeyCode = Keys.Escape Then
            panelSelectPeriod.Visible = False
            panelShadow.Visible = False
            panelMain.Enabled = True
            DGV.Enabled = True
            DGV.Focus()
        End If
        If e.KeyCode = Keys.Enter Then
            btnLedger.Focus()
        End If
    End Sub

    Private Sub btnAccept_Enter(sender As Object, e As EventArgs) Handles btnView.Enter, btnPrint.Enter, btnCancel.Enter, btnMonthly.Enter, btnLedger.Enter, btnCan.Enter
        sender.BackColor = Color.DarkGreen
        sender.ForeColor = Color.Yellow
    End Sub

    Private Sub btnAccept_Leave(sender As Object, e As EventArgs) Handles btnView.Leave, btnPrint.Leave, btnCancel.Leave, btnMonthly.Leave, btnLedger.Leave, btnCan.Leave
        sender.BackColor = Color.WhiteSmoke
        sender.ForeColor = Color.Black
    End Sub

    Private Sub fill_Month()
        ' DateDiff counts month boundaries, so a year from April 2023 to March 2024 gives diff =
        ' 11, startFrom = 4, and the loop runs i = 4..15.
        Dim diff As Integer = DateDiff(DateInterval.Month, financialyearfrom, financialyearto)
        Dim startFrom As Integer = Month(financialyearfrom)

        cmbMonthFrom.Items.Clear()
        cmbMonthTo.Items.Clear()
        For i = startFrom To diff + startFrom
            ' Wraps past December: i = 13 becomes MonthName(1), so the example fills April through
            ' March, twelve entries in each combo.
            If i > 12 Then
                cmbMonthFrom.Items.Add(MonthName(i - 12, False))
                cmbMonthTo.Items.Add(MonthName(i - 12, False))
            Else
                cmbMonthFrom.Items.Add(MonthName(i, False))
                cmbMonthTo.Items.Add(MonthName(i, False))
            End If
        Next
    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPaper.Click
        ' Monthly output first opens the print panel with month combos dropped down. The other
        ' views export to PDF at once.
        If myDGV_At = "monthly" Then
            panelMain.Enabled = False
            panelPrint.Visible = True
            panelShadow.Visible = True
            fill_Month()
            cmbMonthFrom.SelectedIndex = 0
            cmbMonthFrom.Focus()
            cmbMonthFrom.DroppedDown = True
        ElseIf myDGV_At = "group" Then
            ReportExport_Group("pdf")
        ElseIf myDGV_At = "daily" Then
            ReportExport_Daily("pdf")
        ElseIf myDGV_At = "ledger" Then
            ReportExport_Ledger("pdf")
        End If

        ' Runs on every branch, including the monthly one, so the form is re-enabled and DGV is
        ' focused even while panelPrint stays visible.
        pleasewaitform.Close()
        WaitShadow.Close()
        Me.Focus()
        Me.Enabled = True
        DGV.Focus()
    End Sub

    Private Sub btnPdf_Click(sender As Object, e As EventArgs)
        Me.Focus()
        WaitShadow.Close()
        ' Close then Show resets the shadow. Refresh forces a repaint, because the export that
        ' follows runs on the UI thread and would otherwise block painting.
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        ' ProperCase turns a meLoadAs of "SALE" into "Exporting Sale Register".
        pleasewaitform.lblMsg1.Text = "Exporting " & StrConv(meLoadAs, VbStrConv.ProperCase) & " Register"
        pleasewaitform.lblMsg2.Text = "to PDF file"
        pleasewaitform.Refresh()
        ' Disabled during export to block input; the calls below re-enable it and return focus to
        ' the grid.
        Me.Enabled = False

        If myDGV_At = "monthly" Then
            ReportExport_Monthly("pdf")
        ElseIf myDGV_At = "group" Then
            ReportExport_Group("pdf")
        ElseIf myDGV_At = "daily" Then
            ReportExport_Daily("pdf")
        ElseIf myDGV_At = "ledger" Then
            ReportExport_Ledger("pdf")
        End If

        pleasewaitform.Close()
        WaitShadow.Close()
        Me.Focus()
        Me.Enabled = True
        DGV.Focus()
    End Sub

    Private Sub btnExcel_Click(sender As Object, e As EventArgs) Handles btnExcel.Click
        Me.Focus()
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        ' Same wait-message setup as the PDF path; only the second label and the format passed to
        ' ReportExport differ.
        pleasewaitform.lblMsg1.Text = "Exporting " & StrConv(meLoadAs, VbStrConv.ProperCase) & " Register"
        pleasewaitform.lblMsg2.Text = "to Excel file"
        pleasewaitform.Refresh()
        Me.Enabled = False

        ' An unmatched myDGV_At value exports nothing, but the wait forms are still closed and the
        ' form re-enabled.
        If myDGV_At = "monthly" Then
            ReportExport_Monthly("excel")
        ElseIf myDGV_At = "group" Then
            ReportExport_Group("excel")
        ElseIf myDGV_At = "daily" Then
            ReportExport_Daily("excel")
        ElseIf myDGV_At = "ledger" Then
            ReportExport_Ledger("excel")
        End If

        pleasewaitform.Close()
        WaitShadow.Close()
        Me.Focus()
        Me.Enabled = True
        DGV.Focus()
    End Sub
End Class
