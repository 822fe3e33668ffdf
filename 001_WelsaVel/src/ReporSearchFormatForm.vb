''' <summary>
''' Collects the options for a report search in a child window of MainMdi, and leads the user
''' through a fixed chain of text boxes with the Enter key. On load, AlignForm sizes and centres the
''' form, fills each box with its default and keeps the button panel hidden. The date boxes are
''' checked when focus leaves them and can also be filled from the two date pickers, while most
''' option boxes take their values through ChangeTextForAll. Enter in the last box shows the buttons
''' and focuses Accept. Escape in any box, or Cancel, closes the form and gives control back to
''' mainform.
''' </summary>
Public Class ReporSearchFormatForm
    ''' <summary>
    ''' The attribute makes the debugger step over this constructor.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub ReporSearchFormatForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        AlignForm()
    End Sub

    Sub AlignForm()
        ' The form takes its size from the two panels. For example, a PanelSalesBook 400 high with
        ' a PanelHeading 40 high gives a form height of 440.
        Me.Height = PanelSalesBook.Height + PanelHeading.Height
        Me.Width = PanelSalesBook.Width
        PanelHeading.Top = 0
        ' Centring example: with mainwidth 1000 and a width of 600, Left is 200. An odd gap such
        ' as 401 gives 200.5, which Visual Basic rounds to even, giving 200.
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight2 - Me.Height) / 2
        ' Accept can only be reached after the user walks the whole chain, because
        ' txtPrintBeginTo_KeyDown is what shows this panel.
        PanelButton.Hide()

        ' These three boxes take typed values. The item code is cut off at five characters.
        txtItemCode.ReadOnly = False
        txtPrintBeginFrom.ReadOnly = False
        txtPrintBeginTo.ReadOnly = False
        txtItemCode.MaxLength = 5

        ' Unfocused boxes blend into the panel. txt_Leave restores this same colour for every box
        ' except the two dates.
        txtDateFrom.BackColor = PanelSalesBook.BackColor
        txtDateTo.BackColor = PanelSalesBook.BackColor
        txtReportDetail.BackColor = PanelSalesBook.BackColor
        txtWithChallan.BackColor = PanelSalesBook.BackColor
        txtSelectedComapny.BackColor = PanelSalesBook.BackColor
        txtItemCode.BackColor = PanelSalesBook.BackColor
        txtSelectedStation.BackColor = PanelSalesBook.BackColor
        txtArea.BackColor = PanelSalesBook.BackColor
        txtMR.BackColor = PanelSalesBook.BackColor
        txtRoute.BackColor = PanelSalesBook.BackColor
        txtSelectedParty.BackColor = PanelSalesBook.BackColor
        txtPrintBeginFrom.BackColor = PanelSalesBook.BackColor
        txtPrintBeginTo.BackColor = PanelSalesBook.BackColor


        ' The day and month are zero-padded to two digits and the year is written with four.
        txtDateFrom.Text = Format(Today, "dd-MM-yyyy")
        txtDateTo.Text = Format(Today, "dd-MM-yyyy")
        ' Each default matches one of the choices that the KeyDown handlers below pass to
        ' ChangeTextForAll.
        txtReportDetail.Text = "Summarized"
        txtWithChallan.Text = "No"
        txtSelectedComapny.Text = "No"
        txtArea.Text = "No"
        txtSelectedStation.Text = "No"
        txtArea.Text = "No"
        txtMR.Text = "No"
        txtRoute.Text = "No"
        txtSelectedParty.Text = "No"
        txtPrintBeginFrom.Text = "0"
        txtPrintBeginTo.Text = "0"

    End Sub

    Private Sub btnAccept_Click(sender As Object, e As EventArgs) Handles btnAccept.Click


    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' The lines after Close still run in this handler, so the shadow is hidden and mainform is
        ' re-enabled and focused.
        Me.Close()
        ShadowForm.Hide()
        mainform.Enabled = True
        mainform.Buttons.Button0.Focus()
    End Sub

    Private Sub txtDateFrom_Enter(sender As Object, e As EventArgs) Handles txtDateFrom.Enter
        ' sender is an Object, so these property calls are late-bound. Sending Home puts the caret
        ' at the start of the date.
        sender.BackColor = Color.DarkGreen
        sender.ForeColor = Color.White
        SendKeys.Send("{Home}")
    End Sub

    Private Sub txtDateFrom_Leave(sender As Object, e As EventArgs) Handles txtDateFrom.Leave
        ' On an invalid date, focus is pulled back to the box, but the colour reset below still
        ' runs on the way out.
        If Not IsDate(txtDateFrom.Text) Then
            MsgBox("PLEASE FEED A VALID DATE")
            txtDateFrom.Focus()
        End If
        sender.BackColor = PanelDateFromTo.BackColor
        sender.ForeColor = Color.Black
    End Sub

    Private Sub txtDateTo_Enter(sender As Object, e As EventArgs) Handles txtDateTo.Enter
        sender.BackColor = Color.DarkGreen
        sender.ForeColor = Color.White
        SendKeys.Send("{Home}")
    End Sub

    Private Sub txtDateTo_Leave(sender As Object, e As EventArgs) Handles txtDateTo.Leave
        If Not IsDate(txtDateTo.Text) Then
            MsgBox("PLEASE FEED A VALID DATE")
            txtDateTo.Focus()
        End If
        sender.BackColor = PanelDateFromTo.BackColor
        sender.ForeColor = Color.Black
    End Sub

    Private Sub txt_Enter(sender As Object, e As EventArgs) Handles txtSelectedComapny.Enter, txtSelectedStation.Enter, txtReportDetail.Enter, txtArea.Enter, txtMR.Enter, txtWithChallan.Enter, txtItemCode.Enter, txtRoute.Enter, txtSelectedParty.Enter, txtPrintBeginTo.Enter, txtPrintBeginFrom.Enter

        ' RGB packs the value as red + green*256 + blue*65536, so (0,70,0) is 17920. This is a
        ' darker green than the DarkGreen (0,100,0) used for the date boxes.
        sender.BackColor = ColorTranslator.FromOle(RGB(0, 70, 0))
        sender.ForeColor = ColorTranslator.FromOle(RGB(255, 255, 255))

    End Sub

    Private Sub txt_Leave(sender As Object, e As EventArgs) Handles txtSelectedComapny.Leave, txtSelectedStation.Leave, txtReportDetail.Leave, txtArea.Leave, txtMR.Leave, txtWithChallan.Leave, txtItemCode.Leave, txtRoute.Leave, txtSelectedParty.Leave, txtPrintBeginTo.Leave, txtPrintBeginFrom.Leave
        sender.BackColor = PanelSalesBook.BackColor
        sender.ForeColor = Color.Black
    End Sub

    ''' <summary>
    ''' This shared handler runs alongside each box's own KeyDown handler, so Escape closes the form
    ''' from any box, just as Cancel does.
    ''' </summary>
    Private Sub txt_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSelectedComapny.KeyDown, txtSelectedStation.KeyDown, txtReportDetail.KeyDown, txtArea.KeyDown, txtMR.KeyDown, txtWithChallan.KeyDown, txtItemCode.KeyDown, txtRoute.KeyDown, txtSelectedParty.KeyDown, txtPrintBeginTo.KeyDown, txtPrintBeginFrom.KeyDown, txtDateTo.KeyDown, txtDateFrom.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            ShadowForm.Hide()
            mainform.Enabled = True
            mainform.Buttons.Button0.Focus()
        End If
    End Sub

    Private Sub txtReportDetail_KeyDown(sender As Object, e As KeyEventArgs) Handles txtReportDetail.KeyDown
        ' The allowed values go in as one comma-separated list. Enter moves on to the next box in
        ' the chain.
        ChangeTextForAll(Me, e.KeyCode, sender, "Summarized,Detail")

        If e.KeyCode = Keys.Enter Then txtWithChallan.Focus()
    End Sub

    Private Sub txtWithChallan_KeyDown(sender As Object, e As KeyEventArgs) Handles txtWithChallan.KeyDown
        ChangeTextForAll(Me, e.KeyCode, sender, "Yes,No")
        If e.KeyCode = Keys.Enter Then txtSelectedComapny.Focus()
    End Sub

    Private Sub txtSelectedComapny_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSelectedComapny.KeyDown

        ChangeTextForAll(Me, e.KeyCode, sender, "Yes,No")
        If e.KeyCode = Keys.Enter Then txtItemCode.Focus()
    End Sub

    Private Sub txtItemCode_KeyDown(sender As Object, e As KeyEventArgs) Handles txtItemCode.KeyDown

        ' The item code has no list of choices, so its text is typed freely up to MaxLength.
        If e.KeyCode = Keys.Enter Then txtSelectedStation.Focus()
    End Sub

    Private Sub txtSelectedStation_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSelectedStation.KeyDown

        ChangeTextForAll(Me, e.KeyCode, sender, "Yes,No")
        If e.KeyCode = Keys.Enter Then txtArea.Focus()
    End Sub

    Private Sub txtArea_KeyDown(sender As Object, e As KeyEventArgs) Handles txtArea.KeyDown
        ChangeTextForAll(Me, e.KeyCode, sender, "Yes,No")
        If e.KeyCode = Keys.Enter Then txtMR.Focus()
    End Sub

    Private Sub txtMR_KeyDown(sender As Object, e As KeyEventArgs) Handles txtMR.KeyDown
        ChangeTextForAll(Me, e.KeyCode, sender, "Yes,No")
        If e.KeyCode = Keys.Enter Then txtRoute.Focus()
    End Sub

    Private Sub txtRoute_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRoute.KeyDown
        ChangeTextForAll(Me, e.KeyCode, sender, "Yes,No")
        If e.KeyCode = Keys.Enter Then txtSelectedParty.Focus()
    End Sub

    Private Sub txtSelectedParty_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSelectedParty.KeyDown
        ChangeTextForAll(Me, e.KeyCode, sender, "Yes,No")
        If e.KeyCode = Keys.Enter Then txtPrintBeginFrom.Focus()
    End Sub

    Private Sub txtPrintBeginFrom_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPrintBeginFrom.KeyDown
        If e.KeyCode = Keys.Enter Then txtPrintBeginTo.Focus()
    End Sub

    Private Sub txtPrintBeginTo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtPrintBeginTo.KeyDown
        ' This is the end of the chain: the hidden buttons appear and Accept takes focus.
        If e.KeyCode = Keys.Enter Then
            PanelButton.Show()
            btnAccept.Focus()
        End If
    End Sub

    Private Sub dtpFrom_ValueChanged(sender As Object, e As EventArgs) Handles dtpFrom.ValueChanged
        ' Moving focus to txtDateFrom fires its Enter handler, which recolours the box and moves
        ' the caret home.
        txtDateFrom.Text = Format(dtpFrom.Value, "dd-MM-yyyy")
        txtDateFrom.Focus()
    End Sub

    Private Sub dtpTo_ValueChanged(sender As Object, e As EventArgs) Handles dtpTo.ValueChanged
        txtDateTo.Text = Format(dtpTo.Value, "dd-MM-yyyy")
        txtDateTo.Focus()
    End Sub

    Private Sub txtDateFrom_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDateFrom.KeyDown
        ' The typed date stays in the box; dtpFrom only fills it when a date is picked there.
        If e.KeyCode = Keys.Enter Then txtDateTo.Focus()
    End Sub

    Private Sub txtDateTo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDateTo.KeyDown
        If e.KeyCode = Keys.Enter Then txtReportDetail.Focus()
    End Sub
End Class
