' Flattens the rows of the ledger grid DGV into the report table repDt and keeps a running balance
' in BAL. It then sets the paging fields RowPerPage, TotalPage, curRow and curPage, and either
' shows a print preview or prints directly. Stock_Summary_Print is attached as the PrintPage
' handler, and all these shared fields are filled before printing starts, because page events are
' raised only after Print or after the preview control gets the document.
Imports System.Data.SqlClient
Imports WavesControlsLib.FontawesomeIcon
Imports System.DirectoryServices.ActiveDirectory
Imports Google.Apis.Logging

Partial Public Class SingleItemLedgerForm
    Inherits System.Windows.Forms.Form

    Public Sub Stock_Statement2(pp As String)

        Dim prnt = New System.Drawing.Printing.PrintDocument
        Dim pry = String.Empty

        AddHandler prnt.PrintPage, AddressOf Stock_Summary_Print
        ''Create Temp Table
        repDt = New DataTable
        repDt.Columns.Add("sno")
        repDt.Columns.Add("date")
        repDt.Columns.Add("vcn")
        repDt.Columns.Add("lname")
        repDt.Columns.Add("city")
        repDt.Columns.Add("add")
        repDt.Columns.Add("batch")
        repDt.Columns.Add("debit")
        repDt.Columns.Add("credit")
        repDt.Columns.Add("bal")
        repDt.Columns.Add("amount")
        repDt.Columns.Add("rec")
        repDt.Columns.Add("isu")
        repDt.Columns.Add("type")

        Dim sno = 1
        BAL = 0.0

        For Each row As DataGridViewRow In DGV.Rows
            ' When txtOthers is YES, every row is kept. ONLY keeps rows of type L or D, and NO
            ' keeps every other type. Any other text keeps no rows.
            If txtOthers.Text = "YES" Or (txtOthers.Text = "ONLY" And (row.Cells("type").Value = "L" Or row.Cells("type").Value = "D")) Or (txtOthers.Text = "NO" And (row.Cells("type").Value <> "L" And row.Cells("type").Value <> "D")) Then
                repDt.Rows.Add()
                With repDt.Rows(repDt.Rows.Count - 1)
                    .Item("sno") = sno
                    .Item("date") = row.Cells("colDate").Value
                    .Item("vcn") = row.Cells("colNo").Value
                    .Item("lname") = row.Cells("colName").Value
                    .Item("city") = row.Cells("colCity").Value
                    .Item("batch") = row.Cells("batch").Value

                    ' When txtQty is NO, the debit and credit columns come from colDebit and
                    ' colCredit. Otherwise they come from totrec and totisu.
                    If txtQty.Text = "NO" Then
                        .Item("debit") = row.Cells("colDebit").Value
                        .Item("credit") = row.Cells("colCredit").Value
                    Else
                        .Item("debit") = row.Cells("totrec").Value
                        .Item("credit") = row.Cells("totisu").Value
                    End If

                    ' Flag O resets the balance to colBal, flag 5 adds colDebit, and any other
                    ' flag subtracts colCredit. For example, an opening of 100, then a flag-5
                    ' debit of 20, then a credit of 50 gives 100, 120 and 70.
                    If row.Cells("flag").Value = "O" Then
                        BAL = Val(row.Cells("colBal").Value)
                        .Item("bal") = BAL
                    ElseIf row.Cells("flag").Value = "5" Then
                        BAL = BAL + Val(row.Cells("colDebit").Value)
                        .Item("bal") = BAL
                    Else
                        BAL = BAL - Val(row.Cells("colCredit").Value)
                        .Item("bal") = BAL
                    End If

                    .Item("amount") = row.Cells("amount").Value

                    ' rec and isu always take colDebit and colCredit, whatever txtQty says.
                    .Item("rec") = row.Cells("colDebit").Value
                    .Item("isu") = row.Cells("colCredit").Value
                    .Item("type") = row.Cells("dtype").Value

                    ' The extra row is blank apart from an empty add value. It gets no serial
                    ' number, but it still counts toward the page total.
                    If txtAddress.Text = "YES" Then
                        repDt.Rows.Add()
                        repDt.Rows(repDt.Rows.Count - 1).Item("add") = ""
                    End If
                End With

                sno += 1
            End If
        Next


        'paging
        RowPerPage = 45
        If txtPrintBatch.Text = "YES" Then RowPerPage = 30
        ' The next line adds a page when whole pages fall short of the row count. For example, 100
        ' rows at 45 per page need 3 pages.
        TotalPage = repDt.Rows.Count / RowPerPage
        If TotalPage * RowPerPage < repDt.Rows.Count Then TotalPage += 1

        curRow = 1
        curPage = 1




        ' This checks the grid's row count, not the filtered repDt.
        If DGV.Rows.Count > 0 Then

            If txtPrintBatch.Text = "YES" Then prnt.DefaultPageSettings.Landscape = True

            If pp = "view" Then
                ' The form stays disabled while the preview form is open, and the preview form is
                ' given this form and DGV as FromForm and FromFormFocus.
                Me.Enabled = False
                My.Forms.PrintPriviewForm.totalPage = TotalPage
                My.Forms.PrintPriviewForm.Show()
                My.Forms.PrintPriviewForm.FromForm = Me
                My.Forms.PrintPriviewForm.FromFormFocus = DGV
                My.Forms.PrintPriviewForm.PrintPreviewControl1.Document = prnt
            ElseIf pp = "print" Then
                prnt.Print()

            End If
        Else
            MsgBox("No record found")
        End If

    End Sub


End Class
