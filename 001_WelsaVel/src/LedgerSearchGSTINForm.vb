''' <summary>
''' Looks up a GSTIN among the ledgers already in the books (dtLedger's gstno), opened from the
''' new-ledger form (Ctrl+G on the name, MeLoadAs "searchgstin") with its GSTIN typed in
''' HintTextBox1: the ledgers whose GSTIN holds the typed text are listed with their city, so a
''' party already there under another name is seen before it is added again. Enter or Escape
''' closes the search and focus goes back to Mefocusto on MeloadFrom.
''' </summary>
Public Class LedgerSearchGSTINForm
    Public MeloadFrom As Form
    Public Mefocusto As Object
    Public MeLoadAs As String

    Private Sub HintTextBox1_TextChanged(sender As Object, e As EventArgs) Handles HintTextBox1.TextChanged
        Dim gstin As String = Trim(HintTextBox1.Text)
        If gstin = HintTextBox1.HintText Then gstin = String.Empty
        Dim found As New DataTable
        found.Columns.Add("lname")
        found.Columns.Add("city")
        found.Columns.Add("gstno")
        If gstin.Length > 0 AndAlso dtLedger IsNot Nothing AndAlso dtLedger.Columns.Contains("gstno") Then
            For Each r As DataRow In dtLedger.Rows
                If InStr(1, r("gstno") & String.Empty, gstin, CompareMethod.Text) > 0 Then
                    found.Rows.Add(r("lname") & String.Empty, r("city") & String.Empty, r("gstno") & String.Empty)
                End If
            Next
        End If
        DGV.DataSource = found
        ' The columns exist only once the grid is on a shown form (the hint text is set while the
        ' form is still being built).
        If Not DGV.Columns.Contains("lname") Then Exit Sub
        DGV.Columns("lname").HeaderText = "LEDGER NAME"
        DGV.Columns("lname").Width = 300
        DGV.Columns("city").HeaderText = "CITY"
        DGV.Columns("gstno").HeaderText = "GSTIN"
        DGV.Columns("gstno").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        lblFound.Text = IIf(gstin.Length = 0, "", found.Rows.Count & " ledger(s) with this GSTIN")
    End Sub

    Private Sub LedgerSearchGSTINForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape OrElse e.KeyCode = Keys.Enter Then
            e.Handled = True
            Me.Close()
        ElseIf e.KeyCode = Keys.Down AndAlso HintTextBox1.Focused AndAlso DGV.Rows.Count > 0 Then
            DGV.Focus()
        End If
    End Sub

    Private Sub LedgerSearchGSTINForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        If MeloadFrom IsNot Nothing Then
            MeloadFrom.Enabled = True
            MeloadFrom.Activate()
        End If
        If Mefocusto IsNot Nothing Then Mefocusto.Focus()
    End Sub
End Class
