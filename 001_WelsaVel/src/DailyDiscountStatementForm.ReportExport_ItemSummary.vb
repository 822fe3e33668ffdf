' Builds an Excel workbook from the rows of repDt through Office interop and then saves it, leaves
' it open in Excel or exports it to PDF, depending on Open. The sheet starts with four title rows,
' then a heading row. After that comes one sheet row for each repDt row whose tp is "main", "item"
' or "total", and finally a grand-totals row filled from the form's net* fields and a footer line.
' Every row keeps the same column order, and that order depends on repFormat and on whether
' Setting.Itmcode is "A". RowI and ColI act as a cursor that each step advances before it writes.
' While the export runs, a wait form is shown, and it is closed again at the end, whether the
' export worked or failed.
Imports Microsoft.Office.Interop
Partial Public Class DailyDiscountStatementForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the discount statement held in repDt to a new Excel workbook. Open "excel" saves it
    ''' and shows Excel, "pdf" exports the sheet to PDF, and any other value saves it and then quits
    ''' the Excel started here.
    ''' </summary>
    Sub ReportExport_ItemSummary(ByVal Open As String)

        ' One scratch string carries every title and cell value before it is written. Quantities
        ' and amounts are therefore handed to Excel as strings that are already formatted, not as
        ' numbers.
        Dim v_prevm As String = String.Empty
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.Refresh()
        With WaitShadow
            .ShadoAlign(pleasewaitform)
        End With
        pleasewaitform.lblMsg1.Text = "Exporting Report"
        pleasewaitform.lblMsg2.Text = "to Excel file"
        ' These Refresh calls draw the wait message now. The export below keeps the UI thread busy
        ' until it finishes, so the forms would not repaint before then.
        pleasewaitform.Refresh()


        Dim appXL As Excel.Application
        Dim wbXl As Excel.Workbook
        Dim shXL As Excel.Worksheet

        ' Starts a separate, hidden Excel instance for this export. It sits outside the Try, so if
        ' Excel cannot be started the error goes straight to the caller and the Catch below never
        ' runs.
        appXL = New Excel.Application
        ' Both references start as Nothing so that the Catch can tell whether Workbooks.Add got as
        ' far as creating a workbook that now needs closing.
        wbXl = Nothing
        shXL = Nothing
        ' Row and column are 1-based Excel indices. Each cell write first increments ColI, so
        ' after a write ColI holds the column just filled, and writing a value is skipped simply
        ' by incrementing ColI.
        Dim ColI As Integer = 0
        Dim RowI As Integer = 1

        Dim v_rfld As String
        Dim v_fnam As String
        ' The base name joins the current date with the hour, minute and second, so exports made
        ' in different seconds get different names.
        v_fnam = "DiscountItemSummary_" & Now.Date & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second

        ' ExcelFilename is a form-level field, so the path stays set after this call. Both outputs
        ' go to a "reports" folder beside the executable, and if that folder does not exist,
        ' SaveAs fails and the Catch below handles it.
        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\" & v_fnam & ".xls"
        ' This is the same path without an extension, and it is used only as the PDF export
        ' target.
        v_rfld = My.Application.Info.DirectoryPath & "\reports\" & v_fnam

        Dim v_Rno As String = String.Empty
        Try
            Me.Cursor = Cursors.WaitCursor
            wbXl = appXL.Workbooks.Add()
            shXL = wbXl.ActiveSheet
            ' mC ends up equal to the number of heading columns and is passed as the title-row
            ' column. Summary gives 10+1 = 11. Detail with Itmcode "A" gives 10+2+1 = 13. Any
            ' other Detail gives 10+1+1 = 12.
            Dim mC As Integer
            mC = 10
            If repFormat = "Summary" Then
                mC = mC + 1
            Else
                If Setting.Itmcode = "A" Then
                    mC = mC + 1 : mC = mC + 1
                Else
                    mC = mC + 1
                End If
                mC = mC + 1
            End If

            ' Title rows 1 to 4 hold the company name, two address lines and the report title.
            ' Each writes its text into column 2 and passes mC to FormatRow with the Merge style.
            ColI = 1 : RowI = 1
            shXL.Cells(RowI, mC).mergecells = True : shXL.Cells(RowI, 2).Value = CompanyModule.compname : FormatRow(RowI, mC, shXL, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 13)
            RowI = RowI + 1
            shXL.Cells(RowI, mC).mergecells = True : shXL.Cells(RowI, 2).Value = CompanyModule.companyadd : FormatRow(RowI, mC, shXL, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            RowI = RowI + 1
            shXL.Cells(RowI, mC).mergecells = True : shXL.Cells(RowI, 2).Value = CompanyModule.companyAdd1 & " " & CompanyModule.companyAdd2 : FormatRow(RowI, mC, shXL, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            RowI = RowI + 1
            shXL.Cells(RowI, mC).mergecells = True
            ' The title names the period in dd-MM-yyyy form: two-digit day, two-digit month and
            ' four-digit year, joined by hyphens.
            If repFormat = "Summary" Then
                v_prevm = "GROUP DISCOUNT SUMMARY From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
            Else
                v_prevm = "ITEM DISCOUNT STATEMENT From " & Format(repDateFrom, "dd-MM-yyyy") & " To " & Format(repDateTo, "dd-MM-yyyy")
            End If
            shXL.Cells(RowI, 2).Value = v_prevm : FormatRow(RowI, mC, shXL, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)

            ' ColI is 1 here, so this fits only column A to the title rows. The AutoFit after the
            ' data refits every column anyway.
            shXL.Range(shXL.Cells(RowI, ColI), shXL.Cells(RowI, 1)).EntireColumn.AutoFit()

            ' Four title rows were written, so the heading row is row 5 and the first data row is
            ' row 6.
            ColI = 0
            RowI = RowI + 1
            ' Column layouts: Summary is S.NO., GROUP NAME, then QUANTITY onward (11 columns).
            ' Detail "A" is S.NO., GROUP NAME/CODE, PRODUCT, PACKING, then QUANTITY onward (13).
            ' Other Detail is S.NO., GROUP NAME/PRODUCT, PACKING, then QUANTITY onward (12).
            ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = "S.NO." : FormatRow(RowI, ColI, shXL, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            If repFormat = "Summary" Then
                ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = "GROUP NAME" : FormatRow(RowI, ColI, shXL, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            Else
                If Setting.Itmcode = "A" Then
                    ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = "GROUP NAME/CODE" : FormatRow(RowI, ColI, shXL, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
                    ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = "PRODUCT" : FormatRow(RowI, ColI, shXL, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
                Else
                    ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = "GROUP NAME/PRODUCT" : FormatRow(RowI, ColI, shXL, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
                End If
                ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = "PACKING" : FormatRow(RowI, ColI, shXL, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            End If
            ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = "QUANTITY" : FormatRow(RowI, ColI, shXL, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = "UNIT" : FormatRow(RowI, ColI, shXL, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            ' GROSS through AMOUNT are always the last seven columns. Data rows fill them in this
            ' order: gramount, DISCamo1, discamo2, vdis1, vdis2, addisamo, total.
            ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = "GROSS" : FormatRow(RowI, ColI, shXL, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = "ITEM 1" : FormatRow(RowI, ColI, shXL, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = "ITEM 2" : FormatRow(RowI, ColI, shXL, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = "IVOL 1" : FormatRow(RowI, ColI, shXL, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = "IVOL 2" : FormatRow(RowI, ColI, shXL, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = "BILL" : FormatRow(RowI, ColI, shXL, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = "AMOUNT" : FormatRow(RowI, ColI, shXL, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            ' Rows are written in repDt order, one sheet row for each recognised tp value. A repDt
            ' row with any other tp writes nothing and does not advance RowI.
            For Each drow As DataRow In repDt.Rows
                If drow!tp = "main" Then
                    RowI = RowI + 1
                    ColI = 0
                    ' In Detail, a "main" row is a group header that fills only S.NO. and the
                    ' group name. It passes Red and Yellow to FormatRow where every other row
                    ' passes Blue and White.
                    If repFormat = "Detail" Then
                        v_prevm = Mid(CStr(drow!sno), 1, 20)
                        ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = v_prevm : FormatRow(RowI, ColI, shXL, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Red, Color.Yellow, 2)
                        If repFormat = "Summary" Then
                            ColI = ColI + 1 : v_prevm = Mid(CStr(drow!lname), 1, 30) : shXL.Cells(RowI, ColI).Value = v_prevm : FormatRow(RowI, ColI, shXL, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Red, Color.Yellow, 2)
                        Else
                            ' In the "A" layout the name goes under GROUP NAME/CODE and ColI is
                            ' moved on to 4. Nothing more is written, so the rest of the header
                            ' row stays empty.
                            If Setting.Itmcode = "A" Then
                                ColI = ColI + 1 : v_prevm = Mid(CStr(drow!lname), 1, 30) : shXL.Cells(RowI, ColI).Value = v_prevm : FormatRow(RowI, ColI, shXL, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Red, Color.Yellow, 2)
                                ColI = ColI + 1
                            Else
                                ColI = ColI + 1 : v_prevm = Mid(CStr(drow!lname), 1, 30) : shXL.Cells(RowI, ColI).Value = v_prevm : FormatRow(RowI, ColI, shXL, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Red, Color.Yellow, 2)
                            End If
                            ColI = ColI + 1
                        End If
                    Else
                        ' In Summary, a "main" row is a full data row. Tracing it: S.NO. goes in
                        ' 1, name in 2, qty in 3, UNIT (4) is left blank, and the seven amounts go
                        ' in 5 to 11, matching the 11 headings.
                        v_prevm = Mid(CStr(drow!sno), 1, 20)
                        ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = v_prevm : FormatRow(RowI, ColI, shXL, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                        If repFormat = "Summary" Then
                            ColI = ColI + 1 : v_prevm = Mid(CStr(drow!lname), 1, 30) : shXL.Cells(RowI, ColI).Value = v_prevm : FormatRow(RowI, ColI, shXL, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Blue, Color.White, 2)
                        Else
                            If Setting.Itmcode = "A" Then
                                ColI = ColI + 1 : v_prevm = Mid(CStr(drow!lname), 1, 30) : shXL.Cells(RowI, ColI).Value = v_prevm : FormatRow(RowI, ColI, shXL, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Blue, Color.White, 2)
                                ColI = ColI + 1
                            Else
                                ColI = ColI + 1 : v_prevm = Mid(CStr(drow!lname), 1, 30) : shXL.Cells(RowI, ColI).Value = v_prevm : FormatRow(RowI, ColI, shXL, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Blue, Color.White, 2)
                            End If
                            ColI = ColI + 1
                        End If
                        v_prevm = drow!qty : ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = v_prevm : FormatRow(RowI, ColI, shXL, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                        ' This skips the UNIT column, because Summary rows carry no unit.
                        ColI = ColI + 1
                        ' Setting.Deci sets the number of decimals. With Deci = 2 the pattern is
                        ' "0.00", and a gramount of 12.5 becomes "12.50". Val takes the leading
                        ' number in the value's text, so text that does not start with a number
                        ' becomes 0.
                        v_prevm = Format(Val(drow!gramount), "0." & New String("0", Setting.Deci)) : ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = v_prevm : FormatRow(RowI, ColI, shXL, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                        v_prevm = Format(Val(drow!DISCamo1), "0." & New String("0", Setting.Deci)) : ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = v_prevm : FormatRow(RowI, ColI, shXL, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                        v_prevm = Format(Val(drow!discamo2), "0." & New String("0", Setting.Deci)) : ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = v_prevm : FormatRow(RowI, ColI, shXL, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                        v_prevm = Format(Val(drow!vdis1), "0." & New String("0", Setting.Deci)) : ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = v_prevm : FormatRow(RowI, ColI, shXL, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                        v_prevm = Format(Val(drow!vdis2), "0." & New String("0", Setting.Deci)) : ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = v_prevm : FormatRow(RowI, ColI, shXL, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                        v_prevm = Format(Val(drow!addisamo), "0." & New String("0", Setting.Deci)) : ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = v_prevm : FormatRow(RowI, ColI, shXL, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                        v_prevm = Format(Val(drow!total), "0." & New String("0", Setting.Deci)) : ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = v_prevm : FormatRow(RowI, ColI, shXL, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                    End If
                ElseIf drow!tp = "item" Then
                    RowI = RowI + 1
                    ColI = 0
                    ' Mid cuts text to a fixed length: serial number to 20 characters, names to 30
                    ' and packing to 10. Shorter values are left as they are.
                    v_prevm = Mid(CStr(drow!sno), 1, 20) : ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = v_prevm : FormatRow(RowI, ColI, shXL, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                    If Setting.Itmcode = "A" Then
                        ' With Itmcode "A", the name column goes under GROUP NAME/CODE and lname
                        ' goes under PRODUCT. Otherwise lname alone fills GROUP NAME/PRODUCT.
                        v_prevm = Mid(CStr(drow!name), 1, 30) : ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = v_prevm : FormatRow(RowI, ColI, shXL, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Blue, Color.White, 2)
                        v_prevm = Mid(CStr(drow!lname), 1, 30) : ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = v_prevm : FormatRow(RowI, ColI, shXL, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Blue, Color.White, 2)
                    Else
                        v_prevm = Mid(CStr(drow!lname), 1, 30) : ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = v_prevm : FormatRow(RowI, ColI, shXL, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Blue, Color.White, 2)
                    End If
                    ' Joining an empty string to the packing value before CStr is what lets a
                    ' database-null packing come out as a blank cell.
                    v_prevm = Mid(CStr(drow!packing & ""), 1, 10) : ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = v_prevm : FormatRow(RowI, ColI, shXL, StyleExcel.SubHeading, StyleExcel.SubHeading, Color.Blue, Color.White, 2)
                    v_prevm = drow!qty : ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = v_prevm : FormatRow(RowI, ColI, shXL, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                    v_prevm = drow!unit : ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = v_prevm : FormatRow(RowI, ColI, shXL, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)

                    v_prevm = Format(Val(drow!gramount), "0." & New String("0", Setting.Deci)) : ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = v_prevm : FormatRow(RowI, ColI, shXL, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                    v_prevm = Format(Val(drow!DISCamo1), "0." & New String("0", Setting.Deci)) : ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = v_prevm : FormatRow(RowI, ColI, shXL, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                    v_prevm = Format(Val(drow!discamo2), "0." & New String("0", Setting.Deci)) : ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = v_prevm : FormatRow(RowI, ColI, shXL, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                    v_prevm = Format(Val(drow!vdis1), "0." & New String("0", Setting.Deci)) : ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = v_prevm : FormatRow(RowI, ColI, shXL, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                    v_prevm = Format(Val(drow!vdis2), "0." & New String("0", Setting.Deci)) : ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = v_prevm : FormatRow(RowI, ColI, shXL, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                    v_prevm = Format(Val(drow!addisamo), "0." & New String("0", Setting.Deci)) : ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = v_prevm : FormatRow(RowI, ColI, shXL, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                    v_prevm = Format(Val(drow!total), "0." & New String("0", Setting.Deci)) : ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = v_prevm : FormatRow(RowI, ColI, shXL, StyleExcel.SubHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)

                ElseIf drow!tp = "total" Then
                    RowI = RowI + 1
                    ColI = 0
                    ColI = ColI + 1
                    If Setting.Itmcode = "A" Then
                        ColI = ColI + 1 : ColI = ColI + 1
                    Else
                        ColI = ColI + 1
                    End If
                    shXL.Cells(RowI, ColI).Value = "Total" : FormatRow(RowI, ColI, shXL, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                    ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = "" : FormatRow(RowI, ColI, shXL, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.White, 2)
                    v_prevm = drow!qty : ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = v_prevm : FormatRow(RowI, ColI, shXL, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                    ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = "" : FormatRow(RowI, ColI, shXL, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                    v_prevm = Format(Val(drow!gramount), "0." & New String("0", Setting.Deci)) : ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = v_prevm : FormatRow(RowI, ColI, shXL, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                    v_prevm = Format(Val(drow!DISCamo1), "0." & New String("0", Setting.Deci)) : ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = v_prevm : FormatRow(RowI, ColI, shXL, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                    v_prevm = Format(Val(drow!discamo2), "0." & New String("0", Setting.Deci)) : ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = v_prevm : FormatRow(RowI, ColI, shXL, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                    v_prevm = Format(Val(drow!vdis1), "0." & New String("0", Setting.Deci)) : ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = v_prevm : FormatRow(RowI, ColI, shXL, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                    v_prevm = Format(Val(drow!vdis2), "0." & New String("0", Setting.Deci)) : ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = v_prevm : FormatRow(RowI, ColI, shXL, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                    v_prevm = Format(Val(drow!addisamo), "0." & New String("0", Setting.Deci)) : ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = v_prevm : FormatRow(RowI, ColI, shXL, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                    v_prevm = Format(Val(drow!total), "0." & New String("0", Setting.Deci)) : ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = v_prevm : FormatRow(RowI, ColI, shXL, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.White, 2)
                End If

            Next
            ' For the grand-totals row, the "Totals : " label is placed just before QUANTITY. That
            ' is column 2 in Summary, column 4 for Detail "A" (1+2+1), and column 3 for other
            ' Detail.
            RowI = RowI + 1
            ColI = 0
            ColI = ColI + 1
            If repFormat = "Summary" Then
                ColI = ColI + 1 : v_prevm = "Totals : " : shXL.Cells(RowI, ColI).Value = v_prevm : FormatRow(RowI, ColI, shXL, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            Else
                If Setting.Itmcode = "A" Then
                    ColI = ColI + 1 : ColI = ColI + 1
                Else
                    ColI = ColI + 1
                End If
                ColI = ColI + 1 : v_prevm = "Totals : " : shXL.Cells(RowI, ColI).Value = v_prevm : FormatRow(RowI, ColI, shXL, StyleExcel.TopHeading, StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)
            End If
            ' The quantity cell shows netQt alone, or netQt plus netFr when netFr is positive. For
            ' example, netQt 120 and netFr 6 give "120+6".
            If netFr > 0 Then
                v_prevm = CStr(netQt) & "+" & CStr(netFr)
            Else
                v_prevm = CStr(netQt)
            End If
            ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = v_prevm : FormatRow(RowI, ColI, shXL, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = "" : FormatRow(RowI, ColI, shXL, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            ' The grand totals come from the form fields netGr, netD1, netD2, netV1, netV2, netB
            ' and netAm, not from repDt, so they must already hold this report's totals when this
            ' method runs.
            v_prevm = Format(netGr, "0." & New String("0", Setting.Deci)) : ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = v_prevm : FormatRow(RowI, ColI, shXL, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            v_prevm = Format(netD1, "0." & New String("0", Setting.Deci)) : ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = v_prevm : FormatRow(RowI, ColI, shXL, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            v_prevm = Format(netD2, "0." & New String("0", Setting.Deci)) : ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = v_prevm : FormatRow(RowI, ColI, shXL, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            v_prevm = Format(netV1, "0." & New String("0", Setting.Deci)) : ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = v_prevm : FormatRow(RowI, ColI, shXL, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            v_prevm = Format(netV2, "0." & New String("0", Setting.Deci)) : ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = v_prevm : FormatRow(RowI, ColI, shXL, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            v_prevm = Format(netB, "0." & New String("0", Setting.Deci)) : ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = v_prevm : FormatRow(RowI, ColI, shXL, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            v_prevm = Format(netAm, "0." & New String("0", Setting.Deci)) : ColI = ColI + 1 : shXL.Cells(RowI, ColI).Value = v_prevm : FormatRow(RowI, ColI, shXL, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            ' All columns are fitted after the data and totals are written, so widths follow the
            ' longest value in each column.
            shXL.Columns.AutoFit()

            ' Two empty rows separate the footer from the totals. The footer text sits in column A
            ' in Courier New.
            RowI = RowI + 3
            ColI = 0
            ColI = ColI + 1 : shXL.Cells(RowI, 1).FONT.Name = "Courier New" : shXL.Cells(RowI, 1).Value = "Our software: Sample Ledger 0000000000"
            FormatRow_Merge(RowI, 1, shXL, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)

            ' Open is compared case-sensitively, so only the exact lowercase "excel" and "pdf"
            ' choose those modes. Any other value falls through to the save-and-quit branch.
            If Open = "excel" Then
                ' SaveAs is given a name ending in ".xls" and no explicit file format.
                wbXl.SaveAs(ExcelFilename)
                ' Here Excel is made visible and left running for the user, so this branch is the
                ' only one that does not quit the instance started above.
                appXL.Visible = True
            ElseIf Open = "pdf" Then
                ' Exports every page and ignores print areas. The last argument asks Excel to open
                ' the PDF once it is written; the workbook is then closed unsaved and Excel quit.
                shXL.ExportAsFixedFormat(Excel.XlFixedFormatType.xlTypePDF, v_rfld, Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, Type.Missing, Type.Missing, True)
                wbXl.Close(False)
                appXL.Quit()
            Else
                ' The default branch writes the same file as the "excel" branch, but then quits
                ' Excel without ever showing it.
                wbXl.SaveAs(ExcelFilename)
                appXL.Quit()
            End If

            ' The application, workbook and sheet references are passed to releaseObject only on
            ' the normal path, after Excel has been quit or handed to the user.
            releaseObject(appXL)
            releaseObject(wbXl)
            releaseObject(shXL)

        Catch ex As Exception
            ' The full exception text, including the stack trace, is shown to the user.
            MsgBox(ex.ToString)
            ' If Excel was never made visible, the failure happened before the user took over.
            ' Closing the workbook unsaved and quitting then keeps a hidden Excel from staying
            ' open.
            If Not appXL.Visible Then
                If wbXl IsNot Nothing Then wbXl.Close(False)
                appXL.Quit()
            End If
        Finally
            ' Runs on both success and failure. It drops the local references and always gives the
            ' form its normal cursor back.
            appXL = Nothing
            wbXl = Nothing
            shXL = Nothing
            ColI = Nothing
            RowI = Nothing
            Me.Cursor = Cursors.Default
        End Try
        ' The wait form closes after the Try, so it also closes after an error, once the message
        ' box has been dismissed.
        pleasewaitform.Close()

        WaitShadow.Close()
    End Sub
End Class
