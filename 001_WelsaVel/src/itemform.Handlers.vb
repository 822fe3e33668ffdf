' Handles the item list's grid, the footer command labels and the pop-up panels for the register
' period, filter, search method and stock entry. Most commands replay the key they stand for
' through DGV_KeyDown or DGV_KeyPress, so clicks and keys share one code path. The pop-up panels
' share panelShadow as a backdrop. Each panel's close path hides it, re-enables DGV and gives
' focus back to the grid. Filter_Apply combines the form's own filter with the filter boxes into
' the grid's DataView RowFilter. txtStock_KeyDown writes an opening-stock change to the items
' table and then mirrors it in the bound row.
Imports System.ComponentModel
Imports System.Data.OleDb

''' <summary>
''' The item list's events that the designer wires and no code handled, as the stock status
''' (StockStatusForm) has them with the same controls: the background load, the grid's mouse and
''' colours, the footer commands (each runs its key through DGV_KeyDown), the close label, the
''' detail arrow, F4's choice (Register: the period panel; Batch Detail; Matrix), F7's filter,
''' Ctrl+F's search method and Insert's stock box.
''' </summary>
Partial Friend Class itemform

    ''' <summary>
    ''' The items read again on a worker (DataTable_Items), and the list filled from them on the
    ''' window thread; Load starts it while the items are not read yet.
    ''' </summary>
    Private Sub BKG_DoWork(sender As Object, e As DoWorkEventArgs) Handles BKG.DoWork
        ' This runs on the worker thread, so the window stays responsive while the items are read.
        DataTable_Items(0, "")
        ' Controls may only be touched on the thread that created them, so the grid is built
        ' through BeginInvoke. That queues the work without blocking the worker, and SeleChange is
        ' set only after ItemList_grid has run there.
        BeginInvoke(Sub()
                        ItemList_grid()
                        SeleChange = True
                    End Sub)
    End Sub

#Region "Grid"
    Private Sub DGV_Enter(sender As Object, e As EventArgs) Handles DGV.Enter
        ' While the grid has focus it uses the selected colours. DGV_Leave sets the selection back
        ' colour to the form's own, so the highlight fades while focus is elsewhere.
        DGV.DefaultCellStyle.SelectionBackColor = colorMybaseSelectedBack
        DGV.DefaultCellStyle.SelectionForeColor = colorMybaseSelectedFore
        ' The status bar lists the keys that DGV_KeyDown acts on; DGV_Leave clears it again.
        MainMdi.ssCommand.Text = "F2-New  F3-Modify  F4-Register  F5-Refresh  F6-Hsn/Sac  F7-Filter  F8-Categary  F9-Group  F10-Balance  F11-Salt  Ctrl+F=Find Method"
    End Sub

    Private Sub DGV_Leave(sender As Object, e As EventArgs) Handles DGV.Leave
        DGV.DefaultCellStyle.SelectionBackColor = BackColor
        DGV.DefaultCellStyle.SelectionForeColor = colorMybaseTextFore
        MainMdi.ssCommand.Text = ""
    End Sub

    ''' <summary>A click ticks or unticks the item where the list picks several (its check column).</summary>
    Private Sub DGV_Click(sender As Object, e As EventArgs) Handles DGV.Click
        ' A click toggles the tick only in multiselect mode and only when a check column exists;
        ' otherwise it just moves the current row.
        If meLoadAs <> "multiselect" OrElse DGV.CurrentRow Is Nothing OrElse Not DGV.Columns.Contains("check") Then Exit Sub
        ' A Nothing value compares as False here, so an unset cell becomes ticked on the first
        ' click.
        DGV("check", DGV.CurrentRow.Index).Value = Not (DGV("check", DGV.CurrentRow.Index).Value = True)
    End Sub

    ''' <summary>A double click picks the item as Enter does.</summary>
    Private Sub DGV_DoubleClick(sender As Object, e As EventArgs) Handles DGV.DoubleClick
        ' Replaying Enter keeps the pick logic in DGV_KeyDown alone.
        If DGV.CurrentRow IsNot Nothing Then DGV_KeyDown(DGV, New KeyEventArgs(Keys.Enter))
    End Sub

    ''' <summary>An item short of stock shows its balance in red.</summary>
    Private Sub DGV_RowPostPaint(sender As Object, e As DataGridViewRowPostPaintEventArgs) Handles DGV.RowPostPaint
        ' Both columns are checked first because a row is painted only if the grid has them. An
        ' avStock of -2 turns balance1 red, while 0 leaves the cell as it is.
        If DGV.Columns.Contains("avStock") AndAlso DGV.Columns.Contains("balance1") AndAlso Val(DGV("avStock", e.RowIndex).Value & String.Empty) < 0 Then
            DGV.Rows(e.RowIndex).Cells("balance1").Style.ForeColor = Color.Red
        End If
    End Sub

    ''' <summary>The picture large in PhotoViewerForm, a dialog over the list (which it hands back; the list stays enabled).</summary>
    Private Sub Image1_Click(sender As Object, e As EventArgs) Handles Image1.Click
        ' The viewer is given the form and the control to return focus to. ShowDialog blocks here
        ' until the viewer closes.
        PhotoViewerForm.meCallTo = Me
        PhotoViewerForm.MeFocusTo = DGV
        PhotoViewerForm.Photo.Image = Image1.Image
        PhotoViewerForm.ShowDialog()
    End Sub

    ''' <summary>The arrow shows or hides the detail panels (the user's setting, as alignMe reads it).</summary>
    Private Sub PbMinMax_Click(sender As Object, e As EventArgs) Handles PbMinMax.Click
        ' This flips field 19 of setting mf1 between I (hidden) and X (shown). The settings are
        ' read again at once, so uset_ItemListFooterShow holds the new value before the panels are
        ' laid out.
        UpdateUserSetting(usid, "mf1", 19, 1, IIf(uset_ItemListFooterShow = "I", "X", "I"))
        GetUserSetting(usid)
        Dim show As Boolean = uset_ItemListFooterShow <> "I"
        panelDetail1.Visible = show
        panelDetail2.Visible = show
        panelDetail3.Visible = show
        ' The search panel sits just above whichever panel is now lowest, overlapping it by one
        ' pixel. For example, detail panels at Top 400 and a search Height of 30 put it at 371.
        panelSearch.Top = IIf(show, panelDetail1.Top, panelFooter.Top) - panelSearch.Height + 1
        PbMinMax.Image = IIf(show, My.Resources.downarrow1, My.Resources.uparrow1)
        ' Calling the selection handler directly refills the footer, which it only fills when the
        ' setting is X.
        DGV_SelectionChanged(DGV, EventArgs.Empty)
        DGV.Focus()
    End Sub
#End Region

#Region "Commands"
    Private Sub LblNewCmd_Click(sender As Object, e As EventArgs) Handles LblNewCmd.Click
        DGV_KeyDown(DGV, New KeyEventArgs(Keys.F2))
    End Sub
    Private Sub LblModifyCmd_Click(sender As Object, e As EventArgs) Handles LblModifyCmd.Click
        DGV_KeyDown(DGV, New KeyEventArgs(Keys.F3))
    End Sub
    Private Sub LblLedgerCmd_Click(sender As Object, e As EventArgs) Handles LblLedgerCmd.Click
        DGV_KeyDown(DGV, New KeyEventArgs(Keys.F4))
    End Sub
    Private Sub LblRefreshCmd_Click(sender As Object, e As EventArgs) Handles LblRefreshCmd.Click
        DGV_KeyDown(DGV, New KeyEventArgs(Keys.F5))
    End Sub
    Private Sub LblHsnCmd_Click(sender As Object, e As EventArgs) Handles LblHsnCmd.Click
        DGV_KeyDown(DGV, New KeyEventArgs(Keys.F6))
    End Sub
    Private Sub LblFilterCmd_Click(sender As Object, e As EventArgs) Handles LblFilterCmd.Click
        DGV_KeyDown(DGV, New KeyEventArgs(Keys.F7))
    End Sub
    Private Sub LblCategCmd_Click(sender As Object, e As EventArgs) Handles LblCategCmd.Click
        DGV_KeyDown(DGV, New KeyEventArgs(Keys.F8))
    End Sub
    Private Sub LblGroupCmd_Click(sender As Object, e As EventArgs) Handles LblGroupCmd.Click
        DGV_KeyDown(DGV, New KeyEventArgs(Keys.F9))
    End Sub
    Private Sub LblBalOnlyCmd_Click(sender As Object, e As EventArgs) Handles LblBalOnlyCmd.Click
        DGV_KeyDown(DGV, New KeyEventArgs(Keys.F10))
    End Sub
    Private Sub LblSaltCmd_Click(sender As Object, e As EventArgs) Handles LblSaltCmd.Click
        DGV_KeyDown(DGV, New KeyEventArgs(Keys.F11))
    End Sub
    Private Sub LblFindCmd_Click(sender As Object, e As EventArgs) Handles LblFindCmd.Click
        ' Ctrl+F arrives as character 6 in KeyPress, not KeyDown, so the find command is replayed
        ' through DGV_KeyPress.
        DGV_KeyPress(DGV, New KeyPressEventArgs(ChrW(6)))
    End Sub

    Private Sub LblClose_MouseHover(sender As Object, e As EventArgs) Handles LblClose.MouseHover
        LblClose.BackColor = Color.Red
        LblClose.ForeColor = Color.White
    End Sub
    Private Sub LblClose_MouseLeave(sender As Object, e As EventArgs) Handles LblClose.MouseLeave
        LblClose.BackColor = lblTitle.BackColor
        LblClose.ForeColor = Color.Yellow
    End Sub
    Private Sub LblClose_Click(sender As Object, e As EventArgs) Handles LblClose.Click
        ' Closing goes through Escape so that DGV_KeyDown's close path is the only one.
        DGV_KeyDown(DGV, New KeyEventArgs(Keys.Escape))
    End Sub
#End Region

#Region "Register, batches and matrix"
    Private Sub btnAll_Enter(sender As Object, e As EventArgs) Handles btnAccept.Enter, btnCancel.Enter, btnRegister.Enter, btnBatchDetail.Enter, btnMatrix.Enter
        ' sender is typed Object, so these colours are set by late binding on whichever listed
        ' button raised the event.
        sender.BackColor = Color.DarkGreen
        sender.ForeColor = Color.Yellow
    End Sub

    Private Sub btnAll_Leave(sender As Object, e As EventArgs) Handles btnAccept.Leave, btnCancel.Leave, btnRegister.Leave, btnBatchDetail.Leave, btnMatrix.Leave
        sender.BackColor = Color.White
        sender.ForeColor = Color.Black
    End Sub

    Private Sub btnChoice_KeyDown(sender As Object, e As KeyEventArgs) Handles btnRegister.KeyDown, btnBatchDetail.KeyDown, btnMatrix.KeyDown
        ' Escape on any choice button closes the panel the same way Cancel does.
        If e.KeyCode = Keys.Escape Then btnCancel_Click(btnCancel, EventArgs.Empty)
    End Sub

    Private Sub btnRegister_Click(sender As Object, e As EventArgs) Handles btnRegister.Click
        panelChoice.Visible = False
        Shadow_Period()
        txtDateFrom.Focus()
    End Sub

    ''' <summary>The period panel over the list, from the year's start to the last inventory bill or challan.</summary>
    Private Sub Shadow_Period()
        panelSelectPeriod.Visible = True
        ' The shadow copies the period panel's size and is offset 15 pixels right and down, so it
        ' shows as a drop shadow. BringToFront keeps the period panel above it.
        panelShadow.Width = panelSelectPeriod.Width
        panelShadow.Height = panelSelectPeriod.Height
        panelShadow.Left = panelSelectPeriod.Left + 15
        panelShadow.Top = panelSelectPeriod.Top + 15
        panelShadow.Visible = True
        panelSelectPeriod.BringToFront()
        txtDateFrom.Text = Format(financialyearfrom, "dd-MM-yyyy")
        ' The end date is the later of the last bill date and the last challan date; on a tie the
        ' bills date is used, which is the same value.
        txtDateTo.Text = Format(IIf(myLastTransactionDateInventoryBills >= myLastTransactionDateInventoryChallan, myLastTransactionDateInventoryBills, myLastTransactionDateInventoryChallan), "dd-MM-yyyy")
    End Sub

    ''' <summary>The item's batches (Batchform's itemform branches).</summary>
    Private Sub btnBatchDetail_Click(sender As Object, e As EventArgs) Handles btnBatchDetail.Click
        panelChoice.Visible = False
        panelShadow.Visible = False
        ' ShadowForm1 is closed and shown again before it aligns Batchform. The list is disabled
        ' only after the batch form is set up and focused, so input goes to Batchform.
        ShadowForm1.Close()
        ShadowForm1.Show()
        Batchform.myItemCode = MyItem.Code
        Batchform.myItemName = MyItem.Billname
        Batchform.myStore = myStore
        Batchform.myStoreName = myStoreName
        Batchform.meLoadFrom = "itemform"
        ShadowForm1.ShadoAlign(Batchform)
        Batchform.DGV.Focus()
        Me.Enabled = False
    End Sub

    ''' <summary>The item's stock by power (OpticalMatirxForm, as the stock status opens it).</summary>
    Private Sub btnMatrix_Click(sender As Object, e As EventArgs) Handles btnMatrix.Click
        panelChoice.Visible = False
        panelShadow.Visible = False
        Me.Enabled = False
        ' The matrix form gets this form and DGV to return to. Matrix_withStock fills it before
        ' Show, and BtnRange is made visible only after Show.
        OpticalMatirxForm.meLoadFrom = Me
        OpticalMatirxForm.meFocusTo = DGV
        OpticalMatirxForm.myItemCode = MyItem.Code
        OpticalMatirxForm.myStore = myStore
        OpticalMatirxForm.myStoreName = myStoreName
        OpticalMatirxForm.Matrix_withStock()
        OpticalMatirxForm.Show()
        OpticalMatirxForm.BtnRange.Visible = True
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Cancel hides every panel that uses the shadow, so it serves the choice panel and the
        ' period panel alike.
        panelChoice.Visible = False
        panelSelectPeriod.Visible = False
        panelShadow.Visible = False
        DGV.Enabled = True
        DGV.Focus()
    End Sub

    ''' <summary>The item's ledger (SingleItemLedgerForm) for the period; none found says so and comes back.</summary>
    Private Sub btnAccept_Click(sender As Object, e As EventArgs) Handles btnAccept.Click
        ' silIndex counts the ledger forms in newSingleItemLedgerForm. A new form takes the next
        ' slot and gives the slot back when it finds no rows.
        silIndex = silIndex + 1
        newSingleItemLedgerForm(silIndex) = New SingleItemLedgerForm
        With newSingleItemLedgerForm(silIndex)
            ' Both boxes use the dd-MM-yyyy pattern that txtDate_Leave checks.
            .myFromDate = DateTime.ParseExact(txtDateFrom.Text, "dd-MM-yyyy", Nothing)
            .myToDate = DateTime.ParseExact(txtDateTo.Text, "dd-MM-yyyy", Nothing)
            .myStore = myStore
            .myStoreName = myStoreName
            .myItemCode = MyItem.Code
            .myItemName = MyItem.Billname
            .myItemPack = Val(MyItem.Pack)
            .myBatchSearch = ""
            .myBatch = ""
            .meLoadFrom = Me.Name
            ' The vouchers are loaded before the form is shown, so the row count below decides
            ' whether it is shown at all.
            .loadVoucherOf_Single_ledgerItem()
        End With
        panelSelectPeriod.Visible = False
        panelShadow.Visible = False
        If newSingleItemLedgerForm(silIndex).DGV.Rows.Count > 0 Then
            Me.Enabled = False
            newSingleItemLedgerForm(silIndex).Show()
            newSingleItemLedgerForm(silIndex).DGV.Focus()
        Else
            newSingleItemLedgerForm(silIndex).Close()
            silIndex = silIndex - 1
            MsgBox("No record found")
            DGV.Enabled = True
            DGV.Focus()
        End If
    End Sub

    Private Sub txtDate_Enter(sender As Object, e As EventArgs) Handles txtDateFrom.Enter, txtDateTo.Enter, txtStock.Enter
        sender.BackColor = Color.DarkGreen
        sender.ForeColor = Color.White
    End Sub

    ''' <summary>An invalid date is refused; one outside the financial year takes the year's other end year (as the stock status).</summary>
    Private Sub txtDate_Leave(sender As Object, e As EventArgs) Handles txtDateFrom.Leave, txtDateTo.Leave
        ' sender is cast to MaskedTextBox, so only masked boxes may be wired to this handler.
        Dim box As MaskedTextBox = sender
        Dim d As Date
        If Not Date.TryParseExact(box.Text, "dd-MM-yyyy", Nothing, Globalization.DateTimeStyles.None, d) Then
            MsgBox("PLEASE FEED A VALID DATE")
            box.Focus()
        ElseIf d < financialyearfrom Then
            ' In dd-MM-yyyy the first six characters are the day, the month and both dashes, so
            ' Mid keeps them and only the year is replaced.
            box.Text = Mid(box.Text, 1, 6) & Year(financialyearto)
        ElseIf d > financialyearto Then
            box.Text = Mid(box.Text, 1, 6) & Year(financialyearfrom)
        End If
        ' These colours are applied even after an invalid date, while focus goes back to the box.
        box.BackColor = Color.LightYellow
        box.ForeColor = Color.DarkGreen
    End Sub

    Private Sub txtDate_KeyDown(sender As Object, e As KeyEventArgs) Handles txtDateFrom.KeyDown, txtDateTo.KeyDown
        If e.KeyCode = Keys.Escape Then
            btnCancel_Click(btnCancel, EventArgs.Empty)
        ElseIf e.KeyCode = Keys.Enter Then
            ' Enter moves from the from-date to the to-date, and then to Accept.
            If sender Is txtDateFrom Then txtDateTo.Focus() Else btnAccept.Focus()
        End If
    End Sub
#End Region

#Region "Filter"
    Private Function FilterBoxes() As TextBox()
        ' The order matters because txtFilter_KeyDown steps through this array. Each odd index is
        ' a value box paired with the match box before it, and index 8 is the upper M.R.P. bound.
        Return {txtCodeType, txtCode, txtNameType, txtName, txtPackType, txtPacking, txtMRPType, txtMrpFrom, txtMrpTo}
    End Function

    Private Sub txtFilter_Enter(sender As Object, e As EventArgs) Handles txtCodeType.Enter, txtCode.Enter, txtNameType.Enter, txtName.Enter, txtPackType.Enter, txtPacking.Enter, txtMRPType.Enter, txtMrpFrom.Enter, txtMrpTo.Enter
        sender.BackColor = Color.Blue
        sender.ForeColor = Color.White
    End Sub

    Private Sub txtFilter_Leave(sender As Object, e As EventArgs) Handles txtCodeType.Leave, txtCode.Leave, txtNameType.Leave, txtName.Leave, txtPackType.Leave, txtPacking.Leave, txtMRPType.Leave, txtMrpFrom.Leave, txtMrpTo.Leave
        sender.BackColor = Color.WhiteSmoke
        sender.ForeColor = Color.Blue
    End Sub

    ''' <summary>The match boxes take Not Req., Exact, In Start or Any Where (M.R.P.: Not Req. or Between) from a key; the M.R.P. boxes take a number.</summary>
    Private Sub txtFilter_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtCodeType.KeyPress, txtCode.KeyPress, txtNameType.KeyPress, txtName.KeyPress, txtPackType.KeyPress, txtPacking.KeyPress, txtMRPType.KeyPress, txtMrpFrom.KeyPress, txtMrpTo.KeyPress
        Dim k As Integer = Asc(e.KeyChar)
        If sender Is txtCodeType Or sender Is txtNameType Or sender Is txtPackType Then
            ChangeTextForAll(Me, k, CType(sender, TextBox), "Not Req.,Exact,In Start,Any Where")
            e.Handled = True
        ElseIf sender Is txtMRPType Then
            ChangeTextForAll(Me, k, txtMRPType, "Not Req.,Between")
            e.Handled = True
        ElseIf sender Is txtMrpFrom Or sender Is txtMrpTo Then
            ' Only digits, the full stop (46) and backspace (8) reach the M.R.P. boxes.
            e.Handled = Not (Char.IsDigit(e.KeyChar) Or k = 46 Or k = 8)
        End If
    End Sub

    ''' <summary>
    ''' Enter moves to the next box (past a value whose match is Not Req.), and on the last one
    ''' filters the list; Up goes back; Escape closes the panel.
    ''' </summary>
    Private Sub txtFilter_KeyDown(sender As Object, e As KeyEventArgs) Handles txtCodeType.KeyDown, txtCode.KeyDown, txtNameType.KeyDown, txtName.KeyDown, txtPackType.KeyDown, txtPacking.KeyDown, txtMRPType.KeyDown, txtMrpFrom.KeyDown, txtMrpTo.KeyDown
        Dim boxes As TextBox() = FilterBoxes()
        ' i is -1 if sender is not in the array, so Enter would then start at the first box.
        Dim i As Integer = Array.IndexOf(boxes, sender)
        If e.KeyCode = Keys.Escape Then
            Filter_Close()
        ElseIf e.KeyCode = Keys.Enter Then
            e.Handled = True
            ' The loop skips hidden boxes, any value box whose match box says Not Req., and the
            ' upper M.R.P. box when its match says Not Req. For example, Enter on txtCodeType set
            ' to Not Req. goes from index 0 past txtCode to txtNameType at 2. Passing the last box
            ' applies the filter.
            Do
                i += 1
                If i >= boxes.Length Then
                    Filter_Apply()
                    Exit Sub
                End If
            Loop Until boxes(i).Visible AndAlso Not (i Mod 2 = 1 AndAlso boxes(i - 1).Text = "Not Req.") AndAlso Not (i = 8 AndAlso txtMRPType.Text = "Not Req.")
            boxes(i).Focus()
        ElseIf e.KeyCode = Keys.Up And i > 0 Then
            boxes(i - 1).Focus()
        End If
    End Sub

    Private Sub Filter_Close()
        panelFilter.Visible = False
        panelShadow.Visible = False
        DGV.Enabled = True
        DGV.Focus()
    End Sub

    ''' <summary>The list keeps its own filter and shows the items whose code, name and packing match and whose M.R.P. is in the range.</summary>
    Private Sub Filter_Apply()
        ' f starts from filt, so the list's base filter is always kept and the boxes only narrow
        ' it.
        Dim f As String = filt
        ' add joins each condition with "and", or starts the string when f is empty or blank.
        Dim add = Sub(cond As String) f = IIf(f.Trim.Length > 0, f & " and ", "") & cond
        ' Each tuple pairs a match box with its value box and the column it filters: txtCode
        ' filters name, txtName filters billname and txtPacking filters packing.
        For Each t As Tuple(Of TextBox, TextBox, String) In {Tuple.Create(txtCodeType, txtCode, "name"), Tuple.Create(txtNameType, txtName, "billname"), Tuple.Create(txtPackType, txtPacking, "packing")}
            ' Quotes are doubled for the filter literal, and * is bracketed so a typed asterisk
            ' matches itself in like patterns; 5*10 becomes 5[*]10.
            Dim v As String = t.Item2.Text.Trim.Replace("'", "''").Replace("*", "[*]")
            If Not t.Item1.Visible OrElse t.Item1.Text = "Not Req." OrElse v.Length = 0 Then Continue For
            Select Case t.Item1.Text
                Case "Exact" : add(t.Item3 & "='" & v & "'")
                Case "In Start" : add(t.Item3 & " like '" & v & "%'")
                ' Any Where, and any other match text, falls through to the contains pattern.
                Case Else : add(t.Item3 & " like '%" & v & "%'")
            End Select
        Next
        ' Val turns a blank bound into 0, so Between with both boxes empty gives mrp>=0 and
        ' mrp<=0.
        If txtMRPType.Text = "Between" Then add("mrp>=" & Val(txtMrpFrom.Text) & " and mrp<=" & Val(txtMrpTo.Text))
        ' The cast requires the grid's DataSource to be a DataView.
        CType(DGV.DataSource, DataView).RowFilter = f
        lblSearch.Text = ""
        Filter_Close()
        If DGV.Rows.Count > 0 Then DGV.CurrentCell = DGV.Rows(0).Cells("billname")
    End Sub
#End Region

#Region "Search method and stock"
    Private Sub txtSeachMethod_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtSeachMethod.KeyPress
        ' FIND CODE is offered only when Setting.Itmcode is not N.
        ChangeTextForAll(Me, Asc(e.KeyChar), txtSeachMethod, "FIND TEXT ANYWHERE,FIND NAME" & IIf(Setting.Itmcode <> "N", ",FIND CODE", ""))
        e.Handled = True
    End Sub

    ''' <summary>Enter keeps the search method chosen (the user's setting) and lists again; Escape leaves it.</summary>
    Private Sub txtSeachMethod_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSeachMethod.KeyDown
        If e.KeyCode <> Keys.Escape And e.KeyCode <> Keys.Enter Then Exit Sub
        panelShadow.Visible = False
        panelChangeSearch.Visible = False
        ' Nothing is written or relisted when the text still equals oldIndex.
        If e.KeyCode = Keys.Enter And txtSeachMethod.Text <> oldIndex Then
            Dim mode As String = IIf(txtSeachMethod.Text = "FIND NAME", "I", IIf(txtSeachMethod.Text = "FIND CODE" And Setting.Itmcode <> "N", "C", "A"))
            Label4.Text = IIf(mode = "I", "        Find Name :<", IIf(mode = "C", "        Find Code :<", "Find Text Anywhere:<"))
            UpdateUserSetting(usid, "mf1", 1, 1, mode)
            GetUserSetting(usid)
            ' After the settings are read again, uset_ItemIndex chooses the column searched: C
            ' gives name, and anything else gives billname.
            fldName = IIf(uset_ItemIndex = "C", "name", "billname")
            ItemList_grid()
            lblSearch.Text = ""
        End If
        DGV.Enabled = True
        DGV.Focus()
    End Sub

    Private Sub txtStock_Leave(sender As Object, e As EventArgs) Handles txtStock.Leave
        sender.BackColor = BackColor
        sender.ForeColor = Color.Blue
    End Sub

    ''' <summary>Insert's stock box: Enter keeps the item's opening stock (its balance follows), Escape leaves it; it takes a number.</summary>
    Private Sub txtStock_KeyDown(sender As Object, e As KeyEventArgs) Handles txtStock.KeyDown
        If e.KeyCode = Keys.Escape Then
            txtStock.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        ElseIf e.KeyCode = Keys.Enter Then
            ' The box holds the new total stock, and change is its difference from the row's
            ' balance. For example, a balance of 40 and an entry of 55 add 15 to both opening and
            ' balance.
            Dim row As DataRowView = DGV.CurrentRow.DataBoundItem
            Dim change As Double = Val(txtStock.Text) - Val(row("balance") & String.Empty)
            ' Using closes the connection even if the update throws.
            Using cn As New OleDbConnection(connectionString)
                cn.Open()
                ' OleDb binds the three ? marks by position, so the parameters are added in that
                ' order and their names do not matter.
                Dim cmd As New OleDbCommand("update items set opening=opening+?,balance=balance+? where code=?", cn)
                cmd.Parameters.AddWithValue("@op", change)
                cmd.Parameters.AddWithValue("@bl", change)
                cmd.Parameters.AddWithValue("@code", row("code"))
                cmd.ExecuteNonQuery()
            End Using
            ' The bound row is updated to match the database write without a reload. balance is
            ' set to the typed total, which equals the old balance plus change.
            row("opening") = Val(row("opening") & String.Empty) + change
            row("balance") = Val(txtStock.Text)
            txtStock.Visible = False
            DGV.Enabled = True
            DGV.Focus()
            e.Handled = True
        End If
    End Sub
#End Region

End Class
