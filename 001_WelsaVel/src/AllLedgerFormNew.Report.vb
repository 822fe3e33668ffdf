Imports System.Drawing.Printing

Partial Public Class AllLedgerFormNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Prints the ledger list on the screen: on A4 (txtPageSize) through
    ''' Print_Ledger_FullPageLedger, else through Print_Ledger_SmallPageLedger. "VIEW" opens the
    ''' preview, "PRINT" sends it to the printer; any other value goes to the Excel export.
    ''' </summary>
    Public Sub Report(ByVal pp As String)
        Dim pd As New PrintDocument
        If txtPageSize.Text = "A4" Then
            rowPerPage = 47
            AddHandler pd.PrintPage, AddressOf Print_Ledger_FullPageLedger
        Else
            rowPerPage = 30
            AddHandler pd.PrintPage, AddressOf Print_Ledger_SmallPageLedger
        End If
        totalPage = Int(DGV.Rows.Count / rowPerPage)
        If totalPage * rowPerPage < DGV.Rows.Count Then totalPage += 1
        curPage = 1
        curRow = 0
        sno = 0
        carrDebit = 0 : carrCredit = 0 : carrBalance = 0
        If DGV.Rows.Count = 0 Then
            MsgBox("No record found")
        ElseIf pp = "VIEW" Then
            Me.Enabled = False
            PrintPriviewForm.totalPage = totalPage
            PrintPriviewForm.Show()
            PrintPriviewForm.FromForm = Me
            PrintPriviewForm.FromFormFocus = DGV
            PrintPriviewForm.PrintPreviewControl1.Document = pd
        ElseIf pp = "PRINT" Then
            pd.DocumentName = "AllLedgers"
            pd.Print()
        Else
            ReportExport(pp, DGV)
        End If
    End Sub
End Class
