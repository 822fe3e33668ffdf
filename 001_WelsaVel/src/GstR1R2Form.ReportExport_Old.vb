' Builds a GST summary workbook through Excel automation from the rows of the form's grid, then
' either shows it in Excel or saves and closes it silently. The sheet is filled top-down with a
' running row counter q and column counter p. Five header rows hold company and period details,
' followed by a column heading row, one row per grid row, and a footer line. Each cell is written
' first and then styled through SharedExport.FormatRow. The Finally block quits Excel only when it
' is hidden, and releases the COM references whatever happened.
Imports Excel = Microsoft.Office.Interop.Excel
Imports Microsoft.Office.Interop.Excel
Partial Public Class GstR1R2Form
    Inherits System.Windows.Forms.Form

#Region "Excel Report Old"
    ''' <summary>
    ''' Open selects the end state: "excel" saves the workbook and leaves Excel visible, and any
    ''' other value saves and closes the workbook.
    ''' </summary>
    Public Sub ReportExport_Old(ByVal Open As String)
        Dim ExcelApp As New Excel.Application
        Dim ExcelWBook As Excel.Workbook = Nothing
        Dim ExcelWSheet As Excel.Worksheet = Nothing
        Dim p As Integer = 0
        Dim q As Integer = 1
        Dim FileName, PDFFileName, DisplayName As String
        ' The name joins the trimmed company name, the year and period labels, and the date and
        ' time to the second, so two exports in the same second get the same name. Time parts are
        ' not zero-padded, so 9:05:07 gives "_9_5_7".
        DisplayName = Trim(Module1.ReplaceSpecialChar(CompanyModule.compname)) & "_" & Me.LblYear.Text & "_" & Me.LblPeriod.Text & "_" & Now.ToString("yyyy-MM-dd") & "_" & Now.Hour & "_" & Now.Minute & "_" & Now.Second
        ' The workbook is saved under the reports folder beside the application, and nothing here
        ' creates that folder before SaveAs.
        FileName = My.Application.Info.DirectoryPath & "\reports\" & "GST_R1_" & DisplayName & ".xls"
        PDFFileName = ""
        Try
            Me.Cursor = Cursors.WaitCursor
            ' eheading is column H, the last of the eight table columns, and serves as the right
            ' edge for the merged title rows.
            Dim eheading As Integer = 8
            'Adding workbook
            ExcelWBook = ExcelApp.Workbooks.Add
            ExcelWSheet = ExcelWBook.ActiveSheet
            ' Column A holds the serial number and column B the wrapped section name, while
            ' columns C to H carry counts and amounts.
            ExcelWSheet.Columns("A").ColumnWidth = 10
            ExcelWSheet.Columns("B").ColumnWidth = 40
            ExcelWSheet.Columns("B").WrapText = True
            ExcelWSheet.Columns("C").ColumnWidth = 20
            ExcelWSheet.Columns("D").ColumnWidth = 20
            ExcelWSheet.Columns("E").ColumnWidth = 20
            ExcelWSheet.Columns("F").ColumnWidth = 20
            ExcelWSheet.Columns("G").ColumnWidth = 20
            ExcelWSheet.Columns("H").ColumnWidth = 20
            p = 1
            q = 1
            ' Title text goes into column B of each header row before FormatRow styles the row
            ' with the Merge style up to eheading.
            ExcelWSheet.Cells(q, eheading).MergeCells = True : ExcelWSheet.Cells(q, 2).Value = CompanyModule.compname
            SharedExport.FormatRow(q, eheading, ExcelWSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 8)
            q = q + 1
            ExcelWSheet.Cells(q, eheading).MergeCells = True : ExcelWSheet.Cells(q, 2).Value = CompanyModule.companyadd
            SharedExport.FormatRow(q, eheading, ExcelWSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            q = q + 1
            ExcelWSheet.Cells(q, eheading).MergeCells = True : ExcelWSheet.Cells(q, 2).Value = CompanyModule.companyAdd1 & " " & CompanyModule.companyAdd2
            SharedExport.FormatRow(q, eheading, ExcelWSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            q = q + 1

            ExcelWSheet.Cells(q, eheading).MergeCells = True : ExcelWSheet.Cells(q, 2).Value = Me.LblTitle.Text
            SharedExport.FormatRow(q, eheading, ExcelWSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.DarkGreen, Color.White, 6)
            q = q + 1
            ExcelWSheet.Cells(q, eheading).MergeCells = True : ExcelWSheet.Cells(q, 2).Value = "GSTIN: " & Me.LblGstin.Text & "   Year: " & Me.LblYear.Text & "   Period: " & Me.LblPeriod.Text
            SharedExport.FormatRow(q, eheading, ExcelWSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.Ledger, Color.Navy, Color.White, 2)
            ' With p equal to 1, this range is the single cell A5, so all of column A is
            ' auto-fitted and the width of 10 set above is replaced.
            ExcelWSheet.Range(ExcelWSheet.Cells(q, p), ExcelWSheet.Cells(q, 1)).EntireColumn.AutoFit()
            ' p returns to column A and q moves to row 6, the column heading row.
            p = 0 : q = q + 1 : p = p + 1

            ' Each heading is written, styled, then p advances, ending at column H for Cess.
            ' vbCrLf splits a heading over two lines inside its cell.
            ExcelWSheet.Cells(q, p).Value = "S.No." : SharedExport.FormatRow(q, p, ExcelWSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4) : p = p + 1
            ExcelWSheet.Cells(q, p).Value = "Section Name" : SharedExport.FormatRow(q, p, ExcelWSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.WhiteSmoke, 4) : p = p + 1
            ExcelWSheet.Cells(q, p).Value = "Number of" & vbCrLf & "Invoice" : SharedExport.FormatRow(q, p, ExcelWSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.Ledger, Color.Blue, Color.WhiteSmoke, 4) : p = p + 1
            ExcelWSheet.Cells(q, p).Value = "Assesable" & vbCrLf & "Value" : SharedExport.FormatRow(q, p, ExcelWSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4) : p = p + 1
            ExcelWSheet.Cells(q, p).Value = "Integrated" & vbCrLf & "Tax (IGST)" : SharedExport.FormatRow(q, p, ExcelWSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4) : p = p + 1
            ExcelWSheet.Cells(q, p).Value = "Central" & vbCrLf & "Tax (CGST)" : SharedExport.FormatRow(q, p, ExcelWSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4) : p = p + 1
            ExcelWSheet.Cells(q, p).Value = "State/UT" & vbCrLf & "Tax (SGST)" : SharedExport.FormatRow(q, p, ExcelWSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4) : p = p + 1
            ExcelWSheet.Cells(q, p).Value = "Cess" : SharedExport.FormatRow(q, p, ExcelWSheet, SharedExport.StyleExcel.TopHeading, SharedExport.StyleExcel.TopHeading, Color.Blue, Color.WhiteSmoke, 4)

            ' Grid row i lands on sheet row 7 + i. Cells are read by column name, so a grid
            ' without one of these names raises an error that the Catch block reports. An empty
            ' grid writes no data rows, but the footer is still added.
            For i = 0 To DGV.Rows.Count - 1
                q = q + 1 : p = 0 : p = p + 1
                ExcelWSheet.Cells(q, p).Value = DGV.Rows(i).Cells("sno").Value : SharedExport.FormatRow(q, p, ExcelWSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.Ledger, Color.Black, Color.White, 2) : p = p + 1
                ExcelWSheet.Cells(q, p).Value = DGV.Rows(i).Cells("descp").Value : SharedExport.FormatRow(q, p, ExcelWSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.SubHeading, Color.Black, Color.White, 2) : p = p + 1
                ExcelWSheet.Cells(q, p).Value = DGV.Rows(i).Cells("nos").Value : SharedExport.FormatRow(q, p, ExcelWSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.Ledger, Color.Black, Color.White, 2) : p = p + 1
                ExcelWSheet.Cells(q, p).Value = DGV.Rows(i).Cells("taxable").Value : SharedExport.FormatRow(q, p, ExcelWSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 2) : p = p + 1
                ExcelWSheet.Cells(q, p).Value = DGV.Rows(i).Cells("igst").Value : SharedExport.FormatRow(q, p, ExcelWSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 2) : p = p + 1
                ExcelWSheet.Cells(q, p).Value = DGV.Rows(i).Cells("cgst").Value : SharedExport.FormatRow(q, p, ExcelWSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 2) : p = p + 1
                ExcelWSheet.Cells(q, p).Value = DGV.Rows(i).Cells("sgst").Value : SharedExport.FormatRow(q, p, ExcelWSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 2) : p = p + 1
                ExcelWSheet.Cells(q, p).Value = DGV.Rows(i).Cells("cess").Value : SharedExport.FormatRow(q, p, ExcelWSheet, SharedExport.StyleExcel.SubHeading, SharedExport.StyleExcel.TopHeading, Color.Black, Color.White, 2)
            Next
            ' After the loop, q is one past the last data row. With three grid rows filling rows 7
            ' to 9, q becomes 10 and then 13 below.
            p = 0 : q = q + 1 : p = p + 1


            q = q + 3
            p = 0 : p = p + 1
            ' The footer sits in column A and is merged across columns by FormatRow_Merge.
            ExcelWSheet.Cells(q, 1).FONT.Name = "Arial" : ExcelWSheet.Cells(q, 1).Value = "Our software: Contoso Suite 0000000000"
            SharedExport.FormatRow_Merge(q, 1, ExcelWSheet, SharedExport.StyleExcel.Merge, SharedExport.StyleExcel.SubHeading, Color.Blue, Color.White, 0, 3)
            ' Both branches save to the same FileName first. Only the "excel" branch makes Excel
            ' visible, which keeps it running for the user after Finally.
            If (Open = "excel") Then
                ExcelWBook.SaveAs(FileName)
                ExcelApp.Visible = True
            Else
                ExcelWBook.SaveAs(FileName)
                ExcelWBook.Close(False)
            End If

        Catch ex As Exception
            ' Any failure, including a failed SaveAs, is shown with its full exception text, and
            ' Finally still runs afterwards.
            MsgBox(ex.ToString)
        Finally
            ' A hidden Excel instance (save-only or failed export) is closed here; a visible one stays
            ' with the user. The references are released in every case.
            If ExcelApp IsNot Nothing AndAlso Not ExcelApp.Visible Then
                ' Alerts are switched off so that Quit is not held up by a prompt to save a
                ' workbook left unsaved by a failed export.
                ExcelApp.DisplayAlerts = False
                ExcelApp.Quit()
            End If
            ' Releasing all three references and then clearing the variables prevents the code
            ' from touching the COM objects again.
            transactionmodule.releaseObject(ExcelApp)
            transactionmodule.releaseObject(ExcelWBook)
            transactionmodule.releaseObject(ExcelWSheet)
            ExcelApp = Nothing : ExcelWBook = Nothing : ExcelWSheet = Nothing
            p = 0 : q = 0
            ' The cursor set to waiting at the start is restored on every path, including after an
            ' error.
            Me.Cursor = Cursors.Default
        End Try
    End Sub
#End Region


End Class
