' Marks the BgwCompInfo worker as finished and checks whether the whole sync can end, then
' announces completion and quits through the quit button's handler. Clicking PictureBox1 disables
' this form and opens the settings form.
Imports System.Net.Http
Imports Newtonsoft.Json
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports System.Security.Policy

Partial Public Class WavesSyncForm
    Inherits System.Windows.Forms.Form

    Private Sub BgwCompInfo_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BgwCompInfo.RunWorkerCompleted
        CompInfoTrue = True
        ' In VB, And binds tighter than Or, so each group reads "text is NO and flag false, or
        ' flag true": a part passes when it has finished or was set to NO.
        If (CompInfoTrue = True AndAlso ((txtInventory.Text = "NO") And InvMastTrue = False Or InvMastTrue = True) AndAlso ((txtInvEntry.Text = "NO") And InvEntryTrue = False Or InvEntryTrue = True) AndAlso ((txtAccount.Text = "NO") And AccMastTrue = False Or AccMastTrue = True) AndAlso ((txtAccEntry.Text = "NO") And AccEntryTrue = False Or AccEntryTrue = True)) Then
            MsgBox("Sync Completed")
            ShadowForm1.Close()
            IndexUpdateForm.Close()

            btnQuit_Click(btnQuit, New System.EventArgs)
        End If
    End Sub

    Private Sub PictureBox1_Click(sender As Object, e As EventArgs) Handles PictureBox1.Click
        ' Disabling this form blocks input to it while the settings form is shown.
        Me.Enabled = False

        WavesAppSettingForm.Show()
        WavesAppSettingForm.txtUpi.Focus()
    End Sub

    Private Sub lblTitle_Click(sender As Object, e As EventArgs)

    End Sub

End Class
