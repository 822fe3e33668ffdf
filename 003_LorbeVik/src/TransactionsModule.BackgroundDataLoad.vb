' Fills the program's data sets and then opens the billing form, either in one blocking pass or
' through ten background workers. Each DoWork handler runs one or two DataTable_ loaders, or
' Get_SmsApi, on a worker thread, and its matching RunWorkerCompleted handler adds 10 to the
' shared PbValue. With ten handlers adding 10 each, PbValue reaches 100 only after the last worker
' has completed, provided it starts at zero. Completion order does not matter, because only the
' count of finished workers decides when LoadMainForm runs.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Net.Http
Imports System.Web.Script.Serialization
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports CaldaTro.JSONParameters
Imports CaldaTro.WelsaVelCoreLibrary
Partial Module TransactionsModule
    ''' <summary>
    ''' Loads every set in turn on the calling thread and does not touch PbValue, so it never opens
    ''' the billing form.
    ''' </summary>
    Sub LoadData()
        ' This blocks the caller until all eleven loads finish, and a loader that throws stops the
        ' ones after it.
        DataTable_Items()
        DataTable_Probat()
        DataTable_Ledgers()
        DataTable_AcGroup()
        DataTable_SupportAll()
        DataTable_MDOC()
        DataTable_PrnSetup()
        DataTable_Mdis()
        DataTable_Dis()
        DataTable_HSNSAC()
        Get_SmsApi()
    End Sub
    ''' <summary>
    ''' DoWork runs on a thread-pool thread, so the loader it calls runs off the UI thread, and any
    ''' exception it throws is handed to RunWorkerCompleted as e.Error.
    ''' </summary>
    Public Sub BgSupportAll_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
        DataTable_SupportAll()
    End Sub
    Private Sub BgSupportAll_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
        ' BackgroundWorker raises RunWorkerCompleted even when DoWork threw, so a failed load
        ' still counts toward 100.
        PbValue = PbValue + 10
        ' The exact equality holds because whole-number sums like 10 + 10 are exact in Double; a
        ' step such as 0.1 could miss 100.
        If PbValue = 100 Then
            LoadMainForm()
        End If
    End Sub
    Public Sub BgItems_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
        DataTable_Items()
    End Sub
    Private Sub BgItems_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
        ' Whichever handler finishes last, the one taking PbValue from 90 to 100, is the only one
        ' that opens the form.
        PbValue = PbValue + 10
        If PbValue = 100 Then
            LoadMainForm()
        End If
    End Sub
    Public Sub BgProbat_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
        DataTable_Probat()
    End Sub
    Private Sub BgProbat_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
        PbValue = PbValue + 10
        If PbValue = 100 Then
            LoadMainForm()
        End If
    End Sub
    Public Sub BgLedgers_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
        DataTable_Ledgers()
    End Sub
    Private Sub BgLedgers_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
        PbValue = PbValue + 10
        If PbValue = 100 Then
            LoadMainForm()
        End If
    End Sub
    Public Sub BgAcgroup_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
        DataTable_AcGroup()
    End Sub
    Private Sub BgAcgroup_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
        PbValue = PbValue + 10
        If PbValue = 100 Then
            LoadMainForm()
        End If
    End Sub
    Public Sub BgHsnSac_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
        DataTable_HSNSAC()
    End Sub
    Private Sub BgHsnSac_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
        PbValue = PbValue + 10
        If PbValue = 100 Then
            LoadMainForm()
        End If
    End Sub
    Public Sub BgMdoc_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
        DataTable_MDOC()
    End Sub
    Private Sub BgMdoc_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
        PbValue = PbValue + 10
        If PbValue = 100 Then
            LoadMainForm()
        End If
    End Sub
    Public Sub BgPrnSetup_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
        DataTable_PrnSetup()
    End Sub
    Private Sub BgPrnSetup_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
        PbValue = PbValue + 10
        If PbValue = 100 Then
            LoadMainForm()
        End If
    End Sub
    ''' <summary>
    ''' Discount sets share one worker, and so one progress step; Mdis loads before Dis here and in
    ''' LoadData.
    ''' </summary>
    Public Sub BgMdisDis_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
        ' The two discount loads run one after the other on the same worker thread, so Dis starts
        ' only after Mdis returns.
        DataTable_Mdis()
        DataTable_Dis()
    End Sub
    Private Sub BgMdisDis_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
        ' Both discount loads together count as one step of 10, which keeps the worker total at
        ' ten and the sum at 100.
        PbValue = PbValue + 10
        If PbValue = 100 Then
            LoadMainForm()
        End If
    End Sub
    Public Sub BgSmsApi_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
        ' The SMS settings count as one step of 10, the same as each data set.
        Get_SmsApi()
    End Sub
    Private Sub BgSmsApi_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
        PbValue = PbValue + 10
        If PbValue = 100 Then
            LoadMainForm()
        End If
    End Sub
    ''' <summary>
    ''' Runs once, from whichever completion handler brings PbValue to 100.
    ''' </summary>
    Sub LoadMainForm()
        ' This runs on the thread that raises RunWorkerCompleted, which is the UI thread when the
        ' workers were started from it.
        BillingForm.Show()
        BillingForm.Enabled = True
    End Sub
End Module
