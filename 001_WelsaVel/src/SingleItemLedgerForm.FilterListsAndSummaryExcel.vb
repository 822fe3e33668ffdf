' Handles the filter panel's keyboard flow and writes the stock summary held in repDt to an Excel
' workbook. In each filter text box, Enter either opens a multiselect picker (when the box reads
' "Selected") or moves focus along the chain Party, City, Area, Route, Mr, then the Accept button.
' Each picker is tagged with this form's name and this form is disabled while it is open. The
' export reads shared state (repDt, company fields, myFromDate, myToDate, meLoadForParty) that
' must be filled before it runs, and it also resets the form-level totals recQtot, isuQtot,
' balVtot and balQtot.
Imports OfficeOpenXml
Imports OfficeOpenXml.Style
Partial Public Class SingleItemLedgerForm
    Inherits System.Windows.Forms.Form

    Private Sub txtFiltParty_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtFiltParty.KeyPress
        ' Only Enter (character code 13) is acted on here, but every key, Enter included, is still
        ' passed on to ChangeTextForAll below with the two allowed values.
        Select Case Asc(e.KeyChar)
            Case 13
                If txtFiltParty.Text = "Selected" Then
                    ' The value passed to saveformload depends on the MDI type code found at
                    ' mTFind and on Setting.Realcust; when Realcust is not "Y" both branches fall
                    ' back to "All".
                    If modMDIStype(mTFind) = "S" Or modMDIStype(mTFind) = "R" Or modMDIStype(mTFind) = "W" Or modMDIStype(mTFind) = "O" Or modMDIStype(mTFind) = "L" Or modMDIStype(mTFind) = "V" Then
                        If Setting.Realcust = "Y" Then
                            real = "C6"
                        Else
                            real = "All"
                        End If
                    ElseIf Setting.Realcust = "Y" Then
                        real = "D31"
                    Else
                        real = "All"
                    End If
                    ' The shadow form is closed and shown again before the new ledger form is
                    ' aligned over it.
                    ShadowForm.Close()
                    ShadowForm.Show()
                    ' ledIndex is advanced before the assignment, so each "Selected" press creates
                    ' a fresh ledgerform in the next slot of newLedgerForm rather than reusing an
                    ' earlier one.
                    ledIndex += 1
                    newLedgerForm(ledIndex) = New ledgerform
                    newLedgerForm(ledIndex).meLoadAs = "multiselect"
                    newLedgerForm(ledIndex).meLoadFrom = Me.Name.ToString
                    ShadowForm.ShadoAlign(newLedgerForm(ledIndex))
                    newLedgerForm(ledIndex).saveformload(Trim(real))
                    newLedgerForm(ledIndex).DGV.Focus()
                    ' This form is disabled so that input goes to the picker until it hands
                    ' control back.
                    Me.Enabled = False
                Else
                    txtFiltCity.Focus()
                End If
        End Select
        ChangeTextForAll(Me, Asc(e.KeyChar), txtFiltParty, "All,Selected")
    End Sub
    Private Sub txtFiltCity_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtFiltCity.KeyPress
        Select Case Asc(e.KeyChar)
            Case 13
                If txtFiltCity.Text = "Selected" Then
                    ' Same picker pattern as the party filter, but it reuses the existing
                    ' StationForm instead of creating a new instance, and the picker is aligned
                    ' with ShadowForm3.
                    ShadowForm3.Close()
                    ShadowForm3.Show()
                    StationForm.meLoadAs = "multiselect"
                    StationForm.meLoadFrom = Me.Name.ToString
                    ShadowForm3.ShadoAlign(StationForm)
                    StationForm.DGV.Focus()
                    Me.Enabled = False
                Else
                    txtFiltArea.Focus()
                End If
        End Select
        ChangeTextForAll(Me, Asc(e.KeyChar), txtFiltCity, "All,Selected")
    End Sub
    Private Sub txtFiltArea_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtFiltArea.KeyPress
        Select Case Asc(e.KeyChar)
            Case 13
                ' Area and route share ShadowForm2, and city and salesman share ShadowForm3.
                If txtFiltArea.Text = "Selected" Then
                    ShadowForm2.Close()
                    ShadowForm2.Show()
                    AreaListForm.meLoadAs = "multiselect"
                    AreaListForm.meLoadFrom = Me.Name.ToString
                    ShadowForm2.ShadoAlign(AreaListForm)
                    AreaListForm.DGV.Focus()
                    Me.Enabled = False
                Else
                    txtFiltRout.Focus()
                End If
        End Select
        ChangeTextForAll(Me, Asc(e.KeyChar), txtFiltArea, "All,Selected")
    End Sub
    Private Sub txtFiltRout_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtFiltRout.KeyPress
        Select Case Asc(e.KeyChar)
            Case 13
                If txtFiltRout.Text = "Selected" Then
                    ShadowForm2.Close()
                    ShadowForm2.Show()
                    RouteListForm.meLoadAs = "multiselect"
                    RouteListForm.meLoadFrom = Me.Name.ToString
                    ShadowForm2.ShadoAlign(RouteListForm)
                    RouteListForm.DGV.Focus()
                    Me.Enabled = False
                Else
                    txtFiltMr.Focus()
                End If
        End Select
        ChangeTextForAll(Me, Asc(e.KeyChar), txtFiltRout, "All,Selected")
    End Sub
    Private Sub txtFiltMr_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtFiltMr.KeyPress
        Select Case Asc(e.KeyChar)
            Case 13
                If txtFiltMr.Text = "Selected" Then
                    ShadowForm3.Close()
                    ShadowForm3.Show()
                    SalesManForm.meLoadAs = "multiselect"
                    SalesManForm.meLoadFrom = Me.Name.ToString
                    ShadowForm3.ShadoAlign(SalesManForm)
                    SalesManForm.DGV.Focus()
                    Me.Enabled = False
                Else
                    ' Mr is the last filter, so Enter with any other value moves straight to the
                    ' Accept button.
                    btnFiltAccept.Focus()
                End If
        End Select
        ChangeTextForAll(Me, Asc(e.KeyChar), txtFiltMr, "All,Selected")
    End Sub
    ''' <summary>
    ''' Backs out of the filter panel without running the report: both overlay panels are hidden,
    ''' and the toolbar and grid are enabled again so the grid can take focus.
    ''' </summary>
    Private Sub btnFiltCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnFiltCancel.Click
        panelPrintControl.Visible = False
        panelShadow.Visible = False
        panelTools.Enabled = True
        DGV.Enabled = True
        DGV.Focus()
    End Sub
    Private Sub PbExcel_Click(sender As System.Object, e As System.EventArgs) Handles PbExcel.Click
        ' The Excel button goes through the shared Report routine with the "excel" mode rather
        ' than calling the export directly.
        Report("excel")
    End Sub
    Public Sub Stock_Summary_ExportExcel()
        Dim rnd As New Random()
        ' The timestamp to the second plus a random number from 1000 to 9998 (the upper bound of
        ' Next is exclusive) keeps repeated exports in the same second from usually colliding, for
        ' example StockSummary_20240101_101500_4821.xlsx.
        Dim fName As String = "StockSummary_" & Format(Now, "yyyyMMdd_HHmmss") & "_" & rnd.Next(1000, 9999).ToString & ".xlsx"
        Dim ExcelFilePath As String = My.Application.Info.DirectoryPath & "\Exports\" & fName
        ' The Exports folder under the application directory is created the first time it is
        ' needed.
        If Not IO.Directory.Exists(IO.Path.GetDirectoryName(ExcelFilePath)) Then IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(ExcelFilePath))
        pleasewaitform.lblMsg2.Text = "Generating Excel..."
        Me.Cursor = Cursors.WaitCursor
        Try
            Dim NewFile As New IO.FileInfo(ExcelFilePath)
            Using package As New ExcelPackage(NewFile)
                Dim workSheet = package.Workbook.Worksheets.Add("Stock Summary")
                Dim nRow As Integer = 1
                ' The CODE column appears only when item codes are enabled and the report is not
                ' loaded for "items"; the VALUE column appears only when txtValue reads "YES".
                Dim includeCode As Boolean = (Setting.Itmcode <> "N") And (meLoadForParty <> "items")
                Dim includeValue As Boolean = (txtValue.Text = "YES")
                ' The four fixed columns are product, receive, issue and balance, so the sheet is
                ' 4 to 6 columns wide; with both options on, the header row is CODE, PRODUCT,
                ' RECEIVE, ISSUE, VALUE and the balance label. Every merged title row spans this
                ' width.
                Dim noOfCols As Integer = 4
                If includeCode Then noOfCols += 1
                If includeValue Then noOfCols += 1
                workSheet.Cells(nRow, 1, nRow, noOfCols).Merge = True
                workSheet.Cells(nRow, 1).Value = compname
                workSheet.Cells(nRow, 1).Style.Font.Name = "Times New Roman"
                workSheet.Cells(nRow, 1).Style.Font.Size = 24
                workSheet.Cells(nRow, 1).Style.Font.Bold = True
                workSheet.Cells(nRow, 1).Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                nRow += 1
                workSheet.Cells(nRow, 1, nRow, noOfCols).Merge = True
                workSheet.Cells(nRow, 1).Value = companyadd
                workSheet.Cells(nRow, 1).Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                nRow += 1
                workSheet.Cells(nRow, 1, nRow, noOfCols).Merge = True
                workSheet.Cells(nRow, 1).Value = companyAdd1 & " " & compcity & " " & compphon
                workSheet.Cells(nRow, 1).Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                nRow += 1
                ' The party line is added only in party mode, which shifts every later row down by
                ' one.
                If meLoadForParty = "yes" Then
                    workSheet.Cells(nRow, 1, nRow, noOfCols).Merge = True
                    workSheet.Cells(nRow, 1).Value = "Party Name: " & myItemName
                    workSheet.Cells(nRow, 1).Style.Font.Bold = True
                    workSheet.Cells(nRow, 1).Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                    nRow += 1
                End If
                workSheet.Cells(nRow, 1, nRow, noOfCols).Merge = True
                workSheet.Cells(nRow, 1).Value = "ITEM REGISTER From " & Format(myFromDate, "dd-MM-yyyy") & " To " & Format(myToDate, "dd-MM-yyyy")
                workSheet.Cells(nRow, 1).Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                ' Adding two leaves one blank row between the title block and the column headers.
                nRow += 2
                Dim nCol As Integer = 1
                ' The lambda shares nRow and nCol with the enclosing method, so each call writes
                ' at the current column and advances it. The header call order must match the
                ' column order used in the data loop below.
                Dim Addheadr = Sub(htxt As String)
                                   workSheet.Cells(nRow, nCol).Value = htxt
                                   nCol += 1
                               End Sub
                If includeCode Then Call Addheadr("CODE")
                Call Addheadr("PRODUCT")
                Call Addheadr("RECEIVE")
                Call Addheadr("ISSUE")
                If includeValue Then Call Addheadr("VALUE")
                Call Addheadr(lblHedBalance.Text)
                nRow += 1
                recQtot = 0
                isuQtot = 0
                balVtot = 0
                balQtot = 0

                ' Setting.DeciStock sets the decimal places; with 3 the format becomes "0.000" and
                ' 12.5 is shown as 12.500.
                Dim numFormat As String = "0." & New String("0"c, Setting.DeciStock)
                pleasewaitform.pgBar.Visible = True
                ' The progress bar maximum is the row count, so the counter reaches it exactly on
                ' the last row.
                pleasewaitform.pgBar.Maximum = repDt.Rows.Count

                Dim counter As Integer = 0

                For Each r As DataRow In repDt.Rows
                    counter += 1
                    pleasewaitform.pgBar.Value = counter
                    nCol = 1
                    If includeCode Then
                        workSheet.Cells(nRow, nCol).Value = Trim(r.Item("icode").ToString)
                        nCol += 1
                    End If
                    Dim lnam = Trim(r.Item("lname").ToString)
                    Dim city = r.Item("city").ToString.Trim
                    ' A non-empty city is appended in brackets, so lname "Sugar" with city "North"
                    ' is written as "Sugar (North)".
                    If city.Length > 0 Then lnam = lnam & " (" & city & ")"
                    workSheet.Cells(nRow, nCol).Value = lnam
                    nCol += 1
                    Dim debitVal = Val(r.Item("debit").ToString)
                    ' A Double converts to True only when non-zero, so a zero or non-numeric debit
                    ' is written as a right-aligned "-" instead of 0. Credit and amount follow the
                    ' same rule.
                    If debitVal Then
                        workSheet.Cells(nRow, nCol).Value = debitVal
                        workSheet.Cells(nRow, nCol).Style.Numberformat.Format = numFormat
                    Else
                        workSheet.Cells(nRow, nCol).Value = "-"
                        workSheet.Cells(nRow, nCol).Style.HorizontalAlignment = ExcelHorizontalAlignment.Right
                    End If
                    nCol += 1
                    Dim creditVal = Val(r.Item("credit").ToString)
                    If creditVal Then
                        workSheet.Cells(nRow, nCol).Value = creditVal
                        workSheet.Cells(nRow, nCol).Style.Numberformat.Format = numFormat
                    Else
                        workSheet.Cells(nRow, nCol).Value = "-"
                        workSheet.Cells(nRow, nCol).Style.HorizontalAlignment = ExcelHorizontalAlignment.Right
                    End If
                    nCol += 1

                    If includeValue Then
                        Dim amountVal = Val(r.Item("amount").ToString)
                        If amountVal Then
                            workSheet.Cells(nRow, nCol).Value = amountVal
                            workSheet.Cells(nRow, nCol).Style.Numberformat.Format = numFormat
                        Else
                            workSheet.Cells(nRow, nCol).Value = "-"
                            workSheet.Cells(nRow, nCol).Style.HorizontalAlignment = ExcelHorizontalAlignment.Right
                        End If
                        nCol += 1
                    End If
                    ' The balance may be non-numeric text; numeric text is stored as a number with
                    ' the stock format, other text is written unchanged, and an empty value
                    ' becomes "-".
                    Dim sBal = r.Item("bal").ToString.Trim
                    If sBal.Length > 0 Then
                        If IsNumeric(sBal) Then
                            workSheet.Cells(nRow, nCol).Value = CDbl(sBal)
                            workSheet.Cells(nRow, nCol).Style.Numberformat.Format = numFormat
                        Else
                            workSheet.Cells(nRow, nCol).Value = sBal
                        End If
                    Else
                        workSheet.Cells(nRow, nCol).Value = "-"
                        workSheet.Cells(nRow, nCol).Style.HorizontalAlignment = ExcelHorizontalAlignment.Right
                    End If
                    ' Totals use the same Val results as the cells, so a "-" cell adds 0. The
                    ' balance total uses Val, which takes only a leading number from the text and
                    ' gives 0 when there is none.
                    recQtot += debitVal
                    isuQtot += creditVal
                    balVtot += Val(r.Item("amount").ToString)
                    balQtot += Val(r.Item("bal").ToString)
                    nRow += 1
                Next

                workSheet.Cells(nRow, 1, nRow, noOfCols).Style.Border.Top.Style = ExcelBorderStyle.Thin 'Line before totals
                nCol = 1
                ' Skipping the code column puts "TOTALS:" in the product column, just left of the
                ' receive and issue totals.
                If includeCode Then nCol += 1
                workSheet.Cells(nRow, nCol).Value = "TOTALS:"
                workSheet.Cells(nRow, nCol).Style.Font.Bold = True
                workSheet.Cells(nRow, nCol).Style.HorizontalAlignment = ExcelHorizontalAlignment.Right
                nCol += 1
                ' A zero total leaves its cell empty rather than showing "-" as the data rows do.
                If recQtot Then
                    workSheet.Cells(nRow, nCol).Value = recQtot
                    workSheet.Cells(nRow, nCol).Style.Numberformat.Format = numFormat
                    workSheet.Cells(nRow, nCol).Style.Font.Bold = True
                End If
                nCol += 1
                If isuQtot Then
                    workSheet.Cells(nRow, nCol).Value = isuQtot
                    workSheet.Cells(nRow, nCol).Style.Numberformat.Format = numFormat
                    workSheet.Cells(nRow, nCol).Style.Font.Bold = True
                End If
                nCol += 1
                If includeValue Then
                    nCol += 1
                End If
                ' One blank row separates the totals from the end-of-document marker.
                nRow += 2
                workSheet.Cells(nRow, 1, nRow, noOfCols).Merge = True
                workSheet.Cells(nRow, 1).Value = "**** End of document ****"
                workSheet.Cells(nRow, 1).Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                nRow += 1
                ' "D" prints the date only and "T" prints date and time. Any other value except
                ' "N" still merges the row but writes empty text.
                If Setting.PrintReportDateTime <> "N" Then
                    workSheet.Cells(nRow, 1, nRow, noOfCols).Merge = True
                    Dim dtxt As String = ""
                    If Setting.PrintReportDateTime = "D" Then
                        dtxt = "Generated On: " & Format(Today.Date, "dd-MMM-yyyy")
                    ElseIf Setting.PrintReportDateTime = "T" Then
                        dtxt = "Generated On: " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                    End If
                    workSheet.Cells(nRow, 1).Value = dtxt
                    workSheet.Cells(nRow, 1).Style.Font.Size = 8
                End If

                ' Columns are auto-fitted after all rows are written so that the widths take the
                ' longest values into account.
                workSheet.Cells.AutoFitColumns()
                package.Save()
            End Using
            ' This runs after the Using block, so the package has been saved and disposed before
            ' the file is opened with its associated program.
            Process.Start(ExcelFilePath)
        Catch ex As Exception
            ' Any failure while building, saving or opening the file is reported in a message box
            ' rather than passed to the caller.
            MsgBox("Error Exporting: " & ex.Message)
        Finally
            ' Runs on success and failure alike, restoring the cursor and clearing the wait form's
            ' message and progress bar.
            Me.Cursor = Cursors.Default
            pleasewaitform.lblMsg2.Text = ""
            pleasewaitform.pgBar.Visible = False
        End Try
    End Sub
End Class
