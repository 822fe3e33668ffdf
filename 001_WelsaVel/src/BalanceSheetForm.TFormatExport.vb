' Builds a two-sided balance sheet in a new Excel workbook through COM Interop, then saves it as
' .xls, publishes it as PDF, or saves it without showing it, depending on the Open argument. A
' fixed block of header rows carries the company details and the reporting period. After that,
' each row of the form's prnDt table is written across one sheet row: the left half (columns B to
' F) takes the fields ending in _gp under LIABILITIES, and the right half (columns G to K) takes
' the fields ending in _gl under ASSETS. A single row counter shared by both halves decides where
' each line lands, so the order of rows in prnDt is the order on the sheet. Amounts arrive as
' formatted text and are parsed back to numbers before being written.
Imports Excel = Microsoft.Office.Interop.Excel
Partial Class BalanceSheetForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Open selects the output: "excel" saves the workbook and shows Excel, "pdf" publishes the
    ''' sheet as a PDF, and any other value saves the .xls. The rows come from prnDt and the decimal
    ''' places from Setting.Deci, and the header text comes from the company and financial-year
    ''' members.
    ''' </summary>
    Public Sub export_BalanceSheet_T_Format(ByVal Open As String)
        Dim ApExcel As New Microsoft.Office.Interop.Excel.Application
        Dim ApWorkBooK As Microsoft.Office.Interop.Excel.Workbook = Nothing
        Dim ApWorkBooKSheet As Microsoft.Office.Interop.Excel.Worksheet = Nothing
        ' Holds the column index for the cell being written and is reassigned before every write.
        Dim cunt As Integer = 0
        ' Holds the current 1-based sheet row; it only ever moves forward, so nothing already
        ' written is overwritten by a later row.
        Dim SNO As Integer = 1
        ' The name carries the date plus hour, minute and second, so two exports within the same
        ' second get the same file name.
        Dim REPORT_NAME As String = "BalanceSheetTformat_" & Now.Date & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second


        ' ExcelFilename is not declared in this method, so the path it is given here remains set
        ' after the method returns.
        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\" & REPORT_NAME & ".xls"

        ' Uses the same base name as the .xls, but no extension is added here.
        Dim FileNamePDF As String = My.Application.Info.DirectoryPath & "\reports\" & REPORT_NAME

        Dim ExcelFileDirectory As String = String.Empty
        Try
            ' The wait cursor is put back in the Finally block, so it is restored whether the
            ' export succeeds or fails.
            Me.Cursor = Cursors.WaitCursor

            ' All writing goes to the active sheet of this fresh workbook; no other sheet is
            ' touched.
            ApWorkBooK = ApExcel.Workbooks.Add()
            ApWorkBooKSheet = ApWorkBooK.ActiveSheet

            ApWorkBooKSheet.Columns("A").ColumnWidth = 2
            ApWorkBooKSheet.Columns("B").ColumnWidth = 35
            ApWorkBooKSheet.Columns("C").ColumnWidth = 14
            ApWorkBooKSheet.Columns("D").ColumnWidth = 3
            ApWorkBooKSheet.Columns("E").ColumnWidth = 14
            ApWorkBooKSheet.Columns("F").ColumnWidth = 3
            ApWorkBooKSheet.Columns("G").ColumnWidth = 35
            ApWorkBooKSheet.Columns("H").ColumnWidth = 14
            ApWorkBooKSheet.Columns("I").ColumnWidth = 3
            ApWorkBooKSheet.Columns("J").ColumnWidth = 14
            ApWorkBooKSheet.Columns("K").ColumnWidth = 3
            ' Only the assets description column wraps, so a long asset name makes the row taller
            ' instead of spilling into the amount column H.
            ApWorkBooKSheet.Columns("G").WrapText = True


            ' Every amount and sign column is right-aligned, so numbers and their "(-)" marks line
            ' up at the right edge.
            ApWorkBooKSheet.Columns("C").HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
            ApWorkBooKSheet.Columns("D").HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
            ApWorkBooKSheet.Columns("E").HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
            ApWorkBooKSheet.Columns("F").HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
            ApWorkBooKSheet.Columns("H").HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
            ApWorkBooKSheet.Columns("I").HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
            ApWorkBooKSheet.Columns("J").HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
            ApWorkBooKSheet.Columns("K").HorizontalAlignment = Excel.XlHAlign.xlHAlignRight
            ' The header rows start at column 2 and are handed to FormatRow_Merge with maxcount 12
            ' as the far column. Rows 1 to 7 are, in order: company name, address, the two further
            ' address lines, the title, the closing date, a spacer and the financial year.
            cunt = 2
            Dim maxcount As Integer = 12
            SNO = 1

            ApWorkBooKSheet.Cells(SNO, maxcount).MergeCells = True
            ApWorkBooKSheet.Cells(SNO, 2).Value = CompanyModule.compname
            FormatRow_Merge(SNO, cunt, ApWorkBooKSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.Transparent, 8, maxcount)

            SNO = SNO + 1
            ApWorkBooKSheet.Cells(SNO, maxcount).MergeCells = True
            ApWorkBooKSheet.Cells(SNO, 2).Value = CompanyModule.companyadd
            FormatRow_Merge(SNO, cunt, ApWorkBooKSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.Transparent, 2, maxcount)

            SNO = SNO + 1
            ApWorkBooKSheet.Cells(SNO, maxcount).MergeCells = True
            ApWorkBooKSheet.Cells(SNO, 2).Value = CompanyModule.companyAdd1 & " " & CompanyModule.companyAdd2
            FormatRow_Merge(SNO, cunt, ApWorkBooKSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.Transparent, 2, maxcount)


            SNO = SNO + 1
            ApWorkBooKSheet.Cells(SNO, maxcount).MergeCells = True
            ApWorkBooKSheet.Cells(SNO, 2).Value = "Balance Sheet"
            FormatRow_Merge(SNO, cunt, ApWorkBooKSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.Transparent, 2, maxcount)


            SNO = SNO + 1
            ApWorkBooKSheet.Cells(SNO, maxcount).MergeCells = True
            ' The closing date is written with the current culture's short date format.
            ApWorkBooKSheet.Cells(SNO, 2).Value = "Upto : " & myLastTransactionDateAccounts.ToShortDateString()
            FormatRow_Merge(SNO, cunt, ApWorkBooKSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.Transparent, 4, maxcount)

            SNO = SNO + 1
            ApWorkBooKSheet.Cells(SNO, maxcount).MergeCells = True
            ' Row 6 is left empty as a spacer between the title block and the financial-year line.
            ApWorkBooKSheet.Cells(SNO, 2).Value = ""
            FormatRow_Merge(SNO, cunt, ApWorkBooKSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.Transparent, 2, maxcount)

            SNO = SNO + 1
            ApWorkBooKSheet.Cells(SNO, maxcount).MergeCells = True
            ApWorkBooKSheet.Cells(SNO, 2).Value = "Financial Year from " & financialyearfrom & " To " & Module1.financialyearto
            FormatRow_Merge(SNO, cunt, ApWorkBooKSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.Transparent, 2, maxcount)

            cunt = 0


            ' Row 8 is the column heading row. Labels go only in B, E, G and J, but the empty
            ' cells between them are styled too, so the heading band runs unbroken from B to K.
            SNO = SNO + 1
            cunt = 2
            ApWorkBooKSheet.Cells(SNO, cunt).Value = "LIABILITIES"
            FormatRow(SNO, cunt, ApWorkBooKSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 2)
            cunt = 3
            ApWorkBooKSheet.Cells(SNO, cunt).Value = ""
            FormatRow(SNO, cunt, ApWorkBooKSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)
            cunt = 4
            ApWorkBooKSheet.Cells(SNO, cunt).Value = ""
            FormatRow(SNO, cunt, ApWorkBooKSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)
            cunt = 5
            ApWorkBooKSheet.Cells(SNO, cunt).Value = "AMOUNT"
            FormatRow(SNO, cunt, ApWorkBooKSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)
            cunt = 6
            ApWorkBooKSheet.Cells(SNO, cunt).Value = ""
            FormatRow(SNO, cunt, ApWorkBooKSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)

            cunt = 7
            ApWorkBooKSheet.Cells(SNO, cunt).Value = "ASSETS"
            ApWorkBooKSheet.Cells(SNO, cunt).WrapText = True
            FormatRow(SNO, cunt, ApWorkBooKSheet, StyleExcel.TopHeading, StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 2)

            cunt = 8
            ApWorkBooKSheet.Cells(SNO, cunt).Value = ""
            FormatRow(SNO, cunt, ApWorkBooKSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)
            cunt = 9
            ApWorkBooKSheet.Cells(SNO, cunt).Value = ""
            FormatRow(SNO, cunt, ApWorkBooKSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)
            cunt = 10
            ApWorkBooKSheet.Cells(SNO, cunt).Value = "AMOUNT"
            FormatRow(SNO, cunt, ApWorkBooKSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)
            cunt = 11
            ApWorkBooKSheet.Cells(SNO, cunt).Value = ""
            FormatRow(SNO, cunt, ApWorkBooKSheet, StyleExcel.TopHeading, StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 2)

            ' Every branch below advances the row before writing. The first data line therefore
            ' lands on row 10 or later, with row 9 left blank.
            SNO = SNO + 1

            ' Despite its name, this variable is scratch text for every value written below:
            ' descriptions, formatted amounts and signs.
            Dim CompanyName = String.Empty

            ' Each DataRow is handled in three passes in a fixed order: the left half by tp_gp,
            ' then the right half by tp_gl, then the spacing or total checks. Both halves of one
            ' DataRow normally share a single sheet row.
            For i As Integer = 0 To prnDt.Rows.Count - 1
                Dim r As DataRow = prnDt.Rows(i)
                ' Records whether the left half already moved to a new row. When it has, the right
                ' half writes on that same row instead of advancing again.
                Dim lineprinted As Boolean = False

                ' Group headings are bold 12pt, with the amount in the outer column E and the sign
                ' in F. A "maingroups" row advances two rows, leaving a blank line above it; a
                ' "groups" row advances one.
                If r.Item("tp_gp") = "maingroups" Or r.Item("tp_gp") = "groups" Then
                    CompanyName = r.Item("desc_gp") & String.Empty
                    SNO = SNO + 1
                    cunt = 0
                    If r.Item("tp_gp") = "maingroups" Then
                        SNO = SNO + 1
                    End If
                    cunt = 2
                    ' The "@" text format keeps Excel from reading a description that looks like a
                    ' number or a date as one.
                    ApWorkBooKSheet.Cells(SNO, cunt).NumberFormat = "@"
                    ApWorkBooKSheet.Cells(SNO, cunt).Value = CompanyName

                    ApWorkBooKSheet.Cells(SNO, cunt).Font.Name = "Arial"
                    ApWorkBooKSheet.Cells(SNO, cunt).Font.Size = 12
                    ApWorkBooKSheet.Cells(SNO, cunt).Font.Bold = True


                    ' When amt_gp is null, only the description and the sign cell are written;
                    ' column E stays empty.
                    If IsDBNull(r.Item("amt_gp")) = False Then
                        Dim GNETAMOUNT As Double = 0
                        ' A negative amount is text such as "(-)1,234.50". Splitting on "(-)"
                        ' gives "" and "1,234.50"; taking the second part and removing the commas
                        ' gives "1234.50", which Val turns into 1234.5. The amount is therefore
                        ' always written without a minus sign.
                        If InStr(r.Item("amt_gp"), "(-)") > 0 Then
                            GNETAMOUNT = Val(Replace(Split(r.Item("amt_gp"), "(-)")(1), ",", ""))
                            ' This writes back into the prnDt row itself, so the sign cell below
                            ' shows "(-)" and the change to the table outlives this export.
                            r.Item("sign_gp") = "(-)"
                        Else
                            GNETAMOUNT = Val(Replace(r.Item("amt_gp"), ",", ""))
                        End If

                        ' The pattern has one zero per decimal place in Setting.Deci. With Deci =
                        ' 2 it is "0.00", and 1234.5 becomes "1234.50". The cell's own
                        ' NumberFormat is fixed at "0.00" whatever Deci is.
                        CompanyName = Format(GNETAMOUNT, "0." & New String("0", Setting.Deci))
                        cunt = 5
                        ApWorkBooKSheet.Cells(SNO, cunt).NumberFormat = "0.00"
                        ApWorkBooKSheet.Cells(SNO, cunt).Font.Name = "Arial"
                        ApWorkBooKSheet.Cells(SNO, cunt).Font.Size = 12
                        ApWorkBooKSheet.Cells(SNO, cunt).Font.Bold = True
                        ApWorkBooKSheet.Cells(SNO, cunt).Value = CompanyName
                    End If
                    ' The sign is read after any "(-)" write-back above, so a negative parsed
                    ' amount always shows its sign in F.
                    CompanyName = r.Item("sign_gp")
                    cunt = 6

                    ApWorkBooKSheet.Cells(SNO, cunt).NumberFormat = "@"
                    ApWorkBooKSheet.Cells(SNO, cunt).Value = CompanyName
                    ApWorkBooKSheet.Cells(SNO, cunt).Font.Name = "Arial"
                    ApWorkBooKSheet.Cells(SNO, cunt).Font.Size = 10
                    ApWorkBooKSheet.Cells(SNO, cunt).Font.Bold = True
                    lineprinted = True

                ElseIf r.Item("tp_gp") = "led" Then
                    SNO = SNO + 1
                    CompanyName = r.Item("desc_gp") & String.Empty
                    cunt = 2
                    ApWorkBooKSheet.Cells(SNO, cunt).NumberFormat = "@"
                    ApWorkBooKSheet.Cells(SNO, cunt).Value = CompanyName
                    ApWorkBooKSheet.Cells(SNO, cunt).Font.Name = "Arial"
                    ApWorkBooKSheet.Cells(SNO, cunt).Font.Size = 10
                    ApWorkBooKSheet.Cells(SNO, cunt).Font.Bold = True
                    If IsDBNull(r.Item("amt_gp")) = False Then
                        Dim GNETAMOUNT As Double = 0
                        If InStr(r.Item("amt_gp"), "(-)") > 0 Then
                            GNETAMOUNT = Val(Replace(Split(r.Item("amt_gp"), "(-)")(1), ",", ""))
                            r.Item("sign_gp") = "(-)"
                        Else
                            GNETAMOUNT = Val(Replace(r.Item("amt_gp"), ",", ""))
                        End If

                        CompanyName = Format(GNETAMOUNT, "0." & New String("0", Setting.Deci))
                        cunt = 3
                        ApWorkBooKSheet.Cells(SNO, cunt).NumberFormat = "0.00"
                        ApWorkBooKSheet.Cells(SNO, cunt).Font.Name = "Arial"
                        ApWorkBooKSheet.Cells(SNO, cunt).Font.Size = 10
                        ApWorkBooKSheet.Cells(SNO, cunt).Font.Bold = True
                        ApWorkBooKSheet.Cells(SNO, cunt).Value = CompanyName
                    End If
                    CompanyName = r.Item("sign_gp")
                    cunt = 4
                    ApWorkBooKSheet.Cells(SNO, cunt).NumberFormat = "@"
                    ApWorkBooKSheet.Cells(SNO, cunt).Value = CompanyName
                    ApWorkBooKSheet.Cells(SNO, cunt).Font.Name = "Arial"
                    ApWorkBooKSheet.Cells(SNO, cunt).Font.Size = 10
                    ApWorkBooKSheet.Cells(SNO, cunt).Font.Bold = True
                    lineprinted = True

                ElseIf r.Item("tp_gp") = "np" Then
                    SNO = SNO + 1
                    CompanyName = r.Item("desc_gp") & String.Empty
                    cunt = 2
                    ApWorkBooKSheet.Cells(SNO, cunt).NumberFormat = "@"
                    ApWorkBooKSheet.Cells(SNO, cunt).Value = CompanyName
                    ApWorkBooKSheet.Cells(SNO, cunt).Font.Name = "Arial"
                    ApWorkBooKSheet.Cells(SNO, cunt).Font.Size = 12
                    ApWorkBooKSheet.Cells(SNO, cunt).Font.Bold = True
                    Dim GNETAMOUNT As Double = 0
                    If InStr(r.Item("amt_gp"), "(-)") > 0 Then
                        GNETAMOUNT = Val(Replace(Split(r.Item("amt_gp"), "(-)")(1), ",", ""))
                    Else
                        GNETAMOUNT = Val(Replace(r.Item("amt_gp"), ",", ""))
                    End If

                    CompanyName = Format(GNETAMOUNT, "0." & New String("0", Setting.Deci))
                    cunt = 5
                    ApWorkBooKSheet.Cells(SNO, cunt).NumberFormat = "0.00"
                    ApWorkBooKSheet.Cells(SNO, cunt).Font.Name = "Arial"
                    ApWorkBooKSheet.Cells(SNO, cunt).Font.Size = 12
                    ApWorkBooKSheet.Cells(SNO, cunt).Font.Bold = True
                    ApWorkBooKSheet.Cells(SNO, cunt).Value = CompanyName
                    lineprinted = True

                End If
                ' The right half mirrors the left with columns shifted by five: description in G,
                ' group amount in J, sign in K. For example, a DataRow with tp_gp "led" and tp_gl
                ' "groups" puts both on one sheet row, while an empty tp_gp makes this branch
                ' advance on its own.
                If r.Item("tp_gl") = "maingroups" Or r.Item("tp_gl") = "groups" Then
                    If lineprinted = False Then SNO = SNO + 1
                    cunt = 7
                    CompanyName = r.Item("desc_gl")
                    ApWorkBooKSheet.Cells(SNO, cunt).NumberFormat = "@"
                    ApWorkBooKSheet.Cells(SNO, cunt).Value = CompanyName
                    ApWorkBooKSheet.Cells(SNO, cunt).Font.Name = "Arial"
                    ApWorkBooKSheet.Cells(SNO, cunt).Font.Size = 12
                    ApWorkBooKSheet.Cells(SNO, cunt).Font.Bold = True
                    If IsDBNull(r.Item("amt_gl")) = False Then
                        Dim GNETAMOUNT As Double = 0
                        If InStr(r.Item("amt_gl"), "(-)") > 0 Then
                            GNETAMOUNT = Val(Replace(Split(r.Item("amt_gl"), "(-)")(1), ",", ""))
                            ' As on the left side, this writes back into the prnDt row, so the
                            ' sign shown in K reflects the parsed amount.
                            r.Item("sign_gl") = "(-)"
                        Else
                            GNETAMOUNT = Val(Replace(r.Item("amt_gl"), ",", ""))
                        End If

                        CompanyName = Format(GNETAMOUNT, "0." & New String("0", Setting.Deci))
                        cunt = 10
                        ApWorkBooKSheet.Cells(SNO, cunt).NumberFormat = "0.00"
                        ApWorkBooKSheet.Cells(SNO, cunt).Font.Name = "Arial"
                        ApWorkBooKSheet.Cells(SNO, cunt).Font.Size = 12
                        ApWorkBooKSheet.Cells(SNO, cunt).Font.Bold = True
                        ApWorkBooKSheet.Cells(SNO, cunt).Value = CompanyName
                    End If
                    CompanyName = r.Item("sign_gl")
                    cunt = 11
                    ApWorkBooKSheet.Cells(SNO, cunt).NumberFormat = "@"
                    ApWorkBooKSheet.Cells(SNO, cunt).Value = CompanyName
                    ApWorkBooKSheet.Cells(SNO, cunt).Font.Name = "Arial"
                    ApWorkBooKSheet.Cells(SNO, cunt).Font.Size = 10
                    ApWorkBooKSheet.Cells(SNO, cunt).Font.Bold = True

                ElseIf r.Item("tp_gl") = "led" Then
                    If lineprinted = False Then SNO = SNO + 1
                    CompanyName = r.Item("desc_gl") & String.Empty
                    cunt = 7
                    ApWorkBooKSheet.Cells(SNO, cunt).NumberFormat = "@"
                    ApWorkBooKSheet.Cells(SNO, cunt).Value = CompanyName
                    ApWorkBooKSheet.Cells(SNO, cunt).Font.Name = "Arial"
                    ApWorkBooKSheet.Cells(SNO, cunt).Font.Size = 10
                    ApWorkBooKSheet.Cells(SNO, cunt).Font.Bold = True
                    If IsDBNull(r.Item("amt_gl")) = False Then
                        Dim GNETAMOUNT As Double = 0
                        If InStr(r.Item("amt_gl"), "(-)") > 0 Then
                            GNETAMOUNT = Val(Replace(Split(r.Item("amt_gl"), "(-)")(1), ",", ""))
                            r.Item("sign_gl") = "(-)"
                        Else
                            GNETAMOUNT = Val(Replace(r.Item("amt_gl"), ",", ""))
                        End If

                        CompanyName = Format(GNETAMOUNT, "0." & New String("0", Setting.Deci))
                        cunt = 8
                        ApWorkBooKSheet.Cells(SNO, cunt).NumberFormat = "0.00"
                        ApWorkBooKSheet.Cells(SNO, cunt).Value = CompanyName
                        ApWorkBooKSheet.Cells(SNO, cunt).Font.Name = "Arial"
                        ApWorkBooKSheet.Cells(SNO, cunt).Font.Size = 10
                        ApWorkBooKSheet.Cells(SNO, cunt).Font.Bold = True


                    End If
                    CompanyName = r.Item("sign_gl")
                    cunt = 9
                    ApWorkBooKSheet.Cells(SNO, cunt).NumberFormat = "@"
                    ApWorkBooKSheet.Cells(SNO, cunt).Value = CompanyName
                    ApWorkBooKSheet.Cells(SNO, cunt).Font.Name = "Arial"
                    ApWorkBooKSheet.Cells(SNO, cunt).Font.Size = 10
                    ApWorkBooKSheet.Cells(SNO, cunt).Font.Bold = True

                ElseIf r.Item("tp_gl") = "nl" Then
                    If lineprinted = False Then SNO = SNO + 1
                    CompanyName = r.Item("desc_gl") & String.Empty
                    cunt = 7

                    ApWorkBooKSheet.Cells(SNO, cunt).NumberFormat = "@"
                    ApWorkBooKSheet.Cells(SNO, cunt).Value = CompanyName
                    ApWorkBooKSheet.Cells(SNO, cunt).Font.Name = "Arial"
                    ApWorkBooKSheet.Cells(SNO, cunt).Font.Size = 12
                    ApWorkBooKSheet.Cells(SNO, cunt).Font.Bold = True

                    cunt = 10

                    Dim GNETAMOUNT As Double = 0
                    If InStr(r.Item("amt_gl"), "(-)") > 0 Then
                        GNETAMOUNT = Val(Replace(Split(r.Item("amt_gl"), "(-)")(1), ",", ""))
                    Else
                        GNETAMOUNT = Val(Replace(r.Item("amt_gl"), ",", ""))
                    End If

                    CompanyName = Format(GNETAMOUNT, "0." & New String("0", Setting.Deci))
                    ApWorkBooKSheet.Cells(SNO, cunt).NumberFormat = "0.00"
                    ApWorkBooKSheet.Cells(SNO, cunt).Value = CompanyName
                    ApWorkBooKSheet.Cells(SNO, cunt).Font.Name = "Arial"
                    ApWorkBooKSheet.Cells(SNO, cunt).Font.Size = 12
                    ApWorkBooKSheet.Cells(SNO, cunt).Font.Bold = True


                End If

                ' This check runs after both halves, whatever they printed. A TOTAL on either side
                ' jumps three rows down and writes both totals on that row: the left description
                ' and amount in B and E, the right ones in G and J.
                If r.Item("tp_gp") = "TOTAL" Or r.Item("tp_gl") = "TOTAL" Then
                    SNO = SNO + 3
                    CompanyName = r.Item("desc_gp") & String.Empty
                    cunt = 2
                    ApWorkBooKSheet.Cells(SNO, cunt).NumberFormat = "@"
                    ApWorkBooKSheet.Cells(SNO, cunt).Value = CompanyName
                    ApWorkBooKSheet.Cells(SNO, cunt).Font.Name = "Arial"
                    ApWorkBooKSheet.Cells(SNO, cunt).Font.Size = 12
                    ApWorkBooKSheet.Cells(SNO, cunt).Font.Bold = True
                    cunt = 5
                    Dim GNETAMOUNT As Double = 0
                    If InStr(r.Item("amt_gp"), "(-)") > 0 Then
                        GNETAMOUNT = Val(Replace(Split(r.Item("amt_gp"), "(-)")(1), ",", ""))
                    Else
                        GNETAMOUNT = Val(Replace(r.Item("amt_gp"), ",", ""))
                    End If

                    CompanyName = Format(GNETAMOUNT, "0." & New String("0", Setting.Deci))
                    ApWorkBooKSheet.Cells(SNO, cunt).NumberFormat = "0.00"
                    ApWorkBooKSheet.Cells(SNO, cunt).Value = CompanyName
                    ApWorkBooKSheet.Cells(SNO, cunt).Font.Name = "Arial"
                    ApWorkBooKSheet.Cells(SNO, cunt).Font.Size = 12
                    ApWorkBooKSheet.Cells(SNO, cunt).Font.Bold = True


                    cunt = 7
                    CompanyName = r.Item("desc_gl") & String.Empty
                    ApWorkBooKSheet.Cells(SNO, cunt).NumberFormat = "@"
                    ApWorkBooKSheet.Cells(SNO, cunt).Value = CompanyName
                    ApWorkBooKSheet.Cells(SNO, cunt).Font.Name = "Arial"
                    ApWorkBooKSheet.Cells(SNO, cunt).Font.Size = 12
                    ApWorkBooKSheet.Cells(SNO, cunt).Font.Bold = True
                    cunt = 10
                    GNETAMOUNT = 0
                    If InStr(r.Item("amt_gl"), "(-)") > 0 Then
                        GNETAMOUNT = Val(Replace(Split(r.Item("amt_gl"), "(-)")(1), ",", ""))
                    Else
                        GNETAMOUNT = Val(Replace(r.Item("amt_gl"), ",", ""))
                    End If

                    CompanyName = Format(GNETAMOUNT, "0." & New String("0", Setting.Deci))
                    ApWorkBooKSheet.Cells(SNO, cunt).NumberFormat = "0.00"
                    ApWorkBooKSheet.Cells(SNO, cunt).Value = CompanyName
                    ApWorkBooKSheet.Cells(SNO, cunt).Font.Name = "Arial"
                    ApWorkBooKSheet.Cells(SNO, cunt).Font.Size = 12
                    ApWorkBooKSheet.Cells(SNO, cunt).Font.Bold = True


                ElseIf r.Item("tp_gp") = "bigline" Or r.Item("tp_gl") = "bigline" Then
                    SNO = SNO + 1

                ElseIf r.Item("tp_gp") = "line" Or r.Item("tp_gl") = "line" Then
                    SNO = SNO + 1

                ElseIf r.Item("tp_gp") = "blankline" Or r.Item("tp_gl") = "blankline" Then
                    SNO = SNO + 1
                End If

            Next

            Dim opDb As Double = 0
            Dim opCr As Double = 0

            Dim balDb As Double = 0
            Dim balCr As Double = 0

            ' The footer sits three rows below the last data line, starting in column A, and is
            ' passed to FormatRow_Merge with 3 as the far column.
            SNO = SNO + 3
            cunt = 0

            cunt = cunt + 1
            ApWorkBooKSheet.Cells(SNO, 1).FONT.Name = "Courier New"
            ApWorkBooKSheet.Cells(SNO, 1).Value = "Our software: Northwind Ledger 0000000000"
            FormatRow_Merge(SNO, 1, ApWorkBooKSheet, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)


            ' In "excel" mode the workbook is saved first and Excel is then made visible, so the
            ' user is left with the saved file open.
            If Open = "excel" Then
                ApWorkBooK.SaveAs(ExcelFilename)
                ApExcel.Visible = True
            ElseIf Open = "pdf" Then

                ' Publishes only pages 1 to 10 of the sheet at minimum quality, including document
                ' properties, ignoring print areas and opening the PDF afterwards. The workbook
                ' itself is not saved as .xls in this branch, and Excel is not made visible.
                ApWorkBooKSheet.ExportAsFixedFormat(Excel.XlFixedFormatType.xlTypePDF, FileNamePDF, Excel.XlFixedFormatQuality.xlQualityMinimum, True, True, 1, 10, True)
            Else
                ' Any value other than "excel" or "pdf" ends up here, including an empty string or
                ' a different letter case, because the comparisons above are exact.
                ApWorkBooK.SaveAs(ExcelFilename)
                Dim p() As Process = Process.GetProcesses
                For Each proces As Process In p
                    If proces.ProcessName = "EXCEL" Then
                        proces.Kill()
                    End If
                Next
            End If


            ' releaseObject is given the application first, then the workbook, then the sheet.
            ' These calls are reached only when nothing above threw.
            releaseObject(ApExcel)
            releaseObject(ApWorkBooK)
            releaseObject(ApWorkBooKSheet)
        Catch ex As Exception
            ' The full exception text, including the stack trace, is shown to the user before
            ' cleanup is attempted.
            MsgBox(ex.ToString)
            Try
                ' Only a hidden Excel instance is closed. If "excel" mode had already made it
                ' visible, the user's window is left open. Close(False) discards unsaved changes,
                ' and the empty inner Catch keeps a cleanup failure from hiding the original
                ' error.
                If ApExcel IsNot Nothing AndAlso Not ApExcel.Visible Then
                    If ApWorkBooK IsNot Nothing Then ApWorkBooK.Close(False)
                    ApExcel.Quit()
                End If
            Catch
            End Try
        Finally
            ' The references are cleared on both the success and the failure paths, and the cursor
            ' is reset last, whichever path was taken.
            ApExcel = Nothing
            ApWorkBooK = Nothing
            ApWorkBooKSheet = Nothing
            cunt = Nothing
            SNO = Nothing
            Me.Cursor = Cursors.Default
        End Try


    End Sub

End Class
