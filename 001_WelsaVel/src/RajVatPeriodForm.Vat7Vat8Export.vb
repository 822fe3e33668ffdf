' Fills Excel VAT templates with the rows of repDt and saves each result as a new workbook in the
' Exports folder. Each export starts Excel, opens a template from the reports folder and writes
' one sheet row per data row into the active sheet, starting at row 4. It then saves the workbook
' under a name built from the date boxes and shows Excel. vat8_Export writes name, TIN, amount and
' tax. vat7_Export writes the same values after a fixed goods label. repDt must be filled before
' either export is called.
Imports Microsoft.Office.Interop

Imports Microsoft.Office.Interop.Excel


Partial Public Class RajVatPeriodForm
    Inherits System.Windows.Forms.Form

    Public Sub vat8_Export()
        ' The name embeds the text of txtFromD and txtToD as typed.
        ExcelFileName = My.Application.Info.DirectoryPath & "\Exports\Vat_8A_from_" & txtFromD.Text & "_to_" & txtToD.Text & "_.xls"
        Dim oXL As Excel.Application
        Dim oWb As Excel.Workbook
        Dim loadStr = My.Application.Info.DirectoryPath & "\reports\vat8A.xls"

        ' Excel is started and the template opened before the Try, so a missing template raises
        ' out of the method instead of reaching the MsgBox.
        oXL = New Excel.Application
        oWb = oXL.Workbooks.Open(loadStr)

        Dim oSheet As Excel.Worksheet = Nothing
        Dim r As Integer = 0
        Dim c As Integer = 1
        Dim nn As Integer = 0
        Dim bookname = My.Application.Info.DirectoryPath & "\reports\book_" & nn
        Dim sheetName = ""

        Dim i As Integer
        Try
            Cursor = Cursors.WaitCursor
            oSheet = oWb.ActiveSheet

            ' Cells takes (row, column), so c is the sheet row and r the column; c starts at 3, so
            ' the first record lands on row 4.
            c = 3
            r = 1

            For i = 0 To repDt.Rows.Count - 1
                ' r resets to 1 for each record and is incremented before every write, so record 0
                ' fills B4:E4 and record 1 fills B5:E5.
                c = c + 1 : r = 1
                r = r + 1
                ' Appending "" lets a DBNull name compare as an empty string; a CASH party gets a
                ' blank name cell.
                oSheet.Cells(c, r).Value = IIf(repDt.Rows(i).Item("lname") & "" = "CASH", "", repDt.Rows(i).Item("lname"))
                r = r + 1
                oSheet.Cells(c, r).Value = repDt.Rows(i).Item("tin")
                r = r + 1
                ' Val turns the field into a Double, so Excel stores a number.
                oSheet.Cells(c, r).Value = Val(repDt.Rows(i).Item("amount"))
                r = r + 1
                oSheet.Cells(c, r).Value = Val(repDt.Rows(i).Item("tax"))

            Next

            oWb.SaveAs(ExcelFileName)
            oXL.Visible = True

            releaseObject(oXL)
            releaseObject(oWb)
            releaseObject(oSheet)


        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            oXL = Nothing : oWb = Nothing : oSheet = Nothing : r = Nothing : c = Nothing
            ' Runs in Finally, so the cursor is restored whether or not the export fails.
            Cursor = Cursors.Default
        End Try
    End Sub

    Public Sub vat7_Export()
        ExcelFileName = My.Application.Info.DirectoryPath & "\Exports\Vat_7A_from_" & txtFromD.Text & "_to_" & txtToD.Text & "_.xls"
        Dim oXL As Excel.Application
        Dim oWb As Excel.Workbook
        Dim loadStr = My.Application.Info.DirectoryPath & "\reports\vat7A.xls"

        oXL = New Excel.Application
        oWb = oXL.Workbooks.Open(loadStr)

        Dim oSheet As Excel.Worksheet = Nothing
        Dim r As Integer = 0
        Dim c As Integer = 1
        Dim nn As Integer = 0
        Dim bookname = My.Application.Info.DirectoryPath & "\reports\book_" & nn
        Dim sheetName = ""

        Dim i As Integer
        Try
            Cursor = Cursors.WaitCursor
            oSheet = oWb.ActiveSheet

            c = 3
            r = 1

            For i = 0 To repDt.Rows.Count - 1
                ' The layout matches vat8_Export shifted one column: the label goes in B, then
                ' name, TIN, amount and tax in C to F.
                c = c + 1 : r = 1
                r = r + 1
                oSheet.Cells(c, r).Value = "Other Than Capital Goods"
                r = r + 1
                oSheet.Cells(c, r).Value = IIf(repDt.Rows(i).Item("lname") & "" = "CASH", "", repDt.Rows(i).Item("lname"))
                r = r + 1
                oSheet.Cells(c, r).Value = repDt.Rows(i).Item("tin")
                r = r + 1
                oSheet.Cells(c, r).Value = Val(repDt.Rows(i).Item("amount"))
                r = r + 1
                oSheet.Cells(c, r).Value = Val(repDt.Rows(i).Item("tax"))

            Next

            oWb.SaveAs(ExcelFileName)
            oXL.Visible = True

            releaseObject(oXL)
            releaseObject(oWb)
            releaseObject(oSheet)


        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            oXL = Nothing : oWb = Nothing : oSheet = Nothing : r = Nothing : c = Nothing
            Cursor = Cursors.Default
        End Try
    End Sub
End Class
