' Holds three handlers of the payroll form: one writes a bank payment spreadsheet from the
' attendance table, one reads the first sheet of a chosen .xls workbook into a DataTable, and one
' returns from the salary view to the attendance grid. The export walks dt_attend row by row and
' fills fixed columns with the company account, the employee name, account and IFSC, and a
' transfer type picked by comparing IFSC prefixes. It then saves under the Exports folder and
' shows Excel. The grid reload runs Create_Payroll_Grid as a background task and awaits it, so the
' handler resumes on the UI thread afterwards.
Imports System.IO
Imports System.Math
Imports System.Data.OleDb
Imports System.Object
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports Excel = Microsoft.Office.Interop.Excel
Imports Word = Microsoft.Office.Interop.Word
Imports MaterialSkin
Imports MaterialSkin.Controls
Imports Newtonsoft.Json
Partial Public Class waves_payroll
    Inherits System.Windows.Forms.Form

    Private Sub BtnBankExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBankExport.Click
        Dim Excel As New Microsoft.Office.Interop.Excel.Application
        Dim wb As Microsoft.Office.Interop.Excel.Workbook
        Dim ws As Microsoft.Office.Interop.Excel.Worksheet
        Dim col As Integer = 0
        Dim row As Integer = 0
        ' Hour, minute and second are appended without zero padding, so 9:05:07 gives "_9_5_7";
        ' they keep repeated exports on the same day from colliding.
        Dim dateString As String = Trim(ReplaceSpecialChar(compname)) + "_" + Replace(CStr(Now.Date), "/", "-") + "_" + CStr(Now.Hour) + "_" + CStr(Now.Minute) + "_" + CStr(Now.Second)
        Dim PrintFileName As String = "Bank_Payments_" + dateString + ".xlsx"
        Dim result As String = My.Application.Info.DirectoryPath + "\Exports\" & PrintFileName
        Dim strFilter As String = String.Empty
        Try
            Cursor = Cursors.WaitCursor
            'open excel
            wb = Excel.Workbooks.Add
            ws = wb.ActiveSheet
            ws.Columns("A").ColumnWidth = 5
            ws.Columns("B").ColumnWidth = 20
            ws.Columns("C").ColumnWidth = 20
            ws.Columns("D").ColumnWidth = 15
            ws.Columns("E").ColumnWidth = 15
            ws.Columns("F").ColumnWidth = 30
            ws.Columns("G").ColumnWidth = 20
            ws.Columns("H").ColumnWidth = 20

            ' Writes one sheet row per attendance row with no header row, so the first employee
            ' lands on row 1.
            For Each dr As DataRow In dt_attend.Rows
                row = row + 1
                col = 0
                col = col + 1
                ws.Cells(row, col).Value = 1

                col = col + 1
                ' The text format is set before the value so Excel keeps the account number as
                ' text, with its leading zeros, instead of turning it into a number.
                ws.Cells(row, col).NumberFormat = "@"
                ws.Cells(row, col).Value = CompBank1Acno

                col = col + 1
                ws.Cells(row, col).Value = compname

                col = col + 1
                ws.Cells(row, col).Value = "Salary"

                col = col + 1
                ws.Cells(row, col).NumberFormat = "#"
                ws.Cells(row, col).Value = 0

                col = col + 1
                ws.Cells(row, col).Value = dr("lname")

                col = col + 1
                ws.Cells(row, col).NumberFormat = "@"
                ws.Cells(row, col).Value = dr("bankacc")

                col = col + 1
                ws.Cells(row, col).Value = dr("bankifsc")


                ' When the first four characters of the employee's IFSC match the company bank's
                ' IFSC, the row gets "DCR". Any other prefix, including an empty IFSC, gets
                ' "NEFT".
                If Mid(CompBank1IFSC, 1, 4) = Mid(dr("bankifsc").ToString(), 1, 4) Then
                    col = col + 1
                    ws.Cells(row, col).Value = "DCR"
                Else
                    col = col + 1
                    ws.Cells(row, col).Value = "NEFT"
                End If

            Next
            ' If the Exports folder is missing, SaveAs throws, and the Catch quits Excel without
            ' showing it.
            wb.SaveAs(result)
            Excel.Visible = True
            ' Only the COM references are released here; Excel stays open and visible for the
            ' user.
            releaseObject(Excel)
            releaseObject(wb)
            releaseObject(ws)
        Catch ex As Exception
            MsgBox(ex.ToString)
            ' Turning off alerts stops Quit from prompting to save the unsaved workbook.
            Excel.DisplayAlerts = False
            Excel.Quit()
            releaseObject(ws)
            releaseObject(wb)
            releaseObject(Excel)
        Finally
            Excel = Nothing
            wb = Nothing
            ws = Nothing
            col = 0
            row = 0
            Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub btnRemImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemImport.Click
        Dim ofd As New OpenFileDialog()
        ofd.Title = "Select Excel Format File to import"
        ofd.InitialDirectory = My.Application.Info.DirectoryPath + "\reports"
        ofd.Filter = "Excel Format File|*.xls"
        ' The dialog result is not checked; a cancelled dialog leaves FileName empty, and the
        ' length test below skips the import.
        ofd.ShowDialog()
        filename = ofd.FileName
        If filename.ToString.Length > 0 Then
            ' The Jet 4.0 provider with Excel 8.0 reads the legacy .xls format that the file
            ' filter allows.
            Dim strCon1 As String = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & filename & ";Extended Properties=Excel 8.0;"
            Dim ConExcel As New OleDbConnection
            ConExcel = New OleDbConnection(strCon1)
            ConExcel.Open()
            ' The schema table lists the workbook's sheets; Rows(0) below takes the first one
            ' listed, and a workbook with none would throw outside the Try.
            Dim dtSheet As DataTable = ConExcel.GetOleDbSchemaTable(OleDbSchemaGuid.Tables, Nothing)

            Dim daExcel As OleDbDataAdapter
            Dim dtExcel As New DataTable
            Dim con As New OleDbConnection
            con.ConnectionString = connectionString
            con.Open()
            strCon1 = "SELECT * FROM [" & dtSheet.Rows(0)("TABLE_NAME") & "] "

            daExcel = New OleDbDataAdapter(strCon1, ConExcel)
            dtExcel = New DataTable

            Try
                daExcel.Fill(dtExcel)
                ConExcel.Close()
            Catch Excepobj As Exception
                MsgBox(Excepobj.ToString)
            Finally
                ConExcel.Close()
                con.Close()
            End Try
        End If
    End Sub


    Public Async Function GetGridWithData() As Task(Of Boolean)

        ' The task is created unstarted and then started, so Create_Payroll_Grid runs on a
        ' thread-pool thread rather than on the UI thread.
        Dim t As New Task(Of Boolean)(Function() Create_Payroll_Grid())
        t.Start()
        Dim flag As Boolean = Await t

        Return flag

    End Function


    Private Async Sub Button1_Click(sender As Object, e As EventArgs) Handles btnSalBack.Click

        ' Both "D" and "d" select the day-wise title; any other setting is treated as hour-wise.
        If Setting.PayrolCalc = "D" Or Setting.PayrolCalc = "d" Then
            lblTitle.Text = "ATTENDENCE SHEET-Day Wise"
        Else
            lblTitle.Text = "ATTENDENCE SHEET-Hour Wise"
        End If

        TabControl1.SelectedIndex = 0
        ' The grid rebuild is awaited first, so the focus choice below sees DGV_PAYROLL.Enabled as
        ' set by the rebuild.
        Dim flg = Await GetGridWithData()


        If DGV_PAYROLL.Enabled = True Then
            DGV_PAYROLL.Focus()
        Else
            btnAttGen.Focus()
        End If
    End Sub

End Class
