' Handles the inventory-master background worker: its progress drives the pgInvMast bar, and on
' completion it marks inventory done and checks the shared section flags to finish the whole sync.
Partial Public Class WavesSyncForm
    Inherits Form

    Private Sub BgwInvMast_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BgwInvMast.ProgressChanged
        pgInvMast.Value = e.ProgressPercentage
        pgInvMast.Refresh()
    End Sub

    ' This event handler deals with the results of the background operation. 
    Private Sub BgwInvMast_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BgwInvMast.RunWorkerCompleted
        InvMastTrue = True
        PbInvMast.Visible = True

        ' Since And binds tighter than Or, each section passes when its flag is True or its
        ' textbox reads "NO"; company info must always be done.
        If CompInfoTrue = True AndAlso (txtInventory.Text = "NO" And InvMastTrue = False Or InvMastTrue = True) AndAlso (txtInvEntry.Text = "NO" And InvEntryTrue = False Or InvEntryTrue = True) AndAlso (txtAccount.Text = "NO" And AccMastTrue = False Or AccMastTrue = True) AndAlso (txtAccEntry.Text = "NO" And AccEntryTrue = False Or AccEntryTrue = True) Then
            MsgBox("Sync Completed")
            ShadowForm1.Close()
            IndexUpdateForm.Close()
            ' Quitting reuses the quit button's click handler.
            btnQuit_Click(btnQuit, New System.EventArgs)
        End If
    End Sub

End Class
