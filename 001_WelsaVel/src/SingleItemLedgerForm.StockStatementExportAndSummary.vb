' Turns the item ledger shown in the grid into a report. Stock_Summery copies every grid row into
' the shared repDt table, resets the shared paging state (curRow, curPage, TotalPage) and then
' sends the table to a print preview, the printer or an Excel export. Export_Stock_Statement reads
' the same repDt from curRow to its end and writes it to a new Excel workbook under a company
' header and a row of column headings. The workbook is saved in the reports folder and then shown.
' repDt must be filled before the export runs, because the export only reads it.
Imports Excel = Microsoft.Office.Interop.Excel


Partial Public Class SingleItemLedgerForm
    Inherits System.Windows.Forms.Form

    Public Sub Export_Stock_Statement(ByVal open As String)
        ' Starts a separate Excel instance, which stays hidden until Visible is set after the
        ' save, so the sheet is built without being seen.
        Dim XlObj As New Excel.Application
        Dim XlWb As Excel.Workbook = Nothing
        Dim XlWs As Excel.Worksheet = Nothing

        ' Rown and Coln are 1-based Excel cell coordinates and are advanced by hand as each cell
        ' is written.
        Dim Coln, Rown As Integer
        Coln = 0
        Rown = 1
        ' The report title passes through ReplaceSpecialCharWithBlank before it becomes part of
        ' the file name under the application's reports folder, so each title maps to one .xls
        ' file.
        Dim savefileno As String = My.Application.Info.DirectoryPath + "\reports\Ledger_of_" + ReplaceSpecialCharWithBlank(lblTitle.Text) + ".xls"
        Dim errors As String = String.Empty
        Try
            Cursor = Cursors.WaitCursor
            ' There are eight fixed columns, from NUMBER to BALANCE, and a ninth batch column is
            ' added only when txtPrintBatch reads exactly "YES". The header rows are formatted
            ' across this count.
            Dim TotalColumns As Integer = 8
            If txtPrintBatch.Text = "YES" Then TotalColumns = TotalColumns + 1
            XlWb = XlObj.Workbooks.Add
            XlWs = XlWb.ActiveSheet

            With XlWs
                .Columns("A").ColumnWidth = 14
                .Columns("B").ColumnWidth = 8
                .Columns("C").ColumnWidth = 30
                .Columns("C").WrapText = True
                .Columns("D").ColumnWidth = 20
                .Columns("E").ColumnWidth = 8
                .Columns("F").ColumnWidth = 10
                .Columns("G").ColumnWidth = 10
                .Columns("H").ColumnWidth = 10
                .Columns("I").ColumnWidth = 10

                .Columns("B").HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                .Columns("E").HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter

                .Columns("F").HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                .Columns("G").HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                .Columns("H").HorizontalAlignment = Excel.XlHAlign.xlHAlignRight


                Coln = 1
                Rown = 1
                ' Each header line writes its text into column B and passes the row, TotalColumns
                ' and the colours to FormatRow with the Merge style.
                .Cells(Rown, TotalColumns).MergeCells = True
                .Cells(Rown, 2).Value = compname
                FormatRow(Rown, TotalColumns, XlWs, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 13)

                Rown = Rown + 1

                .Cells(Rown, TotalColumns).MergeCells = True
                .Cells(Rown, 2).Value = companyadd
                FormatRow(Rown, TotalColumns, XlWs, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

                Rown = Rown + 1

                .Cells(Rown, TotalColumns).MergeCells = True
                .Cells(Rown, 2).Value = companyadd1 + " " + companyadd2
                FormatRow(Rown, TotalColumns, XlWs, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

                Rown = Rown + 1

                .Cells(Rown, TotalColumns).MergeCells = True
                .Cells(Rown, 2).Value = "Ledger of " + lblTitle.Text
                FormatRow(Rown, TotalColumns, XlWs, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)


                ' Both checks are needed because reading Length on Nothing would throw, and an
                ' empty store name adds no row.
                If Not myStoreName Is Nothing Then
                    If myStoreName.Length > 0 Then
                        Rown = Rown + 1
                        .Cells(Rown, TotalColumns).MergeCells = True
                        .Cells(Rown, 2).Value = "Store : " + myStoreName
                        FormatRow(Rown, TotalColumns, XlWs, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
                    End If
                End If

                ' Coln is 1 here, so the range is one cell in column A, and AutoFit resizes the
                ' whole column, replacing the width of 14 set above.
                .Range(.Cells(Rown, Coln), .Cells(Rown, 1)).EntireColumn.AutoFit()

                Coln = 0
                Rown = Rown + 1

                ' The heading order has to match the order in which the loop below writes each
                ' row's fields: vcn, date, lname, city, type, debit, credit, bal and then batch.
                Coln = Coln + 1
                .Cells(Rown, Coln).Value = "NUMBER"
                FormatRow(Rown, Coln, XlWs, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)

                Coln = Coln + 1
                .Cells(Rown, Coln).Value = "DATE"
                FormatRow(Rown, Coln, XlWs, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)

                Coln = Coln + 1
                .Cells(Rown, Coln).Value = "Description"
                FormatRow(Rown, Coln, XlWs, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)


                Coln = Coln + 1
                .Cells(Rown, Coln).Value = "CITY"
                FormatRow(Rown, Coln, XlWs, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)

                Coln = Coln + 1
                .Cells(Rown, Coln).Value = "TYPE"
                FormatRow(Rown, Coln, XlWs, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)

                Coln = Coln + 1
                .Cells(Rown, Coln).Value = "RECEIVE"
                FormatRow(Rown, Coln, XlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

                Coln = Coln + 1
                .Cells(Rown, Coln).Value = "ISSUE"
                FormatRow(Rown, Coln, XlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

                Coln = Coln + 1
                .Cells(Rown, Coln).Value = "BALANCE"
                FormatRow(Rown, Coln, XlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

                If txtPrintBatch.Text = "YES" Then
                    Coln = Coln + 1
                    .Cells(Rown, Coln).Value = UCase(setupmodule.Setting.BatchHeading)
                    FormatRow(Rown, Coln, XlWs, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
                End If

                Dim dr As DataRow
                ' curRow is 1-based, hence the i - 1 index. Rows before curRow are skipped, and if
                ' curRow exceeds the row count, only the header and headings are written.
                For i As Integer = curRow To repDt.Rows.Count
                    dr = repDt.Rows(i - 1)
                    Rown = Rown + 1
                    Coln = 0


                    Coln = Coln + 1
                    ' The "@" text format makes Excel keep voucher numbers and dates exactly as
                    ' stored instead of converting them.
                    .Cells(Rown, Coln).NumberFormat = "@"
                    .Cells(Rown, Coln).Value = dr("vcn")

                    Coln = Coln + 1
                    .Cells(Rown, Coln).NumberFormat = "@"
                    .Cells(Rown, Coln).Value = dr("date")

                    Coln = Coln + 1
                    .Cells(Rown, Coln).NumberFormat = "@"
                    ' Joining with String.Empty turns a DBNull name into an empty string before
                    ' Trim runs.
                    .Cells(Rown, Coln).Value = Trim(dr("lname") & String.Empty)

                    Coln = Coln + 1
                    .Cells(Rown, Coln).NumberFormat = "@"
                    .Cells(Rown, Coln).Value = dr("city") & String.Empty

                    Coln = Coln + 1
                    .Cells(Rown, Coln).NumberFormat = "@"
                    .Cells(Rown, Coln).Value = dr("type")

                    Coln = Coln + 1
                    ' The "#.00" format is applied only when MultiUnitBill is "N". Otherwise the
                    ' receive, issue and balance cells keep their default format.
                    If Setting.MultiUnitBill = "N" Then
                        .Cells(Rown, Coln).NumberFormat = "#.00"
                    End If
                    .Cells(Rown, Coln).Value = dr("debit")

                    Coln = Coln + 1
                    If Setting.MultiUnitBill = "N" Then
                        .Cells(Rown, Coln).NumberFormat = "#.00"
                    End If

                    .Cells(Rown, Coln).Value = dr("credit")

                    Coln = Coln + 1
                    If Setting.MultiUnitBill = "N" Then
                        .Cells(Rown, Coln).NumberFormat = "#.00"
                    End If
                    .Cells(Rown, Coln).Value = dr("bal")

                    If txtPrintBatch.Text = "YES" Then
                        Coln = Coln + 1
                        .Cells(Rown, Coln).NumberFormat = "@"
                        .Cells(Rown, Coln).Value = dr("batch")
                    End If

                Next


                ' The workbook is saved before Excel is made visible, so the file exists even if
                ' the user then closes Excel without saving.
                XlWb.SaveAs(savefileno)

                XlObj.Visible = True 'display every thing  
            End With

            ' The COM objects are released only when every step succeeded. The Finally block only
            ' clears the local references and restores the cursor.
            releaseObject(XlObj)
            releaseObject(XlWb)
            releaseObject(XlWs)

        Catch ex As Exception
            ' Any failure, including one from SaveAs, is shown as the full exception text, and the
            ' method then ends normally.
            MsgBox(ex.ToString)
        Finally
            XlObj = Nothing
            XlWb = Nothing
            XlWs = Nothing
            Coln = 0
            Rown = 0
            Cursor = Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' pp chooses the output: "view" opens the preview, "print" prints, and any other value exports
    ''' to Excel.
    ''' </summary>
    Public Sub Stock_Summery(ByVal pp As String)
        Dim PrintDocument2 As New System.Drawing.Printing.PrintDocument
        Dim openfile As String = String.Empty

        ' The page handler Stock_Summarr_PrintNew is attached to a fresh PrintDocument on each
        ' call, so handlers do not pile up across calls.
        AddHandler PrintDocument2.PrintPage, AddressOf Stock_Summarr_PrintNew
        ' repDt is rebuilt from scratch on every call, so it always matches the grid as it is now.
        ' All of its columns hold untyped values.
        repDt = New DataTable
        repDt.Columns.Add("sno")
        repDt.Columns.Add("date")
        repDt.Columns.Add("vcn")
        repDt.Columns.Add("Icode")
        repDt.Columns.Add("lname")
        repDt.Columns.Add("city")
        repDt.Columns.Add("add")
        repDt.Columns.Add("batch")
        repDt.Columns.Add("debit")
        repDt.Columns.Add("credit")
        repDt.Columns.Add("bal")
        repDt.Columns.Add("amount")
        repDt.Columns.Add("rec")
        repDt.Columns.Add("isu")
        repDt.Columns.Add("type")
        Dim SNO As Integer = 1
        BAL = 0
        ' Each grid row becomes one table row. The "icode" write reaches the "Icode" column
        ' because DataTable column lookup ignores case when no exact match exists.
        For Each row As DataGridViewRow In DGV.Rows
            repDt.Rows.Add()
            With repDt.Rows(repDt.Rows.Count - 1)
                .Item("sno") = SNO
                .Item("date") = row.Cells("colDate").Value
                .Item("vcn") = row.Cells("vcn").Value
                ' The item code is left empty when the form is loaded for a party ("yes"), and the
                ' balance is left empty in "monthly" mode. "bal" otherwise takes the grid's rate
                ' value formatted to two decimals.
                If meLoadForParty <> "yes" Then
                    .Item("icode") = row.Cells("Name").Value & String.Empty
                End If
                .Item("lname") = row.Cells("lname").Value
                .Item("city") = row.Cells("city").Value
                .Item("debit") = row.Cells("colDebit").Value
                .Item("credit") = row.Cells("colCredit").Value
                If meLoadForParty <> "monthly" Then
                    .Item("bal") = Format(row.Cells("rate").Value, "0.00")
                End If

                .Item("rec") = row.Cells("colDebit").Value
                .Item("isu") = row.Cells("colCredit").Value
                .Item("type") = row.Cells("dtype").Value

                ' With addresses on, an empty spacer row follows each data row. Spacer rows count
                ' toward the page total, so 50 grid rows give 100 table rows.
                If txtAddress.Text = "YES" Then
                    repDt.Rows.Add()
                    repDt.Rows(repDt.Rows.Count - 1).Item("add") = ""
                End If
            End With

            SNO = SNO + 1
        Next


        ' If TotalPage holds a whole number, the division result is rounded, and one more page is
        ' added when the rounded count falls short. For example, 100 rows give 2.22, which rounds
        ' to 2, and since 2 * 45 = 90 < 100, there are 3 pages.
        RowPerPage = 45
        TotalPage = repDt.Rows.Count / RowPerPage
        If TotalPage * RowPerPage < repDt.Rows.Count Then
            TotalPage = TotalPage + 1
        End If

        ' curRow and curPage are the shared position that the page handler and the export read, so
        ' they restart at the first row and page before any output.
        curRow = 1
        curPage = 1

        ' The check comes after the table is built, so an empty grid yields an empty repDt and
        ' only the message.
        If DGV.Rows.Count > 0 Then

            ' This form is disabled while the preview is open, and the preview form receives the
            ' page count, this form, the grid to focus and the document to render.
            If pp = "view" Then
                Me.Enabled = False
                PrintPriviewForm.totalPage = TotalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = Me.DGV
                PrintPriviewForm.PrintPreviewControl1.Document = PrintDocument2
            ElseIf pp = "print" Then
                ' Printing goes straight to the PrintDocument's default printer settings, without
                ' a dialog.
                PrintDocument2.Print()
            Else
                Stock_Summary_ExportExcel()
            End If

        Else
            MsgBox("No record found")
        End If
    End Sub

End Class
