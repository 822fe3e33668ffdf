' Builds a ledger book report as an Excel workbook through Office interop, and runs the
' print/export panel that sits over the grid. ReportExport reads the grid rows and the form's
' company, book, date and total fields. It writes a header block, a column heading row, one sheet
' row per grid row, a totals row and a footer. It then saves the workbook, publishes it as PDF, or
' ends Excel processes. The panel buttons hide the panel and run Report with a mode string behind
' a wait form, or hand off to the export label's handler. The option text boxes share focus
' colouring and key handling.
Imports System.IO
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop
Imports WelsaVel.SharedExport
Partial Class Entrybookform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Open selects the output: "excel" saves an .xls file and shows Excel, "pdf" publishes the
    ''' sheet, and any other value writes no file.
    ''' </summary>
    Public Sub ReportExport(ByVal Open As String)
        Dim exApp As New Microsoft.Office.Interop.Excel.Application
        Dim exBook As Microsoft.Office.Interop.Excel.Workbook
        Dim exSheet As Microsoft.Office.Interop.Excel.Worksheet
        ' Excel cells are 1-based. cl holds the last column written, so each "cl = cl + 1" moves
        ' to the next column before a cell is filled.
        Dim cl As Integer = 0
        Dim rw As Integer = 1
        Dim myfilecount As Integer = 0
        Dim myfile, myfileonly As String
        Dim myadd As String = String.Empty
        ' Picks the first free file number. In the loop the count only rises when a file equals
        ' book_<current count>.xls, in the order the files are listed. For example, book_0.xls then
        ' book_1.xls gives 2, so book_2.xls is written. Files in subfolders are listed but never
        ' match the full path. Any number still taken after the loop is then skipped.
        For Each foundFile As String In My.Computer.FileSystem.GetFiles(My.Application.Info.DirectoryPath + "\reports", Microsoft.VisualBasic.FileIO.SearchOption.SearchAllSubDirectories, "book_*.xls")
            If Trim(UCase(foundFile)) = UCase(My.Application.Info.DirectoryPath + "\REPORTS\book_" & myfilecount & ".XLS") Then
                myfilecount = myfilecount + 1
            End If

        Next
        Do While My.Computer.FileSystem.FileExists(My.Application.Info.DirectoryPath + "\reports\book_" & myfilecount & ".xls")
            myfilecount = myfilecount + 1
        Loop
        ' myfile is the .xls path used by SaveAs. myfileonly is the same path without an extension
        ' and is passed to the PDF export.
        myfile = My.Application.Info.DirectoryPath + "\reports\book_" & myfilecount & ".xls"
        myfileonly = My.Application.Info.DirectoryPath + "\reports\book_" & myfilecount

        Try
            ' The wait cursor is set back in Finally, so it is restored even when Excel raises an
            ' error.
            Me.Cursor = Cursors.WaitCursor
            exBook = exApp.Workbooks.Add
            exSheet = exBook.ActiveSheet

            ' Excel limits sheet names to 31 characters, so only the first 30 characters of the
            ' book name are used.
            exSheet.Name = Microsoft.VisualBasic.Left(myBookName, 30)
            cl = 1
            rw = 1
            ' Rows 1 to 5 share one pattern: mark the row's merge cell, put the text in column 2,
            ' then let FormatRow apply the Merge style across the six report columns.
            exSheet.Cells(rw, 6).MergeCells = True
            exSheet.Cells(rw, 2).Value = compname
            FormatRow(rw, 6, exSheet, StyleExcel.Merge, StyleExcel.Ledger, Drawing.Color.Navy, Drawing.Color.White, 8)
            rw = rw + 1
            exSheet.Cells(rw, 6).MergeCells = True
            exSheet.Cells(rw, 2).Value = companyadd
            FormatRow(rw, 6, exSheet, StyleExcel.Merge, StyleExcel.Ledger, Drawing.Color.Navy, Drawing.Color.White, 2)
            rw = rw + 1
            exSheet.Cells(rw, 6).MergeCells = True
            exSheet.Cells(rw, 2).Value = companyAdd1 + " " + companyAdd2
            FormatRow(rw, 6, exSheet, StyleExcel.Merge, StyleExcel.Ledger, Drawing.Color.Navy, Drawing.Color.White, 2)
            rw = rw + 1
            exSheet.Cells(rw, 6).MergeCells = True
            exSheet.Cells(rw, 2).Value = myBookName
            FormatRow(rw, 6, exSheet, StyleExcel.Merge, StyleExcel.Ledger, Drawing.Color.Navy, Drawing.Color.White, 2)
            ' cl is 1 here, so this range covers column A only, and its width is fitted to the
            ' text written so far.
            exSheet.Range(exSheet.Cells(rw, cl), exSheet.Cells(rw, 1)).EntireColumn.AutoFit()

            rw = rw + 1
            exSheet.Cells(rw, 6).MergeCells = True
            exSheet.Cells(rw, 2).Value = "From " + CStr(myFromDate) + " To " + CStr(myToDate)
            FormatRow(rw, 6, exSheet, StyleExcel.Merge, StyleExcel.Ledger, Drawing.Color.Navy, Drawing.Color.White, 2)
            exSheet.Range(exSheet.Cells(rw, cl), exSheet.Cells(rw, 1)).EntireColumn.AutoFit()
            ' cl is reset to 0 so that the first increment below lands on column 1.
            cl = 0

            rw = rw + 1

            cl = cl + 1
            ' Row 6 holds the six column headings. Its column order must match the order in which
            ' the data loop fills each row.
            exSheet.Cells(rw, cl).Value = "Date"
            FormatRow(rw, cl, exSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)
            cl = cl + 1
            exSheet.Cells(rw, cl).Value = "Type"
            FormatRow(rw, cl, exSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Drawing.Color.Blue, Drawing.Color.Silver, 2)
            cl = cl + 1
            exSheet.Cells(rw, cl).Value = "Party Name"
            FormatRow(rw, cl, exSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)
            cl = cl + 1
            exSheet.Cells(rw, cl).Value = "Remark"
            FormatRow(rw, cl, exSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)
            cl = cl + 1
            exSheet.Cells(rw, cl).Value = "Debit"
            FormatRow(rw, cl, exSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)
            cl = cl + 1
            exSheet.Cells(rw, cl).Value = "Credit"
            FormatRow(rw, cl, exSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)


            ' Each grid row becomes one sheet row. With 3 grid rows, data fills rows 7 to 9, the
            ' totals go in row 10 and the footer in row 13.
            For k As Integer = 0 To DGV.Rows.Count - 1
                rw = rw + 1
                cl = 0
                cl = cl + 1
                ' The "@" text format stops Excel from converting date, type, name and remark
                ' values into numbers or dates of its own.
                exSheet.Cells(rw, cl).NumberFormat = "@"
                exSheet.Cells(rw, cl).Value = DGV("colDate", k).Value
                FormatRow(rw, cl, exSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Drawing.Color.Black, Drawing.Color.White)
                cl = cl + 1
                exSheet.Cells(rw, cl).NumberFormat = "@"
                exSheet.Cells(rw, cl).Value = DGV("colType", k).Value
                FormatRow(rw, cl, exSheet, StyleExcel.SubHeading, StyleExcel.Ledger, Drawing.Color.Black, Drawing.Color.White)
                cl = cl + 1
                exSheet.Cells(rw, cl).NumberFormat = "@"
                ' The party cell holds at most 20 characters of the name, a space, and at most 10
                ' of the city. A 25-character name therefore keeps only its first 20 characters.
                exSheet.Cells(rw, cl).Value = Microsoft.VisualBasic.Left(DGV("colName", k).Value, 20) + " " + Microsoft.VisualBasic.Left(DGV("city", k).Value, 10)
                FormatRow(rw, cl, exSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Drawing.Color.Black, Drawing.Color.White)
                cl = cl + 1
                exSheet.Cells(rw, cl).NumberFormat = "@"
                exSheet.Cells(rw, cl).Value = DGV("colRemark1", k).Value
                FormatRow(rw, cl, exSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Drawing.Color.Black, Drawing.Color.White)
                cl = cl + 1
                ' "#.00" always shows two decimals but no leading zero. For example, 1250.5 shows
                ' as 1250.50 and 0.5 shows as .50.
                exSheet.Cells(rw, cl).NumberFormat = "#.00"
                exSheet.Cells(rw, cl).Value = DGV("colDebit", k).Value
                FormatRow(rw, cl, exSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Drawing.Color.Black, Drawing.Color.White)
                cl = cl + 1
                exSheet.Cells(rw, cl).NumberFormat = "#.00"
                exSheet.Cells(rw, cl).Value = DGV("colCredit", k).Value
                FormatRow(rw, cl, exSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Drawing.Color.Black, Drawing.Color.White)

            Next
            ' This is the totals row. Columns 1 to 3 get only the heading style, so the band stays
            ' coloured across the full width.
            cl = 0
            rw = rw + 1

            cl = cl + 1
            FormatRow(rw, cl, exSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)
            cl = cl + 1
            FormatRow(rw, cl, exSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Drawing.Color.Blue, Drawing.Color.Silver, 2)
            cl = cl + 1
            FormatRow(rw, cl, exSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)
            cl = cl + 1
            exSheet.Cells(rw, cl).Value = "Totals"
            FormatRow(rw, cl, exSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)

            cl = cl + 1
            ' Val reads the leading number of the total. A value of "0", a negative value or
            ' non-numeric text prints "-" instead of a figure, while "1250.5" prints as 1250.50.
            If Val(Debit_Total) > 0 Then
                exSheet.Cells(rw, cl).Value = Debit_Total
                exSheet.Cells(rw, cl).NumberFormat = "#.00"
            Else
                exSheet.Cells(rw, cl).Value = "-"
            End If
            FormatRow(rw, cl, exSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)

            cl = cl + 1
            If Val(Credit_Total) > 0 Then
                exSheet.Cells(rw, cl).Value = Credit_Total
                exSheet.Cells(rw, cl).NumberFormat = "#.00"
            Else
                exSheet.Cells(rw, cl).Value = "-"
            End If
            FormatRow(rw, cl, exSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)

            ' This fits every column again now that all data rows are written, which widens
            ' columns beyond the header-only fit done earlier.
            exSheet.Columns.AutoFit()
            ' Adding 3 leaves two empty rows between the totals and the footer line.
            rw = rw + 3
            cl = 0
            cl = cl + 1
            exSheet.Cells(rw, 6).MergeCells = True
            exSheet.Cells(rw, 6).FONT.Name = "Courier New"
            exSheet.Cells(rw, 6).Value = "Our software: Northwind Systems 0000000000"
            FormatRow_Merge(rw, 1, exSheet, StyleExcel.Merge, StyleExcel.SubHeading, Drawing.Color.Blue, Drawing.Color.White, 0, 6)

            If Open = "excel" Then
                exBook.SaveAs(myfile)
                exApp.Visible = True
            ElseIf Open = "pdf" Then
                ' The arguments ask for minimum quality, include the document properties, ignore
                ' print areas, publish pages 1 to 10 only, and open the PDF afterwards.
                exSheet.ExportAsFixedFormat(Microsoft.Office.Interop.Excel.XlFixedFormatType.xlTypePDF, myfileonly, Microsoft.Office.Interop.Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True, Missing.Value)
            Else
                ' This branch ends every running process named EXCEL, not only the instance
                ' started above.
                For Each p As Process In System.Diagnostics.Process.GetProcesses()
                    If p.ProcessName = "EXCEL" Then
                        p.Kill()
                    End If
                Next
            End If
            ' releaseObject receives the application first, then the workbook, then the sheet.
            releaseObject(exApp)
            releaseObject(exBook)
            releaseObject(exSheet)
        Catch ex As System.Exception
            ' Any failure in building or saving the workbook is shown as the full exception text
            ' and is not passed on.
            MsgBox(ex.ToString)
        Finally
            ' Clearing the references and the counters happens on both the success path and the
            ' error path.
            exApp = Nothing
            exBook = Nothing
            exSheet = Nothing
            cl = 0
            rw = 0
            Me.Cursor = Cursors.Default
        End Try


    End Sub
