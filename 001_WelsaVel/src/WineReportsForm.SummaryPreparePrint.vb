' Prepares the grid's summary report in one of three ways, chosen by a text mode: on-screen
' preview, direct printing or an Excel template run. Preview and printing both go through the
' report_SummaryPrint page handler, which reads the shared page-state fields rowPerPage,
' totalPage, curRow and curPage, so these are set before the document starts. The template path
' runs TemplateGenerating off the UI thread with progress reporters and restores the form only
' when it succeeds.
Imports WelsaVel.AI
Imports System.Drawing.Printing
Imports System.Web
Imports System.Web.UI
Imports Microsoft.Office.Interop.Excel
Imports System.Data.SqlClient
Imports ClosedXML.Excel
Imports MaterialSkin
Imports System.DirectoryServices.ActiveDirectory
Imports System.Data.OleDb
Imports DGVPrinterHelper
Imports MaterialSkin.Controls
Imports System.Net.Mail
Imports System.Web.Security.AntiXss
Imports Google.Apis.Auth.OAuth2
Imports Google.Apis.Gmail.v1
Imports Google.Apis.Gmail.v1.Data
Imports Google.Apis.Services
Imports MimeKit
Imports System.Threading.Tasks
Imports WelsaVel.ExcelNewFormating
Imports System.Drawing.Drawing2D
Imports WelsaVel.ExcelNewFormating.PleasewaitFormPgBar
Imports System.Web.UI.WebControls.WebControl
Imports ZXing
Imports ZXing.QrCode

Partial Public Class WineReportsForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' pp "view" opens the preview form, "print" sends the document straight to the printer, and
    ''' any other value runs TemplateGenerate.
    ''' </summary>
    Public Async Sub Report_SummaryPreparePrint(ByVal pp As String)
        Dim PrintDocT As New PrintDocument
        AddHandler PrintDocT.PrintPage, AddressOf report_SummaryPrint

        rowPerPage = 30
        ' Division here is floating-point; the next check adds one page whenever totalPage pages
        ' of 30 rows still hold fewer rows than the grid has.
        totalPage = (DGV.Rows.Count / rowPerPage)
        If (totalPage * rowPerPage) < DGV.Rows.Count Then totalPage = totalPage + 1

        curRow = 2
        curPage = 1
        If DGV.Rows.Count > 0 Then
            If pp = "view" Then
                ' The form stays disabled while the preview form holds the document, and the
                ' preview form receives this form and the grid.
                Me.Enabled = False

                PrintDocT.DefaultPageSettings.Landscape = True
                ' PaperSize takes hundredths of an inch, so this is 8.5 by 14 inches, turned
                ' landscape.
                PrintDocT.DefaultPageSettings.PaperSize = New PaperSize("Legal", 850, 1400)

                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV
                PrintPriviewForm.PrintPreviewControl1.Document = PrintDocT

            ElseIf pp = "print" Then
                PrintDocT.DefaultPageSettings.Landscape = True
                PrintDocT.DefaultPageSettings.PaperSize = New PaperSize("Legal", 850, 1400)

                PrintDocT.DocumentName = "WAVES-Parcha"
                PrintDocT.Print()
            Else
                ExcelReturnStatus = Await TemplateGenerate()
            End If
        Else
            MsgBox("No record found")
            Me.Enabled = True
            DGV.Focus()
        End If
    End Sub

    Public Async Function TemplateGenerate(Optional ByVal rpType As String = "") As Task(Of Boolean)

        ' Progress objects created on the UI thread post their callbacks back to it, so the
        ' background task's reports reach the wait form on that thread.
        myProgress = New System.Progress(Of Integer)(AddressOf ReportProgress_PleasewaitFormPgBar)
        myMaxCount = New System.Progress(Of Integer)(AddressOf ReportMaxCount_PleasewaitFormPgBar)
        MyProgressName = New System.Progress(Of String)(AddressOf ReportProgressName_PleasewaitFormPgBar)

        Dim resultt As Boolean = False

        Dim generateTask As New Task(Of Boolean)(Function() TemplateGenerating(myProgress, myMaxCount, MyProgressName))
        generateTask.Start()
        ' Await resumes on the UI thread, where the wait forms can be closed and the form
        ' re-enabled.
        resultt = Await generateTask

        If resultt = True Then

            pleasewaitform.Close()
            WaitShadow.Close()
            Me.Focus()
            Me.Enabled = True
            Me.Focus()

            Return resultt
        Else
            ' On False the wait forms are not closed here and the form is not re-enabled.
            Return False
        End If

    End Function


End Class
