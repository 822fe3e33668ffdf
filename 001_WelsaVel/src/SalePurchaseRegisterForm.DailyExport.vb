' Builds a daily register workbook from the rows of the form's grid and either saves it for Excel,
' exports it as PDF, or discards it, depending on the Open argument. ReportExport_Daily first
' picks a numbered file name under the reports folder. It then writes a company banner from
' compname, companyadd, companyAdd1 and companyAdd2, a header row, one sheet row per DGV row, a
' totals row taken from the form's total labels, and a footer line. Cell styling is delegated to
' SharedExport.FormatRow and FormatRow_Merge. DGV must have the columns month, debit, credit,
' monthly and balance.
Imports System.Data.SqlClient
Imports System.IO
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports Microsoft.VisualBasic.FileIO
Imports System.Runtime.InteropServices
Imports Microsoft.VisualBasic.ApplicationServices
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Linq
Imports System.Windows.Forms
Imports System.Drawing
Imports System.IO.Path
Imports System.Drawing.Color
Imports System.Math
Partial Friend Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

    Sub ReportExport_Daily(ByVal Open As String)
        Dim Row As Integer = 0
        Dim RowS As Integer = 1
        Dim rateLog As Integer
        Dim MExcel_Path As String
        Dim MExcel_PathPDF As String
        Dim MExcel_File As String = String.Empty
        Dim ExcelApp As New Microsoft.Office.Interop.Excel.Application
        Dim Wb As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim Ws As Microsoft.Office.Interop.Excel.Worksheet = Nothing

        ' rateLog starts at 0 and only advances when the enumeration reaches the current candidate
        ' name, so the result depends on the order GetFiles returns files. For example, with files
        ' returned as register_0 then register_1, rateLog ends at 2. Files in subdirectories are
        ' listed but never match, because the comparison path puts the file directly under
        ' REPORTS.
        For Each foundFile As String In My.Computer.FileSystem.GetFiles(My.Application.Info.DirectoryPath & "\reports", FileIO.SearchOption.SearchAllSubDirectories, meLoadAs & "register_*.xls")

            ' Both sides are upper-cased, so the match ignores case.
            If (Trim(UCase(foundFile)) = UCase(My.Application.Info.DirectoryPath & "\REPORTS\" & meLoadAs & "register_" & rateLog & ".XLS")) Then
                rateLog = rateLog + 1
            End If
        Next

        MExcel_Path = My.Application.Info.DirectoryPath & "\reports\" & meLoadAs & "register_" & rateLog & ".xls"
        ' This is the same base name without the .xls extension and is used only as the PDF export
        ' target.
        MExcel_PathPDF = My.Application.Info.DirectoryPath & "\reports\" & meLoadAs & "register_" & rateLog

        MExcel_File = String.Empty
        Try
            Wb = ExcelApp.Workbooks.Add

            Ws = Wb.ActiveSheet

            ' Excel rejects sheet names longer than 31 characters, so meLoadAs is cut to its first
            ' 30.
            Ws.Name = Microsoft.VisualBasic.Left(meLoadAs, 30)
            Row = 1
            RowS = 1
            ' Each of the banner rows (rows 1 to 5) marks column 5 as merged and puts its text in
            ' column 2 before styling.
            Ws.Cells(RowS, 5).MergeCells = True
            Ws.Cells(RowS, 2).Value = compname
            SharedExport.FormatRow(RowS, 5, Ws, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 8)

            RowS = RowS + 1
            Ws.Cells(RowS, 5).MergeCells = True
            Ws.Cells(RowS, 2).Value = companyadd
            SharedExport.FormatRow(RowS, 5, Ws, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)

            RowS = RowS + 1
            Ws.Cells(RowS, 5).MergeCells = True
            Ws.Cells(RowS, 2).Value = companyAdd1 & " " & companyAdd2
            SharedExport.FormatRow(RowS, 5, Ws, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)

            RowS = RowS + 1
            Ws.Cells(RowS, 5).MergeCells = True
            Ws.Cells(RowS, 2).Value = StrConv(meLoadAs, VbStrConv.ProperCase) & " Register Daily"
            SharedExport.FormatRow(RowS, 5, Ws, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            ' Row is still 1 here, so this range is column A alone, and only that column is
            ' auto-fitted.
            Ws.Range(Ws.Cells(RowS, Row), Ws.Cells(RowS, 1)).EntireColumn.AutoFit()

            RowS = RowS + 1
            Ws.Cells(RowS, 5).MergeCells = True
            Ws.Cells(RowS, 2).Value = ""
            SharedExport.FormatRow(RowS, 5, Ws, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            Ws.Range(Ws.Cells(RowS, Row), Ws.Cells(RowS, 1)).EntireColumn.AutoFit()

            ' Row becomes a column cursor that is incremented before each write, so the header
            ' cells land in columns 1 to 5 of row 6.
            Row = 0

            RowS = RowS + 1
            Row = Row + 1
            Ws.Cells(RowS, Row).Value = "Date"
            SharedExport.FormatRow(RowS, Row, Ws, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            Row = Row + 1
            Ws.Cells(RowS, Row).Value = "Debit"
            SharedExport.FormatRow(RowS, Row, Ws, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            Row = Row + 1
            Ws.Cells(RowS, Row).Value = "Credit"
            SharedExport.FormatRow(RowS, Row, Ws, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            Row = Row + 1
            Ws.Cells(RowS, Row).Value = "Daily"
            SharedExport.FormatRow(RowS, Row, Ws, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            Row = Row + 1
            Ws.Cells(RowS, Row).Value = "Balance"
            SharedExport.FormatRow(RowS, Row, Ws, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            ' Data starts at row 7. With three grid rows, data fills rows 7 to 9, totals go to row
            ' 10 and the footer to row 13.
            For X As Integer = 0 To DGV.Rows.Count - 1
                RowS = RowS + 1
                Row = 0

                Row = Row + 1
                ' The text format "@" keeps the month value literal; the monthly and balance cells
                ' below also use text format, while the debit and credit cells use "#.00".
                Ws.Cells(RowS, Row).NumberFormat = "@"
                Ws.Cells(RowS, Row).Value = DGV.Item("month", X).Value
                SharedExport.FormatRow(RowS, Row, Ws, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.Ledger, Color.Black, Color.White, 0)

                Row = Row + 1
                Ws.Cells(RowS, Row).NumberFormat = "#.00"
                Ws.Cells(RowS, Row).Value = DGV.Item("debit", X).Value
                SharedExport.FormatRow(RowS, Row, Ws, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)

                Row = Row + 1
                Ws.Cells(RowS, Row).NumberFormat = "#.00"
                Ws.Cells(RowS, Row).Value = DGV.Item("credit", X).Value
                SharedExport.FormatRow(RowS, Row, Ws, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)

                Row = Row + 1
                Ws.Cells(RowS, Row).NumberFormat = "@"
                Ws.Cells(RowS, Row).Value = DGV.Item("monthly", X).Value
                SharedExport.FormatRow(RowS, Row, Ws, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)

                Row = Row + 1
                Ws.Cells(RowS, Row).NumberFormat = "@"
                Ws.Cells(RowS, Row).Value = DGV.Item("balance", X).Value
                SharedExport.FormatRow(RowS, Row, Ws, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
            Next

            Row = 0

            RowS = RowS + 1

            Row = Row + 1
            Ws.Cells(RowS, Row).Value = "Totals"
            SharedExport.FormatRow(RowS, Row, Ws, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            Row = Row + 1
            ' Totals come from the label texts as displayed and are not summed from the sheet.
            Ws.Cells(RowS, Row).Value = lblTotDebit.Text
            Ws.Cells(RowS, Row).NumberFormat = "#.00"
            SharedExport.FormatRow(RowS, Row, Ws, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            Row = Row + 1
            Ws.Cells(RowS, Row).Value = lblTotCredit.Text
            Ws.Cells(RowS, Row).NumberFormat = "#.00"
            SharedExport.FormatRow(RowS, Row, Ws, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            Row = Row + 1
            Ws.Cells(RowS, Row).Value = lblTotMonth.Text
            Ws.Cells(RowS, Row).NumberFormat = "#.00"
            SharedExport.FormatRow(RowS, Row, Ws, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            Row = Row + 1
            Ws.Cells(RowS, Row).Value = "-"
            SharedExport.FormatRow(RowS, Row, Ws, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            ' Auto-fit runs after all data and totals are in place, so column widths account for
            ' every row.
            Ws.Columns.AutoFit()

            ' The footer goes three rows below the totals. Its text is placed in column 6, and the
            ' merge styling is applied from column 1 with 6 as the final argument.
            RowS = RowS + 3
            Row = 0
            Row = Row + 1
            Ws.Cells(RowS, 6).MergeCells = True
            Ws.Cells(RowS, 6).FONT.Name = "Courier New"
            Ws.Cells(RowS, 6).Value = "Our software: Waves 09000000000"
            SharedExport.FormatRow_Merge(RowS, 1, Ws, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.White, 0, 6)

            ' Open is compared case-sensitively. "excel" saves the workbook as .xls and shows the
            ' Excel window.
            If (Open = "excel") Then
                Wb.SaveAs(MExcel_Path)
                ExcelApp.Visible = True
            ElseIf (Open = "pdf") Then
                ' The arguments are PDF type, target path, minimum quality, document properties
                ' included, print areas ignored, pages 1 to 10, and open after publishing.
                Ws.ExportAsFixedFormat(XlFixedFormatType.xlTypePDF, MExcel_PathPDF, XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)
            Else
                ' Any other value terminates every process named exactly EXCEL, not only the
                ' instance created here.
                Dim procs() As Process = Process.GetProcesses()
                For Each proc As Process In procs
                    If proc.ProcessName = "EXCEL" Then
                        proc.Kill()
                    End If
                Next
            End If


            ' These calls are reached only when no exception occurred earlier in the Try block.
            releaseObject(ExcelApp)
            releaseObject(Wb)
            releaseObject(Ws)

        Catch ex As Exception
            ' The full exception text is shown and the method returns. The Finally block still
            ' runs first.
            MsgBox(ex.ToString)
            Exit Sub
        Finally
            ' Clearing the local references happens on both the success path and the error path.
            ExcelApp = Nothing
            Wb = Nothing
            Ws = Nothing
            Row = 0
            RowS = 0
        End Try
    End Sub

End Class
