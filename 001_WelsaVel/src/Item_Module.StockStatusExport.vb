' Builds a stock statement workbook in Excel through COM interop and saves it under the file name
' the caller gives, as a background worker's DoWork handler. One argument object carries
' everything the sheet needs: the stock rows in a DataTable, the report type, a store name, the
' name of the rate field and a precomputed total amount. The report type and the Itmcode and
' AskExp settings decide which optional columns exist. Those same tests are repeated in the same
' order for the column count, the widths, the heading row, the data rows and the total row, so
' every pass must change together. The stock total is summed here, while the amount total comes
' from the caller.
Imports Microsoft.Office.Interop

Partial Module item_module

    ''' <summary>
    ''' Runs with e.Argument holding a StockStatusReportExportArugumentType and sets nothing in
    ''' e.Result; its only output is the saved workbook file.
    ''' </summary>
    Public Sub StockStatusReportExport_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Dim a As StockStatusReportExportArugumentType = e.Argument
        ' Copies the file name and the message into module-level fields, where they stay after
        ' this handler returns.
        myFilename = a._filename
        myMsg = a._msg
        Dim xlApp As New Excel.Application
        Dim myWorkBook As Excel.Workbook = Nothing
        Dim myWorkSheet As Excel.Worksheet = Nothing

        ' c is the current column and r the current row, both 1-based Excel cell indexes that are
        ' moved forward as each cell is written.
        Dim c As Integer = 0
        Dim r As Integer = 1

        Try
            ' Counts the columns in the order they appear on the sheet. With Itmcode "A", a report
            ' type ending in "batch", AskExp "Y" and a report type starting with "value", the
            ' columns are S.No 1, Code 2, Description 3, Packing 4, Exp 5, batch 6, Stock 7, Unit
            ' 8, Rate 9 and Amount 10, so myStockCol is 7 and myColumnCnt is 10. With none of the
            ' options they are S.No 1, Description 2, Packing 3, Stock 4 and Unit 5.
            Dim myColumnCnt As Integer = 0
            myColumnCnt = myColumnCnt + 1 'serial no
            If Setting.Itmcode = "A" Then myColumnCnt = myColumnCnt + 1
            myColumnCnt = myColumnCnt + 1
            myColumnCnt = myColumnCnt + 1
            ' The two report type tests are independent. The last five characters switch the batch
            ' columns on and the first five switch the rate and amount columns on, so one type can
            ' have both.
            If Right(a._reportType, 5) = "batch" Then
                If Setting.AskExp = "Y" Then myColumnCnt = myColumnCnt + 1
                myColumnCnt = myColumnCnt + 1
            End If
            myColumnCnt = myColumnCnt + 1
            ' myStockCol anchors the columns whose position moves with the options: the batch
            ' column is myStockCol - 1, Unit is +1, Rate is +2 and Amount is +3.
            Dim myStockCol As Integer = myColumnCnt
            myColumnCnt = myColumnCnt + 1
            If Left(a._reportType, 5) = "value" Then
                myColumnCnt = myColumnCnt + 1
                myColumnCnt = myColumnCnt + 1
            End If

            myWorkBook = xlApp.Workbooks.Add
            myWorkSheet = myWorkBook.ActiveSheet
            myWorkSheet.Columns("A").ColumnWidth = 5
            ' The columns before Stock are set by fixed letters, so they rely on the order counted
            ' above. With a code column, Description is C and Exp is E; without it, Description is
            ' B and Exp is D.
            If Setting.Itmcode = "A" Then
                myWorkSheet.Columns("B").ColumnWidth = 15
                myWorkSheet.Columns("C").ColumnWidth = 30
                myWorkSheet.Columns("C").WrapText = True
                myWorkSheet.Columns("D").ColumnWidth = 15
                If Right(a._reportType, 5) = "batch" Then
                    If Setting.AskExp = "Y" Then myWorkSheet.Columns("E").ColumnWidth = 8
                    myWorkSheet.Columns(myStockCol - 1).ColumnWidth = 10
                End If
                myWorkSheet.Columns(myStockCol).ColumnWidth = 10
                myWorkSheet.Columns(myStockCol + 1).ColumnWidth = 8
                If Left(a._reportType, 5) = "value" Then
                    myWorkSheet.Columns(myStockCol + 2).ColumnWidth = 10
                    myWorkSheet.Columns(myStockCol + 3).ColumnWidth = 10
                End If
                myWorkSheet.Columns(myStockCol).HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                myWorkSheet.Columns(myStockCol + 2).HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                myWorkSheet.Columns(myStockCol + 3).HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
            Else
                myWorkSheet.Columns("B").ColumnWidth = 30
                myWorkSheet.Columns("B").WrapText = True
                myWorkSheet.Columns("C").ColumnWidth = 15
                If Right(a._reportType, 5) = "batch" Then
                    If Setting.AskExp = "Y" Then myWorkSheet.Columns("D").ColumnWidth = 8
                    myWorkSheet.Columns(myStockCol - 1).ColumnWidth = 10
                End If
                myWorkSheet.Columns(myStockCol).ColumnWidth = 10
                myWorkSheet.Columns(myStockCol + 1).ColumnWidth = 8
                If Left(a._reportType, 5) = "value" Then
                    myWorkSheet.Columns(myStockCol + 2).ColumnWidth = 10
                    myWorkSheet.Columns(myStockCol + 3).ColumnWidth = 10
                End If
                myWorkSheet.Columns(myStockCol).HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                myWorkSheet.Columns(myStockCol + 2).HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                myWorkSheet.Columns(myStockCol + 3).HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
            End If

            c = 1
            r = 1

            myWorkSheet.Cells(r, myColumnCnt).MergeCells = True
            ' Each title line puts its text in column 2 and passes FormatRow the row and
            ' myColumnCnt with the Merge style, so the title is tied to the full width counted
            ' above.
            myWorkSheet.Cells(r, 2).Value = compname
            FormatRow(r, myColumnCnt, myWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 13)
            r = r + 1
            myWorkSheet.Cells(r, myColumnCnt).MergeCells = True
            myWorkSheet.Cells(r, 2).Value = companyadd
            FormatRow(r, myColumnCnt, myWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 0)
            r = r + 1
            myWorkSheet.Cells(r, myColumnCnt).MergeCells = True
            myWorkSheet.Cells(r, 2).Value = companyAdd1 + " " + companyAdd2
            FormatRow(r, myColumnCnt, myWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 0)
            r = r + 1
            myWorkSheet.Cells(r, myColumnCnt).MergeCells = True
            myWorkSheet.Cells(r, 2).Value = "Stock Statement"
            FormatRow(r, myColumnCnt, myWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            ' The store line is written only for a store name that is not Nothing and not empty,
            ' so the heading row lands on row 5 without a store name and on row 6 with one.
            If Not (a._storename Is Nothing) AndAlso a._storename.Length > 0 Then
                r = r + 1
                myWorkSheet.Cells(r, myColumnCnt).MergeCells = True
                myWorkSheet.Cells(r, 2).Value = "Store : " + a._storename
                FormatRow(r, myColumnCnt, myWorkSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            End If

            ' Heading row: c restarts at 0 and is raised before each cell under the same
            ' conditions as the column count, so each caption sits over its data.
            c = 0
            r = r + 1
            c = c + 1
            myWorkSheet.Cells(r, c).Value = "S.No."
            FormatRow(r, c, myWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
            If Setting.Itmcode = "A" Then
                c = c + 1
                myWorkSheet.Cells(r, c).Value = "Code"
                FormatRow(r, c, myWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
            End If
            c = c + 1
            myWorkSheet.Cells(r, c).Value = "Description            "
            FormatRow(r, c, myWorkSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)
            c = c + 1
            myWorkSheet.Cells(r, c).Value = "Packing"
            FormatRow(r, c, myWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
            If Right(a._reportType, 5) = "batch" Then
                If Setting.AskExp = "Y" Then
                    c = c + 1
                    myWorkSheet.Cells(r, c).Value = "Exp."
                    FormatRow(r, c, myWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
                End If
                c = c + 1
                ' The batch caption is read from the settings rather than written as a fixed
                ' string.
                myWorkSheet.Cells(r, c).Value = Setting.BatchHeading
                FormatRow(r, c, myWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
            End If
            c = c + 1
            myWorkSheet.Cells(r, c).Value = "Stock"
            FormatRow(r, c, myWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
            c = c + 1
            myWorkSheet.Cells(r, c).Value = "Unit"
            FormatRow(r, c, myWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
            If Left(a._reportType, 5) = "value" Then
                c = c + 1
                myWorkSheet.Cells(r, c).Value = "Rate"
                FormatRow(r, c, myWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
                c = c + 1
                myWorkSheet.Cells(r, c).Value = "Amount"
                FormatRow(r, c, myWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
            End If

            Dim myUnit As String = String.Empty
            ' myTotal1 sums the numeric stock balances for the total row, and mycnt numbers the
            ' data rows from 1.
            Dim myTotal1 As Double = 0
            Dim mycnt As Integer = 0

            ' Writes one sheet row per DataTable row, in table order, starting directly under the
            ' heading row. An empty table leaves the heading row followed at once by the total row
            ' with a zero stock total.
            For Each r1 As DataRow In a._dt.Rows
                r = r + 1
                c = 0
                c = c + 1
                mycnt = mycnt + 1
                ' The serial number is stored as text but right aligned, so it still lines up like
                ' a number.
                myWorkSheet.Cells(r, c).Value = mycnt.ToString
                myWorkSheet.Cells(r, c).NumberFormat = "@"
                myWorkSheet.Cells(r, c).HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                If Setting.Itmcode = "A" Then
                    c = c + 1
                    myWorkSheet.Cells(r, c).Value = r1.Item("name")
                    myWorkSheet.Cells(r, c).HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                End If
                c = c + 1
                myWorkSheet.Cells(r, c).Value = r1.Item("billname")
                myWorkSheet.Cells(r, c).HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                myWorkSheet.Cells(r, c).NumberFormat = "@"
                c = c + 1
                myWorkSheet.Cells(r, c).Value = r1.Item("packing")
                myWorkSheet.Cells(r, c).HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                myWorkSheet.Cells(r, c).NumberFormat = "@"
                If Right(a._reportType, 5) = "batch" Then
                    If Setting.AskExp = "Y" Then
                        c = c + 1
                        myWorkSheet.Cells(r, c).Value = r1.Item("exp")
                        myWorkSheet.Cells(r, c).HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                        myWorkSheet.Cells(r, c).NumberFormat = "@"
                    End If
                    c = c + 1
                    myWorkSheet.Cells(r, c).Value = r1.Item("batchno")
                    myWorkSheet.Cells(r, c).HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                    myWorkSheet.Cells(r, c).NumberFormat = "@"
                End If
                c = c + 1
                ' A balance that contains a colon is treated as text: it gets the "@" format and
                ' is left out of the total. Any other balance gets a number format with
                ' Setting.DeciStock decimals and is added to myTotal1 through Val, so a balance
                ' that does not parse as a number adds 0.
                If InStr(r1.Item("balance1"), ":") > 0 Then
                    Dim item_balance1 As String = r1.Item("balance1")
                    myWorkSheet.Cells(r, c).NumberFormat = "@"
                Else
                    Dim myt As String = Format(Val(r1.Item("balance1") & String.Empty), "0." & New String("0", CInt(Setting.DeciStock)))
                    ' The number of decimals follows the stock decimal setting. For example, with
                    ' two decimals 12.5 shows as 12.50 and 0.5 as .50, because "#" drops the leading
                    ' zero.
                    myWorkSheet.Cells(r, c).NumberFormat = "#." & New String("0", CInt(Setting.DeciStock))
                    myTotal1 = myTotal1 + Val(r1.Item("balance1") & String.Empty)
                End If
                ' The value is written only after the number format has been chosen, so the text
                ' format is already in place when a balance with a colon is entered.
                myWorkSheet.Cells(r, c).Value = r1.Item("balance1")
                myWorkSheet.Cells(r, c).HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                c = c + 1
                ' Only the first three characters of the unit are shown. Concatenating an empty
                ' string turns the field into a string before Mid cuts it.
                myWorkSheet.Cells(r, c).Value = Mid((r1.Item("unit") & String.Empty), 1, 3)
                myWorkSheet.Cells(r, c).HorizontalAlignment = Excel.XlHAlign.xlHAlignLeft
                myWorkSheet.Cells(r, c).NumberFormat = "@"
                If Left(a._reportType, 5) = "value" Then
                    c = c + 1
                    ' The rate field's name comes from the argument, so the caller decides which
                    ' rate the report shows. Rate and Amount both use two fixed decimals.
                    myWorkSheet.Cells(r, c).Value = r1.Item(a._ratename)
                    myWorkSheet.Cells(r, c).HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                    myWorkSheet.Cells(r, c).NumberFormat = "#.00"
                    c = c + 1
                    myWorkSheet.Cells(r, c).Value = r1.Item("amount")
                    myWorkSheet.Cells(r, c).HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                    myWorkSheet.Cells(r, c).NumberFormat = "#.00"
                End If
            Next
            ' Total row: it walks the columns the same way as the heading and data rows and puts
            ' "Total" in the Packing column.
            c = 0
            r = r + 1
            c = c + 1
            myWorkSheet.Cells(r, c).Value = ""
            FormatRow(r, c, myWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
            If Setting.Itmcode = "A" Then
                c = c + 1
                myWorkSheet.Cells(r, c).Value = ""
                FormatRow(r, c, myWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
            End If
            c = c + 1
            myWorkSheet.Cells(r, c).Value = ""
            FormatRow(r, c, myWorkSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)
            c = c + 1
            myWorkSheet.Cells(r, c).Value = "Total"
            FormatRow(r, c, myWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
            If Right(a._reportType, 5) = "batch" Then
                If Setting.AskExp = "Y" Then
                    c = c + 1
                    myWorkSheet.Cells(r, c).Value = ""
                    FormatRow(r, c, myWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
                End If
                c = c + 1
                myWorkSheet.Cells(r, c).Value = ""
                FormatRow(r, c, myWorkSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
            End If
            c = c + 1
            ' The stock total is shown only when Setting.MultiUnitBill is "N"; otherwise the cell
            ' is left blank. IIf evaluates both branches and returns an Object, so the cell
            ' receives either the Double or an empty string.
            myWorkSheet.Cells(r, c).Value = IIf(Setting.MultiUnitBill = "N", myTotal1, "")
            FormatRow(r, c, myWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
            c = c + 1
            myWorkSheet.Cells(r, c).Value = ""
            FormatRow(r, c, myWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
            If Left(a._reportType, 5) = "value" Then
                c = c + 1
                myWorkSheet.Cells(r, c).Value = ""
                FormatRow(r, c, myWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
                c = c + 1
                ' The amount total is taken from the argument rather than summed from the Amount
                ' column.
                myWorkSheet.Cells(r, c).Value = a._totalAmount
                FormatRow(r, c, myWorkSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
            End If

            ' Saves under the caller's file name, then closes the workbook and quits Excel before
            ' the COM objects are passed to releaseObject.
            myWorkBook.SaveAs(a._filename)
            myWorkBook.Close()
            xlApp.Quit()
            releaseObject(xlApp)
            releaseObject(myWorkBook)
            releaseObject(myWorkSheet)
        Catch ex As Exception
            ' On any error, the exception text is shown, the workbook is closed without saving if
            ' it had been created, and the Excel instance started above is told to quit.
            MsgBox(ex.ToString)
            If Not myWorkBook Is Nothing Then myWorkBook.Close(False)
            xlApp.Quit()
        Finally
            ' The references and cursors are cleared whether or not an error occurred.
            xlApp = Nothing
            myWorkBook = Nothing
            myWorkSheet = Nothing
            c = 0
            r = 0
        End Try
    End Sub

End Module
