''' <summary>
''' A data-entry form for machine run records: a header with an entry number and a date, then a grid
''' where each row holds a machine name, start and stop readings, worked hours (stop minus start), a
''' DAY/NGT shift and a remark, plus hidden voucher and code columns. Rows are edited through a
''' strip of text boxes laid over the current grid row. Enter on a filled row copies its cells into
''' the boxes, and Enter in the last box writes them back. An empty row, or any other key in the
''' machine box, disables this form and opens the item list form. Escape steps back one level: boxes
''' to grid, grid to header, header closes the form.
''' </summary>
Public Class DSRmachineForm
    ''' <summary>
    ''' Code of the machine being edited. It is copied from the hidden code cell when a row opens
    ''' for editing and written back there on Enter in the remark box; being public, code outside
    ''' this class can also set it.
    ''' </summary>
    Public myItemCode As String

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        ' The form becomes an MDI child of MainMdi as soon as it is built.
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub

    Private Sub DSRmachineForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Width = mainwidth
        Me.Height = mainheight2 - 1
        Me.Left = 0
        Me.Top = 0

        ' Panel2 sits directly under the title label, overlapping it by one pixel.
        Panel2.Top = lblTitle.Height - 1
        Panel2.Left = 0
        Panel2.Width = mainwidth + 2


        lblMachineName.Left = 5
        ' Header labels are chained so each starts where the previous one ends. For example, name
        ' at 5 with width 200 puts start at 205. Remark then takes the rest of the form width,
        ' less a 5-pixel margin.
        lblStart.Left = lblMachineName.Left + lblMachineName.Width
        lblStop.Left = lblStart.Left + lblStart.Width
        lblWhrs.Left = lblStop.Left + lblStop.Width
        lblIn.Left = lblWhrs.Left + lblWhrs.Width
        lblRemark.Left = lblIn.Left + lblIn.Width
        lblRemark.Width = Me.Width - lblRemark.Left - 5

        ' Each edit box takes the left and width of its header, and the grid columns below take
        ' the same widths, so boxes overlay the matching cells. Worked hours has no box because it
        ' is computed.
        txtMachine.Left = lblMachineName.Left
        txtMachine.Width = lblMachineName.Width

        txtStart.Left = lblStart.Left
        txtStart.Width = lblStart.Width

        txtStop.Left = lblStop.Left
        txtStop.Width = lblStop.Width

        txtIn.Left = lblIn.Left
        txtIn.Width = lblIn.Width

        txtRemark.Left = lblRemark.Left
        txtRemark.Width = lblRemark.Width


        ' Called with False here because the True path reads DGV.CurrentRow, and no rows exist
        ' yet.
        Visible_Disable(False)
        'set up DGV        
        DGV.Columns.Clear()

        DGV.Width = Me.Width
        DGV.Left = 5
        DGV.Top = Panel2.Height + Panel2.Top
        DGV.Width = Me.Width - 10

        ' The grid height is rounded down to whole 25-pixel rows. For example, Me.Height 600 and
        ' DGV.Top 80 give Int(510 / 25) = 20 rows, so 500 pixels. The same 25 is used to place the
        ' edit boxes.
        Dim nhgt As Integer = Int((Me.Height - DGV.Top - 10) / 25)
        nhgt = nhgt * 25

        With DGV
            .Left = 1
            .Width = Me.Width
            .Height = nhgt
            .RowTemplate.Height = 25
        End With
        FormatDataGridView(DGV, StyleGrid.Bold, Me.BackColor, "Courier New", Color.Blue, Color.Black, Color.White, 4)
        DGV.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(245, 245, 245))
        ' Columns are looked up by these names throughout the form. Their widths come from the
        ' header labels laid out above.
        DGV.Columns.Add("name", "name")
        DGV.Columns("name").Visible = True
        DGV.Columns("name").DisplayIndex = 0
        DGV.Columns("name").Width = lblMachineName.Width

        DGV.Columns.Add("strt", "strt")
        DGV.Columns("strt").Visible = True
        DGV.Columns("strt").DisplayIndex = 1
        DGV.Columns("strt").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("strt").Width = lblStart.Width

        DGV.Columns.Add("stop", "stop")
        DGV.Columns("stop").Visible = True
        DGV.Columns("stop").DisplayIndex = 2
        DGV.Columns("stop").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("stop").Width = lblStop.Width

        DGV.Columns.Add("whrs", "whrs")
        DGV.Columns("whrs").Visible = True
        DGV.Columns("whrs").DisplayIndex = 3
        DGV.Columns("whrs").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        DGV.Columns("whrs").Width = lblWhrs.Width

        DGV.Columns.Add("in", "in")
        DGV.Columns("in").Visible = True
        DGV.Columns("in").DisplayIndex = 4
        DGV.Columns("in").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        DGV.Columns("in").Width = lblIn.Width

        DGV.Columns.Add("remark", "remark")
        DGV.Columns("remark").Visible = True
        DGV.Columns("remark").DisplayIndex = 5
        DGV.Columns("remark").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
        DGV.Columns("remark").Width = lblRemark.Width

        DGV.Columns.Add("voucher", "voucher")
        DGV.Columns("voucher").Visible = False

        ' Hidden column that receives myItemCode for each saved row.
        DGV.Columns.Add("code", "code")
        DGV.Columns("code").Visible = False
    End Sub


    ''' <summary>
    ''' Always resets the boxes to their defaults: blank text, "0" for start and stop, and "DAY" for
    ''' the shift. Callers that fill the boxes must call this first. When showing the boxes, it
    ''' lines them up with the current row's visible position. For example, row 7 with row 3 first
    ''' on screen gives (7 - 3) * 25 = 100 pixels below DGV.Top.
    ''' </summary>
    Private Sub Visible_Disable(btype As Boolean)
        txtMachine.Text = String.Empty
        txtStart.Text = "0"
        txtStop.Text = "0"
        txtIn.Text = "DAY"
        txtRemark.Text = String.Empty

        txtMachine.Visible = btype
        txtStart.Visible = btype
        txtStop.Visible = btype
        txtIn.Visible = btype
        txtRemark.Visible = btype
        If btype Then
            txtMachine.Top = ((DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 25) + DGV.Top
            txtStart.Top = ((DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 25) + DGV.Top
            txtStop.Top = ((DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 25) + DGV.Top
            txtIn.Top = ((DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 25) + DGV.Top
            txtRemark.Top = ((DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 25) + DGV.Top
        End If
    End Sub

    ''' <summary>
    ''' One handler serves every box. The sender is late-bound, so the colour properties are
    ''' resolved at run time.
    ''' </summary>
    Private Sub TextBox1_Enter(sender As Object, e As EventArgs) Handles txtMachine.Enter, txtStart.Enter, txtRemark.Enter, txtStop.Enter, txtIn.Enter, txtEntryNo.Enter, txtDate.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub TextBox1_Leave(sender As Object, e As EventArgs) Handles txtMachine.Leave, txtStart.Leave, txtRemark.Leave, txtStop.Leave, txtIn.Leave, txtEntryNo.Leave, txtDate.Leave
        sender.BackColor = Color.WhiteSmoke
        sender.ForeColor = Color.Blue
    End Sub

    Private Sub txtEntryNo_KeyDown(sender As Object, e As KeyEventArgs) Handles txtEntryNo.KeyDown
        ' Enter moves on only when the entry number is non-blank. Escape closes the form and
        ' returns focus to the main form's first button.
        If e.KeyCode = Keys.Enter And txtEntryNo.Text.Trim.Length > 0 Then
            txtDate.Focus()
        ElseIf e.KeyCode = Keys.Escape Then
            Me.Close()
            mainform.Enabled = True
            mainform.Buttons.Button0.Focus()
        End If
    End Sub

    Private Sub txtDate_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDate.KeyDown
        ' Enter adds the first empty row, locks both header fields and hands focus to the grid.
        If e.KeyCode = Keys.Enter Then
            DGV.Rows.Add()
            txtEntryNo.Enabled = False
            txtDate.Enabled = False
            DGV.Focus()
        ElseIf e.KeyCode = Keys.Escape Then
            Me.Close()
            mainform.Enabled = True
            mainform.Buttons.Button0.Focus()
        End If
    End Sub

    Private Sub txtMachine_KeyDown(sender As Object, e As KeyEventArgs) Handles txtMachine.KeyDown
        ' Any key other than Enter on a non-blank name, or Escape, lands in the Else branch. This
        ' includes Enter on a blank name.
        If e.KeyCode = Keys.Enter And txtMachine.Text.Trim.Length > 0 Then
            txtStart.Focus()
        ElseIf e.KeyCode = Keys.Escape Then
            Visible_Disable(False)
            DGV.Enabled = True
            DGV.Focus()
        Else
            ' This form is disabled while the item list form is open. Each opening takes the next
            ' ifIndex slot, and meLoadAs is set to this form's name.
            Me.Enabled = False
            ShadowForm.Close()
            ShadowForm.Show()

            ifIndex += 1
            newItemListForm(ifIndex) = New itemform
            newItemListForm(ifIndex).meLoadAs = Me.Name
            ShadowForm.ShadoAlign(newItemListForm(ifIndex))
        End If
    End Sub

    Private Sub txtStart_KeyDown(sender As Object, e As KeyEventArgs) Handles txtStart.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtStop.Focus()
        ElseIf e.KeyCode = Keys.Escape Then
            Visible_Disable(False)
            DGV.Enabled = True
            DGV.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            ' Shift+Tab moves focus back to the previous box in tab order.
            SendKeys.Send("+{Tab}")
        End If
    End Sub

    Private Sub txtStop_KeyDown(sender As Object, e As KeyEventArgs) Handles txtStop.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtIn.Focus()
        ElseIf e.KeyCode = Keys.Escape Then
            Visible_Disable(False)
            DGV.Enabled = True
            DGV.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        End If
    End Sub

    Private Sub txtIn_KeyDown(sender As Object, e As KeyEventArgs) Handles txtIn.KeyDown
        If e.KeyCode = Keys.Enter Then
            txtRemark.Focus()
        ElseIf e.KeyCode = Keys.Escape Then
            Visible_Disable(False)
            DGV.Enabled = True
            DGV.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        End If
    End Sub

    Private Sub txtIn_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtIn.KeyPress
        ' Passes the typed character code and the two shift values to the shared helper.
        ChangeTextForAll(Me, Asc(e.KeyChar), sender, "DAY,NGT")
    End Sub

    Private Sub txtRemark_KeyDown(sender As Object, e As KeyEventArgs) Handles txtRemark.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Saves the boxes into the current row. Val reads the leading number and gives 0 for
            ' non-numeric text, so start "8" and stop "17.5" store 9.5 hours.
            With DGV.Rows(DGV.CurrentRow.Index)
                .Cells("code").Value = myItemCode
                .Cells("name").Value = txtMachine.Text
                .Cells("strt").Value = txtStart.Text
                .Cells("stop").Value = txtStop.Text
                .Cells("whrs").Value = Val(txtStop.Text) - Val(txtStart.Text)
                .Cells("in").Value = txtIn.Text
                .Cells("remark").Value = txtRemark.Text
            End With
            DGV.Enabled = True
            ' On the last row, a new row is added first, so the index + 1 used next always exists.
            If DGV.Rows.Count - 1 = DGV.CurrentRow.Index Then
                DGV.Rows.Add()
            End If

            DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("name")
            DGV.Focus()

            ' Called after the move: it clears and hides the boxes, and the grid can take keys
            ' again.
            Visible_Disable(False)
        ElseIf e.KeyCode = Keys.Escape Then
            Visible_Disable(False)
            DGV.Enabled = True
            DGV.Focus()
        ElseIf e.KeyCode = Keys.Up Then
            SendKeys.Send("+{Tab}")
        End If
    End Sub

    Private Sub DGV_Enter(sender As Object, e As EventArgs) Handles DGV.Enter
        ' The selection is shown in black only while the grid has focus. On leave it fades to the
        ' form colour.
        DGV.DefaultCellStyle.SelectionBackColor = Color.Black
        DGV.DefaultCellStyle.SelectionForeColor = Color.White

    End Sub
    Private Sub DGV_Leave(sender As Object, e As EventArgs) Handles DGV.Leave
        DGV.DefaultCellStyle.SelectionBackColor = Me.BackColor
        DGV.DefaultCellStyle.SelectionForeColor = Color.Blue
    End Sub

    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Appending String.Empty turns a Nothing cell value into "" before Trim, so an
            ' unfilled row counts as empty.
            If Trim(DGV.Item("name", DGV.CurrentRow.Index).Value & String.Empty).Length > 0 Then

                ' The grid is disabled while editing so keystrokes go to the boxes.
                ' Visible_Disable runs before the cells are copied because it would otherwise
                ' overwrite them with defaults.
                DGV.Enabled = False
                Visible_Disable(True)
                With DGV.Rows(DGV.CurrentRow.Index)
                    myItemCode = .Cells("code").Value
                    txtMachine.Text = .Cells("name").Value
                    txtStart.Text = .Cells("strt").Value
                    txtStop.Text = .Cells("stop").Value
                    txtIn.Text = .Cells("in").Value
                    txtRemark.Text = .Cells("remark").Value
                End With
                txtMachine.Focus()
            Else
                ' An empty row opens the item list form. The boxes are shown on this row with
                ' their default values.
                DGV.Enabled = False
                Me.Enabled = False
                ShadowForm.Close()
                ShadowForm.Show()


                ifIndex += 1
                newItemListForm(ifIndex) = New itemform
                newItemListForm(ifIndex).meLoadAs = Me.Name
                ShadowForm.ShadoAlign(newItemListForm(ifIndex))

                Visible_Disable(True)
            End If

            ' Stops the grid's own Enter handling from moving the selection down a row.
            e.Handled = True
        ElseIf e.KeyCode = Keys.Escape Then
            ' A single row is cleared without asking. With more than one row, confirmation is
            ' needed before clearing the rows and reopening the header fields.
            If DGV.Rows.Count > 1 Then
                reply = MsgBox("Are You Sure?, Want to Exit Without Save", MsgBoxStyle.YesNo)
                If reply = vbYes Then
                    DGV.Rows.Clear()
                    txtDate.Enabled = True
                    txtEntryNo.Enabled = True
                    txtDate.Focus()
                End If
            Else
                DGV.Rows.Clear()
                txtDate.Enabled = True
                txtEntryNo.Enabled = True
                txtDate.Focus()
            End If
        End If
    End Sub


End Class
