' Starts BgwInvMast running asynchronously and returns without waiting for it to finish.
Partial Public Class WavesSyncForm
    Inherits System.Windows.Forms.Form

    Private Sub sync_Inventory()
        BgwInvMast.RunWorkerAsync()
    End Sub
End Class
