Partial Friend Class modifyTransactionform
    Inherits System.Windows.Forms.Form

    ' The command bar: each label runs what its key does in the list (DGV_KeyDown, DGV_KeyPress).
    Private Sub LblModifyCmd_Click(sender As Object, e As EventArgs) Handles LblModifyCmd.Click
        DGV_Command(Keys.Enter)
    End Sub
    Private Sub LblModifyPartyCmd_Click(sender As Object, e As EventArgs) Handles LblModifyPartyCmd.Click
        DGV_Command(Keys.F3)
    End Sub
    Private Sub LblLedgerCmd_Click(sender As Object, e As EventArgs) Handles LblLedgerCmd.Click
        DGV_Command(Keys.F4)
    End Sub
    Private Sub LblOutstandingCmd_Click(sender As Object, e As EventArgs) Handles LblOutstandingCmd.Click
        DGV_Command(Keys.F6)
    End Sub
    Private Sub LblFilterCmd_Click(sender As Object, e As EventArgs) Handles LblFilterCmd.Click
        DGV_Command(Keys.F10)
    End Sub
    Private Sub LblExportCmd_Click(sender As Object, e As EventArgs) Handles LblExportCmd.Click
        DGV_Command(Keys.F11)
    End Sub
    Private Sub LblPrintCmd_Click(sender As Object, e As EventArgs) Handles LblPrintCmd.Click
        DGV_KeyPress(DGV, New KeyPressEventArgs(Chr(16)))
    End Sub
    Private Sub LblRportCmd_Click(sender As Object, e As EventArgs) Handles LblRportCmd.Click
        DGV_KeyPress(DGV, New KeyPressEventArgs(Chr(18)))
    End Sub
    Private Sub LblTransportCmd_Click(sender As Object, e As EventArgs) Handles LblTransportCmd.Click
        DGV_KeyPress(DGV, New KeyPressEventArgs(Chr(20)))
    End Sub
    Private Sub DGV_Command(key As Keys)
        ' The keys act on the current bill, so there must be one.
        If DGV.CurrentRow Is Nothing Then Exit Sub
        DGV.Focus()
        DGV_KeyDown(DGV, New KeyEventArgs(key))
    End Sub

    ''' <summary>
    ''' Ctrl+F, Ctrl+T, Ctrl+P and Ctrl+R open the format, the bill's details, the multi print and the
    ''' report (the tool tips of their pictures); + and - tick or untick the bill and step down, * and /
    ''' tick or untick all. Any other character is typed into the search text: the first bill whose
    ''' search column (F5 cycles it) begins with the text becomes current.
    ''' </summary>
    Private Sub DGV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV.KeyPress
        Dim Ky As Integer = Asc(e.KeyChar)
        JetLoad_KeyPress(Ky, sender, Me)
        If DGV.CurrentRow Is Nothing Then Exit Sub
        If Ky = 6 Then
            Format_Direct_Call()
        ElseIf Ky = 20 Then
            pbDetail_Click(pbDetail, New System.EventArgs)
        ElseIf Ky = 16 Then
            pbPrint_Click(pbPrint, New System.EventArgs)
        ElseIf Ky = 18 Then
            pbReport_Click(pbReport, New System.EventArgs)
        ElseIf Ky = 43 Or Ky = 45 Then
            DGV.Item("check", DGV.CurrentRow.Index).Value = (Ky = 43)
            If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
            End If
            totals()
        ElseIf Ky = 42 Or Ky = 47 Then
            For j As Integer = 0 To DGV.Rows.Count - 1
                DGV.Rows(j).Cells("check").Value = (Ky = 42)
            Next
            totals()
        ElseIf Ky = 8 Then
            If lblSearch.Text.Length > 0 Then lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, lblSearch.Text.Length - 1)
        ElseIf Ky >= 32 Then
            lblSearch.Text = UCase(lblSearch.Text & e.KeyChar)
            Dim found As Boolean = False
            For I As Integer = 0 To DGV.Rows.Count - 1
                If UCase(Microsoft.VisualBasic.Left(CStr(DGV.Item(mySearchVariable, I).FormattedValue), lblSearch.Text.Length)) = lblSearch.Text Then
                    DGV.CurrentCell = DGV.Rows(I).Cells(mySearchVariable)
                    DGV.Rows(I).Selected = True
                    found = True
                    Exit For
                End If
            Next
            ' On no match the last character is dropped, so the text stays the longest that matched.
            If Not found Then
                MsgBox("Eh ! " & lblSearch.Text & " Not found", MsgBoxStyle.Critical, "Not Found")
                lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, lblSearch.Text.Length - 1)
            End If
        End If
        e.Handled = True
    End Sub

End Class
