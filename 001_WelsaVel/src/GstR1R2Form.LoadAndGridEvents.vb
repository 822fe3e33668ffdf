' Shows a grid of GST return sections for either GSTR-1 or GSTR-2, depending on myFormName, and
' opens SalePurchaseRegisterForm with the detail for the selected row. Load sizes the form and
' fills the header labels from global company and year values. Every way of choosing a row ends up
' in DGV_KeyDown: Enter, a double-click (which sends Enter), and the mouse wheel (which moves the
' current cell). DGV_KeyDown maps the row's "sno" cell to a section key and passes it to
' OpenGsr1Details. That method disables this form while the register form takes over, and Escape
' or the back label closes this form and returns focus to VatAndSTListForm.
Partial Public Class GstR1R2Form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Places the form at the top-left corner and sizes it from the global mainwidth and
    ''' mainheight2. The period label starts as "-". The year label shows only the year parts of the
    ''' financial-year bounds, for example "2023 - 2024".
    ''' </summary>
    Private Sub GstR1R2Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.Left = 0
        Me.Top = 0
        Me.Width = mainwidth
        Me.Height = mainheight2 - 1
        LblGstin.Text = CompGSTno
        LblPeriod.Text = "-"
        LblYear.Text = Year(financialyearfrom) & " - " & Year(financialyearto)
        LblCompname.Text = compname
        ' In GSTR-2 mode the template label becomes a Compare action, and Ctrl+T still fires it
        ' through LblTemplate_Click.
        If myFormName = "gstr2" Then
            LblTemplate.Image = My.Resources.compare_50px
            LblTemplate.Text = "Compare" & vbCrLf & "( Ctrl+T )"
        End If

    End Sub

    ''' <summary>
    ''' Closes this form, then enables VatAndSTListForm and focuses its grid so keyboard work
    ''' carries on there.
    ''' </summary>
    Private Sub LblBack_Click(sender As Object, e As EventArgs) Handles LblBack.Click
        Me.Close()
        VatAndSTListForm.Enabled = True
        VatAndSTListForm.DGV.Focus()
    End Sub

    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        ' The shared grid key handling runs before this form's own keys.
        JetLoadModule.JetLoad_KeyDown(e.KeyCode, Me.DGV, Me)
        If e.KeyCode = Keys.Escape Then LblBack_Click(LblBack, New EventArgs)
        If myFormName = "gstr1" Then
            ' In GSTR-1 mode, Enter picks a section by the current row's "sno" text from "1" to
            ' "9"; any other value does nothing. Each test reads DGV.CurrentRow, so the grid needs
            ' a current row. Setting Handled stops the grid's default Enter behaviour of moving
            ' down a row.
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
                OpenGsr1Details("gstr1HSN_B2B")
                e.Handled = True
            ElseIf e.KeyCode = Keys.Enter AndAlso DGV.Rows(DGV.CurrentRow.Index).Cells("sno").Value = "8" Then
                OpenGsr1Details("gstr1HSN_B2C")
                e.Handled = True
            ElseIf e.KeyCode = Keys.Enter AndAlso DGV.Rows(DGV.CurrentRow.Index).Cells("sno").Value = "9" Then
                OpenGsr1Details("gstr1DOC")
                e.Handled = True
            End If
        ElseIf myFormName = "gstr2" Then
            ' In GSTR-2 mode, sno "1" opens B2B, "2" cdnr, "3" cdnur, "4" exempted and "9" HSN;
            ' other rows are ignored.
            If e.KeyCode = Keys.Enter AndAlso DGV.Rows(DGV.CurrentRow.Index).Cells("sno").Value = "1" Then
                OpenGsr1Details("gstr2B2B")
                e.Handled = True
            ElseIf e.KeyCode = Keys.Enter AndAlso DGV.Rows(DGV.CurrentRow.Index).Cells("sno").Value = "3" Then
                OpenGsr1Details("gstr2cdnur")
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
    Private Sub DGV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV.KeyPress
        ' Shared key-press handling runs first, then the Ctrl shortcuts trigger the same handlers
        ' as clicking their labels.
        JetLoad_KeyPress(Asc(e.KeyChar), Me.DGV, Me)
        ' Ctrl+letter arrives as its control code: Ctrl+E is 5, Ctrl+P is 16, Ctrl+T is 20, Ctrl+V
        ' is 22, Ctrl+J (the JSON label's shortcut) is 10.
        If Asc(e.KeyChar) = 5 Then LblExcel_Click(LblExcel, New EventArgs)
        If Asc(e.KeyChar) = 16 Then LblPrint_Click(LblPrint, New EventArgs)
        If Asc(e.KeyChar) = 20 Then LblTemplate_Click(LblTemplate, New EventArgs)
        If Asc(e.KeyChar) = 22 Then LblView_Click(LblView, New EventArgs)
        If Asc(e.KeyChar) = 10 Then LblJson_Click(LblJson, New EventArgs)
    End Sub
    Private Sub DGV_DoubleClick(sender As Object, e As EventArgs) Handles DGV.DoubleClick
        ' Sends an Enter keystroke so a double-click goes through DGV_KeyDown and uses the same
        ' sno-to-section mapping as the keyboard.
        SendKeys.Send("{Enter}")
    End Sub
    Private Sub DGV_MouseWheel(sender As Object, e As MouseEventArgs) Handles DGV.MouseWheel
        If DGV.Rows.Count = 0 Then Exit Sub
        Dim disr As Integer = DGV.FirstDisplayedScrollingRowIndex
        Dim gridScroll As Integer = SystemInformation.MouseWheelScrollLines
        Try
            ' Only exact one-notch deltas of ±120 scroll. With the first visible row at 10 and 3
            ' wheel lines, down gives 13 and up gives 7. From row 1, up gives Max(0, -2) = 0.
            Select Case e.Delta
                Case -120
                    DGV.FirstDisplayedScrollingRowIndex = disr + gridScroll
                Case 120
                    DGV.FirstDisplayedScrollingRowIndex = Math.Max(0, disr - gridScroll)
            End Select
        Catch ex As Exception
        End Try
        ' Moves the current cell to the top visible row so that a following Enter opens that row's
        ' section.
        DGV.CurrentCell = DGV.Rows(DGV.FirstDisplayedScrollingRowIndex).Cells("sno")
        DGV.Focus()
    End Sub

    ''' <summary>
    ''' Sets the register form's load mode, section key and caller name before Show. It sets the
    ''' date range after Show but before the fill call, so the fill method sees the range. Then it
    ''' calls the fill method that matches typ; an unmatched typ shows the form without filling it.
    ''' This form stays disabled until code elsewhere enables it.
    ''' </summary>
    Public Sub OpenGsr1Details(ByVal typ As String)
        Me.Enabled = False
        SalePurchaseRegisterForm.meLoadAs = "gst"
        SalePurchaseRegisterForm.myFormName = typ
        SalePurchaseRegisterForm.meLoadFrom = Me.Name
        SalePurchaseRegisterForm.Show()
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
        ElseIf typ = "gstr1HSN_B2B" Then
            SalePurchaseRegisterForm.fill_Ledger_NewFormat_GSTR1_HSN_B2B()
        ElseIf typ = "gstr1HSN_B2C" Then
            SalePurchaseRegisterForm.fill_Ledger_NewFormat_GSTR1_HSN_B2C()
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

        ' Refreshes the register form after filling it, then enables it and puts focus on its DGVN
        ' grid.
        SalePurchaseRegisterForm.Refresh()
        SalePurchaseRegisterForm.Enabled = True
        SalePurchaseRegisterForm.DGVN.Focus()
    End Sub

End Class
