''' <summary>
''' Chooser over the DataTransferAll import routines (opened by mainform for user 1 under ShadowForm).
''' The source path, folder/database and date range go into DataTransferAll.pathFrom, pathFromExt,
''' importDateFrom and importDateTo, which the routines read; the chosen routine then runs with
''' IndexUpdateForm showing its progress, as mainform does for the Excel imports.
''' </summary>
Public Class ImportDataForm
    ''' <summary>
    ''' Each ComboBox1 label maps to the DataTransferAll routine it runs. The collection initializer
    ''' calls Add, so a repeated label throws while the form is being built.
    ''' </summary>
    Private ReadOnly ImportRoutines As New Dictionary(Of String, Action) From {
        {"Marg : Copy Files", AddressOf DataTransferAll.Marg_CopyFile},
        {"Marg : Items", AddressOf DataTransferAll.MargItem_Import},
        {"Marg : Parties", AddressOf DataTransferAll.MargParty_Import},
        {"Marg : Entries", AddressOf DataTransferAll.MargEntry},
        {"Marg : Entries (CSV)", AddressOf DataTransferAll.MargEntry_ImportCSV},
        {"Marg : Accounts (CSV)", AddressOf DataTransferAll.MargAccount_ImportCSV},
        {"Team : Items", AddressOf DataTransferAll.TeamItem_Import},
        {"Team : Sale", AddressOf DataTransferAll.TeamEntry_Sale},
        {"Team : Sale Return", AddressOf DataTransferAll.TeamEntry_SaleRetu},
        {"Team : Purchase", AddressOf DataTransferAll.TeamEntry_Purch},
        {"XML : Accounts (MT7)", AddressOf DataTransferAll.MT7XML_Account},
        {"XML : Items (T7)", AddressOf DataTransferAll.T7XML_Items_Import},
        {"XML : Accounts (T7)", AddressOf DataTransferAll.T7XML_Account},
        {"Finance : Accounts", AddressOf DataTransferAll.Finance_Import_Account},
        {"Petrol Pump : Petrol", AddressOf DataTransferAll.PUCPETROL1_Import_Transaction},
        {"Petrol Pump : Diesel", AddressOf DataTransferAll.PUCDIESEL_Import_Transaction},
        {"Optical : Items", AddressOf DataTransferAll.ExcellentOpticalItem_Import},
        {"Parties (ShubhLash)", AddressOf DataTransferAll.ShubhLashParty_Import},
        {"SQL : Parties", AddressOf DataTransferAll.SqlImportParty_GJack},
        {"SQL : Sale", AddressOf DataTransferAll.SqlImport_Sale},
        {"SQL : Sale Return", AddressOf DataTransferAll.SqlImport_SaleReturn},
        {"SQL : Purchase", AddressOf DataTransferAll.SqlImport_Purchase},
        {"SQL : Sale (pelneTra)", AddressOf DataTransferAll.SqlImport_pelneTra_Sale}}

    Private Sub ImportDataForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        ComboBox1.Items.Clear()
        For Each name As String In ImportRoutines.Keys
            ComboBox1.Items.Add(name)
        Next
        ComboBox1.SelectedIndex = 0
        ' These boxes start with the values left in DataTransferAll, which btnImport_Click writes
        ' back, so a later import reuses the last path and folder.
        txtPathFrom.Text = DataTransferAll.pathFrom
        txtPathFromExt.Text = DataTransferAll.pathFromExt
        dtpFrom.Value = Today
        dtpTo.Value = Today
    End Sub

    Private Sub ImportDataForm_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then btnQuit.PerformClick()
    End Sub

    Private Sub btnImport_Click(sender As Object, e As EventArgs) Handles btnImport.Click
        ' SelectedItem is Nothing when no entry is selected; focus goes back to the list and
        ' nothing runs.
        If ComboBox1.SelectedItem Is Nothing Then ComboBox1.Focus() : Exit Sub
        ' The shared fields must be set before run() because the routines read them, not the form.
        ' The dates are cut to midnight, so the range covers whole days.
        DataTransferAll.pathFrom = txtPathFrom.Text.Trim
        DataTransferAll.pathFromExt = txtPathFromExt.Text.Trim
        DataTransferAll.importDateFrom = dtpFrom.Value.Date
        DataTransferAll.importDateTo = dtpTo.Value.Date
        ' The combo holds only the dictionary's keys, so the lookup by displayed text finds the
        ' routine.
        Dim run As Action = ImportRoutines(ComboBox1.SelectedItem.ToString)
        Me.Enabled = False
        ShadowForm1.Close()
        ShadowForm1.Show()
        IndexUpdateForm.meLoadAs = "import"
        ShadowForm1.ShadoAlign(IndexUpdateForm)
        ' A failing routine shows only its message and still reaches the cleanup below. Without
        ' the catch, this form would stay disabled and the progress forms would stay open.
        Try
            run()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
        IndexUpdateForm.Close()
        ShadowForm1.Close()
        Me.Enabled = True
        Me.Activate()
        ComboBox1.Focus()
    End Sub

    Private Sub btnQuit_Click(sender As Object, e As EventArgs) Handles btnQuit.Click
        Me.Close()
    End Sub

    Private Sub ImportDataForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Any close, by Escape, Quit or otherwise, closes ShadowForm (not ShadowForm1) and gives
        ' control back to mainform.
        ShadowForm.Close()
        mainform.Enabled = True
        mainform.Activate()
        mainform.Focus()
    End Sub
End Class
