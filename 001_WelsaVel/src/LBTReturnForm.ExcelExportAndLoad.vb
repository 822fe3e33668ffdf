' Builds an Excel report of LBT return records and sets up this form's starting size and dates.
' ReportExport starts Excel and writes a four-row banner and a seven-column heading row. It adds
' an optional item heading row, then one row per record of repDt, with the record's tp value
' choosing the layout. Every cell is styled through SharedExport.FormatRow right after its value
' is set. repItem and repTotal decide whether item and total rows are written at all. The Load
' handler sizes and centres the form and fills both date boxes with the later of two
' last-transaction dates.
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Excel
Imports MaterialSkin

Partial Public Class LBTReturnForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads form-level state that must be set before the call: compname, companyadd, companyAdd1,
    ''' companyAdd2, repDateFrom, repDateTo, repItem, repTotal and the repDt table.
    ''' </summary>
    Public Sub ReportExport()
        ' New Application starts Excel here, at the declaration and outside the Try, so an error
        ' while starting Excel is not handled by the Catch below.
        Dim exapp As New Application, exbook As Workbook, exsheet As Worksheet
        Dim offset As Integer = 0, rowCount As Integer = 1
        Dim fname As String = My.Application.Info.DirectoryPath & "\reports\temp.xls"
        Dim rowstr As String = String.Empty

        Try


            ' The wait cursor is put back in Finally, whether the export succeeds or fails.
            Cursor = Cursors.WaitCursor

            exbook = exapp.Workbooks.Add

            exsheet = exbook.ActiveSheet
            ' rowCount is the current 1-based sheet row and offset the current 1-based column.
            ' Each block moves one of them before writing a cell.
            offset = 1
            rowCount = 1


            exsheet.Cells(rowCount, 7).MergeCells = True
            ' Banner text goes in column 2, while FormatRow is given column 7, the last column of
            ' the table below. The trailing number is 13 here and 2 on the other banner rows.
            exsheet.Cells(rowCount, 2).Value = compname
            SharedExport.FormatRow(rowCount, 7, exsheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 13)

            rowCount = rowCount + 1

            exsheet.Cells(rowCount, 7).MergeCells = True
            exsheet.Cells(rowCount, 2).Value = companyadd
            SharedExport.FormatRow(rowCount, 7, exsheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)

            rowCount = rowCount + 1

            exsheet.Cells(rowCount, 7).MergeCells = True
            exsheet.Cells(rowCount, 2).Value = companyAdd1 & " " & companyAdd2
            SharedExport.FormatRow(rowCount, 7, exsheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)


            rowCount = rowCount + 1

            exsheet.Cells(rowCount, 7).MergeCells = True
            exsheet.Cells(rowCount, 2).Value = "Report From " & repDateFrom & " To " & repDateTo

            SharedExport.FormatRow(rowCount, 7, exsheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)

            ' offset is 1 at this point, so the range is the single cell in column A, and only
            ' column A is fitted here. The whole sheet is fitted again at the end.
            exsheet.Range(exsheet.Cells(rowCount, offset), exsheet.Cells(rowCount, 1)).EntireColumn.AutoFit()


            ' Heading row 5 holds seven captions in columns 1 to 7. Data rows are written into
            ' those same columns.
            offset = 0
            rowCount = rowCount + 1
            offset = offset + 1
            exsheet.Cells(rowCount, offset).Value = "Number"
            SharedExport.FormatRow(rowCount, offset, exsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            offset = offset + 1
            exsheet.Cells(rowCount, offset).Value = "Date"
            SharedExport.FormatRow(rowCount, offset, exsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Blue, Color.Silver, 2)
            offset = offset + 1
            exsheet.Cells(rowCount, offset).Value = "Party Name"
            SharedExport.FormatRow(rowCount, offset, exsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            offset = offset + 1
            exsheet.Cells(rowCount, offset).Value = "Station"
            SharedExport.FormatRow(rowCount, offset, exsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            offset = offset + 1

            exsheet.Cells(rowCount, offset).Value = "Cash"
            SharedExport.FormatRow(rowCount, offset, exsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            offset = offset + 1

            exsheet.Cells(rowCount, offset).Value = "Credit"
            SharedExport.FormatRow(rowCount, offset, exsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            offset = offset + 1

            exsheet.Cells(rowCount, offset).Value = "Total"
            SharedExport.FormatRow(rowCount, offset, exsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)


            ' Only the exact string "Yes" adds this second heading row. Any other value, including
            ' a different case, leaves it out. Columns 1 and 2 get empty text but are still
            ' styled.
            If repItem = "Yes" Then
                offset = 0
                rowCount = rowCount + 1
                offset = offset + 1
                exsheet.Cells(rowCount, offset).Value = ""
                SharedExport.FormatRow(rowCount, offset, exsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Red, Color.Silver, 2)
                offset = offset + 1
                exsheet.Cells(rowCount, offset).Value = ""
                SharedExport.FormatRow(rowCount, offset, exsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Red, Color.Silver, 2)


                offset = offset + 1
                exsheet.Cells(rowCount, offset).Value = "Item Description"
                SharedExport.FormatRow(rowCount, offset, exsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Red, Color.Silver, 0)


                offset = offset + 1
                exsheet.Cells(rowCount, offset).Value = "Eye/Sph/Cyl/Axis/Add"
                SharedExport.FormatRow(rowCount, offset, exsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Red, Color.Silver, 0)

                offset = offset + 1
                exsheet.Cells(rowCount, offset).Value = "Qty"
                SharedExport.FormatRow(rowCount, offset, exsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.Silver, 0)

                offset = offset + 1
                exsheet.Cells(rowCount, offset).Value = "Rate"
                SharedExport.FormatRow(rowCount, offset, exsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.Silver, 0)

                offset = offset + 1
                exsheet.Cells(rowCount, offset).Value = "Amount"
                SharedExport.FormatRow(rowCount, offset, exsheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.Silver, 0)
            End If


            ' Rows are written in repDt's order, so an item or total row lands directly under
            ' whatever record came before it. Job rows fill columns 1 to 7, item rows fill 3 to 7,
            ' and total rows fill 4 to 7. A record whose tp is none of the three values is skipped
            ' without using a row.
            For Each dt As DataRow In repDt.Rows
                ' Job columns line up with the heading row: challan under Number, date under Date,
                ' lname under Party Name, city under Station, then cash, final and total under
                ' Cash, Credit and Total.
                If dt("tp") = "job" Then

                    rowCount = rowCount + 1
                    offset = 0
                    offset = offset + 1
                    exsheet.Cells(rowCount, offset).Value = dt("challan")
                    SharedExport.FormatRow(rowCount, offset, exsheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    offset = offset + 1
                    exsheet.Cells(rowCount, offset).Value = dt("date")
                    SharedExport.FormatRow(rowCount, offset, exsheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.Ledger, Color.Black, Color.White, 0)
                    offset = offset + 1
                    exsheet.Cells(rowCount, offset).Value = dt("lname")
                    SharedExport.FormatRow(rowCount, offset, exsheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    offset = offset + 1
                    exsheet.Cells(rowCount, offset).Value = dt("city")
                    SharedExport.FormatRow(rowCount, offset, exsheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 0)
                    offset = offset + 1

                    exsheet.Cells(rowCount, offset).Value = dt("cash")
                    SharedExport.FormatRow(rowCount, offset, exsheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                    offset = offset + 1

                    exsheet.Cells(rowCount, offset).Value = dt("final")
                    SharedExport.FormatRow(rowCount, offset, exsheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)
                    offset = offset + 1

                    exsheet.Cells(rowCount, offset).Value = dt("total")
                    SharedExport.FormatRow(rowCount, offset, exsheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 0)

                ElseIf dt("tp") = "item" Then
                    ' Item records are dropped entirely unless repItem is exactly "Yes", so no
                    ' blank rows appear for them.
                    If repItem = "Yes" Then
                        rowCount = rowCount + 1
                        ' offset starts at 2 and is increased before the first write, so billname
                        ' lands in column 3 under Item Description. The joined
                        ' batch/sph/cyl/axis/addi text goes in column 4, and qty, rate and amount
                        ' go in columns 5 to 7.
                        offset = 2

                        offset = offset + 1
                        exsheet.Cells(rowCount, offset).Value = dt("billname")
                        SharedExport.FormatRow(rowCount, offset, exsheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Red, Color.White, 0)
                        offset = offset + 1
                        exsheet.Cells(rowCount, offset).Value = dt("batch") & "/" & dt("sph") & "/" & dt("cyl") & "/" & dt("axis") & "/" & dt("addi")
                        SharedExport.FormatRow(rowCount, offset, exsheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Red, Color.White, 0)
                        offset = offset + 1
                        exsheet.Cells(rowCount, offset).Value = dt("qty")
                        SharedExport.FormatRow(rowCount, offset, exsheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.White, 0)
                        offset = offset + 1
                        exsheet.Cells(rowCount, offset).Value = dt("rate")
                        SharedExport.FormatRow(rowCount, offset, exsheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.White, 0)
                        offset = offset + 1
                        exsheet.Cells(rowCount, offset).Value = dt("amount")
                        SharedExport.FormatRow(rowCount, offset, exsheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.White, 0)
                    End If
                ElseIf dt("tp") = "total" Then
                    ' Total records are written only when repTotal is exactly "Yes".
                    If repTotal = "Yes" Then
                        rowCount = rowCount + 1
                        ' Starting at 3 puts billname in column 4, under Station. cash, final and
                        ' total then fall in columns 5 to 7, aligned with the job rows' Cash,
                        ' Credit and Total.
                        offset = 3

                        offset = offset + 1
                        exsheet.Cells(rowCount, offset).Value = dt("billname")
                        SharedExport.FormatRow(rowCount, offset, exsheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.DarkMagenta, Color.Yellow, 2)
                        offset = offset + 1
                        exsheet.Cells(rowCount, offset).Value = dt("cash")
                        SharedExport.FormatRow(rowCount, offset, exsheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.DarkMagenta, Color.Yellow, 2)
                        offset = offset + 1
                        exsheet.Cells(rowCount, offset).Value = dt("final")
                        SharedExport.FormatRow(rowCount, offset, exsheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.DarkMagenta, Color.Yellow, 2)
                        offset = offset + 1
                        exsheet.Cells(rowCount, offset).Value = dt("total")
                        SharedExport.FormatRow(rowCount, offset, exsheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.DarkMagenta, Color.Yellow, 2)
                    End If
                End If
            Next
            ' Fitting every column after all rows are written sizes them to the longest value,
            ' including the wide banner text in column 2.
            exsheet.Columns.AutoFit()
            ' The sheet is shown only after all rows are written. If an error occurs earlier, the
            ' Catch below closes the hidden Excel instance.
            exapp.Visible = True
            releaseObject(exapp)
            releaseObject(exbook)
            releaseObject(exsheet)
        Catch ex As Exception
            MsgBox(ex.ToString)
            ' exbook is still Nothing if Workbooks.Add failed, hence the check. Close(False)
            ' discards the unsaved workbook without prompting.
            If exbook IsNot Nothing Then exbook.Close(False)
            ' Quit is called before the release calls so the hidden Excel instance does not stay
            ' running after the error.
            exapp.Quit()
            releaseObject(exsheet)
            releaseObject(exbook)
            releaseObject(exapp)
        Finally
            exapp = Nothing
            exbook = Nothing
            exsheet = Nothing
            offset = Nothing
            rowCount = Nothing
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub LBTReturnForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        unloadframe()
        Me.Width = 550
        Me.Height = 500
        ' Centres the form inside mainwidth by mainheight2. For example, with mainwidth 1366, Left
        ' is (1366 - 550) / 2 = 408. The division gives a Double that is converted to the Integer
        ' position.
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight2 - Me.Height) / 2

        lblTitle.Text = "L.B.T. CONTROLS"



        ' Both date boxes get the same date, the later of the two last-transaction dates. When the
        ' dates are equal the bills date is used, which gives the same text. The dd-MM-yyyy format
        ' turns 5 March into "05-03-yyyy" form with two-digit day and month.
        If myLastTransactionDateInventoryBills >= myLastTransactionDateInventoryChallan Then
            txtDateFrom.Text = Format(myLastTransactionDateInventoryBills, "dd-MM-yyyy")
            txtDateTo.Text = Format(myLastTransactionDateInventoryBills, "dd-MM-yyyy")
        Else
            txtDateFrom.Text = Format(myLastTransactionDateInventoryChallan, "dd-MM-yyyy")
            txtDateTo.Text = Format(myLastTransactionDateInventoryChallan, "dd-MM-yyyy")
        End If
    End Sub

End Class
