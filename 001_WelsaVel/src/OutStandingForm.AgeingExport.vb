' Builds an outstanding-dues ageing report in a new Excel workbook through Office interop, then
' saves it, exports it to PDF, or discards it. ReportExport_Ageing writes merged company header
' rows, a heading row, one or more sheet rows per entry of the dt table chosen by that entry's
' "row" tag, a closing styled band and a footer line. Cell styling goes through FormatRow and
' FormatRow_Merge. The text of txtAddress decides whether three extra CITY, AREA and ROUTE columns
' appear, so the header width, the heading row and the closing band must all change together
' whenever a column is added or removed.
Partial Public Class OutStandingForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Open selects the output: "EXCEL" saves the workbook and shows Excel, and "pdf" exports the
    ''' sheet. Both comparisons are case-sensitive, so "Excel" or "PDF" falls into the last branch.
    ''' </summary>
    Public Sub ReportExport_Ageing(ByVal Open As String)
        ' Creating the Application object starts a separate Excel instance. It stays hidden unless
        ' the EXCEL branch sets Visible.
        Dim ObjExcel As New Microsoft.Office.Interop.Excel.Application
        Dim objBOok As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim objSheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim Col As Integer = 0
        Dim Row As Integer = 1
        ' Hour, minute and second are not zero-padded, so a run at 9:05:07 ends the name with
        ' "_9_5_7". Two exports within the same second get the same name.
        Dim refno As String = "OutStanding_" & Format(Now.Date, "dd-MM-yyyy") & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
        Dim ExcelNAme As String = My.Application.Info.DirectoryPath & "\reports\Ledger_" & refno & ".xls"
        ' Same path without an extension. It is passed to the PDF export, while ExcelNAme with
        ' ".xls" is used for SaveAs.
        Dim ExportFile = My.Application.Info.DirectoryPath & "\reports\Ledger_" & refno


        Try

            ' The wait cursor is set inside Try so that the Finally block restores it on both
            ' success and error.
            Me.Cursor = Cursors.WaitCursor
            objBOok = ObjExcel.Workbooks.Add
            objSheet = objBOok.ActiveSheet()
            objSheet.Columns("A").ColumnWidth = 10
            objSheet.Columns("B").ColumnWidth = 20
            objSheet.Columns("B").WrapText = True
            objSheet.Columns("C").ColumnWidth = 14
            objSheet.Columns("D").ColumnWidth = 14
            objSheet.Columns("E").ColumnWidth = 14
            objSheet.Columns("F").ColumnWidth = 14
            objSheet.Columns("G").ColumnWidth = 7

            ' Merge width for the header rows equals the report's column count. NAME, Net Dues and
            ' the five overdue buckets give 7, and the CITY, AREA and ROUTE columns raise it to
            ' 10.
            Dim spos As Integer = 7
            ' Exact, case-sensitive text match. Any other address choice produces the 7-column
            ' layout.
            If txtAddress.Text = "CITY-AREA-ROUTE" Then
                spos = 10
            End If


            Col = 1
            Row = 1
            objSheet.Cells(Row, spos).MergeCells = True
            objSheet.Cells(Row, 2).value = compname
            FormatRow(Row, spos, objSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 8)
            Row += 1
            objSheet.Cells(Row, spos).MergeCells = True
            objSheet.Cells(Row, 2).value = companyadd
            FormatRow(Row, spos, objSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            Row += 1
            objSheet.Cells(Row, spos).MergeCells = True
            objSheet.Cells(Row, 2).value = companyAdd1 & " " & companyAdd2
            FormatRow(Row, spos, objSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            Row += 1
            objSheet.Cells(Row, spos).MergeCells = True
            objSheet.Cells(Row, 2).value = "OutStanding As On" & " " & Format(myLastTransactionDateAccounts, "dd-MMM-yyyy")
            FormatRow(Row, spos, objSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            objSheet.Range(objSheet.Cells(Row, Col), objSheet.Cells(Row, 1)).EntireColumn.AutoFit()

            Col = 0
            Row += 1
            Col += 1
            objSheet.Cells(Row, Col).Value = "NAME"
            FormatRow(Row, Col, objSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)

            If txtAddress.Text = "CITY-AREA-ROUTE" Then
                Col += 1
                objSheet.Cells(Row, Col).Value = "CITY"
                FormatRow(Row, Col, objSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)
                Col += 1
                objSheet.Cells(Row, Col).Value = "AREA"
                FormatRow(Row, Col, objSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)
                Col += 1
                objSheet.Cells(Row, Col).Value = "ROUTE"
                FormatRow(Row, Col, objSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)
            End If

            Col += 1
            objSheet.Cells(Row, Col).Value = "Net Dues"
            FormatRow(Row, Col, objSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)

            Col += 1
            ' Bucket headings come from the four day boxes. With 30, 60, 90 and 120 they read "OD
            ' <=30", "OD 31 to 60", "OD 61 to 90", "OD 91 to 120" and "OD >=121".
            objSheet.Cells(Row, Col).Value = "OD <=" & txtDay1.Text
            FormatRow(Row, Col, objSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

            Col += 1
            ' The + binds tighter than &, so Val(txtDay1.Text) + 1 is computed before
            ' concatenation. A non-numeric box gives Val = 0, so the lower bound shows as 1.
            objSheet.Cells(Row, Col).Value = "OD" & " " & Val(txtDay1.Text) + 1 & " " & _
                "to" & " " & txtDay2.Text
            FormatRow(Row, Col, objSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

            Col += 1
            objSheet.Cells(Row, Col).Value = "OD" & " " & Val(txtDay2.Text) + 1 & " " & _
                "to" & " " & txtDay3.Text
            FormatRow(Row, Col, objSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

            Col += 1
            objSheet.Cells(Row, Col).Value = "OD" & " " & Val(txtDay3.Text) + 1 & " " & _
                "to" & " " & txtDay4.Text
            FormatRow(Row, Col, objSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)

            Col += 1
            objSheet.Cells(Row, Col).Value = "OD" & " " & ">=" & Val(txtDay4.Text) + 1
            FormatRow(Row, Col, objSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

            Dim str As String = String.Empty
            ' Each row's "row" value picks its layout. Tags other than main, add, rec, sub, line
            ' and total are skipped without advancing Row.
            For Each dtrow As DataRow In dt.Rows
                If dtrow("row") = "main" Then
                    Row += 1
                    Col = 0
                    Col += 1
                    objSheet.Cells(Row, 7).MergeCells = True
                    ' Party name, city and phone go into column 2, not column 1 as in the other
                    ' row kinds.
                    objSheet.Cells(Row, 2).Value = dtrow("lname") & " " & "(" & dtrow("city") & ")" & " " & "Phone: " & dtrow("phone")
                ElseIf dtrow("row") = "add" Then
                    str = dtrow("lname") & " " & dtrow("add") & ""
                    Row += 1
                    Col = 0
                    Col += 1
                    objSheet.Cells(Row, Col).NumberFormat = "@"
                    objSheet.Cells(Row, Col).value = str
                ElseIf dtrow("row") = "rec" Then
                    ' A "rec" row always fills columns 1 to 5 with city, due date, voucher text,
                    ' balance and days overdue, whatever the address option.
                    str = dtrow("city") & String.Empty
                    Row += 1
                    Col = 0
                    Col += 1
                    objSheet.Cells(Row, Col).NumberFormat = "@"
                    objSheet.Cells(Row, Col).value = str

                    str = Format(Convert.ToDateTime(dtrow("ddate")), "dd-MM-yyyy")
                    Col += 1
                    objSheet.Cells(Row, Col).NumberFormat = "@"
                    objSheet.Cells(Row, Col).value = str

                    ' Keeps at most the first 15 characters of the vcn value.
                    str = Mid(dtrow("vcn"), 1, 15)
                    Col += 1
                    objSheet.Cells(Row, Col).NumberFormat = "@"
                    objSheet.Cells(Row, Col).value = str

                    ' Setting.Deci sets the decimal places. With Deci = 2 the pattern is "0.00",
                    ' so 1234.5 becomes "1234.50", and the cell format "#.00" matches it. The
                    ' value is written as text.
                    str = Format(Val(dtrow("balance")), "0." & New String("0", Setting.Deci))
                    Col += 1
                    objSheet.Cells(Row, Col).NumberFormat = "#." & New String("0", Setting.Deci)
                    objSheet.Cells(Row, Col).value = str

                    ' Days from the due date to today. A due date 10 days ago gives "10", and a
                    ' future due date gives a negative number.
                    str = DateDiff(DateInterval.Day, CDate(dtrow("duedate")), Today.Date)
                    Col += 1
                    objSheet.Cells(Row, Col).NumberFormat = "@"
                    objSheet.Cells(Row, Col).value = str

                ElseIf dtrow("row") = "sub" Then
                    str = dtrow("lname") & " " & "(" & dtrow("city") & ")"
                    Row += 1
                    Col = 0
                    Col += 1
                    objSheet.Cells(Row, Col).NumberFormat = "@"
                    objSheet.Cells(Row, Col).value = str

                    ' Only "sub" rows fill CITY, AREA and ROUTE, keeping their amounts under the
                    ' matching headings when the extra columns are shown.
                    If txtAddress.Text = "CITY-AREA-ROUTE" Then
                        str = dtrow("city")
                        Col += 1
                        objSheet.Cells(Row, Col).NumberFormat = "@"
                        objSheet.Cells(Row, Col).value = str
                        str = dtrow("area")
                        Col += 1
                        objSheet.Cells(Row, Col).NumberFormat = "@"
                        objSheet.Cells(Row, Col).value = str
                        str = dtrow("route")
                        Col += 1
                        objSheet.Cells(Row, Col).NumberFormat = "@"
                        objSheet.Cells(Row, Col).value = str
                    End If

                    str = Format(Val(dtrow("balance")), "0." & New String("0", Setting.Deci))
                    Col += 1
                    objSheet.Cells(Row, Col).NumberFormat = "#." & New String("0", Setting.Deci)
                    objSheet.Cells(Row, Col).value = str

                    ' A DBNull bucket writes an empty string, leaving the cell blank instead of
                    ' showing 0. The five day columns line up with the five OD headings.
                    If Not IsDBNull(dtrow("day1")) Then
                        str = Format(Val(dtrow("day1")), "0." & New String("0", Setting.Deci))
                    Else
                        str = ""
                    End If
                    Col += 1
                    objSheet.Cells(Row, Col).NumberFormat = "#." & New String("0", Setting.Deci)
                    objSheet.Cells(Row, Col).value = str

                    If Not IsDBNull(dtrow("day2")) Then
                        str = Format(Val(dtrow("day2")), "0." & New String("0", Setting.Deci))
                    Else
                        str = ""
                    End If
                    Col += 1
                    objSheet.Cells(Row, Col).NumberFormat = "#." & New String("0", Setting.Deci)
                    objSheet.Cells(Row, Col).value = str

                    If Not IsDBNull(dtrow("day3")) Then
                        str = Format(Val(dtrow("day3")), "0." & New String("0", Setting.Deci))
                    Else
                        str = ""
                    End If
                    Col += 1
                    objSheet.Cells(Row, Col).NumberFormat = "#." & New String("0", Setting.Deci)
                    objSheet.Cells(Row, Col).value = str

                    If Not IsDBNull(dtrow("day4")) Then
                        str = Format(Val(dtrow("day4")), "0." & New String("0", Setting.Deci))
                    Else
                        str = ""
                    End If
                    Col += 1
                    objSheet.Cells(Row, Col).NumberFormat = "#." & New String("0", Setting.Deci)
                    objSheet.Cells(Row, Col).value = str

                    If Not IsDBNull(dtrow("day5")) Then
                        str = Format(Val(dtrow("day5")), "0." & New String("0", Setting.Deci))
                    Else
                        str = ""
                    End If
                    Col += 1
                    objSheet.Cells(Row, Col).NumberFormat = "#." & New String("0", Setting.Deci)
                    objSheet.Cells(Row, Col).value = str
                ElseIf dtrow("row") = "line" Then
                    ' A "line" entry only advances Row, leaving a blank separator row.
                    Row += 1
                ElseIf dtrow("row") = "total" Then
                    ' A "total" row places the balance in column 1.
                    str = Format(Val(dtrow("balance")), "0." & New String("0", Setting.Deci))
                    Row += 1
                    Col = 0
                    Col += 1
                    objSheet.Cells(Row, Col).NumberFormat = "#." & New String("0", Setting.Deci)
                    objSheet.Cells(Row, Col).value = str
                End If
            Next

            ' The closing band is styled across the same width as the heading row: four fixed
            ' calls, three optional ones and three more give 7 or 10 columns, matching spos.
            Col = 0
            Row += 1
            Col += 1
            FormatRow(Row, Col, objSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)

            Col += 1
            FormatRow(Row, Col, objSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)

            Col += 1
            FormatRow(Row, Col, objSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)

            Col += 1
            FormatRow(Row, Col, objSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)

            If txtAddress.Text = "CITY-AREA-ROUTE" Then
                Col += 1
                FormatRow(Row, Col, objSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)
                Col += 1
                FormatRow(Row, Col, objSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)
                Col += 1
                FormatRow(Row, Col, objSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)
            End If

            Col += 1
            FormatRow(Row, Col, objSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)
            Col += 1
            FormatRow(Row, Col, objSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)
            Col += 1
            FormatRow(Row, Col, objSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)

            ' Runs after all data is written, so the widths set at the start are recalculated from
            ' the actual content.
            objSheet.Columns.AutoFit()

            'WATERMARAK
            Row += 3
            ' Row += 3 leaves two empty rows between the closing band and the footer line.
            Col = 0
            Col += 1
            objSheet.Cells(Row, 1).FONT.Name = "Courier New"
            ' Fixed footer text in a monospaced font, merged and styled by FormatRow_Merge.
            objSheet.Cells(Row, 1).Value = "Our software: Northwind Ledger 0000000000"
            FormatRow_Merge(Row, 1, objSheet, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)

            If Open = "EXCEL" Then
                ' Saves in the reports folder under ExcelNAme, then hands the open workbook to the
                ' user by making Excel visible.
                objBOok.SaveAs(ExcelNAme)
                ObjExcel.Visible = True
            ElseIf Open = "pdf" Then
                ' Exports pages 1 to 10 of this sheet as PDF, including document properties,
                ' ignoring print areas, and opening the file after publishing. The workbook itself
                ' is not saved here.
                objSheet.ExportAsFixedFormat(Microsoft.Office.Interop.Excel.XlFixedFormatType.xlTypePDF, ExportFile, Microsoft.Office.Interop.Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)
            Else
                For Each P As Process In Process.GetProcesses
                    If P.ProcessName = "EXCEL" Then
                        P.Kill()
                    End If
                Next
            End If


            ' releaseObject is called on the application, workbook and sheet in that order. It is
            ' reached only when no exception occurs; on error the Finally block just drops the
            ' references.
            releaseObject(ObjExcel)
            releaseObject(objBOok)
            releaseObject(objSheet)

        Catch ex As Exception
            ' Shows the full exception text, including the stack trace, in a message box. The
            ' Finally block then still resets the cursor.
            MsgBox(ex.ToString)

        Finally
            ObjExcel = Nothing
            objBOok = Nothing
            objSheet = Nothing
            Col = 0
            Row = 0
            Me.Cursor = Cursors.Default
        End Try
    End Sub
End Class
