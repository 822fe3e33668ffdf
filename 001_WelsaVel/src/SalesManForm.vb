''' <summary>
''' Shows a picker of ledger rows from one fixed group, lets the user narrow it by typing, and hands
''' the chosen id and name back to whichever form opened it. The opener sets meLoadAs (and, in
''' multiselect mode, meLoadFrom) before Load runs. Load lays out the window through Align and fills
''' myDt through Load_SalesMan, adding one blank row that lets the user clear a choice. DGV_KeyPress
''' rebuilds a DataView over myDt as the search text changes and, in multiselect mode, sets check
''' marks. DGV_KeyDown acts on Enter, Escape, F2 and F3 according to the same meLoadAs strings, and
''' Enter in multiselect mode goes through selectMr, which passes a quoted, comma-joined id list to
''' the caller. Each branch that ends a choice re-enables the caller, moves its focus and closes
''' both this form and ShadowForm3.
''' </summary>
Public Class SalesManForm
    ''' <summary>
    ''' meLoadAs picks the mode and the caller that Enter and Escape report to. meLoadFrom is read
    ''' only in multiselect mode, where it names the caller that receives the id list.
    ''' </summary>
    Public meLoadAs, meLoadFrom As String
    ''' <summary>
    ''' Of these, only MyLedgerId is used in this class: F3 stores the current row's id in it before
    ''' opening the edit form.
    ''' </summary>
    Dim MyledgerName, MyLedgerId, MyLedgerOrdno As String
    ''' <summary>
    ''' Filled by Align from the shared color globals; Load_SalesMan and DirectSerch style the grid
    ''' with them.
    ''' </summary>
    Dim colorMybaseBack, colorMybaseFore, colorMybaseSelectedBack, colorMybaseSelectedFore, ColorMybaseSelectedForeDGV As Color
    Public meCallTo As Form
    Public meFocusTo As Object
    Dim myReal, meAs As String
    Dim myStoreCode As String
    ''' <summary>
    ''' The full list of salesmen. Every filtered view in DGV_KeyPress wraps this same table, so
    ''' check marks set under one filter are still there after the filter changes.
    ''' </summary>
    Dim myDt As DataTable

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        InitializeComponent()
        ' Sets the form as a child of MainMdi before it is shown, so Align's count of MDI children
        ' sees the children that were already open.
        MdiParent = MainMdi
        mainform.Show()
    End Sub

    ''' <summary>
    ''' Align must run before Load_SalesMan, because the grid styling there reads the colors that
    ''' Align copies.
    ''' </summary>
    Private Sub SalesManFrom_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Align()
        Load_SalesMan()
    End Sub
    Public Sub Align()
        Try
            lblSearch.Text = String.Empty
            ' The number of open MDI children picks the color scheme: 0 gives Window1 and so on up
            ' to 6, which gives Window7. With seven or more children no scheme is loaded, and the
            ' globals copied below keep whatever they already held.
            Dim cntForm As Integer = (From openForm In System.Windows.Forms.Application.OpenForms().Cast(Of Form)() Where openForm.IsMdiChild).Count
            If cntForm = 0 Then
                Load_Color_From_ColorMenu(ColorMenu.Window1)
            ElseIf cntForm = 1 Then
                Load_Color_From_ColorMenu(ColorMenu.Window2)
            ElseIf cntForm = 2 Then
                Load_Color_From_ColorMenu(ColorMenu.Window3)
            ElseIf cntForm = 3 Then
                Load_Color_From_ColorMenu(ColorMenu.Window4)
            ElseIf cntForm = 4 Then
                Load_Color_From_ColorMenu(ColorMenu.Window5)
            ElseIf cntForm = 5 Then
                Load_Color_From_ColorMenu(ColorMenu.Window6)
            ElseIf cntForm = 6 Then
                Load_Color_From_ColorMenu(ColorMenu.Window7)
            End If

            colorMybaseBack = ColorFormBack
            colorMybaseFore = ColorTextFore
            colorMybaseSelectedBack = ColorSelectedBack
            colorMybaseSelectedFore = ColorSelectedFore
            ColorMybaseSelectedForeDGV = ColorSelectedForeDGV

            ' A heading of "S.MAN" or an empty heading both give "SELECT SALES MAN". Any other
            ' value is used as it stands, so "AGENT" gives "SELECT AGENT".
            lblTitle.Text = "SELECT " & IIf(Setting.SalManHeading = "S.MAN", "SALES MAN", IIf(Setting.SalManHeading.Length > 0, Setting.SalManHeading, "SALES MAN"))


            Me.Width = 570
            Me.Height = 340
            ' Called for the store field of a transaction, the picker opens just under that field,
            ' 20 pixels down. Otherwise it sits near the right edge: with mainwidth 1366 and a
            ' width of 570, Left is 1366 - 570 - 65 = 731.
            If meLoadAs = "transactionFrom" Then
                Me.Left = newTranForm(TFindex).txtStoreFrom.Left + newTranForm(TFindex).panelStore.Left
                Me.Top = newTranForm(TFindex).txtStoreFrom.Top + newTranForm(TFindex).panelStore.Top + 20
            Else
                Me.Left = mainwidth - Me.Width - 15 - 50
                Me.Top = 40
            End If
            Me.BackColor = colorMybaseBack
            lblTitle.Left = -2
            ' The title is drawn from -2 and made 20 pixels wider than the form, so no border
            ' shows at either end.
            lblTitle.Width = Me.Width + 20
            lblTitle.Top = -1


            panelMain.Left = 0
            ' The panel starts one pixel above the bottom of the title so no seam shows between
            ' them, and it fills the rest of the form's height.
            panelMain.Top = lblTitle.Height - 1
            panelMain.Width = Me.Width
            panelMain.Height = Me.Height - panelMain.Top

            DGV.Left = 20
            DGV.Top = 20
            DGV.Width = Me.Width - 40
            DGV.Height = 240
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Public Sub Load_SalesMan()
        Try
            Dim dbcon As New OleDb.OleDbConnection()
            dbcon.ConnectionString = CompanyModule.connectionString
            dbcon.Open()
            Dim sqlselqry As String
            Dim sqlseldataadapter As OleDb.OleDbDataAdapter


            sqlselqry = String.Empty
            ' Only rows whose ordno equals this one fixed code are listed, sorted by name.
            sqlselqry = "select * from ledgername where ordno='D32' order by lname"
            sqlseldataadapter = New OleDb.OleDbDataAdapter(sqlselqry, dbcon)
            myDt = New DataTable
            ' The check column is added before Fill, so the adapter keeps it and adds only the
            ' query's own columns next to it. The DefaultValue makes every loaded row start
            ' unchecked.
            myDt.Columns.Add("check", GetType(Boolean))
            myDt.Columns("check").DefaultValue = False
            sqlseldataadapter.Fill(myDt)
            dbcon.Close()
            ' Adds an empty row with a DBNull id. Choosing it with Enter makes the id-checking
            ' branches in DGV_KeyDown clear the caller's salesman fields.
            myDt.Rows.Add()
            FormatDataGridView(DGV, StyleGrid.Bold, BackColor, "Courier New", colorMybaseFore, colorMybaseSelectedBack, colorMybaseSelectedFore, 5)
            ' Alternate rows are 10 units darker in each channel, so (240,240,240) becomes
            ' (230,230,230). RGB packs the channels in the OLE order that FromOle expects.
            DGV.AlternatingRowsDefaultCellStyle.BackColor = System.Drawing.ColorTranslator.FromOle(RGB(colorMybaseBack.R - 10, colorMybaseBack.G - 10, colorMybaseBack.B - 10))


            ' SalManCodeList holds the quoted, comma-joined ids that selectMr stores for the
            ' ledger form, for example '4','9'. This Select becomes "id in('4','9')", and it
            ' checks those rows again so an earlier choice shows when the picker reopens.
            If MyLedgerFilterClass.SalManCodeList.Length > 0 Then
                Dim rowInvest() As DataRow = myDt.Select("id in(" & MyLedgerFilterClass.SalManCodeList & ")")
                For i As Integer = 0 To rowInvest.Length - 1
                    rowInvest(i)("check") = True
                Next
            End If


            Dim myDw As New DataView
            ' An empty filter string shows every row, the blank row included.
            myDw = New DataView(myDt, "", "lname", DataViewRowState.CurrentRows)
            DGV.DataSource = myDw
            ' Every column is hidden first, so only the columns turned on below appear: check in
            ' multiselect mode, plus lname and city in both modes.
            For co As Integer = 0 To DGV.ColumnCount - 1
                DGV.Columns(co).Visible = False
            Next
            DGV.RowTemplate.Height = 24

            If meLoadAs = "multiselect" Then
                Dim chbxColumn As New DataGridViewCheckBoxColumn()
                chbxColumn.Name = ("check")
                DGV.Columns("check").Visible = True
                DGV.Columns("check").DisplayIndex = 0
                DGV.Columns("check").Width = 50
                DGV.Columns("lname").DisplayIndex = 1
                DGV.Columns("lname").Width = 370
                DGV.Columns("city").DisplayIndex = 2
                DGV.Columns("city").Width = 150

            Else
                DGV.Columns("lname").DisplayIndex = 1
                DGV.Columns("lname").Width = 400
                DGV.Columns("city").DisplayIndex = 2
                DGV.Columns("city").Width = 170
            End If
            DGV.Columns("lname").Visible = True
            DGV.Columns("lname").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft

            DGV.Columns("city").Visible = True
            DGV.Columns("city").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
            DGV.Sort(DGV.Columns("Lname"), System.ComponentModel.ListSortDirection.Ascending)
            ' The grid opens on its first row, so Enter right away selects that row.
            DGV.CurrentCell = DGV.Rows(0).Cells("lname")
            DGV.Focus()
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub
    Private Sub DGV_KeyDown(sender As Object, e As KeyEventArgs) Handles DGV.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter

                ' Each branch below checks the current row's id for DBNull, which is true only for
                ' the blank row. A real row writes its id and lname into the caller; the blank row
                ' writes empty strings.
                If meLoadAs = "multiselect" Then
                    selectMr()
                ElseIf meLoadAs = OpticalDetailForm.Name Then
                    If IsDBNull(DGV("id", DGV.CurrentRow.Index).Value) = False Then
                        OpticalDetailForm.mySalManId = DGV("id", DGV.CurrentRow.Index).Value
                        OpticalDetailForm.TxtSalMan.Text = DGV("lname", DGV.CurrentRow.Index).Value
                    Else
                        OpticalDetailForm.mySalManId = ""
                        OpticalDetailForm.TxtSalMan.Text = ""
                    End If
                    ' This form and the shadow close first, then the caller is enabled and
                    ' GofromSalman moves it on to its next step.
                    ShadowForm3.Close()
                    Me.Close()
                    OpticalDetailForm.Enabled = True
                    OpticalDetailForm.Refresh()
                    OpticalDetailForm.GofromSalman()
                ElseIf meLoadAs = ComplainForm.Name Then
                    If IsDBNull(DGV("id", DGV.CurrentRow.Index).Value) = False Then
                        ComplainForm.myMrCode = DGV("id", DGV.CurrentRow.Index).Value
                        ComplainForm.txtMr.Text = DGV("lname", DGV.CurrentRow.Index).Value
                    Else
                        ComplainForm.myMrCode = ""
                        ComplainForm.txtMr.Text = ""
                    End If
                    ShadowForm3.Close()
                    Me.Close()
                    ComplainForm.Enabled = True
                    ComplainForm.Refresh()
                    ComplainForm.txtRemark.Focus()
                ElseIf meLoadAs = addledgerform.Name Then
                    If IsDBNull(DGV("id", DGV.CurrentRow.Index).Value) = False Then
                        addledgerform.myMr = DGV("id", DGV.CurrentRow.Index).Value
                        addledgerform.txtSalMan.Text = DGV("lname", DGV.CurrentRow.Index).Value
                    Else
                        addledgerform.myMr = ""
                        addledgerform.txtSalMan.Text = ""
                    End If
                    ShadowForm3.Close()
                    Me.Close()
                    addledgerform.Enabled = True
                    addledgerform.Refresh()
                    addledgerform.txtHideLedger.Focus()
                ElseIf meLoadAs = "rentForm" Then
                    If IsDBNull(DGV("id", DGV.CurrentRow.Index).Value) = False Then
                        rentForm.myMrCode = DGV("id", DGV.CurrentRow.Index).Value
                        rentForm.myMrName = DGV("lname", DGV.CurrentRow.Index).Value
                        rentForm.txtMR.Text = DGV("lname", DGV.CurrentRow.Index).Value
                    Else
                        rentForm.myMrCode = ""
                        rentForm.myMrName = ""
                        rentForm.txtMR.Text = ""
                    End If
                    ShadowForm3.Close()
                    Me.Close()
                    rentForm.Enabled = True
                    rentForm.Refresh()
                    rentForm.txtPatName.Focus()
                ElseIf meLoadAs = "StitchingForm" Then
                    If IsDBNull(DGV("id", DGV.CurrentRow.Index).Value) = False Then
                        StitchingForm.myMrCode = DGV("id", DGV.CurrentRow.Index).Value
                        StitchingForm.myMrName = DGV("lname", DGV.CurrentRow.Index).Value
                        StitchingForm.txtMR.Text = DGV("lname", DGV.CurrentRow.Index).Value
                    Else
                        StitchingForm.myMrCode = ""
                        StitchingForm.myMrName = ""
                        StitchingForm.txtMR.Text = ""
                    End If
                    ShadowForm3.Close()
                    Me.Close()
                    StitchingForm.Enabled = True
                    StitchingForm.Refresh()
                    StitchingForm.txtPatName.Focus()
                ElseIf meLoadAs = "transactionHeader" Then
                    If IsDBNull(DGV("id", DGV.CurrentRow.Index).Value) = False Then
                        ' Sets the party's salesman on the active transaction form, chosen by
                        ' TFindex.
                        newTranForm(TFindex).MyPartyMr = DGV("id", DGV.CurrentRow.Index).Value
                        newTranForm(TFindex).txtSalesMan.Text = DGV("lname", DGV.CurrentRow.Index).Value

                        ' With StoreAsk "S", the salesman's dsm value becomes the source store.
                        ' Appending String.Empty turns a DBNull value into "", so a blank dsm
                        ' leaves myStoreFrom unchanged.
                        If Setting.StoreAsk = "S" Then
                            If Trim(DGV("dsm", DGV.CurrentRow.Index).Value & String.Empty).Length > 0 Then
                                newTranForm(TFindex).myStoreFrom = DGV("dsm", DGV.CurrentRow.Index).Value & String.Empty
                            End If
                        End If

                    Else
                        newTranForm(TFindex).MyPartyMr = ""
                        newTranForm(TFindex).txtSalesMan.Text = ""
                    End If

                    newTranForm(TFindex).Enabled = True
                    ' Sets where focus goes next. Mode "all" returns to the salesman box. A party
                    ' whose ordno is not "C2" goes to txtStatus. Otherwise the store, patient or
                    ' item-grid steps below follow.
                    If newTranForm(TFindex).ModifyDirectType = "all" Then
                        newTranForm(TFindex).txtSalesMan.Focus()
                    Else
                        If newTranForm(TFindex).MyPartyOrdno <> "C2" Then
                            newTranForm(TFindex).txtStatus.Focus()
                        Else
                            ' Both branches open the store panel and fill an empty source store
                            ' with "A" and its name. Label21 and txtStoreTo are shown only for
                            ' type "L" with party code "165" and hidden in every other case.
                            If Setting.Store <> "01" And Setting.StoreAsk = "I" Then
                                If mdistype(TFindex) = "L" And newTranForm(TFindex).MyPartyCode = "165" Then
                                    newTranForm(TFindex).shado("Store")
                                    newTranForm(TFindex).panelStore.Visible = True
                                    If newTranForm(TFindex).txtStoreFrom.Text.Length = 0 Then
                                        newTranForm(TFindex).myStoreFrom = "A"
                                        newTranForm(TFindex).txtStoreFrom.Text = GetStoreName(newTranForm(TFindex).myStoreFrom)
                                    End If
                                    newTranForm(TFindex).txtStoreFrom.Focus()
                                    newTranForm(TFindex).Label21.Visible = True
                                    newTranForm(TFindex).txtStoreTo.Visible = True

                                Else
                                    newTranForm(TFindex).shado("Store")
                                    newTranForm(TFindex).panelStore.Visible = True
                                    If newTranForm(TFindex).txtStoreFrom.Text.Length = 0 Then
                                        newTranForm(TFindex).myStoreFrom = "A"
                                        newTranForm(TFindex).txtStoreFrom.Text = GetStoreName(newTranForm(TFindex).myStoreFrom)
                                    End If
                                    newTranForm(TFindex).txtStoreFrom.Focus()
                                    newTranForm(TFindex).Label21.Visible = False
                                    newTranForm(TFindex).txtStoreTo.Visible = False
                                End If
                            ElseIf Setting.AskPatient = "Y" And (InStr(comptype, "PETROL PUMP") = 0) And (mdistype(TFindex) = "S" Or mdistype(TFindex) = "R" Or mdistype(TFindex) = "W" Or mdistype(TFindex) = "O" Or mdistype(TFindex) = "L") Then
                                newTranForm(TFindex).txtGeneral1.Focus()
                            Else
                                ' If the item grid already has rows, the cursor goes to the
                                ' billname cell of the last row. If it is empty, one row is added
                                ' and the cursor goes to its first cell.
                                If newTranForm(TFindex).DGV.Rows.Count > 0 Then
                                    newTranForm(TFindex).DGV.Enabled = True
                                    newTranForm(TFindex).DGV.CurrentCell = newTranForm(TFindex).DGV.Rows(newTranForm(TFindex).DGV.Rows.Count - 1).Cells("billname")

                                    ' With excise on, the grid is locked and the excise panel
                                    ' takes focus, so excise details come before any item is
                                    ' entered.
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

                                        ' Pending transactions are looked up only for a new, empty
                                        ' grid with excise off, just before the grid takes focus.
                                        Select_Pending_Transactions(newTranForm(TFindex).MyPartyCode, mdistype(TFindex), String.Empty)
                                        newTranForm(TFindex).DGV.Focus()
                                    End If

                                End If
                                ' Party code "2001" always gets the status "CASH".
                                If newTranForm(TFindex).MyPartyCode = "2001" Then
                                    newTranForm(TFindex).txtStatus.Text = "CASH"
                                End If
                                ' The header and bill date are locked once item entry starts, so
                                ' they cannot change under the item rows.
                                newTranForm(TFindex).panelHeader.Enabled = False
                                newTranForm(TFindex).txtBillDate.Enabled = False
                            End If
                        End If
                    End If
                    Me.Close()
                    ShadowForm3.Close()

                ElseIf meLoadAs = "transactionItemWise" Then
                    If IsDBNull(DGV("id", DGV.CurrentRow.Index).Value) = False Then
                        newTranForm(TFindex).MyPartyMr = DGV("id", DGV.CurrentRow.Index).Value
                        newTranForm(TFindex).txtSalesMan.Text = DGV("lname", DGV.CurrentRow.Index).Value
                        newTranForm(TFindex).lblItemWiseSalManName.Text = DGV("lname", DGV.CurrentRow.Index).Value
                        ' txtItemWiseSalMan shows "YES" when a salesman is set for the item and
                        ' "NO" after the blank row is chosen.
                        newTranForm(TFindex).txtItemWiseSalMan.Text = "YES"
                    Else
                        newTranForm(TFindex).MyPartyMr = ""
                        newTranForm(TFindex).txtSalesMan.Text = ""
                        newTranForm(TFindex).lblItemWiseSalManName.Text = ""
                        newTranForm(TFindex).txtItemWiseSalMan.Text = "NO"
                    End If
                    newTranForm(TFindex).Enabled = True

                    newTranForm(TFindex).panelItemWise.Visible = False
                    newTranForm(TFindex).panelShadow.Visible = False

                    ' Any AutoRemark value other than "N" is passed on to rearrange the item
                    ' detail panel, and that step replaces saving the item here.
                    If Setting.AutoRemark <> "N" Then

                        Me.Close()
                        ShadowForm3.Close()
                        newTranForm(TFindex).panelItemDetail_ReArrange(Setting.AutoRemark)

                    ElseIf Setting.RateChangeSave = "Y" And Val(newTranForm(TFindex).txtItemRate.Text) <> newTranForm(TFindex).MyItemSrate Then
                        Me.Close()
                        ShadowForm3.Close()
                        newTranForm(TFindex).shado("ratechange")
                        newTranForm(TFindex).btnRateChangeParty.Focus()

                    Else
                        ' The item is saved only if at least one of the three quantities is
                        ' nonzero. When all three are zero, the batch flag is reset to 0 and the
                        ' item fields are disabled.
                        If Val(newTranForm(TFindex).txtItemQty.Text) <> 0 Or Val(newTranForm(TFindex).txtItemQty1.Text) <> 0 Or Val(newTranForm(TFindex).txtItemQtyFree.Text) <> 0 Then
                            newTranForm(TFindex).SaveItemInDis(False)
                        Else
                            checknewbatch = 0
                            newTranForm(TFindex).disabletext()
                        End If

                        newTranForm(TFindex).panelItemWise.Visible = False
                        newTranForm(TFindex).panelShadow.Visible = False

                        newTranForm(TFindex).DGV.Focus()
                        Me.Close()
                        ShadowForm3.Close()
                    End If

                ElseIf meLoadAs = "MapMrForm" Then

                    MapMrForm.Enabled = True
                    ' Writes into the current row of the mapping grid, not into a new row.
                    MapMrForm.DGV("code", MapMrForm.DGV.CurrentRow.Index).Value = DGV("id", DGV.CurrentRow.Index).Value
                    MapMrForm.DGV("myList", MapMrForm.DGV.CurrentRow.Index).Value = DGV("lname", DGV.CurrentRow.Index).Value
                    ' Moves down one row unless the current row is the last: with 5 rows, index 2
                    ' moves to 3, while index 4 stays where it is.
                    If MapMrForm.DGV.Rows.Count - 1 > MapMrForm.DGV.CurrentRow.Index Then
                        MapMrForm.DGV.CurrentCell = MapMrForm.DGV.Rows(MapMrForm.DGV.CurrentRow.Index + 1).Cells("myList")
                    End If
                    MapMrForm.DGV.Focus()
                    Me.Close()
                    ShadowForm3.Close()


                ElseIf meLoadAs = "WavesMergeForm_from" Then
                    WavesMergeForm.Enabled = True
                    ' Appending "" turns a DBNull id or name into an empty string before it is
                    ' stored.
                    WavesMergeForm.meMergeFrom = DGV("id", DGV.CurrentRow.Index).Value & ""
                    WavesMergeForm.txtFrom.Text = DGV("lname", DGV.CurrentRow.Index).Value & ""
                    WavesMergeForm.txtTo.Focus()
                    Me.Close()
                    ShadowForm3.Close()

                ElseIf meLoadAs = "WavesMergeForm_to" Then
                    WavesMergeForm.Enabled = True
                    WavesMergeForm.meMergeTo = DGV("id", DGV.CurrentRow.Index).Value & ""
                    WavesMergeForm.txtTo.Text = DGV("lname", DGV.CurrentRow.Index).Value & ""
                    WavesMergeForm.btnMerge.Focus()
                    Me.Close()
                    ShadowForm3.Close()
                End If

            ' F2 opens addledgerform in add mode over ShadowForm1 and disables this picker until
            ' that form returns. It does nothing in multiselect mode or when this picker was
            ' itself opened from addledgerform, since that form is the one that would be reused.
            Case Keys.F2
                If meLoadAs = "multiselect" Then
                Else
                    If meLoadAs <> addledgerform.Name Then
                        Me.Focus()
                        ShadowForm1.Close()
                        ShadowForm1.Show()
                        addledgerform.meLoadAs = "salesman_Add"
                        addledgerform.meReal = myReal
                        ShadowForm1.ShadoAlign(addledgerform)
                        addledgerform.txtLName.Focus()
                        Me.Enabled = False
                    End If
                End If
            Case Keys.F3
                If meLoadAs = "multiselect" Then
                Else
                    If meLoadAs <> addledgerform.Name Then
                        ' F3 edits only a real row. The blank row's DBNull id has no ledger to
                        ' load.
                        If IsDBNull(DGV("id", DGV.CurrentRow.Index).Value) = False Then
                            MyLedgerId = DGV("id", DGV.CurrentRow.Index).Value
                            ShadowForm1.Close()
                            ShadowForm1.Show()
                            addledgerform.meLoadAs = "salesman_Edit"
                            addledgerform.meReal = myReal
                            ShadowForm1.ShadoAlign(addledgerform)
                            addledgerform.Refresh()
                            ' The ledger is loaded by the id saved in MyLedgerId, after the form
                            ' is placed and refreshed.
                            addledgerform.Load_LedgerDetail(MyLedgerId)
                            Me.Enabled = False
                            addledgerform.txtLName.Focus()
                        End If
                    End If
                End If

            Case Keys.Escape
                ' Escape in multiselect mode drops the filter on the caller. Most report forms get
                ' "All" or "ALL" in their salesman box; OutStandingForm and DailyMrReportForm only
                ' get their focus back.
                If meLoadAs = "multiselect" Then
                    If meLoadFrom = AllLedgerFormNew.Name Then
                        newAllLedgerForm(alIndex).Enabled = True
                        ' An empty list, passed to updateAlllist, refreshes the ledger list with
                        ' no salesman filter.
                        newAllLedgerForm(alIndex).mySalManList = ""
                        newAllLedgerForm(alIndex).updateAlllist()
                        newAllLedgerForm(alIndex).DGV.Enabled = True
                        newAllLedgerForm(alIndex).DGV.Focus()
                        Me.Close()
                        ShadowForm3.Close()
                    ElseIf meLoadFrom = "ledgerform" Then
                        newLedgerForm(ledIndex).Enabled = True
                        ' Clearing this shared list also means the next Load_SalesMan opens with
                        ' no row checked.
                        MyLedgerFilterClass.SalManCodeList = ""
                        newLedgerForm(ledIndex).saveformload(newLedgerForm(ledIndex).myReal)
                        newLedgerForm(ledIndex).DGV.Enabled = True
                        newLedgerForm(ledIndex).DGV.Focus()
                        ShadowForm3.Close()
                        Me.Close()
                    ElseIf meLoadFrom = OpticalJobListForm.Name Then
                        OpticalJobListForm.Enabled = True
                        OpticalJobListForm.TxtSalesMan.Text = "All"
                        OpticalJobListForm.btnPreviewReport.Focus()
                        Me.Close()
                        ShadowForm3.Close()
                    ElseIf meLoadFrom = "SecondarySalesReportForm" Then
                        SecondarySalesReportForm.Enabled = True
                        SecondarySalesReportForm.txtMrReport.Text = "All"
                        SecondarySalesReportForm.txtCompany.Focus()
                        Me.Close()
                        ShadowForm3.Close()
                    ElseIf meLoadFrom = "modifyTransactionform" Then
                        modTranForm(mTFind).Enabled = True
                        modTranForm(mTFind).txtFiltMr.Text = "All"
                        modTranForm(mTFind).txtFiltMr.Focus()
                        Me.Close()
                        ShadowForm3.Close()
                    ElseIf meLoadFrom = "modifyTransactionformReport" Then
                        modTranForm(mTFind).Enabled = True
                        modTranForm(mTFind).txtMrReport.Text = "All"
                        modTranForm(mTFind).txtRemarkCond.Focus()
                        Me.Close()
                        ShadowForm3.Close()
                    ElseIf meLoadFrom = "DailyDayMonthBillWiseReportForm" Then
                        DailyDayMonthBillWiseReportForm.Enabled = True
                        DailyDayMonthBillWiseReportForm.txtMrReport.Text = "All"
                        DailyDayMonthBillWiseReportForm.btnPreviewReport.Focus()
                        Me.Close()
                        ShadowForm3.Close()
                    ElseIf meLoadFrom = "DailyDiscountStatementForm" Then
                        DailyDiscountStatementForm.Enabled = True
                        DailyDiscountStatementForm.txtMrReport.Text = "All"
                        DailyDiscountStatementForm.btnPreviewReport.Focus()
                        Me.Close()
                        ShadowForm3.Close()
                    ElseIf meLoadFrom = "SalePurchaseRegisterPrintForm" Then
                        SalePurchaseRegisterPrintForm.Enabled = True
                        SalePurchaseRegisterPrintForm.txtMrReport.Text = "ALL"
                        SalePurchaseRegisterPrintForm.btnPreviewReport.Focus()
                        Me.Close()
                        ShadowForm3.Close()
                    ElseIf meLoadFrom = "StockSalesAnalysisForm" Then
                        StockSalesAnalysisForm.Enabled = True
                        StockSalesAnalysisForm.txtMr.Text = "ALL"
                        StockSalesAnalysisForm.txtArea.Focus()
                        Me.Close()
                        ShadowForm3.Close()
                    ElseIf meLoadFrom = "DailyExciseReportForm" Then
                        DailyExciseReportForm.Enabled = True
                        DailyExciseReportForm.txtMr.Text = "ALL"
                        DailyExciseReportForm.txtArea.Focus()
                        Me.Close()
                        ShadowForm3.Close()
                    ElseIf meLoadFrom = "OutStandingForm" Then
                        OutStandingForm.Enabled = True
                        OutStandingForm.Shadow("control")
                        OutStandingForm.txtDateFrom.Focus()
                        Me.Close()
                        ShadowForm3.Close()
                    ElseIf meLoadFrom = "DailyListReportForm" Then
                        DailyListReportForm.Enabled = True
                        DailyListReportForm.txtMr.Text = "ALL"
                        DailyListReportForm.txtArea.Focus()
                        Me.Close()
                        ShadowForm3.Close()
                    ElseIf meLoadFrom = "DailyMrReportForm" Then
                        DailyMrReportForm.Enabled = True
                        DailyMrReportForm.txtDateFrom.Focus()
                        Me.Close()
                        ShadowForm3.Close()
                    ElseIf meLoadFrom = "DailyPartyReportForm" Then
                        DailyPartyReportForm.Enabled = True
                        DailyPartyReportForm.txtMr.Text = "ALL"
                        DailyPartyReportForm.txtArea.Focus()
                        Me.Close()
                        ShadowForm3.Close()
                    ElseIf meLoadFrom = "DailyGroupReportForm" Then
                        DailyGroupReportForm.Enabled = True
                        DailyGroupReportForm.txtMr.Text = "ALL"
                        DailyGroupReportForm.txtArea.Focus()
                        Me.Close()
                        ShadowForm3.Close()
                    ElseIf meLoadFrom = "DailySupplierReportForm" Then
                        DailySupplierReportForm.Enabled = True
                        DailySupplierReportForm.txtMr.Text = "ALL"
                        DailySupplierReportForm.txtArea.Focus()
                        Me.Close()
                        ShadowForm3.Close()
                    ElseIf meLoadFrom = "RentReportsForm" Then
                        RentReportsForm.Enabled = True
                        RentReportsForm.txtMr.Text = "ALL"
                        RentReportsForm.txtOperator.Focus()
                        Me.Close()
                        ShadowForm3.Close()
                    End If
                ElseIf meLoadAs = "transactionHeader" Then
                    newTranForm(TFindex).Enabled = True
                    newTranForm(TFindex).txtSalesMan.Focus()
                    Me.Close()
                    ShadowForm3.Close()
                ElseIf meLoadAs = "transactionItemWise" Then
                    newTranForm(TFindex).Enabled = True
                    newTranForm(TFindex).txtItemWiseSalMan.Focus()
                    Me.Close()
                    ShadowForm3.Close()
                ElseIf meLoadAs = ComplainForm.Name Then
                    ComplainForm.Enabled = True
                    ComplainForm.myMrCode = String.Empty
                    ComplainForm.txtMr.Text = String.Empty
                    ComplainForm.txtMr.Focus()
                    Me.Close()
                    ShadowForm3.Close()
                ElseIf meLoadAs = OpticalDetailForm.Name Then
                    OpticalDetailForm.Enabled = True
                    OpticalDetailForm.mySalManId = String.Empty
                    OpticalDetailForm.TxtSalMan.Text = String.Empty
                    OpticalDetailForm.TxtSalMan.Focus()
                    Me.Close()
                    ShadowForm3.Close()

                ElseIf meLoadAs = addledgerform.Name Then
                    addledgerform.Enabled = True
                    addledgerform.myMr = String.Empty
                    addledgerform.txtSalMan.Text = String.Empty
                    addledgerform.txtSalMan.Focus()
                    Me.Close()
                    ShadowForm3.Close()
                ElseIf meLoadAs = "MapMrForm" Then
                    MapMrForm.Enabled = True
                    MapMrForm.DGV.Focus()
                    Me.Close()
                    ShadowForm3.Close()
                ElseIf meLoadAs = "rentForm" Then
                    rentForm.Enabled = True
                    rentForm.txtMR.Focus()
                    Me.Close()
                    ShadowForm3.Close()
                ElseIf meLoadAs = "WavesMergeForm_from" Then
                    WavesMergeForm.Enabled = True
                    WavesMergeForm.txtFrom.Text = ""
                    WavesMergeForm.meMergeFrom = ""
                    WavesMergeForm.txtFrom.Focus()
                    Me.Close()
                    ShadowForm3.Close()
                ElseIf meLoadAs = "WavesMergeForm_to" Then
                    WavesMergeForm.Enabled = True
                    WavesMergeForm.txtTo.Text = ""
                    WavesMergeForm.meMergeTo = ""
                    WavesMergeForm.txtTo.Focus()
                    Me.Close()
                    ShadowForm3.Close()
                End If
        End Select
        ' Every key is also left to the grid's own default handling.
        e.Handled = False

    End Sub
    Private Sub DGV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles DGV.KeyPress
        Dim keyascii As Integer = 0
        keyascii = Asc(e.KeyChar)
        ' Tab switches the search between names starting with the text ("L") and names containing
        ' it anywhere ("A"). The choice is saved through UpdateUserSetting and is used the next
        ' time the form opens.
        If keyascii = 9 Then
            If uset_SalManIndex = "L" Then
                Label1.Text = "Find Text Anywhere:<"
                UpdateUserSetting(usid, "mf1", 14, 1, "A")
                uset_SalManIndex = "A"
            Else
                Label1.Text = "        Find Name :<"
                UpdateUserSetting(usid, "mf1", 14, 1, "L")
                uset_SalManIndex = "L"
            End If

            lblSearch.Text = ""
        End If

        Dim p As Short
        ' In multiselect mode, + - * / and space are commands handled at the end of this method
        ' and are never added to the search text. Tab is skipped here too, since it has just
        ' switched the mode.
        If (keyascii = 43 And meLoadAs = "multiselect") Or (keyascii = 45 And meLoadAs = "multiselect") Or (keyascii = 42 And meLoadAs = "multiselect") Or (keyascii = 47 And meLoadAs = "multiselect") Or (keyascii = 32 And meLoadAs = "multiselect") Or keyascii = 9 Then
        ElseIf keyascii <> 13 And keyascii <> 27 Then
            If keyascii = 8 Then
                ' Backspace removes one character and the filter is rebuilt. It has no effect on
                ' empty text, where p is 0.
                p = Len(lblSearch.Text)
                If p > 0 Then
                    lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, p - 1)
                End If
            ElseIf keyascii = 27 Or keyascii = 13 Or keyascii = 37 Or keyascii = 18 Or keyascii = 91 Then
                ' % and [ stay out: the view's LIKE filter below reads them as pattern characters.
            Else
                ' The search text is kept in upper case.
                lblSearch.Text = UCase(lblSearch.Text & Chr(keyascii))
            End If
            If keyascii = 27 Or keyascii = 13 Or keyascii = 37 Or keyascii = 18 Or keyascii = 91 Then
            Else
                Dim mysqlcond As String = String.Empty
                Try
                    If uset_SalManIndex = "L" Then

                        ' Each space-separated word must appear in the name. In "L" mode, "RAM KU"
                        ' gives (lname like 'RAM%') and (lname like '% KU%'), so the first word
                        ' starts the name and later words start some later word. The loop goes
                        ' past the last word, and the index error that follows is caught, which
                        ' ends the loop with the condition built so far.
                        If InStr(lblSearch.Text, " ") > 0 Then
                            Try
                                For i As Integer = 0 To Len(lblSearch.Text)
                                    ' A * becomes [*] so the view matches it as a literal
                                    ' character. A single quote is doubled so it stays inside the
                                    ' filter's string literal.
                                    Dim mmyText As String = Split(Replace(Replace(lblSearch.Text, "*", "[*]"), "'", "''"), " ")(i)
                                    If i = 0 Then
                                        mysqlcond = mysqlcond & " (lname like '" & mmyText & "%') "
                                    Else
                                        mysqlcond = mysqlcond & " and (lname like '% " & mmyText & "%') "
                                    End If
                                Next

                            Catch ex As Exception
                            End Try
                        Else
                            mysqlcond = " (lname like '" & UCase(Replace(Replace(lblSearch.Text, "*", "[*]"), "'", "''")) & "%') "

                        End If
                    Else

                        If InStr(lblSearch.Text, " ") > 0 Then
                            Try
                                For i As Integer = 0 To Len(lblSearch.Text)
                                    Dim mmyText As String = Split(Replace(Replace(lblSearch.Text, "*", "[*]"), "'", "''"), " ")(i)
                                    If i = 0 Then
                                        ' In "A" mode the first word may appear anywhere, so "RAM
                                        ' KU" gives (lname like '%RAM%') and (lname like '% KU%').
                                        mysqlcond = mysqlcond & " (lname like '%" & mmyText & "%') "
                                    Else
                                        mysqlcond = mysqlcond & " and (lname like '% " & mmyText & "%') "
                                    End If
                                Next

                            Catch ex As Exception
                            End Try
                        Else
                            mysqlcond = " (lname like '%" & UCase(Replace(Replace(lblSearch.Text, "*", "[*]"), "'", "''")) & "%') "

                        End If
                    End If

                Catch ex As Exception
                    ' If building the condition fails, the whole text is searched as a single
                    ' contains-anywhere pattern.
                    mysqlcond = " (lname like '%" & UCase(Replace(Replace(lblSearch.Text, "*", "[*]"), "'", "''")) & "%') "

                End Try

                ' Empty or blank search text removes the filter, so every row shows again.
                If lblSearch.Text.Trim.Length = 0 Then
                    mysqlcond = String.Empty
                End If
                ' A new view replaces the grid's source on each keystroke. Because it wraps the
                ' same myDt, check marks are kept.
                Dim myDw As New DataView(myDt, mysqlcond, "lname", DataViewRowState.CurrentRows)
                DGV.DataSource = myDw

                ' Label3 shows how many rows match.
                Label3.Text = "> " & DGV.Rows.Count
                ' When nothing matches, a "Not found" message shows the text, and the last
                ' character is dropped so the next keystroke builds on the text from before the
                ' miss.
                If DGV.Rows.Count = 0 Then
                    MessageForm.meLoadFrom = Me
                    MessageForm.meFocusTo = DGV
                    MessageForm.msg1 = "Sorry !"
                    MessageForm.msg2 = Trim(lblSearch.Text)
                    MessageForm.msg3 = "Not found"

                    MessageForm.Show()
                    p = Len(lblSearch.Text)
                    If p > 0 Then
                        lblSearch.Text = Microsoft.VisualBasic.Left(lblSearch.Text, p - 1)
                    End If
                End If
            End If

        End If

        If meLoadAs = "multiselect" Then
            ' '+' checks the current row and '-' unchecks it. Either one then moves to the next
            ' row unless the current row is the last.
            If keyascii = 43 Then
                DGV("check", DGV.CurrentRow.Index).Value = True
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If

            If keyascii = 45 Then
                DGV("check", DGV.CurrentRow.Index).Value = False
                If DGV.CurrentRow.Index < DGV.Rows.Count - 1 Then
                    DGV.CurrentCell = DGV.Rows(DGV.CurrentRow.Index + 1).Cells("check")
                    DGV.Focus()
                End If
            End If
            ' Space flips the current row's check mark and then moves down in the same way.
            If keyascii = 32 Then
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

            ' '*' checks and '/' unchecks every row in the current view. Rows hidden by the search
            ' filter keep their marks.
            If keyascii = 42 Then
                For i As Integer = 0 To DGV.Rows.Count - 1
                    DGV.Rows(i).Cells("check").Value = True
                Next
            ElseIf keyascii = 47 Then
                For i As Integer = 0 To DGV.Rows.Count - 1
                    DGV.Rows(i).Cells("check").Value = False
                Next
            End If
        End If

    End Sub
    Public Sub DirectSerch()
        ' Finds the first row whose lname starts with the trimmed search text. With empty text,
        ' Left(…, 0) is "" for every row, so row 0 becomes current and no row is recolored.
        X = Len(Trim(lblSearch.Text))
        Dim proceet As Short
        For i As Integer = 0 To DGV.Rows.Count - 1
            ' proceet lets only the first match take the cursor. Later matches are only recolored
            ' by the next test, which also needs non-empty text.
            If Microsoft.VisualBasic.Left(DGV("lname", i).Value & String.Empty, X) = Trim(lblSearch.Text) And proceet = 0 Then
                DGV.Rows(i).Selected = True
                DGV.CurrentCell = DGV.Rows(i).Cells("lname")
                ' Scrolls so the match sits seven rows below the top: i = 12 gives a first
                ' displayed row of 5, and any i of 7 or less gives 0.
                DGV.FirstDisplayedScrollingRowIndex = IIf(i > 7, i - 7, 0)
                DGV.Rows(i).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
                proceet = 1
            End If
            If Microsoft.VisualBasic.Left(DGV("lname", i).Value & String.Empty, X) = Trim(lblSearch.Text) And X > 0 Then
                DGV.Rows(i).DefaultCellStyle.ForeColor = ColorMybaseSelectedForeDGV
            End If
        Next
        ' The search text is cleared afterwards, so the next search starts from scratch.
        lblSearch.Text = String.Empty
    End Sub
    Private Sub selectMr()
        ' Builds a list of quoted ids, one for each checked row, used by the callers as an id
        ' list. Checked rows 4 and 9 give "'4','9',", and the trailing comma is cut to give
        ' "'4','9'".
        Dim mList As String = String.Empty
        For i As Integer = 0 To DGV.Rows.Count - 1
            If DGV("check", i).Value = True Then
                mList = mList & "'" & DGV("id", i).Value & "',"
            End If
        Next
        If mList.Length > 0 Then
            mList = Mid(mList, 1, Len(mList) - 1)
        Else
            ' With nothing checked, the current row alone is sent, so Enter works as a single
            ' choice.
            mList = "'" & DGV("id", DGV.CurrentRow.Index).Value & "'"
        End If

        ' Each caller gets the list in its own field. Some act on it at once (updateAlllist,
        ' saveformload, Filter, Do_Report, Fill) and the rest only move focus. Exit Sub stops
        ' after the first caller that matches; if none matches, the picker stays open.
        If meLoadFrom = "AllLedgerFormNew" Then
            newAllLedgerForm(alIndex).Enabled = True
            newAllLedgerForm(alIndex).mySalManList = mList
            newAllLedgerForm(alIndex).updateAlllist()
            newAllLedgerForm(alIndex).DGV.Enabled = True
            newAllLedgerForm(alIndex).DGV.Focus()
            ShadowForm3.Close()
            Me.Close()
            Exit Sub
        End If

        If meLoadFrom = "ledgerform" Then
            newLedgerForm(ledIndex).Enabled = True
            ' Writing to this shared list is what Load_SalesMan reads to check the same rows again
            ' next time.
            MyLedgerFilterClass.SalManCodeList = mList
            newLedgerForm(ledIndex).saveformload(newLedgerForm(ledIndex).myReal)
            newLedgerForm(ledIndex).DGV.Enabled = True
            newLedgerForm(ledIndex).DGV.Focus()
            ShadowForm3.Close()
            Me.Close()
            Exit Sub
        End If
        If meLoadFrom = "modifyTransactionform" Then
            modTranForm(mTFind).Enabled = True
            modTranForm(mTFind).myMrCodeList = mList
            modTranForm(mTFind).Filter()
            ShadowForm3.Close()
            Me.Close()
            Exit Sub
        End If
        If meLoadFrom = "modifyTransactionformReport" Then
            modTranForm(mTFind).Enabled = True
            modTranForm(mTFind).myMrCodeListReport = mList
            modTranForm(mTFind).txtCompReport.Focus()
            ShadowForm3.Close()
            Me.Close()
            Exit Sub
        End If
        If meLoadFrom = "DailyMrReportForm" Then
            DailyMrReportForm.Enabled = True
            DailyMrReportForm.myMrId = mList
            ' Here the picker closes and mainform repaints before the report runs, so the report
            ' is not drawn under this form.
            ShadowForm3.Close()
            Me.Close()
            mainform.Refresh()
            DailyMrReportForm.Do_Report()
            Exit Sub
        End If
        If meLoadFrom = "DailyDayMonthBillWiseReportForm" Then
            DailyDayMonthBillWiseReportForm.Enabled = True
            DailyDayMonthBillWiseReportForm.myMrId = mList
            DailyDayMonthBillWiseReportForm.btnPreviewReport.Focus()
            ShadowForm3.Close()
            Me.Close()
            Exit Sub
        End If

        If meLoadFrom = "DailyDiscountStatementForm" Then
            DailyDiscountStatementForm.Enabled = True
            DailyDiscountStatementForm.myMrId = mList
            DailyDiscountStatementForm.btnPreviewReport.Focus()
            ShadowForm3.Close()
            Me.Close()
            Exit Sub
        End If
        If meLoadFrom = "SalePurchaseRegisterPrintForm" Then
            SalePurchaseRegisterPrintForm.Enabled = True
            SalePurchaseRegisterPrintForm.myMrId = mList
            SalePurchaseRegisterPrintForm.btnPreviewReport.Focus()
            ShadowForm3.Close()
            Me.Close()
            Exit Sub
        End If
        If meLoadFrom = "StockSalesAnalysisForm" Then
            StockSalesAnalysisForm.Enabled = True
            StockSalesAnalysisForm.myMrId = mList
            StockSalesAnalysisForm.txtArea.Focus()
            ShadowForm3.Close()
            Me.Close()
            Exit Sub
        End If
        If meLoadFrom = "DailyExciseReportForm" Then
            DailyExciseReportForm.Enabled = True
            DailyExciseReportForm.myMrId = mList
            DailyExciseReportForm.txtArea.Focus()
            ShadowForm3.Close()
            Me.Close()
            Exit Sub
        End If
        If meLoadFrom = "OutStandingForm" Then
            ' OutStandingForm is reached through its instance array at OutIndex, not through the
            ' form's default instance.
            newOutStandingForm(OutIndex).Enabled = True
            newOutStandingForm(OutIndex).myMrId = mList
            newOutStandingForm(OutIndex).Fill()
            newOutStandingForm(OutIndex).DGV.Focus()
            ShadowForm3.Close()
            Me.Close()
            Exit Sub
        End If
        If meLoadFrom = "DailyListReportForm" Then
            DailyListReportForm.Enabled = True
            DailyListReportForm.myMrCodeList = mList
            DailyListReportForm.txtArea.Focus()
            ShadowForm3.Close()
            Me.Close()
            Exit Sub
        End If
        If meLoadFrom = "DailyGroupReportForm" Then
            DailyGroupReportForm.Enabled = True
            DailyGroupReportForm.myMrCodeList = mList
            DailyGroupReportForm.txtArea.Focus()
            ShadowForm3.Close()
            Me.Close()
            Exit Sub
        End If
        If meLoadFrom = "DailyPartyReportForm" Then
            DailyPartyReportForm.Enabled = True
            DailyPartyReportForm.myMrCodeList = mList
            DailyPartyReportForm.txtArea.Focus()
            ShadowForm3.Close()
            Me.Close()
            Exit Sub
        End If
        If meLoadFrom = "DailySupplierReportForm" Then
            DailySupplierReportForm.Enabled = True
            DailySupplierReportForm.myMrCodeList = mList
            DailySupplierReportForm.txtArea.Focus()
            ShadowForm3.Close()
            Me.Close()
            Exit Sub
        End If
        If meLoadFrom = "RentReportsForm" Then
            RentReportsForm.Enabled = True
            RentReportsForm.myMrCodeList = mList
            RentReportsForm.txtOperator.Focus()
            ShadowForm3.Close()
            Me.Close()
            Exit Sub
        End If
        If meLoadFrom = "SecondarySalesReportForm" Then
            SecondarySalesReportForm.Enabled = True
            SecondarySalesReportForm.myMrId = mList
            SecondarySalesReportForm.txtCompany.Focus()
            ShadowForm3.Close()
            Me.Close()
            Exit Sub
        End If
        If meLoadFrom = OpticalJobListForm.Name Then
            OpticalJobListForm.Enabled = True
            OpticalJobListForm.myMrId = mList
            OpticalJobListForm.btnPreviewReport.Focus()
            ShadowForm3.Close()
            Me.Close()
            Exit Sub
        End If
    End Sub
End Class
