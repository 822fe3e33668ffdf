' Builds a rate-list workbook in Excel from the rows of DGV, then saves it, shows it or publishes
' it as a PDF, depending on the Open argument. While a wait message is shown, ReportExport_Summary
' writes four company heading rows and two header rows, then one row per grid row after the first,
' and finally a footer line. The header rows group three sets of Q, P, N and M columns. It depends
' on the form-level ExcelFilename, the CompanyModule values and the FormatRow and FormatRow_Merge
' helpers for styling. Errors go to a message box, and the wait forms are closed whether or not
' the export succeeds.
Imports System.Data.OleDb
Imports System.IO
Imports System.Security.Cryptography
Imports MaterialSkin
Imports MaterialSkin.Controls
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class WineStoreParchaForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Open selects how the export ends: "excel", "pdf", or any other value, as handled by the
    ''' branch after the footer.
    ''' </summary>
    Sub ReportExport_Summary(Open As String)

        Dim Forapp As String = String.Empty
        ' WaitShadow is closed before Show, so each export starts from a freshly shown instance.
        WaitShadow.Close() : WaitShadow.Show() : WaitShadow.Refresh()
        ' The Refresh calls paint the message right away, because the export below runs on this
        ' thread and does not return to the message loop until it ends.
        WaitShadow.ShadoAlign(pleasewaitform) : pleasewaitform.lblMsg1.Text = "Exporting Report" : pleasewaitform.lblMsg2.Text = "to Excel file" : pleasewaitform.Refresh()

        ' The EXCEL processes already running, so that the last branch below ends only the one
        ' started here.
        Dim excelBefore As Process() = Process.GetProcessesByName("EXCEL")
        ' Creating the Application starts the EXCEL process that the last output branch looks for
        ' by comparing against excelBefore.
        Dim ExcelApp As New Excel.Application
        Dim ExcelWrkbk As Excel.Workbook = Nothing
        Dim ExcelWrksht As Excel.Worksheet = Nothing
        Dim exCol As Integer = 0, exRow As Integer = 1
        ' The time parts are not zero-padded, so an export at 14:05:09 ends the name with
        ' "_14_5_9".
        Dim fileName As String = "ParchaSummary_" & Now.Date & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
        ' ExcelFilename is not a local, so this path stays set on the form after the method
        ' returns.
        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\" & fileName & ".xls"
        ' This is the same path without the extension, and it is the name passed to the PDF
        ' export.
        Dim Excelfilename2PDF As String = My.Application.Info.DirectoryPath & "\reports\" & fileName
        Dim ExcelShowTitle As String = String.Empty


        Try


            Me.Cursor = Cursors.WaitCursor

            ExcelWrkbk = ExcelApp.Workbooks.Add
            ExcelWrksht = ExcelWrkbk.ActiveSheet


            ' Column 31 is the column passed to FormatRow for the four company heading rows; the
            ' heading text itself goes in column 2.
            Dim MergeCol As Integer = 31

            exCol = 1
            exRow = 1
            ExcelWrksht.Cells.Item(exRow, MergeCol).MergeCells = True
            ExcelWrksht.Cells(exRow, 2).Value = CompanyModule.compname
            FormatRow(exRow, MergeCol, ExcelWrksht, StyleExcel.Merge, StyleExcel.Ledger, Drawing.Color.Navy, Drawing.Color.White, 13)

            exRow += 1
            ExcelWrksht.Cells.Item(exRow, MergeCol).MergeCells = True
            ExcelWrksht.Cells(exRow, 2).Value = CompanyModule.companyadd
            FormatRow(exRow, MergeCol, ExcelWrksht, StyleExcel.Merge, StyleExcel.Ledger, Drawing.Color.Navy, Drawing.Color.White, 2)

            exRow += 1
            ExcelWrksht.Cells.Item(exRow, MergeCol).MergeCells = True
            ExcelWrksht.Cells(exRow, 2).Value = CompanyModule.companyAdd1 & " " & CompanyModule.companyAdd2
            FormatRow(exRow, MergeCol, ExcelWrksht, StyleExcel.Merge, StyleExcel.Ledger, Drawing.Color.Navy, Drawing.Color.White, 2)

            exRow += 1
            ExcelWrksht.Cells.Item(exRow, MergeCol).MergeCells = True
            Forapp = CompanyModule.compshort & " Rate List"
            ExcelWrksht.Cells(exRow, 2).Value = Forapp
            FormatRow(exRow, MergeCol, ExcelWrksht, StyleExcel.Merge, StyleExcel.Ledger, Drawing.Color.Navy, Drawing.Color.White, 2)
            ' Both ends of this range are in column 1, so only column A is autofitted here.
            ExcelWrksht.Range(ExcelWrksht.Cells(exRow, exCol), ExcelWrksht.Cells(exRow, 1)).EntireColumn.AutoFit()

            exCol = 0
            exRow += 1

            exCol += 1
            ExcelWrksht.Cells(exRow, exCol).Value = ""
            FormatRow(exRow, exCol, ExcelWrksht, StyleExcel.TopHeading, StyleExcel.SubHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)

            exCol += 1
            ExcelWrksht.Cells(exRow, exCol).Value = ""
            FormatRow(exRow, exCol, ExcelWrksht, StyleExcel.TopHeading, StyleExcel.SubHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)

            exCol += 1
            ' Each group title is written to its first column, and FormatRow_Merge receives the
            ' last column of the group. Purchase Rate runs from column 3 to 6, M.R.P. from 7 to 10
            ' and Sale Rate from 11 to 14.
            ExcelWrksht.Cells.Item(exRow, exCol).MergeCells = True
            ExcelWrksht.Cells(exRow, exCol).Value = "Purchase Rate"
            FormatRow_Merge(exRow, exCol, ExcelWrksht, StyleExcel.Merge, StyleExcel.Ledger, Drawing.Color.Black, Drawing.Color.Pink, 2, exCol + 3)

            ' The step of 4 moves past the four Q, P, N, M columns of the previous group.
            exCol += 4
            ExcelWrksht.Cells.Item(exRow, exCol).MergeCells = True
            ExcelWrksht.Cells(exRow, exCol).Value = "M.R.P."
            FormatRow_Merge(exRow, exCol, ExcelWrksht, StyleExcel.Merge, StyleExcel.Ledger, Drawing.Color.Black, Drawing.Color.White, 2, exCol + 3)

            exCol += 4
            ExcelWrksht.Cells.Item(exRow, exCol).MergeCells = True
            ExcelWrksht.Cells(exRow, exCol).Value = "Sale Rate"
            FormatRow_Merge(exRow, exCol, ExcelWrksht, StyleExcel.Merge, StyleExcel.Ledger, Drawing.Color.Black, Drawing.Color.Pink, 2, exCol + 3)


            ' This second header row labels each column of the groups above it. Data rows
            ' therefore start at worksheet row 7.
            exCol = 0
            exRow += 1

            exCol += 1
            ExcelWrksht.Cells(exRow, exCol).Value = "S.No."
            FormatRow(exRow, exCol, ExcelWrksht, StyleExcel.TopHeading, StyleExcel.SubHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)

            exCol += 1
            ExcelWrksht.Cells(exRow, exCol).Value = "Name"
            FormatRow(exRow, exCol, ExcelWrksht, StyleExcel.TopHeading, StyleExcel.SubHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)

            'purchase
            exCol += 1
            ExcelWrksht.Cells(exRow, exCol).Value = " Q"
            FormatRow(exRow, exCol, ExcelWrksht, StyleExcel.TopHeading, StyleExcel.TopHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)

            exCol += 1
            ExcelWrksht.Cells(exRow, exCol).Value = " P"
            FormatRow(exRow, exCol, ExcelWrksht, StyleExcel.TopHeading, StyleExcel.TopHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)

            exCol += 1
            ExcelWrksht.Cells(exRow, exCol).Value = " N"
            FormatRow(exRow, exCol, ExcelWrksht, StyleExcel.TopHeading, StyleExcel.TopHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)

            exCol += 1
            ExcelWrksht.Cells(exRow, exCol).Value = " M"
            FormatRow(exRow, exCol, ExcelWrksht, StyleExcel.TopHeading, StyleExcel.TopHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)

            'mrp
            exCol += 1
            ExcelWrksht.Cells(exRow, exCol).Value = " Q"
            FormatRow(exRow, exCol, ExcelWrksht, StyleExcel.TopHeading, StyleExcel.TopHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)

            exCol += 1
            ExcelWrksht.Cells(exRow, exCol).Value = " P"
            FormatRow(exRow, exCol, ExcelWrksht, StyleExcel.TopHeading, StyleExcel.TopHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)

            exCol += 1
            ExcelWrksht.Cells(exRow, exCol).Value = " N"
            FormatRow(exRow, exCol, ExcelWrksht, StyleExcel.TopHeading, StyleExcel.TopHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)

            exCol += 1
            ExcelWrksht.Cells(exRow, exCol).Value = " M"
            FormatRow(exRow, exCol, ExcelWrksht, StyleExcel.TopHeading, StyleExcel.TopHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)


            'rate
            exCol += 1
            ExcelWrksht.Cells(exRow, exCol).Value = " Q"
            FormatRow(exRow, exCol, ExcelWrksht, StyleExcel.TopHeading, StyleExcel.TopHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)

            exCol += 1
            ExcelWrksht.Cells(exRow, exCol).Value = " P"
            FormatRow(exRow, exCol, ExcelWrksht, StyleExcel.TopHeading, StyleExcel.TopHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)

            exCol += 1
            ExcelWrksht.Cells(exRow, exCol).Value = " N"
            FormatRow(exRow, exCol, ExcelWrksht, StyleExcel.TopHeading, StyleExcel.TopHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)

            exCol += 1
            ExcelWrksht.Cells(exRow, exCol).Value = " M"
            FormatRow(exRow, exCol, ExcelWrksht, StyleExcel.TopHeading, StyleExcel.TopHeading, Drawing.Color.Blue, Drawing.Color.Silver, 2)


            ' ROW is 0 only on the first pass of the loop, so the first grid row is never written.
            ' A grid with 5 rows gives 4 worksheet rows, at rows 7 to 10.
            Dim ROW As Integer = 0

            For Each rowitem As DataGridViewRow In DGV.Rows
                If ROW <> 0 Then

                    exRow += 1
                    exCol = 0


                    ' Forapp is a String, so each cell value goes through it as text before it is
                    ' written.
                    Forapp = rowitem.Cells("sno").Value

                    exCol += 1
                    ExcelWrksht.Cells(exRow, exCol).Value = Forapp

                    Forapp = rowitem.Cells("lname").Value
                    exCol += 1
                    ExcelWrksht.Cells(exRow, exCol).Value = Forapp

                    ' A value whose Val is positive is written as its number, and zero, negative,
                    ' blank or non-numeric text leaves the cell as "". For example, "12abc" gives
                    ' Val 12, and "abc" gives an empty cell. IIf evaluates both branches before
                    ' choosing one.
                    Forapp = IIf(Val(rowitem.Cells("Cpq").Value) > 0, Val(rowitem.Cells("Cpq").Value), "")
                    exCol += 1
                    ExcelWrksht.Cells(exRow, exCol).Value = Forapp
                    ExcelWrksht.Cells(exRow, exCol).NumberFormat = "0"

                    Forapp = IIf(Val(rowitem.Cells("Cpp").Value) > 0, Val(rowitem.Cells("Cpp").Value), "")
                    exCol += 1
                    ExcelWrksht.Cells(exRow, exCol).Value = Forapp
                    ExcelWrksht.Cells(exRow, exCol).NumberFormat = "0"

                    Forapp = IIf(Val(rowitem.Cells("Cpn").Value) > 0, Val(rowitem.Cells("Cpn").Value), "")
                    exCol += 1
                    ExcelWrksht.Cells(exRow, exCol).Value = Forapp
                    ExcelWrksht.Cells(exRow, exCol).NumberFormat = "0"

                    Forapp = IIf(Val(rowitem.Cells("Cpm").Value) > 0, Val(rowitem.Cells("Cpm").Value), "")
                    exCol += 1
                    ExcelWrksht.Cells(exRow, exCol).Value = Forapp
                    ExcelWrksht.Cells(exRow, exCol).NumberFormat = "0"

                    ' The Sp columns sit under the M.R.P. group, and they are the only data
                    ' columns coloured IndianRed.
                    Forapp = IIf(Val(rowitem.Cells("Spq").Value) > 0, Val(rowitem.Cells("Spq").Value), "")
                    exCol += 1
                    ExcelWrksht.Cells(exRow, exCol).Value = Forapp
                    ExcelWrksht.Cells(exRow, exCol).NumberFormat = "0" : ExcelWrksht.Cells(exRow, exCol).Font.Color = Drawing.Color.IndianRed

                    Forapp = IIf(Val(rowitem.Cells("Spp").Value) > 0, Val(rowitem.Cells("Spp").Value), "")
                    exCol += 1
                    ExcelWrksht.Cells(exRow, exCol).Value = Forapp
                    ExcelWrksht.Cells(exRow, exCol).NumberFormat = "0" : ExcelWrksht.Cells(exRow, exCol).Font.Color = Drawing.Color.IndianRed

                    Forapp = IIf(Val(rowitem.Cells("Spn").Value) > 0, Val(rowitem.Cells("Spn").Value), "")
                    exCol += 1
                    ExcelWrksht.Cells(exRow, exCol).Value = Forapp
                    ExcelWrksht.Cells(exRow, exCol).NumberFormat = "0" : ExcelWrksht.Cells(exRow, exCol).Font.Color = Drawing.Color.IndianRed

                    Forapp = IIf(Val(rowitem.Cells("Spm").Value) > 0, Val(rowitem.Cells("Spm").Value), "")
                    exCol += 1
                    ExcelWrksht.Cells(exRow, exCol).Value = Forapp
                    ExcelWrksht.Cells(exRow, exCol).NumberFormat = "0" : ExcelWrksht.Cells(exRow, exCol).Font.Color = Drawing.Color.IndianRed

                    'rt
                    Forapp = IIf(Val(rowitem.Cells("RTpq").Value) > 0, Val(rowitem.Cells("RTpq").Value), "")
                    exCol += 1
                    ExcelWrksht.Cells(exRow, exCol).Value = Forapp
                    ExcelWrksht.Cells(exRow, exCol).NumberFormat = "0"

                    Forapp = IIf(Val(rowitem.Cells("RTpp").Value) > 0, Val(rowitem.Cells("RTpp").Value), "")
                    exCol += 1
                    ExcelWrksht.Cells(exRow, exCol).Value = Forapp
                    ExcelWrksht.Cells(exRow, exCol).NumberFormat = "0"

                    Forapp = IIf(Val(rowitem.Cells("RTpn").Value) > 0, Val(rowitem.Cells("RTpn").Value), "")
                    exCol += 1
                    ExcelWrksht.Cells(exRow, exCol).Value = Forapp
                    ExcelWrksht.Cells(exRow, exCol).NumberFormat = "0"

                    Forapp = IIf(Val(rowitem.Cells("RTpm").Value) > 0, Val(rowitem.Cells("RTpm").Value), "")
                    exCol += 1
                    ExcelWrksht.Cells(exRow, exCol).Value = Forapp
                    ExcelWrksht.Cells(exRow, exCol).NumberFormat = "0"

                End If

                ' Any nonzero value would do here, since the check above only tests against 0.
                ROW = 2

            Next

            ' Together with the += 3 below, this puts the footer four rows below the last data
            ' row. With 9 data rows, which end at row 15, the footer lands on row 19.
            exRow += 1
            exCol = 0
            ' Clears the shared quantity total kept in LaserFormatModule.
            LaserFormatModule.TOTQTY = 0

            ' AutoFit runs before the footer is written, so the long footer text does not affect
            ' the width of column 1.
            ExcelWrksht.Columns.AutoFit()
            exRow += 3 : exCol = 0

            exCol += 1
            ExcelWrksht.Cells(exRow, 1).FONT.Name = "Courier New"
            ExcelWrksht.Cells(exRow, 1).Value = ("Our software: Contoso Billing 0000000000")
            ' The footer is merged across columns 1 to 3, starting from column 1.
            FormatRow_Merge(exRow, 1, ExcelWrksht, StyleExcel.Merge, StyleExcel.SubHeading, Drawing.Color.Blue, Drawing.Color.White, 0, 3)


            ' "excel" saves and shows Excel, and "pdf" exports without saving. Any other value
            ' saves and then ends the EXCEL process started here; Excel windows not opened by this
            ' export stay.
            If Open = "excel" Then
                ExcelWrkbk.SaveAs(ExcelFilename)
                ExcelApp.Visible = True
            ElseIf Open = "pdf" Then
                ' Only pages 1 to 10 are published, so any later pages are left out of the PDF.
                ' OpenAfterPublish opens the PDF when publishing finishes.
                ExcelWrksht.ExportAsFixedFormat(
             Type:=Excel.XlFixedFormatType.xlTypePDF,
             Filename:=Excelfilename2PDF,
             Quality:=Excel.XlFixedFormatQuality.xlQualityMinimum,
             IncludeDocProperties:=True,
             IgnorePrintAreas:=True,
             From:=1,
             To:=10,
             OpenAfterPublish:=True)
            Else
                ExcelWrkbk.SaveAs(ExcelFilename)

                For Each runningProcess As Process In Process.GetProcesses()
                    If runningProcess.ProcessName = "EXCEL" AndAlso Not excelBefore.Any(Function(b) b.Id = runningProcess.Id) Then
                        runningProcess.Kill()
                    End If
                Next
            End If

            ' These calls run only when nothing above threw an exception. The Finally block drops
            ' the references in both cases.
            transactionmodule.releaseObject(ExcelApp)
            transactionmodule.releaseObject(ExcelWrkbk)
            transactionmodule.releaseObject(ExcelWrksht)
        Catch ex As Exception
            ' The full exception text, including the stack trace, is shown to the user.
            MsgBox(ex.ToString)
        Finally
            ' The variables are cleared here whether or not the export succeeded.
            ExcelApp = Nothing
            ExcelWrkbk = Nothing : ExcelWrksht = Nothing
            exCol = 0 : exRow = 0
            Me.Cursor = Cursors.Default
        End Try

        ' This line sits outside the Try block, so it also runs after an error has been shown in
        ' the message box.
        pleasewaitform.Close() : WaitShadow.Close()

    End Sub


End Class
