' Builds one batch of a multi-ledger report in a new Excel workbook through Office Interop,
' reading prepared rows from repDt starting at curRow. It writes a company letterhead, then the
' name, address and date headers, column headings, transaction lines and totals for each ledger.
' Each source row's "tp" value decides how it is drawn, with ss tracking the worksheet row and
' currentRow the column. The column layout depends on whether the company type contains "PETROL
' PUMP" and on the voucher and style choices on the form. Depending on Open, the finished sheet is
' shown in Excel, exported as PDF, or only saved.
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports System.Security.Permissions
Imports Microsoft.Office.Interop
Imports System.Drawing.Printing


Partial Public Class AllLedgerFormNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Open selects the output: "excel" saves and shows the workbook, "pdf" exports the sheet, and
    ''' any other value saves the file and then ends Excel processes.
    ''' </summary>
    Public Sub ReportExport_MULTI(ByVal Open As String)
        Dim ExcelObj As New Microsoft.Office.Interop.Excel.Application
        Dim ExcelWorkBook As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim ExcelWorkSheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        Dim currentRow As Integer = 0
        Dim ss As Integer = 1
        Dim strh, typ, dval As String
        Dim fill As Boolean
        Dim TCr, TDr, TBaltp, TBalAmt As Decimal
        Dim drRemk As DataRow
        Dim drTot As DataRow
        ' The name is built from the current date and time parts, so exports made in different
        ' seconds get different files. The same stem is reused for the .xls path and the PDF path.
        Dim TitleFilename As String = "MultiLedger_" & Now.Date & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\Ledger_" & TitleFilename & ".xls"
        Dim FileNamepdf As String = My.Application.Info.DirectoryPath & "\reports\Ledger_" & TitleFilename
        Dim pdfFilename As String = String.Empty


        Try
            Me.Cursor = Cursors.WaitCursor


            ' AddColNo is the last column of the table and the right edge of every merged banner
            ' row. It is 7 for the plain layout (Date, Type, Narration, Debit, Credit, Balance,
            ' C/D) and 8 when the vehicle column is added.
            Dim AddColNo As Integer = 7
            ExcelWorkBook = ExcelObj.Workbooks.Add
            ExcelWorkSheet = ExcelWorkBook.ActiveSheet

            'Open With Letter head

            ExcelWorkSheet.Columns("A").ColumnWidth = 10
            ExcelWorkSheet.Columns("B").ColumnWidth = 7
            ' The petrol pump layout inserts a vehicle-number column after Type, so the wrapped
            ' narration column moves from C to D and every later width shifts one column right.
            If InStr(CompanyModule.comptype, "PETROL PUMP") > 0 Then
                ExcelWorkSheet.Columns("C").ColumnWidth = 20
                ExcelWorkSheet.Columns("D").ColumnWidth = 20
                ExcelWorkSheet.Columns("D").WrapText = True
                ExcelWorkSheet.Columns("E").ColumnWidth = 15
                ExcelWorkSheet.Columns("F").ColumnWidth = 15
                ExcelWorkSheet.Columns("G").ColumnWidth = 17
                ExcelWorkSheet.Columns("H").ColumnWidth = 5
                AddColNo = 8 ' Petrol Pump
            Else
                ExcelWorkSheet.Columns("C").ColumnWidth = 20
                ExcelWorkSheet.Columns("C").WrapText = True
                ExcelWorkSheet.Columns("D").ColumnWidth = 15
                ExcelWorkSheet.Columns("E").ColumnWidth = 15
                ExcelWorkSheet.Columns("F").ColumnWidth = 17
                ExcelWorkSheet.Columns("G").ColumnWidth = 5
            End If
            ' The three letterhead rows use ss 1 to 3, and every ledger row is written below them.
            currentRow = 1
            ss = 1
            ExcelWorkSheet.Cells(ss, AddColNo).MergeCells = True
            ExcelWorkSheet.Cells(ss, 2).Value = compname
            SharedExport.FormatRow(ss, AddColNo, ExcelWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 8)
            ss += 1
            ExcelWorkSheet.Cells(ss, AddColNo).MergeCells = True
            ExcelWorkSheet.Cells(ss, 2).Value = companyadd
            SharedExport.FormatRow(ss, AddColNo, ExcelWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)

            ss += 1
            ExcelWorkSheet.Cells(ss, AddColNo).MergeCells = True
            ExcelWorkSheet.Cells(ss, 2).Value = companyAdd1 & " " & companyAdd2
            SharedExport.FormatRow(ss, AddColNo, ExcelWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)

            Dim STp As String = String.Empty
            Dim rCrDrAdd As Integer = 0
            Dim rBalAdd As Integer = 0


            ' The loop resumes at curRow rather than 0, so a later call continues where the
            ' previous batch stopped. Each row's "tp" value chooses its rendering, and rows with
            ' an unrecognised tp add nothing to the sheet.
            For K As Integer = curRow To repDt.Rows.Count - 1
                drRemk = repDt.Rows(K)
                ' A "name" row opens a new ledger with a green merged banner holding the account
                ' name from colName. "address" and "date" rows use the same banner style but read
                ' newrem.
                If drRemk("tp") = "name" Then

                    STp = drRemk("colName")
                    ss += 1
                    ExcelWorkSheet.Cells(ss, AddColNo).MergeCells = True
                    ExcelWorkSheet.Cells(ss, 2).Value = STp
                    SharedExport.FormatRow(ss, AddColNo, ExcelWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.DarkGreen, Color.White, 6)

                ElseIf drRemk("tp") = "address" Then
                    STp = drRemk("newrem")
                    ss += 1
                    ExcelWorkSheet.Cells(ss, AddColNo).MergeCells = True
                    ExcelWorkSheet.Cells(ss, 2).Value = STp
                    SharedExport.FormatRow(ss, AddColNo, ExcelWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.DarkGreen, Color.White, 2)


                ElseIf drRemk("tp") = "date" Then
                    STp = drRemk("newrem")

                    ss += 1
                    ExcelWorkSheet.Cells(ss, AddColNo).MergeCells = True
                    ExcelWorkSheet.Cells(ss, 2).Value = STp
                    SharedExport.FormatRow(ss, AddColNo, ExcelWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.DarkGreen, Color.White, 2)

                    ' The date row is followed by the heading row. The column counter restarts at
                    ' 0 so each heading is placed by incrementing, and the optional VOUCHER and
                    ' VEH.NO. columns push the later headings right.
                    currentRow = 0
                    ss += 1
                    currentRow += 1
                    ExcelWorkSheet.Cells(ss, currentRow).Value = "   Date   "
                    SharedExport.FormatRow(ss, currentRow, ExcelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4)
                    currentRow += 1
                    ExcelWorkSheet.Cells(ss, currentRow).Value = "TYPE"
                    SharedExport.FormatRow(ss, currentRow, ExcelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
                    If txtPVch.Text = "Yes" Then
                        currentRow += 1
                        ExcelWorkSheet.Cells(ss, currentRow).Value = "VOUCHER"
                        SharedExport.FormatRow(ss, currentRow, ExcelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
                    End If


                    If InStr(CompanyModule.comptype, "PETROL PUMP") > 0 Then
                        currentRow += 1
                        ExcelWorkSheet.Cells(ss, currentRow).Value = "VEH.NO."
                        SharedExport.FormatRow(ss, currentRow, ExcelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
                        If txtStyle.Text = "Only Narration" Then
                            STp = "NARRATION"
                        Else
                            STp = "LEDGER / NARRATION"
                        End If

                        currentRow += 1
                        ExcelWorkSheet.Cells(ss, currentRow).Value = STp
                        SharedExport.FormatRow(ss, currentRow, ExcelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
                        ' rCrDrAdd remembers the narration column, so later "remark" rows can
                        ' write their text under this heading.
                        rCrDrAdd = currentRow

                    Else

                        If txtStyle.Text = "Only Narration" Then
                            STp = "NARRATION"
                        Else
                            STp = "LEDGER / NARRATION"
                        End If
                        currentRow += 1
                        ExcelWorkSheet.Cells(ss, currentRow).Value = STp
                        SharedExport.FormatRow(ss, currentRow, ExcelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)
                        rCrDrAdd = currentRow
                    End If
                    STp = "DEBIT"
                    currentRow += 1
                    ExcelWorkSheet.Cells(ss, currentRow).Value = STp
                    SharedExport.FormatRow(ss, currentRow, ExcelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)
                    ' rBalAdd holds the DEBIT column and not the balance column. "total" rows
                    ' start writing their amounts here. Example: plain layout without voucher
                    ' gives Date 1, Type 2, Narration 3, Debit 4, so rBalAdd is 4.
                    rBalAdd = currentRow


                    STp = "CREDIT"
                    currentRow += 1
                    ExcelWorkSheet.Cells(ss, currentRow).Value = STp
                    SharedExport.FormatRow(ss, currentRow, ExcelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

                    STp = "BALANCE"
                    currentRow += 1
                    ExcelWorkSheet.Cells(ss, currentRow).Value = STp
                    SharedExport.FormatRow(ss, currentRow, ExcelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

                    STp = "C/D"
                    currentRow += 1
                    ExcelWorkSheet.Cells(ss, currentRow).Value = STp
                    SharedExport.FormatRow(ss, currentRow, ExcelWorkSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4)

                ElseIf drRemk("tp") = "item" Then

                    ' An "item" row is one transaction line. It is written column by column in the
                    ' same order as the headings, so the toggles checked here must match those
                    ' checked in the "date" branch.
                    ss += 1
                    currentRow = 0

                    currentRow = currentRow + 1
                    STp = Convert.ToDateTime(drRemk("colDate"))
                    ExcelWorkSheet.Cells(ss, currentRow).Value = Convert.ToDateTime(drRemk("colDate"))
                    ExcelWorkSheet.Cells(ss, currentRow).NumberFormat = "dd-MM-yyyy"

                    ' Only the first 6 characters of the type are kept. The vehicle number is cut
                    ' to 25 characters and the narration to 45 (petrol pump) or 55 (plain layout),
                    ' matching the narrower narration column when the vehicle column is present.
                    STp = Mid(drRemk("colType"), 1, 6)
                    currentRow = currentRow + 1
                    ExcelWorkSheet.Cells(ss, currentRow).Value = STp
                    If txtPVch.Text = "Yes" Then
                        STp = drRemk("colVchno")
                        currentRow = currentRow + 1
                        ExcelWorkSheet.Cells(ss, currentRow).Value = STp
                    End If
                    If InStr(CompanyModule.comptype, "PETROL PUMP") > 0 Then
                        STp = Mid(drRemk("colGene1") & String.Empty, 1, 25)
                        currentRow = currentRow + 1
                        ExcelWorkSheet.Cells(ss, currentRow).Value = STp
                        ' In "Head + Narration" style the line shows colPName1, and the narration
                        ' follows on its own "remark" row. Otherwise colName is shown directly.
                        If txtStyle.Text = "Head + Narration" Then
                            STp = Mid(drRemk("colPName1"), 1, 45)
                            currentRow = currentRow + 1
                            ExcelWorkSheet.Cells(ss, currentRow).Value = STp
                        Else
                            STp = Mid(drRemk("colName"), 1, 45)
                            currentRow = currentRow + 1
                            ExcelWorkSheet.Cells(ss, currentRow).Value = STp
                        End If
                    Else 'Non Petrol Pump
                        If txtStyle.Text = "Head + Narration" Then
                            STp = Mid(drRemk("colPName1"), 1, 55)
                            currentRow = currentRow + 1
                            ExcelWorkSheet.Cells(ss, currentRow).Value = STp
                        Else
                            STp = Mid(drRemk("colName"), 1, 55)
                            currentRow = currentRow + 1
                            ExcelWorkSheet.Cells(ss, currentRow).Value = STp
                        End If
                    End If
                    ' Opening-balance rows ("Opng") leave Debit and Credit empty, but still
                    ' advance two columns so the balance lands under BALANCE.
                    If drRemk("colType") <> "Opng" Then
                        STp = drRemk("colDebit")
                        currentRow = currentRow + 1
                        ExcelWorkSheet.Cells(ss, currentRow).Value = STp
                        ExcelWorkSheet.Cells(ss, currentRow).NumberFormat = "#.00"
                        STp = drRemk("colCredit")
                        currentRow = currentRow + 1
                        ExcelWorkSheet.Cells(ss, currentRow).Value = STp
                        ExcelWorkSheet.Cells(ss, currentRow).NumberFormat = "#.00"
                    Else
                        currentRow = currentRow + 2
                    End If

                    ' colBaltype holds the amount and the Cr/Dr marker separated by a space. Part
                    ' 0 goes to BALANCE and part 1 to C/D. If splitting fails or has no second
                    ' part, the exception is ignored and STp keeps its previous value.
                    Try
                        STp = Split(drRemk("colBaltype"), " ")(0)
                    Catch ex As Exception

                    End Try

                    currentRow = currentRow + 1
                    ExcelWorkSheet.Cells(ss, currentRow).Value = STp
                    ExcelWorkSheet.Cells(ss, currentRow).NumberFormat = "#.00"
                    ExcelWorkSheet.Cells(ss, currentRow).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight

                    Try
                        STp = Split(drRemk("colBaltype"), " ")(1)
                    Catch ex As Exception

                    End Try


                    currentRow = currentRow + 1
                    ExcelWorkSheet.Cells(ss, currentRow).Value = STp
                    ExcelWorkSheet.Cells(ss, currentRow).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft

                ElseIf drRemk("tp") = "remark" And txtStyle.Text = "Head + Narration" Then
                    ss += 1
                    STp = drRemk("colName")

                    currentRow = rCrDrAdd
                    ExcelWorkSheet.Cells(ss, currentRow).Value = STp



                ElseIf drRemk("tp") = "line" Then


                ElseIf drRemk("tp") = "total" Then

                    ' A "total" row writes the debit and credit sums starting at rBalAdd, then the
                    ' balance and its C/D marker split from colBaltype in the same way as for
                    ' items.
                    ss += 1

                    STp = drRemk("colDebit")
                    currentRow = rBalAdd
                    ExcelWorkSheet.Cells(ss, currentRow).Value = STp
                    ExcelWorkSheet.Cells(ss, currentRow).NumberFormat = "#.00"
                    STp = drRemk("colCredit")
                    currentRow = currentRow + 1
                    ExcelWorkSheet.Cells(ss, currentRow).Value = STp
                    ExcelWorkSheet.Cells(ss, currentRow).NumberFormat = "#.00"
                    Try
                        STp = Split(drRemk("colBaltype"), " ")(0)
                    Catch ex As Exception

                    End Try
                    currentRow = currentRow + 1
                    ExcelWorkSheet.Cells(ss, currentRow).Value = STp
                    ExcelWorkSheet.Cells(ss, currentRow).NumberFormat = "#.00"
                    ExcelWorkSheet.Cells(ss, currentRow).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignRight

                    Try
                        STp = Split(drRemk("colBaltype"), " ")(1)
                    Catch ex As Exception

                    End Try

                    currentRow = currentRow + 1
                    ExcelWorkSheet.Cells(ss, currentRow).Value = STp
                    ExcelWorkSheet.Cells(ss, currentRow).HorizontalAlignment = Microsoft.Office.Interop.Excel.XlHAlign.xlHAlignLeft

                    ' Skipping three rows leaves two blank rows before the next ledger's banner.
                    ss += 3

                End If

                ' Print Count Check
                If rowno >= rowPerPage Then
                    ' When rowno reaches rowPerPage, curRow is set past the current row and the
                    ' loop stops. The next call then starts with the following source row.
                    curRow = K + 1
                    Exit For
                End If
                ' curRow is advanced after every row, so once the loop runs to the end it equals
                ' repDt.Rows.Count.
                curRow = K + 1

            Next

            currentRow = 0
            ' The footer line is placed four rows below the last written row (one plus three).
            ss = ss + 1

            currentRow = currentRow + 1

            ss = ss + 3

            currentRow = 0
            'LEFT SIDE

            currentRow = currentRow + 1
            ExcelWorkSheet.Cells(ss, 1).FONT.Name = "Courier New"
            ExcelWorkSheet.Cells(ss, 1).Value = "Our software: Waves 01234567890"
            SharedExport.FormatRow_Merge(ss, 1, ExcelWorkSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)
            ' Open is compared case-sensitively, so for example "Excel" falls into the final
            ' branch.
            If Open = "excel" Then

                ExcelWorkBook.SaveAs(ExcelFilename)

                ExcelObj.Visible = True

            ElseIf Open = "pdf" Then

                ' Using the Interop argument order, this exports pages 1 to 10 at minimum quality.
                ' Document properties are included, print areas are ignored, and the PDF is opened
                ' after publishing.
                ExcelWorkSheet.ExportAsFixedFormat(Microsoft.Office.Interop.Excel.XlFixedFormatType.xlTypePDF, FileNamepdf, Microsoft.Office.Interop.Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)


            Else

                ' This branch saves the workbook and then ends every running process named EXCEL,
                ' not only the instance created at the start of this method.
                ExcelWorkBook.SaveAs(ExcelFilename)
                For Each p As Process In Process.GetProcesses()
                    If p.ProcessName = "EXCEL" Then
                        p.Kill()
                    End If
                Next p
            End If
            ' releaseObject is called only on the success path. After an error the Finally block
            ' just drops the references.
            releaseObject(ExcelObj)
            releaseObject(ExcelWorkBook)
            releaseObject(ExcelWorkSheet)
        Catch ex As Exception
            ' Any Interop or data error is shown with its full exception text, and the method then
            ' returns without rethrowing.
            MsgBox(ex.ToString)
        Finally

            ' The Finally block runs on both success and failure. It drops the Interop references
            ' and restores the cursor that was set to WaitCursor at the start.
            ExcelObj = Nothing
            ExcelWorkBook = Nothing
            ExcelWorkSheet = Nothing
            currentRow = 0
            ss = 0
            Me.Cursor = Cursors.Default
        End Try

    End Sub

End Class
