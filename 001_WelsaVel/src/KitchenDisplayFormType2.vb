''' <summary>
''' List view of the open KOTs (the start screen of "K" users): the tickets on the left, the selected
''' ticket's lines on the right. Same tickets as KitchenDisplayForm; Done (F2) takes the selected
''' ticket off this display, and a ticket leaves by itself once it is billed or cancelled.
''' </summary>
Public Class KitchenDisplayFormType2
    ''' <summary>
    ''' Vouchers marked done on this display only; the set is never cleared, so a done ticket stays
    ''' hidden for the life of the form even while it is still open in the data.
    ''' </summary>
    Private DoneVouchers As New HashSet(Of String)
    ''' <summary>
    ''' Last query result, one row per ticket line; ShowLines filters it in memory, so a change of
    ''' selection needs no new query.
    ''' </summary>
    Private KotLines As New DataTable

    Private Sub KitchenDisplayFormType2_Load(sender As Object, e As EventArgs) Handles Me.Load
        LoadKots()
        TimerRefresh.Start()
    End Sub

    Private Sub TimerRefresh_Tick(sender As Object, e As EventArgs) Handles TimerRefresh.Tick
        LoadKots()
    End Sub

    Private Sub KitchenDisplayFormType2_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        TimerRefresh.Stop()
    End Sub

    Private Sub KitchenDisplayFormType2_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' F2 runs the same path as clicking Done.
        If e.KeyCode = Keys.F2 Then BtnDone.PerformClick()
    End Sub

    ''' <summary>Reloads the tickets, keeping the selected one selected when it is still open.</summary>
    Public Sub LoadKots()
        Try
            KotLines = KitchenDisplayForm.PendingKotLines()
        Catch ex As Exception
            LblTitle.Text = "Kitchen Display (" & ex.Message & ")"
            ' On a failed query KotLines and both grids keep their previous contents.
            Exit Sub
        End Try
        ' Read before rebinding, because setting DataSource resets the current row.
        Dim selected As String = SelectedVoucher()
        Dim kots As New DataTable
        kots.Columns.Add("voucher", GetType(String))
        kots.Columns.Add("KOT No.", GetType(String))
        kots.Columns.Add("Time", GetType(String))
        For Each dr As DataRow In KotLines.Rows
            Dim voucher As String = dr("voucher").ToString
            If DoneVouchers.Contains(voucher) Then Continue For
            ' Only the first line of each voucher adds a ticket row, e.g. a voucher with three
            ' lines gives one row; quotes are doubled so the Select filter stays valid.
            If kots.Select("voucher='" & voucher.Replace("'", "''") & "'").Length = 0 Then
                kots.Rows.Add(voucher, dr("challan").ToString, If(IsDate(dr("chdate")), Format(Convert.ToDateTime(dr("chdate")), "dd-MM HH:mm"), ""))
            End If
        Next
        DgvKot.DataSource = kots
        ' The hidden voucher column is what SelectedVoucher reads.
        DgvKot.Columns("voucher").Visible = False
        For Each row As DataGridViewRow In DgvKot.Rows
            If row.Cells("voucher").Value.ToString = selected Then row.Selected = True : DgvKot.CurrentCell = row.Cells("KOT No.")
        Next
        LblTitle.Text = "Kitchen Display  (" & kots.Rows.Count & " open)"
        ' Called directly so the lines always match the ticket that is current after rebinding.
        ShowLines()
    End Sub

    Private Function SelectedVoucher() As String
        ' Before the first bind there is no voucher column; the empty result matches no line, so
        ' ShowLines shows an empty list.
        If DgvKot.CurrentRow Is Nothing OrElse DgvKot.Columns.Count = 0 Then Return String.Empty
        Return DgvKot.CurrentRow.Cells("voucher").Value & String.Empty
    End Function

    Private Sub ShowLines()
        Dim items As New DataTable
        items.Columns.Add("Item", GetType(String))
        items.Columns.Add("Qty", GetType(String))
        Dim voucher As String = SelectedVoucher()
        For Each dr As DataRow In KotLines.Rows
            If dr("voucher").ToString = voucher Then items.Rows.Add(dr("name").ToString, Format(Val(dr("qty") & String.Empty), "0.##"))
        Next
        DgvItems.DataSource = items
    End Sub

    Private Sub DgvKot_SelectionChanged(sender As Object, e As EventArgs) Handles DgvKot.SelectionChanged
        ShowLines()
    End Sub

    Private Sub BtnDone_Click(sender As Object, e As EventArgs) Handles BtnDone.Click
        Dim voucher As String = SelectedVoucher()
        ' No ticket is current, so there is nothing to mark.
        If voucher.Length = 0 Then Exit Sub
        DoneVouchers.Add(voucher)
        LoadKots()
        DgvKot.Focus()
    End Sub
End Class
