' Reports progress for the account-master background worker and, when it finishes, closes the sync
' forms once every required step is done.
Imports System
Imports System.Web
Imports System.ComponentModel
Imports Microsoft.VisualBasic
Imports System.Security.Permissions


Partial Public Class WavesSyncForm
    Inherits System.Windows.Forms.Form

    'Backgroundworker for AccountMaster 
#Region " Backgroundworker "
    
    Private Sub BgwAccountMast_ProgressChanged(sender As Object, e As ProgressChangedEventArgs) Handles BgwAccountMast.ProgressChanged
        pgAccountMast.Value = e.ProgressPercentage
        pgAccountMast.Refresh()
    End Sub

    Private Sub BgwAccountMast_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs) Handles BgwAccountMast.RunWorkerCompleted
        ' Set before the check below so the account clause passes.
        AccMastTrue = True
        PbAccMast.Visible = True

        ' Because And binds tighter than Or, each clause passes when its flag is True, or when its
        ' box reads "NO" and its flag is False. For example, "NO" with InvMastTrue False passes.
        If CompInfoTrue = True AndAlso (txtInventory.Text = "NO" And InvMastTrue = False Or InvMastTrue = True) AndAlso (txtInvEntry.Text = "NO" And InvEntryTrue = False Or InvEntryTrue = True) AndAlso _
           (txtAccount.Text = "NO" And AccMastTrue = False Or AccMastTrue = True) AndAlso (txtAccEntry.Text = "NO" And AccEntryTrue = False Or AccEntryTrue = True) Then
            MsgBox("Sync Completed")
            ShadowForm1.Close()
            IndexUpdateForm.Close()
            ' Reuses the quit button's handler, passing btnQuit as the sender.
            btnQuit_Click(btnQuit, New EventArgs())
        End If
    End Sub
#End Region

End Class
