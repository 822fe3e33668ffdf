' Exports the ledger shown in the form's grid to an Excel workbook through EPPlus, and also holds
' a PDF button handler that raises and then dismisses the shared wait overlay. ReportExport writes
' the company and party header rows, one column-heading row, one row per selected grid row and a
' closing totals row. It then saves the file under a reports folder beside the executable and
' passes the path to FileNamesModule.TryOpenFile. The column layout depends on two switches read
' from shared state: whether CompanyModule.comptype contains "PETROL PUMP", which adds a vehicle
' column, and whether myStyle is "new", which adds a ledger-name column. The column widths,
' headings, data rows and totals row each work out their positions from these two switches
' separately, so a change to one must be matched in the others.
Imports System.IO
Imports OfficeOpenXml
Imports OfficeOpenXml.Style

Partial Friend Class singleledgerform
    Inherits System.Windows.Forms.Form

#Region "pbPDF Click Event"
    ''' <summary>
    ''' Shows the wait overlay with a PDF export message while the ledger form is disabled, then
    ''' closes both overlay forms and gives focus back to the grid.
    ''' </summary>
    Private Sub pbPDF_Click(sender As Object, e As EventArgs)
        Me.Focus()
        ' Any shadow still open from an earlier action is closed before a fresh one is shown and
        ' aligned to the wait form.
        Call WaitShadow.Close()

        Call WaitShadow.Show()
        WaitShadow.Refresh()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Exporting Ledger"
        pleasewaitform.lblMsg2.Text = "to PDF file"
        pleasewaitform.Refresh()

        ' The form is re-enabled only after both overlay forms are closed. Focus then returns to
        ' DGV so keyboard work continues in the grid.
        Me.Enabled = False
        pleasewaitform.Close()
        Call WaitShadow.Close()

        Me.Focus()
        Me.Enabled = True
        DGV.Focus()
    End Sub

#End Region

