' Builds an Excel stock statement from the rows of the form's grid and either shows it in Excel,
' exports it to PDF, or just saves it, and also holds the handlers for the print, register, batch
' detail and stock matrix buttons. The export writes a title block, then a heading row, then one
' row per grid line, then a totals row and a footer. Column layout in all three of those row
' groups depends on whether myLoadList starts with "value", so the three blocks must stay in step.
' The button handlers share the form's current item (MyItem), store (myStore, myStoreName) and
' grid (DGV), pass them to other forms and disable this form while those are open.
Imports Microsoft.Office.Interop

Partial Public Class StockStatusForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The open argument picks the output: "excel" saves an .xls and leaves Excel visible; "pdf"
    ''' exports a PDF and closes the workbook without saving it. Any other value saves the .xls
    ''' without showing it.
    ''' </summary>
    Public Sub Export_Stock_Statement_TaxWise(ByVal open As String)
        Dim appexcel As New Excel.Application
        Dim workbookexcel As Excel.Workbook = Nothing
        Dim worksheet As Excel.Worksheet = Nothing
        Dim xlCol As Integer = 0
        Dim xlRow As Integer = 1
        ' Both paths embed Today's short date string, so the file name follows the current
        ' culture's date format, and repeated exports on one day target the same file.
        Dim ExcelPath As String = My.Application.Info.DirectoryPath & "\reports\GroupWiseStock_" & Today.Date.ToShortDateString & ".xls"
        Dim PdfPath As String = My.Application.Info.DirectoryPath & "\reports\GroupWiseStock_" & Today.Date.ToShortDateString & ".pdf"
        Dim meTaxName As String = String.Empty
        Try
            Cursor = Cursors.WaitCursor
            workbookexcel = appexcel.Workbooks.Add
            worksheet = workbookexcel.ActiveSheet
            xlCol = 1
            xlRow = 1
            worksheet.Cells(xlRow, 6).MergeCells = True
            worksheet.Cells(xlRow, 2).Value = CompanyModule.compname
            ' Each title line writes its text into column 2 and formats the row through column 6
            ' in the merge style; only the company-name row passes 13 as the last argument, the
            ' others pass 2.
            FormatRow(xlRow, 6, worksheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 13)
            xlRow += 1
            worksheet.Cells(xlRow, 6).MergeCells = True
            worksheet.Cells(xlRow, 2).Value = CompanyModule.companyadd
            FormatRow(xlRow, 6, worksheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            xlRow += 1
            worksheet.Cells(xlRow, 6).MergeCells = True
            worksheet.Cells(xlRow, 2).Value = CompanyModule.companyAdd1 & " " & CompanyModule.companyAdd2
            FormatRow(xlRow, 6, worksheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            xlRow = xlRow + 1
            worksheet.Cells(xlRow, 6).MergeCells = True
            worksheet.Cells(xlRow, 2).Value = "Stock Statement Tax Wise"
            FormatRow(xlRow, 6, worksheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            ' The store line is added only for a non-empty store name, so the title block is four
            ' or five rows and every later row shifts down by one accordingly.
            If myStoreName IsNot Nothing AndAlso myStoreName.Length > 0 Then
                xlRow += 1
                worksheet.Cells(xlRow, 6).MergeCells = True
                worksheet.Cells(xlRow, 2).Value = "Store : " & myStoreName
                FormatRow(xlRow, 6, worksheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            End If

            worksheet.Range(worksheet.Cells(xlRow, xlCol), worksheet.Cells(xlRow, 1)).EntireColumn.AutoFit()
            ' The column counter is reset to 0 and incremented before each write, so the heading
            ' starts at column 1 on the row after the title block.
            xlCol = 0
            xlRow += 1
            xlCol += 1
            worksheet.Cells(xlRow, xlCol).Value = "Description"
            ' Columns 2 and 4 receive formatting but no text, so the heading band is continuous
            ' while "Description" sits in column 1 and "Total Items" in column 3.
            FormatRow(xlRow, xlCol, worksheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            xlCol += 1
            FormatRow(xlRow, xlCol, worksheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            xlCol += 1
            worksheet.Cells(xlRow, xlCol).Value = "Total Items"
            FormatRow(xlRow, xlCol, worksheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            xlCol += 1
            FormatRow(xlRow, xlCol, worksheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            ' In value mode the headings are "Stock" in column 5 and "Amount" in column 6;
            ' otherwise column 5 is left blank and "Stock" moves to column 6, matching where the
            ' data loop writes the balance.
            If Microsoft.VisualBasic.Left(myLoadList, 5) = "value" Then

                xlCol += 1
                worksheet.Cells(xlRow, xlCol).Value = "Stock"
                FormatRow(xlRow, xlCol, worksheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
                xlCol += 1
                worksheet.Cells(xlRow, xlCol).Value = "Amount"
                FormatRow(xlRow, xlCol, worksheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            Else

                xlCol += 1
                FormatRow(xlRow, xlCol, worksheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
                xlCol += 1
                worksheet.Cells(xlRow, xlCol).Value = "Stock"
                FormatRow(xlRow, xlCol, worksheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            End If
            ' These running sums are filled per exported row and written into the totals row after
            ' the loop.
            Dim meTotal As Double = 0
            Dim meVal As Double = 0
            ' curRow is used as a 1-based grid position (the row read is meRow - 1); with 10 grid
            ' rows and curRow = 1 the loop reads indices 0 through 9.
            For meRow As Integer = curRow To DGV.Rows.Count
                Dim Row As DataGridViewRow = DGV.Rows(meRow - 1)
                xlRow = xlRow + 1
                xlCol = 0
                ' Text colour is black by default and red for rows whose rowtype is "tax"; it is
                ' passed as the first colour to FormatRow.
                Dim r As New Color
                r = Color.Black
                ' Concatenating with String.Empty turns a null cell value into text before Trim,
                ' so blank cells compare as "" instead of failing.
                If Trim(Row.Cells("rowtype").Value & String.Empty) = "tax" Then
                    r = Color.Red
                End If
                ' The sheet row is advanced before this test, so a grid row with an empty billname
                ' leaves a blank line in the sheet.
                If Trim(Row.Cells("billname").Value & String.Empty).Length > 0 Then
                    xlCol += 1
                    worksheet.Cells(xlRow, xlCol).Value = Row.Cells("billname").Value
                    FormatRow(xlRow, xlCol, worksheet, StyleExcel.SubHeading, StyleExcel.SubHeading, r, Color.White, 0)
                    xlCol += 1
                    ' Rows whose rowtype is not "item" show their packing in column 3 under "Total
                    ' Items"; item rows leave column 3 empty but still advance the column.
                    If Trim(Row.Cells("rowtype").Value & String.Empty) <> "item" Then
                        xlCol += 1
                        worksheet.Cells(xlRow, xlCol).Value = Row.Cells("packing").Value
                        FormatRow(xlRow, xlCol, worksheet, StyleExcel.SubHeading, StyleExcel.SubHeading, r, Color.White, 0)
                    Else
                        xlCol += 1
                    End If
                    xlCol += 1
                    If Microsoft.VisualBasic.Left(myLoadList, 5) = "value" Then
                        xlCol += 1
                        ' Val reads the leading numeric part of the text and yields 0 for empty or
                        ' non-numeric text, e.g. "12.5 kg" gives 12.5 and "" gives 0.
                        worksheet.Cells(xlRow, xlCol).Value = Val(Row.Cells("balance1").Value & String.Empty)
                        FormatRow(xlRow, xlCol, worksheet, StyleExcel.SubHeading, StyleExcel.TopHeading, r, Color.White, 0)
                        meTotal += Val(Row.Cells("balance").Value & String.Empty)
                        xlCol = xlCol + 1
                        worksheet.Cells(xlRow, xlCol).Value = Val(Row.Cells("amount").Value & String.Empty)
                        FormatRow(xlRow, xlCol, worksheet, StyleExcel.SubHeading, StyleExcel.TopHeading, r, Color.White, 0)
                        meVal += Val(Row.Cells("amount").Value & String.Empty)
                    Else

                        xlCol += 1
                        xlCol += 1
                        worksheet.Cells(xlRow, xlCol).Value = Val(Row.Cells("balance1").Value & String.Empty)
                        FormatRow(xlRow, xlCol, worksheet, StyleExcel.SubHeading, StyleExcel.TopHeading, r, Color.White, 0)
                        meTotal += Val(Row.Cells("balance").Value & String.Empty)
                    End If
                End If
            Next
            ' The totals row mirrors the heading layout: columns 1 to 4 get formatting only, then
            ' meTotal and meVal go to columns 5 and 6 in value mode, or meTotal alone to column 6
            ' otherwise.
            xlRow += 1
            xlCol = 0
            xlCol += 1
            FormatRow(xlRow, xlCol, worksheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)
            xlCol += 1
            FormatRow(xlRow, xlCol, worksheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)

            xlCol += 1
            FormatRow(xlRow, xlCol, worksheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)
            xlCol += 1
            FormatRow(xlRow, xlCol, worksheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)
            If Microsoft.VisualBasic.Left(myLoadList, 5) = "value" Then

                xlCol = xlCol + 1
                worksheet.Cells(xlRow, xlCol).Value = meTotal
                FormatRow(xlRow, xlCol, worksheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
                xlCol += 1
                worksheet.Cells(xlRow, xlCol).Value = meVal
                FormatRow(xlRow, xlCol, worksheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
            Else
                xlCol += 1
                FormatRow(xlRow, xlCol, worksheet, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Black, Color.White, 0)

                xlCol += 1
                worksheet.Cells(xlRow, xlCol).Value = meTotal
                FormatRow(xlRow, xlCol, worksheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Black, Color.White, 0)
            End If
            ' Widths are fitted before the footer is written, so the footer text does not widen
            ' column 1.
            worksheet.Columns.AutoFit()

            ' Adding 3 leaves two empty rows between the totals and the footer line.
            xlRow += 3
            xlCol = 0
            xlCol += 1
            worksheet.Cells(xlRow, 1).FONT.Name = "Courier New"
            worksheet.Cells(xlRow, 1).Value = "Our software: Northwind Ledger 555-0100"
            FormatRow_Merge(xlRow, 1, worksheet, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)

            ' Excel is made visible and not quit here, so after the Finally releases the COM
            ' references the user keeps the open workbook.
            If open = "excel" Then
                workbookexcel.SaveAs(ExcelPath)
                appexcel.Visible = True
            ElseIf open = "pdf" Then
                ' The arguments ask for minimum quality, document properties included, print areas
                ' ignored, pages 1 to 10 only, and the PDF opened after publishing.
                worksheet.ExportAsFixedFormat(Excel.XlFixedFormatType.xlTypePDF, PdfPath, Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)
                workbookexcel.Close(False)
                appexcel.Quit()

            Else
                workbookexcel.SaveAs(ExcelPath)
                For Each proc As Process In Process.GetProcesses
                    If proc.ProcessName = "EXCEL" Then
                        proc.Kill()
                    End If
                Next
            End If
        Catch ex As Exception
            ' The full exception text is shown, then closing and quitting run in their own Try
            ' that swallows errors, so a second COM failure cannot replace the first.
            MsgBox(ex.ToString)
            Try
                If workbookexcel IsNot Nothing Then workbookexcel.Close(False)
                appexcel.Quit()
            Catch
            End Try

        Finally
            ' The Excel COM objects are released here on both paths; after an exception the
            ' Catch has already closed the workbook and quit Excel.
            If worksheet IsNot Nothing Then releaseObject(worksheet)
            If workbookexcel IsNot Nothing Then releaseObject(workbookexcel)
            ' appexcel is created at its declaration, so it is released without a null check,
            ' unlike the workbook and sheet.
            releaseObject(appexcel)
            appexcel = Nothing
            workbookexcel = Nothing
            worksheet = Nothing
            xlCol = Nothing
            xlRow = Nothing
            ' Resetting the cursor in Finally restores it whether the export succeeded or failed.
            Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' When meAt is "group" the report type, index and print selectors and their labels are hidden
    ''' and the panel shrinks to 150; otherwise they are shown and the panel is 260 high.
    ''' </summary>
    Private Sub pbPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles pbPrint.Click
        If meAt = "group" Then
            Label28.Visible = False
            Label30.Visible = False
            Label31.Visible = False
            cmbReportType.Visible = False
            cmbIndex.Visible = False
            cmbPrint.Visible = False
            panelPrintControl.Height = 150
            cmbReportTo.Focus()
        Else

            Label28.Visible = True
            Label30.Visible = True
            Label31.Visible = True
            cmbReportType.Visible = True
            cmbIndex.Visible = True
            cmbPrint.Visible = True
            panelPrintControl.Height = 260
            cmbReportType.Focus()
        End If

        ' The grid is disabled while the print panel is up, and KeySave is reset to 0 each time
        ' the panel opens.
        DGV.Enabled = False
        Shadow("print")
        cmbReportType.Focus()
        KeySave = 0
    End Sub
    ''' <summary>
    ''' Hides the choice panel and overlay, disables this form and opens a new period selection form
    ''' in the next slot of newSelectPeriodForm, passing the current item, the store and references
    ''' back to this form and its grid.
    ''' </summary>
    Private Sub btnRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegister.Click
        panelChoice.Visible = False
        panelShadow.Visible = False
        Me.Enabled = False
        spIndex = spIndex + 1
        newSelectPeriodForm(spIndex) = New Selectperiodform
        newSelectPeriodForm(spIndex).myWork = "items"
        newSelectPeriodForm(spIndex).meCallFrom = Me
        newSelectPeriodForm(spIndex).meFocusTo = DGV
        newSelectPeriodForm(spIndex).myStore = myStore
        newSelectPeriodForm(spIndex).myStoreName = myStoreName
        newSelectPeriodForm(spIndex).myLedgerId = MyItem.Code
        newSelectPeriodForm(spIndex).myLedgerName = MyItem.Billname
        newSelectPeriodForm(spIndex).myLedgerLoadAs = "items"
        IndexShadow = IndexShadow + 1
        ' A new shadow form is created in its own slot and aligned to the period form before the
        ' dates are filled in.
        newShadowForm(IndexShadow) = New ShadowForm
        newShadowForm(IndexShadow).Show()
        newShadowForm(IndexShadow).ShadoAlign(newSelectPeriodForm(spIndex))
        ' The period runs from the financial year start to whichever is later of the last bill and
        ' last challan inventory dates, both written as dd-MM-yyyy before Check_Dates is called.
        newSelectPeriodForm(spIndex).txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
        If myLastTransactionDateInventoryBills >= myLastTransactionDateInventoryChallan Then
            newSelectPeriodForm(spIndex).txtDateTo.Text = Format(myLastTransactionDateInventoryBills, "dd-MM-yyyy")
        Else
            newSelectPeriodForm(spIndex).txtDateTo.Text = Format(myLastTransactionDateInventoryChallan, "dd-MM-yyyy")
        End If
        newSelectPeriodForm(spIndex).Check_Dates()
    End Sub
    ''' <summary>
    ''' Does nothing beyond hiding the panels unless Setting.Askbatch, trimmed, is "Y".
    ''' </summary>
    Private Sub btnBatchDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBatchDetail.Click
        panelChoice.Visible = False
        panelShadow.Visible = False
        If Trim(Setting.Askbatch) = "Y" Then
            ' The balance column is "balance" for all stores, or "stq_" plus the store code when a
            ' store other than "Z" is selected, e.g. store "3" gives stq_3.
            Dim meField As String = "balance"
            If myStore IsNot Nothing AndAlso (myStore <> "Z" And myStore.Length > 0) Then
                meField = "stq_" & myStore
            End If
            Dim TestQry As String = "select code from probat where code=? "
            ' For any Withitemintransaction value other than S, L or P, only batches whose field +
            ' O_D - B_D is non-zero are counted.
            If Setting.Withitemintransaction <> "S" And Setting.Withitemintransaction <> "L" And Setting.Withitemintransaction <> "P" Then
                TestQry = TestQry & " AND " & meField & "+O_D-B_D<>0 "
            End If
            Dim MyCon As New OleDb.OleDbConnection
            MyCon.ConnectionString = CompanyModule.connectionString
            MyCon.Open()
            Dim daTmp As New OleDb.OleDbDataAdapter(TestQry, MyCon)
            ' OleDb binds parameters by position, so the single "?" receives the item code
            ' converted with Val.
            daTmp.SelectCommand.Parameters.AddWithValue("?", Val(MyItem.Code))
            Dim DsTmp As New DataSet
            ' The connection is closed even if Fill throws; the exception itself still propagates
            ' out of the handler.
            Try
                daTmp.Fill(DsTmp, "batch")
            Finally
                MyCon.Close()
            End Try
            ' At least one matching batch opens the batch form with this form disabled; with none,
            ' a message is shown and the grid is re-enabled and focused.
            If DsTmp.Tables("batch").Rows.Count > 0 Then
                ShadowForm1.Close()
                ShadowForm1.Show()
                Batchform.myItemCode = MyItem.Code
                Batchform.myItemName = MyItem.Billname
                Batchform.myStore = myStore
                ' meBalanceOnly is set to "yes" only when myLoadList contains "available"; it is
                ' not cleared here otherwise.
                If InStr(myLoadList, "available") > 0 Then
                    Batchform.meBalanceOnly = "yes"
                End If
                Batchform.myStoreName = myStoreName
                Batchform.meLoadFrom = "stockstatus"
                ShadowForm1.ShadoAlign(Batchform)
                Batchform.DGV.Focus()
                Me.Enabled = False
                Exit Sub
            Else
                MsgBox("No Record Found")
                DGV.Enabled = True
                DGV.Focus()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Disables this form and shows a wait message while Matrix_withStock builds the matrix
    ''' synchronously, then shows the matrix form with its range button and closes the wait forms.
    ''' </summary>
    Private Sub btnStockMatrix_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMatrix.Click
        panelChoice.Visible = False
        panelShadow.Visible = False
        Me.Enabled = False
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        pleasewaitform.lblMsg1.Text = "Creating Stock"
        pleasewaitform.lblMsg2.Text = "into Grid"
        ' Matrix_withStock runs on the UI thread, so both forms are repainted explicitly first or
        ' the wait message would not appear until the work is done.
        pleasewaitform.Refresh()
        WaitShadow.Refresh()
        ' The matrix form receives this form and its grid as references before building, together
        ' with the item code and store selection.
        OpticalMatirxForm.meLoadFrom = Me
        OpticalMatirxForm.meFocusTo = DGV
        OpticalMatirxForm.myItemCode = MyItem.Code
        OpticalMatirxForm.myStore = myStore
        OpticalMatirxForm.myStoreName = myStoreName
        OpticalMatirxForm.Matrix_withStock()
        OpticalMatirxForm.Show()
        OpticalMatirxForm.BtnRange.Visible = True
        pleasewaitform.Close()
        WaitShadow.Close()
    End Sub

End Class
