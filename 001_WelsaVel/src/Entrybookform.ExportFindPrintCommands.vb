' Menu labels for the ledger window that run shortcut actions, mostly by sending keystrokes with
' SendKeys to whichever control has focus, so the form's own key handling does the work. Export is
' the exception: it shows a please-wait form over a shadow form, disables this form, and runs
' ReportExport with "excel" on the UI thread. Afterwards it closes both forms and returns focus to
' the grid.
Imports WavesControlsLib
Imports CaldaTro
Imports CaldaTro.Utility.General
Imports CaldaTro.Utility.Constants
Imports CaldaTro.Utility.Enumerations

Partial Class Entrybookform
    Inherits System.Windows.Forms.Form

#Region "Ledger Menu& Shortcuts"

    Private Sub LblShowALlCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SendKeys.Send("{F7}")
    End Sub
    Private Sub LblExportCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblExportCmd.Click
        Me.Focus()
        ' Closing first means the shadow never stays from an earlier call before it is shown and
        ' positioned again.
        Call WaitShadow.Close()
        Call WaitShadow.Show()
        Call WaitShadow.Refresh()
        ' ShadoAlign shows the please-wait form and sets the shadow to its size, 15 pixels down
        ' and right.
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Exporting Book"
        pleasewaitform.lblMsg2.Text = "to Excel file"
        ' The export blocks the UI thread, so the message text must be painted now or it would not
        ' appear.
        pleasewaitform.Refresh()
        ' Disabling the form stops user input while the export runs.
        Me.Enabled = False
        Call ReportExport("excel")
        pleasewaitform.Close()
        WaitShadow.Close()
        Me.Focus()
        Me.Enabled = True
        DGV.Focus()
    End Sub
    Private Sub LblBalOnlyCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SendKeys.Send("{F10}")
    End Sub
    Private Sub LblFindCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SendKeys.Send("^(F)")
    End Sub
    Private Sub LblCityCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SendKeys.Send("{F8}")
    End Sub
    Private Sub LblHistoryCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SendKeys.Send("{F11}")
    End Sub
    Private Sub LblPrintCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LblPrintCmd.Click
        ' Ctrl+P goes to the focused control and relies on the form's key handling to start
        ' printing.
        SendKeys.Send("^(P)")
    End Sub

#End Region



End Class