#Region "Report Caller"
    ''' <summary>
    ''' Returns True only after the workbook is saved and the open attempt has returned. Any
    ''' exception is shown in a message box, and the function then returns its default of False.
    ''' myProgress receives the grid index of each exported row, not a running count, so the last
    ''' value reported can exceed the number of rows written when rows are skipped.
    ''' </summary>
    Public Function ReportExport(Open As String, myProgress As IProgress(Of Integer)) As Boolean
        Dim colPosition As Integer
        Dim startPosition As Integer = 0
        Dim rowposition As Integer = 1
        ' Number of columns the header rows span. It starts at 6 (Date, Type, Narration, Debit,
        ' Credit, Balance), becomes 7 for a petrol pump, and gains one more for the new style,
        ' giving 6, 7, 7 or 8.
        Dim column_HorizontalCount As Integer = 6
        Dim totalDebit As Double = 0
        Dim totalCredit As Double = 0

        ' The folder sits next to the executable, and CreateDirectory does nothing when it already
        ' exists.
        Dim directoryPath As String = Path.Combine(My.Application.Info.DirectoryPath, "reports")
        Directory.CreateDirectory(directoryPath)
        ' Characters that are invalid in file names become underscores by splitting on them and
        ' joining with "_". For example, a party named "A/B Traders" gives "A_B Traders", and a
        ' Nothing party name gives an empty prefix.
        Dim safePartyName As String = String.Join("_", If(MyPartyName, "").Split(Path.GetInvalidFileNameChars()))
        ' The timestamp has one-second resolution, so repeated exports for the same party get
        ' distinct names unless two of them fall in the same second.
        Dim fileName As String = $"{safePartyName}_{Now:yyyyMMdd_HHmmss}.xlsx"
        Dim file As New FileInfo(System.IO.Path.Combine(directoryPath, fileName))

        Try
            Using Package As New ExcelPackage(file)
                Dim Sheet As ExcelWorksheet = Package.Workbook.Worksheets.Add("Ledger Report")

                Sheet.Column(1).Width = 10
                Sheet.Column(2).Width = 7
                ' For a petrol pump, column 3 holds the vehicle number and the narration moves
                ' right. The new style inserts the ledger name before the narration, which pushes
                ' Debit, Credit and Balance one column further.
                If InStr(CompanyModule.comptype, "PETROL PUMP") > 0 Then
                    Sheet.Column(3).Width = 20
                    Sheet.Column(4).Width = 20
                    Sheet.Column(4).Style.WrapText = True
                    If myStyle = "new" Then
                        Sheet.Column(5).Width = 20
                        Sheet.Column(5).Style.WrapText = True
                        Sheet.Column(6).Width = 15
                        Sheet.Column(7).Width = 15
                        Sheet.Column(8).Width = 17
                    Else
                        Sheet.Column(5).Width = 15
                        Sheet.Column(6).Width = 15
                        Sheet.Column(7).Width = 17
                    End If
                    column_HorizontalCount = 7
                Else
                    ' Outside petrol pumps, column 3 holds the narration in the old style and the
                    ' ledger name in the new style.
                    Sheet.Column(3).Width = 320
                    Sheet.Column(3).Style.WrapText = False
                    If myStyle = "new" Then
                        Sheet.Column(4).Width = 20
                        Sheet.Column(4).Style.WrapText = True
                        Sheet.Column(5).Width = 15
                        Sheet.Column(6).Width = 15
                        Sheet.Column(7).Width = 17
                    Else
                        Sheet.Column(4).Width = 15
                        Sheet.Column(5).Width = 15
                        Sheet.Column(6).Width = 17
                    End If

                End If
                If myStyle = "new" Then
                    column_HorizontalCount += 1
                End If


                ' Each header row spans columns 1 to column_HorizontalCount. The two GSTIN rows
                ' always consume a row, leaving it blank when the company has no GSTIN, whereas
                ' the myGene1 row takes a row only when that value is present. Trace without
                ' myGene1: rows 1 to 4 company, rows 5 to 9 party, row 10 period, row 11 headings,
                ' data from row 12.
                ExcelNewFormating.FormatHeaderRow(Sheet, rowposition, 1, column_HorizontalCount, CompanyModule.compname, Color.Navy, Color.White, True, 15)

                rowposition += 1
                ExcelNewFormating.FormatHeaderRow(Sheet, rowposition, 1, column_HorizontalCount, CompanyModule.companyadd, Color.Navy, Color.White, False, 12)


                rowposition += 1
                ExcelNewFormating.FormatHeaderRow(Sheet, rowposition, 1, column_HorizontalCount, companyAdd1 & " " & companyAdd2 & " " & CompPinCode, Color.Navy, Color.White, False, 12)
                rowposition += 1
                If CompGSTno.Trim.Length > 0 Then
                    ExcelNewFormating.FormatHeaderRow(Sheet, rowposition, 1, column_HorizontalCount, "GSTIN : " & Trim(CompGSTno), Color.Navy, Color.White, True, 12)
                End If

                rowposition += 1
                ExcelNewFormating.FormatHeaderRow(Sheet, rowposition, 1, column_HorizontalCount, MyPartyName, Color.DarkGreen, Color.White, True, 13)
                If myGene1 IsNot Nothing AndAlso myGene1.Length > 0 Then
                    rowposition += 1
                    ExcelNewFormating.FormatHeaderRow(Sheet, rowposition, 1, column_HorizontalCount, myGene1, Color.Navy, Color.White, True, 10)
                End If
                rowposition += 1
                ExcelNewFormating.FormatHeaderRow(Sheet, rowposition, 1, column_HorizontalCount, MyPartyAdd, Color.Navy, Color.White, False, 10)
                rowposition += 1
                ExcelNewFormating.FormatHeaderRow(Sheet, rowposition, 1, column_HorizontalCount, MyPartyAdd2, Color.Navy, Color.White, False, 10)
                rowposition += 1
                ExcelNewFormating.FormatHeaderRow(Sheet, rowposition, 1, column_HorizontalCount, MyPartyCity & " " & MyPartyPincode, Color.Navy, Color.White, False, 10)
                rowposition += 1
                ' The party GSTIN row depends on the company's GSTIN being present, not on the
                ' party's.
                If CompGSTno.Trim.Length > 0 Then
                    ExcelNewFormating.FormatHeaderRow(Sheet, rowposition, 1, column_HorizontalCount, myPartyGSTHead & " " & myPartyGSTIN, Color.Navy, Color.White, True, 12)
                End If
                rowposition += 1
                ExcelNewFormating.FormatHeaderRow(Sheet, rowposition, 1, column_HorizontalCount, "Ledger From " & myFromDate & " To " & myToDate, Color.Navy, Color.White, True, 10)

                ' This is For One Row
                rowposition += 1
                ' Each label is written and then col advances, so the centre alignment that
                ' follows applies to the cell where the next label will go.
                Dim col As Integer = 1 ' Starting column for the DatagridView columns
                Sheet.Cells(rowposition, col).Value = "Date"
                col += 1
                Sheet.Cells(rowposition, col).Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                ' Monthly and daily summaries leave out the Type, vehicle, ledger-name and
                ' narration headings.
                If meDate_Month <> "monthly" And meDate_Month <> "daily" Then
                    Sheet.Cells(rowposition, col).Value = "Type"
                    col += 1
                    Sheet.Cells(rowposition, col).Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                End If
                If meDate_Month <> "monthly" And meDate_Month <> "daily" Then
                    If InStr(CompanyModule.comptype, "PETROL PUMP") > 0 Then
                        Sheet.Cells(rowposition, col).Value = "Veh. No."
                        col += 1
                        If myStyle = "new" Then
                            Sheet.Cells(rowposition, col).Value = "Ledger Name"
                            col += 1
                            Sheet.Cells(rowposition, col).Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                            Sheet.Cells(rowposition, col).Value = "Narration"
                            col += 1
                            Sheet.Cells(rowposition, col).Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                        Else
                            Sheet.Cells(rowposition, col).Value = "Narration"
                            col += 1
                            Sheet.Cells(rowposition, col).Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                        End If

                    ElseIf myStyle = "new" Then
                        Sheet.Cells(rowposition, col).Value = "Ledger Name"
                        col += 1
                        Sheet.Cells(rowposition, col).Value = "Narration"
                        col += 1
                        Sheet.Cells(rowposition, col).Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                    Else
                        Sheet.Cells(rowposition, col).Value = "Narration"
                        col += 1
                        Sheet.Cells(rowposition, col).Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                    End If
                Else
                    Sheet.Cells(rowposition, col).Value = ""
                    ' The jump keeps Debit in the same column as in the detailed layout. For a
                    ' petrol pump in the new style, col goes from 2 to 2 + 2 + 1 + 1 = 6, the
                    ' column after Date, Type, Veh. No., Ledger Name and Narration.
                    col += 2 + If(InStr(CompanyModule.comptype, "PETROL PUMP") > 0, 1, 0) + If(myStyle = "new", 1, 0)
                End If

                Sheet.Cells(rowposition, col).Value = "Debit"
                col += 1
                ' Uses col - 1 because col has already moved past the Debit cell. The Credit cell
                ' below is aligned the same way.
                Sheet.Cells(rowposition, col - 1).Style.HorizontalAlignment = ExcelHorizontalAlignment.Right

                Sheet.Cells(rowposition, col).Value = "Credit"
                col += 1
                Sheet.Cells(rowposition, col - 1).Style.HorizontalAlignment = ExcelHorizontalAlignment.Right
                Sheet.Cells(rowposition, col).Value = "Balance"
                Sheet.Cells(rowposition, col).Style.HorizontalAlignment = ExcelHorizontalAlignment.Right
                ' Apply formatting to the current row
                Using rowRange As ExcelRange = Sheet.Cells(rowposition, 1, rowposition, col)
                    rowRange.Style.Font.Bold = True
                    rowRange.Style.Fill.PatternType = ExcelFillStyle.Solid
                    rowRange.Style.Fill.BackgroundColor.SetColor(Color.FromArgb(101, 67, 33))
                    rowRange.Style.Font.Color.SetColor(Color.White)
                    rowRange.Style.Font.Size = 13
                End Using

                ' Write one row for each row in the DataGridView
                rowposition += 1
                For i As Integer = 0 To DGV.Rows.Count - 1

                    ' In VB, And binds tighter than Or. With txtStar set to "Yes", every grid row
                    ' is exported, hidden ones included. With "No", only visible rows are
                    ' exported, and any other text exports none.
                    If DGV.Rows(i).Visible = True And txtStar.Text = "No" Or txtStar.Text = "Yes" Then

                        colPosition = 1 ' Starting column position for the row

                        ' Data rows always fill Type in column 2, even in monthly or daily mode
                        ' under the blank heading, so the later cells line up with the heading
                        ' row.
                        Sheet.Cells(rowposition, colPosition).Value = DGV.Rows(i).Cells("colDate").Value
                        Sheet.Cells(rowposition, colPosition).Style.Numberformat.Format = "dd-MMM-yyyy" ' Use a custom date format
                        colPosition += 1
                        Sheet.Cells(rowposition, colPosition).Value = DGV.Rows(i).Cells("colType").Value
                        If InStr(CompanyModule.comptype, "PETROL PUMP") > 0 Then
                            colPosition += 1
                            Sheet.Cells(rowposition, colPosition).Value = DGV.Rows(i).Cells("colGene1").Value
                        End If

                        If myStyle = "new" Then
                            colPosition += 1
                            Sheet.Cells(rowposition, colPosition).Value = DGV.Rows(i).Cells("colPname1").Value

                            colPosition += 1
                            Sheet.Cells(rowposition, colPosition).Value = DGV.Rows(i).Cells("colName").Value
                        Else
                            colPosition += 1
                            Sheet.Cells(rowposition, colPosition).Value = DGV.Rows(i).Cells("colName").Value
                        End If

                        ' Rows with an empty type copy debit and credit as text, unchanged.
                        ' Opening rows leave both cells empty by skipping two columns.
                        If DGV.Rows(i).Cells("colType").Value = "" Then
                            colPosition += 1
                            Dim Debit As String = DGV.Rows(i).Cells("colDebit").Value.ToString()
                            Sheet.Cells(rowposition, colPosition).Value = Debit
                            Sheet.Cells(rowposition, colPosition).Style.HorizontalAlignment = ExcelHorizontalAlignment.Right ' Set horizontal alignment to right
                            colPosition += 1
                            Dim Credit As String = DGV.Rows(i).Cells("colCredit").Value.ToString()
                            Sheet.Cells(rowposition, colPosition).Value = Credit
                            Sheet.Cells(rowposition, colPosition).Style.HorizontalAlignment = ExcelHorizontalAlignment.Right ' Set horizontal alignment to right
                        Else
                            If DGV.Rows(i).Cells("colType").Value <> "Opng" Then
                                colPosition += 1
                                Dim Debit As String = DGV.Rows(i).Cells("colDebit").Value.ToString()
                                ' Commas are stripped and Val reads the number, so "1,250.50"
                                ' becomes 1250.5 and displays as 1,250.50. A "-" becomes an empty
                                ' cell.
                                Sheet.Cells(rowposition, colPosition).Value = If(Debit = "-", "", Val(Debit.Replace(",", "")))
                                Sheet.Cells(rowposition, colPosition).Style.Numberformat.Format = "#,##0.00" ' Set the number format to display two decimal places
                                colPosition += 1
                                Dim Credit As String = DGV.Rows(i).Cells("colCredit").Value.ToString()
                                Sheet.Cells(rowposition, colPosition).Value = If(Credit = "-", "", Val(Credit.Replace(",", "")))
                                Sheet.Cells(rowposition, colPosition).Style.Numberformat.Format = "#,##0.00" ' Set the number format to display two decimal places
                            Else
                                colPosition += 2
                            End If
                        End If
                        colPosition += 1
                        ' The balance is written as the grid's display text, not as a number.
                        Sheet.Cells(rowposition, colPosition).Value = DGV.Rows(i).Cells("colbaltype").Value.ToString()
                        Sheet.Cells(rowposition, colPosition).Style.HorizontalAlignment = ExcelHorizontalAlignment.Right ' Set horizontal alignment to right
                        ' The totals leave out "-" cells and opening rows but include rows with an
                        ' empty type. For example, "2,000.00" adds 2000.
                        If DGV.Rows(i).Cells("colDebit").Value <> "-" And DGV.Rows(i).Cells("colType").Value <> "Opng" Then
                            totalDebit += Val(DGV.Rows(i).Cells("colDebit").Value.ToString().Replace(",", ""))
                        End If
                        If DGV.Rows(i).Cells("colCredit").Value <> "-" And DGV.Rows(i).Cells("colType").Value <> "Opng" Then
                            totalCredit += Val(DGV.Rows(i).Cells("colCredit").Value.ToString().Replace(",", ""))
                        End If

                        rowposition += 1 ' Move to the next row
                        myProgress.Report(i)
                    End If
                Next
                ' Recomputes the narration column: 2 for Date and Type, plus 1 for the vehicle,
                ' plus 2 for ledger and narration in the new style or 1 for narration alone. For a
                ' non-petrol sheet in the old style this gives 3, so the totals land in columns 4
                ' and 5 and the balance in 6, under their headings.
                startPosition = 0
                startPosition += 1
                startPosition += 1
                If InStr(CompanyModule.comptype, "PETROL PUMP") > 0 Then
                    startPosition += 1
                End If
                If myStyle = "new" Then
                    startPosition += 1
                    startPosition += 1
                Else
                    startPosition += 1
                End If

                ' The label text goes in the narration column, right-aligned against the totals
                ' beside it.
                Sheet.Cells(rowposition, startPosition).Value = myOpeningText
                Sheet.Cells(rowposition, startPosition).Style.HorizontalAlignment = ExcelHorizontalAlignment.Right ' Set horizontal alignment to right
                startPosition += 1


                ' A total of zero or less is shown as "-" rather than 0.00. The credit total below
                ' follows the same rule.
                If Val(totalDebit) > 0 Then
                    Sheet.Cells(rowposition, startPosition).Value = totalDebit
                    Sheet.Cells(rowposition, startPosition).Style.Numberformat.Format = "#,##0.00" ' Set the number format to display two decimal places
                Else
                    Sheet.Cells(rowposition, startPosition).Value = "-"
                End If


                startPosition += 1
                If Val(totalCredit) > 0 Then
                    Sheet.Cells(rowposition, startPosition).Value = totalCredit
                    Sheet.Cells(rowposition, startPosition).Style.Numberformat.Format = "#,##0.00" ' Set the number format to display two decimal places
                Else
                    Sheet.Cells(rowposition, startPosition).Value = "-"
                End If

                startPosition += 1
                ' The closing balance comes from the fourth row of DGV_TOTAL, so that grid needs
                ' at least four rows when exporting.
                Sheet.Cells(rowposition, startPosition).Value = DGV_TOTAL.Rows(3).Cells("colTotValue").Value
                Sheet.Cells(rowposition, startPosition).Style.HorizontalAlignment = ExcelHorizontalAlignment.Right ' Set horizontal alignment to right

                ' Apply formatting to the current row
                Using rowRange As ExcelRange = Sheet.Cells(rowposition, 1, rowposition, startPosition)
                    rowRange.Style.Font.Bold = True
                    rowRange.Style.Fill.PatternType = ExcelFillStyle.Solid
                    rowRange.Style.Fill.BackgroundColor.SetColor(Color.FromArgb(101, 67, 33))
                    rowRange.Style.Font.Color.SetColor(Color.White)
                    rowRange.Style.Font.Size = 13
                End Using


                ' Autofit runs over every written cell once all rows exist, so it sees the final
                ' contents. Saving must come before TryOpenFile because the file is only written
                ' on Save.
                Sheet.Cells(Sheet.Dimension.Address).AutoFitColumns()
                Package.Save()
                Call FileNamesModule.TryOpenFile(file.FullName)
            End Using
            ' Reached only when building, saving and the open attempt all finish without an
            ' exception.
            ReportExport = True

        Catch ex As Exception
            MsgBox(ex.ToString())
        Finally
            ' The cursor is reset whether the export succeeded or failed.
            Cursor = Cursors.Default

        End Try
    End Function

#End Region

End Class
