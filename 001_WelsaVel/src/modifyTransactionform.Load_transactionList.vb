Partial Class modifyTransactionform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Loads the bills of the chosen period (GetData) into the grid, adds the check column, lays the
    ''' columns out and shows the count with the cash and credit totals. Fill and Filter await it:
    ''' True when the list was loaded (it may hold no rows), False after an error was shown.
    ''' </summary>
    Public Function Load_transactionList() As Task(Of Boolean)
        Try
            lblSearch.Text = ""
            DGV.DataSource = Nothing
            DGV.Columns.Clear()

            DGV.DataSource = GetData()
            Create_DGV_Columns()
            Align_DGV_column()

            Label4.Text = "] " & DGV.Rows.Count
            If myDt.Rows.Count > 0 Then
                Dim CashAmount As Double = Val(myDt.Compute("sum(cash)", "") & String.Empty)
                Dim CreditAmount As Double = Val(myDt.Compute("sum(final)", "") & String.Empty)
                Label4.Text += " Cash: " & Format(CashAmount, currencyFormat) & "    Credit: " & Format(CreditAmount, currencyFormat)
            End If

            ' The row kept by the last edit is selected again; otherwise the last row.
            If DGV.Rows.Count > 0 Then
                If modDgvIndex > 0 And modDgvIndex <= DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(modDgvIndex).Cells("lname")
                    DGV.FirstDisplayedScrollingRowIndex = IIf(modDgvIndex > 4, modDgvIndex - 4, 0)
                Else
                    DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells("lname")
                End If
            End If
            Return Task.FromResult(True)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Task.FromResult(False)
        End Try
    End Function

End Class
