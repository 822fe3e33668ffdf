' Picks one export routine from the requested report type or the current page selection, runs it
' as a background task, and reports its progress to the please-wait form's progress bar through
' myProgress. When the export returns True, the wait forms are closed and the ledger controls are
' re-enabled.
Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports Ionic.Zip
Imports MaterialSkin
Imports Newtonsoft
Imports Newtonsoft.Json
Imports TaxProEInvoice.API
Imports TaxProEWB.API
Imports WavesControlsLib

Partial Friend Class singleledgerform
    Inherits Form

    Public Async Function Reports_ExportsAll(Optional rpType As String = "") As Task(Of Boolean)
        ' A new progress reporter is made on each call, replacing whatever the field held before.
        myProgress = New Progress(Of Integer)(AddressOf ReportProgress_PleasewaitFormPgBar) 'for Export pleasewaitform PgressBar()
        Dim ExDone As Boolean = False
        Dim task1 As Task(Of Boolean) = Nothing
        ' Direct Export Chusi Yeppudina Export chey chala easy 
        If rpType = "DirectExport" Then
            ' A "DirectExport" request skips every page check below.
            task1 = New Task(Of Boolean)(AddressOf Export_DirectExport)
        ' Normal Ledgers
        ElseIf txtPage.Text = "Full Page Ledger" And meAtLedger_Month = "Ledger" Then
            task1 = New Task(Of Boolean)(AddressOf Export_FulPageLedger)
        ElseIf txtPage.Text = "Full Page Ledger" Then
            task1 = New Task(Of Boolean)(AddressOf Export_FulPageMonth)
        ElseIf txtPage.Text = "Bill of Ledger" Then
            task1 = New Task(Of Boolean)(AddressOf Export_BillofLedger)
        ElseIf txtPage.Text = "Detailed Letter" OrElse txtPage.Text = "Detailed Statement" OrElse txtPage.Text = "Balance Letter" OrElse txtPage.Text = "Balance Statement" Then
        ElseIf txtPage.Text = "Small Ledger" Then
            task1 = New Task(Of Boolean)(AddressOf Export_SmallLedger)
        ElseIf txtPage.Text = "Less Bill" Then
            task1 = New Task(Of Boolean)(AddressOf Export_LessBill)
        ElseIf txtPage.Text = "Less Bill Small" Then
            task1 = New Task(Of Boolean)(AddressOf Export_LessBillSmall)
        Else
            ' Any page text not matched above uses the all-months export.
            task1 = New Task(Of Boolean)(AddressOf Export_AllMonths)
        End If
        ' The letter and statement pages leave task1 as Nothing, so nothing runs and the function
        ' returns False.
        If task1 IsNot Nothing Then
            ' Tasks built with New start cold, so without Start the Await would never finish.
            task1.Start() : ExDone = Await task1
        End If

        ' On False, the wait forms and the disabled panels are left as they are.
        If ExDone Then
            pleasewaitform.Close() : WaitShadow.Close() : Me.Focus() : Me.Enabled = True
            panelLeft.Enabled = True : panelButton.Enabled = True : DGV.Enabled = True : DGV.Focus()
            Return ExDone
        End If
        Return False
    End Function

End Class
