Imports System.Data.SqlClient
Imports Microsoft.Office.Interop

Partial Public Class StockStatusForm
    Inherits Form

    ''' <summary>
    ''' Writes the whole workbook in one pass. The tp argument is not read here. Column choices come
    ''' from form members (myLoadList, myStoreName, dt, filt, search, ord, Rate) and from
    ''' setupmodule.Setting, so these must be set before the call.
    ''' </summary>
    Sub Export_Stock_Statement_Direct(tp As String)

        ' Creating the Application starts an Excel process right away, even before the Try block,
        ' so a missing Excel installation fails here and is not handled by the Catch below.
        Dim xlapp As New Excel.Application
        Dim xlwb As Excel.Workbook = Nothing
        Dim xlsheet As Excel.Worksheet = Nothing
        Dim LastColIndx As Integer = 0
        Dim rowindx As Integer = 1

        Dim rndm As New Random
        ' The file name is the company name and form title with special characters removed, plus a
        ' random non-negative integer from Random.Next. For example, it could end in
        ' "_StockStatus123456789.xls". The reports folder under the executable's directory must
        ' already exist for SaveAs to succeed.
        Dim fname As String = My.Application.Info.DirectoryPath + "\reports\" + ReplaceSpecialCharWithBlank(CompanyModule.compname) + "_" + ReplaceSpecialCharWithBlank(lblTitle.Text) & rndm.Next & ".xls"
        Dim salt As String = String.Empty

        Try

            ' totCol is the report width, used to size the merged header rows. With no optional
            ' columns it is 5 (S.No., description, packing, unit, stock). With an item code, a
            ' "batch" suffix, AskExp = "Y" and a "value" prefix it is 10.
            Dim totCol As Integer = 0

            'Sr.No..
            totCol += 1
            If setupmodule.Setting.Itmcode = "A" Then totCol += 1
            totCol += 1
            'Packing
            totCol += 1

            ' A list name ending in "batch" adds the batch column, plus an expiry column when
            ' AskExp is "Y". The same test is repeated in the heading, data and total sections so
            ' that each row has the same number of cells.
            If Strings.Right(myLoadList, 5) = "batch" Then
                If setupmodule.Setting.AskExp = "Y" Then totCol += 1
                'Batch maintain
                totCol += 1
            End If

            'Unit
            totCol += 1
            'Stock
            totCol += 1


            ' A list name starting with "value" adds Rate and Amount columns. Both tests look at
            ' the same myLoadList string, so one list can enable both the batch and the value
            ' columns.
            If Strings.Left(myLoadList, 5) = "value" Then
                'Rate
                totCol += 1
                'value
                totCol += 1
            End If

            ' The wait cursor stays on until the Finally block puts back the default cursor,
            ' whether or not the export succeeds.
            Me.Cursor = Cursors.WaitCursor

            xlwb = xlapp.Workbooks.Add
            xlsheet = xlwb.ActiveSheet


            ' Widths and right alignment use fixed column letters for each Itmcode layout. They do
            ' not shift when the batch or value columns are left out, so only the fullest layout
            ' matches the letters exactly.
            xlsheet.Columns("A").ColumnWidth = 5
            If setupmodule.Setting.Itmcode = "A" Then
                xlsheet.Columns("B").ColumnWidth = 15
                xlsheet.Columns("C").ColumnWidth = 30
                xlsheet.Columns("C").WrapText = True
                xlsheet.Columns("D").ColumnWidth = 15
                If Strings.Right(myLoadList, 5) = "batch" Then
                    If setupmodule.Setting.AskExp = "Y" Then xlsheet.Columns("E").ColumnWidth = 8
                    xlsheet.Columns("F").ColumnWidth = 10
                End If
                xlsheet.Columns("G").ColumnWidth = 10
                xlsheet.Columns("H").ColumnWidth = 8

                If Strings.Left(myLoadList, 5) = "value" Then
                    xlsheet.Columns("I").ColumnWidth = 10
                    xlsheet.Columns("J").ColumnWidth = 10
                End If


                xlsheet.Columns("G").HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                xlsheet.Columns("I").HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                xlsheet.Columns("J").HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
            Else
                xlsheet.Columns("B").ColumnWidth = 30
                xlsheet.Columns("B").WrapText = True
                xlsheet.Columns("C").ColumnWidth = 15
                If Strings.Right(myLoadList, 5) = "batch" Then
                    If setupmodule.Setting.AskExp = "Y" Then xlsheet.Columns("D").ColumnWidth = 8
                    xlsheet.Columns("E").ColumnWidth = 10
                End If
                xlsheet.Columns("F").ColumnWidth = 10
                xlsheet.Columns("G").ColumnWidth = 8
                If Strings.Left(myLoadList, 5) = "value" Then
                    xlsheet.Columns("H").ColumnWidth = 10
                    xlsheet.Columns("I").ColumnWidth = 10
                End If
                xlsheet.Columns("F").HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                xlsheet.Columns("H").HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                xlsheet.Columns("I").HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
            End If

            ' rowindx counts Excel's 1-based rows and is advanced by hand before each new row.
            LastColIndx = 1
            rowindx = 1


            ' The title rows put their text in column 2 and pass totCol to SharedExport.FormatRow
            ' with the Merge style. The last number passed differs per row: 13 for the company
            ' name, 0 for address lines, and 2 for the title and store.
            xlsheet.Cells(rowindx, totCol).MergeCells = True
            xlsheet.Cells(rowindx, 2).Value = CompanyModule.compname
            SharedExport.FormatRow(rowindx, totCol, xlsheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 13)
            rowindx = rowindx + 1
            xlsheet.Cells(rowindx, totCol).MergeCells = True
            xlsheet.Cells(rowindx, 2).Value = CompanyModule.companyadd
            SharedExport.FormatRow(rowindx, totCol, xlsheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 0)

            rowindx = rowindx + 1
            xlsheet.Cells(rowindx, totCol).MergeCells = True
            xlsheet.Cells(rowindx, 2).Value = CompanyModule.companyAdd1 + " " + CompanyModule.companyAdd2
            SharedExport.FormatRow(rowindx, totCol, xlsheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 0)
            rowindx = rowindx + 1
            xlsheet.Cells(rowindx, totCol).MergeCells = True
            xlsheet.Cells(rowindx, 2).Value = "Stock Statement"
            SharedExport.FormatRow(rowindx, totCol, xlsheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)


            ' The store line is written only when a store name is set. It shifts every later row
            ' down by one.
            If myStoreName IsNot Nothing AndAlso myStoreName.Length > 0 Then
                rowindx = rowindx + 1
                xlsheet.Cells(rowindx, totCol).MergeCells = True
                xlsheet.Cells(rowindx, 2).Value = "Store : " + myStoreName
                SharedExport.FormatRow(rowindx, totCol, xlsheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            End If


            ' colindx is reset and incremented cell by cell in each row. The heading, data and
            ' total sections must make the same conditional increments, or values land under the
            ' wrong heading.
            Dim colindx As Integer = 0
            rowindx = rowindx + 1

            colindx = colindx + 1
            xlsheet.Cells(rowindx, colindx).Value = "S.No."
            SharedExport.FormatRow(rowindx, colindx, xlsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)

            If setupmodule.Setting.Itmcode = "A" Then
                colindx = colindx + 1
                xlsheet.Cells(rowindx, colindx).Value = "Code"
                SharedExport.FormatRow(rowindx, colindx, xlsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
            End If

            colindx = colindx + 1
            xlsheet.Cells(rowindx, colindx).Value = "Description            "
            SharedExport.FormatRow(rowindx, colindx, xlsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)

            colindx = colindx + 1
            xlsheet.Cells(rowindx, colindx).Value = "Packing"
            SharedExport.FormatRow(rowindx, colindx, xlsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)

            ' The expiry heading comes before the batch heading, and both come before Stock. The
            ' batch heading text is taken from the BatchHeading setting rather than a fixed label.
            If Strings.Right(myLoadList, 5) = "batch" Then
                If setupmodule.Setting.AskExp = "Y" Then
                    colindx = colindx + 1
                    xlsheet.Cells(rowindx, colindx).Value = "Exp."
                    SharedExport.FormatRow(rowindx, colindx, xlsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
                End If

                colindx = colindx + 1
                xlsheet.Cells(rowindx, colindx).Value = setupmodule.Setting.BatchHeading
                SharedExport.FormatRow(rowindx, colindx, xlsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
            End If

            colindx = colindx + 1
            xlsheet.Cells(rowindx, colindx).Value = "Stock"
            SharedExport.FormatRow(rowindx, colindx, xlsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

            colindx = colindx + 1
            xlsheet.Cells(rowindx, colindx).Value = "Unit"
            SharedExport.FormatRow(rowindx, colindx, xlsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)

            If Strings.Left(myLoadList, 5) = "value" Then
                colindx = colindx + 1
                xlsheet.Cells(rowindx, colindx).Value = "Rate"
                SharedExport.FormatRow(rowindx, colindx, xlsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

                colindx = colindx + 1
                xlsheet.Cells(rowindx, colindx).Value = "Amount"
                SharedExport.FormatRow(rowindx, colindx, xlsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
            End If


            salt = String.Empty
            Dim Totstock As Double = 0
            Dim srno As Integer = 0

            ' The row filter joins filt and search with AND and sorts by ord, so both parts must
            ' be valid DataTable expressions. An empty part makes Select throw, and the Catch then
            ' reports it. Serial numbers count only the rows that pass the filter, starting at 1.
            For Each dr As DataRow In dt.Select(filt + " AND " + search, ord)
                rowindx = rowindx + 1
                colindx = 0

                colindx = colindx + 1
                srno = srno + 1
                xlsheet.Cells(rowindx, colindx).Value = srno
                xlsheet.Cells(rowindx, colindx).HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft

                If setupmodule.Setting.Itmcode = "A" Then
                    colindx = colindx + 1
                    xlsheet.Cells(rowindx, colindx).Value = dr("name")
                    xlsheet.Cells(rowindx, colindx).HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                End If

                colindx = colindx + 1
                xlsheet.Cells(rowindx, colindx).Value = dr("billname")
                xlsheet.Cells(rowindx, colindx).HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                xlsheet.Cells(rowindx, colindx).NumberFormat = "@"

                colindx = colindx + 1
                xlsheet.Cells(rowindx, colindx).Value = dr("packing")
                xlsheet.Cells(rowindx, colindx).HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                xlsheet.Cells(rowindx, colindx).NumberFormat = "@"

                If Strings.Right(myLoadList, 5) = "batch" Then
                    If setupmodule.Setting.AskExp = "Y" Then
                        colindx = colindx + 1
                        xlsheet.Cells(rowindx, colindx).Value = dr("exp")
                        xlsheet.Cells(rowindx, colindx).HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                        xlsheet.Cells(rowindx, colindx).NumberFormat = "@"
                    End If

                    colindx = colindx + 1
                    xlsheet.Cells(rowindx, colindx).Value = dr("batchno")
                    xlsheet.Cells(rowindx, colindx).HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    xlsheet.Cells(rowindx, colindx).NumberFormat = "@"
                End If


                colindx = colindx + 1
                ' A balance containing a colon is kept as text and left out of the stock total.
                ' Any other balance counts as numeric.
                If InStr(dr("balance1"), ":") > 0 Then
                    salt = dr("balance1")
                    xlsheet.Cells(rowindx, colindx).NumberFormat = "@"

                Else
                    ' Val reads the leading number of the text, and appending String.Empty turns a
                    ' DBNull into "", which gives 0. For example, "12.5" adds 12.5 to Totstock,
                    ' while "abc" adds 0.
                    salt = Format(Val(dr("balance1") & String.Empty), "0." + New String("0", setupmodule.Setting.DeciStock))
                    xlsheet.Cells(rowindx, colindx).NumberFormat = "#.00"
                    Totstock = Totstock + Val(dr("balance1") & String.Empty)
                End If

                ' The cell receives the raw balance1 value, not the formatted string. The number
                ' format set just above decides how Excel displays it.
                xlsheet.Cells(rowindx, colindx).Value = dr("balance1")
                xlsheet.Cells(rowindx, colindx).HorizontalAlignment = Excel.XlHAlign.xlHAlignRight


                colindx = colindx + 1
                ' Only the first three characters of the unit are shown. For example, "Kilogram"
                ' appears as "Kil", and a null unit becomes an empty cell.
                xlsheet.Cells(rowindx, colindx).Value = Mid(dr("unit") & String.Empty, 1, 3)
                xlsheet.Cells(rowindx, colindx).HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                xlsheet.Cells(rowindx, colindx).NumberFormat = "@"

                If Strings.Left(myLoadList, 5) = "value" Then
                    colindx = colindx + 1
                    ' The rate column is chosen at run time by the form's Rate member, so the same
                    ' layout can show whichever rate field the form selected.
                    xlsheet.Cells(rowindx, colindx).Value = dr(Rate)
                    xlsheet.Cells(rowindx, colindx).HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                    xlsheet.Cells(rowindx, colindx).NumberFormat = "#.00"

                    colindx = colindx + 1
                    xlsheet.Cells(rowindx, colindx).Value = dr("amount")
                    xlsheet.Cells(rowindx, colindx).HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                    xlsheet.Cells(rowindx, colindx).NumberFormat = "#.00"
                End If

            Next


            ' The totals row repeats the column layout with mostly blank, styled cells. The
            ' "Total" label lands in the packing column, so the stock and amount totals line up
            ' under their headings.
            rowindx = rowindx + 1
            colindx = 0

            colindx = colindx + 1
            xlsheet.Cells(rowindx, colindx).Value = ""
            SharedExport.FormatRow(rowindx, colindx, xlsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)

            If setupmodule.Setting.Itmcode = "A" Then
                colindx = colindx + 1
                xlsheet.Cells(rowindx, colindx).Value = ""
                SharedExport.FormatRow(rowindx, colindx, xlsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)

            End If

            colindx = colindx + 1
            xlsheet.Cells(rowindx, colindx).Value = ""
            SharedExport.FormatRow(rowindx, colindx, xlsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)

            colindx = colindx + 1
            xlsheet.Cells(rowindx, colindx).Value = "Total"
            SharedExport.FormatRow(rowindx, colindx, xlsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)

            If Strings.Right(myLoadList, 5) = "batch" Then
                If setupmodule.Setting.AskExp = "Y" Then
                    colindx = colindx + 1
                    xlsheet.Cells(rowindx, colindx).Value = ""
                    SharedExport.FormatRow(rowindx, colindx, xlsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
                End If

                colindx = colindx + 1
                xlsheet.Cells(rowindx, colindx).Value = ""
                SharedExport.FormatRow(rowindx, colindx, xlsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
            End If

            colindx = colindx + 1
            ' The summed stock is shown only when MultiUnitBill is "N". Otherwise the cell is left
            ' blank, since quantities in different units are not added. IIf evaluates both
            ' branches, which is harmless here because both are plain values.
            xlsheet.Cells(rowindx, colindx).Value = IIf(setupmodule.Setting.MultiUnitBill = "N", Totstock, "")
            SharedExport.FormatRow(rowindx, colindx, xlsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

            colindx = colindx + 1
            xlsheet.Cells(rowindx, colindx).Value = ""
            SharedExport.FormatRow(rowindx, colindx, xlsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

            If Strings.Left(myLoadList, 5) = "value" Then
                colindx = colindx + 1
                xlsheet.Cells(rowindx, colindx).Value = ""
                SharedExport.FormatRow(rowindx, colindx, xlsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

                colindx = colindx + 1
                ' The amount total is copied from the form's total label text rather than summed
                ' from the exported rows, so it reflects whatever that label currently shows.
                xlsheet.Cells(rowindx, colindx).Value = lblTotalValue.Text
                SharedExport.FormatRow(rowindx, colindx, xlsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
            End If

            ' The workbook is saved before Excel is made visible, so the user sees a file that
            ' already exists on disk under the generated name.
            xlwb.SaveAs(fname)
            xlapp.Visible = True

            ' releaseObject is called only when the export succeeds. On an exception, control goes
            ' to the Catch and Finally blocks, which just drop the references.
            releaseObject(xlapp)
            releaseObject(xlwb)
            releaseObject(xlsheet)

        Catch ex As Exception
            ' The full exception text, including the stack trace, is shown to the user, and the
            ' method then returns without rethrowing.
            MsgBox(ex.ToString)
        Finally
            ' Clearing the locals in Finally runs on both the success path and the failure path.
            ' It does not close the Excel instance, which stays open for the user.
            xlapp = Nothing
            xlwb = Nothing
            xlsheet = Nothing

            LastColIndx = 0
            rowindx = 0

            Me.Cursor = Cursors.Default
        End Try
    End Sub

End Class
