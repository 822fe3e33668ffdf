' Starts the BgwInvEntry background worker so its work runs off the calling thread.
Partial Public Class WavesSyncForm
    Inherits System.Windows.Forms.Form

    Private Sub sync_Inventory_Entry()
        ' RunWorkerAsync throws InvalidOperationException if this worker is still busy.
        BgwInvEntry.RunWorkerAsync()
    End Sub
End Class
