' Exports the rate list held in dt to a new Excel workbook through COM interop: a title block, a
' heading row, one row per group or item, a closing row and a footer line. The heading row and
' each item row move the same column counter L through the same sequence of checks on
' Setting.Itmcode and the txtPrint*.Text boxes, which is what keeps each value under its heading.
' Each filled cell is passed to FormatRow with a style pair, two colours and a number. The Open
' argument then picks saving, PDF export, or saving plus ending the Excel process started here.
' The Finally block restores the cursor and clears the local references on success and on failure
' alike.
Imports System.IO
Imports System.Drawing.Printing
Imports WavesWhatsApp

Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel

Partial Class RateListform
    Inherits Form

    ''' <summary>
    ''' Builds the price list on a new sheet. With Open = "excel" it saves and shows the workbook,
    ''' with "pdf" it exports the sheet, and with any other value it saves, then ends the Excel
    ''' process it started.
    ''' </summary>
    Sub priceList_Format4_export(Open As String)

        ' The EXCEL processes already running, so that the last branch below ends only the one
        ' started here.
        Dim excelBefore As System.Diagnostics.Process() = System.Diagnostics.Process.GetProcessesByName("EXCEL")
        ' Creating the application starts a new Excel process, which is why the process snapshot
        ' above has to be taken before this line.
        Dim oExcel As New Excel.Application
        Dim oBook As Excel.Workbook = Nothing
        Dim oSheet As Excel.Worksheet = Nothing

        Dim L As Integer = 0
        Dim ro As Integer = 1
        ' The name joins the current date with the hour, minute and second, without padding, so a
        ' run at 9:05:07 ends in "_9_5_7"; two runs in the same second produce the same name.
        Dim filename As String = "PriceList_" & Now.Date & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second

        ' ExcelFilename is not a local, so the path stays set on the form after this method
        ' returns; ExcelFile is the same path without an extension and is used only by the PDF
        ' branch.
        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\Ledger_" & filename & ".xls"
        Dim ExcelFile As String = My.Application.Info.DirectoryPath & "\reports\Ledger_" & filename
        Dim pdfFile As String = String.Empty
        Try
            Me.Cursor = Cursors.WaitCursor
            oBook = oExcel.Workbooks.Add
            oSheet = oBook.ActiveSheet
            ' Widths follow the layout chosen by Setting.Itmcode: with "A" there is a separate
            ' code column, so the wrapped description sits in C; otherwise the wrapped description
            ' is in B.
            oSheet.Columns("A").ColumnWidth = 10
            If Setting.Itmcode = "A" Then
                oSheet.Columns("B").ColumnWidth = 10
                oSheet.Columns("C").ColumnWidth = 35
                oSheet.Columns("C").WrapText = True
                oSheet.Columns("D").ColumnWidth = 15
                oSheet.Columns("E").ColumnWidth = 15
                oSheet.Columns("F").ColumnWidth = 15
            Else
                oSheet.Columns("B").ColumnWidth = 25
                oSheet.Columns("B").WrapText = True

                oSheet.Columns("C").ColumnWidth = 15
                oSheet.Columns("D").ColumnWidth = 15
                oSheet.Columns("E").ColumnWidth = 15
            End If

            ' The title block fills rows 1 to 4 (company name, address, the two further address
            ' lines joined by a space, and "Price List"), so the heading row lands on row 5 and
            ' data starts on row 6.
            L = 1
            ro = 1
            With oSheet
                ' On each title row the text is written to column 2 while column 6 is the cell
                ' marked merged and handed to FormatRow with StyleExcel.Merge.
                .Cells(ro, 6).MergeCells = True
                .Cells(ro, 2).Value = CompanyModule.compname
                FormatRow(ro, 6, oSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 8)
                ro = ro + 1
                .Cells(ro, 6).MergeCells = True
                .Cells(ro, 2).Value = CompanyModule.companyadd
                FormatRow(ro, 6, oSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
                ro = ro + 1
                .Cells(ro, 6).MergeCells = True
                .Cells(ro, 2).Value = CompanyModule.companyAdd1 & " " & CompanyModule.companyAdd2
                FormatRow(ro, 6, oSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

                ro = ro + 1
                .Cells(ro, 6).MergeCells = True
                .Cells(ro, 2).Value = "Price List"
                FormatRow(ro, 6, oSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
                .Range(.Cells(ro, L), .Cells(ro, 1)).EntireColumn.AutoFit()
                ' L restarts so that the heading row counts its columns from 1, and after the last
                ' heading L equals the number of heading columns. Example: with Itmcode "A" and
                ' only M.R.P. and Rate-A set to "YES", the headings are S.No., Code, Product
                ' Description, Packing, M.R.P., Rate-A, and L ends at 6.
                L = 0
                ro = ro + 1

                L = L + 1
                .Cells(ro, L).Value = "S.No."
                FormatRow(ro, L, oSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
                ' This is the same Itmcode test used for the widths, so the Code column appears
                ' exactly when column B was sized for it.
                If Setting.Itmcode = "A" Then
                    L = L + 1
                    .Cells(ro, L).Value = "Code"
                    FormatRow(ro, L, oSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
                    L = L + 1
                    .Cells(ro, L).Value = "Product Description"
                    FormatRow(ro, L, oSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)

                Else
                    L = L + 1
                    .Cells(ro, L).Value = "Product Description"
                    FormatRow(ro, L, oSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)

                End If
                L = L + 1
                .Cells(ro, L).Value = "Packing"
                FormatRow(ro, L, oSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)

                ' Each optional price column is added only when its text box holds exactly "YES";
                ' any other text, including "Yes", leaves the column out. The item rows below test
                ' the same boxes in the same order, and the two sequences must stay aligned.
                If txtPrintMrp.Text = "YES" Then
                    L = L + 1
                    .Cells(ro, L).Value = "    M.R.P."
                    FormatRow(ro, L, oSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
                End If
                If txtPrintPurRate.Text = "YES" Then
                    L = L + 1
                    .Cells(ro, L).Value = "  Pur.Rate"
                    FormatRow(ro, L, oSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

                End If
                If txtPrintCost.Text = "YES" Then
                    L = L + 1
                    .Cells(ro, L).Value = "      Cost"
                    FormatRow(ro, L, oSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

                End If
                If txtPrintRateA.Text = "YES" Then
                    L = L + 1
                    .Cells(ro, L).Value = "    Rate-A"
                    FormatRow(ro, L, oSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

                End If
                If txtPrintRateB.Text = "YES" Then
                    L = L + 1
                    .Cells(ro, L).Value = "    Rate-B"
                    FormatRow(ro, L, oSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

                End If
                If txtPrintRateC.Text = "YES" Then
                    L = L + 1
                    .Cells(ro, L).Value = "    Rate-C"
                    FormatRow(ro, L, oSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

                End If
                If txtPrintRateD.Text = "YES" Then
                    L = L + 1
                    .Cells(ro, L).Value = "    Rate-D"
                    FormatRow(ro, L, oSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

                End If
                If txtPrintRateE.Text = "YES" Then
                    L = L + 1
                    .Cells(ro, L).Value = "    Rate-E"
                    FormatRow(ro, L, oSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

                End If
                If txtPrintRateF.Text = "YES" Then
                    L = L + 1
                    .Cells(ro, L).Value = "    Rate-F"
                    FormatRow(ro, L, oSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

                End If
                If txtPrintRateG.Text = "YES" Then
                    L = L + 1
                    .Cells(ro, L).Value = "    Rate-G"
                    FormatRow(ro, L, oSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

                End If
                If txtPrintRateH.Text = "YES" Then
                    L = L + 1
                    .Cells(ro, L).Value = "    Rate-H"
                    FormatRow(ro, L, oSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

                End If
                If txtPrintRateI.Text = "YES" Then
                    L = L + 1
                    .Cells(ro, L).Value = "    Rate-I"
                    FormatRow(ro, L, oSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

                End If
                ' Rows are told apart by their "tp" value: "group" writes a caption row, "item"
                ' writes a full row, and any other value is skipped without using a sheet row.
                ' With an empty table the closing row follows the headings directly.
                For Each Dr As DataRow In dt.Rows

                    If Dr("tp") = "group" Then
                        ro = ro + 1
                        L = 0
                        ' The group caption goes in the Product Description column: column 3 when
                        ' codes are shown, column 2 otherwise.
                        If Setting.Itmcode = "A" Then
                            L = L + 3
                        Else
                            L = L + 2
                        End If
                        ' Setting the "@" format before the value is written stores it as text, so
                        ' Excel does not convert it into a number or a date.
                        .Cells(ro, L).NumberFormat = "@"
                        .Cells(ro, L).Value = Dr("Cname")
                        FormatRow(ro, L, oSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)

                    ElseIf Dr("tp") = "item" Then
                        ' L restarts at 0 for every item so that cells are written in the same
                        ' column order as the headings; adding or moving a column here without the
                        ' same change in the heading block shifts every later value under the
                        ' wrong heading.
                        ro = ro + 1
                        L = 0
                        L = L + 1
                        .Cells(ro, L).NumberFormat = "@"
                        .Cells(ro, L).Value = Dr("sno")
                        FormatRow(ro, L, oSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                        If Setting.Itmcode = "A" Then
                            L = L + 1
                            .Cells(ro, L).NumberFormat = "@"
                            ' Appending String.Empty makes the written value a string.
                            .Cells(ro, L).Value = Dr("name") & String.Empty
                            FormatRow(ro, L, oSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)

                            L = L + 1
                            .Cells(ro, L).NumberFormat = "@"
                            .Cells(ro, L).Value = Dr("iname") & String.Empty
                            FormatRow(ro, L, oSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)

                        Else
                            L = L + 1
                            .Cells(ro, L).NumberFormat = "@"
                            .Cells(ro, L).Value = Dr("iname") & String.Empty
                            FormatRow(ro, L, oSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)

                        End If

                        L = L + 1
                        .Cells(ro, L).NumberFormat = "@"
                        .Cells(ro, L).Value = Dr("packing")
                        FormatRow(ro, L, oSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)


                        ' The "#.00" format shows two decimals, so 12.5 appears as 12.50 and 0
                        ' appears as .00.
                        If txtPrintMrp.Text = "YES" Then
                            L = L + 1
                            .Cells(ro, L).NumberFormat = "#.00"
                            .Cells(ro, L).Value = Dr("mrp")
                            FormatRow(ro, L, oSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                        End If
                        If txtPrintPurRate.Text = "YES" Then
                            L = L + 1
                            .Cells(ro, L).NumberFormat = "#.00"
                            .Cells(ro, L).Value = Dr("prate")
                            FormatRow(ro, L, oSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                        End If
                        If txtPrintCost.Text = "YES" Then
                            L = L + 1
                            .Cells(ro, L).NumberFormat = "#.00"
                            .Cells(ro, L).Value = Dr("lprate")
                            FormatRow(ro, L, oSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                        End If
                        If txtPrintRateA.Text = "YES" Then
                            L = L + 1
                            .Cells(ro, L).NumberFormat = "#.00"
                            .Cells(ro, L).Value = Dr("ratea")
                            FormatRow(ro, L, oSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                        End If
                        If txtPrintRateB.Text = "YES" Then
                            L = L + 1
                            .Cells(ro, L).NumberFormat = "#.00"
                            .Cells(ro, L).Value = Dr("rateb")
                            FormatRow(ro, L, oSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                        End If
                        If txtPrintRateC.Text = "YES" Then
                            L = L + 1
                            .Cells(ro, L).NumberFormat = "#.00"
                            .Cells(ro, L).Value = Dr("ratec")
                            FormatRow(ro, L, oSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                        End If
                        If txtPrintRateD.Text = "YES" Then
                            L = L + 1
                            .Cells(ro, L).NumberFormat = "#.00"
                            .Cells(ro, L).Value = Dr("rated")
                            FormatRow(ro, L, oSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                        End If
                        If txtPrintRateE.Text = "YES" Then
                            L = L + 1
                            .Cells(ro, L).NumberFormat = "#.00"
                            .Cells(ro, L).Value = Dr("ratee")
                            FormatRow(ro, L, oSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                        End If
                        If txtPrintRateF.Text = "YES" Then
                            L = L + 1
                            .Cells(ro, L).NumberFormat = "#.00"
                            .Cells(ro, L).Value = Dr("ratef")
                            FormatRow(ro, L, oSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                        End If
                        If txtPrintRateG.Text = "YES" Then
                            L = L + 1
                            .Cells(ro, L).NumberFormat = "#.00"
                            .Cells(ro, L).Value = Dr("rateg")
                            FormatRow(ro, L, oSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                        End If
                        If txtPrintRateH.Text = "YES" Then
                            L = L + 1
                            .Cells(ro, L).NumberFormat = "#.00"
                            .Cells(ro, L).Value = Dr("rateh")
                            FormatRow(ro, L, oSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                        End If
                        If txtPrintRateI.Text = "YES" Then
                            L = L + 1
                            .Cells(ro, L).NumberFormat = "#.00"
                            .Cells(ro, L).Value = Dr("ratei")
                            FormatRow(ro, L, oSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)


                        End If

                    End If
                Next
                ' The closing row sits directly below the last data row and is formatted for
                ' columns 1 to L, where L is the value left by the last row written. That is the
                ' heading count when the table is empty or ends with an item, and 2 or 3 when it
                ' ends with a group.
                ro = ro + 1
                For col = 1 To L

                    FormatRow(ro, col, oSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)

                Next

                ' AutoFit runs after all content is in place, so it replaces the fixed widths set
                ' at the start with widths that fit the written text.
                oSheet.Columns.AutoFit()

                ' Two blank rows are left between the closing row and the footer line, which is
                ' written in column 1 in Courier New.
                ro = ro + 3
                L = 0
                L = L + 1
                .Cells(ro, 1).FONT.Name = "Courier New"
                .Cells(ro, 1).Value = "Our software: Waves " & "01234567890"
                FormatRow_Merge(ro, 1, oSheet, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)

            End With

            ' Save This File
            If Open = "excel" Then
                ' In this branch the workbook is saved and the instance is made visible, so Excel
                ' stays open for the user and no process is ended.
                oBook.SaveAs(ExcelFilename)
                oExcel.Visible = True
            ElseIf Open = "pdf" Then
                ' Exports the sheet as PDF at minimum quality, with document properties included,
                ' print areas ignored, pages 1 to 10, and the file opened after publishing; the
                ' workbook itself is not saved in this branch.
                oSheet.ExportAsFixedFormat(Microsoft.Office.Interop.Excel.XlFixedFormatType.xlTypePDF, ExcelFile, Microsoft.Office.Interop.Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)
            Else
                ' Any other Open value, including an empty string, reaches this branch.
                oBook.SaveAs(ExcelFilename)
                ' Ends the EXCEL process started here; the ones running before stay.
                For Each p As System.Diagnostics.Process In System.Diagnostics.Process.GetProcesses()

                    ' Matching by process Id against the snapshot leaves every EXCEL process that
                    ' was already running untouched.
                    If p.ProcessName = "EXCEL" AndAlso Not excelBefore.Any(Function(b) b.Id = p.Id) Then
                        p.Kill()
                    End If

                Next
            End If

            ' These calls are reached only when nothing above has thrown; on an error control
            ' jumps to the Catch block and skips them.
            releaseObject(oExcel)
            releaseObject(oBook)
            releaseObject(oSheet)

        Catch ex As Exception
            ' The message shows the full exception text, including the stack trace, and the
            ' Finally block still runs afterwards.
            MsgBox(ex.ToString)
        Finally
            ' Clearing the references and restoring the cursor here means the wait cursor set at
            ' the start never outlives the call, whether it succeeds or fails.
            oExcel = Nothing
            oBook = Nothing
            oSheet = Nothing
            L = 0
            ro = 0
            Me.Cursor = Cursors.Default
        End Try
    End Sub
End Class
