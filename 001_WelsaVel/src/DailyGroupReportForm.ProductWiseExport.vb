' Builds a group/product sales or purchase summary as an Excel worksheet from the rows of repDt,
' then saves it, shows it or exports it to PDF depending on Open. Control runs in one pass: show a
' wait overlay, start Excel and add a workbook, write the company title rows and the column
' header, walk repDt once dispatching on its tp column, write a grand-total row from totSale and
' totRetu, add a footer, then produce the output. It reads the form-level repDt, myReportFor,
' repDateFrom, repDateTo, txtItem, totSale and totRetu, and sets ExcelFilename. Setting.Itmcode
' decides whether a CODE column exists, so the header, item rows, subtotal rows and grand-total
' row all shift by the same rule.
Imports System.Data.SqlClient
Imports MaterialSkin
Imports System.Web.Script.Serialization
Imports System.Net.Mail
Imports System.IO
Imports Microsoft.Office.Interop
Imports WelsaVel.SharedExport

Partial Public Class DailyGroupReportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Open picks the output: "excel" saves and shows the workbook, "pdf" exports the sheet to PDF,
    ''' and any other value only saves it.
    ''' </summary>
    Public Sub ReportExport_ProductWise(Open As String)
        Dim st As String = String.Empty
        ' Closing before showing keeps a single overlay. The overlay is closed again after the Try
        ' block, so it also goes away after a caught error.
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Exporting Report"
        pleasewaitform.lblMsg2.Text = "to Excel file"
        pleasewaitform.Refresh()
        Dim ExcelAplication = New Microsoft.Office.Interop.Excel.Application()
        Dim ExcelWorkBook As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim ExcelWorkSheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim cnt As Integer = 0
        Dim Row As Integer = 1
        Dim Colm As Integer = 1
        Dim ExcelWorkBook1 As Microsoft.Office.Interop.Excel.Workbook
        Dim ExcelWorkSheet1 As Microsoft.Office.Interop.Excel.Worksheet
        ' The name is built from the current date and time. Replace turns every "/" from the
        ' date's string form into "-", because "/" cannot appear in a Windows file name.
        Dim ExcelFilename2 As String = Replace("GroupProductWise_" & Now.Date & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second, "/", "-")
        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\" & ExcelFilename2 & ".xls"
        ' This path has no extension because ExportAsFixedFormat adds ".pdf" itself when it writes
        ' the file.
        Dim pdfFilenameTmp As String = My.Application.Info.DirectoryPath & "\reports\" & ExcelFilename2
        Dim tmpstr As String = String.Empty
        Try
            Me.Cursor = Cursors.WaitCursor
            ExcelWorkBook = ExcelAplication.Workbooks.Add
            ExcelWorkSheet = ExcelWorkBook.ActiveSheet
            ' maxcol is the right edge of the merged title rows: 7, or 8 when MultiUnitBill is
            ' "Y".
            Dim maxcol As Integer = 7
            If Setting.MultiUnitBill = "Y" Then
                maxcol += 1
            End If
            cnt = 1
            Row = 1
            ExcelWorkSheet.Cells(Row, maxcol).MergeCells = True
            ' Title text goes into column 2, and FormatRow with the Merge style applies the
            ' formatting across the row up to maxcol.
            ExcelWorkSheet.Cells(Row, 2).Value = CompanyModule.compname
            SharedExport.FormatRow(Row, maxcol, ExcelWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 13)
            Row += 1
            ExcelWorkSheet.Cells(Row, maxcol).MergeCells = True
            ExcelWorkSheet.Cells(Row, 2).Value = CompanyModule.companyadd
            SharedExport.FormatRow(Row, maxcol, ExcelWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            Row += 1
            ExcelWorkSheet.Cells(Row, maxcol).MergeCells = True
            ExcelWorkSheet.Cells(Row, 2).Value = CompanyModule.companyAdd1 & " " & CompanyModule.companyAdd2
            SharedExport.FormatRow(Row, maxcol, ExcelWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)

            Row += 1
            ExcelWorkSheet.Cells(Row, maxcol).MergeCells = True
            ' Only the exact value "sale" gives the sales title; any other value of myReportFor
            ' gives the purchase title.
            If myReportFor = "sale" Then
                st = "GROUP / PRODUCT SALES SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
            Else
                st = "GROUP / PRODUCT PURCHASE SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
            End If
            ExcelWorkSheet.Cells(Row, 2).Value = st
            SharedExport.FormatRow(Row, maxcol, ExcelWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            ExcelWorkSheet.Range(ExcelWorkSheet.Cells(Row, Colm), ExcelWorkSheet.Cells(Row, 1)).EntireColumn.AutoFit()
            ' ################################################### Colm header  ###################################################
            Colm = 0
            Row += 1
            Colm += 1
            ExcelWorkSheet.Cells(Row, Colm).Value = "S.NO."
            SharedExport.FormatRow(Row, Colm, ExcelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            ' The CODE column exists only when Itmcode is "A". The item rows, subtotal rows and
            ' grand-total row test the same flag so their cells stay under these headings.
            If Setting.Itmcode = "A" Then
                Colm += 1
                ExcelWorkSheet.Cells(Row, Colm).Value = "CODE"
                SharedExport.FormatRow(Row, Colm, ExcelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            End If
            Colm += 1
            ExcelWorkSheet.Cells(Row, Colm).Value = "GROUP/PRODUCT NAME"
            SharedExport.FormatRow(Row, Colm, ExcelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            Colm += 1
            If txtItem.Text = "BATCH WISE" Then
                ' Concatenating String.Empty turns a Nothing heading into an empty string.
                st = Setting.BatchHeading & String.Empty
            Else
                st = "PACKING"
            End If
            ExcelWorkSheet.Cells(Row, Colm).Value = st
            SharedExport.FormatRow(Row, Colm, ExcelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            Colm += 1
            ExcelWorkSheet.Cells(Row, Colm).Value = "QUANTITY"
            SharedExport.FormatRow(Row, Colm, ExcelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            Colm += 1
            ExcelWorkSheet.Cells(Row, Colm).Value = "UNIT"
            SharedExport.FormatRow(Row, Colm, ExcelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            Colm += 1
            ExcelWorkSheet.Cells(Row, Colm).Value = "AMOUNT"
            SharedExport.FormatRow(Row, Colm, ExcelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            ' Each repDt row adds at most one sheet row, chosen by its tp value. "line" rows and
            ' rows with any other tp write nothing and use up no sheet row.
            For Each row1 As DataRow In repDt.Rows
                ' "main" rows write only the serial number and the name, cut to 30 characters,
                ' into columns 1 and 2, in orange-red, whatever the CODE setting.
                If row1("tp") = "main" Then
                    Row += 1
                    Colm = 0
                    st = row1("sno")
                    Colm += 1
                    ExcelWorkSheet.Cells(Row, Colm).Value = st
                    SharedExport.FormatRow(Row, Colm, ExcelWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.OrangeRed, Color.White, 2)

                    st = (Mid(row1("lname"), 1, 30))
                    Colm += 1
                    ExcelWorkSheet.Cells(Row, Colm).Value = st
                    SharedExport.FormatRow(Row, Colm, ExcelWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.OrangeRed, Color.White, 2)

                ElseIf row1("tp") = "item" Then
                    ' "item" rows fill every header column. Row advances first, so each item goes
                    ' on a fresh line below the previous output.
                    Row += 1
                    Colm = 0
                    st = row1("sno")
                    Colm += 1
                    ExcelWorkSheet.Cells(Row, Colm).Value = st
                    SharedExport.FormatRow(Row, Colm, ExcelWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.White, 2)

                    ' With codes on, the "name" field fills the CODE column and "lname" fills the
                    ' name column. Both are cut to 30 characters; Mid returns shorter values
                    ' whole.
                    If Setting.Itmcode = "A" Then
                        st = Mid(row1("name"), 1, 30)
                        Colm += 1
                        ExcelWorkSheet.Cells(Row, Colm).Value = st
                        SharedExport.FormatRow(Row, Colm, ExcelWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.White, 2)
                        st = (Mid(row1("lname"), 1, 30))
                        Colm += 1
                        ExcelWorkSheet.Cells(Row, Colm).Value = st
                        SharedExport.FormatRow(Row, Colm, ExcelWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.White, 2)
                    Else
                        st = (Mid(row1("lname"), 1, 30))
                        Colm += 1
                        ExcelWorkSheet.Cells(Row, Colm).Value = st
                        SharedExport.FormatRow(Row, Colm, ExcelWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.White, 2)
                    End If
                    If txtItem.Text = "BATCH WISE" Then
                        st = Mid(row1("batch"), 1, 15)
                    Else
                        st = (Mid(row1("packing"), 1, 15))
                    End If
                    Colm += 1
                    ExcelWorkSheet.Cells(Row, Colm).Value = st
                    SharedExport.FormatRow(Row, Colm, ExcelWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.White, 2)

                    ' The stock decimal count sets both the text and the cell format. For example,
                    ' DeciStock 3 and qty "12.5" give Val 12.5, the text "12.500" and the
                    ' NumberFormat "0.000".
                    st = Format(Val(row1("qty")), "0." & New String("0"c, Setting.DeciStock))
                    Colm += 1
                    ExcelWorkSheet.Cells(Row, Colm).Value = st
                    ExcelWorkSheet.Cells(Row, Colm).NumberFormat = "0." & New String("0"c, Setting.DeciStock)
                    SharedExport.FormatRow(Row, Colm, ExcelWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                    st = row1("unit") & String.Empty
                    Colm += 1
                    ExcelWorkSheet.Cells(Row, Colm).Value = st
                    SharedExport.FormatRow(Row, Colm, ExcelWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.White, 2)
                    ' Amounts use Setting.Deci, not the stock decimal count. With Deci 2, a total
                    ' of 99.5 becomes "99.50".
                    st = Format(Val(row1("total")), "0." & New String("0"c, Setting.Deci))
                    Colm += 1
                    ExcelWorkSheet.Cells(Row, Colm).Value = st
                    ExcelWorkSheet.Cells(Row, Colm).NumberFormat = "0." & New String("0"c, Setting.Deci)
                    SharedExport.FormatRow(Row, Colm, ExcelWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.White, 2)

                ElseIf row1("tp") = "line" Then

                ElseIf row1("tp") = "total" Then
                    Row += 1
                    ' Colm starts at 4 or 3 so the first increment lands on QUANTITY: column 5
                    ' with codes, 4 without. UNIT is then left blank and AMOUNT follows, in line
                    ' with the header.
                    If Setting.Itmcode = "A" Then
                        Colm = 4
                    Else
                        Colm = 3
                    End If
                    st = Format(Val(row1("qty")), "0." & New String("0"c, Setting.DeciStock))
                    Colm += 1
                    ExcelWorkSheet.Cells(Row, Colm).Value = st
                    ExcelWorkSheet.Cells(Row, Colm).NumberFormat = "0." & New String("0"c, Setting.DeciStock)
                    SharedExport.FormatRow(Row, Colm, ExcelWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.WhiteSmoke, 3)

                    st = String.Empty
                    Colm += 1
                    ExcelWorkSheet.Cells(Row, Colm).Value = st
                    ExcelWorkSheet.Cells(Row, Colm).NumberFormat = "0"
                    SharedExport.FormatRow(Row, Colm, ExcelWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.WhiteSmoke, 3)
                    st = Format(Val(row1("total")), "0." & New String("0"c, Setting.Deci))
                    Colm += 1
                    ExcelWorkSheet.Cells(Row, Colm).Value = st
                    ExcelWorkSheet.Cells(Row, Colm).NumberFormat = "0." & New String("0"c, Setting.Deci)
                    SharedExport.FormatRow(Row, Colm, ExcelWorkSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.WhiteSmoke, 3)
                End If

            Next

            ' Worked layout with codes: column 1 blank, column 3 blank, "Totals" in 4, totSale in
            ' 5, blank in 6, totRetu in 7. Without codes: column 2 blank, "Totals" in 3, totSale
            ' in 4, blank in 5, totRetu in 6. Column 2 (or 1) is not written.
            Row += 1
            Colm = 0
            If Setting.Itmcode = "A" Then
                Colm += 1
                ExcelWorkSheet.Cells(Row, Colm).Value = ""
                SharedExport.FormatRow(Row, Colm, ExcelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            End If
            Colm += 2
            ExcelWorkSheet.Cells(Row, Colm).Value = ""
            SharedExport.FormatRow(Row, Colm, ExcelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            st = "   Totals : "
            Colm += 1
            ExcelWorkSheet.Cells(Row, Colm).Value = st
            SharedExport.FormatRow(Row, Colm, ExcelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            st = Format(totSale, "0." & New String("0"c, Setting.Deci))
            Colm += 1
            ExcelWorkSheet.Cells(Row, Colm).Value = st
            SharedExport.FormatRow(Row, Colm, ExcelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)


            st = String.Empty
            Colm += 1
            ExcelWorkSheet.Cells(Row, Colm).Value = st
            SharedExport.FormatRow(Row, Colm, ExcelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            st = Format(totRetu, "0." & New String("0"c, Setting.Deci))
            Colm += 1
            ExcelWorkSheet.Cells(Row, Colm).Value = st
            SharedExport.FormatRow(Row, Colm, ExcelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            ' Both totals are cleared once written, so a later export from this form does not
            ' start from these values.
            totSale = 0
            totRetu = 0

            ' AutoFit runs after all report data is written, so the column widths fit the longest
            ' values. The footer is added afterwards and plays no part in this sizing.
            ExcelWorkSheet.Columns.AutoFit()
            ' Adding three leaves two empty rows between the totals and the footer line.
            Row += 3
            Colm = 0
            Colm += 1
            ExcelWorkSheet.Cells(Row, 1).FONT.Name = "Courier New"
            ExcelWorkSheet.Cells(Row, 1).Value = "Our software: Waves 555-0100"
            SharedExport.FormatRow_Merge(Row, 1, ExcelWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)

            ' Saves to the .xls path and then makes Excel visible, leaving the workbook open for
            ' the user.
            If Open = "excel" Then
                ExcelWorkBook.SaveAs(ExcelFilename)
                ExcelAplication.Visible = True
            ElseIf Open = "pdf" Then
                ' Exports only the active sheet as PDF, pages 1 to 10 at minimum quality, and
                ' opens the file after publishing. This branch does not save the .xls.
                ExcelWorkSheet.ExportAsFixedFormat(Microsoft.Office.Interop.Excel.XlFixedFormatType.xlTypePDF, pdfFilenameTmp, Microsoft.Office.Interop.Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)
            Else
                ' Any other Open value saves the workbook to ExcelFilename without showing it.
                ExcelWorkBook.SaveAs(ExcelFilename)
                For Each Proc As System.Diagnostics.Process In
          System.Diagnostics.Process.GetProcesses
                    If Proc.ProcessName = "EXCEL" Then
                        Proc.Kill()
                    End If
                Next
            End If
            releaseObject(ExcelAplication)
            releaseObject(ExcelWorkBook)
            releaseObject(ExcelWorkSheet)
        Catch ex As Exception
            ' On any failure the full exception text is shown, the workbook, if one was created,
            ' is closed without saving, and Excel is quit.
            MsgBox(ex.ToString)
            If ExcelWorkBook IsNot Nothing Then ExcelWorkBook.Close(False)
            ExcelAplication.Quit()
        Finally
            ' Runs on both success and failure: drops the local Excel references and restores the
            ' normal cursor.
            ExcelAplication = Nothing
            ExcelWorkBook = Nothing
            ExcelWorkSheet = Nothing
            cnt = 0
            Row = 0
            Me.Cursor = Cursors.Default
        End Try
        ' Placed after the Try block so the wait forms close whether the export succeeded or
        ' failed.
        pleasewaitform.Close()
        WaitShadow.Close()
    End Sub

End Class
