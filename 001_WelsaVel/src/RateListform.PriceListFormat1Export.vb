' Builds a price list in a new Excel instance through COM interop, then shows it, saves it
' silently, or exports it to PDF. The method writes a four-row company heading, a column-header
' row, one row per group or item from the form's dt table, a blank styled closing row and a footer
' line. Each cell is styled through FormatRow or FormatRow_Merge. Setting.Itmcode decides between
' a six-column layout with a Code column ("A") and a five-column layout without it, and every
' branch tests it the same way so headers and data line up. The workbook path is stored in the
' form-level ExcelFilename field.
Imports WavesControlsLib
Imports MaterialSkin
Partial Friend Class RateListform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Open selects the output: "excel" saves the file and shows Excel, "pdf" exports the sheet,
    ''' and any other value saves silently. In every Cells call the first index is colCount and the
    ''' second is rowCount, so colCount tracks the worksheet row and rowCount tracks the column.
    ''' </summary>
    Public Sub priceList_Format1_export(ByVal Open As String)
        Dim xlapp As New Microsoft.Office.Interop.Excel.Application
        Dim xlwb As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim xlws As Microsoft.Office.Interop.Excel.Worksheet = Nothing

        Dim rowCount As Integer = 0
        Dim colCount As Integer = 1
        ' Time parts are not zero-padded, so an export at 9:05:07 ends in "_9_5_7". Two exports in
        ' the same second produce the same name.
        Dim FileName As String = "PriceList" & "_" & Now.Date & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
        ' ExcelFilename is set even for PDF output. Both paths point into a reports folder under
        ' the application directory.
        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\Ledger_" & FileName & ".xls"
        Dim filenameP As String = My.Application.Info.DirectoryPath & "\reports\Ledger_" & FileName
        Dim strErr As String = String.Empty

        Try
            Me.Cursor = Cursors.WaitCursor

            xlwb = xlapp.Workbooks.Add
            xlws = xlwb.ActiveSheet


            ' For "A", column C holds the wrapped product description. Otherwise the description
            ' sits in column B, so that column is the wide, wrapping one.
            xlws.Columns("A").ColumnWidth = 10
            If Setting.Itmcode = "A" Then
                xlws.Columns("B").ColumnWidth = 10
                xlws.Columns("C").ColumnWidth = 35
                xlws.Columns("C").WrapText = True
                xlws.Columns("D").ColumnWidth = 15
                xlws.Columns("E").ColumnWidth = 15
                xlws.Columns("F").ColumnWidth = 15
            Else
                xlws.Columns("B").ColumnWidth = 25
                xlws.Columns("B").WrapText = True
                xlws.Columns("C").ColumnWidth = 15
                xlws.Columns("D").ColumnWidth = 15
                xlws.Columns("E").ColumnWidth = 15
            End If

            ' Heading rows 1 to 4 each put their text in column 2 and style the row out to column
            ' 6.
            rowCount = 1
            colCount = 1

            xlws.Cells(colCount, 6).MergeCells = True
            xlws.Cells(colCount, 2).Value = CompanyModule.compname
            FormatRow(colCount, 6, xlws, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 8)
            colCount += 1

            xlws.Cells(colCount, 6).MergeCells = True
            xlws.Cells(colCount, 2).Value = CompanyModule.companyadd
            FormatRow(colCount, 6, xlws, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            colCount += 1

            xlws.Cells(colCount, 6).MergeCells = True
            xlws.Cells(colCount, 2).Value = CompanyModule.companyAdd1 & " " & CompanyModule.companyAdd2
            FormatRow(colCount, 6, xlws, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            colCount += 1

            xlws.Cells(colCount, 6).MergeCells = True
            xlws.Cells(colCount, 2).Value = "Price List"
            FormatRow(colCount, 6, xlws, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            ' At this point colCount is 4 and rowCount is 1, so the range is just A4. AutoFit then
            ' resizes all of column A, replacing the width of 10 set above.
            Dim rng As Microsoft.Office.Interop.Excel.Range = xlws.Range(xlws.Cells(colCount, rowCount), xlws.Cells(colCount, 1))
            rng.EntireColumn.AutoFit()


            ' Row 5 holds the column headers. rowCount restarts at 0 and is incremented before
            ' each write, so it always equals the column being filled: 1 to 6 with codes, or 1 to
            ' 5 without.
            rowCount = 0
            colCount = colCount + 1
            rowCount = rowCount + 1
            xlws.Cells(colCount, rowCount).Value = "S.No."
            FormatRow(colCount, rowCount, xlws, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

            If Setting.Itmcode = "A" Then
                rowCount = rowCount + 1
                xlws.Cells(colCount, rowCount).Value = "Code"
                FormatRow(colCount, rowCount, xlws, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
                rowCount = rowCount + 1
                xlws.Cells(colCount, rowCount).Value = "Product Description"
                FormatRow(colCount, rowCount, xlws, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
            Else
                rowCount = rowCount + 1
                xlws.Cells(colCount, rowCount).Value = "Product Description"
                FormatRow(colCount, rowCount, xlws, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
            End If


            rowCount = rowCount + 1
            xlws.Cells(colCount, rowCount).Value = "Packing"
            FormatRow(colCount, rowCount, xlws, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)

            rowCount = rowCount + 1
            xlws.Cells(colCount, rowCount).Value = "    M.R.P."
            FormatRow(colCount, rowCount, xlws, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

            rowCount = rowCount + 1
            xlws.Cells(colCount, rowCount).Value = "      Rate"
            FormatRow(colCount, rowCount, xlws, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

            ' Each group or item row advances colCount by exactly one worksheet row. Rows whose tp
            ' is neither "group" nor "item" are skipped and use no sheet row.
            For Each dr As DataRow In dt.Rows
                If dr.Item("tp") = "group" Then
                    colCount += 1
                    rowCount = 0
                    ' A group name goes into the description column, which is column 3 when codes
                    ' are shown and column 2 otherwise. The other cells in that row stay empty.
                    If Setting.Itmcode = "A" Then
                        rowCount += 3
                    Else
                        rowCount += 2
                    End If
                    xlws.Cells(colCount, rowCount).NumberFormat = "@"
                    xlws.Cells(colCount, rowCount).Value = dr!Cname
                    FormatRow(colCount, rowCount, xlws, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)

                ElseIf dr.Item("tp") = "item" Then
                    colCount += 1
                    rowCount = 0
                    rowCount += 1
                    ' The text format "@" is applied before the value is written. This keeps
                    ' serial numbers, codes and packing as text, so Excel does not convert them to
                    ' numbers or drop leading zeros.
                    xlws.Cells(colCount, rowCount).NumberFormat = "@"
                    xlws.Cells(colCount, rowCount).Value = dr!sno
                    FormatRow(colCount, rowCount, xlws, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                    If Setting.Itmcode = "A" Then
                        rowCount = rowCount + 1
                        xlws.Cells(colCount, rowCount).NumberFormat = "@"
                        ' Concatenating with an empty string makes a DBNull name or code come out
                        ' as empty text instead of a DBNull object.
                        xlws.Cells(colCount, rowCount).Value = dr!name & String.Empty
                        FormatRow(colCount, rowCount, xlws, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)
                        rowCount = rowCount + 1
                        xlws.Cells(colCount, rowCount).NumberFormat = "@"
                        xlws.Cells(colCount, rowCount).Value = dr!iname & String.Empty
                        FormatRow(colCount, rowCount, xlws, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    Else
                        rowCount = rowCount + 1
                        xlws.Cells(colCount, rowCount).NumberFormat = "@"
                        xlws.Cells(colCount, rowCount).Value = dr!iname & String.Empty
                        FormatRow(colCount, rowCount, xlws, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    End If
                    rowCount = rowCount + 1
                    xlws.Cells(colCount, rowCount).NumberFormat = "@"
                    xlws.Cells(colCount, rowCount).Value = dr!packing
                    FormatRow(colCount, rowCount, xlws, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)

                    rowCount = rowCount + 1
                    ' "#.00" always shows two decimals but no forced leading zero. For example,
                    ' 45.5 displays as 45.50 and 0.5 displays as .50.
                    xlws.Cells(colCount, rowCount).NumberFormat = "#.00"
                    xlws.Cells(colCount, rowCount).Value = dr!mrp
                    FormatRow(colCount, rowCount, xlws, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                    rowCount = rowCount + 1
                    xlws.Cells(colCount, rowCount).NumberFormat = "#.00"
                    xlws.Cells(colCount, rowCount).Value = dr!ratea
                    FormatRow(colCount, rowCount, xlws, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)

                End If
            Next
            ' A blank closing row is styled across the same columns as the header row. With codes,
            ' the calls cover columns 1, 2, 3, 4, 5 and 6. Without codes, they cover columns 1 to
            ' 5, because the extra styling call is skipped.
            rowCount = 0
            colCount += 1
            rowCount = rowCount + 1
            FormatRow(colCount, rowCount, xlws, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
            If Setting.Itmcode = "A" Then
                rowCount = rowCount + 1
                FormatRow(colCount, rowCount, xlws, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)
            End If
            rowCount = rowCount + 1
            FormatRow(colCount, rowCount, xlws, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)

            rowCount = rowCount + 1
            FormatRow(colCount, rowCount, xlws, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)

            rowCount = rowCount + 1
            FormatRow(colCount, rowCount, xlws, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)

            rowCount = rowCount + 1
            FormatRow(colCount, rowCount, xlws, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)

            ' Two empty rows are left after the closing row, and the footer text goes in column A
            ' of the third row below it. The final argument 3 is passed to FormatRow_Merge.
            colCount = colCount + 3
            rowCount = 0
            rowCount = rowCount + 1
            xlws.Cells(colCount, 1).FONT.Name = "Courier New"
            xlws.Cells(colCount, 1).Value = "Our software: Example Software 00000000000"
            FormatRow_Merge(colCount, 1, xlws, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)

            ' Only the "excel" branch makes the instance visible. The Catch block relies on that
            ' flag to decide whether to shut Excel down.
            If Open = "excel" Then
                xlwb.SaveAs(ExcelFilename, System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, Microsoft.Office.Interop.Excel.XlSaveAsAccessMode.xlNoChange, System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value)
                xlapp.Visible = True
            ElseIf Open = "pdf" Then
                ' The PDF uses minimum quality and ignores print areas. It is limited to pages 1
                ' through 10 and is opened after publishing. The workbook itself is not saved in
                ' this branch.
                xlws.ExportAsFixedFormat(Microsoft.Office.Interop.Excel.XlFixedFormatType.xlTypePDF, filenameP, Microsoft.Office.Interop.Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)
            Else
                xlwb.SaveAs(ExcelFilename, System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, Microsoft.Office.Interop.Excel.XlSaveAsAccessMode.xlNoChange, System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value, System.Reflection.Missing.Value)
                ' After the silent save, every running process named EXCEL is ended. This includes
                ' Excel windows the user had open, not just the instance this method started.
                For Each p As Process In Process.GetProcesses
                    If p.ProcessName = "EXCEL" Then
                        p.Kill()
                    End If
                Next
            End If

            releaseObject(xlapp)
            releaseObject(xlwb)
            releaseObject(xlws)

        Catch ex As Exception
            ' The full exception text is shown to the user. If Excel was never made visible, the
            ' workbook is closed unsaved and the hidden instance is quit so it does not stay
            ' running.
            MsgBox(ex.ToString())
            If Not xlapp.Visible Then
                If xlwb IsNot Nothing Then xlwb.Close(False)
                xlapp.Quit()
            End If
        Finally
            ' Clearing the references and restoring the cursor happen on both success and failure.
            ' This prevents the form from being left showing the wait cursor.
            xlapp = Nothing
            xlwb = Nothing
            xlws = Nothing
            rowCount = 0
            colCount = 0
            Me.Cursor = Cursors.Default
        End Try

    End Sub

End Class
