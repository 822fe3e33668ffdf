' Writes the form's monthly grid into a new Excel workbook through Office interop, then saves it
' and shows Excel, exports it to PDF, or discards it, as the caller's argument chooses. The single
' method first notes the Excel processes already running and picks an unused numbered file name in
' the reports folder. It then fills the sheet from the top down: a heading block, a column header,
' one row per grid row, a totals row and a footer. A shared row counter and column counter carry
' the write position from one block to the next, so the blocks must be written in this order. The
' Catch and Finally blocks close the workbook on error and restore the cursor.
Imports Microsoft.Office.Interop

Imports System.Net.Mail
Imports System.Web
Imports System.Data.SqlClient
Imports System.IO
Imports System.Math
Imports System.Web.UI.WebControls
Imports System.Web.UI
Imports Newtonsoft.Json
Imports NCalc
Imports System.DirectoryServices
Imports ZXing
Partial Public Class GPreportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Open picks the output. "excel" saves the workbook and shows Excel, "pdf" exports the sheet,
    ''' and anything else ends the Excel process it started without saving.
    ''' </summary>
    Public Sub ReportExport_Monthly(ByVal Open As String)
        ' The EXCEL processes already running, so that the last branch below ends only the one
        ' started here.
        Dim excelBefore As Process() = System.Diagnostics.Process.GetProcessesByName("EXCEL")
        ' Created after the snapshot above, so the Excel process this starts is not in excelBefore
        ' and can be told apart from it later.
        Dim ExcelApp As New Excel.Application
        Dim ExcelBook As Excel.Workbook = Nothing
        Dim ExcelSheet As Excel.Worksheet = Nothing

        Dim intcolumn As Integer = 0
        Dim introw As Integer = 1
        ' The number put into the file name; it is raised until neither an .xls nor a .pdf with
        ' that number exists.
        Dim intmaxids As Integer = 0

        For Each foundFile As String In My.Computer.FileSystem.GetFiles(My.Application.Info.DirectoryPath & "\reports", FileIO.SearchOption.SearchAllSubDirectories, meLoadAs & "register_*.xls")
            ' This raises the number only when the file found is exactly the current candidate, so
            ' the result depends on the order the files are listed in; the Do While below settles
            ' any gap.
            If Trim(UCase(foundFile)) = UCase(My.Application.Info.DirectoryPath & "\REPORTS\" & meLoadAs & "register_" & intmaxids & ".XLS") Then intmaxids += 1
        Next
        ' Example: with register_0.xls and register_1.pdf present, 0 is taken by the .xls and 1 by
        ' the .pdf, so the number becomes 2. Checking both extensions keeps the Excel and PDF
        ' outputs of one run on the same number.
        Do While My.Computer.FileSystem.FileExists(My.Application.Info.DirectoryPath & "\reports\" & meLoadAs & "register_" & intmaxids & ".xls") OrElse My.Computer.FileSystem.FileExists(My.Application.Info.DirectoryPath & "\reports\" & meLoadAs & "register_" & intmaxids & ".pdf") : intmaxids += 1 : Loop

        Dim strexcelname As String = My.Application.Info.DirectoryPath & "\reports\" & meLoadAs & "register_" & intmaxids & ".xls"
        Dim strpdfname As String = My.Application.Info.DirectoryPath & "\reports\" & meLoadAs & "register_" & intmaxids
        Dim strname As String = ""

        Try

            Cursor = Cursors.WaitCursor

            ExcelBook = ExcelApp.Workbooks.Add
            ExcelSheet = ExcelBook.ActiveSheet
            ' Left keeps at most 30 characters, within Excel's limit on worksheet name length.
            ExcelSheet.Name = Microsoft.VisualBasic.Left(meLoadAs, 30)

            intcolumn = 1
            introw = 1

            ' Four heading rows follow: company name, two address lines and the report title. Each
            ' one advances introw once it is written.
            ExcelSheet.Cells(introw, 5).MergeCells = True
            ExcelSheet.Cells(introw, 2).Value = compname
            Call FormatRow(introw, 5, ExcelSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 8)
            introw += 1

            ExcelSheet.Cells(introw, 5).MergeCells = True
            ExcelSheet.Cells(introw, 2).Value = companyadd
            Call FormatRow(introw, 5, ExcelSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            introw += 1

            ExcelSheet.Cells(introw, 5).MergeCells = True
            ExcelSheet.Cells(introw, 2).Value = companyAdd1 & " " & companyAdd2
            Call FormatRow(introw, 5, ExcelSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            introw += 1

            ExcelSheet.Cells(introw, 5).MergeCells = True
            ' ProperCase turns a meLoadAs of "sales" into "Sales Register".
            ExcelSheet.Cells(introw, 2).Value = StrConv(meLoadAs, VbStrConv.ProperCase) & " Register"
            Call FormatRow(introw, 5, ExcelSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            ' With intcolumn still 1, this range is the single cell in column 1, so only the first
            ' column is autofitted here.
            ExcelSheet.Range(ExcelSheet.Cells(introw, intcolumn), ExcelSheet.Cells(introw, 1)).EntireColumn.AutoFit()

            intcolumn = 0
            introw += 1

            'DataGridView Header
            intcolumn += 1
            ExcelSheet.Cells(introw, intcolumn).Value = "Month"
            Call FormatRow(introw, intcolumn, ExcelSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            intcolumn += 1
            ExcelSheet.Cells(introw, intcolumn).Value = "Debit"
            Call FormatRow(introw, intcolumn, ExcelSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            intcolumn += 1
            ExcelSheet.Cells(introw, intcolumn).Value = "Credit"
            Call FormatRow(introw, intcolumn, ExcelSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            intcolumn += 1
            ExcelSheet.Cells(introw, intcolumn).Value = "Monthly"
            Call FormatRow(introw, intcolumn, ExcelSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            intcolumn += 1
            ExcelSheet.Cells(introw, intcolumn).Value = "Balance"
            Call FormatRow(introw, intcolumn, ExcelSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            ' Columns are read by name from DGV, so each of these five column names must exist in
            ' the grid. With no rows, the totals row comes right under the header.
            For r As Integer = 0 To DGV.Rows.Count - 1
                introw += 1
                intcolumn = 0

                intcolumn += 1 '1
                With ExcelSheet.Cells(introw, intcolumn)
                    ' Month, monthly and balance are stored as text ("@"), so Excel keeps them
                    ' exactly as shown in the grid. Debit and credit use "#.00", which shows 5 as
                    ' 5.00 and 0.5 as .50.
                    .NumberFormat = "@"
                    .Value = DGV.Item("month", r).Value
                End With
                Call FormatRow(introw, intcolumn, ExcelSheet, StyleExcel.SubHeading, StyleExcel.Ledger, Color.Black, Color.White, 0)

                intcolumn += 1 '2
                With ExcelSheet.Cells(introw, intcolumn)
                    .NumberFormat = "#.00"
                    .Value = DGV.Item("debit", r).Value
                End With
                Call FormatRow(introw, intcolumn, ExcelSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                intcolumn += 1 '3
                With ExcelSheet.Cells(introw, intcolumn)
                    .NumberFormat = "#.00"
                    .Value = DGV.Item("credit", r).Value
                End With
                Call FormatRow(introw, intcolumn, ExcelSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                intcolumn += 1 '4
                With ExcelSheet.Cells(introw, intcolumn)
                    .NumberFormat = "@"
                    .Value = DGV.Item("monthly", r).Value
                End With
                Call FormatRow(introw, intcolumn, ExcelSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                intcolumn += 1 '5
                With ExcelSheet.Cells(introw, intcolumn)
                    .NumberFormat = "@"
                    .Value = DGV.Item("balance", r).Value
                End With
                Call FormatRow(introw, intcolumn, ExcelSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
            Next
            intcolumn = 0
            introw += 1

            'Totals Header
            intcolumn += 1 '1
            ' The totals come from the form's label text rather than from sums over the rows
            ' written above, so they match what the form shows.
            ExcelSheet.Cells(introw, intcolumn).Value = "Totals"
            Call FormatRow(introw, intcolumn, ExcelSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            intcolumn += 1 '2
            ExcelSheet.Cells(introw, intcolumn).Value = lblTotAmount.Text
            ExcelSheet.Cells(introw, intcolumn).NumberFormat = "#.00"
            Call FormatRow(introw, intcolumn, ExcelSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            intcolumn += 1 '3
            ExcelSheet.Cells(introw, intcolumn).Value = lblTotCOST.Text
            ExcelSheet.Cells(introw, intcolumn).NumberFormat = "#.00"
            Call FormatRow(introw, intcolumn, ExcelSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            intcolumn += 1 '4
            ExcelSheet.Cells(introw, intcolumn).Value = lblTotGP.Text
            ExcelSheet.Cells(introw, intcolumn).NumberFormat = "#.00"
            Call FormatRow(introw, intcolumn, ExcelSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            intcolumn += 1 '5
            ExcelSheet.Cells(introw, intcolumn).Value = "-"
            Call FormatRow(introw, intcolumn, ExcelSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            ExcelSheet.Columns.AutoFit()

            ' Skips two blank rows before the footer line.
            introw += 3
            intcolumn = 0

            intcolumn += 1
            ' The footer text sits in column 6, and FormatRow_Merge is given columns 1 through 6
            ' for it.
            ExcelSheet.Cells(introw, 6).MergeCells = True
            ExcelSheet.Cells(introw, 6).FONT.Name = "Courier New"
            ExcelSheet.Cells(introw, 6).Value = "Our software: Bluepeak 09000000000"
            Call FormatRow_Merge(introw, 1, ExcelSheet, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 0, 6)

            ' The comparison is case-sensitive, so "Excel" or "PDF" falls to the last branch and
            ' the Excel process is ended.
            If Open = "excel" Then
                ' The workbook is saved and Excel is left open and visible for the user, so it is
                ' not quit here.
                ExcelBook.SaveAs(strexcelname)
                ExcelApp.Visible = True
            ElseIf Open = "pdf" Then
                ' Exports pages 1 to 10 of the sheet at minimum quality and opens the result after
                ' publishing. The workbook is then closed unsaved and Excel is quit.
                ExcelSheet.ExportAsFixedFormat(Excel.XlFixedFormatType.xlTypePDF, strpdfname, Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)
                ExcelBook.Close(False)
                ExcelApp.Quit()
            Else
                ' Any value other than "excel" or "pdf" ends the EXCEL process started here; the
                ' ones running before stay.
                For Each Process As Process In System.Diagnostics.Process.GetProcesses      'close open excel handle
                    If Process.ProcessName = "EXCEL" AndAlso Not excelBefore.Any(Function(b) b.Id = Process.Id) Then
                        Process.Kill()
                    End If
                Next
            End If
            ' These calls run only when no exception occurs. On an error, the Catch block closes
            ' the workbook and quits Excel.
            releaseObject(ExcelApp)
            releaseObject(ExcelBook)
            releaseObject(ExcelSheet)

        Catch ex As Exception
            ' ExcelBook is still Nothing if Workbooks.Add failed, so it is closed only when it was
            ' created.
            MsgBox(ex.ToString)
            If ExcelBook IsNot Nothing Then ExcelBook.Close(False)
            ExcelApp.Quit()
        Finally
            ' Runs on success and on error alike. Setting intcolumn and introw to Nothing makes
            ' them 0.
            ExcelApp = Nothing
            ExcelBook = Nothing
            ExcelSheet = Nothing

            intcolumn = Nothing
            introw = Nothing

            ' Restores the cursor set to WaitCursor at the start, even when an exception was
            ' shown.
            Cursor = Cursors.Default
        End Try
    End Sub
End Class
