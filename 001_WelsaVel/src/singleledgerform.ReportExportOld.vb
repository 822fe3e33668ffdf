' Builds a ledger statement for the current party in a new Excel workbook from the form's DGV grid
' and DGV_TOTAL summary, then saves it as .xls, exports it to PDF, or saves it and ends Excel
' processes, depending on Open. The column layout is chosen once from CompType, where a petrol
' pump adds a vehicle column, and from myStyle, where "new" adds a ledger-name column. The same
' two checks are repeated for the heading row, every data row and the totals row so their cells
' line up. Company and party lines come first, then headings, one sheet row per exported grid row
' while debit and credit totals build up, then a totals row and a footer line. Progress is
' reported per grid row, and the result is True only when the whole run finishes without an
' exception.
Imports System.ComponentModel
Imports Microsoft.Office.Interop
Partial Friend Class singleledgerform
    Inherits Form

    ''' <summary>
    ''' Open selects the output: "excel" saves and shows Excel, "pdf" exports the sheet, and any
    ''' other value saves and then ends Excel processes. myProgress receives each grid row index, so
    ''' its callback must accept values from 0 to the grid's row count minus one.
    ''' </summary>
    Function ReportExportOld(ByVal Open As String, ByVal myProgress As IProgress(Of Integer)) As Boolean
        Dim blnstatus As Boolean = False
        Dim oExcel As New Excel.Application
        Dim oBook As Excel.Workbook = Nothing
        Dim oSheet As Excel.Worksheet = Nothing
        ' i is the 1-based column cursor and r the row cursor. Each section resets i and advances
        ' r before writing, so every section starts at column A on a fresh row.
        Dim i As Integer
        Dim r As Integer = 1


        Dim mystring As String


        ' Static keeps the last built path across calls, but it is rebuilt on every call before
        ' use.
        Static ExcelFilename As String
        Dim myMerge As Integer
        ' The file name stamp is the cleaned party name plus today's date, hour, minute and
        ' second, so two exports in the same second get the same name.
        mystring = Trim(ReplaceSpecialChar(MyPartyName)) & "_" & Now.Date & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\Ledger_" & mystring & ".xls"
        Dim PdfFilename As String = My.Application.Info.DirectoryPath & "\reports\Ledger_" & mystring
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim x As Integer
            Dim OpTot As Double
            Dim ClTot As Double
            ' myMerge is the last used column and the width of the title rows. For example,
            ' non-petrol old style gives A date, B type, C narration, D debit, E credit and F
            ' balance, so it is 6. Petrol with the new style uses A to H, so it is 7 + 1 = 8.
            myMerge = 6
            oBook = oExcel.Workbooks.Add
            oSheet = oBook.ActiveSheet
            oSheet.Columns("A").ColumnWidth = 10
            oSheet.Columns("B").ColumnWidth = 7
            ' Widths are set per layout so the wrapped text columns (vehicle, ledger name,
            ' narration) stay 20 wide and the amount columns 15 to 17.
            If InStr(CompType, "PETROL PUMP") > 0 Then
                oSheet.Columns("C").ColumnWidth = 20
                oSheet.Columns("D").ColumnWidth = 20
                oSheet.Columns("D").WrapText = True

                If myStyle = "new" Then
                    oSheet.Columns("E").ColumnWidth = 20
                    oSheet.Columns("E").WrapText = True 'description
                    oSheet.Columns("F").ColumnWidth = 15
                    oSheet.Columns("G").ColumnWidth = 15
                    oSheet.Columns("H").ColumnWidth = 17
                Else
                    oSheet.Columns("E").ColumnWidth = 15
                    oSheet.Columns("F").ColumnWidth = 15
                    oSheet.Columns("G").ColumnWidth = 17
                End If

                myMerge = 7
            Else
                oSheet.Columns("C").ColumnWidth = 20 'description
                oSheet.Columns("C").WrapText = True
                If myStyle = "new" Then
                    oSheet.Columns("D").ColumnWidth = 20
                    oSheet.Columns("D").WrapText = True 'description
                    oSheet.Columns("E").ColumnWidth = 15
                    oSheet.Columns("F").ColumnWidth = 15
                    oSheet.Columns("G").ColumnWidth = 17
                Else
                    oSheet.Columns("D").ColumnWidth = 15
                    oSheet.Columns("E").ColumnWidth = 15
                    oSheet.Columns("F").ColumnWidth = 17
                End If

            End If
            ' The "new" style adds one more column in either layout, so the title width grows by
            ' one here rather than in both branches.
            If myStyle = "new" Then
                myMerge += 1
            End If
            i = 1
            r = 1
            ' Each title row puts its text in column B and passes myMerge to FormatRow with
            ' StyleExcel.Merge, so the title covers the full report width.
            oSheet.Cells(r, myMerge).MergeCells = True
            oSheet.Cells(r, 2).Value = compname
            FormatRow(r, myMerge, oSheet, StyleExcel.Merge, StyleExcel.Ledger, System.Drawing.Color.Navy, System.Drawing.Color.White, 8)


            r = r + 1
            oSheet.Cells(r, myMerge).MergeCells = True
            oSheet.Cells(r, 2).Value = companyadd
            FormatRow(r, myMerge, oSheet, StyleExcel.Merge, StyleExcel.Ledger, System.Drawing.Color.Navy, System.Drawing.Color.White, 2)

            r = r + 1
            oSheet.Cells(r, myMerge).MergeCells = True
            oSheet.Cells(r, 2).Value = companyAdd1 + " " + companyAdd2
            FormatRow(r, myMerge, oSheet, StyleExcel.Merge, StyleExcel.Ledger, System.Drawing.Color.Navy, System.Drawing.Color.White, 2)

            r = r + 1
            oSheet.Cells(r, myMerge).MergeCells = True
            oSheet.Cells(r, 2).Value = MyPartyName
            FormatRow(r, myMerge, oSheet, StyleExcel.Merge, StyleExcel.Ledger, System.Drawing.Color.DarkGreen, System.Drawing.Color.White, 6)

            ' The myGene1 line is written only when it has text. The other party lines are written
            ' even when empty, keeping their rows.
            If myGene1 IsNot Nothing AndAlso myGene1.Length > 0 Then
                r = r + 1
                oSheet.Cells(r, myMerge).MergeCells = True
                oSheet.Cells(r, 2).Value = myGene1
                FormatRow(r, myMerge, oSheet, StyleExcel.Merge, StyleExcel.Ledger, System.Drawing.Color.DarkGreen, System.Drawing.Color.White, 6)
            End If

            r = r + 1
            oSheet.Cells(r, myMerge).MergeCells = True
            oSheet.Cells(r, 2).Value = MyPartyAdd
            FormatRow(r, myMerge, oSheet, StyleExcel.Merge, StyleExcel.Ledger, System.Drawing.Color.DarkGreen, System.Drawing.Color.White, 2)

            r = r + 1
            oSheet.Cells(r, myMerge).MergeCells = True
            oSheet.Cells(r, 2).Value = MyPartyAdd2
            FormatRow(r, myMerge, oSheet, StyleExcel.Merge, StyleExcel.Ledger, System.Drawing.Color.DarkGreen, System.Drawing.Color.White, 2)

            r = r + 1
            oSheet.Cells(r, myMerge).MergeCells = True
            oSheet.Cells(r, 2).Value = MyPartyCity
            FormatRow(r, myMerge, oSheet, StyleExcel.Merge, StyleExcel.Ledger, System.Drawing.Color.DarkGreen, System.Drawing.Color.White, 2)

            r = r + 1
            oSheet.Cells(r, myMerge).MergeCells = True
            oSheet.Cells(r, 2).Value = "Ledger From " & myFromDate & " To " & myToDate
            FormatRow(r, myMerge, oSheet, StyleExcel.Merge, StyleExcel.Ledger, System.Drawing.Color.Navy, System.Drawing.Color.White, 2)

            ' With i still 1, this range is the single cell in column A of the date-range row, so
            ' only column A is autofitted.
            oSheet.Range(oSheet.Cells(r, i), oSheet.Cells(r, 1)).EntireColumn.AutoFit()

            i = 0

            r = r + 1
            i = i + 1
            oSheet.Cells(r, i).Value = "   Date   "
            FormatRow(r, i, oSheet, StyleExcel.TopHeading, StyleExcel.Ledger, System.Drawing.Color.Blue, System.Drawing.Color.WhiteSmoke, 4)
            i = i + 1

            ' For "monthly" and "daily" the Type heading is left blank, and only one blank heading
            ' column follows it, whatever CompType and myStyle are.
            If meDate_Month <> "monthly" And meDate_Month <> "daily" Then
                oSheet.Cells(r, i).Value = " Type "
            End If
            FormatRow(r, i, oSheet, StyleExcel.TopHeading, StyleExcel.Ledger, System.Drawing.Color.Blue, System.Drawing.Color.WhiteSmoke, 4)
            i = i + 1
            If meDate_Month <> "monthly" And meDate_Month <> "daily" Then
                If InStr(CompType, "PETROL PUMP") > 0 Then
                    oSheet.Cells(r, i).Value = "VEH.NO.           "
                    FormatRow(r, i, oSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, System.Drawing.Color.Blue, System.Drawing.Color.WhiteSmoke, 4)
                    If myStyle = "new" Then
                        i = i + 1
                        oSheet.Cells(r, i).Value = "Ledger Name                "
                        FormatRow(r, i, oSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, System.Drawing.Color.Blue, System.Drawing.Color.WhiteSmoke, 4)
                        i = i + 1
                        oSheet.Cells(r, i).Value = "Narration                  "
                        FormatRow(r, i, oSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, System.Drawing.Color.Blue, System.Drawing.Color.WhiteSmoke, 4)
                    Else
                        i = i + 1
                        oSheet.Cells(r, i).Value = "Narration                  "
                        FormatRow(r, i, oSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, System.Drawing.Color.Blue, System.Drawing.Color.WhiteSmoke, 4)
                    End If
                Else
                    ' In the non-petrol layout the cursor already sits on column C, so the first
                    ' heading goes there without advancing i.
                    If myStyle = "new" Then
                        oSheet.Cells(r, i).Value = "Ledger Name                "
                        FormatRow(r, i, oSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, System.Drawing.Color.Blue, System.Drawing.Color.WhiteSmoke, 4)
                        i = i + 1
                        oSheet.Cells(r, i).Value = "Narration                  "
                        FormatRow(r, i, oSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, System.Drawing.Color.Blue, System.Drawing.Color.WhiteSmoke, 4)
                    Else
                        oSheet.Cells(r, i).Value = "Narration                  "
                        FormatRow(r, i, oSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, System.Drawing.Color.Blue, System.Drawing.Color.WhiteSmoke, 4)
                    End If
                End If


            Else
                oSheet.Cells(r, i).Value = ""
                FormatRow(r, i, oSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, System.Drawing.Color.Blue, System.Drawing.Color.WhiteSmoke, 4)
            End If
            ' Debit, Credit and Balance always follow the last text heading, so their columns move
            ' with the layout.
            i = i + 1
            oSheet.Cells(r, i).Value = "     Debit"
            FormatRow(r, i, oSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, System.Drawing.Color.Blue, System.Drawing.Color.WhiteSmoke, 4)
            i = i + 1
            oSheet.Cells(r, i).Value = "    Credit"
            FormatRow(r, i, oSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, System.Drawing.Color.Blue, System.Drawing.Color.WhiteSmoke, 4)
            i = i + 1
            oSheet.Cells(r, i).Value = "   Balance"
            FormatRow(r, i, oSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, System.Drawing.Color.Blue, System.Drawing.Color.WhiteSmoke, 4)


            For x = 0 To DGV.Rows.Count - 1
                ' VB evaluates And before Or, so a row is exported when it is visible and txtStar
                ' is "No", or always when txtStar is "Yes".
                If DGV.Rows(x).Visible = True And txtStar.Text = "No" Or txtStar.Text = "Yes" Then
                    r = r + 1
                    i = 0
                    i = i + 1
                    ' The "@" format stores date, type and name values as text so Excel does not
                    ' convert them into its own dates or numbers.
                    oSheet.Cells(r, i).NumberFormat = "@"
                    oSheet.Cells(r, i).Value = DGV.Item("colDate", x).Value
                    FormatRow(r, i, oSheet, StyleExcel.SubHeading, StyleExcel.Ledger, System.Drawing.Color.Black, System.Drawing.Color.White, 0)
                    i = i + 1
                    oSheet.Cells(r, i).NumberFormat = "@"
                    oSheet.Cells(r, i).Value = DGV.Item("colType", x).Value
                    FormatRow(r, i, oSheet, StyleExcel.SubHeading, StyleExcel.Ledger, System.Drawing.Color.Black, System.Drawing.Color.White, 0)
                    ' These layout checks mirror the heading row exactly; changing one without the
                    ' other shifts the amount columns under the wrong headings.
                    If InStr(CompType, "PETROL PUMP") > 0 Then
                        i = i + 1
                        oSheet.Cells(r, i).NumberFormat = "@"
                        oSheet.Cells(r, i).Value = DGV.Item("colGene1", x).Value
                        FormatRow(r, i, oSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, System.Drawing.Color.Black, System.Drawing.Color.White, 0)
                    End If
                    If myStyle = "new" Then
                        i = i + 1
                        oSheet.Cells(r, i).NumberFormat = "@"
                        oSheet.Cells(r, i).Value = DGV.Item("colPname1", x).Value
                        FormatRow(r, i, oSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, System.Drawing.Color.Black, System.Drawing.Color.White, 0)
                        i = i + 1
                        oSheet.Cells(r, i).NumberFormat = "@"
                        oSheet.Cells(r, i).Value = DGV.Item("colName", x).Value
                        FormatRow(r, i, oSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, System.Drawing.Color.Black, System.Drawing.Color.White, 0)
                    Else
                        i = i + 1
                        oSheet.Cells(r, i).NumberFormat = "@"
                        oSheet.Cells(r, i).Value = DGV.Item("colName", x).Value
                        FormatRow(r, i, oSheet, StyleExcel.SubHeading, StyleExcel.SubHeading, System.Drawing.Color.Black, System.Drawing.Color.White, 0)
                    End If

                    ' Opening rows ("Opng") get no debit or credit cells. The cursor skips two
                    ' columns so their balance still lands in the Balance column.
                    If DGV.Item("colType", x).Value <> "Opng" Then
                        i = i + 1
                        oSheet.Cells(r, i).NumberFormat = "#.00"
                        oSheet.Cells(r, i).Value = Replace(DGV.Item("colDebit", x).Value, ", ", "")
                        FormatRow(r, i, oSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, System.Drawing.Color.Black, System.Drawing.Color.White, 0)
                        i = i + 1
                        oSheet.Cells(r, i).NumberFormat = "#.00"
                        oSheet.Cells(r, i).Value = Replace(DGV.Item("colCredit", x).Value, ", ", "")
                        FormatRow(r, i, oSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, System.Drawing.Color.Black, System.Drawing.Color.White, 0)
                    Else
                        i = i + 2
                    End If

                    i = i + 1
                    oSheet.Cells(r, i).NumberFormat = "@"
                    ' The balance is written as text after removing commas, so it is kept as shown
                    ' in the grid rather than summed.
                    oSheet.Cells(r, i).Value = Replace(DGV.Item("colbaltype", x).Value, ",", "")
                    FormatRow(r, i, oSheet, StyleExcel.SubHeading, StyleExcel.TopHeading, System.Drawing.Color.Black, System.Drawing.Color.White, 0)
                    ' Totals skip "-" cells and opening rows. Commas are stripped before Val, so
                    ' "1,250.50" adds 1250.5. OpTot sums debits and ClTot sums credits.
                    If DGV.Item("colDebit", x).Value <> "-" And DGV.Item("colType", x).Value <> "Opng" Then
                        OpTot = OpTot + Val(Replace(DGV.Item("colDebit", x).Value, ",", ""))
                    End If
                    If DGV.Item("colCredit", x).Value <> "-" And DGV.Item("colType", x).Value <> "Opng" Then
                        ClTot = ClTot + Val(Replace(DGV.Item("colCredit", x).Value, ",", ""))
                    End If
                End If
                ' This reports for every grid row, including rows the filter above skipped, so
                ' progress follows the grid index.
                myProgress.Report(x)

            Next

            i = 0
            r = r + 1

            i = i + 1
            ' The totals row repeats the same column walk as the data rows so the label and totals
            ' fall under the right headings.
            FormatRow(r, i, oSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, System.Drawing.Color.Blue, System.Drawing.Color.WhiteSmoke, 4)
            i = i + 1
            FormatRow(r, i, oSheet, StyleExcel.TopHeading, StyleExcel.Ledger, System.Drawing.Color.Blue, System.Drawing.Color.WhiteSmoke, 4)
            If InStr(CompType, "PETROL PUMP") > 0 Then
                i = i + 1
                FormatRow(r, i, oSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, System.Drawing.Color.Blue, System.Drawing.Color.WhiteSmoke, 4)
            End If
            If myStyle = "new" Then
                i = i + 1
                FormatRow(r, i, oSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, System.Drawing.Color.Blue, System.Drawing.Color.WhiteSmoke, 4)
                i = i + 1
                FormatRow(r, i, oSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, System.Drawing.Color.Blue, System.Drawing.Color.WhiteSmoke, 4)

            Else
                i = i + 1
                FormatRow(r, i, oSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, System.Drawing.Color.Blue, System.Drawing.Color.WhiteSmoke, 4)

            End If
            ' The cursor now sits on the last text column, narration, so myOpeningText sits just
            ' left of the Debit total.
            oSheet.Cells(r, i).Value = myOpeningText
            i = i + 1
            ' A total that is zero or negative is shown as "-". For example, debits of 1000 and
            ' 250.50 give 1250.5, shown as 1250.50.
            If Val(OpTot) > 0 Then
                oSheet.Cells(r, i).Value = OpTot
                oSheet.Cells(r, i).NumberFormat = "#.00"
            Else
                oSheet.Cells(r, i).Value = "-"
            End If
            FormatRow(r, i, oSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, System.Drawing.Color.Blue, System.Drawing.Color.WhiteSmoke, 2)
            i = i + 1
            If Val(ClTot) > 0 Then
                oSheet.Cells(r, i).Value = ClTot
                oSheet.Cells(r, i).NumberFormat = "#.00"
            Else
                oSheet.Cells(r, i).Value = "-"
            End If
            FormatRow(r, i, oSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, System.Drawing.Color.Blue, System.Drawing.Color.WhiteSmoke, 2)
            i = i + 1
            ' The balance cell is copied from row index 3 of DGV_TOTAL, so that grid must have at
            ' least four rows when this runs.
            oSheet.Cells(r, i).Value = DGV_TOTAL.Rows(3).Cells("colTotValue").Value
            FormatRow(r, i, oSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, System.Drawing.Color.Blue, System.Drawing.Color.WhiteSmoke, 2)


            '-------- sign 
            r = r + 3
            i = 0
            i = i + 1
            oSheet.Cells(r, 1).FONT.Name = "Courier New"
            oSheet.Cells(r, 1).Value = "Our software: Waves 5550100100"
            ' The footer is merged across three columns starting at column A, independent of
            ' myMerge.
            FormatRow_Merge(r, 1, oSheet, StyleExcel.Merge, StyleExcel.SubHeading, System.Drawing.Color.Blue, System.Drawing.Color.White, 0, 3)
            ' Only the "excel" and default branches save the .xls file. The PDF branch writes only
            ' the exported pages to PdfFilename.
            If Open = "excel" Then
                oBook.SaveAs(ExcelFilename)
                oExcel.Visible = True
            ElseIf Open = "pdf" Then
                ' The arguments ask for minimum quality, document properties included, print areas
                ' ignored, pages 1 to 10 only, and the file opened after publishing.
                oSheet.ExportAsFixedFormat(Excel.XlFixedFormatType.xlTypePDF, PdfFilename, Excel.XlFixedFormatQuality.xlQualityMinimum,
    True, True, 1, 10, True)
            Else
                oBook.SaveAs(ExcelFilename)
                ' After saving, every running process named EXCEL is ended, including Excel
                ' windows this method did not start.
                For Each p1 As Process In Process.GetProcesses
                    If p1.ProcessName = "EXCEL" Then
                        p1.Kill()
                    End If
                Next
            End If

            ' The COM objects are passed to releaseObject only on the success path. After an
            ' exception the Finally block just clears the references.
            releaseObject(oExcel)
            releaseObject(oBook)
            releaseObject(oSheet)

            ' The flag is set only after output and release have completed, so any exception above
            ' leaves the result False.
            blnstatus = True

        Catch ex As Exception
            ' Errors are shown to the user with the full exception text and not rethrown, so
            ' callers learn of failure only through the False result.
            MsgBox(ex.ToString)

        Finally
            oExcel = Nothing
            oBook = Nothing
            oSheet = Nothing
            i = 0
            r = 0

            ' The Finally block restores the cursor on both paths, undoing the wait cursor set at
            ' the start.
            Me.Cursor = Cursors.Default

        End Try

        Return blnstatus
    End Function

End Class
