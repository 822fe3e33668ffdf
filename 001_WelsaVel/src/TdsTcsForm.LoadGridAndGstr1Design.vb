' Shows a summary grid of GST return sections and hands the chosen section to
' SalePurchaseRegisterForm for detail. The Load handler fills the header labels from shared
' globals. GstR1_Design builds a fixed one-row title grid (HeadDGV) above the data grid (DGV) with
' matching column widths, then places divider panels on the column boundaries. On DGV, Enter maps
' the current row's "sno" to a section key that OpenGsr1Details uses to configure, show, fill and
' focus the register form. Double-click and Ctrl-key presses are routed into the same handlers,
' and Back re-enables VatAndSTListForm.
Partial Public Class TdsTcsForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Places the form at the top-left corner and sizes it from the shared mainwidth and
    ''' mainheight2 values. The year label joins the years of the two financial-year dates, so dates
    ''' in 2023 and 2024 show "2023 - 2024". The title changes only when myFormName is "tdsSummary";
    ''' any other value keeps the designer title.
    ''' </summary>
    Private Sub TdsTcsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Left = 0
        Me.Top = 0
        Me.Width = mainwidth
        Me.Height = mainheight2 - 1
        LblGstin.Text = CompGSTno
        LblPeriod.Text = "-"
        LblYear.Text = Year(financialyearfrom) & " - " & Year(financialyearto)
        LblCompname.Text = compname
        If myFormName = "tdsSummary" Then
            LblTitle.Text = "TDS SUMMARY"
        End If
    End Sub

    ''' <summary>
    ''' Closes this form first, then re-enables VatAndSTListForm and puts focus back on its DGV, so
    ''' keyboard navigation carries on there.
    ''' </summary>
    Private Sub LblBack_Click(sender As Object, e As EventArgs) Handles LblBack.Click
        Me.Close()
        VatAndSTListForm.Enabled = True
        VatAndSTListForm.DGV.Focus()
    End Sub
    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        ' Escape reuses the Back handler. The checks below all require Enter, so nothing else runs
        ' for Escape.
        If e.KeyCode = Keys.Escape Then
            LblBack_Click(LblBack, New System.EventArgs())
        End If

        ' The row's "sno" cell is compared as text, and each number picks one section key. Setting
        ' e.Handled stops the grid's own Enter behaviour from moving the selection to the next
        ' row. A row whose "sno" matches no branch is left to the grid's default handling.
        If myFormName = "tdsSummary" Then
            If e.KeyCode = Keys.Enter AndAlso DGV.Rows(DGV.CurrentRow.Index).Cells("sno").Value = "1" Then
                OpenGsr1Details("gstr1")
                e.Handled = True
            ElseIf e.KeyCode = Keys.Enter AndAlso DGV.Rows(DGV.CurrentRow.Index).Cells("sno").Value = "2" Then
                OpenGsr1Details("gstr1B2CL")
                e.Handled = True
            ElseIf e.KeyCode = Keys.Enter AndAlso DGV.Rows(DGV.CurrentRow.Index).Cells("sno").Value = "3" Then
                OpenGsr1Details("gstr1B2CS")
                e.Handled = True
            ElseIf e.KeyCode = Keys.Enter AndAlso DGV.Rows(DGV.CurrentRow.Index).Cells("sno").Value = "4" Then
                OpenGsr1Details("gstr1cdnr")
                e.Handled = True
            ElseIf e.KeyCode = Keys.Enter AndAlso DGV.Rows(DGV.CurrentRow.Index).Cells("sno").Value = "5" Then
                OpenGsr1Details("gstr1cdnur")
                e.Handled = True
            ElseIf e.KeyCode = Keys.Enter AndAlso DGV.Rows(DGV.CurrentRow.Index).Cells("sno").Value = "6" Then
                OpenGsr1Details("gstr1exmp")
                e.Handled = True
            ElseIf e.KeyCode = Keys.Enter AndAlso DGV.Rows(DGV.CurrentRow.Index).Cells("sno").Value = "7" Then
                OpenGsr1Details("gstr1HSN")
                e.Handled = True
            ElseIf e.KeyCode = Keys.Enter AndAlso DGV.Rows(DGV.CurrentRow.Index).Cells("sno").Value = "8" Then
                OpenGsr1Details("gstr1DOC")
                e.Handled = True
            End If
        ElseIf myFormName = "gstr2" Then
            If e.KeyCode = Keys.Enter AndAlso DGV.Rows(DGV.CurrentRow.Index).Cells("sno").Value = "1" Then
                OpenGsr1Details("gstr2B2B")
                e.Handled = True
            ElseIf e.KeyCode = Keys.Enter AndAlso DGV.Rows(DGV.CurrentRow.Index).Cells("sno").Value = "3" Then
                OpenGsr1Details("gstr2B2CS")
                e.Handled = True
            ElseIf e.KeyCode = Keys.Enter AndAlso DGV.Rows(DGV.CurrentRow.Index).Cells("sno").Value = "2" Then
                OpenGsr1Details("gstr2cdnr")
                e.Handled = True
            ElseIf e.KeyCode = Keys.Enter AndAlso DGV.Rows(DGV.CurrentRow.Index).Cells("sno").Value = "3" Then
                OpenGsr1Details("gstr2cdnur")
                e.Handled = True
            ElseIf e.KeyCode = Keys.Enter AndAlso DGV.Rows(DGV.CurrentRow.Index).Cells("sno").Value = "4" Then
                OpenGsr1Details("gstr2exmp")
                e.Handled = True
            ElseIf e.KeyCode = Keys.Enter AndAlso DGV.Rows(DGV.CurrentRow.Index).Cells("sno").Value = "9" Then
                OpenGsr1Details("gstr2HSN")
                e.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Ctrl plus a letter arrives as that letter's position in the alphabet. Ctrl+E (5) exports to
    ''' Excel, Ctrl+P (16) prints, Ctrl+T (20) opens the template and Ctrl+V (22) opens the view,
    ''' each through its label's click handler.
    ''' </summary>
    Private Sub DGV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV.KeyPress
        If Asc(e.KeyChar) = 5 Then
            LblExcel_Click(LblExcel, New System.EventArgs())
        ElseIf Asc(e.KeyChar) = 16 Then
            LblPrint_Click(LblPrint, New System.EventArgs())
        ElseIf Asc(e.KeyChar) = 20 Then
            LblTemplate_Click(LblTemplate, New System.EventArgs())
        ElseIf Asc(e.KeyChar) = 22 Then
            LblView_Click(LblView, New System.EventArgs())
        End If
    End Sub
    ''' <summary>
    ''' Sends an Enter keystroke so that a double-click goes through DGV_KeyDown and opens the same
    ''' section as pressing Enter on the current row.
    ''' </summary>
    Private Sub DGV_DoubleClick(sender As Object, e As EventArgs) Handles DGV.DoubleClick
        SendKeys.Send("{Enter}")
    End Sub
    ''' <summary>
    ''' Scrolls by the system's wheel-lines setting and then moves the current cell to the new top
    ''' row. For example, with row 10 at the top and 3 lines per notch, a notch down gives 13. Only
    ''' deltas of exactly -120 and 120 are acted on; other deltas leave the top row unchanged.
    ''' </summary>
    Private Sub DGV_MouseWheel(sender As Object, e As MouseEventArgs) Handles DGV.MouseWheel
        If DGV.Rows.Count = 0 Then Exit Sub
        Dim firstDisplayedRowIndex As Integer = DGV.FirstDisplayedScrollingRowIndex
        Dim scrollLines As Integer = SystemInformation.MouseWheelScrollLines

        Try
            Select Case e.Delta
                Case Is = -120
                    DGV.FirstDisplayedScrollingRowIndex = firstDisplayedRowIndex + scrollLines
                Case 120
                    DGV.FirstDisplayedScrollingRowIndex = Math.Max(0, firstDisplayedRowIndex - scrollLines)
            End Select
        Catch ex As Exception
        End Try
        ' Moves the current cell to the "sno" cell of whatever row is now on top, so the keyboard
        ' selection follows the visible rows.
        DGV.CurrentCell = DGV.Rows(DGV.FirstDisplayedScrollingRowIndex).Cells("sno")
        DGV.Focus()
    End Sub

    ''' <summary>
    ''' Disables this form while the register form is in use. The register form gets its mode,
    ''' section key and caller name before Show. An unmatched key shows the form without calling any
    ''' fill routine.
    ''' </summary>
    Sub OpenGsr1Details(ByVal typ As String)
        Me.Enabled = False
        SalePurchaseRegisterForm.meLoadAs = "gst"
        SalePurchaseRegisterForm.myFormName = typ
        SalePurchaseRegisterForm.meLoadFrom = Me.Name
        SalePurchaseRegisterForm.Show()
        ' The dates are set after Show but before the fill call, so the fill routine sees this
        ' form's period.
        SalePurchaseRegisterForm.myDateFrom = myDateFrom
        SalePurchaseRegisterForm.myDateTo = myDateTo
        If typ = "gstr1" Then
            SalePurchaseRegisterForm.fill_Ledger_NewFormat_GSTR1_b2b()
        ElseIf typ = "gstr1B2CL" Then
            SalePurchaseRegisterForm.fill_Ledger_NewFormat_GSTR1_B2CL()
        ElseIf typ = "gstr1B2CS" Then
            SalePurchaseRegisterForm.fill_Ledger_NewFormat_GSTR1_B2CS()
        ElseIf typ = "gstr1cdnr" Then
            SalePurchaseRegisterForm.Fill_Ledger_NewFormat_GSTR1_cdnr()
        ElseIf typ = "gstr1cdnur" Then
            SalePurchaseRegisterForm.Fill_Ledger_NewFormat_GSTR1_cdnur()
        ElseIf typ = "gstr1exmp" Then
            SalePurchaseRegisterForm.fill_Ledger_NewFormat_GSTR1_Exempted()
        ElseIf typ = "gstr1HSN" Then
            SalePurchaseRegisterForm.fill_Ledger_NewFormat_GSTR1_HSN()
        ElseIf typ = "gstr1DOC" Then
            SalePurchaseRegisterForm.fill_Ledger_NewFormat_GSTR1_DOC()
        ElseIf typ = "gstr2B2B" Then
            SalePurchaseRegisterForm.fill_Ledger_NewFormat_GSTR2_b2b()
        ElseIf typ = "gstr2B2CS" Then
            SalePurchaseRegisterForm.fill_Ledger_NewFormat_GSTR2_B2CS()
        ElseIf typ = "gstr2cdnr" Then
            SalePurchaseRegisterForm.Fill_Ledger_NewFormat_GSTR2_cdnr()
        ElseIf typ = "gstr2cdnur" Then
            SalePurchaseRegisterForm.Fill_Ledger_NewFormat_GSTR2_cdnur()
        ElseIf typ = "gstr2exmp" Then
            SalePurchaseRegisterForm.fill_Ledger_NewFormat_GSTR2_Exempted()
        ElseIf typ = "gstr2HSN" Then
            SalePurchaseRegisterForm.fill_Ledger_NewFormat_GSTR2_HSN()
        End If
        ' Repaints after the fill, then enables the register form and gives focus to its DGVN so
        ' it receives keystrokes straight away.
        SalePurchaseRegisterForm.Refresh()
        SalePurchaseRegisterForm.Enabled = True
        SalePurchaseRegisterForm.DGVN.Focus()
    End Sub

    ''' <summary>
    ''' Both grids use the same first eight column names and widths: sno 50, nos 90, taxable 180 and
    ''' four tax columns at 140 each, with descp taking the remaining width. This keeps each title
    ''' cell directly above its data column. HeadDGV holds a single 80-pixel row of titles, and the
    ''' vbCrLf breaks wrap each tax title onto two lines.
    ''' </summary>
    Sub GstR1_Design()

        HeadDGV.Columns.Clear()
        HeadDGV.Columns.Add("sno", "1")
        HeadDGV.Columns.Add("descp", "2")
        HeadDGV.Columns.Add("nos", "3")
        HeadDGV.Columns.Add("taxable", "4")
        HeadDGV.Columns.Add("igst", "5")
        HeadDGV.Columns.Add("cgst", "6")
        HeadDGV.Columns.Add("sgst", "7")
        HeadDGV.Columns.Add("cess", "8")

        HeadDGV.Columns("sno").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        HeadDGV.Columns("sno").Width = 50
        HeadDGV.Columns("descp").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        HeadDGV.Columns("descp").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        HeadDGV.Columns("nos").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        HeadDGV.Columns("nos").Width = 90
        HeadDGV.Columns("taxable").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        HeadDGV.Columns("taxable").Width = 180
        HeadDGV.Columns("igst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        HeadDGV.Columns("igst").Width = 140
        HeadDGV.Columns("cgst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        HeadDGV.Columns("cgst").Width = 140
        HeadDGV.Columns("sgst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        HeadDGV.Columns("sgst").Width = 140
        HeadDGV.Columns("cess").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        HeadDGV.Columns("cess").Width = 140

        ' Starting one pixel left of the form and being two pixels wider pushes the grid's outer
        ' edges just off the form.
        HeadDGV.Left = -1
        HeadDGV.Width = Me.Width + 2
        HeadDGV.Height = 80
        HeadDGV.CellBorderStyle = DataGridViewCellBorderStyle.None
        HeadDGV.RowTemplate.Height = 80
        HeadDGV.Rows.Add()
        With HeadDGV.Rows(HeadDGV.Rows.Count - 1)
            .Cells("sno").Value = "S.No."
            .Cells("descp").Value = "Section Name"
            .Cells("nos").Value = "Number of Invoices"
            .Cells("taxable").Value = "Taxable Value"
            .Cells("igst").Value = "Integrated Tax" & vbCrLf & "(I-GST)"
            .Cells("cgst").Value = "Central Tax" & vbCrLf & "(C-GST)"
            .Cells("sgst").Value = "State/UT Tax" & vbCrLf & "(S-GST)"
            .Cells("cess").Value = "Cess"
            .DefaultCellStyle.Font = New Font("Calibri", 15, FontStyle.Regular)
            .DefaultCellStyle.ForeColor = Color.Black
            .DefaultCellStyle.WrapMode = DataGridViewTriState.[True]
        End With


        DGV.Columns.Clear()
        DGV.Columns.Add("sno", "1")
        DGV.Columns.Add("descp", "2")
        DGV.Columns.Add("nos", "3")
        DGV.Columns.Add("taxable", "4")
        DGV.Columns.Add("igst", "5")
        DGV.Columns.Add("cgst", "6")
        DGV.Columns.Add("sgst", "7")
        DGV.Columns.Add("cess", "8")
        ' An extra hidden "typ" column lets each data row carry a value that is not displayed. It
        ' has no counterpart in HeadDGV, so it does not upset the column alignment.
        DGV.Columns.Add("typ", "8")

        DGV.Columns("sno").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGV.Columns("sno").Width = 50
        DGV.Columns("descp").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        DGV.Columns("descp").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        DGV.Columns("nos").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGV.Columns("nos").Width = 90
        DGV.Columns("taxable").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("taxable").Width = 180
        DGV.Columns("igst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("igst").Width = 140
        DGV.Columns("cgst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("cgst").Width = 140
        DGV.Columns("sgst").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("sgst").Width = 140
        DGV.Columns("cess").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("cess").Width = 140
        DGV.Columns("typ").Visible = False

        DGV.Left = 0
        DGV.Top = HeadDGV.Top + HeadDGV.Height
        DGV.Width = Me.Width
        ' Sizes the grid to a whole number of 35-pixel rows. For example, with a form height of
        ' 700 and DGV.Top at 80, (700 - 80 - 10) / 35 = 17.4, which CInt turns into 17 rows and a
        ' height of 595.
        Dim visiRow As Integer = CInt((Me.Height - DGV.Top - 10) / 35)
        DGV.Height = visiRow * 35


        DGV.DefaultCellStyle.Font = New Font("Arial", 12, FontStyle.Regular)
        DGV.DefaultCellStyle.ForeColor = Color.Black
        DGV.DefaultCellStyle.WrapMode = DataGridViewTriState.[True]
        FormatDataGridView(DGV, StyleGrid.Regular, Color.White, "Calibri", Color.Black, ColorTranslator.FromOle(RGB(254, 197, 48)), Color.Black, 4)
        ' Makes alternate rows white minus 20 on each channel, giving RGB(235, 235, 235).
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(Color.White.R - 20, Color.White.G - 20, Color.White.B - 20))
        ' The row template is set after the styling, so only rows added later get the 35-pixel
        ' height that the visiRow calculation assumes.
        DGV.RowTemplate.Height = 35


        ' Each divider panel starts at the title row's top and, through the heights below, reaches
        ' the bottom of the form, so it runs down through both grids.
        PanelTaxable.Top = HeadDGV.Top
        PanelSgst.Top = HeadDGV.Top
        PanelCgst.Top = HeadDGV.Top
        PanelIgst.Top = HeadDGV.Top
        PanelCess.Top = HeadDGV.Top
        PanelNumber.Top = HeadDGV.Top
        PanelSerial.Top = HeadDGV.Top

        PanelTaxable.Height = Me.Height - PanelTaxable.Top
        PanelSgst.Height = Me.Height - PanelTaxable.Top
        PanelCgst.Height = Me.Height - PanelTaxable.Top
        PanelIgst.Height = Me.Height - PanelTaxable.Top
        PanelCess.Height = Me.Height - PanelTaxable.Top
        PanelNumber.Height = Me.Height - PanelTaxable.Top
        PanelSerial.Height = Me.Height - PanelTaxable.Top

        ' The offsets are the summed column widths measured from the right edge: cess 140, igst
        ' 280, cgst 420, sgst 560, taxable 560 + 180 = 740 and nos 740 + 90 = 830. They are
        ' anchored on the right because descp fills whatever width is left. The serial divider
        ' sits at 49, the right edge of the 50-pixel sno column.
        PanelTaxable.Left = Me.Width - 740 - 1
        PanelSgst.Left = Me.Width - 560 - 1
        PanelCgst.Left = Me.Width - 420 - 1
        PanelIgst.Left = Me.Width - 280 - 1
        PanelCess.Left = Me.Width - 140 - 1
        PanelNumber.Left = Me.Width - 830 - 1
        PanelSerial.Left = 49
    End Sub
End Class
