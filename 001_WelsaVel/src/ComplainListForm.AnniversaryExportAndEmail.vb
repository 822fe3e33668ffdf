' Builds an anniversary report from the rows of repDt into a new Excel workbook through Office
' interop, then shows it in Excel, exports it as PDF, or saves it and quits Excel. It also opens
' the mail form and the SMS form, preloaded from this form's grid and settings. ExcelFilename is
' shared state: the export assigns it and Email_send attaches whatever path it last held, so an
' export must run first for the attachment to match. WaitShadow and pleasewaitform together act as
' a busy overlay that is shown before slow work and closed afterwards.
Imports System.ComponentModel
Imports System.IO
Imports System.Net.Mail
Imports System.Net.Mime
Imports System.Data.SqlClient

Partial Public Class ComplainListForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Open picks the output: "excel" saves and leaves Excel visible, "pdf" exports a PDF without
    ''' saving the .xls, and any other value saves the .xls and quits Excel.
    ''' </summary>
    Public Sub Export_ANNIVERSARIES(ByVal Open As String)
        Dim meMsg As String = String.Empty

        ' Closing before showing resets the overlay, and the Refresh calls force a repaint because
        ' the UI thread stays busy with the export until it finishes.
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Exporting Report"
        pleasewaitform.lblMsg2.Text = "to Excel file"
        pleasewaitform.Refresh()

        Dim ExcelApp As New Microsoft.Office.Interop.Excel.Application
        Dim ExcelBook As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim ExcelSheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim ColNo As Integer = 0, RowNo As Integer = 1

        '-----------------------
        Dim filenames As String = "Anniversaries_" + Now.Date + "_" + Now.Hour.ToString + "_" + Now.Minute.ToString() & "_" & Now.Second
        ' The name is stamped down to the second, so two exports within the same second produce
        ' the same name. ExcelFilename is assigned in every mode, including "pdf".
        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\" + filenames + ".xls"
        ' The PDF path uses the same base name as the workbook, with no extension added here.
        Dim pdfFilename As String = My.Application.Info.DirectoryPath & "\reports\" + filenames
        Dim d1 As String = String.Empty

        '-----------------------
        Try
            Me.Cursor = Cursors.WaitCursor
            '-----------------------
            ExcelBook = ExcelApp.Workbooks.Add()
            '-----------------------
            ExcelSheet = ExcelBook.ActiveSheet()

            ' The four title rows put their text in column 2 and are styled across TotalCol, which
            ' is 5 columns and matches the five data columns below.
            Dim TotalCol As Integer = 5 : ColNo = 1 : RowNo = 1
            ExcelSheet.Cells(RowNo, TotalCol).MergeCells = True
            ExcelSheet.Cells(RowNo, 2).Value = compname
            SharedExport.FormatRow(RowNo, TotalCol, ExcelSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 13)
            RowNo = RowNo + 1
            ExcelSheet.Cells(RowNo, TotalCol).MergeCells = True
            ExcelSheet.Cells(RowNo, 2).Value = companyadd
            SharedExport.FormatRow(RowNo, TotalCol, ExcelSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            RowNo = RowNo + 1
            ExcelSheet.Cells(RowNo, TotalCol).MergeCells = True
            ExcelSheet.Cells(RowNo, 2).Value = companyAdd1 + " " + companyAdd2
            SharedExport.FormatRow(RowNo, TotalCol, ExcelSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            RowNo = RowNo + 1
            ExcelSheet.Cells(RowNo, TotalCol).MergeCells = True
            ' The title reads STUDENT only when comptype is "SCHOOL"; every other type gets
            ' CUSTOMER.
            meMsg = "ANNVERSARY OF " & IIf(comptype = "SCHOOL", "STUDENT", "CUSTOMER")
            ExcelSheet.Cells(RowNo, 2).Value = meMsg
            SharedExport.FormatRow(RowNo, TotalCol, ExcelSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            ' ColNo is 1 here, so this range is the single cell in column A, and only that column
            ' is autofitted.
            ExcelSheet.Range(ExcelSheet.Cells(RowNo, ColNo), ExcelSheet.Cells(RowNo, 1)).EntireColumn.AutoFit()
            '-----------------------

            'header()
            ColNo = 0 : RowNo = RowNo + 1


            ' The title uses rows 1 to 4, so the headings go in row 5. Their order must match the
            ' order the detail loop writes the cells in.
            ColNo = ColNo + 1
            ExcelSheet.Cells(RowNo, ColNo).Value = "S.NO."
            SharedExport.FormatRow(RowNo, ColNo, ExcelSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            ColNo = ColNo + 1
            ExcelSheet.Cells(RowNo, ColNo).Value = "NAME"
            SharedExport.FormatRow(RowNo, ColNo, ExcelSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            ColNo = ColNo + 1
            ExcelSheet.Cells(RowNo, ColNo).Value = "D.O.B."
            SharedExport.FormatRow(RowNo, ColNo, ExcelSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            ColNo = ColNo + 1
            ExcelSheet.Cells(RowNo, ColNo).Value = "MOBILE"
            SharedExport.FormatRow(RowNo, ColNo, ExcelSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            ColNo = ColNo + 1
            ExcelSheet.Cells(RowNo, ColNo).Value = "PHONE"
            SharedExport.FormatRow(RowNo, ColNo, ExcelSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            '-----------------
            ' detail()
            Dim i As Integer = 1
            ' Each row of repDt becomes one sheet row, starting at row 6. The serial number i
            ' starts at 1, so the first record lands in row 6 with serial 1.
            For Each row As DataRow In repDt.Rows

                meMsg = i
                RowNo = RowNo + 1
                ColNo = 1
                ExcelSheet.Cells(RowNo, ColNo).Value = meMsg
                meMsg = row("cname")
                ColNo = ColNo + 1
                ExcelSheet.Cells(RowNo, ColNo).Value = meMsg
                ' Dates that parse are shown as dd-MMM-yyyy, so 7 March 1990 becomes 07-Mar-1990.
                ' A value that is not a date leaves the cell blank.
                If IsDate(row("dob")) Then meMsg = Format(Convert.ToDateTime(row("dob")), "dd-MMM-yyyy") Else meMsg = ""
                ColNo = ColNo + 1
                ExcelSheet.Cells(RowNo, ColNo).Value = meMsg
                meMsg = row("mobile")
                ColNo = ColNo + 1
                ExcelSheet.Cells(RowNo, ColNo).Value = meMsg
                meMsg = row("phone")
                ColNo = ColNo + 1
                ExcelSheet.Cells(RowNo, ColNo).Value = meMsg
                i = i + 1
            Next row

            RowNo = RowNo + 1
            ColNo = 0
            ColNo = ColNo + 1
            ColNo = ColNo + 1
            ColNo = ColNo + 1
            ' Autofitting after every row is written sizes each column to its longest value.
            ExcelSheet.Columns.AutoFit()


            '-----------------
            ' footer()
            RowNo = RowNo + 3
            ColNo = 0
            ColNo = ColNo + 1
            ' The footer sits four rows below the last data row. With 10 records the data ends at
            ' row 15, and the footer goes in row 19.
            ExcelSheet.Cells(RowNo, 1).FONT.Name = "Courier New"
            ExcelSheet.Cells(RowNo, 1).Value = "Our software: Waves 09000000000"
            SharedExport.FormatRow_Merge(RowNo, 1, ExcelSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)

            '-----------------
            ' Write excel File
            If Open = "excel" Then
                ' Excel is made visible and not quit, so the user keeps working in the saved
                ' workbook.
                ExcelBook.SaveAs(ExcelFilename)
                ExcelApp.Visible = True
            ElseIf Open = "pdf" Then
                ' Only this sheet is exported, at minimum quality, for pages 1 to 10. It includes
                ' document properties, ignores print areas and opens the PDF after publishing.
                ExcelSheet.ExportAsFixedFormat(Microsoft.Office.Interop.Excel.XlFixedFormatType.xlTypePDF, pdfFilename, Microsoft.Office.Interop.Excel.XlFixedFormatQuality.xlQualityMinimum, _
                                               True, True, 1, 10, True)
            Else
                ExcelBook.SaveAs(ExcelFilename)

                ExcelApp.Quit()
            End If

            releaseObject(ExcelApp)
            releaseObject(ExcelBook)
            releaseObject(ExcelSheet)
        Catch ex As Exception
            MsgBox(ex.ToString)
            ' On failure the workbook is closed without saving and Excel is quit before the COM
            ' objects are passed to releaseObject.
            If ExcelBook IsNot Nothing Then ExcelBook.Close(False)
            ExcelApp.Quit()
            releaseObject(ExcelSheet)
            releaseObject(ExcelBook)
            releaseObject(ExcelApp)
        Finally
            ' This runs on both the success and failure paths, so the cursor is always restored.
            ExcelApp = Nothing
            ExcelBook = Nothing
            ExcelSheet = Nothing
            ColNo = 0 : RowNo = 0
            Me.Cursor = Cursors.Default
        End Try
        ' The overlay closes after the Try block, so after an error it closes only once the
        ' message box has been dismissed.
        pleasewaitform.Close()
        WaitShadow.Close()

    End Sub

    ''' <summary>
    ''' Disables this form while the mail form is open. The busy overlay is shown and then closed
    ''' straight away.
    ''' </summary>
    Private Sub Email_send()

        Me.Enabled = False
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

        Dim meSub As String = "C.R.M. Report"
        '----------------------
        Me.Enabled = False
        ShadowForm2.Close()
        ShadowForm2.Show()
        ' Passes the mailer this form's name and its grid, set before the mail form is aligned and
        ' focused.
        WavesMailerForm.meLoadFrom = Me.Name
        WavesMailerForm.meFocusTo = DGV
        WavesMailerForm.txtTo.Text = ""
        WavesMailerForm.txtSubject.Text = meSub
        WavesMailerForm.txtMessage.Text = "Dear Sir," + vbCrLf + "Please find herewith your C.R.M. Report." + vbCrLf + vbCrLf + "Thanks"
        '----------------------
        WavesMailerForm.DGV.Rows.Add()
        ' The row is added first so that index 0 exists. The note cell then holds the path from
        ' the most recent export.
        WavesMailerForm.DGV.Rows(0).Cells("note").Value = ExcelFilename
        '----------------------
        ShadowForm2.ShadoAlign(WavesMailerForm)
        WavesMailerForm.txtTo.Focus()
        ' This is called last, after the recipient, subject, message and attachment fields are
        ' filled in.
        WavesMailerForm.Get_email_id()
        '----------------------
    End Sub

    ''' <summary>
    ''' Disables the grid and footer panels and shows the "menu" overlay. Focus moves to the
    ''' telephone-book button so the menu can be used from the keyboard.
    ''' </summary>
    Private Sub pbPrint_Click(sender As Object, e As EventArgs) Handles pbPrint.Click
        'disable control
        panelDGV.Enabled = False
        panelFooter.Enabled = False
        Shadow("menu")
        btnRptTelephoneBook.Focus()
    End Sub

    Private Sub pbSMS_Click(sender As Object, e As EventArgs) Handles pbSMS.Click

        Me.Enabled = False
        ShadowForm2.Close()
        ShadowForm2.Show()
        WavesSMSForm.meLoadFrom = Me.Name
        WavesSMSForm.meFocusTo = DGV
        ' These strings name the DGV columns that the SMS form reads for the number, the name and
        ' the code.
        WavesSMSForm.myMobileName = "mobile"
        WavesSMSForm.mySendName = "cname"
        WavesSMSForm.mySendCode = "code"
        ' "SELECTED" is made read-only, so recipients come from the grid rather than from typed
        ' text.
        WavesSMSForm.txtTo.Text = "SELECTED"
        WavesSMSForm.txtTo.ReadOnly = True
        WavesSMSForm.myDGV = DGV
        ' #Name# and #Code# are placeholders, filled from the cname and code columns named above.
        WavesSMSForm.txtMessage.Text = "Dear #Name#, Thanks for Connecting with us. Your id is #Code# from " + Setting.SmsSignature
        ShadowForm2.ShadoAlign(WavesSMSForm)
        WavesSMSForm.txtTo.Focus()

    End Sub

End Class
