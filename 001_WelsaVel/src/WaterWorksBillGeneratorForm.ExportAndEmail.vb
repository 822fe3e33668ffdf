' Exports the bill report rows held in repDt to an Excel workbook on a BackgroundWorker, then lets
' the user open or mail the saved file. ReportExport builds a timestamped path into the shared
' ExcelFilename field and starts the worker. BillReportExport_DoWork writes a header row plus one
' sheet row per "row" entry and saves to that path, while ProgressChanged drives the wait form's
' bar. RunWorkerCompleted opens the file only when no error occurred and restores the form.
' Email_send reads the same ExcelFilename, so it should run after an export has set it.
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class WaterWorksBillGeneratorForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns as soon as the worker starts; the file is written later on the worker thread, so
    ''' callers must not expect ExcelFilename to exist yet.
    ''' </summary>
    Public Sub ReportExport()
        pleasewaitform.pgBar.Visible = True
        pleasewaitform.pgBar.Value = 0
        pleasewaitform.pgBar.Maximum = 100

        ' The name joins the two month boxes with day, month and year, a 12-hour hhmmss time and
        ' the current millisecond appended with no separator, so two exports in the same second
        ' still usually get different names.
        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\Bills_" & TxtMonthFrom.Text & "_" & TxtMonthTo.Text & "_" & Format(Now, "ddMMyyy_hhmmss") & Now.Millisecond & ".xls"

        ' A fresh worker is created on each call and stored in myBg, the field DoWork uses to
        ' report progress.
        myBg = New System.ComponentModel.BackgroundWorker
        AddHandler myBg.DoWork, AddressOf BillReportExport_DoWork
        AddHandler myBg.ProgressChanged, AddressOf BillReportExport_ProgressChanged
        AddHandler myBg.RunWorkerCompleted, AddressOf BillReportExport_RunWorkerCompleted

        ' This must be set before RunWorkerAsync, otherwise the ReportProgress call in DoWork
        ' throws InvalidOperationException.
        myBg.WorkerReportsProgress = True
        myBg.RunWorkerAsync()
    End Sub
    ''' <summary>
    ''' Fills in the mail form with a fixed subject and greeting and attaches ExcelFilename in the
    ''' grid, then asks that form to load addresses.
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
        ' The wait form and its shadow are shown and refreshed, then closed straight away, so they
        ' only flash before the mail form appears.
        pleasewaitform.Close()
        WaitShadow.Close()
        Dim subject As String = "Bill Wise Report from "
        ' The form stays disabled while the mail form is open; nothing in this method turns it
        ' back on.
        Me.Enabled = False
        ShadowForm2.Close()
        ShadowForm2.Show()
        WavesMailerForm.meLoadFrom = Me.Name
        WavesMailerForm.meFocusTo = txtFormatReport
        WavesMailerForm.txtTo.Text = ""
        WavesMailerForm.txtSubject.Text = subject
        WavesMailerForm.txtMessage.Text = "Dear Sir,"
        ' Rows(0) is the row just added only when the grid starts empty; if it already holds rows,
        ' the file name lands on the first existing row.
        WavesMailerForm.DGV.Rows.Add()
        WavesMailerForm.DGV.Rows(0).Cells("note").Value = Me.ExcelFilename
        ShadowForm2.ShadoAlign(WavesMailerForm)
        WavesMailerForm.txtTo.Focus()
        WavesMailerForm.Get_email_id()
    End Sub

    Public Sub BillReportExport_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Dim oExcel As New Excel.Application
        Dim oBook As Excel.Workbook = Nothing
        Dim oSheet As Excel.Worksheet = Nothing

        Dim i As Integer = 0
        Dim r As Integer = 1
        Dim kPart As String = String.Empty

        Try
            ' DoWork runs off the UI thread, so the cursor and txtLast2 are read or changed
            ' through Invoke instead of touching the controls directly.
            Me.Invoke(New MethodInvoker(Sub() Cursor = Cursors.WaitCursor))
            Dim last2 As String = CStr(Me.Invoke(New Func(Of String)(Function() txtLast2.Text)))
            oBook = oExcel.Workbooks.Add
            oSheet = oBook.ActiveSheet

            ' Because r starts at 1 and is bumped here, headers go in sheet row 2 and row 1 stays
            ' empty.
            i = 0
            r += 1
            i += 1
            oSheet.Cells(r, i).Value = "SERVICE NO."
            ' The first three headers pass SubHeading as the second style; all the rest pass
            ' TopHeading twice.
            SharedExport.FormatRow(r, i, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2) : i += 1
            oSheet.Cells(r, i).Value = "METRE NO."
            SharedExport.FormatRow(r, i, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2) : i += 1
            oSheet.Cells(r, i).Value = "DISTRICT"
            SharedExport.FormatRow(r, i, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2) : i += 1
            oSheet.Cells(r, i).Value = "DIV_CODE"
            SharedExport.FormatRow(r, i, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2) : i += 1
            oSheet.Cells(r, i).Value = "SUB_DIV_CODE"
            SharedExport.FormatRow(r, i, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2) : i += 1
            oSheet.Cells(r, i).Value = "ACCOUNTNO"
            SharedExport.FormatRow(r, i, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2) : i += 1
            oSheet.Cells(r, i).Value = "BILL_MONTH"
            SharedExport.FormatRow(r, i, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2) : i += 1
            oSheet.Cells(r, i).Value = "BILL_YEAR"
            SharedExport.FormatRow(r, i, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2) : i += 1
            oSheet.Cells(r, i).Value = "BILL_DATE"
            SharedExport.FormatRow(r, i, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2) : i += 1
            oSheet.Cells(r, i).Value = "DUE_DATE_CASH"
            SharedExport.FormatRow(r, i, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2) : i += 1
            oSheet.Cells(r, i).Value = "AMOUNT_BEFORE_DUE_DATE"
            SharedExport.FormatRow(r, i, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2) : i += 1
            oSheet.Cells(r, i).Value = "AMOUNT_AFTER_DUE_DATE"
            SharedExport.FormatRow(r, i, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2) : i += 1
            oSheet.Cells(r, i).Value = "CONSUMER_NAME"
            SharedExport.FormatRow(r, i, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2) : i += 1
            oSheet.Cells(r, i).Value = "ADDRESS"
            SharedExport.FormatRow(r, i, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2) : i += 1
            oSheet.Cells(r, i).Value = "ADDRESS_TWO"
            SharedExport.FormatRow(r, i, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2) : i += 1
            oSheet.Cells(r, i).Value = "ADDRESS_THREE"
            SharedExport.FormatRow(r, i, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2) : i += 1
            oSheet.Cells(r, i).Value = "MOBILE_NUMBER"
            SharedExport.FormatRow(r, i, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            ' Only rows whose tp is "row" are written; other rows add nothing to the sheet but
            ' still count toward progress.
            For Each ro As DataRow In repDt.Rows
                If ro("tp") = "row" Then
                    r += 1
                    i = 1
                    oSheet.Cells(r, i).Value = ro("S_NO")
                    i += 1
                    oSheet.Cells(r, i).Value = (ro("m_no"))
                    i += 1
                    oSheet.Cells(r, i).Value = ro("type")
                    ' Skipping by 3 leaves DIV_CODE and SUB_DIV_CODE (columns 4 and 5) empty and
                    ' puts cno under ACCOUNTNO in column 6.
                    i += 3
                    oSheet.Cells(r, i).Value = (ro("cno"))
                    ' Skipping by 4 leaves columns 7 to 9 empty, so last2 lands in column 10 and
                    ' the following values fill columns 11 to 16.
                    i += 4
                    oSheet.Cells(r, i).Value = (last2)
                    i += 1
                    oSheet.Cells(r, i).Value = (ro("pamount"))
                    i += 1
                    oSheet.Cells(r, i).Value = (ro("kool"))
                    i += 1
                    oSheet.Cells(r, i).Value = (ro("lname"))
                    i += 1
                    oSheet.Cells(r, i).Value = (ro("ladd1"))
                    i += 1
                    oSheet.Cells(r, i).Value = (ro("ladd2"))
                    i += 1
                    oSheet.Cells(r, i).Value = (String.Empty)
                End If
                ' The percentage comes from the shared counter Module1.i over the total row count,
                ' for example 25 of 50 rows gives 50. An empty repDt never enters the loop, so the
                ' division does not run.
                myBg.ReportProgress(Math.Round(((Module1.i / repDt.Rows.Count)) * 100, 0))
                Module1.i += 1
            Next

            ' Column widths are fitted only after all rows are written, so they reflect the data
            ' as well as the headers.
            oSheet.Columns.AutoFit()
            oBook.SaveAs(ExcelFilename)
        Catch ex As Exception
            ' The exception is shown and rethrown, so RunWorkerCompleted receives it in e.Error
            ' and does not open ExcelFilename.
            MsgBox(ex.ToString)
            Throw
        Finally
            ' Closes the workbook, quits Excel and releases the COM references so the Excel
            ' instance created above can exit.
            If oSheet IsNot Nothing Then releaseObject(oSheet)
            If oBook IsNot Nothing Then oBook.Close(False) : releaseObject(oBook)
            oExcel.Quit() : releaseObject(oExcel)
            oExcel = Nothing : oBook = Nothing : oSheet = Nothing
            i = 0 : r = 0
            Me.Invoke(New MethodInvoker(Sub() Cursor = Cursors.Default))
        End Try
    End Sub

    Public Sub BillReportExport_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        ' Process.Start opens the workbook with whatever program is associated with its extension;
        ' on error the path is skipped because the file may not have been saved.
        If e.Error Is Nothing Then System.Diagnostics.Process.Start(ExcelFilename)
        pleasewaitform.Close()

        WaitShadow.Close()
        Me.Enabled = True
        txtFormatReport.Focus()
    End Sub

    ''' <summary>
    ''' ProgressChanged is raised on the thread that started the worker, so the bar can be set
    ''' directly here without Invoke.
    ''' </summary>
    Public Sub BillReportExport_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs)
        pleasewaitform.pgBar.Value = e.ProgressPercentage
    End Sub
End Class
