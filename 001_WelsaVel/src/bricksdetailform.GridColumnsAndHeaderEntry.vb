' Sets up the columns of this form's three grids and moves the keyboard between its header fields,
' detail fields and fill entry panel. CreateTable_DgvColumn loads two DataTables from the
' bricksDetail and bricks_mt tables, then rebuilds DGV1, DGV2 and DGV_OUT. Each grid gets a hidden
' SNO column and visible, ordered, right-aligned quantity and amount columns. The key handlers
' share two values: meLoadAs chooses between new and modify mode, and meModifyHeader is set to
' "yes" by PageUp so that Escape in a header field goes back to the detail panel instead of
' closing the form. Enter, Up and Escape move focus forward, backward or out, some header keys
' open the item list form at ifIndex, and the Enter and Leave handlers mark the active control in
' blue.
Partial Friend Class bricksdetailform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below can attach its Enter, Leave and KeyDown
    ''' events. When it is visible, Enter in txtEntryNo moves focus here instead of opening the item
    ''' list.
    ''' </summary>
    Public WithEvents txtPageNo As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Fills dtB and dtD first, then clears and rebuilds all three grids' columns, so calling it
    ''' again gives the same layout rather than duplicate columns.
    ''' </summary>
    Private Sub CreateTable_DgvColumn()
        Dim connection As New OleDb.OleDbConnection
        connection.ConnectionString = connectionString
        connection.Open()

        Dim comm As New OleDb.OleDbCommand
        comm.Connection = connection

        ' The voucher=0 filter gives dtB the bricksDetail columns, plus any rows stored under
        ' voucher 0.
        comm.CommandText = "select * from bricksDetail where voucher=0"
        Dim da As New OleDb.OleDbDataAdapter(comm)
        dtB = New DataTable
        da.Fill(dtB)

        ' The command and adapter are recreated for the second table while the same open
        ' connection is reused; both fills finish before it is closed.
        comm = New OleDb.OleDbCommand
        comm.Connection = connection
        comm.CommandText = "select * from bricks_mt where voucher=0"
        da = New OleDb.OleDbDataAdapter(comm)
        dtD = New DataTable
        da.Fill(dtD)

        connection.Close()

        'DGV1 Columns
        DGV1.Columns.Clear()
        DGV1.Columns.Add("colID", "SNO")

        DGV1.Columns.Add("colName", "tName")
        DGV1.Columns.Add("colqty_x1", "qty_x1")
        DGV1.Columns.Add("colqty_x2", "qty_x2")
        DGV1.Columns.Add("colqty_x3", "qty_x3")
        DGV1.Columns.Add("colqty_bit", "qty_bit")
        DGV1.Columns.Add("colqty_nettotal", "qty_nettotal")

        DGV1.Columns.Add("coltrate", "trate")
        DGV1.Columns.Add("coltamount", "tamount")


        ' Every column is hidden first, so any column not switched back on below, such as colID,
        ' stays hidden. Each visible column then gets its place through DisplayIndex, counted from
        ' 0.
        For j As Integer = 0 To DGV1.Columns.Count - 1
            DGV1.Columns(j).Visible = False
        Next
        DGV1.Columns("colName").Visible = True
        DGV1.Columns("colName").DisplayIndex = 0
        DGV1.Columns("colName").Width = 160

        DGV1.Columns("colqty_x1").Visible = True
        DGV1.Columns("colqty_x1").DisplayIndex = 1
        DGV1.Columns("colqty_x1").Width = 65
        DGV1.Columns("colqty_x1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight


        DGV1.Columns("colqty_x2").Visible = True
        DGV1.Columns("colqty_x2").DisplayIndex = 2
        DGV1.Columns("colqty_x2").Width = 65
        DGV1.Columns("colqty_x2").DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

        DGV1.Columns("colqty_x3").Visible = True
        DGV1.Columns("colqty_x3").DisplayIndex = 3
        DGV1.Columns("colqty_x3").Width = 65
        DGV1.Columns("colqty_x3").DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight


        DGV1.Columns("colqty_bit").Visible = True
        DGV1.Columns("colqty_bit").DisplayIndex = 4
        DGV1.Columns("colqty_bit").Width = 60
        DGV1.Columns("colqty_bit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight


        DGV1.Columns("colqty_nettotal").Visible = True
        DGV1.Columns("colqty_nettotal").DisplayIndex = 5
        DGV1.Columns("colqty_nettotal").Width = 120
        DGV1.Columns("colqty_nettotal").DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

        DGV1.Columns("coltrate").Visible = True
        DGV1.Columns("coltrate").DisplayIndex = 6
        DGV1.Columns("coltrate").Width = 70
        DGV1.Columns("coltrate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight


        DGV1.Columns("coltamount").Visible = True
        DGV1.Columns("coltamount").DisplayIndex = 7
        DGV1.Columns("coltamount").Width = 120
        DGV1.Columns("coltamount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

        ' The grid uses the input panel's background colour so it blends into the panel.
        FormatDataGridView(DGV1, StyleGrid.Bold, Me.panelInputDetail.BackColor, "Courier New", Color.Blue, panelInputDetail.BackColor, Color.Blue, RowHeight.l)
        ' Alternate rows are drawn 10 units lighter in each channel. For example, a panel colour
        ' of (200, 220, 240) gives (210, 230, 250). RGB packs red into the low byte, which is the
        ' form FromOle expects.
        DGV1.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(panelInputDetail.BackColor.R + 10, panelInputDetail.BackColor.G + 10, panelInputDetail.BackColor.B + 10))
        '**************

        'DGV2 Columns
        DGV2.Columns.Clear()
        DGV2.Columns.Add("colID", "SNO")

        DGV2.Columns.Add("colName", "mName")
        DGV2.Columns.Add("colqty_x1", "qty_x1")
        DGV2.Columns.Add("colqty_x2", "qty_x2")
        DGV2.Columns.Add("colqty_x3", "qty_x3")
        DGV2.Columns.Add("colqty_bit", "qty_bit")
        DGV2.Columns.Add("colqty_nettotal", "qty_nettotal")

        DGV2.Columns.Add("colmrate", "mrate")
        DGV2.Columns.Add("colmamount", "mamount")


        ' DGV2 also creates colqty_bit, but unlike DGV1 it never turns that column visible again,
        ' so its display indexes run 0 to 6 with net total at 4.
        For j As Integer = 0 To DGV2.Columns.Count - 1
            DGV2.Columns(j).Visible = False
        Next
        DGV2.Columns("colName").Visible = True
        DGV2.Columns("colName").DisplayIndex = 0
        DGV2.Columns("colName").Width = 220

        DGV2.Columns("colqty_x1").Visible = True
        DGV2.Columns("colqty_x1").DisplayIndex = 1
        DGV2.Columns("colqty_x1").Width = 65
        DGV2.Columns("colqty_x1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight


        DGV2.Columns("colqty_x2").Visible = True
        DGV2.Columns("colqty_x2").DisplayIndex = 2
        DGV2.Columns("colqty_x2").Width = 65
        DGV2.Columns("colqty_x2").DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

        DGV2.Columns("colqty_x3").Visible = True
        DGV2.Columns("colqty_x3").DisplayIndex = 3
        DGV2.Columns("colqty_x3").Width = 65
        DGV2.Columns("colqty_x3").DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight


        DGV2.Columns("colqty_nettotal").Visible = True
        DGV2.Columns("colqty_nettotal").DisplayIndex = 4
        DGV2.Columns("colqty_nettotal").Width = 120
        DGV2.Columns("colqty_nettotal").DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

        DGV2.Columns("colmrate").Visible = True
        DGV2.Columns("colmrate").DisplayIndex = 5
        DGV2.Columns("colmrate").Width = 70
        DGV2.Columns("colmrate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight


        DGV2.Columns("colmamount").Visible = True
        DGV2.Columns("colmamount").DisplayIndex = 6
        DGV2.Columns("colmamount").Width = 120
        DGV2.Columns("colmamount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

        FormatDataGridView(DGV2, StyleGrid.Bold, Me.panelInputDetail.BackColor, "Courier New", Color.Blue, panelInputDetail.BackColor, Color.Blue, RowHeight.l)
        DGV2.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(panelInputDetail.BackColor.R + 10, panelInputDetail.BackColor.G + 10, panelInputDetail.BackColor.B + 10))
        '**************
        'DGV_OUT COLUMNS()
        DGV_OUT.Columns.Clear()
        DGV_OUT.Columns.Add("colID", "SNO")

        DGV_OUT.Columns.Add("colName", "tName")
        DGV_OUT.Columns.Add("colqty_x1", "qty_x1")
        DGV_OUT.Columns.Add("colqty_x2", "qty_x2")
        DGV_OUT.Columns.Add("colqty_x3", "qty_x3")
        DGV_OUT.Columns.Add("colqty_total", "qty_total")
        DGV_OUT.Columns.Add("colqty_bit", "qty_bit")
        DGV_OUT.Columns.Add("colqty_nettotal", "qty_nettotal")

        DGV_OUT.Columns.Add("coltrate", "trate")
        DGV_OUT.Columns.Add("coltamount", "tamount")


        For j As Integer = 0 To DGV_OUT.Columns.Count - 1
            DGV_OUT.Columns(j).Visible = False
        Next
        DGV_OUT.Columns("colName").Visible = True
        DGV_OUT.Columns("colName").DisplayIndex = 0
        DGV_OUT.Columns("colName").Width = 140

        DGV_OUT.Columns("colqty_x1").Visible = True
        DGV_OUT.Columns("colqty_x1").DisplayIndex = 1
        DGV_OUT.Columns("colqty_x1").Width = 65
        DGV_OUT.Columns("colqty_x1").DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight


        DGV_OUT.Columns("colqty_x2").Visible = True
        DGV_OUT.Columns("colqty_x2").DisplayIndex = 2
        DGV_OUT.Columns("colqty_x2").Width = 65
        DGV_OUT.Columns("colqty_x2").DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

        DGV_OUT.Columns("colqty_x3").Visible = True
        DGV_OUT.Columns("colqty_x3").DisplayIndex = 3
        DGV_OUT.Columns("colqty_x3").Width = 65
        DGV_OUT.Columns("colqty_x3").DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

        DGV_OUT.Columns("colqty_total").Visible = True
        DGV_OUT.Columns("colqty_total").DisplayIndex = 4
        DGV_OUT.Columns("colqty_total").Width = 120
        DGV_OUT.Columns("colqty_total").DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

        DGV_OUT.Columns("colqty_bit").Visible = True
        DGV_OUT.Columns("colqty_bit").DisplayIndex = 5
        DGV_OUT.Columns("colqty_bit").Width = 65
        DGV_OUT.Columns("colqty_bit").DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

        DGV_OUT.Columns("colqty_nettotal").Visible = True
        DGV_OUT.Columns("colqty_nettotal").DisplayIndex = 6
        DGV_OUT.Columns("colqty_nettotal").Width = 120
        DGV_OUT.Columns("colqty_nettotal").DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

        DGV_OUT.Columns("coltrate").Visible = True
        DGV_OUT.Columns("coltrate").DisplayIndex = 7
        DGV_OUT.Columns("coltrate").Width = 80
        DGV_OUT.Columns("coltrate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight


        DGV_OUT.Columns("coltamount").Visible = True
        DGV_OUT.Columns("coltamount").DisplayIndex = 8
        DGV_OUT.Columns("coltamount").Width = 130
        DGV_OUT.Columns("coltamount").DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight

        ' The output grid takes its colours from panelOutputDetail instead of panelInputDetail.
        FormatDataGridView(DGV_OUT, StyleGrid.Bold, Me.panelOutputDetail.BackColor, "Courier New", Color.Blue, panelOutputDetail.BackColor, Color.Blue, RowHeight.l)
        DGV_OUT.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(panelOutputDetail.BackColor.R + 10, panelOutputDetail.BackColor.G + 10, panelOutputDetail.BackColor.B + 10))

    End Sub

    Private Sub txtHeader_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEntryNo.Enter, txtDate.Enter, txtPageNo.Enter, txtItemName.Enter

        ' sender is typed as Object, so setting BackColor and ForeColor is resolved at run time on
        ' whichever header textbox raised the event.
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White

    End Sub

    Private Sub txtHeader_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEntryNo.Leave, txtDate.Leave, txtPageNo.Leave, txtItemName.Leave
        ' Leaving a header field puts back the white-on-blue look, the reverse of the Enter
        ' colours.
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub
    Private Sub txtDate_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDate.KeyDown
        ' Escape has three outcomes. If the header was reopened from the detail panel with PageUp,
        ' the header is locked again and focus goes back to the details. Otherwise the form
        ' closes, and control returns to mainform in new mode or to bricksModifyForm in modify
        ' mode.
        If e.KeyCode = Keys.Escape Then
            If meModifyHeader = "yes" Then
                panelHeader.Enabled = False
                panelAllDetail.Enabled = True
                txtBricksFilling.Focus()

            ElseIf meLoadAs = "new" Then
                ' The form is closed before loadframe runs and mainform is re-enabled and focused.
                Me.Close()
                loadframe()
                mainform.Enabled = True
                mainform.Activate()
                mainform.Buttons.Button0.Focus()

            ElseIf meLoadAs = "modify" Then
                Me.Close()
                bricksModifyForm.Enabled = True
                bricksModifyForm.DGV.Focus()

            End If

        End If
        ' Enter in the date field moves to the entry number field.
        If e.KeyCode = Keys.Enter Then
            Me.txtEntryNo.Focus()
        End If
    End Sub

    Private Sub txtEntryNo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtEntryNo.KeyDown
        If e.KeyCode = Keys.Escape Then
            If meModifyHeader = "yes" Then
                panelHeader.Enabled = False
                panelAllDetail.Enabled = True
                txtBricksFilling.Focus()

            ElseIf meLoadAs = "new" Then
                Me.Close()
                loadframe()
                mainform.Enabled = True
                mainform.Activate()
                mainform.Buttons.Button0.Focus()

            ElseIf meLoadAs = "modify" Then
                Me.Close()
                bricksModifyForm.Enabled = True
                bricksModifyForm.DGV.Focus()
            End If
        End If
        ' Enter goes to the page number field only while it is visible; otherwise this step opens
        ' the item list directly.
        If e.KeyCode = Keys.Enter Then
            If Me.txtPageNo.Visible = True Then
                Me.txtPageNo.Focus()
                Exit Sub
            End If
            ' Val reads the leading number and Format pads it to five digits. For example, "42"
            ' becomes "00042", and text that does not start with a number becomes "00000".
            Me.txtEntryNo.Text = Format(Val(Me.txtEntryNo.Text), "00000")
            ' This form is disabled and ShadowForm is closed and reshown before the item list is
            ' shown. The item list gets this form's Name as its meLoadAs, positions itself through
            ' AlignMe_TransactionFrom and takes focus on its grid.
            Me.Enabled = False
            ShadowForm.Close()
            ShadowForm.Show()

            newitemlistform(ifIndex).meLoadAs = Me.Name
            newitemlistform(ifIndex).Show()
            newitemlistform(ifIndex).AlignMe_TransactionFrom()
            newitemlistform(ifIndex).DGV.Focus()

        End If
    End Sub
    Private Sub txtPageNo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPageNo.KeyDown
        ' Unlike the other header fields, Escape here never closes the form. In new mode it only
        ' steps back to the entry number, and in modify mode with no header edit pending it does
        ' nothing.
        If e.KeyCode = Keys.Escape Then
            If meModifyHeader = "yes" Then
                panelHeader.Enabled = False
                panelAllDetail.Enabled = True
                txtBricksFilling.Focus()
            ElseIf meLoadAs = "new" Then
                txtEntryNo.Focus()
            End If

        End If
        ' Enter here runs the same padding and item-list opening steps as Enter in txtEntryNo.
        If e.KeyCode = Keys.Enter Then
            Me.txtEntryNo.Text = Format(Val(Me.txtEntryNo.Text), "00000")
            Me.Enabled = False
            ShadowForm.Close()
            ShadowForm.Show()

            newitemlistform(ifIndex).meLoadAs = Me.Name
            newitemlistform(ifIndex).Show()
            newitemlistform(ifIndex).AlignMe_TransactionFrom()
            newitemlistform(ifIndex).DGV.Focus()
        End If
    End Sub


    Private Sub txtItemName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtItemName.KeyDown


        ' Escape handling is the same as in the other header fields, but each branch ends with
        ' Exit Sub, so at most one of them runs.
        If e.KeyCode = Keys.Escape Then

            If meModifyHeader = "yes" Then
                panelHeader.Enabled = False
                panelAllDetail.Enabled = True
                txtBricksFilling.Focus()
                Exit Sub
            End If

            If meLoadAs = "new" Then
                Me.Close()
                loadframe()
                mainform.Enabled = True
                mainform.Activate()
                mainform.Buttons.Button0.Focus()
                Exit Sub
            End If

            If meLoadAs = "modify" Then
                Me.Close()
                bricksModifyForm.Enabled = True
                bricksModifyForm.DGV.Focus()
                Exit Sub
            End If
        Else

            ' In the item name field Enter goes on to the detail fields, and Space is the key that
            ' opens the item list.
            If e.KeyCode = Keys.Enter Then
                Me.txtBricksFilling.Focus()
                Exit Sub

            End If

            If e.KeyCode = Keys.Space Then

                Me.txtEntryNo.Text = Format(Val(Me.txtEntryNo.Text), "00000")
                Me.Enabled = False
                ShadowForm.Close()
                ShadowForm.Show()

                newitemlistform(ifIndex).meLoadAs = Me.Name
                newitemlistform(ifIndex).Show()
                newitemlistform(ifIndex).AlignMe_TransactionFrom()
                newitemlistform(ifIndex).DGV.Focus()


            End If
        End If


    End Sub


    Private Sub txtAllDetail_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBricksFilling.Enter, txtBlkFill.Enter, txtRemarkIn.Enter, txtBlkOut.Enter, _
        txtFillPcs.Enter, txtFillLineY.Enter, txtFillLineX.Enter, txtFillBit.Enter, txtOutput.Enter, txtOutLineX.Enter, txtOutLineY.Enter, txtOutPcs.Enter, txtWast.Enter, txtRemarkOut.Enter

        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub txtAllDetail_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBricksFilling.Leave, txtBlkFill.Leave, txtRemarkIn.Leave, txtWast.Leave, txtBlkOut.Leave, _
        txtFillPcs.Leave, txtFillLineY.Leave, txtFillLineX.Leave, txtFillBit.Leave, txtOutput.Leave, txtOutLineX.Leave, txtOutLineY.Leave, txtOutPcs.Leave, txtRemarkOut.Leave

        ' Detail fields go back to WhiteSmoke, not white, when focus leaves, which marks them
        ' apart from the header fields.
        sender.BackColor = Color.WhiteSmoke
        sender.ForeColor = Color.Blue
    End Sub



    ''' <summary>
    ''' txtWast is not in this list because its own handler below gives Escape and Enter a different
    ''' meaning.
    ''' </summary>
    Private Sub txtAllDetail_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBricksFilling.KeyDown, txtBlkFill.KeyDown, txtRemarkIn.KeyDown, txtRemarkOut.KeyDown, txtBlkOut.KeyDown, _
        txtFillPcs.KeyDown, txtFillLineY.KeyDown, txtFillLineX.KeyDown, txtFillBit.KeyDown, txtOutput.KeyDown, txtOutLineX.KeyDown, txtOutLineY.KeyDown, txtOutPcs.KeyDown


        If e.KeyCode = Keys.Escape Then

            ' A Yes answer in new mode returns to the header. Focus moves to txtDate before
            ' panelAllDetail is disabled, so focus does not stay on a control inside the disabled
            ' panel. In modify mode the form closes and bricksModifyForm gets focus back.
            reply = MsgBox("Want to Exit", MsgBoxStyle.YesNo)
            If reply = vbYes Then
                If meLoadAs = "new" Then
                    panelHeader.Enabled = True
                    align()
                    txtDate.Focus()
                    panelAllDetail.Enabled = False

                ElseIf meLoadAs = "modify" Then
                    Me.Close()
                    bricksModifyForm.Enabled = True
                    bricksModifyForm.DGV.Focus()

                End If


            End If
        Else
            ' Enter and Up are turned into Tab and Shift+Tab, so focus follows the form's tab
            ' order forward or backward.
            If e.KeyCode = Keys.Enter Then
                SendKeys.Send("{Tab}")

            ElseIf e.KeyCode = Keys.Up Then
                SendKeys.Send("+{Tab}")

            ElseIf e.KeyCode = Keys.PageUp Then
                ' Setting meModifyHeader to "yes" before opening the header makes a later Escape
                ' in the header fields return here instead of closing the form.
                meModifyHeader = "yes"
                panelHeader.Enabled = True
                txtDate.Focus()
                panelAllDetail.Enabled = False

            End If
        End If
    End Sub


    Private Sub txtWast_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtWast.KeyDown

        ' In new mode mainform is re-enabled; otherwise the modify list is re-enabled.
        If e.KeyCode = Keys.Escape Then
            If meLoadAs = "new" Then
                Me.Close()
                mainform.Enabled = True
                mainform.Activate()
                mainform.Buttons.Button0.Focus()
            Else
                Me.Close()
                bricksModifyForm.Enabled = True
                bricksModifyForm.DGV.Focus()
            End If
        End If

        ' Enter on the last detail field asks whether to save. The value 6 is MsgBoxResult.Yes, so
        ' the save runs only on Yes, and No sends focus back to the first detail field.
        If e.KeyCode = Keys.Enter Then

            reply = MsgBox("Save Detail", MsgBoxStyle.YesNo)
            If reply = CStr(6) Then

                ' In modify mode update_BricksDetail deletes the voucher's old rows itself.
                update_BricksDetail()
            Else
                txtBricksFilling.Focus()
            End If


        End If

    End Sub


    ''' <summary>
    ''' The fill and output buttons share the same blue highlight while they have focus.
    ''' </summary>
    Private Sub btnFilling_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFilling.Enter, btnOut.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub btnFilling_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFilling.Leave, btnOut.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Blue
    End Sub

    ''' <summary>
    ''' The detail panel is disabled while the fill panel is shown by Shadow("fill"), and focus
    ''' starts at the manufacturer combo box.
    ''' </summary>
    Private Sub btnFilling_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFilling.Click

        panelAllDetail.Enabled = False
        Shadow("fill")
        cmbFillManufName.Focus()

    End Sub

    ''' <summary>
    ''' Same sequence as btnFilling_Click, but it shows the output panel and starts at the
    ''' transporter combo box.
    ''' </summary>
    Private Sub btnOut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOut.Click
        panelAllDetail.Enabled = False
        Shadow("out")
        cmbOutTransName.Focus()

    End Sub


    Private Sub txtFill_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFillManufName.Enter, cmbFillTransName.Enter, txtFillX1.Enter, txtFillX2.Enter, txtFillX3.Enter, txtFillX4.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    ''' <summary>
    ''' Fill panel controls return to AliceBlue when left. txtFillX4 shares these colour handlers
    ''' but is not in the KeyDown list below.
    ''' </summary>
    Private Sub txtFill_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbFillManufName.Leave, cmbFillTransName.Leave, txtFillX1.Leave, txtFillX2.Leave, txtFillX3.Leave, txtFillX4.Leave
        sender.BackColor = Color.AliceBlue
        sender.ForeColor = Color.Blue
    End Sub

    Private Sub txtFill_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles cmbFillManufName.KeyDown, cmbFillTransName.KeyDown, txtFillX1.KeyDown, txtFillX2.KeyDown, txtFillX3.KeyDown

        ' A confirmed Escape re-enables the detail panel and focuses txtBricksFilling before
        ' hiding panelShadow and panelInputDetail.
        If e.KeyCode = Keys.Escape Then
            reply = MsgBox("Want to Exit", MsgBoxStyle.YesNo)
            If reply = vbYes Then
                panelAllDetail.Enabled = True
                txtBricksFilling.Focus()
                panelShadow.Visible = False
                panelInputDetail.Visible = False
            End If

        Else

            If e.KeyCode = Keys.Enter Then
                ' An empty or zero first quantity skips the remaining fields and jumps straight to
                ' btnFillUpdate. For example, "" or "0" gives Val 0 and jumps, while "12" moves on
                ' with Tab.
                If sender.Name = "txtFillX1" And Val(txtFillX1.Text) = 0R Then
                    Me.btnFillUpdate.Focus()
                Else
                    SendKeys.Send("{Tab}")
                End If

            ElseIf e.KeyCode = Keys.Up Then
                SendKeys.Send("+{Tab}")

            End If
        End If

    End Sub


End Class
