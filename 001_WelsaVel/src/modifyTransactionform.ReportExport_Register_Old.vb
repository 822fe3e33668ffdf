' Builds a register report in a new Excel workbook from the form's repDt table, using Excel
' interop, and then hands the open workbook to the user. It writes four merged header rows
' (company name, address lines and the repDateFrom–repDateTo range), a heading row and, when
' repItem is "Yes", a second heading row for item detail. Each data row is then laid out according
' to its "tp" value: "job" rows fill the main columns and add to the form's tot* running totals,
' "item" rows are indented under the item headings, and "total" rows are shifted right so their
' amounts line up. The txtRemarkCond, setupmodule.Setting.Excise and comptype values decide which
' optional columns and headings appear. Excel is shown only after every row is written, and the
' Finally block releases the COM references and restores the cursor on every path.
Imports System.Windows.Forms
Imports WavesControlsLib
Imports Excel = Microsoft.Office.Interop.Excel
Imports System.Data.SqlClient
Imports Newtonsoft.Json.Linq
Partial Class modifyTransactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes the whole report in one pass: rowindex only moves down and colindex is reset at the
    ''' start of each row, so every cell position follows from the order of the writes below.
    ''' </summary>
    Public Sub ReportExport_Register_Old()
        ' Starts a new Excel instance, which stays hidden until the last step of the Try block.
        Dim oExcel As New Excel.Application
        Dim oBook As Excel.Workbook = Nothing
        Dim oSheet As Excel.Worksheet = Nothing

        Dim colindex As Integer = 0
        Dim rowindex As Integer = 1

        Dim dataFileName As String = My.Application.Info.DirectoryPath & "\Exports\" & "Summery.xls"
        Dim oTable As String = String.Empty

        Dim dr As DataRow

        Try
            ' The wait cursor is put back to the default in the Finally block, whether or not the
            ' export succeeds.
            Me.Cursor = Cursors.WaitCursor
            'Start a new workbook
            oBook = oExcel.Workbooks.Add
            oSheet = oBook.ActiveSheet

            ' Rows 1 to 4 carry the heading text in column 2, and FormatRow is called with column
            ' 7 and the Merge style for each of them.
            colindex = 1 : rowindex = 1
            oSheet.Cells(rowindex, 7).MergeCells = True
            ' The company name row passes 13 as the last FormatRow argument, while the three rows
            ' after it pass 2.
            oSheet.Cells(rowindex, 2).Value = CompanyModule.compname
            SharedExport.FormatRow(rowindex, 7, oSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, System.Drawing.Color.Navy, System.Drawing.Color.White, 13)

            rowindex = rowindex + 1
            oSheet.Cells(rowindex, 7).MergeCells = True
            oSheet.Cells(rowindex, 2).Value = CompanyModule.companyadd
            SharedExport.FormatRow(rowindex, 7, oSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, System.Drawing.Color.Navy, System.Drawing.Color.White, 2)

            rowindex = rowindex + 1
            oSheet.Cells(rowindex, 7).MergeCells = True
            oSheet.Cells(rowindex, 2).Value = CompanyModule.companyAdd1 & " " & CompanyModule.companyAdd2
            SharedExport.FormatRow(rowindex, 7, oSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, System.Drawing.Color.Navy, System.Drawing.Color.White, 2)

            rowindex = rowindex + 1
            oSheet.Cells(rowindex, 7).MergeCells = True
            oSheet.Cells(rowindex, 2).Value = "Register From " & repDateFrom & " To " & repDateTo
            SharedExport.FormatRow(rowindex, 7, oSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, System.Drawing.Color.Navy, System.Drawing.Color.White, 2)

            ' Both corners of this range are row 4, column 1, so only column A is auto-fitted
            ' here; every column is fitted again after the data is written.
            oSheet.Range(oSheet.Cells(rowindex, colindex), oSheet.Cells(rowindex, 1)).EntireColumn.AutoFit()

            ' The heading row is row 5, and colindex starts from 0 so the first heading lands in
            ' column 1, giving Number to Net Amount in columns 1 to 11.
            colindex = 0 : rowindex = rowindex + 1
            colindex = colindex + 1
            oSheet.Cells(rowindex, colindex).Value = "Number"
            SharedExport.FormatRow(rowindex, colindex, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            colindex = colindex + 1
            oSheet.Cells(rowindex, colindex).Value = "Date"
            SharedExport.FormatRow(rowindex, colindex, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Blue, Color.Silver, 2)

            colindex = colindex + 1
            oSheet.Cells(rowindex, colindex).Value = "Party Name"
            SharedExport.FormatRow(rowindex, colindex, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            colindex = colindex + 1
            oSheet.Cells(rowindex, colindex).Value = "Station"
            SharedExport.FormatRow(rowindex, colindex, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            colindex = colindex + 1
            oSheet.Cells(rowindex, colindex).Value = "Mobile"
            SharedExport.FormatRow(rowindex, colindex, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.Silver, 2)

            colindex = colindex + 1
            oSheet.Cells(rowindex, colindex).Value = "Gross Value"
            SharedExport.FormatRow(rowindex, colindex, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            colindex = colindex + 1
            oSheet.Cells(rowindex, colindex).Value = "Discount"
            SharedExport.FormatRow(rowindex, colindex, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            colindex = colindex + 1
            oSheet.Cells(rowindex, colindex).Value = "Tax"
            SharedExport.FormatRow(rowindex, colindex, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            colindex = colindex + 1
            ' The heading of column 9 follows the same Excise test that job rows use to choose
            ' between the "exise" and "other" fields.
            oSheet.Cells(rowindex, colindex).Value = IIf(setupmodule.Setting.Excise = "Y", "S.Tax", "Other+-")
            SharedExport.FormatRow(rowindex, colindex, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            colindex = colindex + 1
            oSheet.Cells(rowindex, colindex).Value = "R.Off"
            SharedExport.FormatRow(rowindex, colindex, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            colindex = colindex + 1
            oSheet.Cells(rowindex, colindex).Value = "Net Amount"
            SharedExport.FormatRow(rowindex, colindex, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)

            ' Remark headings fill columns 12 to 15; job and item rows use the same "Not Req."
            ' test, so the remark data lines up with these headings.
            If txtRemarkCond.Text <> "Not Req." Then
                colindex = colindex + 1
                oSheet.Cells(rowindex, colindex).Value = "Remark-1"
                SharedExport.FormatRow(rowindex, colindex, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
                colindex = colindex + 1
                oSheet.Cells(rowindex, colindex).Value = "Remark-2"
                SharedExport.FormatRow(rowindex, colindex, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
                colindex = colindex + 1
                oSheet.Cells(rowindex, colindex).Value = "Remark-3"
                SharedExport.FormatRow(rowindex, colindex, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
                colindex = colindex + 1
                oSheet.Cells(rowindex, colindex).Value = "Remark-4"
                SharedExport.FormatRow(rowindex, colindex, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.Silver, 2)
            End If

            ' Adds row 6 for item detail. The first two cells are left blank so the item headings
            ' start in column 3, where item rows start.
            If repItem = "Yes" Then
                colindex = 0 : rowindex = rowindex + 1
                colindex = colindex + 1
                oSheet.Cells(rowindex, colindex).Value = ""
                SharedExport.FormatRow(rowindex, colindex, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Red, Color.Silver, 2)
                colindex = colindex + 1
                oSheet.Cells(rowindex, colindex).Value = ""
                SharedExport.FormatRow(rowindex, colindex, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Red, Color.Silver, 2)
                colindex = colindex + 1
                oSheet.Cells(rowindex, colindex).Value = "Item Description"
                SharedExport.FormatRow(rowindex, colindex, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Red, Color.Silver, 0)
                colindex = colindex + 1
                ' A comptype containing "OPTICAL" gets one combined lens heading in column 4;
                ' otherwise the configured batch heading is used.
                If InStr(comptype, "OPTICAL") > 0 Then
                    oSheet.Cells(rowindex, colindex).Value = "Eye/Sph/Cyl/Axis/Add"
                Else
                    oSheet.Cells(rowindex, colindex).Value = setupmodule.Setting.BatchHeading
                End If
                SharedExport.FormatRow(rowindex, colindex, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Red, Color.Silver, 0)
                colindex = colindex + 1
                oSheet.Cells(rowindex, colindex).Value = "Qty"
                SharedExport.FormatRow(rowindex, colindex, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.Silver, 0)
                colindex = colindex + 1
                oSheet.Cells(rowindex, colindex).Value = "Rate"
                SharedExport.FormatRow(rowindex, colindex, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.Silver, 0)
                colindex = colindex + 1
                oSheet.Cells(rowindex, colindex).Value = "Amount"
                SharedExport.FormatRow(rowindex, colindex, oSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Red, Color.Silver, 0)
            End If

            ' Rows whose tp is not "job", "item" or "total" are skipped, and so are item and total
            ' rows when their Yes flags are off. rowindex only advances when a row is written, so
            ' skipped rows leave no blank lines.
            For Each dr In repDt.Rows

                If dr("tp") = "job" Then
                    rowindex = rowindex + 1 : colindex = 0
                    colindex = colindex + 1
                    ' The text format "@" makes Excel keep the challan number and the date exactly
                    ' as given, so a value such as "007" stays "007" instead of becoming the
                    ' number 7.
                    oSheet.Cells(rowindex, colindex).NumberFormat = "@"
                    oSheet.Cells(rowindex, colindex).Value = dr("challan")

                    colindex = colindex + 1
                    oSheet.Cells(rowindex, colindex).NumberFormat = "@"
                    oSheet.Cells(rowindex, colindex).Value = dr("date")

                    colindex = colindex + 1
                    oSheet.Cells(rowindex, colindex).Value = dr("lname")
                    colindex = colindex + 1
                    oSheet.Cells(rowindex, colindex).Value = dr("city")
                    colindex = colindex + 1
                    oSheet.Cells(rowindex, colindex).Value = dr("mobile")
                    colindex = colindex + 1
                    ' Amounts are written as formatted strings: with Deci = 2 the pattern is
                    ' "0.00", so a gross of 1234.5 shows as "1234.50". A zero, or a value Val
                    ' cannot read as a number, shows as "-". Every amount column below uses the
                    ' same rule.
                    oSheet.Cells(rowindex, colindex).Value = IIf(Val(dr("gross")) <> 0, Format(Val(dr("gross")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    colindex = colindex + 1
                    oSheet.Cells(rowindex, colindex).Value = IIf(Val(dr("disc")) <> 0, Format(Val(dr("disc")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    colindex = colindex + 1
                    oSheet.Cells(rowindex, colindex).Value = IIf(Val(dr("tax")) <> 0, Format(Val(dr("tax")), "0." & New String("0", setupmodule.Setting.Deci)), "-")

                    colindex = colindex + 1
                    ' With Excise = "Y" column 9 shows the "exise" field; otherwise it shows
                    ' "other".
                    If setupmodule.Setting.Excise = "Y" Then
                        oSheet.Cells(rowindex, colindex).Value = IIf(Val(dr("exise")) <> 0, Format(Val(dr("exise")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    Else
                        oSheet.Cells(rowindex, colindex).Value = IIf(Val(dr("other")) <> 0, Format(Val(dr("other")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                    End If

                    colindex = colindex + 1
                    oSheet.Cells(rowindex, colindex).Value = IIf(Val(dr("roff")) <> 0, Format(Val(dr("roff")), "0." & New String("0", setupmodule.Setting.Deci)), "-")

                    colindex = colindex + 1
                    ' Net Amount is cash plus final. For example, cash 0 and final 1180 with Deci
                    ' = 2 gives "1180.00", while both at zero gives "-".
                    oSheet.Cells(rowindex, colindex).Value = IIf(Val(dr("cash")) + Val(dr("final")) <> 0, Format(Val(dr("cash")) + Val(dr("final")), "0." & New String("0", setupmodule.Setting.Deci)), "-")

                    ' The tot* fields are form members that this method adds to but never resets,
                    ' so their values carry over across calls. totOther takes the "other" field in
                    ' every case.
                    Me.totGross = Me.totGross + Val(dr("gross")) : Me.totDisc = Me.totDisc + Val(dr("disc"))
                    Me.totTax = Me.totTax + Val(dr("tax")) : Me.totOther = Me.totOther + Val(dr("other"))
                    Me.totRoff = Me.totRoff + Val(dr("roff")) : Me.totTotal = Me.totTotal + Val(dr("cash")) + Val(dr("final"))

                    ' Remarks go in columns 12 to 15, directly after Net Amount in column 11.
                    If txtRemarkCond.Text <> "Not Req." Then
                        colindex = colindex + 1
                        oSheet.Cells(rowindex, colindex).Value = dr("remark")
                        colindex = colindex + 1
                        oSheet.Cells(rowindex, colindex).Value = dr("remark2")
                        colindex = colindex + 1
                        oSheet.Cells(rowindex, colindex).Value = dr("remark3")
                        colindex = colindex + 1
                        oSheet.Cells(rowindex, colindex).Value = dr("remark4")
                    End If

                ElseIf dr("tp") = "item" Then
                    If repItem = "Yes" Then
                        ' colindex is set to 2 so the first item cell is column 3, under "Item
                        ' Description". Batch, Qty, Rate and Amount then fall in columns 4 to 7.
                        rowindex = rowindex + 1 : colindex = 2
                        colindex = colindex + 1
                        oSheet.Cells(rowindex, colindex).Value = dr("billname")
                        colindex = colindex + 1
                        If InStr(comptype, "OPTICAL") > 0 Then
                            ' For optical companies the lens fields are joined with "/" in the
                            ' same order as the heading "Eye/Sph/Cyl/Axis/Add".
                            oSheet.Cells(rowindex, colindex).Value = dr("batch") & "/" & dr("sph") & "/" & dr("cyl") & "/" & dr("axis") & "/" & dr("addi")
                        Else
                            ' Concatenating String.Empty makes the cell value a string.
                            oSheet.Cells(rowindex, colindex).Value = dr("batch") & String.Empty
                        End If

                        colindex = colindex + 1
                        oSheet.Cells(rowindex, colindex).Value = dr("qty")
                        colindex = colindex + 1
                        oSheet.Cells(rowindex, colindex).Value = dr("rate")
                        colindex = colindex + 1
                        oSheet.Cells(rowindex, colindex).Value = dr("amount")

                        If txtRemarkCond.Text <> "Not Req." Then
                            ' Jumps straight to column 12 so item remarks sit under the Remark-1
                            ' to Remark-4 headings. Item rows take their first remark from "rem1",
                            ' while job rows use "remark".
                            colindex = 12
                            oSheet.Cells(rowindex, colindex).Value = dr("rem1")
                            colindex = colindex + 1
                            oSheet.Cells(rowindex, colindex).Value = dr("remark2")
                            colindex = colindex + 1
                            oSheet.Cells(rowindex, colindex).Value = dr("remark3")
                            colindex = colindex + 1
                            oSheet.Cells(rowindex, colindex).Value = dr("remark4")
                        End If

                    End If
                ElseIf dr("tp") = "total" Then
                    If repTotal = "Yes" Then
                        ' Total rows start at column 5, so billname sits in the Mobile column and
                        ' gross through net fill columns 6 to 11, the same columns as the job
                        ' amounts. Their column 9 always takes "other", whatever the Excise
                        ' setting.
                        rowindex = rowindex + 1 : colindex = 4
                        colindex = colindex + 1
                        oSheet.Cells(rowindex, colindex).Value = dr("billname")
                        colindex = colindex + 1
                        oSheet.Cells(rowindex, colindex).Value = IIf(Val(dr("gross")) <> 0, Format(Val(dr("gross")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                        colindex = colindex + 1
                        oSheet.Cells(rowindex, colindex).Value = IIf(Val(dr("disc")) <> 0, Format(Val(dr("disc")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                        colindex = colindex + 1
                        oSheet.Cells(rowindex, colindex).Value = IIf(Val(dr("tax")) <> 0, Format(Val(dr("tax")), "0." & New String("0", setupmodule.Setting.Deci)), "-")

                        colindex = colindex + 1
                        oSheet.Cells(rowindex, colindex).Value = IIf(Val(dr("other")) <> 0, Format(Val(dr("other")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                        colindex = colindex + 1
                        oSheet.Cells(rowindex, colindex).Value = IIf(Val(dr("roff")) <> 0, Format(Val(dr("roff")), "0." & New String("0", setupmodule.Setting.Deci)), "-")
                        colindex = colindex + 1
                        oSheet.Cells(rowindex, colindex).Value = IIf(Val(dr("cash")) + Val(dr("final")) <> 0, Format(Val(dr("cash")) + Val(dr("final")), "0." & New String("0", setupmodule.Setting.Deci)), "-")

                    End If
                End If
            Next
            'Show the workbook to the user. 
            oSheet.Columns.AutoFit()
            ' Only now is Excel made visible. The workbook is not saved anywhere; it is left open
            ' for the user.
            oExcel.Visible = True


        Catch ex As Exception
            ' On failure the full exception text is shown. Excel has not been made visible.
            MsgBox(ex.ToString)
        Finally
            ' After a success Excel is already visible, so releasing these references leaves the
            ' open window with the user; after a failure the hidden Excel is let go.
            releaseObject(oExcel)
            releaseObject(oBook)
            releaseObject(oSheet)
            oExcel = Nothing
            oBook = Nothing
            oSheet = Nothing
            colindex = 0
            rowindex = 0
            ' The Finally block runs after both success and failure, so the cursor always returns
            ' to the default.
            Me.Cursor = Cursors.Default
        End Try
    End Sub
End Class
