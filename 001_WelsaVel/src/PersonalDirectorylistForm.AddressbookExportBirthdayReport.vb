' Builds two outputs from the form's myDt table: an Excel address book and a birthday listing.
' Export_ADDRESSBOOK shows a wait overlay, then writes a company header, a seven-column heading
' row and one numbered row per record into a new workbook through Excel Interop. Depending on its
' argument, it then saves and shows the workbook, exports it as PDF, or saves it and quits Excel.
' Report_LEDGER_BIRTHDAY filters myDt into repDt and sets the paging fields rowPerPage, totalPage,
' curRow and curPage. It then hands a PrintDocument wired to report_LEDGER_BIRTHDAY_Print to the
' preview form or the printer, or passes the mode on to Export_BIRTHDAYS.
Partial Public Class PersonalDirectoryListForm
    Inherits System.Windows.Forms.Form

#Region "EXPORT ADDRESS BOOK"
    Sub Export_ADDRESSBOOK(ByVal Open As String)
        Dim Findstr As String = String.Empty
        ' Closing before showing resets the overlay if it is already open, so it is not left over
        ' from an earlier run.
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Exporting Report"
        pleasewaitform.lblMsg2.Text = "to Excel file"
        pleasewaitform.Refresh()
        Dim eXcel As New Microsoft.Office.Interop.Excel.Application
        Dim WB As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim WS As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim iRow As Integer = 0
        Dim iCol As Integer = 1
        ' Hour, minute and second are appended without padding, so a run at 9:05:07 produces a
        ' name ending in _9_5_7. The .xls extension is added only to ExcelFilename; the PDF path
        ' keeps the bare name.
        Dim sfile As String = "AddressBook_" & Now.Date.ToString("dd-MM-yyyy") & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
        ExcelFilename = Application.StartupPath & "\reports\" & sfile & ".xls"
        Dim pdffile As String = Application.StartupPath & "\reports\" & sfile
        Try

            Cursor = Cursors.WaitCursor
            WB = eXcel.Workbooks.Add
            WS = WB.ActiveSheet
            Dim Cspan As Integer = 6
            iCol = 0
            iCol = 1
            iRow = 1

            ' Each header row puts its text in column 2 and passes column Cspan + 1 (7) to
            ' FormatRow, which spans the seven data columns.
            WS.Cells(iRow, Cspan + 1).MergeCells = True
            WS.Cells(iRow, 2).Value = CompanyModule.compname
            FormatRow(iRow, Cspan + 1, WS, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White)


            iRow = iRow + 1
            WS.Cells(iRow, Cspan + 1).MergeCells = True
            WS.Cells(iRow, 2).Value = CompanyModule.companyadd
            FormatRow(iRow, Cspan + 1, WS, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            iRow = iRow + 1
            WS.Cells(iRow, Cspan + 1).MergeCells = True
            WS.Cells(iRow, 2).Value = CompanyModule.companyAdd1 & " " & CompanyModule.companyAdd2
            FormatRow(iRow, Cspan + 1, WS, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            iRow = iRow + 1
            WS.Cells(iRow, Cspan + 1).MergeCells = True
            Findstr = "ADDRESS BOOK OF " & IIf(CompanyModule.comptype = "SCHOOL", "STUDENT", "CUSTOMER")
            WS.Cells(iRow, 2).Value = Findstr
            FormatRow(iRow, Cspan + 1, WS, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            ' Both ends of the range are column 1 here, because iCol is 1, so only the
            ' serial-number column is auto-fitted at this point.
            WS.Range(WS.Cells(iRow, iCol), WS.Cells(iRow, 1)).EntireColumn.AutoFit()

            iCol = 0
            iRow = iRow + 1
            iCol = iCol + 1

            WS.Cells(iRow, iCol).Value = "S.NO."
            FormatRow(iRow, iCol, WS, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            iCol = iCol + 1
            WS.Cells(iRow, iCol).Value = "NAME"
            FormatRow(iRow, iCol, WS, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            iCol = iCol + 1
            WS.Cells(iRow, iCol).Value = "MOBILE"
            FormatRow(iRow, iCol, WS, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            iCol = iCol + 1
            WS.Cells(iRow, iCol).Value = "PHONE"
            FormatRow(iRow, iCol, WS, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            iCol = iCol + 1
            WS.Cells(iRow, iCol).Value = "ADDRESS 1"
            FormatRow(iRow, iCol, WS, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            iCol = iCol + 1
            WS.Cells(iRow, iCol).Value = "ADDRESS 2"
            FormatRow(iRow, iCol, WS, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            iCol = iCol + 1
            WS.Cells(iRow, iCol).Value = "CITY"
            FormatRow(iRow, iCol, WS, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            ' rr numbers the rows from 1 in myDt order. It is kept separate from iRow, which also
            ' counts the four header rows and the heading row.
            Dim rr As Integer = 1

            For Each rd As DataRow In myDt.Rows
                Findstr = CStr(rr)
                iRow = iRow + 1
                iCol = 1


                WS.Cells(iRow, iCol).Value = Findstr
                Findstr = CStr(rd.Item("cname"))
                iCol = iCol + 1
                WS.Cells(iRow, iCol).Value = Findstr
                ' Concatenating String.Empty turns a DBNull field into an empty string, so CStr
                ' gets text instead of a null value. The same pattern is used for each optional
                ' column below.
                Findstr = CStr(rd.Item("mobile") & String.Empty)
                iCol = iCol + 1
                WS.Cells(iRow, iCol).Value = Findstr
                Findstr = CStr(rd.Item("phone") & String.Empty)
                iCol = iCol + 1
                WS.Cells(iRow, iCol).Value = Findstr
                Findstr = CStr(rd.Item("add1") & String.Empty)
                iCol = iCol + 1
                WS.Cells(iRow, iCol).Value = Findstr
                Findstr = CStr(rd.Item("add2") & String.Empty)
                iCol = iCol + 1
                WS.Cells(iRow, iCol).Value = Findstr
                Findstr = CStr(rd.Item("city") & String.Empty)
                iCol = iCol + 1
                WS.Cells(iRow, iCol).Value = Findstr
                rr = rr + 1

            Next
            iRow = iRow + 1
            iCol = 0

            iCol = iCol + 1

            iCol = iCol + 1

            iCol = iCol + 1

            ' Autofit runs after every row is written, so the column widths fit the longest
            ' values.
            WS.Columns.AutoFit()
            iRow = iRow + 3
            iCol = 0
            iCol = iCol + 1
            ' The footer sits three rows below the last data row and is merged across three
            ' columns by FormatRow_Merge.
            WS.Cells(iRow, 1).FONT.Name = "Courier New"

            WS.Cells(iRow, 1).Value = "Our software: Contoso 5550100100"
            FormatRow_Merge(iRow, 1, WS, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)

            If Open = "excel" Then
                WB.SaveAs(ExcelFilename)
                eXcel.Visible = True
            ElseIf Open = "pdf" Then
                ' Exports only pages 1 to 10 at minimum quality and opens the PDF afterwards. In
                ' this branch the workbook is neither saved nor closed.
                WS.ExportAsFixedFormat(Microsoft.Office.Interop.Excel.XlFixedFormatType.xlTypePDF, pdffile, Microsoft.Office.Interop.Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)
            Else
                WB.SaveAs(ExcelFilename)
                eXcel.Quit()
            End If
            ' COM references are released only on success. On failure, the Finally block just
            ' clears the variables.
            releaseObject(eXcel)
            releaseObject(WB)
            releaseObject(WS)
        Catch ex As Exception
            ' Any Interop or data error is shown in full to the user. The wait form is still
            ' closed afterwards, because the closing calls follow the Try block.
            MsgBox(ex.ToString)
        Finally
            eXcel = Nothing
            WB = Nothing
            WS = Nothing
            iCol = 0
            iRow = 0
            Cursor = Cursors.Default
        End Try
        pleasewaitform.Close()
        WaitShadow.Close()
    End Sub

    Sub Report_LEDGER_BIRTHDAY(ByVal pp As String)
        Dim objPrintDocument As System.Drawing.Printing.PrintDocument = _
             New System.Drawing.Printing.PrintDocument
        ' The page handler reads repDt and the paging fields set below, so these must be assigned
        ' before the document is previewed or printed.
        AddHandler objPrintDocument.PrintPage, AddressOf report_LEDGER_BIRTHDAY_Print
        rowPerPage = 45
        reply = MsgBox("Only Print Records Have Birthdate", MsgBoxStyle.YesNo)
        If reply = MsgBoxResult.Yes Then
            dtPrint = True
        Else
            dtPrint = False
        End If

        repDt = New DataTable
        ' Clone copies only the columns, so with filtering on, repDt starts empty and receives
        ' just the rows whose dob passes IsDate.
        repDt = myDt.Clone
        If dtPrint Then
            For Each cr As DataRow In myDt.Rows
                If IsDate(cr.Item("dob")) Then
                    repDt.ImportRow(cr)
                End If
            Next
        Else
            repDt = New DataTable
            ' Without filtering, repDt points at myDt itself, not at a copy.
            repDt = myDt
        End If


        ' The division produces a Double, and the next line adds a page whenever the stored count
        ' times 45 falls short of the row count. For example, if totalPage is stored as an
        ' integer, 100 rows give 2, and since 90 < 100 the count becomes 3.
        totalPage = repDt.Rows.Count / rowPerPage
        If totalPage * rowPerPage < repDt.Rows.Count Then totalPage += 1
        curRow = 1
        curPage = 1
        If repDt.Rows.Count > 0 Then
            If pp = "view" Then
                ' The form stays disabled while the preview is open. The preview form receives
                ' this form and DGV, and the document is attached last, after totalPage is set.
                Me.Enabled = False
                PrintPriviewForm.totalPage = totalPage
                PrintPriviewForm.Show()
                PrintPriviewForm.FromForm = Me
                PrintPriviewForm.FromFormFocus = DGV

                PrintPriviewForm.PrintPreviewControl1.Document = objPrintDocument
            ElseIf pp = "print" Then
                objPrintDocument.Print()

            Else
                ' Any mode other than view or print is passed to Export_BIRTHDAYS. Email mode also
                ' calls Email_send after the export.
                Export_BIRTHDAYS(pp)

                If pp = "email" Then
                    Email_send()
                End If
            End If

        Else
            ' With no rows to report, the form is re-enabled and focus returns to the grid.
            MsgBox("No record found")
            Me.Enabled = True
            DGV.Focus()

        End If

    End Sub

#End Region


End Class
