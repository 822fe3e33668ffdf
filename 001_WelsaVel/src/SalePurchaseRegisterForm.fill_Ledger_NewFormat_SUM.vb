Partial Friend Class SalePurchaseRegisterForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' "4. COMPUTATION MONTHLY SUMMARY": the monthly computation (view 5) with its per-ledger rows
    ''' folded away, so each month shows only its headings and totals. Left/Right step to it
    ''' between the quarterly and the monthly view (meAs "monthly1").
    ''' </summary>
    Public Sub fill_Ledger_NewFormat_SUM()
        fill_Ledger_NewFormat()
        RemoveComputationRows("ledger")
        meAs = "monthly1"
        lblTitle.Text = "4. COMPUTATION MONTHLY SUMMARY"
    End Sub

    ''' <summary>
    ''' "2. COMPUTATION QUARTERLY SUMMARY": the quarterly computation (view 3) with its per-ledger
    ''' rows folded away (meAs "quarterly1").
    ''' </summary>
    Public Sub fill_Ledger_NewFormat_Quarterly_Sum()
        fill_Ledger_NewFormat_Quarterly()
        RemoveComputationRows("ledgerq")
        meAs = "quarterly1"
        lblTitle.Text = "2. COMPUTATION QUARTERLY SUMMARY"
    End Sub

    ''' <summary>
    ''' Drops the grid rows whose hidden typ cell is rowType, keeping headings and totals.
    ''' </summary>
    Private Sub RemoveComputationRows(ByVal rowType As String)
        For i As Integer = DGVN.Rows.Count - 1 To 0 Step -1
            If (DGVN.Rows(i).Cells("typ").Value & String.Empty) = rowType Then
                DGVN.Rows.RemoveAt(i)
            End If
        Next
    End Sub
End Class
