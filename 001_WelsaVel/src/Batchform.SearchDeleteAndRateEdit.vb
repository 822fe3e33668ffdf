' Provides the interactive parts of the batch grid form: a prefix search over batch numbers, a
' date panel that opens a single-item ledger for the current batch, batch deletion, and overlay
' boxes for editing rates, stock and sale quantities. All of them act on the current row of DGV
' together with the form-level item and store values (myItemCode, myItemName, myStore). Shadow
' shows a panel with an offset backing panel, and the Escape, Cancel and Accept paths hide it
' again and return focus to the grid. Database writes use OleDb commands with positional ?
' parameters, so the order of the AddWithValue calls must match the order of the placeholders.
Imports System.Data.OleDb
Partial Friend Class Batchform
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Compares the first X characters of each batchno with the trimmed search text. The first
    ''' match becomes the selected row, its current cell is set to mrp, and the grid scrolls so up
    ''' to three rows above it stay visible: a match at row 10 makes row 7 the first displayed, and
    ''' a match at row 2 makes it row 0. With empty search text X is 0, so every row matches: row 0
    ''' is selected and no row is recoloured.
    ''' </summary>
    Public Sub DirectSearch()
        Dim flg As Integer
        Dim n As Integer
        flg = 0

        ' X is a form-level field, so the search length set here stays visible to other code in
        ' the class.
        X = Len(Trim(lblSearch.Text))

        For n = 0 To DGV.Rows.Count - 1
            ' flg makes only the first match move the selection and the scroll position; later
            ' matches are only recoloured by the next check.
            If Strings.Left(DGV("batchno", n).Value, X) = Trim(lblSearch.Text) And flg = 0 Then
                DGV.Rows(n).Selected = True
                DGV.CurrentCell = DGV.Rows(n).Cells("mrp")
                DGV.FirstDisplayedScrollingRowIndex = IIf(n > 3, n - 3, 0)
                If X > 0 Then
                    DGV.Rows(n).DefaultCellStyle.ForeColor = Me.ColorMybaseSelectedForeDGV
                End If
                flg = 1
            End If
            ' Every matching row gets the highlight colour, for example each batch starting with
            ' "AB1" when the search is "AB1".
            If Strings.Left(DGV("batchno", n).Value, X) = Trim(lblSearch.Text) And X > 0 Then
                DGV.Rows(n).DefaultCellStyle.ForeColor = Me.ColorMybaseSelectedForeDGV
            End If
        Next
    End Sub

    ''' <summary>
    ''' Shared by both date boxes: it highlights the box and sends Home so the caret starts at the
    ''' first character of the masked text.
    ''' </summary>
    Private Sub txtDateFrom_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDateFrom.Enter, txtDateTo.Enter
        sender.BackColor = Color.DarkGreen
        sender.ForeColor = Color.White

        SendKeys.Send("{Home}")
    End Sub
    Private Sub txtDateFrom_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDateFrom.Leave
        ' An invalid date shows a message and takes focus back. A valid date outside
        ' financialyearfrom..financialyearto is handed to SwapDateIntoFinancialYear. The colours
        ' are restored in both cases.
        If IsDate(txtDateFrom.Text) = False Then
            MsgBox("PLEASE FEED A VALID DATE")
            txtDateFrom.Focus()
        ElseIf Convert.ToDateTime(txtDateFrom.Text) < financialyearfrom Or Convert.ToDateTime(txtDateFrom.Text) > financialyearto Then
            SwapDateIntoFinancialYear(txtDateFrom)
        End If
        sender.BackColor = Color.LightYellow
        sender.ForeColor = Color.DarkGreen
    End Sub
    Private Sub txtDateTo_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDateTo.Leave
        ' Same checks as for the from date, applied to the to date.
        If IsDate(txtDateTo.Text) = False Then
            MsgBox("PLEASE FEED A VALID DATE")
            txtDateTo.Focus()
        ElseIf Convert.ToDateTime(txtDateTo.Text) < financialyearfrom Or Convert.ToDateTime(txtDateTo.Text) > financialyearto Then
            SwapDateIntoFinancialYear(txtDateTo)
        End If
        sender.BackColor = Color.LightYellow
        sender.ForeColor = Color.DarkGreen
    End Sub
    Private Sub txtDateFrom_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDateFrom.KeyDown
        ' Escape closes the period panel and its shadow and gives the grid back its focus; Enter
        ' moves on to the to date.
        If e.KeyCode = Keys.Escape Then
            panelSelectPeriod.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        End If
        If e.KeyCode = Keys.Enter Then
            txtDateTo.Focus()
        End If
    End Sub
    Private Sub txtDateTo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtDateTo.KeyDown
        ' Escape cancels as in the from box; Enter moves focus to Accept.
        If e.KeyCode = Keys.Escape Then
            panelSelectPeriod.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        End If
        If e.KeyCode = Keys.Enter Then
            btnAccept.Focus()
        End If
    End Sub
    Private Sub btnAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAccept.Click
        ' The masked date text may be incomplete or not a valid date; nothing is opened in that case.
        Dim fromDate As DateTime
        Dim toDate As DateTime
        ' Both dates must parse before anything is created.
        If Not DateTime.TryParse(txtDateFrom.Text, fromDate) OrElse Not DateTime.TryParse(txtDateTo.Text, toDate) Then
            MsgBox("Invalid date")
            Exit Sub
        End If
        ' silIndex is raised before the form is created, so each ledger opened here gets a new
        ' slot in newSingleItemLedgerForm.
        silIndex = silIndex + 1

        newSingleItemLedgerForm(silIndex) = New SingleItemLedgerForm
        newSingleItemLedgerForm(silIndex).myFromDate = fromDate
        newSingleItemLedgerForm(silIndex).myToDate = toDate
        newSingleItemLedgerForm(silIndex).myStore = myStore
        newSingleItemLedgerForm(silIndex).myStoreName = myStoreName

        newSingleItemLedgerForm(silIndex).myItemCode = myItemCode
        newSingleItemLedgerForm(silIndex).myItemName = myItemName
        newSingleItemLedgerForm(silIndex).myBatchSearch = "yes"
        ' The batch comes from the current grid row, so a row must be current when Accept is
        ' pressed.
        newSingleItemLedgerForm(silIndex).myBatch = DGV("batchno", DGV.CurrentRow.Index).Value
        ' InStr returns a position and 0 when the text is absent; Or with the Boolean gives a
        ' nonzero result, which counts as True, if either test holds. For example, a position of 3
        ' Or False gives 3.
        If InStr(comptype, "OPTICAL") Or (Setting.ShoeDistributorsWorking = "Y") Then
            ' Appending "" turns a null cell value into an empty string before the lens fields are
            ' assigned.
            newSingleItemLedgerForm(silIndex).mySph = DGV("sph", DGV.CurrentRow.Index).Value & ""
            newSingleItemLedgerForm(silIndex).myCyl = DGV("cyl", DGV.CurrentRow.Index).Value & ""
            newSingleItemLedgerForm(silIndex).myAxis = DGV("axis", DGV.CurrentRow.Index).Value & ""
            newSingleItemLedgerForm(silIndex).myAdd = DGV("addd", DGV.CurrentRow.Index).Value & ""
        End If
        newSingleItemLedgerForm(silIndex).meLoadFrom = Me.Name & meLoadFrom
        ' The ledger data is loaded before the form is shown, so its row count below decides
        ' whether it is shown at all.
        newSingleItemLedgerForm(silIndex).loadVoucherOf_Single_ledgerItem()

        panelSelectPeriod.Visible = False
        panelShadow.Visible = False

        ' The ledger is shown only when it has rows. This form stays disabled behind it, or it is
        ' closed with ShadowForm1 when it was opened from stockstatus.
        If newSingleItemLedgerForm(silIndex).DGV.Rows.Count > 0 Then
            Me.Enabled = False
            newSingleItemLedgerForm(silIndex).Show()
            newSingleItemLedgerForm(silIndex).DGV.Focus()

            If meLoadFrom = "stockstatus" Then
                Me.Close()
                ShadowForm1.Close()
            Else
                Me.Enabled = False
            End If
            Exit Sub
        Else
            ' With no ledger rows, a message is shown and the grid becomes usable again.
            panelSelectPeriod.Visible = False
            MsgBox("No record found")
            DGV.Enabled = True
            DGV.Focus()
        End If
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        panelSelectPeriod.Visible = False
        panelShadow.Visible = False

        DGV.Enabled = True
        DGV.Focus()
    End Sub
    ''' <summary>
    ''' Deletes the probat row for the current item and the current row's tempid, then reloads the
    ''' grid. The two positional parameters must stay in the order of the two ? marks.
    ''' </summary>
    Private Sub DeleteBatch()
        Dim cn As New OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()

        Dim cmd As New OleDbCommand
        cmd.Connection = cn


        cmd.CommandText = "delete from probat where code=? And tempid=?"
        cmd.Parameters.AddWithValue("@code", myItemCode)
        cmd.Parameters.AddWithValue("@tempid", DGV("tempid", DGV.CurrentRow.Index).Value)

        cmd.ExecuteNonQuery()

        If Setting.AskExtraItemDetail = "Y" Or Setting.AskExtraItemDetail = "I" Or Setting.AskExtraItemDetail = "R" Then
            cmd.Parameters.Clear()
            cmd.CommandText = "delete from subDis where info1=?"
            cmd.Parameters.AddWithValue("@info1", DGV("batchno", DGV.CurrentRow.Index).Value & "")
            cmd.ExecuteNonQuery()
        End If

        cn.Close()

        BatchList_grid()
    End Sub
    ''' <summary>
    ''' Shows the named panel with a same-sized shadow panel placed 15 pixels right and down.
    ''' BringToFront keeps the shadow behind the panel. Any other name does nothing.
    ''' </summary>
    Private Sub Shadow(ByVal frm As String)
        If frm = "rates" Then
            panelRates.Visible = True
            panelShadow.Width = panelRates.Width
            panelShadow.Height = panelRates.Height
            panelShadow.Left = panelRates.Left + 15
            panelShadow.Top = panelRates.Top + 15
            panelShadow.Visible = True
            panelRates.BringToFront()
        ElseIf frm = "select" Then
            panelSelectPeriod.Visible = True
            panelShadow.Width = panelSelectPeriod.Width
            panelShadow.Height = panelSelectPeriod.Height
            panelShadow.Left = panelSelectPeriod.Left + 15
            panelShadow.Top = panelSelectPeriod.Top + 15
            panelShadow.Visible = True
            panelSelectPeriod.BringToFront()
        End If
    End Sub
    ''' <summary>
    ''' Fills the rate boxes from grid row sn, each formatted with Setting.Deci decimals. For
    ''' example, Deci 2 gives the format "0.00", which turns 12.5 into "12.50". Any exception is
    ''' shown in a message box instead of being raised.
    ''' </summary>
    Private Sub Modify_rates()
        Try
            Shadow("rates")
            lblHeaderRates.Text = "Rates for : " & myItemName
            txtArate.Text = Format(Val(DGV("ratea", sn).Value), "0." & New String("0", Setting.Deci))
            txtBrate.Text = Format(Val(DGV("rateb", sn).Value), "0." & New String("0", Setting.Deci))
            txtCrate.Text = Format(Val(DGV("ratec", sn).Value), "0." & New String("0", Setting.Deci))
            txtDrate.Text = Format(Val(DGV("rated", sn).Value), "0." & New String("0", Setting.Deci))
            txtErate.Text = Format(Val(DGV("ratee", sn).Value), "0." & New String("0", Setting.Deci))
            txtFrate.Text = Format(Val(DGV("ratef", sn).Value), "0." & New String("0", Setting.Deci))
            txtGrate.Text = Format(Val(DGV("rateg", sn).Value), "0." & New String("0", Setting.Deci))
            txtHrate.Text = Format(Val(DGV("rateh", sn).Value), "0." & New String("0", Setting.Deci))
            txtIrate.Text = Format(Val(DGV("ratei", sn).Value), "0." & New String("0", Setting.Deci))
            txtMRP.Text = Format(Val(DGV("mrp", sn).Value), "0." & New String("0", Setting.Deci))
            txtPurRate.Text = Format(Val(DGV("prate", sn).Value), "0." & New String("0", Setting.Deci))
            txtCost.Text = Format(Val(DGV("lprate", sn).Value), "0." & New String("0", Setting.Deci))
            txtMRP.Focus()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    ''' <summary>
    ''' Key 27 (Escape) closes the rates panel. Key 13 (Enter) saves through updateRateList on the
    ''' box whose TabIndex is 13 and tabs forward on any other box. Key 38 (Up) tabs backward, and
    ''' key 34 (PageDown) saves from any box.
    ''' </summary>
    Private Sub AllText_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtArate.KeyDown, txtBrate.KeyDown, txtCrate.KeyDown, txtDrate.KeyDown, txtErate.KeyDown, txtFrate.KeyDown, txtGrate.KeyDown, txtHrate.KeyDown, txtIrate.KeyDown, txtMRP.KeyDown, txtPurRate.KeyDown, txtCost.KeyDown
        Dim keycode As Short = e.KeyCode
        Dim senderTabIndex As Integer = sender.tabIndex

        If keycode = 27 Then panelRates.Visible = False : panelShadow.Visible = False : DGV.Enabled = True : DGV.Focus() : Exit Sub
        If keycode = 13 Then
            If sender.TabIndex = 13 Then
                updateRateList()
            Else
                SendKeys.Send("{Tab}")
            End If
        End If

        If keycode = 38 Then SendKeys.Send("+{Tab}")
        If keycode = 34 Then updateRateList()
    End Sub
    Private Sub AllText_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtArate.KeyPress, txtBrate.KeyPress, txtCrate.KeyPress, txtDrate.KeyPress, txtErate.KeyPress, txtFrate.KeyPress, txtGrate.KeyPress, txtHrate.KeyPress, txtIrate.KeyPress, txtMRP.KeyPress, txtPurRate.KeyPress, txtCost.KeyPress
        ' Character 19 is Ctrl+S, which saves the rates from any box.
        If Asc(e.KeyChar) = 19 Then updateRateList()
    End Sub
    ''' <summary>
    ''' Home followed by Shift+End selects the whole text, so typing replaces the old value. For the
    ''' sale quantity box the main window's status text lists the available function keys.
    ''' </summary>
    Private Sub AllText_Enter(ByVal Sender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtArate.Enter, txtBrate.Enter, txtCrate.Enter, txtDrate.Enter, txtErate.Enter, txtFrate.Enter, txtGrate.Enter, txtHrate.Enter, txtIrate.Enter, txtMRP.Enter, txtPurRate.Enter, txtCost.Enter, txtSaleQty.Enter, txtStock.Enter
        Sender.BackColor = Color.Blue
        Sender.ForeColor = Color.White
        SendKeys.Send("{Home}+{End}")
        If Sender.Name = txtSaleQty.Name Then
            MainMdi.ssCommand.Text = "F2-New     F3-Modify     F4-Ledger     F6-All Rates     F10-Balance"
        End If
    End Sub
    Private Sub txtSaleQty_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSaleQty.KeyDown
        Dim KeyCode As Integer = CInt(e.KeyCode)
        ' F10 toggles meBalanceOnly, reloads the grid and clears the search text.
        If e.KeyCode = Keys.F10 Then

            If meBalanceOnly = "yes" Then
                meBalanceOnly = "no"
                BatchList_grid()
            Else
                meBalanceOnly = "yes"
                BatchList_grid()
            End If
            lblSearch.Text = ""
            e.Handled = True
        End If

        ' Down arrow moves to the next row's saleQty cell and refreshes the dependent display
        ' through DGV_SelectionChanged. Nothing moves on the last row.
        If KeyCode = 40 Then
            If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("saleQty")
                DGV_SelectionChanged(DGV, New System.EventArgs)

                ' The box is placed over the current row assuming 25-pixel rows: row 8 with row 5
                ' first displayed puts it at DGV.Top + 75.
                txtSaleQty.Top = DGV.Top + (Val(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 25)
                ' Only a positive stored quantity is shown; zero or blank leaves the box empty.
                If Val(DGV("saleQty", DGV.CurrentRow.Index).Value) > 0 Then
                    txtSaleQty.Text = DGV("saleQty", DGV.CurrentRow.Index).Value
                Else
                    txtSaleQty.Text = ""
                End If
                e.Handled = True
            End If
        ElseIf KeyCode = 38 Then
            ' Up arrow mirrors Down and stops at row 0.
            If DGV.CurrentRow.Index > 0 Then
                DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index - 1).Cells("saleQty")
                DGV_SelectionChanged(DGV, New System.EventArgs)

                txtSaleQty.Top = DGV.Top + (Val(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 25)
                If Val(DGV("saleQty", DGV.CurrentRow.Index).Value) > 0 Then
                    txtSaleQty.Text = DGV("saleQty", DGV.CurrentRow.Index).Value
                Else
                    txtSaleQty.Text = ""
                End If
                e.Handled = True
            End If
        ElseIf KeyCode = 27 Then
            ' Escape closes this form and the shadow form, re-enables the transaction form at
            ' TFindex, and resets that form's batch entry to a new batch.
            ShadowForm1.Close()
            Me.Close()
            checknewbatch = CheckState.Checked
            newTranForm(TFindex).Enabled = True
            newTranForm(TFindex).VISIBLETEXT()

            newTranForm(TFindex).txtItemBatch.Text = ""
            newTranForm(TFindex).txtItemBatch.Focus()
            newTranForm(TFindex).MyBatch = "new"
            newTranForm(TFindex).update_itemdetail(False)
        ElseIf KeyCode = 13 Then
            ' Enter stores the typed quantity with Setting.DeciStock decimals and moves down. On
            ' the last row it calls Save_in_Start instead.
            DGV("saleQty", DGV.CurrentRow.Index).Value = Format(Val(txtSaleQty.Text), "0." & New String("0", Setting.DeciStock))
            If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("saleQty")
                DGV_SelectionChanged(DGV, New System.EventArgs)

                txtSaleQty.Top = DGV.Top + (Val(DGV.CurrentRow.Index - DGV.FirstDisplayedScrollingRowIndex) * 25)
                If Val(DGV("saleQty", DGV.CurrentRow.Index).Value) > 0 Then
                    txtSaleQty.Text = DGV("saleQty", DGV.CurrentRow.Index).Value
                Else
                    txtSaleQty.Text = ""
                End If
            Else
                Save_in_Start()
            End If
        End If
    End Sub
    Private Sub txtSaleQty_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSaleQty.KeyPress
        ' Ctrl+S (character 19) saves from any row.
        If Asc(e.KeyChar) = 19 Then
            Save_in_Start()
        End If
    End Sub
    Private Sub txtStock_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtStock.KeyDown
        Dim KeyCode As Integer = CInt(e.KeyCode)
        If e.KeyCode = 27 Then
            txtStock.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        ElseIf e.KeyCode = 13 Then
            Dim getfieldnames = String.Empty
            ' On a String, = Nothing is also true for "", so an empty store name updates opening
            ' and balance. Entering 10 with B_Y 3 and O_Y 1 sets opening to 8 and balance to 10.
            If myStore = Nothing Then
                getfieldnames = "opening=?-B_Y+O_Y,balance=?"
            ElseIf myStore.Length > 0 Then
                ' In a store, STQ_ is set to the entered quantity and STO_ absorbs the difference.
                ' Example: STO_=4, STQ_=10, entry 7 gives STO_=4+(7-10)=1 and STQ_=7.
                getfieldnames = "STO_" & myStore & "=STO_" & myStore & "+(?-STQ_" & myStore & "),STQ_" & myStore & "=?"
            Else
                getfieldnames = "opening=?-B_Y+O_Y,balance=?"
            End If

            Dim cn As New OleDbConnection(connectionString)
            cn.Open()
            Dim cmd As New OleDbCommand With {.Connection = cn, .CommandText = "update probat set " & getfieldnames & " where code=? and tempId=? "}
            ' Both quantity parameters carry the same value, so either SET form gets the entered
            ' quantity for its two ? marks; code and tempId follow in the order of the WHERE
            ' clause.
            cmd.Parameters.AddWithValue("@op", Val(txtStock.Text))
            cmd.Parameters.AddWithValue("@bl", Val(txtStock.Text))
            cmd.Parameters.AddWithValue("@code", DGV("code", DGV.CurrentRow.Index).Value)
            cmd.Parameters.AddWithValue("@tempId", DGV("tempId", DGV.CurrentRow.Index).Value)
            cmd.ExecuteNonQuery()
            cn.Close()
            ' The grid cell is updated in place instead of reloading the grid, and
            ' DGV_SelectionChanged is then called to refresh the dependent display.
            DGV("balance", DGV.CurrentRow.Index).Value = Val(txtStock.Text)
            txtStock.Visible = False
            DGV.Enabled = True
            DGV.Focus()
            DGV_SelectionChanged(DGV, New System.EventArgs)
        End If

        ' Keys outside the digit key codes, other than 46 and 8, set Handled. This also applies to
        ' Enter and Escape after they have been processed above.
        If KeyCode < 48 Or KeyCode > 57 Then
            If KeyCode <> 46 Then
                If KeyCode <> 8 Then KeyCode = 0
            End If
        End If
        If KeyCode = 0 Then e.Handled = True
    End Sub
    Private Sub txtStock_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtStock.KeyPress
        ' Only digits, "." and control characters get through. Several dots can be typed, and Val
        ' then reads only the leading number: "1.2.3" gives 1.2.
        If Not Char.IsDigit(e.KeyChar) And e.KeyChar <> "."c And Not Char.IsControl(e.KeyChar) Then e.Handled = True
    End Sub
    ''' <summary>
    ''' Restores the normal colours and passes the box to formatofnumbers when focus leaves a rate
    ''' or sale quantity box.
    ''' </summary>
    Private Sub AllText_Leave(ByVal Sender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtArate.Leave, txtBrate.Leave, txtCrate.Leave, txtDrate.Leave, txtErate.Leave, txtFrate.Leave, txtGrate.Leave, txtHrate.Leave, txtIrate.Leave, txtMRP.Leave, txtPurRate.Leave, txtCost.Leave, txtSaleQty.Leave
        Sender.BackColor = Color.Cornsilk
        Sender.ForeColor = Color.Blue
        formatofnumbers(Sender)
    End Sub
End Class
