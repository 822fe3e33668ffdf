' Builds an LBT date-register report as a new Excel workbook through Office interop and leaves it
' open in Excel for the user. Two tables already held by the form drive the layout: sdt supplies
' one pair of amount columns per rate, and repDt supplies the data rows. The rows of repDt are
' tagged "line" or "total", and their values are read from columns whose names are built from each
' rate in sdt. Cell styling is handed to FormatRow and FormatRow_Merge. The cursor shows busy
' while the sheet is filled and is reset whether or not the export succeeds.
Imports WelsaVel.SharedExport
Imports Excel = Microsoft.Office.Interop.Excel

Partial Public Class LBTReturnForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes header rows 1–4, the column headings on row 5 with rates on row 6, data from row 8
    ''' onward, and a footer three rows below the last data row.
    ''' </summary>
    Public Sub reportExport_DATEREGISTER_Excel()
        Dim eapp As New Excel.Application
        Dim ebk As Excel.Workbook = Nothing
        Dim esheet As Excel.Worksheet = Nothing
        Dim colNo As Integer = 0
        Dim rowNo As Integer = 1
        Dim str As String = My.Application.Info.DirectoryPath & "\reports\" & "LBT_" & Format(Today.Date.ToShortDateString, "") & ".XLS"
        Dim tempStr As String = String.Empty
        Try
            ' Counts the rates so the header width can be worked out before any rate column is
            ' written.
            Dim scnt As Integer = 0
            For Each drow As DataRow In sdt.Rows
                scnt = scnt + 1
            Next
            Me.Cursor = Cursors.WaitCursor
            ebk = eapp.Workbooks.Add
            esheet = ebk.ActiveSheet
            colNo = 1 : rowNo = 1
            ' The last used column is 6 + 2 * scnt: five fixed columns, two per rate, then TOTAL.
            ' With 3 rates, TOTAL lands in column 12, so the header spans columns 1–12.
            esheet.Cells(rowNo, 6 + 2 * scnt).MergeCells = True
            esheet.Cells(rowNo, 2).Value = CompanyModule.compname
            FormatRow(rowNo, 6 + 2 * scnt, esheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 13)

            rowNo = rowNo + 1
            esheet.Cells(rowNo, 6 + 2 * scnt).MergeCells = True
            esheet.Cells(rowNo, 2).Value = CompanyModule.companyadd
            FormatRow(rowNo, 6 + 2 * scnt, esheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            rowNo = rowNo + 1
            esheet.Cells(rowNo, 6 + 2 * scnt).MergeCells = True
            esheet.Cells(rowNo, 2).Value = CompanyModule.companyAdd1 & " " & CompanyModule.companyAdd2
            FormatRow(rowNo, 6 + 2 * scnt, esheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            rowNo = rowNo + 1
            esheet.Cells(rowNo, 6 + 2 * scnt).MergeCells = True
            esheet.Cells(rowNo, 2).Value = "Report From " & repDateFrom & " To " & repDateTo
            FormatRow(rowNo, 6 + 2 * scnt, esheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            ' colNo is 1 here, so this range is just column 1, and only that column is autofitted
            ' this early.
            esheet.Range(esheet.Cells(rowNo, colNo), esheet.Cells(rowNo, 1)).EntireColumn.AutoFit()

            ' Column headings go on row 5, and each rate's percentage goes on row 6 directly
            ' beneath them.
            colNo = 0
            rowNo = rowNo + 1
            colNo = colNo + 1
            esheet.Cells(rowNo, colNo).Value = "L/O" : FormatRow(rowNo, colNo, esheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            colNo = colNo + 1
            esheet.Cells(rowNo, colNo).Value = "S.NO." : FormatRow(rowNo, colNo, esheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.Silver, 2)
            colNo = colNo + 1
            ' myType decides whether the party is labelled as buyer or supplier, and the same test
            ' later picks the amount label.
            If myType = "SALE" Then
                esheet.Cells(rowNo, colNo).Value = "BUYER NAME"
            Else
                esheet.Cells(rowNo, colNo).Value = "SUPPLIER NAME"
            End If
            FormatRow(rowNo, colNo, esheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            colNo = colNo + 1
            esheet.Cells(rowNo, colNo).Value = "BILL DATE"
            FormatRow(rowNo, colNo, esheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            colNo = colNo + 1
            esheet.Cells(rowNo, colNo).Value = "Bill NUMBER"
            FormatRow(rowNo, colNo, esheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            tempStr = IIf(myType = "SALE", "SALE", "PURCH")

            ' Each rate adds two adjacent columns, the sale or purchase amount and then the LBT
            ' amount. Both show the rate as a percentage on row 6, for example "5.00 %".
            For Each drow As DataRow In sdt.Rows
                colNo = colNo + 1
                esheet.Cells(rowNo, colNo).Value = tempStr & " Amount"
                FormatRow(rowNo, colNo, esheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
                esheet.Cells(rowNo + 1, colNo).Value = Format(drow.Item("lbtp"), "0.00") & " %"
                FormatRow(rowNo + 1, colNo, esheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

                colNo = colNo + 1
                esheet.Cells(rowNo, colNo).Value = "LBT Amount"
                FormatRow(rowNo, colNo, esheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
                esheet.Cells(rowNo + 1, colNo).Value = Format(drow.Item("lbtp"), "0.00") & " %"
                FormatRow(rowNo + 1, colNo, esheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            Next
            colNo = colNo + 1
            esheet.Cells(rowNo, colNo).Value = "TOTAL"
            FormatRow(rowNo, colNo, esheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            ' Leaves rowNo at 7, and each record steps down before writing, so row 7 stays blank
            ' and the first record goes on row 8.
            rowNo = rowNo + 2
            For Each row As DataRow In repDt.Rows
                tempStr = String.Empty
                ' Rows whose tp is neither "line" nor "total" are skipped and use no sheet row.
                If row.Item("tp") = "line" Then
                    rowNo = rowNo + 1
                    colNo = 0
                    colNo = colNo + 1
                    esheet.Cells(rowNo, colNo).Value = "L"
                    ' The text format "@" keeps the marker, name, date and bill number as typed,
                    ' so Excel does not convert them to dates or numbers.
                    esheet.Cells(rowNo, colNo).NumberFormat = "@"

                    colNo = colNo + 1
                    esheet.Cells(rowNo, colNo).Value = ""
                    esheet.Cells(rowNo, colNo).NumberFormat = "@"

                    colNo = colNo + 1
                    esheet.Cells(rowNo, colNo).Value = row.Item("lname")
                    esheet.Cells(rowNo, colNo).NumberFormat = "@"

                    colNo = colNo + 1
                    esheet.Cells(rowNo, colNo).Value = row.Item("date")
                    esheet.Cells(rowNo, colNo).NumberFormat = "@"

                    colNo = colNo + 1
                    esheet.Cells(rowNo, colNo).Value = row.Item("vcn")
                    esheet.Cells(rowNo, colNo).NumberFormat = "@"
                    ' Visits sdt in the same order as the heading loop, so each value lands under
                    ' its own rate heading.
                    For Each trow As DataRow In sdt.Rows
                        colNo = colNo + 1
                        ' The source column name is the rate's text plus "On" for the amount, and
                        ' the bare rate for the LBT. A rate of 5 reads columns "5On" and "5".
                        ' Appending an empty string turns a null into text, so Val gives 0. The
                        ' value is shown with Setting.Deci decimal places, for example 1234.5
                        ' becomes 1234.50 when Deci is 2.
                        esheet.Cells(rowNo, colNo).Value = Format(Val(row.Item(trow.Item("lbtp") & "On") & String.Empty), "0." & New String("0", Setting.Deci))
                        esheet.Cells(rowNo, colNo).NumberFormat = "#0." & New String("0", Setting.Deci)
                        colNo = colNo + 1
                        esheet.Cells(rowNo, colNo).Value = Format(Val(row.Item(trow.Item("lbtp").ToString) & String.Empty), "0." & New String("0", Setting.Deci))
                        esheet.Cells(rowNo, colNo).NumberFormat = "#0." & New String("0", Setting.Deci)
                    Next
                    colNo = colNo + 1
                    esheet.Cells(rowNo, colNo).Value = row.Item("total")
                    esheet.Cells(rowNo, colNo).NumberFormat = "#0." & New String("0", Setting.Deci)
                    ' Only the TOTAL cell of a detail row is passed to FormatRow.
                    FormatRow(rowNo, colNo, esheet, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                ElseIf row.Item("tp") = "total" Then
                    rowNo = rowNo + 1
                    ' The label "Totals" goes in column 5, under the bill-number heading, so the
                    ' summed pairs line up with the rate columns of the detail rows.
                    colNo = 4
                    colNo = colNo + 1
                    esheet.Cells(rowNo, colNo).Value = "Totals"
                    FormatRow(rowNo, colNo, esheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                    ' Every cell of the totals row is styled, unlike the detail rows, where only
                    ' the TOTAL cell is styled.
                    For Each trow As DataRow In sdt.Rows
                        colNo = colNo + 1
                        esheet.Cells(rowNo, colNo).Value = Format(Val(row.Item(trow.Item("lbtp") & "On") & String.Empty), "0." & New String("0", Setting.Deci))
                        esheet.Cells(rowNo, colNo).NumberFormat = "#0." & New String("0", Setting.Deci)
                        FormatRow(rowNo, colNo, esheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                        colNo = colNo + 1
                        esheet.Cells(rowNo, colNo).Value = Format(Val(row.Item(trow.Item("lbtp").ToString) & String.Empty), "0." & New String("0", Setting.Deci))
                        esheet.Cells(rowNo, colNo).NumberFormat = "#0." & New String("0", Setting.Deci)
                        FormatRow(rowNo, colNo, esheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                    Next
                    colNo = colNo + 1
                    esheet.Cells(rowNo, colNo).Value = row.Item("total")
                    esheet.Cells(rowNo, colNo).NumberFormat = "#0." & New String("0", Setting.Deci)
                    FormatRow(rowNo, colNo, esheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                End If
            Next

            ' Autofits the columns after all data is written so the widths fit the longest values.
            esheet.Columns.AutoFit()

            ' The footer sits three rows below the last row written, which leaves two empty rows
            ' in between.
            rowNo = rowNo + 3
            colNo = 0
            colNo = colNo + 1
            esheet.Cells(rowNo, 1).FONT.Name = "Courier New"
            esheet.Cells(rowNo, 1).Value = "Our software: Sample Ledger 00000000000"
            FormatRow_Merge(rowNo, 1, esheet, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)

            ' Excel is shown before the references are released, so the workbook stays open for
            ' the user and is not saved by this method.
            eapp.Visible = True
            releaseObject(eapp)
            releaseObject(ebk)
            releaseObject(esheet)
        Catch ex As Exception
            MsgBox(ex.ToString)
            If ebk IsNot Nothing Then ebk.Close(False)
            eapp.Quit()
            releaseObject(esheet)
            releaseObject(ebk)
            releaseObject(eapp)
        Finally
            ' Runs after both the normal path and the error path, so the wait cursor is always
            ' cleared.
            eapp = Nothing : ebk = Nothing : esheet = Nothing
            colNo = 0 : rowNo = 0 : Me.Cursor = Cursors.Default
        End Try
    End Sub

End Class
