' Prints an order form built from the DGV grid and exports it to an Excel workbook. The print
' handler runs once per page and shares paging state between calls through form fields (curPage,
' totalPage, curRow, curCol, curHoriPage, curVertPage, rowPerPage, colPerPage, vertPage, defCol),
' so these must be set before printing starts. It resets them after the last page. The export
' writes the same grid under a title block and an item, quantity, rate and amount line, then links
' the quantity cell to a SUM over the grid. GetExcelColumn supplies the column letters for that
' formula. The link-label handler recalculates quantities behind a wait form.
Partial Public Class OpticalMatirxForm
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Handles one page and draws a centred heading block, then a grid. The grid holds the first
    ''' defCol columns of DGV plus a window of later columns, and up to rowPerPage data rows. DGV
    ''' row 0 is printed as the column header on every page. The shared fields are then advanced so
    ''' the next call continues where this one stopped.
    ''' </summary>
    Public Sub Print_SingleVision(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
        Dim companyDetail As String
        Dim companyCounter As Double

        Dim companyDetailFont As Font
        Dim companyDetailBrush As SolidBrush
        Dim compDetailSize As SizeF
        Dim compDetailPoint As Point

        Dim compDetail As String = String.Empty
        Dim compDetailHead As String
        Dim compDetailHeadString As String

        Dim p As Pen
        Dim x As Integer
        Dim j As Integer


        ' Printing Page No.
        compDetail = String.Empty
        compDetailHeadString = String.Empty

        ' The page number appears only on multi-page jobs. 50 + (750 - width) right-aligns the
        ' text to end at x = 800, so a 120-wide string starts at 680.
        If totalPage > 1 Then
            compDetailHeadString = "Page : " & curPage & " of " & totalPage

            companyDetailFont = New Font("Courier New", 10, FontStyle.Regular)
            compDetailHead = compDetailHeadString
            compDetailSize = New SizeF(e.Graphics.MeasureString(compDetailHead, companyDetailFont))
            companyDetailBrush = New SolidBrush(System.Drawing.Color.Black)
            compDetailPoint = New Point(50 + ((750 - compDetailSize.Width)), 10)
            e.Graphics.DrawString(compDetailHead, companyDetailFont, companyDetailBrush, compDetailPoint)

        End If

        ' Calcutation Control
        companyCounter = 30
        '****************Company Name
        companyDetailFont = New Font("Times New Roman", 20, FontStyle.Bold)
        ' companyCounter is the running y position of the heading block. It grows by 30 after the
        ' name and by 20 for each later line.
        compDetail = CompanyModule.compname

        compDetailSize = New SizeF(e.Graphics.MeasureString(compDetail, companyDetailFont))
        companyDetailBrush = New SolidBrush(System.Drawing.Color.Blue)
        ' Centres the text in an 800-wide band starting at x = 50. A width of 300 gives 50 + 250 =
        ' 300.
        compDetailPoint = New Point(50 + (((800 - compDetailSize.Width) / 2)), companyCounter)
        e.Graphics.DrawString(compDetail, companyDetailFont, companyDetailBrush, compDetailPoint)

        companyDetailFont = New Font("Courier New", 14, FontStyle.Regular)

        ' company Addess1
        companyCounter = companyCounter + 30
        compDetail = CompanyModule.companyadd

        compDetailSize = New SizeF(e.Graphics.MeasureString(compDetail, companyDetailFont))
        companyDetailBrush = New SolidBrush(System.Drawing.Color.Black)
        compDetailPoint = New Point(50 + (((800 - compDetailSize.Width) / 2)), companyCounter)
        e.Graphics.DrawString(compDetail, companyDetailFont, companyDetailBrush, compDetailPoint)
        ' company Addess1
        companyCounter = companyCounter + 20
        compDetail = CompanyModule.companyAdd1

        compDetailSize = New SizeF(e.Graphics.MeasureString(compDetail, companyDetailFont))
        companyDetailBrush = New SolidBrush(System.Drawing.Color.Black)
        compDetailPoint = New Point(50 + (((800 - compDetailSize.Width) / 2)), companyCounter)
        e.Graphics.DrawString(compDetail, companyDetailFont, companyDetailBrush, compDetailPoint)


        ' company Phone
        companyCounter = companyCounter + 20
        compDetail = CompanyModule.compphon

        compDetailSize = New SizeF(e.Graphics.MeasureString(compDetail, companyDetailFont))
        companyDetailBrush = New SolidBrush(System.Drawing.Color.Black)
        compDetailPoint = New Point(50 + (((800 - compDetailSize.Width) / 2)), companyCounter)
        e.Graphics.DrawString(compDetail, companyDetailFont, companyDetailBrush, compDetailPoint)

        ' Bill Caption

        companyCounter = companyCounter + 20
        companyDetailFont = New Font("Courier New", 9, FontStyle.Regular)
        ' The axis suffix is added only when axis is nonzero. For example, axis 90 appends " Axis=
        ' 90".
        compDetailHead = "Order form for " & myReportStyle & IIf(axis <> 0, " Axis= " & axis, "")
        compDetailSize = New SizeF(e.Graphics.MeasureString(compDetailHead, companyDetailFont))
        companyDetailBrush = New SolidBrush(System.Drawing.Color.Black)
        compDetailPoint = New Point(50 + (((800 - compDetailSize.Width) / 2)), companyCounter)
        e.Graphics.DrawString(compDetailHead, companyDetailFont, companyDetailBrush, compDetailPoint)

        companyCounter = companyCounter + 20
        companyDetailFont = New Font("Courier New", 9, FontStyle.Regular)

        compDetailHead = lblName.Text
        compDetailSize = New SizeF(e.Graphics.MeasureString(compDetailHead, companyDetailFont))
        companyDetailBrush = New SolidBrush(System.Drawing.Color.Black)
        compDetailPoint = New Point(50 + (((800 - compDetailSize.Width) / 2)), companyCounter)
        e.Graphics.DrawString(compDetailHead, companyDetailFont, companyDetailBrush, compDetailPoint)

        ' Caption and Grid Header
        Dim h As Integer

        ' h is the top of the grid: the caption line's y minus 5, plus the 25 added below. The
        ' header boxes therefore start 20 below the caption line.
        h = companyCounter - 5
        companyCounter = companyCounter - 5
        x = 0
        ' Printer Grid Columns Heading
        companyCounter = companyCounter + 25

        h = h + 25

        ' cl is the slot across the page. Slot 0 is a 60-wide box from x = 30 to 90, and slot n >
        ' 0 is a 40-wide box at 50 + 40n. Slot 1 starts at 90, so the boxes abut.
        cl = 0
        ' DGV columns 0 to defCol - 1 are repeated on every page, so each horizontal band keeps
        ' its leading label columns.
        For ic = 1 To defCol
            If cl = 0 Then
                p = New Pen(Color.Black, 1)
                e.Graphics.DrawRectangle(p, cl * 40 + 30, h, 60, 25)
                companyDetailFont = New Font("Arial", 8, FontStyle.Regular)
            Else
                p = New Pen(Color.Black, 1)
                e.Graphics.DrawRectangle(p, cl * 40 + 50, h, 40, 25)
                companyDetailFont = New Font("Arial", 8, FontStyle.Regular)
            End If
            ' Row 0 of DGV holds the captions that are printed as the header.
            compDetailHead = DGV.Item(ic - 1, 0).Value   'Printing Data

            compDetailSize = New SizeF(e.Graphics.MeasureString(compDetailHead, companyDetailFont))
            companyDetailBrush = New SolidBrush(System.Drawing.Color.Black)
            ' Right-aligns the caption to the slot's right edge at 90 + 40n. For slot 0 this is
            ' the right edge of the wider 60-wide box.
            compDetailPoint = New Point(cl * 40 + 50 + (40 - compDetailSize.Width), h + 3)
            e.Graphics.DrawString(compDetailHead, companyDetailFont, companyDetailBrush, compDetailPoint)
            cl += 1
        Next


        ' printing mid header
        For ic = curCol + defCol + 1 To totalCol   'Main Loop For Header Row
            If cl = 0 Then
                p = New Pen(Color.Black, 1)
                e.Graphics.DrawRectangle(p, cl * 40 + 30, h, 60, 25)
                companyDetailFont = New Font("Arial", 8, FontStyle.Regular)
            Else
                p = New Pen(Color.Black, 1)
                e.Graphics.DrawRectangle(p, cl * 40 + 50, h, 40, 25)
                companyDetailFont = New Font("Arial", 8, FontStyle.Regular)
            End If
            compDetailHead = DGV.Item(ic - 1, 0).Value   'Printing Data

            compDetailSize = New SizeF(e.Graphics.MeasureString(compDetailHead, companyDetailFont))
            companyDetailBrush = New SolidBrush(System.Drawing.Color.Black)
            compDetailPoint = New Point(cl * 40 + 50 + (40 - compDetailSize.Width), h + 3)
            e.Graphics.DrawString(compDetailHead, companyDetailFont, companyDetailBrush, compDetailPoint)
            cl += 1
            ' cl is incremented before this test, so slots defCol through colPerPage are filled.
            ' With curCol 0, defCol 3 and colPerPage 17, DGV columns 3 to 17 are printed, which is
            ' 15 columns.
            If cl > colPerPage Then Exit For
        Next

        i = 0

        ' Resumes after curRow, the last row printed on the previous page; 0 means start just
        ' below the header row. x counts the rows drawn on this page.
        For r = curRow + 1 To totalRow - 1   'Main Loop for Data Row
            h += 25
            companyCounter = companyCounter + 25
            x = x + 1
            ' Each data row repeats the fixed columns in the same slots and boxes as the header,
            ' so the values line up under their captions.
            For c = 0 To defCol - 1
                If c = 0 Then
                    p = New Pen(Color.Black, 1)
                    e.Graphics.DrawRectangle(p, c * 40 + 30, h, 60, 25)
                    companyDetailFont = New Font("Arial", 8, FontStyle.Regular)
                Else
                    p = New Pen(Color.Black, 1)
                    e.Graphics.DrawRectangle(p, c * 40 + 50, h, 40, 25)
                    companyDetailFont = New Font("Arial", 8, FontStyle.Regular)
                End If
                companyDetailFont = New Font("Arial", 8, FontStyle.Regular)
                compDetailHead = DGV.Item(c, r).Value   'Printing Data

                compDetailSize = New SizeF(e.Graphics.MeasureString(compDetailHead, companyDetailFont))
                companyDetailBrush = New SolidBrush(System.Drawing.Color.Black)
                ' Fixed-column values are right-aligned the same way as the header captions.
                compDetailPoint = New Point(c * 40 + 50 + (40 - compDetailSize.Width), h + 3)
                e.Graphics.DrawString(compDetailHead, companyDetailFont, companyDetailBrush, compDetailPoint)
            Next
            ' printing mid row
            j = defCol
            ' Starts at the same DGV column and stops at the same colPerPage limit as the header
            ' loop, so each value falls under its caption. j plays the role that cl plays in the
            ' header.
            For c1 = curCol + defCol + 1 To totalCol
                p = New Pen(Color.Black, 1)
                e.Graphics.DrawRectangle(p, j * 40 + 50, h, 40, 25)
                companyDetailFont = New Font("Arial", 8, FontStyle.Regular)
                compDetailHead = DGV.Item(c1 - 1, r).Value   'Printing Data

                compDetailSize = New SizeF(e.Graphics.MeasureString(compDetailHead, companyDetailFont))
                companyDetailBrush = New SolidBrush(System.Drawing.Color.Black)
                ' Values in the later columns are centred in their 40-wide box: a 20-wide string
                ' is offset by (40 - 20) / 2 = 10.
                compDetailPoint = New Point(j * 40 + 50 + (40 - compDetailSize.Width) / 2, h + 3)
                e.Graphics.DrawString(compDetailHead, companyDetailFont, companyDetailBrush, compDetailPoint)
                j = j + 1
                If j > colPerPage Then Exit For
            Next

            ' After rowPerPage rows, curRow stores the last printed row so the next page resumes
            ' after it. If the rows run out first, curRow keeps its previous value.
            If x >= rowPerPage Then
                curRow = r
                Exit For
            End If

        Next

        ' Pages run down the rows first. After every vertPage pages the next horizontal band
        ' starts: rows go back to the top and curCol moves past the colPerPage + 1 - defCol columns
        ' of the band just printed (colPerPage 17, defCol 3 gives 15).
        If (curPage Mod vertPage) = 0 Then
            curCol += colPerPage + 1 - defCol
            curRow = 0
            curHoriPage += 1
        End If

        ' HasMorePages makes the print document call this handler again. curPage is incremented
        ' first so the footer names the page that follows.
        If curPage < totalPage Then
            e.HasMorePages = True
            curPage = curPage + 1

            companyCounter = companyCounter + 30

            companyDetailFont = New Font("Arial", 10, FontStyle.Regular)

            compDetail = "Continue on Page " & curPage
            compDetailSize = New SizeF(e.Graphics.MeasureString(compDetail, companyDetailFont))
            companyDetailBrush = New SolidBrush(System.Drawing.Color.Black)
            ' Right-aligned to x = 800 like the page number, 30 below the last grid row.
            compDetailPoint = New Point(50 + ((750 - compDetailSize.Width)), companyCounter)

            e.Graphics.DrawString(compDetail, companyDetailFont, companyDetailBrush, compDetailPoint)
        Else
            ' Printing End of Document            
            companyCounter = companyCounter + 30
            companyDetailFont = New Font("Arial", 7, FontStyle.Regular)

            compDetail = "**** End of document ****"

            compDetailSize = New SizeF(e.Graphics.MeasureString(compDetail, companyDetailFont))
            companyDetailBrush = New SolidBrush(System.Drawing.Color.Black)
            compDetailPoint = New Point(50 + ((750 - compDetailSize.Width)), companyCounter)
            e.Graphics.DrawString(compDetail, companyDetailFont, companyDetailBrush, compDetailPoint)
            '' Printing Report Date
            If setupmodule.Setting.PrintReportDateTime <> "N" Then

                ' The setting selects the footer: "N" prints none, "D" prints the date only and
                ' "T" prints the date and time. The footer is left-aligned at x = 50 on the same
                ' line as the end marker.
                If setupmodule.Setting.PrintReportDateTime = "D" Then
                    compDetailHead = "Print On : " & Format(Today.Date, "dd-MMM-yyyy")
                ElseIf setupmodule.Setting.PrintReportDateTime = "T" Then
                    compDetailHead = "Print On : " & Format(Now, "dd-MMM-yyyy HH:mm:ss")
                End If

                compDetailSize = New SizeF(e.Graphics.MeasureString(compDetailHead, companyDetailFont))
                companyDetailBrush = New SolidBrush(System.Drawing.Color.Black)
                compDetailPoint = New Point(50, companyCounter)
                e.Graphics.DrawString(compDetailHead, companyDetailFont, companyDetailBrush, compDetailPoint)

            End If


            ' Rewinds the paging state so a later print or preview starts again at page 1 of the
            ' first band. Sizes such as totalPage are left as they are.
            curPage = 1
            curHoriPage = 1
            curVertPage = 1
            curRow = 0
            curCol = 0

            e.HasMorePages = False
        End If
    End Sub


    ''' <summary>
    ''' Builds the workbook through late-bound COM Excel and saves it under the application's
    ''' reports folder. Only the exact string "yes" leaves Excel open and visible; any other value
    ''' quits it.
    ''' </summary>
    Public Sub ReportExport_SingleVision(ByVal Open As String)

        Dim oExcel As Object
        Dim oBook As Object
        Dim oSheet As Object

        Dim outputrow As Integer = 1
        Dim columnNo As Integer = 0 'for Excel Column Increament

        Dim random As Random
        Dim r As Integer
        Dim rowCount As Integer
        ' Excel is started outside the Try, so a failure to create it goes straight to the caller
        ' before the cursor changes.
        oExcel = CreateObject("Excel.Application")

        oBook = Nothing
        oSheet = Nothing
        random = New Random
        r = random.Next
        ' Random.Next is non-negative. The random suffix keeps several exports made on the same
        ' day from sharing a name, giving names of the form Order_dd-MM-yyyy_number.xls.
        ExcelFilename = My.Application.Info.DirectoryPath & "\reports\" & "Order_" & Format(Today.Date, "dd-MM-yyyy") & "_" & r & ".xls"

        Dim myName As String = String.Empty

        Try
            Me.Cursor = Cursors.WaitCursor

            oBook = oExcel.Workbooks.Add
            oSheet = oBook.Sheets.Add()


            ' mycolumn is the column count minus one. It serves as the width of the title rows
            ' and, below, as the basis of the SUM's end column.
            Dim mycolumn As Integer = DGV.Columns.Count - 1 ' Adding this so left Align Part is excluded
            Dim myRow As Integer = DGV.Rows.Count

            columnNo = 1
            outputrow = 1

            ' Rows 1 to 4 are the title block: name, address, the further address lines and the
            ' caption, each written in column 2.
            oSheet.Cells(outputrow, mycolumn).MergeCells = True
            oSheet.Cells(outputrow, 2).Value = CompanyModule.compname
            FormatRow(outputrow, mycolumn, oSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 8)
            outputrow += 1
            oSheet.Cells(outputrow, mycolumn).MergeCells = True
            oSheet.Cells(outputrow, 2).Value = CompanyModule.companyadd
            FormatRow(outputrow, mycolumn, oSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            outputrow += 1

            oSheet.Cells(outputrow, mycolumn).MergeCells = True
            oSheet.Cells(outputrow, 2).Value = CompanyModule.companyAdd1 & " " & CompanyModule.companyAdd2
            FormatRow(outputrow, mycolumn, oSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            outputrow += 1

            oSheet.Cells(outputrow, mycolumn).MergeCells = True
            oSheet.Cells(outputrow, 2).Value = "Order Form for " & myReportStyle
            FormatRow(outputrow, mycolumn, oSheet, StyleExcel.Merge, StyleExcel.Ledger, Color.Navy, Color.White, 2)
            oSheet.Range(oSheet.Cells(outputrow, columnNo), oSheet.Cells(outputrow, 1)).EntireColumn.AutoFit()

            outputrow = outputrow + 1

            ' Row 5 holds the headings in the blocks starting at columns 1, 11, 13 and 15. Row 6
            ' holds the item values in the same positions.
            columnNo = 1
            oSheet.Cells(outputrow, columnNo).Value = "Item Name"
            FormatRow_Merge(outputrow, 1, oSheet, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.Silver, 0, 10)
            columnNo += 1

            oSheet.Cells(outputrow, 11).Value = "Qty"
            FormatRow_Merge(outputrow, 11, oSheet, StyleExcel.Merge, StyleExcel.TopHeading, Color.Blue, Color.Silver, 0, 12)
            columnNo += 1

            oSheet.Cells(outputrow, 13).Value = "Rate"
            FormatRow_Merge(outputrow, 13, oSheet, StyleExcel.Merge, StyleExcel.TopHeading, Color.Blue, Color.Silver, 0, 14)
            columnNo += 1

            oSheet.Cells(outputrow, 15).Value = "Amount"
            FormatRow_Merge(outputrow, 15, oSheet, StyleExcel.Merge, StyleExcel.TopHeading, Color.Blue, Color.Silver, 0, 18)
            columnNo += 1
            outputrow = outputrow + 1
            columnNo = 1

            oSheet.Cells(outputrow, columnNo).Value = myItemName
            FormatRow_Merge(outputrow, columnNo, oSheet, StyleExcel.Merge, StyleExcel.SubHeading, Color.Blue, Color.White, 0, 10)
            columnNo += 1
            oSheet.Cells(outputrow, 11).Value = ""
            FormatRow_Merge(outputrow, 11, oSheet, StyleExcel.Merge, StyleExcel.TopHeading, Color.Blue, Color.White, 0, 12)
            columnNo += 1
            oSheet.Cells(outputrow, 13).Value = myItemRate
            FormatRow_Merge(outputrow, 13, oSheet, StyleExcel.Merge, StyleExcel.TopHeading, Color.Blue, Color.White, 0, 14)
            columnNo += 1
            ' The title block and headings place the item line at row 6. K6 is the Qty cell
            ' (column 11) and M6 the Rate cell (column 13), so Amount = Qty × Rate. Adding rows
            ' above would require moving this literal and the Cells(6, 11) target below.
            oSheet.Cells(outputrow, 15).Formula = "=K6*M6"
            FormatRow_Merge(outputrow, 15, oSheet, StyleExcel.Merge, StyleExcel.TopHeading, Color.Blue, Color.White, 0, 18)

            ' Leaves a gap after the item line. outputrow becomes 10, and the grid loop increments
            ' it before writing, so DGV row k lands on sheet row 11 + k. DGV column k lands on
            ' sheet column k + 1.
            outputrow = outputrow + 4
            columnNo = 2
            ' starCount sets the first summed column: 2 + 1 = C for the single vision styles, and
            ' 2 + 2 = D otherwise.
            Dim starCount As Integer = 2
            'For Single Vision Print
            If myReportStyle = "SINGLE VISION" Or myReportStyle = "SINGLE VISION GLASS" Then
                starCount = 1
            End If
            ' Worked example for a single vision style with mycolumn 9 and myRow 5: the formula is
            ' "=sum(C12:I14)". That covers sheet rows 12 to 14, which hold DGV rows 1 to 3, and
            ' sheet columns C to I, which hold DGV columns 2 to 8.
            myName = "=sum(" & GetExcelColumn(columnNo + starCount) & outputrow + 2 & ":"
            myName = myName & GetExcelColumn(columnNo + mycolumn - 2) & outputrow + myRow - 1 & ")"
            ' Writes the SUM at row myRow + 11, column mycolumn + 2 (row 16, column K in the
            ' example). It is also written into K6, so Qty equals the grid total and Amount
            ' follows from it.
            oSheet.Cells(myRow + outputrow + 1, columnNo + mycolumn).formula = myName

            oSheet.Cells(6, 11).formula = myName
            columnNo = 1
            For rowCount = 0 To DGV.Rows.Count - 1
                outputrow = outputrow + 1
                columnNo = 0
                For outputColumnIndex = 0 To DGV.Columns.Count - 1
                    columnNo = columnNo + 1
                    ' And binds tighter than Or here, so this reads (A And single vision) Or (B
                    ' And other style). The header row and the leading label columns get text
                    ' format "@": column 0 for the single vision styles, and columns 0 and 1
                    ' otherwise.
                    If (rowCount = 0 Or outputColumnIndex = 0) And (myReportStyle = "SINGLE VISION" Or myReportStyle = "SINGLE VISION GLASS") _
                        Or (rowCount = 0 Or outputColumnIndex = 0 Or outputColumnIndex = 1) And (myReportStyle <> "SINGLE VISION" And myReportStyle <> "SINGLE VISION GLASS") Then
                        oSheet.Cells(outputrow, columnNo).numberformat = "@"


                    Else
                        ' Val yields 0 for blank or non-numeric text, and Mod 1 keeps the
                        ' fraction. 2.5 gives 0.5 and is formatted "#0.0"; 3 gives 0 and is
                        ' formatted "#0".
                        If Val(DGV.Item(outputColumnIndex, rowCount).Value & String.Empty) Mod 1 > 0 Then
                            oSheet.Cells(outputrow, columnNo).numberformat = "#0.0"
                        Else
                            oSheet.Cells(outputrow, columnNo).numberformat = "#0"
                        End If
                    End If
                    ' Appending String.Empty turns a Nothing cell value into "" before it is
                    ' written.
                    oSheet.Cells(outputrow, columnNo).Value = DGV.Item(outputColumnIndex, rowCount).Value & String.Empty
                Next
            Next

            ' After the loop, columnNo equals the DGV column count. "Total" therefore goes one
            ' column to the right of the grid, on the last written row.
            columnNo = columnNo + 1
            oSheet.Cells(outputrow, columnNo).numberformat = "@"
            oSheet.Cells(outputrow, columnNo).Value = "Total"
            oSheet.Cells(outputrow, columnNo).Orientation = 0
            FormatRow(outputrow, columnNo, oSheet, StyleExcel.TopHeading, StyleExcel.SubHeading, System.Drawing.Color.Blue, System.Drawing.Color.Yellow, 0)

            oSheet.Columns.AutoFit()



            ' If the reports folder is missing, the save fails. The Catch then shows the error,
            ' closes the workbook without saving and quits Excel.
            oBook.SaveAs(ExcelFilename)

            If Open = "yes" Then
                oExcel.Visible = True
            Else
                oExcel.Quit()
            End If

            releaseObject(oExcel)
            releaseObject(oBook)
            releaseObject(oSheet)

        Catch ex As Exception
            ' Shows the full exception text, including the stack trace, before cleaning up the COM
            ' objects.
            MsgBox(ex.ToString)
            If oBook IsNot Nothing Then oBook.Close(False)
            oExcel.Quit()
            releaseObject(oSheet)
            releaseObject(oBook)
            releaseObject(oExcel)
        Finally
            ' Runs on both paths, so the wait cursor is always restored.
            oExcel = Nothing
            oBook = Nothing
            oSheet = Nothing
            outputrow = 0
            columnNo = 0
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Converts a 1-based column number to Excel letters, recursing for the leading letters. 26
    ''' gives "Z", 28 gives "AB" and 52 gives "AZ"; 0 or less gives "".
    ''' </summary>
    Private Function GetExcelColumn(ByVal index As Integer) As String
        GetExcelColumn = ""
        Dim dividend As Integer = 0

        If index > 26 Then
            ' Integer division on index - 1 keeps each letter in the range A to Z. For 52, (51) \
            ' 26 = 1 gives "A", and 51 Mod 26 = 25 gives Chr(90) = "Z".
            dividend = (index - 1) \ 26
        Else
            dividend = 0
        End If

        If dividend > 0 Then
            GetExcelColumn = GetExcelColumn(dividend) & Chr((index - 1) Mod 26 + 65).ToString
        ElseIf index > 0 Then
            ' Single-letter case: 1 to 26 map to Chr(65) to Chr(90), that is A to Z.
            GetExcelColumn = Chr(index + 64).ToString
        Else
            GetExcelColumn = String.Empty
        End If

    End Function

    ''' <summary>
    ''' Recalculates the quantities behind a wait message. The form is disabled so no input reaches
    ''' the grid while CalculateQty runs.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        Me.Enabled = False
        pleasewaitform.lblMsg1.Text = "Calculating Pair"
        ' Closing before showing makes the shadow reappear even if it was left open by an earlier
        ' call.
        WaitShadow.Close()
        WaitShadow.Show()
        WaitShadow.ShadoAlign(pleasewaitform)
        ' Refreshing paints the message before CalculateQty runs on the UI thread, which blocks
        ' painting until it returns.
        pleasewaitform.Refresh()
        CalculateQty()
        pleasewaitform.Close()
        WaitShadow.Close()
        ' Re-enables the form and returns focus to the grid once the wait forms are closed.
        Me.Enabled = True
        DGV.Focus()

    End Sub


End Class