#Region "FROM PRINT/EXPORT PANEL"
    Private Sub btnCancel_Enter(sender As Object, e As EventArgs) Handles btnCancel.Enter
        ' Focus colouring: entering turns the button white on blue, and leaving restores blue on
        ' white.
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub
    Private Sub btnCancel_Leave(sender As Object, e As EventArgs) Handles btnCancel.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Hides the panel and its shadow, then gives control back to the header, footer and grid
        ' with focus on the grid. The Escape key in txtAll_KeyDown repeats these steps.
        panelPrintControl.Visible = False
        panelPrintShadow.Visible = False
        panelFooter.Enabled = True
        panelHeader.Enabled = True
        DGV.Enabled = True : DGV.Focus()

    End Sub
    Private Sub btnView_Click(sender As Object, e As EventArgs) Handles btnView.Click
        Dim pd As New Printing.PrintDocument
        panelPrintControl.Visible = False
        panelPrintShadow.Visible = False
        Me.Focus()
        Me.Refresh()
        ' Report runs on the UI thread and blocks painting until it returns. The explicit Refresh
        ' calls make the wait form and its message appear before that work starts.
        WaitShadow.Show() : WaitShadow.ShadoAlign(pleasewaitform)
        WaitShadow.Refresh()
        Me.Refresh()
        pleasewaitform.lblMsg1.Text = "Generating Report"
        pleasewaitform.Refresh()
        ' The mode string "VIEW" is passed to Report. btnPrintFinal_Click follows the same path
        ' with "PRINT".
        Report("VIEW")
        pleasewaitform.Close()
        WaitShadow.Close()
        panelFooter.Enabled = True
        panelHeader.Enabled = True
        DGV.Enabled = True : DGV.Focus()
    End Sub

    Private Sub btnPrintFinal_Click(sender As Object, e As EventArgs) Handles btnPrintFinal.Click
        Dim pd As New Printing.PrintDocument
        panelPrintControl.Visible = False
        panelPrintShadow.Visible = False
        Me.Focus()
        Me.Refresh()
        WaitShadow.Show() : WaitShadow.ShadoAlign(pleasewaitform)
        WaitShadow.Refresh()
        Me.Refresh()
        pleasewaitform.lblMsg1.Text = "Generating Report"
        pleasewaitform.Refresh()
        Report("PRINT")
        pleasewaitform.Close()
        WaitShadow.Close()
        ' Unlike the view path, this path also sets the form itself back to enabled before the
        ' panels and grid are re-enabled.
        Me.Focus() : Me.Enabled = True
        panelFooter.Enabled = True
        panelHeader.Enabled = True
        DGV.Enabled = True : DGV.Focus()
    End Sub

    Private Sub btnExportFinal_Click(sender As Object, e As EventArgs) Handles btnExportFinal.Click
        ' Runs the export label's click handler and passes the label as the sender, so both
        ' controls share one export path.
        LblExportCmd_Click(LblExportCmd, New System.EventArgs())
    End Sub

    Private Sub txtPage_Enter(sender As Object, e As EventArgs) Handles txtNewLine.Enter, txtPEno.Enter, txtPBno.Enter, txtPSno.Enter, txtPVch.Enter, txtPage.Enter, txtStyle.Enter, txtPaper.Enter, txtMerge.Enter


        sender.ForeColor = Color.White
        ' The Enter and Leave handlers pair up: entering a field colours it white on blue.
        sender.BackColor = Color.Blue


    End Sub
    Private Sub txtPage_Leave(sender As Object, e As EventArgs) Handles txtNewLine.Leave, txtPEno.Leave, txtPBno.Leave, txtPSno.Leave, txtPVch.Leave, txtPage.Leave, txtStyle.Leave, txtPaper.Leave, txtMerge.Leave
        sender.ForeColor = Color.Blue
        ' On leaving, the background returns to the panel's own colour, so the field blends back
        ' into the panel.
        sender.BackColor = panelPrintControl.BackColor
    End Sub

    ''' <summary>
    ''' txtNewLine and txtMerge are not in this list, so Escape and PageDown do nothing while focus
    ''' is in either of them.
    ''' </summary>
    Private Sub txtAll_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPEno.KeyDown, txtPBno.KeyDown, txtPSno.KeyDown, txtPVch.KeyDown, txtPage.KeyDown, txtStyle.KeyDown, txtPaper.KeyDown
        If e.KeyCode = Keys.Escape Then
            panelPrintControl.Visible = False
            panelPrintShadow.Visible = False
            panelFooter.Enabled = True
            panelHeader.Enabled = True
            DGV.Enabled = True : DGV.Focus()
        ElseIf e.KeyCode = Keys.PageDown Then
            ' PageDown runs the same steps as pressing the View button.
            btnView_Click(btnView, New System.EventArgs())
        End If


    End Sub
    Private Sub txtStyle_KeyPress(eventSender As Object, eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtStyle.KeyPress
        Dim KeyAscii As Short = Microsoft.VisualBasic.Asc(eventArgs.KeyChar)
        ' ChangeTextForAll receives the key code together with the comma-separated list of values
        ' this field may show.
        ChangeTextForAll(Me, KeyAscii, txtStyle, "With Narration,Without Narration")
        ' Pressing Enter moves focus along a fixed chain: txtStyle, then txtPage, then txtPVch,
        ' then txtPSno.
        If KeyAscii = 13 Then txtPage.Focus()
        KeyAscii = 0
        ' KeyChar is replaced with character 0, and since KeyAscii was just set to 0, Handled is
        ' set for every key. Typed text therefore never reaches the box; only ChangeTextForAll can
        ' change it.
        eventArgs.KeyChar = Microsoft.VisualBasic.Chr(KeyAscii)
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtPage_KeyPress(eventSender As Object, eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPage.KeyPress
        Dim KeyAscii As Short = Microsoft.VisualBasic.Asc(eventArgs.KeyChar)
        ' This field cycles through three book layouts. Handled is set on every key press, so the
        ' box keeps only the text that ChangeTextForAll gives it.
        ChangeTextForAll(Me, KeyAscii, txtPage, "Simple Book,Detailed Book,T-Format Book")
        If KeyAscii = 13 Then txtPVch.Focus()
        KeyAscii = 0
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
    Private Sub txtPVch_KeyPress(eventSender As Object, eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtPVch.KeyPress
        Dim KeyAscii As Short = Microsoft.VisualBasic.Asc(eventArgs.KeyChar)
        ' This field accepts only the values Yes and No, and Enter moves focus on to txtPSno.
        ChangeTextForAll(Me, KeyAscii, txtPVch, "Yes,No")
        If KeyAscii = 13 Then txtPSno.Focus()
        KeyAscii = 0
        If KeyAscii = 0 Then
            eventArgs.Handled = True
        End If
    End Sub
#End Region
End Class
