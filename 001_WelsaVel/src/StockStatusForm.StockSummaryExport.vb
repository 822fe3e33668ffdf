' Builds a stock summary report in a new Excel workbook through COM interop, using the rows
' already loaded into the form's repDt table. It writes a title block of four or five merged rows,
' then a two-row column header, then one line per data row with quantity and value pairs for
' opening, received, issued and closing stock. The optional Code and Tarif Head columns depend on
' Setting.Itmcode and Setting.Excise, and the same tests are repeated in both header rows and in
' the data loop so the columns stay aligned. Every cell is styled through SharedExport.FormatRow,
' and on success Excel is left open for the user.
Imports Microsoft.Office.Interop
Imports WavesControlsLib
Imports WavesFunctions
Partial Public Class StockStatusForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads compname, companyadd, companyAdd1, companyAdd2, myStoreName, the two date text boxes
    ''' and repDt from the form, so repDt must be filled before this is called. Nothing is saved to
    ''' disk; the workbook is only shown in Excel.
    ''' </summary>
    Public Sub Export_Stock_Summary()
        ' An Excel instance started through automation is hidden until Visible is set, and the
        ' Catch block relies on this to tell whether the user has already been given the workbook.
        Dim Obj As Microsoft.Office.Interop.Excel.Application = New Microsoft.Office.Interop.Excel.Application
        Dim book As Excel.Workbook = Nothing
        Dim sheet As Excel.Worksheet = Nothing
        Dim col As Integer = 0
        Dim row As Integer = 1
        Dim sFName As String = My.Application.Info.DirectoryPath & "\reports\temp.xls"
        Dim repHead As String = String.Empty
        Try
            ' The wait cursor is put back in the Finally block, whether the export succeeds or
            ' fails.
            Cursor = Cursors.WaitCursor
            book = Obj.Workbooks.Add()
            sheet = book.ActiveSheet
            col = 1
            row = 1
            sheet.Cells(row, 13).MergeCells = True
            ' The title text goes in column 2, while FormatRow is given column 13 and the Merge
            ' style. The last argument is 13 for the company name and 2 for the address, period
            ' and store lines.
            sheet.Cells(row, 2).Value = compname
            SharedExport.FormatRow(row, 13, sheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 13)
            row = row + 1
            sheet.Cells(row, 13).MergeCells = True
            sheet.Cells(row, 2).Value = companyadd
            SharedExport.FormatRow(row, 13, sheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            row = row + 1
            sheet.Cells(row, 13).MergeCells = True
            sheet.Cells(row, 2).Value = companyAdd1 & " " & companyAdd2
            SharedExport.FormatRow(row, 13, sheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            row = row + 1
            sheet.Cells(row, 13).MergeCells = True
            sheet.Cells(row, 2).Value = "STOCK REGISTER from " & txtDateFrom.Text & " to " & txtDateTo.Text
            SharedExport.FormatRow(row, 13, sheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            ' The store line is written only for a non-empty store name, so the column headers
            ' start on row 5 or row 6.
            If myStoreName IsNot Nothing AndAlso myStoreName.Length > 0 Then
                row = row + 1
                sheet.Cells(row, 13).MergeCells = True
                sheet.Cells(row, 2).Value = "Store : " & myStoreName
                SharedExport.FormatRow(row, 13, sheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            End If


            ' col is still 1 here, so the range covers only one cell and this fits column A alone.
            sheet.Range(sheet.Cells(row, col), sheet.Cells(row, 1)).EntireColumn.AutoFit()

            ' col is reset to 0 and increased before every write, so it always holds the column
            ' just filled. Each optional column pushes the later ones right: Description lands in
            ' column 2 with neither option on and in column 4 with both.
            col = 0
            row = row + 1
            col = col + 1
            sheet.Cells(row, col).Value = "S.No."
            SharedExport.FormatRow(row, col, sheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            ' The Code column exists only when Setting.Itmcode is "A"; its data cell comes from
            ' the "name" field.
            If Setting.Itmcode = "A" Then
                col = col + 1
                sheet.Cells(row, col).Value = "Code"
                SharedExport.FormatRow(row, col, sheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Blue, Color.Silver, 2)
            End If

            If Setting.Excise = "Y" Then
                col = col + 1
                sheet.Cells(row, col).Value = "Tarif Head"
                SharedExport.FormatRow(row, col, sheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            End If

            col = col + 1
            sheet.Cells(row, col).Value = "Description"
            SharedExport.FormatRow(row, col, sheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            col = col + 1
            sheet.Cells(row, col).Value = "Packing"
            SharedExport.FormatRow(row, col, sheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            ' Four Quantity/Value pairs follow. Their group names are written one row lower, above
            ' each Quantity cell.
            col = col + 1
            sheet.Cells(row, col).Value = "Quantity"
            SharedExport.FormatRow(row, col, sheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            col = col + 1
            sheet.Cells(row, col).Value = "Value"
            SharedExport.FormatRow(row, col, sheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            col = col + 1
            sheet.Cells(row, col).Value = "Quantity"
            SharedExport.FormatRow(row, col, sheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            col = col + 1
            sheet.Cells(row, col).Value = "Value"
            SharedExport.FormatRow(row, col, sheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            col = col + 1
            sheet.Cells(row, col).Value = "Quantity"
            SharedExport.FormatRow(row, col, sheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            col = col + 1
            sheet.Cells(row, col).Value = "Value"
            SharedExport.FormatRow(row, col, sheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            col = col + 1
            sheet.Cells(row, col).Value = "Quantity"
            SharedExport.FormatRow(row, col, sheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            col = col + 1
            sheet.Cells(row, col).Value = "Value"
            SharedExport.FormatRow(row, col, sheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            ' Second header row. Its blank cells are still passed through FormatRow, so the header
            ' styling spans the full width of the table.
            col = 0
            row = row + 1
            col = col + 1
            sheet.Cells(row, col).Value = ""
            SharedExport.FormatRow(row, col, sheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            ' These tests must match the first header row and the data loop. If they differ, the
            ' Opening, Received, Issued and Closing labels sit over the wrong pairs.
            If Setting.Itmcode = "A" Then
            col = col + 1
            sheet.Cells(row, col).Value = ""
            SharedExport.FormatRow(row, col, sheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Blue, Color.Silver, 2)
            End If
            If Setting.Excise = "Y" Then
            col = col + 1
            sheet.Cells(row, col).Value = ""
            SharedExport.FormatRow(row, col, sheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            End If
            col = col + 1
            sheet.Cells(row, col).Value = ""
            SharedExport.FormatRow(row, col, sheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            col = col + 1
            sheet.Cells(row, col).Value = ""
            SharedExport.FormatRow(row, col, sheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            col = col + 1
            sheet.Cells(row, col).Value = "Opening"
            SharedExport.FormatRow(row, col, sheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            col = col + 1
            sheet.Cells(row, col).Value = ""
            SharedExport.FormatRow(row, col, sheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            col = col + 1
            sheet.Cells(row, col).Value = "Received"
            SharedExport.FormatRow(row, col, sheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            col = col + 1
            sheet.Cells(row, col).Value = ""
            SharedExport.FormatRow(row, col, sheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            col = col + 1
            sheet.Cells(row, col).Value = "Issued"
            SharedExport.FormatRow(row, col, sheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            col = col + 1
            sheet.Cells(row, col).Value = ""
            SharedExport.FormatRow(row, col, sheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            col = col + 1
            sheet.Cells(row, col).Value = "Closing"
            SharedExport.FormatRow(row, col, sheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            col = col + 1
            sheet.Cells(row, col).Value = ""
            SharedExport.FormatRow(row, col, sheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            ' i runs from 1 so it can serve directly as the serial number, while the row index i -
            ' 1 stays zero-based. With an empty table the loop does not run and only the headers
            ' are written.
            Dim cnt As Integer, i As Integer
            cnt = repDt.Rows.Count
            For i = 1 To cnt
                ' repDr is a form-level field, not a local one, and it is overwritten on each
                ' pass.
                repDr = repDt.Rows(i - 1)
                row = row + 1
                col = 0
                col = col + 1
                sheet.Cells(row, col).Value = i
                SharedExport.FormatRow(row, col, sheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)

                If Setting.Itmcode = "A" Then
                    col = col + 1
                    sheet.Cells(row, col).Value = repDr.Item("name")
                    SharedExport.FormatRow(row, col, sheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White)
                End If

                If Setting.Excise = "Y" Then
                    col = col + 1
                    sheet.Cells(row, col).Value = repDr.Item("terhed")
                    SharedExport.FormatRow(row, col, sheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White)
                End If

                col = col + 1
                sheet.Cells(row, col).Value = repDr.Item("billname")
                SharedExport.FormatRow(row, col, sheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White)

                col = col + 1
                sheet.Cells(row, col).Value = repDr.Item("packing")
                SharedExport.FormatRow(row, col, sheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White)

                col = col + 1
                ' Appending "" turns a DBNull into an empty string, and Val gives 0 for that, for
                ' text that does not start with a number, and for a real zero. All of these print
                ' as "-". For example, an opeq of 0 or null shows "-", while 12.5 is written as
                ' 12.5. IIf evaluates both branches, so the field is read even when "-" is chosen.
                sheet.Cells(row, col).Value = IIf(Val(repDr.Item("opeq") & "") <> 0, repDr.Item("opeq"), "-")
                SharedExport.FormatRow(row, col, sheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)
                col = col + 1
                sheet.Cells(row, col).Value = IIf(Val(repDr.Item("opeV") & "") <> 0, repDr.Item("opev"), "-")
                SharedExport.FormatRow(row, col, sheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)
                col = col + 1
                sheet.Cells(row, col).Value = IIf(Val(repDr.Item("recq") & "") <> 0, repDr.Item("recq"), "-")
                SharedExport.FormatRow(row, col, sheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)
                col = col + 1
                sheet.Cells(row, col).Value = IIf(Val(repDr.Item("recv") & "") <> 0, repDr.Item("recv"), "-")
                SharedExport.FormatRow(row, col, sheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)
                col = col + 1
                sheet.Cells(row, col).Value = IIf(Val(repDr.Item("isuq") & "") <> 0, repDr.Item("isuq"), "-")
                SharedExport.FormatRow(row, col, sheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)
                col = col + 1
                sheet.Cells(row, col).Value = IIf(Val(repDr.Item("isuv") & "") <> 0, repDr.Item("isuv"), "-")
                SharedExport.FormatRow(row, col, sheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)

                ' Closing quantity and value are read straight from the row, like the other pairs,
                ' and are not worked out from opening, received and issued.
                col = col + 1
                sheet.Cells(row, col).Value = IIf(Val(repDr.Item("clsq") & "") <> 0, repDr.Item("clsq"), "-")
                SharedExport.FormatRow(row, col, sheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)
                col = col + 1
                sheet.Cells(row, col).Value = IIf(Val(repDr.Item("clsv") & "") <> 0, repDr.Item("clsv"), "-")
                SharedExport.FormatRow(row, col, sheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White)
            Next
            ' Columns are fitted once every row is written, so the widths account for the longest
            ' data values and not only the headers.
            sheet.Columns.AutoFit()
            'Release RESOURCES
            Obj.Visible = True
            releaseObject(Obj)
            releaseObject(book)
            releaseObject(sheet)
        Catch ex As Exception
            ' If the failure happens after Excel was made visible, Excel is left open. Otherwise
            ' the hidden instance is quit with alerts off, so no save prompt appears for the
            ' partial workbook.
            If Not Obj.Visible Then
                Obj.DisplayAlerts = False
                Obj.Quit()
                releaseObject(sheet)
                releaseObject(book)
                releaseObject(Obj)
            End If
            ' The full exception text, including the stack trace, is shown to the user.
            MsgBox(ex.ToString)
        Finally
            ' These lines run on both paths. Setting the Integer variables col and row to Nothing
            ' simply makes them 0.
            Obj = Nothing
            book = Nothing
            sheet = Nothing
            col = Nothing
            row = Nothing
            ' Restores the cursor that was set at the start of the Try block.
            Cursor = Cursors.Default
        End Try
    End Sub
End Class
