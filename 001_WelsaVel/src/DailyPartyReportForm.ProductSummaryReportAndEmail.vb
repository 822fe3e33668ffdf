' Builds the product summary report from data loaded off the UI thread, then previews, prints or
' exports it according to the mode string. For "email", it also opens the mailer prefilled with
' the exported file. Report_ProductSummary fills the shared fields (repDt, page and row counters,
' totals) that the print-page handler reads. Export progress reaches the wait form's bar through
' ReportProgress_PleasewaitFormPgBar.
Imports WavesApiService
Imports System.Web.Script.Serialization
Imports Newtonsoft.Json
Imports System.Web
Imports VB = Microsoft.VisualBasic
Imports System.Web.Services
Imports System.Drawing.Printing
Imports System.Threading.Tasks
Imports System.Security.Cryptography.X509Certificates
Imports System
Imports System.Runtime.CompilerServices

Partial Public Class DailyPartyReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Disables this form and gives the mailer this form's name and txtDateFrom as meLoadFrom and
    ''' meFocusTo.
    ''' </summary>
    Private Sub Email_send()
        Me.Focus()
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Sending E-mail"
        pleasewaitform.lblMsg2.Text = "to "
        pleasewaitform.Refresh()
        pleasewaitform.Close()
        WaitShadow.Close()
        Dim MailSubject As String = "Party Statement from " & Format(repDateFrom, "dd-MMM-yyyy") & " To " & Format(repDateTo, "dd-MMM-yyyy")
        Me.Enabled = False
        ShadowForm2.Close()
        ShadowForm2.Show()
        WavesMailerForm.meLoadFrom = Me.Name
        WavesMailerForm.meFocusTo = Me.txtDateFrom
        WavesMailerForm.txtTo.Text = ""
        WavesMailerForm.txtSubject.Text = MailSubject
        WavesMailerForm.txtMessage.Text = "Dear Sir," & vbCrLf & "Please find herewith your Party Statement from " & Format(repDateFrom, "dd-MMM-yyyy") & " To " & Format(repDateTo, "dd-MMM-yyyy") & vbCrLf & vbCrLf & "Thanks"
        WavesMailerForm.DGV.Rows.Add()
        ' The exported workbook's path is placed in the first row's note cell as the attachment.
        WavesMailerForm.DGV.Rows(0).Cells("note").Value = ExcelFilename
        ShadowForm2.ShadoAlign(WavesMailerForm)
        WavesMailerForm.txtTo.Focus()
        WavesMailerForm.Get_email_id()
    End Sub

    ''' <summary>
    ''' Progress(Of Integer) posts to the synchronization context captured when it was created on
    ''' the UI thread, so this runs on the UI thread; values must stay within the bar's Maximum,
    ''' which is set to the row count.
    ''' </summary>
    Public Sub ReportProgress_PleasewaitFormPgBar(intPg As Integer)
        pleasewaitform.pgBar.Value = intPg
    End Sub

    Public Async Sub Report_ProductSummary(ByVal pp As String)
        Dim printDoc As New System.Drawing.Printing.PrintDocument()
        AddHandler printDoc.PrintPage, AddressOf report_ProductSummaryPrint
        Me.rowPerPage = 45
        ' The query runs on a thread-pool task, and the Await resumes on the UI thread so controls
        ' can be touched afterwards.
        Dim ff As Task(Of DataTable) = New Task(Of DataTable)(AddressOf Data_ProductSummary)
        ff.Start()
        repDt = Await ff
        If repDt.Rows.Count > 0 Then
            totalPage = repDt.Rows.Count / rowPerPage
            ' Adds a page when the division leaves rows uncovered; 90 rows gives exactly 2 pages
            ' with no extra page.
            If totalPage * rowPerPage < repDt.Rows.Count Then
                totalPage += 1
            End If
            ' Counters and totals are reset so each run starts printing from row 1, page 1.
            totCash = 0
            totCr = 0
            curRow = 1
            curPage = 1
        End If
            If repDt.Rows.Count > 0 Then
                If pp = "view" Then
                    ' The form stays disabled while the preview window owns the document.
                    Me.Enabled = False
                    PrintPriviewForm.totalPage = totalPage
                    PrintPriviewForm.Show()
                    PrintPriviewForm.FromForm = Me
                    PrintPriviewForm.FromFormFocus = Me.txtDateFrom
                    PrintPriviewForm.PrintPreviewControl1.Document = printDoc
                ElseIf pp = "print" Then
                    printDoc.Print()
                Else
                    pleasewaitform.lblMsg2.Text = "Generating Excel"
                    pleasewaitform.pgBar.Visible = True
                    pleasewaitform.pgBar.Value = 0
                    pleasewaitform.pgBar.Maximum = repDt.Rows.Count
                    Dim progress = New Progress(Of Integer)(AddressOf ReportProgress_PleasewaitFormPgBar)
                    Me.myProgress = progress
                    ' The export runs off the UI thread and reports progress through myProgress.
                    Dim f As Task(Of Boolean) = New Task(Of Boolean)(Function() ReportExport_ProductSummary(pp, myProgress))
                    f.Start()
                    Await f
                    ' The mailer opens only after the export task has finished.
                    If pp = "email" Then
                        Email_send()
                    End If
                End If
            Else
                MsgBox("No record found")
                Me.Enabled = True
                Me.txtDateFrom.Focus()
            End If
            ' Every mode ends here, closing the wait form; this form is re-enabled unless a
            ' preview or mailer window is open.
            pleasewaitform.Close()
            WaitShadow.Close()
            If pp <> "view" AndAlso pp <> "email" Then
                Me.Enabled = True
            End If
    End Sub
End Class
