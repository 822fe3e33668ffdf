''' <summary>
''' Shows a menu of fifteen document format types, each tagged with a letter from A to O, and lets
''' the user pick one by keyboard. The constructor attaches the form to MainMdi, and Load calls
''' unloadframe and then align, which sizes the form and fills the grid. In KeyDown, a letter moves
''' to its row and is treated like Enter. Enter either opens DefaultFormatNameForm or passes the
''' chosen caption through the shared formatTyp to FormatListForm. Escape closes the menu and hands
''' control back to mainform.
''' </summary>
Friend Class FormatTypeForm
    Dim bi As Int16
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Me.MdiParent = MainMdi
        mainform.Show()

    End Sub
    Private Sub FormatTypeForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        unloadframe()
        align()
    End Sub

    Private Sub align()
        ' The size is fixed and the form is centred in mainwidth: with mainwidth 1024, Left =
        ' (1024 - 360) / 2 = 332.
        Me.Width = 360 : Me.Height = 555
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = 20
        FormatDataGridView(DGV, StyleGrid.Bold, Me.BackColor, "Courier New", Color.Blue, Color.Blue, Color.White, 8)
        ' Alternate rows are 10 units darker per colour channel than the form, so a channel of 240
        ' becomes 230.
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(Me.BackColor.R - 10, Me.BackColor.G - 10, Me.BackColor.B - 10))
        ' Clearing first ensures the grid holds only the two columns added below.
        DGV.Columns.Clear()
        DGV.Columns.Add("sno", "") : DGV.Columns("sno").Width = 60
        DGV.Columns("sno").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGV.Columns("sno").DisplayIndex = 0
        DGV.Columns.Add("mnu", "")
        ' The caption column takes the grid width left after the 60-pixel letter column.
        DGV.Columns("mnu").Width = DGV.Width - 60
        DGV.Columns("mnu").DisplayIndex = 1
        DGV.Columns("mnu").DefaultCellStyle.ForeColor = Color.Black
        DGV.RowTemplate.Height = 33
        ' This creates exactly the rows 0 to 14 filled below; a new menu entry needs a larger
        ' count here and a matching key branch in DGV_KeyDown.
        DGV.Rows.Add(15)
        DGV.Rows(0).Cells("mnu").Value = "INVOICE"
        DGV.Rows(1).Cells("mnu").Value = "CHALLAN"
        DGV.Rows(2).Cells("mnu").Value = "ESTIMATE"
        DGV.Rows(3).Cells("mnu").Value = "JOB CARD"
        DGV.Rows(4).Cells("mnu").Value = "LABEL FOR ITEMS"
        DGV.Rows(5).Cells("mnu").Value = "LABEL FOR LEDGERS"
        DGV.Rows(6).Cells("mnu").Value = "CHEQUE FORMAT"
        DGV.Rows(7).Cells("mnu").Value = "VOUCHER FORMAT"
        DGV.Rows(8).Cells("mnu").Value = "RECEIPT FORMAT"
        DGV.Rows(9).Cells("mnu").Value = "ADVISE FORMAT"
        DGV.Rows(10).Cells("mnu").Value = "BANK LATER"
        DGV.Rows(11).Cells("mnu").Value = "COVER NOTE"
        DGV.Rows(12).Cells("mnu").Value = "ADMISSION FORM"
        DGV.Rows(13).Cells("mnu").Value = "OPD IPD FORMAT"
        DGV.Rows(14).Cells("mnu").Value = "DEFAULT SETUPS"

        ' Each letter must match the row that DGV_KeyDown selects for that key, so A is row 0 and
        ' O is row 14.
        DGV.Rows(0).Cells("sno").Value = "A"
        DGV.Rows(1).Cells("sno").Value = "B"
        DGV.Rows(2).Cells("sno").Value = "C"
        DGV.Rows(3).Cells("sno").Value = "D"
        DGV.Rows(4).Cells("sno").Value = "E"
        DGV.Rows(5).Cells("sno").Value = "F"
        DGV.Rows(6).Cells("sno").Value = "G"
        DGV.Rows(7).Cells("sno").Value = "H"
        DGV.Rows(8).Cells("sno").Value = "I"
        DGV.Rows(9).Cells("sno").Value = "J"
        DGV.Rows(10).Cells("sno").Value = "K"
        DGV.Rows(11).Cells("sno").Value = "L"
        DGV.Rows(12).Cells("sno").Value = "M"
        DGV.Rows(13).Cells("sno").Value = "N"
        DGV.Rows(14).Cells("sno").Value = "O"
    End Sub

    Private Sub DGV_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles DGV.KeyDown

        ' A letter key moves the current cell to its row and sets key to 13, the Enter key code,
        ' so the Enter branch below opens that entry at once.
        Dim key As Integer = e.KeyCode
        If e.KeyCode = Keys.A Then
            DGV.CurrentCell = DGV.Rows(0).Cells("mnu") : key = 13
        ElseIf e.KeyCode = Keys.B Then
            DGV.CurrentCell = DGV.Rows(1).Cells("mnu") : key = 13
        ElseIf e.KeyCode = Keys.C Then
            DGV.CurrentCell = DGV.Rows(2).Cells("mnu") : key = 13
        ElseIf e.KeyCode = Keys.D Then
            DGV.CurrentCell = DGV.Rows(3).Cells("mnu") : key = 13
        ElseIf e.KeyCode = Keys.E Then
            DGV.CurrentCell = DGV.Rows(4).Cells("mnu") : key = 13
        ElseIf e.KeyCode = Keys.F Then
            DGV.CurrentCell = DGV.Rows(5).Cells("mnu") : key = 13
        ElseIf e.KeyCode = Keys.G Then
            DGV.CurrentCell = DGV.Rows(6).Cells("mnu") : key = 13
        ElseIf e.KeyCode = Keys.H Then
            DGV.CurrentCell = DGV.Rows(7).Cells("mnu") : key = 13
        ElseIf e.KeyCode = Keys.I Then
            DGV.CurrentCell = DGV.Rows(8).Cells("mnu") : key = 13
        ElseIf e.KeyCode = Keys.J Then
            DGV.CurrentCell = DGV.Rows(9).Cells("mnu") : key = 13

        ElseIf e.KeyCode = Keys.K Then
            DGV.CurrentCell = DGV.Rows(10).Cells("mnu") : key = 13
        ElseIf e.KeyCode = Keys.L Then
            DGV.CurrentCell = DGV.Rows(11).Cells("mnu") : key = 13

        ElseIf e.KeyCode = Keys.M Then
            DGV.CurrentCell = DGV.Rows(12).Cells("mnu") : key = 13
        ElseIf e.KeyCode = Keys.N Then
            DGV.CurrentCell = DGV.Rows(13).Cells("mnu") : key = 13

        ElseIf e.KeyCode = Keys.O Then
            DGV.CurrentCell = DGV.Rows(14).Cells("mnu") : key = 13
        End If

        ' Escape closes this form and ShadowForm, calls loadframe, then re-enables mainform and
        ' focuses its first button.
        If key = Keys.Escape Then
            Me.Close()
            ShadowForm.Close()
            loadframe()
            mainform.Enabled = True : mainform.Buttons.Button0.Focus()

        End If
        If key = 13 Then
            ' The row is matched by its caption text, so this string must stay identical to the
            ' caption set in align.
            If Trim(DGV("mnu", DGV.CurrentRow.Index).Value) = "DEFAULT SETUPS" Then
                Me.Close()
                ShadowForm.Close()
                DefaultFormatNameForm.Show()
                Call DefaultFormatNameForm.txtSearch.Focus()
                Exit Sub
            End If
            ' The trimmed caption becomes the shared format type that FormatListForm works with.
            formatTyp = Trim(DGV("mnu", DGV.CurrentRow.Index).Value)
            ' FormatListForm is told by name which form opened it.
            FormatListForm.meLoadAs = Me.Name
            FormatListForm.Show()
            FormatListForm.DGV.Focus()
            Me.Close() : ShadowForm.Close()
        End If
    End Sub
End Class
