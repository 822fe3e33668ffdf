' Loads account messages, lays out the import form and handles its keyboard and mouse events.
' AlignMe runs on form load and chooses one of three layouts from meLoadAs: sale or purchase shows
' the DGV import grid, and any other value shows the DGV_Accounts message grid. Load_DGV_Accounts
' fills DGV_Accounts with each open account followed by its sub rows. Shadow opens a centred
' pop-up panel with a drop shadow, and the key handlers close that panel again and re-enable the
' grid that opened it. The check column in DGV is the selection that btnDownloadOrder acts on.
Imports System.Data.OleDb
Partial Public Class SaleImportForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds DGV_Accounts as a two-level list: a "main" row for each general_accounts record with
    ''' status 'N', followed right away by its general_accounts_sub rows, which are matched on gaid.
    ''' The rowType cell tells the two kinds apart for the F2 handler.
    ''' </summary>
    Sub Load_DGV_Accounts()
        lblMsg1.Text = "LOADING MESSAGES"
        Refresh()
        ' Shadow shows the loading panel and repaints at once, so the message is visible while the
        ' queries below block the UI thread.
        Shadow("message")
        DataBaseforImport()
        DGV_Accounts.RowTemplate.Height = 28
        Create_DGV_Accounts_column()
        FormatDataGridView(DGV_Accounts, StyleGrid.Bold, colorMybaseBack, "Courier New", colorMybaseTextFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 6)
        ' The alternating row colour is the base back colour raised by 5 on each channel, for
        ' example (30,40,50) becomes (35,45,55), which gives a faint stripe.
        DGV_Accounts.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromOle(RGB(colorMybaseBack.R + 5, colorMybaseBack.G + 5, colorMybaseBack.B + 5))
        Me.Refresh()
        Try

            Dim cmdh As New OleDbCommand
            Dim da As OleDbDataAdapter
            Dim ds As DataSet
            Dim dt As DataTable
            'Challan_Orders
            cmdh = New OleDbCommand
            cmdh.Connection = ImportCon
            cmdh.CommandText = "select * from general_accounts where status='N' "
            da = New OleDbDataAdapter(cmdh)
            ds = New DataSet
            ' Only the main accounts are filtered by status. The sub table is read in full and
            ' filtered in memory, one parent at a time.
            da.Fill(ds, "order")

            cmdh = New OleDbCommand
            cmdh.Connection = ImportCon
            cmdh.CommandText = "select * from general_accounts_sub "
            da = New OleDbDataAdapter(cmdh)
            dt = New DataTable
            da.Fill(dt)

            For Each dmain As DataRow In ds.Tables("order").Rows
                DGV_Accounts.Rows.Add()
                ' Convert.ToDateTime throws on a null entry_date. The Catch then shows the error,
                ' and the grid stays partly filled with the loading panel still visible.
                DGV_Accounts.Rows(DGV_Accounts.Rows.Count - 1).Cells("msgdate").Value = Format(Convert.ToDateTime(dmain("entry_date")), "dd-MM-yyyy")
                DGV_Accounts.Rows(DGV_Accounts.Rows.Count - 1).Cells("lname").Value = dmain("cust_name")
                ' Concatenating with "" turns a DBNull field into an empty string, so the cell
                ' never holds DBNull.
                DGV_Accounts.Rows(DGV_Accounts.Rows.Count - 1).Cells("city").Value = dmain("cust_city") & ""
                DGV_Accounts.Rows(DGV_Accounts.Rows.Count - 1).Cells("add").Value = dmain("cust_add") & ""
                ' Val returns 0 for a non-numeric value, and "0.00" fixes two decimals, so 1250.5
                ' is shown as "1250.50".
                DGV_Accounts.Rows(DGV_Accounts.Rows.Count - 1).Cells("amount").Value = Format(Val(dmain("advance_amt")), "0.00")
                DGV_Accounts.Rows(DGV_Accounts.Rows.Count - 1).Cells("remark").Value = dmain("mode") & " " & dmain("bank_details")
                DGV_Accounts.Rows(DGV_Accounts.Rows.Count - 1).Cells("gaid").Value = dmain("gaid")
                DGV_Accounts.Rows(DGV_Accounts.Rows.Count - 1).Cells("rowType").Value = "main"
                ' The Select filter is built from the parent's gaid, so sub rows are listed only
                ' under the parent with that gaid. If the sub table has no match, the parent gets
                ' no child rows.
                For Each drow As DataRow In dt.Select("gaid=" & dmain("gaid"))
                    DGV_Accounts.Rows.Add()
                    DGV_Accounts.Rows(DGV_Accounts.Rows.Count - 1).Cells("msgdate").Value = Format(Convert.ToDateTime(drow("entry_date")), "dd-MM-yyyy")
                    DGV_Accounts.Rows(DGV_Accounts.Rows.Count - 1).Cells("lname").Value = drow("gtype") & " --> " & drow("gno")
                    DGV_Accounts.Rows(DGV_Accounts.Rows.Count - 1).Cells("type").Value = drow("gtype") & ""
                    DGV_Accounts.Rows(DGV_Accounts.Rows.Count - 1).Cells("sno").Value = drow("gno") & ""
                    DGV_Accounts.Rows(DGV_Accounts.Rows.Count - 1).Cells("add").Value = ""
                    ' Sub rows copy the parent's name, address and city into the SUB* columns,
                    ' because their own lname cell holds "type --> number" instead.
                    DGV_Accounts.Rows(DGV_Accounts.Rows.Count - 1).Cells("SUBlname").Value = dmain("cust_name")
                    DGV_Accounts.Rows(DGV_Accounts.Rows.Count - 1).Cells("SUBadd").Value = dmain("cust_add")
                    DGV_Accounts.Rows(DGV_Accounts.Rows.Count - 1).Cells("SUBcity").Value = dmain("cust_city")
                    DGV_Accounts.Rows(DGV_Accounts.Rows.Count - 1).Cells("amount").Value = Format(Val(drow("advance_amt")), "0.00")
                    DGV_Accounts.Rows(DGV_Accounts.Rows.Count - 1).Cells("remark").Value = drow("mode") & "  " & drow("remarks")
                    DGV_Accounts.Rows(DGV_Accounts.Rows.Count - 1).Cells("gaid").Value = drow("gaid")
                    DGV_Accounts.Rows(DGV_Accounts.Rows.Count - 1).Cells("rowType").Value = "sub"
                    DGV_Accounts.Rows(DGV_Accounts.Rows.Count - 1).DefaultCellStyle.ForeColor = Color.BlueViolet
                    DGV_Accounts.Rows(DGV_Accounts.Rows.Count - 1).DefaultCellStyle.Font = New Font("Courier New", 12, FontStyle.Italic)
                Next

            Next
            If DGV_Accounts.Rows.Count > 0 Then
                ' Setting CurrentCell on the first row gives the grid a current row before the
                ' selection handler below reads it.
                DGV_Accounts.CurrentCell = DGV_Accounts.Rows(0).Cells("lname")
            End If
            panelMessage.Visible = False
            panelShadow.Visible = False
            DGV_Accounts.Enabled = True
            DGV_Accounts.Focus()
            ' Calling the selection handler directly fills the detail labels for the first row
            ' without waiting for a user event.
            DGV_Accounts_SelectionChanged(DGV_Accounts, New System.EventArgs)
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Sizes the form to mainwidth by mainheight2 - 1 at the top left corner and applies the window
    ''' colour scheme. It then builds the layout that meLoadAs selects. Centring the pop-up panels
    ''' and the last overrides for particular meLoadFor values come after the mode layout, so they
    ''' win over it.
    ''' </summary>
    Sub AlignMe()
        Call Load_Color_From_ColorMenu(ColorMenu.Window1)
        colorMybaseBack = ColorFormBack
        colorMybaseLabelFore = ColorLableFore
        colorMybaseTextFore = ColorTextFore
        colorMybaseSelectedBack = ColorSelectedBack
        colorMybaseSelectedFore = ColorSelectedFore
        ColorMybaseSelectedForeDGV = ColorSelectedForeDGV


        Me.Left = 0
        Me.Top = 0
        Me.Width = mainwidth
        Me.Height = mainheight2 - 1
        Me.BackColor = colorMybaseBack

        If meLoadAs = "sale" Then
            lblTitle.Text = "IMPORT SALES for " & meLoadFor
            panelHeaderAccounts.Visible = False
            DGV_Accounts.Visible = False
            btnClearMessage.Visible = False
            btnDeleteMessage.Visible = False
            panelHeader.Visible = True
            panelHeader.Top = lblTitle.Height - 1
            panelHeader.Left = 0
            panelHeader.Width = Me.Width
            lblDate.Left = 40
            lblNo.Width = 200
            lblNo.Left = lblDate.Left + lblDate.Width
            ' Header labels are placed from the right edge leftward: days, then amount, then city.
            ' Name takes what is left, so with a form width of 1000 and widths of 100, 200, 150,
            ' 120 and 80, name gets 1000 - 700 = 300.
            lblDays.Left = Me.Width - lblDays.Width - 10
            lblAmount.Left = lblDays.Left - lblAmount.Width
            lblCity.Left = lblAmount.Left - lblCity.Width
            lblName.Width = Me.Width - (lblDate.Width + lblNo.Width + lblCity.Width + lblAmount.Width + lblDays.Width + 50)
            lblName.Left = lblNo.Left + lblNo.Width

            panelFooter.Visible = True
            panelFooter.Left = 0
            panelFooter.Width = Me.Width
            panelFooter.Top = Me.Height - panelFooter.Height + 1
            btnDownloadOrder.Visible = True

            DGV.Visible = True
            DGV.Top = panelHeader.Top + panelHeader.Height + 10
            ' The grid height is a whole number of 28-pixel rows. The "/" gives a Double, and
            ' assigning it to the Integer rounds it, so a gap of 611 px gives 21.8, which becomes
            ' 22 rows, or 616 px.
            Dim nos As Integer = (panelFooter.Top - (panelHeader.Top + panelHeader.Height + 20)) / 28
            DGV.Height = nos * 28
            DGV.Width = Me.Width - 20
            DGV.Left = 10
            DGV.BackgroundColor = colorMybaseBack
            DGV.BorderStyle = BorderStyle.None
        ElseIf meLoadAs = "purchase" Then
            lblTitle.Text = "IMPORT PURCHASE for " & meLoadFor
            panelHeaderAccounts.Visible = False
            DGV_Accounts.Visible = False
            btnClearMessage.Visible = False
            btnDeleteMessage.Visible = False
            panelHeader.Visible = True
            panelHeader.Top = lblTitle.Height - 1
            panelHeader.Left = 0
            panelHeader.Width = Me.Width
            lblDate.Left = 40
            ' For other purchase sources lblNo keeps the width set in the designer, and the name
            ' column takes up the difference.
            If meLoadFor = "Evsano" Or meLoadFor = "WelsaVel_Import" Then lblNo.Width = 200
            lblNo.Left = lblDate.Left + lblDate.Width
            lblDays.Left = Me.Width - lblDays.Width - 10
            lblAmount.Left = lblDays.Left - lblAmount.Width
            lblCity.Left = lblAmount.Left - lblCity.Width
            lblName.Width = Me.Width - (lblDate.Width + lblNo.Width + lblCity.Width + lblAmount.Width + lblDays.Width + 50)
            lblName.Left = lblNo.Left + lblNo.Width

            panelFooter.Visible = True
            panelFooter.Left = 0
            panelFooter.Width = Me.Width
            panelFooter.Top = Me.Height - panelFooter.Height + 1
            btnDownloadOrder.Visible = True

            DGV.Visible = True
            DGV.Top = panelHeader.Top + panelHeader.Height + 10
            Dim nos As Integer = (panelFooter.Top - (panelHeader.Top + panelHeader.Height + 20)) / 28
            DGV.Height = nos * 28
            DGV.Width = Me.Width - 20
            DGV.Left = 10
            DGV.BackgroundColor = colorMybaseBack
            DGV.BorderStyle = BorderStyle.None
            ' AutoSizeRowsMode AllCells lets purchase rows grow taller than the 28 pixels the
            ' height calculation assumes.
            DGV.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.AllCells
        Else
            lblTitle.Text = "MESSAGES FOR ACCOUNTS"
            panelHeader.Visible = False
            DGV.Visible = False
            btnClearMessage.Visible = True
            btnDeleteMessage.Visible = True


            panelHeaderAccounts.Visible = True
            panelHeaderAccounts.Top = lblTitle.Height - 1
            panelHeaderAccounts.Left = 0
            panelHeaderAccounts.Width = Me.Width
            lblMsgDate.Left = 40
            lblCustName.Left = lblMsgDate.Left + lblMsgDate.Width
            lblGAmount.Left = Me.Width - lblGAmount.Width - 10
            lblAcCity.Left = lblGAmount.Left - lblAcCity.Width
            ' In the accounts layout the customer name label stretches from its left edge to the
            ' city label, so it absorbs any change in the form width.
            lblCustName.Width = lblAcCity.Left - lblCustName.Left

            panelFooter.Visible = True
            panelFooter.Left = 0
            panelFooter.Width = Me.Width
            panelFooter.Top = Me.Height - panelFooter.Height + 1
            btnDownloadOrder.Visible = False

            DGV_Accounts.Visible = True
            DGV_Accounts.Top = panelHeaderAccounts.Top + panelHeaderAccounts.Height + 10
            Dim nos As Integer = (panelFooter.Top - (panelHeaderAccounts.Top + panelHeaderAccounts.Height + 20)) / 28
            DGV_Accounts.Height = nos * 28
            DGV_Accounts.Width = Me.Width - 20
            DGV_Accounts.Left = 10
            DGV_Accounts.BackgroundColor = colorMybaseBack
            DGV_Accounts.BorderStyle = BorderStyle.None

            Label3.Text = "Remark  :"
        End If
        ' Pop-up panels are centred on the form here, and Shadow later uses those positions to
        ' place the shadow under them.
        panelMessage.Left = (Me.Width - panelMessage.Width) / 2
        panelMessage.Top = (Me.Height - panelMessage.Height) / 2
        panelMessage.Visible = False
        panelAmount.Left = (Me.Width - panelAmount.Width) / 2
        panelAmount.Top = (Me.Height - panelAmount.Height) / 2
        panelAmount.Visible = False

        panelSelectperiod.Left = (Me.Width - panelSelectperiod.Width) / 2
        panelSelectperiod.Top = (Me.Height - panelSelectperiod.Height) / 2
        panelSelectperiod.Visible = False
        txtDateFrom.Text = Format(Today, "dd-MM-yyyy")
        txtDateTo.Text = Format(Today, "dd-MM-yyyy")
        panelShadow.Visible = False

        panelItem.Visible = False
        ' This runs after the mode layout, so it replaces the purchase title set above. Evsano uses
        ' a single date, so the To date and its controls are hidden.
        If meLoadFor = "Evsano" Then
            lblTitle.Text = "IMPORT PURCHASE from IEMS"
            lblDays.Text = "STATUS"
            txtDateTo.Visible = False
            Label23.Visible = False
            DateTimePicker2.Visible = False
        ElseIf meLoadFor = "WelsaVel_Import" Then
            lblTitle.Text = "IMPORT PURCHASE/OTHERS from WIMS"
            lblDays.Text = "STATUS"
        End If
        ' The combo box must already hold at least one item, or setting index 0 throws.
        cmbBillChallan.SelectedIndex = 0
    End Sub
    Private Sub ImportOrderForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        AlignMe()


    End Sub


    ''' <summary>
    ''' Escape closes the form and gives control back to the main form. Enter opens the item pop-up
    ''' for the current order. F2 opens the amount pop-up. The grid and footer are disabled while a
    ''' pop-up is open and are re-enabled by that pop-up's own handlers.
    ''' </summary>
    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            Call loadframe()
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
        ElseIf e.KeyCode = Keys.Enter AndAlso DGV.CurrentRow IsNot Nothing Then
            lblTitleItem.Text = "Number: " & DGV("orderno", DGV.CurrentRow.Index).Value & "     Date: " & DGV("orderdate", DGV.CurrentRow.Index).Value
            DGV.Enabled = False
            Call Load_DGV_OrderItem()
            DGV_ITEM.Focus()
            DGV_ITEM_SelectionChanged(DGV_ITEM, New EventArgs)
            ' Marking the key handled stops the grid's default Enter action, which would move to
            ' the next row before the item panel reads the current one.
            e.Handled = True
        ElseIf e.KeyCode = Keys.F2 AndAlso DGV.CurrentRow IsNot Nothing Then
            DGV.Enabled = False
            panelFooter.Enabled = False
            Shadow("amount")
            ' The amount is shown as a positive number with Setting.Deci decimals, so with Deci =
            ' 2 a value of -150 is shown as "150.00".
            txtAmount.Text = Format(Math.Abs(Val(DGV.Rows(DGV.CurrentRow.Index).Cells("adv_amount").Value)), "0." & New String("0"c, Setting.Deci))
            txtAmount.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Keyboard shortcuts for the check column: '+' (43) checks, '-' (45) unchecks, space (32)
    ''' toggles, '*' (42) checks all, '/' (47) clears all, and Ctrl+S (19) starts the download. Red
    ''' rows cannot be checked by '+', space or '*', but '-' and '/' still clear them.
    ''' </summary>
    Private Sub DGV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV.KeyPress
        Select Case Asc(e.KeyChar)
            Case 43
                If DGV.CurrentRow Is Nothing Then Exit Sub
                If DGV.Rows(DGV.CurrentRow.Index).DefaultCellStyle.ForeColor <> Color.Red Then
                    DGV("check", DGV.CurrentRow.Index).Value = True
                    ' After a single-row change the cursor moves to the next row's check cell,
                    ' which allows fast marking down the list. On the last row it stays where it
                    ' is.
                    If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                        DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                        DGV.Focus()
                    End If
                End If

            Case 45
                If DGV.CurrentRow Is Nothing Then Exit Sub
                DGV("check", DGV.CurrentRow.Index).Value = False
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If

            Case 32
                If DGV.CurrentRow Is Nothing Then Exit Sub
                If DGV.Rows(DGV.CurrentRow.Index).DefaultCellStyle.ForeColor <> Color.Red Then
                    If DGV("check", DGV.CurrentRow.Index).Value = True Then
                        DGV("check", DGV.CurrentRow.Index).Value = False
                    Else
                        DGV("check", DGV.CurrentRow.Index).Value = True
                    End If
                    If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                        DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                        DGV.Focus()
                    End If
                End If

            Case 42
                For i As Integer = 0 To DGV.Rows.Count - 1
                    If DGV.Rows(i).DefaultCellStyle.ForeColor <> Color.Red Then
                        DGV.Rows(i).Cells("check").Value = True
                    End If
                Next

            Case 47
                For i As Integer = 0 To DGV.Rows.Count - 1
                    DGV.Rows(i).Cells("check").Value = False
                Next

            Case 19
                btnDownloadOrder.PerformClick()

        End Select
    End Sub

    ''' <summary>
    ''' A mouse click toggles the check mark on the current row unless the row is red. Any exception
    ''' is ignored, so a click is never reported as an error.
    ''' </summary>
    Private Sub DGV_Click(sender As Object, e As EventArgs) Handles DGV.Click
        Try
            If DGV.CurrentRow Is Nothing Then Exit Sub
            If DGV.Rows(DGV.CurrentRow.Index).DefaultCellStyle.ForeColor = Color.Red Then Exit Sub
            If DGV("check", DGV.CurrentRow.Index).Value = True Then
                DGV("check", DGV.CurrentRow.Index).Value = False
            Else
                DGV("check", DGV.CurrentRow.Index).Value = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub DGV_SelectionChanged(sender As Object, e As EventArgs) Handles DGV.SelectionChanged
        ' Copies the address, city and mrname cells of the current row into the detail labels
        ' under the grid.
        lblCustAddress.Text = DGV("add", DGV.CurrentRow.Index).Value
        lblCustCity.Text = DGV("city", DGV.CurrentRow.Index).Value
        lblMr.Text = DGV("mrname", DGV.CurrentRow.Index).Value
    End Sub

    Private Sub DGV_ITEM_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV_ITEM.KeyDown
        If e.KeyCode = Keys.Escape Then
            ' Closing the item pop-up also hides the shared shadow panel and gives focus back to
            ' the order grid.
            panelItem.Visible = False
            panelShadow.Visible = False
            DGV.Enabled = True
            DGV.Focus()
        ElseIf e.KeyCode = Keys.Enter Then
            Exit Sub
        End If
    End Sub

    Private Sub DGV_ITEM_SelectionChanged(sender As Object, e As EventArgs) Handles DGV_ITEM.SelectionChanged
        Try
            ' The Try covers a grid with no current row, for example while DGV_ITEM is being
            ' cleared, and leaves the label unchanged in that case.
            lblItemProperName.Text = DGV_ITEM("name", DGV_ITEM.CurrentRow.Index).Value
        Catch ex As Exception

        End Try
    End Sub
    Private Sub DGV_Accounts_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV_Accounts.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.Close()
            Call loadframe()
            mainform.Enabled = True
            mainform.Activate()
            mainform.Buttons.Button0.Focus()
        ElseIf e.KeyCode = Keys.F2 And DGV_Accounts("rowType", DGV_Accounts.CurrentRow.Index).Value = "sub" Then

            DGV_Accounts.Enabled = False
            panelFooter.Enabled = False
            Shadow("amount")
            ' Uses the same positive, Setting.Deci formatting as the DGV F2 path, but reads the
            ' "amount" column.
            txtAmount.Text = Format(Math.Abs(Val(DGV_Accounts.Rows(DGV_Accounts.CurrentRow.Index).Cells("amount").Value)), "0." & New String("0"c, Setting.Deci))
            txtAmount.Focus()

        End If
    End Sub
    ''' <summary>
    ''' Shows the named pop-up ("message", "item", "amount" or "select") and places panelShadow
    ''' behind it, at the same size and 15 pixels lower and to the right, as a drop shadow. Any
    ''' other name does nothing. Callers must hide both panels themselves.
    ''' </summary>
    Sub Shadow(nm As String)
        If nm = "message" Then
            panelMessage.Visible = True
            panelShadow.Width = panelMessage.Width
            panelShadow.Height = panelMessage.Height
            panelShadow.Left = panelMessage.Left + 15
            panelShadow.Top = panelMessage.Top + 15
            panelShadow.Visible = True
            ' Refresh repaints right away, so the panel appears even when the caller goes on to
            ' long blocking work.
            Refresh()
        ElseIf nm = "item" Then

            panelItem.Visible = True
            panelShadow.Width = panelItem.Width
            panelShadow.Height = panelItem.Height
            panelShadow.Left = panelItem.Left + 15
            panelShadow.Top = panelItem.Top + 15
            panelShadow.Visible = True
            Refresh()

        ElseIf nm = "amount" Then

            panelAmount.Visible = True
            panelShadow.Width = panelAmount.Width
            panelShadow.Height = panelAmount.Height
            panelShadow.Left = panelAmount.Left + 15
            panelShadow.Top = panelAmount.Top + 15
            panelShadow.Visible = True
            Refresh()

        ElseIf nm = "select" Then

            panelSelectperiod.Visible = True
            panelShadow.Width = panelSelectperiod.Width
            panelShadow.Height = panelSelectperiod.Height
            panelShadow.Left = panelSelectperiod.Left + 15
            panelShadow.Top = panelSelectperiod.Top + 15
            panelShadow.Visible = True
            Refresh()
        End If


    End Sub
End Class
