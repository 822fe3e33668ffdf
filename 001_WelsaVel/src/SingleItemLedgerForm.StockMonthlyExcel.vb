' Builds an Excel workbook from the rows of repDt, saves it under an Exports folder beside the
' application, and opens it. The form's company name and address fields fill merged title rows
' above a nine-column grid. Each data row adds its purchase and sale figures to running totals,
' which go into a totals row at the bottom. The package is saved inside the Using block, and the
' file is opened only after that block ends.
Imports System.Data.SqlClient
Imports System.IO
Imports Ionic.Zip
Imports CaldaTro

Partial Public Class SingleItemLedgerForm


#Region "Excel"

    ''' <summary>
    ''' Catches its own errors and reports them in a message box, so a failed export does not stop
    ''' the form.
    ''' </summary>
    Sub Stock_Monthly_ExportExcel()

        Dim rand As New Random()

        ' The name has a second-resolution timestamp and a random number from 1000 to 9998. Two
        ' exports in the same second therefore rarely get the same file name.
        Dim fname As String = "StockMonthly_" & Format(Now(), "yyyyMMdd_HHmmss") & "_" & rand.Next(1000, 9999) & ".xlsx"
        Dim fpath As String = My.Application.Info.DirectoryPath & "\Exports\" & fname
        ' CreateDirectory makes the Exports folder the first time. Without it, saving the package
        ' would fail because the folder is missing.
        If Not IO.Directory.Exists(Path.GetDirectoryName(fpath)) Then
            IO.Directory.CreateDirectory(Path.GetDirectoryName(fpath))
        End If
        Dim fi As New IO.FileInfo(fpath)

        ' A delete that fails is taken to mean the file is locked, usually because Excel has it
        ' open. The method then stops before the wait cursor is set.
        If fi.Exists Then
            Try
                fi.Delete()
            Catch ex As Exception
                MsgBox("Error: The file is open. Please close it.")
                Exit Sub
            End Try
        End If

        Me.Cursor = Cursors.WaitCursor
        Try
            Using ep As New OfficeOpenXml.ExcelPackage(fi)
                Dim ws = ep.Workbook.Worksheets.Add("Stock Monthly")
                Dim rowIndex As Integer = 1
                Dim col As Integer = 0
                ' Matches the nine headings below. The title rows are merged and formatted across
                ' this many columns.
                Dim colCount As Integer = 9

                ws.Column(1).Width = 8
                ws.Column(2).Width = 15
                ws.Column(3).Width = 12
                ws.Column(4).Width = 12
                ws.Column(5).Width = 12
                ws.Column(6).Width = 12
                ws.Column(7).Width = 12
                ws.Column(8).Width = 12
                ws.Column(9).Width = 14

                ws.Column(1).Style.HorizontalAlignment = OfficeOpenXml.Style.ExcelHorizontalAlignment.Center
                ws.Column(2).Style.HorizontalAlignment = OfficeOpenXml.Style.ExcelHorizontalAlignment.Center
                ' Columns 3 to 9 hold amounts, so they are right-aligned. The serial number and
                ' date columns are centred.
                For q As Integer = 3 To 9
                    ws.Column(q).Style.HorizontalAlignment = OfficeOpenXml.Style.ExcelHorizontalAlignment.Right
                Next

                ws.Cells(rowIndex, 1).Value = compname
                SharedExportEPPlus.FormatRow(rowIndex, colCount, ws, SharedExportEPPlus.StyleExcel.Merge, SharedExportEPPlus.StyleExcelAlign.Centre, Color.Navy, Color.White, 13)

                rowIndex += 1
                ws.Cells(rowIndex, 1).Value = companyadd
                SharedExportEPPlus.FormatRow(rowIndex, colCount, ws, SharedExportEPPlus.StyleExcel.Merge, SharedExportEPPlus.StyleExcelAlign.Centre, Color.Navy, Color.White, 2)

                rowIndex += 1
                ws.Cells(rowIndex, 1).Value = companyAdd1 & " " & companyAdd2
                SharedExportEPPlus.FormatRow(rowIndex, colCount, ws, SharedExportEPPlus.StyleExcel.Merge, SharedExportEPPlus.StyleExcelAlign.Centre, Color.Navy, Color.White, 2)

                rowIndex += 1
                ws.Cells(rowIndex, 1).Value = "Stock Monthly Statement"
                SharedExportEPPlus.FormatRow(rowIndex, colCount, ws, SharedExportEPPlus.StyleExcel.Merge, SharedExportEPPlus.StyleExcelAlign.Centre, Color.Navy, Color.White, 2)
                rowIndex += 1

                col = 0
                ' The order of these headings must match the order in which the row loop writes
                ' fields, from sno through balance.
                Dim arr As String() = {"S.No", "Date", "Purchase", "Pur Return", "Net Purch", "Sale", "Sale Return", "Net Sale", "Balance"}
                For Each a In arr
                    col += 1
                    ws.Cells(rowIndex, col).Value = a
                    SharedExportEPPlus.FormatRow(rowIndex, col, ws, SharedExportEPPlus.StyleExcel.TopHeading, SharedExportEPPlus.StyleExcelAlign.Centre, Color.Blue, Color.WhiteSmoke, 2)
                Next
                ' Running sums for columns 3 to 8. The balance column is written per row but not
                ' summed.
                Dim tpurch, tpurret, tnetpurch, tsale, tsaleret, tnetsale As Double
                tpurch = 0
                tpurret = 0
                tnetpurch = 0
                tsale = 0
                tsaleret = 0
                tnetsale = 0
                ' One worksheet row per DataRow, starting just below the heading row. If repDt has
                ' no rows, the totals row comes right after the headings and all totals are zero.
                For Each r As DataRow In repDt.Rows
                    rowIndex += 1
                    col = 0
                    col += 1
                    ws.Cells(rowIndex, col).Value = r("sno")

                    col += 1
                    ws.Cells(rowIndex, col).Value = r("date")


                    col += 1
                    ' Val reads the leading number of the text. Text that does not start with a
                    ' number gives 0, so odd values add nothing to the totals. For example,
                    ' "150.5" is written as 150.50.
                    Dim purch As Double = Val(r("purch").ToString)
                    ws.Cells(rowIndex, col).Value = purch
                    ws.Cells(rowIndex, col).Style.Numberformat.Format = "0.00"

                    tpurch += purch

                    col += 1
                    Dim pr As Double = Val(r("pr").ToString)
                    ws.Cells(rowIndex, col).Value = pr
                    ws.Cells(rowIndex, col).Style.Numberformat.Format = "0.00"
                    tpurret += pr
                    col += 1
                    Dim npurch As Double = Val(r("netpurch").ToString)
                    tnetpurch += npurch
                    ws.Cells(rowIndex, col).Value = npurch
                    ws.Cells(rowIndex, col).Style.Numberformat.Format = "0.00"

                    col += 1
                    Dim sale As Double = Val(r("sale").ToString)
                    ws.Cells(rowIndex, col).Value = sale
                    ws.Cells(rowIndex, col).Style.Numberformat.Format = "0.00"
                    tsale += sale
                    col += 1
                    Dim sr As Double = Val(r("sr").ToString)
                    ws.Cells(rowIndex, col).Value = sr
                    ws.Cells(rowIndex, col).Style.Numberformat.Format = "0.00"
                    tsaleret += sr
                    col += 1
                    Dim nsale As Double = Val(r("netsale").ToString)
                    tnetsale += nsale
                    ws.Cells(rowIndex, col).Value = nsale
                    ws.Cells(rowIndex, col).Style.Numberformat.Format = "0.00"

                    col += 1
                    ws.Cells(rowIndex, col).Value = Val(r("balance").ToString)
                    ws.Cells(rowIndex, col).Style.Numberformat.Format = "0.00"
                Next
                rowIndex += 1
                ' The label is merged across the S.No and Date columns, leaving columns 3 to 8 for
                ' the totals.
                ws.Cells(rowIndex, 1, rowIndex, 2).Merge = True
                ws.Cells(rowIndex, 1).Value = "TOTALS:"
                SharedExportEPPlus.FormatRow(rowIndex, 2, ws, SharedExportEPPlus.StyleExcel.TopHeading, SharedExportEPPlus.StyleExcelAlign.Right, Color.Black, Color.White)

                ' The lambda reads rowIndex when it runs, not when it is created. Every call below
                ' therefore writes to the totals row set just above.
                Dim acol As New Action(Of Integer, Double)(Sub(acol_Col, txt)
                                                               ws.Cells(rowIndex, acol_Col).Value = txt
                                                               ws.Cells(rowIndex, acol_Col).Style.Numberformat.Format = "0.00"
                                                               SharedExportEPPlus.FormatRow(rowIndex, acol_Col, ws, SharedExportEPPlus.StyleExcel.TopHeading, SharedExportEPPlus.StyleExcelAlign.Right, Color.Black, Color.White)
                                                           End Sub)

                acol.Invoke(3, tpurch)
                acol.Invoke(4, tpurret)
                acol.Invoke(5, tnetpurch)
                acol.Invoke(6, tsale)
                acol.Invoke(7, tsaleret)
                acol.Invoke(8, tnetsale)

                ' The balance column in the totals row gets the same styling but no value.
                SharedExportEPPlus.FormatRow(rowIndex, 9, ws, SharedExportEPPlus.StyleExcel.TopHeading, SharedExportEPPlus.StyleExcelAlign.Right, Color.Black, Color.White)
                ' Save must come before the Using block disposes the package, or nothing is
                ' written to disk.
                ep.Save()

            End Using

            ' Runs after the package is disposed, so the file is complete and closed when the
            ' associated program opens it.
            Process.Start(fpath)

        Catch ex As Exception
            MsgBox("Error Exporting: " & ex.Message)
        Finally
            ' Restores the cursor whether the export succeeded or failed.
            Me.Cursor = Cursors.Default
        End Try

    End Sub


#End Region


End Class
