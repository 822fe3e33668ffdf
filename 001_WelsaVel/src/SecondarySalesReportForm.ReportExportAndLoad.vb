' Fills the second sheet of an Excel template with rows from repDt and then hands the open
' workbook to the user, and on load sizes and centres the form, sets its title and defaults the
' date range. repDt, repItem and the repDateFrom/repDateTo dates must be set before ReportExport
' runs. Each "job" row starts a sheet row, and when repItem is "Yes" the "item" rows fill columns
' on that row and the ones after it.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Partial Public Class SecondarySalesReportForm
    Inherits System.Windows.Forms.Form

    Public Sub ReportExport()

        Dim xlApp As New Excel.Application
        Dim xlWorkBook As Excel.Workbook
        Dim xlWorkSheet As Excel.Worksheet
        Dim xlCol As Integer
        Dim xlRow As Integer = 1
        Dim filNam As String
        Dim selFilNam As String
        ' The third argument is ReadOnly set to False.
        xlWorkBook = xlApp.Workbooks.Open(My.Application.Info.DirectoryPath & "\INCLUDES\SCSALES.xls", , False)
        filNam = My.Application.Info.DirectoryPath & "\reports\" & "Secondary_Sales_" & repDateFrom.ToShortDateString & "__" & repDateTo.ToShortDateString & ".xls"
        selFilNam = ""
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Excel sheet indexes start at 1, so this is the second sheet.
            xlWorkSheet = xlWorkBook.Sheets.Item(2)
            For Each row As DataRow In repDt.Rows
                ' Trace of a job with two items: the job goes to row 2, item one to row 2 then row
                ' 3, and item two to row 3 then row 4. The next job moves to row 5, so a blank row
                ' 4 separates groups. Without items, jobs fill consecutive rows.
                If row("tp") = "job" Then
                    xlRow = xlRow + 1
                    xlCol = 1
                    xlWorkSheet.Cells(xlRow, xlCol).Value = row("challan")
                    xlCol = 4
                    xlWorkSheet.Cells(xlRow, xlCol).Value = Format(Convert.ToDateTime(row("date")), "dd-MM-yyyy")
                    xlCol = 9
                    xlWorkSheet.Cells(xlRow, xlCol).Value = row("lcode")
                ElseIf row("tp") = "item" AndAlso repItem = "Yes" Then
                    xlCol = 12
                    xlWorkSheet.Cells(xlRow, xlCol).Value = row("name")
                    xlCol = 15
                    xlWorkSheet.Cells(xlRow, xlCol).Value = row("qty")
                    xlCol = 17
                    xlWorkSheet.Cells(xlRow, xlCol).Value = row("amount")
                    xlRow = xlRow + 1

                End If

            Next row

            ' The workbook is shown, not saved or closed.
            xlApp.Visible = True
            releaseObject(xlApp)
            releaseObject(xlWorkBook)
            releaseObject(xlWorkSheet)
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            xlApp = Nothing
            xlWorkBook = Nothing
            xlWorkSheet = Nothing
            xlCol = 0
            xlRow = 0
            Me.Cursor = Cursors.Default
        End Try

    End Sub
    Private Sub DailyDayMonthBillWiseReportForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        unloadframe()
        Me.Width = 480
        Me.Height = 545
        ' Centres the form across mainwidth.
        Me.Left = CInt((mainwidth - Me.Width) / 2)
        Me.Top = 30
        If myReportType = "daywise" Then
            lblTitle.Text = "DAY WISE SUMMARY"
        ElseIf myReportType = "monthwise" Then
            lblTitle.Text = "MONTH WISE SUMMARY"
        ElseIf myReportType = "billwise" Then
            lblTitle.Text = "BILL WISE STATEMENT"
        End If
        ' Both date boxes default to the later of the two last-transaction dates.
        If myLastTransactionDateInventoryBills >= myLastTransactionDateInventoryChallan Then
            txtDateFrom.Text = Format(myLastTransactionDateInventoryBills, "dd-MM-yyyy")
            txtDateTo.Text = Format(myLastTransactionDateInventoryBills, "dd-MM-yyyy")
        Else
            txtDateFrom.Text = Format(myLastTransactionDateInventoryChallan, "dd-MM-yyyy")
            txtDateTo.Text = Format(myLastTransactionDateInventoryChallan, "dd-MM-yyyy")
        End If

    End Sub


End Class
