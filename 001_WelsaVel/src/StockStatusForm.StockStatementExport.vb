' Builds an Excel stock statement from the form's report table through Office interop.
' Export_Stock_Statement first counts how many columns the sheet spans, using the item-code,
' batch, expiry and value settings. It then sets column widths, writes company title rows across
' that span and a heading row, and adds one sheet row per report row from curRow onward. Headings,
' item rows and total rows all advance a running column counter x in the same order, so all three
' must change together when a column is added. The workbook is saved under the reports folder,
' shown to the user and its interop objects released.
Imports Microsoft.Office.Interop
Partial Public Class StockStatusForm
    Inherits System.Windows.Forms.Form


    Sub Export_Stock_Statement()
        Dim Obj_xl As New Excel.Application
        Dim Obj_wrk As Excel.Workbook = Nothing
        Dim obj_sht As Excel.Worksheet = Nothing
        Dim x As Integer = Nothing
        Dim y As Integer = 1
        Dim card As New Random
        ' The random number appended to the name makes it unlikely that repeated exports for the
        ' same company and title land on the same file.
        Dim FN As String = My.Application.Info.DirectoryPath & "\reports\" & ReplaceSpecialCharWithBlank(compname) & "_" &
            ReplaceSpecialCharWithBlank(lblTitle.Text) & card.Next() & ".xls"
        Dim fm As String = String.Empty

        Try
            ' srlcol ends up as the right-most column the title rows span, one step per possible
            ' column, with conditional steps mirroring the settings. For example, item codes on, a
            ' non-batch list and a value list give 1+1+1+1+1+1+2 = 8, the same count as S.No.
            ' through Amount in the heading row.
            Dim srlcol As Integer = 0
            srlcol += 1
            If Setting.Itmcode = "A" Then srlcol += 1
            srlcol += 1
            srlcol += 1
            ' Batch lists add one column, plus an expiry column only when AskExp is "Y".
            If Strings.Right(myLoadList, 5) = "batch" Then

                If Setting.AskExp = "Y" Then srlcol += 1
                srlcol += 1
            End If
            srlcol += 1
            srlcol += 1
            ' Lists whose name starts with "value" carry Rate and Amount, two extra columns.
            If Strings.Left(myLoadList, 5) = "value" Then
                srlcol += 1
                srlcol += 1
            End If

            Me.Cursor = Cursors.WaitCursor

            Obj_wrk = Obj_xl.Workbooks.Add
            obj_sht = Obj_wrk.ActiveSheet
            obj_sht.Columns("A").ColumnWidth = 50

            ' When item codes are shown, the Code column pushes Description and every later column
            ' one letter to the right, so the width letters in the two branches are offset by one.
            If Setting.Itmcode = "A" Then
                obj_sht.Columns("B").ColumnWidth = 15
                obj_sht.Columns("C").ColumnWidth = 30
                obj_sht.Columns("C").WrapText = True
                obj_sht.Columns("D").ColumnWidth = 15
                If Strings.Right(myLoadList, 5) = "batch" Then

                    If Setting.AskExp = "Y" Then obj_sht.Columns("E").ColumnWidth = 8
                    obj_sht.Columns("F").ColumnWidth = 10
                End If
                obj_sht.Columns("G").ColumnWidth = 10
                obj_sht.Columns("H").ColumnWidth = 8
                If Strings.Left(myLoadList, 5) = "value" Then
                    obj_sht.Columns("I").ColumnWidth = 10
                    obj_sht.Columns("J").ColumnWidth = 10
                End If

                obj_sht.Columns("G").HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                obj_sht.Columns("I").HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                obj_sht.Columns("J").HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
            Else
                obj_sht.Columns("B").ColumnWidth = 30
                obj_sht.Columns("B").WrapText = True
                obj_sht.Columns("C").ColumnWidth = 15
                If Strings.Right(myLoadList, 5) = "batch" Then

                    If Setting.AskExp = "Y" Then obj_sht.Columns("D").ColumnWidth = 8
                    obj_sht.Columns("E").ColumnWidth = 10
                End If
                obj_sht.Columns("F").ColumnWidth = 10
                obj_sht.Columns("G").ColumnWidth = 8
                If Strings.Left(myLoadList, 5) = "value" Then
                    obj_sht.Columns("H").ColumnWidth = 10
                    obj_sht.Columns("I").ColumnWidth = 10
                End If
                obj_sht.Columns("F").HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                obj_sht.Columns("H").HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
                obj_sht.Columns("I").HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
            End If

            ' y is the sheet row being written and starts at the top row.
            x = 1
            y = 1

            ' Each title line puts its text in column 2 and passes the row and srlcol to FormatRow
            ' with the Merge style, so formatting reaches the computed last column. The company
            ' name row passes 13 as the last argument where the other title rows pass 2.
            obj_sht.Cells(y, srlcol).MergeCells = True
            obj_sht.Cells(y, 2).Value = compname
            FormatRow(y, srlcol, obj_sht, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 13)

            y += 1
            obj_sht.Cells(y, srlcol).MergeCells = True
            obj_sht.Cells(y, 2).Value = companyadd
            FormatRow(y, srlcol, obj_sht, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            y += 1
            obj_sht.Cells(y, srlcol).MergeCells = True
            obj_sht.Cells(y, 2).Value = companyAdd1 & " " & companyAdd2
            FormatRow(y, srlcol, obj_sht, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            y += 1
            obj_sht.Cells(y, srlcol).MergeCells = True
            obj_sht.Cells(y, 2).Value = "Stock Statement"
            FormatRow(y, srlcol, obj_sht, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            ' The store line is written only when a store name is set, so the heading row moves
            ' down by one in that case.
            If myStoreName IsNot Nothing AndAlso myStoreName.Length > 0 Then
                y += 1
                obj_sht.Cells(y, srlcol).MergeCells = True
                obj_sht.Cells(y, 2).Value = "Store : " & myStoreName
                FormatRow(y, srlcol, obj_sht, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            End If
            ' x restarts at 0 and is incremented before each write. The heading cells are written
            ' in the same order the item branch fills data.
            x = 0

            y += 1
            x += 1
            obj_sht.Cells(y, x).Value = "S.No."
            FormatRow(y, x, obj_sht, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
            If Setting.Itmcode = "A" Then
                x += 1
                obj_sht.Cells(y, x).Value = "Code"
                FormatRow(y, x, obj_sht, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
            End If
            x += 1
            obj_sht.Cells(y, x).Value = "Description"
            FormatRow(y, x, obj_sht, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)

            x += 1
            obj_sht.Cells(y, x).Value = "Packing"
            FormatRow(y, x, obj_sht, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)

            x += 1
            obj_sht.Cells(y, x).Value = "Stock"
            FormatRow(y, x, obj_sht, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)

            x += 1
            obj_sht.Cells(y, x).Value = "Unit"
            FormatRow(y, x, obj_sht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
            If Strings.Left(myLoadList, 5) = "value" Then
                x += 1
                obj_sht.Cells(y, x).Value = "Rate"
                FormatRow(y, x, obj_sht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

                x += 1
                obj_sht.Cells(y, x).Value = "Amount"
                FormatRow(y, x, obj_sht, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
            End If
            ' curRow is treated as 1-based, hence the rowIndex1 - 1 lookup, and the loop includes
            ' the last table row. If curRow is past the row count, no data rows are written.
            For rowIndex1 As Integer = curRow To repDt.Rows.Count

                repDr = repDt.Rows(rowIndex1 - 1)

                ' Rows are classified by their indexon field. A row with any other value is
                ' skipped without using a sheet row.
                If repDr("indexon") = "group" Then
                    y += 1
                    x = 0
                    x += 1
                    ' Group rows place only the name, in column 1, styled as a sub-heading.
                    obj_sht.Cells(y, x).Value = repDr("billname")
                    FormatRow(y, x, obj_sht, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)
                ElseIf repDr("indexon") = "item" Then
                    y += 1
                    x = 0
                    x += 1
                    ' Item cells are written unformatted, field by field, in heading order.
                    obj_sht.Cells(y, x).Value = repDr("sno")
                    If Setting.Itmcode = "A" Then
                        x += 1
                        obj_sht.Cells(y, x).Value = repDr("code")
                    End If
                    x += 1
                    obj_sht.Cells(y, x).Value = repDr("billname")

                    x += 1
                    obj_sht.Cells(y, x).Value = repDr("packing")

                    x += 1
                    obj_sht.Cells(y, x).Value = repDr("qty")

                    x += 1
                    obj_sht.Cells(y, x).Value = repDr("unit")
                    If Strings.Left(myLoadList, 5) = "value" Then
                        x += 1
                        obj_sht.Cells(y, x).Value = repDr("rate")

                        x += 1
                        obj_sht.Cells(y, x).Value = repDr("amount")
                    End If
                ElseIf repDr("indexon") = "total" Then
                    ' Total rows step x through the same positions without writing, so the label
                    ' falls under Description and, for value lists, the amount under Amount. With
                    ' item codes on: 1, +1 for Code, +1 gives 3 (Description); +3 gives 6 (Unit);
                    ' +2 gives 8 (Amount), matching the heading row. Without a value list, only
                    ' the label is written and no style is applied.
                    y += 1
                    x = 0
                    x += 1
                    If Setting.Itmcode = "A" Then x += 1
                    x += 1
                    obj_sht.Cells(y, x).Value = repDr("billname")
                    x += 1
                    x += 1
                    x += 1
                    If Strings.Left(myLoadList, 5) = "value" Then
                        x += 1
                        x += 1
                        obj_sht.Cells(y, x).Value = repDr("amount")
                        FormatRow(y, x, obj_sht, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                    End If
                End If
            Next

            ' The workbook is saved before Excel is made visible, so the user sees the saved file.
            ' The three interop references are then handed to releaseObject.
            Obj_wrk.SaveAs(FN)

            Obj_xl.Visible = True
            releaseObject(Obj_xl)
            releaseObject(Obj_wrk)
            releaseObject(obj_sht)
        Catch ex As Exception
            ' Any exception raised above shows its full text, and the remaining steps of the try
            ' block, including the save, are skipped.
            MsgBox(ex.ToString)
        Finally
            ' Runs on both success and failure: clears the local references and restores the
            ' cursor that was set to wait before the sheet was built.
            Obj_xl = Nothing
            Obj_wrk = Nothing
            obj_sht = Nothing
            x = Nothing
            y = Nothing
            Me.Cursor = Cursors.Default
        End Try
    End Sub

End Class
