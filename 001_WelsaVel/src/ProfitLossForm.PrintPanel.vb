' Ctrl+P on any of the four grids disables that grid and shows the print panel over an offset
' shadow. The panel's buttons either generate the report in one mode or just close it. Both paths
' re-enable all four grids and return focus to DGV_GP.
Partial Friend Class ProfitLossForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Ctrl+P on any of the account's grids opens the print panel (as on the balance sheet's
    ''' grids); its View, Print and Excel buttons run Report_DateWise in that mode, Cancel closes it.
    ''' </summary>
    Private Sub DGV_GP_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV_GP.KeyPress, DGV_GL.KeyPress, DGV_EX.KeyPress, DGV_IN.KeyPress
        ' Character code 16 is what KeyPress receives for Ctrl+P.
        If Asc(e.KeyChar) = 16 Then
            ' Only the grid that received the key is disabled, but closing the panel re-enables
            ' all four.
            sender.Enabled = False
            panelShadow.Width = panelPrintControl.Width : panelShadow.Height = panelPrintControl.Height
            ' The shadow has the panel's size and sits 15 pixels right and down, so it shows as a
            ' drop shadow.
            panelShadow.Left = panelPrintControl.Left + 15 : panelShadow.Top = panelPrintControl.Top + 15
            panelShadow.Visible = True
            panelPrintControl.Visible = True
            panelPrintControl.BringToFront()
            btnView.Focus()
        End If
    End Sub

    Private Sub Print_Report(pp As String)
        panelPrintControl.Visible = False : panelShadow.Visible = False
        ' The form is repainted before the report runs, so the hidden panel does not stay on
        ' screen during generation.
        Me.Focus() : Me.Refresh()
        WaitShadow.Show() : WaitShadow.ShadoAlign(pleasewaitform) : WaitShadow.Refresh()
        pleasewaitform.lblMsg1.Text = "Generating Report" : pleasewaitform.Refresh()
        ' The button's mode string is passed through unchanged: "view", "print" or "excel".
        Report_DateWise(pp)
        pleasewaitform.Close() : WaitShadow.Close()
        DGV_GP.Enabled = True : DGV_GL.Enabled = True : DGV_EX.Enabled = True : DGV_IN.Enabled = True : DGV_GP.Focus()
    End Sub

    Private Sub btnView_Click(sender As Object, e As EventArgs) Handles btnView.Click
        Print_Report("view")
    End Sub

    Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
        Print_Report("print")
    End Sub

    Private Sub btnExcel_Click(sender As Object, e As EventArgs) Handles btnExcel.Click
        Print_Report("excel")
    End Sub

    Private Sub btnCancelPrint_Click(sender As Object, e As EventArgs) Handles btnCancelPrint.Click
        panelPrintControl.Visible = False : panelShadow.Visible = False
        DGV_GP.Enabled = True : DGV_GL.Enabled = True : DGV_EX.Enabled = True : DGV_IN.Enabled = True : DGV_GP.Focus()
    End Sub
End Class
