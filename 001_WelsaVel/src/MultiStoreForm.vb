' Shows the store rows (sgcode 'GODWON') of the shared table dtSupportAll in a grid, lets the user
' pick one, or several in "multi" mode, and writes the chosen scode and parnam back into whichever
' caller form meLoadAs names, then closes itself and ShadowForm3. Callers must set meLoadAs, and
' meCallTo and meFocusTo for the modes that use them, before the form loads, because Load runs
' Align and then Load_Godwon and both branch on that string. Everything is keyboard-driven: Enter
' selects, Escape cancels, F2 and F3 open panelCreateSeries to add or rename a store, Delete
' removes one in mainform mode, and typed characters build an incremental search in lblSearch.
' Adding or renaming writes to supportall through OleDb, reloads the shared table and rebuilds the
' grid.
Imports System.Data
Imports System.Data.OleDb
Public Class MultiStoreForm
    ''' <summary>
    ''' Mode string set by the caller. It chooses the position in Align, the row filter in
    ''' Load_Godwon and what Enter and Escape do in DGV_KeyDown. An unrecognised value gets the
    ''' default top-right position and the plain sgcode filter, and Enter and Escape then do
    ''' nothing.
    ''' </summary>
    Public meLoadAs As String
    ''' <summary>
    ''' Caller form that is re-enabled when a transaction or report mode selects or cancels. In
    ''' multi mode its Name decides whether results are delivered, so it must be set before Enter or
    ''' Escape is pressed in those modes.
    ''' </summary>
    Public meCallTo As Form
    ''' <summary>
    ''' Declared as Object, so the focus call on Escape is resolved late, at run time. The caller
    ''' must set it for every Escape branch that uses it.
    ''' </summary>
    Public meFocusTo As Object
    Dim MyledgerName As String
    Dim MyLedgerId As String
    Dim MyLedgerOrdno As String
    ''' <summary>
    ''' Colour snapshots taken in Align from the global colour values. Color is a structure, so
    ''' these are copies, and a later reload of the globals by another form does not change this
    ''' grid.
    ''' </summary>
    Dim colorMybaseBack As Color
    Dim colorMybaseFore As Color
    Dim colorMybaseSelectedBack As Color
    Dim colorMybaseSelectedFore As Color
    Dim ColorMybaseSelectedForeDGV As Color
    Dim myReal As String
    ''' <summary>
    ''' Either "add" or "edit", set by F2 or F3. txtStore_KeyDown reads it to choose between
    ''' addStore and updateStore.
    ''' </summary>
    Dim meAs As String
    ''' <summary>
    ''' Store code shared between the key handlers and the database methods: the row being renamed
    ''' or deleted, or the code generated by addStore.
    ''' </summary>
    Dim myStoreCode As String
    ''' <summary>
    ''' Row count computed by Load_Godwon. F2 opens the add panel only while this is below
    ''' Val(Setting.Store).
    ''' </summary>
    Dim cnt As Integer = 0
    ''' <summary>
    ''' Quoted, comma-separated list of checked codes built by Multi_Select, for example 'A','C'.
    ''' </summary>
    Dim myStoreCodeList As String
    Public Sub New()
        Me.InitializeComponent()
        ' The MDI parent is set before anything shows the form, so the form opens inside MainMdi
        ' as a child.
        Me.MdiParent = MainMdi
        mainform.Show()
    End Sub
    ''' <summary>
    ''' Align must run first: Load_Godwon formats the grid with the colours that Align copies into
    ''' the colorMybase fields.
    ''' </summary>
    Private Sub MultiStoreForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Align()
        Load_Godwon()
    End Sub
    Public Sub Align()
        Try
            ' Counts the MDI child forms currently open and loads one of seven colour schemes from
            ' that count. For example, two open children load Window3. At seven or more, no scheme
            ' is loaded and the global colours keep whatever was loaded last.
            Dim countForms = (From openForm As Form In Application.OpenForms Where openForm.IsMdiChild).Count
            If countForms = 0 Then
                Load_Color_From_ColorMenu(ColorMenu.Window1)
            ElseIf countForms = 1 Then
                Load_Color_From_ColorMenu(ColorMenu.Window2)
            ElseIf countForms = 2 Then
                Load_Color_From_ColorMenu(ColorMenu.Window3)
            ElseIf countForms = 3 Then
                Load_Color_From_ColorMenu(ColorMenu.Window4)
            ElseIf countForms = 4 Then
                Load_Color_From_ColorMenu(ColorMenu.Window5)
            ElseIf countForms = 5 Then
                Load_Color_From_ColorMenu(ColorMenu.Window6)
            ElseIf countForms = 6 Then
                Load_Color_From_ColorMenu(ColorMenu.Window7)
            End If
            colorMybaseBack = ColorFormBack
            colorMybaseFore = ColorTextFore
            colorMybaseSelectedBack = ColorSelectedBack
            colorMybaseSelectedFore = ColorSelectedFore
            ColorMybaseSelectedForeDGV = ColorSelectedForeDGV

            Me.Width = 380
            Me.Height = 400
            ' In the two transaction modes, the form drops 20 px below the store textbox of the
            ' active transaction form. The textbox coordinates are relative to panelStore, so the
            ' panel's offset is added. For example, txtStoreFrom.Left 100 plus panelStore.Left 50
            ' gives Left 150.
            If meLoadAs = "transactionFrom" Then
                Me.Left = newTranForm(TFindex).txtStoreFrom.Left + newTranForm(TFindex).panelStore.Left
                Me.Top = newTranForm(TFindex).txtStoreFrom.Top + newTranForm(TFindex).panelStore.Top + 20
            ElseIf meLoadAs = "transactionTo" Then
                Me.Left = newTranForm(TFindex).txtStoreTo.Left + newTranForm(TFindex).panelStore.Left
                Me.Top = newTranForm(TFindex).txtStoreTo.Top + newTranForm(TFindex).panelStore.Top + 20
            ElseIf meLoadAs = "mainform" Then
                ' Centres the form in the main area. For example, with mainwidth 1000 and Width
                ' 380, Left is (1000 - 380) / 2 = 310.
                Me.Left = (mainwidth - Me.Width) / 2
                Me.Top = (mainheight2 - Me.Height) / 2
            Else
                ' Every other mode places the form at the right edge, 65 px in from mainwidth, and
                ' 40 px from the top.
                Me.Left = mainwidth - Me.Width - 15 - 50
                Me.Top = 40
            End If

            Me.BackColor = colorMybaseBack

            ' The title label is pushed past the left, top and right edges so no strip of form
            ' background shows around it.
            lblTitle.Left = -2
            lblTitle.Width = Me.Width + 20
            lblTitle.Top = -1

            panelMain.Left = 0
            ' panelMain overlaps the title's bottom pixel and fills the rest of the form's height.
            panelMain.Top = lblTitle.Height - 1
            panelMain.Width = Me.Width
            panelMain.Height = Me.Height - panelMain.Top

            DGV.Left = 20
            DGV.Top = 20
            ' Leaves 20 px on each side. With Width 380 the grid is 340 wide, which matches the
            ' parnam width used when only that column is shown.
            DGV.Width = Me.Width - 40
            DGV.Height = 280

            ' The add/rename panel is centred over the form and stays hidden until F2 or F3 shows
            ' it.
            panelCreateSeries.Left = (Me.Width - panelCreateSeries.Width) / 2
            panelCreateSeries.Top = (Me.Height - panelCreateSeries.Height) / 2
            panelCreateSeries.Visible = False

        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Public Sub Load_Godwon()
        Try
            ' Builds a DataView RowFilter. The transaction and mainform modes hide scode 'Z' and
            ' 'Y'. The opening-balance, ledger and multi modes hide only 'Z'. Any other mode shows
            ' every GODWON row.
            Dim srt As String = String.Empty
            If meLoadAs = "transactionFrom" Or meLoadAs = "transactionFromItem" Then
                srt = "sgcode='GODWON' and scode<>'Z' and scode<>'Y' "
            ElseIf meLoadAs = "transactionTo" Or meLoadAs = "transactionToItem" Then
                ' The destination list also excludes the store already chosen as the source, so
                ' the "to" store can never equal the "from" store.
                srt = "sgcode='GODWON' and scode<>'Z' and scode<>'Y' and scode<>'" & newTranForm(TFindex).myStoreFrom & "' "
            ElseIf meLoadAs = "mainform" Then
                srt = "sgcode='GODWON' and scode<>'Z' and scode<>'Y' "
            ElseIf meLoadAs = "ItemOpeningBalanceForm" Or meLoadAs = "ItemOpeningBalanceFormBarcodeWise" Or meLoadAs = "addledgerform" Then
                srt = "sgcode='GODWON' and scode<>'Z' "
            ElseIf meLoadAs = "multi" Then
                srt = "sgcode='GODWON' and scode<>'Z' "
            Else
                srt = "sgcode='GODWON' "
            End If
            ' A user bound to one store (UserPower.Godwon set and not "Z") sees only that store,
            ' except when choosing a destination, where every store stays available. For example,
            ' Godwon "B" in transactionFrom appends and scode='B' to the filter.
            If meLoadAs <> "transactionTo" And meLoadAs <> "transactionToItem" Then

                If UserPower.Godwon IsNot Nothing AndAlso UserPower.Godwon <> "Z" Then
                    srt = srt + " and scode='" & UserPower.Godwon & "' "
                End If


            End If

            Dim sortBy As String = "parnam"
            Dim viw As DataView = New DataView()
            ' Filters and sorts the shared dtSupportAll by parnam, over current rows only. The
            ' first DataView created on the line above is simply replaced.
            viw = New DataView(dtSupportAll, srt, sortBy, DataViewRowState.CurrentRows)

            ' When the filter matches nothing, the grid is neither formatted nor rebound and no
            ' cell gets focus.
            If viw.Count > 0 Then
                SharedFunctions.FormatDataGridView(DGV, SharedFunctions.StyleGrid.Bold, BackColor, "Courier New", colorMybaseFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 5)
                DGV.DataSource = viw
                ' Every bound column is hidden first; only the columns needed by the current mode
                ' are shown again below.
                For i As Integer = 0 To DGV.ColumnCount - 1
                    DGV.Columns(i).Visible = False
                Next
                DGV.RowTemplate.Height = 25
                ' Multi mode adds an unbound checkbox column named "check" in front of parnam.
                ' Multi_Select and the +, -, Space, * and / keys read and write this column.
                If meLoadAs = "multi" Then
                    Dim Col_chk As New DataGridViewCheckBoxColumn
                    Col_chk.Name = "check"
                    DGV.Columns.Add(Col_chk)
                    DGV.Columns("check").Visible = True
                    DGV.Columns("check").DisplayIndex = 0
                    DGV.Columns("check").Width = 40
                    DGV.Columns("parnam").Width = 300
                ElseIf meLoadAs = "mainform" Then
                    ' Mainform mode shows scode beside parnam. Their widths of 40 and 300 add up
                    ' to the 340 px grid width.
                    DGV.Columns("scode").Width = 40
                    DGV.Columns("parnam").Width = 300
                Else
                    DGV.Columns("parnam").Width = 340
                End If
                DGV.Columns("parnam").Visible = True
                DGV.Columns("parnam").DisplayIndex = 1
                DGV.Columns("parnam").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                If meLoadAs = "mainform" Then
                    DGV.Columns("scode").Visible = True
                    DGV.Columns("scode").DisplayIndex = 2
                    DGV.Columns("scode").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                End If
                If meLoadAs = "transaction" And DGV.Rows.Count > 1 Then
                    DGV.Rows.RemoveAt(0)
                End If
                ' cnt counts the rows that Table.Select returns for the same filter, rather than
                ' using viw.Count. F2 compares cnt with the store limit.
                cnt = 0
                For Each DRW As DataRow In viw.Table.Select(srt, sortBy)
                    If DRW.Item("scode") <> "Z" Or DRW.Item("scode") <> "Y" Then
                        cnt += 1
                    End If
                Next
                ' Putting the current cell on the first row's parnam lets Enter and the
                ' incremental search work straight away.
                DGV.CurrentCell = DGV.Rows(0).Cells("parnam")
                DGV.Focus()

            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        If e.KeyCode = Keys.Enter Then
            If meLoadAs = "multi" Then
                Multi_Select()
            ElseIf meLoadAs = "transactionFrom" Then
                ' The code goes into the transaction form's myStoreFrom field and the name into
                ' its visible textbox. The caller is re-enabled before this form and its shadow
                ' close. The transaction form's own key-press routine then continues its entry
                ' sequence.
                newTranForm(TFindex).myStoreFrom = DGV.Item("scode", DGV.CurrentRow.Index).Value
                newTranForm(TFindex).txtStoreFrom.Text = DGV.Item("parnam", DGV.CurrentRow.Index).Value
                meCallTo.Enabled = True
                Me.Close()
                ShadowForm3.Close()
                newTranForm(TFindex).Refresh()
                newTranForm(TFindex)._txtStoreFromKeyPressEvent()
            ElseIf meLoadAs = "transactionTo" Then
                newTranForm(TFindex).myStoreTo = DGV.Item("scode", DGV.CurrentRow.Index).Value
                newTranForm(TFindex).txtStoreTo.Text = DGV.Item("parnam", DGV.CurrentRow.Index).Value
                meCallTo.Enabled = True
                ' Summarises both stores in lblStore, for example "Store : A   To : B".
                newTranForm(TFindex).lblStore.Text = "Store : " & newTranForm(TFindex).txtStoreFrom.Text & "   To : " & newTranForm(TFindex).txtStoreTo.Text
                Me.Close()
                ShadowForm3.Close()
                newTranForm(TFindex).Refresh()
                newTranForm(TFindex)._txtStoreToKeyPressEvent()

            ElseIf meLoadAs = "transactionFromItem" Then

                ' Item-wise source selection. After storing the code and name it hides the store
                ' panels. Focus moves to the destination textbox when that is visible; otherwise
                ' item entry starts.
                newTranForm(TFindex).myStoreFrom = DGV.Item("scode", DGV.CurrentRow.Index).Value
                newTranForm(TFindex).txtStoreFrom.Text = DGV.Item("parnam", DGV.CurrentRow.Index).Value
                meCallTo.Enabled = True
                newTranForm(TFindex).lblStoreItemWise.Text = "Store : " & newTranForm(TFindex).txtStoreFrom.Text
                newTranForm(TFindex).panelShadow.Visible = False
                newTranForm(TFindex).panelStore.Visible = False
                If newTranForm(TFindex).txtStoreTo.Visible = True Then
                    newTranForm(TFindex).txtStoreTo.Focus()
                Else
                    ' When Setting.Itmcode is "A", items are typed by code. Any other value opens
                    ' the item list form for the chosen store, with the transaction form disabled
                    ' behind it.
                    If Setting.Itmcode = "A" Then
                        newTranForm(TFindex).txtItemCode.Visible = True
                        newTranForm(TFindex).txtItemCode.Text = ""
                        newTranForm(TFindex).txtItemName.Text = ""
                        newTranForm(TFindex).txtItemCode.Focus()
                    Else
                        newTranForm(TFindex).Enabled = False
                        newTranForm(TFindex).Focus()
                        newItemListForm(ifIndex).meLoadAs = "transaction"
                        newItemListForm(ifIndex).myStore = newTranForm(TFindex).myStoreFrom
                        newItemListForm(ifIndex).myStoreName = newTranForm(TFindex).txtStoreFrom.Text
                        ' Purchase-side transaction types P, B, Q, C and D list items at
                        ' "Pur.Rate"; every other type uses the party's rate from MyPartyRate.
                        If mdistype(TFindex) = "P" Or mdistype(TFindex) = "B" Or mdistype(TFindex) = "Q" Or mdistype(TFindex) = "C" Or mdistype(TFindex) = "D" Then
                            newItemListForm(ifIndex).myLoadRate = "Pur.Rate"
                        Else
                            newItemListForm(ifIndex).myLoadRate = newTranForm(TFindex).MyPartyRate
                        End If
                        ' The shadow and the item list are shown first; the list is then aligned,
                        ' filled and focused, and its search label is cleared.
                        ShadowForm.Show()
                        newItemListForm(ifIndex).Show()
                        newItemListForm(ifIndex).AlignMe_TransactionFrom()
                        newItemListForm(ifIndex).ItemList_grid()
                        newItemListForm(ifIndex).DGV.Focus()
                        newItemListForm(ifIndex).lblSearch.Text = ""
                    End If
                End If
                Me.Close()
                ShadowForm3.Close()
            ElseIf meLoadAs = "transactionToItem" Then
                newTranForm(TFindex).myStoreTo = DGV.Item("scode", DGV.CurrentRow.Index).Value
                newTranForm(TFindex).txtStoreTo.Text = DGV.Item("parnam", DGV.CurrentRow.Index).Value
                meCallTo.Enabled = True

                newTranForm(TFindex).lblStore.Text = "Store : " & newTranForm(TFindex).txtStoreFrom.Text & "   To : " & newTranForm(TFindex).txtStoreTo.Text
                newTranForm(TFindex).panelShadow.Visible = False
                newTranForm(TFindex).panelStore.Visible = False
                ' With AskPatient "Y" and a sales-type transaction (S, R, W, O or L), focus goes
                ' to txtGeneral1 and the grid setup below is skipped.
                If setupmodule.Setting.AskPatient = "Y" And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L") Then
                    newTranForm(TFindex).txtGeneral1.Focus()
                Else
                    ' If the transaction grid already has rows, the current cell moves to the last
                    ' row's billname. If it is empty, one row is added first so there is a cell to
                    ' focus.
                    If newTranForm(TFindex).DGV.Rows.Count > 0 Then
                        newTranForm(TFindex).DGV.Enabled = True
                        newTranForm(TFindex).DGV.CurrentCell = newTranForm(TFindex).DGV.Rows(newTranForm(TFindex).DGV.Rows.Count - 1).Cells("billname")
                        ' With excise enabled, the grid is disabled and the excise detail panel
                        ' takes focus before any item entry.
                        If Setting.Excise = "Y" Then
                            newTranForm(TFindex).DGV.Enabled = False
                            newTranForm(TFindex).shado("ExciseDetail")
                            newTranForm(TFindex).panelExciseDetail.Visible = True
                            newTranForm(TFindex).txtExciseOn.Focus()
                        Else
                            newTranForm(TFindex).DGV.Focus()
                        End If
                    Else
                        newTranForm(TFindex).DGV.Enabled = True
                        newTranForm(TFindex).DGV.Rows.Add(1)
                        newTranForm(TFindex).DGV.CurrentCell = newTranForm(TFindex).DGV.Rows(0).Cells("billname")
                        If Setting.Excise = "Y" Then
                            newTranForm(TFindex).DGV.Enabled = False
                            newTranForm(TFindex).shado("ExciseDetail")
                            newTranForm(TFindex).panelExciseDetail.Visible = True
                            newTranForm(TFindex).txtExciseOn.Focus()
                        Else
                            ' On a fresh grid without excise, pending transactions for the party
                            ' and transaction type are loaded before the grid gets focus.
                            Select_Pending_Transactions(newTranForm(TFindex).MyPartyCode, mdistype(TFindex), String.Empty)

                            newTranForm(TFindex).DGV.Focus()
                        End If

                    End If
                    If newTranForm(TFindex).MyPartyCode = "2001" Then
                        newTranForm(TFindex).txtStatus.Text = "CASH"
                    End If
                    ' Once both stores are set and grid entry begins, the header panel and bill
                    ' date are locked.
                    newTranForm(TFindex).panelHeader.Enabled = False
                    newTranForm(TFindex).txtBillDate.Enabled = False
                End If
                Me.Close()
                ShadowForm3.Close()

            ElseIf meLoadAs = "multi_StockStatus" Or meLoadAs = "multi_StockStatus_stock" Then
                StockStatusForm.myStore = DGV.Item("scode", DGV.CurrentRow.Index).Value
                StockStatusForm.myStoreName = DGV.Item("parnam", DGV.CurrentRow.Index).Value
                ' The last five characters of myLoadList decide the next step. Lists not ending in
                ' "total" go on to group selection in ItemGroupListForm. The remaining tests open
                ' the filter panel at a value or batch field, or, when none match, refresh the
                ' list directly for the chosen store.
                If Microsoft.VisualBasic.Right(StockStatusForm.myLoadList, 5) <> "total" Then
                    ' ShadowForm2 is closed before Show, so it is shown afresh rather than staying
                    ' open from an earlier step.
                    ShadowForm2.Close()
                    ShadowForm2.Show()
                    ItemGroupListForm.loadFor = "selectgroup"
                    ItemGroupListForm.meCallFrom = "stockstatus"
                    ShadowForm2.ShadoAlign(ItemGroupListForm)
                    ItemGroupListForm.DGV.Focus()
                ElseIf Microsoft.VisualBasic.Left(StockStatusForm.myLoadList, 5) = "value" Then
                    StockStatusForm.Enabled = True
                    StockStatusForm.DGV.Enabled = False
                    StockStatusForm.panelFilter.Visible = True
                    StockStatusForm.Shadow("value")
                    StockStatusForm.txtStockValueOn.Focus()
                ElseIf Microsoft.VisualBasic.Right(StockStatusForm.myLoadList, 5) = "batch" Then
                    StockStatusForm.Enabled = True
                    StockStatusForm.DGV.Enabled = False
                    StockStatusForm.panelFilter.Visible = True
                    StockStatusForm.Shadow("value")
                    StockStatusForm.txtBatchEquel.Focus()
                ElseIf Microsoft.VisualBasic.Right(StockStatusForm.myLoadList, 3) = "tax" Then
                    StockStatusForm.Enabled = True
                    StockStatusForm.DGV.Enabled = False
                    StockStatusForm.panelFilter.Visible = True
                    StockStatusForm.Shadow("value")
                    StockStatusForm.txtBatchEquel.Focus()
                Else
                    StockStatusForm.updateAlllist()
                    StockStatusForm.Enabled = True
                    StockStatusForm.DGV.Focus()
                End If
                Me.Close()
                ShadowForm3.Close()
            ElseIf meLoadAs = "multi_StockStatusShoe" Then
                ' Uses the same suffix scheme, read from
                ' ShoeDistributorStockMatrixForm.myLoadList. In the final case the matrix is
                ' rebuilt with Matrix_ShoeDistributor and focused.
                ShoeDistributorStockMatrixForm.myStore = DGV.Item("scode", DGV.CurrentRow.Index).Value
                ShoeDistributorStockMatrixForm.myStoreName = DGV.Item("parnam", DGV.CurrentRow.Index).Value
                If Microsoft.VisualBasic.Right(ShoeDistributorStockMatrixForm.myLoadList, 5) <> "total" Then
                    ShadowForm2.Close()
                    ShadowForm2.Show()
                    ItemGroupListForm.loadFor = "selectgroup"
                    ItemGroupListForm.meCallFrom = "stockstatusShoe"
                    ShadowForm2.ShadoAlign(ItemGroupListForm)
                    ItemGroupListForm.DGV.Focus()
                ElseIf Microsoft.VisualBasic.Left(ShoeDistributorStockMatrixForm.myLoadList, 5) = "value" Then
                    StockStatusForm.Enabled = True
                    StockStatusForm.DGV.Enabled = False
                    StockStatusForm.panelFilter.Visible = True
                    StockStatusForm.Shadow("value")
                    StockStatusForm.txtStockValueOn.Focus()
                ElseIf Microsoft.VisualBasic.Right(ShoeDistributorStockMatrixForm.myLoadList, 5) = "batch" Then
                    StockStatusForm.Enabled = True
                    StockStatusForm.DGV.Enabled = False
                    StockStatusForm.panelFilter.Visible = True
                    StockStatusForm.Shadow("value")
                    StockStatusForm.txtBatchEquel.Focus()
                ElseIf Microsoft.VisualBasic.Right(ShoeDistributorStockMatrixForm.myLoadList, 3) = "tax" Then
                    StockStatusForm.Enabled = True
                    StockStatusForm.DGV.Enabled = False
                    StockStatusForm.panelFilter.Visible = True
                    StockStatusForm.Shadow("value")
                    StockStatusForm.txtBatchEquel.Focus()
                Else
                    ShoeDistributorStockMatrixForm.Matrix_ShoeDistributor()
                    ShoeDistributorStockMatrixForm.Enabled = True
                    ShoeDistributorStockMatrixForm.DGV.Focus()
                End If
                Me.Close()
                ShadowForm3.Close()

            ElseIf meLoadAs = "DailyDayMonthBillWiseReportForm" Then
                DailyDayMonthBillWiseReportForm.myStore = DGV.Item("scode", DGV.CurrentRow.Index).Value
                DailyDayMonthBillWiseReportForm.myStoreName = DGV.Item("parnam", DGV.CurrentRow.Index).Value
                ' This report runs at once for the chosen store, passing the form's own print
                ' member.
                DailyDayMonthBillWiseReportForm.Report(DailyDayMonthBillWiseReportForm.print)
                Me.Close()
                ShadowForm3.Close()
            ElseIf meLoadAs = "DailyDiscountStatementForm" Then
                DailyDiscountStatementForm.myStore = DGV.Item("scode", DGV.CurrentRow.Index).Value
                DailyDiscountStatementForm.myStoreName = DGV.Item("parnam", DGV.CurrentRow.Index).Value
                ' The discount statement needs a group after the store, so selection continues in
                ' ItemGroupListForm with meCallFrom identifying this report.
                ShadowForm2.Close()
                ShadowForm2.Show()
                ItemGroupListForm.loadFor = "selectgroup"
                ItemGroupListForm.meCallFrom = "DailyDiscountStatementForm"
                ShadowForm2.ShadoAlign(ItemGroupListForm)
                ItemGroupListForm.DGV.Focus()
                Me.Close()
                ShadowForm3.Close()
            ElseIf meLoadAs = "DailyExciseReportForm" Then
                DailyExciseReportForm.myStore = DGV.Item("scode", DGV.CurrentRow.Index).Value
                DailyExciseReportForm.myStoreName = DGV.Item("parnam", DGV.CurrentRow.Index).Value
                DailyExciseReportForm.Enabled = True
                DailyExciseReportForm.txtParty.Focus()
                Me.Close()
                ShadowForm3.Close()
            ElseIf meLoadAs = "ItemOpeningBalanceForm" Then
                ItemOpeningBalanceForm.myStore = DGV.Item("scode", DGV.CurrentRow.Index).Value
                ItemOpeningBalanceForm.myStoreName = DGV.Item("parnam", DGV.CurrentRow.Index).Value
                ItemOpeningBalanceForm.Enabled = True
                ' Reloads the opening-balance item grid for the chosen store.
                ItemOpeningBalanceForm.ItemList_grid()
                Me.Close()
                ShadowForm3.Close()
            ElseIf meLoadAs = "ItemOpeningBalanceFormBarcodeWise" Then
                ItemOpeningBalanceForm.myStore = DGV.Item("scode", DGV.CurrentRow.Index).Value
                ItemOpeningBalanceForm.myStoreName = DGV.Item("parnam", DGV.CurrentRow.Index).Value
                ItemOpeningBalanceForm.Enabled = True
                ItemOpeningBalanceForm.DGV.Enabled = False
                ' The barcode variant builds the barcode table and opens barcode entry with the
                ' item grid disabled.
                ItemOpeningBalanceForm.CreateBarcodeDt()
                ItemOpeningBalanceForm.Shadow("barcode")
                ItemOpeningBalanceForm.TxtBarcode.Focus()
                Me.Close()
                ShadowForm3.Close()
            ElseIf meLoadAs = "addledgerform" Then
                addledgerform.myStore = DGV.Item("scode", DGV.CurrentRow.Index).Value
                addledgerform.txtGodwon.Text = DGV.Item("parnam", DGV.CurrentRow.Index).Value
                addledgerform.Enabled = True
                addledgerform.txtGodwon.Focus()
                Me.Close()
                ShadowForm3.Close()
            End If
        End If
        ' Escape cancels. Most modes re-enable the caller and restore focus to meFocusTo. The
        ' report modes clear myStore and myStoreName so no store filter is left behind. The two
        ' stock-status modes also close their report, while "multi_StockStatus_stock" instead
        ' refreshes it with no store.
        If e.KeyCode = Keys.Escape Then
            If meLoadAs = "multi" Then
                Multi_Exit()
            ElseIf meLoadAs = "transactionFrom" Or meLoadAs = "transactionFromItem" Then
                meCallTo.Enabled = True
                ' Late-bound call on meFocusTo. It fails if the caller did not set meFocusTo.
                meFocusTo.focus()
                Me.Close()
                ShadowForm3.Close()
            ElseIf meLoadAs = "transactionTo" Or meLoadAs = "transactionToItem" Then
                meCallTo.Enabled = True
                meFocusTo.focus()
                Me.Close()
                ShadowForm3.Close()
            ElseIf meLoadAs = "transactionModify" Then
                meCallTo.Enabled = True
                meFocusTo.focus()
                Me.Close()
                ShadowForm3.Close()
            ElseIf meLoadAs = "multi_StockStatus" Then
                meCallTo.Enabled = True
                meFocusTo.focus()
                Me.Close()
                ShadowForm3.Close()
                StockStatusForm.Close()
            ElseIf meLoadAs = "multi_StockStatusShoe" Then
                meCallTo.Enabled = True
                meFocusTo.focus()
                Me.Close()
                ShadowForm3.Close()
                ShoeDistributorStockMatrixForm.Close()
            ElseIf meLoadAs = "multi_StockStatus_stock" Then
                StockStatusForm.myStore = ""
                StockStatusForm.myStoreName = ""
                StockStatusForm.updateAlllist()
                StockStatusForm.Enabled = True
                StockStatusForm.DGV.Focus()
                Me.Close()
                ShadowForm3.Close()
            ElseIf meLoadAs = "DailyDayMonthBillWiseReportForm" Then
                DailyDayMonthBillWiseReportForm.myStore = ""
                DailyDayMonthBillWiseReportForm.myStoreName = ""
                meCallTo.Enabled = True
                meFocusTo.focus()
                Me.Close()
                ShadowForm3.Close()
            ElseIf meLoadAs = "DailyDiscountStatementForm" Then
                DailyDiscountStatementForm.myStore = ""
                DailyDiscountStatementForm.myStoreName = ""
                meCallTo.Enabled = True
                meFocusTo.focus()
                Me.Close()
                ShadowForm3.Close()
            ElseIf meLoadAs = "DailyExciseReportForm" Then
                DailyExciseReportForm.myStore = ""
                DailyExciseReportForm.myStoreName = ""
                DailyExciseReportForm.Enabled = True
                ' Cancelling in the excise report shows "ALL" as the store.
                DailyExciseReportForm.txtGodwon.Text = "ALL"
                DailyExciseReportForm.txtParty.Focus()
                Me.Close()
                ShadowForm3.Close()

            ElseIf meLoadAs = "mainform" Then
                ' In mainform mode, loadframe runs and focus returns to the first main button.
                loadframe()
                mainform.Enabled = True
                mainform.Buttons.Button0.Focus()
                Me.Close()
                ShadowForm3.Close()
            ElseIf meLoadAs = "ItemOpeningBalanceForm" Or meLoadAs = "ItemOpeningBalanceFormBarcodeWise" Then
                ' Cancelling the store choice for opening balances closes the opening-balance form
                ' as well and returns to the main form.
                ItemOpeningBalanceForm.myStore = ""
                ItemOpeningBalanceForm.myStoreName = ""
                ItemOpeningBalanceForm.Enabled = True
                ItemOpeningBalanceForm.Close()
                loadframe()
                mainform.Enabled = True
                mainform.Buttons.Button0.Focus()
                Me.Close()
                ShadowForm3.Close()
            ElseIf meLoadAs = "addledgerform" Then
                addledgerform.myStore = ""
                addledgerform.txtGodwon.Text = ""
                addledgerform.Enabled = True
                addledgerform.txtGodwon.Focus()
                Me.Close()
                ShadowForm3.Close()
            End If
        End If
        ' F2 opens the add panel only while the counted stores are below the numeric value of
        ' Setting.Store. For example, Store "5" with five rows blocks it. A non-numeric setting
        ' gives Val = 0, which blocks it always.
        If e.KeyCode = Keys.F2 And cnt < Val(Setting.Store) Then
            meAs = "add"
            DGV.Enabled = False
            panelCreateSeries.Visible = True
            txtStore.Focus()
        End If
        If e.KeyCode = Keys.F3 Then
            ' F3 renames the current store but refuses the 'Z' and 'Y' rows. The code is kept in
            ' myStoreCode for updateStore, and the name is copied into txtStore for editing.
            If DGV.Item("scode", DGV.CurrentRow.Index).Value <> "Z" And DGV.Item("scode", DGV.CurrentRow.Index).Value <> "Y" Then
                meAs = "edit"
                DGV.Enabled = False
                panelCreateSeries.Visible = True
                ' From here to the end of the handler, run-time errors are skipped and execution
                ' continues with the next statement.
                On Error Resume Next
                myStoreCode = DGV.Item("scode", DGV.CurrentRow.Index).Value
                txtStore.Text = DGV.Item("parnam", DGV.CurrentRow.Index).Value
                txtStore.Focus()
            End If
        End If
        ' Deleting is offered only from the main form. Users whose ItemDelete right is "N" or "H"
        ' get StopForm instead; it is told to hand control back to this form and its grid.
        If e.KeyCode = Keys.Delete And meLoadAs = "mainform" Then
            If UserPower.MasterMenu.ItemDelete = "N" Or UserPower.MasterMenu.ItemDelete = "H" Then
                Me.Enabled = False
                WaitShadow.Close()
                WaitShadow.Show()
                StopForm.meLoadFrom = Me
                StopForm.meFocusTo = DGV
                WaitShadow.ShadoAlign(StopForm)
            Else
                myStoreCode = DGV.Item("scode", DGV.CurrentRow.Index).Value.ToString
                ' CheckOldRecord reports whether any "dis" record uses this store code. If so,
                ' deletion is refused. DeleteStore removes only the supportall row; the per-store
                ' columns addStore created stay in items and probat.
                Dim tMode As Boolean = CheckOldRecord("dis", "godwon", myStoreCode, 1)
                If tMode Then
                    MsgBox("Some transaction found!, you cant delete this STORE")
                Else
                    reply = MsgBox("Confirm Delete Store?", MsgBoxStyle.YesNo)
                    If reply = vbYes Then
                        DeleteStore()
                    End If
                    DGV.Focus()
                End If
            End If
        End If
        ' Multi-mode numeric keypad controls: + checks the current row and - unchecks it, both
        ' moving down one row. Space toggles the current row. * checks all rows and / clears all.
        ' On the last row the cursor stays put.
        If meLoadAs = "multi" Then
            If e.KeyCode = Keys.Add Then
                DGV.Item("check", DGV.CurrentRow.Index).Value = True
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If
            If e.KeyCode = Keys.Subtract Then
                DGV.Item("check", DGV.CurrentRow.Index).Value = False
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If
            If e.KeyCode = Keys.Space Then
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
            If e.KeyCode = Keys.Multiply Then
                For i As Integer = 0 To DGV.Rows.Count - 1
                    DGV.Rows(i).Cells("check").Value = True
                Next
            ElseIf e.KeyCode = Keys.Divide Then
                For i As Integer = 0 To DGV.Rows.Count - 1
                    DGV.Rows(i).Cells("check").Value = False
                Next
            End If
        End If
        ' Leaves the key unhandled, so the grid's own processing, such as arrow navigation, still
        ' runs.
        e.Handled = False
    End Sub
    ''' <summary>
    ''' Incremental search by name. The keypad keys '*', '-', '+', '/' and, in multi mode, Space are
    ''' ignored here because KeyDown uses them. Enter and Escape are ignored too. Backspace drops
    ''' the last character. Any other character is appended in upper case. For example, typing s
    ''' then h gives "SH", and the first row whose parnam starts with "SH" becomes current.
    ''' </summary>
    Private Sub DGV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV.KeyPress
        Dim a As Integer = Asc(e.KeyChar)
        Dim checkvalue As Integer
        If (meLoadAs = "multi" And a = Keys.Space) Or a = 42 Or a = 45 Or a = 43 Or a = 47 Then
        Else
            If a = 13 Then
            ElseIf a = 27 Then
            Else
                Dim i As Integer
                Dim s As Int16
                Dim k As Integer
                If a = 8 Then
                    s = Len(lblSearch.Text)
                    If s > 0 Then
                        lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, s - 1)
                    End If
                Else
                    If a = 27 Or a = 13 Or a = 18 Then
                    Else
                        lblSearch.Text = UCase(lblSearch.Text & Chr(a))
                    End If
                End If
                ' First pass: restores the normal fore colour on every row that does not match;
                ' with an empty search this resets all rows.
                For i = 0 To DGV.Rows.Count - 1
                    k = Len(Trim(lblSearch.Text))
                    If (Microsoft.VisualBasic.Left(DGV.Item("parnam", i).Value, k) = Trim(lblSearch.Text) And k > 0) Then
                    Else
                        DGV.Rows(i).DefaultCellStyle.ForeColor = colorMybaseFore
                    End If
                Next
                If a = 27 Or a = 13 Or a = 18 Then
                Else
                    k = Len(Trim(lblSearch.Text))
                    For i = 0 To DGV.Rows.Count - 1
                        ' Second pass: the first matching row becomes selected and current, and is
                        ' scrolled to sit seven rows below the top. For example, a match at row 10
                        ' makes row 3 the first visible row. Every matching row is coloured with
                        ' the selected fore colour.
                        If (Microsoft.VisualBasic.Left(DGV.Item("parnam", i).Value, k) = Trim(lblSearch.Text) And checkvalue = 0) Then
                            DGV.Rows(i).Selected = True
                            DGV.CurrentCell = DGV.Rows(i).Cells("parnam")
                            DGV.FirstDisplayedScrollingRowIndex = IIf(i > 7, i - 7, 0)
                            DGV.Rows(i).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
                            checkvalue = 1
                        End If
                        If (Microsoft.VisualBasic.Left(DGV.Item("parnam", i).Value, k) = Trim(lblSearch.Text) And k > 0) Then
                            DGV.Rows(i).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
                        End If
                    Next
                    ' With no match, a message is shown and the last character is removed. For
                    ' example, "SHX" goes back to "SH", so the search text always names at least
                    ' one row.
                    If checkvalue <> 1 And k > 0 Then
                        MsgBox("Eh ! " & Trim(lblSearch.Text) & " Not found", MsgBoxStyle.Critical, "Not Found")
                        s = Len(lblSearch.Text)
                        If s > 0 Then
                            lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, s - 1)
                        End If
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reapplies the current lblSearch text without changing it, with the same first-match
    ''' selection, highlighting and trimming of a failed last character as the key-press search.
    ''' </summary>
    Public Sub DirectSerch()
        X = Len(Trim(lblSearch.Text))
        Dim checkvalue As Int16
        Dim s As Int16
        For i As Integer = 0 To DGV.Rows.Count - 1
            If (Microsoft.VisualBasic.Left(DGV.Item("parnam", i).Value, X) = Trim(lblSearch.Text) And checkvalue = 0) Then
                DGV.Rows(i).Selected = True
                DGV.CurrentCell = DGV.Rows(i).Cells("parnam")
                DGV.FirstDisplayedScrollingRowIndex = IIf(i > 7, i - 7, 0)
                DGV.Rows(i).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
                checkvalue = 1
            End If
            If (Microsoft.VisualBasic.Left(DGV.Item("parnam", i).Value, X) = Trim(lblSearch.Text) And X > 0) Then
                DGV.Rows(i).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
            End If
        Next
        If checkvalue <> 1 And X > 0 Then
            MsgBox("Eh ! " & Trim(lblSearch.Text) & " Not found", MsgBoxStyle.Critical, "Not Found")
            s = Len(lblSearch.Text)
            If s > 0 Then
                lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, s - 1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter saves through addStore or updateStore. dataTable_SupportAll must reload the shared
    ''' table before Load_Godwon rebuilds the grid, or the new or renamed store would not appear.
    ''' Escape discards the typed name and returns to the grid.
    ''' </summary>
    Private Sub txtStore_KeyDown(sender As Object, e As KeyEventArgs) Handles txtStore.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                If meAs = "add" Then
                    addStore()
                ElseIf meAs = "edit" Then
                    updateStore()
                End If
                dataTable_SupportAll()
                panelCreateSeries.Visible = False
                txtStore.Text = ""
                Load_Godwon()
                DGV.Enabled = True
                DGV.Focus()
            Case Keys.Escape
                panelCreateSeries.Visible = False
                txtStore.Text = ""
                DGV.Enabled = True
                DGV.Focus()
        End Select
    End Sub
    ''' <summary>
    ''' Derives the next store code from the last store, ordered by pcode then scode descending,
    ''' ignoring 'Z' and 'Y'. "X" rolls over to "AA". A two-character code increments its last
    ''' character, so "AB" becomes "AC". A single character increments itself, so "C" becomes "D".
    ''' pcode is the last pcode plus one. With no stores at all, the code is "B" with pcode 4.
    ''' </summary>
    Sub addStore()
        Dim con As New OleDbConnection
        con.ConnectionString = connectionString
        con.Open()
        Dim query As String = String.Empty
        If DataFrom = "server" Then
            query = "SELECT top 1 scode,pcode FROM supportall where sgcode='GODWON' AND scode<>'Z' and scode<>'Y' order by Pcode desc,Scode desc "
        Else
            query = "select top 1 scode,pcode from supportall where sgcode='GODWON' AND scode<>'Z' and scode<>'Y' order by Pcode desc,Scode desc"
        End If
        Dim adp As OleDbDataAdapter
        adp = New OleDbDataAdapter(query, con)
        Dim dst As New DataSet
        adp.Fill(dst, "ser")
        Dim cpd As Integer = 0
        If dst.Tables("ser").Rows.Count > 0 Then
            If dst.Tables("ser").Rows(0).Item("scode").ToString = "X" Then
                myStoreCode = "AA"
                cpd = Val(dst.Tables("ser").Rows(0).Item("pcode")) + 1
            ElseIf Len(Trim(dst.Tables("ser").Rows(0).Item("scode").ToString)) = 2 Then
                myStoreCode = Microsoft.VisualBasic.Left(dst.Tables("ser").Rows(0).Item("scode").ToString, 1) & Chr(Asc(Microsoft.VisualBasic.Right(dst.Tables("ser").Rows(0).Item("scode").ToString, 1)) + 1)
                cpd = Val(dst.Tables("ser").Rows(0).Item("pcode")) + 1
            Else
                myStoreCode = Chr(Asc(dst.Tables("ser").Rows(0).Item("scode").ToString) + 1)
                cpd = Val(dst.Tables("ser").Rows(0).Item("pcode")) + 1
            End If
        Else
            myStoreCode = "B"
            cpd = 4
        End If

        Dim cmd As New OleDbCommand
        cmd.Connection = con
        ' OleDb binds ? placeholders by position, not by name, so the AddWithValue calls must
        ' follow the column list order.
        cmd.CommandText = "insert into supportall(code,parnam,sgcode,scode,pcode) values(?,?,?,?,?)"

        cmd.Parameters.AddWithValue("@code", "Y")
        cmd.Parameters.AddWithValue("@parnam", txtStore.Text)
        cmd.Parameters.AddWithValue("@sgcode", "GODWON")
        cmd.Parameters.AddWithValue("@scode", myStoreCode)
        cmd.Parameters.AddWithValue("@pcode", cpd)
        cmd.ExecuteNonQuery()
        ' Column type and ALTER syntax depend on the backend: "float" with " add " when DataFrom
        ' is "server", otherwise "double" with " add column ". For example, code "D" locally gives
        ' alter table items add column STQ_D double.
        Dim TypeDb As String = String.Empty
        If DataFrom = "server" Then
            TypeDb = "float"
        Else
            TypeDb = "double"
        End If
        Dim AddColStr As String = String.Empty
        If DataFrom = "server" Then
            AddColStr = " add "
        Else
            AddColStr = " add column "
        End If
        ' Each of the four per-store columns (STQ_, STF_, STO_ and STOF_) is added to items and
        ' then to probat, each in its own Try with an empty Catch. A failing ALTER, for instance
        ' when the column already exists, does not stop the remaining ones.
        Try
            query = "alter table items" & AddColStr & "STQ_" & myStoreCode & " " & TypeDb & " "
            Dim ctmd As New OleDbCommand(query, con)
            ctmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        Try
            query = "alter table items" & AddColStr & "STF_" & myStoreCode & " " & TypeDb & " "
            Dim ctmd As New OleDbCommand(query, con)
            ctmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        Try
            query = "alter table items" & AddColStr & "STO_" & myStoreCode & " " & TypeDb & " "
            Dim ctmd As New OleDbCommand(query, con)
            ctmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        Try
            query = "alter table items" & AddColStr & "STOF_" & myStoreCode & " " & TypeDb & " "
            Dim ctmd As New OleDbCommand(query, con)
            ctmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try


        Try
            query = "alter table probat" & AddColStr & "STQ_" & myStoreCode & " " & TypeDb & " "
            Dim ctmd As New OleDbCommand(query, con)
            ctmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        Try
            query = "alter table probat" & AddColStr & "STF_" & myStoreCode & " " & TypeDb & " "
            Dim ctmd As New OleDbCommand(query, con)
            ctmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        Try
            query = "alter table probat" & AddColStr & "STO_" & myStoreCode & " " & TypeDb & " "
            Dim ctmd As New OleDbCommand(query, con)
            ctmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try
        Try
            query = "alter table probat" & AddColStr & "STOF_" & myStoreCode & " " & TypeDb & " "
            Dim ctmd As New OleDbCommand(query, con)
            ctmd.ExecuteNonQuery()
        Catch ex As Exception

        End Try

        con.Close()
    End Sub
    ''' <summary>
    ''' Renames the store row by its scode. The parameters are added in the same order as the two ?
    ''' placeholders: parnam, then scode.
    ''' </summary>
    Sub updateStore()
        Dim con As New OleDbConnection
        con.ConnectionString = connectionString
        con.Open()
        Dim cmd As New OleDbCommand
        cmd.Connection = con
        cmd.CommandText = "update supportall set parnam=? where sgcode='GODWON' and scode=?"
        cmd.Parameters.AddWithValue("@parnam", txtStore.Text)
        cmd.Parameters.AddWithValue("@scode", myStoreCode)
        cmd.ExecuteNonQuery()
        con.Close()
    End Sub
    ''' <summary>
    ''' Removes only the supportall row for myStoreCode; the grid is not reloaded here.
    ''' </summary>
    Sub DeleteStore()
        Dim con As New OleDbConnection
        con.ConnectionString = connectionString
        con.Open()
        Dim CMD As New OleDbCommand
        CMD.Connection = con
        CMD.CommandText = "delete from supportall where sgcode='GODWON' and scode=?"
        CMD.Parameters.AddWithValue("@scode", myStoreCode)
        CMD.ExecuteNonQuery()

        con.Close()
    End Sub
    ''' <summary>
    ''' Collects the checked rows into a quoted list. For example, rows A and C checked give 'A','C'
    ''' with a count of 2, and Mid strips the trailing comma. With nothing checked, the current row
    ''' alone is used with a count of 1. Results are delivered, and the form closed, only when the
    ''' caller is StockSalesAnalysisForm.
    ''' </summary>
    Sub Multi_Select()
        Dim cntRecord As Integer = 0
        myStoreCodeList = String.Empty
        For i As Integer = 0 To DGV.Rows.Count - 1
            If DGV.Item("check", i).Value = True Then
                myStoreCodeList += "'" & DGV.Item("scode", i).Value & "',"
                cntRecord += 1
            End If
        Next
        If myStoreCodeList.Length > 0 Then
            myStoreCodeList = Mid(myStoreCodeList, 1, Len(myStoreCodeList) - 1)
        Else
            myStoreCodeList = "'" & DGV.Item("scode", DGV.CurrentRow.Index).Value & "'"
            cntRecord = 1
        End If

        If meCallTo.Name = "StockSalesAnalysisForm" Then
            StockSalesAnalysisForm.myStore = myStoreCodeList
            StockSalesAnalysisForm.myStoreCount = cntRecord
            StockSalesAnalysisForm.Enabled = True
            StockSalesAnalysisForm.txtParty.Focus()
            Me.Close()
            ShadowForm3.Close()
        End If

    End Sub
    ''' <summary>
    ''' Cancelling a multi selection resets StockSalesAnalysisForm to all stores, with an empty
    ''' code, empty name and "ALL" shown.
    ''' </summary>
    Sub Multi_Exit()
        If meCallTo.Name = "StockSalesAnalysisForm" Then
            StockSalesAnalysisForm.myStore = ""
            StockSalesAnalysisForm.myStoreName = ""
            StockSalesAnalysisForm.Enabled = True
            StockSalesAnalysisForm.txtGodwon.Text = "ALL"
            StockSalesAnalysisForm.txtParty.Focus()
            Me.Close()
            ShadowForm3.Close()
        End If
    End Sub

    ''' <summary>
    ''' Hover highlights the close label in red with a larger bold font; MouseLeave restores the
    ''' title background with a yellow, regular font.
    ''' </summary>
    Private Sub LblClose_MouseHover(sender As Object, e As EventArgs) Handles LblClose.MouseHover
        LblClose.BackColor = Color.Red
        LblClose.ForeColor = Color.White
        LblClose.Font = New Font("Arial", 18, FontStyle.Bold)

    End Sub

    Private Sub LblClose_MouseLeave(sender As Object, e As EventArgs) Handles LblClose.MouseLeave
        LblClose.BackColor = lblTitle.BackColor
        LblClose.ForeColor = Color.Yellow
        LblClose.Font = New Font("Arial", 17, FontStyle.Regular)

    End Sub

    ''' <summary>
    ''' Sends an Escape keystroke, so closing goes through the same mode-specific Escape branch in
    ''' DGV_KeyDown as long as the grid has focus.
    ''' </summary>
    Private Sub LblClose_Click(sender As Object, e As EventArgs) Handles LblClose.Click
        SendKeys.Send("{Esc}")
    End Sub
End Class
