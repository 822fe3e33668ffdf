' Runs GST template and JSON generation on background tasks while a wait form shows progress. The
' label click handlers prepare pleasewaitform and WaitShadow, reset ExcelReturnStatus and size the
' progress bar from totalRows. They then await TemplateGenerate or GstR1_JsonGenerate. Those
' methods build Progress reporters into shared fields, pick a worker by myFormName, start it and
' await it. Only on success do they close the wait forms and hand focus back to the form and DGV;
' on failure they return False and leave the wait forms open.
Imports WelsaVel.GstUtility
Imports System.IO
Imports Ionic.Zip
Imports Shell32
Imports Newtonsoft.Json.Linq
Partial Public Class GstR1R2Form

    Public Async Function GstR1_GetData() As Task(Of Boolean)
        ' The task is created cold, so the Start call is required; awaiting an unstarted task
        ' would never complete.
        Dim gstTask As New Task(Of Boolean)(Function() GstR1_GettingData())
        gstTask.Start()
        Return Await gstTask
    End Function

    Private Async Sub RunValidationsAsync()
        Dim hasPosErrors As Boolean = False
        Dim posErrorCount As Integer = 0
        ' Both error files sit under fixed names in the temp folder, so each run writes to the
        ' same two paths.
        Dim posErrorCSV As String = Path.Combine(Path.GetTempPath(), "POS_Validation_Errors.txt")
        Dim hasUQCErrors As Boolean = False
        Dim uqcErrorCount As Integer = 0
        Dim uqcExcelFilePath As String = Path.Combine(Path.GetTempPath(), "UQC_Validation_Errors.txt")
        Await Task.Run(Sub()
                       End Sub)

        ' UI updates happen on main thread
        If hasPosErrors Then
            ' With UseShellExecute, the shell opens the text file in whatever program is
            ' associated with it.
            Process.Start(New ProcessStartInfo(posErrorCSV) With {.UseShellExecute = True})
        End If

        If hasUQCErrors Then
            Process.Start(New ProcessStartInfo(uqcExcelFilePath) With {.UseShellExecute = True})
        End If

    End Sub

    Private Async Sub LblTemplate_Click(sender As Object, e As EventArgs) Handles LblTemplate.Click

        WaitShadow.Show()
        WaitShadow.ShadoAlign(My.Forms.pleasewaitform)

        pleasewaitform.lblMsg1.Text = "Generating B2B"
        pleasewaitform.Refresh()
        WaitShadow.Refresh()
        Refresh()

        ExcelReturnStatus = False
        pleasewaitform.lblMsg2.Text = "Generating Excel"
        pleasewaitform.pgBar.Visible = True
        pleasewaitform.pgBar.Value = 0
        ' CInt throws an OverflowException if totalRows is beyond the Integer range, which would
        ' end the handler before generation starts.
        pleasewaitform.pgBar.Maximum = CInt(totalRows)
        If myFormName = "gstr1" Then
            ' The archive is unpacked only for the gstr1 form, and only while the named file is
            ' missing from the application folder. Its items are copied into that folder through
            ' the Shell namespace.
            If Not File.Exists(My.Application.Info.DirectoryPath & "\lskjgtrV1-8.dll") Then
                Dim ff As Shell = New Shell32.Shell
                Dim f As Shell32.Folder = ff.NameSpace(My.Application.Info.DirectoryPath)
                Dim f1 As Shell32.Folder = ff.NameSpace(My.Application.Info.DirectoryPath & "\GST_NEW.ZIP")
                f.CopyHere(f1.Items, 4)
            End If
        End If
        ExcelReturnStatus = Await TemplateGenerate()

    End Sub

    Public Async Function TemplateGenerate(Optional rpType As String = "") As Task(Of Boolean)

        ' The Progress objects are created on the UI thread, so they capture its synchronization
        ' context and the worker's Report calls run their handlers on that thread.
        myProgress = New Progress(Of Integer)(AddressOf ReportProgress_PleasewaitFormPgBar)
        myMaxCount = New Progress(Of Integer)(AddressOf ReportMaxCount_PleasewaitFormPgBar)
        MyProgressName = New Progress(Of String)(AddressOf ReportProgressName_PleasewaitFormPgBar)
        Dim result As Boolean = False
        Dim gstTask As Task(Of Boolean)
        ' All three branches start the same worker, so myFormName does not change template output
        ' here.
        If myFormName = "gstr1" Then
            gstTask = New Task(Of Boolean)(Function() TemplateGenerating(myProgress, myMaxCount, MyProgressName))
        ElseIf myFormName = "gstr3b" Then
            gstTask = New Task(Of Boolean)(Function() TemplateGenerating(myProgress, myMaxCount, MyProgressName))
        Else
            gstTask = New Task(Of Boolean)(Function() TemplateGenerating(myProgress, myMaxCount, MyProgressName))
        End If
        gstTask.Start()
        result = Await gstTask
        If result = True Then

            pleasewaitform.Close()
            WaitShadow.Close()
            Me.Focus()
            Me.Enabled = True
            DGV.Enabled = True
            DGV.Focus()
            Return result
        End If
        Return False
    End Function


    Public Async Function GstR1_JsonGenerate(Optional rpType As String = "") As Task(Of Boolean)
        myProgress = New Progress(Of Integer)(AddressOf ReportProgress_PleasewaitFormPgBar)
        myMaxCount = New Progress(Of Integer)(AddressOf ReportMaxCount_PleasewaitFormPgBar)
        MyProgressName = New Progress(Of String)(AddressOf ReportProgressName_PleasewaitFormPgBar)
        Dim result As Boolean = False
        Dim gstTask As Task(Of Boolean)
        ' Only gstr1 uses GSTR1_GenerateJson; every other form name falls through to
        ' GstR1_JsonGenerating.
        If myFormName = "gstr1" Then
            gstTask = New Task(Of Boolean)(Function() GSTR1_GenerateJson(myProgress, myMaxCount, MyProgressName))
        ElseIf myFormName = "gstr3b" Then
            gstTask = New Task(Of Boolean)(Function() GstR1_JsonGenerating(myProgress, myMaxCount, MyProgressName))
        Else
            gstTask = New Task(Of Boolean)(Function() GstR1_JsonGenerating(myProgress, myMaxCount, MyProgressName))
        End If
        gstTask.Start()
        result = Await gstTask
        If result = True Then
            MsgBox("File Save at " & JsonFileName)
            ' Any exception from opening the saved file is discarded, so an open failure still
            ' returns True.
            Try
                Process.Start(JsonFileName)

            Catch ex As Exception

            End Try

            ' Closing the wait forms and re-enabling the form and DGV happen only on this success
            ' path.
            pleasewaitform.Close()
            WaitShadow.Close()
            Me.Focus()
            Me.Enabled = True
            DGV.Enabled = True
            DGV.Focus()
            Return result
        End If
        Return False
    End Function

    Private Async Sub LblJson_Click(sender As Object, e As EventArgs) Handles LblJson.Click
        WaitShadow.Show()
        WaitShadow.ShadoAlign(My.Forms.pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Generating Gst-R1"
        pleasewaitform.Refresh()
        WaitShadow.Refresh()
        Refresh()
        ExcelReturnStatus = False
        pleasewaitform.lblMsg2.Text = "Generating Json"
        pleasewaitform.pgBar.Visible = True
        pleasewaitform.pgBar.Value = 0
        pleasewaitform.pgBar.Maximum = CInt(totalRows)

        ExcelReturnStatus = Await GstR1_JsonGenerate()

    End Sub


End Class
