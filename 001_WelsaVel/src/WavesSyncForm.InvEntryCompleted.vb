' Reports the inventory-entry background worker's progress on a progress bar, and marks that step
' done when the worker finishes. It then checks the flags and text boxes of the other sync steps,
' and once every step is settled it shows a message, closes the helper forms and quits.
Imports System.Net.Http
Imports System.Web.Script.Serialization
Imports System.Data.SqlClient
Imports System.IO.Compression
Imports Newtonsoft.Json
Imports TaxProEInvoice
Imports TaxProEInvoice.Master
Imports MimeKit
Imports Google.Apis.Gmail.v1
Imports Google.Apis.Gmail.v1.Data
Imports Google
Imports Google.Apis.Services
Imports Google.Apis.Auth.OAuth2
Imports Newtonsoft.Json.Linq
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Security.Cryptography
Imports System.Web
Imports TaxProEWB
Imports TaxProEWB.API
Imports CyvaVio.RestApiServices
Imports WavesWhatsApp
Imports WelsaVel.AI
Imports Microsoft.AspNetCore.SignalR.Client

Partial Public Class WavesSyncForm
    Inherits System.Windows.Forms.Form


#Region "BackgroundWorker for Inventory Entries "
    Private Sub BgwInvEntry_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles BgwInvEntry.ProgressChanged
        ' A ProgressBar throws if the reported percentage falls outside its Minimum–Maximum range.
        pgInvEntry.Value = e.ProgressPercentage
        pgInvEntry.Refresh()
    End Sub

    Private Sub BgwInvEntry_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BgwInvEntry.RunWorkerCompleted
        ' This is set before the check below, so the inventory-entry clause always passes.
        InvEntryTrue = True
        PbInvEntry.Visible = True

        ' And binds tighter than Or, so each clause reads (text "NO" And flag False) Or flag True.
        ' A step passes when it finished, or when it was switched off ("NO") and never ran.
        If CompInfoTrue = True AndAlso (txtInventory.Text = "NO" And InvMastTrue = False Or InvMastTrue = True) AndAlso (txtInvEntry.Text = "NO" And InvEntryTrue = False Or InvEntryTrue = True) AndAlso (txtAccount.Text = "NO" And AccMastTrue = False Or AccMastTrue = True) AndAlso (txtAccEntry.Text = "NO" And AccEntryTrue = False Or AccEntryTrue = True) Then
            MsgBox("Sync Completed")
            My.Forms.ShadowForm1.Close()
            My.Forms.IndexUpdateForm.Close()
            ' The quit handler is called directly, with btnQuit as the sender.
            btnQuit_Click(btnQuit, New EventArgs())
        End If

    End Sub
#End Region

End Class
