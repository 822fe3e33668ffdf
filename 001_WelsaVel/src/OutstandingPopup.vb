''' <summary>
''' Lists a bill of the outstanding report with the entries set against it (OutStandingForm) and
''' gives back the one picked: Enter or a double click closes with OK and SelectedRecord, Escape
''' closes with Cancel.
''' </summary>
Partial Class OutstandingPopup

    Private ReadOnly records As List(Of OutStandingModels.DataClass)

    Public ReadOnly Property SelectedRecord As OutStandingModels.DataClass
        Get
            If DGV.CurrentRow Is Nothing Then Return Nothing
            Return records(DGV.CurrentRow.Index)
        End Get
    End Property

    Public Sub New(ByVal pendingList As List(Of OutStandingModels.DataClass))
        InitializeComponent()
        records = pendingList
        Dim dt As New DataTable
        dt.Columns.Add("Date") : dt.Columns.Add("Book") : dt.Columns.Add("No.") : dt.Columns.Add("Amount")
        For Each r As OutStandingModels.DataClass In records
            dt.Rows.Add(r.Date, r.Book, r.Vcn, r.Final)
        Next
        DGV.DataSource = dt
    End Sub

    Private Sub OutstandingPopup_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        If DGV.Columns.Contains("Amount") Then DGV.Columns("Amount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Focus()
    End Sub

    Private Sub OutstandingPopup_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter AndAlso DGV.CurrentRow IsNot Nothing Then
            e.Handled = True
            DialogResult = DialogResult.OK
        ElseIf e.KeyCode = Keys.Escape Then
            DialogResult = DialogResult.Cancel
        End If
    End Sub

    Private Sub DGV_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles DGV.CellDoubleClick
        If e.RowIndex >= 0 Then DialogResult = DialogResult.OK
    End Sub

End Class
