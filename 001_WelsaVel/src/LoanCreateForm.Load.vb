Partial Public Class LoanCreateForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The EMI schedule grid has no columns in the designer: they are added here under the names
    ''' the schedule (btnCalculate_Click) writes and LoadLoanDetails reads, which are the dloan columns.
    ''' The schedule is computed, not typed: each line is added and then filled as the grid's last row,
    ''' so the grid offers no blank row for the user to add.
    ''' </summary>
    Private Sub LoanCreateForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        DGV.AllowUserToAddRows = False
        If DGV.Columns.Count = 0 Then
            DGV.Columns.Add("sno", "EMI No")
            DGV.Columns.Add("pdate", "Date")
            DGV.Columns.Add("begbal", "Opening")
            DGV.Columns.Add("schpymt", "EMI")
            DGV.Columns.Add("extpymt", "Extra")
            DGV.Columns.Add("totpymt", "Total")
            DGV.Columns.Add("interest", "Interest")
            DGV.Columns.Add("principal", "Principal")
            DGV.Columns.Add("endbal", "Closing")
            DGV.Columns.Add("intcom", "Int. To Date")
        End If
    End Sub

End Class
