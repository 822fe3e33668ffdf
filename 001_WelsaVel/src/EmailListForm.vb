''' <summary>
''' Shows a grid of the current user's saved e-mail accounts, or, in "selectgroup" mode, a checklist
''' of groups, and passes the chosen rows back to the form that opened it. load_EmailList fills the
''' grid from the database; if it finds nothing it opens the account-creation form instead. Keyboard
''' handlers then handle picking, checking, incremental search, adding, editing and deleting. The
''' public fields meCallFrom and loadFor must be set before loading, because they decide which
''' columns show, which keys act and where results go. Child dialogs are stacked through the shared
''' IndexShadow counter and newShadowForm array: each open here pushes onto it and the closes here
''' pop it.
''' </summary>
Public Class EmailListForm
    ''' <summary>
    ''' meCallFrom names the opening form; the Escape key and selectGroupAll compare it against
    ''' fixed strings to decide where to return.
    ''' </summary>
    Public meCallFrom As String, meFocusTo As Object

    ''' <summary>
    ''' Mode switch: "selectgroup" adds a checkbox column and group-name columns, and together with
    ''' "maingroup" it turns off the F2/F3 add and edit keys.
    ''' </summary>
    Public loadFor As String

    ''' <summary>
    ''' GroupCodeList ends up as a comma-separated list of single-quoted codes, and GroupNameList as
    ''' plain comma-separated names, both built by selectGroupAll.
    ''' </summary>
    Public GroupCodeList, GroupNameList As String

    ''' <summary>
    ''' Only forwarded to the item list opened for a purchase order in selectGroupAll; nothing here
    ''' reads it otherwise.
    ''' </summary>
    Public PurchaseOrderBase As String

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.MdiParent = MainMdi
        ' The form is attached to the MDI container before it is shown, so it opens inside the
        ' main window rather than as a free top-level window.
        mainform.Show()
    End Sub


    ''' <summary>
    ''' Loads this user's rows, then either opens the creation dialog when there are none or binds
    ''' the grid and reveals only the columns for the current loadFor mode.
    ''' </summary>
    Sub load_EmailList()
        Dim cn As New OleDb.OleDbConnection
        cn.ConnectionString = connectionString
        cn.Open()
        Dim sql = New OleDb.OleDbCommand
        sql.Connection = cn
        sql.CommandText = "select * from emailid where ceby=? order by email"
        ' The owner column is matched against the encrypted user name, so the stored value must
        ' have been written with the same EncryptDecrypt.EncryptData for rows to match.
        sql.Parameters.AddWithValue("@ceby", EncryptDecrypt.EncryptData(currentuserNAME))

        Dim da = New OleDb.OleDbDataAdapter(sql)
        Dim dt = New DataTable
        da.Fill(dt)
        cn.Close()
        ' With no saved accounts, the list is useless, so this form is disabled and the create
        ' dialog opens in "new" mode on top of a freshly pushed ShadowForm; EmailCreateForm gets
        ' Me so it can return control here.
        If dt.Rows.Count = 0 Then
            Me.Enabled = False
            IndexShadow += 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            EmailCreateForm.meLoadAs = "new"
            EmailCreateForm.meLoadFrom = Me
            newShadowForm(IndexShadow).ShadoAlign(EmailCreateForm)
            EmailCreateForm.txtEmail.Focus()
        Else
            DGV.DataSource = dt
            Dim i As Integer
            ' Every bound column is hidden first, so only the few columns shown explicitly below
            ' are ever visible, whatever else the query returns.
            For i = 0 To DGV.ColumnCount - 1
                DGV.Columns(i).Visible = False
            Next
            ' Group mode adds an unbound checkbox column and shows sname, plus tname when
            ' Setting.GroupWiseStockStatus is "S"; this relies on the result containing those
            ' columns.
            If loadFor = "selectgroup" Then
                Dim checkbox = New DataGridViewCheckBoxColumn()
                checkbox.Name = "check"
                DGV.Columns.Add(checkbox)
                DGV.Columns("check").Visible = True
                DGV.Columns("check").Width = 30
                DGV.Columns("check").DisplayIndex = 0
                DGV.Columns("sname").Visible = True
                DGV.Columns("sname").Width = 490
                DGV.Columns("sname").DisplayIndex = 1
                If Setting.GroupWiseStockStatus = "S" Then
                    DGV.Columns("tname").Visible = True
                    DGV.Columns("tname").Width = 150
                    DGV.Columns("tname").DisplayIndex = 2
                End If
            Else
                DGV.Columns("email").Visible = True
                ' The email column takes the header label's width so the grid lines up with the
                ' label above it.
                DGV.Columns("email").Width = lblEmail.Width
                DGV.Columns("email").DisplayIndex = 0
            End If
        End If
        DGV.Refresh()
        If DGV.RowCount > 0 Then
            ' The first row's key cell becomes current so the keyboard handlers start with a valid
            ' CurrentRow.
            DGV.CurrentCell = DGV.Rows(0).Cells(If(loadFor = "selectgroup", "check", "email"))
            ' Label4 shows the row count, e.g. "] 12" for twelve accounts.
            Label4.Text = "] " & DGV.Rows.Count
        End If
    End Sub


    Private Sub EmailListForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' align sets the size, position and grid styling before the form is first drawn.
        align()
        lblSearch.Text = ""
        DGV.BackgroundColor = Me.BackColor
    End Sub

    Private Sub align()
        Me.Width = 760
        Me.Height = 532
        ' Centres the form in the main area; for example, with mainwidth 1366 the left edge is
        ' (1366 - 760) / 2 = 303.
        Me.Left = (mainwidth - Me.Width) / 2
        Me.Top = (mainheight2 - Me.Height) / 2
        lblSearch.Text = ""
        DGV.RowTemplate.Height = 28
        FormatDataGridView(DGV, StyleGrid.Bold, Me.BackColor, "Courier New", Color.Blue, Color.DarkGreen, Color.White, 6)
        ' Alternate rows are tinted 10 units darker than the form colour in each channel, e.g. a
        ' 240,240,240 background gives 230,230,230 stripes.
        Me.DGV.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(Me.BackColor.R - 10, Me.BackColor.G - 10, Me.BackColor.B - 10))
    End Sub
    ''' <summary>
    ''' Handles every command key on the grid; plain character typing is left to DGV_KeyPress.
    ''' </summary>
    Private Sub DGV_KeyDown(sender As Object, EventArgs As KeyEventArgs) Handles DGV.KeyDown
        Dim KeyCode As Short = EventArgs.KeyCode
        ' Up, Down, Page Up and Page Down return at once so the grid's own navigation handles
        ' them.
        If KeyCode = 38 Or KeyCode = 40 Or KeyCode = 33 Or KeyCode = 34 Then
            Exit Sub
        End If
        ' From here on, any runtime error skips to the next statement. So a key pressed on an
        ' empty grid, or a column missing in the current mode, does nothing instead of throwing.
        On Error Resume Next
        ' Enter copies the current account's address, password, signature and SMTP host and port
        ' into WavesMailerForm, then closes this form and pops its shadow form from the stack.
        If KeyCode = 13 Then
            If DGV.Rows.Count = 0 Then
                MsgBox("Please select any record then press enter", vbCritical)
            Else
                WavesMailerForm.Enabled = True
                WavesMailerForm.txtFrom.Text = DGV.Item("email", DGV.CurrentRow.Index).Value
                WavesMailerForm.myEmailId = DGV.Item("email", DGV.CurrentRow.Index).Value
                WavesMailerForm.myEmailPass = Convert.ToString(DGV.Item("pass", DGV.CurrentRow.Index).Value)
                WavesMailerForm.myEmailSignature = Convert.ToString(DGV.Item("sign", DGV.CurrentRow.Index).Value)
                WavesMailerForm.myEmailSmtpName = Convert.ToString(DGV.Item("smtpname", DGV.CurrentRow.Index).Value)
                WavesMailerForm.myEmailSmtpPort = Convert.ToString(DGV.Item("smtpport", DGV.CurrentRow.Index).Value)
                WavesMailerForm.txtTo.Focus()
                Me.Close()
                newShadowForm(IndexShadow).Close()
                ' The counter is decremented after the close so it keeps pointing at the shadow
                ' form now on top.
                IndexShadow = IndexShadow - 1
            End If
        End If
        ' Escape only closes this list when it was opened from WavesMailerForm; from any other
        ' caller it does nothing here.
        If KeyCode = 27 Then
            If meCallFrom = WavesMailerForm.Name Then
                WavesMailerForm.Enabled = True
                WavesMailerForm.txtFrom.Focus()
                Me.Close()
                newShadowForm(IndexShadow).Close()
                IndexShadow = IndexShadow - 1
            End If
        End If
        ' Numpad keys drive the checklist in group mode: + checks, - unchecks and Space toggles
        ' the current row, each then moving down one row if one exists. * checks every row and /
        ' clears every row.
        If loadFor = "selectgroup" Then
            If KeyCode = 107 Then
                DGV.Item("check", DGV.CurrentRow.Index).Value = True
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If
            If KeyCode = 109 Then
                DGV.Item("check", DGV.CurrentRow.Index).Value = False
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If
            If KeyCode = 32 Then
                If DGV.Item("check", DGV.CurrentRow.Index).Value = True Then
                    DGV.Item("check", DGV.CurrentRow.Index).Value = False
                Else
                    DGV.Item("check", DGV.CurrentRow.Index).Value = True
                End If
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If
            If KeyCode = 106 Then
                Dim i As Integer
                For i = 0 To DGV.Rows.Count - 1
                    DGV.Rows(i).Cells("check").Value = True
                Next
            ElseIf KeyCode = 111 Then
                Dim i As Integer
                For i = 0 To DGV.Rows.Count - 1
                    DGV.Rows(i).Cells("check").Value = False
                Next
            End If
        End If
        ' F2 opens the create dialog in "new" mode and F3 opens it in "modify" mode for the
        ' current row's id, both pushed on the shadow stack with this form disabled.
        If KeyCode = 113 And loadFor <> "selectgroup" And loadFor <> "maingroup" Then
            Me.Enabled = False
            IndexShadow = IndexShadow + 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            EmailCreateForm.meLoadAs = "new"
            EmailCreateForm.meLoadFrom = Me
            newShadowForm(IndexShadow).ShadoAlign(EmailCreateForm)
            EmailCreateForm.txtEmail.Focus()
        ElseIf KeyCode = 114 And loadFor <> "selectgroup" And loadFor <> "maingroup" Then
            Me.Enabled = False
            IndexShadow = IndexShadow + 1
            newShadowForm(IndexShadow) = New ShadowForm
            newShadowForm(IndexShadow).Show()
            EmailCreateForm.meLoadAs = "modify"
            EmailCreateForm.meLoadFrom = Me
            EmailCreateForm.myId = DGV.Item("id", DGV.CurrentRow.Index).Value
            newShadowForm(IndexShadow).ShadoAlign(EmailCreateForm)
            ' Load_Detail runs after myId is set and the dialog is aligned, so it fills the fields
            ' for the chosen record.
            EmailCreateForm.Load_Detail()
            EmailCreateForm.txtEmail.Focus()
        ElseIf KeyCode = 35 Then
            DGV.Rows(DGV.Rows.Count - 1).Selected = True
            DGV.CurrentCell = DGV.Rows(DGV.Rows.Count - 1).Cells("email")
            DGV.Focus()
        ElseIf KeyCode = 36 Then
            DGV.CurrentCell = DGV.Rows(0).Cells("email")
            DGV.Focus()
        ElseIf KeyCode = 46 Then
            ' The Delete key goes through Delete_Id, which asks for confirmation first.
            Delete_Id()
        End If
        EventArgs.Handled = False
    End Sub
    ''' <summary>
    ''' In group mode, a click anywhere on the grid toggles the current row's checkbox.
    ''' </summary>
    Private Sub DGV_Click(sender As Object, e As EventArgs) Handles DGV.Click
        If loadFor = "selectgroup" Then
            If DGV.Item("check", DGV.CurrentRow.Index).Value = True Then
                DGV.Item("check", DGV.CurrentRow.Index).Value = False
            Else
                DGV.Item("check", DGV.CurrentRow.Index).Value = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Collects the checked groups into GroupCodeList and GroupNameList, then returns them to the
    ''' form named by meCallFrom and closes itself and ShadowForm2.
    ''' </summary>
    Private Sub selectGroupAll()
        GroupCodeList = String.Empty
        Dim i As Integer
        For i = 0 To DGV.Rows.Count - 1
            If DGV.Item("check", i).Value = True Then
                ' Each checked row appends a quoted code and a trailing comma, and a leading comma
                ' before the name.
                GroupCodeList = GroupCodeList & "'" & DGV.Item("code", i).Value & "',"
                GroupNameList = GroupNameList & "," & DGV.Item("sname", i).Value
            End If
        Next
        ' The extra separators are trimmed. For example, with GroupNameList empty beforehand,
        ' checking A/Alpha and B/Beta gives "'A','B'," trimmed to "'A','B'" and ",Alpha,Beta"
        ' trimmed to "Alpha,Beta".
        If GroupCodeList.Length > 0 Then
            GroupCodeList = Mid(GroupCodeList, 1, Len(GroupCodeList) - 1)
            GroupNameList = Mid(GroupNameList, 2, Len(GroupNameList) - 1)
        Else
            GroupCodeList = "'" & DGV.Item("code", DGV.CurrentRow.Index).Value & "'"
            GroupNameList = DGV.Item("sname", DGV.CurrentRow.Index).Value
        End If
        ' For the stock-status screen, the codes are stored in the next mySubGroupCode slot. Then
        ' myLoadList is checked: a "batch" suffix or a "value" prefix opens the filter panel with
        ' the grid disabled, and other lists refresh the grid. Which refresh runs depends on
        ' whether GroupWiseStockStatus is "Y" or "S".
        If meCallFrom = "stockstatus" Then
            StockStatusForm.myGrpIndex += 1
            StockStatusForm.mySubGroupCode(StockStatusForm.myGrpIndex) = GroupCodeList
            StockStatusForm.GroupCodeList = GroupCodeList
            StockStatusForm.myGroupWiseCodeList = GroupCodeList
            ShadowForm2.Close()
            Me.Close()
            If Setting.GroupWiseStockStatus = "Y" Or Setting.GroupWiseStockStatus = "S" Then
                ' Batch lists get the filter panel whatever the prefix, and the focus goes to the
                ' stock-value field for "value" lists or to the batch field otherwise.
                If Microsoft.VisualBasic.Right(StockStatusForm.myLoadList, 5) = "batch" Then
                    StockStatusForm.Enabled = True
                    StockStatusForm.DGV.Enabled = False
                    StockStatusForm.panelFilter.Visible = True
                    StockStatusForm.Shadow("value")
                    If Microsoft.VisualBasic.Left(StockStatusForm.myLoadList, 5) = "value" Then
                        StockStatusForm.txtStockValueOn.Focus()
                    Else
                        StockStatusForm.txtBatchEquel.Focus()
                    End If
                Else
                    If Microsoft.VisualBasic.Left(StockStatusForm.myLoadList, 5) = "value" Then
                        StockStatusForm.meGroupWise = "YES"
                        StockStatusForm.Enabled = True
                        StockStatusForm.DGV.Enabled = False
                        StockStatusForm.panelFilter.Visible = True
                        StockStatusForm.Shadow("value")
                        StockStatusForm.txtStockValueOn.Focus()
                    Else
                        StockStatusForm.meGroupWise = "YES"
                        StockStatusForm.updateGroupList()
                        StockStatusForm.Enabled = True
                        StockStatusForm.DGV.Focus()
                    End If
                End If
            Else
                If Microsoft.VisualBasic.Left(StockStatusForm.myLoadList, 5) = "value" Then
                    StockStatusForm.Enabled = True
                    StockStatusForm.DGV.Enabled = False
                    StockStatusForm.panelFilter.Visible = True
                    StockStatusForm.Shadow("value")
                    StockStatusForm.txtStockValueOn.Focus()
                Else
                    If Microsoft.VisualBasic.Right(StockStatusForm.myLoadList, 5) = "batch" Then
                        StockStatusForm.Enabled = True
                        StockStatusForm.DGV.Enabled = False
                        StockStatusForm.panelFilter.Visible = True
                        StockStatusForm.Shadow("value")
                        If Microsoft.VisualBasic.Left(StockStatusForm.myLoadList, 5) = "value" Then
                            StockStatusForm.txtStockValueOn.Focus()
                        Else
                            StockStatusForm.txtBatchEquel.Focus()
                        End If
                    Else
                        StockStatusForm.updateAlllist()
                        StockStatusForm.Enabled = True
                        StockStatusForm.DGV.Focus()
                    End If
                End If
            End If

        ElseIf meCallFrom = "itemform" Then
            ' For the item list, the selection goes through shared fields, and the item list with
            ' the current ifIndex reloads its grid from them.
            itemList_Group = "yes"
            ShadowForm2.Close()
            Me.Close()
            newItemListForm(ifIndex).Enabled = True
            GroupCodeList_ItemForm = GroupCodeList
            GroupNameList_ItemForm = GroupNameList
            newItemListForm(ifIndex).ItemList_grid()
            newItemListForm(ifIndex).DGV.Focus()

        ElseIf meCallFrom = "ItemOpeningBalanceForm" Then
            ItemOpeningBalanceForm.myItemListFor = "group"
            ShadowForm2.Close()
            Me.Close()
            ItemOpeningBalanceForm.Enabled = True
            ItemOpeningBalanceForm.myGroupCodeList = GroupCodeList
            ItemOpeningBalanceForm.myGroupNameList = GroupNameList
            ItemOpeningBalanceForm.ItemList_grid()
            ItemOpeningBalanceForm.DGV.Focus()
        ElseIf meCallFrom = "DailyGroupReportForm" Then
            DailyGroupReportForm.myGroupCode = GroupCodeList
            DailyGroupReportForm.myGroupName = GroupNameList
            ' For a product/party-wise report, a new multiselect item list is pushed with every
            ' row pre-checked. For other report types, the report runs directly.
            If DailyGroupReportForm.myReportType = "productpartywise" Then
                ShadowForm2.Close()
                Me.Close()
                ShadowForm.Close()
                ShadowForm.Show()
                ' ifIndex is incremented before the new item list is created, so
                ' newItemListForm(ifIndex) is the newly opened window.
                ifIndex = ifIndex + 1
                newItemListForm(ifIndex) = New itemform
                newItemListForm(ifIndex).GroupCodeList = GroupCodeList
                newItemListForm(ifIndex).meLoadAs = "multiselect"
                newItemListForm(ifIndex).meCallFrom = "productpartywise"
                ShadowForm.ShadoAlign(newItemListForm(ifIndex))
                For i = 0 To newItemListForm(ifIndex).DGV.Rows.Count - 1
                    newItemListForm(ifIndex).DGV.Rows(i).Cells("check").Value = True
                Next
                mainform.Refresh()
            Else
                ShadowForm2.Close()
                Me.Close()
                mainform.Refresh()
                DailyGroupReportForm.Do_Report()
            End If

        ElseIf meCallFrom = "DailyPartyReportForm" Then
            ' The party report, discount statement and purchase order routes all open a new
            ' multiselect item list limited to these group codes, with every row checked.
            DailyPartyReportForm.myGroupCodeList = GroupCodeList
            ShadowForm2.Close()
            Me.Close()
            ShadowForm.Close()
            ShadowForm.Show()
            ifIndex = ifIndex + 1
            newItemListForm(ifIndex) = New itemform
            newItemListForm(ifIndex).GroupCodeList = GroupCodeList
            newItemListForm(ifIndex).meLoadAs = "multiselect"
            newItemListForm(ifIndex).meCallFrom = "DailyPartyReportForm"
            ShadowForm.ShadoAlign(newItemListForm(ifIndex))
            For i = 0 To newItemListForm(ifIndex).DGV.Rows.Count - 1
                newItemListForm(ifIndex).DGV.Rows(i).Cells("check").Value = True
            Next
            mainform.Refresh()

        ElseIf meCallFrom = "pricelist" Then
            ShadowForm2.Close()
            Me.Close()
            RateListform.Enabled = True
            RateListform.GroupCodeList = GroupCodeList
            RateListform.load_RateList()
            RateListform.DGV.Focus()

        ElseIf meCallFrom = "StockSalesAnalysisForm" Then
            StockSalesAnalysisForm.myGroupCode = GroupCodeList
            StockSalesAnalysisForm.myGroupName = GroupNameList
            ShadowForm2.Close()
            Me.Close()
            mainform.Refresh()
            StockSalesAnalysisForm.Enabled = True
            StockSalesAnalysisForm.txtGodwon.Focus()
        ElseIf meCallFrom = "DailyDiscountStatementForm" Then
            DailyDiscountStatementForm.myGroupCode = GroupCodeList
            DailyDiscountStatementForm.myGroupName = GroupNameList
            ' Unlike the branches before it, the discount route opens the item list before closing
            ' ShadowForm2 and this form.
            ShadowForm.Close()
            ShadowForm.Show()
            ifIndex = ifIndex + 1
            newItemListForm(ifIndex) = New itemform
            newItemListForm(ifIndex).GroupCodeList = GroupCodeList
            newItemListForm(ifIndex).meLoadAs = "multiselect"
            newItemListForm(ifIndex).meCallFrom = "DailyDiscountStatementForm"
            ShadowForm.ShadoAlign(newItemListForm(ifIndex))
            For i = 0 To newItemListForm(ifIndex).DGV.Rows.Count - 1
                newItemListForm(ifIndex).DGV.Rows(i).Cells("check").Value = True
            Next
            mainform.Refresh()
            ShadowForm2.Close()
            Me.Close()
            mainform.Refresh()
        ElseIf meCallFrom = "DailyExciseReportForm" Then
            DailyExciseReportForm.myGroupCode = GroupCodeList
            DailyExciseReportForm.myGroupName = GroupNameList
            ShadowForm2.Close()
            Me.Close()
            mainform.Refresh()
            DailyExciseReportForm.Enabled = True
            DailyExciseReportForm.txtGodwon.Focus()
        ElseIf meCallFrom = "ItemWiseCompanyForm" Then
            ItemWiseCompanyForm.myGroupCodeList = GroupCodeList
            ItemWiseCompanyForm.myGroupName = GroupNameList
            ShadowForm2.Close()
            Me.Close()
            mainform.Refresh()
            ItemWiseCompanyForm.Enabled = True
            ItemWiseCompanyForm.meAsGroup = "yes"
            ItemWiseCompanyForm.ItemList_grid()
            ItemWiseCompanyForm.DGV.Focus()
        ElseIf meCallFrom = "DailyItemListReportForm" Then
            DailyItemListReportForm.myGroupCodeList = GroupCodeList
            ShadowForm2.Close()
            Me.Close()
            mainform.Refresh()
            DailyItemListReportForm.Enabled = True
            DailyItemListReportForm.txtReportType.Focus()
        ElseIf meCallFrom = "BarcodePrintForm" Then
            BarcodePrintForm.Enabled = True
            BarcodePrintForm.myGroupCodeList = GroupCodeList
            BarcodePrintForm.loadItems()
            BarcodePrintForm.DGV.Focus()
            ShadowForm2.Close()
            Me.Close()
        ElseIf meCallFrom = "NearExpiryStockReportForm" Then
            NearExpiryStockReportForm.Enabled = True
            NearExpiryStockReportForm.myGroupCodeList = GroupCodeList
            NearExpiryStockReportForm.txtSupplier.Focus()
            ShadowForm2.Close()
            Me.Close()

        ElseIf meCallFrom = "SecondarySalesReportForm" Then
            SecondarySalesReportForm.Enabled = True
            SecondarySalesReportForm.myCompanyCodeList = GroupCodeList
            SecondarySalesReportForm.btnPreviewReport.Focus()
            ShadowForm2.Close()
            Me.Close()

        ElseIf meCallFrom = "DailyMrReportForm" Then
            DailyMrReportForm.Enabled = True
            DailyMrReportForm.myGroupCodeList = GroupCodeList
            DailyMrReportForm.txtArea.Focus()
            ShadowForm2.Close()
            Me.Close()

        ElseIf meCallFrom = "RateListform" Then
            RateListform.Enabled = True
            RateListform.myGroupCodeList = GroupCodeList
            RateListform.load_RateList()
            RateListform.DGV.Enabled = True
            RateListform.DGV.Focus()
            ShadowForm2.Close()
            Me.Close()
        ElseIf meCallFrom = transactionform.Name & "purOrder" Then
            ShadowForm2.Close()
            ShadowForm2.Show()
            ifIndex = ifIndex + 1
            newItemListForm(ifIndex) = New itemform
            newItemListForm(ifIndex).GroupCodeList = GroupCodeList
            newItemListForm(ifIndex).meLoadAs = "multiselect"
            newItemListForm(ifIndex).meCallFrom = meCallFrom
            newItemListForm(ifIndex).PurchaseOrderBase = PurchaseOrderBase
            ShadowForm2.ShadoAlign(newItemListForm(ifIndex))
            For i = 0 To newItemListForm(ifIndex).DGV.Rows.Count - 1
                newItemListForm(ifIndex).DGV.Rows(i).Cells("check").Value = True
            Next
            newTranForm(TFindex).Refresh()
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Incremental search on the email column: typed characters build lblSearch in upper case,
    ''' matching rows turn red and the first match becomes current.
    ''' </summary>
    Private Sub DGV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV.KeyPress
        Dim i As Integer
        Dim kkk As Integer
        Dim kk As Integer
        kk = Asc(e.KeyChar)
            ' Space in group mode and the * - + / characters are skipped because KeyDown already
            ' uses those keys for checking rows.
            If Not (loadFor = "selectgroup" And kk = 32) And kk <> 42 And kk <> 45 And kk <> 43 And kk <> 47 Then
                If kk <> 13 And kk <> 27 Then
                    Dim length As Integer
                    ' Backspace removes the last search character; an empty search leaves the
                    ' label unchanged.
                    If kk = 8 Then
                        length = Len(lblSearch.Text)
                        If length > 0 Then
                            lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, length - 1)
                        End If
                    ElseIf kk <> 27 And kk <> 13 And kk <> 18 Then
                        lblSearch.Text = UCase(lblSearch.Text + Chr(kk))
                    End If
                    ' Rows that do not match the prefix go back to blue. When the search is empty,
                    ' X is 0 and every row is reset.
                    For i = 0 To DGV.Rows.Count - 1
                        X = Len(Trim(lblSearch.Text))
                        If Not (UCase(Microsoft.VisualBasic.Left(DGV.Item("email", i).Value, X)) = Trim(lblSearch.Text) And X > 0) Then
                            DGV.Rows(i).DefaultCellStyle.ForeColor = Color.Blue
                        End If
                    Next i
                    If kk <> 27 And kk <> 13 And kk <> 18 Then
                        X = Len(Trim(lblSearch.Text))
                        For i = 0 To DGV.Rows.Count - 1
                            ' kkk stays 0 until the first match, so only the earliest matching row
                            ' becomes current. The grid scrolls to show it as the eighth visible
                            ' row, e.g. a match at row 12 scrolls to row 5, and matches at rows 0
                            ' to 7 keep the top at row 0.
                            If UCase(Microsoft.VisualBasic.Left(DGV.Item("email", i).Value, X)) = Trim(lblSearch.Text) And kkk = 0 Then
                                DGV.Rows(i).Selected = True
                                DGV.CurrentCell = DGV.Rows(i).Cells("email")
                                DGV.FirstDisplayedScrollingRowIndex = IIf(i > 7, i - 7, 0)
                                If X > 0 Then DGV.Rows(i).DefaultCellStyle.ForeColor = Color.Red
                                kkk = 1
                            End If
                            If UCase(Microsoft.VisualBasic.Left(DGV.Item("email", i).Value, X)) = Trim(lblSearch.Text) And X > 0 Then
                                DGV.Rows(i).DefaultCellStyle.ForeColor = Color.Red
                            End If
                        Next i
                        ' With no match, a message appears and the last character is dropped, so
                        ' the search goes back to the longest prefix that matched.
                        If kkk <> 1 And X > 0 Then
                            MsgBox("Eh ! " + Trim(lblSearch.Text) + " Not found", vbCritical, "Not Found")
                            length = Len(lblSearch.Text)
                            If length > 0 Then
                                lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, length - 1)
                            End If
                        End If
                    End If
                End If
            End If
    End Sub
    ''' <summary>
    ''' Deletes the current account after a Yes/No confirmation. The database row is removed by id,
    ''' and the grid row is removed only afterwards.
    ''' </summary>
    Private Sub Delete_Id()
        reply = MsgBox("Confirm Delete?", MsgBoxStyle.YesNo)
        If reply = vbYes Then
            Dim cn As New OleDb.OleDbConnection
            cn.ConnectionString = connectionString
            cn.Open()
            Dim sql = New OleDb.OleDbCommand
            sql.Connection = cn
            sql.CommandText = "delete from emailid where id=?"
            sql.Parameters.AddWithValue("@id", DGV.Item("id", DGV.CurrentRow.Index).Value)
            Try
                sql.ExecuteNonQuery()
            Finally
                cn.Close()
            End Try
            DGV.Rows.RemoveAt(DGV.CurrentRow.Index)
        End If
    End Sub
End Class
