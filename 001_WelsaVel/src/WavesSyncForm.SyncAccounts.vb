' Account syncing is started by calling RunWorkerAsync on BgwAccountMast, which returns without
' waiting.
Partial Public Class WavesSyncForm
    Inherits System.Windows.Forms.Form

#Region "Variables"
#End Region

#Region "Default Event"

#End Region

    Private Sub sync_Accounts()
        BgwAccountMast.RunWorkerAsync()
    End Sub

#Region "Control Event"

#End Region

#Region "Methods"

#End Region


End Class
